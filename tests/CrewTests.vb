Public Class CrewTests

    <Fact>
    Public Sub CommanderAddedThroughTheFormIsListedAndFoundBySearch()
        StartProgram()
        Dim found() As String = Nothing
        Dim messages As List(Of String) = Opened(Of frmCommanders)(AddressOf New frmMain().mnuCommanders.PerformClick,
            Sub(f)
                f.txtName.Text = "Smith"
                f.txtTel.Text = "555 1234"
                Click(f.ToolBar1, f.btnSave)
                f.txtName.Text = "Jones"
                Click(f.ToolBar1, f.btnSave)
                Assert.Equal({"Jones", "Smith"}, Listed(f.lstview))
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
End Class
