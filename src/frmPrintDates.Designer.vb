Partial Class frmPrintDates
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
    Friend WithEvents datFrom As System.Windows.Forms.TextBox
    Friend WithEvents datTo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Cal2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents btnPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSix As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnTwelve As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnExit As System.Windows.Forms.ToolBarButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPrintDates))
        Me.datFrom = New System.Windows.Forms.TextBox()
        Me.datTo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.DateTimePicker()
        Me.Cal2 = New System.Windows.Forms.DateTimePicker()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.btnPrint = New System.Windows.Forms.ToolBarButton()
        Me.btnSix = New System.Windows.Forms.ToolBarButton()
        Me.btnTwelve = New System.Windows.Forms.ToolBarButton()
        Me.btnExit = New System.Windows.Forms.ToolBarButton()
        Me.SuspendLayout()
        '
        'datFrom
        '
        Me.datFrom.Location = New System.Drawing.Point(160, 89)
        Me.datFrom.Name = "datFrom"
        Me.datFrom.TabIndex = 0
        Me.datFrom.Text = ""
        '
        'datTo
        '
        Me.datTo.Location = New System.Drawing.Point(160, 121)
        Me.datTo.Name = "datTo"
        Me.datTo.TabIndex = 1
        Me.datTo.Text = ""
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(96, 89)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "From"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(96, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 23)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "To"
        '
        'Cal1
        '
        Me.Cal1.Location = New System.Drawing.Point(160, 89)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.Size = New System.Drawing.Size(120, 22)
        Me.Cal1.TabIndex = 8
        '
        'Cal2
        '
        Me.Cal2.Location = New System.Drawing.Point(160, 121)
        Me.Cal2.Name = "Cal2"
        Me.Cal2.Size = New System.Drawing.Size(120, 22)
        Me.Cal2.TabIndex = 9
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnPrint, Me.btnSix, Me.btnTwelve, Me.btnExit})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(72, 39)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(422, 45)
        Me.ToolBar1.TabIndex = 10
        '
        'btnPrint
        '
        Me.btnPrint.ImageIndex = 0
        Me.btnPrint.Text = "Print"
        Me.btnPrint.ToolTipText = "Print out report to screen"
        '
        'btnSix
        '
        Me.btnSix.ImageIndex = 2
        Me.btnSix.Text = "6 Months"
        Me.btnSix.ToolTipText = "Last six month period"
        '
        'btnTwelve
        '
        Me.btnTwelve.ImageIndex = 2
        Me.btnTwelve.Text = "12 Months"
        Me.btnTwelve.ToolTipText = "Last twelve month period"
        '
        'btnExit
        '
        Me.btnExit.ImageIndex = 1
        Me.btnExit.Text = "Cancel"
        Me.btnExit.ToolTipText = "Close this form and cancel"
        '
        'frmPrintDates
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(422, 205)
        Me.ControlBox = False
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.datTo)
        Me.Controls.Add(Me.datFrom)
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.Cal2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintDates"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter print range"
        Me.ResumeLayout(False)

    End Sub

End Class
