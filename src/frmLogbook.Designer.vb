Partial Public Class frmLogbook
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
    Friend WithEvents tbCntrl As System.Windows.Forms.TabControl
    Friend WithEvents tbPg1 As System.Windows.Forms.TabPage
    Friend WithEvents tbPg2 As System.Windows.Forms.TabPage
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txtNightLdg As System.Windows.Forms.TextBox
    Friend WithEvents txtDayLdg As System.Windows.Forms.TextBox
    Friend WithEvents txtApproaches As System.Windows.Forms.TextBox
    Friend WithEvents txtNavAids As System.Windows.Forms.TextBox
    Friend WithEvents txtPlace As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtInstruct As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents labelPlaceHolder As System.Windows.Forms.Label
    Friend WithEvents cmbCapacity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbReg As System.Windows.Forms.ComboBox
    Friend WithEvents txtSim As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents txtRoute As System.Windows.Forms.TextBox
    Friend WithEvents txtNight As System.Windows.Forms.TextBox
    Friend WithEvents txtDay As System.Windows.Forms.TextBox
    Friend WithEvents txtIFR As System.Windows.Forms.TextBox
    Friend WithEvents cmbCommander As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCoP As System.Windows.Forms.ComboBox
    Friend WithEvents lstView As System.Windows.Forms.ListView
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chkPending As System.Windows.Forms.CheckBox
    Friend WithEvents chkAscending As System.Windows.Forms.CheckBox
    Friend WithEvents chkDescending As System.Windows.Forms.CheckBox
    Friend WithEvents grpNav As System.Windows.Forms.GroupBox
    Friend WithEvents btnNavFirst As System.Windows.Forms.Button
    Friend WithEvents btnNavPrev As System.Windows.Forms.Button
    Friend WithEvents lblNavLocation As System.Windows.Forms.Label
    Friend WithEvents btnNavNext As System.Windows.Forms.Button
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnReg As System.Windows.Forms.Button
    Friend WithEvents btnCap As System.Windows.Forms.Button
    Friend WithEvents btnCop As System.Windows.Forms.Button
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents btnAddNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnDel As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSaveR As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents btnVerify As System.Windows.Forms.ToolBarButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogbook))
        Me.tbCntrl = New System.Windows.Forms.TabControl()
        Me.tbPg1 = New System.Windows.Forms.TabPage()
        Me.lblType = New System.Windows.Forms.Label()
        Me.btnCap = New System.Windows.Forms.Button()
        Me.btnCop = New System.Windows.Forms.Button()
        Me.btnReg = New System.Windows.Forms.Button()
        Me.grpNav = New System.Windows.Forms.GroupBox()
        Me.btnNavFirst = New System.Windows.Forms.Button()
        Me.btnNavPrev = New System.Windows.Forms.Button()
        Me.lblNavLocation = New System.Windows.Forms.Label()
        Me.btnNavNext = New System.Windows.Forms.Button()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.chkPending = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtNightLdg = New System.Windows.Forms.TextBox()
        Me.txtDayLdg = New System.Windows.Forms.TextBox()
        Me.txtApproaches = New System.Windows.Forms.TextBox()
        Me.txtNavAids = New System.Windows.Forms.TextBox()
        Me.txtPlace = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtInstruct = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.labelPlaceHolder = New System.Windows.Forms.Label()
        Me.cmbCapacity = New System.Windows.Forms.ComboBox()
        Me.cmbReg = New System.Windows.Forms.ComboBox()
        Me.txtSim = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.txtRoute = New System.Windows.Forms.TextBox()
        Me.txtNight = New System.Windows.Forms.TextBox()
        Me.txtDay = New System.Windows.Forms.TextBox()
        Me.txtIFR = New System.Windows.Forms.TextBox()
        Me.cmbCommander = New System.Windows.Forms.ComboBox()
        Me.cmbCoP = New System.Windows.Forms.ComboBox()
        Me.tbPg2 = New System.Windows.Forms.TabPage()
        Me.btnAll = New System.Windows.Forms.Button()
        Me.lstView = New System.Windows.Forms.ListView()
        Me.chkAscending = New System.Windows.Forms.CheckBox()
        Me.chkDescending = New System.Windows.Forms.CheckBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.btnAddNew = New System.Windows.Forms.ToolBarButton()
        Me.btnDel = New System.Windows.Forms.ToolBarButton()
        Me.btnSaveR = New System.Windows.Forms.ToolBarButton()
        Me.btnVerify = New System.Windows.Forms.ToolBarButton()
        Me.btnExit = New System.Windows.Forms.ToolBarButton()
        Me.lblSummary = New System.Windows.Forms.Label()
        Me.tbCntrl.SuspendLayout()
        Me.tbPg1.SuspendLayout()
        Me.grpNav.SuspendLayout()
        Me.tbPg2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbCntrl
        '
        Me.tbCntrl.Controls.Add(Me.tbPg1)
        Me.tbCntrl.Controls.Add(Me.tbPg2)
        Me.tbCntrl.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbCntrl.ImageList = Me.ImageList1
        Me.tbCntrl.Location = New System.Drawing.Point(20, 69)
        Me.tbCntrl.Name = "tbCntrl"
        Me.tbCntrl.SelectedIndex = 0
        Me.tbCntrl.Size = New System.Drawing.Size(633, 319)
        Me.tbCntrl.TabIndex = 0
        '
        'tbPg1
        '
        Me.tbPg1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tbPg1.Controls.Add(Me.lblType)
        Me.tbPg1.Controls.Add(Me.btnCap)
        Me.tbPg1.Controls.Add(Me.btnCop)
        Me.tbPg1.Controls.Add(Me.btnReg)
        Me.tbPg1.Controls.Add(Me.grpNav)
        Me.tbPg1.Controls.Add(Me.chkPending)
        Me.tbPg1.Controls.Add(Me.Label18)
        Me.tbPg1.Controls.Add(Me.Label17)
        Me.tbPg1.Controls.Add(Me.Label16)
        Me.tbPg1.Controls.Add(Me.Label15)
        Me.tbPg1.Controls.Add(Me.Label14)
        Me.tbPg1.Controls.Add(Me.txtNightLdg)
        Me.tbPg1.Controls.Add(Me.txtDayLdg)
        Me.tbPg1.Controls.Add(Me.txtApproaches)
        Me.tbPg1.Controls.Add(Me.txtNavAids)
        Me.tbPg1.Controls.Add(Me.txtPlace)
        Me.tbPg1.Controls.Add(Me.Label9)
        Me.tbPg1.Controls.Add(Me.Label8)
        Me.tbPg1.Controls.Add(Me.Label7)
        Me.tbPg1.Controls.Add(Me.Label6)
        Me.tbPg1.Controls.Add(Me.Label5)
        Me.tbPg1.Controls.Add(Me.txtNotes)
        Me.tbPg1.Controls.Add(Me.Label11)
        Me.tbPg1.Controls.Add(Me.txtInstruct)
        Me.tbPg1.Controls.Add(Me.Label10)
        Me.tbPg1.Controls.Add(Me.txtDate)
        Me.tbPg1.Controls.Add(Me.Label4)
        Me.tbPg1.Controls.Add(Me.Label3)
        Me.tbPg1.Controls.Add(Me.Label2)
        Me.tbPg1.Controls.Add(Me.Label1)
        Me.tbPg1.Controls.Add(Me.labelPlaceHolder)
        Me.tbPg1.Controls.Add(Me.cmbCapacity)
        Me.tbPg1.Controls.Add(Me.cmbReg)
        Me.tbPg1.Controls.Add(Me.txtSim)
        Me.tbPg1.Controls.Add(Me.Label13)
        Me.tbPg1.Controls.Add(Me.txtID)
        Me.tbPg1.Controls.Add(Me.txtRoute)
        Me.tbPg1.Controls.Add(Me.txtNight)
        Me.tbPg1.Controls.Add(Me.txtDay)
        Me.tbPg1.Controls.Add(Me.txtIFR)
        Me.tbPg1.Controls.Add(Me.cmbCommander)
        Me.tbPg1.Controls.Add(Me.cmbCoP)
        Me.tbPg1.ImageIndex = 6
        Me.tbPg1.Location = New System.Drawing.Point(4, 26)
        Me.tbPg1.Name = "tbPg1"
        Me.tbPg1.Size = New System.Drawing.Size(625, 289)
        Me.tbPg1.TabIndex = 0
        Me.tbPg1.Text = "eLogbook"
        '
        'lblType
        '
        Me.lblType.Location = New System.Drawing.Point(240, 14)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(67, 23)
        Me.lblType.TabIndex = 151
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCap
        '
        Me.btnCap.BackColor = System.Drawing.SystemColors.Control
        Me.btnCap.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCap.Location = New System.Drawing.Point(270, 111)
        Me.btnCap.Name = "btnCap"
        Me.btnCap.Size = New System.Drawing.Size(33, 18)
        Me.btnCap.TabIndex = 150
        Me.btnCap.Text = "Add"
        Me.btnCap.UseVisualStyleBackColor = False
        '
        'btnCop
        '
        Me.btnCop.BackColor = System.Drawing.SystemColors.Control
        Me.btnCop.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCop.Location = New System.Drawing.Point(270, 142)
        Me.btnCop.Name = "btnCop"
        Me.btnCop.Size = New System.Drawing.Size(33, 18)
        Me.btnCop.TabIndex = 149
        Me.btnCop.Text = "Add"
        Me.btnCop.UseVisualStyleBackColor = False
        '
        'btnReg
        '
        Me.btnReg.BackColor = System.Drawing.SystemColors.Control
        Me.btnReg.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReg.Location = New System.Drawing.Point(213, 46)
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New System.Drawing.Size(34, 18)
        Me.btnReg.TabIndex = 148
        Me.btnReg.Text = "Add"
        Me.btnReg.UseVisualStyleBackColor = False
        '
        'grpNav
        '
        Me.grpNav.Controls.Add(Me.btnNavFirst)
        Me.grpNav.Controls.Add(Me.btnNavPrev)
        Me.grpNav.Controls.Add(Me.lblNavLocation)
        Me.grpNav.Controls.Add(Me.btnNavNext)
        Me.grpNav.Controls.Add(Me.btnLast)
        Me.grpNav.Location = New System.Drawing.Point(106, 243)
        Me.grpNav.Name = "grpNav"
        Me.grpNav.Size = New System.Drawing.Size(226, 41)
        Me.grpNav.TabIndex = 147
        Me.grpNav.TabStop = False
        '
        'btnNavFirst
        '
        Me.btnNavFirst.BackColor = System.Drawing.SystemColors.Control
        Me.btnNavFirst.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNavFirst.Location = New System.Drawing.Point(10, 16)
        Me.btnNavFirst.Name = "btnNavFirst"
        Me.btnNavFirst.Size = New System.Drawing.Size(33, 20)
        Me.btnNavFirst.TabIndex = 147
        Me.btnNavFirst.Text = "<<"
        Me.btnNavFirst.UseVisualStyleBackColor = False
        '
        'btnNavPrev
        '
        Me.btnNavPrev.BackColor = System.Drawing.SystemColors.Control
        Me.btnNavPrev.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNavPrev.Location = New System.Drawing.Point(43, 16)
        Me.btnNavPrev.Name = "btnNavPrev"
        Me.btnNavPrev.Size = New System.Drawing.Size(29, 20)
        Me.btnNavPrev.TabIndex = 148
        Me.btnNavPrev.Text = "<"
        Me.btnNavPrev.UseVisualStyleBackColor = False
        '
        'lblNavLocation
        '
        Me.lblNavLocation.BackColor = System.Drawing.Color.White
        Me.lblNavLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNavLocation.Location = New System.Drawing.Point(75, 16)
        Me.lblNavLocation.Name = "lblNavLocation"
        Me.lblNavLocation.Size = New System.Drawing.Size(79, 20)
        Me.lblNavLocation.TabIndex = 149
        Me.lblNavLocation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnNavNext
        '
        Me.btnNavNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNavNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNavNext.Location = New System.Drawing.Point(157, 16)
        Me.btnNavNext.Name = "btnNavNext"
        Me.btnNavNext.Size = New System.Drawing.Size(29, 20)
        Me.btnNavNext.TabIndex = 150
        Me.btnNavNext.Text = ">"
        Me.btnNavNext.UseVisualStyleBackColor = False
        '
        'btnLast
        '
        Me.btnLast.BackColor = System.Drawing.SystemColors.Control
        Me.btnLast.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLast.Location = New System.Drawing.Point(183, 16)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(34, 20)
        Me.btnLast.TabIndex = 151
        Me.btnLast.Text = ">>"
        Me.btnLast.UseVisualStyleBackColor = False
        '
        'chkPending
        '
        Me.chkPending.BackColor = System.Drawing.Color.LightSteelBlue
        Me.chkPending.ForeColor = System.Drawing.Color.Black
        Me.chkPending.Location = New System.Drawing.Point(399, 174)
        Me.chkPending.Name = "chkPending"
        Me.chkPending.Size = New System.Drawing.Size(94, 24)
        Me.chkPending.TabIndex = 17
        Me.chkPending.Text = "Pending"
        Me.chkPending.UseVisualStyleBackColor = False
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(20, 144)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(87, 17)
        Me.Label18.TabIndex = 140
        Me.Label18.Text = "CoPilot"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(20, 113)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(87, 17)
        Me.Label17.TabIndex = 139
        Me.Label17.Text = "Captain"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(20, 81)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(87, 18)
        Me.Label16.TabIndex = 138
        Me.Label16.Text = "Capacity"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(20, 50)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(87, 18)
        Me.Label15.TabIndex = 137
        Me.Label15.Text = "Registration"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(20, 19)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(87, 17)
        Me.Label14.TabIndex = 136
        Me.Label14.Text = "Date"
        '
        'txtNightLdg
        '
        Me.txtNightLdg.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNightLdg.Location = New System.Drawing.Point(562, 135)
        Me.txtNightLdg.Name = "txtNightLdg"
        Me.txtNightLdg.Size = New System.Drawing.Size(27, 23)
        Me.txtNightLdg.TabIndex = 14
        Me.txtNightLdg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDayLdg
        '
        Me.txtDayLdg.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDayLdg.Location = New System.Drawing.Point(562, 105)
        Me.txtDayLdg.Name = "txtDayLdg"
        Me.txtDayLdg.Size = New System.Drawing.Size(27, 23)
        Me.txtDayLdg.TabIndex = 13
        Me.txtDayLdg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtApproaches
        '
        Me.txtApproaches.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApproaches.Location = New System.Drawing.Point(562, 75)
        Me.txtApproaches.Name = "txtApproaches"
        Me.txtApproaches.Size = New System.Drawing.Size(27, 23)
        Me.txtApproaches.TabIndex = 12
        Me.txtApproaches.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNavAids
        '
        Me.txtNavAids.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNavAids.Location = New System.Drawing.Point(542, 14)
        Me.txtNavAids.Name = "txtNavAids"
        Me.txtNavAids.Size = New System.Drawing.Size(47, 23)
        Me.txtNavAids.TabIndex = 10
        Me.txtNavAids.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPlace
        '
        Me.txtPlace.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlace.Location = New System.Drawing.Point(542, 44)
        Me.txtPlace.Name = "txtPlace"
        Me.txtPlace.Size = New System.Drawing.Size(47, 23)
        Me.txtPlace.TabIndex = 11
        Me.txtPlace.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(462, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 18)
        Me.Label9.TabIndex = 128
        Me.Label9.Text = "Place"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(462, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 17)
        Me.Label8.TabIndex = 129
        Me.Label8.Text = "Nav aids"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(462, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 17)
        Me.Label7.TabIndex = 130
        Me.Label7.Text = "Approaches"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(462, 139)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 20)
        Me.Label6.TabIndex = 131
        Me.Label6.Text = "Night landing"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(462, 109)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 18)
        Me.Label5.TabIndex = 132
        Me.Label5.Text = "Day Landing"
        '
        'txtNotes
        '
        Me.txtNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.Location = New System.Drawing.Point(77, 215)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(440, 23)
        Me.txtNotes.TabIndex = 16
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(3, 221)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 17)
        Me.Label11.TabIndex = 122
        Me.Label11.Text = "Remarks"
        '
        'txtInstruct
        '
        Me.txtInstruct.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInstruct.Location = New System.Drawing.Point(398, 138)
        Me.txtInstruct.Name = "txtInstruct"
        Me.txtInstruct.Size = New System.Drawing.Size(47, 23)
        Me.txtInstruct.TabIndex = 9
        Me.txtInstruct.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(332, 144)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 17)
        Me.Label10.TabIndex = 103
        Me.Label10.Text = "Instructor"
        '
        'txtDate
        '
        Me.txtDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.Location = New System.Drawing.Point(107, 13)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(93, 23)
        Me.txtDate.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(17, 187)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 14)
        Me.Label4.TabIndex = 109
        Me.Label4.Text = "Route"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(332, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 18)
        Me.Label3.TabIndex = 112
        Me.Label3.Text = "IFR"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(332, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 18)
        Me.Label2.TabIndex = 114
        Me.Label2.Text = "Night"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(332, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 17)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "Day"
        '
        'labelPlaceHolder
        '
        Me.labelPlaceHolder.BackColor = System.Drawing.Color.LightSteelBlue
        Me.labelPlaceHolder.Location = New System.Drawing.Point(107, 13)
        Me.labelPlaceHolder.Name = "labelPlaceHolder"
        Me.labelPlaceHolder.Size = New System.Drawing.Size(113, 23)
        Me.labelPlaceHolder.TabIndex = 116
        Me.labelPlaceHolder.Text = "lblDateHolder"
        '
        'cmbCapacity
        '
        Me.cmbCapacity.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCapacity.ItemHeight = 17
        Me.cmbCapacity.Items.AddRange(New Object() {"P1", "P2", "P3", "Picus", "Dual"})
        Me.cmbCapacity.Location = New System.Drawing.Point(107, 75)
        Me.cmbCapacity.Name = "cmbCapacity"
        Me.cmbCapacity.Size = New System.Drawing.Size(100, 25)
        Me.cmbCapacity.TabIndex = 2
        '
        'cmbReg
        '
        Me.cmbReg.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReg.ItemHeight = 17
        Me.cmbReg.Location = New System.Drawing.Point(107, 43)
        Me.cmbReg.Name = "cmbReg"
        Me.cmbReg.Size = New System.Drawing.Size(100, 25)
        Me.cmbReg.TabIndex = 1
        '
        'txtSim
        '
        Me.txtSim.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSim.Location = New System.Drawing.Point(398, 107)
        Me.txtSim.Name = "txtSim"
        Me.txtSim.Size = New System.Drawing.Size(47, 23)
        Me.txtSim.TabIndex = 8
        Me.txtSim.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(332, 113)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(46, 17)
        Me.Label13.TabIndex = 120
        Me.Label13.Text = "Sim"
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.Color.Red
        Me.txtID.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.Location = New System.Drawing.Point(0, 0)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(33, 23)
        Me.txtID.TabIndex = 100
        Me.txtID.Visible = False
        '
        'txtRoute
        '
        Me.txtRoute.BackColor = System.Drawing.Color.White
        Me.txtRoute.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoute.Location = New System.Drawing.Point(77, 181)
        Me.txtRoute.Name = "txtRoute"
        Me.txtRoute.Size = New System.Drawing.Size(234, 23)
        Me.txtRoute.TabIndex = 15
        '
        'txtNight
        '
        Me.txtNight.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNight.Location = New System.Drawing.Point(398, 44)
        Me.txtNight.Name = "txtNight"
        Me.txtNight.Size = New System.Drawing.Size(47, 23)
        Me.txtNight.TabIndex = 6
        Me.txtNight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDay
        '
        Me.txtDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDay.Location = New System.Drawing.Point(398, 13)
        Me.txtDay.Name = "txtDay"
        Me.txtDay.Size = New System.Drawing.Size(47, 23)
        Me.txtDay.TabIndex = 5
        Me.txtDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtIFR
        '
        Me.txtIFR.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIFR.Location = New System.Drawing.Point(398, 75)
        Me.txtIFR.Name = "txtIFR"
        Me.txtIFR.Size = New System.Drawing.Size(47, 23)
        Me.txtIFR.TabIndex = 7
        Me.txtIFR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbCommander
        '
        Me.cmbCommander.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCommander.Location = New System.Drawing.Point(107, 106)
        Me.cmbCommander.Name = "cmbCommander"
        Me.cmbCommander.Size = New System.Drawing.Size(160, 25)
        Me.cmbCommander.TabIndex = 3
        '
        'cmbCoP
        '
        Me.cmbCoP.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCoP.Location = New System.Drawing.Point(107, 137)
        Me.cmbCoP.Name = "cmbCoP"
        Me.cmbCoP.Size = New System.Drawing.Size(160, 25)
        Me.cmbCoP.TabIndex = 4
        '
        'tbPg2
        '
        Me.tbPg2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.tbPg2.Controls.Add(Me.btnAll)
        Me.tbPg2.Controls.Add(Me.lstView)
        Me.tbPg2.Controls.Add(Me.chkAscending)
        Me.tbPg2.Controls.Add(Me.chkDescending)
        Me.tbPg2.ImageIndex = 1
        Me.tbPg2.Location = New System.Drawing.Point(4, 26)
        Me.tbPg2.Name = "tbPg2"
        Me.tbPg2.Size = New System.Drawing.Size(625, 289)
        Me.tbPg2.TabIndex = 1
        Me.tbPg2.Text = "Logbook entries"
        '
        'btnAll
        '
        Me.btnAll.BackColor = System.Drawing.SystemColors.Control
        Me.btnAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAll.ForeColor = System.Drawing.Color.Navy
        Me.btnAll.Location = New System.Drawing.Point(553, 250)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(67, 27)
        Me.btnAll.TabIndex = 100
        Me.btnAll.Text = "Refresh"
        Me.btnAll.UseVisualStyleBackColor = False
        '
        'lstView
        '
        Me.lstView.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstView.Location = New System.Drawing.Point(13, 14)
        Me.lstView.Name = "lstView"
        Me.lstView.Size = New System.Drawing.Size(500, 263)
        Me.lstView.TabIndex = 0
        Me.lstView.UseCompatibleStateImageBehavior = False
        '
        'chkAscending
        '
        Me.chkAscending.BackColor = System.Drawing.Color.LightSteelBlue
        Me.chkAscending.Location = New System.Drawing.Point(520, 28)
        Me.chkAscending.Name = "chkAscending"
        Me.chkAscending.Size = New System.Drawing.Size(93, 21)
        Me.chkAscending.TabIndex = 137
        Me.chkAscending.Text = "Ascending"
        Me.chkAscending.UseVisualStyleBackColor = False
        '
        'chkDescending
        '
        Me.chkDescending.BackColor = System.Drawing.Color.LightSteelBlue
        Me.chkDescending.Location = New System.Drawing.Point(520, 49)
        Me.chkDescending.Name = "chkDescending"
        Me.chkDescending.Size = New System.Drawing.Size(100, 20)
        Me.chkDescending.TabIndex = 138
        Me.chkDescending.Text = "Descending"
        Me.chkDescending.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnAddNew, Me.btnDel, Me.btnSaveR, Me.btnVerify, Me.btnExit})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(76, 39)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(806, 42)
        Me.ToolBar1.TabIndex = 1
        '
        'btnAddNew
        '
        Me.btnAddNew.ImageIndex = 2
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Text = "New"
        Me.btnAddNew.ToolTipText = "Add a new logbook entry"
        '
        'btnDel
        '
        Me.btnDel.ImageIndex = 3
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Text = "Delete"
        Me.btnDel.ToolTipText = "Delete the current logbook entry"
        '
        'btnSaveR
        '
        Me.btnSaveR.ImageIndex = 4
        Me.btnSaveR.Name = "btnSaveR"
        Me.btnSaveR.Text = "Save"
        Me.btnSaveR.ToolTipText = "Save the current logbook entry"
        '
        'btnVerify
        '
        Me.btnVerify.ImageIndex = 7
        Me.btnVerify.Name = "btnVerify"
        Me.btnVerify.Text = "Verify"
        Me.btnVerify.ToolTipText = "Verify entries that are irregular"
        '
        'btnExit
        '
        Me.btnExit.ImageIndex = 5
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Text = "Exit"
        Me.btnExit.ToolTipText = "Close the eLogbook data entry form"
        '
        'lblSummary
        '
        Me.lblSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummary.Location = New System.Drawing.Point(20, 49)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(233, 13)
        Me.lblSummary.TabIndex = 2
        '
        'frmLogbook
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSlateGray
        Me.ClientSize = New System.Drawing.Size(806, 454)
        Me.Controls.Add(Me.lblSummary)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.tbCntrl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogbook"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "eLogbook"
        Me.tbCntrl.ResumeLayout(False)
        Me.tbPg1.ResumeLayout(False)
        Me.tbPg1.PerformLayout()
        Me.grpNav.ResumeLayout(False)
        Me.tbPg2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
