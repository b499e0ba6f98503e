Imports System.Drawing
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

    ''' <summary>The colour the tree paints under most of the node (its background; DrawNode included).</summary>
    Function Dipinto(n As TreeNode) As Color
        Using b As New Bitmap(n.TreeView.Width, n.TreeView.Height)
            n.TreeView.DrawToBitmap(b, New Rectangle(Point.Empty, b.Size))
            Dim r = n.Bounds
            Dim punti = From x In Enumerable.Range(r.X, r.Width) From y In Enumerable.Range(r.Y, r.Height) Select b.GetPixel(x, y)
            Return punti.GroupBy(Function(c) c.ToArgb()).OrderByDescending(Function(g) g.Count()).First().First()
        End Using
    End Function

End Module
