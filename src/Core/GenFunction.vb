Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Pages call these helpers through an instance; none of them keeps state between calls, and
    ''' each reads the current request or the application's root through HttpContext or HttpRuntime.
    ''' </summary>
    Public Class GenFunction

        ' Sends a request without a signed-in user to the hospital system's sign-in page.
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            ' A missing session and a session without UserCode both count as signed out; OrElse
            ' keeps the second test from touching a null session.
            If context.Session Is Nothing OrElse context.Session("UserCode") Is Nothing Then
                ' Passing True ends the response, so nothing more of the page runs for this
                ' request after the redirect.
                context.Response.Redirect("~/Login.aspx", True)
            End If
        End Sub

        Public Sub RunScript(ByVal page As Page, ByVal script As String, Optional ByVal addScriptTag As Boolean = False)
            If (addScriptTag) Then
                ' With the flag set, the script runs inside a jQuery document-ready callback,
                ' after the page's elements exist.
                script = "$(document).ready(function() {   " + script + "});"
            End If
            ' A new GUID key each time gives every call its own block, so registering the same
            ' script twice in one request keeps both; the last True has the manager add the script
            ' element.
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), Guid.NewGuid().ToString("N"), script, True)
        End Sub

        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal userCode As String, ByVal moduleName As String)
            ' The log is App_Data/HouseKeeping.log under the application root; CreateDirectory
            ' does nothing when the folder already exists.
            Dim logFile As String = Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data", "HouseKeeping.log")
            Directory.CreateDirectory(Path.GetDirectoryName(logFile))
            ' Each entry is one line of invariant timestamp, user, module and message, then the
            ' exception's full text on the following lines when one is given.
            File.AppendAllText(logFile, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & userCode & " " & moduleName & " " & message & vbCrLf & If(ex Is Nothing, "", ex.ToString() & vbCrLf))
        End Sub

        ' Reads text written in the given exact format; False when it is not.
        Public Function ConvertToDate(ByVal text As String, ByRef result As DateTime, ByVal format As String) As Boolean
            ' On failure result becomes DateTime.MinValue and False comes back; nothing throws.
            Return DateTime.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
        End Function
    End Class
End Namespace
