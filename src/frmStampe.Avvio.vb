' Runs the print-selection dialog, which chooses between two maintenance-plan report kinds and
' generates the selected reports. Load sizes and fixes the form, syncs the option buttons with the
' shared flstampa_CDS flag, enables the checkboxes and deletes leftover work files. TSBGo checks
' the cost date range and either reuses the existing output files or rebuilds them through
' Stampa_relazioni. Stampa_relazioni runs each checked report in turn, guarded by the shared
' Com_Esci_C stop flag, which TSBStop sets.
Imports System.IO
Imports System.IO.StringReader
Imports System.Drawing
Imports System.Net.Mail
Imports System.Math
Imports DLLRTF1.RtfTagProducer

Partial Public Class frmStampe
    Inherits System.Windows.Forms.Form

    Private Sub frmStampe_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Drops the shared RTF tag object when the form closes, then disposes the form.
        OggettoRTFTag = Nothing
        Me.Dispose()
    End Sub

    Private Sub frmStampe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.SuspendLayout()

        Dim fattore As Double
        fattore = ScaleForm(Me)
        ' A scale factor above 2 gets larger toolbar images and 50-pixel tab headers; otherwise
        ' tabs are 30 pixels high.
        If fattore > 2.0 Then
            ToolStrip1.ImageScalingSize = New System.Drawing.Size(40, 40)
            TabControl.ItemSize = New System.Drawing.Size(TabControl.ItemSize.Width, 50)
        Else
            TabControl.ItemSize = New System.Drawing.Size(TabControl.ItemSize.Width, 30)
        End If

        ProgressBarStampe.Visible = False
        Lab_InStampa.Text = Nothing

        ' This width is then held to the fixed size set below (set after it, Mono would keep it
        ' instead of the fixed size).
        Me.Width = MDIMaint.Width * 0.4
        ' Equal maximum and minimum sizes fix the form at 40% of MyWidth by 60% of MyHeight, e.g.
        ' 1920 wide gives 768.
        Me.MaximumSize = New System.Drawing.Size(MyWidth * 0.4, MyHeight * 0.6)
        Me.MinimumSize = Me.MaximumSize
        Me.MaximizeBox = False
        Me.MinimizeBox = False

        TLPStampe.Dock = DockStyle.Fill

        lbl_stampe.Text = "SCELTA DEL TIPO DI STAMPE"
        Option1.Text = "PIANO DI MANUTENZIONE" & vbCrLf & "(D.P.R. n°207 del 05/10/2010 - art.38)"
        Option2.Text = "PIANO DI MANUTENZIONE DELLA PARTE STRUTTURALE DELL'OPERA" & vbCrLf & "(paragrafo 10.1 della Circolare del C.S.LL.PP. n. 7 del 21.01.2019)"
        ' Setting Checked raises the matching CheckedChanged handler, which writes the same value
        ' back to flstampa_CDS.
        If flstampa_CDS Then
            Option2.Checked = True
        Else
            Option1.Checked = True
        End If

        TabControl.DrawMode = TabDrawMode.OwnerDrawFixed
        TLPScelta.Dock = DockStyle.Fill
        TLPStampe.Dock = DockStyle.Fill
        TLPGenerale.Dock = DockStyle.Fill
        TLPProg.Dock = DockStyle.Fill
        TLPManMan.Dock = DockStyle.Fill
        TLPManUso.Dock = DockStyle.Fill
        ScalaTabelle(Me, Me)

        AttivaCheck()

        Ck_Costi.Checked = False

        Pulisci_label()

        ' Removes work files left by earlier runs; any failure, such as a locked file, is ignored
        ' so loading continues.
        Try
            If Dir(MyPath & "work*.*", FileAttribute.Normal) <> "" Then
                Kill(MyPath & "work*.*")
            End If
        Catch ex As Exception

        End Try

        STcmd.Connection = pconn

        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' The two option buttons share flstampa_CDS: Option1 clears it and Option2 sets it.
    ''' </summary>
    Private Sub Option1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option1.CheckedChanged
        flstampa_CDS = False
    End Sub


    Private Sub Option2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option2.CheckedChanged
        flstampa_CDS = True
    End Sub

    Private Sub TSBAttiva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBAttiva.Click
        AttivaCheck()
    End Sub

    Private Sub TSBDisattiva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBDisattiva.Click
        Pulisci_tutto()
        DisattivaCheck()
    End Sub

    Private Sub TSBGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBGo.Click

        With Lab_InStampa
            .Text = ""
            .Font = New Font(.Font, FontStyle.Regular)
        End With

        ' Only Option1 forces the flag here; with Option2 the value set by its handler is kept.
        If Option1.Checked Then flstampa_CDS = False

        fl_scelta_stampa = True

        With ProgressBarStampe
            .Visible = True
            .ForeColor = System.Drawing.Color.FromArgb(46, 96, 206)
            ' Dropping Maximum to 0 pulls the current value down to 0, so the bar restarts from
            ' empty before the new range of 100; PerformStep then shows 1.
            .Maximum = 0
            .Maximum = 100
            .Step = 1
            .Style = ProgressBarStyle.Continuous
            .PerformStep()
        End With

        Lab_InStampa.Text = "Preparazione file di stampa"
        Application.DoEvents()

        ' A negative DeltaCosti means the end date is before the start date, so the end date is
        ' reset to today and nothing is printed.
        If DeltaCosti < 0 Then
            MessageBox.Show("La Data finale deve essere maggiore di quella iniziale!", "MaintPro - Errore", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            DTP_DF.Value = Date.Today
            Exit Sub
        End If

        If Check_unico.Checked Then

            ' If any earlier output file name is still stored, the user chooses between reusing
            ' those files for the combined print and rebuilding them all.
            If nome_gen <> Nothing Or nome_sint <> Nothing Or nome_spre <> Nothing Or nome_scon <> Nothing Or nome_man <> Nothing Or nome_uso <> Nothing Then

                Dim answer As Integer
                answer = MessageBox.Show("Vuoi utilizzare i file di stampa esistenti?", "Stampa Relazioni", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If answer = DialogResult.No Then
                    Pulisci_tutto()
                    Stampa_relazioni()
                Else
                    StampaTotale()
                End If

            Else

                Pulisci_tutto()
                Stampa_relazioni()

            End If

        Else
            Pulisci_tutto()
            Stampa_relazioni()

        End If

    End Sub

    Private Sub TSBStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBStop.Click
        ' Only raises the stop flag; Stampa_relazioni checks it before starting each report step.
        Com_Esci_C = True
    End Sub

    Private Sub Stampa_relazioni()

        ' With Resume Next, an error in one report step skips to the next statement, so the
        ' remaining steps still run.
        On Error Resume Next
        Dim strKey As String = Nothing
        Dim lKeyBit As Boolean
        Dim lKeyRel5 As Boolean
        Dim lKeyStampe As Boolean

        Call Leggi_Chiave(strKey, lKeyBit, lKeyRel5, lKeyStampe)
        ' When the stored key bit differs from the one just read, the print flag matches and no
        ' trial is active, a demo warning is shown and the form is closed; a trial key only shows
        ' its text.
        If Key_Bit <> lKeyBit And Key_Stampe = lKeyStampe And Not Key_Trial Then
            MsgBox("          CHIAVE NON COLLEGATA!" & vbCrLf & vbCrLf & _
                   "PROCEDURA IN VERSIONE DIMOSTRATIVA" & vbCrLf & _
                   "                (Max 20 articoli nell'Indice)", MsgBoxStyle.Exclamation, _
                   "Chiave di Protezione")
            Me.Close()
        ElseIf Key_Trial = True Then
            MsgBox("          CHIAVE NON COLLEGATA!" & vbCrLf & vbCrLf & _
                   "PROCEDURA IN VERSIONE " & strKey)
        End If


        Com_Esci_C = False


        ' Checked values add up as -1 for each True, so the sum is 0 only when no box is ticked;
        ' two ticks give -2 and printing goes on.
        If Ck_gen.Checked + Ck_Costi.Checked + Ck_si.Checked + Ck_sc.Checked + Ck_sp.Checked + Ck_mm.Checked + Ck_mu.Checked = 0 Then
            MsgBox("NON E' STATA SELEZIONATA ALCUNA RELAZIONE!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Pulisci_label()

        ' Numbering and the general table are built before any report, because the report steps
        ' come after them.
        Crea_Numerazione()
        Crea_Tabella_GEN()

        If (Not Com_Esci_C) And Ck_gen.Checked Then cmd_gen_Click()

        If (Not Com_Esci_C) And Ck_Costi.Checked Then Stampa_Costi()

        If (Not Com_Esci_C) And Ck_si.Checked Then cmd_pi_Click()

        If (Not Com_Esci_C) And Ck_sc.Checked Then cmd_pc_Click()

        If (Not Com_Esci_C) And Ck_sp.Checked Then cmd_pp_Click()

        If (Not Com_Esci_C) And Ck_mm.Checked Then cmd_mm_Click()

        If (Not Com_Esci_C) And Ck_mu.Checked Then cmd_mu_Click()

        ' After a stop the labels are cleared, even though the status text below still reports
        ' completion.
        If Com_Esci_C Then Pulisci_label()

        Lab_InStampa.Text = "Stampe Completate"

        ProgressBarStampe.Visible = False
        ' The combined print runs only after every selected report has been generated.
        If Check_unico.Checked Then StampaTotale()

    End Sub

    Private Sub Stampa_Costi()

        On Error Resume Next

        Dim strKey As String = Nothing
        Dim lKeyBit As Boolean
        Dim lKeyRel5 As Boolean
        Dim lKeyStampe As Boolean

        Call Leggi_Chiave(strKey, lKeyBit, lKeyRel5, lKeyStampe)
        If Key_Bit <> lKeyBit And Key_Stampe = lKeyStampe And Not Key_Trial Then
            MsgBox("          CHIAVE NON COLLEGATA!" & vbCrLf & vbCrLf & _
                   "PROCEDURA IN VERSIONE DIMOSTRATIVA" & vbCrLf & _
                   "                (Max 20 articoli nell'Indice)", MsgBoxStyle.Exclamation, _
                   "Chiave di Protezione")
            Me.Close()
        ElseIf Key_Trial = True Then
            MsgBox("          CHIAVE NON COLLEGATA!" & vbCrLf & vbCrLf & _
                   "PROCEDURA IN VERSIONE " & strKey)
        End If

        ' The cost table is emptied on every call, even when the dates are missing, so earlier
        ' rows never remain.
        STcmd = New System.Data.OleDb.OleDbCommand("Delete * from Stampa_Costi", pconn)
        STcmd.ExecuteNonQuery()

        ' If either cost date is unset, the table stays empty and no cost report is built.
        If CostiDataIn = Nothing Or CostiDataFin = Nothing Then Exit Sub

        cmd_Costi()

        If Com_Esci_C Then Pulisci_label()

    End Sub

End Class
