''' <summary>
''' One timer tick after its window appears, creates the mod, save and temporary save folders,
''' clears FirstStart and saves it, then shows Form1 and closes.
''' </summary>
Public Class InstallCheck
    Private Sub InstallCheck_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        IO.Directory.CreateDirectory(Form1.ModFolderPath)
        IO.Directory.CreateDirectory(Form1.SaveFolderPath)
        IO.Directory.CreateDirectory(Form1.DrariLixPath & "TempSaveFolders")
        My.Settings.FirstStart = False
        My.Settings.Save()
        Form1.Show()
        Me.Close()
    End Sub
End Class
