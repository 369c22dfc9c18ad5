Imports System.Globalization
Imports System.Runtime.CompilerServices

''' <summary>
''' Number's parts are Doubles; these give them fw, fr and validfr.
''' </summary>
Public Module DoubleExtensions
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
