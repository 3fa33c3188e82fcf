<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNummernblock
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
        Me.Cmd7 = New System.Windows.Forms.Button()
        Me.Cmd8 = New System.Windows.Forms.Button()
        Me.Cmd9 = New System.Windows.Forms.Button()
        Me.CmdZurück = New System.Windows.Forms.Button()
        Me.Cmd4 = New System.Windows.Forms.Button()
        Me.Cmd5 = New System.Windows.Forms.Button()
        Me.Cmd6 = New System.Windows.Forms.Button()
        Me.CmdLöschen = New System.Windows.Forms.Button()
        Me.Cmd1 = New System.Windows.Forms.Button()
        Me.Cmd2 = New System.Windows.Forms.Button()
        Me.Cmd3 = New System.Windows.Forms.Button()
        Me.CmdEnter = New System.Windows.Forms.Button()
        Me.Cmd0 = New System.Windows.Forms.Button()
        Me.CmdKomma = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Cmd7
        '
        Me.Cmd7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd7.Location = New System.Drawing.Point(12, 12)
        Me.Cmd7.Name = "Cmd7"
        Me.Cmd7.Size = New System.Drawing.Size(70, 60)
        Me.Cmd7.TabIndex = 0
        Me.Cmd7.Text = "7"
        Me.Cmd7.UseVisualStyleBackColor = True
        '
        'Cmd8
        '
        Me.Cmd8.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd8.Location = New System.Drawing.Point(88, 12)
        Me.Cmd8.Name = "Cmd8"
        Me.Cmd8.Size = New System.Drawing.Size(70, 60)
        Me.Cmd8.TabIndex = 1
        Me.Cmd8.Text = "8"
        Me.Cmd8.UseVisualStyleBackColor = True
        '
        'Cmd9
        '
        Me.Cmd9.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd9.Location = New System.Drawing.Point(164, 12)
        Me.Cmd9.Name = "Cmd9"
        Me.Cmd9.Size = New System.Drawing.Size(70, 60)
        Me.Cmd9.TabIndex = 2
        Me.Cmd9.Text = "9"
        Me.Cmd9.UseVisualStyleBackColor = True
        '
        'CmdZurück
        '
        Me.CmdZurück.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdZurück.Location = New System.Drawing.Point(240, 12)
        Me.CmdZurück.Name = "CmdZurück"
        Me.CmdZurück.Size = New System.Drawing.Size(70, 60)
        Me.CmdZurück.TabIndex = 3
        Me.CmdZurück.Text = "←"
        Me.CmdZurück.UseVisualStyleBackColor = True
        '
        'Cmd4
        '
        Me.Cmd4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd4.Location = New System.Drawing.Point(12, 78)
        Me.Cmd4.Name = "Cmd4"
        Me.Cmd4.Size = New System.Drawing.Size(70, 60)
        Me.Cmd4.TabIndex = 4
        Me.Cmd4.Text = "4"
        Me.Cmd4.UseVisualStyleBackColor = True
        '
        'Cmd5
        '
        Me.Cmd5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd5.Location = New System.Drawing.Point(88, 78)
        Me.Cmd5.Name = "Cmd5"
        Me.Cmd5.Size = New System.Drawing.Size(70, 60)
        Me.Cmd5.TabIndex = 5
        Me.Cmd5.Text = "5"
        Me.Cmd5.UseVisualStyleBackColor = True
        '
        'Cmd6
        '
        Me.Cmd6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd6.Location = New System.Drawing.Point(164, 78)
        Me.Cmd6.Name = "Cmd6"
        Me.Cmd6.Size = New System.Drawing.Size(70, 60)
        Me.Cmd6.TabIndex = 6
        Me.Cmd6.Text = "6"
        Me.Cmd6.UseVisualStyleBackColor = True
        '
        'CmdLöschen
        '
        Me.CmdLöschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdLöschen.Location = New System.Drawing.Point(240, 78)
        Me.CmdLöschen.Name = "CmdLöschen"
        Me.CmdLöschen.Size = New System.Drawing.Size(70, 60)
        Me.CmdLöschen.TabIndex = 7
        Me.CmdLöschen.Text = "C"
        Me.CmdLöschen.UseVisualStyleBackColor = True
        '
        'Cmd1
        '
        Me.Cmd1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd1.Location = New System.Drawing.Point(12, 144)
        Me.Cmd1.Name = "Cmd1"
        Me.Cmd1.Size = New System.Drawing.Size(70, 60)
        Me.Cmd1.TabIndex = 8
        Me.Cmd1.Text = "1"
        Me.Cmd1.UseVisualStyleBackColor = True
        '
        'Cmd2
        '
        Me.Cmd2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd2.Location = New System.Drawing.Point(88, 144)
        Me.Cmd2.Name = "Cmd2"
        Me.Cmd2.Size = New System.Drawing.Size(70, 60)
        Me.Cmd2.TabIndex = 9
        Me.Cmd2.Text = "2"
        Me.Cmd2.UseVisualStyleBackColor = True
        '
        'Cmd3
        '
        Me.Cmd3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd3.Location = New System.Drawing.Point(164, 144)
        Me.Cmd3.Name = "Cmd3"
        Me.Cmd3.Size = New System.Drawing.Size(70, 60)
        Me.Cmd3.TabIndex = 10
        Me.Cmd3.Text = "3"
        Me.Cmd3.UseVisualStyleBackColor = True
        '
        'CmdEnter
        '
        Me.CmdEnter.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdEnter.Location = New System.Drawing.Point(240, 144)
        Me.CmdEnter.Name = "CmdEnter"
        Me.CmdEnter.Size = New System.Drawing.Size(70, 126)
        Me.CmdEnter.TabIndex = 11
        Me.CmdEnter.Text = "Enter"
        Me.CmdEnter.UseVisualStyleBackColor = True
        '
        'Cmd0
        '
        Me.Cmd0.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cmd0.Location = New System.Drawing.Point(12, 210)
        Me.Cmd0.Name = "Cmd0"
        Me.Cmd0.Size = New System.Drawing.Size(146, 60)
        Me.Cmd0.TabIndex = 12
        Me.Cmd0.Text = "0"
        Me.Cmd0.UseVisualStyleBackColor = True
        '
        'CmdKomma
        '
        Me.CmdKomma.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdKomma.Location = New System.Drawing.Point(164, 210)
        Me.CmdKomma.Name = "CmdKomma"
        Me.CmdKomma.Size = New System.Drawing.Size(70, 60)
        Me.CmdKomma.TabIndex = 13
        Me.CmdKomma.Text = ","
        Me.CmdKomma.UseVisualStyleBackColor = True
        '
        'FrmNummernblock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(322, 282)
        Me.Controls.Add(Me.CmdKomma)
        Me.Controls.Add(Me.Cmd0)
        Me.Controls.Add(Me.CmdEnter)
        Me.Controls.Add(Me.Cmd3)
        Me.Controls.Add(Me.Cmd2)
        Me.Controls.Add(Me.Cmd1)
        Me.Controls.Add(Me.CmdLöschen)
        Me.Controls.Add(Me.Cmd6)
        Me.Controls.Add(Me.Cmd5)
        Me.Controls.Add(Me.Cmd4)
        Me.Controls.Add(Me.CmdZurück)
        Me.Controls.Add(Me.Cmd9)
        Me.Controls.Add(Me.Cmd8)
        Me.Controls.Add(Me.Cmd7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmNummernblock"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Menge eingeben"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Cmd7 As System.Windows.Forms.Button
    Friend WithEvents Cmd8 As System.Windows.Forms.Button
    Friend WithEvents Cmd9 As System.Windows.Forms.Button
    Friend WithEvents CmdZurück As System.Windows.Forms.Button
    Friend WithEvents Cmd4 As System.Windows.Forms.Button
    Friend WithEvents Cmd5 As System.Windows.Forms.Button
    Friend WithEvents Cmd6 As System.Windows.Forms.Button
    Friend WithEvents CmdLöschen As System.Windows.Forms.Button
    Friend WithEvents Cmd1 As System.Windows.Forms.Button
    Friend WithEvents Cmd2 As System.Windows.Forms.Button
    Friend WithEvents Cmd3 As System.Windows.Forms.Button
    Friend WithEvents CmdEnter As System.Windows.Forms.Button
    Friend WithEvents Cmd0 As System.Windows.Forms.Button
    Friend WithEvents CmdKomma As System.Windows.Forms.Button
End Class
