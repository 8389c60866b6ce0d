Namespace Cylaza.Sysatro.CAS.Core
    Public Class DoctorBLL
        ''' <summary>
        ''' Returns every consultation key for the doctor, patient, visit and hospital, active or
        ''' cancelled, or an empty table when none matches.
        ''' </summary>
        Public Function GetOpnKey(ByVal doCode As String, ByVal ptNo As String, ByVal visitNo As String, ByVal hoCode As String) As DataTable
            Return DBHelper.GetDataTable("SELECT OPN_KEY FROM OP_CONSULTATION WHERE DO_CODE = @do AND PT_NO = @pt AND VSC_SLNO = @vs AND OPN_MHCODE = @ho", "do", doCode, "pt", ptNo, "vs", visitNo, "ho", hoCode)
        End Function
    End Class
End Namespace
