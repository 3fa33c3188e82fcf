<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmInfo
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
        Me.LblProgramm = New System.Windows.Forms.Label()
        Me.LblVersion = New System.Windows.Forms.Label()
        Me.LblLizenz = New System.Windows.Forms.Label()
        Me.LblDatenordner = New System.Windows.Forms.Label()
        Me.CmdSchließen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblProgramm
        '
        Me.LblProgramm.AutoSize = True
        Me.LblProgramm.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblProgramm.Location = New System.Drawing.Point(16, 16)
        Me.LblProgramm.Name = "LblProgramm"
        Me.LblProgramm.TabIndex = 0
        Me.LblProgramm.Text = "IxvoTec"
        '
        'LblVersion
        '
        Me.LblVersion.AutoSize = True
        Me.LblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVersion.Location = New System.Drawing.Point(16, 60)
        Me.LblVersion.Name = "LblVersion"
        Me.LblVersion.TabIndex = 1
        Me.LblVersion.Text = "Version"
        '
        'LblLizenz
        '
        Me.LblLizenz.AutoSize = True
        Me.LblLizenz.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLizenz.Location = New System.Drawing.Point(16, 90)
        Me.LblLizenz.Name = "LblLizenz"
        Me.LblLizenz.TabIndex = 2
        Me.LblLizenz.Text = "Lizenz"
        '
        'LblDatenordner
        '
        Me.LblDatenordner.AutoSize = True
        Me.LblDatenordner.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDatenordner.Location = New System.Drawing.Point(16, 120)
        Me.LblDatenordner.Name = "LblDatenordner"
        Me.LblDatenordner.TabIndex = 3
        Me.LblDatenordner.Text = "Datenordner"
        '
        'CmdSchließen
        '
        Me.CmdSchließen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdSchließen.Location = New System.Drawing.Point(455, 160)
        Me.CmdSchließen.Name = "CmdSchließen"
        Me.CmdSchließen.Size = New System.Drawing.Size(117, 40)
        Me.CmdSchließen.TabIndex = 4
        Me.CmdSchließen.Text = "Schließen"
        Me.CmdSchließen.UseVisualStyleBackColor = True
        '
        'FrmInfo
        '
        Me.AcceptButton = Me.CmdSchließen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CmdSchließen
        Me.ClientSize = New System.Drawing.Size(584, 212)
        Me.Controls.Add(Me.CmdSchließen)
        Me.Controls.Add(Me.LblDatenordner)
        Me.Controls.Add(Me.LblLizenz)
        Me.Controls.Add(Me.LblVersion)
        Me.Controls.Add(Me.LblProgramm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Info"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblProgramm As System.Windows.Forms.Label
    Friend WithEvents LblVersion As System.Windows.Forms.Label
    Friend WithEvents LblLizenz As System.Windows.Forms.Label
    Friend WithEvents LblDatenordner As System.Windows.Forms.Label
    Friend WithEvents CmdSchließen As System.Windows.Forms.Button
End Class
