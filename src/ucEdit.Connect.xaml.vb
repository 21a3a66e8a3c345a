Imports System.Windows.Controls

Imports TORTERIO.BLL

Partial Public Class ucEdit
    Inherits System.Windows.Controls.UserControl

#Region "CMR"

#Region "Designer"

    ''' <summary>
    ''' Connect
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0"), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never), _
     System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes"), _
     System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Maintainability", "CA1502:AvoidExcessiveComplexity"), _
     System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1800:DoNotCastUnnecessarily")> _
    Public Sub Connect(ByVal connectionId As Integer, ByVal target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
        ' Connect is the IComponentConnector callback the XAML loader calls for each element in
        ' ucEdit.xaml that has an x:Name or an event attribute, passing that element as target.
        ' The connectionId is that element's place in the markup's order, so ids 1 to 282 here
        ' must line up with the element order in the XAML. Inserting, removing or moving a named
        ' element shifts every id after it, and then each branch below would take the wrong
        ' element. Every branch stores one field and returns, so a call sets at most one field and
        ' no later branch is tested. DebuggerNonUserCode makes the debugger step over this method.
        ' EditorBrowsable Never hides it from IntelliSense. The SuppressMessage attributes silence
        ' the code-analysis rules that this long, flat chain of Ifs would otherwise trigger.
        If (connectionId = 1) Then

            ' CType throws InvalidCastException when target is not of the named type. If an
            ' element's type changes in the XAML, the type in its branch here and the field's
            ' declared type must change with it. The same holds for every branch in this method. A
            ' target of Nothing would store Nothing without an error, and the failure would only
            ' show later when the field is used.
            Me.ErrWpf = CType(target, TORTERIO.Wpf.Common.ErrorProvider)
            ' Removing this Return, or any other Return in the method, would let a matched id fall
            ' through every later test and reach the final statement. A normal element would then
            ' also set _contentLoaded to True as a side effect.
            Return
        End If
        ' Each call walks the If chain from the top, so id 2 is reached only after the id 1 test
        ' fails. Every test compares against its own constant, so the order of the tests only
        ' decides how many comparisons a call makes, not which field is set.
        If (connectionId = 2) Then

            ' Ids 2 to 11 are the scroll container and the header fields. These ids come first
            ' because their elements come first in the markup, not because of any rank among the
            ' fields.
            Me.ScrollViewer1 = CType(target, System.Windows.Controls.ScrollViewer)
            ' ScrollViewer1 is the only ScrollViewer this method connects. Code that scrolls the
            ' form, with ScrollViewer members such as ScrollToTop or ScrollToVerticalOffset, goes
            ' through this field once it has been set.
            Return
        End If
        ' Until the loader calls Connect with id 3, txtLiegID is Nothing. Any code that touches
        ' its members before the markup has loaded gets a NullReferenceException.
        If (connectionId = 3) Then

            Me.txtLiegID = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        ' Ids 3 to 8 all cast to TextBox. If two of these elements swapped places in the markup,
        ' every cast would still succeed and no error would appear. Each field would then hold the
        ' other box, and its value would be read from and written to the wrong place.
        If (connectionId = 4) Then

            Me.txtObjektID = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 5) Then

            Me.txtObjekttyp = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 6) Then

            Me.txtWirtschaftsk = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 7) Then

            Me.txtObjBez = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 8) Then

            Me.txtAdresse = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 9) Then

            ' Document links follow a fixed three-part pattern: a TextBlock, then a Hyperlink,
            ' then a Run. The pattern repeats for each section, for example at ids 43–45, 53–55,
            ' 69–71 and 77–79 and later. The Hyperlink and the Run are content elements from
            ' System.Windows.Documents, not controls, so they cast to those types and not to
            ' Button or Label. No Click handler is attached to any Hyperlink in this method.
            Me.alledoc = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 10) Then

            Me.lbDocAdd = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 11) Then

            ' lbDokumente is a Run, and its visible text is its Text property, a String. A Run has
            ' no Content property, so code that changes this link's caption works through
            ' lbDokumente.Text.
            Me.lbDokumente = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 12) Then

            ' The Expander field names do not follow the id order. Expander2 is id 12, Expander12
            ' to Expander16 are ids 107 to 122, Expander11 is id 129 and Expander1 is id 137. The
            ' number in a name says nothing about its place on the screen or in the markup. Only
            ' the connectionId ties a field to its element.
            Me.Expander2 = CType(target, System.Windows.Controls.Expander)
            ' Storing the Expander does not open or close it. Its starting IsExpanded state comes
            ' from the markup, and any later change goes through this field once it has been set.
            Return
        End If
        If (connectionId = 13) Then

            ' Ids 13 to 21 are Labels, and they come as one block before their input boxes at ids
            ' 22 to 30. The markup lists the captions before the fields, so the ids follow that
            ' order and not the pairing of each caption with its box.
            Me.lbBrandschutzbeauftragter = CType(target, System.Windows.Controls.Label)
            ' A Label shows its Content, which is an Object, while the TextBlock fields show a
            ' String through Text. Code that sets a caption on lbBrandschutzbeauftragter or its
            ' neighbours at ids 14 to 21 assigns to Content.
            Return
        End If
        If (connectionId = 14) Then

            Me.lbBSBStellvertreter = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 15) Then

            Me.lbBSBgesAuftrag = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 16) Then

            Me.lbBrandschutzwart = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 17) Then

            Me.lbBrandOrdnungVorhanden = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 18) Then

            Me.lbBrandPlanaktStand = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 19) Then

            Me.lbSchulungPersSicherheit = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 20) Then

            Me.lbRaeumungsuebungErforderlich = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 21) Then

            Me.lbWerAlarmiert = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 22) Then

            ' The Labels at 13 to 21 and the inputs at 22 to 30 are both nine long. Each input
            ' therefore sits nine ids after the Label in the same position of its block:
            ' txtBsBeauftragter at 22 matches lbBrandschutzbeauftragter at 13, and chkSchulung at
            ' 28 matches lbSchulungPersSicherheit at 19.
            Me.txtBsBeauftragter = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 23) Then

            Me.txtBsBeauftragterstv = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 24) Then

            Me.txtBsbGesondert = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 25) Then

            Me.txtBsw = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 26) Then

            ' CheckBox.IsChecked is a Nullable(Of Boolean). Code that reads chkBsordnung or any
            ' other CheckBox field here must handle Nothing as well as True and False, because a
            ' three-state box can hold a null value.
            Me.chkBsordnung = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 27) Then

            Me.chkBsplanaktuell = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 28) Then

            Me.chkSchulung = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 29) Then

            Me.chkRaeumungsuebung = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 30) Then

            ' txtNaechsteFW at id 30 closes the input block. It is a TextBox, not a ucDateBox, so
            ' whatever it holds is plain text, and no date type checks it at the control level.
            Me.txtNaechsteFW = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 31) Then

            ' cmdObjManInt, and cmdBrandVertret, cmdBrandGesondert, cmdBrandWart and
            ' cmdPersErinnerung at ids 32–34 and 41, are Images. Despite the cmd prefix, Connect
            ' only stores them in fields and attaches no handler to them. The only elements that
            ' get a handler here are the Buttons at ids 35–38 and 280–282.
            Me.cmdObjManInt = CType(target, System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 32) Then

            ' cmdBrandVertret at 32 belongs to the same run of Images as cmdBrandGesondert and
            ' cmdBrandWart. Image members such as Source apply to them. Image has no Click event,
            ' so they cannot be wired like the Buttons that follow.
            Me.cmdBrandVertret = CType(target, System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 33) Then

            Me.cmdBrandGesondert = CType(target, System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 34) Then

            Me.cmdBrandWart = CType(target, System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 35) Then

            ' From here on, some branches also subscribe an event. AddHandler adds one
            ' subscription each time it runs. If Connect ran twice for the same id, cmdBsb_Click
            ' would fire twice per click. The handler must match RoutedEventHandler, with sender
            ' As Object and e As RoutedEventArgs, or the AddressOf would not compile.
            Me.cmdBsb = CType(target, System.Windows.Controls.Button)
            ' The subscription is made on the Button instance the loader passed in, right after it
            ' is stored. If cmdBsb were later pointed at a different Button, cmdBsb_Click would
            ' stay attached to the first one, and the new Button would have no handler.
            AddHandler Me.cmdBsb.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdBsb_Click)
            Return
        End If
        If (connectionId = 36) Then

            ' If the cast fails, CType throws before the assignment and before AddHandler. The
            ' field then keeps its previous value, and no subscription is made for that element.
            Me.cmdBsbStv = CType(target, System.Windows.Controls.Button)
            AddHandler Me.cmdBsbStv.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdBsbStv_Click)
            Return
        End If
        If (connectionId = 37) Then

            Me.cmdBsbGesondert = CType(target, System.Windows.Controls.Button)
            AddHandler Me.cmdBsbGesondert.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdBsbGesondert_Click)
            Return
        End If
        If (connectionId = 38) Then

            ' The four Buttons at ids 35 to 38 come right after the four Images at 31 to 34, and
            ' each has its own handler. No handler in this method is shared between two Buttons,
            ' so cmdBsWart_Click runs only for clicks on cmdBsWart.
            Me.cmdBsWart = CType(target, System.Windows.Controls.Button)
            AddHandler Me.cmdBsWart.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdBsWart_Click)
            Return
        End If
        If (connectionId = 39) Then

            Me.lbPersonenErinnerungssystem = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 40) Then

            ' tbPersErinnerung at 40 sits between the Label at 39 and the Image at 41. This trio
            ' keeps Label, input and Image in markup order, unlike the block at 13 to 34, where
            ' all the Labels come first.
            Me.tbPersErinnerung = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 41) Then

            Me.cmdPersErinnerung = CType(target, System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 42) Then

            ' ucDateBox comes from ISH.BLL, which is imported at the top of the file. Every
            ' inspection-date field in this method casts to that type. So each date element in the
            ' XAML must be a ucDateBox or a type derived from it, or the cast fails when the
            ' screen loads.
            Me.elAnlagePruef = CType(target, TORTERIO.BLL.ucDateBox)
            ' The branch only stores the reference and calls nothing on the ucDateBox. No date
            ' value is read, set or checked while Connect runs.
            Return
        End If
        If (connectionId = 43) Then

            ' The second document trio, 43 to 45, follows a date box instead of opening its
            ' section. The position of these trios within a group is not fixed, so their ids
            ' cannot be worked out from where a group starts.
            Me.DocFluchtweg = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 44) Then

            Me.lbDocFluchtweg = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 45) Then

            Me.lbDokumenteFluchtweg = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 46) Then

            Me.tbEBefund = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 47) Then

            Me.tbFachkundiger = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 48) Then

            Me.tbBeschreibungFluchtweg = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 49) Then

            Me.chkFluchtwegSelbst = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 50) Then

            Me.chkFluchtwegSelbstProtokoll = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 51) Then

            ' elAnlageFluchtweg and elAnlageFluchtwegRev at 51 and 52 share the same type. As with
            ' the TextBoxes at 3 to 8, a swap in the markup would pass both casts and would only
            ' show up as dates landing in the wrong field.
            Me.elAnlageFluchtweg = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 52) Then

            Me.elAnlageFluchtwegRev = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 53) Then

            Me.DocNotbeleuchtung = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 54) Then

            Me.lbDocNotbeleuchtung = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 55) Then

            Me.lbDokumenteNotbeleuchtung = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 56) Then

            Me.elAnlageNotbeleuchtungPr = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 57) Then

            Me.elAnlageNotbeleuchtungRev = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 58) Then

            ' DokBauBrand is a ucDateBox, while fields named with Doc, such as DocFluchtweg at 43
            ' and DocNotbeleuchtung at 53, are TextBlocks. A similar prefix does not tell the
            ' type; only the cast does.
            Me.DokBauBrand = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 59) Then

            Me.txtBskurzebeschr = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 60) Then

            Me.txtBsGebauedekom = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 61) Then

            Me.chkTrafoVorhanden = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 62) Then

            ' tbAnzahlMess is a TextBox, so whatever count it shows is a String in its Text
            ' property. Connect does no parsing, and any conversion to a number must cope with
            ' empty or non-numeric text.
            Me.tbAnzahlMess = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 63) Then

            ' The trio UeberpruefungDurch, DurchschnittlicheKosten and VertraglicheBindung at 63
            ' to 65 repeats in later groups with prefixes, for example BV_ at 84 to 86 and FL_ at
            ' 142 to 144. It is not uniform. The BT and FT groups, at 237 to 238 and 245 to 246,
            ' have no VertraglicheBindung CheckBox. The BRE and STER groups, at 259 to 260 and 271
            ' to 272, have no DurchschnittlicheKosten TextBox. Code that handles these groups
            ' alike cannot assume all three fields exist.
            Me.tbUeberpruefungDurch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 64) Then

            Me.tbDurchchnittlicheKosten = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 65) Then

            Me.chkVertraglicheBindung = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 66) Then

            Me.chkBlitzschutz = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 67) Then

            ' BlitzschutzPruef at 67 follows chkBlitzschutz at 66, and the two are stored
            ' separately. Nothing here disables or clears the date box when the CheckBox is
            ' unchecked.
            Me.BlitzschutzPruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 68) Then

            Me.chkbrandodgefaehr = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 69) Then

            Me.DocBrandExplo = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 70) Then

            ' The Hyperlink names do not follow one pattern: this one is lbDocAddBrandExplo, while
            ' others are lbDocFluchtweg, lbDocFL or lbDocAdd2. Code that builds field names from a
            ' group name, or matches them by pattern, cannot rely on one form.
            Me.lbDocAddBrandExplo = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 71) Then

            Me.lbDokumenteBrandExplo = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 72) Then

            Me.txtWelcheStoffe = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 73) Then

            Me.txtgewodraum = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 74) Then

            Me.chkGewerbebehoerd = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 75) Then

            Me.chkDatenbl = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 76) Then

            Me.chkRadioakt = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 77) Then

            ' alledoc2 at 77 reuses the base name of alledoc at 9 with a 2 added. The two are
            ' separate TextBlocks, each with its own Hyperlink and Run: lbDocAdd at 10 and
            ' lbDocAdd2 at 78.
            Me.alledoc2 = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 78) Then

            Me.lbDocAdd2 = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 79) Then

            Me.lbDokumente2 = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 80) Then

            Me.tbBrandOptisch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 81) Then

            Me.tbBrandThermisch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 82) Then

            Me.tbAnzahlDruckknopf = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 83) Then

            Me.tbZentrale = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 84) Then

            Me.tbBV_UeberpruefungDurch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 85) Then

            Me.tbBV_DurchschnittlicheKosten = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 86) Then

            Me.chkBV_VertraglicheBindung = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 87) Then

            ' The four Hausalarm fields at 87 to 90 are plain CheckBoxes, not RadioButtons. The
            ' control types do not stop more than one of them from being checked at once, and
            ' Connect does not enforce any rule that only one may be set.
            Me.chkHausalarmVor = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 88) Then

            Me.chkHausalarmAutoOhne = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 89) Then

            Me.chkHausalarmAutoMit = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 90) Then

            Me.chkHausalarmNur = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 91) Then

            Me.tbBS_Multisensor = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 92) Then

            Me.chkselbsttbma = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 93) Then

            Me.BrandVerhuetungSelbstPruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 94) Then

            Me.BrandVerhuetungSelbstWar = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 95) Then

            ' BrandSafe at 95 is the third date box in a row after 93 and 94, and it has no Pruef
            ' or War suffix. All three share one type, so a reorder among them in the markup would
            ' not be caught by any cast.
            Me.BrandSafe = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 96) Then

            Me.txtGebgeschuetzt = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 97) Then

            Me.txtBmaZentrale = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 98) Then

            Me.chkFeuerwehrdirekt = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 99) Then

            ' tbMeldenummer to tbTelefonnummerUebertrag at 99 to 102 are TextBoxes, so their
            ' contents stay strings. Leading zeros or a leading plus sign stay exactly as typed,
            ' which would not hold if the values were parsed into a numeric type.
            Me.tbMeldenummer = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 100) Then

            Me.tbEquipmentnummer = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 101) Then

            Me.tbVertragsnummer = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 102) Then

            Me.tbTelefonnummerUebertrag = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 103) Then

            Me.txtInterventionszeit = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 104) Then

            ' chkSMSVorhanden at 104 and the two TextBoxes after it are stored independently.
            ' Connect does not decide whether tbSMSHersteller and tbSMSTel are enabled or shown
            ' based on the CheckBox.
            Me.chkSMSVorhanden = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 105) Then

            Me.tbSMSHersteller = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 106) Then

            Me.tbSMSTel = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 107) Then

            ' Each Expander at 107, 111, 114, 118, 122 and 129 is followed directly by a TextBox
            ' whose name starts with txtAnzahl, for example Expander12 at 107 and then
            ' txtAnzahlBFS at 108. Expander1 at 137 breaks this, because the TextBlock alledocFL
            ' follows it.
            Me.Expander12 = CType(target, System.Windows.Controls.Expander)
            Return
        End If
        If (connectionId = 108) Then

            Me.txtAnzahlBFS = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 109) Then

            Me.BrandfallsteuerungPruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 110) Then

            Me.BrandfallsteuerungWar = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 111) Then

            ' The date boxes after each Expander are not uniform. The Expander12, Expander14,
            ' Expander15 and Expander16 groups each have a Pruef and a War box, for example 109
            ' and 110. The Expander13 group has only FestBRSRauchPruef at 113, and the Expander11
            ' group has only BrandschutzklappeWar at 136.
            Me.Expander13 = CType(target, System.Windows.Controls.Expander)
            Return
        End If
        If (connectionId = 112) Then

            Me.txtAnzahlFBR = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 113) Then

            Me.FestBRSRauchPruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 114) Then

            Me.Expander14 = CType(target, System.Windows.Controls.Expander)
            Return
        End If
        If (connectionId = 115) Then

            Me.txtAnzahlBRV = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 116) Then

            Me.BrandrauchverduennungPruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 117) Then

            Me.BrandrauchverduennungWar = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 118) Then

            Me.Expander15 = CType(target, System.Windows.Controls.Expander)
            Return
        End If
        If (connectionId = 119) Then

            Me.txtAnzahlRAA = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 120) Then

            Me.RauchableitungsanlagePruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 121) Then

            Me.RauchableitungsanlageWar = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 122) Then

            Me.Expander16 = CType(target, System.Windows.Controls.Expander)
            Return
        End If
        If (connectionId = 123) Then

            Me.txtAnzahlOFA = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 124) Then

            ' The Expander16 group is the first of the Expander groups with a document trio, at
            ' 124 to 126, placed between its count TextBox and its date boxes. The Expander11
            ' group repeats this with its trio at 131 to 133.
            Me.DocObjektfunkanlage = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 125) Then

            Me.lbDocAddObjektfunkanlage = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 126) Then

            Me.lbDokumenteObjektfunkanlage = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 127) Then

            Me.ObjektfunkanlagePruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 128) Then

            Me.ObjektfunkanlageWar = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 129) Then

            Me.Expander11 = CType(target, System.Windows.Controls.Expander)
            Return
        End If
        If (connectionId = 130) Then

            Me.txtAnzahlBK = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 131) Then

            Me.DocBrandklappen = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 132) Then

            Me.lbDocAddBrandklappe = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 133) Then

            Me.lbDokumenteBrandklappen = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 134) Then

            Me.chkBK_Thermisch = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 135) Then

            Me.chkBK_elektrisch = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 136) Then

            Me.BrandschutzklappeWar = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 137) Then

            ' Expander1 at 137 is the last Expander connected here, and no Expander field has an
            ' id above 137. Every element from 138 to 282 is stored without a field for an
            ' Expander of its own.
            Me.Expander1 = CType(target, System.Windows.Controls.Expander)
            Return
        End If
        If (connectionId = 138) Then

            Me.alledocFL = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 139) Then

            Me.lbDocFL = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 140) Then

            Me.lbDokumenteFL = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 141) Then

            ' txtloeschhilfe at 141 comes right after the FL document trio at 138 to 140. The FL_
            ' fields follow at 142 to 144, before the two TextBoxes at 145 and 146.
            Me.txtloeschhilfe = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 142) Then

            Me.tbFL_UeberpruefungDurch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 143) Then

            Me.tbFL_DurchschnittlicheKosten = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 144) Then

            Me.chkFL_VertraglicheBindung = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 145) Then

            Me.txtloeschweg = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 146) Then

            Me.txtrisikoort = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 147) Then

            ' Feuerloescher at 147 is a ucDateBox even though its name has no Pruef or War suffix,
            ' like BrandSafe at 95 and DokBauBrand at 58. The suffix alone cannot be used to find
            ' the date boxes.
            Me.Feuerloescher = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 148) Then

            ' Label1 to Label7 use consecutive ids, 148 to 154. Their generic names give no hint
            ' of which caption each one is. Any code that refers to them by name depends on the
            ' XAML keeping these seven elements in this order.
            Me.Label1 = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 149) Then

            Me.Label2 = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 150) Then

            Me.Label3 = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 151) Then

            Me.Label4 = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 152) Then

            Me.Label5 = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 153) Then

            Me.Label6 = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 154) Then

            Me.Label7 = CType(target, System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 155) Then

            ' chkNassltg at 155 and chkTrockenltg at 159 sit on either side of the document trio
            ' at 156 to 158, so the two CheckBoxes are four ids apart, not adjacent.
            Me.chkNassltg = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 156) Then

            Me.alledocTrockeNass = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 157) Then

            Me.lbDocTN = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 158) Then

            Me.lbDokumenteTN = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 159) Then

            Me.chkTrockenltg = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 160) Then

            Me.tbLT_Steigleitung = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 161) Then

            Me.tbLT_Entnahmestellen = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 162) Then

            Me.tbLT_EntnahmestellePro = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 163) Then

            ' Code must use the field name tbLT_Drucksterigerungsanlage exactly as it stands. Any
            ' other spelling will not compile, and the name here and in the field's declaration
            ' must change together.
            Me.tbLT_Drucksterigerungsanlage = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 164) Then

            Me.tbLT_UeberpruefungDurch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 165) Then

            Me.tbLT_DurchschnittlicheKosten = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 166) Then

            Me.chkLT_VertraglicheBindung = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 167) Then

            ' BrandVerhuetungLtgPruef at 167 opens a run of five date boxes, 167 to 171, that ends
            ' with BrandVerhuetungLtgWar. All five cast to the same type, so only their ids tell
            ' their roles apart.
            Me.BrandVerhuetungLtgPruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 168) Then

            ' The Pruef, Pruef2Jahre, Pruef4Jahre and Pruef5Jahre date boxes for this section are
            ' separate fields with separate ids. The same holds for the Wandhydrant boxes at ids
            ' 179 to 182. Nothing in this method links their values, so any relation between the
            ' dates lies outside Connect.
            Me.BrandVerhuetungLtgPruef2Jahre = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 169) Then

            Me.BrandVerhuetungLtgPruef4Jahre = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 170) Then

            Me.BrandVerhuetungLtgPruef5Jahre = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 171) Then

            Me.BrandVerhuetungLtgWar = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 172) Then

            Me.tbWand_HydrantAnzahl = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 173) Then

            Me.alledocWand = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 174) Then

            Me.lbDocWand = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 175) Then

            Me.lbDokumenteWand = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 176) Then

            Me.tbWand_UeberpruefungDurch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 177) Then

            Me.tbWand_DurchschnittlicheKosten = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 178) Then

            Me.chkWand_VertraglicheBindung = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 179) Then

            ' The Wandhydrant run at 179 to 183 has the same shape as the run at 167 to 171,
            ' shifted by twelve ids. 167 + 12 = 179 for the first Pruef box, and 171 + 12 = 183
            ' for the War box. Adding a named element between these runs would change that offset.
            Me.WandhydrantPruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 180) Then

            Me.WandhydrantPruef2Jahre = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 181) Then

            Me.WandhydrantPruef4Jahre = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 182) Then

            Me.WandhydrantPruef5Jahre = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 183) Then

            Me.WandhydrantWar = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 184) Then

            ' tbSpa_Anzahl at 184 opens its group before the document trio at 185 to 187.
            ' tbWand_HydrantAnzahl at 172 comes before 173 to 175 in the same way, and tbDB_Anzahl
            ' at 197 before 198 to 200.
            Me.tbSpa_Anzahl = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 185) Then

            Me.alledocSprinkler = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 186) Then

            Me.lbDocSprinkler = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 187) Then

            Me.lbDokumenteSprinkler = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 188) Then

            Me.tbSpa_Ueberwachungsflaeche = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 189) Then

            Me.tbSpa_Alarm = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 190) Then

            Me.tbSpa_Drucksteigerung = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 191) Then

            Me.tbSpa_UeberpruefungDurch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 192) Then

            Me.tbSpa_DurchschnittlicheKosten = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 193) Then

            Me.chkSpa_VertraglicheBindung = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 194) Then

            Me.BrandVerhuetungSprinklerPruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 195) Then

            Me.BrandVerhuetungSprinklerWar = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 196) Then

            ' chkCO2loesch at 196 stands alone between the date boxes that end at 195 and
            ' tbDB_Anzahl at 197. No other field in this method shares its name stem.
            Me.chkCO2loesch = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 197) Then

            Me.tbDB_Anzahl = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 198) Then

            Me.alledocDruck = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 199) Then

            Me.lbDocDruck = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 200) Then

            Me.lbDokumenteDruck = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 201) Then

            Me.tbDB_UeberpruefungDurch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 202) Then

            Me.tbDB_DurchschnittlicheKosten = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 203) Then

            Me.chkDB_VertraglicheBindung = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 204) Then

            Me.DruckbelueftungPruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 205) Then

            Me.DruckbelueftungWar = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 206) Then

            Me.tbGA_Anzahl = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 207) Then

            Me.alledocGas = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 208) Then

            Me.lbDocGas = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 209) Then

            Me.lbDokumenteGas = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 210) Then

            Me.tbGA_Menge = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 211) Then

            Me.tbGA_Art = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 212) Then

            Me.tbGA_UeberpruefungDurch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 213) Then

            Me.tbGA_DurchschnittlicheKosten = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 214) Then

            Me.chkGA_VertraglicheBindung = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 215) Then

            Me.GasloeschanlagePruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 216) Then

            Me.GasloeschanlageWar = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 217) Then

            ' The RWA_ group has nine TextBoxes: tbRWA_Anzahl at 217 and eight more at 221 to 228,
            ' around the document trio at 218 to 220. That is more than any other prefix in this
            ' method.
            Me.tbRWA_Anzahl = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 218) Then

            Me.alledocRauch = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 219) Then

            Me.lbDocRauch = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 220) Then

            Me.lbDokumenteRauch = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 221) Then

            Me.tbRWA_Hersteller = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 222) Then

            Me.tbRWA_AnzahlCO2 = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 223) Then

            Me.tbRWA_AnzahlFenster = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 224) Then

            Me.tbRWA_AnzahlLuefter = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 225) Then

            Me.tbRWA_AnzahlVentilatoren = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 226) Then

            Me.tbRWA_AnzahlAkku = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 227) Then

            Me.tbRWA_UeberpruefungDurch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 228) Then

            Me.tbRWA_DurchschnittlicheKosten = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 229) Then

            Me.chkRWA_VertraglicheBindung = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 230) Then

            ' RauchWaermeAnlagePruef and RauchWaermeAnlageWar close the group. This is the same
            ' Pruef-then-War pair found at 194 and 195, at 204 and 205, and at 215 and 216.
            Me.RauchWaermeAnlagePruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 231) Then

            Me.RauchWaermeAnlageWar = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 232) Then

            Me.tbBTAnzahl = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 233) Then

            Me.alledocBrandtuer = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 234) Then

            Me.lbDocBrandtuer = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 235) Then

            Me.lbDokumenteBrandtuer = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 236) Then

            ' The BT group ends at 239 with TBPruef and has no War box, unlike the groups before
            ' it, which end with a Pruef and War pair.
            Me.tbBTHersteller = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 237) Then

            Me.tbBTUeberpruefungDurch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 238) Then

            Me.tbBTDurchschnittlicheKosten = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 239) Then

            ' TBPruef here and TFPruef at id 247 are ucDateBox controls, even though their
            ' prefixes look like the TextBox prefix tb. Code that treats them as TextBox would
            ' fail the cast.
            Me.TBPruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 240) Then

            Me.tbFTAnzahl = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 241) Then

            Me.alledocFluchttuer = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 242) Then

            Me.lbDocFluchttuer = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 243) Then

            Me.lbDokumenteFluchttuer = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 244) Then

            Me.tbFTHersteller = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 245) Then

            Me.tbFTUeberpruefungDurch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 246) Then

            Me.tbFTDurchschnittlicheKosten = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 247) Then

            Me.TFPruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 248) Then

            ' The BRE group opens with its two date boxes at 248 and 249, before its CheckBoxes
            ' and document trio. It names the second box BRERevision instead of using a War
            ' suffix.
            Me.BREPruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 249) Then

            Me.BRERevision = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 250) Then

            Me.chkBRENatuerlicheRauch = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 251) Then

            Me.chkBREMechanischeRauch = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 252) Then

            Me.tbBREAnzahlRauch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 253) Then

            Me.DocBRE = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 254) Then

            ' lbDocBRE at 254 follows the form lbDoc plus the group suffix, as lbDocSTER at 264
            ' does. The Run fields use lbDokumente plus the same suffix: lbDokumenteBRE at 255 and
            ' lbDokumenteSTER at 265.
            Me.lbDocBRE = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 255) Then

            Me.lbDokumenteBRE = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 256) Then

            Me.tbBREHersteller = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 257) Then

            Me.tbBREAnzahlBSKlappen = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 258) Then

            Me.tbBREAnzahlVentilatoren = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 259) Then

            Me.tbBREUeberpruefungDurch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 260) Then

            Me.chkBREVertraglicheBindung = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 261) Then

            ' STERPruef at 261 comes before tbSTERAnzahl at 262. Groups such as GA do the reverse:
            ' tbGA_Anzahl at 206 leads, and the date boxes come last.
            Me.STERPruef = CType(target, TORTERIO.BLL.ucDateBox)
            Return
        End If
        If (connectionId = 262) Then

            Me.tbSTERAnzahl = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 263) Then

            Me.DocSTER = CType(target, System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 264) Then

            Me.lbDocSTER = CType(target, System.Windows.Documents.Hyperlink)
            Return
        End If
        If (connectionId = 265) Then

            Me.lbDokumenteSTER = CType(target, System.Windows.Documents.Run)
            Return
        End If
        If (connectionId = 266) Then

            Me.tbSTERHersteller = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 267) Then

            ' tbSTEROeffnungsart is cast to ComboBox, even though the tb prefix marks TextBoxes
            ' elsewhere in this method. Code that reads it must use ComboBox members such as
            ' SelectedItem or Text, not TextBox members.
            Me.tbSTEROeffnungsart = CType(target, System.Windows.Controls.ComboBox)
            Return
        End If
        If (connectionId = 268) Then

            Me.tbSTERAnzahlKuppeln = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 269) Then

            Me.tbSTERAnzahlAkkus = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 270) Then

            Me.tbSTERAkkutype = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 271) Then

            Me.tbSTERUeberpruefungDurch = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 272) Then

            Me.chkSTERVertraglicheBindung = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 273) Then

            ' chklagerber at 273 starts the last run of input fields, 273 to 279. The run mixes
            ' CheckBoxes, TextBoxes and the ComboBox CbLagerung, and it has no ucDateBox and no
            ' document trio.
            Me.chklagerber = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 274) Then

            Me.txtueberwlagerung = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 275) Then

            ' CbLagerung is the second ComboBox on the screen. The two ComboBoxes, at ids 267 and
            ' 275, are the only selection lists this method connects. Every other input is a
            ' TextBox, a CheckBox or a ucDateBox.
            Me.CbLagerung = CType(target, System.Windows.Controls.ComboBox)
            Return
        End If
        If (connectionId = 276) Then

            Me.txtgelGueter = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 277) Then

            Me.txtVerpart = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 278) Then

            ' chkVerpmaterial at 278 is followed by txtVerpmatwennjawo at 279. As with the other
            ' CheckBox and TextBox pairs here, nothing in Connect ties the TextBox to the CheckBox
            ' state.
            Me.chkVerpmaterial = CType(target, System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 279) Then

            Me.txtVerpmatwennjawo = CType(target, System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 280) Then

            Me.cmdFinalize = CType(target, System.Windows.Controls.Button)
            ' The field is cmdFinalize, but its handler is cmdFinalized_Click, with an extra d. If
            ' either name is changed, the AddressOf target here must be changed to match, or the
            ' build fails.
            AddHandler Me.cmdFinalize.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdFinalized_Click)
            Return
        End If
        If (connectionId = 281) Then

            Me.cmdSave = CType(target, System.Windows.Controls.Button)
            ' Save, finalize and close are the last three named elements, ids 280 to 282. A new
            ' named element added after them in the markup would take id 283. A matching branch
            ' would then be needed, or that element's field would stay Nothing.
            AddHandler Me.cmdSave.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdSave_Click)
            Return
        End If
        ' Id n takes n comparisons before its branch runs, so this last branch alone needs 282. If
        ' the loader calls Connect once for each id from 1 to 282, one load makes 282 × 283 / 2 =
        ' 39,903 comparisons in total.
        If (connectionId = 282) Then

            Me.cmdClose = CType(target, System.Windows.Controls.Button)
            ' cmdClose_Click is bound the same way as the other handlers. The subscription lives
            ' on the Button, and nothing in this method removes it with RemoveHandler.
            AddHandler Me.cmdClose.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdClose_Click)
            Return
        End If
        ' Every id from 1 to 282 returns before this line, so only an id outside that range
        ' reaches it. For the ids handled above, this method never changes _contentLoaded.
        Me._contentLoaded = True
    End Sub

#End Region


#End Region


End Class
