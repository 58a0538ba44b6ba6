Imports DTreePrint.DecisionTreePrintModule

' The dialogs that the tests open share one display, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests of the binary tree's sort and the selected-node notifier in the decision tree printing
''' module.
''' </summary>
Public Class DecisionTreePrintTests
    <Fact>
    Public Sub SortlistGivesAscendingResponsesWithLaterTiesFirst()
        Dim t As New bintree
        ' The responses for a, b, c and d are 2, 1, 2 and 3. Ascending order puts b first and d
        ' last, and within the tie at 2 the later-added c comes before a, so soList must read b,
        ' c, a, d.
        For Each p In {("a", 2.0), ("b", 1.0), ("c", 2.0), ("d", 3.0)}
            t.add(New bintreenode(New TreeNode(p.Item1), p.Item2))
        Next
        t.sortlist()
        Assert.Equal({"b", "c", "a", "d"}, t.soList.Cast(Of bintreenode).Select(Function(n) n.node.Text))
    End Sub

    <Fact>
    Public Sub SetSelectedNodeMakesTheNodeOfThatIdTheRoot()
        Dim tree As New DecisionTree
        Dim node As New TreeNode("n5")
        tree.TreeNodeList(5) = node
        ' init comes first so the notifier works on this tree; setSelectedNode(5) must make the
        ' very node stored under id 5 the root, not a copy of it.
        SelectedNodeNotify.init(tree)
        SelectedNodeNotify.setSelectedNode(5)
        Assert.Same(node, tree.MainRoot)
    End Sub
End Class

Public Class InputFormTests
    <Fact>
    Public Sub ShowDialogReturnsOkWithTheTypedValue()
        Dim f As New valmeVia.InputForm
        ' The handler runs once the modal dialog is shown, on its own thread. It checks the
        ' default, types into the control named TextInput and clicks the accept button, which lets
        ' ShowDialog return.
        AddHandler f.Shown, Sub()
                                Assert.Equal("default", f.InputValue)
                                f.Controls("TextInput").Text = "typed"
                                CType(f.AcceptButton, Button).PerformClick()
                            End Sub
        ' ShowDialog takes the caption, the title and the default value. After OK, InputValue
        ' holds the typed text and Title holds the second argument.
        Assert.Equal(DialogResult.OK, f.ShowDialog("caption", "title", "default"))
        Assert.Equal("typed", f.InputValue)
        Assert.Equal("title", f.Title)
    End Sub
End Class

Public Class InputHelperTests
    ''' <summary>
    ''' These delegates match the helpers' signatures, so both apps' modCommon modules go through
    ''' the same Check.
    ''' </summary>
    Delegate Function AsIntegerFn(ByVal a As String, ByRef ans As Integer) As Boolean
    Delegate Function AsDoubleFn(ByVal a As String, ByRef ans As Double) As Boolean
    Delegate Function SearchIndexFn(ByRef nameList() As String, ByVal name As String) As Long

    Private Sub Check(asInteger As AsIntegerFn, asDouble As AsDoubleFn, searchIndex As SearchIndexFn)
        Dim n As Integer, d As Double
        Assert.True(asInteger("12", n))
        Assert.Equal(12, n)
        ' 2.5 must be rejected rather than rounded, and 3000000000 is above Integer.MaxValue
        ' (2147483647), so it must fail instead of overflowing.
        Assert.False(asInteger("2.5", n))
        Assert.False(asInteger("3000000000", n))
        Assert.False(asInteger("x", n))
        Assert.True(asDouble("2.5", d))
        Assert.Equal(2.5, d)
        Assert.False(asDouble("x", d))
        Dim names() As String = {"a", "b", "a"}
        ' "a" appears twice in the list, and the first index, 0, is expected; a missing name gives
        ' -1.
        Assert.Equal(0L, searchIndex(names, "a"))
        Assert.Equal(1L, searchIndex(names, "b"))
        Assert.Equal(-1L, searchIndex(names, "z"))
    End Sub

    <Fact>
    Public Sub PLRAppHelpers()
        Check(AddressOf prjPLRApp.modCommon.asInteger, AddressOf prjPLRApp.modCommon.asDouble, AddressOf prjPLRApp.modCommon.searchIndex)
    End Sub

    <Fact>
    Public Sub RFMAppHelpers()
        Check(AddressOf prjRFMApp.modCommon.asInteger, AddressOf prjRFMApp.modCommon.asDouble, AddressOf prjRFMApp.modCommon.searchIndex)
    End Sub
End Class

Public Class LinRegListTests
    <Fact>
    Public Sub OptionDataIgnoresEpochZeroAndThrowsOnBadText()
        Dim o As New bd_linreg_list.OptionData
        ' An epoch max of 0 is not taken and the value stays 1, while 7 replaces it.
        o.load_epoch_max_from_str("0")
        Assert.Equal(1, o.get_epoch_max())
        o.load_epoch_max_from_str("7")
        Assert.Equal(7, o.get_epoch_max())
        ' Text that does not parse throws FormatException. The scaling flag throws on "1" and
        ' still reads True afterwards.
        Assert.Throws(Of FormatException)(Sub() o.load_nkey_from_str("x"))
        Assert.Throws(Of FormatException)(Sub() o.load_scaling_flag_from_str("1"))
        Assert.True(o.get_scaling_flag())
    End Sub

    <Fact>
    Public Sub MakeScriptFileWritesFlagsAsDigitsAndUnsetPositionsAsMinusOne()
        Dim o As New bd_linreg_list.OptionData
        o.set_id_pos(3)
        o.reset_tuning_flag()
        Dim f As String = IO.Path.GetTempFileName()
        bd_linreg_list.modCommon.makeScriptFile(f, "t.bin", "e.exe", o, "r", "m", "g", "v", "s", {2, 3})
        Dim lines() As String = IO.File.ReadAllLines(f)
        Assert.Equal("filename=""t.bin"";", lines(0))
        ' With id position 3 set and the tuning flag reset, optTable starts with 3 followed by -1
        ' for the three unset positions. The flags are written as the digits 1,1,0, and the array
        ' {2, 3} becomes the quoted list " 2, 3".
        Assert.Contains("optTable=cbind( 3,-1,-1,-1,resultFile,modelFile,modelVdtFile,msgFile,statusFile, 1,1,0,"" 2, 3"",nFile);", lines)
        IO.File.Delete(f)
    End Sub
End Class
