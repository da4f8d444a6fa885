''' <summary>
''' Dialog for a profile with a save folder (TextBox7) whose mods are picked by name. Button3 checks
''' the name, mod folder and save folder, then reveals Panel1. Button113 adds file names chosen in
''' the save folder to ListBox1, and Button2 removes the selected one. Button1 writes the seven-line
''' profile and the list under the same id.
''' </summary>
Public Class SparAddFolder
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TextBox2.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TextBox7.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox7.Text = "" Then
            MsgBox("Bitte gib einen Namen, einen Ordner Pfad und einen Spar Ordner Pfad an.")
            Exit Sub
        End If
        Panel1.Visible = True
    End Sub

    Private Sub Button113_Click(sender As Object, e As EventArgs) Handles Button113.Click
        OpenFileDialog1.InitialDirectory = TextBox7.Text
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            For Each foundFile As String In OpenFileDialog1.FileNames
                Dim fileName = IO.Path.GetFileName(foundFile)
                ' Only file names are kept, so a name already listed is not added a second time.
                If Not ListBox1.Items.Contains(fileName) Then
                    ListBox1.Items.Add(fileName)
                End If
            Next
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If ListBox1.SelectedIndex <> -1 Then
            ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The id that SaveProfile returns also names the .smfp list, so with only 3.mfp present
        ' both files get 4.
        Dim id As Integer = AddFolder.SaveProfile({TextBox1.Text, TextBox2.Text, TextBox3.Text, TextBox4.Text, TextBox5.Text, TextBox6.Text, TextBox7.Text})
        Form1.ListBox_Save(ListBox1, Form1.SaveModFolderPath & id & ".smfp")
        Me.Close()
    End Sub
End Class
