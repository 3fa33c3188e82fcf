<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMessagebox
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
        Me.Panel = New System.Windows.Forms.Panel()
        Me.LblMessage = New System.Windows.Forms.Label()
        Me.CmdEnterGedrückt = New System.Windows.Forms.Button()
        Me.CmdOK = New System.Windows.Forms.Button()
        Me.Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel
        '
        Me.Panel.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel.Controls.Add(Me.LblMessage)
        Me.Panel.Location = New System.Drawing.Point(31, 12)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(628, 151)
        Me.Panel.TabIndex = 2
        '
        'LblMessage
        '
        Me.LblMessage.BackColor = System.Drawing.Color.White
        Me.LblMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMessage.Location = New System.Drawing.Point(16, 12)
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.Size = New System.Drawing.Size(597, 129)
        Me.LblMessage.TabIndex = 3
        Me.LblMessage.Text = "Message"
        '
        'CmdEnterGedrückt
        '
        Me.CmdEnterGedrückt.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdEnterGedrückt.Location = New System.Drawing.Point(314, 171)
        Me.CmdEnterGedrückt.Name = "CmdEnterGedrückt"
        Me.CmdEnterGedrückt.Size = New System.Drawing.Size(137, 58)
        Me.CmdEnterGedrückt.TabIndex = 3
        Me.CmdEnterGedrückt.Text = "Enter gedrückt"
        Me.CmdEnterGedrückt.UseVisualStyleBackColor = True
        '
        'CmdOK
        '
        Me.CmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.CmdOK.Image = My.Resources.Resources.OKButton16
        Me.CmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdOK.Location = New System.Drawing.Point(503, 171)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(141, 76)
        Me.CmdOK.TabIndex = 4
        Me.CmdOK.Text = "&OK"
        Me.CmdOK.UseVisualStyleBackColor = True
        '
        'FrmMessagebox
        '
        Me.AcceptButton = Me.CmdEnterGedrückt
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.CancelButton = Me.CmdOK
        Me.ClientSize = New System.Drawing.Size(684, 255)
        Me.ControlBox = False
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.CmdEnterGedrückt)
        Me.Controls.Add(Me.Panel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMessagebox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Meldung"
        Me.TopMost = True
        Me.Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents LblMessage As System.Windows.Forms.Label
    Friend WithEvents CmdEnterGedrückt As System.Windows.Forms.Button
    Friend WithEvents CmdOK As System.Windows.Forms.Button
End Class
