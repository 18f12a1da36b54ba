Namespace My

    ' The start: the database is found and opened before the main window is made.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.eLogbook.frmMain
        End Sub

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            If Not basStartup() Then e.Cancel = True
        End Sub
    End Class

End Namespace
