' Title label that starts hidden and is drawn either horizontally or rotated by 90. Redraw copies
' the caption, margins, top-left alignment, font and orientation onto the underlying Nevron label,
' and only does so when that label exists and the changed flag is set.
Imports System.ComponentModel

Public Class ChartTitle
    Inherits ChartLabel

    Private m_isHorizontal As Boolean = True

#Region " Construction " '------------------------------------------------------------------Construction

    ''' <summary>
    ''' Replaces the inherited defaults: a 50 horizontal margin, a 3 vertical margin, and not
    ''' visible.
    ''' </summary>
    Public Sub New()
        _HorizontalMargin = 50.0F
        _VerticalMargin = 3.0F
        _visible = False
    End Sub

#End Region

#Region " Properties " '----------------------------------------------------------------------Properties

    <DefaultValue(True)> _
    Public Property isHorizontal() As Boolean
        Get
            Return m_isHorizontal
        End Get
        Set(ByVal Value As Boolean)
            m_isHorizontal = Value
        End Set
    End Property

#End Region

#Region " Methods " '------------------------------------------------------------------------Methods

    Public Overrides Sub Redraw()
        ' Both conditions must hold, or nothing is updated.
        If (Not IsNothing(_nevronLabel)) And _changed Then
            ' The flag is cleared first, so later redraws skip the update until something marks
            ' the label changed again.
            _changed = False
            ' From internal _caption with \n to normal string with newlines
            _nevronLabel.Text = _caption.Replace("\n", vbNewLine)

            _nevronLabel.TextProps.Backplane.Visible = False

            _nevronLabel.VerticalMargin = _VerticalMargin
            _nevronLabel.HorizontalMargin = _HorizontalMargin

            _nevronLabel.TextProps.HorzAlign = Nevron.GraphicsCore.HorzAlign.Left
            _nevronLabel.TextProps.VertAlign = Nevron.GraphicsCore.VertAlign.Top

            If m_isHorizontal Then
                _nevronLabel.TextProps.Orientation = 0.0F
            Else
                ' When isHorizontal is false, the text is rotated by 90 so the title reads
                ' vertically.
                _nevronLabel.TextProps.Orientation = 90.0F
            End If
            _nevronLabel.TextProps.Font = _font.RealFont
        End If
    End Sub

#End Region

End Class
