Namespace My
    Partial Friend Class MyApplication
        ' On the first start Form1 closes itself in its Load. Under Mono the maximized form is then
        ' still made visible and ObjectDisposedException leaves the message loop: run on with the
        ' form that stays open (InstallCheck), as ShutdownMode AfterAllFormsClose does elsewhere.
        Protected Overrides Sub OnRun()
            Try
                MyBase.OnRun()
            Catch ex As ObjectDisposedException When MainForm IsNot Nothing AndAlso Not MainForm.IsDisposed
                MyBase.OnRun()
            End Try
        End Sub
    End Class
End Namespace
