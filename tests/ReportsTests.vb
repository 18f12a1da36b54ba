Imports System.Text.RegularExpressions

''' <summary>
''' Runs the Reports menu entries as a user would, through the date and class dialogs, and reads the
''' text the viewer shows. Values are picked out of that text by column position, so the asserts
''' check which rows a report includes and how it totals them.
''' </summary>
Public Class ReportsTests

    ''' <summary>
    ''' The owner, two C172 landplanes and an R22 helicopter. Aircraft and entries go in with plain
    ''' SQL.
    ''' </summary>
    Private Shared Sub Fleet()
        StartProgram()
        ' Owner name and licence number are set because the renewal form refuses to run without
        ' them.
        sqlDB("UPDATE tblAdmin SET strOwner = 'A Pilot', strLicense = 'L123'")
        ' All three aircraft are single engine (blnMulti 0), matching the _SE columns the tests
        ' read.
        sqlDB("INSERT INTO tblAircraft (strRegistration, strType, strClass, blnMulti) VALUES ('ZS-ABC', 'C172', 'Landplane', 0), ('ZS-ABD', 'C172', 'Landplane', 0), ('ZS-HEL', 'R22', 'Helicopter', 0)")
    End Sub

    Private Shared Sub AddFlight(ByVal strDate As String, ByVal strReg As String, ByVal strCapacity As String, ByVal dblHrs As Double, Optional ByVal dblSim As Double = 0)
        ' Str always writes a dot as the decimal separator whatever the culture, so 1.5 stays 1.5
        ' in the SQL; the hours go into both the total and the day column.
        sqlDB("INSERT INTO tblLogtxt (datDate, strRegistration, strCapacity, dblFltTime, dblDayFlt, dblSim) VALUES (#" & strDate & "#, '" & strReg & "', '" & strCapacity & "', " & Str(dblHrs) & ", " & Str(dblHrs) & ", " & Str(dblSim) & ")")
    End Sub

    Private Shared Sub AddBIF(ByVal strType As String, ByVal strClass As String, ByVal dblP1Day As Double)
        ' One brought-forward row per type and class, dated 1 Jan 2020 with only P1 day hours;
        ' that date is where the career summary's range starts.
        sqlDB("INSERT INTO tblBIF (datDate, strType, strClass, blnMulti, BI_P1_day_SE) VALUES (#1 Jan 2020#, '" & strType & "', '" & strClass & "', 0, " & Str(dblP1Day) & ")")
    End Sub

    ''' <summary>
    ''' Runs a Reports menu entry as a user: the dates in frmPrintDates (Cancel when strFrom is
    ''' Nothing), then in frmAcftClass the classes named in untick cleared and Submit (Exit when untick
    ''' is Nothing); viewer plays the user at frmReports. Returns the text the viewer shows first,
    ''' Nothing when no report opened.
    ''' </summary>
    Private Shared Function ShowReport(ByVal mnu As MenuItem, ByVal strFrom As String, ByVal strTo As String, ByVal untick() As String, Optional ByVal viewer As Action(Of frmReports) = Nothing) As String
        Dim strShown As String = Nothing
        ' The first lambda runs once frmReports is open; the second answers each dialog raised on
        ' the way.
        Opened(Of frmReports)(AddressOf mnu.PerformClick,
            Sub(r)
                ' The viewer's first child control holds the text of the page on show.
                strShown = r.xTal.Controls(0).Text
                If viewer IsNot Nothing Then viewer(r)
            End Sub,
            Sub(d)
                ' frmPrintDates comes first when a report asks for dates; any other dialog is cast
                ' to frmAcftClass, so an unexpected dialog fails the test with a cast error.
                If TypeOf d Is frmPrintDates Then
                    Dim p As frmPrintDates = DirectCast(d, frmPrintDates)
                    p.datFrom.Text = strFrom
                    p.datTo.Text = strTo
                    ' A Nothing start date means Exit, which opens no report.
                    Click(p.ToolBar1, If(strFrom Is Nothing, p.btnExit, p.btnPrint))
                Else
                    Dim a As frmAcftClass = DirectCast(d, frmAcftClass)
                    For Each chk As CheckBox In a.Controls.OfType(Of CheckBox)()
                        ' With untick Nothing every box is ticked before Exit; otherwise a box is
                        ' ticked unless its caption is in untick.
                        chk.Checked = untick Is Nothing OrElse Not untick.Contains(chk.Text)
                    Next
                    Click(a.ToolBar1, If(untick Is Nothing, a.btnExit, a.btnSubmit))
                End If
            End Sub)
        ' Stays Nothing when frmReports never opened, since only the first lambda sets it.
        Return strShown
    End Function

    ''' <summary>
    ''' The values of the named column in the shown report's rows (lines after the column names).
    ''' </summary>
    Private Shared Function Column(ByVal strShown As String, ByVal strColumn As String) As String()
        Dim lines() As String = strShown.Split({vbCrLf}, StringSplitOptions.None)
        ' The lookarounds match the name only as a whole word, so P1_Day_SE does not match inside
        ' ST_P1_Day_SE.
        Dim intAt As Integer = Regex.Match(lines(2), "(?<=^|\s)" & strColumn & "(?=\s|$)").Index
        ' Each value is the word starting at the header's position, which assumes values are
        ' left-aligned under their names; a row too short to reach that position gives "".
        Return lines.Skip(3).Select(Function(l) If(l.Length > intAt, l.Substring(intAt).Split(" "c)(0), "")).ToArray()
    End Function

    <Fact>
    Public Sub LogbookPrintoutShowsTheEntriesWithBroughtForwardTotals()
        Fleet()
        AddFlight("10 Jan 2024", "ZS-ABC", "P1", 1.5)
        AddFlight("10 Mar 2024", "ZS-ABC", "P1", 2)
        AddFlight("12 Mar 2024", "ZS-ABD", "Dual", 1.2)
        AddBIF("C172", "Landplane", 100)
        ' Only the two March flights fall in the range and become rows; the January flight only
        ' feeds the brought-forward total.
        Dim strShown As String = ShowReport(New frmMain().mnuLogbookReport, "1 Mar 2024", "31 Mar 2024", {})
        Assert.StartsWith("rptLogbook.rpt   Page 1 of 1", strShown)
        Assert.Equal({"ZS-ABC", "ZS-ABD"}, Column(strShown, "strRegistration"))
        ' ZS-ABC flew 2 hours P1 and ZS-ABD 1.2 hours Dual, so each row has 0 in the other
        ' capacity's column.
        Assert.Equal({"2", "0"}, Column(strShown, "P1_Day_SE"))
        Assert.Equal({"0", "1.2"}, Column(strShown, "Dual_Day_SE"))
        ' Brought forward: the January flight and the hours entered before the logbook.
        Assert.Equal({"101.5", "101.5"}, Column(strShown, "ST_P1_Day_SE"))
    End Sub

    <Fact>
    Public Sub PeriodAndCareerSummariesGroupHoursByAircraftType()
        Fleet()
        AddFlight("10 Jan 2024", "ZS-ABC", "P1", 5)
        AddFlight("10 Mar 2024", "ZS-ABC", "P1", 2)
        AddFlight("11 Mar 2024", "ZS-ABD", "P1", 1.5)
        AddFlight("12 Mar 2024", "ZS-HEL", "Dual", 1.2)
        AddBIF("C172", "Landplane", 100)
        AddBIF("R44", "Helicopter", 50)

        ' The period rows group by type, not registration: ZS-ABC's 2 and ZS-ABD's 1.5 make C172's
        ' 3.5.
        Dim strPeriod As String = ShowReport(New frmMain().mnuPeriod, "1 Mar 2024", "31 Mar 2024", {})
        Assert.Equal({"C172", "R22"}, Column(strPeriod, "strType"))
        Assert.Equal({"3.5", "0"}, Column(strPeriod, "SumOfP1_Day_SE"))
        Assert.Equal({"0", "1.2"}, Column(strPeriod, "SumOfDual_Day_SE"))
        Assert.Contains("Period summary", strPeriod)

        ' No dates are given, yet the career summary opens, so it asks no dates and goes straight
        ' to the class dialog.
        Dim strCareer As String = ShowReport(New frmMain().mnuCareer, Nothing, Nothing, {})
        ' R44 has brought-forward hours but no registered aircraft and still gets a row.
        Assert.Equal({"C172", "R22", "R44"}, Column(strCareer, "strType"))
        ' C172 career P1 is 5 + 2 + 1.5 flown plus 100 brought forward, 108.5.
        Assert.Equal({"108.5", "0", "50"}, Column(strCareer, "SumOfP1_Day_SE"))
        Assert.Contains("Career summary", strCareer)
        ' The range runs from the 1 Jan 2020 brought-forward date to the last flight, 12 Mar 2024.
        Assert.Contains("01 Jan 2020 - 12 Mar 2024", strCareer)
    End Sub

    <Fact>
    Public Sub ClassFilterLeavesOtherClassesOut()
        Fleet()
        sqlDB("INSERT INTO tblAircraft (strRegistration, strType, strClass, blnMulti) VALUES ('ZS-SEP', 'C172', 'Seaplane', 0)")
        AddFlight("10 Mar 2024", "ZS-ABC", "P1", 2)
        AddFlight("11 Mar 2024", "ZS-SEP", "P1", 1)
        AddFlight("12 Mar 2024", "ZS-HEL", "P1", 1.2)
        AddBIF("R44", "Helicopter", 50)
        AddBIF("C172", "Landplane", 100)
        ' Unticking Helicopter drops ZS-HEL's row but keeps the seaplane.
        Dim strLogbook As String = ShowReport(New frmMain().mnuLogbookReport, "1 Mar 2024", "31 Mar 2024", {"Helicopter"})
        Assert.Equal({"ZS-ABC", "ZS-SEP"}, Column(strLogbook, "strRegistration"))
        Dim strCareer As String = ShowReport(New frmMain().mnuCareer, Nothing, Nothing, {"Helicopter"})
        ' The C172 flown in two classes has a row for each; its brought-forward hours count once.
        Assert.Equal({"C172", "C172"}, Column(strCareer, "strType"))
        ' The landplane row is 2 flown plus the 100 brought forward; the seaplane row is its 1
        ' hour alone, since the brought-forward row names the Landplane class.
        Assert.Equal({"102", "1"}, Column(strCareer, "SumOfP1_Day_SE"))
    End Sub

    <Fact>
    Public Sub LogbookPrintoutCarriesFractionalTotalsUnderACommaCulture()
        Fleet()
        AddFlight("10 Jan 2024", "ZS-ABC", "P1", 1.5)
        AddFlight("10 Mar 2024", "ZS-ABC", "P1", 2)
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' The clone gives a culture whose number format can be changed without touching the
        ' thread's original.
        Dim comma As Globalization.CultureInfo = DirectCast(culture.Clone(), Globalization.CultureInfo)
        comma.NumberFormat.NumberDecimalSeparator = ","
        comma.NumberFormat.NumberGroupSeparator = " "
        Threading.Thread.CurrentThread.CurrentCulture = comma
        Dim strShown As String
        Try
            strShown = ShowReport(New frmMain().mnuLogbookReport, "1 Mar 2024", "31 Mar 2024", {})
        Finally
            ' Restoring in Finally keeps the comma culture from leaking into other tests on this
            ' thread.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' Only the March flight is a row; its brought-forward total is the January 1.5, shown with
        ' the comma separator.
        Assert.Equal({"1,5"}, Column(strShown, "ST_P1_Day_SE"))
    End Sub

    <Fact>
    Public Sub PeriodSummaryIsExportedInTheLayoutShown()
        Fleet()
        AddFlight("10 Mar 2024", "ZS-ABC", "P1", 2)
        ' Picus hours brought forward for C172.
        sqlDB("INSERT INTO tblBIF (datDate, strType, strClass, blnMulti, BI_Picus_day_SE) VALUES (#1 Jan 2020#, 'C172', 'Landplane', 0, 5)")
        AddBIF("R22", "Helicopter", 10)
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "period.doc")
        Dim messages As List(Of String) = Nothing
        Dim strShown As String = ShowReport(New frmMain().mnuPeriod, "1 Mar 2024", "31 Mar 2024", {},
            Sub(r) messages = Modal(Sub() Click(r.ToolBar1, r.btnExport), Nothing, Sub(d) ChooseFile(d, strFile)))
        Assert.Equal({"Report has been successfully saved."}, messages)
        ' With these rows the period summary uses the rptCareer_Picus layout, and the file saved
        ' must start the same way.
        Assert.StartsWith("rptCareer_Picus.rpt", strShown)
        Assert.StartsWith("rptCareer_Picus.rpt", File.ReadAllText(strFile))
        File.Delete(strFile)
    End Sub

    <Fact>
    Public Sub CancelInEitherDialogOpensNoReport()
        Fleet()
        AddFlight("10 Mar 2024", "ZS-ABC", "P1", 2)
        ' Nothing dates make the dates dialog Exit.
        Assert.Null(ShowReport(New frmMain().mnuLogbookReport, Nothing, Nothing, {}))
        ' Dates are given but untick is Nothing, so this time the class dialog exits.
        Assert.Null(ShowReport(New frmMain().mnuPeriod, "1 Mar 2024", "31 Mar 2024", Nothing))
    End Sub

    <Fact>
    Public Sub ViewerPagesThroughTheReportAndPrints()
        Fleet()
        For intDay As Integer = 1 To 45
            ' intDay Mod 28 gives offsets 1 to 27, then 0, then 1 to 17, so all 45 flights fall
            ' between 1 and 28 Mar 2024 and all are in range.
            AddFlight(DateSerial(2024, 3, 1).AddDays(intDay Mod 28).ToString("dd MMM yyyy"), "ZS-ABC", "P1", 1)
        Next
        Dim pages As New List(Of String)
        Dim strFirst As String = ShowReport(New frmMain().mnuLogbookReport, "1 Mar 2024", "31 Mar 2024", {},
            Sub(r)
                ' The viewer lies in the window under the toolbar, whatever the window's place on the screen.
                Assert.True(r.ClientRectangle.Contains(r.xTal.Bounds) AndAlso r.xTal.Top >= r.ToolBar1.Bottom, r.xTal.Bounds.ToString())
                Click(r.ToolBar1, r.btnNext)
                pages.Add(r.xTal.Controls(0).Text)
                Click(r.ToolBar1, r.btnPrevious)
                pages.Add(r.xTal.Controls(0).Text)
                Click(r.ToolBar1, r.btnPrint)
            End Sub)
        ' 45 rows split into a full first page of 40 and a second of 5.
        Assert.StartsWith("rptLogbook.rpt   Page 1 of 2", strFirst)
        Assert.Equal(40, Column(strFirst, "ID").Length)
        Assert.StartsWith("rptLogbook.rpt   Page 2 of 2", pages(0))
        Assert.Equal(5, Column(pages(0), "ID").Length)
        ' Next then Previous brings back exactly the first page's text.
        Assert.Equal(strFirst, pages(1))
    End Sub

    ''' <summary>
    ''' Opens the licence renewal form from the menu, reads its preview and closes it.
    ''' </summary>
    Private Shared Function RenewalPreview(ByRef messages As List(Of String)) As String()
        Dim lines() As String = Nothing
        ' ByRef hands back the messages Opened collects, while the lines come from the preview
        ' list.
        messages = Opened(Of frmCAA)(AddressOf New frmMain().mnuCAA.PerformClick,
            Sub(f) lines = f.lstView.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & " " & i.SubItems(1).Text).ToArray())
        Return lines
    End Function

    <Fact>
    Public Sub RenewalTotalsCountTheSixAndTwelveMonthsBeforeTheApplication()
        Fleet()
        ' Windows are counted back from this application date.
        sqlDB("UPDATE tblAdmin SET datApplication = #15 Mar 2024#")
        ' The doubling amounts let each total show which flights it took in.
        AddFlight("15 Mar 2023", "ZS-ABC", "P1", 16)
        AddFlight("16 Mar 2023", "ZS-ABC", "P1", 32)
        AddFlight("15 Sep 2023", "ZS-ABC", "P1", 1)
        AddFlight("16 Sep 2023", "ZS-ABC", "P1", 2)
        AddFlight("10 Jan 2024", "ZS-ABC", "P1", 0, 0.5)
        AddFlight("15 Mar 2024", "ZS-ABC", "P1", 4)
        AddFlight("16 Mar 2024", "ZS-ABC", "P1", 8)
        Dim messages As List(Of String) = Nothing
        Dim lines() As String = RenewalPreview(messages)
        Assert.Empty(messages)
        ' The total counts every flight, those after the application date too: 16 + 32 + 1 + 2 + 4
        ' + 8 = 63.
        Assert.Equal("Total hours: 63.0", lines(0))
        ' P1 6.0 is 2 (16 Sep 2023) + 4 (15 Mar 2024): the six months include the application day
        ' but not 15 Sep 2023, and the 16 Mar 2024 flight falls after it; FSTD takes the 0.5
        ' simulator time.
        Assert.Equal({"Last 6 months: ", "P1: 6.0", "Picus: 0.0", "P2: 0.0", "Dual: 0.0", "FSTD: 0.5", "IFR: 0.0", "Instructor: 0.0"},
                     lines.SkipWhile(Function(l) l <> "Last 6 months: ").Take(8))
        ' P1 39.0 is 32 + 1 + 2 + 4, so the twelve months start on 16 Mar 2023 and leave out 15
        ' Mar 2023; this list has no Picus line and runs to the end of the preview.
        Assert.Equal({"Last 12 months: ", "P1: 39.0", "P2: 0.0", "Dual: 0.0", "FSTD: 0.5", "IFR: 0.0", "Instructor: 0.0"},
                     lines.SkipWhile(Function(l) l <> "Last 12 months: "))
    End Sub

    <Fact>
    Public Sub RenewalDetailsAreSavedAndHelpShownWithNoHoursLogged()
        Fleet()
        Dim messages As List(Of String) = Opened(Of frmCAA)(AddressOf New frmMain().mnuCAA.PerformClick,
            Sub(f)
                f.txtNationality.Text = "South African"
                f.datMedical.Text = "30 Jun 2025"
                ' Saving raises no message, so the only one recorded is the help text.
                Click(f.ToolBar1, f.btnSave)
                Click(f.ToolBar1, f.btnHelp)
            End Sub)
        Assert.Single(messages)
        Assert.StartsWith("There are two license renewal report options, 61-05.02 and 61-03.06", messages(0))
        Assert.Equal("South African", strDlookup("strNationality", "tblAdmin"))
        ' Read back through CDate so the check does not depend on how the stored date prints.
        Assert.Equal(#6/30/2025#, CDate(strDlookup("datMedical", "tblAdmin")))
    End Sub

    <Fact>
    Public Sub RenewalWithoutOwnerOrLicenceIsRefused()
        StartProgram()
        sqlDB("UPDATE tblAdmin SET strID = '750312'")
        ' Only StartProgram runs, so no owner or licence is set and opening the form raises the
        ' refusal.
        Dim messages As List(Of String) = Opened(Of frmCAA)(AddressOf New frmMain().mnuCAA.PerformClick, Sub(f) f.Close())
        Assert.Equal({"You cannot run this report until you have entered your name and license number under the Setup section."}, messages)
        ' The refused form saves nothing over the stored details.
        Assert.Equal("750312", strDlookup("strID", "tblAdmin"))
    End Sub

    <Fact>
    Public Sub RenewalReportsAreExportedToFile()
        Fleet()
        sqlDB("UPDATE tblAdmin SET datApplication = #15 Mar 2024#")
        AddFlight("10 Mar 2024", "ZS-ABC", "P1", 2.5)
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "eLogbookExport")
        Directory.CreateDirectory(strFolder)
        Dim intSaved As Integer
        ' Each of the two buttons opens a report; the dialog lambda exports it and names each
        ' saved file by order.
        Dim messages As List(Of String) = Opened(Of frmCAA)(AddressOf New frmMain().mnuCAA.PerformClick,
            Sub(caa)
                Click(caa.ToolBar1, caa.btnPrintIt)
                Click(caa.ToolBar1, caa.btnPrint2)
            End Sub,
            Sub(d)
                If TypeOf d Is frmReports Then
                    Click(DirectCast(d, frmReports).ToolBar1, DirectCast(d, frmReports).btnExport)
                Else
                    ' Only the file dialogs are counted, so the first export saves 1.doc and the
                    ' second 2.doc.
                    intSaved += 1
                    ChooseFile(d, Path.Combine(strFolder, intSaved & ".doc"))
                End If
            End Sub)
        Assert.Equal({"Report has been successfully saved.", "Report has been successfully saved."}, messages)
        ' The page-two menu entry opens its report directly, with no renewal form, and saves to
        ' 3.doc.
        Assert.Equal({"Report has been successfully saved."}, Opened(Of frmReports)(AddressOf New frmMain().mnuCAApage2.PerformClick,
            Sub(r) Click(r.ToolBar1, r.btnExport), Sub(d) ChooseFile(d, Path.Combine(strFolder, "3.doc"))))
        Dim strFirst As String = File.ReadAllText(Path.Combine(strFolder, "1.doc"))
        Dim strSecond As String = File.ReadAllText(Path.Combine(strFolder, "2.doc"))
        Dim strPage2 As String = File.ReadAllText(Path.Combine(strFolder, "3.doc"))
        ' The folder is removed after reading and before the asserts, so a failing assert still
        ' leaves nothing behind.
        Directory.Delete(strFolder, True)
        Assert.StartsWith("rptCAApage2.rpt", strPage2)
        Assert.StartsWith("rptLicence.rpt", strFirst)
        Assert.StartsWith("rptLicence22.rpt", strSecond)
        Assert.Contains("A Pilot", strSecond)
        ' The 10 Mar flight of 2.5 hours lies within six months of 15 Mar 2024.
        Assert.Equal({"2.5"}, Column(strSecond, "dblSixMonthP1"))
    End Sub
End Class
