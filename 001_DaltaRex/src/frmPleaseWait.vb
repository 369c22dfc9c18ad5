''' <summary>
''' A wait window that logs timestamped status messages, drives a progress bar and percent label,
''' and blinks a label while it is on screen. Showing the form starts two timers: one alternates
''' Label1's colour, and the other watches myCookie and closes the form once the cookie is Nothing
''' or flags a close. CloseForm pauses 1.5 seconds, stops both timers and disposes the form.
''' ThisThreadCloseWaitWindow routes that call onto the form's own thread when needed.
''' </summary>
Public Class FrmPleaseWait

    Public myCookie As New MyWaitWindowCookie
    Public Sub UpdateStatusControls(ByVal lPercent As Long, ByVal lProgressValue As Long, _
                                    ByVal strStatusText As String, ByVal boolResetInitialize As Boolean, _
                                    ByVal lProgressMaxValue As Long, Optional ByVal strFormPosition As String = "")
        ' Returns quietly after disposal, so late progress reports from a worker do no harm.
        If Me.IsDisposed = True Then
            Exit Sub
        End If
        If strStatusText.Length > 0 Then
            TextBoxStatus.AppendText(DateTime.Now.ToShortDateString & ": " _
                                     & DateTime.Now.ToLongTimeString & ":- " & strStatusText & vbCrLf _
                                     & "===============" & vbCrLf & vbCrLf)
            ' Moving the caret to the end and scrolling keeps the newest entry in view.
            TextBoxStatus.SelectionStart = TextBoxStatus.TextLength
            TextBoxStatus.ScrollToCaret()
        End If
        If strFormPosition.Length > 0 Then
            cCommonFunctions1.PositionFormInScreen(Me, strFormPosition)
        End If
        ' A reset zeroes the bar and sets its range; a max of 250 gives 0–250, while 0 or less
        ' falls back to 100.
        If boolResetInitialize = True Then
            LabelPercent.Text = "0 %"
            ProgressBarWork.Value = 0
            If lProgressMaxValue > 0 Then
                ProgressBarWork.Maximum = CInt(lProgressMaxValue)
            Else
                ProgressBarWork.Maximum = 100
            End If
        Else
            ' Only positive values are applied, so passing 0 leaves the previous percent and bar
            ' position unchanged. A value above the bar's current Maximum is rejected by
            ' ProgressBar.
            If lPercent > 0 Then
                LabelPercent.Text = lPercent & " %"
            End If

            If lProgressValue > 0 Then
                ProgressBarWork.Value = CInt(lProgressValue)
            End If
        End If
    End Sub

    Public Sub ReleaseAllControls()
    End Sub

    Public Sub ThisThreadCloseWaitWindow()

        If Me.InvokeRequired Then
            ' Invoke blocks the caller until CloseForm has run on the UI thread; any failure, such
            ' as the handle being gone, ends the call silently.
            Try
                Me.Invoke(New MethodInvoker(AddressOf CloseForm))

            Catch ex As Exception

                Exit Sub
            End Try
        Else
            CloseForm()

        End If

    End Sub

    Public Sub CloseForm()
        ' The pause runs on the UI thread, so the window stays frozen for 1.5 seconds before it
        ' disappears.
        Threading.Thread.Sleep(1500)
        StartStopTimer(False)
        ' Guards against a second dispose when both the timer and FormClosing reach this method.
        If IsDisposed = False Then
            ReleaseAllControls()
            Me.Dispose()
        End If
        Exit Sub
    End Sub

    Private Sub FrmPleaseWait_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        CloseForm()

    End Sub

    Private Sub FrmPleaseWait_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cCommonFunctions1.PositionFormInScreen(Me, cWaitWindow.WaitWindowPosition.CENTERRANDOM)
    End Sub

    Private Sub StartStopTimer(ByVal boolStart As Boolean)

        If boolStart = True Then
            Timer1.Start()
            Timer2.Start()
        Else
            Timer1.Stop()
            Timer2.Stop()
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If Label1.BackColor = Color.YellowGreen Then
            Label1.BackColor = Color.LightSeaGreen
        Else
            Label1.BackColor = Color.YellowGreen
        End If
    End Sub

    ''' <summary>
    ''' Polled every 10 ms; the caller closes the window by setting myCookie.boolCloseRequested to True.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        If IsNothing(myCookie) Then
            CloseForm()
        ElseIf myCookie.boolCloseRequested = True Then
            CloseForm()
        End If
    End Sub

    Private Sub FrmPleaseWait_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ' Starting the timers only once the form is shown means no blinking or close polling
        ' happens before the window is visible.
        StartStopTimer(True)
    End Sub
End Class
