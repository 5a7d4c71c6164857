''' <summary>
''' Test helper: a browser on the served page. It keeps the session cookie and the form's fields, and
''' posts the form back as the page's UpdatePanel does (an async postback), reading the partial response.
''' </summary>
Public Class PageBrowser

    Public Const Site As String = "http://127.0.0.1:8080"
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
    Private address As String

    ''' <summary>The page, or after a postback the panel's new content.</summary>
    Public Property Html As String
    ''' <summary>The form's fields as the browser would post them; buttons are posted only when clicked.</summary>
    Public ReadOnly Property Fields As New Dictionary(Of String, String)
    ''' <summary>The scripts that the last response runs in the browser.</summary>
    Public ReadOnly Property Scripts As New List(Of String)

    ''' <summary>Opens the page for a booking, signing in at the sign-in stand-in when sent there.</summary>
    Public Function Open(tbSlno As String) As PageBrowser
        address = Site & "/Theatre/EquipmentAssignments.aspx?Tbslno=" & tbSlno
        Dim response As HttpResponseMessage = client.GetAsync(address).Result
        If response.RequestMessage.RequestUri.AbsolutePath = "/SignIn.ashx" Then
            Fields.Clear()
            ReadFields(response.Content.ReadAsStringAsync().Result)
            Fields("UserCode") = "TESTER"
            Fields("HoCode") = "HO1"
            response = client.PostAsync(response.RequestMessage.RequestUri, New FormUrlEncodedContent(Fields)).Result
        End If
        Html = response.Content.ReadAsStringAsync().Result
        Fields.Clear()
        ReadFields(Html)
        Scripts.Clear()
        Return Me
    End Function

    ''' <summary>Chooses a value in a list that posts back when it changes.</summary>
    Public Sub Choose(listName As String, value As String)
        Fields(listName) = value
        PostBack(listName, New Dictionary(Of String, String) From {{"__EVENTTARGET", listName}})
    End Sub

    ''' <summary>Clicks a button: an image button posts where it was clicked, a submit button its text.</summary>
    Public Sub Click(buttonName As String)
        Dim button As String = Regex.Match(Html, "<input[^>]*name=""" & Regex.Escape(buttonName) & """[^>]*>").Value
        If button.Contains("type=""image""") Then
            PostBack(buttonName, New Dictionary(Of String, String) From {{buttonName & ".x", "5"}, {buttonName & ".y", "5"}})
        Else
            PostBack(buttonName, New Dictionary(Of String, String) From {{buttonName, Regex.Match(button, "value=""([^""]*)""").Groups(1).Value}})
        End If
    End Sub

    ''' <summary>The names of the equipment rows shown, top to bottom.</summary>
    Public Function Rows() As String()
        Return Regex.Matches(Html, "<span id=""[^""]*lblEquipmentName[^""]*"">([^<]*)</span>").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    Private Sub PostBack(target As String, extra As Dictionary(Of String, String))
        Dim form As New Dictionary(Of String, String)(Fields)
        form("ScriptManager1") = "UpdatePanel1|" & target
        form("__ASYNCPOST") = "true"
        For Each pair In extra
            form(pair.Key) = pair.Value
        Next
        Dim request As New HttpRequestMessage(HttpMethod.Post, address) With {.Content = New FormUrlEncodedContent(form)}
        request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        Dim delta As String = client.SendAsync(request).Result.Content.ReadAsStringAsync().Result
        Scripts.Clear()
        ' The partial response is a run of "length|type|id|content|".
        Dim position As Integer = 0
        While position < delta.Length
            Dim parts As String() = delta.Substring(position).Split("|"c)
            Dim start As Integer = position + parts(0).Length + parts(1).Length + parts(2).Length + 3
            Dim content As String = delta.Substring(start, CInt(parts(0)))
            Select Case parts(1)
                Case "updatePanel"
                    For Each name In Fields.Keys.Where(Function(key) Not key.StartsWith("__")).ToList()
                        Fields.Remove(name)
                    Next
                    Html = content
                    ReadFields(content)
                Case "hiddenField"
                    Fields(parts(2)) = content
                Case "scriptStartupBlock"
                    Scripts.Add(content)
                Case "error"
                    Throw New InvalidOperationException("The page failed: " & content)
            End Select
            position = start + content.Length + 1
        End While
    End Sub

    Private Sub ReadFields(markup As String)
        For Each input As Match In Regex.Matches(markup, "<input[^>]*>")
            Dim name As String = Regex.Match(input.Value, "name=""([^""]*)""").Groups(1).Value
            If name <> "" And Not Regex.IsMatch(input.Value, "type=""(image|submit)""") Then
                Fields(WebUtility.HtmlDecode(name)) = WebUtility.HtmlDecode(Regex.Match(input.Value, "value=""([^""]*)""").Groups(1).Value)
            End If
        Next
        For Each list As Match In Regex.Matches(markup, "<select name=""([^""]*)""(.*?)</select>", RegexOptions.Singleline)
            Dim selected As Match = Regex.Match(list.Groups(2).Value, "<option selected=""selected"" value=""([^""]*)""")
            Fields(list.Groups(1).Value) = If(selected.Success, selected, Regex.Match(list.Groups(2).Value, "<option value=""([^""]*)""")).Groups(1).Value
        Next
    End Sub

End Class
