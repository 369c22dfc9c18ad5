' Windows Forms under Mono runs one window system for the process: tests that open windows take turns.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Lets a test run code that opens modal windows (dialogs, message boxes) without waiting on a person:
''' each window that opens while the work runs is handed to the answer, which fills it and clicks a button or closes it.
''' </summary>
Public Module Modal
    Public Sub Answer(work As Action, Optional answer As Action(Of Form) = Nothing)
        Dim seen As New HashSet(Of Form)
        Dim failure As Exception = Nothing
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If Not f.Visible OrElse Not f.Modal OrElse seen.Contains(f) Then Continue For
                    seen.Add(f)
                    Try
                        If answer Is Nothing Then f.Close() Else answer(f)
                    Catch ex As Exception
                        failure = ex
                        CloseWindow(f)
                    End Try
                Next
            End Sub
        timer.Start()
        Try
            work()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        If failure IsNot Nothing Then Throw New Exception("A modal window's answer failed", failure)
    End Sub

    ''' <summary>Mono ignores Close on a disabled window, so one left disabled by a failed test is disposed and the test ends instead of waiting.</summary>
    Public Sub CloseWindow(f As Form)
        If f.Enabled Then f.Close() Else f.Dispose()
    End Sub

    ''' <summary>The texts of every control of a form, for asserting on what a message box says
    ''' (Mono draws a message box's text itself and keeps it in the field msgbox_text).</summary>
    Public Function TextOf(f As Form) As String
        Dim drawn = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim parts As New List(Of String) From {f.Text, drawn?.GetValue(f)}
        Dim stack As New Stack(Of Control)(f.Controls.Cast(Of Control)())
        While stack.Count > 0
            Dim c = stack.Pop()
            parts.Add(c.Text)
            For Each child As Control In c.Controls : stack.Push(child) : Next
        End While
        Return String.Join(" ", parts)
    End Function
End Module
