' Keeps one shared OleDb connection to the Jet logbook database and offers the query, upgrade,
' total and cleanup helpers built on it. basStartup must run first: it finds the database file,
' opens cn and adds any missing tblAdmin columns, and every other method issues commands on cn
' expecting it to be open. Most helpers overwrite the shared sql field before running their query.
' Most errors are caught inside the method and shown in a message box rather than passed up, so a
' failed call usually returns the type's default value (0, False or Nothing).
Option Strict Off
Option Explicit On 

Imports System.Data.OleDb

Module basElogbook

    ''' <summary>
    ''' The single connection used by every query in this module; basStartup opens it and nothing
    ''' here closes it.
    ''' </summary>
    Public cn As New Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Scratch text that most helpers overwrite, ColumnExists included, so a value placed here does
    ''' not survive a call to another helper.
    ''' </summary>
    Public sql As String
    Public mdbName As String
    ' Set version number here
    Public strVersion As String = "61.96 (22/08)"
    Public strAcftReg As String = String.Empty

    ''' <summary>
    ''' Returns True only when the database was found under the expected name, opened and upgraded.
    ''' It returns False when no suitable file is chosen, and also after any error, because the
    ''' handler exits without setting a result.
    ''' </summary>
    Public Function basStartup() As Boolean

        On Error GoTo L1

        ' Determine the location of database, first look next to the Elogbook6.exe 
        ' If this is not found, then look in the program directory    

        If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\eLogbook61.mdb") Then
            ' Search order: next to the running program, then a fixed install folder, and only
            ' then ask the user.
            mdbName = System.Windows.Forms.Application.StartupPath & "\eLogbook61.mdb"
        ElseIf System.IO.File.Exists("C:\Program Files\eLogbook\eLogbook61.mdb") Then
            mdbName = "C:\Program Files\eLogbook\eLogbook61.mdb"
        Else
            MsgBox("The eLogbook database could not be located.", MsgBoxStyle.Critical, "Cannot locate eLogbook61.mdb")
            Dim dlg As New OpenFileDialog
            dlg.Title = "Browse for eLogbook database"
            dlg.Filter = "eLogbook61.mdb|eLogbook61.mdb"
            dlg.InitialDirectory = System.Windows.Forms.Application.StartupPath
            ' Cancelling leaves FileName empty, which the check below rejects.
            dlg.ShowDialog()
            mdbName = dlg.FileName
        End If

        ' "eLogbook61.mdb" is 14 characters, so any path ending in exactly that file name passes;
        ' an empty path from a cancelled dialog fails on the length test.
        If Len(mdbName) = 0 Or Right(mdbName, 14) <> "eLogbook61.mdb" Then
            Return False
        End If

        ' The Data Source is wrapped in single quotes so a path containing spaces, such as the
        ' Program Files one, is read as one value; ReadWrite mode is needed for the ALTER TABLE
        ' steps that follow.
        cn.ConnectionString = "Jet OLEDB:Global Partial Bulk Ops=2;Jet OLEDB:Registry Path=;Jet OLEDB:Database Locking Mode=0;Jet OLEDB:Database Password=;Data Source='" & mdbName & _
                "';Password=;Jet OLEDB:Engine Type=5;Jet OLEDB:Global Bulk Transactions=1;Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:System database=;Jet" & _
                " OLEDB:SFP=False;Extended Properties=;Mode=ReadWrite;Jet OLEDB:New Database Password=;Jet OLEDB:Create System Database=False;Jet OLEDB:Don't " & _
                "Copy Locale on Compact=False;Jet OLEDB:Compact Without Replica Repair=False;User ID=Admin;Jet OLEDB:Encrypt Database=False"

        cn.Open()

        'Import the new fields
        If ColumnExists("tblAdmin", "blnGreyLines") = False Then
            ' Each upgrade adds a column only when it is absent, so running startup again on an
            ' upgraded database changes nothing. Each ColumnExists call loads the whole tblAdmin
            ' table.
            Dim Cmd As New OleDbCommand("ALTER TABLE tblAdmin ADD blnGreyLines YesNo", cn)
            Cmd.ExecuteNonQuery()
        End If

        If ColumnExists("tblAdmin", "datPrevious") = False Then
            Dim Cmd As New OleDbCommand("ALTER TABLE tblAdmin ADD datPrevious DATE", cn)
            Cmd.ExecuteNonQuery()
        End If

        If ColumnExists("tblAdmin", "datExpiry") = False Then
            Dim Cmd As New OleDbCommand("ALTER TABLE tblAdmin ADD datExpiry DATE", cn)
            Cmd.ExecuteNonQuery()
        End If

        If ColumnExists("tblAdmin", "datIssued") = False Then
            Dim Cmd As New OleDbCommand("ALTER TABLE tblAdmin ADD datIssued DATE", cn)
            Cmd.ExecuteNonQuery()
        End If

        If ColumnExists("tblAdmin", "intDecimals") = False Then
            Dim Cmd As New OleDbCommand("ALTER TABLE tblAdmin ADD intDecimals INTEGER", cn)
            Cmd.ExecuteNonQuery()
            ' Existing rows get Null in the new column, so they are set to 2 here. This runs only
            ' in the call that created the column, so a value changed later is never reset.
            sql = "UPDATE tblAdmin SET tblAdmin.intDecimals = 2;"
            sqlDB(sql)
        End If

        Return True

L0:     Exit Function
' A failed Open or ALTER ends here; the function returns False, and cn may already be open.
L1:     MsgBox(Err.Description)
        Resume L0

    End Function

    ''' <summary>
    ''' strSql must return a column named strField, and the reader walks its rows forward once.
    ''' </summary>
    Public Function fnDGwidth(ByVal strSql As String, ByVal strField As String) As Integer

        On Error GoTo L1
        Dim intLen As Integer
        Dim intTheMax As Integer

        'Code to get width of Description Column
        sql = strSql
        Dim cmd As New OleDbCommand(sql, cn)
        Dim drw As OleDbDataReader = cmd.ExecuteReader
        While drw.Read
            ' A Null field leaves intLen at the previous row's length, which cannot raise the
            ' maximum. The result is the longest value's character length, or 0 for no rows or
            ' after an error.
            If Not IsDBNull(drw.Item(strField)) Then intLen = Len(drw(strField))
            If intLen > intTheMax Then
                intTheMax = intLen
            End If
        End While
        drw.Close()
        cmd = Nothing
        drw = Nothing
        Return intTheMax

