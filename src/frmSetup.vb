''' <summary>
''' Shows the admin settings as option buttons and a decimals combo, and writes each change back to
''' tblAdmin as an UPDATE statement passed to sqlDB. The Load handler reads each setting with
''' strDlookup and sets the matching controls while NOUPDATE is True, so the guarded change handlers
''' skip writing back values that were just loaded. Each change handler rebuilds its column's value
''' from the controls' current state rather than from the sender.
''' </summary>
Public Class frmSetup
    ''' <summary>
    ''' Set during Load so guarded handlers do not write settings while the controls are being
    ''' filled from tblAdmin.
    ''' </summary>
    Dim NOUPDATE As Boolean
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Save writes nothing itself; each setting is stored by its control's change handler.
        If e.Button Is btnSave Then
            MsgBox("Settings saved", vbInformation, "Setup")
        ElseIf e.Button Is btnExit Then
            Me.Close()
        End If
    End Sub

    Private Sub frmSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NOUPDATE = True
        Dim autodate As Boolean
        Dim autodetails As Boolean
        Dim greyed As Boolean
        Dim decs As Integer
        'decide on the startup form
        Dim startuptext As String
        ' The stored text picks one of four buttons; any other non-empty value leaves them as
        ' designed.
        startuptext = strDlookup("strStartup", "tblAdmin", Nothing)
        If startuptext = "Blank" Then optBlank.Checked = True
        If startuptext = "Form" Then optForm.Checked = True
        If startuptext = "Grid" Then optGrid.Checked = True
        If startuptext = "Query" Then optQuery.Checked = True
        ' A zero-length startup value selects Blank.
        If Len(startuptext) = 0 Then optBlank.Checked = True
        'Decide the autodate feature
        autodate = strDlookup("blnCarryDate", "tblAdmin", Nothing)
        ' The stored value becomes a Boolean on assignment; False selects the today option.
        If autodate = True Then
            optAutoDate.Checked = True
        Else
            optDateToday.Checked = True
        End If
        'decide the autofill feature
        autodetails = strDlookup("blnAutoFill", "tblAdmin", Nothing)
        If autodetails = True Then
            optAutoDetails.Checked = True
        Else
            optBlankDetails.Checked = True
        End If
        'decide on grey lines or not for the printout
        greyed = strDlookup("blnGreyLines", "tblAdmin", Nothing)
        ' Grey lines has a single button, so leaving it unchecked stands for No.
        If greyed = True Then
            optGreyYes.Checked = True
        Else
            optGreyYes.Checked = False
        End If
        'work out the decimals
        decs = strDlookup("intDecimals", "tblAdmin", Nothing)
        ' Only 1 and 2 set the combo text; other stored values leave it unchanged.
        If decs = 1 Then
            cmbDecimals.Text = "One"
        End If
        If decs = 2 Then
            cmbDecimals.Text = "TWo"
        End If
        NOUPDATE = False
    End Sub

    ''' <summary>
    ''' Four buttons share this handler, and one switch fires it for both the cleared and the newly
    ''' set button; each call writes the checked choice, e.g. picking Grid stores strStartup =
    ''' 'Grid'.
    ''' </summary>
    Private Sub optBlank_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBlank.CheckedChanged, optForm.CheckedChanged, optGrid.CheckedChanged, optQuery.CheckedChanged
        If NOUPDATE = True Then Exit Sub
        Dim startuptext As String
        If optBlank.Checked = True Then startuptext = "Blank"
        If optForm.Checked = True Then startuptext = "Form"
        If optGrid.Checked = True Then startuptext = "Grid"
        If optQuery.Checked = True Then startuptext = "Query"
        sql = "UPDATE tblAdmin SET tblAdmin.strStartup = '" & startuptext & "';"
        sqlDB(sql)
    End Sub

    Private Sub optAutoDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAutoDate.CheckedChanged, optDateToday.CheckedChanged
        Dim Autodate As Boolean
        If optAutoDate.Checked = True Then Autodate = True
        If optDateToday.Checked = True Then Autodate = False
        ' Concatenating the Boolean puts its text form, True or False, into the SQL.
        sql = "UPDATE tblAdmin SET tblAdmin.blnCarryDate = " & Autodate & ";"
        sqlDB(sql)
    End Sub

    Private Sub optAutoDetails_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAutoDetails.CheckedChanged, optBlankDetails.CheckedChanged
        Dim Autodetails As Boolean
        If optBlankDetails.Checked = True Then Autodetails = False
        If optAutoDetails.Checked = True Then Autodetails = True
        sql = "UPDATE tblAdmin SET tblAdmin.blnAutoFIll = " & Autodetails & ";"
        sqlDB(sql)
    End Sub

    ''' <summary>
    ''' Runs on both checking and unchecking the single button.
    ''' </summary>
    Private Sub optGreyYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGreyYes.CheckedChanged
        If NOUPDATE = True Then Exit Sub
        Dim greyed As Boolean
        If optGreyYes.Checked = True Then greyed = True
        If optGreyYes.Checked = False Then greyed = False
        sql = "UPDATE tblAdmin SET tblAdmin.blnGreyLines = " & greyed & ";"
        sqlDB(sql)
    End Sub

    Private Sub cmbDecimals_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDecimals.SelectedIndexChanged
        Dim decs As Integer
        ' Any text other than One keeps 2; for example, an empty combo stores intDecimals = 2.
        decs = 2 'default two decimals
        If cmbDecimals.Text = "One" Then decs = 1
        If cmbDecimals.Text = "Two" Then decs = 2
        sql = "UPDATE tblAdmin SET tblAdmin.intDecimals = " & decs & ";"
        sqlDB(sql)
    End Sub
End Class
