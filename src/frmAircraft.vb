''' <summary>
''' The aircraft register (tblAircraft): lists, adds, edits, deletes and archives an aircraft. An
''' aircraft is found by its registration, which fnRegExists keeps unique.
''' </summary>
Public Class frmAircraft
    ''' <summary>
    ''' While True, the edit handler is skipped so that filling the boxes from code does not enable
    ''' Save.
    ''' </summary>
    Dim NOCHECK As Boolean

    ''' <summary>
    ''' ToolBar1.Buttons indices are 0 New, 1 Delete, 2 Save, 3 Filter, 4 Exit.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If e.Button Is btnAddNew Then
            ' Emptying the hidden original registration makes the next Save an INSERT.
            ClearControls()
        ElseIf e.Button Is btnDeleteRecord Then
            If RunSql("DELETE FROM tblAircraft WHERE strRegistration = ?", txtOrgReg.Text) > 0 Then
                MsgBox("Aircraft " & txtOrgReg.Text & " deleted", MsgBoxStyle.Information, txtOrgReg.Text & " deleted")
            End If
            ClearControls()
        ElseIf e.Button Is btnSave Then
            If txtReg.Text = "" Then
                txtReg.Focus()
                EP1.SetError(txtReg, "You must enter a registration here")
                Exit Sub
            End If
            EP1.SetError(txtReg, "")
            ' A new registration, or one an aircraft is renamed to, must not be registered yet.
            If UCase(txtReg.Text) <> UCase(txtOrgReg.Text) AndAlso fnRegExists(txtReg.Text) Then
                MsgBox("Aircraft " & txtReg.Text & " is already registered.", MsgBoxStyle.Critical, "Cannot add duplicate")
                Exit Sub
            End If
            If UpdateDB() Then
                MsgBox("Aircraft details updated.", MsgBoxStyle.Information, "Aircraft update")
            End If
            ClearControls()
        ElseIf e.Button Is btnExit Then
            Me.Close()
        End If
        bindAircraft()
    End Sub

    Private Sub frmAircraft_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearControls()
        bindAircraft()
    End Sub

    ''' <summary>
    ''' Lists the register, leaving out archived aircraft while Filter is pushed.
    ''' </summary>
    Private Sub bindAircraft()
        sql = "SELECT * FROM tblAircraft"
        If btnFilter.Pushed Then sql = sql & " WHERE blnArchive = False"
        Dim cmd As New OleDb.OleDbCommand(sql & " ORDER BY strRegistration", cn)
        Dim rdr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        lstview.Items.Clear()
        While rdr.Read()
            lstview.Items.Add(New ListViewItem(New String() {rdr("strRegistration"), "" & rdr("strType")}))
        End While
        rdr.Close()
    End Sub

    ''' <summary>
    ''' Shows the aircraft picked in the list; Delete is enabled, Save waits for an edit.
    ''' </summary>
    Private Sub lstview_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstview.SelectedIndexChanged
        If lstview.SelectedItems.Count = 0 Then Exit Sub
        ClearControls()
        NOCHECK = True
        Dim cmd As New OleDb.OleDbCommand("SELECT * FROM tblAircraft WHERE strRegistration = ?", cn)
        cmd.Parameters.AddWithValue("@strRegistration", lstview.SelectedItems(0).Text)
        Dim rdr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        If rdr.Read() Then
            txtReg.Text = rdr("strRegistration")
            txtOrgReg.Text = rdr("strRegistration")
            txtMake.Text = "" & rdr("strMake")
            txtType.Text = "" & rdr("strType")
            cmbClass.Text = "" & rdr("strClass")
            cmbEngine.Text = "" & rdr("strEngine")
            chkMulti.Checked = rdr("blnMulti")
            chkRetract.Checked = rdr("blnRetractable")
            chkTailwheel.Checked = rdr("blnTailwheel")
            chkArchive.Checked = rdr("blnArchive")
            btnDeleteRecord.Enabled = True
        End If
        rdr.Close()
        NOCHECK = False
    End Sub

    Private Sub ClearControls()
        NOCHECK = True
        txtReg.Text = Nothing
        txtOrgReg.Text = Nothing
        txtMake.Text = Nothing
        txtType.Text = Nothing
        cmbClass.Text = Nothing
        cmbEngine.Text = Nothing
        chkMulti.Checked = False
        chkRetract.Checked = False
        chkTailwheel.Checked = False
        chkArchive.Checked = False
        btnDeleteRecord.Enabled = False
        btnSave.Enabled = False
        NOCHECK = False
    End Sub

    ''' <summary>
    ''' A user edit enables Save (2) and disables Delete (1).
    ''' </summary>
    Private Sub txtReg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReg.TextChanged, txtMake.TextChanged, txtType.TextChanged, cmbClass.TextChanged, cmbEngine.TextChanged, chkMulti.CheckedChanged, chkRetract.CheckedChanged, chkTailwheel.CheckedChanged, chkArchive.CheckedChanged
        If NOCHECK Then Exit Sub
        btnDeleteRecord.Enabled = False
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' An empty original registration means a new aircraft; otherwise the row as loaded is
    ''' updated, so a renamed aircraft still matches. Returns False when no row was changed.
    ''' </summary>
    Private Function UpdateDB() As Boolean
        Dim values() As Object = {txtMake.Text, txtType.Text, cmbClass.Text, cmbEngine.Text, chkMulti.Checked, chkRetract.Checked, chkTailwheel.Checked, chkArchive.Checked, txtReg.Text, txtOrgReg.Text}
        If txtOrgReg.Text = "" Then
            ReDim Preserve values(8)
            sql = "INSERT INTO tblAircraft (strMake, strType, strClass, strEngine, blnMulti, blnRetractable, blnTailwheel, blnArchive, strRegistration) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)"
        Else
            sql = "UPDATE tblAircraft SET strMake = ?, strType = ?, strClass = ?, strEngine = ?, blnMulti = ?, blnRetractable = ?, blnTailwheel = ?, blnArchive = ?, strRegistration = ? WHERE strRegistration = ?"
        End If
        Return RunSql(sql, values) > 0
    End Function

    ''' <summary>
    ''' Runs strSql with its ? parameters bound to values in order. Returns the rows affected, or
    ''' 0 after a reported error.
    ''' </summary>
    Private Function RunSql(ByVal strSql As String, ByVal ParamArray values() As Object) As Integer
        Dim cmd As New OleDb.OleDbCommand(strSql, cn)
        For Each objValue As Object In values
            cmd.Parameters.AddWithValue("?", objValue)
        Next
        Try
            Return cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Aircraft update error")
        End Try
    End Function
End Class
