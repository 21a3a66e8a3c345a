Partial Class BRSMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BRSMain))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.panTop = New System.Windows.Forms.Panel()
        Me.chkFilObjBez = New System.Windows.Forms.CheckBox()
        Me.cmbObjBez = New System.Windows.Forms.ComboBox()
        Me.panMain = New System.Windows.Forms.Panel()
        Me.panBrand = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkFilObjtyp = New System.Windows.Forms.CheckBox()
        Me.cmbObjTyp = New System.Windows.Forms.ComboBox()
        Me.chkFilMangel = New System.Windows.Forms.CheckBox()
        Me.cmbFilMangel = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkFilWIEin = New System.Windows.Forms.CheckBox()
        Me.cmbWEinheit = New System.Windows.Forms.ComboBox()
        Me.chkFilterBrandschutzpers = New System.Windows.Forms.CheckBox()
        Me.cbBsb = New System.Windows.Forms.ComboBox()
        Me.chkFilterBSBSTV = New System.Windows.Forms.CheckBox()
        Me.cbBSBStv = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkFilLiegID = New System.Windows.Forms.CheckBox()
        Me.cmbLiegID = New System.Windows.Forms.ComboBox()
        Me.chkFilAdr = New System.Windows.Forms.CheckBox()
        Me.cmbAdresse = New System.Windows.Forms.ComboBox()
        Me.chkFilEig = New System.Windows.Forms.CheckBox()
        Me.cmbEig = New System.Windows.Forms.ComboBox()
        Me.chkFilObjID = New System.Windows.Forms.CheckBox()
        Me.cmbObjID = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdReport = New System.Windows.Forms.Button()
        Me.cmdVerwaltung = New System.Windows.Forms.Button()
        Me.cmsVerwaltung = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnEigenkontrollencreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuFehlendeLiegenschaften = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuNichtVorhandeneAnlegen = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuRundgangmangelArt = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuKlassifizierung = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnProzCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnDatenAufObjektabhaengigkeit = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuIMSNormImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnProzesseNeuStarten = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrandschutzbuchProzesseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuDefIDs = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuDatenuebernahme = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnPVAupdateuebung = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrandschutzbuchEigenkontrollenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuProzesseErstellenOebb = New System.Windows.Forms.ToolStripMenuItem()
        Me.JALLERIXAlleEigenkontrollenSetzenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdUebersicht = New System.Windows.Forms.Button()
        Me.cmdPrinter = New System.Windows.Forms.Button()
        Me.cmsPrinter = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuCmbJahr = New System.Windows.Forms.ToolStripComboBox()
        Me.cmnuBSBUebersicht = New System.Windows.Forms.ToolStripMenuItem()
        Me.GesamtuebersichtBrandschutzbuchMonatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuMonatsAuswahl = New System.Windows.Forms.ToolStripComboBox()
        Me.cmnuPrintMonatsbericht = New System.Windows.Forms.ToolStripMenuItem()
        Me.GesamtuebersichtBrandschutzbuchMitarbeiterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuCmbMitarbeiter = New System.Windows.Forms.ToolStripComboBox()
        Me.cmnuPrintMitarbeiter = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuBSBRundgangMangelSumme = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuAlleRundgangmaengel = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuHistorie = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuQuartalsbericht = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnQuartal1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnQuartal2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnQuartal3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnQuartal4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.JahresübersichtLiegenschaftsÜbergreifendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuBSBOffeneAufJahr = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrandschutzbuchAlleMängelMitErinnerungenAusgewähltesJahrToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ES1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ES2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ES1undES2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuBSBAlleMangelErinnerungen = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdSaveView = New System.Windows.Forms.Button()
        Me.cmdDeleteObjects = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.DataGridFilterBox1 = New TORTERIO.DataGridFilterBox()
        Me.dgBrand = New TORTERIO.ADGV.AdvancedDataGridView()
        Me.colBrandschutzbuch = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colImageBrandschutz = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colObjTyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWirtschaftskoerper = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colObjBez = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLIEGID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colObjId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAdresse = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDelete = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colSelect = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cmnuSelect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeselectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.colBSBVorh = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colMangel = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colMangel_RG = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colMangelCnt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.countMangelRundgangOverView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SumMangelCurrY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMangelCntAlleJahre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.countMangelRundgangAllYOverView = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SumMangelAllY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBsBgesondertenAuftrag = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFill = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAutoID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmnuBrs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.add_brandschutz = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblFilterCount = New System.Windows.Forms.Label()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.panHTrim_Filter = New System.Windows.Forms.Panel()
        Me.cmdRefreshFilter = New System.Windows.Forms.Button()
        Me.chkFilter = New System.Windows.Forms.CheckBox()
        Me.hlp = New TORTERIO.BLL.TORTERIOHelpProvider()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panMain.SuspendLayout()
        Me.panBrand.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.cmsVerwaltung.SuspendLayout()
        Me.cmsPrinter.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.dgBrand, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuSelect.SuspendLayout()
        Me.cmnuBrs.SuspendLayout()
        Me.SuspendLayout()
        '
        'panTop
        '
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTop.Location = New System.Drawing.Point(0, 0)
        Me.panTop.Name = "panTop"
        Me.panTop.Size = New System.Drawing.Size(1287, 60)
        Me.panTop.TabIndex = 0
        '
        'chkFilObjBez
        '
        Me.chkFilObjBez.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFilObjBez.AutoSize = True
        Me.chkFilObjBez.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.hlp.SetHelpKeyword(Me.chkFilObjBez, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.chkFilObjBez, System.Windows.Forms.HelpNavigator.Topic)
        Me.chkFilObjBez.Location = New System.Drawing.Point(0, 0)
        Me.chkFilObjBez.Margin = New System.Windows.Forms.Padding(0)
        Me.chkFilObjBez.Name = "chkFilObjBez"
        Me.hlp.SetShowHelp(Me.chkFilObjBez, True)
        Me.chkFilObjBez.Size = New System.Drawing.Size(112, 23)
        Me.chkFilObjBez.TabIndex = 44
        Me.chkFilObjBez.Text = "Objektbezeichnung:"
        Me.chkFilObjBez.UseVisualStyleBackColor = False
        '
        'cmbObjBez
        '
        Me.cmbObjBez.FormattingEnabled = True
        Me.hlp.SetHelpKeyword(Me.cmbObjBez, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.cmbObjBez, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmbObjBez.Location = New System.Drawing.Point(113, 1)
        Me.cmbObjBez.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.cmbObjBez.MaxDropDownItems = 16
        Me.cmbObjBez.Name = "cmbObjBez"
        Me.hlp.SetShowHelp(Me.cmbObjBez, True)
        Me.cmbObjBez.Size = New System.Drawing.Size(281, 21)
        Me.cmbObjBez.TabIndex = 39
        '
        'panMain
        '
        Me.panMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panMain.Controls.Add(Me.panBrand)
        Me.panMain.Location = New System.Drawing.Point(3, 66)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(1281, 369)
        Me.panMain.TabIndex = 7
        '
        'panBrand
        '
        Me.panBrand.Controls.Add(Me.FlowLayoutPanel5)
        Me.panBrand.Controls.Add(Me.FlowLayoutPanel4)
        Me.panBrand.Controls.Add(Me.FlowLayoutPanel3)
        Me.panBrand.Controls.Add(Me.FlowLayoutPanel2)
        Me.panBrand.Controls.Add(Me.FlowLayoutPanel1)
        Me.panBrand.Controls.Add(Me.ElementHost1)
        Me.panBrand.Controls.Add(Me.panHTrim_Filter)
        Me.panBrand.Controls.Add(Me.dgBrand)
        Me.panBrand.Controls.Add(Me.cmdRefreshFilter)
        Me.panBrand.Controls.Add(Me.chkFilter)
        Me.panBrand.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBrand.Location = New System.Drawing.Point(0, 0)
        Me.panBrand.Name = "panBrand"
        Me.panBrand.Size = New System.Drawing.Size(1281, 369)
        Me.panBrand.TabIndex = 49
        '
        'FlowLayoutPanel5
        '
        Me.FlowLayoutPanel5.Controls.Add(Me.chkFilObjBez)
        Me.FlowLayoutPanel5.Controls.Add(Me.cmbObjBez)
        Me.FlowLayoutPanel5.Controls.Add(Me.chkFilObjtyp)
        Me.FlowLayoutPanel5.Controls.Add(Me.cmbObjTyp)
        Me.FlowLayoutPanel5.Controls.Add(Me.chkFilMangel)
        Me.FlowLayoutPanel5.Controls.Add(Me.cmbFilMangel)
        Me.FlowLayoutPanel5.Location = New System.Drawing.Point(3, 58)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.FlowLayoutPanel5.Size = New System.Drawing.Size(850, 27)
        Me.FlowLayoutPanel5.TabIndex = 79
        '
        'chkFilObjtyp
        '
        Me.chkFilObjtyp.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFilObjtyp.AutoSize = True
        Me.chkFilObjtyp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.hlp.SetHelpKeyword(Me.chkFilObjtyp, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.chkFilObjtyp, System.Windows.Forms.HelpNavigator.Topic)
        Me.chkFilObjtyp.Location = New System.Drawing.Point(399, 0)
        Me.chkFilObjtyp.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.chkFilObjtyp.Name = "chkFilObjtyp"
        Me.hlp.SetShowHelp(Me.chkFilObjtyp, True)
        Me.chkFilObjtyp.Size = New System.Drawing.Size(65, 23)
        Me.chkFilObjtyp.TabIndex = 42
        Me.chkFilObjtyp.Text = "Objekttyp:"
        Me.chkFilObjtyp.UseVisualStyleBackColor = False
        '
        'cmbObjTyp
        '
        Me.cmbObjTyp.FormattingEnabled = True
        Me.hlp.SetHelpKeyword(Me.cmbObjTyp, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.cmbObjTyp, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmbObjTyp.Location = New System.Drawing.Point(465, 1)
        Me.cmbObjTyp.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.cmbObjTyp.MaxDropDownItems = 16
        Me.cmbObjTyp.Name = "cmbObjTyp"
        Me.hlp.SetShowHelp(Me.cmbObjTyp, True)
        Me.cmbObjTyp.Size = New System.Drawing.Size(235, 21)
        Me.cmbObjTyp.TabIndex = 33
        '
        'chkFilMangel
        '
        Me.chkFilMangel.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFilMangel.AutoSize = True
        Me.chkFilMangel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkFilMangel.Location = New System.Drawing.Point(705, 0)
        Me.chkFilMangel.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.chkFilMangel.Name = "chkFilMangel"
        Me.chkFilMangel.Size = New System.Drawing.Size(52, 23)
        Me.chkFilMangel.TabIndex = 71
        Me.chkFilMangel.Text = "Mangel"
        Me.chkFilMangel.UseVisualStyleBackColor = False
        '
        'cmbFilMangel
        '
        Me.cmbFilMangel.FormattingEnabled = True
        Me.cmbFilMangel.Location = New System.Drawing.Point(758, 1)
        Me.cmbFilMangel.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.cmbFilMangel.MaxDropDownItems = 3
        Me.cmbFilMangel.Name = "cmbFilMangel"
        Me.cmbFilMangel.Size = New System.Drawing.Size(60, 21)
        Me.cmbFilMangel.TabIndex = 33
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.Controls.Add(Me.chkFilWIEin)
        Me.FlowLayoutPanel4.Controls.Add(Me.cmbWEinheit)
        Me.FlowLayoutPanel4.Controls.Add(Me.chkFilterBrandschutzpers)
        Me.FlowLayoutPanel4.Controls.Add(Me.cbBsb)
        Me.FlowLayoutPanel4.Controls.Add(Me.chkFilterBSBSTV)
        Me.FlowLayoutPanel4.Controls.Add(Me.cbBSBStv)
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(3, 32)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(918, 25)
        Me.FlowLayoutPanel4.TabIndex = 78
        '
        'chkFilWIEin
        '
        Me.chkFilWIEin.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFilWIEin.AutoSize = True
        Me.chkFilWIEin.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.hlp.SetHelpKeyword(Me.chkFilWIEin, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.chkFilWIEin, System.Windows.Forms.HelpNavigator.Topic)
        Me.chkFilWIEin.Location = New System.Drawing.Point(0, 0)
        Me.chkFilWIEin.Margin = New System.Windows.Forms.Padding(0)
        Me.chkFilWIEin.Name = "chkFilWIEin"
        Me.hlp.SetShowHelp(Me.chkFilWIEin, True)
        Me.chkFilWIEin.Size = New System.Drawing.Size(104, 23)
        Me.chkFilWIEin.TabIndex = 41
        Me.chkFilWIEin.Text = "Wirtschaftseinheit:"
        Me.chkFilWIEin.UseVisualStyleBackColor = False
        '
        'cmbWEinheit
        '
        Me.cmbWEinheit.FormattingEnabled = True
        Me.hlp.SetHelpKeyword(Me.cmbWEinheit, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.cmbWEinheit, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmbWEinheit.Location = New System.Drawing.Point(105, 1)
        Me.cmbWEinheit.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.cmbWEinheit.MaxDropDownItems = 16
        Me.cmbWEinheit.Name = "cmbWEinheit"
        Me.hlp.SetShowHelp(Me.cmbWEinheit, True)
        Me.cmbWEinheit.Size = New System.Drawing.Size(288, 21)
        Me.cmbWEinheit.TabIndex = 36
        '
        'chkFilterBrandschutzpers
        '
        Me.chkFilterBrandschutzpers.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFilterBrandschutzpers.AutoSize = True
        Me.chkFilterBrandschutzpers.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkFilterBrandschutzpers.Location = New System.Drawing.Point(398, 0)
        Me.chkFilterBrandschutzpers.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.chkFilterBrandschutzpers.Name = "chkFilterBrandschutzpers"
        Me.chkFilterBrandschutzpers.Size = New System.Drawing.Size(38, 23)
        Me.chkFilterBrandschutzpers.TabIndex = 69
        Me.chkFilterBrandschutzpers.Text = "BSB"
        Me.chkFilterBrandschutzpers.UseVisualStyleBackColor = False
        '
        'cbBsb
        '
        Me.cbBsb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBsb.FormattingEnabled = True
        Me.cbBsb.Location = New System.Drawing.Point(437, 1)
        Me.cbBsb.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.cbBsb.Name = "cbBsb"
        Me.cbBsb.Size = New System.Drawing.Size(200, 21)
        Me.cbBsb.TabIndex = 68
        '
        'chkFilterBSBSTV
        '
        Me.chkFilterBSBSTV.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFilterBSBSTV.AutoSize = True
        Me.chkFilterBSBSTV.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkFilterBSBSTV.Location = New System.Drawing.Point(642, 0)
        Me.chkFilterBSBSTV.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.chkFilterBSBSTV.Name = "chkFilterBSBSTV"
        Me.chkFilterBSBSTV.Size = New System.Drawing.Size(60, 23)
        Me.chkFilterBSBSTV.TabIndex = 71
        Me.chkFilterBSBSTV.Text = "BSB Stv."
        Me.chkFilterBSBSTV.UseVisualStyleBackColor = False
        '
        'cbBSBStv
        '
        Me.cbBSBStv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBSBStv.FormattingEnabled = True
        Me.cbBSBStv.Location = New System.Drawing.Point(703, 1)
        Me.cbBSBStv.Margin = New System.Windows.Forms.Padding(1, 1, 3, 0)
        Me.cbBSBStv.Name = "cbBSBStv"
        Me.cbBSBStv.Size = New System.Drawing.Size(200, 21)
        Me.cbBSBStv.TabIndex = 72
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.chkFilLiegID)
        Me.FlowLayoutPanel3.Controls.Add(Me.cmbLiegID)
        Me.FlowLayoutPanel3.Controls.Add(Me.chkFilAdr)
        Me.FlowLayoutPanel3.Controls.Add(Me.cmbAdresse)
        Me.FlowLayoutPanel3.Controls.Add(Me.chkFilEig)
        Me.FlowLayoutPanel3.Controls.Add(Me.cmbEig)
        Me.FlowLayoutPanel3.Controls.Add(Me.chkFilObjID)
        Me.FlowLayoutPanel3.Controls.Add(Me.cmbObjID)
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(3, 4)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(839, 26)
        Me.FlowLayoutPanel3.TabIndex = 77
        '
        'chkFilLiegID
        '
        Me.chkFilLiegID.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFilLiegID.AutoSize = True
        Me.chkFilLiegID.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.hlp.SetHelpKeyword(Me.chkFilLiegID, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.chkFilLiegID, System.Windows.Forms.HelpNavigator.Topic)
        Me.chkFilLiegID.Location = New System.Drawing.Point(0, 3)
        Me.chkFilLiegID.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.chkFilLiegID.Name = "chkFilLiegID"
        Me.hlp.SetShowHelp(Me.chkFilLiegID, True)
        Me.chkFilLiegID.Size = New System.Drawing.Size(54, 23)
        Me.chkFilLiegID.TabIndex = 43
        Me.chkFilLiegID.Text = "Lieg-ID:"
        Me.chkFilLiegID.UseVisualStyleBackColor = False
        '
        'cmbLiegID
        '
        Me.cmbLiegID.FormattingEnabled = True
        Me.hlp.SetHelpKeyword(Me.cmbLiegID, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.cmbLiegID, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmbLiegID.Location = New System.Drawing.Point(55, 4)
        Me.cmbLiegID.Margin = New System.Windows.Forms.Padding(1, 4, 0, 0)
        Me.cmbLiegID.MaxDropDownItems = 16
        Me.cmbLiegID.Name = "cmbLiegID"
        Me.hlp.SetShowHelp(Me.cmbLiegID, True)
        Me.cmbLiegID.Size = New System.Drawing.Size(73, 21)
        Me.cmbLiegID.TabIndex = 35
        '
        'chkFilAdr
        '
        Me.chkFilAdr.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFilAdr.AutoSize = True
        Me.chkFilAdr.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.hlp.SetHelpKeyword(Me.chkFilAdr, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.chkFilAdr, System.Windows.Forms.HelpNavigator.Topic)
        Me.chkFilAdr.Location = New System.Drawing.Point(133, 3)
        Me.chkFilAdr.Margin = New System.Windows.Forms.Padding(5, 3, 0, 0)
        Me.chkFilAdr.Name = "chkFilAdr"
        Me.hlp.SetShowHelp(Me.chkFilAdr, True)
        Me.chkFilAdr.Size = New System.Drawing.Size(81, 23)
        Me.chkFilAdr.TabIndex = 45
        Me.chkFilAdr.Text = "Lieg-Adresse:"
        Me.chkFilAdr.UseVisualStyleBackColor = False
        '
        'cmbAdresse
        '
        Me.cmbAdresse.FormattingEnabled = True
        Me.hlp.SetHelpKeyword(Me.cmbAdresse, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.cmbAdresse, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmbAdresse.Location = New System.Drawing.Point(215, 4)
        Me.cmbAdresse.Margin = New System.Windows.Forms.Padding(1, 4, 0, 0)
        Me.cmbAdresse.MaxDropDownItems = 16
        Me.cmbAdresse.Name = "cmbAdresse"
        Me.hlp.SetShowHelp(Me.cmbAdresse, True)
        Me.cmbAdresse.Size = New System.Drawing.Size(178, 21)
        Me.cmbAdresse.TabIndex = 37
        '
        'chkFilEig
        '
        Me.chkFilEig.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFilEig.AutoSize = True
        Me.chkFilEig.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.hlp.SetHelpKeyword(Me.chkFilEig, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.chkFilEig, System.Windows.Forms.HelpNavigator.Topic)
        Me.chkFilEig.Location = New System.Drawing.Point(398, 3)
        Me.chkFilEig.Margin = New System.Windows.Forms.Padding(5, 3, 0, 0)
        Me.chkFilEig.Name = "chkFilEig"
        Me.hlp.SetShowHelp(Me.chkFilEig, True)
        Me.chkFilEig.Size = New System.Drawing.Size(114, 23)
        Me.chkFilEig.TabIndex = 46
        Me.chkFilEig.Text = "Eigentumsverhältnis:"
        Me.chkFilEig.UseVisualStyleBackColor = False
        '
        'cmbEig
        '
        Me.cmbEig.FormattingEnabled = True
        Me.hlp.SetHelpKeyword(Me.cmbEig, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.cmbEig, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmbEig.Location = New System.Drawing.Point(513, 4)
        Me.cmbEig.Margin = New System.Windows.Forms.Padding(1, 4, 0, 0)
        Me.cmbEig.MaxDropDownItems = 16
        Me.cmbEig.Name = "cmbEig"
        Me.hlp.SetShowHelp(Me.cmbEig, True)
        Me.cmbEig.Size = New System.Drawing.Size(195, 21)
        Me.cmbEig.TabIndex = 47
        '
        'chkFilObjID
        '
        Me.chkFilObjID.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFilObjID.AutoSize = True
        Me.chkFilObjID.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkFilObjID.Location = New System.Drawing.Point(713, 3)
        Me.chkFilObjID.Margin = New System.Windows.Forms.Padding(5, 3, 0, 0)
        Me.chkFilObjID.Name = "chkFilObjID"
        Me.chkFilObjID.Size = New System.Drawing.Size(50, 23)
        Me.chkFilObjID.TabIndex = 75
        Me.chkFilObjID.Text = "Obj-ID:"
        Me.chkFilObjID.UseVisualStyleBackColor = False
        '
        'cmbObjID
        '
        Me.cmbObjID.FormattingEnabled = True
        Me.cmbObjID.Location = New System.Drawing.Point(764, 4)
        Me.cmbObjID.Margin = New System.Windows.Forms.Padding(1, 4, 3, 0)
        Me.cmbObjID.Name = "cmbObjID"
        Me.cmbObjID.Size = New System.Drawing.Size(59, 21)
        Me.cmbObjID.TabIndex = 76
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdReport)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdVerwaltung)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdUebersicht)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdPrinter)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdSaveView)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdDeleteObjects)
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(915, 4)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(363, 27)
        Me.FlowLayoutPanel2.TabIndex = 74
        '
        'cmdReport
        '
        Me.cmdReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReport.Location = New System.Drawing.Point(288, 3)
        Me.cmdReport.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.cmdReport.Name = "cmdReport"
        Me.cmdReport.Size = New System.Drawing.Size(75, 23)
        Me.cmdReport.TabIndex = 49
        Me.cmdReport.Text = "Berichte"
        Me.cmdReport.UseVisualStyleBackColor = True
        '
        'cmdVerwaltung
        '
        Me.cmdVerwaltung.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVerwaltung.ContextMenuStrip = Me.cmsVerwaltung
        Me.cmdVerwaltung.Location = New System.Drawing.Point(210, 3)
        Me.cmdVerwaltung.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.cmdVerwaltung.Name = "cmdVerwaltung"
        Me.cmdVerwaltung.Size = New System.Drawing.Size(75, 23)
        Me.cmdVerwaltung.TabIndex = 65
        Me.cmdVerwaltung.Text = "Verwaltung"
        Me.cmdVerwaltung.UseVisualStyleBackColor = True
        '
        'cmsVerwaltung
        '
        Me.cmsVerwaltung.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsVerwaltung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnEigenkontrollencreate, Me.cmnuFehlendeLiegenschaften, Me.cmnuNichtVorhandeneAnlegen, Me.cmnuRundgangmangelArt, Me.cmnuKlassifizierung, Me.cmnProzCancel, Me.cmnDatenAufObjektabhaengigkeit, Me.cmnuIMSNormImport, Me.cmnProzesseNeuStarten, Me.BrandschutzbuchProzesseToolStripMenuItem, Me.cmnuDefIDs, Me.cmnuDatenuebernahme, Me.cmnPVAupdateuebung, Me.BrandschutzbuchEigenkontrollenToolStripMenuItem, Me.cmnuProzesseErstellenOebb, Me.JALLERIXAlleEigenkontrollenSetzenToolStripMenuItem})
        Me.cmsVerwaltung.Name = "cmsVerwaltung"
        Me.cmsVerwaltung.Size = New System.Drawing.Size(442, 356)
        '
        'cmnEigenkontrollencreate
        '
        Me.cmnEigenkontrollencreate.Name = "cmnEigenkontrollencreate"
        Me.cmnEigenkontrollencreate.Size = New System.Drawing.Size(441, 22)
        Me.cmnEigenkontrollencreate.Text = "Brandschutzbücher anlegen/kopieren mit Eigenkontrollen"
        '
        'cmnuFehlendeLiegenschaften
        '
        Me.cmnuFehlendeLiegenschaften.Enabled = False
        Me.cmnuFehlendeLiegenschaften.Name = "cmnuFehlendeLiegenschaften"
        Me.cmnuFehlendeLiegenschaften.Size = New System.Drawing.Size(441, 22)
        Me.cmnuFehlendeLiegenschaften.Text = "Fehlende Liegenschaften (Lieg-ID-000) anlegen"
        '
        'cmnuNichtVorhandeneAnlegen
        '
        Me.cmnuNichtVorhandeneAnlegen.Enabled = False
        Me.cmnuNichtVorhandeneAnlegen.Name = "cmnuNichtVorhandeneAnlegen"
        Me.cmnuNichtVorhandeneAnlegen.Size = New System.Drawing.Size(441, 22)
        Me.cmnuNichtVorhandeneAnlegen.Text = "nicht vorh. Brandschutzeinträge anlegen"
        '
        'cmnuRundgangmangelArt
        '
        Me.cmnuRundgangmangelArt.Name = "cmnuRundgangmangelArt"
        Me.cmnuRundgangmangelArt.Size = New System.Drawing.Size(441, 22)
        Me.cmnuRundgangmangelArt.Text = "Brandschutzbuch Rundgangmangel  Art bearbeiten"
        '
        'cmnuKlassifizierung
        '
        Me.cmnuKlassifizierung.Name = "cmnuKlassifizierung"
        Me.cmnuKlassifizierung.Size = New System.Drawing.Size(441, 22)
        Me.cmnuKlassifizierung.Text = "Brandschutzbuch Rundgangmangel  Klassifizierung bearbeiten"
        '
        'cmnProzCancel
        '
        Me.cmnProzCancel.Enabled = False
        Me.cmnProzCancel.Name = "cmnProzCancel"
        Me.cmnProzCancel.Size = New System.Drawing.Size(441, 22)
        Me.cmnProzCancel.Text = "Prozesse abbrechen (manuelle Brandmeldeanlage)"
        Me.cmnProzCancel.Visible = False
        '
        'cmnDatenAufObjektabhaengigkeit
        '
        Me.cmnDatenAufObjektabhaengigkeit.Enabled = False
        Me.cmnDatenAufObjektabhaengigkeit.Name = "cmnDatenAufObjektabhaengigkeit"
        Me.cmnDatenAufObjektabhaengigkeit.Size = New System.Drawing.Size(441, 22)
        Me.cmnDatenAufObjektabhaengigkeit.Text = "Daten von ObjektUNabhängig auf Objektabhängigkeit kopieren"
        '
        'cmnuIMSNormImport
        '
        Me.cmnuIMSNormImport.Enabled = False
        Me.cmnuIMSNormImport.Name = "cmnuIMSNormImport"
        Me.cmnuIMSNormImport.Size = New System.Drawing.Size(441, 22)
        Me.cmnuIMSNormImport.Text = "IMS- Normimport"
        Me.cmnuIMSNormImport.Visible = False
        '
        'cmnProzesseNeuStarten
        '
        Me.cmnProzesseNeuStarten.Enabled = False
        Me.cmnProzesseNeuStarten.Name = "cmnProzesseNeuStarten"
        Me.cmnProzesseNeuStarten.Size = New System.Drawing.Size(441, 22)
        Me.cmnProzesseNeuStarten.Text = "nicht angelegte Prozesse vom Brandschutzbuch neu starten"
        '
        'BrandschutzbuchProzesseToolStripMenuItem
        '
        Me.BrandschutzbuchProzesseToolStripMenuItem.Enabled = False
        Me.BrandschutzbuchProzesseToolStripMenuItem.Name = "BrandschutzbuchProzesseToolStripMenuItem"
        Me.BrandschutzbuchProzesseToolStripMenuItem.Size = New System.Drawing.Size(441, 22)
        Me.BrandschutzbuchProzesseToolStripMenuItem.Text = "Brandschutzbuch Prozesse Eigenkontrolle Neu starten"
        Me.BrandschutzbuchProzesseToolStripMenuItem.Visible = False
        '
        'cmnuDefIDs
        '
        Me.cmnuDefIDs.Enabled = False
        Me.cmnuDefIDs.Name = "cmnuDefIDs"
        Me.cmnuDefIDs.Size = New System.Drawing.Size(441, 22)
        Me.cmnuDefIDs.Text = "Brandschutzbuch Defids nachziehen"
        Me.cmnuDefIDs.Visible = False
        '
        'cmnuDatenuebernahme
        '
        Me.cmnuDatenuebernahme.Enabled = False
        Me.cmnuDatenuebernahme.Name = "cmnuDatenuebernahme"
        Me.cmnuDatenuebernahme.Size = New System.Drawing.Size(441, 22)
        Me.cmnuDatenuebernahme.Text = "pva Datenübernahme von 001 auf 000"
        Me.cmnuDatenuebernahme.Visible = False
        '
        'cmnPVAupdateuebung
        '
        Me.cmnPVAupdateuebung.Enabled = False
        Me.cmnPVAupdateuebung.Name = "cmnPVAupdateuebung"
        Me.cmnPVAupdateuebung.Size = New System.Drawing.Size(441, 22)
        Me.cmnPVAupdateuebung.Text = "pva_update_uebung"
        Me.cmnPVAupdateuebung.Visible = False
        '
        'BrandschutzbuchEigenkontrollenToolStripMenuItem
        '
        Me.BrandschutzbuchEigenkontrollenToolStripMenuItem.Enabled = False
        Me.BrandschutzbuchEigenkontrollenToolStripMenuItem.Name = "BrandschutzbuchEigenkontrollenToolStripMenuItem"
        Me.BrandschutzbuchEigenkontrollenToolStripMenuItem.Size = New System.Drawing.Size(441, 22)
        Me.BrandschutzbuchEigenkontrollenToolStripMenuItem.Text = "Brandschutzbuch - Eigenkontrollen - RKVID anpassen in t_fm_termine"
        Me.BrandschutzbuchEigenkontrollenToolStripMenuItem.Visible = False
        '
        'cmnuProzesseErstellenOebb
        '
        Me.cmnuProzesseErstellenOebb.Enabled = False
        Me.cmnuProzesseErstellenOebb.Name = "cmnuProzesseErstellenOebb"
        Me.cmnuProzesseErstellenOebb.Size = New System.Drawing.Size(441, 22)
        Me.cmnuProzesseErstellenOebb.Text = "JALTAZA - Prozesse  Brandschutzbuch erstellen"
        Me.cmnuProzesseErstellenOebb.Visible = False
        '
        'JALLERIXAlleEigenkontrollenSetzenToolStripMenuItem
        '
        Me.JALLERIXAlleEigenkontrollenSetzenToolStripMenuItem.Enabled = False
        Me.JALLERIXAlleEigenkontrollenSetzenToolStripMenuItem.Name = "JALLERIXAlleEigenkontrollenSetzenToolStripMenuItem"
        Me.JALLERIXAlleEigenkontrollenSetzenToolStripMenuItem.Size = New System.Drawing.Size(441, 22)
        Me.JALLERIXAlleEigenkontrollenSetzenToolStripMenuItem.Text = "JALLERIX-Alle Eigenkontrollen setzen"
        Me.JALLERIXAlleEigenkontrollenSetzenToolStripMenuItem.Visible = False
        '
        'cmdUebersicht
        '
        Me.cmdUebersicht.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUebersicht.Location = New System.Drawing.Point(132, 3)
        Me.cmdUebersicht.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.cmdUebersicht.Name = "cmdUebersicht"
        Me.cmdUebersicht.Size = New System.Drawing.Size(75, 23)
        Me.cmdUebersicht.TabIndex = 70
        Me.cmdUebersicht.Text = "Übersicht"
        Me.cmdUebersicht.UseVisualStyleBackColor = True
        '
        'cmdPrinter
        '
        Me.cmdPrinter.ContextMenuStrip = Me.cmsPrinter
        Me.cmdPrinter.Image = My.Resources.Resources.Printer
        Me.cmdPrinter.Location = New System.Drawing.Point(90, 3)
        Me.cmdPrinter.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.cmdPrinter.Name = "cmdPrinter"
        Me.cmdPrinter.Size = New System.Drawing.Size(39, 23)
        Me.cmdPrinter.TabIndex = 73
        Me.cmdPrinter.UseVisualStyleBackColor = True
        '
        'cmsPrinter
        '
        Me.cmsPrinter.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsPrinter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuCmbJahr, Me.cmnuBSBUebersicht, Me.GesamtuebersichtBrandschutzbuchMonatToolStripMenuItem, Me.GesamtuebersichtBrandschutzbuchMitarbeiterToolStripMenuItem, Me.cmnuBSBRundgangMangelSumme, Me.cmnuAlleRundgangmaengel, Me.cmnuHistorie, Me.cmnuQuartalsbericht, Me.JahresübersichtLiegenschaftsÜbergreifendToolStripMenuItem, Me.cmnuBSBOffeneAufJahr, Me.BrandschutzbuchAlleMängelMitErinnerungenAusgewähltesJahrToolStripMenuItem, Me.ES1, Me.ES2, Me.ES1undES2, Me.cmnuBSBAlleMangelErinnerungen})
        Me.cmsPrinter.Name = "cmsPrinter"
        Me.cmsPrinter.Size = New System.Drawing.Size(451, 395)
        '
        'cmnuCmbJahr
        '
        Me.cmnuCmbJahr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmnuCmbJahr.Name = "cmnuCmbJahr"
        Me.cmnuCmbJahr.Size = New System.Drawing.Size(80, 23)
        '
        'cmnuBSBUebersicht
        '
        Me.cmnuBSBUebersicht.Image = My.Resources.Resources.Printer
        Me.cmnuBSBUebersicht.Name = "cmnuBSBUebersicht"
        Me.cmnuBSBUebersicht.Size = New System.Drawing.Size(450, 26)
        Me.cmnuBSBUebersicht.Text = "Gesamtübersicht Brandschutzbuch"
        '
        'GesamtuebersichtBrandschutzbuchMonatToolStripMenuItem
        '
        Me.GesamtuebersichtBrandschutzbuchMonatToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuMonatsAuswahl, Me.cmnuPrintMonatsbericht})
        Me.GesamtuebersichtBrandschutzbuchMonatToolStripMenuItem.Name = "GesamtuebersichtBrandschutzbuchMonatToolStripMenuItem"
        Me.GesamtuebersichtBrandschutzbuchMonatToolStripMenuItem.Size = New System.Drawing.Size(450, 26)
        Me.GesamtuebersichtBrandschutzbuchMonatToolStripMenuItem.Text = "Gesamtübersicht Brandschutzbuch (Monat)"
        '
        'cmnuMonatsAuswahl
        '
        Me.cmnuMonatsAuswahl.Name = "cmnuMonatsAuswahl"
        Me.cmnuMonatsAuswahl.Size = New System.Drawing.Size(121, 23)
        '
        'cmnuPrintMonatsbericht
        '
        Me.cmnuPrintMonatsbericht.Image = My.Resources.Resources.Printer
        Me.cmnuPrintMonatsbericht.Name = "cmnuPrintMonatsbericht"
        Me.cmnuPrintMonatsbericht.Size = New System.Drawing.Size(181, 22)
        Me.cmnuPrintMonatsbericht.Text = "Bericht starten"
        '
        'GesamtuebersichtBrandschutzbuchMitarbeiterToolStripMenuItem
        '
        Me.GesamtuebersichtBrandschutzbuchMitarbeiterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.cmnuCmbMitarbeiter, Me.cmnuPrintMitarbeiter})
        Me.GesamtuebersichtBrandschutzbuchMitarbeiterToolStripMenuItem.Name = "GesamtuebersichtBrandschutzbuchMitarbeiterToolStripMenuItem"
        Me.GesamtuebersichtBrandschutzbuchMitarbeiterToolStripMenuItem.Size = New System.Drawing.Size(450, 26)
        Me.GesamtuebersichtBrandschutzbuchMitarbeiterToolStripMenuItem.Text = "Gesamtübersicht Brandschutzbuch Mitarbeiter"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(280, 22)
        Me.ToolStripMenuItem1.Text = "Mitarbeiterauswahl"
        '
        'cmnuCmbMitarbeiter
        '
        Me.cmnuCmbMitarbeiter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmnuCmbMitarbeiter.Name = "cmnuCmbMitarbeiter"
        Me.cmnuCmbMitarbeiter.Size = New System.Drawing.Size(220, 23)
        '
        'cmnuPrintMitarbeiter
        '
        Me.cmnuPrintMitarbeiter.Image = My.Resources.Resources.Printer
        Me.cmnuPrintMitarbeiter.Name = "cmnuPrintMitarbeiter"
        Me.cmnuPrintMitarbeiter.Size = New System.Drawing.Size(280, 22)
        Me.cmnuPrintMitarbeiter.Text = "Bericht starten"
        '
        'cmnuBSBRundgangMangelSumme
        '
        Me.cmnuBSBRundgangMangelSumme.Image = My.Resources.Resources.Printer
        Me.cmnuBSBRundgangMangelSumme.Name = "cmnuBSBRundgangMangelSumme"
        Me.cmnuBSBRundgangMangelSumme.Size = New System.Drawing.Size(450, 26)
        Me.cmnuBSBRundgangMangelSumme.Text = "Brandschutzbuch Rundgang Mangel Summe (Excel)"
        '
        'cmnuAlleRundgangmaengel
        '
        Me.cmnuAlleRundgangmaengel.Image = My.Resources.Resources.Printer
        Me.cmnuAlleRundgangmaengel.Name = "cmnuAlleRundgangmaengel"
        Me.cmnuAlleRundgangmaengel.Size = New System.Drawing.Size(450, 26)
        Me.cmnuAlleRundgangmaengel.Text = "Brandschutzbuch Alle Rundgangmängel (Excel)"
        '
        'cmnuHistorie
        '
        Me.cmnuHistorie.Image = My.Resources.Resources.Printer
        Me.cmnuHistorie.Name = "cmnuHistorie"
        Me.cmnuHistorie.Size = New System.Drawing.Size(450, 26)
        Me.cmnuHistorie.Text = "Übersicht über die durchgeführten Änderungen(Historie)"
        '
        'cmnuQuartalsbericht
        '
        Me.cmnuQuartalsbericht.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnQuartal1, Me.cmnQuartal2, Me.cmnQuartal3, Me.cmnQuartal4})
        Me.cmnuQuartalsbericht.Name = "cmnuQuartalsbericht"
        Me.cmnuQuartalsbericht.Size = New System.Drawing.Size(450, 26)
        Me.cmnuQuartalsbericht.Text = "Quartalsbericht Liegenschaftsübergreifend"
        Me.cmnuQuartalsbericht.Visible = False
        '
        'cmnQuartal1
        '
        Me.cmnQuartal1.Name = "cmnQuartal1"
        Me.cmnQuartal1.Size = New System.Drawing.Size(122, 22)
        Me.cmnQuartal1.Text = "Quartal 1"
        '
        'cmnQuartal2
        '
        Me.cmnQuartal2.Name = "cmnQuartal2"
        Me.cmnQuartal2.Size = New System.Drawing.Size(122, 22)
        Me.cmnQuartal2.Text = "Quartal 2"
        '
        'cmnQuartal3
        '
        Me.cmnQuartal3.Name = "cmnQuartal3"
        Me.cmnQuartal3.Size = New System.Drawing.Size(122, 22)
        Me.cmnQuartal3.Text = "Quartal 3"
        '
        'cmnQuartal4
        '
        Me.cmnQuartal4.Name = "cmnQuartal4"
        Me.cmnQuartal4.Size = New System.Drawing.Size(122, 22)
        Me.cmnQuartal4.Text = "Quartal 4"
        '
        'JahresübersichtLiegenschaftsÜbergreifendToolStripMenuItem
        '
        Me.JahresübersichtLiegenschaftsÜbergreifendToolStripMenuItem.Name = "JahresübersichtLiegenschaftsÜbergreifendToolStripMenuItem"
        Me.JahresübersichtLiegenschaftsÜbergreifendToolStripMenuItem.Size = New System.Drawing.Size(450, 26)
        Me.JahresübersichtLiegenschaftsÜbergreifendToolStripMenuItem.Text = "Jahresübersicht Liegenschaftsübergreifend"
        '
        'cmnuBSBOffeneAufJahr
        '
        Me.cmnuBSBOffeneAufJahr.Image = My.Resources.Resources.Printer
        Me.cmnuBSBOffeneAufJahr.Name = "cmnuBSBOffeneAufJahr"
        Me.cmnuBSBOffeneAufJahr.Size = New System.Drawing.Size(450, 26)
        Me.cmnuBSBOffeneAufJahr.Text = "Brandschutzbuch - Offene Mängel - Ausgewähltes Jahr"
        '
        'BrandschutzbuchAlleMängelMitErinnerungenAusgewähltesJahrToolStripMenuItem
        '
        Me.BrandschutzbuchAlleMängelMitErinnerungenAusgewähltesJahrToolStripMenuItem.Image = My.Resources.Resources.Printer
        Me.BrandschutzbuchAlleMängelMitErinnerungenAusgewähltesJahrToolStripMenuItem.Name = "BrandschutzbuchAlleMängelMitErinnerungenAusgewähltesJahrToolStripMenuItem"
        Me.BrandschutzbuchAlleMängelMitErinnerungenAusgewähltesJahrToolStripMenuItem.Size = New System.Drawing.Size(450, 26)
        Me.BrandschutzbuchAlleMängelMitErinnerungenAusgewähltesJahrToolStripMenuItem.Text = "Brandschutzbuch - Offene Mängel - Alle Jahre - Listenform"
        '
        'ES1
        '
        Me.ES1.Image = My.Resources.Resources.Printer
        Me.ES1.Name = "ES1"
        Me.ES1.Size = New System.Drawing.Size(450, 26)
        Me.ES1.Text = "Brandschutzbuch - Offene Mängel - Alle Jahre - Listenform (ES1)"
        '
        'ES2
        '
        Me.ES2.Image = My.Resources.Resources.Printer
        Me.ES2.Name = "ES2"
        Me.ES2.Size = New System.Drawing.Size(450, 26)
        Me.ES2.Text = "Brandschutzbuch - Offene Mängel - Alle Jahre - Listenform (ES2)"
        '
        'ES1undES2
        '
        Me.ES1undES2.Image = My.Resources.Resources.Printer
        Me.ES1undES2.Name = "ES1undES2"
        Me.ES1undES2.Size = New System.Drawing.Size(450, 26)
        Me.ES1undES2.Text = "Brandschutzbuch - Offene Mängel - Alle Jahre - Listenform (ES1 + ES2)"
        '
        'cmnuBSBAlleMangelErinnerungen
        '
        Me.cmnuBSBAlleMangelErinnerungen.Image = My.Resources.Resources.Printer
        Me.cmnuBSBAlleMangelErinnerungen.Name = "cmnuBSBAlleMangelErinnerungen"
        Me.cmnuBSBAlleMangelErinnerungen.Size = New System.Drawing.Size(450, 26)
        Me.cmnuBSBAlleMangelErinnerungen.Text = "Brandschutzbuch - Alle Mängel mit Erinnerungen - Ausgewähltes Jahr"
        '
        'cmdSaveView
        '
        Me.cmdSaveView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveView.Image = My.Resources.Resources.icon_save
        Me.cmdSaveView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveView.Location = New System.Drawing.Point(58, 3)
        Me.cmdSaveView.Name = "cmdSaveView"
        Me.cmdSaveView.Size = New System.Drawing.Size(29, 23)
        Me.cmdSaveView.TabIndex = 80
        Me.cmdSaveView.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaveView.UseVisualStyleBackColor = True
        '
        'cmdDeleteObjects
        '
        Me.cmdDeleteObjects.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDeleteObjects.Image = My.Resources.Resources.i_del
        Me.cmdDeleteObjects.Location = New System.Drawing.Point(26, 3)
        Me.cmdDeleteObjects.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.cmdDeleteObjects.Name = "cmdDeleteObjects"
        Me.cmdDeleteObjects.Size = New System.Drawing.Size(29, 23)
        Me.cmdDeleteObjects.TabIndex = 81
        Me.cmdDeleteObjects.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDeleteObjects.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.DataGridFilterBox1)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblFilterCount)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(769, 58)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(510, 29)
        Me.FlowLayoutPanel1.TabIndex = 66
        '
        'DataGridFilterBox1
        '
        Me.DataGridFilterBox1.Datagrid = Me.dgBrand
        Me.DataGridFilterBox1.ExcludeColumns = New String(-1) {}
        Me.DataGridFilterBox1.FilterDelay = 250
        Me.DataGridFilterBox1.FilterLabel = Me.lblFilterCount
        Me.DataGridFilterBox1.FilterPrefix = Nothing
        Me.DataGridFilterBox1.FilterPrefixOr = False
        Me.DataGridFilterBox1.Location = New System.Drawing.Point(313, 0)
        Me.DataGridFilterBox1.ManualFilter = Nothing
        Me.DataGridFilterBox1.ManualFilterOr = False
        Me.DataGridFilterBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.DataGridFilterBox1.MinimumSize = New System.Drawing.Size(0, 22)
        Me.DataGridFilterBox1.Name = "DataGridFilterBox1"
        Me.DataGridFilterBox1.SetFiltertext = ""
        Me.DataGridFilterBox1.Size = New System.Drawing.Size(197, 22)
        Me.DataGridFilterBox1.TabIndex = 41
        '
        'dgBrand
        '
        Me.dgBrand.AllowUserToAddRows = False
        Me.dgBrand.AllowUserToDeleteRows = False
        Me.dgBrand.AllowUserToOrderColumns = True
        Me.dgBrand.AllowUserToResizeRows = False
        Me.dgBrand.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgBrand.BackgroundColor = System.Drawing.Color.White
        Me.dgBrand.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgBrand.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgBrand.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgBrand.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgBrand.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colBrandschutzbuch, Me.colImageBrandschutz, Me.colObjTyp, Me.colWirtschaftskoerper, Me.colObjBez, Me.colLIEGID, Me.colObjId, Me.colAdresse, Me.colDelete, Me.colSelect, Me.colBSBVorh, Me.colMangel, Me.colMangel_RG, Me.colMangelCnt, Me.countMangelRundgangOverView, Me.SumMangelCurrY, Me.colMangelCntAlleJahre, Me.countMangelRundgangAllYOverView, Me.SumMangelAllY, Me.colBsBgesondertenAuftrag, Me.colFill, Me.colAutoID})
        Me.dgBrand.ContextMenuStrip = Me.cmnuBrs
        Me.dgBrand.DefaultCellBehavior = TORTERIO.ADGV.ADGVColumnHeaderCellBehavior.Custom
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle1.ForeColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.TextColor
        DataGridViewCellStyle1.SelectionBackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgBrand.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgBrand.DefaultDateTimeGrouping = TORTERIO.ADGV.ADGVFilterMenuDateTimeGrouping.Day
        Me.dgBrand.EnableHeadersVisualStyles = False
        Me.dgBrand.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgBrand.GridColor = System.Drawing.Color.White
        Me.hlp.SetHelpKeyword(Me.dgBrand, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.dgBrand, System.Windows.Forms.HelpNavigator.Topic)
        Me.dgBrand.Location = New System.Drawing.Point(3, 96)
        Me.dgBrand.Margin = New System.Windows.Forms.Padding(0)
        Me.dgBrand.MultiSelect = False
        Me.dgBrand.Name = "dgBrand"
        Me.dgBrand.RowHeadersVisible = False
        Me.dgBrand.RowHeadersWidth = 25
        Me.dgBrand.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgBrand.ShowEditingIcon = False
        Me.hlp.SetShowHelp(Me.dgBrand, True)
        Me.dgBrand.Size = New System.Drawing.Size(1281, 273)
        Me.dgBrand.SortDescription = CType(resources.GetObject("dgBrand.SortDescription"), System.Collections.Generic.Dictionary(Of String, String))
        Me.dgBrand.TabIndex = 0
        '
        'colBrandschutzbuch
        '
        Me.colBrandschutzbuch.HeaderText = ""
        Me.colBrandschutzbuch.Image = My.Resources.Resources.buch
        Me.colBrandschutzbuch.MinimumWidth = 24
        Me.colBrandschutzbuch.Name = "colBrandschutzbuch"
        Me.colBrandschutzbuch.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colBrandschutzbuch.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colBrandschutzbuch.Width = 25
        '
        'colImageBrandschutz
        '
        Me.colImageBrandschutz.HeaderText = ""
        Me.colImageBrandschutz.Image = CType(resources.GetObject("colImageBrandschutz.Image"), System.Drawing.Image)
        Me.colImageBrandschutz.MinimumWidth = 24
        Me.colImageBrandschutz.Name = "colImageBrandschutz"
        Me.colImageBrandschutz.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colImageBrandschutz.Width = 25
        '
        'colObjTyp
        '
        Me.colObjTyp.DataPropertyName = "ObjektTYP"
        Me.colObjTyp.HeaderText = "Objekttyp"
        Me.colObjTyp.MinimumWidth = 24
        Me.colObjTyp.Name = "colObjTyp"
        Me.colObjTyp.ReadOnly = True
        Me.colObjTyp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colObjTyp.Width = 150
        '
        'colWirtschaftskoerper
        '
        Me.colWirtschaftskoerper.DataPropertyName = "Wirtschaftskoerper"
        Me.colWirtschaftskoerper.HeaderText = "Wirtschaftseinheit"
        Me.colWirtschaftskoerper.MinimumWidth = 24
        Me.colWirtschaftskoerper.Name = "colWirtschaftskoerper"
        Me.colWirtschaftskoerper.ReadOnly = True
        Me.colWirtschaftskoerper.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colWirtschaftskoerper.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colWirtschaftskoerper.Width = 290
        '
        'colObjBez
        '
        Me.colObjBez.DataPropertyName = "OBJBEZ"
        DataGridViewCellStyle2.NullValue = "**ND**"
        Me.colObjBez.DefaultCellStyle = DataGridViewCellStyle2
        Me.colObjBez.HeaderText = "Obj. Bezeichnung"
        Me.colObjBez.MinimumWidth = 24
        Me.colObjBez.Name = "colObjBez"
        Me.colObjBez.ReadOnly = True
        Me.colObjBez.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colObjBez.Width = 140
        '
        'colLIEGID
        '
        Me.colLIEGID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colLIEGID.DataPropertyName = "LIEGID"
        DataGridViewCellStyle3.NullValue = "**ND**"
        Me.colLIEGID.DefaultCellStyle = DataGridViewCellStyle3
        Me.colLIEGID.HeaderText = "Lieg-ID"
        Me.colLIEGID.MinimumWidth = 24
        Me.colLIEGID.Name = "colLIEGID"
        Me.colLIEGID.ReadOnly = True
        Me.colLIEGID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colLIEGID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colLIEGID.Width = 69
        '
        'colObjId
        '
        Me.colObjId.DataPropertyName = "Objekt_ID"
        DataGridViewCellStyle4.NullValue = "**ND**"
        Me.colObjId.DefaultCellStyle = DataGridViewCellStyle4
        Me.colObjId.HeaderText = "Objekt-ID"
        Me.colObjId.MinimumWidth = 24
        Me.colObjId.Name = "colObjId"
        Me.colObjId.ReadOnly = True
        Me.colObjId.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colObjId.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colObjId.Width = 85
        '
        'colAdresse
        '
        Me.colAdresse.DataPropertyName = "ADR"
        Me.colAdresse.HeaderText = "Objektadresse"
        Me.colAdresse.MinimumWidth = 24
        Me.colAdresse.Name = "colAdresse"
        Me.colAdresse.ReadOnly = True
        Me.colAdresse.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAdresse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colAdresse.Width = 180
        '
        'colDelete
        '
        Me.colDelete.FillWeight = 25.0!
        Me.colDelete.HeaderText = ""
        Me.colDelete.Image = CType(resources.GetObject("colDelete.Image"), System.Drawing.Image)
        Me.colDelete.MinimumWidth = 24
        Me.colDelete.Name = "colDelete"
        Me.colDelete.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colDelete.Width = 25
        '
        'colSelect
        '
        Me.colSelect.ContextMenuStrip = Me.cmnuSelect
        Me.colSelect.HeaderText = ""
        Me.colSelect.MinimumWidth = 24
        Me.colSelect.Name = "colSelect"
        Me.colSelect.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colSelect.Width = 24
        '
        'cmnuSelect
        '
        Me.cmnuSelect.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmnuSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectAll, Me.mnuDeselectAll})
        Me.cmnuSelect.Name = "cmnuAreaSel"
        Me.cmnuSelect.Size = New System.Drawing.Size(163, 48)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(162, 22)
        Me.mnuSelectAll.Text = "Alle auswählen"
        '
        'mnuDeselectAll
        '
        Me.mnuDeselectAll.Name = "mnuDeselectAll"
        Me.mnuDeselectAll.Size = New System.Drawing.Size(162, 22)
        Me.mnuDeselectAll.Text = "Keine auswählen"
        '
        'colBSBVorh
        '
        Me.colBSBVorh.HeaderText = "BS-Buch akt.Jahr"
        Me.colBSBVorh.MinimumWidth = 24
        Me.colBSBVorh.Name = "colBSBVorh"
        Me.colBSBVorh.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colBSBVorh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colBSBVorh.Width = 90
        '
        'colMangel
        '
        Me.colMangel.HeaderText = "Mangel EK"
        Me.colMangel.MinimumWidth = 24
        Me.colMangel.Name = "colMangel"
        Me.colMangel.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colMangel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colMangel.Width = 70
        '
        'colMangel_RG
        '
        Me.colMangel_RG.HeaderText = "Mangel RG"
        Me.colMangel_RG.MinimumWidth = 24
        Me.colMangel_RG.Name = "colMangel_RG"
        Me.colMangel_RG.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colMangel_RG.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colMangel_RG.Width = 70
        '
        'colMangelCnt
        '
        Me.colMangelCnt.DataPropertyName = "MangelCnt"
        Me.colMangelCnt.HeaderText = "Mangel Eigenk. / akt.Jahr"
        Me.colMangelCnt.MinimumWidth = 24
        Me.colMangelCnt.Name = "colMangelCnt"
        Me.colMangelCnt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colMangelCnt.Width = 130
        '
        'countMangelRundgangOverView
        '
        Me.countMangelRundgangOverView.DataPropertyName = "countMangelRundgangOverView"
        Me.countMangelRundgangOverView.HeaderText = "Mangel Rundg. / akt.Jahr"
        Me.countMangelRundgangOverView.MinimumWidth = 24
        Me.countMangelRundgangOverView.Name = "countMangelRundgangOverView"
        Me.countMangelRundgangOverView.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.countMangelRundgangOverView.Width = 125
        '
        'SumMangelCurrY
        '
        Me.SumMangelCurrY.DataPropertyName = "sumMangelCurrY"
        Me.SumMangelCurrY.HeaderText = "Summe Mangel / akt.Jahr"
        Me.SumMangelCurrY.MinimumWidth = 24
        Me.SumMangelCurrY.Name = "SumMangelCurrY"
        Me.SumMangelCurrY.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.SumMangelCurrY.Width = 125
        '
        'colMangelCntAlleJahre
        '
        Me.colMangelCntAlleJahre.DataPropertyName = "MangelCntAlleJahr"
        Me.colMangelCntAlleJahre.HeaderText = "Mangel Eigenk. / alle.Jahre"
        Me.colMangelCntAlleJahre.MinimumWidth = 24
        Me.colMangelCntAlleJahre.Name = "colMangelCntAlleJahre"
        Me.colMangelCntAlleJahre.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colMangelCntAlleJahre.Width = 130
        '
        'countMangelRundgangAllYOverView
        '
        Me.countMangelRundgangAllYOverView.DataPropertyName = "countMangelRundgangAllYOverView"
        Me.countMangelRundgangAllYOverView.HeaderText = "Mangel Rundg. / alle.Jahre"
        Me.countMangelRundgangAllYOverView.MinimumWidth = 24
        Me.countMangelRundgangAllYOverView.Name = "countMangelRundgangAllYOverView"
        Me.countMangelRundgangAllYOverView.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.countMangelRundgangAllYOverView.Width = 125
        '
        'SumMangelAllY
        '
        Me.SumMangelAllY.DataPropertyName = "sumMangelAllY"
        Me.SumMangelAllY.HeaderText = "Summe Mangel / alle Jahre"
        Me.SumMangelAllY.MinimumWidth = 24
        Me.SumMangelAllY.Name = "SumMangelAllY"
        Me.SumMangelAllY.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.SumMangelAllY.Width = 125
        '
        'colBsBgesondertenAuftrag
        '
        Me.colBsBgesondertenAuftrag.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colBsBgesondertenAuftrag.DataPropertyName = "BS_BSP_gesondert_Resolved"
        Me.colBsBgesondertenAuftrag.HeaderText = "BSG"
        Me.colBsBgesondertenAuftrag.MinimumWidth = 24
        Me.colBsBgesondertenAuftrag.Name = "colBsBgesondertenAuftrag"
        Me.colBsBgesondertenAuftrag.ReadOnly = True
        Me.colBsBgesondertenAuftrag.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colBsBgesondertenAuftrag.Width = 150
        '
        'colFill
        '
        Me.colFill.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colFill.DataPropertyName = "zugewJahresDokumente"
        Me.colFill.HeaderText = ""
        Me.colFill.MinimumWidth = 24
        Me.colFill.Name = "colFill"
        Me.colFill.ReadOnly = True
        Me.colFill.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'colAutoID
        '
        Me.colAutoID.DataPropertyName = "auto_ID"
        Me.colAutoID.HeaderText = ""
        Me.colAutoID.MinimumWidth = 24
        Me.colAutoID.Name = "colAutoID"
        Me.colAutoID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.colAutoID.Visible = False
        Me.colAutoID.Width = 125
        '
        'cmnuBrs
        '
        Me.cmnuBrs.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmnuBrs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.add_brandschutz})
        Me.cmnuBrs.Name = "ContextMenuStrip1"
        Me.cmnuBrs.Size = New System.Drawing.Size(137, 26)
        '
        'add_brandschutz
        '
        Me.add_brandschutz.Name = "add_brandschutz"
        Me.add_brandschutz.Size = New System.Drawing.Size(136, 22)
        Me.add_brandschutz.Text = "Hinzufügen"
        '
        'lblFilterCount
        '
        Me.lblFilterCount.AutoSize = True
        Me.lblFilterCount.BackColor = System.Drawing.Color.Transparent
        Me.lblFilterCount.Font = New System.Drawing.Font("Arial", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterCount.ForeColor = System.Drawing.Color.MidnightBlue
        Me.hlp.SetHelpKeyword(Me.lblFilterCount, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.lblFilterCount, System.Windows.Forms.HelpNavigator.Topic)
        Me.lblFilterCount.Location = New System.Drawing.Point(175, 8)
        Me.lblFilterCount.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.lblFilterCount.Name = "lblFilterCount"
        Me.hlp.SetShowHelp(Me.lblFilterCount, True)
        Me.lblFilterCount.Size = New System.Drawing.Size(135, 15)
        Me.lblFilterCount.TabIndex = 40
        Me.lblFilterCount.Text = "keine Daten gefunden!"
        '
        'ElementHost1
        '
        Me.ElementHost1.Location = New System.Drawing.Point(899, 58)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(15, 15)
        Me.ElementHost1.TabIndex = 50
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Visible = False
        Me.ElementHost1.Child = Nothing
        '
        'panHTrim_Filter
        '
        Me.panHTrim_Filter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panHTrim_Filter.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.panHTrim_Filter.Location = New System.Drawing.Point(3, 87)
        Me.panHTrim_Filter.Name = "panHTrim_Filter"
        Me.panHTrim_Filter.Size = New System.Drawing.Size(1275, 3)
        Me.panHTrim_Filter.TabIndex = 48
        '
        'cmdRefreshFilter
        '
        Me.cmdRefreshFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hlp.SetHelpKeyword(Me.cmdRefreshFilter, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.cmdRefreshFilter, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmdRefreshFilter.Image = CType(resources.GetObject("cmdRefreshFilter.Image"), System.Drawing.Image)
        Me.cmdRefreshFilter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRefreshFilter.Location = New System.Drawing.Point(1120, 32)
        Me.cmdRefreshFilter.Name = "cmdRefreshFilter"
        Me.hlp.SetShowHelp(Me.cmdRefreshFilter, True)
        Me.cmdRefreshFilter.Size = New System.Drawing.Size(94, 23)
        Me.cmdRefreshFilter.TabIndex = 34
        Me.cmdRefreshFilter.Text = "Aktualisieren"
        Me.cmdRefreshFilter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRefreshFilter.UseVisualStyleBackColor = True
        '
        'chkFilter
        '
        Me.chkFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilter.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFilter.BackColor = System.Drawing.Color.Transparent
        Me.chkFilter.FlatAppearance.CheckedBackColor = System.Drawing.Color.Khaki
        Me.chkFilter.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.hlp.SetHelpKeyword(Me.chkFilter, "brandbeschreibung")
        Me.hlp.SetHelpNavigator(Me.chkFilter, System.Windows.Forms.HelpNavigator.Topic)
        Me.chkFilter.Image = CType(resources.GetObject("chkFilter.Image"), System.Drawing.Image)
        Me.chkFilter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkFilter.Location = New System.Drawing.Point(1220, 32)
        Me.chkFilter.Name = "chkFilter"
        Me.hlp.SetShowHelp(Me.chkFilter, True)
        Me.chkFilter.Size = New System.Drawing.Size(58, 23)
        Me.chkFilter.TabIndex = 38
        Me.chkFilter.Text = "Filtern"
        Me.chkFilter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFilter.UseVisualStyleBackColor = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "ObjektTYP"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Objekttyp"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Wirtschaftskoerper"
        DataGridViewCellStyle5.NullValue = "**ND**"
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn2.HeaderText = "Wirtschaftseinheit"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Objekt_ID"
        DataGridViewCellStyle6.NullValue = "**ND**"
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn3.HeaderText = "Objekt-ID"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn3.Width = 70
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "OBJBEZ"
        DataGridViewCellStyle7.NullValue = "**ND**"
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn4.HeaderText = "Obj. Bezeichnung"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "ADR"
        DataGridViewCellStyle8.NullValue = "**ND**"
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn5.HeaderText = "Adresse"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "ADR"
        DataGridViewCellStyle9.NullValue = "**ND**"
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn6.HeaderText = ""
        Me.DataGridViewTextBoxColumn6.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "auto_ID"
        Me.DataGridViewTextBoxColumn7.HeaderText = ""
        Me.DataGridViewTextBoxColumn7.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn7.Visible = False
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "auto_ID"
        Me.DataGridViewTextBoxColumn8.HeaderText = ""
        Me.DataGridViewTextBoxColumn8.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn8.Visible = False
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "auto_ID"
        Me.DataGridViewTextBoxColumn9.HeaderText = ""
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn9.Visible = False
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "auto_ID"
        Me.DataGridViewTextBoxColumn10.HeaderText = ""
        Me.DataGridViewTextBoxColumn10.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn10.Visible = False
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "auto_ID"
        Me.DataGridViewTextBoxColumn11.HeaderText = ""
        Me.DataGridViewTextBoxColumn11.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn11.Visible = False
        Me.DataGridViewTextBoxColumn11.Width = 125
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "sumMangelAllY"
        Me.DataGridViewTextBoxColumn12.HeaderText = "Summe Mängel / alle Jahre"
        Me.DataGridViewTextBoxColumn12.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn12.Width = 125
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "BS_BSB_gesondert"
        Me.DataGridViewTextBoxColumn13.HeaderText = "BSB gesonderten Auftrag"
        Me.DataGridViewTextBoxColumn13.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn13.Width = 150
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "zugewJahresDokumente"
        Me.DataGridViewTextBoxColumn14.HeaderText = ""
        Me.DataGridViewTextBoxColumn14.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "auto_ID"
        Me.DataGridViewTextBoxColumn15.HeaderText = ""
        Me.DataGridViewTextBoxColumn15.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn15.Visible = False
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "auto_ID"
        Me.DataGridViewTextBoxColumn16.HeaderText = ""
        Me.DataGridViewTextBoxColumn16.MinimumWidth = 24
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn16.Visible = False
        Me.DataGridViewTextBoxColumn16.Width = 125
        '
        'BRSMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panTop)
        Me.Controls.Add(Me.panMain)
        Me.Name = "BRSMain"
        Me.Size = New System.Drawing.Size(1287, 438)
        Me.panMain.ResumeLayout(False)
        Me.panBrand.ResumeLayout(False)
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel5.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.cmsVerwaltung.ResumeLayout(False)
        Me.cmsPrinter.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.dgBrand, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuSelect.ResumeLayout(False)
        Me.cmnuBrs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
