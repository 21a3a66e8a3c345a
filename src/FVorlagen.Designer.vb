<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FVorlagen
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbVorlagen = New System.Windows.Forms.ComboBox()
        Me.cmdUebernehmen = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Vorlage"
        '
        'cmbVorlagen
        '
        Me.cmbVorlagen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVorlagen.Location = New System.Drawing.Point(80, 12)
        Me.cmbVorlagen.Name = "cmbVorlagen"
        Me.cmbVorlagen.Size = New System.Drawing.Size(300, 21)
        Me.cmbVorlagen.TabIndex = 0
        '
        'cmdUebernehmen
        '
        Me.cmdUebernehmen.Location = New System.Drawing.Point(184, 48)
        Me.cmdUebernehmen.Name = "cmdUebernehmen"
        Me.cmdUebernehmen.Size = New System.Drawing.Size(95, 25)
        Me.cmdUebernehmen.TabIndex = 1
        Me.cmdUebernehmen.Text = "Übernehmen"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(285, 48)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(95, 25)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Abbrechen"
        '
        'FVorlagen
        '
        Me.ClientSize = New System.Drawing.Size(394, 86)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbVorlagen)
        Me.Controls.Add(Me.cmdUebernehmen)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FVorlagen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Vorlage übernehmen"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbVorlagen As System.Windows.Forms.ComboBox
    Friend WithEvents cmdUebernehmen As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
