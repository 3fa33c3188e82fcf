<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEinstAllgBarcodescanner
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEinstAllgBarcodescanner))
        Me.PanelOben = New System.Windows.Forms.Panel()
        Me.LblHeadline = New System.Windows.Forms.Label()
        Me.LblHinweise = New System.Windows.Forms.Label()
        Me.lblBarcodePräfix = New System.Windows.Forms.Label()
        Me.lblBarcodeSuffix = New System.Windows.Forms.Label()
        Me.txtBarcodePräfix = New System.Windows.Forms.TextBox()
        Me.txtBarcodeSuffix = New System.Windows.Forms.TextBox()
        Me.cmdBarcodeStandard = New System.Windows.Forms.Button()
        Me.cmdLeeren = New System.Windows.Forms.Button()
        Me.PanelOben.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelOben
        '
        Me.PanelOben.BackColor = System.Drawing.Color.SteelBlue
        Me.PanelOben.Controls.Add(Me.LblHeadline)
        Me.PanelOben.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOben.Location = New System.Drawing.Point(0, 0)
        Me.PanelOben.Name = "PanelOben"
        Me.PanelOben.Size = New System.Drawing.Size(685, 41)
        Me.PanelOben.TabIndex = 87
        '
        'LblHeadline
        '
        Me.LblHeadline.AutoSize = True
        Me.LblHeadline.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHeadline.ForeColor = System.Drawing.Color.White
        Me.LblHeadline.Location = New System.Drawing.Point(12, 9)
        Me.LblHeadline.Name = "LblHeadline"
        Me.LblHeadline.Size = New System.Drawing.Size(475, 20)
        Me.LblHeadline.TabIndex = 95
        Me.LblHeadline.Text = "Hier sind die Einstellungen für den Barcodescanner zu hinterlegen"
        '
        'LblHinweise
        '
        Me.LblHinweise.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblHinweise.Location = New System.Drawing.Point(13, 44)
        Me.LblHinweise.Name = "LblHinweise"
        Me.LblHinweise.Size = New System.Drawing.Size(661, 146)
        Me.LblHinweise.TabIndex = 95
        Me.LblHinweise.Text = resources.GetString("LblHinweise.Text")
        '
        'lblBarcodePräfix
        '
        Me.lblBarcodePräfix.Location = New System.Drawing.Point(12, 212)
        Me.lblBarcodePräfix.Name = "lblBarcodePräfix"
        Me.lblBarcodePräfix.Size = New System.Drawing.Size(121, 19)
        Me.lblBarcodePräfix.TabIndex = 96
        Me.lblBarcodePräfix.Text = "Barcode Präfixzeichen"
        Me.lblBarcodePräfix.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBarcodeSuffix
        '
        Me.lblBarcodeSuffix.Location = New System.Drawing.Point(12, 237)
        Me.lblBarcodeSuffix.Name = "lblBarcodeSuffix"
        Me.lblBarcodeSuffix.Size = New System.Drawing.Size(121, 19)
        Me.lblBarcodeSuffix.TabIndex = 97
        Me.lblBarcodeSuffix.Text = "Barcode Suffixzeichen"
        Me.lblBarcodeSuffix.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBarcodePräfix
        '
        Me.txtBarcodePräfix.Location = New System.Drawing.Point(139, 211)
        Me.txtBarcodePräfix.Name = "txtBarcodePräfix"
        Me.txtBarcodePräfix.Size = New System.Drawing.Size(43, 20)
        Me.txtBarcodePräfix.TabIndex = 0
        '
        'txtBarcodeSuffix
        '
        Me.txtBarcodeSuffix.Location = New System.Drawing.Point(139, 237)
        Me.txtBarcodeSuffix.Name = "txtBarcodeSuffix"
        Me.txtBarcodeSuffix.Size = New System.Drawing.Size(43, 20)
        Me.txtBarcodeSuffix.TabIndex = 1
        '
        'cmdBarcodeStandard
        '
        Me.cmdBarcodeStandard.Location = New System.Drawing.Point(201, 211)
        Me.cmdBarcodeStandard.Name = "cmdBarcodeStandard"
        Me.cmdBarcodeStandard.Size = New System.Drawing.Size(141, 46)
        Me.cmdBarcodeStandard.TabIndex = 2
        Me.cmdBarcodeStandard.Text = "Standardzeichen setzen"
        Me.cmdBarcodeStandard.UseVisualStyleBackColor = True
        '
        'cmdLeeren
        '
        Me.cmdLeeren.Location = New System.Drawing.Point(373, 211)
        Me.cmdLeeren.Name = "cmdLeeren"
        Me.cmdLeeren.Size = New System.Drawing.Size(143, 46)
        Me.cmdLeeren.TabIndex = 3
        Me.cmdLeeren.Text = "keine Zeichen übermitteln"
        Me.cmdLeeren.UseVisualStyleBackColor = True
        '
        'FrmEinstAllgBarcodescanner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(685, 419)
        Me.Controls.Add(Me.cmdLeeren)
        Me.Controls.Add(Me.cmdBarcodeStandard)
        Me.Controls.Add(Me.txtBarcodeSuffix)
        Me.Controls.Add(Me.txtBarcodePräfix)
        Me.Controls.Add(Me.lblBarcodeSuffix)
        Me.Controls.Add(Me.lblBarcodePräfix)
        Me.Controls.Add(Me.LblHinweise)
        Me.Controls.Add(Me.PanelOben)
        Me.Name = "FrmEinstAllgBarcodescanner"
        Me.Text = "FrmEinstAllgBarcodescanner"
        Me.PanelOben.ResumeLayout(False)
        Me.PanelOben.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelOben As Panel
    Friend WithEvents LblHeadline As Label
    Friend WithEvents LblHinweise As Label
    Friend WithEvents lblBarcodeSuffix As Label
    Friend WithEvents lblBarcodePräfix As Label
    Friend WithEvents txtBarcodeSuffix As TextBox
    Friend WithEvents txtBarcodePräfix As TextBox
    Friend WithEvents cmdLeeren As Button
    Friend WithEvents cmdBarcodeStandard As Button
End Class
