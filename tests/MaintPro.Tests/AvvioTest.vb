''' <summary>
''' Starts the main MDI window with no key attached; the dialog text gathered by Modali must hold
''' both warnings, and the window title must read VERSIONE DIMOSTRATIVA.
''' </summary>
Public Class AvvioTest

    <Fact>
    Public Sub Avvio_SenzaChiave_MostraGliAvvisiEApreInVersioneDimostrativa()
        Using m As New Modali()
            Dim f As New MDIMaint
            f.Show()
            Assert.Contains("CHIAVE NON COLLEGATA", m.Tutto)
            Assert.Contains("STAMPE NON ABILITATE", m.Tutto)
            Assert.Contains("VERSIONE DIMOSTRATIVA", f.Text)
            Assert.True(f.Visible)
            f.Close()
        End Using
    End Sub

End Class
