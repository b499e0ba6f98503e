' Declares the controls of a designer-generated Windows Forms class and the private state its
' other partial parts share. The six data groups each pair an OleDbDataAdapter with a DataTable,
' an OleDbCommandBuilder and a BindingSource, so rows filled into a table can be shown through the
' binding source and written back through the adapter. The remaining fields hold two tree nodes,
' current and saved key and text values, and Boolean flags. No code here sets or reads any of
' them.
Option Explicit On
Option Strict On
Option Infer On

Imports System.Data.OleDb
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Indice
    Inherits System.Windows.Forms.Form

    'Required by Windows Form Designer

    Friend WithEvents TSPEsp As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Because these fields are declared WithEvents, Handles clauses can attach event handlers to
    ''' them. Assigning a new object to one of these fields moves the handlers to that new object.
    ''' </summary>
    Friend WithEvents TSPComprimi As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSPCerca As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSPEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPCompoAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPCompoDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPCompoImm As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSPCompoEsp As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPCompoComprimi As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPCompoCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RTBOperaDes As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolTipIndice As System.Windows.Forms.ToolTip
    Friend WithEvents Label5Euro As System.Windows.Forms.Label
    Friend WithEvents TSPStrutt_on As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSPStrutt_off As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList

    Private NodX_OP As TreeNode 'Drop del Drag
    Private NodeBotClick As TreeNode 'Nodo su cui ho fatto click per il Bot6
    'OPERATIVITA'
    Private OperaDA As OleDbDataAdapter
    Private OperaTable As DataTable
    ''' <summary>
    ''' An OleDbCommandBuilder derives the adapter's insert, update and delete commands from its
    ''' select command, which needs a single-table query that returns a key or unique column; the
    ''' same holds for the other five groups.
    ''' </summary>
    Private OperaCB As OleDbCommandBuilder
    ''' <summary>
    ''' Controls bound to one BindingSource share its current position, so moving that position
    ''' changes the row they all show.
    ''' </summary>
    Private OperaBS As BindingSource
    'SUBSISTEMA
    Private SubsisDA As OleDbDataAdapter
    Private SubsisTable As DataTable
    Private SubsisCB As OleDbCommandBuilder
    Private SubsisBS As BindingSource
    'COMPONENTI
    Private CompoDA As OleDbDataAdapter
    Private CompoTable As DataTable
    Private CompoCB As OleDbCommandBuilder
    Private CompoBS As BindingSource
    'SCHEDE
    Private SchedeDA As OleDbDataAdapter
    Private SchedeTable As DataTable
    Private SchedeCB As OleDbCommandBuilder
    Private SchedeBS As BindingSource
    ' CompoDes (tabella descrizioni componenti)
    Private CompoDesDA As OleDbDataAdapter
    Private CompoDesTable As DataTable
    Private CompoDesCB As OleDbCommandBuilder
    Private CompoDesBS As BindingSource
    'TABELLA BOTTONI
    Private TabBottoniDA As OleDbDataAdapter
    Private TabBottoniTable As DataTable
    Private TabBottoniCB As OleDbCommandBuilder
    Private TabBottoniBS As BindingSource
    'VARIE
    Private TabRow As DataRowView 'riga estrapolatada tabella in relazione al nodo su cui ho fatto click
    Private id_subsistema As String
    ''' <summary>
    ''' Typed Object so it can hold a key read straight from a DataRow field, DBNull.Value included;
    ''' under Option Strict it needs an explicit cast before numeric or string use.
    ''' </summary>
    Private id_idsubsistema As Object
    Private id_idsubsistema_arc As Object
    Private descrizione_sub_arc As String
    Private descrizione_compo_arc As String
    Private descrizione_sche_arc As String
    Private struttura_vuoto_arc As String
    Private usocorretto_sche_arc As String
    Private immagine_sche_arc As String
    Private id_compo As String
    Private id_idcompo As Object
    Private id_idcompo_arc As Object
    ''' <summary>
    ''' Unlike the Object-typed keys around it, this Integer starts at 0 and cannot hold
    ''' DBNull.Value.
    ''' </summary>
    Private id_idmodello As Integer
    Private id_scheda As String
    Private id_idscheda As Object
    Private id_idscheda_arc As Object

    'VARIABILI PER GESTIONE LA STRUTTURA EDITABILE
    Private fl_addsub As Boolean
    ''' <summary>
    ''' Like the other flags in this group, it starts as False until code elsewhere in the class
    ''' sets it.
    ''' </summary>
    Private fl_addcompo As Boolean
    Private fl_addscheda As Boolean
    Private fl_addop As Boolean
    Private fl_delpro As Boolean

End Class
