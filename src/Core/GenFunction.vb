Namespace Cylaza.Sysatro.CAS.Core
    Public Class GenFunction
        Public Const SignInPage As String = "~/Login.aspx"

        ' No signed-in user in the session: the request goes to the sign-in page, which sends the user back.
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            ' Redirect with True ends the request here, so the rest of the page does not run for a
            ' visitor who is not signed in. ReturnUrl carries the raw URL with its query, so the
            ' visit parameters survive sign-in.
            If context.Session("UserCode") Is Nothing Then
                context.Response.Redirect(SignInPage & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl), True)
            End If
        End Sub

        Public Sub RunScript(ByVal page As Page, ByVal script As String, Optional ByVal addScriptTag As Boolean = False)
            If addScriptTag = True Then
                ' The jQuery ready handler delays the script until the page has loaded.
                script = "$(document).ready(function() {   " & script & "});"
            End If
            ' A new Guid as the key makes each call add its own block instead of replacing an
            ' earlier one.
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub

        Public Function GetDateString(ByVal value As Object, ByVal format As String) As String
            ' Nothing, DBNull and empty text all give "".
            If value Is Nothing OrElse IsDBNull(value) OrElse value.ToString() = "" Then
                Return ""
            End If
            Return CDate(value).ToString(format, CultureInfo.InvariantCulture)
        End Function

        Public Function ConvertToDate(ByVal text As String, ByRef value As Date, ByVal format As String) As Boolean
            Dim parsed As Date
            ' Parses exactly, in the invariant culture. On failure, value is left untouched, so
            ' LoadCompExam keeps Nothing for an empty or malformed previousDate.
            If Not Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) Then
                Return False
            End If
            value = parsed
            Return True
        End Function

        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal moduleName As String, ByVal userCode As String)
            Dim folder As String = Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data")
            Directory.CreateDirectory(folder)
            ' Each call appends one line with time, module, user and message, then the exception
            ' text on the next line.
            File.AppendAllText(Path.Combine(folder, "ErrorLog.txt"), String.Format("{0:yyyy-MM-dd HH:mm:ss} {1} {2} {3}{4}{5}{4}", Date.Now, moduleName, userCode, message, Environment.NewLine, ex))
        End Sub
    End Class
End Namespace
