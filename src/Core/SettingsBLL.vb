Namespace Cylaza.Sysatro.CAS.Core
    Public Class SettingsBLL
        ''' <summary>The mandatory fields of the module's screens: MDC_SCREEN, MDC_FIELD.</summary>
        Public Function GetMandatoryFieldsForModule(moduleCode As String) As DataTable
            ' Rows are sorted by screen, then by field. A module with no mandatory fields gives an
            ' empty table.
            Return Query("SELECT mdc_screen AS ""MDC_SCREEN"", mdc_field AS ""MDC_FIELD"" FROM mandatory_field " &
                         "WHERE mdc_module = @module ORDER BY mdc_screen, mdc_field", Param("module", moduleCode))
        End Function
    End Class
End Namespace
