' One test a job of QuickPlay22, each through the program's own forms as the program joins them.
Public Class JobTests

    <Fact>
    Public Sub FirstStart_ShowsInstallCheckThenSettings_AndMakesTheFolders()
        Job(Sub()
                ' InstallCheck has to create all three folders again by itself.
                Directory.Delete(DrariLix, True)
                ' FirstStart True takes the first-start path. FirstStarting is asserted True
                ' afterwards, so that path sets it back.
                Settings.FirstStart = True
                Settings.FirstStarting = False
                Dim shown As New List(Of String)
                Dim watch As Stopwatch = Stopwatch.StartNew()
                ' Samples the open forms every 100 ms. Once Settings has shown, or after 20
                ' seconds, it closes them all, which lets Application.Run return.
                Dim observer As New Timer With {.Interval = 100}
                AddHandler observer.Tick, Sub()
                                              ' ToList fixes the new names before AddRange changes
                                              ' shown, which Except reads lazily. Each name is
                                              ' kept once, in first-seen order.
                                              shown.AddRange(Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name).Except(shown).ToList())
                                              If shown.Contains("Settings") OrElse watch.Elapsed.TotalSeconds > 20 Then
                                                  observer.Stop()
                                                  For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                      f.Close()
                                                  Next
                                              End If
                                          End Sub
                observer.Start()
                ' Runs the program's real startup with no arguments, including the OnRun override.
                Global.QuickPlay22.My.MyProject.Application.Run({})
                ' On a first start Form1 closes itself during Load, so the sampler never sees it
                ' and InstallCheck comes first.
                Assert.Equal("InstallCheck", shown.First())
                Assert.Contains("Settings", shown)
                Assert.True(Directory.Exists(DrariLix & "\ModFolder") AndAlso Directory.Exists(DrariLix & "\SaveFolders") AndAlso Directory.Exists(DrariLix & "\TempSaveFolders"))
                Assert.False(Settings.FirstStart)
                Assert.True(Settings.FirstStarting)
            End Sub)
    End Sub

    <Fact>
    Public Sub Settings_OpensWithTheSavedValues_AndSavesWhatIsChanged()
        Job(Sub()
                ' No saved settings yet: each one holds its default.
                Dim saved As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".local", "share")
                ' Deletes any saved user.config so that the Reload below finds no saved values.
                If Directory.Exists(saved) Then Array.ForEach(Directory.GetFiles(saved, "user.config", SearchOption.AllDirectories), AddressOf File.Delete)
                ' Reload discards what Job set in memory, so every setting, FirstStart included,
                ' is back at its default.
                Settings.Reload()
                Settings.exe = "/games/game.sh"
                Settings.AutoServer = True
                ' Settings alone here is the JobSupport settings property; the window of that name
                ' is reached through Forms.
                Dim window As Global.QuickPlay22.Settings = Forms.Settings
                ' Show runs Settings_Load, which fills the controls checked next.
                window.Show()
                Assert.Equal("/games/game.sh", window.TextBox1.Text)
                Assert.True(window.CheckBox1.Checked)
                Assert.False(window.CheckBox2.Checked)
                Assert.Equal("Unten Links", window.ComboBox1.SelectedItem)
                window.TextBox2.Text = "/games/settings"
                window.CheckBox1.Checked = False
                window.CheckBox2.Checked = True
                window.ComboBox1.SelectedItem = "Oben Rechts"
                ' Button128 saves and closes, and closing a shown modeless form disposes it.
                window.Button128.PerformClick()
                Assert.True(window.IsDisposed)
                ' A second Reload reads what Save wrote to disk, not what is held in memory.
                Settings.Reload()
                Assert.Equal({"/games/game.sh", "/games/settings", "False", "True", "Oben Rechts"},
                             {Settings.exe, Settings.mygames, Settings.AutoServer.ToString(), Settings.ModUpdater.ToString(), Settings.StatusStrip})
                ' Defaults that were never set come back as they were.
                Assert.Equal("German", Settings.Lang)
                ' FirstStart was never assigned after the first Reload, yet it keeps its default
                ' True through Save.
                Assert.True(Settings.FirstStart)
            End Sub)
    End Sub

    <Fact>
    Public Sub NormalStart_ListsTheProfiles_PlacesTheStatusStrip_AndReadsTheGlobalSettings()
        Job(Sub()
                WriteProfile(1, "Alpha", NewFolder("alpha"), "", "", "", "")
                WriteProfile(2, "Beta", NewFolder("beta"), "", "", "", "")
                ' Profile 4 has a seventh line, and the gap at id 3 adds no entry.
                WriteProfile(4, "Delta", NewFolder("delta"), "", "", "", "", NewFolder("store"))
                Settings.StatusStrip = "Oben Rechts"
                Dim globalSettings As String = Directory.CreateDirectory(DrariLix & "\GlobalSettings").FullName
                File.WriteAllText(Path.Combine(globalSettings, "mygames2.txt"), "")
                ' Once Form1 starts, these GlobalSettings files override what Job put into
                ' mygames, exe and Lang.
                File.WriteAllLines(Path.Combine(globalSettings, "mygames.txt"), {"/shared/settings"})
                File.WriteAllLines(Path.Combine(globalSettings, "ls22exe.txt"), {"/shared/game.sh"})
                File.WriteAllLines(Path.Combine(globalSettings, "lang.txt"), {"English"})
                Dim form1 As Global.QuickPlay22.Form1 = StartForm1()
                Assert.Equal({"Alpha", "Beta", "Delta"}, form1.ToolStripComboBox1.Items.Cast(Of String)())
                ' Job leaves LastPlay empty, and the first profile is selected.
                Assert.Equal("Alpha", form1.ToolStripComboBox1.SelectedItem)
                Assert.Equal(DockStyle.Top, form1.MetroStatusStrip1.Dock)
                Assert.Equal(RightToLeft.Yes, form1.MetroStatusStrip1.RightToLeft)
                Assert.Equal({"/shared/settings", "/shared/game.sh", "English"}, {Settings.mygames, Settings.exe, Settings.Lang})
                ' English from lang.txt reaches Form1's texts and even AddFolder, which has not
                ' been shown.
                Assert.Equal("QuickPlay22 has started", form1.QPStarted)
                Assert.Equal("Add folder", Forms.AddFolder.Button3.Text)
                ' No message box appears, although the update server at port 1 can't be reached.
                Assert.Empty(Dialogs)
            End Sub)
    End Sub

    <Fact>
    Public Sub UpdateCheck_AsksOnlyWhenTheServerNamesAnotherVersion()
        Job(Sub()
                WriteProfile(1, "Alpha", NewFolder("alpha"), "", "", "", "")
                Dim server As String = NewFolder("server")
                ' The same server process answers the update check here.
                Settings("UpdateServer") = StartServer(server, "code")
                File.WriteAllText(Path.Combine(server, "version.vsr"), "QP_1.2.5")
                StartForm1()
                Assert.Empty(Dialogs)
                ' Discarding Form1 makes the next StartForm1 build a new one, which checks again.
                Forms.Form1 = Nothing
                ' Only the file's content differs between the two starts, so the one dialog comes
                ' from the other version.
                File.WriteAllText(Path.Combine(server, "version.vsr"), "QP_1.3.0")
                StartForm1()
                Assert.Equal({"Update Verfügbar"}, Dialogs)
            End Sub)
    End Sub

    <Fact>
    Public Sub AddFolder_RefusesAnEmptyName_WritesTheNextProfile_AndTheTrayListsIt()
        Job(Sub()
                WriteProfile(1, "Alpha", NewFolder("alpha"), "", "", "", "")
                Dim form1 As Global.QuickPlay22.Form1 = StartForm1()
                ' ToolStripMenuItem3 opens SelAddFolder, whose Button1 opens AddFolder and closes
                ' the chooser.
                form1.ToolStripMenuItem3.PerformClick()
                Forms.SelAddFolder.Button1.PerformClick()
                Dim window As Global.QuickPlay22.AddFolder = Forms.AddFolder
                Assert.True(window.Visible)
                Assert.DoesNotContain("SelAddFolder", Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name))
                Dim mods As String = NewFolder("beta")
                window.TextBox2.Text = mods
                ' There is no name yet, so one message box appears and no profile file is written.
                window.Button3.PerformClick()
                Assert.Single(Dialogs)
                Assert.False(File.Exists(ProfilePath(2)))
                window.TextBox1.Text = "Beta"
                window.TextBox3.Text = "farmer"
                window.TextBox4.Text = "http://server.example/"
                window.TextBox5.Text = "secret"
                window.TextBox6.Text = "stats"
                window.Button3.PerformClick()
                ' The id is 2 because 1.mfp holds the highest number, and the lines follow
                ' TextBox1 to TextBox6.
                Assert.Equal({"Beta", mods, "farmer", "http://server.example/", "secret", "stats"}, File.ReadAllLines(ProfilePath(2)))
                Assert.True(window.IsDisposed)
                ' The combo box picks up the new profile only while messages are pumped, so the
                ' check waits.
                Assert.True(WaitFor(Function() form1.ToolStripComboBox1.Items.Count = 2))
                Assert.Equal("Beta", form1.ToolStripComboBox1.Items(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub SparAddFolder_NeedsTheEcoFolder_ThenWritesSevenLinesAndTheModList()
        Job(Sub()
                ' Only 3.mfp exists, so the new profile gets 4, one past the highest.
                WriteProfile(3, "Gamma", NewFolder("gamma"), "", "", "", "")
                Forms.SelAddFolder.Show()
                Forms.SelAddFolder.Button12.PerformClick()
                Dim window As Global.QuickPlay22.SparAddFolder = Forms.SparAddFolder
                Dim mods As String = NewFolder("eco-mods")
                Dim store As String = NewFolder("eco-store")
                window.TextBox1.Text = "Eco"
                window.TextBox2.Text = mods
                ' Without a save folder the check refuses and Panel1 stays hidden.
                window.Button3.PerformClick()
                Assert.Single(Dialogs)
                Assert.False(window.Panel1.Visible)
                window.TextBox7.Text = store
                window.Button3.PerformClick()
                Assert.True(window.Panel1.Visible)
                ' Items go in directly, since Button113 would open a blocking file dialog.
                window.ListBox1.Items.AddRange({"ModA.zip", "ModB.zip", "ModC.zip"})
                ' Removing index 1 drops ModB.zip, leaving ModA.zip and ModC.zip in order.
                window.ListBox1.SelectedIndex = 1
                window.Button2.PerformClick()
                window.Button1.PerformClick()
                Assert.Equal({"Eco", mods, "", "", "", "", store}, File.ReadAllLines(ProfilePath(4)))
                ' The mod list carries the profile's id, 4.
                Assert.Equal({"ModA.zip", "ModC.zip"}, File.ReadAllLines(DrariLix & "\SaveFolders\4.smfp"))
                Assert.True(window.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub Spielen_WithoutServer_PointsTheGameAtTheModFolder_AndStartsIt()
        Job(Sub()
                Dim mods As String = NewFolder("beta")
                WriteProfile(1, "Alpha", NewFolder("alpha"), "", "", "", "")
                WriteProfile(2, "Beta", mods, "", "", "", "")
                Dim form1 As Global.QuickPlay22.Form1 = StartForm1()
                ' Selecting Beta makes it the profile that SPIELEN plays.
                form1.ToolStripComboBox1.SelectedItem = "Beta"
                form1.SPIELENToolStripMenuItem.PerformClick()
                ' Playing without server data rewrites modsDirectoryOverride in gameSettings.xml
                ' under mygames to enable the profile's mod folder.
                Dim override As XElement = XDocument.Load(Path.Combine(Settings.mygames, "gameSettings.xml")).Root.Element("modsDirectoryOverride")
                Assert.Equal({"true", mods}, {override.Attribute("active").Value, override.Attribute("directory").Value})
                Assert.Equal("Beta", Settings.LastPlay)
                ' game.log gains this line once the game has been started.
                Assert.True(WaitFor(Function() GameLog() = "started mods=" & mods & vbLf, 5))
            End Sub)
    End Sub

    <Fact>
    Public Sub Spielen_EcoProfile_LeavesOnlyTheListedModsInTheModFolder()
        Job(Sub()
                Dim mods As String = NewFolder("mods")
                Dim store As String = NewFolder("store")
                MakeMod(mods, "ModC", "1.0")
                MakeMod(store, "ModA", "1.0")
                MakeMod(store, "ModB", "1.0")
                ' Seven lines make this an eco profile: mods is the active folder, and store holds
                ' the rest.
                WriteProfile(1, "Eco", mods, "", "", "", "", store)
                ' ModX is listed but in neither folder: it is skipped.
                File.WriteAllLines(DrariLix & "\SaveFolders\1.smfp", {"ModA.zip", "ModX.zip"})
                Dim form1 As Global.QuickPlay22.Form1 = StartForm1()
                form1.SPIELENToolStripMenuItem.PerformClick()
                ' Only the listed ModA.zip ends up in the mod folder. ModA moved in from store,
                ' and ModC moved out to it.
                Assert.Equal({"ModA.zip"}, FileNames(mods))
                Assert.Equal({"ModB.zip", "ModC.zip"}, FileNames(store))
                Assert.True(WaitFor(Function() GameLog().Contains(mods), 5))
            End Sub)
    End Sub

    <Fact>
    Public Sub Spielen_WithServer_DownloadsMissingAndOtherVersionMods_AndNothingForAWrongCode()
        Job(Sub()
                Dim server As String = NewFolder("server")
                Dim mods As String = NewFolder("mods")
                Dim other As String = NewFolder("other")
                Dim gone As String = NewFolder("gone")
                MakeMod(server, "ModA", "2.0")
                MakeMod(server, "ModB", "1.0")
                MakeMod(mods, "ModA", "1.0")
                MakeMod(mods, "ModC", "1.0")
                MakeMod(other, "ModC", "1.0")
                Dim address As String = StartServer(server, "stats")
                ' Profiles 1 and 3 name the server's code, stats. Profile 2's wrong code gets a
                ' feed without mods.
                WriteProfile(1, "Synced", mods, "farmer", address, "secret", "stats")
                WriteProfile(2, "WrongCode", other, "farmer", address, "secret", "wrong")
                WriteProfile(3, "Gone", gone, "farmer", address, "secret", "stats")
                Dim form1 As Global.QuickPlay22.Form1 = StartForm1()
                ' Synced starts with ModA 1.0 and ModC, while the server lists ModA 2.0 and ModB
                ' 1.0.
                form1.SPIELENToolStripMenuItem.PerformClick()
                Assert.True(WaitFor(Function() GameLog().Contains(mods)))
                ' ModB is fetched, ModA is replaced by 2.0, and ModC, unknown to the server, is
                ' kept.
                Assert.Equal({"ModA.zip", "ModB.zip", "ModC.zip"}, FileNames(mods))
                Assert.Equal("2.0", ModVersion(Path.Combine(mods, "ModA.zip")))
                form1.ToolStripComboBox1.SelectedItem = "WrongCode"
                form1.SPIELENToolStripMenuItem.PerformClick()
                Assert.True(WaitFor(Function() GameLog().Contains(other)))
                ' With no mods in the feed, nothing is fetched for WrongCode.
                Assert.Equal({"ModC.zip"}, FileNames(other))
                ' The server loses ModB after listing it: its download fails, is reported and leaves no file.
                Dim loses As New Timer With {.Interval = 100}
                ' Deletes ModB.zip once the label shows the update phase, after the list has been
                ' read, so its download gets a 404.
                AddHandler loses.Tick, Sub() If form1.Label1.Text = "Mods werden Aktualisiert..." Then File.Delete(Path.Combine(server, "ModB.zip"))
                loses.Start()
                form1.ToolStripComboBox1.SelectedItem = "Gone"
                form1.SPIELENToolStripMenuItem.PerformClick()
                Assert.True(WaitFor(Function() GameLog().Contains(gone)))
                loses.Dispose()
                ' The one dialog reports ModB. Gone keeps only ModA, and no partial ModB file is
                ' left.
                Assert.Single(Dialogs)
                Assert.Equal({"ModA.zip"}, FileNames(gone))
                ' Played again in the same run with nothing to download: the game starts again.
                form1.ToolStripComboBox1.SelectedItem = "Synced"
                form1.SPIELENToolStripMenuItem.PerformClick()
                ' Two start lines exist for the Synced folder: one from the first play and one
                ' from this one.
                Assert.True(WaitFor(Function() GameLog().Split(ChrW(10)).Count(Function(l) l = "started mods=" & mods) = 2))
            End Sub)
    End Sub

    <Fact>
    Public Sub Spielen_EcoProfileWithServer_DownloadsIntoTheEcoFolder_ThenLoadsTheListedMods()
        Job(Sub()
                Dim server As String = NewFolder("server")
                Dim mods As String = NewFolder("mods")
                Dim store As String = NewFolder("store")
                MakeMod(server, "ModA", "2.0")
                MakeMod(mods, "ModA", "1.0")
                MakeMod(store, "ModB", "1.0")
                ' ModA is 2.0 on the server and 1.0 in the active folder, ModB is stored, and the
                ' list names only ModA.
                WriteProfile(1, "Eco", mods, "farmer", StartServer(server, "stats"), "secret", "stats", store)
                File.WriteAllLines(DrariLix & "\SaveFolders\1.smfp", {"ModA.zip"})
                Dim form1 As Global.QuickPlay22.Form1 = StartForm1()
                form1.SPIELENToolStripMenuItem.PerformClick()
                Assert.True(WaitFor(Function() GameLog().Contains(mods)))
                Assert.Equal({"ModA.zip"}, FileNames(mods))
                Assert.Equal("2.0", ModVersion(Path.Combine(mods, "ModA.zip")))
                ' ModA arrives at 2.0 and stays active, while the unlisted ModB remains in store.
                Assert.Equal({"ModB.zip"}, FileNames(store))
            End Sub)
    End Sub

    <Fact>
    Public Sub AutoServer_SyncsTheProfilesWithServerDataAfterTheStart()
        Job(Sub()
                Dim server As String = NewFolder("server")
                Dim mods As String = NewFolder("mods")
                Dim noUser As String = NewFolder("nouser")
                MakeMod(server, "ModA", "1.0")
                Dim address As String = StartServer(server, "stats")
                WriteProfile(1, "Synced", mods, "farmer", address, "secret", "stats")
                ' NoUser has no user name, and its folder stays empty.
                WriteProfile(2, "NoUser", noUser, "", address, "secret", "stats")
                ' A damaged zip: the scan names it, deletes it on Yes and goes on.
                File.WriteAllText(Path.Combine(mods, "Broken.zip"), "no zip")
                ' The damaged-file box is answered Yes, which deletes Broken.zip.
                YesTo = "Datei Beschädigt"
                Settings.AutoServer = True
                Dim form1 As Global.QuickPlay22.Form1 = StartForm1()
                ' This label text marks the end of the AutoServer run.
                Assert.True(WaitFor(Function() form1.Label1.Text = "AutoServ Beendet..."))
                Assert.Equal({"Datei Beschädigt"}, Dialogs)
                Assert.Equal({"ModA.zip"}, FileNames(mods))
                Assert.Empty(FileNames(noUser))
                ' The AutoServer run synced the mods but did not start the game.
                Assert.Equal("", GameLog())
            End Sub)
    End Sub

    <Fact>
    Public Sub ModUpdater_SendsTheLocalMods_AndListsThoseTheServerHoldsInAnotherVersion()
        Job(Sub()
                Dim server As String = NewFolder("server")
                Dim mods As String = NewFolder("mods")
                MakeMod(server, "ModA", "2.0")
                MakeMod(server, "ModB", "1.0")
                MakeMod(mods, "ModA", "1.0")
                ' Local ModA and ModB are both 1.0, while the server holds ModA 2.0 and ModB 1.0.
                MakeMod(mods, "ModB", "1.0")
                ' A zip without modDesc.xml is no mod: the check passes it over.
                Using notAMod As New Ionic.Zip.ZipFile()
                    notAMod.AddEntry("readme.txt", "no modDesc.xml")
                    notAMod.Save(Path.Combine(mods, "Readme.zip"))
                End Using
                ' This version raises no update dialog, so the update check stays quiet.
                File.WriteAllText(Path.Combine(server, "version.vsr"), "QP_1.2.5")
                Dim address As String = StartServer(server, "stats")
                Settings("UpdateServer") = address
                WriteProfile(1, "Synced", mods, "farmer", address, "secret", "stats")
                Settings.AutoServer = True
                Settings.ModUpdater = True
                Dim form1 As Global.QuickPlay22.Form1 = StartForm1()
                Assert.True(WaitFor(Function() File.Exists(Path.Combine(server, "update.log"))))
                ' Names are the modDesc titles, ModAModA from the en and de texts joined. Only
                ' ModA differs in version, so it alone is listed, with the server's 2.0.
                Assert.Equal({"ModAModA tester 2.0"}, form1.ListView4.Items.Cast(Of ListViewItem).Select(Function(i) String.Join(" ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(x) x.Text))))
                ' The posted body ends with both local mods. Readme.zip, which has no modDesc.xml,
                ' is not among them.
                Assert.EndsWith("&mods[0][name]=ModAModA&mods[0][author]=tester&mods[0][version]=1.0&mods[1][name]=ModBModB&mods[1][author]=tester&mods[1][version]=1.0" & Environment.NewLine,
                                File.ReadAllText(Path.Combine(server, "update.log")))
                Assert.True(WaitFor(Function() form1.Label1.Text = "AutoServ Beendet..."))
                ' The AutoServer sync afterwards still replaces ModA with 2.0 from the stats feed.
                Assert.Equal("2.0", ModVersion(Path.Combine(mods, "ModA.zip")))
            End Sub)
    End Sub

    <Fact>
    Public Sub ModUpdater_ReportsAnUpdateServerOutOfReach_AndAutoServerGoesOn()
        Job(Sub()
                Dim server As String = NewFolder("server")
                Dim mods As String = NewFolder("mods")
                MakeMod(server, "ModA", "1.0")
                ' UpdateServer stays at Job's unreachable port 1.
                WriteProfile(1, "Synced", mods, "farmer", StartServer(server, "stats"), "secret", "stats")
                Settings.AutoServer = True
                Settings.ModUpdater = True
                Dim form1 As Global.QuickPlay22.Form1 = StartForm1()
                Assert.True(WaitFor(Function() form1.Label1.Text = "AutoServ Beendet..."))
                ' The one dialog reports the unreachable update server, and the sync still fetches
                ' ModA.
                Assert.Single(Dialogs)
                Assert.Equal({"ModA.zip"}, FileNames(mods))
            End Sub)
    End Sub

    <Fact>
    Public Sub Language_ShowsTheFileTexts_AndAppendsAMissingKeyOnce()
        Job(Sub()
                WriteProfile(1, "Alpha", NewFolder("alpha"), "", "", "", "")
                StartForm1()
                ' With Lang German from Job, the texts come from German.lng.
                Assert.Equal("QuickPlay22 wurde gestartet", Forms.Form1.QPStarted)
                Assert.Equal("Programm des Spiels:", Forms.Settings.Label1.Text)
                Assert.Equal("Serverdaten (optional)", Forms.AddFolder.Label2.Text)
                Dim locale As String = Path.Combine(Application.StartupPath, "Locale")
                Dim test As String = Path.Combine(locale, "Test.lng")
                Try
                    ' It ends in a line without "=": a line feed left after the last line end.
                    File.WriteAllText(test, String.Join(vbCrLf, File.ReadAllLines(Path.Combine(locale, "German.lng")).Where(Function(l) Not l.StartsWith("S_FS22App_lbl="))) & vbCrLf & vbLf)
                    Dim language As New Global.QuickPlay22.i18n()
                    ' Two calls are made: the first appends the missing key to the file, and the
                    ' second finds it there, so it appears once.
                    language.SetLanguage("Test")
                    language.SetLanguage("Test")
                    ' The label whose key is missing shows the fallback text.
                    Assert.Equal("Text not translated", Forms.Settings.Label1.Text.Trim())
                    ' Keys present in the file still apply.
                    Assert.Equal("Pfad Wählen", Forms.Settings.Button2.Text)
                    Assert.Single(File.ReadAllLines(test), Function(l) l.StartsWith("S_FS22App_lbl="))
                Finally
                    ' Removes Test.lng so the Locale folder is as it was before.
                    File.Delete(test)
                End Try
            End Sub)
    End Sub

End Class
