<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEinstAllgemein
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEinstAllgemein))
        Me.Paneloben = New System.Windows.Forms.Panel()
        Me.PBoxCS = New System.Windows.Forms.PictureBox()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.PanelLinks = New System.Windows.Forms.Panel()
        Me.GrpBoxWartung = New System.Windows.Forms.GroupBox()
        Me.CmdReorg_BPTabellen = New System.Windows.Forms.Button()
        Me.CmdReorg_FBsql = New System.Windows.Forms.Button()
        Me.GrpBoxSync = New System.Windows.Forms.GroupBox()
        Me.CmdSync_Lager_Upload = New System.Windows.Forms.Button()
        Me.CmdSync_Artikel_Upload = New System.Windows.Forms.Button()
        Me.GrpBoxDBZugriff = New System.Windows.Forms.GroupBox()
        Me.CmdDatenbankzugriff_BPFelder = New System.Windows.Forms.Button()
        Me.CmdDatenbankzugriff_Barcodescanner = New System.Windows.Forms.Button()
        Me.CmdDatenbankzugriff_Automatik = New System.Windows.Forms.Button()
        Me.LblDemo2 = New System.Windows.Forms.Label()
        Me.LblUeberschrift2 = New System.Windows.Forms.Label()
        Me.Paneloben.SuspendLayout()
        CType(Me.PBoxCS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLinks.SuspendLayout()
        Me.GrpBoxWartung.SuspendLayout()
        Me.GrpBoxSync.SuspendLayout()
        Me.GrpBoxDBZugriff.SuspendLayout()
        Me.SuspendLayout()
        '
        'Paneloben
        '
        Me.Paneloben.BackColor = System.Drawing.Color.SteelBlue
        Me.Paneloben.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Paneloben.Controls.Add(Me.LblUeberschrift2)
        Me.Paneloben.Controls.Add(Me.LblDemo2)
        Me.Paneloben.Controls.Add(Me.PBoxCS)
        Me.Paneloben.Controls.Add(Me.CmdExit)
        Me.Paneloben.Dock = System.Windows.Forms.DockStyle.Top
        Me.Paneloben.Location = New System.Drawing.Point(0, 0)
        Me.Paneloben.Name = "Paneloben"
        Me.Paneloben.Size = New System.Drawing.Size(689, 70)
        Me.Paneloben.TabIndex = 2
        '
        'PBoxCS
        '
        Me.PBoxCS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBoxCS.Image = CType(resources.GetObject("PBoxCS.Image"), System.Drawing.Image)
        Me.PBoxCS.Location = New System.Drawing.Point(593, 4)
        Me.PBoxCS.Name = "PBoxCS"
        Me.PBoxCS.Size = New System.Drawing.Size(60, 60)
        Me.PBoxCS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PBoxCS.TabIndex = 19
        Me.PBoxCS.TabStop = False
        '
        'CmdExit
        '
        Me.CmdExit.Image = My.Resources.Resources.Door
        Me.CmdExit.Location = New System.Drawing.Point(3, 3)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(60, 60)
        Me.CmdExit.TabIndex = 0
        Me.CmdExit.UseVisualStyleBackColor = True
        '
        'PanelLinks
        '
        Me.PanelLinks.BackColor = System.Drawing.Color.SteelBlue
        Me.PanelLinks.Controls.Add(Me.GrpBoxWartung)
        Me.PanelLinks.Controls.Add(Me.GrpBoxSync)
        Me.PanelLinks.Controls.Add(Me.GrpBoxDBZugriff)
        Me.PanelLinks.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLinks.Location = New System.Drawing.Point(0, 70)
        Me.PanelLinks.Name = "PanelLinks"
        Me.PanelLinks.Size = New System.Drawing.Size(183, 523)
        Me.PanelLinks.TabIndex = 3
        '
        'GrpBoxWartung
        '
        Me.GrpBoxWartung.Controls.Add(Me.CmdReorg_BPTabellen)
        Me.GrpBoxWartung.Controls.Add(Me.CmdReorg_FBsql)
        Me.GrpBoxWartung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpBoxWartung.ForeColor = System.Drawing.Color.White
        Me.GrpBoxWartung.Location = New System.Drawing.Point(3, 284)
        Me.GrpBoxWartung.Name = "GrpBoxWartung"
        Me.GrpBoxWartung.Size = New System.Drawing.Size(174, 112)
        Me.GrpBoxWartung.TabIndex = 0
        Me.GrpBoxWartung.TabStop = False
        Me.GrpBoxWartung.Text = "Wartung"
        '
        'CmdReorg_BPTabellen
        '
        Me.CmdReorg_BPTabellen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdReorg_BPTabellen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdReorg_BPTabellen.Image = My.Resources.Resources.application_view_detail
        Me.CmdReorg_BPTabellen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdReorg_BPTabellen.Location = New System.Drawing.Point(6, 62)
        Me.CmdReorg_BPTabellen.Name = "CmdReorg_BPTabellen"
        Me.CmdReorg_BPTabellen.Size = New System.Drawing.Size(160, 37)
        Me.CmdReorg_BPTabellen.TabIndex = 0
        Me.CmdReorg_BPTabellen.Text = "büro+ Tabellen"
        Me.CmdReorg_BPTabellen.UseVisualStyleBackColor = True
        '
        'CmdReorg_FBsql
        '
        Me.CmdReorg_FBsql.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdReorg_FBsql.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdReorg_FBsql.Image = My.Resources.Resources.wrench_orange
        Me.CmdReorg_FBsql.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdReorg_FBsql.Location = New System.Drawing.Point(6, 19)
        Me.CmdReorg_FBsql.Name = "CmdReorg_FBsql"
        Me.CmdReorg_FBsql.Size = New System.Drawing.Size(160, 37)
        Me.CmdReorg_FBsql.TabIndex = 0
        Me.CmdReorg_FBsql.Text = "FBSql"
        Me.CmdReorg_FBsql.UseVisualStyleBackColor = True
        '
        'GrpBoxSync
        '
        Me.GrpBoxSync.Controls.Add(Me.CmdSync_Lager_Upload)
        Me.GrpBoxSync.Controls.Add(Me.CmdSync_Artikel_Upload)
        Me.GrpBoxSync.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpBoxSync.ForeColor = System.Drawing.Color.White
        Me.GrpBoxSync.Location = New System.Drawing.Point(3, 166)
        Me.GrpBoxSync.Name = "GrpBoxSync"
        Me.GrpBoxSync.Size = New System.Drawing.Size(174, 112)
        Me.GrpBoxSync.TabIndex = 0
        Me.GrpBoxSync.TabStop = False
        Me.GrpBoxSync.Text = "Synchronisation"
        '
        'CmdSync_Lager_Upload
        '
        Me.CmdSync_Lager_Upload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSync_Lager_Upload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdSync_Lager_Upload.Image = My.Resources.Resources.script
        Me.CmdSync_Lager_Upload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdSync_Lager_Upload.Location = New System.Drawing.Point(6, 62)
        Me.CmdSync_Lager_Upload.Name = "CmdSync_Lager_Upload"
        Me.CmdSync_Lager_Upload.Size = New System.Drawing.Size(160, 37)
        Me.CmdSync_Lager_Upload.TabIndex = 0
        Me.CmdSync_Lager_Upload.Text = "Lager Upload"
        Me.CmdSync_Lager_Upload.UseVisualStyleBackColor = True
        '
        'CmdSync_Artikel_Upload
        '
        Me.CmdSync_Artikel_Upload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSync_Artikel_Upload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdSync_Artikel_Upload.Image = My.Resources.Resources.arrow_refresh_small
        Me.CmdSync_Artikel_Upload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdSync_Artikel_Upload.Location = New System.Drawing.Point(6, 19)
        Me.CmdSync_Artikel_Upload.Name = "CmdSync_Artikel_Upload"
        Me.CmdSync_Artikel_Upload.Size = New System.Drawing.Size(160, 37)
        Me.CmdSync_Artikel_Upload.TabIndex = 0
        Me.CmdSync_Artikel_Upload.Text = "Artikel Upload"
        Me.CmdSync_Artikel_Upload.UseVisualStyleBackColor = True
        '
        'GrpBoxDBZugriff
        '
        Me.GrpBoxDBZugriff.Controls.Add(Me.CmdDatenbankzugriff_BPFelder)
        Me.GrpBoxDBZugriff.Controls.Add(Me.CmdDatenbankzugriff_Barcodescanner)
        Me.GrpBoxDBZugriff.Controls.Add(Me.CmdDatenbankzugriff_Automatik)
        Me.GrpBoxDBZugriff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpBoxDBZugriff.ForeColor = System.Drawing.Color.White
        Me.GrpBoxDBZugriff.Location = New System.Drawing.Point(3, 9)
        Me.GrpBoxDBZugriff.Name = "GrpBoxDBZugriff"
        Me.GrpBoxDBZugriff.Size = New System.Drawing.Size(174, 151)
        Me.GrpBoxDBZugriff.TabIndex = 0
        Me.GrpBoxDBZugriff.TabStop = False
        Me.GrpBoxDBZugriff.Text = "Datenbankzugriff"
        '
        'CmdDatenbankzugriff_BPFelder
        '
        Me.CmdDatenbankzugriff_BPFelder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDatenbankzugriff_BPFelder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdDatenbankzugriff_BPFelder.Image = My.Resources.Resources.microtechKlein
        Me.CmdDatenbankzugriff_BPFelder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDatenbankzugriff_BPFelder.Location = New System.Drawing.Point(6, 105)
        Me.CmdDatenbankzugriff_BPFelder.Name = "CmdDatenbankzugriff_BPFelder"
        Me.CmdDatenbankzugriff_BPFelder.Size = New System.Drawing.Size(160, 37)
        Me.CmdDatenbankzugriff_BPFelder.TabIndex = 0
        Me.CmdDatenbankzugriff_BPFelder.Text = "büro+ Felder"
        Me.CmdDatenbankzugriff_BPFelder.UseVisualStyleBackColor = True
        '
        'CmdDatenbankzugriff_Barcodescanner
        '
        Me.CmdDatenbankzugriff_Barcodescanner.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDatenbankzugriff_Barcodescanner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdDatenbankzugriff_Barcodescanner.Image = My.Resources.Resources.BarCodeHS
        Me.CmdDatenbankzugriff_Barcodescanner.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDatenbankzugriff_Barcodescanner.Location = New System.Drawing.Point(6, 62)
        Me.CmdDatenbankzugriff_Barcodescanner.Name = "CmdDatenbankzugriff_Barcodescanner"
        Me.CmdDatenbankzugriff_Barcodescanner.Size = New System.Drawing.Size(160, 37)
        Me.CmdDatenbankzugriff_Barcodescanner.TabIndex = 0
        Me.CmdDatenbankzugriff_Barcodescanner.Text = "Barcodescanner"
        Me.CmdDatenbankzugriff_Barcodescanner.UseVisualStyleBackColor = True
        '
        'CmdDatenbankzugriff_Automatik
        '
        Me.CmdDatenbankzugriff_Automatik.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDatenbankzugriff_Automatik.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdDatenbankzugriff_Automatik.Image = My.Resources.Resources.arrow_refresh_small
        Me.CmdDatenbankzugriff_Automatik.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDatenbankzugriff_Automatik.Location = New System.Drawing.Point(6, 19)
        Me.CmdDatenbankzugriff_Automatik.Name = "CmdDatenbankzugriff_Automatik"
        Me.CmdDatenbankzugriff_Automatik.Size = New System.Drawing.Size(160, 37)
        Me.CmdDatenbankzugriff_Automatik.TabIndex = 0
        Me.CmdDatenbankzugriff_Automatik.Text = "Automatik"
        Me.CmdDatenbankzugriff_Automatik.UseVisualStyleBackColor = True
        '
        'LblDemo2
        '
        Me.LblDemo2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblDemo2.Location = New System.Drawing.Point(491, 14)
        Me.LblDemo2.Name = "LblDemo2"
        Me.LblDemo2.Size = New System.Drawing.Size(96, 41)
        Me.LblDemo2.TabIndex = 5
        Me.LblDemo2.Text = "DEMO"
        Me.LblDemo2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblUeberschrift2
        '
        Me.LblUeberschrift2.AutoSize = True
        Me.LblUeberschrift2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUeberschrift2.ForeColor = System.Drawing.Color.White
        Me.LblUeberschrift2.Location = New System.Drawing.Point(69, 23)
        Me.LblUeberschrift2.Name = "LblUeberschrift2"
        Me.LblUeberschrift2.Size = New System.Drawing.Size(197, 20)
        Me.LblUeberschrift2.TabIndex = 5
        Me.LblUeberschrift2.Text = "Programmeinstellungen"
        '
        'FrmEinstAllgemein
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(689, 593)
        Me.Controls.Add(Me.PanelLinks)
        Me.Controls.Add(Me.Paneloben)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "FrmEinstAllgemein"
        Me.Tag = "REORG_BPTABELLEN"
        Me.Text = "allgemeine Programmeinstellungen IxvoTec"
        Me.Paneloben.ResumeLayout(False)
        Me.Paneloben.PerformLayout()
        CType(Me.PBoxCS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLinks.ResumeLayout(False)
        Me.GrpBoxWartung.ResumeLayout(False)
        Me.GrpBoxSync.ResumeLayout(False)
        Me.GrpBoxDBZugriff.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Paneloben As Panel
    Friend WithEvents CmdExit As Button
    Friend WithEvents PBoxCS As PictureBox
    Friend WithEvents PanelLinks As Panel
    Friend WithEvents GrpBoxWartung As GroupBox
    Friend WithEvents CmdReorg_BPTabellen As Button
    Friend WithEvents CmdReorg_FBsql As Button
    Friend WithEvents GrpBoxSync As GroupBox
    Friend WithEvents CmdSync_Lager_Upload As Button
    Friend WithEvents CmdSync_Artikel_Upload As Button
    Friend WithEvents GrpBoxDBZugriff As GroupBox
    Friend WithEvents CmdDatenbankzugriff_BPFelder As Button
    Friend WithEvents CmdDatenbankzugriff_Barcodescanner As Button
    Friend WithEvents CmdDatenbankzugriff_Automatik As Button
    Friend WithEvents LblUeberschrift2 As Label
    Friend WithEvents LblDemo2 As Label
End Class
