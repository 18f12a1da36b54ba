''' <summary>
''' A form for picking a date range held as "dd MMM yyyy" text in datFrom and datTo. Cal1 and Cal2
''' write their picked dates into those boxes. The toolbar handler checks both dates, computes a
''' From date six or twelve months before To, or closes the form. Print closes with the dates still
''' in the boxes, while Exit empties them first.
''' </summary>
Public Class frmPrintDates
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        ' Only print and the two range buttons check the dates, so Exit can still clear and close
        ' when the text is invalid.
        If e.Button Is btnPrint Or e.Button Is btnSix Or e.Button Is btnTwelve Then
            If Not IsDate(datTo.Text) Or Not IsDate(datFrom.Text) Then
                MsgBox("Invalid date entered.", MsgBoxStyle.Critical, "Invalid data")
                Exit Sub
            End If
        End If

        If e.Button Is btnPrint Then
            Me.Close()
        ElseIf e.Button Is btnSix Then
            If Len(datTo.Text) = 0 Then Exit Sub
            Dim dTo As Date
            Dim dFrom As Date
            dTo = CType(datTo.Text, Date)
            ' DateAdd clamps to the month's last day; for example, a To date of 31 Aug 2023 gives
            ' 28 Feb 2023 here, then 1 Mar 2023 after the next step.
            dFrom = DateAdd(DateInterval.Month, -6, dTo)
            ' Adding a day makes the range cover exactly six months including both ends: 15 Mar
            ' 2024 gives 16 Sep 2023.
            dFrom = DateAdd(DateInterval.Day, 1, dFrom)
            datFrom.Text = dFrom.ToString("dd MMM yyyy")
            ' Changing Cal1 fires Cal1_ValueChanged, which writes the same formatted date back to
            ' datFrom.
            Cal1.Value = dFrom

        ElseIf e.Button Is btnTwelve Then
            If Len(datTo.Text) = 0 Then Exit Sub
            Dim dTo As Date
            Dim dFrom As Date
            dTo = CType(datTo.Text, Date)
            dFrom = DateAdd(DateInterval.Month, -12, dTo)
            dFrom = DateAdd(DateInterval.Day, 1, dFrom)
            datFrom.Text = dFrom.ToString("dd MMM yyyy")
            Cal1.Value = dFrom

        ElseIf e.Button Is btnExit Then
            datFrom.Text = String.Empty
            datTo.Text = String.Empty
            Me.Close()
        End If
    End Sub

    Private Sub frmPrintDates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim yearText As String
        yearText = Year(Today)
        datFrom.Text = "1 Jan " & yearText

        datFrom.Text = "1 Nov 2007"
        ' The To date starts as today, so the range buttons work without any input.
        datTo.Text = Today.ToString("dd MMM yyyy")
    End Sub

    Private Sub btnSixMonths_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Len(datTo.Text) = 0 Then Exit Sub
        Dim dTo As Date
        Dim dFrom As Date
        dTo = CType(datTo.Text, Date)
        dFrom = DateAdd(DateInterval.Month, -6, dTo)
        dFrom = DateAdd(DateInterval.Day, 1, dFrom)
        datFrom.Text = dFrom.ToString("dd MMM yyyy")
        Cal1.Value = dFrom
    End Sub

    Private Sub Cal1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cal1.ValueChanged
        datFrom.Text = Cal1.Value.ToString("dd MMM yyyy")
    End Sub

    ''' <summary>
    ''' Only the To box follows Cal2; the range buttons update Cal1 but never Cal2.
    ''' </summary>
    Private Sub Cal2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cal2.ValueChanged
        datTo.Text = Cal2.Value.ToString("dd MMM yyyy")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        datFrom.Text = String.Empty
        datTo.Text = String.Empty
    End Sub
End Class
