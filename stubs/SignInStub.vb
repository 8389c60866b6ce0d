' Stand-in for the hospital's sign-in service, which this program leaves to another part (see README).
' It checks no password: it puts the UserCode and HoCode it is given into the session and sends the user back to ReturnUrl.
Public Class SignInStub
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim returnUrl As String = context.Request("ReturnUrl")
        If context.Request.HttpMethod = "POST" Then
            context.Session("UserCode") = context.Request.Form("UserCode")
            context.Session("HoCode") = context.Request.Form("HoCode")
            context.Response.Redirect(returnUrl, False)
            Return
        End If
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""post"">" &
            "<input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(returnUrl) & """ />" &
            "<label>User code <input name=""UserCode"" /></label> <label>Hospital code <input name=""HoCode"" /></label> " &
            "<input type=""submit"" value=""Sign in"" /></form></body></html>")
    End Sub
End Class
