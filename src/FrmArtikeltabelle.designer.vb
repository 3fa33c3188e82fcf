<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmArtikeltabelle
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmArtikeltabelle))
        Me.DGVCSIArtikel = New PureComponents.EntrySet.Lists.LightGrid()
        Me.LblHeadline = New System.Windows.Forms.Label()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.CmdNoLimit = New System.Windows.Forms.Button()
        Me.CmdLimiter = New System.Windows.Forms.Button()
        Me.txtSQL_SkipLimiter = New System.Windows.Forms.TextBox()
        Me.LblFBSQLSkip = New System.Windows.Forms.Label()
        Me.TxtSQL_Limiter = New System.Windows.Forms.TextBox()
        Me.lblFBSQLExportLimiter = New System.Windows.Forms.Label()
        Me.lblSQLQuery = New System.Windows.Forms.Label()
        Me.txtSQLQuery = New System.Windows.Forms.TextBox()
        Me.Cmdausführen = New System.Windows.Forms.Button()
        CType(Me.DGVCSIArtikel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVCSIArtikel
        '
        Me.DGVCSIArtikel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVCSIArtikel.HeaderText = "Hier sehen Sie die Artikel, die IxvoTec kennt."
        Me.DGVCSIArtikel.ImageResources = LightGridImageResources1
        LightGridLocalization1.EditorValidation = LightGridLocalizationEditorValidation1
        LightGridLocalizationFilterMenu1.FxRow = "Fx Row"
        LightGridLocalization1.FilterMenu = LightGridLocalizationFilterMenu1
        LightGridLocalization1.FilterRow = LightGridLocalizationFilterRow1
        LightGridLocalization1.ListNavigatorRow = LightGridLocalizationListNavigatorRow1
        LightGridLocalization1.TotalRow = LightGridLocalizationTotalRow1
        Me.DGVCSIArtikel.Localization = LightGridLocalization1
        Me.DGVCSIArtikel.Location = New System.Drawing.Point(0, 114)
        Me.DGVCSIArtikel.Name = "DGVCSIArtikel"
        Me.DGVCSIArtikel.ShowListNavigator = False
        Me.DGVCSIArtikel.ShowStatusRow = False
        Me.DGVCSIArtikel.Size = New System.Drawing.Size(803, 366)
        Me.DGVCSIArtikel.StatusRowText = "PureComponents LightGrid Status Row"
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
        Me.DGVCSIArtikel.Style = LightGridStyle1
        Me.DGVCSIArtikel.TabIndex = 0
        '
        'LblHeadline
        '
        Me.LblHeadline.AutoSize = True
        Me.LblHeadline.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHeadline.ForeColor = System.Drawing.Color.White
        Me.LblHeadline.Location = New System.Drawing.Point(78, 12)
        Me.LblHeadline.Name = "LblHeadline"
        Me.LblHeadline.Size = New System.Drawing.Size(523, 25)
        Me.LblHeadline.TabIndex = 9
        Me.LblHeadline.Text = "diese Artikel hat CS Inventur von büro+ übernommen."
        '
        'CmdExit
        '
        Me.CmdExit.Image = My.Resources.Resources.Door
        Me.CmdExit.Location = New System.Drawing.Point(12, 12)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(60, 60)
        Me.CmdExit.TabIndex = 10
        Me.CmdExit.UseVisualStyleBackColor = True
        '
        'CmdNoLimit
        '
        Me.CmdNoLimit.Location = New System.Drawing.Point(325, 62)
        Me.CmdNoLimit.Name = "CmdNoLimit"
        Me.CmdNoLimit.Size = New System.Drawing.Size(39, 20)
        Me.CmdNoLimit.TabIndex = 46
        Me.CmdNoLimit.Text = "alle"
        Me.CmdNoLimit.UseVisualStyleBackColor = True
        '
        'CmdLimiter
        '
        Me.CmdLimiter.Image = CType(resources.GetObject("CmdLimiter.Image"), System.Drawing.Image)
        Me.CmdLimiter.Location = New System.Drawing.Point(290, 62)
        Me.CmdLimiter.Name = "CmdLimiter"
        Me.CmdLimiter.Size = New System.Drawing.Size(29, 20)
        Me.CmdLimiter.TabIndex = 45
        Me.CmdLimiter.UseVisualStyleBackColor = True
        '
        'txtSQL_SkipLimiter
        '
        Me.txtSQL_SkipLimiter.Location = New System.Drawing.Point(246, 62)
        Me.txtSQL_SkipLimiter.Name = "txtSQL_SkipLimiter"
        Me.txtSQL_SkipLimiter.Size = New System.Drawing.Size(38, 20)
        Me.txtSQL_SkipLimiter.TabIndex = 44
        Me.txtSQL_SkipLimiter.Tag = "indirekt"
        Me.txtSQL_SkipLimiter.Text = "0"
        '
        'LblFBSQLSkip
        '
        Me.LblFBSQLSkip.AutoSize = True
        Me.LblFBSQLSkip.ForeColor = System.Drawing.Color.White
        Me.LblFBSQLSkip.Location = New System.Drawing.Point(194, 65)
        Me.LblFBSQLSkip.Name = "LblFBSQLSkip"
        Me.LblFBSQLSkip.Size = New System.Drawing.Size(46, 13)
        Me.LblFBSQLSkip.TabIndex = 43
        Me.LblFBSQLSkip.Text = "Start bei"
        '
        'TxtSQL_Limiter
        '
        Me.TxtSQL_Limiter.Location = New System.Drawing.Point(150, 62)
        Me.TxtSQL_Limiter.Name = "TxtSQL_Limiter"
        Me.TxtSQL_Limiter.Size = New System.Drawing.Size(38, 20)
        Me.TxtSQL_Limiter.TabIndex = 42
        Me.TxtSQL_Limiter.Tag = "indirekt"
        Me.TxtSQL_Limiter.Text = "1000"
        '
        'lblFBSQLExportLimiter
        '
        Me.lblFBSQLExportLimiter.AutoSize = True
        Me.lblFBSQLExportLimiter.ForeColor = System.Drawing.Color.White
        Me.lblFBSQLExportLimiter.Location = New System.Drawing.Point(116, 65)
        Me.lblFBSQLExportLimiter.Name = "lblFBSQLExportLimiter"
        Me.lblFBSQLExportLimiter.Size = New System.Drawing.Size(28, 13)
        Me.lblFBSQLExportLimiter.TabIndex = 41
        Me.lblFBSQLExportLimiter.Text = "Limit"
        '
        'lblSQLQuery
        '
        Me.lblSQLQuery.AutoSize = True
        Me.lblSQLQuery.ForeColor = System.Drawing.Color.White
        Me.lblSQLQuery.Location = New System.Drawing.Point(82, 91)
        Me.lblSQLQuery.Name = "lblSQLQuery"
        Me.lblSQLQuery.Size = New System.Drawing.Size(62, 13)
        Me.lblSQLQuery.TabIndex = 47
        Me.lblSQLQuery.Text = "SQL Query:"
        '
        'txtSQLQuery
        '
        Me.txtSQLQuery.Location = New System.Drawing.Point(150, 88)
        Me.txtSQLQuery.Name = "txtSQLQuery"
        Me.txtSQLQuery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSQLQuery.Size = New System.Drawing.Size(409, 20)
        Me.txtSQLQuery.TabIndex = 48
        Me.txtSQLQuery.Tag = "indirekt"
        '
        'Cmdausführen
        '
        Me.Cmdausführen.Location = New System.Drawing.Point(565, 88)
        Me.Cmdausführen.Name = "Cmdausführen"
        Me.Cmdausführen.Size = New System.Drawing.Size(81, 20)
        Me.Cmdausführen.TabIndex = 49
        Me.Cmdausführen.Text = "ausführen"
        Me.Cmdausführen.UseVisualStyleBackColor = True
        '
        'FrmArtikeltabelle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(803, 480)
        Me.Controls.Add(Me.lblSQLQuery)
        Me.Controls.Add(Me.txtSQLQuery)
        Me.Controls.Add(Me.Cmdausführen)
        Me.Controls.Add(Me.CmdNoLimit)
        Me.Controls.Add(Me.CmdLimiter)
        Me.Controls.Add(Me.txtSQL_SkipLimiter)
        Me.Controls.Add(Me.LblFBSQLSkip)
        Me.Controls.Add(Me.TxtSQL_Limiter)
        Me.Controls.Add(Me.lblFBSQLExportLimiter)
        Me.Controls.Add(Me.CmdExit)
        Me.Controls.Add(Me.LblHeadline)
        Me.Controls.Add(Me.DGVCSIArtikel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmArtikeltabelle"
        Me.Text = "Alle Artikel in der lokalen Datenbank"
        CType(Me.DGVCSIArtikel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DGVCSIArtikel As PureComponents.EntrySet.Lists.LightGrid
    Friend WithEvents LblHeadline As Label
    Friend WithEvents CmdExit As Button
    Friend WithEvents CmdNoLimit As System.Windows.Forms.Button
    Friend WithEvents CmdLimiter As System.Windows.Forms.Button
    Friend WithEvents txtSQL_SkipLimiter As System.Windows.Forms.TextBox
    Friend WithEvents LblFBSQLSkip As System.Windows.Forms.Label
    Friend WithEvents TxtSQL_Limiter As System.Windows.Forms.TextBox
    Friend WithEvents lblFBSQLExportLimiter As System.Windows.Forms.Label
    Friend WithEvents lblSQLQuery As Label
    Friend WithEvents txtSQLQuery As TextBox
    Friend WithEvents Cmdausführen As Button
End Class
