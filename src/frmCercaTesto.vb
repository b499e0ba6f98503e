' Highlights in yellow every node of a tree view whose text contains the typed string, ignoring
' case, and whose Tag matches the category picked with the radio buttons. Load chooses the tree
' and colors from the calling form, so Fchiamante must be set before the form loads. Each category
' button stores its tag in MyTag. The start button clears the last highlights and then searches
' recursively. Exit clears highlights before closing.
Imports System.Windows.Forms

Public Class frmCercaTesto

    ''' <summary>
    ''' Tag to match, set by the category radio buttons; "all" matches every tag.
    ''' </summary>
    Private MyTag As String
    Private TVCerca As TreeView
    Friend Fchiamante As Form

    Private Sub frmCercaTesto_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' A ScaleForm result above 2 enlarges toolbar icons to 40 pixels.
        If ScaleForm(Me) > 2 Then
            TSCerca.ImageScalingSize = New Size(40, 40)
        End If

        ' A caller named "Indice" gets blue and TVCerca_I; any other caller gets green and
        ' TVCerca_A.
        If Fchiamante.Name = "Indice" Then
            TSCerca.BackColor = Color.FromArgb(46, 96, 206)
            Me.Label3.BackColor = Color.FromArgb(46, 96, 206)
            Me.TLPCercaTesto.BackColor = Color.FromArgb(46, 96, 206)
            TVCerca = TVCerca_I
        Else
            TSCerca.BackColor = Color.FromArgb(60, 120, 0)
            Me.Label3.BackColor = Color.FromArgb(60, 120, 0)
            Me.TLPCercaTesto.BackColor = Color.FromArgb(60, 120, 0)
            TVCerca = TVCerca_A
        End If
    End Sub

    Private Sub TSBEsci_Click(sender As Object, e As EventArgs) Handles TSBEsci.Click
        RipulisciTreeView(TVCerca.Nodes)
        Close()
    End Sub


    Private Sub TSBAvvia_Click(sender As Object, e As EventArgs) Handles TSBAvvia.Click
        ' In VB, comparing a string with Nothing treats it as empty, so an empty box stops here
        ' too.
        If TBCerca.Text = Nothing Then
            MessageBox.Show("Non è stato inserito alcun testo!", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        If Not RBSub.Checked And Not RBCompo.Checked And Not RBSchede.Checked And Not RBTutti.Checked Then
            MessageBox.Show("Non è stata scelta alcuna opzione!", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' Clears first so only this search's matches stay yellow.
        RipulisciTreeView(TVCerca.Nodes)
        FindWord(TVCerca.Nodes, TBCerca.Text)
    End Sub

    Private Sub FindWord(treeNode As TreeNodeCollection, WordToFind As String)
        For Each tnode As TreeNode In treeNode
            If tnode.Text.ToLower.Contains(WordToFind.ToLower) Then
                If tnode.Tag = MyTag Or MyTag = "all" Then
                    ' These nodes are taken to sit two levels below a root, so the grandparent is
                    ' expanded too.
                    If tnode.Tag = "Schede" Or tnode.Tag = "Componenti" Then
                        tnode.Parent.Parent.Expand()
                    End If
                    If tnode.Parent IsNot Nothing Then tnode.Parent.Expand()
                    tnode.BackColor = Color.Yellow
                End If
            End If
            ' Recurses whether or not this node matched, so the whole tree is searched.
            FindWord(tnode.Nodes, WordToFind)
        Next
    End Sub

    ''' <summary>
    ''' Clears every node's color and collapses Subsistemi nodes, undoing what FindWord highlighted
    ''' and expanded.
    ''' </summary>
    Private Sub RipulisciTreeView(treeNode As TreeNodeCollection)
        For Each tnode As TreeNode In treeNode
            tnode.BackColor = Nothing
            If tnode.Tag = "Subsistemi" Then tnode.Collapse()
            RipulisciTreeView(tnode.Nodes)
        Next
    End Sub

    Private Sub RBSub_CheckedChanged(sender As Object, e As EventArgs) Handles RBSub.CheckedChanged
        MyTag = "Subsistemi"
    End Sub

    Private Sub RBCompo_CheckedChanged(sender As Object, e As EventArgs) Handles RBCompo.CheckedChanged
        MyTag = "Componenti"
    End Sub

    Private Sub RBSchede_CheckedChanged(sender As Object, e As EventArgs) Handles RBSchede.CheckedChanged
        MyTag = "Schede"
    End Sub

    Private Sub RBTutti_CheckedChanged(sender As Object, e As EventArgs) Handles RBTutti.CheckedChanged
        MyTag = "all"
    End Sub
End Class
