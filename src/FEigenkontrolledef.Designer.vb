<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEigenkontrolledef
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEigenkontrolledef))
    Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
    Me.Panel2 = New System.Windows.Forms.Panel()
    Me.dgEigenkontrolle = New TORTERIO.TORTERIO_DataGridView()
    Me.cmsAuswahl = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.AlleAuswählenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.KeineAuswählenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.AlleMonateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.QuartalswiseAuswahlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.HalbjährlicheAuswahlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
    Me.cmdClose = New System.Windows.Forms.Button()
    Me.cmdSave = New System.Windows.Forms.Button()
    Me.cmdAbschließen = New System.Windows.Forms.Button()
    Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.cbNorm = New System.Windows.Forms.ComboBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.cbObergruppen = New System.Windows.Forms.ComboBox()
    Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
    Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
    Me.DataGridFilterBox1 = New TORTERIO.DataGridFilterBox()
    Me.lbAnzahl = New System.Windows.Forms.Label()
    Me.tbtext = New System.Windows.Forms.TextBox()
    Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
    Me.cmdEditEigenkontrollen = New System.Windows.Forms.Button()
    Me.cmdVorlagen = New System.Windows.Forms.Button()
    Me.cmsVorlagen = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.cmnuVorlageUebernehmen = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmnuVorlagenAdd = New System.Windows.Forms.ToolStripMenuItem()
    Me.TableLayoutPanel3.SuspendLayout()
    CType(Me.dgEigenkontrolle, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.cmsAuswahl.SuspendLayout()
    Me.TableLayoutPanel2.SuspendLayout()
    Me.FlowLayoutPanel1.SuspendLayout()
    Me.FlowLayoutPanel3.SuspendLayout()
    Me.FlowLayoutPanel4.SuspendLayout()
    Me.cmsVorlagen.SuspendLayout()
    Me.SuspendLayout()
    '
    'TableLayoutPanel3
    '
    Me.TableLayoutPanel3.ColumnCount = 7
    Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
    Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
    Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
    Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
    Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 183.0!))
    Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 160.0!))
    Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 0, 1)
    Me.TableLayoutPanel3.Controls.Add(Me.dgEigenkontrolle, 0, 4)
    Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel2, 2, 5)
    Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
    Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel2, 1, 5)
    Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel3, 4, 2)
    Me.TableLayoutPanel3.Controls.Add(Me.tbtext, 6, 3)
    Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel4, 5, 0)
    Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
    Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
    Me.TableLayoutPanel3.RowCount = 6
    Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
    Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
    Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
    Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
    Me.TableLayoutPanel3.Size = New System.Drawing.Size(1283, 567)
    Me.TableLayoutPanel3.TabIndex = 6
    '
    'Panel2
    '
    Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Panel2.BackColor = Global.TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
    Me.TableLayoutPanel3.SetColumnSpan(Me.Panel2, 7)
    Me.Panel2.Location = New System.Drawing.Point(3, 36)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Size = New System.Drawing.Size(1277, 3)
    Me.Panel2.TabIndex = 23
    '
    'dgEigenkontrolle
    '
    Me.dgEigenkontrolle.AllowUserToAddRows = False
    Me.dgEigenkontrolle.AllowUserToDeleteRows = False
    DataGridViewCellStyle1.BackColor = System.Drawing.Color.Cornsilk
    Me.dgEigenkontrolle.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
    Me.dgEigenkontrolle.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
    Me.dgEigenkontrolle.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
    Me.dgEigenkontrolle.BackgroundColor = System.Drawing.Color.White
    Me.dgEigenkontrolle.BorderStyle = System.Windows.Forms.BorderStyle.None
    DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
    DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
    DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.dgEigenkontrolle.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
    Me.dgEigenkontrolle.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.TableLayoutPanel3.SetColumnSpan(Me.dgEigenkontrolle, 7)
    Me.dgEigenkontrolle.ContextMenuStrip = Me.cmsAuswahl
    DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
    DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Khaki
    DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.dgEigenkontrolle.DefaultCellStyle = DataGridViewCellStyle3
    Me.dgEigenkontrolle.Dock = System.Windows.Forms.DockStyle.Fill
    Me.dgEigenkontrolle.EnableHeadersVisualStyles = False
    Me.dgEigenkontrolle.Location = New System.Drawing.Point(0, 95)
    Me.dgEigenkontrolle.Margin = New System.Windows.Forms.Padding(0)
    Me.dgEigenkontrolle.MultiSelect = False
    Me.dgEigenkontrolle.Name = "dgEigenkontrolle"
    DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.dgEigenkontrolle.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
    Me.dgEigenkontrolle.RowHeadersWidth = 25
    Me.dgEigenkontrolle.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
    Me.dgEigenkontrolle.ShowEditingIcon = False
    Me.dgEigenkontrolle.Size = New System.Drawing.Size(1283, 437)
    Me.dgEigenkontrolle.TabIndex = 2
    '
    'cmsAuswahl
    '
    Me.cmsAuswahl.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlleAuswählenToolStripMenuItem, Me.KeineAuswählenToolStripMenuItem, Me.ToolStripSeparator1, Me.AlleMonateToolStripMenuItem, Me.QuartalswiseAuswahlToolStripMenuItem, Me.HalbjährlicheAuswahlToolStripMenuItem})
    Me.cmsAuswahl.Name = "cmsAuswahl"
    Me.cmsAuswahl.Size = New System.Drawing.Size(198, 120)
    '
    'AlleAuswählenToolStripMenuItem
    '
    Me.AlleAuswählenToolStripMenuItem.Name = "AlleAuswählenToolStripMenuItem"
    Me.AlleAuswählenToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
    Me.AlleAuswählenToolStripMenuItem.Text = "Alle Auswählen"
    '
    'KeineAuswählenToolStripMenuItem
    '
    Me.KeineAuswählenToolStripMenuItem.Name = "KeineAuswählenToolStripMenuItem"
    Me.KeineAuswählenToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
    Me.KeineAuswählenToolStripMenuItem.Text = "Keine Auswählen"
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(194, 6)
    '
    'AlleMonateToolStripMenuItem
    '
    Me.AlleMonateToolStripMenuItem.Name = "AlleMonateToolStripMenuItem"
    Me.AlleMonateToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
    Me.AlleMonateToolStripMenuItem.Text = "Alle Monate auswählen"
    '
    'QuartalswiseAuswahlToolStripMenuItem
    '
    Me.QuartalswiseAuswahlToolStripMenuItem.Name = "QuartalswiseAuswahlToolStripMenuItem"
    Me.QuartalswiseAuswahlToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
    Me.QuartalswiseAuswahlToolStripMenuItem.Text = "Quartalswise Auswahl"
    '
    'HalbjährlicheAuswahlToolStripMenuItem
    '
    Me.HalbjährlicheAuswahlToolStripMenuItem.Name = "HalbjährlicheAuswahlToolStripMenuItem"
    Me.HalbjährlicheAuswahlToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
    Me.HalbjährlicheAuswahlToolStripMenuItem.Text = "Halbjährliche Auswahl"
    '
    'TableLayoutPanel2
    '
    Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel2.ColumnCount = 3
    Me.TableLayoutPanel3.SetColumnSpan(Me.TableLayoutPanel2, 5)
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
    Me.TableLayoutPanel2.Controls.Add(Me.cmdClose, 2, 0)
    Me.TableLayoutPanel2.Controls.Add(Me.cmdSave, 1, 0)
    Me.TableLayoutPanel2.Controls.Add(Me.cmdAbschließen, 0, 0)
    Me.TableLayoutPanel2.Location = New System.Drawing.Point(992, 535)
    Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
    Me.TableLayoutPanel2.RowCount = 1
    Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel2.Size = New System.Drawing.Size(288, 29)
    Me.TableLayoutPanel2.TabIndex = 18
    '
    'cmdClose
    '
    Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"),System.Drawing.Image)
    Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmdClose.Location = New System.Drawing.Point(211, 3)
    Me.cmdClose.Name = "cmdClose"
    Me.cmdClose.Size = New System.Drawing.Size(75, 23)
    Me.cmdClose.TabIndex = 1
    Me.cmdClose.Text = "Schließen"
    Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.cmdClose.UseVisualStyleBackColor = True
    '
    'cmdSave
    '
    Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.cmdSave.Image = My.Resources.Resources.icon_save
    Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmdSave.Location = New System.Drawing.Point(118, 3)
    Me.cmdSave.Name = "cmdSave"
    Me.cmdSave.Size = New System.Drawing.Size(84, 23)
    Me.cmdSave.TabIndex = 0
    Me.cmdSave.Text = "Speichern"
    Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.cmdSave.UseVisualStyleBackColor = True
    '
    'cmdAbschließen
    '
    Me.cmdAbschließen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.cmdAbschließen.Location = New System.Drawing.Point(32, 3)
    Me.cmdAbschließen.Name = "cmdAbschließen"
    Me.cmdAbschließen.Size = New System.Drawing.Size(75, 23)
    Me.cmdAbschließen.TabIndex = 1
    Me.cmdAbschließen.Text = "Abschließen"
    Me.cmdAbschließen.UseVisualStyleBackColor = True
    Me.cmdAbschließen.Visible = False
    '
    'FlowLayoutPanel1
    '
    Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel3.SetColumnSpan(Me.FlowLayoutPanel1, 5)
    Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
    Me.FlowLayoutPanel1.Controls.Add(Me.cbNorm)
    Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
    Me.FlowLayoutPanel1.Controls.Add(Me.cbObergruppen)
    Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
    Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
    Me.FlowLayoutPanel1.Size = New System.Drawing.Size(564, 25)
    Me.FlowLayoutPanel1.TabIndex = 31
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(3, 6)
    Me.Label2.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(32, 13)
    Me.Label2.TabIndex = 3
    Me.Label2.Text = "Norm"
    '
    'cbNorm
    '
    Me.cbNorm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cbNorm.FormattingEnabled = True
    Me.cbNorm.Location = New System.Drawing.Point(41, 3)
    Me.cbNorm.Name = "cbNorm"
    Me.cbNorm.Size = New System.Drawing.Size(191, 21)
    Me.cbNorm.TabIndex = 0
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(238, 6)
    Me.Label1.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(63, 13)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = "Obergruppe"
    '
    'cbObergruppen
    '
    Me.cbObergruppen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.cbObergruppen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cbObergruppen.FormattingEnabled = True
    Me.cbObergruppen.Location = New System.Drawing.Point(307, 3)
    Me.cbObergruppen.Name = "cbObergruppen"
    Me.cbObergruppen.Size = New System.Drawing.Size(238, 21)
    Me.cbObergruppen.TabIndex = 1
    '
    'FlowLayoutPanel2
    '
    Me.FlowLayoutPanel2.Location = New System.Drawing.Point(103, 535)
    Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
    Me.FlowLayoutPanel2.Size = New System.Drawing.Size(114, 29)
    Me.FlowLayoutPanel2.TabIndex = 32
    '
    'FlowLayoutPanel3
    '
    Me.FlowLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel3.SetColumnSpan(Me.FlowLayoutPanel3, 3)
    Me.FlowLayoutPanel3.Controls.Add(Me.DataGridFilterBox1)
    Me.FlowLayoutPanel3.Controls.Add(Me.lbAnzahl)
    Me.FlowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
    Me.FlowLayoutPanel3.Location = New System.Drawing.Point(783, 45)
    Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
    Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
    Me.FlowLayoutPanel3.Size = New System.Drawing.Size(500, 30)
    Me.FlowLayoutPanel3.TabIndex = 34
    '
    'DataGridFilterBox1
    '
    Me.DataGridFilterBox1.Datagrid = Me.dgEigenkontrolle
    Me.DataGridFilterBox1.ExcludeColumns = New String(-1) {}
    Me.DataGridFilterBox1.FilterDelay = 250
    Me.DataGridFilterBox1.FilterLabel = Me.lbAnzahl
    Me.DataGridFilterBox1.FilterPrefix = Nothing
    Me.DataGridFilterBox1.FilterPrefixOr = False
    Me.DataGridFilterBox1.Location = New System.Drawing.Point(300, 3)
    Me.DataGridFilterBox1.ManualFilter = Nothing
    Me.DataGridFilterBox1.ManualFilterOr = False
    Me.DataGridFilterBox1.MinimumSize = New System.Drawing.Size(0, 22)
    Me.DataGridFilterBox1.Name = "DataGridFilterBox1"
    Me.DataGridFilterBox1.SetFiltertext = ""
    Me.DataGridFilterBox1.Size = New System.Drawing.Size(197, 22)
    Me.DataGridFilterBox1.TabIndex = 0
    '
    'lbAnzahl
    '
    Me.lbAnzahl.AutoSize = True
    Me.lbAnzahl.Location = New System.Drawing.Point(178, 8)
    Me.lbAnzahl.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
    Me.lbAnzahl.Name = "lbAnzahl"
    Me.lbAnzahl.Size = New System.Drawing.Size(116, 13)
    Me.lbAnzahl.TabIndex = 34
    Me.lbAnzahl.Text = "keine Daten gefunden!"
    '
    'tbtext
    '
    Me.tbtext.BackColor = System.Drawing.SystemColors.Window
    Me.tbtext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tbtext.Location = New System.Drawing.Point(730, 78)
    Me.tbtext.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
    Me.tbtext.Name = "tbtext"
    Me.tbtext.ReadOnly = True
    Me.tbtext.Size = New System.Drawing.Size(316, 20)
    Me.tbtext.TabIndex = 35
    Me.tbtext.Text = "Definition der Monate für die Erinnerung"
    '
    'FlowLayoutPanel4
    '
    Me.FlowLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel3.SetColumnSpan(Me.FlowLayoutPanel4, 2)
    Me.FlowLayoutPanel4.Controls.Add(Me.cmdEditEigenkontrollen)
    Me.FlowLayoutPanel4.Controls.Add(Me.cmdVorlagen)
    Me.FlowLayoutPanel4.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
    Me.FlowLayoutPanel4.Location = New System.Drawing.Point(570, 0)
    Me.FlowLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
    Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
    Me.FlowLayoutPanel4.Size = New System.Drawing.Size(713, 31)
    Me.FlowLayoutPanel4.TabIndex = 36
    '
    'cmdEditEigenkontrollen
    '
    Me.cmdEditEigenkontrollen.Location = New System.Drawing.Point(556, 3)
    Me.cmdEditEigenkontrollen.Name = "cmdEditEigenkontrollen"
    Me.cmdEditEigenkontrollen.Size = New System.Drawing.Size(154, 23)
    Me.cmdEditEigenkontrollen.TabIndex = 1
    Me.cmdEditEigenkontrollen.Text = "Eigenkontrollen hinzufügen"
    Me.cmdEditEigenkontrollen.UseVisualStyleBackColor = True
    '
    'cmdVorlagen
    '
    Me.cmdVorlagen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.cmdVorlagen.ContextMenuStrip = Me.cmsVorlagen
    Me.cmdVorlagen.Location = New System.Drawing.Point(431, 3)
    Me.cmdVorlagen.Name = "cmdVorlagen"
    Me.cmdVorlagen.Size = New System.Drawing.Size(119, 23)
    Me.cmdVorlagen.TabIndex = 0
    Me.cmdVorlagen.Text = "Vorlagen verwalten"
    Me.cmdVorlagen.UseVisualStyleBackColor = True
    '
    'cmsVorlagen
    '
    Me.cmsVorlagen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuVorlageUebernehmen, Me.cmnuVorlagenAdd})
    Me.cmsVorlagen.Name = "cmsVorlagen"
    Me.cmsVorlagen.Size = New System.Drawing.Size(262, 48)
    '
    'cmnuVorlageUebernehmen
    '
    Me.cmnuVorlageUebernehmen.Image = My.Resources.Resources.verschieben
    Me.cmnuVorlageUebernehmen.Name = "cmnuVorlageUebernehmen"
    Me.cmnuVorlageUebernehmen.Size = New System.Drawing.Size(261, 22)
    Me.cmnuVorlageUebernehmen.Text = "Punkt von der Vorlage übernehmen"
    '
    'cmnuVorlagenAdd
    '
    Me.cmnuVorlagenAdd.Image = My.Resources.Resources.add
    Me.cmnuVorlagenAdd.Name = "cmnuVorlagenAdd"
    Me.cmnuVorlagenAdd.Size = New System.Drawing.Size(261, 22)
    Me.cmnuVorlagenAdd.Text = "Vorlage hinzufügen"
    '
    'FEigenkontrolledef
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Window
    Me.ClientSize = New System.Drawing.Size(1283, 567)
    Me.Controls.Add(Me.TableLayoutPanel3)
    Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
    Me.Name = "FEigenkontrolledef"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Eigenkontrolle Jahr"
    Me.TableLayoutPanel3.ResumeLayout(False)
    Me.TableLayoutPanel3.PerformLayout()
    CType(Me.dgEigenkontrolle, System.ComponentModel.ISupportInitialize).EndInit()
    Me.cmsAuswahl.ResumeLayout(False)
    Me.TableLayoutPanel2.ResumeLayout(False)
    Me.FlowLayoutPanel1.ResumeLayout(False)
    Me.FlowLayoutPanel1.PerformLayout()
    Me.FlowLayoutPanel3.ResumeLayout(False)
    Me.FlowLayoutPanel3.PerformLayout()
    Me.FlowLayoutPanel4.ResumeLayout(False)
    Me.cmsVorlagen.ResumeLayout(False)
    Me.ResumeLayout(False)

End Sub

    Friend WithEvents dgEigenkontrolle As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cbObergruppen As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdAbschließen As System.Windows.Forms.Button
    Friend WithEvents cmdEditEigenkontrollen As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbNorm As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmdVorlagen As System.Windows.Forms.Button
    Friend WithEvents cmsVorlagen As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuVorlagenAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuVorlageUebernehmen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents DataGridFilterBox1 As TORTERIO.DataGridFilterBox
    Friend WithEvents lbAnzahl As System.Windows.Forms.Label
    Friend WithEvents tbtext As System.Windows.Forms.TextBox
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmsAuswahl As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AlleAuswählenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KeineAuswählenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AlleMonateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuartalswiseAuswahlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HalbjährlicheAuswahlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
