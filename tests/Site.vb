Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite
Imports Xunit

''' <summary>
''' A fresh copy of the built site (src/) with its own database, served by stubs/host/start on a
''' free loopback port until disposed.
''' </summary>
Public Class Site
    Implements IDisposable

    Public ReadOnly Address As String
    ''' <summary>
    ''' A unique temporary directory for each instance, holding the copied site and its database;
    ''' Dispose deletes it with everything in it.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "site-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly host As Process

    ''' <summary>
    ''' The public constructor is the one xUnit calls to build the shared collection fixture. It
    ''' runs the full setup first, then points DataDirectory at this copy's App_Data so in-process
    ''' data access reads the same database the host serves.
    ''' </summary>
    Public Sub New()
        Me.New(False)
        ' The data layer's connection string (App.config) reads this site's database.
        AppDomain.CurrentDomain.SetData("DataDirectory", Path.Combine(Folder, "App_Data"))
    End Sub

    ''' <summary>
    ''' Walks up from the test binary directory until it finds the host start script, which marks
    ''' the repository root. It then copies the compiled site into Folder, starts the host and waits
    ''' for it before seeding roles.
    ''' </summary>
    Friend Sub New(passiveNode As Boolean)
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(root, "stubs/host/start"))
            root = Path.GetDirectoryName(root)
        Loop
        Dim source As String = Path.Combine(root, "src")
        For Each file As String In Directory.GetFiles(Path.Combine(source, "bin"))
            Copy(file, Path.Combine("bin", Path.GetFileName(file)))
        Next
        Copy(Path.Combine(source, "App_Data/schema.sql"), "App_Data/schema.sql")
        Copy(Path.Combine(source, "PrecompiledApp.config"), "PrecompiledApp.config")
        ' Only the exact text "PassiveNode" value="False" is replaced. Boolean.ToString yields
        ' "True" or "False", so passing False writes the setting back unchanged.
        File.WriteAllText(Path.Combine(Folder, "web.config"),
                          File.ReadAllText(Path.Combine(source, "web.config")).Replace("""PassiveNode"" value=""False""", """PassiveNode"" value=""" & passiveNode.ToString() & """"))

        ' Binding to port 0 makes the OS choose a free loopback port. The listener is stopped at
        ' once so the host script can bind that port itself.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Address = "http://127.0.0.1:" & port
        ' Arguments are quoted for bash, so paths containing spaces reach the script whole.
        host = Process.Start(New ProcessStartInfo("bash", $"""{root}/stubs/host/start"" {port} ""{Folder}""") With {.UseShellExecute = False})

        ' The first request starts the application, which makes the database.
        For attempt As Integer = 1 To 120
            ' The loop polls up to 120 times, 500 ms apart, so it waits about a minute. BadGateway
            ' means the host is up but the application is not yet answering. A refused connection
            ' surfaces from .Result as an AggregateException.
            Try
                If New Browser(Me).Open("Start") <> HttpStatusCode.BadGateway Then Exit For
            Catch ex As AggregateException
            End Try
            Threading.Thread.Sleep(500)
        Next
        ' This must run after the first successful request, because that request is what creates
        ' the database.
        Execute("INSERT INTO SecurityAdminRoles VALUES ('admin', 'PS Menu Access'), ('admin', 'PS System Settings')")
    End Sub

    ''' <summary>
    ''' The name is relative to Folder, and missing parent directories are created first. IO.File is
    ''' written out because the parameter named file hides the File class.
    ''' </summary>
    Private Sub Copy(file As String, name As String)
        Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(Folder, name)))
        IO.File.Copy(file, Path.Combine(Folder, name))
    End Sub

    Public Function Query(sql As String, ParamArray values() As Object) As DataTable
        Dim table As New DataTable
        Using connection As New SqliteConnection("Data Source=" & Path.Combine(Folder, "App_Data/storage.db")),
              command As SqliteCommand = connection.CreateCommand()
            command.CommandText = sql
            For index As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & index, values(index))
            Next
            connection.Open()
            table.Load(command.ExecuteReader())
        End Using
        Return table
    End Function

    ''' <summary>
    ''' Runs the statement through the same path as Query and discards the result.
    ''' </summary>
    Public Sub Execute(sql As String, ParamArray values() As Object)
        Query(sql, values)
    End Sub

    ''' <summary>
    ''' The grants of a feature as "SecurityGroupID|UserID", sorted.
    ''' </summary>
    Public Function Grants(feature As String) As List(Of String)
        ' A group and user concatenated by SQLite give "group|user". If either column is NULL the
        ' whole value is NULL, which ToString turns into an empty string.
        Return Query("SELECT SecurityGroupID || '|' || UserID AS G FROM FeaturePermissions WHERE Feature = @p0 ORDER BY G", feature).
            Rows.Cast(Of DataRow).Select(Function(row) row("G").ToString).ToList()
    End Function

    ''' <summary>
    ''' The host gets SIGTERM and up to 20 seconds to exit before its folder is removed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", "-TERM " & host.Id).WaitForExit()
        host.WaitForExit(20000)
        Directory.Delete(Folder, True)
    End Sub

End Class

''' <summary>
''' Test classes marked Collection("Site") share one Site instance for the whole run.
''' </summary>
<CollectionDefinition("Site")>
Public Class SiteCollection
    Implements ICollectionFixture(Of Site)
End Class

