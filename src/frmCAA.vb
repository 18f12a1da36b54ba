' Shows and prints a licence-renewal summary of logged flying hours for the pilot record held in
' tblAdmin. On load, bindCAA copies the first tblAdmin row into the text boxes. CreateDataset then
' writes the editable fields back with fnSaveDataToTable and runs one aggregate query per figure
' against tblLogtxt, and Preview lists the resulting figures. The form-level dbset holds the
' one-row tblCAA table that CreateDataset builds and that Preview, Print and frmReports read, so
' it must be rebuilt before any of them sees edits. Date boxes are filled from calendar controls
' as dd MMM yyyy text, the same text that IsDate, CDate and the SQL date literals consume.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
''' <summary>
''' With Option Strict Off, reader fields typed as Object can be assigned straight to Text
''' properties and DataRow cells; a DBNull in such an assignment then fails at run time rather than
''' at compile time, and bindCAA relies on that failure to detect missing setup details.
''' </summary>
Public Class frmCAA
    ''' <summary>
    ''' Holds the dataset from the latest CreateDataset run: one table, tblCAA, with at most one
    ''' row. It stays Nothing until CreateDataset reaches its New DataSet step, and each run
    ''' replaces it, so Preview, Print and frmReports only ever see what the most recent build
    ''' produced.
    ''' </summary>
    Dim dbset As DataSet

    ''' <summary>
    ''' Only runs the designer setup; all data loading waits for the Load event.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Dispatches on the pressed button by comparing references with the button fields. Both print
    ''' buttons share one path that rebuilds the dataset before opening frmReports, so the report
    ''' reflects the current text boxes; the two buttons differ only in the report name string they
    ''' pass along.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim strMsg As String
        Dim strReportName As String
        'Exit this form
        If e.Button Is btnExit Then
            Me.Close()
            'Print data to report Form
        ElseIf e.Button Is btnPrintIt Or e.Button Is btnPrint2 Then
            ' CreateDataset saves the edits and recomputes every hour figure; when it returns
            ' False no report opens, and the handler leaves after the message.
            If CreateDataset() Then
                ' The outer branch admits only these two buttons, so exactly one of these
                ' single-line Ifs sets the name.
                If e.Button Is btnPrintIt Then strReportName = "CAArenewal.1"
                If e.Button Is btnPrint2 Then strReportName = "CAArenewal.2"
                'Continue to print the report
                Dim mReport As New frmReports(dbset, strReportName)
                ' ShowDialog is modal, so this handler waits here until the report form closes.
                mReport.ShowDialog()
            Else
                MsgBox("There was an error creating the report data.", MsgBoxStyle.Critical, "Invalid data")
                Exit Sub
            End If
            'Display help information for this form
        ElseIf e.Button Is btnHelp Then
            ' Each form number is paired with a one-line description, and doubled CrLf pairs put
            ' each option in its own paragraph of the message box.
            strMsg = "There are two license renewal report options, 61-05.02 and 61-03.06" & ControlChars.CrLf & ControlChars.CrLf
            strMsg &= "61-05.02 (30 June 2008)" & ControlChars.CrLf
            strMsg &= "This is the old version of renewal form that has flight hours summaries included on the form" & ControlChars.CrLf & ControlChars.CrLf
            strMsg &= "61-03.06 (2 January 2008)" & ControlChars.CrLf
            strMsg &= "This is the new version of license renewal form - a six month summary report must accompany this report."
            MsgBox(strMsg, MsgBoxStyle.Information, "Which report is which")
        ElseIf e.Button Is btnSave Then
            ' The save path writes the boxes to tblAdmin, rereads the record so the boxes show the
            ' stored values in the standard date format, and then rebuilds and previews.
            ' CreateDataset calls fnSaveDataToTable again on its own, so the UPDATE runs twice for
            ' each click.
            fnSaveDataToTable()
            ' Every tblAdmin column is selected, but bindCAA looks only at the first row the
            ' reader returns.
            sql = "SELECT tblAdmin.* FROM tblAdmin"
            bindCAA(sql)
            CreateDataset()
            ' Preview runs whatever CreateDataset returned; after a failed build it shows the
            ' dataset as it stands.
            Preview()
        End If
    End Sub

    ''' <summary>
    ''' Loads the stored record, then builds and previews the figures. Any run-time error that
    ''' escapes the called methods lands at L1 and is shown under the form-load title, and Resume L0
    ''' ends the handler.
    ''' </summary>
    Private Sub frmCAA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo L1
        sql = "SELECT tblAdmin.* FROM tblAdmin"
        bindCAA(sql)
        ' Refused for want of a name or licence: nothing is totalled or saved over the details.
        If DialogResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' The build has to come first because Preview reads dbset, which exists only after
        ' CreateDataset has run.
        CreateDataset()
        Preview()
        ' Name and licence are locked because the UPDATE in fnSaveDataToTable never writes
        ' strOwner or strLicense, so edits there would be lost; the message in bindCAA sends the
        ' user to the Setup section for them.
        txtName.Enabled = False
        txtLicense.Enabled = False
L0:
        Exit Sub
L1:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Form load")
        ' Resume clears the error state and jumps to L0, so the handler exits normally instead of
        ' re-raising.
        Resume L0
    End Sub

    ''' <summary>
    ''' Copies the first row of the query result into the form's boxes. The owner and licence are
    ''' copied without a DBNull test, so a null in either fails the assignment as a type mismatch
    ''' and is reported as setup not done. Every other column is tested first, so a null there
    ''' leaves its box unchanged. Dates are written as dd MMM yyyy so that the later IsDate and
    ''' CDate calls can read them back.
    ''' </summary>
    Private Sub bindCAA(ByVal sql As String)
        Dim cmd As OleDbCommand
        Dim rst As OleDbDataReader

        On Error GoTo ErrorHandler
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        ' Read's result is not tested: when tblAdmin has no rows, the field access below raises,
        ' and the handler decides what to do from the error number.
        rst.Read()

        'Enter the details in the textboxes
        txtName.Text = rst("strOwner")
        txtLicense.Text = rst("strLicense")
        ' Reader values arrive as objects; CDate followed by ToString gives the display format no
        ' matter how the database holds the date.
        If Not IsDBNull(rst("datBirth")) Then datBirth.Text = CDate(rst("datBirth")).ToString("dd MMM yyyy")
        If Not IsDBNull(rst("strGender")) Then txtGender.Text = rst("strGender")
        If Not IsDBNull(rst("strID")) Then txtID.Text = rst("strID")
        If Not IsDBNull(rst("strNationality")) Then txtNationality.Text = rst("strNationality")
        If Not IsDBNull(rst("strPostal")) Then txtPostal.Text = rst("strPostal")
        If Not IsDBNull(rst("strPhysical")) Then txtResidential.Text = rst("strPhysical")
        If Not IsDBNull(rst("strTel")) Then txtTel.Text = rst("strTel")
        If Not IsDBNull(rst("stremail")) Then txtemail.Text = rst("stremail")
        If Not IsDBNull(rst("strInstructGrade")) Then txtInstructGrade.Text = rst("strInstructGrade")
        'Dates
        If Not IsDBNull(rst("datTest")) Then datTest.Text = CDate(rst("datTest")).ToString("dd MMM yyyy")
        If Not IsDBNull(rst("datMedical")) Then datMedical.Text = CDate(rst("datMedical")).ToString("dd MMM yyyy")
        If Not IsDBNull(rst("datApplication")) Then datApplication.Text = CDate(rst("datApplication")).ToString("dd MMM yyyy")
        If Not IsDBNull(rst("datPrevious")) Then datPreviousTest.Text = CDate(rst("datPrevious")).ToString("dd MMM yyyy")
        If Not IsDBNull(rst("datExpiry")) Then datExpiry.Text = CDate(rst("datExpiry")).ToString("dd MMM yyyy")
        If Not IsDBNull(rst("datIssued")) Then datIssued.Text = CDate(rst("datIssued")).ToString("dd MMM yyyy")

