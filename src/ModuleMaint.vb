Imports System.IO

''' <summary>
''' Variabili globali e procedure comuni a tutte le finestre del programma.
''' </summary>
Public Module ModuleMaint

#Region "Connessioni"
    Public pconn As OleDb.OleDbConnection           'Progetto (*.mnp)
    Public aconn As OleDb.OleDbConnection           'Archivio (*.mpd)
    Public MyConn As OleDb.OleDbConnection          'Connessione corrente delle finestre
    Public CopyConn As OleDb.OleDbConnection        'Connessione di origine delle copie
    Public ConnIndice As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
#End Region

#Region "Percorsi e nomi"
    Public AppPath As String = Path.GetDirectoryName(GetType(ModuleMaint).Assembly.Location) & Path.DirectorySeparatorChar
    Public WindowsPath As String = If(Environment.GetFolderPath(Environment.SpecialFolder.Windows) <> "", Environment.GetFolderPath(Environment.SpecialFolder.Windows), Path.GetPathRoot(AppPath))
    Public MyPath As String
    Public MyPathArchivio As String
    Public NomeArchivio As String
    Public NomeDataBase As String
    Public NomeInputCDS As String
    Public TipoFileCDS As String
    Public Opera As Integer
    Public Opera_Stampa As String
    Public PathAcr As String
    Public ProgettoAcr As String
#End Region

#Region "Chiave e versione"
    Public Key_Bit As Boolean
    Public Key_Stampe As Boolean
    Public Key_Trial As Boolean
    Public Key_Utente As String
    Public My_Trial As Boolean
    Public My_Trial_idpc As String
    Public MiaVersione As Integer
#End Region

#Region "Nodi e alberi"
    Public GbNodeArc As TreeNode
    Public GbNodePro As TreeNode
    Public GbCopyNode As TreeNode
    Public GbImmNode As TreeNode
    Public GbNodeBottone As TreeNode
    Public mDragg As TreeNode
    Public mDropp As TreeNode
    Public TVCerca_A As TreeView
    Public TVCerca_I As TreeView
#End Region

#Region "CDS, ACR, soggetti e flag"
    Public MatCDS_C As Object(,)
    Public MatCDS_S As Object(,)
    Public MaxNumCompo As Integer
    Public MaxNumSchede As Integer
    Public MaxCompoSche As Integer
    Public NMaxcategorie As Integer
    Public my_person As Integer
    Public my_IDPersona As Integer
    Public flcopyMul As Boolean
    Public flInputdaCDS As Boolean
    Public fl_Acr As Boolean
    Public fl_Cds As Boolean
    Public fl_Gantt As Boolean
    Public fl_Keynote As Boolean
    Public fl_lancia As Boolean
    Public fl_scelta_stampa As Boolean
    Public flgenera_CDS As Boolean
    Public flstampa_CDS As Boolean
#End Region

#Region "Schermo e stringhe"
    Public ReadOnly Property CurrentScreenWidth As Integer
        Get
            Return Screen.PrimaryScreen.Bounds.Width
        End Get
    End Property

    Public ReadOnly Property CurrentScreenHeight As Integer
        Get
            Return Screen.PrimaryScreen.Bounds.Height
        End Get
    End Property

    ''' <summary>
    ''' Rapporto fra i punti per pollice dello schermo e i 96 di riferimento.
    ''' </summary>
    Public Function ScaleForm(ByVal frm As Form) As Double
        Using g As Graphics = frm.CreateGraphics()
            Return g.DpiX / 96
        End Using
    End Function

    ''' <summary>
    ''' Mono rimpicciolisce i form disegnati per caratteri 16x31 (Archivio per 240 dpi) ma, a differenza di .NET, non le colonne
    ''' e le righe a misura fissa dei loro TableLayoutPanel, che lasciano così a zero le caselle nelle
    ''' colonne e righe in percentuale: le scala qui nella stessa proporzione del form.
    ''' </summary>
    Public Sub ScalaTabelle(ByVal ctl As Control, ByVal frm As Form)
        If Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        Dim disegno As SizeF = If(frm.AutoScaleMode = AutoScaleMode.Dpi, New SizeF(240, 240), New SizeF(16, 31))
        For Each figlio As Control In ctl.Controls
            Dim tabella As TableLayoutPanel = TryCast(figlio, TableLayoutPanel)
            If tabella IsNot Nothing Then
                For Each colonna As ColumnStyle In tabella.ColumnStyles
                    If colonna.SizeType = SizeType.Absolute Then colonna.Width = colonna.Width * frm.CurrentAutoScaleDimensions.Width / disegno.Width
                Next
                For Each riga As RowStyle In tabella.RowStyles
                    If riga.SizeType = SizeType.Absolute Then riga.Height = riga.Height * frm.CurrentAutoScaleDimensions.Height / disegno.Height
                Next
            End If
            ScalaTabelle(figlio, frm)
        Next
    End Sub

    Public Function MyLeft(ByVal s As String, ByVal n As Integer) As String
        Return Left(s, Math.Max(n, 0))
    End Function

    Public Function MyRight(ByVal s As String, ByVal n As Integer) As String
        Return Right(s, Math.Max(n, 0))
    End Function

    Public Function EsisteFile(ByVal nome As String) As Boolean
        Return nome <> "" AndAlso File.Exists(nome)
    End Function

    Public Function EsisteDir(ByVal nome As String) As Boolean
        Return nome <> "" AndAlso Directory.Exists(nome)
    End Function

    ''' <summary>
    ''' Testo compreso fra Inizio e Fine; "" vale dall'inizio o fino alla fine della stringa.
    ''' </summary>
    Public Function Estrae_Stringa(ByVal Stringa As String, ByVal Inizio As String, ByVal Fine As String) As String
        Dim i As Integer = 1
        If Inizio <> "" Then
            i = InStr(Stringa, Inizio)
            If i = 0 Then Return ""
            i += Len(Inizio)
        End If
        Dim f As Integer = If(Fine = "", 0, InStr(i, Stringa, Fine))
        If f = 0 Then Return Mid(Stringa, i)
        Return Mid(Stringa, i, f - i)
    End Function
