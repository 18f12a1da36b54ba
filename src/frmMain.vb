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
