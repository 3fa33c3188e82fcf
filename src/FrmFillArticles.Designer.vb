<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFillArticles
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFillArticles))
        Me.PanelOben = New System.Windows.Forms.Panel()
        Me.LblDemo = New System.Windows.Forms.Label()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.PBarFortschritt = New System.Windows.Forms.ProgressBar()
        Me.BGWArtikelladen = New System.ComponentModel.BackgroundWorker()
        Me.LblLokaleTabelle = New System.Windows.Forms.Label()
        Me.lblbPArtikelTabelle = New System.Windows.Forms.Label()
        Me.LblFortschritt = New System.Windows.Forms.Label()
        Me.CmdAbbruch = New System.Windows.Forms.Button()
        Me.cmdArtikelundGebindeÜbernehmen = New System.Windows.Forms.Button()
        Me.grpBoxArtikelEinlesen = New System.Windows.Forms.GroupBox()
        Me.lblHinweis = New System.Windows.Forms.Label()
        Me.chkArtikelbilderSync = New System.Windows.Forms.CheckBox()
        Me.dtpArtikel_einlesen_ab = New System.Windows.Forms.DateTimePicker()
        Me.lblArtikel_einlesen_ab = New System.Windows.Forms.Label()
        Me.cmdAlleEinlesen = New System.Windows.Forms.Button()
        Me.PanelOben.SuspendLayout()
        Me.grpBoxArtikelEinlesen.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelOben
        '
        Me.PanelOben.BackColor = System.Drawing.Color.SteelBlue
        Me.PanelOben.Controls.Add(Me.LblDemo)
        Me.PanelOben.Controls.Add(Me.CmdExit)
        Me.PanelOben.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOben.Location = New System.Drawing.Point(0, 0)
        Me.PanelOben.Name = "PanelOben"
        Me.PanelOben.Size = New System.Drawing.Size(889, 63)
        Me.PanelOben.TabIndex = 0
        '
        'LblDemo
        '
        Me.LblDemo.BackColor = System.Drawing.Color.Red
        Me.LblDemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDemo.Location = New System.Drawing.Point(98, 10)
        Me.LblDemo.Name = "LblDemo"
        Me.LblDemo.Size = New System.Drawing.Size(779, 41)
        Me.LblDemo.TabIndex = 14
        Me.LblDemo.Text = "DEMO"
        Me.LblDemo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblDemo.Visible = False
        '
        'CmdExit
        '
        Me.CmdExit.Image = My.Resources.Resources.Door
        Me.CmdExit.Location = New System.Drawing.Point(13, 11)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(40, 40)
        Me.CmdExit.TabIndex = 0
        Me.CmdExit.UseVisualStyleBackColor = True
        '
        'PBarFortschritt
        '
        Me.PBarFortschritt.Location = New System.Drawing.Point(30, 352)
        Me.PBarFortschritt.Name = "PBarFortschritt"
        Me.PBarFortschritt.Size = New System.Drawing.Size(707, 19)
        Me.PBarFortschritt.TabIndex = 4
        Me.PBarFortschritt.Visible = False
        '
        'BGWArtikelladen
        '
        Me.BGWArtikelladen.WorkerReportsProgress = True
        Me.BGWArtikelladen.WorkerSupportsCancellation = True
        '
        'LblLokaleTabelle
        '
        Me.LblLokaleTabelle.AutoSize = True
        Me.LblLokaleTabelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLokaleTabelle.Location = New System.Drawing.Point(12, 66)
        Me.LblLokaleTabelle.Name = "LblLokaleTabelle"
        Me.LblLokaleTabelle.Size = New System.Drawing.Size(228, 24)
        Me.LblLokaleTabelle.TabIndex = 14
        Me.LblLokaleTabelle.Text = "lokale Tabelle:  xxx Artikel"
        '
        'lblbPArtikelTabelle
        '
        Me.lblbPArtikelTabelle.AutoSize = True
        Me.lblbPArtikelTabelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblbPArtikelTabelle.Location = New System.Drawing.Point(12, 103)
        Me.lblbPArtikelTabelle.Name = "lblbPArtikelTabelle"
        Me.lblbPArtikelTabelle.Size = New System.Drawing.Size(230, 24)
        Me.lblbPArtikelTabelle.TabIndex = 14
        Me.lblbPArtikelTabelle.Text = "Büro+ Tabelle:  xxx Artikel"
        '
        'LblFortschritt
        '
        Me.LblFortschritt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblFortschritt.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFortschritt.Location = New System.Drawing.Point(12, 327)
        Me.LblFortschritt.Name = "LblFortschritt"
        Me.LblFortschritt.Size = New System.Drawing.Size(733, 54)
        Me.LblFortschritt.TabIndex = 14
        Me.LblFortschritt.Text = "Fortschritt"
        Me.LblFortschritt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LblFortschritt.Visible = False
        '
        'CmdAbbruch
        '
        Me.CmdAbbruch.Image = My.Resources.Resources.CancelButton16
        Me.CmdAbbruch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdAbbruch.Location = New System.Drawing.Point(12, 388)
        Me.CmdAbbruch.Name = "CmdAbbruch"
        Me.CmdAbbruch.Size = New System.Drawing.Size(148, 50)
        Me.CmdAbbruch.TabIndex = 1
        Me.CmdAbbruch.Text = "Abbruch"
        Me.CmdAbbruch.UseVisualStyleBackColor = True
        Me.CmdAbbruch.Visible = False
        '
        'cmdArtikelundGebindeÜbernehmen
        '
        Me.cmdArtikelundGebindeÜbernehmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdArtikelundGebindeÜbernehmen.Image = My.Resources.Resources.BpNexT
        Me.cmdArtikelundGebindeÜbernehmen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdArtikelundGebindeÜbernehmen.Location = New System.Drawing.Point(12, 288)
        Me.cmdArtikelundGebindeÜbernehmen.Name = "cmdArtikelundGebindeÜbernehmen"
        Me.cmdArtikelundGebindeÜbernehmen.Size = New System.Drawing.Size(471, 36)
        Me.cmdArtikelundGebindeÜbernehmen.TabIndex = 0
        Me.cmdArtikelundGebindeÜbernehmen.Text = "Artikel und Gebinde aus büro+ übernehmen"
        Me.cmdArtikelundGebindeÜbernehmen.UseVisualStyleBackColor = True
        '
        'grpBoxArtikelEinlesen
        '
        Me.grpBoxArtikelEinlesen.Controls.Add(Me.lblHinweis)
        Me.grpBoxArtikelEinlesen.Controls.Add(Me.chkArtikelbilderSync)
        Me.grpBoxArtikelEinlesen.Controls.Add(Me.dtpArtikel_einlesen_ab)
        Me.grpBoxArtikelEinlesen.Controls.Add(Me.lblArtikel_einlesen_ab)
        Me.grpBoxArtikelEinlesen.Controls.Add(Me.cmdAlleEinlesen)
        Me.grpBoxArtikelEinlesen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpBoxArtikelEinlesen.Location = New System.Drawing.Point(13, 141)
        Me.grpBoxArtikelEinlesen.Name = "grpBoxArtikelEinlesen"
        Me.grpBoxArtikelEinlesen.Size = New System.Drawing.Size(732, 132)
        Me.grpBoxArtikelEinlesen.TabIndex = 17
        Me.grpBoxArtikelEinlesen.TabStop = False
        Me.grpBoxArtikelEinlesen.Text = "es werden nur Artikel eingelesen, die seit dem xx.xx.xxxx geändert wurden"
        '
        'lblHinweis
        '
        Me.lblHinweis.BackColor = System.Drawing.Color.Pink
        Me.lblHinweis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHinweis.Location = New System.Drawing.Point(380, 31)
        Me.lblHinweis.Name = "lblHinweis"
        Me.lblHinweis.Size = New System.Drawing.Size(344, 89)
        Me.lblHinweis.TabIndex = 17
        Me.lblHinweis.Text = "In der Tabelle 'Artikel' ist kein Haken gesetzt, dass ein Index auf 'Letzte Datens" & _
    "atzänderung' liegen soll. Es können nur ALLE Daten eingelesen werden!"
        Me.lblHinweis.Visible = False
        '
        'chkArtikelbilderSync
        '
        Me.chkArtikelbilderSync.AutoSize = True
        Me.chkArtikelbilderSync.Location = New System.Drawing.Point(33, 77)
        Me.chkArtikelbilderSync.Name = "chkArtikelbilderSync"
        Me.chkArtikelbilderSync.Size = New System.Drawing.Size(302, 24)
        Me.chkArtikelbilderSync.TabIndex = 2
        Me.chkArtikelbilderSync.Tag = "indirekt"
        Me.chkArtikelbilderSync.Text = "lokal vorhandene Artikelbilder erneuern"
        Me.chkArtikelbilderSync.UseVisualStyleBackColor = True
        '
        'dtpArtikel_einlesen_ab
        '
        Me.dtpArtikel_einlesen_ab.CustomFormat = ""
        Me.dtpArtikel_einlesen_ab.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpArtikel_einlesen_ab.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpArtikel_einlesen_ab.Location = New System.Drawing.Point(148, 31)
        Me.dtpArtikel_einlesen_ab.Name = "dtpArtikel_einlesen_ab"
        Me.dtpArtikel_einlesen_ab.Size = New System.Drawing.Size(132, 29)
        Me.dtpArtikel_einlesen_ab.TabIndex = 0
        '
        'lblArtikel_einlesen_ab
        '
        Me.lblArtikel_einlesen_ab.AutoSize = True
        Me.lblArtikel_einlesen_ab.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArtikel_einlesen_ab.Location = New System.Drawing.Point(29, 35)
        Me.lblArtikel_einlesen_ab.Name = "lblArtikel_einlesen_ab"
        Me.lblArtikel_einlesen_ab.Size = New System.Drawing.Size(113, 24)
        Me.lblArtikel_einlesen_ab.TabIndex = 14
        Me.lblArtikel_einlesen_ab.Text = "einlesen ab:"
        '
        'cmdAlleEinlesen
        '
        Me.cmdAlleEinlesen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAlleEinlesen.Location = New System.Drawing.Point(286, 31)
        Me.cmdAlleEinlesen.Name = "cmdAlleEinlesen"
        Me.cmdAlleEinlesen.Size = New System.Drawing.Size(88, 29)
        Me.cmdAlleEinlesen.TabIndex = 1
        Me.cmdAlleEinlesen.Text = "alle..."
        Me.cmdAlleEinlesen.UseVisualStyleBackColor = True
        '
        'FrmFillArticles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(889, 528)
        Me.Controls.Add(Me.grpBoxArtikelEinlesen)
        Me.Controls.Add(Me.cmdArtikelundGebindeÜbernehmen)
        Me.Controls.Add(Me.CmdAbbruch)
        Me.Controls.Add(Me.lblbPArtikelTabelle)
        Me.Controls.Add(Me.LblLokaleTabelle)
        Me.Controls.Add(Me.PBarFortschritt)
        Me.Controls.Add(Me.PanelOben)
        Me.Controls.Add(Me.LblFortschritt)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmFillArticles"
        Me.Text = "FrmFillArticles"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelOben.ResumeLayout(False)
        Me.grpBoxArtikelEinlesen.ResumeLayout(False)
        Me.grpBoxArtikelEinlesen.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelOben As System.Windows.Forms.Panel
    Friend WithEvents PBarFortschritt As System.Windows.Forms.ProgressBar
    Friend WithEvents BGWArtikelladen As System.ComponentModel.BackgroundWorker
    Friend WithEvents LblDemo As System.Windows.Forms.Label
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents LblLokaleTabelle As System.Windows.Forms.Label
    Friend WithEvents lblbPArtikelTabelle As System.Windows.Forms.Label
    Friend WithEvents LblFortschritt As System.Windows.Forms.Label
    Friend WithEvents CmdAbbruch As System.Windows.Forms.Button
    Friend WithEvents cmdArtikelundGebindeÜbernehmen As System.Windows.Forms.Button
    Friend WithEvents grpBoxArtikelEinlesen As System.Windows.Forms.GroupBox
    Friend WithEvents dtpArtikel_einlesen_ab As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblArtikel_einlesen_ab As System.Windows.Forms.Label
    Friend WithEvents chkArtikelbilderSync As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAlleEinlesen As System.Windows.Forms.Button
    Friend WithEvents lblHinweis As System.Windows.Forms.Label
End Class
