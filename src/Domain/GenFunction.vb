Imports System.Web.Security
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Domain
    Public Class GenFunction
        'Send a request with no signed-in user (Session "UserId") to the sign-in page (web.config forms loginUrl), which returns to it
        Public Sub CheckSession()
            Dim _context As HttpContext = HttpContext.Current
            If _context.Session Is Nothing OrElse _context.Session("UserId") Is Nothing Then
                _context.Response.Redirect(FormsAuthentication.LoginUrl & "?ReturnUrl=" & HttpUtility.UrlEncode(_context.Request.RawUrl), True)
            End If
        End Sub

        'Run a script on the page, also after each async postback
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTags As Boolean)
            ScriptManager.RegisterStartupScript(page, page.GetType(), "RunScript", script, addScriptTags)
        End Sub
    End Class
End Namespace
