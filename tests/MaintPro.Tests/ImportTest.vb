Imports Mono.Data.Sqlite

''' <summary>
''' The imports: a project rebuilt from the archive cards that an ACR project, a CDS exchange file or
''' a Revit keynote file names, and the keynote viewer. The other programs' files are made here.
''' </summary>
Public Class ImportTest

    ' Archive: subsystem 1 with component 1 (cards 1, 2, 3) and component 40 (no cards).
    Private Const Archivio As String =
        "INSERT INTO Subsistemi (IDSubsistema, IDFabbricato, NomeSubsistema, Descrizione, IDInserimento) VALUES (1, 0, 'Strutture', 'Struttura portante', 1);" &
        "INSERT INTO Componenti (IDComponente, IDFabbricato, IDSubsistema, NomeComponente, IDModello, IDInserimento) VALUES (1, 0, 1, 'Fondazioni', 8, 1), (40, 0, 1, 'Pilastri', 8, 2);" &
        "INSERT INTO Schede (IDSchede, IDFabbricato, IDComponente, NomeSchede, IDInserimento) VALUES (1, 0, 1, 'Plinti', 1), (2, 0, 1, 'Travi rovesce', 2), (3, 0, 1, 'Platea', 3);"

    ''' <summary>
    ''' Joins the first column of every row with commas, in the order the query gives. No rows give
    ''' an empty string, and CStr fails on a NULL.
    ''' </summary>
    Private Shared Function Nomi(file As String, sql As String) As String
        Return String.Join(",", Ambiente.Righe(file, sql).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Function

    <Fact>
    Public Sub ImportaDaACR_ScriveElencoEDatiGeneraliNelProgetto()
        Using amb As New Ambiente()
            Ambiente.Esegue(amb.FileArchivio, Archivio)
            Dim pdb = Path.Combine(amb.Cartella, "Casa.pdb")
            ' The ACR project: Elenco has one row naming 40 and, after a CR LF, '|2', plus one
            ' empty row and one NULL row. DatiGenerali holds a single row of work data.
            Ambiente.Esegue(pdb, "CREATE TABLE Elenco (maintpro MEMO); INSERT INTO Elenco VALUES ('40' || char(13, 10) || '|2'), (''), (NULL);" &
                   "CREATE TABLE DatiGenerali (Topera MEMO, Dopera MEMO, citta TEXT, via TEXT, prov TEXT, datacostru TEXT, dataristru TEXT, Studio MEMO);" &
                   "INSERT INTO DatiGenerali VALUES ('Residenziale', 'Casa su due piani', 'Roma', 'Via Appia 12', 'RM', '01/01/1990', '01/01/2010', 'Studio Verdi');")
            ' The menu opens frmACRLegge as an MDI child, which is then driven through its own
            ' buttons.
            amb.Principale.TSMUtilityImportaDaACR.PerformClick()
            Dim acr = amb.Principale.MdiChildren.OfType(Of frmACRLegge).Single()
            Using m As New Modali(pdb)
                acr.TSBApri.PerformClick()
            End Using
            Using m As New Modali(DialogResult.Yes)
                ' Yes confirms the import, and the completion message must follow.
                acr.TSBAvanti.PerformClick()
                Assert.Contains("Importazione Completata", m.Tutto)
            End Using
            ' Component 40 (Pilastri) comes in without cards, while '|2' brings card 2, Travi
            ' rovesce, with its component Fondazioni and subsystem Strutture; the empty and NULL
            ' rows add nothing. Ordered by the project's IDComponente, Pilastri comes first, so it
            ' got the lower id.
            Assert.Equal("Strutture", Nomi(amb.FileProgetto, "SELECT NomeSubsistema FROM Subsistemi"))
            Assert.Equal("Pilastri,Fondazioni", Nomi(amb.FileProgetto, "SELECT NomeComponente FROM Componenti ORDER BY IDComponente"))
            Assert.Equal("Travi rovesce", Nomi(amb.FileProgetto, "SELECT NomeSchede FROM Schede"))
            Dim opera = Ambiente.Righe(amb.FileProgetto, "SELECT * FROM Fabbricati WHERE IDFabbricato = 1").Rows(0)
            ' The work is renamed '- Progetto ACR -', and its city and studio come from
            ' DatiGenerali.
            Assert.Equal("- Progetto ACR -", opera("IDOpera"))
            Assert.Equal("Roma", opera("citta"))
            Assert.Equal("Studio Verdi", opera("Studio"))
            ' The settings keep the folder and the file name apart; joined, they give back the
            ' chosen path.
            Assert.Equal(pdb, LeggeFileIni("PathAcr") & LeggeFileIni("ProgettoAcr"))
        End Using
    End Sub

    <Fact>
    Public Sub ImportaDaCDS_GeneraIlProgettoConLeSchedeSpuntate()
        Using amb As New Ambiente()
            Ambiente.Esegue(amb.FileArchivio, Archivio)
            Dim cds = Path.Combine(amb.Cartella, "Scuola.cds")
            ' The [dir] folder, where the generated project is written.
            Dim cartella = Directory.CreateDirectory(Path.Combine(amb.Cartella, "Cds")).FullName
            File.WriteAllLines(cds, {"[nomefile] Scuola", "[dir] " & cartella, "[flag] 1"})
            ' The flag ticks card 1; the user ticks card 3 too and clicks Genera.
            Dim spunta As Action(Of Form) =
                Sub(f)
                    Dim w = CType(f, frmCDSLegge)
                    w.tvwCDS.Nodes.Find("3 IDSche", True).Single().Checked = True
                    w.Cmd_CDS_OK.PerformClick()
                End Sub
            Using m As New Modali(DialogResult.OK, cds, spunta)
                amb.Principale.TSMUtilityImportaDaCDS.PerformClick()
            End Using
            ' The project is created as Scuola.mnp in the [dir] folder and becomes the current
            ' one.
            Dim progetto = Path.Combine(cartella, "Scuola.mnp")
            Assert.Equal(progetto, NomeDataBase.Replace("\", "/"))
            Assert.Equal("Strutture", Nomi(progetto, "SELECT NomeSubsistema FROM Subsistemi"))
            Assert.Equal("Fondazioni", Nomi(progetto, "SELECT NomeComponente FROM Componenti"))
            ' Cards 1 and 3 both sit under Fondazioni, so Pilastri (no cards) stays out; ordered
            ' by IDSchede, Plinti comes before Platea.
            Assert.Equal("Plinti,Platea", Nomi(progetto, "SELECT NomeSchede FROM Schede ORDER BY IDSchede"))
        End Using
    End Sub

    <Fact>
    Public Sub ImportaDaCDS_NoApreIlProgettoGiaGeneratoComEra()
        Using amb As New Ambiente()
            Ambiente.Esegue(amb.FileArchivio, Archivio)
            Dim cds = Path.Combine(amb.Cartella, "Scuola.cds")
            ' This time the project goes into the test folder itself.
            File.WriteAllLines(cds, {"[nomefile] Scuola", "[dir] " & amb.Cartella, "[flag] 1"})
            Dim genera As Action(Of Form) = Sub(f) CType(f, frmCDSLegge).Cmd_CDS_OK.PerformClick()
            Using m As New Modali(DialogResult.OK, cds, genera)
                amb.Principale.TSMUtilityImportaDaCDS.PerformClick()
            End Using
            Dim progetto = Path.Combine(amb.Cartella, "Scuola.mnp")
            ' Changed on disk so that a regenerated project would lose the edit.
            Ambiente.Esegue(progetto, "UPDATE Schede SET NomeSchede = 'Plinti rinforzati'")
            ' Genera again, and No to "Vuoi generarlo nuovamente?" (the inner answers pass over the CDS window first).
            Dim domanda = ""
            Using m As New Modali(DialogResult.OK, cds, New Action(Of Form)(Sub(f)
                                                                              Using n As New Modali(New Action(Of Form)(Sub(x) Return), DialogResult.No)
                                                                                  genera(f)
                                                                                  ' Read inside the Using, while n still holds the
                                                                                  ' texts it gathered.
                                                                                  domanda = n.Tutto
                                                                              End Using
                                                                          End Sub))
                amb.Principale.TSMUtilityImportaDaCDS.PerformClick()
            End Using
            ' The question was asked, and after No the existing project is opened as it was: one
            ' Indice window, with the edited card name kept.
            Assert.Contains("esiste già", domanda)
            Assert.Equal(ConnectionState.Open, pconn.State)
            Assert.Equal(progetto, NomeDataBase.Replace("\", "/"))
            Assert.Single(amb.Principale.MdiChildren.OfType(Of Indice)())
            Assert.Equal("Plinti rinforzati", Nomi(progetto, "SELECT NomeSchede FROM Schede"))
        End Using
    End Sub

    <Fact>
    Public Sub ImportaDaRevit_RiempieIlProgettoConLeSchedeDeiKeynote()
        Using amb As New Ambiente()
            Ambiente.Esegue(amb.FileArchivio, Archivio)
            Dim txt = Path.Combine(amb.Cartella, "Casa.txt")
            ' The keynote file has three header lines, then a code and a text split by a tab.
            ' 1.1.1 and 1.1.2 end up as the cards Plinti and Travi rovesce of component 1 in
            ' subsystem 1; 9.9 matches nothing in the archive and adds nothing.
            File.WriteAllLines(txt, {"Progetto Casa", "Keynote", "Codice" & vbTab & "Testo",
                                     "1.1.1" & vbTab & "Plinti", "1.1.2" & vbTab & "Travi", "9.9" & vbTab & "Sconosciuto"})
            ' The .txt path for the file dialog, then Yes to clearing the project.
            Using m As New Modali(txt, DialogResult.Yes)
                amb.Principale.TSMUtilityImportaDaRevit.PerformClick()
            End Using
            Assert.Equal("Strutture", Nomi(amb.FileProgetto, "SELECT NomeSubsistema FROM Subsistemi"))
            Assert.Equal("Plinti,Travi rovesce", Nomi(amb.FileProgetto, "SELECT NomeSchede FROM Schede ORDER BY IDSchede"))
            ' The work is renamed '- Progetto Keynote -'.
            Assert.Equal("- Progetto Keynote -", Nomi(amb.FileProgetto, "SELECT IDOpera FROM Fabbricati"))
            ' fl_Keynote is False once the import is done.
            Assert.False(fl_Keynote)
        End Using
    End Sub

    <Fact>
    Public Sub Importazioni_RifiutateOSenzaDati_NonScrivonoSchede()
        Using amb As New Ambiente()
            Ambiente.Esegue(amb.FileArchivio, Archivio)
            ' A subsystem already in the project, showing which imports clear it.
            Ambiente.Esegue(amb.FileProgetto, "INSERT INTO Subsistemi (NomeSubsistema) VALUES ('Esistente');")
            ' Revit: the keynote file is chosen but the project is not to be cleared.
            Dim txt = Path.Combine(amb.Cartella, "Casa.txt")
            ' Three blank header lines and one valid code; No keeps the project as it was.
            File.WriteAllLines(txt, {"", "", "", "1.1.1" & vbTab & "Plinti"})
            Using m As New Modali(txt, DialogResult.No)
                amb.Principale.TSMUtilityImportaDaRevit.PerformClick()
            End Using
            Assert.Equal("Esistente", Nomi(amb.FileProgetto, "SELECT NomeSubsistema FROM Subsistemi"))
            ' ACR: a project whose Elenco names nothing for MaintPro.
            Dim pdb = Path.Combine(amb.Cartella, "Vuoto.pdb")
            ' Elenco's only row is empty, so no card is named.
            Ambiente.Esegue(pdb, "CREATE TABLE Elenco (maintpro MEMO); INSERT INTO Elenco VALUES ('');" &
                   "CREATE TABLE DatiGenerali (Topera MEMO, Dopera MEMO, citta TEXT, via TEXT, prov TEXT, datacostru TEXT, dataristru TEXT, Studio MEMO);")
            amb.Principale.TSMUtilityImportaDaACR.PerformClick()
            Dim acr = amb.Principale.MdiChildren.OfType(Of frmACRLegge).Single()
            Using m As New Modali(pdb)
                acr.TSBApri.PerformClick()
            End Using
            Using m As New Modali(DialogResult.Yes)
                acr.TSBAvanti.PerformClick()
                Assert.Contains("non contiene dati per MaintPRO", m.Tutto)
            End Using
            ' The ACR import still cleared the subsystems and renamed the work, although nothing
            ' was imported.
            Assert.Equal("", Nomi(amb.FileProgetto, "SELECT NomeSubsistema FROM Subsistemi"))
            Assert.Equal("- Progetto ACR -", Nomi(amb.FileProgetto, "SELECT IDOpera FROM Fabbricati"))
            ' CDS: the file is chosen, then Annulla in the CDS window: nothing is opened.
            Dim cds = Path.Combine(amb.Cartella, "Scuola.cds")
            File.WriteAllLines(cds, {"[nomefile] Scuola", "[dir] " & amb.Cartella, "[flag] 1"})
            Using m As New Modali(DialogResult.OK, cds, New Action(Of Form)(Sub(f) CType(f, frmCDSLegge).Cmd_CDS_NO.PerformClick()))
                amb.Principale.TSMUtilityImportaDaCDS.PerformClick()
            End Using
            ' After Annulla, the project connection is closed and no child window is left open.
            Assert.Equal(ConnectionState.Closed, pconn.State)
            Assert.Empty(amb.Principale.MdiChildren)
        End Using
    End Sub

    <Fact>
    Public Sub KeyNote_ElencaIlFileNellaGriglia()
        Using amb As New Ambiente(conArchivio:=False, conProgetto:=False)
            Using m As New Modali(AppPath & "Resources/RevitKeynotes_UNI8290_Completo.TXT")
                amb.Principale.TSPKeyNote.PerformClick()
            End Using
            Dim f = Application.OpenForms.OfType(Of frmKeynote_Legge).Single()
            ' The grid's new-row placeholder is left out of the count.
            Dim righe = f.DGKeynote.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
            ' The resource file gives 7 rows; the first row's cells read, left to right, as below.
            Assert.Equal(7, righe.Count)
            Assert.Equal({"Strutture di fondazione dirette", "1.1.1", "1.Strutture di fondazione dirette"},
                         righe(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))
            f.Close()
        End Using
    End Sub

End Class
