<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmHauptForm
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmHauptForm))
        Me.Menueleiste = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItemBeenden = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemKonfiguration = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemKonfigurationEinstellungen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFragezeichen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAufNeueVersionPrüfen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemChangeLogNeuerungenAnsehen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemHilfedateiAufrufen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFernwartungStarten = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemProtokollordnerÖffnen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemLizenzordnerÖffnen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArtikelUndLagerDatenbankordnerÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BilderordnerÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.lblToolStripStatusAnmeldestatuslabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusAmpelGrün = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusAmpelGelb = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusAmpelRot = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblToolStripStatusAnmeldestatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblToolStripStatusBPversion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblToolStripStatusLizenzende = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatus_CSIProgrammversion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdDiag = New System.Windows.Forms.Button()
        Me.Panel = New System.Windows.Forms.Panel()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.PBCS = New System.Windows.Forms.PictureBox()
        Me.cmdFillLocalArticles = New System.Windows.Forms.Button()
        Me.cmdInventur = New System.Windows.Forms.Button()
        Me.cmdInventur2BP = New System.Windows.Forms.Button()
        Me.cmdViewLocalLager = New System.Windows.Forms.Button()
        Me.cmdViewLocalArticles = New System.Windows.Forms.Button()
        Me.lblLoeschen = New System.Windows.Forms.Label()
        Me.lblWerZaehlt = New System.Windows.Forms.Label()
        Me.lblWerErfasst = New System.Windows.Forms.Label()
        Me.lblTabletBez = New System.Windows.Forms.Label()
        Me.txtWerZaehlt = New System.Windows.Forms.TextBox()
        Me.TxtWerErfasst = New System.Windows.Forms.TextBox()
        Me.TxtTabletBez = New System.Windows.Forms.TextBox()
        Me.grpBoxZaehler = New System.Windows.Forms.GroupBox()
        Me.Menueleiste.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.Panel.SuspendLayout()
        CType(Me.PBCS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBoxZaehler.SuspendLayout()
        Me.SuspendLayout()
        '
        'Menueleiste
        '
        Me.Menueleiste.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Menueleiste.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemBeenden, Me.ToolStripMenuItemKonfiguration, Me.ToolStripMenuItemFragezeichen})
        Me.Menueleiste.Location = New System.Drawing.Point(0, 0)
        Me.Menueleiste.Name = "Menueleiste"
        Me.Menueleiste.Size = New System.Drawing.Size(884, 29)
        Me.Menueleiste.TabIndex = 1
        Me.Menueleiste.Text = "MenuStrip1"
        '
        'ToolStripMenuItemBeenden
        '
        Me.ToolStripMenuItemBeenden.Image = My.Resources.Resources.Door
        Me.ToolStripMenuItemBeenden.Name = "ToolStripMenuItemBeenden"
        Me.ToolStripMenuItemBeenden.Size = New System.Drawing.Size(98, 25)
        Me.ToolStripMenuItemBeenden.Text = "&Beenden"
        '
        'ToolStripMenuItemKonfiguration
        '
        Me.ToolStripMenuItemKonfiguration.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemKonfigurationEinstellungen})
        Me.ToolStripMenuItemKonfiguration.Image = My.Resources.Resources.wrench
        Me.ToolStripMenuItemKonfiguration.Name = "ToolStripMenuItemKonfiguration"
        Me.ToolStripMenuItemKonfiguration.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemKonfiguration.Size = New System.Drawing.Size(133, 25)
        Me.ToolStripMenuItemKonfiguration.Text = "&Konfiguration"
        '
        'ToolStripMenuItemKonfigurationEinstellungen
        '
        Me.ToolStripMenuItemKonfigurationEinstellungen.Image = My.Resources.Resources.wrench_orange
        Me.ToolStripMenuItemKonfigurationEinstellungen.Name = "ToolStripMenuItemKonfigurationEinstellungen"
        Me.ToolStripMenuItemKonfigurationEinstellungen.ShortcutKeyDisplayString = ""
        Me.ToolStripMenuItemKonfigurationEinstellungen.Size = New System.Drawing.Size(173, 26)
        Me.ToolStripMenuItemKonfigurationEinstellungen.Text = "&Einstellungen"
        '
        'ToolStripMenuItemFragezeichen
        '
        Me.ToolStripMenuItemFragezeichen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemInfo, Me.ToolStripMenuItemAufNeueVersionPrüfen, Me.ToolStripMenuItemChangeLogNeuerungenAnsehen, Me.ToolStripMenuItemHilfedateiAufrufen, Me.ToolStripMenuItemFernwartungStarten, Me.ToolStripMenuItemProtokollordnerÖffnen, Me.ToolStripMenuItemLizenzordnerÖffnen, Me.ArtikelUndLagerDatenbankordnerÖffnenToolStripMenuItem, Me.BilderordnerÖffnenToolStripMenuItem})
        Me.ToolStripMenuItemFragezeichen.Name = "ToolStripMenuItemFragezeichen"
        Me.ToolStripMenuItemFragezeichen.Size = New System.Drawing.Size(29, 25)
        Me.ToolStripMenuItemFragezeichen.Text = "&?"
        '
        'ToolStripMenuItemInfo
        '
        Me.ToolStripMenuItemInfo.Image = CType(resources.GetObject("ToolStripMenuItemInfo.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemInfo.Name = "ToolStripMenuItemInfo"
        Me.ToolStripMenuItemInfo.Size = New System.Drawing.Size(384, 26)
        Me.ToolStripMenuItemInfo.Text = "&Info"
        '
        'ToolStripMenuItemAufNeueVersionPrüfen
        '
        Me.ToolStripMenuItemAufNeueVersionPrüfen.Image = CType(resources.GetObject("ToolStripMenuItemAufNeueVersionPrüfen.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemAufNeueVersionPrüfen.Name = "ToolStripMenuItemAufNeueVersionPrüfen"
        Me.ToolStripMenuItemAufNeueVersionPrüfen.Size = New System.Drawing.Size(384, 26)
        Me.ToolStripMenuItemAufNeueVersionPrüfen.Text = "Auf neue &Version prüfen"
        '
        'ToolStripMenuItemChangeLogNeuerungenAnsehen
        '
        Me.ToolStripMenuItemChangeLogNeuerungenAnsehen.Image = My.Resources.Resources.star
        Me.ToolStripMenuItemChangeLogNeuerungenAnsehen.Name = "ToolStripMenuItemChangeLogNeuerungenAnsehen"
        Me.ToolStripMenuItemChangeLogNeuerungenAnsehen.Size = New System.Drawing.Size(384, 26)
        Me.ToolStripMenuItemChangeLogNeuerungenAnsehen.Text = "&ChangeLog - Neuerungen ansehen"
        '
        'ToolStripMenuItemHilfedateiAufrufen
        '
        Me.ToolStripMenuItemHilfedateiAufrufen.Image = My.Resources.Resources.help
        Me.ToolStripMenuItemHilfedateiAufrufen.Name = "ToolStripMenuItemHilfedateiAufrufen"
        Me.ToolStripMenuItemHilfedateiAufrufen.Size = New System.Drawing.Size(384, 26)
        Me.ToolStripMenuItemHilfedateiAufrufen.Text = "&Hilfedatei aufrufen"
        '
        'ToolStripMenuItemFernwartungStarten
        '
        Me.ToolStripMenuItemFernwartungStarten.Image = My.Resources.Resources.TeamviewerIcon
        Me.ToolStripMenuItemFernwartungStarten.Name = "ToolStripMenuItemFernwartungStarten"
        Me.ToolStripMenuItemFernwartungStarten.Size = New System.Drawing.Size(384, 26)
        Me.ToolStripMenuItemFernwartungStarten.Text = "&Fernwartung starten"
        '
        'ToolStripMenuItemProtokollordnerÖffnen
        '
        Me.ToolStripMenuItemProtokollordnerÖffnen.Image = My.Resources.Resources.folder_star
        Me.ToolStripMenuItemProtokollordnerÖffnen.Name = "ToolStripMenuItemProtokollordnerÖffnen"
        Me.ToolStripMenuItemProtokollordnerÖffnen.Size = New System.Drawing.Size(384, 26)
        Me.ToolStripMenuItemProtokollordnerÖffnen.Text = "&Protokollordner öffnen..."
        '
        'ToolStripMenuItemLizenzordnerÖffnen
        '
        Me.ToolStripMenuItemLizenzordnerÖffnen.Image = My.Resources.Resources.color_swatch
        Me.ToolStripMenuItemLizenzordnerÖffnen.Name = "ToolStripMenuItemLizenzordnerÖffnen"
        Me.ToolStripMenuItemLizenzordnerÖffnen.Size = New System.Drawing.Size(384, 26)
        Me.ToolStripMenuItemLizenzordnerÖffnen.Text = "&Lizenzordner öffnen"
        '
        'ArtikelUndLagerDatenbankordnerÖffnenToolStripMenuItem
        '
        Me.ArtikelUndLagerDatenbankordnerÖffnenToolStripMenuItem.Image = My.Resources.Resources.database
        Me.ArtikelUndLagerDatenbankordnerÖffnenToolStripMenuItem.Name = "ArtikelUndLagerDatenbankordnerÖffnenToolStripMenuItem"
        Me.ArtikelUndLagerDatenbankordnerÖffnenToolStripMenuItem.Size = New System.Drawing.Size(384, 26)
        Me.ArtikelUndLagerDatenbankordnerÖffnenToolStripMenuItem.Text = "Artikel und Lager - Datenbankordner öffnen"
        '
        'BilderordnerÖffnenToolStripMenuItem
        '
        Me.BilderordnerÖffnenToolStripMenuItem.Image = My.Resources.Resources.BildSymbol
        Me.BilderordnerÖffnenToolStripMenuItem.Name = "BilderordnerÖffnenToolStripMenuItem"
        Me.BilderordnerÖffnenToolStripMenuItem.Size = New System.Drawing.Size(384, 26)
        Me.BilderordnerÖffnenToolStripMenuItem.Text = "Bilderordner öffnen"
        '
        'StatusStrip
        '
        Me.StatusStrip.AutoSize = False
        Me.StatusStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblToolStripStatusAnmeldestatuslabel, Me.ToolStripStatusAmpelGrün, Me.ToolStripStatusAmpelGelb, Me.ToolStripStatusAmpelRot, Me.lblToolStripStatusAnmeldestatus, Me.lblToolStripStatusBPversion, Me.lblToolStripStatusLizenzende, Me.lblStatus_CSIProgrammversion})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 588)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(884, 24)
        Me.StatusStrip.Stretch = False
        Me.StatusStrip.TabIndex = 3
        Me.StatusStrip.Text = "StatusStrip"
        '
        'lblToolStripStatusAnmeldestatuslabel
        '
        Me.lblToolStripStatusAnmeldestatuslabel.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblToolStripStatusAnmeldestatuslabel.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblToolStripStatusAnmeldestatuslabel.Name = "lblToolStripStatusAnmeldestatuslabel"
        Me.lblToolStripStatusAnmeldestatuslabel.Size = New System.Drawing.Size(93, 19)
        Me.lblToolStripStatusAnmeldestatuslabel.Text = "Anmeldestatus:"
        '
        'ToolStripStatusAmpelGrün
        '
        Me.ToolStripStatusAmpelGrün.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusAmpelGrün.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.ToolStripStatusAmpelGrün.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripStatusAmpelGrün.Image = CType(resources.GetObject("ToolStripStatusAmpelGrün.Image"), System.Drawing.Image)
        Me.ToolStripStatusAmpelGrün.Name = "ToolStripStatusAmpelGrün"
        Me.ToolStripStatusAmpelGrün.Size = New System.Drawing.Size(20, 19)
        Me.ToolStripStatusAmpelGrün.Text = "ToolStripStatusAmpelGrün"
        '
        'ToolStripStatusAmpelGelb
        '
        Me.ToolStripStatusAmpelGelb.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusAmpelGelb.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.ToolStripStatusAmpelGelb.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripStatusAmpelGelb.Image = CType(resources.GetObject("ToolStripStatusAmpelGelb.Image"), System.Drawing.Image)
        Me.ToolStripStatusAmpelGelb.Name = "ToolStripStatusAmpelGelb"
        Me.ToolStripStatusAmpelGelb.Size = New System.Drawing.Size(20, 19)
        Me.ToolStripStatusAmpelGelb.Text = "ToolStripStatusLabel1"
        '
        'ToolStripStatusAmpelRot
        '
        Me.ToolStripStatusAmpelRot.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusAmpelRot.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.ToolStripStatusAmpelRot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripStatusAmpelRot.Image = CType(resources.GetObject("ToolStripStatusAmpelRot.Image"), System.Drawing.Image)
        Me.ToolStripStatusAmpelRot.Name = "ToolStripStatusAmpelRot"
        Me.ToolStripStatusAmpelRot.Size = New System.Drawing.Size(20, 19)
        Me.ToolStripStatusAmpelRot.Text = "ToolStripStatusLabel1"
        '
        'lblToolStripStatusAnmeldestatus
        '
        Me.lblToolStripStatusAnmeldestatus.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblToolStripStatusAnmeldestatus.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblToolStripStatusAnmeldestatus.Name = "lblToolStripStatusAnmeldestatus"
        Me.lblToolStripStatusAnmeldestatus.Size = New System.Drawing.Size(76, 19)
        Me.lblToolStripStatusAnmeldestatus.Text = "Angemeldet"
        '
        'lblToolStripStatusBPversion
        '
        Me.lblToolStripStatusBPversion.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblToolStripStatusBPversion.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblToolStripStatusBPversion.Name = "lblToolStripStatusBPversion"
        Me.lblToolStripStatusBPversion.Size = New System.Drawing.Size(63, 19)
        Me.lblToolStripStatusBPversion.Text = "BPversion"
        '
        'lblToolStripStatusLizenzende
        '
        Me.lblToolStripStatusLizenzende.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblToolStripStatusLizenzende.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.lblToolStripStatusLizenzende.Name = "lblToolStripStatusLizenzende"
        Me.lblToolStripStatusLizenzende.Size = New System.Drawing.Size(61, 19)
        Me.lblToolStripStatusLizenzende.Text = "Lizenz bis"
        '
        'lblStatus_CSIProgrammversion
        '
        Me.lblStatus_CSIProgrammversion.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblStatus_CSIProgrammversion.Name = "lblStatus_CSIProgrammversion"
        Me.lblStatus_CSIProgrammversion.Size = New System.Drawing.Size(172, 19)
        Me.lblStatus_CSIProgrammversion.Text = "Version: 4.0.0.0 vom 30.04.2013"
        '
        'cmdDiag
        '
        Me.cmdDiag.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDiag.Location = New System.Drawing.Point(758, 96)
        Me.cmdDiag.Name = "cmdDiag"
        Me.cmdDiag.Size = New System.Drawing.Size(103, 35)
        Me.cmdDiag.TabIndex = 4
        Me.cmdDiag.Text = "Diagnose"
        Me.cmdDiag.UseVisualStyleBackColor = True
        '
        'Panel
        '
        Me.Panel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel.Controls.Add(Me.CmdExit)
        Me.Panel.Controls.Add(Me.PBCS)
        Me.Panel.Location = New System.Drawing.Point(0, 24)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(884, 70)
        Me.Panel.TabIndex = 7
        '
        'CmdExit
        '
        Me.CmdExit.Image = My.Resources.Resources.Door
        Me.CmdExit.Location = New System.Drawing.Point(12, 6)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(60, 60)
        Me.CmdExit.TabIndex = 10
        Me.CmdExit.UseVisualStyleBackColor = True
        '
        'PBCS
        '
        Me.PBCS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBCS.BackColor = System.Drawing.Color.Transparent
        Me.PBCS.Image = My.Resources.Resources.IxvoTec_Logo80
        Me.PBCS.Location = New System.Drawing.Point(801, 6)
        Me.PBCS.Name = "PBCS"
        Me.PBCS.Size = New System.Drawing.Size(60, 60)
        Me.PBCS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBCS.TabIndex = 9
        Me.PBCS.TabStop = False
        '
        'cmdFillLocalArticles
        '
        Me.cmdFillLocalArticles.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFillLocalArticles.Location = New System.Drawing.Point(12, 132)
        Me.cmdFillLocalArticles.Name = "cmdFillLocalArticles"
        Me.cmdFillLocalArticles.Size = New System.Drawing.Size(363, 100)
        Me.cmdFillLocalArticles.TabIndex = 15
        Me.cmdFillLocalArticles.Text = "lokale Artikeltabelle füllen"
        Me.cmdFillLocalArticles.UseVisualStyleBackColor = True
        '
        'cmdInventur
        '
        Me.cmdInventur.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInventur.Location = New System.Drawing.Point(12, 257)
        Me.cmdInventur.Name = "cmdInventur"
        Me.cmdInventur.Size = New System.Drawing.Size(363, 100)
        Me.cmdInventur.TabIndex = 15
        Me.cmdInventur.Text = "Inventur"
        Me.cmdInventur.UseVisualStyleBackColor = True
        '
        'cmdInventur2BP
        '
        Me.cmdInventur2BP.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInventur2BP.Location = New System.Drawing.Point(12, 376)
        Me.cmdInventur2BP.Name = "cmdInventur2BP"
        Me.cmdInventur2BP.Size = New System.Drawing.Size(363, 86)
        Me.cmdInventur2BP.TabIndex = 16
        Me.cmdInventur2BP.Text = "Inventurdaten an büro+ übergeben"
        Me.cmdInventur2BP.UseVisualStyleBackColor = True
        '
        'cmdViewLocalLager
        '
        Me.cmdViewLocalLager.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewLocalLager.Location = New System.Drawing.Point(550, 376)
        Me.cmdViewLocalLager.Name = "cmdViewLocalLager"
        Me.cmdViewLocalLager.Size = New System.Drawing.Size(289, 40)
        Me.cmdViewLocalLager.TabIndex = 17
        Me.cmdViewLocalLager.Text = "lokale Lagertabelle einsehen"
        Me.cmdViewLocalLager.UseVisualStyleBackColor = True
        '
        'cmdViewLocalArticles
        '
        Me.cmdViewLocalArticles.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewLocalArticles.Location = New System.Drawing.Point(550, 422)
        Me.cmdViewLocalArticles.Name = "cmdViewLocalArticles"
        Me.cmdViewLocalArticles.Size = New System.Drawing.Size(289, 40)
        Me.cmdViewLocalArticles.TabIndex = 18
        Me.cmdViewLocalArticles.Text = "lokale Artikeltabelle einsehen"
        Me.cmdViewLocalArticles.UseVisualStyleBackColor = True
        '
        'lblLoeschen
        '
        Me.lblLoeschen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLoeschen.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoeschen.Location = New System.Drawing.Point(12, 465)
        Me.lblLoeschen.Name = "lblLoeschen"
        Me.lblLoeschen.Size = New System.Drawing.Size(827, 109)
        Me.lblLoeschen.TabIndex = 19
        Me.lblLoeschen.Text = "Alte Daten gefunden"
        '
        'lblWerZaehlt
        '
        Me.lblWerZaehlt.AutoSize = True
        Me.lblWerZaehlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWerZaehlt.Location = New System.Drawing.Point(6, 28)
        Me.lblWerZaehlt.Name = "lblWerZaehlt"
        Me.lblWerZaehlt.Size = New System.Drawing.Size(325, 24)
        Me.lblWerZaehlt.TabIndex = 20
        Me.lblWerZaehlt.Text = "Name der Person, die die Artikel zählt"
        '
        'lblWerErfasst
        '
        Me.lblWerErfasst.AutoSize = True
        Me.lblWerErfasst.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWerErfasst.Location = New System.Drawing.Point(6, 96)
        Me.lblWerErfasst.Name = "lblWerErfasst"
        Me.lblWerErfasst.Size = New System.Drawing.Size(355, 24)
        Me.lblWerErfasst.TabIndex = 20
        Me.lblWerErfasst.Text = "Name der Person, die das Tablet bedient"
        '
        'lblTabletBez
        '
        Me.lblTabletBez.AutoSize = True
        Me.lblTabletBez.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTabletBez.Location = New System.Drawing.Point(6, 182)
        Me.lblTabletBez.Name = "lblTabletBez"
        Me.lblTabletBez.Size = New System.Drawing.Size(173, 24)
        Me.lblTabletBez.TabIndex = 20
        Me.lblTabletBez.Text = "Tabletbezeichnung"
        '
        'txtWerZaehlt
        '
        Me.txtWerZaehlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWerZaehlt.Location = New System.Drawing.Point(6, 55)
        Me.txtWerZaehlt.Name = "txtWerZaehlt"
        Me.txtWerZaehlt.Size = New System.Drawing.Size(369, 29)
        Me.txtWerZaehlt.TabIndex = 20
        '
        'TxtWerErfasst
        '
        Me.TxtWerErfasst.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWerErfasst.Location = New System.Drawing.Point(6, 125)
        Me.TxtWerErfasst.Name = "TxtWerErfasst"
        Me.TxtWerErfasst.Size = New System.Drawing.Size(369, 29)
        Me.TxtWerErfasst.TabIndex = 20
        '
        'TxtTabletBez
        '
        Me.TxtTabletBez.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTabletBez.Location = New System.Drawing.Point(193, 179)
        Me.TxtTabletBez.Name = "TxtTabletBez"
        Me.TxtTabletBez.Size = New System.Drawing.Size(182, 29)
        Me.TxtTabletBez.TabIndex = 20
        '
        'grpBoxZaehler
        '
        Me.grpBoxZaehler.Controls.Add(Me.TxtTabletBez)
        Me.grpBoxZaehler.Controls.Add(Me.lblWerZaehlt)
        Me.grpBoxZaehler.Controls.Add(Me.lblTabletBez)
        Me.grpBoxZaehler.Controls.Add(Me.TxtWerErfasst)
        Me.grpBoxZaehler.Controls.Add(Me.txtWerZaehlt)
        Me.grpBoxZaehler.Controls.Add(Me.lblWerErfasst)
        Me.grpBoxZaehler.Location = New System.Drawing.Point(439, 132)
        Me.grpBoxZaehler.Name = "grpBoxZaehler"
        Me.grpBoxZaehler.Size = New System.Drawing.Size(400, 225)
        Me.grpBoxZaehler.TabIndex = 20
        Me.grpBoxZaehler.TabStop = False
        Me.grpBoxZaehler.Text = "Zählerinformation"
        '
        'FrmHauptForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(884, 612)
        Me.Controls.Add(Me.grpBoxZaehler)
        Me.Controls.Add(Me.lblLoeschen)
        Me.Controls.Add(Me.cmdViewLocalArticles)
        Me.Controls.Add(Me.cmdViewLocalLager)
        Me.Controls.Add(Me.cmdInventur2BP)
        Me.Controls.Add(Me.cmdInventur)
        Me.Controls.Add(Me.cmdFillLocalArticles)
        Me.Controls.Add(Me.cmdDiag)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.Menueleiste)
        Me.Controls.Add(Me.Panel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(900, 650)
        Me.Name = "FrmHauptForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CS Inventur"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Menueleiste.ResumeLayout(False)
        Me.Menueleiste.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.Panel.ResumeLayout(False)
        CType(Me.PBCS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBoxZaehler.ResumeLayout(False)
        Me.grpBoxZaehler.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Menueleiste As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItemBeenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemKonfiguration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemKonfigurationEinstellungen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFragezeichen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAufNeueVersionPrüfen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemChangeLogNeuerungenAnsehen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemHilfedateiAufrufen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFernwartungStarten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemProtokollordnerÖffnen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents lblToolStripStatusAnmeldestatuslabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusAmpelGrün As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusAmpelGelb As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusAmpelRot As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblToolStripStatusAnmeldestatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblToolStripStatusBPversion As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblToolStripStatusLizenzende As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdDiag As System.Windows.Forms.Button
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents ToolStripMenuItemLizenzordnerÖffnen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblStatus_CSIProgrammversion As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PBCS As System.Windows.Forms.PictureBox
    Friend WithEvents ArtikelUndLagerDatenbankordnerÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BilderordnerÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdFillLocalArticles As System.Windows.Forms.Button
    Friend WithEvents cmdInventur As System.Windows.Forms.Button
    Friend WithEvents cmdInventur2BP As System.Windows.Forms.Button
    Friend WithEvents cmdViewLocalLager As System.Windows.Forms.Button
    Friend WithEvents cmdViewLocalArticles As System.Windows.Forms.Button
    Friend WithEvents lblLoeschen As System.Windows.Forms.Label
    Friend WithEvents lblWerZaehlt As System.Windows.Forms.Label
    Friend WithEvents lblTabletBez As System.Windows.Forms.Label
    Friend WithEvents lblWerErfasst As System.Windows.Forms.Label
    Friend WithEvents TxtTabletBez As System.Windows.Forms.TextBox
    Friend WithEvents TxtWerErfasst As System.Windows.Forms.TextBox
    Friend WithEvents txtWerZaehlt As System.Windows.Forms.TextBox
    Friend WithEvents grpBoxZaehler As System.Windows.Forms.GroupBox

End Class
