''' <summary>
''' Lets the user pick an ACR project file (.pdb), checks that it exists, stores its folder and file
''' name in the ini file, and on confirmation replaces the current database with the default
''' template before importing. Load reads the last path from the ini file. The open, search and
''' double-click handlers split the chosen file into PathAcr (folder with trailing backslash) and
''' ProgettoAcr (file name), and Verifica_PathACR validates and saves that pair. TSBAvanti reopens
''' pconn on the fresh copy, runs frmACRLegge_ELE through Importa_Elenco, then calls ChiudiTutto.
''' ChiudiTutto reports the result from the NMaxcategorie and MaxCompoSche counters that Load
''' resets.
''' </summary>
Public Class frmACRLegge
    Private CercaMioFile As ClassCerca 'finestra ricerca
    ''' <summary>
    ''' Path and name as read from the ini file at load; ChiudiTutto puts them back if the chosen
    ''' file is gone after the import.
    ''' </summary>
    Dim MioOldPath, MioOldProgetto As String
    Private infoTip As ToolTip


    Private Sub frmACRLegge_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If ScaleForm(Me) > 2 Then
            ToolStripACR.ImageScalingSize = New Size(40, 40)
        End If

        ' Reset here so that ChiudiTutto can tell whether the import filled anything: both still
        ' zero means the project had no usable data.
        NMaxcategorie = 0
        MaxCompoSche = 0


        Me.Text = "Importazione Progetto da ACR"
        'lettura ultimo path acr dal file ini 
        LeggiPathACR()
        TextPro.Text = PathAcr + ProgettoAcr


    End Sub
    Private Sub LeggiPathACR()
        PathAcr = LeggeFileIni("PathAcr")
        ProgettoAcr = LeggeFileIni("ProgettoAcr")
        ' With no stored folder nothing is checked, and the text box shows only ProgettoAcr.
        If PathAcr = vbNullString Then Exit Sub 'esce se non c'è l'ultimo path acr
        MioOldPath = PathAcr
        MioOldProgetto = ProgettoAcr
        Verifica_PathACR(PathAcr + ProgettoAcr)
    End Sub
    Private Sub Verifica_PathACR(Progetto_ACR As String)

        ' A missing file clears both globals and the box; the ini file is written either way, so a
        ' missing file also erases the stored path.
        If Not EsisteFile(Progetto_ACR) Then
            MessageBox.Show("Non è stato scelto il progetto ACR da importare!", "MaintPro", MessageBoxButtons.OK, MessageBoxIcon.Information)
            PathAcr = vbNullString
            ProgettoAcr = vbNullString
            TextPro.Text = vbNullString
        End If

        ScriveFileIni("PathAcr", PathAcr)
        ScriveFileIni("ProgettoAcr", ProgettoAcr)
        TextPro.Text = PathAcr + ProgettoAcr
    End Sub
    Private Sub TSBAvanti_Click(sender As Object, e As EventArgs) Handles TSBAvanti.Click

        ' Only the existence of the box's text is checked; the PathAcr and ProgettoAcr already set
        ' are what gets saved and used.
        Verifica_PathACR(TextPro.Text)
        If PathAcr <> vbNullString Then
            ' Any answer other than No goes ahead and overwrites the current database.
            If MessageBox.Show("Vuoi cancellare il Progetto corrente?", "MaintPro", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> vbNo Then
                ' The connection is closed before the template is copied over the database file,
                ' then reopened on the copy.
                pconn.Close()
                FileCopy(AppPath & "template\" & "default.set", NomeDataBase)
                pconn = New OleDb.OleDbConnection(ConnIndice & NomeDataBase)
                pconn.Open()
                Importa_Elenco()
                ChiudiTutto()
            End If
        End If

    End Sub
    Private Sub Importa_Elenco()
        ' Show runs the form's Load event; Hide keeps it off screen right after. A Revit import
        ' that stopped early leaves fl_Keynote set, so it is cleared for the ACR import.
        fl_Keynote = False
        frmACRLegge_ELE.Show()
        frmACRLegge_ELE.Hide()
        Me.Close()
    End Sub

    Private Sub TextPro_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TextPro.MouseDoubleClick
        ' Reuses the search handler; an empty PathAcr afterwards means no file was chosen or it
        ' did not exist.
        TSBCerca_Click(TSBCerca, New System.EventArgs())
        If PathAcr = vbNullString Then
            MsgBox("Non è stato scelto il progetto ACR da importare!", vbInformation)
            TextPro.Text = ""
        Else
            TextPro.Text = PathAcr + ProgettoAcr
        End If

    End Sub

    Private Sub TextPro_MouseHover(sender As Object, e As EventArgs) Handles TextPro.MouseHover
        ' Created once and reused on each hover; FormClosed disposes it.
        If infoTip Is Nothing Then infoTip = New ToolTip()
        Dim info As ToolTip = infoTip
        info.AutoPopDelay = 5000
        info.InitialDelay = 100
        info.ReshowDelay = 0
        info.UseAnimation = False
        info.ShowAlways = True
        info.SetToolTip(TextPro, "Doppio Click per cambiare il Progetto ACR")

    End Sub

    Private Sub TSBEsci_Click(sender As Object, e As EventArgs) Handles TSBEsci.Click
        Me.Close()
    End Sub
    Private Sub frmACRLegge_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If infoTip IsNot Nothing Then
            infoTip.Dispose()
            infoTip = Nothing
        End If
    End Sub
    Private Sub ChiudiTutto()
        If PathAcr <> vbNullString Then
            If NMaxcategorie = 0 And MaxCompoSche = 0 Then
                MessageBox.Show("Il progetto ACR non contiene dati per MaintPRO!", "MaintPro", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Importazione Completata, premere 'OK' per proseguire", "MaintPro", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            frmACRLegge_ELE.Close()
            ' Dir gives an empty string when the file no longer exists; the earlier ini values are
            ' then restored before being written back.
            If Dir(PathAcr + ProgettoAcr, vbNormal) = vbNullString Then
                TextPro.Text = vbNullString
                PathAcr = MioOldPath
                ProgettoAcr = MioOldProgetto
            End If
            ScriveFileIni("PathAcr", PathAcr)
            ScriveFileIni("ProgettoAcr", ProgettoAcr)
        End If

    End Sub

    Private Sub TSBApri_Click(sender As Object, e As EventArgs) Handles TSBApri.Click
        Dim apri_ACR As OpenFileDialog = New OpenFileDialog With {
            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments,
            .Title = "Apri Progetto ACR",
            .Filter = "File Dati (*.pdb)|*.pdb|Tutti i file (*.*)|*.*"
        }
        If apri_ACR.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            PathAcr = apri_ACR.FileName
            ProgettoAcr = StripProgetto(PathAcr)
            ' For "C:\Dati\prog.pdb" the name is "prog.pdb" (8 characters), so the left 9
            ' characters "C:\Dati\" are kept, trailing backslash included, and PathAcr +
            ' ProgettoAcr rebuilds the full path.
            PathAcr = MyLeft(PathAcr, Len(PathAcr) - Len(ProgettoAcr))
            Verifica_PathACR(PathAcr + ProgettoAcr)
        Else
            TextPro.Text = vbNullString
            Exit Sub
        End If
        apri_ACR = Nothing
    End Sub

    Private Sub TSBCerca_Click(sender As Object, e As EventArgs) Handles TSBCerca.Click
        CercaMioFile = New ClassCerca
        CercaMioFile.DefaultCaption = "Ricerca Progetti Acr"
        CercaMioFile.DefaultExt = "*.pdb"
        CercaMioFile.Main()
        PathAcr = CercaMioFile.MioFile
        CercaMioFile = Nothing
        ' An empty MioFile counts as no choice: the box is cleared and nothing is checked or
        ' saved.
        If PathAcr = vbNullString Then
            TextPro.Text = vbNullString
            Exit Sub
        End If
        ProgettoAcr = StripProgetto(PathAcr)
        PathAcr = MyLeft(PathAcr, Len(PathAcr) - Len(ProgettoAcr))
        Verifica_PathACR(PathAcr + ProgettoAcr)
    End Sub

    ''' <summary>
    ''' Returns the text after the last backslash or slash, e.g. "C:\Dati\prog.pdb" gives "prog.pdb";
    ''' text without either comes back unchanged.
    ''' </summary>
    Private Function StripProgetto(ByVal startstr As String) As String
        Dim pos As Integer
        ' Forward slashes become backslashes first so mixed separators work; each loop pass drops
        ' everything up to the first backslash, e.g. "C:\Dati\prog.pdb" becomes "Dati\prog.pdb",
        ' then "prog.pdb".
        Dim MioStartStr As String = Replace(startstr, "/", "\")
        pos = InStr(MioStartStr, "\")
        If pos <> 0 Then
            Do
                MioStartStr = MyRight(MioStartStr, Len(MioStartStr) - pos)
                pos = InStr(MioStartStr, "\")
            Loop While pos <> 0
        End If
        Return MioStartStr
    End Function
End Class
