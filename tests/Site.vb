Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports Npgsql

''' <summary>Talks to the site that start.sh runs: its pages, its database and its mail folder.</summary>
Public Module Site

    Public Const BaseUrl As String = "http://127.0.0.1:8080/"

    Public ReadOnly Root As String = FindRoot()

    Private Function FindRoot() As String
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(folder, "src", "Web.config"))
            folder = Path.GetDirectoryName(folder.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return folder
    End Function

    Public Function NewClient() As HttpClient
        Dim client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})
        ' A browser's user agent, so that the site renders its client-side validation as for a browser.
        client.DefaultRequestHeaders.TryAddWithoutValidation("User-Agent", "Mozilla/5.0 (X11; Linux x86_64) Chrome/120.0 Safari/537.36")
        Return client
    End Function

    Public Function GetPage(client As HttpClient, page As String) As String
        Dim response = client.GetAsync(BaseUrl & page).Result
        Assert.Equal(Net.HttpStatusCode.OK, response.StatusCode)
        Return response.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>Gets a form, then posts it back as a browser does when btnSubmit is clicked: its
    ''' hidden fields, the given fields and the given files (file upload ID, file name as the
    ''' browser sends it, bytes), as multipart/form-data.</summary>
    Public Function SubmitForm(page As String, fields As Dictionary(Of String, String),
                               files As IEnumerable(Of Tuple(Of String, String, Byte()))) As HttpResponseMessage
        Dim client = NewClient()
        Dim html = GetPage(client, page)
        Dim all As New Dictionary(Of String, String)
        For Each hidden As Match In Regex.Matches(html, "<input type=""hidden"" name=""([^""]+)"" id=""[^""]*"" value=""([^""]*)""")
            all(hidden.Groups(1).Value) = Net.WebUtility.HtmlDecode(hidden.Groups(2).Value)
        Next
        For Each field In fields
            all(field.Key) = field.Value
        Next
        all("btnSubmit.x") = "12"
        all("btnSubmit.y") = "8"

        Dim boundary = "----form" & Guid.NewGuid().ToString("N")
        Dim body As New MemoryStream
        Dim write = Sub(text As String)
                        Dim bytes = Encoding.UTF8.GetBytes(text)
                        body.Write(bytes, 0, bytes.Length)
                    End Sub
        For Each field In all
            write("--" & boundary & vbCrLf & "Content-Disposition: form-data; name=""" & field.Key & """" & vbCrLf & vbCrLf & field.Value & vbCrLf)
        Next
        For Each upload In files
            write("--" & boundary & vbCrLf & "Content-Disposition: form-data; name=""" & upload.Item1 & """; filename=""" & upload.Item2 & """" & vbCrLf &
                  "Content-Type: application/octet-stream" & vbCrLf & vbCrLf)
            body.Write(upload.Item3, 0, upload.Item3.Length)
            write(vbCrLf)
        Next
        write("--" & boundary & "--" & vbCrLf)

        Dim content As New ByteArrayContent(body.ToArray())
        content.Headers.TryAddWithoutValidation("Content-Type", "multipart/form-data; boundary=" & boundary)
        Return client.PostAsync(BaseUrl & page, content).Result
    End Function

    ''' <summary>The rows of a query on the site's database, the connection string read from Web.config.</summary>
    Public Function Query(sql As String, ParamArray values() As Object) As List(Of Dictionary(Of String, Object))
        Dim config = XDocument.Load(Path.Combine(Root, "src", "Web.config"))
        Dim connectionString = config.Descendants("add").First(Function(e) CStr(e.Attribute("name")) = "CoreDetails").Attribute("connectionString").Value
        Dim rows As New List(Of Dictionary(Of String, Object))
        Using connection As New NpgsqlConnection(connectionString), command As New NpgsqlCommand(sql, connection)
            For i = 0 To values.Length - 1
                command.Parameters.AddWithValue("p" & i, values(i))
            Next
            connection.Open()
            Using reader = command.ExecuteReader()
                While reader.Read()
                    Dim row As New Dictionary(Of String, Object)
                    For i = 0 To reader.FieldCount - 1
                        row(reader.GetName(i)) = reader.GetValue(i)
                    Next
                    rows.Add(row)
                End While
            End Using
        End Using
        Return rows
    End Function

    ''' <summary>The e-mails that the site's SMTP server received for an address, as they were stored.</summary>
    Public Function MailsTo(address As String) As List(Of String)
        Return Directory.GetFiles(Path.Combine(Root, "run", "mail", "new")).
            Select(Function(f) File.ReadAllText(f)).
            Where(Function(m) m.Contains("To: " & address & vbLf) OrElse m.Contains("To: " & address & vbCrLf)).ToList()
    End Function

    ''' <summary>Submits an application form as a browser does, checks that the browser is sent
    ''' to ApplyToday.aspx, and returns the one application stored for the typed e-mail address.</summary>
    Public Function SubmitApplication(page As String, fields As Dictionary(Of String, String),
                                      ParamArray files() As Tuple(Of String, String, Byte())) As Dictionary(Of String, Object)
        Dim response = SubmitForm(page, fields, files)
        Assert.Equal(Net.HttpStatusCode.Found, response.StatusCode)
        Assert.EndsWith("/ApplyToday.aspx", response.Headers.Location.ToString())
        Return Assert.Single(Query("SELECT * FROM application WHERE email = @p0", fields("txtEmail")))
    End Function

    ''' <summary>Checks the files stored for an application, in the order they were stored: filed
    ''' under its foundation application ID, each with its section, file name and bytes.</summary>
    Public Sub AssertAttachments(applicationId As Integer, ParamArray expected() As Tuple(Of String, String, Byte()))
        Dim fndId = Assert.Single(Query("SELECT fnd_application_id FROM fnd_application WHERE application_id = @p0", applicationId))("fnd_application_id")
        Dim files = Query("SELECT section, file_name, length, content FROM attachment WHERE fnd_application_id = @p0 ORDER BY attachment_id", fndId)
        Assert.Equal(expected.Length, files.Count)
        For i = 0 To expected.Length - 1
            Assert.Equal({expected(i).Item1, expected(i).Item2}, {files(i)("section"), files(i)("file_name")})
            Assert.Equal(expected(i).Item3, files(i)("content"))
            Assert.Equal(expected(i).Item3.Length, files(i)("length"))
        Next
    End Sub

    ''' <summary>Checks that one thank-you e-mail reached the address, greeting the applicant and
    ''' quoting the reference number.</summary>
    Public Sub AssertThankYouMail(address As String, greeting As String, applicationId As Integer)
        Dim mail = Assert.Single(MailsTo(address))
        Assert.Contains("Subject: Thank you for your grant application", mail)
        Assert.Contains(greeting, mail)
        Assert.Contains("quoting your application reference number: " & applicationId & "<", mail)
    End Sub

    Public Function UniqueAddress(prefix As String) As String
        Return prefix & "-" & Guid.NewGuid().ToString("N").Substring(0, 12) & "@example.org"
    End Function

End Module
