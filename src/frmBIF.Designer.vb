Partial Class frmBIF
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lstView As System.Windows.Forms.ListView
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtReg As System.Windows.Forms.TextBox
    Friend WithEvents cmbClass As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEngine As System.Windows.Forms.ComboBox
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents chkRetract As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkTailwheel As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkMulti As System.Windows.Forms.CheckBox
    Friend WithEvents txtBI_P2_Night As System.Windows.Forms.TextBox
    Friend WithEvents txtBI_P3_Night As System.Windows.Forms.TextBox
    Friend WithEvents txtBI_P3_Day As System.Windows.Forms.TextBox
    Friend WithEvents txtBI_P2_Day As System.Windows.Forms.TextBox
    Friend WithEvents txtBI_Dual_Night As System.Windows.Forms.TextBox
    Friend WithEvents txtBI_Dual_Day As System.Windows.Forms.TextBox
    Friend WithEvents txtBI_P1_Day As System.Windows.Forms.TextBox
    Friend WithEvents txtBI_P1_Night As System.Windows.Forms.TextBox
    Friend WithEvents txtIFR As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSim As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents GPnav As System.Windows.Forms.GroupBox
    Friend WithEvents btnNavFirst As System.Windows.Forms.Button
    Friend WithEvents btnNavPrev As System.Windows.Forms.Button
    Friend WithEvents lblNavLocation As System.Windows.Forms.Label
    Friend WithEvents btnNavNext As System.Windows.Forms.Button
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents lblP2 As System.Windows.Forms.Label
    Friend WithEvents lblP3 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents btnAddNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtBI_Picus_Night As System.Windows.Forms.TextBox
    Friend WithEvents txtBI_Picus_Day As System.Windows.Forms.TextBox
    Friend WithEvents txtInstruct As System.Windows.Forms.TextBox
    Friend WithEvents btnDeleteRecord As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBIF))
        Me.lstView = New System.Windows.Forms.ListView
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtReg = New System.Windows.Forms.TextBox
        Me.cmbClass = New System.Windows.Forms.ComboBox
        Me.cmbEngine = New System.Windows.Forms.ComboBox
        Me.txtType = New System.Windows.Forms.TextBox
        Me.chkRetract = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkTailwheel = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkMulti = New System.Windows.Forms.CheckBox
        Me.txtBI_P2_Night = New System.Windows.Forms.TextBox
        Me.txtBI_P3_Night = New System.Windows.Forms.TextBox
        Me.txtBI_P3_Day = New System.Windows.Forms.TextBox
        Me.txtBI_P2_Day = New System.Windows.Forms.TextBox
        Me.txtBI_Dual_Night = New System.Windows.Forms.TextBox
        Me.txtBI_Dual_Day = New System.Windows.Forms.TextBox
        Me.txtBI_P1_Day = New System.Windows.Forms.TextBox
        Me.txtBI_P1_Night = New System.Windows.Forms.TextBox
        Me.txtIFR = New System.Windows.Forms.TextBox
        Me.txtInstruct = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSim = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblP2 = New System.Windows.Forms.Label
        Me.lblP3 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblRecords = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.GPnav = New System.Windows.Forms.GroupBox
        Me.btnNavFirst = New System.Windows.Forms.Button
        Me.btnNavPrev = New System.Windows.Forms.Button
        Me.lblNavLocation = New System.Windows.Forms.Label
        Me.btnNavNext = New System.Windows.Forms.Button
        Me.btnLast = New System.Windows.Forms.Button
        Me.lblFormat = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btnAddNew = New System.Windows.Forms.ToolBarButton
        Me.btnDeleteRecord = New System.Windows.Forms.ToolBarButton
        Me.btnSave = New System.Windows.Forms.ToolBarButton
        Me.btnExit = New System.Windows.Forms.ToolBarButton
        Me.txtBI_Picus_Night = New System.Windows.Forms.TextBox
        Me.txtBI_Picus_Day = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblSummary = New System.Windows.Forms.Label
        Me.GPnav.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstView
        '
        Me.lstView.Location = New System.Drawing.Point(454, 62)
        Me.lstView.Name = "lstView"
        Me.lstView.Size = New System.Drawing.Size(213, 292)
        Me.lstView.TabIndex = 20
        '
        'txtDate
        '
        Me.txtDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.Location = New System.Drawing.Point(60, 118)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(130, 23)
        Me.txtDate.TabIndex = 0
        Me.txtDate.Text = ""
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(7, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 17)
        Me.Label3.TabIndex = 73
        Me.Label3.Text = "Date"
        '
        'txtReg
        '
        Me.txtReg.BackColor = System.Drawing.Color.Red
        Me.txtReg.Location = New System.Drawing.Point(653, 49)
        Me.txtReg.Name = "txtReg"
        Me.txtReg.Size = New System.Drawing.Size(27, 20)
        Me.txtReg.TabIndex = 74
        Me.txtReg.Text = ""
        Me.txtReg.Visible = False
        '
        'cmbClass
        '
        Me.cmbClass.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbClass.Items.AddRange(New Object() {"Landplane", "Simulator", "Helicopter", "Seaplane", "Gyrocopter"})
        Me.cmbClass.Location = New System.Drawing.Point(60, 215)
        Me.cmbClass.Name = "cmbClass"
        Me.cmbClass.Size = New System.Drawing.Size(130, 25)
        Me.cmbClass.TabIndex = 3
        '
        'cmbEngine
        '
        Me.cmbEngine.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEngine.Items.AddRange(New Object() {"Piston", "Jet", "Turbine", "Turbo Prop"})
        Me.cmbEngine.Location = New System.Drawing.Point(60, 180)
        Me.cmbEngine.Name = "cmbEngine"
        Me.cmbEngine.Size = New System.Drawing.Size(130, 25)
        Me.cmbEngine.TabIndex = 2
        '
        'txtType
        '
        Me.txtType.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtType.Location = New System.Drawing.Point(60, 146)
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(130, 23)
        Me.txtType.TabIndex = 1
        Me.txtType.Text = ""
        '
        'chkRetract
        '
        Me.chkRetract.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRetract.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRetract.ForeColor = System.Drawing.Color.Black
        Me.chkRetract.Location = New System.Drawing.Point(7, 277)
        Me.chkRetract.Name = "chkRetract"
        Me.chkRetract.Size = New System.Drawing.Size(106, 18)
        Me.chkRetract.TabIndex = 5
        Me.chkRetract.Text = "Retractable"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(7, 153)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 17)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "Type"
        '
        'chkTailwheel
        '
        Me.chkTailwheel.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTailwheel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTailwheel.ForeColor = System.Drawing.Color.Black
        Me.chkTailwheel.Location = New System.Drawing.Point(7, 305)
        Me.chkTailwheel.Name = "chkTailwheel"
        Me.chkTailwheel.Size = New System.Drawing.Size(106, 17)
        Me.chkTailwheel.TabIndex = 6
        Me.chkTailwheel.Text = "Tailwheel"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(7, 215)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 17)
        Me.Label5.TabIndex = 81
        Me.Label5.Text = "Class"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(7, 187)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 18)
        Me.Label4.TabIndex = 82
        Me.Label4.Text = "Engine"
        '
        'chkMulti
        '
        Me.chkMulti.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMulti.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMulti.ForeColor = System.Drawing.Color.Black
        Me.chkMulti.Location = New System.Drawing.Point(7, 250)
        Me.chkMulti.Name = "chkMulti"
        Me.chkMulti.Size = New System.Drawing.Size(106, 17)
        Me.chkMulti.TabIndex = 4
        Me.chkMulti.Text = "Multi"
        '
        'txtBI_P2_Night
        '
        Me.txtBI_P2_Night.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBI_P2_Night.Location = New System.Drawing.Point(353, 146)
        Me.txtBI_P2_Night.Name = "txtBI_P2_Night"
        Me.txtBI_P2_Night.Size = New System.Drawing.Size(54, 23)
        Me.txtBI_P2_Night.TabIndex = 10
        Me.txtBI_P2_Night.Text = ""
        '
        'txtBI_P3_Night
        '
        Me.txtBI_P3_Night.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBI_P3_Night.Location = New System.Drawing.Point(353, 173)
        Me.txtBI_P3_Night.Name = "txtBI_P3_Night"
        Me.txtBI_P3_Night.Size = New System.Drawing.Size(54, 23)
        Me.txtBI_P3_Night.TabIndex = 12
        Me.txtBI_P3_Night.Text = ""
        '
        'txtBI_P3_Day
        '
        Me.txtBI_P3_Day.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBI_P3_Day.Location = New System.Drawing.Point(293, 173)
        Me.txtBI_P3_Day.Name = "txtBI_P3_Day"
        Me.txtBI_P3_Day.Size = New System.Drawing.Size(56, 23)
        Me.txtBI_P3_Day.TabIndex = 11
        Me.txtBI_P3_Day.Text = ""
        '
        'txtBI_P2_Day
        '
        Me.txtBI_P2_Day.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBI_P2_Day.Location = New System.Drawing.Point(293, 146)
        Me.txtBI_P2_Day.Name = "txtBI_P2_Day"
        Me.txtBI_P2_Day.Size = New System.Drawing.Size(56, 23)
        Me.txtBI_P2_Day.TabIndex = 9
        Me.txtBI_P2_Day.Text = ""
        '
        'txtBI_Dual_Night
        '
        Me.txtBI_Dual_Night.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBI_Dual_Night.Location = New System.Drawing.Point(353, 201)
        Me.txtBI_Dual_Night.Name = "txtBI_Dual_Night"
        Me.txtBI_Dual_Night.Size = New System.Drawing.Size(54, 23)
        Me.txtBI_Dual_Night.TabIndex = 14
        Me.txtBI_Dual_Night.Text = ""
        '
        'txtBI_Dual_Day
        '
        Me.txtBI_Dual_Day.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBI_Dual_Day.Location = New System.Drawing.Point(293, 201)
        Me.txtBI_Dual_Day.Name = "txtBI_Dual_Day"
        Me.txtBI_Dual_Day.Size = New System.Drawing.Size(56, 23)
        Me.txtBI_Dual_Day.TabIndex = 13
        Me.txtBI_Dual_Day.Text = ""
        '
        'txtBI_P1_Day
        '
        Me.txtBI_P1_Day.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBI_P1_Day.Location = New System.Drawing.Point(293, 118)
        Me.txtBI_P1_Day.Name = "txtBI_P1_Day"
        Me.txtBI_P1_Day.Size = New System.Drawing.Size(56, 23)
        Me.txtBI_P1_Day.TabIndex = 7
        Me.txtBI_P1_Day.Text = ""
        '
        'txtBI_P1_Night
        '
        Me.txtBI_P1_Night.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBI_P1_Night.Location = New System.Drawing.Point(353, 118)
        Me.txtBI_P1_Night.Name = "txtBI_P1_Night"
        Me.txtBI_P1_Night.Size = New System.Drawing.Size(54, 23)
        Me.txtBI_P1_Night.TabIndex = 8
        Me.txtBI_P1_Night.Text = ""
        '
        'txtIFR
        '
        Me.txtIFR.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIFR.Location = New System.Drawing.Point(293, 284)
        Me.txtIFR.Name = "txtIFR"
        Me.txtIFR.Size = New System.Drawing.Size(56, 23)
        Me.txtIFR.TabIndex = 18
        Me.txtIFR.Text = ""
        '
        'txtInstruct
        '
        Me.txtInstruct.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInstruct.Location = New System.Drawing.Point(293, 312)
        Me.txtInstruct.Name = "txtInstruct"
        Me.txtInstruct.Size = New System.Drawing.Size(56, 23)
        Me.txtInstruct.TabIndex = 19
        Me.txtInstruct.Text = ""
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(220, 319)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 17)
        Me.Label10.TabIndex = 95
        Me.Label10.Text = "Instructor"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(220, 291)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 18)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "IFR"
        '
        'txtSim
        '
        Me.txtSim.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSim.Location = New System.Drawing.Point(293, 257)
        Me.txtSim.Name = "txtSim"
        Me.txtSim.Size = New System.Drawing.Size(56, 23)
        Me.txtSim.TabIndex = 17
        Me.txtSim.Text = ""
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(300, 97)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 17)
        Me.Label7.TabIndex = 98
        Me.Label7.Text = "Day"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(353, 97)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 17)
        Me.Label6.TabIndex = 99
        Me.Label6.Text = "Night"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(220, 263)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(33, 18)
        Me.Label13.TabIndex = 101
        Me.Label13.Text = "Sim"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(220, 125)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(33, 17)
        Me.Label12.TabIndex = 102
        Me.Label12.Text = "P1"
        '
        'lblP2
        '
        Me.lblP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblP2.ForeColor = System.Drawing.Color.Black
        Me.lblP2.Location = New System.Drawing.Point(220, 153)
        Me.lblP2.Name = "lblP2"
        Me.lblP2.Size = New System.Drawing.Size(33, 17)
        Me.lblP2.TabIndex = 103
        Me.lblP2.Text = "P2"
        '
        'lblP3
        '
        Me.lblP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblP3.ForeColor = System.Drawing.Color.Black
        Me.lblP3.Location = New System.Drawing.Point(220, 180)
        Me.lblP3.Name = "lblP3"
        Me.lblP3.Size = New System.Drawing.Size(33, 18)
        Me.lblP3.TabIndex = 104
        Me.lblP3.Text = "P3"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(220, 208)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 17)
        Me.Label11.TabIndex = 105
        Me.Label11.Text = "Dual"
        '
        'lblRecords
        '
        Me.lblRecords.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecords.ForeColor = System.Drawing.Color.Black
        Me.lblRecords.Location = New System.Drawing.Point(587, 361)
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(83, 19)
        Me.lblRecords.TabIndex = 109
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.Black
        Me.lblTotal.Location = New System.Drawing.Point(460, 361)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(83, 19)
        Me.lblTotal.TabIndex = 110
        Me.lblTotal.Text = "100 hours"
        '
        'GPnav
        '
        Me.GPnav.Controls.Add(Me.btnNavFirst)
        Me.GPnav.Controls.Add(Me.btnNavPrev)
        Me.GPnav.Controls.Add(Me.lblNavLocation)
        Me.GPnav.Controls.Add(Me.btnNavNext)
        Me.GPnav.Controls.Add(Me.btnLast)
        Me.GPnav.Location = New System.Drawing.Point(6, 347)
        Me.GPnav.Name = "GPnav"
        Me.GPnav.Size = New System.Drawing.Size(226, 34)
        Me.GPnav.TabIndex = 111
        Me.GPnav.TabStop = False
        '
        'btnNavFirst
        '
        Me.btnNavFirst.BackColor = System.Drawing.SystemColors.Control
        Me.btnNavFirst.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNavFirst.Location = New System.Drawing.Point(10, 10)
        Me.btnNavFirst.Name = "btnNavFirst"
        Me.btnNavFirst.Size = New System.Drawing.Size(33, 20)
        Me.btnNavFirst.TabIndex = 72
        Me.btnNavFirst.Text = "<<"
        '
        'btnNavPrev
        '
        Me.btnNavPrev.BackColor = System.Drawing.SystemColors.Control
        Me.btnNavPrev.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNavPrev.Location = New System.Drawing.Point(43, 10)
        Me.btnNavPrev.Name = "btnNavPrev"
        Me.btnNavPrev.Size = New System.Drawing.Size(29, 20)
        Me.btnNavPrev.TabIndex = 73
        Me.btnNavPrev.Text = "<"
        '
        'lblNavLocation
        '
        Me.lblNavLocation.BackColor = System.Drawing.Color.White
        Me.lblNavLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNavLocation.Location = New System.Drawing.Point(75, 10)
        Me.lblNavLocation.Name = "lblNavLocation"
        Me.lblNavLocation.Size = New System.Drawing.Size(79, 20)
        Me.lblNavLocation.TabIndex = 74
        Me.lblNavLocation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnNavNext
        '
        Me.btnNavNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNavNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNavNext.Location = New System.Drawing.Point(157, 10)
        Me.btnNavNext.Name = "btnNavNext"
        Me.btnNavNext.Size = New System.Drawing.Size(29, 20)
        Me.btnNavNext.TabIndex = 75
        Me.btnNavNext.Text = ">"
        '
        'btnLast
        '
        Me.btnLast.BackColor = System.Drawing.SystemColors.Control
        Me.btnLast.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLast.Location = New System.Drawing.Point(183, 10)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(34, 20)
        Me.btnLast.TabIndex = 76
        Me.btnLast.Text = ">>"
        '
        'lblFormat
        '
        Me.lblFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormat.ForeColor = System.Drawing.Color.Black
        Me.lblFormat.Location = New System.Drawing.Point(77, 101)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(106, 17)
        Me.lblFormat.TabIndex = 112
        Me.lblFormat.Text = "dd MMM yyyy"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnAddNew, Me.btnDeleteRecord, Me.btnSave, Me.btnExit})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(72, 39)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(673, 45)
        Me.ToolBar1.TabIndex = 113
        '
        'btnAddNew
        '
        Me.btnAddNew.ImageIndex = 0
        Me.btnAddNew.Text = "New"
        Me.btnAddNew.ToolTipText = "Add a new record"
        '
        'btnDeleteRecord
        '
        Me.btnDeleteRecord.ImageIndex = 2
        Me.btnDeleteRecord.Text = "Delete"
        Me.btnDeleteRecord.ToolTipText = "Delete the selected record"
        '
        'btnSave
        '
        Me.btnSave.ImageIndex = 1
        Me.btnSave.Text = "Save"
        Me.btnSave.ToolTipText = "Save the current entry"
        '
        'btnExit
        '
        Me.btnExit.ImageIndex = 3
        Me.btnExit.Text = "Exit"
        Me.btnExit.ToolTipText = "Close this form"
        '
        'txtBI_Picus_Night
        '
        Me.txtBI_Picus_Night.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBI_Picus_Night.Location = New System.Drawing.Point(353, 229)
        Me.txtBI_Picus_Night.Name = "txtBI_Picus_Night"
        Me.txtBI_Picus_Night.Size = New System.Drawing.Size(54, 23)
        Me.txtBI_Picus_Night.TabIndex = 16
        Me.txtBI_Picus_Night.Text = ""
        '
        'txtBI_Picus_Day
        '
        Me.txtBI_Picus_Day.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBI_Picus_Day.Location = New System.Drawing.Point(293, 229)
        Me.txtBI_Picus_Day.Name = "txtBI_Picus_Day"
        Me.txtBI_Picus_Day.Size = New System.Drawing.Size(56, 23)
        Me.txtBI_Picus_Day.TabIndex = 15
        Me.txtBI_Picus_Day.Text = ""
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(220, 236)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 17)
        Me.Label8.TabIndex = 116
        Me.Label8.Text = "Picus"
        '
        'lblSummary
        '
        Me.lblSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummary.ForeColor = System.Drawing.Color.Black
        Me.lblSummary.Location = New System.Drawing.Point(7, 55)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(346, 20)
        Me.lblSummary.TabIndex = 117
        '
        'frmBIF
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(673, 386)
        Me.Controls.Add(Me.lblSummary)
        Me.Controls.Add(Me.txtBI_Picus_Night)
        Me.Controls.Add(Me.txtBI_Picus_Day)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GPnav)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.lblRecords)
        Me.Controls.Add(Me.txtBI_P2_Night)
        Me.Controls.Add(Me.txtBI_P3_Night)
        Me.Controls.Add(Me.txtBI_P3_Day)
        Me.Controls.Add(Me.txtBI_P2_Day)
        Me.Controls.Add(Me.txtBI_Dual_Night)
        Me.Controls.Add(Me.txtBI_Dual_Day)
        Me.Controls.Add(Me.txtBI_P1_Day)
        Me.Controls.Add(Me.txtBI_P1_Night)
        Me.Controls.Add(Me.txtIFR)
        Me.Controls.Add(Me.txtInstruct)
        Me.Controls.Add(Me.txtSim)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.txtReg)
        Me.Controls.Add(Me.txtType)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblP2)
        Me.Controls.Add(Me.lblP3)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbClass)
        Me.Controls.Add(Me.cmbEngine)
        Me.Controls.Add(Me.chkRetract)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkTailwheel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkMulti)
        Me.Controls.Add(Me.lstView)
        Me.Controls.Add(Me.lblFormat)
        Me.ForeColor = System.Drawing.Color.Blue
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBIF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Initial starting summary"
        Me.GPnav.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
