Namespace RtfHtmlConversion
    Public Class CommonFunctions
        ''' <summary>The RTF document as HTML, converted by RtfPipe.</summary>
        Public Shared Function ConvertRtfToHtml(ByVal strRtf As String) As String
            Return RtfPipe.Rtf.ToHtml(strRtf)
        End Function
    End Class
End Namespace
