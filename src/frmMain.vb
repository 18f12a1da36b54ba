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

    Private Sub mnuLogEntries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogEntries.Click
        Dim frmLog As New frmLogbook()
        frmLog.ShowDialog()
    End Sub

    Private Sub mnuAircraft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAircraft.Click
        Dim frmAcft As New frmAircraft()
        frmAcft.ShowDialog()
    End Sub

    Private Sub mnuSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup.Click
        Dim frmS As New frmSetup()
        frmS.ShowDialog()
    End Sub

    Private Sub mnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegister.Click
        Dim frmR As New frmRegister()
        frmR.ShowDialog()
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

    Private Sub mnuLogbookReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogbookReport.Click
        QueryReport("Logbook")
    End Sub

    Private Sub mnuPeriod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPeriod.Click
        QueryReport("Period")
    End Sub

    Private Sub mnuCareer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCareer.Click
        QueryReport("Career")
    End Sub

    Private Sub mnuCAA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCAA.Click
        Dim frmC As New frmCAA()
        frmC.ShowDialog()
    End Sub

    Private Sub mnuCAApage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCAApage2.Click
        Dim frmR As New frmReports(Nothing, "CAArenewal_2")
        frmR.ShowDialog()
    End Sub

    Private Sub mnuEndorsement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEndorsement.Click
        Dim frmR As New frmReports(Nothing, "Endorsement")
        frmR.ShowDialog()
    End Sub
End Class
