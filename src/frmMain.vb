''' <summary>
''' The main window: its menu opens each job.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' Shows a job's window until it closes, then frees it.
    ''' </summary>
    Private Sub ShowJob(ByVal frm As Form)
        ' Using disposes the job's window once ShowDialog returns, because a window shown modally
        ' is only hidden when closed, not disposed; each menu click therefore builds a new window
        ' and frees it afterwards.
        Using frm
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The start-up choice saved in Setup: the logbook on its entry tab (Form) or its list (Grid),
    ''' or the logbook printout's query dialogs (Query). Blank opens nothing more.
    ''' </summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Any value other than Form, Grid or Query, including blank, skips both branches, so only
        ' the main window stays open.
        Dim strStartup As String = strDlookup("strStartup", "tblAdmin")
        If strStartup = "Form" Or strStartup = "Grid" Then
            Dim frmLog As New frmLogbook()
            ' Setting the tab before ShowJob makes the logbook open on its list instead of the
            ' default entry tab at index 0.
            If strStartup = "Grid" Then frmLog.tbCntrl.SelectedIndex = 1
            ShowJob(frmLog)
        ElseIf strStartup = "Query" Then
            ' Query opens the same logbook query dialogs as the Logbook report menu, so both paths
            ' stay in step.
            QueryReport("Logbook")
        End If
    End Sub

    Private Sub mnuCommanders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCommanders.Click
        ' Each menu item passes a fresh form, so every job window starts from its Load handler
        ' with nothing left over from an earlier visit.
        ShowJob(New frmCommanders())
    End Sub

    Private Sub mnuCoPilots_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCoPilots.Click
        ShowJob(New frmCoPilots())
    End Sub

    Private Sub mnuBIF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBIF.Click
        ShowJob(New frmBIF())
    End Sub

    Private Sub mnuLogEntries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogEntries.Click
        ShowJob(New frmLogbook())
    End Sub

    Private Sub mnuAircraft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAircraft.Click
        ShowJob(New frmAircraft())
    End Sub

    Private Sub mnuSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup.Click
        ShowJob(New frmSetup())
    End Sub

    Private Sub mnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegister.Click
        ShowJob(New frmRegister())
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
        ' The filter's pattern is the exact file name, so the dialog lists only files named
        ' eLog.txt.
        dlg.Filter = "eLog.txt|eLog.txt"
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' The date is kept as the typed string; a cancelled InputBox returns an empty string,
        ' which IsDate rejects just like unreadable text.
        Dim strDate As String = InputBox("Import the logbook entries dated on or after (dd MMM yyyy):", "Import eLog.txt")
        ' Nothing is imported unless both a file and a valid date were given.
        If IsDate(strDate) Then ImportData(strDate, dlg.FileName)
    End Sub

    Private Sub mnuImportMDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportMDB.Click
        basImportPreviousMDB()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub mnuLogbookReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogbookReport.Click
        ' These three report menus differ only in the name passed, which QueryReport uses to
        ' choose the report.
        QueryReport("Logbook")
    End Sub

    Private Sub mnuPeriod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPeriod.Click
        QueryReport("Period")
    End Sub

    Private Sub mnuCareer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCareer.Click
        QueryReport("Career")
    End Sub

    Private Sub mnuCAA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCAA.Click
        ShowJob(New frmCAA())
    End Sub

    Private Sub mnuCAApage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCAApage2.Click
        ' These two open the report window straight away, with no query dialog, naming the layout
        ' to show.
        ShowJob(New frmReports(Nothing, "CAArenewal_2"))
    End Sub

    Private Sub mnuEndorsement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEndorsement.Click
        ShowJob(New frmReports(Nothing, "Endorsement"))
    End Sub
End Class
