''' <summary>
''' Shows reports in a viewer control, xTal, and drives it from a toolbar and a zoom menu. Load
''' maximizes the form, sizes the viewer to it and sets the viewer caption. ToolBar1_ButtonClick
''' then either sends print, refresh and paging to xTal, asks FD for a file name before calling
''' ExportReport, closes the form, or opens ContextMenu1, whose items each pass one fixed value to
''' xTal.Zoom. The My.Resources module builds its ResourceManager on first use and keeps an optional
''' culture.
''' </summary>
Public Class frmXtal
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each button is matched with Is against a known toolbar button, so one branch at most runs
    ''' per click and any other button does nothing.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If e.Button Is btnPrint Then
            xTal.PrintReport()
        ElseIf e.Button Is btnRefresh Then
            xTal.RefreshReport()
        ElseIf e.Button Is btnNext Then
            xTal.ShowNextPage()
        ElseIf e.Button Is btnPrev Then
            xTal.ShowPreviousPage()
        ElseIf e.Button Is btnExport Then
            ' A cancelled dialog keeps the name of an earlier export, so it stops the export here.
            If FD.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim strFile As String = FD.FileName
            ' Len returns 0 for both an empty string and Nothing, so either one stops before
            ' ExportReport is called.
            If Len(strFile) = 0 Then Exit Sub
            ExportReport(strFile)
        ElseIf e.Button Is btnExit Then
            Me.Close()
        ElseIf e.Button Is btnZoom Then
            ' The point is relative to xTal, so the menu opens at the viewer's top-left corner,
            ' not at the mouse.
            Dim pnt As New Point(0, 0)
            ContextMenu1.Show(xTal, pnt)

        End If
    End Sub

    Private Sub frmXtal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An error below jumps to L1, which shows the message and resumes after the failing
        ' statement, so the form still opens.
        On Error GoTo L1

        Me.Text = "eLogbook reports"
        Me.WindowState = FormWindowState.Maximized

        ' This runs after maximizing, so it uses the maximized size: a 1000-pixel-high form gives
        ' a 900-pixel viewer at full form width.
        xTal.Height = Me.Height - 100
        xTal.Width = Me.Width
        ' If strDlookup raises an error, Resume Next skips this assignment and the caption keeps
        ' its designer value.
        Me.xTal.Text = strDlookup("strOwner", "tblAdmin") & " eLogbook"

        Exit Sub
L1:
        MsgBox(Err.Description)
        Resume Next

    End Sub
    Private Sub frmXtal_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Me.WindowState = FormWindowState.Normal

    End Sub
    Private Sub ExportReport(ByVal strFilename As String)
        On Error GoTo L1

        Exit Sub
L1:
        MsgBox(Err.Description)
        Resume Next

    End Sub

    ''' <summary>
    ''' MenuItem1 to MenuItem7 pass 50, 75, 100, 125, 150, 175 and 200 in turn.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        xTal.Zoom(50)

    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        xTal.Zoom(75)

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        xTal.Zoom(100)

    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        xTal.Zoom(125)

    End Sub

    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        xTal.Zoom(150)

    End Sub

    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        xTal.Zoom(175)

    End Sub

    Private Sub MenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        xTal.Zoom(200)

    End Sub

    Private Sub MenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        ' This item and MenuItem9 pass 1 and 2, not a number in the 50 to 200 range used by the
        ' items above.
        xTal.Zoom(1)

    End Sub

    Private Sub MenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        xTal.Zoom(2)

    End Sub
End Class

Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        ''' <summary>
        ''' Stays Nothing until ResourceManager is first read, then holds the one manager that later
        ''' reads reuse.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    ' Looks up resources under the base name eLogbook.Resources in the assembly
                    ' that holds this module.
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("eLogbook.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
    End Module
End Namespace
