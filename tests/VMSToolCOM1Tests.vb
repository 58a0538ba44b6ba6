Imports Host
Imports VMSToolCOM1

''' <summary>
''' Tests the clsStart plug-in against a HostObject that records each host call as text with its
''' result in Calls. StartPlugin runs initSet and then loadObject; run then forwards info messages,
''' builds a final script from the input tables and passes it to runScript, reporting failures
''' through printMsgToVMS. FailingHost makes runScript either throw or record a False result, so
''' both failure paths can be checked.
''' </summary>
Public Class VMSToolCOM1Tests
    Private Class FailingHost
        Inherits HostObject
        Private ReadOnly m_throws As Boolean

        Public Sub New(ByVal inputFiles As String(), ByVal throws As Boolean)
            MyBase.New(inputFiles)
            m_throws = throws
        End Sub

        Public Overrides Function runScript(ByVal script As String) As Boolean
            If m_throws Then Throw New InvalidOperationException("script failed")
            Return Log(False, "runScript", script)
        End Function
    End Class

    Private Shared Function NewTable() As String
        ' GetTempFileName creates the file; it then holds a tab-separated header row "a b" and one
        ' data row "1 2".
        Dim f As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(f, "a" & vbTab & "b" & vbLf & "1" & vbTab & "2" & vbLf)
        Return f
    End Function

    Private Shared Function FinalScriptFile() As String
        ' The final script is written to VMSTool's info directory, and tests check whether it
        ' remains after run.
        Return IO.Path.Combine(VMSToolLib.Sys.VMSToolSystem.GetVMSToolSystem().VMSToolInfoDirectory, "finalscript.txt")
    End Function

    <Fact>
    Public Sub InitSetRegistersThePortsAndHelpAndClearsTheCancelFlag()
        Dim host As New HostObject({})
        Dim p As New clsStart
        ' Setting the flag first proves initSet clears it.
        modCommon.m_paramFormCancelIsPushed = True
        p.initSet(host)
        ' initSet makes exactly one host call, registering one input port named table and two
        ' output ports named result and data.
        Assert.Equal("setIOInfo(1, {table, Nothing}, False, 2, {result, data, Nothing}, False, visualsum.ico, 545) -> Nothing", host.Calls.Single())
        Assert.False(p.paramFormCancelIsPushed())
    End Sub

    <Fact>
    Public Sub LoadObjectFailsWhenTheDefaultSetupFails()
        Dim loaded As Boolean
        StartPlugin(New clsStart, New HostObject({NewTable()}), loaded)
        Assert.True(loaded)
        Dim host As New HostObject({NewTable()})
        ' A missing systemCmd makes the default setup fail, so loadObject returns False.
        host.systemCmd = IO.Path.Combine(host.systemRoot, "missing")
        StartPlugin(New clsStart, host, loaded)
        Assert.False(loaded)
    End Sub

    <Fact>
    Public Sub RunPassesTheLastCommandBackRunsTheFinalScriptAndFinalizes()
        Dim table As String = NewTable()
        Dim host As New HostObject({table})
        host.Info("visualdata") = "view=1.txt"
        Dim loaded As Boolean
        Dim p = StartPlugin(New clsStart, host, loaded)
        Assert.True(p.run())
        Assert.Contains("writeInfoMsg(visualdata, view=1.txt) -> Nothing", host.Calls)
        Assert.Contains("writeInfoMsg(Caller, sys_proc) -> Nothing", host.Calls)
        ' Only some info keys are passed back: max_memory and input_vdt_file must not be
        ' forwarded.
        Assert.DoesNotContain(host.Calls, Function(c) c.StartsWith("writeInfoMsg(max_memory") Or c.StartsWith("writeInfoMsg(input_vdt_file"))
        ' The last three calls fix the order: the input message, writeInfoMsgClose, then runScript
        ' reading the table into result and copying it to data.
        Dim tail = host.Calls.Skip(host.Calls.Count - 3).ToArray()
        Assert.Equal("writeInfoMsg(input, ) -> Nothing", tail(0))
        Assert.Equal("writeInfoMsgClose(0, {input=, Nothing}) -> Nothing", tail(1))
        Assert.Equal("runScript(result = read_vdt(""" & table & """);" & vbLf & "data = result;" & vbLf & ") -> True", tail(2))
        ' After a successful run the final script file is removed.
        Assert.False(IO.File.Exists(FinalScriptFile()))
    End Sub

    <Fact>
    Public Sub AnEmptyFinalScriptGivesFalseAndNoFinalize()
        Dim host As New HostObject({})
        Dim loaded As Boolean
        Dim p = StartPlugin(New clsStart, host, loaded)
        ' With no input files the script is empty, so run returns False, makes no host calls and
        ' leaves the file in place.
        Assert.False(p.run())
        Assert.DoesNotContain(host.Calls, Function(c) c.StartsWith("runScript") Or c.StartsWith("writeInfoMsg"))
        Assert.True(IO.File.Exists(FinalScriptFile()))
    End Sub

    <Fact>
    Public Sub AFailingScriptIsToldToTheHostNotRaised()
        Dim loaded As Boolean
        Dim throwing As New FailingHost({NewTable()}, True)
        ' The exception is caught and reported, so run still returns True, ending with one
        ' printMsgToVMS message.
        Assert.True(StartPlugin(New clsStart, throwing, loaded).run())
        Assert.Equal("printMsgToVMS(plug-in: 異常終了) -> Nothing", throwing.Calls.Last())
        Dim failing As New FailingHost({NewTable()}, False)
        ' A False from runScript makes run return False and ends with a different message.
        Assert.False(StartPlugin(New clsStart, failing, loaded).run())
        Assert.Equal("printMsgToVMS(plug-in: 実行に失敗しました) -> Nothing", failing.Calls.Last())
    End Sub
End Class
