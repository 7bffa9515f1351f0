' STAND-IN, not the real sign-in: the sign-in page belongs to the larger hospital system and is not
' rebuilt here. web.config maps Login.aspx, where GenFunction.CheckSession sends a request with no
' signed-in user, to this handler. It takes HoCode, UserCode, UserName and (optionally) LbCode from the
' request, puts them into a fresh session and sends the user back to the page. It checks no password.
Public Class SignInStandIn
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        context.Session.Clear()
        For Each key As String In {"HoCode", "UserCode", "UserName", "LbCode"}
            If Not String.IsNullOrEmpty(context.Request(key)) Then context.Session(key) = context.Request(key)
        Next
        If context.Session("UserCode") Is Nothing Then
            context.Response.ContentType = "text/html"
            context.Response.Write("<form>Sign-in stand-in. HoCode <input name=HoCode> UserCode <input name=UserCode> " &
                                   "UserName <input name=UserName> LbCode <input name=LbCode> <input type=submit></form>")
        Else
            context.Response.Redirect("~/LabResult/ApprovedResultCancelation.aspx", False)
        End If
    End Sub
End Class
