Partial Public Class frmStampe

    ''' <summary>
    ''' Unisce le sezioni già stampate, nell'ordine del piano, nel file unico MyPath & Opera_Stampa & "_tot.RTF";
    ''' ogni sezione comincia su una pagina nuova. Con l'anteprima il file unico viene aperto.
    ''' </summary>
    Private Sub StampaTotale()
        Dim Totale As String = Nothing
        For Each Sezione As String In {nome_gen, nome_cost, nome_sint, nome_scon, nome_spre, nome_man, nome_uso}
            If Sezione = Nothing OrElse Not EsisteFile(Sezione) Then Continue For
            Dim Testo As String = IO.File.ReadAllText(Sezione, System.Text.Encoding.GetEncoding("iso-8859-1"))
            Testo = Testo.Substring(0, Testo.LastIndexOf("}"))
            If Totale = Nothing Then
                Totale = Testo
            Else
                ' Il corpo della sezione comincia al primo paragrafo, dopo le tabelle dei caratteri e dei colori.
                Totale &= "\page " & Testo.Substring(Math.Max(Testo.IndexOf("\pard"), 0))
            End If
        Next
        If Totale = Nothing Then Exit Sub
        IO.File.WriteAllText(MyPath & Opera_Stampa & "_tot.RTF", Totale & "}", System.Text.Encoding.GetEncoding("iso-8859-1"))
        If Check_preview.Checked Then Apri_WordProcessor(MyPath & Opera_Stampa & "_tot.RTF")
    End Sub

End Class