L0:     Exit Function

L1:     MsgBox(Err.Description)
        Resume L0

    End Function

    ''' <summary>
    ''' Builds "SELECT table.field FROM table", adding " WHERE table." plus the criteria, so the
    ''' criteria must start with a column name: criteria "intSerial=3" on tblAdmin gives "WHERE
    ''' tblAdmin.intSerial=3". The first column of the first row comes back as text.
    ''' </summary>
    Public Function strDlookup(ByVal strField As String, ByVal strTableName As String, Optional ByVal strCriteria As String = Nothing) As String

        On Error GoTo L2
        ' Len of Nothing is 0, so an omitted criteria and an empty one both give no WHERE clause.
        If Len(strCriteria) = 0 Then
            sql = "SELECT " & strTableName & "." & strField & " FROM " & strTableName
        Else
            sql = "SELECT " & strTableName & "." & strField & " FROM " & strTableName & " WHERE " & strTableName & "." & strCriteria

        End If
        Dim cmd As New OleDbCommand(sql, cn)
        ' With no matching row ExecuteScalar returns Nothing and ToString raises error 91, handled
        ' below. A Null field comes back as DBNull, whose ToString is an empty string.
        Dim strValue As String = cmd.ExecuteScalar.ToString

' Reached both on success and after a no-row lookup, which returns Nothing.
L0: 
        cmd = Nothing
        Return strValue

L1:     
        Exit Function

' Error 91 means no row was found and is not shown to the user; any other error shows its number
' and the function exits returning Nothing.
L2:     If Err.Number = 91 Then
            strValue = Nothing
            Resume L0
        Else
            MsgBox(Err.Description, vbCritical, "Error #: " & Err.Number)
            Resume L1
        End If

    End Function

    ''' <summary>
    ''' Returns the number of rows affected. After an error it returns 0, once the message has been
    ''' shown. The parameter shadows the module's sql field.
    ''' </summary>
    Public Function sqlDB(ByVal sql As String) As Integer

        On Error GoTo L1
        Dim cmd As New OleDbCommand(sql, cn)

        Return cmd.ExecuteNonQuery

L0:     Exit Function
' Error number 11 is reported as a duplicate entry; every other error shows its own description.
L1:     If Err.Number = 11 Then
            MsgBox("This entry already exists in the database", MsgBoxStyle.Critical, "Cannot add duplicate")
        Else
            MsgBox(Err.Description)
        End If
        Resume L0

    End Function

    ''' <summary>
    ''' Counts rows by reading through the whole result, so the cost grows with the result size.
    ''' After an exception it returns 0, once the message has been shown.
    ''' </summary>
    Public Function RowCountsql(ByVal sql As String) As Integer
        Dim Count As Integer
        Dim cmd As New OleDbCommand(sql, cn)

        Try
            Dim drw As OleDbDataReader = cmd.ExecuteReader
            While drw.Read
                Count = Count + 1
            End While
            drw.Close()
            cmd = Nothing
            Return Count

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Row Count module")
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Same counting as RowCountsql, but takes a prepared command so the caller can bind parameters
    ''' first, as fnRegExists does.
    ''' </summary>
    Public Function RowCount(ByVal dbCmd As OleDbCommand) As Integer
        Dim Count As Integer

        Try
            Dim drw As OleDbDataReader = dbCmd.ExecuteReader
            While drw.Read
                Count = Count + 1
            End While
            drw.Close()
            Return Count

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Row Count module")
        Finally
        End Try
    End Function

    ''' <summary>
    ''' ExecuteScalar yields blnRegistered from the first row, and with Option Strict Off the If
    ''' converts it to Boolean. No row gives Nothing, which reads as False. A Null cannot be
    ''' converted and goes to the handler. Every path except a true value returns False.
    ''' </summary>
    Public Function fnRegistered() As Boolean

        On Error GoTo L1

        sql = "SELECT tblAdmin.blnRegistered FROM tblAdmin"

        Dim cmd As New OleDbCommand(sql, cn)

        If cmd.ExecuteScalar Then Return True
        cmd = Nothing

