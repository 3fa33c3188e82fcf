' Runs a stepwise exchange of article and inventory data between the BPArtikel and BPLager tables
' and tablet database files, with numbered buttons that unlock each other in order: step 1 enables
' step 2, step 2 enables step 3, and step 4 enables step 5. Steps 2 and 5 hand their main work to
' two BackgroundWorkers. The clicking handler then waits in a DoEvents loop until the worker's
' completion handler moves the shared status field (BGWUP_Artikel_Status or
' BGW_Inventurabgleich_Status) off LAEUFT. Abbruch_Angefordert_Counter, raised by the Abbruch
' button during that loop, is the shared cancel signal, and each step's abort routine resets it.
' Workers pass progress and messages to the UI only as BGWProgress objects given to
' ReportProgress. Each event is logged to Protokoll and added to the ARTIKEL status table that
' DGVEinstellen binds to the grid.
Imports Chilkat
Imports System.IO
Imports BpNT
Imports System.ComponentModel
Imports combit.ListLabel19

Public Class FrmAbgleich
    ''' <summary>
    ''' Warehouse number cut from the chosen combo entry by steps 2 and 5. The step 2 worker ranges
    ''' BPLager on it and the step 5 worker compares each row's LagNr with it, so it must be set
    ''' before either worker starts.
    ''' </summary>
    Private BPLagNr As String = ""
    ''' <summary>
    ''' How step 5 treats counted quantities. Each step 5 run replaces it with
    ''' ComboInventurdatenverhalten.Text, and the worker compares it with the literal texts
    ''' "bereinigen" and "hinzufügen", so the combo entries must match these spellings exactly.
    ''' </summary>
    Private Inventurdatenverhalten As String = "bereinigen"

    ''' <summary>
    ''' Gives the main form its menu back and refreshes its status bar whenever this form closes,
    ''' whichever way the close was started.
    ''' </summary>
    Private Sub FrmAbgleich_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        FrmHauptForm.MenueDarstellung(True)
        FrmHauptForm.Statusbar_Eintragen()
    End Sub

    Private Sub CmdExit_Click(sender As Object, e As EventArgs) Handles CmdExit.Click
        Try
            ' Close runs the FormClosing handler above; any exception raised on the way is
            ' swallowed here.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills both warehouse combos from BPLager, which holds one row per warehouse and article, so
    ''' the same LagNr turns up many times. List l remembers numbers already handled and c the
    ''' display lines "LagNr - Bez". Numbers starting with KD are remembered but never offered.
    ''' Example: rows (10,A), (10,B), (KD1,A), (20,A) give two entries, "10 - ..." and "20 - ...".
    ''' </summary>
    Private Sub FrmAbgleich_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim Lagerzeile As String = ""
        Dim c As New List(Of String)
        Dim l As New List(Of String)
        ' With any range cleared, RecordCount is the full article count shown in the label below.
        If BPArtikel.IsRanged Then BPArtikel.CancelRange()

        CType(BPArtikel.Indices("Nr"), BpNT.AutoIndex).Select()

        lblBPArtikelanzahl.Text = "Anzahl Artikel im büro+: " & BPArtikel.RecordCount.ToString
        lblTabletArtikelAnzahl.Text = ""

        ComboBPLager2Tablet.Items.Clear()
        ComboTablet2BPLager.Items.Clear()
        BPLager.First()

        c.Clear()
        l.Clear()

        ' Without a range, the walk and the progress maximum cover every row of the whole BPLager
        ' table, so the bar counts rows read, not warehouses.
        If BPLager.IsRanged Then BPLager.CancelRange()

        LblFortschritt.Visible = True
        PBarFortschritt.Visible = True
        PBarFortschritt.Minimum = 0
        PBarFortschritt.Maximum = BPLager.RecordCount
        PBarFortschritt.Value = 0
        LblFortschritt.Text = "Lagerdaten werden eingelesen..."

        While BPLager.Eof = False
            'Datenmodul muss geöffnet werden
            If l.Contains(CType(BPLager.Fields("LagNr"), AutoField).Text) = False Then
                Lagerzeile = StringNOTDBNull(CType(BPLager.Fields("LagNr"), AutoField).Text, "") & " - " & StringNOTDBNull(CType(BPLager.Fields("Bez"), AutoField).Text, "")
                ' Two different numbers can never give the same line, but c still guards against
                ' adding a display line twice; the KD test works on the null-safe text of LagNr.
                If c.Contains(Lagerzeile) = False And Not StringNOTDBNull(CType(BPLager.Fields("LagNr"), AutoField).Text, "").StartsWith("KD") Then
                    c.Add(Lagerzeile)
                End If

                l.Add(CType(BPLager.Fields("LagNr"), AutoField).Text)
            End If

            ' Refresh repaints the bar on each row, because this loop runs on the UI thread and no
            ' other painting happens until it ends.
            PBarFortschritt.Value += 1
            PBarFortschritt.Refresh()
            BPLager.Next()

        End While

        LblFortschritt.Text = "Lagerdaten wurden eingelesen - Sie können mit Punkt 1 nun beginnen."
        ' The bar is emptied so that steps 2 and 5 start from zero.
        PBarFortschritt.Value = 0

        ' Both combos get the same entries in the order the walk found the warehouses; steps 2 and
        ' 5 later cut the number back out of the selected text.
        For Each Lagerzeile In c


            ComboBPLager2Tablet.Items.Add(Lagerzeile)
            ComboTablet2BPLager.Items.Add(Lagerzeile)
        Next

        'Combo auswählen bei Lagerliste
        If ComboBPLager2Tablet.Items.Count > 0 Then ComboBPLager2Tablet.SelectedIndex = 0
        ' Preselecting the first entry means steps 2 and 5 find a nonempty combo text unless no
        ' warehouse was found at all.
        If ComboTablet2BPLager.Items.Count > 0 Then ComboTablet2BPLager.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Common exit of step 2 whenever it does not finish cleanly. It logs, posts a light red status
    ''' line, resets the Abbruch count, disables Abbruch and step 3, greys the step 2 button and
    ''' sets Status_Artikelabgleich back to AUS.
    ''' </summary>
    Private Sub Artikelabgleich_Abbruch_2()
        Protokoll.WriteEntry("Artikelabgleich_Abbruch: Alle Statuswerte sind wieder auf AUS", 999)
        Protokoll.WriteEntry("-------------------------------------------------------------", 999)
        Protokoll.WriteEntry("-------------------------------------------------------------", 999)

        Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, "Artikelabgleich abgebrochen.", Meldungsfarbe.hellrot)

        ' Without this reset, each later click on step 2 or 5 would go straight to its abort
        ' routine, because both test the count on entry.
        Abbruch_Angefordert_Counter = 0
        PBarFortschritt.Value = 0
        CmdAbbruch.Enabled = False
        LblFortschritt.Text = "Artikelabgleich abgebrochen."
        cmd2_Artikel_fuellen.BackColor = Color.LightGray
        ' Step 3 stays locked until step 2 finishes successfully again.
        cmd3_Artikel_2_Tablet.Enabled = False
        Status_Artikelabgleich = Abgleich_Status.AUS


    End Sub

    ''' <summary>
    ''' Step 5 counterpart of the routine above. It resets the same shared count and greys the step
    ''' 5 button but leaves it enabled, so the step can be run again.
    ''' </summary>
    Private Sub Inventurabgleich_Abbruch_5()
        Protokoll.WriteEntry("Inventurabgleich_Abbruch: Alle Statuswerte sind wieder auf AUS", 999)
        Protokoll.WriteEntry("-------------------------------------------------------------", 999)
        Protokoll.WriteEntry("-------------------------------------------------------------", 999)

        ' Entries of both steps go to the same ARTIKEL table, the one DGVEinstellen binds to the
        ' grid.
        Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, "Inventurabgleich abgebrochen.", Meldungsfarbe.hellrot)

        Abbruch_Angefordert_Counter = 0
        PBarFortschritt.Value = 0
        CmdAbbruch.Enabled = False
        LblFortschritt.Text = "Inventurabgleich abgebrochen."
        cmd5_InvDatenVerarbeiten.BackColor = Color.LightGray
        Status_Inventurabgleich = Abgleich_Status.AUS


    End Sub


    ''' <summary>
    ''' Each click raises the shared count and asks both busy workers to cancel; the waiting loop of
    ''' step 2 or 5 and the workers' CancellationPending checks act on it. After a first click the
    ''' worker stops at the end of its current row and the completion handler reports ABBRUCH. The
    ''' count stays raised until an abort routine or a successful finish resets it.
    ''' </summary>
    Private Sub CmdAbbruch_Click(sender As Object, e As EventArgs) Handles CmdAbbruch.Click
        Abbruch_Angefordert_Counter += 1
        Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, "Abbruch geklickt (" & Abbruch_Angefordert_Counter.ToString & ")", Meldungsfarbe.hellrot)

        Protokoll.WriteEntryProcedure("Abbruch geklickt...", 999)
        ' CancelAsync only sets CancellationPending. Each worker tests it once per BPLager row, so
        ' the stop takes effect after the row in hand.
        If BGW2_Artikel_Fuellen.IsBusy Then BGW2_Artikel_Fuellen.CancelAsync()
        If BGW5_Inventurabgleich.IsBusy Then BGW5_Inventurabgleich.CancelAsync()

        ' From the fourth click on, a worker that is still busy is replaced by a new instance.
        ' Assigning to a WithEvents field moves the Handles-bound handlers to the new object. From
        ' then on the old worker's progress and completion events no longer reach this form, so
        ' they no longer set the status fields. The count stays above 3, which ends the waiting
        ' step's loop, and that step runs its own abort routine.
        If Abbruch_Angefordert_Counter > 3 Then
            If BGW2_Artikel_Fuellen.IsBusy Then
                BGW2_Artikel_Fuellen.Dispose()
                BGW2_Artikel_Fuellen = New BackgroundWorker With {
                    .WorkerReportsProgress = True,
                    .WorkerSupportsCancellation = True
                }
            End If
            If BGW5_Inventurabgleich.IsBusy Then
                BGW5_Inventurabgleich.Dispose()
                BGW5_Inventurabgleich = New BackgroundWorker With {
                    .WorkerReportsProgress = True,
                    .WorkerSupportsCancellation = True
                }
            End If

        End If

    End Sub

    ''' <summary>
    ''' Creates the ARTIKEL table in DGVStatusDataset on first use and binds it to the status grid.
    ''' The Tables.Contains guard keeps an existing table and its rows, so earlier status lines are
    ''' not lost. ID counts up from 1 in steps of 1, so each new status row gets the next number.
    ''' </summary>
    Public Sub DGVEinstellen()

        If Not DGVStatusDataset.Tables.Contains("ARTIKEL") Then
            DGVStatusDataset.Tables.Add("ARTIKEL")
            Dim c = DGVStatusDataset.Tables("ARTIKEL").Columns.Add("ID", GetType(Integer))
            c.AutoIncrement = True
            c.AutoIncrementSeed = 1
            c.AutoIncrementStep = 1

            DGVStatusDataset.Tables("ARTIKEL").Columns.Add("UHRZEIT")
            DGVStatusDataset.Tables("ARTIKEL").Columns.Add("EREIGNIS")
            DGVStatusDataset.Tables("ARTIKEL").Columns.Add("FEHLERSTATUS")
        End If

        ' The grid is display-only: no filter, formula, insert or total rows, and editing is
        ' switched off further down.
        DGVStatus.ShowFilterRow = False
        DGVStatus.ShowFxRow = False
        DGVStatus.ShowGridHeader = True
        DGVStatus.ShowTotalRow = False
        DGVStatus.ShowAlternateRows = True
        DGVStatus.ShowInsertRow = False
        DGVStatus.ShowSelectedCellBorder = False
        DGVStatus.ShowStatusRow = True
        DGVStatus.ShowListNavigator = False

        DGVStatus.ShowRowHeader = False

        DGVStatus.AllowColumnWidthChange = True
        DGVStatus.AllowSorting = True
        DGVStatus.AllowRowHeightChange = True

        DGVStatus.AllowFixedColumnChange = False
        DGVStatus.AllowBanding = False
        DGVStatus.AllowEditing = False
        ' Selection and tracking act on whole rows; the status row shows combined information.
        DGVStatus.SelectionMode = PureComponents.EntrySet.Lists.LightGridSelectionMode.SelectDeep
        DGVStatus.Style.ListStyle.TrackingMode = PureComponents.EntrySet.Lists.LightGridTrackingMode.Rows
        DGVStatus.StatusRowMode = PureComponents.EntrySet.Lists.LightGridStatusRowMode.Combined

        DGVStatus.HeaderText = "Artikel"

        DGVStatus.Style.ListStyle.AlternatingRowBackColor = Color.LightYellow
        DGVStatus.Style.ListStyle.RowHeight = 30
        DGVStatus.ImageList = ImageListDGVFarben

        'Menüzeile
        Dim MenuColumn As PureComponents.EntrySet.Lists.LightGridColumn

        ' ID is hidden but is the sorted column with descending sort state, so higher IDs, which
        ' are the later entries, come first.
        MenuColumn = New PureComponents.EntrySet.Lists.LightGridColumn("ID")
        MenuColumn.AllowFilterMenu = False
        MenuColumn.Width = 1
        MenuColumn.DataType = PureComponents.EntrySet.Lists.LightGridColumnDataType.[Integer]
        MenuColumn.ColumnBinding.ValueMember = "ID"
        MenuColumn.ColumnBinding.DisplayMember = "ID"
        MenuColumn.Text = "ID"
        MenuColumn.IsSorted = True
        MenuColumn.Visible = False
        MenuColumn.LastSortState = PureComponents.EntrySet.Lists.SortDirection.Descending
        DGVStatus.Columns.Add(MenuColumn)

        ' Columns bind to the table by name, so the names given here must equal those added to the
        ' ARTIKEL table above.
        MenuColumn = New PureComponents.EntrySet.Lists.LightGridColumn("UHRZEIT")

        MenuColumn.AllowFilterMenu = False

        MenuColumn.Width = 60
        MenuColumn.DataType = PureComponents.EntrySet.Lists.LightGridColumnDataType.[String]
        MenuColumn.ColumnBinding.ValueMember = "UHRZEIT"
        MenuColumn.ColumnBinding.DisplayMember = "UHRZEIT"
        MenuColumn.Text = "UHRZEIT"
        MenuColumn.IsSorted = False
        MenuColumn.LastSortState = PureComponents.EntrySet.Lists.SortDirection.Descending
        DGVStatus.Columns.Add(MenuColumn)

        MenuColumn = New PureComponents.EntrySet.Lists.LightGridColumn("EREIGNIS")
        MenuColumn.AllowFilterMenu = False
        MenuColumn.Width = 600
        MenuColumn.DataType = PureComponents.EntrySet.Lists.LightGridColumnDataType.[String]
        MenuColumn.ColumnBinding.ValueMember = "EREIGNIS"
        MenuColumn.ColumnBinding.DisplayMember = "EREIGNIS"
        MenuColumn.Text = "EREIGNIS"
        DGVStatus.Columns.Add(MenuColumn)

        ' FEHLERSTATUS is hidden but carries ImageIndex 0 into ImageListDGVFarben, which was set
        ' as the grid's ImageList above.
        MenuColumn = New PureComponents.EntrySet.Lists.LightGridColumn("FEHLERSTATUS")
        MenuColumn.AllowFilterMenu = False
        MenuColumn.Width = 10
        MenuColumn.DataType = PureComponents.EntrySet.Lists.LightGridColumnDataType.[String]
        MenuColumn.ColumnBinding.ValueMember = "FEHLERSTATUS"
        MenuColumn.ColumnBinding.DisplayMember = "FEHLERSTATUS"
        MenuColumn.Text = "FEHLERSTATUS"
        MenuColumn.Visible = False
        MenuColumn.ImageIndex = 0
        DGVStatus.Columns.Add(MenuColumn)

        ' Binding comes last, after all column definitions are in place.
        DGVStatus.DataSource = DGVStatusDataset.Tables("ARTIKEL")

    End Sub

    ''' <summary>
    ''' The status grid is set up each time the Shown event fires; DGVEinstellen itself guards the
    ''' table creation.
    ''' </summary>
    Private Sub FrmAbgleich_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        DGVEinstellen()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. For each BPLager row of warehouse BPLagNr it loads the article
    ''' and its related records into LL19 variables, evaluates each active CsProduct field
    ''' assignment into Inserts and builds an insert statement from them. Result 100 means at least
    ''' one article gave values; 50 means none did or an earlier error was found. The completion
    ''' handler turns these into FERTIG or ABBRUCH.
    ''' </summary>
    Private Sub BGWBP2Tablet_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGW2_Artikel_Fuellen.DoWork

        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim p As New BGWProgress
        ' Parameter BPArtikel_nur_LagFaehig is read once per run and decides whether articles
        ' without LagKz are skipped below.
        Dim LagerFaehigeArtikelEinlesen As Boolean = CBool(FBGetProgrammParameter("BPArtikel_nur_LagFaehig", FBProgramParameterType.BOOLEAN, "APPPARAMETER", Nothing))
        Dim SQLiteDatabase As String = CStr(FBGetProgrammParameter("SQLiteDatabase", FBProgramParameterType.STRING, "APPPARAMETER", Nothing))
        Dim i As Integer
        Dim e1 As Integer
        Dim UebernommeneArtikel As Integer
        Dim Feldzuweisung_Typ As String
        Dim Tabellen_fuer_variablenliste As New List(Of String)
        Dim Artikelvariablen_LL As New List(Of String)
        Dim Artikelfelder_Unique As String = ""
        Dim sql As String
        Dim Zielvariable As String = ""
        Dim InsertZeile As String = ""
        Dim InsertValues As String = ""
        Dim LeerDefinieren As Boolean
        Dim Feldzuweisung As DataRow
        Dim Lagerfaehig As Boolean = False
        Dim zwischenergebnisD As Double
        Dim zwischenergebnisT As Date = Nothing
        Dim zwischenergebnisI As Integer

        Dim zwischenergebnisB As Boolean

        ' CsProduct
        Dim Inserts As New Hashtable
        Dim zwischenergebnisS As String

        ' Meldung is shared with the UI-thread code. Cmd2 clears it just before RunWorkerAsync, so
        ' any text here was written after that, and the run ends with result 50.
        If Meldung <> "" Then
            p.Art = BGWProgressArt.FEHLER
            p.Meldung = Meldung
            worker.ReportProgress(0, p)
            Protokoll.WriteErrorEntry(Meldung)
            e.Result = 50
            Exit Sub
        End If

        Meldung = "Verbindung zur SQLite Tabelle erfolgreich"
        p.Art = BGWProgressArt.DGVSTATUSMELDUNG
        p.DGVStatusmeldung = Meldung
        worker.ReportProgress(0, p)
        Protokoll.WriteEntryProcedure(Meldung, 999)

        Meldung = "Artikeldaten werden übertragen."
        p.Art = BGWProgressArt.DGVSTATUSMELDUNG
        p.DGVStatusmeldung = Meldung
        worker.ReportProgress(0, p)
        Protokoll.WriteEntryProcedure(Meldung, 999)

        If BPArtikel.IsRanged Then BPArtikel.CancelRange()

        If BPLager.IsRanged Then BPLager.CancelRange()

        ' Range on index LagNr with KeyFieldCount 1, so start and end key both hold only BPLagNr
        ' and the range spans every article row of that warehouse. Example: BPLagNr "10" covers
        ' rows (10,A), (10,B) and so on, and leaves out those of warehouse 20.
        CType(BPLager.Indices("LagNr"), AutoIndex).Select()
        BPLager.SetRangeStart()
        CType(BPLager.Fields("LagNr"), AutoField).AsString = BPLagNr
        BPLager.KeyFieldCount = 1
        BPLager.SetRangeEnd()
        CType(BPLager.Fields("LagNr"), AutoField).AsString = BPLagNr
        BPLager.KeyFieldCount = 1
        BPLager.ApplyRange()

        ' Count of the ranged rows; the progress reports below measure against it as 100 %.
        Dim Rekordanzahl As Integer = BPLager.RecordCount

        p.Art = BGWProgressArt.FORTSCHRITTSANZEIGE
        p.Counter = 0
        p.Rekordanzahl = Rekordanzahl
        p.Labeltext = "Artikel"
        worker.ReportProgress(0, p)

        Tabellen_fuer_variablenliste.Add("CsProduct")
        Artikelvariablen_LL.Clear()

        ' Names of the variables the CsProduct assignments need. They are joined into one comma
        ' string, so later Contains checks can ask whether any name holds a text such as
        ' ARTIKEL_LAGER.
        Artikelvariablen_LL = GetBenötigteZuweisungsVariablen(Tabellen_fuer_variablenliste, Nothing, "ARTIKEL", "", False, Nothing)
        Artikelfelder_Unique = ListOf2String(Artikelvariablen_LL, ","c)

        'Felder für CSProduct abfragen
        sql = "Select * from Feldzuweisungen where (zielTabelle='CsProduct') and char_length(FELDZUWEISUNG)>0 and UPPER(INAKTIV)<>'TRUE' and UPORDOWN='UP'  and invisible=0 order by feldname;"

        ' Loads the assignments for target CsProduct that are active, visible and upward and have
        ' a nonempty formula, ordered by field name, into FBDataset table
        ' FeldzuweisungenCsProduct; each article below reads them.
        FBFillDataset("FeldzuweisungenCsProduct", 110, "", sql, "", Nothing, Nothing)

        'Hier werden alle Artikel zu diesem Lager gesucht und verarbeitet
        While BPLager.Eof = False
            ' Inserts holds the values of one article only, so it starts empty on each row.
            Inserts.Clear()
            ' The trimmed ArtNr of the current stock row is the key for the article lookup.
            Dim artnr = StringNOTDBNull(CType(BPLager.Fields("ArtNr"), AutoField).Text.Trim, "")
            Meldung = artnr & " wird bearbeitet."
            Protokoll.WriteEntry(Meldung, 999)

            If BPArtikel.IsRanged Then BPArtikel.CancelRange()

            ' Exact-key lookup on index Nr. A miss jumps to Schleifenende, which still runs the
            ' cancel and progress checks for this row.
            CType(BPArtikel.Indices("Nr"), AutoIndex).Select()
            BPArtikel.SetKey()
            CType(BPArtikel.Fields("ArtNr"), AutoField).AsString = artnr

            If Not BPArtikel.GotoKey() Then
                Meldung = "Artikelnummer: " & artnr & " ist in der Lagertabelle vom Lager Nummer: " & BPLagNr & " aber nicht in der Artikeltabelle vorhanden. Artikel wird übersprungen"
                Protokoll.WriteEntry(Meldung, 999)
                GoTo Schleifenende
            End If

            ' With the BPArtikel_nur_LagFaehig parameter set, only articles whose LagKz is true
            ' are taken.
            If LagerFaehigeArtikelEinlesen Then
                Lagerfaehig = BooleanNotDBnull(CType(BPArtikel.Fields("LagKz"), AutoField).Value, False)
                If Not Lagerfaehig Then
                    Meldung = "Der Artikel hat den Haken 'Lagerfähig' nicht gesetzt - er wird übersprungen."
                    Protokoll.WriteEntry(Meldung, 999)
                    GoTo Schleifenende
                End If
            End If


            ' Loads the article's own fields as LL19 variables under ARTIKEL; the assignments
            ' evaluated further down read them.
            LL_GetVariables_From_BP("ARTIKEL", "ARTIKEL", True, Artikelvariablen_LL, False, False)

            'Stammlager
            If Artikelfelder_Unique.Contains("ARTIKEL_LAGER") Then

                Dim Lagsplit As String

                ' Each Stammlager is looked up by (LagNr, ArtNr) only if some needed variable
                ' names ARTIKEL_LAGER_ with its number; the others are skipped.
                For Each Lagsplit In BPLager_Stammlagerliste
                    If Artikelfelder_Unique.Contains("ARTIKEL_LAGER_" & Lagsplit) Then

                        BPLager.First()

                        CType(BPLager.Indices("LagNr"), AutoIndex).Select()

                        BPLager.SetKey()

                        CType(BPLager.Fields("LagNr"), AutoField).AsString = Lagsplit
                        CType(BPLager.Fields("ArtNr"), AutoField).AsString = artnr

                        ' LeerDefinieren is True when BPLager has no row for this Stammlager and
                        ' article; it is passed on when that warehouse's variables are loaded.
                        If BPLager.GotoKey() Then
                            LeerDefinieren = False
                        Else
                            LeerDefinieren = True
                            Meldung = "Bei diesem Artikel gibt es kein Stammlager: " & Lagsplit
                            Protokoll.WriteEntryProcedure(Meldung, 999)
                        End If

                        LL_GetVariables_From_BP("LAGER" & Lagsplit, "ARTIKEL_LAGER_" & Lagsplit, False, Artikelvariablen_LL, LeerDefinieren, False)
                    End If
                Next

                ' The lookups above left the range of BPLagNr and moved the cursor of the walk: the
                ' range set before the walk applies again, on the same index, and the cursor goes back
                ' to this article's stock row.
                BPLager.ApplyRange()
                BPLager.SetKey()
                CType(BPLager.Fields("LagNr"), AutoField).AsString = BPLagNr
                CType(BPLager.Fields("ArtNr"), AutoField).AsString = artnr
                BPLager.GotoNearest()
            End If


            'Lieferantenzuweisungsliste

            If Artikelfelder_Unique.Contains("ARTIKELLIEFERANTEN") Then
                LeerDefinieren = True
                BPArtikelLieferanten.First()
                CType(BPArtikelLieferanten.Indices("ArtNrAdrNr"), BpNT.AutoIndex).Select()
                BPArtikelLieferanten.SetKey()

                CType(BPArtikelLieferanten.Fields("ArtNr"), BpNT.AutoField).AsString = artnr.ToUpper
                BPArtikelLieferanten.KeyFieldCount = 1

                ' KeyFieldCount = 1 lets GotoKey stop at the first supplier row of the article,
                ' searched with the upper-cased number. The loop then walks that article's rows,
                ' and LeerDefinieren ends up False only when one of them has StdKz set.
                If BPArtikelLieferanten.GotoKey() Then
                    ' The loop ends at the end of the table or at the first row of another
                    ' article. Text is compared with the upper-cased number, so rows stored in
                    ' other case are not seen as this article's.
                    While BPArtikelLieferanten.Eof = False And StringNOTDBNull(CType(BPArtikelLieferanten.Fields("ArtNr"), BpNT.AutoField).Text, "") = artnr.ToUpper

                        If BooleanNotDBnull(CType(BPArtikelLieferanten.Fields("StdKz"), BpNT.AutoField).Value, False) Then
                            LeerDefinieren = False
                            Exit While
                        End If
                        BPArtikelLieferanten.Next()
                    End While
                End If

                LL_GetVariables_From_BP("ARTIKELLIEFERANTEN", "ARTIKELLIEFERANTEN", False, Artikelvariablen_LL, LeerDefinieren, False)

            End If


            ' Varianten
            If BPAnzahl_freigeschalteter_Artikelvarianten > 0 Then
                ' Variants whose Mandant_ArtAP lookup misses are appended to this text, e.g.
                ' misses for variants 1 and 3 add "1,3,".
                zwischenergebnisS = "Keine Microtech Varianten ("

                ' Variants are numbered from 1 to BPAnzahl_freigeschalteter_Artikelvarianten. One
                ' is handled only when the upper-cased variable list contains MANDANT_ARTAP
                ' followed by its number.
                For e1 = 1 To BPAnzahl_freigeschalteter_Artikelvarianten

                    If InStr(Artikelfelder_Unique.ToUpper, "MANDANT_ARTAP" & e1.ToString) > 0 Then

                        Try

                            LeerDefinieren = False
                            If BPMandant_ArtAP.IsRanged Then BPMandant_ArtAP.CancelRange()

                            CType(BPMandant_ArtAP.Indices("NR"), BpNT.AutoIndex).Select()
                            BPMandant_ArtAP.SetKey()
                            ' A null VgbAusPVar field becomes -1. If no Mandant_ArtAP record
                            ' matches, LeerDefinieren is True when this variant's variables are
                            ' loaded. An exception for one variant is swallowed and the next
                            ' variant is tried.
                            CType(BPMandant_ArtAP.Fields("Nr"), BpNT.AutoField).AsInteger = IntegerNotDBNull(CType(BPArtikel.Fields("VgbAusPVar" & e1), BpNT.AutoField).Value, -1)

                            If Not BPMandant_ArtAP.GotoKey Then
                                zwischenergebnisS = zwischenergebnisS & e1.ToString & ","
                                LeerDefinieren = True

                            End If

                            LL_GetVariables_From_BP("ARTIKEL_MANDANT_ARTAP" & e1.ToString, "ARTIKEL_MANDANT_ARTAP" & e1.ToString, False, Artikelvariablen_LL, LeerDefinieren, False)


                        Catch yy As Exception

                        End Try

                    End If

                Next

            End If

            ' Each assignment row is evaluated with the LL19 variables now set for this article.
            ' FeldTyp picks the conversion and the key prefix D_, B_, I_, T_ or S_ in Inserts.
            For Each Feldzuweisung In FBDataset.Tables("FeldzuweisungenCsProduct").Rows
                ' The query already limits the rows to CsProduct and to INAKTIV not TRUE; these
                ' checks repeat that filter on the cached rows, with the target table compared in
                ' upper case.
                If Feldzuweisung.Item("Zieltabelle").ToString.ToUpper = "CSPRODUCT" Then

                    If BooleanNotDBnull(Feldzuweisung.Item("INAKTIV"), False) Then GoTo naechsterloop

                    'Zielvariable feststellen
                    Zielvariable = Feldzuweisung.Item("Feldname").ToString()

                    ' Zielvariablen - also die Felder in der ASA Artikelliste
                    ' Aufteilen der Artikelzuweisung in Ziel und Formel
                    Feldzuweisung_Typ = Feldzuweisung.Item("FeldTyp").ToString.ToUpper()

                    ' FeldTyp is upper-cased, so "double" and "Double" both match. A type not
                    ' listed, e.g. VARCHAR, falls to Case Else and is stored as a string.
                    Select Case Feldzuweisung_Typ

                        Case "DOUBLE"

                            zwischenergebnisD = 0
                            Try
                                ' A null result becomes 0. The value is added only if its key is
                                ' not there yet, so a later assignment for the same field and type
                                ' is ignored and the first in Feldname order wins.
                                zwischenergebnisD = DoubleNOTDBNull(LL19.LL.EvaluateExpression(Feldzuweisung.Item("Feldzuweisung").ToString, True), 0)
                                If Not Inserts.ContainsKey("D_" & Zielvariable) Then Inserts.Add("D_" & Zielvariable, zwischenergebnisD)

                            Catch eX As Exception
                                ' An evaluation error is logged with field, type and formula. GoTo
                                ' naechsterloop then skips the value log line and moves on to the
                                ' next assignment, and the field gets no entry in Inserts.
                                Meldung = "Es gab einen Fehler beim Versuch die Feldzuweisung für " & Zielvariable & " zu machen. " & vbNewLine
                                Meldung = Meldung & "Das Zielfeld ist vom Typ: " & Feldzuweisung.Item("FeldTyp").ToString & vbNewLine
                                Meldung = Meldung & "Die Zuweisung lautet: *" & Feldzuweisung.Item("Feldzuweisung").ToString & "*" & vbNewLine
                                Meldung = Meldung & "Die Fehlermeldung lautet: " & eX.Message

                                Protokoll.WriteErrorEntry(Meldung)

                                GoTo naechsterloop

                            End Try

                            ' Each evaluated value is logged as field name and value, e.g.
                            ' "Preis:12.5", at level 10 instead of the 999 used for step messages.
                            Protokoll.WriteEntryProcedure(Zielvariable & ":" & zwischenergebnisD.ToString, 10)

                        Case "BOOLEAN"
                            zwischenergebnisB = False
                            Try
                                ' Null becomes False; errors are handled as for DOUBLE.
                                zwischenergebnisB = BooleanNotDBnull(LL19.LL.EvaluateExpression(Feldzuweisung.Item("Feldzuweisung").ToString, True), False)
                                If Not Inserts.ContainsKey("B_" & Zielvariable) Then Inserts.Add("B_" & Zielvariable, zwischenergebnisB)

                            Catch eX As Exception
                                Meldung = "Es gab einen Fehler beim Versuch die Feldzuweisung für " & Zielvariable & " zu machen. " & vbNewLine
                                Meldung = Meldung & "Das Zielfeld ist vom Typ: " & Feldzuweisung.Item("FeldTyp").ToString & vbNewLine
                                Meldung = Meldung & "Die Zuweisung lautet: *" & Feldzuweisung.Item("Feldzuweisung").ToString & "*" & vbNewLine
                                Meldung = Meldung & "Die Fehlermeldung lautet: " & eX.Message

                                Protokoll.WriteErrorEntry(Meldung)

                                GoTo naechsterloop

                            End Try

                            Protokoll.WriteEntryProcedure(Zielvariable & ":" & zwischenergebnisB.ToString, 10)

                        Case "INTEGER"

                            'kommt in der Artikelliste nicht vor - wird aber für zukünftige Auswertungen mitgeführt
                            zwischenergebnisI = 0
                            Try
                                ' Null becomes 0; errors are handled as for DOUBLE.
                                zwischenergebnisI = IntegerNotDBNull(LL19.LL.EvaluateExpression(Feldzuweisung.Item("Feldzuweisung").ToString, True), 0)
                                If Not Inserts.ContainsKey("I_" & Zielvariable) Then Inserts.Add("I_" & Zielvariable, zwischenergebnisI)

                            Catch eX As Exception
                                Meldung = "Es gab einen Fehler beim Versuch die Feldzuweisung für " & Zielvariable & " zu machen. " & vbNewLine
                                Meldung = Meldung & "Das Zielfeld ist vom Typ: " & Feldzuweisung.Item("FeldTyp").ToString & vbNewLine
                                Meldung = Meldung & "Die Zuweisung lautet: *" & Feldzuweisung.Item("Feldzuweisung").ToString & "*" & vbNewLine
                                Meldung = Meldung & "Die Fehlermeldung lautet: " & eX.Message

                                Protokoll.WriteErrorEntry(Meldung)

                                GoTo naechsterloop

                            End Try

                            Protokoll.WriteEntryProcedure(Zielvariable & ":" & zwischenergebnisI.ToString, 10)


                        Case "DATE", "TIMESTAMP"

                            zwischenergebnisT = CDate("01.01.1900")
                            Try
                                ' DATE and TIMESTAMP share the T_ prefix; a null result becomes 1
                                ' January 1900, and errors are handled as for DOUBLE.
                                zwischenergebnisT = DateNOTDBNull(LL19.LL.EvaluateExpression(Feldzuweisung.Item("Feldzuweisung").ToString, True), #1/1/1900#)
                                If Not Inserts.ContainsKey("T_" & Zielvariable) Then Inserts.Add("T_" & Zielvariable, zwischenergebnisT)

                            Catch eX As Exception
                                Meldung = "Es gab einen Fehler beim Versuch die Feldzuweisung für " & Zielvariable & " zu machen. " & vbNewLine
                                Meldung = Meldung & "Das Zielfeld ist vom Typ: " & Feldzuweisung.Item("FeldTyp").ToString & vbNewLine
                                Meldung = Meldung & "Die Zuweisung lautet: *" & Feldzuweisung.Item("Feldzuweisung").ToString & "*" & vbNewLine
                                Meldung = Meldung & "Die Fehlermeldung lautet: " & eX.Message

                                Protokoll.WriteErrorEntry(Meldung)

                                GoTo naechsterloop

                            End Try

                            Protokoll.WriteEntryProcedure(Zielvariable & ":" & zwischenergebnisT.ToString, 10)


                        Case Else

                            ' zwischenergebnisS still holds the variant text from above, so it is
                            ' cleared before this assignment.
                            zwischenergebnisS = ""
                            ' Null becomes an empty string, and each ¶ in the result is turned
                            ' into a line break, e.g. "Zeile1¶Zeile2" becomes two lines.
                            Try
                                'Hier wird die Abfrage nach dem Richtungsparameter nicht angewandt.
                                zwischenergebnisS = Replacestr(StringNOTDBNull(LL19.LL.EvaluateExpression(Feldzuweisung.Item("Feldzuweisung").ToString, True), ""), "¶", vbNewLine)
                                If Not Inserts.ContainsKey("S_" & Zielvariable) Then Inserts.Add("S_" & Zielvariable, zwischenergebnisS)

                            Catch eX As Exception
                                Meldung = "Es gab einen Fehler beim Versuch die Feldzuweisung für " & Feldzuweisung.Item("Feldname").ToString & " zu machen. " & vbNewLine
                                Meldung = Meldung & "Das Zielfeld ist vom Typ: " & Feldzuweisung.Item("FeldTyp").ToString & vbNewLine
                                Meldung = Meldung & "Die Zuweisung lautet: *" & Feldzuweisung.Item("Feldzuweisung").ToString & "*" & vbNewLine
                                Meldung = Meldung & "Die Fehlermeldung lautet: " & eX.Message

                                Protokoll.WriteErrorEntry(Meldung)

                                GoTo naechsterloop

                            End Try

                            Protokoll.WriteEntryProcedure(Zielvariable & ":" & zwischenergebnisS, 10)

                        End Select

                End If

' End of the loop body: a GoTo here moves on to the next assignment row.
naechsterloop:

            Next

            ' Schreiben ist einfügen...

            i = 0
            ' Builds the column and parameter lists from the Inserts keys. Mid(key, 3) strips the
            ' two-character prefix, e.g. D_Preis gives column Preis and parameter @Preis. Both
            ' lists come from the same pass over the Hashtable, so their orders match, but that
            ' order is not the Feldname order.
            InsertZeile = "insert into CsProduct ("
            InsertValues = ""

            For Each element As DictionaryEntry In Inserts

                Zielvariable = Mid(element.Key.ToString(), 3)

                InsertZeile = InsertZeile & Zielvariable & ","
                InsertValues = InsertValues & "@" & Zielvariable & ","
                i += 1
            Next

            ' Left(..., Length - 1) drops the trailing comma of each list. An article for which no
            ' assignment gave a value (i = 0) has no list and is not counted as taken over.
            If i > 0 Then
                ' Example: keys D_Preis and S_Bez give "insert into CsProduct (Preis,Bez) values
                ' (@Preis,@Bez);", in whichever order the Hashtable yields them.
                InsertZeile = Strings.Left(InsertZeile, InsertZeile.Length - 1) & ") values ("
                InsertValues = Strings.Left(InsertValues, InsertValues.Length - 1)

                InsertZeile = InsertZeile & InsertValues & ");" 'nur für das Protokoll
                ' Counts articles with at least one value; this count alone decides the result
                ' below.
                UebernommeneArtikel += 1
            End If


' Skipped, failed and finished articles all meet here, so cancel and progress are handled once per
' BPLager row.
Schleifenende:

            If worker.CancellationPending Then
                ' Setting e.Cancel makes RunWorkerCompleted see Cancelled, which it checks before
                ' touching Result.
                e.Cancel = True
                Exit Sub
            End If

            ' In VB a Dim without initializer inside a loop body is not reset between passes, so
            ' curr counts every row walked. Every fifth row reports progress; e.g. with 200 rows,
            ' row 50 reports 50 * 100 / 200 = 25 %.
            Dim curr As Integer
            curr += 1
            If (curr Mod 5 = 0) Then
                p.Art = BGWProgressArt.FORTSCHRITTSANZEIGE
                p.Counter = curr
                p.Rekordanzahl = Rekordanzahl
                p.Labeltext = "Artikel"

                worker.ReportProgress(CType(((curr * 100) / Rekordanzahl), Integer), p)
            End If
            BPLager.Next()

        End While


        ' No article with values gives this message and result 50, so the completion handler marks
        ' the step as aborted even though no exception was raised.
        If UebernommeneArtikel = 0 Then
            Meldung = "Es wurden keine Artikel gefunden, die in dem Lager sind."
        Else
            Meldung = UebernommeneArtikel & " Artikel wurden übernommen nun die Datenbank auf das Tablet laden (Punkt 3)."
        End If

        p.Art = BGWProgressArt.DGVSTATUSMELDUNG
        p.DGVStatusmeldung = Meldung
        worker.ReportProgress(0, p)
        If UebernommeneArtikel = 0 Then
            e.Result = 50
        Else
            e.Result = 100

        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread for each ReportProgress of the step 2 worker and acts on p.Art.
    ''' Progress reports set the label and bar; status kinds add a neutral or yellow line to the
    ''' grid and FEHLER a red one. MESSAGEBOX, HINWEISFORMULAR and DGVSTATUSMELDUNG_GELB are
    ''' accepted and do nothing.
    ''' </summary>
    Private Sub BGW2_Artikel_Fuellen_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BGW2_Artikel_Fuellen.ProgressChanged

        Dim p As BGWProgress = CType(e.UserState, BGWProgress)

        Select Case p.Art
            Case BGWProgressArt.FORTSCHRITTSANZEIGE

                If Not LblFortschritt.Visible Then
                    ' Refresh repaints the form at once so the label shows before the next report.
                    LblFortschritt.Visible = True
                    Me.Refresh()
                End If

                If p.Rekordanzahl > 0 Then
                    ' The counter is capped at the total, e.g. 205 of 200 shows as 200/200.
                    If p.Counter > p.Rekordanzahl Then p.Counter = p.Rekordanzahl
                    LblFortschritt.Text = p.Labeltext & " - " & p.Counter & "/" & p.Rekordanzahl
                Else
                    LblFortschritt.Text = p.Labeltext
                End If

                ' A ProgressBar throws when Value exceeds Maximum, so larger percentages are
                ' pinned just below it; with Maximum 100, a report of 101 shows as 99.
                If e.ProgressPercentage > PBarFortschritt.Maximum Then
                    PBarFortschritt.Value = PBarFortschritt.Maximum - 1
                Else
                    PBarFortschritt.Value = e.ProgressPercentage
                End If

            Case BGWProgressArt.DGVSTATUSMELDUNG
                Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, p.DGVStatusmeldung, Meldungsfarbe.neutral)
                Protokoll.WriteEntryProcedure(p.DGVStatusmeldung, 999)

            Case BGWProgressArt.DGVSTATUSWARNMELDUNG
                Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, p.DGVStatusmeldung, Meldungsfarbe.gelb)
                Protokoll.WriteEntryProcedure(p.DGVStatusmeldung, 999)

            Case BGWProgressArt.FEHLER
                ' FEHLER reports show p.Meldung and fall back to DGVStatusmeldung when it is
                ' empty.
                If p.Meldung <> "" Then
                    Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, p.Meldung, Meldungsfarbe.rot)
                    Protokoll.WriteErrorEntry("BGW2_Artikel_Fuellen:" & p.Meldung)
                Else
                    Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, p.DGVStatusmeldung, Meldungsfarbe.rot)
                    Protokoll.WriteErrorEntry("BGW2_Artikel_Fuellen:" & p.DGVStatusmeldung)
                End If

            Case BGWProgressArt.MESSAGEBOX
            Case BGWProgressArt.HINWEISFORMULAR
            Case BGWProgressArt.DGVSTATUSMELDUNG_GELB
        End Select


    End Sub

    ''' <summary>
    ''' Runs on the UI thread when the step 2 worker ends and moves BGWUP_Artikel_Status off LAEUFT,
    ''' which ends the waiting loop in Cmd2_Artikel_fuellen_Click. Error is checked before Cancelled
    ''' and both before Result, because reading Result throws when the work failed or was cancelled.
    ''' </summary>
    Private Sub BGW2_Artikel_Fuellen_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGW2_Artikel_Fuellen.RunWorkerCompleted

        ' Set before the checks, so the label reads like this whatever the outcome.
        LblFortschritt.Text = "Artikel übertragen."


        If e.Error IsNot Nothing Then

            Meldung = "Ein Fehler ist beim Übertragen der Artikel aufgetreten. Bitte prüfen Sie das Protokoll und / oder mailen Sie es zur Überprüfung an Allerex."
            Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, Meldung, Meldungsfarbe.rot)
            Meldung = Meldung & vbNewLine
            Meldung = Meldung & "Message: " & e.Error.Message & vbNewLine

            Meldung = Meldung & "Stacktrace: " & e.Error.StackTrace.ToString & vbNewLine
            Meldung = Meldung & "Source: " & e.Error.Source & vbNewLine
            If Not IsNothing(e.Error.InnerException) Then
                Meldung = Meldung & "InnerException: " & e.Error.InnerException.ToString & vbNewLine
            End If
            Protokoll.WriteErrorEntry("BGW2_Artikel_Fuellen_RunWorkerCompleted: " & Meldung)

            ' The status is set only after this modal box closes, so the waiting loop in step 2
            ' cannot end while the box is open.
            MessageBox.Show(Meldung, "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)

            BGWUP_Artikel_Status = BGW_Status.ABBRUCH
            Exit Sub
        End If
        If e.Cancelled Then
            Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, "Abbruch", Meldungsfarbe.hellrot)
            Protokoll.WriteEntryProcedure("ABBRUCH", 999)
            BGWUP_Artikel_Status = BGW_Status.ABBRUCH
            Exit Sub
        End If

        ' Any other result, here 50, stands for no article taken over or an earlier error and
        ' counts as ABBRUCH.
        If CType(e.Result, Integer) = 100 Then
            Protokoll.WriteEntryProcedure("FERTIG", 999)
            BGWUP_Artikel_Status = BGW_Status.FERTIG
        Else

            Meldung = "Ein Fehler ist beim Übertragen der Artikel aufgetreten oder es wurden keine gültigen Artikel gefunden. Bitte prüfen Sie das Protokoll."
            Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, "Abbruch bei Artikelupload.", IxvoTec.Meldungsfarbe.rot)
            Protokoll.WriteErrorEntry(Meldung)
            BGWUP_Artikel_Status = BGW_Status.ABBRUCH

        End If

    End Sub

    ''' <summary>
    ''' Step 1 greys all three article buttons, locks steps 2 and 3, and deletes any local
    ''' masterdata.db under CommonAppDataFolder. It turns green and enables step 2 only if there was
    ''' no file or the delete succeeded; a failed delete colours it pink and ends the step.
    ''' </summary>
    Private Sub Cmd1_Artikel_Tablet_BP_Click(sender As Object, e As EventArgs) Handles cmd1_Artikel_Tablet_BP.Click
        Dim SQLiteDatabase As String
        Dim sFileName As String

        SQLiteDatabase = CStr(FBGetProgrammParameter("SQLiteDatabase", FBProgramParameterType.STRING, "APPPARAMETER", Nothing))

        cmd1_Artikel_Tablet_BP.BackColor = Color.LightGray
        cmd2_Artikel_fuellen.BackColor = Color.LightGray
        cmd3_Artikel_2_Tablet.BackColor = Color.LightGray

        cmd2_Artikel_fuellen.Enabled = False
        cmd3_Artikel_2_Tablet.Enabled = False

        Meldung = "1. Artikeltabelle vom Tablet laden wurde gestartet" & vbNewLine & "---------------------------------------"
        Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, Meldung, Meldungsfarbe.neutral)
        Me.Refresh()
        DGVStatus.Refresh()

        Protokoll.WriteEntryProcedure("FTP Verbindungsdaten einlesen.", 999)

        Protokoll.WriteEntry("FTP Verbindung wurde aufgebaut.", 999)


        sFileName = CommonAppDataFolder & "\" & "masterdata.db"
        If File.Exists(sFileName) Then

            Try
                File.Delete(sFileName)
            Catch ex As Exception
                Meldung = "Konnte die lokale Datei: " & sFileName & " nicht löschen. --> Abbruch "
                Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, Meldung, Meldungsfarbe.rot)
                Meldung = Meldung & vbNewLine & ex.Message

                Protokoll.WriteErrorEntry(Meldung)
                cmd1_Artikel_Tablet_BP.BackColor = Color.LightPink
                Exit Sub
            End Try

        End If

        cmd1_Artikel_Tablet_BP.BackColor = Color.LightGreen
        cmd2_Artikel_fuellen.Enabled = True

        Meldung = "Artikeltabelle wurde erfolgreich vom Tablet geladen."
        Protokoll.WriteEntry(Meldung, 999)
        Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, Meldung, Meldungsfarbe.grün)

    End Sub

    ''' <summary>
    ''' Step 2 checks the choice, stores the warehouse in the Storage field assignment, starts the
    ''' step 2 worker and stays in a DoEvents loop on the UI thread until the completion handler
    ''' changes BGWUP_Artikel_Status. DoEvents runs other events, so Abbruch clicks and worker
    ''' reports are handled while this method is still on the stack. It ends green with step 3
    ''' enabled only if the status is FERTIG and no Abbruch click was counted.
    ''' </summary>
    Private Sub Cmd2_Artikel_fuellen_Click(sender As Object, e As EventArgs) Handles cmd2_Artikel_fuellen.Click
        ' In this form, Status_Artikelabgleich returns to AUS only in the abort routine; a
        ' successful run leaves it at GESTARTET.
        Status_Artikelabgleich = Abgleich_Status.GESTARTET

        If BPArtikel.IsRanged Then BPArtikel.CancelRange()

        PBarFortschritt.Enabled = True
        PBarFortschritt.Minimum = 0
        PBarFortschritt.Maximum = 100
        PBarFortschritt.Value = 0

        CmdAbbruch.Enabled = True

        'SQLite - neu Farben festlegen
        cmd2_Artikel_fuellen.BackColor = Color.LightGray
        cmd3_Artikel_2_Tablet.BackColor = Color.LightGray
        cmd3_Artikel_2_Tablet.Enabled = False

        ' With an Abbruch count above 0 on entry, the run is skipped and the step is aborted, which
        ' resets the count for the next click.
        If Abbruch_Angefordert_Counter <= 0 Then

            ' Steps 2 and 5 exclude each other: this checks the step 5 worker and step 5 checks
            ' this one. Both move the shared BPLager cursor.
            If BGW5_Inventurabgleich.IsBusy Then
                MessageBox.Show("Erst den Inventurabgleich abwarten!")
                Exit Sub
            End If


            If ComboBPLager2Tablet.Text = "" Then

                Meldung = "Bitte wählen Sie ein Lager aus, dessen Artikel auf das Tablet kopiert werden sollen."
                MessageBox.Show(Meldung, "Kein Lager - keine Inventur", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)
                Exit Sub
            End If

            ' The combo text is "LagNr - Bez" from Load. Left keeps everything up to two
            ' characters before the first hyphen, e.g. "10 - Lager Nord" has its hyphen at 4, and
            ' 4 - 2 = 2 gives BPLagNr "10".
            BPLagNr = ComboBPLager2Tablet.Text
            BPLagNr = Microsoft.VisualBasic.Left(BPLagNr, InStr(BPLagNr, "-") - 2)

            Dim sql As String
            Dim Fehlermeldung As String = ""

            ' Stores the whole combo text as a quoted literal in the Storage assignment. The
            ' tripled quotes make the stored value start and end with a single quote, e.g. '10 -
            ' Lager Nord', and quotes inside the text are doubled for the SQL statement. Evaluated
            ' with the other CsProduct assignments, it yields that text.
            sql = "Update Feldzuweisungen set Feldzuweisung='''" & ComboBPLager2Tablet.Text.Replace("'", "''") & "''' where Feldzuweisungen.Feldname='Storage';"

            FBExecuteSQLNonQuery(sql, Nothing, Fehlermeldung)

            Meldung = "Artikel werden geladen" & vbNewLine & "---------------------------------------"
            Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, Meldung, Meldungsfarbe.neutral)
            Protokoll.WriteEntryProcedure("2_Artikel_fuellen = LAEUFT", 999)

            ' Must be LAEUFT before the loop below; otherwise the loop would be skipped, and a
            ' FERTIG left from an earlier run would count as success.
            BGWUP_Artikel_Status = BGW_Status.LAEUFT
            ' RunWorkerAsync throws on a busy worker, so a worker still running is disposed and
            ' replaced before the start.
            If BGW2_Artikel_Fuellen.IsBusy Then
                BGW2_Artikel_Fuellen.Dispose()
                BGW2_Artikel_Fuellen = New BackgroundWorker With {
                    .WorkerReportsProgress = True,
                    .WorkerSupportsCancellation = True
                }
            End If

            ' Meldung still holds the status text above; the worker takes a nonempty one as an
            ' earlier error.
            Meldung = ""
            BGW2_Artikel_Fuellen.RunWorkerAsync()

            ' Each pass runs pending UI messages; that is where the worker's ProgressChanged and
            ' RunWorkerCompleted handlers and CmdAbbruch_Click execute. A count above 0 repeats
            ' CancelAsync on each pass, and a count above 3 leaves the loop without waiting. An
            ' exception from DoEvents sets the count to 10, which leaves the loop and leads to the
            ' abort routine.
            While BGWUP_Artikel_Status = BGW_Status.LAEUFT
                If Abbruch_Angefordert_Counter > 0 Then
                    BGW2_Artikel_Fuellen.CancelAsync()
                End If

                If Abbruch_Angefordert_Counter > 3 Then
                    Exit While
                End If
                Try
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                    Abbruch_Angefordert_Counter = 10
                End Try

            End While

            ' Any status but FERTIG ends in the abort routine, and so does FERTIG with an Abbruch
            ' click still counted; e.g. a cancel that came after the last row leaves FERTIG with
            ' count 1 and still aborts.
            If BGWUP_Artikel_Status <> BGW_Status.FERTIG Then
                Artikelabgleich_Abbruch_2()
                Exit Sub
            Else
                If Abbruch_Angefordert_Counter > 0 Then
                    Artikelabgleich_Abbruch_2()
                    Exit Sub
                End If
            End If
        Else
            Artikelabgleich_Abbruch_2()
            Exit Sub
        End If

        ' Success: the bar is filled and disabled, step 3 is unlocked and the count is reset.
        PBarFortschritt.Enabled = False
        PBarFortschritt.Value = 100
        cmd2_Artikel_fuellen.BackColor = Color.LightGreen
        cmd3_Artikel_2_Tablet.Enabled = True
        Abbruch_Angefordert_Counter = 0
        CmdAbbruch.Enabled = False

    End Sub

    ''' <summary>
    ''' Step 3 checks only that masterdata.db exists under CommonAppDataFolder. With the file
    ''' present it posts the two success lines and turns green; otherwise it posts a red line, turns
    ''' pink and stops.
    ''' </summary>
    Private Sub Cmd3_Artikel_2_Tablet_Click(sender As Object, e As EventArgs) Handles cmd3_Artikel_2_Tablet.Click

        Dim SQLiteDatabase As String
        Dim sFileName As String

        SQLiteDatabase = CStr(FBGetProgrammParameter("SQLiteDatabase", FBProgramParameterType.STRING, "APPPARAMETER", Nothing))
        cmd3_Artikel_2_Tablet.BackColor = Color.LightGray

        sFileName = CommonAppDataFolder & "\" & "masterdata.db"
        If Not File.Exists(sFileName) Then
            Meldung = "Konnte die lokale Datei: " & sFileName & " nicht finden. --> Abbruch "
            Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, Meldung, Meldungsfarbe.rot)

            Protokoll.WriteErrorEntry(Meldung)
            cmd3_Artikel_2_Tablet.BackColor = Color.LightPink
            Exit Sub
        End If


        Meldung = "Artikeldatenbanktabelle auf dem Tablet wurde aktualisiert."
        Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, Meldung, Meldungsfarbe.hellgrün)

        Meldung = "Die APP auf dem Tablet muss nun neu gestartet werden !"
        Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, Meldung, Meldungsfarbe.grün)

        cmd3_Artikel_2_Tablet.BackColor = Color.LightGreen
        Protokoll.WriteEntryProcedure(Meldung, 999)

    End Sub

    ''' <summary>
    ''' Step 4 works like step 1 for the inventory file. It greys and locks step 5 and deletes a
    ''' local datacapture.db under CommonAppDataFolder; on success it turns green and unlocks step
    ''' 5, and a failed delete colours it pink and stops.
    ''' </summary>
    Private Sub Cmd4_Inventurdaten_einlesen_Click(sender As Object, e As EventArgs) Handles cmd4_Inventurdaten_einlesen.Click

        ' Hier werden die Inventurdaten aus dem Temp-Ordner auf dem Tabelt geholt. Es wird die SQLite Datei datacapture.db auf das Tablet geholt 
        Dim ZielDateiName As String = ""
        Dim SQLiteDatabase As String = ""

        SQLiteDatabase = CStr(FBGetProgrammParameter("SQLiteDatabase", FBProgramParameterType.STRING, "APPPARAMETER", Nothing))

        cmd4_Inventurdaten_einlesen.BackColor = Color.LightGray
        cmd5_InvDatenVerarbeiten.BackColor = Color.LightGray

        cmd5_InvDatenVerarbeiten.Enabled = False

        Meldung = "4. Inventurdaten vom Tablet laden wurde gestartet" & vbNewLine & "---------------------------------------"
        Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, Meldung, Meldungsfarbe.neutral)
        Me.Refresh()
        DGVStatus.Refresh()

        Dim FileName As String = Strings.Left(SQLiteDatabase, InStrRev(SQLiteDatabase, "/")) & "datacapture.db"

        Protokoll.WriteEntryProcedure("FTP Verbindungsdaten einlesen.", 999)

        Protokoll.WriteEntry("FTP Verbindung wurde aufgebaut.", 999)


        ZielDateiName = CommonAppDataFolder & "\" & "datacapture.db"

        If File.Exists(ZielDateiName) Then
            Try
                File.Delete(ZielDateiName)
            Catch ex As Exception
                Meldung = "Konnte die lokale Datei: " & ZielDateiName & " nicht löschen. --> Abbruch "
                Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, Meldung, Meldungsfarbe.rot)
                Meldung = Meldung & vbNewLine & ex.Message

                Protokoll.WriteErrorEntry(Meldung)
                cmd4_Inventurdaten_einlesen.BackColor = Color.LightPink
                Exit Sub
            End Try
        End If

        cmd4_Inventurdaten_einlesen.BackColor = Color.LightGreen
        cmd5_InvDatenVerarbeiten.Enabled = True

        Meldung = "Inventurdaten wurden erfolgreich vom Tablet geladen."
        Protokoll.WriteEntry(Meldung, 999)
        Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, Meldung, Meldungsfarbe.grün)

    End Sub

    ''' <summary>
    ''' Step 5 follows the pattern of step 2. It refuses while the step 2 worker runs, takes the
    ''' warehouse and the inventory mode from the combos, starts the step 5 worker and waits in a
    ''' DoEvents loop for BGW_Inventurabgleich_Status to leave LAEUFT. The Abbruch rules are the
    ''' same: above 0 cancels, above 3 leaves the loop, and a DoEvents exception sets 10.
    ''' </summary>
    Private Sub Cmd5_InvDatenVerarbeiten_Click(sender As Object, e As EventArgs) Handles cmd5_InvDatenVerarbeiten.Click

        If BGW2_Artikel_Fuellen.IsBusy Then
            MessageBox.Show("Erst den Artikelabgleich abwarten!")
            Exit Sub
        End If

        Status_Inventurabgleich = Abgleich_Status.GESTARTET
        If BPArtikel.IsRanged Then BPArtikel.CancelRange()

        PBarFortschritt.Enabled = True
        PBarFortschritt.Minimum = 0
        PBarFortschritt.Maximum = 100
        PBarFortschritt.Value = 0
        CmdAbbruch.Enabled = True

        cmd5_InvDatenVerarbeiten.BackColor = Color.LightGray

        If Abbruch_Angefordert_Counter <= 0 Then

            If ComboTablet2BPLager.Text = "" Then

                Meldung = "Bitte wählen Sie ein Lager aus, dessen Artikel gescannt wurden."
                MessageBox.Show(Meldung, "Kein Lager - keine Inventur", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)
                Exit Sub
            End If

            ' Same number extraction as step 2, e.g. "20 - Außenlager" gives "20".
            BPLagNr = ComboTablet2BPLager.Text
            BPLagNr = Microsoft.VisualBasic.Left(BPLagNr, InStr(BPLagNr, "-") - 2)
            ' The mode is fixed here, before the worker starts; the worker reads only the field,
            ' so changing the combo during the run has no effect.
            Inventurdatenverhalten = ComboInventurdatenverhalten.Text

            Meldung = "Inventurdaten werden verarbeitet" & vbNewLine & "---------------------------------------"
            Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, Meldung, Meldungsfarbe.neutral)
            Protokoll.WriteEntryProcedure("5_Inventur_Abgleich = LAEUFT", 999)

            ' As in step 2, LAEUFT must be set before the waiting loop below.
            BGW_Inventurabgleich_Status = BGW_Status.LAEUFT
            If BGW5_Inventurabgleich.IsBusy Then
                BGW5_Inventurabgleich.Dispose()
                BGW5_Inventurabgleich = New BackgroundWorker With {
                    .WorkerReportsProgress = True,
                    .WorkerSupportsCancellation = True
                }
            End If

            ' As in step 2: the status text above is no earlier error.
            Meldung = ""
            BGW5_Inventurabgleich.RunWorkerAsync()

            While BGW_Inventurabgleich_Status = BGW_Status.LAEUFT
                If Abbruch_Angefordert_Counter > 0 Then
                    BGW5_Inventurabgleich.CancelAsync()
                End If

                If Abbruch_Angefordert_Counter > 3 Then
                    Exit While
                End If
                Try
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                    Abbruch_Angefordert_Counter = 10
                End Try

            End While
            ' Same end rules as step 2: any status but FERTIG, or a counted Abbruch click, ends in
            ' Inventurabgleich_Abbruch_5.
            If BGW_Inventurabgleich_Status <> BGW_Status.FERTIG Then
                Inventurabgleich_Abbruch_5()
                Exit Sub
            Else
                If Abbruch_Angefordert_Counter > 0 Then
                    Inventurabgleich_Abbruch_5()
                    Exit Sub
                End If
            End If
        Else
            ' As in step 2, an Abbruch count on entry aborts the step.
            Inventurabgleich_Abbruch_5()
            Exit Sub
        End If

        ' Success: the bar is filled and disabled and the count is reset for the next run.
        PBarFortschritt.Enabled = False
        PBarFortschritt.Value = 100
        cmd5_InvDatenVerarbeiten.BackColor = Color.LightGreen

        Abbruch_Angefordert_Counter = 0
        CmdAbbruch.Enabled = False

    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It checks that datacapture.db exists beside the configured SQLite
    ''' database, then walks the whole BPLager table and, for each row of warehouse BPLagNr, writes
    ''' an inventory quantity and date and posts the row. The result is 100 after the walk and 50
    ''' for a missing file or an earlier error text in Meldung.
    ''' </summary>
    Private Sub BGW5_Inventurabgleich_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGW5_Inventurabgleich.DoWork
        Dim worker As BackgroundWorker
        worker = CType(sender, BackgroundWorker)
        Dim p As New BGWProgress

        Dim i As Integer = 0
        Dim Invdaten() As DataRow = Nothing

        Dim SQLiteDatabase As String = CStr(FBGetProgrammParameter("SQLiteDatabase", FBProgramParameterType.STRING, "APPPARAMETER", Nothing))
        Dim Rekordanzahl As Integer = 0
        Dim InvMge As Double = 0
        Dim InvDat As Date = Now

        ' Keeps the configured path up to and including its last slash; e.g.
        ' "/data/app/masterdata.db" gives "/data/app/", and the file checked is
        ' "/data/app/datacapture.db".
        Dim invdatenverzeichnis = Strings.Left(SQLiteDatabase, InStrRev(SQLiteDatabase, "/"))
        Dim invdatenDatei As String = invdatenverzeichnis & "datacapture.db"

        If Not File.Exists(invdatenDatei) Then
            Meldung = "Die Datenbank mit den Inventurdaten existiert nicht: " & vbNewLine
            Meldung = Meldung & invdatenDatei
            p.Art = BGWProgressArt.FEHLER
            p.Meldung = Meldung
            worker.ReportProgress(0, p)

            Protokoll.WriteErrorEntry(Meldung)
            ' This runs on the worker thread; the button is coloured on the UI thread.
            Me.Invoke(Sub() cmd5_InvDatenVerarbeiten.BackColor = Color.LightPink)

            e.Result = 50
            Exit Sub
        End If

        ' As in step 2, Cmd5 clears Meldung before the start, so any text here was written
        ' afterwards.
        If Meldung <> "" Then
            p.Art = BGWProgressArt.FEHLER
            p.Meldung = Meldung
            worker.ReportProgress(0, p)
            Protokoll.WriteErrorEntry(Meldung)
            e.Result = 50
            Exit Sub
        End If

        Meldung = "Verbindung zur SQLite Tabelle (DataCapture) erfolgreich"
        p.Art = BGWProgressArt.DGVSTATUSMELDUNG
        p.DGVStatusmeldung = Meldung
        worker.ReportProgress(0, p)
        Protokoll.WriteEntryProcedure(Meldung, 999)

        Meldung = "Inventurdaten werden übertragen."
        p.Art = BGWProgressArt.DGVSTATUSMELDUNG
        p.DGVStatusmeldung = Meldung
        worker.ReportProgress(0, p)
        Protokoll.WriteEntryProcedure(Meldung, 999)

        ' No range is set, so every row of every warehouse is visited. Rekordanzahl, the 100 %
        ' mark, is therefore the count of the whole table, not of BPLagNr's rows.
        BPLager.First()
        If BPLager.IsRanged Then BPLager.CancelRange()

        Rekordanzahl = BPLager.RecordCount
        p.Art = BGWProgressArt.FORTSCHRITTSANZEIGE
        p.Counter = 0
        p.Rekordanzahl = Rekordanzahl
        p.Labeltext = "Inventur"
        worker.ReportProgress(0, p)

        While BPLager.Eof = False
            ' Rows of other warehouses go straight to the cancel and progress checks.
            If CType(BPLager.Fields("LagNr"), AutoField).Text = BPLagNr Then
                If Invdaten.Length = 0 Then
                    If Inventurdatenverhalten <> "bereinigen" Then
                        GoTo naechsterloop
                    End If
                    InvMge = 0
                    InvDat = Now
                Else
                    Dim artnr As String = StringNOTDBNull(Invdaten(0).Item("ArticleNo"), "")
                    InvMge = DoubleNOTDBNull(Invdaten(0).Item("Gesamtmenge"), 0)
                    InvDat = DateNOTDBNull(Invdaten(0).Item("Countdate"), #1/1/1900#)
                    If Inventurdatenverhalten = "hinzufügen" Then
                        InvMge = InvMge + DoubleNOTDBNull((CType(BPLager.Fields("InvMge"), AutoField).Value), 0)
                    End If
                End If

                ' Fields are written and posted only when BPLager_Edit returns an empty string;
                ' any other return leaves the row unchanged and the walk goes on.
                If BPLager_Edit() = "" Then

                    CType(BPLager.Fields("InvMge"), AutoField).Value = InvMge
                    CType(BPLager.Fields("InvDat"), AutoField).Value = InvDat
                    BPLager.Post()

                End If

            End If
' Every row, skipped or written, reaches this label, so cancel and progress are checked once per
' row.
naechsterloop:

            If worker.CancellationPending Then
                e.Cancel = True
                Exit Sub
            End If
            ' As in step 2, curr keeps its value across passes and counts every row walked. Every
            ' fifth row reports, e.g. with 400 rows, row 100 gives 25 %.
            Dim curr As Integer
            curr += 1
            If (curr Mod 5 = 0) Then
                p.Art = BGWProgressArt.FORTSCHRITTSANZEIGE
                p.Counter = curr
                p.Rekordanzahl = Rekordanzahl
                p.Labeltext = "Lager"

                worker.ReportProgress(CType(((curr * 100) / Rekordanzahl), Integer), p)
            End If
            BPLager.Next()


        End While

        ' Reached only when the walk ends without a cancel; the completion handler turns 100 into
        ' FERTIG.
        e.Result = 100
    End Sub

    ''' <summary>
    ''' Same handling as the step 2 progress handler, with FEHLER lines logged under
    ''' BGW5_Inventurabgleich.
    ''' </summary>
    Private Sub BGW5_Inventurabgleich_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BGW5_Inventurabgleich.ProgressChanged
        Dim p As BGWProgress = CType(e.UserState, BGWProgress)

        Select Case p.Art
            Case BGWProgressArt.FORTSCHRITTSANZEIGE
                If Not LblFortschritt.Visible Then
                    LblFortschritt.Visible = True
                    Me.Refresh()
                End If

                If p.Rekordanzahl > 0 Then
                    If p.Counter > p.Rekordanzahl Then p.Counter = p.Rekordanzahl
                    LblFortschritt.Text = p.Labeltext & " - " & p.Counter & "/" & p.Rekordanzahl
                Else
                    LblFortschritt.Text = p.Labeltext
                End If

                ' As in step 2, percentages above Maximum are pinned one below it, so the bar
                ' never throws.
                If e.ProgressPercentage > PBarFortschritt.Maximum Then
                    PBarFortschritt.Value = PBarFortschritt.Maximum - 1
                Else
                    PBarFortschritt.Value = e.ProgressPercentage
                End If

            Case BGWProgressArt.DGVSTATUSMELDUNG
                Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, p.DGVStatusmeldung, Meldungsfarbe.neutral)
                Protokoll.WriteEntryProcedure(p.DGVStatusmeldung, 999)

            Case BGWProgressArt.DGVSTATUSWARNMELDUNG
                Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, p.DGVStatusmeldung, Meldungsfarbe.gelb)
                Protokoll.WriteEntryProcedure(p.DGVStatusmeldung, 999)

            Case BGWProgressArt.FEHLER
                If p.Meldung <> "" Then
                    Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, p.Meldung, Meldungsfarbe.rot)
                    Protokoll.WriteErrorEntry("BGW5_Inventurabgleich:" & p.Meldung)
                Else
                    Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, p.DGVStatusmeldung, Meldungsfarbe.rot)
                    Protokoll.WriteErrorEntry("BGW5_Inventurabgleich:" & p.DGVStatusmeldung)
                End If

            Case BGWProgressArt.MESSAGEBOX
            Case BGWProgressArt.HINWEISFORMULAR
            Case BGWProgressArt.DGVSTATUSMELDUNG_GELB
        End Select

    End Sub

    ''' <summary>
    ''' Counterpart of the step 2 completion handler. It sets BGW_Inventurabgleich_Status to FERTIG
    ''' for result 100 and to ABBRUCH on error, cancel or any other result, which ends the waiting
    ''' loop in Cmd5_InvDatenVerarbeiten_Click. The same check order keeps Result from being read
    ''' after an error or a cancel.
    ''' </summary>
    Private Sub BGW5_Inventurabgleich_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGW5_Inventurabgleich.RunWorkerCompleted

        LblFortschritt.Text = "Inventurdaten eingelesen."


        If e.Error IsNot Nothing Then
            Meldung = "Ein Fehler ist beim Einlesen der Inventurdaten aufgetreten. Bitte prüfen Sie das Protokoll und / oder mailen Sie es zur Überprüfung an Allerex."
            Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, Meldung, Meldungsfarbe.rot)
            Meldung = Meldung & vbNewLine
            Meldung = Meldung & "Message: " & e.Error.Message & vbNewLine

            Meldung = Meldung & "Stacktrace: " & e.Error.StackTrace.ToString & vbNewLine
            Meldung = Meldung & "Source: " & e.Error.Source & vbNewLine
            If Not IsNothing(e.Error.InnerException) Then
                Meldung = Meldung & "InnerException: " & e.Error.InnerException.ToString & vbNewLine
            End If
            Protokoll.WriteErrorEntry("BGW5_Inventurabgleich_RunWorkerCompleted: " & Meldung)

            ' As in step 2, the waiting loop cannot end while this box is open, because the status
            ' is set only after it closes.
            MessageBox.Show(Meldung, "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False)

            BGW_Inventurabgleich_Status = BGW_Status.ABBRUCH
            Exit Sub
        End If
        If e.Cancelled Then
            Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, "Abbruch", Meldungsfarbe.hellrot)
            Protokoll.WriteEntryProcedure("ABBRUCH", 999)
            BGW_Inventurabgleich_Status = BGW_Status.ABBRUCH
            Exit Sub
        End If

        If CType(e.Result, Integer) = 100 Then
            Protokoll.WriteEntryProcedure("FERTIG", 999)
            BGW_Inventurabgleich_Status = BGW_Status.FERTIG
        Else

            Meldung = "Ein Fehler ist beim Einlesen der Inventurdaten aufgetreten. Bitte prüfen Sie das Protokoll und / oder mailen Sie es zur Überprüfung an Allerex."
            Abgleich_DGVStatus_Eintragen(DGVStatustabelle.ARTIKEL, "Abbruch bei Artikelupload.", IxvoTec.Meldungsfarbe.rot)
            Protokoll.WriteErrorEntry(Meldung)
            BGW_Inventurabgleich_Status = BGW_Status.ABBRUCH

        End If

    End Sub

End Class
