''' <summary>
''' Exercises the brought-forward hours form by saving entered hours, refusing an unreadable date,
''' reporting a missing hours column, and editing and deleting a record picked from a sorted list.
''' Totals are checked through BI_Totalise and the form's labels, and stored values through
''' strDlookup on tblBIF. Each test starts with StartProgram and drives the form through Opened,
''' whose collected messages are compared afterwards.
''' </summary>
Public Class BIFTests

    <Fact>
    Public Sub BroughtForwardHoursSavedThroughTheFormAreTotalised()
        StartProgram()
        Dim strSummary As String = Nothing
        Dim shown As String = Nothing
        Dim messages As List(Of String) = Opened(Of frmBIF)(AddressOf New frmMain().mnuBIF.PerformClick,
            Sub(f)
                Click(f.ToolBar1, f.btnAddNew)
                f.txtDate.Text = "01 Jan 2020"
                f.txtType.Text = "C172"
                ' The expected total is 100.5 P1 day plus 2 dual night, which gives 102.5. The 7
                ' IFR hours are stored in BI_IFR but are not added to it.
                f.txtBI_P1_Day.Text = "100.5"
                f.txtBI_Dual_Night.Text = "2"
                f.txtIFR.Text = "7"
                Click(f.ToolBar1, f.btnSave)
                strSummary = f.lblSummary.Text
                ' Zeros in the unused multi-engine columns, as a record taken in from an earlier
                ' eLogbook holds them: the single-engine record still shows its own hours.
                sqlDB("UPDATE tblBIF SET BI_P1_day_ME = 0, BI_P2_day_ME = 0, BI_Dual_night_ME = 0")
                ' Selecting the row reloads the boxes from the table. The expected 100.5/2.0/102.5
                ' shows that the zeroed multi-engine columns do not replace the single-engine
                ' hours, and that the night box is shown with one decimal.
                f.lstView.Items(0).Selected = True
                shown = String.Join("/", f.txtBI_P1_Day.Text, f.txtBI_Dual_Night.Text, f.lblTotal.Text)
            End Sub)
        Assert.Equal({"C172 intial record updated"}, messages)
        Assert.Equal(102.5, BI_Totalise())
        Assert.Equal("eLogbook Initial Summary Total: 102.5 Hrs", strSummary)
        Assert.Equal("7", strDlookup("BI_IFR", "tblBIF"))
        Assert.Equal("100.5/2.0/102.5 hours", shown)
    End Sub

    <Fact>
    Public Sub UnreadableDateIsNotSaved()
        StartProgram()
        Dim messages As List(Of String) = Opened(Of frmBIF)(AddressOf New frmMain().mnuBIF.PerformClick,
            Sub(f)
                Click(f.ToolBar1, f.btnAddNew)
                ' Text that does not read as a date. The last message must be the refusal, and no
                ' row may reach tblBIF.
                f.txtDate.Text = "Jan 2020 first"
                f.txtType.Text = "C172"
                f.txtBI_P1_Day.Text = "10"
                Click(f.ToolBar1, f.btnSave)
            End Sub)
        Assert.Equal("Initial record not updated", messages.Last())
        Assert.Null(strDlookup("strType", "tblBIF"))
    End Sub

    <Fact>
    Public Sub AnEarlierDatabaseWithoutAnHoursColumnShowsTheErrorOnce()
        StartProgram()
        ' Removing one hours column means loading the form must report it exactly once;
        ' Assert.Single fails on zero messages or on repeats.
        sqlDB("ALTER TABLE tblBIF DROP COLUMN BI_Picus_night_ME")
        Dim messages As List(Of String) = Opened(Of frmBIF)(AddressOf New frmMain().mnuBIF.PerformClick, Sub(f) f.Close())
        Assert.Contains("BI_Picus_night_ME", Assert.Single(messages))
    End Sub

    <Fact>
    Public Sub BroughtForwardEntryPickedInTheSortedListIsEditedThenDeleted()
        StartProgram()
        ' Three multi-engine records with 10, 20 and 30 in BI_P1_day_ME, dated with Jet literals.
        ' Adding 5 to R44 gives 10 + 25 + 30 = 65, and deleting R44 leaves 10 + 30 = 40.
        sqlDB("INSERT INTO tblBIF (intReg, datDate, strType, strClass, strEngine, blnMulti, BI_P1_day_ME) VALUES (1, #01 Jan 2020#, 'PA28', 'Landplane', 'Piston', True, 10), (2, #01 Jan 2020#, 'R44', 'Helicopter', 'Piston', True, 20), (3, #01 Jan 2020#, 'BE58', 'Landplane', 'Piston', True, 30)")
        Dim totals As New List(Of Double)
        Dim messages As List(Of String) = Opened(Of frmBIF)(AddressOf New frmMain().mnuBIF.PerformClick,
            Sub(f)
                ' The "Class" header sorts the list; R44 (Helicopter) comes first.
                f.GetType().GetMethod("lstView_ColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.lstView, New ColumnClickEventArgs(1)})
                Assert.Equal("R44", f.lstView.Items(0).Text)
                f.lstView.Items(0).Selected = True
                ' The multi-engine P1 hours (20) appear in the P1 day box.
                Assert.Equal({"R44", "20.0"}, {f.txtType.Text, f.txtBI_P1_Day.Text})
                f.txtBI_P3_Day.Text = "5"
                Click(f.ToolBar1, f.btnSave)
                totals.Add(BI_Totalise())
                ' R44 is found again by its text, not by its position, after the save has rebuilt
                ' the list.
                f.lstView.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "R44").Selected = True
                Click(f.ToolBar1, f.btnDeleteRecord)
                totals.Add(BI_Totalise())
            End Sub)
        Assert.Equal({"R44 intial record updated", "R44 initial entry deleted"}, messages)
        Assert.Equal({65.0, 40.0}, totals)
    End Sub
End Class
