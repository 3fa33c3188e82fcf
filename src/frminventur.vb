' Drives a stock-count screen: a scanned or typed barcode is looked up in CSIARTIKEL, its storage
' location is checked against CSILAGER, and the accepted article is then held in the InventurBP*
' fields instead of being written at once. The held article goes into CSIINVENTUR through
' InvDatensatzhinzu when the next input starts in TxtBarCd or when the exit button is pressed, so
' quantity changes made after the scan still reach the saved row. LblAutomatiklager carries the
' location mode shared by the handlers: "AUTOMATIK" takes the location from the data, "AUSWAHL"
' waits for the user to pick one of several candidate locations, and any other text is a fixed
' location number. Shown must run before scanning, since it opens the article database and reads
' the settings the handlers rely on.
Imports FirebirdSql.Data.FirebirdClient
Imports PureComponents.EntrySet.Lists

''' <summary>
''' The main form's buttons and menu are hidden in Load and given back in FormClosing; the article
''' database is opened in Shown and closed in FormClosing.
''' </summary>
Public Class FrmInventur

    ''' <summary>
    ''' Quantity text saved by CmdManuell_Click just before it empties TxtMge for the keypad.
    ''' </summary>
    Private Mengenwert As String = ""
    ''' <summary>
    ''' Paths of the sound files for a rejected and an accepted scan; Shown empties a path whose
    ''' file does not exist, and each player call is skipped while its path is empty.
    ''' </summary>
    Private Klang_OK As String = ""
    Private Klang_Fehler As String = ""

    ''' <summary>
    ''' The article held since the last accepted scan: location, article number, short name,
    ''' quantity text and scanned barcode. InvDatensatzhinzu writes them; an empty InventurBPArtNr
    ''' means nothing is held.
    ''' </summary>
    Private InventurBPLagNr As String = ""
    Private InventurBPArtNr As String = ""
    Private InventurBPKuBez As String = ""
    Private InventurBPMge As String = ""
    Private InventurBarCd As String = ""

    ''' <summary>
    ''' Item count of LBoxLager after a full load, the "AUTOMATISCH ERKENNEN" entry included; a
    ''' different count tells TxtBarCd_KeyUp that the list was narrowed to candidate locations and
    ''' must be rebuilt.
    ''' </summary>
    Private LagerMaxAnzahl As Integer = 0
    ''' <summary>
    ''' Cache of "LagNr - BEZ" entries filled by the first successful AlleLagerAnzeigen, so later
    ''' rebuilds do not query the database.
    ''' </summary>
    Private AlleLagerList As New List(Of String)

    ''' <summary>
    ''' Characters a scanner puts around a barcode; both are cut out of TxtBarCd. They stay empty
    ''' when Shown finds no article data, which also switches off the prefix handling in
    ''' FrmInventur_KeyUp.
    ''' </summary>
    Private BarcodePräfix As String = ""
    Private BarcodeSuffix As String = ""

    ''' <summary>
    ''' True from the scanner's start key until its Enter, so '+' or '-' inside a barcode are not
    ''' taken as quantity keys.
    ''' </summary>
    Private Barcode_wird_gerade_gelesen As Boolean = False
    ''' <summary>
    ''' When set, the next Enter is swallowed once by both KeyUp handlers instead of being treated
    ''' as a finished barcode.
    ''' </summary>
    Private PanelEnter As Boolean = False
    ''' <summary>
    ''' These three settings are read in Shown and written, trimmed and cut to 255 characters, into
    ''' each CSIINVENTUR row.
    ''' </summary>
    Private WerZaehlt As String = ""
    Private TabletBez As String = ""
    Private WerErfasst As String = ""
    ''' <summary>
    ''' Rule for an article already counted in the current location: "ignorieren" rejects it,
    ''' "fragen" asks, any other value adds it again without asking.
    ''' </summary>
    Private BereitsGescannt As String = ""
    ''' <summary>
    ''' Each of these four flags hides one quantity label with its caption and skips the query that
    ''' would fill it.
    ''' </summary>
    Private NoBüroPlusMengeInDiesemLager As Boolean = False
    Private NoBüroPlusMengeInAllenLager As Boolean = False
    Private NoBereitsGescanntInDiesemLager As Boolean = False
    Private NoBereitsGescanntInAllenLager As Boolean = False
    ''' <summary>
    ''' NoShowPrice shows only the unit; BarCDASArtNr lets a barcode with no match be tried again as
    ''' an article number.
    ''' </summary>
    Private NoShowPrice As Boolean = False
    Private BarCDASArtNr As Boolean = False


    ''' <summary>
    ''' Does not write the held article; CmdExit_Click does that before it calls Close, while the
    ''' connection is still open.
    ''' </summary>
    Private Sub FrmInventur_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        FBArtikelLagerDBSchliessen()
        FrmHauptForm.ShowButtons(True)
        FrmHauptForm.MenueDarstellung(True)

    End Sub

    Private Sub FrmInventur_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub FrmInventur_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        ' Every key release is logged at level 999, scanner characters included.
        Meldung = "Formular KeyUp: Keyvalue: " & e.KeyValue.ToString & " - Shift?:" & e.Shift & " - Keycode:" & e.KeyCode &
                " - Keydata:" & e.KeyData.ToString

        Protokoll.WriteEntry(Meldung, 999)

        ' With a prefix configured, the OemBackslash key without Shift marks the start of scanner
        ' input and Enter marks its end, when prefix and suffix are cut out of TxtBarCd. Without a
        ' prefix this block is skipped and +/- always act as quantity keys.
        If Not BarcodePräfix = "" Then

            'Barcode entspricht ">" (223 - 0 - E2 - 226)
            If e.KeyValue = Keys.OemBackslash And e.Shift = False Then

                Barcode_wird_gerade_gelesen = True
                Protokoll.WriteEntry("Barcode wird gerade vom Scanner eingelesen.", 999)

            Else

                If e.KeyCode = Keys.Enter Or e.KeyData = Keys.Enter Then

                    ' A pending PanelEnter consumes this Enter and clears the flag, leaving
                    ' Barcode_wird_gerade_gelesen as it was.
                    If PanelEnter Then

                        PanelEnter = False
                        Exit Sub

                    End If

                        Barcode_wird_gerade_gelesen = False
                        TxtBarCd.Text = TxtBarCd.Text.Replace(BarcodePräfix, "")
                        ' Replace leaves the text as it is when no suffix is set.
                        TxtBarCd.Text = Replace(TxtBarCd.Text, BarcodeSuffix, "")

                        Protokoll.WriteEntry("Das Einlesen vom Barcodescanner ist beendet. - Inhalt vom Textfeld: " & TxtBarCd.Text, 999)

                End If

            End If

            ' Still inside a scan: '+' or '-' belong to the barcode, so the quantity routine below
            ' must not run.
            If Barcode_wird_gerade_gelesen = True Then

                Exit Sub

            End If

        End If

        ' Mengen +/- Routine 
        If e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then

            ' The button handlers change TxtMge, which TxtMge_TextChanged copies into the held
            ' article; focus returns to the barcode box for the next scan, and TxtBarCd_KeyUp
            ' takes the typed sign back out of the barcode text.
            CmdMgeMinus.PerformClick()
            TxtBarCd.Focus()

        ElseIf e.KeyCode = Keys.Add Or e.KeyCode = Keys.Oemplus Then

            CmdMgePlus.PerformClick()
            TxtBarCd.Focus()

        End If

    End Sub

    Private Sub FrmInventur_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Hides the main form's buttons and menu and clears the article and quantity labels. Under
        ' the demo licence the barcode box is disabled and a banner is placed to the right of the
        ' exit button.
        FrmHauptForm.ShowButtons(False)
        FrmHauptForm.MenueDarstellung(False)

        LblErkannterArtikel.Text = ""
        LblPreis_und_Einheit.Text = ""
        lblGescanntAlleLager.Text = "0"
        LblGescanntLager.Text = "0"
        lblBPalleLagerMge.Text = "0"
        LblBPdiesesLagerMge.Text = "0"

        If CSILizenz.IST_DEMOVERSION Then

            LblDemo.Text = "DEMO VERSION - KEIN SCANNEN VON ARTIKELN MÖGLICH!"
            LblDemo.Visible = True
            LblDemo.Left = CmdExit.Left + CmdExit.Width + 10
            LblDemo.Top = CmdExit.Top
            LblDemo.Width = Me.Width
            TxtBarCd.Enabled = False

        End If

    End Sub

    Private Sub FrmInventur_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' The database has to be open before the location list and parameters are read. Setting
        ' index 0 selects "AUTOMATISCH ERKENNEN", and LBoxLager_SelectedIndexChanged then puts the
        ' form into AUTOMATIK mode.
        FBArtikelLagerDBOeffnen()

        AlleLagerAnzeigen()

        LBoxLager.SelectedIndex = 0

        Klang_Fehler = FBGetProgrammParameter("KLANG_FEHLER", FBProgramParameterType.STRING, "APPPARAMETER").ToString
        Klang_OK = FBGetProgrammParameter("KLANG_OK", FBProgramParameterType.STRING, "APPPARAMETER").ToString

        ' A configured sound path whose file is missing is logged and emptied, so later scans
        ' never try to play it.
        If Klang_Fehler.Trim.Length > 0 Then

            If Not IO.File.Exists(Klang_Fehler) Then

                Protokoll.WriteErrorEntry("Kann die Klangdatei für 'Fehler': " & Klang_Fehler & " nicht finden.")
                Klang_Fehler = ""

            End If

        End If

        If Klang_OK.Trim.Length > 0 Then

            If Not IO.File.Exists(Klang_OK) Then

                Protokoll.WriteErrorEntry("Kann die Klangdatei für 'OK': " & Klang_OK & " nicht finden.")
                Klang_OK = ""

            End If

        End If

        NoShowPrice = FBGetProgrammParameter("NoShowPrice", FBProgramParameterType.BOOLEAN, "APPPARAMETER")
        BarCDASArtNr = FBGetProgrammParameter("BarcdASArtNR", FBProgramParameterType.BOOLEAN, "APPPARAMETER")
        NoBüroPlusMengeInDiesemLager = FBGetProgrammParameter("NoBüroPlusMengeInDiesemLager", FBProgramParameterType.BOOLEAN, "APPPARAMETER")
        NoBüroPlusMengeInAllenLager = FBGetProgrammParameter("NoBüroPlusMengeInAllenLager", FBProgramParameterType.BOOLEAN, "APPPARAMETER")
        NoBereitsGescanntInDiesemLager = FBGetProgrammParameter("NoBereitsGescanntInDiesemLager", FBProgramParameterType.BOOLEAN, "APPPARAMETER")
        NoBereitsGescanntInAllenLager = FBGetProgrammParameter("NoBereitsGescanntInAllenLager", FBProgramParameterType.BOOLEAN, "APPPARAMETER")
        BereitsGescannt = FBGetProgrammParameter("bereitsgescannt", FBProgramParameterType.STRING, "APPPARAMETER").ToString

        ' Each hidden label is paired with its caption label, driven by the same flag.
        LblBPdiesesLagerMge.Visible = Not NoBüroPlusMengeInDiesemLager
        lblBPdiesesLagerMgeLabel.Visible = Not NoBüroPlusMengeInDiesemLager

        lblBPalleLagerMge.Visible = Not NoBüroPlusMengeInAllenLager
        lblBPalleLagerMge_Label.Visible = Not NoBüroPlusMengeInAllenLager

        LblGescanntLager.Visible = Not NoBereitsGescanntInDiesemLager
        lblGescanntLager_Label.Visible = Not NoBereitsGescanntInDiesemLager

        lblGescanntAlleLager.Visible = Not NoBereitsGescanntInAllenLager
        lblGescanntAlleLager_Label.Visible = Not NoBereitsGescanntInAllenLager

        'Tabelle CSIARTIKEL  muss existieren -->FBArtikelLager
        If FBGetRecordcount("CSIARTIKEL", "", FB_CON_ArtikelLager) = 0 Then

            ' With no article rows no barcode can match, so the inputs are disabled and the method
            ' returns before prefix, suffix and the three CSIINVENTUR identity values are read and
            ' before the grid is loaded.
            Meldung = "Keine Artikeldaten in der eigenen Datenbanktabelle vorhanden - bitte übernehmen Sie zunächst Daten von büro+."

            If BPAnmeldung = False Then

                Meldung = Meldung & vbNewLine
                Meldung = Meldung & "Das funktioniert nur, wenn man sich beim Anmelden auch an büro+ anmeldet."

            End If

            FrmMessagebox.LblMessage.Text = Meldung
            FrmMessagebox.Text = "Keine Daten!"
            FrmMessagebox.BackColor = Color.Red
            FrmMessagebox.ShowDialog()
            LBoxLager.Enabled = False
            TxtBarCd.Enabled = False
            txtLagNr.Enabled = False
            TxtMge.Enabled = False
            CmdMgeMinus.Enabled = False
            CmdMgePlus.Enabled = False
            CmdManuell.Enabled = False

            Exit Sub

        End If

        ' Prefix and suffix are trimmed, with "" as the fallback value passed to StringNOTDBNull.
        BarcodePräfix =
            StringNOTDBNull(FBGetProgrammParameter("BARCODEPRÄFIX", FBProgramParameterType.STRING, "APPPARAMETER"), "").Trim

        BarcodeSuffix =
            StringNOTDBNull(FBGetProgrammParameter("BARCODESUFFIX", FBProgramParameterType.STRING, "APPPARAMETER"), "").Trim

        TabletBez = StringNOTDBNull(FBGetProgrammParameter("TABLETBEZ", FBProgramParameterType.STRING, "APPPARAMETER"), "")
        WerErfasst = StringNOTDBNull(FBGetProgrammParameter("WERERFASST", FBProgramParameterType.STRING, "APPPARAMETER"), "")
        WerZaehlt = StringNOTDBNull(FBGetProgrammParameter("WERZAEHLT", FBProgramParameterType.STRING, "APPPARAMETER"), "")

        DGVAnzeigen()

        ' The quantity buttons stay off until a barcode is accepted; the quantity starts at 1.
        CmdMgeMinus.Enabled = False
        CmdMgePlus.Enabled = False
        CmdManuell.Enabled = False

        TxtMge.Text = "1"
        TxtBarCd.Focus()

    End Sub

    ''' <summary>
    ''' Returns focus to the barcode box after a click so the next scan lands there; in AUTOMATIK
    ''' its old text is selected so the scan overwrites it.
    ''' </summary>
    Private Sub LBoxLager_MouseClick(sender As Object, e As MouseEventArgs) Handles LBoxLager.MouseClick

        TxtBarCd.Focus()

        If LblAutomatiklager.Text = "AUTOMATIK" Then

            TxtBarCd.SelectAll()

        End If

    End Sub

    ''' <summary>
    ''' Adds 1 to the quantity. Val reads only a leading number and ignores the culture, so a comma
    ''' is first turned into a point: "2,5" reads as 2.5 and becomes 3.5, shown in the current
    ''' culture's format; text without a leading number counts as 0, giving 1.
    ''' </summary>
    Private Sub CmdMgePlus_Click(sender As Object, e As EventArgs) Handles CmdMgePlus.Click

        If CmdMgePlus.Enabled Then

            TxtMge.Text = (Val(TxtMge.Text.Replace(",", ".")) + 1).ToString
            TxtBarCd.Focus()
            TxtBarCd.SelectAll()

        End If

    End Sub

    ''' <summary>
    ''' Same parsing as CmdMgePlus_Click, with no lower limit: "1" becomes 0 and then -1.
    ''' </summary>
    Private Sub CmdMgeMinus_Click(sender As Object, e As EventArgs) Handles CmdMgeMinus.Click

        TxtMge.Text = (Val(TxtMge.Text.Replace(",", ".")) - 1).ToString
        TxtBarCd.Focus()
        TxtBarCd.SelectAll()

    End Sub

    ''' <summary>
    ''' Opens the numeric keypad with an empty quantity box. Emptying TxtMge also empties
    ''' InventurBPMge through TxtMge_TextChanged, so the held article takes whatever the keypad
    ''' leaves in TxtMge; the previous text is kept in Mengenwert. An already open keypad is only
    ''' brought to the front.
    ''' </summary>
    Private Sub CmdManuell_Click(sender As Object, e As EventArgs) Handles CmdManuell.Click

        Mengenwert = TxtMge.Text

        TxtMge.Text = ""

        Try

            If FrmNummernblock.Visible Then

                FrmNummernblock.BringToFront()

                Exit Sub

            End If

        Catch myException As Exception

        End Try

        FrmNummernblock.FormBorderStyle = FormBorderStyle.FixedToolWindow
        FrmNummernblock.ShowDialog()

        TxtBarCd.Focus()
        TxtBarCd.SelectAll()

    End Sub

    ''' <summary>
    ''' Drops one leading zero unless a comma follows it: "05" becomes "5", "0,5" stays, "007"
    ''' becomes "07". Single-character text is never changed. Focus then moves to CmdManuell.
    ''' </summary>
    Public Sub FührendeNullCheck()

        'ob der String mehr als 1 Stelle hat, aber nur keine erste Stelle mit "0" beginnt, also ob der String eine führene Null beinhaltet
        If TxtMge.Text.Length > 1 AndAlso TxtMge.Text.StartsWith("0") And Mid(TxtMge.Text, 2, 1) <> "," Then

            TxtMge.Text = Mid(TxtMge.Text, 2)

        End If

        CmdManuell.Focus()

    End Sub

    ''' <summary>
    ''' The held article exists only in memory, so it is written here while the database is still
    ''' open; Close then runs FormClosing, which shuts the connection.
    ''' </summary>
    Private Sub CmdExit_Click(sender As Object, e As EventArgs) Handles CmdExit.Click

        'Letzten Datensatz speichern, da er noch nicht in der Datenbank gespeichert ist
        If InventurBPArtNr <> "" Then InvDatensatzhinzu()

        Try

            Me.Close()

        Catch myException As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the location list with "AUTOMATISCH ERKENNEN" always first and the rest from
    ''' AlleLagerList or, while that cache is empty, from CSILAGER. It also ends candidate
    ''' selection: an "AUSWAHL" label goes back to "AUTOMATIK", while a fixed location number is
    ''' kept.
    ''' </summary>
    Public Sub AlleLagerAnzeigen()

        LBoxLager.Items.Clear()
        LBoxLager.Items.Add("AUTOMATISCH ERKENNEN")

        If AlleLagerList.Count > 0 Then

            For Each item In AlleLagerList

                LBoxLager.Items.Add(item)

            Next

        Else

            ' CSILAGER holds rows per article and location, so grouping by LAGNR yields one entry
            ' per location; MIN(BEZ) picks one name when rows of the same location differ.
            Dim sqlstring = "SELECT CSILAGER.LAGNR, MIN(CSILAGER.BEZ) AS BEZ FROM CSILAGER " &
                            "GROUP BY CSILAGER.LAGNR ORDER BY CSILAGER.LAGNR;"

            'Tabelle CSILAGER  muss existieren -->FBArtikelLager
            FBFillDataset("CSILAGER", fbdataAdapter_CSILager, "", sqlstring, , FB_CON_ArtikelLager)

            ' Without a CSILAGER table only the automatic entry is listed and LagerMaxAnzahl is 0,
            ' so the count check in TxtBarCd_KeyUp differs and triggers a new load on the next
            ' short input.
            If IsNothing(FBDataset.Tables("CSILAGER")) Then

                MessageBox.Show("Es gab einen Fehler die Lager einzulesen.")
                LagerMaxAnzahl = 0

            Else

                Dim Lagerstring As String

                For Each DatRow As DataRow In FBDataset.Tables("CSILAGER").Rows

                    Lagerstring = StringNOTDBNull(DatRow.Item("LagNr"), "") & " - " &
                                  StringNOTDBNull(DatRow.Item("BEZ"), "")

                    LBoxLager.Items.Add(Lagerstring)

                    ' Contains keeps the cache free of repeats, while the list box receives every
                    ' row.
                    If Not AlleLagerList.Contains(Lagerstring) Then

                        AlleLagerList.Add(Lagerstring)

                    End If

                Next

                ' Counted after filling, so the automatic entry is included: 4 locations give 5.
                ' The cached branch leaves the value alone, which still fits because the same
                ' items are listed.
                LagerMaxAnzahl = LBoxLager.Items.Count

            End If

        End If

        If LblAutomatiklager.Text = "AUSWAHL" Then

            LblAutomatiklager.Text = "AUTOMATIK"

        End If

    End Sub

    ''' <summary>
    ''' Writes the held article as one CSIINVENTUR row. The quantity is multiplied by the Mengenfaktor
    ''' of the scanned CSIARTIKEL row, and a factor of 0 counts as 1. Example: "2,5" with factor 12 gives 30.
    ''' </summary>
    Public Sub InvDatensatzhinzu()

        Dim sqlstring As String
        Dim sqlcom As FbCommand
        Dim Mengenfaktor As Double = 0
        Dim Menge As Double = 0
        'Nur der letzte Artikel wird im Speicher gehalten, da er noch nicht in der Datenbank gespeichert ist

        ' Packaging units share the master's ARTNR: the row with the scanned barcode wins, else the master.
        sqlcom = New FbCommand("Select first 1 Mengenfaktor from CSIArtikel where artnr = @ARTNR order by iif(barcd = @BARCD, 0, 1), ID;", FB_CON_ArtikelLager)
        sqlcom.Parameters.AddWithValue("@ARTNR", InventurBPArtNr.Trim)
        ' The barcode is compared upper-cased and cut to 50 characters, matching the upper-cased
        ' text TxtBarCd_KeyUp used for the lookup.
        sqlcom.Parameters.AddWithValue("@BARCD", Microsoft.VisualBasic.Left(InventurBarCd.ToUpper, 50))
        ' No matching row or a null factor gives the fallback 0, which the next step turns into 1.
        Mengenfaktor = DoubleNOTDBNull(sqlcom.ExecuteScalar, 0)

        If Mengenfaktor = 0 Then

            Mengenfaktor = 1

        End If

        ' Val needs a point as decimal sign; an empty or non-numeric quantity text gives 0, so a
        ' row with MGE 0 is written.
        Menge = Val(Replace(InventurBPMge, ",", ".")) * Mengenfaktor

        Protokoll.WriteEntry("Beim Artikel: " & InventurBPArtNr & " wurde als Mengenfaktor: " & Mengenfaktor.ToString &
                             " erkannt. --> Gesamtmenge: " & Menge.ToString, 999)

        ' LAGNR is the location held at scan time; for an article found in several locations it is
        ' the entry picked in LBoxLager_SelectedIndexChanged.
        sqlstring = "Insert into CSIINVENTUR (ARTNR,KUBEZ,LAGNR,MGE,TABLETBEZ,WERERFASST,WERZAEHLT) values " &
                    "(@ARTNR,@KUBEZ,@LAGNR,@MGE,@TABLETBEZ,@WERERFASST,@WERZAEHLT);"

        sqlcom = New FbCommand(sqlstring)
        sqlcom.Parameters.AddWithValue("@ARTNR", Microsoft.VisualBasic.Left(InventurBPArtNr.Trim, 255))
        sqlcom.Parameters.AddWithValue("@KUBEZ", Microsoft.VisualBasic.Left(InventurBPKuBez.Trim, 255))
        sqlcom.Parameters.AddWithValue("@LAGNR", Microsoft.VisualBasic.Left(InventurBPLagNr.Trim, 255))
        sqlcom.Parameters.AddWithValue("@MGE", Menge)
        sqlcom.Parameters.AddWithValue("@TABLETBEZ", Microsoft.VisualBasic.Left(TabletBez.Trim, 255))
        sqlcom.Parameters.AddWithValue("@WERERFASST", Microsoft.VisualBasic.Left(WerErfasst.Trim, 255))
        sqlcom.Parameters.AddWithValue("@WERZAEHLT", Microsoft.VisualBasic.Left(WerZaehlt.Trim, 255))

        ' A failed insert is only logged and the grid is still refreshed; callers clear the held
        ' fields afterwards whatever the result.
        FBEQWP = FBExecuteQueryWithParameter(sqlcom)

        If FBEQWP.Result = False Then

            Protokoll.WriteEntry("InvDatensatzHinzu: " & FBEQWP.Message, 999)

        End If

        Try

            sqlcom.Dispose()

        Catch myException As Exception

        End Try

        ' Reloads the grid, which lists the newest CHANGETIME first.
        DGVAnzeigen()

    End Sub

    ''' <summary>
    ''' Shows at most the 500 newest CSIINVENTUR rows. No connection is passed here, unlike the
    ''' CSIARTIKEL and CSILAGER calls that pass FB_CON_ArtikelLager. The column order ID, ARTNR,
    ''' KUBEZ, MGE is what CmdLoeschen_Click reads by cell index.
    ''' </summary>
    Public Sub DGVAnzeigen()

        Dim sqlstring As String =
                "Select FIRST 500 CSIINVENTUR.ID,CSIINVENTUR.ARTNR,CSIINVENTUR.KUBEZ,CSIINVENTUR.MGE,CSIINVENTUR.LAGNR," &
                "CSIINVENTUR.CHANGETIME from CSIINVENTUR order by CSIINVENTUR.CHANGETIME DESC;"

        FBFillDataset("CSIINVENTUR", fbdataadapter_CSIInventur, "", sqlstring)

        DGV_CSIINVENTUR.DataSource = FBDataset.Tables("CSIINVENTUR")
        DGV_CSIINVENTUR.AutoBinding = True

    End Sub

    ''' <summary>
    ''' Runs once per bound column: date columns get a day-first format with time, LAGNR and MGE are
    ''' centred, and every column is set read-only.
    ''' </summary>
    Private Sub DGV_CSIINVENTUR_ColumnBound(sender As Object, e As LightGrid.ColumnBoundEventArgs) Handles DGV_CSIINVENTUR.ColumnBound

        If DGV_CSIINVENTUR.Columns(e.Column.Index).DataType.ToString.ToUpper = "DATE" Then

            DGV_CSIINVENTUR.Columns(e.Column.Index).Format = "dd.MM.yyyy HH:mm:ss tt"

        End If

        If e.Column.Text.ToUpper = "LAGNR" Or e.Column.Text.ToUpper = "MGE" Then

            DGV_CSIINVENTUR.Columns(e.Column.Index).TextCellAlignment = ContentAlignment.MiddleCenter

        End If

        DGV_CSIINVENTUR.Columns(e.Column.Index).ReadOnly = True

    End Sub

    ''' <summary>
    ''' Keeps the held quantity in step with the box, so +/-, keypad input or typing after a scan
    ''' changes what InvDatensatzhinzu later writes.
    ''' </summary>
    Private Sub TxtMge_TextChanged(sender As Object, e As EventArgs) Handles TxtMge.TextChanged

        InventurBPMge = TxtMge.Text

    End Sub

    Private Sub TxtBarCd_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtBarCd.KeyUp

        ' Handles each key release in the barcode box. A key other than Enter and the +/- keys
        ' starts new input: the held article is written and the display reset. Enter looks the
        ' text up, checks its location against the current mode, shows the counts and, on success,
        ' holds the article until the next save.
        Dim ArtNrImLager As String = ""
        Dim ArtBild As String = ""
        Dim AktPreis As String = ""
        Dim ArtEinh As String = ""
        Dim AktLagNr As String = ""
        Dim sqlstring As String
        Dim AusLager As Boolean = False

        ' Under the demo licence each key clears the box and shows a warning, so nothing is looked
        ' up or held.
        If CSILizenz.IST_DEMOVERSION Then

            TxtBarCd.Text = ""
            Meldung = "In der DEMO Version können keine Barcodes gescannt werden."
            FrmMessagebox.LblMessage.Text = Meldung
            FrmMessagebox.Text = "DEMO VERSION!"
            FrmMessagebox.BackColor = Color.Red
            FrmMessagebox.ShowDialog()

            Exit Sub

        End If

        Meldung = "Barcodefeld KeyUp: " & e.KeyValue.ToString & " - " & e.Shift & " - " & e.KeyCode

        ' Prefix and suffix are stripped on every release, whether or not the form-level handler
        ' has already done so.
        If BarcodePräfix.Trim <> "" Then TxtBarCd.Text = TxtBarCd.Text.Replace(BarcodePräfix, "")
        If BarcodeSuffix.Trim <> "" Then TxtBarCd.Text = TxtBarCd.Text.Replace(BarcodeSuffix, "")

        If Not e.KeyCode = Keys.Enter Then

            ' Outside a scanner read, +/- were already handled as quantity keys by the form, so
            ' their character is taken out again: with an article held, the box is restored to its
            ' barcode, otherwise the signs are removed. Returning here keeps the held article from
            ' being saved.
            If Barcode_wird_gerade_gelesen = False Then

                If e.KeyCode = Keys.Add Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.Oemplus _
                                            Or e.KeyCode = Keys.OemMinus Then

                    If Not InventurBarCd = "" Then

                        TxtBarCd.Text = InventurBarCd
                        TxtBarCd.SelectAll()

                    Else

                        TxtBarCd.Text = TxtBarCd.Text.Replace("-", "")
                        TxtBarCd.Text = TxtBarCd.Text.Replace("+", "")

                    End If

                    Exit Sub

                End If

            End If

            ' Fewer than two characters means the box was just cleared or a new barcode begun. In
            ' AUTOMATIK or AUSWAHL mode the location display is reset and a narrowed list is
            ' rebuilt, which also ends AUSWAHL; a fixed location number stays. All article
            ' information is cleared.
            If TxtBarCd.Text.Length < 2 Then

                If LblAutomatiklager.Text = "AUTOMATIK" Or LblAutomatiklager.Text = "AUSWAHL" Then

                    txtLagNr.Text = "---"
                    txtLagNr.Enabled = False

                    If LBoxLager.Items.Count <> LagerMaxAnzahl Then

                        AlleLagerAnzeigen()

                    End If

                End If

                PicBox.Image = My.Resources.IxvoTec
                LblPreis_und_Einheit.Text = ""
                lblGescanntAlleLager.Text = "0"
                LblGescanntLager.Text = "0"
                lblBPalleLagerMge.Text = "0"
                LblBPdiesesLagerMge.Text = "0"
                LblErkannterArtikel.Text = ""
                CmdMgeMinus.Enabled = False
                CmdMgePlus.Enabled = False
                CmdManuell.Enabled = False

            End If

            ' The article held from the previous Enter is written at the first key of the next
            ' input, so every quantity change made in between is included. The reset comes after
            ' the save because InvDatensatzhinzu reads these fields.
            If InventurBPArtNr <> "" Then InvDatensatzhinzu()

            InventurBPLagNr = ""
            InventurBPArtNr = ""
            InventurBPKuBez = ""
            InventurBarCd = ""
            ' Setting "1" also resets InventurBPMge through TxtMge_TextChanged.
            TxtMge.Text = "1"

            If LblAutomatiklager.Text = "AUTOMATIK" Then

                txtLagNr.Text = "---"
                txtLagNr.Enabled = False

            End If

        Else

            ' An Enter marked by PanelEnter or by the box's Tag "PANELENTER" is swallowed once and
            ' both markers are cleared.
            If PanelEnter Or StringNOTDBNull(TxtBarCd.Tag, "") = "PANELENTER" Then

                PanelEnter = False
                TxtBarCd.Tag = ""
                Exit Sub

            End If

            CmdMgeMinus.Enabled = True
            CmdMgePlus.Enabled = True
            CmdManuell.Enabled = True

            TxtBarCd.SelectAll()

            ' The lookup text is upper-cased; InvDatensatzhinzu matches barcodes the same way when
            ' it picks the quantity factor.
            Dim AktBarcode = TxtBarCd.Text.ToUpper

            ' Single quotes are doubled because the value is placed inside an SQL string literal;
            ' the same is done for every value built into the queries below.
            sqlstring = "select artnr,kubez,bild1,vk0preis,einh from csiartikel where csiartikel.barcd = '" &
                        AktBarcode.Replace("'", "''") & "';"

            FBFillDataset("CSIARTIKEL", FBDataAdapter_CSIArtikel, "", sqlstring, , FB_CON_ArtikelLager)

            'Wenn zu dem Barcode nichts in der Datenbank gefunden werden konnte...
            If FBDataset.Tables("CSIARTIKEL").Rows.Count = 0 Then

                'Check ob der Scanner als Barcode die ArtNr drauf gelegt hat
                If BarCDASArtNr Then

                    ' With BarCDASArtNr set, the text is tried as an article number; a hit goes on
                    ' at Weiter exactly like a barcode hit.
                    sqlstring = "select artnr,kubez,bild1,vk0preis,einh from csiartikel where csiartikel.artnr = '" &
                        AktBarcode.Replace("'", "''") & "';"

                    FBFillDataset("CSIARTIKEL", FBDataAdapter_CSIArtikel, "", sqlstring, , FB_CON_ArtikelLager)

                    If FBDataset.Tables("CSIARTIKEL").Rows.Count > 0 Then

                        Protokoll.WriteEntry("Als Barcode konnte " & AktBarcode & " nicht gefunden werden - aber als Artikelnummer.", 999)

                        GoTo Weiter

                    End If

                End If

                ' Only text containing a space is checked as a GS1-style code starting with "01 ".
                ' Trace: "01 38720602306678 10 X" becomes "38720602306678 10 X" after the prefix
                ' and "38720602306678" up to the next space, which is looked up again. When no
                ' further space follows, as in "01 38720602306678", no second lookup is made.
                If InStr(AktBarcode, " ") > 0 Then

                    'Prüfung, ob der Barcode mit einem "01 " beginnt - wenn ja, Leerzeichen raus und schauen, ob diese Zeichenkette gefunden wird
                    '01 38720602306678
                    If AktBarcode.StartsWith("01 ") Then

                        Protokoll.WriteEntry("Der eingegegebe Barcode: " & AktBarcode &
                                             " enthält ein Leerzeichen und fängt mit 01 an - es könnte ein GS128 Code sein - weitere Prüfung", 10)

                        If Len(AktBarcode) > 4 Then

                            AktBarcode = Mid(AktBarcode, 4).Trim

                            If InStr(AktBarcode, " ") > 0 Then

                                AktBarcode = Microsoft.VisualBasic.Left(AktBarcode, InStr(AktBarcode, " ") - 1).Trim

                                Protokoll.WriteEntry("Neuer Barcode, nach dem gesucht wird: " & AktBarcode, 10)

                                'Nochmal versuchen, den Barcode zu finden...
                                sqlstring = "select artnr,kubez,bild1,vk0preis,einh from csiartikel where csiartikel.barcd = '" &
                                            AktBarcode.Replace("'", "''") & "';"

                                FBFillDataset("CSIARTIKEL", FBDataAdapter_CSIArtikel, "", sqlstring, , FB_CON_ArtikelLager)

                                If FBDataset.Tables("CSIARTIKEL").Rows.Count > 0 Then

                                    Protokoll.WriteEntry("Ein Artikeldatensatz mit dem Barcode: " & AktBarcode & " konnte nun gefunden werden.", 10)

                                    GoTo Weiter

                                Else

                                    Protokoll.WriteEntry("Ein Datensatz mit dem Barcode: " & AktBarcode & " konnte auch nicht gefunden werden.", 999)

                                End If

                            End If

                            Protokoll.WriteEntry("Der gefundene Barcode: " & AktBarcode & " ist zu kurz - es kann kein gültiger Barcode sein.", 10)

                        End If

                        Protokoll.WriteEntry("Der Barcode: " & AktBarcode & " fängt nicht mit '01 ' an - es ist somit kein gültiger GS128 Barcode.", 10)

                    End If

                Else

                    Protokoll.WriteEntry("Der Barcode: " & AktBarcode & " enthält kein Leerzeichen - " &
                                         "es kann sich somit nicht um einen GS128 Barcode handeln - hier wird nicht weiter geprüft.", 999)

                End If

                'Barcode läuft nirgendwo auf
                LblErkannterArtikel.Text = "<ARTIKEL NICHT GEFUNDEN - ER WIRD NICHT ERFASST!>"
                ' Not found: nothing is held, since the previous article was saved at the first
                ' key. The message quotes the box text, not a shortened GS1 value; the error sound
                ' and a modal warning follow, then the panel turns orange and the quantity buttons
                ' are switched off.
                Meldung = "Der Artikel mit dem Barcode: " & TxtBarCd.Text & " kann nicht gefunden werden - den Barcode gibt es nicht!"

                If Klang_Fehler.Length > 0 Then

                    Try

                        My.Computer.Audio.Play(Klang_Fehler, AudioPlayMode.Background)

                    Catch myException As Exception

                    End Try

                End If

                Protokoll.WriteErrorEntry(Meldung)

                FrmMessagebox.BringToFront()
                FrmMessagebox.LblMessage.Text = Meldung
                FrmMessagebox.Text = "WARNUNG - Artikel nicht gefunden!"
                FrmMessagebox.BackColor = Color.Red
                FrmMessagebox.ShowDialog()

                PicBox.Image = My.Resources.IxvoTec
                LblPreis_und_Einheit.Text = ""
                lblGescanntAlleLager.Text = "0"
                LblGescanntLager.Text = "0"
                lblBPalleLagerMge.Text = "0"
                LblBPdiesesLagerMge.Text = "0"

                PanelErkannt.BackColor = Color.Orange
                CmdMgeMinus.Enabled = False
                CmdMgePlus.Enabled = False
                CmdManuell.Enabled = False

                Exit Sub

            End If

' Reached by a barcode hit, an article-number hit or the GS1 retry; in each case the CSIARTIKEL
' table of FBDataset holds the match and its row 0 is used, so when several articles share a
' barcode the first row returned wins.
Weiter:

            PanelErkannt.BackColor = SystemColors.Control
            CmdMgeMinus.Enabled = True
            CmdMgePlus.Enabled = True
            CmdManuell.Enabled = True

            'ArtNr des Barcodes feststellen
            ArtNrImLager = ""

            ' A missing row or column raises here; the empty number then stops the scan just
            ' below.
            Try

                ArtNrImLager = StringNOTDBNull(FBDataset.Tables("CSIARTIKEL").Rows(0).Item("ARTNR"), "")

            Catch ex As Exception

                ArtNrImLager = ""
                Meldung = "Der Barcode '" & TxtBarCd.Text &
                          "' wurde gefunden, es kann aber keine Artikelnummer dazu gefunden werden."
                Protokoll.WriteErrorEntry(Meldung & vbNewLine & ex.Message)

            End Try

            If ArtNrImLager.Trim = "" Then

                LblErkannterArtikel.Text = "<ARTIKELNUMMER NICHT GEFUNDEN>"
                PicBox.Image = My.Resources.IxvoTec
                LblPreis_und_Einheit.Text = ""
                lblGescanntAlleLager.Text = "0"
                LblGescanntLager.Text = "0"
                lblBPalleLagerMge.Text = "0"
                LblBPdiesesLagerMge.Text = "0"

                Exit Sub

            End If

            Try

                LblErkannterArtikel.Text = "(" & ArtNrImLager & ") " &
                                           StringNOTDBNull(FBDataset.Tables("CSIARTIKEL").Rows(0).Item("KUBEZ"), "")
                Protokoll.WriteEntry("erkannter Artikel: " & LblErkannterArtikel.Text, 999)

            Catch ex As Exception

            End Try

            Try

                'Preis und Einheit anzeigen
                AktPreis = ""
                ArtEinh = ""
                ArtEinh = StringNOTDBNull(FBDataset.Tables("CSIARTIKEL").Rows(0).Item("EINH"), "")

                ' With NoShowPrice only the unit is shown, and nothing when it is empty. Otherwise
                ' the price is parsed with the comma turned into a point and shown with two
                ' decimals: "12,5" with unit "Stk" gives 12.50 / Stk, the decimal sign following
                ' the current culture.
                If NoShowPrice Then

                    If ArtEinh <> "" Then

                        LblPreis_und_Einheit.Text = ArtEinh

                    End If

                Else

                    AktPreis = StringNOTDBNull(FBDataset.Tables("CSIARTIKEL").Rows(0).Item("VK0PREIS"), "")
                    LblPreis_und_Einheit.Text = Format(Val(AktPreis.Replace(",", ".")), "0.00")

                    If ArtEinh <> "" Then

                        LblPreis_und_Einheit.Text &= " / " & ArtEinh

                    End If

                End If

            Catch ex As Exception

            End Try


            Try

                ArtBild = StringNOTDBNull(FBDataset.Tables("CSIARTIKEL").Rows(0).Item("BILD1"), "")

            Catch ex As Exception

                ArtBild = ""

            End Try

            ' BILD1 holds a file path. A missing file shows the default picture. The picture is read at once
            ' (WaitOnLoad) from its file address, through .NET's own file calls.
            If Not ArtBild = "" Then

                If IO.File.Exists(ArtBild) Then

                    PicBox.ImageLocation = New Uri(ArtBild).AbsoluteUri

                Else

                    PicBox.Image = My.Resources.IxvoTec

                End If

            Else

                PicBox.Image = My.Resources.IxvoTec

            End If

            'Lagerstandort ermitteln
            sqlstring = "Select LagNr,BEZ from CSILager where csilager.artnr='" & ArtNrImLager.Replace("'", "''") & "';"
            ' The article's CSILAGER rows decide the location: none rejects the scan, several
            ' depend on the mode, exactly one is checked or adopted.
            FBFillDataset("CSILAGER", fbdataAdapter_CSILager, "", sqlstring, , FB_CON_ArtikelLager)

            'wenn keine Dateien in der CSiLAGER-Tabelle zu ArtNr sind
            If FBDataset.Tables("CSILAGER").Rows.Count = 0 Then

                If Klang_Fehler.Length > 0 Then

                    Try

                        My.Computer.Audio.Play(Klang_Fehler, AudioPlayMode.Background)

                    Catch myException As Exception

                    End Try

                End If

                ' Only a warning; the buttons enabled above stay on, but nothing is held, so the
                ' next input saves nothing.
                Meldung = "Der Artikel ist zwar als Artikel vorhanden, er ist aber keinem Lager zugewiesen." & vbNewLine
                Meldung = Meldung & "Der Artikel wird nicht erfasst."

                FrmMessagebox.LblMessage.Text = Meldung
                FrmMessagebox.Text = "WARNUNG - kein Lager!"
                FrmMessagebox.BackColor = Color.Red
                FrmMessagebox.ShowDialog()

                Exit Sub

            End If

            'Artikel ist in mehreren Lagern!
            If FBDataset.Tables("CSILAGER").Rows.Count > 1 Then

                ' In AUTOMATIK the article is held at once, still without a location and before
                ' any count query; the list shows only its locations and the label becomes
                ' "AUSWAHL". LBoxLager_SelectedIndexChanged later fills InventurBPLagNr from the
                ' user's pick.
                If LblAutomatiklager.Text = "AUTOMATIK" Then

                    ' Lagerkandidaten anzeigen
                    Meldung = "Der Artikel wurde in mehreren Lagern entdeckt - geben Sie das richtige Lager an!"
                    txtLagNr.Text = "---"
                    InventurBarCd = TxtBarCd.Text
                    InventurBPArtNr = ArtNrImLager
                    InventurBPKuBez = LblErkannterArtikel.Text.Trim

                    LBoxLager.Items.Clear()

                    For Each DatRowLager As DataRow In FBDataset.Tables("CSILAGER").Rows

                        LBoxLager.Items.Add(StringNOTDBNull(DatRowLager.Item("LagNr"), "") & " - " &
                                            StringNOTDBNull(DatRowLager.Item("BEZ"), ""))

                    Next

                    LblAutomatiklager.Text = "AUSWAHL"

                    If Klang_Fehler.Length > 0 Then

                        Try

                            My.Computer.Audio.Play(Klang_Fehler, AudioPlayMode.Background)

                        Catch myException As Exception

                        End Try

                    End If

                    ' The box stays disabled until a location is picked, so no further scan can
                    ' replace the held article first.
                    TxtBarCd.Enabled = False

                    FrmMessagebox.BringToFront()
                    FrmMessagebox.LblMessage.Text = Meldung
                    FrmMessagebox.Text = "Mehrere Lager..."
                    FrmMessagebox.BackColor = Color.Red
                    FrmMessagebox.ShowDialog()

                    Exit Sub

                End If

                ' In a fixed or AUSWAHL mode the current txtLagNr must be one of the article's
                ' locations; LAGNR is compared as exact text.
                AusLager = False

                For Each DatRowLager As DataRow In FBDataset.Tables("CSILAGER").Rows

                    If DatRowLager.Item("LAGNR").ToString = txtLagNr.Text Then

                        Meldung = "Der Artikel ist in mehreren Lagern vorhanden - aber auch im aktuell ausgewählten Lager: " &
                                  txtLagNr.Text & " --> alles in Ordnung."

                        Protokoll.WriteEntry(Meldung, 999)
                        AusLager = True

                        Exit For

                    End If

                Next

                ' Rejected: the box is cleared, the display reset and nothing held.
                If AusLager = False Then

                    Meldung = "Der Artikel sollte in mehreren Lagern sein - aber nicht in dem, das gerade eingestellt ist." & vbNewLine
                    Meldung = Meldung & "Der Artikel wird nicht erfasst!"
                    Protokoll.WriteErrorEntry(Meldung)

                    If Klang_Fehler.Length > 0 Then

                        Try

                            My.Computer.Audio.Play(Klang_Fehler, AudioPlayMode.Background)

                        Catch myException As Exception

                        End Try

                    End If

                    FrmMessagebox.LblMessage.Text = Meldung
                    FrmMessagebox.Text = "Falsches Lager"
                    FrmMessagebox.BackColor = Color.Red
                    FrmMessagebox.ShowDialog()

                    'Datensatz nicht anzeigen.
                    TxtBarCd.Text = ""
                    PicBox.Image = My.Resources.IxvoTec
                    LblPreis_und_Einheit.Text = ""
                    lblGescanntAlleLager.Text = "0"
                    LblGescanntLager.Text = "0"
                    lblBPalleLagerMge.Text = "0"
                    LblBPdiesesLagerMge.Text = "0"
                    CmdMgeMinus.Enabled = False
                    CmdMgePlus.Enabled = False
                    CmdManuell.Enabled = False
                    TxtBarCd.Focus()

                    Exit Sub

                End If

            Else

                ' Single location: any mode other than AUTOMATIK, AUSWAHL included, must match it
                ' exactly; AUTOMATIK copies it into txtLagNr, which later becomes the held
                ' location.
                AktLagNr = FBDataset.Tables("CSILAGER").Rows(0).Item("LAGNR").ToString

                If LblAutomatiklager.Text <> "AUTOMATIK" Then

                    'Hier soll genau das richtige Lager sein
                    If AktLagNr <> txtLagNr.Text Then

                        Meldung = "Der Artikel ist laut System im Lager: " & AktLagNr &
                                  " hier soll aber das Lager: " & txtLagNr.Text & " gescannt werden." & vbNewLine
                        Meldung = Meldung & "Der Artikel wird nicht erfasst."
                        Protokoll.WriteErrorEntry(Meldung)

                        If Klang_Fehler.Length > 0 Then

                            Try

                                My.Computer.Audio.Play(Klang_Fehler, AudioPlayMode.Background)

                            Catch myException As Exception

                            End Try

                        End If

                        FrmMessagebox.LblMessage.Text = Meldung
                        FrmMessagebox.Text = "FALSCHES LAGER"
                        FrmMessagebox.BackColor = Color.Red
                        FrmMessagebox.ShowDialog()

                        'Datensatz nicht anzeigen.
                        TxtBarCd.Text = ""
                        PicBox.Image = My.Resources.IxvoTec
                        LblPreis_und_Einheit.Text = ""
                        lblGescanntAlleLager.Text = "0"
                        LblGescanntLager.Text = "0"
                        lblBPalleLagerMge.Text = "0"
                        LblBPdiesesLagerMge.Text = "0"
                        CmdMgeMinus.Enabled = False
                        CmdMgePlus.Enabled = False
                        CmdManuell.Enabled = False
                        TxtBarCd.Focus()

                        Exit Sub

                    End If

                Else

                    txtLagNr.Text = AktLagNr

                End If

            End If

            'hier bereits gescannte Menge.
            If Not NoBereitsGescanntInDiesemLager Then

                ' The four sums use txtLagNr as settled above. Counted quantities come from
                ' CSIINVENTUR through the helpers' default connection, stock quantities from
                ' CSILAGER through FB_CON_ArtikelLager; each query is skipped when its label is
                ' hidden.
                sqlstring = "Select Sum(Mge) as Menge from CSIINVENTUR where CSIINVENTUR.ARTNR='" &
                            ArtNrImLager.Replace("'", "''") & "' and CSIINVENTUR.LagNr = '" & txtLagNr.Text.Replace("'", "''") & "';"

                LblGescanntLager.Text = FBGetOneDoubleValue(sqlstring).ToString

            End If

            If Not NoBereitsGescanntInAllenLager Then

                'auch schauen, in den anderen Landern...
                sqlstring = "Select Sum(Mge) as Menge from CSIINVENTUR where CSIINVENTUR.ARTNR='" & ArtNrImLager.Replace("'", "''") & "';"
                lblGescanntAlleLager.Text = FBGetOneDoubleValue(sqlstring).ToString

            End If

            'Büro+ Menge in diesem Lager
            If Not NoBüroPlusMengeInDiesemLager Then

                sqlstring = "Select Sum(Mge) as Menge from CSILAGER where CSILAGER.ARTNR='" & ArtNrImLager.Replace("'", "''") &
                            "' and LagNr = '" & txtLagNr.Text.Replace("'", "''") & "';"

                LblBPdiesesLagerMge.Text = FBGetOneDoubleValue(sqlstring, , FB_CON_ArtikelLager).ToString

            End If


            'Büro+ Menge in allen diesem Lagern
            If Not NoBüroPlusMengeInAllenLager Then

                'auch schauen, in den anderen Landern...
                sqlstring = "Select Sum(Mge) as Menge from CSILAGER where CSILAGER.ARTNR='" & ArtNrImLager.Replace("'", "''") & "';"
                lblBPalleLagerMge.Text = FBGetOneDoubleValue(sqlstring, , FB_CON_ArtikelLager).ToString

            End If

            ' The repeat rule reads LblGescanntLager, so with NoBereitsGescanntInDiesemLager set
            ' it sees the label's last value rather than a fresh sum. The previous article was
            ' written at the first key of this input, so a repeated scan of it is already counted.
            If Val(LblGescanntLager.Text) > 0 Then

                ' "ignorieren" always rejects and clears the held fields; "fragen" does the same
                ' when the user answers No, the default button, and goes on when the answer is
                ' Yes; any other setting goes straight on.
                Select Case BereitsGescannt

                    Case "ignorieren"

                        Meldung = "Der Artikel " & ArtNrImLager & " wurde bereits erfasst und kann nicht erneut hinzugefügt werden."
                        Protokoll.WriteErrorEntry(Meldung)

                        If Klang_Fehler.Length > 0 Then

                            Try

                                My.Computer.Audio.Play(Klang_Fehler, AudioPlayMode.Background)

                            Catch myException As Exception

                            End Try

                        End If

                        FrmMessagebox.LblMessage.Text = Meldung
                        FrmMessagebox.Text = "BEREITS ERFASST"
                        FrmMessagebox.BackColor = Color.Red
                        FrmMessagebox.ShowDialog()

                        'Datensatz nicht anzeigen.
                        TxtBarCd.Text = ""
                        PicBox.Image = My.Resources.IxvoTec
                        LblPreis_und_Einheit.Text = ""
                        lblGescanntAlleLager.Text = "0"
                        LblGescanntLager.Text = "0"
                        lblBPalleLagerMge.Text = "0"
                        LblBPdiesesLagerMge.Text = "0"
                        CmdMgeMinus.Enabled = False
                        CmdMgePlus.Enabled = False
                        CmdManuell.Enabled = False

                        InventurBPLagNr = ""
                        InventurBPArtNr = ""
                        InventurBPKuBez = ""
                        InventurBarCd = ""
                        TxtMge.Text = "1"

                        TxtBarCd.Focus()

                        Exit Sub

                    Case "fragen"

                        Meldung = "Der Artikel " & ArtNrImLager & " wurde bereits erfasst - neue Daten dennoch hinzufügen?"
                        Protokoll.WriteEntryProcedure(Meldung, 999)

                        If MessageBox.Show(Meldung, "erneut erfassen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                                           MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then

                            'Datensatz nicht anzeigen.
                            TxtBarCd.Text = ""
                            PicBox.Image = My.Resources.IxvoTec
                            LblPreis_und_Einheit.Text = ""
                            lblGescanntAlleLager.Text = "0"
                            LblGescanntLager.Text = "0"
                            lblBPalleLagerMge.Text = "0"
                            LblBPdiesesLagerMge.Text = "0"
                            CmdMgeMinus.Enabled = False
                            CmdMgePlus.Enabled = False
                            CmdManuell.Enabled = False

                            InventurBPLagNr = ""
                            InventurBPArtNr = ""
                            InventurBPKuBez = ""
                            InventurBarCd = ""
                            TxtMge.Text = "1"

                            TxtBarCd.Focus()

                            Exit Sub

                        End If

                End Select

            End If

            ' Success: the OK sound plays, the article is held with the location now in txtLagNr
            ' and the quantity reset to 1, to be written at the first key of the next input or on
            ' exit. Rebuilding the list ends AUSWAHL, and with chkMengeImmerManuell checked the
            ' keypad opens at once.
            If Klang_OK.Length > 0 Then

                Try

                    My.Computer.Audio.Play(Klang_OK, AudioPlayMode.Background)

                Catch myException As Exception

                End Try

            End If

            'ArtNr zum Speichern merken...
            InventurBPLagNr = txtLagNr.Text
            InventurBPArtNr = ArtNrImLager
            InventurBPKuBez = LblErkannterArtikel.Text.Trim
            InventurBarCd = TxtBarCd.Text

            'und auch gleich anzeigen...
            TxtMge.Text = "1"

            'Lagerauswahl wieder auf alle reseten.
            AlleLagerAnzeigen()

            ' Opening the keypad empties TxtMge first, as CmdManuell_Click does.
            If chkMengeImmerManuell.Checked Then

                CmdManuell.PerformClick()

            End If

        End If

    End Sub

    Private Sub LBoxLager_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LBoxLager.SelectedIndexChanged

        'Lagerangabe trennen
        Dim AktuellerLager = ""
        ' Entries read "LagNr - BEZ"; the part before the first " - " is the location number, so
        ' "3 - Halle" gives "3", while "AUTOMATISCH ERKENNEN" has no separator and stays whole.
        AktuellerLager = LBoxLager.SelectedItem.ToString

        If InStr(AktuellerLager, " - ") > 0 Then

            AktuellerLager = Microsoft.VisualBasic.Left(AktuellerLager, InStr(AktuellerLager, " - ") - 1).Trim

        End If

        ' In AUSWAHL mode the pick completes the pending multi-location scan: the held article
        ' gets this location and the barcode box is enabled again. The label stays "AUSWAHL" until
        ' AlleLagerAnzeigen resets it.
        If LblAutomatiklager.Text = "AUSWAHL" Then

            txtLagNr.Text = AktuellerLager
            txtLagNr.Enabled = True
            InventurBPLagNr = txtLagNr.Text
            LblAutomatiklager.Text = "AUSWAHL"
            TxtBarCd.Enabled = True

            TxtBarCd.Focus()
            TxtBarCd.SelectAll()

            Exit Sub

        End If

        ' Otherwise the pick sets the mode: the automatic entry selects AUTOMATIK, and any other
        ' entry puts its number into both txtLagNr and the label, which makes it a fixed location
        ' that survives later list rebuilds.
        txtLagNr.Enabled = False

        If AktuellerLager = "AUTOMATISCH ERKENNEN" Then

            txtLagNr.Text = "---"
            LblAutomatiklager.Text = "AUTOMATIK"
            TxtBarCd.Focus()

        Else

            txtLagNr.Text = AktuellerLager
            LblAutomatiklager.Text = AktuellerLager
            TxtBarCd.Focus()

        End If

    End Sub

    Private Sub TxtBarCd_TextChanged(sender As Object, e As EventArgs) Handles TxtBarCd.TextChanged

    End Sub

    ''' <summary>
    ''' Deletes the selected grid row by ID after a confirmation whose default answer is No.
    ''' </summary>
    Private Sub CmdLoeschen_Click(sender As Object, e As EventArgs) Handles CmdLoeschen.Click

        If IsNothing(DGV_CSIINVENTUR.SelectedRow) Then

            MessageBox.Show("Keine Zeile markiert, die gelöscht werden soll...")
            Exit Sub

        End If

        ' Cells are read by position, so they follow the column order of the query in DGVAnzeigen;
        ' the ID text is converted to Integer on assignment.
        Dim ID As Integer = DGV_CSIINVENTUR.SelectedRow.Cells(0).Text
        Dim Artnr As String = DGV_CSIINVENTUR.SelectedRow.Cells(1).Text.Trim
        Dim KuBez As String = DGV_CSIINVENTUR.SelectedRow.Cells(2).Text.Trim
        Dim Menge As String = DGV_CSIINVENTUR.SelectedRow.Cells(3).Text.Trim

        Meldung = "Sicher, dass folgende bereits eingelesener Datensatz gelöscht werden soll?" & vbNewLine
        Meldung = Meldung & "(" & ID.ToString & ") " & Artnr & vbNewLine
        ' Names longer than 20 characters are cut to 20 plus "..." in the prompt only.
        If KuBez.Length > 20 Then Meldung = Meldung & Microsoft.VisualBasic.Left(KuBez, 20) & "..." & vbNewLine Else Meldung = Meldung & KuBez & vbNewLine
        Meldung = Meldung & "Menge: " & Menge

        If MessageBox.Show(Meldung, "Löschen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                           MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then

            Exit Sub

        End If

        Dim sqlstring As String = "Delete from CSIINVENTUR where ID=" & ID.ToString & ";"
        Dim Meldung1 As String = ""
        ' The helper's message goes into Meldung1; the grid is reloaded either way.
        FBExecuteSQLNonQuery(sqlstring, , Meldung1)
        DGVAnzeigen()

    End Sub

End Class
