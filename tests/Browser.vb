' Uses the served site as a browser does: follows redirects, keeps the session cookie, posts the form back.
Public Class Browser
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri("http://127.0.0.1:8080/CashOut/")}
    Public Url As Uri
    Public Html As String

    Public Sub Open(address As String)
        Take(Client.GetAsync(address).Result)
    End Sub

    ' Posts every input of the form with its value, the given ones changed; a button posts by its name, a link by __EVENTTARGET.
    Public Sub Post(ParamArray fields() As String)
        Dim form As New Dictionary(Of String, String)
        For Each tag As Match In Regex.Matches(Html, "<input[^>]*>")
            If Not tag.Value.Contains("type=""submit""") Then form(Attribute(tag.Value, "name")) = Attribute(tag.Value, "value")
        Next
        For i = 0 To fields.Length - 1 Step 2
            form(fields(i)) = fields(i + 1)
        Next
        Take(Client.PostAsync(Url, New FormUrlEncodedContent(form)).Result)
    End Sub

    Private Sub Take(response As HttpResponseMessage)
        Url = response.RequestMessage.RequestUri
        Html = response.Content.ReadAsStringAsync().Result
    End Sub

    ' The link that posts a row's command: lnkEdit or lnkDeleted of the row'th item.
    Public Function Link(command As String, row As Integer) As String
        Return Regex.Matches(Html, "__doPostBack\(&#39;([^&]*" & command & ")&#39;")(row).Groups(1).Value
    End Function

    Public Function Codes() As String()
        Return Regex.Matches(Html, "</a>\s*</td><td>([^<]*)</td>").Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    ' The value of the input with that name.
    Public Function Box(name As String) As String
        Return Attribute(Regex.Match(Html, "<input[^>]*name=""" & name & """[^>]*>").Value, "value")
    End Function

    Private Shared Function Attribute(tag As String, name As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(tag, " " & name & "=""([^""]*)""").Groups(1).Value)
    End Function
End Class
