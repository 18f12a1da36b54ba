' Builds the data for a logbook report and a period or career summary report, and runs them from a
' menu choice. AllocateHrsToColumns first rewrites the per-entry hour columns of tblLogtxt, sorted
' by capacity and by single- or multi-engine aircraft. eLogbookReport and PeriodSummaryReport both
' call it before summing those columns, and both can fold in hours from tblBIF. QueryReport
' gathers dates and aircraft classes from dialogs, builds the two filter fragments in strWhere,
' calls one report function and shows the returned DataSet. Every method works through the shared
' sql string and the cn object, and each report run changes stored tblLogtxt rows.
Imports System.Data.OleDb

Module basReports

    ''' <summary>
    ''' Returns the entries from strStart to strEnd with brought-forward totals, or Nothing after an
    ''' error. The order matters. AllocateHrsToColumns fills the per-entry columns, and the two sums
    ''' then total everything before strStart. The UPDATE stores those totals in every tblLogtxt
    ''' row, and only then is the entry range read, so its rows carry them. strWhere(0) must be
    ''' empty or start with AND, and strWhere(1) must be empty or start with WHERE, as QueryReport
    ''' builds them.
    ''' </summary>
    Function eLogbookReport(ByVal strStart As String, ByVal strEnd As String, ByVal strWhere() As String) As DataSet
        On Error GoTo Err_Handler

        Dim dblIFRFlt, dblInstructor, dblSim As Double
        Dim dblP1_SE_D, dblP2_SE_D, dblPic_SE_D, dblDual_SE_D As Double
        Dim dblP1_SE_N, dblP2_SE_N, dblPic_SE_N, dblDual_SE_N As Double
        Dim dblP1_ME_D, dblP2_ME_D, dblP3_ME_D, dblPic_ME_D, dblDual_ME_D As Double
        Dim dblP1_ME_N, dblP2_ME_N, dblP3_ME_N, dblPic_ME_N, dblDual_ME_N As Double

        ' AllocateHrsToColumns has to run before the sums below, because they read the columns it
        ' fills.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Allocate hours to columns
        AllocateHrsToColumns()

        'Logtxt temp correct      
        sql = "SELECT Sum(tblLogtxt.P1_Day_SE) AS SumOfP1_Day_SE, Sum(tblLogtxt.P2_Day_SE) AS SumOfP2_Day_SE, " _
            & "Sum(tblLogtxt.Dual_Day_SE) AS SumOfDual_Day_SE, Sum(tblLogtxt.Picus_Day_SE) AS SumOfPicus_Day_SE, " _
            & "Sum(tblLogtxt.P1_Night_SE) AS SumOfP1_Night_SE, Sum(tblLogtxt.P2_Night_SE) AS SumOfP2_Night_SE, " _
            & "Sum(tblLogtxt.Dual_Night_SE) AS SumOfDual_Night_SE, Sum(tblLogtxt.Picus_Night_SE) AS SumOfPicus_Night_SE, " _
            & "Sum(tblLogtxt.P1_Day_ME) AS SumOfP1_Day_ME, Sum(tblLogtxt.P2_Day_ME) AS SumOfP2_Day_ME, Sum(tblLogtxt.P3_Day_ME) AS SumOfP3_Day_ME, " _
            & "Sum(tblLogtxt.Dual_Day_ME) AS SumOfDual_Day_ME, Sum(tblLogtxt.Picus_Day_ME) AS SumOfPicus_Day_ME, " _
            & "Sum(tblLogtxt.P1_Night_ME) AS SumOfP1_Night_ME, Sum(tblLogtxt.P2_Night_ME) AS SumOfP2_Night_ME, Sum(tblLogtxt.P3_Night_ME) AS SumOfP3_Night_ME, " _
            & "Sum(tblLogtxt.Dual_Night_ME) AS SumOfDual_Night_ME, Sum(tblLogtxt.Picus_Night_ME) AS SumOfPicus_Night_ME, " _
            & "Sum(tblLogtxt.dblIFRFlt) AS SumOfdblIFRFlt, Sum(tblLogtxt.dblInstructor) AS SumOfdblInstructor, Sum(tblLogtxt.dblSim) AS SumOfdblSim " _
            & "FROM tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration " _
            & "WHERE tblLogtxt.datDate < #" & strStart & "#" & strWhere(0)

        ' Totals everything before strStart. The test is a strict <, while the report range below
        ' uses >=, so an entry dated strStart is listed in the range and not also carried forward.
        ' The join lets strWhere(0) filter by aircraft class, and it drops entries whose
        ' registration has no tblAircraft row. With no GROUP BY the query gives one row, and a Sum
        ' over no matching entries is null, so that total stays 0.
        Dim cmd22 As New OleDbCommand(sql, cn)
        ' Each sum is rounded to one decimal as it is read. Math.Round sends a midpoint to the
        ' even digit, so 2.25 becomes 2.2.
        Dim dbRead22 As OleDbDataReader

        'Open a recordset/dataReader object
        dbRead22 = cmd22.ExecuteReader

        'Check that it has data
        Do While dbRead22.Read
            'log txt column
            If Not IsDBNull(dbRead22("SumOfP1_Day_SE")) Then dblP1_SE_D = Math.Round(CDbl(dbRead22("SumOfP1_Day_SE")), 1)
            If Not IsDBNull(dbRead22("SumOfP2_Day_SE")) Then dblP2_SE_D = Math.Round(CDbl(dbRead22("SumOfP2_Day_SE")), 1)
            If Not IsDBNull(dbRead22("SumOfDual_Day_SE")) Then dblDual_SE_D = Math.Round(CDbl(dbRead22("SumOfDual_Day_SE")), 1)
            If Not IsDBNull(dbRead22("SumOfPicus_Day_SE")) Then dblPic_SE_D = Math.Round(CDbl(dbRead22("SumOfPicus_Day_SE")), 1)

            If Not IsDBNull(dbRead22("SumOfP1_Night_SE")) Then dblP1_SE_N = Math.Round(CDbl(dbRead22("SumOfP1_Night_SE")), 1)
            If Not IsDBNull(dbRead22("SumOfP2_Night_SE")) Then dblP2_SE_N = Math.Round(CDbl(dbRead22("SumOfP2_Night_SE")), 1)
            If Not IsDBNull(dbRead22("SumOfDual_Night_SE")) Then dblDual_SE_N = Math.Round(CDbl(dbRead22("SumOfDual_Night_SE")), 1)
            If Not IsDBNull(dbRead22("SumOfPicus_Night_SE")) Then dblPic_SE_N = Math.Round(CDbl(dbRead22("SumOfPicus_Night_SE")), 1)

            If Not IsDBNull(dbRead22("SumOfP1_Day_ME")) Then dblP1_ME_D = Math.Round(CDbl(dbRead22("SumOfP1_Day_ME")), 1)
            If Not IsDBNull(dbRead22("SumOfP2_Day_ME")) Then dblP2_ME_D = Math.Round(CDbl(dbRead22("SumOfP2_Day_ME")), 1)
            If Not IsDBNull(dbRead22("SumOfP3_Day_ME")) Then dblP3_ME_D = Math.Round(CDbl(dbRead22("SumOfP3_Day_ME")), 1)
            If Not IsDBNull(dbRead22("SumOfDual_Day_ME")) Then dblDual_ME_D = Math.Round(CDbl(dbRead22("SumOfDual_Day_ME")), 1)
            If Not IsDBNull(dbRead22("SumOfPicus_Day_ME")) Then dblPic_ME_D = Math.Round(CDbl(dbRead22("SumOfPicus_Day_ME")), 1)

            If Not IsDBNull(dbRead22("SumOfP1_Night_ME")) Then dblP1_ME_N = Math.Round(CDbl(dbRead22("SumOfP1_Night_ME")), 1)
            If Not IsDBNull(dbRead22("SumOfP2_Night_ME")) Then dblP2_ME_N = Math.Round(CDbl(dbRead22("SumOfP2_Night_ME")), 1)
            If Not IsDBNull(dbRead22("SumOfP3_Night_ME")) Then dblP3_ME_N = Math.Round(CDbl(dbRead22("SumOfP3_Night_ME")), 1)
            If Not IsDBNull(dbRead22("SumOfDual_Night_ME")) Then dblDual_ME_N = Math.Round(CDbl(dbRead22("SumOfDual_Night_ME")), 1)
            If Not IsDBNull(dbRead22("SumOfPicus_Night_ME")) Then dblPic_ME_N = Math.Round(CDbl(dbRead22("SumOfPicus_Night_ME")), 1)

            If Not IsDBNull(dbRead22("SumOfdblIFRFlt")) Then dblIFRFlt = Math.Round(CDbl(dbRead22("SumOfdblIFRFlt")), 1)
            If Not IsDBNull(dbRead22("SumOfdblInstructor")) Then dblInstructor = Math.Round(CDbl(dbRead22("SumOfdblInstructor")), 1)
            If Not IsDBNull(dbRead22("SumOfdblSim")) Then dblSim = Math.Round(CDbl(dbRead22("SumOfdblSim")), 1)
        Loop

        'Close the recordset/datareader object
        dbRead22.Close()

        'tblBIF temp correct      
        sql = "SELECT Sum(tblBIF.BI_P1_day_SE) AS SumOfBI_P1_day_SE, Sum(tblBIF.BI_P2_day_SE) AS SumOfBI_P2_day_SE, " _
            & "Sum(tblBIF.BI_Picus_day_SE) AS SumOfBI_Picus_day_SE, Sum(tblBIF.BI_Dual_day_SE) AS SumOfBI_Dual_day_SE, " _
            & "Sum(tblBIF.BI_P1_night_SE) AS SumOfBI_P1_night_SE, Sum(tblBIF.BI_P2_night_SE) AS SumOfBI_P2_night_SE, " _
            & "Sum(tblBIF.BI_Picus_night_SE) AS SumOfBI_Picus_night_SE, Sum(tblBIF.BI_Dual_night_SE) AS SumOfBI_Dual_night_SE, " _
            & "Sum(tblBIF.BI_P1_day_ME) AS SumOfBI_P1_day_ME, Sum(tblBIF.BI_P2_day_ME) AS SumOfBI_P2_day_ME, Sum(tblBIF.BI_P3_day_ME) AS SumOfBI_P3_day_ME, Sum(tblBIF.BI_Picus_day_ME) AS SumOfBI_Picus_day_ME, " _
            & "Sum(tblBIF.BI_Dual_day_ME) AS SumOfBI_Dual_day_ME, Sum(tblBIF.BI_P1_night_ME) AS SumOfBI_P1_night_ME, " _
            & "Sum(tblBIF.BI_P2_night_ME) AS SumOfBI_P2_night_ME, Sum(tblBIF.BI_P3_night_ME) AS SumOfBI_P3_night_ME, Sum(tblBIF.BI_Picus_night_ME) AS SumOfBI_Picus_night_ME, " _
            & "Sum(tblBIF.BI_Dual_night_ME) AS SumOfBI_Dual_night_ME, Sum(tblBIF.BI_Simulator) AS SumOfBI_Simulator, Sum(tblBIF.BI_IFR) AS SumOfBI_IFR, " _
            & "Sum(tblBIF.BI_Instructor) AS SumOfBI_Instructor " _
            & "FROM tblBIF " & strWhere(1)

        ' No date test is applied to tblBIF, so every row passing strWhere(1) is added whatever
        ' strStart is. The query has no other condition, which is why strWhere(1) has to start
        ' with WHERE. As above, one row comes back, and a null sum leaves the running total
        ' unchanged.
        Dim cmd32 As New OleDbCommand(sql, cn)
        Dim dbRead32 As OleDbDataReader

        'Open a recordset/dataReader object
        dbRead32 = cmd32.ExecuteReader

        'Check that it has data
        Do While dbRead32.Read
            'BIF column
            If Not IsDBNull(dbRead32("SumOfBI_P1_Day_SE")) Then
                ' Each side is rounded before adding, so 12.34 logged and 100.06 in tblBIF are
                ' added as 12.3 and 100.1. The aliases were written with lowercase day and night,
                ' while the reads use capitals. They are still found because the reader's name
                ' lookup falls back to a case-insensitive match.
                dblP1_SE_D = dblP1_SE_D + Math.Round(CDbl(dbRead32("SumOfBI_P1_Day_SE")), 1)
            End If
            If Not IsDBNull(dbRead32("SumOfBI_P2_Day_SE")) Then
                dblP2_SE_D = dblP2_SE_D + Math.Round(CDbl(dbRead32("SumOfBI_P2_Day_SE")), 1)
            End If
            If Not IsDBNull(dbRead32("SumOfBI_Dual_Day_SE")) Then
                dblDual_SE_D = dblDual_SE_D + Math.Round(CDbl(dbRead32("SumOfBI_Dual_Day_SE")), 1)
            End If
            If Not IsDBNull(dbRead32("SumOfBI_Picus_Day_SE")) Then
                dblPic_SE_D = dblPic_SE_D + Math.Round(CDbl(dbRead32("SumOfBI_Picus_Day_SE")), 1)
            End If

            If Not IsDBNull(dbRead32("SumOfBI_P1_Night_SE")) Then
                dblP1_SE_N = dblP1_SE_N + Math.Round(CDbl(dbRead32("SumOfBI_P1_Night_SE")), 1)
            End If
            If Not IsDBNull(dbRead32("SumOfBI_P2_Night_SE")) Then
                dblP2_SE_N = dblP2_SE_N + Math.Round(CDbl(dbRead32("SumOfBI_P2_Night_SE")), 1)
            End If
            If Not IsDBNull(dbRead32("SumOfBI_Dual_Night_SE")) Then
                dblDual_SE_N = dblDual_SE_N + Math.Round(CDbl(dbRead32("SumOfBI_Dual_Night_SE")), 1)
            End If
            If Not IsDBNull(dbRead32("SumOfBI_Picus_Night_SE")) Then
                dblPic_SE_N = dblPic_SE_N + Math.Round(CDbl(dbRead32("SumOfBI_Picus_Night_SE")), 1)
            End If

            If Not IsDBNull(dbRead32("SumOfBI_P1_Day_ME")) Then
                dblP1_ME_D = dblP1_ME_D + Math.Round(CDbl(dbRead32("SumOfBI_P1_Day_ME")), 1)
            End If
            If Not IsDBNull(dbRead32("SumOfBI_P2_Day_ME")) Then
                dblP2_ME_D = dblP2_ME_D + Math.Round(CDbl(dbRead32("SumOfBI_P2_Day_ME")), 1)
            End If
            If Not IsDBNull(dbRead32("SumOfBI_P3_Day_ME")) Then
                dblP3_ME_D = dblP3_ME_D + Math.Round(CDbl(dbRead32("SumOfBI_P3_Day_ME")), 1)
            End If
            If Not IsDBNull(dbRead32("SumOfBI_Dual_Day_ME")) Then
                dblDual_ME_D = dblDual_ME_D + Math.Round(CDbl(dbRead32("SumOfBI_Dual_Day_ME")), 1)
            End If
            If Not IsDBNull(dbRead32("SumOfBI_Picus_Day_ME")) Then
                dblPic_ME_D = dblPic_ME_D + Math.Round(CDbl(dbRead32("SumOfBI_Picus_Day_ME")), 1)
            End If

            If Not IsDBNull(dbRead32("SumOfBI_P1_Night_ME")) Then
                dblP1_ME_N = dblP1_ME_N + Math.Round(CDbl(dbRead32("SumOfBI_P1_Night_ME")), 1)
            End If
            If Not IsDBNull(dbRead32("SumOfBI_P2_Night_ME")) Then
                dblP2_ME_N = dblP2_ME_N + Math.Round(CDbl(dbRead32("SumOfBI_P2_Night_ME")), 1)
            End If
            If Not IsDBNull(dbRead32("SumOfBI_P3_Night_ME")) Then
                dblP3_ME_N = dblP3_ME_N + Math.Round(CDbl(dbRead32("SumOfBI_P3_Night_ME")), 1)
            End If
            If Not IsDBNull(dbRead32("SumOfBI_Dual_Night_ME")) Then
                dblDual_ME_N = dblDual_ME_N + Math.Round(CDbl(dbRead32("SumOfBI_Dual_Night_ME")), 1)
            End If
            If Not IsDBNull(dbRead32("SumOfBI_Picus_Night_ME")) Then
                dblPic_ME_N = dblPic_ME_N + Math.Round(CDbl(dbRead32("SumOfBI_Picus_Night_ME")), 1)
            End If
            ' IFR, instructor and simulator totals from tblBIF add to the tblLogtxt ones in the
            ' same way.
            If Not IsDBNull(dbRead32("SumOfBI_IFR")) Then
                dblIFRFlt = dblIFRFlt + Math.Round(CDbl(dbRead32("SumOfBI_IFR")), 1)
            End If

            If Not IsDBNull(dbRead32("SumOfBI_Instructor")) Then
                dblInstructor = dblInstructor + Math.Round(CDbl(dbRead32("SumOfBI_Instructor")), 1)
            End If

            If Not IsDBNull(dbRead32("SumOfBI_Simulator")) Then
                dblSim = dblSim + Math.Round(CDbl(dbRead32("SumOfBI_Simulator")), 1)
            End If
        Loop

        'Close the recordset/datareader object
        dbRead32.Close()

        ' No WHERE clause, so every row of tblLogtxt gets the same brought-forward totals. The
        ' report query below returns them through tblLogtxt.* as the ST_ columns. Each total is
        ' the flights dated before strStart plus all tblBIF hours that pass strWhere(1). For
        ' example, 12.3 logged earlier plus 100.0 in tblBIF gives ST_P1_Day_SE = 112.3. Str writes
        ' each total with a "." whatever the culture, as the SQL needs.
        sql = "UPDATE tblLogtxt SET tblLogtxt.ST_P1_Day_SE = " & Str(dblP1_SE_D) _
            & ", tblLogtxt.ST_P2_Day_SE = " & Str(dblP2_SE_D) _
            & ", tblLogtxt.ST_Dual_Day_SE = " & Str(dblDual_SE_D) _
            & ", tblLogtxt.ST_Picus_Day_SE = " & Str(dblPic_SE_D) _
            & ", tblLogtxt.ST_P1_Night_SE = " & Str(dblP1_SE_N) _
            & ", tblLogtxt.ST_P2_Night_SE = " & Str(dblP2_SE_N) _
            & ", tblLogtxt.ST_Dual_Night_SE = " & Str(dblDual_SE_N) _
            & ", tblLogtxt.ST_Picus_Night_SE = " & Str(dblPic_SE_N) _
            & ", tblLogtxt.ST_P1_Day_ME = " & Str(dblP1_ME_D) _
            & ", tblLogtxt.ST_P2_Day_ME = " & Str(dblP2_ME_D) _
            & ", tblLogtxt.ST_P3_Day_ME = " & Str(dblP3_ME_D) _
            & ", tblLogtxt.ST_Dual_Day_ME = " & Str(dblDual_ME_D) _
            & ", tblLogtxt.ST_Picus_Day_ME = " & Str(dblPic_ME_D) _
            & ", tblLogtxt.ST_P1_Night_ME = " & Str(dblP1_ME_N) _
            & ", tblLogtxt.ST_P2_Night_ME = " & Str(dblP2_ME_N) _
            & ", tblLogtxt.ST_P3_Night_ME = " & Str(dblP3_ME_N) _
            & ", tblLogtxt.ST_Dual_Night_ME = " & Str(dblDual_ME_N) _
            & ", tblLogtxt.ST_Picus_Night_ME = " & Str(dblPic_ME_N) _
            & ", tblLogtxt.ST_IFR = " & Str(dblIFRFlt) _
            & ", tblLogtxt.ST_Simulator = " & Str(dblSim) _
            & ", tblLogtxt.ST_Instructor = " & Str(dblInstructor) _
            & ";"
        ' The totals must be stored before the Fill below, because the report rows get them only
        ' by reading tblLogtxt.*.
        sqlDB(sql)

        'GET Logbook Main Datasource
        sql = "SELECT tblLogtxt.*, tblAircraft.strType " _
            & "FROM tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration  " _
            & "WHERE tblLogtxt.datDate>=#" & strStart & "# AND tblLogtxt.datdate<=#" & strEnd & "# " & strWhere(0) _
            & " ORDER BY tblLogtxt.datDate, tblLogtxt.ID;"

        'Use DataAdapter to apply SQL
        Dim da As OleDbDataAdapter
        ' Both ends of the range are inclusive, and sorting by ID after date keeps the entries of
        ' one day in ID order. strWhere(0) follows the date test, so it must start with AND.
        da = New OleDbDataAdapter(sql, cn)

        'Create a new DataSet
        Dim ds As DataSet
        ds = New DataSet

        da.Fill(ds, "tblReport_Logbook")

        Dim Rows As DataRowCollection

        ' Columns added by name only are String columns. Each one carries the same tblAdmin value
        ' on every row.
        ds.Tables("tblReport_Logbook").Columns.Add("strOwner")
        ds.Tables("tblReport_Logbook").Columns.Add("blnGreyLines")
        ds.Tables("tblReport_Logbook").Columns.Add("intDec")

        Rows = ds.Tables("tblReport_Logbook").Rows

        Dim strOwner, strLicense, strGrey As String
        Dim strDecimals As String
        Dim item As DataRow

        ' Each tblAdmin value is read once and then copied to every row. With no entries in the
        ' range, no row carries them.
        strOwner = strDlookup("strOwner", "tblAdmin")
        strLicense = strDlookup("strLicense", "tblAdmin")
        strGrey = strDlookup("blnGreyLines", "tblAdmin")
        strDecimals = strDlookup("intDecimals", "tblAdmin")

        For Each item In Rows
            item("strOwner") = strOwner & " : " & strLicense
            item("blnGreyLines") = strGrey
            item("intDec") = strDecimals
        Next

        'Turn off wait cursor
        System.Windows.Forms.Cursor.Current = Cursors.Default

        'Return the data
        Return ds