#End Region

#Region "File ini"
    Private ReadOnly Property FileIni As String
        Get
            Return AppPath & "MaintPro.ini"
        End Get
    End Property

    Public Function LeggeFileIni(ByVal Chiave As String) As String
        If Not File.Exists(FileIni) Then Return ""
        For Each linea As String In File.ReadAllLines(FileIni)
            If UCase(Estrae_Stringa(linea, "", "=")) = UCase(Chiave) Then Return Estrae_Stringa(linea, "=", "")
        Next
        Return ""
    End Function

    Public Sub ScriveFileIni(ByVal Chiave As String, ByVal Valore As String)
        Dim righe As New List(Of String)
        If File.Exists(FileIni) Then righe.AddRange(File.ReadAllLines(FileIni))
        righe.RemoveAll(Function(linea) UCase(Estrae_Stringa(linea, "", "=")) = UCase(Chiave))
        righe.Add(Chiave & "=" & Valore)
        File.WriteAllLines(FileIni, righe)
    End Sub

    ''' <summary>
    ''' Cartella di installazione del programma indicato (chiave ACR39, SAF39, ...) scritta nel file ini;
    ''' Nothing se sconosciuta.
    ''' </summary>
    Public Function DravaLix(ByVal Chiave As String) As String
        Dim s As String = LeggeFileIni(Chiave)
        Return If(s = "", Nothing, s)
    End Function

    ''' <summary>
    ''' Vero quando le librerie del produttore si possono creare; Versione riceve la loro versione.
    ''' </summary>
    Public Function STSInstalled(ByVal Nome As String, ByRef Versione As String) As Boolean
        Try
            Dim rtf As Object = CreateObject("DLLRTF1.RtfTagProducer")
            Dim gantt As Object = CreateObject("stswGant.comgant")
            Dim zip As New STSZIP.Cls_stszip
            Versione = zip.GetType().Assembly.GetName().Version.ToString()
            Return rtf IsNot Nothing And gantt IsNot Nothing
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' File temporaneo per un'immagine letta dal database; Main cancella i file Temp\work*.
    ''' </summary>
    Public Function TempFileImmagine() As String
        Directory.CreateDirectory(AppPath & "Temp")
        Return AppPath & "Temp" & Path.DirectorySeparatorChar & "work" & Format(Now, "HHmmssfff") & ".tmp"
    End Function
#End Region

