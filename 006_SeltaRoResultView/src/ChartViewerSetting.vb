''' <summary>
''' Holds the data file path and the shared base chart settings.
''' </summary>
Public Class ChartViewerSetting
    Public dataFilePath As String
    Public baseSetting As BaseSetting
End Class
