Namespace RenvevikContextMenu

    ''' <summary>
    ''' Menu contestuale delle caselle di testo RTF: taglia, copia, incolla, seleziona tutto.
    ''' </summary>
    Public Class RtbContextMenu

        Private Menu As New ContextMenuStrip
        Private Casella As RichTextBox

        Public Sub New()
            Menu.Items.Add("Taglia", Nothing, Sub() Casella.Cut())
            Menu.Items.Add("Copia", Nothing, Sub() Casella.Copy())
            Menu.Items.Add("Incolla", Nothing, Sub() Casella.Paste())
            Menu.Items.Add("Seleziona tutto", Nothing, Sub() Casella.SelectAll())
        End Sub

        ''' <summary>
        ''' Con il tasto destro mostra il menu sulla casella, nel punto del clic.
        ''' </summary>
        Public Sub Display(ByVal rtb As RichTextBox, ByVal e As MouseEventArgs)
            If e.Button <> MouseButtons.Right Then Exit Sub
            Casella = rtb
            Menu.Show(rtb, e.Location)
        End Sub

    End Class

End Namespace
