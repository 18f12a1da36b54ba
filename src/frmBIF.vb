''' <summary>
''' Keeps the rows of tblBIF in step with a form that has a record list, a detail pane of date, key,
''' type, class, engine, three flags and hour boxes, and a toolbar for new, save, delete and exit.
''' bindBif reads the keys into A in strType order and tags each list row with its intReg.
''' ChangeIndex is driven by a list pick or the nav buttons: it turns the 1-based position q into a
''' key, reads that row and fills the pane while NOCHECK keeps the change handlers from counting the
''' fill as an edit. UpdateDB inserts when txtReg is empty and updates the keyed row otherwise, and
''' DeleteRecord removes the row that txtReg names. Each of these ends in bindBif and ClearControls,
''' so A, n and the list match the table again. HrsMin decides whether hour boxes are read and shown
''' in hours-and-minutes form or as decimals.
''' </summary>
Public Class frmBIF
#Region "Global Variables"
    ''' <summary>
    ''' Keys (intReg) of the bound rows in the query's strType order, filled by bindBif; ChangeIndex
    ''' reads the shown record's key as A(q - 1).
    ''' </summary>
    Dim A() As Integer
    ''' <summary>
    ''' 1-based position in A of the record in the pane. It is 0 when nothing is loaded, as after
    ''' Add New or a delete, and from 0 both Next and Prev land on position 1.
    ''' </summary>
    Dim q As Integer
    ''' <summary>
    ''' Row count from the last bindBif; Next stops at it and the nav label shows it as "q of n".
    ''' </summary>
    Dim n As Integer
    ''' <summary>
    ''' True while ChangeIndex fills the pane; the change handlers test it so loaded values don't
    ''' enable Save.
    ''' </summary>
    Dim NOCHECK As Boolean
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Events; Interface and Error Detection"
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Add New empties the pane, which includes txtReg, so the next save takes the insert
        ' branch of UpdateDB, and q drops to 0 so Prev or Next starts again at the first record.
        If e.Button Is btnAddNew Then
            ClearControls()
            lblNavLocation.Text = Nothing
            q = 0
            ' ClearControls has just turned off all three buttons, so Add New is turned back on
            ' here.
            btnAddNew.Enabled = True
            btnDeleteRecord.Enabled = False
            btnSave.Enabled = False
        ElseIf e.Button Is btnDeleteRecord Then
            DeleteRecord()
        ElseIf e.Button Is btnSave Then
            ' The type is read before UpdateDB runs because UpdateDB clears the pane on its way
            ' out, and the message needs the type.
            Dim strType As String = txtType.Text
            If UpdateDB() = True Then
                MsgBox(strType & " intial record updated", MsgBoxStyle.Information, "Succesful update")
            Else
                MsgBox("Initial record not updated", MsgBoxStyle.Critical, "Unsuccesful update")
            End If
            ' The list is rebound after every save attempt, successful or not, so a newly inserted
            ' key reaches A and n and can be navigated to.
            bindBif()
            ClearControls()
        ElseIf e.Button Is btnExit Then
            Me.Close()
        End If
        ' The summary is recomputed after every toolbar button, Exit included.
        lblSummary.Text = "eLogbook Initial Summary Total: " & BI_Totalise() & " Hrs"

    End Sub

    Private Sub frmBIF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The list is bound first, then the pane is cleared, which also leaves every toolbar
        ' button off until a record is picked or edited. SetFields then matches the P3 boxes to
        ' the unchecked multi flag.
        bindBif()
        ClearControls()
        SetFields()
        lblSummary.Text = "eLogbook Initial Summary Total: " & BI_Totalise() & " Hrs"
    End Sub

    Private Sub SetFields()
        ' The P3 boxes are shown only when chkMulti is checked. Hiding them also empties them, and
        ' that emptying fires their change handlers, which enable Save unless NOCHECK is set.
        If Me.chkMulti.Checked = True Then
            lblP3.Visible = True
            txtBI_P3_Day.Visible = True
            txtBI_P3_Night.Visible = True
        Else
            lblP3.Visible = False
            txtBI_P3_Day.Visible = False
            txtBI_P3_Night.Visible = False
            txtBI_P3_Day.Text = Nothing
            txtBI_P3_Night.Text = Nothing

        End If
    End Sub

    Private Sub ClearControls()
        ' Unchecking chkMulti below runs its handler, which hides the P3 boxes through SetFields.
        ' Emptying txtReg marks the pane as a new record for UpdateDB.
        Me.txtDate.Text = Nothing
        Me.txtReg.Text = Nothing
        Me.txtType.Text = Nothing
        Me.cmbEngine.Text = Nothing
        Me.cmbClass.Text = Nothing
        Me.chkMulti.Checked = False
        Me.chkTailwheel.Checked = False
        Me.chkRetract.Checked = False
        Me.txtBI_P1_Day.Text = Nothing
        Me.txtBI_P2_Day.Text = Nothing
        Me.txtBI_P3_Day.Text = Nothing
        Me.txtBI_Dual_Day.Text = Nothing
        Me.txtBI_P1_Night.Text = Nothing
        Me.txtBI_P2_Night.Text = Nothing
        Me.txtBI_P3_Night.Text = Nothing
        Me.txtBI_Dual_Night.Text = Nothing
        Me.txtIFR.Text = Nothing
        Me.txtSim.Text = Nothing
        Me.txtInstruct.Text = Nothing
        Me.txtInstruct.Text = Nothing
        Me.txtBI_Picus_Day.Text = Nothing
        Me.txtBI_Picus_Night.Text = Nothing
        Me.lblTotal.Text = Nothing
        ' These lines must stay last. Clearing the boxes above fires their change handlers, which
        ' can enable Save when NOCHECK is False.
        btnAddNew.Enabled = False
        btnDeleteRecord.Enabled = False
        btnSave.Enabled = False
    End Sub 'clear entry screen on new

    ''' <summary>
    ''' Returns True once rows have been read into the list and A. It returns False on an empty
    ''' table, and also after a read error, when the function reaches its end without a Return and
    ''' yields the Boolean default.
    ''' </summary>
    Private Function bindBif() As Boolean
        Dim lvw As New ListViewItem
        Dim strType As String
        Dim lvwsub As New ListViewItem.ListViewSubItem
        Dim oCmd As OleDb.OleDbCommand
        Dim oRd As OleDb.OleDbDataReader
        Dim k As Integer

        sql = "SELECT tblBIF.* FROM tblBIF ORDER BY strType"
        oCmd = New OleDb.OleDbCommand(sql, cn)


        ' RowCount uses the command to get n before any row is read, so A can be sized before the
        ' loop fills it.
        n = RowCount(oCmd)

        If n = 0 Then  'if zero records then...
            ' On an empty table lblRecords and A keep what the previous bind left, and only the
            ' list and the nav group are cleared.
            lstView.Clear()
            GPnav.Visible = False
            Return False
        End If

        ' A is sized with one spare slot (0..n) but only 0..n-1 are filled, in the query's strType
        ' order. Each list row carries its intReg in Tag, so a picked row finds its own key in A
        ' after the list is sorted. For example, with n = 5, A runs 0..5 and the keys sit in
        ' A(0)..A(4).
        ReDim A(n)
        lblRecords.Text = n & " Records."

        GPnav.Visible = True

        'Load ListView
        Try
            oRd = oCmd.ExecuteReader

            ' Clear removes the columns as well as the items, so the two columns are added again
            ' on every bind.
            lstView.Clear()

            With lstView
                .Columns.Add("Type", 90, HorizontalAlignment.Left)
                .Columns.Add("Class", 100, HorizontalAlignment.Left)
                .FullRowSelect = True
                .View = View.Details
            End With

            ' k starts at 0 because locals default to zero. Each row adds one list item and one
            ' key, so A(k) and the list are filled in the same order.
            Do While oRd.Read
                strType = oRd.Item("strType")
                lvw = New ListViewItem(strType)
                lvwsub = New ListViewItem.ListViewSubItem
                lvwsub.Text = oRd.Item("strClass")
                lvw.SubItems.Add(lvwsub)
                lvw.Tag = oRd.Item("intReg")
                lstView.Items.Add(lvw)
                lvw = Nothing
                lvwsub = Nothing

                A(k) = oRd.Item("intReg")
                k = k + 1
            Loop
            ' Returning inside Try still runs the Finally block, so the reader is closed on this
            ' path too.
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Bind eLog error")
        Finally
            oRd.Close()
            oRd = Nothing
        End Try
    End Function

    Private Function UpdateDB() As Boolean
        ' An empty date or an empty type returns False before anything is written, and the caller
        ' reports the update as unsuccessful.
        If txtDate.Text = Nothing Then
            Return False
        End If
        If txtType.Text = Nothing Then
            Return False
        End If
        Dim dblBI_P1_Day_SE As Double
        Dim dblBI_P1_Night_SE As Double
        Dim dblBI_Dual_Day_SE As Double
        Dim dblBI_Dual_Night_SE As Double
        Dim dblBI_P1_Day_ME As Double
        Dim dblBI_P1_Night_ME As Double
        Dim dblBI_P2_Day_ME As Double
        Dim dblBI_P2_Night_ME As Double
        Dim dblBI_P3_Day_ME As Double
        Dim dblBI_P3_Night_ME As Double
        Dim dblBI_Dual_Day_ME As Double
        Dim dblBI_Dual_Night_ME As Double
        Dim dblIFR As Double
        Dim dblInstructor As Double
        Dim dblSim As Double
        Dim dblBI_P2_Day_SE As Double
        Dim dblBI_P2_Night_SE As Double
        Dim dblBI_Picus_Day_SE As Double
        Dim dblBI_Picus_Night_SE As Double
        Dim dblBI_Picus_Day_ME As Double
        Dim dblBI_Picus_Night_ME As Double
        ' Success stays False unless sqlDB reports at least one affected row. After an exception
        ' the function also returns False, the Boolean default.
        Dim intReg As Integer
        Dim blnMulti As Integer, blnRetract As Integer, blnTailwheel As Integer
        Dim Success As Boolean 'success of operation

        ' An empty key box selects the insert branch below. Any other text is converted to
        ' Integer, and text that isn't a number raises outside the Try.
        If txtReg.Text = "" Then intReg = 0 Else intReg = txtReg.Text

        Try
            ' Inside the Try, so an unparseable date reaches the catch below.
            Dim dtDate As Date = txtDate.Text
            Dim strDatIn As String = dtDate.ToString(("dd MMM yyyy"))


            ' Checked is Boolean, and stored in an Integer it becomes -1 when checked and 0 when
            ' not. Those numbers are what the SQL below receives.
            blnMulti = chkMulti.Checked
            blnRetract = chkRetract.Checked
            blnTailwheel = chkTailwheel.Checked

            ' HrsMin decides how every hour box is parsed: through Mh when it is true and through
            ' Nz otherwise. The same choice is made for each group below.
            If HrsMin() Then
                dblSim = Mh(txtSim.Text)
                dblIFR = Mh(txtIFR.Text)
                dblInstructor = Mh(txtInstruct.Text)
            Else
                dblSim = Nz(txtSim.Text)
                dblIFR = Nz(txtIFR.Text)
                dblInstructor = Nz(txtInstruct.Text)
            End If

            'day
            If blnMulti = False Then
                If HrsMin() Then
                    dblBI_P1_Day_SE = Mh(txtBI_P1_Day.Text)
                    dblBI_P2_Day_SE = Mh(txtBI_P2_Day.Text)
                    dblBI_Dual_Day_SE = Mh(txtBI_Dual_Day.Text)
                    dblBI_Picus_Day_SE = Mh(txtBI_Picus_Day.Text)
                    'night
                    dblBI_P1_Night_SE = Mh(txtBI_P1_Night.Text)
                    dblBI_P2_Night_SE = Mh(txtBI_P2_Night.Text)
                    dblBI_Dual_Night_SE = Mh(txtBI_Dual_Night.Text)
                    dblBI_Picus_Night_SE = Mh(txtBI_Picus_Night.Text)
                Else
                    dblBI_P1_Day_SE = Nz(txtBI_P1_Day.Text)
                    dblBI_P2_Day_SE = Nz(txtBI_P2_Day.Text)
                    dblBI_Dual_Day_SE = Nz(txtBI_Dual_Day.Text)
                    dblBI_Picus_Day_SE = Nz(txtBI_Picus_Day.Text)
                    'night
                    dblBI_P1_Night_SE = Nz(txtBI_P1_Night.Text)
                    dblBI_P2_Night_SE = Nz(txtBI_P2_Night.Text)
                    dblBI_Dual_Night_SE = Nz(txtBI_Dual_Night.Text)
                    dblBI_Picus_Night_SE = Nz(txtBI_Picus_Night.Text)
                End If

            ElseIf blnMulti = True Then
                'day
                If HrsMin() Then
                    dblBI_P1_Day_ME = Mh(txtBI_P1_Day.Text)
                    dblBI_P2_Day_ME = Mh(txtBI_P2_Day.Text)
                    dblBI_P3_Day_ME = Mh(txtBI_P3_Day.Text)
                    dblBI_Dual_Day_ME = Mh(txtBI_Dual_Day.Text)
                    dblBI_Picus_Day_ME = Mh(txtBI_Picus_Day.Text)
                    'night
                    dblBI_P1_Night_ME = Mh(txtBI_P1_Night.Text)
                    dblBI_P2_Night_ME = Mh(txtBI_P2_Night.Text)
                    dblBI_P3_Night_ME = Mh(txtBI_P3_Night.Text)
                    dblBI_Dual_Night_ME = Mh(txtBI_Dual_Night.Text)
                    dblBI_Picus_Night_ME = Mh(txtBI_Picus_Night.Text)
                Else
                    dblBI_P1_Day_ME = Nz(txtBI_P1_Day.Text)
                    dblBI_P2_Day_ME = Nz(txtBI_P2_Day.Text)
                    dblBI_P3_Day_ME = Nz(txtBI_P3_Day.Text)
                    dblBI_Dual_Day_ME = Nz(txtBI_Dual_Day.Text)
                    dblBI_Picus_Day_ME = Nz(txtBI_Picus_Day.Text)
                    'night
                    dblBI_P1_Night_ME = Nz(txtBI_P1_Night.Text)
                    dblBI_P2_Night_ME = Nz(txtBI_P2_Night.Text)
                    dblBI_P3_Night_ME = Nz(txtBI_P3_Night.Text)
                    dblBI_Dual_Night_ME = Nz(txtBI_Dual_Night.Text)
                    dblBI_Picus_Night_ME = Nz(txtBI_Picus_Night.Text)
                End If

            End If 'tot time column entries

            ' A zero key means a new record, which gets its key from AutoNumber before the insert.
            If intReg = 0 Then 'Insert 
                intReg = AutoNumber()
                sql = "INSERT INTO tblBIF (intReg, datDate, strType, strClass, blnMulti, " & _
                                          "strEngine, blnRetract, blnTailwheel, " & _
                                          "BI_P1_day_SE, BI_Dual_day_SE, BI_P1_night_SE, BI_Dual_night_SE, " & _
                                          "BI_P1_day_ME, BI_P2_day_ME, BI_P3_day_ME, " & _
                                          "BI_Dual_day_ME, BI_P1_Night_ME, BI_P2_Night_ME, BI_P3_Night_ME, BI_Dual_Night_ME, " & _
                                          "BI_Simulator, BI_IFR, BI_Instructor ) " & _
                                          "VALUES (" & intReg & ", #" & strDatIn & "#, '" & txtType.Text.Replace("'", "''") & "', '" & _
                                          cmbClass.Text.Replace("'", "''") & "', " & blnMulti & ", '" & cmbEngine.Text.Replace("'", "''") & "', " & _
                                          blnRetract & ", " & blnTailwheel & ", " & _
                                          dblBI_P1_Day_SE & ", " & dblBI_Dual_Day_SE & ", " & dblBI_P1_Night_SE & ", " & dblBI_Dual_Night_SE & ", " & _
                                          dblBI_P1_Day_ME & ", " & dblBI_P2_Day_ME & ", " & dblBI_P3_Day_ME & ", " & dblBI_Dual_Day_ME & ", " & dblBI_P1_Night_ME & ", " & _
                                          dblBI_P2_Night_ME & ", " & dblBI_P3_Night_ME & ", " & dblBI_Dual_Night_ME & ", " & _
                                          dblSim & ", " & dblIFR & ", " & dblInstructor & ")"

                ' The column list and the VALUES list must stay in the same order and the same
                ' count. Text values are quoted with apostrophes doubled, hours go through Str, which
                ' writes a "." whatever the culture, and flags are concatenated as they stand.
                sql = "INSERT INTO tblBIF (intReg, datDate, strType, strClass, blnMulti, " & _
                                          "strEngine, blnRetract, blnTailwheel, " & _
                                          "BI_P1_day_SE, BI_P2_day_SE, BI_Dual_day_SE, BI_Picus_day_SE, BI_P1_night_SE, BI_P2_night_SE,BI_Dual_night_SE, BI_Picus_night_SE, " & _
                                          "BI_P1_day_ME, BI_P2_day_ME, BI_P3_day_ME, " & _
                                          "BI_Dual_day_ME, BI_Picus_day_ME, BI_P1_Night_ME, BI_P2_Night_ME, BI_P3_Night_ME, BI_Dual_Night_ME, BI_Picus_Night_ME, " & _
                                          "BI_Simulator, BI_IFR, BI_Instructor ) " & _
                                          "VALUES (" & intReg & ", #" & strDatIn & "#, '" & txtType.Text.Replace("'", "''") & "', '" & _
                                          cmbClass.Text.Replace("'", "''") & "', " & blnMulti & ", '" & cmbEngine.Text.Replace("'", "''") & "', " & _
                                          blnRetract & ", " & blnTailwheel & ", " & _
                                          Str(dblBI_P1_Day_SE) & ",  " & Str(dblBI_P2_Day_SE) & ", " & Str(dblBI_Dual_Day_SE) & ", " & Str(dblBI_Picus_Day_SE) & ", " & Str(dblBI_P1_Night_SE) & ", " & Str(dblBI_P2_Night_SE) & ", " & Str(dblBI_Dual_Night_SE) & ", " & Str(dblBI_Picus_Night_SE) & ", " & _
                                          Str(dblBI_P1_Day_ME) & ", " & Str(dblBI_P2_Day_ME) & ", " & Str(dblBI_P3_Day_ME) & ", " & Str(dblBI_Dual_Day_ME) & ", " & Str(dblBI_Picus_Day_ME) & ", " & Str(dblBI_P1_Night_ME) & ", " & _
                                          Str(dblBI_P2_Night_ME) & ", " & Str(dblBI_P3_Night_ME) & ", " & Str(dblBI_Dual_Night_ME) & ", " & Str(dblBI_Picus_Night_ME) & ", " & _
                                          Str(dblSim) & ", " & Str(dblIFR) & ", " & Str(dblInstructor) & ")"

                ' Success is set only when the insert reports at least one affected row.
                If sqlDB(sql) > 0 Then Success = True

            Else 'IF intReg = 0 Then 
                'update db
                sql = "UPDATE tblBIF SET intreg = " & intReg & ", datDate = #" & strDatIn & "#, strType = '" & txtType.Text.Replace("'", "''") & "', " & _
                      "strClass = '" & cmbClass.Text.Replace("'", "''") & "', blnMulti = " & blnMulti & ", strEngine = '" & cmbEngine.Text.Replace("'", "''") & "', " & _
                      "blnRetract = " & blnRetract & ", blnTailwheel = " & blnTailwheel & ",BI_P1_day_SE = " & dblBI_P1_Day_SE & ", BI_Dual_day_SE = " & dblBI_Dual_Day_SE & ", " & _
                      "BI_P1_night_SE = " & dblBI_P1_Night_SE & ", BI_Dual_night_SE = " & dblBI_Dual_Night_SE & ", BI_P1_day_ME = " & dblBI_P1_Day_ME & ", BI_P2_day_ME = " & dblBI_P2_Day_ME & ", " & _
                      "BI_P3_day_ME = " & dblBI_P3_Day_ME & ", BI_Dual_day_ME = " & dblBI_Dual_Day_ME & ", BI_P1_Night_ME = " & dblBI_P1_Night_ME & ", BI_P2_Night_ME = " & dblBI_P2_Night_ME & ", " & _
                      "BI_P3_Night_ME = " & dblBI_P3_Night_ME & ", BI_Dual_Night_ME = " & dblBI_Dual_Night_ME & ", BI_Simulator = " & dblSim & ", BI_IFR = " & dblIFR & ", BI_Instructor = " & dblInstructor & _
                      " WHERE (intReg =" & intReg & ")"

                ' Every column of the keyed row is rewritten, with the same quoting and Str
                ' formatting as the insert. The SET of intreg and the WHERE use the same key, so
                ' the key itself never changes.
                sql = "UPDATE tblBIF SET intreg = " & intReg & ", datDate = #" & strDatIn & "#, strType = '" & txtType.Text.Replace("'", "''") & "', " & _
                      "strClass = '" & cmbClass.Text.Replace("'", "''") & "', blnMulti = " & blnMulti & ", strEngine = '" & cmbEngine.Text.Replace("'", "''") & "', " & _
                      "blnRetract = " & blnRetract & ", blnTailwheel = " & blnTailwheel & ",BI_P1_day_SE = " & Str(dblBI_P1_Day_SE) & ", BI_P2_day_SE = " & Str(dblBI_P2_Day_SE) & ", BI_Dual_day_SE = " & Str(dblBI_Dual_Day_SE) & ", BI_Picus_day_SE = " & Str(dblBI_Picus_Day_SE) & ", " & _
                      "BI_P1_night_SE = " & Str(dblBI_P1_Night_SE) & ", BI_P2_night_SE = " & Str(dblBI_P2_Night_SE) & ", BI_Dual_night_SE = " & Str(dblBI_Dual_Night_SE) & ", BI_Picus_night_SE = " & Str(dblBI_Picus_Night_SE) & ", BI_P1_day_ME = " & Str(dblBI_P1_Day_ME) & ", BI_P2_day_ME = " & Str(dblBI_P2_Day_ME) & ", " & _
                      "BI_P3_day_ME = " & Str(dblBI_P3_Day_ME) & ", BI_Dual_day_ME = " & Str(dblBI_Dual_Day_ME) & ", BI_Picus_day_ME = " & Str(dblBI_Picus_Day_ME) & ", BI_P1_Night_ME = " & Str(dblBI_P1_Night_ME) & ", BI_P2_Night_ME = " & Str(dblBI_P2_Night_ME) & ", " & _
                      "BI_P3_Night_ME = " & Str(dblBI_P3_Night_ME) & ", BI_Dual_Night_ME = " & Str(dblBI_Dual_Night_ME) & ", BI_Picus_Night_ME = " & Str(dblBI_Picus_Night_ME) & ", BI_Simulator = " & Str(dblSim) & ", BI_IFR = " & Str(dblIFR) & ", BI_Instructor = " & Str(dblInstructor) & _
                      " WHERE (intReg =" & intReg & ")"

                ' An update that matches no row affects nothing, so Success stays False.
                If sqlDB(sql) > 0 Then Success = True

            End If 'If intReg = 0 Then

            ' BI_HouseKeeping runs after either branch, whether or not a row was affected.
            BI_HouseKeeping()

            ' The pane is cleared before returning, and the caller clears it again after
            ' rebinding.
            ClearControls()
            Return Success
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Update logbook error")
        End Try
    End Function

    ''' <summary>
    ''' The next key is MAX(intReg) + 1, so a table whose highest key is 7 gives 8. On an exception
    ''' the message is shown and the function returns 0, the Integer default.
    ''' </summary>
    Private Function AutoNumber() As Integer
        Dim cmdMax As OleDb.OleDbCommand
        Try
            cmdMax = New OleDb.OleDbCommand("SELECT MAX(intReg) AS MaxOfID FROM  tblBIF", cn)
            ' Each check runs the query again through its own ExecuteScalar. On an empty table MAX
            ' gives DBNull, whose ToString is "", so the third check returns 1.
            If IsDBNull(cmdMax.ExecuteScalar.ToString) Then Return 1
            If IsNothing(cmdMax.ExecuteScalar.ToString) Then Return 1
            If cmdMax.ExecuteScalar.ToString = "" Then Return 1
            Return CInt(cmdMax.ExecuteScalar.ToString) + 1
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function 'Generate next reg value

#Region "Navigation"
    ''' <summary>
    ''' The default "None" comes from a list pick; "First", "Prev", "Next" and "Last" come from the
    ''' nav buttons. Any other string changes nothing except through the shared code below.
    ''' </summary>
    Private Sub ChangeIndex(Optional ByVal strType As String = "None")
        ' NOCHECK is raised before anything changes and is lowered in Finally or at the early
        ' exit, so the fill never counts as an edit.
        NOCHECK = True
        ' Next stops at n. With n = 5 and q = 5, q stays 5 and the same record is reloaded.
        If (strType = "Next" AndAlso q < n) Then
            q = q + 1
        End If

        If (strType = "Prev" AndAlso q > 1) Then
            q = q - 1
        End If

        ' After Add New or a delete q is 0, and Prev then moves to the first record rather than to
        ' position 0.
        If (strType = "Prev" And q = 0) Then
            q = 1
        End If

        If strType = "None" Then
            ' SelectedIndexChanged also fires when a selection is removed, leaving nothing
            ' selected, so the method exits without loading and lowers NOCHECK again.
            If lstView.SelectedIndices.Count = 0 Then
                NOCHECK = False
                Exit Sub
            End If
            ' q is the 1-based position in A of the picked row's key, found by the intReg in its
            ' Tag; the row's index no longer matches once the list is sorted.
            q = Array.IndexOf(A, CInt(lstView.SelectedItems(0).Tag)) + 1
        End If
        ' A is one slot longer than the row count, so upper is n - 1. With n = 5, upper = 4 and Last
        ' gives q = 5, which reads A(4).
        Dim upper As Integer = UBound(A) - 1 'get upper index

        If strType = "First" Then q = 1
        If strType = "Last" Then q = upper + 1

        lblNavLocation.Text = q & " of " & n

        Dim oCmd As OleDb.OleDbCommand
        Dim intKey As Integer
        Dim strsql As String
        Dim oRd As OleDb.OleDbDataReader

        ' A is 0-based and q is 1-based, so position q reads A(q - 1).
        intKey = A(q - 1)

        ' The pane is cleared while NOCHECK is True, so emptying the boxes doesn't enable Save.
        ' Unchecking chkMulti still runs SetFields, which hides the P3 boxes until the record's
        ' own flag is set below.
        ClearControls()

        ' Only the single row with this key is read. If that row no longer exists, reading its
        ' first item throws and the Catch below reports it.
        strsql = "SELECT tblBIF.intReg, * FROM tblBIF WHERE intReg  = " & intKey
        oCmd = New OleDb.OleDbCommand(strsql, cn)

        Try

            oRd = oCmd.ExecuteReader
            oRd.Read()
            ' The date is shown in the same pattern that UpdateDB writes back.
            txtDate.Text = CDate((oRd.Item("datDate"))).ToString(("dd MMM yyyy"))
            ' txtReg now holds the loaded key, so the next save updates this row and DeleteRecord
            ' knows which row to remove.
            txtReg.Text = CInt(oRd.Item("intReg"))
            txtType.Text = oRd.Item("strType")
            cmbEngine.Text = oRd.Item("strEngine")

            cmbClass.Text = oRd.Item("strClass")

            'fill in table
            If IsDBNull(oRd.Item("BI_Instructor")) = False Then txtInstruct.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_Instructor")), 1))
            If IsDBNull(oRd.Item("BI_Simulator")) = False Then txtSim.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_Simulator")), 1))
            If IsDBNull(oRd.Item("BI_IFR")) = False Then txtIFR.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_IFR")), 1))
            ' A single-engine record shows its SE columns and a multi-engine one its ME columns. The
            ' two sets share the boxes, and the unused set may hold zeros, as a record taken in
            ' from an earlier eLogbook does.
            If Not oRd.Item("blnMulti") Then
                If IsDBNull(oRd.Item("BI_P1_Day_SE")) = False Then txtBI_P1_Day.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_P1_Day_SE")), 1))
                If IsDBNull(oRd.Item("BI_P2_Day_SE")) = False Then txtBI_P2_Day.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_P2_Day_SE")), 1))
                If IsDBNull(oRd.Item("BI_Dual_Day_SE")) = False Then txtBI_Dual_Day.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_Dual_Day_SE")), 1))
                If IsDBNull(oRd.Item("BI_Picus_Day_SE")) = False Then txtBI_Picus_Day.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_Picus_Day_SE")), 1))
                If IsDBNull(oRd.Item("BI_P1_Night_SE")) = False Then txtBI_P1_Night.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_P1_Night_SE")), 1))
                If IsDBNull(oRd.Item("BI_P2_Night_SE")) = False Then txtBI_P2_Night.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_P2_Night_SE")), 1))
                If IsDBNull(oRd.Item("BI_Dual_Night_SE")) = False Then txtBI_Dual_Night.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_Dual_Night_SE")), 1))
                If IsDBNull(oRd.Item("BI_Picus_Night_SE")) = False Then txtBI_Picus_Night.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_Picus_Night_SE")), 1))
            Else
                If IsDBNull(oRd.Item("BI_P1_Day_ME")) = False Then txtBI_P1_Day.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_P1_Day_ME")), 1))
                If IsDBNull(oRd.Item("BI_P2_Day_ME")) = False Then txtBI_P2_Day.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_P2_Day_ME")), 1))
                If IsDBNull(oRd.Item("BI_P3_Day_ME")) = False Then txtBI_P3_Day.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_P3_Day_ME")), 1))
                If IsDBNull(oRd.Item("BI_Dual_Day_ME")) = False Then txtBI_Dual_Day.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_Dual_Day_ME")), 1))
                If IsDBNull(oRd.Item("BI_Picus_Day_ME")) = False Then txtBI_Picus_Day.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_Picus_Day_ME")), 1))
                If IsDBNull(oRd.Item("BI_P1_Night_ME")) = False Then txtBI_P1_Night.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_P1_Night_ME")), 1))
                If IsDBNull(oRd.Item("BI_P2_Night_ME")) = False Then txtBI_P2_Night.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_P2_Night_ME")), 1))
                If IsDBNull(oRd.Item("BI_P3_Night_ME")) = False Then txtBI_P3_Night.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_P3_Night_ME")), 1))
                If IsDBNull(oRd.Item("BI_Dual_Night_ME")) = False Then txtBI_Dual_Night.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_Dual_Night_ME")), 1))
                If IsDBNull(oRd.Item("BI_Picus_Night_ME")) = False Then txtBI_Picus_Night.Text = IBstr(Math.Round(CDbl(oRd.Item("BI_Picus_Night_ME")), 1))
            End If

            'total time
            Dim dblTotal As Double
            ' The total is summed from the boxes while they still hold rounded decimal hours, so
            ' it must stay before the Hm conversion below. Like the boxes, it takes the SE columns
            ' of a single-engine record and the ME columns of a multi-engine one.
            If Not oRd.Item("blnMulti") Then
                ' Only non-null columns are added, which are the same ones whose boxes were filled
                ' above, so CDbl is never applied to an empty box.
                If IsDBNull(oRd.Item("BI_P1_Day_SE")) = False Then dblTotal = dblTotal + CDbl(txtBI_P1_Day.Text)
                If IsDBNull(oRd.Item("BI_P2_Day_SE")) = False Then dblTotal = dblTotal + CDbl(txtBI_P2_Day.Text)
                If IsDBNull(oRd.Item("BI_Dual_Day_SE")) = False Then dblTotal = dblTotal + CDbl(txtBI_Dual_Day.Text)
                If IsDBNull(oRd.Item("BI_Picus_Day_SE")) = False Then dblTotal = dblTotal + CDbl(txtBI_Picus_Day.Text)
                If IsDBNull(oRd.Item("BI_P1_Night_SE")) = False Then dblTotal = dblTotal + CDbl(txtBI_P1_Night.Text)
                If IsDBNull(oRd.Item("BI_P2_Night_SE")) = False Then dblTotal = dblTotal + CDbl(txtBI_P2_Night.Text)
                If IsDBNull(oRd.Item("BI_Dual_Night_SE")) = False Then dblTotal = dblTotal + CDbl(txtBI_Dual_Night.Text)
                If IsDBNull(oRd.Item("BI_Picus_Night_SE")) = False Then dblTotal = dblTotal + CDbl(txtBI_Picus_Night.Text)
            Else
                If IsDBNull(oRd.Item("BI_P1_Day_ME")) = False Then dblTotal = dblTotal + CDbl(txtBI_P1_Day.Text)
                If IsDBNull(oRd.Item("BI_P2_Day_ME")) = False Then dblTotal = dblTotal + CDbl(txtBI_P2_Day.Text)
                If IsDBNull(oRd.Item("BI_P3_Day_ME")) = False Then dblTotal = dblTotal + CDbl(txtBI_P3_Day.Text)
                If IsDBNull(oRd.Item("BI_Dual_Day_ME")) = False Then dblTotal = dblTotal + CDbl(txtBI_Dual_Day.Text)
                If IsDBNull(oRd.Item("BI_Picus_Day_ME")) = False Then dblTotal = dblTotal + CDbl(txtBI_Picus_Day.Text)
                If IsDBNull(oRd.Item("BI_P1_Night_ME")) = False Then dblTotal = dblTotal + CDbl(txtBI_P1_Night.Text)
                If IsDBNull(oRd.Item("BI_P2_Night_ME")) = False Then dblTotal = dblTotal + CDbl(txtBI_P2_Night.Text)
                If IsDBNull(oRd.Item("BI_P3_Night_ME")) = False Then dblTotal = dblTotal + CDbl(txtBI_P3_Night.Text)
                If IsDBNull(oRd.Item("BI_Dual_Night_ME")) = False Then dblTotal = dblTotal + CDbl(txtBI_Dual_Night.Text)
                If IsDBNull(oRd.Item("BI_Picus_Night_ME")) = False Then dblTotal = dblTotal + CDbl(txtBI_Picus_Night.Text)
            End If
            ' For example, a record with P1 day 1.5 and dual day 2 shows "3.5 hours".
            lblTotal.Text = dblTotal & " hours"

            'checkboxes
            If oRd.Item("blnMulti") Then chkMulti.Checked = True
            If oRd.Item("blnTailwheel") Then chkTailwheel.Checked = True
            If oRd.Item("blnRetract") Then chkRetract.Checked = True

            ' The reader is closed before the boxes are reformatted. Closing it again in Finally
            ' is allowed.
            oRd.Close()

            ' With HrsMin true, each filled box is turned from rounded decimal hours into Hm form.
            ' Empty boxes are skipped because CDbl can't read "".
            If HrsMin() = True Then
                If txtInstruct.Text <> "" Then txtInstruct.Text = Hm(CDbl(txtInstruct.Text))
                If txtSim.Text <> "" Then txtSim.Text = Hm(CDbl(txtSim.Text))
                If txtIFR.Text <> "" Then txtIFR.Text = Hm(CDbl(txtIFR.Text))

                If txtBI_P1_Day.Text <> "" Then txtBI_P1_Day.Text = Hm(CDbl(txtBI_P1_Day.Text))
                If txtBI_Dual_Day.Text <> "" Then txtBI_Dual_Day.Text = Hm(CDbl(txtBI_Dual_Day.Text))
                If txtBI_P1_Night.Text <> "" Then txtBI_P1_Night.Text = Hm(CDbl(txtBI_P1_Night.Text))
                If txtBI_Dual_Night.Text <> "" Then txtBI_Dual_Night.Text = Hm(CDbl(txtBI_Dual_Night.Text))

                If txtBI_P2_Day.Text <> "" Then txtBI_P2_Day.Text = Hm(CDbl(txtBI_P2_Day.Text))
                If txtBI_P2_Night.Text <> "" Then txtBI_P2_Night.Text = Hm(CDbl(txtBI_P2_Night.Text))

                If txtBI_P3_Day.Text <> "" Then txtBI_P3_Day.Text = Hm(CDbl(txtBI_P3_Day.Text))
                If txtBI_P3_Night.Text <> "" Then txtBI_P3_Night.Text = Hm(CDbl(txtBI_P3_Night.Text))

                If txtBI_Picus_Day.Text <> "" Then txtBI_Picus_Day.Text = Hm(CDbl(txtBI_Picus_Day.Text))
                If txtBI_Picus_Night.Text <> "" Then txtBI_Picus_Night.Text = Hm(CDbl(txtBI_Picus_Night.Text))
            End If

            ' With a record loaded, Delete is on and Save stays off until an edit fires a change
            ' handler.
            btnAddNew.Enabled = True
            btnDeleteRecord.Enabled = True
            btnSave.Enabled = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Fill in controls module")
        Finally
            oRd.Close()
            ' NOCHECK is lowered even after a failed load, so later edits still enable Save.
            NOCHECK = False
        End Try

    End Sub

    Private Sub lstView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstView.SelectedIndexChanged
        ' A pick loads the picked row through its Tag key, whatever the list's sort order.
        ChangeIndex()
    End Sub

    Private Sub txtDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.TextChanged
        ' Every edit handler below follows the same pattern. Changes made while NOCHECK is set are
        ' ignored, and any other change enables Save and disables Delete through SetToolBar.
        If NOCHECK = True Then Exit Sub 'catch setting changes

        SetToolBar()
    End Sub

    Private Sub txtType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType.TextChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes

        SetToolBar()
    End Sub

    Private Sub cmbEngine_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEngine.SelectedIndexChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes

        SetToolBar()
    End Sub

    Private Sub cmbClass_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbClass.SelectedIndexChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes

        SetToolBar()
    End Sub

    Private Sub chkMulti_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMulti.CheckedChanged
        ' This handler differs from the others: SetFields runs even while NOCHECK is set, so the
        ' P3 boxes follow the flag while a record is being loaded.
        If NOCHECK = False Then SetToolBar() 'catch setting changes
        SetFields()
    End Sub

    Private Sub chkTailwheel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTailwheel.CheckedChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes

        SetToolBar()
    End Sub

    Private Sub chkRetract_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRetract.CheckedChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes

        SetToolBar()
    End Sub

    Private Sub txtBI_P1_Day_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBI_P1_Day.TextChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes

        SetToolBar()

    End Sub

    Private Sub txtBI_Dual_Day_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBI_Dual_Day.TextChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes
        SetToolBar()
    End Sub

    Private Sub txtBI_P2_Day_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBI_P2_Day.TextChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes
        SetToolBar()
    End Sub

    Private Sub txtBI_P3_Day_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBI_P3_Day.TextChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes

        SetToolBar()
    End Sub

    Private Sub txtBI_P1_Night_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBI_P1_Night.TextChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes

        SetToolBar()
    End Sub

    Private Sub txtBI_Dual_Night_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBI_Dual_Night.TextChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes
        SetToolBar()
    End Sub

    Private Sub txtBI_P2_Night_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBI_P2_Night.TextChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes
        SetToolBar()
    End Sub

    Private Sub txtBI_P3_Night_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBI_P3_Night.TextChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes
        SetToolBar()
    End Sub

    Private Sub txtSim_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSim.TextChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes

        SetToolBar()
    End Sub

    Private Sub txtIFR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIFR.TextChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes

        SetToolBar()
    End Sub

    Private Sub txtInstruct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInstruct.TextChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes

        SetToolBar()
    End Sub

    Private Sub btnNavFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavFirst.Click
        ' The nav buttons pass the direction strings that ChangeIndex tests.
        ChangeIndex("First")
    End Sub

    Private Sub btnNavPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavPrev.Click
        ChangeIndex("Prev")
    End Sub

    Private Sub btnNavNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavNext.Click
        ChangeIndex("Next")
    End Sub

    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ChangeIndex("Last")
    End Sub

    Private Sub SetToolBar()
        ' Once the pane has been edited, Delete stays off until a record is loaded again through
        ' ChangeIndex.
        btnAddNew.Enabled = True
        btnDeleteRecord.Enabled = False
        btnSave.Enabled = True
    End Sub 'set toolbar on change

    Private Sub txtBI_Picus_Day_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBI_Picus_Day.TextChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes
        SetToolBar()

    End Sub

    Private Sub txtBI_Picus_Night_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBI_Picus_Night.TextChanged
        If NOCHECK = True Then Exit Sub 'catch setting changes
        SetToolBar()

    End Sub
#End Region

#End Region

#Region "ListView Sort"
    Private Sub lstView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstView.ColumnClick
        ' Set the ListViewItemSorter property to a new ListViewItemComparer
        ' object. Setting this property immediately sorts the 
        ' ListView using the ListViewItemComparer object.
        Me.lstView.ListViewItemSorter = New ListViewItemComparer(e.Column)
        lstView.Sort()
    End Sub
    ''' <summary>
    ''' Compares two list rows by the text of one column: column 0 is the item text, the type, and
    ''' column 1 is the class subitem. String.Compare makes the comparison culture-sensitive.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private col As Int32

        Public Sub New()
            ' Without a column the type column is used.
            col = 0
        End Sub

        Public Sub New(ByVal column As Int32)
            col = column
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Int32 Implements System.Collections.IComparer.Compare
            Return [String].Compare(DirectCast(x, ListViewItem).SubItems(col).Text, DirectCast(y, ListViewItem).SubItems(col).Text)
        End Function
    End Class
