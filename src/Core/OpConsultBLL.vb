Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    Public Class OpConsultBLL
        ' flag: the consultation's cancelled status, "N" for an active one.
        Public Function GetOpConsultation(ByVal visitNo As String, ByVal ptNo As String, ByVal doCode As String, ByVal flag As String) As OpConsultDto
            Dim opd As New OpConsultDto()
            Dim dt As DataTable = DBHelper.GetDataTable("SELECT OPN_KEY, DO_CODE, VSC_SLNO, PT_NO, OPN_VISITDATE FROM OP_CONSULTATION WHERE VSC_SLNO = @vs AND PT_NO = @pt AND DO_CODE = @do AND OPN_CANCELLED = @flag", "vs", visitNo, "pt", ptNo, "do", doCode, "flag", flag)
            If dt.Rows.Count > 0 Then
                Dim row As DataRow = dt.Rows(0)
                opd.OpnKey = row("OPN_KEY")
                opd.DoctorCode = row("DO_CODE")
                opd.VisitSlNo = row("VSC_SLNO")
                opd.PatientNo = row("PT_NO")
                If Not IsDBNull(row("OPN_VISITDATE")) Then opd.VisitDate = row("OPN_VISITDATE")
            End If
            Return opd
        End Function
    End Class
End Namespace
