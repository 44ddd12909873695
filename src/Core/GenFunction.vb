Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Helpers shared by the page, the handlers and the business layer. The class keeps no fields,
    ''' so callers create a new instance for each use.
    ''' </summary>
    Public Class GenFunction
        ''' <summary>Sends a request with no signed-in user to the sign-in page.</summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            ' A missing session and a session without UserName both count as signed out. The raw
            ' URL goes URL-encoded as ReturnUrl so that sign-in can send the user back. Redirect
            ' with one argument ends the response, so nothing after this call runs.
            If context.Session Is Nothing OrElse context.Session("UserName") Is Nothing Then
                context.Response.Redirect("~/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
            End If
        End Sub

        ''' <summary>Runs the script on the client once the response is in; deferred when it starts another postback or needs the page settled.</summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal defer As Boolean)
            If defer Then script = "setTimeout(function () { " & script & " }, 0);"
            ' A new GUID key on each call keeps every script registered separately. With a
            ' repeated key, only the first script registered under it would be emitted.
            ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString("N"), script, True)
        End Sub

        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal userName As String, ByVal remarks As String)
            Dim folder As String = Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data")
            ' CreateDirectory does nothing when the folder already exists. Each entry is the time,
            ' message, user and remarks on one line, then the exception text, then a line break
            ' (placeholder {4} is used twice).
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, "Error.log"), String.Format("{0:yyyy-MM-dd HH:mm:ss} {1} {2} {3}{4}{5}{4}", Date.Now, message, userName, remarks, Environment.NewLine, ex))
        End Sub

        Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

        Public Function ConvertToDate(ByVal text As String, ByRef value As Date, ByVal format As String) As Boolean
            ' The parse uses the invariant culture and exactly the given format. With
            ' "dd/MM/yyyy", "05/03/2024" gives 5 March, while "5/3/2024" fails and returns False
            ' instead of throwing. The text must not be Nothing, because Trim is called on it.
            Return Date.TryParseExact(text.Trim, format, CultureInfo.InvariantCulture, DateTimeStyles.None, value)
        End Function
    End Class
End Namespace
