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
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.mnuLogbook = New System.Windows.Forms.MenuItem()
        Me.mnuCommanders = New System.Windows.Forms.MenuItem()
        Me.mnuCoPilots = New System.Windows.Forms.MenuItem()
        Me.mnuBIF = New System.Windows.Forms.MenuItem()
        Me.mnuData = New System.Windows.Forms.MenuItem()
        Me.mnuBackup = New System.Windows.Forms.MenuItem()
        Me.mnuImportTxt = New System.Windows.Forms.MenuItem()
        Me.mnuImportMDB = New System.Windows.Forms.MenuItem()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuLogbook})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSetup, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuSetup
        '
        Me.mnuSetup.Index = 0
        Me.mnuSetup.Text = "&Setup"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 1
        Me.mnuExit.Text = "E&xit"
        '
        'mnuLogbook
        '
        Me.mnuLogbook.Index = 1
        Me.mnuLogbook.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCommanders, Me.mnuCoPilots, Me.mnuBIF})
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
        'mnuData
        '
        Me.MainMenu1.MenuItems.Add(Me.mnuData)
        Me.mnuData.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuBackup, Me.mnuImportTxt, Me.mnuImportMDB})
        Me.mnuData.Text = "&Data"
        Me.mnuBackup.Text = "&Backup to eLog.txt"
        Me.mnuImportTxt.Text = "&Import eLog.txt"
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
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLogbook As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCommanders As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCoPilots As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBIF As System.Windows.Forms.MenuItem
    Friend WithEvents mnuData As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBackup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportTxt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportMDB As System.Windows.Forms.MenuItem
End Class
