<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmInventur
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmInventur))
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
        Me.PanelErkannt = New System.Windows.Forms.Panel()
        Me.lblGescanntAlleLager_Label = New System.Windows.Forms.Label()
        Me.LblPreis_und_Einheit = New System.Windows.Forms.Label()
        Me.lblGescanntAlleLager = New System.Windows.Forms.Label()
        Me.lblBPalleLagerMge = New System.Windows.Forms.Label()
        Me.LblGescanntLager = New System.Windows.Forms.Label()
        Me.LblBPdiesesLagerMge = New System.Windows.Forms.Label()
        Me.lblGescanntLager_Label = New System.Windows.Forms.Label()
        Me.LblErkannterArtikel = New System.Windows.Forms.Label()
        Me.lblBPalleLagerMge_Label = New System.Windows.Forms.Label()
        Me.PicBox = New System.Windows.Forms.PictureBox()
        Me.lblBPdiesesLagerMgeLabel = New System.Windows.Forms.Label()
        Me.Panel = New System.Windows.Forms.Panel()
        Me.LblHinweis = New System.Windows.Forms.Label()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.DGV_CSIINVENTUR = New PureComponents.EntrySet.Lists.LightGrid()
        Me.CmdMgeMinus = New System.Windows.Forms.Button()
        Me.CmdMgePlus = New System.Windows.Forms.Button()
        Me.CmdManuell = New System.Windows.Forms.Button()
        Me.TxtBarCd = New System.Windows.Forms.TextBox()
        Me.txtLagNr = New System.Windows.Forms.TextBox()
        Me.TxtMge = New System.Windows.Forms.TextBox()
        Me.LblLager = New System.Windows.Forms.Label()
        Me.LblIxvoTec = New System.Windows.Forms.Label()
        Me.lblLagNr = New System.Windows.Forms.Label()
        Me.LblBarCd = New System.Windows.Forms.Label()
        Me.LblMge = New System.Windows.Forms.Label()
        Me.LblDemo = New System.Windows.Forms.Label()
        Me.LblAutomatiklager = New System.Windows.Forms.Label()
        Me.LBoxLager = New System.Windows.Forms.ListBox()
        Me.chkMengeImmerManuell = New System.Windows.Forms.CheckBox()
        Me.CmdLoeschen = New System.Windows.Forms.Button()
        Me.PanelErkannt.SuspendLayout()
        CType(Me.PicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel.SuspendLayout()
        CType(Me.DGV_CSIINVENTUR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelErkannt
        '
        Me.PanelErkannt.Controls.Add(Me.lblGescanntAlleLager_Label)
        Me.PanelErkannt.Controls.Add(Me.LblPreis_und_Einheit)
        Me.PanelErkannt.Controls.Add(Me.lblGescanntAlleLager)
        Me.PanelErkannt.Controls.Add(Me.lblBPalleLagerMge)
        Me.PanelErkannt.Controls.Add(Me.LblGescanntLager)
        Me.PanelErkannt.Controls.Add(Me.LblBPdiesesLagerMge)
        Me.PanelErkannt.Controls.Add(Me.lblGescanntLager_Label)
        Me.PanelErkannt.Controls.Add(Me.LblErkannterArtikel)
        Me.PanelErkannt.Controls.Add(Me.lblBPalleLagerMge_Label)
        Me.PanelErkannt.Controls.Add(Me.PicBox)
        Me.PanelErkannt.Controls.Add(Me.lblBPdiesesLagerMgeLabel)
        Me.PanelErkannt.Location = New System.Drawing.Point(328, 235)
        Me.PanelErkannt.Name = "PanelErkannt"
        Me.PanelErkannt.Size = New System.Drawing.Size(669, 232)
        Me.PanelErkannt.TabIndex = 11
        '
        'lblGescanntAlleLager_Label
        '
        Me.lblGescanntAlleLager_Label.AutoSize = True
        Me.lblGescanntAlleLager_Label.Location = New System.Drawing.Point(228, 161)
        Me.lblGescanntAlleLager_Label.Name = "lblGescanntAlleLager_Label"
        Me.lblGescanntAlleLager_Label.Size = New System.Drawing.Size(151, 13)
        Me.lblGescanntAlleLager_Label.TabIndex = 39
        Me.lblGescanntAlleLager_Label.Text = "bereits gesannt in allen Lagern"
        '
        'LblPreis_und_Einheit
        '
        Me.LblPreis_und_Einheit.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPreis_und_Einheit.Location = New System.Drawing.Point(9, 46)
        Me.LblPreis_und_Einheit.Name = "LblPreis_und_Einheit"
        Me.LblPreis_und_Einheit.Size = New System.Drawing.Size(657, 25)
        Me.LblPreis_und_Einheit.TabIndex = 38
        Me.LblPreis_und_Einheit.Text = "Preis und Einheit"
        '
        'lblGescanntAlleLager
        '
        Me.lblGescanntAlleLager.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblGescanntAlleLager.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGescanntAlleLager.Location = New System.Drawing.Point(231, 180)
        Me.lblGescanntAlleLager.Name = "lblGescanntAlleLager"
        Me.lblGescanntAlleLager.Size = New System.Drawing.Size(134, 41)
        Me.lblGescanntAlleLager.TabIndex = 38
        Me.lblGescanntAlleLager.Text = "BPMENGE"
        Me.lblGescanntAlleLager.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBPalleLagerMge
        '
        Me.lblBPalleLagerMge.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBPalleLagerMge.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBPalleLagerMge.Location = New System.Drawing.Point(26, 180)
        Me.lblBPalleLagerMge.Name = "lblBPalleLagerMge"
        Me.lblBPalleLagerMge.Size = New System.Drawing.Size(135, 41)
        Me.lblBPalleLagerMge.TabIndex = 38
        Me.lblBPalleLagerMge.Text = "BPMENGE"
        Me.lblBPalleLagerMge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblGescanntLager
        '
        Me.LblGescanntLager.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblGescanntLager.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblGescanntLager.Location = New System.Drawing.Point(230, 104)
        Me.LblGescanntLager.Name = "LblGescanntLager"
        Me.LblGescanntLager.Size = New System.Drawing.Size(135, 41)
        Me.LblGescanntLager.TabIndex = 38
        Me.LblGescanntLager.Text = "gescannt"
        Me.LblGescanntLager.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblBPdiesesLagerMge
        '
        Me.LblBPdiesesLagerMge.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LblBPdiesesLagerMge.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBPdiesesLagerMge.Location = New System.Drawing.Point(26, 104)
        Me.LblBPdiesesLagerMge.Name = "LblBPdiesesLagerMge"
        Me.LblBPdiesesLagerMge.Size = New System.Drawing.Size(135, 41)
        Me.LblBPdiesesLagerMge.TabIndex = 38
        Me.LblBPdiesesLagerMge.Text = "BPMENGE"
        Me.LblBPdiesesLagerMge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGescanntLager_Label
        '
        Me.lblGescanntLager_Label.AutoSize = True
        Me.lblGescanntLager_Label.Location = New System.Drawing.Point(222, 83)
        Me.lblGescanntLager_Label.Name = "lblGescanntLager_Label"
        Me.lblGescanntLager_Label.Size = New System.Drawing.Size(162, 13)
        Me.lblGescanntLager_Label.TabIndex = 39
        Me.lblGescanntLager_Label.Text = "bereits gescannt in diesem Lager"
        '
        'LblErkannterArtikel
        '
        Me.LblErkannterArtikel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblErkannterArtikel.Location = New System.Drawing.Point(9, 11)
        Me.LblErkannterArtikel.Name = "LblErkannterArtikel"
        Me.LblErkannterArtikel.Size = New System.Drawing.Size(657, 25)
        Me.LblErkannterArtikel.TabIndex = 38
        Me.LblErkannterArtikel.Text = "erkannter Artikel"
        '
        'lblBPalleLagerMge_Label
        '
        Me.lblBPalleLagerMge_Label.AutoSize = True
        Me.lblBPalleLagerMge_Label.Location = New System.Drawing.Point(24, 161)
        Me.lblBPalleLagerMge_Label.Name = "lblBPalleLagerMge_Label"
        Me.lblBPalleLagerMge_Label.Size = New System.Drawing.Size(142, 13)
        Me.lblBPalleLagerMge_Label.TabIndex = 39
        Me.lblBPalleLagerMge_Label.Text = "büro+ Menge in allen Lagern"
        '
        'PicBox
        '
        Me.PicBox.Image = My.Resources.Resources.IxvoTec
        Me.PicBox.Location = New System.Drawing.Point(398, 83)
        Me.PicBox.Name = "PicBox"
        Me.PicBox.Size = New System.Drawing.Size(172, 134)
        Me.PicBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicBox.TabIndex = 9
        Me.PicBox.TabStop = False
        Me.PicBox.WaitOnLoad = True
        '
        'lblBPdiesesLagerMgeLabel
        '
        Me.lblBPdiesesLagerMgeLabel.AutoSize = True
        Me.lblBPdiesesLagerMgeLabel.Location = New System.Drawing.Point(24, 83)
        Me.lblBPdiesesLagerMgeLabel.Name = "lblBPdiesesLagerMgeLabel"
        Me.lblBPdiesesLagerMgeLabel.Size = New System.Drawing.Size(147, 13)
        Me.lblBPdiesesLagerMgeLabel.TabIndex = 39
        Me.lblBPdiesesLagerMgeLabel.Text = "büro+ Menge in diesem Lager"
        '
        'Panel
        '
        Me.Panel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel.Controls.Add(Me.LblHinweis)
        Me.Panel.Controls.Add(Me.CmdExit)
        Me.Panel.Location = New System.Drawing.Point(0, 0)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(1072, 70)
        Me.Panel.TabIndex = 29
        '
        'LblHinweis
        '
        Me.LblHinweis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblHinweis.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHinweis.Location = New System.Drawing.Point(91, 9)
        Me.LblHinweis.Name = "LblHinweis"
        Me.LblHinweis.Size = New System.Drawing.Size(941, 48)
        Me.LblHinweis.TabIndex = 38
        Me.LblHinweis.Text = resources.GetString("LblHinweis.Text")
        '
        'CmdExit
        '
        Me.CmdExit.Image = My.Resources.Resources.Door
        Me.CmdExit.Location = New System.Drawing.Point(12, 7)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(60, 60)
        Me.CmdExit.TabIndex = 1
        Me.CmdExit.UseVisualStyleBackColor = True
        '
        'DGV_CSIINVENTUR
        '
        Me.DGV_CSIINVENTUR.AllowDeleting = False
        Me.DGV_CSIINVENTUR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DGV_CSIINVENTUR.HeaderText = "LightGrid"
        Me.DGV_CSIINVENTUR.ImageResources = LightGridImageResources1
        LightGridLocalization1.EditorValidation = LightGridLocalizationEditorValidation1
        LightGridLocalizationFilterMenu1.FxRow = "Fx Row"
        LightGridLocalization1.FilterMenu = LightGridLocalizationFilterMenu1
        LightGridLocalization1.FilterRow = LightGridLocalizationFilterRow1
        LightGridLocalization1.ListNavigatorRow = LightGridLocalizationListNavigatorRow1
        LightGridLocalization1.TotalRow = LightGridLocalizationTotalRow1
        Me.DGV_CSIINVENTUR.Localization = LightGridLocalization1
        Me.DGV_CSIINVENTUR.Location = New System.Drawing.Point(12, 473)
        Me.DGV_CSIINVENTUR.Name = "DGV_CSIINVENTUR"
        Me.DGV_CSIINVENTUR.ShowFilterRow = False
        Me.DGV_CSIINVENTUR.ShowGridHeader = False
        Me.DGV_CSIINVENTUR.ShowInsertRow = False
        Me.DGV_CSIINVENTUR.ShowListNavigator = False
        Me.DGV_CSIINVENTUR.ShowStatusRow = False
        Me.DGV_CSIINVENTUR.ShowTotalRow = False
        Me.DGV_CSIINVENTUR.Size = New System.Drawing.Size(985, 26)
        Me.DGV_CSIINVENTUR.StatusRowText = "PureComponents LightGrid Status Row"
        LightGridStyle1.BackgroundStyle = LightGridBackgroundStyle1
        LightGridBandStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LightGridStyle1.BandStyle = LightGridBandStyle1
        LightGridColumnHeaderStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LightGridStyle1.ColumnHeaderStyle = LightGridColumnHeaderStyle1
        LightGridStyle1.FilterStyle = LightGridFilterStyle1
        LightGridFxRowStyle1.FxForeColor = System.Drawing.Color.LightSlateGray
        LightGridStyle1.FxRowStyle = LightGridFxRowStyle1
        LightGridHeaderStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LightGridStyle1.GridHeaderStyle = LightGridHeaderStyle1
        LightGridInsertStyle1.LineColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        LightGridStyle1.InsertStyle = LightGridInsertStyle1
        LightGridStyle1.ListNavigatorStyle = LightGridListNavigatorStyle1
        LightGridStyle1.ListStyle = LightGridListStyle1
        LightGridStyle1.RowHeaderStyle = LightGridRowHeaderStyle1
        LightGridStyle1.StatusRowStyle = LightGridStatusRowStyle1
        LightGridTotalRowStyle1.Width = 90
        LightGridStyle1.TotalRowStyle = LightGridTotalRowStyle1
        Me.DGV_CSIINVENTUR.Style = LightGridStyle1
        Me.DGV_CSIINVENTUR.TabIndex = 31
        '
        'CmdMgeMinus
        '
        Me.CmdMgeMinus.Image = My.Resources.Resources.Minus
        Me.CmdMgeMinus.Location = New System.Drawing.Point(447, 149)
        Me.CmdMgeMinus.Name = "CmdMgeMinus"
        Me.CmdMgeMinus.Size = New System.Drawing.Size(80, 80)
        Me.CmdMgeMinus.TabIndex = 3
        Me.CmdMgeMinus.UseVisualStyleBackColor = True
        '
        'CmdMgePlus
        '
        Me.CmdMgePlus.Image = My.Resources.Resources.Plus
        Me.CmdMgePlus.Location = New System.Drawing.Point(746, 149)
        Me.CmdMgePlus.Name = "CmdMgePlus"
        Me.CmdMgePlus.Size = New System.Drawing.Size(80, 80)
        Me.CmdMgePlus.TabIndex = 5
        Me.CmdMgePlus.UseVisualStyleBackColor = True
        '
        'CmdManuell
        '
        Me.CmdManuell.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdManuell.Location = New System.Drawing.Point(873, 149)
        Me.CmdManuell.Name = "CmdManuell"
        Me.CmdManuell.Size = New System.Drawing.Size(124, 80)
        Me.CmdManuell.TabIndex = 6
        Me.CmdManuell.Text = "manuell"
        Me.CmdManuell.UseVisualStyleBackColor = True
        '
        'TxtBarCd
        '
        Me.TxtBarCd.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBarCd.Location = New System.Drawing.Point(447, 112)
        Me.TxtBarCd.Name = "TxtBarCd"
        Me.TxtBarCd.Size = New System.Drawing.Size(293, 31)
        Me.TxtBarCd.TabIndex = 1
        '
        'txtLagNr
        '
        Me.txtLagNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLagNr.Location = New System.Drawing.Point(447, 78)
        Me.txtLagNr.Name = "txtLagNr"
        Me.txtLagNr.Size = New System.Drawing.Size(80, 31)
        Me.txtLagNr.TabIndex = 0
        '
        'TxtMge
        '
        Me.TxtMge.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMge.Location = New System.Drawing.Point(534, 149)
        Me.TxtMge.Name = "TxtMge"
        Me.TxtMge.Size = New System.Drawing.Size(206, 80)
        Me.TxtMge.TabIndex = 4
        Me.TxtMge.Text = "1"
        Me.TxtMge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LblLager
        '
        Me.LblLager.AutoSize = True
        Me.LblLager.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLager.Location = New System.Drawing.Point(12, 78)
        Me.LblLager.Name = "LblLager"
        Me.LblLager.Size = New System.Drawing.Size(222, 20)
        Me.LblLager.TabIndex = 38
        Me.LblLager.Text = "welches Lager wird gescannt?"
        '
        'LblIxvoTec
        '
        Me.LblIxvoTec.AutoSize = True
        Me.LblIxvoTec.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblIxvoTec.Location = New System.Drawing.Point(12, 442)
        Me.LblIxvoTec.Name = "LblIxvoTec"
        Me.LblIxvoTec.Size = New System.Drawing.Size(189, 25)
        Me.LblIxvoTec.TabIndex = 38
        Me.LblIxvoTec.Text = "bereits gescannt..."
        '
        'lblLagNr
        '
        Me.lblLagNr.AutoSize = True
        Me.lblLagNr.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLagNr.Location = New System.Drawing.Point(350, 82)
        Me.lblLagNr.Name = "lblLagNr"
        Me.lblLagNr.Size = New System.Drawing.Size(92, 25)
        Me.lblLagNr.TabIndex = 38
        Me.lblLagNr.Text = "Lagernr:"
        '
        'LblBarCd
        '
        Me.LblBarCd.AutoSize = True
        Me.LblBarCd.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBarCd.Location = New System.Drawing.Point(343, 116)
        Me.LblBarCd.Name = "LblBarCd"
        Me.LblBarCd.Size = New System.Drawing.Size(98, 25)
        Me.LblBarCd.TabIndex = 38
        Me.LblBarCd.Text = "Barcode:"
        '
        'LblMge
        '
        Me.LblMge.AutoSize = True
        Me.LblMge.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMge.Location = New System.Drawing.Point(357, 177)
        Me.LblMge.Name = "LblMge"
        Me.LblMge.Size = New System.Drawing.Size(84, 25)
        Me.LblMge.TabIndex = 38
        Me.LblMge.Text = "Menge:"
        '
        'LblDemo
        '
        Me.LblDemo.BackColor = System.Drawing.Color.Red
        Me.LblDemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDemo.Location = New System.Drawing.Point(847, 73)
        Me.LblDemo.Name = "LblDemo"
        Me.LblDemo.Size = New System.Drawing.Size(150, 41)
        Me.LblDemo.TabIndex = 38
        Me.LblDemo.Text = "DEMO"
        Me.LblDemo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblDemo.Visible = False
        '
        'LblAutomatiklager
        '
        Me.LblAutomatiklager.AutoSize = True
        Me.LblAutomatiklager.Location = New System.Drawing.Point(250, 83)
        Me.LblAutomatiklager.Name = "LblAutomatiklager"
        Me.LblAutomatiklager.Size = New System.Drawing.Size(81, 13)
        Me.LblAutomatiklager.TabIndex = 39
        Me.LblAutomatiklager.Text = "AutomatikLager"
        '
        'LBoxLager
        '
        Me.LBoxLager.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBoxLager.FormattingEnabled = True
        Me.LBoxLager.ItemHeight = 25
        Me.LBoxLager.Location = New System.Drawing.Point(16, 112)
        Me.LBoxLager.Name = "LBoxLager"
        Me.LBoxLager.Size = New System.Drawing.Size(306, 304)
        Me.LBoxLager.TabIndex = 7
        '
        'chkMengeImmerManuell
        '
        Me.chkMengeImmerManuell.AutoSize = True
        Me.chkMengeImmerManuell.Location = New System.Drawing.Point(756, 126)
        Me.chkMengeImmerManuell.Name = "chkMengeImmerManuell"
        Me.chkMengeImmerManuell.Size = New System.Drawing.Size(241, 17)
        Me.chkMengeImmerManuell.TabIndex = 2
        Me.chkMengeImmerManuell.Tag = "indirekt"
        Me.chkMengeImmerManuell.Text = "Menge nach dem Scannen manuell eingeben"
        Me.chkMengeImmerManuell.UseVisualStyleBackColor = True
        '
        'CmdLoeschen
        '
        Me.CmdLoeschen.Location = New System.Drawing.Point(219, 436)
        Me.CmdLoeschen.Name = "CmdLoeschen"
        Me.CmdLoeschen.Size = New System.Drawing.Size(103, 31)
        Me.CmdLoeschen.TabIndex = 40
        Me.CmdLoeschen.Text = "löschen"
        Me.CmdLoeschen.UseVisualStyleBackColor = True
        '
        'FrmInventur
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(1064, 607)
        Me.Controls.Add(Me.CmdLoeschen)
        Me.Controls.Add(Me.chkMengeImmerManuell)
        Me.Controls.Add(Me.LBoxLager)
        Me.Controls.Add(Me.LblAutomatiklager)
        Me.Controls.Add(Me.LblMge)
        Me.Controls.Add(Me.LblDemo)
        Me.Controls.Add(Me.LblBarCd)
        Me.Controls.Add(Me.lblLagNr)
        Me.Controls.Add(Me.LblIxvoTec)
        Me.Controls.Add(Me.LblLager)
        Me.Controls.Add(Me.txtLagNr)
        Me.Controls.Add(Me.TxtMge)
        Me.Controls.Add(Me.TxtBarCd)
        Me.Controls.Add(Me.CmdManuell)
        Me.Controls.Add(Me.CmdMgePlus)
        Me.Controls.Add(Me.CmdMgeMinus)
        Me.Controls.Add(Me.DGV_CSIINVENTUR)
        Me.Controls.Add(Me.Panel)
        Me.Controls.Add(Me.PanelErkannt)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmInventur"
        Me.Text = "frmInventur"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelErkannt.ResumeLayout(False)
        Me.PanelErkannt.PerformLayout()
        CType(Me.PicBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel.ResumeLayout(False)
        CType(Me.DGV_CSIINVENTUR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelErkannt As System.Windows.Forms.Panel
    Friend WithEvents PicBox As PictureBox
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents DGV_CSIINVENTUR As PureComponents.EntrySet.Lists.LightGrid
    Friend WithEvents CmdExit As Button
    Friend WithEvents CmdManuell As Button
    Friend WithEvents CmdMgePlus As Button
    Friend WithEvents CmdMgeMinus As Button
    Friend WithEvents txtLagNr As TextBox
    Friend WithEvents TxtMge As TextBox
    Friend WithEvents TxtBarCd As TextBox
    Friend WithEvents LblPreis_und_Einheit As Label
    Friend WithEvents LblErkannterArtikel As Label
    Friend WithEvents LblHinweis As Label
    Friend WithEvents LblMge As Label
    Friend WithEvents LblDemo As Label
    Friend WithEvents LblBarCd As Label
    Friend WithEvents lblLagNr As Label
    Friend WithEvents LblIxvoTec As Label
    Friend WithEvents LblLager As Label
    Friend WithEvents lblGescanntAlleLager_Label As Label
    Friend WithEvents lblGescanntAlleLager As Label
    Friend WithEvents lblBPalleLagerMge As Label
    Friend WithEvents LblGescanntLager As Label
    Friend WithEvents LblBPdiesesLagerMge As Label
    Friend WithEvents lblGescanntLager_Label As Label
    Friend WithEvents lblBPalleLagerMge_Label As Label
    Friend WithEvents lblBPdiesesLagerMgeLabel As Label
    Friend WithEvents LblAutomatiklager As Label
    Friend WithEvents chkMengeImmerManuell As CheckBox
    Friend WithEvents LBoxLager As ListBox
    Friend WithEvents CmdLoeschen As Button
End Class
