Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's own start on a fresh copy of the built database, and plays the user at the
''' program's windows: toolbar clicks, and the answers to message boxes and dialogs.
''' </summary>
Public Module Support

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
        AddHandler tmr.Tick, Sub()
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
            tmr.Stop()
            tmr.Dispose()
        End Try
        Return messages
    End Function

    ''' <summary>
    ''' Clicks a main-menu entry and, in the window it opens, plays the user with drive, then closes
    ''' that window. Returns the message boxes shown meanwhile.
    ''' </summary>
    Public Function FromMenu(Of T As Form)(ByVal item As MenuItem, ByVal drive As Action(Of T), Optional ByVal answer As Func(Of String, DialogResult) = Nothing) As List(Of String)
        Dim opened As Form = Nothing
        Dim messages As List(Of String) = Modal(Sub() item.PerformClick(), answer,
                                                Sub(f)
                                                    opened = f
                                                    drive(DirectCast(f, T))
                                                    f.Close()
                                                End Sub)
        ' Disposed here: Mono's finalizer can fail on a closed dialog's fonts.
        Assert.NotNull(opened)
        opened.Dispose()
        Return messages
    End Function
End Module
