Imports Npgsql

' Drives the running site as a browser does (cookies, form postbacks) and seeds its database.
Public Class Site
    ''' <summary>
    ''' The PORT environment variable overrides the default port 8080.
    ''' </summary>
    Public Shared ReadOnly BaseUrl As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORT"), "8080")
    ''' <summary>
    ''' Used only by Sql, to seed and read the database directly.
    ''' </summary>
    Private Const ConnectionString As String = "Host=127.0.0.1;Port=5432;Database=cas;Username=cas;Password=cas"
    ''' <summary>
    ''' The cookie container keeps the session cookie between requests, which signing in depends on.
    ''' The handler follows redirects, so each response is the final page.
    ''' </summary>
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})

    Public Property Html As String
    Public Property Path As String

    Public Function Open(ByVal pathAndQuery As String) As String
        ' .Result blocks until the response arrives, so calls run strictly in order.
        Return Receive(client.GetAsync(BaseUrl & pathAndQuery).Result)
    End Function

    Public Function Post(ByVal pathAndQuery As String, ByVal fields As Dictionary(Of String, String)) As String
        Return Receive(client.PostAsync(BaseUrl & pathAndQuery, New FormUrlEncodedContent(fields)).Result)
    End Function

    ' Calls a page method as the page's script does, in the visitor's session.
    Public Function CallPageMethod(ByVal pathAndQuery As String, ByVal json As String) As String
        ' Returns the raw response body and leaves Html and Path as they were.
        Return client.PostAsync(BaseUrl & pathAndQuery, New StringContent(json, Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
    End Function

    Private Function Receive(ByVal response As HttpResponseMessage) As String
        ' The request URI after any redirects, so Post and PostBack go back to the page actually
        ' shown.
        Path = response.RequestMessage.RequestUri.PathAndQuery
        Html = response.Content.ReadAsStringAsync().Result
        Return Html
    End Function

    ' Fills in the sign-in form the site has sent the visitor to; it sends the visitor back.
    Public Function SignIn() As String
        ' The current page must be the sign-in form, whose hidden ReturnUrl is posted along with
        ' TU1 and H1.
        Dim fields As Dictionary(Of String, String) = FormFields()
        fields("UserCode") = "TU1"
        fields("HoCode") = "H1"
        Return Post(Path, fields)
    End Function

    Public Function OpenSignedIn(ByVal pathAndQuery As String) As String
        ' Expects this visitor not yet signed in, so that Open lands on the sign-in form.
        Open(pathAndQuery)
        Return SignIn()
    End Function

    ' Posts the page's form back with its current values, changed by "name=value" pairs.
    Public Function PostBack(ByVal ParamArray changes() As String) As String
        Dim fields As Dictionary(Of String, String) = FormFields()
        For Each change As String In changes
            ' A limit of 2 keeps any further '=' inside the value. A change adds the field or
            ' overwrites it.
            Dim parts() As String = change.Split(New Char() {"="c}, 2)
            fields(parts(0)) = parts(1)
        Next
        Return Post(Path, fields)
    End Function

    Public Function FormFields() As Dictionary(Of String, String)
        Dim fields As New Dictionary(Of String, String)
        ' Follows what a browser submits: unnamed or disabled inputs, unticked radios and
        ' checkboxes, and buttons are left out. A missing type counts as text, and a ticked
        ' checkbox without a value gives "on".
        For Each input As Match In Regex.Matches(Html, "<input ([^>]*)>")
            Dim a As Dictionary(Of String, String) = Attributes(input.Groups(1).Value)
            If Not a.ContainsKey("name") OrElse a.ContainsKey("disabled") Then Continue For
            Dim type As String = If(a.ContainsKey("type"), a("type"), "text")
            If (type = "radio" OrElse type = "checkbox") AndAlso Not a.ContainsKey("checked") Then Continue For
            If type = "submit" OrElse type = "button" Then Continue For
            fields(a("name")) = If(a.ContainsKey("value"), a("value"), If(type = "checkbox", "on", ""))
        Next
        For Each area As Match In Regex.Matches(Html, "<textarea name=""(\w+)""[^>]*>(.*?)</textarea>", RegexOptions.Singleline)
            ' The content is HTML-decoded and leading line breaks are dropped, as a browser
            ' ignores a line break right after the opening tag.
            fields(area.Groups(1).Value) = HttpUtility.HtmlDecode(area.Groups(2).Value).TrimStart(ControlChars.Cr, ControlChars.Lf)
        Next
        Return fields
    End Function

    ' The tag with this id, its attributes, or Nothing when the page does not render it.
    Public Function Element(ByVal id As String) As Dictionary(Of String, String)
        ' The id goes into the pattern unescaped, so it must be plain word characters; the first
        ' matching tag wins.
        Dim tag As Match = Regex.Match(Html, "<\w+ ([^>]*\bid=""" & id & """[^>]*)>")
        Return If(tag.Success, Attributes(tag.Groups(1).Value), Nothing)
    End Function

    Public Function Messages() As List(Of String)
        ' Each ShowError('Type','text') call in the page becomes "Type: text", and a text
        ' containing an apostrophe is not matched.
        Return (From m As Match In Regex.Matches(Html, "ShowError\('(\w+)','([^']*)'\)") Select m.Groups(1).Value & ": " & m.Groups(2).Value).ToList()
    End Function

    Private Shared Function Attributes(ByVal text As String) As Dictionary(Of String, String)
        Dim a As New Dictionary(Of String, String)
        ' Only double-quoted name="value" pairs are read, so a bare attribute with no value is not
        ' seen.
        For Each attr As Match In Regex.Matches(text, "([\w-]+)=""([^""]*)""")
            a(attr.Groups(1).Value) = HttpUtility.HtmlDecode(attr.Groups(2).Value)
        Next
        Return a
    End Function

    Public Shared Function Sql(ByVal text As String, ByVal ParamArray args() As Object) As Object
        ' Unlike DBHelper, Nothing is not swapped for DBNull here. ExecuteScalar gives the first
        ' column of the first row, or Nothing when there is no row, which Saved and the RETURNING
        ' insert rely on.
        Using conn As New NpgsqlConnection(ConnectionString), cmd As New NpgsqlCommand(text, conn)
            For i As Integer = 0 To args.Length - 1 Step 2
                cmd.Parameters.AddWithValue(CStr(args(i)), args(i + 1))
            Next
            conn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Class
