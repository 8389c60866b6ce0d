Namespace Cylaza.Sysatro.CAS.Core
    Public Class PatientBLL
    End Class
End Namespace
