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

    <Fact>
    Public Sub BroughtForwardEntryPickedInTheListIsEditedThenDeleted()
        StartProgram()
        sqlDB("INSERT INTO tblBIF (intReg, datDate, strType, strClass, strEngine, blnMulti, BI_P1_day_ME) VALUES (1, #01 Jan 2020#, 'BE20', 'Landplane', 'Turbine', True, 10)")
        Dim totals As New List(Of Double)
        Dim messages As List(Of String) = Opened(Of frmBIF)(AddressOf New frmMain().mnuBIF.PerformClick,
            Sub(f)
                f.lstView.Items(0).Selected = True
                Assert.Equal("10.0", f.txtBI_P1_Day.Text)
                f.txtBI_P3_Day.Text = "5"
                Click(f.ToolBar1, f.btnSave)
                totals.Add(BI_Totalise())
                f.lstView.Items(0).Selected = True
                Click(f.ToolBar1, f.btnDeleteRecord)
                totals.Add(BI_Totalise())
            End Sub)
        Assert.Equal({"BE20 intial record updated", "BE20 initial entry deleted"}, messages)
        Assert.Equal({15.0, 0.0}, totals)
    End Sub
End Class
