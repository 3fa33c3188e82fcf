<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCheckforUpdates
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
        Me.LblErgebnis = New System.Windows.Forms.Label()
        Me.TxtChangelog = New System.Windows.Forms.TextBox()
        Me.CmdOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblErgebnis
        '
        Me.LblErgebnis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblErgebnis.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LblErgebnis.Location = New System.Drawing.Point(12, 9)
        Me.LblErgebnis.Name = "LblErgebnis"
        Me.LblErgebnis.Size = New System.Drawing.Size(560, 44)
        Me.LblErgebnis.TabIndex = 0
        Me.LblErgebnis.Text = "Prüfe auf neue Version ..."
        '
        'TxtChangelog
        '
        Me.TxtChangelog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtChangelog.Location = New System.Drawing.Point(12, 60)
        Me.TxtChangelog.Multiline = True
        Me.TxtChangelog.Name = "TxtChangelog"
        Me.TxtChangelog.ReadOnly = True
        Me.TxtChangelog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtChangelog.Size = New System.Drawing.Size(560, 332)
        Me.TxtChangelog.TabIndex = 1
        Me.TxtChangelog.WordWrap = False
        '
        'CmdOK
        '
        Me.CmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdOK.Location = New System.Drawing.Point(472, 400)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(100, 30)
        Me.CmdOK.TabIndex = 2
        Me.CmdOK.Text = "OK"
        Me.CmdOK.UseVisualStyleBackColor = True
        '
        'FrmCheckforUpdates
        '
        Me.AcceptButton = Me.CmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CmdOK
        Me.ClientSize = New System.Drawing.Size(584, 442)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.TxtChangelog)
        Me.Controls.Add(Me.LblErgebnis)
        Me.MinimizeBox = False
        Me.Name = "FrmCheckforUpdates"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Auf neue Version prüfen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblErgebnis As System.Windows.Forms.Label
    Friend WithEvents TxtChangelog As System.Windows.Forms.TextBox
    Friend WithEvents CmdOK As System.Windows.Forms.Button
End Class