#End Region

#Region "Delete Record"
    Private Sub lstview_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstView.KeyDown
        ' With no row selected, SelectedItems(0) raises an error, and the handler shows its
        ' description and leaves through L0.
        On Error GoTo L1
        Dim strTmp As String
        'Delete Item
        If e.KeyCode = Keys.Delete Then
            strTmp = lstView.SelectedItems(0).ToString
            ' The Delete key removes the record loaded in the pane, which is the selected row
            ' because selecting a row loads it.
            DeleteRecord()
        End If
L0:
        Exit Sub
L1:
        MsgBox(Err.Description)
        Resume L0
    End Sub
    ''' <summary>
    ''' Deletes the row whose key is in txtReg, then rebinds and clears the pane so A and n no
    ''' longer hold that key. q returns to 0.
    ''' </summary>
    Private Sub DeleteRecord()
        Dim strType As String = txtType.Text

        ' A key must be loaded, because CInt of an empty box raises an error. The toolbar's Delete
        ' button is turned on only after ChangeIndex loads a record.
        sql = "DELETE  FROM tblBIF WHERE(intReg = " & CInt(txtReg.Text) & ")"
        ' The confirmation appears only when a row was actually removed.
        If sqlDB(sql) > 0 Then MsgBox(strType & " initial entry deleted", MsgBoxStyle.Information, "Deleted")

        sql = "DELETE  FROM tblAircraft WHERE(strReg = " & CInt(txtReg.Text) & ")"
        ' Rebinding rebuilds A, n and the list without the deleted key.
        bindBif()
        ClearControls()
        q = 0
        lblNavLocation.Text = Nothing

    End Sub
#End Region

End Class
