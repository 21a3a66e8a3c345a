Option Explicit On

Imports GarlaRen.Controls
Imports GarlaRen.Quellen
Imports TORTERIO.BLL
Imports TORTERIO.XMLStructure
Imports TORTERIO.PlugInLib
Imports GarlaRen.Masken_Daten
Imports TORTERIO.Objects
Imports TORTERIO.Wpf.Common
Imports TORTERIO.Consts
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class ucEdit
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' A Public Const is copied into every assembly that reads it at compile time, so changing this
    ''' value reaches other assemblies only after they are rebuilt.
    ''' </summary>
    Public Const DocCategoryId As Integer = 701
    ''' <summary>
    ''' Each key is "Brandschutz.ucEdit.LabelText$" followed by the name of the Label field it
    ''' belongs to, so lbWerAlarmiert pairs with "...$lbWerAlarmiert"; the prefix repeats
    ''' ProvidedName, and renaming a label without its key loses that one-to-one match.
    ''' </summary>
    Public Const LocalizationlbBSBgesAuftrag As String = "Brandschutz.ucEdit.LabelText$lbBSBgesAuftrag"
    Public Const LocalizationlbBrandschutzbeauftragter As String = "Brandschutz.ucEdit.LabelText$lbBrandschutzbeauftragter"
    Public Const LocalizationlbBSBStellvertreter As String = "Brandschutz.ucEdit.LabelText$lbBSBStellvertreter"
    Public Const LocalizationlbBrandschutzwart As String = "Brandschutz.ucEdit.LabelText$lbBrandschutzwart"
    Public Const LocalizationlbBrandOrdnungVorhanden As String = "Brandschutz.ucEdit.LabelText$lbBrandOrdnungVorhanden"
    Public Const LocalizationlbBrandPlanaktStand As String = "Brandschutz.ucEdit.LabelText$lbBrandPlanaktStand"
    Public Const LocalizationlbSchulungPersSicherheit As String = "Brandschutz.ucEdit.LabelText$lbSchulungPersSicherheit"
    Public Const LocalizationlbRaeumungsuebungErforderlich As String = "Brandschutz.ucEdit.LabelText$lbRaeumungsuebungErforderlich"
    ''' <summary>
    ''' Its Label field, lbPersonenErinnerungssystem, is declared with the controls below, next to
    ''' tbPersErinnerung and cmdPersErinnerung, so renaming that label means renaming this key with
    ''' it.
    ''' </summary>
    Public Const LocalizationlbPersonenErinnerungssystem As String = "Brandschutz.ucEdit.LabelText$lbPersonenErinnerungssystem"
    Public Const LocalizationlbWerAlarmiert As String = "Brandschutz.ucEdit.LabelText$lbWerAlarmiert"

    ' 21.08.13 [5778]
    Public Event editfinalized As EventHandler
    ' 20.09.13 [5780]

