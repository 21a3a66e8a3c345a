Partial Class ucBrandschutzbuch
    Inherits System.Windows.Forms.UserControl

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucBrandschutzbuch))
        Me.lbUeberschrift = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.dgBrandbuch = New TORTERIO.TORTERIO_DataGridView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbAdresse = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cbjahr = New System.Windows.Forms.ComboBox()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdAddBrandbuch = New System.Windows.Forms.Button()
        Me.cmdEigenkontrolle = New System.Windows.Forms.Button()
        Me.cmdVerwaltung = New System.Windows.Forms.Button()
        Me.cmsVerwaltung = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuBranddefEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuNormenEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuAltdaten = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnBereinigung = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuVerantwortlicher = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdVorgesetzter = New System.Windows.Forms.Button()
        Me.lbVorgesetzter = New System.Windows.Forms.Label()
        Me.cmsReport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnBrandschutzbuch = New System.Windows.Forms.ToolStripMenuItem()
        Me.MonatsberichtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmbMonatsbericht = New System.Windows.Forms.ToolStripComboBox()
        Me.cmdJan = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdFeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdMaerz = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdApril = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdMai = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdJuni = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdJuli = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdAugust = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdSeptember = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdOktober = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdNovember = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdDezember = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnQuartalsbericht = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnJahr = New System.Windows.Forms.ToolStripComboBox()
        Me.cmnBerichtAuswahl = New System.Windows.Forms.ToolStripComboBox()
        Me.cmnQuartal1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnQuartal2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnQuartal3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnQuartal4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnWholeYear = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuKeineMangel = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnBrandschutzbuchStundenaufwand = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.dgBrandbuch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.cmsVerwaltung.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.cmsReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbUeberschrift
        '
        Me.lbUeberschrift.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lbUeberschrift, 2)
        Me.lbUeberschrift.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUeberschrift.Location = New System.Drawing.Point(3, 8)
        Me.lbUeberschrift.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.lbUeberschrift.Name = "lbUeberschrift"
        Me.lbUeberschrift.Size = New System.Drawing.Size(138, 18)
        Me.lbUeberschrift.TabIndex = 0
        Me.lbUeberschrift.Text = "Brandschutzbuch"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(452, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'dgBrandbuch
        '
        Me.dgBrandbuch.AllowUserToAddRows = False
        Me.dgBrandbuch.AllowUserToDeleteRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Cornsilk
        Me.dgBrandbuch.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.dgBrandbuch.BackgroundColor = System.Drawing.Color.White
        Me.dgBrandbuch.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgBrandbuch.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgBrandbuch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgBrandbuch, 3)
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgBrandbuch.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgBrandbuch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgBrandbuch.EnableHeadersVisualStyles = False
        Me.dgBrandbuch.Location = New System.Drawing.Point(0, 73)
        Me.dgBrandbuch.Margin = New System.Windows.Forms.Padding(0)
        Me.dgBrandbuch.MultiSelect = False
        Me.dgBrandbuch.Name = "dgBrandbuch"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgBrandbuch.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgBrandbuch.RowHeadersWidth = 25
        Me.dgBrandbuch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgBrandbuch.ShowEditingIcon = False
        Me.dgBrandbuch.Size = New System.Drawing.Size(1197, 297)
        Me.dgBrandbuch.TabIndex = 16
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel1MinSize = 0
        Me.SplitContainer1.Panel2MinSize = 0
        Me.SplitContainer1.Size = New System.Drawing.Size(1197, 457)
        Me.SplitContainer1.SplitterDistance = 400
        Me.SplitContainer1.TabIndex = 17
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 21.05263!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 526.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 78.94737!))
        Me.TableLayoutPanel1.Controls.Add(Me.dgBrandbuch, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lbUeberschrift, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbAdresse, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2, 2, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1197, 400)
        Me.TableLayoutPanel1.TabIndex = 18
        '
        'lbAdresse
        '
        Me.lbAdresse.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lbAdresse, 3)
        Me.lbAdresse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAdresse.Location = New System.Drawing.Point(3, 50)
        Me.lbAdresse.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbAdresse.Name = "lbAdresse"
        Me.lbAdresse.Size = New System.Drawing.Size(61, 15)
        Me.lbAdresse.TabIndex = 18
        Me.lbAdresse.Text = "lbAdresse"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.cbjahr)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdPrint)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdCopy)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdDelete)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdAddBrandbuch)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdEigenkontrolle)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdVerwaltung)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(670, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(524, 32)
        Me.FlowLayoutPanel1.TabIndex = 17
        '
        'cbjahr
        '
        Me.cbjahr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbjahr.FormattingEnabled = True
        Me.cbjahr.Location = New System.Drawing.Point(460, 3)
        Me.cbjahr.Name = "cbjahr"
        Me.cbjahr.Size = New System.Drawing.Size(61, 21)
        Me.cbjahr.TabIndex = 10
        '
        'cmdPrint
        '
        Me.cmdPrint.Image = My.Resources.Resources.Printer
        Me.cmdPrint.Location = New System.Drawing.Point(413, 3)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(41, 23)
        Me.cmdPrint.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cmdPrint, "Bericht Brandschutzbuch")
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdCopy
        '
        Me.cmdCopy.Image = CType(resources.GetObject("cmdCopy.Image"), System.Drawing.Image)
        Me.cmdCopy.Location = New System.Drawing.Point(366, 3)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(41, 23)
        Me.cmdCopy.TabIndex = 5
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.Location = New System.Drawing.Point(334, 3)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(26, 23)
        Me.cmdDelete.TabIndex = 8
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.Visible = False
        '
        'cmdAddBrandbuch
        '
        Me.cmdAddBrandbuch.Image = CType(resources.GetObject("cmdAddBrandbuch.Image"), System.Drawing.Image)
        Me.cmdAddBrandbuch.Location = New System.Drawing.Point(287, 3)
        Me.cmdAddBrandbuch.Name = "cmdAddBrandbuch"
        Me.cmdAddBrandbuch.Size = New System.Drawing.Size(41, 23)
        Me.cmdAddBrandbuch.TabIndex = 4
        Me.cmdAddBrandbuch.UseVisualStyleBackColor = True
        Me.cmdAddBrandbuch.Visible = False
        '
        'cmdEigenkontrolle
        '
        Me.cmdEigenkontrolle.Location = New System.Drawing.Point(119, 3)
        Me.cmdEigenkontrolle.Name = "cmdEigenkontrolle"
        Me.cmdEigenkontrolle.Size = New System.Drawing.Size(162, 23)
        Me.cmdEigenkontrolle.TabIndex = 3
        Me.cmdEigenkontrolle.Text = "Definition der Eigenkontrollen"
        Me.cmdEigenkontrolle.UseVisualStyleBackColor = True
        '
        'cmdVerwaltung
        '
        Me.cmdVerwaltung.ContextMenuStrip = Me.cmsVerwaltung
        Me.cmdVerwaltung.Location = New System.Drawing.Point(38, 3)
        Me.cmdVerwaltung.Name = "cmdVerwaltung"
        Me.cmdVerwaltung.Size = New System.Drawing.Size(75, 23)
        Me.cmdVerwaltung.TabIndex = 9
        Me.cmdVerwaltung.Text = "Verwaltung"
        Me.cmdVerwaltung.UseVisualStyleBackColor = True
        '
        'cmsVerwaltung
        '
        Me.cmsVerwaltung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuBranddefEdit, Me.cmnuNormenEdit, Me.cmnuAltdaten, Me.cmnBereinigung, Me.cmnuVerantwortlicher})
        Me.cmsVerwaltung.Name = "cmsVerwaltung"
        Me.cmsVerwaltung.Size = New System.Drawing.Size(428, 114)
        '
        'cmnuBranddefEdit
        '
        Me.cmnuBranddefEdit.Name = "cmnuBranddefEdit"
        Me.cmnuBranddefEdit.Size = New System.Drawing.Size(427, 22)
        Me.cmnuBranddefEdit.Text = "Brandschutzbuchdefinitionen bearbeiten"
        '
        'cmnuNormenEdit
        '
        Me.cmnuNormenEdit.Name = "cmnuNormenEdit"
        Me.cmnuNormenEdit.Size = New System.Drawing.Size(427, 22)
        Me.cmnuNormenEdit.Text = "Normen Bearbeiten"
        '
        'cmnuAltdaten
        '
        Me.cmnuAltdaten.Enabled = False
        Me.cmnuAltdaten.Name = "cmnuAltdaten"
        Me.cmnuAltdaten.Size = New System.Drawing.Size(427, 22)
        Me.cmnuAltdaten.Text = "Altdaten (Dokumente) anpassen, Jahr wird aus der RKV-ID entfernt)"
        '
        'cmnBereinigung
        '
        Me.cmnBereinigung.Enabled = False
        Me.cmnBereinigung.Name = "cmnBereinigung"
        Me.cmnBereinigung.Size = New System.Drawing.Size(427, 22)
        Me.cmnBereinigung.Text = "Bereinigung Dokumente auf Autoid"
        '
        'cmnuVerantwortlicher
        '
        Me.cmnuVerantwortlicher.Enabled = False
        Me.cmnuVerantwortlicher.Name = "cmnuVerantwortlicher"
        Me.cmnuVerantwortlicher.Size = New System.Drawing.Size(427, 22)
        Me.cmnuVerantwortlicher.Text = "Behebungsverantwortlicher bearbeiten"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdClose)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdVorgesetzter)
        Me.FlowLayoutPanel2.Controls.Add(Me.lbVorgesetzter)
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(667, 370)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(530, 30)
        Me.FlowLayoutPanel2.TabIndex = 19
        '
        'cmdVorgesetzter
        '
        Me.cmdVorgesetzter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVorgesetzter.Location = New System.Drawing.Point(368, 3)
        Me.cmdVorgesetzter.Name = "cmdVorgesetzter"
        Me.cmdVorgesetzter.Size = New System.Drawing.Size(78, 23)
        Me.cmdVorgesetzter.TabIndex = 31
        Me.cmdVorgesetzter.Text = "Vorgesetzter"
        Me.cmdVorgesetzter.UseVisualStyleBackColor = True
        '
        'lbVorgesetzter
        '
        Me.lbVorgesetzter.AutoSize = True
        Me.lbVorgesetzter.Location = New System.Drawing.Point(276, 7)
        Me.lbVorgesetzter.Margin = New System.Windows.Forms.Padding(3, 7, 15, 0)
        Me.lbVorgesetzter.Name = "lbVorgesetzter"
        Me.lbVorgesetzter.Size = New System.Drawing.Size(74, 13)
        Me.lbVorgesetzter.TabIndex = 32
        Me.lbVorgesetzter.Text = "lbVorgesetzter"
        '
        'cmsReport
        '
        Me.cmsReport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnBrandschutzbuch, Me.MonatsberichtToolStripMenuItem, Me.cmnQuartalsbericht, Me.cmnuKeineMangel, Me.cmnBrandschutzbuchStundenaufwand})
        Me.cmsReport.Name = "cmsReport"
        Me.cmsReport.Size = New System.Drawing.Size(511, 114)
        '
        'cmnBrandschutzbuch
        '
        Me.cmnBrandschutzbuch.Image = My.Resources.Resources.Printer
        Me.cmnBrandschutzbuch.Name = "cmnBrandschutzbuch"
        Me.cmnBrandschutzbuch.Size = New System.Drawing.Size(510, 22)
        Me.cmnBrandschutzbuch.Text = "Brandschutzbuch"
        '
        'MonatsberichtToolStripMenuItem
        '
        Me.MonatsberichtToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmbMonatsbericht, Me.cmdJan, Me.cmdFeb, Me.cmdMaerz, Me.cmdApril, Me.cmdMai, Me.cmdJuni, Me.cmdJuli, Me.cmdAugust, Me.cmdSeptember, Me.cmdOktober, Me.cmdNovember, Me.cmdDezember})
        Me.MonatsberichtToolStripMenuItem.Name = "MonatsberichtToolStripMenuItem"
        Me.MonatsberichtToolStripMenuItem.Size = New System.Drawing.Size(510, 22)
        Me.MonatsberichtToolStripMenuItem.Text = "Monatsbericht"
        '
        'cmbMonatsbericht
        '
        Me.cmbMonatsbericht.Name = "cmbMonatsbericht"
        Me.cmbMonatsbericht.Size = New System.Drawing.Size(121, 23)
        '
        'cmdJan
        '
        Me.cmdJan.Name = "cmdJan"
        Me.cmdJan.Size = New System.Drawing.Size(181, 22)
        Me.cmdJan.Text = "Jänner"
        '
        'cmdFeb
        '
        Me.cmdFeb.Name = "cmdFeb"
        Me.cmdFeb.Size = New System.Drawing.Size(181, 22)
        Me.cmdFeb.Text = "Februar"
        '
        'cmdMaerz
        '
        Me.cmdMaerz.Name = "cmdMaerz"
        Me.cmdMaerz.Size = New System.Drawing.Size(181, 22)
        Me.cmdMaerz.Text = "März"
        '
        'cmdApril
        '
        Me.cmdApril.Name = "cmdApril"
        Me.cmdApril.Size = New System.Drawing.Size(181, 22)
        Me.cmdApril.Text = "April"
        '
        'cmdMai
        '
        Me.cmdMai.Name = "cmdMai"
        Me.cmdMai.Size = New System.Drawing.Size(181, 22)
        Me.cmdMai.Text = "Mai"
        '
        'cmdJuni
        '
        Me.cmdJuni.Name = "cmdJuni"
        Me.cmdJuni.Size = New System.Drawing.Size(181, 22)
        Me.cmdJuni.Text = "Juni"
        '
        'cmdJuli
        '
        Me.cmdJuli.Name = "cmdJuli"
        Me.cmdJuli.Size = New System.Drawing.Size(181, 22)
        Me.cmdJuli.Text = "Juli"
        '
        'cmdAugust
        '
        Me.cmdAugust.Name = "cmdAugust"
        Me.cmdAugust.Size = New System.Drawing.Size(181, 22)
        Me.cmdAugust.Text = "August"
        '
        'cmdSeptember
        '
        Me.cmdSeptember.Name = "cmdSeptember"
        Me.cmdSeptember.Size = New System.Drawing.Size(181, 22)
        Me.cmdSeptember.Text = "September"
        '
        'cmdOktober
        '
        Me.cmdOktober.Name = "cmdOktober"
        Me.cmdOktober.Size = New System.Drawing.Size(181, 22)
        Me.cmdOktober.Text = "Oktober"
        '
        'cmdNovember
        '
        Me.cmdNovember.Name = "cmdNovember"
        Me.cmdNovember.Size = New System.Drawing.Size(181, 22)
        Me.cmdNovember.Text = "November"
        '
        'cmdDezember
        '
        Me.cmdDezember.Name = "cmdDezember"
        Me.cmdDezember.Size = New System.Drawing.Size(181, 22)
        Me.cmdDezember.Text = "Dezember"
        '
        'cmnQuartalsbericht
        '
        Me.cmnQuartalsbericht.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnJahr, Me.cmnBerichtAuswahl, Me.cmnQuartal1, Me.cmnQuartal2, Me.cmnQuartal3, Me.cmnQuartal4, Me.cmnWholeYear})
        Me.cmnQuartalsbericht.Name = "cmnQuartalsbericht"
        Me.cmnQuartalsbericht.Size = New System.Drawing.Size(510, 22)
        Me.cmnQuartalsbericht.Text = "Quartalsbericht"
        '
        'cmnJahr
        '
        Me.cmnJahr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmnJahr.Name = "cmnJahr"
        Me.cmnJahr.Size = New System.Drawing.Size(121, 23)
        '
        'cmnBerichtAuswahl
        '
        Me.cmnBerichtAuswahl.Items.AddRange(New Object() {"Quartalsbericht", "Quartalsbericht_Einzeln", "Quartalsbericht_Hoch", "Quartalsbericht_Hoch_Alle_Offenen", "Quartalsübersicht_Hoch_Mängel_Details"})
        Me.cmnBerichtAuswahl.Name = "cmnBerichtAuswahl"
        Me.cmnBerichtAuswahl.Size = New System.Drawing.Size(180, 23)
        '
        'cmnQuartal1
        '
        Me.cmnQuartal1.Name = "cmnQuartal1"
        Me.cmnQuartal1.Size = New System.Drawing.Size(240, 22)
        Me.cmnQuartal1.Text = "Quartal 1"
        '
        'cmnQuartal2
        '
        Me.cmnQuartal2.Name = "cmnQuartal2"
        Me.cmnQuartal2.Size = New System.Drawing.Size(240, 22)
        Me.cmnQuartal2.Text = "Quartal 2"
        '
        'cmnQuartal3
        '
        Me.cmnQuartal3.Name = "cmnQuartal3"
        Me.cmnQuartal3.Size = New System.Drawing.Size(240, 22)
        Me.cmnQuartal3.Text = "Quartal 3"
        '
        'cmnQuartal4
        '
        Me.cmnQuartal4.Name = "cmnQuartal4"
        Me.cmnQuartal4.Size = New System.Drawing.Size(240, 22)
        Me.cmnQuartal4.Text = "Quartal 4"
        '
        'cmnWholeYear
        '
        Me.cmnWholeYear.Name = "cmnWholeYear"
        Me.cmnWholeYear.Size = New System.Drawing.Size(240, 22)
        Me.cmnWholeYear.Text = "Jahr"
        Me.cmnWholeYear.Visible = False
        '
        'cmnuKeineMangel
        '
        Me.cmnuKeineMangel.Image = My.Resources.Resources.Printer
        Me.cmnuKeineMangel.Name = "cmnuKeineMangel"
        Me.cmnuKeineMangel.Size = New System.Drawing.Size(510, 22)
        Me.cmnuKeineMangel.Text = "Bericht keine Mängel"
        '
        'cmnBrandschutzbuchStundenaufwand
        '
        Me.cmnBrandschutzbuchStundenaufwand.Name = "cmnBrandschutzbuchStundenaufwand"
        Me.cmnBrandschutzbuchStundenaufwand.Size = New System.Drawing.Size(510, 22)
        Me.cmnBrandschutzbuchStundenaufwand.Text = "Aufwendungen organisatorischer Brandschutz über alle Gebäude und Dienststellen"
        '
        'ucBrandschutzbuch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Menu
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ucBrandschutzbuch"
        Me.Size = New System.Drawing.Size(1197, 457)
        CType(Me.dgBrandbuch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.cmsVerwaltung.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.cmsReport.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lbUeberschrift As Label
    Friend WithEvents cmdClose As Button
    Friend WithEvents dgBrandbuch As TORTERIO.TORTERIO_DataGridView
End Class
