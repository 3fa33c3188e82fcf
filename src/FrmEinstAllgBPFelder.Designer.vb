<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEinstAllgBPFelder
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelOben = New System.Windows.Forms.Panel()
        Me.LblTitel = New System.Windows.Forms.Label()
        Me.LblHinweise = New System.Windows.Forms.Label()
        Me.DGVBPFelder = New System.Windows.Forms.DataGridView()
        Me.PanelOben.SuspendLayout()
        CType(Me.DGVBPFelder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelOben
        '
        Me.PanelOben.BackColor = System.Drawing.Color.SteelBlue
        Me.PanelOben.Controls.Add(Me.LblTitel)
        Me.PanelOben.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOben.Location = New System.Drawing.Point(0, 0)
        Me.PanelOben.Name = "PanelOben"
        Me.PanelOben.Size = New System.Drawing.Size(700, 40)
        Me.PanelOben.TabIndex = 0
        '
        'LblTitel
        '
        Me.LblTitel.AutoSize = True
        Me.LblTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LblTitel.ForeColor = System.Drawing.Color.White
        Me.LblTitel.Location = New System.Drawing.Point(12, 10)
        Me.LblTitel.Name = "LblTitel"
        Me.LblTitel.TabIndex = 0
        Me.LblTitel.Text = "Datenbankzugriff: büro+ Felder"
        '
        'LblHinweise
        '
        Me.LblHinweise.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblHinweise.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblHinweise.Location = New System.Drawing.Point(12, 48)
        Me.LblHinweise.Name = "LblHinweise"
        Me.LblHinweise.Size = New System.Drawing.Size(676, 30)
        Me.LblHinweise.TabIndex = 1
        '
        'DGVBPFelder
        '
        Me.DGVBPFelder.AllowUserToAddRows = False
        Me.DGVBPFelder.AllowUserToDeleteRows = True
        Me.DGVBPFelder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVBPFelder.Location = New System.Drawing.Point(12, 84)
        Me.DGVBPFelder.Name = "DGVBPFelder"
        Me.DGVBPFelder.Size = New System.Drawing.Size(676, 404)
        Me.DGVBPFelder.TabIndex = 2
        '
        'FrmEinstAllgBPFelder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(700, 500)
        Me.Controls.Add(Me.DGVBPFelder)
        Me.Controls.Add(Me.LblHinweise)
        Me.Controls.Add(Me.PanelOben)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmEinstAllgBPFelder"
        Me.Text = "FrmEinstAllgBPFelder"
        Me.PanelOben.ResumeLayout(False)
        Me.PanelOben.PerformLayout()
        CType(Me.DGVBPFelder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelOben As System.Windows.Forms.Panel
    Friend WithEvents LblTitel As System.Windows.Forms.Label
    Friend WithEvents LblHinweise As System.Windows.Forms.Label
    Friend WithEvents DGVBPFelder As System.Windows.Forms.DataGridView
End Class