L0:     Exit Function

L1:     MsgBox(Err.Description)
        Resume L0

    End Function

    ''' <summary>
    ''' A Null field's ToString is an empty string, so a Null or empty serial returns 0. Numeric
    ''' text such as "1234" is converted to the Integer 1234 on return. A missing row, where
    ''' ToString is called on Nothing, or non-numeric text raises an error that the empty Catch
    ''' swallows, giving 0. The query may run up to four times.
    ''' </summary>
    Public Function GetSerialNumber() As Integer
        Dim strSerial As OleDbCommand = New OleDbCommand("SELECT intSerial FROM tblAdmin", cn)
        Try
            If IsDBNull(strSerial.ExecuteScalar.ToString) Then
                Return (0)

            ElseIf strSerial.ExecuteScalar.ToString = "" Then
                Return (0)

            ElseIf Len(strSerial.ExecuteScalar.ToString) = 0 Then
                Return (0)

            Else
                Dim strValue As String = strSerial.ExecuteScalar.ToString
                Return (strSerial.ExecuteScalar.ToString)
            End If

        Catch
        Finally
            strSerial = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Left returns the whole string when intChar exceeds its length; a negative intChar raises an
    ''' error, which is shown, and the result is Nothing.
    ''' </summary>
    Public Function LLeft(ByVal strString As String, ByVal intChar As Integer) As String

        On Error GoTo L1

        Return Left(strString, intChar)

