' Keeps a flight log in the tblLogtxt table of an OLE DB database, with a list of entries and an
' edit form for one entry. bindLog fills the list and records each row's ID in A in list order.
' ChangeIndex loads the entry at position q, taking its ID from A, into the controls. UpdateDB
' writes the controls back as an INSERT or UPDATE built from their text. The toolbar handler ties
' these together, and the NOCHECK flag lets code fill controls without the capacity and
' registration handlers running their checks. Load must run first, since it creates the date
' picker and reads the carry-date and auto-fill settings that AnewRecord uses.
Imports System.Data.OleDb

Partial Public Class frmLogbook
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created at load and put where labelPlaceHolder was. Its value is the entry date that
    ''' UpdateDB saves, and txtDate shows it as text.
    ''' </summary>
    Private WithEvents m_picker As DateTimePicker
    ''' <summary>
    ''' IDs of the listed rows in list order, so A(c) belongs to list item c and ChangeIndex reads
    ''' A(q - 1). bindLog sizes it to n + 1 slots, so the last slot stays 0.
    ''' </summary>
    Private A() As Long
    ''' <summary>
    ''' While True, the capacity and registration selection handlers return at once, so code can
    ''' fill those combos without their checks, messages or automatic "Self" entries.
    ''' </summary>
    Private NOCHECK As Boolean
    ''' <summary>
    ''' Number of rows in the current list, set by bindLog on each reload.
    ''' </summary>
    Private n As Integer
    ''' <summary>
    ''' 1-based position of the shown entry in the list; 0 means none has been shown since the last
    ''' reload.
    ''' </summary>
    Private q As Integer
    ''' <summary>
    ''' Read from tblAdmin at load. When True, AnewRecord copies aircraft, capacity, crew and the
    ''' end of the route from the most recent entry.
    ''' </summary>
    Private blnAutoFill As Boolean
    ''' <summary>
    ''' Read from tblAdmin at load. When True, a new entry starts on the latest logged date instead
    ''' of today.
    ''' </summary>
    Private blnCarryDate As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' One handler for every toolbar button, told apart by reference comparison with each button.
    ''' Whatever branch runs, the summary label is recalculated at the end.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If e.Button Is btnAddNew Then
            ' The form is cleared and the date reset to today before AnewRecord, which may move
            ' the date to the latest logged one and fill fields from the last entry.
            ClearControls()
            m_picker.Value = Today

            ' ClearControls left all buttons off. Save comes back on so the new entry can be
            ' written, and Add stays off while one is open.
            btnAddNew.Enabled = False
            btnSaveR.Enabled = True
            lblNavLocation.Text = Nothing
            AnewRecord()
        ElseIf e.Button Is btnDel Then
            ' The row removed is the one whose ID ChangeIndex put in txtID.
            sql = "DELETE  FROM tblLogtxt WHERE(ID = " & txtID.Text & ")"
            sqlDB(sql)
            ClearControls()
            lblNavLocation.Text = Nothing
            ' Reloading in the order the sort boxes show also resets q to 0, so no entry is shown
            ' until one is picked.
            If chkAscending.Checked Then
                sql = "SELECT tblLogtxt.datDate, tblLogtxt.ID, * FROM tblLogtxt ORDER BY tblLogtxt.datDate, ID"
            Else
                sql = "SELECT tblLogtxt.datDate, tblLogtxt.ID, * FROM tblLogtxt ORDER BY tblLogtxt.datDate DESC, ID DESC"
            End If
            bindLog(sql)
            MsgBox("eLogbook entry deleted", MsgBoxStyle.Information, "Deleted")

            ' After a delete no stored row is shown, so only Add stays available.
            btnAddNew.Enabled = True
            btnDel.Enabled = False
            btnSaveR.Enabled = False
        ElseIf e.Button Is btnSaveR Then
            ' CheckValidity reports the first missing required field, and the save stops with the
            ' form untouched.
            If Not CheckValidity() Then Exit Sub
            If UpdateDB() Then
                MsgBox("Logbook entry updated succesfully.", MsgBoxStyle.Information, "eLogbook update")
            Else
                MsgBox("Logbook entry updated unsuccesful.", MsgBoxStyle.Critical, "eLogbook update")
                tbCntrl.Focus()
                ' The entry stays in the form, so it can be put right and saved again.
                Exit Sub
            End If
            ' After a save the list is reloaded in the current order and the form is reset for
            ' the next entry.
            If chkAscending.Checked Then
                sql = "SELECT tblLogtxt.datDate, tblLogtxt.ID, * FROM tblLogtxt ORDER BY tblLogtxt.datDate, ID"
            Else
                sql = "SELECT tblLogtxt.datDate, tblLogtxt.ID, * FROM tblLogtxt ORDER BY tblLogtxt.datDate DESC, ID DESC"
            End If
            bindLog(sql)

            ClearControls()
            lblNavLocation.Text = Nothing
            AnewRecord()
        ElseIf e.Button Is btnVerify Then
            Dim nRows As Integer
            ' An entry counts as irregular when flight, IFR, instructor and simulator times are
            ' all Null. The list then holds only those rows until a sort box or the All button
            ' reloads the whole log.
            sql = "SELECT tblLogtxt.datDate, tblLogtxt.ID, * " _
                        & "FROM tblLogtxt WHERE (((tblLogtxt.dblFltTime) Is Null) AND ((tblLogtxt.dblIFRFlt) Is Null) AND ((tblLogtxt.dblInstructor) Is Null) AND ((tblLogtxt.dblSim) Is Null)) ORDER BY tblLogtxt.datDate, ID"
            bindLog(sql)
            ' The count comes from a second query because bindLog returns only True or False.
            nRows = RowCountsql(sql)
            If nRows = 0 Then
                MsgBox("There are no irregular records.", MsgBoxStyle.Information, "Verify data")
            Else
                MsgBox("There are " & nRows & " records that are irregular - no times entered", , "Check irregular data")
                ' Switches the tab control to its second page when irregular rows exist.
                tbCntrl.SelectedIndex = 1
            End If

        ElseIf e.Button Is btnExit Then
            Me.Close()
        End If
        ' Runs after every branch, Exit included, so the totals line follows any delete or save.
        lblSummary.Text = TotaliseHrs(False)
    End Sub

    Private Sub frmLogbook_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The picker takes the placeholder label's position and size in the same parent. The label
        ' is then removed, so only the picker shows there.
        m_picker = New DateTimePicker
        m_picker.Location = labelPlaceHolder.Location
        m_picker.Size = labelPlaceHolder.Size
        m_picker.Format = DateTimePickerFormat.Short
        m_picker.Value = Today
        labelPlaceHolder.Parent.Controls.Add(m_picker)
        labelPlaceHolder.Parent.Controls.Remove(labelPlaceHolder)
        m_picker.BackColor = System.Drawing.Color.LightSteelBlue
        ' txtDate holds the picker's day as "dd MMM yyyy", the same text form used in the list and
        ' in the SQL date literal.
        txtDate.Text = m_picker.Value.ToString("dd MMM yyyy")

        ' True loads only aircraft and crew rows that are not archived.
        PopulateCombos(True)
        ClearControls()

        ' Ascending is the starting order, and the query just below matches it.
        chkAscending.Checked = True
        chkDescending.Checked = False
        sql = "SELECT tblLogtxt.datDate, tblLogtxt.ID, * FROM tblLogtxt ORDER BY tblLogtxt.datDate , ID "
        bindLog(sql)
        ' Only the first tblAdmin row is read. Its two flags decide what AnewRecord does for every
        ' new entry.
        sql = "SELECT * FROM tblAdmin"
        Dim cmd As New OleDb.OleDbCommand(sql, cn)
        Dim dtrAdmin As OleDbDataReader
        dtrAdmin = cmd.ExecuteReader
        dtrAdmin.Read()

        blnCarryDate = dtrAdmin("blnCarryDate")

        blnAutoFill = dtrAdmin("blnAutoFill")

        dtrAdmin.Close()
        cmd = Nothing
        dtrAdmin = Nothing

        ' AnewRecord returns True only when auto-fill completed. The last entry of the ascending
        ' list, the latest one, is then loaded into the form.
        If AnewRecord() Then ChangeIndex("Last")

        lblSummary.Text = TotaliseHrs(False)
    End Sub

    ''' <summary>
    ''' Prepares a new entry. It may first move the date to the latest logged one, then with
    ''' auto-fill on copies fields from the most recent row. It returns True only when that copy
    ''' completed, and False with auto-fill off or after any error.
    ''' </summary>
    Private Function AnewRecord() As Boolean
        Dim dteLast As Date
        Dim cmd As OleDbCommand

        If blnCarryDate Then
            sql = "SELECT Max(tblLogtxt.datDate) AS MaxOfdatDate  FROM(tblLogtxt) ORDER BY Max(tblLogtxt.datDate)"
            ' IIf evaluates both of its arguments before choosing, so ExecuteScalar runs twice
            ' here, once for the Null test and once for the value.
            cmd = New OleDbCommand(sql, cn)
            ' An empty log has no latest date (Null), so today stays.
            dteLast = IIf(IsDBNull(cmd.ExecuteScalar()), Today, cmd.ExecuteScalar().ToString)
            m_picker.Value = dteLast
            txtDate.Text = m_picker.Value.ToString("dd MMM yyyy")
            cmd = Nothing
        End If

        ' With auto-fill off the function returns its default False, so the form keeps only the
        ' date.
        If Not blnAutoFill Then Exit Function

        Dim strRegn As String
        Dim strCapacity As String
        Dim strCapt As String
        Dim strCoP As String
        Dim strRoute As String

        ' Any error from here on goes to L1. One example is reading a field after Read returned
        ' False on an empty table.
        On Error GoTo L1
        ' The most recent row is the highest date, and within that date the highest ID, so two
        ' entries on one day resolve to the one saved last.
        sql = "SELECT tblLogtxt.datDate, tblLogtxt.ID, tblLogtxt.strRegistration, " _
            & "tblLogtxt.strCommander, tblLogtxt.strCoPilot, tblLogtxt.strCapacity, " _
            & "tblLogtxt.strRoute " _
            & "FROM(tblLogtxt) ORDER BY tblLogtxt.datDate DESC,tblLogtxt.ID DESC"
        cmd = New OleDbCommand(sql, cn)
        Dim dtrLogtxt As OleDbDataReader
        dtrLogtxt = cmd.ExecuteReader()
        dtrLogtxt.Read()

        strRegn = dtrLogtxt("strRegistration")
        strCapacity = dtrLogtxt("strCapacity")
        strCapt = dtrLogtxt("strCommander")
        ' Co-pilot is the only field tested for Null here. A Null registration, capacity,
        ' commander or route raises an error and ends the auto-fill.
        If Not IsDBNull(dtrLogtxt("strCoPilot")) Then strCoP = dtrLogtxt("strCoPilot")
        strRoute = dtrLogtxt("strRoute")
        dtrLogtxt.Close()
        dtrLogtxt = Nothing
        cmd = Nothing
        ' The new route starts where the previous one ended.
        strRoute = PreviousRte(strRoute)

        ' Filling the combos can fire their selection handlers. ClearControls has already lowered
        ' NOCHECK, so those handlers run their checks.
        cmbReg.Text = strRegn
        cmbCapacity.Text = strCapacity
        cmbCommander.Text = strCapt
        cmbCoP.Text = strCoP
        txtRoute.Text = strRoute
        Return True
L0:
        dtrLogtxt.Close()
        Exit Function
L1:
        ' Errors numbered 5 pass silently, and any other shows its description. Both end through
        ' L0, which closes the reader and returns False.
        If Err.Number <> 5 Then
            MsgBox(Err.Description)
        End If
        Resume L0

    End Function

    ''' <summary>
    ''' Returns the last leg of a route, the text after the rightmost "-", space or ":". The loop
    ''' grows a suffix one character at a time from the right and stops once the suffix begins with
    ''' a separator. Example: "EGLL-EGKK" gives "K", "KK" and so on up to "-EGKK" at I = 5, and the
    ''' result is "EGKK". "EGLL-" gives "" because the suffix is just "-".
    ''' </summary>
    Private Function PreviousRte(ByVal prvRte As String) As String
        Dim I As Integer
        Dim strChr As String
        Dim intLen As Integer

        intLen = Len(prvRte)
        ' An empty route gives an empty string before the loop takes Right of nothing.
        If intLen = 0 Then Return ""
        For I = 1 To intLen
            strChr = Microsoft.VisualBasic.Right(prvRte, I)
            If Microsoft.VisualBasic.Left(strChr, 1) = "-" Then I = intLen
            If Microsoft.VisualBasic.Left(strChr, 1) = " " Then I = intLen
            If Microsoft.VisualBasic.Left(strChr, 1) = ":" Then I = intLen
        Next
        ' Drops the leading separator character; a route without one is kept whole.
        Return Mid(strChr, IIf(InStr("- :", Microsoft.VisualBasic.Left(strChr, 1)) > 0, 2, 1))
    End Function

    ''' <summary>
    ''' Refills the aircraft, commander and co-pilot combo lists, each from its own table in
    ''' alphabetical order. With blnArchive True only rows whose blnArchive is False are listed. On
    ''' an error the message shows the error number, and lists not yet reached keep their old items.
    ''' </summary>
    Private Sub PopulateCombos(ByVal blnArchive As Boolean)
        Dim dtrSelect As OleDbDataReader

        On Error GoTo L1

        If blnArchive Then
            sql = "SELECT tblAircraft.strRegistration, tblAircraft.blnArchive, * FROM tblAircraft " _
                & "WHERE blnArchive = False ORDER BY tblAircraft.strRegistration"
        Else
            sql = "SELECT tblAircraft.strRegistration, tblAircraft.blnArchive, * FROM tblAircraft " _
                & "ORDER BY tblAircraft.strRegistration"
        End If
        Dim cmd As New OleDbCommand(sql, cn)
        ' Items are cleared before each read, so a refill after an edit dialog does not list names
        ' twice.
        cmbReg.Items.Clear()
        cmbReg.Refresh()

        dtrSelect = cmd.ExecuteReader

        Do While dtrSelect.Read = True
            cmbReg.Items.Add(dtrSelect("strRegistration"))
        Loop
        dtrSelect.Close()
        cmd = Nothing
        dtrSelect = Nothing

        'Now for commanders
        If blnArchive Then
            sql = "SELECT tblCommanders.strName, tblCommanders.blnArchive, * FROM tblCommanders " _
            & "WHERE blnArchive = False ORDER BY tblCommanders.strName"
        Else
            sql = "SELECT tblCommanders.strName, tblCommanders.blnArchive, * FROM tblCommanders " _
             & "ORDER BY tblCommanders.strName"
        End If

        cmd = New OleDbCommand(sql, cn)
        cmbCommander.Items.Clear()
        cmbCommander.Refresh()

        dtrSelect = cmd.ExecuteReader

        Do While dtrSelect.Read = True
            cmbCommander.Items.Add(dtrSelect("strName"))
        Loop
        dtrSelect.Close()
        cmd = Nothing
        dtrSelect = Nothing

        'now to do copilots
        If blnArchive Then
            sql = "SELECT tblCoPilots.strName, tblCoPilots.blnArchive, * FROM tblCoPilots " _
            & "WHERE blnArchive = False ORDER BY tblCoPilots.strName"
        Else
            sql = "SELECT tblCoPilots.strName, tblCoPilots.blnArchive, * FROM tblCoPilots " _
             & "ORDER BY tblCoPilots.strName"
        End If
        cmd = New OleDbCommand(sql, cn)
        cmbCoP.Items.Clear()
        cmbCoP.Refresh()

        dtrSelect = cmd.ExecuteReader

        Do While dtrSelect.Read = True
            cmbCoP.Items.Add(dtrSelect("strName"))
        Loop
        dtrSelect.Close()
        cmd = Nothing
        dtrSelect = Nothing
