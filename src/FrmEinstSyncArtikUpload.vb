' Lets the user edit, for each target field of an uploaded article table, the expression that
' fills that field, and previews each expression against a sample article. On load the sample
' combo gets up to ten article entries. On show, the grid is filled from the Feldzuweisungen rows
' for CSIARTIKEL in the UP direction, and the saved column layout and last sample are restored.
' Selecting a row first saves the previous row's expression, then copies the new row into the
' detail controls; the resulting text change stores the used identifiers and evaluates the
' expression. The combo's green background and the text of lblID act as shared gates for every
' preview.
Imports System.Windows.Forms
Imports FirebirdSql.Data.FirebirdClient
Imports combit.ListLabel19

Public Class FrmEinstSyncArtikUpload

   ''' <summary>
   ''' Maps column names to grid column indexes. It is rebuilt by DGVFuellen, so lookups made before
   ''' the grid is filled find nothing.
   ''' </summary>
   Dim HashSpaltenindex As New Hashtable
   ''' <summary>
   ''' Set from the selected row in DGVTabellenfelderClick and read by Feldzuweisung_Textchange,
   ''' which turns a blank preview into an error when it is True.
   ''' </summary>
   Dim Ist_Pflichtfeld As Boolean = False

   ''' <summary>
   ''' Writes the column layout, the sample article text and the take-over condition back as program
   ''' parameters, so Load and Shown can restore them next time.
   ''' </summary>
   Private Sub FrmEinstSyncArtikUpload_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

      Dim AktuellesLayout As String

      ' The column order is serialized to a string here and restored in Shown by
      ' LightGrid_LoadColumnLayoutOrder.
      AktuellesLayout = LightGrid_SaveColumnLayoutOrder(DGVFelder)

      IxvoTec.FBSetProgrammParameter("LAYOUT_ARTIKEL_UPLOAD", _
                               FBProgramParameterType.STRING, _
                               AktuellesLayout, "APPPARAMETER", Nothing)
      ' Stores the full combo text, including any " - Suchbeg" suffix; the timer path strips that
      ' suffix again before the lookup.
      FBSetProgrammParameter("BPVORSCHAUDEMOARTIKNR", FBProgramParameterType.STRING, ComboBPVorschauDemoArtikNr.Text, "APPPARAMETER", Nothing)
      FBSetProgrammParameter("ARTIKUEBERNEHMEN", FBProgramParameterType.STRING, txtArtikUebernehmen.Text, "APPPARAMETER", Nothing)
      FBSetProgrammParameter("ARTIKUEBERNEHMENUSED", FBProgramParameterType.STRING, txtArtikUebernehmenUsed.Text, "APPPARAMETER", Nothing)

   End Sub


   ''' <summary>
   ''' Fills the sample combo, attaches key handlers, loads the saved form fields and puts focus on
   ''' the take-over condition.
   ''' </summary>
   Private Sub FrmEinstSyncArtikelUpload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

      Dim i As Integer = 0
      Dim Zeichenkette As String = ""

      IxvoTec.Protokoll.WriteEntry("Modul: " & "Einstellungen->Artikel Uploadfelder wurde aufgerufen", 999)

      ComboBPVorschauDemoArtikNr.Items.Clear()

      ' Cancelling an active range makes First start at the beginning of the whole table rather
      ' than inside a filtered range.
      If BPArtikel.IsRanged Then BPArtikel.CancelRange()
      BPArtikel.Indices("Nr").Select()
      BPArtikel.First()

      ' Stops after 10 entries or at the end of the table. Each entry looks like "1001 -
      ' SCHRAUBE", and ComboBPVorschauDemoNr_Textchange later cuts it at the first " - ".
      While Not BPArtikel.Eof And i < 10
         Zeichenkette = IxvoTec.StringNOTDBNull(BPArtikel.Fields("ArtNr").Text, "") & " - " & IxvoTec.StringNOTDBNull(BPArtikel.Fields("Suchbeg").Text, "")
         ComboBPVorschauDemoArtikNr.Items.Add(Zeichenkette)
         i = i + 1
         BPArtikel.Next()
      End While

      AddHandler txtArtikUebernehmen.KeyDown, AddressOf IxvoTec.Pure_FeldKeyDown
      AddHandler txtFeldzuweisung.KeyDown, AddressOf IxvoTec.Pure_FeldKeyDown

      Pure_Formularfelder_Laden(Me, "APPPARAMETER", Nothing, Nothing)

      ' Outside the IDE the field is shrunk to zero size instead of removed, so it stays on the
      ' form and its text is still loaded and saved.
      If IsIde() = False Then
         txtArtikUebernehmenUsed.Size = New Drawing.Size(0, 0)
      End If

      ' A blank condition, for example on first use, defaults to "True".
      If txtArtikUebernehmen.Text.Trim = "" Then
         txtArtikUebernehmen.Text = "True"
      End If

      MarkierteTextbox = txtArtikUebernehmen
      MarkierteTextbox.Focus()

   End Sub

   Private MarkierteTextbox As TextBox

   ''' <summary>
   ''' Runs after Load, so the combo items already exist when the last sample or index 0 is chosen
   ''' here.
   ''' </summary>
   Private Sub FrmEinstSyncArtikUpload_Shown(sender As Object, e As EventArgs) Handles Me.Shown

      Dim letzteArtikelNr As String
      Dim AktuellesLayout As String = CStr(FBGetProgrammParameter("LAYOUT_ARTIKEL_UPLOAD", FBProgramParameterType.STRING, "APPPARAMETER", Nothing))

      GetAlleFormularControls(Me)
      Formular_DontShowIDEInformation(Me)

      If BPArtikel.IsRanged Then BPArtikel.CancelRange()
      BPArtikel.Indices("Nr").Select()
      BPArtikel.First()

      ' This is only a hint; the form goes on, and the later key lookup will mark the sample as
      ' not found.
      If BPArtikel.RecordCount = 0 Then
         Try
            If BPArtikel.RecordCount = 0 Then
               MessageBox.Show("Bitte legen Sie im büro+ einen Artikel an - nur so können Sie die Funktionsweise richtig erkennen.")
            End If
         Catch ex As Exception
         End Try
      End If

      ' Setting Text raises TextChanged, which starts the delayed lookup. On an empty combo,
      ' setting SelectedIndex to 0 throws, and the Catch swallows that.
      letzteArtikelNr = StringNOTDBNull(FBGetProgrammParameter("BPVORSCHAUDEMOARTIKNR", FBProgramParameterType.STRING, "APPPARAMETER", Nothing), "").Trim

      Try
         If letzteArtikelNr <> "" Then
            ComboBPVorschauDemoArtikNr.Text = letzteArtikelNr
         Else
            ComboBPVorschauDemoArtikNr.SelectedIndex = 0
         End If
      Catch ex As Exception
      End Try

      ' The grid has to have its columns before the saved layout can reorder them.
      DGVFuellen()
      LightGrid_LoadColumnLayoutOrder(DGVFelder, AktuellesLayout)

      ' The preview is computed only if a first row was actually shown.
      If Formular_DGVShowFirstRow(HashSpaltenindex) Then
         Feldzuweisung_Textchange()
      End If

      Formular_CheckGesperrt()
      ' Marks rows whose FELDZUWEISUNG differs from their VORGABE.
      LightGrid_Unterschiede_einfaerben(DGVFelder, HashSpaltenindex("FELDZUWEISUNG"), HashSpaltenindex("VORGABE"), True)

   End Sub

   Private Sub CmdVorgabe_Click(sender As Object, e As System.EventArgs) Handles CmdVorgabe.Click

      Formular_VorgabeClick(Me)
      ' Places the default text 50 pixels above the assignment box and aligns its close button
      ' with it.
      TxtVorgabe.Top = txtFeldzuweisung.Top - 50 - TxtVorgabe.Height
      cmdvorgabeclose.Top = TxtVorgabe.Top

   End Sub


   Private Sub CmdVorgabeClose_Click(sender As Object, e As EventArgs) Handles cmdvorgabeclose.Click

      TxtVorgabe.Visible = False
      cmdvorgabeclose.Visible = False

   End Sub

   ''' <summary>
   ''' Loads the visible upload assignments for CSIARTIKEL, sorted by field name, into the shared
   ''' dataset and binds the grid to that table.
   ''' </summary>
   Public Sub DGVFuellen()

      Dim Feldnamen As New List(Of String)
      Dim queryString As String

      ' Füllt das DGV mit dem FB Abfrageergebnis
      HashSpaltenindex.Clear()

      queryString = "Select * from Feldzuweisungen where "
      queryString = queryString & "(Zieltabelle='" & "CSIARTIKEL') AND "
      queryString = queryString & "UPORDOWN='" & "UP" & "' " _
      & " and invisible=0 order by feldname;"

      FBFillDataset("FELDZUWEISUNGEN", FBDataAdapter_FELDZUWEISUNGEN_Artikel, "", queryString, "", Nothing, Nothing)

      Feldnamen.Clear()
      Feldnamen.Add("FELDNAME")
      Feldnamen.Add("FELDTYP")
      Feldnamen.Add("FELDBESCHREIBUNG")
      Feldnamen.Add("ZIELTABELLE")
      Feldnamen.Add("FELDLAENGE")
      Feldnamen.Add("FELDZUWEISUNG")
      Feldnamen.Add("VORGABE")
      Feldnamen.Add("CHANGETIME")
      Feldnamen.Add("ID")
      Feldnamen.Add("USEDIDENTIFIERS")
      Feldnamen.Add("POSSIBLEVALUES")
      Feldnamen.Add("GESPERRT")

      ' The column index map is rebuilt from this name list.
      HashSpaltenindex = Formular_DGVFuellen(Feldnamen, "")
      ' FeldzuweisungSpeichern edits this same table through Rows.Find, which needs a primary key
      ' on the table.
      DGVFelder.DataSource = FBDataset.Tables("FELDZUWEISUNGEN")

   End Sub

   Private Sub DGVFelder_CellClick(source As Object, e As PureComponents.EntrySet.Lists.LightGrid.CellClickEventArgs) Handles DGVFelder.CellClick
      ' Clicks on the header report a negative row index and are ignored.
      If e.Cell.Row.Index >= 0 Then
         DGVTabellenfelderClick(e)
      End If
   End Sub

   Private Sub DGVFelder_CellDoubleClick(source As Object, e As PureComponents.EntrySet.Lists.LightGrid.CellDoubleClickEventArgs) Handles DGVFelder.CellDoubleClick
      ' A double click opens the expression editor through the button's click path.
      cmdLL_FX.PerformClick()
   End Sub

   Private Sub DGVFelder_RowSelected(sender As Object, e As PureComponents.EntrySet.Lists.LightGrid.RowSelectedEventArgs) Handles DGVFelder.RowSelected
      ' Keyboard selection goes through the same path as a mouse click, so it also saves and
      ' reloads the detail controls.
      DGVFelder_CellClick(DGVFelder, New PureComponents.EntrySet.Lists.LightGrid.CellClickEventArgs(e.Cell))
   End Sub


   ''' <summary>
   ''' Moves one grid row into the detail labels and text box. It saves the outgoing row first,
   ''' because the labels still hold that row's ID and text.
   ''' </summary>
   Public Sub DGVTabellenfelderClick(Zelle As PureComponents.EntrySet.Lists.LightGrid.CellClickEventArgs)

      Dim FeldInfo As String
      Dim FeldLaenge As Integer

      ' lblID holds "ID" or is empty before the first selection, which means there is nothing yet
      ' to save.
      If lblID.Text <> "" And lblID.Text <> "ID" Then
         FeldzuweisungSpeichern()
      End If

      '' Die Inhalte in die Textfelder umlagern
      Ist_Pflichtfeld = BooleanNotDBnull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("PFLICHT")).Text, False)
      lblPossibleValues.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("POSSIBLEVALUES")).Text, "")
      lblFeldname.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("FELDNAME")).Text, "")
      lblID.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("ID")).Text, "")
      lblZielTabelle.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("ZIELTABELLE")).Text, "")
      lblFeldbeschreibung.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("FELDBESCHREIBUNG")).Text, "")
      lblFeldTyp.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("FELDTYP")).Text, "")
      TxtVorgabe.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("VORGABE")).Text, "")
      chkGesperrt.Checked = BooleanNotDBnull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("GESPERRT")).Text, False)

      ' Setting this text raises TextChanged and so runs Feldzuweisung_Textchange. By then lblID,
      ' the type label and Ist_Pflichtfeld already describe the new row.
      txtFeldzuweisung.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("FELDZUWEISUNG")).Text, "")

      ' For example, name ARTNR, type STRING, length 20 and description Artikelnummer give "ARTNR
      ' - STRING(20) : Artikelnummer". A length of 0 leaves out the parentheses.
      FeldLaenge = IntegerNotDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("FELDLAENGE")).Text, 0)
      FeldInfo = lblFeldname.Text & " - " & lblFeldTyp.Text
      If FeldLaenge > 0 Then
         FeldInfo = FeldInfo & "(" & FeldLaenge.ToString & ")"
      End If
      FeldInfo = FeldInfo & " : " & lblFeldbeschreibung.Text
      If chkGesperrt.Checked = True Then
         ' Textergänzung wenn das Feld gesperrt ist.
         FeldInfo = FeldInfo & " Das Feld ist gesperrt - eine andere Zuweisung zu hinterlegen ist nicht möglich!"
      End If

      ' Only a blank assignment is handled here; a non-blank one is judged by
      ' Feldzuweisung_Textchange.
      Select Case Ist_Pflichtfeld
         Case Is = True ' Pflichtfeld
            If txtFeldzuweisung.Text.Trim = "" Then
               LblVorschau.Text = "FEHLER: Pflichtfeld nicht gefüllt"
               LblVorschau.BackColor = Drawing.Color.LightPink
            End If
         Case Else
            If txtFeldzuweisung.Text.Trim = "" Then
               LblVorschau.Text = ""
               LblVorschau.BackColor = Drawing.Color.LightGreen
            End If
      End Select

      DGVFelder.StatusRowText = FeldInfo
      DGVFelder.HeaderText = FeldInfo

      Formular_CheckGesperrt()

      If TxtVorgabe.Visible = True Then
         TxtVorgabe.Visible = False
         cmdvorgabeclose.Visible = False
      End If
      txtFeldzuweisung.AllowDrop = True

   End Sub

   ''' <summary>
   ''' Writes the current assignment text to the database row named by lblID. On success it mirrors
   ''' the change into the dataset row, so the grid shows it without a reload.
   ''' </summary>
   Public Sub FeldzuweisungSpeichern()

      Dim sqlCommand As FbCommand
      Dim queryString As String

      ' Updated das Feld Feldzuweisung und speichert das gleich in DB und Dataset
      queryString = "Update Feldzuweisungen set "
      queryString = queryString & " FELDZUWEISUNG=@FELDZUWEISUNG "
      queryString = queryString & " where id=@id;"
      sqlCommand = New FbCommand(queryString)
      sqlCommand.Parameters.AddWithValue("@FELDZUWEISUNG", txtFeldzuweisung.Text)
      ' CInt throws on non-numeric text, so callers check lblID for "" and "ID" first.
      sqlCommand.Parameters.AddWithValue("@ID", CInt(lblID.Text))
      ' A failed update leaves the dataset row as it was.
      If FBExecuteQueryWithParameter(sqlCommand).Result = False Then
         sqlCommand.Dispose()
         Exit Sub
      End If
      sqlCommand.Dispose()
      ' Find returns Nothing if the ID is not in the loaded table; the database update has already
      ' happened in that case.
      Dim DatasetRow As DataRow = FBDataset.Tables("FELDZUWEISUNGEN").Rows.Find(CInt(lblID.Text))
      If Not IsNothing(DatasetRow) Then
         DatasetRow.BeginEdit()
         DatasetRow.Item("FELDZUWEISUNG") = txtFeldzuweisung.Text
         ' CHANGETIME is set locally from the client clock.
         DatasetRow.Item("CHANGETIME") = Now
         DatasetRow.EndEdit()
      End If


   End Sub

   Private Sub CmdLL_FX_Click(sender As Object, e As System.EventArgs) Handles cmdLL_FX.Click
      Formular_LL_FX_Click(Me, "")
   End Sub

   Private Sub TxtFeldzuweisung_TextChanged(sender As Object, e As System.EventArgs) Handles txtFeldzuweisung.TextChanged

      Feldzuweisung_Textchange()

   End Sub

   ''' <summary>
   ''' Checks the gates, stores the identifiers used by the expression, evaluates it against the
   ''' loaded sample article, checks the result against the allowed values and colors the preview.
   ''' </summary>
   Public Sub Feldzuweisung_Textchange()

      lblPlausibilitätsprüfung.Visible = False

      ' The combo's green background is the only sign that the sample article was found; without
      ' it, no preview is evaluated.
      If ComboBPVorschauDemoArtikNr.BackColor <> Drawing.Color.LightGreen Then
         LblVorschau.Text = "<DER DEMO ARTIKEL KANN NICHT GEFUNDEN WERDEN - BITTE GÜLTIGE ARTNR EINTRAGEN>"
         LblVorschau.BackColor = Drawing.Color.LightPink
         cmdLL_FX.Enabled = False
         Exit Sub
      End If

      If lblID.Text = "" Or lblID.Text = "ID" Then
         LblVorschau.Text = "<KEIN ZIELFELD AUSGEWÄHLT>"
         LblVorschau.BackColor = Drawing.Color.LightPink
         cmdLL_FX.Enabled = False
         Exit Sub
      End If

      IxvoTec.Meldung = "Daten für Artikelnummer: " & ComboBPVorschauDemoArtikNr.Text & " werden eingelesen."
      IxvoTec.Protokoll.WriteEntryProcedure(IxvoTec.Meldung, 999)

      cmdLL_FX.Enabled = True

      txtFeldzuweisung.BackColor = Drawing.Color.LightGreen
      LblVorschau.BackColor = Drawing.Color.White

      Dim Zuweisung As String = txtFeldzuweisung.Text                '' Text aus dem entsprechenden Feld der Tabelle wird in Paramater kopiert

      If ComboBPVorschauDemoArtikNr.BackColor <> Drawing.Color.LightGreen Then
         LblVorschau.BackColor = Drawing.Color.LightPink
         Exit Sub
      End If

      Dim datenIsVariable As Boolean

      Try
         ' The result is discarded; a failure is only logged.
         LL19.LL_GET_Feldtyp(lblFeldTyp.Text.ToUpper)
      Catch ex As Exception
         IxvoTec.Meldung = "Feldtyp kann nicht bestimmt werden: " & ex.Message

         IxvoTec.Protokoll.WriteErrorEntry(IxvoTec.Meldung)
      End Try

      ' Fields are redefined only when the target field changes, and Formular_FX_LetztesZielFeld
      ' caches the last field name between calls.
      If lblFeldname.Text <> Formular_FX_LetztesZielFeld Then
         Formular_FX_LetztesZielFeld = lblFeldname.Text
         IxvoTec.LL_Define_Fields(lblFeldname.Text, True)
      End If

      ' When fields are defined, the expression is evaluated in field mode; otherwise it is
      ' evaluated in variable mode.
      If LL19.LL.Fields.Count > 0 Then
         datenIsVariable = True
      Else
         datenIsVariable = False
      End If

      Dim Erfolg As Boolean

      ' An empty expression clears the stored identifier list instead of evaluating anything.
      If Zuweisung = "" Then
         LblVorschau.Text = ""

         Try
            Dim sql As String = "Update Feldzuweisungen set UsedIdentifiers='' where ID=@ID;"
            Dim sqlCommand As New FbCommand(sql)
            sqlCommand.Parameters.AddWithValue("@ID", CInt(lblID.Text))
            Erfolg = FBExecuteQueryWithParameter(sqlCommand).Result
            sqlCommand.Dispose()
         Catch ex As Exception
         End Try
      Else
         Try
            Dim sql As String = "Update Feldzuweisungen set UsedIdentifiers=@USEDIDENTIFIERS where ID=@ID;"
            Dim sqlCommand As New FbCommand(sql)
            sqlCommand.Parameters.AddWithValue("@USEDIDENTIFIERS", LL19.LL_Get_UsedIdentifierslist(Zuweisung))
            sqlCommand.Parameters.AddWithValue("@ID", CInt(lblID.Text))
            Erfolg = FBExecuteQueryWithParameter(sqlCommand).Result
            sqlCommand.Dispose()

            ' The "¶" marks in the result are turned into line breaks for display.
            LblVorschau.Text = Replacestr(CStr(LL19.LL.EvaluateExpression(Zuweisung, datenIsVariable)), "¶", vbNewLine)
            ' Jetzt kann geprüft werden, ob die Inhalte plausibel sind:
            If lblPossibleValues.Text.Trim <> "" Then
               ' Es gibt werte, die geprüft werden sollen:
               Dim strArr() As String
               ' Both sides are uppercased, so the match ignores case. For example, "JA,NEIN" and
               ' a preview of "ja" match. Items are not trimmed, so "JA, NEIN" gives " NEIN" with
               ' a leading space.
               strArr = Split(lblPossibleValues.Text.ToUpper, ",")
               If Array.IndexOf(strArr, LblVorschau.Text.ToUpper) >= 0 Then
                  ' Alles O.K.
                  lblPlausibilitätsprüfung.Visible = False
               Else

                  lblPlausibilitätsprüfung.Text = "Der Vorschauwert ist ungültig." & vbNewLine & _
                                                  "Die möglichen Werte wären: " & vbNewLine & _
                                                  lblPossibleValues.Text

                  ' Places the warning 50 pixels above the bottom edge of the grid.
                  lblPlausibilitätsprüfung.Top = DGVFelder.Location.Y + DGVFelder.Height - 50
                  lblPlausibilitätsprüfung.Left = txtFeldzuweisung.Left
                  lblPlausibilitätsprüfung.Visible = True
                  LblVorschau.BackColor = Drawing.Color.LightPink
               End If
            Else
               lblPlausibilitätsprüfung.Visible = False
            End If

         Catch ex As Exception
            IxvoTec.Meldung = "FEHLER:" & ex.Message
            LblVorschau.Text = IxvoTec.Meldung
            IxvoTec.Protokoll.WriteErrorEntry("ArtikUpload Feldzuweisung_Textchange:" & IxvoTec.Meldung)
         End Try
      End If

      ' A required field whose preview comes out blank is reported as an error.
      If Ist_Pflichtfeld = True And LblVorschau.Text.Trim = "" Then
         LblVorschau.Text = "FEHLER: Pflichtfeld nicht gefüllt"
      End If

      ' The FEHLER prefix decides pink. Green is used only when no plausibility warning is
      ' showing; otherwise the pink set above stays.
      If LblVorschau.Text.StartsWith("FEHLER") Then
         LblVorschau.BackColor = Drawing.Color.LightPink
      Else
         If lblPlausibilitätsprüfung.Visible = False Then
            LblVorschau.BackColor = Drawing.Color.LightGreen
         End If
      End If

   End Sub

