' Menu and toolbar handlers of the main MDI window that manage two Jet databases through OleDb:
' the project file named by NomeDataBase and held open on pconn, and the archive file named by
' NomeArchivio and held open on aconn. Each screen opens as an MDI child after its handler points
' the shared MyConn at the connection it should use. The archive list windows put MyConn back to
' pconn when they close. ChiudiDBProgetto is the common close path, used by the Save command, by
' backup and before a recent file is opened. Most toolbar buttons just forward to the matching
' menu handler.
Imports System.Data.OleDb

Partial Public Class MDIMaint
    Inherits System.Windows.Forms.Form

    'Procedura Chiude il Progetto MaintPro
    Private Sub ChiudiDBProgetto()
        ' In VB a String compared with = Nothing is also equal when it is empty, so this leaves
        ' both for no project and for the "" set by the delete command.
        If NomeDataBase = Nothing Then Exit Sub

        'backup campionamento
        CreaBackup()

        ' The recent list is saved and the menus are disabled while pconn is still open, before
        ' any tables are touched.
        moMRU.Save()
        DisattivaMenu()

        ' The same handler the Close All window command uses runs before table cleanup and before
        ' pconn closes.
        TSPChiudi_Click(TSPChiudi, New System.EventArgs)

        ' The name is tested again because the calls above run other handlers.
        If NomeDataBase <> "" Then
            ' Tables are cleared for every MiaVersione except 1.
            If MiaVersione <> 1 Then
                'cancella tabelle
                PulisciTabelle()
            End If

            'chiude il database
            If pconn.State = ConnectionState.Open Then pconn.Close()

            ' Lets pending window messages be processed once the connection is closed.
            Application.DoEvents()
        End If

        ' NomeDataBase goes back to Nothing here, unlike the delete command, which sets it to "".
        NomeDataBase = Nothing
        TSLProgetto.Text = Nothing
        ' Opera goes back to 0 with no project open; ControllaIDFabbricato sets it to the
        ' project's building 1 when one is opened.
        Opera = 0
        ' My_Trial_idpc is cleared both here and on delete, so no project identifier outlives a
        ' closed project.
        My_Trial_idpc = ""

    End Sub

    'Apre nuovo progetto
    Private Sub TSMFileNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileNew.Click
        ' With CheckFileExists off, the user can type the name of a file that does not exist yet
        ' and use it for a new project.
        Dim openFileDialog1 As New OpenFileDialog
        openFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        openFileDialog1.CheckFileExists = False
        openFileDialog1.Title = "Apri Nuovo Progetto"
        openFileDialog1.Filter = "File Dati (*.mnp)|*.mnp|Tutti i file (*.*)|*.*"

        If (openFileDialog1.ShowDialog(Me) = DialogResult.OK) Then

            NomeDataBase = openFileDialog1.FileName
            ' Guards against an empty name before MyPath is derived from it.
            If Len(NomeDataBase) = 0 Then Exit Sub

            ' MyPath is the folder with its trailing separator: for "C:\Dati\Casa.mnp" (16 chars)
            ' and SafeFileName "Casa.mnp" (8 chars), the left 8 chars give "C:\Dati\".
            MyPath = MyLeft(openFileDialog1.FileName, Len(openFileDialog1.FileName) - Len(openFileDialog1.SafeFileName))

            ApriNuovoProgetto()
        End If
        openFileDialog1 = Nothing

    End Sub

    'Apre Progetto Esistente
    Private Sub TSMFileOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileOpen.Click
        ' Unlike the new-project dialog, CheckFileExists keeps its default here, so only an
        ' existing file can be picked.
        Dim openFileDialog1 As New OpenFileDialog
        openFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        openFileDialog1.Title = "Apri Progetto Esistente"
        openFileDialog1.Filter = "File Dati (*.mnp)|*.mnp|Tutti i file (*.*)|*.*"

        If (openFileDialog1.ShowDialog(Me) = DialogResult.OK) Then

            NomeDataBase = openFileDialog1.FileName
            ' Same folder derivation as the new-project handler, done before ApriDataBase runs.
            MyPath = MyLeft(openFileDialog1.FileName, Len(openFileDialog1.FileName) - Len(openFileDialog1.SafeFileName))

            ApriDataBase()
            openFileDialog1 = Nothing

        End If

    End Sub

    'Cerca il progetto esistente
    Private Sub TSMFileCerca_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileCerca.Click

        ' ClassCerca.Main runs the search and leaves the chosen file in MioFile; Nothing or ""
        ' there means nothing was chosen.
        Dim Cerca As New ClassCerca
        Cerca.DefaultCaption = "Ricerca Progetti MaintPro"
        Cerca.DefaultExt = "*.mnp"
        Cerca.Main()
        If Cerca.MioFile <> Nothing Then
            ' Unlike the dialog and recent-file paths, MyPath is left as it was.
            NomeDataBase = Cerca.MioFile
            ApriDataBase()
        End If


    End Sub

    'chiude il progetto
    Private Sub TSMFileSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileSave.Click
        ' The Save command closes the project through ChiudiDBProgetto; no separate write happens
        ' here.
        ChiudiDBProgetto()
    End Sub

    'Salva Con Nome
    Private Sub TSMFileSaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileSaveAs.Click
        ' Stays Nothing when the dialog is cancelled, which makes the check further down skip the
        ' copy.
        Dim MyFileNuovo As String = Nothing

        Dim openFileDialog1 As New SaveFileDialog
        openFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        openFileDialog1.CheckFileExists = False
        openFileDialog1.Title = "Apri Nuovo Progetto"
        openFileDialog1.Filter = "File Dati (*.mnp)|*.mnp|Tutti i file (*.*)|*.*"

        If (openFileDialog1.ShowDialog(Me) = DialogResult.OK) Then

            'Controllo se contiene la stringa
            If Len(openFileDialog1.FileName) = 0 Then Exit Sub

            MyFileNuovo = openFileDialog1.FileName
        End If
        openFileDialog1 = Nothing

        ' pconn is closed so the file can be copied, then reopened on the original file; the
        ' session keeps working on the original, not on the new copy.
        If MyFileNuovo <> Nothing AndAlso MyFileNuovo <> NomeDataBase Then
            'chiude il database
            pconn.Close()

            'Copia Archivio attuale su Nuovo 
            FileCopy(NomeDataBase, MyFileNuovo)

            'Riapre Archivio attuale
            pconn.Open()

        End If

    End Sub

    'Chiude il database iniziale
    Private Sub TSMFileChiudiProgetto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileChiudiProgetto.Click
        ' Runs the form's Closed handler directly, with this form as sender.
        MDIMaint_Closed(Me, New System.EventArgs)
    End Sub

    'Cancella il database iniziale
    Private Sub TSMFileDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileDel.Click
        Dim Risposta As String

        ' Only an explicit No stops the deletion; Yes goes on.
        Risposta = MsgBox("Vuoi cancellare il Progetto corrente?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question)
        If Risposta = MsgBoxResult.No Then
            Exit Sub
        End If

        ' An empty name means no connection is closed, but the recent-file and backup steps below
        ' still run.
        If NomeDataBase <> "" Then
            'chiude il database
            pconn.Close()
        End If

        ' The recent list is changed, saved and loaded again before the menu entries are rebuilt
        ' from it by InserisciProgettiRecenti.
        moMRU.DelFile()
        moMRU.Save()
        moMRU.Load()
        InserisciProgettiRecenti()

        'cancello anche tutti i back-up
        Kill(MyPath & My_Nome_BK & "*.*")

        ' Setting "" rather than Nothing matters to the recent-file handlers: "" passes their
        ' IsNot Nothing test, and ChiudiDBProgetto then exits at its first line.
        NomeDataBase = ""
        Opera = 0
        My_Trial_idpc = ""
        DisattivaMenu()

    End Sub

    ' Procedura Stampa
    Private Sub TSMFilePrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFilePrint.Click

        ' Key_Stampe is read right after Verifica_Chiave. True means printing is refused with a
        ' message, and False opens the print window.
        Verifica_Chiave()

        If Not Key_Stampe Then
            ' My.Forms hands back the default instance, so repeated clicks reuse one window while
            ' it is alive.
            Dim Childform2 As frmStampe = My.Forms.frmStampe
            Childform2.MdiParent = Me
            ' m_ChildFormNumber only grows; no handler here decrements it when a child closes.
            m_ChildFormNumber = m_ChildFormNumber + 1
            Childform2.Show()
            Childform2.WindowState = FormWindowState.Normal
        Else
            MessageBox.Show("               Stampe non abilitate              " & vbNewLine &
                        vbNewLine & "             con questa chiave!            ", "MaintPro - Chiave di Protezione",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' After the refusal, the Close All handler also runs.
            TSPChiudi_Click(TSPChiudi, New System.EventArgs)
        End If

    End Sub

    'Procedura Apre documento Archivio di MaintPro
    Private Sub TSMFileArchivio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileArchivio.Click

        ' An archive already open is reloaded through its Save handler before another one is
        ' chosen.
        If NomeArchivio <> Nothing Then
            TSMFileSaveArchivio_Click(TSMFileSaveArchivio, New System.EventArgs)
        End If

        Dim openFileDialog1 As New OpenFileDialog
        openFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        openFileDialog1.Title = "Apri Archivio"
        openFileDialog1.Filter = "File Dati (*.mpd)|*.mpd|Tutti i file (*.*)|*.*"

        If (openFileDialog1.ShowDialog(Me) = DialogResult.OK) Then

            ' The name and status label are set before ApriArchivio, which opens the file under
            ' that name.
            NomeArchivio = openFileDialog1.FileName
            TSLArchivio.Text = NomeArchivio
            ApriArchivio()

        End If

    End Sub

    'chiude l'archivio di MaintPro
    Private Sub TSMFileSaveArchivio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileSaveArchivio.Click
        ' Close followed by Open reconnects aconn to the same archive file.
        If NomeArchivio <> Nothing Then
            'ricarica database 
            aconn.Close()
            aconn.Open()
        End If
    End Sub

    'salva con nome Archivio
    Private Sub TSMFileSaveAsArchivio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileSaveAsArchivio.Click
        ' Remains Nothing on cancel; here the copy is done inside the dialog branch, so cancel
        ' skips it directly.
        Dim MyFileNuovo As String = Nothing

        Dim openFileDialog1 As New SaveFileDialog
        openFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        openFileDialog1.CheckFileExists = False
        openFileDialog1.Title = "Apri Nuovo Progetto"
        openFileDialog1.Filter = "File Dati (*.mpd)|*.mpd|Tutti i file (*.*)|*.*"

        If (openFileDialog1.ShowDialog(Me) = DialogResult.OK) Then

            'Controllo se contiene la stringa
            If Len(openFileDialog1.FileName) = 0 Then Exit Sub

            MyFileNuovo = openFileDialog1.FileName

            ' aconn is closed during the copy and reopened on the original archive, not on the new
            ' copy.
            If MyFileNuovo <> NomeArchivio Then
                'chiude il database
                aconn.Close()

                'Copia Archivio attuale su Nuovo 
                FileCopy(NomeArchivio, MyFileNuovo)

                'Riapre Archivio attuale
                aconn.Open()

            End If

        End If
        openFileDialog1 = Nothing

    End Sub

    'apre documenti recenti
    Private Sub TSMFileMenu1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileMenu1.Click

        ' Any previous name, even "", sends control through ChiudiDBProgetto first, which does
        ' nothing when the name is empty.
        If NomeDataBase IsNot Nothing Then
            ChiudiDBProgetto()
        End If

        ' The recent-file caption carries three characters before the path, and dropping them
        ' leaves the path. MyPath then takes everything up to and including the last \ or /:
        ' InStrRev gives 8 for "C:\Dati\Casa.mnp", so MyPath is "C:\Dati\".
        NomeDataBase = MyRight(TSMFileMenu1.Text, Len(TSMFileMenu1.Text) - 3)
        MyPath = MyLeft(NomeDataBase, InStrRev(Replace(NomeDataBase, "/", "\"), "\"))

        ApriDataBase()

    End Sub

    ''' <summary>
    ''' Same steps as the first recent-file entry, reading this item's caption.
    ''' </summary>
    Private Sub TSMFileMenu2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileMenu2.Click

        If NomeDataBase IsNot Nothing Then
            ChiudiDBProgetto()
        End If

        NomeDataBase = MyRight(TSMFileMenu2.Text, Len(TSMFileMenu2.Text) - 3)
        MyPath = MyLeft(NomeDataBase, InStrRev(Replace(NomeDataBase, "/", "\"), "\"))

        ApriDataBase()

    End Sub

    ''' <summary>
    ''' Same steps as the first recent-file entry, for the third item.
    ''' </summary>
    Private Sub TSMFileMenu3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileMenu3.Click

        If NomeDataBase IsNot Nothing Then
            ChiudiDBProgetto()
        End If

        NomeDataBase = MyRight(TSMFileMenu3.Text, Len(TSMFileMenu3.Text) - 3)
        MyPath = MyLeft(NomeDataBase, InStrRev(Replace(NomeDataBase, "/", "\"), "\"))

        ApriDataBase()

    End Sub

    ''' <summary>
    ''' Same steps as the first recent-file entry, for the fourth item.
    ''' </summary>
    Private Sub TSMFileMenu4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileMenu4.Click

        If NomeDataBase IsNot Nothing Then
            ChiudiDBProgetto()
        End If

        NomeDataBase = MyRight(TSMFileMenu4.Text, Len(TSMFileMenu4.Text) - 3)
        MyPath = MyLeft(NomeDataBase, InStrRev(Replace(NomeDataBase, "/", "\"), "\"))

        ApriDataBase()

    End Sub

    'Esce da MaintPro
    Private Sub TSMFileExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFileExit.Click
        Me.Close()

    End Sub

    'Menu Modifica--------------------------------------------------------------------------------------------------

    Private Sub TSMModificaCut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMModificaCut.Click
        ' Falls back to this window when Form.ActiveForm is Nothing; GetSelectedText acts on that
        ' form's focused control with the verb given.
        GetSelectedText(If(ActiveForm, Me).ActiveControl, "cut")
    End Sub
    Private Sub TSMModificaCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMModificaCopy.Click
        GetSelectedText(If(ActiveForm, Me).ActiveControl, "copy")
    End Sub
    Private Sub TSMModificaPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMModificaPaste.Click
        GetSelectedText(If(ActiveForm, Me).ActiveControl, "paste")
    End Sub
    Private Sub TSMModificaSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMModificaSelectAll.Click
        GetSelectedText(If(ActiveForm, Me).ActiveControl, "all")
    End Sub

    'Menu Archivi--------------------------------------------------------------------------------------------------

    'Procedura Classi Requisiti
    Private Sub TSMArchiviClasseRequisiti_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMArchiviClasseRequisiti.Click
        ' Archive screens get aconn and project screens get pconn. MyConn is shared, so it goes
        ' back to the project when the list closes, as the index reads the project through it.
        MyConn = aconn
        Dim Childform2 As frmCLRequisiti = My.Forms.frmCLRequisiti
        ' The lambda is tied to the instance just fetched and resets MyConn however that window is
        ' closed.
        AddHandler Childform2.FormClosed, Sub() MyConn = pconn
        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        Childform2.WindowState = FormWindowState.Normal
    End Sub

    'Procedura Controlli
    Private Sub TSMArchiviControlli_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMArchiviControlli.Click
        MyConn = aconn
        Dim Childform2 As frmControlli = My.Forms.frmControlli
        ' Archive screen: MyConn goes to aconn and back to pconn on close, as for the requirement
        ' classes.
        AddHandler Childform2.FormClosed, Sub() MyConn = pconn
        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        Childform2.WindowState = FormWindowState.Normal
    End Sub

    'Procedura Ditte
    Private Sub TSMArchiviElencoDitte_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMArchiviElencoDitte.Click
        ' Archive screen: MyConn goes to aconn and back to pconn on close, as for the requirement
        ' classes.
        MyConn = aconn
        Dim Childform2 As frmDitte = My.Forms.frmDitte
        AddHandler Childform2.FormClosed, Sub() MyConn = pconn
        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        Childform2.WindowState = FormWindowState.Normal
    End Sub

    'Procedura Soggetti
    Private Sub TSMArchiviSoggetti_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMArchiviSoggetti.Click
        ' Though listed under the archive menu, this screen works on the project connection and
        ' needs no reset handler.
        MyConn = pconn
        ' my_person is set before the form is shown, so it is in place when the form loads.
        my_person = 2
        Dim Childform2 As frmTABSoggetti = My.Forms.frmTABSoggetti
        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        Childform2.WindowState = FormWindowState.Normal
    End Sub

    'Procedura Archivio
    Private Sub TSMArchiviArchivio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMArchiviArchivio.Click

        Verifica_Chiave()

        ' MyConn is not set here, so the window sees whichever connection MyConn last held.
        Dim Childform2 As Archivio = My.Forms.Archivio
        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        Childform2.WindowState = FormWindowState.Normal

    End Sub

    'Procedura Stampa Archivio
    Private Sub TSMArchiviStampa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMArchiviStampa.Click

        Verifica_Chiave()

        ' A new instance each click, unlike the My.Forms default instances, so several print
        ' windows can be open at once.
        Dim Childform2 As New frmStampaArc
        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        Childform2.WindowState = FormWindowState.Normal

    End Sub

    'Menu Anagrafica--------------------------------------------------------------------------------------------------

    'Procedura Dati Generali del Progetto
    Private Sub TSMAnagraficaDatiGenerali_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMAnagraficaDatiGenerali.Click
        ' Project screen: MyConn points at pconn.
        MyConn = pconn
        Dim Childform2 As frmGenerale = My.Forms.frmGenerale
        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        Childform2.WindowState = FormWindowState.Normal

    End Sub

    'Procedura Fabbricati del Progetto
    Private Sub TSMAnagraficaFabbricati_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMAnagraficaFabbricati.Click
        ' Project screen: MyConn points at pconn.
        MyConn = pconn
        Dim Childform2 As frmFabbricati = My.Forms.frmFabbricati
        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        Childform2.WindowState = FormWindowState.Normal
    End Sub


    'Menu Progetto--------------------------------------------------------------------------------------------------

    'Procedura Soggetti del Progetto
    Private Sub TSMProGestioneSoggetti_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMProGestioneSoggetti.Click
        ' Project screen: MyConn points at pconn.
        MyConn = pconn
        'Opera a 1 per la Gestione Soggetti
        Opera = 1
        Dim Childform2 As frmGesSoggetti = My.Forms.frmGesSoggetti
        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        Childform2.WindowState = FormWindowState.Normal
    End Sub

    'Procedura Indice del Progetto
    Private Sub TSMProIndice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMProIndice.Click

        Verifica_Chiave()

        ' Set after Verifica_Chiave and before the index window reads the project through MyConn.
        MyConn = pconn
        Dim Childform2 As Indice = My.Forms.Indice
        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        Childform2.WindowState = FormWindowState.Normal
    End Sub

    'Procedura Scadenze del Progetto
    Private Sub TSMProScadenze_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMProScadenze.Click

        ' MyConn is not set here, so the window works with whichever connection it last held.
        Dim Childform2 As frmScadenze = My.Forms.frmScadenze
        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        Childform2.WindowState = FormWindowState.Normal

    End Sub

    Private Sub TSMProGantt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMProGantt.Click
        ' The form is created before the project check, so it exists even when the handler leaves
        ' with the message.
        Dim Childform2 As New frmGantt
        Dim Rispo As Integer

        'Menu  > GANTT

        If NomeDataBase = "" Then
            MsgBox("Non è stato caricato il Progetto", MsgBoxStyle.Critical)
            Exit Sub
        Else
            fl_Gantt = True
            Rispo = 0

            TSPChiudi_Click(TSPChiudi, New System.EventArgs)

        End If

        ' Rispo is 0 on every path that reaches here, since the empty-project case exits first.
        If Rispo = 0 Then

            ' The Gantt form gets no MdiParent, so it opens as a separate top-level window.
            With Childform2
                .Show()
                .WindowState = FormWindowState.Normal
                ' fl_Gantt is read after the Close All call above. When True, the control is
                ' maximised and brought forward; when False, the reference is dropped instead.
                If fl_Gantt Then

                    .OLEGANT.Massimizza()
                    .OLEGANT.Finestra_in_Primopiano()

                Else
                    'Cancella OCX
                    .OLEGANT = Nothing
                End If
            End With
            Childform2 = Nothing

        End If

    End Sub

    'Menu Strumenti--------------------------------------------------------------------------------------------------

    'Crea un file compattato del progetto
    Private Sub TSMUtilityBackup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMUtilityBackup.Click

        ' flag_zip is the only difference from the restore call, which passes the same three
        ' arguments: True here, False there.
        flag_zip = True

        ' The project is closed through the Save handler before UtilityBackup runs.
        TSMFileSave_Click(TSMFileSave, New System.EventArgs)
        UtilityBackup(My_Path_BK, "mnp", My_Nome_BK)

    End Sub

    'Decompatta un progetto da file compattato
    Private Sub TSMUtilityRestore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMUtilityRestore.Click

        flag_zip = False

        Dim openFileDialog1 As New OpenFileDialog
        openFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        openFileDialog1.Title = "Apri Progetto Da decompattare"
        openFileDialog1.Filter = "File Dati (*.zip)|*.zip;*.ZIP"

        If (openFileDialog1.ShowDialog(Me) = DialogResult.OK) Then

            Dim MyPathZip As String
            Dim MyZipFile As String

            ' For "D:\Bk\Casa.zip", SafeFileName "Casa.zip" gives MyPathZip "D:\Bk\".
            MyPathZip = MyLeft(openFileDialog1.FileName, Len(openFileDialog1.FileName) - Len(openFileDialog1.SafeFileName))
            ' Drops the last 4 characters, the ".zip" the filter asks for, so "Casa.zip" becomes
            ' "Casa".
            MyZipFile = MyLeft(openFileDialog1.SafeFileName, Len(openFileDialog1.SafeFileName) - 4)

            ' These shared values stay set, so later backups and the backup cleanup in the delete
            ' command use this folder and name.
            My_Path_BK = MyPathZip
            My_Nome_BK = MyZipFile

            UtilityBackup(My_Path_BK, "mnp", My_Nome_BK)
        End If
        openFileDialog1 = Nothing

    End Sub

    'Compatta l'Archivio di MaintPro
    Private Sub TSMUtilityCompattaArchivio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMUtilityCompattaArchivio.Click
        Dim Risposta As String

        ' Also true when NomeArchivio is Nothing, since String = "" treats Nothing as empty.
        If NomeArchivio = "" Then
            MsgBox("Non è stato caricato l'Archivio", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Only an explicit No stops the compaction.
        Risposta = MsgBox("Vuoi procedere con la compattazione?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question)
        If Risposta = MsgBoxResult.No Then
            Exit Sub
        End If

        CompattaArchivio()
        MsgBox("Archivio compattato, premere 'OK' per proseguire")

    End Sub

    'Compatta il Progetto Corrente
    Private Sub TSMUtilityCompattaProgetto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMUtilityCompattaProgetto.Click
        ' Runs the JRO Jet engine's compaction on the project file.
        Dim TDLayer1 As New JRO.JetEngine
        Dim MyFileG As String

        If NomeDataBase = "" Then
            MsgBox("Non è stato caricato il Progetto", MsgBoxStyle.Critical)
            Exit Sub
        Else
            'chiude il database
            pconn.Close()

            ' The original is copied to the _Old.bkm file and then deleted, because
            ' CompactDatabase writes a new file and the target name must be free.
            MyFileG = MyPath & My_NameFile & "_Old.bkm"
            FileCopy(NomeDataBase, MyFileG)
            Kill(NomeDataBase)

            ' The bar is shown during compaction and hidden after; nothing in this handler
            ' advances its Value.
            With TSProgressBar
                .Visible = True
                .Value = 1
                .Step = 1
                .Minimum = 1
                .Maximum = 100
            End With


            ' ConnIndice is the connection-string prefix that, followed by a file path, forms a
            ' full connection string; the compacted database comes back under the original name.
            TDLayer1.CompactDatabase(ConnIndice & MyFileG, ConnIndice & NomeDataBase)

            'Connessione al database
            pconn = New OleDbConnection(ConnIndice & NomeDataBase)
            ' pconn is now a new object. MyConn keeps the one it was last given until a menu
            ' handler opens a form or a list window closes, and both reassign it from pconn.
            pconn.Open()

            ' Only the local name is cleared; the _Old.bkm file stays on disk.
            MyFileG = ""

            TSProgressBar.Visible = False
            MsgBox("Progetto compattato, premere 'OK' per proseguire")

        End If

    End Sub

    'conessione collegamento 
    Private Sub TSMUtilityCollegaACR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMUtilityCollegaACR.Click


    End Sub

    'Procedura per l'Import da ACR
    Private Sub TSMUtilityImportaDaACR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMUtilityImportaDaACR.Click

        'Carica PathAcr e ProgettoAcr dal file ini
        PathAcr = LeggeFileIni("PathAcr")
        ' Both ini values are loaded before the archive check, so they are refreshed even when the
        ' import stops there.
        ProgettoAcr = LeggeFileIni("ProgettoAcr")

        If NomeArchivio = "" Then
            MsgBox("Non è stato scelto l'Archivio di MaintPro!", MsgBoxStyle.Information)
            Exit Sub
        End If


        ' Runs the Close All handler before the import window opens.
        TSPChiudi_Click(TSPChiudi, New System.EventArgs)
        Dim Childform2 As New frmACRLegge
        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        Childform2.WindowState = FormWindowState.Normal
    End Sub

    'Procedura per l'Import da CDS
    Private Sub TSMUtilityImportaDaCDS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMUtilityImportaDaCDS.Click

        ' Closes through the form's Closed handler before the import starts.
        TSMFileChiudiProgetto_Click(TSMFileChiudiProgetto, New System.EventArgs)


        ' flInputdaCDS is set before LeggiCDS, and flstampa_CDS is cleared only after it returns.
        flInputdaCDS = True
        LeggiCDS()
        flstampa_CDS = False


    End Sub

    'import da Revit
    Private Sub TSMUtilityImportaDaRevit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMUtilityImportaDaRevit.Click

        If NomeArchivio = "" Then
            MsgBox("Non è stato scelto l'Archivio di MaintPro!", MsgBoxStyle.Information)
            Exit Sub
        End If

        TSPChiudi_Click(TSPChiudi, New System.EventArgs)

        Dim Childform2 As New frmACRLegge_ELE
        ' fl_Keynote is set before Show, so it is already True when the form loads.
        fl_Keynote = True

        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        ' Show followed by Hide lets the form load and run while it stays hidden.
        Childform2.Hide()
        Childform2.WindowState = FormWindowState.Normal
    End Sub


    'menu Finestra--------------------------------------------------------------------------------------------------

    Private Sub TSMViewToolBar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMViewToolBar.Click
        ' Visibility follows the item's Checked state as it stands when Click fires.
        ToolStrip.Visible = TSMViewToolBar.Checked
    End Sub

    Private Sub TSMViewStatusBar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMViewStatusBar.Click
        StatusStrip.Visible = TSMViewStatusBar.Checked
    End Sub

    Private Sub TSMFinestreCascade_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFinestreCascade.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub TSMFinestreTileVertical_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFinestreTileVertical.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub TSMFinestreTileHorizontal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFinestreTileHorizontal.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    ''' <summary>
    ''' Forwards to the toolbar close handler that other commands here also call.
    ''' </summary>
    Private Sub TSMFinestreCloseAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMFinestreCloseAll.Click
        TSPChiudi_Click(TSPChiudi, New System.EventArgs)
    End Sub

    'menu Aiuto--------------------------------------------------------------------------------------------------

    'Carico il Manuale
    Private Sub TSMHelpManuale_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMHelpManuale.Click

        ' Not an MDI child: the form is shown so it loads, then hidden at once.
        Dim Childform2 As New frmPDFLancia
        Childform2.Show()
        Childform2.Hide()

    End Sub


    Private Sub TSMHelpInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSMHelpInfo.Click
        ' Default instance from My.Forms, reused while it is alive.
        Dim Childform2 As frmAbout = My.Forms.frmAbout
        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        Childform2.WindowState = FormWindowState.Normal
    End Sub


    'Eventi della Toolbar------------------------------------------------------------------------------------

    Private Sub TSPNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPNew.Click
        ' Forwards with the menu item as sender, so the menu handler runs unchanged.
        TSMFileNew_Click(TSMFileNew, New System.EventArgs)
    End Sub


    Private Sub TSPOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPOpen.Click
        TSMFileOpen_Click(TSMFileOpen, New System.EventArgs)
    End Sub

    Private Sub TSPCerca_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPCerca.Click
        TSMFileCerca_Click(TSMFileCerca, New System.EventArgs)
    End Sub

    Private Sub TSPSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPSave.Click
        TSMFileSave_Click(TSMFileSave, New System.EventArgs)
    End Sub
    Private Sub TSPSalvaNome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPSalvaNome.Click
        TSMFileSaveAs_Click(TSMFileSaveAs, New System.EventArgs)
    End Sub

    Private Sub TSPPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPPrint.Click
        TSMFilePrint_Click(TSMFilePrint, New System.EventArgs)

    End Sub

    Private Sub TSPTaglia_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPTaglia.Click
        TSMModificaCut_Click(TSMModificaCut, New System.EventArgs)
    End Sub

    Private Sub TSPCopia_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPCopia.Click
        TSMModificaCopy_Click(TSMModificaCopy, New System.EventArgs)
    End Sub

    Private Sub TSPIncolla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPIncolla.Click
        TSMModificaPaste_Click(TSMModificaPaste, New System.EventArgs)
    End Sub

    Private Sub TSPArchivio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPArchivio.Click
        TSMArchiviArchivio_Click(TSMArchiviArchivio, New System.EventArgs)
    End Sub

    Private Sub TSPDatiGen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPDatiGen.Click
        TSMAnagraficaDatiGenerali_Click(TSMAnagraficaDatiGenerali, New System.EventArgs)
    End Sub

    Private Sub TSPFabbricati_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPFabbricati.Click
        TSMAnagraficaFabbricati_Click(TSMAnagraficaFabbricati, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Repeats the body of the project-subjects menu handler instead of forwarding to it, so both
    ''' must be changed together.
    ''' </summary>
    Private Sub TSPSoggetti_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPSoggetti.Click
        MyConn = pconn
        'Opera a 1 per la Gestione Soggetti
        Opera = 1
        Dim Childform2 As frmGesSoggetti = My.Forms.frmGesSoggetti
        Childform2.MdiParent = Me
        m_ChildFormNumber = m_ChildFormNumber + 1
        Childform2.Show()
        Childform2.WindowState = FormWindowState.Normal
    End Sub

    Private Sub TSPIndice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPIndice.Click
        TSMProIndice_Click(TSMProIndice, New System.EventArgs)
    End Sub

    Private Sub TSPScadenze_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPScadenze.Click
        TSMProScadenze_Click(TSMProScadenze, New System.EventArgs)
    End Sub

    Private Sub TSPGantt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPGantt.Click
        TSMProGantt_Click(TSMProGantt, New System.EventArgs)
    End Sub


    Private Sub TSPImportaDaACR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPImportaDaACR.Click
        TSMUtilityImportaDaACR_Click(TSMUtilityImportaDaACR, New System.EventArgs)
    End Sub

    Private Sub TSPImportaDaCDS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPImportaDaCDS.Click
        TSMUtilityImportaDaCDS_Click(TSMUtilityImportaDaCDS, New System.EventArgs)

    End Sub

    Private Sub TSPImportaDaRevit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSPImportaDaRevit.Click
        ' Forwards to the Revit import handler.
        TSMUtilityImportaDaRevit_Click(TSMUtilityImportaDaACR, New System.EventArgs)
    End Sub

End Class
