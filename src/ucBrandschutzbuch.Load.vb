' Builds and refreshes a user control that shows the Brandschutzbuch entries for one property and
' object in a grid, filtered by year. The constructor derives the record key m_RKVID, reads the
' Wirtschaftseinheit and fetches three security policies. The Load handler then ensures document
' categories and definitions exist, and builds grid columns before binding data. After that it
' fills the year lists and applies permissions. Changing the year combo reloads the data and
' permissions and clears the detail panel. When no book exists for a year, LoadDaten can ask the
' user to copy the previous year, create a new book, or continue.
Imports TORTERIO
Imports TORTERIO.XMLStructure

Imports TORTERIO.BLL
Imports TORTERIO.PlugInLib

Imports System.Collections.Generic

Partial Public Class ucBrandschutzbuch
	Inherits System.Windows.Forms.UserControl

#Region "properties"
#Region "private"

	Private m_RKVID As String = ""
	Private m_LiegID As String = ""
	Private m_ObjID As String = ""
	Private m_Wirtschaftseinheit As String = ""

#End Region

#Region "public"

	Private m_IDX As Integer = 0
	Private m_BrandschutzbuchObjektabhaengig As Boolean = False
	''' <summary>
	''' Maps each definition's brandnr to its autoid, filled once by LoadDic from the DRARALIO_DEF
	''' rows.
	''' </summary>
	Private m_DicDef As New Dictionary(Of String, String)
	Private m_UseGanzesJahrBeiDokumente As Boolean = True
	''' <summary>
	''' Set to True only while Load assigns the initial year, so the create/copy dialog in LoadDaten
	''' appears for that first selection and not for later year changes.
	''' </summary>
	Private m_AbfrageBSB As Boolean = False
	Private m_CopyJahr As String = ""
	Private m_ReportQuartal As Integer = 0
	Private m_DocIdUnterschrift As Integer = 0

	''' <summary>
	''' Shared, so every instance of the control reads the address most recently loaded by any
	''' instance.
	''' </summary>
	Public Shared Property BSBAdresse As String
		Get
			Return m_BSBAdresse
		End Get
		Set(ByVal value As String)
			m_BSBAdresse = value
		End Set
	End Property



#End Region

#End Region

#Region "constructor"
	Public Sub New(ByVal ds As TORTERIODataSource, ByVal pluginmanager As PlugInManager, ByVal BrandAutoId As Integer, ByVal liegid As String, ByVal objId As String)

		m_ds = ds
		m_brandAutoID = BrandAutoId
		m_LiegID = liegid
		m_ObjID = objId
		m_BrandschutzbuchObjektabhaengig = FMBrandschutz.isBSBObjectDependent
		m_UseGanzesJahrBeiDokumente = PropertyService.Get(Of Boolean)("RKVView.Brandschutzmanagement.UseGanzesJahrBeiDokumente", True)
		' Object "000" always keys on the property alone; otherwise the object ID is appended only
		' when books are object-dependent, e.g. liegid "4711", objId "002" gives "4711-002".
		If m_ObjID = "000" Then
			m_RKVID = liegid
		Else
			If m_BrandschutzbuchObjektabhaengig Then
				m_RKVID = liegid & "-" & objId
			Else
				m_RKVID = liegid
			End If
		End If
		'assign wirtschaftseinheit
		Dim dtWirtschaft As DataTable = FMLiegenschaftsLayer.GetLiegDatenByLIEGID(m_ds, liegid)
		' With no matching property row, m_Wirtschaftseinheit stays an empty string.
		If dtWirtschaft.Rows.Count > 0 Then
			m_Wirtschaftseinheit = dtWirtschaft.Rows(0).Item("wirtschaftskoerper").ToString()
		End If

		m_pluginmanager = pluginmanager
		' Dieser Aufruf ist für den Designer erforderlich.
		InitializeComponent()

		' Only the columns added in LoadStruktur are shown; they bind to the DataTable through
		' their data property names.
		dgBrandbuch.AutoGenerateColumns = False

		m_SecPolicyBrandschutzbuch = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuch")
		m_SecPolicyVorgesetzter = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuchVorgesetzter")
		m_SecPolicyBrandschutzbuchDefinitionBearbeiten = DRARALIOSecurityProvider.GetInheritedSecPolicy("BrandschutzBuchDefBearbeiten")
	End Sub

#End Region

