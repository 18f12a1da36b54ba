Public Class BIFTests

    <Fact>
    Public Sub BroughtForwardHoursSavedThroughTheFormAreTotalised()
        StartProgram()
        Dim strSummary As String = Nothing
        Dim messages As List(Of String) = Opened(Of frmBIF)(AddressOf New frmMain().mnuBIF.PerformClick,
            Sub(f)
                Click(f.ToolBar1, f.btnAddNew)
                f.txtDate.Text = "01 Jan 2020"
                f.txtType.Text = "C172"
                f.txtBI_P1_Day.Text = "100.5"
                f.txtBI_Dual_Night.Text = "2"
                f.txtIFR.Text = "7"
                Click(f.ToolBar1, f.btnSave)
                strSummary = f.lblSummary.Text
            End Sub)
        Assert.Equal({"C172 intial record updated"}, messages)
        Assert.Equal(102.5, BI_Totalise())
        Assert.Equal("eLogbook Initial Summary Total: 102.5 Hrs", strSummary)
        Assert.Equal("7", strDlookup("BI_IFR", "tblBIF"))
    End Sub
End Class