Err_Handler_exit:
        Exit Function 'Error trap/handler
Err_Handler:
        ' After the message the function leaves with no DataSet assigned, so the caller receives
        ' Nothing. QueryReport tests for that.
        MsgBox(Err.Description)
        Resume Err_Handler_exit
    End Function

    ''' <summary>
    ''' Gives "ME" when the aircraft's blnMulti comes back as the text True, and "SE" otherwise.
    ''' Apostrophes in the registration are doubled so the quoted literal stays intact, so O'B is
    ''' sent as 'O''B'. After an error it shows the message and returns Nothing.
    ''' </summary>
    Private Function SingleMulti(ByVal strRegistration As String) As String
        On Error GoTo Err_Handler

        Dim strME As String

        If strDlookup("blnMulti", "tblAircraft", "strRegistration='" & Replace(strRegistration, "'", "''") & "'") = "True" Then
            strME = "ME"
        Else
            strME = "SE"
        End If

        Return strME

Err_Handler_exit:
        Exit Function 'Error trap/handler
Err_Handler:
        MsgBox(Err.Description)
        Resume Err_Handler_exit
    End Function

    ''' <summary>
    ''' Returns one row of hour totals per aircraft type for strStart to strEnd, or Nothing after an
    ''' error. A start in 1926 marks a career summary. In that case the date span comes from the
    ''' data, tblBIF hours are merged in by type, and the rows are re-sorted. Otherwise only
    ''' tblLogtxt entries in the range count, and tblBIF is not read for hours.
    ''' </summary>
    Function PeriodSummaryReport(ByVal strStart As String, ByVal strEnd As String, ByVal strWhere() As String) As DataSet
        On Error GoTo Err_Handler

        Dim strTitle, strDatePeriod As String
        Dim intYear As Integer
        Dim blnAdd As Boolean

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Allocate hours to columns
        AllocateHrsToColumns()

        'Summarised Aircraft Type totals
        If Len(strWhere(0)) > 0 Then
            ' With a class filter, strClass is selected and grouped too, so a type flown in two
            ' classes gives two rows. Without a filter, each type and blnMulti value gives one
            ' row. This ORDER BY puts multi-engine rows first.
            sql = "SELECT tblAircraft.strType, tblAircraft.blnMulti, tblAircraft.strClass, Sum(tblLogtxt.P1_Day_SE) AS SumOfP1_Day_SE, Sum(tblLogtxt.P2_Day_SE) AS SumOfP2_Day_SE, " _
                & "Sum(tblLogtxt.Dual_Day_SE) AS SumOfDual_Day_SE, Sum(tblLogtxt.Picus_Day_SE) AS SumOfPicus_Day_SE, " _
                & "Sum(tblLogtxt.P1_Night_SE) AS SumOfP1_Night_SE, Sum(tblLogtxt.P2_Night_SE) AS SumOfP2_Night_SE, " _
                & "Sum(tblLogtxt.Dual_Night_SE) AS SumOfDual_Night_SE, Sum(tblLogtxt.Picus_Night_SE) AS SumOfPicus_Night_SE, " _
                & "Sum(tblLogtxt.P1_Day_ME) AS SumOfP1_Day_ME, Sum(tblLogtxt.P2_Day_ME) AS SumOfP2_Day_ME, Sum(tblLogtxt.P3_Day_ME) AS SumOfP3_Day_ME, " _
                & "Sum(tblLogtxt.Dual_Day_ME) AS SumOfDual_Day_ME, Sum(tblLogtxt.Picus_Day_ME) AS SumOfPicus_Day_ME, " _
                & "Sum(tblLogtxt.P1_Night_ME) AS SumOfP1_Night_ME, Sum(tblLogtxt.P2_Night_ME) AS SumOfP2_Night_ME, Sum(tblLogtxt.P3_Night_ME) AS SumOfP3_Night_ME, " _
                & "Sum(tblLogtxt.Dual_Night_ME) AS SumOfDual_Night_ME, Sum(tblLogtxt.Picus_Night_ME) AS SumOfPicus_Night_ME, " _
                & "Sum(tblLogtxt.dblIFRFlt) AS SumOfdblIFRFlt, Sum(tblLogtxt.dblInstructor) AS SumOfdblInstructor, Sum(tblLogtxt.dblSim) AS SumOfdblSim " _
                & "FROM tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration " _
                & "WHERE (((tblLogtxt.datDate)>=#" & strStart & "# And (tblLogtxt.datDate)<=#" & strEnd & "#)) " & strWhere(0) _
                & " GROUP BY tblAircraft.blnMulti, tblAircraft.strType, tblAircraft.strClass ORDER BY tblAircraft.blnMulti DESC , tblAircraft.strType;"
        Else
            sql = "SELECT tblAircraft.strType, tblAircraft.blnMulti, Sum(tblLogtxt.P1_Day_SE) AS SumOfP1_Day_SE, Sum(tblLogtxt.P2_Day_SE) AS SumOfP2_Day_SE, " _
                & "Sum(tblLogtxt.Dual_Day_SE) AS SumOfDual_Day_SE, Sum(tblLogtxt.Picus_Day_SE) AS SumOfPicus_Day_SE, " _
                & "Sum(tblLogtxt.P1_Night_SE) AS SumOfP1_Night_SE, Sum(tblLogtxt.P2_Night_SE) AS SumOfP2_Night_SE, " _
                & "Sum(tblLogtxt.Dual_Night_SE) AS SumOfDual_Night_SE, Sum(tblLogtxt.Picus_Night_SE) AS SumOfPicus_Night_SE, " _
                & "Sum(tblLogtxt.P1_Day_ME) AS SumOfP1_Day_ME, Sum(tblLogtxt.P2_Day_ME) AS SumOfP2_Day_ME, Sum(tblLogtxt.P3_Day_ME) AS SumOfP3_Day_ME, " _
                & "Sum(tblLogtxt.Dual_Day_ME) AS SumOfDual_Day_ME, Sum(tblLogtxt.Picus_Day_ME) AS SumOfPicus_Day_ME, " _
                & "Sum(tblLogtxt.P1_Night_ME) AS SumOfP1_Night_ME, Sum(tblLogtxt.P2_Night_ME) AS SumOfP2_Night_ME, Sum(tblLogtxt.P3_Night_ME) AS SumOfP3_Night_ME, " _
                & "Sum(tblLogtxt.Dual_Night_ME) AS SumOfDual_Night_ME, Sum(tblLogtxt.Picus_Night_ME) AS SumOfPicus_Night_ME, " _
                & "Sum(tblLogtxt.dblIFRFlt) AS SumOfdblIFRFlt, Sum(tblLogtxt.dblInstructor) AS SumOfdblInstructor, Sum(tblLogtxt.dblSim) AS SumOfdblSim " _
                & "FROM tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration " _
                & "WHERE (((tblLogtxt.datDate)>=#" & strStart & "# And (tblLogtxt.datDate)<=#" & strEnd & "#))  " _
                & "GROUP BY tblAircraft.blnMulti, tblAircraft.strType ORDER BY tblAircraft.blnMulti DESC , tblAircraft.strType;"
        End If


        'Use DataAdapter to apply SQL
        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter(sql, cn)

        'Create a new DataSet
        Dim ds As DataSet
        ds = New DataSet

        ' Fill builds tblPeriod from the query's columns, so the SumOf names used below must match
        ' these aliases.
        da.Fill(ds, "tblPeriod")

        Dim Rows As DataRowCollection

        ' The three added String columns hold the same header text on every row, set at the end.
        ds.Tables("tblPeriod").Columns.Add("strOwner")
        ds.Tables("tblPeriod").Columns.Add("strTitle")
        ds.Tables("tblPeriod").Columns.Add("strDatePeriod")

        ' Year parses the start string, so "1 Jan 1926" gives 1926. QueryReport passes that date
        ' for a career report, and any start in 1926 is handled as one here.
        intYear = Year(strStart)
        If intYear = 1926 Then
            strTitle = "Career summary"
            'Test for bifs
            sql = "SELECT Min(tblBIF.datDate) AS MinOfdatDate FROM tblBIF;"
            Dim cmdB As New OleDbCommand(sql, cn)
            ' Resume Next lets a failed lookup leave strDatePeriod empty instead of aborting the
            ' report. With no tblBIF rows, Min returns DBNull, whose ToString is empty. CDate of
            ' an empty string then raises, so the assignment is skipped.
            On Error Resume Next
            strDatePeriod = CDate(cmdB.ExecuteScalar.ToString).ToString("dd MMM yyyy")
            cmdB = Nothing
            ' The earliest tblBIF date opens the span. Only when there is none does the first
            ' tblLogtxt date take its place.
            If Len(strDatePeriod) = 0 Then
                'No Bifs
                'get first log entry
                sql = "SELECT Min(tblLogtxt.datDate) AS MinOfdatDate FROM tblLogtxt;"
                Dim cmdL As New OleDbCommand(sql, cn)
                strDatePeriod = CDate(cmdL.ExecuteScalar.ToString).ToString("dd MMM yyyy")
            End If
            'check for most recent log entry
            sql = "SELECT Max(tblLogtxt.datDate) AS MinOfdatDate FROM tblLogtxt;"
            Dim cmdL2 As New OleDbCommand(sql, cn)
            ' The span ends at the latest entry, as start - end in dd MMM yyyy form. If tblLogtxt
            ' has no rows, this statement raises and is skipped, leaving the start text alone.
            strDatePeriod = strDatePeriod & " - " & CDate(cmdL2.ExecuteScalar.ToString).ToString("dd MMM yyyy")
            cmdL2 = Nothing
            ' Normal handling resumes, so later errors reach Err_Handler.
            On Error GoTo Err_Handler
        Else
            strTitle = "Period summary"
            ' A period span shows the two strings exactly as they were passed in.
            strDatePeriod = strStart & " - " & strEnd
        End If


        ' Rows is the table's own collection, so it still covers the table after the career
        ' re-sort below clears and re-imports the rows.
        Rows = ds.Tables("tblPeriod").Rows

        Dim item As DataRow

        'Round off hours to 1 decimal place

        For Each item In Rows
            'log txt column

            item("SumOfP1_Day_SE") = Math.Round(Nzz(item("SumOfP1_Day_SE")), 1)
            item("SumOfP2_Day_SE") = Math.Round(Nzz(item("SumOfP2_Day_SE")), 1)
            item("SumOfDual_Day_SE") = Math.Round(Nzz(item("SumOfDual_Day_SE")), 1)
            item("SumOfPicus_Day_SE") = Math.Round(Nzz(item("SumOfPicus_Day_SE")), 1)

            item("SumOfP1_Night_SE") = Math.Round(Nzz(item("SumOfP1_Night_SE")), 1)
            item("SumOfP2_Night_SE") = Math.Round(Nzz(item("SumOfP2_Night_SE")), 1)
            item("SumOfDual_Night_SE") = Math.Round(Nzz(item("SumOfDual_Night_SE")), 1)
            item("SumOfPicus_Night_SE") = Math.Round(Nzz(item("SumOfPicus_Night_SE")), 1)

            item("SumOfP1_Day_ME") = Math.Round(Nzz(item("SumOfP1_Day_ME")), 1)
            item("SumOfP2_Day_ME") = Math.Round(Nzz(item("SumOfP2_Day_ME")), 1)
            item("SumOfP3_Day_ME") = Math.Round(Nzz(item("SumOfP3_Day_ME")), 1)
            item("SumOfDual_Day_ME") = Math.Round(Nzz(item("SumOfDual_Day_ME")), 1)
            item("SumOfPicus_Day_ME") = Math.Round(Nzz(item("SumOfPicus_Day_ME")), 1)

            item("SumOfP1_Night_ME") = Math.Round(Nzz(item("SumOfP1_Night_ME")), 1)
            item("SumOfP2_Night_ME") = Math.Round(Nzz(item("SumOfP2_Night_ME")), 1)
            item("SumOfP3_Night_ME") = Math.Round(Nzz(item("SumOfP3_Night_ME")), 1)
            item("SumOfDual_Night_ME") = Math.Round(Nzz(item("SumOfDual_Night_ME")), 1)
            item("SumOfPicus_Night_ME") = Math.Round(Nzz(item("SumOfPicus_Night_ME")), 1)

            item("SumOfdblIFRFlt") = Math.Round(Nzz(item("SumOfdblIFRFlt")), 1)
            item("SumOfdblInstructor") = Math.Round(Nzz(item("SumOfdblInstructor")), 1)
            item("SumOfdblSim") = Math.Round(Nzz(item("SumOfdblSim")), 1)
        Next

        ' Only a career summary adds tblBIF hours. A period summary leaves them out.
        If intYear = 1926 Then

            'ADD HOURS FROM BIFs==============================================
            If Len(strWhere(1)) > 0 Then
                ' tblBIF rows are grouped by their own strType and blnMulti. strWhere(1) supplies
                ' the WHERE before the GROUP BY.
                sql = "SELECT tblBIF.strType, tblBIF.blnMulti, Sum(tblBIF.BI_P1_day_SE) AS SumOfBI_P1_day_SE, Sum(tblBIF.BI_P2_day_SE) AS SumOfBI_P2_day_SE, " _
                                & "Sum(tblBIF.BI_Picus_day_SE) AS SumOfBI_Picus_day_SE, Sum(tblBIF.BI_Dual_day_SE) AS SumOfBI_Dual_day_SE, " _
                                & "Sum(tblBIF.BI_P1_night_SE) AS SumOfBI_P1_night_SE, Sum(tblBIF.BI_P2_night_SE) AS SumOfBI_P2_night_SE, " _
                                & "Sum(tblBIF.BI_Picus_night_SE) AS SumOfBI_Picus_night_SE, Sum(tblBIF.BI_Dual_night_SE) AS SumOfBI_Dual_night_SE, " _
                                & "Sum(tblBIF.BI_P1_day_ME) AS SumOfBI_P1_day_ME, Sum(tblBIF.BI_P2_day_ME) AS SumOfBI_P2_day_ME, Sum(tblBIF.BI_P3_day_ME) AS SumOfBI_P3_day_ME, Sum(tblBIF.BI_Picus_day_ME) AS SumOfBI_Picus_day_ME, " _
                                & "Sum(tblBIF.BI_Dual_day_ME) AS SumOfBI_Dual_day_ME, Sum(tblBIF.BI_P1_night_ME) AS SumOfBI_P1_night_ME, " _
                                & "Sum(tblBIF.BI_P2_night_ME) AS SumOfBI_P2_night_ME, Sum(tblBIF.BI_P3_night_ME) AS SumOfBI_P3_night_ME, Sum(tblBIF.BI_Picus_night_ME) AS SumOfBI_Picus_night_ME, " _
                                & "Sum(tblBIF.BI_Dual_night_ME) AS SumOfBI_Dual_night_ME, Sum(tblBIF.BI_Simulator) AS SumOfBI_Simulator, Sum(tblBIF.BI_IFR) AS SumOfBI_IFR, " _
                                & "Sum(tblBIF.BI_Instructor) AS SumOfBI_Instructor " _
                                & "FROM(tblBIF) " & strWhere(1) _
                                & " GROUP BY tblBIF.strType, tblBIF.blnMulti;"
            Else
                sql = "SELECT tblBIF.strType, tblBIF.blnMulti, Sum(tblBIF.BI_P1_day_SE) AS SumOfBI_P1_day_SE, Sum(tblBIF.BI_P2_day_SE) AS SumOfBI_P2_day_SE, " _
                                & "Sum(tblBIF.BI_Picus_day_SE) AS SumOfBI_Picus_day_SE, Sum(tblBIF.BI_Dual_day_SE) AS SumOfBI_Dual_day_SE, " _
                                & "Sum(tblBIF.BI_P1_night_SE) AS SumOfBI_P1_night_SE, Sum(tblBIF.BI_P2_night_SE) AS SumOfBI_P2_night_SE, " _
                                & "Sum(tblBIF.BI_Picus_night_SE) AS SumOfBI_Picus_night_SE, Sum(tblBIF.BI_Dual_night_SE) AS SumOfBI_Dual_night_SE, " _
                                & "Sum(tblBIF.BI_P1_day_ME) AS SumOfBI_P1_day_ME, Sum(tblBIF.BI_P2_day_ME) AS SumOfBI_P2_day_ME, Sum(tblBIF.BI_P3_day_ME) AS SumOfBI_P3_day_ME, Sum(tblBIF.BI_Picus_day_ME) AS SumOfBI_Picus_day_ME, " _
                                & "Sum(tblBIF.BI_Dual_day_ME) AS SumOfBI_Dual_day_ME, Sum(tblBIF.BI_P1_night_ME) AS SumOfBI_P1_night_ME, " _
                                & "Sum(tblBIF.BI_P2_night_ME) AS SumOfBI_P2_night_ME, Sum(tblBIF.BI_P3_night_ME) AS SumOfBI_P3_night_ME, Sum(tblBIF.BI_Picus_night_ME) AS SumOfBI_Picus_night_ME, " _
                                & "Sum(tblBIF.BI_Dual_night_ME) AS SumOfBI_Dual_night_ME, Sum(tblBIF.BI_Simulator) AS SumOfBI_Simulator, Sum(tblBIF.BI_IFR) AS SumOfBI_IFR, " _
                                & "Sum(tblBIF.BI_Instructor) AS SumOfBI_Instructor " _
                                & "FROM(tblBIF) GROUP BY tblBIF.strType, tblBIF.blnMulti;"
            End If
            ' Each tblBIF group is either added into an existing row of the same type or becomes a
            ' new row.
            Dim cmd3 As New OleDbCommand(sql, cn)
            Dim dbRead3 As OleDbDataReader

            'Open a recordset/dataReader object
            dbRead3 = cmd3.ExecuteReader

            'Check that it has data
            Do While dbRead3.Read
                'BIF column
                Dim strAcType As String = dbRead3("strType").ToString

                For Each item In Rows
                    ' Matching is by the type text alone; the blnMulti of the tblBIF group is not
                    ' compared. blnAdd is reset once it has been used, so each tblBIF group starts
                    ' from False. A type flown in two classes has two rows; only the first takes
                    ' the tblBIF hours, so they are counted once.
                    If item("strType").ToString = strAcType Then blnAdd = True
                Next

                ' On a match, blnAdd goes back to False before the next group is read.
                If blnAdd Then
                    blnAdd = False

                    For Each item In Rows
                        If item("strType").ToString = strAcType Then

                            ' Both sides are rounded to one decimal before adding. For example, a
                            ' row at 10.3 and a group at 2.06 are added as 10.3 and 2.1.
                            item("SumOfP1_Day_SE") = Math.Round(Nzz(item("SumOfP1_Day_SE")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_P1_Day_SE")), 1)
                            item("SumOfP2_Day_SE") = Math.Round(Nzz(item("SumOfP2_Day_SE")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_P2_Day_SE")), 1)
                            item("SumOfDual_Day_SE") = Math.Round(Nzz(item("SumOfDual_Day_SE")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_Dual_Day_SE")), 1)
                            item("SumOfPicus_Day_SE") = Math.Round(Nzz(item("SumOfPicus_Day_SE")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_Picus_Day_SE")), 1)

                            item("SumOfP1_Night_SE") = Math.Round(Nzz(item("SumOfP1_Night_SE")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_P1_Night_SE")), 1)
                            item("SumOfP2_Night_SE") = Math.Round(Nzz(item("SumOfP2_Night_SE")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_P2_Night_SE")), 1)
                            item("SumOfDual_Night_SE") = Math.Round(Nzz(item("SumOfDual_Night_SE")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_Dual_Night_SE")), 1)
                            item("SumOfPicus_Night_SE") = Math.Round(Nzz(item("SumOfPicus_Night_SE")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_Picus_Night_SE")), 1)

                            item("SumOfP1_Day_ME") = Math.Round(Nzz(item("SumOfP1_Day_ME")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_P1_Day_ME")), 1)
                            item("SumOfP2_Day_ME") = Math.Round(Nzz(item("SumOfP2_Day_ME")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_P2_Day_ME")), 1)
                            item("SumOfP3_Day_ME") = Math.Round(Nzz(item("SumOfP3_Day_ME")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_P3_Day_ME")), 1)
                            item("SumOfDual_Day_ME") = Math.Round(Nzz(item("SumOfDual_Day_ME")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_Dual_Day_ME")), 1)
                            item("SumOfPicus_Day_ME") = Math.Round(Nzz(item("SumOfPicus_Day_ME")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_Picus_Day_ME")), 1)

                            item("SumOfP1_Night_ME") = Math.Round(Nzz(item("SumOfP1_Night_ME")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_P1_Night_ME")), 1)
                            item("SumOfP2_Night_ME") = Math.Round(Nzz(item("SumOfP2_Night_ME")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_P2_Night_ME")), 1)
                            item("SumOfP3_Night_ME") = Math.Round(Nzz(item("SumOfP3_Night_ME")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_P3_Night_ME")), 1)
                            item("SumOfDual_Night_ME") = Math.Round(Nzz(item("SumOfDual_Night_ME")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_Dual_Night_ME")), 1)
                            item("SumOfPicus_Night_ME") = Math.Round(Nzz(item("SumOfPicus_Night_ME")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_Picus_Night_ME")), 1)

                            item("SumOfdblIFRFlt") = Math.Round(Nzz(item("SumOfdblIFRFlt")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_IFR")), 1)
                            item("SumOfdblInstructor") = Math.Round(Nzz(item("SumOfdblInstructor")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_Instructor")), 1)
                            item("SumOfdblSim") = Math.Round(Nzz(item("SumOfdblSim")), 1) + Math.Round(Nzz(dbRead3("SumOfBI_Simulator")), 1)
                            Exit For
                        End If
                    Next
                Else
                    ' A tblBIF type with no tblLogtxt row gets a row of its own. Columns not set
                    ' here, such as strClass when the query selected it, stay null.
                    item = ds.Tables("tblPeriod").NewRow()

                    item("strType") = strAcType
                    ' blnMulti is copied from tblBIF so the new row falls into the right engine
                    ' group in the sort below.
                    item("blnMulti") = CBool(dbRead3("blnMulti"))

                    item("SumOfP1_Day_SE") = Math.Round(Nzz(dbRead3("SumOfBI_P1_Day_SE")), 1)
                    item("SumOfP2_Day_SE") = Math.Round(Nzz(dbRead3("SumOfBI_P2_Day_SE")), 1)
                    item("SumOfDual_Day_SE") = Math.Round(Nzz(dbRead3("SumOfBI_Dual_Day_SE")), 1)
                    item("SumOfPicus_Day_SE") = Math.Round(Nzz(dbRead3("SumOfBI_Picus_Day_SE")), 1)

                    item("SumOfP1_Night_SE") = Math.Round(Nzz(dbRead3("SumOfBI_P1_Night_SE")), 1)
                    item("SumOfP2_Night_SE") = Math.Round(Nzz(dbRead3("SumOfBI_P2_Night_SE")), 1)
                    item("SumOfDual_Night_SE") = Math.Round(Nzz(dbRead3("SumOfBI_Dual_Night_SE")), 1)
                    item("SumOfPicus_Night_SE") = Math.Round(Nzz(dbRead3("SumOfBI_Picus_Night_SE")), 1)

                    item("SumOfP1_Day_ME") = Math.Round(Nzz(dbRead3("SumOfBI_P1_Day_ME")), 1)
                    item("SumOfP2_Day_ME") = Math.Round(Nzz(dbRead3("SumOfBI_P2_Day_ME")), 1)
                    item("SumOfP3_Day_ME") = Math.Round(Nzz(dbRead3("SumOfBI_P3_Day_ME")), 1)
                    item("SumOfDual_Day_ME") = Math.Round(Nzz(dbRead3("SumOfBI_Dual_Day_ME")), 1)
                    item("SumOfPicus_Day_ME") = Math.Round(Nzz(dbRead3("SumOfBI_Picus_Day_ME")), 1)

                    item("SumOfP1_Night_ME") = Math.Round(Nzz(dbRead3("SumOfBI_P1_Night_ME")), 1)
                    item("SumOfP2_Night_ME") = Math.Round(Nzz(dbRead3("SumOfBI_P2_Night_ME")), 1)
                    item("SumOfP3_Night_ME") = Math.Round(Nzz(dbRead3("SumOfBI_P3_Night_ME")), 1)
                    item("SumOfDual_Night_ME") = Math.Round(Nzz(dbRead3("SumOfBI_Dual_Night_ME")), 1)
                    item("SumOfPicus_Night_ME") = Math.Round(Nzz(dbRead3("SumOfBI_Picus_Night_ME")), 1)

                    item("SumOfdblIFRFlt") = Math.Round(Nzz(dbRead3("SumOfBI_IFR")), 1)
                    item("SumOfdblInstructor") = Math.Round(Nzz(dbRead3("SumOfBI_Instructor")), 1)
                    item("SumOfdblSim") = Math.Round(Nzz(dbRead3("SumOfBI_Simulator")), 1)

                    ds.Tables("tblPeriod").Rows.Add(item)
                End If
            Loop

            'Close the recordset/datareader object
            dbRead3.Close()


            ' The rows are re-sorted through a copy. Select on the copy returns them in order, the
            ' original is emptied, and the rows are imported back. blnMulti ASC puts single-engine
            ' (False) types before multi-engine ones, the reverse of the SQL order, with types
            ' alphabetical inside each group.
            Dim dt2 As DataTable
            dt2 = ds.Tables("tblPeriod").Copy

            ds.Tables("tblPeriod").Clear()

            Dim rowArray() As DataRow = dt2.Select("", "blnMulti ASC, strType ASC")

            For Each row As DataRow In rowArray
                ds.Tables("tblPeriod").ImportRow(row)
            Next

            dt2.Clear()
        End If

        Dim strOwner, strLicense As String
        strOwner = strDlookup("strOwner", "tblAdmin")
        strLicense = strDlookup("strLicense", "tblAdmin")

        ' Header values go on every row, including rows added from tblBIF.
        For Each item In Rows
            item("strOwner") = strOwner & " : " & strLicense
            item("strTitle") = strTitle
            item("strDatePeriod") = strDatePeriod
        Next

        'Turn off wait cursor
        System.Windows.Forms.Cursor.Current = Cursors.Default

        'Return the data
        Return ds

Err_Handler_exit:
        Exit Function 'Error trap/handler
Err_Handler:
        MsgBox(Err.Description)
        Resume Err_Handler_exit
    End Function

    ''' <summary>
    ''' For example, a P1 entry on an aircraft whose blnMulti is False, with dblDayFlt 1.5 and
    ''' dblNightFlt 0.5, ends with P1_Day_SE 1.5, P1_Night_SE 0.5 and 0 in every other computed
    ''' column. Each statement goes through sqlDB against the stored rows. Every report run
    ''' therefore rewrites these columns for the whole table.
    ''' </summary>
    Sub AllocateHrsToColumns()
        'This sub allocates flying hours from tblLogtxt to day/night/sim etc. columns
        'for various conditions - eg aircraft SE or ME, Is ME aircraft a P1 the PIC, etc
        'This must be run before running a report in order to get correct totals.

        'Set all new columns to null
        sql = "UPDATE tblLogtxt SET tblLogtxt.P1_Day_SE = Null, tblLogtxt.P2_Day_SE = Null, " _
           & "tblLogtxt.Dual_Day_SE = Null, tblLogtxt.Picus_Day_SE = Null, tblLogtxt.P1_Night_SE = Null, tblLogtxt.P2_Night_SE = Null, " _
           & "tblLogtxt.Dual_Night_SE = Null, tblLogtxt.Picus_Night_SE = Null, tblLogtxt.P1_Day_ME = Null, tblLogtxt.P2_Day_ME = Null, " _
            & "tblLogtxt.P3_Day_ME = Null, " _
           & "tblLogtxt.Dual_Day_ME = Null, tblLogtxt.Picus_Day_ME = Null, tblLogtxt.P1_Night_ME = Null, " _
           & "tblLogtxt.P2_Night_ME = Null, tblLogtxt.P3_Night_ME = Null, tblLogtxt.Dual_Night_ME = Null, " _
           & "tblLogtxt.Picus_Night_ME = Null, tblLogtxt.ST_P1_Day_SE = Null, tblLogtxt.ST_P2_Day_SE = Null, " _
           & "tblLogtxt.ST_Dual_Day_SE = Null, tblLogtxt.ST_Picus_Day_SE = Null, tblLogtxt.ST_P1_Night_SE = Null, " _
           & "tblLogtxt.ST_P2_Night_SE = Null, tblLogtxt.ST_Dual_Night_SE = Null, tblLogtxt.ST_Picus_Night_SE = Null, " _
           & "tblLogtxt.ST_P1_Day_ME = Null, tblLogtxt.ST_P2_Day_ME = Null, tblLogtxt.ST_P3_Day_ME = Null, " _
           & "tblLogtxt.ST_Dual_Day_ME = Null, tblLogtxt.ST_Picus_Day_ME = Null, tblLogtxt.ST_P1_Night_ME = Null, " _
           & "tblLogtxt.ST_P2_Night_ME = Null, tblLogtxt.ST_P3_Night_ME = Null, tblLogtxt.ST_Dual_Night_ME = Null, " _
           & "tblLogtxt.ST_Picus_Night_ME = Null, tblLogtxt.ST_IFR = Null, tblLogtxt.ST_Simulator = Null, " _
           & "tblLogtxt.ST_Instructor = Null;"
        ' Clearing first matters because each later UPDATE sets only the columns of its own
        ' capacity. Without it, an entry whose capacity or aircraft changed would keep hours in
        ' its old columns. The ST_ columns are cleared here and refilled only by eLogbookReport.
        sqlDB(sql)

        'Single pilot summary day
        sql = "UPDATE tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration " _
            & "SET tblLogtxt.P1_Day_SE = [dblDayFlt], tblLogtxt.P1_Night_SE = [dblNightFlt] " _
            & "WHERE tblLogtxt.strCapacity ='P1' AND tblAircraft.blnMulti = False;"
        ' Because of the inner join, an entry whose registration has no tblAircraft row matches
        ' none of these updates and ends with zeros in every computed column. So does an entry
        ' whose capacity is none of the names tested here.
        sqlDB(sql)

        sql = "UPDATE tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration " _
           & "SET tblLogtxt.P2_Day_SE = [dblDayFlt], tblLogtxt.P2_Night_SE = [dblNightFlt] " _
           & "WHERE tblLogtxt.strCapacity ='P2' AND tblAircraft.blnMulti = False;"
        sqlDB(sql)

        sql = "UPDATE tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration " _
           & "SET tblLogtxt.Dual_Day_SE = [dblDayFlt], tblLogtxt.Dual_Night_SE = [dblNightFlt] " _
           & "WHERE tblLogtxt.strCapacity ='Dual' AND tblAircraft.blnMulti = False;"
        sqlDB(sql)

        sql = "UPDATE tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration " _
          & "SET tblLogtxt.Picus_Day_SE = [dblDayFlt], tblLogtxt.Picus_Night_SE = [dblNightFlt] " _
          & "WHERE tblLogtxt.strCapacity ='Picus' AND tblAircraft.blnMulti = False;"
        sqlDB(sql)

        'Multi pilot day
        sql = "UPDATE tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration " _
            & "SET tblLogtxt.P1_Day_ME = [dblDayFlt], tblLogtxt.P1_Night_ME = [dblNightFlt] " _
            & "WHERE tblLogtxt.strCapacity ='P1' AND tblAircraft.blnMulti = True;"
        sqlDB(sql)

        sql = "UPDATE tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration " _
           & "SET tblLogtxt.P2_Day_ME = [dblDayFlt], tblLogtxt.P2_Night_ME = [dblNightFlt] " _
           & "WHERE tblLogtxt.strCapacity ='P2' AND tblAircraft.blnMulti = True;"
        sqlDB(sql)

        ' P3 has columns only for multi-engine aircraft, so a P3 entry on a single-engine aircraft
        ' gets no hours in any column.
        sql = "UPDATE tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration " _
           & "SET tblLogtxt.P3_Day_ME = [dblDayFlt], tblLogtxt.P3_Night_ME = [dblNightFlt] " _
           & "WHERE tblLogtxt.strCapacity ='P3' AND tblAircraft.blnMulti = True;"
        sqlDB(sql)

        sql = "UPDATE tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration " _
           & "SET tblLogtxt.Dual_Day_ME = [dblDayFlt], tblLogtxt.Dual_Night_ME = [dblNightFlt] " _
           & "WHERE tblLogtxt.strCapacity ='Dual' AND tblAircraft.blnMulti = True;"
        sqlDB(sql)


        sql = "UPDATE tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration " _
           & "SET tblLogtxt.Picus_Day_ME = [dblDayFlt], tblLogtxt.Picus_Night_ME = [dblNightFlt] " _
           & "WHERE tblLogtxt.strCapacity ='Picus' AND tblAircraft.blnMulti = True;"
        sqlDB(sql)

        ' Every computed column that no capacity update filled is set to 0, so after this sub none
        ' of them is null.
        sql = "UPDATE tblLogtxt SET tblLogtxt.P1_Day_SE = 0 WHERE (((tblLogtxt.P1_Day_SE) Is Null));"
        sqlDB(sql)
        sql = "UPDATE tblLogtxt SET tblLogtxt.P2_Day_SE = 0 WHERE (((tblLogtxt.P2_Day_SE) Is Null));"
        sqlDB(sql)
        sql = "UPDATE tblLogtxt SET tblLogtxt.Dual_Day_SE = 0 WHERE (((tblLogtxt.Dual_Day_SE) Is Null));"
        sqlDB(sql)
        sql = "UPDATE tblLogtxt SET tblLogtxt.Picus_Day_SE = 0 WHERE (((tblLogtxt.Picus_Day_SE) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.P1_Night_SE = 0 WHERE (((tblLogtxt.P1_Night_SE) Is Null));"
        sqlDB(sql)
        sql = "UPDATE tblLogtxt SET tblLogtxt.P2_Night_SE = 0 WHERE (((tblLogtxt.P2_Night_SE) Is Null));"
        sqlDB(sql)
        sql = "UPDATE tblLogtxt SET tblLogtxt.Dual_Night_SE = 0 WHERE (((tblLogtxt.Dual_Night_SE) Is Null));"
        sqlDB(sql)
        sql = "UPDATE tblLogtxt SET tblLogtxt.Picus_Night_SE = 0 WHERE (((tblLogtxt.Picus_Night_SE) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.P1_Day_ME = 0 WHERE (((tblLogtxt.P1_Day_ME) Is Null));"
        sqlDB(sql)
        sql = "UPDATE tblLogtxt SET tblLogtxt.P2_Day_ME = 0 WHERE (((tblLogtxt.P2_Day_ME) Is Null));"
        sqlDB(sql)
        sql = "UPDATE tblLogtxt SET tblLogtxt.P3_Day_ME = 0 WHERE (((tblLogtxt.P3_Day_ME) Is Null));"
        sqlDB(sql)
        sql = "UPDATE tblLogtxt SET tblLogtxt.Dual_Day_ME = 0 WHERE (((tblLogtxt.Dual_Day_ME) Is Null));"
        sqlDB(sql)
        sql = "UPDATE tblLogtxt SET tblLogtxt.Picus_Day_ME = 0 WHERE (((tblLogtxt.Picus_Day_ME) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.P1_Night_ME = 0 WHERE (((tblLogtxt.P1_Night_ME) Is Null));"
        sqlDB(sql)
        sql = "UPDATE tblLogtxt SET tblLogtxt.P2_Night_ME = 0 WHERE (((tblLogtxt.P2_Night_ME) Is Null));"
        sqlDB(sql)
        sql = "UPDATE tblLogtxt SET tblLogtxt.P3_Night_ME = 0 WHERE (((tblLogtxt.P3_Night_ME) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.Dual_Night_ME = 0 WHERE (((tblLogtxt.Dual_Night_ME) Is Null));"
        sqlDB(sql)
        sql = "UPDATE tblLogtxt SET tblLogtxt.Picus_Night_ME = 0 WHERE (((tblLogtxt.Picus_Night_ME) Is Null));"
        sqlDB(sql)

        ' These three are entered values rather than computed ones. Their nulls are stored as 0
        ' here, and ClearZeros turns the zeros back into nulls.
        sql = "UPDATE tblLogtxt SET tblLogtxt.dblIFRflt = 0 WHERE (((tblLogtxt.dblIFRflt) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblSim = 0 WHERE (((tblLogtxt.dblSim) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblInstructor = 0 WHERE (((tblLogtxt.dblInstructor) Is Null));"
        sqlDB(sql)
    End Sub

    ''' <summary>
    ''' Turns 0 back into null in the IFR, simulator and instructor columns, undoing the last three
    ''' steps of AllocateHrsToColumns. An entry where 0 was typed also becomes null, since the two
    ''' cannot be told apart.
    ''' </summary>
    Sub ClearZeros()
        sql = "UPDATE tblLogtxt SET tblLogtxt.dblIFRflt = Null WHERE tblLogtxt.dblIFRflt = 0;"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblSim = Null WHERE tblLogtxt.dblSim = 0;"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblInstructor = Null WHERE tblLogtxt.dblInstructor =0;"
        sqlDB(sql)
    End Sub

    ''' <summary>
    ''' Reorders mytable in place by one column, ascending, and returns that same table. The rows
    ''' are copied out, the table is cleared and the sorted copies are imported back, so the columns
    ''' stay as they were. For example, column "strType" gives the sort string "strType asc".
    ''' </summary>
    Function SortTable(ByRef mytable As DataTable, ByVal column As String) As DataTable
        Dim dt As DataTable
        Dim rowArray(), row As DataRow

        dt = mytable.Copy()

        mytable.Clear()

        rowArray = dt.Select("", column & " asc")

        For Each row In rowArray
            mytable.ImportRow(row)
        Next
        dt.Clear()

        Return mytable
    End Function

    ''' <summary>
    ''' Runs a report as the Reports menu does: the date range from frmPrintDates (a career summary
    ''' instead starts in 1926 and ends today), the aircraft classes from frmAcftClass, then the
    ''' report data shown in frmReports. strReport is "Logbook", "Period" or "Career". Cancel in
    ''' either dialog shows no report.
    ''' </summary>
    Sub QueryReport(ByVal strReport As String)
        ' PeriodSummaryReport tests for a 1926 start to produce a career summary. The end date is
        ' today in dd MMM yyyy form.
        Dim strStart As String = "1 Jan 1926"
        Dim strEnd As String = Today.ToString("dd MMM yyyy")
        If strReport <> "Career" Then
            Dim frmDates As New frmPrintDates()
            frmDates.ShowDialog()
            ' Cancel empties both dates.
            If Len(frmDates.datFrom.Text) = 0 Then Exit Sub
            strStart = frmDates.datFrom.Text
            strEnd = frmDates.datTo.Text
        End If

        Dim frmClass As New frmAcftClass()
        frmClass.ShowDialog()
        ' The dialog signals submission through lblStatus, and any other text stops here.
        If frmClass.lblStatus.Text <> "Submit" Then Exit Sub

        ' The chosen classes filter the entries through tblAircraft and the brought-forward hours
        ' through tblBIF. With none chosen nothing is filtered.
        Dim strClasses As String = ""
        ' Each checked box adds its text as a quoted item after ", ". With boxes labelled X and Y
        ' checked, strClasses is ", 'X', 'Y'". Mid from position 3 drops the leading comma and
        ' space, giving "'X', 'Y'".
        For Each chk As CheckBox In New CheckBox() {frmClass.chkLandplane, frmClass.chkHelicopter, frmClass.chkSimulator, frmClass.chkMicrolight, frmClass.chkGyro, frmClass.chkSeaplane}
            If chk.Checked Then strClasses &= ", '" & chk.Text & "'"
        Next
        Dim strWhere() As String = {"", ""}
        If Len(strClasses) > 0 Then
            ' strWhere(0) starts with AND because it follows the date test on tblLogtxt.
            ' strWhere(1) starts with WHERE because the tblBIF queries have no other condition.
            strWhere(0) = " AND tblAircraft.strClass IN (" & Mid(strClasses, 3) & ")"
            strWhere(1) = " WHERE tblBIF.strClass IN (" & Mid(strClasses, 3) & ")"
        End If

        Dim ds As DataSet
        If strReport = "Logbook" Then
            ds = eLogbookReport(strStart, strEnd, strWhere)
        Else
            ds = PeriodSummaryReport(strStart, strEnd, strWhere)
            ' Career data comes from the period summary, so frmReports is told "Period" for it.
            strReport = "Period"
        End If
        ' Nothing after an error the report function has shown.
        If ds Is Nothing Then Exit Sub
        Dim frmR As New frmReports(ds, strReport)
        frmR.ShowDialog()
    End Sub

    Sub ExportReport(ByVal strFilename As String)
        On Error GoTo Err_Handler

Err_Handler_exit:
        Exit Sub
Err_Handler:
        MsgBox(Err.Description)
        Resume Err_Handler_exit
    End Sub

End Module
