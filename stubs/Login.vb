'STAND-IN for the wider application's sign-in page (not part of this page): a form for a user name, which it puts into
'Session("UserId") before it returns to ReturnUrl. Checks no password.
Public Class Login
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim _returnUrl As String = If(context.Request.QueryString("ReturnUrl"), "/")
        If context.Request.HttpMethod = "POST" AndAlso context.Request.Form("user") <> "" Then
            context.Session("UserId") = context.Request.Form("user")
            context.Response.Redirect(If(_returnUrl.StartsWith("/") AndAlso Not _returnUrl.StartsWith("//"), _returnUrl, "/"), False)
            Return
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in (stand-in)</title></head><body><form method=""post"">" &
            "<label>User <input name=""user"" id=""user"" /></label> <button type=""submit"" id=""signin"">Sign in</button></form></body></html>")
    End Sub
End Class
