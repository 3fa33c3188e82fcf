' Runs the login window: on load it connects to the Firebird database, applies pending schema
' upgrades, stores version and housekeeping parameters and restores the saved form fields, and on
' OK it signs in through BPInitialisieren, checks the expiry date and the license, prepares the
' local tables and opens FrmHauptForm. A passive login opens the main form without that sign-in.
' Everything shares module-level state such as Meldung, Lizenz, CSILizenz, FBcsb and BPAnmeldung,
' and the APPPARAMETER parameter store. Load must finish the connection and upgrade steps before
' any handler touches the database.
Imports BpNT.BpAutomatisierung
Imports IxvoTec.MdlBPFelderFB
Imports IxvoTec.mdlGlobal
Imports IxvoTec.IxvoTec
Imports FirebirdSql.Data.FirebirdClient
Imports System.IO
Imports PureComponents.EntrySet

Public Class FrmLogin

  ''' <summary>
  ''' Fills the company name box from BPGetKundendaten; on failure the box keeps its old text. The
  ''' box is disabled, so the name can only come from here, and CmdOK_Click refuses to continue
  ''' while it is empty.
  ''' </summary>
  Private Sub CmdFirmenname_Click(sender As Object, e As System.EventArgs) Handles CmdFirmenname.Click
    Me.Cursor = Cursors.WaitCursor
    If BPGetKundendaten() = False Then
      Me.Cursor = Cursors.Default
      Exit Sub
    End If
    TxtBPFirmenname.Enabled = True
    ' StringNOTDBNull with the "" fallback turns a missing company name into an empty box, which
    ' the OK check then rejects.
    TxtBPFirmenname.Text = StringNOTDBNull(BPKundendaten.Firmenname, "")
    TxtBPFirmenname.Enabled = False
    Me.Cursor = Cursors.Default
  End Sub

  ''' <summary>
  ''' Hides the splash screen whenever the login window closes; any error from the splash form is
  ''' swallowed so closing always goes ahead.
  ''' </summary>
  Private Sub FrmLogin_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    Try
      FrmSplashScreen.Hide()
    Catch ex As Exception
    End Try
  End Sub


  ''' <summary>
  ''' Startup order matters: connect, upgrade the schema, then write parameters. The parameter reads
  ''' and writes below need an open connection and the upgraded DBVERSION.
  ''' </summary>
  Private Sub FrmLogin_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
    Dim BPMandantArr() As String
    Dim LoopZaehler As Integer
    Dim ProtokollDateienLoeschenAltervonTagen As Integer
    Dim ProgrammVersionDatenbank As Integer

    Me.Height = 320

    LblVersion.Text = GetProgrammversion(False)
    'Prüfen, ob die Datenbank vorhanden, erreichbar, usw ist
    FB_Database_Connectionstring()
    ' On a failed connection the window is shown with OK disabled, so the user can only cancel or
    ' use the other buttons. No parameters are read or written.
    If FBConnectToDatabase(FBcsb.ToString) = False Then
      Meldung = "Fehler beim Versuch die Datenbank zu initialisieren."
      ' Reading DataSource or Port may throw on an incomplete connection string; each part is
      ' wrapped on its own so the message still gets built.
      Try
        Meldung = Meldung & FBcsb.DataSource & vbNewLine
      Catch
      End Try
      Try
        Meldung = Meldung & CStr(FBcsb.Port) & vbNewLine
      Catch
      End Try
      Meldung = Meldung & FBcsb.Database & vbNewLine
      FrmSplashScreen.Left = 2
      Me.Show()
      Me.Refresh()
      Protokoll.WriteEntryProcedure(Meldung, 999)
      MsgBox(Meldung, MsgBoxStyle.Information, "FEHLER!")
      CmdOK.Enabled = False
      Exit Sub
    End If

    'Datenbank auf updates prüfen
    Datenbank_auf_updates_pruefen()

    ' A stored value of 0 counts as unset and becomes 15, which is also written back. Log TXT
    ' files in the Protokoll folder older than that many days are then deleted.
    ProtokollDateienLoeschenAltervonTagen = CInt(FBGetProgrammParameter("Protokolldateien_Loeschen_Tage", FBProgramParameterType.DOUBLE, "APPPARAMETER", Nothing))
    If ProtokollDateienLoeschenAltervonTagen = 0 Then
      ProtokollDateienLoeschenAltervonTagen = 15
      FBSetProgrammParameter("Protokolldateien_Loeschen_Tage", FBProgramParameterType.DOUBLE, ProtokollDateienLoeschenAltervonTagen, "APPPARAMETER", Nothing)
    End If
    DeleteFilesAfterXDays(CommonAppDataFolder & "\Protokoll", ProtokollDateienLoeschenAltervonTagen, "TXT")

    Email_ProtokollParameter_Zusammenstellen()

    ' A stored 0 counts as unset and is replaced by InterneProgrammVersionNummerLang, so the check
    ' below only fires for a nonzero value below that.
    ProgrammVersionDatenbank = CInt(FBGetProgrammParameter("PROGRAMMVERSION", FBProgramParameterType.INTEGER, "APPPARAMETER", Nothing))
    If ProgrammVersionDatenbank = 0 Then
      ProgrammVersionDatenbank = InterneProgrammVersionNummerLang
      FBSetProgrammParameter("PROGRAMMVERSION", FBProgramParameterType.INTEGER, ProgrammVersionDatenbank, "APPPARAMETER", Nothing)
    End If
    If ProgrammVersionDatenbank < InterneProgrammVersionNummerLang Then
      If Not ProgrammStartParameter.ToLower = "dbsync" Then
        FBSetProgrammParameter("PRECHECKOK", FBProgramParameterType.BOOLEAN, False, "APPPARAMETER", Nothing)
      End If
    End If

    FBSetProgrammParameter("PROGRAMMVERSION", FBProgramParameterType.INTEGER, InterneProgrammVersionNummerLang, "APPPARAMETER", Nothing)
    FBSetProgrammParameter("DIAGNOSEMAX", FBProgramParameterType.BOOLEAN, False, "APPPARAMETER", Nothing)
    ' Writes the global DBVersion, which Datenbank_auf_updates_pruefen has just moved to the
    ' version it reached.
    FBSetProgrammParameter("DBVERSION", FBProgramParameterType.INTEGER, DBVersion, "APPPARAMETER", Nothing)

    ' The noauto start parameter passes AUTOLOGON to FB_NoAutoStart_Update before the form fields
    ' are loaded.
    If ProgrammStartParameter.ToLower = "noauto" Then FB_NoAutoStart_Update(New List(Of String) From {"AUTOLOGON"})

    Me.ShowInTaskbar = True
    FrmSplashScreen.Left = 2
    FrmSplashScreen.Refresh()
    FrmSplashScreen.BringToFront()

    ' Restores this form's field values from the APPPARAMETER store; the combo text checked below
    ' comes from here.
    Pure_Formularfelder_Laden(Me, "APPPARAMETER", Nothing, Nothing)

    'Mandantenwert umwerten, wenn er nicht numerisch ist. Können auch Buchstaben sein. Dann müssen mehrere mit Beistrich getrennt eingegeben werden.
    If InStr(ComboBPMandant.Text, ",") > 0 Then
      ' Example: a stored text "A,B,C" adds the items A, B and C, and SelectedIndex 0 makes "A"
      ' the active client.
      BPMandantArr = ComboBPMandant.Text.Split(",")

      For LoopZaehler = 0 To BPMandantArr.Length - 1
        ComboBPMandant.Items.Add(BPMandantArr(LoopZaehler))
      Next
      ComboBPMandant.SelectedIndex = 0
    End If

    ToolTipSetzen()

    Me.Show()
    Me.Refresh()

    'Wenn das Passwort gespeichert ist, den Cursor auf den OK-Button setzen, sonst auf das Kennwort.
    If CBool(FBGetProgrammParameter("SAVEPASSWORD", FBProgramParameterType.BOOLEAN, "APPPARAMETER", Nothing)) Then
      CmdOK.Focus()
    Else
      TxtBPKennwort.Text = ""
      TxtBPKennwort.Focus()
    End If
  End Sub

  ''' <summary>
  ''' Runs the full login. Every failure that does not end the program falls through to the cleanup
  ''' at the end of this method, which resets autologon, releases the COM object and clears the
  ''' password.
  ''' </summary>
  Private Sub CmdOK_Click(sender As Object, e As EventArgs) Handles CmdOK.Click
    Dim SWBP As Stopwatch
    Dim DasiScript As FBDasiScriptStruct
    Dim CIMandanten As String
    Dim CIBerechtigung As String

    SWBP = New Stopwatch

    ' Disabled at once so a second click cannot start another initialisation; each exit path
    ' enables it again.
    CmdOK.Enabled = False

    If TxtBPFirmenname.Text = "" Then
      MessageBox.Show("Der Firmenname darf nicht leer sein. Klicken Sie auf den Button mit den 3 Punkten.")
      CmdOK.Enabled = True
      Exit Sub
    End If

    ' The client is uppercased before it is saved and passed to BPInitialisieren, so "a" and "A"
    ' are stored the same way.
    ComboBPMandant.Text = ComboBPMandant.Text.ToUpper

    ' Saves the form fields before the sign-in attempt, so the entries are kept even if it fails.
    Pure_Formularfelder_Schreiben(Me, "APPPARAMETER", Nothing, Nothing)

    Me.Cursor = Cursors.WaitCursor

    Protokoll.WriteEntry("Login: Initialisierung startet...", 999)
    If BPInitialisieren(TxtBPAnmeldename.Text, TxtBPKennwort.Text, ComboBPMandant.Text, TxtBPFirmenname.Text, "NEXT") Then
      SWBP.Reset()
      SWBP.Start()

      ' The splash progress bar counts the four stages 1 to 4: signed in, expiry date passed,
      ' license checked, tables and clients prepared.
      FrmSplashScreen.PBarFortschritt.Minimum = 0
      FrmSplashScreen.PBarFortschritt.Maximum = 4
      FrmSplashScreen.PBarFortschritt.Value = 1
      FrmSplashScreen.PBarFortschritt.Visible = True
      FrmSplashScreen.PBarFortschritt.Refresh()

      ' A failed expiry check ends the program via Programm_beenden rather than returning to the
      ' login.
      If CheckAblaufdatum(#1/31/2028#) = False Then
        Programm_beenden()
        CmdOK.Enabled = True
        Exit Sub
      Else
        FrmSplashScreen.PBarFortschritt.Value = 2
        FrmSplashScreen.PBarFortschritt.Refresh()

        'Lizenzcheck
        CSILizenzcheck(True)
        FrmSplashScreen.PBarFortschritt.Value = 3
        FrmSplashScreen.PBarFortschritt.Refresh()
        ' Without a valid license the program goes on in demo mode. The license folder is created
        ' if missing and opened in the shell; errors there are swallowed so the message still
        ' appears.
        If Not Lizenz Then
          Meldung = "Entweder ist das Lizenzdatum überschritten oder es wurde keine gültige Lizenzdatei gefunden." & vbNewLine
          Meldung = Meldung & vbNewLine & "Bitte setzen Sie sich mit der Firma Allerex Hard- & Software GmbH in Verbindung." & vbNewLine
          Meldung = Meldung & vbNewLine & "Die Lizenzdatei muss in folgenden Ordner kopiert werden: "
          Meldung = Meldung & vbNewLine & CommonAppDataFolder & "\Lizenz"
          Meldung = Meldung & vbNewLine & "Das Programm startet im DEMO Modus."
          Dim fiLizenzOrdner As New System.Diagnostics.ProcessStartInfo

          fiLizenzOrdner.FileName = CommonAppDataFolder & "\Lizenz"
          Try
            If Not Directory.Exists(fiLizenzOrdner.FileName) Then
              Directory.CreateDirectory(fiLizenzOrdner.FileName)
            End If
            fiLizenzOrdner.WindowStyle = ProcessWindowStyle.Normal
            System.Diagnostics.Process.Start(fiLizenzOrdner)
          Catch ex As Exception

          End Try

          Protokoll.WriteEntry("frmlogin_cmdOK: " & Meldung, 999)
          MessageBox.Show(Meldung, "Ungültige Lizenz",
                            MessageBoxButtons.OK, MessageBoxIcon.Error,
                            MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)

        End If

        'Hier werden die lokalen csi...Tabellen für Kunnden-, Artikel- und Inventurinhalte angelegt (csikunden, csiartikel,...) falls nicht eh schon vorhanden
        BPFelder_TabelleAnlegen()

        ' The value returned for the entered client is stored as BPMANDANT.
        CIMandanten = BPMandanten_Auflisten(ComboBPMandant.Text)
        FBSetProgrammParameter("BPMANDANT", FBProgramParameterType.STRING, CIMandanten, "APPPARAMETER", Nothing)

        FrmSplashScreen.PBarFortschritt.Value = 4
        FrmSplashScreen.PBarFortschritt.Refresh()
        Meldung = BPProgrammversion & " wurde erfolgreich initialisiert."

        Protokoll.WriteEntry("frmLogin OK: " & Meldung, 999)
        Protokoll.WriteEntry(BPProgrammversion & " Tabellen werden initialisiert...", 999)
        ' If BP_Tabellen_Initialisieren fails, the code skips the rest of this block and reaches
        ' the failure cleanup at the end of the method.
        If BP_Tabellen_Initialisieren() Then

          Protokoll.WriteEntry("Tabellen initialisieren: " & SWBP.ElapsedMilliseconds.ToString, 999)
          SWBP.Reset()
          SWBP.Start()

          ' The expiry warning is given only for a valid license outside the IDE. It appears when
          ' the end date is less than 5 days away and is shown in a dialog that closes itself
          ' after 20 seconds.
          If Lizenz And Not IsIde() Then
            Dim AnzTageVorLizenzablauf As Long

            'Hinweismeldung vor Lizenzablauf geben
            If CSILizenz.LizenzEndeDatum < DateAdd(DateInterval.Day, 5, Now()) Then
              ' The day count is the DateDiff result plus one. Example: a DateDiff of 2 days is
              ' shown as 3 days.
              AnzTageVorLizenzablauf = DateDiff(DateInterval.Day, Now(), CSILizenz.LizenzEndeDatum) + 1
              Meldung = "Die Lizenz von IxvoTec läuft in " & AnzTageVorLizenzablauf & " Tagen ab - bitte setzen Sie sich rechtzeitig mit der Firma Allerex Hard- & Software GmbH in Verbindung." & vbNewLine &
                        "Das Programm wird sonst nicht starten."
              Protokoll.WriteEntryProcedure(Meldung, 999)
              FrmMessageboxTimer.Messageboxmeldung = Meldung
              FrmMessageboxTimer.MessageboxTitel = "Lizenz läuft ab..."
              FrmMessageboxTimer.Bild = FrmMessageboxTimer.BildEnum.Ausrufezeichen
              FrmMessageboxTimer.MessageboxCloseTime = 20 'Fenster selbst schließen nach 20 Sekunden
              FrmMessageboxTimer.ShowDialog()
            End If
          End If

          FrmSplashScreen.Hide()

          DasiScript.Datenbankdateiname = "ixvotec"
          DasiScript.ProgrammName = "IxvoTec"
          ' FBDaSiScript_erstellen builds the backup script from this database file name and
          ' program name.
          FBDaSiScript_erstellen(DasiScript)
          Protokoll.WriteEntry("DasiScript erstellen: " & SWBP.ElapsedMilliseconds.ToString, 999)
          SWBP.Reset()
          SWBP.Start()

          ' Sets the logging level to 0 and marks the session as signed in through
          ' BPInitialisieren; the passive login sets BPAnmeldung to False instead.
          Protokoll_Protokollierstufe = 0
          BPAnmeldung = True 'Wenn büro+ angemeldet ist dann true

          FrmHauptForm.Show()
          Protokoll.WriteEntry("büro+ Mandant: " & ComboBPMandant.Text, 999)

          ' On each successful login the CSIARTIKEL and CSILAGER tables are dropped along with
          ' their triggers and ID generators. Each trigger and table is checked for existence
          ' first.
          If FBExistsTRIGGER("CSIARTIKEL", "CSIARTIKEL_TG_CHANGETIME", Nothing) Then
            FBDeleteTrigger("CSIARTIKEL", "CHANGETIME", Nothing)
          End If
          If FBExistsTRIGGER("CSIARTIKEL", "CSIARTIKEL_TG_ID", Nothing) Then
            FBDeleteTrigger("CSIARTIKEL", "ID", Nothing)
          End If
          Dim SQLBefehl As String = "Drop GENERATOR GEN_CSIARTIKEL_ID"
          Dim SQLError As String = ""
          ' Any error from dropping a missing generator only lands in SQLError, which is not
          ' checked, so login goes on either way.
          FBExecuteSQLNonQuery(SQLBefehl, Nothing, SQLError)
          If FBExistsTable("CSIARTIKEL", Nothing) Then
            FBDeleteTable("CSIARTIKEL", Nothing)
          End If

          If FBExistsTRIGGER("CSILAGER", "CSILAGER_TG_CHANGETIME", Nothing) Then
            FBDeleteTrigger("CSILAGER", "CSILAGER_TG_CHANGETIME", Nothing)
          End If
          If FBExistsTRIGGER("CSILAGER", "CSILAGER_TG_ID", Nothing) Then
            FBDeleteTrigger("CSILAGER", "CSILAGER_TG_ID", Nothing)
          End If
          SQLBefehl = "Drop GENERATOR GEN_CSILAGER_ID"
          SQLError = ""
          FBExecuteSQLNonQuery(SQLBefehl, Nothing, SQLError)
          If FBExistsTable("CSILAGER", Nothing) Then
            FBDeleteTable("CSILAGER", Nothing)
          End If

          ' The status text gets the user's permission name after a comma only when one is
          ' returned, e.g. "ANGEMELDET,Admin"; otherwise it shows just "ANGEMELDET".
          CIBerechtigung = BPBenutzer_Berechtigungsbezeichnung(TxtBPAnmeldename.Text)
          If CIBerechtigung.Length > 0 Then
            FrmHauptForm.lblToolStripStatusAnmeldestatus.Text = "ANGEMELDET," & CIBerechtigung
          Else
            FrmHauptForm.lblToolStripStatusAnmeldestatus.Text = "ANGEMELDET"
          End If
          FrmHauptForm.ToolStripStatusAmpelGelb.Visible = False
          FrmHauptForm.ToolStripStatusAmpelGrün.Visible = True
          FrmHauptForm.ToolStripStatusAmpelRot.Visible = False
          FrmHauptForm.lblToolStripStatusBPversion.Text = BPapp.GetVersionEx
          FrmHauptForm.StatusStrip.Refresh()
          FrmHauptForm.StatusStrip.Update()
          FrmHauptForm.Text = "IxvoTec - Mandant: " & ComboBPMandant.Text
          ' Called again after login, as it was in Load, now that the session and main form are
          ' set up.
          Email_ProtokollParameter_Zusammenstellen()

          Me.Cursor = Cursors.Default
          FrmSplashScreen.Hide()
          Me.Hide()
          CmdOK.Enabled = True
          ' Success leaves here; the login form is only hidden, so the project settings decide
          ' what happens when the main form closes.
          Exit Sub
        End If
      End If
    End If
    ' A failed automatic logon turns AUTOLOGON off, so the next start shows the login normally.
    If CBool(FBGetProgrammParameter("AUTOLOGON", FBProgramParameterType.BOOLEAN, "APPPARAMETER", Nothing)) Then
      FBSetProgrammParameter("AUTOLOGON", FBProgramParameterType.BOOLEAN, False, "APPPARAMETER", Nothing)
      Try
        ' Cuts the last 10 characters off the title and appends the failure note. If the title is
        ' shorter than 10 characters, Left gets a negative length and throws; the exception is
        ' swallowed and the title stays as it was.
        Me.Text = Strings.Left(Me.Text, Len(Me.Text) - 10) & " Autologon fehlgeschlagen!"
      Catch ex As Exception

      End Try
    End If
    ' Releases the COM object created during the attempt, so the next attempt starts fresh.
    BPAPP_ComObject_loeschen(True)

    Me.Cursor = Cursors.Default
    'Falls im Katalog der Kunde nicht freigegeben wurde, oder Firmenname fehlt, oder Passwort falsch - dann nochmals einloggen.
    TxtBPKennwort.Text = ""
    CmdOK.Enabled = True
    CmdAbbruch.Enabled = True
  End Sub

  Private Sub CmdAbbruch_Click(sender As Object, e As EventArgs) Handles CmdAbbruch.Click
    Programm_beenden()
  End Sub

  ''' <summary>
  ''' Opens the common application data folder in the shell and explains what to back up. The extra
  ''' note about the database file is added only when the connection is not to an embedded server.
  ''' </summary>
  Private Sub LblDatensicherung_Click(sender As Object, e As EventArgs) Handles LblDatensicherung.Click
    Dim fiBackup As New System.Diagnostics.ProcessStartInfo

    Meldung = "Zur Datensicherung beenden Sie bitte die Anwendung und sichern Sie folgenden Ordner komplett inkl. Unterordnern: " & vbNewLine & CommonAppDataFolder & vbNewLine & vbNewLine
    If FBcsb.ServerType <> FbServerType.Embedded Then
      Meldung = Meldung & "Da der Datenbankzugriff über einen Firebirdserver erfolgt, ist die entsprechende Datenbankdatei auf dem Firebirdserver zusätzlich zu sichern."
    End If

    fiBackup.FileName = CommonAppDataFolder
    fiBackup.WindowStyle = ProcessWindowStyle.Normal
    Try
      System.Diagnostics.Process.Start(fiBackup)
    Catch ex As Exception
    End Try
    MessageBox.Show(Meldung, "Datensicherung",
                    MessageBoxButtons.OK, MessageBoxIcon.Information,
                    MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)

  End Sub

  ''' <summary>
  ''' Opens the license folder in the shell; unlike the license check in CmdOK_Click it does not
  ''' create the folder, and a missing folder just makes the swallowed Process.Start call fail.
  ''' </summary>
  Private Sub LblLizenzordnerOeffnen_Click(sender As Object, e As EventArgs) Handles LblLizenzordnerOeffnen.Click
    Dim fiLizenzOrdner As New System.Diagnostics.ProcessStartInfo

    fiLizenzOrdner.FileName = CommonAppDataFolder & "\Lizenz"
    fiLizenzOrdner.WindowStyle = ProcessWindowStyle.Normal
    Try
      System.Diagnostics.Process.Start(fiLizenzOrdner)
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Sets the tooltips. Texts that include BPProgrammversion use its value at the moment of the
  ''' call, so Load calls this after the parameters are loaded.
  ''' </summary>
  Public Sub ToolTipSetzen()
    TT.SetToolTip(LblLizenzordnerOeffnen, "Öffnet den Ordner, in dem die Lizenzdatei enthalten ist.")
    TT.SetToolTip(CmdAbbruch, "ABBRUCH")
    TT.SetToolTip(CmdOK, "OK - die Anmeldung an " & BPProgrammversion & " wird versucht.")
    TT.SetToolTip(LblDatensicherung, "Hinweise für die Datensicherung.")
    TT.SetToolTip(LblBPAnmeldename, "Hier geben Sie den " & BPProgrammversion & " Anmeldename ein, wie Sie ihn auch eingeben, wenn Sie Ihr " & BPProgrammversion & " starten. Beachten Sie Groß- & Kleinschreibung!")
    TT.SetToolTip(LblBPFirmenname, "Klicken Sie auf die 3 Punkte rechts auf dem Button - dann wird der Firmenname automatisch geholt.")
    TT.SetToolTip(LblBPKennwort, "Das Kennwort ist identisch zum Kennwort, das Sie benötigen, wenn Sie Ihr " & BPProgrammversion & " starten. Beachten Sie Groß- & Kleinschreibung!")
    TT.SetToolTip(LblBPMandant, "Hier ist die Mandant-Nummer bzw. der Mandantname einzutragen - so wie er bei der Anmeldung am " & BPProgrammversion & " vorgegeben ist.")

    TT.SetToolTip(CmdHilfe, "Öffnet die Hilfedatei")
    TT.SetToolTip(CmdFirmenname, "Holt den im " & BPProgrammversion & " hinterlegten Firmenname")

  End Sub

  ''' <summary>
  ''' Opens the PDF guide next to the executable with the shell's default handler. A missing file is
  ''' logged and reported; an error while starting it is swallowed.
  ''' </summary>
  Private Sub CmdHilfe_Click(sender As Object, e As EventArgs) Handles CmdHilfe.Click
    Dim CIHilfedatei As String

    CIHilfedatei = Application.StartupPath & "\IxvoTec Anleitung.pdf"
    If Not System.IO.File.Exists(CIHilfedatei) Then
      Meldung = "Kann Hilfedatei: " & CIHilfedatei & " nicht finden."
      Protokoll.WriteEntryProcedure(Meldung, 999)
      MsgBox(Meldung)
      Exit Sub
    End If

    Try
      System.Diagnostics.Process.Start(CIHilfedatei)
    Catch ex As Exception
    End Try

  End Sub


  ''' <summary>
  ''' Upgrades the local schema in steps: each block handles one version and raises it by one, so a
  ''' database at version 1 goes through both blocks and ends at 3. At 0 or 3 nothing changes. Both
  ''' the stored DBVERSION and the global DBVersion are updated, and Load writes the global value
  ''' again afterwards.
  ''' </summary>
  Sub Datenbank_auf_updates_pruefen()
    Dim DBVersionlokal As Integer

    DBVersionlokal = CInt(FBGetProgrammParameter("DBVERSION", FBProgramParameterType.INTEGER, "APPPARAMETER", Nothing))

    If DBVersionlokal = 1 Then
      ' Each field is added only if missing, so a block that is run again after an interruption
      ' does not fail on columns it already created.
      If Not FBExistsField("CSIINVENTUR", "WERZAEHLT", Nothing, True) Then
        FBCreateTableField("CSIINVENTUR", "WERZAEHLT", FBFeldtypen.TEXT, True, 255, False, Nothing)
      End If
      If Not FBExistsField("CSIINVENTUR", "WERERFASST", Nothing, True) Then
        FBCreateTableField("CSIINVENTUR", "WERERFASST", FBFeldtypen.TEXT, True, 255, False, Nothing)
      End If
      If Not FBExistsField("CSIINVENTUR", "TABLETBEZ", Nothing, True) Then
        FBCreateTableField("CSIINVENTUR", "TABLETBEZ", FBFeldtypen.TEXT, True, 255, False, Nothing)
      End If
      DBVersion = 2
      DBVersionlokal = 2
      FBSetProgrammParameter("DBVERSION", FBProgramParameterType.INTEGER, DBVersionlokal, "APPPARAMETER", Nothing)
    End If

    If DBVersionlokal = 2 Then
      ' Adding MENGENFAKTOR clears the article and stock tables so their data is re-imported with
      ' the new column. The inventory table is left as it is, and the message is shown only when
      ' the column was actually added.
      If Not FBExistsField("CSIARTIKEL", "MENGENFAKTOR", Nothing, True) Then
        FBCreateTableField("CSIARTIKEL", "MENGENFAKTOR", FBFeldtypen.DOUBLE, True, 255, False, Nothing)
        FBDeleteTableContent("CSIARTIKEL", Nothing)
        FBDeleteTableContent("CSILAGER", Nothing)
        MessageBox.Show("Es wurden Anpassungen an der internen Artikeldatenbank gemacht - daher ist es notwendig die Artikeldaten neu einzulesen. Evtl. vorhandene Inventurdaten wurden nicht angefasst.")
      End If
      DBVersion = 3
      DBVersionlokal = 3
      FBSetProgrammParameter("DBVERSION", FBProgramParameterType.INTEGER, DBVersionlokal, "APPPARAMETER", Nothing)
    End If

  End Sub

  ''' <summary>
  ''' Opens the main form without BPInitialisieren: BPAnmeldung stays False and the version label is
  ''' empty. The license check runs with False instead of True, and a missing license switches to
  ''' demo mode instead of blocking.
  ''' </summary>
  Private Sub CmdPassivLogin_Click(sender As Object, e As EventArgs) Handles CmdPassivLogin.Click
    Dim DasiScript As FBDasiScriptStruct

    Me.Cursor = Cursors.WaitCursor
    Protokoll.WriteEntry("Login: Initialisierung startet...", 999)
    CSILizenzcheck(False)

    If Not Lizenz Then
      Meldung = "Entweder ist das Lizenzdatum überschritten oder es wurde keine gültige Lizenzdatei gefunden." & vbNewLine
      Meldung = Meldung & vbNewLine & "Bitte setzen Sie sich mit der Firma Allerex Hard- & Software GmbH in Verbindung." & vbNewLine
      Meldung = Meldung & vbNewLine & "Die Lizenzdatei muss in folgenden Ordner kopiert werden: "
      Meldung = Meldung & vbNewLine & CommonAppDataFolder & "\Lizenz"


      Dim fiLizenzOrdner As New System.Diagnostics.ProcessStartInfo

      fiLizenzOrdner.FileName = CommonAppDataFolder & "\Lizenz"
      Try
        If Not Directory.Exists(fiLizenzOrdner.FileName) Then
          Directory.CreateDirectory(fiLizenzOrdner.FileName)
        End If
        fiLizenzOrdner.WindowStyle = ProcessWindowStyle.Normal
        System.Diagnostics.Process.Start(fiLizenzOrdner)
      Catch ex As Exception

      End Try

      Protokoll.WriteEntry("frmlogin_cmdOK: " & Meldung, 999)
      MessageBox.Show(Meldung, "Ungültige Lizenz",
                      MessageBoxButtons.OK, MessageBoxIcon.Error,
                      MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)
      ' The demo flag is set here directly; the OK path only shows its message.
      CSILizenz.IST_DEMOVERSION = True
    End If

    If Lizenz And Not IsIde() Then
      Dim AnzTageVorLizenzablauf As Long

      'Hinweismeldung vor Lizenzablauf geben
      If CSILizenz.LizenzEndeDatum < DateAdd(DateInterval.Day, 15, Now()) Then
        AnzTageVorLizenzablauf = DateDiff(DateInterval.Day, Now(), CSILizenz.LizenzEndeDatum) + 1
        Meldung = "Die Lizenz von IxvoTec läuft in " & AnzTageVorLizenzablauf & " Tagen ab - bitte setzen Sie sich rechtzeitig mit der Firma Allerex Hard- & Software GmbH in Verbindung." & vbNewLine &
                  "Das Programm wird sonst nicht starten."
        Protokoll.WriteEntryProcedure(Meldung, 999)
        MessageBox.Show(Meldung, "Lizenzablauf...",
                        MessageBoxButtons.OK, MessageBoxIcon.Information,
                        MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)
      End If
    End If


    FrmSplashScreen.Hide()

    'Nicht löschen
    DasiScript.Datenbankdateiname = "ixvotec"
    DasiScript.ProgrammName = "IxvoTec"
    ' The backup script is built here too, so it also exists after a login without the sign-in.
    FBDaSiScript_erstellen(DasiScript)

    Protokoll_Protokollierstufe = 0
    BPAnmeldung = False 'Wenn büro+ angemeldet ist dann true

    FrmHauptForm.Show()
    Protokoll.WriteEntry("Anmeldung ohne büro+", 999)
    FrmHauptForm.ToolStripStatusAmpelGelb.Visible = False
    FrmHauptForm.ToolStripStatusAmpelGrün.Visible = True
    FrmHauptForm.ToolStripStatusAmpelRot.Visible = False
    FrmHauptForm.lblToolStripStatusBPversion.Text = ""
    FrmHauptForm.StatusStrip.Refresh()
    FrmHauptForm.StatusStrip.Update()
    FrmHauptForm.Text = "IxvoTec - Anmeldung ohne büro+"

    Email_ProtokollParameter_Zusammenstellen()

    Me.Cursor = Cursors.Default
    FrmSplashScreen.Hide()
    ' As with the OK login, the form is only hidden while the main form runs.
    Me.Hide()

  End Sub
End Class
