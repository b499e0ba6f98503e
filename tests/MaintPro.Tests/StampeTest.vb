Imports Mono.Data.Sqlite

''' <summary>
''' The prints: frmStampe writes each section of the maintenance plan as an RTF filled from the
''' project, and the merged file; frmStampaArc writes the archive listing. Without a key the Stampa menu
''' stays disabled, so the window is opened as File > Stampa opens it and Avvia le stampe is clicked.
''' </summary>
Public Class StampeTest

    ' A building, its client and drafter, one answered registry question, and a plan of a structural
    ' subsystem with one component (a requirement, a location, a drawing) and one card with a control, an
    ' intervention, an anomaly, a diagnosis and a note (the control tied to the requirement), then a
    ' second, not structural, subsystem.
    Private Const Progetto As String =
        "INSERT OR REPLACE INTO Fabbricati (IDFabbricato, IDOpera, descrizione, citta, prov, via, Topera, Dopera, Studio) VALUES (1, 'Villa', 'Villa Rossi su due piani', 'Roma', 'RM', 'Via Appia 12', 'Residenziale', 'Edificio in linea', 'Studio Verdi');" &
        "INSERT INTO Persone (IDPersona, cognome, nome, citta) VALUES (1, 'Rossi', 'Mario', 'Roma'), (2, 'Bianchi', 'Anna', 'Tivoli');" &
        "INSERT INTO Tab_Soggetti (IDSoggetti, IDPersona) VALUES ('comm', 1), ('reda', 2);" &
        "INSERT INTO Anagrafica (IDFabbricato, IDUnita, IDFabbr, IDPagina, Domanda, Risposta) VALUES (1, 1, 1, 'P_dage', 'Numero di piani', 'Due piani fuori terra');" &
        "INSERT INTO Subsistemi (IDSubsistema, IDFabbricato, NomeSubsistema, Descrizione, Vuoto, IDInserimento) VALUES (1, 1, 'Strutture portanti', 'Telaio in cemento armato', 1, 1), (2, 1, 'Impianto elettrico', 'Impianto a vista', 0, 2);" &
        "INSERT INTO Componenti (IDComponente, IDFabbricato, IDSubsistema, NomeComponente, IDModello, Descrizione, usocorretto, IDInserimento) VALUES (1, 1, 1, 'Pilastri', 8, 'Pilastri in calcestruzzo armato', 'Non forare i pilastri', 1);" &
        "INSERT INTO Des_componenti (PrimaryKey, IDComponente, IDFabbricato, bottone, titolo, Descrizione, prestazioni, livelli_minimi, normativa, pm, mm, mu, classe_req) VALUES " &
        "(1, '1', 1, 'bot4', 'Resistenza meccanica', 'Portare i carichi di progetto', 'Nessun cedimento', 'Carichi di norma', 'NTC 2018', 1, 1, 1, 1), " &
        "(2, '1', 1, 'bot2', 'Piano terra', 'Lato nord', NULL, NULL, NULL, 1, 1, 1, 0), (3, '1', 1, 'bot3', 'Tavola S1', 'Carpenteria', NULL, NULL, NULL, 1, 1, 1, 0);" &
        "INSERT INTO Schede (IDSchede, IDFabbricato, IDComponente, NomeSchede, Descrizione, UsoCorretto, IDInserimento) VALUES (1, 1, 1, 'Pilastro angolare', 'Pilastro in angolo nord', 'Non appoggiare carichi', 1);" &
        "INSERT INTO Tab_Bottoni (IDTabBot, IDSchede, IDBottoni, titolo, Descrizione, Durata, Periodicita, Utente, Costo, Cadenza) VALUES " &
        "(1, 1, 'B_cont', 'Controllo fessurazioni', 'Verifica a vista delle fessure', 1, 12, 1, '100', 'Mesi'), " &
        "(2, 1, 'B_inma', 'Ripristino copriferro', 'Rimozione del calcestruzzo ammalorato', 2, 5, 0, '500', 'Anni'), " &
        "(3, 1, 'B_anom', 'Fessurazioni', 'Fessure diagonali', NULL, NULL, 0, NULL, NULL), " &
        "(4, 1, 'B_diag', 'Esame visivo', 'Fessure oltre 2 mm', NULL, NULL, 0, NULL, NULL), " &
        "(5, 1, 'B_note', 'Nota', 'Pilastro rinforzato nel 2010', NULL, NULL, 0, NULL, NULL);" &
        "INSERT INTO Tab_Con_RP (IDTabBot, KeyID, fl_stampa) VALUES (1, 1, 1);"

    ''' <summary>
    ''' Opens frmStampe as File > Stampa does, chooses the plan (D.P.R. 207/2010 or structural part), ticks
    ''' only the given sections (Ck_ names) and Unico file, and clicks Avvia le stampe.
    ''' </summary>
    Private Shared Function Stampa(amb As Ambiente, sezioni As String, Optional unico As Boolean = False, Optional strutturale As Boolean = False) As frmStampe
        ' The form is shown as an MDI child of the main window before any control is set, so it
        ' has loaded when the plan, sections and dates below are chosen. The returned form stays
        ' open, so a caller can click Avvia le stampe again.
        Dim f As New frmStampe With {.MdiParent = amb.Principale}
        f.Show()
        If strutturale Then f.Option2.Checked = True Else f.Option1.Checked = True
        ' This is clicked before the loop so that sections ticked by default are cleared. The loop
        ' only sets boxes to checked, so without this step the print could include more sections
        ' than were asked for.
        f.TSBDisattiva.PerformClick()
        ' Names are split on single spaces, and each one becomes a CheckBox named Ck_ plus the
        ' name, searched through nested containers; "mm mm_imm" ticks Ck_mm and Ck_mm_imm. If a
        ' name has no such box, Find returns an empty array, indexing (0) throws, and the test
        ' fails here.
        For Each s In sezioni.Split(" "c)
            CType(f.Controls.Find("Ck_" & s, True)(0), CheckBox).Checked = True
        Next
        ' A fixed period covering all of 2024. The costs section prints the start date, which the
        ' theory expects as 01/01/2024.
        f.DTP_DI.Value = New Date(2024, 1, 1)
        f.DTP_DF.Value = New Date(2024, 12, 31)
        f.Check_unico.Checked = unico
        f.TSBGo.PerformClick()
        Return f
    End Function

    ''' <summary>The text of a written RTF file (plain RTF from its first byte), every # tag of its template replaced.</summary>
    Private Shared Function Rtf(nome As String) As String
        ' The bytes are decoded with code page 1252, one character per byte, so the 8-bit text of
        ' the written RTF is read back unchanged.
        Dim testo = Text.Encoding.GetEncoding(1252).GetString(File.ReadAllBytes(nome))
        ' The file must begin with the RTF header itself, with no byte order mark or other text
        ' before it.
        Assert.StartsWith("{\rtf", testo)
        ' A leftover template tag looks like #NAME/xxx#: upper-case letters or underscores, a
        ' slash, then characters other than # or white space, up to a closing #. Any match means a
        ' tag was not filled.
        Assert.DoesNotMatch("#[A-Z_]+/[^#\s]*#", testo)
        Return testo
    End Function

    ''' <summary>
    ''' Each row gives three things: the section's check box name, the suffix of the file it writes
    ''' after Villa, and the texts that must appear, separated by |. For example, Costi writes
    ''' Villa_costi.RTF, which must hold the card, both activities, the period start and the total.
    ''' </summary>
    <Theory>
    <InlineData("gen", "_gen", "Villa Rossi su due piani|Rossi Mario|Due piani fuori terra|Strutture portanti|Impianto elettrico|Pilastri|Pilastro angolare")>
    <InlineData("Costi", "_costi", "Pilastro angolare|Controllo fessurazioni|Ripristino copriferro|01/01/2024|(euro): 201")>
    <InlineData("si", "_pi", "Strutture portanti|Pilastri|Pilastro angolare|Ripristino copriferro")>
    <InlineData("sc", "_pc", "Strutture portanti|Pilastri|Pilastro angolare|Controllo fessurazioni")>
    <InlineData("sp", "_pp", "Resistenza meccanica|Pilastri|Controllo fessurazioni")>
    <InlineData("mm", "_mm", "Telaio in cemento armato|Pilastri in calcestruzzo armato|Resistenza meccanica|Pilastro in angolo nord|Fessurazioni|Ripristino copriferro")>
    <InlineData("mu", "_mu", "Telaio in cemento armato|Pilastri in calcestruzzo armato|Pilastro in angolo nord|Controllo fessurazioni")>
    Public Sub AvviaLeStampe_OgniSezione_ScriveIlSuoRtfConIDatiDelProgetto(sezione As String, suffisso As String, attesi As String)
        ' The archive database is left out, so every printed value comes from the project script
        ' run just below.
        Using amb As New Ambiente(conArchivio:=False)
            Ambiente.Esegue(amb.FileProgetto, Progetto)
            ' Modali collects the text of the modal windows shown while it lives. An empty Tutto
            ' at the end means the print raised no message.
            Using m As New Modali()
                Stampa(amb, sezione)
                Dim testo = Rtf(Path.Combine(amb.Cartella, "Villa" & suffisso & ".RTF"))
                For Each atteso In attesi.Split("|"c)
                    Assert.Contains(atteso, testo)
                Next
                Assert.Equal("", m.Tutto)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' In the theory's Costi row the same project totals 201. With the control's cadence changed to
    ''' Ore the total must be 200, so a cadence without days adds its activity once.
    ''' </summary>
    <Fact>
    Public Sub AvviaLeStampe_Costi_UnaCadenzaSenzaGiorniContaUnaVolta()
        Using amb As New Ambiente(conArchivio:=False), m As New Modali()
            Ambiente.Esegue(amb.FileProgetto, Progetto & "UPDATE Tab_Bottoni SET Cadenza = 'Ore' WHERE IDTabBot = 1;")
            Stampa(amb, "Costi")
            Assert.Equal("", m.Tutto)
            Assert.Contains("(euro): 200", Rtf(Path.Combine(amb.Cartella, "Villa_costi.RTF")))
        End Using
    End Sub

    ''' <summary>
    ''' Person 2 is given a NULL first name and follows person 1, Mario. The print must show Bianchi
    ''' alone, so a value read for one row must not carry over to the next row when the field is
    ''' null.
    ''' </summary>
    <Fact>
    Public Sub AvviaLeStampe_Generale_UnaPersonaSenzaNomeNonPrendeQuelloDellaPrecedente()
        Using amb As New Ambiente(conArchivio:=False), m As New Modali()
            Ambiente.Esegue(amb.FileProgetto, Progetto & "UPDATE Persone SET nome = NULL WHERE IDPersona = 2;")
            Stampa(amb, "gen")
            Dim testo = Rtf(Path.Combine(amb.Cartella, "Villa_gen.RTF"))
            Assert.Contains("Bianchi", testo)
            Assert.DoesNotContain("Bianchi Mario", testo)
        End Using
    End Sub

    <Fact>
    Public Sub AvviaLeStampe_UnicoFile_UnisceLeSezioniERigenerandoleNonRaddoppiaIDati()
        Using amb As New Ambiente(conArchivio:=False)
            Ambiente.Esegue(amb.FileProgetto, Progetto)
            Dim tot = Path.Combine(amb.Cartella, "Villa_tot.RTF")
            ' Every question raised while this Modali lives is answered No.
            Using m As New Modali(DialogResult.No)
                ' All seven sections are ticked, merged into Villa_tot.RTF.
                Dim f = Stampa(amb, "gen Costi si sc sp mm mu", unico:=True)
                Dim testo = Rtf(tot)
                Dim titoli = {"RELAZIONE GENERALE", "COSTI DI MANUTENZIONE", "SOTTOPROGRAMMA DEGLI INTERVENTI", "SOTTOPROGRAMMA DEI CONTROLLI", "SOTTOPROGRAMMA DELLE PRESTAZIONI", "MANUALE DI MANUTENZIONE", "MANUALE D'USO"}
                ' Each title is located in the merged text; a -1 would mean a section is missing.
                Dim posizioni = titoli.Select(Function(t) testo.IndexOf(t)).ToList()
                Assert.DoesNotContain(-1, posizioni)
                ' The positions must already be in ascending order, so the sections are merged in
                ' the order of the titles list.
                Assert.Equal(posizioni.OrderBy(Function(p) p), posizioni)
                ' Seven sections are joined by six page breaks, each written as \page followed by
                ' a space.
                Assert.Equal(6, Text.RegularExpressions.Regex.Matches(testo, "\\page ").Count)
                ' The first run finds no files to reuse, so it asks nothing.
                Assert.Empty(m.Testi)
                ' Asked whether to use the files already written, the user answers No: every section is
                ' written again from emptied work tables.
                f.TSBGo.PerformClick()
                ' The second click raises exactly one window: the question about the existing
                ' files.
                Assert.Contains("Vuoi utilizzare i file di stampa esistenti?", Assert.Single(m.Testi))
                ' The rewritten file must equal the first one character for character. Data
                ' appended to work tables that had not been emptied would appear twice here.
                Assert.Equal(testo, Rtf(tot))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AvviaLeStampe_SchedaConImmagine_IlManualeLaMostraAllaScheda()
        Using amb As New Ambiente(conArchivio:=False)
            Ambiente.Esegue(amb.FileProgetto, Progetto)
            Dim foto = Path.Combine(amb.Cartella, "foto.png")
            ' A 4 by 3 bitmap with a single red pixel at (1,1) is saved as PNG, so its bytes can
            ' be checked after the round trip through the RTF.
            Using b As New Drawing.Bitmap(4, 3)
                b.SetPixel(1, 1, Drawing.Color.Red)
                b.Save(foto, Drawing.Imaging.ImageFormat.Png)
            End Using
            ' Added as a user adds it: Progetto > Indice dell'Opera, the card, Immagine, Aggiungi.
            amb.Principale.TSMProIndice.PerformClick()
            Dim indice = amb.Principale.MdiChildren.OfType(Of Indice)().First()
            ' The node keyed 1 IDSche is looked up through the whole tree, child nodes included,
            ' and clicked.
            Clicca(indice.TVIndice.Nodes.Find("1 IDSche", True).First(), True)
            Ambiente.AggiungeImmagine(indice.TSPCompoImm, foto)
            Using m As New Modali()
                ' The manual is printed with Ck_mm_imm ticked alongside it.
                Stampa(amb, "mm mm_imm")
                Dim testo = Rtf(Path.Combine(amb.Cartella, "Villa_mm.RTF"))
                ' The picture in the row after the card's description, 15 twips a pixel.
                Dim pict = Text.RegularExpressions.Regex.Match(testo, "\{\\pict\\pngblip\\picw4\\pich3\\picwgoal60\\pichgoal45 ([0-9a-f]+)\}")
                Assert.True(pict.Success)
                Assert.True(pict.Index > testo.IndexOf("Pilastro in angolo nord"))
                ' Every two hex digits become one byte, which rebuilds the embedded PNG file.
                Dim dati = Enumerable.Range(0, pict.Groups(1).Length \ 2).Select(Function(i) Convert.ToByte(pict.Groups(1).Value.Substring(i * 2, 2), 16)).ToArray()
                Using b As New Drawing.Bitmap(New MemoryStream(dati))
                    ' The red pixel is still at (1,1), so the embedded bytes are those of the
                    ' picture that was added.
                    Assert.Equal(Drawing.Color.Red.ToArgb(), b.GetPixel(1, 1).ToArgb())
                End Using
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AvviaLeStampe_PianoStrutturale_StampaISoliSubsistemiStrutturali()
        Using amb As New Ambiente(conArchivio:=False)
            Ambiente.Esegue(amb.FileProgetto, Progetto)
            Using m As New Modali()
                ' With Option2 the general report is headed PARTE STRUTTURALE, and subsystem 2,
                ' Impianto elettrico, must be left out.
                Stampa(amb, "gen", strutturale:=True)
                Dim testo = Rtf(Path.Combine(amb.Cartella, "Villa_gen.RTF"))
                Assert.Contains("PARTE STRUTTURALE", testo)
                Assert.Contains("Strutture portanti", testo)
                Assert.DoesNotContain("Impianto elettrico", testo)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Finestra_LeScelteEIDettagliDelManualeMostranoTuttoIlTesto()
        Using amb As New Ambiente(conArchivio:=False), m As New Modali()
            Dim f As New frmStampe With {.MdiParent = amb.Principale}
            f.Show()
            Dim caselle As New List(Of Control) From {f.Option1, f.Option2}
            ' The manual's tab is selected before measuring, so its check boxes are measured as
            ' they are displayed.
            f.TabControl.SelectedTab = f.TabPage3
            caselle.AddRange(f.TLPManMan.Controls.OfType(Of CheckBox)())
            ' Each plan choice and each check box of the manual's tab must be at least as wide and
            ' as high as its preferred size. Offenders are reported by their text, so a failure
            ' lists the clipped captions.
            Assert.Empty(caselle.Where(Function(c) c.Width < c.PreferredSize.Width OrElse c.Height < c.PreferredSize.Height).Select(Function(c) c.Text))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SenzaChiave_StampaDisabilitataEPianoLimitatoA20Elementi()
        Using amb As New Ambiente(conArchivio:=False)
            ' Without a key, both the File menu item and the toolbar button for printing are
            ' disabled. Stampa opens the form directly, so the printing itself still runs.
            Assert.False(amb.Principale.TSMFilePrint.Enabled)
            Assert.False(amb.Principale.TSPPrint.Enabled)
            ' Cards 2 to 25 after the first: with the subsystem and the component, card 18 is the 20th item.
            Ambiente.Esegue(amb.FileProgetto, Progetto &
                "WITH RECURSIVE n(i) AS (SELECT 2 UNION ALL SELECT i + 1 FROM n WHERE i < 25) " &
                "INSERT INTO Schede (IDFabbricato, IDComponente, NomeSchede, IDInserimento) SELECT 1, 1, printf('Scheda %02d', i), i FROM n;")
            Using m As New Modali()
                Stampa(amb, "gen")
                Dim testo = Rtf(Path.Combine(amb.Cartella, "Villa_gen.RTF"))
                ' Scheda 18 is printed and Scheda 19 is not. Subsystem 2, which comes after the
                ' limit, is cut as well.
                Assert.Contains("Scheda 18", testo)
                Assert.DoesNotContain("Scheda 19", testo)
                Assert.DoesNotContain("Impianto elettrico", testo)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub StampaArchivio_Avvia_ScriveLElencoDelleSchedeDellArchivio_ELEtichettaLoApre()
        ' The archive listing is written under the program's folder, outside the environment's
        ' folder, so it is deleted by hand after the environment is disposed.
        Dim uscita = AppPath & "Archivio/Stampa Archivio.RTF"
        ' The archive database is set up with no project open.
        Using amb As New Ambiente(conProgetto:=False)
            ' The opener hands the file to $BROWSER: here one that notes what it was given.
            Dim aperti = Path.Combine(amb.Cartella, "aperti"), browser = Path.Combine(amb.Cartella, "browser")
            ' A shell script appends its first argument to the file aperti, one line per call.
            ' chmod then makes the script executable.
            File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" >> " & aperti & vbLf)
            Process.Start("chmod", "+x " & browser).WaitForExit()
            Environment.SetEnvironmentVariable("BROWSER", browser)
            Ambiente.Esegue(amb.FileArchivio,
                "INSERT INTO Subsistemi (IDSubsistema, NomeSubsistema, Descrizione) VALUES (1, 'Strutture portanti', 'Telaio in cemento armato');" &
                "INSERT INTO Componenti (IDComponente, IDSubsistema, NomeComponente, Descrizione) VALUES (1, 1, 'Pilastri', 'Pilastri in calcestruzzo armato');" &
                "INSERT INTO Schede (IDSchede, IDComponente, NomeSchede, Descrizione) VALUES (1, 1, 'Pilastro angolare', 'Pilastro in angolo nord'), (2, 1, 'Pilastro di bordo', 'Pilastro sul lato lungo');")
            Using m As New Modali()
                ' Opened as Archivi > Stampa Archivio (a hidden item) opens it.
                Dim f As New frmStampaArc With {.MdiParent = amb.Principale}
                f.Show()
                f.TSBGo.PerformClick()
                Dim testo = Rtf(uscita)
                For Each atteso In {"Strutture portanti", "Telaio in cemento armato", "Pilastri in calcestruzzo armato", "Pilastro angolare", "Pilastro sul lato lungo"}
                    Assert.Contains(atteso, testo)
                Next
                Assert.Equal("", m.Tutto)
                ' Evento raises the label's OnClick as a user click would. The label hands the
                ' listing to the opener, which runs the script.
                Evento(f.Lab_FileStampaArc, "OnClick", EventArgs.Empty)
                ' The script runs in another process, so the test waits until its file appears.
                Modali.Attende(Function() File.Exists(aperti))
                ' Trim drops the newline added by echo. Both paths go through GetFullPath, so the
                ' check does not depend on how the path was spelled.
                Assert.Equal(Path.GetFullPath(uscita), Path.GetFullPath(File.ReadAllText(aperti).Trim()))
                f.Close()
            End Using
        End Using
        File.Delete(uscita)
    End Sub

End Class
