''' <summary>
''' The program's start: reads the configuration, checks the product licence and, only when it is
''' valid, opens the main window.
''' </summary>
Public Module modStartUp

    Public Const STR_NO_LICENCE As String = "There is no valid product licence for DaltaRex on this computer. The program will now end."

    ''' <summary>
    ''' Loads the configuration into myAppConfiguration and checks the licence. Returns False, after
    ''' telling the user, when there is no valid licence; no window is shown besides that message.
    ''' </summary>
    Public Function Start() As Boolean
        myAppConfiguration = ProductConfiguration.loadFromFile(GetGlobalConfigurationPathFile())
        If Not cProductLicense.ValidateProductLicense() Then
            MessageBox.Show(STR_NO_LICENCE, "DaltaRex", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function

    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        If Not Start() Then Return
        Application.Run(New FrmMain())
    End Sub

End Module