#Region "Für die verzögerte BP Vorschaudemo Denmonummer"

   ''' <summary>
   ''' Each keystroke restarts a 1000 ms timer, so the article lookup runs once, a second after
   ''' typing stops.
   ''' </summary>
   Private Sub ComboBPVorschauDemoArtikNr_TextChanged(sender As System.Object, e As EventArgs) Handles ComboBPVorschauDemoArtikNr.TextChanged
      Timer_VorschauDemoNr.Stop()
      Timer_VorschauDemoNr.Interval = 1000
      Timer_VorschauDemoNr.Start()
   End Sub

   ''' <summary>
   ''' Re-evaluates at once with the article loaded so far. The Text change that comes with a
   ''' selection also restarts the timer, which reloads the article afterwards.
   ''' </summary>
   Private Sub ComboBPVorschauDemoArtikNr_SelectedIndexChanged(sender As System.Object, e As EventArgs) Handles ComboBPVorschauDemoArtikNr.SelectedIndexChanged

      Feldzuweisung_Textchange()

   End Sub

#End Region

   Private Sub TxtFeldzuweisung_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFeldzuweisung.KeyDown

      Formular_Lupe(sender, e)

   End Sub

   ''' <summary>
   ''' Simulates a click on every row and collects the names of fields whose preview ends up pink,
   ''' then reports them.
   ''' </summary>
   Private Sub CmdCheckAllForErrors_Click(sender As Object, e As EventArgs) Handles cmdCheckAllForErrors.Click
      Dim i As Integer
      Dim FeldListe As New List(Of String)

      FeldListe.Clear()

      ' This depends on the exact not-found text that the lookup writes into the preview.
      If LblVorschau.Text = "<DER DEMO ARTIKEL KANN NICHT GEFUNDEN WERDEN - BITTE GÜLTIGE ARTNR EINTRAGEN>" Then
         MessageBox.Show("Kein gültiger Artikel ausgewählt - die Prüfung kann nicht erfolgen.")
         Exit Sub
      End If

      Cursor.Current = Cursors.WaitCursor
      For i = 0 To DGVFelder.Rows.Count - 1
         DGVFelder.ScrollToRow(i)
         DGVFelder.Rows(i).Cells(1).Selected = True
         ' Each simulated click also saves the previous row's assignment, so the loop writes every
         ' row back to the database.
         DGVFelder_CellClick(DGVFelder, New PureComponents.EntrySet.Lists.LightGrid.CellClickEventArgs(DGVFelder.Rows(i).Cells(1)))
         DGVFelder.Refresh()
         If LblVorschau.BackColor = Drawing.Color.LightPink Then
            If FeldListe.Contains(lblFeldname.Text) = False Then
               FeldListe.Add(lblFeldname.Text)
            End If
         End If
      Next
      Cursor.Current = Cursors.Default

      ' "Storage" is left out of the report even when its preview is pink.
      If FeldListe.Contains("Storage") Then
         FeldListe.Remove("Storage")
      End If

      If FeldListe.Count = 0 Then
         Meldung = "Alle Felder konnten zugewiesen werden."
      Else
         ' The names are deduplicated through Contains above and sorted alphabetically here.
         FeldListe.Sort()
         Meldung = "Folgende Felder enthalten Fehler:" & vbNewLine
         For Each Feld As String In FeldListe
            Meldung = Meldung & Feld & vbNewLine
         Next
      End If
      MessageBox.Show(Meldung)

   End Sub

   Private Sub DGVFelder_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DGVFelder.MouseWheel
      ' Returns the row under the wheel scroll, or a negative value when there is none.
      Dim Zeile As Integer = PureLightGridMouseScroll(e, DGVFelder)
      If Zeile >= 0 Then
         DGVFelder_CellClick(DGVFelder, New PureComponents.EntrySet.Lists.LightGrid.CellClickEventArgs(DGVFelder.Rows(Zeile).Cells(1)))
         DGVFelder.Refresh()
      End If
   End Sub

   ''' <summary>
   ''' Stopping first makes the timer fire only once per burst of typing.
   ''' </summary>
   Private Sub Timer_VorschauDemoNr_Tick(sender As Object, e As EventArgs) Handles Timer_VorschauDemoNr.Tick
      Timer_VorschauDemoNr.Stop()
      ComboBPVorschauDemoNr_Textchange()
   End Sub

   ''' <summary>
   ''' Looks up the typed or selected article number by key. On success it loads the article's
   ''' variables and re-evaluates the preview; on failure it marks the combo pink, which blocks
   ''' previews.
   ''' </summary>
   Public Sub ComboBPVorschauDemoNr_Textchange()
      Dim ArtNr As String = ""

      ArtNr = ComboBPVorschauDemoArtikNr.Text

      ' For "1001 - SCHRAUBE", InStr gives 5 and Left takes 4 characters, giving "1001". Text
      ' without the separator is used whole.
      If InStr(ArtNr, " - ") > 0 Then
         ArtNr = Microsoft.VisualBasic.Left(ArtNr, InStr(ArtNr, " - ") - 1).Trim
      End If

      ArtNr = Trim(ArtNr)
      If BPArtikel.IsRanged Then BPArtikel.CancelRange()
      BPArtikel.First()
      BPArtikel.Indices("Nr").Select()
      ' SetKey and GotoKey perform an exact search on the Nr index, using the article number
      ' written into the key field.
      BPArtikel.SetKey()
      BPArtikel.Fields("artnr").AsString = ArtNr
      If BPArtikel.GotoKey() = False Then
         LblVorschau.Text = "<DER DEMO ARTIKEL KANN NICHT GEFUNDEN WERDEN - BITTE GÜLTIGE ARTNR EINTRAGEN>"
         IxvoTec.Protokoll.WriteErrorEntry("DemoArtikel: *" & ArtNr & _
                                              "* kann nicht gefunden werden.")
         ComboBPVorschauDemoArtikNr.BackColor = Drawing.Color.LightPink
         LblVorschau.BackColor = Drawing.Color.LightPink
         cmdLL_FX.Enabled = False
         Exit Sub
      End If

      LblVorschau.Text = ""
      IxvoTec.Protokoll.WriteEntry("------------ Demo Artikelnummer: " & ArtNr & " ------------", 999)

      ' Field display is switched off while the article's variables are loaded, then switched back
      ' on.
      Formular_Felddarstellung(False)
      LL_GetVariables_From_BP("ARTIKEL", "ARTIKEL", True, Nothing, False, True)
      Formular_Felddarstellung(True)

      ' Green marks the sample as found and opens the gate checked in Feldzuweisung_Textchange.
      ComboBPVorschauDemoArtikNr.BackColor = Drawing.Color.LightGreen
      cmdLL_FX.Enabled = True

      Feldzuweisung_Textchange()

   End Sub

