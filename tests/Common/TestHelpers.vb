Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient

''' <summary>What the fixtures share: the checkout's root, its scripts, rows through MySql.Data, a browser on a site.</summary>
Public Module TestHelpers

    ''' <summary>The checkout's root folder (the one holding scripts/site.sh), found from the test build's folder.</summary>
    Public ReadOnly Root As String = FindRoot()

    Private Function FindRoot() As String
        Dim dir = Path.GetDirectoryName(GetType(TestHelpers).Assembly.Location)
        Do Until File.Exists(Path.Combine(dir, "scripts/site.sh"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        Loop
        Return dir
    End Function

    ''' <summary>Runs the command with bash in the root folder; fails when it does.</summary>
    Public Sub Run(ByVal command As String)
        Using p = Process.Start(New ProcessStartInfo("bash", "-c """ & command & """") With {.WorkingDirectory = Root, .UseShellExecute = False})
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception(command & " failed")
        End Using
    End Sub

    ''' <summary>Runs one statement with @p0, @p1... and returns its first value (for an INSERT, the new id).</summary>
    Public Function Sql(ByVal cnnStr As String, ByVal text As String, ParamArray values() As Object) As Object
        Using cnn As New MySqlConnection(cnnStr)
            cnn.Open()
            Dim cmd As New MySqlCommand(text, cnn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim result = cmd.ExecuteScalar()
            Return If(text.StartsWith("INSERT"), cmd.LastInsertedId, result)
        End Using
    End Function

    ''' <summary>A browser of its own on the site at url: cookies kept, redirects not followed.</summary>
    Public Function Browser(ByVal url As String) As HttpClient
        Return New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .CookieContainer = New CookieContainer()}) With {.BaseAddress = New Uri(url)}
    End Function

    ''' <summary>Posts the form of the page at formPage to action, with its anti-forgery token and these fields.</summary>
    Public Function PostForm(ByVal browser As HttpClient, ByVal formPage As String, ByVal action As String, ParamArray fields() As String) As HttpResponseMessage
        Dim page = browser.GetStringAsync(formPage).Result
        Dim values As New Dictionary(Of String, String) From {
            {"__RequestVerificationToken", Regex.Match(page, "name=""__RequestVerificationToken"" type=""hidden"" value=""([^""]+)""").Groups(1).Value}}
        For i = 0 To fields.Length - 1 Step 2
            values(fields(i)) = fields(i + 1)
        Next
        Return browser.PostAsync(action, New FormUrlEncodedContent(values)).Result
    End Function

End Module
