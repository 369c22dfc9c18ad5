''' <summary>
''' Shows one image in a modal window that the mouse wheel grows or shrinks about the screen centre
''' and that a non-middle click closes. showForm creates the form, hands it the image and shows it
''' modally. Load applies optional title and size overrides, shows the image, stores the resulting
''' size as the shrink floor, and hooks wheel events on both the form and PictureBox1. Closing the
''' form disposes it through CloseForm.
''' </summary>
Public Class FrmImageLargeView

    Public myImage As Image = Nothing
    ''' <summary>
    ''' A value of -1 or 0 keeps the designer size; set this before Load runs.
    ''' </summary>
    Public myWidth As Integer = -1
    Public myHeight As Integer = -1
    Public myWindowTitle As String = ""
    ''' <summary>
    ''' Recorded in Load after the overrides, so shrinking never goes below the opening size.
    ''' </summary>
    Public intInitialWindowWidth As Integer = 0
    Public intInitialWindowHeight As Integer = 0
    Public intMaxWindowHeight As Integer = 1080
    Public zoomValue As Integer = 10

    Public Shared Sub showForm(ByRef image As Image)

        ' With no image, no form is created.
        If IsNothing(image) Then Return

        Dim frm As New FrmImageLargeView

        frm.myImage = image

        frm.ShowDialog()

    End Sub

    Public Sub ReleaseAllControls()
#If DEBUG Then
        Trace.WriteLine(vbTab & "ReleaseAllControls()")
#End If
    End Sub

    Public Sub CloseForm()
#If DEBUG Then
        Trace.WriteLine("CloseForm()")
#End If

        ' CloseForm runs from FormClosing, so this check stops a second Dispose.
        If Me.IsDisposed Then Return

        Me.ReleaseAllControls()


        Me.Dispose()
    End Sub

    Private Sub FrmImageLargeView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.CloseForm()
    End Sub


    Private Sub FrmImageLargeView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If myWindowTitle.Length > 0 Then
            Me.Text = myWindowTitle
        End If

        If myWidth > 0 Then
            Me.Width = myWidth
        End If

        If myHeight > 0 Then
            Me.Height = myHeight
        End If

        LoadImage()

        intInitialWindowWidth = Me.Width
        intInitialWindowHeight = Me.Height

        Me.Activate()
        Me.BringToFront()

        AddHandler Me.MouseWheel, New MouseEventHandler(AddressOf ImageLargeViewWindowMouseWheel)
        AddHandler PictureBox1.MouseWheel, New MouseEventHandler(AddressOf ImageLargeViewWindowMouseWheel)

    End Sub


    Private Sub LoadImage()
        PictureBox1.Image = myImage
    End Sub

    Private Sub ImageLargeViewWindowMouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If e.Delta > 0 Then
            ' Growth is capped by height only: at 1075 with a step of 10, the result would be
            ' 1085, which exceeds 1080, so neither dimension changes.
            If (Me.Height + Me.zoomValue <= Me.intMaxWindowHeight) Then
                Me.Height = Me.Height + Me.zoomValue
                Me.Width = Me.Width + Me.zoomValue

                UserInterface.CenterScreen(Me)

            End If
        Else
            ' Each dimension is clamped on its own: width 205 with a floor of 200 snaps to 200.
            If (Me.Width - Me.zoomValue < Me.intInitialWindowWidth) Then
                Me.Width = Me.intInitialWindowWidth
            Else
                Me.Width = Me.Width - Me.zoomValue
            End If

            If (Me.Height - Me.zoomValue < Me.intInitialWindowHeight) Then
                Me.Height = Me.intInitialWindowHeight
            Else
                Me.Height = Me.Height - Me.zoomValue
            End If

            UserInterface.CenterScreen(Me)
        End If
    End Sub

    Private Sub PictureBox1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseClick
        ' The middle button is ignored, and any other button closes the form.
        If e.Button = Windows.Forms.MouseButtons.Middle Then Return
        Me.Close()
    End Sub

End Class
