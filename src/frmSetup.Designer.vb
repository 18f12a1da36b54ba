<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetup))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optQuery = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optForm = New System.Windows.Forms.RadioButton()
        Me.optGrid = New System.Windows.Forms.RadioButton()
        Me.optBlank = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optDateToday = New System.Windows.Forms.RadioButton()
        Me.optAutoDate = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optBlankDetails = New System.Windows.Forms.RadioButton()
        Me.optAutoDetails = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.btnSave = New System.Windows.Forms.ToolBarButton()
        Me.btnExit = New System.Windows.Forms.ToolBarButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optGreyYes = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbDecimals = New System.Windows.Forms.ComboBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.optQuery)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.optForm)
        Me.Panel1.Controls.Add(Me.optGrid)
        Me.Panel1.Controls.Add(Me.optBlank)
        Me.Panel1.Location = New System.Drawing.Point(7, 50)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(293, 132)
        Me.Panel1.TabIndex = 0
        '
        'optQuery
        '
        Me.optQuery.Location = New System.Drawing.Point(7, 102)
        Me.optQuery.Name = "optQuery"
        Me.optQuery.Size = New System.Drawing.Size(280, 21)
        Me.optQuery.TabIndex = 4
        Me.optQuery.Text = "At startup, show the eLogbook data query interface"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(214, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "How does eLogbook start up?"
        '
        'optForm
        '
        Me.optForm.Location = New System.Drawing.Point(7, 79)
        Me.optForm.Name = "optForm"
        Me.optForm.Size = New System.Drawing.Size(260, 21)
        Me.optForm.TabIndex = 3
        Me.optForm.Text = "At startup, show the eLogbook data entry form"
        '
        'optGrid
        '
        Me.optGrid.Location = New System.Drawing.Point(7, 55)
        Me.optGrid.Name = "optGrid"
        Me.optGrid.Size = New System.Drawing.Size(266, 21)
        Me.optGrid.TabIndex = 2
        Me.optGrid.Text = "At startup, show a datgrid view of your eLogbook"
        '
        'optBlank
        '
        Me.optBlank.Location = New System.Drawing.Point(7, 32)
        Me.optBlank.Name = "optBlank"
        Me.optBlank.Size = New System.Drawing.Size(226, 21)
        Me.optBlank.TabIndex = 1
        Me.optBlank.Text = "At startup, show a blank screen"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.optDateToday)
        Me.Panel2.Controls.Add(Me.optAutoDate)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Location = New System.Drawing.Point(7, 187)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(293, 87)
        Me.Panel2.TabIndex = 1
        '
        'optDateToday
        '
        Me.optDateToday.Location = New System.Drawing.Point(7, 55)
        Me.optDateToday.Name = "optDateToday"
        Me.optDateToday.Size = New System.Drawing.Size(153, 21)
        Me.optDateToday.TabIndex = 3
        Me.optDateToday.Text = "Is the current day's date"
        '
        'optAutoDate
        '
        Me.optAutoDate.Location = New System.Drawing.Point(7, 29)
        Me.optAutoDate.Name = "optAutoDate"
        Me.optAutoDate.Size = New System.Drawing.Size(280, 21)
        Me.optAutoDate.TabIndex = 1
        Me.optAutoDate.Text = "Is the same as previous entry"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(193, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Date for a new eLogbook entry:"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.optBlankDetails)
        Me.Panel3.Controls.Add(Me.optAutoDetails)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Location = New System.Drawing.Point(306, 50)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(293, 87)
        Me.Panel3.TabIndex = 2
        '
        'optBlankDetails
        '
        Me.optBlankDetails.Location = New System.Drawing.Point(7, 55)
        Me.optBlankDetails.Name = "optBlankDetails"
        Me.optBlankDetails.Size = New System.Drawing.Size(86, 21)
        Me.optBlankDetails.TabIndex = 2
        Me.optBlankDetails.Text = "Is left blank"
        '
        'optAutoDetails
        '
        Me.optAutoDetails.Location = New System.Drawing.Point(7, 28)
        Me.optAutoDetails.Name = "optAutoDetails"
        Me.optAutoDetails.Size = New System.Drawing.Size(260, 21)
        Me.optAutoDetails.TabIndex = 1
        Me.optAutoDetails.Text = "Carries on from the previous entry"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(180, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Details for a new eLogbook entry:"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnSave, Me.btnExit})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(72, 39)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(621, 42)
        Me.ToolBar1.TabIndex = 3
        '
        'btnSave
        '
        Me.btnSave.ImageIndex = 0
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "Save"
        Me.btnSave.ToolTipText = "Save settings"
        '
        'btnExit
        '
        Me.btnExit.ImageIndex = 1
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Text = "Exit"
        Me.btnExit.ToolTipText = "CLose this form"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.optGreyYes)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Location = New System.Drawing.Point(306, 143)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(293, 48)
        Me.Panel4.TabIndex = 4
        '
        'optGreyYes
        '
        Me.optGreyYes.Location = New System.Drawing.Point(8, 22)
        Me.optGreyYes.Name = "optGreyYes"
        Me.optGreyYes.Size = New System.Drawing.Size(232, 24)
        Me.optGreyYes.TabIndex = 2
        Me.optGreyYes.Text = "Print grey shaded lines"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(256, 20)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "eLogbook reports:"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.Control
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.cmbDecimals)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Location = New System.Drawing.Point(306, 197)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(293, 77)
        Me.Panel5.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(244, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Decimal places in the  eLogbook printout:"
        '
        'cmbDecimals
        '
        Me.cmbDecimals.FormattingEnabled = True
        Me.cmbDecimals.Items.AddRange(New Object() {"One", "Two"})
        Me.cmbDecimals.Location = New System.Drawing.Point(11, 33)
        Me.cmbDecimals.Name = "cmbDecimals"
        Me.cmbDecimals.Size = New System.Drawing.Size(97, 21)
        Me.cmbDecimals.TabIndex = 1
        '
        'frmSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(621, 293)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setup"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optBlank As System.Windows.Forms.RadioButton
    Friend WithEvents optGrid As System.Windows.Forms.RadioButton
    Friend WithEvents optForm As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents optAutoDate As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents optAutoDetails As System.Windows.Forms.RadioButton
    Friend WithEvents optBlankDetails As System.Windows.Forms.RadioButton
    Friend WithEvents optDateToday As System.Windows.Forms.RadioButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents btnSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents optQuery As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents cmbDecimals As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents optGreyYes As System.Windows.Forms.CheckBox
End Class
