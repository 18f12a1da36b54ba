''' <summary>
''' Checks each startup option saved in setup against the window that opens by itself when the main
''' window is next shown.
''' </summary>
Public Class StartupChoiceTests

    ''' <summary>
    ''' Shows the main window as the next start does and names the first window that opens by
    ''' itself (the logbook with its tab), or Nothing.
    ''' </summary>
    Private Shared Function NextStart() As String
        Dim strOpened As String = Nothing
        Using main As New frmMain()
            Modal(Sub()
                      main.Show()
                      ' Pumps messages for about 600 ms (30 × 20) so a window the main form opens
                      ' on showing has time to appear.
                      For i As Integer = 1 To 30
                          Application.DoEvents()
                          Threading.Thread.Sleep(20)
                      Next
                  End Sub, Nothing,
                  Sub(f)
                      ' Only the first window is named. A logbook adds its tab index, so the form
                      ' view gives frmLogbook0 and the grid gives frmLogbook1. Every window is
                      ' closed so that Modal can return.
                      If strOpened Is Nothing Then strOpened = f.Name & If(TypeOf f Is frmLogbook, CStr(CType(f, frmLogbook).tbCntrl.SelectedIndex), "")
                      f.Close()
                  End Sub)
        End Using
        Return strOpened
    End Function

    <Fact>
    Public Sub EachChoiceSavedInSetupOpensItsWindowAtTheNextStart()
        StartProgram()
        ' Keys are the names NextStart should return for each option.
        Dim choices As New Dictionary(Of String, Func(Of frmSetup, RadioButton)) From {
            {"frmLogbook0", Function(f) f.optForm}, {"frmLogbook1", Function(f) f.optGrid},
            {"frmPrintDates", Function(f) f.optQuery}, {"", Function(f) f.optBlank}}
        For Each choice As KeyValuePair(Of String, Func(Of frmSetup, RadioButton)) In choices
            Opened(Of frmSetup)(AddressOf New frmMain().mnuSetup.PerformClick, Sub(f) choice.Value(f).Checked = True)
            ' The blank option opens nothing, so Nothing becomes the empty key.
            Assert.Equal(choice.Key, If(NextStart(), ""))
        Next
    End Sub
End Class
