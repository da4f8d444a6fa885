Imports System.Net
Imports System.Net.Sockets
Imports Ionic.Zip

' What the job tests share: a clean DrariLix folder and settings, the program's own default form
' instances, the stand-ins from stubs/, a pump for the forms' timers and downloads, and a timer
' that closes each message box the program shows and keeps its caption (answering Yes where the
' caption is YesTo).
Friend Module JobSupport
    ''' <summary>
    ''' Sits under the account's Documents folder. The program's folders are checked under it, and
    ''' Job deletes and rebuilds it on each run.
    ''' </summary>
    Friend ReadOnly DrariLix As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\DrariLix"
    Friend ReadOnly RepoRoot As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
    Friend ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "QuickPlay22.Tests")
    ''' <summary>
    ''' Captions of the message boxes closed by Job's timer, in the order they were met.
    ''' </summary>
    Friend ReadOnly Dialogs As New List(Of String)
    ''' <summary>
    ''' Caption of the box whose Yes button is clicked instead of the box being closed. Job resets
    ''' it for each run.
    ''' </summary>
    Friend YesTo As String
    Private ReadOnly servers As New List(Of Process)

    ''' <summary>
    ''' The program's own settings instance, so values set here are the ones its forms read.
    ''' </summary>
    Friend ReadOnly Property Settings As Global.QuickPlay22.My.MySettings
        Get
            Return Global.QuickPlay22.My.MySettings.Default
        End Get
    End Property

    ''' <summary>
    ''' Default form instances. Assigning Nothing to one disposes it, and the next read creates a
    ''' fresh form.
    ''' </summary>
    Friend ReadOnly Property Forms As Global.QuickPlay22.My.MyProject.MyForms
        Get
            Return Global.QuickPlay22.My.MyProject.Forms
        End Get
    End Property

    ' Runs one job on this thread from a clean state: a normal start (FirstStart False,
    ' FirstStarting True), the update server out of reach, the game stand-in as the game.
    Friend Sub Job(test As Action)
        ' Both folders go first, so no file from an earlier job survives into this one.
        For Each folder As String In {DrariLix, Work}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
        For Each folder As String In {"ModFolder", "SaveFolders", "TempSaveFolders"}
            Directory.CreateDirectory(DrariLix & "\" & folder)
        Next
        Dim game As String = Directory.CreateDirectory(Path.Combine(Work, "game")).FullName
        ' The game folder is both Settings.mygames and the home of Settings.exe, so GameLog reads
        ' game.log from it.
        For Each stub As String In Directory.GetFiles(Path.Combine(RepoRoot, "stubs", "game"))
            File.Copy(stub, Path.Combine(game, Path.GetFileName(stub)))
        Next
        Settings.FirstStart = False
        Settings.FirstStarting = True
        Settings.StatusStrip = "Unten Links"
        Settings.Lang = "German"
        Settings.LastPlay = ""
        Settings.AutoServer = False
        Settings.ModUpdater = False
        Settings.mygames = game
        Settings.exe = Path.Combine(game, "game.sh")
        ' Port 1 on loopback, where no server of the job listens.
        Settings("UpdateServer") = "http://127.0.0.1:1/"
        Dialogs.Clear()
        YesTo = Nothing
        ' A Windows Forms timer ticks on this thread, and a modal message box keeps dispatching
        ' messages. The tick can therefore end the box the code is blocked on.
        Dim dialogCloser As New Timer With {.Interval = 200}
        AddHandler dialogCloser.Tick, Sub()
                                          ' Mono shows message boxes as forms of type
                                          ' MessageBoxForm. ToList copies them because closing a
                                          ' box changes OpenForms during the loop.
                                          For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                              Dialogs.Add(box.Text)
                                              Dim yes As Button = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Yes")
                                              ' Yes is clicked only when the caption equals YesTo
                                              ' and such a button exists.
                                              If box.Text = YesTo AndAlso yes IsNot Nothing Then yes.PerformClick() Else box.Close()
                                          Next
                                      End Sub
        dialogCloser.Start()
        Try
            test()
        Finally
            ' Runs even when the test throws. Clearing each default form disposes it, so the next
            ' job gets new ones, and each started server is killed.
            dialogCloser.Dispose()
            Forms.Form1 = Nothing
            Forms.Settings = Nothing
            Forms.InstallCheck = Nothing
            Forms.SelAddFolder = Nothing
            Forms.AddFolder = Nothing
            Forms.SparAddFolder = Nothing
            For Each server As Process In servers
                server.Kill()
            Next
            servers.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Pumps messages every 20 ms so timers and download callbacks run on this thread. It returns
    ''' the condition's final value, so a timeout gives False.
    ''' </summary>
    Friend Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 40) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until condition() OrElse watch.Elapsed.TotalSeconds > seconds
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    ' Shows the main form as the program does at a start.
    Friend Function StartForm1() As Global.QuickPlay22.Form1
        Dim form1 As Global.QuickPlay22.Form1 = Forms.Form1
        form1.Show()
        ' Lets the messages queued by Show run before the caller inspects the form.
        Application.DoEvents()
        Return form1
    End Function

    Friend Function ProfilePath(id As Integer) As String
        Return DrariLix & "\ModFolder\" & id & ".mfp"
    End Function

    Friend Sub WriteProfile(id As Integer, ParamArray lines As String())
        File.WriteAllLines(ProfilePath(id), lines)
    End Sub

    Friend Function NewFolder(name As String) As String
        Return Directory.CreateDirectory(Path.Combine(Work, name)).FullName
    End Function

    ''' <summary>
    ''' The title holds en and de children, and read as one value their texts join. MakeMod with the
    ''' name ModA therefore gives the title ModAModA.
    ''' </summary>
    Friend Sub MakeMod(folder As String, name As String, version As String)
        Using zip As New ZipFile()
            zip.AddEntry("modDesc.xml", "<modDesc><author>tester</author><version>" & version & "</version><title><en>" & name & "</en><de>" & name & "</de></title></modDesc>")
            zip.Save(Path.Combine(folder, name & ".zip"))
        End Using
    End Sub

    Friend Function ModVersion(zipPath As String) As String
        Using zip As ZipFile = ZipFile.Read(zipPath), stream As New MemoryStream()
            zip("modDesc.xml").Extract(stream)
            stream.Position = 0
            Return XElement.Load(stream).Element("version").Value
        End Using
    End Function

    Friend Function FileNames(folder As String) As String()
        ' Sorted by name so assertions don't depend on the order the file system returns.
        Return Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray()
    End Function

    Friend Function GameLog() As String
        Dim log As String = Path.Combine(Settings.mygames, "game.log")
        Return If(File.Exists(log), File.ReadAllText(log), "")
    End Function

    ' Starts stubs/ServerStandIn on a free loopback port; returns its address, ending in "/".
    Friend Function StartServer(folder As String, code As String) As String
        ' Port 0 lets the system choose a free port, and the probe stops at once so the server can
        ' bind it.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Dim server As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ServerStandIn.exe") & """ " & port & " """ & folder & """ " & code) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        servers.Add(server)
        ' Waits for the server's first output line, which is written once its listener has
        ' started.
        server.StandardOutput.ReadLine()
        Return "http://127.0.0.1:" & port & "/"
    End Function
End Module
