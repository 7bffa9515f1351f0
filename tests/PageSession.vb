Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>
''' Uses the page over HTTP as a browser does: it keeps the session cookie and the form's fields, and
''' posts a button's click as the UpdatePanel's partial postback.
''' </summary>
Public Class PageSession
    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("LAB_URL"), "http://127.0.0.1:8080")
    Public Const PagePath As String = "/LabResult/ApprovedResultCancelation.aspx"

    Private ReadOnly _client As HttpClient
    ''' <summary>The form's fields as a browser would post them.</summary>
    Public ReadOnly Fields As New Dictionary(Of String, String)
    ''' <summary>The options each select offers, by name, as (value, text).</summary>
    Public ReadOnly Options As New Dictionary(Of String, List(Of KeyValuePair(Of String, String)))
    ''' <summary>The markup of the last response: the whole page, or the UpdatePanel's new content.</summary>
    Public Property Html As String
    ''' <summary>The scripts the last response runs in the browser, in order.</summary>
    Public Property Scripts As String

    Public Sub New(Optional followRedirects As Boolean = True)
        _client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = followRedirects})
    End Sub

    ''' <summary>Signs in through the sign-in stand-in, which sends the user on to the page.</summary>
    Public Shared Function SignIn(hoCode As String, userCode As String, Optional lbCode As String = Nothing) As PageSession
        Dim session As New PageSession
        session.Open("/Login.aspx?HoCode=" & hoCode & "&UserCode=" & userCode & "&UserName=Tester" & If(lbCode Is Nothing, "", "&LbCode=" & lbCode))
        Return session
    End Function

    Public Function Open(path As String) As HttpResponseMessage
        Dim response As HttpResponseMessage = _client.GetAsync(BaseUrl & path).Result
        Html = response.Content.ReadAsStringAsync().Result
        Fields.Clear()
        Options.Clear()
        ReadForm(Html)
        Scripts = String.Join(vbLf, Regex.Matches(Html, "<script type=""text/javascript"">//<!\[CDATA\[(.*?)//\]\]></script>", RegexOptions.Singleline).Cast(Of Match).Select(Function(m) m.Groups(1).Value))
        Return response
    End Function

    ''' <summary>Clicks a server button (btnSearch, btnUpdaetResult, btnCancel) as an UpdatePanel postback.</summary>
    Public Sub Click(button As String)
        Dim body As New Dictionary(Of String, String)(Fields)
        body("ScriptManager1") = "UpdatePanel1|" & button
        body("__EVENTTARGET") = button
        body("__EVENTARGUMENT") = ""
        body("__ASYNCPOST") = "true"
        Dim request As New HttpRequestMessage(HttpMethod.Post, BaseUrl & PagePath) With {.Content = New FormUrlEncodedContent(body)}
        request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        Dim delta As String = _client.SendAsync(request).Result.Content.ReadAsStringAsync().Result
        ' The answer is a list of "length|type|id|content|" entries.
        Dim scripts As New List(Of String)
        Dim position As Integer = 0
        Html = Nothing
        Do While position < delta.Length
            Dim parts As String() = delta.Substring(position).Split({"|"c}, 4)
            Dim length As Integer = Integer.Parse(parts(0))
            Dim start As Integer = position + parts(0).Length + parts(1).Length + parts(2).Length + 3
            Dim content As String = delta.Substring(start, length)
            Select Case parts(1)
                Case "updatePanel"
                    Html = content
                    For Each name As String In Fields.Keys.Where(Function(k) Not k.StartsWith("__")).ToList
                        Fields.Remove(name)
                    Next
                    ReadForm(content)
                Case "hiddenField"
                    Fields(parts(2)) = content
                Case "scriptStartupBlock"
                    scripts.Add(content)
                Case "pageRedirect"
                    Throw New InvalidOperationException("redirected to " & content)
                Case "error"
                    Throw New InvalidOperationException("server error: " & content)
            End Select
            position = start + length + 1
        Loop
        If Html Is Nothing Then Throw New InvalidOperationException("no panel in the answer: " & delta)
        Me.Scripts = String.Join(vbLf, scripts)
    End Sub

    Public Sub SetField(name As String, value As String)
        Fields(name) = value
    End Sub

    ''' <summary>Ticks the checkbox of the result row with the serial number (1 for the first row).</summary>
    Public Sub Tick(serial As Integer)
        Fields(String.Format("RptApprovResultList$ctl{0:00}$chkCancel", serial)) = "on"
    End Sub

    ''' <summary>The result rows shown, each as its cells' text.</summary>
    Public Function Rows() As List(Of String())
        Dim tbody As Match = Regex.Match(Html, "<tbody>(.*?)</tbody>", RegexOptions.Singleline)
        If Not tbody.Success Then Return New List(Of String())
        Return Regex.Matches(tbody.Groups(1).Value, "<tr>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match).
            Select(Function(row) Regex.Matches(row.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match).
                Select(Function(cell) WebUtility.HtmlDecode(Regex.Replace(cell.Groups(1).Value, "<input[^>]*>", "")).Trim).ToArray).ToList
    End Function

    Public Function OptionTexts(selectName As String) As List(Of String)
        Return Options(selectName).Select(Function(o) o.Value).ToList
    End Function

    Private Sub ReadForm(markup As String)
        For Each input As Match In Regex.Matches(markup, "<input\s[^>]*>")
            Dim name As String = Attribute(input.Value, "name")
            If name Is Nothing Then Continue For
            ' A browser posts no button, and a checkbox only when ticked.
            If {"button", "submit"}.Contains(Attribute(input.Value, "type")) Then Continue For
            If Attribute(input.Value, "type") = "checkbox" AndAlso Attribute(input.Value, "checked") Is Nothing Then Continue For
            Fields(name) = If(Attribute(input.Value, "value"), If(Attribute(input.Value, "type") = "checkbox", "on", ""))
        Next
        For Each selectTag As Match In Regex.Matches(markup, "<select(\s[^>]*)>(.*?)</select>", RegexOptions.Singleline)
            Dim name As String = Attribute(selectTag.Groups(1).Value, "name")
            Dim items As New List(Of KeyValuePair(Of String, String))
            Dim chosen As String = Nothing
            For Each item As Match In Regex.Matches(selectTag.Groups(2).Value, "<option([^>]*)>(.*?)</option>", RegexOptions.Singleline)
                Dim value As String = Attribute(item.Groups(1).Value, "value")
                items.Add(New KeyValuePair(Of String, String)(value, WebUtility.HtmlDecode(item.Groups(2).Value)))
                If chosen Is Nothing OrElse Attribute(item.Groups(1).Value, "selected") IsNot Nothing Then chosen = value
            Next
            Options(name) = items
            If chosen IsNot Nothing Then Fields(name) = chosen
        Next
    End Sub

    Private Shared Function Attribute(tag As String, name As String) As String
        Dim found As Match = Regex.Match(tag, "\s" & name & "(=""([^""]*)"")?(?=[\s/>]|$)")
        If Not found.Success Then Return Nothing
        Return WebUtility.HtmlDecode(found.Groups(2).Value)
    End Function
End Class
