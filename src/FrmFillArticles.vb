' Copies article master data, stock rows and packaging units from the BPArtikel, BPLager and
' BPArtikelGebinde tables into the local Firebird ArtikelLager database. It runs either as a full
' reload or only for articles changed since a chosen date. Load opens the local database and
' checks whether the article table has an index on the last-change date. The start button runs the
' BackgroundWorker and keeps the UI thread pumping with DoEvents until RunWorkerCompleted moves
' the shared BGWUP_Artikel_Status away from LAEUFT. DoWork writes articles first, then their stock
' rows, then packaging units, and ProgressChanged and RunWorkerCompleted report back on the UI
' thread. Abbruch_Angefordert_Counter is shared by the cancel button, the wait loop and the
' worker.
Option Strict Off
Option Explicit On

Imports IxvoTec.mdlGlobal
Imports System.ComponentModel
Imports LL19
Imports BpNT
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' The two private fields are copied from the date picker and the checkbox on the UI thread just
''' before the worker starts, so DoWork reads these copies instead of the controls.
''' </summary>
Public Class FrmFillArticles


    ''Start- und Enddatum zum Einlesen der Artikel
    Private Artikel_Einlesen_Startdatum As Date


#Region "Definitionen"


    ''' <summary>
    ''' soll die Option 'aktuelle Bilder mit eingestellten Lagerdaten mitspeichern' aktiv sein oder nicht
    ''' </summary>
    Private Artikel_Einlesen_MitBilder As Boolean = False

#End Region

    ''' <summary>
    ''' Close raises FormClosing, which refuses to close while the worker is still busy.
    ''' </summary>
    Private Sub CmdExit_Click(sender As Object, e As EventArgs) Handles CmdExit.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub FrmFillArticles_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' While the worker still writes into the local database, the form stays open: Abbruch
        ' ends the load.
        If BGWArtikelladen.IsBusy Then
            e.Cancel = True
            Exit Sub
        End If
        ' The local database is closed only after the worker has stopped. The main form buttons
        ' hidden in Shown and the menu are then restored.
        FBArtikelLagerDBSchliessen()
        FrmHauptForm.ShowButtons(True)
        FrmHauptForm.MenueDarstellung(True)
    End Sub

    Private Sub FrmFillArticles_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' If opening fails, the rest of Load is skipped, so labels, the index check and the column
        ' widening do not run.
        If FBArtikelLagerDBOeffnen() = False Then
            Meldung = "Es gab einen Fehler beim Versuch die ArtikelLager Datenbankdatei zu öffnen."
            MessageBox.Show(Meldung)
            Exit Sub
        End If

        ' Fills the two count labels before the user starts anything.
        GetBPArtikelAnzahl()

        ''Es wird eine Warnung dargestellt, wenn es sich um die Demoversion handelt
        If CSILizenz.IST_DEMOVERSION Then
            LblDemo.Text = "DEMO VERSION - KEIN LADEN VON ARTIKELN MÖGLICH!"
            LblDemo.Visible = True

            ' Demo mode disables the start button; DoWork additionally stops each phase once its
            ' counter reaches 50.
            cmdArtikelundGebindeÜbernehmen.Enabled = False

            LblDemo.Left = CmdExit.Left + CmdExit.Width + 10
            LblDemo.Top = CmdExit.Top
        End If

        ' Without an index on LtzAend no range on the change date can be applied, so the date is
        ' forced to the 01.01.1900 sentinel, which DoWork treats as a full reload. The picker is
        ' locked so the user cannot choose otherwise.
        If BPIstIndexFreigeschaltet(BPTabellenname_Auswahl.ARTIKEL, "LtzAend") = False Then
            lblHinweis.Text = "In der Tabelle 'Artikel' ist kein Haken gesetzt, dass ein Index auf 'Letzte Datensatzänderung' liegen soll. Es können nur ALLE Daten eingelesen werden!"
            lblHinweis.BackColor = Color.LightPink
            lblHinweis.Visible = True
            cmdAlleEinlesen.Enabled = False
            dtpArtikel_einlesen_ab.Value = "01.01.1900"
            dtpArtikel_einlesen_ab.Enabled = False
        Else
            ' With the index, the picker defaults to now, which means an incremental run. That run
            ' only visits changed articles and therefore never removes local rows for articles
            ' deleted at the source, which is what the hint text explains.
            lblHinweis.Text = "Damit IxvoTec auch mitbekommt, wenn Artikel im büro+ gelöscht wurden müssen ALLE Artikel neu eingelesen werden!"
            lblHinweis.BackColor = Color.LightGreen
            lblHinweis.Visible = True
            cmdAlleEinlesen.Enabled = True
            dtpArtikel_einlesen_ab.Enabled = True
            dtpArtikel_einlesen_ab.Value = Now

        End If

        ' Widens the local BARCD column to at least 50 characters before any barcode is written
        ' into it.
        If FBFeldgroesse("CSIARTIKEL", "BARCD", FB_CON_ArtikelLager) < 50 Then
            FBFeldgroesse_Aendern("CSIARTIKEL", "BARCD", 50, FB_CON_ArtikelLager)
        End If

        ' The click handler starts the worker only when this counter is zero or less, so a count
        ' left over from an earlier session must not block the first start.
        Abbruch_Angefordert_Counter = 0

    End Sub

    ''' <summary>
    ''' CancelRange comes first so RecordCount covers the whole table, not the LtzAend range an
    ''' incremental run leaves applied on BPArtikel.
    ''' </summary>
    Private Sub GetBPArtikelAnzahl()
        If BPArtikel.IsRanged Then BPArtikel.CancelRange()
        BPArtikel.First()
        BPArtikel.Indices("ID").Select()

        lblbPArtikelTabelle.Text = "büro+ Anzahl Artikel: " & BPArtikel.RecordCount.ToString & " Anzahl Gebinde: " & BPArtikelGebinde.RecordCount.ToString
        LblLokaleTabelle.Text = "lokale Tabelle Anzahl Artikel (inkl. Gebinde): " & FBGetRecordcount("CSIARTIKEL", "", FB_CON_ArtikelLager).ToString
    End Sub


    ''' <summary>
    ''' alle Artikel und Gebinde einlesen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdArtikelundGebindeÜbernehmen_Click(sender As Object, e As EventArgs) Handles cmdArtikelundGebindeÜbernehmen.Click

        ' Marks the article synchronisation as started in the shared status before anything else
        ' happens.
        Status_Artikelabgleich = Abgleich_Status.GESTARTET

        ''nur rein sicherheitshalber
        If BPArtikel.IsRanged Then BPArtikel.CancelRange()

        ' The bar runs from 0 to 100 because ReportProgress sends a percentage.
        PBarFortschritt.Enabled = True
        PBarFortschritt.Minimum = 0
        PBarFortschritt.Maximum = 100
        PBarFortschritt.Value = 0
        PBarFortschritt.Visible = True
        LblFortschritt.Text = ""
        LblFortschritt.Visible = True

        Dim stw As New Stopwatch()

        CmdAbbruch.Enabled = True
        CmdAbbruch.Visible = True
        ' A new run starts only when no cancel count is pending and the worker is idle; otherwise
        ' the handler falls through or exits.
        If Abbruch_Angefordert_Counter <= 0 Then
            If Not BGWArtikelladen.IsBusy Then
                ' Snapshot of the UI choices for DoWork, taken on the UI thread.
                Artikel_Einlesen_Startdatum = dtpArtikel_einlesen_ab.Value
                Artikel_Einlesen_MitBilder = chkArtikelbilderSync.Checked
                Protokoll.WriteEntryProcedure("Artikel laden läuft", 999)
                ' The status is set to LAEUFT before RunWorkerAsync; the wait loop below spins
                ' until RunWorkerCompleted sets FERTIG or ABBRUCH.
                BGWUP_Artikel_Status = BGW_Status.LAEUFT
                If BGWArtikelladen.IsBusy Then
                    BGWArtikelladen.Dispose()
                    BGWArtikelladen = New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}

                End If

                stw.Reset() : stw.Start()
                BGWArtikelladen.RunWorkerAsync()

                ''warten bis fertig
                While BGWUP_Artikel_Status = BGW_Status.LAEUFT
                    ' While a cancel count exists, each pass asks again for cancellation. A count
                    ' above 3 (the fourth click) leaves the wait loop even if the worker has not
                    ' finished.
                    If Abbruch_Angefordert_Counter > 0 Then BGWArtikelladen.CancelAsync()
                    If Abbruch_Angefordert_Counter > 3 Then Exit While
                    Try
                        ' DoEvents lets ProgressChanged, RunWorkerCompleted and the cancel button
                        ' run while this handler blocks. An exception here sets the counter to 10,
                        ' which ends the loop on the next pass.
                        System.Windows.Forms.Application.DoEvents()
                    Catch ex As Exception
                        Abbruch_Angefordert_Counter = 10
                    End Try
                End While

            Else
                Exit Sub
            End If
        End If

        ' The progress label stays visible only when RunWorkerCompleted reported success with its
        ' final text.
        PBarFortschritt.Visible = False
        If LblFortschritt.Text <> "Einlesen fertig" Then
            LblFortschritt.Visible = False
        End If

        ' After the fourth Abbruch click the worker may still be inside an article; the counts are
        ' not read then, since that moves the cursor of the table it walks.
        If Not BGWArtikelladen.IsBusy Then GetBPArtikelAnzahl()


        ' Clears the cancel count so the next click can start a new run.
        Abbruch_Angefordert_Counter = 0
        CmdAbbruch.Visible = False

    End Sub

    ''' <summary>
    ''' kopiert alle Artikel aus büro+ in die lokale ArtikelLager Datenbank
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BGWArtikelladen_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGWArtikelladen.DoWork
        ' A single progress object is filled anew and passed with every ReportProgress call.
        Dim W As BGWProgress = New BGWProgress()
        Dim BGW As System.ComponentModel.BackgroundWorker = CType(sender, BackgroundWorker)

        Dim Festlegung As String = ""
        Dim Festlegung_Uebernommen_Feldinhalt As String = ""

        Dim Parameterliste As New List(Of String)
        Dim aktcounter As Integer = 0
        Dim Anzahl_Artikel As Integer = 0
        Dim Anzahl_Gebinde As Integer = 0
        Dim aktArtnr As String = ""
        Dim aktEinheit As String = ""
        Dim aktBarCD As String = ""
        Dim EinhFaktor As Double = 0
        Dim Uebernehmen As Boolean = False
        Dim aktMenge As Double = 0
        Dim aktTextwert As String = ""

        ''speichert die Felder, welche aus der Feldzuweisung kommen
        Dim einzulesendeFelder_Artikelabgleich_Artikeldaten As New List(Of String)
        Dim Artikelfelder_Unique As String = ""

        ''Tabellen, aus deren Feldzuweisungen die benötigten Variablen geholt werden
        Dim Tabellen_fuer_variablenliste As New List(Of String)

        Dim AktFeldzuweisung As String = ""
        Dim AktFeldname As String = ""

        Dim Artikelwerte As New Hashtable
        Dim FBComm As New FbCommand

        Dim BildFeldzuweisung As String = ""

        Dim BildenameOrdner As String = CommonAppDataFolder & "\BILDER"
        Dim FixerBildName As String = ""

        Dim Bildstruktur As New BPBildstruktur
        Dim ArtikelbildVerwenden As Boolean = False
        Dim Aktuelle_Bildnummer As Integer = 1

        Dim aktLagerIDList As New List(Of String)
        Dim i As Integer = 0

        'performance messen
        Dim stw As New Stopwatch

        Dim Nur_geaenderte_Artikel As Boolean = False

        Dim aktIDList As New List(Of String)

        Dim strSQL As String = ""
        Dim Sql_Feldname_Var As String = ""

        ' Festlegung is an expression evaluated per article to decide adoption. The second
        ' parameter is a comma-separated list of variable names that this expression needs.
        Festlegung = FBGetProgrammParameter("ARTIKUEBERNEHMEN", FBProgramParameterType.STRING, "APPPARAMETER", Nothing).ToString
        Festlegung_Uebernommen_Feldinhalt = FBGetProgrammParameter("ArtikUebernehmenUsed", FBProgramParameterType.STRING, "APPPARAMETER", Nothing).ToString

        ' With no expression configured, the formula becomes the literal "True", so every article
        ' is adopted. The FEHLER report makes ProgressChanged log the notice and show it in the
        ' label.
        If Festlegung.Trim.Length = 0 Then
            Meldung = "Keine Bedingung hinterlegt, ob der Artikel übernommen werden soll oder nicht. Es werden alle Artikel übernommen."
            W.Art = BGWProgressArt.FEHLER
            W.Meldung = Meldung
            BGW.ReportProgress(0, W)
            Festlegung = "True"
            Festlegung_Uebernommen_Feldinhalt = ""
        End If

        ' Local cache folder for article images, created on first use.
        If Not My.Computer.FileSystem.DirectoryExists(BildenameOrdner) Then My.Computer.FileSystem.CreateDirectory(BildenameOrdner)

        ''lokale Datenbank löschen
        If Artikel_Einlesen_Startdatum = "01.01.1900" Then
            ' Full reload: both local tables are emptied and their id generators reset, so new
            ' rows get ids from the start again.
            strSQL = "Delete from CSIARTIKEL;"
            FBExecuteSQLNonQuery(strSQL, FB_CON_ArtikelLager, "")

            strSQL = "SET GENERATOR GEN_CSIARTIKEL_ID TO 1;"
            FBExecuteSQLNonQuery(strSQL, FB_CON_ArtikelLager, "")

            strSQL = "Delete from CSILAGER;"
            FBExecuteSQLNonQuery(strSQL, FB_CON_ArtikelLager, "")

            strSQL = "SET GENERATOR GEN_CSILAGER_ID TO 1;"
            FBExecuteSQLNonQuery(strSQL, FB_CON_ArtikelLager, "")
        End If

        aktLagerIDList.Clear()

        ''Artikelfelder hinzufügen
        Tabellen_fuer_variablenliste.Clear()
        ' The variable list is derived from the field assignments that target CSIARTIKEL and
        ' CSILAGER.
        Tabellen_fuer_variablenliste.Add("CSIARTIKEL")
        Tabellen_fuer_variablenliste.Add("CSILAGER")

        einzulesendeFelder_Artikelabgleich_Artikeldaten.Clear()
        einzulesendeFelder_Artikelabgleich_Artikeldaten = GetBenötigteZuweisungsVariablen(Tabellen_fuer_variablenliste, Nothing, "", "", False, Nothing)

        ''Die zusätzlichen Felder aus Festlegung plus Uebernahme setzen
        Parameterliste.Clear()

        ' Each name from the comma list is added once to the full field list and always to
        ' Parameterliste. Parameterliste holds just the variables the adoption expression needs.
        ' An empty setting gives one empty entry, because Split returns a single empty string.
        For Each Festlegung_Eintrag In Festlegung_Uebernommen_Feldinhalt.Split(","c)
            If einzulesendeFelder_Artikelabgleich_Artikeldaten.Contains(Festlegung_Eintrag) = False Then
                einzulesendeFelder_Artikelabgleich_Artikeldaten.Add(Festlegung_Eintrag)
            End If
            Try
                Parameterliste.Add(Festlegung_Eintrag)
            Catch ex As Exception

            End Try

        Next
        ' Joined field list; below it is only searched for "LAGER." to decide whether stock rows
        ' are read at all.
        Artikelfelder_Unique = ListOf2String(einzulesendeFelder_Artikelabgleich_Artikeldaten, ","c)


        ''Die Bildfeldzuweisung überprüfen und bei der Artikelzuweisung  verwenden
        ArtikelbildVerwenden = False
        ' Reads the assignment for the image field. The default "FEHLERFEHLERFEHLER" returned when
        ' no row exists never matches, so it falls back to the first image.
        strSQL = "Select Feldzuweisung from Feldzuweisungen where upper(Feldname)='BILD1'"
        BildFeldzuweisung = FBGetOneStringValue(strSQL, "FEHLERFEHLERFEHLER", Nothing).Trim.ToUpper
        If BildFeldzuweisung = "ARTIKEL.BILD" Then
            ''Bildfeldzuweisung ist korrekt
            ArtikelbildVerwenden = True
        End If
        ' Besides ARTIKEL.BILD, the names ARTIKEL.BILD2 up to ARTIKEL.BILDn are accepted, where n
        ' is BPAnzahl_freigeschalteter_Artikelbilder.
        If ArtikelbildVerwenden = False Then
            ''auch die weiteren freigeschalteten Artikelbilder sind zugelassen
            For i = 2 To BPAnzahl_freigeschalteter_Artikelbilder
                If BildFeldzuweisung = "ARTIKEL.BILD" & i.ToString Then
                    ArtikelbildVerwenden = True

                End If
            Next

        End If

        ' Any other assignment is logged and replaced by ARTIKEL.BILD.
        If ArtikelbildVerwenden = False Then
            ''hier erste Artikelbildnummer setzen, weil die Feldzuweisung BILD nicht stimmt
            Meldung = "Die Bildfeldzuweisung stimmt nicht - ARTIKEL.BILD bzw. ARTIKEL.BILDx sind zugelassen. Es wird das erste Bild nun verwendet."
            Protokoll.WriteErrorEntry(Meldung)
            BildFeldzuweisung = "ARTIKEL.BILD"

        End If
        ' "ARTIKEL.BILD" has 12 characters, so Mid from position 13 yields the number suffix. For
        ' example, "ARTIKEL.BILD3" gives 3, and the plain name gives image 1.
        If BildFeldzuweisung = "ARTIKEL.BILD" Then
            Aktuelle_Bildnummer = 1
        Else
            Aktuelle_Bildnummer = CInt(Mid(BildFeldzuweisung, 13))
        End If


        ' Loads the unit-to-quantity-factor table that both the article and packaging loops look
        ' up, so it must run before them.
        BPMandant_Einh_MengenfaktorHash_Einlesen()

        ' Active assignments targeting CSIARTIKEL, except BILD1. The image is added under the key
        ' BILD1 later, and a second BILD1 key would make Hashtable.Add throw.
        strSQL = "Select "
        strSQL = strSQL & " FELDZUWEISUNGEN.ID,"
        strSQL = strSQL & " FELDZUWEISUNGEN.FELDNAME,"
        strSQL = strSQL & " FELDZUWEISUNGEN.FELDTYP,"
        strSQL = strSQL & " FELDZUWEISUNGEN.FELDBESCHREIBUNG,"
        strSQL = strSQL & " FELDZUWEISUNGEN.QUELLTABELLE,"
        strSQL = strSQL & " FELDZUWEISUNGEN.ZIELTABELLE,"
        strSQL = strSQL & " FELDZUWEISUNGEN.FELDZUWEISUNG,"
        strSQL = strSQL & " FELDZUWEISUNGEN.UPORDOWN,"
        strSQL = strSQL & " FELDZUWEISUNGEN.FELDLAENGE,"
        strSQL = strSQL & " FELDZUWEISUNGEN.GESPERRT,"
        strSQL = strSQL & " FELDZUWEISUNGEN.USEDIDENTIFIERS"
        strSQL = strSQL & " from Feldzuweisungen where inaktiv='FALSE' and Zieltabelle='CSIARTIKEL' and upper(Feldname)<>'BILD1';"

        FBFillDataset("FeldzuweisungenArtikel", FBDataAdapter_FELDZUWEISUNGEN_Artikel, "", strSQL, "", Nothing, Nothing)

        ' Active assignments targeting CSILAGER, used once per stock row.
        strSQL = "Select "
        strSQL = strSQL & " FELDZUWEISUNGEN.ID,"
        strSQL = strSQL & " FELDZUWEISUNGEN.FELDNAME,"
        strSQL = strSQL & " FELDZUWEISUNGEN.FELDTYP,"
        strSQL = strSQL & " FELDZUWEISUNGEN.FELDBESCHREIBUNG,"
        strSQL = strSQL & " FELDZUWEISUNGEN.QUELLTABELLE,"
        strSQL = strSQL & " FELDZUWEISUNGEN.ZIELTABELLE,"
        strSQL = strSQL & " FELDZUWEISUNGEN.FELDZUWEISUNG,"
        strSQL = strSQL & " FELDZUWEISUNGEN.UPORDOWN,"
        strSQL = strSQL & " FELDZUWEISUNGEN.FELDLAENGE,"
        strSQL = strSQL & " FELDZUWEISUNGEN.GESPERRT,"
        strSQL = strSQL & " FELDZUWEISUNGEN.USEDIDENTIFIERS"
        strSQL = strSQL & " from Feldzuweisungen where inaktiv='FALSE' and Zieltabelle='CSILAGER';"

        FBFillDataset("FeldzuweisungenLager", FBDataAdapter_FELDZUWEISUNGEN_Lager, "", strSQL, "", Nothing, Nothing)

        W.Art = BGWProgressArt.MELDUNG
        W.Meldung = "Artikel werden eingelesen..."
        BGW.ReportProgress(0, W)

        ' Any range left from an earlier run is removed before an index is chosen.
        If BPArtikel.IsRanged Then BPArtikel.CancelRange()

        ''alle Artikel nach Nummer oder nur die seit dem Startdatum geänderten Artikel einlesen
        If Artikel_Einlesen_Startdatum = "01.01.1900" Then
            ' Full reload: all articles in number order, from the first record.
            BPArtikel.Indices("Nr").Select()
            BPArtikel.First()

            Nur_geaenderte_Artikel = False
        Else
            ' Incremental: a range on LtzAend from the chosen start date up to now, so only
            ' articles changed in that window are visited.
            BPArtikel.First()
            BPArtikel.Indices("LtzAend").Select()
            BPArtikel.SetRangeStart()
            BPArtikel.Fields("LtzAend").AsDateTime = Artikel_Einlesen_Startdatum
            BPArtikel.SetRangeEnd()
            BPArtikel.Fields("LtzAend").AsDateTime = Now()
            BPArtikel.ApplyRange()

            Nur_geaenderte_Artikel = True
        End If

        ' Read after the range is applied, so this is the number of articles actually visited and
        ' the denominator of the percentage.
        Anzahl_Artikel = BPArtikel.RecordCount
        aktcounter = 1

        Try
            ' Turns on the cached reading that CachedNext uses below. Failures are ignored, and it
            ' is switched off after the loop or on cancel.
            BPArtikel.CachedOptimumReadOn()
        Catch ex As Exception

        End Try

        aktIDList.Clear()

        ''hier die Liste verkürzen und schnelles einfügen verwenden
        Parameterliste = SpeedGetBenötigteZuweisungsVariablen(Parameterliste)
        einzulesendeFelder_Artikelabgleich_Artikeldaten = SpeedGetBenötigteZuweisungsVariablen(einzulesendeFelder_Artikelabgleich_Artikeldaten)


        ''In der Schleife durchgehen
        While BPArtikel.Eof = False
            stw.Reset() : stw.Start()

            ' The article number is the key of every local row written for this article.
            aktArtnr = StringNOTDBNull(BPArtikel.Fields("ArtNr").Text, "")
            aktEinheit = ""
            EinhFaktor = 1

            If Nur_geaenderte_Artikel Then
                ''wurde der Artikel schon einmal geschrieben, dann erst löschen und dann neu einlesen
                If aktIDList.Contains(aktArtnr) = False Then
                    strSQL = "Delete from csiartikel where csiartikel.artnr='" & aktArtnr.Replace("'", "''") & "';"
                    FBExecuteSQLNonQuery(strSQL, FB_CON_ArtikelLager, "")
                    strSQL = "Delete from csilager where csilager.artnr='" & aktArtnr.Replace("'", "''") & "';"
                    FBExecuteSQLNonQuery(strSQL, FB_CON_ArtikelLager, "")
                    aktIDList.Add(aktArtnr)
                End If
            End If

            ' Only the variables in Parameterliste are loaded first, enough to evaluate the
            ' adoption expression. The full set is loaded only for adopted articles.
            LL_GetVariables_From_BP("ARTIKEL", "ARTIKEL", True, Parameterliste, False, True)
            ''als erstes entscheiden, ob der Artikel übernommen werden soll:

            Try
                ' A null result counts as False. An evaluation error logs the formula and the
                ' variable names and skips the article.
                Uebernehmen = BooleanNotDBnull(LL.EvaluateExpression(Festlegung, False), False)

            Catch ex As Exception
                Meldung = aktArtnr & " Es gab einen Fehler herauszufinden, ob der Artikel überhaupt übernommen werden soll: " & ex.Message & vbNewLine & "Formel: " & Festlegung
                Meldung = Meldung & "Variablenauswahl: " & vbNewLine

                For Each sString In Parameterliste
                    Meldung = Meldung & sString & vbNewLine
                Next
                Protokoll.WriteErrorEntry(Meldung)

                GoTo Springstelle_Naechster_Artikel

            End Try

            ' Rejected articles are logged and skipped; in incremental mode their local rows were
            ' already deleted above.
            If Uebernehmen = False Then
                Meldung = aktcounter.ToString & ": " & aktArtnr & " soll nicht übernommen werden."
                Protokoll.WriteEntry(Meldung, 999)
                GoTo Springstelle_Naechster_Artikel
            End If

            ''Mengeneinheitfaktor holen und dann als Faktor * Menge als Lagerbestand eintragen

            LL_GetVariables_From_BP("ARTIKEL", "ARTIKEL", True, einzulesendeFelder_Artikelabgleich_Artikeldaten, False, True)
            Protokoll.WriteEntry(aktcounter.ToString & ": " & aktArtnr & " wird eingelesen.", 999)

            ' Maps target column name to value and is rebuilt for every article.
            Artikelwerte.Clear()
            ''jetzt alle Artikelfelder dazupacken
            For Each row_Artikel As DataRow In FBDataset.Tables("FeldzuweisungenArtikel").Rows
                ' DOUBLE fields default to 0 when the expression yields null. Text fields have ¶
                ' turned into a line break and are trimmed. A failing assignment is logged and its
                ' column left out, so an update keeps the stored value and an insert gets the
                ' column default.
                AktFeldzuweisung = row_Artikel("Feldzuweisung")
                AktFeldname = row_Artikel("Feldname").ToString
                Dim FeldTyp As String = row_Artikel("FeldTyp").ToString.ToUpper
                If FeldTyp = "DOUBLE" Then
                    aktMenge = 0
                    Try
                        aktMenge = DoubleNOTDBNull(LL.EvaluateExpression(AktFeldzuweisung, True), 0)
                    Catch ex As Exception
                        Meldung = "Es gab einen Fehler beim Versuch die Artikelfeldzuweisung für " & AktFeldname & " zu machen. " & vbNewLine
                        Meldung = Meldung & "Das Zielfeld ist vom Typ: DOUBLE" & vbNewLine
                        Meldung = Meldung & "Die Zuweisung lautet: *" & AktFeldzuweisung & "*" & vbNewLine
                        Meldung = Meldung & "Die Fehlermeldung lautet: " & ex.Message
                        Protokoll.WriteErrorEntry(Meldung)
                        GoTo WeitereFeldzuweisung
                    End Try
                    Artikelwerte.Add(AktFeldname, aktMenge)
                Else
                    aktTextwert = ""

                    Try
                        aktTextwert = Replacestr(StringNOTDBNull(LL.EvaluateExpression(row_Artikel("Feldzuweisung").ToString, True), ""), "¶", vbNewLine)
                    Catch ex As Exception
                        Meldung = "Es gab einen Fehler beim Versuch die Artikelfeldzuweisung für " & AktFeldname & " zu machen. " & vbNewLine
                        Meldung = Meldung & "Das Zielfeld ist vom Typ: STRING" & vbNewLine
                        Meldung = Meldung & "Die Zuweisung lautet: *" & AktFeldzuweisung & "*" & vbNewLine
                        Meldung = Meldung & "Die Fehlermeldung lautet: " & ex.Message
                        Protokoll.WriteErrorEntry(Meldung)
                        GoTo WeitereFeldzuweisung
                    End Try
                    aktTextwert = aktTextwert.Trim
                    Artikelwerte.Add(AktFeldname, aktTextwert)
                    ''Artikeleinheit holen
                    If AktFeldname = "EINH" Then
                        aktEinheit = aktTextwert
                    End If
                End If

