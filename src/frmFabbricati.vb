' Holds the designer side of a Windows Forms form. The constructor builds the controls, and
' Dispose releases the designer's component container before the base form cleans up. The fields
' hold text boxes, combo boxes, numeric spinners, a date picker, grids and layout panels, plus
' three groups of OLE DB data fields, string fields and an integer counter.
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFabbricati
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, so that every WithEvents control exists before any code
    ''' uses it after construction.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, when disposing is True,
            ' and only if the container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this call sits in Finally, the base form is still disposed even if releasing
            ' the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents TBIstatTer As TextBox
    Friend WithEvents TBIntTer As TextBox
    Friend WithEvents TBDataTer As TextBox
    Friend WithEvents TBZonaTer As TextBox
    Friend WithEvents TBParTer As TextBox
    Friend WithEvents TBSezTer As TextBox
    Friend WithEvents DateTimePickerTer As DateTimePicker
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents NumericUpDownTer As NumericUpDown
    Friend WithEvents CBTerreno As ComboBox
    Friend WithEvents Label29 As Label
    Friend WithEvents DGVTerreno As DataGridView
    Friend WithEvents TLP5 As TableLayoutPanel
    Friend WithEvents Label26 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents CBFabUnita As ComboBox
    Friend WithEvents CBUnita As ComboBox
    Friend WithEvents Label32 As Label
    Friend WithEvents DGVUnita As DataGridView
    Friend WithEvents TBFabUnita As TextBox
    Friend WithEvents TLP6 As TableLayoutPanel
    Friend WithEvents Label33 As Label
    Friend WithEvents DGVConsistenza As DataGridView
    Friend WithEvents TLP7 As TableLayoutPanel
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents NumericUpDownPer As NumericUpDown
    Friend WithEvents CBPer As ComboBox
    Friend WithEvents DGVPertinenza As DataGridView
    Friend WithEvents TLP8 As TableLayoutPanel
    Friend WithEvents Label36 As Label
    Friend WithEvents DGVLocalizzazione As DataGridView
    Friend WithEvents NumTotale As NumericUpDown

    ''' <summary>
    ''' In each group of four, an OleDbCommandBuilder tied to the adapter can generate insert,
    ''' update and delete commands from its select command, and a BindingSource can link the
    ''' DataTable to bound controls.
    ''' </summary>
    Dim FabbriDA As OleDbDataAdapter
    Dim FabbriTable As DataTable
    Dim FabbriCB As OleDbCommandBuilder
    Dim FabbriBS As BindingSource

    Dim AnagraficaDA As OleDbDataAdapter
    Dim AnagraficaTable As DataTable
    Dim AnagraficaCB As OleDbCommandBuilder
    Dim AnagraficaBS As BindingSource

    Dim UnitaMaxDA As OleDbDataAdapter
    Dim UnitaMaxTable As DataTable
    Dim UnitaMaxCB As OleDbCommandBuilder
    Dim UnitaMaxBS As BindingSource

    Dim Num_Fabbr As String
    Dim Num_Fabbr_Max As String
    Dim sql_unita As String
    Dim sql_anagrafica As String
    Dim my_pagina As String

    ''' <summary>
    ''' Starts at zero for each new form instance.
    ''' </summary>
    Dim unita As Integer = 0

End Class
