''' <summary>
''' The main window: its menu opens each job.
''' </summary>
Public Class frmMain

    Private Sub mnuCommanders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCommanders.Click
        Dim frmCapt As New frmCommanders()
        frmCapt.ShowDialog()
    End Sub

    Private Sub mnuCoPilots_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCoPilots.Click
        Dim frmCoP As New frmCoPilots()
        frmCoP.ShowDialog()
    End Sub

    Private Sub mnuBIF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBIF.Click
        Dim frmB As New frmBIF()
        frmB.ShowDialog()
    End Sub

    Private Sub mnuSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup.Click
        Dim frmS As New frmSetup()
        frmS.ShowDialog()
    End Sub

    Private Sub mnuBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackup.Click
        Backup()
    End Sub

    ''' <summary>
    ''' ImportData replaces the entries from the date asked for on, and the crew, aircraft and
    ''' brought-forward hours, with those of the chosen eLog.txt.
    ''' </summary>
    Private Sub mnuImportTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportTxt.Click
        Dim dlg As New OpenFileDialog()
        dlg.Title = "Browse for the eLog.txt backup file"
        dlg.Filter = "eLog.txt|eLog.txt"
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim strDate As String = InputBox("Import the logbook entries dated on or after (dd MMM yyyy):", "Import eLog.txt")
        If IsDate(strDate) Then ImportData(strDate, dlg.FileName)
    End Sub

    Private Sub mnuImportMDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportMDB.Click
        basImportPreviousMDB()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub
End Class
