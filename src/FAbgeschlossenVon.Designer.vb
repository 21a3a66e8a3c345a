<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FAbgeschlossenVon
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
        Me.dgAbgeschlossen = New TORTERIO.TORTERIO_DataGridView()
        Me.cmdClose = New System.Windows.Forms.Button()
        CType(Me.dgAbgeschlossen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgAbgeschlossen
        '
        Me.dgAbgeschlossen.AllowUserToAddRows = False
        Me.dgAbgeschlossen.AllowUserToDeleteRows = False
        Me.dgAbgeschlossen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgAbgeschlossen.Name = "dgAbgeschlossen"
        Me.dgAbgeschlossen.ReadOnly = True
        Me.dgAbgeschlossen.RowHeadersVisible = False
        Me.dgAbgeschlossen.TabIndex = 0
        '
        'cmdClose
        '
        Me.cmdClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(400, 28)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Schließen"
        '
        'FAbgeschlossenVon
        '
        Me.ClientSize = New System.Drawing.Size(420, 300)
        Me.Controls.Add(Me.dgAbgeschlossen)
        Me.Controls.Add(Me.cmdClose)
        Me.Name = "FAbgeschlossenVon"
        Me.Text = "Abgeschlossen von"
        CType(Me.dgAbgeschlossen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents dgAbgeschlossen As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
