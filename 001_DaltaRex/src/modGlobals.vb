''' <summary>
''' Holds one shared ProductConfiguration instance for the whole program.
''' </summary>
Public Module modGlobals
    Public myAppConfiguration As ProductConfiguration = New ProductConfiguration()
End Module
