Partial Class frmCAA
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
    Friend WithEvents datApplication As System.Windows.Forms.TextBox
    Friend WithEvents datBirth As System.Windows.Forms.TextBox
    Friend WithEvents txtPostal As System.Windows.Forms.TextBox
    Friend WithEvents txtResidential As System.Windows.Forms.TextBox
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents txtemail As System.Windows.Forms.TextBox
    Friend WithEvents datMedical As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtLicense As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtNationality As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents datTest As System.Windows.Forms.TextBox
    Friend WithEvents Cal1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Cal2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Cal3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Cal4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnPrintIt As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtGender As System.Windows.Forms.ComboBox
    Friend WithEvents lstBox1 As System.Windows.Forms.ListBox
    Friend WithEvents lstView As System.Windows.Forms.ListView
    Friend WithEvents datExpiry As System.Windows.Forms.TextBox
    Friend WithEvents datPreviousTest As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Cal6 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Cal5 As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnPrint2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Cal7 As System.Windows.Forms.DateTimePicker
    Friend WithEvents datIssued As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtInstructGrade As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCAA))
        Me.datApplication = New System.Windows.Forms.TextBox
        Me.datBirth = New System.Windows.Forms.TextBox
        Me.txtPostal = New System.Windows.Forms.TextBox
        Me.txtResidential = New System.Windows.Forms.TextBox
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.txtemail = New System.Windows.Forms.TextBox
        Me.datTest = New System.Windows.Forms.TextBox
        Me.datMedical = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtLicense = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtNationality = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Cal1 = New System.Windows.Forms.DateTimePicker
        Me.Cal2 = New System.Windows.Forms.DateTimePicker
        Me.Cal3 = New System.Windows.Forms.DateTimePicker
        Me.Cal4 = New System.Windows.Forms.DateTimePicker
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btnPrintIt = New System.Windows.Forms.ToolBarButton
        Me.btnPrint2 = New System.Windows.Forms.ToolBarButton
        Me.btnSave = New System.Windows.Forms.ToolBarButton
        Me.btnHelp = New System.Windows.Forms.ToolBarButton
        Me.btnExit = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtGender = New System.Windows.Forms.ComboBox
        Me.txtInstructGrade = New System.Windows.Forms.ComboBox
        Me.lstBox1 = New System.Windows.Forms.ListBox
        Me.lstView = New System.Windows.Forms.ListView
        Me.datExpiry = New System.Windows.Forms.TextBox
        Me.datPreviousTest = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Cal6 = New System.Windows.Forms.DateTimePicker
        Me.Cal5 = New System.Windows.Forms.DateTimePicker
        Me.Label17 = New System.Windows.Forms.Label
        Me.Cal7 = New System.Windows.Forms.DateTimePicker
        Me.datIssued = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'datApplication
        '
        Me.datApplication.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datApplication.Location = New System.Drawing.Point(151, 240)
        Me.datApplication.Name = "datApplication"
        Me.datApplication.Size = New System.Drawing.Size(89, 21)
        Me.datApplication.TabIndex = 7
        '
        'datBirth
        '
        Me.datBirth.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datBirth.Location = New System.Drawing.Point(151, 352)
        Me.datBirth.Name = "datBirth"
        Me.datBirth.Size = New System.Drawing.Size(89, 21)
        Me.datBirth.TabIndex = 11
        '
        'txtPostal
        '
        Me.txtPostal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPostal.Location = New System.Drawing.Point(128, 473)
        Me.txtPostal.Name = "txtPostal"
        Me.txtPostal.Size = New System.Drawing.Size(359, 23)
        Me.txtPostal.TabIndex = 22
        '
        'txtResidential
        '
        Me.txtResidential.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResidential.Location = New System.Drawing.Point(128, 494)
        Me.txtResidential.Name = "txtResidential"
        Me.txtResidential.Size = New System.Drawing.Size(359, 23)
        Me.txtResidential.TabIndex = 23
        '
        'txtTel
        '
        Me.txtTel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTel.Location = New System.Drawing.Point(83, 103)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(174, 23)
        Me.txtTel.TabIndex = 2
        '
        'txtemail
        '
        Me.txtemail.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtemail.Location = New System.Drawing.Point(83, 130)
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(174, 23)
        Me.txtemail.TabIndex = 3
        '
        'datTest
        '
        Me.datTest.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datTest.Location = New System.Drawing.Point(151, 270)
        Me.datTest.Name = "datTest"
        Me.datTest.Size = New System.Drawing.Size(89, 21)
        Me.datTest.TabIndex = 8
        '
        'datMedical
        '
        Me.datMedical.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datMedical.Location = New System.Drawing.Point(151, 380)
        Me.datMedical.Name = "datMedical"
        Me.datMedical.Size = New System.Drawing.Size(89, 21)
        Me.datMedical.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 240)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Date application"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 356)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 19)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Date of birth"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(12, 384)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 20)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Medical expiry date"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(12, 275)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 20)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Date of flight test"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(12, 133)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 19)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "eMail"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(12, 105)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 20)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Telephone"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(12, 440)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 20)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Instructor grade"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(12, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 20)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "License"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(12, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 20)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Name"
        '
        'txtLicense
        '
        Me.txtLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLicense.Location = New System.Drawing.Point(83, 76)
        Me.txtLicense.Name = "txtLicense"
        Me.txtLicense.Size = New System.Drawing.Size(174, 23)
        Me.txtLicense.TabIndex = 1
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(83, 49)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(174, 23)
        Me.txtName.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(12, 411)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(120, 20)
        Me.Label10.TabIndex = 38
        Me.Label10.Text = "Gender"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(12, 188)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 20)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "Nationality"
        '
        'txtNationality
        '
        Me.txtNationality.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNationality.Location = New System.Drawing.Point(83, 184)
        Me.txtNationality.Name = "txtNationality"
        Me.txtNationality.Size = New System.Drawing.Size(174, 23)
        Me.txtNationality.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(12, 160)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 20)
        Me.Label12.TabIndex = 30
        Me.Label12.Text = "ID number"
        '
        'txtID
        '
        Me.txtID.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.Location = New System.Drawing.Point(83, 157)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(174, 23)
        Me.txtID.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(12, 473)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(107, 20)
        Me.Label13.TabIndex = 40
        Me.Label13.Text = "Postal address"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(12, 497)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(120, 20)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Physical address"
        '
        'Cal1
        '
        Me.Cal1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cal1.Location = New System.Drawing.Point(151, 241)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.Size = New System.Drawing.Size(106, 21)
        Me.Cal1.TabIndex = 7
        '
        'Cal2
        '
        Me.Cal2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cal2.Location = New System.Drawing.Point(151, 269)
        Me.Cal2.Name = "Cal2"
        Me.Cal2.Size = New System.Drawing.Size(106, 21)
        Me.Cal2.TabIndex = 9
        '
        'Cal3
        '
        Me.Cal3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cal3.Location = New System.Drawing.Point(151, 353)
        Me.Cal3.Name = "Cal3"
        Me.Cal3.Size = New System.Drawing.Size(106, 21)
        Me.Cal3.TabIndex = 15
        '
        'Cal4
        '
        Me.Cal4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cal4.Location = New System.Drawing.Point(151, 381)
        Me.Cal4.Name = "Cal4"
        Me.Cal4.Size = New System.Drawing.Size(106, 21)
        Me.Cal4.TabIndex = 17
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnPrintIt, Me.btnPrint2, Me.btnSave, Me.btnHelp, Me.btnExit})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(72, 39)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(516, 42)
        Me.ToolBar1.TabIndex = 34
        '
        'btnPrintIt
        '
        Me.btnPrintIt.ImageIndex = 0
        Me.btnPrintIt.Name = "btnPrintIt"
        Me.btnPrintIt.Text = "CA 61-05.02"
        Me.btnPrintIt.ToolTipText = "Print out the license renewal form"
        '
        'btnPrint2
        '
        Me.btnPrint2.ImageIndex = 0
        Me.btnPrint2.Name = "btnPrint2"
        Me.btnPrint2.Text = "CA 61-03.06"
        '
        'btnSave
        '
        Me.btnSave.ImageIndex = 4
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "Save"
        '
        'btnHelp
        '
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Text = "Help"
        '
        'btnExit
        '
        Me.btnExit.ImageIndex = 1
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
        Me.ImageList1.Images.SetKeyName(2, "DRAG1PG.ICO")
        Me.ImageList1.Images.SetKeyName(3, "QUESTION.ICO")
        Me.ImageList1.Images.SetKeyName(4, "save.ico")
        '
        'txtGender
        '
        Me.txtGender.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGender.Items.AddRange(New Object() {"Male", "Female"})
        Me.txtGender.Location = New System.Drawing.Point(151, 409)
        Me.txtGender.Name = "txtGender"
        Me.txtGender.Size = New System.Drawing.Size(106, 23)
        Me.txtGender.TabIndex = 13
        '
        'txtInstructGrade
        '
        Me.txtInstructGrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInstructGrade.Items.AddRange(New Object() {"I", "II", "III"})
        Me.txtInstructGrade.Location = New System.Drawing.Point(151, 439)
        Me.txtInstructGrade.Name = "txtInstructGrade"
        Me.txtInstructGrade.Size = New System.Drawing.Size(106, 21)
        Me.txtInstructGrade.TabIndex = 14
        '
        'lstBox1
        '
        Me.lstBox1.FormattingEnabled = True
        Me.lstBox1.Location = New System.Drawing.Point(296, 45)
        Me.lstBox1.Name = "lstBox1"
        Me.lstBox1.Size = New System.Drawing.Size(191, 30)
        Me.lstBox1.TabIndex = 24
        '
        'lstView
        '
        Me.lstView.Location = New System.Drawing.Point(296, 76)
        Me.lstView.Name = "lstView"
        Me.lstView.Size = New System.Drawing.Size(191, 375)
        Me.lstView.TabIndex = 25
        Me.lstView.UseCompatibleStateImageBehavior = False
        '
        'datExpiry
        '
        Me.datExpiry.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datExpiry.Location = New System.Drawing.Point(151, 325)
        Me.datExpiry.Name = "datExpiry"
        Me.datExpiry.Size = New System.Drawing.Size(89, 21)
        Me.datExpiry.TabIndex = 10
        '
        'datPreviousTest
        '
        Me.datPreviousTest.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datPreviousTest.Location = New System.Drawing.Point(151, 297)
        Me.datPreviousTest.Name = "datPreviousTest"
        Me.datPreviousTest.Size = New System.Drawing.Size(89, 21)
        Me.datPreviousTest.TabIndex = 9
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(12, 329)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(140, 20)
        Me.Label15.TabIndex = 35
        Me.Label15.Text = "License expiry date"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(12, 302)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(120, 19)
        Me.Label16.TabIndex = 34
        Me.Label16.Text = "Previous test"
        '
        'Cal6
        '
        Me.Cal6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cal6.Location = New System.Drawing.Point(151, 325)
        Me.Cal6.Name = "Cal6"
        Me.Cal6.Size = New System.Drawing.Size(106, 21)
        Me.Cal6.TabIndex = 13
        '
        'Cal5
        '
        Me.Cal5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cal5.Location = New System.Drawing.Point(151, 297)
        Me.Cal5.Name = "Cal5"
        Me.Cal5.Size = New System.Drawing.Size(106, 21)
        Me.Cal5.TabIndex = 11
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(12, 213)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(133, 20)
        Me.Label17.TabIndex = 41
        Me.Label17.Text = "Date license issued"
        '
        'Cal7
        '
        Me.Cal7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cal7.Location = New System.Drawing.Point(151, 213)
        Me.Cal7.Name = "Cal7"
        Me.Cal7.Size = New System.Drawing.Size(106, 21)
        Me.Cal7.TabIndex = 42
        '
        'datIssued
        '
        Me.datIssued.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datIssued.Location = New System.Drawing.Point(151, 214)
        Me.datIssued.Name = "datIssued"
        Me.datIssued.Size = New System.Drawing.Size(89, 21)
        Me.datIssued.TabIndex = 6
        '
        'frmCAA
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(516, 526)
        Me.ControlBox = False
        Me.Controls.Add(Me.datIssued)
        Me.Controls.Add(Me.Cal7)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.datExpiry)
        Me.Controls.Add(Me.datPreviousTest)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Cal6)
        Me.Controls.Add(Me.Cal5)
        Me.Controls.Add(Me.lstView)
        Me.Controls.Add(Me.lstBox1)
        Me.Controls.Add(Me.txtInstructGrade)
        Me.Controls.Add(Me.txtGender)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtNationality)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.txtLicense)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.datMedical)
        Me.Controls.Add(Me.datTest)
        Me.Controls.Add(Me.txtemail)
        Me.Controls.Add(Me.txtTel)
        Me.Controls.Add(Me.txtResidential)
        Me.Controls.Add(Me.txtPostal)
        Me.Controls.Add(Me.datBirth)
        Me.Controls.Add(Me.datApplication)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.Cal4)
        Me.Controls.Add(Me.Cal3)
        Me.Controls.Add(Me.Cal2)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label14)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCAA"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CAA License renewal"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
