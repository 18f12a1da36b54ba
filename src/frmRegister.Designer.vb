Partial Class frmRegister
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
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
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents btnExit As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnSave As System.Windows.Forms.ToolBarButton
	Friend WithEvents lblRegistered As System.Windows.Forms.Label
	Friend WithEvents txtCode As System.Windows.Forms.TextBox
	Friend WithEvents lblSerial As System.Windows.Forms.Label
	Friend WithEvents lblUnique As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents btnRegister As System.Windows.Forms.ToolBarButton
	Friend WithEvents txtOwner As System.Windows.Forms.TextBox
	Friend WithEvents txtLicense As System.Windows.Forms.TextBox
	Friend WithEvents txtemail As System.Windows.Forms.TextBox
	Friend WithEvents txtCel As System.Windows.Forms.TextBox
	Friend WithEvents Button1 As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegister))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btnRegister = New System.Windows.Forms.ToolBarButton
        Me.btnSave = New System.Windows.Forms.ToolBarButton
        Me.btnExit = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblRegistered = New System.Windows.Forms.Label
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.lblSerial = New System.Windows.Forms.Label
        Me.lblUnique = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtOwner = New System.Windows.Forms.TextBox
        Me.txtLicense = New System.Windows.Forms.TextBox
        Me.txtemail = New System.Windows.Forms.TextBox
        Me.txtCel = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 183)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(273, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "For any registration queries contact Jane:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 205)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "codes@elogbook.example"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 228)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(146, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "+27 00 555 0100"
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnRegister, Me.btnSave, Me.btnExit})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(76, 39)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(616, 42)
        Me.ToolBar1.TabIndex = 3
        '
        'btnRegister
        '
        Me.btnRegister.ImageIndex = 1
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Text = "Request"
        Me.btnRegister.ToolTipText = "Select to send your codes to the eLogbook server for registration"
        '
        'btnSave
        '
        Me.btnSave.ImageIndex = 2
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "Save"
        Me.btnSave.ToolTipText = "Save your given registration code"
        '
        'btnExit
        '
        Me.btnExit.ImageIndex = 0
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Text = "Exit"
        Me.btnExit.ToolTipText = "Close this form"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'lblRegistered
        '
        Me.lblRegistered.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegistered.Location = New System.Drawing.Point(7, 47)
        Me.lblRegistered.Name = "lblRegistered"
        Me.lblRegistered.Size = New System.Drawing.Size(280, 20)
        Me.lblRegistered.TabIndex = 7
        Me.lblRegistered.Text = "eLogbook has been succesfully registered"
        '
        'txtCode
        '
        Me.txtCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.Location = New System.Drawing.Point(340, 125)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(113, 21)
        Me.txtCode.TabIndex = 6
        '
        'lblSerial
        '
        Me.lblSerial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerial.Location = New System.Drawing.Point(280, 69)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(173, 20)
        Me.lblSerial.TabIndex = 8
        '
        'lblUnique
        '
        Me.lblUnique.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnique.Location = New System.Drawing.Point(280, 97)
        Me.lblUnique.Name = "lblUnique"
        Me.lblUnique.Size = New System.Drawing.Size(173, 20)
        Me.lblUnique.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(280, 125)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 20)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Code:"
        '
        'txtOwner
        '
        Me.txtOwner.Location = New System.Drawing.Point(7, 69)
        Me.txtOwner.Name = "txtOwner"
        Me.txtOwner.Size = New System.Drawing.Size(180, 20)
        Me.txtOwner.TabIndex = 11
        Me.txtOwner.Text = "<Registered User>"
        '
        'txtLicense
        '
        Me.txtLicense.Location = New System.Drawing.Point(7, 97)
        Me.txtLicense.Name = "txtLicense"
        Me.txtLicense.Size = New System.Drawing.Size(180, 20)
        Me.txtLicense.TabIndex = 12
        Me.txtLicense.Text = "<Pilot license number>"
        '
        'txtemail
        '
        Me.txtemail.Location = New System.Drawing.Point(7, 125)
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(180, 20)
        Me.txtemail.TabIndex = 13
        Me.txtemail.Text = "<email address>"
        '
        'txtCel
        '
        Me.txtCel.Location = New System.Drawing.Point(7, 153)
        Me.txtCel.Name = "txtCel"
        Me.txtCel.Size = New System.Drawing.Size(180, 20)
        Me.txtCel.TabIndex = 14
        Me.txtCel.Text = "<Mobile number>"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(253, 194)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(7, 7)
        Me.Button1.TabIndex = 15
        '
        'frmRegister
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(616, 302)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtCel)
        Me.Controls.Add(Me.txtemail)
        Me.Controls.Add(Me.txtLicense)
        Me.Controls.Add(Me.txtOwner)
        Me.Controls.Add(Me.lblRegistered)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblUnique)
        Me.Controls.Add(Me.lblSerial)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegister"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Register"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
