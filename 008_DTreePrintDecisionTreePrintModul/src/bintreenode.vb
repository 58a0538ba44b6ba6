' Wraps TreeNodes with a res value into an unbalanced binary search tree keyed on res, then reads
' them back in ascending order. add grows the tree from root, and sortlist appends an in-order
' walk of it to soList.
Option Explicit On 

Class bintree
    Public root As bintreenode
    Public soList As New ArrayList

    Public Sub sortlist()
        getNode(root)
    End Sub

    ''' <summary>
    ''' The order left subtree, node, right subtree lists nodes by ascending res; root must already
    ''' be set.
    ''' </summary>
    Private Sub getNode(ByVal no As bintreenode)
        If Not IsNothing(no.l) Then
            getNode(no.l)
        End If
        soList.Add(no)
        If Not IsNothing(no.r) Then
            getNode(no.r)
        End If
    End Sub

    Public Sub add(ByVal no As bintreenode)
        If IsNothing(root) Then
            root = no
        Else
            addnode(root, no)
        End If
    End Sub

    Private Sub addnode(ByVal pa As bintreenode, ByVal ch As bintreenode)
        ' Equal res goes left, so ties come out newest first: adding 5a, 5b, 5c yields 5c, 5b, 5a.
        If pa.res < ch.res Then
            If IsNothing(pa.r) Then
                pa.r = ch
            Else
                addnode(pa.r, ch)
            End If
        Else

            If IsNothing(pa.l) Then
                pa.l = ch
            Else
                addnode(pa.l, ch)
            End If
        End If
    End Sub
End Class

Class bintreenode
    Public node As TreeNode
    Public res As Double
    Public r As bintreenode
    Public l As bintreenode

    Public Sub New(ByVal tnode As TreeNode, ByVal response As Double)
        node = tnode
        res = response
    End Sub
End Class
