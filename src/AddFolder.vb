''' <summary>
''' Dialog for a new profile's six lines: a name, a mod folder and four optional fields. Button4
''' browses for the folder, and Button3 requires a name and a folder, then writes the profile and
''' closes.
''' </summary>
Public Class AddFolder
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TextBox2.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If TextBox1.Text = "" Or TextBox2.Text = "" Then
            MsgBox("Bitte gib einen Namen und einen Ordner Pfad an.")
            Exit Sub
        End If
        SaveProfile({TextBox1.Text, TextBox2.Text, TextBox3.Text, TextBox4.Text, TextBox5.Text, TextBox6.Text})
        Me.Close()
    End Sub

    ' Writes the profile's lines as the next N.mfp in Form1.ModFolderPath and returns N.
    Public Shared Function SaveProfile(lines As String()) As Integer
        ' Every file in the folder is scanned, and the result is one past the highest leading
        ' number. With 1.mfp, 2.mfp and 4.mfp it gives 5, not the gap 3. An empty folder gives 1.
        Dim id As Integer = 1
        For Each f1 As String In IO.Directory.GetFiles(Form1.ModFolderPath)
            Dim fileParts As String() = IO.Path.GetFileName(f1).Split(".")
            If fileParts(0) >= id Then
                id = fileParts(0) + 1
            End If
        Next
        IO.File.WriteAllLines(Form1.ModFolderPath & "\" & id & ".mfp", lines)
        Return id
    End Function
End Class