#Region "Alberi"
    ''' <summary>
    ''' Vero quando, senza chiave, l'albero ha già raggiunto i 20 elementi della versione dimostrativa.
    ''' </summary>
    Public Function ControlloChiave(ByVal tv As TreeView) As Boolean
        If Key_Bit Or Key_Stampe Or Key_Trial Then Return False
        Return ContaNodi(tv.Nodes) >= 20
    End Function

    Private Function ContaNodi(ByVal nodi As TreeNodeCollection) As Integer
        Dim n As Integer = nodi.Count
        For Each nodo As TreeNode In nodi
            n += ContaNodi(nodo.Nodes)
        Next
        Return n
    End Function

    ''' <summary>
    ''' Riempie la lista con i nodi spuntati dell'albero, nell'ordine dell'albero.
    ''' </summary>
    Public Sub CountCheckNodes(ByVal tv As TreeView, ByVal lista As List(Of TreeNode))
        AggiungeSpuntati(tv.Nodes, lista)
    End Sub

    Private Sub AggiungeSpuntati(ByVal nodi As TreeNodeCollection, ByVal lista As List(Of TreeNode))
        For Each nodo As TreeNode In nodi
            If nodo.Checked Then lista.Add(nodo)
            AggiungeSpuntati(nodo.Nodes, lista)
        Next
    End Sub

    ''' <summary>
    ''' Porta lo stato di spunta del nodo ai suoi figli.
    ''' </summary>
    Public Sub CheckNodes(ByVal nodo As TreeNode, ByVal spuntato As Boolean)
        For Each figlio As TreeNode In nodo.Nodes
            If figlio.Checked <> spuntato Then figlio.Checked = spuntato
        Next
    End Sub

    ''' <summary>
    ''' Il figlio del nodo con la chiave data (es. "12 IDSub"), Nothing se manca.
    ''' </summary>
    Public Function getNodeByVal(ByVal padre As TreeNode, ByVal chiave As String) As TreeNode
        Dim trovati() As TreeNode = padre.Nodes.Find(chiave, False)
        If trovati.Length = 0 Then Return Nothing
        Return trovati(0)
    End Function
#End Region

