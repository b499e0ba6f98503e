' Stand-in for the hardware protection key (WpLock / Bit4 dongle) read at start-up and before the prints.
' The key is a device that can't be had here: this stand-in always reports that no key is connected
' (no user, every flag False), so the program runs in demo mode.
Public Module ChiaveProtezione

    Public Sub Leggi_Chiave(ByRef Utente As String, ByRef KeyBit As Boolean, ByRef KeyTrial As Boolean, ByRef KeyStampe As Boolean)
        Utente = ""
        KeyBit = False
        KeyTrial = False
        KeyStampe = False
    End Sub

End Module
