' Registers this module's input and output tables, icon and help with the host object passed to
' initSet, then drives a frmMain form. loadObject creates the form and hands it the host. show
' displays that form modally on top, and run returns the form's run result. loadObject must be
' called before show or run, since both use the form it creates.
Option Strict Off
Option Explicit On

Public Class clsStart

    Private m_nInput As Integer
    Private m_inputName() As String

    Private m_nOutput As Integer
    Private m_outputName() As String

    Private m_inputChangeable As Boolean
    Private m_outputChangeable As Boolean

    Private m_iconImageName As String
    Private m_helpContext As String
    Private m_helpFile As String

    Private m_vmsObj As Object
    Private theForm As frmMain

    Public Sub initSet(ByRef vmsObj As Object)

        Dim i As Integer

        m_vmsObj = vmsObj

        m_iconImageName = "BDsearch_class_forecast.ico"

        'input table
        m_nInput = 2

        ReDim m_inputName(m_nInput)

        For i = 0 To m_nInput - 1
            ' Str puts a leading space before non-negative numbers, so the names come out as
            ' "table_ 0" and "table_ 1".
            m_inputName(i) = "table_" & Str(i)
        Next i
        m_inputChangeable = True

        'output table
        m_nOutput = 1

        ReDim m_outputName(m_nOutput)

        m_outputName(0) = "result"
        m_outputChangeable = True

        m_helpContext = "8123"
        m_helpFile = vmsObj.systemRoot & "\help\Big Data Module\BDModuleHELP.chm"

        'Set wasCanceled flag = true
        m_paramFormCancelIsPushed = True

        ' Passes all the registration values to the host in one call, so every field above must be
        ' set first.
        Call m_vmsObj.setIOInfo_v2(m_nInput, m_inputName, m_inputChangeable, _
                                   m_nOutput, m_outputName, m_outputChangeable, _
                                   m_iconImageName, _
                                   m_helpContext, m_helpFile)
    End Sub
    Public Function loadObject(ByRef vmsObj As Object) As Boolean

        m_vmsObj = vmsObj

        theForm = New frmMain

        loadObject = theForm.loadObject(vmsObj)

    End Function

    Public Function show() As Boolean

        theForm.TopMost = True
        Call theForm.ShowDialog()

        show = True

    End Function
    Public Function run() As Boolean

        run = theForm.run

    End Function

    Public Function paramFormCancelIsPushed() As Boolean
        paramFormCancelIsPushed = m_paramFormCancelIsPushed
    End Function

End Class
