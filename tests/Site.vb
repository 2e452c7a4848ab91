''' <summary>
''' A browser's session on the site that site.sh starts: sign-in, the page, its postbacks and
''' its page methods, and the site's database with its sample data.
''' </summary>
Public Class Site
    Public Const Url As String = "http://127.0.0.1:8080/"
    Public Const PagePath As String = "PharmacyStore/PurchaseOrderFollowup.aspx"
    Public Const Content As String = "ctl00$DoctorContentPlaceHolder$"
    Private Shared ReadOnly Root As String = IO.Path.GetFullPath(IO.Path.Combine(AppContext.BaseDirectory, "../../../.."))

    Public ReadOnly Client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}) With {.BaseAddress = New Uri(Url)}

    Public Shared Function Today(ByVal days As Integer) As String
        Return Date.Today.AddDays(days).ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Loads the schema and the sample data afresh.</summary>
    Public Shared Sub ResetData()
        Using con As New Npgsql.NpgsqlConnection(ConnectionString())
            con.Open()
            For Each file As String In {"schema.sql", "sample-data.sql"}
                Call New Npgsql.NpgsqlCommand(IO.File.ReadAllText(IO.Path.Combine(Root, "db", file)), con).ExecuteNonQuery()
            Next
        End Using
    End Sub

    Public Shared Function Scalar(ByVal sql As String) As Object
        Using con As New Npgsql.NpgsqlConnection(ConnectionString())
            con.Open()
            Return New Npgsql.NpgsqlCommand(sql, con).ExecuteScalar()
        End Using
    End Function

    Private Shared Function ConnectionString() As String
        Return XDocument.Load(IO.Path.Combine(Root, "src", "web.config")).Descendants("add").First(Function(e) e.@name = "PharmacyStore").@connectionString
    End Function

    Public Function Send(ByVal path As String, ByVal form As Dictionary(Of String, String)) As HttpResponseMessage
        Return If(form Is Nothing, Client.GetAsync(path), Client.PostAsync(path, New FormUrlEncodedContent(form))).Result
    End Function

    ''' <summary>Signs in on the counter and opens the page.</summary>
    Public Function SignIn(ByVal counter As String) As String
        Send("SignIn.aspx", New Dictionary(Of String, String) From {{"HoCode", "H01"}, {"UserCode", "U01"}, {"UserName", "Pharmacist"}, {"StoreCounter", counter}})
        Return Send(PagePath, Nothing).Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>Posts the page back as the browser does: its text and hidden boxes, then the fields given.</summary>
    Public Function PostBack(ByVal html As String, ByVal target As String, ByVal fields As Dictionary(Of String, String)) As String
        Dim form As New Dictionary(Of String, String)
        For Each box As Match In Regex.Matches(html, "<input [^>]*>")
            Dim name As String = Regex.Match(box.Value, " name=""([^""]+)""").Groups(1).Value
            If name <> "" AndAlso Not Regex.IsMatch(box.Value, "type=""(button|checkbox|submit)""") Then
                form(name) = WebUtility.HtmlDecode(Regex.Match(box.Value, " value=""([^""]*)""").Groups(1).Value)
            End If
        Next
        For Each field As KeyValuePair(Of String, String) In fields
            form(field.Key) = field.Value
        Next
        form("__EVENTTARGET") = target
        Return Send(PagePath, form).Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>Calls a page method as the page's script does and gives its "d".</summary>
    Public Function CallMethod(ByVal name As String, ByVal json As String) As JsonElement
        Dim response As HttpResponseMessage = Client.PostAsync(PagePath & "/" & name, New StringContent(json, Text.Encoding.UTF8, "application/json")).Result
        Return JsonDocument.Parse(response.Content.ReadAsStringAsync().Result).RootElement.GetProperty("d")
    End Function

    ''' <summary>The listed purchase orders, each as "PO no colour".</summary>
    Public Shared Function Rows(ByVal html As String) As String()
        Return Regex.Matches(html, "<tr style='background:(#\w+)'>.*?id=""tdPono"" class=""ViewPO"">\s*(\S+)", RegexOptions.Singleline).Select(Function(m) m.Groups(2).Value & " " & m.Groups(1).Value).ToArray()
    End Function
End Class
