<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucBrowser
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucBrowser))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgAbschnitte = New TORTERIO.TORTERIO_DataGridView()
        Me.cmdIpaSelectBSB = New System.Windows.Forms.Button()
        Me.lbBrandschutzbeauftragter = New System.Windows.Forms.Label()
        Me.lbBSBStellvertreter = New System.Windows.Forms.Label()
        Me.lbBSBgesAuftrag = New System.Windows.Forms.Label()
        Me.lbBrandschutzwart = New System.Windows.Forms.Label()
        Me.lbPersonenErinnerungssystem = New System.Windows.Forms.Label()
        Me.lbBrandOrdnungVorhanden = New System.Windows.Forms.Label()
        Me.lbBrandPlanaktStand = New System.Windows.Forms.Label()
        Me.lbSchulungPersSicherheit = New System.Windows.Forms.Label()
        Me.tbBSB = New System.Windows.Forms.TextBox()
        Me.tbBSBStv = New System.Windows.Forms.TextBox()
        Me.tbBSBAuftrag = New System.Windows.Forms.TextBox()
        Me.tbBSBWart = New System.Windows.Forms.TextBox()
        Me.tbPersErinnerung = New System.Windows.Forms.TextBox()
        Me.chkOrdnung = New System.Windows.Forms.CheckBox()
        Me.chkPlan = New System.Windows.Forms.CheckBox()
        Me.chkPersonal = New System.Windows.Forms.CheckBox()
        Me.cmdIpaSelectBSBStv = New System.Windows.Forms.Button()
        Me.cmdIpaSelectBSBAuftrag = New System.Windows.Forms.Button()
        Me.cmdIpaSelectBSBWart = New System.Windows.Forms.Button()
        Me.cmdIpaSelectBSBZusaetzliche = New System.Windows.Forms.Button()
        Me.cmdSchulungBSB = New System.Windows.Forms.Button()
        Me.cmdSchulungBSBStv = New System.Windows.Forms.Button()
        Me.cmdSchulungAuftrag = New System.Windows.Forms.Button()
        Me.cmdSchulungBSBWart = New System.Windows.Forms.Button()
        Me.lbUeberschrift = New System.Windows.Forms.Label()
        Me.cmdAddAbschnitt = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.dgAbschnitte, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.SplitContainer1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(702, 946)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainer1.Panel1MinSize = 300
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.SplitContainer1.Size = New System.Drawing.Size(696, 905)
        Me.SplitContainer1.SplitterDistance = 300
        Me.SplitContainer1.TabIndex = 2
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 304.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.dgAbschnitte, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdIpaSelectBSB, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lbBrandschutzbeauftragter, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lbBSBStellvertreter, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lbBSBgesAuftrag, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lbBrandschutzwart, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lbPersonenErinnerungssystem, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lbBrandOrdnungVorhanden, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lbBrandPlanaktStand, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.lbSchulungPersSicherheit, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.tbBSB, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.tbBSBStv, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.tbBSBAuftrag, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.tbBSBWart, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.tbPersErinnerung, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.chkOrdnung, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPlan, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPersonal, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdIpaSelectBSBStv, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdIpaSelectBSBAuftrag, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdIpaSelectBSBWart, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdIpaSelectBSBZusaetzliche, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdSchulungBSB, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdSchulungBSBStv, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdSchulungAuftrag, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdSchulungBSBWart, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lbUeberschrift, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdAddAbschnitt, 3, 9)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 10
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(696, 300)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'dgAbschnitte
        '
        Me.dgAbschnitte.AllowUserToAddRows = False
        Me.dgAbschnitte.AllowUserToDeleteRows = False
        Me.dgAbschnitte.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Cornsilk
        Me.dgAbschnitte.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgAbschnitte.BackgroundColor = System.Drawing.Color.White
        Me.dgAbschnitte.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAbschnitte.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgAbschnitte.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel2.SetColumnSpan(Me.dgAbschnitte, 2)
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgAbschnitte.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgAbschnitte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgAbschnitte.EnableHeadersVisualStyles = False
        Me.dgAbschnitte.Location = New System.Drawing.Point(0, 245)
        Me.dgAbschnitte.Margin = New System.Windows.Forms.Padding(0)
        Me.dgAbschnitte.MultiSelect = False
        Me.dgAbschnitte.Name = "dgAbschnitte"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAbschnitte.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgAbschnitte.RowHeadersWidth = 25
        Me.dgAbschnitte.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgAbschnitte.ShowEditingIcon = False
        Me.dgAbschnitte.Size = New System.Drawing.Size(591, 55)
        Me.dgAbschnitte.TabIndex = 19
        '
        'cmdIpaSelectBSB
        '
        Me.cmdIpaSelectBSB.AutoSize = True
        Me.cmdIpaSelectBSB.BackgroundImage = CType(resources.GetObject("cmdIpaSelectBSB.BackgroundImage"), System.Drawing.Image)
        Me.cmdIpaSelectBSB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdIpaSelectBSB.FlatAppearance.BorderSize = 0
        Me.cmdIpaSelectBSB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdIpaSelectBSB.ImageKey = "(Keine)"
        Me.cmdIpaSelectBSB.Location = New System.Drawing.Point(594, 33)
        Me.cmdIpaSelectBSB.MinimumSize = New System.Drawing.Size(21, 17)
        Me.cmdIpaSelectBSB.Name = "cmdIpaSelectBSB"
        Me.cmdIpaSelectBSB.Size = New System.Drawing.Size(21, 17)
        Me.cmdIpaSelectBSB.TabIndex = 15
        Me.cmdIpaSelectBSB.UseVisualStyleBackColor = True
        '
        'lbBrandschutzbeauftragter
        '
        Me.lbBrandschutzbeauftragter.AutoSize = True
        Me.lbBrandschutzbeauftragter.Location = New System.Drawing.Point(3, 33)
        Me.lbBrandschutzbeauftragter.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lbBrandschutzbeauftragter.Name = "lbBrandschutzbeauftragter"
        Me.lbBrandschutzbeauftragter.Size = New System.Drawing.Size(0, 13)
        Me.lbBrandschutzbeauftragter.TabIndex = 0
        '
        'lbBSBStellvertreter
        '
        Me.lbBSBStellvertreter.AutoSize = True
        Me.lbBSBStellvertreter.Location = New System.Drawing.Point(3, 61)
        Me.lbBSBStellvertreter.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lbBSBStellvertreter.Name = "lbBSBStellvertreter"
        Me.lbBSBStellvertreter.Size = New System.Drawing.Size(0, 13)
        Me.lbBSBStellvertreter.TabIndex = 0
        '
        'lbBSBgesAuftrag
        '
        Me.lbBSBgesAuftrag.AutoSize = True
        Me.lbBSBgesAuftrag.Location = New System.Drawing.Point(3, 89)
        Me.lbBSBgesAuftrag.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lbBSBgesAuftrag.Name = "lbBSBgesAuftrag"
        Me.lbBSBgesAuftrag.Size = New System.Drawing.Size(0, 13)
        Me.lbBSBgesAuftrag.TabIndex = 0
        '
        'lbBrandschutzwart
        '
        Me.lbBrandschutzwart.AutoSize = True
        Me.lbBrandschutzwart.Location = New System.Drawing.Point(3, 117)
        Me.lbBrandschutzwart.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lbBrandschutzwart.Name = "lbBrandschutzwart"
        Me.lbBrandschutzwart.Size = New System.Drawing.Size(0, 13)
        Me.lbBrandschutzwart.TabIndex = 0
        '
        'lbPersonenErinnerungssystem
        '
        Me.lbPersonenErinnerungssystem.AutoSize = True
        Me.lbPersonenErinnerungssystem.Location = New System.Drawing.Point(3, 145)
        Me.lbPersonenErinnerungssystem.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lbPersonenErinnerungssystem.Name = "lbPersonenErinnerungssystem"
        Me.lbPersonenErinnerungssystem.Size = New System.Drawing.Size(0, 13)
        Me.lbPersonenErinnerungssystem.TabIndex = 0
        '
        'lbBrandOrdnungVorhanden
        '
        Me.lbBrandOrdnungVorhanden.AutoSize = True
        Me.lbBrandOrdnungVorhanden.Location = New System.Drawing.Point(3, 173)
        Me.lbBrandOrdnungVorhanden.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lbBrandOrdnungVorhanden.Name = "lbBrandOrdnungVorhanden"
        Me.lbBrandOrdnungVorhanden.Size = New System.Drawing.Size(0, 13)
        Me.lbBrandOrdnungVorhanden.TabIndex = 0
        '
        'lbBrandPlanaktStand
        '
        Me.lbBrandPlanaktStand.AutoSize = True
        Me.lbBrandPlanaktStand.Location = New System.Drawing.Point(3, 198)
        Me.lbBrandPlanaktStand.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lbBrandPlanaktStand.Name = "lbBrandPlanaktStand"
        Me.lbBrandPlanaktStand.Size = New System.Drawing.Size(0, 13)
        Me.lbBrandPlanaktStand.TabIndex = 0
        '
        'lbSchulungPersSicherheit
        '
        Me.lbSchulungPersSicherheit.AutoSize = True
        Me.lbSchulungPersSicherheit.Location = New System.Drawing.Point(3, 223)
        Me.lbSchulungPersSicherheit.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lbSchulungPersSicherheit.Name = "lbSchulungPersSicherheit"
        Me.lbSchulungPersSicherheit.Size = New System.Drawing.Size(0, 13)
        Me.lbSchulungPersSicherheit.TabIndex = 0
        '
        'tbBSB
        '
        Me.tbBSB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbBSB.BackColor = System.Drawing.SystemColors.Window
        Me.tbBSB.Location = New System.Drawing.Point(307, 33)
        Me.tbBSB.Name = "tbBSB"
        Me.tbBSB.ReadOnly = True
        Me.tbBSB.Size = New System.Drawing.Size(281, 20)
        Me.tbBSB.TabIndex = 1
        '
        'tbBSBStv
        '
        Me.tbBSBStv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbBSBStv.BackColor = System.Drawing.SystemColors.Window
        Me.tbBSBStv.Location = New System.Drawing.Point(307, 61)
        Me.tbBSBStv.Name = "tbBSBStv"
        Me.tbBSBStv.ReadOnly = True
        Me.tbBSBStv.Size = New System.Drawing.Size(281, 20)
        Me.tbBSBStv.TabIndex = 1
        '
        'tbBSBAuftrag
        '
        Me.tbBSBAuftrag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbBSBAuftrag.BackColor = System.Drawing.SystemColors.Window
        Me.tbBSBAuftrag.Location = New System.Drawing.Point(307, 89)
        Me.tbBSBAuftrag.Name = "tbBSBAuftrag"
        Me.tbBSBAuftrag.ReadOnly = True
        Me.tbBSBAuftrag.Size = New System.Drawing.Size(281, 20)
        Me.tbBSBAuftrag.TabIndex = 1
        '
        'tbBSBWart
        '
        Me.tbBSBWart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbBSBWart.BackColor = System.Drawing.SystemColors.Window
        Me.tbBSBWart.Location = New System.Drawing.Point(307, 117)
        Me.tbBSBWart.Name = "tbBSBWart"
        Me.tbBSBWart.ReadOnly = True
        Me.tbBSBWart.Size = New System.Drawing.Size(281, 20)
        Me.tbBSBWart.TabIndex = 1
        '
        'tbPersErinnerung
        '
        Me.tbPersErinnerung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPersErinnerung.BackColor = System.Drawing.SystemColors.Window
        Me.tbPersErinnerung.Location = New System.Drawing.Point(307, 145)
        Me.tbPersErinnerung.Name = "tbPersErinnerung"
        Me.tbPersErinnerung.ReadOnly = True
        Me.tbPersErinnerung.Size = New System.Drawing.Size(281, 20)
        Me.tbPersErinnerung.TabIndex = 1
        '
        'chkOrdnung
        '
        Me.chkOrdnung.AutoSize = True
        Me.chkOrdnung.Location = New System.Drawing.Point(307, 173)
        Me.chkOrdnung.Name = "chkOrdnung"
        Me.chkOrdnung.Size = New System.Drawing.Size(15, 14)
        Me.chkOrdnung.TabIndex = 2
        Me.chkOrdnung.UseVisualStyleBackColor = True
        '
        'chkPlan
        '
        Me.chkPlan.AutoSize = True
        Me.chkPlan.Location = New System.Drawing.Point(307, 198)
        Me.chkPlan.Name = "chkPlan"
        Me.chkPlan.Size = New System.Drawing.Size(15, 14)
        Me.chkPlan.TabIndex = 2
        Me.chkPlan.UseVisualStyleBackColor = True
        '
        'chkPersonal
        '
        Me.chkPersonal.AutoSize = True
        Me.chkPersonal.Location = New System.Drawing.Point(307, 223)
        Me.chkPersonal.Name = "chkPersonal"
        Me.chkPersonal.Size = New System.Drawing.Size(15, 14)
        Me.chkPersonal.TabIndex = 2
        Me.chkPersonal.UseVisualStyleBackColor = True
        '
        'cmdIpaSelectBSBStv
        '
        Me.cmdIpaSelectBSBStv.AutoSize = True
        Me.cmdIpaSelectBSBStv.BackgroundImage = CType(resources.GetObject("cmdIpaSelectBSBStv.BackgroundImage"), System.Drawing.Image)
        Me.cmdIpaSelectBSBStv.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdIpaSelectBSBStv.FlatAppearance.BorderSize = 0
        Me.cmdIpaSelectBSBStv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdIpaSelectBSBStv.ImageKey = "(Keine)"
        Me.cmdIpaSelectBSBStv.Location = New System.Drawing.Point(594, 61)
        Me.cmdIpaSelectBSBStv.MinimumSize = New System.Drawing.Size(21, 17)
        Me.cmdIpaSelectBSBStv.Name = "cmdIpaSelectBSBStv"
        Me.cmdIpaSelectBSBStv.Size = New System.Drawing.Size(21, 17)
        Me.cmdIpaSelectBSBStv.TabIndex = 16
        Me.cmdIpaSelectBSBStv.UseVisualStyleBackColor = True
        '
        'cmdIpaSelectBSBAuftrag
        '
        Me.cmdIpaSelectBSBAuftrag.AutoSize = True
        Me.cmdIpaSelectBSBAuftrag.BackgroundImage = CType(resources.GetObject("cmdIpaSelectBSBAuftrag.BackgroundImage"), System.Drawing.Image)
        Me.cmdIpaSelectBSBAuftrag.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdIpaSelectBSBAuftrag.FlatAppearance.BorderSize = 0
        Me.cmdIpaSelectBSBAuftrag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdIpaSelectBSBAuftrag.ImageKey = "(Keine)"
        Me.cmdIpaSelectBSBAuftrag.Location = New System.Drawing.Point(594, 89)
        Me.cmdIpaSelectBSBAuftrag.MinimumSize = New System.Drawing.Size(21, 17)
        Me.cmdIpaSelectBSBAuftrag.Name = "cmdIpaSelectBSBAuftrag"
        Me.cmdIpaSelectBSBAuftrag.Size = New System.Drawing.Size(21, 17)
        Me.cmdIpaSelectBSBAuftrag.TabIndex = 16
        Me.cmdIpaSelectBSBAuftrag.UseVisualStyleBackColor = True
        '
        'cmdIpaSelectBSBWart
        '
        Me.cmdIpaSelectBSBWart.AutoSize = True
        Me.cmdIpaSelectBSBWart.BackgroundImage = CType(resources.GetObject("cmdIpaSelectBSBWart.BackgroundImage"), System.Drawing.Image)
        Me.cmdIpaSelectBSBWart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdIpaSelectBSBWart.FlatAppearance.BorderSize = 0
        Me.cmdIpaSelectBSBWart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdIpaSelectBSBWart.ImageKey = "(Keine)"
        Me.cmdIpaSelectBSBWart.Location = New System.Drawing.Point(594, 117)
        Me.cmdIpaSelectBSBWart.MinimumSize = New System.Drawing.Size(21, 17)
        Me.cmdIpaSelectBSBWart.Name = "cmdIpaSelectBSBWart"
        Me.cmdIpaSelectBSBWart.Size = New System.Drawing.Size(21, 17)
        Me.cmdIpaSelectBSBWart.TabIndex = 16
        Me.cmdIpaSelectBSBWart.UseVisualStyleBackColor = True
        '
        'cmdIpaSelectBSBZusaetzliche
        '
        Me.cmdIpaSelectBSBZusaetzliche.AutoSize = True
        Me.cmdIpaSelectBSBZusaetzliche.BackgroundImage = CType(resources.GetObject("cmdIpaSelectBSBZusaetzliche.BackgroundImage"), System.Drawing.Image)
        Me.cmdIpaSelectBSBZusaetzliche.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdIpaSelectBSBZusaetzliche.FlatAppearance.BorderSize = 0
        Me.cmdIpaSelectBSBZusaetzliche.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdIpaSelectBSBZusaetzliche.ImageKey = "(Keine)"
        Me.cmdIpaSelectBSBZusaetzliche.Location = New System.Drawing.Point(594, 145)
        Me.cmdIpaSelectBSBZusaetzliche.MinimumSize = New System.Drawing.Size(21, 17)
        Me.cmdIpaSelectBSBZusaetzliche.Name = "cmdIpaSelectBSBZusaetzliche"
        Me.cmdIpaSelectBSBZusaetzliche.Size = New System.Drawing.Size(21, 17)
        Me.cmdIpaSelectBSBZusaetzliche.TabIndex = 16
        Me.cmdIpaSelectBSBZusaetzliche.UseVisualStyleBackColor = True
        '
        'cmdSchulungBSB
        '
        Me.cmdSchulungBSB.Location = New System.Drawing.Point(619, 33)
        Me.cmdSchulungBSB.Name = "cmdSchulungBSB"
        Me.cmdSchulungBSB.Size = New System.Drawing.Size(74, 21)
        Me.cmdSchulungBSB.TabIndex = 17
        Me.cmdSchulungBSB.Text = "Schulung"
        Me.cmdSchulungBSB.UseVisualStyleBackColor = True
        '
        'cmdSchulungBSBStv
        '
        Me.cmdSchulungBSBStv.Location = New System.Drawing.Point(619, 61)
        Me.cmdSchulungBSBStv.Name = "cmdSchulungBSBStv"
        Me.cmdSchulungBSBStv.Size = New System.Drawing.Size(74, 21)
        Me.cmdSchulungBSBStv.TabIndex = 17
        Me.cmdSchulungBSBStv.Text = "Schulung"
        Me.cmdSchulungBSBStv.UseVisualStyleBackColor = True
        '
        'cmdSchulungAuftrag
        '
        Me.cmdSchulungAuftrag.Location = New System.Drawing.Point(619, 89)
        Me.cmdSchulungAuftrag.Name = "cmdSchulungAuftrag"
        Me.cmdSchulungAuftrag.Size = New System.Drawing.Size(74, 21)
        Me.cmdSchulungAuftrag.TabIndex = 17
        Me.cmdSchulungAuftrag.Text = "Schulung"
        Me.cmdSchulungAuftrag.UseVisualStyleBackColor = True
        '
        'cmdSchulungBSBWart
        '
        Me.cmdSchulungBSBWart.Location = New System.Drawing.Point(619, 117)
        Me.cmdSchulungBSBWart.Name = "cmdSchulungBSBWart"
        Me.cmdSchulungBSBWart.Size = New System.Drawing.Size(74, 21)
        Me.cmdSchulungBSBWart.TabIndex = 17
        Me.cmdSchulungBSBWart.Text = "Schulung"
        Me.cmdSchulungBSBWart.UseVisualStyleBackColor = True
        '
        'lbUeberschrift
        '
        Me.lbUeberschrift.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lbUeberschrift, 4)
        Me.lbUeberschrift.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUeberschrift.Location = New System.Drawing.Point(3, 10)
        Me.lbUeberschrift.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lbUeberschrift.Name = "lbUeberschrift"
        Me.lbUeberschrift.Size = New System.Drawing.Size(104, 16)
        Me.lbUeberschrift.TabIndex = 18
        Me.lbUeberschrift.Text = "lbUeberschrift"
        '
        'cmdAddAbschnitt
        '
        Me.cmdAddAbschnitt.Location = New System.Drawing.Point(618, 247)
        Me.cmdAddAbschnitt.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdAddAbschnitt.Name = "cmdAddAbschnitt"
        Me.cmdAddAbschnitt.Size = New System.Drawing.Size(68, 42)
        Me.cmdAddAbschnitt.TabIndex = 20
        Me.cmdAddAbschnitt.Text = "Abschnitt hinzufügen"
        Me.cmdAddAbschnitt.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdClose)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdSave)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 914)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(696, 29)
        Me.FlowLayoutPanel1.TabIndex = 3
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Image = My.Resources.Resources.delete
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(616, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(77, 23)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Image = My.Resources.Resources.icon_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(529, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(81, 23)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'ucBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ucBrowser"
        Me.Size = New System.Drawing.Size(702, 946)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.dgAbschnitte, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents cmdClose As Button
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lbBrandschutzbeauftragter As Label
    Friend WithEvents lbBSBStellvertreter As Label
    Friend WithEvents lbBSBgesAuftrag As Label
    Friend WithEvents lbBrandschutzwart As Label
    Friend WithEvents lbPersonenErinnerungssystem As Label
    Friend WithEvents lbBrandOrdnungVorhanden As Label
    Friend WithEvents lbBrandPlanaktStand As Label
    Friend WithEvents lbSchulungPersSicherheit As Label
    Friend WithEvents tbBSB As TextBox
    Friend WithEvents tbBSBStv As TextBox
    Friend WithEvents tbBSBAuftrag As TextBox
    Friend WithEvents tbBSBWart As TextBox
    Friend WithEvents tbPersErinnerung As TextBox
    Friend WithEvents chkOrdnung As CheckBox
    Friend WithEvents chkPlan As CheckBox
    Friend WithEvents chkPersonal As CheckBox
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdIpaSelectBSB As Button
    Friend WithEvents cmdIpaSelectBSBStv As Button
    Friend WithEvents cmdIpaSelectBSBAuftrag As Button
    Friend WithEvents cmdIpaSelectBSBWart As Button
    Friend WithEvents cmdIpaSelectBSBZusaetzliche As Button
    Friend WithEvents cmdSchulungBSB As Button
    Friend WithEvents cmdSchulungBSBStv As Button
    Friend WithEvents cmdSchulungAuftrag As Button
    Friend WithEvents cmdSchulungBSBWart As Button
    Friend WithEvents lbUeberschrift As Label
    Friend WithEvents dgAbschnitte As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents cmdAddAbschnitt As Button
End Class
