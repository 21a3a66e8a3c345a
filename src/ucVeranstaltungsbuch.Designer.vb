<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucVeranstaltungsbuch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucVeranstaltungsbuch))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgDaten = New TORTERIO.TORTERIO_DataGridView()
        Me.dtp1 = New System.Windows.Forms.DateTimePicker()
        Me.cmdAddDatum = New System.Windows.Forms.Button()
        Me.cmdVerwaltung = New System.Windows.Forms.Button()
        Me.cmsVerwaltung = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuMitarbeiterpool = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuEingabeArzt = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuEingabeJurist = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgDaten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsVerwaltung.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel1, 3)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdClose)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdPrint)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 593)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(805, 29)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(727, 3)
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
        Me.cmdPrint.Location = New System.Drawing.Point(683, 3)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(38, 23)
        Me.cmdPrint.TabIndex = 29
        Me.cmdPrint.UseVisualStyleBackColor = True
        Me.cmdPrint.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 26.01726!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 73.98273!))
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.dgDaten, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.dtp1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdAddDatum, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdVerwaltung, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 92.54032!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.459677!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(811, 635)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'dgDaten
        '
        Me.dgDaten.AllowUserToAddRows = False
        Me.dgDaten.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Cornsilk
        Me.dgDaten.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgDaten.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgDaten.BackgroundColor = System.Drawing.Color.White
        Me.dgDaten.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDaten.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgDaten.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgDaten, 3)
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDaten.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgDaten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgDaten.EnableHeadersVisualStyles = False
        Me.dgDaten.Location = New System.Drawing.Point(0, 44)
        Me.dgDaten.Margin = New System.Windows.Forms.Padding(0)
        Me.dgDaten.MultiSelect = False
        Me.dgDaten.Name = "dgDaten"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDaten.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgDaten.RowHeadersWidth = 25
        Me.dgDaten.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgDaten.ShowEditingIcon = False
        Me.dgDaten.Size = New System.Drawing.Size(811, 546)
        Me.dgDaten.TabIndex = 24
        '
        'dtp1
        '
        Me.dtp1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtp1.Location = New System.Drawing.Point(3, 4)
        Me.dtp1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.dtp1.Name = "dtp1"
        Me.dtp1.Size = New System.Drawing.Size(182, 20)
        Me.dtp1.TabIndex = 25
        '
        'cmdAddDatum
        '
        Me.cmdAddDatum.Image = My.Resources.Resources.add
        Me.cmdAddDatum.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddDatum.Location = New System.Drawing.Point(191, 3)
        Me.cmdAddDatum.Name = "cmdAddDatum"
        Me.cmdAddDatum.Size = New System.Drawing.Size(82, 23)
        Me.cmdAddDatum.TabIndex = 26
        Me.cmdAddDatum.Text = "hinzufügen"
        Me.cmdAddDatum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmdAddDatum, "Datum hinfzufügen")
        Me.cmdAddDatum.UseVisualStyleBackColor = True
        '
        'cmdVerwaltung
        '
        Me.cmdVerwaltung.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVerwaltung.ContextMenuStrip = Me.cmsVerwaltung
        Me.cmdVerwaltung.Location = New System.Drawing.Point(730, 3)
        Me.cmdVerwaltung.Name = "cmdVerwaltung"
        Me.cmdVerwaltung.Size = New System.Drawing.Size(78, 23)
        Me.cmdVerwaltung.TabIndex = 27
        Me.cmdVerwaltung.Text = "Verwaltung"
        Me.cmdVerwaltung.UseVisualStyleBackColor = True
        '
        'cmsVerwaltung
        '
        Me.cmsVerwaltung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuMitarbeiterpool, Me.cmnuEingabeArzt, Me.cmnuEingabeJurist})
        Me.cmsVerwaltung.Name = "cmsVerwaltung"
        Me.cmsVerwaltung.Size = New System.Drawing.Size(202, 70)
        '
        'cmnuMitarbeiterpool
        '
        Me.cmnuMitarbeiterpool.Name = "cmnuMitarbeiterpool"
        Me.cmnuMitarbeiterpool.Size = New System.Drawing.Size(201, 22)
        Me.cmnuMitarbeiterpool.Text = "Eingabe MitarbeiterPool"
        '
        'cmnuEingabeArzt
        '
        Me.cmnuEingabeArzt.Name = "cmnuEingabeArzt"
        Me.cmnuEingabeArzt.Size = New System.Drawing.Size(201, 22)
        Me.cmnuEingabeArzt.Text = "Eingabe Ärzte"
        '
        'cmnuEingabeJurist
        '
        Me.cmnuEingabeJurist.Name = "cmnuEingabeJurist"
        Me.cmnuEingabeJurist.Size = New System.Drawing.Size(201, 22)
        Me.cmnuEingabeJurist.Text = "Eingabe Juristen"
        '
        'ucVeranstaltungsbuch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ucVeranstaltungsbuch"
        Me.Size = New System.Drawing.Size(811, 635)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.dgDaten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsVerwaltung.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents dgDaten As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents dtp1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdAddDatum As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdVerwaltung As System.Windows.Forms.Button
    Friend WithEvents cmsVerwaltung As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuMitarbeiterpool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuEingabeArzt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuEingabeJurist As System.Windows.Forms.ToolStripMenuItem
End Class
