Imports System.Web

''' <summary>
''' STAND-IN for the hospital system's sign-in page, which is not part of this project: it does no authentication.
''' It takes a user code, user name and hospital (HO) code, keeps them in the session as "UserCode", "UserName" and
''' "HoCode", as the records pages read them, and returns to ReturnUrl. Served at ~/Login.aspx (web.config).
''' </summary>
Public Class LoginStub
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim returnUrl = context.Request.QueryString("ReturnUrl")
        If String.IsNullOrEmpty(returnUrl) OrElse Not returnUrl.StartsWith("/") OrElse returnUrl.StartsWith("//") Then
            returnUrl = VirtualPathUtility.ToAbsolute("~/MRD/RequestedChartIssue.aspx")
        End If
        If context.Request.HttpMethod = "POST" AndAlso context.Request.Form("UserCode") <> "" Then
            context.Session("UserCode") = context.Request.Form("UserCode")
            context.Session("UserName") = context.Request.Form("UserName")
            context.Session("HoCode") = context.Request.Form("HoCode")
            context.Response.Redirect(returnUrl)
            Return
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in (stand-in)</title></head><body><form method=""post"">" &
                               "<p>Sign-in stand-in: no password is checked.</p>" &
                               "<label>User code <input name=""UserCode"" value=""MRD01"" /></label> " &
                               "<label>User name <input name=""UserName"" value=""Records Clerk"" /></label> " &
                               "<label>HO code <input name=""HoCode"" value=""HO1"" /></label> " &
                               "<button type=""submit"">Sign in</button></form></body></html>")
    End Sub
End Class