L0:     Exit Function
L1:     MsgBox(Err.Description)
        Resume L0

    End Function

    ''' <summary>
    ''' Same behaviour as LLeft, taking characters from the end.
    ''' </summary>
    Public Function RRight(ByVal strString As String, ByVal intChar As Integer) As String

        On Error GoTo L1

        Return Right(strString, intChar)

L0:     Exit Function

L1:     MsgBox(Err.Description)
        Resume L0

    End Function

    ''' <summary>
    ''' Adds the rounded tblLogtxt flight-time sum to BI_Totalise's total. Example: 10 rows summing
    ''' 123.44 round to 123.4, plus a brought-in 20.0 gives 143.4 and 11 entries, so the caption is
    ''' "eLogbook - 143.4 Hrs [11 Entries]". With blnNumber set, the Double is returned converted to
    ''' String in the current culture's format.
    ''' </summary>
    Public Function TotaliseHrs(Optional ByVal blnNumber As Boolean = False) As String

        On Error GoTo L1

        Dim dblTime, dblBItime As Double
        Dim cmd As OleDbCommand
        Dim intRowCount As Integer
        ' This local sql shadows the module field, though BI_Totalise still overwrites the field.
        Dim sql As String

        sql = "SELECT tblLogtxt.* FROM tblLogtxt;"

        ' The row count serves twice: it skips the sum when the table is empty and it supplies the
        ' caption's entry count.
        intRowCount = RowCountsql(sql)

        If intRowCount <> 0 Then
            sql = "SELECT Sum(tblLogtxt.dblFltTime) AS xx FROM tblLogtxt;"
            cmd = New OleDbCommand(sql, cn)
            ' Sum is Null when every flight time is Null (an empty table is skipped above); Nzz
            ' reads that as 0.
            dblTime = Nzz(cmd.ExecuteScalar)
            cmd = Nothing

            dblTime = System.Math.Round(dblTime, 1)

        End If

        dblBItime = BI_Totalise()

        dblTime = dblTime + dblBItime

        ' Any brought-in total counts as one extra entry in the caption.
        If dblBItime > 0 Then intRowCount = intRowCount + 1

        ' A zero total in caption mode gets its own wording; in number mode zero is returned as
        ' "0".
        If dblTime = 0 And Not blnNumber Then
            Return ("eLogbook - No Entries / 0.0 Hours")
        End If

        If blnNumber = True Then
            Return (dblTime)
        End If

        If blnNumber = False Then
            Return ("eLogbook - " & dblTime & " Hrs [" & intRowCount & " Entries]")
        End If

L0:     Exit Function

L1:     MsgBox(Err.Description)
        Resume L0

    End Function

    ''' <summary>
    ''' Reads the 18 per-column sums of tblBIF as one row, adds each one that is not Null, and
    ''' rounds the result to one decimal.
    ''' </summary>
    Public Function BI_Totalise() As Double
        Dim cmd As OleDbCommand
        Dim drw As OleDbDataReader
        Dim dblBItime As Double

        On Error GoTo L1

        sql = "SELECT Sum(tblBIF.BI_P1_day_SE) AS BI_P1_day_SE, Sum(tblBIF.BI_P2_day_SE) AS BI_P2_day_SE, Sum(tblBIF.BI_Picus_day_SE) AS BI_Picus_day_SE, Sum(tblBIF.BI_Dual_day_SE) AS BI_Dual_day_SE, Sum(tblBIF.BI_P1_night_SE) AS BI_P1_night_SE, Sum(tblBIF.BI_P2_night_SE) AS BI_P2_night_SE, Sum(tblBIF.BI_Picus_night_SE) AS BI_Picus_night_SE, Sum(tblBIF.BI_Dual_night_SE) AS BI_Dual_night_SE, Sum(tblBIF.BI_P1_day_ME) AS BI_P1_day_ME, Sum(tblBIF.BI_P2_day_ME) AS BI_P2_day_ME, Sum(tblBIF.BI_P3_day_ME) AS BI_P3_day_ME, Sum(tblBIF.BI_Picus_day_ME) AS BI_Picus_day_ME, Sum(tblBIF.BI_Dual_day_ME) AS BI_Dual_day_ME, Sum(tblBIF.BI_P1_night_ME) AS BI_P1_night_ME, Sum(tblBIF.BI_P2_night_ME) AS BI_P2_night_ME, Sum(tblBIF.BI_P3_night_ME) AS BI_P3_night_ME, Sum(tblBIF.BI_Picus_night_ME) AS BI_Picus_night_ME, Sum(tblBIF.BI_Dual_night_ME) AS BI_Dual_night_ME FROM tblBIF;"
        cmd = New OleDbCommand(sql, cn)

        drw = cmd.ExecuteReader
        ' An aggregate query with no GROUP BY returns exactly one row even for an empty table;
        ' there every sum is Null, so the total stays 0.
        drw.Read()

        If IsDBNull(drw.Item("BI_P1_day_SE")) = False Then dblBItime = dblBItime + drw("BI_P1_day_SE")
        If IsDBNull(drw.Item("BI_P2_day_SE")) = False Then dblBItime = dblBItime + drw("BI_P2_day_SE")
        If IsDBNull(drw.Item("BI_Dual_day_SE")) = False Then dblBItime = dblBItime + drw("BI_Dual_day_SE")
        If IsDBNull(drw.Item("BI_Picus_day_SE")) = False Then dblBItime = dblBItime + drw("BI_Picus_day_SE")


        ' Names spelled with different capitals, such as "Night" for the "night" aliases, still
        ' resolve, because the reader's name lookup falls back to a case-insensitive match.
        If IsDBNull(drw.Item("BI_P1_Night_SE")) = False Then dblBItime = dblBItime + drw("BI_P1_Night_SE")
        If IsDBNull(drw.Item("BI_P2_Night_SE")) = False Then dblBItime = dblBItime + drw("BI_P2_Night_SE")
        If IsDBNull(drw.Item("BI_Dual_Night_SE")) = False Then dblBItime = dblBItime + drw("BI_Dual_Night_SE")
        If IsDBNull(drw.Item("BI_Picus_Night_SE")) = False Then dblBItime = dblBItime + drw("BI_Picus_Night_SE")

        If IsDBNull(drw.Item("BI_P1_day_ME")) = False Then dblBItime = dblBItime + drw("BI_P1_day_ME")
        If IsDBNull(drw.Item("BI_P2_day_ME")) = False Then dblBItime = dblBItime + drw("BI_P2_day_ME")
        If IsDBNull(drw.Item("BI_P3_day_ME")) = False Then dblBItime = dblBItime + drw("BI_P3_day_ME")
        If IsDBNull(drw.Item("BI_Dual_day_ME")) = False Then dblBItime = dblBItime + drw("BI_Dual_day_ME")
        If IsDBNull(drw.Item("BI_Picus_Day_ME")) = False Then dblBItime = dblBItime + drw("BI_Picus_day_ME")

        If IsDBNull(drw.Item("BI_P1_Night_ME")) = False Then dblBItime = dblBItime + drw("BI_P1_Night_ME")
        If IsDBNull(drw.Item("BI_P2_Night_ME")) = False Then dblBItime = dblBItime + drw("BI_P2_Night_ME")
        If IsDBNull(drw.Item("BI_P3_Night_ME")) = False Then dblBItime = dblBItime + drw("BI_P3_Night_ME")
        If IsDBNull(drw.Item("BI_Dual_Night_ME")) = False Then dblBItime = dblBItime + drw("BI_Dual_Night_ME")
        If IsDBNull(drw.Item("BI_Picus_Night_ME")) = False Then dblBItime = dblBItime + drw("BI_Picus_Night_ME")

        dblBItime = System.Math.Round(dblBItime, 1)

' Reached both after success and from the handler, so after an error the function returns whatever
' had been added before the failure.
L0:     If Not drw Is Nothing Then drw.Close()
        cmd = Nothing

        Return (dblBItime)

L1:     MsgBox(Err.Description, MsgBoxStyle.Critical, "BI Totalise")
        Resume L0

    End Function

    ''' <summary>
    ''' Replaces 0 with Null in nine tblLogtxt columns, so the IsDBNull checks elsewhere skip them.
    ''' Each update goes through sqlDB, which handles its own errors, so one failed update shows a
    ''' message and the rest still run.
    ''' </summary>
    Public Sub HouseKeeping()
        On Error GoTo L1

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblFltTime = Null WHERE (((tblLogtxt.dblFltTime)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblDayFlt = Null WHERE (((tblLogtxt.dblDayFlt)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblNightFlt = Null WHERE (((tblLogtxt.dblNightFlt)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblIFRFlt = Null WHERE (((tblLogtxt.dblIFRFlt)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblSim = Null WHERE (((tblLogtxt.dblSim)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblInstructor = Null WHERE (((tblLogtxt.dblInstructor)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.intInstApps = Null WHERE (((tblLogtxt.intInstApps)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.intDayLdg = Null WHERE (((tblLogtxt.intDayLdg)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.intNightLdg = Null WHERE (((tblLogtxt.intNightLdg)=0));"
        sqlDB(sql)

L0:     Exit Sub
L1:     MsgBox(Err.Description, MsgBoxStyle.Critical, "Housekeeping")
        Resume L0

    End Sub

    ''' <summary>
    ''' Same zero-to-Null pass for tblBIF, covering the 18 summed columns plus the simulator, IFR
    ''' and instructor columns, 21 updates in all.
    ''' </summary>
    Public Sub BI_HouseKeeping()
        On Error GoTo L1

        sql = "UPDATE tblBIF SET BI_P1_day_SE = NULL WHERE (BI_P1_day_SE = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_P2_day_SE = NULL WHERE (BI_P2_day_SE = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_Dual_day_SE = NULL WHERE (BI_Dual_day_SE = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_Picus_day_SE = NULL WHERE (BI_Picus_day_SE = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_P1_night_SE = NULL WHERE (BI_P1_night_SE = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_P2_night_SE = NULL WHERE (BI_P2_night_SE = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_Dual_night_SE = NULL WHERE (BI_Dual_night_SE = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_Picus_night_SE = NULL WHERE (BI_Picus_night_SE = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_P1_day_ME = NULL WHERE (BI_P1_day_ME = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_P2_day_ME = NULL WHERE (BI_P2_day_ME = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_P3_day_ME = NULL WHERE (BI_P3_day_ME = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_Dual_day_ME = NULL WHERE (BI_Dual_day_ME = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_Picus_day_ME = NULL WHERE (BI_Picus_day_ME = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_P1_night_ME = NULL WHERE (BI_P1_night_ME = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_P2_night_ME = NULL WHERE (BI_P2_night_ME = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_P3_night_ME = NULL WHERE (BI_P3_night_ME = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_Dual_night_ME = NULL WHERE (BI_Dual_night_ME = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_Picus_night_ME = NULL WHERE (BI_Picus_night_ME = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_Simulator = NULL WHERE (BI_Simulator = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_IFR = NULL WHERE (BI_IFR = 0)"
        sqlDB(sql)

        sql = "UPDATE tblBIF SET BI_Instructor = NULL WHERE (BI_Instructor = 0)"
        sqlDB(sql)

L0: Exit Sub
L1: MsgBox(Err.Description, MsgBoxStyle.Critical, "BI Housekeeping")
        Resume L0
    End Sub

    ''' <summary>
    ''' Writes only the DataSet's XML schema, not its data; FileMode.Create replaces any existing
    ''' file. There is no handler, so errors reach the caller.
    ''' </summary>
    Public Sub wSchema(ByVal dbSet As DataSet, ByVal strFilename As String)

        Dim fs As System.IO.FileStream = New System.IO.FileStream(strFilename, System.IO.FileMode.Create)

        dbSet.WriteXmlSchema(fs)
        fs.Close()

    End Sub

    Private Sub CheckCapacity()

        On Error GoTo L1

L0:     Exit Sub
L1:     MsgBox(Err.Description)
        Resume L0

    End Sub

    ''' <summary>
    ''' Runs the same nine updates as HouseKeeping; only the error caption differs.
    ''' </summary>
    Public Sub CleanupZeros()
        On Error GoTo L1

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblFltTime = Null WHERE (((tblLogtxt.dblFltTime)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblDayFlt = Null WHERE (((tblLogtxt.dblDayFlt)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblNightFlt = Null WHERE (((tblLogtxt.dblNightFlt)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblIFRFlt = Null WHERE (((tblLogtxt.dblIFRFlt)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblSim = Null WHERE (((tblLogtxt.dblSim)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.dblInstructor = Null WHERE (((tblLogtxt.dblInstructor)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.intInstApps = Null WHERE (((tblLogtxt.intInstApps)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.intDayLdg = Null WHERE (((tblLogtxt.intDayLdg)=0));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt SET tblLogtxt.intNightLdg = Null WHERE (((tblLogtxt.intNightLdg)=0));"
        sqlDB(sql)

L0: Exit Sub
L1: MsgBox(Err.Description, MsgBoxStyle.Critical, "Cleanup Zero's")
        Resume L0
    End Sub


    ''' <summary>
    ''' Fills a DataSet with every row of the table just to read its column names, so the cost grows
    ''' with table size. The table name is concatenated into the SQL. There is no handler, so a
    ''' failure reaches the caller, for example basStartup's handler.
    ''' </summary>
    Public Function ColumnExists(ByVal strTable As String, ByVal strColumnName As String) As Boolean
        Dim oneColumn As DataColumn
        sql = "SELECT * FROM " & strTable
        Dim da As New OleDbDataAdapter(sql, cn)
        Dim ds As New DataSet
        Dim dt As DataTable

        da.Fill(ds, strTable)
        dt = ds.Tables(strTable)

        ColumnExists = False
        For Each oneColumn In dt.Columns

            If oneColumn.ColumnName = strColumnName Then
                ColumnExists = True
                Exit For
            End If

        Next oneColumn

    End Function

    ''' <summary>
    ''' After an error the handler shows the message and the result is Nothing.
    ''' </summary>
    Public Function FormatNumber(ByVal dblValue As Double) As String
        Dim strValue As String

        On Error GoTo L1

        ' Always at least one decimal: 0 gives "0.0", 5 gives "5.0", 12.25 stays "12.25". The value
        ' is written with "." whatever the culture, which is what the test looks for.
        If dblValue = 0 Then
            Return "0.0"
        End If

        strValue = dblValue.ToString(Globalization.CultureInfo.InvariantCulture)

        If strValue.IndexOf(".") > -1 Then
            Return strValue
        Else
            Return strValue & ".0"
        End If
L0:     Exit Function
L1:     MsgBox(Err.Description)
        Resume L0
    End Function

    ''' <summary>
    ''' OleDb binds "?" placeholders by position, so the parameter name is only a label. A Nothing
    ''' registration is sent as an empty string. One or more matches return True; otherwise the
    ''' function falls through and returns False.
    ''' </summary>
    Public Function fnRegExists(ByVal strRegistration As String) As Boolean
        sql = "SELECT tblAircraft.strRegistration FROM tblAircraft WHERE tblAircraft.strRegistration=?"
        Dim cmd As New OleDbCommand(sql, cn)
        cmd.Parameters.AddWithValue("@strRegistration", If(strRegistration, String.Empty))

        If RowCount(cmd) > 0 Then
            Return (True)
        End If
        cmd = Nothing
    End Function

End Module
