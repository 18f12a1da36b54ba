''' <summary>
''' Shows one of several Crystal Reports layouts in the viewer xTal. The layout is chosen by the
''' report name given to the constructor and filled from a table of the caller's DataSet. For
''' "Logbook" and "Period", the layout also depends on P2, P3 and Picus flags derived from tblBIF
''' and tblLogtxt through cn. The load handler and the export branch each recompute these flags in
''' their own locals, so both copies must change together. The toolbar prints, refreshes, pages,
''' exports to PDF or Word, closes, or opens a zoom menu, and errors in either handler end in a
''' message box.
''' </summary>
Public Class frmReports
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Caller's DataSet. Reports bind to its tables "tblReport_Logbook", "tblPeriod" or "tblCAA" by
    ''' name, so the matching table must be present under exactly that name.
    ''' </summary>
    Dim dbset As DataSet
    ''' <summary>
    ''' Report name, matched as an exact string against the branches in the load and export code. A
    ''' name that matches none leaves the viewer without a report source.
    ''' </summary>
    Dim strReport As String

    ''' <summary>
    ''' Both values are only stored here. No query or report runs until the form loads, which is
    ''' when the DataSet's report tables are first read.
    ''' </summary>
    Public Sub New(ByVal dbDataset As DataSet, ByVal strReportName As String)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        dbset = dbDataset
        strReport = strReportName
    End Sub

    ''' <summary>
    ''' Sizes the viewer, works out the role flags when the report needs them, then builds the
    ''' matching report object and hands it to xTal. Any error jumps to ErrorHandler and shows its
    ''' text, and the form still appears, possibly without a report.
    ''' </summary>
    Private Sub frmReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler
        Dim p2 As Integer
        Dim p3 As Integer
        Dim picus As Integer
        Dim picusME As Integer

        Dim blnP2 As Boolean
        Dim blnP3 As Boolean
        Dim blnPicus As Boolean
        Me.Text = "eLogbook reports"

        ' Fills the client width and leaves a 55-pixel band above the viewer. With a form height
        ' of 600, the viewer is 500 tall and spans y=55 to 555.
        xTal.Height = Me.Height - 100
        xTal.Width = Me.ClientSize.Width
        xTal.Left = 0
        xTal.Top = 55

        ' The flag queries run only for these two names, because only their layouts vary by role.
        ' The CAA and endorsement reports have one layout each.
        If strReport = "Logbook" Or strReport = "Period" Then


            sql = "SELECT tblBIF.BI_P2_day_SE, tblBIF.BI_P2_night_SE, tblBIF.BI_Picus_day_SE, tblBIF.BI_Picus_night_SE, tblBIF.BI_P3_day_ME, tblBIF.BI_P3_night_ME, tblBIF.BI_Picus_day_ME, tblBIF.BI_Picus_night_ME FROM tblBIF;"

            Dim OleDbCommand As New OleDb.OleDbCommand(sql, cn)
            Dim OleDbDataReader As OleDb.OleDbDataReader = OleDbCommand.ExecuteReader

            ' Each once-guard (p2 = 0 and so on) lets the first row with a non-null day or night
            ' value set its flag, and later rows cannot clear it. Example: if the P3 columns read
            ' null/null on the first two rows and 12/null on the third, blnP3 becomes True on the
            ' third row.
            While OleDbDataReader.Read
                If Not IsDBNull((OleDbDataReader.Item("BI_P2_day_SE"))) Or Not IsDBNull((OleDbDataReader.Item("BI_P2_night_SE"))) Then
                    If p2 = 0 Then
                        p2 = 1
                        blnP2 = True
                    End If
                End If
                If Not IsDBNull((OleDbDataReader.Item("BI_P3_day_ME"))) Or Not IsDBNull((OleDbDataReader.Item("BI_P3_night_ME"))) Then
                    If p3 = 0 Then
                        p3 = 1
                        blnP3 = True
                    End If
                End If
                If Not IsDBNull((OleDbDataReader.Item("BI_Picus_day_SE"))) Or Not IsDBNull((OleDbDataReader.Item("BI_Picus_night_SE"))) Then
                    If picus = 0 Then
                        picus = 1
                        blnPicus = True
                    End If
                End If
                ' Multi-engine Picus hours set blnPicus just as single-engine ones do, so either
                ' kind selects the Picus career layout.
                If Not IsDBNull((OleDbDataReader.Item("BI_Picus_day_ME"))) Or Not IsDBNull((OleDbDataReader.Item("BI_Picus_night_ME"))) Then
                    blnPicus = True
                    If picusME = 0 Then
                        picusME = 1
                    End If
                End If
            End While
            OleDbDataReader.Close()
            OleDbCommand = Nothing
            p2 = 0
            p3 = 0
            picus = 0
            picusME = 0

            ' Adds to the P2 flag from logged flights: any returned row, meaning a P2 entry on an
            ' aircraft whose blnMulti is False, sets blnP2. The WHERE clause only returns rows
            ' whose strCapacity is 'P2', so the IsDBNull test never holds for them, and a flag
            ' already True stays True.
            sql = "SELECT tblLogtxt.strCapacity, tblAircraft.blnMulti FROM tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration WHERE (((tblLogtxt.strCapacity)='P2') AND ((tblAircraft.blnMulti)=False));"

            OleDbCommand = New OleDb.OleDbCommand(sql, cn)
            OleDbDataReader = OleDbCommand.ExecuteReader

            While OleDbDataReader.Read
                If IsDBNull((OleDbDataReader.Item("strCapacity"))) And blnP2 = False Then
                    blnP2 = False
                Else
                    blnP2 = True
                End If
            End While
            OleDbDataReader.Close()
            OleDbCommand = Nothing

            ' Same rule for P3, but without the aircraft join, so a P3 entry on any aircraft sets
            ' blnP3.
            sql = "SELECT tblLogtxt.strCapacity FROM tblLogtxt WHERE tblLogtxt.strCapacity = 'P3'"

            OleDbCommand = New OleDb.OleDbCommand(sql, cn)
            OleDbDataReader = OleDbCommand.ExecuteReader

            While OleDbDataReader.Read
                If IsDBNull((OleDbDataReader.Item("strCapacity"))) And blnP3 = False Then
                    blnP3 = False
                Else
                    blnP3 = True
                End If
            End While
            OleDbDataReader.Close()
            OleDbCommand = Nothing

            ' Same rule for Picus entries on any aircraft, adding to the flag already set from
            ' tblBIF.
            sql = "SELECT tblLogtxt.strCapacity FROM tblLogtxt WHERE tblLogtxt.strCapacity = 'Picus'"

            OleDbCommand = New OleDb.OleDbCommand(sql, cn)
            OleDbDataReader = OleDbCommand.ExecuteReader

            While OleDbDataReader.Read
                If IsDBNull((OleDbDataReader.Item("strCapacity"))) And blnPicus = False Then
                    blnPicus = False
                Else
                    blnPicus = True
                End If
            End While
            OleDbDataReader.Close()
            OleDbCommand = Nothing

        End If
        ' blnP3 alone picks between the two logbook layouts; the P2 and Picus flags do not affect
        ' the logbook.
        If strReport = "Logbook" Then
            If blnP3 Then
                Dim rptLogbook As New rptLogbook_P3
                rptLogbook.SetDataSource(dbset.Tables("tblReport_Logbook"))
                xTal.ReportSource = rptLogbook
            Else
                Dim rptLogbook As New rptLogbook
                rptLogbook.SetDataSource(dbset.Tables("tblReport_Logbook"))
                xTal.ReportSource = rptLogbook
            End If

        ElseIf strReport = "Period" Then
            ' The order gives P2 precedence. If both blnP2 and blnPicus are True, the P2
            ' single-engine career layout is used and Picus is ignored. With neither flag set, the
            ' plain career report shows.
            If blnP2 Then
                Dim rptPeriod As New rptCareer_P2_SE
                rptPeriod.SetDataSource(dbset.Tables("tblPeriod"))
                xTal.ReportSource = rptPeriod
            ElseIf blnPicus Then
                Dim rptPeriod As New rptCareer_Picus
                rptPeriod.SetDataSource(dbset.Tables("tblPeriod"))
                xTal.ReportSource = rptPeriod
            Else
                Dim rptPeriod As New rptCareer
                rptPeriod.SetDataSource(dbset.Tables("tblPeriod"))
                xTal.ReportSource = rptPeriod
            End If

        ElseIf strReport = "CAArenewal.1" Then
            ' Both renewal layouts bind to the same tblCAA table and differ only in the report
            ' class.
            Dim rptCaa12yearRenewal As New rptLicence
            rptCaa12yearRenewal.SetDataSource(dbset.Tables("tblCAA"))
            xTal.ReportSource = rptCaa12yearRenewal

        ElseIf strReport = "CAArenewal.2" Then
            Dim rptCaa12yearRenewal As New rptLicence22

            rptCaa12yearRenewal.SetDataSource(dbset.Tables("tblCAA"))
            xTal.ReportSource = rptCaa12yearRenewal

        ElseIf strReport = "CAArenewal_2" Then
            ' No SetDataSource call is made for this report or the endorsement report, so nothing
            ' from dbset is passed to them.
            Dim rptCAA As New rptCAApage2
            xTal.ReportSource = rptCAA

        ElseIf strReport = "Endorsement" Then
            Dim rptEndorsements As New rptEndorsement
            xTal.ReportSource = rptEndorsements

        End If

