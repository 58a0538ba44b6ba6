Public Enum ChartType
    Bar
    FloatBar
End Enum

''' <summary>
''' The shared base chart settings.
''' </summary>
Public Class BaseSetting
End Class

''' <summary>
''' The settings of bar idx in group groupIdx; a plain bar unless a subclass says otherwise.
''' </summary>
Public Class BarSetting
    Public m_idx As Integer
    Public m_groupIdx As Integer
    Public m_chartType As ChartType = ChartType.Bar

    Public Sub New(ByVal idx As Integer, ByVal groupIdx As Integer)
        m_idx = idx
        m_groupIdx = groupIdx
    End Sub
End Class
