Imports System.Reflection

''' <summary>What a user's mouse does on a tree, through the tree's own event methods.</summary>
Module Alberi

    Sub Evento(c As Control, nome As String, e As EventArgs)
        c.GetType().GetMethod(nome, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {e})
    End Sub

    ''' <summary>A click on the node (a double click too when doppio: its panel opens).</summary>
    Function Clicca(n As TreeNode, Optional doppio As Boolean = False) As TreeNode
        n.TreeView.SelectedNode = n
        Evento(n.TreeView, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(n, MouseButtons.Left, 1, 0, 0))
        If doppio Then Evento(n.TreeView, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(n, MouseButtons.Left, 2, 0, 0))
        Return n
    End Function

End Module
