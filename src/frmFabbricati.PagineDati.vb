Imports System.Data.OleDb
Partial Public Class frmFabbricati
    Inherits System.Windows.Forms.Form

    Private Sub SettaFabbricati()
        ' setto binding per dati fabbricati
        '
        NumTotale.DataBindings.Clear()
        ' Each binding is cleared before the tab-specific ones are added. WinForms throws when a
        ' second binding targets the same property of a control, so revisiting a tab would fail
        ' without these clears.
        TBIstat.DataBindings.Clear()
        TBPRGC.DataBindings.Clear()
        CBImmo.DataBindings.Clear()
        CBCatA.DataBindings.Clear()
        CBCatB.DataBindings.Clear()
        CBCatC.DataBindings.Clear()
        CBCatD.DataBindings.Clear()

        ' Setto i flussi dati per binding fabbricato
        ' Edifici Fabbricati
        TBIstatFab.DataBindings.Clear()
        TBIntFab.DataBindings.Clear()
        TBDataFab.DataBindings.Clear()
        TBZonaFab.DataBindings.Clear()
        TBParFab.DataBindings.Clear()
        TBSezFab.DataBindings.Clear()
        ' unita immobiliari
        NumericUpDownUni.DataBindings.Clear()
        ' Setto i flussi dati per binding terreni
        TBIstatTer.DataBindings.Clear()
        TBIntTer.DataBindings.Clear()
        TBDataTer.DataBindings.Clear()
        TBZonaTer.DataBindings.Clear()
        TBParTer.DataBindings.Clear()
        TBSezTer.DataBindings.Clear()
        NumericUpDownTer.DataBindings.Clear()

        TBFabUnita.DataBindings.Clear()
        NumericUpDownPer.DataBindings.Clear()

        ' The cases match the TabPage Name, not its caption. A tab whose Name matches no case gets
        ' no bindings and no grid here.
        Select Case TabControlFab.SelectedTab.Name
            Case "TabPage1"   '"Dati Generali"
                ' setto binding per dati generali 
                my_pagina = "P_dage"
                unita = 1
                Num_Fabbr = Nothing
                NumTotale.DataBindings.Add("Text", FabbriBS, "numfabbr", True, DataSourceUpdateMode.OnPropertyChanged)
                ' Under Mono setting Text leaves Value as it was (.NET parses the text into Value): the
                ' bound count is given to Value, at least the minimum; an empty count (as the imports leave
                ' it) is then shown as that minimum, as .NET shows it.
                NumTotale.Value = Math.Max(Val(NumTotale.Text), NumTotale.Minimum)
                NumTotale.Text = NumTotale.Value
                ' The handler is called by hand so ComboBoxFab and the grid are rebuilt from the
                ' bound count as soon as the tab opens.
                NumTotale_ValueChanged(NumTotale, New System.EventArgs())
                ' Example filter for building 1 on the general tab: "IDUnita = '1' and IDPagina =
                ' 'P_dage' ".
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' ")
                ' disegna datagriedview
                DGViewFab.DataSource = Nothing
                DisegnaDataGrid(DGViewFab)

            Case "TabPage2"  '"Dati Immobile"
                TBIstat.DataBindings.Add("Text", FabbriBS, "cod_istat", True, DataSourceUpdateMode.OnPropertyChanged)
                TBPRGC.DataBindings.Add("Text", FabbriBS, "annoprgc", True, DataSourceUpdateMode.OnPropertyChanged)
                CBImmo.DataBindings.Add("Text", FabbriBS, "immobile", True, DataSourceUpdateMode.OnPropertyChanged)
                CBCatA.DataBindings.Add("Text", FabbriBS, "cat_a", True, DataSourceUpdateMode.OnPropertyChanged)
                CBCatB.DataBindings.Add("Text", FabbriBS, "cat_b", True, DataSourceUpdateMode.OnPropertyChanged)
                CBCatC.DataBindings.Add("Text", FabbriBS, "cat_c", True, DataSourceUpdateMode.OnPropertyChanged)
                CBCatD.DataBindings.Add("Text", FabbriBS, "cat_d", True, DataSourceUpdateMode.OnPropertyChanged)

                With CBImmo
                    .Items.Clear()
                    .Items.Add("Isolato")
                    .Items.Add("Contiguo")
                    .Items.Add("A Schiera")
                    .Items.Add("In Complesso")
                End With
                With CBCatA
                    .Items.Clear()
                    For i As Integer = 1 To 11
                        .Items.Add(i)
                    Next i
                End With
                With CBCatB
                    .Items.Clear()
                    For i As Integer = 1 To 8
                        .Items.Add(i)
                    Next i
                End With
                With CBCatC
                    .Items.Clear()
                    For i As Integer = 1 To 7
                        .Items.Add(i)
                    Next i
                End With
                With CBCatD
                    .Items.Clear()
                    For i As Integer = 1 To 8
                        .Items.Add(i)
                    Next i
                End With

            Case "TabPage3"  ' Fabbricati Controllo
                my_pagina = "P_immo"
                ' unita is 0 while NumericUpDownUni is bound below, so its ValueChanged handler
                ' exits at its guard instead of reopening Tab_Unita during setup.
                unita = 0
                Num_Fabbr = 1
                ' supporto al passaggio di parametro per "Volture"
                TBIstatFab.DataBindings.Add("Text", FabbriBS, "f_istat", True, DataSourceUpdateMode.OnPropertyChanged)             ' imposto binding per TextBox Codice Istat
                TBIntFab.DataBindings.Add("Text", FabbriBS, "f_intestazione", True, DataSourceUpdateMode.OnPropertyChanged)       ' imposto binding per TextBox Intestazione
                TBDataFab.DataBindings.Add("Text", FabbriBS, "f_acquisizione", True, DataSourceUpdateMode.OnPropertyChanged)     ' imposto binding per TextBox Data acq.
                TBZonaFab.DataBindings.Add("Text", FabbriBS, "f_zona", True, DataSourceUpdateMode.OnPropertyChanged)             ' imposto binding per TextBox zona
                TBParFab.DataBindings.Add("Text", FabbriBS, "f_partita", True, DataSourceUpdateMode.OnPropertyChanged)
                TBSezFab.DataBindings.Add("Text", FabbriBS, "f_censuaria", True, DataSourceUpdateMode.OnPropertyChanged)
                ' This binds to the UnitaMaxBS that exists now. Apri_UnitaMax later replaces
                ' UnitaMaxBS with a new object, and that does not move this binding.
                NumericUpDownUni.DataBindings.Add("Text", UnitaMaxBS, "Numunita", True, DataSourceUpdateMode.OnPropertyChanged)    ' imposto binding Combo per Unita

                ' popolo cmb fabbricati
                ' popolo Combo lista Unità immobiliari
                Num_Fabbr_Max = FabbriTable.Rows(0).Item("numfabbr")  ' prendo il primo Fabbricato esistente
                ' popolo Combo lista fabbricati esistenti 
                With CBFab
                    .Items.Clear()
                    For i As Integer = 1 To Num_Fabbr_Max
                        .Items.Add(i)
                    Next
                    ' Item 1 was added as an Integer, so this selection matches it and raises
                    ' CBFab_SelectedIndexChanged, which loads the units of building 1.
                    .SelectedItem = 1
                End With
                ' disegna datagriedview
                DGVFab.DataSource = Nothing
                DisegnaDataGrid(DGVFab)

            Case "TabPage4"  'Terreni 
                my_pagina = "P_terr"
                unita = 1
                TBIstatTer.DataBindings.Add("Text", FabbriBS, "t_istat", True, DataSourceUpdateMode.OnPropertyChanged)
                TBIntTer.DataBindings.Add("Text", FabbriBS, "t_intestazione", True, DataSourceUpdateMode.OnPropertyChanged)
                TBDataTer.DataBindings.Add("Text", FabbriBS, "t_acquisizione", True, DataSourceUpdateMode.OnPropertyChanged)
                TBZonaTer.DataBindings.Add("Text", FabbriBS, "t_zona", True, DataSourceUpdateMode.OnPropertyChanged)
                TBParTer.DataBindings.Add("Text", FabbriBS, "t_partita", True, DataSourceUpdateMode.OnPropertyChanged)
                TBSezTer.DataBindings.Add("Text", FabbriBS, "t_censuaria", True, DataSourceUpdateMode.OnPropertyChanged)
                NumericUpDownTer.DataBindings.Add("Text", FabbriBS, "numterreni", True, DataSourceUpdateMode.OnPropertyChanged)
                ' The count handler is called directly so the plots get their question rows and
                ' the grid of the first plot is drawn on tab entry.
                NumericUpDownTer_ValueChanged(NumericUpDownTer, New System.EventArgs())

            Case "TabPage5"  'unita immobiliari
                my_pagina = "P_uimm"
                unita = 1
                TBFabUnita.DataBindings.Add("Text", FabbriBS, "numfabbr", True, DataSourceUpdateMode.OnPropertyChanged)
                ' prendo il primo Fabbricato esistente
                Num_Fabbr_Max = FabbriTable.Rows(0).Item("numfabbr")
                ' popolo cmb fabbricati
                Riempi_Cmb_FabbricatoImm()

            Case "TabPage6"   'Consistenza 
                my_pagina = "P_cons"
                unita = 1
                ' applico i campi in modalita "Filtro"
                If ModuleMaint.AggiornaCampi(unita, my_pagina) Then ApriBindingSource()
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' ")
                ' disegna datagriedview
                DGVConsistenza.DataSource = Nothing
                DisegnaDataGrid(DGVConsistenza)

            Case "TabPage7"  'Pertinenza 
                my_pagina = "P_pert"
                unita = 1
                NumericUpDownPer.DataBindings.Add("Text", FabbriBS, "numpertin", True, DataSourceUpdateMode.OnPropertyChanged)
                ' The count handler is called directly to create the rows and draw the
                ' appurtenance grid on entry, as for plots.
                NumericUpDownPer_ValueChanged(NumericUpDownPer, New System.EventArgs())

            Case "TabPage8"  'Localizzazione 
                my_pagina = "P_loca"
                unita = 1
                ' applico i campi in modalita "Filtro"
                If ModuleMaint.AggiornaCampi(unita, my_pagina) Then ApriBindingSource()
                AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' ")
                ' disegna datagriedview
                DGVLocalizzazione.DataSource = Nothing
                DisegnaDataGrid(DGVLocalizzazione)

        End Select
    End Sub
    ' ------ codice per DataGridView -------
    Private Sub DisegnaDataGrid(ByVal MyDGView As DataGridView)
        ' In Visual Basic an empty Name also equals Nothing, so a grid without a name is skipped.
        If MyDGView.Name = Nothing Then Exit Sub
        Try
            With MyDGView
                ' imposto il binding source al datagridview
                '
                .DataSource = AnagraficaBS
                ' nascondo intestazioni colonne
                '
                .ColumnHeadersVisible = False
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                .RowHeadersWidth = 30
                ' aumento altezza righe del datagridview in base al fattore di scala
                '
                If ScaleForm(Me) > 2 Then
                    For Each Row As DataGridViewRow In .Rows
                        Row.Height = 60
                    Next
                End If

                ' non permetto ordinamento per colonne
                ' no aggiunta,cancellazione righe
                ' no resize di righe e colonne
                ' 
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .AllowUserToResizeColumns = False
                .AllowUserToResizeRows = False
                ' rendo invisibili tutte le colonne del datagridview
                '
                For Each column As DataGridViewColumn In .Columns
                    column.Visible = False
                Next
                ' e rendo visibili solo quelle che mi interssano (domanda e risposta)
                '
                With .Columns("Domanda")
                    .Visible = True
                    .HeaderText = "Controllo"
                    ' Example: form width 1000 gives (1000 - 100) / 3 * 2 = 600 for the question
                    ' and 300 for the answer. The Double result is rounded to an Integer width.
                    .Width = (Me.Width - 100) / 3 * 2
                End With

                With .Columns("Risposta")
                    .Visible = True
                    .HeaderText = "Controllo"
                    .Width = (Me.Width - 100) / 3
                End With

            End With

        Catch ex As Exception
            MsgBox(ex.Message + "DisegnaDataGrid")
        End Try
    End Sub
    Private Sub NumTotale_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumTotale.ValueChanged
        Dim Fab As Integer
        Dim sqlstring As String
        Dim Comando As OleDbCommand
        ' controllo non metta 0 edifici
        If NumTotale.Text = "0" Then NumTotale.Text = 1
        ' Before any tab has set my_pagina, the count change only applies the minimum and does
        ' nothing else.
        If my_pagina = Nothing Then
            Exit Sub
        End If

        Fab = CInt(Val(NumTotale.Value))
        If Fab = 0 Then Exit Sub
        'aggiungo tanti edifici quanti haumenta il valore di Tot Edifici
        unita = 1

        With ComboBoxFab
            .Items.Clear()
            ' Every building number from 1 to the count is passed to AggiornaCampi, so raising the
            ' count covers the new buildings as well as the existing ones.
            For i As Integer = 1 To Fab
                .Items.Add(i.ToString)
                ' aggiorno campi * memorizzo terminale e utente
                ' legge codutente e codterminale e imposta pubblic var codisotrento e codfiscale
                ' se record non c'è lo crea: in AggiornaCampi vai a fondo funzione
                If AggiornaCampi(i, my_pagina) Then
                    ApriBindingSource()
                End If
            Next
            ' After Items.Clear the index is -1, so this selection raises
            ' ComboBoxFab_SelectedIndexChanged, which resets my_pagina to "P_dage" and draws the
            ' grid for building 1.
            .SelectedIndex = 0
        End With
        Num_Fabbr_Max = NumTotale.Value.ToString() '(Max numero fabbricati
        ' comando x aggiornare edifici
        Try
            ' The count is written only when it is above 1, and always to the record with
            ' IDFabbricato 1.
            If CDbl(Num_Fabbr_Max) > 1 Then
                Comando = New OleDbCommand
                Comando.Connection = pconn
                sqlstring = "UPDATE Fabbricati SET numfabbr = '" & Num_Fabbr_Max & "' " _
                    + "WHERE IDFabbricato=" & 1 & ";"
                Comando.CommandText = sqlstring
                Comando.ExecuteNonQuery()
            End If
        Catch myerr As Exception
            MsgBox(myerr.Message)
        Finally
            ' This runs even when the UPDATE fails.
            ApriBindingSource()
        End Try
        ' aggiorno le unità max in Tab_UnitaMax (alla prima apertura le linee sono precaricate e man mano aumentano
        ' aprendo e chiudendo la cmb delle unità'
        sql_unita = "SELECT * FROM Tab_Unita WHERE IDNumfabbr = '" & Num_Fabbr_Max & "'" & "Order by IDNumfabbr"
        ' apro UnitaMax
        Apri_UnitaMax(sql_unita)
        With UnitaMaxTable.Rows
            ' If no Tab_Unita row exists for this count, one is added with a single unit. It stays
            ' in memory until AggiornaDataBase calls UnitaMaxDA.Update.
            If .Count = 0 Then
                Dim myNewRow As DataRow = .Add()
                myNewRow("IDNumfabbr") = Num_Fabbr_Max
                myNewRow("Numunita") = 1
            End If
        End With
    End Sub
    Private Sub ComboBoxFab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxFab.SelectedIndexChanged
        my_pagina = "P_dage"
        ' Val of an empty combo text gives 0.
        unita = Val(ComboBoxFab.Text)
        AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' ")
        ' disegna datagriedview
        DGViewFab.DataSource = Nothing
        DisegnaDataGrid(DGViewFab)
    End Sub
    Private Sub Apri_UnitaMax(ByVal mysqlunita As String)
        ' Each call replaces the adapter, the command builder, the table and the binding source.
        ' AggiornaDataBase saves the table from the latest call; earlier tables are saved here
        ' before being replaced. The command
        ' builder derives its INSERT, UPDATE and DELETE statements from this SELECT.
        If UnitaMaxDA IsNot Nothing AndAlso UnitaMaxTable IsNot Nothing Then
            Try
                UnitaMaxDA.Update(UnitaMaxTable)
            Catch ex As Exception
                MsgBox(ex.Message + "UnitàMax")
            End Try
        End If
        UnitaMaxDA = New OleDbDataAdapter(mysqlunita, MyConn)     ' imposto par.sel della tabella uimmobiliari
        UnitaMaxCB = New OleDbCommandBuilder(UnitaMaxDA)
        UnitaMaxTable = New DataTable                             ' crea tabella temporanea in memoria
        UnitaMaxDA.Fill(UnitaMaxTable)                              ' riempi tabella temporanea con datadapter
        UnitaMaxBS = New BindingSource                            ' crea un nuovo bindingsource per la tabella
        UnitaMaxBS.DataSource = UnitaMaxTable                       ' imposta la sorgente dati della tabella
    End Sub
    Private Sub CBFab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBFab.SelectedIndexChanged
        ' prendo il valore del numfabbr dalla combolist e vedo qual'è il valore massimo della numunita del Num_fabbr
        Num_Fabbr = Val(CBFab.Text)

        ' so che Num_fabbr non è 0 perchè se ci passo è già esistente
        If Num_Fabbr = 0 Then Num_Fabbr = "1"

        Dim sqlFabUnita As String
        ' impost par.sel della tabella uimmobiliari
        sqlFabUnita = "SELECT * FROM Tab_Unita WHERE IDNumfabbr = '" & Num_Fabbr & "'"
        ' apro UnitaMax e New BindingSource Crea tabella temporanea in memoria
        Apri_UnitaMax(sqlFabUnita)
        ' apro new BindingSource sorgente dati tabella
        If UnitaMaxTable.Rows.Count <> 0 Then
            Dim row As DataRow = UnitaMaxTable.Rows(0)
            If row("Numunita").ToString <> 0 Then
                ' Setting Value raises NumericUpDownUni_ValueChanged, which reloads Tab_Unita for
                ' the same building. A value outside the control's Minimum and Maximum throws.
                NumericUpDownUni.Value = row.Item("Numunita").ToString
            End If
        End If
        ' se novalue lo setto 1
        If NumericUpDownUni.Value = 0 Then
            NumericUpDownUni.Value = 1
        End If
        ' in base alla unità max rimepio la cmbUni ...e quindi disegno la dataGridView
        RiempiComboUnita(NumericUpDownUni.Value)
        my_pagina = "P_immo"
        unita = Val(CBUni.Text)
        AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' and IDFabbr = '" & Num_Fabbr & "' ")
        ' risolve il problema sulla visualizzazione di quesiti che non devono essere visibili sulla CBIUnita
        DGVFab.DataSource = Nothing
        DisegnaDataGrid(DGVFab)
    End Sub
    Private Sub NumericUpDownUni_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownUni.ValueChanged
        ' The Or evaluates both sides. Either a setup state (unita 0) or no building selected
        ' stops the handler.
        If unita = 0 Or Val(CBFab.Text) = 0 Then Exit Sub
        Dim Mynumunita As Integer = Convert.ToInt32(NumericUpDownUni.Value)
        Dim numunita As Integer = Val(Mynumunita)
        ' ripristino la pagina a 1 per refresh della CL edifici
        unita = 1
        Dim sqlUnitaFab As String = "SELECT * FROM Tab_Unita WHERE IDNumfabbr = '" & Val(CBFab.Text) & "'"
        ' apro UnitaMax
        Apri_UnitaMax(sqlUnitaFab)
        ' aggiornao il max numero di unità
        If UnitaMaxTable.Rows.Count = 0 Then
            Dim myNewRow As DataRow = UnitaMaxTable.Rows.Add()
            myNewRow("IDNumfabbr") = Val(CBFab.Text)
        End If
        UnitaMaxTable.Rows(0).Item("Numunita") = Mynumunita
        ' popolo cmb fabbricati quindi disegna datagrid relativo e con nuovo BindingSource
        RiempiComboUnita(Mynumunita)
    End Sub
    Private Sub CBUni_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBUni.SelectedIndexChanged
        my_pagina = "P_immo"
        unita = Val(CBUni.Text)
        AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' and IDFabbr = '" & Num_Fabbr & "' ")
        ' disegna datagriedview
        DGVFab.DataSource = Nothing
        DisegnaDataGrid(DGVFab)
    End Sub
    Private Sub TabControlFab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlFab.SelectedIndexChanged
        ' Pending edits are saved first, because SettaFabbricati clears the bindings of the tab
        ' being left.
        AggiornaDataBase()
        SettaFabbricati()
    End Sub
    Private Sub RiempiComboUnita(ByVal munmaxunita As String)
        ' A count of 0 leaves CBUni and its grid as they were.
        If munmaxunita = 0 Then Exit Sub
        With CBUni
            .Items.Clear()
            For i As Integer = 1 To munmaxunita
                .Items.Add(i)
                ' vedo se ci sono dati
                If AggiornaCampiUnita(i, my_pagina, Val(CBFab.Text)) Then
                    ApriBindingSource()
                End If
            Next
            .Refresh()
            ' After Items.Clear this selection raises CBUni_SelectedIndexChanged and draws the
            ' grid for unit 1.
            .SelectedIndex = 0
        End With
    End Sub
    Private Sub CBTerreno_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBTerreno.SelectedIndexChanged
        my_pagina = "P_terr"
        unita = Val(CBTerreno.Text)
        AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "'")
        ' disegna datagriedview
        DGVTerreno.DataSource = Nothing
        DisegnaDataGrid(DGVTerreno)
    End Sub
    Private Sub NumericUpDownTer_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownTer.ValueChanged
        Dim UU As Integer
        ' As for buildings, zero plots is forced back to 1.
        If NumericUpDownTer.Text = "0" Then NumericUpDownTer.Text = 1
        Dim MyNumter As Integer = Val(NumericUpDownTer.Value.ToString)
        ' impongo 1 e quindi il primo dei terreni aggiunti
        unita = 1
        With CBTerreno
            .Items.Clear()
            For UU = 1 To MyNumter
                .Items.Add(UU)
                ' vedo se ci sono dati
                If AggiornaCampi(UU, my_pagina) Then
                    ApriBindingSource()
                End If
            Next
            .Refresh()  ' serve x aggiornare il conteggio degli item nella combo dopo refill x modifica della numero dei terreni 
            ' This raises CBTerreno_SelectedIndexChanged, which sets unita from the selected plot
            ' and draws its grid.
            .SelectedIndex = 0
        End With
    End Sub
    Private Sub CBPer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBPer.SelectedIndexChanged
        my_pagina = "P_pert"
        unita = Val(CBPer.Text)
        AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "'")
        ' disegna datagriedview
        DGVPertinenza.DataSource = Nothing
        DisegnaDataGrid(DGVPertinenza)
    End Sub
    Private Sub NumericUpDownPer_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownPer.ValueChanged
        Dim UU As Integer
        ' Zero appurtenances is forced back to 1.
        If NumericUpDownPer.Text = "0" Then NumericUpDownPer.Text = 1
        Dim MyNumter As Integer = Val(NumericUpDownPer.Value.ToString)
        ' impongo 1 e quindi il primo dei terreni aggiunti
        unita = 1
        With CBPer
            .Items.Clear()
            For UU = 1 To MyNumter
                .Items.Add(UU)
                ' vedo se ci sono dati
                If AggiornaCampi(UU, my_pagina) Then
                    ApriBindingSource()
                End If
            Next
            .Refresh()  ' serve x aggiornare il conteggio degli item nella combo dopo refill x modifica della numero dei terreni 
            ' This raises CBPer_SelectedIndexChanged for the first appurtenance.
            .SelectedIndex = 0
        End With
    End Sub
    Private Sub Riempi_Cmb_FabbricatoImm()
        With CBFabUnita
            .Items.Clear()
            For i As Integer = 1 To Num_Fabbr_Max
                .Items.Add(i)
            Next
            .Refresh()
            ' This raises CBFabUnita_SelectedIndexChanged for building 1. With Num_Fabbr_Max 0 the
            ' combo is empty and this line throws.
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub CBFabUnita_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBFabUnita.SelectedIndexChanged
        Dim NumfabbrUnita As String
        Dim sql_string As String
        Dim Max_Unita As Integer
        ' imposto robe per connessione
        Dim Comando As OleDbCommand
        ' aggancio reader
        Dim myreader As IDataReader

        ' prendo il valore del numfabbr dalla combolist e vedo qual'è il valore massimo della numunita del Num_fabbr
        NumfabbrUnita = Val(CBFabUnita.Text)

        ' so che Num_fabbr non è 0 perchè se ci passo è già esistente
        If NumfabbrUnita = 0 Then NumfabbrUnita = 1

        sql_string = "SELECT * FROM Tab_Unita WHERE IDNumfabbr = '" & NumfabbrUnita & "'"
        ' apro UnitaMax
        Comando = New OleDbCommand(sql_string, MyConn)
        ' Execute the command and populate the DataReader.
        myreader = Comando.ExecuteReader
        With (myreader)
            ' If several rows share the building number, the last one read wins.
            While .Read()
                Max_Unita = CInt(Val(.Item("Numunita")))
            End While
        End With

        ' With no matching row, Max_Unita is still 0, so one unit is shown.
        If Max_Unita = "0" Then Max_Unita = "1"

        unita = 1
        my_pagina = "P_uimm"
        ' popolo Combo lista Unità immobiliari con i valori della unità massima x fabbricato
        With CBUnita
            .Items.Clear()
            For i As Integer = 1 To Max_Unita
                .Items.Add(i)
                ' vedo se ci sono dati
                If AggiornaCampiUnita(i, my_pagina, NumfabbrUnita) Then
                    ApriBindingSource()
                End If
            Next
            .Refresh()  ' serve x aggiornare il conteggio degli item nella combo dopo refill x modifica della numero dei terreni 
            .SelectedIndex = 0
        End With
        ' resetto il reader
        myreader.Dispose()
        Comando.Dispose()
    End Sub

    Private Sub CBUnita_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBUnita.SelectedIndexChanged
        ' This local variable shadows the form field, so the building chosen in tab 3 is not
        ' changed here.
        Dim Num_Fabbr As String

        Num_Fabbr = Val(CBFabUnita.Text)
        ' so che Num_fabbr non è 0 perchè se ci passo è già esistente
        If Num_Fabbr = 0 Then Num_Fabbr = 1
        my_pagina = "P_uimm"
        unita = Val(CBUnita.Text)
        AggiornaAnagrafica("IDUnita = '" & unita & "' and IDPagina = '" & my_pagina & "' and IDFabbr = '" & Num_Fabbr & "'")
        ' disegna datagriedview
        DGVUnita.DataSource = Nothing
        DisegnaDataGrid(DGVUnita)
    End Sub
    Private Sub AggiornaDataBase()
        ' codice per ADO
        ' registro query database
        ' perform current changes using current data method
        Me.Validate() ' notifico le bind source dei cambiamenti
        ' Under Mono Validate does not commit the grid cell being edited, so the grid commits it.
        If TypeOf ActiveControl Is IDataGridViewEditingControl Then CType(ActiveControl, IDataGridViewEditingControl).EditingControlDataGridView.EndEdit()
        ' NB Nella editabilità dei file aggiunriga, primo id lo faccio aggiornare progressivamente nella cardinalità della tabella: da cancellare
        ' infatti un record che è stato creato e poi cancellato lascerebbe un buco.
        ' questa opzione, qualora necessario, va sfruttata nella creazione della reportistica
        ' =================++++++++++++++++++++++++++====================================
        ' salvo i dati registrati su o per il database
        Try
            ' EndEdit commits the row being edited, so Update sends it too.
            FabbriBS.EndEdit()
            FabbriDA.Update(FabbriTable) 'aggiorna la tabella
        Catch ex As Exception
            MsgBox(ex.Message + "Fabbricati")
        End Try
        ' Each table has its own Try, so a failed save of one table does not stop the other saves.
        Try
            AnagraficaBS.EndEdit()
            AnagraficaDA.Update(AnagraficaTable)
        Catch ex As Exception
            MsgBox(ex.Message + "Anagrafica")
        End Try

        Try
            UnitaMaxBS.EndEdit()
            UnitaMaxDA.Update(UnitaMaxTable)
        Catch ex As Exception
            MsgBox(ex.Message + "UnitàMax")
        End Try
    End Sub
End Class