' The normal path falls through to this label too, so the reader is closed both after success and
' after a reported error.
ErrorExit:
        rst.Close()
        rst = Nothing
        Exit Sub
ErrorHandler:
        ' Error 5 (invalid procedure call) and error 13 (type mismatch) are treated as missing
        ' setup details. The form is marked Cancel and closed, and frmCAA_Load checks DialogResult
        ' as soon as this Sub returns.
        If Err.Number = 5 Or Err.Number = 13 Then
            MsgBox("You cannot run this report until you have entered your name and license number under the Setup section.", MsgBoxStyle.Critical, "User name not entered")
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            rst.Close()
            Exit Sub
        Else
            ' Any other error is only reported; control resumes at ErrorExit, so the form stays
            ' open with whatever boxes were filled before the failure.
            MsgBox(Err.Description & " : " & Err.Number, MsgBoxStyle.Critical, "Bind CAA report error")
        End If
        Resume ErrorExit
    End Sub

    ''' <summary>
    ''' Writes the editable boxes back to tblAdmin and returns True only after ExecuteNonQuery
    ''' completes. Blank date boxes first receive a fixed default, which is written into the box
    ''' itself. If any date box still fails IsDate, the function leaves before touching the database
    ''' and returns False without a message. A database error also returns False, after a message.
    ''' </summary>
    Private Function fnSaveDataToTable() As Boolean
        On Error GoTo ErrorHandler
        Dim datBorn As Date
        Dim datApply As Date
        Dim datTested As Date
        Dim datMed As Date
        Dim datExp As Date
        Dim datPrevious As Date
        Dim datIssue As Date

        Dim blnInvalidDate As Boolean

        Dim strID As String
        Dim strGender As String
        Dim strNationality As String
        Dim strPostal As String
        Dim strResidential As String
        Dim strTel As String
        Dim strEmail As String
        Dim strInstructGrade As String
        Dim cmd As OleDbCommand

        ' The default goes into the Text property rather than a local, so the visible box, the
        ' CDate calls below and CreateDataset all read the same value.
        If Len(datIssued.Text) = 0 Then datIssued.Text = "01 Jan 2000"
        If Len(datBirth.Text) = 0 Then datBirth.Text = "01 Jan 2000"
        If Len(datApplication.Text) = 0 Then datApplication.Text = "01 Jan 2000"
        If Len(datMedical.Text) = 0 Then datMedical.Text = "01 Jan 2000"
        If Len(datTest.Text) = 0 Then datTest.Text = "01 Jan 2000"
        If Len(datPreviousTest.Text) = 0 Then datPreviousTest.Text = "01 Jan 2000"
        If Len(datExpiry.Text) = 0 Then datExpiry.Text = "01 Jan 2000"

        ' All seven checks run before the decision, so blnInvalidDate ends True if any one box
        ' fails; a single box holding text such as "soon" blocks the whole save.
        If Not IsDate(datIssued.Text) Then blnInvalidDate = True
        If Not IsDate(datBirth.Text) Then blnInvalidDate = True
        If Not IsDate(datApplication.Text) Then blnInvalidDate = True
        If Not IsDate(datMedical.Text) Then blnInvalidDate = True
        If Not IsDate(datTest.Text) Then blnInvalidDate = True
        If Not IsDate(datPreviousTest.Text) Then blnInvalidDate = True
        If Not IsDate(datExpiry.Text) Then blnInvalidDate = True

        ' Leaving here returns the Boolean default, False, and writes nothing.
        If blnInvalidDate Then
            Exit Function
        End If

        'Assign values to variables
        strID = txtID.Text
        strNationality = txtNationality.Text
        strGender = txtGender.Text
        strPostal = txtPostal.Text
        strResidential = txtResidential.Text
        strEmail = txtemail.Text
        strTel = txtTel.Text
        datBorn = CDate(datBirth.Text)

        strInstructGrade = txtInstructGrade.Text
        datApply = CDate(datApplication.Text)
        datTested = CDate(datTest.Text)
        datMed = CDate(datMedical.Text)
        datPrevious = CDate(datPreviousTest.Text)
        datExp = CDate(datExpiry.Text)
        datIssue = CDate(datIssued.Text)

        ' OleDb binds ? placeholders by position and ignores the names given to the parameters
        ' below. The Add calls must therefore stay in exactly the order of the SET list, or values
        ' land in the wrong columns or fail a type conversion. The statement has no WHERE clause,
        ' so it writes these values to every row of tblAdmin.
        sql = "UPDATE tblAdmin SET tblAdmin.strID = ?" _
        & ", tblAdmin.strGender = ?" _
        & ", tblAdmin.datBirth = ?" _
        & ", tblAdmin.strNationality = ?" _
        & ", tblAdmin.strPostal = ?" _
        & ", tblAdmin.strPhysical = ?" _
        & ", tblAdmin.stremail = ?" _
        & ", tblAdmin.strTel = ?" _
        & ", tblAdmin.datApplication = ?" _
        & " , tblAdmin.datTest = ?" _
        & ", tblAdmin.datMedical = ?" _
        & ", tblAdmin.datExpiry = ?" _
        & ", tblAdmin.datPrevious = ?" _
        & " , tblAdmin.strInstructGrade = ?" _
        & ", tblAdmin.datIssued = ?"
        cmd = New OleDbCommand(sql, cn)
        ' Text boxes are passed as given, so an empty box is stored as an empty string rather than
        ' a null.
        cmd.Parameters.Add("@strID", OleDbType.VarWChar).Value = strID
        cmd.Parameters.Add("@strGender", OleDbType.VarWChar).Value = strGender
        ' Date parameters carry the CDate results, so the database receives typed dates rather
        ' than the display text.
        cmd.Parameters.Add("@datBirth", OleDbType.Date).Value = datBorn
        cmd.Parameters.Add("@strNationality", OleDbType.VarWChar).Value = strNationality
        cmd.Parameters.Add("@strPostal", OleDbType.VarWChar).Value = strPostal
        cmd.Parameters.Add("@strPhysical", OleDbType.VarWChar).Value = strResidential
        cmd.Parameters.Add("@stremail", OleDbType.VarWChar).Value = strEmail
        cmd.Parameters.Add("@strTel", OleDbType.VarWChar).Value = strTel
        cmd.Parameters.Add("@datApplication", OleDbType.Date).Value = datApply
        cmd.Parameters.Add("@datTest", OleDbType.Date).Value = datTested
        cmd.Parameters.Add("@datMedical", OleDbType.Date).Value = datMed
        cmd.Parameters.Add("@datExpiry", OleDbType.Date).Value = datExp
        cmd.Parameters.Add("@datPrevious", OleDbType.Date).Value = datPrevious
        cmd.Parameters.Add("@strInstructGrade", OleDbType.VarWChar).Value = strInstructGrade
        cmd.Parameters.Add("@datIssued", OleDbType.Date).Value = datIssue
        cmd.ExecuteNonQuery()
        cmd = Nothing
        ' True is set only after ExecuteNonQuery returns, so an exception during the update leaves
        ' the function False through the handler.
        fnSaveDataToTable = True