L0:
        Exit Sub

L1:
        MsgBox(Err.Description & " : " & Err.Number)
        Resume L0
    End Sub

    ''' <summary>
    ''' Loads the rows chosen by sql into lstView and A, and resets n and q. The query must return
    ''' datDate, ID, strRegistration, strRoute and dblFltTime. It returns True when rows were
    ''' loaded, and False when there were none or an error was reported.
    ''' </summary>
    Public Function bindLog(ByVal sql As String) As Boolean
        Dim cmd As OleDbCommand
        Dim DBDateVal As Date
        Dim strDateVal As String
        Dim dtrLog As OleDbDataReader
        Dim lvi As New ListViewItem
        Dim lviReg As New ListViewItem.ListViewSubItem
        Dim lviRoute As New ListViewItem.ListViewSubItem
        Dim dblLogTime As Double

        cmd = New OleDbCommand(sql, cn)

        ' The row count is taken before the reader opens so that A can be sized. A position in
        ' the old list means nothing in the new one.
        n = RowCount(cmd)
        q = 0
        ' With no rows the list is emptied and the navigation panel hidden. A keeps its previous
        ' contents.
        If n = 0 Then
            lstView.Clear()
            grpNav.Visible = False
            Return False
        End If

        ' ReDim A(n) gives indices 0 to n, one more than the row count. For 5 rows, A(0) to A(4)
        ' get IDs and A(5) stays 0.
        ReDim A(n)
        Me.Text = "eLogbook"
        Dim c As Integer
        grpNav.Visible = True

        Try
            dtrLog = cmd.ExecuteReader
            ' Clear removes the columns as well as the items, so the three columns are added again
            ' on every load.
            lstView.Clear()
            lstView.Columns.Add("Date", 100, HorizontalAlignment.Left)
            lstView.Columns.Add("Reg", 80, HorizontalAlignment.Left)
            lstView.Columns.Add("Route", 300, HorizontalAlignment.Left)
            lstView.FullRowSelect = True
            lstView.View = View.Details

            Do While dtrLog.Read = True
                DBDateVal = dtrLog("datDate")
                strDateVal = DBDateVal.ToString("dd MMM yyyy")
                lvi = New ListViewItem(strDateVal)
                lviReg = New ListViewItem.ListViewSubItem

                lviRoute = New ListViewItem.ListViewSubItem
                ' A Null registration or route raises an error here, which the Catch reports. The
                ' rows read up to then stay in the list with their IDs in A.
                lviReg.Text = dtrLog("strRegistration")

                lviRoute.Text = dtrLog("strRoute")
                lvi.SubItems.Add(lviReg)
                lvi.SubItems.Add(lviRoute)
                lstView.Items.Add(lvi)

                lvi = Nothing
                lviReg = Nothing
                lviRoute = Nothing

                ' A(c) is written in the same pass that adds list item c, keeping list index and
                ' array index aligned for ChangeIndex.
                A(c) = dtrLog("ID")
                c = c + 1
                If Not IsDBNull(dtrLog("dblFltTime")) Then dblLogTime = dblLogTime + dtrLog("dblFltTime")
            Loop
            dblLogTime = Math.Round(dblLogTime, 1)
            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Bind eLog error")
        Finally
            ' Finally also runs after the Return inside Try, so the reader is closed on the normal
            ' path too.
            dtrLog.Close()
            dtrLog = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Empties every entry control and txtID, so the form no longer refers to a stored row. NOCHECK
    ''' is held True during the clear and always ends False, whatever it was before. A caller that
    ''' needs it True afterwards must set it again.
    ''' </summary>
    Private Sub ClearControls()
        NOCHECK = True
        cmbReg.Text = Nothing
        cmbCommander.Text = Nothing
        cmbCoP.Text = Nothing
        txtRoute.Text = Nothing
        cmbCapacity.Text = Nothing
        txtDay.Text = Nothing
        txtNight.Text = Nothing
        txtIFR.Text = Nothing
        txtSim.Text = Nothing
        txtInstruct.Text = Nothing
        txtDayLdg.Text = Nothing
        txtNightLdg.Text = Nothing
        txtApproaches.Text = Nothing
        txtNotes.Text = Nothing
        txtNavAids.Text = Nothing
        txtPlace.Text = Nothing
        txtID.Text = Nothing
        chkPending.Checked = False

        ' The buttons are turned off after the clears because the text-change handlers turn Add
        ' and Save on while the first tab is showing.
        btnAddNew.Enabled = False
        btnDel.Enabled = False
        btnSaveR.Enabled = False
        NOCHECK = False
    End Sub

    ''' <summary>
    ''' On the first tab Save is turned off, then the new date text goes into txtDate. Its
    ''' TextChanged handler turns Add and Save back on when the day shown differs. Save therefore
    ''' stays off only when the day text is unchanged.
    ''' </summary>
    Private Sub m_picker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_picker.ValueChanged

        If tbCntrl.SelectedIndex = 0 Then btnSaveR.Enabled = False
        txtDate.Text = m_picker.Value.ToString("dd MMM yyyy")

    End Sub

    ''' <summary>
    ''' Loads one stored entry into the form. strType picks the position: "Next" and "Prev" step q
    ''' within 1 to n, "First" and "Last" jump to the ends, and the default "None" takes the list's
    ''' selected item. The ID at A(q - 1) is then read from tblLogtxt and each field copied in, with
    ''' Null and zero values left blank.
    ''' </summary>
    Private Sub ChangeIndex(Optional ByVal strType As String = "None")
        NOCHECK = True
        Dim upper As Integer
        Dim strReg As String
        Dim dblInstruct As Double
        Dim iDayLDg As Integer
        Dim dblSim As Double
        Dim iInst As Integer
        Dim iNightLdg As Integer
        Dim dblIFR As Double
        Dim SelectID As Long
        Dim dtrLoglist As OleDbDataReader

        ' From q = 0, just after a reload, "Next" shows the first entry. At n it stays on the
        ' last.
        If strType = "Next" Then
            If q < n Then
                q = q + 1
            End If
        End If

        If strType = "Prev" Then
            If q > 1 Then
                q = q - 1
            End If
        End If
        ' After a reload q is 0, which the step above leaves unchanged, so this sets it to 1 and
        ' "Prev" shows the first entry.
        If strType = "Prev" And q = 0 Then q = 1

        If strType = "None" Then
            ' The list raises its change event on deselection too, with nothing selected. The form
            ' then stays as it is.
            If lstView.SelectedIndices.Count = 0 Then NOCHECK = False : Exit Sub
            ' SelectedIndices is 0-based and q is 1-based, so the first row gives q = 1.
            q = lstView.SelectedIndices(0) + 1
        End If

        ' A is sized with ReDim A(n), which gives slots 0 to n, so UBound(A) - 1 is n - 1 and
        ' "Last" lands on q = n. With 5 rows, UBound is 5, upper is 4, q becomes 5 and the ID
        ' comes from A(4).
        upper = UBound(A) - 1

        If strType = "First" Then q = 1
        If strType = "Last" Then q = upper + 1

        ' Shows the position as, for example, "3 of 12".
        lblNavLocation.Text = q & " of " & n

        SelectID = A(q - 1)

        ' Clearing empties txtID and lowers NOCHECK, which is why NOCHECK is raised again before
        ' the combos are set below.
        ClearControls()

        sql = "SELECT tblLogtxt.ID, * FROM tblLogtxt WHERE ID  = " & SelectID

        Dim cmd As New OleDbCommand(sql, cn)
        Dim dblDay As Double
        Dim dblNight As Double
        Try
            dtrLoglist = cmd.ExecuteReader
            dtrLoglist.Read()
            ' txtID receives the row's ID, so a later Save updates this row and Delete removes it.
            If Not IsDBNull(dtrLoglist("ID")) Then
                txtID.Text = dtrLoglist("ID")
            End If
            m_picker.Value = dtrLoglist("datDate")
            txtDate.Text = m_picker.Value.ToString("dd MMM yyyy")
            strReg = dtrLoglist("strRegistration")

            ' With NOCHECK raised, setting registration and capacity skips their checks and does
            ' not put "Self" over the stored commander or co-pilot.
            NOCHECK = True
            cmbReg.Text = strReg
            cmbCommander.Text = Trim(dtrLoglist("strCommander"))

            cmbCapacity.Text = Trim(dtrLoglist("strCapacity"))
            NOCHECK = False
            If Not IsDBNull(dtrLoglist("strCoPilot")) Then
                cmbCoP.Text = dtrLoglist("strCoPilot")
            End If
            txtRoute.Text = dtrLoglist("strRoute")

            If Not IsDBNull(dtrLoglist("dblInstructor")) Then dblInstruct = dtrLoglist("dblInstructor")
            If Not IsDBNull(dtrLoglist("dblSim")) Then dblSim = dtrLoglist("dblSim")
            If Not IsDBNull(dtrLoglist("dblIFRflt")) Then dblIFR = dtrLoglist("dblIFRFlt")

            If Not IsDBNull(dtrLoglist("strRemarks")) Then
                txtNotes.Text = dtrLoglist("strRemarks")
            End If
            If Not IsDBNull(dtrLoglist("intDayLdg")) Then iDayLDg = dtrLoglist("intDayLdg")
            If Not IsDBNull(dtrLoglist("intNightLdg")) Then iNightLdg = dtrLoglist("intNightLdg")
            If Not IsDBNull(dtrLoglist("intInstApps")) Then iInst = dtrLoglist("intInstApps")
            If Not IsDBNull(dtrLoglist("strAids")) Then
                txtNavAids.Text = dtrLoglist("strAids")
            End If
            If Not IsDBNull(dtrLoglist("strPlace")) Then
                txtPlace.Text = dtrLoglist("strPlace")
            End If

            ' blnPending is used directly as a truth value. A Null there raises an error, which
            ' the Catch reports.
            If dtrLoglist("blnPending") Then chkPending.Checked = True

            ' Zero values stay blank, the same as fields never filled. Times are rounded to two
            ' decimals before IBstr formats them.
            If dblInstruct > 0 Then txtInstruct.Text = IBstr(Math.Round(dblInstruct, 2))
            If dblSim > 0 Then txtSim.Text = IBstr(Math.Round(dblSim, 2))
            If dblIFR > 0 Then txtIFR.Text = IBstr(Math.Round(dblIFR, 2))
            If iDayLDg > 0 Then txtDayLdg.Text = iDayLDg
            If iNightLdg > 0 Then txtNightLdg.Text = iNightLdg
            If iInst > 0 Then txtApproaches.Text = iInst
            ' Day and night times go through Nzz rather than an IsDBNull test before rounding.
            dblDay = Math.Round(Nzz(dtrLoglist("dblDayflt")), 2)
            dblNight = Math.Round(Nzz(dtrLoglist("dblNightFlt")), 2)
            If dblDay > 0 Then txtDay.Text = IBstr(dblDay)
            If dblNight > 0 Then txtNight.Text = IBstr(dblNight)

            ' The reader is closed before the display step. Finally closes it again on every path
            ' through the Try.
            dtrLoglist.Close()

            ' When HrsMin returns True, each time box holding text is passed through Hm for
            ' display. UpdateDB reverses this with Mh under the same test.
            If HrsMin() Then
                If txtDay.Text <> "" Then txtDay.Text = Hm(txtDay.Text)
                If txtNight.Text <> "" Then txtNight.Text = Hm(txtNight.Text)
                If txtSim.Text <> "" Then txtSim.Text = Hm(txtSim.Text)
                If txtIFR.Text <> "" Then txtIFR.Text = Hm(txtIFR.Text)
                If txtInstruct.Text <> "" Then txtInstruct.Text = Hm(txtInstruct.Text)
            End If
            ' The buttons are set last. The text-box assignments above fire handlers that switch
            ' Save on, but a freshly loaded entry has nothing to save yet.
            tbCntrl.SelectedIndex = 0
            btnSaveR.Enabled = False
            btnAddNew.Enabled = True
            btnDel.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Fill in controls module (Change Index)")
        Finally
            dtrLoglist.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Selecting a list row loads that entry, and q becomes its position.
    ''' </summary>
    Private Sub lstView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstView.SelectedIndexChanged
        ChangeIndex()
    End Sub

    ''' <summary>
    ''' The two sort boxes act as one choice: clicking either one sets both. The form is then
    ''' cleared and the list reloaded with q reset to 0. ClearControls lowers NOCHECK partway
    ''' through, and it is lowered again at the end.
    ''' </summary>
    Private Sub chkAscending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAscending.Click
        NOCHECK = True
        q = 0
        ClearControls()
        lblNavLocation.Text = Nothing
        chkAscending.Checked = True
        chkDescending.Checked = False
        sql = "SELECT tblLogtxt.datDate, tblLogtxt.ID, * FROM tblLogtxt ORDER BY tblLogtxt.datDate, ID"
        bindLog(sql)
        NOCHECK = False
    End Sub

    ''' <summary>
    ''' Descending order sorts by date and then by ID, both descending, so the newest entry on a day
    ''' comes first.
    ''' </summary>
    Private Sub chkDescending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDescending.Click
        NOCHECK = True
        q = 0
        ClearControls()
        lblNavLocation.Text = Nothing
        chkAscending.Checked = False
        chkDescending.Checked = True
        sql = "SELECT tblLogtxt.datDate, tblLogtxt.ID, * FROM tblLogtxt ORDER BY tblLogtxt.datDate DESC, ID DESC"
        bindLog(sql)
        NOCHECK = False
    End Sub

    ''' <summary>
    ''' Writes the form to tblLogtxt as one INSERT or UPDATE statement built from the controls'
    ''' text. It returns False at once when registration or capacity is empty. It returns True only
    ''' when sqlDB reports a count above 0, and an error is shown and gives False.
    ''' </summary>
    Private Function UpdateDB() As Boolean
        If cmbReg.Text = Nothing Then Exit Function
        If cmbCapacity.Text = Nothing Then Exit Function
        Dim dblTotal As Double

        Dim dblFlyDay As Double
        Dim dblFlyNight As Double
        Dim strDate As String
        Dim strSingleMulti As String
        Dim strRegn As String
        Dim strCapacity As String
        Dim dblIFR As Double
        Dim dblSim As Double
        Dim dblInstructor As Double
        Dim iDayLDg As Integer
        Dim iNightLdg As Integer
        Dim iInst As Integer
        Dim blnPending As Integer

        ' The date is placed between # signs as an Access date literal. Only the picker's day is
        ' stored.
        strDate = m_picker.Value.ToString("dd MMM yyyy")

        strRegn = cmbReg.Text
        strSingleMulti = SingleMulti(strRegn)
        strCapacity = cmbCapacity.Text

        ' When HrsMin returns True, the time boxes go through Mh, and otherwise through Nz.
        ' ChangeIndex uses the same test to decide whether to apply Hm on load.
        If HrsMin() Then
            dblFlyDay = Mh(txtDay.Text)
            dblFlyNight = Mh(txtNight.Text)
            ' The stored flight time is day plus night: 1.5 day and 0.7 night give 2.2 in
            ' dblFltTime.
            dblTotal = dblFlyDay + dblFlyNight
            dblSim = Mh(txtSim.Text)
            dblIFR = Mh(txtIFR.Text)
            dblInstructor = Mh(txtInstruct.Text)
        Else
            dblFlyDay = Nz(txtDay.Text)
            dblFlyNight = Nz(txtNight.Text)
            dblTotal = dblFlyDay + dblFlyNight
            dblSim = Nz(txtSim.Text)
            dblIFR = Nz(txtIFR.Text)
            dblInstructor = Nz(txtInstruct.Text)
        End If

        ' Landings and approaches go through Nz in both time modes, so an empty box stores 0.
        iDayLDg = Nz(txtDayLdg.Text)
        iNightLdg = Nz(txtNightLdg.Text)
        iInst = Nz(txtApproaches.Text)
        ' The pending flag goes into the SQL as 1 or 0.
        If chkPending.Checked Then
            blnPending = 1
        Else
            blnPending = 0
        End If
        Dim strData As String
        Dim ID As Long
        Dim ireturn As Integer
        Try
            ' txtID is filled only by ChangeIndex and emptied by ClearControls, so it tells a
            ' stored row from a new entry. The branches below insert a new row or update the row
            ' with that ID.
            If txtID.Text <> "" Then ID = txtID.Text
            If ID = vbNullString Or ID = Nothing Then
                ' With no co-pilot the INSERT leaves strCoPilot out of the column list altogether.
                If IsDBNull(cmbCoP.Text) Or cmbCoP.Text = Nothing Or cmbCoP.Text = "" Then
                    ' Single quotes in text are doubled so they stay inside the SQL string
                    ' literals; hours go through Str, which writes a "." whatever the culture.
                    strData = " INSERT INTO tblLogtxt (datDate, strRegistration, strCommander, strCapacity, strRoute, dblFltTime,dblDayFlt, dblNightFlt, dblSim, dblIFRflt, blnPending, strRemarks, strAids, strPlace, dblInstructor, intInstApps, intDayLdg, intNightLdg) " _
                    & "VALUES (#" & strDate & "#, '" & Replace(cmbReg.Text, "'", "''") & "', '" & Replace(cmbCommander.Text, "'", "''") & "', '" & Replace(strCapacity, "'", "''") & "', '" & Replace(txtRoute.Text, "'", "''") & "', " _
                                & Str(dblTotal) & ", " _
                            & Str(dblFlyDay) & ", " _
                            & Str(dblFlyNight) & ", " _
                            & Str(dblSim) & ", " _
                            & Str(dblIFR) & ", " _
                            & blnPending & ", " _
                    & "'" & Replace(txtNotes.Text, "'", "''") & "', " _
                    & "'" & Replace(txtNavAids.Text, "'", "''") & "', " _
                    & "'" & Replace(txtPlace.Text, "'", "''") & "'," _
                    & Str(dblInstructor) & ", " _
                    & iInst & ", " _
                    & iDayLDg & ", " _
                    & iNightLdg & " )"

                Else
                    ' Same INSERT with strCoPilot added after strCommander. The value list follows
                    ' the column order exactly, so a column added to one list must go into the
                    ' other at the same position.
                    strData = " INSERT INTO tblLogtxt (datDate, strRegistration, strCommander, strCoPilot, strCapacity, strRoute, dblFltTime,dblDayFlt, dblNightFlt,dblSim, dblIFRflt, blnPending, strRemarks, strAids, strPlace, dblInstructor, intInstApps, intDayLdg, intNightLdg) " _
                           & "VALUES (#" & strDate & "#, '" & Replace(cmbReg.Text, "'", "''") & "', '" & Replace(cmbCommander.Text, "'", "''") & "', '" & Replace(cmbCoP.Text, "'", "''") & "', " _
                                       & "'" & Replace(strCapacity, "'", "''") & "', '" & Replace(txtRoute.Text, "'", "''") & "', " _
                                       & Str(dblTotal) & ", " _
                            & Str(dblFlyDay) & ", " _
                             & Str(dblFlyNight) & ", " _
                                       & Str(dblSim) & ", " _
                            & Str(dblIFR) & ", " _
                                          & blnPending & ", '" _
                           & Replace(txtNotes.Text, "'", "''") & "', '" & Replace(txtNavAids.Text, "'", "''") & "', '" & Replace(txtPlace.Text, "'", "''") & "'," _
                                 & Str(dblInstructor) & ", " _
                     & iInst & ", " _
                     & iDayLDg & ", " _
                       & iNightLdg & " )"
                End If
            Else
                ' With no co-pilot the UPDATE sets strCoPilot to Null, so a co-pilot removed from
                ' the form is also removed from the stored row.
                If IsDBNull(cmbCoP.Text) Or cmbCoP.Text = vbNullString Or cmbCoP.Text = "" Then
                    strData = "UPDATE tblLogtxt SET datDate = #" & strDate & "#" _
                        & ", strRegistration = '" & Replace(cmbReg.Text, "'", "''") & "'" _
                        & ", strCommander = '" & Replace(cmbCommander.Text, "'", "''") & "'" _
                        & ", strCoPilot = Null" _
                        & ", strCapacity = '" & Replace(strCapacity, "'", "''") & "'" _
                        & ", strRoute = '" & Replace(txtRoute.Text, "'", "''") & "'" _
                        & ", dblFltTime = " & Str(dblTotal) _
                        & ",dblDayFlt = " & Str(dblFlyDay) _
                        & ", dblNightFlt = " & Str(dblFlyNight) _
                        & ", dblSim = " & Str(dblSim) _
                        & ", dblIFRFlt = " & Str(dblIFR) _
                        & ", blnPending = " & blnPending _
                        & ", strRemarks = '" & Replace(txtNotes.Text, "'", "''") & "'" _
                         & ", strAids = '" & Replace(txtNavAids.Text, "'", "''") & "'" _
                         & ", strPlace = '" & Replace(txtPlace.Text, "'", "''") & "'" _
                         & ", dblInstructor = " & Str(dblInstructor) _
                         & ", intInstApps = " & iInst & ", " _
                         & " intDayLdg = " & iDayLDg _
                         & ", intNightLdg = " & iNightLdg _
                        & " WHERE (ID =" & ID & ")"

                Else
                    strData = "UPDATE tblLogtxt SET datDate = #" & strDate & "#" _
                      & ", strRegistration = '" & Replace(cmbReg.Text, "'", "''") & "'" _
                      & ", strCommander = '" & Replace(cmbCommander.Text, "'", "''") & "'" _
                      & ", strCoPilot = '" & Replace(cmbCoP.Text, "'", "''") & "'" _
                      & ", strCapacity = '" & Replace(strCapacity, "'", "''") & "'" _
                      & ", strRoute = '" & Replace(txtRoute.Text, "'", "''") & "'" _
                      & ", dblFltTime = " & Str(dblTotal) _
                      & ",dblDayFlt = " & Str(dblFlyDay) _
                    & ", dblNightFlt = " & Str(dblFlyNight) _
                     & ", dblSim = " & Str(dblSim) _
                      & ", dblIFRFlt = " & Str(dblIFR) _
                      & ", blnPending = " & blnPending _
                      & ", strRemarks = '" & Replace(txtNotes.Text, "'", "''") & "'" _
                          & ", strAids = '" & Replace(txtNavAids.Text, "'", "''") & "'" _
                    & ", strPlace = '" & Replace(txtPlace.Text, "'", "''") & "'" _
                   & ", dblInstructor = " & Str(dblInstructor) _
                   & ", intInstApps = " & iInst & ", " _
                     & " intDayLdg = " & iDayLDg _
                      & ", intNightLdg = " & iNightLdg _
                       & " WHERE (ID =" & ID & ")"

                End If

            End If
            ' The summary is recalculated here before the write. The toolbar handler recalculates
            ' it again afterwards.
            lblSummary.Text = TotaliseHrs(False)
            ireturn = sqlDB(strData)
            ' CleanupZeros runs after every write that reaches this point, whether or not sqlDB
            ' changed a row.
            CleanupZeros()

            If ireturn > 0 Then Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Update logbook error")
        End Try

    End Function

    ''' <summary>
    ''' Required fields are checked in the order capacity, registration, commander, and only the
    ''' first missing one is reported. Co-pilot, route and all times may be empty.
    ''' </summary>
    Private Function CheckValidity() As Boolean
        If cmbCapacity.Text = Nothing Then
            MsgBox("There is no capacity selected - cannot update.", MsgBoxStyle.Critical, "Incomplete entry")
            Return False
        End If
        If cmbReg.Text = Nothing Then
            MsgBox("There is no aircraft selected - cannot update.", MsgBoxStyle.Critical, "Incomplete entry")
            Return False
        End If
        If cmbCommander.Text = Nothing Then
            MsgBox("There is no commander selected - cannot update.", MsgBoxStyle.Critical, "Incomplete entry")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns the date intSumDays before today as "dd MMM yyyy". The stored value is negated so
    ''' DateAdd steps backwards: with 90 stored, the result is the day 90 days ago.
    ''' </summary>
    Private Function SumDate() As String
        Dim intDays As Integer
        Dim cmd As New OleDbCommand("SELECT intSumDays FROM tblAdmin", cn)
        intDays = -CInt(cmd.ExecuteScalar().ToString)
        Return DateAdd(DateInterval.Day, intDays, Today).ToString("dd MMM yyyy")

    End Function

    ''' <summary>
    ''' The picker's handler rewrites this text on each date change. On the first tab that marks the
    ''' entry as changed and savable.
    ''' </summary>
    Private Sub txtDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate.TextChanged

        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
    End Sub

    Private Sub tbCntrl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbCntrl.SelectedIndexChanged
        On Error GoTo L1
