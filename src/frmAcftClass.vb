Partial Public Class frmAcftClass

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Hidden lblStatus records which button closed the form; closing any other way sets neither
    ''' value.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If e.Button Is btnSubmit Then
            lblStatus.Text = "Submit"
            Me.Close()
        ElseIf e.Button Is btnExit Then
            lblStatus.Text = "Exit"
            Me.Close()
        End If
    End Sub
End Class
