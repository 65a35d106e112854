Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions

' A browser on the started site (scripts/start.sh): signs in through the stand-in, keeps the form's
' fields as the page renders them and posts them back as the page's script would.
Public Class TestSite
    Public Const Root As String = "http://127.0.0.1:8080/"
    Public Const PagePath As String = "HK/HouseKeepingHome.aspx"
    Public Const Prefix As String = "ctl00$DoctorContentPlaceHolder$"

    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri(Root)}
    Public Property Html As String
    Public Property Fields As New Dictionary(Of String, String)

    Public Shared Function SignIn(Optional hoCode As String = "H1") As TestSite
        Dim site As New TestSite
        site.Load(site.Send(New HttpRequestMessage(HttpMethod.Post, "Login.aspx") With {
            .Content = New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"UserCode", "U1"}, {"HoCode", hoCode}})}))
        Return site
    End Function

    Public Function Send(request As HttpRequestMessage) As HttpResponseMessage
        Return client.SendAsync(request).GetAwaiter().GetResult()
    End Function

    Public Function GetPage() As String
        Load(Send(New HttpRequestMessage(HttpMethod.Get, PagePath)))
        Return Html
    End Function

    ' The form's fields as a browser would post them: inputs, checked boxes and radios, selected options.
    Private Sub Load(response As HttpResponseMessage)
        Html = response.Content.ReadAsStringAsync().GetAwaiter().GetResult()
        Fields.Clear()
        For Each tag As Match In Regex.Matches(Html, "<input\b[^>]*>")
            Dim name As String = Attribute(tag.Value, "name")
            Dim type As String = Attribute(tag.Value, "type")
            If name Is Nothing OrElse type = "submit" OrElse type = "button" OrElse type = "image" Then Continue For
            If (type = "checkbox" OrElse type = "radio") AndAlso Not tag.Value.Contains("checked") Then Continue For
            Fields(name) = If(Attribute(tag.Value, "value"), If(type = "checkbox", "on", ""))
        Next
        For Each list As Match In Regex.Matches(Html, "<select\b[^>]*name=""([^""]+)""[\s\S]*?</select>")
            Dim options = Regex.Matches(list.Value, "<option\b[^>]*>")
            Dim chosen = options.FirstOrDefault(Function(o) o.Value.Contains("selected"))
            If options.Count > 0 Then Fields(list.Groups(1).Value) = Attribute(If(chosen, options(0)).Value, "value")
        Next
    End Sub

    Private Shared Function Attribute(tag As String, name As String) As String
        Dim m As Match = Regex.Match(tag, "\s" & name & "=(""[^""]*""|'[^']*')")
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value.Substring(1, m.Groups(1).Value.Length - 2)), Nothing)
    End Function

    ' Sets a field of the page's content by its ID; Nothing leaves it out, as an unchecked box.
    Public Sub SetField(id As String, value As String)
        If value Is Nothing Then Fields.Remove(Prefix & id) Else Fields(Prefix & id) = value
    End Sub

    ' Presses a submit button (Button) or an input button that posts back through __doPostBack.
    Public Function Press(id As String, Optional submit As Boolean = True) As String
        Dim form As New Dictionary(Of String, String)(Fields)
        If submit Then form(Prefix & id) = "" Else form("__EVENTTARGET") = Prefix & id
        If Not form.ContainsKey(Prefix & "she") Then form(Prefix & "she") = "radMonthly"
        Load(Send(New HttpRequestMessage(HttpMethod.Post, PagePath) With {.Content = New FormUrlEncodedContent(form)}))
        Return Html
    End Function

    ' Presses an image button of a row of the plan list, such as EditShedule or btnCopySchedule.
    Public Function PressImage(rowButtonName As String) As String
        Dim form As New Dictionary(Of String, String)(Fields) From {{rowButtonName & ".x", "1"}, {rowButtonName & ".y", "1"}}
        Load(Send(New HttpRequestMessage(HttpMethod.Post, PagePath) With {.Content = New FormUrlEncodedContent(form)}))
        Return Html
    End Function

    ' The name of an image button with that ID in the plan list's row of the plan.
    Public Function RowButton(id As String, slno As Long) As String
        Dim row As String = Regex.Matches(Html, "<tr title=[\s\S]*?</tr>").First(Function(m) m.Value.Contains("value=""" & slno & """")).Value
        Return Regex.Match(row, "name=""([^""]*\$" & id & ")""").Groups(1).Value
    End Function

    ' Calls a page method as the page's script does and gives its JSON answer.
    Public Function CallMethod(name As String, json As String) As String
        Dim response = Send(New HttpRequestMessage(HttpMethod.Post, PagePath & "/" & name) With {
            .Content = New StringContent(json, Encoding.UTF8, "application/json")})
        Return response.Content.ReadAsStringAsync().GetAwaiter().GetResult()
    End Function

    ' The script blocks that the server registered for this response.
    Public ReadOnly Property Scripts As String
        Get
            Return String.Join(vbLf, Regex.Matches(Html, "<script type=""text/javascript"">//<!\[CDATA\[\s*([\s\S]*?)//\]\]></script>").Select(Function(m) m.Groups(1).Value))
        End Get
    End Property

    ' The values of one hidden field of every row of a repeater, in row order.
    Public Function RowValues(repeater As String, id As String) As List(Of String)
        Return Fields.Where(Function(f) Regex.IsMatch(f.Key, "\$" & repeater & "\$ctl\d+\$" & id & "$")).Select(Function(f) f.Value).ToList()
    End Function
End Class
