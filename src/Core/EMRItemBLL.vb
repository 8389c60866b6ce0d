Namespace Cylaza.Sysatro.CAS.Core
    Public Class EMRItemBLL
        ' The consultation's exam items of a group; previousDate (dd/MM/yyyy HH:mm:ss) keeps those recorded after it.
        ' An empty previousDate or repKey and a slNo of 0 filter nothing.
        Public Function LoadCompExam(ByVal opnKey As Integer, ByVal group As Integer, ByVal ptNo As String, ByVal doCode As String, ByVal previousDate As String, ByVal repKey As String, ByVal slNo As Integer) As DataTable
            Dim after As Object = Nothing
            Dim parsed As Date
            If New GenFunction().ConvertToDate(previousDate, parsed, "dd/MM/yyyy HH:mm:ss") Then
                after = parsed
            End If
            Return DBHelper.GetDataTable("SELECT EDC_SLNO, EDC_REPKEY, REMARKS FROM EMR_COMPEXAM WHERE OPN_KEY = @opn AND EDC_GROUP = @grp AND PT_NO = @pt AND DO_CODE = @do" &
                " AND (@rep = '' OR EDC_REPKEY = @rep) AND (@sl = 0 OR EDC_SLNO = @sl) AND (CAST(@after AS timestamp) IS NULL OR EDC_ENTDATE > @after) ORDER BY EDC_SLNO",
                "opn", opnKey, "grp", group, "pt", ptNo, "do", doCode, "rep", repKey, "sl", slNo, "after", after)
        End Function
    End Class
End Namespace
