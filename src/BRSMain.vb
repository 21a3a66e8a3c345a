' Declares the state and the designer-held controls of a plug-in user control that inherits
' TORTERIO.PlugInLib.AbstractPlugInUC and carries plug-in and security attributes built from its
' own name constants. Private fields hold a data source, two child controls, a DataTable and
' several DRARALIOSecurityPolicy references, so code elsewhere in the class can share them between
' event handlers. The public string constants serve as names that callers can refer to without an
' instance. Menu items, combo boxes, check boxes and buttons are declared WithEvents, so their
' events reach handlers through Handles clauses.
Imports TORTERIO.BLL.DRARALIO
Imports WeifenLuo.WinFormsUI.Docking
Imports TORTERIO.PMRuntime.ClientInterface

#Region "Class BRSMain"
<TORTERIO.PlugInLib.PlugInInfo(BRSMain.ProvidedName, True, BRSMain.ProvidedName, False, "", True),
 TORTERIO.PlugInLib.SecurityInfo(BRSMain.ProvidedName, BRSMain.ProvidedNameBrandschutzbuch),
 Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class BRSMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

    ''' <summary>
    ''' A class-level Dim is Private, so this field and the others declared with Dim are reachable
    ''' only from inside BRSMain, including its other partial parts.
    ''' </summary>
    Dim m_datasource As TORTERIO.XMLStructure.TORTERIODataSource
    Dim m_BrsAuswahl As BrsAuswahl
    Dim m_BrsBrandBuch As ucBrandschutzbuch
    ''' <summary>
    ''' Four separate policy fields are declared on one line. Each starts as Nothing until it is
    ''' assigned, so code that reads one before assignment gets a null reference.
    ''' </summary>
    Dim m_SecPolicy As DRARALIOSecurityPolicy, m_SecPolicyBrandschutzbuch As DRARALIOSecurityPolicy, m_SecPolicyBrandschutzbuchExtraReports As DRARALIOSecurityPolicy, m_SecPolicyBrandschutzVerwaltung As DRARALIOSecurityPolicy
    ''' <summary>
    ''' Because this field is Public Shared, all BRSMain instances use one value, and any class can
    ''' read or replace it without holding an instance.
    ''' </summary>
    Public Shared m_SecpolicyBrandschutzbuch2MonateZurueck As DRARALIOSecurityPolicy
    Dim m_SecPolicyBrandschutzEintragLoeschen As DRARALIOSecurityPolicy
    ''' <summary>
    ''' As a nullable Date this stays Nothing until a time is stored. HasValue therefore tells
    ''' whether any time has been recorded yet.
    ''' </summary>
    Private m_lastKeytime As Date?
    ''' <summary>
    ''' This table is held at class level, so it keeps its contents between calls until the field is
    ''' reassigned.
    ''' </summary>
    Dim m_dt As DataTable


    ''' <summary>
    ''' Each Const here is given a string literal with no As clause, so its type comes from the
    ''' literal, which is String.
    ''' </summary>
    Public Const ProvidedNameBrandschutzbuchKamera = "BrandschutzBuchKamera"
    Public Const ProvidedNameBrandschutzbuchVorlagen = "BrandschutzBuchVorlagen"
    Public Const ProvidedNameBrandschutzbuchVorgesetzter = "BrandschutzBuchVorgesetzter"
    Public Const ProvidedNameBrandschutzbuchAddPlan = "BrandschutzBuchAddPlan"
    Public Const ProvidedNameBrandschutzbuchVorlagenDelNOT = "BrandschutzBuchVorlagenDelNot"
    Public Const ProvidedNameBrandschutzbuchDefBearbeiten = "BrandschutzBuchDefBearbeiten"
    Public Const ProvidedNameBrandschutzbuchVeranstaltungsbuch = "BrandschutzBuchVeranstaltungsbuch"
    Public Const ProvidedNameBrandschutzbuchVeranstaltungsbuchVorgesetzter = "BrandschutzBuchVeranstaltungsbuchVorgesetzter"
    Public Const ProvidedNameBSBEigenkontrolleMitPersonenzuweisung = "BrandschutzbuchEigenkontrolleMitPersonenzuweisung"
    Public Const ProvidedNameBSRundgangBehebungsverantwortlicherPflichtfeld = "BrandschutzbuchRundgangMangelPflichtfeld"
    ''' <summary>
    ''' The name is used exactly as spelled, so any reference to it elsewhere must match this
    ''' spelling.
    ''' </summary>
    Public Const PrvoidedNameBSStundenaufwand = "BrandschutzbuchStundenaufwand"

    ''' <summary>
    ''' Unlike the constants above, these two are typed explicitly as String.
    ''' </summary>
    Public Const PMBereich As String = "Brandschutzbuch"
    Public Const PMSubbereich As String = "VorgesetzterQuartal"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' WithEvents lets methods attach to this item's events with Handles clauses. If the field is
    ''' assigned a new object, those handlers move to the new object.
    ''' </summary>
    Friend WithEvents cmnEigenkontrollencreate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuDefIDs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbBsb As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkFilterBrandschutzpers As System.Windows.Forms.CheckBox
    Friend WithEvents cmnuNichtVorhandeneAnlegen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridFilterBox1 As TORTERIO.DataGridFilterBox
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmnDatenAufObjektabhaengigkeit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdUebersicht As System.Windows.Forms.Button
    Friend WithEvents cmnuIMSNormImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbBSBStv As System.Windows.Forms.ComboBox
    Friend WithEvents chkFilterBSBSTV As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilMangel As System.Windows.Forms.CheckBox
    Friend WithEvents cmbFilMangel As System.Windows.Forms.ComboBox
    Friend WithEvents cmnProzesseNeuStarten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdPrinter As System.Windows.Forms.Button
    Friend WithEvents cmsPrinter As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' This combo box sits inside a menu strip rather than on the form surface, so it is reached
    ''' through its ToolStrip parent.
    ''' </summary>
    Friend WithEvents cmnuCmbJahr As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmnuBSBUebersicht As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GesamtuebersichtBrandschutzbuchMitarbeiterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuCmbMitarbeiter As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmnuPrintMitarbeiter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents GesamtuebersichtBrandschutzbuchMonatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuMonatsAuswahl As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cmnuPrintMonatsbericht As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuRundgangmangelArt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuKlassifizierung As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuBSBRundgangMangelSumme As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrandschutzbuchProzesseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrandschutzbuchEigenkontrollenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuProzesseErstellenOebb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuAlleRundgangmaengel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuHistorie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuQuartalsbericht As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnQuartal1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This is the last designer-held menu item. Like the others, it is Friend, so code anywhere in
    ''' the same assembly can access it.
    ''' </summary>
    Friend WithEvents JALLERIXAlleEigenkontrollenSetzenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
#End Region
