' Sign-in stand-in: the hospital system's sign-in is not rebuilt. This handler, mapped at /Login.aspx,
' puts the session values the page reads from the query string it is given and redirects to the page;
' with none given it shows a form asking for them.
Imports System.Web
Imports System.Web.SessionState

Public Class Login
    Implements IHttpHandler, IRequiresSessionState

    Private Shared ReadOnly SessionKeys() As String = {"UserName", "HoCode", "IndentOutletCode", "IndentOutletName", "PHCode", "PHOUTLET", "OutletCode"}

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim request As HttpRequest = context.Request
        If String.IsNullOrEmpty(request.QueryString("UserName")) Then
            Dim form As New Text.StringBuilder("<html><body><h3>Sign in (stand-in)</h3><form method='get'>")
            For Each key As String In SessionKeys
                form.AppendFormat("<p>{0} <input name='{0}' /></p>", key)
            Next
            form.AppendFormat("<input type='hidden' name='ReturnUrl' value='{0}' /><input type='submit' value='Sign in' /></form></body></html>", HttpUtility.HtmlAttributeEncode(request.QueryString("ReturnUrl")))
            context.Response.Write(form.ToString)
            Return
        End If
        For Each key As String In SessionKeys
            If request.QueryString(key) IsNot Nothing Then context.Session(key) = request.QueryString(key)
        Next
        Dim returnUrl As String = request.QueryString("ReturnUrl")
        If String.IsNullOrEmpty(returnUrl) OrElse Not returnUrl.StartsWith("/") Then returnUrl = "/Indent/DeptWiseIssue.aspx"
        context.Response.Redirect(returnUrl)
    End Sub
End Class
