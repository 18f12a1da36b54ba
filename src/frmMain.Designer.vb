<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuSetup = New System.Windows.Forms.MenuItem()
        Me.mnuRegister = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.mnuLogbook = New System.Windows.Forms.MenuItem()
        Me.mnuCommanders = New System.Windows.Forms.MenuItem()
        Me.mnuCoPilots = New System.Windows.Forms.MenuItem()
        Me.mnuBIF = New System.Windows.Forms.MenuItem()
        Me.mnuLogEntries = New System.Windows.Forms.MenuItem()
        Me.mnuAircraft = New System.Windows.Forms.MenuItem()
        Me.mnuReports = New System.Windows.Forms.MenuItem()
        Me.mnuLogbookReport = New System.Windows.Forms.MenuItem()
        Me.mnuPeriod = New System.Windows.Forms.MenuItem()
        Me.mnuCareer = New System.Windows.Forms.MenuItem()
        Me.mnuCAA = New System.Windows.Forms.MenuItem()
        Me.mnuCAApage2 = New System.Windows.Forms.MenuItem()
        Me.mnuEndorsement = New System.Windows.Forms.MenuItem()
        Me.mnuData = New System.Windows.Forms.MenuItem()
        Me.mnuBackup = New System.Windows.Forms.MenuItem()
        Me.mnuImportTxt = New System.Windows.Forms.MenuItem()
        Me.mnuImportMDB = New System.Windows.Forms.MenuItem()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuLogbook, Me.mnuReports, Me.mnuData})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetup, Me.mnuRegister, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuSetup
        '
        Me.mnuSetup.Index = 0
        Me.mnuSetup.Text = "&Setup"
        '
        'mnuRegister
        '
        Me.mnuRegister.Index = 1
        Me.mnuRegister.Text = "&Register"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 2
        Me.mnuExit.Text = "E&xit"
        '
        'mnuLogbook
        '
        Me.mnuLogbook.Index = 1
        Me.mnuLogbook.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCommanders, Me.mnuCoPilots, Me.mnuBIF, Me.mnuLogEntries, Me.mnuAircraft})
        Me.mnuLogbook.Text = "&Logbook"
        '
        'mnuCommanders
        '
        Me.mnuCommanders.Index = 0
        Me.mnuCommanders.Text = "&Commanders"
        '
        'mnuCoPilots
        '
        Me.mnuCoPilots.Index = 1
        Me.mnuCoPilots.Text = "C&o-pilots"
        '
        'mnuBIF
        '
        Me.mnuBIF.Index = 2
        Me.mnuBIF.Text = "&Brought-forward hours"
        '
        'mnuLogEntries
        '
        Me.mnuLogEntries.Index = 3
        Me.mnuLogEntries.Text = "&Logbook entries"
        '
        'mnuAircraft
        '
        Me.mnuAircraft.Index = 4
        Me.mnuAircraft.Text = "&Aircraft"
        '
        'mnuReports
        '
        Me.mnuReports.Index = 2
        Me.mnuReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLogbookReport, Me.mnuPeriod, Me.mnuCareer, Me.mnuCAA, Me.mnuCAApage2, Me.mnuEndorsement})
        Me.mnuReports.Text = "&Reports"
        '
        'mnuLogbookReport
        '
        Me.mnuLogbookReport.Index = 0
        Me.mnuLogbookReport.Text = "Logbook &printout"
        '
        'mnuPeriod
        '
        Me.mnuPeriod.Index = 1
        Me.mnuPeriod.Text = "&Period summary"
        '
        'mnuCareer
        '
        Me.mnuCareer.Index = 2
        Me.mnuCareer.Text = "&Career summary"
        '
        'mnuCAA
        '
        Me.mnuCAA.Index = 3
        Me.mnuCAA.Text = "&Licence renewal"
        '
        'mnuCAApage2
        '
        Me.mnuCAApage2.Index = 4
        Me.mnuCAApage2.Text = "Renewal page &2"
        '
        'mnuEndorsement
        '
        Me.mnuEndorsement.Index = 5
        Me.mnuEndorsement.Text = "&Endorsements"
        '
        'mnuData
        '
        Me.mnuData.Index = 3
        Me.mnuData.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuBackup, Me.mnuImportTxt, Me.mnuImportMDB})
        Me.mnuData.Text = "&Data"
        '
        'mnuBackup
        '
        Me.mnuBackup.Index = 0
        Me.mnuBackup.Text = "&Backup to eLog.txt"
        '
        'mnuImportTxt
        '
        Me.mnuImportTxt.Index = 1
        Me.mnuImportTxt.Text = "&Import eLog.txt"
        '
        'mnuImportMDB
        '
        Me.mnuImportMDB.Index = 2
        Me.mnuImportMDB.Text = "Import &earlier eLogbook"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(640, 400)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "eLogbook"

    End Sub
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRegister As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLogbook As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCommanders As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCoPilots As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBIF As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLogEntries As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAircraft As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLogbookReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPeriod As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCareer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCAA As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCAApage2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEndorsement As System.Windows.Forms.MenuItem
    Friend WithEvents mnuData As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBackup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportTxt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportMDB As System.Windows.Forms.MenuItem
End Class
