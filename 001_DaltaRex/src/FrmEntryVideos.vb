''' <summary>
''' Video list dialog; its Close button returns DialogResult.Cancel, never OK.
''' </summary>
Public Class FrmEntryVideos

End Class
