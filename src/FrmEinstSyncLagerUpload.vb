' Maintains the List & Label expressions that fill each upload field of the CSILAGER target table,
' and shows a live preview computed from a sample article and one of its stock records. On Load
' the article combo gets up to ten articles. Shown restores the saved grid layout and sample
' article, then fills the grid from FELDZUWEISUNGEN. Typing an article starts a one-second timer
' whose tick looks up the article and lists its warehouses; picking a warehouse positions BPLager,
' loads the LL variables and enables the grid. Clicking a row saves the previous row's expression
' under the ID held in lblID, then loads the new row, and every text change re-evaluates the
' preview. HashSpaltenindex, lblID and the LightPink colour of lblVorschau are the shared state
' that the handlers read from one another.
Imports combit.ListLabel19
Imports PureComponents.EntrySet
Imports BpNT
Imports FirebirdSql.Data.FirebirdClient


Public Class FrmEinstSyncLagerUpload

    ''' <summary>
    ''' Maps grid column names such as "FELDZUWEISUNG" to column indices; it is rebuilt by
    ''' DGVFuellen, so lookups made before Shown has run DGVFuellen return Nothing.
    ''' </summary>
    Private HashSpaltenindex As New Hashtable
    ''' <summary>
    ''' Das aktuell ausgewählte Feld ist ein Pflichtfeld
    ''' </summary>
    ''' <remarks></remarks>
    Dim Ist_Pflichtfeld As Boolean = False

    ''' <summary>
    ''' Stores the grid column layout and both sample combo texts as application parameters; Shown
    ''' reads the layout and the article number back.
    ''' </summary>
    Private Sub FrmEinstSyncLagerUpload_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim layoutstring As String

        layoutstring = LightGrid_SaveColumnLayoutOrder(DGVFelder)
        FBSetProgrammParameter("LAYOUT_ARTIKEL_UPLOAD", FBProgramParameterType.STRING, layoutstring, "APPPARAMETER", Nothing)

        FBSetProgrammParameter("BPVORSCHAUDEMOARTIKNR", FBProgramParameterType.STRING, ComboBPVorschauDemoArtikNr.Text, "APPPARAMETER", Nothing)
        FBSetProgrammParameter("BPVORSCHAUDEMOLAGERNR", FBProgramParameterType.STRING, ComboBPVorschauDemoLagerNr.Text, "APPPARAMETER", Nothing)
    End Sub

    ''' <summary>
    ''' Puts up to ten articles into the article combo and leaves the warehouse combo empty and
    ''' disabled until an article has been resolved.
    ''' </summary>
    Private Sub FrmEinstSyncLagerUpload_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim z As Integer = 0

        Protokoll.WriteEntry("Modul: Einstellungen->Lager Uploadfelder wurde aufgerufen", 999)

        ComboBPVorschauDemoArtikNr.Items.Clear()

        ' Cancelling any range left on the shared article table makes the scan start from the
        ' whole table.
        If BPArtikel.IsRanged Then
            BPArtikel.CancelRange()
        End If

        BPArtikel.Indices("Nr").Select()
        BPArtikel.First()
        ' z counts the added items, so 25 articles give 10 entries and 3 articles give 3.
        Do Until BPArtikel.Eof = True Or z >= 10
            Dim Nummer As String

            ' Entries read "ArtNr - SUCHBEG"; later handlers cut at the first " - " to get the
            ' article number back.
            Nummer = StringNOTDBNull(BPArtikel.Fields("ArtNr").Text, "") & " - " & StringNOTDBNull(BPArtikel.Fields("Suchbeg").Text, "").ToUpper
            ComboBPVorschauDemoArtikNr.Items.Add(Nummer)

            z = z + 1
            BPArtikel.Next()
        Loop

        ' This handler is added on top of the Handles clause on TxtFeldzuweisung_KeyDown, so both
        ' run on each key press.
        AddHandler txtFeldzuweisung.KeyDown, AddressOf IxvoTec.Pure_FeldKeyDown


        Pure_Formularfelder_Laden(Me, "APPPARAMETER", Nothing, Nothing)

        ' The warehouse combo is enabled only by ComboBPVorschauDemoNr_Textchange, and only once
        ' it finds at least one stock record.
        ComboBPVorschauDemoLagerNr.Items.Clear()
        ComboBPVorschauDemoLagerNr.Enabled = False
    End Sub

    ''' <summary>
    ''' Reads the saved layout first but applies it only after DGVFuellen, because the layout needs
    ''' the grid columns to exist.
    ''' </summary>
    Private Sub FrmEinstSyncLagerUpload_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Dim BPVorschauDemoArtikNr As String
        Dim layout As String

        layout = FBGetProgrammParameter("LAYOUT_ARTIKEL_UPLOAD", FBProgramParameterType.STRING, "APPPARAMETER", Nothing)

        GetAlleFormularControls(Me)
        Formular_DontShowIDEInformation(Me)

        If BPArtikel.IsRanged Then
            BPArtikel.CancelRange()
        End If
        BPArtikel.Indices("Nr").Select()
        BPArtikel.First()

        If BPArtikel.RecordCount = 0 Then
            Try
                If BPArtikel.RecordCount = 0 Then
                    MessageBox.Show("Bitte legen Sie im büro+ einen Artikel mit Lager an - nur so können Sie die Funktionsweise richtig erkennen.")
                End If
            Catch ex As Exception

            End Try

        End If

        ' Setting Text raises TextChanged, which starts the lookup timer; with nothing saved,
        ' index 0 picks the first loaded article, and the Try absorbs the exception that an empty
        ' combo raises.
        BPVorschauDemoArtikNr = StringNOTDBNull(FBGetProgrammParameter("BPVORSCHAUDEMOARTIKNR", FBProgramParameterType.STRING, "APPPARAMETER", Nothing), "").Trim.ToUpper
        Try
            If BPVorschauDemoArtikNr <> "" Then
                ComboBPVorschauDemoArtikNr.Text = BPVorschauDemoArtikNr
            Else
                ComboBPVorschauDemoArtikNr.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try

        ' Fill first, then apply the layout, then colour the rows whose assignment differs from
        ' the default, since the colouring uses the column indices from the fill.
        DGVFuellen()
        LightGrid_LoadColumnLayoutOrder(DGVFelder, layout)
        LightGrid_Unterschiede_einfaerben(DGVFelder, HashSpaltenindex("FELDZUWEISUNG"), HashSpaltenindex("VORGABE"), True)
        ' The grid stays disabled until a valid warehouse has been chosen in
        ' ComboBPVorschauDemoLagerNr_TextChanged.
        DGVFelder.Enabled = False
    End Sub

    ''' <summary>
    ''' Each keystroke restarts the 1000 ms timer, so typing "A100" quickly triggers a single lookup
    ''' once the user pauses.
    ''' </summary>
    Private Sub ComboBPVorschauDemoArtikNr_TextChanged(sender As Object, e As System.EventArgs) Handles ComboBPVorschauDemoArtikNr.TextChanged
        Timer_VorschauDemoNr.Stop()
        Timer_VorschauDemoNr.Interval = 1000
        Timer_VorschauDemoNr.Start()
    End Sub

    Private Sub CmdVorgabe_Click(sender As System.Object, e As System.EventArgs) Handles cmdVorgabe.Click
        Formular_VorgabeClick(Me)
    End Sub

    Private Sub CmdVorgabeClose_Click(sender As Object, e As EventArgs) Handles cmdVorgabeClose.Click
        TxtVorgabe.Visible = False
        cmdVorgabeClose.Visible = False
    End Sub