L0:
        Exit Sub
L1:
        MsgBox(Err.Description)
        Resume L0
    End Sub

    ''' <summary>
    ''' Checks a capacity choice and puts "Self" in the matching crew box. It acts only on the first
    ''' tab and only while NOCHECK is False, so loading and clearing the form do not trigger it.
    ''' </summary>
    Private Sub cmbCapacity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCapacity.SelectedIndexChanged

        If tbCntrl.SelectedIndex <> 0 Then Exit Sub

        If NOCHECK Then Exit Sub
        If cmbReg.Text = Nothing Then
            MsgBox("You must first select a registration.", MsgBoxStyle.Critical, "Invalid data")
            ' Raised before clearing so the change event caused by the clear returns early,
            ' and lowered after it so the next choice is checked again.
            NOCHECK = True
            cmbCapacity.Text = Nothing
            NOCHECK = False
            Exit Sub
        End If

        ' When SingleMulti gives "SE" for the chosen registration, P2 and P3 are refused and the
        ' capacity emptied.
        If SingleMulti(cmbReg.Text) = "SE" AndAlso (cmbCapacity.Text = "P2" Or cmbCapacity.Text = "P3") Then
            MsgBox("You cannot be P2 or P3 on a single engine aircraft.", MsgBoxStyle.Critical, "Incorrect capacity")
            cmbCapacity.Text = Nothing
            Exit Sub
        End If

        ' P1 and Instructor put "Self" in commander, and P2 and Dual put it in co-pilot. The other
        ' box loses any "Self", so "Self" never sits in both. P3 removes it from both.
        Select Case cmbCapacity.Text

            Case Is = "P1"
                cmbCommander.Text = "Self"
                If cmbCoP.Text = "Self" Then cmbCoP.Text = Nothing
            Case Is = "P2"
                cmbCoP.Text = "Self"
                If cmbCommander.Text = "Self" Then cmbCommander.Text = Nothing
            Case Is = "P3"
                If cmbCommander.Text = "Self" Then cmbCommander.Text = Nothing
                If cmbCoP.Text = "Self" Then cmbCoP.Text = Nothing
            Case "Dual"

                cmbCoP.Text = "Self"
                If cmbCommander.Text = "Self" Then cmbCommander.Text = Nothing

            Case "Instructor"
                cmbCommander.Text = "Self"
                If cmbCoP.Text = "Self" Then cmbCoP.Text = Nothing

        End Select

        btnAddNew.Enabled = True
        btnSaveR.Enabled = True

    End Sub

    ''' <summary>
    ''' This handler and the similar ones below only mark the form as changed: on the first tab they
    ''' turn Add and Save on.
    ''' </summary>
    Private Sub cmbCommander_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCommander.SelectedIndexChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
    End Sub

    Private Sub cmbCoP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCoP.SelectedIndexChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Day time also feeds AutoInstruct, which keeps instructor time equal to day plus night for
    ''' the Instructor capacity.
    ''' </summary>
    Private Sub txtDay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDay.TextChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
        AutoInstruct()
    End Sub

    ''' <summary>
    ''' Night time feeds AutoInstruct the same way as day time.
    ''' </summary>
    Private Sub txtNight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNight.TextChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
        AutoInstruct()
    End Sub

    Private Sub txtIFR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIFR.TextChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
    End Sub

    Private Sub txtSim_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSim.TextChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
    End Sub

    Private Sub txtInstruct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInstruct.TextChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
    End Sub

    Private Sub txtApproaches_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtApproaches.TextChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
    End Sub

    Private Sub txtDayLdg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDayLdg.TextChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
    End Sub

    Private Sub txtNightLdg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNightLdg.TextChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
    End Sub

    Private Sub txtNavAids_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNavAids.TextChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
    End Sub

    Private Sub txtPlace_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlace.TextChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
    End Sub

    Private Sub chkPending_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPending.CheckedChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
    End Sub

    Private Sub txtRoute_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRoute.TextChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
    End Sub

    Private Sub txtNotes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNotes.TextChanged
        If tbCntrl.SelectedIndex = 0 Then
            btnAddNew.Enabled = True
            btnSaveR.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns early off the first tab, with an empty registration, or while NOCHECK is raised by
    ''' code filling the form. It applies the single-engine rule from the other side: picking an
    ''' "SE" aircraft while capacity is P2 or P3 empties capacity and co-pilot.
    ''' </summary>
    Private Sub cmbReg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReg.SelectedIndexChanged
        If tbCntrl.SelectedIndex <> 0 Then Exit Sub
        If cmbReg.Text = "" Then Exit Sub
        If NOCHECK Then Exit Sub

        If SingleMulti(cmbReg.Text) = "SE" AndAlso (cmbCapacity.Text = "P2" Or cmbCapacity.Text = "P3") Then
            MsgBox("This is a single engine aircraft and cannot be P2 or P3.", MsgBoxStyle.Critical, "Incorrect capacity")
            cmbCapacity.Text = Nothing
            cmbCoP.Text = Nothing
        End If
        btnAddNew.Enabled = True
        btnSaveR.Enabled = True
    End Sub

    ''' <summary>
    ''' Only for the Instructor capacity, instructor time is set to day plus night: day "1.5" and an
    ''' empty night give 1.5. Text that does not convert to a number raises an error, which is
    ''' caught and ignored, leaving instructor time as it was.
    ''' </summary>
    Private Sub AutoInstruct()
        If cmbCapacity.Text <> "Instructor" Then Exit Sub
        Dim dblDay As Double
        Dim dblNight As Double
        Try
            If IsDBNull(txtDay.Text) Or IsNothing(txtDay.Text) Or txtDay.Text = "" Then
                dblDay = 0
            Else
                dblDay = txtDay.Text
            End If

            If IsDBNull(txtNight.Text) Or IsNothing(txtNight.Text) Or txtNight.Text = "" Then
                dblNight = 0
            Else
                dblNight = txtNight.Text
            End If
            txtInstruct.Text = dblDay + dblNight

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shows the whole log again, for example after Verify's filtered list, in the current sort
    ''' order. It also clears the form, and the reload sets q back to 0.
    ''' </summary>
    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
        If chkAscending.Checked Then
            sql = "SELECT tblLogtxt.datDate, tblLogtxt.ID, * FROM tblLogtxt ORDER BY tblLogtxt.datDate, ID"
        Else
            sql = "SELECT tblLogtxt.datDate, tblLogtxt.ID, * FROM tblLogtxt ORDER BY tblLogtxt.datDate DESC, ID DESC"
        End If
        bindLog(sql)
        ClearControls()
    End Sub

    Private Sub btnNavFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavFirst.Click
        ChangeIndex("First")
    End Sub

    Private Sub btnNavPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavPrev.Click
        ChangeIndex("Prev")
    End Sub

    Private Sub btnNavNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavNext.Click
        ChangeIndex("Next")
    End Sub

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ChangeIndex("Last")
    End Sub

    ''' <summary>
    ''' The combos are rebuilt after the aircraft dialog closes, so aircraft added or archived there
    ''' show up at once.
    ''' </summary>
    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click
        Dim frmReg As New frmAircraft()
        frmReg.ShowDialog()
        PopulateCombos(True)
    End Sub

    ''' <summary>
    ''' Same refresh after the commanders dialog.
    ''' </summary>
    Private Sub btnCap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCap.Click
        Dim frmCapt As New frmCommanders()
        frmCapt.ShowDialog()
        PopulateCombos(True)
    End Sub

    ''' <summary>
    ''' Same refresh after the co-pilots dialog.
    ''' </summary>
    Private Sub btnCop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCop.Click
        Dim frmCoP As New frmCoPilots
        frmCoP.ShowDialog()
        PopulateCombos(True)
    End Sub

    ''' <summary>
    ''' Reads the caret position and writes the same value back.
    ''' </summary>
    Private Sub cmbCommander_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCommander.TextChanged
        Dim intSelStart As Integer
        intSelStart = cmbCommander.SelectionStart
        cmbCommander.SelectionStart = intSelStart
    End Sub

    Private Sub cmbCoP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCoP.TextChanged
        Dim intSelStart As Integer
        intSelStart = cmbCoP.SelectionStart
        cmbCoP.SelectionStart = intSelStart
    End Sub

    ''' <summary>
    ''' Registrations are kept in upper case as they are typed. Assigning Text can move the caret,
    ''' so the saved position is restored. The assignment raises this handler once more, but the
    ''' text is then already upper case and nothing changes.
    ''' </summary>
    Private Sub cmbReg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReg.TextChanged
        Dim intSelStart As Integer
        intSelStart = cmbReg.SelectionStart
        cmbReg.Text = cmbReg.Text.ToUpper
        cmbReg.SelectionStart = intSelStart
    End Sub
End Class
