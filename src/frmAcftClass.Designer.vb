Partial Public Class frmAcftClass
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents chkLandplane As System.Windows.Forms.CheckBox
    Friend WithEvents chkHelicopter As System.Windows.Forms.CheckBox
    Friend WithEvents chkSimulator As System.Windows.Forms.CheckBox
    Friend WithEvents chkMicrolight As System.Windows.Forms.CheckBox
    Friend WithEvents chkGyro As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents btnSubmit As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkSeaplane As System.Windows.Forms.CheckBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAcftClass))
        Me.chkLandplane = New System.Windows.Forms.CheckBox
        Me.chkHelicopter = New System.Windows.Forms.CheckBox
        Me.chkSimulator = New System.Windows.Forms.CheckBox
        Me.chkMicrolight = New System.Windows.Forms.CheckBox
        Me.chkGyro = New System.Windows.Forms.CheckBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btnSubmit = New System.Windows.Forms.ToolBarButton
        Me.btnExit = New System.Windows.Forms.ToolBarButton
        Me.chkSeaplane = New System.Windows.Forms.CheckBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'chkLandplane
        '
        Me.chkLandplane.Checked = True
        Me.chkLandplane.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLandplane.Location = New System.Drawing.Point(47, 62)
        Me.chkLandplane.Name = "chkLandplane"
        Me.chkLandplane.Size = New System.Drawing.Size(100, 21)
        Me.chkLandplane.TabIndex = 0
        Me.chkLandplane.Text = "Landplane"
        '
        'chkHelicopter
        '
        Me.chkHelicopter.Checked = True
        Me.chkHelicopter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHelicopter.Location = New System.Drawing.Point(47, 89)
        Me.chkHelicopter.Name = "chkHelicopter"
        Me.chkHelicopter.Size = New System.Drawing.Size(86, 21)
        Me.chkHelicopter.TabIndex = 1
        Me.chkHelicopter.Text = "Helicopter"
        '
        'chkSimulator
        '
        Me.chkSimulator.Checked = True
        Me.chkSimulator.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSimulator.Location = New System.Drawing.Point(47, 116)
        Me.chkSimulator.Name = "chkSimulator"
        Me.chkSimulator.Size = New System.Drawing.Size(86, 21)
        Me.chkSimulator.TabIndex = 2
        Me.chkSimulator.Text = "Simulator"
        '
        'chkMicrolight
        '
        Me.chkMicrolight.Checked = True
        Me.chkMicrolight.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMicrolight.Location = New System.Drawing.Point(47, 143)
        Me.chkMicrolight.Name = "chkMicrolight"
        Me.chkMicrolight.Size = New System.Drawing.Size(86, 20)
        Me.chkMicrolight.TabIndex = 3
        Me.chkMicrolight.Text = "Microlight"
        '
        'chkGyro
        '
        Me.chkGyro.Checked = True
        Me.chkGyro.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGyro.Location = New System.Drawing.Point(47, 169)
        Me.chkGyro.Name = "chkGyro"
        Me.chkGyro.Size = New System.Drawing.Size(86, 21)
        Me.chkGyro.TabIndex = 4
        Me.chkGyro.Text = "Gyrocopter"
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
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnSubmit, Me.btnExit})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(72, 39)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(184, 42)
        Me.ToolBar1.TabIndex = 5
        '
        'btnSubmit
        '
        Me.btnSubmit.ImageIndex = 1
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.ToolTipText = "Submit aircraft classes for report"
        '
        'btnExit
        '
        Me.btnExit.ImageIndex = 0
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Text = "Exit"
        Me.btnExit.ToolTipText = "Close this form"
        '
        'chkSeaplane
        '
        Me.chkSeaplane.Checked = True
        Me.chkSeaplane.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSeaplane.Location = New System.Drawing.Point(47, 196)
        Me.chkSeaplane.Name = "chkSeaplane"
        Me.chkSeaplane.Size = New System.Drawing.Size(86, 21)
        Me.chkSeaplane.TabIndex = 6
        Me.chkSeaplane.Text = "Seaplane"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(7, 42)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(83, 20)
        Me.lblStatus.TabIndex = 7
        Me.lblStatus.Visible = False
        '
        'frmAcftClass
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(184, 227)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.chkSeaplane)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.chkGyro)
        Me.Controls.Add(Me.chkMicrolight)
        Me.Controls.Add(Me.chkSimulator)
        Me.Controls.Add(Me.chkHelicopter)
        Me.Controls.Add(Me.chkLandplane)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAcftClass"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aircraft Class"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
