Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Archivio
    Inherits System.Windows.Forms.Form

    'Componenti richiesti da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSPSu As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPGiu As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSPEsp As System.Windows.Forms.ToolStripButton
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
    Friend WithEvents ToolTipArchivio As System.Windows.Forms.ToolTip
    Friend WithEvents Label5Euro As System.Windows.Forms.Label
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSPCompoCopyM As System.Windows.Forms.ToolStripButton

#Region "Dichiarazioni"

    Private NodX_OP As TreeNode 'dichiarazione nodo principale
    Private NodeBotClick As TreeNode 'dichiarazione del nodo cliccato coi bottoni su form bottoni

    Private myRTBcmenu As New RenvevikContextMenu.RtbContextMenu


    'sub
    Private SubsisDA As OleDbDataAdapter 'controllo da associare al tableadapter per visulizzare dati
    ''' <summary>
    ''' The DataTable is the in-memory copy the adapter fills. The BindingSource sits between it and
    ''' the controls, so the current position and row come from the BindingSource, not from the
    ''' table.
    ''' </summary>
    Private SubsisTable As DataTable 'tabella che rappresenta dati all'interno del controllo
    ''' <summary>
    ''' The command builder derives INSERT, UPDATE and DELETE from the adapter's SELECT. That SELECT
    ''' must read a single table and return its primary key or a unique column, otherwise Update
    ''' fails on changed rows. The same rule applies to every adapter and builder pair below.
    ''' </summary>
    Private SubsisCB As OleDbCommandBuilder 'generazione automatica dei comandi SQL per controllo tableadapter
    Private SubsisBS As BindingSource 'dichiarazione della variante del controllo tableadapter

    'compo
    Private CompoDA As OleDbDataAdapter
    Private CompoTable As DataTable
    Private CompoCB As OleDbCommandBuilder
    Private CompoBS As BindingSource

    'Schede
    Private SchedeDA As OleDbDataAdapter
    Private SchedeTable As DataTable
    Private SchedeCB As OleDbCommandBuilder
    Private SchedeBS As BindingSource

    'DB Di lavoro
    Private CompoDesDA As OleDbDataAdapter
    Private CompoDesTable As DataTable
    Private CompoDesCB As OleDbCommandBuilder
    Private CompoDesBS As BindingSource

    Private TabBottoniDA As OleDbDataAdapter
    Private TabBottoniTable As DataTable
    Private TabBottoniCB As OleDbCommandBuilder
    Private TabBottoniBS As BindingSource

    ''' <summary>
    ''' A DataRowView is a view over one row of the table behind a BindingSource. Edits made through
    ''' it stay a proposed version until the edit is ended, and only committed changes are written
    ''' by the adapter's Update.
    ''' </summary>
    Private TabRow As DataRowView

    Private CurrentImmageList As ImageList

    Private id_subsistema As String
    Private id_idsubsistema_arc
    ''' <summary>
    ''' These strings start as Nothing, not as an empty string. The VB = operator treats Nothing and
    ''' "" as equal, but calling a member such as Length or Trim on them throws until they are
    ''' assigned.
    ''' </summary>
    Private descrizione_sub_arc As String
    Private descrizione_compo_arc As String
    Private descrizione_sche_arc As String
    Private usocorretto_sche_arc As String
    Private immagine_sche_arc As String
    Private id_compo As String
    ''' <summary>
    ''' Declared as Integer, so it starts at 0 rather than Nothing, unlike the untyped id fields.
    ''' </summary>
    Private id_idmodello As Integer
    Private id_scheda As String
    ''' <summary>
    ''' All these flags start as False when the form is created, except flAnRp: the copies link their
    ''' requirements and anomalies through KeyCtrl, and only the drop from the detail tree turns it
    ''' off for its own copy (by title), as in Indice.
    ''' </summary>
    Private fl_addsub As Boolean
    Private fl_addcompo As Boolean
    Private fl_addscheda As Boolean
    Private fl_addop As Boolean
    Private fl_delpro As Boolean
    Private flAnRp As Boolean = True
    Private flCopiaSchedaSingola As Boolean


    ''' <summary>
    ''' Declared without New, so the list is Nothing until the form creates one. Calling Add or
    ''' looping over it before that throws a NullReferenceException.
    ''' </summary>
    Private CheckedNodes As List(Of TreeNode)

#End Region

#Region "Chiamate API"

    'chiamata API
    Declare Auto Function SetParent Lib "user32" (ByVal hWndChild As IntPtr, ByVal nWndPArent As IntPtr) As Integer

#End Region

End Class
