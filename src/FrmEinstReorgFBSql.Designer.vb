<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEinstReorgFBSql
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
        Me.TxtSQL = New System.Windows.Forms.TextBox()
        Me.CmdAusfuehren = New System.Windows.Forms.Button()
        Me.LblErgebnis = New System.Windows.Forms.Label()
        Me.DGVErgebnis = New System.Windows.Forms.DataGridView()
        Me.PanelOben.SuspendLayout()
        CType(Me.DGVErgebnis, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.LblTitel.Text = "Reorganisation: SQL-Anweisung ausführen"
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
        'TxtSQL
        '
        Me.TxtSQL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSQL.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.TxtSQL.Location = New System.Drawing.Point(12, 84)
        Me.TxtSQL.Multiline = True
        Me.TxtSQL.Name = "TxtSQL"
        Me.TxtSQL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtSQL.Size = New System.Drawing.Size(560, 90)
        Me.TxtSQL.TabIndex = 2
        '
        'CmdAusfuehren
        '
        Me.CmdAusfuehren.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdAusfuehren.Location = New System.Drawing.Point(588, 84)
        Me.CmdAusfuehren.Name = "CmdAusfuehren"
        Me.CmdAusfuehren.Size = New System.Drawing.Size(100, 30)
        Me.CmdAusfuehren.TabIndex = 3
        Me.CmdAusfuehren.Text = "Ausführen"
        Me.CmdAusfuehren.UseVisualStyleBackColor = True
        '
        'LblErgebnis
        '
        Me.LblErgebnis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblErgebnis.Location = New System.Drawing.Point(12, 180)
        Me.LblErgebnis.Name = "LblErgebnis"
        Me.LblErgebnis.Size = New System.Drawing.Size(676, 34)
        Me.LblErgebnis.TabIndex = 4
        '
        'DGVErgebnis
        '
        Me.DGVErgebnis.AllowUserToAddRows = False
        Me.DGVErgebnis.AllowUserToDeleteRows = False
        Me.DGVErgebnis.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVErgebnis.Location = New System.Drawing.Point(12, 218)
        Me.DGVErgebnis.Name = "DGVErgebnis"
        Me.DGVErgebnis.ReadOnly = True
        Me.DGVErgebnis.Size = New System.Drawing.Size(676, 270)
        Me.DGVErgebnis.TabIndex = 5
        '
        'FrmEinstReorgFBSql
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(700, 500)
        Me.Controls.Add(Me.DGVErgebnis)
        Me.Controls.Add(Me.LblErgebnis)
        Me.Controls.Add(Me.CmdAusfuehren)
        Me.Controls.Add(Me.TxtSQL)
        Me.Controls.Add(Me.LblHinweise)
        Me.Controls.Add(Me.PanelOben)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmEinstReorgFBSql"
        Me.Text = "FrmEinstReorgFBSql"
        Me.PanelOben.ResumeLayout(False)
        Me.PanelOben.PerformLayout()
        CType(Me.DGVErgebnis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelOben As System.Windows.Forms.Panel
    Friend WithEvents LblTitel As System.Windows.Forms.Label
    Friend WithEvents LblHinweise As System.Windows.Forms.Label
    Friend WithEvents TxtSQL As System.Windows.Forms.TextBox
    Friend WithEvents CmdAusfuehren As System.Windows.Forms.Button
    Friend WithEvents LblErgebnis As System.Windows.Forms.Label
    Friend WithEvents DGVErgebnis As System.Windows.Forms.DataGridView
End Class
