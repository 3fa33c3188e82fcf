<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLagertabelle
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLagertabelle))
        Me.DGVCSILager = New PureComponents.EntrySet.Lists.LightGrid()
        Me.LblHeadline = New System.Windows.Forms.Label()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.LblSQLQuery = New System.Windows.Forms.Label()
        Me.TxtSQLQuery = New System.Windows.Forms.TextBox()
        Me.Cmdausführen = New System.Windows.Forms.Button()
        Me.CmdNoLimit = New System.Windows.Forms.Button()
        Me.CmdLimiter = New System.Windows.Forms.Button()
        Me.TxtSQL_SkipLimiter = New System.Windows.Forms.TextBox()
        Me.LblFBSQLSkip = New System.Windows.Forms.Label()
        Me.TxtSQL_Limiter = New System.Windows.Forms.TextBox()
        Me.LblFBSQLExportLimiter = New System.Windows.Forms.Label()
        CType(Me.DGVCSILager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVCSILager
        '
        Me.DGVCSILager.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVCSILager.HeaderText = "Hier sehen Sie die Lager, die IxvoTec kennt."
        Me.DGVCSILager.ImageResources = LightGridImageResources1
        LightGridLocalization1.EditorValidation = LightGridLocalizationEditorValidation1
        LightGridLocalizationFilterMenu1.FxRow = "Fx Row"
        LightGridLocalization1.FilterMenu = LightGridLocalizationFilterMenu1
        LightGridLocalization1.FilterRow = LightGridLocalizationFilterRow1
        LightGridLocalization1.ListNavigatorRow = LightGridLocalizationListNavigatorRow1
        LightGridLocalization1.TotalRow = LightGridLocalizationTotalRow1
        Me.DGVCSILager.Localization = LightGridLocalization1
        Me.DGVCSILager.Location = New System.Drawing.Point(0, 97)
        Me.DGVCSILager.Name = "DGVCSILager"
        Me.DGVCSILager.ShowListNavigator = False
        Me.DGVCSILager.ShowStatusRow = False
        Me.DGVCSILager.Size = New System.Drawing.Size(803, 383)
        Me.DGVCSILager.StatusRowText = "PureComponents LightGrid Status Row"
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
        Me.DGVCSILager.Style = LightGridStyle1
        Me.DGVCSILager.TabIndex = 0
        '
        'LblHeadline
        '
        Me.LblHeadline.AutoSize = True
        Me.LblHeadline.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHeadline.ForeColor = System.Drawing.Color.White
        Me.LblHeadline.Location = New System.Drawing.Point(78, 12)
        Me.LblHeadline.Name = "LblHeadline"
        Me.LblHeadline.Size = New System.Drawing.Size(518, 25)
        Me.LblHeadline.TabIndex = 9
        Me.LblHeadline.Text = "diese Lager hat CS Inventur von büro+ übernommen."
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
        'LblSQLQuery
        '
        Me.LblSQLQuery.AutoSize = True
        Me.LblSQLQuery.ForeColor = System.Drawing.Color.White
        Me.LblSQLQuery.Location = New System.Drawing.Point(84, 74)
        Me.LblSQLQuery.Name = "LblSQLQuery"
        Me.LblSQLQuery.Size = New System.Drawing.Size(62, 13)
        Me.LblSQLQuery.TabIndex = 56
        Me.LblSQLQuery.Text = "SQL Query:"
        '
        'TxtSQLQuery
        '
        Me.TxtSQLQuery.Location = New System.Drawing.Point(152, 71)
        Me.TxtSQLQuery.Name = "TxtSQLQuery"
        Me.TxtSQLQuery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtSQLQuery.Size = New System.Drawing.Size(409, 20)
        Me.TxtSQLQuery.TabIndex = 57
        Me.TxtSQLQuery.Tag = "indirekt"
        '
        'Cmdausführen
        '
        Me.Cmdausführen.Location = New System.Drawing.Point(567, 71)
        Me.Cmdausführen.Name = "Cmdausführen"
        Me.Cmdausführen.Size = New System.Drawing.Size(81, 20)
        Me.Cmdausführen.TabIndex = 58
        Me.Cmdausführen.Text = "ausführen"
        Me.Cmdausführen.UseVisualStyleBackColor = True
        '
        'CmdNoLimit
        '
        Me.CmdNoLimit.Location = New System.Drawing.Point(327, 45)
        Me.CmdNoLimit.Name = "CmdNoLimit"
        Me.CmdNoLimit.Size = New System.Drawing.Size(39, 20)
        Me.CmdNoLimit.TabIndex = 55
        Me.CmdNoLimit.Text = "alle"
        Me.CmdNoLimit.UseVisualStyleBackColor = True
        '
        'CmdLimiter
        '
        Me.CmdLimiter.Image = CType(resources.GetObject("CmdLimiter.Image"), System.Drawing.Image)
        Me.CmdLimiter.Location = New System.Drawing.Point(292, 45)
        Me.CmdLimiter.Name = "CmdLimiter"
        Me.CmdLimiter.Size = New System.Drawing.Size(29, 20)
        Me.CmdLimiter.TabIndex = 54
        Me.CmdLimiter.UseVisualStyleBackColor = True
        '
        'TxtSQL_SkipLimiter
        '
        Me.TxtSQL_SkipLimiter.Location = New System.Drawing.Point(248, 45)
        Me.TxtSQL_SkipLimiter.Name = "TxtSQL_SkipLimiter"
        Me.TxtSQL_SkipLimiter.Size = New System.Drawing.Size(38, 20)
        Me.TxtSQL_SkipLimiter.TabIndex = 53
        Me.TxtSQL_SkipLimiter.Tag = "indirekt"
        Me.TxtSQL_SkipLimiter.Text = "0"
        '
        'LblFBSQLSkip
        '
        Me.LblFBSQLSkip.AutoSize = True
        Me.LblFBSQLSkip.ForeColor = System.Drawing.Color.White
        Me.LblFBSQLSkip.Location = New System.Drawing.Point(196, 48)
        Me.LblFBSQLSkip.Name = "LblFBSQLSkip"
        Me.LblFBSQLSkip.Size = New System.Drawing.Size(46, 13)
        Me.LblFBSQLSkip.TabIndex = 52
        Me.LblFBSQLSkip.Text = "Start bei"
        '
        'TxtSQL_Limiter
        '
        Me.TxtSQL_Limiter.Location = New System.Drawing.Point(152, 45)
        Me.TxtSQL_Limiter.Name = "TxtSQL_Limiter"
        Me.TxtSQL_Limiter.Size = New System.Drawing.Size(38, 20)
        Me.TxtSQL_Limiter.TabIndex = 51
        Me.TxtSQL_Limiter.Tag = "indirekt"
        Me.TxtSQL_Limiter.Text = "1000"
        '
        'LblFBSQLExportLimiter
        '
        Me.LblFBSQLExportLimiter.AutoSize = True
        Me.LblFBSQLExportLimiter.ForeColor = System.Drawing.Color.White
        Me.LblFBSQLExportLimiter.Location = New System.Drawing.Point(118, 48)
        Me.LblFBSQLExportLimiter.Name = "LblFBSQLExportLimiter"
        Me.LblFBSQLExportLimiter.Size = New System.Drawing.Size(28, 13)
        Me.LblFBSQLExportLimiter.TabIndex = 50
        Me.LblFBSQLExportLimiter.Text = "Limit"
        '
        'FrmLagertabelle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.ClientSize = New System.Drawing.Size(803, 480)
        Me.Controls.Add(Me.LblSQLQuery)
        Me.Controls.Add(Me.TxtSQLQuery)
        Me.Controls.Add(Me.Cmdausführen)
        Me.Controls.Add(Me.CmdNoLimit)
        Me.Controls.Add(Me.CmdLimiter)
        Me.Controls.Add(Me.TxtSQL_SkipLimiter)
        Me.Controls.Add(Me.LblFBSQLSkip)
        Me.Controls.Add(Me.TxtSQL_Limiter)
        Me.Controls.Add(Me.LblFBSQLExportLimiter)
        Me.Controls.Add(Me.CmdExit)
        Me.Controls.Add(Me.LblHeadline)
        Me.Controls.Add(Me.DGVCSILager)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmLagertabelle"
        Me.Text = "Alle Lager in der lokalen Datenbank"
        CType(Me.DGVCSILager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DGVCSILager As PureComponents.EntrySet.Lists.LightGrid
    Friend WithEvents LblHeadline As Label
    Friend WithEvents CmdExit As Button
    Friend WithEvents LblSQLQuery As Label
    Friend WithEvents TxtSQLQuery As TextBox
    Friend WithEvents Cmdausführen As Button
    Friend WithEvents CmdNoLimit As Button
    Friend WithEvents CmdLimiter As Button
    Friend WithEvents TxtSQL_SkipLimiter As TextBox
    Friend WithEvents LblFBSQLSkip As Label
    Friend WithEvents TxtSQL_Limiter As TextBox
    Friend WithEvents LblFBSQLExportLimiter As Label
End Class
