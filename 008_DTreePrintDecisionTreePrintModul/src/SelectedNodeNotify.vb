Option Explicit On 

Module SelectedNodeNotify
    Dim tree As DecisionTree
    ''' <summary>
    ''' Must run before setSelectedNode, which reads the stored tree.
    ''' </summary>
    Public Sub init(ByRef t As DecisionTree)
        tree = t
    End Sub

    Public Sub setSelectedNode(ByVal idnum As Integer)
        Dim a As TreeNode = tree.TreeNodeList(idnum)
        tree.MainRoot = a
    End Sub

End Module
