Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    Public Class SettingsBLL
        ''' <summary>
        ''' DigitalSignNeeded becomes True only for the exact text "Y". An unknown doctor, NULL or
        ''' any other value keeps the default False.
        ''' </summary>
        Public Function GetDoctorSettings(ByVal doCode As String) As DoctorSettingsDto
            Dim settings As New DoctorSettingsDto()
            Dim dt As DataTable = DBHelper.GetDataTable("SELECT DO_DIGITALSIGNNEEDED FROM DOCTOR WHERE DO_CODE = @do", "do", doCode)
            If dt.Rows.Count > 0 Then
                settings.DigitalSignNeeded = (dt.Rows(0)("DO_DIGITALSIGNNEEDED").ToString() = "Y")
            End If
            Return settings
        End Function
    End Class
End Namespace
