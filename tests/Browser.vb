' Drives the running site as a browser does: Basic sign-in, the session cookie, forms posted back.
Public Class Browser
    Private ReadOnly Client As HttpClient
    Public Url As Uri
    Public Html As String
    Public Status As Integer

    Public Sub New(account As String)
        Client = New HttpClient(New HttpClientHandler With {.Credentials = New System.Net.CredentialCache From {{New Uri("http://127.0.0.1:8080/"), "Basic", New System.Net.NetworkCredential(account, account)}}})
    End Sub

    Public Sub Open(page As String)
        Take(Client.GetAsync("http://127.0.0.1:8080/admin/users/" & page).Result)
    End Sub

    ' Posts the page's form with __EVENTTARGET target and the given name/value pairs changed.
    Public Sub Post(target As String, ParamArray changes() As String)
        Dim form As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input[^>]*>")
            Dim name As String = Regex.Match(input.Value, "name=""([^""]*)""").Groups(1).Value
            If input.Value.Contains("disabled") OrElse (input.Value.Contains("radio") AndAlso Not input.Value.Contains("checked")) Then Continue For
            form(name) = System.Net.WebUtility.HtmlDecode(Regex.Match(input.Value, "value=""([^""]*)""").Groups(1).Value)
        Next
        form("__EVENTTARGET") = target
        For i As Integer = 0 To changes.Length - 1 Step 2
            form(changes(i)) = changes(i + 1)
        Next
        Take(Client.PostAsync(Url, New FormUrlEncodedContent(form)).Result)
    End Sub

    ' The input tag named name, or its first item's for a radio list.
    Public Function Input(name As String) As String
        Return Regex.Match(Html, "<input[^>]*name=""" & name & """[^>]*>").Value
    End Function

    Private Sub Take(response As HttpResponseMessage)
        Status = response.StatusCode
        Url = response.RequestMessage.RequestUri
        Html = response.Content.ReadAsStringAsync().Result
    End Sub
End Class
