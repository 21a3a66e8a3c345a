<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucEigenkontrolle
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucEigenkontrolle))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgEigenkontrolleEingabe = New TORTERIO.ADGV.AdvancedDataGridView()
        Me.lbBrandschutzbuch = New System.Windows.Forms.Label()
        Me.flowAnzeige = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nupVon = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nupBis = New System.Windows.Forms.NumericUpDown()
        Me.chkAusgabe = New System.Windows.Forms.CheckBox()
        Me.cmdAutomZuweisung = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbNorm = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbObergruppen = New System.Windows.Forms.ComboBox()
        Me.btnStundenaufwand = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.DataGridFilterBox1 = New TORTERIO.DataGridFilterBox()
        Me.lbAnzahl = New System.Windows.Forms.Label()
        Me.cmdDefEigenkontrollen = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmsBericht = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuEigenkontrollen = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuEigenKontrolleExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdAbschließen = New System.Windows.Forms.Button()
        Me.tbtext = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgEigenkontrolleEingabe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flowAnzeige.SuspendLayout()
        CType(Me.nupVon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupBis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.cmsBericht.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 368.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.dgEigenkontrolleEingabe, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lbBrandschutzbuch, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.flowAnzeige, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel3, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.tbtext, 2, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1048, 468)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = Global.TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel2, 3)
        Me.Panel2.Location = New System.Drawing.Point(3, 93)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1042, 3)
        Me.Panel2.TabIndex = 25
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 35)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Eigenkontrolle"
        '
        'dgEigenkontrolleEingabe
        '
        Me.dgEigenkontrolleEingabe.AllowUserToAddRows = False
        Me.dgEigenkontrolleEingabe.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Cornsilk
        Me.dgEigenkontrolleEingabe.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgEigenkontrolleEingabe.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgEigenkontrolleEingabe.BackgroundColor = System.Drawing.Color.White
        Me.dgEigenkontrolleEingabe.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgEigenkontrolleEingabe.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgEigenkontrolleEingabe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgEigenkontrolleEingabe, 3)
        Me.dgEigenkontrolleEingabe.DefaultCellBehavior = CType(4, TORTERIO.ADGV.ADGVColumnHeaderCellBehavior)
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgEigenkontrolleEingabe.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgEigenkontrolleEingabe.DefaultDateTimeGrouping = CType(6, TORTERIO.ADGV.ADGVFilterMenuDateTimeGrouping)
        Me.dgEigenkontrolleEingabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgEigenkontrolleEingabe.EnableHeadersVisualStyles = False
        Me.dgEigenkontrolleEingabe.Location = New System.Drawing.Point(0, 140)
        Me.dgEigenkontrolleEingabe.Margin = New System.Windows.Forms.Padding(0)
        Me.dgEigenkontrolleEingabe.MultiSelect = False
        Me.dgEigenkontrolleEingabe.Name = "dgEigenkontrolleEingabe"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgEigenkontrolleEingabe.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgEigenkontrolleEingabe.RowHeadersWidth = 25
        Me.dgEigenkontrolleEingabe.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgEigenkontrolleEingabe.ShowEditingIcon = False
        Me.dgEigenkontrolleEingabe.Size = New System.Drawing.Size(1048, 293)
        Me.dgEigenkontrolleEingabe.SortDescription = CType(resources.GetObject("dgEigenkontrolleEingabe.SortDescription"), System.Collections.Generic.Dictionary(Of String, String))
        Me.dgEigenkontrolleEingabe.TabIndex = 22
        '
        'lbBrandschutzbuch
        '
        Me.lbBrandschutzbuch.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lbBrandschutzbuch, 3)
        Me.lbBrandschutzbuch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBrandschutzbuch.Location = New System.Drawing.Point(3, 5)
        Me.lbBrandschutzbuch.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbBrandschutzbuch.Name = "lbBrandschutzbuch"
        Me.lbBrandschutzbuch.Size = New System.Drawing.Size(163, 20)
        Me.lbBrandschutzbuch.TabIndex = 0
        Me.lbBrandschutzbuch.Text = "lbBrandschutzbuch"
        '
        'flowAnzeige
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.flowAnzeige, 2)
        Me.flowAnzeige.Controls.Add(Me.Label3)
        Me.flowAnzeige.Controls.Add(Me.nupVon)
        Me.flowAnzeige.Controls.Add(Me.Label4)
        Me.flowAnzeige.Controls.Add(Me.nupBis)
        Me.flowAnzeige.Controls.Add(Me.chkAusgabe)
        Me.flowAnzeige.Controls.Add(Me.cmdAutomZuweisung)
        Me.flowAnzeige.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flowAnzeige.Location = New System.Drawing.Point(3, 108)
        Me.flowAnzeige.Name = "flowAnzeige"
        Me.flowAnzeige.Size = New System.Drawing.Size(582, 29)
        Me.flowAnzeige.TabIndex = 27
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 6)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Anzeige von Monat"
        '
        'nupVon
        '
        Me.nupVon.Location = New System.Drawing.Point(108, 3)
        Me.nupVon.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.nupVon.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nupVon.Name = "nupVon"
        Me.nupVon.Size = New System.Drawing.Size(40, 20)
        Me.nupVon.TabIndex = 1
        Me.nupVon.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(154, 6)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "bis Monat"
        '
        'nupBis
        '
        Me.nupBis.Location = New System.Drawing.Point(213, 3)
        Me.nupBis.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nupBis.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nupBis.Name = "nupBis"
        Me.nupBis.Size = New System.Drawing.Size(40, 20)
        Me.nupBis.TabIndex = 3
        Me.nupBis.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'chkAusgabe
        '
        Me.chkAusgabe.AutoSize = True
        Me.chkAusgabe.Location = New System.Drawing.Point(259, 6)
        Me.chkAusgabe.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.chkAusgabe.Name = "chkAusgabe"
        Me.chkAusgabe.Size = New System.Drawing.Size(168, 17)
        Me.chkAusgabe.TabIndex = 5
        Me.chkAusgabe.Text = "Anzeige/Report einschränken"
        Me.ToolTip1.SetToolTip(Me.chkAusgabe, "Anzeige/Report: Es werden nur die Kontrollen angezeigt," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " die im sel" & _
        "ektiertem Zeitraum(Monat von/bis) eine Tätigkeit zum Ausführen haben ")
        Me.chkAusgabe.UseVisualStyleBackColor = True
        '
        'cmdAutomZuweisung
        '
        Me.cmdAutomZuweisung.Location = New System.Drawing.Point(433, 3)
        Me.cmdAutomZuweisung.Name = "cmdAutomZuweisung"
        Me.cmdAutomZuweisung.Size = New System.Drawing.Size(113, 23)
        Me.cmdAutomZuweisung.TabIndex = 6
        Me.cmdAutomZuweisung.Text = "Autom. Zuweisung"
        Me.cmdAutomZuweisung.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel1, 2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label5)
        Me.FlowLayoutPanel1.Controls.Add(Me.cbNorm)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label6)
        Me.FlowLayoutPanel1.Controls.Add(Me.cbObergruppen)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnStundenaufwand)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 53)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(582, 29)
        Me.FlowLayoutPanel1.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 8)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Norm"
        '
        'cbNorm
        '
        Me.cbNorm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNorm.FormattingEnabled = True
        Me.cbNorm.Location = New System.Drawing.Point(41, 3)
        Me.cbNorm.Name = "cbNorm"
        Me.cbNorm.Size = New System.Drawing.Size(166, 21)
        Me.cbNorm.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(213, 8)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Obergruppen"
        '
        'cbObergruppen
        '
        Me.cbObergruppen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObergruppen.FormattingEnabled = True
        Me.cbObergruppen.Location = New System.Drawing.Point(288, 3)
        Me.cbObergruppen.Name = "cbObergruppen"
        Me.cbObergruppen.Size = New System.Drawing.Size(189, 21)
        Me.cbObergruppen.TabIndex = 1
        '
        'btnStundenaufwand
        '
        Me.btnStundenaufwand.Image = My.Resources.buch
        Me.btnStundenaufwand.Location = New System.Drawing.Point(483, 3)
        Me.btnStundenaufwand.Name = "btnStundenaufwand"
        Me.btnStundenaufwand.Size = New System.Drawing.Size(35, 23)
        Me.btnStundenaufwand.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnStundenaufwand, "Stundenaufwand")
        Me.btnStundenaufwand.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.DataGridFilterBox1)
        Me.FlowLayoutPanel3.Controls.Add(Me.lbAnzahl)
        Me.FlowLayoutPanel3.Controls.Add(Me.cmdDefEigenkontrollen)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(591, 53)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(454, 29)
        Me.FlowLayoutPanel3.TabIndex = 30
        '
        'DataGridFilterBox1
        '
        Me.DataGridFilterBox1.Datagrid = Me.dgEigenkontrolleEingabe
        Me.DataGridFilterBox1.ExcludeColumns = New String(-1) {}
        Me.DataGridFilterBox1.FilterDelay = 250
        Me.DataGridFilterBox1.FilterLabel = Me.lbAnzahl
        Me.DataGridFilterBox1.FilterPrefix = Nothing
        Me.DataGridFilterBox1.FilterPrefixOr = False
        Me.DataGridFilterBox1.Location = New System.Drawing.Point(254, 3)
        Me.DataGridFilterBox1.ManualFilter = Nothing
        Me.DataGridFilterBox1.ManualFilterOr = False
        Me.DataGridFilterBox1.MinimumSize = New System.Drawing.Size(0, 22)
        Me.DataGridFilterBox1.Name = "DataGridFilterBox1"
        Me.DataGridFilterBox1.SetFiltertext = ""
        Me.DataGridFilterBox1.Size = New System.Drawing.Size(197, 22)
        Me.DataGridFilterBox1.TabIndex = 3
        '
        'lbAnzahl
        '
        Me.lbAnzahl.AutoSize = True
        Me.lbAnzahl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAnzahl.Location = New System.Drawing.Point(111, 7)
        Me.lbAnzahl.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.lbAnzahl.Name = "lbAnzahl"
        Me.lbAnzahl.Size = New System.Drawing.Size(137, 13)
        Me.lbAnzahl.TabIndex = 1
        Me.lbAnzahl.Text = "keine Daten gefunden!"
        '
        'cmdDefEigenkontrollen
        '
        Me.cmdDefEigenkontrollen.Location = New System.Drawing.Point(282, 31)
        Me.cmdDefEigenkontrollen.Name = "cmdDefEigenkontrollen"
        Me.cmdDefEigenkontrollen.Size = New System.Drawing.Size(169, 23)
        Me.cmdDefEigenkontrollen.TabIndex = 2
        Me.cmdDefEigenkontrollen.Text = "Definition der Eigenkontrollen"
        Me.cmdDefEigenkontrollen.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel2, 3)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdClose)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdSave)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdPrint)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdAbschließen)
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(9, 433)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(1039, 30)
        Me.FlowLayoutPanel2.TabIndex = 29
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(961, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.icon_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(869, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(86, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.ContextMenuStrip = Me.cmsBericht
        Me.cmdPrint.Image = My.Resources.Printer
        Me.cmdPrint.Location = New System.Drawing.Point(825, 3)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(38, 23)
        Me.cmdPrint.TabIndex = 28
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmsBericht
        '
        Me.cmsBericht.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuEigenkontrollen, Me.cmnuEigenKontrolleExcel})
        Me.cmsBericht.Name = "cmsBericht"
        Me.cmsBericht.Size = New System.Drawing.Size(188, 48)
        '
        'cmnuEigenkontrollen
        '
        Me.cmnuEigenkontrollen.Image = My.Resources.Printer
        Me.cmnuEigenkontrollen.Name = "cmnuEigenkontrollen"
        Me.cmnuEigenkontrollen.Size = New System.Drawing.Size(187, 22)
        Me.cmnuEigenkontrollen.Text = "Eigenkontrollen"
        '
        'cmnuEigenKontrolleExcel
        '
        Me.cmnuEigenKontrolleExcel.Image = My.Resources.Printer
        Me.cmnuEigenKontrolleExcel.Name = "cmnuEigenKontrolleExcel"
        Me.cmnuEigenKontrolleExcel.Size = New System.Drawing.Size(187, 22)
        Me.cmnuEigenKontrolleExcel.Text = "Eigenkontrollen Excel"
        '
        'cmdAbschließen
        '
        Me.cmdAbschließen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAbschließen.Location = New System.Drawing.Point(805, 3)
        Me.cmdAbschließen.Name = "cmdAbschließen"
        Me.cmdAbschließen.Size = New System.Drawing.Size(14, 23)
        Me.cmdAbschließen.TabIndex = 2
        Me.cmdAbschließen.Text = "Abschließen"
        Me.cmdAbschließen.UseVisualStyleBackColor = True
        Me.cmdAbschließen.Visible = False
        '
        'tbtext
        '
        Me.tbtext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbtext.BackColor = System.Drawing.SystemColors.Window
        Me.tbtext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbtext.Location = New System.Drawing.Point(591, 117)
        Me.tbtext.Name = "tbtext"
        Me.tbtext.ReadOnly = True
        Me.tbtext.Size = New System.Drawing.Size(262, 20)
        Me.tbtext.TabIndex = 31
        Me.tbtext.Text = "Eingabefeld für durchgeführte Kontrollen"
        '
        'ucEigenkontrolle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ucEigenkontrolle"
        Me.Size = New System.Drawing.Size(1048, 468)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.dgEigenkontrolleEingabe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flowAnzeige.ResumeLayout(False)
        Me.flowAnzeige.PerformLayout()
        CType(Me.nupVon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupBis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.cmsBericht.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdClose As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdAbschließen As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lbBrandschutzbuch As Label
    Friend WithEvents flowAnzeige As FlowLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents nupVon As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents nupBis As NumericUpDown
    Friend WithEvents cmdPrint As Button
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents cbNorm As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents cbObergruppen As ComboBox
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel3 As FlowLayoutPanel
    Friend WithEvents lbAnzahl As Label
    Friend WithEvents cmdDefEigenkontrollen As Button
    Friend WithEvents tbtext As TextBox
    Friend WithEvents chkAusgabe As CheckBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents DataGridFilterBox1 As TORTERIO.DataGridFilterBox
    Friend WithEvents cmsBericht As ContextMenuStrip
    Friend WithEvents cmnuEigenkontrollen As ToolStripMenuItem
    Friend WithEvents cmnuEigenKontrolleExcel As ToolStripMenuItem
    Friend WithEvents dgEigenkontrolleEingabe As TORTERIO.ADGV.AdvancedDataGridView
    Friend WithEvents cmdAutomZuweisung As Button
    Friend WithEvents btnStundenaufwand As Button
End Class
