' Launches one of two external programs when the form loads, then closes the form. fl_Acr picks
' ACRWIN or WINSAFE. Each branch first uses the folder returned by DravaLix and otherwise falls
' back to a fixed folder built from WindowsPath. fl_lancia is set True whenever the executable is
' not found.
Imports System.Windows.Forms
Public Class frmACRLancia

    Private Sub frmACRLancia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim c_com As String = Nothing
        Dim s As String

        If fl_Acr Then
            s = DravaLix("ACR39")
            If s = Nothing Then
                ' Fallback when DravaLix returns nothing: a fixed RALVETIA folder under the first
                ' three characters taken from WindowsPath.
                c_com = MyLeft(WindowsPath, 3) & "RALVETIA\ACRWIN\ACRWIN.EXE"
                If Not EsisteFile(c_com) Then
                    MessageBox.Show(" Programma non installato o versione non compatibile.", "MaintPro - Versione Progetto non compatibile", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    fl_lancia = True
                    ' Exit Sub is needed because Me.Close does not end this handler, and the code
                    ' below would show the warning a second time.
                    Me.Close()
                    Exit Sub
                End If
            Else
                ' The folder is concatenated as is, so it must already end with a path separator.
                c_com = s & "Acrwin.exe"
            End If
        Else
            s = DravaLix("SAF39")
            If s = Nothing Then
                c_com = MyLeft(WindowsPath, 3) & "RALVETIA\WINSAFE\WINSAFE.EXE"
                If Not EsisteFile(c_com) Then
                    MessageBox.Show(" Programma non installato o versione non compatibile.", "MaintPro - Versione Progetto non compatibile", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    fl_lancia = True
                    Me.Close()
                    Exit Sub
                End If
            Else
                c_com = s & "WinSafe.exe"
            End If
        End If

        ' This check matters for paths built from DravaLix, which are not verified earlier.
        If EsisteFile(c_com) Then
            Shell(c_com, AppWinStyle.NormalFocus)
        Else
            MessageBox.Show(" Programma non installato o versione non compatibile.", "MaintPro - Versione Progetto non compatibile", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            fl_lancia = True
        End If

        ' The form closes after both success and failure.
        Me.Close()

    End Sub

End Class
