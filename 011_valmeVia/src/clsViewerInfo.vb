''' <summary>
''' One sheet of a tabbed viewer: its name, and its viewer control (late-bound).
''' </summary>
Public Class clsViewerInfo
    Public sheetName As String
    Public body As Object
End Class
