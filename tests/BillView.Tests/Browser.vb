Imports System.Globalization
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Npgsql

''' <summary>
''' Test helper: drives the site that start.sh serves as a browser does (cookies, GET, postbacks
''' with the page's __VIEWSTATE and form values), and inserts bills into its database.
''' </summary>
Public Class Browser

    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("BILLVIEW_URL"), "http://127.0.0.1:8080")
    Public Const PagePath As String = "/Insurance/BillView.aspx"

    Private ReadOnly _client As HttpClient

    ''' <summary>The URL and HTML of the page last opened or posted back.</summary>
    Public Url As String
    Public Html As String

    Public Sub New()
        _client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False})
    End Sub

    Public Function Send(ByVal method As HttpMethod, ByVal path As String, Optional ByVal content As HttpContent = Nothing) As HttpResponseMessage
        Return _client.SendAsync(New HttpRequestMessage(method, BaseUrl & path) With {.Content = content}).Result
    End Function

    Public Shared Function Body(ByVal response As HttpResponseMessage) As String
        Return response.Content.ReadAsStringAsync().Result
    End Function

    Public Function SignIn(ByVal userName As String) As HttpResponseMessage
        Return Send(HttpMethod.Post, "/Login.aspx?ReturnUrl=" & WebUtility.UrlEncode(PagePath), New FormUrlEncodedContent({New KeyValuePair(Of String, String)("UserName", userName)}))
    End Function

    ''' <summary>Signs in as alice, then opens the page at that path.</summary>
    Public Shared Function SignedIn(Optional ByVal path As String = PagePath) As Browser
        Dim b As New Browser()
        b.SignIn("alice")
        b.Open(path)
        Return b
    End Function

    Public Function Open(ByVal path As String) As String
        Dim response As HttpResponseMessage = Send(HttpMethod.Get, path)
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Url = path
        Html = Body(response)
        Return Html
    End Function

    ''' <summary>The form's fields as the page rendered them: text and hidden values, checked boxes.</summary>
    Public Function Fields() As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Html, "<input [^>]*>")
            Dim name As String = Attr(m.Value, "name")
            Dim type As String = Attr(m.Value, "type")
            If name Is Nothing OrElse type = "image" OrElse (type = "checkbox" AndAlso Not m.Value.Contains("checked=""checked""")) Then Continue For
            d(name) = If(type = "checkbox", "on", WebUtility.HtmlDecode(If(Attr(m.Value, "value"), "")))
        Next
        Return d
    End Function

    ''' <summary>
    ''' Posts the form back to its action with the changes given; a change to Nothing leaves the
    ''' field out (an unchecked box). Keeps the answer as the page when it is HTML.
    ''' </summary>
    Public Function PostBack(ParamArray changes As String()) As HttpResponseMessage
        Dim d As Dictionary(Of String, String) = Fields()
        For i As Integer = 0 To changes.Length - 1 Step 2
            If changes(i + 1) Is Nothing Then d.Remove(changes(i)) Else d(changes(i)) = changes(i + 1)
        Next
        Dim action As String = WebUtility.HtmlDecode(Attr(Regex.Match(Html, "<form [^>]*>").Value, "action"))
        Dim response As HttpResponseMessage = Send(HttpMethod.Post, "/Insurance/" & action, New FormUrlEncodedContent(d))
        If response.Content.Headers.ContentType.MediaType = "text/html" Then Html = Body(response)
        Return response
    End Function

    Public Function Search(ByVal fromDate As String, ByVal toDate As String, ParamArray changes As String()) As String
        PostBack({"__EVENTTARGET", "btnSearch", "txtFDate", fromDate, "txtTDate", toDate}.Concat(changes).ToArray())
        Return Html
    End Function

    ''' <summary>A date as the page writes it, dd/MM/yyyy.</summary>
    Public Shared Function Day(ByVal d As Date) As String
        Return d.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

    Private Shared Function Attr(ByVal tag As String, ByVal name As String) As String
        Dim m As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""")
        Return If(m.Success, m.Groups(1).Value, Nothing)
    End Function

    ''' <summary>The bill numbers in the grid, in its order.</summary>
    Public Function BillNumbers() As String()
        Return Regex.Matches(Html, "<td>(T[A-Z0-9]+)</td>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    ''' <summary>Inserts a bill (again, when a run before left it) into the site's database.</summary>
    Public Shared Sub AddBill(ByVal opNo As String, ByVal ptNo As String, ByVal name As String, ByVal modCode As String, ByVal opdDate As Date, Optional ByVal gross As Decimal = 0)
        Using con As New NpgsqlConnection("Host=127.0.0.1;Port=" & If(Environment.GetEnvironmentVariable("PG_PORT"), "5433") & ";Database=billview;Username=postgres")
            con.Open()
            Using cmd As New NpgsqlCommand("DELETE FROM bills WHERE op_no = @op; INSERT INTO bills (op_no, pt_no, ptc_ptname, mod_code, opd_date, doc_name, opn_gross) VALUES (@op, @pt, @name, @mod, @date, 'dr ANN lee', @gross)", con)
                cmd.Parameters.AddWithValue("op", opNo)
                cmd.Parameters.AddWithValue("pt", ptNo)
                cmd.Parameters.AddWithValue("name", name)
                cmd.Parameters.AddWithValue("mod", modCode)
                cmd.Parameters.AddWithValue("date", opdDate)
                cmd.Parameters.AddWithValue("gross", gross)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

End Class
