' Stand-in for the maker's Gantt program (ProgId stswGant.comgant), which draws the maintenance Gantt chart.
' It can't be had here: this plain stand-in draws nothing. It writes the rows it is given to the chart file
' that NuovoGantt names, one tab-separated line a row, and, having no window to show, tells the receiver
' at once that the chart was closed, as the Gantt program does when its window closes.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace StsWgant

    <ProgId("stswGant.comgant")>
    Public Class COMGANT

        Private FileGantt As String
        Private Ricevitore As IntPtr

        Public Sub Inizializza(ByVal Codice As Integer)
        End Sub

        Public Sub Set_Ricevitore(ByVal hWnd As IntPtr)
            Ricevitore = hWnd
        End Sub

        Public Sub NuovoGantt(ByVal NomeFile As String, ByVal Modo As Integer)
            FileGantt = NomeFile
            File.WriteAllText(FileGantt, "")
        End Sub

        Public Sub Ole_SemplificaGantt(ByVal AnnoFinale As Long)
            File.AppendAllText(FileGantt, "AnnoFinale" & vbTab & AnnoFinale & vbCrLf)
        End Sub

        Public Sub AggiungiRigaSemplificato(ByVal NomeScheda As String, ByVal CodiceGuasto As String, ByVal Progressivo As Long, ByVal DataInizio As String, ByVal DataFine As String, ByVal Durata As Long, ByVal Periodo As Long, ByVal Controllo As String, ByVal Titolo As String)
            File.AppendAllText(FileGantt, String.Join(vbTab, NomeScheda, CodiceGuasto, Progressivo, DataInizio, DataFine, Durata, Periodo, Controllo, Titolo) & vbCrLf)
        End Sub

        Public Sub Minimizza()
        End Sub

        Public Sub Massimizza()
        End Sub

        ''' <summary>
        ''' With no chart window to bring forward, the chart counts as closed: the receiver gets the "(" key.
        ''' </summary>
        Public Sub Finestra_in_Primopiano()
            Dim box As Control = Control.FromHandle(Ricevitore)
            If box Is Nothing Then Exit Sub
            Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            box.BeginInvoke(Sub() onKeyPress.Invoke(box, {New KeyPressEventArgs("("c)}))
        End Sub

    End Class

End Namespace
