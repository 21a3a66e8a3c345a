<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BrsPersonAnzeige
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BrsPersonAnzeige))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbUeberschrift = New System.Windows.Forms.Label()
        Me.dgBrandSchulung = New TORTERIO.TORTERIO_DataGridView()
        Me.colAktuellSetzen = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colObjTyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSchulungsname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSchulungsDT = New GarlaRen.CalendarColumn()
        Me.colDelete = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colFill = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cbPerName = New System.Windows.Forms.ComboBox()
        Me.tbSchulungsname = New System.Windows.Forms.TextBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lbDoc = New System.Windows.Forms.LinkLabel()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.hlp = New TORTERIO.BLL.TORTERIOHelpProvider()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgBrandSchulung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.03571!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.96429!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lbUeberschrift, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.dgBrandSchulung, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cbPerName, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tbSchulungsname, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdAdd, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lbDoc, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdHelp, 3, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(639, 476)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lbUeberschrift
        '
        Me.lbUeberschrift.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lbUeberschrift, 3)
        Me.lbUeberschrift.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUeberschrift.Location = New System.Drawing.Point(3, 5)
        Me.lbUeberschrift.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.lbUeberschrift.Name = "lbUeberschrift"
        Me.lbUeberschrift.Size = New System.Drawing.Size(147, 16)
        Me.lbUeberschrift.TabIndex = 18
        Me.lbUeberschrift.Text = "Übersicht Schulungen"
        '
        'dgBrandSchulung
        '
        Me.dgBrandSchulung.AllowUserToAddRows = False
        Me.dgBrandSchulung.AllowUserToDeleteRows = False
        Me.dgBrandSchulung.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Cornsilk
        Me.dgBrandSchulung.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgBrandSchulung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgBrandSchulung.BackgroundColor = System.Drawing.Color.White
        Me.dgBrandSchulung.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgBrandSchulung.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgBrandSchulung.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgBrandSchulung.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAktuellSetzen, Me.colID, Me.colObjTyp, Me.colSchulungsname, Me.colSchulungsDT, Me.colDelete, Me.colFill})
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgBrandSchulung, 3)
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgBrandSchulung.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgBrandSchulung.EnableHeadersVisualStyles = False
        Me.hlp.SetHelpKeyword(Me.dgBrandSchulung, "ms-its:hilfesystem.chm::/Brandschutzmanagement.chm::/Brandschutz.htm#BrandSchulung" & _
        "")
        Me.hlp.SetHelpNavigator(Me.dgBrandSchulung, System.Windows.Forms.HelpNavigator.Topic)
        Me.dgBrandSchulung.Location = New System.Drawing.Point(20, 71)
        Me.dgBrandSchulung.Margin = New System.Windows.Forms.Padding(0)
        Me.dgBrandSchulung.MultiSelect = False
        Me.dgBrandSchulung.Name = "dgBrandSchulung"
        Me.dgBrandSchulung.RowHeadersWidth = 25
        Me.dgBrandSchulung.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgBrandSchulung.ShowEditingIcon = False
        Me.hlp.SetShowHelp(Me.dgBrandSchulung, True)
        Me.dgBrandSchulung.Size = New System.Drawing.Size(619, 354)
        Me.dgBrandSchulung.TabIndex = 1
        '
        'colAktuellSetzen
        '
        Me.colAktuellSetzen.HeaderText = ""
        Me.colAktuellSetzen.Name = "colAktuellSetzen"
        Me.colAktuellSetzen.Text = "Datum aktu."
        Me.colAktuellSetzen.UseColumnTextForButtonValue = True
        Me.colAktuellSetzen.Visible = False
        '
        'colID
        '
        Me.colID.DataPropertyName = "ID"
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        Me.colID.Visible = False
        '
        'colObjTyp
        '
        Me.colObjTyp.DataPropertyName = "perName"
        Me.colObjTyp.HeaderText = "Name"
        Me.colObjTyp.Name = "colObjTyp"
        Me.colObjTyp.ReadOnly = True
        Me.colObjTyp.Width = 180
        '
        'colSchulungsname
        '
        Me.colSchulungsname.DataPropertyName = "schulungsname"
        Me.colSchulungsname.HeaderText = "Schulungsname"
        Me.colSchulungsname.Name = "colSchulungsname"
        Me.colSchulungsname.Width = 180
        '
        'colSchulungsDT
        '
        Me.colSchulungsDT.DataPropertyName = "SchulungsDT"
        DataGridViewCellStyle4.Format = "yyyy-MM-dd"
        Me.colSchulungsDT.DefaultCellStyle = DataGridViewCellStyle4
        Me.colSchulungsDT.EditOnEnter = False
        Me.colSchulungsDT.HeaderText = "Schulungsdatum"
        Me.colSchulungsDT.Name = "colSchulungsDT"
        Me.colSchulungsDT.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSchulungsDT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colSchulungsDT.Width = 110
        '
        'colDelete
        '
        Me.colDelete.FillWeight = 25.0!
        Me.colDelete.HeaderText = ""
        Me.colDelete.Image = CType(resources.GetObject("colDelete.Image"), System.Drawing.Image)
        Me.colDelete.Name = "colDelete"
        Me.colDelete.Width = 25
        '
        'colFill
        '
        Me.colFill.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colFill.HeaderText = ""
        Me.colFill.Name = "colFill"
        Me.colFill.ReadOnly = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel2, 4)
        Me.Panel2.Location = New System.Drawing.Point(3, 428)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(633, 4)
        Me.Panel2.TabIndex = 20
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 4)
        Me.Panel1.Location = New System.Drawing.Point(3, 33)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(633, 4)
        Me.Panel1.TabIndex = 21
        '
        'cbPerName
        '
        Me.cbPerName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPerName.FormattingEnabled = True
        Me.hlp.SetHelpKeyword(Me.cbPerName, "ms-its:hilfesystem.chm::/Brandschutzmanagement.chm::/Brandschutz.htm#BrandSchulung" & _
        "")
        Me.hlp.SetHelpNavigator(Me.cbPerName, System.Windows.Forms.HelpNavigator.Topic)
        Me.cbPerName.Location = New System.Drawing.Point(23, 43)
        Me.cbPerName.Name = "cbPerName"
        Me.hlp.SetShowHelp(Me.cbPerName, True)
        Me.cbPerName.Size = New System.Drawing.Size(163, 21)
        Me.cbPerName.TabIndex = 40
        '
        'tbSchulungsname
        '
        Me.hlp.SetHelpKeyword(Me.tbSchulungsname, "ms-its:hilfesystem.chm::/Brandschutzmanagement.chm::/Brandschutz.htm#BrandSchulung" & _
        "")
        Me.hlp.SetHelpNavigator(Me.tbSchulungsname, System.Windows.Forms.HelpNavigator.Topic)
        Me.tbSchulungsname.Location = New System.Drawing.Point(192, 43)
        Me.tbSchulungsname.Name = "tbSchulungsname"
        Me.hlp.SetShowHelp(Me.tbSchulungsname, True)
        Me.tbSchulungsname.Size = New System.Drawing.Size(338, 20)
        Me.tbSchulungsname.TabIndex = 41
        '
        'cmdAdd
        '
        Me.hlp.SetHelpKeyword(Me.cmdAdd, "ms-its:hilfesystem.chm::/Brandschutzmanagement.chm::/Brandschutz.htm#BrandSchulung" & _
        "")
        Me.hlp.SetHelpNavigator(Me.cmdAdd, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmdAdd.Location = New System.Drawing.Point(536, 43)
        Me.cmdAdd.Name = "cmdAdd"
        Me.hlp.SetShowHelp(Me.cmdAdd, True)
        Me.cmdAdd.Size = New System.Drawing.Size(75, 22)
        Me.cmdAdd.TabIndex = 42
        Me.cmdAdd.Text = "Hinzufügen"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 43.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cmdClose, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdSave, 0, 0)
        Me.hlp.SetHelpKeyword(Me.TableLayoutPanel2, "ms-its:hilfesystem.chm::/Brandschutzmanagement.chm::/Brandschutz.htm#BrandSchulung" & _
        "")
        Me.hlp.SetHelpNavigator(Me.TableLayoutPanel2, System.Windows.Forms.HelpNavigator.Topic)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(440, 440)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.hlp.SetShowHelp(Me.TableLayoutPanel2, True)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(196, 33)
        Me.TableLayoutPanel2.TabIndex = 39
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hlp.SetHelpKeyword(Me.cmdClose, "ms-its:hilfesystem.chm::/Brandschutzmanagement.chm::/Brandschutz.htm#BrandSchulung" & _
        "")
        Me.hlp.SetHelpNavigator(Me.cmdClose, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmdClose.Location = New System.Drawing.Point(118, 5)
        Me.cmdClose.Name = "cmdClose"
        Me.hlp.SetShowHelp(Me.cmdClose, True)
        Me.cmdClose.Size = New System.Drawing.Size(75, 25)
        Me.cmdClose.TabIndex = 36
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Enabled = False
        Me.hlp.SetHelpKeyword(Me.cmdSave, "ms-its:hilfesystem.chm::/Brandschutzmanagement.chm::/Brandschutz.htm#BrandSchulung" & _
        "")
        Me.hlp.SetHelpNavigator(Me.cmdSave, System.Windows.Forms.HelpNavigator.Topic)
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(26, 5)
        Me.cmdSave.Name = "cmdSave"
        Me.hlp.SetShowHelp(Me.cmdSave, True)
        Me.cmdSave.Size = New System.Drawing.Size(82, 25)
        Me.cmdSave.TabIndex = 25
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lbDoc
        '
        Me.lbDoc.AutoSize = True
        Me.hlp.SetHelpKeyword(Me.lbDoc, "management")
        Me.hlp.SetHelpNavigator(Me.lbDoc, System.Windows.Forms.HelpNavigator.Topic)
        Me.lbDoc.Location = New System.Drawing.Point(23, 443)
        Me.lbDoc.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.lbDoc.Name = "lbDoc"
        Me.hlp.SetShowHelp(Me.lbDoc, True)
        Me.lbDoc.Size = New System.Drawing.Size(74, 13)
        Me.lbDoc.TabIndex = 43
        Me.lbDoc.TabStop = True
        Me.lbDoc.Text = "Dokumente ..."
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Image = CType(resources.GetObject("cmdHelp.Image"), System.Drawing.Image)
        Me.cmdHelp.Location = New System.Drawing.Point(605, 3)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(31, 23)
        Me.cmdHelp.TabIndex = 260
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "ID"
        Me.DataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "perName"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 180
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "schulungsname"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Schulungsname"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 180
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn4.HeaderText = ""
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'BrsPersonAnzeige
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(639, 476)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.hlp.SetHelpKeyword(Me, "ms-its:hilfesystem.chm::/Brandschutzmanagement.chm::/Brandschutz.htm#BrandSchulung" & _
        "")
        Me.hlp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BrsPersonAnzeige"
        Me.hlp.SetShowHelp(Me, True)
        Me.Text = "Brandschutz - Schulungen"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.dgBrandSchulung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgBrandSchulung As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents lbUeberschrift As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cbPerName As System.Windows.Forms.ComboBox
    Friend WithEvents tbSchulungsname As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents lbDoc As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents hlp As System.Windows.Forms.HelpProvider
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAktuellSetzen As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colObjTyp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSchulungsname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSchulungsDT As GarlaRen.CalendarColumn
    Friend WithEvents colDelete As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colFill As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
