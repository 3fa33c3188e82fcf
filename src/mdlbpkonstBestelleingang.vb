''' <summary>
''' Creates the shared Bestelleingang data set on first call and, unless MitInit is False, binds its
''' ArtNr field once, recording each finished step as a key in BPTabelleInitialisiert so later calls
''' skip it.
''' </summary>
Module mdlbpkonstBestelleingang
	Public BPBestelleingang As BpNT.AutoDataSet
	Public BPBestelleingang_ArtNr As BpNT.AutoField = Nothing

	Public Sub BPKonstBestelleingang_init()
		' If the ArtNr lookup fails, the error is swallowed and BPBestelleingang_ArtNr keeps its
		' previous value.
		On Error Resume Next
		BPBestelleingang_ArtNr = BPBestelleingang.Fields("ArtNr")
	End Sub


	Public Function BPBestelleingang_Initialisieren(Optional ByVal MitInit As Boolean = True) As Boolean

		If Not BPTabelleInitialisiert.Contains("BESTELLEINGANG") Then
			Try
				BPBestelleingang = BPapp.DataSetInfos.Item("Bestelleingang").CreateDataSet
			Catch ex As Exception
				Meldung = "Fehler beim Versuch die Tabelle Bestelleingang zu initialisieren." & vbNewLine
				Meldung &= ex.Message
				Protokoll.WriteEntry("BPBestelleingang_Initialisieren: " & Meldung, 999)
				MsgBox(Meldung, MsgBoxStyle.Critical, "Fehler beim Zugriff auf " & BPProgrammversion)
				Return False
			End Try
			' The key is added only after creation succeeded, so a failed attempt is retried on
			' the next call.
			BPTabelleInitialisiert.Add("BESTELLEINGANG")
			BPBestelleingang.First()
		End If

		If MitInit And Not BPTabelleInitialisiert.Contains("BESTELLEINGANG_INIT") Then
			BPKonstBestelleingang_init()
			BPTabelleInitialisiert.Add("BESTELLEINGANG_INIT")
		End If

		Return True
	End Function
End Module