#Region "Formular Lager Upload konfigurieren"
    ''' <summary>
    ''' Loads every visible upload ('UP') assignment row for CSILAGER, ordered by field name, into
    ''' the FELDZUWEISUNGEN table of FBDataset, then binds the grid to it; FeldzuweisungSpeichern
    ''' later finds rows in this table by ID.
    ''' </summary>
    Public Sub DGVFuellen()
        Dim strsql As String
        Dim Feldnamen As New List(Of String)

        HashSpaltenindex.Clear()

        strsql = "Select * from Feldzuweisungen where "
        strsql = strsql & "(Zieltabelle='CSILAGER') AND "
        strsql = strsql & "UPORDOWN='UP' " & " and invisible=0 order by feldname;"

        FBFillDataset("FELDZUWEISUNGEN", 110, "", strsql, "", Nothing, Nothing)

        Feldnamen.Clear()
        'In dem Grid folgende Spalten anzeigen:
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

        ' Formular_DGVFuellen receives the column list and returns the name-to-index map that
        ' replaces HashSpaltenindex.
        HashSpaltenindex = Formular_DGVFuellen(Feldnamen, "")

        DGVFelder.DataSource = FBDataset.Tables("FELDZUWEISUNGEN")
    End Sub

    ''' <summary>
    ''' A negative row index marks a click outside the data rows, which has no record to load.
    ''' </summary>
    Private Sub DGVFelder_CellClick(source As Object, e As PureComponents.EntrySet.Lists.LightGrid.CellClickEventArgs) Handles DGVFelder.CellClick
        If e.Cell.Row.Index < 0 Then
            Exit Sub
        End If

        DGVTabellenfelderClick(e)
    End Sub


    ''' <summary>
    ''' A double-click opens the expression editor through the same path as the button.
    ''' </summary>
    Private Sub DGVFelder_CellDoubleClick(source As Object, e As PureComponents.EntrySet.Lists.LightGrid.CellDoubleClickEventArgs) Handles DGVFelder.CellDoubleClick
        cmdLL_FX.PerformClick()
    End Sub

    ''' <summary>
    ''' A keyboard row selection goes through the click path, so the save-on-leave and editor
    ''' loading run for it too.
    ''' </summary>
    Private Sub DGVFelder_RowSelected(sender As Object, e As PureComponents.EntrySet.Lists.LightGrid.RowSelectedEventArgs) Handles DGVFelder.RowSelected
        DGVFelder_CellClick(DGVFelder, New PureComponents.EntrySet.Lists.LightGrid.CellClickEventArgs(e.Cell))
    End Sub

    ''' <summary>
    ''' Saves the expression of the row being left, then copies the clicked row's cells into the
    ''' editor controls. Setting txtFeldzuweisung raises TextChanged whenever the text differs, so
    ''' the preview is recomputed after lblID, lblFeldname and lblFeldTyp already hold the new row.
    ''' </summary>
    Public Sub DGVTabellenfelderClick(Zelle As PureComponents.EntrySet.Lists.LightGrid.CellClickEventArgs)
        Dim VFelder As String
        Dim FeldlängeGesamt As Integer

        ' The literal "ID" is treated like an empty label, so no save is attempted before a real
        ' row has been loaded.
        If lblID.Text <> "" And lblID.Text <> "ID" Then
            FeldzuweisungSpeichern()
        End If

        Ist_Pflichtfeld = BooleanNotDBnull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("PFLICHT")).Text, False)

        lblPossibleValues.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("POSSIBLEVALUES")).Text, "")
        lblFeldname.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("FELDNAME")).Text, "")
        lblID.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("ID")).Text, "")
        lblZielTabelle.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("ZIELTABELLE")).Text, "")
        lblFeldbeschreibung.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("FELDBESCHREIBUNG")).Text, "")
        lblFeldTyp.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("FELDTYP")).Text, "")
        TxtVorgabe.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("VORGABE")).Text, "")

        chkGesperrt.Checked = BooleanNotDBnull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("GESPERRT")).Text, False)

        txtFeldzuweisung.Text = StringNOTDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("FELDZUWEISUNG")).Text, "")
        ' A missing or zero length leaves the length out of the header text.
        FeldlängeGesamt = IntegerNotDBNull(DGVFelder.Rows(Zelle.Cell.Row.Index).Cells(HashSpaltenindex("FELDLAENGE")).Text, 0)

        ' For example, name BESTAND, type INTEGER, length 10 and description Menge give "BESTAND -
        ' INTEGER(10) : Menge".
        VFelder = lblFeldname.Text & " - " & lblFeldTyp.Text
        If FeldlängeGesamt > 0 Then
            VFelder = VFelder & "(" & FeldlängeGesamt.ToString & ")"
        End If
        VFelder = VFelder & " : " & lblFeldbeschreibung.Text

        If chkGesperrt.Checked = True Then
            VFelder = VFelder & " Das Feld ist gesperrt - eine andere Zuweisung zu hinterlegen ist nicht möglich!"
        End If

        ' Only empty assignments are judged here; a non-empty expression gets its colour from the
        ' preview evaluation.
        Select Case Ist_Pflichtfeld
            Case True
                If txtFeldzuweisung.Text.Trim = "" Then
                    lblVorschau.Text = "FEHLER: Pflichtfeld nicht gefüllt"
                    lblVorschau.BackColor = Color.LightPink
                End If
            Case False
                If txtFeldzuweisung.Text.Trim = "" Then
                    lblVorschau.Text = ""
                    lblVorschau.BackColor = Color.LightGreen
                End If
        End Select

        '----------------------------------------------------------------------------------------------------------------
        DGVFelder.StatusRowText = VFelder
        DGVFelder.HeaderText = VFelder

        ' Runs after chkGesperrt has been set for the new row.
        Formular_CheckGesperrt()

        If TxtVorgabe.Visible = True Then
            TxtVorgabe.Visible = False
            cmdVorgabeClose.Visible = False
        End If
        txtFeldzuweisung.AllowDrop = True
    End Sub

    ''' <summary>
    ''' Writes the edited expression for the row in lblID with a parameterised UPDATE. On success it
    ''' mirrors the value and the current local time into the cached row, so the grid shows the
    ''' change without reloading. CInt throws on a non-numeric ID; the callers first exclude "" and
    ''' "ID".
    ''' </summary>
    Public Sub FeldzuweisungSpeichern()
        Dim strsql As String
        Dim Command As FbCommand
        Dim DatasetRow As DataRow

        strsql = "Update Feldzuweisungen set "
        strsql = strsql & " FELDZUWEISUNG=@FELDZUWEISUNG "
        strsql = strsql & " where id=@id;"

        Command = New FbCommand(strsql)
        Command.Parameters.AddWithValue("@FELDZUWEISUNG", txtFeldzuweisung.Text)
        Command.Parameters.AddWithValue("@ID", CInt(lblID.Text))

        ' A failed update leaves the cached row as it was.
        If Not FBExecuteQueryWithParameter(Command).Result Then
            Command.Dispose()
            Exit Sub
        End If
        Command.Dispose()

        ' Rows.Find searches by primary key; if the row is not cached it returns Nothing and only
        ' the database is updated.
        DatasetRow = FBDataset.Tables("FELDZUWEISUNGEN").Rows.Find(CInt(lblID.Text))
        If Not IsNothing(DatasetRow) Then
            DatasetRow.BeginEdit()
            DatasetRow.Item("FELDZUWEISUNG") = txtFeldzuweisung.Text
            DatasetRow.Item("CHANGETIME") = Now()
            DatasetRow.EndEdit()
        End If

    End Sub

    Private Sub CmdLL_FX_Click(sender As System.Object, e As System.EventArgs) Handles cmdLL_FX.Click
        Formular_LL_FX_Click(Me, "")
    End Sub

    ''' <summary>
    ''' Both boxes share the handler, so editing the default text also re-runs the preview of
    ''' txtFeldzuweisung.
    ''' </summary>
    Private Sub TxtFeldzuweisung_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtVorgabe.TextChanged, txtFeldzuweisung.TextChanged
        Feldzuweisung_Textchange()
    End Sub

    ''' <summary>
    ''' Checks its guards in order (invalid sample article, then no target field), then evaluates
    ''' the expression. On each change it also stores the expression's used identifiers in the
    ''' database, evaluates it with List &amp; Label, checks the result against the allowed values
    ''' and finally sets the preview colour.
    ''' </summary>
    Public Sub Feldzuweisung_Textchange()
        Dim Ausdruck As String
        Dim isFields As Boolean
        Dim Strresult As String
        Dim strsql As String
        Dim Fehlertext As String

        lblPlausibilitätsprüfung.Visible = False
        ' The combo colour acts as a state flag, set by ComboBPVorschauDemoNr_Textchange when the
        ' article cannot be found.
        If ComboBPVorschauDemoArtikNr.BackColor = Color.LightPink Then
            lblVorschau.Text = "<DER DEMO ARTIKEL KANN NICHT GEFUNDEN WERDEN - BITTE GÜLTIGE ARTNR EINTRAGEN>"
            lblVorschau.BackColor = Color.LightPink
            cmdLL_FX.Enabled = False
            Exit Sub
        End If

        If lblID.Text = "" Or lblID.Text = "ID" Then
            lblVorschau.Text = "<KEIN ZIELFELD AUSGEWÄHLT>"
            lblVorschau.BackColor = Color.LightPink
            cmdLL_FX.Enabled = False
            Exit Sub
        End If

        Meldung = "Daten für Artikelnummer: " & ComboBPVorschauDemoArtikNr.Text & " werden eingelesen."
        Protokoll.WriteEntryProcedure(Meldung, 999)
        cmdLL_FX.Enabled = True
        txtFeldzuweisung.BackColor = Color.LightGreen
        lblVorschau.BackColor = Color.White

        Ausdruck = txtFeldzuweisung.Text

        'Feldbezeichnungen für LL definieren und festlegen
        Try
            LL_GET_Feldtyp(lblFeldTyp.Text.ToUpper)
        Catch exp As Exception
            Meldung = "Feldtyp kann nicht bestimmt werden: " & exp.Message
            Protokoll.WriteErrorEntry(Meldung)
        End Try
        ' Fields are redefined only when the target field changes, tracked in
        ' Formular_FX_LetztesZielFeld, so single keystrokes do not redefine them.
        If lblFeldname.Text <> Formular_FX_LetztesZielFeld Then
            Formular_FX_LetztesZielFeld = lblFeldname.Text
            LL_Define_Fields(lblFeldname.Text, True)

        End If


        ' isFields tells EvaluateExpression whether any LL fields are currently defined.
        If LL.Fields.Count > 0 Then
            isFields = True
        Else
            isFields = False
        End If

        ' An empty expression clears UsedIdentifiers; a failing update is ignored and the preview
        ' stays empty.
        If Ausdruck = "" Then
            lblVorschau.Text = ""
            'Nicht benötigte UsedIdentifiers löschen
            Try
                strsql = "Update Feldzuweisungen set UsedIdentifiers=" & "'" & "" & "'" & " where ID=" & CInt(lblID.Text) & ";"
                Fehlertext = ""
                FBExecuteSQLNonQuery(strsql, Nothing, Fehlertext)
            Catch exp As Exception

            End Try
        Else
            Try
                ' Single quotes are doubled so the identifier list stays inside the SQL string
                ' literal; O'Neil becomes O''Neil.
                strsql = "Update Feldzuweisungen set UsedIdentifiers=" & "'" & Replace(LL_Get_UsedIdentifierslist(Ausdruck), "'", "''") & "'" & " where ID=" & CInt(lblID.Text) & ";"
                Fehlertext = ""
                FBExecuteSQLNonQuery(strsql, Nothing, Fehlertext)
                'LL speziell
                Strresult = LL.EvaluateExpression(Ausdruck, isFields)

                Strresult = Replacestr(Strresult, "¶", vbCrLf)
                lblVorschau.Text = Strresult

                '******************************************************************************
                'Prüfen auf Possible_Values
                'Es darf nur der Eintrag aus der Possiblevalueliste genommen werden
                If lblPossibleValues.Text.Trim <> "" Then
                    ' This is an exact match that ignores case: with the list "J,N", a preview of
                    ' "j" gives index 0 and is accepted, while "X" gives -1 and shows the warning.
                    If Array.IndexOf(Split(lblPossibleValues.Text.ToUpper, ","), lblVorschau.Text.ToUpper) < 0 Then
                        'Meldung anzeigen und Feld einfärben
                        lblPlausibilitätsprüfung.Text = "Der Vorschauwert ist ungültig." & vbNewLine &
                            "Die möglichen Werte wären: " & vbNewLine & lblPossibleValues.Text
                        ' Places the warning 50 pixels above the bottom edge of the grid, aligned
                        ' with the expression box.
                        lblPlausibilitätsprüfung.Top = DGVFelder.Location.Y + DGVFelder.Height - 50
                        lblPlausibilitätsprüfung.Left = txtFeldzuweisung.Left
                        lblPlausibilitätsprüfung.Visible = True
                        lblVorschau.BackColor = Color.LightPink
                    Else
                        lblPlausibilitätsprüfung.Visible = False
                    End If
                Else
                    lblPlausibilitätsprüfung.Visible = False
                End If

            Catch exp As Exception
                ' Failures from the update or the evaluation become a "FEHLER:" preview, which the
                ' final step colours pink.
                Meldung = "FEHLER:" & exp.Message
                lblVorschau.Text = Meldung
                Protokoll.WriteErrorEntry("ArtikUpload Feldzuweisung_Textchange:" & Meldung)
            End Try
        End If


        ' A mandatory field whose expression yields only blanks is turned into an error here.
        If Ist_Pflichtfeld = True And lblVorschau.Text.Trim = "" Then
            lblVorschau.Text = "FEHLER: Pflichtfeld nicht gefüllt"
        End If

        ' LightPink is the error signal that CmdCheckAllForErrors reads; green is set only when no
        ' allowed-values warning is showing.
        If lblVorschau.Text.StartsWith("FEHLER") = True Then
            lblVorschau.BackColor = Color.LightPink
        Else
            If lblPlausibilitätsprüfung.Visible = False Then
                lblVorschau.BackColor = Color.LightGreen
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the preview, then takes the article number out of the combo text the same way the
    ''' timer lookup does.
    ''' </summary>
    Private Sub ComboBPVorschauDemoArtikNr_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBPVorschauDemoArtikNr.SelectedIndexChanged
        Dim BPVorschauDemoArtNr As String

        Feldzuweisung_Textchange()

        BPVorschauDemoArtNr = ComboBPVorschauDemoArtikNr.Text
        ' "A100 - SCHRAUBE" gives "A100"; text without the separator is used whole, trimmed and
        ' upper-cased.
        If InStr(BPVorschauDemoArtNr, " - ") > 0 Then
            BPVorschauDemoArtNr = Strings.Left(BPVorschauDemoArtNr, InStr(BPVorschauDemoArtNr, " - ") - 1).Trim
        End If
        BPVorschauDemoArtNr = Trim(BPVorschauDemoArtNr).ToUpper

        If BPLager.IsRanged Then
            BPLager.CancelRange()
        End If
        BPLager.First()

        BPLager.Indices("ArtNrLagNr").Select()
        BPLager.SetKey()
        BPLager.Fields("ArtNr").AsString = BPVorschauDemoArtNr

    End Sub

    Private Sub TxtFeldzuweisung_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFeldzuweisung.KeyDown, TxtVorgabe.KeyDown
        Formular_Lupe(sender, e)
    End Sub

    ''' <summary>
    ''' Needs a valid article and warehouse, then clicks through every grid row and collects the
    ''' names of the fields whose preview ends up pink. The result is a sorted list of those names
    ''' or a success message.
    ''' </summary>
    Private Sub CmdCheckAllForErrors_Click(sender As System.Object, e As System.EventArgs) Handles cmdCheckAllForErrors.Click
        Dim Row As Integer

        Dim FeldListe As New List(Of String)
        Dim Feld As String

        FeldListe.Clear()

        ' This compares against the exact message text that ComboBPVorschauDemoNr_Textchange
        ' writes.
        Select Case lblVorschau.Text
            Case "<DER DEMO ARTIKEL KANN NICHT GEFUNDEN WERDEN - BITTE GÜLTIGE ARTNR EINTRAGEN>"
                MessageBox.Show("Kein gültiger Artikel ausgewählt - die Prüfung kann nicht erfolgen.")
                Exit Sub
            Case Else

        End Select
        If ComboBPVorschauDemoArtikNr.Text.Trim = "" Or ComboBPVorschauDemoArtikNr.BackColor = Color.LightPink Then
            MessageBox.Show("Kein gültiger Artikel ausgewählt - die Prüfung kann nicht erfolgen.")
            Exit Sub
        End If
        If ComboBPVorschauDemoLagerNr.Text.Trim = "" Or ComboBPVorschauDemoLagerNr.BackColor = Color.LightPink Then
            MessageBox.Show("Kein gültiges Lager ausgewählt - die Prüfung kann nicht erfolgen.")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor


        For Row = 0 To DGVFelder.Rows.Count - 1
            DGVFelder.ScrollToRow(Row)

            DGVFelder.Rows.Item(Row).Cells(1).Selected = True

            ' Each simulated click also saves the previous row's expression and recomputes the
            ' preview for this row.
            DGVFelder_CellClick(DGVFelder, New PureComponents.EntrySet.Lists.LightGrid.CellClickEventArgs(DGVFelder.Rows.Item(Row).Cells(1)))
            DGVFelder.Refresh()

            ' Only the pink preview colour counts as an error; the preview text is not inspected
            ' here.
            If lblVorschau.BackColor = Color.LightPink Then
                If Not FeldListe.Contains(lblFeldname.Text) Then
                    FeldListe.Add(lblFeldname.Text)
                End If
            End If
        Next

        Cursor.Current = Cursors.Default

        If FeldListe.Count = 0 Then
            Meldung = "Alle Felder konnten zugewiesen werden."
        Else
            FeldListe.Sort()
            Meldung = "Folgende Felder enthalten Fehler:" & vbNewLine
            For Each Feld In FeldListe
                Meldung = Meldung & Feld & vbNewLine
            Next
        End If
        MessageBox.Show(Meldung)
    End Sub

    ''' <summary>
    ''' The helper returns the row reached by scrolling, or a negative value when there is none, so
    ''' the selection follows the wheel.
    ''' </summary>
    Private Sub DGVFelder_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DGVFelder.MouseWheel
        Dim row As Integer

        row = PureLightGridMouseScroll(e, DGVFelder)
        If row >= 0 Then
            DGVFelder_CellClick(DGVFelder, New PureComponents.EntrySet.Lists.LightGrid.CellClickEventArgs(DGVFelder.Rows.Item(row).Cells(1)))
            DGVFelder.Refresh()
        End If
    End Sub

#End Region

#Region "Formular Lagerdaten"
    Private Sub Timer_VorschauDemoNr_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_VorschauDemoNr.Tick
        ' Stopping first makes the timer fire once per typing pause.
        Timer_VorschauDemoNr.Stop()
        ComboBPVorschauDemoNr_Textchange()

    End Sub

    ''' <summary>
    ''' Finds the typed article; if it is missing, the preview, both combos and the formula button
    ''' are set to their error state. Otherwise it lists every stock record of the article in the
    ''' warehouse combo and selects the first one, which starts the warehouse lookup.
    ''' </summary>
    Public Sub ComboBPVorschauDemoNr_Textchange()
        Dim BPVorschauDemoNr As String

        BPVorschauDemoNr = ComboBPVorschauDemoArtikNr.Text
        'Enthalten im Eingabefeld sind Artnr und Suchbegriff getrennt mittels - 
        If InStr(BPVorschauDemoNr, " - ") > 0 Then
            BPVorschauDemoNr = Strings.Left(BPVorschauDemoNr, InStr(BPVorschauDemoNr, " - ") - 1).Trim
        End If
        BPVorschauDemoNr = Trim(BPVorschauDemoNr).ToUpper
        If BPArtikel.IsRanged Then
            BPArtikel.CancelRange()
        End If
        BPArtikel.First()
        BPArtikel.Indices("Nr").Select()
        BPArtikel.SetKey()
        BPArtikel.Fields("artnr").AsString = BPVorschauDemoNr
        If BPArtikel.GotoKey = False Then
            lblVorschau.Text = "<DER DEMO ARTIKEL KANN NICHT GEFUNDEN WERDEN - BITTE GÜLTIGE ARTNR EINTRAGEN>"
            Protokoll.WriteErrorEntry("DemoArtikel: *" & BPVorschauDemoNr & "* kann nicht gefunden werden.")
            ComboBPVorschauDemoArtikNr.BackColor = Color.LightPink
            ComboBPVorschauDemoLagerNr.BackColor = Color.LightPink
            lblVorschau.BackColor = Color.LightPink
            ComboBPVorschauDemoLagerNr.Enabled = False
            cmdLL_FX.Enabled = False
            Exit Sub
        End If
        lblVorschau.Text = ""
        ComboBPVorschauDemoArtikNr.BackColor = Color.LightGreen
        'Combo mit Lagern setzen.
        If BPLager.IsRanged Then
            BPLager.CancelRange()
        End If
        ' The handler is detached while the list is rebuilt so that Clear and Add do not start
        ' lookups. It stays detached when no warehouse is found and is attached again just before
        ' SelectedIndex = 0 raises TextChanged.
        RemoveHandler ComboBPVorschauDemoLagerNr.TextChanged, AddressOf ComboBPVorschauDemoLagerNr_TextChanged
        ComboBPVorschauDemoLagerNr.Items.Clear()
        BPLager.First()
        BPLager.Indices("ArtNrLagNr").Select()
        BPLager.SetKey()
        BPLager.Fields("ArtNr").AsString = BPVorschauDemoNr

        ' With one key field the search uses ArtNr only, which puts the cursor on the article's
        ' first warehouse; the loop then stops at the first record with another ArtNr.
        BPLager.KeyFieldCount = 1
        BPLager.GotoKey()
        Do Until BPLager.Eof = True Or BPLager.Fields("ArtNr").AsString <> BPVorschauDemoNr
            ' Entries read "LAGNR - Bez", which the warehouse handler splits at " - ".
            ComboBPVorschauDemoLagerNr.Items.Add(BPLager.Fields("LagNr").Text.ToUpper & " - " & StringNOTDBNull(BPLager.Fields("Bez").Text, ""))
            BPLager.Next()
        Loop

        If ComboBPVorschauDemoLagerNr.Items.Count = 0 Then
            Meldung = "<Zu dem Artikel: " & BPVorschauDemoNr & " kann kein Lager gefunden werden>"
            ComboBPVorschauDemoLagerNr.Enabled = False
            ComboBPVorschauDemoLagerNr.BackColor = Color.LightPink
            lblVorschau.Text = Meldung
            lblVorschau.BackColor = Color.LightPink
            Exit Sub
        End If


        ComboBPVorschauDemoLagerNr.BackColor = Color.LightGreen

        ComboBPVorschauDemoLagerNr.Enabled = True

        AddHandler ComboBPVorschauDemoLagerNr.TextChanged, AddressOf ComboBPVorschauDemoLagerNr_TextChanged

        ComboBPVorschauDemoLagerNr.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Refreshes the preview, extracts the article and warehouse numbers and looks up that exact
    ''' stock record with the full key. Only on success does it load the LL variables, enable the
    ''' grid and evaluate the expression again.
    ''' </summary>
    Private Sub ComboBPVorschauDemoLagerNr_TextChanged(sender As Object, e As EventArgs) Handles ComboBPVorschauDemoLagerNr.TextChanged
        Dim BPVorschauDemoNr As String
        Dim BPVorschauDemoLagerNr As String

        Feldzuweisung_Textchange()

        BPVorschauDemoNr = ComboBPVorschauDemoArtikNr.Text
        'Enthalten im Eingabefeld sind Artnr und Suchbegriff getrennt mittels - 
        If InStr(BPVorschauDemoNr, " - ") > 0 Then
            BPVorschauDemoNr = Strings.Left(BPVorschauDemoNr, InStr(BPVorschauDemoNr, " - ") - 1).Trim
        End If
        BPVorschauDemoNr = Trim(BPVorschauDemoNr).ToUpper

        BPVorschauDemoLagerNr = ComboBPVorschauDemoLagerNr.Text
        'Enthalten im Eingabefeld sind Lagernr und Bezeichnung getrennt mittels - 
        If InStr(BPVorschauDemoLagerNr, " - ") > 0 Then
            BPVorschauDemoLagerNr = Strings.Left(BPVorschauDemoLagerNr, InStr(BPVorschauDemoLagerNr, " - ") - 1).Trim
        End If
        BPVorschauDemoLagerNr = Trim(BPVorschauDemoLagerNr).ToUpper

        ' An empty warehouse number marks the combo pink and skips the lookup.
        If BPVorschauDemoLagerNr = "" Then
            ComboBPVorschauDemoLagerNr.BackColor = Color.LightPink
            Exit Sub
        End If
        If BPLager.IsRanged Then
            BPLager.CancelRange()
        End If
        BPLager.First()
        BPLager.Indices("ArtNrLagNr").Select()
        BPLager.SetKey()
        BPLager.Fields("ArtNr").AsString = BPVorschauDemoNr
        BPLager.Fields("LagNr").AsString = BPVorschauDemoLagerNr
        If BPLager.GotoKey = False Then
            lblVorschau.Text = "<DAS LAGER KANN NICHT GEFUNDEN WERDEN>"
            ComboBPVorschauDemoLagerNr.BackColor = Color.LightPink
            lblVorschau.BackColor = Color.LightPink
            cmdLL_FX.Enabled = False
            Exit Sub
        Else
            ComboBPVorschauDemoLagerNr.BackColor = Color.LightGreen
            lblVorschau.BackColor = Color.LightGreen
            cmdLL_FX.Enabled = True

            ' Called only after GotoKey succeeds, so it runs while BPLager sits on the chosen
            ' stock record.
            LL_GetVariables_From_BP("LAGER", "LAGER", True, Nothing, False, True)
            DGVFelder.Enabled = True
            SetVorschauLager()
        End If

    End Sub

    ''' <summary>
    ''' Evaluates the current expression without the field flag and without the mandatory or
    ''' allowed-values checks, and colours the preview green on success or pink on an exception.
    ''' </summary>
    Public Sub SetVorschauLager()
        Dim Ausdruck As String
        Dim Strresult As String

        Ausdruck = txtFeldzuweisung.Text

        Try
            Strresult = LL.EvaluateExpression(Ausdruck, False)
            Strresult = Replacestr(Strresult, "¶", vbCrLf)
            lblVorschau.Text = Strresult
            lblVorschau.BackColor = Color.LightGreen
        Catch exp As Exception
            lblVorschau.Text = "FEHLER:" & exp.Message
            lblVorschau.BackColor = Color.LightPink
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' lblFeldname changes on every switch to a row with another name, so the difference colouring
    ''' is refreshed after each such change.
    ''' </summary>
    Private Sub LblFeldname_TextChanged(sender As System.Object, e As System.EventArgs) Handles lblFeldname.TextChanged
        LightGrid_Unterschiede_einfaerben(DGVFelder, HashSpaltenindex("FELDZUWEISUNG"), HashSpaltenindex("VORGABE"), True)
    End Sub

End Class
