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
End Class
