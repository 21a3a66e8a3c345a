Imports System.Resources
Imports TORTERIO_Localization.Localization

Partial Public Class BRSMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

    Friend WithEvents panTop As System.Windows.Forms.Panel
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents cmnuBrs As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents add_brandschutz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panHTrim_Filter As System.Windows.Forms.Panel
    Friend WithEvents cmbEig As System.Windows.Forms.ComboBox
    Friend WithEvents chkFilEig As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilAdr As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilObjBez As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilLiegID As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilObjtyp As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilWIEin As System.Windows.Forms.CheckBox
    Friend WithEvents lblFilterCount As System.Windows.Forms.Label
    Friend WithEvents cmbObjBez As System.Windows.Forms.ComboBox
    Friend WithEvents chkFilter As System.Windows.Forms.CheckBox
    Friend WithEvents cmbAdresse As System.Windows.Forms.ComboBox
    Friend WithEvents cmbWEinheit As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLiegID As System.Windows.Forms.ComboBox
    Friend WithEvents cmdRefreshFilter As System.Windows.Forms.Button
    Friend WithEvents cmbObjTyp As System.Windows.Forms.ComboBox
    Friend WithEvents cmnuSelect As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeselectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panBrand As System.Windows.Forms.Panel
    Friend WithEvents cmdReport As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ElementHost1 As Global.System.Windows.Forms.Integration.ElementHost
    Friend WithEvents cmdVerwaltung As System.Windows.Forms.Button
    Friend WithEvents cmsVerwaltung As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuFehlendeLiegenschaften As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnPVAupdateuebung As ToolStripMenuItem
    Friend WithEvents cmnuDatenuebernahme As ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents cmnProzCancel As ToolStripMenuItem
End Class
