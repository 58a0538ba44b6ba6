''' <summary>
''' What the plug-in's classes share: the host, the input and output ports, the cancel flag.
''' </summary>
Module modCommon
    Public g_vmsObj As Object
    Public g_nInput As Integer
    Public g_inputName() As String
    Public g_inputChangeable As Boolean
    Public g_nOutput As Integer
    Public g_outputName() As String
    Public g_outputChangeable As Boolean
    Public g_paramFormCancelIsPushed As Boolean

    ''' <summary>
    ''' Writes one line to the debug output, not to a window.
    ''' </summary>
    Public Sub printDebug(ByVal msg As String)
        Debug.WriteLine(msg)
    End Sub

    Public Sub errorMsgBox(ByVal msg As String)
        MsgBox(msg, MsgBoxStyle.Critical)
    End Sub
End Module
