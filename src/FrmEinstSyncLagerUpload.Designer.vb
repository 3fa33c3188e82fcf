<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEinstSyncLagerUpload
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim LightGridImageResources1 As PureComponents.EntrySet.Lists.LightGridImageResources = New PureComponents.EntrySet.Lists.LightGridImageResources()
        Dim LightGridLocalization1 As PureComponents.EntrySet.Lists.LightGridLocalization = New PureComponents.EntrySet.Lists.LightGridLocalization()
        Dim LightGridLocalizationEditorValidation1 As PureComponents.EntrySet.Lists.LightGridLocalizationEditorValidation = New PureComponents.EntrySet.Lists.LightGridLocalizationEditorValidation()
        Dim LightGridLocalizationFilterMenu1 As PureComponents.EntrySet.Lists.LightGridLocalizationFilterMenu = New PureComponents.EntrySet.Lists.LightGridLocalizationFilterMenu()
        Dim LightGridLocalizationFilterRow1 As PureComponents.EntrySet.Lists.LightGridLocalizationFilterRow = New PureComponents.EntrySet.Lists.LightGridLocalizationFilterRow()
        Dim LightGridLocalizationListNavigatorRow1 As PureComponents.EntrySet.Lists.LightGridLocalizationListNavigatorRow = New PureComponents.EntrySet.Lists.LightGridLocalizationListNavigatorRow()
        Dim LightGridLocalizationTotalRow1 As PureComponents.EntrySet.Lists.LightGridLocalizationTotalRow = New PureComponents.EntrySet.Lists.LightGridLocalizationTotalRow()
        Dim LightGridStyle1 As PureComponents.EntrySet.Lists.LightGridStyle = New PureComponents.EntrySet.Lists.LightGridStyle()
        Dim LightGridBackgroundStyle1 As PureComponents.EntrySet.Lists.LightGridBackgroundStyle = New PureComponents.EntrySet.Lists.LightGridBackgroundStyle()
        Dim LightGridBandStyle1 As PureComponents.EntrySet.Lists.LightGridBandStyle = New PureComponents.EntrySet.Lists.LightGridBandStyle()
        Dim LightGridColumnHeaderStyle1 As PureComponents.EntrySet.Lists.LightGridColumnHeaderStyle = New PureComponents.EntrySet.Lists.LightGridColumnHeaderStyle()
        Dim LightGridFilterStyle1 As PureComponents.EntrySet.Lists.LightGridFilterStyle = New PureComponents.EntrySet.Lists.LightGridFilterStyle()
        Dim LightGridFxRowStyle1 As PureComponents.EntrySet.Lists.LightGridFxRowStyle = New PureComponents.EntrySet.Lists.LightGridFxRowStyle()
        Dim LightGridHeaderStyle1 As PureComponents.EntrySet.Lists.LightGridHeaderStyle = New PureComponents.EntrySet.Lists.LightGridHeaderStyle()
        Dim LightGridInsertStyle1 As PureComponents.EntrySet.Lists.LightGridInsertStyle = New PureComponents.EntrySet.Lists.LightGridInsertStyle()
        Dim LightGridListNavigatorStyle1 As PureComponents.EntrySet.Lists.LightGridListNavigatorStyle = New PureComponents.EntrySet.Lists.LightGridListNavigatorStyle()
        Dim LightGridListStyle1 As PureComponents.EntrySet.Lists.LightGridListStyle = New PureComponents.EntrySet.Lists.LightGridListStyle()
        Dim LightGridRowHeaderStyle1 As PureComponents.EntrySet.Lists.LightGridRowHeaderStyle = New PureComponents.EntrySet.Lists.LightGridRowHeaderStyle()
        Dim LightGridStatusRowStyle1 As PureComponents.EntrySet.Lists.LightGridStatusRowStyle = New PureComponents.EntrySet.Lists.LightGridStatusRowStyle()
        Dim LightGridTotalRowStyle1 As PureComponents.EntrySet.Lists.LightGridTotalRowStyle = New PureComponents.EntrySet.Lists.LightGridTotalRowStyle()
        Me.PanelOben = New System.Windows.Forms.Panel()
        Me.lblBPVorschauDemoLagerNr = New System.Windows.Forms.Label()
        Me.ComboBPVorschauDemoLagerNr = New System.Windows.Forms.ComboBox()
        Me.ComboBPVorschauDemoArtikNr = New System.Windows.Forms.ComboBox()
        Me.lblBPVorschauDemoArtikNr = New System.Windows.Forms.Label()
        Me.cmdCheckAllForErrors = New System.Windows.Forms.Button()
        Me.lblPossibleValues = New System.Windows.Forms.Label()
        Me.lblFeldbeschreibung = New System.Windows.Forms.Label()
        Me.lblZielTabelle = New System.Windows.Forms.Label()
        Me.lblFeldTyp = New System.Windows.Forms.Label()
        Me.lblFeldname = New System.Windows.Forms.Label()
        Me.lblID = New System.Windows.Forms.Label()
        Me.DGVFelder = New PureComponents.EntrySet.Lists.LightGrid()
        Me.txtFeldzuweisung = New System.Windows.Forms.TextBox()
        Me.Timer_VorschauDemoNr = New System.Windows.Forms.Timer(Me.components)
        Me.cmdVorgabe = New System.Windows.Forms.Button()
        Me.cmdLL_FX = New System.Windows.Forms.Button()
        Me.chkGesperrt = New System.Windows.Forms.CheckBox()
        Me.lblPlausibilitätsprüfung = New System.Windows.Forms.Label()
        Me.cmdVorgabeClose = New System.Windows.Forms.Button()
        Me.lblVorschau = New System.Windows.Forms.Label()
        Me.TxtVorgabe = New System.Windows.Forms.TextBox()
        Me.PanelOben.SuspendLayout()
        CType(Me.DGVFelder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelOben
        '
        Me.PanelOben.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PanelOben.Controls.Add(Me.lblBPVorschauDemoLagerNr)
        Me.PanelOben.Controls.Add(Me.ComboBPVorschauDemoLagerNr)
        Me.PanelOben.Controls.Add(Me.ComboBPVorschauDemoArtikNr)
        Me.PanelOben.Controls.Add(Me.lblBPVorschauDemoArtikNr)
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
        'lblBPVorschauDemoLagerNr
        '
        Me.lblBPVorschauDemoLagerNr.AutoSize = True
        Me.lblBPVorschauDemoLagerNr.Location = New System.Drawing.Point(334, 15)
        Me.lblBPVorschauDemoLagerNr.Name = "lblBPVorschauDemoLagerNr"
        Me.lblBPVorschauDemoLagerNr.Size = New System.Drawing.Size(34, 13)
        Me.lblBPVorschauDemoLagerNr.TabIndex = 16
        Me.lblBPVorschauDemoLagerNr.Text = "Lager"
        '
        'ComboBPVorschauDemoLagerNr
        '
        Me.ComboBPVorschauDemoLagerNr.DropDownWidth = 400
        Me.ComboBPVorschauDemoLagerNr.FormattingEnabled = True
        Me.ComboBPVorschauDemoLagerNr.Location = New System.Drawing.Point(374, 12)
        Me.ComboBPVorschauDemoLagerNr.Name = "ComboBPVorschauDemoLagerNr"
        Me.ComboBPVorschauDemoLagerNr.Size = New System.Drawing.Size(200, 21)
        Me.ComboBPVorschauDemoLagerNr.TabIndex = 17
        '
        'ComboBPVorschauDemoArtikNr
        '
        Me.ComboBPVorschauDemoArtikNr.DropDownWidth = 400
        Me.ComboBPVorschauDemoArtikNr.FormattingEnabled = True
        Me.ComboBPVorschauDemoArtikNr.Location = New System.Drawing.Point(156, 11)
        Me.ComboBPVorschauDemoArtikNr.Name = "ComboBPVorschauDemoArtikNr"
        Me.ComboBPVorschauDemoArtikNr.Size = New System.Drawing.Size(169, 21)
        Me.ComboBPVorschauDemoArtikNr.TabIndex = 17
        '
        'lblBPVorschauDemoArtikNr
        '
        Me.lblBPVorschauDemoArtikNr.AutoSize = True
        Me.lblBPVorschauDemoArtikNr.Location = New System.Drawing.Point(41, 13)
        Me.lblBPVorschauDemoArtikNr.Name = "lblBPVorschauDemoArtikNr"
        Me.lblBPVorschauDemoArtikNr.Size = New System.Drawing.Size(109, 13)
        Me.lblBPVorschauDemoArtikNr.TabIndex = 16
        Me.lblBPVorschauDemoArtikNr.Text = "Vorschaudaten: ArtNr"
        '
        'cmdCheckAllForErrors
        '
        Me.cmdCheckAllForErrors.Image = My.Resources.Resources.magnifier
        Me.cmdCheckAllForErrors.Location = New System.Drawing.Point(12, 8)
        Me.cmdCheckAllForErrors.Name = "cmdCheckAllForErrors"
        Me.cmdCheckAllForErrors.Size = New System.Drawing.Size(23, 23)
        Me.cmdCheckAllForErrors.TabIndex = 14
        Me.cmdCheckAllForErrors.UseVisualStyleBackColor = True
        '
        'lblPossibleValues
        '
        Me.lblPossibleValues.Location = New System.Drawing.Point(647, 19)
        Me.lblPossibleValues.Name = "lblPossibleValues"
        Me.lblPossibleValues.Size = New System.Drawing.Size(35, 13)
        Me.lblPossibleValues.TabIndex = 10
        Me.lblPossibleValues.Text = "PossibleValues"
        '
        'lblFeldbeschreibung
        '
        Me.lblFeldbeschreibung.Location = New System.Drawing.Point(647, 6)
        Me.lblFeldbeschreibung.Name = "lblFeldbeschreibung"
        Me.lblFeldbeschreibung.Size = New System.Drawing.Size(35, 13)
        Me.lblFeldbeschreibung.TabIndex = 7
        Me.lblFeldbeschreibung.Text = "Feldbeschreibung"
        '
        'lblZielTabelle
        '
        Me.lblZielTabelle.Location = New System.Drawing.Point(688, 6)
        Me.lblZielTabelle.Name = "lblZielTabelle"
        Me.lblZielTabelle.Size = New System.Drawing.Size(32, 13)
        Me.lblZielTabelle.TabIndex = 5
        Me.lblZielTabelle.Text = "Zieltabelle"
        '
        'lblFeldTyp
        '
        Me.lblFeldTyp.Location = New System.Drawing.Point(688, 22)
        Me.lblFeldTyp.Name = "lblFeldTyp"
        Me.lblFeldTyp.Size = New System.Drawing.Size(32, 13)
        Me.lblFeldTyp.TabIndex = 4
        Me.lblFeldTyp.Text = "FeldTyp"
        '
        'lblFeldname
        '
        Me.lblFeldname.AutoSize = True
        Me.lblFeldname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeldname.Location = New System.Drawing.Point(580, 15)
        Me.lblFeldname.Name = "lblFeldname"
        Me.lblFeldname.Size = New System.Drawing.Size(61, 13)
        Me.lblFeldname.TabIndex = 3
        Me.lblFeldname.Text = "Feldname"
        '
        'lblID
        '
        Me.lblID.Location = New System.Drawing.Point(720, 6)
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
        Me.DGVFelder.ImageResources = LightGridImageResources1
        LightGridLocalization1.EditorValidation = LightGridLocalizationEditorValidation1
        LightGridLocalizationFilterMenu1.FxRow = "Fx Row"
        LightGridLocalization1.FilterMenu = LightGridLocalizationFilterMenu1
        LightGridLocalization1.FilterRow = LightGridLocalizationFilterRow1
        LightGridLocalization1.ListNavigatorRow = LightGridLocalizationListNavigatorRow1
        LightGridLocalization1.TotalRow = LightGridLocalizationTotalRow1
        Me.DGVFelder.Localization = LightGridLocalization1
        Me.DGVFelder.Location = New System.Drawing.Point(0, 47)
        Me.DGVFelder.Name = "DGVFelder"
        Me.DGVFelder.ShowFilterRow = False
        Me.DGVFelder.ShowFxText = False
        Me.DGVFelder.ShowInsertRow = False
        Me.DGVFelder.ShowListNavigator = False
        Me.DGVFelder.ShowStatusRow = False
        Me.DGVFelder.ShowTotalRow = False
        Me.DGVFelder.Size = New System.Drawing.Size(719, 224)
        Me.DGVFelder.StatusRowMode = PureComponents.EntrySet.Lists.LightGridStatusRowMode.Text
        Me.DGVFelder.StatusRowText = "PureComponents LightGrid Status Row"
        LightGridStyle1.BackgroundStyle = LightGridBackgroundStyle1
        LightGridStyle1.BandStyle = LightGridBandStyle1
        LightGridStyle1.ColumnHeaderStyle = LightGridColumnHeaderStyle1
        LightGridStyle1.FilterStyle = LightGridFilterStyle1
        LightGridFxRowStyle1.FxForeColor = System.Drawing.Color.LightSlateGray
        LightGridStyle1.FxRowStyle = LightGridFxRowStyle1
        LightGridStyle1.GridHeaderStyle = LightGridHeaderStyle1
        LightGridInsertStyle1.LineColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        LightGridStyle1.InsertStyle = LightGridInsertStyle1
        LightGridStyle1.ListNavigatorStyle = LightGridListNavigatorStyle1
        LightGridStyle1.ListStyle = LightGridListStyle1
        LightGridStyle1.RowHeaderStyle = LightGridRowHeaderStyle1
        LightGridStyle1.StatusRowStyle = LightGridStatusRowStyle1
        LightGridTotalRowStyle1.Width = 90
        LightGridStyle1.TotalRowStyle = LightGridTotalRowStyle1
        Me.DGVFelder.Style = LightGridStyle1
        Me.DGVFelder.TabIndex = 1
        '
        'txtFeldzuweisung
        '
        Me.txtFeldzuweisung.AllowDrop = True
        Me.txtFeldzuweisung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFeldzuweisung.Location = New System.Drawing.Point(87, 277)
        Me.txtFeldzuweisung.Multiline = True
        Me.txtFeldzuweisung.Name = "txtFeldzuweisung"
        Me.txtFeldzuweisung.Size = New System.Drawing.Size(632, 64)
        Me.txtFeldzuweisung.TabIndex = 5
        Me.txtFeldzuweisung.Tag = "indirekt"
        '
        'Timer_VorschauDemoNr
        '
        Me.Timer_VorschauDemoNr.Interval = 300
        '
        'cmdVorgabe
        '
        Me.cmdVorgabe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdVorgabe.Location = New System.Drawing.Point(11, 277)
        Me.cmdVorgabe.Name = "cmdVorgabe"
        Me.cmdVorgabe.Size = New System.Drawing.Size(70, 20)
        Me.cmdVorgabe.TabIndex = 14
        Me.cmdVorgabe.Text = "Vorgabe"
        Me.cmdVorgabe.UseVisualStyleBackColor = True
        '
        'cmdLL_FX
        '
        Me.cmdLL_FX.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdLL_FX.Image = My.Resources.Resources.FunctionHS
        Me.cmdLL_FX.Location = New System.Drawing.Point(11, 303)
        Me.cmdLL_FX.Name = "cmdLL_FX"
        Me.cmdLL_FX.Size = New System.Drawing.Size(70, 20)
        Me.cmdLL_FX.TabIndex = 14
        Me.cmdLL_FX.UseVisualStyleBackColor = True
        '
        'chkGesperrt
        '
        Me.chkGesperrt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkGesperrt.AutoSize = True
        Me.chkGesperrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGesperrt.Location = New System.Drawing.Point(11, 401)
        Me.chkGesperrt.Name = "chkGesperrt"
        Me.chkGesperrt.Size = New System.Drawing.Size(490, 17)
        Me.chkGesperrt.TabIndex = 15
        Me.chkGesperrt.Tag = "indirekt"
        Me.chkGesperrt.Text = "Gesperrt - Die Eingabe einer anderen Zuweisung ist bei diesem Feld nicht möglich"
        Me.chkGesperrt.UseVisualStyleBackColor = True
        Me.chkGesperrt.Visible = False
        '
        'lblPlausibilitätsprüfung
        '
        Me.lblPlausibilitätsprüfung.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPlausibilitätsprüfung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPlausibilitätsprüfung.Location = New System.Drawing.Point(482, 200)
        Me.lblPlausibilitätsprüfung.Name = "lblPlausibilitätsprüfung"
        Me.lblPlausibilitätsprüfung.Size = New System.Drawing.Size(220, 50)
        Me.lblPlausibilitätsprüfung.TabIndex = 16
        Me.lblPlausibilitätsprüfung.Text = "Plausibilitätsprüfung"
        Me.lblPlausibilitätsprüfung.Visible = False
        '
        'cmdVorgabeClose
        '
        Me.cmdVorgabeClose.Image = My.Resources.Resources.abbruch_klein
        Me.cmdVorgabeClose.Location = New System.Drawing.Point(565, 138)
        Me.cmdVorgabeClose.Name = "cmdVorgabeClose"
        Me.cmdVorgabeClose.Size = New System.Drawing.Size(23, 23)
        Me.cmdVorgabeClose.TabIndex = 14
        Me.cmdVorgabeClose.UseVisualStyleBackColor = True
        Me.cmdVorgabeClose.Visible = False
        '
        'lblVorschau
        '
        Me.lblVorschau.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVorschau.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblVorschau.Location = New System.Drawing.Point(88, 350)
        Me.lblVorschau.Name = "lblVorschau"
        Me.lblVorschau.Size = New System.Drawing.Size(631, 48)
        Me.lblVorschau.TabIndex = 16
        Me.lblVorschau.Text = "Vorschau"
        '
        'TxtVorgabe
        '
        Me.TxtVorgabe.AllowDrop = True
        Me.TxtVorgabe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtVorgabe.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TxtVorgabe.Location = New System.Drawing.Point(61, 171)
        Me.TxtVorgabe.Multiline = True
        Me.TxtVorgabe.Name = "TxtVorgabe"
        Me.TxtVorgabe.Size = New System.Drawing.Size(450, 79)
        Me.TxtVorgabe.TabIndex = 5
        Me.TxtVorgabe.Tag = ""
        Me.TxtVorgabe.Text = "VORGABE - NICHT SICHTBAR"
        Me.TxtVorgabe.Visible = False
        '
        'FrmEinstSyncLagerUpload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(745, 492)
        Me.Controls.Add(Me.lblPlausibilitätsprüfung)
        Me.Controls.Add(Me.TxtVorgabe)
        Me.Controls.Add(Me.lblVorschau)
        Me.Controls.Add(Me.chkGesperrt)
        Me.Controls.Add(Me.cmdVorgabeClose)
        Me.Controls.Add(Me.cmdLL_FX)
        Me.Controls.Add(Me.cmdVorgabe)
        Me.Controls.Add(Me.txtFeldzuweisung)
        Me.Controls.Add(Me.DGVFelder)
        Me.Controls.Add(Me.PanelOben)
        Me.Name = "FrmEinstSyncLagerUpload"
        Me.Text = "Lager Upload Einstellungen"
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
    Friend WithEvents cmdCheckAllForErrors As System.Windows.Forms.Button
    Friend WithEvents chkGesperrt As System.Windows.Forms.CheckBox
    Friend WithEvents cmdLL_FX As System.Windows.Forms.Button
    Friend WithEvents cmdVorgabe As System.Windows.Forms.Button
    Friend WithEvents lblBPVorschauDemoLagerNr As System.Windows.Forms.Label
    Friend WithEvents lblBPVorschauDemoArtikNr As System.Windows.Forms.Label
    Friend WithEvents TxtVorgabe As System.Windows.Forms.TextBox
    Friend WithEvents ComboBPVorschauDemoArtikNr As System.Windows.Forms.ComboBox
    Friend WithEvents lblVorschau As System.Windows.Forms.Label
    Friend WithEvents lblPlausibilitätsprüfung As System.Windows.Forms.Label
    Friend WithEvents cmdVorgabeClose As System.Windows.Forms.Button
    Friend WithEvents ComboBPVorschauDemoLagerNr As System.Windows.Forms.ComboBox
End Class
