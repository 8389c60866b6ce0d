Namespace Cylaza.Sysatro.CAS.Core
    Public Class UserProfileBLL
        ' The users (table aliased A) that match the caller's condition.
        Public Function GetDatatable(ByVal condition As String) As DataTable
            Return DBHelper.GetDataTable("SELECT A.US_CODE, A.US_SHORTNAME AS UserShortName FROM USERS A WHERE " & condition)
        End Function
    End Class
End Namespace
