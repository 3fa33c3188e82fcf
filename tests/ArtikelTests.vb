''' <summary>Loading the büro+ articles (FrmFillArticles) and the two table views, as the main window opens them.</summary>
Public Class ArtikelTests

    ''' <summary>The program's default instances (My.Forms), as its own code reaches them.</summary>
    Private ReadOnly Property Formulare As Global.IxvoTec.My.MyProject.MyForms
        Get
            ' Returns the same default-instance collection the program's own code uses. So
            ' FrmHauptForm here is the window whose buttons the program reacts to. Once that
            ' instance is disposed, the next access creates a fresh one.
            Return Global.IxvoTec.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Signs in to büro+ (the stand-in's data changed by Aendern first), sets the licence state (behind the check)
    ''' and opens the load form through the main window's button.</summary>
    Private Function LadeformularOeffnen(Optional Aendern As Func(Of String, String) = Nothing) As FrmFillArticles
        Dim Daten As String = IO.Path.Combine(Testumgebung.Neu(), "buero.xml")
        If Aendern IsNot Nothing Then IO.File.WriteAllText(Daten, Aendern(IO.File.ReadAllText(Daten)))
        Testumgebung.BueroAnmelden()
        CSILizenz.IST_DEMOVERSION = False
        Formulare.FrmHauptForm.Show()
        Testumgebung.Warten(200)
        ' The click opens the load form, and the program records it in AnzeigeFormular. DirectCast
        ' throws if another form was shown instead.
        Formulare.FrmHauptForm.cmdFillLocalArticles.PerformClick()
        Dim f = DirectCast(AnzeigeFormular, FrmFillArticles)
        Testumgebung.Warten(200)
        Return f
    End Function

    ''' <summary>
    ''' Reads with the program's article/stock connection. As a DbDataAdapter, Fill opens a closed
    ''' connection itself and closes it again afterwards.
    ''' </summary>
    Private Function Zeilen(sql As String) As DataTable
        Dim t As New DataTable
        Using a As New FbDataAdapter(sql, FB_CON_ArtikelLager)
            a.Fill(t)
        End Using
        Return t
    End Function

    ''' <summary>
    ''' Disposing the main window makes the next test's Formulare.FrmHauptForm a new instance, so no
    ''' state carries over between tests.
    ''' </summary>
    Private Sub Schliessen(f As Form)
        f.Close()
        Formulare.FrmHauptForm.Dispose()
    End Sub

    <Fact>
    Public Sub AlleArtikelMitGebindenUndLagernLaden()
        ' A blank 560×420 PNG, base64-encoded and injected as article 1001's Bild attribute. The
        ' assertion on its stored file expects 280×210, half of each side, with the 4:3 ratio
        ' kept.
        Dim Bild As String
        Using b As New Drawing.Bitmap(560, 420), m As New IO.MemoryStream
            b.Save(m, Drawing.Imaging.ImageFormat.Png)
            Bild = Convert.ToBase64String(m.ToArray)
        End Using
        ' The trailing space in the search text matches article 1001 exactly, so a longer number
        ' that starts with 1001 is not changed.
        Dim f = LadeformularOeffnen(Function(x) x.Replace("ArtNr=""1001"" ", "ArtNr=""1001"" Bild=""" & Bild & """ "))
        Assert.Equal("büro+ Anzahl Artikel: 12 Anzahl Gebinde: 7", f.lblbPArtikelTabelle.Text)
        Assert.True(f.cmdArtikelundGebindeÜbernehmen.Enabled)
        ' Two leftover rows (ARTNR 9 and 8, BARCD 'alt'), built from Firebird's one-row
        ' RDB$DATABASE table. The later count of 19 (12 articles + 7 packs) shows that a full load
        ' empties the table. If these rows were kept, the count would be 21.
        FBExecuteSQLNonQuery("INSERT INTO CSIARTIKEL (ARTNR, BARCD) SELECT ARTNR, 'alt' FROM (SELECT '9' AS ARTNR FROM RDB$DATABASE UNION SELECT '8' FROM RDB$DATABASE)", FB_CON_ArtikelLager, "")
        ' The exit button while the worker writes: the form stays open and the load goes on.
        Dim Beenden As Boolean = True
        AddHandler f.BGWArtikelladen.ProgressChanged, Sub(o, e)
                                                           If Beenden Then f.CmdExit.PerformClick()
                                                           Beenden = False
                                                       End Sub
        ' The assertions right after these clicks rely on the transfer click returning only once
        ' the worker has finished.
        f.cmdAlleEinlesen.PerformClick()
        f.cmdArtikelundGebindeÜbernehmen.PerformClick()
        Assert.False(f.IsDisposed)
        Assert.Equal("Einlesen fertig", f.LblFortschritt.Text)
        Assert.Equal("lokale Tabelle Anzahl Artikel (inkl. Gebinde): 19", f.LblLokaleTabelle.Text)

        ' The ordering puts each article's base unit (MENGENFAKTOR 1) first, then its packs by
        ' factor.
        Dim a = Zeilen("select ARTNR, KUBEZ, BARCD, EINH, MENGENFAKTOR, BILD1, VK0PREIS, ID from CSIARTIKEL order by ARTNR, MENGENFAKTOR, BARCD")
        Assert.Equal(19, a.Rows.Count)
        Assert.Equal(2, a.Rows.Cast(Of DataRow).Min(Function(x) CInt(x("ID")))) ' emptied, generator back at 1
        ' Article 1000 yields one row per unit: Stk ×1, Karton ×100 and Palette ×2400, each with
        ' its own barcode. Every row repeats the article's KUBEZ and VK0PREIS.
        Dim r = a.Select("ARTNR='1000'")
        Assert.Equal({"Stk:1:4006381333931", "Karton:100:1006381333932", "Palette:2400:14006381333999"},
                     r.Select(Function(x) x("EINH") & ":" & x("MENGENFAKTOR") & ":" & x("BARCD")).ToArray)
        Assert.True(r.All(Function(x) CStr(x("KUBEZ")) = "Schraube M6x20" AndAlso CDbl(x("VK0PREIS")) = 0.12))
        ' BILD1 holds a file path, not image data. An article without a picture (1002) keeps NULL
        ' there.
        Assert.True(IO.File.Exists(CStr(r(0)("BILD1"))))
        Assert.Equal("Pak", a.Select("ARTNR='2000' and MENGENFAKTOR=1")(0)("EINH"))
        Using b = Drawing.Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(CStr(a.Select("ARTNR='1001'")(0)("BILD1")))))
            Assert.Equal(New Drawing.Size(280, 210), b.Size)
        End Using
        Assert.True(IsDBNull(a.Select("ARTNR='1002'")(0)("BILD1")))

        Dim l = Zeilen("select ARTNR, LAGNR, BEZ, MGE from CSILAGER order by ARTNR, LAGNR")
        Assert.Equal(16, l.Rows.Count)
        ' Rows are ordered by ARTNR, LAGNR, so index 1 is article 1000's second store, store 2
        ' with quantity 15.
        Assert.Equal("1000:2:Außenlager:15", l.Rows(1)("ARTNR") & ":" & l.Rows(1)("LAGNR") & ":" & l.Rows(1)("BEZ") & ":" & l.Rows(1)("MGE"))
        Schliessen(f)
    End Sub

    <Fact>
    Public Sub NurSeitDatumGeaenderteArtikelLaden()
        Dim f = LadeformularOeffnen()
        Assert.True(f.dtpArtikel_einlesen_ab.Enabled)
        ' Old rows for 1000 and 3000 that the date-limited load must deal with. Here
        ' cmdAlleEinlesen is not clicked, so only the date mode applies.
        FBExecuteSQLNonQuery("INSERT INTO CSIARTIKEL (ARTNR, BARCD, MENGENFAKTOR) SELECT ARTNR, 'alt', 1 FROM (SELECT '1000' AS ARTNR FROM RDB$DATABASE UNION SELECT '3000' FROM RDB$DATABASE)", FB_CON_ArtikelLager, "")
        f.dtpArtikel_einlesen_ab.Value = New Date(2026, 10, 1)
        f.cmdArtikelundGebindeÜbernehmen.PerformClick()
        Assert.Equal("Einlesen fertig", f.LblFortschritt.Text)
        ' The table is not emptied in this mode. Article 1000 keeps its old 'alt' base row and
        ' gains its two pack rows. Article 3000's base row now carries its büro+ barcode, and 2002
        ' is added. No other büro+ article appears.
        Assert.Equal({"1000:alt:1", "1000:1006381333932:100", "1000:14006381333999:2400", "2002:4012345000035:1", "2002:1012345000036:100", "3000:4098765000019:1"},
                     Zeilen("select ARTNR, BARCD, MENGENFAKTOR from CSIARTIKEL order by ARTNR, MENGENFAKTOR").Rows.Cast(Of DataRow).Select(Function(x) x(0) & ":" & x(1) & ":" & x(2)).ToArray)
        Assert.Equal(3, Zeilen("select * from CSILAGER").Rows.Count)
        Schliessen(f)
    End Sub

    ''' <summary>Opens a table view with the main window's button (a modal dialog); Aktion runs once its grid is filled, then the form is closed with its button.</summary>
    Private Sub TabelleZeigen(Knopf As Button, Aktion As Action(Of Form, DataGridView))
        ' Erledigt makes the action run only once. Gesehen counts how often the dialog hook has
        ' been called with a table form.
        Dim Erledigt As Boolean = False, Gesehen As Integer = 0
        Testumgebung.Dialoge.Add(Function(f)
                                     If Erledigt OrElse Not (TypeOf f Is FrmArtikeltabelle OrElse TypeOf f Is FrmLagertabelle) Then Return False
                                     ' Single throws unless the form holds exactly one LightGrid,
                                     ' and that grid exactly one DataGridView child.
                                     Dim Grid = f.Controls.OfType(Of PureComponents.EntrySet.Lists.LightGrid).Single
                                     Dim dgv = Grid.Controls.OfType(Of DataGridView).Single
                                     Gesehen += 1
                                     ' The hook skips the first four calls and any call with an
                                     ' empty grid, so Aktion sees a filled grid.
                                     If Gesehen < 5 OrElse dgv.Rows.Count = 0 Then Return False
                                     Erledigt = True
                                     Try
                                         Aktion(f, dgv)
                                     Finally
                                         ' Clicking exit in Finally closes the modal form even
                                         ' when an assertion in Aktion fails. Otherwise the
                                         ' blocking Knopf.PerformClick below would never return.
                                         DirectCast(f.Controls.Find("CmdExit", True).Single, Button).PerformClick()
                                     End Try
                                     Return True
                                 End Function)
        Knopf.PerformClick()
        ' Removes this hook so later dialogs, including the next TabelleZeigen call, don't meet a
        ' spent handler.
        Testumgebung.Dialoge.Clear()
    End Sub

    ''' <summary>A fresh data folder, without a büro+ login; the article/stock database gets the given rows.</summary>
    Private Sub TabellenVorbereiten(Sql As String)
        Testumgebung.Neu()
        ' The rows are written through the program's own open/close helpers. The database is
        ' closed again before the main window opens.
        FBArtikelLagerDBOeffnen()
        FBExecuteSQLNonQuery(Sql, FB_CON_ArtikelLager, "")
        FBArtikelLagerDBSchliessen()
        Formulare.FrmHauptForm.Show()
        Testumgebung.Warten(200)
    End Sub

    ''' <summary>
    ''' Visible column headers in display order, comma-joined. Comparing this string before and
    ''' after reopening shows whether the column order was saved.
    ''' </summary>
    Private Shared Function Reihenfolge(dgv As DataGridView) As String
        Return String.Join(",", dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.HeaderText))
    End Function

    <Fact>
    Public Sub ArtikeltabelleZeigtBegrenztUndStelltLayoutWiederHer()
        ' A Firebird EXECUTE BLOCK inserts 1005 rows, i from 0 to 1004, with ARTNR and BARCD both
        ' i. That is 5 more than the 1000 rows the first view shows.
        TabellenVorbereiten("EXECUTE BLOCK AS DECLARE i INTEGER = 0; BEGIN WHILE (i < 1005) DO BEGIN INSERT INTO CSIARTIKEL (ARTNR, BARCD, EINH) VALUES (:i, :i, 'Stk'); i = i + 1; END END")
        Dim Reihen As New List(Of Integer), Status As New List(Of String), Datum As String = "", Taste As New List(Of Boolean)
        Dim Vorher As String = "", Nachher As String = "", Groesse As Drawing.Rectangle, Breite As Integer
        TabelleZeigen(Formulare.FrmHauptForm.cmdViewLocalArticles,
                      Sub(f, dgv)
                          Dim t = DirectCast(f, FrmArtikeltabelle)
                          Reihen.Add(dgv.Rows.Count) : Status.Add(t.DGVCSIArtikel.StatusRowText)
                          ' Calls the private key handler through reflection, once with '5' and
                          ' once with 'a'. The expected Handled flags {False, True} mean the digit
                          ' passes and the letter is swallowed. If the method is renamed,
                          ' GetMethod returns Nothing and Invoke throws.
                          For Each z In "5a"
                              Dim k As New KeyPressEventArgs(z)
                              t.GetType.GetMethod("TxtSQL_Limiter_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t, {t.TxtSQL_Limiter, k})
                              Taste.Add(k.Handled)
                          Next
                          t.CmdNoLimit.PerformClick()
                          Reihen.Add(dgv.Rows.Count) : Status.Add(t.DGVCSIArtikel.StatusRowText)
                          ' A query of the user's own with "first 3" is expected to give exactly 3
                          ' rows.
                          t.txtSQLQuery.Text = "Select first 3 * from CSIARTIKEL where EINH = 'Stk';"
                          t.Cmdausführen.PerformClick()
                          Reihen.Add(dgv.Rows.Count)
                          ' FormattedValue is checked against dd.MM.yyyy HH:mm:ss by the regex at
                          ' the end.
                          Datum = CStr(dgv.Rows(0).Cells("CHANGETIME").FormattedValue)
                          f.SetBounds(20, 30, 700, 500)
                          dgv.Columns("ARTNR").Width = 222
                          ' Sorting with key −1 puts KUBEZ first and keeps the rest in their
                          ' display order. Moving each column to the end in that order then leaves
                          ' KUBEZ,A,B for columns A,B,KUBEZ.
                          Dim Neu = dgv.Columns.Cast(Of DataGridViewColumn).OrderBy(Function(c) If(c.Name = "KUBEZ", -1, c.DisplayIndex)).ToList
                          For Each c In Neu ' each to the end in turn, as the layout loader does (Mono takes Count)
                              c.DisplayIndex = dgv.Columns.Count
                          Next
                          Vorher = Reihenfolge(dgv)
                      End Sub)
        ' The second opening reads the restored bounds, width and order. Its row count returns to
        ' 1000, so the no-limit choice is not kept.
        TabelleZeigen(Formulare.FrmHauptForm.cmdViewLocalArticles,
                      Sub(f, dgv)
                          Groesse = f.Bounds
                          Reihen.Add(dgv.Rows.Count)
                          Breite = dgv.Columns("ARTNR").Width
                          Nachher = Reihenfolge(dgv)
                      End Sub)
        Formulare.FrmHauptForm.Dispose()
        Assert.Equal({1000, 1005, 3, 1000}, Reihen)
        Assert.Equal({"Anzahl: 1000 / 1005", "Anzahl: 1005 / 1005"}, Status)
        Assert.Equal({False, True}, Taste)
        Assert.Matches("^\d\d\.\d\d\.\d{4} \d\d:\d\d:\d\d", Datum)
        Assert.Equal(New Drawing.Rectangle(20, 30, 700, 500), Groesse)
        Assert.Equal(222, Breite)
        Assert.StartsWith("KUBEZ,", Vorher)
        Assert.Equal(Vorher, Nachher)
    End Sub

    <Fact>
    Public Sub LagertabelleZeigtZeilenUndStelltLayoutWiederHer()
        ' Three stock rows, of which only one has LAGNR '2'. That gives the expected counts {3, 1,
        ' 3} for first view, filtered query and reopened view.
        TabellenVorbereiten("EXECUTE BLOCK AS BEGIN INSERT INTO CSILAGER (ARTNR, LAGNR, BEZ, MGE) VALUES ('1000', '1', 'Hauptlager', 10); INSERT INTO CSILAGER (ARTNR, LAGNR, BEZ, MGE) VALUES ('1000', '2', 'Außenlager', 15); INSERT INTO CSILAGER (ARTNR, LAGNR, BEZ, MGE) VALUES ('1001', '1', 'Hauptlager', 20); END")
        Dim Reihen As New List(Of Integer), Status As String = "", Datum As String = ""
        Dim Vorher As String = "", Nachher As String = "", Groesse As Drawing.Rectangle, Breite As Integer
        TabelleZeigen(Formulare.FrmHauptForm.cmdViewLocalLager,
                      Sub(f, dgv)
                          Dim t = DirectCast(f, FrmLagertabelle)
                          Reihen.Add(dgv.Rows.Count) : Status = t.DGVCSILager.StatusRowText
                          Datum = CStr(dgv.Rows(0).Cells("CHANGETIME").FormattedValue)
                          t.TxtSQLQuery.Text = "Select * from CSILAGER where LAGNR = '2';"
                          t.Cmdausführen.PerformClick()
                          Reihen.Add(dgv.Rows.Count)
                          f.SetBounds(40, 50, 640, 480)
                          dgv.Columns("BEZ").Width = 111
                          ' The same move-to-end reordering as in the article test, with MGE
                          ' forced first.
                          For Each c In dgv.Columns.Cast(Of DataGridViewColumn).OrderBy(Function(x) If(x.Name = "MGE", -1, x.DisplayIndex)).ToList
                              c.DisplayIndex = dgv.Columns.Count
                          Next
                          Vorher = Reihenfolge(dgv)
                      End Sub)
        TabelleZeigen(Formulare.FrmHauptForm.cmdViewLocalLager,
                      Sub(f, dgv)
                          Groesse = f.Bounds
                          Reihen.Add(dgv.Rows.Count)
                          Breite = dgv.Columns("BEZ").Width
                          Nachher = Reihenfolge(dgv)
                      End Sub)
        Formulare.FrmHauptForm.Dispose()
        Assert.Equal({3, 1, 3}, Reihen)
        Assert.Equal("Anzahl: 3 / 3", Status)
        Assert.Matches("^\d\d\.\d\d\.\d{4} \d\d:\d\d:\d\d", Datum)
        Assert.Equal(New Drawing.Rectangle(40, 50, 640, 480), Groesse)
        Assert.Equal(111, Breite)
        Assert.StartsWith("MGE,", Vorher)
        Assert.Equal(Vorher, Nachher)
    End Sub

    <Fact>
    Public Sub RegelFehlerhafteZuweisungUndDoppelteBarcodes()
        ' Article 1000's base barcode 4006381333931 replaces barcode 4006381333948 in the data, so
        ' two büro+ rows carry the same barcode.
        Dim f = LadeformularOeffnen(Function(x) x.Replace("BarCd=""4006381333948""", "BarCd=""4006381333931"""))
        ' The rule takes over only articles with Vk0Preis below 100. The USED parameter names the
        ' field that the rule reads.
        FBSetProgrammParameter("ARTIKUEBERNEHMEN", FBProgramParameterType.STRING, "ARTIKEL.Vk0Preis < 100", "APPPARAMETER")
        FBSetProgrammParameter("ARTIKUEBERNEHMENUSED", FBProgramParameterType.STRING, "ARTIKEL.Vk0Preis", "APPPARAMETER")
        ' The VK0PREIS assignment divides by zero, so evaluating it fails for every article.
        FBExecuteSQLNonQuery("UPDATE FELDZUWEISUNGEN SET FELDZUWEISUNG = 'ARTIKEL.Vk0Preis / 0' WHERE FELDNAME = 'VK0PREIS'", Nothing, "")
        Dim Rot As String = ""
        ' Only a red FrmMessagebox is caught. Its text is kept and OK is pressed so the load can
        ' go on.
        Testumgebung.Dialoge.Add(Function(d)
                                     If Not TypeOf d Is FrmMessagebox OrElse d.BackColor <> Drawing.Color.Red Then Return False
                                     Rot = DirectCast(d, FrmMessagebox).LblMessage.Text
                                     DirectCast(d, FrmMessagebox).CmdOK.PerformClick()
                                     Return True
                                 End Function)
        f.cmdAlleEinlesen.PerformClick()
        f.cmdArtikelundGebindeÜbernehmen.PerformClick()
        Assert.True(Testumgebung.WartenBis(Function() Rot <> ""))
        ' The red message names the duplicated barcode.
        Assert.Contains("4006381333931", Rot)
        Dim a = Zeilen("select ARTNR, BARCD, VK0PREIS, KUBEZ from CSIARTIKEL where MENGENFAKTOR = 1 order by ARTNR")
        ' The expected base rows leave out 1000, 1001 and 3000 and keep the other nine.
        Assert.Equal({"1002", "1003", "1004", "1005", "2000", "2001", "2002", "3001", "3002"}, a.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ARTNR"))).ToArray)
        ' The failing assignment leaves VK0PREIS NULL in each row, while KUBEZ from the other
        ' assignments is still filled.
        Assert.True(a.Rows.Cast(Of DataRow).All(Function(r) IsDBNull(r("VK0PREIS")) AndAlso Not IsDBNull(r("KUBEZ"))))
        Schliessen(f)
    End Sub

    <Fact>
    Public Sub AbbruchBeendetDasLaden()
        Dim f = LadeformularOeffnen()
        Dim Anzeige As New List(Of String)
        AddHandler f.BGWArtikelladen.ProgressChanged, Sub(o, e)
                                                           Anzeige.Add(f.LblFortschritt.Text & " " & f.PBarFortschritt.Value)
                                                           ' Abbruch is clicked only on the first progress
                                                           ' report. Each report adds "label text + bar value"
                                                           ' to Anzeige.
                                                           If Anzeige.Count = 1 Then f.CmdAbbruch.PerformClick()
                                                       End Sub
        f.cmdAlleEinlesen.PerformClick()
        f.cmdArtikelundGebindeÜbernehmen.PerformClick()
        Assert.Equal(BGW_Status.ABBRUCH, BGWUP_Artikel_Status)
        ' The first report shows 1 of 12 articles; 1/12 is 8.33 %, which the bar shows as 8.
        Assert.Contains("Artikeldaten werden synchronisiert. 1/12 8", Anzeige)
        Assert.False(f.LblFortschritt.Visible)
        Assert.False(f.CmdAbbruch.Visible)
        ' After the abort some articles are written, but not all 12: between 1 and 11 rows.
        Assert.InRange(Zeilen("select * from CSIARTIKEL").Rows.Count, 1, 11)
        Schliessen(f)
    End Sub

End Class
