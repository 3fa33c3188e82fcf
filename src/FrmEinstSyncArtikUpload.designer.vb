<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEinstSyncArtikUpload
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
      Dim LightGridImageResources2 As PureComponents.EntrySet.Lists.LightGridImageResources = New PureComponents.EntrySet.Lists.LightGridImageResources()
      Dim LightGridLocalization2 As PureComponents.EntrySet.Lists.LightGridLocalization = New PureComponents.EntrySet.Lists.LightGridLocalization()
      Dim LightGridLocalizationEditorValidation2 As PureComponents.EntrySet.Lists.LightGridLocalizationEditorValidation = New PureComponents.EntrySet.Lists.LightGridLocalizationEditorValidation()
      Dim LightGridLocalizationFilterMenu2 As PureComponents.EntrySet.Lists.LightGridLocalizationFilterMenu = New PureComponents.EntrySet.Lists.LightGridLocalizationFilterMenu()
      Dim LightGridLocalizationFilterRow2 As PureComponents.EntrySet.Lists.LightGridLocalizationFilterRow = New PureComponents.EntrySet.Lists.LightGridLocalizationFilterRow()
      Dim LightGridLocalizationListNavigatorRow2 As PureComponents.EntrySet.Lists.LightGridLocalizationListNavigatorRow = New PureComponents.EntrySet.Lists.LightGridLocalizationListNavigatorRow()
      Dim LightGridLocalizationTotalRow2 As PureComponents.EntrySet.Lists.LightGridLocalizationTotalRow = New PureComponents.EntrySet.Lists.LightGridLocalizationTotalRow()
      Dim LightGridStyle2 As PureComponents.EntrySet.Lists.LightGridStyle = New PureComponents.EntrySet.Lists.LightGridStyle()
      Dim LightGridBackgroundStyle2 As PureComponents.EntrySet.Lists.LightGridBackgroundStyle = New PureComponents.EntrySet.Lists.LightGridBackgroundStyle()
      Dim LightGridBandStyle2 As PureComponents.EntrySet.Lists.LightGridBandStyle = New PureComponents.EntrySet.Lists.LightGridBandStyle()
      Dim LightGridColumnHeaderStyle2 As PureComponents.EntrySet.Lists.LightGridColumnHeaderStyle = New PureComponents.EntrySet.Lists.LightGridColumnHeaderStyle()
      Dim LightGridFilterStyle2 As PureComponents.EntrySet.Lists.LightGridFilterStyle = New PureComponents.EntrySet.Lists.LightGridFilterStyle()
      Dim LightGridFxRowStyle2 As PureComponents.EntrySet.Lists.LightGridFxRowStyle = New PureComponents.EntrySet.Lists.LightGridFxRowStyle()
      Dim LightGridHeaderStyle2 As PureComponents.EntrySet.Lists.LightGridHeaderStyle = New PureComponents.EntrySet.Lists.LightGridHeaderStyle()
      Dim LightGridInsertStyle2 As PureComponents.EntrySet.Lists.LightGridInsertStyle = New PureComponents.EntrySet.Lists.LightGridInsertStyle()
      Dim LightGridListNavigatorStyle2 As PureComponents.EntrySet.Lists.LightGridListNavigatorStyle = New PureComponents.EntrySet.Lists.LightGridListNavigatorStyle()
      Dim LightGridListStyle2 As PureComponents.EntrySet.Lists.LightGridListStyle = New PureComponents.EntrySet.Lists.LightGridListStyle()
      Dim LightGridRowHeaderStyle2 As PureComponents.EntrySet.Lists.LightGridRowHeaderStyle = New PureComponents.EntrySet.Lists.LightGridRowHeaderStyle()
      Dim LightGridStatusRowStyle2 As PureComponents.EntrySet.Lists.LightGridStatusRowStyle = New PureComponents.EntrySet.Lists.LightGridStatusRowStyle()
      Dim LightGridTotalRowStyle2 As PureComponents.EntrySet.Lists.LightGridTotalRowStyle = New PureComponents.EntrySet.Lists.LightGridTotalRowStyle()
      Me.PanelOben = New System.Windows.Forms.Panel()
      Me.lblBPVorschauDemoArtikNr = New System.Windows.Forms.Label()
      Me.ComboBPVorschauDemoArtikNr = New System.Windows.Forms.ComboBox()
      Me.cmdCheckAllForErrors = New System.Windows.Forms.Button()
      Me.lblPossibleValues = New System.Windows.Forms.Label()
      Me.lblFeldbeschreibung = New System.Windows.Forms.Label()
      Me.lblZielTabelle = New System.Windows.Forms.Label()
      Me.lblFeldTyp = New System.Windows.Forms.Label()
      Me.lblFeldname = New System.Windows.Forms.Label()
      Me.lblID = New System.Windows.Forms.Label()
      Me.DGVFelder = New PureComponents.EntrySet.Lists.LightGrid()
      Me.txtFeldzuweisung = New System.Windows.Forms.TextBox()
      Me.txtArtikUebernehmen = New System.Windows.Forms.TextBox()
      Me.txtArtikUebernehmenUsed = New System.Windows.Forms.TextBox()
      Me.Timer_VorschauDemoNr = New System.Windows.Forms.Timer(Me.components)
      Me.CmdVorgabe = New System.Windows.Forms.Button()
      Me.chkGesperrt = New System.Windows.Forms.CheckBox()
      Me.lblArtikUebernehmen = New System.Windows.Forms.Label()
      Me.lblPlausibilitätsprüfung = New System.Windows.Forms.Label()
      Me.LblVorschau = New System.Windows.Forms.Label()
      Me.TxtVorgabe = New System.Windows.Forms.TextBox()
      Me.cmdvorgabeclose = New System.Windows.Forms.Button()
      Me.cmdLL_FX = New System.Windows.Forms.Button()
      Me.cmdArtikUebernehmen = New System.Windows.Forms.Button()
      Me.PanelOben.SuspendLayout()
      CType(Me.DGVFelder, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'PanelOben
      '
      Me.PanelOben.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.PanelOben.Controls.Add(Me.lblBPVorschauDemoArtikNr)
      Me.PanelOben.Controls.Add(Me.ComboBPVorschauDemoArtikNr)
      Me.PanelOben.Controls.Add(Me.cmdCheckAllForErrors)
      Me.PanelOben.Controls.Add(Me.lblPossibleValues)
      Me.PanelOben.Controls.Add(Me.lblFeldbeschreibung)
      Me.PanelOben.Controls.Add(Me.lblZielTabelle)
      Me.PanelOben.Controls.Add(Me.lblFeldTyp)
      Me.PanelOben.Controls.Add(Me.lblFeldname)
      Me.PanelOben.Controls.Add(Me.lblID)
      Me.PanelOben.Dock = System.Windows.Forms.DockStyle.Top
      Me.PanelOben.Location = New System.Drawing.Point(0, 0)
      Me.PanelOben.Name = "PanelOben"
      Me.PanelOben.Size = New System.Drawing.Size(745, 41)
      Me.PanelOben.TabIndex = 0
      '
      'lblBPVorschauDemoArtikNr
      '
      Me.lblBPVorschauDemoArtikNr.AutoSize = True
      Me.lblBPVorschauDemoArtikNr.Location = New System.Drawing.Point(44, 12)
      Me.lblBPVorschauDemoArtikNr.Name = "lblBPVorschauDemoArtikNr"
      Me.lblBPVorschauDemoArtikNr.Size = New System.Drawing.Size(121, 13)
      Me.lblBPVorschauDemoArtikNr.TabIndex = 20
      Me.lblBPVorschauDemoArtikNr.Text = "ArtNr für Vorschaudaten"
      '
      'ComboBPVorschauDemoArtikNr
      '
      Me.ComboBPVorschauDemoArtikNr.FormattingEnabled = True
      Me.ComboBPVorschauDemoArtikNr.Location = New System.Drawing.Point(171, 9)
      Me.ComboBPVorschauDemoArtikNr.Name = "ComboBPVorschauDemoArtikNr"
      Me.ComboBPVorschauDemoArtikNr.Size = New System.Drawing.Size(345, 21)
      Me.ComboBPVorschauDemoArtikNr.TabIndex = 20
      '
      'cmdCheckAllForErrors
      '
      Me.cmdCheckAllForErrors.Image = My.Resources.Resources.magnifier
      Me.cmdCheckAllForErrors.Location = New System.Drawing.Point(15, 9)
      Me.cmdCheckAllForErrors.Name = "cmdCheckAllForErrors"
      Me.cmdCheckAllForErrors.Size = New System.Drawing.Size(23, 23)
      Me.cmdCheckAllForErrors.TabIndex = 18
      Me.cmdCheckAllForErrors.UseVisualStyleBackColor = True
      '
      'lblPossibleValues
      '
      Me.lblPossibleValues.Location = New System.Drawing.Point(597, 22)
      Me.lblPossibleValues.Name = "lblPossibleValues"
      Me.lblPossibleValues.Size = New System.Drawing.Size(35, 13)
      Me.lblPossibleValues.TabIndex = 10
      Me.lblPossibleValues.Text = "PossibleValues"
      '
      'lblFeldbeschreibung
      '
      Me.lblFeldbeschreibung.Location = New System.Drawing.Point(597, 9)
      Me.lblFeldbeschreibung.Name = "lblFeldbeschreibung"
      Me.lblFeldbeschreibung.Size = New System.Drawing.Size(35, 13)
      Me.lblFeldbeschreibung.TabIndex = 7
      Me.lblFeldbeschreibung.Text = "Feldbeschreibung"
      '
      'lblZielTabelle
      '
      Me.lblZielTabelle.Location = New System.Drawing.Point(638, 9)
      Me.lblZielTabelle.Name = "lblZielTabelle"
      Me.lblZielTabelle.Size = New System.Drawing.Size(32, 13)
      Me.lblZielTabelle.TabIndex = 5
      Me.lblZielTabelle.Text = "Zieltabelle"
      '
      'lblFeldTyp
      '
      Me.lblFeldTyp.Location = New System.Drawing.Point(638, 25)
      Me.lblFeldTyp.Name = "lblFeldTyp"
      Me.lblFeldTyp.Size = New System.Drawing.Size(32, 13)
      Me.lblFeldTyp.TabIndex = 4
      Me.lblFeldTyp.Text = "FeldTyp"
      '
      'lblFeldname
      '
      Me.lblFeldname.AutoSize = True
      Me.lblFeldname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblFeldname.Location = New System.Drawing.Point(522, 12)
      Me.lblFeldname.Name = "lblFeldname"
      Me.lblFeldname.Size = New System.Drawing.Size(61, 13)
      Me.lblFeldname.TabIndex = 3
      Me.lblFeldname.Text = "Feldname"
      '
      'lblID
      '
      Me.lblID.Location = New System.Drawing.Point(670, 9)
      Me.lblID.Name = "lblID"
      Me.lblID.Size = New System.Drawing.Size(18, 13)
      Me.lblID.TabIndex = 2
      Me.lblID.Text = "ID"
      '
      'DGVFelder
      '
      Me.DGVFelder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
      Me.DGVFelder.HeaderText = "Feldzuweisungen für Artikelupload"
      Me.DGVFelder.ImageResources = LightGridImageResources2
      LightGridLocalization2.EditorValidation = LightGridLocalizationEditorValidation2
      LightGridLocalizationFilterMenu2.FxRow = "Fx Row"
      LightGridLocalization2.FilterMenu = LightGridLocalizationFilterMenu2
      LightGridLocalization2.FilterRow = LightGridLocalizationFilterRow2
      LightGridLocalization2.ListNavigatorRow = LightGridLocalizationListNavigatorRow2
      LightGridLocalization2.TotalRow = LightGridLocalizationTotalRow2
      Me.DGVFelder.Localization = LightGridLocalization2
      Me.DGVFelder.Location = New System.Drawing.Point(0, 97)
      Me.DGVFelder.Name = "DGVFelder"
      Me.DGVFelder.ShowFilterRow = False
      Me.DGVFelder.ShowFxText = False
      Me.DGVFelder.ShowInsertRow = False
      Me.DGVFelder.ShowListNavigator = False
      Me.DGVFelder.ShowStatusRow = False
      Me.DGVFelder.ShowTotalRow = False
      Me.DGVFelder.Size = New System.Drawing.Size(733, 240)
      Me.DGVFelder.StatusRowMode = PureComponents.EntrySet.Lists.LightGridStatusRowMode.DataSource
      Me.DGVFelder.StatusRowText = "PureComponents LightGrid Status Row"
      LightGridStyle2.BackgroundStyle = LightGridBackgroundStyle2
      LightGridStyle2.BandStyle = LightGridBandStyle2
      LightGridStyle2.ColumnHeaderStyle = LightGridColumnHeaderStyle2
      LightGridStyle2.FilterStyle = LightGridFilterStyle2
      LightGridFxRowStyle2.FxForeColor = System.Drawing.Color.LightSlateGray
      LightGridStyle2.FxRowStyle = LightGridFxRowStyle2
      LightGridStyle2.GridHeaderStyle = LightGridHeaderStyle2
      LightGridInsertStyle2.LineColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
      LightGridStyle2.InsertStyle = LightGridInsertStyle2
      LightGridStyle2.ListNavigatorStyle = LightGridListNavigatorStyle2
      LightGridStyle2.ListStyle = LightGridListStyle2
      LightGridStyle2.RowHeaderStyle = LightGridRowHeaderStyle2
      LightGridStyle2.StatusRowStyle = LightGridStatusRowStyle2
      LightGridTotalRowStyle2.Width = 90
      LightGridStyle2.TotalRowStyle = LightGridTotalRowStyle2
      Me.DGVFelder.Style = LightGridStyle2
      Me.DGVFelder.TabIndex = 1
      '
      'txtFeldzuweisung
      '
      Me.txtFeldzuweisung.AllowDrop = True
      Me.txtFeldzuweisung.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.txtFeldzuweisung.Location = New System.Drawing.Point(85, 343)
      Me.txtFeldzuweisung.Multiline = True
      Me.txtFeldzuweisung.Name = "txtFeldzuweisung"
      Me.txtFeldzuweisung.Size = New System.Drawing.Size(632, 64)
      Me.txtFeldzuweisung.TabIndex = 5
      Me.txtFeldzuweisung.Tag = "indirekt"
      '
      'txtArtikUebernehmen
      '
      Me.txtArtikUebernehmen.Location = New System.Drawing.Point(12, 71)
      Me.txtArtikUebernehmen.Name = "txtArtikUebernehmen"
      Me.txtArtikUebernehmen.Size = New System.Drawing.Size(475, 20)
      Me.txtArtikUebernehmen.TabIndex = 14
      '
      'txtArtikUebernehmenUsed
      '
      Me.txtArtikUebernehmenUsed.Location = New System.Drawing.Point(537, 71)
      Me.txtArtikUebernehmenUsed.Name = "txtArtikUebernehmenUsed"
      Me.txtArtikUebernehmenUsed.Size = New System.Drawing.Size(182, 20)
      Me.txtArtikUebernehmenUsed.TabIndex = 17
      '
      'Timer_VorschauDemoNr
      '
      Me.Timer_VorschauDemoNr.Interval = 300
      '
      'CmdVorgabe
      '
      Me.CmdVorgabe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.CmdVorgabe.Location = New System.Drawing.Point(10, 343)
      Me.CmdVorgabe.Name = "CmdVorgabe"
      Me.CmdVorgabe.Size = New System.Drawing.Size(69, 23)
      Me.CmdVorgabe.TabIndex = 18
      Me.CmdVorgabe.Text = "Vorgabe"
      Me.CmdVorgabe.UseVisualStyleBackColor = True
      '
      'chkGesperrt
      '
      Me.chkGesperrt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.chkGesperrt.AutoSize = True
      Me.chkGesperrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.chkGesperrt.Location = New System.Drawing.Point(10, 467)
      Me.chkGesperrt.Name = "chkGesperrt"
      Me.chkGesperrt.Size = New System.Drawing.Size(490, 17)
      Me.chkGesperrt.TabIndex = 19
      Me.chkGesperrt.Tag = "indirekt"
      Me.chkGesperrt.Text = "Gesperrt - Die Eingabe einer anderen Zuweisung ist bei diesem Feld nicht möglich"
      Me.chkGesperrt.UseVisualStyleBackColor = True
      '
      'lblArtikUebernehmen
      '
      Me.lblArtikUebernehmen.AutoSize = True
      Me.lblArtikUebernehmen.Location = New System.Drawing.Point(12, 44)
      Me.lblArtikUebernehmen.Name = "lblArtikUebernehmen"
      Me.lblArtikUebernehmen.Size = New System.Drawing.Size(269, 13)
      Me.lblArtikUebernehmen.TabIndex = 20
      Me.lblArtikUebernehmen.Text = "Artikel übernehmen, wenn folgende Bedingung 'true' ist:"
      '
      'lblPlausibilitätsprüfung
      '
      Me.lblPlausibilitätsprüfung.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
      Me.lblPlausibilitätsprüfung.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.lblPlausibilitätsprüfung.Location = New System.Drawing.Point(472, 201)
      Me.lblPlausibilitätsprüfung.Name = "lblPlausibilitätsprüfung"
      Me.lblPlausibilitätsprüfung.Size = New System.Drawing.Size(220, 50)
      Me.lblPlausibilitätsprüfung.TabIndex = 21
      Me.lblPlausibilitätsprüfung.Text = "Plausibilitätsprüfung"
      Me.lblPlausibilitätsprüfung.Visible = False
      '
      'LblVorschau
      '
      Me.LblVorschau.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.LblVorschau.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.LblVorschau.Location = New System.Drawing.Point(86, 416)
      Me.LblVorschau.Name = "LblVorschau"
      Me.LblVorschau.Size = New System.Drawing.Size(631, 48)
      Me.LblVorschau.TabIndex = 22
      Me.LblVorschau.Text = "Vorschau"
      '
      'TxtVorgabe
      '
      Me.TxtVorgabe.BackColor = System.Drawing.Color.LightGreen
      Me.TxtVorgabe.Location = New System.Drawing.Point(116, 192)
      Me.TxtVorgabe.Multiline = True
      Me.TxtVorgabe.Name = "TxtVorgabe"
      Me.TxtVorgabe.ReadOnly = True
      Me.TxtVorgabe.Size = New System.Drawing.Size(450, 79)
      Me.TxtVorgabe.TabIndex = 24
      Me.TxtVorgabe.Tag = "indirekt"
      Me.TxtVorgabe.Text = "Vorgabe - nicht sichtbar"
      Me.TxtVorgabe.Visible = False
      '
      'cmdvorgabeclose
      '
      Me.cmdvorgabeclose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
      Me.cmdvorgabeclose.Image = My.Resources.Resources.abbruch_klein
      Me.cmdvorgabeclose.Location = New System.Drawing.Point(85, 189)
      Me.cmdvorgabeclose.Name = "cmdvorgabeclose"
      Me.cmdvorgabeclose.Size = New System.Drawing.Size(25, 25)
      Me.cmdvorgabeclose.TabIndex = 18
      Me.cmdvorgabeclose.UseVisualStyleBackColor = True
      Me.cmdvorgabeclose.Visible = False
      '
      'cmdLL_FX
      '
      Me.cmdLL_FX.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.cmdLL_FX.Image = My.Resources.Resources.FunctionHS
      Me.cmdLL_FX.Location = New System.Drawing.Point(10, 384)
      Me.cmdLL_FX.Name = "cmdLL_FX"
      Me.cmdLL_FX.Size = New System.Drawing.Size(69, 23)
      Me.cmdLL_FX.TabIndex = 18
      Me.cmdLL_FX.UseVisualStyleBackColor = True
      '
      'cmdArtikUebernehmen
      '
      Me.cmdArtikUebernehmen.Image = My.Resources.Resources.FunctionHS
      Me.cmdArtikUebernehmen.Location = New System.Drawing.Point(493, 68)
      Me.cmdArtikUebernehmen.Name = "cmdArtikUebernehmen"
      Me.cmdArtikUebernehmen.Size = New System.Drawing.Size(23, 23)
      Me.cmdArtikUebernehmen.TabIndex = 18
      Me.cmdArtikUebernehmen.UseVisualStyleBackColor = True
      '
      'FrmEinstSyncArtikUpload
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.LightSteelBlue
      Me.ClientSize = New System.Drawing.Size(745, 492)
      Me.Controls.Add(Me.lblPlausibilitätsprüfung)
      Me.Controls.Add(Me.TxtVorgabe)
      Me.Controls.Add(Me.LblVorschau)
      Me.Controls.Add(Me.lblArtikUebernehmen)
      Me.Controls.Add(Me.chkGesperrt)
      Me.Controls.Add(Me.cmdvorgabeclose)
      Me.Controls.Add(Me.cmdLL_FX)
      Me.Controls.Add(Me.CmdVorgabe)
      Me.Controls.Add(Me.cmdArtikUebernehmen)
      Me.Controls.Add(Me.txtArtikUebernehmenUsed)
      Me.Controls.Add(Me.txtArtikUebernehmen)
      Me.Controls.Add(Me.txtFeldzuweisung)
      Me.Controls.Add(Me.DGVFelder)
      Me.Controls.Add(Me.PanelOben)
      Me.Name = "FrmEinstSyncArtikUpload"
      Me.Text = "Artikel Upload Einstellungen"
      Me.PanelOben.ResumeLayout(False)
      Me.PanelOben.PerformLayout()
      CType(Me.DGVFelder, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend WithEvents PanelOben As System.Windows.Forms.Panel
   Friend WithEvents DGVFelder As PureComponents.EntrySet.Lists.LightGrid
   Friend WithEvents txtFeldzuweisung As System.Windows.Forms.TextBox
   Friend WithEvents lblZielTabelle As System.Windows.Forms.Label
   Friend WithEvents lblFeldTyp As System.Windows.Forms.Label
   Friend WithEvents lblFeldname As System.Windows.Forms.Label
   Friend WithEvents lblID As System.Windows.Forms.Label
   Friend WithEvents lblFeldbeschreibung As System.Windows.Forms.Label
   Friend WithEvents lblPossibleValues As System.Windows.Forms.Label
   Friend WithEvents Timer_VorschauDemoNr As System.Windows.Forms.Timer
   Friend WithEvents txtArtikUebernehmen As System.Windows.Forms.TextBox
   Friend WithEvents txtArtikUebernehmenUsed As System.Windows.Forms.TextBox
   Friend WithEvents cmdCheckAllForErrors As System.Windows.Forms.Button
   Friend WithEvents cmdvorgabeclose As System.Windows.Forms.Button
   Friend WithEvents cmdLL_FX As System.Windows.Forms.Button
   Friend WithEvents CmdVorgabe As System.Windows.Forms.Button
   Friend WithEvents cmdArtikUebernehmen As System.Windows.Forms.Button
   Friend WithEvents chkGesperrt As System.Windows.Forms.CheckBox
   Friend WithEvents ComboBPVorschauDemoArtikNr As System.Windows.Forms.ComboBox
   Friend WithEvents lblBPVorschauDemoArtikNr As System.Windows.Forms.Label
   Friend WithEvents lblArtikUebernehmen As System.Windows.Forms.Label
   Friend WithEvents lblPlausibilitätsprüfung As System.Windows.Forms.Label
   Friend WithEvents LblVorschau As System.Windows.Forms.Label
   Friend WithEvents TxtVorgabe As System.Windows.Forms.TextBox
End Class
