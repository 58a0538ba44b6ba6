' Registers a tool's ports with a late-bound host object, copies the host's paths and settings
' into a VMSToolSystem object, and in exec launches a viewer before replaying its last-command
' key/value file into the host and running the final script. initSet and loadObject both act on
' the host object. exec reads VMSSystemCmd and VMSSystemUserRoot from the object returned by
' GetVMSToolSystem, and loadObject fills those values in. show and run differ only in whether exec
' runs with a GUI.
Option Strict Off
Option Explicit On

Imports VMSToolLib
Imports VMSToolLib.Sys
Imports VMSToolLib.Util
Imports System.IO

Public Class clsStart
    Private theForm As frmMain
    ''' <summary>
    ''' Port counts and names are handed to the host through setIOInfo in initSet.
    ''' </summary>
    Private m_nInput As Integer
    Private m_inputName() As String
    Private m_nOutput As Integer
    Private m_outputName() As String
    Private m_inputChangeable As Boolean
    Private m_outputChangeable As Boolean
    Private m_iconImageName As String
    Private m_helpContext As String
    ''' <summary>
    ''' Late-bound under Option Strict Off; exec later uses it for writeInfoMsg, runScript and
    ''' printMsgToVMS.
    ''' </summary>
    Private m_vmsObj As Object


    ''' <summary>
    ''' Stores the host and declares one input, "table", and two outputs, "result" and "data", none
    ''' of them changeable, along with help context "545".
    ''' </summary>
    Sub initSet(ByVal vmsObj As Object)
        m_vmsObj = vmsObj

        'なぜかvmsのdirectoryの所にicoファイルをセットしないとアイコン画像が「.dll」の所に表示されてしまう
        m_iconImageName = "visualsum.ico"
        m_nInput = 1
        ReDim m_inputName(m_nInput)
        m_inputName(0) = "table"
        m_inputChangeable = False

        m_nOutput = 2
        ReDim m_outputName(m_nOutput)
        m_outputName(0) = "result"
        m_outputName(1) = "data"
        m_outputChangeable = False
        m_helpContext = "545"


        '強制終了ボタンが押されたことを示すフラグをクリア
        m_paramFormCancelIsPushed = False
        m_vmsObj.setIOInfo(m_nInput, m_inputName, m_inputChangeable, _
                           m_nOutput, m_outputName, m_outputChangeable, _
                           m_iconImageName, m_helpContext)
    End Sub

    ''' <summary>
    ''' Copies the host's directories, memory size (as a string), number format, ifo file and first
    ''' input vdt file. If SetupDefaultVMSCOM fails, SaveVMSParam is skipped and False is returned.
    ''' </summary>
    Function loadObject(ByRef vmsObj As Object) As Boolean
        Dim b As Boolean = False

        Dim vmsSys As Sys.VMSToolSystem = Sys.VMSToolSystem.GetVMSToolSystem
        vmsSys.VMSSystemRoot = vmsObj.systemRoot
        vmsSys.VMSSystemUserRoot = vmsObj.systemUserRoot
        vmsSys.VMSSystemCmd = vmsObj.systemCmd
        vmsSys.VMSSystemIcon = vmsObj.systemIcon
        vmsSys.VMSSystemTemp = vmsObj.systemTemp
        vmsSys.VMSSystemDummyData = vmsObj.systemDummyData

        vmsSys.VMSMaxWorkMemory = vmsObj.memory_size.ToString
        vmsSys.VMSNumberPrtFormat = vmsObj.vmsfmt

        vmsSys.VMSToolIfoFile = Func.ToSystemPath(vmsObj.m_ifoFile)

        vmsSys.VMSToolInputVdtFile = Func.ToSystemPath(vmsObj.getInputVdtFile(0))

        Dim visualDataFile As String = ""
        ' readInfoMsg fills visualDataFile by reference; when it returns False the value is reset
        ' so a missing key yields an empty string.
        If vmsObj.readInfoMsg("visualdata", visualDataFile) = False Then
            visualDataFile = ""
        End If
        vmsSys.VMSToolVisualDataFile = visualDataFile


        b = vmsSys.SetupDefaultVMSCOM

        'VMSToolLibの親プロセスは、VMSからみたVMS-COMラッパーとします
        vmsSys.VMSToolParentPID = Process.GetCurrentProcess.Id.ToString

        'データフォルダなどの作成やチェック
        If (b = True) Then
            b = vmsSys.SaveVMSParam()
        End If

        Return b
    End Function
    ''' <summary>
    ''' Returns False when initialize, SaveVMSParam or finalize fails, when the final script is
    ''' empty, or when runScript returns False.
    ''' </summary>
    Function exec(ByVal guimode As Boolean) As Boolean
        Dim b As Boolean = True

        Dim vmsSys As Sys.VMSToolSystem = Sys.VMSToolSystem.GetVMSToolSystem

        Dim vmsAnalyze As Sys.VMSToolAnalyze
        Dim strArg() As String
        Dim strCmd As String
        Dim debugFile As String
        Dim debugFileinfo As FileInfo

        debugFile = Path.Combine(vmsSys.VMSToolLib, "comdebug.txt")
        debugFileinfo = New FileInfo(debugFile)
        ' When comdebug.txt exists in VMSToolLib, Stop breaks into an attached debugger.
        If debugFileinfo.Exists = True Then
            Stop
        End If


        Dim ret As Integer
        Dim i As Integer
        Dim nLine As Integer
        Dim strCmdLine() As String
        Dim strClose() As String
        Dim lastcommandinfoFile As String
        Dim lastcommandinfofileinfo As FileInfo
        Dim idx As Integer
        Dim strScript As String

        ret = VMSToolLib.VMSToolAPIX.VMSCOMInitialize(vmsSys, guimode)

        ' A nonzero initialize result returns at once, so neither SaveVMSParam nor VMSCOMFinalize
        ' runs.
        If (ret <> 0) Then
            b = False
            Return b
        End If
        'ここでパラメータを書き出す ディレクトリなどの作成（VMSのツール用とユーザー用） 
        'この関数を呼ばないと次のスクリプトでパラメータファイルを読めない

        If (vmsSys.SaveVMSParam() = False) Then
            b = False
            Return b
        End If

        vmsAnalyze = New Sys.VMSToolAnalyze(vmsSys)

        strCmd = ""

        Dim userRootInfo As FileInfo
        Dim userName As String
        Dim strCmdExe As String
        Dim strCmdDirDefault As String
        Dim theInfoFilePath As String
        Dim strCmdDir As String = ""

        Dim PythonPath As String
        Dim usePythonFile As String
        Dim pythonInfo As FileInfo
        Dim usePython As FileInfo
        Dim scriptDir As String

        PythonPath = "c:\opt\Python25\python.exe"
        scriptDir = "k:\galdetix\workspace\ptest1\src"
        usePythonFile = Path.Combine(vmsSys.VMSToolLib, "usepython.txt")

        ' The default command is vs2.exe under the dataViewer folder of the system command
        ' directory, run from that folder.
        strCmdDirDefault = Path.Combine(vmsSys.VMSSystemCmd, "dataViewer")
        strCmdExe = Path.Combine(strCmdDirDefault, "vs2.exe")
        strCmd = strCmdExe
        strCmdDir = strCmdDirDefault

        userRootInfo = New FileInfo(vmsSys.VMSSystemUserRoot)
        userName = userRootInfo.Name

        pythonInfo = New FileInfo(PythonPath)
        usePython = New FileInfo(usePythonFile)

        theInfoFilePath = Path.Combine(vmsSys.VMSToolInfoDirectory, "VMSToolInfo.txt")

        Dim sep As Char
        Dim skip As Integer
        Dim pos As Integer
        Dim strLine As String
        Dim strKey As String
        Dim strValue As String
        Dim strSep As String

        If guimode Then
            strArg = New String() {theInfoFilePath}
        Else
            strArg = New String() {theInfoFilePath, "nogui"}
        End If

        ' The Python route replaces the default only when the user name matches and the
        ' interpreter, the script folder and usepython.txt all exist; vs2.py then becomes the
        ' first argument.
        If userName = "galdetix" And pythonInfo.Exists And Directory.Exists(scriptDir) And usePython.Exists Then
            strCmd = PythonPath
            strCmdDir = scriptDir
            If guimode Then
                strArg = New String() {"vs2.py", theInfoFilePath}
            Else
                strArg = New String() {"vs2.py", theInfoFilePath, "nogui"}
            End If
        End If

        vmsAnalyze.RunCommand(strCmd, strArg, Nothing, strCmdDir, True)

        strScript = VMSToolLib.VMSToolAPIX.VMSFinalScript(vmsSys)
        ' An empty final script skips both the script run and finalization, and the result is
        ' False.
        If strScript = "" Then
            b = False
        Else
            lastcommandinfoFile = Path.Combine(vmsSys.VMSToolInfoDirectory, "lastcommand.txt")
            strCmdLine = Nothing
            lastcommandinfofileinfo = New FileInfo(lastcommandinfoFile)
            ' Each line is split at its first "=", so "a=b=c" gives key "a" and value "b=c". Lines
            ' without "=", or starting with it, are ignored. Keys such as function, input and
            ' max_memory are not forwarded, and Caller is always sent as "sys_proc".
            If lastcommandinfofileinfo.Exists Then
                strCmdLine = Func.File2Line(lastcommandinfoFile)
                nLine = strCmdLine.Length
                strSep = "="
                sep = strSep.ToCharArray()(0)
                skip = 0
                For i = 0 To nLine - 1
                    strLine = strCmdLine(i)
                    pos = strLine.IndexOf(sep)
                    If pos > 0 Then
                        strKey = strLine.Substring(0, pos)
                        strValue = strLine.Substring(pos + 1)
                        If strKey = "function" Or strKey = "key" Or strKey = "icon_name" Or strKey = "memo" Or strKey = "input" Or strKey = "input_vdt_file" Or strKey = "max_memory" Then
                            skip = 1
                        ElseIf strKey = "Caller" Then
                            m_vmsObj.writeInfoMsg(strKey, "sys_proc")
                        Else
                            m_vmsObj.writeInfoMsg(strKey, strValue)
                        End If
                    End If
                Next
            End If

            ' The input key is written empty, and the close list carries "input=".
            m_vmsObj.writeInfoMsg("input", "")
            ReDim strClose(1)
            strClose(0) = "input="
            m_vmsObj.writeInfoMsgClose(idx, strClose)

            ' A thrown exception is reported to the host as an abnormal end instead of
            ' propagating, and finalization still follows.
            Try
                b = m_vmsObj.runScript(strScript)
                If Not b Then
                    m_vmsObj.printMsgToVMS(m_vmsObj.myCaptionName & ": 実行に失敗しました")
                End If
            Catch ex As Exception
                m_vmsObj.printMsgToVMS(m_vmsObj.myCaptionName & ": 異常終了")
            End Try

            ret = 0
            ' Finalization runs whatever runScript returned, and a nonzero result turns the
            ' overall result False.
            ret = VMSToolLib.VMSToolAPIX.VMSCOMFinalize(vmsSys, guimode)
            If ret <> 0 Then
                b = False
            End If
        End If

        Return b
    End Function

    ''' <summary>
    ''' Runs exec with the GUI.
    ''' </summary>
    Function show() As Boolean
        Return exec(True)
    End Function

    ''' <summary>
    ''' Runs exec with "nogui" passed to the command.
    ''' </summary>
    Function run() As Boolean
        Return exec(False)
    End Function

    ''' <summary>
    ''' Reports the module-level flag that initSet clears; nothing shown here sets it to True.
    ''' </summary>
    Function paramFormCancelIsPushed() As Boolean
        Return m_paramFormCancelIsPushed
    End Function

End Class
