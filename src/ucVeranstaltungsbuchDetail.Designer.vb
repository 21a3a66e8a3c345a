<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucVeranstaltungsbuchDetail
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucVeranstaltungsbuchDetail))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbSicherheitsbeleuchtung = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tbBesucher = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pbVergleich = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbBeginn = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbEnde = New System.Windows.Forms.TextBox()
        Me.cmbDienstfuehrender = New System.Windows.Forms.ComboBox()
        Me.cmbP1 = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.lbDokumente = New System.Windows.Forms.LinkLabel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tbBeschreibung = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tbBemerkung = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbBegehung = New System.Windows.Forms.TextBox()
        Me.cmbP2 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbP3 = New System.Windows.Forms.ComboBox()
        Me.cmbKurtine = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbArzt = New System.Windows.Forms.ComboBox()
        Me.cmbJurist = New System.Windows.Forms.ComboBox()
        Me.ComboLookupValueArt = New TORTERIO.BLL.ComboLookupValues()
        Me.cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuVeranstaltungDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pbVergleich, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.cms.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 128.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 264.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.tbSicherheitsbeleuchtung, 3, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.tbBesucher, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.pbVergleich, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.tbBeginn, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tbEnde, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDienstfuehrender, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbP1, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tbBeschreibung, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.tbBemerkung, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.tbBegehung, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbP2, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbP3, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbKurtine, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbArzt, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbJurist, 3, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboLookupValueArt, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 12
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(759, 385)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'tbSicherheitsbeleuchtung
        '
        Me.tbSicherheitsbeleuchtung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSicherheitsbeleuchtung.Location = New System.Drawing.Point(498, 291)
        Me.tbSicherheitsbeleuchtung.MaxLength = 250
        Me.tbSicherheitsbeleuchtung.Name = "tbSicherheitsbeleuchtung"
        Me.tbSicherheitsbeleuchtung.Size = New System.Drawing.Size(258, 20)
        Me.tbSicherheitsbeleuchtung.TabIndex = 112
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(370, 294)
        Me.Label15.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(118, 13)
        Me.Label15.TabIndex = 111
        Me.Label15.Text = "Sicherheitsbeleuchtung"
        '
        'tbBesucher
        '
        Me.tbBesucher.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbBesucher.Location = New System.Drawing.Point(111, 291)
        Me.tbBesucher.MaxLength = 250
        Me.tbBesucher.Name = "tbBesucher"
        Me.tbBesucher.Size = New System.Drawing.Size(253, 20)
        Me.tbBesucher.TabIndex = 110
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 294)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 13)
        Me.Label14.TabIndex = 109
        Me.Label14.Text = "Besucher"
        '
        'pbVergleich
        '
        Me.pbVergleich.Image = My.Resources.Resources.i_edit
        Me.pbVergleich.Location = New System.Drawing.Point(370, 35)
        Me.pbVergleich.Name = "pbVergleich"
        Me.pbVergleich.Size = New System.Drawing.Size(20, 19)
        Me.pbVergleich.TabIndex = 107
        Me.pbVergleich.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 70)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Beginn"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 102)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Dienstführender"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 38)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Art"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 134)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "P1"
        '
        'tbBeginn
        '
        Me.tbBeginn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbBeginn.Location = New System.Drawing.Point(111, 67)
        Me.tbBeginn.MaxLength = 250
        Me.tbBeginn.Name = "tbBeginn"
        Me.tbBeginn.Size = New System.Drawing.Size(253, 20)
        Me.tbBeginn.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(460, 70)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Ende"
        '
        'tbEnde
        '
        Me.tbEnde.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbEnde.Location = New System.Drawing.Point(498, 67)
        Me.tbEnde.MaxLength = 250
        Me.tbEnde.Name = "tbEnde"
        Me.tbEnde.Size = New System.Drawing.Size(258, 20)
        Me.tbEnde.TabIndex = 4
        '
        'cmbDienstfuehrender
        '
        Me.cmbDienstfuehrender.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbDienstfuehrender, 2)
        Me.cmbDienstfuehrender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDienstfuehrender.FormattingEnabled = True
        Me.cmbDienstfuehrender.Location = New System.Drawing.Point(111, 99)
        Me.cmbDienstfuehrender.Name = "cmbDienstfuehrender"
        Me.cmbDienstfuehrender.Size = New System.Drawing.Size(381, 21)
        Me.cmbDienstfuehrender.TabIndex = 5
        '
        'cmbP1
        '
        Me.cmbP1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbP1, 2)
        Me.cmbP1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbP1.FormattingEnabled = True
        Me.cmbP1.Location = New System.Drawing.Point(111, 131)
        Me.cmbP1.Name = "cmbP1"
        Me.cmbP1.Size = New System.Drawing.Size(381, 21)
        Me.cmbP1.TabIndex = 5
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel1, 4)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdClose)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdSave)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdPrint)
        Me.FlowLayoutPanel1.Controls.Add(Me.lbDokumente)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(21, 355)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(735, 28)
        Me.FlowLayoutPanel1.TabIndex = 6
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(657, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Enabled = False
        Me.cmdSave.Image = My.Resources.Resources.icon_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(563, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(88, 23)
        Me.cmdSave.TabIndex = 31
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.Location = New System.Drawing.Point(519, 3)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(38, 23)
        Me.cmdPrint.TabIndex = 29
        Me.cmdPrint.UseVisualStyleBackColor = True
        Me.cmdPrint.Visible = False
        '
        'lbDokumente
        '
        Me.lbDokumente.AutoSize = True
        Me.lbDokumente.Location = New System.Drawing.Point(451, 7)
        Me.lbDokumente.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.lbDokumente.Name = "lbDokumente"
        Me.lbDokumente.Size = New System.Drawing.Size(62, 13)
        Me.lbDokumente.TabIndex = 32
        Me.lbDokumente.TabStop = True
        Me.lbDokumente.Text = "Dokumente"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 6)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Beschreibung"
        '
        'tbBeschreibung
        '
        Me.tbBeschreibung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tbBeschreibung, 2)
        Me.tbBeschreibung.Location = New System.Drawing.Point(111, 3)
        Me.tbBeschreibung.MaxLength = 250
        Me.tbBeschreibung.Name = "tbBeschreibung"
        Me.tbBeschreibung.Size = New System.Drawing.Size(381, 20)
        Me.tbBeschreibung.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 230)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 13)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Begehung um"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(370, 230)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Theaterärzte"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 262)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Kurtine"
        '
        'tbBemerkung
        '
        Me.tbBemerkung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tbBemerkung, 3)
        Me.tbBemerkung.Location = New System.Drawing.Point(111, 323)
        Me.tbBemerkung.MaxLength = 10000
        Me.tbBemerkung.Multiline = True
        Me.tbBemerkung.Name = "tbBemerkung"
        Me.tbBemerkung.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbBemerkung.Size = New System.Drawing.Size(645, 26)
        Me.tbBemerkung.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 326)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Bemerkung"
        '
        'tbBegehung
        '
        Me.tbBegehung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbBegehung.Location = New System.Drawing.Point(111, 227)
        Me.tbBegehung.MaxLength = 250
        Me.tbBegehung.Name = "tbBegehung"
        Me.tbBegehung.Size = New System.Drawing.Size(253, 20)
        Me.tbBegehung.TabIndex = 7
        '
        'cmbP2
        '
        Me.cmbP2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbP2, 2)
        Me.cmbP2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbP2.FormattingEnabled = True
        Me.cmbP2.Location = New System.Drawing.Point(111, 163)
        Me.cmbP2.Name = "cmbP2"
        Me.cmbP2.Size = New System.Drawing.Size(381, 21)
        Me.cmbP2.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 166)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "P2"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 198)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "P3"
        '
        'cmbP3
        '
        Me.cmbP3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cmbP3, 2)
        Me.cmbP3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbP3.FormattingEnabled = True
        Me.cmbP3.Location = New System.Drawing.Point(111, 195)
        Me.cmbP3.Name = "cmbP3"
        Me.cmbP3.Size = New System.Drawing.Size(381, 21)
        Me.cmbP3.TabIndex = 10
        '
        'cmbKurtine
        '
        Me.cmbKurtine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKurtine.FormattingEnabled = True
        Me.cmbKurtine.Items.AddRange(New Object() {"Funktioniert", "Funktioniert nicht"})
        Me.cmbKurtine.Location = New System.Drawing.Point(111, 259)
        Me.cmbKurtine.Name = "cmbKurtine"
        Me.cmbKurtine.Size = New System.Drawing.Size(235, 21)
        Me.cmbKurtine.TabIndex = 12
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(370, 262)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(84, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Konzeptbeamter"
        '
        'cmbArzt
        '
        Me.cmbArzt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbArzt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbArzt.FormattingEnabled = True
        Me.cmbArzt.Location = New System.Drawing.Point(498, 227)
        Me.cmbArzt.Name = "cmbArzt"
        Me.cmbArzt.Size = New System.Drawing.Size(258, 21)
        Me.cmbArzt.TabIndex = 13
        '
        'cmbJurist
        '
        Me.cmbJurist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbJurist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbJurist.FormattingEnabled = True
        Me.cmbJurist.Location = New System.Drawing.Point(498, 259)
        Me.cmbJurist.Name = "cmbJurist"
        Me.cmbJurist.Size = New System.Drawing.Size(258, 21)
        Me.cmbJurist.TabIndex = 14
        '
        'ComboLookupValueArt
        '
        Me.ComboLookupValueArt.Bereich = "Brandschutz"
        Me.ComboLookupValueArt.DisplayName = "Art"
        Me.ComboLookupValueArt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboLookupValueArt.Location = New System.Drawing.Point(108, 32)
        Me.ComboLookupValueArt.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboLookupValueArt.Name = "ComboLookupValueArt"
        Me.ComboLookupValueArt.SelValue = ""
        Me.ComboLookupValueArt.Size = New System.Drawing.Size(259, 32)
        Me.ComboLookupValueArt.SubBereich = "Veranstaltungsbuch"
        Me.ComboLookupValueArt.TabIndex = 108
        '
        'cms
        '
        Me.cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuVeranstaltungDel})
        Me.cms.Name = "cms"
        Me.cms.Size = New System.Drawing.Size(191, 26)
        '
        'cmnuVeranstaltungDel
        '
        Me.cmnuVeranstaltungDel.Image = My.Resources.Resources.delete
        Me.cmnuVeranstaltungDel.Name = "cmnuVeranstaltungDel"
        Me.cmnuVeranstaltungDel.Size = New System.Drawing.Size(190, 22)
        Me.cmnuVeranstaltungDel.Text = "Veranstaltung löschen"
        '
        'ucVeranstaltungsbuchDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ContextMenuStrip = Me.cms
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ucVeranstaltungsbuchDetail"
        Me.Size = New System.Drawing.Size(759, 385)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.pbVergleich, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.cms.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents tbBeginn As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents tbEnde As TextBox
    Friend WithEvents tbBemerkung As TextBox
    Friend WithEvents cmbDienstfuehrender As ComboBox
    Friend WithEvents cmbP1 As ComboBox
    Friend WithEvents cmbP2 As ComboBox
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents cmdClose As Button
    Friend WithEvents cmdPrint As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents tbBeschreibung As TextBox
    Friend WithEvents cms As ContextMenuStrip
    Friend WithEvents cmnuVeranstaltungDel As ToolStripMenuItem
    Friend WithEvents lbDokumente As LinkLabel
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents tbBegehung As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents cmbP3 As ComboBox
    Friend WithEvents cmbKurtine As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents cmbArzt As ComboBox
    Friend WithEvents cmbJurist As ComboBox
    Friend WithEvents pbVergleich As PictureBox
    Friend WithEvents ComboLookupValueArt As TORTERIO.BLL.ComboLookupValues
    Friend WithEvents tbBesucher As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents tbSicherheitsbeleuchtung As TextBox
    Friend WithEvents Label15 As Label
End Class
