Public Class FloatBarSetting
    Inherits BarSetting
    Public Sub New(ByVal idx As Integer, ByVal groupIdx As Integer)
        MyBase.New(idx, groupIdx)
        ' Set after the base constructor, so FloatBar is the resulting type.
        m_chartType = ChartType.FloatBar
    End Sub
End Class
