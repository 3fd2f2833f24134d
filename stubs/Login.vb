' Stand-in for the EMR's sign-in, which is not part of this code. It checks no password: it puts the user code and
' hospital code it is given into Session("UserCode") and Session("HoCode") and goes back to the address it came from.
Imports System.Web
Imports System.Web.SessionState

Public Class Login
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim returnUrl As String = If(context.Request("ReturnUrl"), "~/")
        If String.IsNullOrEmpty(context.Request("UserCode")) Then
            context.Response.ContentType = "text/html"
            context.Response.Write("<form method=""get"">User code <input name=""UserCode"" /> Hospital code <input name=""HoCode"" />" &
                "<input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(returnUrl) & """ /> <input type=""submit"" value=""Sign in"" /></form>")
            Return
        End If
        context.Session("UserCode") = context.Request("UserCode")
        context.Session("HoCode") = context.Request("HoCode")
        context.Response.Redirect(returnUrl, False)
    End Sub
End Class
