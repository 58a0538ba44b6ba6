''' <summary>
''' The multi-run form: the user picks the app to run once per input table by its .ifo file and
''' sees its function and parameters. The choice is kept in the icon's info, so run finds it
''' without show.
''' </summary>
Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' loadObject reads and btnOK_Click writes the choice under this one key, so the two always
    ''' meet in the same entry of the icon's info.
    ''' </summary>
    Private Const IFO_KEY As String = "app_ifo_file"

    Friend WithEvents txtIfo As New TextBox
    Friend WithEvents btnBrowse As New Button
    Friend txtApp As New TextBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Private m_vmsObj As Object

    Public Sub New()
        MyBase.New()
        Me.Text = "マルチ実行"
        Me.ClientSize = New Size(420, 260)
        txtIfo.SetBounds(12, 12, 330, 20)
        btnBrowse.SetBounds(350, 10, 58, 24)
        btnBrowse.Text = "..."
        txtApp.SetBounds(12, 44, 396, 170)
        txtApp.Multiline = True
        txtApp.ReadOnly = True
        btnOK.SetBounds(256, 226, 72, 24)
        btnOK.Text = "OK"
        btnCancel.SetBounds(336, 226, 72, 24)
        btnCancel.Text = "キャンセル"
        Me.Controls.AddRange(New Control() {txtIfo, btnBrowse, txtApp, btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Public Function loadObject(ByVal vmsObj As Object) As Boolean
        m_vmsObj = vmsObj
        Dim ifoFile As String = ""
        ' readInfoMsg fills ifoFile by reference. When the key is missing, the text box stays
        ' empty. Setting the text raises TextChanged, which fills txtApp at once.
        If m_vmsObj.readInfoMsg(IFO_KEY, ifoFile) Then
            txtIfo.Text = ifoFile
        End If
        Return True
    End Function

    ''' <summary>
    ''' Any change to the path rereads the file and rebuilds the summary from scratch. This includes
    ''' typing, Browse and loadObject.
    ''' </summary>
    Private Sub txtIfo_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtIfo.TextChanged
        Dim reader As New clsInfoReader(txtIfo.Text)
        reader.readIfoFile()
        txtApp.Text = "function: " & reader.FunctionName & vbCrLf
        For Each name As String In reader.ParamNames
            ' ParamTable is looked up with each name in ParamNames, so the lines follow the order
            ' of ParamNames.
            txtApp.Text &= name & " = " & reader.ParamTable(name) & vbCrLf
        Next
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click
        Using dlg As New OpenFileDialog
            dlg.Filter = "ifo (*.ifo)|*.ifo"
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtIfo.Text = dlg.FileName
        End Using
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        m_vmsObj.writeInfoMsg(IFO_KEY, txtIfo.Text)
        ' The shared flag records that the form was closed with OK rather than Cancel.
        g_paramFormCancelIsPushed = False
        ' Setting DialogResult closes the form when it is shown modally.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        g_paramFormCancelIsPushed = True
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Hands the host one script that calls the app's function once for each input table, into
    ''' its output: "result_1 = function(table_1, parameters...);".
    ''' </summary>
    Public Function run() As Boolean
        ' The function and its parameters are read again from the file named in txtIfo, not from
        ' the text shown in txtApp.
        Dim reader As New clsInfoReader(txtIfo.Text)
        reader.readIfoFile()
        ' With no function name, no script is built and the host runs nothing.
        If reader.FunctionName = "" Then Return False
        Dim script As String = ""
        ' Input i writes into output i, so g_outputName needs at least g_nInput entries. For
        ' example, with inputs t1 and t2, outputs o1 and o2, function f and one parameter a=3, the
        ' lines are "o1 = f(t1, 3);" and "o2 = f(t2, 3);".
        For i As Integer = 0 To g_nInput - 1
            Dim args As New ArrayList
            args.Add(g_inputName(i))
            For Each name As String In reader.ParamNames
                args.Add(reader.ParamTable(name))
            Next
            script &= g_outputName(i) & " = " & reader.FunctionName & "(" & Join(args.ToArray(), ", ") & ");" & vbNewLine
        Next
        ' All lines go to the host in a single runScript call, and its answer is the result.
        Return m_vmsObj.runScript(script)
    End Function
End Class
