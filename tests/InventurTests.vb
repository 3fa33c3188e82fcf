''' <summary>The counting screen as the main window opens it: names, stores, scans, quantities, counts.</summary>
Public Class InventurTests
    ''' <summary>The red FrmMessagebox dialogs shown (title | text), each closed at once.</summary>
    Private ReadOnly Hinweise As New List(Of String)

    ''' <summary>A fresh data folder, scanning allowed (licence state set here), the main window shown.</summary>
    Private Function Hauptfenster() As FrmHauptForm
        Testumgebung.Neu()
        CSILizenz.IST_DEMOVERSION = False
        ' Each red box is recorded as title, text and back-colour name, then closed, so tests can
        ' compare against e.g. "…|Red".
        Testumgebung.Dialoge.Add(Function(f)
                                     If Not TypeOf f Is FrmMessagebox Then Return False
                                     Hinweise.Add(f.Text & "|" & CType(f, FrmMessagebox).LblMessage.Text & "|" & f.BackColor.Name)
                                     f.Close()
                                     Return True
                                 End Function)
        Dim h = Global.IxvoTec.My.MyProject.Forms.FrmHauptForm
        h.Show()
        Return h
    End Function

    ''' <summary>Articles and stock rows in the article/stock database (opened as the program opens it).</summary>
    Private Sub Artikel(ParamArray Zeilen()() As Object)
        ' Opens FB_CON_ArtikelLager as the program does, and all rows are written through it.
        FBArtikelLagerDBOeffnen()
        For Each z In Zeilen
            ' Each row holds seven column values in INSERT order, then a comma-separated list of
            ' stores as its eighth element.
            Dim cmd As New FbCommand("INSERT INTO CSIARTIKEL (ARTNR, KUBEZ, BARCD, VK0PREIS, EINH, MENGENFAKTOR, BILD1) VALUES (@A, @K, @B, @P, @E, @F, @I)", FB_CON_ArtikelLager)
            For i = 0 To 6
                ' Parameter names come from the letters of "AKBPEFI": index 0 gives @A and index 6
                ' gives @I, matching the placeholders in column order.
                cmd.Parameters.AddWithValue("@" & "AKBPEFI"(i), z(i))
            Next
            cmd.ExecuteNonQuery()
            ' Each listed store gets a stock row with quantity 10. An empty list writes none,
            ' because empty entries are removed.
            For Each Lager As String In CStr(z(7)).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim l As New FbCommand("INSERT INTO CSILAGER (ARTNR, LAGNR, BEZ, MGE) VALUES (@A, @L, @B, @M)", FB_CON_ArtikelLager)
                l.Parameters.AddWithValue("@A", z(0))
                l.Parameters.AddWithValue("@L", Lager)
                l.Parameters.AddWithValue("@B", "Lager " & Lager)
                l.Parameters.AddWithValue("@M", 10)
                l.ExecuteNonQuery()
            Next
        Next
    End Sub

    ''' <summary>Fills the three names and clicks "Inventur"; returns the counting form held in AnzeigeFormular.</summary>
    Private Function Oeffnen(h As FrmHauptForm) As FrmInventur
        ' All three names are filled, because an empty one keeps the counting screen from opening.
        h.txtWerZaehlt.Text = "Zähler"
        h.TxtWerErfasst.Text = "Erfasser"
        h.TxtTabletBez.Text = "Tablet 1"
        h.cmdInventur.PerformClick()
        Dim f = CType(AnzeigeFormular, FrmInventur)
        ' Waits until the counting form has loaded its stores and grid.
        Testumgebung.Warten(300)
        Return f
    End Function

    ''' <summary>A key released in the barcode field, through the form's key preview as a real key.</summary>
    Private Sub Taste(f As FrmInventur, k As Keys)
        ' &H101 is a key-up message. ProcessKeyMessage is protected and is invoked by reflection,
        ' so the form's key preview sees it as a real key.
        Dim m = Message.Create(f.TxtBarCd.Handle, &H101, New IntPtr(CInt(k)), IntPtr.Zero)
        Dim args As Object() = {m}
        GetType(Control).GetMethod("ProcessKeyMessage", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.TxtBarCd, args)
    End Sub

    ''' <summary>A scan: the first character starts a new input, the whole code is followed by Enter.</summary>
    Private Sub Scannen(f As FrmInventur, Code As String)
        ' Releasing a key with only the first character present starts a new input. Enter after
        ' the full code ends the scan.
        f.TxtBarCd.Text = Code.Substring(0, 1)
        Taste(f, Keys.D1)
        f.TxtBarCd.Text = Code
        Taste(f, Keys.Enter)
        Testumgebung.Warten(100)
    End Sub

    Private Sub Schliessen(f As FrmInventur)
        f.CmdExit.PerformClick()
        Testumgebung.Warten(100)
    End Sub

    Private Sub Einstellung(Name As String, Wert As Object)
        ' Boolean values are stored as BOOLEAN and every other value as STRING.
        FBSetProgrammParameter(Name, If(TypeOf Wert Is Boolean, FBProgramParameterType.BOOLEAN, FBProgramParameterType.STRING), Wert, "APPPARAMETER")
    End Sub

    Private Function Zaehlungen() As DataTable
        Dim t As New DataTable
        ' Ordered by ID, so the oldest count comes first, the reverse of the form's grid.
        Using a As New FbDataAdapter("SELECT ARTNR, KUBEZ, LAGNR, MGE, TABLETBEZ, WERERFASST, WERZAEHLT, CHANGETIME FROM CSIINVENTUR ORDER BY ID", FBConnection)
            a.Fill(t)
        End Using
        Return t
    End Function

    ''' <summary>1000 in store 1 (factor 12, picture where the loader puts it), 2000 in stores 1 and 2, 3000 (GS1 code) in store 2.</summary>
    Private Sub DreiArtikel()
        ' The picture lies in BILDER under CommonAppDataFolder, named after the article number.
        Dim Bild As String = IxvoTec.CommonAppDataFolder & "\BILDER\1000.png"
        IO.Directory.CreateDirectory(IxvoTec.CommonAppDataFolder & "\BILDER")
        ' A 4×4 PNG is written so the picture box's image size can be checked.
        Using b As New Drawing.Bitmap(4, 4), Datei = IO.File.Create(Bild)
            b.Save(Datei, Drawing.Imaging.ImageFormat.Png)
        End Using
        ' Quantity factors: 1000 counts 12 per unit, 2000 has factor 0, and 3000 counts 1.
        Artikel(New Object() {"1000", "Schraube", "4001", 2.5, "Stk", 12.0, Bild, "1"},
                New Object() {"2000", "Mutter", "4002", 1.0, "Stk", 0.0, "", "1,2"},
                New Object() {"3000", "Scheibe", "38720602306678", 0.5, "Pck", 1.0, "", "2"})
    End Sub

    Private Function Zelle(f As FrmInventur, Zeile As Integer, Spalte As Integer) As String
        Return f.DGV_CSIINVENTUR.Rows(Zeile).Cells(Spalte).Text
    End Function

    <Fact>
    Public Sub NamenPflichtOhneArtikelAllesGesperrt()
        Dim h = Hauptfenster()
        h.txtWerZaehlt.Text = ""
        h.cmdInventur.PerformClick()
        ' The message names the counter field, matched without regard to case. Focus returns to
        ' the empty field and no counting form opens.
        Assert.Contains("Zählt", Testumgebung.Meldungen.Single, StringComparison.OrdinalIgnoreCase)
        Assert.Same(h.txtWerZaehlt, h.ActiveControl)
        Assert.False(FormIsLoaded("frmInventur"))

        Dim f = Oeffnen(h)
        ' With no articles, one red box appears, and scanning, store choice and manual entry stay
        ' disabled.
        Assert.Contains("Keine Daten", Hinweise.Single)
        Assert.False(f.TxtBarCd.Enabled)
        Assert.False(f.LBoxLager.Enabled)
        Assert.False(f.CmdManuell.Enabled)
        Schliessen(f)
    End Sub

    <Fact>
    Public Sub ScanZeigtArtikelMengeUndZaehlungLandetNeuesteZuerst()
        Dim h = Hauptfenster()
        DreiArtikel()
        ' Points the OK sound at the file bundled in the Audio folder beside the program.
        Einstellung("KLANG_OK", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Audio\Windows-Ping.wav"))
        Dim f = Oeffnen(h)
        ' Automatic detection comes first, followed by each store from CSILAGER as "number -
        ' name".
        Assert.Equal({"AUTOMATISCH ERKENNEN", "1 - Lager 1", "2 - Lager 2"}, f.LBoxLager.Items.Cast(Of String).ToArray)
        Assert.Equal("AUTOMATIK", f.LblAutomatiklager.Text)

        Scannen(f, "4001")
        Assert.Equal("(1000) Schraube", f.LblErkannterArtikel.Text)
        Assert.Equal(Format(2.5, "0.00") & " / Stk", f.LblPreis_und_Einheit.Text)
        Assert.Equal(New Drawing.Size(4, 4), f.PicBox.Image.Size)
        Assert.Equal("1", f.txtLagNr.Text)
        ' A scan starts at quantity 1.
        Assert.Equal("1", f.TxtMge.Text)
        f.CmdMgePlus.PerformClick()
        Taste(f, Keys.Add)
        Taste(f, Keys.Add)
        Taste(f, Keys.Subtract)
        ' Button and + key add and the − key subtracts, 1+1+1+1−1 = 3. The barcode text is
        ' unchanged, so + and − are not typed into it.
        Assert.Equal("3", f.TxtMge.Text)
        Assert.Equal("4001", f.TxtBarCd.Text)
        ' The count is held in the form and written only by the next scan or by closing.
        Assert.Equal(0, Zaehlungen.Rows.Count)

        ' The next scan writes the held count (3 x factor 12); the same article again shows the figures.
        Scannen(f, "38720602306678")
        Scannen(f, "4001")
        ' The grid shows the newest count first, with the article number in column 1.
        Assert.Equal("3000", Zelle(f, 0, 1))
        Assert.Equal("1000", Zelle(f, 1, 1))
        ' 3 × factor 12 = 36 counted in store 1 and across all stores. The stock figures are the
        ' 10 from CSILAGER.
        Assert.Equal("36", f.LblGescanntLager.Text)
        Assert.Equal("36", f.lblGescanntAlleLager.Text)
        Assert.Equal("10", f.LblBPdiesesLagerMge.Text)
        Assert.Equal("10", f.lblBPalleLagerMge.Text)
        Schliessen(f)

        Dim t = Zaehlungen()
        Assert.Equal(3, t.Rows.Count)
        ' The first row is the 1000 count from store 1 with 36. Its KUBEZ is stored as the shown
        ' label text, along with the three names.
        Assert.Equal({"1000", "(1000) Schraube", "1", "36", "Tablet 1", "Erfasser", "Zähler"}, Enumerable.Range(0, 7).Select(Function(i) Convert.ToString(t.Rows(0)(i))).ToArray)
        ' The third row is the second 1000 scan, written on close: 1 × 12 = 12.
        Assert.Equal(12.0, t.Rows(2)("MGE"))
        Assert.True(CDate(t.Rows(2)("CHANGETIME")) > Now.AddMinutes(-5))
        ' The OK sound is the bundled file beside the program.
        Assert.DoesNotContain("Klangdatei für 'OK'", IO.File.ReadAllText(IO.Path.Combine(IxvoTec.CommonAppDataFolder, "Protokoll", "test.txt")))
    End Sub

    ''' <summary>Klangprobe.Main in a process of its own: Enter on a red box with a missing KLANG_FEHLER.</summary>
    <Fact>
    Public Sub EnterImRotenHinweisMitFehlendemFehlerklangBeendetDasProgrammNicht()
        ' Starts the test executable itself in a separate process. Exit code 0 within 60 seconds
        ' shows the program kept running.
        Dim p = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IxvoTec.Tests.exe") & """") With {.UseShellExecute = False})
        Assert.True(p.WaitForExit(60000))
        Assert.Equal(0, p.ExitCode)
    End Sub

    <Fact>
    Public Sub UnbekannterCodeRotArtNrNachEinstellungUndGS1()
        Dim h = Hauptfenster()
        DreiArtikel()
        ' BarcdASArtNR lets a code also match an article number, so "1000" finds Schraube although
        ' its barcode is 4001.
        Einstellung("BarcdASArtNR", True)
        Dim f = Oeffnen(h)
        Scannen(f, "9999")
        ' An unknown code shows one red box and disables counting, so nothing is written for it.
        Assert.Equal("WARNUNG - Artikel nicht gefunden!|Der Artikel mit dem Barcode: 9999 kann nicht gefunden werden - den Barcode gibt es nicht!|Red", Hinweise.Single)
        Assert.Equal("<ARTIKEL NICHT GEFUNDEN - ER WIRD NICHT ERFASST!>", f.LblErkannterArtikel.Text)
        Assert.False(f.CmdMgePlus.Enabled)
        Scannen(f, "1000")
        Assert.Equal("(1000) Schraube", f.LblErkannterArtikel.Text)
        ' A GS1 code split by spaces. The GTIN after AI 01 finds 3000, and its only store, 2, is
        ' chosen.
        Scannen(f, "01 38720602306678 10 ABC")
        Assert.Equal("(3000) Scheibe", f.LblErkannterArtikel.Text)
        Assert.Equal("2", f.txtLagNr.Text)
        Schliessen(f)
        ' Only 1000 and 3000 are written. The unknown code leaves no row.
        Assert.Equal(2, Zaehlungen.Rows.Count)
    End Sub

    <Fact>
    Public Sub MehrereLagerWartenAufWahlFestesLagerPrueft()
        Dim h = Hauptfenster()
        DreiArtikel()
        Dim f = Oeffnen(h)
        ' Article 2000 is stocked in two stores, so the list narrows to them, shows AUSWAHL, and
        ' scanning waits for a choice.
        Scannen(f, "4002")
        Assert.Equal({"1 - Lager 1", "2 - Lager 2"}, f.LBoxLager.Items.Cast(Of String).ToArray)
        Assert.Equal("AUSWAHL", f.LblAutomatiklager.Text)
        Assert.False(f.TxtBarCd.Enabled)
        Assert.StartsWith("Mehrere Lager...", Hinweise.Single)
        ' Index 1 of the narrowed list is store 2, which re-enables the barcode field.
        f.LBoxLager.SelectedIndex = 1
        Assert.Equal("2", f.txtLagNr.Text)
        Assert.True(f.TxtBarCd.Enabled)

        ' A fixed store: an article only elsewhere is refused, one also in this store is held for it.
        Scannen(f, "4001")
        ' The full list is back, and index 2 is "2 - Lager 2" because automatic detection is at
        ' index 0. Store 2 becomes fixed.
        f.LBoxLager.SelectedIndex = 2
        Assert.Equal("2", f.LblAutomatiklager.Text)
        ' Article 1000 has stock only in store 1, so in fixed store 2 it is refused with a red box
        ' and not counted.
        Scannen(f, "4001")
        Assert.StartsWith("FALSCHES LAGER", Hinweise.Last)
        Scannen(f, "4002")
        Assert.Equal("2", f.txtLagNr.Text)
        Schliessen(f)
        Dim t = Zaehlungen()
        ' Rows in writing order: 2000 from the choice, 1000 from the automatic scan, and 2000 held
        ' in the fixed store until close.
        Assert.Equal({"2000|2", "1000|1", "2000|2"}, t.Rows.Cast(Of DataRow).Select(Function(r) r("ARTNR") & "|" & r("LAGNR")).ToArray)
    End Sub

    <Fact>
    Public Sub NummernblockSchreibtInsZaehlformular()
        Dim h = Hauptfenster()
        DreiArtikel()
        Dim f = Oeffnen(h)
        ' Types 0, 2, comma and 5 on the pad, then sends Enter through the protected
        ' ProcessCmdKey. The count field then shows 2,5.
        Testumgebung.Dialoge.Add(Function(d)
                                     If Not TypeOf d Is FrmNummernblock Then Return False
                                     Dim n = CType(d, FrmNummernblock)
                                     n.Cmd0.PerformClick()
                                     n.Cmd2.PerformClick()
                                     n.CmdKomma.PerformClick()
                                     n.Cmd5.PerformClick()
                                     Dim args As Object() = {New Message, Keys.Enter}
                                     GetType(FrmNummernblock).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(n, args)
                                     Return True
                                 End Function)
        Scannen(f, "4001")
        f.CmdManuell.PerformClick()
        ' The pad closed on the Enter key; its release then reaches the barcode field.
        Taste(f, Keys.Enter)
        Assert.Equal("2,5", f.TxtMge.Text)
        Schliessen(f)
        ' 2.5 × factor 12 = 30.
        Assert.Equal(30.0, Zaehlungen.Rows(0)("MGE"))
    End Sub

    <Fact>
    Public Sub VerpackungseinheitZaehltMitIhremMengenfaktor()
        Dim h = Hauptfenster()
        ' A Karton as the loader writes it: the master's ARTNR, its own barcode and factor, no stock row.
        Artikel(New Object() {"1000", "Schraube", "4001", 2.5, "Stk", 1.0, "", "1"},
                New Object() {"1000", "Schraube", "4009", 2.5, "Karton", 100.0, "", ""})
        Dim f = Oeffnen(h)
        Scannen(f, "4009")
        f.CmdMgePlus.PerformClick()
        Scannen(f, "4001")
        f.CmdMgePlus.PerformClick()
        Schliessen(f)
        ' Two cartons count 2 × 100 = 200, and two pieces count 2 × 1 = 2.
        Assert.Equal({200.0, 2.0}, Zaehlungen.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r("MGE"))).ToArray)
    End Sub

    <Fact>
    Public Sub BereitsGescanntIgnorierenFragenUndZeileLoeschen()
        Dim h = Hauptfenster()
        DreiArtikel()
        ' With "ignorieren", a second scan of the same article shows a red box, clears the field,
        ' and writes no second count.
        Einstellung("bereitsgescannt", "ignorieren")
        Dim f = Oeffnen(h)
        Scannen(f, "4001")
        Scannen(f, "4001")
        Assert.StartsWith("BEREITS ERFASST", Hinweise.Single)
        Assert.Equal("", f.TxtBarCd.Text)
        Schliessen(f)
        ' The first session wrote only the first scan's count.
        Assert.Equal(1, Zaehlungen.Rows.Count)

        Einstellung("bereitsgescannt", "fragen")
        f = Oeffnen(h)
        ' Testumgebung.Antwort answers the question box. No discards the scan and clears the
        ' field.
        Testumgebung.Antwort = DialogResult.No
        Scannen(f, "4001")
        Assert.Contains("neue Daten dennoch hinzufügen?", Testumgebung.Meldungen.Last)
        Assert.Equal("", f.TxtBarCd.Text)
        Testumgebung.Antwort = DialogResult.Yes
        ' After Yes, the count is held, and the 3000 scan writes it. That makes two rows, with
        ' 3000 still held.
        Scannen(f, "4001")
        Scannen(f, "38720602306678")
        Assert.Equal(2, Zaehlungen.Rows.Count)

        ' The selected row (the older count of 1000) is deleted after the question.
        Dim Gitter = f.DGV_CSIINVENTUR.Controls.OfType(Of DataGridView).Single
        Gitter.CurrentCell = Gitter.Rows(1).Cells(0)
        f.CmdLoeschen.PerformClick()
        Assert.StartsWith("Sicher, dass", Testumgebung.Meldungen.Last)
        ' The answered question deletes the row from both the table and the grid.
        Assert.Equal(1, Zaehlungen.Rows.Count)
        Assert.Equal(1, f.DGV_CSIINVENTUR.Rows.Count)
        Schliessen(f)
    End Sub

    <Fact>
    Public Sub ScannerPraefixUndSuffixWerdenEntfernt()
        Dim h = Hauptfenster()
        DreiArtikel()
        Einstellung("BARCODEPRÄFIX", "<")
        Einstellung("BARCODESUFFIX", ">")
        Dim f = Oeffnen(h)
        f.TxtBarCd.Text = "<"
        ' Releasing a key with only the prefix present starts a new input.
        Taste(f, Keys.OemBackslash)
        f.TxtBarCd.Text = "<4001>"
        Taste(f, Keys.Enter)
        ' Prefix and suffix are removed before the lookup.
        Assert.Equal("4001", f.TxtBarCd.Text)
        Assert.Equal("(1000) Schraube", f.LblErkannterArtikel.Text)
        ' After the scan the + key counts again instead of starting a new input.
        Taste(f, Keys.Add)
        ' The quantity rises to 2 and is saved as 2 × 12 = 24.
        Assert.Equal("2", f.TxtMge.Text)
        Schliessen(f)
        Assert.Equal(24.0, Zaehlungen.Rows(0)("MGE"))
        ' A prefix without a suffix (as an earlier version saved it): Enter still ends the scan.
        Einstellung("BARCODESUFFIX", "")
        f = Oeffnen(h)
        f.TxtBarCd.Text = "<"
        Taste(f, Keys.OemBackslash)
        f.TxtBarCd.Text = "<4001"
        ' With no suffix set, Enter alone ends the scan and only the prefix is removed.
        Taste(f, Keys.Enter)
        Assert.Equal("4001", f.TxtBarCd.Text)
        Schliessen(f)
    End Sub
End Class
