' Stand-in for the two servers QuickPlay22 talks to, which can't be had here: the update server
' (My.Settings.UpdateServer) and the web interface of a profile's dedicated server (a profile's
' server address). Both are served from one folder of mod zips on a loopback port; versions and
' titles come from each zip's modDesc.xml.
'   mono ServerStandIn.exe PORT FOLDER CODE
' FOLDER may hold version.vsr (the newest QuickPlay22 version); update.php posts are appended to
' FOLDER/update.log. CODE is the stats code a profile must name to get the mod list.
Imports System.IO.Compression
Imports System.Net
Imports Newtonsoft.Json.Linq

Module Program
    Private folder As String
    Private code As String

    Sub Main(args As String())
        folder = args(1)
        code = args(2)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("listening on http://127.0.0.1:" & args(0) & "/")
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                context.Response.StatusCode = 500
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Sub Answer(context As HttpListenerContext)
        Dim request As HttpListenerRequest = context.Request
        Dim path As String = request.Url.AbsolutePath
        Console.WriteLine(request.HttpMethod & " " & request.Url.PathAndQuery)
        If path = "/QuickPlay22/version.vsr" Then
            Send(context, IO.File.ReadAllText(IO.Path.Combine(folder, "version.vsr")).Trim(), "text/plain")
        ElseIf path = "/modupdater/check.php" Then
            Send(context, CheckMods(ReadForm(request)).ToString(), "application/json")
        ElseIf path = "/modupdater/update.php" Then
            Dim body As String = New IO.StreamReader(request.InputStream).ReadToEnd()
            IO.File.AppendAllText(IO.Path.Combine(folder, "update.log"), body & Environment.NewLine)
            Send(context, "OK", "text/plain")
        ElseIf path = "/feed/dedicated-server-stats.xml" Then
            Dim server As New XElement("Server")
            If request.QueryString("code") = code Then
                server.Add(New XElement("Mods", From m In ReadMods() Select New XElement("Mod", New XAttribute("name", m.Name), New XAttribute("version", m.Version))))
            End If
            Send(context, server.ToString(), "text/xml")
        ElseIf path.StartsWith("/mods/") AndAlso IO.File.Exists(IO.Path.Combine(folder, IO.Path.GetFileName(path))) Then
            Dim bytes As Byte() = IO.File.ReadAllBytes(IO.Path.Combine(folder, IO.Path.GetFileName(path)))
            context.Response.ContentType = "application/zip"
            context.Response.ContentLength64 = bytes.Length
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ElseIf path = "/" Then
            Send(context, "<html><body><form method=""post"" action=""/""><input id=""username"" name=""username"" />" &
                 "<input id=""password"" name=""password"" type=""password"" /><button id=""login"" name=""login"">Login</button></form></body></html>", "text/html")
        Else
            context.Response.StatusCode = 404
        End If
    End Sub

    Private Sub Send(context As HttpListenerContext, text As String, contentType As String)
        Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(text)
        context.Response.ContentType = contentType & "; charset=utf-8"
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

    ' The mods of the folder: zip name without .zip, and title, author and version from modDesc.xml.
    Private Function ReadMods() As List(Of ModInfo)
        Dim mods As New List(Of ModInfo)
        For Each zipPath As String In IO.Directory.GetFiles(folder, "*.zip")
            Using archive As ZipArchive = ZipFile.OpenRead(zipPath)
                Dim entry As ZipArchiveEntry = archive.Entries.FirstOrDefault(Function(x) x.FullName.EndsWith("modDesc.xml"))
                If entry IsNot Nothing Then
                    Using stream As IO.Stream = entry.Open()
                        Dim desc As XElement = XElement.Load(stream)
                        mods.Add(New ModInfo With {.Name = IO.Path.GetFileNameWithoutExtension(zipPath),
                                 .Title = CStr(desc.Element("title")), .Author = CStr(desc.Element("author")), .Version = CStr(desc.Element("version"))})
                    End Using
                End If
            End Using
        Next
        Return mods
    End Function

    ' Form fields of a POST body (a=b&c=d). Values are taken as sent, with %XX and + decoded.
    Private Function ReadForm(request As HttpListenerRequest) As Dictionary(Of String, String)
        Dim fields As New Dictionary(Of String, String)
        For Each pair As String In New IO.StreamReader(request.InputStream).ReadToEnd().Split("&"c)
            Dim parts As String() = pair.Split("="c)
            fields(WebUtility.UrlDecode(parts(0))) = If(parts.Length > 1, WebUtility.UrlDecode(parts(1)), "")
        Next
        Return fields
    End Function

    ' One entry per posted mod: updateable 1 where the folder holds a mod of that title in another
    ' version, and then the folder's version.
    Private Function CheckMods(fields As Dictionary(Of String, String)) As JObject
        Dim mods As List(Of ModInfo) = ReadMods()
        Dim content As New JObject()
        Dim count As Integer = 0
        While fields.ContainsKey("mods[" & count & "][name]")
            Dim name As String = fields("mods[" & count & "][name]")
            Dim version As String = fields("mods[" & count & "][version]")
            Dim held As ModInfo = mods.FirstOrDefault(Function(m) m.Title = name)
            Dim updateable As Boolean = held IsNot Nothing AndAlso held.Version <> version
            content(count.ToString()) = New JObject From {
                {"updateable", If(updateable, 1, 0)},
                {"name", name},
                {"author", If(held Is Nothing, fields("mods[" & count & "][author]"), held.Author)},
                {"version", If(updateable, held.Version, version)}}
            count += 1
        End While
        content("count") = count
        Return New JObject From {{"content", content}}
    End Function

    Private Class ModInfo
        Public Name As String
        Public Title As String
        Public Author As String
        Public Version As String
    End Class
End Module
