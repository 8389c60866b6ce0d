Namespace Cylaza.Sysatro.CAS.Domain
    Public Class DoctorSettingsDto
        ''' <summary>
        ''' Defaults to False; SettingsBLL sets it from the doctor's row.
        ''' </summary>
        Public Property DigitalSignNeeded As Boolean
    End Class
End Namespace
