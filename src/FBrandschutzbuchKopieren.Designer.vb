<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBrandschutzbuchKopieren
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FBrandschutzbuchKopieren))
        Me.lbUeberschrift = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lbVonJahr = New System.Windows.Forms.Label()
        Me.lbZuJahr = New System.Windows.Forms.Label()
        Me.cbVon = New System.Windows.Forms.ComboBox()
        Me.cbBis = New System.Windows.Forms.ComboBox()
        Me.chkOffeneMaengel = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbLiegenschaft = New System.Windows.Forms.ComboBox()
        Me.chkLiegenschaft = New System.Windows.Forms.CheckBox()
        Me.cmdLiegAuswahl = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbUeberschrift
        '
        Me.lbUeberschrift.AutoSize = True
        Me.lbUeberschrift.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbUeberschrift.Location = New System.Drawing.Point(12, 9)
        Me.lbUeberschrift.Name = "lbUeberschrift"
        Me.lbUeberschrift.Size = New System.Drawing.Size(190, 16)
        Me.lbUeberschrift.TabIndex = 0
        Me.lbUeberschrift.Text = "Brandschutzbuch kopieren"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(525, 208)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Abbrechen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdCopy
        '
        Me.cmdCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCopy.Location = New System.Drawing.Point(444, 208)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(75, 23)
        Me.cmdCopy.TabIndex = 2
        Me.cmdCopy.Text = "Kopieren"
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.Panel2.Location = New System.Drawing.Point(15, 30)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(585, 3)
        Me.Panel2.TabIndex = 26
        '
        'lbVonJahr
        '
        Me.lbVonJahr.AutoSize = True
        Me.lbVonJahr.Location = New System.Drawing.Point(15, 50)
        Me.lbVonJahr.Name = "lbVonJahr"
        Me.lbVonJahr.Size = New System.Drawing.Size(48, 13)
        Me.lbVonJahr.TabIndex = 27
        Me.lbVonJahr.Text = "von Jahr"
        '
        'lbZuJahr
        '
        Me.lbZuJahr.AutoSize = True
        Me.lbZuJahr.Location = New System.Drawing.Point(15, 77)
        Me.lbZuJahr.Name = "lbZuJahr"
        Me.lbZuJahr.Size = New System.Drawing.Size(41, 13)
        Me.lbZuJahr.TabIndex = 28
        Me.lbZuJahr.Text = "zu Jahr"
        '
        'cbVon
        '
        Me.cbVon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVon.FormattingEnabled = True
        Me.cbVon.Location = New System.Drawing.Point(81, 47)
        Me.cbVon.Name = "cbVon"
        Me.cbVon.Size = New System.Drawing.Size(121, 21)
        Me.cbVon.TabIndex = 29
        '
        'cbBis
        '
        Me.cbBis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBis.FormattingEnabled = True
        Me.cbBis.Location = New System.Drawing.Point(81, 74)
        Me.cbBis.Name = "cbBis"
        Me.cbBis.Size = New System.Drawing.Size(121, 21)
        Me.cbBis.TabIndex = 30
        '
        'chkOffeneMaengel
        '
        Me.chkOffeneMaengel.AutoSize = True
        Me.chkOffeneMaengel.Location = New System.Drawing.Point(18, 110)
        Me.chkOffeneMaengel.Name = "chkOffeneMaengel"
        Me.chkOffeneMaengel.Size = New System.Drawing.Size(174, 17)
        Me.chkOffeneMaengel.TabIndex = 31
        Me.chkOffeneMaengel.Text = "Offene Mängel mit übernehmen"
        Me.chkOffeneMaengel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 159)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "zur Liegenschaft"
        '
        'cbLiegenschaft
        '
        Me.cbLiegenschaft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbLiegenschaft.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLiegenschaft.Enabled = False
        Me.cbLiegenschaft.FormattingEnabled = True
        Me.cbLiegenschaft.Location = New System.Drawing.Point(18, 177)
        Me.cbLiegenschaft.Name = "cbLiegenschaft"
        Me.cbLiegenschaft.Size = New System.Drawing.Size(582, 21)
        Me.cbLiegenschaft.TabIndex = 33
        '
        'chkLiegenschaft
        '
        Me.chkLiegenschaft.AutoSize = True
        Me.chkLiegenschaft.Location = New System.Drawing.Point(18, 138)
        Me.chkLiegenschaft.Name = "chkLiegenschaft"
        Me.chkLiegenschaft.Size = New System.Drawing.Size(242, 17)
        Me.chkLiegenschaft.TabIndex = 34
        Me.chkLiegenschaft.Text = "eine andere Liegenschaft / Objekt auswählen"
        Me.chkLiegenschaft.UseVisualStyleBackColor = True
        '
        'cmdLiegAuswahl
        '
        Me.cmdLiegAuswahl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLiegAuswahl.Location = New System.Drawing.Point(284, 208)
        Me.cmdLiegAuswahl.Name = "cmdLiegAuswahl"
        Me.cmdLiegAuswahl.Size = New System.Drawing.Size(154, 23)
        Me.cmdLiegAuswahl.TabIndex = 35
        Me.cmdLiegAuswahl.Text = "Liegenschaftsauswahl"
        Me.cmdLiegAuswahl.UseVisualStyleBackColor = True
        '
        'FBrandschutzbuchKopieren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(612, 234)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdLiegAuswahl)
        Me.Controls.Add(Me.chkLiegenschaft)
        Me.Controls.Add(Me.cbLiegenschaft)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkOffeneMaengel)
        Me.Controls.Add(Me.cbBis)
        Me.Controls.Add(Me.cbVon)
        Me.Controls.Add(Me.lbZuJahr)
        Me.Controls.Add(Me.lbVonJahr)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lbUeberschrift)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FBrandschutzbuchKopieren"
        Me.Text = "Brandschutzbuch Kopieren"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbUeberschrift As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lbVonJahr As System.Windows.Forms.Label
    Friend WithEvents lbZuJahr As System.Windows.Forms.Label
    Friend WithEvents cbVon As System.Windows.Forms.ComboBox
    Friend WithEvents cbBis As System.Windows.Forms.ComboBox
    Friend WithEvents chkOffeneMaengel As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbLiegenschaft As System.Windows.Forms.ComboBox
    Friend WithEvents chkLiegenschaft As System.Windows.Forms.CheckBox
    Friend WithEvents cmdLiegAuswahl As System.Windows.Forms.Button
End Class
