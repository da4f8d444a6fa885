Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Xml
Imports Ionic.Zip
Imports MetroSuite
Imports System.Management
Imports System.Runtime.CompilerServices
Imports System.Xml.Linq
Imports System.Text
Imports Newtonsoft.Json.Linq

''' <summary>
''' Main window of the launcher. It lists mod profiles stored as numbered .mfp files and can compare
''' a profile's local mod zips with a server's mod list, downloading whatever differs. It then
''' points the game settings at the profile's mod folder and starts the game. Most work is chained
''' through calls rather than return values: AutoServ or btnNSetSync queue names in ListBox2,
''' SyncMods downloads the last one, and the download-completed handler pops it and calls SyncMods
''' again. An empty queue leads to LoadGame or StartGame. Sleep pumps window messages, so other
''' handlers can run inside any wait.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Holds text files (mygames.txt, ls22exe.txt, lang.txt). When the marker file exists,
    ''' Form1_Load copies the first line of each into My.Settings.
    ''' </summary>
    Public GlobalSettingsPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\DrariLix\GlobalSettings\"
    Public DrariLixPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\DrariLix\"
    Public ModFolderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\DrariLix\ModFolder"
    ''' <summary>
    ''' Holds &lt;id&gt;.smfp files, one mod file name per line: the selection that LoadGame moves
    ''' into the active folder for 7-line profiles.
    ''' </summary>
    Public SaveFolderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\DrariLix\SaveFolders"
    ''' <summary>
    ''' Scratch folder that is deleted and recreated around each zip, so every modDesc.xml
    ''' extraction lands in an empty directory.
    ''' </summary>
    Public ModCheckFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\DrariLix\QuickPlay22\ModCheck"
    ''' <summary>
    ''' Same folder as SaveFolderPath but with a trailing separator, so an ID and ".smfp" can be
    ''' appended directly.
    ''' </summary>
    Public SaveModFolderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\DrariLix\SaveFolders\"
    ''' <summary>
    ''' Highest numeric profile ID seen. Loops run up to it and skip IDs without a file, so gaps are
    ''' allowed; with 1.mfp and 4.mfp present, it becomes 4.
    ''' </summary>
    Dim LastInt As Integer = 0
    ''' <summary>
    ''' High-water mark that only grows; a file is counted only when its prefix exceeds it.
    ''' </summary>
    Dim HighID As Integer = 0
    Dim i18n As New i18n
    Public QPStarted As String
    Public CheckFinish As String
    Public SaveEcoDesc As String
    Public SaveEcoTitle As String
    Public SearchUpdates As String
    Public DownloadUpdates As String
    Public StartGameDesc As String
    Public SetEcoMode As String
    Public EcoFileNotFound As String
    Public DLFile As String
    Public FolderWasSet As String
    ''' <summary>
    ''' Compared for exact string equality with the server's version text, so any difference in the
    ''' response, including whitespace, counts as an update.
    ''' </summary>
    Dim QVersion As String = "QP_1.2.5"
    ''' <summary>
    ''' Number of Timer2 ticks that decrement before the start banner hides.
    ''' </summary>
    Dim DC As Integer = 6
    Dim SelAutoItem As String
    ''' <summary>
    ''' True while an AutoServer batch runs. The download-completed handler and SyncMods use it to
    ''' continue with the next queued profile instead of starting the game.
    ''' </summary>
    Dim AutoStartCheck As Boolean = False
    ''' <summary>
    ''' Separate high-water mark used by ScanModUPD, which also writes LastInt.
    ''' </summary>
    Dim HighIDA As Integer = 0
    Dim NowAutCheck As Integer = 1
    ''' <summary>
    ''' Set before AutoServ hands over to CheckModUPD, so CheckModUpdates knows to resume AutoServ
    ''' once it finishes.
    ''' </summary>
    Dim MUIsCheck As Boolean = False
    ''' <summary>
    ''' Mods folder last passed to the updater. When AutoServ is re-entered for the same folder,
    ''' this match skips the updater step and breaks the AutoServ/CheckModUpdates round trip.
    ''' </summary>
    Dim LastCheck As String
    Dim MUCCount As Integer = 0
    Dim LastCMUFile As String
    Dim UPDCount As Integer = 0
    Dim LastCheckPost As String
    Dim SGName As String
    Public LastStartName As String
    ''' <summary>
    ''' ID of the profile being synchronised or launched; it names both the .mfp and the .smfp file.
    ''' </summary>
    Dim AktvFolderID As Integer
    Dim NumberOfLines As Integer
    Dim isMoved As Boolean = False
    Dim LoadSyncCount As Integer
    ''' <summary>
    ''' Zip currently being read. If parsing throws, the catch offers to delete this file and
    ''' retries.
    ''' </summary>
    Dim AktvFileName As String
    ''' <summary>
    ''' Launch guard. It is reset on each SPIELEN click, set when a profile is launched or checked
    ''' without a server, and tested before launching again.
    ''' </summary>
    Dim FCheck As Boolean = False
    Dim DLCount As Integer
    ''' <summary>
    ''' .mfp path of the current profile, read by the server comparison that runs after the local
    ''' scan.
    ''' </summary>
    Dim AktuellPath As String
    Public SelItem As String
    Public SGID As Integer

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Setting values are German corner names ("Oben" top, "Unten" bottom, "Links" left,
        ' "Rechts" right). Right-to-left layout moves the strip's items to the right edge; any
        ' other value keeps the designer layout.
        If My.Settings.StatusStrip = "Oben Links" Then
            MetroStatusStrip1.RightToLeft = RightToLeft.No
            MetroStatusStrip1.Dock = DockStyle.Top
        ElseIf My.Settings.StatusStrip = "Oben Rechts" Then
            MetroStatusStrip1.RightToLeft = RightToLeft.Yes
            MetroStatusStrip1.Dock = DockStyle.Top
        ElseIf My.Settings.StatusStrip = "Unten Links" Then
            MetroStatusStrip1.RightToLeft = RightToLeft.No
            MetroStatusStrip1.Dock = DockStyle.Bottom
        ElseIf My.Settings.StatusStrip = "Unten Rechts" Then
            MetroStatusStrip1.RightToLeft = RightToLeft.Yes
            MetroStatusStrip1.Dock = DockStyle.Bottom
        End If

        ' On first start, control passes to InstallCheck and this form closes. On the second
        ' start, Settings is shown once and FirstStarting is persisted so later starts run the
        ' full load. Both branches return before the rest of the load.
        If My.Settings.FirstStart = True Then
            InstallCheck.Show()
            Me.Close()
            Exit Sub
        ElseIf My.Settings.FirstStart = False And My.Settings.FirstStarting = False Then
            Settings.Show()
            My.Settings.FirstStarting = True
            My.Settings.Save()
            My.Settings.Reload()
            Exit Sub
        End If
        ' Fills the language picker. Selecting index 0 raises SelectedIndexChanged, which applies
        ' that language before a saved one may replace it.
        Dim langs As String() = i18n.GetLanguages()
        MetroComboBox1.Items.AddRange(langs)
        If MetroComboBox1.Items.Count() <> -1 Then
            MetroComboBox1.SelectedIndex = 0
        End If
        Try
            ' Each imported file contributes only its first line. Every read has its own Try, so a
            ' missing or empty file just leaves that setting unchanged.
            If System.IO.File.Exists(GlobalSettingsPath & "\mygames2.txt") = True Then
                Try
                    Dim lines As String() = System.IO.File.ReadAllLines(GlobalSettingsPath & "\mygames.txt")
                    My.Settings.mygames = lines(0)
                Catch ex As Exception

                End Try
                Try
                    Dim lines1 As String() = System.IO.File.ReadAllLines(GlobalSettingsPath & "\ls22exe.txt")
                    My.Settings.exe = lines1(0)
                Catch ex As Exception

                End Try
                Try
                    Dim lines2 As String() = System.IO.File.ReadAllLines(GlobalSettingsPath & "\lang.txt")
                    My.Settings.Lang = lines2(0)
                    MetroComboBox1.SelectedItem = lines2(0)
                Catch ex As Exception

                End Try
                My.Settings.Save()
                My.Settings.Reload()
            Else
                MetroComboBox1.SelectedItem = My.Settings.Lang
            End If
        Catch ex As Exception

        End Try

        Try
            ' A name like "3.mfp" splits on "." into "3", which late binding compares numerically
            ' with HighID. A non-numeric file name throws into the catch, leaving the list partly
            ' filled and Timer2 not started.
            Dim d As String() = Directory.GetFiles(ModFolderPath)
            For Each f1 As String In d
                Dim fileParts As String() = Path.GetFileName(f1).Split(".")
                If fileParts(0) > HighID Then
                    LastInt = fileParts(0)
                    HighID = fileParts(0)
                End If
            Next
            ' Profiles are added in ascending ID order, so the combo index does not equal the ID
            ' when gaps exist.
            For i As Integer = 1 To LastInt
                If File.Exists(ModFolderPath & "\" & i & ".mfp") Then
                    Dim line1 As String() = File.ReadAllLines(ModFolderPath & "\" & i & ".mfp")
                    ToolStripComboBox1.Items.Add(line1(0))
                End If
            Next
            ' With no profiles, selecting index 0 throws and lands in the same catch.
            If My.Settings.LastPlay = "" Then
                ToolStripComboBox1.SelectedIndex = 0
            End If
            ' Starts the banner countdown, which may later launch the AutoServer batch.
            Timer2.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Try
            ' The update check is skipped when running from a folder whose path contains either of
            ' these names. Any network or parse failure is swallowed by the empty catch.
            If Not (Application.StartupPath.Contains("FarmingPlay22") Or Application.StartupPath.Contains("FarmingStudio22")) Then
                If QVersion <> SendLink(My.Settings.UpdateServer & "QuickPlay22/version.vsr") Then
                    Dim Result As DialogResult = MessageBox.Show("Es ist ein Update für QuickPlay22 Verfügbar." & vbNewLine & "Möchtest du die Downloadseite Öffnen?" & vbNewLine & "Deine Version: " & QVersion & vbNewLine & "Neue Version: " & SendLink(My.Settings.UpdateServer & "QuickPlay22/version.vsr"), "Update Verfügbar", MessageBoxButtons.YesNo)
                    Select Case Result
                        ' Yes opens the download page and ends the application; No keeps running
                        ' the current version.
                        Case DialogResult.Yes
                            Diagnostics.Process.Start("https://downloads.example/filebase/index.php?entry/69-farmingplay22/")
                            Application.Exit()
                        Case DialogResult.No
                    End Select
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends a GET with a DNT header and a user agent that carries the app version and the Windows
    ''' user name, following redirects. It returns the whole body as text. A fresh cookie container
    ''' per call means no cookies carry over between calls. Failed requests surface as exceptions to
    ''' the caller.
    ''' </summary>
    Public Function SendLink(link As String) As String
        Dim cookiejar As New CookieContainer
        Dim req As HttpWebRequest = WebRequest.Create(link)
        req.Headers.Add("DNT", "1")
        req.UserAgent = "QuickPlay22 v" & QVersion & "| User (" & Environment.UserName & ")"
        req.AllowAutoRedirect = True
        req.CookieContainer = cookiejar

        Dim reader As New StreamReader(req.GetResponse.GetResponseStream)
        Dim output As String = reader.ReadToEnd
        reader.Close()
        Return output
    End Function

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Keeps the banner panel 80 pixels wider than its label text as the text changes; Panel5
        ' follows the same width.
        Panel3.Width = Label1.Width + 80
        Panel5.Width = Panel3.Width
    End Sub

    ''' <summary>
    ''' Each tick shows the started banner again. With DC starting at 6, six ticks count it down;
    ''' the seventh hides the banner, stops the timer and, if AutoServer is enabled, starts
    ''' ScanModUPD.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        PictureBox1.Image = My.Resources.infoIcon
        Label1.Text = QPStarted & " (" & QVersion & ")"
        Panel3.Visible = True
        If DC = 0 Then
            Panel3.Visible = False
            Timer2.Enabled = False
            If My.Settings.AutoServer = True Then
                Call ScanModUPD()
                Timer2.Enabled = False
                Exit Sub
            End If
        Else
            DC = DC - 1
        End If
    End Sub

    Public Sub ScanModUPD()
        Try
            MetroStatusStrip1.Visible = True
            Dim d As String() = Directory.GetFiles(ModFolderPath)
            For Each f1 As String In d
                Dim fileParts As String() = Path.GetFileName(f1).Split(".")
                If File.Exists(ModFolderPath & "\" & fileParts(0) & ".mfp") Then
                    Dim lines1 As String() = File.ReadAllLines(ModFolderPath & "\" & fileParts(0) & ".mfp")
                    ' The list holds IDs, not display names; AutoServ rebuilds file paths from
                    ' them.
                    If lines1(2) <> "" Then
                        ListBox4.Items.Add(fileParts(0))
                    End If
                End If
                If fileParts(0) > HighIDA Then
                    LastInt = fileParts(0)
                    HighIDA = fileParts(0)
                End If
            Next
            If ListBox4.Items.Count > 0 Then
                Panel3.Visible = True
                Label1.Text = "AutoServ sucht Aktualisierungen..."
                AutoStartCheck = True
                ' The ID string is converted to Integer by AutoServ's parameter.
                Call AutoServ(ListBox4.Items.Item(ListBox4.Items.Count - 1).ToString)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks one profile in two phases. First it lists the version of each local zip in ListView1.
    ''' Then it reads the server's mod list into ListView2 and queues differences in ListBox2.
    ''' Finally it downloads them, moves on to the next queued profile, or ends the batch.
    ''' </summary>
    Public Sub AutoServ(FolderID As Integer)
        Try
            AktvFileName = ""
            Dim lines As String() = File.ReadAllLines(ModFolderPath & "\" & FolderID & ".mfp")
            ToolStripStatusLabel1.Text = "AutoServer: " & lines(0)
            If My.Settings.ModUpdater = True And LastCheck <> lines(1) Then
                ToolStripStatusLabel2.Text = "ModUpdater: " & lines(0)
                Call Sleep(2000)
                MUIsCheck = True
                LastCheck = lines(1)
                Call CheckModUPD(lines(1))
                Exit Sub
            End If
            ' The progress bar shows how many profiles are still queued.
            ToolStripProgressBar1.Value = ListBox4.Items.Count
            If ListBox4.Items.Count = 0 Then
                Panel3.Visible = True
                Label1.Text = "AutoServer: Beendet"
                MetroStatusStrip1.Visible = False
                AutoStartCheck = False
                ToolStripProgressBar1.Visible = False
                Exit Sub
            End If

            ListView1.Items.Clear()
            ListView2.Items.Clear()
            ListBox2.Items.Clear()
            ' Removes extraction leftovers from a previous run before anything is read.
            If Directory.Exists(ModCheckFolder) Then
                Directory.Delete(ModCheckFolder, True)
            End If
            If File.Exists(ModFolderPath & "\" & FolderID & ".mfp") Then
                ToolStripStatusLabel1.Text = "AutoServer: " & lines(0)
                NumberOfLines = File.ReadAllLines(ModFolderPath & "\" & FolderID & ".mfp").Length
                ' For 7-line profiles, everything in the active folder is moved back into storage
                ' so the version scan sees every zip in one place. A same-named file already in
                ' storage makes File.Move throw, which skips the local scan.
                If NumberOfLines = 7 Then
                    For Each foundFile As String In Directory.GetFiles(lines(1))
                        Dim fileName = My.Computer.FileSystem.GetName(foundFile)
                        If File.Exists(lines(1) & "\" & fileName) = True Then
                            File.Move(foundFile, lines(6) & "\" & fileName)
                        End If
                    Next
                End If
                ' ListBox3 receives the profile's saved selection.
                Call ListBox_Read(ListBox3, SaveModFolderPath & FolderID & ".smfp")
                AktuellPath = ModFolderPath & "\" & FolderID & ".mfp"
                ' Without a server URL, the first call only records the line count, sets FCheck
                ' and returns. A later call with FCheck already True continues into the scan.
                If lines(3) = "" Then
                    MetroProgressbar1.Maximum = 100
                    MetroProgressbar1.Value = 0
                    If FCheck = False Then
                        NumberOfLines = File.ReadAllLines(ModFolderPath & "\" & FolderID & ".mfp").Length
                        FCheck = True
                        Exit Sub
                    End If
                End If
                Label1.Text = "Suche Aktualisierungen..."
                If Not Directory.Exists(ModCheckFolder) Then
                    Directory.CreateDirectory(ModCheckFolder)
                End If
                ' DotNetZip by default refuses to extract over an existing file, so a stale copy
                ' is removed first.
                If File.Exists(ModCheckFolder & "\modDesc.xml") Then
                    File.Delete(ModCheckFolder & "\modDesc.xml")
                End If
                AktuellPath = ModFolderPath & "\" & FolderID & ".mfp"
                NumberOfLines = File.ReadAllLines(ModFolderPath & "\" & FolderID & ".mfp").Length
                ' For 6-line profiles, zips are searched in subfolders too. The mod name is the
                ' text before the first dot: "MyMod.zip" and "MyMod.v2.zip" both give "MyMod".
                If NumberOfLines = 6 Then
                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(lines(1), FileIO.SearchOption.SearchAllSubDirectories, "*.zip")
                        Dim fileParts As String() = Path.GetFileName(foundFile).Split(".")
                        If Directory.Exists(ModCheckFolder) Then
                            Directory.Delete(ModCheckFolder, True)
                        End If
                        Directory.CreateDirectory(ModCheckFolder)
                        Sleep(100)
                        AktvFileName = foundFile
                        ' Only entries whose name ends in modDesc.xml are extracted. Entry paths
                        ' are kept, so only one at the zip's top level passes the File.Exists
                        ' check. The version comes from each <modDesc> element's <version> child.
                        Using packs As ZipFile = ZipFile.Read(foundFile)
                            For Each file2 As String In packs.EntryFileNames
                                If file2.EndsWith("modDesc.xml") Then
                                    packs.Item(file2).Extract(ModCheckFolder)
                                    If File.Exists(ModCheckFolder & "\modDesc.xml") Then
                                        Sleep(100)
                                        Dim document As XDocument = XDocument.Load(ModCheckFolder & "\modDesc.xml")
                                        For Each Entry In document.Descendants("modDesc")
                                            Dim xVersion As XElement = Entry.Element("version")
                                            ListView1.Items.Add(fileParts(0)).SubItems.Add(xVersion.Value)
                                        Next
                                        Sleep(100)
                                        ' The folder is removed after reading, so the next zip
                                        ' starts from an empty directory.
                                        document.Save(ModCheckFolder & "\modDesc.xml")
                                        Sleep(100)
                                        If Directory.Exists(ModCheckFolder) Then
                                            Directory.Delete(ModCheckFolder, True)
                                        End If
                                    End If
                                End If
                            Next
                        End Using
                    Next
                ElseIf NumberOfLines = 7 Then
                    ' For 7-line profiles, only the top level of the storage folder is scanned.
                    ' Contains(".zip") accepts any name containing that text.
                    Dim d As String() = Directory.GetFiles(lines(6))
                    For Each f1 As String In d
                        If f1.Contains(".zip") Then
                            Dim fileParts As String() = Path.GetFileName(f1).Split(".")

                            If Directory.Exists(ModCheckFolder) Then
                                Directory.Delete(ModCheckFolder, True)
                            End If
                            Directory.CreateDirectory(ModCheckFolder)
                            Call Sleep(150)
                            AktvFileName = f1
                            Using packs As ZipFile = ZipFile.Read(f1)
                                For Each file2 As String In packs.EntryFileNames
                                    If file2.EndsWith("modDesc.xml") Then
                                        packs.Item(file2).Extract(ModCheckFolder)
                                        Call Sleep(100)
                                        If File.Exists(ModCheckFolder & "\modDesc.xml") Then
                                            Dim document As XDocument = XDocument.Load(ModCheckFolder & "\modDesc.xml")
                                            For Each Entry In document.Descendants("modDesc")
                                                Dim xVersion As XElement = Entry.Element("version")
                                                ListView1.Items.Add(fileParts(0)).SubItems.Add(xVersion.Value)
                                            Next
                                            document.Save(ModCheckFolder & "\modDesc.xml")
                                            Call Sleep(100)
                                            If Directory.Exists(ModCheckFolder) Then
                                                Directory.Delete(ModCheckFolder, True)
                                            End If
                                        End If
                                    End If

                                Next
                            End Using
                        End If

                    Next
                End If
            End If
        Catch ex As Exception
            ' Offers to delete the unreadable zip and then restarts the whole check for the same
            ' profile. Answering No continues into the server comparison with whatever was
            ' collected before the error.
            If AktvFileName <> "" Then
                Select Case MessageBox.Show("Die Datei ist Beschädigt. Möchtest du sie Löschen?" & vbNewLine & AktvFileName, "Datei Beschädigt", MessageBoxButtons.YesNo)
                    Case DialogResult.Yes
                        File.Delete(AktvFileName)
                        Call AutoServ(FolderID)
                        Exit Sub
                    Case DialogResult.No

                End Select
            End If
        End Try
        LoadSyncCount = ListBox2.Items.Count
        Try
            Dim lines As String() = File.ReadAllLines(AktuellPath)
            Dim document As XDocument = XDocument.Load(lines(3) & "feed/dedicated-server-stats.xml?code=" & lines(5))
            For Each Entry In document.Descendants("Server")

                For Each Entry2 In Entry.Elements("Mods")

                    For Each Entry3 In Entry2.Elements("Mod")
                        If Entry2.ToString = "" Then
                            Exit Sub
                        End If
                        Dim xName As XAttribute = Entry3.Attribute("name")
                        Dim xVersion As XAttribute = Entry3.Attribute("version")
                        If xName.Value.Contains("pdlc") Then
                        Else
                            ListView2.Items.Add(xName.Value).SubItems.Add(xVersion.Value)
                        End If
                    Next
                Next

            Next
            ' Queue rule: a server mod is queued when no local item's text starts with its name,
            ' or when a local item with the same name has a different version. For example, local
            ' A 1.0 and B 1.1 against server A 1.0, B 1.2 and C 1.0 queue B and C.
            If NumberOfLines = 6 Then
                If My.Computer.FileSystem.GetFiles(lines(1), FileIO.SearchOption.SearchTopLevelOnly, "*.zip").Count > 0 Then
                    For Each item As ListViewItem In ListView1.Items
                        For Each item2 As ListViewItem In ListView2.Items
                            ' FindItemWithText is a prefix search, so a server mod "Mod" counts as
                            ' present when a local zip is named "ModX".
                            If ListView1.FindItemWithText(item2.SubItems.Item(0).Text, False, 0, True) Is Nothing Then
                                If ListBox2.Items.Contains(item2.SubItems.Item(0).Text) Then
                                Else
                                    ListBox2.Items.Add(item2.SubItems.Item(0).Text)
                                End If
                            End If
                            If item.SubItems.Item(0).Text = item2.SubItems.Item(0).Text And item.SubItems.Item(1).Text <> item2.SubItems.Item(1).Text Then
                                If ListBox2.Items.Contains(item2.SubItems.Item(0).Text) Then
                                Else
                                    ListBox2.Items.Add(item2.SubItems.Item(0).Text)
                                End If
                            End If
                        Next
                    Next
                Else
                    ' With no zips in the folder, every server mod is queued.
                    For Each item2 As ListViewItem In ListView2.Items
                        If ListBox2.Items.Contains(item2.SubItems.Item(0).Text) Then
                        Else
                            ListBox2.Items.Add(item2.SubItems.Item(0).Text)
                        End If
                    Next
                End If
            ElseIf NumberOfLines = 7 Then
                If My.Computer.FileSystem.GetFiles(lines(6), FileIO.SearchOption.SearchTopLevelOnly, "*.zip").Count > 0 Then
                    For Each item As ListViewItem In ListView1.Items
                        For Each item2 As ListViewItem In ListView2.Items
                            If ListView1.FindItemWithText(item2.SubItems.Item(0).Text, False, 0, True) Is Nothing Then
                                If ListBox2.Items.Contains(item2.SubItems.Item(0).Text) Then
                                Else
                                    ListBox2.Items.Add(item2.SubItems.Item(0).Text)
                                End If
                            End If
                            If item.SubItems.Item(0).Text = item2.SubItems.Item(0).Text And item.SubItems.Item(1).Text <> item2.SubItems.Item(1).Text Then
                                If ListBox2.Items.Contains(item2.SubItems.Item(0).Text) Then
                                Else
                                    ListBox2.Items.Add(item2.SubItems.Item(0).Text)
                                End If
                            End If
                        Next
                    Next
                Else
                    For Each item2 As ListViewItem In ListView2.Items
                        If ListBox2.Items.Contains(item2.SubItems.Item(0).Text) Then
                        Else
                            ListBox2.Items.Add(item2.SubItems.Item(0).Text)
                        End If
                    Next
                End If
            End If
            ' Three outcomes follow. Nothing to download and no queued profiles ends the batch.
            ' Nothing to download with profiles still queued pops this profile and continues.
            ' Anything to download starts the download chain.
            If ListBox2.Items.Count = 0 And ListBox4.Items.Count = 0 Then
                Panel3.Visible = True
                Label1.Text = "AutoServer: Beendet"
                MetroStatusStrip1.Visible = False
                AutoStartCheck = False
                Exit Sub
            ElseIf ListBox4.Items.Count > 0 And ListBox2.Items.Count = 0 Then
                Panel3.Visible = True
                ' The finished profile is popped, and after a 2-second pause the next last entry
                ' is checked.
                ListBox4.Items.RemoveAt(ListBox4.Items.Count - 1)
                Sleep(2000)
                If ListBox4.Items.Count > 0 Then
                    ToolStripStatusLabel1.Text = "AutoServer: " & lines(0)
                    Call AutoServ(ListBox4.Items.Item(ListBox4.Items.Count - 1).ToString)
                Else
                    Panel3.Visible = True
                    Label1.Text = "AutoServer: Beendet"
                    Sleep(2000)
                    MetroStatusStrip1.Visible = False
                    AutoStartCheck = False
                    Panel3.Visible = False
                    Exit Sub
                End If
            ElseIf ListBox2.Items.Count > 0 Then
                MetroProgressbar1.Maximum = 100
                MetroProgressbar1.Value = 0
                Label1.Text = "Liste" & ListBox4.Items.Item(ListBox4.Items.Count - 1).ToString & "wird Aktualisiert..."
                ' AktvFolderID and SGID name the profile for SyncMods and the completed handler.
                ' DLCount is read after SyncMods returns, because the first download runs
                ' asynchronously.
                AktvFolderID = ListBox4.Items.Item(ListBox4.Items.Count - 1).ToString
                SGID = ListBox4.Items.Item(ListBox4.Items.Count - 1).ToString
                Call SyncMods()
                DLCount = ListBox2.Items.Count
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs only when the game documents folder is set. It stops Timer3, reads the title, version
    ''' and author of each zip in ModPath into ListView3, and hands the list to CheckModUpdates.
    ''' </summary>
    Public Sub CheckModUPD(ModPath As String)
        Try
            If My.Settings.mygames <> "" Then
                Timer3.Enabled = False
                MUCCount = 0
                ListView4.Items.Clear()
                ListView3.Items.Clear()
                ' Removes a leftover description so the next extraction is not blocked by an
                ' existing file.
                If File.Exists(DrariLixPath & "\ModUpdater\modDesc.xml") Then
                    File.Delete(DrariLixPath & "\ModUpdater\modDesc.xml")
                End If
                If Not Directory.Exists(DrariLixPath & "\ModUpdater") Then
                    Directory.CreateDirectory(DrariLixPath & "\ModUpdater")
                End If
                Dim itemCount As Integer = My.Computer.FileSystem.GetFiles(ModPath, FileIO.SearchOption.SearchTopLevelOnly, "*.zip").Count
                Dim dir As New DirectoryInfo(ModPath)
                For Each foundFile As FileInfo In dir.GetFiles()
                    LastCMUFile = foundFile.Name
                    MUCCount = MUCCount + 1
                    ' Progress text shows files visited against the number of zips.
                    ToolStripStatusLabel2.Text = "(" & MUCCount & "/" & itemCount & ")"
                    If foundFile.Extension = ".zip" Then
                        ' The extracted file is deleted after reading, so each zip's check starts
                        ' clean. Zips without a top-level modDesc.xml are skipped by Continue For.
                        ExtractFileToDirectoryMD(foundFile.FullName, DrariLixPath & "\ModUpdater")
                        Call Sleep(100)
                        If File.Exists(DrariLixPath & "\ModUpdater\modDesc.xml") = False Then Continue For
                        Dim document As XDocument = XDocument.Load(DrariLixPath & "\ModUpdater\modDesc.xml")
                        For Each Entry In document.Descendants("modDesc")
                            ' The title value joins the text of all its children:
                            ' <title><en>Tractor</en><de>Traktor</de></title> gives
                            ' "TractorTraktor". A missing title, version or author throws, and the
                            ' empty catch ends the whole check.
                            Dim xTitle As XElement = Entry.Element("title")
                            Dim xTitleEN As XElement = xTitle.Element("en")
                            Dim xTitleDE As XElement = xTitle.Element("de")
                            Dim xVersion As XElement = Entry.Element("version")
                            Dim xAuthor As XElement = Entry.Element("author")
                            Dim item As ListViewItem = ListView3.Items.Add(xTitle.Value)
                            item.SubItems.Add(xVersion.Value)
                            item.SubItems.Add(xAuthor.Value)
                            Call Sleep(100)
                            File.Delete(DrariLixPath & "\ModUpdater\modDesc.xml")
                            If MUCCount = itemCount Then
                                Exit For
                            End If
                        Next
                    End If
                Next
                Call CheckModUpdates()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Posts the mod list to the update server's check endpoint and lists the mods it reports as
    ''' updateable in ListView4. It then posts the same body to the update endpoint and ignores the
    ''' reply. Errors are shown with a "ModUpdater" prefix. In either case, AutoServ resumes
    ''' afterwards when the check came from AutoServ.
    ''' </summary>
    Public Sub CheckModUpdates()
        Try
            UPDCount = 0
            ' Form body example for one mod:
            ' "HwID=<hash>&mods[0][name]=My+Mod&mods[0][author]=Someone&mods[0][version]=1.0".
            ' Values are URL-encoded (space becomes "+"). Column 1 of ListView3 is the version and
            ' column 2 is the author.
            Dim checkPost As String = "HwID=" & Get_HWID & ""
            For ixx As Integer = 0 To ListView3.Items.Count - 1
                checkPost = checkPost & "&mods[" & ixx & "][name]=" & WebUtility.UrlEncode(ListView3.Items.Item(ixx).SubItems.Item(0).Text) &
                                    "&mods[" & ixx & "][author]=" & WebUtility.UrlEncode(ListView3.Items.Item(ixx).SubItems.Item(2).Text) &
                                    "&mods[" & ixx & "][version]=" & WebUtility.UrlEncode(ListView3.Items.Item(ixx).SubItems.Item(1).Text) & ""
            Next
            LastCheckPost = checkPost
            Dim checkAnswer As String = SendLinkPost(My.Settings.UpdateServer & "modupdater/check.php", checkPost)
            ' The reply must be JSON whose "content" object has a "count" N and properties "0"
            ' through "N-1". Each of these carries updateable, name, author and version; only
            ' entries with updateable 1 are listed.
            Dim jo As JObject = JObject.Parse(checkAnswer)
            Dim itemCount As Integer
            itemCount = jo.SelectToken("content.count")
            For ix1 As Integer = 0 To itemCount - 1
                Dim updateable As Integer = jo.SelectToken("content." & ix1 & ".updateable")
                If updateable = 1 Then
                    UPDCount = UPDCount + 1
                    Dim modName = jo.SelectToken("content." & ix1 & ".name").ToString
                    Dim modAuthor = jo.SelectToken("content." & ix1 & ".author").ToString
                    Dim modVersion = jo.SelectToken("content." & ix1 & ".version").ToString
                    Dim item As ListViewItem = ListView4.Items.Add(modName)
                    item.SubItems.Add(modAuthor)
                    item.SubItems.Add(modVersion)
                End If
            Next

            Dim updatePost As String = "HwID=" & Get_HWID & ""
            For ixx As Integer = 0 To ListView3.Items.Count - 1
                updatePost = updatePost & "&mods[" & ixx & "][name]=" & WebUtility.UrlEncode(ListView3.Items.Item(ixx).SubItems.Item(0).Text) &
                                    "&mods[" & ixx & "][author]=" & WebUtility.UrlEncode(ListView3.Items.Item(ixx).SubItems.Item(2).Text) &
                                    "&mods[" & ixx & "][version]=" & WebUtility.UrlEncode(ListView3.Items.Item(ixx).SubItems.Item(1).Text) & ""
            Next
            SendLinkPost(My.Settings.UpdateServer & "modupdater/update.php", updatePost)
            ToolStripStatusLabel2.Text = ""
        Catch ex As Exception
            MsgBox("ModUpdater: " & ex.Message)
        End Try
        ' The flag is cleared after AutoServ returns, so the nested call still sees it set.
        If MUIsCheck = True Then
            Call AutoServ(ListBox4.Items.Item(ListBox4.Items.Count - 1).ToString)
            MUIsCheck = False
        End If
    End Sub

    ''' <summary>
    ''' Extracts every entry whose name ends in modDesc.xml into the output folder. Errors are
    ''' ignored; callers check whether the file appeared.
    ''' </summary>
    Public Sub ExtractFileToDirectoryMD(zipFileNameMD As String, outputDirectoryMD As String)
        Try
            Dim zipInfo As New FileInfo(zipFileNameMD)
            If zipInfo.Extension = ".zip" Then
                Using zip As ZipFile = ZipFile.Read(zipFileNameMD)
                    For Each s As String In zip.EntryFileNames
                        If s.EndsWith("modDesc.xml") Then
                            zip(s).Extract(outputDirectoryMD)
                        End If
                    Next
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only the processor and mainboard strings enter the hash, so the value stays stable as long
    ''' as those two strings do.
    ''' </summary>
    Public Function Get_HWID() As String
        Dim mb As New clsComputerInfo
        Dim Processor As String = mb.GetProcessorId
        Dim HDD As String = mb.GetVolumeSerial("C")
        Dim Mainboard As String = mb.GetMotherBoardID
        Dim MACAddress As String = mb.GetMACAddress

        Return GenerateHash(Processor & Mainboard)

    End Function

    ''' <summary>
    ''' Hashes the UTF-16LE bytes of the text ("AB" becomes 41 00 42 00) with MD5. The 16-byte
    ''' digest is returned as Base64, which is always 24 characters ending in "==".
    ''' </summary>
    Private Function GenerateHash(ByVal SourceText As String) As String
        Dim Ue As New System.Text.UnicodeEncoding()
        Dim ByteSourceText() As Byte = Ue.GetBytes(SourceText)
        Dim Md5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim ByteHash() As Byte = Md5.ComputeHash(ByteSourceText)
        Dim HashText As String = Convert.ToBase64String(ByteHash)
        Return HashText
    End Function
    ''' <summary>
    ''' Posts an already URL-encoded body as UTF-8 form data and returns the reply text.
    ''' ContentLength must be the byte count, not the character count: "Müller" is 6 characters but
    ''' 7 UTF-8 bytes.
    ''' </summary>
    Public Function SendLinkPost(link As String, post As String) As String
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(link), HttpWebRequest)
        Dim encoding As New UTF8Encoding
        Dim byteData As Byte() = encoding.GetBytes(post)

        request.Method = "POST"
        request.ContentType = "application/x-www-form-urlencoded"
        request.ContentLength = byteData.Length

        Using postStream As Stream = request.GetRequestStream
            postStream.Write(byteData, 0, byteData.Length)
        End Using

        Dim responseData As Stream = request.GetResponse.GetResponseStream
        Dim DataFull As String = New StreamReader(responseData).ReadToEnd()
        responseData.Close()
        Return DataFull
    End Function

    ''' <summary>
    ''' Waits by spinning on a stopwatch while pumping window messages. The UI stays responsive, but
    ''' clicks, timer ticks and download events can run, and re-enter this form's methods, during
    ''' any wait. A value of 0 or less returns immediately.
    ''' </summary>
    Public Sub Sleep(sleeptime As Integer)
        Dim watch = New Stopwatch
        watch.Start()
        Do Until watch.ElapsedMilliseconds >= sleeptime
            Application.DoEvents()
        Loop
        watch.Stop()
        watch.Reset()
    End Sub

    ''' <summary>
    ''' Starts the profile chosen in the toolbar combo. It waits until this form is visible, then
    ''' either launches directly (no server URL) or runs the server check first.
    ''' </summary>
    Private Sub SPIELENToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SPIELENToolStripMenuItem.Click
        Try
            FCheck = False

            LastStartName = CStr(ToolStripComboBox1.SelectedItem)
            SelItem = CStr(ToolStripComboBox1.SelectedItem)
            Dim d As String() = Directory.GetFiles(ModFolderPath)
            For Each f1 As String In d
                Dim fileParts As String() = Path.GetFileName(f1).Split(".")
                If fileParts(0) > HighID Then
                    LastInt = fileParts(0)
                    HighID = fileParts(0)
                End If
            Next
            ' Profiles are matched by display name, so every profile with the selected name is
            ' processed in ID order.
            For i As Integer = 0 To LastInt
                If File.Exists(ModFolderPath & "\" & i & ".mfp") Then
                    Dim lines1 As String() = File.ReadAllLines(ModFolderPath & "\" & i & ".mfp")
                    If SelItem = lines1(0) Then
                        SGID = i
                        Dim t As Integer
                        ' A pass takes six 10 ms waits. At t = 50 a visible form launches and Exit
                        ' For leaves this inner loop only. A hidden form resets t to 0, and Next
                        ' adds 10, so passes repeat until the form is shown.
                        For t = 0 To 50 Step 10
                            Sleep(10)
                            If t = 50 And Me.Visible = True Then
                                ' Profiles without a server URL go straight to LoadGame, which
                                ' handles both 6- and 7-line profiles.
                                If lines1(3) = "" Then
                                    Call LoadGame()
                                    Exit For
                                Else
                                    Call btnNSetSync()
                                    Exit For
                                End If
                            ElseIf t = 50 And Me.Visible = False Then
                                t = 0
                            End If
                        Next
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The list is cleared first, so a missing file yields an empty list. Each line, including
    ''' empty ones, becomes one item.
    ''' </summary>
    Public Sub ListBox_Read(ListBox As ListBox, sFile As String)
        ' Überprüfen, ob Datei existiert
        ListBox.Items.Clear()
        If New FileInfo(sFile).Exists Then
            Dim sr As New StreamReader(sFile)
            ' Loop bis Ende der Datei erreicht ist
            Do
                Dim line As String = sr.ReadLine
                If IsNothing(line) Then Exit Do
                ListBox.Items.Add(line)
            Loop
            sr.Close()
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the file with one item per line. The counter is Int16, so more than 32,767 items
    ''' would overflow.
    ''' </summary>
    Public Sub ListBox_Save(ListBox As ListBox, sFile As String)
        Dim sw As StreamWriter = New StreamWriter(sFile)
        Dim i As Int16
        For i = 0 To ListBox.Items.Count - 1
            sw.WriteLine(ListBox.Items(i))
        Next i
        sw.Close()
    End Sub

    ''' <summary>
    ''' UserState is the target path that SyncMods passed to DownloadFileAsync. A failed download
    ''' deletes the partial file and shows the error, but its name is still popped below, so it is
    ''' not retried in this run.
    ''' </summary>
    Private Sub client_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles client.DownloadFileCompleted
        If e.Error IsNot Nothing Then
            File.Delete(e.UserState)
            MsgBox(e.Error.Message & vbNewLine & e.UserState)
        End If
        ' SyncMods always downloads the last queued name, so removing the last entry drops the
        ' file that just finished.
        ListBox2.Items.RemoveAt(ListBox2.Items.Count - 1)
        If ListBox2.Items.Count = 0 Then
            MetroProgressbar1.Visible = False
            Label1.Text = CheckFinish
            ' When the profile has a saved selection file, the user is asked whether to store the
            ' active folder's current contents as the new selection. Names are collected only when
            ' LastStartName equals the profile name; otherwise an empty list is saved.
            If File.Exists(DrariLixPath & "\SaveFolders\" & AktvFolderID & ".smfp") Then
                Dim result As DialogResult = MessageBox.Show(SaveEcoDesc, SaveEcoTitle, MessageBoxButtons.YesNo)
                Select Case result

                    Case DialogResult.Yes
                        ListBox1.Items.Clear()
                        Dim lines As String() = File.ReadAllLines(ModFolderPath & "\" & AktvFolderID & ".mfp")

                        For Each foundFile As String In Directory.GetFiles(lines(1))
                            If LastStartName = lines(0) Then
                                Dim fileName = My.Computer.FileSystem.GetName(foundFile)
                                ListBox1.Items.Add(fileName)

                            End If
                        Next
                        Call ListBox_Save(ListBox1, DrariLixPath & "\SaveFolders\" & AktvFolderID & ".smfp")

                    Case DialogResult.No

                End Select
            End If
            ' During a batch, the finished profile is popped and the next one checked; outside a
            ' batch, the game is launched.
            If AutoStartCheck = True Then
                If ListBox4.Items.Count > 0 Then
                    ListBox4.Items.RemoveAt(ListBox4.Items.Count - 1)
                    If ListBox4.Items.Count > 0 Then
                        Call AutoServ(ListBox4.Items.Item(ListBox4.Items.Count - 1).ToString)
                        Label1.Text = "Lade AutoServ..."
                    Else
                        Label1.Text = "AutoServ Beendet..."
                    End If
                Else
                    Label1.Text = "AutoServ Beendet..."

                    Exit Sub
                End If
            Else
                ' 7-line profiles need LoadGame to move the saved selection into place; 6-line
                ' profiles start directly.
                If NumberOfLines = 7 Then
                    Call LoadGame()
                Else
                    Call StartGame()
                End If
                Exit Sub
            End If

        Else
            ' More names are queued, so the next download starts; this chain keeps one download
            ' running at a time.
            Call SyncMods()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same two-phase check as AutoServ, but for the profile whose display name is in SelItem. It
    ''' launches the game directly when the profile has no server URL or nothing differs.
    ''' </summary>
    Public Sub btnNSetSync()
        Dim i As Integer = 1
        Try
            AktvFileName = ""
            Dim d As String() = Directory.GetFiles(ModFolderPath)
            For Each f1 As String In d
                Dim fileParts As String() = Path.GetFileName(f1).Split(".")
                If fileParts(0) > HighID Then
                    LastInt = fileParts(0)
                    HighID = fileParts(0)
                End If
            Next
            ListView1.Items.Clear()
            ListView2.Items.Clear()
            ListBox2.Items.Clear()
            If Directory.Exists(ModCheckFolder) Then
                Directory.Delete(ModCheckFolder, True)
            End If
            ' Every ID is visited, so each profile whose name matches SelItem is checked in turn.
            For i = 0 To LastInt
                If File.Exists(ModFolderPath & "\" & i & ".mfp") Then
                    Dim lines1 As String() = File.ReadAllLines(ModFolderPath & "\" & i & ".mfp")
                    If SelItem = lines1(0) Then
                        AktvFolderID = i
                        NumberOfLines = File.ReadAllLines(ModFolderPath & "\" & i & ".mfp").Length
                        If NumberOfLines = 7 Then
                            For Each foundFile As String In Directory.GetFiles(lines1(1))
                                Dim fileName = My.Computer.FileSystem.GetName(foundFile)
                                If File.Exists(lines1(1) & "\" & fileName) = True Then
                                    File.Move(foundFile, lines1(6) & "\" & fileName)
                                End If
                            Next
                        End If
                        Call ListBox_Read(ListBox3, SaveModFolderPath & AktvFolderID & ".smfp")
                        ' Without a server URL and before any launch in this click, the profile is
                        ' launched by its line count, then the method stops.
                        If lines1(3) = "" Then
                            MetroProgressbar1.Maximum = 100
                            MetroProgressbar1.Value = 0
                            If FCheck = False Then
                                NumberOfLines = File.ReadAllLines(ModFolderPath & "\" & i & ".mfp").Length
                                If NumberOfLines = 7 Then
                                    Call LoadGame()
                                    FCheck = True
                                    Exit Sub
                                ElseIf NumberOfLines = 6 Then
                                    Call StartGame()
                                    FCheck = True
                                    Exit Sub
                                End If
                                FCheck = True
                                Exit Sub
                            End If

                        End If

                        Label1.Text = "Suche Aktualisierungen..."
                        If Not Directory.Exists(ModCheckFolder) Then
                            Directory.CreateDirectory(ModCheckFolder)
                        End If
                        If File.Exists(ModCheckFolder & "\modDesc.xml") Then
                            File.Delete(ModCheckFolder & "\modDesc.xml")
                        End If
                        AktuellPath = ModFolderPath & "\" & AktvFolderID & ".mfp"
                        NumberOfLines = File.ReadAllLines(ModFolderPath & "\" & AktvFolderID & ".mfp").Length
                        If NumberOfLines = 6 Then
                            For Each foundFile As String In My.Computer.FileSystem.GetFiles(lines1(1), FileIO.SearchOption.SearchAllSubDirectories, "*.zip")
                                Dim fileParts As String() = Path.GetFileName(foundFile).Split(".")
                                If Directory.Exists(ModCheckFolder) Then
                                    Directory.Delete(ModCheckFolder, True)
                                End If
                                Directory.CreateDirectory(ModCheckFolder)
                                Sleep(100)
                                AktvFileName = foundFile
                                Using packs As ZipFile = ZipFile.Read(foundFile)
                                    For Each file2 As String In packs.EntryFileNames
                                        If file2.EndsWith("modDesc.xml") Then
                                            packs.Item(file2).Extract(ModCheckFolder)
                                            If File.Exists(ModCheckFolder & "\modDesc.xml") Then
                                                Sleep(100)
                                                Dim document As XDocument = XDocument.Load(ModCheckFolder & "\modDesc.xml")
                                                For Each Entry In document.Descendants("modDesc")
                                                    Dim xVersion As XElement = Entry.Element("version")
                                                    ListView1.Items.Add(fileParts(0)).SubItems.Add(xVersion.Value)
                                                Next
                                                Sleep(100)
                                                document.Save(ModCheckFolder & "\modDesc.xml")
                                                Sleep(100)
                                                If Directory.Exists(ModCheckFolder) Then
                                                    Directory.Delete(ModCheckFolder, True)
                                                End If
                                            End If
                                        End If
                                    Next
                                End Using
                            Next
                        ElseIf NumberOfLines = 7 Then
                            Dim d2 As String() = Directory.GetFiles(lines1(6))
                            For Each f2 As String In d2
                                If f2.Contains(".zip") Then
                                    Dim fileParts As String() = Path.GetFileName(f2).Split(".")

                                    If Directory.Exists(ModCheckFolder) Then
                                        Directory.Delete(ModCheckFolder, True)
                                    End If
                                    Directory.CreateDirectory(ModCheckFolder)
                                    Call Sleep(150)
                                    AktvFileName = f2
                                    Using packs As ZipFile = ZipFile.Read(f2)
                                        For Each file2 As String In packs.EntryFileNames
                                            If file2.EndsWith("modDesc.xml") Then
                                                packs.Item(file2).Extract(ModCheckFolder)
                                                Call Sleep(100)
                                                If File.Exists(ModCheckFolder & "\modDesc.xml") Then
                                                    Dim document As XDocument = XDocument.Load(ModCheckFolder & "\modDesc.xml")
                                                    For Each Entry In document.Descendants("modDesc")
                                                        Dim xVersion As XElement = Entry.Element("version")
                                                        ListView1.Items.Add(fileParts(0)).SubItems.Add(xVersion.Value)
                                                    Next
                                                    document.Save(ModCheckFolder & "\modDesc.xml")
                                                    Call Sleep(100)
                                                    If Directory.Exists(ModCheckFolder) Then
                                                        Directory.Delete(ModCheckFolder, True)
                                                    End If
                                                End If
                                            End If

                                        Next
                                    End Using
                                End If

                            Next
                        End If

                    End If
                End If
            Next
        Catch ex As Exception
            ' Offers to delete the unreadable zip and restarts this check. Answering No continues
            ' with the partial local list.
            If AktvFileName <> "" Then
                Select Case MessageBox.Show("Die Datei ist Beschädigt. Möchtest du sie Löschen?" & vbNewLine & AktvFileName, "Datei Beschädigt", MessageBoxButtons.YesNo)
                    Case DialogResult.Yes
                        File.Delete(AktvFileName)
                        Call btnNSetSync()
                        Exit Sub
                    Case DialogResult.No

                End Select
            End If
        End Try
        LoadSyncCount = ListBox2.Items.Count
        Try
            Dim lines As String() = File.ReadAllLines(AktuellPath)
            Dim document As XDocument = XDocument.Load(lines(3) & "feed/dedicated-server-stats.xml?code=" & lines(5))
            For Each Entry In document.Descendants("Server")

                For Each Entry2 In Entry.Elements("Mods")

                    For Each Entry3 In Entry2.Elements("Mod")
                        If Entry2.ToString = "" Then
                            Exit Sub
                        End If
                        Dim xName As XAttribute = Entry3.Attribute("name")
                        Dim xVersion As XAttribute = Entry3.Attribute("version")
                        If xName.Value.Contains("pdlc") Then
                        Else
                            ListView2.Items.Add(xName.Value).SubItems.Add(xVersion.Value)
                        End If
                    Next
                Next

            Next
            If NumberOfLines = 6 Then
                If My.Computer.FileSystem.GetFiles(lines(1), FileIO.SearchOption.SearchTopLevelOnly, "*.zip").Count > 0 Then
                    For Each item As ListViewItem In ListView1.Items
                        For Each item2 As ListViewItem In ListView2.Items
                            If ListView1.FindItemWithText(item2.SubItems.Item(0).Text, False, 0, True) Is Nothing Then
                                If ListBox2.Items.Contains(item2.SubItems.Item(0).Text) Then
                                Else
                                    ListBox2.Items.Add(item2.SubItems.Item(0).Text)
                                End If
                            End If
                            If item.SubItems.Item(0).Text = item2.SubItems.Item(0).Text And item.SubItems.Item(1).Text <> item2.SubItems.Item(1).Text Then
                                If ListBox2.Items.Contains(item2.SubItems.Item(0).Text) Then
                                Else
                                    ListBox2.Items.Add(item2.SubItems.Item(0).Text)
                                End If
                            End If
                        Next
                    Next
                Else
                    For Each item2 As ListViewItem In ListView2.Items
                        If ListBox2.Items.Contains(item2.SubItems.Item(0).Text) Then
                        Else
                            ListBox2.Items.Add(item2.SubItems.Item(0).Text)
                        End If
                    Next
                End If
            ElseIf NumberOfLines = 7 Then
                If My.Computer.FileSystem.GetFiles(lines(6), FileIO.SearchOption.SearchTopLevelOnly, "*.zip").Count > 0 Then
                    For Each item As ListViewItem In ListView1.Items
                        For Each item2 As ListViewItem In ListView2.Items
                            If ListView1.FindItemWithText(item2.SubItems.Item(0).Text, False, 0, True) Is Nothing Then
                                If ListBox2.Items.Contains(item2.SubItems.Item(0).Text) Then
                                Else
                                    ListBox2.Items.Add(item2.SubItems.Item(0).Text)
                                End If
                            End If
                            If item.SubItems.Item(0).Text = item2.SubItems.Item(0).Text And item.SubItems.Item(1).Text <> item2.SubItems.Item(1).Text Then
                                If ListBox2.Items.Contains(item2.SubItems.Item(0).Text) Then
                                Else
                                    ListBox2.Items.Add(item2.SubItems.Item(0).Text)
                                End If
                            End If
                        Next
                    Next
                Else
                    For Each item2 As ListViewItem In ListView2.Items
                        If ListBox2.Items.Contains(item2.SubItems.Item(0).Text) Then
                        Else
                            ListBox2.Items.Add(item2.SubItems.Item(0).Text)
                        End If
                    Next
                End If
            End If
            ' Queued names start the download chain. Otherwise the game is launched, unless FCheck
            ' shows this click already launched it.
            If ListBox2.Items.Count > 0 Then
                Label1.Text = "Mods werden Aktualisiert..."
                Call SyncMods()
                DLCount = ListBox2.Items.Count
            Else
                MetroProgressbar1.Maximum = 100
                MetroProgressbar1.Value = 0
                If FCheck = False Then
                    NumberOfLines = File.ReadAllLines(ModFolderPath & "\" & AktvFolderID & ".mfp").Length
                    If NumberOfLines = 7 Then
                        Call LoadGame()
                    ElseIf NumberOfLines = 6 Then
                        Call StartGame()
                    End If
                    FCheck = True
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Prepares and starts the selected profile. For 7-line profiles it swaps mod sets before
    ''' calling StartGame: the active folder is emptied into TempSaveFolders, those files go to
    ''' storage, and the saved selection is moved back into the active folder. This requires the
    ''' TempSaveFolders folder to exist; otherwise File.Move throws and the error is shown.
    ''' </summary>
    Public Sub LoadGame()
        Try

            Dim d As String() = Directory.GetFiles(ModFolderPath)
            Dim modCount As Integer
            For Each f1 As String In d
                Dim fileParts As String() = Path.GetFileName(f1).Split(".")
                If fileParts(0) > HighID Then
                    LastInt = fileParts(0)
                    HighID = fileParts(0)
                End If
            Next

            For i As Integer = 1 To LastInt
                If File.Exists(ModFolderPath & "\" & i & ".mfp") Then
                    Dim lines1 As String() = File.ReadAllLines(ModFolderPath & "\" & i & ".mfp")
                    ' Late-bound comparison of the selected combo entry with the profile's display
                    ' name.
                    If ToolStripComboBox1.SelectedItem = lines1(0) Then
                        AktvFolderID = i
                        NumberOfLines = File.ReadAllLines(ModFolderPath & "\" & i & ".mfp").Length
                        LastStartName = ToolStripComboBox1.SelectedItem.ToString
                        If NumberOfLines = 7 Then
                            Call ListBox_Read(ListBox1, SaveModFolderPath & i & ".smfp")

                            Label1.Text = "Mods werden Vorbereitet..."
                            Dim t As Integer = 0
                            For Each foundFile As String In Directory.GetFiles(lines1(1))

                                ' This condition holds whenever the active folder path is not
                                ' empty.
                                If lines1(1).Count <> 0 AndAlso lines1(1).Count > 0 Then
                                    If File.Exists(foundFile) Then
                                        Dim fileName = My.Computer.FileSystem.GetName(foundFile)
                                        File.Move(foundFile, DrariLixPath & "\TempSaveFolders\" & fileName)
                                    End If
                                End If

                            Next
                            ' The count is taken once, before waiting. At t = 50 the loop ends if
                            ' that count was zero (setting isMoved). Otherwise it restarts, unless
                            ' isMoved is already True from an earlier call.
                            Dim itemCount As Integer = My.Computer.FileSystem.GetFiles(lines1(1), FileIO.SearchOption.SearchTopLevelOnly, "**").Count
                            For t = 0 To 50 Step 10

                                Call Sleep(100)

                                If t = 50 And itemCount = 0 Then
                                    isMoved = True
                                    Exit For
                                ElseIf t = 50 And isMoved = False Then
                                    t = 0
                                End If
                            Next
                            Call Sleep(1000)
                            For Each foundFile As String In Directory.GetFiles(DrariLixPath & "\TempSaveFolders\")
                                If File.Exists(foundFile) Then
                                    Dim fileName = My.Computer.FileSystem.GetName(foundFile)
                                    ' A same-named file in storage is replaced, so the copy that
                                    ' was active wins.
                                    If File.Exists(lines1(6) & "\" & fileName) Then
                                        File.Delete(lines1(6) & "\" & fileName)
                                        Call Sleep(30)
                                        File.Move(foundFile, lines1(6) & "\" & fileName)
                                    Else
                                        File.Move(foundFile, lines1(6) & "\" & fileName)
                                    End If
                                End If
                            Next
                            Call Sleep(1000)
                            ' Only names listed in the saved selection return to the active
                            ' folder.
                            For Each Item2 As String In ListBox1.Items
                                If File.Exists(lines1(6) & "\" & Item2) Then
                                    Dim fileName = My.Computer.FileSystem.GetName(lines1(6) & "\" & Item2)
                                    File.Move(lines1(6) & "\" & Item2, lines1(1) & "\" & fileName)
                                End If
                            Next
                            Call Sleep(5000)

                            ' Iterating backwards keeps the remaining indexes valid while missing
                            ' names are removed; each removal is shown for one second.
                            For l As Integer = ListBox1.Items.Count - 1 To 0 Step -1
                                If Not (File.Exists(lines1(1) & "\" & ListBox1.Items.Item(l).ToString)) Then
                                    Label1.Text = "Datei nicht Gefunden: " & ListBox1.Items.Item(l).ToString & " -Skip"
                                    Sleep(1000)
                                    ListBox1.Items.Remove(ListBox1.Items.Item(l).ToString)
                                End If
                            Next
                            modCount = My.Computer.FileSystem.GetFiles(lines1(1), FileIO.SearchOption.SearchTopLevelOnly, "**").Count
                            ' The game starts only when the active folder holds exactly as many
                            ' files as the selection lists. For example, 10 saved names with 9
                            ' found drop to 9, matching a folder of 9. Any extra file makes the
                            ' counts differ, and the method waits 2 seconds and moves on to later
                            ' IDs.
                            If ListBox1.Items.Count <> modCount Then
                                Call Sleep(2000)
                            Else
                                Call StartGame()

                                Exit For
                            End If
                        ElseIf NumberOfLines = 6 Then
                            Label1.Text = "Mods werden Vorbereitet..."
                            Call StartGame()
                            Exit For
                        Else
                            ' Profiles with other line counts are only waited on.
                            Call Sleep(2000)
                        End If

                    End If
                End If
            Next i

        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Starts one download per call: the last name in ListBox2. With an empty queue it continues
    ''' the batch or launches the game instead.
    ''' </summary>
    Public Sub SyncMods()
        Try
            If ListBox2.Items.Count = 0 Then
                Dim line As String() = File.ReadAllLines(ModFolderPath & "\" & SGID & ".mfp")
                NumberOfLines = File.ReadAllLines(ModFolderPath & "\" & AktvFolderID & ".mfp").Length
                ' In a batch, the finished profile is popped and the next one checked; outside a
                ' batch, the profile is launched by its line count.
                If AutoStartCheck = True Then
                    If ListBox4.Items.Count = 0 Then
                        Panel3.Visible = True
                        Label1.Text = "AutoServ Beendet..."
                        AutoStartCheck = False
                        Exit Sub
                    Else
                        ListBox4.Items.RemoveAt(ListBox4.Items.Count - 1)
                        Call AutoServ(ListBox4.Items.Item(ListBox4.Items.Count - 1).ToString)
                    End If
                Else
                    If NumberOfLines = 7 Then
                        Call LoadGame()
                    ElseIf NumberOfLines = 6 Then
                        Call StartGame()
                    End If
                End If
                Exit Sub
            End If

            Dim lines As String() = File.ReadAllLines(AktuellPath)
            Try
                WebBrowser1.Navigate(lines(3))
                Call Sleep(2000)

                WebBrowser1.Document.GetElementById("username").SetAttribute("value", lines(2))
                WebBrowser1.Document.GetElementById("password").SetAttribute("value", lines(4))
                WebBrowser1.Document.GetElementById("login").InvokeMember("click")
                client.UseDefaultCredentials = False
                client.Headers.Add(HttpRequestHeader.Cookie, WebBrowser1.Document.Cookie)
            Catch ex As Exception

            End Try
            Call Sleep(200)
            WebBrowser1.Navigate(lines(3))

            Dim lastIndex As Integer = ListBox2.Items.Count - 1
            Dim modFile As String = Path.GetFileName(ListBox2.Items.Item(lastIndex).ToString & ".zip")

            NumberOfLines = File.ReadAllLines(ModFolderPath & "\" & AktvFolderID & ".mfp").Length

            If NumberOfLines = 6 Then
                ' The third argument becomes UserState, which lets the completed handler find and
                ' delete a failed file.
                client.DownloadFileAsync(New Uri(lines(3) & "mods/" & ListBox2.Items.Item(lastIndex).ToString & ".zip"), lines(1) & "\" & modFile, lines(1) & "\" & modFile)
                Exit Sub
            ElseIf NumberOfLines = 7 Then
                client.DownloadFileAsync(New Uri(lines(3) & "mods/" & ListBox2.Items.Item(lastIndex).ToString & ".zip"), lines(6) & "\" & modFile, lines(6) & "\" & modFile)
                ' For 7-line profiles the download goes to storage and its name is recorded in
                ' ListBox3.
                ListBox3.Items.Add(modFile)
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message & ex.StackTrace & "76")
        End Try

    End Sub

    ''' <summary>
    ''' One shared WebClient. A WebClient runs one asynchronous operation at a time, which is why
    ''' downloads are chained through its completed event.
    ''' </summary>
    Friend WithEvents client As New WebClient

    ''' <summary>
    ''' When True, StartGame opens the LS22.lnk shortcut in the DrariLix folder instead of the
    ''' executable path from settings.
    ''' </summary>
    Public SID As Boolean = False

    Private Sub client_DownloadProgressChanged(sender As Object, e As DownloadProgressChangedEventArgs) Handles client.DownloadProgressChanged
        Try
            Panel3.Visible = True
            MetroProgressbar1.Visible = True
            ' Shows the current file (last queued name), the number still queued and the
            ' percentage. Long byte counts are narrowed to the bar's Integer range, and any
            ' exception here is swallowed.
            Label1.Text = DLFile & ListBox2.Items.Item(ListBox2.Items.Count - 1).ToString & " (" & ListBox2.Items.Count & ")" & vbNewLine & "(" & e.ProgressPercentage & "%)"
            MetroProgressbar1.Maximum = e.TotalBytesToReceive
            MetroProgressbar1.Value = e.BytesReceived
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Points the game's gameSettings.xml at the profile's active mods folder and records the
    ''' profile as last played. It then shows a timed progress count and starts the game. The file
    ''' must contain a modsDirectoryOverride element with directory and active attributes; otherwise
    ''' a null reference propagates to the caller.
    ''' </summary>
    Public Sub StartGame()
        MetroProgressbar1.ShowValueAsText = False
        Dim lines As String() = File.ReadAllLines(ModFolderPath & "\" & AktvFolderID & ".mfp")
        Dim doc1 As XDocument = XDocument.Load(My.Settings.mygames & "\gameSettings.xml")
        For Each entry1 In doc1.Descendants("gameSettings")
            Dim xModDirOve As XElement = entry1.Element("modsDirectoryOverride")
            Dim xModDirl As XAttribute = xModDirOve.Attribute("directory")
            Dim xModDirA As XAttribute = xModDirOve.Attribute("active")
            ' Both branches set the directory; only an inactive override also has its active flag
            ' switched on.
            If xModDirA = "false" Then
                xModDirA.Value = "true"
                xModDirl.Value = lines(1)
            Else
                xModDirl.Value = lines(1)
            End If
            doc1.Save(My.Settings.mygames & "\gameSettings.xml")
        Next
        My.Settings.LastPlay = lines(0)
        My.Settings.Save()
        My.Settings.Reload()
        ' The counter is cosmetic delay. Steps 0–30 wait 50 ms each (about 1.55 s), 31–50 wait 5
        ' ms (0.1 s), 51–70 wait 50 ms (1 s) and 71–99 wait 100 ms (2.9 s), about 5.5 s in total.
        For pf As Integer = 0 To 100
            Label1.Text = pf & "%"
            If Not pf = 100 Then
                If pf > 30 And pf <= 50 Then
                    MetroProgressbar1.Value = pf
                    Call Sleep(5)
                ElseIf pf > 50 And pf <= 70 Then
                    MetroProgressbar1.Value = pf
                    Call Sleep(50)
                ElseIf pf > 70 Then
                    MetroProgressbar1.Value = pf
                    Call Sleep(100)
                Else
                    Call Sleep(50)
                    MetroProgressbar1.Value = pf
                End If
            End If

        Next pf

        ' The loop leaves "100%" in the label unless a handler changed it during a wait, in which
        ' case nothing is started.
        If Label1.Text = "100%" Then
            Label1.Text = "..."
            If SID = True Then
                Diagnostics.Process.Start(DrariLixPath & "\LS22.lnk")
            Else

                Diagnostics.Process.Start(My.Settings.exe)
            End If
            Call Sleep(1000)
            Panel3.Visible = False
            MetroProgressbar1.Visible = False
            Exit Sub
        End If
    End Sub

    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        SelAddFolder.Show()
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Settings.Show()
    End Sub
    ''' <summary>
    ''' Rebuilds the profile combo when the number of files in the profile folder differs from the
    ''' number of combo entries. It restores the last played selection and shows the FolderWasSet
    ''' text for 5 seconds. The comparison assumes one combo entry per file in that folder.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        Try
            Dim Newcount As Integer = My.Computer.FileSystem.GetFiles(ModFolderPath, FileIO.SearchOption.SearchTopLevelOnly, "**").Count
            Dim d2 As String() = Directory.GetFiles(ModFolderPath)
            For Each f2 As String In d2
                If Newcount <> ToolStripComboBox1.Items.Count Then
                    ToolStripComboBox1.Items.Clear()
                    Dim d As String() = Directory.GetFiles(ModFolderPath)
                    For Each f1 As String In d
                        Dim fileParts As String() = Path.GetFileName(f1).Split(".")
                        If fileParts(0) > HighID Then
                            LastInt = fileParts(0)
                            HighID = fileParts(0)
                        End If
                    Next
                    For i As Integer = 1 To LastInt
                        If File.Exists(ModFolderPath & "\" & i & ".mfp") Then
                            Dim line1 As String() = File.ReadAllLines(ModFolderPath & "\" & i & ".mfp")
                            ToolStripComboBox1.Items.Add(line1(0))
                        End If
                    Next
                    If My.Settings.LastPlay = "" Then
                        ' With no last played profile, the first entry is selected; with an empty
                        ' folder this throws into the empty catch.
                        ToolStripComboBox1.SelectedIndex = 0
                    Else
                        ToolStripComboBox1.SelectedItem = My.Settings.LastPlay
                    End If
                    Panel3.Visible = True
                    Label1.Text = FolderWasSet
                    Sleep(5000)
                    Panel3.Visible = False
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Passes the chosen language name to i18n.SetLanguage and shows any error with its stack
    ''' trace.
    ''' </summary>
    Private Sub MetroComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MetroComboBox1.SelectedIndexChanged
        Try
            i18n.SetLanguage(MetroComboBox1.SelectedItem.ToString())
        Catch ex As Exception
            MsgBox(ex.Message & "--" & ex.StackTrace)
        End Try
    End Sub

End Class
