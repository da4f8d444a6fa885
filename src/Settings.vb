''' <summary>
''' Window over five saved settings. Load copies each setting into its control, and Button2 and
''' Button4 fill the program and folder boxes from pickers. Button128 writes all five back, saves
''' them and closes. Until Button128, nothing reaches My.Settings, so closing the window any other
''' way keeps the old values.
''' </summary>
Public Class Settings
    Private Sub Settings_Load(sender As Object, e As EventArgs) Handles Me.Load
        TextBox1.Text = My.Settings.exe
        TextBox2.Text = My.Settings.mygames
        CheckBox1.Checked = My.Settings.AutoServer
        CheckBox2.Checked = My.Settings.ModUpdater
        ComboBox1.SelectedItem = My.Settings.StatusStrip
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBox1.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TextBox2.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Button128_Click(sender As Object, e As EventArgs) Handles Button128.Click
        My.Settings.exe = TextBox1.Text
        My.Settings.mygames = TextBox2.Text
        My.Settings.AutoServer = CheckBox1.Checked
        My.Settings.ModUpdater = CheckBox2.Checked
        My.Settings.StatusStrip = CStr(ComboBox1.SelectedItem)
        My.Settings.Save()
        Me.Close()
    End Sub
End Class
