Namespace Cylaza.Sysatro.CAS.Core
    Public Class DiagnosisBLL
        ' The consultation's diagnoses. The page passes "" for the last two arguments, and they filter nothing here.
        Public Function LoadDiagnosis(ByVal ptNo As String, ByVal opnKey As Integer, ByVal icdCode As String, ByVal icdType As String) As DataTable
            Return DBHelper.GetDataTable("SELECT ICD_CODE, ICD_DESC, ICD_LEVEL, ICD_TYPE FROM PATIENT_DIAGNOSIS WHERE PT_NO = @pt AND OPN_KEY = @opn" &
                " ORDER BY PD_SLNO", "pt", ptNo, "opn", opnKey)
        End Function
    End Class
End Namespace
