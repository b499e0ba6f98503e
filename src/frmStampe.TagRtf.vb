' Builds the cost report as an RTF document: a template is copied to the output folder, a cost
' table is prepared, and then each ##-delimited tag in the copy is replaced with data read through
' the shared OleDb connection pconn. cmd_Costi chooses the template and target. MIANORtfTag opens
' the copy through a late-bound RtfTagProducer COM object kept in the shared OggettoRTFTag field,
' and Ciclo_Sui_Tag walks the tags, using DecodeTag to split each one into table, field and
' position parts. Table tags go to RiempiTabella, or to RiempiTabella_M in the mu, mm and gen
' modes, which repeats template rows once per record; other tags are filled from the first row of
' a query. The fl_stampa mode set before the walk steers both this routing and which template rows
' are repeated.
Partial Public Class frmStampe
    Inherits System.Windows.Forms.Form

    Private Sub cmd_Costi()
        ' Any error in this routine or in the routines it calls lands on Canc, so every failure
        ' shows the same close-the-file message, followed by the error description.
        On Error GoTo Canc

        ' This instance is released at the end, while MIANORtfTag creates its own instance to do
        ' the actual tag work.
        OggettoRTFTag = CreateObject("DLLRTF1.RtfTagProducer")
        ' flstampa_CDS selects the NTC variant of the template; both templates live under Template
        ' in AppPath.
        If flstampa_CDS = True Then
            NomefileIN = AppPath & "Template\stampaNTC_Costi.RTF"
        Else
            NomefileIN = AppPath & "Template\stampaRTF_Costi.RTF"
        End If

        ' The output name joins MyPath, Opera_Stampa and a fixed suffix, so Opera_Stampa "12"
        ' gives "12_costi.RTF". If that file is open elsewhere, FileCopy fails and Canc asks for
        ' it to be closed.
        Nomefile = MyPath & Opera_Stampa & "_costi.RTF"

        Lab_InStampa.Text = "File in stampa: ... costi.rtf"
        ' Lets the label repaint before the long copy and fill steps block the UI thread.
        Application.DoEvents()

        FileCopy(NomefileIN, Nomefile)
        nome_cost = Nomefile
        ' The "pi" mode makes Ciclo_Sui_Tag send table tags to RiempiTabella, and sets which
        ' template rows RiempiTabella repeats for STAMPA_TEMP.
        fl_stampa = "pi"

        ' Runs before the tag walk, so whatever it prepares in the database is in place when the
        ' tags query it.
        Call Crea_Tabella_Costi()
        'Crea Documento rtf con tags canc-canc e modifichiamolo
        Call MIANORtfTag(Nomefile)

        Lab_Costi.Text = MyLeft(Nomefile, 3) + " ... \" + Opera_Stampa + "_costi.RTF"

        Lab_Costi.Visible = True
        OggettoRTFTag = Nothing

        Application.DoEvents()

        ' Keeps the success path from falling through into the Canc message.
        Exit Sub
