''' <summary>
''' Loads translated UI text from key=value files in a Locale folder beside the executable and
''' copies it onto the application's forms. GetLanguages lists the available files. SetLanguage or
''' Change picks one file and parses it into a dictionary, and Changed assigns each entry to a form
''' control or a Form1 field through Lang. The language field is state shared between Change and
''' Lang: Lang appends missing keys to the file that field names, which Change has set to the file
''' it just read.
''' </summary>
Public Class i18n
    ''' <summary>
    ''' Used when Change gets an empty name, and as the name of the file created on first run.
    ''' </summary>
    Dim language As String = "German"
    Dim languagePath As String = Application.StartupPath + "\Locale\"
    Public Function GetLanguages() As String()
        If Not IO.Directory.Exists(languagePath) Then
            IO.Directory.CreateDirectory(languagePath)
            ' Creates an empty file so a new folder lists one language, and Dispose releases the
            ' handle at once so later reads and appends of this file can open it.
            IO.File.Create(languagePath + language + ".lng").Dispose()
        End If
        ' Names are joined with commas and split at the end; with no .lng files the result is a
        ' one-element array holding an empty string.
        Dim returnValue As String = ""
        Dim first = True
        For Each foundFile As String In My.Computer.FileSystem.GetFiles(
            languagePath, FileIO.SearchOption.SearchTopLevelOnly, "*.lng")
            If first = True Then
                returnValue = IO.Path.GetFileNameWithoutExtension(foundFile)
            Else
                returnValue = returnValue + "," + IO.Path.GetFileNameWithoutExtension(foundFile)
            End If
            first = False
        Next
        Return returnValue.Split(",")
    End Function
    Public Sub SetLanguage(lang As String)
        ' An empty name keeps the current language, and Change then reloads that same file.
        If Not lang = "" Then
            language = lang
        End If
        Change(lang)
    End Sub
    Public Sub Change(lang As String)
        Dim variables As Dictionary(Of String, String) = New Dictionary(Of String, String)
        If lang = "" Then
            lang = language
        End If
        language = lang
        ' A missing file throws here; nothing in this class catches it, so the caller gets the
        ' exception.
        Dim contents As String = My.Computer.FileSystem.ReadAllText(languagePath + lang + ".lng")
        ' Only CRLF separates lines, so a file with bare LF endings is read as one line.
        For Each line As String In contents.Split({vbNewLine}, StringSplitOptions.None)
            If line.Contains("=") Then
                ' Only the first two parts are used, so "A=b=c" stores "b" for key "A".
                Dim keyValue = line.Split("=")
                ' Remove then Add lets a later duplicate key replace an earlier one; Remove on an
                ' absent key does nothing.
                variables.Remove(keyValue(0))
                variables.Add(keyValue(0), keyValue(1))
            End If
        Next
        Changed(variables)
    End Sub
    Public Sub Changed(variables As Dictionary(Of String, String))
        ' The first exception stops all remaining assignments and is shown; later windows keep their
        ' old text.
        Try
            ' Form1 keeps these as string fields for later messages rather than as control text.
            Form1.QPStarted = Lang(variables, "QPStart_st")
            Form1.CheckFinish = Lang(variables, "DLFinish_st")
            Form1.SaveEcoDesc = Lang(variables, "SaveEcoListDesc_st")
            Form1.SaveEcoTitle = Lang(variables, "SaveEcoListTitle_st")
            Form1.SearchUpdates = Lang(variables, "SearchUpD_st")
            Form1.DownloadUpdates = Lang(variables, "UpdateMods_st")
            Form1.StartGameDesc = Lang(variables, "StartInProgress_st")
            Form1.SetEcoMode = Lang(variables, "ModsInProgress_st")
            Form1.EcoFileNotFound = Lang(variables, "EcoFileNotFound_st")
            Form1.DLFile = Lang(variables, "lastFile_st")
            Form1.FolderWasSet = Lang(variables, "FolderRefresh_st")

            'SelAddFolder
            SelAddFolder.Label1.Text = Lang(variables, "SelAddFolderTitle_lbl")
            SelAddFolder.Button12.Text = Lang(variables, "SelAddFolder_Eco_btn")
            SelAddFolder.Button1.Text = Lang(variables, "SelAddFolder_Folder_btn")
            'Installcheck
            InstallCheck.Label1.Text = Lang(variables, "IC_CheckSettings_lbl")
            'AddFolder
            AddFolder.Button3.Text = Lang(variables, "AF_AddFolder_btn")
            AddFolder.Label1.Text = Lang(variables, "AF_ModFolder_lbl")
            AddFolder.Label3.Text = Lang(variables, "AF_Name_lbl")
            AddFolder.Label4.Text = Lang(variables, "AF_FolderPath_lbl")
            AddFolder.Label2.Text = Lang(variables, "AF_ServerData_lbl")
            AddFolder.Label6.Text = Lang(variables, "AF_UsRName_lbl")
            AddFolder.Label5.Text = Lang(variables, "AF_ServURL_lbl")
            AddFolder.Label7.Text = Lang(variables, "AF_PassWD_lbl")
            AddFolder.Label8.Text = Lang(variables, "AF_AuthCode_lbl")
            'SparAddFolder
            SparAddFolder.Button3.Text = Lang(variables, "SAF_NextStep_btn")
            ' Reuses the AF_ keys, so one file entry translates both folder forms.
            SparAddFolder.Label1.Text = Lang(variables, "AF_ModFolder_lbl")
            SparAddFolder.Label3.Text = Lang(variables, "AF_Name_lbl")
            SparAddFolder.Label4.Text = Lang(variables, "AF_FolderPath_lbl")
            SparAddFolder.Label2.Text = Lang(variables, "AF_ServerData_lbl")
            SparAddFolder.Label6.Text = Lang(variables, "AF_UsRName_lbl")
            SparAddFolder.Label5.Text = Lang(variables, "AF_ServURL_lbl")
            SparAddFolder.Label7.Text = Lang(variables, "AF_PassWD_lbl")
            SparAddFolder.Label8.Text = Lang(variables, "AF_AuthCode_lbl")
            SparAddFolder.Label10.Text = Lang(variables, "AF_EcoFolder_lbl")
            SparAddFolder.Label9.Text = Lang(variables, "SAF_AddModsDesc_lbl")
            SparAddFolder.Button113.Text = Lang(variables, "SAF_AddMod_btn")
            SparAddFolder.Button2.Text = Lang(variables, "SAF_DelMod_btn")
            SparAddFolder.Button1.Text = Lang(variables, "SAF_SaveFolder_btn")
            'Settings
            Settings.Label1.Text = Lang(variables, "S_FS22App_lbl")
            Settings.Label2.Text = Lang(variables, "S_FS22MyGames_lbl")
            Settings.Button2.Text = Lang(variables, "S_SetPathExe_btn")
            Settings.Button4.Text = Lang(variables, "S_SetPath_btn")
            Settings.Button128.Text = Lang(variables, "S_SaveSettings_btn")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Function Lang(variables As Dictionary(Of String, String), key As String) As String
        Try
            ' Item throws when the key is absent, which sends control to the fallback below.
            Return variables.Item(key)
        Catch ex As Exception
            Dim message As String = vbNewLine + key + "=Text not translated "
            ' Appends, for example, a new line "AF_Name_lbl=Text not translated " with a trailing
            ' space, so the next load finds the key with that placeholder text as its value.
            My.Computer.FileSystem.WriteAllText(languagePath + language + ".lng", message, True)
            Return "Text not translated"
        End Try
    End Function
End Class
