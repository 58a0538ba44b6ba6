Partial Public Class InputForm
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナーで生成されたコード "

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

#End Region

#Region "コンポーネントの定義"

    Protected WithEvents LabelCaption As System.Windows.Forms.Label
    Protected WithEvents TextInput As System.Windows.Forms.TextBox
    Protected WithEvents ButtonOk As System.Windows.Forms.Button
    Protected WithEvents ButtonCancel As System.Windows.Forms.Button

#End Region

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        LabelCaption = New System.Windows.Forms.Label
        TextInput = New System.Windows.Forms.TextBox
        ButtonOk = New System.Windows.Forms.Button
        ButtonCancel = New System.Windows.Forms.Button
        SuspendLayout()
        '
        'LabelCaption
        '
        LabelCaption.Location = New System.Drawing.Point(8, 8)
        LabelCaption.Name = "LabelCaption"
        LabelCaption.Size = New System.Drawing.Size(240, 16)
        LabelCaption.TabIndex = 0
        '
        'TextInput
        '
        TextInput.Location = New System.Drawing.Point(16, 40)
        TextInput.Name = "TextInput"
        TextInput.Size = New System.Drawing.Size(312, 19)
        TextInput.TabIndex = 1
        TextInput.Text = ""
        '
        'ButtonOk
        '
        ButtonOk.DialogResult = System.Windows.Forms.DialogResult.OK
        ButtonOk.Location = New System.Drawing.Point(176, 80)
        ButtonOk.Name = "ButtonOk"
        ButtonOk.Size = New System.Drawing.Size(72, 24)
        ButtonOk.TabIndex = 2
        ButtonOk.Text = "OK"
        '
        'ButtonCancel
        '
        ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ButtonCancel.Location = New System.Drawing.Point(256, 80)
        ButtonCancel.Name = "ButtonCancel"
        ButtonCancel.Size = New System.Drawing.Size(72, 24)
        ButtonCancel.TabIndex = 3
        ButtonCancel.Text = "キャンセル"
        '
        'InputForm
        '
        AcceptButton = ButtonOk
        AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        CancelButton = ButtonCancel
        ClientSize = New System.Drawing.Size(346, 111)
        Controls.Add(ButtonCancel)
        Controls.Add(ButtonOk)
        Controls.Add(TextInput)
        Controls.Add(LabelCaption)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Name = "InputForm"
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "タイトル"
        ResumeLayout(False)

    End Sub
End Class
