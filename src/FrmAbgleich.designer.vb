<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAbgleich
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAbgleich))
        Me.PanelOben = New System.Windows.Forms.Panel()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.LblHeadline = New System.Windows.Forms.Label()
        Me.PanelStatistik = New System.Windows.Forms.Panel()
        Me.lblTabletArtikelAnzahl = New System.Windows.Forms.Label()
        Me.lblBPArtikelanzahl = New System.Windows.Forms.Label()
        Me.PBarFortschritt = New System.Windows.Forms.ProgressBar()
        Me.DGVStatus = New PureComponents.EntrySet.Lists.LightGrid()
        Me.BGW2_Artikel_Fuellen = New System.ComponentModel.BackgroundWorker()
        Me.BGW5_Inventurabgleich = New System.ComponentModel.BackgroundWorker()
        Me.ImageListDGVFarben = New System.Windows.Forms.ImageList(Me.components)
        Me.lblBPLager2Tablet = New System.Windows.Forms.Label()
        Me.ComboBPLager2Tablet = New System.Windows.Forms.ComboBox()
        Me.cmd1_Artikel_Tablet_BP = New System.Windows.Forms.Button()
        Me.cmd2_Artikel_fuellen = New System.Windows.Forms.Button()
        Me.cmd3_Artikel_2_Tablet = New System.Windows.Forms.Button()
        Me.GroupBoxBP2Tablet = New System.Windows.Forms.GroupBox()
        Me.LblFortschritt = New System.Windows.Forms.Label()
        Me.CmdAbbruch = New System.Windows.Forms.Button()
        Me.lblTablet2BPLager = New System.Windows.Forms.Label()
        Me.ComboTablet2BPLager = New System.Windows.Forms.ComboBox()
        Me.cmd4_Inventurdaten_einlesen = New System.Windows.Forms.Button()
        Me.cmd5_InvDatenVerarbeiten = New System.Windows.Forms.Button()
        Me.lblInventurdatenverhalten = New System.Windows.Forms.Label()
        Me.ComboInventurdatenverhalten = New System.Windows.Forms.ComboBox()
        Me.GroupBoxTablet2BP = New System.Windows.Forms.GroupBox()
        Me.PanelOben.SuspendLayout()
        Me.PanelStatistik.SuspendLayout()
        CType(Me.DGVStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxBP2Tablet.SuspendLayout()
        Me.GroupBoxTablet2BP.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelOben
        '
        Me.PanelOben.BackColor = System.Drawing.Color.SteelBlue
        Me.PanelOben.Controls.Add(Me.CmdExit)
        Me.PanelOben.Controls.Add(Me.LblHeadline)
        Me.PanelOben.Controls.Add(Me.PanelStatistik)
        Me.PanelOben.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOben.Location = New System.Drawing.Point(0, 0)
        Me.PanelOben.Name = "PanelOben"
        Me.PanelOben.Size = New System.Drawing.Size(789, 63)
        Me.PanelOben.TabIndex = 3
        '
        'CmdExit
        '
        Me.CmdExit.Image = My.Resources.Resources.Door
        Me.CmdExit.Location = New System.Drawing.Point(15, 12)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(41, 41)
        Me.CmdExit.TabIndex = 8
        Me.CmdExit.UseVisualStyleBackColor = True
        '
        'LblHeadline
        '
        Me.LblHeadline.AutoSize = True
        Me.LblHeadline.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHeadline.ForeColor = System.Drawing.Color.White
        Me.LblHeadline.Location = New System.Drawing.Point(69, 24)
        Me.LblHeadline.Name = "LblHeadline"
        Me.LblHeadline.Size = New System.Drawing.Size(150, 25)
        Me.LblHeadline.TabIndex = 7
        Me.LblHeadline.Text = "Datenabgleich"
        '
        'PanelStatistik
        '
        Me.PanelStatistik.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelStatistik.BackColor = System.Drawing.Color.White
        Me.PanelStatistik.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelStatistik.Controls.Add(Me.lblTabletArtikelAnzahl)
        Me.PanelStatistik.Controls.Add(Me.lblBPArtikelanzahl)
        Me.PanelStatistik.Location = New System.Drawing.Point(475, 3)
        Me.PanelStatistik.Name = "PanelStatistik"
        Me.PanelStatistik.Size = New System.Drawing.Size(282, 57)
        Me.PanelStatistik.TabIndex = 6
        '
        'lblTabletArtikelAnzahl
        '
        Me.lblTabletArtikelAnzahl.AutoSize = True
        Me.lblTabletArtikelAnzahl.Location = New System.Drawing.Point(3, 32)
        Me.lblTabletArtikelAnzahl.Name = "lblTabletArtikelAnzahl"
        Me.lblTabletArtikelAnzahl.Size = New System.Drawing.Size(148, 13)
        Me.lblTabletArtikelAnzahl.TabIndex = 9
        Me.lblTabletArtikelAnzahl.Text = "Anzahl Artikel auf dem Tablet:"
        '
        'lblBPArtikelanzahl
        '
        Me.lblBPArtikelanzahl.AutoSize = True
        Me.lblBPArtikelanzahl.Location = New System.Drawing.Point(3, 8)
        Me.lblBPArtikelanzahl.Name = "lblBPArtikelanzahl"
        Me.lblBPArtikelanzahl.Size = New System.Drawing.Size(117, 13)
        Me.lblBPArtikelanzahl.TabIndex = 9
        Me.lblBPArtikelanzahl.Text = "Anzahl Artikel im büro+:"
        '
        'PBarFortschritt
        '
        Me.PBarFortschritt.Enabled = False
        Me.PBarFortschritt.Location = New System.Drawing.Point(15, 281)
        Me.PBarFortschritt.Name = "PBarFortschritt"
        Me.PBarFortschritt.Size = New System.Drawing.Size(364, 20)
        Me.PBarFortschritt.TabIndex = 8
        '
        'DGVStatus
        '
        Me.DGVStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVStatus.Enabled = False
        Me.DGVStatus.HeaderText = "Status"
        Me.DGVStatus.ImageResources = LightGridImageResources1
        LightGridLocalization1.EditorValidation = LightGridLocalizationEditorValidation1
        LightGridLocalizationFilterMenu1.FxRow = "Fx Row"
        LightGridLocalization1.FilterMenu = LightGridLocalizationFilterMenu1
        LightGridLocalization1.FilterRow = LightGridLocalizationFilterRow1
        LightGridLocalization1.ListNavigatorRow = LightGridLocalizationListNavigatorRow1
        LightGridLocalization1.TotalRow = LightGridLocalizationTotalRow1
        Me.DGVStatus.Localization = LightGridLocalization1
        Me.DGVStatus.Location = New System.Drawing.Point(475, 69)
        Me.DGVStatus.Name = "DGVStatus"
        Me.DGVStatus.ShowFilterRow = False
        Me.DGVStatus.ShowListNavigator = False
        Me.DGVStatus.ShowStatusRow = False
        Me.DGVStatus.ShowTotalRow = False
        Me.DGVStatus.Size = New System.Drawing.Size(282, 412)
        Me.DGVStatus.StatusRowText = "Status"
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
        Me.DGVStatus.Style = LightGridStyle1
        Me.DGVStatus.TabIndex = 20
        '
        'BGW2_Artikel_Fuellen
        '
        Me.BGW2_Artikel_Fuellen.WorkerReportsProgress = True
        Me.BGW2_Artikel_Fuellen.WorkerSupportsCancellation = True
        '
        'BGW5_Inventurabgleich
        '
        Me.BGW5_Inventurabgleich.WorkerReportsProgress = True
        Me.BGW5_Inventurabgleich.WorkerSupportsCancellation = True
        '
        'ImageListDGVFarben
        '
        Me.ImageListDGVFarben.ImageStream = CType(resources.GetObject("ImageListDGVFarben.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListDGVFarben.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListDGVFarben.Images.SetKeyName(0, "Farbkugel_weiss.png")
        Me.ImageListDGVFarben.Images.SetKeyName(1, "Farbkugel_hellgrün.png")
        Me.ImageListDGVFarben.Images.SetKeyName(2, "Farbkugel_grün.png")
        Me.ImageListDGVFarben.Images.SetKeyName(3, "Farbkugel_hellgelb.png")
        Me.ImageListDGVFarben.Images.SetKeyName(4, "Farbkugel_gelb.png")
        Me.ImageListDGVFarben.Images.SetKeyName(5, "Farbkugel_hellrot.png")
        Me.ImageListDGVFarben.Images.SetKeyName(6, "Farbkugel_rot.png")
        '
        'lblBPLager2Tablet
        '
        Me.lblBPLager2Tablet.AutoSize = True
        Me.lblBPLager2Tablet.Location = New System.Drawing.Point(13, 27)
        Me.lblBPLager2Tablet.Name = "lblBPLager2Tablet"
        Me.lblBPLager2Tablet.Size = New System.Drawing.Size(161, 13)
        Me.lblBPLager2Tablet.TabIndex = 22
        Me.lblBPLager2Tablet.Text = "welches Lager scannen Sie ein?"
        '
        'ComboBPLager2Tablet
        '
        Me.ComboBPLager2Tablet.DropDownWidth = 400
        Me.ComboBPLager2Tablet.FormattingEnabled = True
        Me.ComboBPLager2Tablet.Location = New System.Drawing.Point(16, 43)
        Me.ComboBPLager2Tablet.Name = "ComboBPLager2Tablet"
        Me.ComboBPLager2Tablet.Size = New System.Drawing.Size(206, 21)
        Me.ComboBPLager2Tablet.TabIndex = 23
        '
        'cmd1_Artikel_Tablet_BP
        '
        Me.cmd1_Artikel_Tablet_BP.Location = New System.Drawing.Point(16, 70)
        Me.cmd1_Artikel_Tablet_BP.Name = "cmd1_Artikel_Tablet_BP"
        Me.cmd1_Artikel_Tablet_BP.Size = New System.Drawing.Size(206, 24)
        Me.cmd1_Artikel_Tablet_BP.TabIndex = 24
        Me.cmd1_Artikel_Tablet_BP.Text = "1. Artikeltabelle von Tablet laden"
        Me.cmd1_Artikel_Tablet_BP.UseVisualStyleBackColor = True
        '
        'cmd2_Artikel_fuellen
        '
        Me.cmd2_Artikel_fuellen.Location = New System.Drawing.Point(16, 97)
        Me.cmd2_Artikel_fuellen.Name = "cmd2_Artikel_fuellen"
        Me.cmd2_Artikel_fuellen.Size = New System.Drawing.Size(206, 24)
        Me.cmd2_Artikel_fuellen.TabIndex = 24
        Me.cmd2_Artikel_fuellen.Text = "2. Artikeltabelle füllen"
        Me.cmd2_Artikel_fuellen.UseVisualStyleBackColor = True
        '
        'cmd3_Artikel_2_Tablet
        '
        Me.cmd3_Artikel_2_Tablet.Location = New System.Drawing.Point(16, 126)
        Me.cmd3_Artikel_2_Tablet.Name = "cmd3_Artikel_2_Tablet"
        Me.cmd3_Artikel_2_Tablet.Size = New System.Drawing.Size(206, 24)
        Me.cmd3_Artikel_2_Tablet.TabIndex = 24
        Me.cmd3_Artikel_2_Tablet.Text = "3. Artikeltabelle auf Tablet speichern"
        Me.cmd3_Artikel_2_Tablet.UseVisualStyleBackColor = True
        '
        'GroupBoxBP2Tablet
        '
        Me.GroupBoxBP2Tablet.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBoxBP2Tablet.Controls.Add(Me.cmd3_Artikel_2_Tablet)
        Me.GroupBoxBP2Tablet.Controls.Add(Me.cmd2_Artikel_fuellen)
        Me.GroupBoxBP2Tablet.Controls.Add(Me.lblBPLager2Tablet)
        Me.GroupBoxBP2Tablet.Controls.Add(Me.cmd1_Artikel_Tablet_BP)
        Me.GroupBoxBP2Tablet.Controls.Add(Me.ComboBPLager2Tablet)
        Me.GroupBoxBP2Tablet.Location = New System.Drawing.Point(12, 69)
        Me.GroupBoxBP2Tablet.Name = "GroupBoxBP2Tablet"
        Me.GroupBoxBP2Tablet.Size = New System.Drawing.Size(457, 170)
        Me.GroupBoxBP2Tablet.TabIndex = 23
        Me.GroupBoxBP2Tablet.TabStop = False
        Me.GroupBoxBP2Tablet.Text = "Artikel von büro+ auf Tablet schieben"
        '
        'LblFortschritt
        '
        Me.LblFortschritt.Location = New System.Drawing.Point(15, 258)
        Me.LblFortschritt.Name = "LblFortschritt"
        Me.LblFortschritt.Size = New System.Drawing.Size(454, 20)
        Me.LblFortschritt.TabIndex = 24
        Me.LblFortschritt.Text = "Fortschritt:"
        '
        'CmdAbbruch
        '
        Me.CmdAbbruch.Image = My.Resources.Resources.CancelButton16
        Me.CmdAbbruch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdAbbruch.Location = New System.Drawing.Point(385, 281)
        Me.CmdAbbruch.Name = "CmdAbbruch"
        Me.CmdAbbruch.Size = New System.Drawing.Size(71, 20)
        Me.CmdAbbruch.TabIndex = 25
        Me.CmdAbbruch.Text = "Abbruch"
        Me.CmdAbbruch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CmdAbbruch.UseVisualStyleBackColor = True
        '
        'lblTablet2BPLager
        '
        Me.lblTablet2BPLager.AutoSize = True
        Me.lblTablet2BPLager.Location = New System.Drawing.Point(6, 31)
        Me.lblTablet2BPLager.Name = "lblTablet2BPLager"
        Me.lblTablet2BPLager.Size = New System.Drawing.Size(303, 13)
        Me.lblTablet2BPLager.TabIndex = 26
        Me.lblTablet2BPLager.Text = "In welches Lager soll der Inventurbestand eingepflegt werden?"
        '
        'ComboTablet2BPLager
        '
        Me.ComboTablet2BPLager.DropDownWidth = 400
        Me.ComboTablet2BPLager.FormattingEnabled = True
        Me.ComboTablet2BPLager.Location = New System.Drawing.Point(9, 56)
        Me.ComboTablet2BPLager.Name = "ComboTablet2BPLager"
        Me.ComboTablet2BPLager.Size = New System.Drawing.Size(206, 21)
        Me.ComboTablet2BPLager.TabIndex = 27
        '
        'cmd4_Inventurdaten_einlesen
        '
        Me.cmd4_Inventurdaten_einlesen.Location = New System.Drawing.Point(9, 83)
        Me.cmd4_Inventurdaten_einlesen.Name = "cmd4_Inventurdaten_einlesen"
        Me.cmd4_Inventurdaten_einlesen.Size = New System.Drawing.Size(206, 24)
        Me.cmd4_Inventurdaten_einlesen.TabIndex = 28
        Me.cmd4_Inventurdaten_einlesen.Text = "4. Inventurdaten von Tablet laden"
        Me.cmd4_Inventurdaten_einlesen.UseVisualStyleBackColor = True
        '
        'cmd5_InvDatenVerarbeiten
        '
        Me.cmd5_InvDatenVerarbeiten.Location = New System.Drawing.Point(9, 113)
        Me.cmd5_InvDatenVerarbeiten.Name = "cmd5_InvDatenVerarbeiten"
        Me.cmd5_InvDatenVerarbeiten.Size = New System.Drawing.Size(206, 24)
        Me.cmd5_InvDatenVerarbeiten.TabIndex = 28
        Me.cmd5_InvDatenVerarbeiten.Text = "5. Inventurdaten in büro+ verarbeiten"
        Me.cmd5_InvDatenVerarbeiten.UseVisualStyleBackColor = True
        '
        'lblInventurdatenverhalten
        '
        Me.lblInventurdatenverhalten.AutoSize = True
        Me.lblInventurdatenverhalten.Location = New System.Drawing.Point(230, 113)
        Me.lblInventurdatenverhalten.Name = "lblInventurdatenverhalten"
        Me.lblInventurdatenverhalten.Size = New System.Drawing.Size(55, 13)
        Me.lblInventurdatenverhalten.TabIndex = 29
        Me.lblInventurdatenverhalten.Text = "Verhalten:"
        '
        'ComboInventurdatenverhalten
        '
        Me.ComboInventurdatenverhalten.DropDownWidth = 400
        Me.ComboInventurdatenverhalten.FormattingEnabled = True
        Me.ComboInventurdatenverhalten.Items.AddRange(New Object() {"bereinigen", "hinzufügen"})
        Me.ComboInventurdatenverhalten.Location = New System.Drawing.Point(233, 129)
        Me.ComboInventurdatenverhalten.Name = "ComboInventurdatenverhalten"
        Me.ComboInventurdatenverhalten.Size = New System.Drawing.Size(197, 21)
        Me.ComboInventurdatenverhalten.TabIndex = 30
        '
        'GroupBoxTablet2BP
        '
        Me.GroupBoxTablet2BP.Controls.Add(Me.ComboInventurdatenverhalten)
        Me.GroupBoxTablet2BP.Controls.Add(Me.lblInventurdatenverhalten)
        Me.GroupBoxTablet2BP.Controls.Add(Me.lblTablet2BPLager)
        Me.GroupBoxTablet2BP.Controls.Add(Me.cmd5_InvDatenVerarbeiten)
        Me.GroupBoxTablet2BP.Controls.Add(Me.ComboTablet2BPLager)
        Me.GroupBoxTablet2BP.Controls.Add(Me.cmd4_Inventurdaten_einlesen)
        Me.GroupBoxTablet2BP.Location = New System.Drawing.Point(15, 307)
        Me.GroupBoxTablet2BP.Name = "GroupBoxTablet2BP"
        Me.GroupBoxTablet2BP.Size = New System.Drawing.Size(454, 177)
        Me.GroupBoxTablet2BP.TabIndex = 26
        Me.GroupBoxTablet2BP.TabStop = False
        Me.GroupBoxTablet2BP.Text = "Inventurdaten von Tablet einlesen"
        '
        'FrmAbgleich
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(789, 602)
        Me.Controls.Add(Me.GroupBoxTablet2BP)
        Me.Controls.Add(Me.CmdAbbruch)
        Me.Controls.Add(Me.LblFortschritt)
        Me.Controls.Add(Me.GroupBoxBP2Tablet)
        Me.Controls.Add(Me.DGVStatus)
        Me.Controls.Add(Me.PBarFortschritt)
        Me.Controls.Add(Me.PanelOben)
        Me.Name = "FrmAbgleich"
        Me.Text = "Datenabgleich"
        Me.PanelOben.ResumeLayout(False)
        Me.PanelOben.PerformLayout()
        Me.PanelStatistik.ResumeLayout(False)
        Me.PanelStatistik.PerformLayout()
        CType(Me.DGVStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxBP2Tablet.ResumeLayout(False)
        Me.GroupBoxBP2Tablet.PerformLayout()
        Me.GroupBoxTablet2BP.ResumeLayout(False)
        Me.GroupBoxTablet2BP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelOben As Panel
    Friend WithEvents PBarFortschritt As ProgressBar
    Friend WithEvents DGVStatus As PureComponents.EntrySet.Lists.LightGrid
    Friend WithEvents BGW2_Artikel_Fuellen As System.ComponentModel.BackgroundWorker
    Friend WithEvents BGW5_Inventurabgleich As System.ComponentModel.BackgroundWorker
    Friend WithEvents PanelStatistik As System.Windows.Forms.Panel
    Friend WithEvents ImageListDGVFarben As System.Windows.Forms.ImageList
    Friend WithEvents LblHeadline As Label
    Friend WithEvents CmdExit As Button
    Friend WithEvents lblTabletArtikelAnzahl As Label
    Friend WithEvents lblBPArtikelanzahl As Label
    Friend WithEvents cmd3_Artikel_2_Tablet As Button
    Friend WithEvents cmd2_Artikel_fuellen As Button
    Friend WithEvents cmd1_Artikel_Tablet_BP As Button
    Friend WithEvents ComboBPLager2Tablet As ComboBox
    Friend WithEvents lblBPLager2Tablet As Label
    Friend WithEvents GroupBoxBP2Tablet As GroupBox
    Friend WithEvents LblFortschritt As Label
    Friend WithEvents CmdAbbruch As Button
    Friend WithEvents ComboTablet2BPLager As ComboBox
    Friend WithEvents lblTablet2BPLager As Label
    Friend WithEvents cmd4_Inventurdaten_einlesen As Button
    Friend WithEvents cmd5_InvDatenVerarbeiten As Button
    Friend WithEvents lblInventurdatenverhalten As Label
    Friend WithEvents ComboInventurdatenverhalten As ComboBox
    Friend WithEvents GroupBoxTablet2BP As GroupBox
End Class
