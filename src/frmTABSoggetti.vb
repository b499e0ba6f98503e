' Maintains the Persone table in one data-entry window. On load the whole table is read, sorted by
' surname and name, into a DataTable that a BindingSource exposes to the text boxes, the combo and
' the check box. The toolbar moves through that BindingSource, adds rows, deletes a person
' together with their Tab_Soggetti rows, and imports people from another data file. Edits to
' Persone stay in memory until AggiornaDataSet sends them through the adapter, which happens after
' loading, after an import and on close. The globals my_person and my_IDPersona decide whether one
' person is shown, a new row is started, or the toolbar is hidden.
Imports System.Data.OleDb
Imports MaintPro.RenvevikContextMenu


Public Class frmTABSoggetti
    'Dichiarazione Delle Variabili Generali
    Private SoggettiDA As OleDbDataAdapter
    Private SoggettiTable As DataTable
    Private SoggettiCB As OleDbCommandBuilder
    Private SoggettiBS As BindingSource
    ''' <summary>
    ''' Shown over RTBRagione by its MouseDown handler.
    ''' </summary>
    Private myRTBcmenu As New RtbContextMenu() 'contextmenu
    Private Sub frmTABSoggetti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim myStringSQL As String = "SELECT * FROM Persone Order by cognome, nome"

        Dim myScaleForm As Double

        myScaleForm = ScaleForm(Me)

        ' Above a factor of 2 the toolbar icons are enlarged to 40×40 pixels.
        If myScaleForm > 2 Then
            TSTABSoggetti.ImageScalingSize = New System.Drawing.Size(40, 40)
        End If

        ' A nonzero my_IDPersona means one known person is opened; SettaFiltro later narrows the
        ' binding to that id.
        If my_IDPersona <> 0 Then     ' Modifica Soggetto
            Text = "Modifica Soggetto"
        Else
            Text = "Gestione Soggetti"   ' Gestione Soggetti
        End If

        SoggettiDA = New OleDb.OleDbDataAdapter(myStringSQL, MyConn)
        SoggettiCB = New OleDb.OleDbCommandBuilder(SoggettiDA)

        SoggettiTable = New DataTable
        SoggettiDA.Fill(SoggettiTable)

        SoggettiBS = New BindingSource()
        SoggettiBS.DataSource = SoggettiTable

        ' Empty rows are removed and saved before any control is bound, so navigation never lands
        ' on a row with neither surname nor name.
        VerificaSoggettoNullo()

        ' With OnPropertyChanged each change is written into the current DataRow at once, so
        ' AggiornaDataSet only has to end the edit rather than read the controls.
        TBCognome.DataBindings.Add("Text", SoggettiBS, "cognome", True, DataSourceUpdateMode.OnPropertyChanged)
        TBNome.DataBindings.Add("Text", SoggettiBS, "nome", True, DataSourceUpdateMode.OnPropertyChanged)
        TBData.DataBindings.Add("Text", SoggettiBS, "nascita", True, DataSourceUpdateMode.OnPropertyChanged)
        TBProv.DataBindings.Add("Text", SoggettiBS, "prov", True, DataSourceUpdateMode.OnPropertyChanged)
        TBCap.DataBindings.Add("Text", SoggettiBS, "cap", True, DataSourceUpdateMode.OnPropertyChanged)
        TBCitta.DataBindings.Add("Text", SoggettiBS, "citta", True, DataSourceUpdateMode.OnPropertyChanged)
        TBVia.DataBindings.Add("Text", SoggettiBS, "via", True, DataSourceUpdateMode.OnPropertyChanged)
        TBEmail.DataBindings.Add("Text", SoggettiBS, "email", True, DataSourceUpdateMode.OnPropertyChanged)
        TBFax.DataBindings.Add("Text", SoggettiBS, "fax", True, DataSourceUpdateMode.OnPropertyChanged)
        TBMobile.DataBindings.Add("Text", SoggettiBS, "cell", True, DataSourceUpdateMode.OnPropertyChanged)
        TBNumero.DataBindings.Add("Text", SoggettiBS, "nr", True, DataSourceUpdateMode.OnPropertyChanged)
        TBPIVA.DataBindings.Add("Text", SoggettiBS, "codfisc", True, DataSourceUpdateMode.OnPropertyChanged)
        TBTel.DataBindings.Add("Text", SoggettiBS, "tel", True, DataSourceUpdateMode.OnPropertyChanged)
        RTBRagione.DataBindings.Add("Text", SoggettiBS, "ragionesoc", True, DataSourceUpdateMode.OnPropertyChanged)
        CBSesso.DataBindings.Add("Text", SoggettiBS, "sesso", True, DataSourceUpdateMode.OnPropertyChanged)
        CheckBoxEnte.DataBindings.Add("Checked", SoggettiBS, "giuridica", True, DataSourceUpdateMode.OnPropertyChanged)


        With CBSesso
            .Items.Clear()
            .Items.Add("M")
            .Items.Add("F")
        End With

        TLPSoggetti.Dock = DockStyle.Fill
        ScalaTabelle(Me, Me)

        ' Runs after the bindings exist, so the row it adds or the filter it applies shows in the
        ' controls at once.
        SettaFiltro()


    End Sub

    ''' <summary>
    ''' With my_person = 1 or an empty table, a fresh row is added and only surname and name are
    ''' enabled, with the toolbar visible; the other fields open once one of those boxes changes.
    ''' Otherwise the view is filtered to my_IDPersona or set on the first row, and all fields are
    ''' enabled.
    ''' </summary>
    Private Sub SettaFiltro()

        If my_person = 1 Or SoggettiTable.Rows.Count = 0 Then
            TSBAdd_Click(TSBAdd, New EventArgs)
            DisattivaTesti()
            AttivaComandi()
        Else


            If my_IDPersona <> 0 Then
                With SoggettiBS

                    .Filter = "IDPersona = '" & CStr(my_IDPersona) & "'"
                    SoggettiTable.DefaultView.RowFilter = .Filter

                End With
            Else
                SoggettiBS.MoveFirst()
            End If

            AttivaTesti()
        End If

        ' my_person = 0 hides navigation, add, delete and import, leaving the window on the single
        ' filtered or current record.
        If my_person = 0 Then
            LabelSoggettiTot.Visible = False
            LabelSoggetto.Text = ""
            LabelNRSoggetti.Text = ""
            DisattivaComandi()
            TSTABSoggetti.Items("TSBImporta").Visible = False
        Else
            ' Position is zero-based and the string plus 1 is evaluated before &, so position 0
            ' gives "Soggetto n° 1" and position 4 gives "Soggetto n° 5".
            LabelSoggetto.Text = "Soggetto n° " & SoggettiBS.Position.ToString + 1
            LabelNRSoggetti.Visible = True
            LabelSoggettiTot.Text = SoggettiBS.Count.ToString
        End If

    End Sub

    ''' <summary>
    ''' Enables surname and name and disables every other field, so a new person gets a surname or
    ''' name before anything else.
    ''' </summary>
    Private Sub DisattivaTesti()

        TBCognome.Enabled = True
        TBNome.Enabled = True
        TBData.Enabled = False
        TBProv.Enabled = False
        TBCap.Enabled = False
        TBCitta.Enabled = False
        TBVia.Enabled = False
        TBEmail.Enabled = False
        TBFax.Enabled = False
        TBMobile.Enabled = False
        TBNumero.Enabled = False
        TBPIVA.Enabled = False
        TBTel.Enabled = False
        RTBRagione.Enabled = False
        CBSesso.Enabled = False
        CheckBoxEnte.Enabled = False

    End Sub

    ''' <summary>
    ''' Enables the remaining fields; TBCognome and TBNome are left as they are.
    ''' </summary>
    Private Sub AttivaTesti()

        TBData.Enabled = True
        TBProv.Enabled = True
        TBCap.Enabled = True
        TBCitta.Enabled = True
        TBVia.Enabled = True
        TBEmail.Enabled = True
        TBFax.Enabled = True
        TBMobile.Enabled = True
        TBNumero.Enabled = True
        TBPIVA.Enabled = True
        TBTel.Enabled = True
        RTBRagione.Enabled = True
        CBSesso.Enabled = True
        CheckBoxEnte.Enabled = True

    End Sub

    ''' <summary>
    ''' Shows the navigation, add and delete buttons with their separators; TSBImporta and TSBEsci
    ''' are not touched.
    ''' </summary>
    Private Sub AttivaComandi()

        With TSTABSoggetti
            .Items("TSBPrimo").Visible = True
            .Items("TSBIndietro").Visible = True
            .Items("TSBAvanti").Visible = True
            .Items("TSBUltimo").Visible = True
            .Items("TSBAdd").Visible = True
            .Items("TSBDel").Visible = True
            .Items("TSSeparator1").Visible = True
            .Items("TSSeparator2").Visible = True
            .Items("TSSeparator3").Visible = True

        End With


    End Sub

    ''' <summary>
    ''' Hides the same nine items that AttivaComandi shows.
    ''' </summary>
    Private Sub DisattivaComandi()

        With TSTABSoggetti
            .Items("TSBPrimo").Visible = False
            .Items("TSBIndietro").Visible = False
            .Items("TSBAvanti").Visible = False
            .Items("TSBUltimo").Visible = False
            .Items("TSBAdd").Visible = False
            .Items("TSBDel").Visible = False
            .Items("TSSeparator1").Visible = False
            .Items("TSSeparator2").Visible = False
            .Items("TSSeparator3").Visible = False
        End With


    End Sub

    ''' <summary>
    ''' Validate pushes the focused control's value, EndEdit closes the current row's edit, and
    ''' Update sends every added, modified or deleted row of SoggettiTable to Persone. A failure is
    ''' shown in a message box and swallowed, so the caller carries on.
    ''' </summary>
    Private Sub AggiornaDataSet()

        Me.Validate()

        Try
            SoggettiBS.EndEdit()
            SoggettiDA.Update(SoggettiTable)

        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub TSBPrimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBPrimo.Click


        ' Exceptions from navigation are ignored.
        Try
            SoggettiBS.MoveFirst()
            LabelSoggetto.Text = "Soggetto n° " & SoggettiBS.Position.ToString + 1
        Catch
        End Try

    End Sub

    Private Sub TSBIndietro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBIndietro.Click


        Try
            ' MovePrevious on the first row leaves Position at 0, so the label stays "Soggetto n°
            ' 1".
            SoggettiBS.MovePrevious()
            LabelSoggetto.Text = "Soggetto n° " & SoggettiBS.Position.ToString + 1
        Catch
        End Try

    End Sub

    Private Sub TSBAvanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBAvanti.Click


        Try
            ' MoveNext on the last row keeps Position at Count - 1.
            SoggettiBS.MoveNext()
            LabelSoggetto.Text = "Soggetto n° " & SoggettiBS.Position.ToString + 1
        Catch
        End Try

    End Sub


    Private Sub TSBUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBUltimo.Click


        Try
            ' With 10 rows MoveLast sets Position 9, shown as "Soggetto n° 10".
            SoggettiBS.MoveLast()
            LabelSoggetto.Text = "Soggetto n° " & SoggettiBS.Position.ToString + 1
        Catch
        End Try

    End Sub

    Private Sub TSBAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBAdd.Click


        Try
            ' The new row is appended at the end and becomes the current position (Mono's
            ' AddNew leaves the position where it was, so MoveLast goes to the new row).
            SoggettiBS.AddNew()
            SoggettiBS.MoveLast()
            ' With 10 rows the new row sits at Position 10, so the label reads "Soggetto n° 11";
            ' LabelSoggettiTot is not refreshed here.
            LabelSoggetto.Text = "Soggetto n° " & SoggettiBS.Position.ToString + 1
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Appends every person from a data file the user picks. ConnIndice is prefixed to the chosen
    ''' path to form the connection string, and values are copied by column position, so the source
    ''' Persone table must have the same column layout.
    ''' </summary>
    Private Sub TSBImporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBImporta.Click

        Dim myOpenFileDialogMDBManutenzioni As New OpenFileDialog
        Dim NomeFileDB As String

        With myOpenFileDialogMDBManutenzioni
            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            .Title = "Apri Progetto"
            .Filter = "File Dati (*.mnp)|*.mnp|" & "Tutti i file (*.*)|*.*"
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                NomeFileDB = .FileName
                Dim Conn = New OleDbConnection(ConnIndice & NomeFileDB)
                Conn.Open()

                Dim LocalstringSQL As String
                Dim cmd As OleDbCommand
                Dim reader As OleDbDataReader

                LocalstringSQL = "SELECT * FROM Persone Order by cognome, nome"
                cmd = New OleDbCommand(LocalstringSQL, Conn) 'Eseguo il comando SQL
                reader = cmd.ExecuteReader() 'reader legge il db secondo la strringa SQL

                With reader
                    If .HasRows Then
                        SoggettiBS.MoveLast()

                        Do While reader.Read()
                            'Contro le righe da aggiungere con le colonne
                            Dim riga As DataRow = SoggettiTable.Rows.Add()

                            ' Column 0 is not copied and stays as Rows.Add leaves it; column 0 is
                            ' what TSBDel reads as the person's id.
                            Dim I As Integer = 1
                            For I = 1 To SoggettiTable.Columns.Count - 1
                                riga(I) = reader(I)
                            Next I

                        Loop
                    End If
                End With
                Conn.Close()
                reader.Close()
                SoggettiBS.MoveFirst()

                LabelSoggettiTot.Text = SoggettiBS.Count.ToString

                ' The imported rows are in the Added state and are inserted into Persone here.
                AggiornaDataSet()
            End If

        End With
    End Sub

    ''' <summary>
    ''' After confirmation the current row leaves the binding (marked Deleted, or dropped if it was
    ''' new) and its Tab_Soggetti rows are deleted in the database at once. The Persone deletion
    ''' itself waits for the next AggiornaDataSet, at the latest on close.
    ''' </summary>
    Private Sub TSBDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBDel.Click

        Dim risultato As String

        risultato = MsgBox("Vuoi eliminare definitivamente l'elemento selezionato?" & vbCrLf & "L'elemento verrà eliminato anche dalla gestione Soggetti.", MsgBoxStyle.YesNo + MsgBoxStyle.Critical)
        If risultato = vbYes Then
            ' An exception here skips the remaining steps and is shown; the labels below are
            ' still refreshed.
            Try
                'Elimino la persona da tutta la gestione

                Dim myid As Integer
                ' The id must be read before RemoveCurrent, because afterwards Current points to a
                ' different row. A row added in this window is not in Persone yet and has no id,
                ' so it only leaves the table.
                If Not SoggettiBS.Current.IsNew AndAlso SoggettiBS.Current.Row.RowState <> DataRowState.Added Then myid = SoggettiBS.Current.Item(0)

                SoggettiBS.RemoveCurrent()


                ' For a row never saved myid stays 0, so Tab_Soggetti is searched for IDPersona 0.
                RemovePersoneDaTabSoggetti(myid)

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ' After deleting the last row Position moves back one, so the label follows the new
            ' current row.
            LabelSoggetto.Text = "Soggetto n° " & SoggettiBS.Position.ToString + 1
            LabelSoggettiTot.Text = SoggettiBS.Count.ToString
        End If

    End Sub

    ''' <summary>
    ''' Deletes all Tab_Soggetti rows for one person straight in the database, apart from
    ''' SoggettiDA: rows are fetched with a parameterised SELECT, marked Deleted and sent through
    ''' their own command builder. Nothing is written when no row matches, and every helper object
    ''' is disposed before returning.
    ''' </summary>
    Private Sub RemovePersoneDaTabSoggetti(ByRef myid)
        Dim SQLStringCriteria As String
        Dim MyAdapter As OleDbDataAdapter
        Dim MyCB As OleDbCommandBuilder
        Dim MyTable As DataTable
        Dim MySource As BindingSource
        Dim MyRowsArray() As DataRow

        SQLStringCriteria = "SELECT * from Tab_Soggetti" & " WHERE IDPersona = ?;"
        MyAdapter = New OleDbDataAdapter(SQLStringCriteria, MyConn)
        MyAdapter.SelectCommand.Parameters.AddWithValue("IDPersona", myid)
        MyCB = New OleDbCommandBuilder(MyAdapter)
        MyTable = New DataTable
        MyAdapter.Fill(MyTable)
        MySource = New BindingSource()
        MySource.DataSource = MyTable
        ' verifico i valori passati
        MyRowsArray = MyTable.Select("IDPersona = '" & myid & "'")
        If (MyRowsArray.Count <> 0) Then
            MySource.MoveFirst()
            For Each row As DataRow In MyRowsArray
                row.Delete()
            Next
            ' Update issues one DELETE per marked row, built by MyCB from the SELECT.
            MyAdapter.Update(MyTable)
        End If
        MySource.Dispose()
        MyCB.Dispose()
        MyAdapter.Dispose()
        MyTable.Dispose()

    End Sub
    Private Sub TSBEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBEsci.Click


        Close()

    End Sub
    ''' <summary>
    ''' Pending edits are saved whichever way the window closes. When my_person is 0, frmGesSoggetti
    ''' is then opened inside MDIMaint at the top-left corner.
    ''' </summary>
    Private Sub frmTABSoggetti_Closed(sender As Object, e As EventArgs) Handles Me.Closed

        AggiornaDataSet()

        If my_person = 0 Then

            Dim MyForm As frmGesSoggetti
            MyForm = New frmGesSoggetti
            MyForm.MdiParent = MDIMaint
            MyForm.Show()
            MyForm.WindowState = FormWindowState.Normal
            MyForm.Location = New Point(0, 0)
        End If

    End Sub

    ''' <summary>
    ''' Rows with neither surname nor name are deleted and saved at once, so they leave Persone
    ''' before the form binds. A row with Cognome DBNull and Nome "" counts as empty; a row with any
    ''' nonempty Nome is kept.
    ''' </summary>
    Private Sub VerificaSoggettoNullo()

        ' Rows just filled are Unchanged, so Delete only marks them and the collection can still
        ' be enumerated. A row counts as empty when both fields are DBNull or empty strings (under
        ' Mono the bindings write a cleared box back as an empty string).
        For Each row In SoggettiTable.Rows
            If row("Cognome").ToString = "" And row("Nome").ToString = "" Then
                row.Delete()
            End If
        Next

        AggiornaDataSet()

    End Sub
    ''' <summary>
    ''' Also fires when navigation or binding changes the text, so moving to a stored record enables
    ''' the other fields too, unless my_person is 0.
    ''' </summary>
    Private Sub TBCognome_TextChanged(sender As Object, e As EventArgs) Handles TBCognome.TextChanged
        If my_person <> 0 Then
            AttivaTesti()
        End If
    End Sub

    Private Sub TBNome_TextChanged(sender As Object, e As EventArgs) Handles TBNome.TextChanged
        If my_person <> 0 Then
            AttivaTesti()
        End If
    End Sub

    ''' <summary>
    ''' The picked date goes into TBData as a short date string, and its binding writes it to
    ''' nascita.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        TBData.Text = DateTimePicker1.Value.ToShortDateString

    End Sub

    ''' <summary>
    ''' Each mouse press on the box is handed to the shared menu along with its event arguments.
    ''' </summary>
    Private Sub RTBRagione_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RTBRagione.MouseDown
        myRTBcmenu.Display(RTBRagione, e)

    End Sub

End Class
