<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLogin
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLogin))
      Me.ILUpDown = New System.Windows.Forms.ImageList(Me.components)
      Me.TT = New System.Windows.Forms.ToolTip(Me.components)
      Me.CmdPassivLogin = New System.Windows.Forms.Button()
      Me.CmdAbbruch = New System.Windows.Forms.Button()
      Me.CmdOK = New System.Windows.Forms.Button()
      Me.LblLizenzordnerOeffnen = New System.Windows.Forms.Label()
      Me.LblDatensicherung = New System.Windows.Forms.Label()
      Me.PBCS = New System.Windows.Forms.PictureBox()
      Me.ControlHighlight = New PureComponents.EntrySet.Controls.ControlHighlight()
      Me.ILScreentip = New System.Windows.Forms.ImageList(Me.components)
      Me.LblBPAnmeldename = New System.Windows.Forms.Label()
      Me.LblBPKennwort = New System.Windows.Forms.Label()
      Me.LblBPMandant = New System.Windows.Forms.Label()
      Me.LblBPFirmenname = New System.Windows.Forms.Label()
      Me.LblVersion = New System.Windows.Forms.Label()
      Me.TxtBPAnmeldename = New System.Windows.Forms.TextBox()
      Me.TxtBPKennwort = New System.Windows.Forms.TextBox()
      Me.TxtBPFirmenname = New System.Windows.Forms.TextBox()
      Me.ComboBPMandant = New System.Windows.Forms.ComboBox()
      Me.CmdHilfe = New System.Windows.Forms.Button()
      Me.CmdFirmenname = New System.Windows.Forms.Button()
      CType(Me.PBCS, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.ControlHighlight, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'ILUpDown
      '
      Me.ILUpDown.ImageStream = CType(resources.GetObject("ILUpDown.ImageStream"), System.Windows.Forms.ImageListStreamer)
      Me.ILUpDown.TransparentColor = System.Drawing.Color.Transparent
      Me.ILUpDown.Images.SetKeyName(0, "2downarrow.png")
      Me.ILUpDown.Images.SetKeyName(1, "2uparrow.png")
      '
      'TT
      '
      Me.TT.AutomaticDelay = 300
      Me.TT.AutoPopDelay = 5000
      Me.TT.InitialDelay = 200
      Me.TT.ReshowDelay = 60
      '
      'CmdPassivLogin
      '
      Me.CmdPassivLogin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
      Me.CmdPassivLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.CmdPassivLogin.Location = New System.Drawing.Point(210, 229)
      Me.CmdPassivLogin.Name = "CmdPassivLogin"
      Me.CmdPassivLogin.Size = New System.Drawing.Size(376, 80)
      Me.CmdPassivLogin.TabIndex = 8
      Me.CmdPassivLogin.Text = "Anmeldung ohne büro+ Verbindung"
      Me.CmdPassivLogin.UseVisualStyleBackColor = False
      '
      'CmdAbbruch
      '
      Me.CmdAbbruch.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.CmdAbbruch.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.CmdAbbruch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
      Me.CmdAbbruch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.CmdAbbruch.Image = My.Resources.Resources.CancelButton16
      Me.CmdAbbruch.Location = New System.Drawing.Point(210, 143)
      Me.CmdAbbruch.Name = "CmdAbbruch"
      Me.CmdAbbruch.Size = New System.Drawing.Size(124, 80)
      Me.CmdAbbruch.TabIndex = 6
      Me.CmdAbbruch.Text = "&Abbruch"
      Me.CmdAbbruch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
      Me.CmdAbbruch.UseVisualStyleBackColor = False
      '
      'CmdOK
      '
      Me.CmdOK.BackColor = System.Drawing.Color.PaleGreen
      Me.CmdOK.Image = My.Resources.Resources.OKButton16
      Me.CmdOK.Location = New System.Drawing.Point(464, 142)
      Me.CmdOK.Name = "CmdOK"
      Me.CmdOK.Size = New System.Drawing.Size(124, 80)
      Me.CmdOK.TabIndex = 7
      Me.CmdOK.Text = "      &OK"
      Me.CmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
      Me.CmdOK.UseVisualStyleBackColor = False
      '
      'LblLizenzordnerOeffnen
      '
      Me.LblLizenzordnerOeffnen.BackColor = System.Drawing.Color.Transparent
      Me.LblLizenzordnerOeffnen.Image = My.Resources.Resources.folder_star
      Me.LblLizenzordnerOeffnen.Location = New System.Drawing.Point(140, 190)
      Me.LblLizenzordnerOeffnen.Name = "LblLizenzordnerOeffnen"
      Me.LblLizenzordnerOeffnen.Size = New System.Drawing.Size(32, 24)
      Me.LblLizenzordnerOeffnen.TabIndex = 10
      '
      'LblDatensicherung
      '
      Me.LblDatensicherung.AutoSize = True
      Me.LblDatensicherung.BackColor = System.Drawing.Color.Transparent
      Me.LblDatensicherung.Image = My.Resources.Resources.database
      Me.LblDatensicherung.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.LblDatensicherung.Location = New System.Drawing.Point(21, 198)
      Me.LblDatensicherung.Name = "LblDatensicherung"
      Me.LblDatensicherung.Size = New System.Drawing.Size(103, 13)
      Me.LblDatensicherung.TabIndex = 9
      Me.LblDatensicherung.Text = "Datensicherung       "
      Me.LblDatensicherung.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'PBCS
      '
      Me.PBCS.BackColor = System.Drawing.Color.Transparent
      Me.PBCS.Image = My.Resources.Resources.IxvoTec_Logo80
      Me.PBCS.Location = New System.Drawing.Point(7, 16)
      Me.PBCS.Name = "PBCS"
      Me.PBCS.Size = New System.Drawing.Size(71, 69)
      Me.PBCS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
      Me.PBCS.TabIndex = 8
      Me.PBCS.TabStop = False
      '
      'ControlHighlight
      '
      Me.ControlHighlight.DescriptionControl = Nothing
      Me.ControlHighlight.FocusBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
      Me.ControlHighlight.FocusBorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
      Me.ControlHighlight.HostingForm = Me
      '
      'ILScreentip
      '
      Me.ILScreentip.ImageStream = CType(resources.GetObject("ILScreentip.ImageStream"), System.Windows.Forms.ImageListStreamer)
      Me.ILScreentip.TransparentColor = System.Drawing.Color.Transparent
      Me.ILScreentip.Images.SetKeyName(0, "998.ico")
      '
      'LblBPAnmeldename
      '
      Me.LblBPAnmeldename.AutoSize = True
      Me.LblBPAnmeldename.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblBPAnmeldename.Location = New System.Drawing.Point(92, 17)
      Me.LblBPAnmeldename.Name = "LblBPAnmeldename"
      Me.LblBPAnmeldename.Size = New System.Drawing.Size(112, 20)
      Me.LblBPAnmeldename.TabIndex = 38
      Me.LblBPAnmeldename.Text = "Anmeldename"
      Me.LblBPAnmeldename.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'LblBPKennwort
      '
      Me.LblBPKennwort.AutoSize = True
      Me.LblBPKennwort.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblBPKennwort.Location = New System.Drawing.Point(128, 49)
      Me.LblBPKennwort.Name = "LblBPKennwort"
      Me.LblBPKennwort.Size = New System.Drawing.Size(76, 20)
      Me.LblBPKennwort.TabIndex = 38
      Me.LblBPKennwort.Text = "Kennwort"
      Me.LblBPKennwort.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'LblBPMandant
      '
      Me.LblBPMandant.AutoSize = True
      Me.LblBPMandant.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblBPMandant.Location = New System.Drawing.Point(132, 80)
      Me.LblBPMandant.Name = "LblBPMandant"
      Me.LblBPMandant.Size = New System.Drawing.Size(72, 20)
      Me.LblBPMandant.TabIndex = 38
      Me.LblBPMandant.Text = "Mandant"
      Me.LblBPMandant.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'LblBPFirmenname
      '
      Me.LblBPFirmenname.AutoSize = True
      Me.LblBPFirmenname.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblBPFirmenname.Location = New System.Drawing.Point(106, 111)
      Me.LblBPFirmenname.Name = "LblBPFirmenname"
      Me.LblBPFirmenname.Size = New System.Drawing.Size(98, 20)
      Me.LblBPFirmenname.TabIndex = 38
      Me.LblBPFirmenname.Text = "Firmenname"
      Me.LblBPFirmenname.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'LblVersion
      '
      Me.LblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.LblVersion.Location = New System.Drawing.Point(7, 142)
      Me.LblVersion.Name = "LblVersion"
      Me.LblVersion.Size = New System.Drawing.Size(197, 20)
      Me.LblVersion.TabIndex = 38
      Me.LblVersion.Text = "Programmversion"
      Me.LblVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'TxtBPAnmeldename
      '
      Me.TxtBPAnmeldename.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.TxtBPAnmeldename.Location = New System.Drawing.Point(210, 14)
      Me.TxtBPAnmeldename.Name = "TxtBPAnmeldename"
      Me.TxtBPAnmeldename.Size = New System.Drawing.Size(342, 26)
      Me.TxtBPAnmeldename.TabIndex = 0
      '
      'TxtBPKennwort
      '
      Me.TxtBPKennwort.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.TxtBPKennwort.Location = New System.Drawing.Point(210, 46)
      Me.TxtBPKennwort.Name = "TxtBPKennwort"
      Me.TxtBPKennwort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
      Me.TxtBPKennwort.Size = New System.Drawing.Size(378, 26)
      Me.TxtBPKennwort.TabIndex = 2
      '
      'TxtBPFirmenname
      '
      Me.TxtBPFirmenname.Enabled = False
      Me.TxtBPFirmenname.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.TxtBPFirmenname.Location = New System.Drawing.Point(210, 111)
      Me.TxtBPFirmenname.Name = "TxtBPFirmenname"
      Me.TxtBPFirmenname.Size = New System.Drawing.Size(342, 26)
      Me.TxtBPFirmenname.TabIndex = 4
      '
      'ComboBPMandant
      '
      Me.ComboBPMandant.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.ComboBPMandant.FormattingEnabled = True
      Me.ComboBPMandant.Location = New System.Drawing.Point(210, 78)
      Me.ComboBPMandant.Name = "ComboBPMandant"
      Me.ComboBPMandant.Size = New System.Drawing.Size(378, 28)
      Me.ComboBPMandant.TabIndex = 3
      '
      'CmdHilfe
      '
      Me.CmdHilfe.Image = My.Resources.Resources.help
      Me.CmdHilfe.Location = New System.Drawing.Point(558, 14)
      Me.CmdHilfe.Name = "CmdHilfe"
      Me.CmdHilfe.Size = New System.Drawing.Size(30, 26)
      Me.CmdHilfe.TabIndex = 1
      Me.CmdHilfe.UseVisualStyleBackColor = True
      '
      'CmdFirmenname
      '
      Me.CmdFirmenname.Location = New System.Drawing.Point(558, 110)
      Me.CmdFirmenname.Name = "CmdFirmenname"
      Me.CmdFirmenname.Size = New System.Drawing.Size(30, 26)
      Me.CmdFirmenname.TabIndex = 5
      Me.CmdFirmenname.Text = "..."
      Me.CmdFirmenname.UseVisualStyleBackColor = True
      '
      'FrmLogin
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.LightSteelBlue
      Me.CancelButton = Me.CmdAbbruch
      Me.ClientSize = New System.Drawing.Size(609, 321)
      Me.ControlBox = False
      Me.Controls.Add(Me.CmdFirmenname)
      Me.Controls.Add(Me.CmdHilfe)
      Me.Controls.Add(Me.ComboBPMandant)
      Me.Controls.Add(Me.TxtBPKennwort)
      Me.Controls.Add(Me.TxtBPFirmenname)
      Me.Controls.Add(Me.TxtBPAnmeldename)
      Me.Controls.Add(Me.LblVersion)
      Me.Controls.Add(Me.LblBPFirmenname)
      Me.Controls.Add(Me.LblBPMandant)
      Me.Controls.Add(Me.LblBPKennwort)
      Me.Controls.Add(Me.LblBPAnmeldename)
      Me.Controls.Add(Me.CmdOK)
      Me.Controls.Add(Me.CmdPassivLogin)
      Me.Controls.Add(Me.CmdAbbruch)
      Me.Controls.Add(Me.LblLizenzordnerOeffnen)
      Me.Controls.Add(Me.LblDatensicherung)
      Me.Controls.Add(Me.PBCS)
      Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.MaximizeBox = False
      Me.MaximumSize = New System.Drawing.Size(625, 360)
      Me.MinimizeBox = False
      Me.MinimumSize = New System.Drawing.Size(625, 360)
      Me.Name = "FrmLogin"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "IxvoTec"
      CType(Me.PBCS, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.ControlHighlight, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

    End Sub
  Friend WithEvents PBCS As System.Windows.Forms.PictureBox
  Friend WithEvents ILUpDown As System.Windows.Forms.ImageList
  Friend WithEvents LblDatensicherung As System.Windows.Forms.Label
  Friend WithEvents TT As System.Windows.Forms.ToolTip
  Friend WithEvents LblLizenzordnerOeffnen As System.Windows.Forms.Label
  Friend WithEvents ControlHighlight As PureComponents.EntrySet.Controls.ControlHighlight
  Friend WithEvents CmdAbbruch As System.Windows.Forms.Button
  Friend WithEvents ILScreentip As System.Windows.Forms.ImageList
  Friend WithEvents CmdPassivLogin As System.Windows.Forms.Button
  Friend WithEvents CmdOK As System.Windows.Forms.Button
  Friend WithEvents TxtBPKennwort As System.Windows.Forms.TextBox
  Friend WithEvents TxtBPFirmenname As System.Windows.Forms.TextBox
  Friend WithEvents TxtBPAnmeldename As System.Windows.Forms.TextBox
  Friend WithEvents LblVersion As System.Windows.Forms.Label
  Friend WithEvents LblBPFirmenname As System.Windows.Forms.Label
  Friend WithEvents LblBPMandant As System.Windows.Forms.Label
  Friend WithEvents LblBPKennwort As System.Windows.Forms.Label
  Friend WithEvents LblBPAnmeldename As System.Windows.Forms.Label
  Friend WithEvents ComboBPMandant As System.Windows.Forms.ComboBox
  Friend WithEvents CmdFirmenname As System.Windows.Forms.Button
  Friend WithEvents CmdHilfe As System.Windows.Forms.Button

End Class
