''' <summary>
''' Die büro+ Schicht: Anmeldung, Datensätze (AutoDataSet) der büro+ Tabellen, Bilder,
''' Mengenfaktoren und die lokale Liste der benötigten büro+ Felder (Tabelle BPFELDER).
''' </summary>
Module MdlBPFelderFB

	''' <summary>
	''' The logged-on büro+ application, or Nothing. It is set in BPInitialisieren and cleared in
	''' BPAPP_ComObject_loeschen; the table openers use it directly.
	''' </summary>
	Public BPapp As BpNT.Application = Nothing
	Public BPProgrammversion As String = "büro+"

	''' <summary>
	''' Filled by BPGetKundendaten. Version is reset to "" when reading fails.
	''' </summary>
	Public Structure BPKundendatenStruktur
		Public Version As String
		Public Firmenname As String
		Public Postleitzahl As String
	End Structure
	Public BPKundendaten As BPKundendatenStruktur

	''' <summary>
	''' Holds the uppercase names of opened tables plus markers such as "ARTIKEL_INIT" for one-time
	''' extra setup. The logoff routine clears it along with the lower-case list, so every table is
	''' opened again after a new login.
	''' </summary>
	Public BPTabelleInitialisiert As New List(Of String)
	Public BPTabelleInitialisiert_Lower As New List(Of String)

	''' <summary>
	''' Each dataset stays Nothing until its initialiser opens it. BPTabelle_Auswaehlen and LL19's
	''' source lookup read these fields, and their cursors are shared by every caller.
	''' </summary>
	Public BPArtikel As BpNT.AutoDataSet
	Public BPLager As BpNT.AutoDataSet
	Public BPLagerbestand As BpNT.AutoDataSet
	Public BPArtikelGebinde As BpNT.AutoDataSet
	Public BPArtikelLieferanten As BpNT.AutoDataSet
	Public BPBenutzer As BpNT.AutoDataSet
	Public BPBilder As BpNT.AutoDataSet
	Public BPMandant As BpNT.AutoDataSet
	Public BPMandant_Einh As BpNT.AutoDataSet
	Public BPMandant_Lags As BpNT.AutoDataSet
	Public BPMandant_ArtAP As BpNT.AutoDataSet

	''' <summary>
	''' Field handles set by BPKonstArtikelGebinde_init; they remain Nothing when a field or the
	''' dataset is missing.
	''' </summary>
	Public BPArtikelGebinde_ArtNr As BpNT.AutoField = Nothing
	Public BPArtikelGebinde_BarCD As BpNT.AutoField = Nothing
	Public BPArtikelGebinde_Einh As BpNT.AutoField = Nothing

	Public BPLager_Stammlagerliste As New List(Of String)

	''' <summary>
	''' Set during initialisation: the image count by BPArtikel_Initialisieren and the variant count
	''' by BPMandant_ArtAP_Initialisieren.
	''' </summary>
	Public BPAnzahl_freigeschalteter_Artikelbilder As Integer = 0
	Public BPAnzahl_freigeschalteter_Artikelvarianten As Integer = 0

	''' <summary>
	''' Maps a unit to its quantity factor with case-insensitive keys;
	''' BPMandant_Einh_MengenfaktorHash_Einlesen replaces the whole table.
	''' </summary>
	Public BPMandant_Einh_Mengenfaktor_Hash As New Hashtable(StringComparer.OrdinalIgnoreCase)

	''' <summary>
	''' Selects a dataset in BPTabelle_Auswaehlen; each value maps to one of the module's datasets.
	''' </summary>
	Public Enum BPTabellenname_Auswahl
		ARTIKEL
		LAGER
		ARTIKELGEBINDE
		ARTIKELLIEFERANTEN
		MANDANT_ARTAP
	End Enum

	Public Enum BPBildType
		EMPTY
		PNG
		JPG
		GIF
		BMP
	End Enum

	''' <summary>
	''' SET_ fields are inputs and GET_ fields are results. The structure is passed by value, so
	''' callers must use the returned copy.
	''' </summary>
	Public Structure BPBildstruktur
		Public SET_Bildnummer As Integer
		Public SET_IDFeld As String
		Public SET_MitGotoKeySuche As Boolean
		Public SET_Tabellenname As BPTabellenname_Auswahl
		Public SET_Speicherort_mit_Name_ohne_Endung As String
		Public GET_Bildtyp As BPBildType
		Public GET_Bildname_mit_Endung As String
	End Structure

#Region "Anmeldung"

	Public Function BPInitialisieren(ByVal Benutzer As String, ByVal Kennwort As String, ByVal Mandant As String, ByVal Firma As String, ByVal Produkt As String) As Boolean
		' Ends any previous session first, so a repeated call replaces the login instead of adding
		' a second one.
		BPAPP_ComObject_loeschen(False)
		Try
			If Mandant Is Nothing OrElse Mandant.Trim = "" Then
				Throw New Exception("Es wurde kein Mandant angegeben.")
			End If
			BPapp = New BpNT.Application
			' On success the caller still has to open the tables; no dataset is created here.
			BPapp.Init(Firma, Mandant.Trim, Benutzer, Kennwort)
			Protokoll.WriteEntry("BPInitialisieren: Anmeldung an " & BPProgrammversion & " (Mandant " & Mandant & ", Benutzer " & Benutzer & ", " & Produkt & ") erfolgreich.", 999)
			Return True
		Catch ex As Exception
			Meldung = "Die Anmeldung an " & BPProgrammversion & " ist fehlgeschlagen." & vbNewLine
			Meldung &= ex.Message
			Protokoll.WriteEntry("BPInitialisieren: " & Meldung, 999)
			MsgBox(Meldung, MsgBoxStyle.Critical, "Fehler beim Zugriff auf " & BPProgrammversion)
			' Cleans up again so that an application object created before a failing Init does not
			' remain in BPapp.
			BPAPP_ComObject_loeschen(False)
			Return False
		End Try
	End Function

	''' <summary>Meldet von büro+ ab und gibt alle Datensätze frei. Darf mehrfach und ohne BPapp aufgerufen werden.</summary>
	Public Sub BPAPP_ComObject_loeschen(ByVal MitProtokoll As Boolean)
		' All references and the opened-table list are reset before the BPapp check, so even a
		' call without a login leaves every initialiser free to reopen its table.
		BPArtikelGebinde_ArtNr = Nothing
		BPArtikelGebinde_BarCD = Nothing
		BPArtikelGebinde_Einh = Nothing
		BPArtikel = Nothing
		BPLager = Nothing
		BPLagerbestand = Nothing
		BPArtikelGebinde = Nothing
		BPArtikelLieferanten = Nothing
		BPBenutzer = Nothing
		BPBilder = Nothing
		BPMandant = Nothing
		BPMandant_Einh = Nothing
		BPMandant_Lags = Nothing
		BPMandant_ArtAP = Nothing
		BPBestelleingang = Nothing
		BPBestelleingang_ArtNr = Nothing
		BPTabelleInitialisiert.Clear()
		BPTabelleInitialisiert_Lower.Clear()

		If BPapp Is Nothing Then Exit Sub
		Try
			BPapp.LogOff()
		Catch ex As Exception
			' Log writes depend on MitProtokoll and an existing Protokoll, so the routine can run
			' before the log exists. BPapp is cleared even when LogOff fails.
			If MitProtokoll And Not Protokoll Is Nothing Then Protokoll.WriteErrorEntry("BPAPP_ComObject_loeschen: " & ex.Message)
		End Try
		BPapp = Nothing
		If MitProtokoll And Not Protokoll Is Nothing Then Protokoll.WriteEntry("BPAPP_ComObject_loeschen: Verbindung zu " & BPProgrammversion & " beendet.", 999)
	End Sub

	''' <summary>"Text|Nummer" der installierten büro+ Version; bei Fehler "|0".</summary>
	Public Function BPVersion_Registry() As String
		Try
			' Uses a separate instance without a login. Any result without "|" and any exception
			' become "|0", so a caller splitting at "|" gets at least two parts.
			Dim app As New BpNT.Application
			Dim v As String = app.GetVersionEx
			If v Is Nothing OrElse Not v.Contains("|") Then Return "|0"
			Return v
		Catch ex As Exception
			Return "|0"
		End Try
	End Function

	''' <summary>Liest Version, Firmenname und Postleitzahl; funktioniert auch vor der Anmeldung.</summary>
	Public Function BPGetKundendaten() As Boolean
		Try
			Dim app As BpNT.Application = BPapp
			' Falls back to a fresh instance, so the data can be read before BPInitialisieren.
			If app Is Nothing Then app = New BpNT.Application
			Dim ds As BpNT.AutoDataSet = app.DataSetInfos.Item("Mandant").CreateDataSet
			ds.First()
			' When logged on, the cursor moves to the row whose Nr equals the active Mandant.
			' Without a match, or without a login, the first row is used.
			If app.IsLoggedOn Then
				Do While Not ds.Eof
					If String.Equals(ds.Fields("Nr").Text, app.Mandant, StringComparison.OrdinalIgnoreCase) Then Exit Do
					ds.Next()
				Loop
				If ds.Eof Then ds.First()
			End If
			' Eof is reached here only when the Mandant table has no rows.
			If ds.Eof Then
				Meldung = "In " & BPProgrammversion & " ist kein Mandant vorhanden."
				Protokoll.WriteEntry("BPGetKundendaten: " & Meldung, 999)
				Return False
			End If
			' The version text is the part of GetVersionEx before the first "|".
			BPKundendaten.Version = app.GetVersionEx.Split("|"c)(0)
			BPKundendaten.Firmenname = ds.Fields("Firmenname").Text.Trim
			BPKundendaten.Postleitzahl = ds.Fields("PLZ").Text.Trim
			Return True
		Catch ex As Exception
			Meldung = "Die Kundendaten konnten nicht aus " & BPProgrammversion & " gelesen werden." & vbNewLine & ex.Message
			Protokoll.WriteEntry("BPGetKundendaten: " & Meldung, 999)
			BPKundendaten.Version = ""
			Return False
		End Try
	End Function

	''' <summary>Kommaliste aller Mandanten, der übergebene zuerst.</summary>
	Public Function BPMandanten_Auflisten(ByVal Mandant As String) As String
		Dim Liste As New List(Of String)
		' The given Mandant goes first. Example: " 2 " with rows 1, 2, 3 gives "2,1,3", because
		' the repeat of 2 is skipped case-insensitively.
		If Mandant IsNot Nothing AndAlso Mandant.Trim <> "" Then Liste.Add(Mandant.Trim)
		Try
			Dim app As BpNT.Application = BPapp
			If app Is Nothing Then app = New BpNT.Application
			Dim ds As BpNT.AutoDataSet = app.DataSetInfos.Item("Mandant").CreateDataSet
			ds.First()
			Do While Not ds.Eof
				Dim nr As String = ds.Fields("Nr").Text.Trim
				If nr <> "" AndAlso Not Liste.Exists(Function(x) String.Equals(x, nr, StringComparison.OrdinalIgnoreCase)) Then Liste.Add(nr)
				ds.Next()
			Loop
		Catch ex As Exception
			' On an error the list gathered so far is still returned.
			Protokoll.WriteErrorEntry("BPMandanten_Auflisten: " & ex.Message)
		End Try
		Return String.Join(",", Liste)
	End Function

	Public Function BPBenutzer_Berechtigungsbezeichnung(ByVal Benutzer As String) As String
		Try
			' Without a login, or without a matching name, the result is "". The first row whose
			' name matches case-insensitively supplies the Berechtigung text.
			If BPapp Is Nothing Then Return ""
			Dim ds As BpNT.AutoDataSet = BPapp.DataSetInfos.Item("Benutzer").CreateDataSet
			ds.First()
			Do While Not ds.Eof
				If String.Equals(ds.Fields("Name").Text.Trim, Benutzer.Trim, StringComparison.OrdinalIgnoreCase) Then
					Return ds.Fields("Berechtigung").Text
				End If
				ds.Next()
			Loop
		Catch ex As Exception
			Protokoll.WriteErrorEntry("BPBenutzer_Berechtigungsbezeichnung: " & ex.Message)
		End Try
		Return ""
	End Function

#End Region

#Region "Tabellen initialisieren"

	''' <summary>Öffnet eine büro+ Tabelle nach dem Muster von BPBestelleingang_Initialisieren.</summary>
	Private Function BPTabelle_Oeffnen(ByVal Tabellenname As String, ByRef ds As BpNT.AutoDataSet, ByVal Prozedur As String) As Boolean
		' A recorded name returns True without touching ds, so the ByRef target is assigned once
		' per login.
		If BPTabelleInitialisiert.Contains(Tabellenname.ToUpper) Then Return True
		Try
			ds = BPapp.DataSetInfos.Item(Tabellenname).CreateDataSet
		Catch ex As Exception
			Meldung = "Fehler beim Versuch die Tabelle " & Tabellenname & " zu initialisieren." & vbNewLine
			Meldung &= ex.Message
			Protokoll.WriteEntry(Prozedur & ": " & Meldung, 999)
			MsgBox(Meldung, MsgBoxStyle.Critical, "Fehler beim Zugriff auf " & BPProgrammversion)
			Return False
		End Try
		' The name is recorded only after CreateDataSet succeeded, so a failed open is tried again
		' on the next call.
		BPTabelleInitialisiert.Add(Tabellenname.ToUpper)
		' A freshly opened table starts on its first record.
		ds.First()
		Return True
	End Function

	''' <summary>Öffnet eine Tabelle, die nicht jede büro+ Installation hat; fehlt sie, ist das kein Fehler.</summary>
	Private Function BPTabelle_Optional_Oeffnen(ByVal Tabellenname As String, ByRef ds As BpNT.AutoDataSet, ByVal Prozedur As String) As Boolean
		If BPTabelleInitialisiert.Contains(Tabellenname.ToUpper) Then Return True
		Try
			ds = BPapp.DataSetInfos.Item(Tabellenname).CreateDataSet
		Catch ex As Exception
			' A missing table counts as success with ds Nothing. It is not recorded, so every
			' later call tries again and callers must check the dataset for Nothing.
			ds = Nothing
			Protokoll.WriteEntry(Prozedur & ": Tabelle " & Tabellenname & " ist nicht vorhanden (" & ex.Message & ").", 999)
			Return True
		End Try
		BPTabelleInitialisiert.Add(Tabellenname.ToUpper)
		ds.First()
		Return True
	End Function

	Public Function BPGlobalData_Initialisieren(Optional ByVal MitInit As Boolean = True) As Boolean
		If BPapp Is Nothing Then
			Meldung = "Es besteht keine Verbindung zu " & BPProgrammversion & "."
			Protokoll.WriteEntry("BPGlobalData_Initialisieren: " & Meldung, 999)
			Return False
		End If
		' Currently only the Artikel table belongs to the global data.
		Return BPArtikel_Initialisieren(MitInit)
	End Function

	Public Function BPArtikel_Initialisieren(Optional ByVal MitInit As Boolean = True) As Boolean
		If Not BPTabelle_Oeffnen("Artikel", BPArtikel, "BPArtikel_Initialisieren") Then Return False

		' The "ARTIKEL_INIT" marker makes the count run once per login. With MitInit False the
		' previous count stays.
		If MitInit And Not BPTabelleInitialisiert.Contains("ARTIKEL_INIT") Then
			'freigeschaltete Bildfelder zählen: Bild, Bild2, Bild3 ...
			Dim Felder As New List(Of String)
			For Each f In BPArtikel.FieldNames
				Felder.Add(f.ToUpper)
			Next
			BPAnzahl_freigeschalteter_Artikelbilder = 0
			If Felder.Contains("BILD") Then
				BPAnzahl_freigeschalteter_Artikelbilder = 1
				' Counts contiguous image fields only: with Bild, Bild2 and Bild4 the result is 2,
				' because the missing Bild3 stops the loop.
				Do While Felder.Contains("BILD" & (BPAnzahl_freigeschalteter_Artikelbilder + 1).ToString)
					BPAnzahl_freigeschalteter_Artikelbilder += 1
				Loop
			End If
			BPTabelleInitialisiert.Add("ARTIKEL_INIT")
		End If
		Return True
	End Function

	Public Sub BPKonstArtikelGebinde_init()
		' Fehlende Felder lassen die Variable auf Nothing, ohne Fehler.
		On Error Resume Next
		BPArtikelGebinde_ArtNr = BPArtikelGebinde.Fields("ArtNr")
		BPArtikelGebinde_BarCD = BPArtikelGebinde.Fields("BarCD")
		BPArtikelGebinde_Einh = BPArtikelGebinde.Fields("Einh")
	End Sub

	Public Function BPArtikelGebinde_Initialisieren(Optional ByVal MitInit As Boolean = True) As Boolean
		If Not BPTabelle_Oeffnen("ArtikelGebinde", BPArtikelGebinde, "BPArtikelGebinde_Initialisieren") Then Return False
		' The field handles are fetched once per login, guarded by the marker.
		If MitInit And Not BPTabelleInitialisiert.Contains("ARTIKELGEBINDE_INIT") Then
			BPKonstArtikelGebinde_init()
			BPTabelleInitialisiert.Add("ARTIKELGEBINDE_INIT")
		End If
		Return True
	End Function

	Public Function BPArtikelLieferanten_Initialisieren(Optional ByVal MitInit As Boolean = True) As Boolean
		Return BPTabelle_Oeffnen("ArtikelLieferanten", BPArtikelLieferanten, "BPArtikelLieferanten_Initialisieren")
	End Function

	Public Function BPBenutzer_Initialisieren(Optional ByVal MitInit As Boolean = True) As Boolean
		Return BPTabelle_Oeffnen("Benutzer", BPBenutzer, "BPBenutzer_Initialisieren")
	End Function

	Public Function BPbilder_initialisieren(Optional ByVal MitInit As Boolean = True) As Boolean
		' Bilder is optional, so a True result can still leave BPBilder at Nothing.
		Return BPTabelle_Optional_Oeffnen("Bilder", BPBilder, "BPbilder_initialisieren")
	End Function

	Public Function BPMandant_Initialisieren(Optional ByVal MitInit As Boolean = True) As Boolean
		Return BPTabelle_Oeffnen("Mandant", BPMandant, "BPMandant_Initialisieren")
	End Function

	Public Function BPMandant_Einh_Initialisieren(Optional ByVal MitInit As Boolean = True) As Boolean
		If Not BPTabelle_Oeffnen("Mandant_Einh", BPMandant_Einh, "BPMandant_Einh_Initialisieren") Then Return False
		' The unit factors are read once per login and only when MitInit is True.
		If MitInit And Not BPTabelleInitialisiert.Contains("MANDANT_EINH_INIT") Then
			BPMandant_Einh_MengenfaktorHash_Einlesen()
			BPTabelleInitialisiert.Add("MANDANT_EINH_INIT")
		End If
		Return True
	End Function

	Public Function BPMandant_Lags_Initialisieren(Optional ByVal MitInit As Boolean = True) As Boolean
		Return BPTabelle_Oeffnen("Mandant_Lags", BPMandant_Lags, "BPMandant_Lags_Initialisieren")
	End Function

	Public Function BPLager_Initialisieren(Optional ByVal MitInit As Boolean = True) As Boolean
		Return BPTabelle_Oeffnen("Lager", BPLager, "BPLager_Initialisieren")
	End Function

	Public Function BPLagerbestand_Initialisieren(Optional ByVal MitInit As Boolean = True) As Boolean
		Return BPTabelle_Optional_Oeffnen("Lagerbestand", BPLagerbestand, "BPLagerbestand_Initialisieren")
	End Function

	Public Function BPMandant_ArtAP_Initialisieren(Optional ByVal MitInit As Boolean = True) As Boolean
		If Not BPTabelle_Oeffnen("Mandant_ArtAP", BPMandant_ArtAP, "BPMandant_ArtAP_Initialisieren") Then Return False
		'jede Artikelausprägung (Farbe, Größe ...) ist eine freigeschaltete Variante
		BPAnzahl_freigeschalteter_Artikelvarianten = BPMandant_ArtAP.RecordCount
		Return True
	End Function

#End Region

#Region "Lager"

	''' <summary>Stammlager des aktuellen Mandanten; ist keines gekennzeichnet, alle Lager.</summary>
	Public Function BPGetLager_Stammlagerliste() As List(Of String)
		Dim Stamm As New List(Of String)
		Dim Alle As New List(Of String)
		Try
			If BPMandant_Lags Is Nothing Then
				' Opens without MitInit; if that fails, an empty list is returned.
				If Not BPMandant_Lags_Initialisieren(False) Then Return Stamm
			End If
			BPMandant_Lags.First()
			Do While Not BPMandant_Lags.Eof
				Dim LagNr As String = BPMandant_Lags.Fields("LagNr").Text.Trim
				' Rows without LagNr are ignored. Example: row 1 flagged as Stammlager and row 2
				' not gives {"1"}; with neither flagged the result is {"1","2"}.
				If LagNr <> "" Then
					Alle.Add(LagNr)
					If BooleanNotDBnull(BPMandant_Lags.Fields("Stammlager").Value, False) Then Stamm.Add(LagNr)
				End If
				BPMandant_Lags.Next()
			Loop
			' Returns the shared cursor to the first row for other users of BPMandant_Lags.
			BPMandant_Lags.First()
		Catch ex As Exception
			Protokoll.WriteErrorEntry("BPGetLager_Stammlagerliste: " & ex.Message)
		End Try
		' The fallback to all stores also applies when an error stopped the loop early.
		If Stamm.Count = 0 Then Return Alle
		Return Stamm
	End Function

	''' <summary>Setzt den aktuellen Lagersatz in den Bearbeitungsmodus; "" bei Erfolg, sonst die Fehlermeldung.</summary>
	Public Function BPLager_Edit() As String
		Try
			' Errors come back as text instead of an exception, which includes the case where
			' BPLager has not been opened.
			BPLager.Edit()
			Return ""
		Catch ex As Exception
			Return "BPLager_Edit: " & ex.Message
		End Try
	End Function

#End Region

#Region "Indizes, Bilder, Mengenfaktoren"

	Private Function BPTabelle_Auswaehlen(ByVal Tabelle As BPTabellenname_Auswahl) As BpNT.AutoDataSet
		Select Case Tabelle
			Case BPTabellenname_Auswahl.ARTIKEL : Return BPArtikel
			Case BPTabellenname_Auswahl.LAGER : Return BPLager
			Case BPTabellenname_Auswahl.ARTIKELGEBINDE : Return BPArtikelGebinde
			Case BPTabellenname_Auswahl.ARTIKELLIEFERANTEN : Return BPArtikelLieferanten
			Case BPTabellenname_Auswahl.MANDANT_ARTAP : Return BPMandant_ArtAP
		End Select
		Return Nothing
	End Function

	Public Function BPIstIndexFreigeschaltet(ByVal Tabelle As BPTabellenname_Auswahl, ByVal Indexname As String) As Boolean
		Dim ds As BpNT.AutoDataSet = BPTabelle_Auswaehlen(Tabelle)
		If ds Is Nothing Then Return False
		Try
			' An unknown index name makes Indices throw, and that is reported as False.
			Return ds.Indices(Indexname) IsNot Nothing
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>Schreibt Bild n des aktuellen Datensatzes als Datei; GET_Bildtyp EMPTY, wenn keines vorhanden ist.</summary>
	Public Function BPBild_extrahieren(ByVal s As BPBildstruktur) As BPBildstruktur
		' Results are reset first, so every early return reports EMPTY and an empty file name.
		s.GET_Bildtyp = BPBildType.EMPTY
		s.GET_Bildname_mit_Endung = ""
		Try
			Dim ds As BpNT.AutoDataSet = BPTabelle_Auswaehlen(s.SET_Tabellenname)
			If ds Is Nothing Then Return s

			If s.SET_MitGotoKeySuche Then
				' The key search moves the cursor of the shared dataset, so a caller walking
				' through the same dataset loses its position.
				ds.Indices("ID").Select()
				ds.SetKey()
				ds.Fields("ID").AsString = s.SET_IDFeld
				If Not ds.GotoKey Then Return s
			End If
			If ds.Eof Then Return s

			Dim Feldname As String = "Bild"
			' Numbers up to 1 read "Bild", and 2 reads "Bild2", matching the count made in
			' BPArtikel_Initialisieren.
			If s.SET_Bildnummer > 1 Then Feldname &= s.SET_Bildnummer.ToString
			Dim Inhalt As Object = ds.Fields(Feldname).Value
			If Inhalt Is Nothing OrElse IsDBNull(Inhalt) Then Return s

			Dim Daten As Byte()
			' Image content may arrive as a byte array or as Base64 text, and both end up as
			' bytes.
			If TypeOf Inhalt Is Byte() Then
				Daten = CType(Inhalt, Byte())
			Else
				Dim Text As String = Inhalt.ToString.Trim
				If Text = "" Then Return s
				Daten = Convert.FromBase64String(Text)
			End If
			' Fewer than four bytes are rejected here, so the comparisons below can index
			' positions 0 to 3.
			If Daten.Length < 4 Then Return s

			Dim Endung As String
			' The format is recognised from the leading bytes, and the extension follows from the
			' match.
			If Daten(0) = &H89 AndAlso Daten(1) = &H50 AndAlso Daten(2) = &H4E AndAlso Daten(3) = &H47 Then
				s.GET_Bildtyp = BPBildType.PNG : Endung = ".png"
			ElseIf Daten(0) = &HFF AndAlso Daten(1) = &HD8 Then
				s.GET_Bildtyp = BPBildType.JPG : Endung = ".jpg"
			ElseIf Daten(0) = &H47 AndAlso Daten(1) = &H49 AndAlso Daten(2) = &H46 Then
				s.GET_Bildtyp = BPBildType.GIF : Endung = ".gif"
			ElseIf Daten(0) = &H42 AndAlso Daten(1) = &H4D Then
				s.GET_Bildtyp = BPBildType.BMP : Endung = ".bmp"
			Else
				Protokoll.WriteEntry("BPBild_extrahieren: unbekanntes Bildformat in " & Feldname & ".", 999)
				Return s
			End If

			s.GET_Bildname_mit_Endung = s.SET_Speicherort_mit_Name_ohne_Endung & Endung
			' Writes to the given path plus the extension, replacing an existing file.
			IO.File.WriteAllBytes(s.GET_Bildname_mit_Endung, Daten)
		Catch ex As Exception
			Protokoll.WriteErrorEntry("BPBild_extrahieren: " & ex.Message)
			' Invalid Base64 or a failing file write reset the results, so callers see EMPTY.
			s.GET_Bildtyp = BPBildType.EMPTY
			s.GET_Bildname_mit_Endung = ""
		End Try
		Return s
	End Function

	''' <summary>Füllt BPMandant_Einh_Mengenfaktor_Hash (Einheit → Mengenfaktor) aus der Einheitentabelle des Mandanten.</summary>
	Public Sub BPMandant_Einh_MengenfaktorHash_Einlesen()
		Dim Hash As New Hashtable(StringComparer.OrdinalIgnoreCase)
		Try
			'eigener Datensatz, damit der Cursor von BPMandant_Einh (auch aus dem Worker) unberührt bleibt
			Dim ds As BpNT.AutoDataSet = BPapp.DataSetInfos.Item("Mandant_Einh").CreateDataSet
			ds.First()
			Do While Not ds.Eof
				Dim Einh As String = ds.Fields("Einh").Text.Trim
				' The first entry per unit wins and later duplicates are skipped.
				If Einh <> "" AndAlso Not Hash.ContainsKey(Einh) Then
					Dim Faktor As Double = DoubleNOTDBNull(ds.Fields("Mengenfaktor").Value, 1)
					' A stored 0 is stored as factor 1, e.g. unit "Kart" with Mengenfaktor 0 maps
					' to 1.0.
					If Faktor = 0 Then Faktor = 1
					Hash.Add(Einh, Faktor)
				End If
				ds.Next()
			Loop
		Catch ex As Exception
			Protokoll.WriteErrorEntry("BPMandant_Einh_MengenfaktorHash_Einlesen: " & ex.Message)
		End Try
		' The new table replaces the old one only after reading, so readers never see one half
		' filled; after an error the partial table still replaces it.
		BPMandant_Einh_Mengenfaktor_Hash = Hash
	End Sub

