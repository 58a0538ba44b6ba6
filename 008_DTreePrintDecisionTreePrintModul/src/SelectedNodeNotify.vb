' Keeps the DecisionTree passed to init so setSelectedNode can set its MainRoot to the
' TreeNodeList entry at the given index.
Option Explicit On 

Module SelectedNodeNotify
    Dim tree As DecisionTree
    Public Sub init(ByRef t As DecisionTree)
        tree = t
    End Sub

    Public Sub setSelectedNode(ByVal idnum As Integer)
        tree.MainRoot = tree.TreeNodeList(idnum)
    End Sub

End Module
