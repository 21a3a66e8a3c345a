Partial Class ucFreigabeschein
    Inherits System.Windows.Forms.UserControl

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFreigabeschein))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmsMelder = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsMelderComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.cmsMelderAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsNachkontrolle = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsNachkontrolleAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.bSchliessen = New System.Windows.Forms.Button()
        Me.bSpeichern = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tlpFreigabeschein = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpArbeitsort = New System.Windows.Forms.TableLayoutPanel()
        Me.lbArtArbeit = New System.Windows.Forms.Label()
        Me.lbZeitraum = New System.Windows.Forms.Label()
        Me.lbFirmaDurchfuehrenden = New System.Windows.Forms.Label()
        Me.lbVerantwortlichDurchfuehrenden = New System.Windows.Forms.Label()
        Me.tlpArbeitZeitraum = New System.Windows.Forms.TableLayoutPanel()
        Me.lbArbeitsortBeginnDatumText = New System.Windows.Forms.Label()
        Me.lbArbeitsortEndDatumText = New System.Windows.Forms.Label()
        Me.lbArbeitsortBeginnDatumVon = New System.Windows.Forms.Label()
        Me.lbArbeitsortEndDatumVon = New System.Windows.Forms.Label()
        Me.dtpBeginnDatum = New System.Windows.Forms.DateTimePicker()
        Me.dtpEndDatum = New System.Windows.Forms.DateTimePicker()
        Me.lbArbeitsortBeginnDatumBis = New System.Windows.Forms.Label()
        Me.lbArbeitsortEndDatumBis = New System.Windows.Forms.Label()
        Me.dtpBeginnVon = New System.Windows.Forms.DateTimePicker()
        Me.dtpEndVon = New System.Windows.Forms.DateTimePicker()
        Me.dtpBeginnBis = New System.Windows.Forms.DateTimePicker()
        Me.dtpEndBis = New System.Windows.Forms.DateTimePicker()
        Me.tlpAOABAG = New System.Windows.Forms.TableLayoutPanel()
        Me.bAuftraggeber = New System.Windows.Forms.Button()
        Me.lbArbeitsort = New System.Windows.Forms.Label()
        Me.lbArbeitsbereich = New System.Windows.Forms.Label()
        Me.lbAuftraggeber = New System.Windows.Forms.Label()
        Me.tbArbeitsort = New System.Windows.Forms.TextBox()
        Me.tbArbeitsbereich = New System.Windows.Forms.TextBox()
        Me.tbAuftraggeber = New System.Windows.Forms.TextBox()
        Me.bFirmaDurchfuehrende = New System.Windows.Forms.Button()
        Me.bNameDurchfuehrende = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tbArtTaetigkeit = New System.Windows.Forms.TextBox()
        Me.rbFolienschrumpfen = New System.Windows.Forms.RadioButton()
        Me.rbTrennschleifen = New System.Windows.Forms.RadioButton()
        Me.rbSchneiden = New System.Windows.Forms.RadioButton()
        Me.rbFlammloeten = New System.Windows.Forms.RadioButton()
        Me.rbTaetigkeit = New System.Windows.Forms.RadioButton()
        Me.rbSchweissen = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbFirmaDurchfuehrenden = New System.Windows.Forms.TextBox()
        Me.tbFirmaDurchfuehrendenEigen = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbDurchfuehrender = New System.Windows.Forms.TextBox()
        Me.tbDurchfuehrenderEigen = New System.Windows.Forms.TextBox()
        Me.tlpBrandrisiko = New System.Windows.Forms.TableLayoutPanel()
        Me.pbMassnahmen = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dgMassnahmen = New TORTERIO.TORTERIO_DataGridView()
        Me.cmsMassnahmen = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsMassnahmenComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.cmsMassnahmeAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.lbBrandrisiko = New System.Windows.Forms.Label()
        Me.tlpCheckBrandrisiko = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbKeinRisiko = New System.Windows.Forms.RadioButton()
        Me.lbHohesBrandrisiko = New System.Windows.Forms.Label()
        Me.lbMittleresBrandrisiko = New System.Windows.Forms.Label()
        Me.lbGeringesBrandrisiko = New System.Windows.Forms.Label()
        Me.rbHohesRisiko = New System.Windows.Forms.RadioButton()
        Me.rbMittleresRisiko = New System.Windows.Forms.RadioButton()
        Me.rbGeringesRisiko = New System.Windows.Forms.RadioButton()
        Me.lbBrandschutzmassnahmen = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbBrandrisikoName = New System.Windows.Forms.TextBox()
        Me.bBrandrisikoName = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbKeineBrandWache = New System.Windows.Forms.RadioButton()
        Me.rbFeuerwehr = New System.Windows.Forms.RadioButton()
        Me.rbBetrieb = New System.Windows.Forms.RadioButton()
        Me.rbArbeitsgruppe = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbNichtZeitweise = New System.Windows.Forms.RadioButton()
        Me.rbZeitweiseAnwesend = New System.Windows.Forms.RadioButton()
        Me.rbStaendigAnwesend = New System.Windows.Forms.RadioButton()
        Me.tlpFreigabe = New System.Windows.Forms.TableLayoutPanel()
        Me.lbFreigabe = New System.Windows.Forms.Label()
        Me.lbFreigabeHinweis = New System.Windows.Forms.Label()
        Me.tlpFreigabeText = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpFreigabeNameTeleDatum = New System.Windows.Forms.TableLayoutPanel()
        Me.lbFreigabeName = New System.Windows.Forms.Label()
        Me.tbFreigabeName = New System.Windows.Forms.TextBox()
        Me.tbTelefonnummer = New System.Windows.Forms.TextBox()
        Me.lbFreigabeTelefonnummer = New System.Windows.Forms.Label()
        Me.bFreigabeName = New System.Windows.Forms.Button()
        Me.tlpFreigabeGiltBis = New System.Windows.Forms.TableLayoutPanel()
        Me.lbFreigabeAbschalten = New System.Windows.Forms.Label()
        Me.dgMeldergruppe = New TORTERIO.TORTERIO_DataGridView()
        Me.lbFreigabeGiltBis = New System.Windows.Forms.Label()
        Me.lbFreigabeGiltBisDatum = New System.Windows.Forms.Label()
        Me.lbFreigabeUhrzeit = New System.Windows.Forms.Label()
        Me.dtpFreigabeGiltBisDatum = New System.Windows.Forms.DateTimePicker()
        Me.dtpFreigabeGiltBisUhrzeit = New System.Windows.Forms.DateTimePicker()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.bAddMelder = New System.Windows.Forms.Button()
        Me.lbFreigabeMelderBedien = New System.Windows.Forms.Label()
        Me.tlpKontrollorgan = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpKontrolorgan1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbKontrollorganErf = New System.Windows.Forms.Label()
        Me.lbKontrollorganName = New System.Windows.Forms.Label()
        Me.bKontrollorganName = New System.Windows.Forms.Button()
        Me.tbKontrollorganName = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbKontrollorganJa = New System.Windows.Forms.RadioButton()
        Me.rbKontrollorganNein = New System.Windows.Forms.RadioButton()
        Me.tlpKontrollorganMelder = New System.Windows.Forms.TableLayoutPanel()
        Me.lbKontrollorganMelder = New System.Windows.Forms.Label()
        Me.tlpKontrollorganDatum = New System.Windows.Forms.TableLayoutPanel()
        Me.lbKontrollorganMelderDatum = New System.Windows.Forms.Label()
        Me.lbKontrollorganUhrzeit = New System.Windows.Forms.Label()
        Me.dtpKontrollorganDatum = New System.Windows.Forms.DateTimePicker()
        Me.dtpKontrollorganUhrzeit = New System.Windows.Forms.DateTimePicker()
        Me.tlpNachkontrolle = New System.Windows.Forms.TableLayoutPanel()
        Me.lbNachkontrolle = New System.Windows.Forms.Label()
        Me.nudNachkontrolleStunden = New System.Windows.Forms.NumericUpDown()
        Me.lbNachkontrolleDauerText = New System.Windows.Forms.Label()
        Me.lbNachkontrolleStunden = New System.Windows.Forms.Label()
        Me.dgNachkontrolle = New TORTERIO.TORTERIO_DataGridView()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbFreigabeschein = New System.Windows.Forms.Label()
        Me.lID = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbAddDoc = New System.Windows.Forms.LinkLabel()
        Me.cmsMelder.SuspendLayout()
        Me.cmsNachkontrolle.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tlpFreigabeschein.SuspendLayout()
        Me.tlpArbeitsort.SuspendLayout()
        Me.tlpArbeitZeitraum.SuspendLayout()
        Me.tlpAOABAG.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.tlpBrandrisiko.SuspendLayout()
        CType(Me.pbMassnahmen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.dgMassnahmen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsMassnahmen.SuspendLayout()
        Me.tlpCheckBrandrisiko.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tlpFreigabe.SuspendLayout()
        Me.tlpFreigabeText.SuspendLayout()
        Me.tlpFreigabeNameTeleDatum.SuspendLayout()
        Me.tlpFreigabeGiltBis.SuspendLayout()
        CType(Me.dgMeldergruppe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.tlpKontrollorgan.SuspendLayout()
        Me.tlpKontrolorgan1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.tlpKontrollorganMelder.SuspendLayout()
        Me.tlpKontrollorganDatum.SuspendLayout()
        Me.tlpNachkontrolle.SuspendLayout()
        CType(Me.nudNachkontrolleStunden, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgNachkontrolle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsMelder
        '
        Me.cmsMelder.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsMelder.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsMelderComboBox, Me.cmsMelderAdd})
        Me.cmsMelder.Name = "cmsNachkontrolle"
        Me.cmsMelder.Size = New System.Drawing.Size(190, 61)
        '
        'cmsMelderComboBox
        '
        Me.cmsMelderComboBox.Name = "cmsMelderComboBox"
        Me.cmsMelderComboBox.Size = New System.Drawing.Size(121, 23)
        Me.cmsMelderComboBox.Sorted = True
        '
        'cmsMelderAdd
        '
        Me.cmsMelderAdd.Image = Global.GarlaRen.My.Resources.Resources.add
        Me.cmsMelderAdd.Name = "cmsMelderAdd"
        Me.cmsMelderAdd.Size = New System.Drawing.Size(189, 30)
        Me.cmsMelderAdd.Text = "Eintrag hinzufügen"
        '
        'cmsNachkontrolle
        '
        Me.cmsNachkontrolle.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsNachkontrolle.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsNachkontrolleAdd})
        Me.cmsNachkontrolle.Name = "cmsNachkontrolle"
        Me.cmsNachkontrolle.Size = New System.Drawing.Size(215, 34)
        '
        'cmsNachkontrolleAdd
        '
        Me.cmsNachkontrolleAdd.Image = Global.GarlaRen.My.Resources.Resources.add
        Me.cmsNachkontrolleAdd.Name = "cmsNachkontrolleAdd"
        Me.cmsNachkontrolleAdd.Size = New System.Drawing.Size(214, 30)
        Me.cmsNachkontrolleAdd.Text = "Einen Eintrag hinzufügen"
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel4.Controls.Add(Me.bSchliessen)
        Me.FlowLayoutPanel4.Controls.Add(Me.bSpeichern)
        Me.FlowLayoutPanel4.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(1244, 666)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(178, 29)
        Me.FlowLayoutPanel4.TabIndex = 8
        '
        'bSchliessen
        '
        Me.bSchliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSchliessen.Location = New System.Drawing.Point(100, 3)
        Me.bSchliessen.Name = "bSchliessen"
        Me.bSchliessen.Size = New System.Drawing.Size(75, 23)
        Me.bSchliessen.TabIndex = 0
        Me.bSchliessen.Text = "Schließen"
        Me.bSchliessen.UseVisualStyleBackColor = True
        '
        'bSpeichern
        '
        Me.bSpeichern.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSpeichern.Enabled = False
        Me.bSpeichern.Location = New System.Drawing.Point(19, 3)
        Me.bSpeichern.Name = "bSpeichern"
        Me.bSpeichern.Size = New System.Drawing.Size(75, 23)
        Me.bSpeichern.TabIndex = 1
        Me.bSpeichern.Text = "Speichern"
        Me.bSpeichern.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.tlpFreigabeschein)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1419, 657)
        Me.Panel1.TabIndex = 9
        '
        'tlpFreigabeschein
        '
        Me.tlpFreigabeschein.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpFreigabeschein.AutoScroll = True
        Me.tlpFreigabeschein.BackColor = System.Drawing.SystemColors.Window
        Me.tlpFreigabeschein.ColumnCount = 1
        Me.tlpFreigabeschein.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFreigabeschein.Controls.Add(Me.tlpArbeitsort, 0, 1)
        Me.tlpFreigabeschein.Controls.Add(Me.tlpBrandrisiko, 0, 3)
        Me.tlpFreigabeschein.Controls.Add(Me.tlpFreigabe, 0, 5)
        Me.tlpFreigabeschein.Controls.Add(Me.tlpKontrollorgan, 0, 7)
        Me.tlpFreigabeschein.Controls.Add(Me.tlpNachkontrolle, 0, 9)
        Me.tlpFreigabeschein.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.tlpFreigabeschein.Location = New System.Drawing.Point(3, 3)
        Me.tlpFreigabeschein.Name = "tlpFreigabeschein"
        Me.tlpFreigabeschein.RowCount = 10
        Me.tlpFreigabeschein.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpFreigabeschein.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.tlpFreigabeschein.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFreigabeschein.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 400.0!))
        Me.tlpFreigabeschein.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFreigabeschein.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 287.0!))
        Me.tlpFreigabeschein.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFreigabeschein.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.tlpFreigabeschein.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFreigabeschein.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 176.0!))
        Me.tlpFreigabeschein.Size = New System.Drawing.Size(1415, 690)
        Me.tlpFreigabeschein.TabIndex = 1
        '
        'tlpArbeitsort
        '
        Me.tlpArbeitsort.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.tlpArbeitsort.ColumnCount = 3
        Me.tlpArbeitsort.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlpArbeitsort.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.tlpArbeitsort.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 138.0!))
        Me.tlpArbeitsort.Controls.Add(Me.lbArtArbeit, 0, 2)
        Me.tlpArbeitsort.Controls.Add(Me.lbZeitraum, 0, 4)
        Me.tlpArbeitsort.Controls.Add(Me.lbFirmaDurchfuehrenden, 0, 6)
        Me.tlpArbeitsort.Controls.Add(Me.lbVerantwortlichDurchfuehrenden, 0, 8)
        Me.tlpArbeitsort.Controls.Add(Me.tlpArbeitZeitraum, 1, 4)
        Me.tlpArbeitsort.Controls.Add(Me.tlpAOABAG, 0, 0)
        Me.tlpArbeitsort.Controls.Add(Me.bFirmaDurchfuehrende, 2, 6)
        Me.tlpArbeitsort.Controls.Add(Me.bNameDurchfuehrende, 2, 8)
        Me.tlpArbeitsort.Controls.Add(Me.TableLayoutPanel1, 1, 2)
        Me.tlpArbeitsort.Controls.Add(Me.TableLayoutPanel3, 1, 6)
        Me.tlpArbeitsort.Controls.Add(Me.TableLayoutPanel4, 1, 8)
        Me.tlpArbeitsort.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpArbeitsort.Location = New System.Drawing.Point(3, 33)
        Me.tlpArbeitsort.Name = "tlpArbeitsort"
        Me.tlpArbeitsort.RowCount = 9
        Me.tlpArbeitsort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.65327!))
        Me.tlpArbeitsort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlpArbeitsort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 18.75!))
        Me.tlpArbeitsort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlpArbeitsort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.64286!))
        Me.tlpArbeitsort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlpArbeitsort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.58333!))
        Me.tlpArbeitsort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlpArbeitsort.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.11842!))
        Me.tlpArbeitsort.Size = New System.Drawing.Size(1409, 344)
        Me.tlpArbeitsort.TabIndex = 1
        '
        'lbArtArbeit
        '
        Me.lbArtArbeit.AutoSize = True
        Me.lbArtArbeit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbArtArbeit.Location = New System.Drawing.Point(3, 105)
        Me.lbArtArbeit.Name = "lbArtArbeit"
        Me.lbArtArbeit.Size = New System.Drawing.Size(438, 63)
        Me.lbArtArbeit.TabIndex = 2
        Me.lbArtArbeit.Text = "Art der Arbeit:"
        Me.lbArtArbeit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbZeitraum
        '
        Me.lbZeitraum.AutoSize = True
        Me.lbZeitraum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbZeitraum.Location = New System.Drawing.Point(3, 169)
        Me.lbZeitraum.Name = "lbZeitraum"
        Me.lbZeitraum.Size = New System.Drawing.Size(438, 66)
        Me.lbZeitraum.TabIndex = 3
        Me.lbZeitraum.Text = "Vorgesehener Zeitraum:"
        Me.lbZeitraum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbFirmaDurchfuehrenden
        '
        Me.lbFirmaDurchfuehrenden.AutoSize = True
        Me.lbFirmaDurchfuehrenden.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbFirmaDurchfuehrenden.Location = New System.Drawing.Point(3, 236)
        Me.lbFirmaDurchfuehrenden.Name = "lbFirmaDurchfuehrenden"
        Me.lbFirmaDurchfuehrenden.Size = New System.Drawing.Size(438, 49)
        Me.lbFirmaDurchfuehrenden.TabIndex = 4
        Me.lbFirmaDurchfuehrenden.Text = "Firma des/der Durchführenden:"
        Me.lbFirmaDurchfuehrenden.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbVerantwortlichDurchfuehrenden
        '
        Me.lbVerantwortlichDurchfuehrenden.AutoSize = True
        Me.lbVerantwortlichDurchfuehrenden.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbVerantwortlichDurchfuehrenden.Location = New System.Drawing.Point(3, 286)
        Me.lbVerantwortlichDurchfuehrenden.Name = "lbVerantwortlichDurchfuehrenden"
        Me.lbVerantwortlichDurchfuehrenden.Size = New System.Drawing.Size(438, 58)
        Me.lbVerantwortlichDurchfuehrenden.TabIndex = 5
        Me.lbVerantwortlichDurchfuehrenden.Text = "Name(n) des/der verantwortlichen Durchführenden vor Ort:"
        Me.lbVerantwortlichDurchfuehrenden.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlpArbeitZeitraum
        '
        Me.tlpArbeitZeitraum.ColumnCount = 6
        Me.tlpArbeitsort.SetColumnSpan(Me.tlpArbeitZeitraum, 2)
        Me.tlpArbeitZeitraum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.tlpArbeitZeitraum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 115.0!))
        Me.tlpArbeitZeitraum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.tlpArbeitZeitraum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.tlpArbeitZeitraum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpArbeitZeitraum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 555.0!))
        Me.tlpArbeitZeitraum.Controls.Add(Me.lbArbeitsortBeginnDatumText, 0, 0)
        Me.tlpArbeitZeitraum.Controls.Add(Me.lbArbeitsortEndDatumText, 0, 1)
        Me.tlpArbeitZeitraum.Controls.Add(Me.lbArbeitsortBeginnDatumVon, 2, 0)
        Me.tlpArbeitZeitraum.Controls.Add(Me.lbArbeitsortEndDatumVon, 2, 1)
        Me.tlpArbeitZeitraum.Controls.Add(Me.dtpBeginnDatum, 1, 0)
        Me.tlpArbeitZeitraum.Controls.Add(Me.dtpEndDatum, 1, 1)
        Me.tlpArbeitZeitraum.Controls.Add(Me.lbArbeitsortBeginnDatumBis, 4, 0)
        Me.tlpArbeitZeitraum.Controls.Add(Me.lbArbeitsortEndDatumBis, 4, 1)
        Me.tlpArbeitZeitraum.Controls.Add(Me.dtpBeginnVon, 3, 0)
        Me.tlpArbeitZeitraum.Controls.Add(Me.dtpEndVon, 3, 1)
        Me.tlpArbeitZeitraum.Controls.Add(Me.dtpBeginnBis, 5, 0)
        Me.tlpArbeitZeitraum.Controls.Add(Me.dtpEndBis, 5, 1)
        Me.tlpArbeitZeitraum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpArbeitZeitraum.Location = New System.Drawing.Point(447, 172)
        Me.tlpArbeitZeitraum.Name = "tlpArbeitZeitraum"
        Me.tlpArbeitZeitraum.RowCount = 2
        Me.tlpArbeitZeitraum.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpArbeitZeitraum.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpArbeitZeitraum.Size = New System.Drawing.Size(959, 60)
        Me.tlpArbeitZeitraum.TabIndex = 7
        '
        'lbArbeitsortBeginnDatumText
        '
        Me.lbArbeitsortBeginnDatumText.AutoSize = True
        Me.lbArbeitsortBeginnDatumText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbArbeitsortBeginnDatumText.Location = New System.Drawing.Point(3, 0)
        Me.lbArbeitsortBeginnDatumText.Name = "lbArbeitsortBeginnDatumText"
        Me.lbArbeitsortBeginnDatumText.Size = New System.Drawing.Size(82, 30)
        Me.lbArbeitsortBeginnDatumText.TabIndex = 0
        Me.lbArbeitsortBeginnDatumText.Text = "Beginn am:"
        Me.lbArbeitsortBeginnDatumText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbArbeitsortEndDatumText
        '
        Me.lbArbeitsortEndDatumText.AutoSize = True
        Me.lbArbeitsortEndDatumText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbArbeitsortEndDatumText.Location = New System.Drawing.Point(3, 30)
        Me.lbArbeitsortEndDatumText.Name = "lbArbeitsortEndDatumText"
        Me.lbArbeitsortEndDatumText.Size = New System.Drawing.Size(82, 30)
        Me.lbArbeitsortEndDatumText.TabIndex = 1
        Me.lbArbeitsortEndDatumText.Text = "Ende am:"
        Me.lbArbeitsortEndDatumText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbArbeitsortBeginnDatumVon
        '
        Me.lbArbeitsortBeginnDatumVon.AutoSize = True
        Me.lbArbeitsortBeginnDatumVon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbArbeitsortBeginnDatumVon.Location = New System.Drawing.Point(206, 0)
        Me.lbArbeitsortBeginnDatumVon.Name = "lbArbeitsortBeginnDatumVon"
        Me.lbArbeitsortBeginnDatumVon.Size = New System.Drawing.Size(75, 30)
        Me.lbArbeitsortBeginnDatumVon.TabIndex = 2
        Me.lbArbeitsortBeginnDatumVon.Text = "von:"
        Me.lbArbeitsortBeginnDatumVon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbArbeitsortEndDatumVon
        '
        Me.lbArbeitsortEndDatumVon.AutoSize = True
        Me.lbArbeitsortEndDatumVon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbArbeitsortEndDatumVon.Location = New System.Drawing.Point(206, 30)
        Me.lbArbeitsortEndDatumVon.Name = "lbArbeitsortEndDatumVon"
        Me.lbArbeitsortEndDatumVon.Size = New System.Drawing.Size(75, 30)
        Me.lbArbeitsortEndDatumVon.TabIndex = 3
        Me.lbArbeitsortEndDatumVon.Text = "von:"
        Me.lbArbeitsortEndDatumVon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpBeginnDatum
        '
        Me.dtpBeginnDatum.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.dtpBeginnDatum.Checked = False
        Me.dtpBeginnDatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBeginnDatum.Location = New System.Drawing.Point(91, 5)
        Me.dtpBeginnDatum.Name = "dtpBeginnDatum"
        Me.dtpBeginnDatum.ShowCheckBox = True
        Me.dtpBeginnDatum.Size = New System.Drawing.Size(109, 20)
        Me.dtpBeginnDatum.TabIndex = 16
        '
        'dtpEndDatum
        '
        Me.dtpEndDatum.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.dtpEndDatum.Checked = False
        Me.dtpEndDatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDatum.Location = New System.Drawing.Point(91, 35)
        Me.dtpEndDatum.Name = "dtpEndDatum"
        Me.dtpEndDatum.ShowCheckBox = True
        Me.dtpEndDatum.Size = New System.Drawing.Size(109, 20)
        Me.dtpEndDatum.TabIndex = 29
        '
        'lbArbeitsortBeginnDatumBis
        '
        Me.lbArbeitsortBeginnDatumBis.AutoSize = True
        Me.lbArbeitsortBeginnDatumBis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbArbeitsortBeginnDatumBis.Location = New System.Drawing.Point(377, 0)
        Me.lbArbeitsortBeginnDatumBis.Name = "lbArbeitsortBeginnDatumBis"
        Me.lbArbeitsortBeginnDatumBis.Size = New System.Drawing.Size(25, 30)
        Me.lbArbeitsortBeginnDatumBis.TabIndex = 8
        Me.lbArbeitsortBeginnDatumBis.Text = "bis:"
        Me.lbArbeitsortBeginnDatumBis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbArbeitsortEndDatumBis
        '
        Me.lbArbeitsortEndDatumBis.AutoSize = True
        Me.lbArbeitsortEndDatumBis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbArbeitsortEndDatumBis.Location = New System.Drawing.Point(377, 30)
        Me.lbArbeitsortEndDatumBis.Name = "lbArbeitsortEndDatumBis"
        Me.lbArbeitsortEndDatumBis.Size = New System.Drawing.Size(25, 30)
        Me.lbArbeitsortEndDatumBis.TabIndex = 9
        Me.lbArbeitsortEndDatumBis.Text = "bis:"
        Me.lbArbeitsortEndDatumBis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpBeginnVon
        '
        Me.dtpBeginnVon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.dtpBeginnVon.Checked = False
        Me.dtpBeginnVon.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpBeginnVon.Location = New System.Drawing.Point(287, 5)
        Me.dtpBeginnVon.Name = "dtpBeginnVon"
        Me.dtpBeginnVon.ShowCheckBox = True
        Me.dtpBeginnVon.ShowUpDown = True
        Me.dtpBeginnVon.Size = New System.Drawing.Size(84, 20)
        Me.dtpBeginnVon.TabIndex = 30
        '
        'dtpEndVon
        '
        Me.dtpEndVon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.dtpEndVon.Checked = False
        Me.dtpEndVon.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpEndVon.Location = New System.Drawing.Point(287, 35)
        Me.dtpEndVon.Name = "dtpEndVon"
        Me.dtpEndVon.ShowCheckBox = True
        Me.dtpEndVon.ShowUpDown = True
        Me.dtpEndVon.Size = New System.Drawing.Size(84, 20)
        Me.dtpEndVon.TabIndex = 31
        '
        'dtpBeginnBis
        '
        Me.dtpBeginnBis.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.dtpBeginnBis.Checked = False
        Me.dtpBeginnBis.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpBeginnBis.Location = New System.Drawing.Point(408, 5)
        Me.dtpBeginnBis.Name = "dtpBeginnBis"
        Me.dtpBeginnBis.ShowCheckBox = True
        Me.dtpBeginnBis.ShowUpDown = True
        Me.dtpBeginnBis.Size = New System.Drawing.Size(102, 20)
        Me.dtpBeginnBis.TabIndex = 32
        '
        'dtpEndBis
        '
        Me.dtpEndBis.Checked = False
        Me.dtpEndBis.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpEndBis.Location = New System.Drawing.Point(408, 33)
        Me.dtpEndBis.Name = "dtpEndBis"
        Me.dtpEndBis.ShowCheckBox = True
        Me.dtpEndBis.ShowUpDown = True
        Me.dtpEndBis.Size = New System.Drawing.Size(102, 20)
        Me.dtpEndBis.TabIndex = 33
        '
        'tlpAOABAG
        '
        Me.tlpAOABAG.ColumnCount = 3
        Me.tlpArbeitsort.SetColumnSpan(Me.tlpAOABAG, 3)
        Me.tlpAOABAG.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpAOABAG.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.tlpAOABAG.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 526.0!))
        Me.tlpAOABAG.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpAOABAG.Controls.Add(Me.bAuftraggeber, 2, 2)
        Me.tlpAOABAG.Controls.Add(Me.lbArbeitsort, 0, 0)
        Me.tlpAOABAG.Controls.Add(Me.lbArbeitsbereich, 0, 1)
        Me.tlpAOABAG.Controls.Add(Me.lbAuftraggeber, 0, 2)
        Me.tlpAOABAG.Controls.Add(Me.tbArbeitsort, 1, 0)
        Me.tlpAOABAG.Controls.Add(Me.tbArbeitsbereich, 1, 1)
        Me.tlpAOABAG.Controls.Add(Me.tbAuftraggeber, 1, 2)
        Me.tlpAOABAG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAOABAG.Location = New System.Drawing.Point(3, 3)
        Me.tlpAOABAG.Name = "tlpAOABAG"
        Me.tlpAOABAG.RowCount = 3
        Me.tlpAOABAG.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpAOABAG.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpAOABAG.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpAOABAG.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpAOABAG.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpAOABAG.Size = New System.Drawing.Size(1403, 98)
        Me.tlpAOABAG.TabIndex = 10
        '
        'bAuftraggeber
        '
        Me.bAuftraggeber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.bAuftraggeber.AutoSize = True
        Me.bAuftraggeber.BackgroundImage = CType(resources.GetObject("bAuftraggeber.BackgroundImage"), System.Drawing.Image)
        Me.bAuftraggeber.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bAuftraggeber.FlatAppearance.BorderSize = 0
        Me.bAuftraggeber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bAuftraggeber.ImageKey = "(Keine)"
        Me.bAuftraggeber.Location = New System.Drawing.Point(879, 72)
        Me.bAuftraggeber.MinimumSize = New System.Drawing.Size(21, 17)
        Me.bAuftraggeber.Name = "bAuftraggeber"
        Me.bAuftraggeber.Size = New System.Drawing.Size(21, 17)
        Me.bAuftraggeber.TabIndex = 30
        Me.bAuftraggeber.UseVisualStyleBackColor = True
        '
        'lbArbeitsort
        '
        Me.lbArbeitsort.AutoSize = True
        Me.lbArbeitsort.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbArbeitsort.Location = New System.Drawing.Point(3, 0)
        Me.lbArbeitsort.Name = "lbArbeitsort"
        Me.lbArbeitsort.Size = New System.Drawing.Size(169, 32)
        Me.lbArbeitsort.TabIndex = 0
        Me.lbArbeitsort.Text = "ARBEITSORT:"
        Me.lbArbeitsort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbArbeitsbereich
        '
        Me.lbArbeitsbereich.AutoSize = True
        Me.lbArbeitsbereich.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbArbeitsbereich.Location = New System.Drawing.Point(3, 32)
        Me.lbArbeitsbereich.Name = "lbArbeitsbereich"
        Me.lbArbeitsbereich.Size = New System.Drawing.Size(169, 32)
        Me.lbArbeitsbereich.TabIndex = 1
        Me.lbArbeitsbereich.Text = "ARBEITSBEREICH:"
        Me.lbArbeitsbereich.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbAuftraggeber
        '
        Me.lbAuftraggeber.AutoSize = True
        Me.lbAuftraggeber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbAuftraggeber.Location = New System.Drawing.Point(3, 64)
        Me.lbAuftraggeber.Name = "lbAuftraggeber"
        Me.lbAuftraggeber.Size = New System.Drawing.Size(169, 34)
        Me.lbAuftraggeber.TabIndex = 2
        Me.lbAuftraggeber.Text = "AUFTRAGGEBER:"
        Me.lbAuftraggeber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbArbeitsort
        '
        Me.tbArbeitsort.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbArbeitsort.Location = New System.Drawing.Point(178, 6)
        Me.tbArbeitsort.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.tbArbeitsort.Name = "tbArbeitsort"
        Me.tbArbeitsort.Size = New System.Drawing.Size(695, 20)
        Me.tbArbeitsort.TabIndex = 3
        '
        'tbArbeitsbereich
        '
        Me.tbArbeitsbereich.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbArbeitsbereich.Location = New System.Drawing.Point(178, 38)
        Me.tbArbeitsbereich.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.tbArbeitsbereich.Name = "tbArbeitsbereich"
        Me.tbArbeitsbereich.Size = New System.Drawing.Size(695, 20)
        Me.tbArbeitsbereich.TabIndex = 4
        '
        'tbAuftraggeber
        '
        Me.tbAuftraggeber.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbAuftraggeber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbAuftraggeber.Location = New System.Drawing.Point(178, 70)
        Me.tbAuftraggeber.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.tbAuftraggeber.Name = "tbAuftraggeber"
        Me.tbAuftraggeber.ReadOnly = True
        Me.tbAuftraggeber.Size = New System.Drawing.Size(695, 20)
        Me.tbAuftraggeber.TabIndex = 5
        '
        'bFirmaDurchfuehrende
        '
        Me.bFirmaDurchfuehrende.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.bFirmaDurchfuehrende.AutoSize = True
        Me.bFirmaDurchfuehrende.BackgroundImage = CType(resources.GetObject("bFirmaDurchfuehrende.BackgroundImage"), System.Drawing.Image)
        Me.bFirmaDurchfuehrende.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bFirmaDurchfuehrende.FlatAppearance.BorderSize = 0
        Me.bFirmaDurchfuehrende.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bFirmaDurchfuehrende.ImageKey = "(Keine)"
        Me.bFirmaDurchfuehrende.Location = New System.Drawing.Point(1273, 252)
        Me.bFirmaDurchfuehrende.MinimumSize = New System.Drawing.Size(21, 17)
        Me.bFirmaDurchfuehrende.Name = "bFirmaDurchfuehrende"
        Me.bFirmaDurchfuehrende.Size = New System.Drawing.Size(21, 17)
        Me.bFirmaDurchfuehrende.TabIndex = 31
        Me.bFirmaDurchfuehrende.UseVisualStyleBackColor = True
        '
        'bNameDurchfuehrende
        '
        Me.bNameDurchfuehrende.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.bNameDurchfuehrende.AutoSize = True
        Me.bNameDurchfuehrende.BackgroundImage = CType(resources.GetObject("bNameDurchfuehrende.BackgroundImage"), System.Drawing.Image)
        Me.bNameDurchfuehrende.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bNameDurchfuehrende.FlatAppearance.BorderSize = 0
        Me.bNameDurchfuehrende.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bNameDurchfuehrende.ImageKey = "(Keine)"
        Me.bNameDurchfuehrende.Location = New System.Drawing.Point(1273, 306)
        Me.bNameDurchfuehrende.MinimumSize = New System.Drawing.Size(21, 17)
        Me.bNameDurchfuehrende.Name = "bNameDurchfuehrende"
        Me.bNameDurchfuehrende.Size = New System.Drawing.Size(21, 17)
        Me.bNameDurchfuehrende.TabIndex = 32
        Me.bNameDurchfuehrende.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.tlpArbeitsort.SetColumnSpan(Me.TableLayoutPanel1, 2)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 326.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 633.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(447, 108)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(959, 57)
        Me.TableLayoutPanel1.TabIndex = 33
        '
        'GroupBox1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.GroupBox1, 2)
        Me.GroupBox1.Controls.Add(Me.tbArtTaetigkeit)
        Me.GroupBox1.Controls.Add(Me.rbFolienschrumpfen)
        Me.GroupBox1.Controls.Add(Me.rbTrennschleifen)
        Me.GroupBox1.Controls.Add(Me.rbSchneiden)
        Me.GroupBox1.Controls.Add(Me.rbFlammloeten)
        Me.GroupBox1.Controls.Add(Me.rbTaetigkeit)
        Me.GroupBox1.Controls.Add(Me.rbSchweissen)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(6)
        Me.TableLayoutPanel1.SetRowSpan(Me.GroupBox1, 2)
        Me.GroupBox1.Size = New System.Drawing.Size(959, 57)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'tbArtTaetigkeit
        '
        Me.tbArtTaetigkeit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbArtTaetigkeit.Location = New System.Drawing.Point(330, 31)
        Me.tbArtTaetigkeit.Name = "tbArtTaetigkeit"
        Me.tbArtTaetigkeit.Size = New System.Drawing.Size(261, 20)
        Me.tbArtTaetigkeit.TabIndex = 8
        Me.tbArtTaetigkeit.Visible = False
        '
        'rbFolienschrumpfen
        '
        Me.rbFolienschrumpfen.AutoSize = True
        Me.rbFolienschrumpfen.Location = New System.Drawing.Point(141, 33)
        Me.rbFolienschrumpfen.Name = "rbFolienschrumpfen"
        Me.rbFolienschrumpfen.Size = New System.Drawing.Size(108, 17)
        Me.rbFolienschrumpfen.TabIndex = 5
        Me.rbFolienschrumpfen.TabStop = True
        Me.rbFolienschrumpfen.Text = "Folienschrumpfen"
        Me.rbFolienschrumpfen.UseVisualStyleBackColor = True
        '
        'rbTrennschleifen
        '
        Me.rbTrennschleifen.AutoSize = True
        Me.rbTrennschleifen.Location = New System.Drawing.Point(141, 12)
        Me.rbTrennschleifen.Name = "rbTrennschleifen"
        Me.rbTrennschleifen.Size = New System.Drawing.Size(95, 17)
        Me.rbTrennschleifen.TabIndex = 4
        Me.rbTrennschleifen.TabStop = True
        Me.rbTrennschleifen.Text = "Trennschleifen"
        Me.rbTrennschleifen.UseVisualStyleBackColor = True
        '
        'rbSchneiden
        '
        Me.rbSchneiden.AutoSize = True
        Me.rbSchneiden.Location = New System.Drawing.Point(255, 12)
        Me.rbSchneiden.Name = "rbSchneiden"
        Me.rbSchneiden.Size = New System.Drawing.Size(76, 17)
        Me.rbSchneiden.TabIndex = 3
        Me.rbSchneiden.TabStop = True
        Me.rbSchneiden.Text = "Schneiden"
        Me.rbSchneiden.UseVisualStyleBackColor = True
        '
        'rbFlammloeten
        '
        Me.rbFlammloeten.AutoSize = True
        Me.rbFlammloeten.Location = New System.Drawing.Point(10, 33)
        Me.rbFlammloeten.Name = "rbFlammloeten"
        Me.rbFlammloeten.Size = New System.Drawing.Size(125, 17)
        Me.rbFlammloeten.TabIndex = 2
        Me.rbFlammloeten.TabStop = True
        Me.rbFlammloeten.Text = "Flammlöten/Flämmen"
        Me.rbFlammloeten.UseVisualStyleBackColor = True
        '
        'rbTaetigkeit
        '
        Me.rbTaetigkeit.AutoSize = True
        Me.rbTaetigkeit.Location = New System.Drawing.Point(255, 33)
        Me.rbTaetigkeit.Name = "rbTaetigkeit"
        Me.rbTaetigkeit.Size = New System.Drawing.Size(69, 17)
        Me.rbTaetigkeit.TabIndex = 1
        Me.rbTaetigkeit.TabStop = True
        Me.rbTaetigkeit.Text = "Tätigkeit:"
        Me.rbTaetigkeit.UseVisualStyleBackColor = True
        '
        'rbSchweissen
        '
        Me.rbSchweissen.AutoSize = True
        Me.rbSchweissen.Checked = True
        Me.rbSchweissen.Location = New System.Drawing.Point(10, 12)
        Me.rbSchweissen.Name = "rbSchweissen"
        Me.rbSchweissen.Size = New System.Drawing.Size(78, 17)
        Me.rbSchweissen.TabIndex = 0
        Me.rbSchweissen.TabStop = True
        Me.rbSchweissen.Text = "Schweißen"
        Me.rbSchweissen.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.tbFirmaDurchfuehrenden, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.tbFirmaDurchfuehrendenEigen, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(447, 239)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(820, 43)
        Me.TableLayoutPanel3.TabIndex = 34
        '
        'tbFirmaDurchfuehrenden
        '
        Me.tbFirmaDurchfuehrenden.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbFirmaDurchfuehrenden.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbFirmaDurchfuehrenden.Location = New System.Drawing.Point(3, 3)
        Me.tbFirmaDurchfuehrenden.Name = "tbFirmaDurchfuehrenden"
        Me.tbFirmaDurchfuehrenden.ReadOnly = True
        Me.tbFirmaDurchfuehrenden.Size = New System.Drawing.Size(814, 20)
        Me.tbFirmaDurchfuehrenden.TabIndex = 9
        '
        'tbFirmaDurchfuehrendenEigen
        '
        Me.tbFirmaDurchfuehrendenEigen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbFirmaDurchfuehrendenEigen.Location = New System.Drawing.Point(3, 24)
        Me.tbFirmaDurchfuehrendenEigen.Name = "tbFirmaDurchfuehrendenEigen"
        Me.tbFirmaDurchfuehrendenEigen.Size = New System.Drawing.Size(814, 20)
        Me.tbFirmaDurchfuehrendenEigen.TabIndex = 10
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.tbDurchfuehrender, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.tbDurchfuehrenderEigen, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(447, 289)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(820, 52)
        Me.TableLayoutPanel4.TabIndex = 35
        '
        'tbDurchfuehrender
        '
        Me.tbDurchfuehrender.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbDurchfuehrender.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDurchfuehrender.Location = New System.Drawing.Point(3, 3)
        Me.tbDurchfuehrender.Name = "tbDurchfuehrender"
        Me.tbDurchfuehrender.ReadOnly = True
        Me.tbDurchfuehrender.Size = New System.Drawing.Size(814, 20)
        Me.tbDurchfuehrender.TabIndex = 10
        '
        'tbDurchfuehrenderEigen
        '
        Me.tbDurchfuehrenderEigen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDurchfuehrenderEigen.Location = New System.Drawing.Point(3, 29)
        Me.tbDurchfuehrenderEigen.Name = "tbDurchfuehrenderEigen"
        Me.tbDurchfuehrenderEigen.Size = New System.Drawing.Size(814, 20)
        Me.tbDurchfuehrenderEigen.TabIndex = 11
        '
        'tlpBrandrisiko
        '
        Me.tlpBrandrisiko.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.tlpBrandrisiko.ColumnCount = 5
        Me.tlpBrandrisiko.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.95082!))
        Me.tlpBrandrisiko.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 77.04918!))
        Me.tlpBrandrisiko.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.tlpBrandrisiko.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 271.0!))
        Me.tlpBrandrisiko.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.tlpBrandrisiko.Controls.Add(Me.pbMassnahmen, 0, 8)
        Me.tlpBrandrisiko.Controls.Add(Me.Panel2, 1, 8)
        Me.tlpBrandrisiko.Controls.Add(Me.lbBrandrisiko, 0, 0)
        Me.tlpBrandrisiko.Controls.Add(Me.tlpCheckBrandrisiko, 0, 2)
        Me.tlpBrandrisiko.Controls.Add(Me.lbBrandschutzmassnahmen, 0, 6)
        Me.tlpBrandrisiko.Controls.Add(Me.Label7, 0, 4)
        Me.tlpBrandrisiko.Controls.Add(Me.Label8, 2, 4)
        Me.tlpBrandrisiko.Controls.Add(Me.tbBrandrisikoName, 3, 4)
        Me.tlpBrandrisiko.Controls.Add(Me.bBrandrisikoName, 4, 4)
        Me.tlpBrandrisiko.Controls.Add(Me.TableLayoutPanel2, 1, 4)
        Me.tlpBrandrisiko.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBrandrisiko.Location = New System.Drawing.Point(3, 403)
        Me.tlpBrandrisiko.Name = "tlpBrandrisiko"
        Me.tlpBrandrisiko.RowCount = 9
        Me.tlpBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 6.476684!))
        Me.tlpBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlpBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 27.72021!))
        Me.tlpBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlpBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.58031!))
        Me.tlpBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlpBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.80829!))
        Me.tlpBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlpBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.15544!))
        Me.tlpBrandrisiko.Size = New System.Drawing.Size(1409, 394)
        Me.tlpBrandrisiko.TabIndex = 2
        '
        'pbMassnahmen
        '
        Me.pbMassnahmen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbMassnahmen.Image = CType(resources.GetObject("pbMassnahmen.Image"), System.Drawing.Image)
        Me.pbMassnahmen.Location = New System.Drawing.Point(203, 240)
        Me.pbMassnahmen.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.pbMassnahmen.Name = "pbMassnahmen"
        Me.pbMassnahmen.Size = New System.Drawing.Size(23, 17)
        Me.pbMassnahmen.TabIndex = 38
        Me.pbMassnahmen.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dgMassnahmen)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(232, 238)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(762, 153)
        Me.Panel2.TabIndex = 36
        '
        'dgMassnahmen
        '
        Me.dgMassnahmen.AllowUserToAddRows = False
        Me.dgMassnahmen.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Cornsilk
        Me.dgMassnahmen.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgMassnahmen.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgMassnahmen.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.dgMassnahmen.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgMassnahmen.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgMassnahmen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMassnahmen.ContextMenuStrip = Me.cmsMassnahmen
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgMassnahmen.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgMassnahmen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgMassnahmen.EnableHeadersVisualStyles = False
        Me.dgMassnahmen.Location = New System.Drawing.Point(0, 0)
        Me.dgMassnahmen.Margin = New System.Windows.Forms.Padding(0)
        Me.dgMassnahmen.MultiSelect = False
        Me.dgMassnahmen.Name = "dgMassnahmen"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgMassnahmen.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgMassnahmen.RowHeadersWidth = 25
        Me.dgMassnahmen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgMassnahmen.ShowEditingIcon = False
        Me.dgMassnahmen.Size = New System.Drawing.Size(762, 153)
        Me.dgMassnahmen.TabIndex = 25
        '
        'cmsMassnahmen
        '
        Me.cmsMassnahmen.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.cmsMassnahmen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsMassnahmenComboBox, Me.cmsMassnahmeAdd})
        Me.cmsMassnahmen.Name = "cmsNachkontrolle"
        Me.cmsMassnahmen.Size = New System.Drawing.Size(369, 61)
        '
        'cmsMassnahmenComboBox
        '
        Me.cmsMassnahmenComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmsMassnahmenComboBox.MaxDropDownItems = 100
        Me.cmsMassnahmenComboBox.Name = "cmsMassnahmenComboBox"
        Me.cmsMassnahmenComboBox.Size = New System.Drawing.Size(300, 23)
        Me.cmsMassnahmenComboBox.Sorted = True
        '
        'cmsMassnahmeAdd
        '
        Me.cmsMassnahmeAdd.Image = Global.GarlaRen.My.Resources.Resources.add
        Me.cmsMassnahmeAdd.Name = "cmsMassnahmeAdd"
        Me.cmsMassnahmeAdd.Size = New System.Drawing.Size(368, 30)
        Me.cmsMassnahmeAdd.Text = "Eintrag hinzufügen"
        '
        'lbBrandrisiko
        '
        Me.lbBrandrisiko.AutoSize = True
        Me.tlpBrandrisiko.SetColumnSpan(Me.lbBrandrisiko, 4)
        Me.lbBrandrisiko.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbBrandrisiko.Location = New System.Drawing.Point(3, 0)
        Me.lbBrandrisiko.Name = "lbBrandrisiko"
        Me.lbBrandrisiko.Size = New System.Drawing.Size(1311, 25)
        Me.lbBrandrisiko.TabIndex = 0
        Me.lbBrandrisiko.Text = "BRANDRISIKO und Maßnahmen zur Beaufsichtigung (gemäß TRVB 119 O)"
        Me.lbBrandrisiko.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlpCheckBrandrisiko
        '
        Me.tlpCheckBrandrisiko.ColumnCount = 3
        Me.tlpBrandrisiko.SetColumnSpan(Me.tlpCheckBrandrisiko, 4)
        Me.tlpCheckBrandrisiko.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.30769!))
        Me.tlpCheckBrandrisiko.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.69231!))
        Me.tlpCheckBrandrisiko.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.tlpCheckBrandrisiko.Controls.Add(Me.GroupBox2, 0, 0)
        Me.tlpCheckBrandrisiko.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpCheckBrandrisiko.Location = New System.Drawing.Point(3, 29)
        Me.tlpCheckBrandrisiko.Name = "tlpCheckBrandrisiko"
        Me.tlpCheckBrandrisiko.RowCount = 3
        Me.tlpCheckBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpCheckBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpCheckBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpCheckBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpCheckBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpCheckBrandrisiko.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpCheckBrandrisiko.Size = New System.Drawing.Size(1311, 102)
        Me.tlpCheckBrandrisiko.TabIndex = 1
        '
        'GroupBox2
        '
        Me.tlpCheckBrandrisiko.SetColumnSpan(Me.GroupBox2, 2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.rbKeinRisiko)
        Me.GroupBox2.Controls.Add(Me.lbHohesBrandrisiko)
        Me.GroupBox2.Controls.Add(Me.lbMittleresBrandrisiko)
        Me.GroupBox2.Controls.Add(Me.lbGeringesBrandrisiko)
        Me.GroupBox2.Controls.Add(Me.rbHohesRisiko)
        Me.GroupBox2.Controls.Add(Me.rbMittleresRisiko)
        Me.GroupBox2.Controls.Add(Me.rbGeringesRisiko)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(6)
        Me.tlpCheckBrandrisiko.SetRowSpan(Me.GroupBox2, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(720, 101)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(122, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Aufsicht: Nicht erforderlich"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbKeinRisiko
        '
        Me.rbKeinRisiko.AutoSize = True
        Me.rbKeinRisiko.Checked = True
        Me.rbKeinRisiko.Location = New System.Drawing.Point(6, 12)
        Me.rbKeinRisiko.Name = "rbKeinRisiko"
        Me.rbKeinRisiko.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.rbKeinRisiko.Size = New System.Drawing.Size(78, 18)
        Me.rbKeinRisiko.TabIndex = 6
        Me.rbKeinRisiko.TabStop = True
        Me.rbKeinRisiko.Text = "Kein Risiko"
        Me.rbKeinRisiko.UseVisualStyleBackColor = True
        '
        'lbHohesBrandrisiko
        '
        Me.lbHohesBrandrisiko.AutoSize = True
        Me.lbHohesBrandrisiko.Location = New System.Drawing.Point(122, 77)
        Me.lbHohesBrandrisiko.Name = "lbHohesBrandrisiko"
        Me.lbHohesBrandrisiko.Size = New System.Drawing.Size(155, 13)
        Me.lbHohesBrandrisiko.TabIndex = 5
        Me.lbHohesBrandrisiko.Text = "Aufsicht: zuständige Feuerwehr"
        Me.lbHohesBrandrisiko.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbMittleresBrandrisiko
        '
        Me.lbMittleresBrandrisiko.AutoSize = True
        Me.lbMittleresBrandrisiko.Location = New System.Drawing.Point(122, 53)
        Me.lbMittleresBrandrisiko.Name = "lbMittleresBrandrisiko"
        Me.lbMittleresBrandrisiko.Size = New System.Drawing.Size(381, 13)
        Me.lbMittleresBrandrisiko.TabIndex = 4
        Me.lbMittleresBrandrisiko.Text = "Aufsicht: geeignete Brandsicherheitswache (z.B. Ausbildung gemäß TRVB 104)"
        Me.lbMittleresBrandrisiko.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbGeringesBrandrisiko
        '
        Me.lbGeringesBrandrisiko.AutoSize = True
        Me.lbGeringesBrandrisiko.Location = New System.Drawing.Point(122, 33)
        Me.lbGeringesBrandrisiko.Name = "lbGeringesBrandrisiko"
        Me.lbGeringesBrandrisiko.Size = New System.Drawing.Size(222, 13)
        Me.lbGeringesBrandrisiko.TabIndex = 3
        Me.lbGeringesBrandrisiko.Text = "Aufsicht: ein Überwachungsorgan (z.B. BSW)"
        Me.lbGeringesBrandrisiko.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbHohesRisiko
        '
        Me.rbHohesRisiko.AutoSize = True
        Me.rbHohesRisiko.Location = New System.Drawing.Point(6, 74)
        Me.rbHohesRisiko.Name = "rbHohesRisiko"
        Me.rbHohesRisiko.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.rbHohesRisiko.Size = New System.Drawing.Size(88, 18)
        Me.rbHohesRisiko.TabIndex = 2
        Me.rbHohesRisiko.Text = "Hohes Risiko"
        Me.rbHohesRisiko.UseVisualStyleBackColor = True
        '
        'rbMittleresRisiko
        '
        Me.rbMittleresRisiko.AutoSize = True
        Me.rbMittleresRisiko.Location = New System.Drawing.Point(6, 53)
        Me.rbMittleresRisiko.Name = "rbMittleresRisiko"
        Me.rbMittleresRisiko.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.rbMittleresRisiko.Size = New System.Drawing.Size(96, 18)
        Me.rbMittleresRisiko.TabIndex = 1
        Me.rbMittleresRisiko.Text = "Mittleres Risiko"
        Me.rbMittleresRisiko.UseVisualStyleBackColor = True
        '
        'rbGeringesRisiko
        '
        Me.rbGeringesRisiko.AutoSize = True
        Me.rbGeringesRisiko.Location = New System.Drawing.Point(6, 31)
        Me.rbGeringesRisiko.Name = "rbGeringesRisiko"
        Me.rbGeringesRisiko.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.rbGeringesRisiko.Size = New System.Drawing.Size(99, 18)
        Me.rbGeringesRisiko.TabIndex = 0
        Me.rbGeringesRisiko.Text = "Geringes Risiko"
        Me.rbGeringesRisiko.UseVisualStyleBackColor = True
        '
        'lbBrandschutzmassnahmen
        '
        Me.lbBrandschutzmassnahmen.AutoSize = True
        Me.tlpBrandrisiko.SetColumnSpan(Me.lbBrandschutzmassnahmen, 4)
        Me.lbBrandschutzmassnahmen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbBrandschutzmassnahmen.Location = New System.Drawing.Point(3, 200)
        Me.lbBrandschutzmassnahmen.Name = "lbBrandschutzmassnahmen"
        Me.lbBrandschutzmassnahmen.Size = New System.Drawing.Size(1311, 34)
        Me.lbBrandschutzmassnahmen.TabIndex = 2
        Me.lbBrandschutzmassnahmen.Text = "Brandschutzmaßnahmen vor Beginn der Arbeiten:"
        Me.lbBrandschutzmassnahmen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(3, 135)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(223, 64)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Brandsicherheitswache:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(1000, 135)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 64)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Name:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbBrandrisikoName
        '
        Me.tbBrandrisikoName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbBrandrisikoName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbBrandrisikoName.Location = New System.Drawing.Point(1049, 157)
        Me.tbBrandrisikoName.Name = "tbBrandrisikoName"
        Me.tbBrandrisikoName.ReadOnly = True
        Me.tbBrandrisikoName.Size = New System.Drawing.Size(265, 20)
        Me.tbBrandrisikoName.TabIndex = 7
        '
        'bBrandrisikoName
        '
        Me.bBrandrisikoName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.bBrandrisikoName.AutoSize = True
        Me.bBrandrisikoName.BackgroundImage = CType(resources.GetObject("bBrandrisikoName.BackgroundImage"), System.Drawing.Image)
        Me.bBrandrisikoName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bBrandrisikoName.FlatAppearance.BorderSize = 0
        Me.bBrandrisikoName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bBrandrisikoName.ImageKey = "(Keine)"
        Me.bBrandrisikoName.Location = New System.Drawing.Point(1320, 158)
        Me.bBrandrisikoName.MinimumSize = New System.Drawing.Size(21, 17)
        Me.bBrandrisikoName.Name = "bBrandrisikoName"
        Me.bBrandrisikoName.Size = New System.Drawing.Size(21, 17)
        Me.bBrandrisikoName.TabIndex = 33
        Me.bBrandrisikoName.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox4, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(232, 138)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(762, 58)
        Me.TableLayoutPanel2.TabIndex = 34
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbKeineBrandWache)
        Me.GroupBox3.Controls.Add(Me.rbFeuerwehr)
        Me.GroupBox3.Controls.Add(Me.rbBetrieb)
        Me.GroupBox3.Controls.Add(Me.rbArbeitsgruppe)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(762, 29)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'rbKeineBrandWache
        '
        Me.rbKeineBrandWache.AutoSize = True
        Me.rbKeineBrandWache.Location = New System.Drawing.Point(393, 9)
        Me.rbKeineBrandWache.Name = "rbKeineBrandWache"
        Me.rbKeineBrandWache.Size = New System.Drawing.Size(164, 17)
        Me.rbKeineBrandWache.TabIndex = 3
        Me.rbKeineBrandWache.TabStop = True
        Me.rbKeineBrandWache.Text = "keine Brandsicherheitswache"
        Me.rbKeineBrandWache.UseVisualStyleBackColor = True
        '
        'rbFeuerwehr
        '
        Me.rbFeuerwehr.AutoSize = True
        Me.rbFeuerwehr.Location = New System.Drawing.Point(262, 9)
        Me.rbFeuerwehr.Name = "rbFeuerwehr"
        Me.rbFeuerwehr.Size = New System.Drawing.Size(110, 17)
        Me.rbFeuerwehr.TabIndex = 2
        Me.rbFeuerwehr.TabStop = True
        Me.rbFeuerwehr.Text = "Betriebsfeuerwehr"
        Me.rbFeuerwehr.UseVisualStyleBackColor = True
        '
        'rbBetrieb
        '
        Me.rbBetrieb.AutoSize = True
        Me.rbBetrieb.Location = New System.Drawing.Point(131, 9)
        Me.rbBetrieb.Name = "rbBetrieb"
        Me.rbBetrieb.Size = New System.Drawing.Size(58, 17)
        Me.rbBetrieb.TabIndex = 1
        Me.rbBetrieb.TabStop = True
        Me.rbBetrieb.Text = "Betrieb"
        Me.rbBetrieb.UseVisualStyleBackColor = True
        '
        'rbArbeitsgruppe
        '
        Me.rbArbeitsgruppe.AutoSize = True
        Me.rbArbeitsgruppe.Checked = True
        Me.rbArbeitsgruppe.Location = New System.Drawing.Point(6, 9)
        Me.rbArbeitsgruppe.Name = "rbArbeitsgruppe"
        Me.rbArbeitsgruppe.Size = New System.Drawing.Size(90, 17)
        Me.rbArbeitsgruppe.TabIndex = 0
        Me.rbArbeitsgruppe.TabStop = True
        Me.rbArbeitsgruppe.Text = "Arbeitsgruppe"
        Me.rbArbeitsgruppe.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbNichtZeitweise)
        Me.GroupBox4.Controls.Add(Me.rbZeitweiseAnwesend)
        Me.GroupBox4.Controls.Add(Me.rbStaendigAnwesend)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(0, 29)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(762, 29)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        '
        'rbNichtZeitweise
        '
        Me.rbNichtZeitweise.AutoSize = True
        Me.rbNichtZeitweise.Location = New System.Drawing.Point(262, 9)
        Me.rbNichtZeitweise.Name = "rbNichtZeitweise"
        Me.rbNichtZeitweise.Size = New System.Drawing.Size(100, 17)
        Me.rbNichtZeitweise.TabIndex = 2
        Me.rbNichtZeitweise.TabStop = True
        Me.rbNichtZeitweise.Text = "nicht anwesend"
        Me.rbNichtZeitweise.UseVisualStyleBackColor = True
        '
        'rbZeitweiseAnwesend
        '
        Me.rbZeitweiseAnwesend.AutoSize = True
        Me.rbZeitweiseAnwesend.Location = New System.Drawing.Point(130, 9)
        Me.rbZeitweiseAnwesend.Name = "rbZeitweiseAnwesend"
        Me.rbZeitweiseAnwesend.Size = New System.Drawing.Size(120, 17)
        Me.rbZeitweiseAnwesend.TabIndex = 1
        Me.rbZeitweiseAnwesend.TabStop = True
        Me.rbZeitweiseAnwesend.Text = "zeitweise anwesend"
        Me.rbZeitweiseAnwesend.UseVisualStyleBackColor = True
        '
        'rbStaendigAnwesend
        '
        Me.rbStaendigAnwesend.AutoSize = True
        Me.rbStaendigAnwesend.Checked = True
        Me.rbStaendigAnwesend.Location = New System.Drawing.Point(6, 9)
        Me.rbStaendigAnwesend.Name = "rbStaendigAnwesend"
        Me.rbStaendigAnwesend.Size = New System.Drawing.Size(111, 17)
        Me.rbStaendigAnwesend.TabIndex = 0
        Me.rbStaendigAnwesend.TabStop = True
        Me.rbStaendigAnwesend.Text = "ständig anwesend"
        Me.rbStaendigAnwesend.UseVisualStyleBackColor = True
        '
        'tlpFreigabe
        '
        Me.tlpFreigabe.BackColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.tlpFreigabe.ColumnCount = 2
        Me.tlpFreigabe.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpFreigabe.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.tlpFreigabe.Controls.Add(Me.lbFreigabe, 0, 0)
        Me.tlpFreigabe.Controls.Add(Me.lbFreigabeHinweis, 1, 0)
        Me.tlpFreigabe.Controls.Add(Me.tlpFreigabeText, 1, 1)
        Me.tlpFreigabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFreigabe.Location = New System.Drawing.Point(3, 823)
        Me.tlpFreigabe.Name = "tlpFreigabe"
        Me.tlpFreigabe.RowCount = 2
        Me.tlpFreigabe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpFreigabe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 87.5!))
        Me.tlpFreigabe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFreigabe.Size = New System.Drawing.Size(1409, 281)
        Me.tlpFreigabe.TabIndex = 3
        '
        'lbFreigabe
        '
        Me.lbFreigabe.AutoSize = True
        Me.lbFreigabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbFreigabe.Location = New System.Drawing.Point(3, 0)
        Me.lbFreigabe.Name = "lbFreigabe"
        Me.lbFreigabe.Size = New System.Drawing.Size(275, 35)
        Me.lbFreigabe.TabIndex = 0
        Me.lbFreigabe.Text = "FREIGABE"
        Me.lbFreigabe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbFreigabeHinweis
        '
        Me.lbFreigabeHinweis.AutoSize = True
        Me.lbFreigabeHinweis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbFreigabeHinweis.ForeColor = System.Drawing.Color.Red
        Me.lbFreigabeHinweis.Location = New System.Drawing.Point(284, 0)
        Me.lbFreigabeHinweis.Name = "lbFreigabeHinweis"
        Me.lbFreigabeHinweis.Size = New System.Drawing.Size(1122, 35)
        Me.lbFreigabeHinweis.TabIndex = 1
        Me.lbFreigabeHinweis.Text = "Achtung! Die Freigabe ist im Zuge einer Besichtigung vor Ort zu erteilen."
        Me.lbFreigabeHinweis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlpFreigabeText
        '
        Me.tlpFreigabeText.ColumnCount = 2
        Me.tlpFreigabeText.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFreigabeText.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFreigabeText.Controls.Add(Me.tlpFreigabeNameTeleDatum, 0, 1)
        Me.tlpFreigabeText.Controls.Add(Me.tlpFreigabeGiltBis, 0, 0)
        Me.tlpFreigabeText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFreigabeText.Location = New System.Drawing.Point(284, 38)
        Me.tlpFreigabeText.Name = "tlpFreigabeText"
        Me.tlpFreigabeText.RowCount = 2
        Me.tlpFreigabeText.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 86.66666!))
        Me.tlpFreigabeText.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 13.33333!))
        Me.tlpFreigabeText.Size = New System.Drawing.Size(1122, 240)
        Me.tlpFreigabeText.TabIndex = 2
        '
        'tlpFreigabeNameTeleDatum
        '
        Me.tlpFreigabeNameTeleDatum.ColumnCount = 5
        Me.tlpFreigabeText.SetColumnSpan(Me.tlpFreigabeNameTeleDatum, 2)
        Me.tlpFreigabeNameTeleDatum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 63.0!))
        Me.tlpFreigabeNameTeleDatum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 235.0!))
        Me.tlpFreigabeNameTeleDatum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpFreigabeNameTeleDatum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.tlpFreigabeNameTeleDatum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 679.0!))
        Me.tlpFreigabeNameTeleDatum.Controls.Add(Me.lbFreigabeName, 0, 0)
        Me.tlpFreigabeNameTeleDatum.Controls.Add(Me.tbFreigabeName, 1, 0)
        Me.tlpFreigabeNameTeleDatum.Controls.Add(Me.tbTelefonnummer, 4, 0)
        Me.tlpFreigabeNameTeleDatum.Controls.Add(Me.lbFreigabeTelefonnummer, 3, 0)
        Me.tlpFreigabeNameTeleDatum.Controls.Add(Me.bFreigabeName, 2, 0)
        Me.tlpFreigabeNameTeleDatum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFreigabeNameTeleDatum.Location = New System.Drawing.Point(3, 211)
        Me.tlpFreigabeNameTeleDatum.Name = "tlpFreigabeNameTeleDatum"
        Me.tlpFreigabeNameTeleDatum.RowCount = 1
        Me.tlpFreigabeNameTeleDatum.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFreigabeNameTeleDatum.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFreigabeNameTeleDatum.Size = New System.Drawing.Size(1116, 26)
        Me.tlpFreigabeNameTeleDatum.TabIndex = 2
        '
        'lbFreigabeName
        '
        Me.lbFreigabeName.AutoSize = True
        Me.lbFreigabeName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbFreigabeName.Location = New System.Drawing.Point(3, 0)
        Me.lbFreigabeName.Name = "lbFreigabeName"
        Me.lbFreigabeName.Size = New System.Drawing.Size(57, 26)
        Me.lbFreigabeName.TabIndex = 0
        Me.lbFreigabeName.Text = "Name:"
        Me.lbFreigabeName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbFreigabeName
        '
        Me.tbFreigabeName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbFreigabeName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbFreigabeName.Location = New System.Drawing.Point(66, 3)
        Me.tbFreigabeName.Name = "tbFreigabeName"
        Me.tbFreigabeName.ReadOnly = True
        Me.tbFreigabeName.Size = New System.Drawing.Size(229, 20)
        Me.tbFreigabeName.TabIndex = 4
        '
        'tbTelefonnummer
        '
        Me.tbTelefonnummer.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbTelefonnummer.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbTelefonnummer.Location = New System.Drawing.Point(443, 3)
        Me.tbTelefonnummer.Name = "tbTelefonnummer"
        Me.tbTelefonnummer.ReadOnly = True
        Me.tbTelefonnummer.Size = New System.Drawing.Size(196, 20)
        Me.tbTelefonnummer.TabIndex = 6
        '
        'lbFreigabeTelefonnummer
        '
        Me.lbFreigabeTelefonnummer.AutoSize = True
        Me.lbFreigabeTelefonnummer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbFreigabeTelefonnummer.Location = New System.Drawing.Point(332, 0)
        Me.lbFreigabeTelefonnummer.Name = "lbFreigabeTelefonnummer"
        Me.lbFreigabeTelefonnummer.Size = New System.Drawing.Size(105, 26)
        Me.lbFreigabeTelefonnummer.TabIndex = 2
        Me.lbFreigabeTelefonnummer.Text = "Telefonnummer:"
        Me.lbFreigabeTelefonnummer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bFreigabeName
        '
        Me.bFreigabeName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.bFreigabeName.AutoSize = True
        Me.bFreigabeName.BackgroundImage = CType(resources.GetObject("bFreigabeName.BackgroundImage"), System.Drawing.Image)
        Me.bFreigabeName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bFreigabeName.FlatAppearance.BorderSize = 0
        Me.bFreigabeName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bFreigabeName.ImageKey = "(Keine)"
        Me.bFreigabeName.Location = New System.Drawing.Point(301, 4)
        Me.bFreigabeName.MinimumSize = New System.Drawing.Size(21, 17)
        Me.bFreigabeName.Name = "bFreigabeName"
        Me.bFreigabeName.Size = New System.Drawing.Size(21, 17)
        Me.bFreigabeName.TabIndex = 34
        Me.bFreigabeName.UseVisualStyleBackColor = True
        '
        'tlpFreigabeGiltBis
        '
        Me.tlpFreigabeGiltBis.ColumnCount = 7
        Me.tlpFreigabeText.SetColumnSpan(Me.tlpFreigabeGiltBis, 2)
        Me.tlpFreigabeGiltBis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.1319!))
        Me.tlpFreigabeGiltBis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.998654!))
        Me.tlpFreigabeGiltBis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.81717!))
        Me.tlpFreigabeGiltBis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.13155!))
        Me.tlpFreigabeGiltBis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 2.45262!))
        Me.tlpFreigabeGiltBis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.84727!))
        Me.tlpFreigabeGiltBis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 38.12709!))
        Me.tlpFreigabeGiltBis.Controls.Add(Me.lbFreigabeAbschalten, 6, 1)
        Me.tlpFreigabeGiltBis.Controls.Add(Me.dgMeldergruppe, 2, 1)
        Me.tlpFreigabeGiltBis.Controls.Add(Me.lbFreigabeGiltBis, 0, 0)
        Me.tlpFreigabeGiltBis.Controls.Add(Me.lbFreigabeGiltBisDatum, 1, 0)
        Me.tlpFreigabeGiltBis.Controls.Add(Me.lbFreigabeUhrzeit, 3, 0)
        Me.tlpFreigabeGiltBis.Controls.Add(Me.dtpFreigabeGiltBisDatum, 2, 0)
        Me.tlpFreigabeGiltBis.Controls.Add(Me.dtpFreigabeGiltBisUhrzeit, 4, 0)
        Me.tlpFreigabeGiltBis.Controls.Add(Me.TableLayoutPanel6, 0, 1)
        Me.tlpFreigabeGiltBis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFreigabeGiltBis.Location = New System.Drawing.Point(3, 3)
        Me.tlpFreigabeGiltBis.Name = "tlpFreigabeGiltBis"
        Me.tlpFreigabeGiltBis.RowCount = 2
        Me.tlpFreigabeGiltBis.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 13.68421!))
        Me.tlpFreigabeGiltBis.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 86.31579!))
        Me.tlpFreigabeGiltBis.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFreigabeGiltBis.Size = New System.Drawing.Size(1116, 202)
        Me.tlpFreigabeGiltBis.TabIndex = 3
        '
        'lbFreigabeAbschalten
        '
        Me.lbFreigabeAbschalten.AutoSize = True
        Me.lbFreigabeAbschalten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbFreigabeAbschalten.Location = New System.Drawing.Point(693, 27)
        Me.lbFreigabeAbschalten.Name = "lbFreigabeAbschalten"
        Me.lbFreigabeAbschalten.Size = New System.Drawing.Size(420, 175)
        Me.lbFreigabeAbschalten.TabIndex = 28
        Me.lbFreigabeAbschalten.Text = "abschalten (lassen)."
        Me.lbFreigabeAbschalten.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgMeldergruppe
        '
        Me.dgMeldergruppe.AllowUserToAddRows = False
        Me.dgMeldergruppe.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Cornsilk
        Me.dgMeldergruppe.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgMeldergruppe.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgMeldergruppe.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.dgMeldergruppe.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgMeldergruppe.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgMeldergruppe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tlpFreigabeGiltBis.SetColumnSpan(Me.dgMeldergruppe, 4)
        Me.dgMeldergruppe.ContextMenuStrip = Me.cmsMelder
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgMeldergruppe.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgMeldergruppe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgMeldergruppe.EnableHeadersVisualStyles = False
        Me.dgMeldergruppe.Location = New System.Drawing.Point(233, 27)
        Me.dgMeldergruppe.Margin = New System.Windows.Forms.Padding(0)
        Me.dgMeldergruppe.MultiSelect = False
        Me.dgMeldergruppe.Name = "dgMeldergruppe"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgMeldergruppe.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgMeldergruppe.RowHeadersWidth = 25
        Me.dgMeldergruppe.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgMeldergruppe.ShowEditingIcon = False
        Me.dgMeldergruppe.Size = New System.Drawing.Size(457, 175)
        Me.dgMeldergruppe.TabIndex = 25
        '
        'lbFreigabeGiltBis
        '
        Me.lbFreigabeGiltBis.AutoSize = True
        Me.lbFreigabeGiltBis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbFreigabeGiltBis.Location = New System.Drawing.Point(3, 0)
        Me.lbFreigabeGiltBis.Name = "lbFreigabeGiltBis"
        Me.lbFreigabeGiltBis.Size = New System.Drawing.Size(150, 27)
        Me.lbFreigabeGiltBis.TabIndex = 0
        Me.lbFreigabeGiltBis.Text = "Freigabe gilt bis: "
        Me.lbFreigabeGiltBis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbFreigabeGiltBisDatum
        '
        Me.lbFreigabeGiltBisDatum.AutoSize = True
        Me.lbFreigabeGiltBisDatum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbFreigabeGiltBisDatum.Location = New System.Drawing.Point(159, 0)
        Me.lbFreigabeGiltBisDatum.Name = "lbFreigabeGiltBisDatum"
        Me.lbFreigabeGiltBisDatum.Size = New System.Drawing.Size(71, 27)
        Me.lbFreigabeGiltBisDatum.TabIndex = 1
        Me.lbFreigabeGiltBisDatum.Text = "Datum:"
        Me.lbFreigabeGiltBisDatum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbFreigabeUhrzeit
        '
        Me.lbFreigabeUhrzeit.AutoSize = True
        Me.lbFreigabeUhrzeit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbFreigabeUhrzeit.Location = New System.Drawing.Point(367, 0)
        Me.lbFreigabeUhrzeit.Name = "lbFreigabeUhrzeit"
        Me.lbFreigabeUhrzeit.Size = New System.Drawing.Size(62, 27)
        Me.lbFreigabeUhrzeit.TabIndex = 2
        Me.lbFreigabeUhrzeit.Text = "Uhrzeit:"
        Me.lbFreigabeUhrzeit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpFreigabeGiltBisDatum
        '
        Me.dtpFreigabeGiltBisDatum.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.dtpFreigabeGiltBisDatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFreigabeGiltBisDatum.Location = New System.Drawing.Point(236, 3)
        Me.dtpFreigabeGiltBisDatum.Name = "dtpFreigabeGiltBisDatum"
        Me.dtpFreigabeGiltBisDatum.Size = New System.Drawing.Size(98, 20)
        Me.dtpFreigabeGiltBisDatum.TabIndex = 4
        '
        'dtpFreigabeGiltBisUhrzeit
        '
        Me.dtpFreigabeGiltBisUhrzeit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tlpFreigabeGiltBis.SetColumnSpan(Me.dtpFreigabeGiltBisUhrzeit, 3)
        Me.dtpFreigabeGiltBisUhrzeit.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpFreigabeGiltBisUhrzeit.Location = New System.Drawing.Point(435, 3)
        Me.dtpFreigabeGiltBisUhrzeit.Name = "dtpFreigabeGiltBisUhrzeit"
        Me.dtpFreigabeGiltBisUhrzeit.ShowUpDown = True
        Me.dtpFreigabeGiltBisUhrzeit.Size = New System.Drawing.Size(87, 20)
        Me.dtpFreigabeGiltBisUhrzeit.TabIndex = 10
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.tlpFreigabeGiltBis.SetColumnSpan(Me.TableLayoutPanel6, 2)
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.bAddMelder, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lbFreigabeMelderBedien, 0, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 30)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(227, 169)
        Me.TableLayoutPanel6.TabIndex = 27
        '
        'bAddMelder
        '
        Me.bAddMelder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bAddMelder.AutoSize = True
        Me.bAddMelder.BackgroundImage = Global.GarlaRen.My.Resources.Resources.add
        Me.bAddMelder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bAddMelder.ContextMenuStrip = Me.cmsMelder
        Me.bAddMelder.FlatAppearance.BorderSize = 0
        Me.bAddMelder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bAddMelder.ImageKey = "(Keine)"
        Me.bAddMelder.Location = New System.Drawing.Point(203, 3)
        Me.bAddMelder.MinimumSize = New System.Drawing.Size(21, 17)
        Me.bAddMelder.Name = "bAddMelder"
        Me.bAddMelder.Size = New System.Drawing.Size(21, 17)
        Me.bAddMelder.TabIndex = 36
        Me.bAddMelder.UseVisualStyleBackColor = True
        '
        'lbFreigabeMelderBedien
        '
        Me.lbFreigabeMelderBedien.AutoSize = True
        Me.lbFreigabeMelderBedien.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbFreigabeMelderBedien.Location = New System.Drawing.Point(3, 29)
        Me.lbFreigabeMelderBedien.Name = "lbFreigabeMelderBedien"
        Me.lbFreigabeMelderBedien.Padding = New System.Windows.Forms.Padding(0, 0, 0, 18)
        Me.lbFreigabeMelderBedien.Size = New System.Drawing.Size(221, 140)
        Me.lbFreigabeMelderBedien.TabIndex = 6
        Me.lbFreigabeMelderBedien.Text = "Melder/Bedienungsgruppen"
        Me.lbFreigabeMelderBedien.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlpKontrollorgan
        '
        Me.tlpKontrollorgan.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.tlpKontrollorgan.ColumnCount = 1
        Me.tlpKontrollorgan.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpKontrollorgan.Controls.Add(Me.tlpKontrolorgan1, 0, 0)
        Me.tlpKontrollorgan.Controls.Add(Me.tlpKontrollorganMelder, 0, 1)
        Me.tlpKontrollorgan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpKontrollorgan.Location = New System.Drawing.Point(3, 1130)
        Me.tlpKontrollorgan.Name = "tlpKontrollorgan"
        Me.tlpKontrollorgan.RowCount = 2
        Me.tlpKontrollorgan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 31.25!))
        Me.tlpKontrollorgan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 68.75!))
        Me.tlpKontrollorgan.Size = New System.Drawing.Size(1409, 98)
        Me.tlpKontrollorgan.TabIndex = 5
        '
        'tlpKontrolorgan1
        '
        Me.tlpKontrolorgan1.ColumnCount = 6
        Me.tlpKontrolorgan1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 169.0!))
        Me.tlpKontrolorgan1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpKontrolorgan1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 248.0!))
        Me.tlpKontrolorgan1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 154.0!))
        Me.tlpKontrolorgan1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 270.0!))
        Me.tlpKontrolorgan1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 533.0!))
        Me.tlpKontrolorgan1.Controls.Add(Me.lbKontrollorganErf, 0, 0)
        Me.tlpKontrolorgan1.Controls.Add(Me.lbKontrollorganName, 3, 0)
        Me.tlpKontrolorgan1.Controls.Add(Me.bKontrollorganName, 5, 0)
        Me.tlpKontrolorgan1.Controls.Add(Me.tbKontrollorganName, 4, 0)
        Me.tlpKontrolorgan1.Controls.Add(Me.FlowLayoutPanel1, 1, 0)
        Me.tlpKontrolorgan1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpKontrolorgan1.Location = New System.Drawing.Point(3, 3)
        Me.tlpKontrolorgan1.Name = "tlpKontrolorgan1"
        Me.tlpKontrolorgan1.RowCount = 1
        Me.tlpKontrolorgan1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpKontrolorgan1.Size = New System.Drawing.Size(1403, 24)
        Me.tlpKontrolorgan1.TabIndex = 0
        '
        'lbKontrollorganErf
        '
        Me.lbKontrollorganErf.AutoSize = True
        Me.lbKontrollorganErf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbKontrollorganErf.Location = New System.Drawing.Point(3, 0)
        Me.lbKontrollorganErf.Name = "lbKontrollorganErf"
        Me.lbKontrollorganErf.Size = New System.Drawing.Size(163, 24)
        Me.lbKontrollorganErf.TabIndex = 0
        Me.lbKontrollorganErf.Text = "Kontrollorgan erforderlich:"
        Me.lbKontrollorganErf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbKontrollorganName
        '
        Me.lbKontrollorganName.AutoSize = True
        Me.lbKontrollorganName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbKontrollorganName.Location = New System.Drawing.Point(451, 0)
        Me.lbKontrollorganName.Name = "lbKontrollorganName"
        Me.lbKontrollorganName.Size = New System.Drawing.Size(148, 24)
        Me.lbKontrollorganName.TabIndex = 1
        Me.lbKontrollorganName.Text = "Name des Kontrollorganes:"
        Me.lbKontrollorganName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bKontrollorganName
        '
        Me.bKontrollorganName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.bKontrollorganName.AutoSize = True
        Me.bKontrollorganName.BackgroundImage = CType(resources.GetObject("bKontrollorganName.BackgroundImage"), System.Drawing.Image)
        Me.bKontrollorganName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bKontrollorganName.FlatAppearance.BorderSize = 0
        Me.bKontrollorganName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bKontrollorganName.ImageKey = "(Keine)"
        Me.bKontrollorganName.Location = New System.Drawing.Point(875, 3)
        Me.bKontrollorganName.MinimumSize = New System.Drawing.Size(21, 17)
        Me.bKontrollorganName.Name = "bKontrollorganName"
        Me.bKontrollorganName.Size = New System.Drawing.Size(21, 17)
        Me.bKontrollorganName.TabIndex = 35
        Me.bKontrollorganName.UseVisualStyleBackColor = True
        '
        'tbKontrollorganName
        '
        Me.tbKontrollorganName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tbKontrollorganName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbKontrollorganName.Location = New System.Drawing.Point(605, 3)
        Me.tbKontrollorganName.Name = "tbKontrollorganName"
        Me.tbKontrollorganName.ReadOnly = True
        Me.tbKontrollorganName.Size = New System.Drawing.Size(264, 20)
        Me.tbKontrollorganName.TabIndex = 36
        '
        'FlowLayoutPanel1
        '
        Me.tlpKontrolorgan1.SetColumnSpan(Me.FlowLayoutPanel1, 2)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbKontrollorganJa)
        Me.FlowLayoutPanel1.Controls.Add(Me.rbKontrollorganNein)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(169, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(200, 23)
        Me.FlowLayoutPanel1.TabIndex = 37
        '
        'rbKontrollorganJa
        '
        Me.rbKontrollorganJa.AutoSize = True
        Me.rbKontrollorganJa.Checked = True
        Me.rbKontrollorganJa.Location = New System.Drawing.Point(3, 3)
        Me.rbKontrollorganJa.Name = "rbKontrollorganJa"
        Me.rbKontrollorganJa.Size = New System.Drawing.Size(36, 17)
        Me.rbKontrollorganJa.TabIndex = 2
        Me.rbKontrollorganJa.TabStop = True
        Me.rbKontrollorganJa.Text = "Ja"
        Me.rbKontrollorganJa.UseVisualStyleBackColor = True
        '
        'rbKontrollorganNein
        '
        Me.rbKontrollorganNein.AutoSize = True
        Me.rbKontrollorganNein.Location = New System.Drawing.Point(45, 3)
        Me.rbKontrollorganNein.Name = "rbKontrollorganNein"
        Me.rbKontrollorganNein.Size = New System.Drawing.Size(47, 17)
        Me.rbKontrollorganNein.TabIndex = 3
        Me.rbKontrollorganNein.TabStop = True
        Me.rbKontrollorganNein.Text = "Nein"
        Me.rbKontrollorganNein.UseVisualStyleBackColor = True
        '
        'tlpKontrollorganMelder
        '
        Me.tlpKontrollorganMelder.ColumnCount = 3
        Me.tlpKontrollorganMelder.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpKontrollorganMelder.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 401.0!))
        Me.tlpKontrollorganMelder.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 351.0!))
        Me.tlpKontrollorganMelder.Controls.Add(Me.lbKontrollorganMelder, 0, 0)
        Me.tlpKontrollorganMelder.Controls.Add(Me.tlpKontrollorganDatum, 0, 1)
        Me.tlpKontrollorganMelder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpKontrollorganMelder.Location = New System.Drawing.Point(3, 33)
        Me.tlpKontrollorganMelder.Name = "tlpKontrollorganMelder"
        Me.tlpKontrollorganMelder.RowCount = 2
        Me.tlpKontrollorganMelder.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 18.29268!))
        Me.tlpKontrollorganMelder.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 32.40741!))
        Me.tlpKontrollorganMelder.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpKontrollorganMelder.Size = New System.Drawing.Size(1403, 62)
        Me.tlpKontrollorganMelder.TabIndex = 1
        '
        'lbKontrollorganMelder
        '
        Me.lbKontrollorganMelder.AutoSize = True
        Me.tlpKontrollorganMelder.SetColumnSpan(Me.lbKontrollorganMelder, 3)
        Me.lbKontrollorganMelder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbKontrollorganMelder.Location = New System.Drawing.Point(3, 0)
        Me.lbKontrollorganMelder.Name = "lbKontrollorganMelder"
        Me.lbKontrollorganMelder.Size = New System.Drawing.Size(1397, 22)
        Me.lbKontrollorganMelder.TabIndex = 0
        Me.lbKontrollorganMelder.Text = "Melder/Bedienungsgruppen wieder eingeschaltet:"
        Me.lbKontrollorganMelder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlpKontrollorganDatum
        '
        Me.tlpKontrollorganDatum.ColumnCount = 6
        Me.tlpKontrollorganMelder.SetColumnSpan(Me.tlpKontrollorganDatum, 3)
        Me.tlpKontrollorganDatum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpKontrollorganDatum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.6548!))
        Me.tlpKontrollorganDatum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.071174!))
        Me.tlpKontrollorganDatum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.54804!))
        Me.tlpKontrollorganDatum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 1.609442!))
        Me.tlpKontrollorganDatum.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 44.95708!))
        Me.tlpKontrollorganDatum.Controls.Add(Me.lbKontrollorganMelderDatum, 0, 0)
        Me.tlpKontrollorganDatum.Controls.Add(Me.lbKontrollorganUhrzeit, 2, 0)
        Me.tlpKontrollorganDatum.Controls.Add(Me.dtpKontrollorganDatum, 1, 0)
        Me.tlpKontrollorganDatum.Controls.Add(Me.dtpKontrollorganUhrzeit, 3, 0)
        Me.tlpKontrollorganDatum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpKontrollorganDatum.Location = New System.Drawing.Point(3, 25)
        Me.tlpKontrollorganDatum.Name = "tlpKontrollorganDatum"
        Me.tlpKontrollorganDatum.RowCount = 1
        Me.tlpKontrollorganDatum.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpKontrollorganDatum.Size = New System.Drawing.Size(1397, 34)
        Me.tlpKontrollorganDatum.TabIndex = 1
        '
        'lbKontrollorganMelderDatum
        '
        Me.lbKontrollorganMelderDatum.AutoSize = True
        Me.lbKontrollorganMelderDatum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbKontrollorganMelderDatum.Location = New System.Drawing.Point(3, 0)
        Me.lbKontrollorganMelderDatum.Name = "lbKontrollorganMelderDatum"
        Me.lbKontrollorganMelderDatum.Size = New System.Drawing.Size(273, 34)
        Me.lbKontrollorganMelderDatum.TabIndex = 0
        Me.lbKontrollorganMelderDatum.Text = "Datum:"
        Me.lbKontrollorganMelderDatum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbKontrollorganUhrzeit
        '
        Me.lbKontrollorganUhrzeit.AutoSize = True
        Me.lbKontrollorganUhrzeit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbKontrollorganUhrzeit.Location = New System.Drawing.Point(445, 0)
        Me.lbKontrollorganUhrzeit.Name = "lbKontrollorganUhrzeit"
        Me.lbKontrollorganUhrzeit.Size = New System.Drawing.Size(64, 34)
        Me.lbKontrollorganUhrzeit.TabIndex = 1
        Me.lbKontrollorganUhrzeit.Text = "Uhrzeit:"
        Me.lbKontrollorganUhrzeit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpKontrollorganDatum
        '
        Me.dtpKontrollorganDatum.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.dtpKontrollorganDatum.Checked = False
        Me.dtpKontrollorganDatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpKontrollorganDatum.Location = New System.Drawing.Point(282, 7)
        Me.dtpKontrollorganDatum.Name = "dtpKontrollorganDatum"
        Me.dtpKontrollorganDatum.ShowCheckBox = True
        Me.dtpKontrollorganDatum.Size = New System.Drawing.Size(115, 20)
        Me.dtpKontrollorganDatum.TabIndex = 3
        '
        'dtpKontrollorganUhrzeit
        '
        Me.dtpKontrollorganUhrzeit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.dtpKontrollorganUhrzeit.Checked = False
        Me.tlpKontrollorganDatum.SetColumnSpan(Me.dtpKontrollorganUhrzeit, 3)
        Me.dtpKontrollorganUhrzeit.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpKontrollorganUhrzeit.Location = New System.Drawing.Point(515, 7)
        Me.dtpKontrollorganUhrzeit.Name = "dtpKontrollorganUhrzeit"
        Me.dtpKontrollorganUhrzeit.ShowCheckBox = True
        Me.dtpKontrollorganUhrzeit.ShowUpDown = True
        Me.dtpKontrollorganUhrzeit.Size = New System.Drawing.Size(82, 20)
        Me.dtpKontrollorganUhrzeit.TabIndex = 4
        '
        'tlpNachkontrolle
        '
        Me.tlpNachkontrolle.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.tlpNachkontrolle.ColumnCount = 3
        Me.tlpNachkontrolle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.79225!))
        Me.tlpNachkontrolle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3.87324!))
        Me.tlpNachkontrolle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.24648!))
        Me.tlpNachkontrolle.Controls.Add(Me.lbNachkontrolle, 0, 0)
        Me.tlpNachkontrolle.Controls.Add(Me.nudNachkontrolleStunden, 1, 1)
        Me.tlpNachkontrolle.Controls.Add(Me.lbNachkontrolleDauerText, 0, 1)
        Me.tlpNachkontrolle.Controls.Add(Me.lbNachkontrolleStunden, 2, 1)
        Me.tlpNachkontrolle.Controls.Add(Me.dgNachkontrolle, 0, 2)
        Me.tlpNachkontrolle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpNachkontrolle.Location = New System.Drawing.Point(3, 1254)
        Me.tlpNachkontrolle.Name = "tlpNachkontrolle"
        Me.tlpNachkontrolle.RowCount = 3
        Me.tlpNachkontrolle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.83019!))
        Me.tlpNachkontrolle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.35849!))
        Me.tlpNachkontrolle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 69.69697!))
        Me.tlpNachkontrolle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpNachkontrolle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpNachkontrolle.Size = New System.Drawing.Size(1409, 170)
        Me.tlpNachkontrolle.TabIndex = 6
        '
        'lbNachkontrolle
        '
        Me.lbNachkontrolle.AutoSize = True
        Me.tlpNachkontrolle.SetColumnSpan(Me.lbNachkontrolle, 3)
        Me.lbNachkontrolle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbNachkontrolle.Location = New System.Drawing.Point(3, 0)
        Me.lbNachkontrolle.Name = "lbNachkontrolle"
        Me.lbNachkontrolle.Size = New System.Drawing.Size(1403, 21)
        Me.lbNachkontrolle.TabIndex = 0
        Me.lbNachkontrolle.Text = "NACHKONTROLLEN (Verantwortliche) "
        Me.lbNachkontrolle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudNachkontrolleStunden
        '
        Me.nudNachkontrolleStunden.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudNachkontrolleStunden.Location = New System.Drawing.Point(366, 25)
        Me.nudNachkontrolleStunden.Name = "nudNachkontrolleStunden"
        Me.nudNachkontrolleStunden.Size = New System.Drawing.Size(37, 20)
        Me.nudNachkontrolleStunden.TabIndex = 3
        '
        'lbNachkontrolleDauerText
        '
        Me.lbNachkontrolleDauerText.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbNachkontrolleDauerText.AutoSize = True
        Me.lbNachkontrolleDauerText.Location = New System.Drawing.Point(3, 29)
        Me.lbNachkontrolleDauerText.Name = "lbNachkontrolleDauerText"
        Me.lbNachkontrolleDauerText.Size = New System.Drawing.Size(267, 13)
        Me.lbNachkontrolleDauerText.TabIndex = 1
        Me.lbNachkontrolleDauerText.Text = "Dauer der Nachkontrollen ab Beendigung der Arbeiten:"
        '
        'lbNachkontrolleStunden
        '
        Me.lbNachkontrolleStunden.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbNachkontrolleStunden.AutoSize = True
        Me.lbNachkontrolleStunden.Location = New System.Drawing.Point(420, 29)
        Me.lbNachkontrolleStunden.Name = "lbNachkontrolleStunden"
        Me.lbNachkontrolleStunden.Size = New System.Drawing.Size(50, 13)
        Me.lbNachkontrolleStunden.TabIndex = 2
        Me.lbNachkontrolleStunden.Text = "Stunden."
        '
        'dgNachkontrolle
        '
        Me.dgNachkontrolle.AllowUserToAddRows = False
        Me.dgNachkontrolle.AllowUserToDeleteRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Cornsilk
        Me.dgNachkontrolle.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.dgNachkontrolle.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgNachkontrolle.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.dgNachkontrolle.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgNachkontrolle.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgNachkontrolle.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tlpNachkontrolle.SetColumnSpan(Me.dgNachkontrolle, 3)
        Me.dgNachkontrolle.ContextMenuStrip = Me.cmsNachkontrolle
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgNachkontrolle.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgNachkontrolle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgNachkontrolle.EnableHeadersVisualStyles = False
        Me.dgNachkontrolle.Location = New System.Drawing.Point(0, 50)
        Me.dgNachkontrolle.Margin = New System.Windows.Forms.Padding(0)
        Me.dgNachkontrolle.MultiSelect = False
        Me.dgNachkontrolle.Name = "dgNachkontrolle"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgNachkontrolle.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.dgNachkontrolle.RowHeadersWidth = 25
        Me.dgNachkontrolle.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgNachkontrolle.ShowEditingIcon = False
        Me.dgNachkontrolle.Size = New System.Drawing.Size(1409, 120)
        Me.dgNachkontrolle.TabIndex = 24
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.lbFreigabeschein, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lID, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(2, 3)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1411, 24)
        Me.TableLayoutPanel5.TabIndex = 7
        '
        'lbFreigabeschein
        '
        Me.lbFreigabeschein.AutoSize = True
        Me.lbFreigabeschein.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFreigabeschein.Location = New System.Drawing.Point(3, 0)
        Me.lbFreigabeschein.Name = "lbFreigabeschein"
        Me.lbFreigabeschein.Size = New System.Drawing.Size(146, 24)
        Me.lbFreigabeschein.TabIndex = 1
        Me.lbFreigabeschein.Text = "Freigabeschein"
        '
        'lID
        '
        Me.lID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lID.AutoSize = True
        Me.lID.Location = New System.Drawing.Point(1347, 0)
        Me.lID.Margin = New System.Windows.Forms.Padding(7, 0, 23, 8)
        Me.lID.Name = "lID"
        Me.lID.Size = New System.Drawing.Size(41, 13)
        Me.lID.TabIndex = 2
        Me.lID.Text = "Identity"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.HeaderText = "Melder"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 8
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'lbAddDoc
        '
        Me.lbAddDoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbAddDoc.AutoSize = True
        Me.lbAddDoc.Location = New System.Drawing.Point(12, 674)
        Me.lbAddDoc.Name = "lbAddDoc"
        Me.lbAddDoc.Size = New System.Drawing.Size(117, 13)
        Me.lbAddDoc.TabIndex = 2
        Me.lbAddDoc.TabStop = True
        Me.lbAddDoc.Text = "Dokumente hinzufügen"
        '
        'ucFreigabeschein
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.lbAddDoc)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.FlowLayoutPanel4)
        Me.Name = "ucFreigabeschein"
        Me.Size = New System.Drawing.Size(1425, 695)
        Me.cmsMelder.ResumeLayout(False)
        Me.cmsNachkontrolle.ResumeLayout(False)
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.tlpFreigabeschein.ResumeLayout(False)
        Me.tlpArbeitsort.ResumeLayout(False)
        Me.tlpArbeitsort.PerformLayout()
        Me.tlpArbeitZeitraum.ResumeLayout(False)
        Me.tlpArbeitZeitraum.PerformLayout()
        Me.tlpAOABAG.ResumeLayout(False)
        Me.tlpAOABAG.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.tlpBrandrisiko.ResumeLayout(False)
        Me.tlpBrandrisiko.PerformLayout()
        CType(Me.pbMassnahmen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgMassnahmen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsMassnahmen.ResumeLayout(False)
        Me.tlpCheckBrandrisiko.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.tlpFreigabe.ResumeLayout(False)
        Me.tlpFreigabe.PerformLayout()
        Me.tlpFreigabeText.ResumeLayout(False)
        Me.tlpFreigabeNameTeleDatum.ResumeLayout(False)
        Me.tlpFreigabeNameTeleDatum.PerformLayout()
        Me.tlpFreigabeGiltBis.ResumeLayout(False)
        Me.tlpFreigabeGiltBis.PerformLayout()
        CType(Me.dgMeldergruppe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.tlpKontrollorgan.ResumeLayout(False)
        Me.tlpKontrolorgan1.ResumeLayout(False)
        Me.tlpKontrolorgan1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.tlpKontrollorganMelder.ResumeLayout(False)
        Me.tlpKontrollorganMelder.PerformLayout()
        Me.tlpKontrollorganDatum.ResumeLayout(False)
        Me.tlpKontrollorganDatum.PerformLayout()
        Me.tlpNachkontrolle.ResumeLayout(False)
        Me.tlpNachkontrolle.PerformLayout()
        CType(Me.nudNachkontrolleStunden, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgNachkontrolle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
