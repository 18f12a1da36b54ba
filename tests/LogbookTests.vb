''' <summary>
''' Drives the logbook form end to end. Each test starts the program, seeds aircraft and entries
''' with plain SQL through the two helpers below, and opens frmLogbook from a new frmMain's menu
''' item. It then acts as the user inside the lambda handed to Opened, which gives back a list of
''' message texts that the tests compare alongside the summaries, routes and stored values collected
''' in the lambda. Between them the tests pin down summary totals, list order and navigation,
''' capacity rules by engine count, verification of untimed entries, details carried into a new
''' entry, and hours-and-minutes input.
''' </summary>
Public Class LogbookTests

    ''' <summary>
    ''' Dates go between # signs as date literals and the time goes in unquoted, so passing "Null"
    ''' stores an entry with no flight time; every entry gets the same fixed commander, which the
    ''' auto-fill test expects back.
    ''' </summary>
    Private Shared Sub Entry(ByVal strDate As String, ByVal strReg As String, ByVal strCapacity As String, ByVal strRoute As String, ByVal strTime As String)
        sqlDB("INSERT INTO tblLogtxt (datDate, strRegistration, strCapacity, strCommander, strRoute, dblFltTime) VALUES (#" & strDate & "#, '" & strReg & "', '" & strCapacity & "', 'Bob', '" & strRoute & "', " & strTime & ")")
    End Sub

    ''' <summary>
    ''' CInt turns True into -1 and False into 0, the values stored in blnMulti; the capacity tests
    ''' rely on this flag to tell a single from a multi engine aircraft.
    ''' </summary>
    Private Shared Sub Aircraft(ByVal strReg As String, ByVal blnMulti As Boolean)
        sqlDB("INSERT INTO tblAircraft (strRegistration, blnMulti) VALUES ('" & strReg & "', " & CInt(blnMulti) & ")")
    End Sub

    <Fact>
    Public Sub EntryIsAddedEditedAndDeletedThroughTheToolbar()
        StartProgram()
        Aircraft("ZS-SEA", False)
        Dim summaries As New List(Of String)
        Dim copilots As New List(Of String)
        ' The menu click is passed as a delegate rather than performed here, and the lambda
        ' receives the logbook form it opens.
        Dim messages As List(Of String) = Opened(Of frmLogbook)(AddressOf New frmMain().mnuLogEntries.PerformClick,
            Sub(log)
                Click(log.ToolBar1, log.btnAddNew)
                log.cmbReg.SelectedItem = "ZS-SEA"
                log.cmbCapacity.SelectedItem = "P1"
                log.cmbCoP.Text = "Jim"
                log.txtRoute.Text = "FAGC-FALA"
                log.txtDay.Text = "1.5"
                ' Saving the new entry with 1.5 day hours gives the first summary: 1.5 Hrs over 1
                ' entry.
                Click(log.ToolBar1, log.btnSaveR)
                summaries.Add(log.lblSummary.Text)
                copilots.Add(strDlookup("strCoPilot", "tblLogtxt"))
                ' Tab 1 holds the list; selecting its first item loads that entry back, so the
                ' next save edits it instead of adding a row, which is why the summary still
                ' counts 1 entry.
                log.tbCntrl.SelectedIndex = 1
                log.lstView.Items(0).Selected = True
                ' Adding 0.7 night to the 1.5 day makes the total 2.2, so the summary sums day and
                ' night time; clearing the co-pilot must store an empty string, not keep the old
                ' name.
                log.txtNight.Text = "0.7"
                log.cmbCoP.Text = ""
                Click(log.ToolBar1, log.btnSaveR)
                summaries.Add(log.lblSummary.Text)
                copilots.Add(strDlookup("strCoPilot", "tblLogtxt"))
                log.tbCntrl.SelectedIndex = 1
                log.lstView.Items(0).Selected = True
                ' After the only entry is deleted, the summary switches to its no-entries wording
                ' with 0.0 hours.
                Click(log.ToolBar1, log.btnDel)
                summaries.Add(log.lblSummary.Text)
            End Sub)
        ' The add and the edit both report the same "updated" message; only the delete has its
        ' own.
        Assert.Equal({"Logbook entry updated succesfully.", "Logbook entry updated succesfully.", "eLogbook entry deleted"}, messages)
        Assert.Equal({"eLogbook - 1.5 Hrs [1 Entries]", "eLogbook - 2.2 Hrs [1 Entries]", "eLogbook - No Entries / 0.0 Hours"}, summaries)
        Assert.Equal({"Jim", ""}, copilots)
    End Sub

    <Fact>
    Public Sub EntriesWithoutFlightTimeTotalNoHours()
        StartProgram()
        Entry("11 Mar 2020", "ZS-SEA", "P1", "B-C", "Null")
        Dim strSummary As String = Nothing
        ' A row exists but has no flight time, yet the summary reads No Entries, so untimed rows
        ' are left out of both the count and the total; opening raises no message.
        Assert.Empty(Opened(Of frmLogbook)(AddressOf New frmMain().mnuLogEntries.PerformClick, Sub(log) strSummary = log.lblSummary.Text))
        Assert.Equal("eLogbook - No Entries / 0.0 Hours", strSummary)
    End Sub

    <Fact>
    Public Sub EntriesAreListedAndNavigatedInEitherOrder()
        StartProgram()
        ' Rows go in out of date order (10, 12, then 11 Mar) so the list's order can only come
        ' from sorting by date.
        Entry("10 Mar 2020", "ZS-SEA", "P1", "A-B", "1")
        Entry("12 Mar 2020", "ZS-SEA", "P1", "C-D", "1")
        Entry("11 Mar 2020", "ZS-SEA", "P1", "B-C", "1")
        Dim seen As New List(Of String)
        Opened(Of frmLogbook)(AddressOf New frmMain().mnuLogEntries.PerformClick,
            Sub(log)
                ' Item 0 is A-B, the 10 Mar entry, so the list starts ascending by date.
                seen.Add(log.lstView.Items(0).SubItems(2).Text)
                ' CheckBox has no PerformClick and OnClick is protected, so reflection calls it to
                ' run the same click handling a user's click does, flipping the list to
                ' descending.
                GetType(CheckBox).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(log.chkDescending, {EventArgs.Empty})
                seen.Add(log.lstView.Items(0).SubItems(2).Text)
                ' Navigation follows the descending order shown: First gives C-D (12 Mar) as 1 of
                ' 3, Next B-C, Last A-B as 3 of 3, and Prev steps back to B-C, 2 of 3.
                For Each btn As Button In {log.btnNavFirst, log.btnNavNext, log.btnLast, log.btnNavPrev}
                    btn.PerformClick()
                    seen.Add(log.txtRoute.Text & " " & log.lblNavLocation.Text)
                Next
            End Sub)
        Assert.Equal({"A-B", "C-D", "C-D 1 of 3", "B-C 2 of 3", "A-B 3 of 3", "B-C 2 of 3"}, seen)
    End Sub

    <Fact>
    Public Sub CapacityRulesRefuseP3OnASingleEngineAndPlaceSelf()
        StartProgram()
        Aircraft("ZS-MEA", True)
        Aircraft("ZS-SEA", False)
        Dim seats As New List(Of String)
        Dim messages As List(Of String) = Opened(Of frmLogbook)(AddressOf New frmMain().mnuLogEntries.PerformClick,
            Sub(log)
                ' Choosing a capacity before any registration raises the first message.
                log.cmbCapacity.SelectedItem = "P1"
                log.cmbReg.SelectedItem = "ZS-SEA"
                ' P3 on the single engine aircraft is refused with the second message and the
                ' capacity box is left empty.
                log.cmbCapacity.SelectedItem = "P3"
                seats.Add(log.cmbCapacity.Text)
                log.cmbReg.SelectedItem = "ZS-MEA"
                ' On the multi engine aircraft P1 puts Self in the commander box, and P2 below
                ' moves Self to the co-pilot box.
                log.cmbCapacity.SelectedItem = "P1"
                seats.Add(log.cmbCommander.Text & "/" & log.cmbCoP.Text)
                log.cmbCapacity.SelectedItem = "P2"
                seats.Add(log.cmbCommander.Text & "/" & log.cmbCoP.Text)
                ' Switching to a single engine registration while P2 is chosen raises the third
                ' message and clears both capacity and co-pilot.
                log.cmbReg.SelectedItem = "ZS-SEA"
                seats.Add(log.cmbCapacity.Text & "/" & log.cmbCoP.Text)
                ' A registration typed in that is not in the register yet.
                log.cmbReg.Text = "ZS-NEW"
                ' A registration not in tblAircraft raises no message (the list holds exactly
                ' three) and P1 still fills in Self as commander.
                log.cmbCapacity.SelectedItem = "P1"
                seats.Add(log.cmbCommander.Text & "/" & log.cmbCoP.Text)
            End Sub)
        Assert.Equal({"You must first select a registration.", "You cannot be P2 or P3 on a single engine aircraft.", "This is a single engine aircraft and cannot be P2 or P3."}, messages)
        Assert.Equal({"", "Self/", "/Self", "/", "Self/"}, seats)
    End Sub

    <Fact>
    Public Sub VerifyListsTheEntriesWithNoTimes()
        StartProgram()
        Entry("10 Mar 2020", "ZS-SEA", "P1", "A-B", "1")
        Entry("11 Mar 2020", "ZS-SEA", "P1", "B-C", "Null")
        Entry("12 Mar 2020", "ZS-SEA", "P1", "C-D", "1")
        Dim listed As New List(Of String)
        Dim messages As List(Of String) = Opened(Of frmLogbook)(AddressOf New frmMain().mnuLogEntries.PerformClick,
            Sub(log)
                log.btnLast.PerformClick()
                ' Verify keeps only entries with no time: of the three rows only the 11 Mar one,
                ' B-C, so the message counts 1 record.
                Click(log.ToolBar1, log.btnVerify)
                listed.AddRange(log.lstView.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text))
                ' Verify also switches to the list tab, whose caption is checked here.
                listed.Add(log.tbCntrl.SelectedTab.Text)
                ' Navigation walks the shorter list from its start.
                log.tbCntrl.SelectedIndex = 0
                log.btnNavNext.PerformClick()
                listed.Add(log.txtRoute.Text)
            End Sub)
        Assert.Equal({"There are 1 records that are irregular - no times entered"}, messages)
        Assert.Equal({"B-C", "Logbook entries", "B-C"}, listed)
    End Sub

    <Fact>
    Public Sub NewEntryTakesTheLatestDateAndThePreviousDetailsWhenSetUpSo()
        StartProgram()
        Aircraft("ZS-SEA", False)
        ' The 10 Mar row is inserted after this one but is dated earlier, and its registration is
        ' not in tblAircraft.
        Entry("12 Mar 2020", "ZS-SEA", "Dual", "FALA-FAGM", "1")
        Entry("10 Mar 2020", "ZS-XYZ", "P1", "A-B", "1")
        sqlDB("UPDATE tblAdmin SET blnCarryDate = True, blnAutoFill = True")
        Dim filled As New List(Of String)
        Opened(Of frmLogbook)(AddressOf New frmMain().mnuLogEntries.PerformClick,
            Sub(log)
                Click(log.ToolBar1, log.btnAddNew)
                ' With both settings on, the new entry takes 12 Mar 2020, the latest date, and the
                ' registration, capacity and commander of that entry rather than of the row
                ' inserted last; its route becomes FAGM, the part after the dash in FALA-FAGM.
                filled.Add(String.Join("/", log.txtDate.Text, log.cmbReg.Text, log.cmbCapacity.Text, log.cmbCommander.Text, log.txtRoute.Text))
                log.txtDay.Text = "1.0"
                Click(log.ToolBar1, log.btnSaveR)
                ' After the save the route box still reads FAGM.
                filled.Add(log.txtRoute.Text)
            End Sub)
        Assert.Equal({"12 Mar 2020/ZS-SEA/Dual/Bob/FAGM", "FAGM"}, filled)
    End Sub

    <Fact>
    Public Sub CarriedDateOnAnEmptyLogbookStaysToday()
        StartProgram()
        sqlDB("UPDATE tblAdmin SET blnCarryDate = True, blnAutoFill = True")
        Dim strDate As String = Nothing
        Assert.Empty(Opened(Of frmLogbook)(AddressOf New frmMain().mnuLogEntries.PerformClick, Sub(log) strDate = log.txtDate.Text))
        ' With no entries to carry a date from, the date box falls back to today in dd MMM yyyy
        ' form.
        Assert.Equal(Today.ToString("dd MMM yyyy"), strDate)
    End Sub

    <Fact>
    Public Sub HoursAndMinutesAreStoredAsHoursAndShownBack()
        StartProgram()
        Aircraft("ZS-SEA", False)
        sqlDB("UPDATE tblAdmin SET blnHrsMin = True")
        Dim shown As String = Nothing
        Dim messages As List(Of String) = Nothing
        Opened(Of frmLogbook)(AddressOf New frmMain().mnuLogEntries.PerformClick,
            Sub(log)
                Click(log.ToolBar1, log.btnAddNew)
                log.cmbReg.SelectedItem = "ZS-SEA"
                log.cmbCapacity.SelectedItem = "P1"
                ' In hours-and-minutes mode 1:30 is 1.5 hours and 0:45 is 0.75 hours.
                log.txtDay.Text = "1:30"
                log.txtNight.Text = "0:45"
                ' Whole hours with no minutes are refused with a message, not a crash.
                log.txtIFR.Text = "1"
                ' Both messages come from this one click, so the IFR value without minutes is
                ' reported as a format error but does not stop the save.
                messages = Modal(Sub() Click(log.ToolBar1, log.btnSaveR))
                log.btnLast.PerformClick()
                ' Reloading the saved entry through navigation turns the stored hours back into
                ' h:mm text.
                shown = log.txtDay.Text & " " & log.txtNight.Text
            End Sub)
        Assert.Equal("1:30 0:45", shown)
        ' 1.5 day plus 0.75 night gives 2.25 hours in dblFltTime.
        Assert.Equal("2.25", strDlookup("dblFltTime", "tblLogtxt"))
        Assert.Equal({"Format error", "Logbook entry updated succesfully."}, messages)
    End Sub

    <Fact>
    Public Sub JulianDayNumberCountsWholeDays()
        ' Pins the exact whole-day count Julian_days returns for these three arguments.
        Assert.Equal(2460385L, Julian_days(24, 3, 15))
    End Sub
End Class
