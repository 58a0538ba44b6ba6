' A modal text-input dialog: each ShowDialog overload fills the caption label, window title and
' text box, then shows the form, and the caller reads the typed text back through InputValue once
' it closes.
Partial Public Class InputForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナーで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Caption, InputValue and Title keep no fields of their own; they read and write the control
    ''' text directly, so they always match what is on screen.
    ''' </summary>
    Public Property Caption() As String
        Get
            Return LabelCaption.Text
        End Get
        Set(ByVal Value As String)
            LabelCaption.Text = Value
        End Set
    End Property
    Public Property InputValue() As String
        Get
            Return TextInput.Text
        End Get
        Set(ByVal Value As String)
            TextInput.Text = Value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' All three values are set before the modal call, because MyBase.ShowDialog blocks until the
    ''' form closes.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window, ByVal _caption As String, Optional ByVal _title As String = "入力", Optional ByVal _inputValue As String = "") As System.Windows.Forms.DialogResult
        Caption = _caption
        Title = _title
        InputValue = _inputValue
        Return MyBase.ShowDialog(owner)
    End Function
    ''' <summary>
    ''' Same as the overload above, but the form is shown without an owner window.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal _caption As String, Optional ByVal _title As String = "入力", Optional ByVal _inputValue As String = "") As System.Windows.Forms.DialogResult
        Caption = _caption
        Title = _title
        InputValue = _inputValue
        Return MyBase.ShowDialog
    End Function
End Class
