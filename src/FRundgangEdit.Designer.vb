<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRundgangedit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRundgangedit))
        Me.tbKommentar = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpWann = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbVonWem = New System.Windows.Forms.TextBox()
        Me.tbBeschreibung = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbArt = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lnkMangel = New System.Windows.Forms.LinkLabel()
        Me.lbVorh = New System.Windows.Forms.Label()
        Me.lbBehoben = New System.Windows.Forms.Label()
        Me.NUDDauer = New System.Windows.Forms.NumericUpDown()
        Me.cmbRundgang = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.tbDauerStunden = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmbArtSolvalix = New System.Windows.Forms.ComboBox()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lnkUebung = New System.Windows.Forms.LinkLabel()
        Me.lnkEigenkontrollen = New System.Windows.Forms.LinkLabel()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUDDauer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.tbDauerStunden, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbKommentar
        '
        Me.tbKommentar.Location = New System.Drawing.Point(139, 32)
        Me.tbKommentar.Multiline = True
        Me.tbKommentar.Name = "tbKommentar"
        Me.tbKommentar.Size = New System.Drawing.Size(359, 45)
        Me.tbKommentar.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "Kommentar"
        '
        'dtpWann
        '
        Me.dtpWann.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpWann.Location = New System.Drawing.Point(139, 108)
        Me.dtpWann.Name = "dtpWann"
        Me.dtpWann.Size = New System.Drawing.Size(102, 20)
        Me.dtpWann.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 13)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Von Wem durchgeführt"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 111)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Wann"
        '
        'tbVonWem
        '
        Me.tbVonWem.Location = New System.Drawing.Point(139, 83)
        Me.tbVonWem.MaxLength = 50
        Me.tbVonWem.Name = "tbVonWem"
        Me.tbVonWem.Size = New System.Drawing.Size(359, 20)
        Me.tbVonWem.TabIndex = 34
        '
        'tbBeschreibung
        '
        Me.tbBeschreibung.Location = New System.Drawing.Point(139, 6)
        Me.tbBeschreibung.MaxLength = 250
        Me.tbBeschreibung.Name = "tbBeschreibung"
        Me.tbBeschreibung.Size = New System.Drawing.Size(359, 20)
        Me.tbBeschreibung.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 13)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Rundgangbeschreibung"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 137)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "Art"
        '
        'cmbArt
        '
        Me.cmbArt.FormattingEnabled = True
        Me.cmbArt.Location = New System.Drawing.Point(0, 3)
        Me.cmbArt.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.cmbArt.Name = "cmbArt"
        Me.cmbArt.Size = New System.Drawing.Size(206, 21)
        Me.cmbArt.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 6)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 13)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "Dauer"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(122, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = My.Resources.Resources.icon_save
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(30, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(86, 23)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lnkMangel
        '
        Me.lnkMangel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkMangel.AutoSize = True
        Me.lnkMangel.Location = New System.Drawing.Point(12, 212)
        Me.lnkMangel.Name = "lnkMangel"
        Me.lnkMangel.Size = New System.Drawing.Size(97, 13)
        Me.lnkMangel.TabIndex = 5
        Me.lnkMangel.TabStop = True
        Me.lnkMangel.Text = "Mangel hinzufügen"
        '
        'lbVorh
        '
        Me.lbVorh.AutoSize = True
        Me.lbVorh.Location = New System.Drawing.Point(12, 188)
        Me.lbVorh.Name = "lbVorh"
        Me.lbVorh.Size = New System.Drawing.Size(37, 13)
        Me.lbVorh.TabIndex = 47
        Me.lbVorh.Text = "lbVorh"
        '
        'lbBehoben
        '
        Me.lbBehoben.AutoSize = True
        Me.lbBehoben.Location = New System.Drawing.Point(136, 188)
        Me.lbBehoben.Name = "lbBehoben"
        Me.lbBehoben.Size = New System.Drawing.Size(58, 13)
        Me.lbBehoben.TabIndex = 48
        Me.lbBehoben.Text = "lbBehoben"
        '
        'NUDDauer
        '
        Me.NUDDauer.Increment = New Decimal(New Integer() {15, 0, 0, 0})
        Me.NUDDauer.Location = New System.Drawing.Point(109, 3)
        Me.NUDDauer.Maximum = New Decimal(New Integer() {45, 0, 0, 0})
        Me.NUDDauer.Name = "NUDDauer"
        Me.NUDDauer.Size = New System.Drawing.Size(57, 20)
        Me.NUDDauer.TabIndex = 49
        Me.NUDDauer.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'cmbRundgang
        '
        Me.cmbRundgang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRundgang.FormattingEnabled = True
        Me.cmbRundgang.Items.AddRange(New Object() {"für alle Liegenschaften", "für diese Liegenschaft", "für dieses Brandschutzbuch (Jahres bezogen)"})
        Me.cmbRundgang.Location = New System.Drawing.Point(139, 162)
        Me.cmbRundgang.Name = "cmbRundgang"
        Me.cmbRundgang.Size = New System.Drawing.Size(262, 21)
        Me.cmbRundgang.TabIndex = 50
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 165)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 13)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "Rundgangzuweisung"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label6)
        Me.FlowLayoutPanel2.Controls.Add(Me.tbDauerStunden)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label11)
        Me.FlowLayoutPanel2.Controls.Add(Me.NUDDauer)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label12)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(258, 104)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(239, 28)
        Me.FlowLayoutPanel2.TabIndex = 51
        '
        'tbDauerStunden
        '
        Me.tbDauerStunden.Location = New System.Drawing.Point(45, 3)
        Me.tbDauerStunden.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.tbDauerStunden.Name = "tbDauerStunden"
        Me.tbDauerStunden.Size = New System.Drawing.Size(42, 20)
        Me.tbDauerStunden.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(90, 6)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0, 6, 3, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(13, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "h"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(169, 6)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0, 6, 3, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(23, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "min"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdClose)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdSave)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(297, 236)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(200, 26)
        Me.FlowLayoutPanel1.TabIndex = 52
        '
        'cmbArtSolvalix
        '
        Me.cmbArtSolvalix.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbArtSolvalix.FormattingEnabled = True
        Me.cmbArtSolvalix.Location = New System.Drawing.Point(0, 30)
        Me.cmbArtSolvalix.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.cmbArtSolvalix.Name = "cmbArtSolvalix"
        Me.cmbArtSolvalix.Size = New System.Drawing.Size(206, 21)
        Me.cmbArtSolvalix.TabIndex = 53
        Me.cmbArtSolvalix.Visible = False
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.cmbArt)
        Me.FlowLayoutPanel3.Controls.Add(Me.cmbArtSolvalix)
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(139, 135)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(366, 26)
        Me.FlowLayoutPanel3.TabIndex = 54
        '
        'lnkUebung
        '
        Me.lnkUebung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkUebung.AutoSize = True
        Me.lnkUebung.Location = New System.Drawing.Point(12, 236)
        Me.lnkUebung.Name = "lnkUebung"
        Me.lnkUebung.Size = New System.Drawing.Size(97, 13)
        Me.lnkUebung.TabIndex = 55
        Me.lnkUebung.TabStop = True
        Me.lnkUebung.Text = "Übungen anzeigen"
        '
        'lnkEigenkontrollen
        '
        Me.lnkEigenkontrollen.AutoSize = True
        Me.lnkEigenkontrollen.Location = New System.Drawing.Point(139, 236)
        Me.lnkEigenkontrollen.Name = "lnkEigenkontrollen"
        Me.lnkEigenkontrollen.Size = New System.Drawing.Size(126, 13)
        Me.lnkEigenkontrollen.TabIndex = 56
        Me.lnkEigenkontrollen.TabStop = True
        Me.lnkEigenkontrollen.Text = "Eigenkontrollen anzeigen"
        '
        'FRundgangedit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(517, 265)
        Me.Controls.Add(Me.lnkEigenkontrollen)
        Me.Controls.Add(Me.lnkUebung)
        Me.Controls.Add(Me.FlowLayoutPanel3)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Controls.Add(Me.cmbRundgang)
        Me.Controls.Add(Me.lbBehoben)
        Me.Controls.Add(Me.lbVorh)
        Me.Controls.Add(Me.lnkMangel)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.tbKommentar)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dtpWann)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbVonWem)
        Me.Controls.Add(Me.tbBeschreibung)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FRundgangedit"
        Me.Text = "Rundgang bearbeiten"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDDauer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        CType(Me.tbDauerStunden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbKommentar As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpWann As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbVonWem As System.Windows.Forms.TextBox
    Friend WithEvents tbBeschreibung As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbArt As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lnkMangel As System.Windows.Forms.LinkLabel
    Friend WithEvents lbBehoben As System.Windows.Forms.Label
    Friend WithEvents lbVorh As System.Windows.Forms.Label
    Friend WithEvents NUDDauer As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbRundgang As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents tbDauerStunden As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmbArtSolvalix As System.Windows.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lnkUebung As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkEigenkontrollen As System.Windows.Forms.LinkLabel
End Class
