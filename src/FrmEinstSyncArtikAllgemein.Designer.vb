<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEinstSyncArtikAllgemein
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
        Me.PanelOben = New System.Windows.Forms.Panel()
        Me.lblHeadline = New System.Windows.Forms.Label()
        Me.GroupBoxTablet2BP = New System.Windows.Forms.GroupBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.PanelOben.SuspendLayout()
        Me.GroupBoxTablet2BP.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelOben
        '
        Me.PanelOben.BackColor = System.Drawing.Color.SteelBlue
        Me.PanelOben.Controls.Add(Me.lblHeadline)
        Me.PanelOben.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOben.Location = New System.Drawing.Point(0, 0)
        Me.PanelOben.Name = "PanelOben"
        Me.PanelOben.Size = New System.Drawing.Size(722, 53)
        Me.PanelOben.TabIndex = 0
        '
        'lblHeadline
        '
        Me.lblHeadline.AutoSize = True
        Me.lblHeadline.BackColor = System.Drawing.Color.SteelBlue
        Me.lblHeadline.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.lblHeadline.ForeColor = System.Drawing.Color.White
        Me.lblHeadline.Location = New System.Drawing.Point(12, 9)
        Me.lblHeadline.Name = "lblHeadline"
        Me.lblHeadline.Size = New System.Drawing.Size(275, 24)
        Me.lblHeadline.TabIndex = 1
        Me.lblHeadline.Text = "Allgemeine Artikeleinstellungen"
        '
        'GroupBoxTablet2BP
        '
        Me.GroupBoxTablet2BP.Controls.Add(Me.CheckBox2)
        Me.GroupBoxTablet2BP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxTablet2BP.Location = New System.Drawing.Point(16, 75)
        Me.GroupBoxTablet2BP.Name = "GroupBoxTablet2BP"
        Me.GroupBoxTablet2BP.Size = New System.Drawing.Size(624, 114)
        Me.GroupBoxTablet2BP.TabIndex = 5
        Me.GroupBoxTablet2BP.TabStop = False
        Me.GroupBoxTablet2BP.Text = "Inventurdaten von Tablet in büro+"
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(19, 38)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(522, 53)
        Me.CheckBox2.TabIndex = 0
        Me.CheckBox2.Text = "ein Lagereintrag beim entsprechenden Artikel anlegen, wenn beim Import dieser als " &
    "Lagerbestand aufgeführt ist, obwohl er bislang kein Lagerbestand hatte"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'FrmEinstSyncArtikAllgemein
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(722, 507)
        Me.Controls.Add(Me.GroupBoxTablet2BP)
        Me.Controls.Add(Me.PanelOben)
        Me.Name = "FrmEinstSyncArtikAllgemein"
        Me.Text = "Allgemeine Artikeleinstellungen"
        Me.PanelOben.ResumeLayout(False)
        Me.PanelOben.PerformLayout()
        Me.GroupBoxTablet2BP.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelOben As Panel
    Friend WithEvents lblHeadline As Label
    Friend WithEvents GroupBoxTablet2BP As GroupBox
    Friend WithEvents CheckBox2 As CheckBox
End Class