''' <summary>
''' The text of the page's everyone entry, in both list boxes.
''' </summary>
Public Module PageTexts
    Public Const Everyone As String = "* All Users and Security Groups"
End Module

''' <summary>
''' Signs in through the host's basic sign-in and uses the page as a browser does.
''' </summary>
Public Class Browser

    Private ReadOnly site As Site
    Private ReadOnly client As HttpClient
    ''' <summary>
    ''' Url is set by Open and reused by every Post. Html and Location hold the most recent
    ''' response.
    ''' </summary>
    Public Url As String
    Public Html As String
    Public Location As String

    Public Sub New(site As Site, Optional account As String = "admin")
        Me.site = site
        ' Each Browser keeps its own cookies and therefore its own session. With redirects turned
        ' off, a redirect shows up in Location instead of being followed.
        client = New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .CookieContainer = New CookieContainer()})
        client.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Basic", Convert.ToBase64String(Encoding.ASCII.GetBytes(account & ":" & account & "-password")))
    End Sub

    Public Function Open(feature As String) As HttpStatusCode
        ' The feature name is escaped, so "PS Menu Access" becomes "PS%20Menu%20Access".
        Url = site.Address & "/admin/featureaccess/featurepermissions.aspx?Feature=" & Uri.EscapeDataString(feature)
        Return Send(client.GetAsync(Url).Result)
    End Function

    ''' <summary>
    ''' Posts the form: its hidden fields, the search box and the checked Search For choice as
    ''' shown, then the given "name=value" fields.
    ''' </summary>
    Public Function Post(ParamArray fields() As String) As HttpStatusCode
        Dim form As New Dictionary(Of String, String)
        ' The regex needs the attributes in the order type, name, id, value. Hidden fields in any
        ' other order are not sent.
        For Each field As Match In Regex.Matches(Html, "<input type=""hidden"" name=""([^""]+)"" id=""[^""]+"" value=""([^""]*)""")
            form(field.Groups(1).Value) = WebUtility.HtmlDecode(field.Groups(2).Value)
        Next
        form("SearchTextBox") = WebUtility.HtmlDecode(Regex.Match(Html, "value=""([^""]*)"" maxlength=""50"" name=""SearchTextBox""").Groups(1).Value)
        ' Only the radio button marked checked is captured. If none is checked, an empty value is
        ' posted.
        form("SearchForRadioButton") = Regex.Match(Html, "name=""SearchForRadioButton"" value=""([^""]+)"" checked").Groups(1).Value
        ' A field is split at its first "=", so "GrantButton=>>" gives the key GrantButton and the
        ' value ">>".
        Dim given As List(Of KeyValuePair(Of String, String)) = fields.Select(
            Function(field) New KeyValuePair(Of String, String)(field.Split("="c)(0), field.Substring(field.IndexOf("="c) + 1))).ToList()
        ' A given key replaces the scraped field of the same name. Repeated given keys are all
        ' kept, which is how several list-box selections post together.
        Dim posted = form.Where(Function(field) Not given.Any(Function(g) g.Key = field.Key)).Concat(given)
        Return Send(client.PostAsync(Url, New FormUrlEncodedContent(posted)).Result)
    End Function

    Public Function Search(text As String) As HttpStatusCode
        ' The .x and .y coordinates are what a browser sends when an image button is clicked.
        Return Post("SearchTextBox=" & text, "SearchButton.x=5", "SearchButton.y=5")
    End Function

    Private Function Send(response As HttpResponseMessage) As HttpStatusCode
        Html = response.Content.ReadAsStringAsync().Result
        Location = If(response.Headers.Location Is Nothing, Nothing, Uri.UnescapeDataString(response.Headers.Location.OriginalString))
        Return response.StatusCode
    End Function

    ''' <summary>
    ''' The options of a list box: their text, and their whole opening tag (title, icon, selection).
    ''' </summary>
    Public Function Options(listBox As String) As List(Of KeyValuePair(Of String, String))
        ' Singleline lets .*? cross line breaks, and the lazy match stops at the first </select>.
        ' If the list box is absent, the result is an empty list.
        Dim list As String = Regex.Match(Html, "<select name=""" & listBox & """.*?</select>", RegexOptions.Singleline).Value
        ' The key is the decoded option text with surrounding whitespace trimmed. The value is the
        ' raw opening tag, so attributes such as selected can be checked in it.
        Return Regex.Matches(list, "(<option [^>]*>)\s*(.*?)\s*</option>", RegexOptions.Singleline).Cast(Of Match).
            Select(Function(m) New KeyValuePair(Of String, String)(WebUtility.HtmlDecode(m.Groups(2).Value), m.Groups(1).Value)).ToList()
    End Function

    Public Function Texts(listBox As String) As List(Of String)
        Return Options(listBox).Select(Function(o) o.Key).ToList()
    End Function

    ''' <summary>
    ''' Selects the items with these texts in Search Results and clicks Grant (&gt;&gt;).
    ''' </summary>
    Public Function Grant(ParamArray texts() As String) As HttpStatusCode
        Return Post(Pick("SearchResultsListBox", texts).Concat({"GrantButton=>>"}).ToArray())
    End Function

    ''' <summary>
    ''' Selects the items with these texts in Applied Permissions and clicks Revoke (&lt;&lt;).
    ''' </summary>
    Public Function Revoke(ParamArray texts() As String) As HttpStatusCode
        Return Post(Pick("PermissionsListBox", texts).Concat({"RevokeButton=<<"}).ToArray())
    End Function

    Private Function Pick(listBox As String, texts() As String) As String()
        Dim all As List(Of String) = Me.Texts(listBox)
        ' Each option is posted by its position in the list: the third item becomes
        ' "PermissionsListBox=2", and a text not found becomes -1.
        Return texts.Select(Function(text) listBox & "=" & all.IndexOf(text)).ToArray()
    End Function

    Public ReadOnly Property Status As String
        Get
            ' Without Singleline, a label whose text spans lines does not match, and Status
            ' returns an empty string.
            Return Regex.Match(Html, "<span id=""StatusLabel"">(.*?)</span>").Groups(1).Value
        End Get
    End Property

End Class
