' The tests share one site and database: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A browser's session on the running site (SITE_URL, else http://127.0.0.1:8080/), signed in
''' through the sign-in stand-in, and the site's database and log.
''' </summary>
Public Class Site
    Public Shared ReadOnly Url As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080/")
    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri(Url)}

    Public Sub New(ByVal userCode As String)
        Dim response As HttpResponseMessage = _client.GetAsync("stubs/SignIn.aspx?UserCode=" & userCode).Result
        Assert.Equal("/Casualty/Home.aspx", response.RequestMessage.RequestUri.AbsolutePath)
    End Sub

    Public Function GetText(Optional ByVal path As String = "Casualty/Home.aspx") As String
        Return _client.GetStringAsync(path).Result
    End Function

    ''' <summary>
    ''' Posts the page's form back as its script does: the hidden fields, those named in
    ''' valuesById changed, and the control eventTargetId as __EVENTTARGET.
    ''' </summary>
    Public Function PostBack(ByVal page As String, ByVal eventTargetId As String, ByVal valuesById As Dictionary(Of String, String)) As String
        Dim form As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(page, "<input [^>]*type=""hidden""[^>]*>")
            Dim id As String = Attribute(input.Value, "id")
            form(Attribute(input.Value, "name")) = If(valuesById.ContainsKey(id), valuesById(id), WebUtility.HtmlDecode(Attribute(input.Value, "value")))
        Next
        form("__EVENTTARGET") = Attribute(Regex.Match(page, "<input [^>]*id=""" & eventTargetId & """[^>]*>").Value, "name")
        Return _client.PostAsync("Casualty/Home.aspx", New FormUrlEncodedContent(form)).Result.Content.ReadAsStringAsync().Result
    End Function

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        Return Regex.Match(tag, "\b" & name & "=""([^""]*)""").Groups(1).Value
    End Function

    ''' <summary>The text of the element with this id, trimmed.</summary>
    Public Shared Function Text(ByVal page As String, ByVal id As String) As String
        Return Regex.Match(page, "id=""" & id & """[^>]*>([^<]*)<").Groups(1).Value.Trim()
    End Function

    Public Shared Function Value(ByVal page As String, ByVal id As String) As String
        Return Attribute(Regex.Match(page, "<input [^>]*id=""" & id & """[^>]*>").Value, "value")
    End Function

    Public Shared Sub Sql(ByVal command As String)
        Using con As New Npgsql.NpgsqlConnection("Host=127.0.0.1;Database=casualty;Username=casualty;Password=casualty")
            con.Open()
            Using cmd As New Npgsql.NpgsqlCommand(command, con)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>What the site logged (web.config: ~/App_Data/Casualty.log).</summary>
    Public Shared Function Log() As String
        Dim dir As New IO.DirectoryInfo(AppContext.BaseDirectory)
        Do Until IO.File.Exists(IO.Path.Combine(dir.FullName, "web", "web.config"))
            dir = dir.Parent
        Loop
        Dim file As String = IO.Path.Combine(dir.FullName, "web", "App_Data", "Casualty.log")
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), "")
    End Function
End Class