ExitClean:
        Exit Function
ErrorHandler:
        MsgBox(Err.Description & " : " & Err.Number, MsgBoxStyle.Critical, "SaveDataToTable")
        ' Explicitly False here, and Resume clears the error before the function exits through
        ' ExitClean.
        fnSaveDataToTable = False
        Resume ExitClean
    End Function

    ''' <summary>
    ''' Saves the boxes, then builds dbset with one tblCAA row holding the personal details and
    ''' every hour figure. Each figure comes from its own aggregate query on tblLogtxt, which is
    ''' opened, read once and closed before the next one runs. The queries fall into three groups:
    ''' the six months up to the application date, the twelve months up to it, and every entry ever
    ''' logged. Returns True only when every step completes; the first error jumps to the handler,
    ''' which leaves the result False.
    ''' </summary>
    Private Function CreateDataset() As Boolean
        On Error GoTo ErrorHandler

        Dim datApply As Date
        Dim datTested As Date
        Dim datMed As Date
        Dim datSixth As Date
        Dim datBorn As Date
        Dim datDOB As Date
        Dim datIssue As Date
        Dim datTwelfth As Date
        Dim datExp As Date
        Dim datPrevious As Date

        ' Every hour variable is Double, so the fractional hours the sums return are kept through
        ' rounding and addition.
        Dim lngTotal As Double

        'Six month rows
        Dim lngTotal6th As Double
        Dim lngP16th As Double
        Dim lngP26th As Double
        Dim lngP36th As Double
        Dim lngPicus6th As Double
        Dim lngDual6th As Double
        Dim lngIFR6th As Double
        Dim lngInstruct6th As Double
        Dim lng6FSTD As Double
        Dim lngIFRP16th As Double
        Dim lngIFRPicus6th As Double
        Dim lngIFRP26th As Double
        Dim lngIFRP36th As Double
        Dim lngIFRDual6th As Double
        Dim lngIFRFSTD6 As Double
        Dim lngFSTDP16 As Double
        Dim lngFSTDPicus6 As Double
        Dim lngFSTDP26 As Double
        Dim lngFSTDP36 As Double
        Dim lngFSTDDual6 As Double
        Dim lngFSTD6 As Double

        'Twelve month rows
        Dim lng12th As Double
        Dim lngIFR12th As Double
        Dim lngInstruct12th As Double
        Dim lngP112th As Double
        Dim lngP212th As Double
        Dim lngP312th As Double
        Dim lngPicus12th As Double
        Dim lngDual12th As Double
        Dim lngFSTD12th As Double
        Dim lngAcftInstruct As Double
        Dim lngFSTDInstruct As Double

        'Totals
        Dim lngP1 As Double
        Dim lngP2 As Double
        Dim lngDual As Double
        Dim lngInstruct As Double
        Dim lngIFR As Double
        Dim lngFSTD As Double
        Dim lngPicus As Double

        Dim strYear As String
        Dim strDate As String
        Dim strName As String
        Dim strLicense As String
        Dim strGender As String
        Dim strID As String
        Dim strNationality As String
        Dim strPhysical As String
        Dim strPostal As String
        Dim strTel As String
        Dim strEmail As String
        Dim strInstructGrade As String

        Dim cmd As OleDbCommand
        Dim rst As OleDbDataReader
        Dim DT As DataTable
        Dim DW As DataRow

        'Update the database first
        fnSaveDataToTable()
        sql = "None"

        'For six month hours
        If IsDate(datApplication.Text) Then
            datApply = CDate(datApplication.Text)
        Else
            datApply = CDate("1 Jan 2004")
            sql = "Application date"
        End If

        If IsDate(datMedical.Text) Then
            datMed = CDate(datMedical.Text)
        Else
            datMed = CDate("1 Jan 2004")
            sql = "Medical date"
        End If

        If IsDate(datBirth.Text) Then
            datBorn = CDate(datBirth.Text)
        Else
            datBorn = CDate("1 Jan 2004")
            sql = "Birth date"
        End If

        If IsDate(datTest.Text) Then
            datTested = CDate(datTest.Text)
        Else
            datTested = CDate("1 Jan 2004")
            sql = "Flight test date"
        End If

        ' The six-month window starts six calendar months before the application date. DateAdd
        ' keeps the day of the month where it can and clamps it otherwise: an application on the
        ' 31st of a month whose counterpart six months earlier has 30 days starts the window on
        ' the 30th.
        datSixth = DateAdd(DateInterval.Month, -6, datApply)

        ' strYear holds the start of the window and is reassigned before the twelve-month queries;
        ' strDate, the end, stays the same for both windows.
        strYear = datSixth.ToString("dd MMM yyyy")
        strDate = datApply.ToString("dd MMM yyyy")

        'Six month hours P1
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='P1'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        ' SUM over no matching rows yields a null; the value goes through Nzz before being rounded
        ' to one decimal.
        lngP16th = Nzz(rst("SumOfdblFltTime"))
        lngP16th = Math.Round(lngP16th, 1)
        ' Each reader is closed before the next command runs on the same connection, because an
        ' OleDb connection allows only one open reader at a time; dropping a Close makes the next
        ' ExecuteReader fail.
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Six month hours Dual
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='Dual'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngDual6th = Nzz(rst("SumOfdblFltTime"))
        lngDual6th = Math.Round(lngDual6th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Six month hours P2
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='P2'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngP26th = Nzz(rst("SumOfdblFltTime"))
        lngP26th = Math.Round(lngP26th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Six month hours P3
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='P3'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngP36th = Nzz(rst("SumOfdblFltTime"))
        lngP36th = Math.Round(lngP36th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        ' P3 time is reported under P2. Both sums are rounded first and then added, so 0.04 h of
        ' P2 and 0.04 h of P3 give 0.0 + 0.0 = 0.0, not the 0.1 that one combined sum of 0.08
        ' would round to.
        lngP26th = lngP26th + lngP36th

        'Six month hours IFR
        sql = "SELECT Sum(tblLogtxt.dblIFRFlt) AS SumOfIFR FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "#)) AND (((tblLogtxt.datDate)<=#" & strDate & "#))"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngIFR6th = Nzz(rst("SumOfIFR"))
        lngIFR6th = Math.Round(lngIFR6th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'total six month hours
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfTime FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "#)) AND (((tblLogtxt.datDate)<=#" & strDate & "#))"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngTotal6th = Nzz(rst("SumOfTime"))
        lngTotal6th = Math.Round(lngTotal6th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Six month hours Picus
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='Picus'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngPicus6th = Nzz(rst("SumOfdblFltTime"))
        lngPicus6th = Math.Round(lngPicus6th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'FSTD six month
        sql = "SELECT Sum(tblLogtxt.dblSim) AS SumOfdblSim FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lng6FSTD = Nzz(rst("SumOfdblSim"))
        lng6FSTD = Math.Round(lng6FSTD, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Six month instructor
        sql = "SELECT Sum(tblLogtxt.dblInstructor) AS SumOfdblInstruct FROM(tblLogtxt) WHERE tblLogtxt.datDate > #" & strYear & "# And tblLogtxt.datDate <= #" & strDate & "#;"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngInstruct6th = Nzz(rst("SumOfdblInstruct"))
        lngInstruct6th = Math.Round(lngInstruct6th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Six month hours IFR P1
        sql = "SELECT Sum(tblLogtxt.dblIFRFlt) AS SumOfdblIFR FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='P1'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngIFRP16th = Nzz(rst("SumOfdblIFR"))
        lngIFRP16th = Math.Round(lngIFRP16th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Six month hours IFR Picus
        sql = "SELECT Sum(tblLogtxt.dblIFRFlt) AS SumOfdblIFR FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='Picus'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngIFRPicus6th = Nzz(rst("SumOfdblIFR"))
        lngIFRPicus6th = Math.Round(lngIFRPicus6th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Six month hours IFR P2
        sql = "SELECT Sum(tblLogtxt.dblIFRFlt) AS SumOfdblIFR FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='P2'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngIFRP26th = Nzz(rst("SumOfdblIFR"))
        lngIFRP26th = Math.Round(lngIFRP26th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Six month hours IFR P3
        sql = "SELECT Sum(tblLogtxt.dblIFRFlt) AS SumOfdblIFR FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='P3'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngIFRP36th = Nzz(rst("SumOfdblIFR"))
        lngIFRP36th = Math.Round(lngIFRP36th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        lngIFRP26th = lngIFRP26th + lngIFRP36th

        'Six month hours IFR Dual
        sql = "SELECT Sum(tblLogtxt.dblIFRFlt) AS SumOfdblIFR FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='Dual'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngIFRDual6th = Nzz(rst("SumOfdblIFR"))
        lngIFRDual6th = Math.Round(lngIFRDual6th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'six month IFR FSTD
        sql = "SELECT Sum(tblLogtxt.dblIFRFlt) AS SumOfdblIFRFlt FROM(tblLogtxt) WHERE (tblLogtxt.datDate >#" & strYear & "# And tblLogtxt.datDate <=#" & strDate & "#) AND (tblLogtxt.dblSim > 0);"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngIFRFSTD6 = Nzz(rst("SumOfdblIFRFlt"))
        lngIFRFSTD6 = Math.Round(lngIFRFSTD6, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'FSTD six month P1
        sql = "SELECT Sum(tblLogtxt.dblSim) AS SumOfdblSim FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='P1'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngFSTDP16 = Nzz(rst("SumOfdblSim"))
        lngFSTDP16 = Math.Round(lngFSTDP16, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'FSTD six month Picus
        sql = "SELECT Sum(tblLogtxt.dblSim) AS SumOfdblSim FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='Picus'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngFSTDPicus6 = Nzz(rst("SumOfdblSim"))
        lngFSTDPicus6 = Math.Round(lngFSTDPicus6, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'FSTD six month P2
        sql = "SELECT Sum(tblLogtxt.dblSim) AS SumOfdblSim FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='P2'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngFSTDP26 = Nzz(rst("SumOfdblSim"))
        lngFSTDP26 = Math.Round(lngFSTDP26, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'FSTD six month P3
        sql = "SELECT Sum(tblLogtxt.dblSim) AS SumOfdblSim FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='P3'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngFSTDP36 = Nzz(rst("SumOfdblSim"))
        lngFSTDP36 = Math.Round(lngFSTDP36, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        ' FSTD time under P3 is added to the P2 figure after rounding, in the same way as flight
        ' and IFR time.
        lngFSTDP26 = lngFSTDP26 + lngFSTDP36

        'FSTD six month dual
        sql = "SELECT Sum(tblLogtxt.dblSim) AS SumOfdblSim FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='Dual'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngFSTDDual6 = Nzz(rst("SumOfdblSim"))
        lngFSTDDual6 = Math.Round(lngFSTDDual6, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'six month FSTD
        sql = "SELECT Sum(tblLogtxt.dblSim) AS SumOfdblSim FROM(tblLogtxt) WHERE tblLogtxt.datDate >#" & strYear & "# And tblLogtxt.datDate <=#" & strDate & "#;"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngFSTD6 = Nzz(rst("SumOfdblSim"))
        lngFSTD6 = Math.Round(lngFSTD6, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'For twelve month hours
        datTwelfth = DateAdd(DateInterval.Month, -12, datApply)

        strYear = datTwelfth.ToString("dd MMM yyyy")

        'Twelve month hours P1
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='P1'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngP112th = Nzz(rst("SumOfdblFltTime"))
        lngP112th = Math.Round(lngP112th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Twelve month hours Dual
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='Dual'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngDual12th = Nzz(rst("SumOfdblFltTime"))
        lngDual12th = Math.Round(lngDual12th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Twelve month hours P2
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='P2'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngP212th = Nzz(rst("SumOfdblFltTime"))
        lngP212th = Math.Round(lngP212th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Twelve month hours P3
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='P3'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngP312th = Nzz(rst("SumOfdblFltTime"))
        lngP312th = Math.Round(lngP312th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        lngP212th = lngP212th + lngP312th

        'total twelve month hours
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE tblLogtxt.datDate >#" & strYear & "# And tblLogtxt.datDate <=#" & strDate & "#;"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lng12th = Nzz(rst("SumOfdblFltTime"))
        lng12th = Math.Round(lng12th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Twelve month hours Picus
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE (((tblLogtxt.datDate)>#" & strYear & "# And (tblLogtxt.datDate)<=#" & strDate & "#) AND ((tblLogtxt.strCapacity)='Picus'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngPicus12th = Nzz(rst("SumOfdblFltTime"))
        lngPicus12th = Math.Round(lngPicus12th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Twelve month instructor
        sql = "SELECT Sum(tblLogtxt.dblInstructor) AS SumOfdblInstruct FROM(tblLogtxt) WHERE tblLogtxt.datDate > #" & strYear & "# And tblLogtxt.datDate <= #" & strDate & "#;"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngInstruct12th = Nzz(rst("SumOfdblInstruct"))
        lngInstruct12th = Math.Round(lngInstruct12th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Twelve month hours IFR
        sql = "SELECT Sum(tblLogtxt.dblIFRFlt) AS SumOfdblInstruct FROM(tblLogtxt) WHERE tblLogtxt.datDate > #" & strYear & "# And tblLogtxt.datDate <= #" & strDate & "#;"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngIFR12th = Nzz(rst("SumOfdblInstruct"))
        lngIFR12th = Math.Round(lngIFR12th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'FSTD twelve month
        sql = "SELECT Sum(tblLogtxt.dblSim) AS SumOfdblInstruct FROM(tblLogtxt) WHERE tblLogtxt.datDate > #" & strYear & "# And tblLogtxt.datDate <= #" & strDate & "#;"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngFSTD12th = Nzz(rst("SumOfdblInstruct"))
        lngFSTD12th = Math.Round(lngFSTD12th, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Aircraft twelve month instructional
        sql = "SELECT Sum(tblLogtxt.dblInstructor) AS SumOfdblInstruct FROM tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration WHERE (tblLogtxt.datDate > #" & strYear & "# And tblLogtxt.datDate <= #" & strDate & "#) AND (tblAircraft.strClass <> 'Simulator');"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngAcftInstruct = Nzz(rst("SumOfdblInstruct"))
        lngAcftInstruct = Math.Round(lngAcftInstruct, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'FSTD twelve month instructional
        sql = "SELECT Sum(tblLogtxt.dblInstructor) AS SumOfdblInstruct FROM tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration WHERE (tblLogtxt.datDate > #" & strYear & "# And tblLogtxt.datDate <= #" & strDate & "#) AND (tblAircraft.strClass = 'Simulator');"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngFSTDInstruct = Nzz(rst("SumOfdblInstruct"))
        lngFSTDInstruct = Math.Round(lngFSTDInstruct, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Get total P1
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE (((tblLogtxt.strCapacity)='P1'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngP1 = Nzz(rst("SumOfdblFltTime"))
        lngP1 = Math.Round(lngP1, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Get total P2
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE tblLogtxt.strCapacity = 'P2' OR tblLogtxt.strCapacity = 'P3';"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngP2 = Nzz(rst("SumOfdblFltTime"))
        lngP2 = Math.Round(lngP2, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Get total dual
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE (((tblLogtxt.strCapacity)='Dual'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngDual = Nzz(rst("SumOfdblFltTime"))
        lngDual = Math.Round(lngDual, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Get total instructor
        sql = "SELECT Sum(tblLogtxt.dblInstructor) AS SumOfdblFltTime FROM(tblLogtxt);"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngInstruct = Nzz(rst("SumOfdblFltTime"))
        lngInstruct = Math.Round(lngInstruct, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Get total IFR
        sql = "SELECT Sum(tblLogtxt.dblIFRFlt) AS SumOfdblFltTime FROM(tblLogtxt);"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngIFR = Nzz(rst("SumOfdblFltTime"))
        lngIFR = Math.Round(lngIFR, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Get total FSTD
        sql = "SELECT Sum(tblLogtxt.dblSim) AS SumOfdblFltTime FROM(tblLogtxt);"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngFSTD = Nzz(rst("SumOfdblFltTime"))
        lngFSTD = Math.Round(lngFSTD, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Get total Picus
        sql = "SELECT Sum(tblLogtxt.dblFltTime) AS SumOfdblFltTime FROM(tblLogtxt) WHERE (((tblLogtxt.strCapacity)='Picus'));"
        cmd = New OleDbCommand(sql, cn)
        rst = cmd.ExecuteReader
        rst.Read()
        lngPicus = Nzz(rst("SumOfdblFltTime"))
        lngPicus = Math.Round(lngPicus, 1)
        rst.Close()
        rst = Nothing
        cmd = Nothing

        'Get total for CAA form
        lngTotal = Math.Round(CDbl(TotaliseHrs(True)), 1)

        'Create new dataset
        dbset = New DataSet

        ' Every tblCAA column is added without a type, so each one holds strings: the hour figures
        ' are stored already formatted by FormatNumber, and the dates as dd MMM yyyy text.
        dbset.Tables.Add("tblCAA")
        DT = dbset.Tables("tblCAA")

        DT.Columns.Add("strOwner")
        DT.Columns.Add("strLicense")
        DT.Columns.Add("strID")
        DT.Columns.Add("strNationality")
        DT.Columns.Add("strGender")
        DT.Columns.Add("strPostal")
        DT.Columns.Add("strPhysical")
        DT.Columns.Add("strEmail")
        DT.Columns.Add("strTel")
        DT.Columns.Add("datBirth")
        DT.Columns.Add("datApplication")
        DT.Columns.Add("datTest")
        DT.Columns.Add("datPrevious")
        DT.Columns.Add("datExpiry")
        DT.Columns.Add("datMedical")
        DT.Columns.Add("strInstructGrade")

        'Six month hours
        DT.Columns.Add("dblSixMonthTotal")
        DT.Columns.Add("dblSixMonthP1")
        DT.Columns.Add("dblSixMonthPicus")
        DT.Columns.Add("dblSixMonthP2")
        DT.Columns.Add("dblSixMonthDual")
        DT.Columns.Add("dblSixMonthIFR")
        DT.Columns.Add("dblSixMonthFSTD")
        DT.Columns.Add("dblSixMonthInstruct")

        'Twelve month hours
        DT.Columns.Add("dblTwelveMonthTotal")
        DT.Columns.Add("dblTwelveMonthP1")
        DT.Columns.Add("dblTwelveMonthPicus")
        DT.Columns.Add("dblTwelveMonthP2")
        DT.Columns.Add("dblTwelveMonthDual")
        DT.Columns.Add("dblTwelveMonthIFR")
        DT.Columns.Add("dblTwelveMonthFSTD")
        DT.Columns.Add("dblTWelveMonthInstruct")

        'Columns for six month summary form
        DT.Columns.Add("dblSixMonthIFR_P1")
        DT.Columns.Add("dblSixMonthIFR_Picus")
        DT.Columns.Add("dblSixMonthIFR_P2")
        DT.Columns.Add("dblSixMonthIFR_Dual")
        DT.Columns.Add("dblSixMonthIFR_FSTD")

        DT.Columns.Add("dblSixMonthFSTD_Total")
        DT.Columns.Add("dblSixMonthFSTD_P1")
        DT.Columns.Add("dblSixMonthFSTD_Picus")
        DT.Columns.Add("dblSixMonthFSTD_P2")
        DT.Columns.Add("dblSixMonthFSTD_DUal")
        DT.Columns.Add("dblSixMonthFSTD_FSTD")

        DT.Columns.Add("dblTwelveMonthInstructAcft")
        DT.Columns.Add("dblTwelveMonthInstructFSTD")

        DT.Columns.Add("dblTotal")
        DT.Columns.Add("dblTotalP1")
        DT.Columns.Add("dblTotalPicus")
        DT.Columns.Add("dblTotalP2")
        DT.Columns.Add("dblTotalDual")
        DT.Columns.Add("dblTotalIFR")
        DT.Columns.Add("dblTotalFSTD")
        DT.Columns.Add("dblTotalInstruct")

        ' The boxes are read again after the queries. Each CDate here has no IsDate guard, so a
        ' box holding non-date text raises and sends control to the handler after dbset has been
        ' replaced but before its row is added.
        strID = txtID.Text
        strNationality = txtNationality.Text
        strGender = txtGender.Text
        strPostal = txtPostal.Text
        strPhysical = txtResidential.Text
        strEmail = txtemail.Text
        strTel = txtTel.Text
        datDOB = CDate(datBirth.Text)
        strName = txtName.Text
        strLicense = txtLicense.Text
        strInstructGrade = txtInstructGrade.Text
        datApply = CDate(datApplication.Text)
        datTested = CDate(datTest.Text)
        datMed = CDate(datMedical.Text)
        datPrevious = CDate(datPreviousTest.Text)
        datExp = CDate(datExpiry.Text)
        datIssue = CDate(datIssued.Text)

        'Create a datarow
        DW = DT.NewRow

        DW("strOwner") = strName
        DW("strLicense") = strLicense
        DW("strID") = strID
        DW("strNationality") = strNationality
        DW("strGender") = strGender
        DW("strPostal") = strPostal
        DW("strPhysical") = strPhysical
        DW("strEmail") = strEmail
        DW("strTel") = strTel
        DW("datBirth") = datBorn.ToString("dd MMM yyyy")
        DW("datApplication") = datApply.ToString("dd MMM yyyy")
        DW("datTest") = datTested.ToString("dd MMM yyyy")
        DW("datMedical") = datMed.ToString("dd MMM yyyy")
        DW("datPrevious") = datPrevious.ToString("dd MMM yyyy")
        DW("datExpiry") = datExp.ToString("dd MMM yyyy")
        DW("strInstructGrade") = strInstructGrade
        'Six month hours
        DW("dblSixMonthTotal") = FormatNumber(lngTotal6th)
        DW("dblSixMonthP1") = FormatNumber(lngP16th)
        DW("dblSixMonthPicus") = FormatNumber(lngPicus6th)
        DW("dblSixMonthP2") = FormatNumber(lngP26th)
        DW("dblSixMonthDual") = FormatNumber(lngDual6th)
        DW("dblSixMonthIFR") = FormatNumber(lngIFR6th)
        DW("dblSixMonthFSTD") = FormatNumber(lng6FSTD)
        DW("dblSixMonthInstruct") = FormatNumber(lngInstruct6th)

        'Twelve month hours
        DW("dblTwelveMonthTotal") = FormatNumber(lng12th)
        DW("dblTwelveMonthP1") = FormatNumber(lngP112th)
        DW("dblTwelveMonthPicus") = FormatNumber(lngPicus12th)
        DW("dblTwelveMonthP2") = FormatNumber(lngP212th)
        DW("dblTwelveMonthDual") = FormatNumber(lngDual12th)
        DW("dblTwelveMonthIFR") = FormatNumber(lngIFR12th)
        DW("dblTwelveMonthFSTD") = FormatNumber(lngFSTD12th)
        DW("dblTwelveMonthInstruct") = FormatNumber(lngInstruct12th)

        'Totals
        DW("dblTotal") = FormatNumber(lngTotal)
        DW("dblTotalP1") = FormatNumber(lngP1)
        DW("dblTotalP2") = FormatNumber(lngP2)
        DW("dblTotalDual") = FormatNumber(lngDual)

        'IFR six
        DW("dblSixMonthIFR_P1") = FormatNumber(lngIFRP16th)
        DW("dblSixMonthIFR_Picus") = FormatNumber(lngIFRPicus6th)
        DW("dblSixMonthIFR_P2") = FormatNumber(lngIFRP26th)
        DW("dblSixMonthIFR_Dual") = FormatNumber(lngIFRDual6th)
        DW("dblSixMonthIFR_FSTD") = FormatNumber(lngIFRFSTD6)

        'FSTD six
        DW("dblSixMonthFSTD_P1") = FormatNumber(lngFSTDP16)
        DW("dblSixMonthFSTD_Picus") = FormatNumber(lngFSTDPicus6)
        DW("dblSixMonthFSTD_P2") = FormatNumber(lngFSTDP26)
        DW("dblSixMonthFSTD_DUal") = FormatNumber(lngFSTDDual6)
        DW("dblSixMonthFSTD_FSTD") = FormatNumber(lngFSTD6)

        'Twelve month instructional aircraft and FSTD
        DW("dblTwelveMonthInstructAcft") = FormatNumber(lngAcftInstruct)
        DW("dblTwelveMonthInstructFSTD") = FormatNumber(lngFSTDInstruct)

        'Totals
        DW("dblTotalPicus") = FormatNumber(lngPicus)
        DW("dblTotalFSTD") = FormatNumber(lngFSTD)
        DW("dblTotalIFR") = FormatNumber(lngIFR)
        DW("dblTotalInstruct") = FormatNumber(lngInstruct)

        ' The row is added only after every cell is set; an error before this line leaves tblCAA
        ' with no rows, and Preview then shows only its column headings.
        DT.Rows.Add(DW)

        ' The print button is looked up by its key and enabled again on each successful pass
        ' through this point.
        ToolBar1.Buttons("btnPrintIt").Enabled = True

        wSchema(dbset, "eLogbook61Schema.xsd")

        CreateDataset = True
ExitClean:
        Exit Function
ErrorHandler:
        MsgBox(Err.Description & " : " & Err.Number, MsgBoxStyle.Critical, "CAA License renewal")
        Resume ExitClean
    End Function

    ''' <summary>
    ''' Lists the dataset's figures in two controls. The list box receives the application date, and
    ''' the list view receives label and hour pairs in three blocks (all time, six months and twelve
    ''' months) separated by blank rows. It reads only dbset, so it must run after CreateDataset.
    ''' </summary>
    Private Sub Preview()
        Dim Item As ListViewItem
        Dim drw As DataRow
        Dim colItem As ListViewItem.ListViewSubItem

        On Error GoTo ErrorHandler

        lstBox1.Items.Clear()
        lstBox1.Refresh()

        ' When the application box is blank or not a date, the Sub returns with the list box
        ' already cleared but the list view still showing its previous contents.
        If Len(datApplication.Text) = 0 Then Exit Sub

        If Not IsDate(datApplication.Text) Then Exit Sub

        For Each drw In dbset.Tables("tblCAA").Rows
            lstBox1.Items.Add("Application date: " & drw("datApplication").ToString)
        Next drw
        lstBox1.Refresh()

        ' ListView.Clear removes the columns as well as the items, so both columns are added back
        ' before any rows.
        lstView.Clear()

        lstView.Columns.Add("Description", 90, HorizontalAlignment.Left)
        lstView.Columns.Add("Hours", 85, HorizontalAlignment.Left)

        lstView.FullRowSelect = False
        lstView.View = View.Details

        ' One pass per table row; with the single row CreateDataset adds, this produces one set of
        ' blocks.
        For Each drw In dbset.Tables("tblCAA").Rows

            Item = New ListViewItem("Total hours:")
            colItem = New ListViewItem.ListViewSubItem
            ' Cells are read as text and passed through fmtHrs, which appends .0 when the text
            ' does not already end in a dot and one digit.
            colItem.Text = fmtHrs(drw("dblTotal").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("P1:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblTotalP1").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("Picus:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblTotalPicus").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("P2:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblTotalP2").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("Dual:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblTotalDual").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("FSTD:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblTotalFSTD").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("IFR:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblTotalIFR").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("Instructor:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblTotalInstruct").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            'Six months

            Item = New ListViewItem("")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = ""
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            ' Section heading row, with an empty value cell so the two columns stay aligned.
            Item = New ListViewItem("Last 6 months:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = ""
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("P1:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblSixMonthP1").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("Picus:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblSixMonthPicus").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("P2:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblSixMonthP2").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("Dual:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblSixMonthDual").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("FSTD:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblSixMonthFSTD").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("IFR:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblSixMonthIFR").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("Instructor:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblSixMonthInstruct").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            'Twelve months

            Item = New ListViewItem("")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = ""
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("Last 12 months:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = ""
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("P1:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblTwelveMonthP1").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("P2:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblTwelveMonthP2").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("Dual:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblTwelveMonthDual").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("FSTD:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblTwelveMonthFSTD").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("IFR:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblTwelveMonthIFR").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = New ListViewItem("Instructor:")
            colItem = New ListViewItem.ListViewSubItem
            colItem.Text = fmtHrs(drw("dblTwelveMonthInstruct").ToString)
            Item.SubItems.Add(colItem)
            lstView.Items.Add(Item)

            Item = Nothing
            colItem = Nothing

        Next drw

ErrorExit:
        Exit Sub

' An error such as a dbset that was never built lands here; the message is shown, and the list
' view keeps whatever rows were added before the failure.
ErrorHandler:
        MsgBox(Err.Description & " : " & Err.Number, MsgBoxStyle.Critical, "Preview CAA license form")
        Resume ErrorExit
    End Sub

    ''' <summary>
    ''' Prints the tblCAA table directly through rptLicence rather than through frmReports: it asks
    ''' for a printer, binds the table, forces A4 paper and prints one collated copy of pages 1 to
    ''' 3.
    ''' </summary>
    Private Sub Print()
        Dim objRpt As rptLicence
        Dim pDlg As PrintDialog
        Dim strPrinter As String

        On Error GoTo ErrorHandler

        pDlg = New PrintDialog
        pDlg.ShowDialog()

        strPrinter = pDlg.PrinterSettings.PrinterName
        ' The dialog's result is not consulted; only an empty printer name stops the print.
        If Len(strPrinter) = 0 Then Exit Sub

        'Do the printing
        objRpt = New rptLicence
        objRpt.SetDataSource(dbset.Tables("tblCAA"))

        objRpt.PrintOptions.PrinterName = strPrinter
        objRpt.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
        ' The arguments are the number of copies, collation, first page and last page.
        objRpt.PrintToPrinter(1, True, 1, 3)

ErrorExit:
        Exit Sub

ErrorHandler:
        MsgBox(Err.Description & " : " & Err.Number, MsgBoxStyle.Critical, "Print CAA license form")
        Resume ErrorExit
    End Sub

    ''' <summary>
    ''' Each calendar writes its value into its date box in the same dd MMM yyyy form used
    ''' everywhere else in this form, so the text parses again with IsDate and CDate.
    ''' </summary>
    Private Sub Cal1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cal1.ValueChanged
        datApplication.Text = Cal1.Value.ToString("dd MMM yyyy")
    End Sub

    Private Sub Cal2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cal2.ValueChanged
        datTest.Text = Cal2.Value.ToString("dd MMM yyyy")
    End Sub

    ''' <summary>
    ''' Cal3 feeds the birth date box; txtID_TextChanged sets Cal3, so an ID entry reaches datBirth
    ''' through this handler.
    ''' </summary>
    Private Sub Cal3_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cal3.ValueChanged
        datBirth.Text = Cal3.Value.ToString("dd MMM yyyy")
    End Sub

    Private Sub Cal4_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cal4.ValueChanged
        datMedical.Text = Cal4.Value.ToString("dd MMM yyyy")
    End Sub

    ''' <summary>
    ''' Reads a six-character ID as yymmdd and moves the birth calendar to that date. For example,
    ''' 850312 becomes "12 03 1985", which is parsed using the current culture's day and month
    ''' order; the calendar changes, and its handler writes the birth box. The century is always 19.
    ''' Any length other than six, or text that does not parse, leaves the calendar alone.
    ''' </summary>
    Private Sub txtID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.TextChanged
        Dim strDate As String
        Dim strID As String

        If Len(txtID.Text) < 6 Then Exit Sub
        strID = txtID.Text
        If Len(strID) <> 6 Then Exit Sub

        ' The parts are taken from the right two characters (day), the middle two (month) and the
        ' left two (year), joined by spaces.
        strDate = Strings.Right(strID, 2) & " " & Mid(strID, 3, 2) & " 19" & Strings.Left(strID, 2)
        If Not IsDate(strDate) Then Exit Sub

        Cal3.Value = CDate(strDate)
    End Sub

    ''' <summary>
    ''' Makes an hour string end in a dot and one digit: an empty string stays empty, "5" becomes
    ''' "5.0", "12" becomes "12.0", and "12.3" is returned unchanged because its second-to-last
    ''' character is the dot. Only that one position is checked, so any other text gains .0.
    ''' </summary>
    Private Function fmtHrs(ByVal strValue As String) As String
        On Error GoTo ErrorHandler
        'Will ensure that the string format ends in .? where ? is a number.
        If Len(strValue) = 0 Then
            fmtHrs = strValue
            Exit Function
        End If

        ' Length one needs its own branch because the Mid call below would then start at position
        ' 0, which Mid rejects.
        If Len(strValue) = 1 Then
            fmtHrs = strValue & ".0"
            Exit Function
        End If

        ' Mid at Len - 1 takes the second-to-last character, the place a dot occupies when one
        ' decimal digit follows it.
        If Mid(strValue, Len(strValue) - 1, 1) <> "." Then
            strValue = strValue & ".0"
        End If

        fmtHrs = strValue

ErrorExit:
        Exit Function

ErrorHandler:
        MsgBox(Err.Description & " : " & Err.Number, MsgBoxStyle.Critical, "Format hours")
        Resume ErrorExit
    End Function

    Private Sub datApplication_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles datApplication.TextChanged

    End Sub

    Private Sub datTest_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles datTest.TextChanged

    End Sub

    Private Sub datBirth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles datBirth.TextChanged

    End Sub

    Private Sub datMedical_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles datMedical.TextChanged

    End Sub

    ''' <summary>
    ''' Cal5 feeds the previous-test box, which is saved to tblAdmin and copied into tblCAA but not
    ''' listed by Preview.
    ''' </summary>
    Private Sub Cal5_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cal5.ValueChanged
        datPreviousTest.Text = Cal5.Value.ToString("dd MMM yyyy")
    End Sub

    ''' <summary>
    ''' Cal6 feeds the expiry box; like the previous-test date, it is saved and copied into tblCAA
    ''' but not listed by Preview.
    ''' </summary>
    Private Sub Cal6_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cal6.ValueChanged
        datExpiry.Text = Cal6.Value.ToString("dd MMM yyyy")
    End Sub


    Private Sub datPreviousTest_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles datPreviousTest.TextChanged

    End Sub

    Private Sub datExpiry_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles datExpiry.TextChanged

    End Sub


    ''' <summary>
    ''' The issued date is saved to tblAdmin but is not one of the tblCAA columns, so it reaches
    ''' neither the preview nor the dataset.
    ''' </summary>
    Private Sub Cal7_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cal7.ValueChanged
        datIssued.Text = Cal7.Value.ToString("dd MMM yyyy")
    End Sub
End Class
