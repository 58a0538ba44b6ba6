Imports Host
Imports prjMultiRunApp

Public Class MultiRunTests
    ''' <summary>
    ''' Each file goes in its own GUID-named folder, so a name such as table_12.vdt can be reused
    ''' without clashing.
    ''' </summary>
    Private Shared Function TempFile(name As String, text As String) As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim f As String = IO.Path.Combine(folder, name)
        IO.File.WriteAllText(f, text)
        Return f
    End Function

    ''' <summary>
    ''' The key, icon_name and function lines fill fields, and the $$$start to $$$end block is a
    ''' memo, so its a=1 is no parameter. The input_file2 line and the ## line are skipped, which
    ''' leaves method and digits, in that order.
    ''' </summary>
    Private Shared ReadOnly Ifo As String = "key=corr" & vbLf & "icon_name=相関" & vbLf & "function=corr_matrix" & vbLf &
        "memo=$$$start" & vbLf & "a=1" & vbLf & "$$$end" & vbLf & "input_file2=x" & vbLf & "##note=y" & vbLf &
        "method=""pearson""" & vbLf & "digits=3" & vbLf

    <Fact>
    Public Sub InitSetRegistersOneChangeableInputAndOutput()
        Dim host As New HostObject({})
        Call New clsStartMultiRun().initSet(host)
        ' initSet makes a single registration call: one changeable input table_1 and one
        ' changeable output result_1, with an icon and an id.
        Assert.Equal("setIOInfo(1, {table_1}, True, 1, {result_1}, True, correlation.ico, 3401) -> Nothing", host.Calls.Single())
    End Sub

    <Fact>
    Public Sub LoadObjectMirrorsTheInputsAsOutputsAndPushesBoth()
        Dim host As New HostObject({TempFile("table_12.vdt", ""), TempFile("sales.vdt", "")})
        Dim loaded As Boolean
        StartPlugin(New clsStartMultiRun, host, loaded)
        Assert.True(loaded)
        ' Input names are the file names without their extension. table_12 is mirrored as
        ' result_12, while sales, which has no table_ prefix, keeps its name.
        Assert.Equal({"doAddonChangeInput(1, 2, {table_12, sales}) -> Nothing", "doAddonChangeOutput(1, 2, {result_12, sales}) -> Nothing"}, host.Calls.Skip(host.Calls.Count - 2))
    End Sub

    <Fact>
    Public Sub PortInfoAndPopupMenu()
        Dim p As New clsStartMultiRun
        p.initSet(New HostObject({}))
        Dim names() As String = Nothing
        ' Each name array comes back with one name followed by Nothing.
        Assert.Equal(1, p.getInputInfo(names))
        Assert.Equal({"table_1", Nothing}, names)
        Assert.Equal(1, p.getOutputInfo(names))
        Assert.Equal({"result_1", Nothing}, names)
        Dim n As Integer, menus() As Short = Nothing, captions() As String = Nothing, visible() As Boolean = Nothing
        ' The popup menu has one entry at index 1: id 32, an empty caption and hidden.
        p.getNewPopupMenu(n, menus, captions, visible)
        Assert.Equal(1, n)
        Assert.Equal(32S, menus(1))
        Assert.Equal("", captions(1))
        Assert.False(visible(1))
    End Sub

    <Fact>
    Public Sub InfoReaderReadsBlocksSkipsKeysAndToleratesAMissingFile()
        Dim r As New clsInfoReader(TempFile("app.ifo", Ifo))
        r.readIfoFile()
        Assert.Equal({"corr", "相関", "corr_matrix"}, {r.Key, r.Name, r.FunctionName})
        Assert.Equal({"method", "digits"}, r.ParamNames.Cast(Of String))
        Assert.Equal("""pearson""", r.ParamTable("method"))
        ' A missing file raises nothing; FunctionName stays Nothing and ParamNames stays empty.
        Dim missing As New clsInfoReader("/nonexistent/app.ifo")
        missing.readIfoFile()
        Assert.Null(missing.FunctionName)
        Assert.Empty(missing.ParamNames)
    End Sub

    <Fact>
    Public Sub Dialog1GivesTheChosenFormatOnOk()
        Dim d As New Dialog1
        d.loadObject("yyyy/MM/dd")
        ' OK must hand back the format given to loadObject, unchanged, in formatStr.
        WhenShown(Sub(f) CType(f, Dialog1).OK_Button.PerformClick())
        Assert.Equal(DialogResult.OK, d.ShowDialog())
        Assert.Equal("yyyy/MM/dd", d.formatStr)
    End Sub

    <Fact>
    Public Sub ShowKeepsTheChosenAppOnOkAndCancelSetsTheFlag()
        Dim ifoFile As String = TempFile("app.ifo", Ifo)
        Dim host As New HostObject({})
        Dim loaded As Boolean
        Dim p = StartPlugin(New clsStartMultiRun, host, loaded)
        WhenShown(Sub(f) CType(f, frmMain).btnCancel.PerformClick())
        p.show()
        Assert.True(p.ParamFormCancelIsPushed())
        ' The first show was cancelled and set the flag. This one types the ifo path and clicks
        ' OK, which clears the flag and stores the path in the host's info under app_ifo_file.
        WhenShown(Sub(f)
                      CType(f, frmMain).txtIfo.Text = ifoFile
                      CType(f, frmMain).btnOK.PerformClick()
                  End Sub)
        p.show()
        Assert.False(p.ParamFormCancelIsPushed())
        Assert.Equal(ifoFile, host.Info("app_ifo_file"))
    End Sub

    <Fact>
    Public Sub RunCallsTheAppOncePerInputTable()
        Dim host As New HostObject({TempFile("table_1.vdt", ""), TempFile("table_2.vdt", "")})
        host.Info("app_ifo_file") = TempFile("app.ifo", Ifo)
        Dim loaded As Boolean
        Assert.True(StartPlugin(New clsStartMultiRun, host, loaded).run())
        ' Each input gets one line, result_n = corr_matrix(table_n, ...), with the parameter
        ' values as written in the info file and in its order. The whole script goes to runScript
        ' in a single call.
        Assert.Equal("runScript(result_1 = corr_matrix(table_1, ""pearson"", 3);" & vbNewLine &
                     "result_2 = corr_matrix(table_2, ""pearson"", 3);" & vbNewLine & ") -> True", host.Calls.Last())
    End Sub
End Class
