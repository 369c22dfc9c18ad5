Imports System.Windows.Forms
Imports System.Threading


''' <summary>
''' Class MyWaitWindowCookie
''' State passed to and from methods
''' </summary>
'This could be a structure but what we 
' need here is a reference type, as we don't want it making copies. 
Public Class MyWaitWindowCookie
    Public Name As String = ""
    Public boolCloseRequested As Boolean = False
    Public myWaitWindow As Windows.Forms.Form = Nothing

    ' Parameterless constructor
    Public Sub New()
    End Sub

    Public Sub New(strName As String, boolCloseRequested As Boolean)
        Name = strName
        Me.boolCloseRequested = boolCloseRequested
    End Sub

End Class

Public Class cWaitWindow


    ''' <summary>
    ''' These values are passed as strFormPosition, where an empty string is the default.
    ''' </summary>
    Public Structure WaitWindowPosition

        Public Shared CENTER As String = "CENTER"
        Public Shared TOPLEFT As String = "TOPLEFT"
        Public Shared TOPRIGHT As String = "TOPRIGHT"
        Public Shared BOTTOMLEFT As String = "BOTTOMLEFT"
        Public Shared BOTTOMRIGHT As String = "BOTTOMRIGHT"
        Public Shared CENTERRANDOM As String = "CENTERRANDOM"

    End Structure

    Public Shared Function DisplayFormPleaseWaitWindow(Optional ByRef objParent As Windows.Forms.Form = Nothing) As MyWaitWindowCookie
        ' This method will show a form at the top level UI thread and return the cookie information to the 
        ' caller UI thread
        Dim myNewWindowThread As New System.Threading.Thread(AddressOf BackgroundProcess_OpenPleaseWaitWindow)
        ' The form is created here but shown on the new thread, which then serves its messages.
        Dim newProgressForm As FrmPleaseWait = New FrmPleaseWait()

        ' We need to pass state around as we need a bool flag to ask the 
        ' new UI thread wait form to close.
        Dim newWindowCookie As New MyWaitWindowCookie("QuarodorWaitWindowCookie" & System.Guid.NewGuid.ToString, False)
        newWindowCookie.myWaitWindow = newProgressForm
        newProgressForm.myCookie = newWindowCookie

        ' Start the background thread which will open the wait form.
        myNewWindowThread.Start(newWindowCookie)
        ' The pause gives the new thread time to begin showing the form. Updates sent before its
        ' handle exists are dropped by UpdateWaitWindowStatus.
        System.Threading.Thread.Sleep(100)

        Return newWindowCookie
    End Function

    ''' <summary>
    ''' We call our wait form here. The member variable newWindowCookie
    ''' Is used to tell this form to close with a button state change
    ''' </summary>
    ''' <param name="newWindowCookie">Passes in a cookie </param>
    Shared Sub BackgroundProcess_OpenPleaseWaitWindow(ByVal newWindowCookie As Object)

        Dim myWaitWindowCookie As MyWaitWindowCookie = CType(newWindowCookie, MyWaitWindowCookie)
        If IsNothing(myWaitWindowCookie) Then Exit Sub
        If IsNothing(myWaitWindowCookie.myWaitWindow) Then Exit Sub
        Try
            ' Application.Run runs a message loop on this thread and returns only when the form
            ' closes; unlike ShowDialog it leaves the main window enabled afterwards.
            Application.Run(myWaitWindowCookie.myWaitWindow)
            myWaitWindowCookie.myWaitWindow.Activate()
            myWaitWindowCookie.myWaitWindow.Focus()
            myWaitWindowCookie.myWaitWindow.BringToFront()
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' A final "Completed..." status is sent before boolCloseRequested is set to True. The pause
    ''' gives the form thread time to react to it.
    ''' </summary>
    Public Shared Function DisposeFormPleaseWaitWindow(ByRef myCookie As MyWaitWindowCookie)
        If IsNothing(myCookie) Then Return False
        UpdateWaitWindowStatus(myCookie, 0, 0, "Completed...")
        myCookie.boolCloseRequested = True
        System.Threading.Thread.Sleep(100)
        Return True
    End Function


    Public Shared Sub UpdateWaitWindowStatus(ByRef myCookie As MyWaitWindowCookie, lPercent As Long, lProgressValue As Long, strStatusText As String, Optional boolResetInitialize As Boolean = False, Optional lProgressMaxValue As Long = 0, Optional strFormPosition As String = "")
        If IsNothing(myCookie) Then Exit Sub
        If IsNothing(myCookie.myWaitWindow) Then Exit Sub

        Dim myPleaseWaitWindow1 As FrmPleaseWait = DirectCast(myCookie.myWaitWindow, FrmPleaseWait)
        If IsNothing(myPleaseWaitWindow1) Then Exit Sub
        ' Updates to a window that has already closed are skipped without error.
        If myPleaseWaitWindow1.IsDisposed Then Exit Sub

        Try

            Dim myDelegate As New UpdateStatusControlsSafe(AddressOf myPleaseWaitWindow1.UpdateStatusControls)

            ' Invoke runs UpdateStatusControls on the thread that owns the form's handle and waits
            ' for it to finish. Any failure, including a handle that does not exist yet, is
            ' swallowed.
            myPleaseWaitWindow1.Invoke(myDelegate, lPercent, lProgressValue, strStatusText, boolResetInitialize, lProgressMaxValue, strFormPosition)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The parameter order must match FrmPleaseWait.UpdateStatusControls, which this delegate
    ''' wraps.
    ''' </summary>
    Public Delegate Sub UpdateStatusControlsSafe(ByVal lPercent As Long, ByVal lProgressValue As Long, ByVal strStatusText As String, ByVal boolResetInitialize As Boolean, ByVal lProgressMaxValue As Long, ByVal strFormPosition As String)

End Class
