''' <summary>
''' Stand-in for the records system's sign-in, which is not part of this project. It signs a user in to
''' this application as that sign-in does, by setting the session values UserCode and HoCode that the
''' user gives, and returns to the page that sent the user here (ReturnUrl). It checks no password.
''' </summary>
Public Class SignInStub
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim returnUrl As String = If(context.Request("ReturnUrl"), "~/")
        If context.Request.HttpMethod = "POST" Then
            context.Session("UserCode") = context.Request.Form("UserCode")
            context.Session("HoCode") = context.Request.Form("HoCode")
            context.Response.Redirect(returnUrl, False)
            Return
        End If
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""post"">" &
            "<input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(returnUrl) & """ />" &
            "<label>User code <input name=""UserCode"" required /></label> " &
            "<label>Hospital code <input name=""HoCode"" required /></label> " &
            "<button type=""submit"">Sign in</button></form></body></html>")
    End Sub

End Class
