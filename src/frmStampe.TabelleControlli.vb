' Builds the rows of the Stampa_Temp table that the printed reports read, by walking the building,
' subsystem, component and card hierarchy over the form's shared OleDb connection pconn.
' Crea_Tabella_PC goes top-down from each building and writes one row per control button of each
' card. Crea_Tabella_PP starts from requirement classes, writes one row per component requirement
' and, if asked, one row per control linked to that requirement. Both nest several open data
' readers on pconn. They resolve names and cadences through TrovaNome, CreaTotale and
' ControllaCadenza, and read form checkboxes to decide which text columns are filled. Each
' advances ProgressBarStampe per inserted row and checks Com_Esci_C to stop early.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Partial Public Class frmStampe
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks Fabbricati, then their Subsistemi, Componenti and Schede, each filtered on fl_st and
    ''' ordered by insertion order. For every card it reads the diagnostic button (B_diag) once,
    ''' then writes one Stampa_Temp row per control button (B_cont). Each row carries the subsystem,
    ''' component and card codes and names, the control's title, procedure, company, cadence,
    ''' duration and due date, plus the card's diagnostic title and description. Rows are appended
    ''' in the same nested order, so the table reads as a tree flattened building by building.
    ''' </summary>
    Private Sub Crea_Tabella_PC()  'subsistemi- componenti - schede - tabella bottoni controlli 
        Dim comando_a As String = Nothing
        Dim comando_check As String = Nothing
        Dim comando_d As String = Nothing
        Dim comando_e As String = Nothing
        Dim comando_f As String = Nothing
        Dim comando_g As String = Nothing
        Dim comando_h As String = Nothing
        Dim comando_i As Object
        Dim Cod_Sc_Temp As String = Nothing
        Dim ctrl_cod_b_subs As String = Nothing
        Dim ctrl_cod_b_compoonen As String = Nothing
        Dim ctrl_cod_b_schede As String = Nothing
        ' Col_T, Col_D and Col_A count subsystems, components and cards inside their parent and
        ' are reset at each new parent; only Col_T is tested, at the insert.
        Dim Col_T As Integer
        Dim Col_D As Integer
        Dim Col_A As Integer
        Dim insert As String = Nothing


        ' Called before any query, so whatever it resets is done before rows are appended below.
        PulisciTabelle()
        comando_a = "select * from Fabbricati order by IDFabbricato"

        ' This outer reader stays open for the whole method; every inner reader is opened on the
        ' same pconn while it is still open, and it is closed at the end or on the early exit.
        Dim comandoA As New OleDbCommand(comando_a, pconn)
        Dim RigaRISA As OleDbDataReader = comandoA.ExecuteReader()
        While RigaRISA.Read
            ' Only subsystems flagged fl_st are printed; ordering by IDInserimento keeps them in
            ' entry order.
            comando_d = "select * from Subsistemi where idfabbricato=? and fl_st=true order by IDInserimento"
            Dim comandoD As New OleDbCommand(comando_d, pconn)
            comandoD.Parameters.AddWithValue("@idfabbricato", RigaRISA.Item("IDFabbricato"))
            Dim Subs As OleDbDataReader = comandoD.ExecuteReader()
            ' Restarting at 0 per building makes Col_T equal 1 exactly while the first subsystem
            ' of that building is processed.
            Col_T = 0
            While Subs.Read()
                ctrl_cod_b_subs = Subs.Item("Codice")
                Col_T += 1
                comando_f = "select * from Componenti where IDSubsistema = ? and fl_st=true order by idinserimento"
                Dim comandoE As New OleDbCommand(comando_f, pconn)
                comandoE.Parameters.AddWithValue("@IDSubsistema", Subs.Item("IDSubsistema"))
                Dim Compon As OleDbDataReader = comandoE.ExecuteReader()
                Col_D = 0
                ' A subsystem without flagged components skips straight to closing Compon.
                If Compon.HasRows Then
                    While Compon.Read()
                        ctrl_cod_b_compoonen = Compon.Item("Codice")
                        Col_D += 1
                        comando_e = "select * from Schede where IDComponente = ? and fl_st=true order by idinserimento"
                        Dim comandoF As New OleDbCommand(comando_e, pconn)
                        comandoF.Parameters.AddWithValue("@IDComponente", Compon.Item("IDComponente"))
                        Dim Schede As OleDbDataReader = comandoF.ExecuteReader()
                        Col_A = 0
                        While Schede.Read()
                            ctrl_cod_b_schede = Schede.Item("Codice")
                            Col_A += 1
                            ' Declared inside the card loop so each card starts with Nothing and
                            ' never inherits the diagnostic text of the previous card.
                            Dim tit_diag_T As String = Nothing
                            Dim tit_diag_D As String = Nothing
                            ' The B_diag row of this card supplies the diagnostic title and
                            ' description copied into every control row of the same card; if
                            ' several such rows exist, the last one read wins.
                            comando_g = "select * from Tab_Bottoni where IDBottoni='B_diag' and IDSchede = ?"
                            Dim comandoG As New OleDbCommand(comando_g, pconn)
                            comandoG.Parameters.AddWithValue("@IDSchede", Schede.Item("idschede"))
                            Dim DATI_G As OleDbDataReader = comandoG.ExecuteReader()
                            If DATI_G.HasRows Then
                                While DATI_G.Read
                                    tit_diag_T = DATI_G("Titolo")
                                    ' ToString of a DBNull is an empty string, and VB compares
                                    ' Nothing as an empty string, so a null or empty description
                                    ' leaves tit_diag_D as Nothing, later written as "".
                                    If DATI_G("Descrizione").ToString <> Nothing Then tit_diag_D = DATI_G("Descrizione")
                                End While
                            End If
                            DATI_G.Close()
                            ' Each B_cont row of the card is one control and becomes one
                            ' Stampa_Temp row, ordered by title within the card.
                            comando_check = "select * from Tab_Bottoni where IDBottoni='B_cont' and IDSchede = ? order by IDSchede, Titolo"

                            Dim comandoheck As New OleDbCommand(comando_check, pconn)
                            comandoheck.Parameters.AddWithValue("@IDSchede", Schede.Item("idschede"))
                            Dim DATI_check As OleDbDataReader = comandoheck.ExecuteReader()

                            While DATI_check.Read()
                                Cod_Sc_Temp = DATI_check.Item("Codice")
                                ' Any failure while preparing this control, in ControllaCadenza,
                                ' TrovaNome, CreaTotale or a value conversion, shows the message
                                ' and moves on to the next control without inserting it; prefixing
                                ' "" turns a DBNull cadence into an empty string.
                                Try
                                    comando_h = "" & DATI_check("Cadenza")
                                    ' moltip is text; it is only used in the multiplication below,
                                    ' where VB converts it to a number.
                                    Dim moltip As String = ControllaCadenza(comando_h)

                                    Dim Ditta As String
                                    If DATI_check.Item("Ditta") IsNot DBNull.Value Then
                                        ' A null company id gives an empty name without calling
                                        ' TrovaNome; otherwise the name is looked up in Tab_Ditte.
                                        Ditta = TrovaNome("Tab_Ditte", DATI_check.Item("Ditta"))
                                    Else
                                        Ditta = ""
                                    End If
                                    Dim Procedura As String
                                    If DATI_check.Item("Procedura") IsNot DBNull.Value Then
                                        Procedura = TrovaNome("Tab_Controllo", "" & DATI_check.Item("Procedura"))
                                    Else
                                        Procedura = ""
                                    End If
                                    comando_i = DATI_check.Item("idtabbot")
                                    ' Both texts are built by CreaTotale from Tab_Con_RP and
                                    ' Tab_Con_AN for this control's idtabbot.
                                    Dim requisiti As String = CreaTotale("Tab_Con_RP", comando_i)
                                    Dim anomalie As String = CreaTotale("Tab_Con_AN", comando_i)

                                    Dim cadenza As String = Nothing
                                    ' The cadence text picks the first matching case: the two
                                    ' literal cadences are copied as they are, a null Periodicita
                                    ' gives "", otherwise Periodicita times the multiplier plus "
                                    ' giorni". For example, Periodicita 3 with a multiplier of
                                    ' "30" gives "90 giorni".
                                    If comando_h = "A guasto" Then
                                        cadenza = "A guasto"
                                    ElseIf comando_h = "Quando occorre" Then
                                        cadenza = "Quando occorre"
                                    ElseIf IsDBNull(DATI_check.Item("Periodicita")) Then
                                        cadenza = ""
                                    Else
                                        cadenza = DATI_check.Item("Periodicita") * moltip & " giorni"
                                    End If
                                    Dim Scadenza As Date
                                    ' A null or empty due date falls back to today; the string
                                    ' from Date.Today is converted back to a Date, so the time
                                    ' part is midnight.
                                    If DATI_check.Item("Scadenza").ToString = Nothing Then
                                        Scadenza = Date.Today.ToString
                                    Else
                                        Scadenza = DATI_check.Item("Scadenza")
                                    End If

                                    ' 22 columns and 22 placeholders. OleDb binds ? parameters by
                                    ' position and ignores their names, so the AddWithValue calls
                                    ' below must stay in exactly this column order.
                                    insert = "INSERT INTO Stampa_Temp ([IDOpera],[IDFabbricato],[nsubsistema],[nomesubsistema],[ncompo]" & _
                                    ",[nomecomponente],[nscheda],[NomeScheda],[IDBottoni],[NBottone],[titolo],[descrizione],[Procedura],[Ditta]" & _
                                    ",[Periodicita],[Requisiti],[Anomalie],[Diagnostica_T],[Diagnostica_D]" & _
                                    ",[Cadenza],[durata],[Scadenza]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                    ' This inner Try covers only the insert and the progress bar,
                                    ' so a failed insert is reported and the loop still reaches
                                    ' the Com_Esci_C check.
                                    Try

                                        STcmd = New OleDb.OleDbCommand(insert, pconn)
                                        With STcmd
                                            ' Only rows of the first subsystem of a building carry
                                            ' IDOpera and IDFabbricato; rows of later subsystems
                                            ' get empty strings in both columns. IDOpera comes
                                            ' from the building row and IDFabbricato from the
                                            ' subsystem row, which holds the same building id
                                            ' because of the query filter.
                                            If Col_T = 1 Then
                                                .Parameters.AddWithValue("@IDOpera", RigaRISA("IDOpera"))
                                                .Parameters.AddWithValue("@IDFabbricato", Subs("IDFabbricato"))
                                            Else
                                                .Parameters.AddWithValue("@IDOpera", "")
                                                .Parameters.AddWithValue("@IDFabbricato", "")
                                            End If
                                            .Parameters.AddWithValue("@nsubsistema", ctrl_cod_b_subs)
                                            .Parameters.AddWithValue("@nomesubsistema", Subs("NomeSubsistema"))
                                            .Parameters.AddWithValue("@ncompo", ctrl_cod_b_compoonen)
                                            .Parameters.AddWithValue("@nomecomponente", Compon("NomeComponente"))
                                            .Parameters.AddWithValue("@nscheda", ctrl_cod_b_schede)
                                            .Parameters.AddWithValue("@NomeScheda", Schede("NomeSchede"))
                                            .Parameters.AddWithValue("@IDBottoni", DATI_check("IDBottoni"))
                                            ' The control number joins card code and control code,
                                            ' e.g. card "S2" and control "5" give "S2/5".
                                            .Parameters.AddWithValue("@NBottone", ctrl_cod_b_schede & "/" & Cod_Sc_Temp)
                                            .Parameters.AddWithValue("@titolo", DATI_check("Titolo"))
                                            ' The control's long description is written only when
                                            ' Ck_sc_des is ticked; otherwise the column gets "".
                                            If Ck_sc_des.Checked Then
                                                .Parameters.AddWithValue("@descrizione", DATI_check("Descrizione"))
                                            Else
                                                .Parameters.AddWithValue("@descrizione", "")
                                            End If
                                            ' Procedura and Ditta are assigned on both branches
                                            ' above; this guard turns a Nothing returned by
                                            ' TrovaNome into "".
                                            .Parameters.AddWithValue("@Procedura", If(Procedura Is Nothing, "", Procedura))
                                            .Parameters.AddWithValue("@Ditta", If(Ditta Is Nothing, "", Ditta))
                                            ' Periodicita is passed as read, so a null value stays
                                            ' DBNull in the printed row, while the cadence text
                                            ' above shows "".
                                            .Parameters.AddWithValue("@Periodicita", DATI_check.Item("Periodicita"))
                                            .Parameters.AddWithValue("@Requisiti", If(requisiti Is Nothing, "", requisiti))
                                            .Parameters.AddWithValue("@Anomalie", If(anomalie Is Nothing, "", anomalie))
                                            .Parameters.AddWithValue("@Diagnostica_T", If(tit_diag_T Is Nothing, "", tit_diag_T))
                                            .Parameters.AddWithValue("@Diagnostica_D", If(tit_diag_D Is Nothing, "", tit_diag_D))
                                            .Parameters.AddWithValue("@Cadenza", cadenza)
                                            .Parameters.AddWithValue("@durata", DATI_check.Item("durata"))
                                            .Parameters.AddWithValue("@Scadenza", Scadenza)
                                            .ExecuteNonQuery()
                                        End With
                                        ' One step per inserted row; when the bar reaches Maximum
                                        ' it is set back to 1, so it cycles instead of staying
                                        ' full.
                                        With ProgressBarStampe
                                            .PerformStep()
                                            If .Value = .Maximum Then .Value = 1
                                        End With
                                    Catch ee As Exception
                                        MsgBox(ee.Message)
                                    End Try
                                    ' Checked after every control. When set, all five open readers
                                    ' are closed from innermost to outermost before leaving; rows
                                    ' already inserted stay in Stampa_Temp.
                                    If Com_Esci_C = True Then
                                        DATI_check.Close()
                                        Schede.Close()
                                        Compon.Close()
                                        Subs.Close()
                                        RigaRISA.Close()
                                        Exit Sub
                                    End If
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                            End While
                            ' Each reader is closed after its loop ends and before the parent
                            ' reader's next Read opens a fresh one.
                            DATI_check.Close()
                        End While
                        Schede.Close()
                    End While
                End If
                Compon.Close()
            End While
            Subs.Close()
        End While
        RigaRISA.Close()

    End Sub

    ''' <summary>
    ''' Builds the requirements report. It takes each requirement class by description and the
    ''' flagged (mm) component requirements of that class, then the owning component and subsystem,
    ''' both filtered on fl_st, and writes one Stampa_Temp row per requirement. When Ck_sp_co is
    ''' ticked, the controls linked to that requirement through Tab_Con_RP follow its row, each
    ''' resolved to its button and card. Checkboxes decide whether descriptions, minimum levels and
    ''' regulations are copied.
    ''' </summary>
    Private Sub Crea_Tabella_PP() ' requisiti primari- componenti e controlli
        Dim comando_u As String = Nothing
        Dim comando_t As String = Nothing
        Dim comando_v As String = Nothing
        Dim comando_w As String = Nothing
        Dim comando_C_S As String = Nothing
        Dim comando_C_S_D As String = Nothing
        Dim comando_Des_C As String = Nothing
        Dim insert As String = Nothing

        Dim Cod_Sb_Temp As String = Nothing
        Dim Cod_Co_Temp As String = Nothing
        Dim Cod_Sc_Temp As String = Nothing
        Dim Nome_scheda As String = Nothing


        PulisciTabelle()

        ' Requirement classes sorted by description give the outer grouping of the report.
        comando_v = "select * from Tab_CL_Requisiti order by Descrizione"
        Dim comandotCR As New OleDbCommand(comando_v, pconn)
        Dim tabClasse_Req As OleDbDataReader = comandotCR.ExecuteReader
        Dim IDReq As Integer
        If tabClasse_Req.HasRows Then
            While tabClasse_Req.Read
                IDReq = tabClasse_Req("ID_Req")
                ' ID_Req of the class matches classe_req of the component requirements; only rows
                ' with mm true are taken, ordered by component and code.
                comando_t = "select * from Des_componenti where classe_req=? and mm=true order by IDComponente, codice"

                Dim comandotD As New OleDbCommand(comando_t, pconn)
                comandotD.Parameters.AddWithValue("@classe_req", IDReq)
                Dim DatiD As OleDbDataReader = comandotD.ExecuteReader
                While DatiD.Read
                    ' A requirement whose component is not flagged fl_st finds no row here and
                    ' produces no output.
                    comando_u = "select * from Componenti where IDComponente = ? and fl_st=true"
                    Dim comandoU As New OleDbCommand(comando_u, pconn)
                    comandoU.Parameters.AddWithValue("@IDComponente", DatiD.Item("IDComponente"))
                    Dim Compon As OleDbDataReader = comandoU.ExecuteReader
                    If Compon.HasRows Then
                        While Compon.Read
                            ' The subsystem owning the component must also be flagged fl_st,
                            ' otherwise the requirement is skipped.
                            comando_C_S = "select * from Subsistemi where IDSubsistema = ? and fl_st=true"
                            Dim comandoSs As New OleDbCommand(comando_C_S, pconn)
                            comandoSs.Parameters.AddWithValue("@IDSubsistema", Compon.Item("IDSubsistema"))
                            Dim Subsist As OleDbDataReader = comandoSs.ExecuteReader
                            While Subsist.Read
                                Cod_Sb_Temp = Subsist.Item("Codice")
                                Cod_Co_Temp = Compon.Item("Codice")
                                ' 11 columns and 11 placeholders; the requirement row leaves the
                                ' card and control columns unset. Parameters must follow this
                                ' column order.
                                insert = "INSERT INTO Stampa_Temp ([IDFabbricato],[nsubsistema],[nomesubsistema],[ncompo]" & _
                                                                                             ",[nomecomponente],[classe_req],[Req_N],[Requisito_T],[Requisito_D]" & _
                                                                                             ",[Livello_minimo],[Normativa]) " & _
                                                                                             "VALUES (?,?,?,?,?,?,?,?,?,?,?)"
                                Try

                                    STcmd = New OleDb.OleDbCommand(insert, pconn)
                                    With STcmd
                                        .Parameters.AddWithValue("@IDFabbricato", Subsist("IDFabbricato"))
                                        .Parameters.AddWithValue("@nsubsistema", Cod_Sb_Temp)
                                        .Parameters.AddWithValue("@nomesubsistema", Subsist("NomeSubsistema"))
                                        .Parameters.AddWithValue("@ncompo", Cod_Co_Temp)
                                        .Parameters.AddWithValue("@nomecomponente", Compon("NomeComponente"))
                                        ' The class is stored as its description text, not its
                                        ' ID_Req.
                                        .Parameters.AddWithValue("@classe_req", tabClasse_Req("descrizione"))
                                        ' Requirement number is component code / requirement code,
                                        ' e.g. "C04" and "R2" give "C04/R2".
                                        .Parameters.AddWithValue("@Req_N", Cod_Co_Temp & "/" & DatiD("codice"))
                                        .Parameters.AddWithValue("@Requisito_T", DatiD("titolo"))
                                        ' Ck_sp_rq_des, Ck_sp_rq_pre and Ck_sp_rq_nor each decide
                                        ' whether description, minimum levels and regulation are
                                        ' copied or written as "".
                                        If Ck_sp_rq_des.Checked Then
                                            .Parameters.AddWithValue("@Requisito_D", DatiD("descrizione"))
                                        Else
                                            .Parameters.AddWithValue("@Requisito_D", "")
                                        End If
                                        If Ck_sp_rq_pre.Checked Then
                                            .Parameters.AddWithValue("@Livello_minimo", DatiD("livelli_minimi"))
                                        Else
                                            .Parameters.AddWithValue("@Livello_minimo", "")
                                        End If
                                        If Ck_sp_rq_nor.Checked Then
                                            .Parameters.AddWithValue("@Normativa", DatiD("normativa"))
                                        Else
                                            .Parameters.AddWithValue("@Normativa", "")
                                        End If
                                        .ExecuteNonQuery()
                                    End With
                                    With ProgressBarStampe
                                        .PerformStep()
                                        If .Value = .Maximum Then .Value = 1
                                    End With
                                Catch ee As Exception
                                    MsgBox(ee.Message)
                                End Try

                                ' Checked after each requirement row; it closes the four readers
                                ' open at this depth, innermost first.
                                If Com_Esci_C = True Then
                                    Subsist.Close()
                                    Compon.Close()
                                    DatiD.Close()
                                    tabClasse_Req.Close()
                                    Exit Sub
                                End If

                                ' Only when Ck_sp_co is ticked are the controls tied to this
                                ' requirement listed right after its row.
                                If Ck_sp_co.Checked Then
                                    ' Tab_Con_RP links a requirement, through KeyID equal to the
                                    ' requirement's PrimaryKey, to the idtabbot of each control
                                    ' that checks it.
                                    comando_w = "select * from Tab_Con_RP where KeyID=? " & "order by IDTabBot"
                                    Dim comandoW As New OleDbCommand(comando_w, pconn)
                                    comandoW.Parameters.AddWithValue("@KeyID", DatiD.Item("PrimaryKey"))
                                    Dim Tab_Bottoni As OleDbDataReader = comandoW.ExecuteReader
                                    If Tab_Bottoni.HasRows Then

                                        While Tab_Bottoni.Read
                                            'cerco i bottoni di controllo che hanno come requisito quello indicato
                                            comando_C_S_D = "select * from Tab_Bottoni where IDTabBot=? " & "order by IDSchede, codice"
                                            Dim comandoSD As New OleDbCommand(comando_C_S_D, pconn)
                                            comandoSD.Parameters.AddWithValue("@IDTabBot", Tab_Bottoni.Item("idtabbot"))
                                            Dim Bottoni As OleDbDataReader = comandoSD.ExecuteReader
                                            'trovata scheda di controllo
                                            While Bottoni.Read
                                                ' A control whose card is not flagged fl_st finds no
                                                ' card row and is not printed.
                                                comando_Des_C = "select * from Schede where IDSchede = ? and fl_st=true"
                                                Dim comandoDesC As New OleDbCommand(comando_Des_C, pconn)
                                                comandoDesC.Parameters.AddWithValue("@IDSchede", Bottoni.Item("idschede"))
                                                Dim Desc_Contr As OleDbDataReader = comandoDesC.ExecuteReader
                                                While Desc_Contr.Read
                                                    Nome_scheda = Desc_Contr.Item("Codice")
                                                    Cod_Sc_Temp = Bottoni.Item("Codice")
                                                    ' comando_C_S and comando_C_S_D are reused here to
                                                    ' hold the cadence text and its multiplier. Both are
                                                    ' rebuilt as SQL at the start of their next loop
                                                    ' iteration, after their readers are already open.
                                                    comando_C_S = "" & Bottoni.Item("Cadenza")
                                                    comando_C_S_D = ControllaCadenza(comando_C_S)

                                                    Dim Ditta As String
                                                    If Bottoni.Item("Ditta") IsNot DBNull.Value Then
                                                        Ditta = TrovaNome("Tab_Ditte", Bottoni.Item("Ditta"))
                                                    Else
                                                        Ditta = ""
                                                    End If
                                                    Dim Procedura As String
                                                    If Bottoni.Item("Procedura") IsNot DBNull.Value Then
                                                        Procedura = TrovaNome("Tab_Controllo", "" & Bottoni.Item("Procedura"))
                                                    Else
                                                        Procedura = ""
                                                    End If

                                                    ' Same cadence rule as in Crea_Tabella_PC: the
                                                    ' literal cadences are copied, a null Periodicita
                                                    ' gives "", otherwise Periodicita times the
                                                    ' multiplier plus " giorni".
                                                    Dim cadenza As String = Nothing
                                                    If comando_C_S = "A guasto" Then
                                                        cadenza = "A guasto"
                                                    ElseIf comando_C_S = "Quando occorre" Then
                                                        cadenza = "Quando occorre"
                                                    ElseIf IsDBNull(Bottoni.Item("Periodicita")) Then
                                                        cadenza = ""
                                                    Else
                                                        cadenza = Bottoni.Item("Periodicita") * comando_C_S_D & " giorni"
                                                    End If
                                                    Dim Scadenza As Date
                                                    ' Here only a DBNull due date falls back to today.
                                                    If Bottoni.Item("Scadenza") Is DBNull.Value Then
                                                        Scadenza = Date.Today.ToString
                                                    Else
                                                        Scadenza = Bottoni.Item("Scadenza")
                                                    End If

                                                    ' 18 columns and 18 placeholders for a control row
                                                    ' under a requirement; the parameter order below
                                                    ' must match.
                                                    insert = "INSERT INTO Stampa_Temp ([IDFabbricato],[nsubsistema],[nomesubsistema],[ncompo]" & _
                                                                                                             ",[nomecomponente],[nscheda],[NomeScheda],[classe_req],[IDBottoni],[NBottone],[titolo],[descrizione],[Procedura],[Ditta]" & _
                                                                                                             ",[Periodicita]" & _
                                                                                                             ",[Cadenza],[durata],[Scadenza]) " & _
                                                                                                             "VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                                                    Try
                                                        STcmd = New OleDb.OleDbCommand(insert, pconn)
                                                        With STcmd
                                                            ' Unlike Crea_Tabella_PC, every row here carries the
                                                            ' building id.
                                                            .Parameters.AddWithValue("@IDFabbricato", Subsist("IDFabbricato"))
                                                            .Parameters.AddWithValue("@nsubsistema", Cod_Sb_Temp)
                                                            .Parameters.AddWithValue("@nomesubsistema", Subsist("NomeSubsistema"))
                                                            .Parameters.AddWithValue("@ncompo", Cod_Co_Temp)
                                                            .Parameters.AddWithValue("@nomecomponente", Compon("NomeComponente"))
                                                            .Parameters.AddWithValue("@nscheda", Nome_scheda)
                                                            .Parameters.AddWithValue("@NomeScheda", Desc_Contr("NomeSchede"))
                                                            .Parameters.AddWithValue("@classe_req", tabClasse_Req("descrizione"))
                                                            .Parameters.AddWithValue("@IDBottoni", Bottoni("IDBottoni"))
                                                            .Parameters.AddWithValue("@NBottone", Nome_scheda & "/" & Cod_Sc_Temp)
                                                            .Parameters.AddWithValue("@titolo", Bottoni("Titolo"))
                                                            ' The control description is governed by
                                                            ' Ck_sp_co_des, separate from the requirement
                                                            ' description checkbox.
                                                            If Ck_sp_co_des.Checked Then
                                                                .Parameters.AddWithValue("@descrizione", Bottoni("Descrizione"))
                                                            Else
                                                                .Parameters.AddWithValue("@descrizione", "")
                                                            End If
                                                            .Parameters.AddWithValue("@Procedura", If(Procedura Is Nothing, "", Procedura))
                                                            .Parameters.AddWithValue("@Ditta", If(Ditta Is Nothing, "", Ditta))
                                                            .Parameters.AddWithValue("@Periodicita", Bottoni("Periodicita"))
                                                            .Parameters.AddWithValue("@Cadenza", cadenza)
                                                            .Parameters.AddWithValue("@durata", Bottoni("durata"))
                                                            .Parameters.AddWithValue("@Scadenza", Scadenza)
                                                            .ExecuteNonQuery()
                                                        End With
                                                        With ProgressBarStampe
                                                            .PerformStep()
                                                            If .Value = .Maximum Then .Value = 1
                                                        End With
                                                    Catch ee As Exception
                                                        MsgBox(ee.Message)
                                                    End Try
                                                    ' At this depth seven readers are open, and all are
                                                    ' closed innermost first before leaving.
                                                    If Com_Esci_C = True Then
                                                        Desc_Contr.Close()
                                                        Bottoni.Close()
                                                        Tab_Bottoni.Close()
                                                        Subsist.Close()
                                                        Compon.Close()
                                                        DatiD.Close()
                                                        tabClasse_Req.Close()
                                                        Exit Sub
                                                    End If
                                                End While
                                                Desc_Contr.Close()
                                            End While
                                            Bottoni.Close()
                                        End While
                                    End If
                                    Tab_Bottoni.Close()
                                End If
                            End While
                            Subsist.Close()
                        End While
                    End If
                    Compon.Close()
                End While
                DatiD.Close()
            End While
            tabClasse_Req.Close()
        End If
    End Sub

End Class
