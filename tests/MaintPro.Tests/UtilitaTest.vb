Imports System.IO.Compression

Public Class UtilitaTest

    <Fact>
    Public Sub Backup_LasciaLoZipAccantoAlProgettoELoRiapre_ERestoreLoRiporta()
        Using amb As New Ambiente(conArchivio:=False)
            ' The backup is expected in the project's own folder, named after the project.
            Dim zip = Path.Combine(amb.Cartella, "Villa.ZIP")
            Using m As New Modali()
                amb.Principale.TSMUtilityBackup.PerformClick()
                Assert.Contains("Il Backup del Progetto", m.Tutto)
            End Using
            ' The archive holds exactly one entry, the project file.
            Assert.Equal({"Villa.mnp"}, ZipFile.OpenRead(zip).Entries.Select(Function(v) v.Name).ToArray())
            ' After the backup, the same project is still the open database and its connection is
            ' still open.
            Assert.Equal(amb.FileProgetto, NomeDataBase)
            Assert.Equal(ConnectionState.Open, pconn.State)

            amb.Principale.TSMFileChiudiProgetto.PerformClick()
            ' The project is closed and its file deleted, so only the restore can bring it back.
            File.Delete(amb.FileProgetto)
            ' In the dialog the user goes to the project's folder and picks the backup listed there.
            Dim elencati As String() = Nothing
            ' The action drives the file dialog. The editable combo box (the file name, as opposed
            ' to drop-down-list combos) receives the folder, and Accept moves into it. The listing
            ' is then awaited with a limit of 2000 and recorded, and finally the backup's name is
            ' typed and accepted.
            Using m As New Modali(New Action(Of Form)(
                Sub(d)
                    Dim nome = d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList)
                    nome.Text = amb.Cartella
                    d.AcceptButton.PerformClick()
                    Dim lista = d.Controls.OfType(Of ListView)().Single()
                    Modali.Attende(Function() lista.Items.Count > 0, 2000)
                    elencati = lista.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
                    nome.Text = "Villa.ZIP"
                    d.AcceptButton.PerformClick()
                End Sub))
                amb.Principale.TSMUtilityRestore.PerformClick()
            End Using
            ' The folder listing shows exactly the backup.
            Assert.Equal({"Villa.ZIP"}, elencati)
            Assert.True(File.Exists(amb.FileProgetto))
            Assert.Equal(amb.FileProgetto, NomeDataBase)
            ' The restored file opens, and its Versione table has one row.
            Assert.Equal(1, Ambiente.Righe(amb.FileProgetto, "select * from Versione").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Restore_AnnullatoDopoLAvvio_NonApreNulla()
        Using amb As New Ambiente(conArchivio:=False, conProgetto:=False)
            ' Every dialog is cancelled. Exactly one window is shown, and afterwards no database
            ' is named and the main window stays visible.
            Using m As New Modali(DialogResult.Cancel)
                amb.Principale.TSMUtilityRestore.PerformClick()
                Assert.Single(m.Testi)
            End Using
            Assert.Null(NomeDataBase)
            Assert.True(amb.Principale.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Modifica_TagliaIncollaESelezionaTutto_AgisconoSullaCasellaAttivaDellaFinestraFiglia()
        Using amb As New Ambiente(conArchivio:=False)
            amb.Principale.TSMAnagraficaDatiGenerali.PerformClick()
            Dim casella = CType(amb.Principale.ActiveMdiChild, frmGenerale).TBCitta
            ' Under Mono no window is the active form while the menu is clicked, as after this Focus.
            casella.Focus()
            casella.Text = "Villa Rossi"
            ' Select all, cut and paste act on the focused text box of the child window. Cut
            ' empties it, and paste puts the same text back.
            amb.Principale.TSMModificaSelectAll.PerformClick()
            Assert.Equal("Villa Rossi", casella.SelectedText)
            amb.Principale.TSMModificaCut.PerformClick()
            Assert.Equal("", casella.Text)
            amb.Principale.TSMModificaPaste.PerformClick()
            Assert.Equal("Villa Rossi", casella.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Finestre_AffiancaEChiudiTutte()
        Using amb As New Ambiente(conArchivio:=False)
            amb.Principale.TSMAnagraficaDatiGenerali.PerformClick()
            amb.Principale.TSMHelpInfo.PerformClick()
            ' When tiled vertically the two children differ in Left, and when tiled horizontally
            ' they differ in Top. Close all then leaves no child.
            amb.Principale.TSMFinestreTileVertical.PerformClick()
            Dim figlie = amb.Principale.MdiChildren
            Assert.Equal(2, figlie.Length)
            Assert.NotEqual(figlie(0).Left, figlie(1).Left)
            amb.Principale.TSMFinestreTileHorizontal.PerformClick()
            Assert.NotEqual(figlie(0).Top, figlie(1).Top)
            amb.Principale.TSMFinestreCloseAll.PerformClick()
            Assert.Empty(amb.Principale.MdiChildren)
        End Using
    End Sub

    <Fact>
    Public Sub AvviaApplicativi_SenzaProgrammaLoDice_ConProgrammaLoAvviaEChiudeMaintPro()
        Using amb As New Ambiente(conArchivio:=False, conProgetto:=False)
            Using m As New Modali()
                ' Without the program, a message says it is not installed and the main window
                ' stays visible.
                amb.Principale.TSPLanciaACR.PerformClick()
                Assert.Contains("Programma non installato", m.Tutto)
            End Using
            Assert.True(amb.Principale.Visible)

            Dim segno = Path.Combine(amb.Cartella, "avviato")
            Dim programma = Path.Combine(amb.Cartella, "WinSafe.exe")
            ' A shell script named WinSafe.exe creates the file avviato when it runs. Its folder,
            ' with a trailing slash, is written under the SAF39 key of the ini file.
            File.WriteAllText(programma, "#!/bin/sh" & vbLf & "touch " & segno & vbLf)
            Process.Start("chmod", "+x " & programma).WaitForExit()
            ScriveFileIni("SAF39", amb.Cartella & "/")
            amb.Principale.TSPLanciaWinSafe.PerformClick()
            ' The launch runs in another process, so the test waits for the file. After the launch
            ' the main window must be hidden.
            Modali.Attende(Function() File.Exists(segno))
            Assert.True(File.Exists(segno))
            Assert.False(amb.Principale.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Assistenza_SenzaProgrammaLoDice_EMailEManualeApronoIFileConLApritore()
        Using amb As New Ambiente(conArchivio:=False, conProgetto:=False)
            Using m As New Modali()
                amb.Principale.TSPAssistenza.PerformClick()
                Assert.Contains("STSQUICKSUPPORT non è installato", m.Tutto)
            End Using

            Dim aperti = Path.Combine(amb.Cartella, "aperti")
            Dim browser = Path.Combine(amb.Cartella, "browser")
            File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" >> " & aperti & vbLf)
            Process.Start("chmod", "+x " & browser).WaitForExit()
            Environment.SetEnvironmentVariable("BROWSER", browser)
            amb.Principale.TSPEmail.PerformClick()
            amb.Principale.TSMHelpManuale.PerformClick()
            ' The e-mail and the manual each pass one path to the script, so the test waits for
            ' two lines. One must end in maintpro.htm and the other in maintpro.pdf.
            Modali.Attende(Function() File.Exists(aperti) AndAlso File.ReadAllLines(aperti).Length = 2)
            Dim righe = File.ReadAllLines(aperti)
            Assert.Contains(righe, Function(r) r.EndsWith("maintpro.htm"))
            Assert.Contains(righe, Function(r) r.EndsWith("maintpro.pdf"))
        End Using
    End Sub

    <Fact>
    Public Sub Informazioni_MostraLaVersione()
        Using amb As New Ambiente(conArchivio:=False, conProgetto:=False)
            amb.Principale.TSMHelpInfo.PerformClick()
            Dim info = amb.Principale.ActiveMdiChild
            ' The version label must read Versione: followed by the assembly's version.
            Assert.Equal("Versione: " & GetType(MDIMaint).Assembly.GetName().Version.ToString(), info.Controls.Find("lblVersion", True).Single().Text)
        End Using
    End Sub

End Class
