''' <summary>
''' Shows a format string in the combo box via loadObject; when OK is clicked, it stores the edited
''' text in formatStr and closes with DialogResult.OK.
''' </summary>
Public Class Dialog1
    Public formatStr As String


    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
    Public Sub loadObject(ByVal fStr As String)
        Me.ComboBox1.Text = fStr
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        formatStr = Me.ComboBox1.Text
        Me.Close()
    End Sub

End Class
