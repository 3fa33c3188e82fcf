<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmInventur2BP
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

    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents dtpAbgleichab As System.Windows.Forms.DateTimePicker
    Friend WithEvents DGV_CSIInventur As PureComponents.EntrySet.Lists.LightGrid
    Friend WithEvents PBarFortschritt As System.Windows.Forms.ProgressBar
    Friend WithEvents Bgw_INv2BP As System.ComponentModel.BackgroundWorker

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmInventur2BP))
        Me.Panel = New System.Windows.Forms.Panel()
        Me.LblDemo = New System.Windows.Forms.Label()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.dtpAbgleichab = New System.Windows.Forms.DateTimePicker()
        Me.DGV_CSIInventur = New PureComponents.EntrySet.Lists.LightGrid()
        Me.PBarFortschritt = New System.Windows.Forms.ProgressBar()
        Me.Bgw_INv2BP = New System.ComponentModel.BackgroundWorker()
        Me.CmdInventurDatenlöschen = New System.Windows.Forms.Button()
        Me.CmdInventurDatenlöschenVorDatum = New System.Windows.Forms.Button()
        Me.cmdÜbernahme = New System.Windows.Forms.Button()
        Me.cmdViewProtokoll = New System.Windows.Forms.Button()
        Me.CmdGestalten = New System.Windows.Forms.Button()
        Me.CmdAbbruch = New System.Windows.Forms.Button()
        Me.RadÜberschreiben = New System.Windows.Forms.RadioButton()
        Me.grpBoxÜbernahme = New System.Windows.Forms.GroupBox()
        Me.RadHinzufügen = New System.Windows.Forms.RadioButton()
        Me.LblFortschritt = New System.Windows.Forms.Label()
        Me.DPDatenLoeschenVor = New System.Windows.Forms.DateTimePicker()
        Me.lblAbgleichAb = New System.Windows.Forms.Label()
        Me.CmdNoLimit = New System.Windows.Forms.Button()
        Me.CmdLimiter = New System.Windows.Forms.Button()
        Me.txtSQL_SkipLimiter = New System.Windows.Forms.TextBox()
        Me.LblFBSQLSkip = New System.Windows.Forms.Label()
        Me.TxtSQL_Limiter = New System.Windows.Forms.TextBox()
        Me.lblFBSQLExportLimiter = New System.Windows.Forms.Label()
        Me.Panel.SuspendLayout()
        CType(Me.DGV_CSIInventur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoxÜbernahme.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel
        '
        Me.Panel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel.Controls.Add(Me.LblDemo)
        Me.Panel.Controls.Add(Me.CmdExit)
        Me.Panel.Location = New System.Drawing.Point(0, 0)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(1432, 70)
        Me.Panel.TabIndex = 30
        '
        'LblDemo
        '
        Me.LblDemo.BackColor = System.Drawing.Color.Red
        Me.LblDemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDemo.Location = New System.Drawing.Point(82, 9)
        Me.LblDemo.Name = "LblDemo"
        Me.LblDemo.Size = New System.Drawing.Size(1045, 50)
        Me.LblDemo.TabIndex = 46
        Me.LblDemo.Text = "DEMO"
        Me.LblDemo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblDemo.Visible = False
        '
        'CmdExit
        '
        Me.CmdExit.Image = My.Resources.Resources.Door
        Me.CmdExit.Location = New System.Drawing.Point(12, 7)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(60, 60)
        Me.CmdExit.TabIndex = 0
        Me.CmdExit.UseVisualStyleBackColor = True
        '
        'dtpAbgleichab
        '
        Me.dtpAbgleichab.CustomFormat = "dd.MM.yyyy    HH:mm:ss"
        Me.dtpAbgleichab.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpAbgleichab.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAbgleichab.Location = New System.Drawing.Point(245, 72)
        Me.dtpAbgleichab.Name = "dtpAbgleichab"
        Me.dtpAbgleichab.Size = New System.Drawing.Size(267, 31)
        Me.dtpAbgleichab.TabIndex = 0
        '
        'DGV_CSIInventur
        '
        Me.DGV_CSIInventur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DGV_CSIInventur.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGV_CSIInventur.HeaderText = "Folgende Inventurdaten werden übernommen"
        Me.DGV_CSIInventur.ImageResources = LightGridImageResources1
        LightGridLocalization1.EditorValidation = LightGridLocalizationEditorValidation1
        LightGridLocalizationFilterMenu1.FxRow = "Fx Row"
        LightGridLocalization1.FilterMenu = LightGridLocalizationFilterMenu1
        LightGridLocalization1.FilterRow = LightGridLocalizationFilterRow1
        LightGridLocalization1.ListNavigatorRow = LightGridLocalizationListNavigatorRow1
        LightGridLocalization1.TotalRow = LightGridLocalizationTotalRow1
        Me.DGV_CSIInventur.Localization = LightGridLocalization1
        Me.DGV_CSIInventur.Location = New System.Drawing.Point(12, 139)
        Me.DGV_CSIInventur.Name = "DGV_CSIInventur"
        Me.DGV_CSIInventur.ShowFilterRow = False
        Me.DGV_CSIInventur.ShowFxText = False
        Me.DGV_CSIInventur.ShowInsertRow = False
        Me.DGV_CSIInventur.ShowListNavigator = False
        Me.DGV_CSIInventur.ShowTotalRow = False
        Me.DGV_CSIInventur.Size = New System.Drawing.Size(585, 285)
        Me.DGV_CSIInventur.StatusRowText = "PureComponents LightGrid Status Row"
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
        Me.DGV_CSIInventur.Style = LightGridStyle1
        Me.DGV_CSIInventur.TabIndex = 34
        '
        'PBarFortschritt
        '
        Me.PBarFortschritt.Location = New System.Drawing.Point(631, 77)
        Me.PBarFortschritt.Name = "PBarFortschritt"
        Me.PBarFortschritt.Size = New System.Drawing.Size(257, 26)
        Me.PBarFortschritt.TabIndex = 39
        Me.PBarFortschritt.Visible = False
        '
        'Bgw_INv2BP
        '
        Me.Bgw_INv2BP.WorkerReportsProgress = True
        Me.Bgw_INv2BP.WorkerSupportsCancellation = True
        '
        'CmdInventurDatenlöschen
        '
        Me.CmdInventurDatenlöschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdInventurDatenlöschen.Location = New System.Drawing.Point(631, 193)
        Me.CmdInventurDatenlöschen.Name = "CmdInventurDatenlöschen"
        Me.CmdInventurDatenlöschen.Size = New System.Drawing.Size(496, 29)
        Me.CmdInventurDatenlöschen.TabIndex = 1
        Me.CmdInventurDatenlöschen.Text = "neues Jahr? löschen Sie hier alle eingescannten Inventurdaten"
        Me.CmdInventurDatenlöschen.UseVisualStyleBackColor = True
        '
        'CmdInventurDatenlöschenVorDatum
        '
        Me.CmdInventurDatenlöschenVorDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdInventurDatenlöschenVorDatum.Location = New System.Drawing.Point(631, 228)
        Me.CmdInventurDatenlöschenVorDatum.Name = "CmdInventurDatenlöschenVorDatum"
        Me.CmdInventurDatenlöschenVorDatum.Size = New System.Drawing.Size(323, 29)
        Me.CmdInventurDatenlöschenVorDatum.TabIndex = 2
        Me.CmdInventurDatenlöschenVorDatum.Text = "Alle gescannten Daten vor dem ... löschen"
        Me.CmdInventurDatenlöschenVorDatum.UseVisualStyleBackColor = True
        '
        'cmdÜbernahme
        '
        Me.cmdÜbernahme.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdÜbernahme.Location = New System.Drawing.Point(14, 138)
        Me.cmdÜbernahme.Name = "cmdÜbernahme"
        Me.cmdÜbernahme.Size = New System.Drawing.Size(345, 52)
        Me.cmdÜbernahme.TabIndex = 2
        Me.cmdÜbernahme.Text = "übernimmt die Inventurdaten in büro+"
        Me.cmdÜbernahme.UseVisualStyleBackColor = True
        '
        'cmdViewProtokoll
        '
        Me.cmdViewProtokoll.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewProtokoll.Location = New System.Drawing.Point(645, 479)
        Me.cmdViewProtokoll.Name = "cmdViewProtokoll"
        Me.cmdViewProtokoll.Size = New System.Drawing.Size(345, 52)
        Me.cmdViewProtokoll.TabIndex = 4
        Me.cmdViewProtokoll.Text = "Inventurprotokoll ansehen / Excel Export"
        Me.cmdViewProtokoll.UseVisualStyleBackColor = True
        '
        'CmdGestalten
        '
        Me.CmdGestalten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdGestalten.Location = New System.Drawing.Point(996, 479)
        Me.CmdGestalten.Name = "CmdGestalten"
        Me.CmdGestalten.Size = New System.Drawing.Size(65, 52)
        Me.CmdGestalten.TabIndex = 5
        Me.CmdGestalten.Text = "gestalten"
        Me.CmdGestalten.UseVisualStyleBackColor = True
        '
        'CmdAbbruch
        '
        Me.CmdAbbruch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdAbbruch.Image = My.Resources.Resources.CancelButton16
        Me.CmdAbbruch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdAbbruch.Location = New System.Drawing.Point(905, 76)
        Me.CmdAbbruch.Name = "CmdAbbruch"
        Me.CmdAbbruch.Size = New System.Drawing.Size(114, 26)
        Me.CmdAbbruch.TabIndex = 6
        Me.CmdAbbruch.Text = "Abbruch"
        Me.CmdAbbruch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CmdAbbruch.UseVisualStyleBackColor = True
        Me.CmdAbbruch.Visible = False
        '
        'RadÜberschreiben
        '
        Me.RadÜberschreiben.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadÜberschreiben.Location = New System.Drawing.Point(25, 19)
        Me.RadÜberschreiben.Name = "RadÜberschreiben"
        Me.RadÜberschreiben.Size = New System.Drawing.Size(465, 48)
        Me.RadÜberschreiben.TabIndex = 0
        Me.RadÜberschreiben.TabStop = True
        Me.RadÜberschreiben.Text = "überschreibt den evtl. bereits im büro+ vorhandenen Inventurwert"
        Me.RadÜberschreiben.UseVisualStyleBackColor = True
        '
        'grpBoxÜbernahme
        '
        Me.grpBoxÜbernahme.Controls.Add(Me.cmdÜbernahme)
        Me.grpBoxÜbernahme.Controls.Add(Me.RadHinzufügen)
        Me.grpBoxÜbernahme.Controls.Add(Me.RadÜberschreiben)
        Me.grpBoxÜbernahme.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpBoxÜbernahme.Location = New System.Drawing.Point(631, 263)
        Me.grpBoxÜbernahme.Name = "grpBoxÜbernahme"
        Me.grpBoxÜbernahme.Size = New System.Drawing.Size(496, 205)
        Me.grpBoxÜbernahme.TabIndex = 47
        Me.grpBoxÜbernahme.TabStop = False
        Me.grpBoxÜbernahme.Text = "Daten in büro+ übernehmen"
        '
        'RadHinzufügen
        '
        Me.RadHinzufügen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadHinzufügen.Location = New System.Drawing.Point(25, 73)
        Me.RadHinzufügen.Name = "RadHinzufügen"
        Me.RadHinzufügen.Size = New System.Drawing.Size(465, 48)
        Me.RadHinzufügen.TabIndex = 1
        Me.RadHinzufügen.TabStop = True
        Me.RadHinzufügen.Text = "fügt die eingescannten Inventurdaten den evtl. vorhandenen Inventurdaten im büro+" &
    " hinzu"
        Me.RadHinzufügen.UseVisualStyleBackColor = True
        '
        'LblFortschritt
        '
        Me.LblFortschritt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblFortschritt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFortschritt.Location = New System.Drawing.Point(631, 112)
        Me.LblFortschritt.Name = "LblFortschritt"
        Me.LblFortschritt.Size = New System.Drawing.Size(496, 78)
        Me.LblFortschritt.TabIndex = 48
        Me.LblFortschritt.Text = "Fortschritt"
        Me.LblFortschritt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DPDatenLoeschenVor
        '
        Me.DPDatenLoeschenVor.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DPDatenLoeschenVor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DPDatenLoeschenVor.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DPDatenLoeschenVor.Location = New System.Drawing.Point(960, 231)
        Me.DPDatenLoeschenVor.Name = "DPDatenLoeschenVor"
        Me.DPDatenLoeschenVor.Size = New System.Drawing.Size(134, 26)
        Me.DPDatenLoeschenVor.TabIndex = 3
        '
        'lblAbgleichAb
        '
        Me.lblAbgleichAb.AutoSize = True
        Me.lblAbgleichAb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAbgleichAb.Location = New System.Drawing.Point(12, 79)
        Me.lblAbgleichAb.Name = "lblAbgleichAb"
        Me.lblAbgleichAb.Size = New System.Drawing.Size(227, 20)
        Me.lblAbgleichAb.TabIndex = 50
        Me.lblAbgleichAb.Text = "Daten an büro+ übergeben ab:"
        '
        'CmdNoLimit
        '
        Me.CmdNoLimit.Location = New System.Drawing.Point(222, 113)
        Me.CmdNoLimit.Name = "CmdNoLimit"
        Me.CmdNoLimit.Size = New System.Drawing.Size(39, 20)
        Me.CmdNoLimit.TabIndex = 56
        Me.CmdNoLimit.Text = "alle"
        Me.CmdNoLimit.UseVisualStyleBackColor = True
        '
        'CmdLimiter
        '
        Me.CmdLimiter.Image = CType(resources.GetObject("CmdLimiter.Image"), System.Drawing.Image)
        Me.CmdLimiter.Location = New System.Drawing.Point(187, 113)
        Me.CmdLimiter.Name = "CmdLimiter"
        Me.CmdLimiter.Size = New System.Drawing.Size(29, 20)
        Me.CmdLimiter.TabIndex = 55
        Me.CmdLimiter.UseVisualStyleBackColor = True
        '
        'txtSQL_SkipLimiter
        '
        Me.txtSQL_SkipLimiter.Location = New System.Drawing.Point(143, 113)
        Me.txtSQL_SkipLimiter.Name = "txtSQL_SkipLimiter"
        Me.txtSQL_SkipLimiter.Size = New System.Drawing.Size(38, 20)
        Me.txtSQL_SkipLimiter.TabIndex = 54
        Me.txtSQL_SkipLimiter.Tag = "indirekt"
        Me.txtSQL_SkipLimiter.Text = "0"
        '
        'LblFBSQLSkip
        '
        Me.LblFBSQLSkip.AutoSize = True
        Me.LblFBSQLSkip.ForeColor = System.Drawing.Color.White
        Me.LblFBSQLSkip.Location = New System.Drawing.Point(91, 116)
        Me.LblFBSQLSkip.Name = "LblFBSQLSkip"
        Me.LblFBSQLSkip.Size = New System.Drawing.Size(46, 13)
        Me.LblFBSQLSkip.TabIndex = 53
        Me.LblFBSQLSkip.Text = "Start bei"
        '
        'TxtSQL_Limiter
        '
        Me.TxtSQL_Limiter.Location = New System.Drawing.Point(47, 112)
        Me.TxtSQL_Limiter.Name = "TxtSQL_Limiter"
        Me.TxtSQL_Limiter.Size = New System.Drawing.Size(38, 20)
        Me.TxtSQL_Limiter.TabIndex = 52
        Me.TxtSQL_Limiter.Tag = "indirekt"
        Me.TxtSQL_Limiter.Text = "1000"
        '
        'lblFBSQLExportLimiter
        '
        Me.lblFBSQLExportLimiter.AutoSize = True
        Me.lblFBSQLExportLimiter.ForeColor = System.Drawing.Color.White
        Me.lblFBSQLExportLimiter.Location = New System.Drawing.Point(13, 115)
        Me.lblFBSQLExportLimiter.Name = "lblFBSQLExportLimiter"
        Me.lblFBSQLExportLimiter.Size = New System.Drawing.Size(28, 13)
        Me.lblFBSQLExportLimiter.TabIndex = 51
        Me.lblFBSQLExportLimiter.Text = "Limit"
        '
        'FrmInventur2BP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(1151, 547)
        Me.Controls.Add(Me.CmdNoLimit)
        Me.Controls.Add(Me.CmdLimiter)
        Me.Controls.Add(Me.txtSQL_SkipLimiter)
        Me.Controls.Add(Me.LblFBSQLSkip)
        Me.Controls.Add(Me.TxtSQL_Limiter)
        Me.Controls.Add(Me.lblFBSQLExportLimiter)
        Me.Controls.Add(Me.lblAbgleichAb)
        Me.Controls.Add(Me.DPDatenLoeschenVor)
        Me.Controls.Add(Me.LblFortschritt)
        Me.Controls.Add(Me.grpBoxÜbernahme)
        Me.Controls.Add(Me.CmdGestalten)
        Me.Controls.Add(Me.CmdAbbruch)
        Me.Controls.Add(Me.cmdViewProtokoll)
        Me.Controls.Add(Me.CmdInventurDatenlöschenVorDatum)
        Me.Controls.Add(Me.CmdInventurDatenlöschen)
        Me.Controls.Add(Me.PBarFortschritt)
        Me.Controls.Add(Me.DGV_CSIInventur)
        Me.Controls.Add(Me.dtpAbgleichab)
        Me.Controls.Add(Me.Panel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmInventur2BP"
        Me.Text = "frmInventur2BP"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel.ResumeLayout(False)
        CType(Me.DGV_CSIInventur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoxÜbernahme.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdExit As Button
    Friend WithEvents CmdInventurDatenlöschen As Button
    Friend WithEvents CmdInventurDatenlöschenVorDatum As Button
    Friend WithEvents cmdÜbernahme As Button
    Friend WithEvents cmdViewProtokoll As Button
    Friend WithEvents CmdGestalten As Button
    Friend WithEvents CmdAbbruch As Button
    Friend WithEvents RadÜberschreiben As RadioButton
    Friend WithEvents grpBoxÜbernahme As GroupBox
    Friend WithEvents RadHinzufügen As RadioButton
    Friend WithEvents LblFortschritt As Label
    Friend WithEvents LblDemo As Label
    Friend WithEvents DPDatenLoeschenVor As DateTimePicker
    Friend WithEvents lblAbgleichAb As Label
    Friend WithEvents CmdNoLimit As Button
    Friend WithEvents CmdLimiter As Button
    Friend WithEvents txtSQL_SkipLimiter As TextBox
    Friend WithEvents LblFBSQLSkip As Label
    Friend WithEvents TxtSQL_Limiter As TextBox
    Friend WithEvents lblFBSQLExportLimiter As Label
End Class
