Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class FrmSplashScreen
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSplashScreen))
        Me.Starttimer = New System.Windows.Forms.Timer(Me.components)
        Me.LblVersion = New System.Windows.Forms.Label()
        Me.LblCopyright = New System.Windows.Forms.Label()
        Me.PBarFortschritt = New System.Windows.Forms.ProgressBar()
        Me.PanelUnten = New System.Windows.Forms.Panel()
        Me.PBoxLogo = New System.Windows.Forms.PictureBox()
        Me.PanelUnten2 = New System.Windows.Forms.Panel()
        Me.PanelUnten.SuspendLayout()
        CType(Me.PBoxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelUnten2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Starttimer
        '
        Me.Starttimer.Interval = 1000
        '
        'LblVersion
        '
        Me.LblVersion.AutoSize = True
        Me.LblVersion.BackColor = System.Drawing.Color.Transparent
        Me.LblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVersion.ForeColor = System.Drawing.Color.White
        Me.LblVersion.Location = New System.Drawing.Point(3, 5)
        Me.LblVersion.Name = "LblVersion"
        Me.LblVersion.Size = New System.Drawing.Size(118, 16)
        Me.LblVersion.TabIndex = 1
        Me.LblVersion.Text = "Version {0}.{1:000}"
        Me.LblVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblCopyright
        '
        Me.LblCopyright.BackColor = System.Drawing.Color.Transparent
        Me.LblCopyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCopyright.ForeColor = System.Drawing.Color.White
        Me.LblCopyright.Location = New System.Drawing.Point(146, 5)
        Me.LblCopyright.Name = "LblCopyright"
        Me.LblCopyright.Size = New System.Drawing.Size(199, 16)
        Me.LblCopyright.TabIndex = 2
        Me.LblCopyright.Text = "Copyright"
        Me.LblCopyright.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PBarFortschritt
        '
        Me.PBarFortschritt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBarFortschritt.Location = New System.Drawing.Point(1, 3)
        Me.PBarFortschritt.Name = "PBarFortschritt"
        Me.PBarFortschritt.Size = New System.Drawing.Size(347, 10)
        Me.PBarFortschritt.TabIndex = 36
        Me.PBarFortschritt.Visible = False
        '
        'PanelUnten
        '
        Me.PanelUnten.BackColor = System.Drawing.Color.SteelBlue
        Me.PanelUnten.Controls.Add(Me.LblCopyright)
        Me.PanelUnten.Controls.Add(Me.LblVersion)
        Me.PanelUnten.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelUnten.Location = New System.Drawing.Point(0, 348)
        Me.PanelUnten.Name = "PanelUnten"
        Me.PanelUnten.Size = New System.Drawing.Size(348, 30)
        Me.PanelUnten.TabIndex = 38
        '
        'PBoxLogo
        '
        Me.PBoxLogo.BackColor = System.Drawing.Color.Transparent
        Me.PBoxLogo.BackgroundImage = CType(resources.GetObject("PBoxLogo.BackgroundImage"), System.Drawing.Image)
        Me.PBoxLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PBoxLogo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PBoxLogo.Location = New System.Drawing.Point(0, 0)
        Me.PBoxLogo.Name = "PBoxLogo"
        Me.PBoxLogo.Size = New System.Drawing.Size(348, 336)
        Me.PBoxLogo.TabIndex = 37
        Me.PBoxLogo.TabStop = False
        '
        'PanelUnten2
        '
        Me.PanelUnten2.Controls.Add(Me.PBarFortschritt)
        Me.PanelUnten2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelUnten2.Location = New System.Drawing.Point(0, 332)
        Me.PanelUnten2.Name = "PanelUnten2"
        Me.PanelUnten2.Size = New System.Drawing.Size(348, 16)
        Me.PanelUnten2.TabIndex = 39
        '
        'FrmSplashScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(348, 378)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelUnten2)
        Me.Controls.Add(Me.PanelUnten)
        Me.Controls.Add(Me.PBoxLogo)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSplashScreen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.PanelUnten.ResumeLayout(False)
        Me.PanelUnten.PerformLayout()
        CType(Me.PBoxLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelUnten2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Starttimer As Timer
    Friend WithEvents LblVersion As Label
    Friend WithEvents LblCopyright As Label
    Friend WithEvents PBarFortschritt As ProgressBar
    Friend WithEvents PBoxLogo As PictureBox
    Friend WithEvents PanelUnten As Panel
    Friend WithEvents PanelUnten2 As Panel
End Class
