' Keeps the commanders table through a list and an edit panel. bindCommanders runs a SELECT, fills
' the two-column list and copies each name into A in list order. ChangeIndex turns a list click or
' a navigation button into a position q, counted from 1 out of n rows, reads that name from A and
' loads the matching row into the text boxes. Saves, deletes and filter typing all build SQL in
' sql and call bindCommanders again, so the list is rebuilt and q reset. Rows are found by name,
' and NOCHECK is raised while code fills controls so their change events don't count as user
' edits.
Option Explicit On 
Public Class frmCommanders
    ''' <summary>
    ''' Names from the last non-empty bind, in list order; A(i) belongs to list position i + 1, and
    ''' index n is a spare slot.
    ''' </summary>
    Dim A() As String
    ''' <summary>
    ''' While True, the shared edit handler returns at once, so loading a record neither enables
    ''' Save nor disables Delete.
    ''' </summary>
    Dim NOCHECK As Boolean
    'for count of records returned
    Dim n As Integer = 0
    'for position within recordcount
    Dim q As Integer = 0

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        'take action based on which button was pushed

        'reset nav location variables
        If e.Button Is btnAddNew Then
            ' ClearControls also empties txtOrgName, so the next Save inserts a new row instead of
            ' updating one.
            ClearControls()
            lblNavLocation.Text = Nothing
            q = 0

        ElseIf e.Button Is btnDeleteRecord Then
            DeleteRecord()
        ElseIf e.Button Is btnSave Then
            ' A blank name is refused before any SQL runs; EP1 marks the box and the handler
            ' returns without processing the filter.
            If txtName.Text = "" Then
                txtName.Focus()
                EP1.SetError(txtName, "You must enter a name here")
                Exit Sub
            Else
                EP1.SetError(txtName, "")
            End If

            ' UpdateDB returns True only when sqlDB reports at least one affected row, so a
            ' zero-row write shows no message but still reloads.
            If UpdateDB() Then
                MsgBox("Commander details updated.", MsgBoxStyle.Information, "Commander update")
            End If
            'close all controls, reload data ....
            ClearControls()
            sql = "SELECT tblCommanders.strName, tblCommanders.strTel,tblCommanders.strNotes, tblCommanders.blnArchive, * FROM tblCommanders WHERE blnArchive = False ORDER BY tblCommanders.strName"
            bindCommanders(sql)

        ElseIf e.Button Is btnExit Then
            Me.Close()
            Exit Sub
        End If
        'whatever you do short of Exit, you need to process the filter state
        ProcessFilter()

    End Sub

    ''' <summary>
    ''' Runs last in the toolbar handler: the list shows all commanders when btnFilter is up and
    ''' only unarchived ones when it is pushed.
    ''' </summary>
    Private Sub ProcessFilter()
        'as button state has already been pushed, act accordingly
        If Not btnFilter.Pushed Then
            ' Clearing txtFilter raises its TextChanged handler when it held text, which binds its
            ' own prefix query before the bind below replaces it.
            txtFilter.Text = Nothing
            sql = "SELECT tblCommanders.strName, tblCommanders.strTel,tblCommanders.strNotes, tblCommanders.blnArchive, * FROM tblCommanders ORDER BY tblCommanders.strName"
            bindCommanders(sql)

        Else
            txtFilter.Text = Nothing
            sql = "SELECT tblCommanders.strName, tblCommanders.strTel,tblCommanders.strNotes, tblCommanders.blnArchive, * FROM tblCommanders WHERE blnArchive = False ORDER BY tblCommanders.strName"
            bindCommanders(sql)
        End If
    End Sub

    Private Sub frmCommanders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearControls()
        sql = "SELECT tblCommanders.strName, tblCommanders.strTel,tblCommanders.strNotes, tblCommanders.blnArchive, * FROM tblCommanders WHERE blnArchive = False ORDER BY tblCommanders.strName"
        bindCommanders(sql)
    End Sub

    Private Function bindCommanders(ByVal sql As String) As Boolean

        NOCHECK = True

        Dim cmd As OleDb.OleDbCommand
        Dim rdr As OleDb.OleDbDataReader
        Dim lvwItem As New ListViewItem
        Dim txt As String
        Dim sub1 As New ListViewItem.ListViewSubItem
        Dim HoldCounter As Integer

        cmd = New OleDb.OleDbCommand(sql, cn)

        ' With zero rows the list is emptied and A keeps its old contents. Positions refer to the
        ' old list, so none is kept.
        n = RowCount(cmd)
        q = 0
        If n = 0 Then
            lstview.Clear()
            MsgBox("No records could be found", MsgBoxStyle.Critical, "No data")
            NOCHECK = False
            Exit Function
        End If

        lblRecords.Text = n & " Records."

        'create new string object of size n
        '+1 so you can shift down one
        ReDim A(n)

        Try
            rdr = cmd.ExecuteReader()
            ' Clear removes the columns as well as the items, so both columns are added again on
            ' every bind.
            lstview.Clear()

            lstview.Columns.Add("Name", 150, HorizontalAlignment.Left)
            lstview.Columns.Add("Telephone", 100, HorizontalAlignment.Left)

            lstview.FullRowSelect = True
            lstview.View = View.Details

            While rdr.Read()
                txt = rdr("strName")
                lvwItem = New ListViewItem(txt)

                sub1 = New ListViewItem.ListViewSubItem()

                ' A null telephone leaves the subitem empty, so every row still has two cells.
                If Not IsDBNull(rdr("strTel")) Then
                    sub1.Text = rdr("strTel")
                End If
                lvwItem.SubItems.Add(sub1)

                lstview.Items.Add(lvwItem)
                lvwItem = Nothing
                sub1 = Nothing
                'into the array so we can use it as a slider/increment
                A(HoldCounter) = txt
                HoldCounter += 1
            End While

            lstview.Refresh()
            rdr.Close()
            rdr = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Bind commanders error")
        Finally
            If Not rdr Is Nothing Then rdr.Close()
            NOCHECK = False
        End Try

    End Function

    Private Sub ClearControls()
        txtName.Text = Nothing
        txtTel.Text = Nothing
        txtNotes.Text = Nothing
        txtOrgName.Text = Nothing
        chkArchive.Checked = False
        ' The buttons are disabled after the text changes, so Save ends disabled even when NOCHECK
        ' was False and the edit handler enabled it along the way.
        btnAddNew.Enabled = False
        btnDeleteRecord.Enabled = False
        btnSave.Enabled = False
    End Sub

    Private Sub txtFilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilter.TextChanged
        ClearControls()
        lblNavLocation.Text = Nothing
        q = 0
        Dim sSearch As String = txtFilter.Text
        Dim Lens As Integer = Len(sSearch)
        ' Keeps names whose first Lens characters equal the typed text, e.g. "Sm" gives Lens 2 and
        ' keeps names starting with Sm; quotes are doubled so an apostrophe stays inside the
        ' literal, and no archive condition applies.
        sql = "SELECT tblCommanders.strName, tblCommanders.strTel, tblCommanders.strNotes, tblCommanders.blnArchive, Left([strName]," & Lens & ") AS Exp, * " & _
                "FROM(tblCommanders) WHERE(((Left([strName]," & Lens & ")) = '" & Replace(sSearch, "'", "''") & "')) ORDER BY tblCommanders.strName"

        bindCommanders(sql)
    End Sub

    ''' <summary>
    ''' Handles edits to all four fields: any user change makes the record saveable and withholds
    ''' Delete until it is saved or cleared.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtTel.TextChanged, txtNotes.TextChanged, chkArchive.CheckedChanged
        If NOCHECK Then
            Exit Sub
        End If
        btnDeleteRecord.Enabled = False
        btnSave.Enabled = True
    End Sub

    Private Sub btnEsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        ClearControls()
    End Sub

    Private Function UpdateDB() As Boolean

        ' txtOrgName is filled only by ChangeIndex, so an empty value means no record was loaded
        ' and a new row is inserted.
        Dim sOriginalName As String = txtOrgName.Text
        ' CInt of a Boolean gives -1 for True and 0 for False, and that number goes straight into
        ' the SQL as the archive flag.
        Dim Archive As Integer = CInt(chkArchive.Checked)
        Dim sRecordName As String = Replace(txtName.Text, "'", "''")

        If sOriginalName = "" Then
            sql = " INSERT INTO tblCommanders (strName, strTel, strNotes, blnArchive) VALUES ('" & _
                   sRecordName & "', '" & Replace(txtTel.Text, "'", "''") & "', '" & _
            Replace(txtNotes.Text, "'", "''") & "', " & Archive & ")"
        Else
            ' The WHERE uses the name as loaded, so a renamed commander is still found; every row
            ' with that name is changed.
            sql = "UPDATE tblCommanders SET strName = '" & sRecordName & "', strTel = '" & _
            Replace(txtTel.Text, "'", "''") & "', strNotes = '" & Replace(txtNotes.Text, "'", "''") & "', blnArchive = " & Archive & " WHERE (strName = '" & Replace(sOriginalName, "'", "''") & "')"
        End If

        If sqlDB(sql) > 0 Then
            Return True
        End If
    End Function

    Private Sub ChangeIndex(Optional ByVal strType As String = "None")
        ' With no rows listed A is stale or empty, so there is nothing to move to.
        If n = 0 Then Exit Sub
        NOCHECK = True
        If strType = "Next" Then
            ' Next from q = 0, nothing shown yet, moves to 1; at q = n it stays put.
            If q < n Then
                'to avoid going over the top
                q += 1
            End If
        End If

        If strType = "Prev" Then
            If q > 1 Then
                q -= 1
            End If
        End If

        ' Prev with nothing shown goes to the first record instead of staying at 0.
        If strType = "Prev" And q = 0 Then
            q = 1
        End If

        If strType = "None" Then
            'item clicked on
            If lstview.SelectedIndices.Count = 0 Then
                'no item selected
                NOCHECK = False
                Exit Sub
            End If
            'locate which item was clicked on
            q = lstview.SelectedIndices(0)
            'array index starts at zero, postion in listview starts at 1
            q += 1
        End If
        '9 records of which you are in the fifth position
        'loop is from 0-8, current array is 4
        Dim upper As Integer
        Dim strname As String
        Dim cmd As OleDb.OleDbCommand
        Dim rdr As OleDb.OleDbDataReader
        ' A has n + 1 slots, so upper is n - 1, the index of the last name; for n = 9, upper is 8
        ' and Last sets q to 9.
        upper = UBound(A) - 1

        If strType = "First" Then
            q = 1
        End If

        If strType = "Last" Then
            q = upper + 1
        End If
        lblNavLocation.Text = q & " of " & n

        'position in listview is the location in the array ....
        strname = Replace(A(q - 1), "'", "''")

        ' ClearControls runs with NOCHECK raised and disables every button, so Add and Delete are
        ' switched back on right after it.
        ClearControls()
        btnAddNew.Enabled = True
        btnDeleteRecord.Enabled = True
        ' The lookup is by name, so with duplicate names the first row the reader returns is the
        ' one shown.
        Dim strSQL As String = "SELECT tblCommanders.strName, * FROM tblCommanders WHERE strName  = '" & strname & "' "
        cmd = New OleDb.OleDbCommand(strSQL, cn)
        Try
            rdr = cmd.ExecuteReader()
            rdr.Read()

            txtName.Text = rdr("strName")
            ' Keeps the loaded name so UpdateDB updates instead of inserting, and finds the row
            ' even after txtName is edited.
            txtOrgName.Text = rdr("strName")
            If Not IsDBNull(rdr("strTel")) Then
                txtTel.Text = rdr("strTel")
            End If
            If Not IsDBNull(rdr("strNotes")) Then
                txtNotes.Text = rdr("strNotes")
            End If
            ' Only True needs setting, because ClearControls already unchecked the box.
            If rdr("blnArchive") Then
                chkArchive.Checked = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Fill in controls module")
        Finally
            If Not rdr Is Nothing Then rdr.Close()
            NOCHECK = False
        End Try
    End Sub
    Private Sub lstview_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstview.SelectedIndexChanged
        ChangeIndex()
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

    Private Sub lstview_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstview.KeyDown
        On Error GoTo err_lstview_KeyDown
        ' Like the Delete button, the key deletes only a captain loaded and not edited since.
        If e.KeyCode = Keys.Delete And btnDeleteRecord.Enabled Then
            ' SelectedItems(0) raises when nothing is selected; the On Error handler then shows
            ' the message and leaves.
            Dim x As String = lstview.SelectedItems(0).ToString
            DeleteRecord()
        End If

exit_lstview_KeyDown:
        Exit Sub
err_lstview_KeyDown:
        MsgBox(Err.Description)
        Resume exit_lstview_KeyDown
    End Sub

    Private Sub DeleteRecord()
        On Error GoTo err_DeleteRecord
        ' The name comes from the edit panel, not the list selection, and every row with that name
        ' is deleted.
        Dim sName As String = txtName.Text
        sql = "DELETE  FROM tblCommanders WHERE(strName = '" & Replace(sName, "'", "''") & "')"
        If sqlDB(sql) > 0 Then
            MsgBox("Commander " & sName & " deleted", MsgBoxStyle.Information, sName & " deleted")
        End If
        ClearControls()
        ' Clearing the filter first means the rebuilt list shows unarchived commanders with no
        ' name prefix applied.
        txtFilter.Text = Nothing
        sql = "SELECT tblCommanders.strName, tblCommanders.strTel,tblCommanders.strNotes, tblCommanders.blnArchive, * FROM tblCommanders WHERE blnArchive = False ORDER BY tblCommanders.strName"

        bindCommanders(sql)

exit_DeleteRecord:
        Exit Sub
err_DeleteRecord:
        MsgBox(Err.Description)
        Resume exit_DeleteRecord
    End Sub
End Class
