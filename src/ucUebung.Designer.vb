<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucUebung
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucUebung))
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbUeberschrift = New System.Windows.Forms.Label()
        Me.lbBrandschutzbuch = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.tbBeschreibung = New System.Windows.Forms.TextBox()
        Me.chkUnterweisung = New System.Windows.Forms.CheckBox()
        Me.chkBrandschutz = New System.Windows.Forms.CheckBox()
        Me.lbUnterweisung = New System.Windows.Forms.Label()
        Me.lbAlarm = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.tbDauerStunden = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tbDauerMinuten = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkRaeumung = New System.Windows.Forms.CheckBox()
        Me.lbAusbildung = New System.Windows.Forms.Label()
        Me.chkRaeumungsuebungSOLVALIX = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkRaeumungsuebung = New System.Windows.Forms.CheckBox()
        Me.dguebung = New TORTERIO.TORTERIO_DataGridView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkInaktiv = New System.Windows.Forms.CheckBox()
        Me.lbZeit = New System.Windows.Forms.Label()
        Me.lbAnzahl = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.tbDauerStunden, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbDauerMinuten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dguebung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.Location = New System.Drawing.Point(667, 3)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(38, 23)
        Me.cmdPrint.TabIndex = 29
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(809, 4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.icon_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(711, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(92, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Hinzufügen"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 5
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 148.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 168.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 53.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.lbUeberschrift, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lbBrandschutzbuch, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.DateTimePicker2, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.DateTimePicker1, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.tbBeschreibung, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.chkUnterweisung, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.chkBrandschutz, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.lbUnterweisung, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.lbAlarm, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label10, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel2, 4, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.chkRaeumung, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.lbAusbildung, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.chkRaeumungsuebungSOLVALIX, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 1, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.chkRaeumungsuebung, 4, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 9
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(893, 448)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label2, 2)
        Me.Label2.Location = New System.Drawing.Point(3, 121)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Beschreibung"
        '
        'lbUeberschrift
        '
        Me.lbUeberschrift.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lbUeberschrift, 5)
        Me.lbUeberschrift.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUeberschrift.Location = New System.Drawing.Point(3, 35)
        Me.lbUeberschrift.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbUeberschrift.Name = "lbUeberschrift"
        Me.lbUeberschrift.Size = New System.Drawing.Size(151, 16)
        Me.lbUeberschrift.TabIndex = 7
        Me.lbUeberschrift.Text = "Brandschutzübungen"
        '
        'lbBrandschutzbuch
        '
        Me.lbBrandschutzbuch.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lbBrandschutzbuch, 5)
        Me.lbBrandschutzbuch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBrandschutzbuch.Location = New System.Drawing.Point(3, 5)
        Me.lbBrandschutzbuch.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbBrandschutzbuch.Name = "lbBrandschutzbuch"
        Me.lbBrandschutzbuch.Size = New System.Drawing.Size(163, 20)
        Me.lbBrandschutzbuch.TabIndex = 7
        Me.lbBrandschutzbuch.Text = "lbBrandschutzbuch"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Location = New System.Drawing.Point(3, 65)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Datum durchgeführt"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label6, 2)
        Me.Label6.Location = New System.Drawing.Point(3, 93)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Zeit durchgeführt"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePicker2.Location = New System.Drawing.Point(216, 91)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.ShowUpDown = True
        Me.DateTimePicker2.Size = New System.Drawing.Size(93, 20)
        Me.DateTimePicker2.TabIndex = 9
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(216, 63)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(93, 20)
        Me.DateTimePicker1.TabIndex = 3
        '
        'tbBeschreibung
        '
        Me.tbBeschreibung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.SetColumnSpan(Me.tbBeschreibung, 3)
        Me.tbBeschreibung.Location = New System.Drawing.Point(216, 119)
        Me.tbBeschreibung.MinimumSize = New System.Drawing.Size(4, 100)
        Me.tbBeschreibung.Multiline = True
        Me.tbBeschreibung.Name = "tbBeschreibung"
        Me.tbBeschreibung.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbBeschreibung.Size = New System.Drawing.Size(671, 246)
        Me.tbBeschreibung.TabIndex = 4
        '
        'chkUnterweisung
        '
        Me.chkUnterweisung.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkUnterweisung.AutoSize = True
        Me.chkUnterweisung.Location = New System.Drawing.Point(47, 371)
        Me.chkUnterweisung.Name = "chkUnterweisung"
        Me.chkUnterweisung.Size = New System.Drawing.Size(15, 14)
        Me.chkUnterweisung.TabIndex = 8
        Me.chkUnterweisung.UseVisualStyleBackColor = True
        '
        'chkBrandschutz
        '
        Me.chkBrandschutz.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkBrandschutz.AutoSize = True
        Me.chkBrandschutz.Location = New System.Drawing.Point(47, 391)
        Me.chkBrandschutz.Name = "chkBrandschutz"
        Me.chkBrandschutz.Size = New System.Drawing.Size(15, 14)
        Me.chkBrandschutz.TabIndex = 6
        Me.chkBrandschutz.UseVisualStyleBackColor = True
        '
        'lbUnterweisung
        '
        Me.lbUnterweisung.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lbUnterweisung, 2)
        Me.lbUnterweisung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUnterweisung.Location = New System.Drawing.Point(68, 373)
        Me.lbUnterweisung.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbUnterweisung.Name = "lbUnterweisung"
        Me.lbUnterweisung.Size = New System.Drawing.Size(84, 13)
        Me.lbUnterweisung.TabIndex = 2
        Me.lbUnterweisung.Text = "Unterweisung"
        '
        'lbAlarm
        '
        Me.lbAlarm.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lbAlarm, 2)
        Me.lbAlarm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAlarm.Location = New System.Drawing.Point(68, 393)
        Me.lbAlarm.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbAlarm.Name = "lbAlarm"
        Me.lbAlarm.Size = New System.Drawing.Size(77, 13)
        Me.lbAlarm.TabIndex = 2
        Me.lbAlarm.Text = "Alarmübung "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(384, 95)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 13)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Dauer"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel2.Controls.Add(Me.tbDauerStunden)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label11)
        Me.FlowLayoutPanel2.Controls.Add(Me.tbDauerMinuten)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label12)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(434, 88)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(459, 28)
        Me.FlowLayoutPanel2.TabIndex = 12
        '
        'tbDauerStunden
        '
        Me.tbDauerStunden.Location = New System.Drawing.Point(3, 3)
        Me.tbDauerStunden.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.tbDauerStunden.Name = "tbDauerStunden"
        Me.tbDauerStunden.Size = New System.Drawing.Size(42, 20)
        Me.tbDauerStunden.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(48, 7)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0, 7, 3, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(13, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "h"
        '
        'tbDauerMinuten
        '
        Me.tbDauerMinuten.Increment = New Decimal(New Integer() {15, 0, 0, 0})
        Me.tbDauerMinuten.Location = New System.Drawing.Point(67, 3)
        Me.tbDauerMinuten.Maximum = New Decimal(New Integer() {45, 0, 0, 0})
        Me.tbDauerMinuten.Name = "tbDauerMinuten"
        Me.tbDauerMinuten.Size = New System.Drawing.Size(46, 20)
        Me.tbDauerMinuten.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(116, 7)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0, 7, 3, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(23, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "min"
        '
        'chkRaeumung
        '
        Me.chkRaeumung.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRaeumung.AutoSize = True
        Me.chkRaeumung.Location = New System.Drawing.Point(47, 411)
        Me.chkRaeumung.Name = "chkRaeumung"
        Me.chkRaeumung.Size = New System.Drawing.Size(15, 14)
        Me.chkRaeumung.TabIndex = 5
        Me.chkRaeumung.UseVisualStyleBackColor = True
        '
        'lbAusbildung
        '
        Me.lbAusbildung.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lbAusbildung, 4)
        Me.lbAusbildung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAusbildung.Location = New System.Drawing.Point(68, 413)
        Me.lbAusbildung.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lbAusbildung.Name = "lbAusbildung"
        Me.lbAusbildung.Size = New System.Drawing.Size(605, 13)
        Me.lbAusbildung.TabIndex = 2
        Me.lbAusbildung.Text = "Ausbildung, Unterweisung, Übungen – nur für Schulen verbindlich, sonst freiwillig" & _
            "e (Räumungs-)Übungen "
        '
        'chkRaeumungsuebungSOLVALIX
        '
        Me.chkRaeumungsuebungSOLVALIX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRaeumungsuebungSOLVALIX.AutoSize = True
        Me.chkRaeumungsuebungSOLVALIX.Location = New System.Drawing.Point(47, 431)
        Me.chkRaeumungsuebungSOLVALIX.Name = "chkRaeumungsuebungSOLVALIX"
        Me.chkRaeumungsuebungSOLVALIX.Size = New System.Drawing.Size(15, 14)
        Me.chkRaeumungsuebungSOLVALIX.TabIndex = 13
        Me.chkRaeumungsuebungSOLVALIX.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(68, 433)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Räumungsübung"
        '
        'chkRaeumungsuebung
        '
        Me.chkRaeumungsuebung.AutoSize = True
        Me.chkRaeumungsuebung.Enabled = False
        Me.chkRaeumungsuebung.Location = New System.Drawing.Point(437, 63)
        Me.chkRaeumungsuebung.Name = "chkRaeumungsuebung"
        Me.chkRaeumungsuebung.Size = New System.Drawing.Size(162, 17)
        Me.chkRaeumungsuebung.TabIndex = 14
        Me.chkRaeumungsuebung.Text = "Räumungsübung erforderlich"
        Me.chkRaeumungsuebung.UseVisualStyleBackColor = True
        '
        'dguebung
        '
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.Cornsilk
        Me.dguebung.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle24
        Me.dguebung.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dguebung.BackgroundColor = System.Drawing.Color.White
        Me.dguebung.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dguebung.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.dguebung.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dguebung.DefaultCellStyle = DataGridViewCellStyle26
        Me.dguebung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dguebung.EnableHeadersVisualStyles = False
        Me.dguebung.Location = New System.Drawing.Point(0, 0)
        Me.dguebung.Margin = New System.Windows.Forms.Padding(0)
        Me.dguebung.MultiSelect = False
        Me.dguebung.Name = "dguebung"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dguebung.RowHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.dguebung.RowHeadersWidth = 25
        Me.dguebung.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dguebung.ShowEditingIcon = False
        Me.dguebung.Size = New System.Drawing.Size(893, 205)
        Me.dguebung.TabIndex = 23
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.Window
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel4)
        Me.SplitContainer1.Size = New System.Drawing.Size(893, 692)
        Me.SplitContainer1.SplitterDistance = 448
        Me.SplitContainer1.TabIndex = 1
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.FlowLayoutPanel1, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.dguebung, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(893, 240)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdClose)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdSave)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdPrint)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkInaktiv)
        Me.FlowLayoutPanel1.Controls.Add(Me.lbZeit)
        Me.FlowLayoutPanel1.Controls.Add(Me.lbAnzahl)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 208)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(887, 29)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'chkInaktiv
        '
        Me.chkInaktiv.AutoSize = True
        Me.chkInaktiv.Location = New System.Drawing.Point(551, 5)
        Me.chkInaktiv.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.chkInaktiv.Name = "chkInaktiv"
        Me.chkInaktiv.Size = New System.Drawing.Size(110, 17)
        Me.chkInaktiv.TabIndex = 30
        Me.chkInaktiv.Text = "Inaktive anzeigen"
        Me.chkInaktiv.UseVisualStyleBackColor = True
        '
        'lbZeit
        '
        Me.lbZeit.AutoSize = True
        Me.lbZeit.Location = New System.Drawing.Point(485, 7)
        Me.lbZeit.Margin = New System.Windows.Forms.Padding(3, 7, 30, 0)
        Me.lbZeit.Name = "lbZeit"
        Me.lbZeit.Size = New System.Drawing.Size(33, 13)
        Me.lbZeit.TabIndex = 31
        Me.lbZeit.Text = "lbZeit"
        '
        'lbAnzahl
        '
        Me.lbAnzahl.AutoSize = True
        Me.lbAnzahl.Location = New System.Drawing.Point(432, 7)
        Me.lbAnzahl.Margin = New System.Windows.Forms.Padding(3, 7, 3, 10)
        Me.lbAnzahl.Name = "lbAnzahl"
        Me.lbAnzahl.Size = New System.Drawing.Size(47, 13)
        Me.lbAnzahl.TabIndex = 32
        Me.lbAnzahl.Text = "lbAnzahl"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'ucUebung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.InfoColor
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ucUebung"
        Me.Size = New System.Drawing.Size(893, 692)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        CType(Me.tbDauerStunden, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbDauerMinuten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dguebung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdClose As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lbAusbildung As Label
    Friend WithEvents lbAlarm As Label
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents tbBeschreibung As TextBox
    Friend WithEvents chkRaeumung As CheckBox
    Friend WithEvents chkBrandschutz As CheckBox
    Friend WithEvents lbUeberschrift As Label
    Friend WithEvents lbBrandschutzbuch As Label
    Friend WithEvents dguebung As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents lbUnterweisung As Label
    Friend WithEvents chkUnterweisung As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents cmdPrint As Button
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Label10 As Label
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents tbDauerStunden As NumericUpDown
    Friend WithEvents Label11 As Label
    Friend WithEvents tbDauerMinuten As NumericUpDown
    Friend WithEvents Label12 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents chkInaktiv As CheckBox
    Friend WithEvents lbZeit As Label
    Friend WithEvents lbAnzahl As Label
    Friend WithEvents chkRaeumungsuebungSOLVALIX As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents chkRaeumungsuebung As CheckBox
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
End Class
