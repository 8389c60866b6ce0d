Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    Public Class OpConsultBLL
        ' The consultation's key; flag is its cancelled status, "N" for an active one. The caller sets the other members.
        Public Function GetOpConsultation(ByVal visitNo As String, ByVal ptNo As String, ByVal doCode As String, ByVal flag As String) As OpConsultDto
            Dim opd As New OpConsultDto()
            Dim dt As DataTable = DBHelper.GetDataTable("SELECT OPN_KEY FROM OP_CONSULTATION WHERE VSC_SLNO = @vs AND PT_NO = @pt AND DO_CODE = @do AND OPN_CANCELLED = @flag", "vs", visitNo, "pt", ptNo, "do", doCode, "flag", flag)
            If dt.Rows.Count > 0 Then
                opd.OpnKey = dt.Rows(0)("OPN_KEY")
            End If
            Return opd
        End Function
    End Class
End Namespace
