Imports Host
Imports bd_logreg_matrix_predict

Public Class LogRegPredictTests
    ''' <summary>A data table and a model whose explanatory variables are given.</summary>
    Private Shared Function NewHost(explanatory As String) As HostObject
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim data As String = IO.Path.Combine(folder, "data.vdt")
        ' Each host gets its own GUID-named folder, so tests share no files. The data has one row
        ' under the tab-separated columns id, x1, g and x2.
        IO.File.WriteAllText(data, "id" & vbTab & "x1" & vbTab & "g" & vbTab & "x2" & vbLf & "1" & vbTab & "0.5" & vbTab & "a" & vbTab & "3" & vbLf)
        Dim model As String = IO.Path.Combine(folder, "model.ifo")
        ' The model's header is y,x1,g,x2, and its format line marks g alone as type 1.
        IO.File.WriteAllLines(model, {"model_file=m.model", "target=y", "explanatory=" & explanatory, "header=y,x1,g,x2", "format=0,0,1,0"})
        Return New HostObject({data, model})
    End Function

    <Fact>
    Public Sub InitSetRegistersTwoInputsAndOneOutputAndSetsTheCancelFlag()
        Dim host As HostObject = NewHost("x1")
        Dim p As New clsStart
        ' The flag is cleared first, so the True read afterwards must come from initSet: a plug-in
        ' counts as cancelled until its form is confirmed.
        modCommon.m_paramFormCancelIsPushed = False
        p.initSet(host)
        Assert.Equal("setIOInfo_v2(2, {table_ 0, table_ 1, Nothing}, True, 1, {result, Nothing}, True, BDsearch_class_forecast.ico, 8123, " &
                     host.systemRoot & "\help\Big Data Module\BDModuleHELP.chm) -> Nothing", host.Calls.Single())
        Assert.True(p.paramFormCancelIsPushed())
    End Sub

    <Fact>
    Public Sub LoadObjectFindsEachExplanatoryVariablesPositionAndTypeInTheData()
        Dim f As New frmMain
        Assert.True(f.loadObject(NewHost("x2,g")))
        ' Counting id as column 0, x2 and g sit at data columns 3 and 2. Their types come from the
        ' model's format line: 0 for x2 and 1 for g.
        Assert.Equal({3, 2}, f.m_opt.m_expVarPos)
        Assert.Equal({0, 1}, f.m_opt.m_actualType)
        Dim host As HostObject = NewHost("x1,z")
        ' z is not in the data, so loadObject fails and reports the variable through printMsgToVMS
        ' as the host's last call.
        Assert.False(New frmMain().loadObject(host))
        Assert.Equal("printMsgToVMS(plug-in: 説明変数 z がデータにありません) -> Nothing", host.Calls.Last())
    End Sub

    <Fact>
    Public Sub ShowCancelLeavesTheCancelFlagAndOkClearsIt()
        Dim loaded As Boolean
        Dim p = StartPlugin(New clsStart, NewHost("x1"), loaded)
        ' WhenShown is armed before each show, and its timer clicks a button on the modal form.
        ' Cancel leaves the flag set, while OK clears it.
        WhenShown(Sub(f) CType(f, frmMain).btnCancel.PerformClick())
        p.show()
        Assert.True(p.paramFormCancelIsPushed())
        WhenShown(Sub(f) CType(f, frmMain).btnOK.PerformClick())
        p.show()
        Assert.False(p.paramFormCancelIsPushed())
    End Sub

    <Fact>
    Public Sub RunHandsTheHostThePredictionScript()
        Dim host As HostObject = NewHost("x2,x1")
        Dim loaded As Boolean
        Dim p = StartPlugin(New clsStart, host, loaded)
        Assert.True(p.run())
        Dim script As String = host.Calls.Last()
        Dim temp As String = host.systemTemp & IO.Path.DirectorySeparatorChar
        Assert.StartsWith("runScript(filename=""" & host.InputFiles(0) & """;", script)
        Assert.Contains("resultFile=""" & temp & "result.bin"";", script)
        Assert.Contains("modFile=""m.model"";", script)
        ' The explanatory list x2,x1 maps to positions 3 and 1, written as " 3, 1". The trailing "
        ' 0, 0" has one entry per variable.
        Assert.Contains("optTable=cbind("" 3, 1"",resultFile,modFile,msgFile,statusFile,"" 0, 0"");", script)
        Assert.EndsWith(") -> True", script)
    End Sub

    <Fact>
    Public Sub ProfilesListTheDataAndTheModel()
        Dim f As New frmMain
        f.loadObject(NewHost("x1"))
        ' Profiles list columns as [index] name(type). x2 is data column 3 of type 0, and g is
        ' column 2 of type 1 in the model's header.
        Assert.Contains(" [3] x2( 0) ", f.m_data.getProfile())
        Assert.Contains(" [2] g( 1) ", f.m_learner.getProfile())
        Assert.Contains("目的変数: y", f.m_learner.getProfile())
        Assert.Contains("説明変数: x1", f.m_learner.getProfile())
        ' txtProfile shows the data profile and the model profile joined by a line break.
        Assert.Equal(f.m_data.getProfile() & vbCrLf & f.m_learner.getProfile(), f.txtProfile.Text)
    End Sub
End Class