Canc:
        MsgBox("Chiudere il file RTF prima di rigenerarlo!" & vbCrLf & Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' Opens the copied file for tag replacement, fills it through Ciclo_Sui_Tag, and always closes
    ''' it, saving the result.
    ''' </summary>
    Private Sub MIANORtfTag(ByVal Nome As String)
        Dim sLeftRTF As Integer

        OggettoRTFTag = CreateObject("DLLRTF1.RtfTagProducer")

        ' Source and target are the same file, so the tags are replaced in the copy made by
        ' FileCopy and the template stays untouched. On failure the report is left unfilled, a
        ' beep sounds and an exception is passed back to the caller.
        If OggettoRTFTag.NuovoFileXML(Nome, Nome) = False Then
            OggettoRTFTag = Nothing
            Beep()
            Nome = ""
            Throw New System.IO.IOException("NuovoFileXML")
        End If

        Dim Nometaglio As String = UCase(Nome)

        ' The Finally block closes the file and drops the COM reference even if the walk throws;
        ' the exception still reaches Canc in cmd_Costi.
        Try
            Call Ciclo_Sui_Tag()
        Finally
            sLeftRTF = OggettoRTFTag.ChiudiFile(True)
            OggettoRTFTag = Nothing
        End Try

    End Sub 'MIANORtfTag

    ''' <summary>
    ''' Visits every ##tag## in the open document in index order, skipping tags that DecodeTag
    ''' rejects, and either fills a table or replaces a single value for each tag.
    ''' </summary>
    Private Sub Ciclo_Sui_Tag()
        Dim TabOn As Integer, TipoTab As String = "", Tabella As String = ""
        Dim CAMPO As String = "", ORD As String = "", posi As String = ""
        Dim I As Long, NTAG As Long

        Dim tag1 As String, WidthI As Long, HeightI As Long

        'calcolo numero dei cancelletto-campo da sostituire
        NTAG = OggettoRTFTag.TrovaTagsCancellettoCancelletto
        'ciclo sui tags
        For I = 1 To NTAG
            ' Tags are indexed from 1 up to the count returned by TrovaTagsCancellettoCancelletto;
            ' a count of 0 skips the loop entirely.
            tag1 = OggettoRTFTag.TagCancellettoCancelletto(I)

            'scodificare tag e prendere campi data entry del TAG#mm_scheda_schede/NUMEROSCHEDA#
            If DecodeTag(tag1, TabOn, TipoTab, Tabella, CAMPO, posi, WidthI, HeightI) = 0 Then GoTo ProssimoTagName

            'Tabella
            If TabOn = -1 Then
                ' TabOn -1 marks a table tag; the mu, mm and gen modes use the RiempiTabella_M
                ' variant, and every other mode uses RiempiTabella.
                If (fl_stampa = "mu" Or fl_stampa = "mm" Or fl_stampa = "gen") Then
                    Call RiempiTabella_M(OggettoRTFTag, tag1, TipoTab, Tabella)
                Else
                    Call RiempiTabella(OggettoRTFTag, tag1, TipoTab, Tabella)
                End If
            Else 'TABELLE POPOLATE DALL'ESTERNO
                ' Both plain field tags (TabOn 0) and image tags (TabOn -2) take this branch. The
                ' table name chooses the ordering, so the first row read below depends on it.
                If Tabella = "STAMPA_TEMP" Then
                    ORD = "Select * from " & Tabella & " order by nsubsistema, ncompo, nscheda"
                ElseIf Tabella = "STAMPA_GEN" Or Tabella = "STAMPA_SOG" Then
                    ORD = "Select * from " & Tabella & " order by IDKey"
                ElseIf Tabella = "STAMPA_TESTATA" Or Tabella = "STAMPA_COSTI" Then
                    ORD = "Select * from " & Tabella
                ElseIf Tabella = "FABBRICATI" Then
                    ' FABBRICATI is filtered to the current Opera by building the value directly
                    ' into the SQL text.
                    ORD = "Select * from " & Tabella & " where idfabbricato=" & Opera
                Else
                    ORD = "Select * from " & Tabella & " order by idinserimento"
                End If

                Dim LnewVal As String = Nothing, dataadap As New OleDb.OleDbDataAdapter(ORD, pconn)
                Dim mdatatable As New DataTable
                Dim MydataColumn As DataColumn
                Dim Mycommand As New OleDb.OleDbCommandBuilder(dataadap)
                Dim bindsource As New BindingSource

                ' All matching rows are loaded, but only the first row is used for the tag value.
                dataadap.Fill(mdatatable)

                bindsource.DataSource = mdatatable
                '------------ TRATTAMENTO RICAVARE V.D.B AD UN DETERMINATO TAG DEL SENTENCE SQL -------------

                'FOR EACH FIELD PRESENT AT TABLE opepiano (or Tabella) 
                Try
                    For Each MydataColumn In mdatatable.Columns
                        Dim ColName As String = MydataColumn.ColumnName

                        'CONFRONTARE IL TAG SQL CON IL TAG PRESENTE IN TABELLA
                        If UCase(ColName) = CAMPO Then
                            ' On an empty table Rows(0) throws; the Catch shows the message,
                            ' LnewVal stays Nothing and the tag is still processed.
                            LnewVal = mdatatable.Rows(0)(MydataColumn.Ordinal).ToString
                            Exit For
                        End If

                    Next
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try


                'Compila il documento.rtf tra $x$ e sostituisce TAG
                Call RiempiTag(OggettoRTFTag, tag1, Tabella, CAMPO, LnewVal, posi, 1)

                ProgressBarStampe.PerformStep()
                ' Wraps the bar back to 1 when it fills, so it cycles: with Maximum 10 and Step 1,
                ' the tenth tag resets it to 1.
                If ProgressBarStampe.Value = ProgressBarStampe.Maximum Then ProgressBarStampe.Value = 1

                ' Called after RiempiTag has written the value, so the tag text is replaced by the
                ' field name.
                Call OggettoRTFTag.SostituisciStrTag(tag1, CAMPO)

                ' Com_Esci_C stops the walk after the current tag, and all later tags stay in the
                ' file unreplaced.
                If Com_Esci_C = True Then
                    Exit For
                End If

                dataadap.Dispose() : dataadap = Nothing
                mdatatable.Dispose() : mdatatable = Nothing
                Mycommand.Dispose() : Mycommand = Nothing
                bindsource.Dispose() : bindsource = Nothing
            End If


            'devo sapere quali campi appartengono alla mia tabella e 
            'quale tabella sto stampando'
ProssimoTagName:
        Next 'I

    End Sub
    ''' <summary>
    ''' Returns 0 only for an empty tag and -1 for any other tag. All outputs are reset first, so an
    ''' empty tag leaves them blank or zero.
    ''' </summary>
    Private Function DecodeTag(ByRef Tag1 As String, ByRef TabOn As Integer, ByRef TipoTab As String, ByRef Tabella As String, ByRef CAMPO As String, ByRef posi As String, ByRef WidthI As Long, ByRef HeightI As Long) As Long

        TabOn = 0
        TipoTab = ""
        Tabella = "" : CAMPO = "" : posi = ""
        DecodeTag = 0

        'Tabella GRIGLIA FISSATA
        WidthI = 0
        HeightI = 0

        If Tag1 = "" Then Exit Function
        ' Upper-casing and removing spaces let "# tabella" match "#TABELLA" and keep CAMPO in
        ' upper case for column matching.
        Dim TagTabella As String = UCase(Tag1)
        TagTabella = Replace(TagTabella, " ", "")

        If InStr(TagTabella, "#TABELLA") > 0 Then                'cerco "TABELLA
            TabOn = -1
            TagTabella = Estrae_Stringa(TagTabella, "#TABELLA", "")
        ElseIf InStr(TagTabella, "#IMMAGINE") > 0 Then             'cerco "#IMMAGINE
            TabOn = -2
            TagTabella = Estrae_Stringa(TagTabella, "#IMMAGINE", "")
        End If

        'Scodifichiamo il tag inserito # senza "tabella" 
        TagTabella = Replace(TagTabella, "#", "|")
        ' Both # and / become the | separator, and the string is ended with CR LF before
        ' Carico_167 splits it into ANA.
        TagTabella = Replace(TagTabella, "/", "|") & Chr(13) & Chr(10)    'SEPARATORI DATI
        ' ReDim without Preserve clears ANA, so slots left over from the previous tag cannot leak
        ' into this one.
        ReDim ANA(10, 1) 'CONTIENE I DATI ETRATTI DA CARICO 167

        Call Carico_167(TagTabella, ANA, 1)

        Dim Pos As Integer = 0
        ' For table tags ANA slot 1 holds the table type, so Pos 1 shifts table, field and
        ' position to slots 2, 3 and 4. Other tags read them from slots 1, 2 and 3.
        If TabOn = -1 Then                            'Tabella Vera
            TipoTab = Trim(ANA(1, 1))
            Pos = 1
        End If

        If TabOn = -2 Then                            'Tabella Immagine
            ' Val returns 0 for text that is not numeric, so a missing size becomes 0.
            WidthI = Val(ANA(3, 1))
            HeightI = Val(ANA(4, 1))
        End If
        'ANA(1, 1) = T o D
        'ANA(2, 1) = Tabella in presenza del T o D
        'ANA(3, 1) = CAMPO 

        Tabella = Trim(ANA(1 + Pos, 1))     'TABELLA
        CAMPO = Trim(ANA(2 + Pos, 1))
        posi = ANA(3 + Pos, 1)
        Return -1 'VERO : Ho estratto una tabella

    End Function 'DecodeTag

    ''' <summary>
    ''' For type D, repeats the template rows once per record of Tabella. Grouping keys from the
    ''' previous record decide the first repeated row, so group header rows print only when a key
    ''' changes. An empty result removes the table, and type F only opens a fixed table.
    ''' </summary>
    Private Sub RiempiTabella(ByVal OggettoRTFTag As DLLRTF1.RtfTagProducer, ByVal TagTabella As String, ByVal TipoTab As String, ByVal Tabella As String)
        Dim J As Integer
        Dim ORD As String
        Dim fl_sottosis As String = "", Co_app As String = "", classe_req As String = ""
        Dim classe_req_p As String = "", fl_sottosis_p As String = "", Co_app_p As String = ""
        Dim Nr As Long, NC As Long, NTab As Integer, Nn As Integer
        Dim X As Integer
        Dim WidthI As Long = 0, HeightI As Long = 0
        Dim MydataRowScheda As DataRow

        Dim tit_u As String = "", ckey As String = "", tit_u_p As String = "", ckey_p As String = ""
        Dim dataadap As New OleDb.OleDbDataAdapter
        Dim mdatatable As New DataTable
        Dim Mycommand As New OleDb.OleDbCommandBuilder(dataadap)
        Dim bindsource As New BindingSource

        Dim TabG As String = "", TipoRif As String = "", ASC_Tit_U1 As String = "", TestoRif As String = ""

        ' Decodes the same tag again. Because it is a table tag, TabG receives the type, TipoRif
        ' the table, ASC_Tit_U1 the field and TestoRif the position.
        Call DecodeTag(TagTabella, NTab, TabG, TipoRif, ASC_Tit_U1, TestoRif, WidthI, HeightI)

        'Colonna del Tag di partenza 
        X = 1

        Try
            Select Case TipoTab
                Case "D" 'TABELLA MODEL (DOCUMENT.RTF)
                    'TROVA LA RIGA DEL TAG CANCCANC : RITORNA LA RIGA
                    Nr = OggettoRTFTag.ApriTabellaTag(TagTabella)

                    If Tabella = "STAMPA_TEMP" Then
                        If fl_stampa = "pp" Then
                            ORD = "Select * from " & Tabella & " order by IDKey, nbottone"
                        Else
                            ORD = "Select * from " & Tabella & " order by nsubsistema, ncompo, nscheda, nbottone"
                        End If
                    Else
                        ORD = "Select * from " & Tabella & " order by idinserimento"
                    End If

                    dataadap = New OleDb.OleDbDataAdapter(ORD, pconn)
                    dataadap.Fill(mdatatable)

                    bindsource.DataSource = mdatatable

                    'Se la tabella contiene delle righe
                    OggettoRTFTag.TipoRigaTabellaCorrente(1)
                    OggettoRTFTag.SalvaRigaTabellaCorrente()

                    If bindsource.Count <> 0 Then
                        bindsource.MoveFirst()
                        MydataRowScheda = mdatatable.Rows(bindsource.Position)
                        With MydataRowScheda
                            'Classe_Req, nsubsistema, ncomponente, scheda
                            If Tabella = "STAMPA_TEMP" Then
                                If fl_stampa = "pp" Then

                                    classe_req = .Item("Classe_Req").ToString
                                    fl_sottosis = .Item("nsubsistema").ToString
                                    Co_app = .Item("ncompo").ToString
                                    ckey = .Item("nscheda").ToString
                                    tit_u = .Item("requisito_T").ToString

                                    'POSSIBILE ERRORE: AD FORM APERTO - SPOSTARE ELEMENTO SUBSISTEMI TRA DB TEMP E MDB

                                Else
                                    fl_sottosis = .Item("nsubsistema").ToString
                                    Co_app = .Item("ncompo").ToString
                                    ckey = .Item("nscheda").ToString
                                End If
                                ' The "previous" keys start as "0" or Nothing, so the first record
                                ' normally differs from them, keeps RigaIni 2 and prints every
                                ' header row.
                                classe_req_p = Nothing
                                tit_u_p = Nothing
                                fl_sottosis_p = "0"
                                Co_app_p = "0"
                                ckey_p = "0"
                            End If
                        End With

                        For J = 1 To bindsource.Count
                            'ORDINAMENTO PER SUBSISTEMA
                            MydataRowScheda = mdatatable.Rows(bindsource.Position)
                            With MydataRowScheda
                                Dim RigaIni As Long = 2
                                If Tabella = "STAMPA_TEMP" Then
                                    Select Case fl_stampa
                                        Case "pi"
                                            ' Checks run in order and later ones override earlier
                                            ' ones. For example, the same subsystem and component
                                            ' with a new card gives 6, and all three keys the same
                                            ' gives 7.
                                            If fl_sottosis = fl_sottosis_p Then RigaIni = 4
                                            If Co_app = Co_app_p Then RigaIni = 6
                                            If ckey = ckey_p Then RigaIni = 7
                                        Case "pp"
                                            ' In "pp" mode a change of Classe_Req restarts at row
                                            ' 2. Within the same class the component and title
                                            ' decide between 6, 8, 9 and 13, and B_cont rows
                                            ' always start at 13.
                                            If classe_req = classe_req_p Then
                                                RigaIni = 6
                                                If tit_u = tit_u_p And Co_app = Co_app_p Then
                                                    RigaIni = 13
                                                ElseIf Co_app = Co_app_p Then
                                                    RigaIni = 9
                                                ElseIf fl_sottosis <> fl_sottosis_p Then
                                                    RigaIni = 6
                                                Else
                                                    RigaIni = 8
                                                End If
                                                If .Item("IDBottoni").ToString = "B_cont" Then RigaIni = 13
                                            Else
                                                RigaIni = 2
                                            End If
                                        Case Else
                                            If fl_sottosis = fl_sottosis_p Then RigaIni = 4
                                            If Co_app = Co_app_p Then RigaIni = 6
                                            If ckey = ckey_p Then RigaIni = 9
                                    End Select
                                End If

                                'POSIZIONA SU RIGA 2 PERCHE SU MODELLO RIGA 1 E INTESTAZIONE
                                '3 righe canc canc: Intestazione, Dati, END Tabella
                                For X = RigaIni To Nr - 1
                                    OggettoRTFTag.TipoRigaTabellaCorrente(X)
                                    NC = OggettoRTFTag.NumeroTagsCancCancRigaCorrenteTabella

                                    If NC > 0 And X > 3 And X < Nr Then
                                        OggettoRTFTag.TipoRigaTabellaCorrente(X)

                                        Call ColonneRiga(NC, MydataRowScheda, Nn, _
                                                    TipoTab, Tabella, ASC_Tit_U1, TestoRif)


                                    Else
                                        Call ColonneRiga(NC, MydataRowScheda, Nn, _
                                                    TipoTab, Tabella, ASC_Tit_U1, TestoRif)
                                    End If

                                Next X

                                If Tabella = "STAMPA_TEMP" Then
                                    classe_req = .Item("Classe_Req").ToString
                                    fl_sottosis = .Item("nsubsistema").ToString
                                    Co_app = .Item("ncompo").ToString
                                    ckey = .Item("nscheda").ToString
                                    tit_u = .Item("requisito_T").ToString
                                End If
                            End With

                            ' After the move the _p variables hold the record about to be printed,
                            ' while the plain ones still hold the one just printed, so the next
                            ' comparison is between consecutive records. On the last record the
                            ' position does not advance.
                            bindsource.MoveNext()
                            MydataRowScheda = mdatatable.Rows(bindsource.Position)
                            With MydataRowScheda
                                If bindsource.Position + 1 <= bindsource.Count AndAlso Tabella = "STAMPA_TEMP" Then
                                    classe_req_p = .Item("Classe_Req").ToString
                                    fl_sottosis_p = .Item("nsubsistema").ToString
                                    Co_app_p = .Item("ncompo").ToString
                                    ckey_p = .Item("nscheda").ToString
                                    tit_u_p = .Item("requisito_T").ToString
                                End If
                            End With
                        Next J

                        ' The closing row is saved once, after every record, and the table is then
                        ' committed.
                        OggettoRTFTag.TipoRigaTabellaCorrente(Nr)
                        OggettoRTFTag.SalvaRigaTabellaCorrente()

                        'COSI' NON CREA PIU' RIGHE VUOTE IMPRIMENDO UN MANUALE
                        'OGNI TAB CANCCANC COMPLETATO, CANCELLA LA RIGA CANCCANC
                        OggettoRTFTag.SalvaTabellaCorrente()

                    Else
                        ' With no records, the table is reopened and deleted so the report holds
                        ' no empty table.
                        Nr = OggettoRTFTag.ApriTabellaTag(TagTabella)
                        OggettoRTFTag.EliminaChiudiTabella()

                    End If

                    bindsource.Dispose() : bindsource = Nothing
                    dataadap.Dispose() : dataadap = Nothing
                    mdatatable.Dispose() : mdatatable = Nothing
                    Mycommand.Dispose() : Mycommand = Nothing

                Case "F"
                    ' Fixed tables are only opened and their tag count read; no rows are filled
                    ' from the database here.
                    OggettoRTFTag.ApriTabellaFissa(TagTabella)
                    Nr = OggettoRTFTag.NumeroTagsTabellaFissa

            End Select

        Catch ex As Exception
            ' Errors are shown but not passed on, so the tag walk goes on with the next tag.
            MsgBox(ex.Message)
        End Try

    End Sub 'RiempiTabella

End Class
