' Handles the main MDI window's startup and shutdown. On load it sizes the window to the screen,
' puts the menus in their no-project state and runs the key check through Main. It then reloads
' the recent-files list, reopens the last archive and opens any file given on the command line.
' Opening an archive or a project fills shared fields (connections, paths, names) that other parts
' of the class read, and opening a project turns the menus on through AttivaMenu. On close, the
' child windows are closed before the recent list is saved and the project is closed.
Imports Microsoft.VisualBasic

Imports System.Drawing.Printing
Imports System.IO
Imports System.IO.Path
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic

Partial Public Class MDIMaint
    Inherits System.Windows.Forms.Form


    ' ------------------------------------------------------ MAIN ------------------------------------------------------
    ' Si parte da qui
    Public Sub Main()

        '------------------------------------------------------------------------------------------------------
        ' Verifica la Key WpLock (se presente) o del Bit4
        '------------------------------------------------------------------------------------------------------
        Try
            ' Any error from the key check is shown as a message and then swallowed, so startup
            ' goes on with whatever values the key flags hold.
            Verifica_Chiave()
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        '------------------------------------------------------------------------------------------------------
        ' Disabilita Stampe se non presente la WpLock
        '------------------------------------------------------------------------------------------------------
        If Key_Bit = False And Key_Stampe = False And Not My_Trial Then
            ' Demo branch, reached only when both key flags are false and the trial flag is off.
            ' The two warnings appear one after the other, and AttivaMenu later keeps printing
            ' disabled for this same flag combination.
            Dim MyWarningWP, MyWarningStampe As String
            '
            MyWarningWP = "               CHIAVE NON COLLEGATA!              " + vbCrLf
            MyWarningWP = MyWarningWP + vbCrLf + "PROCEDURA IN VERSIONE DIMOSTRATIVA"
            MyWarningWP = MyWarningWP + vbCrLf + "                (Max 20 articoli nell'Indice)"
            '
            MyWarningStampe = "    STAMPE NON ABILITATE    " + vbCrLf
            '
            MessageBox.Show(MyWarningWP, "MaintPro - Chiave di Protezione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            MessageBox.Show(MyWarningStampe, "MaintPro - Chiave di Protezione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' Visualizza Utenza
            If My_Trial Then
                ' In trial mode Key_Utente is appended to the text, so the message shows whatever
                ' label that field holds.
                Dim MyWarningWP As String
                '
                MyWarningWP = "               CHIAVE NON COLLEGATA!              " + vbCrLf
                MyWarningWP = MyWarningWP + vbCrLf + "PROCEDURA IN VERSIONE " + Key_Utente
                '
                MessageBox.Show(MyWarningWP, "MaintPro - Chiave di Protezione")
            End If
        End If
        '------------------------------------------------------------------------------------------------------

        '------------------------------------------------------------------------------------------------------
        ' cancella la clipboard
        '------------------------------------------------------------------------------------------------------
        Clipboard.Clear()
        '------------------------------------------------------------------------------------------------------

        '------------------------------------------------------------------------------------------------------
        ' cancella files temporanei
        '------------------------------------------------------------------------------------------------------
        Try
            Dim TempPath As String
            ' AppPath is joined directly to the folder name, so it must already end with a
            ' separator for the pattern to point inside the application folder.
            TempPath = AppPath + "Temp\work*.*"

            ' Dir returns the first matching name or an empty string, so Kill runs only when at
            ' least one work file exists. Kill with a wildcard deletes every match, and any error,
            ' such as a locked file, is ignored.
            If Dir(TempPath) <> "" Then
                Kill(TempPath)
            End If
        Catch ex As Exception

        End Try


    End Sub
    ' ------------------------------------------------------ FINE MAIN -------------------------------------------------

    ' ------------------------------------------------------ FORM LOAD -------------------------------------------------
    Private Sub MDIMaint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '----------------------------------------------------------------------------------------------------------------
        ' AUTORESIZE ICONS secondo lo schermo (min 0.6125)
        '----------------------------------------------------------------------------------------------------------------
        Dim rapporto As Double
        ' ScaleForm returns a scale ratio, and only a ratio above 2.0 switches toolbar and menu
        ' icons to 40 pixels. For example, 2.5 gives 40x40, while 1.5 keeps the designer size.
        rapporto = ScaleForm(Me)
        If rapporto > 2.0 Then
            ToolStrip.ImageScalingSize = New System.Drawing.Size(40, 40)
            MenuStrip.ImageScalingSize = New System.Drawing.Size(40, 40)
        End If
        ' The window takes 80% of the current screen and is offset by 10% on each axis. For
        ' example, a 1920x1080 screen gives a 1536x864 window placed at (192,108).
        Me.Width = CInt(CurrentScreenWidth * 0.8)
        Me.Height = CInt(CurrentScreenHeight * 0.8)
        Me.Location = New Point(CInt(CurrentScreenWidth * 0.1), CInt(CurrentScreenHeight * 0.1))
        Me.StartPosition = FormStartPosition.WindowsDefaultLocation
        '----------------------------------------------------------------------------------------------------------------
        DisattivaMenu()

        ' Collega ACR disabilitato
        TSMUtilityCollegaACR.Visible = False

        ' Pulisce scritta stato
        TSSLabel.Text = Nothing

        'Verifica della Chiave
        Main()

        'most recently used files manager
        moMRU.MaxFileCount = 4
        ' The list is capped at four entries, matching the four file menu items that
        ' InserisciProgettiRecenti fills.
        moMRU.Load()

        ' Nasconde Archivio
        TSMenuArchivi.Visible = False
        TSMUtilityCompattaArchivio.Enabled = False
        TSPArchivio.Enabled = False

        'carica Archivio e Database
        NomeArchivio = LeggeFileIni("PathArchivio")
        ' Dir returns an empty string for a missing file, and in VB an empty string compares equal
        ' to Nothing. A stale path from the ini file is therefore cleared and ApriArchivio is
        ' skipped.
        If Dir(NomeArchivio) = Nothing Then
            NomeArchivio = Nothing
        End If

        If NomeArchivio <> Nothing Then
            ApriArchivio()
        End If

        InserisciProgettiRecenti()

        Dim miaVersione As String = Nothing

        ' If the libraries are missing, the form closes and Exit Sub skips command-line handling
        ' entirely.
        If Not STSInstalled("LIBRERIE STS", miaVersione) Then
            Dim MyWarning As String
            '
            MyWarning = "    Librerie STS non Installate!" + vbCrLf
            MyWarning = MyWarning + vbCrLf + "Installare le Librerie STS 2023 e" + vbCrLf + "    Riavviare MaintPro"
            MessageBox.Show(MyWarning, "MaintPro - Verifica Librerie", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
            Exit Sub
        End If

        ' The whole command line is treated as one path with its quotes removed, so only a single
        ' file argument is expected.
        If Command() <> Nothing Then

            TipoFileCDS = MyRight(Replace(Command(), """", ""), 3)
            NomeInputCDS = Replace(Command(), """", "")
            ' The extension test is case-insensitive. For example, "C:\p\casa.mnp" opens as a
            ' project, while any other extension goes to LeggiCDS with the print flag set and the
            ' background image removed.
            If MyRight(UCase(NomeInputCDS), 3) = "MNP" Then
                NomeDataBase = NomeInputCDS
                ApriDataBase()
            Else
                flInputdaCDS = False
                LeggiCDS()
                flstampa_CDS = True
                Me.BackgroundImage = Nothing

            End If
        End If

    End Sub
    ' ------------------------------------------------------ END FORM LOAD ---------------------------------------------

    ' ------------------------------------------------------ FORM CLOSED -----------------------------------------------
    Private Sub MDIMaint_Closed(sender As Object, e As EventArgs) Handles Me.Closed

        ' Chiude le finestre aperte
        For Each miaMDI As Form In Me.MdiChildren
            ' Child windows are closed first, so they shut down while the project connection is
            ' still open.
            miaMDI.Close()
        Next
        ' Salva MRU
        moMRU.Save()
        ' Chiude Archivi
        ChiudiDBProgetto()
    End Sub
    ' ------------------------------------------------------ END FORM CLOSED -------------------------------------------

    ' ------------------------------------------------------ FUNZIONI --------------------------------------------------
    Private Sub InserisciProgettiRecenti()

        ' Nasconde i files
        TSMFileMenu1.Visible = False
        ' All four items are hidden first, so entries that have dropped off the list do not stay
        ' visible from an earlier call.
        TSMFileMenu2.Visible = False
        TSMFileMenu3.Visible = False
        TSMFileMenu4.Visible = False

        ' aggiornmanento MRU_LIST
        If NomeDataBase <> Nothing Then
            Dim fexist As String = Dir(NomeDataBase)
        End If
        Dim pos As Long
        ' The array has indices 0 to 4. Index 0 is unused, so slot n maps directly to menu item n.
        ' Entries whose file no longer exists stay Nothing, and their item stays hidden.
        Dim MRU_List(4) As String
        For pos = 1 To moMRU.FileCount
            If moMRU.FileExists(pos) Then
                MRU_List(CInt(pos)) = moMRU.MenuCaption(pos)
            End If
        Next pos

        ' Apertura files recenti
        ' File1
        With TSMFileMenu1
            ' For example, caption "casa.mnp" in slot 1 becomes the menu text "1) casa.mnp".
            If MRU_List(1) <> Nothing Then
                .Text = "1) " + MRU_List(1)
                .Visible = True
            End If
        End With

        ' File2
        With TSMFileMenu2
            If MRU_List(2) <> Nothing Then
                .Text = "2) " + MRU_List(2)
                .Visible = True
            End If
        End With

        ' File3
        With TSMFileMenu3
            If MRU_List(3) <> Nothing Then
                .Text = "3) " + MRU_List(3)
                .Visible = True
            End If
        End With

        ' File4
        With TSMFileMenu4
            If MRU_List(4) <> Nothing Then
                .Text = "4) " + MRU_List(4)
                .Visible = True
            End If
        End With

    End Sub

    ''' <summary>
    ''' Sets the menus for the state with no project open. The archive and project labels are hidden
    ''' only when their name field is empty, and file, edit and project commands are disabled or
    ''' hidden. Restore is the one utility left enabled, and AttivaMenu reverses every setting.
    ''' </summary>
    Private Sub DisattivaMenu()

        If NomeArchivio = Nothing Then
            TSLArchivio.Visible = False
        End If
        If NomeDataBase = Nothing Then
            TSLProgetto.Visible = False
        End If

        ' Housekeeping files
        With TSMFileSave
            .Enabled = False
        End With

        With TSMFileSaveAs
            .Enabled = False
        End With

        With TSMFileChiudiProgetto
            .Enabled = False
        End With

        With TSMFileDel
            .Enabled = False
        End With

        With TSMFilePrint
            .Enabled = False
        End With

        ' Menu Nascosti
        With TSMenuEdit
            .Visible = False
        End With

        With TSMenuAnagrafica
            .Visible = False
        End With

        With TSMenuProgetto
            .Visible = False
        End With

        ' Menu Archivi
        With TSMArchiviSoggetti
            .Enabled = False
        End With

        'Utility
        With TSMUtilityBackup
            .Enabled = False
        End With

        ' Restore is available only while no project is open, since AttivaMenu disables it.
        With TSMUtilityRestore
            .Enabled = True
        End With

        With TSMUtilityCompattaProgetto
            .Enabled = False
        End With

        With TSMUtilityImportaDaACR
            .Enabled = False
        End With

        With TSMUtilityImportaDaRevit
            .Enabled = False
        End With

        ' TSP
        With TSPSave
            .Enabled = False
        End With

        With TSPSalvaNome
            .Enabled = False
        End With

        With TSPPrint
            .Enabled = False
        End With

        With TSPTaglia
            .Enabled = False
        End With

        With TSPCopia
            .Enabled = False
        End With

        With TSPIncolla
            .Enabled = False
        End With

        With TSPDatiGen
            .Enabled = False
        End With

        With TSPFabbricati
            .Enabled = False
        End With

        With TSPSoggetti
            .Enabled = False
        End With

        With TSPIndice
            .Enabled = False
        End With

        With TSPScadenze
            .Enabled = False
        End With

        With TSPGantt
            .Enabled = False
        End With

        With TSPImportaDaACR
            .Enabled = False
        End With

        With TSPImportaDaCDS
            .Enabled = False
        End With

        With TSPImportaDaRevit
            .Enabled = False
        End With

    End Sub

    ''' <summary>
    ''' Mirror of DisattivaMenu for an open project, except that the print items follow the key
    ''' flags instead of being simply enabled.
    ''' </summary>
    Private Sub AttivaMenu()

        ' Housekeeping files
        With TSMFileSave
            .Enabled = True
        End With

        With TSMFileSaveAs
            .Enabled = True
        End With

        With TSMFileChiudiProgetto
            .Enabled = True
        End With

        With TSMFileDel
            .Enabled = True
        End With

        ' Printing is enabled when either flag is true. ApriDataBase then disables it again
        ' whenever Key_Stampe is true, so after a project opens it stays on only when Key_Bit is
        ' true and Key_Stampe is false.
        If Not Key_Bit And Not Key_Stampe Then
            TSMFilePrint.Enabled = False
        Else
            TSMFilePrint.Enabled = True
        End If
        '

        ' Menu Nascosti
        With TSMenuEdit
            .Visible = True
        End With

        With TSMenuAnagrafica
            .Visible = True
        End With

        With TSMenuProgetto
            .Visible = True
        End With

        ' Menu Archivi
        With TSMArchiviSoggetti
            .Enabled = True
        End With

        ' Utility
        With TSMUtilityBackup
            .Enabled = True
        End With

        With TSMUtilityCompattaProgetto
            .Enabled = True
        End With
        ' Restore is disabled while a project is open.
        With TSMUtilityRestore
            .Enabled = False
        End With
        With TSMUtilityImportaDaACR
            .Enabled = True
        End With

        With TSMUtilityImportaDaRevit
            .Enabled = True
        End With

        ' TSP
        With TSPSave
            .Enabled = True
        End With

        With TSPSalvaNome
            .Enabled = True
        End With

        If Not Key_Bit And Not Key_Stampe Then
            TSPPrint.Enabled = False
        Else
            TSPPrint.Enabled = True
        End If

        With TSPTaglia
            .Enabled = True
        End With

        With TSPCopia
            .Enabled = True
        End With

        With TSPIncolla
            .Enabled = True
        End With

        With TSPDatiGen
            .Enabled = True
        End With

        With TSPFabbricati
            .Enabled = True
        End With

        With TSPSoggetti
            .Enabled = True
        End With

        With TSPIndice
            .Enabled = True
        End With

        With TSPScadenze
            .Enabled = True
        End With

        With TSPGantt
            .Enabled = True
        End With

        With TSPImportaDaACR
            .Enabled = True
        End With

        With TSPImportaDaCDS
            .Enabled = True
        End With
        With TSPImportaDaRevit
            .Enabled = True
        End With

    End Sub

    ''' <summary>
    ''' Opens the archive named in NomeArchivio. First it takes the folder up to the last separator;
    ''' for example, "D:\dati\arch.mdb" gives "D:\dati\". Slashes are normalised only for the
    ''' search, and since Replace keeps the length, the position still applies to the original
    ''' string.
    ''' </summary>
    Private Sub ApriArchivio()
        ' Path Archivio
        MyPathArchivio = MyLeft(NomeArchivio, InStrRev(Replace(NomeArchivio, "/", "\"), "\"))

        ' The path is saved to the ini file, which is the value that MDIMaint_Load reads back on
        ' the next start.
        ScriveFileIni("PathArchivio", NomeArchivio)

        ' ConnIndice is a connection string prefix to which the file path is appended. The same
        ' prefix is used for project databases and for compacting.
        aconn = New OleDb.OleDbConnection(ConnIndice + NomeArchivio)
        aconn.Open()

        'Status Bar
        With TSLArchivio
            .Text = NomeArchivio.ToString
            .Visible = True
        End With
        TSProgressBar.Visible = False
        TSPArchivio.Enabled = True



        ' Mostra Archivio
        TSMenuArchivi.Visible = True
        TSMUtilityCompattaArchivio.Enabled = True

        ' The archive is compacted every time it opens. CompattaArchivio closes aconn and reopens
        ' it, so aconn is open again when this method returns.
        CompattaArchivio()
    End Sub

    Private Sub ApriDataBase()

        ' Apertura Database
        pconn = New OleDb.OleDbConnection(ConnIndice + NomeDataBase)
        ' The connection is opened before the version check, because the check and the conversion
        ' run after it.
        pconn.Open()

        ' Verifiche preliminari
        If Not ControllaVersione() Then
            ' When the check fails, only version 5 projects are converted. For any other version,
            ' or a failed conversion, the method stops before the menus are activated or the file
            ' is added to the recent list.
            If MiaVersione = 5 Then
                If Not ConvertiProgettoDaVersione5() Then Exit Sub
            Else
                Exit Sub
            End If
        End If

        'Status Bar
        With TSLProgetto
            .Text = NomeDataBase.ToString
            .Visible = True
        End With

        ' STATUS e MENU
        AttivaMenu()

        ' Inserimento programmi recenti
        moMRU.AddFile(NomeDataBase)
        ' The project is added to the recent list before the menu is rebuilt, so it appears at
        ' once.
        InserisciProgettiRecenti()

        ' Key_Stampe overrides AttivaMenu here and turns both print items off even though
        ' AttivaMenu enabled them.
        If Key_Stampe Then
            MsgBox("    STAMPE NON ABILITATE    " + vbCrLf + vbCrLf + "     CON QUESTA CHIAVE!     ", MsgBoxStyle.Exclamation, "Chiave di Protezione")
            TSMFilePrint.Enabled = False
            TSPPrint.Enabled = False
        End If

        If NomeDataBase <> Nothing Then
            Dim name As String
            ' backup
            My_File_BK = MyRight(NomeDataBase, Len(NomeDataBase) - InStrRev(Replace(NomeDataBase, "/", "\"), "\"))
            ' Splits the path into a folder and a base name. For example, "C:\prj\casa.mnp" gives
            ' file "casa.mnp", folder "C:\prj\" and base "casa". The base stops at the first dot,
            ' so "casa.v2.mnp" also gives "casa".
            My_Path_BK = MyLeft(NomeDataBase, InStrRev(Replace(NomeDataBase, "/", "\"), "\"))
            MyPath = My_Path_BK
            My_Nome_BK = MyLeft(My_File_BK, InStr(My_File_BK, ".") - 1)
            ' stampe
            name = MyRight(NomeDataBase, Len(NomeDataBase) - InStrRev(Replace(NomeDataBase, "/", "\"), "\"))
            Opera_Stampa = MyLeft(name, InStr(name, ".") - 1)
            My_NameFile = My_Nome_BK
        End If

        ' The base name from the step above is passed on, so this call depends on that split
        ' having run.
        ControllaIDFabbricato(My_NameFile)

        ' una volta aperto il database verifica della chiave
        Verifica_Chiave()

        ' The anagraphic data is filled in only after the key is checked again.
        RiempiAnagrafica()

        ' The sub check runs only when an archive is open as well as the project.
        If NomeArchivio <> Nothing Then
            VerificaSubVuoto()
        End If

    End Sub

    ''' <summary>
    ''' Compacts the archive. It closes the connection, copies the file to archivio.bka in the same
    ''' folder and deletes the original, then compacts the copy back under the original name and
    ''' reopens aconn. The original is deleted first because Jet compaction fails if the target file
    ''' already exists. The .bka copy stays on disk, since clearing Name_bk only empties the
    ''' variable.
    ''' </summary>
    Private Sub CompattaArchivio()

        Dim MyA As Type

        Dim dbe As JRO.JetEngine
        Dim Name_bk As String

        dbe = New JRO.JetEngine

        aconn.Close()

        Name_bk = MyPathArchivio + "archivio.bka"
        FileSystem.FileCopy(NomeArchivio, Name_bk)
        FileSystem.Kill(NomeArchivio)

        dbe.CompactDatabase(ConnIndice + Name_bk, ConnIndice + NomeArchivio)
        aconn = New OleDb.OleDbConnection(ConnIndice + NomeArchivio)
        aconn.Open()

        Name_bk = ""

    End Sub
    ' ------------------------------------------------------ END FUNZIONI ----------------------------------------------

    ' ------------------------------------------------------ FORM DEBUG ------------------------------------------------
    Private Sub ApriNuovoProgetto()

        ' Creates a project by copying the template default.set over the path in NomeDataBase and
        ' then opening it. The caller must set NomeDataBase first; when it is empty nothing
        ' happens, and an existing file at that path is overwritten.
        Dim prog_from, prog_to As String

        prog_from = AppPath + "template\default.set"
        prog_to = NomeDataBase

        If NomeDataBase <> Nothing Then
            FileSystem.FileCopy(prog_from, prog_to)
            ApriDataBase()
        End If

    End Sub

    ' ------------------------------------------------------ ARCHIVIO --------------------------------------------------

End Class
