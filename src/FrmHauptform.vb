' Main window of an inventory program, which shows one working form at a time embedded in its
' client area. On load it restores its size and position, the tablet name and the two person names
' from the program parameters that the confirmed exit path saves. It also shows the licence state
' and can run a silent update check. The shared AnzeigeFormular variable holds whichever child
' form is open, and MenueDarstellung, ShowButtons and ResizeFormular hide the menus and buttons
' and fit that child in the space around them. BPAnmeldung decides which controls exist for the
' user at all, and every normal close request is cancelled so the program ends only through the
' Beenden menu.
Imports IxvoTec.IxvoTec
Imports PureComponents.ActionSet
Imports System.Security.Principal
Imports System.IO
Public Class FrmHauptForm
    ''' <summary>
    ''' Every close request that raises FormClosing is cancelled, so the window stays open when the
    ''' user presses X; leaving the program goes through ToolStripMenuItemBeenden_Click, which saves
    ''' state and then calls Programm_beenden.
    ''' </summary>
    Private Sub FrmHauptForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = True
    End Sub

        Private Sub FrmHauptForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


            ' Window geometry comes back from the values that Beenden writes on a confirmed exit.
            ' Height is set before Top/Left and Width after them, so keep this order if the
            ' restore behaviour must stay the same.
            ' Mono centres a CenterScreen form after Load, Windows before it: the stored place is kept.
            Me.StartPosition = FormStartPosition.Manual
            Me.Height = CInt(FBGetProgrammParameter("frmHauptform_height", FBProgramParameterType.INTEGER, "APPPARAMETER", Nothing))
            Me.Top = CInt(FBGetProgrammParameter("frmHauptform_top", FBProgramParameterType.INTEGER, "APPPARAMETER", Nothing))
            Me.Left = CInt(FBGetProgrammParameter("frmHauptform_left", FBProgramParameterType.INTEGER, "APPPARAMETER", Nothing))
            Me.Width = CInt(FBGetProgrammParameter("frmHauptform_width", FBProgramParameterType.INTEGER, "APPPARAMETER", Nothing))

            ' Clamp values that are too small or off screen, for example a stored height of 150
            ' becomes 200 and a stored left of -8 becomes 0, so a missing or damaged parameter
            ' cannot give an invisible or unreachable window.
            If Me.Height < 200 Then Me.Height = 200
            If Me.Width < 400 Then Me.Width = 400
            If Me.Left < 0 Then Me.Left = 0
            If Me.Top < 0 Then Me.Top = 0
            ' Mono does not apply MinimumSize when Height/Width are set in code, Windows does.
            Me.Size = New Size(Math.Max(Me.Width, Me.MinimumSize.Width), Math.Max(Me.Height, Me.MinimumSize.Height))

            ' The diagnostics button is only for running inside the IDE; in a normal run it is
            ' hidden from the start.
            If IsIde() = False Then
                cmdDiag.Visible = False
            End If
        ' Fill the licence and version labels in the status strip before the window is brought to
        ' the front.
        Statusbar_Eintragen()
            Me.BringToFront()

            ' Prüfen auf vorliegende Updates
            If CBool(FBGetProgrammParameter("AutoCheckForOnlineupdate", FBProgramParameterType.BOOLEAN, "APPPARAMETER", Nothing)) Then

                ' The update check is set up through the shared Updatecheck settings and then run
                ' by FrmCheckforUpdates, which reads them; all settings must be assigned before
                ' the dialog is created.
                Updatecheck.CheckforFull = True
                Updatecheck.URL_PHP_BETA = ""
                Updatecheck.URL_PHP_FULL = "https://www.updates.example/Dateien/V5/IxvoTec/IxvoTecVersion.php"
                Updatecheck.CurrentFullVersion = InterneProgrammVersionNummerKurz
                Updatecheck.ChangeURLPath = "https://www.updates.example/Dateien/V5/IxvoTec/IxvoTecChange.txt"

                Updatecheck.CheckforBeta = False
                ' First pass is silent, so the user sees nothing unless the dialog returns Yes; in
                ' that case the same dialog is shown a second time with Silent off so the user
                ' sees the full result.
                Updatecheck.Silent = True

                Dim frmUpdate As New FrmCheckforUpdates
                If frmUpdate.ShowDialog = Windows.Forms.DialogResult.Yes Then

                    Updatecheck.CheckforBeta = False
                    Updatecheck.CheckforFull = True
                    Updatecheck.Silent = False

                    frmUpdate.ShowDialog()
                End If
            End If

            ' Restore the three names that CmdInventur_Click and the exit path store under the
            ' same keys, so the last tablet and people are filled in again.
            TxtTabletBez.Text = CStr(FBGetProgrammParameter("TABLETBEZ", FBProgramParameterType.STRING, "APPPARAMETER", Nothing))
            TxtWerErfasst.Text = CStr(FBGetProgrammParameter("WERERFASST", FBProgramParameterType.STRING, "APPPARAMETER", Nothing))
            txtWerZaehlt.Text = CStr(FBGetProgrammParameter("WERZAEHLT", FBProgramParameterType.STRING, "APPPARAMETER", Nothing))


        End Sub

    Public Sub Statusbar_Eintragen()

        ' Full licence: show its end date. Demo or no licence: show that state and always colour
        ' the label pink.
        If CSILizenz.IST_DEMOVERSION = False Then

            lblToolStripStatusLizenzende.Text = "Lizenz bis: " & Trim(CSILizenz.LizenzEndeDatum.ToShortDateString)

            Try
                ' The absolute day difference makes the warning cover both sides of the end date,
                ' for example 5 days before or 5 days after gives 5 and turns pink, while 20 days
                ' after gives 20 and leaves the colour unchanged.
                If Math.Abs(DateDiff(DateInterval.Day, CSILizenz.LizenzEndeDatum, Now)) < 10 Then
                    lblToolStripStatusLizenzende.BackColor = Color.Pink
                End If
            Catch ex As Exception

            End Try

        Else

            ' IxvoTec.Lizenz decides between no licence at all and a demo licence; only the demo
            ' case has an end date to show.
            If IxvoTec.Lizenz = False Then

                lblToolStripStatusLizenzende.Text = "Keine Lizenz gefunden"

            Else

                lblToolStripStatusLizenzende.Text = "DEMO-Lizenz bis: " & Trim(CSILizenz.LizenzEndeDatum.ToShortDateString)

            End If

            lblToolStripStatusLizenzende.BackColor = Color.Pink

        End If
        ' The program version label is set in every case, whatever the licence state.
        lblStatus_CSIProgrammversion.Text = GetProgrammversion(False)

    End Sub

    Private Sub FrmHauptform_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Every resize refits the embedded child form, so it always fills the area between menu
        ' and status bar.
        ResizeFormular()
    End Sub

    ''' <summary>
    ''' Fits the embedded child form (AnzeigeFormular) to the window, between the menu bar and the
    ''' status bar.
    ''' Errors are swallowed, so a closed or disposed child form does no harm here.
    ''' </summary>
    Sub ResizeFormular()
        Try
            If IsNothing(AnzeigeFormular) = False Then

                AnzeigeFormular.Left = 0
                AnzeigeFormular.Top = Me.Menueleiste.Height
                ' The child gets the client height minus both bars, for example a client height of
                ' 600 with a 24 pixel menu and a 22 pixel status strip gives 554.
                AnzeigeFormular.Height = Me.ClientSize.Height - Menueleiste.Height - StatusStrip.Height
                AnzeigeFormular.Width = Me.Width
                AnzeigeFormular.Refresh()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' With BPAnmeldung and wirdDargestellt both true every entry is enabled; in every other case
    ''' menus and buttons simply follow wirdDargestellt, so passing False hides them while a child
    ''' form is open.
    ''' </summary>
    Sub MenueDarstellung(ByVal wirdDargestellt As Boolean)
        If BPAnmeldung = True And wirdDargestellt = True Then
            Me.ToolStripMenuItemKonfiguration.Enabled = True
            Me.ToolStripMenuItemBeenden.Enabled = True

            Me.ToolStripMenuItemInfo.Enabled = True
            Me.ToolStripMenuItemAufNeueVersionPrüfen.Enabled = True
            Me.ToolStripMenuItemChangeLogNeuerungenAnsehen.Enabled = True

            cmdViewLocalArticles.Visible = True
            cmdViewLocalLager.Visible = True
            grpBoxZaehler.Visible = True
            ' The delete hint is shown only when FrmHauptform_Shown put a real message into
            ' lblLoeschen; it clears the text when nothing is old, so Len is 0 and the label stays
            ' hidden.
            If Len(lblLoeschen.Text) > 10 Then
                lblLoeschen.Visible = True
            Else
                lblLoeschen.Visible = False
            End If

        Else
            Me.ToolStripMenuItemKonfiguration.Enabled = wirdDargestellt
            Me.ToolStripMenuItemBeenden.Enabled = wirdDargestellt
            Me.ToolStripMenuItemInfo.Enabled = wirdDargestellt
            Me.ToolStripMenuItemAufNeueVersionPrüfen.Enabled = wirdDargestellt
            Me.ToolStripMenuItemChangeLogNeuerungenAnsehen.Enabled = wirdDargestellt

            cmdViewLocalArticles.Visible = wirdDargestellt
            cmdViewLocalLager.Visible = wirdDargestellt
            grpBoxZaehler.Visible = wirdDargestellt
            lblLoeschen.Visible = False
            If Len(lblLoeschen.Text) > 10 Then
                lblLoeschen.Visible = wirdDargestellt
            Else
                lblLoeschen.Visible = False
            End If

        End If

    End Sub

    Private Sub FrmHauptform_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' With the büro+ login the menu bar holds Beenden and the data buttons are offered;
        ' without it the menu is hidden and CmdExit is the only way to end the program, and the
        ' büro+ status and traffic light fields are hidden as well.
        If BPAnmeldung Then
            Menueleiste.Visible = True
            CmdExit.Visible = False
            Panel.Visible = True
            cmdFillLocalArticles.Visible = True
            cmdInventur2BP.Visible = True
        Else
            Menueleiste.Visible = False
            CmdExit.Visible = True
            Panel.Visible = True
            cmdFillLocalArticles.Visible = False
            cmdInventur2BP.Visible = False

            lblToolStripStatusAnmeldestatus.Visible = False
            lblToolStripStatusAnmeldestatuslabel.Visible = False
            lblToolStripStatusBPversion.Visible = False
            ToolStripStatusAmpelGelb.Visible = False
            ToolStripStatusAmpelGrün.Visible = False
            ToolStripStatusAmpelRot.Visible = False
        End If

        ' Count inventory rows whose change time is more than 6 months away from today; the
        ' absolute value counts dates in either direction.
        Dim cnt As Long = FBGetLongVALUE("select count (*) as anz from csiinventur where  abs(datediff (month, current_date, csiinventur.changetime))>6;", Nothing)

        ' Reset the label first so that MenueDarstellung later sees an empty text and keeps it
        ' hidden when no old rows exist.
        lblLoeschen.Visible = False
        lblLoeschen.Text = ""

        If cnt > 0 Then
            Meldung = "Es wurden: " & cnt.ToString & " Einträge in der aktuellen Inventurdatenbank gefunden, die älter als 6 Monate sind." & vbCrLf
            Meldung = Meldung & "Wenn Sie mit einem neuen Jahr die Inventur starten möchten, dann müssen Sie zunächst die alten Daten löschen."
            ' Only the büro+ mode can delete the old rows, so the hint names the right way for
            ' each mode.
            If BPAnmeldung Then
                Meldung = Meldung & vbCrLf & "Das Löschen funktioniert bei 'Inventurdaten an büro+ übergeben'"
            Else
                Meldung = Meldung & vbCrLf & "Das Löschen funktioniert nur, wenn Sie mit der büro+ Anmeldung gestartet haben."
            End If

            lblLoeschen.Text = Meldung
            lblLoeschen.Visible = True

        End If

        ' The login form is only hidden once the main window is visible.
        FrmLogin.Hide()
    End Sub

    Private Sub MenuItemKonfigurationEinstellungen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemKonfigurationEinstellungen.Click
        ' The settings form is not embedded like the others: it opens as its own sizable window
        ' over the main window's place, and the main window is hidden while it is open.
        If FormIsLoaded("frmAbgleich") Then
            AnzeigeFormular.Close()
        End If
        AnzeigeFormular = New FrmEinstAllgemein
        AnzeigeFormular.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        AnzeigeFormular.Show()
        AnzeigeFormular.Left = Me.Left
        AnzeigeFormular.Width = Me.Width
        AnzeigeFormular.Top = Me.Top
        AnzeigeFormular.Height = Me.Height

        Me.Visible = False
    End Sub

    Private Sub ToolStripMenuItemBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemBeenden.Click
        ' Set when this click only closed an open sub form; in that case the click returns to the
        ' main view and does not ask to end the program.
        Dim Activeformexisted As Boolean = False

        If FormIsLoaded("frmEinstAllgemein") Then

            AnzeigeFormular.Close()
            Activeformexisted = True

        End If


        If FormIsLoaded("frmAbgleich") Then
            Activeformexisted = True
            ' Menus and buttons are shown again before the child is closed, so the main view is
            ' complete once it disappears.
            MenueDarstellung(True)
            AnzeigeFormular.Close()
        End If

        If FormIsLoaded("frmVoraussetzungenPrüfen") Then
            Activeformexisted = True
            AnzeigeFormular.Close()
        End If


        If Activeformexisted = False Then
            ' An open inventory form is closed through its own exit button, so its own closing
            ' steps run; the program is not ended by this click.
            If FormIsLoaded("frmInventur") Then
                DirectCast(AnzeigeFormular, FrmInventur).CmdExit.PerformClick()
                Exit Sub
            End If


            ' Button2 makes No the default, so pressing Enter does not end the program; any answer
            ' other than No goes on with the shutdown.
            If Not MessageBox.Show("Soll das Programm beendet werden ?", "BEENDEN ?", _
                                      MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then


                ' The büro+ COM object is only released in büro+ mode, and errors are ignored so
                ' the shutdown always goes on.
                If BPAnmeldung Then
                    Try
                        BPAPP_ComObject_loeschen(True)
                    Catch ex As Exception
                    End Try

                End If


                Try
                    If IsNothing(AnzeigeFormular) = False Then AnzeigeFormular.Close()
                Catch ex As Exception
                End Try

                ' Geometry and names are written here so that FrmHauptForm_Load can restore them
                ' at the next start; they are saved only on this confirmed exit path.
                FBSetProgrammParameter("frmHauptform_left", FBProgramParameterType.INTEGER, Me.Left, "APPPARAMETER", Nothing)
                FBSetProgrammParameter("frmHauptform_top", FBProgramParameterType.INTEGER, Me.Top, "APPPARAMETER", Nothing)
                FBSetProgrammParameter("frmHauptform_height", FBProgramParameterType.INTEGER, Me.Height, "APPPARAMETER", Nothing)
                FBSetProgrammParameter("frmHauptform_width", FBProgramParameterType.INTEGER, Me.Width, "APPPARAMETER", Nothing)

                FBSetProgrammParameter("TABLETBEZ", FBProgramParameterType.STRING, TxtTabletBez.Text, "APPPARAMETER", Nothing)
                FBSetProgrammParameter("WERERFASST", FBProgramParameterType.STRING, TxtWerErfasst.Text, "APPPARAMETER", Nothing)
                FBSetProgrammParameter("WERZAEHLT", FBProgramParameterType.STRING, txtWerZaehlt.Text, "APPPARAMETER", Nothing)

                ' Protokoll is closed after the last values are saved and before the program ends;
                ' an error here does not stop the shutdown.
                Try
                    Protokoll.Close()
                Catch ex As Exception
                End Try


                Programm_beenden()
                FrmSplashScreen.Close()
            End If
            Exit Sub
        End If

    End Sub

    Private Sub ToolStripMenuItemHilfedateiAufrufen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemHilfedateiAufrufen.Click
        ' The manual is expected next to the program as a PDF; a missing file is logged through
        ' Protokoll and reported to the user instead of being started.
        Dim dateiname As String = Application.StartupPath & "\IxvoTec Anleitung.pdf"

        If Not IO.File.Exists(dateiname) Then
            Meldung = "Kann Hilfedatei: " & dateiname & " nicht finden."
            Protokoll.WriteEntryProcedure(Meldung, 999)
            MsgBox(Meldung)
            Exit Sub
        End If

        Try
            ' Starting the PDF by its file name hands it to the shell, which opens it with the
            ' associated viewer; errors from that are ignored.
            System.Diagnostics.Process.Start(dateiname)
        Catch ex As Exception

        End Try


    End Sub

    Private Sub FernwartungStartenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFernwartungStarten.Click
        ' Remote support is started through the FrmDownload default instance.
        FrmDownload.Fernwartung_starten()
    End Sub

    Private Sub ToolStripMenuItemAufNeueVersionPrüfen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAufNeueVersionPrüfen.Click
        Updatecheck.CheckforBeta = False
        Updatecheck.CheckforFull = True
        Updatecheck.URL_PHP_BETA = ""
        Updatecheck.URL_PHP_FULL = "https://www.updates.example/Dateien/V5/IxvoTec/IxvoTecVersion.php"
        ' Inside the IDE a fixed version value replaces the built version number for the
        ' comparison; the check is not silent, so the user always sees the result.
        If IsIde() = True Then
            Updatecheck.CurrentFullVersion = 1000
        Else
            Updatecheck.CurrentFullVersion = InterneProgrammVersionNummerKurz
        End If

        Updatecheck.ChangeURLPath = "https://www.updates.example/Dateien/V5/IxvoTec/IxvoTecChange.txt"

        Updatecheck.Silent = False
        Dim frmUpdateCheck As New FrmCheckforUpdates
        frmUpdateCheck.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItemProtokollordnerÖffnen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemProtokollordnerÖffnen.Click
        Protokollordneröffnen()
    End Sub

    Private Sub ToolStripMenuItemChangeLogNeuerungenAnsehen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemChangeLogNeuerungenAnsehen.Click

        ' The change log is read from the same address that the update check uses as
        ' ChangeURLPath.
        Dim FRM As New FrmChangelog("https://www.updates.example/Dateien/V5/IxvoTec/IxvoTecChange.txt")

        FRM.ShowDialog()

    End Sub

    Private Sub ToolStripMenuItemInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemInfo.Click
        FrmInfo.Show()
    End Sub

    Private Sub CmdDiag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiag.Click
        ' The diagnostics button only hides itself when clicked.
        cmdDiag.Visible = False
    End Sub

    Private Sub CmdFillLocalArticles_Click(sender As Object, e As EventArgs) Handles cmdFillLocalArticles.Click
        ' An open settings form is closed first, so that AnzeigeFormular can be reused for the new
        ' child.
        If FormIsLoaded("frmEinstAllgemein") Then
            AnzeigeFormular.Close()
        End If


        If FormIsLoaded("frmFillarticles") = False Then

            ' In büro+ mode the field list must pass BPFelder_Plausibelprüfung; a non-empty result
            ' blocks the form and the user is sent to the büro+ field settings.
            If BPAnmeldung Then
                Meldung = BPFelder_Plausibelprüfung()
                If Meldung <> "" Then
                    MessageBox.Show("Die interne Feldliste der Büro+ Felder ist unvollständig - das Formular kann nicht " _
                    & "geöffnet werden." & vbCrLf & "Konfiguration --> Einstellungen --> Büro+ Felder" & vbCrLf & Meldung)
                    Exit Sub
                End If
            End If

            ' Hide menus and buttons before embedding, so the child form covers the work area on
            ' its own.
            MenueDarstellung(False)
            ShowButtons(False)
            AnzeigeFormular = New FrmFillArticles
            ' TopLevel must be False before Parent is set, because a top-level form cannot be
            ' added to another control; without a border the child looks like a part of the main
            ' window.
            AnzeigeFormular.TopLevel = False
            AnzeigeFormular.Parent = Me
            AnzeigeFormular.FormBorderStyle = FormBorderStyle.None
            AnzeigeFormular.WindowState = FormWindowState.Normal

            AnzeigeFormular.Show()

            ' Fit the child between the menu bar and the status strip right after it is shown.
            ResizeFormular()

        End If
    End Sub

    Private Sub CmdExit_Click(sender As Object, e As EventArgs) Handles CmdExit.Click
        ToolStripMenuItemBeenden.PerformClick()
    End Sub

    ''' <summary>
    ''' Showing only brings back cmdFillLocalArticles and cmdInventur2BP in büro+ mode, hiding
    ''' always removes them.
    ''' </summary>
    Sub ShowButtons(ByVal Anzeigen As Boolean)
        If Anzeigen = True Then
            If BPAnmeldung Then
                cmdFillLocalArticles.Visible = True
                cmdInventur2BP.Visible = True
            End If
        Else
            cmdFillLocalArticles.Visible = False
            cmdInventur2BP.Visible = False
        End If
        cmdInventur.Visible = Anzeigen
        Panel.Visible = Anzeigen
        ' In büro+ mode CmdExit never shows, because the menu bar offers Beenden there.
        If BPAnmeldung Then
            CmdExit.Visible = False
        Else
            CmdExit.Visible = Anzeigen
        End If

    End Sub

    Private Sub CmdInventur_Click(sender As Object, e As EventArgs) Handles cmdInventur.Click
        If FormIsLoaded("frmEinstAllgemein") Then
            AnzeigeFormular.Close()
        End If


        If FormIsLoaded("frmInventur") = False Then

            If BPAnmeldung Then
                Meldung = BPFelder_Plausibelprüfung()
                If Meldung <> "" Then
                    MessageBox.Show("Die interne Feldliste der Büro+ Felder ist unvollständig - das Formular kann nicht " _
                    & "geöffnet werden." & vbCrLf & "Konfiguration --> Einstellungen --> Büro+ Felder" & vbCrLf & Meldung)
                    Exit Sub
                End If
            End If

            ' Counting needs the counter, the person entering data and the tablet name; each empty
            ' or blank field stops the start and puts the focus on that field.
            If txtWerZaehlt.Text.Trim = "" Then

                Me.txtWerZaehlt.Focus()
                MessageBox.Show("Bitte geben Sie erst eine Namen der Person ein, die Artikel zählt!", "Zählername fehlt.",
                                         MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            If TxtWerErfasst.Text.Trim = "" Then

                MessageBox.Show("Bitte geben Sie erst eine Namen der Person ein, die Artikel am Tablet erfasst!", "Erfassername fehlt.",
                                         MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                TxtWerErfasst.Focus()
                Exit Sub
            End If

            If TxtTabletBez.Text.Trim = "" Then

                MessageBox.Show("Bitte geben Sie erst eine gültige Bezeichnung für dieses Tablet ein!", "Tabletbezeichnung fehlt.",
                                         MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                TxtTabletBez.Focus()
                Exit Sub
            End If

            ' The names are saved at once, so they are kept even when the program later ends
            ' without the confirmed exit.
            FBSetProgrammParameter("TABLETBEZ", FBProgramParameterType.STRING, TxtTabletBez.Text, "APPPARAMETER", Nothing)
            FBSetProgrammParameter("WERERFASST", FBProgramParameterType.STRING, TxtWerErfasst.Text, "APPPARAMETER", Nothing)
            FBSetProgrammParameter("WERZAEHLT", FBProgramParameterType.STRING, txtWerZaehlt.Text, "APPPARAMETER", Nothing)

            MenueDarstellung(False)
            ShowButtons(False)
            AnzeigeFormular = New FrmInventur
            AnzeigeFormular.TopLevel = False
            AnzeigeFormular.Parent = Me
            AnzeigeFormular.FormBorderStyle = FormBorderStyle.None
            AnzeigeFormular.WindowState = FormWindowState.Normal
            AnzeigeFormular.Show()

            ResizeFormular()

        End If
    End Sub

    ''' <summary>
    ''' Same embedding as the other work forms, with no name check, because the data is only handed
    ''' over to büro+.
    ''' </summary>
    Private Sub CmdInventur2BP_Click(sender As Object, e As EventArgs) Handles cmdInventur2BP.Click

        If FormIsLoaded("frmEinstAllgemein") Then
            AnzeigeFormular.Close()
        End If


        If FormIsLoaded("frmInventur2BP") = False Then

            If BPAnmeldung Then
                Meldung = BPFelder_Plausibelprüfung()
                If Meldung <> "" Then
                    MessageBox.Show("Die interne Feldliste der Büro+ Felder ist unvollständig - das Formular kann nicht " _
                    & "geöffnet werden." & vbCrLf & "Konfiguration --> Einstellungen --> Büro+ Felder" & vbCrLf & Meldung)
                    Exit Sub
                End If
            End If

            MenueDarstellung(False)
            ShowButtons(False)
            AnzeigeFormular = New FrmInventur2BP
            AnzeigeFormular.TopLevel = False
            AnzeigeFormular.Parent = Me
            AnzeigeFormular.FormBorderStyle = FormBorderStyle.None
            AnzeigeFormular.WindowState = FormWindowState.Normal
            AnzeigeFormular.Show()

            ResizeFormular()

        End If

    End Sub

    Private Sub ToolStripMenuItemLizenzordnerÖffnen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemLizenzordnerÖffnen.Click

        ' Opens the licence folder below CommonAppDataFolder in the shell; errors such as a
        ' missing folder are ignored.
        Dim objPSInfo As New System.Diagnostics.ProcessStartInfo
        Try
            objPSInfo.FileName = CommonAppDataFolder() & "\Lizenz"
            objPSInfo.WindowStyle = ProcessWindowStyle.Normal
            System.Diagnostics.Process.Start(objPSInfo)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub CmdViewLocalArticles_Click(sender As Object, e As EventArgs) Handles cmdViewLocalArticles.Click

        If BPAnmeldung Then
            Meldung = BPFelder_Plausibelprüfung()
            If Meldung <> "" Then
                MessageBox.Show("Die interne Feldliste der Büro+ Felder ist unvollständig - das Formular kann nicht " _
                    & "geöffnet werden." & vbCrLf & "Konfiguration --> Einstellungen --> Büro+ Felder" & vbCrLf & Meldung)
                Exit Sub
            End If
        End If

        ' FrmArtikeltabelle is the default instance; if it is already visible it is only brought
        ' to the front, otherwise it opens as a modal tool window.
        Try
            If FrmArtikeltabelle.Visible Then
                FrmArtikeltabelle.BringToFront()
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        FrmArtikeltabelle.FormBorderStyle = FormBorderStyle.SizableToolWindow
        FrmArtikeltabelle.ShowDialog()

    End Sub

    Private Sub CmdViewLocalLager_Click(sender As Object, e As EventArgs) Handles cmdViewLocalLager.Click

        If BPAnmeldung Then
            Meldung = BPFelder_Plausibelprüfung()
            If Meldung <> "" Then
                MessageBox.Show("Die interne Feldliste der Büro+ Felder ist unvollständig - das Formular kann nicht " _
                    & "geöffnet werden." & vbCrLf & "Konfiguration --> Einstellungen --> Büro+ Felder" & vbCrLf & Meldung)
                Exit Sub
            End If
        End If

        Try
            ' Same pattern as the article table: bring an open instance to the front, otherwise
            ' open the FrmLagertabelle default instance modally.
            If FrmLagertabelle.Visible Then
                FrmLagertabelle.BringToFront()
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        FrmLagertabelle.FormBorderStyle = FormBorderStyle.SizableToolWindow
        FrmLagertabelle.ShowDialog()

    End Sub

    Private Sub ArtikelUndLagerDatenbankordnerÖffnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArtikelUndLagerDatenbankordnerÖffnenToolStripMenuItem.Click

        Dim objPSInfo As New System.Diagnostics.ProcessStartInfo
        Try
            ' Opens the database folder below CommonAppDataFolder; errors are ignored.
            objPSInfo.FileName = CommonAppDataFolder() & "\Datenbank"
            objPSInfo.WindowStyle = ProcessWindowStyle.Normal
            System.Diagnostics.Process.Start(objPSInfo)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub BilderordnerÖffnenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BilderordnerÖffnenToolStripMenuItem.Click
        Dim objPSInfo As New System.Diagnostics.ProcessStartInfo
        Try
            ' Opens the image folder below CommonAppDataFolder; errors are ignored.
            objPSInfo.FileName = CommonAppDataFolder() & "\Bilder"
            objPSInfo.WindowStyle = ProcessWindowStyle.Normal
            System.Diagnostics.Process.Start(objPSInfo)
        Catch ex As Exception
        End Try
    End Sub

End Class