#Region "Allgemeine Deklarationen"
    ''' <summary>
    ''' Nothing in these declarations assigns a value, so the reference and string fields start as
    ''' Nothing and m_AutoID as 0.
    ''' </summary>
    Private m_DataSource As TORTERIODataSource
    ''' <summary>
    ''' Nothing in this class body assigns it, so reading any member through it before it is set
    ''' throws a NullReferenceException; the same holds for m_DataSource and m_PluginManager.
    ''' </summary>
    Private m_SecPolicy As DRARALIOSecurityPolicy
    Private m_PluginManager As PlugInManager
    ''' <summary>
    ''' An Integer cannot be Nothing, so code that must tell an unset id from a real one can only
    ''' test for 0, and a real id of 0 would pass that test as unset.
    ''' </summary>
    Private m_AutoID As Integer
    ''' <summary>
    ''' With VB's = operator a Nothing string compares equal to "", so an unassigned m_Status tests
    ''' like an empty one, but calling a String method on it throws.
    ''' </summary>
    Private m_Status As String
    ''' <summary>
    ''' Ids kept as text compare by characters, not by number: "10" sorts before "9", and " 5" is
    ''' not equal to "5", so any ordering or matching on these needs trimming or parsing first.
    ''' </summary>
    Private m_LiegID As String
    Private m_LiegInfo As String
    Private m_ObjID As String

    ' [5583] 10.07.2013
    Public Const DateTimeFormatStr As String = "dd-MM-yyyy"

    ''' <summary>
    ''' Dim at class level declares a Private field, the same access as the m_ fields above; it
    ''' stays Nothing until a table is assigned.
    ''' </summary>
    Dim m_datatable As DataTable
    ''' <summary>
    ''' Setting a value through a DataRowView starts an edit on its row, and the change stays
    ''' pending until EndEdit is called or is dropped by CancelEdit.
    ''' </summary>
    Dim m_row As DataRowView
    ''' <summary>
    ''' Private, so only this class joins or splits with this separator; any part that itself
    ''' contains a semicolon splits into extra items.
    ''' </summary>
    Const SepPNR As String = ";"

    ''' <summary>
    ''' Each of the ten LocalizationlbXxx keys holds its own literal copy of this name in front of
    ''' ".ucEdit", so changing this value leaves all ten keys exactly as they are.
    ''' </summary>
    Public Const ProvidedName As String = "Brandschutz"

    ''' <summary>
    ''' Public despite the m_ prefix, so other assemblies can read it and get 180 compiled into
    ''' them.
    ''' </summary>
    Public Const m_DocWID_Objektfunkanlage As Integer = 180

