<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFeldlupe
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
        Me.txtFeld = New System.Windows.Forms.TextBox()
        Me.CmdOK = New System.Windows.Forms.Button()
        Me.CmdAbbrechen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtFeld
        '
        Me.txtFeld.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFeld.AcceptsReturn = True
        Me.txtFeld.AcceptsTab = True
        Me.txtFeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFeld.Location = New System.Drawing.Point(12, 12)
        Me.txtFeld.Multiline = True
        Me.txtFeld.Name = "txtFeld"
        Me.txtFeld.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtFeld.Size = New System.Drawing.Size(760, 460)
        Me.txtFeld.TabIndex = 0
        Me.txtFeld.WordWrap = False
        '
        'CmdOK
        '
        Me.CmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.CmdOK.Location = New System.Drawing.Point(532, 484)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(117, 40)
        Me.CmdOK.TabIndex = 1
        Me.CmdOK.Text = "OK"
        Me.CmdOK.UseVisualStyleBackColor = True
        '
        'CmdAbbrechen
        '
        Me.CmdAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdAbbrechen.Location = New System.Drawing.Point(655, 484)
        Me.CmdAbbrechen.Name = "CmdAbbrechen"
        Me.CmdAbbrechen.Size = New System.Drawing.Size(117, 40)
        Me.CmdAbbrechen.TabIndex = 2
        Me.CmdAbbrechen.Text = "Abbrechen"
        Me.CmdAbbrechen.UseVisualStyleBackColor = True
        '
        'FrmFeldlupe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CmdAbbrechen
        Me.ClientSize = New System.Drawing.Size(784, 536)
        Me.Controls.Add(Me.CmdAbbrechen)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.txtFeld)
        Me.MinimizeBox = False
        Me.Name = "FrmFeldlupe"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Feldlupe"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtFeld As System.Windows.Forms.TextBox
    Friend WithEvents CmdOK As System.Windows.Forms.Button
    Friend WithEvents CmdAbbrechen As System.Windows.Forms.Button
End Class
