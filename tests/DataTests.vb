Imports System.Reflection
Imports Mono.Data.Sqlite

''' <summary>
''' Covers the text backup and import, refusal of a file without the expected header, and taking in
''' an earlier eLogbook database. Results are checked through Rows, which reads the program's
''' database directly.
''' </summary>
Public Class DataTests

    ''' <summary>
    ''' Where the links of eLogbook61.mdb point: under Mono one file name in the working folder.
    ''' </summary>
    Private Const EarlierMdb As String = "C:\Program Files\eLogbook\eLogbook.mdb"

    ''' <summary>
    ''' CAST turns blnPending into an integer so that rows compare alike however it was stored. The
    ''' trailing space lets a WHERE clause be appended.
    ''' </summary>
    Private Const Entries As String = "SELECT datDate, strRegistration, strCapacity, strCommander, strCoPilot, strRoute, dblFltTime, dblDayFlt, dblNightFlt, intDayLdg, strRemarks, CAST(blnPending AS INTEGER) FROM tblLogtxt "

    <Fact>
    Public Sub BackupFromTheMenuImportsBackFromTheDateOn()
        StartProgram()
        ' The values fill all nine aircraft columns by position.
        sqlDB("INSERT INTO tblAircraft VALUES ('ZS-ABC', 'Cessna', 'C172', 'Aeroplane', 'Piston', False, False, True, False)")
        sqlDB("INSERT INTO tblAircraft VALUES ('ZS-XYZ', 'Beech', 'BE58', 'Aeroplane', 'Piston', True, True, False, False)")
        ' Two of these three entries fall on or after 01 Mar 2024, the date the import is later
        ' given.
        For Each strValues As String In {"#10 Jan 2024#, 'ZS-ABC', 'P1', 'Self', Null, 'FAGC-FALA', 1.5, 1.5, Null, 1, 'early', False",
                                         "#01 Mar 2024#, 'ZS-XYZ', 'P2', 'Capt Able', 'Self', 'FALA-FACT', 2.3, 1.8, 0.5, 1, Null, True",
                                         "#02 Apr 2024#, 'ZS-ABC', 'Dual', 'Capt Able', Null, 'FALA', 1.1, Null, 1.1, Null, 'night', False"}
            sqlDB("INSERT INTO tblLogtxt (datDate, strRegistration, strCapacity, strCommander, strCoPilot, strRoute, dblFltTime, dblDayFlt, dblNightFlt, intDayLdg, strRemarks, blnPending) VALUES (" & strValues & ")")
        Next
        Add(New frmCommanders(), Sub(f As frmCommanders)
                                     f.txtName.Text = "Capt Able" : f.txtTel.Text = "011 555" : f.txtNotes.Text = "instructor"
                                 End Sub)
        Add(New frmCoPilots(), Sub(f As frmCoPilots) f.txtName.Text = "FO Baker")
        Add(New frmBIF(), Sub(f As frmBIF)
                              f.txtDate.Text = "01 Jan 2020" : f.txtType.Text = "C172" : f.cmbClass.Text = "Aeroplane" : f.cmbEngine.Text = "Piston"
                              f.txtBI_P1_Day.Text = "100.5" : f.txtBI_P2_Day.Text = "5" : f.txtBI_P1_Night.Text = "10"
                          End Sub)
        ' UNION ALL needs equal column counts. The people tables have four columns, so five zeros
        ' pad them out to the nine of tblAircraft.
        Dim strOthers As String = "SELECT * FROM tblAircraft UNION ALL SELECT *, 0, 0, 0, 0, 0 FROM tblCommanders UNION ALL SELECT *, 0, 0, 0, 0, 0 FROM tblCoPilots"
        Dim others As List(Of String) = Rows(strOthers)
        Dim bif As List(Of String) = Rows("SELECT * FROM tblBIF")
        ' Captured before the backup, so it can be compared after the import.
        Dim later As List(Of String) = Rows(Entries & "WHERE datDate >= '2024-03-01' ORDER BY datDate")
        Dim strDir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "eLogBackup")).FullName
        ' Removing any earlier eLog.txt means the export must write the file this test reads back.
        File.Delete(Path.Combine(strDir, "eLog.txt"))
        Dim fm As New frmMain()
        ' Modal runs the click and returns the messages shown. Nothing gives no answers to
        ' questions, and Choose(strDir) answers the folder dialog.
        Assert.Equal({"eLogbook text data export successful."}, Modal(Sub() fm.mnuBackup.PerformClick(), Nothing, Choose(strDir)))

        ' A second StartProgram. The later assertion that only ZS-KPT is dated before March
        ' expects the earlier entries to be gone.
        StartProgram()
        sqlDB("INSERT INTO tblLogtxt (datDate, strRegistration, strCapacity, strCommander, dblFltTime) VALUES (#05 Feb 2024#, 'ZS-KPT', 'P1', 'Self', 0.7)")
        ' Yes answers the question. Choose then gives the file dialog the backup file and the date
        ' prompt "01 Mar 2024".
        Assert.Equal({"Data import process will take a while. Do you want to continue?"},
                     Modal(Sub() fm.mnuImportTxt.PerformClick(), Function(s) DialogResult.Yes, Choose(Path.Combine(strDir, "eLog.txt"), "01 Mar 2024")))
        ' Entries from March on, the other tables and tblBIF must all match their state before the
        ' backup, while the February entry added after StartProgram stays.
        Assert.Equal(later, Rows(Entries & "WHERE datDate >= '2024-03-01' ORDER BY datDate"))
        Assert.Equal({"ZS-KPT"}, Rows("SELECT strRegistration FROM tblLogtxt WHERE datDate < '2024-03-01'"))
        Assert.Equal(others, Rows(strOthers))
        Assert.Equal(bif, Rows("SELECT * FROM tblBIF"))
    End Sub

    <Fact>
    Public Sub ImportRefusesAFileWithoutTheELogHeader()
        StartProgram()
        sqlDB("INSERT INTO tblAircraft (strRegistration) VALUES ('ZS-ABC')")
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "eLog.txt")
        ' The text lacks the header the program looks for, so the import must refuse it and leave
        ' tblAircraft as it was.
        File.WriteAllText(strFile, "[eLog_Aircraft]" & vbCrLf & "ZS-XYZ ^ Beech" & vbCrLf & "[END]" & vbCrLf)
        ' Starts as True, so the Assert.False below shows that ImportData itself returned False.
        Dim blnDone As Boolean = True
        Assert.Equal({"The eLog.txt is incorrectly formatted."}, Modal(Sub() blnDone = ImportData("01 Jan 2024", strFile)))
        Assert.False(blnDone)
        Assert.Equal({"ZS-ABC"}, Rows("SELECT strRegistration FROM tblAircraft"))
    End Sub

    <Fact>
    Public Sub EarlierELogbookFromTheMenuIsTakenInWithItsHoursSummed()
        StartProgram()
        MakeEarlierDatabase()
        Dim fm As New frmMain()
        ' Yes answers both questions. For the expected rows: the first entry has 1 P1 day plus
        ' 0.25 + 0.25 P1 night, giving day 1 and night 0.5, and the second has 2 + 0.5 day and no
        ' night, giving 2.5 and a blank.
        Assert.Equal({"A previous eLogbook database, registered to A. Pilot has been found." & vbNewLine & "Do you want to import the data from the other eLogbook?",
                      "eLogbook data transferred and updated."}, Modal(Sub() fm.mnuImportMDB.PerformClick(), Function(s) DialogResult.Yes))
        ' Capacity follows the hours (P1, then Dual, then P2 columns); day and night are the sums
        ' of their columns, a zero sum left blank.
        Assert.Equal({"P1|ZS-OLD|Self|1.5|1|0.5", "P2|ZS-OLD|Capt Old|2.5|2.5|"}, Rows("SELECT strCapacity, strRegistration, strCommander, dblFltTime, dblDayFlt, dblNightFlt FROM tblLogtxt ORDER BY datDate"))
        ' TrimEnd drops the separators left by Null columns. The earlier retract value -1 comes
        ' back as True.
        Assert.Equal({"ZS-OLD|PA28|True", "Capt Old|011|False", "FO Old|012|False", "PA28|100.5", "A. Pilot|ATP 123"},
                     Rows("SELECT strRegistration, strType, blnRetractable FROM tblAircraft UNION ALL SELECT strName, strTel, blnArchive FROM tblCommanders UNION ALL SELECT strName, strTel, blnArchive FROM tblCoPilots UNION ALL SELECT strType, BI_P1_day_SE, Null FROM tblBIF UNION ALL SELECT strOwner, strLicense, Null FROM tblAdmin").Select(Function(s) s.TrimEnd("|"c)))
    End Sub

    <Fact>
    Public Sub EarlierELogbookGoesOnlyIntoAnEmptyDatabaseAndIsAskedForWhenMissing()
        StartProgram()
        ' With no earlier database, the program must ask for it through a browse dialog. That
        ' dialog is closed unanswered, so the import gives False.
        File.Delete(EarlierMdb)
        Dim blnDone As Boolean = True
        Dim dialogs As New List(Of Form)
        ' The third argument records each dialog form and closes it; Assert.Empty shows that no
        ' message boxes appeared.
        Assert.Empty(Modal(Sub() blnDone = basImportPreviousMDB(), Nothing, Sub(f)
                                                                                 dialogs.Add(f)
                                                                                 f.Close()
                                                                             End Sub))
        Assert.False(blnDone)
        Assert.Equal("Browse for old eLogbook database file", Assert.Single(dialogs).Text)

        MakeEarlierDatabase()
        ' One co-pilot makes the database non-empty, so the import is refused silently and neither
        ' entries nor aircraft arrive.
        sqlDB("INSERT INTO tblCoPilots (strName) VALUES ('FO Here')")
        Assert.Empty(Modal(Sub() blnDone = basImportPreviousMDB()))
        Assert.False(blnDone)
        Assert.Equal({"0|0"}, Rows("SELECT Count(*), (SELECT Count(*) FROM tblAircraft) FROM tblLogtxt"))
    End Sub

    ''' <summary>
    ''' The earlier eLogbook's database with the tables and columns basImportPreviousMDB reads.
    ''' </summary>
    Private Shared Sub MakeEarlierDatabase()
        ' Deleting first means the CREATE TABLE statements meet a fresh file.
        File.Delete(EarlierMdb)
        ' Serves as tblLogtxt's hour columns as written, and with BI_ before each one as tblBIF's,
        ' for example BI_P1_day_SE.
        Dim strHours As String = "P1_day_SE, Dual_day_SE, P1_night_SE, Dual_night_SE, P1_day_ME, P2_day_ME, P3_day_ME, Dual_day_ME, P1_night_ME, P2_night_ME, P3_night_ME, Dual_night_ME"
        Using c As New SqliteConnection("Data Source=" & EarlierMdb)
            c.Open()
            For Each strSql As String In {
                "CREATE TABLE tblAdmin (strOwner, License, intSerial, lngUnique, blnRegistered YESNO)",
                "INSERT INTO tblAdmin VALUES ('A. Pilot', 'ATP 123', 1234, 99, 0)",
                "CREATE TABLE tblAircraft (strReg, strMake, strType, strClass, strEngine, blnMulti YESNO, blnRetract YESNO, blnTailwheel YESNO, blnArchive YESNO)",
                "INSERT INTO tblAircraft VALUES ('ZS-OLD', 'Piper', 'PA28', 'Aeroplane', 'Piston', 0, -1, 0, 0)",
                "CREATE TABLE tblCommanders (strName, strPhone, strNotes, blnArchive YESNO)",
                "INSERT INTO tblCommanders VALUES ('Capt Old', '011', Null, 0)",
                "CREATE TABLE tblCoPilots (strName, strPhone, strNotes, blnArchive YESNO)",
                "INSERT INTO tblCoPilots VALUES ('FO Old', '012', Null, 0)",
                "CREATE TABLE tblBIF (intReg, datDate DATETIME, strType, strClass, blnMulti, blnRetract, blnTailwheel, strEngine, BI_" & strHours.Replace(", ", ", BI_") & ", BI_Simulator, BI_IFR, BI_Instructor)",
                "INSERT INTO tblBIF (intReg, datDate, strType, BI_P1_day_SE) VALUES (1, '2019-01-01 00:00:00', 'PA28', 100.5)",
                "CREATE TABLE tblLogtxt (ID INTEGER PRIMARY KEY, datDate DATETIME, strCommander, strCoPilot, strCapacity, strRegn, strRte, FltTime, " & strHours & ", Simulator, IFR, Instructor, InstApps, DayLdg, NightLdg, NavAids, Place, Remarks, blnPending YESNO)",
                "INSERT INTO tblLogtxt (datDate, strCommander, strCapacity, strRegn, FltTime, P1_day_SE, P1_night_SE, P1_night_ME) VALUES ('2019-02-01 00:00:00', 'Self', 'Dual', 'ZS-OLD', 1.5, 1, 0.25, 0.25)",
                "INSERT INTO tblLogtxt (datDate, strCommander, strCapacity, strRegn, FltTime, P2_day_ME, P3_day_ME) VALUES ('2019-03-01 00:00:00', 'Capt Old', 'P1', 'ZS-OLD', 2.5, 2, 0.5)"}
                ' Call lets a method of a New expression stand as a statement.
                Call New SqliteCommand(strSql, c).ExecuteNonQuery()
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Adds one record through the form as the user does: New, fill in, Save.
    ''' </summary>
    Private Shared Sub Add(Of T As Form)(ByVal f As T, ByVal fill As Action(Of T))
        ' The toolbar's buttons are taken by position: 0 is New and 2 is Save.
        Dim tb As ToolBar = f.Controls.OfType(Of ToolBar)().Single()
        ' Inside Modal, the messages raised by Show and Save are caught rather than left waiting.
        Modal(Sub()
                  f.Show()
                  Click(tb, tb.Buttons(0))
                  fill(f)
                  Click(tb, tb.Buttons(2))
              End Sub)
        f.Close()
    End Sub

    ''' <summary>
    ''' The user's answer to a file or folder dialog (strPath) and to the date asked for (strDate).
    ''' </summary>
    Private Shared Function Choose(ByVal strPath As String, Optional ByVal strDate As String = Nothing) As Action(Of Form)
        Return Sub(f As Form)
                   ' The form's private owner field holds the dialog object that showed it. A
                   ' FileDialog goes to ChooseFile, a missing value marks the date prompt, and
                   ' anything else is taken as a folder dialog, set late-bound.
                   Dim fld As FieldInfo = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)
                   Dim dlg As Object = fld?.GetValue(f)
                   If TypeOf dlg Is FileDialog Then
                       ChooseFile(f, strPath)
                       Return
                   End If
                   If dlg Is Nothing Then f.Controls.OfType(Of TextBox)().Single().Text = strDate Else dlg.SelectedPath = strPath
                   ' OK closes the modal form as accepted.
                   f.DialogResult = DialogResult.OK
               End Sub
    End Function

    ''' <summary>
    ''' Each row of the query (SQLite's SQL) on the program's database, its values joined by |.
    ''' </summary>
    Private Shared Function Rows(ByVal strSql As String) As List(Of String)
        Dim list As New List(Of String)
        ' Opens the program's database straight through SQLite, so queries use SQLite's syntax.
        ' Dates are compared as text, since a translated literal reads like '2024-03-01 00:00:00',
        ' which sorts at or after '2024-03-01'.
        Using c As New SqliteConnection("Data Source=" & Path.Combine(Application.StartupPath, "eLogbook61.mdb"))
            c.Open()
            Dim rdr As SqliteDataReader = New SqliteCommand(strSql, c).ExecuteReader()
            While rdr.Read()
                ' DBNull's text is empty, which is where the blank fields and trailing separators
                ' come from.
                list.Add(String.Join("|", Enumerable.Range(0, rdr.FieldCount).Select(Function(i) rdr(i))))
            End While
        End Using
        Return list
    End Function
End Class