#End Region

    ''' <summary>
    ''' An Image has no Click event, so clicks reach Handles methods only through mouse events such
    ''' as MouseLeftButtonDown or MouseLeftButtonUp, and a disabled element raises none of them.
    ''' </summary>
    Friend WithEvents cmdBrandGesondert As System.Windows.Controls.Image

    ''' <summary>
    ''' Declared WithEvents, so VB wraps the field in a property: assigning another Image moves
    ''' every Handles method from the old instance to the new one, and assigning Nothing detaches
    ''' them all.
    ''' </summary>
    Friend WithEvents cmdBrandWart As System.Windows.Controls.Image

    ''' <summary>
    ''' A Button raises Click for both mouse and keyboard activation and raises none while IsEnabled
    ''' is False, so disabling it blocks its Click handler from every input path at once.
    ''' </summary>
    Friend WithEvents cmdBsb As System.Windows.Controls.Button

    Friend WithEvents cmdBsbStv As System.Windows.Controls.Button

    Friend WithEvents cmdBsbGesondert As System.Windows.Controls.Button

    Friend WithEvents cmdBsWart As System.Windows.Controls.Button

    Friend WithEvents lbPersonenErinnerungssystem As System.Windows.Controls.Label

    ''' <summary>
    ''' TextBox.Text defaults to an empty string, so an untouched box reads as "" rather than
    ''' Nothing.
    ''' </summary>
    Friend WithEvents tbPersErinnerung As System.Windows.Controls.TextBox

    ''' <summary>
    ''' Like cmdBrandGesondert this is an Image, not a Button, so it is clicked through mouse events
    ''' and has no Click or Command to hook.
    ''' </summary>
    Friend WithEvents cmdPersErinnerung As System.Windows.Controls.Image

    ''' <summary>
    ''' DateTimeFormatStr puts the day first, so the fifth of March becomes "05-03-" followed by the
    ''' four-digit year; text moved into or out of a date box with that format must use the same
    ''' day-month order or the two numbers swap.
    ''' </summary>
    Friend WithEvents elAnlagePruef As TORTERIO.BLL.ucDateBox

    ''' <summary>
    ''' A TextBlock shows read-only text built from Inlines; Hyperlink and Run, the types of the two
    ''' fields after it, are both Inline types.
    ''' </summary>
    Friend WithEvents DocFluchtweg As System.Windows.Controls.TextBlock

    ''' <summary>
    ''' A Hyperlink is a content element, not a Control, so it has no Visibility property; to hide
    ''' it, the element that contains it must be hidden. Its Click event fires whether or not
    ''' NavigateUri is set.
    ''' </summary>
    Friend WithEvents lbDocFluchtweg As System.Windows.Documents.Hyperlink

    ''' <summary>
    ''' Setting a Run's Text replaces only that stretch of text and leaves neighbouring Inlines,
    ''' such as a Hyperlink, in place.
    ''' </summary>
    Friend WithEvents lbDokumenteFluchtweg As System.Windows.Documents.Run

    Friend WithEvents tbEBefund As System.Windows.Controls.TextBox

    Friend WithEvents tbFachkundiger As System.Windows.Controls.TextBox

    Friend WithEvents tbBeschreibungFluchtweg As System.Windows.Controls.TextBox

    ''' <summary>
    ''' IsChecked is a Nullable(Of Boolean); with IsThreeState set it can be Nothing, and VB's If
    ''' treats that Nothing as False, so an indeterminate box reads like an unchecked one.
    ''' </summary>
    Friend WithEvents chkFluchtwegSelbst As System.Windows.Controls.CheckBox

    Friend WithEvents chkFluchtwegSelbstProtokoll As System.Windows.Controls.CheckBox

    Friend WithEvents elAnlageFluchtweg As TORTERIO.BLL.ucDateBox

    Friend WithEvents elAnlageFluchtwegRev As TORTERIO.BLL.ucDateBox

    Friend WithEvents DocNotbeleuchtung As System.Windows.Controls.TextBlock

    Friend WithEvents lbDocNotbeleuchtung As System.Windows.Documents.Hyperlink

    Friend WithEvents lbDokumenteNotbeleuchtung As System.Windows.Documents.Run

    Friend WithEvents elAnlageNotbeleuchtungPr As TORTERIO.BLL.ucDateBox

    Friend WithEvents elAnlageNotbeleuchtungRev As TORTERIO.BLL.ucDateBox

    Friend WithEvents DokBauBrand As TORTERIO.BLL.ucDateBox

    ''' <summary>
    ''' MaxLength defaults to 0, which means no limit, so text of any length typed here reaches
    ''' whatever code reads it.
    ''' </summary>
    Friend WithEvents txtBskurzebeschr As System.Windows.Controls.TextBox

    Friend WithEvents txtBsGebauedekom As System.Windows.Controls.TextBox

    Friend WithEvents chkTrafoVorhanden As System.Windows.Controls.CheckBox

    ''' <summary>
    ''' The Anzahl text boxes hold free text, so any count has to be parsed wherever it is read, and
    ''' empty or non-numeric input has to be handled there.
    ''' </summary>
    Friend WithEvents tbAnzahlMess As System.Windows.Controls.TextBox

    Friend WithEvents tbUeberpruefungDurch As System.Windows.Controls.TextBox

    ''' <summary>
    ''' A cost typed here is parsed according to culture: "1,5" is 1.5 under German culture but 15
    ''' under the invariant culture, where the comma is a group separator.
    ''' </summary>
    Friend WithEvents tbDurchchnittlicheKosten As System.Windows.Controls.TextBox

    Friend WithEvents chkVertraglicheBindung As System.Windows.Controls.CheckBox

    Friend WithEvents chkBlitzschutz As System.Windows.Controls.CheckBox

    Friend WithEvents BlitzschutzPruef As TORTERIO.BLL.ucDateBox

    Friend WithEvents chkbrandodgefaehr As System.Windows.Controls.CheckBox

    Friend WithEvents DocBrandExplo As System.Windows.Controls.TextBlock

    Friend WithEvents lbDocAddBrandExplo As System.Windows.Documents.Hyperlink

    Friend WithEvents lbDokumenteBrandExplo As System.Windows.Documents.Run

    Friend WithEvents txtWelcheStoffe As System.Windows.Controls.TextBox

    Friend WithEvents txtgewodraum As System.Windows.Controls.TextBox

    Friend WithEvents chkGewerbebehoerd As System.Windows.Controls.CheckBox

    Friend WithEvents chkDatenbl As System.Windows.Controls.CheckBox

    Friend WithEvents chkRadioakt As System.Windows.Controls.CheckBox

    Friend WithEvents alledoc2 As System.Windows.Controls.TextBlock

    Friend WithEvents lbDocAdd2 As System.Windows.Documents.Hyperlink

    Friend WithEvents lbDokumente2 As System.Windows.Documents.Run

    Friend WithEvents tbBrandOptisch As System.Windows.Controls.TextBox

    Friend WithEvents tbBrandThermisch As System.Windows.Controls.TextBox

    Friend WithEvents tbAnzahlDruckknopf As System.Windows.Controls.TextBox

    Friend WithEvents tbZentrale As System.Windows.Controls.TextBox

    Friend WithEvents tbBV_UeberpruefungDurch As System.Windows.Controls.TextBox

    Friend WithEvents tbBV_DurchschnittlicheKosten As System.Windows.Controls.TextBox

    Friend WithEvents chkBV_VertraglicheBindung As System.Windows.Controls.CheckBox

    ''' <summary>
    ''' These four are CheckBoxes, not RadioButtons, so nothing in the controls keeps them
    ''' exclusive: any number of them, including all four or none, can be checked at once.
    ''' </summary>
    Friend WithEvents chkHausalarmVor As System.Windows.Controls.CheckBox

    Friend WithEvents chkHausalarmAutoOhne As System.Windows.Controls.CheckBox

    Friend WithEvents chkHausalarmAutoMit As System.Windows.Controls.CheckBox

    Friend WithEvents chkHausalarmNur As System.Windows.Controls.CheckBox

    Friend WithEvents tbBS_Multisensor As System.Windows.Controls.TextBox

    Friend WithEvents chkselbsttbma As System.Windows.Controls.CheckBox

    Friend WithEvents BrandVerhuetungSelbstPruef As TORTERIO.BLL.ucDateBox

    Friend WithEvents tbLT_EntnahmestellePro As System.Windows.Controls.TextBox

    Friend WithEvents tbLT_Drucksterigerungsanlage As System.Windows.Controls.TextBox

    Friend WithEvents tbLT_UeberpruefungDurch As System.Windows.Controls.TextBox

    Friend WithEvents tbLT_DurchschnittlicheKosten As System.Windows.Controls.TextBox

    Friend WithEvents chkLT_VertraglicheBindung As System.Windows.Controls.CheckBox

    Friend WithEvents BrandVerhuetungLtgPruef As TORTERIO.BLL.ucDateBox

    ''' <summary>
    ''' Each of the 2, 4 and 5 year boxes is a separate control with its own value; setting one
    ''' changes none of the others.
    ''' </summary>
    Friend WithEvents BrandVerhuetungLtgPruef2Jahre As TORTERIO.BLL.ucDateBox

    Friend WithEvents BrandVerhuetungLtgPruef4Jahre As TORTERIO.BLL.ucDateBox

    Friend WithEvents BrandVerhuetungLtgPruef5Jahre As TORTERIO.BLL.ucDateBox

    Friend WithEvents BrandVerhuetungLtgWar As TORTERIO.BLL.ucDateBox

    ''' <summary>
    ''' Integer.TryParse on "" or "abc" returns False and yields 0, so a failed parse and a typed 0
    ''' give the same number unless the returned flag is checked.
    ''' </summary>
    Friend WithEvents tbWand_HydrantAnzahl As System.Windows.Controls.TextBox

    Friend WithEvents alledocWand As System.Windows.Controls.TextBlock

    Friend WithEvents lbDocWand As System.Windows.Documents.Hyperlink

    Friend WithEvents lbDokumenteWand As System.Windows.Documents.Run

    Friend WithEvents tbWand_UeberpruefungDurch As System.Windows.Controls.TextBox

    Friend WithEvents tbWand_DurchschnittlicheKosten As System.Windows.Controls.TextBox

    Friend WithEvents chkWand_VertraglicheBindung As System.Windows.Controls.CheckBox

    Friend WithEvents WandhydrantPruef As TORTERIO.BLL.ucDateBox

    Friend WithEvents WandhydrantPruef2Jahre As TORTERIO.BLL.ucDateBox

    Friend WithEvents WandhydrantPruef4Jahre As TORTERIO.BLL.ucDateBox

    Friend WithEvents WandhydrantPruef5Jahre As TORTERIO.BLL.ucDateBox

    Friend WithEvents WandhydrantWar As TORTERIO.BLL.ucDateBox

    Friend WithEvents tbSpa_Anzahl As System.Windows.Controls.TextBox

    Friend WithEvents alledocSprinkler As System.Windows.Controls.TextBlock

    Friend WithEvents lbDocSprinkler As System.Windows.Documents.Hyperlink

    Friend WithEvents lbDokumenteSprinkler As System.Windows.Documents.Run

    Friend WithEvents tbSpa_Ueberwachungsflaeche As System.Windows.Controls.TextBox

    Friend WithEvents tbSpa_Alarm As System.Windows.Controls.TextBox

    Friend WithEvents tbSpa_Drucksteigerung As System.Windows.Controls.TextBox

    Friend WithEvents tbSpa_UeberpruefungDurch As System.Windows.Controls.TextBox

    Friend WithEvents tbSpa_DurchschnittlicheKosten As System.Windows.Controls.TextBox

    Friend WithEvents chkSpa_VertraglicheBindung As System.Windows.Controls.CheckBox

    Friend WithEvents BrandVerhuetungSprinklerPruef As TORTERIO.BLL.ucDateBox

    Friend WithEvents BrandVerhuetungSprinklerWar As TORTERIO.BLL.ucDateBox

    Friend WithEvents chkCO2loesch As System.Windows.Controls.CheckBox

    Friend WithEvents tbDB_Anzahl As System.Windows.Controls.TextBox

    Friend WithEvents alledocDruck As System.Windows.Controls.TextBlock

    Friend WithEvents lbDocDruck As System.Windows.Documents.Hyperlink

    Friend WithEvents lbDokumenteDruck As System.Windows.Documents.Run

    Friend WithEvents tbDB_UeberpruefungDurch As System.Windows.Controls.TextBox

    Friend WithEvents tbDB_DurchschnittlicheKosten As System.Windows.Controls.TextBox

    Friend WithEvents chkDB_VertraglicheBindung As System.Windows.Controls.CheckBox

    Friend WithEvents DruckbelueftungPruef As TORTERIO.BLL.ucDateBox

    Friend WithEvents DruckbelueftungWar As TORTERIO.BLL.ucDateBox

    Friend WithEvents tbGA_Anzahl As System.Windows.Controls.TextBox

    Friend WithEvents alledocGas As System.Windows.Controls.TextBlock

    Friend WithEvents lbDocGas As System.Windows.Documents.Hyperlink

    Friend WithEvents lbDokumenteGas As System.Windows.Documents.Run

    Friend WithEvents tbGA_Menge As System.Windows.Controls.TextBox

    Friend WithEvents tbGA_Art As System.Windows.Controls.TextBox

    Friend WithEvents tbGA_UeberpruefungDurch As System.Windows.Controls.TextBox

    Friend WithEvents tbGA_DurchschnittlicheKosten As System.Windows.Controls.TextBox

    Friend WithEvents chkGA_VertraglicheBindung As System.Windows.Controls.CheckBox

    Friend WithEvents GasloeschanlagePruef As TORTERIO.BLL.ucDateBox

    Friend WithEvents GasloeschanlageWar As TORTERIO.BLL.ucDateBox

    Friend WithEvents tbRWA_Anzahl As System.Windows.Controls.TextBox

    Friend WithEvents alledocRauch As System.Windows.Controls.TextBlock

    Friend WithEvents lbDocRauch As System.Windows.Documents.Hyperlink

    Friend WithEvents lbDokumenteRauch As System.Windows.Documents.Run

    Friend WithEvents tbRWA_Hersteller As System.Windows.Controls.TextBox

    Friend WithEvents tbRWA_AnzahlCO2 As System.Windows.Controls.TextBox

    Friend WithEvents tbRWA_AnzahlFenster As System.Windows.Controls.TextBox

    Friend WithEvents tbRWA_AnzahlLuefter As System.Windows.Controls.TextBox

    Friend WithEvents tbRWA_AnzahlVentilatoren As System.Windows.Controls.TextBox

    ''' <summary>
    ''' A count such as "3000000000" exceeds Integer.MaxValue: Integer.Parse throws an
    ''' OverflowException, while TryParse returns False with 0.
    ''' </summary>
    Friend WithEvents tbRWA_AnzahlAkku As System.Windows.Controls.TextBox

    Friend WithEvents tbRWA_UeberpruefungDurch As System.Windows.Controls.TextBox

    Friend WithEvents tbRWA_DurchschnittlicheKosten As System.Windows.Controls.TextBox

    Friend WithEvents chkRWA_VertraglicheBindung As System.Windows.Controls.CheckBox

    Friend WithEvents RauchWaermeAnlagePruef As TORTERIO.BLL.ucDateBox

    Friend WithEvents RauchWaermeAnlageWar As TORTERIO.BLL.ucDateBox

    Friend WithEvents tbBTAnzahl As System.Windows.Controls.TextBox

    Friend WithEvents alledocBrandtuer As System.Windows.Controls.TextBlock

    Friend WithEvents lbDocBrandtuer As System.Windows.Documents.Hyperlink

    Friend WithEvents lbDokumenteBrandtuer As System.Windows.Documents.Run

    Friend WithEvents tbBTHersteller As System.Windows.Controls.TextBox

    Friend WithEvents tbBTUeberpruefungDurch As System.Windows.Controls.TextBox

    Friend WithEvents tbBTDurchschnittlicheKosten As System.Windows.Controls.TextBox

    ''' <summary>
    ''' VB identifiers ignore case, so this ucDateBox named TBPruef takes the name tbPruef as well;
    ''' no TextBox called tbPruef can be declared in this class beside it.
    ''' </summary>
    Friend WithEvents TBPruef As TORTERIO.BLL.ucDateBox

    Friend WithEvents tbFTAnzahl As System.Windows.Controls.TextBox

    Friend WithEvents alledocFluchttuer As System.Windows.Controls.TextBlock

    Friend WithEvents lbDocFluchttuer As System.Windows.Documents.Hyperlink

    Friend WithEvents lbDokumenteFluchttuer As System.Windows.Documents.Run

    Friend WithEvents tbFTHersteller As System.Windows.Controls.TextBox

    Friend WithEvents tbFTUeberpruefungDurch As System.Windows.Controls.TextBox

    Friend WithEvents tbFTDurchschnittlicheKosten As System.Windows.Controls.TextBox

    ''' <summary>
    ''' As with TBPruef, this name also blocks a TextBox called tfPruef in any casing.
    ''' </summary>
    Friend WithEvents TFPruef As TORTERIO.BLL.ucDateBox

    Friend WithEvents BREPruef As TORTERIO.BLL.ucDateBox

    Friend WithEvents BRERevision As TORTERIO.BLL.ucDateBox

    Friend WithEvents chkBRENatuerlicheRauch As System.Windows.Controls.CheckBox

    Friend WithEvents chkBREMechanischeRauch As System.Windows.Controls.CheckBox

    Friend WithEvents tbBREAnzahlRauch As System.Windows.Controls.TextBox

    Friend WithEvents DocBRE As System.Windows.Controls.TextBlock

    Friend WithEvents lbDocBRE As System.Windows.Documents.Hyperlink

    Friend WithEvents lbDokumenteBRE As System.Windows.Documents.Run

    Friend WithEvents tbBREHersteller As System.Windows.Controls.TextBox

    Friend WithEvents tbBREAnzahlBSKlappen As System.Windows.Controls.TextBox

    Friend WithEvents tbBREAnzahlVentilatoren As System.Windows.Controls.TextBox

    Friend WithEvents tbBREUeberpruefungDurch As System.Windows.Controls.TextBox

    Friend WithEvents chkBREVertraglicheBindung As System.Windows.Controls.CheckBox

    Friend WithEvents STERPruef As TORTERIO.BLL.ucDateBox

    Friend WithEvents tbSTERAnzahl As System.Windows.Controls.TextBox

    Friend WithEvents DocSTER As System.Windows.Controls.TextBlock

    Friend WithEvents lbDocSTER As System.Windows.Documents.Hyperlink

    Friend WithEvents lbDokumenteSTER As System.Windows.Documents.Run

    Friend WithEvents tbSTERHersteller As System.Windows.Controls.TextBox

    ''' <summary>
    ''' Declared as a ComboBox, so code reading it uses ComboBox members; with nothing selected
    ''' SelectedItem is Nothing and SelectedIndex is -1, which also holds for CbLagerung.
    ''' </summary>
    Friend WithEvents tbSTEROeffnungsart As System.Windows.Controls.ComboBox

    ''' <summary>
    ''' CInt on a string rounds halves to the even number, so under a culture whose decimal
    ''' separator is "." the text "2.5" gives 2 and "3.5" gives 4; a count typed with decimals is
    ''' rounded silently rather than rejected.
    ''' </summary>
    Friend WithEvents tbSTERAnzahlKuppeln As System.Windows.Controls.TextBox

    Friend WithEvents tbSTERAnzahlAkkus As System.Windows.Controls.TextBox

    Friend WithEvents tbSTERAkkutype As System.Windows.Controls.TextBox

    Friend WithEvents tbSTERUeberpruefungDurch As System.Windows.Controls.TextBox

    Friend WithEvents chkSTERVertraglicheBindung As System.Windows.Controls.CheckBox

    Friend WithEvents chklagerber As System.Windows.Controls.CheckBox

    Friend WithEvents txtueberwlagerung As System.Windows.Controls.TextBox

    ''' <summary>
    ''' When IsEditable is False the user can only choose from Items, so Text shows the chosen
    ''' item's text and is empty while SelectedIndex is -1.
    ''' </summary>
    Friend WithEvents CbLagerung As System.Windows.Controls.ComboBox

    Friend WithEvents txtgelGueter As System.Windows.Controls.TextBox

    Friend WithEvents txtVerpart As System.Windows.Controls.TextBox

    Friend WithEvents chkVerpmaterial As System.Windows.Controls.CheckBox

    Friend WithEvents txtVerpmatwennjawo As System.Windows.Controls.TextBox

    ''' <summary>
    ''' Click is a routed event that bubbles; a handler that sets Handled to True stops it from
    ''' reaching handlers on elements further up.
    ''' </summary>
    Friend WithEvents cmdFinalize As System.Windows.Controls.Button

    ''' <summary>
    ''' By default pressing a Button takes keyboard focus, and Click follows on release, so a
    ''' TextBox being edited has already lost focus before this button's Click handler runs.
    ''' </summary>
    Friend WithEvents cmdSave As System.Windows.Controls.Button

    ''' <summary>
    ''' IsCancel defaults to False; only when it is set does pressing Esc raise this button's Click.
    ''' </summary>
    Friend WithEvents cmdClose As System.Windows.Controls.Button

End Class
