<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKeynote_Legge
    Inherits System.Windows.Forms.Form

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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TLPKeynote = New System.Windows.Forms.TableLayoutPanel()
        Me.DGKeynote = New System.Windows.Forms.DataGridView()
        Me.TLPKeynote.SuspendLayout()
        CType(Me.DGKeynote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TLPKeynote
        '
        Me.TLPKeynote.ColumnCount = 3
        Me.TLPKeynote.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40!))
        Me.TLPKeynote.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPKeynote.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40!))
        Me.TLPKeynote.Controls.Add(Me.DGKeynote, 1, 2)
        Me.TLPKeynote.Location = New System.Drawing.Point(28, 50)
        Me.TLPKeynote.Name = "TLPKeynote"
        Me.TLPKeynote.RowCount = 4
        Me.TLPKeynote.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPKeynote.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40!))
        Me.TLPKeynote.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPKeynote.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40!))
        Me.TLPKeynote.Size = New System.Drawing.Size(1525, 825)
        Me.TLPKeynote.TabIndex = 0
        '
        'DGKeynote
        '
        Me.DGKeynote.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGKeynote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGKeynote.Location = New System.Drawing.Point(43, 43)
        Me.DGKeynote.Name = "DGKeynote"
        Me.DGKeynote.RowTemplate.Height = 40
        Me.DGKeynote.Size = New System.Drawing.Size(1439, 739)
        Me.DGKeynote.TabIndex = 0
        '
        'frmKeynote_Legge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(16.0!, 31.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1602, 939)
        Me.Controls.Add(Me.TLPKeynote)
        Me.Name = "frmKeynote_Legge"
        Me.Text = "frmKeynote_Legge"
        Me.TLPKeynote.ResumeLayout(False)
        CType(Me.DGKeynote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLPKeynote As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DGKeynote As System.Windows.Forms.DataGridView
End Class
