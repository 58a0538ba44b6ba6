Option Strict Off
Option Explicit On

Imports System.IO

''' <summary>
''' The prediction's parameter form: the data (first input) and the model (second input) as the
''' host gives them, and each explanatory variable's position and type in the data.
''' </summary>
Public Class frmMain
    Inherits System.Windows.Forms.Form

    Friend m_data As dataInfo
    Friend m_learner As learnerInfo
    Friend m_opt As optInfo
    Private m_vmsObj As Object

    Friend txtProfile As New TextBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        MyBase.New()
        Me.Text = "ロジスティック回帰 予測"
        Me.ClientSize = New Size(480, 320)
        txtProfile.SetBounds(12, 12, 456, 264)
        txtProfile.Multiline = True
        txtProfile.ReadOnly = True
        txtProfile.ScrollBars = ScrollBars.Both
        btnOK.SetBounds(316, 286, 72, 24)
        btnOK.Text = "OK"
        btnCancel.SetBounds(396, 286, 72, 24)
        btnCancel.Text = "キャンセル"
        Me.Controls.AddRange(New Control() {txtProfile, btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Reads from input 1, the model. A key that is missing leaves value at "".
    ''' </summary>
    Private Function readModelInfo(ByVal key As String) As String
        Dim value As String = ""
        m_vmsObj.readInputInfoMsg(1, key, value)
        Return value
    End Function

    ''' <summary>
    ''' False, told to the host, when an explanatory variable of the model is not in the data.
    ''' </summary>
    Public Function loadObject(ByVal vmsObj As Object) As Boolean
        Dim i As Integer
        ' getInputHeader fills both the header and the format by reference, one format code per
        ' column.
        Dim format() As Integer = Nothing
        m_vmsObj = vmsObj

        m_data = New dataInfo
        m_data.m_dataVdtFile = vmsObj.getInputVdtFile(0)
        vmsObj.getInputHeader(0, m_data.m_inputHeader, format)
        ' Each data column name is mapped to its format code by position. For example, header {id,
        ' x1} with format {1, 0} gives id→1 and x1→0.
        For i = 0 To UBound(m_data.m_inputHeader)
            m_data.m_inputFormat(m_data.m_inputHeader(i)) = format(i)
        Next i

        m_learner = New learnerInfo
        m_learner.m_iconKey = vmsObj.getInputIconKey(1)
        m_learner.m_ifoFile = vmsObj.getInputIfoFile(1)
        m_learner.m_modFile = readModelInfo("model_file")
        m_learner.m_targetVarName = readModelInfo("target")
        ' Split gives a single empty name when the key is missing. That name is then looked for in
        ' the data header like any other.
        m_learner.m_expVarNames = Split(readModelInfo("explanatory"), ",")
        m_learner.m_inputHeader = Split(readModelInfo("header"), ",")
        Dim formats() As String = Split(readModelInfo("format"), ",")
        ' Model header and format are paired by position, so "format" needs at least as many
        ' comma-separated values as "header". For example, "x1,x2,y" with "0,0,1" gives x1→0,
        ' x2→0, y→1.
        For i = 0 To UBound(m_learner.m_inputHeader)
            m_learner.m_inputFormat(m_learner.m_inputHeader(i)) = CInt(formats(i))
        Next i

        m_opt = New optInfo
        ' Both arrays are sized to the explanatory variable count, one slot per variable.
        ReDim m_opt.m_expVarPos(UBound(m_learner.m_expVarNames))
        ReDim m_opt.m_actualType(UBound(m_learner.m_expVarNames))
        For i = 0 To UBound(m_learner.m_expVarNames)
            ' Each position is the variable's column index in the data, not in the model. For
            ' example, data header {id, x1, x2} with explanatory {x2, x1} gives positions {2, 1}.
            ' Array.IndexOf gives -1 when the name is absent.
            m_opt.m_expVarPos(i) = Array.IndexOf(m_data.m_inputHeader, m_learner.m_expVarNames(i))
            If m_opt.m_expVarPos(i) < 0 Then
                vmsObj.printMsgToVMS(vmsObj.myCaptionName & ": 説明変数 " & m_learner.m_expVarNames(i) & " がデータにありません")
                Return False
            End If
            ' The type comes from the data's format, not the model's, so a column whose kind
            ' differs between training and prediction data is seen here.
            m_opt.m_actualType(i) = m_data.m_inputFormat(m_learner.m_expVarNames(i))
        Next i

        ' The profile shows both inputs as loaded, one after the other.
        txtProfile.Text = m_data.getProfile() & vbCrLf & m_learner.getProfile()
        Return True
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        m_paramFormCancelIsPushed = False
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Writes the prediction script into the host's temp folder and has the host run it.
    ''' </summary>
    Public Function run() As Boolean
        ' The script, result, message and status files all sit in the host's temp folder, and the
        ' executable is taken from systemCmd.
        Dim temp As String = m_vmsObj.systemTemp
        Dim scriptFile As String = Path.Combine(temp, "bd_logreg_matrix_predict.txt")
        makeScriptFile(scriptFile, m_data.m_dataVdtFile, Path.Combine(m_vmsObj.systemCmd, "bd_logreg_matrix_predict.exe"), m_opt,
                       Path.Combine(temp, "result.bin"), m_learner.m_modFile, Path.Combine(temp, "msg.txt"), Path.Combine(temp, "status.txt"))
        ' The script is handed over as text, so makeScriptFile must have written the file before
        ' this read.
        Return m_vmsObj.runScript(File.ReadAllText(scriptFile))
    End Function
End Class
