Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's own start on a fresh copy of the built database, and plays the user at the
''' program's windows: toolbar clicks, and the answers to message boxes and dialogs.
''' </summary>
Public Module Support

    Private intDepth As Integer

    ''' <summary>
    ''' Puts a copy of the built eLogbook61.mdb beside the running program (the test runner is
    ''' copied beside the tests) and starts on it.
    ''' </summary>
    Public Function StartProgram() As String
        Dim strFile As String = Path.Combine(Application.StartupPath, "eLogbook61.mdb")
        cn.Close()
        File.Copy(Path.Combine(Application.StartupPath, "new", "eLogbook61.mdb"), strFile, True)
        Dim blnStarted As Boolean
        Assert.Empty(Modal(Sub() blnStarted = basStartup()))
        Assert.True(blnStarted)
        Return strFile
    End Function

    Public Sub Click(ByVal tb As ToolBar, ByVal btn As ToolBarButton)
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tb, {New ToolBarButtonClickEventArgs(btn)})
    End Sub

    ''' <summary>
    ''' Runs the action while a timer answers every window it opens modally: a message box's text
    ''' is recorded and answered by answer (OK when Nothing); any other window goes to onDialog,
    ''' which must close it (closed unanswered when Nothing). Returns the messages in order.
    ''' </summary>
    Public Function Modal(ByVal action As Action, Optional ByVal answer As Func(Of String, DialogResult) = Nothing, Optional ByVal onDialog As Action(Of Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim seen As New HashSet(Of Form)
        Dim tmr As New Timer With {.Interval = 150}
        ' Only the innermost Modal answers.
        intDepth += 1
        Dim intLevel As Integer = intDepth
        AddHandler tmr.Tick, Sub()
                                 If intLevel <> intDepth Then Exit Sub
                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                     If before.Contains(f) OrElse Not f.Modal OrElse Not f.IsHandleCreated OrElse seen.Contains(f) Then Continue For
                                     seen.Add(f)
                                     Dim fld As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                     If fld IsNot Nothing Then
                                         Dim strText As String = CStr(fld.GetValue(f))
                                         messages.Add(strText)
                                         f.DialogResult = If(answer Is Nothing, DialogResult.OK, answer(strText))
                                     ElseIf onDialog IsNot Nothing Then
                                         Dim dlg As Form = f
                                         Try
                                             f.BeginInvoke(Sub() onDialog(dlg))
                                         Catch ex As InvalidOperationException
                                             seen.Remove(f)
                                         End Try
                                     Else
                                         f.Close()
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Try
            action()
        Finally
            intDepth -= 1
            tmr.Stop()
            tmr.Dispose()
        End Try
        Return messages
    End Function

    ''' <summary>
    ''' Runs open (a menu entry's or a button's click) and plays the user in each window it opens:
    ''' drive in the T window, other in any other. Each is then closed, and disposed (Mono's
    ''' finalizer fails on a dialog left closed). Returns the message boxes shown meanwhile.
    ''' </summary>
    Public Function Opened(Of T As Form)(ByVal open As Action, ByVal drive As Action(Of T), Optional ByVal other As Action(Of Form) = Nothing) As List(Of String)
        Dim forms As New List(Of Form)
        Dim failure As Exception = Nothing
        Dim messages As List(Of String) = Modal(open, Nothing,
                                                Sub(f)
                                                    forms.Add(f)
                                                    Try
                                                        If TypeOf f Is T Then
                                                            drive(DirectCast(f, T))
                                                        ElseIf other IsNot Nothing Then
                                                            other(f)
                                                        End If
                                                    Catch ex As Exception
                                                        ' A failed assertion closes the window too, so the run goes on.
                                                        If failure Is Nothing Then failure = ex
                                                    End Try
                                                    f.Close()
                                                End Sub)
        forms.ForEach(Sub(f) f.Dispose())
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Return messages
    End Function

    Public Function Listed(ByVal lst As ListView) As String()
        Return lst.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>
    ''' Answers Mono's file dialog with a file name.
    ''' </summary>
    Public Sub ChooseFile(ByVal dlg As Form, ByVal strFile As String)
        dlg.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = strFile
        DirectCast(dlg.AcceptButton, Button).PerformClick()
    End Sub
End Module
