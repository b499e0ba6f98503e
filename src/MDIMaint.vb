' Partial declaration of an MDI parent form for a maintenance program. It declares its menu items,
' toolbar buttons, separators and status label as WithEvents fields, plus public state for a child
' form counter, a zip flag and backup file name and path parts. It also holds a private
' recent-files list. The constructor runs InitializeComponent, and Dispose releases the component
' container before base disposal.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO.Path
Imports MaintProLibrary


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MDIMaint
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these items' events through Handles clauses; Friend opens
    ''' them to the rest of the assembly.
    ''' </summary>
    Friend WithEvents TSPLanciaACR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSPLanciaWinSafe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSPImportaDaACR As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSMHelpInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSPAssistenza As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPKeyNote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMUtilityImportaDaRevit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSSLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSPImportaDaRevit As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSMUtilityImportaDaCDS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSPImportaDaCDS As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSMArchiviStampa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSPEmail As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Public fields, so any code holding the form can read or overwrite them.
    ''' </summary>
    Public m_ChildFormNumber As Integer
    ''' <summary>
    ''' Created by the field initializer, so the list already exists when the constructor body runs.
    ''' </summary>
    Private moMRU As New IniMRUFileList()
    Public flag_zip As Boolean
    Public My_File_BK As String
    Public My_Path_BK As String
    Public My_Nome_BK As String
    Public My_NameFile As String
    Private fl_Librerie As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose; when disposing is False they
            ' are skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so base disposal still runs if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
