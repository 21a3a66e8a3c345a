<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FVBEingabe
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FVBEingabe))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.chkQuittierung = New System.Windows.Forms.CheckBox()
        Me.lbQuittiert = New System.Windows.Forms.Label()
        Me.chkAbgezeichnet = New System.Windows.Forms.CheckBox()
        Me.lbabgezeichnet = New System.Windows.Forms.Label()
        Me.dgPersonen = New TORTERIO.TORTERIO_DataGridView()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbVeranstaltung = New System.Windows.Forms.TextBox()
        Me.cmdAddVeranstaltung = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbUeberschrift = New System.Windows.Forms.Label()
        Me.AddPNR = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdUebernahme = New System.Windows.Forms.Button()
        Me.cmbVorlage = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.dgPersonen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.dgPersonen, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lbUeberschrift, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.AddPNR, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel3, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(775, 677)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'FlowLayoutPanel1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel1, 2)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdClose)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdPrint)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkQuittierung)
        Me.FlowLayoutPanel1.Controls.Add(Me.lbQuittiert)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkAbgezeichnet)
        Me.FlowLayoutPanel1.Controls.Add(Me.lbabgezeichnet)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 645)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(769, 29)
        Me.FlowLayoutPanel1.TabIndex = 27
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(691, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.Location = New System.Drawing.Point(647, 3)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(38, 23)
        Me.cmdPrint.TabIndex = 29
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'chkQuittierung
        '
        Me.chkQuittierung.AutoSize = True
        Me.chkQuittierung.Location = New System.Drawing.Point(564, 5)
        Me.chkQuittierung.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.chkQuittierung.Name = "chkQuittierung"
        Me.chkQuittierung.Size = New System.Drawing.Size(77, 17)
        Me.chkQuittierung.TabIndex = 35
        Me.chkQuittierung.Text = "Quittierung"
        Me.chkQuittierung.UseVisualStyleBackColor = True
        '
        'lbQuittiert
        '
        Me.lbQuittiert.AutoSize = True
        Me.lbQuittiert.Location = New System.Drawing.Point(485, 6)
        Me.lbQuittiert.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lbQuittiert.Name = "lbQuittiert"
        Me.lbQuittiert.Size = New System.Drawing.Size(73, 13)
        Me.lbQuittiert.TabIndex = 36
        Me.lbQuittiert.Text = "Quittiert durch"
        '
        'chkAbgezeichnet
        '
        Me.chkAbgezeichnet.AutoSize = True
        Me.chkAbgezeichnet.Location = New System.Drawing.Point(388, 5)
        Me.chkAbgezeichnet.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.chkAbgezeichnet.Name = "chkAbgezeichnet"
        Me.chkAbgezeichnet.Size = New System.Drawing.Size(91, 17)
        Me.chkAbgezeichnet.TabIndex = 38
        Me.chkAbgezeichnet.Text = "Abgezeichnet"
        Me.chkAbgezeichnet.UseVisualStyleBackColor = True
        '
        'lbabgezeichnet
        '
        Me.lbabgezeichnet.AutoSize = True
        Me.lbabgezeichnet.Location = New System.Drawing.Point(290, 6)
        Me.lbabgezeichnet.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lbabgezeichnet.Name = "lbabgezeichnet"
        Me.lbabgezeichnet.Size = New System.Drawing.Size(92, 13)
        Me.lbabgezeichnet.TabIndex = 37
        Me.lbabgezeichnet.Text = "abgezeichnet von"
        '
        'dgPersonen
        '
        Me.dgPersonen.AllowUserToAddRows = False
        Me.dgPersonen.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Cornsilk
        Me.dgPersonen.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgPersonen.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgPersonen.BackgroundColor = System.Drawing.Color.White
        Me.dgPersonen.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgPersonen.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgPersonen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgPersonen.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgPersonen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgPersonen.EnableHeadersVisualStyles = False
        Me.dgPersonen.Location = New System.Drawing.Point(0, 30)
        Me.dgPersonen.Margin = New System.Windows.Forms.Padding(0)
        Me.dgPersonen.MultiSelect = False
        Me.dgPersonen.Name = "dgPersonen"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgPersonen.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgPersonen.RowHeadersWidth = 25
        Me.dgPersonen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgPersonen.ShowEditingIcon = False
        Me.dgPersonen.Size = New System.Drawing.Size(733, 120)
        Me.dgPersonen.TabIndex = 25
        '
        'TabControl1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 234)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(769, 405)
        Me.TabControl1.TabIndex = 28
        '
        'FlowLayoutPanel2
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel2, 2)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel2.Controls.Add(Me.tbVeranstaltung)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdAddVeranstaltung)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 200)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(775, 31)
        Me.FlowLayoutPanel2.TabIndex = 30
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 13)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Name der Veranstaltung"
        '
        'tbVeranstaltung
        '
        Me.tbVeranstaltung.Location = New System.Drawing.Point(130, 3)
        Me.tbVeranstaltung.Name = "tbVeranstaltung"
        Me.tbVeranstaltung.Size = New System.Drawing.Size(218, 20)
        Me.tbVeranstaltung.TabIndex = 30
        '
        'cmdAddVeranstaltung
        '
        Me.cmdAddVeranstaltung.Image = My.Resources.Resources.add
        Me.cmdAddVeranstaltung.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddVeranstaltung.Location = New System.Drawing.Point(354, 3)
        Me.cmdAddVeranstaltung.Name = "cmdAddVeranstaltung"
        Me.cmdAddVeranstaltung.Size = New System.Drawing.Size(151, 23)
        Me.cmdAddVeranstaltung.TabIndex = 29
        Me.cmdAddVeranstaltung.Text = "Veranstaltung hinzufügen"
        Me.cmdAddVeranstaltung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmdAddVeranstaltung, "Veranstaltung hinzufügen")
        Me.cmdAddVeranstaltung.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Location = New System.Drawing.Point(3, 183)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(769, 3)
        Me.Panel1.TabIndex = 32
        '
        'lbUeberschrift
        '
        Me.lbUeberschrift.AutoSize = True
        Me.lbUeberschrift.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUeberschrift.Location = New System.Drawing.Point(3, 7)
        Me.lbUeberschrift.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.lbUeberschrift.Name = "lbUeberschrift"
        Me.lbUeberschrift.Size = New System.Drawing.Size(86, 13)
        Me.lbUeberschrift.TabIndex = 33
        Me.lbUeberschrift.Text = "lbUeberschrift"
        '
        'AddPNR
        '
        Me.AddPNR.Image = CType(resources.GetObject("AddPNR.Image"), System.Drawing.Image)
        Me.AddPNR.Location = New System.Drawing.Point(736, 33)
        Me.AddPNR.Name = "AddPNR"
        Me.AddPNR.Size = New System.Drawing.Size(33, 23)
        Me.AddPNR.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.AddPNR, "Personen hinzufügen")
        Me.AddPNR.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel3, 2)
        Me.FlowLayoutPanel3.Controls.Add(Me.cmdSave)
        Me.FlowLayoutPanel3.Controls.Add(Me.cmdUebernahme)
        Me.FlowLayoutPanel3.Controls.Add(Me.cmbVorlage)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(0, 150)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(775, 30)
        Me.FlowLayoutPanel3.TabIndex = 34
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Enabled = False
        Me.cmdSave.Image = My.Resources.Resources.icon_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(684, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(88, 23)
        Me.cmdSave.TabIndex = 30
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdUebernahme
        '
        Me.cmdUebernahme.Image = My.Resources.Resources.verschieben
        Me.cmdUebernahme.Location = New System.Drawing.Point(650, 3)
        Me.cmdUebernahme.Name = "cmdUebernahme"
        Me.cmdUebernahme.Size = New System.Drawing.Size(28, 23)
        Me.cmdUebernahme.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.cmdUebernahme, "Personen aus der Vorlage übernehmen")
        Me.cmdUebernahme.UseVisualStyleBackColor = True
        '
        'cmbVorlage
        '
        Me.cmbVorlage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVorlage.FormattingEnabled = True
        Me.cmbVorlage.Location = New System.Drawing.Point(413, 4)
        Me.cmbVorlage.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.cmbVorlage.Name = "cmbVorlage"
        Me.cmbVorlage.Size = New System.Drawing.Size(231, 21)
        Me.cmbVorlage.TabIndex = 31
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(319, 8)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Vorlagenauswahl"
        '
        'FVBEingabe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(775, 677)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "FVBEingabe"
        Me.Text = "Veranstaltungsbuch Eingabe"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.dgPersonen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgPersonen As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents AddPNR As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmdAddVeranstaltung As System.Windows.Forms.Button
    Friend WithEvents tbVeranstaltung As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbUeberschrift As System.Windows.Forms.Label
    Friend WithEvents chkQuittierung As System.Windows.Forms.CheckBox
    Friend WithEvents lbQuittiert As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmbVorlage As System.Windows.Forms.ComboBox
    Friend WithEvents cmdUebernahme As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkAbgezeichnet As System.Windows.Forms.CheckBox
    Friend WithEvents lbabgezeichnet As System.Windows.Forms.Label
End Class