#End Region

#Region "BPFELDER"

	''' <summary>Legt die Tabelle BPFELDER (benötigte büro+ Felder) in der Hauptdatenbank an und füllt die Vorgaben.</summary>
	Public Sub BPFelder_TabelleAnlegen()
		Try
			' Creates the table only if it is missing.
			If Not FBExistsTable("BPFELDER", FBConnection) Then
				FBExecuteSQLNonQuery("CREATE TABLE BPFELDER (ID INTEGER NOT NULL PRIMARY KEY, TABELLE VARCHAR(255), FELDNAME VARCHAR(255))", FBConnection)
			End If

			' Defaults are inserted only into an empty table, so entries added or changed later
			' stay.
			If FBGetRecordcount("BPFELDER", "", FBConnection) > 0 Then Exit Sub

			' Each row holds a table name in column 0 and a field name in column 1.
			Dim Vorgaben As String(,) = {
				{"Artikel", "ArtNr"}, {"Artikel", "LtzAend"},
				{"ArtikelGebinde", "ArtNr"}, {"ArtikelGebinde", "BarCD"}, {"ArtikelGebinde", "Einh"},
				{"Lager", "ArtNr"}, {"Lager", "LagNr"}, {"Lager", "Mge"}, {"Lager", "InvMge"}, {"Lager", "InvDat"},
				{"Lager", "InvMgeKz"}, {"Lager", "InvLagMge"}, {"Lager", "Info"},
				{"Mandant_Einh", "Einh"}, {"Mandant_Einh", "Mengenfaktor"},
				{"Mandant_Lags", "LagNr"}, {"Mandant_Lags", "Stammlager"},
				{"Bestelleingang", "ArtNr"}}

			For i As Integer = 0 To Vorgaben.GetUpperBound(0)
				Using cmd As New FbCommand("INSERT INTO BPFELDER (ID, TABELLE, FELDNAME) VALUES (@ID, @TABELLE, @FELDNAME)", FBConnection)
					' IDs run from 1 in array order, and BPFelder_Plausibelprüfung reads the rows
					' back in that order.
					cmd.Parameters.AddWithValue("@ID", i + 1)
					cmd.Parameters.AddWithValue("@TABELLE", Vorgaben(i, 0))
					cmd.Parameters.AddWithValue("@FELDNAME", Vorgaben(i, 1))
					Dim r = FBExecuteQueryWithParameter(cmd)
					' A failing insert is logged and the next row is still tried.
					If Not r.Result Then Protokoll.WriteErrorEntry("BPFelder_TabelleAnlegen: " & r.Message)
				End Using
			Next
		Catch ex As Exception
			Protokoll.WriteErrorEntry("BPFelder_TabelleAnlegen: " & ex.Message)
		End Try
	End Sub

	''' <summary>"" wenn jedes Feld aus BPFELDER in seiner büro+ Tabelle vorhanden ist, sonst die fehlenden Felder.</summary>
	Public Function BPFelder_Plausibelprüfung() As String
		Dim Fehlend As New List(Of String)
		If BPapp Is Nothing Then Return "Es besteht keine Verbindung zu " & BPProgrammversion & "."
		Try
			Dim Felder As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
			Using cmd As New FbCommand("SELECT TABELLE, FELDNAME FROM BPFELDER ORDER BY ID", FBConnection)
				Using rd As FbDataReader = cmd.ExecuteReader()
					Do While rd.Read()
						Dim Tabelle As String = StringNOTDBNull(rd(0), "").Trim
						Dim Feld As String = StringNOTDBNull(rd(1), "").Trim
						' Rows with an empty table or field name are skipped without a report.
						If Tabelle = "" Or Feld = "" Then Continue Do

						' Each büro+ table's field names are loaded once and cached in uppercase;
						' a table that cannot be opened is cached as Nothing.
						If Not Felder.ContainsKey(Tabelle) Then
							Dim Liste As New List(Of String)
							Try
								For Each f In BPapp.DataSetInfos.Item(Tabelle).CreateDataSet.FieldNames
									Liste.Add(f.ToUpper)
								Next
							Catch ex As Exception
								Liste = Nothing
							End Try
							Felder.Add(Tabelle, Liste)
						End If

						If Felder(Tabelle) Is Nothing Then
							' Each field of a missing table is reported with "(Tabelle fehlt)".
							' Example: rows Lager/Foo and Xyz/A give "Lager.Foo" and "Xyz.A
							' (Tabelle fehlt)".
							Fehlend.Add(Tabelle & "." & Feld & " (Tabelle fehlt)")
						ElseIf Not Felder(Tabelle).Contains(Feld.ToUpper) Then
							Fehlend.Add(Tabelle & "." & Feld)
						End If
					Loop
				End Using
			End Using
		Catch ex As Exception
			Protokoll.WriteErrorEntry("BPFelder_Plausibelprüfung: " & ex.Message)
			' A read error returns its own message rather than "", so callers see the check as
			' failed.
			Return "Die Feldliste BPFELDER konnte nicht gelesen werden: " & ex.Message
		End Try

		If Fehlend.Count = 0 Then Return ""
		Meldung = "Folgende Felder fehlen in " & BPProgrammversion & ":" & vbNewLine & String.Join(vbNewLine, Fehlend)
		Protokoll.WriteEntry("BPFelder_Plausibelprüfung: " & Meldung, 999)
		Return Meldung
	End Function

#End Region

End Module
