' Connects a late-bound host object to a main form (frmMain) and keeps the host's table lists in
' the shared g_ globals. initSet must run first: it stores the host object, sets defaults of one
' input "table_1" and one output "result_1", and reports them through setIOInfo. loadObject then
' builds frmMain and clsMultiRunInfo, reads the real input tables from the host, mirrors them as
' outputs and pushes both lists back. show and run use the form that loadObject creates, so they
' need loadObject to have run first.
Option Explicit On 
Imports System.Windows

Public Class clsStartMultiRun

    '// 定数

    '// 変数
    Private m_vmsObj As Object

    Private theMainForm As frmMain

    Private m_iconImageName As String
    Private m_helpContext As String

    Private m_multiRunInfo As clsMultiRunInfo

    Public Sub New()

    End Sub

    Public Sub initSet(ByVal vmsObj As Object)
        Try

            m_vmsObj = vmsObj
            g_vmsObj = vmsObj

            m_iconImageName = "correlation.ico"

            g_nInput = 1
            ReDim g_inputName(g_nInput - 1)
            g_inputName(0) = "table_1"
            g_inputChangeable = False
            g_nOutput = 1
            ReDim g_outputName(g_nOutput - 1)
            g_outputName(0) = "result_1"
            g_outputChangeable = True

            m_helpContext = "3401"

            ' This overrides the False set above, so setIOInfo and the debug output both get True.
            g_inputChangeable = True

            printDebug("g_nInput=" & g_nInput)
            printDebug("g_inputName=" & Join(g_inputName, ","))
            printDebug("g_inputChangeable=" & g_inputChangeable)
            printDebug("g_nOutput=" & g_nOutput)
            printDebug("g_outputName=" & Join(g_outputName, ","))
            printDebug("g_outputChangeable=" & g_outputChangeable)

            m_vmsObj.setIOInfo(g_nInput, g_inputName, g_inputChangeable, _
                            g_nOutput, g_outputName, g_outputChangeable, _
                            m_iconImageName, m_helpContext)

        Catch ex As Exception
            ' Errors are shown in a message box and not rethrown, so the caller gets no signal
            ' that setup failed.
            errorMsgBox(ex.ToString)
        End Try
    End Sub

    'コピー元はローカル変数でもよいのか
    Private Sub copyInputToOutput(ByVal nInput As Integer, ByRef inputName() As String, _
                            ByRef nOutput As Integer, ByRef outputName() As String)

        ' For example, "table_3" has length 7, and 7 minus 6 keeps "3", giving "result_3"; a name
        ' like "sales" is copied unchanged. With nInput 0, ReDim(-1) gives an empty array and the
        ' loop does nothing.
        nOutput = nInput
        ReDim outputName(nOutput - 1)
        Dim i As Integer
        For i = 0 To nInput - 1
            If inputName(i).StartsWith("table_") = True Then
                outputName(i) = "result_" & Right(inputName(i), Len(inputName(i)) - Len("table_"))
            Else
                'inputと同じ名前の場合
                outputName(i) = inputName(i)
            End If
        Next i

    End Sub

    Public Function getOutputInfo(ByRef outputName() As String) As Integer

        ' The array gets g_nOutput+1 slots, and only the first g_nOutput are filled from the
        ' global.
        ReDim outputName(g_nOutput)

        Dim i As Integer

        For i = 0 To g_nOutput - 1
            outputName(i) = g_outputName(i)
        Next i

        getOutputInfo = g_nOutput
    End Function

    Public Function getInputInfo(ByRef inputName() As String) As Integer
        ' Same pattern as getOutputInfo: g_nInput+1 slots, the first g_nInput are filled, and the
        ' count is returned.
        ReDim inputName(g_nInput)

        Dim i As Integer

        For i = 0 To g_nInput - 1
            inputName(i) = g_inputName(i)
        Next i

        getInputInfo = g_nInput
    End Function

    ''' <summary>
    ''' Returns True once every name is read. On failure the error is logged and False is returned;
    ''' nInput may already hold the new count while inputName does not.
    ''' </summary>
    Private Function getRealInputInfo(ByRef nInput As Integer, ByRef inputName() As String) As Boolean
        Try
            'アイコンキーを得る

            Dim iconIndex As Int16
            iconIndex = m_vmsObj.getMyIconKey

            '実際の入力テーブルの数を得る
            nInput = m_vmsObj.getMyRealInputTableNum(iconIndex)

            ' The host numbers tables from 1, so slot i holds table i+1.
            ReDim inputName(nInput - 1)
            Dim i As Integer
            For i = 0 To nInput - 1
                '実際の入力テーブルの名前を得る
                inputName(i) = m_vmsObj.getMyInputTableName(iconIndex, i + 1)

            Next i
            getRealInputInfo = True

        Catch ex As Exception
            printDebug(ex.ToString)
        End Try
    End Function


    Public Function loadObject(ByVal vmsObj As Object) As Boolean
        Try
            Dim iconIndex As Int16
            ' The icon key comes from the parameter, but every later host call goes through
            ' m_vmsObj from initSet.
            iconIndex = vmsObj.getMyIconKey

            theMainForm = New frmMain
            m_multiRunInfo = New clsMultiRunInfo(m_vmsObj)

            loadObject = theMainForm.loadObject(m_vmsObj)


            '実際の入力テーブルの数と名前を得る
            If Not getRealInputInfo(g_nInput, g_inputName) Then Return False
            'g_nInput, g_inputName() を出力にもコピーしておく
            '（出力テーブル数、名前ともに入力と同じ）
            'accessで出力テーブルを自動生成するために上書き。
            'UI_AddonChangeOutput,UI_AddonChangeInputではダメだった。
            'vbnetのバグなのか、loadObjectのタイミングの問題なのか不明
            copyInputToOutput(g_nInput, g_inputName, g_nOutput, g_outputName)

            printDebug("g_nInput=" & g_nInput)
            printDebug("g_inputName=" & Join(g_inputName, ","))
            printDebug("g_inputChangeable=" & g_inputChangeable)
            printDebug("g_nOutput=" & g_nOutput)
            printDebug("g_outputName=" & Join(g_outputName, ","))
            printDebug("g_outputChangeable=" & g_outputChangeable)

            printDebug(g_inputName.Length)

            ' CType narrows the counts to Short; a count above 32767 throws, and the Catch then
            ' returns False.
            m_vmsObj.doAddonChangeInput(iconIndex, CType(g_nInput, Short), g_inputName)
            m_vmsObj.doAddonChangeOutput(iconIndex, CType(g_nOutput, Short), g_outputName)

        Catch ex As Exception
            printDebug(ex.ToString)
            loadObject = False
        End Try
    End Function

    'showの内容をどうやってrunに移行するか？
    Public Function show() As Boolean
        ' The dialog is modal. show returns True whatever the user chose; a cancel is read through
        ' ParamFormCancelIsPushed.
        theMainForm.ShowDialog()
        show = True

        printDebug("outputNames=" & Join(g_outputName, ","))
    End Function

    Public Function run() As Boolean
        run = theMainForm.run()

        printDebug("run()=" & CStr(run))
    End Function


    Public Function ParamFormCancelIsPushed() As Boolean
        ' Reports the global flag; this class never sets it.
        ParamFormCancelIsPushed = g_paramFormCancelIsPushed
    End Function

    Public Sub SetMyInfoPath(ByVal ifoPath As String)
        ' Only logs the path; nothing is stored.
        printDebug("ifoPath=" & ifoPath)
    End Sub


    Public Sub getNewPopupMenu(ByRef nMenuList As Integer, ByRef menuList() As Short, ByRef menuCaptionList() As String, ByRef menuVisibleFG() As Boolean)

        ' Each array gets nMenuList+1 slots, and index 0 keeps its default. The single entry sits
        ' at index 1 with id 32, an empty caption and visibility False.
        nMenuList = 1
        ReDim menuList(nMenuList)
        ReDim menuCaptionList(nMenuList)
        ReDim menuVisibleFG(nMenuList)

        'A_menuは旧バージョンの目印のために残しておく
        'IDM_MAPEDIT以降は新バージョンのメニューなので消されないためにも、ずらすOK
        '新規メニューは毎回追加しないとだめなのか？
        'Display_menuは安全なドッキングウィンドウの目印のため
        'A_menuは以前はDisplay_menuの後ろに置いておけば連続していなくてもOKだったが、
        '今は3番目より大きい値はすべて連続したものでないとだめにした！！！
        menuList(1) = 32
        menuCaptionList(1) = ""
        menuVisibleFG(1) = False

    End Sub


End Class
