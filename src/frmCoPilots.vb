' Maintains a list of co-pilots in an OLE DB table through a form with a list view of names and
' telephones, detail fields, a toolbar for new, delete, save and exit, navigation buttons and a
' name-prefix filter. bindCoPilots fills the list and a parallel array of names. ChangeIndex turns
' a list selection or navigation step into a 1-based position, looks up that name and fills the
' fields. NOCHECK is held True while code fills fields, so the change handlers leave Save and
' Delete alone. txtOrgName keeps the name a record was loaded under, and UpdateDB uses it to
' choose between insert and update.
Imports System
Imports System.Data.OleDb
Imports System.Drawing.Color
Imports System.Windows.Forms
Public Class frmCoPilots

    ''' <summary>
    ''' Holds names in the order the list shows them, so list row n maps to Arr(n) and position
    ''' intLoc maps to Arr(intLoc - 1).
    ''' </summary>
    Dim Arr() As String
    Dim NOCHECK As Boolean
    Dim RecCount As Integer
    ''' <summary>
    ''' 1-based position of the shown record; 0 means none, as after New, filtering or any rebind.
    ''' </summary>
    Dim intLoc As Integer

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' New empties txtOrgName along with the other fields, so the next Save inserts rather than
        ' updates.
        If e.Button Is btnAddNew Then
            ClearControls()
            lblNavLocation.Text = Nothing
            intLoc = 0
        ElseIf e.Button Is btnDeleteRecord Then
            Dim name As String = txtName.Text
            ' Removes every row whose name equals the text box; single quotes are doubled so a
            ' name such as O'Neil stays inside the literal.
            sql = "DELETE  FROM tblCoPilots WHERE(strName = '" & Replace(name, "'", "''") & "')"
            If sqlDB(sql) > 0 Then
                MsgBox("CoPilot " & name & " deleted", MsgBoxStyle.Information, name & " deleted")
            End If
            ClearControls()
            txtFilter.Text = Nothing
            sql = "SELECT tblCoPilots.strName, tblCoPilots.strTel,tblCoPilots.strNotes, tblCoPilots.blnArchive, * FROM tblCoPilots WHERE blnArchive = False ORDER BY tblCoPilots.strName"
            bindCoPilots(sql)
        ElseIf e.Button Is btnSave Then
            ' A name is required; the error provider marks the box and the save stops here.
            If txtName.Text = "" Then
                txtName.Focus()
                EP1.SetError(txtName, "You must enter a name here")
                Exit Sub
            End If
            EP1.SetError(txtName, "")
            If UpdateDB() = True Then
                MsgBox("CoPilot details updated.", MsgBoxStyle.Information, "CoPilot update")
            End If
            ClearControls()
            sql = "SELECT tblCoPilots.strName, tblCoPilots.strTel,tblCoPilots.strNotes, tblCoPilots.blnArchive, * FROM tblCoPilots WHERE blnArchive = False ORDER BY tblCoPilots.strName"
            bindCoPilots(sql)
        ElseIf e.Button Is btnExit Then
            Me.Close()
            Exit Sub
        End If
        ' Runs after New, Delete and Save, so the list is finally reloaded according to the filter
        ' button, replacing the unarchived-only list bound just before.
        ProcessFilter()
    End Sub
    Private Sub ProcessFilter()
        ' btnFilter pushed means archived rows are hidden.
        If btnFilter.Pushed = False Then
            ' Clearing a non-empty filter box fires txtFilter_TextChanged, which binds its own
            ' query; binding afterwards leaves this query's rows in the list.
            txtFilter.Text = Nothing
            sql = "SELECT tblCoPilots.strName, tblCoPilots.strTel,tblCoPilots.strNotes, tblCoPilots.blnArchive, * FROM tblCoPilots ORDER BY tblCoPilots.strName"
            bindCoPilots(sql)
        Else
            txtFilter.Text = Nothing
            sql = "SELECT tblCoPilots.strName, tblCoPilots.strTel,tblCoPilots.strNotes, tblCoPilots.blnArchive, * FROM tblCoPilots WHERE blnArchive = False ORDER BY tblCoPilots.strName"
            bindCoPilots(sql)
        End If

    End Sub
    Private Sub frmCoPilots_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearControls()
        sql = "SELECT tblCoPilots.strName, tblCoPilots.strTel,tblCoPilots.strNotes, tblCoPilots.blnArchive, * FROM tblCoPilots WHERE blnArchive = False ORDER BY tblCoPilots.strName"
        bindCoPilots(sql)


    End Sub

    Private Function bindCoPilots(ByVal sql As String) As Boolean
        Dim i As Integer ' a counter to add data to array
        NOCHECK = True
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim lvItem As New ListViewItem
        Dim strTemp As String
        Dim subItem As New ListViewItem.ListViewSubItem
        ' Create a command object and add the select statement from the arguement
        cmd = New OleDbCommand(sql, cn)
        'Return a count of the rows in a table; positions refer to the old list, so none is kept
        RecCount = RowCount(cmd)
        intLoc = 0
        'Exit if no records could be found
        If RecCount = 0 Then
            lstView.Clear()
            MsgBox("No records could be found", MsgBoxStyle.Critical, "No data")
            NOCHECK = False
            Exit Function
        End If
        'Set the label max number value
        lblRecords.Text = RecCount & " Records."
        'Dimension our array 
        ReDim Arr(RecCount)
        Try
            'Create a listview to display our data
            dr = cmd.ExecuteReader
            ' Clear also removes the columns, so they are added again on every bind.
            lstView.Clear()
            lstView.Columns.Add("Name", 150, HorizontalAlignment.Left)
            lstView.Columns.Add("Telephone", 100, HorizontalAlignment.Left)
            lstView.FullRowSelect = True
            lstView.View = View.Details
            Do While dr.Read()
                'Set each value to a temp var
                strTemp = dr("strName")
                lvItem = New ListViewItem(strTemp)
                subItem = New ListViewItem.ListViewSubItem
                If Not IsDBNull(dr("strTel")) Then subItem.Text = dr("strTel")
                lvItem.SubItems.Add(subItem)
                lstView.Items.Add(lvItem)
                lvItem = Nothing
                subItem = Nothing
                'Add to our array
                Arr(i) = strTemp

                i = i + 1
            Loop
            lstView.Refresh()
            dr.Close()
            dr = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Bind CoPilots error")
        Finally
            If Not dr Is Nothing Then dr.Close()
            ' Resetting NOCHECK here keeps a failed read from leaving the change handlers switched
            ' off.
            NOCHECK = False
        End Try
    End Function
    Private Sub ClearControls()
        txtName.Text = Nothing
        txtTel.Text = Nothing
        txtNotes.Text = Nothing
        txtOrgName.Text = Nothing
        chkArchive.Checked = False
        ' New, Delete and Save are disabled after the fields are cleared, because clearing fires
        ' the TextChanged handlers that enable Save.
        btnAddNew.Enabled = False
        btnDeleteRecord.Enabled = False
        btnSave.Enabled = False

    End Sub

    Private Sub txtFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilter.TextChanged
        ClearControls()
        lblNavLocation.Text = Nothing
        intLoc = 0
        Dim str As String = txtFilter.Text
        Dim intLen As Integer = Len(str)

        ' Matches names that start with the typed text: typing "Sm" gives intLen 2 and compares
        ' Left([strName],2) with 'Sm'. Archived rows are not excluded by this query.
        sql = "SELECT tblCoPilots.strName, tblCoPilots.strTel, tblCoPilots.strNotes, tblCoPilots.blnArchive, " + _
                "Left([strName]," & intLen & ") AS Exp, * FROM(tblCoPilots) " + _
                "WHERE(((Left([strName]," & intLen & ")) = '" & Replace(str, "'", "''") & "')) ORDER BY tblCoPilots.strName"

        bindCoPilots(sql)

    End Sub
    ''' <summary>
    ''' Esc discards the fields and txtOrgName, so a later Save inserts a new row.
    ''' </summary>
    Private Sub btnEsc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEsc.Click
        ClearControls()
    End Sub
    Private Function UpdateDB() As Boolean
        Dim org As String = txtOrgName.Text
        Dim iArch As Integer
        ' CInt(True) is -1 in VB, the value Yes/No fields store for True; unchecked gives 0.
        iArch = CInt(chkArchive.Checked)
        Dim name As String = Replace(txtName.Text, "'", "''")
        ' txtOrgName is filled only when ChangeIndex loads a record and is emptied by
        ' ClearControls, so empty means INSERT. Otherwise UPDATE finds the row by the name it was
        ' loaded under, which lets a rename go through.
        If org = "" Then
            sql = " INSERT INTO tblCoPilots (strName, strTel, strNotes, blnArchive) " + _
            "VALUES ('" & name & "', '" + _
            Replace(txtTel.Text, "'", "''") & "', '" + _
            Replace(txtNotes.Text, "'", "''") & "', " & _
            iArch & ")"
        Else
            sql = "UPDATE tblCoPilots SET strName = '" + name + _
            "', strTel = '" & Replace(txtTel.Text, "'", "''") + _
            "', strNotes = '" + Replace(txtNotes.Text, "'", "''") + _
            "', blnArchive = " & iArch & _
            " WHERE (strName = '" & Replace(org, "'", "''") & "')"

        End If
        ' A positive row count from sqlDB counts as success; otherwise the function ends with its
        ' default value False.
        If sqlDB(sql) > 0 Then Return True
    End Function

    Private Sub lstview_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstView.SelectedIndexChanged
        ChangeIndex()
    End Sub
    Private Sub ChangeIndex(Optional ByVal strType As String = "None")
        ' With no rows listed Arr is stale or undimensioned, so there is nothing to move to.
        If RecCount = 0 Then Exit Sub
        ' Filling the fields below fires their change handlers, which must not enable Save.
        NOCHECK = True
        If strType = "Next" Then
            ' Next from no position goes to 1 and stops at RecCount.
            If intLoc < RecCount Then intLoc = intLoc + 1
        End If
        If strType = "Prev" Then
            If intLoc > 1 Then intLoc = intLoc - 1
        End If
        ' Prev with no position yet lands on the first record.
        If strType = "Prev" And intLoc = 0 Then intLoc = 1

        ' Nothing to show when no record is selected in the listview
        If strType = "None" Then
            If lstView.SelectedIndices.Count = 0 Then NOCHECK = False : Exit Sub
            ' A selected list row gives its index plus one, e.g. the third row gives intLoc 3 and
            ' then Arr(2).
            intLoc = lstView.SelectedIndices(0) + 1
        End If

        'Get the array bounds
        Dim UBnd As Integer = UBound(Arr) - 1

        If strType = "First" Then intLoc = 1
        ' UBnd is UBound(Arr) - 1, which equals RecCount - 1, so Last gives intLoc = RecCount and
        ' the final filled slot. With 5 records, UBound is 5, UBnd is 4 and intLoc is 5.
        If strType = "Last" Then intLoc = UBnd + 1
        lblNavLocation.Text = intLoc & " of " & RecCount
        'Get the name from the array
        Dim strName As String = Arr(intLoc - 1)
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader = Nothing
        Dim strSql As String
        ' ClearControls disables all three buttons; New and Delete come back for a loaded record,
        ' while Save waits for a user edit.
        ClearControls()
        btnAddNew.Enabled = True
        btnDeleteRecord.Enabled = True
        strSql = "SELECT tblCoPilots.strName, * FROM tblCoPilots WHERE strName  = '" & Replace(strName, "'", "''") & "' "
        cmd = New OleDbCommand(strSql, cn)
        Try
            dr = cmd.ExecuteReader
            ' If several rows share the name, the first row read fills the fields.
            dr.Read()

            txtName.Text = dr("strName")
            txtOrgName.Text = dr("strName")

            If Not IsDBNull(dr("strTel")) Then
                txtTel.Text = dr("strTel")
            End If
            If Not IsDBNull(dr("strNotes")) Then
                txtNotes.Text = dr("strNotes")
            End If
            ' Only ever checks the box, because ClearControls has already unchecked it.
            If dr("blnArchive") Then
                chkArchive.Checked = True
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Fill in controls module")
        Finally
            If Not dr Is Nothing Then dr.Close()
            NOCHECK = False
        End Try

    End Sub

    Private Sub btnNavFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNavFirst.Click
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

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Only user edits reach this branch, since loading code holds NOCHECK True; an edit
        ' enables Save and disables Delete.
        If NOCHECK = False Then
            btnDeleteRecord.Enabled = False
            btnSave.Enabled = True
        End If
    End Sub

    Private Sub txtTel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTel.TextChanged
        If NOCHECK = False Then
            btnDeleteRecord.Enabled = False
            btnSave.Enabled = True
        End If
    End Sub

    Private Sub txtNotes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNotes.TextChanged
        If NOCHECK = False Then
            btnDeleteRecord.Enabled = False
            btnSave.Enabled = True
        End If
    End Sub

    Private Sub chkArchive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkArchive.CheckedChanged
        If NOCHECK = False Then
            ' btnDeleteRecord and btnSave, looked up by their names.
            ToolBar1.Buttons("btnDeleteRecord").Enabled = False
            ToolBar1.Buttons("btnSave").Enabled = True
        End If
    End Sub
End Class
