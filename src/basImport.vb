Option Strict Off
Option Explicit On
Imports System.IO
Imports eLogbook.basElogbook
''' <summary>
''' Exports the logbook tables to a caret-delimited text file and rebuilds them from such a file or
''' from an older database. Every command runs on the shared connection cn, and several methods also
''' share the sql variable.
''' </summary>
Module basImport

    ''' <summary>
    ''' Clears the tables before a text import. Log entries are removed only from strDate onward,
    ''' while the co-pilot, commander, aircraft and BIF tables are emptied completely. ImportData
    ''' then reinserts all of those from the file.
    ''' </summary>
    Public Function DeleteAllData(ByVal strDate As String) As Boolean
        Dim strSqlDate As String

        ' CDate parses the caller's text under the current culture. The text is then rewritten as
        ' year-month-day so the Jet date literal between # signs reads the same whatever the
        ' regional settings are.
        strSqlDate = CDate(strDate).ToString("yyyy-MM-dd")

        ' -- delete log records from the import date onward
        Dim cmddel As OleDb.OleDbCommand
        ' Each delete has its own Try with an empty Catch, so a failure in one table does not stop
        ' the later deletes. The function returns True whatever happens.
        Try
            ' Uses >= so that entries dated exactly on the import date are also removed before the
            ' file's copies of them are added.
            sql = "DELETE FROM  tblLogtxt WHERE (datDate >= #" & strSqlDate & "#)"
            cmddel = New OleDb.OleDbCommand(sql, cn)
            cmddel.ExecuteNonQuery()
            cmddel = Nothing
        Catch
        End Try

        Dim cmdCoPilots As OleDb.OleDbCommand
        Try
            ' The reference tables are emptied whole because ImportData inserts every aircraft,
            ' commander, co-pilot and BIF line from the file, not just those after the date.
            cmdCoPilots = New OleDb.OleDbCommand("DELETE * FROM tblCoPilots", cn)
            cmdCoPilots.ExecuteNonQuery()
            cmdCoPilots = Nothing
        Catch
        End Try

        Dim cmdCommanders As OleDb.OleDbCommand
        Try
            cmdCommanders = New OleDb.OleDbCommand("DELETE * FROM tblCommanders", cn)
            cmdCommanders.ExecuteNonQuery()
            cmdCommanders = Nothing
        Catch
        End Try

        Dim cmdAc As OleDb.OleDbCommand
        Try
            cmdAc = New OleDb.OleDbCommand("DELETE * FROM tblAircraft", cn)
            cmdAc.ExecuteNonQuery()
            cmdAc = Nothing
        Catch
        End Try

        Dim cmdBIF As OleDb.OleDbCommand
        Try
            cmdBIF = New OleDb.OleDbCommand("DELETE * FROM tblBIF", cn)
            cmdBIF.ExecuteNonQuery()
            cmdBIF = Nothing
        Catch
        End Try

        ' A caller cannot learn from this value whether any of the deletes failed.
        Return True

    End Function

    ''' <summary>
    ''' Writes eLog.txt into a folder the user picks. The sections come in a fixed order: header
    ''' line, [eLog_Aircraft], [eLog_Commanders], [eLog_CoPilots], [eLog_BIF], [eLog_Logtxt], then
    ''' [END]. ImportData reads the sections in exactly that order and fields by their position, so
    ''' any change here must be matched there.
    ''' </summary>
    Public Sub Backup()

        ' Boolean columns are read into these Integer variables, so True is written to the file as
        ' -1 and False as 0. The importer reads those values back as integers.
        Dim varacarchive As Integer, varmultidb As Integer, vartailwheel As Integer, varretractable As Integer
        Dim varreg As String, vardtmigrtime As String, vardtdayhrs As String, vardtnighthrs As String, varengine As String
        Dim varremarks As String, responses As MsgBoxResult
        Dim varfltno As Long, varlogdate As Date, varlogdatetxt As String, varlogreg As String
        Dim vardtcopilot As String, varroute As String, vardtnav As String, vardtPlace As String, vardtremarks As String
        Dim varlog_flt As Double, varlog_day As Double, varlog_night As Double
        Dim varlog_p1day_se As Double, varlog_dualday_se As Double, varlog_p1night_se As Double, varlog_dualnight_se As Double
        Dim varlog_p1day_me As Double, varlog_p2day_me As Double, varlog_p3day_me As Double, varlog_dualday_me As Double
        Dim varlog_p1night_me As Double, varlog_p2night_me As Double, varlog_p3night_me As Double, varlog_dualnight_me As Double
        Dim varsimulator As Double, varifr As Double, varinstructor As Double
        Dim varapps As Integer, varlandingsday As Integer, varlandingsnight As Integer, varpending As Integer

        ' -- create a text data file version of eLogbook
        On Error GoTo Err_Handler

        ' -- Get the file backup destination
        Dim backupdestination As New FolderBrowserDialog
        Dim selected As String
        With backupdestination
            .Description = "eLogbook backup destination"
        End With
        ' The result of ShowDialog is not checked. Cancelling leaves SelectedPath empty, and the
        ' length test below treats that as "abort".
        backupdestination.ShowDialog()
        selected = backupdestination.SelectedPath
        If Len(selected) = 0 Then
            Exit Sub
        End If

        ' The file name is fixed, so each backup into the same folder replaces the previous
        ' eLog.txt once the user confirms below.
        selected = selected & "\eLog.txt"

        Dim title As String, msg As String, style As MsgBoxStyle
        Dim file As System.IO.StreamWriter
        Dim biflinestring As String, id As Integer
        Dim bifdate As Date, bifdatetxt As String
        Dim strownertxt As String
        Dim strLictxt As String
        Dim varbif_p1day_se As Double, varbif_p2day_se As Double, varbif_dualday_se As Double, varbif_picusday_se As Double
        Dim varbif_p1night_se As Double, varbif_p2night_se As Double, varbif_dualnight_se As Double, varbif_picusnight_se As Double
        Dim varbif_p1day_me As Double, varbif_p2day_me As Double, varbif_p3day_me As Double, varbif_dualday_me As Double, varbif_picusday_me As Double
        Dim varbif_p1night_me As Double, varbif_p2night_me As Double, varbif_p3night_me As Double, varbif_dualnight_me As Double, varbif_picusnight_me As Double
        Dim varbif_sim As Double, varbif_ifr As Double, varbif_inst As Double

        ' -- more descriptive data for the eLog.txt file header
        sql = "SELECT strOwner FROM tblAdmin"
        ' ExecuteScalar returns the first column of the first row. If tblAdmin has no rows it
        ' returns Nothing, and calling ToString on it raises an error that goes to Err_Handler
        ' before any file is opened.
        Dim cmdOwn As New OleDb.OleDbCommand(sql, cn)
        strownertxt = cmdOwn.ExecuteScalar.ToString
        cmdOwn = Nothing
        sql = "SELECT strLicense FROM tblAdmin"
        Dim cmdLic As New OleDb.OleDbCommand(sql, cn)
        strLictxt = cmdLic.ExecuteScalar.ToString()
        cmdLic = Nothing

        ' -- Check to see if the file exists
        If System.IO.File.Exists(selected) = True Then
            title = "eLog data export"
            msg = "The file eLog.txt will be overwritten. Do you want to continue?"
            style = MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo
            responses = MsgBox(msg, style, title)
            If responses = vbNo Then
                Exit Sub
            End If
        End If

        ' -- recalculate all eLogbook times - couldn't find a better place to insert this line of code
        AllocateHrsToColumns()

        ' One reader and one command variable (cmdAircraft) are reused for all five tables. Each
        ' reader is closed before the next ExecuteReader, because the connection is not asked to
        ' hold two open readers at once.
        Dim reader As OleDb.OleDbDataReader ' Create a DataReader variable
        Dim cmdAircraft As New OleDb.OleDbCommand("SELECT strRegistration, * FROM tblAircraft ORDER BY strRegistration", cn) ' Create the OleDbCommand object.
        ' ----------------------------------------- Aircraft -------------------------------------------
        file = New System.IO.StreamWriter(selected)
        ' ImportData recognises the file by the first 20 characters of this line. It switches to
        ' the newer field layout when the line contains "Version", so both the prefix and that
        ' word must stay.
        file.WriteLine("[elog text data file PC] [" & strownertxt & " : " & strLictxt & "][Version " & basElogbook.strVersion & "]") 'print owner name and license no.
        file.WriteLine("[eLog_Aircraft]") ' -- print table

        reader = cmdAircraft.ExecuteReader()
        Do While reader.Read()

            varreg = reader("strRegistration")
            vardtmigrtime = reader("strMake")
            vardtdayhrs = reader("strType")
            vardtnighthrs = reader("strClass")
            varengine = reader("strEngine")
            varmultidb = reader("blnMulti")
            varretractable = reader("blnRetractable")
            vartailwheel = reader("blnTailwheel")
            varacarchive = reader("blnArchive")

            ' Fields are joined with " ^ ". GetString on import splits on the caret and trims the
            ' spaces, so a text value that itself holds a caret would shift every later field.
            biflinestring = varreg & " ^ " & vardtmigrtime & " ^ " & vardtdayhrs & " ^ " & vardtnighthrs & " ^ " & varengine & " ^ " & varmultidb & " ^ " & varretractable & " ^ " & vartailwheel & " ^ " & varacarchive
            file.WriteLine(biflinestring)
            ' -- Reset variables
            varreg = Nothing : vardtdayhrs = Nothing : vardtmigrtime = Nothing : vardtnighthrs = Nothing
            varmultidb = Nothing : varretractable = Nothing : vartailwheel = Nothing : varacarchive = Nothing

        Loop

        reader.Close()
        cmdAircraft = Nothing

        ' -- Input Commanders table
        cmdAircraft = New OleDb.OleDbCommand("SELECT strName, * FROM tblCommanders ORDER BY strName", cn) ' Create the OleDbCommand object.
        file.WriteLine("[eLog_Commanders]") ' -- print table
        reader = cmdAircraft.ExecuteReader()
        Do While reader.Read()

            vardtdayhrs = reader("strName")
            ' If strTel is DBNull, vardtnighthrs keeps the Nothing set by the reset, and
            ' concatenation writes it as an empty field. The " ^ " separators still appear, so the
            ' field count stays at four.
            If Not IsDBNull(reader("strTel")) Then
                ' -- prevent the data file import function from interrupting due to a blank variable
                vardtnighthrs = reader("strTel")
            End If
            If Not IsDBNull(reader("strNotes")) Then
                varremarks = reader("strNotes")
            End If
            varacarchive = reader("blnarchive")

            ' The commander line carries name, phone, notes and archive flag, in the order
            ' ImportData reads them as fields 1 to 4.
            biflinestring = vardtdayhrs & " ^ " & vardtnighthrs & " ^ " & varremarks & " ^ " & varacarchive
            file.WriteLine(biflinestring)
            ' -- Reset variables
            vardtdayhrs = Nothing : vardtnighthrs = Nothing : varremarks = Nothing
            varacarchive = Nothing

        Loop

        reader.Close()
        cmdAircraft = Nothing

        vardtdayhrs = Nothing : vardtnighthrs = Nothing : varremarks = Nothing

        ' -- Input Copilots table
        cmdAircraft = New OleDb.OleDbCommand("SELECT strName, * FROM tblCoPilots ORDER BY strName", cn) ' Create the OleDbCommand object.
        file.WriteLine("[eLog_CoPilots]") ' -- print table
        reader = cmdAircraft.ExecuteReader()
        Do While reader.Read()

            vardtmigrtime = reader("strName")
            If Not IsDBNull(reader("strTel")) Then
                ' -- prevent the data file import function from interrupting due to a blank variable
                vardtnighthrs = reader("strTel")
            End If
            If Not IsDBNull(reader("strNotes")) Then
                varremarks = reader("strNotes")
            End If
            varacarchive = reader("blnarchive")

            ' Co-pilot lines use the same four-field layout as commanders. ImportData writes them
            ' to both tblCoPilots and tblIMP_CoPilots.
            biflinestring = vardtmigrtime & " ^ " & vardtnighthrs & " ^ " & varremarks & " ^ " & varacarchive
            file.WriteLine(biflinestring)
            ' -- Reset variables
            vardtmigrtime = Nothing : vardtnighthrs = Nothing : varremarks = Nothing
            varacarchive = Nothing

        Loop

        reader.Close()
        cmdAircraft = Nothing
        vardtmigrtime = Nothing : vardtnighthrs = Nothing : varremarks = Nothing
        ' ------------------------------------------------------- BIF -------------------------------------------

        cmdAircraft = New OleDb.OleDbCommand("SELECT intReg, * FROM tblBIF ORDER BY intReg", cn)
        file.WriteLine("[eLog_BIF]") ' -- print table
        reader = cmdAircraft.ExecuteReader()

        Do While reader.Read()
            ' The BIF key is exported as field 1 and reinserted as intReg on import, so the rows
            ' keep their identifiers.
            id = reader("intReg") ' state unique identifier  Not necessary
            bifdate = CDate(reader("datDate"))
            ' The date is written as day, abbreviated month name and four-digit year in the
            ' current culture. The importer parses it back with CDate under the same kind of
            ' culture rules.
            bifdatetxt = bifdate.ToString("dd MMM yyyy")
            vardtdayhrs = reader("strType")
            vardtnighthrs = reader("strClass")
            varmultidb = reader("blnMulti")
            varretractable = reader("blnRetract")
            vartailwheel = reader("blnTailwheel")
            varengine = reader("strEngine")
            If Not IsDBNull(reader("BI_P1_day_SE")) Then
                ' Hours are rounded to one decimal place before writing, so 0.94 is written as
                ' 0.9. A DBNull column leaves the variable at 0 from the previous reset, so every
                ' numeric field is always written as a number.
                varbif_p1day_se = Math.Round(CDbl(reader("BI_P1_day_SE")), 1)
            End If
            If Not IsDBNull(reader("BI_P2_day_SE")) Then
                varbif_p2day_se = Math.Round(CDbl(reader("BI_P2_day_SE")), 1)
            End If
            If Not IsDBNull(reader("BI_Dual_day_SE")) Then
                varbif_dualday_se = Math.Round(CDbl(reader("BI_Dual_day_SE")), 1)
            End If
            If Not IsDBNull(reader("BI_Picus_day_SE")) Then
                varbif_picusday_se = Math.Round(CDbl(reader("BI_Picus_day_SE")), 1)
            End If
            If Not IsDBNull(reader("BI_P1_night_SE")) Then
                varbif_p1night_se = Math.Round(CDbl(reader("BI_P1_night_SE")), 1)
            End If
            If Not IsDBNull(reader("BI_P2_night_SE")) Then
                varbif_p2night_se = Math.Round(CDbl(reader("BI_P2_night_SE")), 1)
            End If
            If Not IsDBNull(reader("BI_Dual_night_SE")) Then
                varbif_dualnight_se = Math.Round(CDbl(reader("BI_Dual_night_SE")), 1)
            End If
            If Not IsDBNull(reader("BI_Picus_night_SE")) Then
                varbif_picusnight_se = Math.Round(CDbl(reader("BI_Picus_night_SE")), 1)
            End If
            If Not IsDBNull(reader("BI_P1_day_ME")) Then
                varbif_p1day_me = Math.Round(CDbl(reader("BI_P1_day_ME")), 1)
            End If
            If Not IsDBNull(reader("BI_P2_day_ME")) Then
                varbif_p2day_me = Math.Round(CDbl(reader("BI_P2_day_ME")), 1)
            End If
            If Not IsDBNull(reader("BI_P3_day_ME")) Then
                varbif_p3day_me = Math.Round(CDbl(reader("BI_P3_day_ME")), 1)
            End If
            If Not IsDBNull(reader("BI_Dual_day_ME")) Then
                varbif_dualday_me = Math.Round(CDbl(reader("BI_Dual_day_ME")), 1)
            End If
            If Not IsDBNull(reader("BI_Picus_day_ME")) Then
                varbif_picusday_me = Math.Round(CDbl(reader("BI_Picus_day_ME")), 1)
            End If
            If Not IsDBNull(reader("BI_P1_night_ME")) Then
                varbif_p1night_me = Math.Round(CDbl(reader("BI_P1_night_ME")), 1)
            End If
            If Not IsDBNull(reader("BI_P2_night_ME")) Then
                varbif_p2night_me = Math.Round(CDbl(reader("BI_P2_night_ME")), 1)
            End If
            If Not IsDBNull(reader("BI_P3_night_ME")) Then
                varbif_p3night_me = Math.Round(CDbl(reader("BI_P3_night_ME")), 1)
            End If
            If Not IsDBNull(reader("BI_Dual_night_ME")) Then
                varbif_dualnight_me = Math.Round(CDbl(reader("BI_Dual_night_ME")), 1)
            End If
            If Not IsDBNull(reader("BI_Picus_night_ME")) Then
                varbif_picusnight_me = Math.Round(CDbl(reader("BI_Picus_night_ME")), 1)
            End If
            If Not IsDBNull(reader("BI_Simulator")) Then
                varbif_sim = Math.Round(CDbl(reader("BI_Simulator")), 1)
            End If
            If Not IsDBNull(reader("BI_IFR")) Then
                varbif_ifr = Math.Round(CDbl(reader("BI_IFR")), 1)
            End If
            If Not IsDBNull(reader("BI_Instructor")) Then
                varbif_inst = Math.Round(CDbl(reader("BI_Instructor")), 1)
            End If

            ' The field order is id, date, type, class, multi, retract, tailwheel, engine, then
            ' hours fields 9 to 23. Fields 24 to 29 hold the P2 and PICUS columns, and the
            ' importer reads these only from a file with the Version header.
            biflinestring = id & " ^ " & bifdatetxt & " ^ " & vardtdayhrs & " ^ " & vardtnighthrs & " ^ " & varmultidb & " ^ " & varretractable & " ^ " & vartailwheel & " ^ " & varengine & " ^ " & _
                varbif_p1day_se & " ^ " & varbif_dualday_se & " ^ " & varbif_p1night_se & " ^ " & varbif_dualnight_se & " ^ " & _
                varbif_p1day_me & " ^ " & varbif_p2day_me & " ^ " & varbif_p3day_me & " ^ " & varbif_dualday_me & " ^ " & _
                varbif_p1night_me & " ^ " & varbif_p2night_me & " ^ " & varbif_p3night_me & " ^ " & varbif_dualnight_me & " ^ " & _
                varbif_sim & " ^ " & varbif_ifr & " ^ " & varbif_inst & " ^ " & _
                varbif_p2day_se & " ^ " & varbif_picusday_se & " ^ " & varbif_p2night_se & " ^ " & varbif_picusnight_se & " ^ " & _
                varbif_picusday_me & " ^ " & varbif_picusnight_me

            file.WriteLine(biflinestring)
            ' -- Reset variables
            varbif_p1day_se = Nothing : varbif_p2day_se = Nothing : varbif_dualday_se = Nothing : varbif_picusday_se = Nothing
            varbif_p1night_se = Nothing : varbif_p2night_se = Nothing : varbif_dualnight_se = Nothing : varbif_picusnight_se = Nothing
            varbif_p1day_me = Nothing : varbif_p2day_me = Nothing : varbif_p3day_me = Nothing : varbif_dualday_me = Nothing : varbif_picusday_me = Nothing
            varbif_p1night_me = Nothing : varbif_p2night_me = Nothing : varbif_p3night_me = Nothing : varbif_dualnight_me = Nothing : varbif_picusnight_me = Nothing
            varbif_ifr = Nothing : varbif_sim = Nothing : varbif_inst = Nothing

        Loop

        reader.Close()
        cmdAircraft = Nothing
        ' The BIF accumulators are already zeroed inside the loop. Clearing these shared text
        ' variables before the log section means a NULL co-pilot, route or remarks on the first
        ' log entry starts empty.
        vardtmigrtime = Nothing : vardtnighthrs = Nothing : varremarks = Nothing

        ' ---------------------------------------- eLog ------------------------------------
        sql = "SELECT tblLogtxt.datDate, tblLogtxt.ID, * FROM tblLogtxt ORDER BY tblLogtxt.datDate, tblLogtxt.ID"
        cmdAircraft = New OleDb.OleDbCommand(sql, cn)
        file.WriteLine("[eLog_Logtxt]") ' -- print table
        reader = cmdAircraft.ExecuteReader()

        Do While reader.Read()

            ' Field 1 is the entry ID. ImportData uses it to find where the block to import
            ' begins.
            varfltno = reader("ID")
            varlogdate = CDate(reader("datDate"))
            varlogdatetxt = varlogdate.ToString("dd MMM yyyy")
            varlogreg = reader("strRegistration")
            vardtmigrtime = reader("strCapacity")
            vardtnighthrs = reader("strCommander")
            If Not IsDBNull(reader("strCoPilot")) Then
                ' -- prevent the data file import function from interrupting due to a blank variable
                vardtcopilot = reader("strCoPilot")
            End If
            If Not IsDBNull(reader("strRoute")) Then
                varroute = reader("strRoute")
            End If
            ' Flight, day and night totals are rounded to one decimal place. Day and night are
            ' written last, as fields 31 and 32, so older readers that stop at field 30 still line
            ' up.
            If Not IsDBNull(reader("dblFltTime")) Then
                varlog_flt = Math.Round(CDbl(reader("dblFltTime")), 1)
            End If
            If Not IsDBNull(reader("dblDayFlt")) Then
                varlog_day = Math.Round(CDbl(reader("dblDayFlt")), 1)
            End If
            If Not IsDBNull(reader("dblNightFlt")) Then
                varlog_night = Math.Round(CDbl(reader("dblNightFlt")), 1)
            End If
            If Not IsDBNull(reader("P1_day_SE")) Then
                varlog_p1day_se = Math.Round(CDbl(reader("P1_day_SE")), 1)
            End If
            If Not IsDBNull(reader("Dual_day_SE")) Then
                varlog_dualday_se = Math.Round(CDbl(reader("Dual_day_SE")), 1)
            End If
            If Not IsDBNull(reader("P1_night_SE")) Then
                varlog_p1night_se = Math.Round(CDbl(reader("P1_night_SE")), 1)
            End If
            If Not IsDBNull(reader("Dual_night_SE")) Then
                varlog_dualnight_se = Math.Round(CDbl(reader("Dual_night_SE")), 1)
            End If
            If Not IsDBNull(reader("P1_day_ME")) Then
                varlog_p1day_me = Math.Round(CDbl(reader("P1_day_ME")), 1)
            End If
            If Not IsDBNull(reader("P2_day_ME")) Then
                varlog_p2day_me = Math.Round(CDbl(reader("P2_day_ME")), 1)
            End If
            If Not IsDBNull(reader("P3_day_ME")) Then
                varlog_p3day_me = Math.Round(CDbl(reader("P3_day_ME")), 1)
            End If
            If Not IsDBNull(reader("Dual_day_ME")) Then
                varlog_dualday_me = Math.Round(CDbl(reader("Dual_day_ME")), 1)
            End If
            If Not IsDBNull(reader("P1_night_ME")) Then
                varlog_p1night_me = Math.Round(CDbl(reader("P1_night_ME")), 1)
            End If
            If Not IsDBNull(reader("P2_night_ME")) Then
                varlog_p2night_me = Math.Round(CDbl(reader("P2_night_ME")), 1)
            End If
            If Not IsDBNull(reader("P3_night_ME")) Then
                varlog_p3night_me = Math.Round(CDbl(reader("P3_night_ME")), 1)
            End If
            If Not IsDBNull(reader("Dual_night_ME")) Then
                varlog_dualnight_me = Math.Round(CDbl(reader("Dual_night_ME")), 1)
            End If
            If Not IsDBNull(reader("dblSim")) Then
                varsimulator = Math.Round(CDbl(reader("dblSim")), 1)
            End If
            If Not IsDBNull(reader("dblIFRFlt")) Then
                varifr = Math.Round(CDbl(reader("dblIFRFlt")), 1)
            End If
            If Not IsDBNull(reader("dblInstructor")) Then
                varinstructor = Math.Round(CDbl(reader("dblInstructor")), 1)
            End If
            ' Approaches, landings and the pending flag are integers. They are written without
            ' rounding and read back on import through Cintz, which turns an empty field into 0.
            If Not IsDBNull(reader("intInstApps")) Then
                varapps = reader("intInstApps")
            End If
            If Not IsDBNull(reader("intDayLdg")) Then
                varlandingsday = reader("intDayLdg")
            End If
            If Not IsDBNull(reader("intNightLdg")) Then
                varlandingsnight = reader("intNightLdg")
            End If
            If Not IsDBNull(reader("strAids")) Then
                vardtnav = reader("strAids")
            End If
            If Not IsDBNull(reader("strPlace")) Then
                vardtPlace = reader("strPlace")
            End If
            If Not IsDBNull(reader("strRemarks")) Then
                vardtremarks = reader("strRemarks")
            End If
            If Not IsDBNull(reader("blnPending")) Then
                varpending = reader("blnPending")
            End If

            ' The full log line has 32 fields. Fields 9 to 20 are the capacity and time splits
            ' that older-format imports sum into day and night, and 31 and 32 are the stored day
            ' and night totals.
            biflinestring = varfltno & " ^ " & varlogdatetxt & " ^ " & varlogreg & " ^ " & vardtmigrtime & " ^ " & vardtnighthrs & " ^ " & vardtcopilot & " ^ " & _
                varroute & " ^ " & varlog_flt & " ^ " & varlog_p1day_se & " ^ " & varlog_dualday_se & " ^ " & varlog_p1night_se & " ^ " & varlog_dualnight_se & " ^ " & _
                varlog_p1day_me & " ^ " & varlog_p2day_me & " ^ " & varlog_p3day_me & " ^ " & varlog_dualday_me & " ^ " & _
                varlog_p1night_me & " ^ " & varlog_p2night_me & " ^ " & varlog_p3night_me & " ^ " & varlog_dualnight_me & " ^ " & _
                varsimulator & " ^ " & varifr & " ^ " & varinstructor & " ^ " & varapps & " ^ " & varlandingsday & " ^ " & varlandingsnight & " ^ " & _
                vardtnav & " ^ " & vardtPlace & " ^ " & vardtremarks & " ^ " & varpending & " ^ " & varlog_day & " ^ " & varlog_night

            file.WriteLine(biflinestring)
            ' -- Reset variables
            varfltno = Nothing : varlogdatetxt = Nothing : varlogreg = Nothing : vardtmigrtime = Nothing : vardtnighthrs = Nothing : vardtcopilot = Nothing
            varroute = Nothing : vardtremarks = Nothing : vardtnav = Nothing : vardtPlace = Nothing
            varpending = Nothing : varapps = Nothing : varlandingsday = Nothing : varlandingsnight = Nothing
            varlog_day = Nothing : varlog_night = Nothing : varsimulator = Nothing : varifr = Nothing : varinstructor = Nothing : varlog_flt = Nothing
            varlog_p1day_se = Nothing : varlog_dualday_se = Nothing : varlog_p1night_se = Nothing : varlog_dualnight_se = Nothing
            varlog_p1day_me = Nothing : varlog_p2day_me = Nothing : varlog_p3day_me = Nothing : varlog_dualday_me = Nothing
            varlog_p1night_me = Nothing : varlog_p2night_me = Nothing : varlog_p3night_me = Nothing : varlog_dualnight_me = Nothing

        Loop

        ' The importer's counting pass stops only at this exact line. A file without it fails with
        ' an "[END]" format error.
        file.WriteLine("[END]")
        ' -- tidy up and inform user
        file.Close() : file = Nothing
        reader.Close()
        cmdAircraft = Nothing
        MsgBox("eLogbook text data export successful.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "eLogbook backup to eLog.txt")

' Both the success path and the error handler leave through this label.
Exit_Backup:
        Exit Sub

Err_Handler:

        ' Any failure after On Error, including a missing tblAdmin row or a DBNull in a column
        ' read without a check, ends up here with the message shown.
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Backup eLogbook")
        ' The file and the open reader are let go, so neither stays locked.
        If Not file Is Nothing Then file.Close()
        If Not reader Is Nothing Then reader.Close()
        ' Resume leaves the error state so the Sub can exit through Exit_Backup.
        Resume Exit_Backup

    End Sub

    ''' <summary>
    ''' Restores data from an eLog.txt written by Backup. A first pass checks the section headers,
    ''' counts the lines in each section and finds where log entries reach datImpDate. A second pass
    ''' loads each section into an array. After the user confirms, it deletes data from datImpDate
    ''' onward, inserts every aircraft, commander, co-pilot and BIF line, and appends log lines
    ''' dated on or after datImpDate. It returns False on format errors or cancellation.
    ''' </summary>
    Public Function ImportData(ByVal datImpDate As String, ByVal strPath As String) As Boolean

        Dim regnI As String, manI As String, typI As String, clsI As String, engI As String ' -- Aircraft table
        Dim multiI As Integer, trI As Integer, twI As Integer, arcI As Integer
        Dim copilot As String, tel As String, copilotnotes As String ' -- Copilot table
        Dim commander As String, tel2 As String, commandernotes As String ' -- Commanders table
        Dim intReg As Integer, bifdateF As String, typBIF As String, clsBIF As String
        Dim multiBIF As Integer, trBIF As Integer, twBIF As Integer, engBIF As String
        Dim BI_P1_day_SE As Double, BI_Dual_day_SE As Double, BI_P1_night_SE As Double, BI_Dual_night_SE As Double
        Dim BI_P1_day_ME As Double, BI_P2_day_ME As Double, BI_P3_day_ME As Double, BI_Dual_day_ME As Double
        Dim BI_P1_night_ME As Double, BI_P2_night_ME As Double, BI_P3_night_ME As Double, BI_Dual_night_ME As Double
        Dim BI_Simulator As Double, BI_IFR As Double, BI_Instructor As Double ' -- BIF table
        Dim BI_P2_day_SE As Double, BI_Picus_day_SE As Double, BI_P2_night_SE As Double, BI_Picus_night_SE As Double
        Dim BI_Picus_day_ME As Double, BI_Picus_night_ME As Double
        Dim startfound As Integer, impdate As Date
        Dim strInsert As String
        Dim firstlogID As Long, logcount As Integer, maxlogsID As Long
        Dim mysr As StreamReader, line As String, LogDateString As String
        Dim acrows() As String, comrows() As String, copilotrows() As String, biflogrows() As String, logrows() As String
        Dim acount As Integer, bcount As Integer, ccount As Integer, bifcount As Integer
        Dim ccountrows As Integer, index As Integer
        Dim da As OleDb.OleDbDataAdapter, ds As DataSet, dr As DataRow, cmdBuilder As OleDb.OleDbCommandBuilder
        Dim responses As MsgBoxResult, title As String, msg As String, style As MsgBoxStyle
        ' True when the file's first line contains "Version". That selects the newer layout, with
        ' BIF fields 24 to 29 and log day/night totals in fields 31 and 32.
        Dim MultiACTXT As Boolean
        Dim missingHeader As String

        ' -- open the backup textfile
        If Not System.IO.File.Exists(strPath) Then
            MsgBox("Cannot find the required file.", MsgBoxStyle.Critical, "eLog.txt not found")
            Return False
        End If
        mysr = New StreamReader(strPath)

        ' -- check for the version 6.1 backup format
        line = mysr.ReadLine
        ' The file is opened once only to sniff this header and then closed. The header scan that
        ' follows reopens it and reads from the beginning.
        If Len(line) > 0 AndAlso line.IndexOf("Version") > -1 Then MultiACTXT = True
        mysr.Close()

        mysr = New StreamReader(strPath)
        ' -- look for the file header
        line = "Start"
        ' In VB an empty line equals vbNullString, and so does the Nothing returned at end of
        ' file. Each scan therefore stops at a blank line or at the end, and then reports the next
        ' missing header.
        Do While line <> vbNullString
            line = mysr.ReadLine()
            ' Matches the first 20 characters of Backup's header, so the owner, licence and
            ' version text after them can be anything.
            If Left(line, 20) = "[elog text data file" Then GoTo TestHdr
        Loop
        missingHeader = "eLog header"
        GoTo TestHdrError

TestHdr:
        ' -- buffer until the aircraft header is found
        Do While line <> vbNullString
            line = mysr.ReadLine()
            If line = "[eLog_Aircraft]" Then GoTo TestHdr2
        Loop
        missingHeader = "eLog_Aircraft"
        GoTo TestHdrError

TestHdr2:
        ' -- count lines until the commanders header is found
        Do While line <> vbNullString
            line = mysr.ReadLine()
            If line = "[eLog_Commanders]" Then GoTo TestHdr3
            acount += 1 ' -- count lines in Aircraft table
        Loop
        missingHeader = "eLog_Commanders"
        GoTo TestHdrError

TestHdr3:
        Do While line <> vbNullString
            line = mysr.ReadLine()
            If line = "[eLog_CoPilots]" Then GoTo TestHdr4
            bcount += 1 ' -- count lines in Commander table
        Loop
        missingHeader = "eLog_CoPilots"
        GoTo TestHdrError

TestHdr4:
        Do While line <> vbNullString
            line = mysr.ReadLine()
            If line = "[eLog_BIF]" Then GoTo TestHdr5
            ccount += 1 ' -- count lines in Copilots table
        Loop
        missingHeader = "eLog_BIF"
        GoTo TestHdrError

TestHdr5:
        Do While line <> vbNullString
            line = mysr.ReadLine()
            If line = "[eLog_Logtxt]" Then GoTo ContinueProcessing
            bifcount += 1 ' -- count lines in BIF table
        Loop
        missingHeader = "eLog_Logtxt"
        GoTo TestHdrError

ContinueProcessing:
        ' -- count log lines until the file end is reached
        Do While line <> vbNullString
            line = mysr.ReadLine
            ' GetString is called before the [END] test, so it also runs on the end marker itself.
            ' Its result is not used in that case.
            LogDateString = GetString(line, 2)

            If line = "[END]" Then GoTo ReadRows

            ' Any unparseable date aborts the import before anything is deleted. The function's
            ' default return value, False, is what the caller receives.
            Try
                impdate = CDate(LogDateString)
            Catch
                MsgBox("There is an error in the data format in the eLog.txt file.", MsgBoxStyle.Critical, "Data format error")
                mysr.Close()
                Exit Function
            End Try

            ' -- is this date after the appointed import date?
            If CDate(LogDateString) >= CDate(datImpDate) Then
                ' 0 serves as the "not found yet" marker. firstlogID ends as the ID of the first
                ' line meeting the date, and that is the line where the second pass starts
                ' collecting.
                If firstlogID = 0 Then
                    firstlogID = GetString(line, 1) ' -- the log number of the first entry on or after the import date
                End If
                logcount += 1
            End If
            Dim ct As Long
            ' Field 1 is converted implicitly to Long, which is allowed under Option Strict Off. A
            ' non-numeric ID raises an exception out of this function, since it has no error
            ' handler of its own.
            ct = GetString(line, 1)
            ' -- track the highest log ID
            If ct > maxlogsID Then maxlogsID = ct
        Loop
        missingHeader = "[END]"
        GoTo TestHdrError

ReadRows:
        mysr.Close() : mysr = Nothing

        ' -- Create an array for the records of each table to be imported
        ReDim acrows(acount)
        ReDim comrows(bcount)
        ReDim copilotrows(ccount)
        ReDim logrows(logcount)
        ReDim biflogrows(bifcount)

        mysr = New StreamReader(strPath)
        mysr.ReadLine()
        mysr.ReadLine()

        ccountrows = 1
        ' Reads exactly acount lines. acount counted everything between the two headers, so the
        ' next line should be [eLog_Commanders].
        While ccountrows <> acount + 1
            line = mysr.ReadLine
            acrows(ccountrows) = line
            ccountrows += 1
        End While

        line = mysr.ReadLine()
        ' Confirms the line counts line up with the section boundaries before any data is deleted.
        If line <> "[eLog_Commanders]" Then
            MsgBox("There is a formatting error in the eLog.txt file", MsgBoxStyle.Critical, "txt Format error.")
            mysr.Close()
            Return False
        End If

        ccountrows = 1
        While ccountrows <> bcount + 1
            line = mysr.ReadLine
            comrows(ccountrows) = line
            ccountrows += 1
        End While

        line = mysr.ReadLine()
        If line <> "[eLog_CoPilots]" Then
            MsgBox("There is a formatting error in the eLog.txt file", MsgBoxStyle.Critical, "txt Format error.")
            mysr.Close()
            Return False
        End If

        ccountrows = 1
        While ccountrows <> ccount + 1
            line = mysr.ReadLine
            copilotrows(ccountrows) = line
            ccountrows += 1
        End While

        line = mysr.ReadLine()
        If line <> "[eLog_BIF]" Then
            MsgBox("There is a formatting error in the eLog.txt file", MsgBoxStyle.Critical, "txt Format error.")
            mysr.Close()
            Return False
        End If

        ccountrows = 1
        While ccountrows <> bifcount + 1
            line = mysr.ReadLine
            biflogrows(ccountrows) = line
            ccountrows += 1
        End While

        line = mysr.ReadLine()
        If line <> "[eLog_Logtxt]" Then  ' check to see if correct header
            MsgBox("There is a formatting error in the eLog.txt file", MsgBoxStyle.Critical, "txt Format error.")
            mysr.Close()
            Return False
        End If

        startfound = 0
        ccountrows = 1
        ' Until the line whose ID equals firstlogID is seen, ccountrows stays at 1, so earlier
        ' entries keep overwriting logrows(1). From that line on, the index advances, and logrows
        ' ends up holding the logcount entries from the import date onward. This relies on
        ' Backup's date order.
        While ccountrows <> logcount + 1
            line = mysr.ReadLine()
            logrows(ccountrows) = line

            ' -- test for correct start index
            If firstlogID = CLng(GetString(line, 1)) Then
                startfound = 1
            End If
            If startfound = 1 Then
                ccountrows += 1
            End If

        End While
        mysr.Close() : mysr = Nothing

        ' This confirmation is the last point where the database is still untouched. Answering No
        ' returns False with nothing deleted.
        msg = "Data import process will take a while. Do you want to continue?"
        style = MsgBoxStyle.YesNo
        ' Example title: 120 log entries plus 5 aircraft, 10 commanders, 8 co-pilots and 2 BIF
        ' lines gives "120 eLog Entries (145 Total records)".
        title = logcount & " eLog Entries (" & (acount + bcount + ccount + logcount + bifcount) & " Total records)"
        responses = MsgBox(msg, style, title)
        If responses = MsgBoxResult.No Then
            Exit Function
        End If

        ' -- Existing logbook data from the import date onward is deleted.
        DeleteAllData(datImpDate)

        ' -- imports data from text file into existing tables
        For ccountrows = 1 To acount
            line = acrows(ccountrows)
            regnI = GetString(line, 1)
            manI = GetString(line, 2)
            typI = GetString(line, 3)
            clsI = GetString(line, 4)
            engI = GetString(line, 5)
            multiI = GetString(line, 6)
            trI = GetString(line, 7)
            twI = GetString(line, 8)
            arcI = GetString(line, 9)
            ' line is cleared so that a short aircraft line cannot leave values behind in line.
            ' The field variables themselves are overwritten on each pass.
            line = Nothing

            ' OleDb binds "?" placeholders by position and ignores the @ names. The AddWithValue
            ' calls must therefore stay in the same order as the column list.
            strInsert = " INSERT INTO tblAircraft (strRegistration, strMake, strType, strClass, strEngine, blnMulti, blnRetractable, blnTailwheel, blnArchive) " & _
                "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)"

            Try
                Dim cmdaddaircraft As OleDb.OleDbCommand = New OleDb.OleDbCommand(strInsert, cn)
                With cmdaddaircraft.Parameters
                    ' If() replaces Nothing from GetString (empty source line) with an empty
                    ' string, because AddWithValue cannot infer a type from Nothing.
                    .AddWithValue("@regn", If(regnI, ""))
                    .AddWithValue("@make", If(manI, ""))
                    .AddWithValue("@type", If(typI, ""))
                    .AddWithValue("@class", If(clsI, ""))
                    .AddWithValue("@engine", If(engI, ""))
                    .AddWithValue("@multi", multiI)
                    .AddWithValue("@retract", trI)
                    .AddWithValue("@tailwheel", twI)
                    .AddWithValue("@archive", arcI)
                End With
                cmdaddaircraft.ExecuteNonQuery()
                cmdaddaircraft = Nothing
            Catch
            End Try

        Next

        ' Commander lines map fields 1 to 4 to name, phone, notes and archive flag. arcI is shared
        ' with the aircraft loop and reassigned on each line.
        For ccountrows = 1 To bcount
            line = comrows(ccountrows)
            commander = GetString(line, 1)
            tel2 = GetString(line, 2)
            commandernotes = GetString(line, 3)
            arcI = GetString(line, 4)
            line = Nothing

            strInsert = " INSERT INTO tblCommanders (strName, strTel, strNotes, blnArchive) " & _
                "VALUES (?, ?, ?, ?)"

            Try
                Dim cmdaddcommander As OleDb.OleDbCommand = New OleDb.OleDbCommand(strInsert, cn)
                With cmdaddcommander.Parameters
                    .AddWithValue("@name", If(commander, ""))
                    .AddWithValue("@tel", If(tel2, ""))
                    .AddWithValue("@notes", If(commandernotes, ""))
                    .AddWithValue("@archive", arcI)
                End With
                cmdaddcommander.ExecuteNonQuery()
                cmdaddcommander = Nothing
            Catch
            End Try

        Next

        For ccountrows = 1 To ccount
            line = copilotrows(ccountrows)
            copilot = GetString(line, 1)
            tel = GetString(line, 2)
            copilotnotes = GetString(line, 3)
            arcI = GetString(line, 4)
            line = Nothing

            strInsert = " INSERT INTO tblCoPilots (strName, strTel, strNotes, blnArchive) " & _
                "VALUES (?, ?, ?, ?)"

            Try
                Dim cmdaddcopilot As OleDb.OleDbCommand = New OleDb.OleDbCommand(strInsert, cn)
                With cmdaddcopilot.Parameters
                    .AddWithValue("@name", If(copilot, ""))
                    .AddWithValue("@tel", If(tel, ""))
                    .AddWithValue("@notes", If(copilotnotes, ""))
                    .AddWithValue("@archive", arcI)
                End With
                cmdaddcopilot.ExecuteNonQuery()
                cmdaddcopilot = Nothing
            Catch
            End Try

            ' Each co-pilot is written a second time into tblIMP_CoPilots, whose phone column is
            ' strPhone rather than strTel. A failure there is swallowed separately from the
            ' tblCoPilots insert.
            strInsert = " INSERT INTO tblIMP_CoPilots (strName, strPhone, strNotes, blnArchive) " & _
                "VALUES (?, ?, ?, ?)"

            Try
                Dim cmdImpCopilot As OleDb.OleDbCommand = New OleDb.OleDbCommand(strInsert, cn)
                With cmdImpCopilot.Parameters
                    .AddWithValue("@name", If(copilot, ""))
                    .AddWithValue("@phone", If(tel, ""))
                    .AddWithValue("@notes", If(copilotnotes, ""))
                    .AddWithValue("@archive", arcI)
                End With
                cmdImpCopilot.ExecuteNonQuery()
                cmdImpCopilot = Nothing
            Catch
            End Try

        Next

        For ccountrows = 1 To bifcount
            line = biflogrows(ccountrows)

            intReg = GetString(line, 1)
            ' The date is parsed and re-formatted as day, short month name and year. The string is
            ' then passed as the parameter value, and the provider converts it for datDate.
            bifdateF = CDate(GetString(line, 2)).ToString("dd MMM yyyy") ' -- convert text to a normal readable date
            typBIF = GetString(line, 3)
            clsBIF = GetString(line, 4)
            multiBIF = GetString(line, 5)
            trBIF = GetString(line, 6)
            twBIF = GetString(line, 7)
            engBIF = GetString(line, 8)
            ' Fields 9 to 23 use CDbl without a fallback. Backup always writes a number in them,
            ' because its accumulators default to 0.
            BI_P1_day_SE = CDbl(GetString(line, 9))
            BI_Dual_day_SE = CDbl(GetString(line, 10))
            BI_P1_night_SE = CDbl(GetString(line, 11))
            BI_Dual_night_SE = CDbl(GetString(line, 12))
            BI_P1_day_ME = CDbl(GetString(line, 13))
            BI_P2_day_ME = CDbl(GetString(line, 14))
            BI_P3_day_ME = CDbl(GetString(line, 15))
            BI_Dual_day_ME = CDbl(GetString(line, 16))
            BI_P1_night_ME = CDbl(GetString(line, 17))
            BI_P2_night_ME = CDbl(GetString(line, 18))
            BI_P3_night_ME = CDbl(GetString(line, 19))
            BI_Dual_night_ME = CDbl(GetString(line, 20))
            BI_Simulator = CDbl(GetString(line, 21))
            BI_IFR = CDbl(GetString(line, 22))
            BI_Instructor = CDbl(GetString(line, 23))

            ' Older files lack fields 24 to 29. For them these six totals stay at 0, since each is
            ' assigned only in this branch and starts at 0.
            If MultiACTXT = True Then
                BI_P2_day_SE = CDbl(GetString(line, 24))
                BI_Picus_day_SE = CDbl(GetString(line, 25))
                BI_P2_night_SE = CDbl(GetString(line, 26))
                BI_Picus_night_SE = CDbl(GetString(line, 27))
                BI_Picus_day_ME = CDbl(GetString(line, 28))
                BI_Picus_night_ME = CDbl(GetString(line, 29))
            End If
            line = Nothing

            ' In this column list strEngine comes sixth, before blnRetract and blnTailwheel. That
            ' is why the engine parameter is added before the retract and tailwheel parameters
            ' below.
            strInsert = "INSERT INTO tblBIF (intReg, datDate, strType, strClass, blnMulti, strEngine, blnRetract, blnTailwheel, BI_P1_day_SE, BI_Dual_day_SE, BI_P1_night_SE, BI_Dual_night_SE, BI_P1_day_ME, BI_P2_day_ME, BI_P3_day_ME, BI_Dual_day_ME, BI_P1_Night_ME, BI_P2_Night_ME, BI_P3_Night_ME, BI_Dual_Night_ME, BI_Simulator, BI_IFR, BI_Instructor, BI_P2_day_SE, BI_Picus_day_SE, BI_P2_night_SE, BI_Picus_night_SE, BI_Picus_day_ME, BI_Picus_night_ME ) VALUES " & _
                "(?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"

            Try
                Dim cmdincBIF As OleDb.OleDbCommand = New OleDb.OleDbCommand(strInsert, cn)
                With cmdincBIF.Parameters
                    .AddWithValue("@intReg", intReg)
                    .AddWithValue("@datDate", If(bifdateF, ""))
                    .AddWithValue("@type", If(typBIF, ""))
                    .AddWithValue("@class", If(clsBIF, ""))
                    .AddWithValue("@multi", multiBIF)
                    .AddWithValue("@engine", If(engBIF, ""))
                    .AddWithValue("@retract", trBIF)
                    .AddWithValue("@tailwheel", twBIF)
                    .AddWithValue("@p1daySE", BI_P1_day_SE)
                    .AddWithValue("@dualdaySE", BI_Dual_day_SE)
                    .AddWithValue("@p1nightSE", BI_P1_night_SE)
                    .AddWithValue("@dualnightSE", BI_Dual_night_SE)
                    .AddWithValue("@p1dayME", BI_P1_day_ME)
                    .AddWithValue("@p2dayME", BI_P2_day_ME)
                    .AddWithValue("@p3dayME", BI_P3_day_ME)
                    .AddWithValue("@dualdayME", BI_Dual_day_ME)
                    .AddWithValue("@p1nightME", BI_P1_night_ME)
                    .AddWithValue("@p2nightME", BI_P2_night_ME)
                    .AddWithValue("@p3nightME", BI_P3_night_ME)
                    .AddWithValue("@dualnightME", BI_Dual_night_ME)
                    .AddWithValue("@sim", BI_Simulator)
                    .AddWithValue("@ifr", BI_IFR)
                    .AddWithValue("@inst", BI_Instructor)
                    .AddWithValue("@p2daySE", BI_P2_day_SE)
                    .AddWithValue("@picusdaySE", BI_Picus_day_SE)
                    .AddWithValue("@p2nightSE", BI_P2_night_SE)
                    .AddWithValue("@picusnightSE", BI_Picus_night_SE)
                    .AddWithValue("@picusdayME", BI_Picus_day_ME)
                    .AddWithValue("@picusnightME", BI_Picus_night_ME)
                End With
                cmdincBIF.ExecuteNonQuery()
                cmdincBIF = Nothing
            Catch
            End Try

        Next

        ' -- imports log data from text file into the log table
        Dim cmdAdd As OleDb.OleDbCommand = New OleDb.OleDbCommand("SELECT * FROM tblLogtxt", cn)
        da = New OleDb.OleDbDataAdapter(cmdAdd)
        cmdBuilder = New OleDb.OleDbCommandBuilder(da)
        ds = New DataSet()
        da.Fill(ds, "tblLogtxt")

        ' -- populate the entries from the array into the table
        For index = 1 To logcount
            line = logrows(index)
            dr = ds.Tables("tblLogtxt").NewRow

            dr("datDate") = CDate(GetString(line, 2)).ToString("dd MMM yyyy")

            dr("strRegistration") = GetString(line, 3)
            dr("strCapacity") = GetString(line, 4)
            dr("strCommander") = GetString(line, 5)
            ' An empty co-pilot field leaves the column at its default instead of storing an empty
            ' string.
            If GetString(line, 6) <> "" Then dr("strCoPilot") = GetString(line, 6)
            dr("strRoute") = GetString(line, 7)
            dr("dblFltTime") = Cdblz(GetString(line, 8))

            ' Newer files carry the day and night totals directly in fields 31 and 32. Older ones
            ' need them rebuilt from the capacity splits.
            If MultiACTXT = True Then
                ' -- transfer data into total used fields
                dr("dblDayFlt") = Cdblz(GetString(line, 31))
                dr("dblNightFlt") = Cdblz(GetString(line, 32))
            Else
                ' The day total sums the P1 and dual single-engine fields and the four
                ' multi-engine day fields. For example, 1.2 P1 SE plus 0.5 P2 ME gives a dblDayFlt
                ' of 1.7.
                dr("dblDayFlt") = Cdblz(GetString(line, 9)) + _
                     Cdblz(GetString(line, 10)) + _
                     Cdblz(GetString(line, 13)) + _
                     Cdblz(GetString(line, 14)) + _
                     Cdblz(GetString(line, 15)) + _
                     Cdblz(GetString(line, 16))

                dr("dblNightFlt") = Cdblz(GetString(line, 11)) + _
                    Cdblz(GetString(line, 12)) + _
                    Cdblz(GetString(line, 17)) + _
                    Cdblz(GetString(line, 18)) + _
                    Cdblz(GetString(line, 19)) + _
                    Cdblz(GetString(line, 20))

            End If

            dr("dblSim") = Cdblz(GetString(line, 21))
            dr("dblIFRFlt") = Cdblz(GetString(line, 22))
            dr("dblInstructor") = Cdblz(GetString(line, 23))

            dr("intInstApps") = Cintz(GetString(line, 24))
            dr("intDayLdg") = Cintz(GetString(line, 25))
            dr("intNightLdg") = Cintz(GetString(line, 26))

            dr("strAids") = GetString(line, 27)
            dr("strPlace") = GetString(line, 28)
            dr("strRemarks") = GetString(line, 29)
            ' Backup writes the pending flag as -1 or 0. Cintz turns it back into an integer, with
            ' an empty field becoming 0.
            dr("blnPending") = Cintz(GetString(line, 30))

            ds.Tables("tblLogtxt").Rows.Add(dr)
            dr = Nothing
            line = Nothing

        Next

        cmdAdd = Nothing : dr = Nothing

        Try
            ' Builds the INSERT command from the SELECT schema before Update runs, so any schema
            ' problem is raised inside this Try.
            cmdBuilder.GetInsertCommand()
            da.Update(ds, "tblLogtxt")
        Catch errorData As Exception
            MsgBox(errorData.Message)
            ' A failure here returns False after the reference tables have already been rebuilt
            ' and the old log entries deleted.
            Return False
        End Try

        da = Nothing : ds = Nothing

        ' -- correct the data issues thrown up by MULTIFLIGHT import
        strInsert = "UPDATE tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration " & _
            "SET tblLogtxt.strCapacity = 'P1' " & _
            "WHERE (((tblLogtxt.strCapacity)='P2') AND ((tblAircraft.blnMulti)=False));"
        sqlDB(strInsert)
        strInsert = "UPDATE tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration " & _
            "SET tblLogtxt.strCapacity = 'P1' " & _
            "WHERE (((tblLogtxt.strCapacity)='P3') AND ((tblAircraft.blnMulti)=False));"
        sqlDB(strInsert)
        ' Instructor capacity becomes P1 and P1/s becomes Dual. The two values the later checks
        ' see are therefore the only forms left in the table.
        strInsert = "UPDATE tblLogtxt SET tblLogtxt.strCapacity = 'P1' WHERE (((tblLogtxt.strCapacity)='Instructor'));"
        sqlDB(strInsert)
        strInsert = "UPDATE tblLogtxt SET tblLogtxt.strCapacity = 'Dual' WHERE (((tblLogtxt.strCapacity)='P1/s'));"
        sqlDB(strInsert)
        ' The housekeeping calls run only after a successful log update.
        HouseKeeping()
        BI_HouseKeeping()

        Return True

' Reached only through GoTo from the header scans. missingHeader names the section whose header
' was not found before a blank line or the end of the file.
TestHdrError:

        mysr.Close()
        MsgBox("The eLog.txt is incorrectly formatted.", MsgBoxStyle.Critical, " " & missingHeader & ":  error")
        Return False

    End Function

    ' --- Read data into new eLogbook from the previous database.
    Public Function basImportPreviousMDB() As Boolean

        Dim dblDayNight(,) As Double, varday As Double, varnight As Double, rows As Integer
        Dim j As Integer

        On Error GoTo Err_Handler

        ' -- only import into an empty database
        sql = "SELECT * FROM tblAircraft"
        ' Any existing row in any of the five target tables stops the import with False. This also
        ' stops a second run after a successful import.
        If RowCountsql(sql) <> 0 Then
            basImportPreviousMDB = False
            Exit Function
        End If
        sql = "SELECT * FROM tblCommanders"
        If RowCountsql(sql) <> 0 Then
            basImportPreviousMDB = False
            Exit Function
        End If
        sql = "SELECT * FROM tblCoPilots"
        If RowCountsql(sql) <> 0 Then
            basImportPreviousMDB = False
            Exit Function
        End If
        sql = "SELECT * FROM tblBIF"
        If RowCountsql(sql) <> 0 Then
            basImportPreviousMDB = False
            Exit Function
        End If
        ' -- Insert this to prevent the program re-importing data into the new database
        sql = "SELECT * FROM tblLogtxt"
        If RowCountsql(sql) <> 0 Then
            basImportPreviousMDB = False
            Exit Function
        End If

        ' --------------------------------------------------------------------------------------------------
        ' track down any eLogbook.mdb file which is in the software directory
        Dim path As String
        ' The old file is expected at this fixed path. If it is absent, the user browses for it
        ' and it is copied there.
        path = "C:\Program Files\eLogbook\eLogbook.mdb"

        If Not System.IO.File.Exists(path) Then
            Dim dlg As New OpenFileDialog()
            dlg.Title = "Browse for old eLogbook database file"
            dlg.Filter = "eLogbook.mdb|eLogbook.mdb"
            dlg.InitialDirectory = System.Windows.Forms.Application.StartupPath
            dlg.ShowDialog()
            path = dlg.FileName
            ' Cancelling the dialog leaves FileName empty and exits, returning the default False.
            If Len(path) = 0 Then Exit Function
            ' -- Ensure that the file directory still exists to receive an imported file
            If Not System.IO.Directory.Exists("C:\Program Files\eLogbook") Then
                System.IO.Directory.CreateDirectory("C:\Program Files\eLogbook")
            End If
            ' -- copy the file
            System.IO.File.Copy(path, "C:\Program Files\eLogbook\eLogbook.mdb")
        End If

        ' -- check to see whether a database file is in the software directory
        path = "C:\Program Files\eLogbook\eLogbook.mdb"

        ' The copy just made above is checked again here, so both the found and the browsed case
        ' meet at one place.
        If Not System.IO.File.Exists(path) Then
            MsgBox("Could not locate the old eLogbook database file.", MsgBoxStyle.Critical, "Data not found")
            Exit Function
        End If

        ' -- When a file can be seen then prepare to import previous eLogbook data

        Dim name As String, responses As MsgBoxResult, title As String, msg As String, style As MsgBoxStyle

        ' The owner name is read from the old admin table and shown so the user can confirm it is
        ' the right logbook.
        name = strDlookup("strOwner", "tblAdmin1", Nothing)
        title = "eLogbook data import"
        msg = "A previous eLogbook database, registered to " & name & " has been found." & vbNewLine & _
            "Do you want to import the data from the other eLogbook?"
        style = MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo
        responses = MsgBox(msg, style, title)
        If responses = vbNo Then Exit Function

        ' -- First update the required fields in  tblLogtxt1
        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.strCapacity = 'P1' WHERE tblLogtxt1.strCapacity<>'P1' AND (tblLogtxt1.P1_day_SE>0 OR tblLogtxt1.P1_Night_SE>0 OR tblLogtxt1.P1_day_ME>0 OR tblLogtxt1.P1_Night_ME>0);"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.strCapacity = 'Dual' WHERE tblLogtxt1.strCapacity<>'Dual' AND (tblLogtxt1.Dual_day_SE>0 OR tblLogtxt1.Dual_Night_SE>0 OR tblLogtxt1.Dual_day_ME>0 OR tblLogtxt1.Dual_Night_ME>0);"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.strCapacity = 'P2' WHERE tblLogtxt1.strCapacity<>'P2' AND (tblLogtxt1.P2_day_ME>0 OR tblLogtxt1.P2_Night_ME>0);"
        sqlDB(sql)

        ' The old table names the registration column strReg and the retract flag blnRetract. The
        ' new table calls them strRegistration and blnRetractable.
        sql = "INSERT INTO tblAircraft ( strRegistration, strMake, strType, strClass, strEngine, blnMulti, blnRetractable, blnTailwheel, blnArchive ) " & _
            "SELECT tblAircraft1.strReg, tblAircraft1.strMake, tblAircraft1.strType, tblAircraft1.strClass, tblAircraft1.strEngine, tblAircraft1.blnMulti, tblAircraft1.blnRetract, tblAircraft1.blnTailwheel, tblAircraft1.blnArchive " & _
            "FROM(tblAircraft1) ORDER BY tblAircraft1.strType;"
        sqlDB(sql)

        sql = "INSERT INTO tblCommanders ( strName, strTel, strNotes, blnArchive ) " & _
            "SELECT tblCommanders1.strName, tblCommanders1.strPhone, tblCommanders1.strNotes, tblCommanders1.blnArchive " & _
            "FROM tblCommanders1 ORDER BY tblCommanders1.strName;"
        sqlDB(sql)

        sql = "INSERT INTO tblCoPilots ( strName, strTel, strNotes, blnArchive ) " & _
            "SELECT tblCoPilots1.strName, tblCoPilots1.strPhone, tblCoPilots1.strNotes, tblCoPilots1.blnArchive " & _
            "FROM tblCoPilots1 ORDER BY tblCoPilots1.strName;"
        sqlDB(sql)

        ' Only the 23 older BIF columns are copied. The P2 SE and PICUS columns are left to their
        ' defaults in the new table.
        sql = "INSERT INTO tblBIF ( intReg, datDate, strType, strClass, blnMulti, blnRetract, blnTailwheel, strEngine, BI_P1_day_SE, BI_Dual_day_SE, BI_P1_night_SE, BI_Dual_night_SE, BI_P1_day_ME, BI_P2_day_ME, BI_P3_day_ME, BI_Dual_day_ME, BI_P1_night_ME, BI_P2_night_ME, BI_P3_night_ME, BI_Dual_night_ME, BI_Simulator, BI_IFR, BI_Instructor ) " & _
            "SELECT tblBIF1.intReg, tblBIF1.datDate, tblBIF1.strType, tblBIF1.strClass, tblBIF1.blnMulti, tblBIF1.blnRetract, tblBIF1.blnTailwheel, tblBIF1.strEngine, tblBIF1.BI_P1_day_SE, tblBIF1.BI_Dual_day_SE, tblBIF1.BI_P1_night_SE, tblBIF1.BI_Dual_night_SE, tblBIF1.BI_P1_day_ME, tblBIF1.BI_P2_day_ME, tblBIF1.BI_P3_day_ME, tblBIF1.BI_Dual_day_ME, tblBIF1.BI_P1_night_ME, tblBIF1.BI_P2_night_ME, tblBIF1.BI_P3_night_ME, tblBIF1.BI_Dual_night_ME, tblBIF1.BI_Simulator, tblBIF1.BI_IFR, tblBIF1.BI_Instructor " & _
            "FROM tblBIF1;"
        sqlDB(sql)

        ' -- insert 0 in all fields containing a Null value
        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.P1_day_SE = 0 WHERE (((tblLogtxt1.P1_day_SE) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.Dual_day_SE = 0 WHERE (((tblLogtxt1.Dual_day_SE) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.P1_night_SE = 0 WHERE (((tblLogtxt1.P1_night_SE) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.Dual_Night_SE = 0 WHERE (((tblLogtxt1.Dual_night_SE) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.P1_day_ME = 0 WHERE (((tblLogtxt1.P1_day_ME) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.P2_day_ME = 0 WHERE (((tblLogtxt1.P2_day_ME) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.P3_day_ME = 0 WHERE (((tblLogtxt1.P3_day_ME) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.Dual_day_ME = 0 WHERE (((tblLogtxt1.Dual_day_ME) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.P1_night_ME = 0 WHERE (((tblLogtxt1.P1_night_ME) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.P2_night_ME = 0 WHERE (((tblLogtxt1.P2_night_ME) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.P3_night_ME = 0 WHERE (((tblLogtxt1.P3_night_ME) Is Null));"
        sqlDB(sql)

        sql = "UPDATE tblLogtxt1 SET tblLogtxt1.Dual_Night_ME = 0 WHERE (((tblLogtxt1.Dual_night_ME) Is Null));"
        sqlDB(sql)

        ' -- calculate the "day" and "night" totals
        sql = "INSERT INTO tblLogtxt ( datDate, strCommander, strCoPilot, strCapacity, strRegistration, strRoute, dblFltTime, dblDayFlt, dblNightFlt, dblSim, dblIFRFlt, dblInstructor, intInstApps, intDayLdg, intNightLdg, strAids, strPlace, strRemarks, blnPending ) " & _
            "SELECT tblLogtxt1.datDate, tblLogtxt1.strCommander, tblLogtxt1.strCoPilot, tblLogtxt1.strCapacity, tblLogtxt1.strRegn, tblLogtxt1.strRte, tblLogtxt1.FltTime, Round(([p1_day_se])+([Dual_day_se])+([p1_day_me])+([p2_day_me])+([p3_day_me])+([dual_day_me]),2) AS [Day], ([p1_night_se])+([Dual_night_se])+([p1_night_me])+([p2_night_me])+([p3_night_me])+([dual_night_me]) AS Night, tblLogtxt1.Simulator, tblLogtxt1.IFR, tblLogtxt1.Instructor, tblLogtxt1.InstApps, tblLogtxt1.DayLdg, tblLogtxt1.NightLdg, tblLogtxt1.NavAids, tblLogtxt1.Place, tblLogtxt1.Remarks, tblLogtxt1.blnPending " & _
            "FROM tblLogtxt1 ORDER BY tblLogtxt1.datDate,tblLogtxt1.ID;"
        sqlDB(sql)

        ' A zero day or night total is stored as NULL rather than 0.
        sql = "UPDATE tblLogtxt SET tblLogtxt.dblDayFlt = Null WHERE (((tblLogtxt.dblDayFlt)=0));"
        sqlDB(sql)
        sql = "UPDATE tblLogtxt SET tblLogtxt.dblNightFlt = Null WHERE (((tblLogtxt.dblNightFlt)=0));"
        sqlDB(sql)

        ' Night was not rounded in the INSERT. This pass rounds it together with the other hour
        ' columns to 2 places.
        sql = "UPDATE tblLogtxt SET tblLogtxt.dblFltTime = Round([dblFltTime],2), tblLogtxt.dblDayFlt = Round([dblDayFlt],2), tblLogtxt.dblNightFlt = Round([dblNightFlt],2), tblLogtxt.dblInstructor = Round([dblInstructor],2), tblLogtxt.dblSim = Round([dblSim],2), tblLogtxt.dblIFRFlt = Round([dblIFRFlt],2);"
        sqlDB(sql)

        ' The new admin table is emptied so it ends with exactly the rows copied from tblAdmin1.
        sql = "DELETE * FROM tblAdmin"  ' Clean up first
        sqlDB(sql)

        sql = "INSERT INTO tblAdmin ( strOwner, strLicense, intSerial, lngUnique, blnRegistered ) " & _
            "SELECT tblAdmin1.strOwner, tblAdmin1.License, tblAdmin1.intSerial, tblAdmin1.lngUnique, tblAdmin1.blnRegistered " & _
            "FROM tblAdmin1;"
        sqlDB(sql)

        ' -- write the registration marker file
        If strDlookup("blnRegistered", "tblAdmin", Nothing) = "True" Then
            If Not System.IO.File.Exists("C:\Program Files\Windows.ini") Then
                Dim sw As StreamWriter
                sw = New StreamWriter("C:\Program Files\Windows.ini")
                sw.WriteLine("[Windows Initialisation]")
                sw.WriteLine("Do not delete this file")
                sw.WriteLine("[END]")
                sw.Close() : sw = Nothing
            End If
        End If

        ' -- transpose performance data
        sql = "SELECT * FROM tblLogtxt1 ORDER BY tblLogtxt1.datDate,tblLogtxt1.ID"
        Dim cmdLog As New OleDb.OleDbCommand(sql, cn)

        ' RowCount sizes the array before the reader opens. ReDim(rows, 1) gives rows+1 entries,
        ' each with a day slot 0 and a night slot 1.
        rows = RowCount(cmdLog)

        ReDim dblDayNight(rows, 1)

        Dim dataReader As OleDb.OleDbDataReader = cmdLog.ExecuteReader()

        Do While dataReader.Read()
            ' The Nzz results are summed over the same six day columns and six night columns as
            ' the INSERT, then rounded to 2 places. j counts from 0 in the query's date and ID
            ' order.
            varday = Nzz(dataReader("p1_day_se")) + Nzz(dataReader("Dual_day_se")) + Nzz(dataReader("p1_day_me")) + Nzz(dataReader("p2_day_me")) + Nzz(dataReader("p3_day_me")) + Nzz(dataReader("dual_day_me"))
            varnight = Nzz(dataReader("p1_Night_se")) + Nzz(dataReader("Dual_Night_se")) + Nzz(dataReader("p1_Night_me")) + Nzz(dataReader("p2_Night_me")) + Nzz(dataReader("p3_Night_me")) + Nzz(dataReader("dual_Night_me"))
            dblDayNight(j, 0) = Math.Round(varday, 2)
            dblDayNight(j, 1) = Math.Round(varnight, 2)
            j += 1
        Loop

        dataReader.Close()

        cmdLog = Nothing : dataReader = Nothing

        ' Instructor capacity is mapped to P1, as ImportData does after a text import.
        sql = "UPDATE tblLogtxt SET tblLogtxt.strCapacity = 'P1' WHERE tblLogtxt.strCapacity='Instructor';"
        sqlDB(sql)


        MsgBox("eLogbook data transferred and updated.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Import successfull")

        basImportPreviousMDB = True

        Exit Function

Resume_Err_Handler:

        Exit Function

' Any runtime error shows its description and leaves through Resume, so the return value stays at
' its default False. Earlier statements that already succeeded are not undone.
Err_Handler:

        MsgBox(Err.Description, MsgBoxStyle.Critical, "Import old eLogbook data")
        Resume Resume_Err_Handler

    End Function

    ''' <summary>
    ''' Returns field intField (counting from 1) of a " ^ "-separated line, trimmed. For "A ^ B ^
    ''' C", field 1 is "A" and field 2 is "B". The last field is returned once the scan reaches the
    ''' final character. An empty line returns Nothing.
    ''' </summary>
    Private Function GetString(ByVal strLine As String, ByVal intField As Integer) As String

        Dim count As Integer, m As Integer, index As Integer
        Dim iStrLen As Integer

        iStrLen = Len(strLine)
        index = 1
        For count = 1 To iStrLen
            If count = iStrLen Then
                ' At the last character, the field begins at index+1, skipping the space after the
                ' final caret, and runs to the end of the line. For "A ^ B ^ C", this gives "C".
                GetString = Trim(Mid(strLine, index + 1, count - index))
                Exit Function
            End If
            If Mid(strLine, count, 1) = "^" Or count = iStrLen Then
                m = m + 1
                If m = intField Then
                    ' The length count-index-1 stops before the space that precedes the caret, and
                    ' Trim removes the space that follows the previous caret.
                    GetString = Trim(Mid(strLine, index, count - index - 1))
                    Exit Function
                Else
                    ' The next field starts just after this caret. Any later field's text is
                    ' measured from this position.
                    index = count + 1
                End If
            End If
        Next count

    End Function

    ''' <summary>
    ''' Converts log text fields to Integer for ImportData. Empty or Nothing gives 0, and so does
    ''' text CInt cannot convert, through the error handler. CInt rounds halves to even, so "2.5"
    ''' gives 2.
    ''' </summary>
    Public Function Cintz(ByVal strValue As String) As Integer

        'Return 0 if Null, otherwise return Integer
        On Error GoTo Err_Handler

        If Len(strValue) = 0 Then
            Cintz = 0
        Else
            Cintz = CInt(strValue)
        End If

Exit_Cintz:
        Exit Function
Err_Handler:
        ' The error handler substitutes 0 for any unconvertible value, such as "abc" or a single
        ' space, instead of raising.
        Cintz = 0
        Exit Function
        Resume Exit_Cintz

    End Function

    ''' <summary>
    ''' Converts a numeric text field to Double for ImportData. Empty or Nothing gives 0, and text
    ''' CDbl cannot parse also gives 0 through the handler. For example, "1.7" gives 1.7 under a
    ''' culture that uses a dot as the decimal separator.
    ''' </summary>
    Public Function Cdblz(ByVal strValue As String) As Double
        'Return 0 if Null, otherwise return Double
        On Error GoTo Err_Handler

        If Len(strValue) = 0 Then
            Cdblz = 0
        Else
            Cdblz = CDbl(strValue)
        End If

Exit_Cdblz:
        Exit Function

Err_Handler:
        Cdblz = 0
        Exit Function
        Resume Exit_Cdblz

    End Function


End Module
