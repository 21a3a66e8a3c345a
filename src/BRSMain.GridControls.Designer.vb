Partial Class BRSMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

    Friend WithEvents cmnQuartal2 As ToolStripMenuItem
    Friend WithEvents cmnQuartal3 As ToolStripMenuItem
    Friend WithEvents cmnQuartal4 As ToolStripMenuItem
    Friend WithEvents cmbObjID As ComboBox
    Friend WithEvents chkFilObjID As CheckBox
    Friend WithEvents cmnuBSBOffeneAufJahr As ToolStripMenuItem
    Friend WithEvents cmnuBSBAlleMangelErinnerungen As ToolStripMenuItem
    Friend WithEvents FlowLayoutPanel3 As FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel4 As FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel5 As FlowLayoutPanel
    Friend WithEvents dgBrand As TORTERIO.ADGV.AdvancedDataGridView
    Friend WithEvents BrandschutzbuchAlleMängelMitErinnerungenAusgewähltesJahrToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ES1 As ToolStripMenuItem
    Friend WithEvents ES2 As ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents ES1undES2 As ToolStripMenuItem
    Friend WithEvents cmdSaveView As Button
    Friend WithEvents DataGridViewTextBoxColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As DataGridViewTextBoxColumn
    Friend WithEvents hlp As TORTERIO.BLL.TORTERIOHelpProvider
    Friend WithEvents cmdDeleteObjects As Button
    Friend WithEvents colBrandschutzbuch As DataGridViewImageColumn
    Friend WithEvents colImageBrandschutz As DataGridViewImageColumn
    Friend WithEvents colObjTyp As DataGridViewTextBoxColumn
    Friend WithEvents colWirtschaftskoerper As DataGridViewTextBoxColumn
    Friend WithEvents colObjBez As DataGridViewTextBoxColumn
    Friend WithEvents colLIEGID As DataGridViewTextBoxColumn
    Friend WithEvents colObjId As DataGridViewTextBoxColumn
    Friend WithEvents colAdresse As DataGridViewTextBoxColumn
    Friend WithEvents colDelete As DataGridViewImageColumn
    Friend WithEvents colSelect As DataGridViewCheckBoxColumn
    Friend WithEvents colBSBVorh As DataGridViewImageColumn
    Friend WithEvents colMangel As DataGridViewImageColumn
    Friend WithEvents colMangel_RG As DataGridViewImageColumn
    Friend WithEvents colMangelCnt As DataGridViewTextBoxColumn
    Friend WithEvents countMangelRundgangOverView As DataGridViewTextBoxColumn
    Friend WithEvents SumMangelCurrY As DataGridViewTextBoxColumn
    Friend WithEvents colMangelCntAlleJahre As DataGridViewTextBoxColumn
    Friend WithEvents countMangelRundgangAllYOverView As DataGridViewTextBoxColumn
    Friend WithEvents SumMangelAllY As DataGridViewTextBoxColumn
    Friend WithEvents colBsBgesondertenAuftrag As DataGridViewTextBoxColumn
    Friend WithEvents colFill As DataGridViewTextBoxColumn
    Friend WithEvents colAutoID As DataGridViewTextBoxColumn
    Friend WithEvents JahresübersichtLiegenschaftsÜbergreifendToolStripMenuItem As ToolStripMenuItem

End Class
