Namespace Cylaza.Sysatro.CAS.Core
    Public Class MenuBLL
        ''' <summary>The menu rights granted to the user of the hospital in the module, one CMENU_UNIQUEID a row.</summary>
        Public Function GetUserMenuData(hoCode As String, userCode As String, userName As String, moduleCode As String, menuType As String, parentMenu As String) As DataTable
            Return Query("SELECT cmenu_uniqueid AS ""CMENU_UNIQUEID"" FROM user_menu_right " &
                         "WHERE mh_code = @ho AND us_code = @user AND cmenu_module = @module ORDER BY cmenu_uniqueid",
                         Param("ho", hoCode), Param("user", userCode), Param("module", moduleCode))
        End Function
    End Class
End Namespace
