' Fills the rows of RTF tables for a print form and keeps the form's print options and cost date
' range consistent. ColonneRiga walks the tags of the current table row held by OggettoRTFTag and
' decodes each one. It reads the matching column from a data row and has RiempiTag turn that raw
' value into the text to insert. It then replaces the tag and saves the row. The checkbox handlers
' cascade: a parent option checks or clears its sub-options and enables or disables them, and most
' handlers clear the Lab_ labels. The date picker handlers keep CostiDataIn, CostiDataFin and
' their day difference DeltaCosti in step with the pickers.
Imports System.Data.OleDb

Partial Public Class frmStampe
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' The parameters have no type, so they are ByRef Object and any change flows back to the
    ''' caller. CurrentColumn is used as a data row through its Table and Item members. cTagTab is
    ''' the number of tags to process, read by index starting at 1.
    ''' </summary>
    Private Sub ColonneRiga(ByRef cTagTab, ByRef CurrentColumn, ByRef TabOn, ByRef TipoTab, ByRef Tabella, ByRef CAMPO, ByRef posi)

        Dim Vuoto As Boolean = False
        Dim ValueCampo As String = Nothing
        Dim PrefTable As String
        Dim Tag1 As String
        Dim Len1 As Long
        Dim Fine1 As Long
        Dim NomeFunz As Long
        Dim prefesso As String
        Dim campoApp As String
        Dim RigaT As Integer


        ' Keeps the table name passed in, so it can be restored whenever a decoded tag leaves
        ' Tabella empty.
        prefesso = Tabella

        Try

            For IndexTag As Long = 1 To cTagTab

                Tag1 = OggettoRTFTag.TagCancCancRigaCorrenteTabella(IndexTag)

                Len1 = DecodeTag(Tag1, TabOn, TipoTab, Tabella, CAMPO, posi, NomeFunz, Fine1)

                If Tabella = "" Then Tabella = prefesso

                ValueCampo = Nothing

                Try

                    ' The match is against the uppercased column name, so CAMPO must already be
                    ' uppercase to hit. If no column matches, ValueCampo stays Nothing. A null or
                    ' empty cell gives "".
                    For Each col As DataColumn In CurrentColumn.Table.Columns
                        If UCase(col.ColumnName) = CAMPO Then
                            ' A string compared with Nothing is compared with "", so a DBNull
                            ' cell, whose ToString is "", takes the Else branch.
                            If CurrentColumn.Item(col.Ordinal).ToString <> Nothing Then
                                ValueCampo = CurrentColumn.Item(col.Ordinal)
                                Exit For
                            Else
                                ValueCampo = ""
                                Exit For
                            End If
                        End If
                    Next

                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try


                ' A zero length from DecodeTag leaves the tag untouched. CAMPO still counts toward
                ' the row flag below.
                If Len1 <> 0 Then


                    ' A TabOn of -2 sends the tag to Immagine with the fixed prefix "TABELLA". Any
                    ' other value is handled as text.
                    If TabOn = -2 Then

                        PrefTable = "TABELLA"
                        Immagine(Tag1, Tabella, CAMPO, ValueCampo, PrefTable, RigaT)

                    Else

                        ' RiempiTag overwrites CAMPO with the text to insert. Row 1 selects the
                        ' first row of the split value, and RiempiTag may set posi to "-1".
                        RiempiTag(OggettoRTFTag, Tag1, Tabella, CAMPO, ValueCampo, posi, 1)

                        ' In "pp" mode only tags containing /CLASSE_REQ are formatted as index
                        ' entries. In every other mode only tags containing /NOMESUBSISTEMA are.
                        Select Case fl_stampa
                            Case "pp"
                                If InStr(UCase(Tag1), "/CLASSE_REQ") > 0 Then
                                    campoApp = CAMPO
                                    CAMPO = OggettoRTFTag.FormattaComeVoceIndice(CAMPO, campoApp)
                                End If

                            Case Else
                                If InStr(UCase(Tag1), "/NOMESUBSISTEMA") > 0 Then
                                    campoApp = CAMPO
                                    CAMPO = OggettoRTFTag.FormattaComeVoceIndice(CAMPO, campoApp)
                                End If
                        End Select
                        OggettoRTFTag.SostituisciStrTagRigaCorrenteTabella(Tag1, CAMPO)
                    End If
                End If

                ' Set once any tag leaves CAMPO non-empty.
                If Not CAMPO = Nothing Then
                    Vuoto = True
                End If

            Next

            ' The row is saved only if at least one tag produced text, or if the row had no tags
            ' at all. A row whose tags all resolve to empty is not saved.
            If Vuoto = True Then
                OggettoRTFTag.SalvaRigaTabellaCorrente()
            Else
                If cTagTab = 0 Then
                    OggettoRTFTag.SalvaRigaTabellaCorrente()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Exit Sub

    End Sub
    ''' <summary>
    ''' Computes the text for one tag and returns it in CAMPO. When posi is positive it picks one
    ''' element of a multi-value cell. It sets posi to "-1" when more values follow in the next row.
    ''' </summary>
    Private Sub RiempiTag(ByVal OggettoRTFTag As DLLRTF1.RtfTagProducer, ByRef Tag1 As String, ByRef Tabella As String, ByRef CAMPO As String, ByRef ValueCampo As String, ByRef posi As String, ByRef Riga As Integer)

        On Error GoTo errori

        Dim PrefSpace As String = ""
        Dim Value As String = ""
        Dim TagX As String = Tag1


        ' And binds tighter than Or. The test is therefore: Tabella empty, or the tag with spaces
        ' removed equals "#" & Tabella & "#" while CAMPO is empty. In that case ValueCampo is
        ' ignored, and CAMPO ends as SostituisciCR applied to the empty Value.
        If Tabella = "" Or "#" & Tabella & "#" = Replace(TagX, " ", "") And CAMPO = "" Then
            If CAMPO = "" Then
                CAMPO = Tabella
            End If
            CAMPO = Estrae_DVT(CAMPO)
            Value = SostituisciCR(Value)
            CAMPO = Value
            Exit Sub
        End If

        Value = ValueCampo

        If Value <> "" Then
            ' Val returns 0 for non-numeric text, so such a posi takes the plain path and inserts
            ' the whole value.
            If Val(posi) > 0 Then
                ReDim ANA(20, 10)
                ' The value is terminated with "|" before Carico_167 splits it into the
                ' class-level ANA array, which is rebuilt here and erased after use.
                Value = Replace(Value, PrefSpace, "|") & "|" & PrefSpace
                Call Carico_167(Value, ANA, 1)
                ' For example, posi "2" with Riga 1 returns ANA(2, 1).
                Value = ANA(Val(posi), Riga)
                Value = SostituisciCR(Value)
                ' If the cell at Riga + 1 is filled, posi becomes "-1", which reaches
                ' ColonneRiga's caller through the ByRef chain.
                If UBound(ANA, 2) > Riga Then
                    If ANA(Val(posi), Riga + 1) <> "" Then
                        posi = "-1"
                    End If
                End If
                Erase ANA
            Else
                Value = SostituisciCR(Value)
            End If
        End If
        ' An empty or Nothing ValueCampo gives an empty CAMPO, so ColonneRiga does not count this
        ' tag toward saving the row.
        CAMPO = Value

        Exit Sub

' Error 3265 shows a message naming the tag, error 94 is ignored, and any other error shows its
' description. Every case uses Resume Next, so the method carries on at the next statement and
' still assigns CAMPO.
errori:
        If Err.Number = 3265 Then
            MsgBox("Attenzione campo " & Tag1 & " non corretto !", MsgBoxStyle.Critical)
            Resume Next
        End If
        If Err.Number = 94 Then
            Resume Next
        End If
        MsgBox(Err.Description)
        Resume Next
    End Sub

#Region "Prosp_2006BK"
    ''' <summary>
    ''' Changing Ck_si, Ck_sc and Ck_sp raises their own handlers, so their sub-options follow as
    ''' well. A CheckBox raises CheckedChanged only when its state actually changes.
    ''' </summary>
    Private Sub Ck_pm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ck_pm.CheckedChanged
        If Ck_pm.Checked = True Then
            Ck_si.Checked = True
            Ck_sc.Checked = True
            Ck_sp.Checked = True
        Else
            Ck_si.Checked = False
            Ck_sc.Checked = False
            Ck_sp.Checked = False
        End If
        Lab_si.Text = Nothing
        Lab_sp.Text = Nothing
        Lab_sc.Text = Nothing
    End Sub
    Private Sub Ck_si_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ck_si.CheckedChanged
        If Ck_si.Checked = False Then
            Ck_si_des.Checked = False
            Ck_si_des.Enabled = False
        Else
            Ck_si_des.Checked = True
            Ck_si_des.Enabled = True
        End If
        Lab_si.Text = Nothing
        Lab_sp.Text = Nothing
        Lab_sc.Text = Nothing
    End Sub
    Private Sub Ck_sc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ck_sc.CheckedChanged
        If Ck_sc.Checked = False Then
            Ck_sc_des.Checked = False
            Ck_sc_des.Enabled = False
        Else
            Ck_sc_des.Checked = True
            Ck_sc_des.Enabled = True
        End If
        Lab_si.Text = Nothing
        Lab_sp.Text = Nothing
        Lab_sc.Text = Nothing
    End Sub
    ''' <summary>
    ''' Clearing Ck_sp_co also runs its handler, which sets Ck_sp_co_des a second time to the same
    ''' state.
    ''' </summary>
    Private Sub Ck_sp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ck_sp.CheckedChanged
        If Ck_sp.Checked = False Then
            Ck_sp_rq_des.Checked = False
            Ck_sp_rq_des.Enabled = False
            Ck_sp_rq_pre.Checked = False
            Ck_sp_rq_pre.Enabled = False
            Ck_sp_rq_nor.Checked = False
            Ck_sp_rq_nor.Enabled = False
            Ck_sp_co.Checked = False
            Ck_sp_co.Enabled = False
            Ck_sp_co_des.Checked = False
            Ck_sp_co_des.Enabled = False
        Else
            Ck_sp_rq_des.Checked = True
            Ck_sp_rq_des.Enabled = True
            Ck_sp_rq_pre.Checked = True
            Ck_sp_rq_pre.Enabled = True
            Ck_sp_rq_nor.Checked = True
            Ck_sp_rq_nor.Enabled = True
            Ck_sp_co.Checked = True
            Ck_sp_co.Enabled = True
            Ck_sp_co_des.Checked = True
            Ck_sp_co_des.Enabled = True
        End If
        Lab_si.Text = Nothing
        Lab_sp.Text = Nothing
        Lab_sc.Text = Nothing
    End Sub
    Private Sub Ck_sp_co_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ck_sp_co.CheckedChanged
        If Ck_sp_co.Checked = False Then
            Ck_sp_co_des.Checked = False
            Ck_sp_co_des.Enabled = False
        Else
            Ck_sp_co_des.Checked = True
            Ck_sp_co_des.Enabled = True
        End If
    End Sub
    Private Sub Ck_mm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ck_mm.CheckedChanged
        ' Select Case on a Boolean: False converts to 0 and matches Case 0. True converts to -1
        ' and falls to Case Else.
        Select Case Ck_mm.Checked
            Case 0
                Ck_mm_rq_des.Checked = False
                Ck_mm_rq_des.Enabled = False
                Ck_mm_rq_nor.Checked = False
                Ck_mm_rq_nor.Enabled = False
                Ck_mm_an_des.Checked = False
                Ck_mm_an_des.Enabled = False
                Ck_mm_co.Checked = False
                Ck_mm_co.Enabled = False
                Ck_mm_co_des.Checked = False
                Ck_mm_co_des.Enabled = False
                Ck_mm_co_ut.Checked = False
                Ck_mm_co_ut.Enabled = False
                Ck_mm_co_dit.Checked = False
                Ck_mm_co_dit.Enabled = False
                Ck_mm_in_des.Checked = False
                Ck_mm_in_des.Enabled = False
                Ck_mm_in_ut.Checked = False
                Ck_mm_in_ut.Enabled = False
                Ck_mm_in_dit.Checked = False
                Ck_mm_in_dit.Enabled = False
                Ck_mm_imm.Checked = False
                Ck_mm_imm.Enabled = False
            Case Else
                Ck_mm_rq_des.Checked = True
                Ck_mm_rq_des.Enabled = True
                Ck_mm_rq_nor.Checked = True
                Ck_mm_rq_nor.Enabled = True
                Ck_mm_an_des.Checked = True
                Ck_mm_an_des.Enabled = True
                ' Changing Ck_mm_co runs Ck_mm_co_CheckedChanged, which repeats the settings for
                ' its three sub-options.
                Ck_mm_co.Checked = True
                Ck_mm_co.Enabled = True
                Ck_mm_co_des.Checked = True
                Ck_mm_co_des.Enabled = True
                Ck_mm_co_ut.Checked = True
                Ck_mm_co_ut.Enabled = True
                Ck_mm_co_dit.Checked = True
                Ck_mm_co_dit.Enabled = True
                Ck_mm_in_des.Checked = True
                Ck_mm_in_des.Enabled = True
                Ck_mm_in_ut.Checked = True
                Ck_mm_in_ut.Enabled = True
                Ck_mm_in_dit.Checked = True
                Ck_mm_in_dit.Enabled = True
                Ck_mm_imm.Checked = True
                Ck_mm_imm.Enabled = True
        End Select
        Lab_mm.Text = Nothing
    End Sub
    Private Sub Ck_mm_co_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ck_mm_co.CheckedChanged
        Select Case Ck_mm_co.Checked
            Case 0
                Ck_mm_co_des.Checked = False
                Ck_mm_co_des.Enabled = False
                Ck_mm_co_ut.Checked = False
                Ck_mm_co_ut.Enabled = False
                Ck_mm_co_dit.Checked = False
                Ck_mm_co_dit.Enabled = False
            Case Else
                Ck_mm_co_des.Checked = True
                Ck_mm_co_des.Enabled = True
                Ck_mm_co_ut.Checked = True
                Ck_mm_co_ut.Enabled = True
                Ck_mm_co_dit.Checked = True
                Ck_mm_co_dit.Enabled = True
        End Select
    End Sub
    Private Sub Ck_mu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ck_mu.CheckedChanged
        Select Case Ck_mu.Checked
            Case 0
                Ck_mu_des.Checked = False
                Ck_mu_des.Enabled = False
                Ck_mu_imm.Checked = False
                Ck_mu_imm.Enabled = False
            Case Else
                Ck_mu_des.Checked = True
                Ck_mu_des.Enabled = True
                Ck_mu_imm.Checked = True
                Ck_mu_imm.Enabled = True
        End Select
        Lab_mu.Text = Nothing
    End Sub
    ''' <summary>
    ''' Both branches copy the picker values, so CostiDataIn and CostiDataFin match the pickers even
    ''' while they are hidden.
    ''' </summary>
    Private Sub Ck_Costi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ck_Costi.CheckedChanged
        If Ck_Costi.Checked = True Then
            Label_DI.Visible = True
            DTP_DI.Visible = True
            CostiDataIn = DTP_DI.Value
            Label_DF.Visible = True
            DTP_DF.Visible = True
            CostiDataFin = DTP_DF.Value
        Else
            Label_DI.Visible = False
            DTP_DI.Visible = False
            CostiDataIn = DTP_DI.Value
            Label_DF.Visible = False
            DTP_DF.Visible = False
            CostiDataFin = DTP_DF.Value
        End If
        Lab_Costi.Text = Nothing
    End Sub
    Private Sub DTP_DI_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTP_DI.ValueChanged
        CostiDataIn = DTP_DI.Value
        ' Subtracting the .Date parts ignores the time of day and counts whole days. For example,
        ' a start of the 10th and an end of the 5th gives -5, which is rejected. A start and end
        ' on the same day give 0, which is accepted.
        DeltaCosti = (CostiDataFin.Date - CostiDataIn.Date).Days
        If DeltaCosti < 0 Then
            MessageBox.Show("La Data finale deve essere maggiore di quella iniziale!", "MaintPro - Errore", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Setting the value raises this handler again, so the dates and DeltaCosti are
            ' recomputed from today.
            DTP_DI.Value = Date.Today
        End If
        Exit Sub

    End Sub
    Private Sub DTP_DF_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTP_DF.ValueChanged
        CostiDataFin = DTP_DF.Value
        ' Mirrors the start-date check: a negative difference shows the message and resets the end
        ' picker to today.
        DeltaCosti = (CostiDataFin.Date - CostiDataIn.Date).Days
        If DeltaCosti < 0 Then
            MessageBox.Show("La Data finale deve essere maggiore di quella iniziale!", "MaintPro - Errore", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DTP_DF.Value = Date.Today
        End If
        Exit Sub

    End Sub

#End Region


End Class
