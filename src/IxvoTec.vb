' Gathers the program-wide startup and shutdown routines: Firebird connection settings built from
' an optional INI file, loading of the BP tables with splash-screen progress, and a license check
' that sets the shared Lizenz flag. It also holds a shared key handler for edit fields, the
' opening and closing of the article and stock database, and the loading of SMTP settings for log
' mails. FB_Database_Connectionstring writes FBcsb, FBserver and FBDatenbankzugriff_Embedded, and
' FBArtikelLagerDBOeffnen reads all three, so the first must run before the second.
' FB_CON_ArtikelLager is opened at most once and reset to Nothing by FBArtikelLagerDBSchliessen so
' that it can be opened again.
Imports PureComponents
Imports PureComponents.EntrySet
Imports PureComponents.EntrySet.Controls
Imports FirebirdSql.Data
Imports FirebirdSql.Data.FirebirdClient

Module IxvoTec
    ''' <summary>
    ''' Set to False at the start of CSILizenzcheck and set to True only on its single fully
    ''' matching path, so every other outcome leaves it False.
    ''' </summary>
    Public Lizenz As Boolean = False

    Public Sub Programm_Abbruch()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Each cleanup step has its own Try, so an exception from removing the BPAPP object or from
    ''' closing the main form does not stop the later steps or Application.Exit.
    ''' </summary>
    Public Sub Programm_beenden()

        If Protokollfunktion = True Then
            ' The closing entry must be written before Close, because nothing is logged after the
            ' log is closed.
            Protokoll.WriteEntry("Das Programm wurde beendet.", 999)
            Protokoll.Close()
        End If

        Try
            BPAPP_ComObject_loeschen(True)
        Catch ex As Exception
        End Try

        Try
            FrmHauptForm.Close()
        Catch ex As Exception
        End Try
        System.Windows.Forms.Application.Exit()

    End Sub
    ''' <summary>
    ''' Builds FBcsb and sets FBserver and FBDatenbankzugriff_Embedded. FBArtikelLagerDBOeffnen
    ''' reads both and FBcsb's user and password, so this must run before it. With no INI file, or
    ''' an INI without FBServer, the embedded database file under CommonAppDataFolder is used.
    ''' </summary>
    Public Sub FB_Database_Connectionstring()

        ' A new builder on every call ensures that no settings from an earlier call (for example,
        ' server DataSource and Port) remain after switching to embedded mode.
        FBcsb = New FbConnectionStringBuilder

        ' The same path is passed to INIRead again further down for user and password, even when
        ' the file does not exist.
        Dim INIFile As String = CommonAppDataFolder & "\Datenbank\IxvoTec.INI"
        Dim INIAcc As INIAccess
        Dim ServerType As String = ""

        Dim FBAlias As String = ""

        ' There are three outcomes: no INI file means embedded; an INI file with an empty FBServer
        ' means embedded; a filled FBServer means server. For example, FBServer=dbhost with no
        ' DATABASEALIAS connects to dbhost on port 3050 with the alias IXVOTEC.
        If IO.File.Exists(INIFile) = False Then
            ServerType = "EMBEDDED"
            Protokoll.WriteEntryProcedure("Datenbankzugriff erfolgt über Embedded Database", 999)
        Else
            INIAcc = New INIAccess
            FBserver = INIAcc.INIRead(INIFile, "Database", "FBServer", "")
            FBAlias = INIAcc.INIRead(INIFile, "Database", "DATABASEALIAS", "")

            If FBserver = "" Then
                ServerType = "EMBEDDED"
                Protokoll.WriteEntryProcedure("Ini Datei gefunden - aber kein Datenbankserver hinterlegt. Datenbankzugriff erfolgt über Embedded Database", 999)
            Else
                Try
                    ' The ping waits at most 250 ms. A False result and an exception from Ping
                    ' (for example, for a host name that cannot be resolved) both log and show the
                    ' same warning.
                    If My.Computer.Network.Ping(FBserver, 250) = False Then
                        Meldung = "Der FBSERVER: " & FBserver & " kann nicht angepingt werden - evtl. besteht kein Zugriff auf den Rechner." & vbNewLine
                        Meldung = Meldung & "Prüfen Sie die INI Datei."
                        Protokoll.WriteErrorEntry("FB_Database_Connectionstring: " & Meldung)
                        If MessageBox.Show(Meldung, "FBSERVER nicht erreichbar.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.OK Then
                            Programm_Abbruch()
                        End If
                    End If
                Catch ex As Exception
                    Meldung = "Der FBSERVER: " & FBserver & " kann nicht angepingt werden - evtl. besteht kein Zugriff auf den Rechner." & vbNewLine
                    Meldung = Meldung & "Prüfen Sie die INI Datei."
                    Protokoll.WriteErrorEntry("FB_Database_Connectionstring: " & Meldung)
                    If MessageBox.Show(Meldung, "FBSERVER evtl. nicht erreichbar.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.OK Then
                        Programm_Abbruch()
                    End If
                End Try
                ServerType = "SERVER"

            End If

        End If

        If ServerType = "SERVER" Then
            ' An INI without DATABASEALIAS falls back to the alias IXVOTEC on the server.
            If FBAlias = "" Then
                FBAlias = "IXVOTEC"
            End If
            FBcsb.Database = FBAlias
            ' Server mode uses fixed values: port 3050, charset NONE, pooling on, and a connection
            ' lifetime of 30 seconds. FBArtikelLagerDBOeffnen applies the same values for its own
            ' server connection.
            FBcsb.ServerType = FbServerType.Default
            FBcsb.DataSource = FBserver
            FBcsb.Port = 3050
            FBcsb.Charset = "NONE"
            FBcsb.ConnectionLifeTime = 30
            FBcsb.Pooling = True
            Meldung = "Datenbankserver: " & FBserver & " - Alias: " & FBAlias
            Protokoll.WriteEntryProcedure(Meldung, 999)
            ' FBArtikelLagerDBOeffnen reads this flag to pick the same mode for the second
            ' database.
            FBDatenbankzugriff_Embedded = False
        Else
            FBDatenbankzugriff_Embedded = True
            ' The embedded database file lies in the same Datenbank folder as the INI file and has
            ' no pooling.
            FBcsb.Database = CommonAppDataFolder & "\Datenbank\IxvoTec.FDB"
            FBcsb.ServerType = FbServerType.Embedded
            FBcsb.Pooling = False
            Meldung = "Embedded Datenbank wird verwendet."
            Protokoll.WriteEntryProcedure(Meldung, 999)
        End If
        ' User and password come from the INI file; without the file or these keys, Firebird's
        ' default administrator signs in.
        INIAcc = New INIAccess
        FBcsb.UserID = INIAcc.INIRead(INIFile, "Database", "FBUser", "SYSDBA")
        FBcsb.Password = INIAcc.INIRead(INIFile, "Database", "FBPassword", "masterkey")
        ' Dialect 3 is set in both modes; FBArtikelLagerDBOeffnen sets the same dialect on its own
        ' builder.
        FBcsb.Dialect = 3


    End Sub
    ''' <summary>
    ''' Runs eleven initializers as a chain: each must return True before the next one runs, and
    ''' each success advances the splash bar by one toward Maximum 11. The first failure skips
    ''' everything that follows and drops to the cleanup at the end, which returns False. For
    ''' example, if BPLager_Initialisieren fails, the bar stood at 8 of 11 before it is hidden.
    ''' </summary>
    Public Function BP_Tabellen_Initialisieren() As Boolean
        FrmSplashScreen.PBarFortschritt.Minimum = 0
        ' Maximum matches the eleven PBarPlus calls on the success path, one for each initializer.
        FrmSplashScreen.PBarFortschritt.Maximum = 11
        FrmSplashScreen.PBarFortschritt.Value = 0
        FrmSplashScreen.PBarFortschritt.Visible = True

        'Globale Daten wie Buchungskreis und Länder
        If BPGlobalData_Initialisieren() = True Then
            FrmSplashScreen.PBarPlus()

            If BPArtikelGebinde_Initialisieren(True) = True Then
                FrmSplashScreen.PBarPlus()
                If BPArtikelLieferanten_Initialisieren(False) = True Then
                    FrmSplashScreen.PBarPlus()
                    If BPBenutzer_Initialisieren(False) = True Then
                        FrmSplashScreen.PBarPlus()
                        If BPbilder_initialisieren(False) = True Then
                            FrmSplashScreen.PBarPlus()
                            If BPMandant_Initialisieren(False) = True Then
                                FrmSplashScreen.PBarPlus()
                                If BPMandant_Einh_Initialisieren(True) = True Then
                                    FrmSplashScreen.PBarPlus()
                                    If BPMandant_Lags_Initialisieren(False) = True Then
                                        FrmSplashScreen.PBarPlus()
                                        'entsprechend des aktuellen Mandanten die Stammlagerliste aufbauen
                                        BPLager_Stammlagerliste = BPGetLager_Stammlagerliste()
                                        If BPLager_Initialisieren(False) = True Then
                                            FrmSplashScreen.PBarPlus()
                                            If BPLagerbestand_Initialisieren(False) = True Then
                                                FrmSplashScreen.PBarPlus()
                                                If BPMandant_ArtAP_Initialisieren(False) = True Then
                                                        FrmSplashScreen.PBarPlus()

                                                        ' This step is reached only when all eleven
                                                        ' initializers succeeded. The sorted list is copied
                                                        ' into a lowercase list, leaving out any name that
                                                        ' ends in _init in any letter case.
                                                        BPTabelleInitialisiert.Sort()

                                                        'Liste der Dateien, die initialisiert werden müssen
                                                        BPTabelleInitialisiert_Lower.Clear()
                                                        For Each Tabellenname In BPTabelleInitialisiert
                                                            ' Example: "Artikel_INIT" is skipped, and "Artikel"
                                                            ' is added as "artikel".
                                                            If Tabellenname.ToLower.EndsWith("_init") = False Then
                                                                BPTabelleInitialisiert_Lower.Add(Tabellenname.ToLower)
                                                            End If
                                                        Next

                                                        ' The names passed to Remove are written in
                                                        ' lowercase because the list holds only lowercase
                                                        ' names.
                                                        BPTabelleInitialisiert_Lower.Remove("anschriften2")    'ist eine Filialkopie deshalb - Original ist "anschriften"
                                                        BPTabelleInitialisiert_Lower.Remove("ansprechpartner2")          'ist eine Filialkopie deshalb - Original ist "ansprechpartner"
                                                        BPTabelleInitialisiert_Lower.Remove("artikelkategorien2")        'ist eine Filialkopie deshalb - Original ist "artikelkategorien"
                                                        BPTabelleInitialisiert_Lower.Remove("artikel2")                  'ist eine Filialkopie deshalb - Original ist "artikel"

                                                        BPTabelleInitialisiert_Lower.Remove("adressenftp")                  'Hilfstabelle zum FTP Versand
                                                        BPTabelleInitialisiert_Lower.Remove("artikelftp")                   'Hilfstabelle zum FTP Versand
                                                        BPTabelleInitialisiert_Lower.Remove("artikelkategorienftp")         'Hilfstabelle zum FTP Versand
                                                        BPTabelleInitialisiert_Lower.Remove("bilderftp")                    'Hilfstabelle zum FTP Versand
                                                        BPTabelleInitialisiert_Lower.Remove("dokumenteftp")                 'Hilfstabelle zum FTP Versand

                                                        BPTabelleInitialisiert_Lower.Remove("lager2")                      'ist eine Filialkopie deshalb - Original ist "lager". "lager2" und Folgeversionen sind für die Konditionsversionierung gedacht
                                                        BPTabelleInitialisiert_Lower.Remove("vorgang2")                    'ist eine Filialkopie deshalb - Original ist "Vorgang" . "lager2" und Folgeversionen sind für die Konditionsversionierung gedacht

                                                        'Abgeschlossen
                                                        FrmSplashScreen.PBarFortschritt.Visible = False
                                                        ' This is the only path that returns True; the
                                                        ' splash bar is hidden on this path as well as on
                                                        ' the failure path.
                                                        Return True
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        FrmSplashScreen.PBarFortschritt.Visible = False
        ' On any failed initializer, the BPAPP object is removed before False is returned.
        BPAPP_ComObject_loeschen(True)
        Return False
    End Function
    ''' <summary>
    ''' Decrypts the license file and requires the PROGRAMMNAME:IXVOTEC marker. Each value is then
    ''' read as the text after its key up to the next carriage return. Name and postal code are
    ''' compared with BPKundendaten only when MitBPAnmeldung is True, and the end date is checked
    ''' against Now. Only the fully matching path sets Lizenz to True and leaves CSILizenz filled;
    ''' every other path falls through to the reset at the end.
    ''' </summary>
    Public Sub CSILizenzcheck(ByVal MitBPAnmeldung As Boolean)
        '##########
        'Die Lizenzdatei muss
        'FIRMENNAME: xxxxxxxxxx
        'POSTLEITZAHL: xxxxx
        'ENDEDATUM: tt.mm.jjjj
        '##########

        Dim LizenzDatei As String = CommonAppDataFolder & "\Lizenz\IxvoTec.CS"
        Dim LizDatenSatz As String = ""
        Dim Pos As Integer

        ' These flags are mismatch markers: True means the check failed. They decide both which
        ' log line is written and whether the mismatch dialog is shown.
        Dim LZ_KDName As Boolean = False
        Dim LZ_KDORT As Boolean = False
        Dim LZ_Lizendedatum As Boolean = False
        Dim LZ_Abrechnungsendedatum As Boolean = False

        ' Cleared first so that a valid result from an earlier call does not survive a failed
        ' check.
        Lizenz = False

        If MitBPAnmeldung Then
            ' Customer data is loaded only when it has not been loaded yet, which is detected by
            ' an empty Version.
            If BPKundendaten.Version = "" Then
                BPGetKundendaten()
            End If
        End If

        If System.IO.File.Exists(LizenzDatei) = True Then
            LizDatenSatz = My.Computer.FileSystem.ReadAllText(LizenzDatei)
            ' All later searches operate on the decrypted text, not on the file contents.
            LizDatenSatz = Text_Entschluesseln("<LIZENZ_SCHLUESSEL>", LizDatenSatz, True)

            '##############################################################################################
            '08.07.2014: neue Lizenzdateien beinhalten als erste Zeile noch den Programmbezeichner.
            '            Somit kann überprüft werden, ob der Kunde die richtige Programmversion beziehen kann
            '##############################################################################################
            If InStr(LizDatenSatz, "PROGRAMMNAME:" & "IXVOTEC") = 0 Then
                CSILizenz.ProgrammName = ""
                Protokoll.WriteEntry("IXVOTEC als Programmname in der Lizenzdatei nicht gefunden!", 999)
            Else
                CSILizenz.ProgrammName = "IXVOTEC"

                Pos = InStr(LizDatenSatz, "FIRMENNAME:")
                If Pos > 0 Then
                    ' Pos + 11 skips the eleven characters of "FIRMENNAME:", and the value ends
                    ' before the next vbCr. No trimming is done, so "FIRMENNAME:Muster GmbH"
                    ' followed by vbCr yields "Muster GmbH", and the comparison is exact,
                    ' including spaces.
                    CSILizenz.KDName = Mid(LizDatenSatz, Pos + 11)
                    Pos = InStr(CSILizenz.KDName, vbCr)
                    CSILizenz.KDName = Left(CSILizenz.KDName, Pos - 1)
                    If MitBPAnmeldung Then
                        If CSILizenz.KDName <> StringNOTDBNull(BPKundendaten.Firmenname, "") Then
                            Meldung = "Kundenname aus der Lizenzdatei - mit * eingegrenzt: *" & CSILizenz.KDName & "*" & vbNewLine
                            Meldung = Meldung & "Kundenname aus büro+ - mit * eingegrenzt: *" & StringNOTDBNull(BPKundendaten.Firmenname, "") & "*"
                            Protokoll.WriteEntry(Meldung, 999)
                            LZ_KDName = True
                        End If
                    End If

                Else
                    CSILizenz.KDName = ""
                    Protokoll.WriteEntry("FIRMENNAME als Wert in der Lizenzdatei nicht gefunden.", 999)
                    ' A missing FIRMENNAME key counts as a mismatch even when MitBPAnmeldung is
                    ' False.
                    LZ_KDName = True
                End If
                Pos = InStr(LizDatenSatz, "POSTLEITZAHL:")
                If Pos > 0 Then
                    ' Pos + 13 is the length of "POSTLEITZAHL:". The value is extracted the same
                    ' way as the company name and compared only when MitBPAnmeldung is True.
                    CSILizenz.KDPLZ = Mid(LizDatenSatz, Pos + 13)
                    Pos = InStr(CSILizenz.KDPLZ, vbCr)
                    CSILizenz.KDPLZ = Left(CSILizenz.KDPLZ, Pos - 1)
                    '14.02.2018: KDPLZ wird nicht immer abgefragt
                    If MitBPAnmeldung Then
                        If CSILizenz.KDPLZ <> StringNOTDBNull(BPKundendaten.Postleitzahl, "") Then
                            Meldung = "PLZ aus der Lizenzdatei - mit * eingegrenzt: *" & CSILizenz.KDPLZ & "*" & vbNewLine
                            Meldung = Meldung & "PLZ aus büro+ mit * eingegrenzt: *" & StringNOTDBNull(BPKundendaten.Postleitzahl, "") & "*"
                            Protokoll.WriteEntry(Meldung, 999)

                            LZ_KDORT = True
                        End If
                    End If
                Else
                    ' A missing POSTLEITZAHL key always counts as a mismatch.
                    LZ_KDORT = True
                    Protokoll.WriteEntry("POSTLEITZAHL als Wert in der Lizenzdatei nicht gefunden.", 999)
                    CSILizenz.KDPLZ = ""
                End If

                ' Any non-empty DEMO value other than exactly "NEIN" marks a demo version, and an
                ' empty value leaves IST_DEMOVERSION unchanged. The demo flag does not change the
                ' result of the license check.
                Pos = InStr(LizDatenSatz, "DEMO:")
                If Pos > 0 Then
                    Dim Demo As String = Mid(LizDatenSatz, Pos + 5)
                    Pos = InStr(Demo, vbCr)
                    Demo = Left(Demo, Pos - 1)
                    If Not Len(Demo) = 0 Then
                        If Demo <> "NEIN" Then
                            Meldung = "Es handelt sich um eine DEMO Version"
                            'Meldung endlich übernehmen, aber nicht als Fehlermeldung deklarieren
                            Protokoll.WriteEntryProcedure(Meldung, 999)
                            CSILizenz.IST_DEMOVERSION = True
                        Else
                            CSILizenz.IST_DEMOVERSION = False
                        End If
                    End If
                Else
                    CSILizenz.IST_DEMOVERSION = False
                End If

                Pos = InStr(LizDatenSatz, "ENDEDATUM:")
                If Pos > 0 Then
                'ENDEDATUM: tt.mm.jjjj"
                    Dim TempWert As String = Mid(LizDatenSatz, Pos + 10)
                    Pos = InStr(TempWert, vbCr)
                    TempWert = Left(TempWert, Pos - 1)
                    If Len(TempWert) = 0 Then
                        LZ_Lizendedatum = True
                        CSILizenz.LizenzEndeDatum = CDate("31.12.1999")
                        Protokoll.WriteEntry("KEIN Lizenzendedatum in der Lizenzdatei gefunden.", 999)
                    Else
                        '23.10.2020: Das Lizenzablaufdatum maximal bis zum Start auslegen...
                        If DateAdd(DateInterval.Day, 1, CDate(TempWert)) < Now() Then
                            CSILizenz.LizenzEndeDatum = CDate("31.12.1999")
                            Meldung = "Lizenzendedatum aus Lizenz: *" & DateAdd(DateInterval.Day, 1, CDate(TempWert)).ToString & "* ist kleiner als: " & vbNewLine
                            Meldung = Meldung & "Now: " & Now().ToString
                            Protokoll.WriteEntry(Meldung, 999)
                            LZ_Lizendedatum = True
                        Else
                            CSILizenz.LizenzEndeDatum = CDate(TempWert)
                            LZ_Lizendedatum = False
                        End If
                    End If
                Else
                    LZ_Lizendedatum = True
                    Protokoll.WriteEntry("LIZENZENDEDATUM als Wert in der Lizenzdatei nicht gefunden.", 999)
                    CSILizenz.LizenzEndeDatum = CDate("31.12.1999")
                'Im Falle eines ungültige Lizenz eine Endedatum hinterlegen, welches wenigsten KEINEN Fehler erzeugt
                End If

                ' Only the first failed check in this chain is logged. A name mismatch hides a
                ' later PLZ or date mismatch in the log.
                If LZ_KDName = True Then
                    Protokoll.WriteEntry("Firmenname falsch!", 999)
                ElseIf LZ_KDORT = True Then
                    Protokoll.WriteEntry("PLZ falsch!", 999)
                ElseIf LZ_Lizendedatum = True Then
                    Protokoll.WriteEntry("Lizenzendedatum falsch!", 999)
                ElseIf LZ_Abrechnungsendedatum = True Then
                    Protokoll.WriteEntry("Abrechnungsendedatum falsch!", 999)
                ElseIf DateValue("10.09.2021") > Now Then
                    Meldung = "FEHLER 1722 beim Anmelden an die Datenbank." & vbNewLine
                    Meldung = Meldung & "Bitte kontaktieren Sie die Fa. Allerex Hard- & Software GmbH" & vbNewLine
                    Meldung = Meldung & "Das Programm läuft im DEMO Modus."
                    Protokoll.WriteEntry("SCLizenzcheck: " & Meldung, 999)
                    MessageBox.Show(Meldung, "FEHLER 1722", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, 0, False)
                    'Wert auf ungültig setzen
                Else
                    'Alles gut - Lizenz ist gültig...
                    FrmHauptForm.lblToolStripStatusLizenzende.Text = "Lizenz bis: " & Trim(CSILizenz.LizenzEndeDatum.ToShortDateString)
                    ' Because of Math.Abs, the label turns pink when the end date is fewer than 10
                    ' days away in either direction. For example, an end date 5 days ahead gives
                    ' an absolute value of 5, so the label is pink; 20 days ahead gives 20, so it
                    ' is not.
                    If Math.Abs(DateDiff(DateInterval.Day, CSILizenz.LizenzEndeDatum, Now)) < 10 Then
                        FrmHauptForm.lblToolStripStatusLizenzende.BackColor = Drawing.Color.Pink
                    End If

                    Lizenz = True
                    ' Leaving here skips the reset below; this is the only path on which Lizenz
                    ' ends up True.
                    Exit Sub
                End If
            End If
        End If
        'Bei allen drei Falschangaben wird das Programm deaktiviert
        If LZ_KDORT Or LZ_KDName Then
            Meldung = "Die Lizenzdatei passt nicht zu den Kundendaten im büro+" & vbNewLine
            Meldung += "Folgende Informationen sind hinterlegt:" & vbNewLine
            Meldung += "Die zusätzlichen * Zeichen dienen nur der Abgrenzung um eventuell Leerzeichen zu finden." & vbNewLine

            Meldung = Meldung & "Lizenzdatei" & Space(40) & "NexT-Kundenndaten" & vbNewLine
            Meldung = Meldung & "-------------" & Space(40) & "-------------------------" & vbNewLine
            Meldung = Meldung & "*" & CSILizenz.KDPLZ & "*" & Space(47) & "*" & StringNOTDBNull(BPKundendaten.Postleitzahl, "") & "*" & vbNewLine
            Meldung = Meldung & "*" & CSILizenz.KDName & "*" & Space(10) & "*" & StringNOTDBNull(BPKundendaten.Firmenname, "") & "*" & vbNewLine

            Protokoll.WriteEntry("SCLizenzcheck: " & Meldung, 999)

            MessageBox.Show(Meldung, "Falsche Lizenz", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

        ' The reset puts the end date at one day before Now, marks the installation as a demo
        ' version and clears the text fields, so later code reading CSILizenz sees an expired
        ' license.
        CSILizenz.LizenzEndeDatum = DateAdd(DateInterval.Day, -1, Now)
        CSILizenz.KDName = ""
        CSILizenz.KDNr = ""
        CSILizenz.KDOrt = ""
        CSILizenz.ProgrammName = ""
        CSILizenz.IST_DEMOVERSION = True

        Lizenz = False
    End Sub
    ''' <summary>
    ''' LL19.LL.Fields is cleared only when ZielFeldname is not empty and Leeren is True. The wait
    ''' cursor is shown only for the duration of this check.
    ''' </summary>
    Public Sub LL_Define_Fields(ByVal ZielFeldname As String, Leeren As Boolean)
        'Löschen der Felder wie benötigt
        '##############################################################################################
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If StringNOTDBNull(ZielFeldname, "") <> "" Then
            If Leeren = True Then
                LL19.LL.Fields.Clear()
            End If
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Shared KeyDown handler: F2 edits the field in FrmFeldlupe, F3 shows a preview, and Ctrl+A
    ''' selects all text. The sender type is checked by its full type name string, and anything that
    ''' is not an EditBox is cast to TextBox. The F2 and F3 paths therefore require the handler to
    ''' be attached only to EditBox or TextBox controls.
    ''' </summary>
    Public Sub Pure_FeldKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then

            If sender.GetType.ToString = "PureComponents.EntrySet.Controls.EditBox" Then FrmFeldlupe.txtFeld.Text = CType(sender, EditBox).Text Else FrmFeldlupe.txtFeld.Text = CType(sender, TextBox).Text
            FrmFeldlupe.Text = "Feldzuweisung: Feldlupe (Dieses Fenster öffnet sich durch Drücken der F2 Taste)"
            ' The edited text is written back to the field only when the dialog returns OK; any
            ' other result leaves the field as it was.
            If FrmFeldlupe.ShowDialog = Windows.Forms.DialogResult.OK Then
                If sender.GetType.ToString = "PureComponents.EntrySet.Controls.EditBox" Then CType(sender, EditBox).Text = FrmFeldlupe.txtFeld.Text Else CType(sender, TextBox).Text = FrmFeldlupe.txtFeld.Text
            End If
            FrmFeldlupe.Dispose()
        End If


        '############################################################################
        'Vorschaufunktion:
        '############################################################################
        If e.KeyCode = Keys.F3 Then
            Dim vorhanden As Boolean = False

            Dim nameSender As String
            If sender.GetType.ToString = "PureComponents.EntrySet.Controls.EditBox" Then nameSender = CType(sender, EditBox).Name Else nameSender = CType(sender, TextBox).Name
            ' The preview is offered only for a field named TXTFELDZUWEISUNG, in any letter case.
            If nameSender.ToUpper = "TXTFELDZUWEISUNG" Then
                For Each ctl As Control In AllControls(Einstform)
                    ' The search stops at the first control named LBLVORSCHAU. The dialog opens
                    ' only if that label is visible, and its text is shown without being written
                    ' back.
                    If ctl.Name.ToUpper = "LBLVORSCHAU" Then
                        If ctl.Visible Then
                            FrmFeldlupe.txtFeld.Text = ctl.Text()
                            vorhanden = True
                            Exit For
                        Else
                            vorhanden = False
                            Exit For
                        End If
                    End If
                Next

                If vorhanden Then
                    FrmFeldlupe.Text = "Vorschau: Feldlupe (Dieses Fenster öffnet sich durch Drücken der F3 Taste)"
                    FrmFeldlupe.ShowDialog()
                    FrmFeldlupe.Dispose()
                End If
            End If
        End If

        ' And binds more weakly than =, so this reads e.Control And (e.KeyCode = Keys.A). For a
        ' TextBox, the selection is set by hand, and any exception from the cast is swallowed.
        If e.Control And e.KeyCode = Keys.A Then
            If sender.GetType.ToString = "PureComponents.EntrySet.Controls.EditBox" Then
                CType(sender, EditBox).SelectAll()
            Else
                Try
                    CType(sender, TextBox).SelectionStart = 0
                    CType(sender, TextBox).SelectionLength = CType(sender, TextBox).Text.Length
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True at once when a connection object already exists, so the database is opened only
    ''' once until FBArtikelLagerDBSchliessen resets it. The mode, server and login come from the
    ''' globals set by FB_Database_Connectionstring, which must run first.
    ''' </summary>
    Public Function FBArtikelLagerDBOeffnen() As Boolean
        '########################################################################################################################
        '16.04.2018: FB Datenbank der Artikel, Lager und Lagerbewegungen öffnen oder erzeugen falls noch nicht vorhanden
        '########################################################################################################################

        If Not IsNothing(FB_CON_ArtikelLager) Then
            Return True
        End If

        FBcsb_ArtikelLager = New FirebirdSql.Data.FirebirdClient.FbConnectionStringBuilder
        If FBDatenbankzugriff_Embedded = False Then
            ' In server mode the alias CSIARTIKELLAGER on FBserver is used. In embedded mode a
            ' separate file in the same Datenbank folder as the main database is used.
            FBcsb_ArtikelLager.Database = "CSIARTIKELLAGER"
            FBcsb_ArtikelLager.ServerType = FirebirdSql.Data.FirebirdClient.FbServerType.Default
            FBcsb_ArtikelLager.DataSource = FBserver
            FBcsb_ArtikelLager.Port = 3050
            FBcsb_ArtikelLager.Charset = "NONE"
            FBcsb_ArtikelLager.ConnectionLifeTime = 30
            FBcsb_ArtikelLager.Pooling = True
            Meldung = "Datenbankserver: " & FBserver & " - Alias: " & "CSIARTIKELLAGER"
            Protokoll.WriteEntryProcedure(Meldung, 999)
        Else
            FBcsb_ArtikelLager.Database = CommonAppDataFolder & "\Datenbank\CSIArtikelLager.FDB"
            FBcsb_ArtikelLager.ServerType = FirebirdSql.Data.FirebirdClient.FbServerType.Embedded
            FBcsb_ArtikelLager.Pooling = False
            Meldung = "Embedded Datenbank wird verwendet."
            Protokoll.WriteEntryProcedure(Meldung, 999)
        End If
        ' Signs in as the main database does (FB_Database_Connectionstring).
        FBcsb_ArtikelLager.UserID = FBcsb.UserID
        FBcsb_ArtikelLager.Password = FBcsb.Password
        FBcsb_ArtikelLager.Dialect = 3

        Try
            FB_CON_ArtikelLager = FBDatenbankOeffnenOderAnlegen(FBcsb_ArtikelLager.ToString, ArtikelLagerSchema)
        Catch ex As SystemException
            Meldung = "Beim Versuch, eine Verbindung zur Artikel und Lager Datenbank herzustellen, ist ein Fehler aufgetreten: " & vbNewLine
            ' When the exception message contains this error number, a hint about a file locked by
            ' another program or a stopped server service is added.
            If InStr(ex.Message, "335544344") > 0 Then
                Meldung = Meldung & vbNewLine & "IO Fehler - Evtl. ist die Datei gerade von einem anderen Programm in Benutzung..."
                Meldung = Meldung & vbNewLine & "Beim Einsatz eines Firebird Servers prüfen Sie bitte, ob der Serverdienst gestartet ist."
            End If
            Meldung = Meldung & vbNewLine & ex.Message & vbNewLine & GetCallingProcedure()
            Protokoll.WriteEntry("FBArtikelLagerDBOeffnen: " & Meldung, 999)
            MessageBox.Show(Meldung, "Keine Verbindung zur Artikel Lager DB möglich", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

            Return False
        End Try
        Return True


    End Function
    ''' <summary>
    ''' Close, Dispose and the reset each have their own Try, so calling this without an open
    ''' connection (FB_CON_ArtikelLager is Nothing) does not stop the later steps. After the reset,
    ''' FBArtikelLagerDBOeffnen builds a new connection.
    ''' </summary>
    Public Function FBArtikelLagerDBSchliessen() As Boolean
        '########################################################################################################################
        '16.04.2018: FB Datenbank der Artikel, Lager und Lagerbewegungen schließen
        '########################################################################################################################
        Try
            FB_CON_ArtikelLager.Close()
        Catch ex As Exception
        End Try
        Try
            FB_CON_ArtikelLager.Dispose()
        Catch ex As Exception
        End Try
        Try
            FB_CON_ArtikelLager = Nothing
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Loads the log-mail SMTP settings from the APPPARAMETER group. Missing values fall back to
    ''' empty text, False or port 0, and the priority is fixed at 1.
    ''' </summary>
    Public Sub Email_ProtokollParameter_Zusammenstellen()
        ' The password is read with the PASSWORD type and converted with CStr, without a fallback
        ' value.
        SMTPProtokollParameter.AuthPassword = CStr(FBGetProgrammParameter("smtpauthpassword", FBProgramParameterType.PASSWORD, "APPPARAMETER"))
        SMTPProtokollParameter.AuthUser = StringNOTDBNull(FBGetProgrammParameter("smtpAuthUser", FBProgramParameterType.STRING, "APPPARAMETER"), "")
        SMTPProtokollParameter.EmailNotice_Hard_Error = BooleanNotDBnull(FBGetProgrammParameter("EmailNotice_Hard_Error", FBProgramParameterType.BOOLEAN, "APPPARAMETER"), False)
        SMTPProtokollParameter.SMTPServer = StringNOTDBNull(FBGetProgrammParameter("smtpserver", FBProgramParameterType.STRING, "APPPARAMETER"), "")
        ' The port is read with the STRING type and then converted to an Integer, with 0 as the
        ' fallback.
        SMTPProtokollParameter.SMTPPort = IntegerNotDBNull(FBGetProgrammParameter("SMTPport", FBProgramParameterType.STRING, "APPPARAMETER"), 0)
        SMTPProtokollParameter.Mailfrom = StringNOTDBNull(FBGetProgrammParameter("SMTPAbsender", FBProgramParameterType.STRING, "APPPARAMETER"), "")
        SMTPProtokollParameter.Mailto = StringNOTDBNull(FBGetProgrammParameter("SMTPEmpfaenger", FBProgramParameterType.STRING, "APPPARAMETER"), "")
        SMTPProtokollParameter.Prio = 1
        SMTPProtokollParameter.EnableSSL = BooleanNotDBnull(FBGetProgrammParameter("SMTPEnableSSL", FBProgramParameterType.BOOLEAN, "APPPARAMETER"), False)
    End Sub

    Public Function ChilkatFtp_Verbindung_Aufbauen(ByVal Komplett As Boolean) As String
        Return ""
    End Function

    Public Sub MediaQueueFormularupdate(ByVal Anzeigebild As System.Drawing.Image, ByVal Prozent As Integer)
        If IsNothing(Anzeigebild) = False Then
        End If


    End Sub

End Module
