Class TabPageItem : Inherits Panel

    Friend ErrorMessage As String
    Private MouseFlag As Boolean

    Enum panelMargin
        top = 5
        bottom = 5
        left = 5
        right = 0
        labelWidth = 20
    End Enum


    Public Sub New()
        MyBase.New()
        Me.BorderStyle = BorderStyle.None
    End Sub

    ''' <summary>
    ''' Returns an empty string by default, so an entry that doesn't override this contributes no
    ''' parameter text.
    ''' </summary>
    Overridable Function getParameter() As String
        Return ""
    End Function

    ''' <summary>
    ''' Does nothing here; the panel's size stays unchanged unless a derived class overrides this.
    ''' </summary>
    Overridable Sub resizePanel(ByVal parentCtrSize As Size)
    End Sub

    ''' <summary>
    ''' Base entries always pass validation; subclasses override this to reject input.
    ''' </summary>
    Friend Overridable Function checkTextStyle() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Yields an empty format string unless overridden.
    ''' </summary>
    Overridable Function getFormat() As String
        Return ""
    End Function

End Class
