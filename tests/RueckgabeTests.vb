''' <summary>Handing the counts back to büro+ (FrmInventur2BP), opened as the main window opens it after a büro+ login.</summary>
Public Class RueckgabeTests
    ''' <summary>
    ''' Each xUnit test runs on a new instance, so every test gets one fixed time half an hour back;
    ''' stored InvDat values and the date filter are compared against it.
    ''' </summary>
    Private ReadOnly Zeit As Date = Now.AddMinutes(-30)

    ''' <summary>A fresh data folder, signed in to büro+; counts keep the time the test gives them (the CHANGETIME trigger is off).</summary>
    Private Function Neu() As String
        Dim Ordner = Testumgebung.Neu()
        Testumgebung.BueroAnmelden()
        Assert.True(FBExecuteSQLNonQuery("ALTER TRIGGER CSIINVENTUR_TG_CHANGETIME INACTIVE"))
        Return Ordner
    End Function

    ''' <summary>A count as the counting screen stores it, made at the given time (default: half an hour ago).</summary>
    Private Sub Zaehlung(ArtNr As String, LagNr As String, Mge As Double, Optional WerZaehlt As String = "Max", Optional Am As Date = Nothing)
        Dim cmd As New FbCommand("INSERT INTO CSIINVENTUR (ARTNR, KUBEZ, LAGNR, MGE, TABLETBEZ, WERERFASST, WERZAEHLT, CHANGETIME) VALUES (@A, @K, @L, @M, 'Tablet 1', 'Erika', @W, @Z)")
        cmd.Parameters.AddWithValue("@A", ArtNr)
        cmd.Parameters.AddWithValue("@K", "(" & ArtNr & ") Artikel")
        cmd.Parameters.AddWithValue("@L", LagNr)
        cmd.Parameters.AddWithValue("@M", Mge)
        cmd.Parameters.AddWithValue("@W", WerZaehlt)
        ' For a Date, "= Nothing" means the default date, so an omitted Am falls back to Zeit.
        cmd.Parameters.AddWithValue("@Z", If(Am = Nothing, Zeit, Am))
        Assert.True(FBExecuteQueryWithParameter(cmd).Result)
    End Sub

    Private Function Hauptform() As FrmHauptForm
        Return Global.IxvoTec.My.MyProject.Forms.FrmHauptForm
    End Function

    ''' <summary>Sets the licence state (behind the check) and opens the form through the main window's button.</summary>
    Private Function Oeffnen(Optional Demo As Boolean = False) As FrmInventur2BP
        CSILizenz.IST_DEMOVERSION = Demo
        LL19.LL_Initialisieren()
        ' The previous form is closed first so that the click opens a new one, and AnzeigeFormular
        ' afterwards points to it.
        If AnzeigeFormular IsNot Nothing Then AnzeigeFormular.Close()
        Hauptform.Show()
        Hauptform.cmdInventur2BP.PerformClick()
        Dim f = DirectCast(AnzeigeFormular, FrmInventur2BP)
        ' Loading is taken as finished when the form has either raised a message (for example, no
        ' data) or set its delete-before date to more than six months back.
        Testumgebung.WartenBis(Function() Testumgebung.Meldungen.Count > 0 OrElse f.DPDatenLoeschenVor.Value < Now.AddMonths(-6))
        Return f
    End Function

    Private Sub Schliessen(f As FrmInventur2BP)
        f.CmdExit.PerformClick()
        Hauptform.Hide()
    End Sub

    ''' <summary>The stand-in's stock record for article and store (Nothing when there is none).</summary>
    Private Function Lagersatz(ArtNr As String, LagNr As String) As BpNT.AutoDataSet
        BPLager.Indices("ArtNrLagNr").Select()
        BPLager.SetKey()
        BPLager.Fields("ArtNr").AsString = ArtNr
        BPLager.Fields("LagNr").AsString = LagNr
        ' The key is the ArtNr and LagNr pair, set between SetKey and GotoKey on the ArtNrLagNr
        ' index. On a hit, BPLager itself is returned on that record, so the result holds only
        ' until BPLager is moved again.
        Return If(BPLager.GotoKey(), BPLager, Nothing)
    End Function

    <Fact>
    Public Sub UebernahmeUeberschreibtUndAddiertUndDerNaechsteLaufLiestEs()
        Neu()
        Zaehlung("1000", "1", 3)
        Zaehlung("1000", "1", 4)
        Dim f = Oeffnen()
        Assert.True(f.cmdÜbernahme.Enabled)
        f.cmdÜbernahme.PerformClick()
        Dim l = Lagersatz("1000", "1")
        ' The default overwrite mode writes the sum of all counts for article and store: 3 + 4 =
        ' 7.
        Assert.Equal(7.0, l.Fields("InvMge").Value)
        Assert.Equal(True, l.Fields("InvMgeKz").Value)
        Assert.Equal(10.0, l.Fields("InvLagMge").Value)
        ' Compared in the "s" format, which drops fractions of a second.
        Assert.Equal(Zeit.ToString("s"), CDate(l.Fields("InvDat").Value).ToString("s"))
        ' Info lists counter, recorder and device, each line ended by vbNewLine.
        Assert.Equal("Zähler:Max" & vbNewLine & "Erfasser: Erika" & vbNewLine & "Gerät: Tablet 1" & vbNewLine, l.Fields("Info").Text)

        ' In add mode the same 7 is added to the stored 7, giving 14.
        f.RadHinzufügen.PerformClick()
        f.cmdÜbernahme.PerformClick()
        Assert.Equal(14.0, Lagersatz("1000", "1").Fields("InvMge").Value)
        Assert.Contains("übertragen", f.LblFortschritt.Text)
        Schliessen(f)

        ' The next program run signs in again over the same data file.
        Testumgebung.BueroAnmelden()
        ' After signing in again, the values written by both runs are still there.
        l = Lagersatz("1000", "1")
        Assert.Equal(14.0, l.Fields("InvMge").Value)
        Assert.StartsWith("Zähler:Max", l.Fields("Info").Text)
        ' Splitting on "Zähler:" gives one piece more than there are entries, so 2 means one entry
        ' per transfer.
        Assert.Equal(2, l.Fields("Info").Text.Split({"Zähler:"}, StringSplitOptions.None).Length - 1)
        ' Store 2 has no counts, so its InvMge is left as DBNull.
        Assert.True(IsDBNull(Lagersatz("1000", "2").Fields("InvMge").Value))
    End Sub

    <Fact>
    Public Sub AbbruchBeendetDieUebernahme()
        Neu()
        ' 200 rows give the transfer enough steps for the 20 ms timer to press Abbruch while it
        ' runs.
        For i As Integer = 1 To 200
            Zaehlung("1000", "1", 1, "Zähler " & i)
        Next
        Dim f = Oeffnen()
        Dim Uhr As New Timer With {.Interval = 20}
        ' The timer's Tick runs on the UI thread, so it can only press Abbruch while the transfer
        ' lets messages through; it acts only while the button is shown.
        AddHandler Uhr.Tick, Sub() If f.CmdAbbruch.Visible Then f.CmdAbbruch.PerformClick()
        Uhr.Start()
        f.cmdÜbernahme.PerformClick()
        Uhr.Dispose()
        Assert.False(f.CmdAbbruch.Visible)
        ' At least one count but not all 200 was added, which shows the run stopped partway.
        Assert.InRange(CDbl(Lagersatz("1000", "1").Fields("InvMge").Value), 1, 199)
        Schliessen(f)
    End Sub

    <Fact>
    Public Sub UeberschreibenNimmtAlleZaehlerEinesLagersatzesZeileOhneLagersatzKommtInDieStatistik()
        Dim Ordner = Neu()
        Zaehlung("1001", "2", 5)
        Zaehlung("1002", "1", 1)
        Zaehlung("1002", "1", 2, "Moritz")
        Dim f = Oeffnen()
        f.cmdÜbernahme.PerformClick()
        ' Overwrite sums the counters of one record: Max 1 + Moritz 2 = 3.
        Assert.Equal(3.0, Lagersatz("1002", "1").Fields("InvMge").Value)
        Assert.Contains("Zähler:Moritz", Lagersatz("1002", "1").Fields("Info").Text)
        ' The statistics file is written to the Protokoll folder of the data folder, and exactly
        ' one is expected.
        Dim Datei = IO.Directory.GetFiles(IO.Path.Combine(Ordner, "Protokoll"), "Inventurstatistik*.txt").Single
        Assert.Contains("1001 in Lager: 2 mit Menge: 5", IO.File.ReadAllText(Datei))
        Assert.DoesNotContain("1002", IO.File.ReadAllText(Datei))
        Assert.Contains(Testumgebung.Meldungen, Function(m) m.Contains("Inventurstatistik"))
        Schliessen(f)
    End Sub

    <Fact>
    Public Sub RasterSummiertJeArtikelLagerUndZaehlerAbDemDatum()
        Neu()
        ' With the default start date, the count from two days ago is included. Max's rows for
        ' 1000/1 then sum to 2 + 2 + 3 = 7, alongside Moritz's 1000/1 row and the 2000/2 row,
        ' which makes 3 rows.
        Zaehlung("1000", "1", 2, Am:=Zeit.AddDays(-2))
        Zaehlung("1000", "1", 2)
        Zaehlung("1000", "1", 3)
        Zaehlung("1000", "1", 1, "Moritz")
        Zaehlung("2000", "2", 1)
        Dim f = Oeffnen()
        Assert.Equal(3, FBDataset.Tables("CSIINVENTUR").Rows.Count)
        Assert.EndsWith("insgesamt: 3 Einträge.", f.DGV_CSIInventur.HeaderText)
        Assert.Equal(7.0, FBDataset.Tables("CSIINVENTUR").Compute("SUM(MENGE)", "WERZAEHLT = 'Max' AND ARTNR = '1000'"))

        ' Changing the picker alone reloads the grid. From one day back, the older count drops out
        ' and the sum is 2 + 3 = 5.
        f.dtpAbgleichab.Value = Zeit.AddDays(-1)
        Assert.Equal(5.0, FBDataset.Tables("CSIINVENTUR").Compute("SUM(MENGE)", "WERZAEHLT = 'Max' AND ARTNR = '1000'"))

        ' Skipping 2 rows and taking 1 leaves only the third row, which is article 2000.
        f.TxtSQL_Limiter.Text = "1"
        f.txtSQL_SkipLimiter.Text = "2"
        f.CmdLimiter.PerformClick()
        Assert.Equal("2000", FBDataset.Tables("CSIINVENTUR").Rows.Cast(Of DataRow).Single()("ARTNR"))
        Assert.EndsWith("insgesamt: 1 Einträge.", f.DGV_CSIInventur.HeaderText)
        f.CmdNoLimit.PerformClick()
        Assert.Equal(3, FBDataset.Tables("CSIINVENTUR").Rows.Count)
        Assert.Empty(Testumgebung.Meldungen)

        ' A count without a store is only noticed on reload. Moving the date triggers the reload,
        ' and it raises exactly one "kein Lager" message.
        Zaehlung("3000", "", 1)
        f.dtpAbgleichab.Value = Zeit.AddDays(-4)
        Assert.Contains("kein Lager", Testumgebung.Meldungen.Single)
        Schliessen(f)
    End Sub

    <Fact>
    Public Sub LoeschenVorDatumUndAlles()
        Neu()
        Zaehlung("1000", "1", 1, Am:=Now.AddYears(-2))
        Zaehlung("1000", "1", 2)
        Dim f = Oeffnen()
        ' A date after today is refused with a message, and both counts stay.
        f.DPDatenLoeschenVor.Value = Now.AddDays(2)
        f.CmdInventurDatenlöschenVorDatum.PerformClick()
        Assert.Contains("größer als das aktuelle Tagesdatum", Testumgebung.Meldungen.Single)
        Assert.Equal(2, FBGetRecordcount("CSIINVENTUR", "", Nothing))

        ' One year back removes only the two-year-old count, leaving the amount 2.
        f.DPDatenLoeschenVor.Value = Now.AddYears(-1)
        f.CmdInventurDatenlöschenVorDatum.PerformClick()
        Assert.Equal(2.0, FBGetOneDoubleValue("SELECT SUM(MGE) FROM CSIINVENTUR"))

        ' Deleting everything first asks for confirmation, which the test environment answers.
        f.CmdInventurDatenlöschen.PerformClick()
        Assert.Contains("Sollen wirklich alle Inventurdaten gelöscht werden?", Testumgebung.Meldungen.Last)
        Assert.Equal(0, FBGetRecordcount("CSIINVENTUR", "", Nothing))
        Zaehlung("1000", "1", 1)
        Assert.Equal(2, FBGetLongVALUE("SELECT MAX(ID) FROM CSIINVENTUR"))
        Schliessen(f)
    End Sub

    <Fact>
    Public Sub GestaltenUndProtokollGebenZaehlungenUndVariablenWeiter()
        Dim Ordner = Neu()
        ' The stored WERZAEHLT value reaches the designer as a variable.
        FBSetProgrammParameter("WERZAEHLT", FBProgramParameterType.STRING, "Max", "APPPARAMETER")
        Zaehlung("1000", "1", 3)
        Dim f = Oeffnen()
        Dim Datei = IO.Path.Combine(Ordner, "Inventurprotokoll.LST")
        f.CmdGestalten.PerformClick()
        Dim Text = IO.File.ReadAllText(Datei)
        Assert.Contains("Design: INVENTURPROTOKOLL", Text)
        Assert.Contains("WerZaehlt = Max", Text)
        Assert.Contains("[Table CSIINVENTUR] (1 rows)", Text)
        f.cmdViewProtokoll.PerformClick()
        Text = IO.File.ReadAllText(Datei)
        Assert.StartsWith("List & Label stand-in - Print", Text)
        Assert.Contains("DATUM = " & Today.ToString("yyyy-MM-dd"), Text)
        ' The printed row is tab-separated: article, store and quantity.
        Assert.Contains(vbLf & "1000" & vbTab & "1" & vbTab & "3" & vbTab, Text)
        Schliessen(f)
    End Sub

    <Fact>
    Public Sub DemoSperrtUebernahmeUndAllesLoeschenOhneDatenIstNichtsZuTun()
        Neu()
        Dim f = Oeffnen()
        ' With an empty table, opening the form gives exactly one message and disables the whole
        ' transfer group.
        Assert.Contains("keine Inventurdaten", Testumgebung.Meldungen.Single)
        Assert.False(f.grpBoxÜbernahme.Enabled)
        Schliessen(f)

        Zaehlung("1000", "1", 3)
        f = Oeffnen(Demo:=True)
        ' In demo mode, transfer and delete-all are disabled but designing stays available.
        Assert.False(f.cmdÜbernahme.Enabled)
        Assert.False(f.CmdInventurDatenlöschen.Enabled)
        Assert.True(f.CmdGestalten.Enabled)
        Schliessen(f)
        ' The licence flag is shared state, so it is reset to keep later tests out of demo mode.
        CSILizenz.IST_DEMOVERSION = False
    End Sub
End Class
