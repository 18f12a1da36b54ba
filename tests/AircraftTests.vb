''' <summary>
''' Drives the aircraft form, both opened from the main menu and brought up by the logbook's
''' registration button, and checks the messages it shows, the list it fills and the rows it leaves
''' in tblAircraft. Each test starts with StartProgram and then hands Opened a menu click plus the
''' actions to run on the forms that appear. The message list Opened returns is compared whole after
''' the forms are done.
''' </summary>
Public Class AircraftTests

    <Fact>
    Public Sub AircraftAddedFromTheLogbookIsOfferedForItsEntries()
        StartProgram()
        Dim offered() As String = Nothing
        ' The first action works on the logbook, whose registration button brings up frmAircraft
        ' for the second action; cmbReg is read after that, so offered holds what the logbook
        ' picked up from the saves.
        Dim messages As List(Of String) = Opened(Of frmLogbook)(AddressOf New frmMain().mnuLogEntries.PerformClick,
            Sub(log)
                log.btnReg.PerformClick()
                offered = log.cmbReg.Items.Cast(Of String)().ToArray()
            End Sub,
            Sub(f)
                Dim acft As frmAircraft = f
                acft.txtReg.Text = "ZS-ABC"
                acft.txtType.Text = "C172"
                acft.cmbClass.SelectedItem = "Landplane"
                Click(acft.ToolBar1, acft.btnSave)
                ' A second save with a new registration and Archive ticked. The assertions expect
                ' ZS-ABC to keep its class and to be the only registration offered, so the
                ' archived aircraft stays out of the logbook's choices.
                acft.txtReg.Text = "ZS-OLD"
                acft.chkArchive.Checked = True
                Click(acft.ToolBar1, acft.btnSave)
            End Sub)
        Assert.Equal({"Aircraft details updated.", "Aircraft details updated."}, messages)
        Assert.Equal({"ZS-ABC"}, offered)
        Assert.Equal("Landplane", strDlookup("strClass", "tblAircraft", "strRegistration='ZS-ABC'"))
    End Sub

    <Fact>
    Public Sub DuplicateRegistrationIsRefused()
        StartProgram()
        Dim regs() As String = Nothing
        Dim messages As List(Of String) = Opened(Of frmAircraft)(AddressOf New frmMain().mnuAircraft.PerformClick,
            Sub(acft)
                ' zs-abc differs from the first only in case, and the expected messages show it
                ' refused like an exact duplicate.
                For Each strReg As String In {"ZS-ABC", "ZS-XYZ", "zs-abc"}
                    Click(acft.ToolBar1, acft.btnAddNew)
                    acft.txtReg.Text = strReg
                    Click(acft.ToolBar1, acft.btnSave)
                Next
                ' Items(1) is ZS-XYZ. Renaming it to ZS-ABC is refused, while ZS-NEW is accepted,
                ' which leaves ZS-ABC and ZS-NEW listed.
                acft.lstview.Items(1).Selected = True
                acft.txtReg.Text = "ZS-ABC"
                Click(acft.ToolBar1, acft.btnSave)
                acft.txtReg.Text = "ZS-NEW"
                Click(acft.ToolBar1, acft.btnSave)
                regs = Listed(acft.lstview)
            End Sub)
        Assert.Equal({"ZS-ABC", "ZS-NEW"}, regs)
        Assert.Equal({"Aircraft details updated.", "Aircraft details updated.", "Aircraft zs-abc is already registered.",
                      "Aircraft ZS-ABC is already registered.", "Aircraft details updated."}, messages)
    End Sub

    <Fact>
    Public Sub ArchivedAircraftIsShownWithoutTheFilterAndDeleted()
        StartProgram()
        ' Multi-engine and archived at once, so it is hidden while the filter is pushed and
        ' chkMulti must read back as ticked.
        sqlDB("INSERT INTO tblAircraft (strRegistration, blnMulti, blnArchive) VALUES ('ZS-OLD', True, True)")
        Dim visible() As String = Nothing
        Dim all() As String = Nothing
        Dim multi As Boolean
        Dim messages As List(Of String) = Opened(Of frmAircraft)(AddressOf New frmMain().mnuAircraft.PerformClick,
            Sub(acft)
                visible = Listed(acft.lstview)
                acft.btnFilter.Pushed = False
                Click(acft.ToolBar1, acft.btnFilter)
                all = Listed(acft.lstview)
                acft.lstview.Items(0).Selected = True
                multi = acft.chkMulti.Checked
                Click(acft.ToolBar1, acft.btnDeleteRecord)
            End Sub)
        Assert.Empty(visible)
        Assert.Equal({"ZS-OLD"}, all)
        Assert.True(multi)
        Assert.Equal({"Aircraft ZS-OLD deleted"}, messages)
        ' With no criteria given, a Null lookup means no aircraft row is left.
        Assert.Null(strDlookup("strRegistration", "tblAircraft"))
    End Sub
End Class
