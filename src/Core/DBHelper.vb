Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Core
    ' Runs the data layer's SQL against the database named by the CASConnection connection string.
    ' Values go in as parameters: name, value, name, value, ...
    Friend NotInheritable Class DBHelper
        ''' <summary>
        ''' All members are shared, and the private constructor stops instances.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' args must hold name, value pairs, so an odd count throws IndexOutOfRangeException. A
        ''' value of Nothing is bound as DBNull. The connection is already open on return, and the
        ''' caller must dispose it.
        ''' </summary>
        Private Shared Function CreateCommand(ByVal sql As String, ByVal args() As Object) As NpgsqlCommand
            Dim conn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CASConnection").ConnectionString)
            Dim cmd As New NpgsqlCommand(sql, conn)
            For i As Integer = 0 To args.Length - 1 Step 2
                cmd.Parameters.AddWithValue(CStr(args(i)), If(args(i + 1), DBNull.Value))
            Next
            conn.Open()
            Return cmd
        End Function

        Public Shared Function GetDataTable(ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
            Dim dt As New DataTable()
            ' The connection is taken from the command so that both are disposed. dt.Load reads
            ' every row first, so the table stays usable afterwards.
            Using cmd As NpgsqlCommand = CreateCommand(sql, args), conn As NpgsqlConnection = cmd.Connection
                Using reader As NpgsqlDataReader = cmd.ExecuteReader()
                    dt.Load(reader)
                End Using
            End Using
            Return dt
        End Function

        Public Shared Function ExecuteNonQuery(ByVal sql As String, ByVal ParamArray args() As Object) As Integer
            Using cmd As NpgsqlCommand = CreateCommand(sql, args), conn As NpgsqlConnection = cmd.Connection
                ' Returns the number of rows the statement changed, which callers compare with 1
                ' or 0.
                Return cmd.ExecuteNonQuery()
            End Using
        End Function
    End Class
End Namespace
