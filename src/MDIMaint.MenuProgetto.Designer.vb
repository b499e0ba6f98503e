Partial Class MDIMaint
    Inherits System.Windows.Forms.Form

    Friend WithEvents TSPCerca As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPSalvaNome As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPTaglia As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPCopia As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPIncolla As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPArchivio As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPDatiGen As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPFabbricati As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPSoggetti As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSMenuAnagrafica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMAnagraficaDatiGenerali As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMAnagraficaFabbricati As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMenuProgetto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMProGestioneSoggetti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMProIndice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMProScadenze As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMProGantt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMenuUtilità As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMUtilityBackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMUtilityRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMUtilityCompattaArchivio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMUtilityCompattaProgetto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMUtilityCollegaACR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMUtilityImportaDaACR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMFileMenu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMFileMenu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMFileMenu3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMFileMenu4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSMFileArchivio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMFileSaveArchivio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSPChiudi As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSMFileChiudiProgetto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMFileSaveAsArchivio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSPGantt As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSPScadenze As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSMFileCerca As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSMFileDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSLProgetto As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TSDropRALRANOR As System.Windows.Forms.ToolStripDropDownButton

End Class
