Imports System.Globalization
Imports System.Runtime.CompilerServices

''' <summary>
''' realnum is Double (project Import realnum = System.Double); these give Number its fw, fr and
''' validfr.
''' </summary>
Public Module realnum_ext
    <Extension()> Public Function fw(ByVal x As Double) As String
        Return x.ToString("R", CultureInfo.InvariantCulture)
    End Function
    <Extension()> Public Sub fr(ByRef x As Double, ByVal s As String)
        x = Double.Parse(s, CultureInfo.InvariantCulture)
    End Sub
    ''' <summary>A usable number: not NaN and not infinite.</summary>
    <Extension()> Public Function validfr(ByVal x As Double) As Boolean
        Return Not (Double.IsNaN(x) Or Double.IsInfinity(x))
    End Function
End Module
