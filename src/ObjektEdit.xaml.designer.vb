Partial Public Class ucEdit
    Inherits System.Windows.Controls.UserControl
    
    Friend WithEvents BrandVerhuetungSelbstWar As Global.TORTERIO.BLL.ucDateBox
    
    Friend WithEvents BrandSafe As Global.TORTERIO.BLL.ucDateBox
    
    Friend WithEvents txtGebgeschuetzt As System.Windows.Controls.TextBox
    
    Friend WithEvents txtBmaZentrale As System.Windows.Controls.TextBox
    
    Friend WithEvents chkFeuerwehrdirekt As System.Windows.Controls.CheckBox
    
    Friend WithEvents tbMeldenummer As System.Windows.Controls.TextBox
    
    Friend WithEvents tbEquipmentnummer As System.Windows.Controls.TextBox
    
    Friend WithEvents tbVertragsnummer As System.Windows.Controls.TextBox
    
    Friend WithEvents tbTelefonnummerUebertrag As System.Windows.Controls.TextBox
    
    Friend WithEvents txtInterventionszeit As System.Windows.Controls.TextBox
    
    Friend WithEvents chkSMSVorhanden As System.Windows.Controls.CheckBox
    
    Friend WithEvents tbSMSHersteller As System.Windows.Controls.TextBox
    
    Friend WithEvents tbSMSTel As System.Windows.Controls.TextBox
    
    Friend WithEvents Expander12 As System.Windows.Controls.Expander
    
    Friend WithEvents txtAnzahlBFS As System.Windows.Controls.TextBox
    
    Friend WithEvents BrandfallsteuerungPruef As Global.TORTERIO.BLL.ucDateBox
    
    Friend WithEvents BrandfallsteuerungWar As Global.TORTERIO.BLL.ucDateBox
    
    Friend WithEvents Expander13 As System.Windows.Controls.Expander
    
    Friend WithEvents txtAnzahlFBR As System.Windows.Controls.TextBox
    
    Friend WithEvents FestBRSRauchPruef As Global.TORTERIO.BLL.ucDateBox
    
    Friend WithEvents Expander14 As System.Windows.Controls.Expander
    
    Friend WithEvents txtAnzahlBRV As System.Windows.Controls.TextBox
    
    Friend WithEvents BrandrauchverduennungPruef As Global.TORTERIO.BLL.ucDateBox
    
    Friend WithEvents BrandrauchverduennungWar As Global.TORTERIO.BLL.ucDateBox
    
    Friend WithEvents Expander15 As System.Windows.Controls.Expander
    
    Friend WithEvents txtAnzahlRAA As System.Windows.Controls.TextBox
    
    Friend WithEvents RauchableitungsanlagePruef As Global.TORTERIO.BLL.ucDateBox
    
    Friend WithEvents RauchableitungsanlageWar As Global.TORTERIO.BLL.ucDateBox
    
    Friend WithEvents Expander16 As System.Windows.Controls.Expander
    
    Friend WithEvents txtAnzahlOFA As System.Windows.Controls.TextBox
    
    Friend WithEvents DocObjektfunkanlage As System.Windows.Controls.TextBlock
    
    Friend WithEvents lbDocAddObjektfunkanlage As System.Windows.Documents.Hyperlink
    
    Friend WithEvents lbDokumenteObjektfunkanlage As System.Windows.Documents.Run
    
    Friend WithEvents ObjektfunkanlagePruef As Global.TORTERIO.BLL.ucDateBox
    
    Friend WithEvents ObjektfunkanlageWar As Global.TORTERIO.BLL.ucDateBox
    
    Friend WithEvents Expander11 As System.Windows.Controls.Expander
    
    Friend WithEvents txtAnzahlBK As System.Windows.Controls.TextBox
    
    Friend WithEvents DocBrandklappen As System.Windows.Controls.TextBlock
    
    Friend WithEvents lbDocAddBrandklappe As System.Windows.Documents.Hyperlink
    
    Friend WithEvents lbDokumenteBrandklappen As System.Windows.Documents.Run
    
    Friend WithEvents chkBK_Thermisch As System.Windows.Controls.CheckBox
    
    Friend WithEvents chkBK_elektrisch As System.Windows.Controls.CheckBox
    
    Friend WithEvents BrandschutzklappeWar As Global.TORTERIO.BLL.ucDateBox
    
    Friend WithEvents Expander1 As System.Windows.Controls.Expander
    
    Friend WithEvents alledocFL As System.Windows.Controls.TextBlock
    
    Friend WithEvents lbDocFL As System.Windows.Documents.Hyperlink
    
    Friend WithEvents lbDokumenteFL As System.Windows.Documents.Run
    
    Friend WithEvents txtloeschhilfe As System.Windows.Controls.TextBox
    
    Friend WithEvents tbFL_UeberpruefungDurch As System.Windows.Controls.TextBox
    
    Friend WithEvents tbFL_DurchschnittlicheKosten As System.Windows.Controls.TextBox
    
    Friend WithEvents chkFL_VertraglicheBindung As System.Windows.Controls.CheckBox
    
    Friend WithEvents txtloeschweg As System.Windows.Controls.TextBox
    
    Friend WithEvents txtrisikoort As System.Windows.Controls.TextBox
    
    Friend WithEvents Feuerloescher As Global.TORTERIO.BLL.ucDateBox
    
    Friend WithEvents Label1 As System.Windows.Controls.Label
    
    Friend WithEvents Label2 As System.Windows.Controls.Label
    
    Friend WithEvents Label3 As System.Windows.Controls.Label
    
    Friend WithEvents Label4 As System.Windows.Controls.Label
    
    Friend WithEvents Label5 As System.Windows.Controls.Label
    
    Friend WithEvents Label6 As System.Windows.Controls.Label
    
    Friend WithEvents Label7 As System.Windows.Controls.Label
    
    Friend WithEvents chkNassltg As System.Windows.Controls.CheckBox
    
    Friend WithEvents alledocTrockeNass As System.Windows.Controls.TextBlock
    
    Friend WithEvents lbDocTN As System.Windows.Documents.Hyperlink
    
    Friend WithEvents lbDokumenteTN As System.Windows.Documents.Run
    
    Friend WithEvents chkTrockenltg As System.Windows.Controls.CheckBox
    
    Friend WithEvents tbLT_Steigleitung As System.Windows.Controls.TextBox
    
    Friend WithEvents tbLT_Entnahmestellen As System.Windows.Controls.TextBox
End Class
