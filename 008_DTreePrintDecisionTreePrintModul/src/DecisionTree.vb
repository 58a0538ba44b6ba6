Option Explicit On 

''' <summary>
''' The printed decision tree: its nodes by node id, and the node shown as the root.
''' </summary>
Class DecisionTree
    Public TreeNodeList As New Hashtable
    Public MainRoot As TreeNode
End Class
