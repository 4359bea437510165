Namespace Cylaza.Sysatro.CAS.Core
    Public Class SettingsBLL

        ''' <summary>MDC_SCREEN and MDC_FIELD of the fields set mandatory for the module.</summary>
        Public Function GetMandatoryFieldsForModule(ByVal moduleCode As String) As DataTable
            Return Query("SELECT mdc_screen AS ""MDC_SCREEN"", mdc_field AS ""MDC_FIELD"" FROM bb_mandatory_field WHERE mdc_module = @module", Param("module", moduleCode))
        End Function

    End Class
End Namespace
