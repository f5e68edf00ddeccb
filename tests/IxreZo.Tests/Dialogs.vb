Imports System.Reflection

''' <summary>
''' Answers the windows a test makes the program open, from timer ticks (they come while the
''' program waits in ShowDialog or MsgBox); each answer acts only on the window it waits for.
''' A test class that uses these calls Finish in Dispose, so no timer or window of one test is left
''' to act in another. An answer that fails, or a window not shown within 10 s, closes the open
''' windows (no modal loop is left waiting) and Finish fails the test with it.
''' </summary>
Friend Module Dialogs
    Private ReadOnly Timers As New List(Of Timer)
    Private Failure As Exception

    ''' <summary>Calls act every 100 ms while it returns False; waitsFor names what a one-time answer waits for.</summary>
    Private Sub Every(act As Func(Of Boolean), Optional waitsFor As String = Nothing)
        Dim timer As New Timer With {.Interval = 100}
        Dim deadline = Date.Now.AddSeconds(10)
        Timers.Add(timer)
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   Try
                                       If act() Then Return
                                       If waitsFor IsNot Nothing AndAlso Date.Now > deadline Then Throw New TimeoutException(waitsFor & " was not shown within 10 s")
                                       timer.Start()
                                   Catch ex As Exception
                                       If Failure Is Nothing Then Failure = ex
                                       Application.OpenForms.Cast(Of Form).ToList.ForEach(Sub(f) f.Close())
                                   End Try
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers the next window of type T (and of the type named kind, if given) shown after this call.</summary>
    Public Sub On_Next_Dialog(Of T As Form)(answer As Action(Of T), Optional kind As String = Nothing)
        Dim shown = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList
        Every(Function()
                  Dim dialog = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible AndAlso Not shown.Contains(f) AndAlso (kind Is Nothing OrElse f.GetType.Name = kind))
                  If dialog Is Nothing Then Return False
                  answer(dialog)
                  Return True
              End Function, If(kind, GetType(T).Name))
    End Sub

    ''' <summary>Enters name in the next file dialog (Mono's dialog form) and accepts it.</summary>
    Public Sub On_Next_File_Dialog(name As String)
        On_Next_Dialog(Of Form)(Sub(dialog)
                                    dialog.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = name
                                    dialog.AcceptButton.PerformClick()
                                End Sub, "DialogForm")
    End Sub

    ''' <summary>Until the test ends, closes each message box (a Yes/No question so gets No) and adds its text to texts.</summary>
    Public Sub Close_Message_Boxes(texts As List(Of String))
        Every(Function()
                  For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").ToList
                      texts.Add(box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                      box.Close()
                  Next
                  Return False
              End Function)
    End Sub

    ''' <summary>Stops the test's timers, disposes the windows left open and throws a failed answer's error.</summary>
    Public Sub Finish()
        Timers.ForEach(Sub(t) t.Dispose())
        Timers.Clear()
        Application.OpenForms.Cast(Of Form).ToList.ForEach(Sub(f) f.Dispose())
        Dim ex = Failure
        Failure = Nothing
        If ex IsNot Nothing Then Throw New Exception("A window's answer failed", ex)
    End Sub
End Module
