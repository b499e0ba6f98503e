''' <summary>
''' Builds a Gantt chart in an external COM component from the Scadenze table. On load the form
''' stays hidden, the component is created and initialised, and CreaGantt asks for a final year,
''' starts a new chart file and adds one row per Scadenze record. If no year is given, ChiudiGantt
''' closes everything and fl_Gantt is cleared, so Load skips wiring the component to TxtOle. When
''' fl_Gantt stays set, the component receives TxtOle's window handle, and typing ( or 0 there
''' closes the chart.
''' </summary>
Public Class frmGantt
    Public OLEGANT As StsWgant.COMGANT

    Private Sub frmGantt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Visible = False
        RiempiScadenze()
        OLEGANT = CreateObject("stswGant.comgant")
        OLEGANT.Inizializza(805196303)
        CreaGantt()
        If fl_Gantt = True Then
            OLEGANT.Set_Ricevitore(TxtOle.Handle)
        End If

    End Sub

    Private Sub CreaGantt()

        ' Val returns 0 for an empty, cancelled or non-numeric answer, which sends control to the
        ' Else branch.
        Dim AnnoFinale As Long = Val(Trim(InputBox("Immettere l'anno finale del Gantt:")))
        If AnnoFinale <> 0 Then

            OLEGANT.NuovoGantt(MyPath & Opera & ".GNT", 1)
            OLEGANT.Ole_SemplificaGantt(AnnoFinale)

            Dim sqlstr As String
            Dim sqlcom As OleDb.OleDbCommand
            Dim sqlreader As OleDb.OleDbDataReader

            Dim f1 As String '' nome scheda
            Dim f2 As String '' codice guasto
            Dim f3 As Long '' progressivo elemento
            Dim f4 As String '' data inizio
            Dim f5 As String '' data fine
            Dim f6 As Long '' durata
            Dim f7 As Long '' periodo
            Dim f8 As String '' controllo
            Dim f9 As String '' titolo

            sqlstr = "Select * from Scadenze"

            sqlcom = New OleDb.OleDbCommand(sqlstr, pconn)
            sqlreader = sqlcom.ExecuteReader

            If sqlreader.HasRows Then

                Do While sqlreader.Read

                    ' Concatenating with an empty string turns DBNull text fields into empty
                    ' strings. The numeric fields below are checked explicitly and default to 0.
                    f1 = "" & sqlreader("nomeschede")
                    f2 = 0
                    f3 = 0

                    f4 = "" & sqlreader("DataInizio")
                    f5 = "" & sqlreader("DataFine")

                    If sqlreader("durata") IsNot System.DBNull.Value Then
                        f6 = sqlreader("durata")
                    Else
                        f6 = 0
                    End If

                    If sqlreader("periodo") IsNot System.DBNull.Value Then
                        f7 = sqlreader("periodo")
                    Else
                        f7 = 0
                    End If
                    f8 = "" & sqlreader("controllo")
                    f9 = "" & sqlreader("titolo")
                    OLEGANT.AggiungiRigaSemplificato(f1, f2, f3, f4, f5, f6, f7, f8, f9)
                Loop

            End If
            ' Only the reader is closed here; the shared connection pconn stays open.
            sqlreader.Close()
            sqlreader = Nothing
        Else  'AnnoFinale = 0
            fl_Gantt = False
            ChiudiGantt()
        End If  'AnnoFinale <> 0
    End Sub
    Private Sub TxtOle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtOle.KeyPress

        Select Case e.KeyChar
            Case "("c
                ChiudiGantt()
            Case "0"c
                ChiudiGantt()
        End Select


    End Sub


    Private Sub ChiudiGantt()
        If OLEGANT IsNot Nothing Then
            OLEGANT.Minimizza()
            OLEGANT = Nothing
        End If

        ' Each deletion has its own empty Catch because Kill raises an error when no file matches.
        ' This way one missing pattern does not skip the other deletions or the final Close.
        Try
            Kill(MyPath & "*.gant")
        Catch ex As Exception

        End Try
        Try
            Kill(MyPath & "0.*")
        Catch ex As Exception

        End Try
        Try
            Kill(AppPath & "0.*")
        Catch ex As Exception

        End Try

        Me.Close()

    End Sub

End Class
