' Plain stand-in for the Nevron chart members that 006 uses (Nevron is a chart renderer, not
' rebuilt, and no package serves it): what the callers set and read, and no drawing.
Namespace Nevron.GraphicsCore
    Public Enum HorzAlign
        Left
        Center
        Right
    End Enum

    Public Enum VertAlign
        Top
        Center
        Bottom
    End Enum

    ''' <summary>An image filter of a fill effect.</summary>
    Public Class NFilter
    End Class

    Public Class NFillEffect
        Public ReadOnly ImageFiltersCollection As New List(Of NFilter)
    End Class
End Namespace

Namespace Nevron.Chart
    Public Class NBackplane
        Public Visible As Boolean = True
    End Class

    Public Class NTextProps
        Public ReadOnly Backplane As New NBackplane
        Public HorzAlign As GraphicsCore.HorzAlign
        Public VertAlign As GraphicsCore.VertAlign
        Public Orientation As Single
        Public Font As Font
    End Class

    ''' <summary>A chart label: its text, its text's properties and its margins.</summary>
    Public Class NLabel
        Public Text As String
        Public ReadOnly TextProps As New NTextProps
        Public HorizontalMargin As Single
        Public VerticalMargin As Single
    End Class
End Namespace
