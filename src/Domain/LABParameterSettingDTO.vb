Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>A lab's parameter flags ("Y" or "N") for one hospital.</summary>
    Public Class LABParameterSettingDTO
        Public Property ShowCancelReason As String = ""
        Public Property EnableSrvceNosearch As String = ""
    End Class
End Namespace
