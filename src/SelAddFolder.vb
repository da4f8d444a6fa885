''' <summary>
''' Chooser that opens the plain profile dialog (Button1) or the one with a save folder and mod list
''' (Button12), then closes itself.
''' </summary>
Public Class SelAddFolder
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        AddFolder.Show()
        Me.Close()
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        SparAddFolder.Show()
        Me.Close()
    End Sub
End Class
