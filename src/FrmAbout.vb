''' <summary>
''' Fills the about form on load with a dotted four-part version string, the application title and a
''' fixed Italian description of the maintenance plan's regulatory basis.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim mv As String = My.Application.Info.Version.Major
        Dim mnv As String = My.Application.Info.Version.Minor
        Dim Bv As String = My.Application.Info.Version.Build
        Dim mrv As String = My.Application.Info.Version.Revision
        Dim Ver As String = mv & "." & mnv & "." & Bv & "." & mrv

        ' Filling the form lets the layout table resize along with it.
        Me.TLP01.Dock = DockStyle.Fill

        Me.lblVersion.Text = ("Versione: " & Ver)
        Me.lblTitle.Text = My.Application.Info.Title
        Me.lblDescription.Text = "Realizzazione Piano di Manutenzione in conformità al" & Environment.NewLine _
        & "D.P.R. n°207 del 05/10/2010 - art.38" & Environment.NewLine _
        & "e al paragrafo 10.1 della Circolare del C.S.LL.PP. n. 7 del 21.01.2019"

    End Sub

End Class
