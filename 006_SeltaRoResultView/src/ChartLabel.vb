''' <summary>
''' A chart label: its caption ("\n" marks a line break) and the Nevron label it is drawn on.
''' Setting either marks the label changed, so the next Redraw pushes it to the Nevron label.
''' </summary>
Public Class ChartLabel
    Protected _caption As String = ""
    Protected _changed As Boolean
    Protected _visible As Boolean = True
    Protected _font As New ChartFont
    Protected _HorizontalMargin As Single
    Protected _VerticalMargin As Single
    Protected _nevronLabel As Nevron.Chart.NLabel

    Public Property caption() As String
        Get
            Return _caption
        End Get
        Set(ByVal Value As String)
            _caption = Value
            _changed = True
        End Set
    End Property

    Public Property nevronLabel() As Nevron.Chart.NLabel
        Get
            Return _nevronLabel
        End Get
        Set(ByVal Value As Nevron.Chart.NLabel)
            _nevronLabel = Value
            _changed = True
        End Set
    End Property

    Public Overridable Sub Redraw()
    End Sub
End Class

''' <summary>
''' A label's font; RealFont is the font it is drawn with.
''' </summary>
Public Class ChartFont
    Public RealFont As Font = Control.DefaultFont
End Class