#Region "Form related functions"
	Private Sub ucBrandschutzbuch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles Me.Load

		Try
			FMDocuments.CreateCategory(m_ds, CStr(m_DocCatID), "Brandschutz", "BRANDSCHUTZMANAGEMENT", "Brandschutz")
			FMDocuments.CreateWord(m_ds, m_DocCatID, m_DocWID, "Brandschutzmanagement")
			FMDocuments.CreateWord(m_ds, m_DocCatID, 180, "Objektfunkanlage")
			' Order matters: columns must exist before LoadDaten binds the grid. LoadBerechtigung
			' casts the grid's DataSource, so it must run after LoadDaten.
			Dblayer.InsertBrandschutzDefinition(m_ds)
			LoadDic()
			LoadStruktur()
			LoadDaten()
			LoadCmsComboJahr()
			LoadBerechtigung()
			SetTooltip()
			' Pushing the splitter to the full height collapses Panel2 until something is shown
			' there.
			SplitContainer1.SplitterDistance = SplitContainer1.Height
			BSBAdresse = FMLiegenschaftsLayer.GetLiegDaten(m_ds, m_LiegID, True, True) & ";  Objekt " & m_ObjID.ToString
			Me.lbAdresse.Text = BSBAdresse
			LoadCbJahr()
			' The handler is attached only after LoadCbJahr binds the combo, so the initial
			' binding does not trigger a reload.
			AddHandler cbjahr.SelectedValueChanged, AddressOf tbjahr_ValueChanged
			m_AbfrageBSB = True
			' Assigning the text raises SelectedValueChanged, which runs LoadDaten with
			' m_AbfrageBSB still True.
			Me.cbjahr.Text = CStr(Now.Year)
			m_AbfrageBSB = False
		Catch ex As Exception
			LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler beim Laden " & ex.Message, ex)

		End Try
	End Sub


	''' <summary>
	''' Any exception while adding columns is swallowed, leaving the grid with whatever columns were
	''' added before it.
	''' </summary>
	Private Sub LoadStruktur()
		Try
			AddTextboxColumnToDG(dgBrandbuch, "colRKVID", "RKV-ID", "rkv_id", 40, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
			AddTextboxColumnToDG(dgBrandbuch, "colBrandNr", "Nr.", "brandnr", 20, 45, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleCenter)
			dgAddLinkColumn(dgBrandbuch, "colBrandEintrag", "Eintrag", "brandeintrag", 200, DataGridViewAutoSizeColumnsMode.Fill, True, True)

			AddTextboxColumnToDG(dgBrandbuch, "colDocAnazahl", "DocAnzahl", "docanzahl", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
			'Neue colnumn count dokumente
			AddTextboxColumnToDG(dgBrandbuch, "colDocAnzahlVorh", "Dokumente", "cntDokumente", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
			dgAddLinkColumn(dgBrandbuch, "colDokument", "", "Dokumentenupload", 140, DataGridViewAutoSizeColumnsMode.None, False, True)
			AddTextboxColumnToDG(dgBrandbuch, "colAutoId", "AutoID", "autoid", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
			AddTextboxColumnToDG(dgBrandbuch, "colBrandTyp", "Typ", "brandtyp", 20, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
			AddTextboxColumnToDG(dgBrandbuch, "colBrandbuch", "BrandbuchID", "brandbuch", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
		Catch ex As Exception

		End Try
	End Sub
	Private Sub LoadDaten()
		Try
			LoadUeberschrift(m_ds, m_LiegID, m_ObjID, CStr(cbjahr.SelectedValue))
			lbUeberschrift.Text = Ueberschrifttext
			cmdEigenkontrolle.Text = CStr("Definition der Eigenkontrollen Brandschutzbuch " & cbjahr.SelectedValue)
			Dim dttemp As DataTable = Dblayer.GetBrandschutzbuecher(m_ds, Me.m_RKVID, CStr(cbjahr.SelectedValue))

			dgBrandbuch.DataSource = dttemp
			' The Brandbuch value of the first row is taken as the current book ID; all rows are
			' expected to share it.
			If dttemp.Rows.Count > 0 Then
				m_BrandbuchId = CInt(dttemp.Rows(0)("Brandbuch"))
				cmdAddBrandbuch.Visible = False
				cmdDelete.Visible = True
			Else


				If m_AbfrageBSB Then

					If m_SecPolicyBrandschutzbuch.AllowWrite Then
						' The dialog is offered the previous year as the copy source, e.g. 2024
						' selected gives "2023".
						Dim statusFBSBAnlegen As FBSBAnlegen = New FBSBAnlegen(m_ds, m_RKVID, CStr(cbjahr.SelectedValue - 1))
						statusFBSBAnlegen.StartPosition = FormStartPosition.CenterParent
						statusFBSBAnlegen.Icon = BRSMain.DialogIcon

						statusFBSBAnlegen.ShowDialog()

						If statusFBSBAnlegen.Status = EnumStatus.Copy Then
							m_CopyJahr = CStr(cbjahr.SelectedValue - 1)
							cmdCopyJahr()
						ElseIf statusFBSBAnlegen.Status = EnumStatus.Neu Then
							cmdAddBrandbuch_Click(Me, Nothing)

						ElseIf statusFBSBAnlegen.Status = EnumStatus.Weiter Then
							cmdAddBrandbuch.Visible = True
							cmdDelete.Visible = False

						End If
						' The dialog is disposed explicitly because ShowDialog does not dispose
						' the form when it closes.
						statusFBSBAnlegen.Dispose()
					Else
						cmdAddBrandbuch.Visible = True
						cmdDelete.Visible = False
					End If

				Else
					' Outside the initial prompt only the add button is shown; cmdDelete keeps its
					' state until LoadBerechtigung sets it.
					cmdAddBrandbuch.Visible = True

				End If


			End If


			LoadVorgesetzterLabel()

		Catch ex As Exception
			LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler beim Laden des Brandschutzbuchs " & ex.Message, ex)

		End Try

	End Sub

	Private Sub LoadCmsComboJahr()
		Try

			' Both menus list the years from 2005 through next year, e.g. 2005 to 2026 in 2025, 22
			' entries.
			Dim endjahr As Integer = Now.Year + 1
			For index As Integer = 2005 To endjahr
				cmnJahr.Items.Add(index)
				cmbMonatsbericht.Items.Add(index)
			Next
		Catch ex As Exception
			LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler beim Befüllen der Combo(Jahr/CMS) " & ex.Message, ex)
		End Try
	End Sub

	Private Sub LoadBerechtigung()
		Try
			cmnuNormenEdit.Enabled = False
			cmnuVerantwortlicher.Enabled = False
			cmnuBranddefEdit.Enabled = False

			' Group level 200 makes the grid read-only and hides adding and copying, regardless of
			' write rights.
			If m_SecPolicyBrandschutzbuch.GroupLevel = 200 Then 'Aussendienst Mitarbeiter
				dgBrandbuch.ReadOnly = True
				cmdCopy.Enabled = False
				cmdAddBrandbuch.Visible = False
			End If

			If Not m_SecPolicyBrandschutzbuch.AllowWrite Then
				cmdCopy.Enabled = False
				cmdAddBrandbuch.Visible = False
				cmdEigenkontrolle.Enabled = False
			End If

			'GroupLevel für alle 100 Berechtigten
			If m_SecPolicyBrandschutzbuch.GroupLevel <= 100 Then  'GLO, VWV, Backoffice
				cmnuBranddefEdit.Enabled = True
				cmdVerwaltung.Visible = True
				cmnuNormenEdit.Enabled = True
				cmnuVerantwortlicher.Enabled = True
				' The cast fails if LoadDaten never assigned a DataTable; the resulting error is
				' shown through MsgBox below.
				If CType(dgBrandbuch.DataSource, DataTable).Rows.Count = 0 Then
					cmdDelete.Visible = False
				Else
					cmdDelete.Visible = True
				End If

				cmnBereinigung.Enabled = False
			Else

				cmnuBranddefEdit.Enabled = False
				cmdDelete.Visible = False
				cmdVerwaltung.Visible = False
			End If
			If m_SecPolicyVorgesetzter.GroupLevel <= 500 Then
				cmdVorgesetzter.Visible = True
			Else
				cmdVorgesetzter.Visible = False
			End If

			' Runs last, so this policy overrides the earlier cmnuBranddefEdit settings from the
			' main policy.
			If m_SecPolicyBrandschutzbuchDefinitionBearbeiten.GroupLevel <= 500 Then
				cmnuBranddefEdit.Enabled = True
			Else
				cmnuBranddefEdit.Enabled = False
			End If

		Catch ex As Exception
			MsgBox("Fehler beim Laden der Berechtigung." & ex.Message)
		End Try


	End Sub
	Private Sub LoadDic()
		Try

			' Definition rows are stored in the same table under the fixed rkv_id DRARALIO_DEF.
			Dim sqlselect As String = "select * from t_brandschutzbuch where rkv_id = 'DRARALIO_DEF'"
			Dim ds As DataTable = m_ds.RunQuery(sqlselect)

			For Each row As DataRow In ds.Rows
				' A duplicate brandnr makes Add throw; the loop stops there, the error is logged,
				' and the dictionary stays partly filled.
				m_DicDef.Add(CStr(row("brandnr")), CStr(row("autoid")))
			Next

		Catch ex As Exception
			LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler " & ex.Message, ex)
		End Try
	End Sub

#End Region


	Private Sub LoadCbJahr()

		Try
			Dim t As New DataTable
			t.Columns.Add("Anzeige")
			t.Columns.Add("Wert")
			' The year combo reaches four years ahead. Display and value are the same year, so
			' SelectedValue yields the year itself.
			Dim jahr As Integer = Now.Year + 4
			For index As Integer = 2005 To jahr
				Dim tr As DataRow = t.NewRow
				tr.Item("Anzeige") = index
				tr.Item("Wert") = index
				t.Rows.Add(tr)
			Next

			cbjahr.DisplayMember = "Anzeige"
			cbjahr.ValueMember = "Wert"
			cbjahr.DataSource = t

		Catch ex As Exception


			LogHandler.ShowError(GetType(ucBrandschutzbuch), "Fehler beim Laden der Combobox(Jahr) " & vbNewLine & ex.Message, ex)
		End Try
	End Sub

	Private Sub tbjahr_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		LoadDaten()
		LoadBerechtigung()
		' Dispose removes a control from its parent, so index 0 always points to the next
		' remaining child until the panel is empty.
		Do While SplitContainer1.Panel2.Controls.Count > 0
			SplitContainer1.Panel2.Controls(0).Dispose()
		Loop
		SplitContainer1.Panel2.Controls.Clear()
	End Sub
End Class
