' Holds the designer-generated half of a print form: the controls that choose a date range, report
' options and show progress, plus the state and data plumbing the print code shares. Six data sets
' follow one pattern of table, OLE DB adapter, command builder and binding source. Screen size and
' colour depth are read once, when the form is created.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Data.Odbc
Imports MaintPro.BGFParser
Imports DLLRTF1.RtfTagProducer
Imports MaintPro.LocalizationMng

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmStampe
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Start and end pickers, paired with the two labels below, bound the period the prints cover.
    ''' </summary>
    Friend WithEvents DTP_DI As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTP_DF As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label_DI As System.Windows.Forms.Label
    Friend WithEvents Label_DF As System.Windows.Forms.Label
    Friend WithEvents ProgressBarStampe As System.Windows.Forms.ProgressBar
    Friend WithEvents Lab_InStampa As System.Windows.Forms.Label
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents TLPScelta As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbl_stampe As System.Windows.Forms.Label
    ''' <summary>
    ''' The two radio buttons are mutually exclusive only when they sit in the same container.
    ''' </summary>
    Friend WithEvents Option1 As System.Windows.Forms.RadioButton
    Friend WithEvents Option2 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' These three check boxes are independent on/off switches read when printing starts.
    ''' </summary>
    Friend WithEvents Check_unico As System.Windows.Forms.CheckBox
    Friend WithEvents Check_preview As System.Windows.Forms.CheckBox
    Friend WithEvents Check_pdf As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

    Private Nomefile As String 'è il file di output
    Private NomefileIN As String 'è il file di input
    ''' <summary>
    ''' Output and input paths above belong to the same print run, so this producer shares their
    ''' lifetime with the form.
    ''' </summary>
    Private OggettoRTFTag As DLLRTF1.RtfTagProducer

    Private fl_stampa As String
    Private ctr_stampe As Integer 'contatore delle stampe da fare
    Private nome_gen As String
    Private nome_sint As String
    Private nome_scon As String
    Private nome_spre As String
    Private nome_man As String
    Private nome_uso As String
    Private nome_cost As String

    ''' <summary>
    ''' Two-dimensional string array whose bounds are set wherever it is filled.
    ''' </summary>
    Private ANA(,) As String
    Private Com_Esci_C As Boolean
    ''' <summary>
    ''' Start and end of the cost period; untyped DeltaCosti takes whatever value is assigned to it.
    ''' </summary>
    Private CostiDataIn As DateTime
    Private CostiDataFin As DateTime
    Private DeltaCosti

    Private STcmd As New System.Data.OleDb.OleDbCommand


    ''' <summary>
    ''' Each command builder receives its adapter field at initialisation, so the adapter must exist
    ''' before any insert, update or delete commands can be generated.
    ''' </summary>
    Private OperaTable As New DataTable
    Private OperaDA As OleDb.OleDbDataAdapter
    Private OperaCB As New OleDbCommandBuilder(OperaDA)
    Private OperaBS As New BindingSource

    Private SubsisTable As New DataTable
    Private SubsisDA As OleDb.OleDbDataAdapter
    Private SubsisCB As New OleDbCommandBuilder(SubsisDA)
    Private SubsisBS As New BindingSource

    Private CompoTable As New DataTable
    Private CompoDA As OleDb.OleDbDataAdapter
    Private CompoCB As New OleDbCommandBuilder(CompoDA)
    Private CompoBS As New BindingSource

    Private SchedeTable As New DataTable
    Private SchedeDA As OleDb.OleDbDataAdapter
    Private SchedeCB As New OleDbCommandBuilder(SchedeDA)
    Private SchedeBS As New BindingSource

    Private CompoDesTable As New DataTable
    Private CompoDesDA As OleDb.OleDbDataAdapter
    Private CompoDesCB As New OleDbCommandBuilder(CompoDesDA)
    Private CompoDesBS As New BindingSource

    Private TabBottoniTable As New DataTable
    Private TabBottoniDA As OleDb.OleDbDataAdapter
    Private TabBottoniCB As New OleDbCommandBuilder(TabBottoniDA)
    Private TabBottoniBS As New BindingSource


    ''' <summary>
    ''' RGB (46, 96, 206), a fixed blue kept for reuse on the form.
    ''' </summary>
    Private MyColor As Color = Color.FromArgb(46, 96, 206)
    Private fl_open As Boolean
    Private CostoMan As Double

    ''' <summary>
    ''' Taken from the primary screen only, once per instance, so a later resolution change or
    ''' another monitor is not reflected.
    ''' </summary>
    Private MyWidth As Integer = Screen.PrimaryScreen.Bounds.Width
    Private MyHeight As Integer = Screen.PrimaryScreen.Bounds.Height
    ''' <summary>
    ''' Holds BitsPerPixel, the colour depth, not a dots-per-inch figure.
    ''' </summary>
    Private DPIxPX As Integer = Screen.PrimaryScreen.BitsPerPixel

    ''' <summary>
    ''' Controls must exist before any handler or field above touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base form releases its handle even if disposing the components
        ' throws; components are freed only on the explicit disposing path.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
