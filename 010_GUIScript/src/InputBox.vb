''' <summary>
''' A borderless panel holding a text box and a numbered label; setText and getText pass straight
''' through to the box's text, and derived classes can override both.
''' </summary>
Class InputBox : Inherits Panel

    Enum BoxSpace
        mid = 8
        left = 10
        right = 5
    End Enum

    Friend WithEvents eleBox As New TextBox

    Friend FormatCheckState As Boolean = True

    Friend indexLabel As New Label

    Public Sub setIndex(ByVal inx As Integer)
        ' For example, index 3 becomes "3 ", so the right-aligned number ends one space short of
        ' the label's edge.
        indexLabel.Text = inx.ToString + " "
        indexLabel.Font = New System.Drawing.Font("MS UI Gothic", 9, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        indexLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    End Sub

    Overridable Sub setText(ByVal txt As String)
        eleBox.Text = txt
    End Sub

    Overridable Function getText() As String
        Return eleBox.Text
    End Function

    Public Sub New()
        MyBase.New()
        Me.BorderStyle = BorderStyle.None
    End Sub


    Overridable Sub fixLength(ByVal refLen As Integer)
    End Sub


End Class
