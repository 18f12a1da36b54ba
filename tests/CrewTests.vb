''' <summary>
''' Drives the commanders and co-pilots forms: adding people, searching by name, hiding archived
''' people behind the filter button, deleting, and how navigation, Save and the Delete key behave on
''' the list as it is shown. Messages collected by Opened are compared in order. The tables are then
''' checked through strDlookup and RowCountsql. Opening on an empty table shows "No records could be
''' found" first, as the expected messages show.
''' </summary>
Public Class CrewTests

    <Fact>
    Public Sub CommanderAddedThroughTheFormIsListedAndFoundBySearch()
        StartProgram()
        Dim found() As String = Nothing
        Dim messages As List(Of String) = Opened(Of frmCommanders)(AddressOf New frmMain().mnuCommanders.PerformClick,
            Sub(f)
                ' Save on an untouched form, with no New clicked, adds the person.
                f.txtName.Text = "Smith"
                f.txtTel.Text = "555 1234"
                Click(f.ToolBar1, f.btnSave)
                f.txtName.Text = "Jones"
                Click(f.ToolBar1, f.btnSave)
                Assert.Equal({"Jones", "Smith"}, Listed(f.lstview))
                ' Typing in the filter box narrows the list at once; "sm" matches Smith but not
                ' Jones.
                f.txtFilter.Text = "sm"
                found = Listed(f.lstview)
            End Sub)
        Assert.Equal({"No records could be found", "Commander details updated.", "Commander details updated."}, messages)
        Assert.Equal({"Smith"}, found)
        Assert.Equal("555 1234", strDlookup("strTel", "tblCommanders", "strName='Smith'"))
    End Sub

    <Fact>
    Public Sub CoPilotArchivedIsHiddenByTheFilterAndDeleted()
        StartProgram()
        Dim visible() As String = Nothing
        Dim all() As String = Nothing
        Dim messages As List(Of String) = Opened(Of frmCoPilots)(AddressOf New frmMain().mnuCoPilots.PerformClick,
            Sub(f)
                f.txtName.Text = "Brown"
                ' Saved as archived, so the pushed filter lists no one until it is released.
                f.chkArchive.Checked = True
                Click(f.ToolBar1, f.btnSave)
                visible = Listed(f.lstView)
                f.btnFilter.Pushed = False
                Click(f.ToolBar1, f.btnFilter)
                all = Listed(f.lstView)
                f.lstView.Items(0).Selected = True
                Click(f.ToolBar1, f.btnDeleteRecord)
            End Sub)
        Assert.Empty(visible)
        Assert.Equal({"Brown"}, all)
        Assert.Contains("CoPilot Brown deleted", messages)
        Assert.Null(strDlookup("strName", "tblCoPilots"))
    End Sub
    <Fact>
    Public Sub CommanderNavigationFollowsTheListShownAndTheDeleteKeyTheCaptainLoaded()
        StartProgram()
        ' Cole and Dean are archived, so the filter lists only Able and Baker out of four rows.
        sqlDB("INSERT INTO tblCommanders (strName, blnArchive) VALUES ('Able', False), ('Baker', False), ('Cole', True), ('Dean', True)")
        Dim seen As New List(Of String)
        Dim messages As List(Of String) = Opened(Of frmCommanders)(AddressOf New frmMain().mnuCommanders.PerformClick,
            Sub(f)
                ' The last of all four, then the filter lists two: Next starts from the first.
                f.btnFilter.Pushed = False
                Click(f.ToolBar1, f.btnFilter)
                ' Last lands on Dean among all four. Once the filter hides Dean, Next starts again
                ' from the first listed, which is Able.
                f.btnLast.PerformClick()
                f.btnFilter.Pushed = True
                Click(f.ToolBar1, f.btnFilter)
                f.btnNavNext.PerformClick()
                seen.Add(f.txtName.Text)
                ' A search that finds no one leaves nothing to move to.
                f.txtFilter.Text = "zz"
                ' With nothing listed, Next and First change nothing and the name box stays empty,
                ' which gives the expected "".
                f.btnNavNext.PerformClick()
                f.btnNavFirst.PerformClick()
                seen.Add(f.txtName.Text)
                ' Picked, then unpicked: an edit still enables Save.
                f.txtFilter.Text = ""
                f.lstview.Items(1).Selected = True
                f.lstview.Items(1).Selected = False
                f.txtTel.Text = "555"
                ' The Boolean goes into a list of strings as "True", the third expected item.
                seen.Add(f.btnSave.Enabled)
                ' Baker picked and the name box edited to Able: the Delete key deletes no one.
                f.lstview.Items(1).Selected = True
                f.txtName.Text = "Able"
                ' Raises the list's KeyDown with Delete through Control's protected OnKeyDown. The
                ' four rows still counted, and no delete message, show that no one was removed.
                GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.lstview, {New KeyEventArgs(Keys.Delete)})
            End Sub)
        Assert.Equal({"Able", "", "True"}, seen)
        Assert.Equal({"No records could be found"}, messages)
        Assert.Equal(4, RowCountsql("SELECT * FROM tblCommanders"))
    End Sub

    <Fact>
    Public Sub CoPilotsWithNoneListedIgnoreNavigationAndTakeEditsAfterAnUnpick()
        StartProgram()
        Dim blnSave As Boolean
        Dim messages As List(Of String) = Opened(Of frmCoPilots)(AddressOf New frmMain().mnuCoPilots.PerformClick,
            Sub(f)
                ' Navigation on an empty list adds no message; the only two messages come from
                ' opening and from the save.
                f.btnNavNext.PerformClick()
                f.btnLast.PerformClick()
                f.txtName.Text = "Brown"
                Click(f.ToolBar1, f.btnSave)
                f.lstView.Items(0).Selected = True
                f.lstView.Items(0).Selected = False
                f.txtTel.Text = "555"
                ' After the row is picked and then unpicked, editing the phone box must still
                ' enable Save.
                blnSave = f.btnSave.Enabled
            End Sub)
        Assert.Equal({"No records could be found", "CoPilot details updated."}, messages)
        Assert.True(blnSave)
    End Sub
End Class
