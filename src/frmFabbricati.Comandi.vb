' Handles the toolbar and form events of a buildings form: adding and deleting Anagrafica rows for
' the current unit and page, then redrawing the grid of the selected tab. New and delete both
' start with AggiornaDataBase and change the data. New inserts through an OleDb command on pconn,
' and delete removes rows from the bound table. Both then reopen the binding source and redraw a
' grid filtered by unita, my_pagina and, on two tabs, a building number read from a combo box. The
' form fields unita, my_pagina, Opera, pconn, AnagraficaBS and AnagraficaTable carry the state
' between these steps. The date pickers copy their dates into text boxes, and resizing lays the
' tab headers out four to a row.
Imports System.Data.OleDb

Partial Public Class frmFabbricati
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The row is inserted directly through the connection before ApriBindingSource, so the reload
    ''' that follows includes it. TabPage3 and TabPage5 also filter on IDFabbr, which matches the
    ''' value AddAnagrafica stored. TabPage2 gets the insert but no grid is redrawn.
    ''' </summary>
    Private Sub TSButtonNew_Click(sender As Object, e As EventArgs) Handles TSButtonNew.Click
        AggiornaDataBase()
        AddAnagrafica()
        ApriBindingSource()
        DGViewFab.DataSource = Nothing

        Dim mytab As String = TabControlFab.SelectedTab.Name
        Select Case mytab
            Case "TabPage1"
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' ")
                DisegnaDataGrid(DGViewFab)
            Case "TabPage2"
            Case "TabPage3"
                ' Val reads the leading number of the combo text, so "12 abc" gives 12 and text
                ' with no leading number gives 0. The number is then quoted as text inside the
                ' filter.
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' and IDFabbr = '" & Val(CBFab.Text) & "' ")
                DisegnaDataGrid(DGVFab)

            Case "TabPage4"
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' ")
                DisegnaDataGrid(DGVTerreno)

            Case "TabPage5"
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' and IDFabbr = '" & Val(CBFabUnita.Text) & "' ")
                DisegnaDataGrid(DGVUnita)

            Case "TabPage6"
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' ")
                DisegnaDataGrid(DGVConsistenza)

            Case "TabPage7"
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' ")
                DisegnaDataGrid(DGVPertinenza)

            Case "TabPage8"
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' ")
                DisegnaDataGrid(DGVLocalizzazione)

        End Select
    End Sub
    Private Sub AddAnagrafica()

        ' OleDb binds the ? placeholders by position, so the parameters must be added in the
        ' column order listed here; their names are not used for matching.
        Dim sSQLAnagrafica As String = "INSERT INTO Anagrafica " & _
                                    "([IDFabbricato],[IDUnita],[IDFabbr],[IDPagina],[Domanda],[Risposta]) VALUES (?,?,?,?,?,?)"
        Try
            Dim cmd As OleDbCommand = New OleDbCommand(sSQLAnagrafica, pconn)

            cmd.Parameters.AddWithValue("@IDFabbricato", Opera)
            cmd.Parameters.AddWithValue("@IDUnita", unita)
            ' Tab indexes 2 and 4 read the building number from the same combos that the TabPage3
            ' and TabPage5 filters use; every other tab stores a null IDFabbr.
            If TabControlFab.SelectedTab.TabIndex = 2 Then
                cmd.Parameters.AddWithValue("@IDFabbr", Val(CBFab.Text))
            ElseIf TabControlFab.SelectedTab.TabIndex = 4 Then
                cmd.Parameters.AddWithValue("@IDFabbr", Val(CBFabUnita.Text))
            Else
                cmd.Parameters.AddWithValue("@IDFabbr", DBNull.Value)
            End If
            cmd.Parameters.AddWithValue("@IDPagina", my_pagina)
            ' The new row starts with a null question and a null answer.
            cmd.Parameters.AddWithValue("@Domanda", DBNull.Value)
            cmd.Parameters.AddWithValue("@Risposta", DBNull.Value)

            cmd.ExecuteNonQuery()

            cmd = Nothing
        Catch ex As Exception
            ' A failed insert only shows its message, and the click handler still reopens the
            ' binding source and redraws the grid.
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub TSButtonDel_Click(sender As Object, e As EventArgs) Handles TSButtonDel.Click
        ' If no row is selected, id stays 0 and DelAnagrafica is still called, filtering on
        ' IDTabPagina = 0.
        Dim id As Integer = 0
        AggiornaDataBase()

        Dim mytab As String = TabControlFab.SelectedTab.Name
        Select Case mytab
            Case "TabPage1"
                With DGViewFab
                    If .SelectedRows.Count <> 0 Then
                        ' The first cell of the selected row is read as the IDTabPagina key that
                        ' DelAnagrafica filters on.
                        id = CInt(.SelectedRows(0).Cells.Item(0).Value)
                    End If
                End With

                DelAnagrafica(id)
                ApriBindingSource()
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' ")
                DGViewFab.DataSource = Nothing
                DisegnaDataGrid(DGViewFab)
            Case "TabPage2"
            Case "TabPage3"
                With DGVFab
                    If .SelectedRows.Count <> 0 Then
                        id = CInt(.SelectedRows(0).Cells.Item(0).Value)
                    End If
                End With

                DelAnagrafica(id)
                ApriBindingSource()
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' and IDFabbr = '" & Val(CBFab.Text) & "' ")
                DGViewFab.DataSource = Nothing
                DisegnaDataGrid(DGVFab)
            Case "TabPage4"
                With DGVTerreno
                    If .SelectedRows.Count <> 0 Then
                        id = CInt(.SelectedRows(0).Cells.Item(0).Value)
                    End If
                End With

                DelAnagrafica(id)
                ApriBindingSource()
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' ")
                DGViewFab.DataSource = Nothing
                DisegnaDataGrid(DGVTerreno)
            Case "TabPage5"
                With DGVUnita
                    If .SelectedRows.Count <> 0 Then
                        id = CInt(.SelectedRows(0).Cells.Item(0).Value)
                    End If
                End With

                DelAnagrafica(id)
                ApriBindingSource()
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' and IDFabbr = '" & Val(CBFabUnita.Text) & "' ")
                DGViewFab.DataSource = Nothing
                DisegnaDataGrid(DGVUnita)
            Case "TabPage6"
                With DGVConsistenza
                    If .SelectedRows.Count <> 0 Then
                        id = CInt(.SelectedRows(0).Cells.Item(0).Value)
                    End If
                End With

                DelAnagrafica(id)
                ApriBindingSource()
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' ")
                DGViewFab.DataSource = Nothing
                DisegnaDataGrid(DGVConsistenza)
            Case "TabPage7"
                With DGVPertinenza
                    If .SelectedRows.Count <> 0 Then
                        id = CInt(.SelectedRows(0).Cells.Item(0).Value)
                    End If
                End With

                DelAnagrafica(id)
                ApriBindingSource()
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' ")
                DGViewFab.DataSource = Nothing
                DisegnaDataGrid(DGVPertinenza)
            Case "TabPage8"
                With DGVLocalizzazione
                    If .SelectedRows.Count <> 0 Then
                        id = CInt(.SelectedRows(0).Cells.Item(0).Value)
                    End If
                End With

                DelAnagrafica(id)
                ApriBindingSource()
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' ")
                DGViewFab.DataSource = Nothing
                DisegnaDataGrid(DGVLocalizzazione)
        End Select
    End Sub
    Private Sub DelAnagrafica(ByVal Id As Integer)

        Dim dataview_expression As String
        Dim filteredBindingSource As BindingSource
        ' Returns without deleting anything when no unit is set or the binding source has not been
        ' created. Because VB's Or is not short-circuit, both conditions are evaluated.
        If unita = 0 Or AnagraficaBS Is Nothing Then Exit Sub

        dataview_expression = "IDTabPagina = " & Id

        Try
            ' This variable refers to the same object as AnagraficaBS, so the filter applies to
            ' AnagraficaBS itself. Clearing it afterwards restores the full row set for later
            ' reads.
            filteredBindingSource = AnagraficaBS
            filteredBindingSource.Filter = dataview_expression

            If filteredBindingSource.Count <> 0 Then
                filteredBindingSource.MoveFirst()

                ' The same expression set on the table's DefaultView limits the loop to the
                ' matching rows. Delete marks each of those rows as deleted in AnagraficaTable
                ' before AggiornaDataBase is called.
                AnagraficaTable.DefaultView.RowFilter = filteredBindingSource.Filter
                For Each recs As Object In AnagraficaTable.DefaultView
                    recs.Delete()
                Next
            End If
            filteredBindingSource.Filter = Nothing
            filteredBindingSource = Nothing

            AggiornaDataBase()

        Catch ex As Exception
            ' The message shows the error text followed by "AggiornaAnagrafica".
            MsgBox(ex.Message + "AggiornaAnagrafica")
        End Try
    End Sub
    Private Sub TSButtonEsci_Click(sender As Object, e As EventArgs) Handles TSButtonEsci.Click
        Me.Close()
        Exit Sub
    End Sub
    Private Sub frmFabbricati_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        ' Runs AggiornaDataBase once more after the form has closed, following whatever edits were
        ' made in its grids.
        AggiornaDataBase()
    End Sub
    Private Sub DateTimePickerFab_TextChanged(sender As Object, e As EventArgs) Handles DateTimePickerFab.TextChanged, DateTimePickerFab.ValueChanged
        ' The text box gets the picker's date in the current culture's short date format (under Mono a
        ' picked date raises only ValueChanged).
        TBDataFab.Text = DateTimePickerFab.Value.ToShortDateString
    End Sub
    Private Sub DateTimePickerTer_TextChanged(sender As Object, e As EventArgs) Handles DateTimePickerTer.TextChanged, DateTimePickerTer.ValueChanged
        ' Copies the date the same way as the building date picker does.
        TBDataTer.Text = DateTimePickerTer.Value.ToShortDateString
    End Sub
    Private Sub frmFabbricati_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        With TabControlFab
            ' Each header gets a quarter of the form width less 50; for example, a width of 850
            ' gives 200, with CInt rounding the quotient. On Mono, a tab control 800 wide gets 201
            ' per tab, so four tabs need 804 and overflow the row.
            .ItemSize = New Size(CInt((Me.Width - 50) / 4), .ItemSize.Height)
            ' Mono keeps at the end of a row the tab that overflows it, where Windows begins the next
            ' row with it: there the four tabs of a row are made just wider than the row.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then .ItemSize = New Size(.Width \ 4 + 1, .ItemSize.Height)
        End With
    End Sub

End Class
