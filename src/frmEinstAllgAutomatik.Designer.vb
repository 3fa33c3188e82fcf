<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEinstAllgAutomatik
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
		Me.PanelOben = New System.Windows.Forms.Panel()
		Me.LblHeadline = New System.Windows.Forms.Label()
		Me.txtbereitsgescannt = New System.Windows.Forms.TextBox()
		Me.chksavepassword = New System.Windows.Forms.CheckBox()
		Me.chkAutoCheckForOnlineupdate = New System.Windows.Forms.CheckBox()
		Me.lblKlang_OK = New System.Windows.Forms.Label()
		Me.lblKlang_Fehler = New System.Windows.Forms.Label()
		Me.chkNoSuperVisorNeeded = New System.Windows.Forms.CheckBox()
		Me.txtKlang_OK = New System.Windows.Forms.TextBox()
		Me.txtKlang_Fehler = New System.Windows.Forms.TextBox()
		Me.cmdKlang_OK = New System.Windows.Forms.Button()
		Me.cmdKlang_Fehler = New System.Windows.Forms.Button()
		Me.cmdKlang_OK_Play = New System.Windows.Forms.Button()
		Me.cmdKlang_Fehler_Play = New System.Windows.Forms.Button()
		Me.grpBoxLagerinformationen = New System.Windows.Forms.GroupBox()
		Me.chkNoBereitsGescanntInAllenLager = New System.Windows.Forms.CheckBox()
		Me.chkNoBüroPlusMengeInAllenLager = New System.Windows.Forms.CheckBox()
		Me.chkNoBereitsGescanntInDiesemLager = New System.Windows.Forms.CheckBox()
		Me.chkNoBüroPlusMengeInDiesemLager = New System.Windows.Forms.CheckBox()
		Me.chkNoShowPrice = New System.Windows.Forms.CheckBox()
		Me.chkBarcdASArtNR = New System.Windows.Forms.CheckBox()
		Me.grpBoxBereitsGescannt = New System.Windows.Forms.GroupBox()
		Me.RadBereitsGescannt3 = New System.Windows.Forms.RadioButton()
		Me.RadBereitsGescannt2 = New System.Windows.Forms.RadioButton()
		Me.RadBereitsGescannt1 = New System.Windows.Forms.RadioButton()
		Me.PanelOben.SuspendLayout()
		Me.grpBoxLagerinformationen.SuspendLayout()
		Me.grpBoxBereitsGescannt.SuspendLayout()
		Me.SuspendLayout()
		'
		'PanelOben
		'
		Me.PanelOben.BackColor = System.Drawing.Color.SteelBlue
		Me.PanelOben.Controls.Add(Me.LblHeadline)
		Me.PanelOben.Dock = System.Windows.Forms.DockStyle.Top
		Me.PanelOben.Location = New System.Drawing.Point(0, 0)
		Me.PanelOben.Name = "PanelOben"
		Me.PanelOben.Size = New System.Drawing.Size(1121, 41)
		Me.PanelOben.TabIndex = 87
		'
		'LblHeadline
		'
		Me.LblHeadline.AutoSize = True
		Me.LblHeadline.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LblHeadline.ForeColor = System.Drawing.Color.White
		Me.LblHeadline.Location = New System.Drawing.Point(12, 9)
		Me.LblHeadline.Name = "LblHeadline"
		Me.LblHeadline.Size = New System.Drawing.Size(424, 20)
		Me.LblHeadline.TabIndex = 123
		Me.LblHeadline.Text = "Hier sind die Einstellungen für die Automatik zu hinterlegen"
		'
		'txtbereitsgescannt
		'
		Me.txtbereitsgescannt.Location = New System.Drawing.Point(638, 2)
		Me.txtbereitsgescannt.Name = "txtbereitsgescannt"
		Me.txtbereitsgescannt.Size = New System.Drawing.Size(85, 22)
		Me.txtbereitsgescannt.TabIndex = 4
		'
		'chksavepassword
		'
		Me.chksavepassword.AutoSize = True
		Me.chksavepassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chksavepassword.Location = New System.Drawing.Point(12, 43)
		Me.chksavepassword.Name = "chksavepassword"
		Me.chksavepassword.Size = New System.Drawing.Size(382, 24)
		Me.chksavepassword.TabIndex = 122
		Me.chksavepassword.Text = "Anmeldekennwort für büro+ Anmeldung speichern"
		Me.chksavepassword.UseVisualStyleBackColor = True
		'
		'chkAutoCheckForOnlineupdate
		'
		Me.chkAutoCheckForOnlineupdate.AutoSize = True
		Me.chkAutoCheckForOnlineupdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAutoCheckForOnlineupdate.Location = New System.Drawing.Point(12, 69)
		Me.chkAutoCheckForOnlineupdate.Name = "chkAutoCheckForOnlineupdate"
		Me.chkAutoCheckForOnlineupdate.Size = New System.Drawing.Size(312, 24)
		Me.chkAutoCheckForOnlineupdate.TabIndex = 122
		Me.chkAutoCheckForOnlineupdate.Text = "Beim Starten auf Online Updates prüfen"
		Me.chkAutoCheckForOnlineupdate.UseVisualStyleBackColor = True
		'
		'lblKlang_OK
		'
		Me.lblKlang_OK.AutoSize = True
		Me.lblKlang_OK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblKlang_OK.Location = New System.Drawing.Point(31, 102)
		Me.lblKlang_OK.Name = "lblKlang_OK"
		Me.lblKlang_OK.Size = New System.Drawing.Size(172, 20)
		Me.lblKlang_OK.TabIndex = 123
		Me.lblKlang_OK.Text = "Klang bei OK abspielen"
		'
		'lblKlang_Fehler
		'
		Me.lblKlang_Fehler.AutoSize = True
		Me.lblKlang_Fehler.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblKlang_Fehler.Location = New System.Drawing.Point(8, 134)
		Me.lblKlang_Fehler.Name = "lblKlang_Fehler"
		Me.lblKlang_Fehler.Size = New System.Drawing.Size(195, 20)
		Me.lblKlang_Fehler.TabIndex = 123
		Me.lblKlang_Fehler.Text = "Klang bei Fehler abspielen"
		'
		'chkNoSuperVisorNeeded
		'
		Me.chkNoSuperVisorNeeded.AutoSize = True
		Me.chkNoSuperVisorNeeded.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNoSuperVisorNeeded.Location = New System.Drawing.Point(12, 174)
		Me.chkNoSuperVisorNeeded.Name = "chkNoSuperVisorNeeded"
		Me.chkNoSuperVisorNeeded.Size = New System.Drawing.Size(633, 24)
		Me.chkNoSuperVisorNeeded.TabIndex = 122
		Me.chkNoSuperVisorNeeded.Text = "Konfigurationseinstellungen dürfen auch ohne Supervisor Account aufgerufen werden" &
	""
		Me.chkNoSuperVisorNeeded.UseVisualStyleBackColor = True
		'
		'txtKlang_OK
		'
		Me.txtKlang_OK.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKlang_OK.Location = New System.Drawing.Point(209, 99)
		Me.txtKlang_OK.Name = "txtKlang_OK"
		Me.txtKlang_OK.Size = New System.Drawing.Size(457, 26)
		Me.txtKlang_OK.TabIndex = 124
		'
		'txtKlang_Fehler
		'
		Me.txtKlang_Fehler.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtKlang_Fehler.Location = New System.Drawing.Point(209, 131)
		Me.txtKlang_Fehler.Name = "txtKlang_Fehler"
		Me.txtKlang_Fehler.Size = New System.Drawing.Size(457, 26)
		Me.txtKlang_Fehler.TabIndex = 124
		'
		'cmdKlang_OK
		'
		Me.cmdKlang_OK.Location = New System.Drawing.Point(672, 98)
		Me.cmdKlang_OK.Name = "cmdKlang_OK"
		Me.cmdKlang_OK.Size = New System.Drawing.Size(26, 26)
		Me.cmdKlang_OK.TabIndex = 125
		Me.cmdKlang_OK.Text = "..."
		Me.cmdKlang_OK.UseVisualStyleBackColor = True
		'
		'cmdKlang_Fehler
		'
		Me.cmdKlang_Fehler.Location = New System.Drawing.Point(672, 130)
		Me.cmdKlang_Fehler.Name = "cmdKlang_Fehler"
		Me.cmdKlang_Fehler.Size = New System.Drawing.Size(26, 26)
		Me.cmdKlang_Fehler.TabIndex = 125
		Me.cmdKlang_Fehler.Text = "..."
		Me.cmdKlang_Fehler.UseVisualStyleBackColor = True
		'
		'cmdKlang_OK_Play
		'
		Me.cmdKlang_OK_Play.Image = Global.IxvoTec.My.Resources.Resources.sound
		Me.cmdKlang_OK_Play.Location = New System.Drawing.Point(704, 99)
		Me.cmdKlang_OK_Play.Name = "cmdKlang_OK_Play"
		Me.cmdKlang_OK_Play.Size = New System.Drawing.Size(26, 26)
		Me.cmdKlang_OK_Play.TabIndex = 125
		Me.cmdKlang_OK_Play.Text = "..."
		Me.cmdKlang_OK_Play.UseVisualStyleBackColor = True
		'
		'cmdKlang_Fehler_Play
		'
		Me.cmdKlang_Fehler_Play.Image = Global.IxvoTec.My.Resources.Resources.sound
		Me.cmdKlang_Fehler_Play.Location = New System.Drawing.Point(704, 131)
		Me.cmdKlang_Fehler_Play.Name = "cmdKlang_Fehler_Play"
		Me.cmdKlang_Fehler_Play.Size = New System.Drawing.Size(26, 26)
		Me.cmdKlang_Fehler_Play.TabIndex = 125
		Me.cmdKlang_Fehler_Play.Text = "..."
		Me.cmdKlang_Fehler_Play.UseVisualStyleBackColor = True
		'
		'grpBoxLagerinformationen
		'
		Me.grpBoxLagerinformationen.Controls.Add(Me.chkNoBereitsGescanntInAllenLager)
		Me.grpBoxLagerinformationen.Controls.Add(Me.chkNoBüroPlusMengeInAllenLager)
		Me.grpBoxLagerinformationen.Controls.Add(Me.chkNoBereitsGescanntInDiesemLager)
		Me.grpBoxLagerinformationen.Controls.Add(Me.chkNoBüroPlusMengeInDiesemLager)
		Me.grpBoxLagerinformationen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grpBoxLagerinformationen.Location = New System.Drawing.Point(12, 217)
		Me.grpBoxLagerinformationen.Name = "grpBoxLagerinformationen"
		Me.grpBoxLagerinformationen.Size = New System.Drawing.Size(723, 91)
		Me.grpBoxLagerinformationen.TabIndex = 126
		Me.grpBoxLagerinformationen.TabStop = False
		Me.grpBoxLagerinformationen.Text = "Lagerinformationen darstellen?"
		'
		'chkNoBereitsGescanntInAllenLager
		'
		Me.chkNoBereitsGescanntInAllenLager.AutoSize = True
		Me.chkNoBereitsGescanntInAllenLager.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNoBereitsGescanntInAllenLager.Location = New System.Drawing.Point(313, 52)
		Me.chkNoBereitsGescanntInAllenLager.Name = "chkNoBereitsGescanntInAllenLager"
		Me.chkNoBereitsGescanntInAllenLager.Size = New System.Drawing.Size(297, 20)
		Me.chkNoBereitsGescanntInAllenLager.TabIndex = 0
		Me.chkNoBereitsGescanntInAllenLager.Text = "bereits gescannt in allen Lager nicht anzeigen"
		Me.chkNoBereitsGescanntInAllenLager.UseVisualStyleBackColor = True
		'
		'chkNoBüroPlusMengeInAllenLager
		'
		Me.chkNoBüroPlusMengeInAllenLager.AutoSize = True
		Me.chkNoBüroPlusMengeInAllenLager.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNoBüroPlusMengeInAllenLager.Location = New System.Drawing.Point(13, 52)
		Me.chkNoBüroPlusMengeInAllenLager.Name = "chkNoBüroPlusMengeInAllenLager"
		Me.chkNoBüroPlusMengeInAllenLager.Size = New System.Drawing.Size(278, 20)
		Me.chkNoBüroPlusMengeInAllenLager.TabIndex = 0
		Me.chkNoBüroPlusMengeInAllenLager.Text = "Büro+ Menge in allen Lager nicht anzeigen"
		Me.chkNoBüroPlusMengeInAllenLager.UseVisualStyleBackColor = True
		'
		'chkNoBereitsGescanntInDiesemLager
		'
		Me.chkNoBereitsGescanntInDiesemLager.AutoSize = True
		Me.chkNoBereitsGescanntInDiesemLager.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNoBereitsGescanntInDiesemLager.Location = New System.Drawing.Point(313, 26)
		Me.chkNoBereitsGescanntInDiesemLager.Name = "chkNoBereitsGescanntInDiesemLager"
		Me.chkNoBereitsGescanntInDiesemLager.Size = New System.Drawing.Size(313, 20)
		Me.chkNoBereitsGescanntInDiesemLager.TabIndex = 0
		Me.chkNoBereitsGescanntInDiesemLager.Text = "bereits gescannt in diesem Lager nicht anzeigen"
		Me.chkNoBereitsGescanntInDiesemLager.UseVisualStyleBackColor = True
		'
		'chkNoBüroPlusMengeInDiesemLager
		'
		Me.chkNoBüroPlusMengeInDiesemLager.AutoSize = True
		Me.chkNoBüroPlusMengeInDiesemLager.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNoBüroPlusMengeInDiesemLager.Location = New System.Drawing.Point(13, 26)
		Me.chkNoBüroPlusMengeInDiesemLager.Name = "chkNoBüroPlusMengeInDiesemLager"
		Me.chkNoBüroPlusMengeInDiesemLager.Size = New System.Drawing.Size(294, 20)
		Me.chkNoBüroPlusMengeInDiesemLager.TabIndex = 0
		Me.chkNoBüroPlusMengeInDiesemLager.Text = "Büro+ Menge in diesem Lager nicht anzeigen"
		Me.chkNoBüroPlusMengeInDiesemLager.UseVisualStyleBackColor = True
		'
		'chkNoShowPrice
		'
		Me.chkNoShowPrice.AutoSize = True
		Me.chkNoShowPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNoShowPrice.Location = New System.Drawing.Point(12, 314)
		Me.chkNoShowPrice.Name = "chkNoShowPrice"
		Me.chkNoShowPrice.Size = New System.Drawing.Size(293, 20)
		Me.chkNoShowPrice.TabIndex = 0
		Me.chkNoShowPrice.Text = "Preis des Artikels beim Erfassen nicht zeigen"
		Me.chkNoShowPrice.UseVisualStyleBackColor = True
		'
		'chkBarcdASArtNR
		'
		Me.chkBarcdASArtNR.AutoSize = True
		Me.chkBarcdASArtNR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBarcdASArtNR.Location = New System.Drawing.Point(12, 340)
		Me.chkBarcdASArtNR.Name = "chkBarcdASArtNR"
		Me.chkBarcdASArtNR.Size = New System.Drawing.Size(542, 20)
		Me.chkBarcdASArtNR.TabIndex = 0
		Me.chkBarcdASArtNR.Text = "Barcode auch im Feld ""Artikelnummer"" suchen, falls er als Barcode nicht gefunden w" &
	"ird."
		Me.chkBarcdASArtNR.UseVisualStyleBackColor = True
		'
		'grpBoxBereitsGescannt
		'
		Me.grpBoxBereitsGescannt.Controls.Add(Me.txtbereitsgescannt)
		Me.grpBoxBereitsGescannt.Controls.Add(Me.RadBereitsGescannt3)
		Me.grpBoxBereitsGescannt.Controls.Add(Me.RadBereitsGescannt2)
		Me.grpBoxBereitsGescannt.Controls.Add(Me.RadBereitsGescannt1)
		Me.grpBoxBereitsGescannt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grpBoxBereitsGescannt.Location = New System.Drawing.Point(12, 366)
		Me.grpBoxBereitsGescannt.Name = "grpBoxBereitsGescannt"
		Me.grpBoxBereitsGescannt.Size = New System.Drawing.Size(723, 133)
		Me.grpBoxBereitsGescannt.TabIndex = 127
		Me.grpBoxBereitsGescannt.TabStop = False
		Me.grpBoxBereitsGescannt.Text = "Verhalten, wenn ein Artikel bereits gescannt wurde"
		'
		'RadBereitsGescannt3
		'
		Me.RadBereitsGescannt3.Location = New System.Drawing.Point(13, 80)
		Me.RadBereitsGescannt3.Name = "RadBereitsGescannt3"
		Me.RadBereitsGescannt3.Size = New System.Drawing.Size(705, 47)
		Me.RadBereitsGescannt3.TabIndex = 0
		Me.RadBereitsGescannt3.TabStop = True
		Me.RadBereitsGescannt3.Tag = "indirekt"
		Me.RadBereitsGescannt3.Text = "Meldung bringen, dass der Artikel bereits gescannt wurde - es kann abgebrochen wer" &
	"den oder der Artikel wird zusätzlich erfasst"
		Me.RadBereitsGescannt3.UseVisualStyleBackColor = True
		'
		'RadBereitsGescannt2
		'
		Me.RadBereitsGescannt2.AutoSize = True
		Me.RadBereitsGescannt2.Location = New System.Drawing.Point(13, 54)
		Me.RadBereitsGescannt2.Name = "RadBereitsGescannt2"
		Me.RadBereitsGescannt2.Size = New System.Drawing.Size(613, 20)
		Me.RadBereitsGescannt2.TabIndex = 0
		Me.RadBereitsGescannt2.TabStop = True
		Me.RadBereitsGescannt2.Tag = "indirekt"
		Me.RadBereitsGescannt2.Text = "Meldung bringen, dass der Artikel bereits gescannt wurde - erneutes Scannen ist ni" &
	"cht mehr möglich"
		Me.RadBereitsGescannt2.UseVisualStyleBackColor = True
		'
		'RadBereitsGescannt1
		'
		Me.RadBereitsGescannt1.AutoSize = True
		Me.RadBereitsGescannt1.Location = New System.Drawing.Point(13, 28)
		Me.RadBereitsGescannt1.Name = "RadBereitsGescannt1"
		Me.RadBereitsGescannt1.Size = New System.Drawing.Size(705, 20)
		Me.RadBereitsGescannt1.TabIndex = 0
		Me.RadBereitsGescannt1.TabStop = True
		Me.RadBereitsGescannt1.Tag = "indirekt"
		Me.RadBereitsGescannt1.Text = "nichts beachten - den neuen Artikel als weiteren Datenbankeintrag mit der gescann" &
	"ten Menge speichern (Standard)"
		Me.RadBereitsGescannt1.UseVisualStyleBackColor = True
		'
		'FrmEinstAllgAutomatik
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.LightSteelBlue
		Me.ClientSize = New System.Drawing.Size(1121, 511)
		Me.Controls.Add(Me.grpBoxBereitsGescannt)
		Me.Controls.Add(Me.chkBarcdASArtNR)
		Me.Controls.Add(Me.chkNoShowPrice)
		Me.Controls.Add(Me.grpBoxLagerinformationen)
		Me.Controls.Add(Me.cmdKlang_Fehler)
		Me.Controls.Add(Me.cmdKlang_Fehler_Play)
		Me.Controls.Add(Me.cmdKlang_OK_Play)
		Me.Controls.Add(Me.cmdKlang_OK)
		Me.Controls.Add(Me.txtKlang_Fehler)
		Me.Controls.Add(Me.txtKlang_OK)
		Me.Controls.Add(Me.lblKlang_Fehler)
		Me.Controls.Add(Me.lblKlang_OK)
		Me.Controls.Add(Me.chkAutoCheckForOnlineupdate)
		Me.Controls.Add(Me.chkNoSuperVisorNeeded)
		Me.Controls.Add(Me.chksavepassword)
		Me.Controls.Add(Me.PanelOben)
		Me.Name = "FrmEinstAllgAutomatik"
		Me.Text = "frmEinstAllgAutomatik"
		Me.PanelOben.ResumeLayout(False)
		Me.PanelOben.PerformLayout()
		Me.grpBoxLagerinformationen.ResumeLayout(False)
		Me.grpBoxLagerinformationen.PerformLayout()
		Me.grpBoxBereitsGescannt.ResumeLayout(False)
		Me.grpBoxBereitsGescannt.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents PanelOben As Panel
    Friend WithEvents txtbereitsgescannt As TextBox
    Friend WithEvents LblHeadline As Label
    Friend WithEvents chksavepassword As CheckBox
    Friend WithEvents chkAutoCheckForOnlineupdate As CheckBox
    Friend WithEvents lblKlang_OK As Label
    Friend WithEvents lblKlang_Fehler As Label
    Friend WithEvents chkNoSuperVisorNeeded As System.Windows.Forms.CheckBox
    Friend WithEvents txtKlang_OK As System.Windows.Forms.TextBox
    Friend WithEvents txtKlang_Fehler As System.Windows.Forms.TextBox
    Friend WithEvents cmdKlang_OK As System.Windows.Forms.Button
    Friend WithEvents cmdKlang_Fehler As System.Windows.Forms.Button
    Friend WithEvents cmdKlang_OK_Play As System.Windows.Forms.Button
    Friend WithEvents cmdKlang_Fehler_Play As System.Windows.Forms.Button
	Friend WithEvents grpBoxLagerinformationen As GroupBox
	Friend WithEvents chkNoBereitsGescanntInAllenLager As CheckBox
	Friend WithEvents chkNoBüroPlusMengeInAllenLager As CheckBox
	Friend WithEvents chkNoBereitsGescanntInDiesemLager As CheckBox
	Friend WithEvents chkNoBüroPlusMengeInDiesemLager As CheckBox
	Friend WithEvents chkNoShowPrice As CheckBox
	Friend WithEvents chkBarcdASArtNR As CheckBox
	Friend WithEvents grpBoxBereitsGescannt As GroupBox
	Friend WithEvents RadBereitsGescannt3 As RadioButton
	Friend WithEvents RadBereitsGescannt2 As RadioButton
	Friend WithEvents RadBereitsGescannt1 As RadioButton
End Class
