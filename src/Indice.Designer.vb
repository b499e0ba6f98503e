Partial Public Class Indice
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer
    Private myRTBcmenu As RenvevikContextMenu.RtbContextMenu = New RenvevikContextMenu.RtbContextMenu()
    Private CurrentImmageList As ImageList = New ImageList()

    Private flStrutture As Boolean = False
    Private flAnRp As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