Exit_Label:
        Exit Sub

' Err.Description is shown, and Resume clears the error before leaving through Exit_Label, so the
' next run of the handler starts with no pending error.
ErrorHandler:
        MsgBox(Err.Description)
        Resume Exit_Label
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked button by reference. The role flags are local and start False on
    ''' every click, so export rebuilds them rather than reusing the ones from load.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        On Error GoTo ErrorHandler
        Dim blnP2 As Boolean
        Dim blnP3 As Boolean
        Dim blnPicus As Boolean

        If e.Button Is btnPrint Then
            xTal.PrintReport()

        ElseIf e.Button Is btnRefresh Then
            xTal.RefreshReport()
        ElseIf e.Button Is btnNext Then
            xTal.ShowNextPage()

        ElseIf e.Button Is btnPrevious Then
            xTal.ShowPreviousPage()

        ElseIf e.Button Is btnExport Then
            ' An OpenFileDialog with CheckFileExists off serves as the save picker, so a new file
            ' name is accepted. The dialog's return value is not read; a cancel leaves FileName
            ' empty, which the length test below catches.
            Dim dlgExport As New OpenFileDialog
            dlgExport.Filter = "Word files (.doc)|*.doc|Adobe files (.pdf)|*.pdf"
            dlgExport.Title = "Save eLogbook report to file"
            dlgExport.CheckFileExists = False
            dlgExport.ShowDialog()
            Dim strPath As String = dlgExport.FileName
            Dim crExportType As CrystalDecisions.Shared.ExportFormatType
            ' The format comes from the last three characters of the path only, not from the
            ' chosen filter. "log.pdf" or "log.Pdf" gives PDF output, while "log.doc", "log.rtf"
            ' or a name with no extension all give Word output.
            If Len(strPath) = 0 Then
                'No file path was selected above.
                Exit Sub
            ElseIf UCase(Strings.Right(strPath, 3)) = "PDF" Then
                'Output will be PDF.
                crExportType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
            Else
                'Output will be doc.
                crExportType = CrystalDecisions.Shared.ExportFormatType.WordForWindows
            End If

            ' Repeats the load handler's flag logic so the exported file uses the same layout the
            ' viewer shows. The tblBIF loop below tests for all-null columns instead of using
            ' once-guards, but reaches the same result.
            If strReport = "Logbook" Or strReport = "Period" Then


                sql = "SELECT tblBIF.BI_P2_day_SE, tblBIF.BI_P2_night_SE, tblBIF.BI_Picus_day_SE, tblBIF.BI_Picus_night_SE, tblBIF.BI_P3_day_ME, tblBIF.BI_P3_night_ME, tblBIF.BI_Picus_day_ME, tblBIF.BI_Picus_night_ME FROM tblBIF;"

                Dim OleDbCommand As New OleDb.OleDbCommand(sql, cn)
                Dim OleDbDataReader As OleDb.OleDbDataReader = OleDbCommand.ExecuteReader

                ' As in the load, a flag once set stays set, so any tblBIF row with hours in a role
                ' selects that layout.
                While OleDbDataReader.Read
                    If IsDBNull((OleDbDataReader.Item("BI_P2_day_SE"))) And IsDBNull((OleDbDataReader.Item("BI_P2_night_SE"))) And blnP2 = False Then
                        blnP2 = False
                    Else
                        blnP2 = True
                    End If
                    If IsDBNull((OleDbDataReader.Item("BI_P3_day_ME"))) And IsDBNull((OleDbDataReader.Item("BI_P3_night_ME"))) And blnP3 = False Then
                        blnP3 = False
                    Else
                        blnP3 = True
                    End If
                    If IsDBNull((OleDbDataReader.Item("BI_Picus_day_SE"))) And IsDBNull((OleDbDataReader.Item("BI_Picus_night_SE"))) And blnPicus = False Then
                        blnPicus = False
                    Else
                        blnPicus = True
                    End If
                    ' Reuses blnPicus, so a True from the single-engine Picus check just above
                    ' carries through this test.
                    If IsDBNull((OleDbDataReader.Item("BI_Picus_day_ME"))) And IsDBNull((OleDbDataReader.Item("BI_Picus_night_ME"))) And blnPicus = False Then
                        blnPicus = False
                    Else
                        blnPicus = True
                    End If
                End While
                OleDbDataReader.Close()
                OleDbCommand = Nothing

                sql = "SELECT tblLogtxt.strCapacity, tblAircraft.blnMulti FROM tblAircraft INNER JOIN tblLogtxt ON tblAircraft.strRegistration = tblLogtxt.strRegistration WHERE (((tblLogtxt.strCapacity)='P2') AND ((tblAircraft.blnMulti)=False));"

                OleDbCommand = New OleDb.OleDbCommand(sql, cn)
                OleDbDataReader = OleDbCommand.ExecuteReader

                While OleDbDataReader.Read
                    If IsDBNull((OleDbDataReader.Item("strCapacity"))) And blnP2 = False Then
                        blnP2 = False
                    Else
                        blnP2 = True
                    End If
                End While
                OleDbDataReader.Close()
                OleDbCommand = Nothing

                sql = "SELECT tblLogtxt.strCapacity FROM tblLogtxt WHERE tblLogtxt.strCapacity = 'P3'"

                OleDbCommand = New OleDb.OleDbCommand(sql, cn)
                OleDbDataReader = OleDbCommand.ExecuteReader

                While OleDbDataReader.Read
                    If IsDBNull((OleDbDataReader.Item("strCapacity"))) And blnP3 = False Then
                        blnP3 = False
                    Else
                        blnP3 = True
                    End If
                End While
                OleDbDataReader.Close()
                OleDbCommand = Nothing

                sql = "SELECT tblLogtxt.strCapacity FROM tblLogtxt WHERE tblLogtxt.strCapacity = 'Picus'"

                OleDbCommand = New OleDb.OleDbCommand(sql, cn)
                OleDbDataReader = OleDbCommand.ExecuteReader

                While OleDbDataReader.Read
                    If IsDBNull((OleDbDataReader.Item("strCapacity"))) And blnPicus = False Then
                        blnPicus = False
                    Else
                        blnPicus = True
                    End If
                End While
                OleDbDataReader.Close()
                OleDbCommand = Nothing
            End If
            ' A fresh report object is built for the file rather than reusing xTal.ReportSource.
            ' ExportToDisk writes to strPath in the format chosen above, and a write failure goes
            ' to ErrorHandler before the success message is reached.
            If strReport = "Logbook" Then
                If blnP3 Then
                    Dim rptLogbook As New rptLogbook_P3
                    rptLogbook.SetDataSource(dbset.Tables("tblReport_Logbook"))
                    rptLogbook.ExportToDisk(crExportType, strPath)
                Else


                    Dim rptLogbook As New rptLogbook
                    rptLogbook.SetDataSource(dbset.Tables("tblReport_Logbook"))
                    rptLogbook.ExportToDisk(crExportType, strPath)
                End If
            ElseIf strReport = "Period" Then
                ' Same precedence as the viewer: P2 first, then Picus, then the plain career
                ' layout.
                If blnP2 Then
                    Dim rptPeriod As New rptCareer_P2_SE
                    rptPeriod.SetDataSource(dbset.Tables("tblPeriod"))
                    rptPeriod.ExportToDisk(crExportType, strPath)
                ElseIf blnPicus Then
                    Dim rptPeriod As New rptCareer_Picus
                    rptPeriod.SetDataSource(dbset.Tables("tblPeriod"))
                    rptPeriod.ExportToDisk(crExportType, strPath)
                Else
                    Dim rptPeriod As New rptCareer
                    rptPeriod.SetDataSource(dbset.Tables("tblPeriod"))
                    rptPeriod.ExportToDisk(crExportType, strPath)
                End If
            ElseIf strReport = "CAArenewal.1" Then
                Dim rptCaa As New rptLicence
                rptCaa.SetDataSource(dbset.Tables("tblCAA"))
                rptCaa.ExportToDisk(crExportType, strPath)
            ElseIf strReport = "CAArenewal.2" Then
                Dim rptCaa As New rptLicence22
                rptCaa.SetDataSource(dbset.Tables("tblCAA"))
                rptCaa.ExportToDisk(crExportType, strPath)
            ElseIf strReport = "CAArenewal_2" Then
                Dim rptCAA As New rptCAApage2
                rptCAA.ExportToDisk(crExportType, strPath)
            ElseIf strReport = "Endorsement" Then
                Dim rptEndorsements As New rptEndorsement
                rptEndorsements.ExportToDisk(crExportType, strPath)
            End If
            ' Reached after every branch above; each report the program opens has one that writes
            ' the file.
            MsgBox("Report has been successfully saved.", MsgBoxStyle.Information, "eLogbook report export")
        ElseIf e.Button Is btnExit Then
            ' Closing raises the Closed event, so ClearZeros also runs after this button.
            Me.Close()
        ElseIf e.Button Is btnZoom Then
            ' Opens the zoom menu at the viewer's top-left corner, point (0, 0) in xTal's
            ' coordinates.
            Dim startpoint As New Drawing.Point
            startpoint.X = 0
            startpoint.Y = 0
            ContextMenu1.Show(xTal, startpoint)
        End If
Exit_Label:
        Exit Sub

ErrorHandler:
        MsgBox(Err.Description)
        Resume Exit_Label
    End Sub

    ''' <summary>
    ''' Menu items 1 to 7 set fixed percentages from 50 to 200 in steps of 25.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        xTal.Zoom(50)
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        xTal.Zoom(75)
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        xTal.Zoom(100)
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        xTal.Zoom(125)
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        xTal.Zoom(150)
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        xTal.Zoom(175)
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        xTal.Zoom(200)
    End Sub

    ''' <summary>
    ''' In the Crystal Reports viewer, zoom values 1 and 2 are fit modes (page width and whole page)
    ''' rather than percentages.
    ''' </summary>
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        xTal.Zoom(1)
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        xTal.Zoom(2)
    End Sub


    ''' <summary>
    ''' Runs on every close, whether from btnExit or the window's own close button.
    ''' </summary>
    Private Sub frmReports_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ClearZeros()

    End Sub
End Class