WeitereFeldzuweisung:

            Next

            ''Mengenfaktor zur Einheit: 
            If aktEinheit = "" Then
                ' Without a unit the factor stays 1; this is only logged.
                Meldung = "Beim Artikel: " & aktArtnr & " ist keine Einheit hinterlegt - als Mengenfaktor wird 1 verwendet."
                Protokoll.WriteErrorEntry(Meldung)
            End If

            ' Per-phase timing is written to the log and the stopwatch restarted for the next
            ' phase.
            Protokoll.WriteEntry("Felder einlesen: " & stw.ElapsedMilliseconds.ToString & "ms", 999)
            stw.Reset() : stw.Start()

            ''Die Bildstruktur zum Artikel holen
            ''hier das Bild anhand der eingestellten Bildnummer anfordern


            FixerBildName = ""
            ' With the image option on, cached files for this article are deleted so the image is
            ' extracted again. Otherwise an existing file is reused, checked in the order jpg,
            ' png, gif, bmp, and extraction only happens when none exists.
            If Artikel_Einlesen_MitBilder Then
                Try
                    For Each Bilddatei As String In IO.Directory.GetFiles(BildenameOrdner, aktArtnr & ".*")
                        IO.File.Delete(Bilddatei)
                    Next
                Catch ex As Exception

                End Try
            Else
                If IO.File.Exists(BildenameOrdner & "\" & aktArtnr & ".jpg") Then FixerBildName = BildenameOrdner & "\" & aktArtnr & ".jpg"
                If FixerBildName = "" And IO.File.Exists(BildenameOrdner & "\" & aktArtnr & ".png") Then FixerBildName = BildenameOrdner & "\" & aktArtnr & ".png"
                If FixerBildName = "" And IO.File.Exists(BildenameOrdner & "\" & aktArtnr & ".gif") Then FixerBildName = BildenameOrdner & "\" & aktArtnr & ".gif"
                If FixerBildName = "" And IO.File.Exists(BildenameOrdner & "\" & aktArtnr & ".bmp") Then FixerBildName = BildenameOrdner & "\" & aktArtnr & ".bmp"

            End If

            If FixerBildName = "" Then
                ' Extraction looks the article up by its number and uses the image number chosen
                ' above. It saves under the cache folder with the article number as file name; the
                ' extractor decides the extension.
                Bildstruktur.SET_Bildnummer = Aktuelle_Bildnummer
                Bildstruktur.SET_IDFeld = aktArtnr
                Bildstruktur.SET_MitGotoKeySuche = False
                Bildstruktur.SET_Tabellenname = BPTabellenname_Auswahl.ARTIKEL
                Bildstruktur.SET_Speicherort_mit_Name_ohne_Endung = BildenameOrdner & "\" & aktArtnr

                Bildstruktur = BPBild_extrahieren(Bildstruktur)

                ' EMPTY means the article has no image. Otherwise the file is resized in place,
                ' since source and target are the same path, to 280 by 210.
                If Bildstruktur.GET_Bildtyp = BPBildType.EMPTY Then
                    FixerBildName = ""
                Else
                    FixerBildName = Bildstruktur.GET_Bildname_mit_Endung

                    ResizePicture(FixerBildName, FixerBildName, 280, 210, 70, False)

                End If
            Else
                Meldung = "Bild zum Artikel existiert bereits."
            End If

            ' BILD1 is only set when a file exists, so an update leaves an earlier stored value
            ' untouched.
            If FixerBildName <> "" Then
                Artikelwerte.Add("BILD1", FixerBildName)
            End If

            Protokoll.WriteEntry("Bild übernehmen: " & stw.ElapsedMilliseconds.ToString & "ms", 999)
            ' A missing unit keeps factor 1. An unknown unit logs and keeps 1, and a zero factor
            ' is also replaced by 1.
            EinhFaktor = 1
            If aktEinheit.Trim <> "" Then

                Try
                    EinhFaktor = CDbl(BPMandant_Einh_Mengenfaktor_Hash(aktEinheit))
                Catch ex As Exception
                    Meldung = "Die Einheit: " & aktEinheit & " kann nicht in den Standard-Einheiten gefunden werden. Mengenfaktor = 1"
                    Protokoll.WriteErrorEntry(Meldung)
                    EinhFaktor = 1
                End Try

                If EinhFaktor = 0 Then EinhFaktor = 1

            End If
            ' Add throws if a field assignment already produced a MENGENFAKTOR key; that value is
            ' then kept.
            Try
                Artikelwerte.Add("MENGENFAKTOR", EinhFaktor)
            Catch ex As Exception

            End Try

            stw.Reset() : stw.Start()


            ''Aktuellen Artikel update or insert, wenn er schon eingelesen wurde... 
            ''update or insert into bedeutet, dass, wenn der feldwert der felder, welche im matching stehen bereits vorhanden, ein update gemacht wird, anstatt eines inserts. Anbei ist es egal, ob bei den anderen Feldern sich was verändert

            strSQL = "Update or Insert into CSIARTIKEL ("
            ' Column list and parameter list come from two enumerations of the same unchanged
            ' Hashtable, so their orders match. Left cuts each trailing comma. With keys ARTNR and
            ' KUBEZ this gives "(ARTNR,KUBEZ) values (@ARTNR,@KUBEZ) matching (artnr)". Firebird
            ' then updates the row with that artnr or inserts a new one.
            Sql_Feldname_Var = ""

            For Each sArtikelWert As DictionaryEntry In Artikelwerte
                AktFeldname = sArtikelWert.Key.ToString
                strSQL = strSQL & AktFeldname & ","
                Sql_Feldname_Var = Sql_Feldname_Var & "@" & AktFeldname & ","

            Next
            strSQL = Microsoft.VisualBasic.Left(strSQL, strSQL.Length - 1)
            Sql_Feldname_Var = Microsoft.VisualBasic.Left(Sql_Feldname_Var, Sql_Feldname_Var.Length - 1)
            strSQL = strSQL & ") values (" & Sql_Feldname_Var
            strSQL = strSQL & ") matching (artnr);"

            ' Values go in as named parameters, so quotes or line breaks in texts need no escaping
            ' here.
            FBComm = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, FB_CON_ArtikelLager)

            For Each ArtikelFeldWert As DictionaryEntry In Artikelwerte
                FBComm.Parameters.AddWithValue("@" & ArtikelFeldWert.Key.ToString, ArtikelFeldWert.Value)
            Next

            If FBExecuteQueryWithParameter(FBComm).Result = False Then
                FBComm.Dispose()
            End If
            FBComm.Dispose()

            Protokoll.WriteEntry("Daten in eigene Datenbank eintragen: " & stw.ElapsedMilliseconds.ToString & "ms", 999)
            stw.Reset() : stw.Start()

            ' Stock rows are only read when the field list refers to LAGER variables.
            If Artikelfelder_Unique.Contains("LAGER.") Then

                ''Jetzt alle Lagereinträge zum Artikelid raussuchen
                If BPLager.IsRanged Then BPLager.CancelRange()
                ' With KeyFieldCount 1, GotoKey seeks on ArtNr alone and lands on the first stock
                ' row of the article. If there is none, the article is finished and the loop moves
                ' on. The While then walks rows while ArtNr stays equal.
                BPLager.Indices("ArtNrLagNr").Select()
                BPLager.SetKey()
                BPLager.Fields("ArtNr").AsString = aktArtnr
                BPLager.KeyFieldCount = 1
                If BPLager.GotoKey = False Then GoTo Springstelle_Naechster_Artikel

                While BPLager.Eof = False And BPLager.Fields("ArtNr").Text = aktArtnr

                    ' Loads the LAGER variables of the current stock row for the expressions
                    ' below.
                    LL_GetVariables_From_BP("LAGER", "LAGER", True, einzulesendeFelder_Artikelabgleich_Artikeldaten, False, True)

                    Artikelwerte.Clear()
                    ''jetzt alle Lagerfelder dazupacken
                    For Each row_Artikel As DataRow In FBDataset.Tables("FeldzuweisungenLager").Rows
                        AktFeldzuweisung = row_Artikel("Feldzuweisung")
                        AktFeldname = row_Artikel("Feldname").ToString
                        ' ARTNR is always set to the article number directly instead of being
                        ' evaluated.
                        If AktFeldname = "ARTNR" Then
                            Artikelwerte.Add(AktFeldname, aktArtnr)
                        Else
                            Dim FeldTyp As String = row_Artikel("FeldTyp").ToString.ToUpper
                            If FeldTyp = "DOUBLE" Then
                                aktMenge = 0
                                Try
                                    aktMenge = DoubleNOTDBNull(LL.EvaluateExpression(AktFeldzuweisung, True), 0)
                                Catch ex As Exception
                                    Meldung = "Es gab einen Fehler beim Versuch die Artikelfeldzuweisung für " & AktFeldname & " zu machen. " & vbNewLine
                                    Meldung = Meldung & "Das Zielfeld ist vom Typ: DOUBLE" & vbNewLine
                                    Meldung = Meldung & "Die Zuweisung lautet: *" & AktFeldzuweisung & "*" & vbNewLine
                                    Meldung = Meldung & "Die Fehlermeldung lautet: " & ex.Message
                                    Protokoll.WriteErrorEntry(Meldung)
                                    GoTo WeitereFeldzuweisungLager
                                End Try
                                Artikelwerte.Add(AktFeldname, aktMenge)
                            Else
                                aktTextwert = ""
                                Try
                                    aktTextwert = Replacestr(StringNOTDBNull(LL.EvaluateExpression(row_Artikel("Feldzuweisung").ToString, True), ""), "¶", vbNewLine)
                                Catch ex As Exception
                                    Meldung = "Es gab einen Fehler beim Versuch die Artikelfeldzuweisung für " & AktFeldname & " zu machen. " & vbNewLine
                                    Meldung = Meldung & "Das Zielfeld ist vom Typ: STRING" & vbNewLine
                                    Meldung = Meldung & "Die Zuweisung lautet: *" & AktFeldzuweisung & "*" & vbNewLine
                                    Meldung = Meldung & "Die Fehlermeldung lautet: " & ex.Message
                                    Protokoll.WriteErrorEntry(Meldung)
                                    GoTo WeitereFeldzuweisungLager
                                End Try
                                Artikelwerte.Add(AktFeldname, aktTextwert)
                            End If

                        End If
WeitereFeldzuweisungLager:

                    Next
                    ''wurde der Artikel schon gelöscht, dann erst löschen und dann neu einlesen
                    Protokoll.WriteEntry("Lagerdaten holen: " & stw.ElapsedMilliseconds.ToString & "ms", 999)
                    stw.Reset() : stw.Start()

                    ' The first stock row of an article in this run deletes its existing local
                    ' stock rows, tracked in aktLagerIDList. Further rows of the same article are
                    ' then appended by plain inserts.
                    If aktLagerIDList.Contains(aktArtnr) = False Then
                        strSQL = "Delete from CSILAGER where artnr = '" & aktArtnr.Replace("'", "''") & "';"
                        FBExecuteSQLNonQuery(strSQL, FB_CON_ArtikelLager, "")
                        aktLagerIDList.Add(aktArtnr)
                    End If

                    ''insert into.....
                    strSQL = "insert into CSILAGER ("
                    Sql_Feldname_Var = ""
                    For Each sArtikelWert As DictionaryEntry In Artikelwerte
                        AktFeldname = sArtikelWert.Key.ToString
                        strSQL = strSQL & AktFeldname & ","
                        Sql_Feldname_Var = Sql_Feldname_Var & "@" & AktFeldname & ","

                    Next
                    strSQL = Microsoft.VisualBasic.Left(strSQL, strSQL.Length - 1)
                    Sql_Feldname_Var = Microsoft.VisualBasic.Left(Sql_Feldname_Var, Sql_Feldname_Var.Length - 1)

                    strSQL = strSQL & ") values (" & Sql_Feldname_Var & ");"
                    FBComm = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, FB_CON_ArtikelLager)

                    For Each ArtikelFeldWert As DictionaryEntry In Artikelwerte
                        FBComm.Parameters.AddWithValue("@" & ArtikelFeldWert.Key.ToString, ArtikelFeldWert.Value)
                    Next
                    If FBExecuteQueryWithParameter(FBComm).Result = False Then
                        FBComm.Dispose()
                    End If
                    FBComm.Dispose()
                    ' Next stock row; the While condition ends at the next article number or end
                    ' of table.
                    BPLager.Next()
                End While ''eof BPLager

                Protokoll.WriteEntry("Lagerdaten in eigene Datenbank eintragen: " & stw.ElapsedMilliseconds.ToString & "ms", 999)
                stw.Reset() : stw.Start()

            End If

Springstelle_Naechster_Artikel:

            Try
                ' Errors while advancing are swallowed; the Eof check of the While ends the loop.
                BPArtikel.CachedNext()
            Catch ex As Exception

            End Try

            ''Progress melden
            ''die ersten 10 Artikel einzeln, danach alle 10 Artikel und beim letzten melden
            If aktcounter < 10 Or aktcounter Mod 10 = 0 Or aktcounter = Anzahl_Artikel Then
                ' The first nine articles are reported singly, then every tenth and the last. With
                ' 95 articles: 1 to 9, 10, 20 … 90, 95. Article 37 gives CInt(3700 / 95) =
                ' CInt(38.95) = 39 percent.
                W.Art = BGWProgressArt.FORTSCHRITTSANZEIGE
                W.Counter = aktcounter
                W.Rekordanzahl = Anzahl_Artikel
                W.Meldung = "Artikeldaten werden synchronisiert."
                BGW.ReportProgress(CInt(aktcounter * 100 / Anzahl_Artikel), W)
            End If
            aktcounter += 1

            ' The counter is incremented before this check, so after the 49th article it reaches
            ' 50 and the loop ends.
            If CSILizenz.IST_DEMOVERSION And aktcounter >= 50 Then
                Meldung = "In der DEMO Version funktionieren nur 50 Datensätze."
                Protokoll.WriteEntry(Meldung, 999)
                Exit While
            End If

            ''Abbruch Check
            If BGW.CancellationPending Or Abbruch_Angefordert_Counter > 0 Then
                ' On cancel, cached reading is switched off and e.Cancel set so RunWorkerCompleted
                ' sees Cancelled. The packaging phase is then not run.
                BPArtikel.CachedOptimumReadOff()
                e.Cancel = True
                Exit Sub
            End If
        End While

        Try
            BPArtikel.CachedOptimumReadOff()
        Catch ex As Exception

        End Try

        ''als letztes noch die Gebinde holen
        BPArtikelGebinde.First()


        ' Packaging units are always read over the whole table in ID order, without a date range,
        ' also in incremental mode.
        If BPArtikelGebinde.IsRanged Then BPArtikelGebinde.CancelRange()
        BPArtikelGebinde.Indices("ID").Select()
        Anzahl_Gebinde = BPArtikelGebinde.RecordCount
        aktcounter = 1

        Try
            BPArtikelGebinde.CachedOptimumReadOn()
        Catch ex As Exception

        End Try

        While BPArtikelGebinde.Eof = False

            ' Article number, barcode and unit of the current packaging unit, read through the
            ' prepared field objects.
            aktArtnr = StringNOTDBNull(BPArtikelGebinde_ArtNr.Text, "")
            aktBarCD = StringNOTDBNull(BPArtikelGebinde_BarCD.Text, "")
            aktEinheit = StringNOTDBNull(BPArtikelGebinde_Einh.Text, "")

            ''Gibt es den Artikel dazu:
            strSQL = "Select * from CSIARTIKEL where CSIARTIKEL.ARTNR='" & aktArtnr.Replace("'", "''") & "';"
            ' The master article must exist locally. If it was rejected by the adoption expression
            ' or never written, the packaging unit is skipped.
            FBFillDataset("CSIARTIKEL", FBDataAdapter_CSIArtikel, "", strSQL, "", FB_CON_ArtikelLager, Nothing)
            If IsNothing(FBDataset.Tables("CSIARTIKEL")) Then
                Meldung = "der Stammartikel zum Gebinde: " & aktArtnr & " soll nicht übernommen werden."
                Protokoll.WriteEntry(Meldung, 999)
                GoTo Springstelle_Naechstes_Gebinde
            End If
            If FBDataset.Tables("CSIARTIKEL").Rows.Count = 0 Then
                Meldung = "der Stammartikel zum Gebinde: " & aktArtnr & " soll nicht übernommen werden."
                Protokoll.WriteEntry(Meldung, 999)
                GoTo Springstelle_Naechstes_Gebinde
            End If
            ''Artnr des Barcodes suchen - wenn der Barcode bereits an einen anderen Artikel hinterlegt ist, dann Fehlerausgabe

            strSQL = "Select ArtNR from CSIARTIKEL where CSIARTIKEL.BARCD='" & aktBarCD.Replace("'", "''") & "';"
            ' The default "FEHLER" is returned when no local row has this barcode, meaning it is
            ' free. Any other value is the article number already holding it, and the unit is
            ' logged and skipped.
            aktTextwert = FBGetOneStringValue(strSQL, "FEHLER", FB_CON_ArtikelLager)
            If aktTextwert <> "FEHLER" Then
                ''der BarCode ist schon an anderen Artikel vergeben
                Meldung = "Beim Gebinde zum Artikel: " & aktArtnr & " wurde der Barcode : " & aktBarCD & " hinterlegt, der aber bereits beim Artikel: " & aktTextwert & " hinterlegt ist. Doppelte Barcodes sind unzulässig."
                Protokoll.WriteErrorEntry(Meldung)
                GoTo Springstelle_Naechstes_Gebinde
            End If

            ''Gebinde in lokale Datenbank schreiben: insert into, dann kann er auch nur einmal pro Barcode
            strSQL = "insert into CSIARTIKEL (ARTNR,KUBEZ,BARCD,BILD1,VK0Preis,Einh,Mengenfaktor) values ("
            strSQL = strSQL & "@ARTNR,@KUBEZ,@BARCD,@BILD1,@VK0Preis,@Einh,@Mengenfaktor);"
            FBComm = New FirebirdSql.Data.FirebirdClient.FbCommand(strSQL, FB_CON_ArtikelLager)

            ' A packaging unit becomes an extra CSIARTIKEL row with the master's ARTNR and its own
            ' barcode and unit. Name, image and price are copied from the first local row of the
            ' master article.
            FBComm.Parameters.AddWithValue("@ARTNR", aktArtnr)
            FBComm.Parameters.AddWithValue("@KUBEZ", FBDataset.Tables("CSIARTIKEL").Rows(0).Item("KUBEZ"))
            FBComm.Parameters.AddWithValue("@BARCD", aktBarCD)
            FBComm.Parameters.AddWithValue("@BILD1", FBDataset.Tables("CSIARTIKEL").Rows(0).Item("BILD1"))
            FBComm.Parameters.AddWithValue("@VK0Preis", FBDataset.Tables("CSIARTIKEL").Rows(0).Item("VK0Preis"))
            FBComm.Parameters.AddWithValue("@Einh", aktEinheit)
            EinhFaktor = 1
            Try
                ' Same factor rule as for articles: an unknown unit logs and keeps 1, and zero
                ' becomes 1.
                EinhFaktor = CDbl(BPMandant_Einh_Mengenfaktor_Hash(aktEinheit))
            Catch ex As Exception
                Meldung = "Die Gebindeeinheit: " & aktEinheit & " kann nicht in den Standard-Einheiten gefunden werden. Mengenfaktor = 1"
                Protokoll.WriteErrorEntry(Meldung)
                EinhFaktor = 1
            End Try

            If EinhFaktor = 0 Then EinhFaktor = 1
            FBComm.Parameters.AddWithValue("@MENGENFAKTOR", EinhFaktor)

            If FBExecuteQueryWithParameter(FBComm).Result = False Then
                FBComm.Dispose()
            End If
            FBComm.Dispose()


Springstelle_Naechstes_Gebinde:

            ' Errors while advancing are swallowed; the Eof check ends the loop.
            Try
                BPArtikelGebinde.CachedNext()
            Catch ex As Exception

            End Try

            ''Progress melden
            W.Art = BGWProgressArt.FORTSCHRITTSANZEIGE
            ' Progress is reported for every packaging unit, unlike the article phase.
            W.Counter = aktcounter
            W.Rekordanzahl = Anzahl_Gebinde
            W.Meldung = "Artikelgebinde werden synchronisiert."
            BGW.ReportProgress(CInt(aktcounter * 100 / Anzahl_Gebinde), W)
            aktcounter += 1

            ' Same demo limit as in the article phase: the loop ends when the counter reaches 50.
            If CSILizenz.IST_DEMOVERSION And aktcounter >= 50 Then
                Meldung = "In der DEMO Version funktionieren nur 50 Datensätze."
                Protokoll.WriteEntry(Meldung, 999)
                Exit While
            End If

            ''Abbruch Check
            If BGW.CancellationPending Or Abbruch_Angefordert_Counter > 0 Then
                ' Cancel ends the worker with e.Cancel set, like in the article phase.
                BPArtikelGebinde.CachedOptimumReadOff()
                e.Cancel = True
                Exit Sub
            End If
        End While

        BPArtikelGebinde.CachedOptimumReadOff()

        ' RunWorkerCompleted treats exactly 100 as the marker of a complete run.
        e.Result = 100

    End Sub

    ''' <summary>
    ''' Progress Changed auswerten
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BGWArtikelladen_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BGWArtikelladen.ProgressChanged
        ' Runs on the UI thread. FEHLER reports are logged and shown in the label. Progress
        ' reports show "counter/total", with the counter capped at the total.
        Dim w As BGWProgress = DirectCast(e.UserState, BGWProgress)
        Select Case w.Art
            Case BGWProgressArt.FEHLER
                Protokoll.WriteErrorEntry("BGWArtikelladen:" & w.Meldung)
                LblFortschritt.Text = w.Meldung
            Case BGWProgressArt.FORTSCHRITTSANZEIGE
                If LblFortschritt.Visible = False Then
                    LblFortschritt.Visible = True
                    Me.Refresh()
                End If
                If w.Rekordanzahl > 0 Then
                    If w.Counter > w.Rekordanzahl Then w.Counter = w.Rekordanzahl
                    LblFortschritt.Text = w.Meldung & " " & w.Counter & "/" & w.Rekordanzahl
                Else
                    LblFortschritt.Text = w.Meldung
                End If

                ' A percentage above the bar's maximum is shown as maximum minus one instead of
                ' being assigned, since Value cannot exceed Maximum.
                If e.ProgressPercentage > PBarFortschritt.Maximum Then
                    PBarFortschritt.Value = PBarFortschritt.Maximum - 1
                Else
                    PBarFortschritt.Value = e.ProgressPercentage
                End If
        End Select

    End Sub

    Private Sub BGWArtikelladen_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BGWArtikelladen.RunWorkerCompleted
        ' Default text; the success branch below replaces it.
        LblFortschritt.Text = "alle Artikel wurden übertragen"

        ' An exception thrown in DoWork is logged with message, stack trace, source and inner
        ' exception and shown to the user. ABBRUCH ends the wait loop.
        If Not e.Error Is Nothing Then
            Meldung = "Ein Fehler ist beim Übertragen der Artikel aufgetreten. Bitte prüfen Sie das Protokoll und / oder mailen Sie es zur Überprüfung an Allerex."
            Meldung = Meldung & vbNewLine
            Meldung = Meldung & "Message: " & e.Error.Message & vbNewLine
            Meldung = Meldung & "Stacktrace: " & e.Error.StackTrace.ToString() & vbNewLine
            Meldung = Meldung & "Source: " & e.Error.Source & vbNewLine
            If Not IsNothing(e.Error.InnerException) Then Meldung = Meldung & "InnerException: " & e.Error.InnerException.ToString() & vbNewLine
            Protokoll.WriteErrorEntry("BGWArtikelladen_RunWorkerCompleted: " & Meldung)
            MessageBox.Show(Meldung, "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, 0, False)
            BGWUP_Artikel_Status = BGW_Status.ABBRUCH
            Exit Sub
        End If

        ''Wenn abgebrochen wird...
        If e.Cancelled Then
            ' A cancelled run is logged. ABBRUCH lets the wait loop in the click handler finish.
            Protokoll.WriteEntryProcedure("ABBRUCH", 999)
            BGWUP_Artikel_Status = BGW_Status.ABBRUCH
            Exit Sub
        End If

        ''wenn alles ohne Fehler läuft wird hier der Prozess beendet
        If CInt(e.Result) = 100 Then
            ' Success path: the label text here is what the click handler checks to keep the label
            ' visible.
            Protokoll.WriteEntryProcedure("FERTIG", 999)
            LblFortschritt.Text = "Einlesen fertig"

            ''wenn es identische Barcodes in der lokalen Tabelle gibt - als FEHLER anzeigen -
            Dim strSQL As String = "select BarCD, count(*) from CSIARTIKEL where barcd<>'' group by BarCD having count(*) > 1;"
            ' Finds non-empty barcodes that appear on more than one local row, across articles and
            ' packaging units.
            FBFillDataset("CSIARTIKEL", FBDataAdapter_CSIArtikel, "", strSQL, "", FB_CON_ArtikelLager, Nothing)

            ' FERTIG is set before the duplicate check, so the run counts as finished even when
            ' duplicates are removed afterwards.
            BGWUP_Artikel_Status = BGW_Status.FERTIG

            If FBDataset.Tables("CSIARTIKEL").Rows.Count <> 0 Then
                ''es gibt einen oder mehrere Barcodes die doppelt drin sind
                Meldung = "Es gibt Artikel, die identische Barcodes haben - das darf nicht sein." & vbNewLine
                Meldung = Meldung & "Alle Artikel mit dem Barcode wurden aus der CSIArtikeltabelle wieder gelöscht." & vbNewLine
                Meldung = Meldung & "Hier die doppelten Barcodes: (steht auch in der Zwischenablage)" & vbNewLine

                ''Wenn es Doppelte Barcodes gibt, dann werden diese aus dem ArtikelLager raus gelöscht, damit sie nicht zu Fehleinbuchungen bei der Inventur führen
                For Each R As DataRow In FBDataset.Tables("CSIARTIKEL").Rows
                    Meldung = Meldung & StringNOTDBNull(R("BarCD"), "") & vbNewLine
                    strSQL = "Delete from CSIARTIKEL where barcd='" & StringNOTDBNull(R("BarCD"), "").Replace("'", "''") & "';"
                    FBExecuteSQLNonQuery(strSQL, FB_CON_ArtikelLager, "")
                Next
                Protokoll.WriteErrorEntry(Meldung)
                My.Computer.Clipboard.SetText(Meldung)

                FrmMessagebox.LblMessage.Text = Meldung
                FrmMessagebox.Text = "Doppelte Barcodes!"
                FrmMessagebox.BackColor = Color.Red
                FrmMessagebox.ShowDialog()
            End If

        Else
            ''Protokoll schreiben
            Meldung = "Ein Fehler ist beim Übertragen der Artikel aufgetreten oder es wurden keine gültigen Artikel gefunden. Bitte prüfen Sie das Protokoll."
            ' Any other result is logged as a failed or empty run and ends the wait loop with
            ' ABBRUCH.
            Protokoll.WriteErrorEntry(Meldung)
            BGWUP_Artikel_Status = BGW_Status.ABBRUCH
        End If

    End Sub

    Private Sub FrmFillArticles_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Hides the main form buttons while this form is open; FormClosing shows them again.
        FrmHauptForm.ShowButtons(False)
    End Sub

    ''' <summary>
    ''' Abbruch der Übernahme
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdAbbruch_Click(sender As Object, e As EventArgs) Handles CmdAbbruch.Click
        ' Every click counts. The first click requests cancellation, and from the fourth click the
        ' wait loop exits regardless.
        Abbruch_Angefordert_Counter += 1
        Try
            BGWArtikelladen.CancelAsync()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CmdAlleEinlesen_Click(sender As Object, e As EventArgs) Handles cmdAlleEinlesen.Click
        ' Sets the 01.01.1900 sentinel, so the next run deletes the local tables and reads all
        ' articles.
        dtpArtikel_einlesen_ab.Value = "01.01.1900"
    End Sub


End Class