#Region "Modifica"
    ''' <summary>
    ''' Taglia, copia, incolla o seleziona tutto nella casella di testo attiva.
    ''' </summary>
    Public Sub GetSelectedText(ByVal ctl As Control, ByVal azione As String)
        ' Dalla finestra principale si scende alla finestra figlia attiva e al suo controllo attivo.
        If TypeOf ctl Is MdiClient Then ctl = CType(ctl.Parent, Form).ActiveMdiChild
        Do While TypeOf ctl Is ContainerControl AndAlso CType(ctl, ContainerControl).ActiveControl IsNot Nothing
            ctl = CType(ctl, ContainerControl).ActiveControl
        Loop
        Dim box As TextBoxBase = TryCast(ctl, TextBoxBase)
        If box Is Nothing Then Exit Sub
        Select Case azione
            Case "cut" : box.Cut()
            Case "copy" : box.Copy()
            Case "paste" : box.Paste()
            Case "all" : box.SelectAll()
        End Select
    End Sub
#End Region

#Region "Database"
    ''' <summary>
    ''' Versione dei progetti scritti da questo programma (la riga della tabella Versione del modello default.set).
    ''' </summary>
    Private Const VersioneProgetto As Integer = 6

    ''' <summary>
    ''' Legge in MiaVersione la versione del progetto aperto (tabella Versione, 0 se manca); vero se è
    ''' quella del programma. Un progetto della versione 5 viene poi convertito da ApriDataBase.
    ''' </summary>
    Public Function ControllaVersione() As Boolean
        Try
            Dim cmd As New OleDb.OleDbCommand("SELECT Versione FROM Versione", pconn)
            MiaVersione = CInt(cmd.ExecuteScalar())
        Catch ex As Exception
            MiaVersione = 0
        End Try
        If MiaVersione = VersioneProgetto Then Return True
        If MiaVersione <> 5 Then
            MsgBox("Il file non è un Progetto di MaintPro di versione riconosciuta.", MsgBoxStyle.Critical, "MaintPro - Apri Progetto")
        End If
        Return False
    End Function

    ''' <summary>
    ''' Un progetto nuovo (Fabbricati vuota) riceve il fabbricato 1, con IDOpera uguale al nome del
    ''' file: è l'opera dell'Indice e quella che l'importazione da CDS cerca per nome.
    ''' </summary>
    Public Sub ControllaIDFabbricato(ByVal NomeFile As String)
        Dim conta As New OleDb.OleDbCommand("SELECT COUNT(*) FROM Fabbricati", pconn)
        If CInt(conta.ExecuteScalar()) = 0 Then
            Dim cmd As New OleDb.OleDbCommand("INSERT INTO Fabbricati (IDFabbricato, IDOpera, numfabbr) VALUES (1, ?, 1)", pconn)
            cmd.Parameters.AddWithValue("@IDOpera", NomeFile)
            cmd.ExecuteNonQuery()
        End If
        ' Il progetto aperto lavora sul fabbricato 1 (Anagrafica, Gestione Soggetti, stampe, Gantt).
        Opera = 1
    End Sub

    ''' <summary>
    ''' Prepara la maschera dei dati generali: l'unità 1 riceve le domande della pagina P_dage, se
    ''' non le ha già.
    ''' </summary>
    Public Sub RiempiAnagrafica()
        AggiornaCampi(1, "P_dage")
    End Sub

    ''' <summary>
    ''' Riporta sui subsistemi del progetto il flag Vuoto (strutturale) del subsistema dell'archivio
    ''' con lo stesso nome.
    ''' </summary>
    Public Sub VerificaSubVuoto()
        Dim cmd As New OleDb.OleDbCommand("SELECT NomeSubsistema, Vuoto FROM Subsistemi", aconn)
        Dim Reader As OleDb.OleDbDataReader = cmd.ExecuteReader
        Do While Reader.Read
            Dim AggCMD As New OleDb.OleDbCommand("UPDATE Subsistemi SET Vuoto = ? WHERE NomeSubsistema = ?", pconn)
            AggCMD.Parameters.AddWithValue("@Vuoto", Reader("Vuoto"))
            AggCMD.Parameters.AddWithValue("@NomeSubsistema", Reader("NomeSubsistema"))
            AggCMD.ExecuteNonQuery()
        Loop
        Reader.Close()
    End Sub

    ''' <summary>
    ''' Svuota le tabelle di lavoro delle stampe che le routine di frmStampe riempiono da capo.
    ''' Stampa_Testata (aggiornata), Stampa_Costi e Stampa_RP_Schede (svuotate da frmStampe) restano.
    ''' </summary>
    Public Sub PulisciTabelle()
        For Each Tabella As String In {"Stampa_Temp", "Stampa_Sub", "Stampa_Gen", "Stampa_Sog", "Stampa_Elenco"}
            Dim cmd As New OleDb.OleDbCommand("DELETE FROM " & Tabella, pconn)
            cmd.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' Se l'unità (fabbricato, terreno, pertinenza, ...) non ha ancora righe nella pagina, le crea
    ''' copiando le domande modello della pagina (righe con IDFabbricato = 0) sul fabbricato 1 del progetto.
    ''' Vero se la pagina dell'unità ha righe da mostrare: la finestra rilegge allora l'Anagrafica.
    ''' </summary>
    Public Function AggiornaCampi(ByVal Unita As Integer, ByVal Pagina As String) As Boolean
        Return CreaDomande(Unita, Pagina, DBNull.Value)
    End Function

    ''' <summary>
    ''' Come AggiornaCampi, per l'unità Unita del fabbricato Fabbricato (colonna IDFabbr).
    ''' </summary>
    Public Function AggiornaCampiUnita(ByVal Unita As Integer, ByVal Pagina As String, ByVal Fabbricato As Integer) As Boolean
        Return CreaDomande(Unita, Pagina, Fabbricato)
    End Function

    Private Function CreaDomande(ByVal Unita As Integer, ByVal Pagina As String, ByVal Fabbr As Object) As Boolean
        Dim sql As String = "SELECT COUNT(*) FROM Anagrafica WHERE IDFabbricato <> 0 AND IDUnita = ? AND IDPagina = ?"
        If Fabbr IsNot DBNull.Value Then sql &= " AND IDFabbr = ?"
        Dim conta As New OleDb.OleDbCommand(sql, pconn)
        conta.Parameters.AddWithValue("@IDUnita", Unita)
        conta.Parameters.AddWithValue("@IDPagina", Pagina)
        If Fabbr IsNot DBNull.Value Then conta.Parameters.AddWithValue("@IDFabbr", Fabbr)
        If CInt(conta.ExecuteScalar()) <> 0 Then Return True

        Dim cmd As New OleDb.OleDbCommand("INSERT INTO Anagrafica (IDFabbricato, IDUnita, IDFabbr, IDPagina, Domanda) " &
                                          "SELECT 1, ?, ?, IDPagina, Domanda FROM Anagrafica WHERE IDFabbricato = 0 AND IDPagina = ? ORDER BY IDTabPagina", pconn)
        cmd.Parameters.AddWithValue("@IDUnita", Unita)
        cmd.Parameters.AddWithValue("@IDFabbr", Fabbr)
        cmd.Parameters.AddWithValue("@IDPagina", Pagina)
        Return cmd.ExecuteNonQuery() > 0
    End Function

    ''' <summary>
    ''' Riempie da capo la tabella Scadenze con i controlli (B_cont) e gli interventi (B_inma) delle schede
    ''' del progetto: data di inizio (la scadenza, oggi se manca o non è una data), data di fine (inizio più
    ''' la durata in giorni), durata e periodo in giorni (periodicità per cadenza; 0 a guasto o quando occorre).
    ''' </summary>
    Public Sub RiempiScadenze()
        Dim svuota As New OleDb.OleDbCommand("DELETE FROM Scadenze", pconn)
        svuota.ExecuteNonQuery()

        Dim da As New OleDb.OleDbDataAdapter("SELECT Schede.NomeSchede, Tab_Bottoni.IDBottoni, Tab_Bottoni.titolo, Tab_Bottoni.Scadenza, " &
                                             "Tab_Bottoni.Durata, Tab_Bottoni.Periodicita, Tab_Bottoni.Cadenza " &
                                             "FROM Schede INNER JOIN Tab_Bottoni ON Schede.IDSchede = Tab_Bottoni.IDSchede " &
                                             "WHERE Tab_Bottoni.IDBottoni = ? OR Tab_Bottoni.IDBottoni = ? " &
                                             "ORDER BY Schede.NomeSchede, Tab_Bottoni.titolo", pconn)
        da.SelectCommand.Parameters.AddWithValue("@Controllo", "B_cont")
        da.SelectCommand.Parameters.AddWithValue("@Intervento", "B_inma")
        Dim Bottoni As New DataTable
        da.Fill(Bottoni)

        For Each riga As DataRow In Bottoni.Rows
            Dim Inizio As Date = Today
            If IsDate(riga("Scadenza")) Then Inizio = CDate(riga("Scadenza"))
            Dim Durata As Integer = Val("" & riga("Durata"))
            Dim Giorni As Integer = 0
            Select Case "" & riga("Cadenza")
                Case "Giorni" : Giorni = 1
                Case "Settimane" : Giorni = 7
                Case "Mesi" : Giorni = 30
                Case "Anni" : Giorni = 365
            End Select

            Dim cmd As New OleDb.OleDbCommand("INSERT INTO Scadenze (NomeSchede, Controllo, Titolo, DataInizio, DataFine, Durata, Periodo) VALUES (?,?,?,?,?,?,?)", pconn)
            cmd.Parameters.AddWithValue("@NomeSchede", riga("NomeSchede"))
            cmd.Parameters.AddWithValue("@Controllo", If(riga("IDBottoni") = "B_cont", "Controllo", "Intervento"))
            cmd.Parameters.AddWithValue("@Titolo", riga("titolo"))
            cmd.Parameters.AddWithValue("@DataInizio", Inizio.ToShortDateString)
            cmd.Parameters.AddWithValue("@DataFine", Inizio.AddDays(Durata).ToShortDateString)
            cmd.Parameters.AddWithValue("@Durata", Durata)
            cmd.Parameters.AddWithValue("@Periodo", Val("" & riga("Periodicita")) * Giorni)
            cmd.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' Colonne dei dati generali: uguali nella tabella DatiGenerali del progetto ACR e in Fabbricati;
    ''' l'array del progetto le tiene in quest'ordine.
    ''' </summary>
    Private ReadOnly CampiDatiGenerali() As String = {"Topera", "Dopera", "citta", "via", "prov", "datacostru", "dataristru", "Studio"}

    ''' <summary>
    ''' Legge nell'array i dati generali del progetto ACR (prima riga della tabella DatiGenerali).
    ''' </summary>
    Public Sub Legge_DatiGeneraliAcr_new(ByVal NomeFile As String, ByRef arrayProgetto As Object())
        Dim conn As New OleDb.OleDbConnection(ConnIndice & NomeFile)
        conn.Open()
        Dim cmd As New OleDb.OleDbCommand("select * from DatiGenerali", conn)
        Dim reader As OleDb.OleDbDataReader = cmd.ExecuteReader
        If reader.Read() Then
            For i As Integer = 0 To CampiDatiGenerali.Length - 1
                arrayProgetto(i) = reader.Item(CampiDatiGenerali(i))
            Next
        End If
        reader.Close()
        conn.Close()
    End Sub

    ''' <summary>
    ''' Scrive i dati generali letti dal progetto ACR nella riga dell'opera (IDFabbricato 1) del progetto.
    ''' </summary>
    Public Sub RiempiFabbricati(ByVal arrayProgetto As Object())
        Dim cmd As New OleDb.OleDbCommand("UPDATE Fabbricati SET " & Join(CampiDatiGenerali, " = ?, ") & " = ? WHERE IDFabbricato = 1", pconn)
        For i As Integer = 0 To CampiDatiGenerali.Length - 1
            cmd.Parameters.AddWithValue("@" & CampiDatiGenerali(i), If(arrayProgetto(i), DBNull.Value))
        Next
        cmd.ExecuteNonQuery()
    End Sub
#End Region

End Module
