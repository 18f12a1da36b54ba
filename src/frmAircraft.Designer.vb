<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAircraft
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lstview As System.Windows.Forms.ListView
    Friend WithEvents colReg As System.Windows.Forms.ColumnHeader
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtOrgReg As System.Windows.Forms.TextBox
    Friend WithEvents txtReg As System.Windows.Forms.TextBox
    Friend WithEvents txtMake As System.Windows.Forms.TextBox
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents cmbClass As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEngine As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkMulti As System.Windows.Forms.CheckBox
    Friend WithEvents chkRetract As System.Windows.Forms.CheckBox
    Friend WithEvents chkTailwheel As System.Windows.Forms.CheckBox
    Friend WithEvents chkArchive As System.Windows.Forms.CheckBox
    Friend WithEvents EP1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents btnAddNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnDeleteRecord As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnFilter As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnExit As System.Windows.Forms.ToolBarButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAircraft))
        Me.lstview = New System.Windows.Forms.ListView
        Me.colReg = New System.Windows.Forms.ColumnHeader
        Me.colType = New System.Windows.Forms.ColumnHeader
        Me.txtOrgReg = New System.Windows.Forms.TextBox
        Me.txtReg = New System.Windows.Forms.TextBox
        Me.txtMake = New System.Windows.Forms.TextBox
        Me.txtType = New System.Windows.Forms.TextBox
        Me.cmbClass = New System.Windows.Forms.ComboBox
        Me.cmbEngine = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkMulti = New System.Windows.Forms.CheckBox
        Me.chkRetract = New System.Windows.Forms.CheckBox
        Me.chkTailwheel = New System.Windows.Forms.CheckBox
        Me.chkArchive = New System.Windows.Forms.CheckBox
        Me.EP1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btnAddNew = New System.Windows.Forms.ToolBarButton
        Me.btnDeleteRecord = New System.Windows.Forms.ToolBarButton
        Me.btnSave = New System.Windows.Forms.ToolBarButton
        Me.btnFilter = New System.Windows.Forms.ToolBarButton
        Me.btnExit = New System.Windows.Forms.ToolBarButton
        CType(Me.EP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstview
        '
        Me.lstview.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colReg, Me.colType})
        Me.lstview.FullRowSelect = True
        Me.lstview.Location = New System.Drawing.Point(420, 49)
        Me.lstview.MultiSelect = False
        Me.lstview.Name = "lstview"
        Me.lstview.Size = New System.Drawing.Size(233, 298)
        Me.lstview.TabIndex = 10
        Me.lstview.UseCompatibleStateImageBehavior = False
        Me.lstview.View = System.Windows.Forms.View.Details
        '
        'colReg
        '
        Me.colReg.Text = "Registration"
        Me.colReg.Width = 100
        '
        'colType
        '
        Me.colType.Text = "Type"
        Me.colType.Width = 110
        '
        'txtOrgReg
        '
        Me.txtOrgReg.Location = New System.Drawing.Point(433, 257)
        Me.txtOrgReg.Name = "txtOrgReg"
        Me.txtOrgReg.Size = New System.Drawing.Size(27, 23)
        Me.txtOrgReg.TabIndex = 20
        Me.txtOrgReg.Visible = False
        '
        'txtReg
        '
        Me.txtReg.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReg.Location = New System.Drawing.Point(140, 62)
        Me.txtReg.Name = "txtReg"
        Me.txtReg.Size = New System.Drawing.Size(130, 23)
        Me.txtReg.TabIndex = 1
        '
        'txtMake
        '
        Me.txtMake.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMake.Location = New System.Drawing.Point(140, 97)
        Me.txtMake.Name = "txtMake"
        Me.txtMake.Size = New System.Drawing.Size(200, 23)
        Me.txtMake.TabIndex = 2
        '
        'txtType
        '
        Me.txtType.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType.Location = New System.Drawing.Point(140, 132)
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(200, 23)
        Me.txtType.TabIndex = 3
        '
        'cmbClass
        '
        Me.cmbClass.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbClass.Items.AddRange(New Object() {"Landplane", "Simulator", "Helicopter", "Seaplane", "Gyrocopter", "Microlight"})
        Me.cmbClass.Location = New System.Drawing.Point(140, 167)
        Me.cmbClass.Name = "cmbClass"
        Me.cmbClass.Size = New System.Drawing.Size(130, 25)
        Me.cmbClass.TabIndex = 4
        '
        'cmbEngine
        '
        Me.cmbEngine.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEngine.Items.AddRange(New Object() {"Piston", "Jet", "Turbine", "Turbo Prop"})
        Me.cmbEngine.Location = New System.Drawing.Point(140, 202)
        Me.cmbEngine.Name = "cmbEngine"
        Me.cmbEngine.Size = New System.Drawing.Size(130, 25)
        Me.cmbEngine.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 20)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Registration"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(40, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 20)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Make"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(40, 135)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 20)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Type"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(40, 170)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 20)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Class"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(40, 205)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 20)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Engine"
        '
        'chkMulti
        '
        Me.chkMulti.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMulti.Location = New System.Drawing.Point(40, 245)
        Me.chkMulti.Name = "chkMulti"
        Me.chkMulti.Size = New System.Drawing.Size(150, 20)
        Me.chkMulti.TabIndex = 6
        Me.chkMulti.Text = "Multi engine"
        '
        'chkRetract
        '
        Me.chkRetract.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRetract.Location = New System.Drawing.Point(40, 270)
        Me.chkRetract.Name = "chkRetract"
        Me.chkRetract.Size = New System.Drawing.Size(150, 20)
        Me.chkRetract.TabIndex = 7
        Me.chkRetract.Text = "Retractable"
        '
        'chkTailwheel
        '
        Me.chkTailwheel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTailwheel.Location = New System.Drawing.Point(40, 295)
        Me.chkTailwheel.Name = "chkTailwheel"
        Me.chkTailwheel.Size = New System.Drawing.Size(150, 20)
        Me.chkTailwheel.TabIndex = 8
        Me.chkTailwheel.Text = "Tailwheel"
        '
        'chkArchive
        '
        Me.chkArchive.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkArchive.Location = New System.Drawing.Point(40, 320)
        Me.chkArchive.Name = "chkArchive"
        Me.chkArchive.Size = New System.Drawing.Size(150, 20)
        Me.chkArchive.TabIndex = 9
        Me.chkArchive.Text = "Archive"
        '
        'EP1
        '
        Me.EP1.ContainerControl = Me
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnAddNew, Me.btnDeleteRecord, Me.btnSave, Me.btnFilter, Me.btnExit})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(72, 39)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(680, 42)
        Me.ToolBar1.TabIndex = 30
        '
        'btnAddNew
        '
        Me.btnAddNew.ImageIndex = 0
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Text = "New"
        Me.btnAddNew.ToolTipText = "Add a new aircraft"
        '
        'btnDeleteRecord
        '
        Me.btnDeleteRecord.ImageIndex = 2
        Me.btnDeleteRecord.Name = "btnDeleteRecord"
        Me.btnDeleteRecord.Text = "Delete"
        Me.btnDeleteRecord.ToolTipText = "Delete the current aircraft"
        '
        'btnSave
        '
        Me.btnSave.ImageIndex = 4
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "Save"
        Me.btnSave.ToolTipText = "Save the current aircraft"
        '
        'btnFilter
        '
        Me.btnFilter.ImageIndex = 3
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Pushed = True
        Me.btnFilter.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.btnFilter.Text = "Filter"
        Me.btnFilter.ToolTipText = "Filter out archived aircraft"
        '
        'btnExit
        '
        Me.btnExit.ImageIndex = 1
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Text = "Exit"
        Me.btnExit.ToolTipText = "Close this form"
        '
        'frmAircraft
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(680, 380)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.txtOrgReg)
        Me.Controls.Add(Me.txtReg)
        Me.Controls.Add(Me.txtMake)
        Me.Controls.Add(Me.txtType)
        Me.Controls.Add(Me.cmbClass)
        Me.Controls.Add(Me.cmbEngine)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkMulti)
        Me.Controls.Add(Me.chkRetract)
        Me.Controls.Add(Me.chkTailwheel)
        Me.Controls.Add(Me.chkArchive)
        Me.Controls.Add(Me.lstview)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAircraft"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aircraft"
        CType(Me.EP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
