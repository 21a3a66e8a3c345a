<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBSBAnlegen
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.radBSBNeu = New System.Windows.Forms.RadioButton()
        Me.radBSBCopy = New System.Windows.Forms.RadioButton()
        Me.radWeiter = New System.Windows.Forms.RadioButton()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdWeiter = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(542, 143)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(358, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "für die ausgewählte Liegenschaft/Jahr gibt es noch kein Brandschutzbuch" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.radBSBNeu)
        Me.FlowLayoutPanel1.Controls.Add(Me.radBSBCopy)
        Me.FlowLayoutPanel1.Controls.Add(Me.radWeiter)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 33)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(535, 74)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'radBSBNeu
        '
        Me.radBSBNeu.AutoSize = True
        Me.radBSBNeu.Checked = True
        Me.radBSBNeu.Location = New System.Drawing.Point(3, 3)
        Me.radBSBNeu.Name = "radBSBNeu"
        Me.radBSBNeu.Size = New System.Drawing.Size(258, 17)
        Me.radBSBNeu.TabIndex = 0
        Me.radBSBNeu.TabStop = True
        Me.radBSBNeu.Text = "Wollen Sie ein neues Brandschutzbuch anlegen?"
        Me.radBSBNeu.UseVisualStyleBackColor = True
        '
        'radBSBCopy
        '
        Me.radBSBCopy.AutoSize = True
        Me.radBSBCopy.Location = New System.Drawing.Point(3, 26)
        Me.radBSBCopy.Name = "radBSBCopy"
        Me.radBSBCopy.Size = New System.Drawing.Size(404, 17)
        Me.radBSBCopy.TabIndex = 1
        Me.radBSBCopy.Text = "Wollen Sie ein bereits vorhandenes Brandschutzbuch übernehmen? (empfohlen)"
        Me.radBSBCopy.UseVisualStyleBackColor = True
        '
        'radWeiter
        '
        Me.radWeiter.AutoSize = True
        Me.radWeiter.Location = New System.Drawing.Point(3, 49)
        Me.radWeiter.Name = "radWeiter"
        Me.radWeiter.Size = New System.Drawing.Size(208, 17)
        Me.radWeiter.TabIndex = 2
        Me.radWeiter.Text = "Fenster schließen (ohne Aktion-Weiter)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.radWeiter.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdClose)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdWeiter)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 110)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(542, 33)
        Me.FlowLayoutPanel2.TabIndex = 2
        '
        'cmdClose
        '
        Me.cmdClose.Image = My.Resources.Resources.delete
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(465, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(74, 23)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdWeiter
        '
        Me.cmdWeiter.Image = My.Resources.Resources.verschieben
        Me.cmdWeiter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdWeiter.Location = New System.Drawing.Point(398, 3)
        Me.cmdWeiter.Name = "cmdWeiter"
        Me.cmdWeiter.Size = New System.Drawing.Size(61, 23)
        Me.cmdWeiter.TabIndex = 1
        Me.cmdWeiter.Text = "Weiter"
        Me.cmdWeiter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdWeiter.UseVisualStyleBackColor = True
        '
        'FBSBAnlegen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(542, 143)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "FBSBAnlegen"
        Me.Text = "Brandschutzbuch Anlegen"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents radBSBNeu As System.Windows.Forms.RadioButton
    Friend WithEvents radBSBCopy As System.Windows.Forms.RadioButton
    Friend WithEvents radWeiter As System.Windows.Forms.RadioButton
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdWeiter As System.Windows.Forms.Button
End Class