#Region "Artikel übernehmen"

   Private Sub CmdArtikUebernehmen_Click(sender As Object, e As EventArgs) Handles cmdArtikUebernehmen.Click
      ' Turns off help and variable sorting for the condition editor dialog opened below.
      LL19.LL.Core.LlSetOption(LlOption.HelpAvailable, 0)
      LL19.LL.Core.LlSetOption(LlOption.SortVariables, 0)

      Try
         ' The condition is edited as a Boolean expression; any exception from the dialog is
         ' ignored.
         LL19.LL.Core.LlDlgEditLine(Me.Handle, txtArtikUebernehmen.Text, LlFieldType.Boolean, "Artikel übernehmen?", False)
      Catch ex As Exception
      End Try
   End Sub

   Private Sub TxtArtikUebernehmen_LostFocus(sender As Object, e As EventArgs) Handles txtArtikUebernehmen.LostFocus
      ' Den verwendeten Identifiers in Feld schreiben
      Try
         ' Keeps the hidden field in step with the condition; it is saved on closing as
         ' ARTIKUEBERNEHMENUSED.
         txtArtikUebernehmenUsed.Text = LL19.LL_Get_UsedIdentifierslist(txtArtikUebernehmen.Text)
      Catch ex As Exception
      End Try
   End Sub

#End Region

#Region "Labels auf Unterschiede überprüfen"
   ''' <summary>
   ''' Recolors the differences whenever a new row's name is shown.
   ''' </summary>
   Private Sub LblFeldname_TextChanged(sender As Object, e As EventArgs) Handles lblFeldname.TextChanged
      LightGrid_Unterschiede_einfaerben(DGVFelder, HashSpaltenindex("FELDZUWEISUNG"), HashSpaltenindex("VORGABE"), True)
   End Sub
#End Region

End Class
