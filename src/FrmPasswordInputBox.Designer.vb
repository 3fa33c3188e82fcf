<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPasswordInputBox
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
        Me.LblKennwort = New System.Windows.Forms.Label()
        Me.lblKennwortVorgabe = New System.Windows.Forms.Label()
        Me.TxtKennwort = New System.Windows.Forms.TextBox()
        Me.CmdOK = New System.Windows.Forms.Button()
        Me.CmdAbbrechen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblKennwort
        '
        Me.LblKennwort.AutoSize = True
        Me.LblKennwort.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblKennwort.Location = New System.Drawing.Point(12, 15)
        Me.LblKennwort.Name = "LblKennwort"
        Me.LblKennwort.Size = New System.Drawing.Size(201, 20)
        Me.LblKennwort.TabIndex = 0
        Me.LblKennwort.Text = "Bitte Kennwort eingeben:"
        '
        'lblKennwortVorgabe
        '
        Me.lblKennwortVorgabe.AutoSize = True
        Me.lblKennwortVorgabe.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKennwortVorgabe.Location = New System.Drawing.Point(230, 15)
        Me.lblKennwortVorgabe.Name = "lblKennwortVorgabe"
        Me.lblKennwortVorgabe.Size = New System.Drawing.Size(40, 20)
        Me.lblKennwortVorgabe.TabIndex = 1
        Me.lblKennwortVorgabe.Text = "****"
        '
        'TxtKennwort
        '
        Me.TxtKennwort.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKennwort.Location = New System.Drawing.Point(16, 45)
        Me.TxtKennwort.Name = "TxtKennwort"
        Me.TxtKennwort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtKennwort.Size = New System.Drawing.Size(352, 26)
        Me.TxtKennwort.TabIndex = 2
        '
        'CmdOK
        '
        Me.CmdOK.Location = New System.Drawing.Point(128, 85)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(117, 40)
        Me.CmdOK.TabIndex = 3
        Me.CmdOK.Text = "OK"
        Me.CmdOK.UseVisualStyleBackColor = True
        '
        'CmdAbbrechen
        '
        Me.CmdAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdAbbrechen.Location = New System.Drawing.Point(251, 85)
        Me.CmdAbbrechen.Name = "CmdAbbrechen"
        Me.CmdAbbrechen.Size = New System.Drawing.Size(117, 40)
        Me.CmdAbbrechen.TabIndex = 4
        Me.CmdAbbrechen.Text = "Abbrechen"
        Me.CmdAbbrechen.UseVisualStyleBackColor = True
        '
        'FrmPasswordInputBox
        '
        Me.AcceptButton = Me.CmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CmdAbbrechen
        Me.ClientSize = New System.Drawing.Size(384, 137)
        Me.Controls.Add(Me.CmdAbbrechen)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.TxtKennwort)
        Me.Controls.Add(Me.lblKennwortVorgabe)
        Me.Controls.Add(Me.LblKennwort)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPasswordInputBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Kennwort"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblKennwort As System.Windows.Forms.Label
    Friend WithEvents lblKennwortVorgabe As System.Windows.Forms.Label
    Friend WithEvents TxtKennwort As System.Windows.Forms.TextBox
    Friend WithEvents CmdOK As System.Windows.Forms.Button
    Friend WithEvents CmdAbbrechen As System.Windows.Forms.Button
End Class
