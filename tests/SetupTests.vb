''' <summary>
''' Starts the program on a fresh database and opens the setup window from the main menu. It changes
''' the startup, date and decimals options and saves them from the toolbar. It then checks the one
''' message shown and the values stored in tblAdmin.
''' </summary>
Public Class SetupTests

    <Fact>
    Public Sub ChangedOptionsAreWrittenToTblAdmin()
        StartProgram()
        Dim messages As List(Of String) = Opened(Of frmSetup)(AddressOf New frmMain().mnuSetup.PerformClick,
            Sub(f)
                ' A fresh database starts with the blank startup option checked.
                Assert.True(f.optBlank.Checked)
                f.optGrid.Checked = True
                f.optAutoDate.Checked = True
                f.cmbDecimals.Text = "One"
                f.cmbDecimals.SelectedIndex = f.cmbDecimals.Items.IndexOf("One")
                Click(f.ToolBar1, f.btnSave)
            End Sub)
        Assert.Equal({"Settings saved"}, messages)
        Assert.Equal("Grid", strDlookup("strStartup", "tblAdmin"))
        Assert.Equal("True", strDlookup("blnCarryDate", "tblAdmin"))
        ' The decimals choice "One" is stored as the number 1.
        Assert.Equal("1", strDlookup("intDecimals", "tblAdmin"))
    End Sub
End Class
