Namespace ASP
    ''' <summary>The application class; the web root's Global.asax names it.</summary>
    Public Class global_asax
        Inherits HttpApplication
    End Class
End Namespace
