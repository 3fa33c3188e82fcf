' Shows scanned inventory counts from the Firebird table CSIINVENTUR in a grid and writes them
' into the warehouse records reached through BPLager. Setting the date picker reloads the grid
' through DGVAnzeigen, which sums the scans per article, warehouse and scanning details, and then
' checks for rows without a warehouse. The transfer button passes the add-or-overwrite choice to a
' BackgroundWorker and keeps pumping UI messages until RunWorkerCompleted sets the shared status
' to finished or aborted. Cancel clicks raise a shared counter that this wait loop reads. The
' report buttons rebuild List & Label on the shared FBDataset, and the delete buttons remove rows
' and reload the grid.
Imports BpNT
Imports FirebirdSql.Data.FirebirdClient
Imports PureComponents.ActionSet
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Public Class FrmInventur2BP
    ''' <summary>
    ''' Text lines for grouped rows whose article/warehouse pair has no warehouse record. DoWork
    ''' fills the list, and RunWorkerCompleted writes it to a statistics file when it has entries.
    ''' </summary>
    Private Statistik_ungültigeInventurdaten As New List(Of String)
    ''' <summary>
    ''' These three are read from program parameters in the Shown handler and are used only as
    ''' report variables in DefineVars. The transfer takes the counter, recorder and device from
    ''' each data row instead.
    ''' </summary>
    Private WerZaehlt As String = ""
    Private TabletBez As String = ""
    Private WerErfasst As String = ""

    ''' <summary>
    ''' Restores the main form's buttons and menu that the Load handler hid, then closes this form.
    ''' </summary>
    Private Sub CmdExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdExit.Click
        FrmHauptForm.ShowButtons(True)
        FrmHauptForm.MenueDarstellung(True)
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hides the main form's buttons and menu while this form is open. A demo licence disables the
    ''' transfer and delete-all buttons and places the warning label beside the exit button.
    ''' </summary>
    Private Sub FrmInventur2BP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call FrmHauptForm.ShowButtons(False)
        Call FrmHauptForm.MenueDarstellung(False)
        If CSILizenz.IST_DEMOVERSION Then
            LblDemo.Text = "DEMO VERSION - KEIN ÜBERTRAGEN MÖGLICH!"
            LblDemo.Visible = True
            cmdÜbernahme.Enabled = False
            CmdInventurDatenlöschen.Enabled = False
            ' The label sits 10 pixels to the right of the exit button, on the same top edge.
            LblDemo.Left = CmdExit.Left + CmdExit.Width + 10
            LblDemo.Top = CmdExit.Top
        End If

        '========================================
        'Sperren von nicht gewollten Buttons
        '========================================
        LL19.LL.DesignerWorkspace.ProhibitedActions.Add(CType(515, combit.ListLabel19.LlDesignerAction))
        ' Together with the line above and the three below, five designer actions are added to the
        ' prohibited list of the shared designer workspace. They are given only by numeric codes
        ' cast to LlDesignerAction, and the list is in place before CmdGestalten opens the
        ' designer.
        LL19.LL.DesignerWorkspace.ProhibitedActions.Add(CType(524, combit.ListLabel19.LlDesignerAction))
        LL19.LL.DesignerWorkspace.ProhibitedActions.Add(CType(519, combit.ListLabel19.LlDesignerAction))
        LL19.LL.DesignerWorkspace.ProhibitedActions.Add(CType(726, combit.ListLabel19.LlDesignerAction))
        LL19.LL.DesignerWorkspace.ProhibitedActions.Add(CType(990, combit.ListLabel19.LlDesignerAction))
    End Sub

    ''' <summary>
    ''' Sets the grid limits and the default options, and reads the parameters. It also sets the
    ''' start date, which triggers the first grid load.
    ''' </summary>
    Private Sub FrmInventur2BP_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim Datum_MinWert As Date
        '=====================================================
        'Hintergrund aufbauen
        '=====================================================
        txtSQL_SkipLimiter.Text = "0"
        ' The grid query fetches at most 1000 grouped rows and skips none. Inside the IDE it
        ' fetches 3. These fields only limit the grid, because the transfer query in DoWork has no
        ' limit.
        TxtSQL_Limiter.Text = "1000"      'Default
        If IsIde() Then
            TxtSQL_Limiter.Text = "3"
        End If

        '=====================================================
        'wenn keine Daten vorhanden sind - Format einstellen
        '=====================================================
        If FBGetRecordcount("CSIINVENTUR", "", Nothing) = 0 Then
            ' With an empty table the handler stops before the date picker is set, so the grid is
            ' never loaded and the report, delete and transfer controls stay disabled.
            MessageBox.Show("Es sind keine Inventurdaten vorhanden - es kann nichts übernommen werden.")
            DGV_CSIInventur.Visible = False
            dtpAbgleichab.Enabled = False
            cmdViewProtokoll.Enabled = False
            CmdGestalten.Enabled = False
            CmdInventurDatenlöschen.Enabled = False
            grpBoxÜbernahme.Enabled = False
            Exit Sub
        End If

        '=====================================================
        'Mindestdatum einstellen
        '=====================================================
        Datum_MinWert = FBGetOneDateValue("select min(changetime) as Minimum from CSIINVENTUR;", #1/1/1900#, Nothing)
        ' The earliest changetime becomes the start date, or 1/1/1900 when the query returns none.
        ' When this changes the picker value, DtpAbgleichab_ValueChanged loads the grid. The first
        ' view therefore covers every stored scan.
        dtpAbgleichab.Value = Datum_MinWert

        '=====================================================
        'Radiobuttons - Vorbelegung
        '=====================================================
        RadÜberschreiben.Checked = True
        RadHinzufügen.Checked = False

        '=====================================================
        'WerZählt WerErfasst Gerätebez einlesen
        '=====================================================
        TabletBez = FBGetProgrammParameter("TABLETBEZ", FBProgramParameterType.STRING, "APPPARAMETER", Nothing)
        WerErfasst = FBGetProgrammParameter("WERERFASST", FBProgramParameterType.STRING, "APPPARAMETER", Nothing)
        WerZaehlt = FBGetProgrammParameter("WERZAEHLT", FBProgramParameterType.STRING, "APPPARAMETER", Nothing)

        '=====================================================
        'Buttons aktivieren
        '=====================================================
        CmdGestalten.Enabled = True
        cmdViewProtokoll.Enabled = True
        ' Delete-all becomes available only outside the demo licence, which keeps the restriction
        ' set in the Load handler.
        CmdInventurDatenlöschen.Enabled = Not CSILizenz.IST_DEMOVERSION
        grpBoxÜbernahme.Enabled = True

        '=====================================================
        'Lösch Button einstellen auf 1 Jahr zurück
        '=====================================================
        DPDatenLoeschenVor.Value = DateAdd(DateInterval.Year, -1, Now)
    End Sub

    ''' <summary>
    ''' Reloads the grid from the new start date and then looks for grouped rows without a warehouse
    ''' number. The picker's Tag holds "FEHLER" after a warning, so the message appears only once
    ''' while faulty rows stay in view. For example, a faulty row loads and the warning shows.
    ''' Moving the date while the row is still included shows nothing. Moving the date past the row
    ''' clears Tag, so the warning shows again the next time the row comes back.
    ''' </summary>
    Private Sub DtpAbgleichab_ValueChanged(sender As Object, e As EventArgs) Handles dtpAbgleichab.ValueChanged

        ' DGVAnzeigen already ends with DGVDarstellung, so the layout is applied twice on this
        ' path.
        DGVAnzeigen()
        DGVDarstellung()

        'Prüfung des Inventurdatensatzes vorbereiten
        If FBDataset.Tables("CSIINVENTUR").Rows.Count = 0 Then
            'Tag zurücksetzen, falls in der Tabelle zuvor Werte angezeigt wurden 
            'und dort welche fehlten, die jetzt in der Anzeige nicht erscheinen.
            dtpAbgleichab.Tag = ""
            ' Clearing Tag here lets the warning appear again when a later date range brings
            ' faulty rows back into view.
            Exit Sub
        End If

        '===========================================================
        'wenn es einen Eintrag ohne Lager gibt - Fehlermeldung ausgeben
        '===========================================================
        Dim fehlerhaft As Boolean = False
        'Fehler prüfen
        For Each row As DataRow In FBDataset.Tables("CSIINVENTUR").Rows
            ' The warehouse number counts as missing when it converts to an empty string. Only the
            ' rows loaded into the grid are checked, so rows cut off by the FIRST limit are not
            ' examined here.
            If StringNOTDBNull(row("LAGNR"), "") = "" Then
                fehlerhaft = True
                Exit For
            End If
        Next

        ' The warning is shown only if no earlier check left Tag set.
        If fehlerhaft And StringNOTDBNull(dtpAbgleichab.Tag, "") = "" Then
            'Daten nicht übernehmbar!
            Meldung = "Es gibt mind. einen Datensatz, bei dem kein Lager hinterlegt ist - so ist eine Übergabe an büro+ nicht möglich!" & vbNewLine & "Bitte kontaktieren Sie Allerex!"
            MessageBox.Show(Meldung)
            dtpAbgleichab.Tag = "FEHLER"
            Exit Sub
        End If

        'Falls kein Fehler - Markierung löschen
        If Not fehlerhaft Then
            dtpAbgleichab.Tag = ""
        End If
    End Sub

    ''' <summary>
    ''' Sets the widths and alignment of the first four columns: article, warehouse, quantity and
    ''' KUBEZ. This runs inside a Try because the columns do not exist until the grid has been
    ''' bound.
    ''' </summary>
    Sub DGVDarstellung()
        'Sicherstellen das die richtige Zahl nachgeladen wird...
        DGV_CSIInventur.Refresh()

        Try
            DGV_CSIInventur.Columns(0).Width = 100 'ArtNr
            DGV_CSIInventur.Columns(1).Width = 100 'LagNr
            DGV_CSIInventur.Columns(2).Width = 100 'Menge
            DGV_CSIInventur.Columns(2).TextCellAlignment = ContentAlignment.MiddleCenter
            DGV_CSIInventur.Columns(3).Width = 150
            DGV_CSIInventur.Columns(3).TextCellAlignment = ContentAlignment.MiddleCenter
        Catch ex As Exception
        End Try

        DGV_CSIInventur.ShowStatusRow = False
        ' The header counts the rows actually loaded, so with the default limit of 1000 and 2500
        ' grouped rows it reads 1000.
        DGV_CSIInventur.HeaderText = "Folgende Inventurdaten werden übernommen - insgesamt: " + FBDataset.Tables("CSIINVENTUR").Rows.Count.ToString + " Einträge."
    End Sub

    ''' <summary>
    ''' Runs for each column the grid binds. Date-typed columns, such as the earliest changetime
    ''' shown as UHRZEIT, get a day-first format with seconds, and every column is made read-only.
    ''' </summary>
    Private Sub DGV_CSIInventur_ColumnBound(sender As Object, e As PureComponents.EntrySet.Lists.LightGrid.ColumnBoundEventArgs) Handles DGV_CSIInventur.ColumnBound
        If DGV_CSIInventur.Columns(e.Column.Index).DataType.ToString.ToUpper = "DATE" Then
            DGV_CSIInventur.Columns(e.Column.Index).Format = "dd.MM.yyyy HH:mm:ss tt"
        End If
        DGV_CSIInventur.Columns(e.Column.Index).ReadOnly = True
    End Sub

    ''' <summary>
    ''' Builds and runs the grouped grid query starting at the picker's timestamp and binds the
    ''' result to the grid. The timestamp is embedded as a literal in the same yyyy.MM.dd HH:mm:ss
    ''' form that DoWork uses, so the grid and the transfer start at the same moment.
    ''' </summary>
    Sub DGVAnzeigen()
        '==========================================================================
        'öffnen des ListViews
        '==========================================================================
        Dim hiUhrzeit As String
        Dim wo As String

        hiUhrzeit = Format(dtpAbgleichab.Value, "yyyy.MM.dd HH:mm:ss")

        wo = "SELECT " & vbNewLine

        ' Firebird's FIRST/SKIP clause follows the limit fields. Limit 1000 with skip 0 gives
        ' "first 1000". Limit 50 with skip 100 gives "first 50 Skip 100". Limit 0 adds nothing, so
        ' every row is returned and any skip value is ignored. Val reads the leading digits, and
        ' Int drops any fraction.
        If Val(txtSQL_SkipLimiter.Text) = 0 And Val(TxtSQL_Limiter.Text) > 0 Then
            wo &= " first " & Int(Val(TxtSQL_Limiter.Text))
        End If
        If Val(txtSQL_SkipLimiter.Text) > 0 And Val(TxtSQL_Limiter.Text) > 0 Then
            wo &= " first " & Int(Val(TxtSQL_Limiter.Text)) & " Skip " & Int(Val(txtSQL_SkipLimiter.Text))
        End If

        wo = wo & " CSIINVENTUR.ARTNR as ARTNR,"
        wo = wo & " CSIINVENTUR.LAGNR as LAGNR,"
        ' Scans are summed per article, warehouse, KUBEZ, counter, recorder and device, and
        ' UHRZEIT is the earliest scan of each group. Two scans of 3 and 2 for the same article
        ' and warehouse by the same counter give one row with 5. By two different counters they
        ' stay as two rows.
        wo = wo & " SUM(CSIINVENTUR.MGE) AS MENGE,"
        wo = wo & " CSIINVENTUR.KUBEZ AS KUBEZ,"
        wo = wo & " MIN(CSIINVENTUR.CHANGETIME) AS UHRZEIT,"
        wo = wo & " CSIINVENTUR.WERZAEHLT as WERZAEHLT,"
        wo = wo & " CSIINVENTUR.WERERFASST as WERERFASST,"
        wo = wo & " CSIINVENTUR.TABLETBEZ as TABLETBEZ"
        wo = wo & " FROM "
        wo = wo & " CSIINVENTUR"
        wo = wo & " where CSIINVENTUR.CHANGETIME >='" & hiUhrzeit & "'"
        wo = wo & " GROUP BY"
        wo = wo & " CSIINVENTUR.ARTNR,"
        wo = wo & " CSIINVENTUR.LAGNR,"
        wo = wo & " CSIINVENTUR.KUBEZ,"
        wo = wo & " CSIINVENTUR.WERZAEHLT,"
        wo = wo & " CSIINVENTUR.WERERFASST,"
        wo = wo & " CSIINVENTUR.TABLETBEZ"
        wo = wo & " ORDER BY"
        wo = wo & " CSIINVENTUR.ARTNR"
        wo = wo & ";"

        ' The result lands in the CSIINVENTUR table of the shared FBDataset. The row check, the
        ' header text and both report buttons read this table.
        Call FBFillDataset("CSIINVENTUR", fbdataadapter_CSIInventur, "", wo, "", Nothing, Nothing)

        DGV_CSIInventur.DataSource = FBDataset.Tables("CSIINVENTUR")
        DGV_CSIInventur.AutoBinding = True
        DGVDarstellung()
    End Sub

    ''' <summary>
    ''' Keeps the two radio buttons mutually exclusive by hand: choosing add clears overwrite.
    ''' </summary>
    Private Sub RadHinzufügen_Click(sender As Object, e As EventArgs) Handles RadHinzufügen.Click
        RadHinzufügen.Checked = True
        RadÜberschreiben.Checked = False
    End Sub

    Private Sub RadÜberschreiben_Click(sender As Object, e As EventArgs) Handles RadÜberschreiben.Click
        RadHinzufügen.Checked = False
        RadÜberschreiben.Checked = True
    End Sub

    ''' <summary>
    ''' Asks first, with No as the default button, then deletes every stored scan, resets the ID
    ''' generator and reloads the now empty grid. Article and warehouse records are not touched.
    ''' </summary>
    Private Sub CmdInventurDatenlöschen_Click(sender As Object, e As EventArgs) Handles CmdInventurDatenlöschen.Click
        Meldung = "Alle auf diesem Rechner gespeicherten Inventurdaten werden gelöscht." & vbNewLine
        Meldung = Meldung & "Die Artikel- und Lagerwerte werden dabei nicht gelöscht sondern nur die Daten, die per Scanner eingegeben wurden." & vbNewLine
        Meldung = Meldung & "Sollen wirklich alle Inventurdaten gelöscht werden?"

        Dim result As DialogResult = MessageBox.Show(Meldung, "Inventurdaten löschen?",
        MessageBoxButtons.YesNo, MessageBoxIcon.Question,
        MessageBoxDefaultButton.Button2)
        If result = DialogResult.No Then Exit Sub

        Dim wo As String
        Dim ErrMsg As String

        wo = "Delete from CSIINVENTUR;"
        ErrMsg = ""
        FBExecuteSQLNonQuery(wo, Nothing, ErrMsg)

        ' Resetting the generator lets the IDs of new scans restart near the bottom instead of
        ' continuing from the deleted rows.
        wo = "SET GENERATOR GEN_CSIINVENTUR_ID TO 1;"
        ErrMsg = ""
        FBExecuteSQLNonQuery(wo, Nothing, ErrMsg)

        Call DGVAnzeigen()
    End Sub

    ''' <summary>
    ''' Prepares the progress display and the statistics list and starts the worker with the
    ''' add/overwrite flag. The handler then stays inside a DoEvents loop until RunWorkerCompleted
    ''' changes BGW_BP_INV_Abgleich_Status. The display reset at the end therefore runs only after
    ''' the worker has finished or the user has given up waiting.
    ''' </summary>
    Private Sub CmdÜbernahme_Click(sender As Object, e As EventArgs) Handles cmdÜbernahme.Click

        '===========================================================
        'Status des Inventurabgleichs setzen
        '===========================================================
        Status_Inventurabgleich = Abgleich_Status.GESTARTET

        '===========================================================
        'Sicherstellen ob die Range auf Lager gültig ist - ggf. zurücksetzen
        '===========================================================
        If BPLager.IsRanged() Then
            ' Removes any active range on the warehouse table, so the keyed lookups in DoWork can
            ' reach every record.
            BPLager.CancelRange()
        End If
        '===========================================================
        'ProgressBar - aktivieren und mit max Wert aufladen
        '===========================================================
        PBarFortschritt.Enabled = True
        PBarFortschritt.Minimum = 0
        ' The bar works in percent, matching the percentage that DoWork reports.
        PBarFortschritt.Maximum = 100     'Prozent
        PBarFortschritt.Value = 0
        PBarFortschritt.Visible = True

        '===========================================================
        'Lable einblenden die den Status (text) ein wenig informieren
        '===========================================================
        LblFortschritt.Text = ""
        LblFortschritt.Visible = True
        CmdAbbruch.Enabled = True
        CmdAbbruch.Visible = True

        '===========================================================
        'neue Statistik anmelden für die nicht übergebenen Daten
        '===========================================================
        Statistik_ungültigeInventurdaten = New List(Of String)
        Statistik_ungültigeInventurdaten.Clear()

        '===========================================================
        'Vorbereitetn für BGW - ist alles bereit?
        '===========================================================
        Dim Hinzufügen As Boolean
        ' Overwrite sends False, so the first grouped row of each pair replaces the counted
        ' quantity. Add sends True, so every row is added to the quantity already stored.
        If RadÜberschreiben.Checked = True Then
            Hinzufügen = False
        Else
            Hinzufügen = True
        End If

        '===========================================================
        'BGW starten, wenn es kein Abbruch gibt
        '===========================================================
        If Abbruch_Angefordert_Counter <= 0 Then
            If Bgw_INv2BP.IsBusy Then Exit Sub

            Protokoll.WriteEntryProcedure("Inventurdaten an büro+ übergeben", 999)
            BGW_BP_INV_Abgleich_Status = BGW_Status.LAEUFT

            If Bgw_INv2BP.IsBusy Then
                Bgw_INv2BP.Dispose()
                Bgw_INv2BP = New System.ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True,
                .WorkerSupportsCancellation = True}
            End If
            ' The flag arrives in DoWork as e.Argument.
            Bgw_INv2BP.RunWorkerAsync(Hinzufügen)   'Parameter besagt, dass die evtl. vorhandene Inventurdaten noch aufaddiert werden sollen

            '===========================================================
            'do while Schleife einführen - da der BGW nicht genau kodiert 
            'wird - muß hier der Ablauf (sequenziell und prozedural)
            'kontrolliert werden.
            '===========================================================
            While BGW_BP_INV_Abgleich_Status = BGW_Status.LAEUFT
                ' The cancel request is repeated on every pass once any cancel click is
                ' registered. DoWork checks for it after each row.
                If Abbruch_Angefordert_Counter > 0 Then
                    Bgw_INv2BP.CancelAsync()
                End If
                ' On the fourth cancel click the handler stops waiting, even if the worker has not
                ' completed yet.
                If Abbruch_Angefordert_Counter > 3 Then
                    Exit While
                End If
                Try
                    ' DoEvents lets the UI-thread handlers for ProgressChanged, RunWorkerCompleted
                    ' and the cancel button run, since only they can end this loop. An exception
                    ' here forces the counter to 10, which ends the wait on the next check.
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                    Abbruch_Angefordert_Counter = 10
                End Try
            End While
        End If

        '===========================================================
        'Anzeige zurücksetzen
        '===========================================================
        PBarFortschritt.Visible = False
        LblFortschritt.Visible = False
        ' The cancel count is cleared so the next transfer can start. The start check above
        ' refuses to run while it is above zero.
        Abbruch_Angefordert_Counter = 0
        CmdAbbruch.Visible = False
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It fetches every grouped row from the chosen start date and looks
    ''' up each article/warehouse pair in the warehouse table. For pairs it finds, it writes the
    ''' counted quantity, date, flag, previous stock and remark, and it collects the pairs it cannot
    ''' find. Progress is reported after every row.
    ''' </summary>
    Private Sub Bgw_INv2BP_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles Bgw_INv2BP.DoWork

        '===========================================================
        'Vorbereiten der Parameter
        '===========================================================
        Dim BgwMeldung As New BGWProgress

        Dim Bgw As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim Hinzufügen As Boolean = e.Argument
        Dim Abgleich_Ab As String

        Dim ArtNr As String
        Dim LagNr As String
        Dim NeueInvMenge As Double
        Dim HiBemerkung As String = ""

        Dim wo As String
        Dim Counter As Integer = 0

        Dim Rekordanzahl As Integer
        Dim Uebertragen As New List(Of String)

        '===========================================================
        'Initialisierung der Fortschrittsanzeige
        '===========================================================
        Abgleich_Ab = Format(dtpAbgleichab.Value, "yyyy.MM.dd HH:mm:ss")

        BgwMeldung.Art = BGWProgressArt.MELDUNG
        BgwMeldung.Meldung = "Inventurdaten werden in büro+ übernommen..."
        Bgw.ReportProgress(0, BgwMeldung)

        '=================================================================================================
        'hole alle Datensätze , die übertragen werden sollen
        '=================================================================================================
        If BPLager.IsRanged() Then
            BPArtikel.CancelRange()
        End If
        'Lager - sortierung ArtNr,LagNr
        BPLager.Indices("ArtNrLagNr").Select()

        ' This query has no first/skip clause, unlike the grid query. The transfer therefore
        ' writes every row from the chosen date onward, whatever the grid limit shows. Rows are
        ' summed per article, warehouse, KUBEZ, counter, recorder and device, so one
        ' article/warehouse pair can appear in several rows; the later ones are added to the first.
        wo = "SELECT " & vbNewLine
        wo = wo & " CSIINVENTUR.ARTNR as ARTNR,"
        wo = wo & " CSIINVENTUR.LAGNR as LAGNR,"
        wo = wo & " SUM(CSIINVENTUR.MGE) AS MENGE,"
        wo = wo & " CSIINVENTUR.KUBEZ AS KUBEZ,"
        wo = wo & " MIN(CSIINVENTUR.CHANGETIME) AS UHRZEIT,"
        wo = wo & " CSIINVENTUR.WERZAEHLT as WERZAEHLT,"
        wo = wo & " CSIINVENTUR.WERERFASST as WERERFASST,"
        wo = wo & " CSIINVENTUR.TABLETBEZ as TABLETBEZ"
        wo = wo & " FROM "
        wo = wo & " CSIINVENTUR"
        wo = wo & " where CSIINVENTUR.CHANGETIME >='" & Abgleich_Ab & "'"
        wo = wo & " GROUP BY"
        wo = wo & " CSIINVENTUR.ARTNR,"
        wo = wo & " CSIINVENTUR.LAGNR,"
        wo = wo & " CSIINVENTUR.KUBEZ,"
        wo = wo & " CSIINVENTUR.WERZAEHLT,"
        wo = wo & " CSIINVENTUR.WERERFASST,"
        wo = wo & " CSIINVENTUR.TABLETBEZ"
        wo = wo & " ORDER BY"
        wo = wo & " CSIINVENTUR.ARTNR"
        wo = wo & ";"

        ' A separate table, CSIINVENTURALLE, holds the transfer rows, so the grid's CSIINVENTUR
        ' table and its limited view stay unchanged.
        FBFillDataset("CSIINVENTURALLE", fbdataadapter_CSIInventurALLE, "", wo, "", Nothing, Nothing)

        ' The row count is the denominator for the percentage. With zero rows the loop body never
        ' runs, so there is no division.
        Rekordanzahl = FBDataset.Tables("CSIINVENTURALLE").Rows.Count
        Counter = 0

        For Each row As DataRow In FBDataset.Tables("CSIINVENTURALLE").Rows
            'jeden betroffenen Inventureintrag suchen und im BüroPlus einmalig den Bestand aufaddieren und den Inventureintrag löschen
            HiBemerkung = ""

            '===========================================================
            'Felder vorbereiten
            '===========================================================
            ArtNr = StringNOTDBNull(row("ArtNr").ToString.Trim, "")
            LagNr = StringNOTDBNull(row("LagNr").ToString.Trim, "")

            Meldung = "ArtNr: " & ArtNr & " - LagNr: " & LagNr & " wird geprüft."
            Protokoll.WriteEntry(Meldung, 999)

            '================================================================
            'check ob der Artikel und Lager in büro+ zu finden ist
            '================================================================
            BPLager.SetKey()
            BPLager.Fields("ArtNr").AsString = ArtNr
            BPLager.Fields("LagNr").AsString = LagNr
            If BPLager.GotoKey() Then
                Protokoll.WriteEntry("Ein Lager wurde gefunden - der Datensatz wird übernommen.", 999)

                ' Builds a remark with one line each for counter, recorder and device, skipping
                ' blank ones. Counter M and device T1 give "Zähler:M", a line break, "Gerät: T1"
                ' and a final line break.
                If StringNOTDBNull(row("WerZaehlt"), "").Trim <> "" Then
                    HiBemerkung = "Zähler:" & StringNOTDBNull(row("WerZaehlt"), "") & vbNewLine
                End If
                If StringNOTDBNull(row("WerErfasst"), "").Trim <> "" Then
                    HiBemerkung = HiBemerkung & "Erfasser: " & StringNOTDBNull(row("WerErfasst"), "") & vbNewLine
                End If
                If StringNOTDBNull(row("TabletBez"), "").Trim <> "" Then
                    HiBemerkung = HiBemerkung & "Gerät: " & StringNOTDBNull(row("TabletBez"), "") & vbNewLine
                End If

                ' A pair that was already posted in this run is always added to, even in overwrite
                ' mode. Overwrite mode with rows of 5 and 3 for one pair and a stored quantity of
                ' 10 ends at 5+3=8. Add mode ends at 10+5+3=18. Only the adding branch keeps the
                ' existing Info text in front of the new remark.
                If Hinzufügen Or Uebertragen.Contains(ArtNr & "|" & LagNr) Then
                    'Menge aufaddieren - Menge immer aufaddieren (ist von der Rekordanzahl ungleich 0)
                    NeueInvMenge = (DoubleNOTDBNull(BPLager.Fields("InvMge").Value, 0) + DoubleNOTDBNull(row("MENGE"), 0))
                    If StringNOTDBNull(BPLager.Fields("Info").Text, "").Trim <> "" Then
                        'Information übernehmen
                        HiBemerkung = StringNOTDBNull(BPLager.Fields("Info").Text, "") & vbNewLine & HiBemerkung
                    End If

                Else
                    'Lagermenge überschreiben
                    NeueInvMenge = DoubleNOTDBNull(row("MENGE"), 0)
                End If

                ' Puts the current warehouse record into edit mode before its fields are set.
                BPLager_Edit()

                BPLager.Fields("InvMge").Value = NeueInvMenge
                ' The counting date is the group's earliest scan. A later row for the same pair
                ' overwrites it with that row's own earliest scan.
                BPLager.Fields("InvDat").Value = row("UHRZEIT")   'Datum der Inventur
                BPLager.Fields("InvMgeKz").Value = True           'Inventur - Flag setzen damit es zukünftig erkannt werden kann und der Bestand angepasst werden kann.
                ' The stock quantity from before the count is kept in InvLagMge, next to the
                ' counted InvMge.
                BPLager.Fields("InvLagMge").Value = BPLager.Fields("Mge").Value       'sichern vor dem Abgleich
                ' An empty remark leaves the existing Info text as it is.
                If HiBemerkung.Trim <> "" Then
                    BPLager.Fields("Info").Text = HiBemerkung
                End If
                BPLager.Post()
                ' Marks the pair as written, so further grouped rows for it take the adding
                ' branch.
                Uebertragen.Add(ArtNr & "|" & LagNr)
            Else
                Meldung = "Zu dem Artikel: " & ArtNr & " mit dem Lager: " & LagNr & " kann kein Lager im büro+ gefunden werden - Menge: " & DoubleNOTDBNull(row("MENGE"), 0).ToString & " wurde nicht eingetragen."
                'Aufbau eines Log
                Protokoll.WriteEntry(Meldung, 999)

                Meldung = ArtNr & " in Lager: " & LagNr & " mit Menge: " & DoubleNOTDBNull(row("MENGE"), 0).ToString
                ' Entries are compared as whole strings, so an identical article, warehouse and
                ' quantity combination is listed only once.
                If Not Statistik_ungültigeInventurdaten.Contains(Meldung) Then
                    Statistik_ungültigeInventurdaten.Add(Meldung)
                End If
            End If

            '===========================================================
            'Zählervorbereitung
            '===========================================================
            Counter += 1

            '=========================================================
            'Rückmeldung - BGW_Fortschritts Infos
            '=========================================================
            BgwMeldung.Art = BGWProgressArt.FORTSCHRITTSANZEIGE
            BgwMeldung.Counter = Counter
            BgwMeldung.Rekordanzahl = Rekordanzahl
            BgwMeldung.Meldung = "Inventurdaten werden übernommen."
            ' Counter*100/Rekordanzahl produces a Double that is converted to the Integer
            ' percentage. With 3 rows, row 1 reports 33 and row 2 reports 67.
            Bgw.ReportProgress(Counter * 100 / Rekordanzahl, BgwMeldung)
            ' Cancellation is checked only after a row has been posted. Rows written before the
            ' stop stay in the warehouse records.
            If Bgw.CancellationPending = True Then
                e.Cancel = True
                Exit Sub
            End If

        Next

        ' 100 is the success value that RunWorkerCompleted checks for.
        e.Result = 100
    End Sub
    ''' <summary>
    ''' Updates the label and the bar only for progress-type messages. The opening message that
    ''' DoWork sends with a different type does not match here.
    ''' </summary>
    Private Sub Bgw_INv2BP_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles Bgw_INv2BP.ProgressChanged

        Dim BGWP As BGWProgress
        BGWP = e.UserState

        Select Case BGWP.Art
            Case BGWProgressArt.FORTSCHRITTSANZEIGE
                If LblFortschritt.Visible = False Then
                    LblFortschritt.Visible = True
                    Me.Refresh()
                End If
                If BGWP.Rekordanzahl > 0 Then
                    'Eingabe mit Anzahl der Einträge aktuell -> max
                    If BGWP.Counter > BGWP.Rekordanzahl Then BGWP.Counter = BGWP.Rekordanzahl
                    LblFortschritt.Text = BGWP.Meldung & " - " & BGWP.Counter & "/" & BGWP.Rekordanzahl
                Else
                    LblFortschritt.Text = BGWP.Meldung
                End If

                '============================================================================
                'Prgress (in Verbindung mit Fortschrittsmedlung / Button Abbrechen)
                '============================================================================
                If e.ProgressPercentage > PBarFortschritt.Maximum Then
                    ' A percentage above the maximum of 100 is shown as 99.
                    PBarFortschritt.Value = PBarFortschritt.Maximum - 1
                Else
                    PBarFortschritt.Value = e.ProgressPercentage
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Every branch sets BGW_BP_INV_Abgleich_Status, and that is what ends the wait loop in
    ''' CmdÜbernahme_Click. The label text is set before the result is checked, so it appears on
    ''' every outcome.
    ''' </summary>
    Private Sub Bgw_INv2BP_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles Bgw_INv2BP.RunWorkerCompleted

        LblFortschritt.Text = "alle Artikel wurden übertragen"

        ' A worker exception is logged with its message, stack trace, source and any inner
        ' exception, and is also shown to the user.
        If e.Error IsNot Nothing Then
            Meldung = "Ein Fehler ist beim Übertragen der Inventurdaten aufgetreten. Bitte prüfen Sie das Protokoll und / oder mailen Sie es zur Überprüfung an Allerex."
            Meldung = Meldung & vbNewLine
            Meldung = Meldung & "Message: " & e.Error.Message & vbNewLine
            Meldung = Meldung & "Stacktrace: " & e.Error.StackTrace.ToString & vbNewLine
            Meldung = Meldung & "Source: " & e.Error.Source & vbNewLine
            If Not IsNothing(e.Error.InnerException) Then Meldung = Meldung & "InnerException: " & e.Error.InnerException.ToString & vbNewLine
            Protokoll.WriteErrorEntry("bgw_INv2BP_RunWorkerCompleted: " & Meldung)
            MessageBox.Show(Meldung, "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            BGW_BP_INV_Abgleich_Status = BGW_Status.ABBRUCH
        ElseIf e.Cancelled Then
            ' On cancellation, an "Abbruch" entry is added to the article status table in light
            ' red.
            Call Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, "Abbruch", Meldungsfarbe.hellrot)
            Protokoll.WriteEntryProcedure("ABBRUCH", 999)
            BGW_BP_INV_Abgleich_Status = BGW_Status.ABBRUCH
        ElseIf CInt(e.Result) = 100 Then
            If Statistik_ungültigeInventurdaten.Count > 0 Then
                '============================================================================================================================================
                '============================================================================================================================================
                '        Eintragen der fehlgeschlagenen Artikel in eine Statistikdatei
                '============================================================================================================================================
                Dim HiStr As String
                Dim Hipath As String

                HiStr = "Fehler bei folgenden Artikeln: " & vbNewLine
                HiStr = HiStr & "------------------------------"
                '****************************************************************
                'die einzelnen artikel listen
                '****************************************************************
                For Each Statistikeintrag As String In Statistik_ungültigeInventurdaten
                    HiStr = HiStr & vbNewLine & Statistikeintrag
                Next

                '****************************************************************
                'Eintragen der Datei
                '****************************************************************
                Hipath = "\Protokoll\Inventurstatistik"
                Hipath = Hipath & " " & Now.ToString & ".txt"
                Hipath = Replace(Hipath, ":", "-")
                My.Computer.FileSystem.WriteAllText(CommonAppDataFolder & Hipath, HiStr, True)

                Protokollordneröffnen()
                Meldung = "Fertig - es gab Fehler. Prüfen Sie die Datei 'Inventurstatistik'"
                MessageBox.Show(Meldung)
            Else
                ' Without unmatched rows, this message is only written to the log and not shown.
                Meldung = "Fertig - keine Fehler erhalten."
            End If

            Protokoll.WriteEntryProcedure(Meldung, 999)
            BGW_BP_INV_Abgleich_Status = BGW_Status.FERTIG
        Else
            Meldung = "Ein Fehler ist beim Übertragen der Inventurdaten aufgetreten. Bitte prüfen Sie das Protokoll und / oder mailen Sie es zur Überprüfung an Allerex."
            Protokoll.WriteErrorEntry(Meldung)
            BGW_BP_INV_Abgleich_Status = BGW_Status.ABBRUCH
        End If
    End Sub

    Private Sub CmdAbbruch_Click(sender As Object, e As EventArgs) Handles CmdAbbruch.Click
        ' Each click counts: the wait loop in CmdÜbernahme_Click cancels the worker, four clicks stop the waiting.
        Abbruch_Angefordert_Counter += 1
    End Sub

    ''' <summary>
    ''' Opens the List &amp; Label designer for the report file in the common application data
    ''' folder. The whole FBDataset is bound, and the grid table must hold rows to serve as sample
    ''' data. The previous List &amp; Label instance is disposed and initialised again each time,
    ''' and errors from that disposal are ignored.
    ''' </summary>
    Private Sub CmdGestalten_Click(sender As Object, e As EventArgs) Handles CmdGestalten.Click
        Dim ReportName As String = CommonAppDataFolder & "\Inventurprotokoll.LST"
        If FBDataset.Tables("CSIINVENTUR").Rows.Count = 0 Then
            MsgBox("Keine Daten, die man als Muster anzeigen lassen könnte...")
            Exit Sub
        End If

        Try
            LL19.LL.Dispose()
        Catch ex As Exception
        End Try

        Call LL19.LL_Initialisieren()
        LL19.LL.DataSource = FBDataset
        DefineVars()

        Try
            LL19.LL.Design("INVENTURPROTOKOLL", combit.ListLabel19.LlProject.List, ReportName, False)
        Catch ex As Exception
            ' An exception whose uppercased message contains "ABGEBROCHEN" is treated as a user
            ' cancel and shown nowhere.
            If Not ex.Message.ToUpper.Contains("ABGEBROCHEN") Then
                MessageBox.Show("Information: " & ex.Message & vbNewLine & "List & Label hat einen Fehler erzeugt.",
                    "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Replaces all report variables. DATUM is the current time, with a field type given by a
    ''' numeric code cast to LlFieldType, and the three parameter strings follow. The variables are
    ''' sorted for the designer.
    ''' </summary>
    Sub DefineVars()
        LL19.LL.Variables.Clear()
        LL19.LL.Variables.Add("DATUM", Now, CType(67108868, combit.ListLabel19.LlFieldType))
        LL19.LL.Variables.Add("WerErfasst", WerErfasst)
        LL19.LL.Variables.Add("WerZaehlt", WerZaehlt)
        LL19.LL.Variables.Add("TabletBez", TabletBez)
        LL19.LL.SortVariables = True
    End Sub

    ''' <summary>
    ''' Prints the inventory report with the same setup as the designer button. Exports are limited
    ''' to PDF, preview, printer and XLS, and the PDF settings are applied first. Each option call
    ''' has its own empty Catch, so one that fails does not stop the print.
    ''' </summary>
    Private Sub CmdViewProtokoll_Click(sender As Object, e As EventArgs) Handles cmdViewProtokoll.Click
        Dim ReportName As String = CommonAppDataFolder & "\Inventurprotokoll.LST"
        '------------------------------------------------------------------------------------
        'unnötigen Aufruf verhindern
        '------------------------------------------------------------------------------------
        If FBDataset.Tables("CSIINVENTUR").Rows.Count = 0 Then
            MsgBox("Keine Daten, die man anzeigen lassen könnte...")
            Exit Sub
        End If

        '------------------------------------------------------------------------------------
        'Initialisierungen
        '------------------------------------------------------------------------------------
        Try
            LL19.LL.Dispose()
        Catch ex As Exception
        End Try

        LL19.LL_Initialisieren()
        LL19.LL.DataSource = FBDataset
        DefineVars()

        '------------------------------------------------------------------------------------
        'Output - Typen festlegen
        '------------------------------------------------------------------------------------
        Try
            LL19.LL.Core.LlSetOptionString(combit.ListLabel19.LlOptionString.ExportsAllowed, "PDF;PRV;PRN;XLS")
        Catch
        End Try

        '------------------------------------------------------------------------------------
        'file parameters
        '------------------------------------------------------------------------------------
        Try
            LL19.LL.Core.LlXSetParameter(combit.ListLabel19.LlExtensionType.Export, "PDF", "Verbosity.Text", "3")
        Catch
        End Try
        Try
            LL19.LL.Core.LlXSetParameter(combit.ListLabel19.LlExtensionType.Export, "PDF", "PDF.Title", "Inventurprotokoll")
        Catch
        End Try


        '------------------------------------------------------------------------------------
        'Optionen setzen
        '------------------------------------------------------------------------------------
        Try
            ' Sets the option with numeric code 8 to 0 before printing.
            LL19.LL.Core.LlSetOption(CType(8, combit.ListLabel19.LlOption), 0)
        Catch
        End Try

        '------------------------------------------------------------------------------------
        'starten
        '------------------------------------------------------------------------------------
        Try
            LL19.LL.Print(combit.ListLabel19.LlProject.List, ReportName, False)
        Catch ex As Exception
            ' Unlike the designer button, this check matches "abgebrochen" case-sensitively in
            ' lowercase.
            If Not ex.Message.Contains("abgebrochen") Then MessageBox.Show("Information: " & ex.Message & vbNewLine & "List & Label hat einen Fehler erzeugt.",
                 "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only the scans from before the chosen day, after refusing a date in the future and
    ''' asking for confirmation. It then reloads the grid.
    ''' </summary>
    Private Sub CmdInventurDatenlöschenVorDatum_Click(sender As Object, e As EventArgs) Handles CmdInventurDatenlöschenVorDatum.Click


        If DPDatenLoeschenVor.Value > Now Then
            Meldung = "Das Datum, ab wann alte Daten zu löschen sind ist größer als das aktuelle Tagesdatum - das geht nicht. Wenn Sie alle Daten löschen wollen, dann klicken Sie den anderen Button!"
            MessageBox.Show(Meldung, "Inventurdaten können nicht gelöscht werden!", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Meldung = "Alle auf diesem Rechner gespeicherten Inventurdaten vor dem " & DPDatenLoeschenVor.Value & " werden gelöscht." & vbNewLine
        Meldung = Meldung & "Die Artikel- und Lagerwerte werden dabei nicht gelöscht sondern nur die Daten, die per Scanner eingegeben wurden." & vbNewLine
        Meldung = Meldung & "Sollen wirklich diese manuell eingescannten Inventurdaten gelöscht werden?"

        Dim result As DialogResult = MessageBox.Show(Meldung, "Inventurdaten löschen?",
        MessageBoxButtons.YesNo, MessageBoxIcon.Question,
        MessageBoxDefaultButton.Button2)
        If result = DialogResult.No Then Exit Sub

        Dim wo As String
        Dim ErrMsg As String

        ' Only the day, month and year go into the literal, joined with dots and without zero
        ' padding, so a date on the 5th of the 3rd month gives 5.3 followed by the year. The time
        ' of day is dropped, so the cut-off is the start of that day and scans made on that day
        ' are kept.
        wo = "Delete from CSIINVENTUR where CSIINVENTUR.changetime<'" & DateAndTime.Day(DPDatenLoeschenVor.Value) & "." & Month(DPDatenLoeschenVor.Value) & "." & Year(DPDatenLoeschenVor.Value) & "';"
        ErrMsg = ""
        FBExecuteSQLNonQuery(wo, Nothing, ErrMsg)

        Call DGVAnzeigen()
    End Sub

    Private Sub CmdLimiter_Click(sender As Object, e As EventArgs) Handles CmdLimiter.Click
        ' Reloads the grid with the values currently in the two limit fields.
        DGVAnzeigen()
    End Sub

    Private Sub CmdNoLimit_Click(sender As Object, e As EventArgs) Handles CmdNoLimit.Click
        ' With a limit of 0, DGVAnzeigen adds no FIRST/SKIP clause, and the grid shows every
        ' grouped row.
        TxtSQL_Limiter.Text = "0"      'die Limit Texte auf Null Einstellen um Exact anzuzeigen
        txtSQL_SkipLimiter.Text = "0"
        DGVAnzeigen()
    End Sub

    Private Sub TxtSQL_Limiter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtSQL_Limiter.KeyPress
        'nur Einträge von 0-9 und Backspace zulassen
        Select Case Asc(e.KeyChar)
            Case 48 To 57
            Case 8
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub TxtSQL_SkipLimiter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSQL_SkipLimiter.KeyPress
        'nur Einträge von 0-9 und Backspace zulassen
        Select Case Asc(e.KeyChar)
            Case 48 To 57
            Case 8
            Case Else
                e.Handled = True
        End Select
    End Sub
End Class
