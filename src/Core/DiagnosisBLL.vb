Namespace Cylaza.Sysatro.CAS.Core
    Public Class DiagnosisBLL
        ' The consultation's diagnoses; an empty icdCode or icdType filters nothing.
        Public Function LoadDiagnosis(ByVal ptNo As String, ByVal opnKey As Integer, ByVal icdCode As String, ByVal icdType As String) As DataTable
            Return DBHelper.GetDataTable("SELECT ICD_CODE, ICD_DESC, ICD_LEVEL, ICD_TYPE FROM PATIENT_DIAGNOSIS WHERE PT_NO = @pt AND OPN_KEY = @opn" &
                " AND (@code = '' OR ICD_CODE = @code) AND (@type = '' OR CAST(ICD_TYPE AS varchar) = @type) ORDER BY PD_SLNO",
                "pt", ptNo, "opn", opnKey, "code", icdCode, "type", icdType)
        End Function
    End Class
End Namespace
