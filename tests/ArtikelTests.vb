Imports System.Windows.Forms
Imports FirebirdSql.Data.FirebirdClient
Imports IxvoTec

''' <summary>Loading the büro+ articles (FrmFillArticles) and the two table views, as the main window opens them.</summary>
Public Class ArtikelTests

    ''' <summary>Signs in to büro+ (licence state set by the test, behind the check) and opens the load form through the main window's button.</summary>
    ''' <summary>The program's default instances (My.Forms), as its own code reaches them.</summary>
    Private ReadOnly Property Formulare As Global.IxvoTec.My.MyProject.MyForms
        Get
            Return Global.IxvoTec.My.MyProject.Forms
        End Get
    End Property

    Private Function LadeformularOeffnen() As FrmFillArticles
        Testumgebung.Neu()
        FBArtikelLagerDBSchliessen()
        Testumgebung.BueroAnmelden()
        BPFelder_TabelleAnlegen()
        BPAnmeldung = True
        CSILizenz.IST_DEMOVERSION = False
        Formulare.FrmHauptForm.Show()
        Testumgebung.Warten(200)
        Formulare.FrmHauptForm.cmdFillLocalArticles.PerformClick()
        Dim f = DirectCast(AnzeigeFormular, FrmFillArticles)
        Testumgebung.Warten(200)
        Return f
    End Function

    Private Function Zeilen(sql As String) As DataTable
        Dim t As New DataTable
        Using a As New FbDataAdapter(sql, FB_CON_ArtikelLager)
            a.Fill(t)
        End Using
        Return t
    End Function

    Private Sub Schliessen(f As Form)
        f.Close()
        Formulare.FrmHauptForm.Hide()
    End Sub

    <Fact>
    Public Sub AlleArtikelMitGebindenUndLagernLaden()
        Dim f = LadeformularOeffnen()
        Assert.Equal("büro+ Anzahl Artikel: 12 Anzahl Gebinde: 7", f.lblbPArtikelTabelle.Text)
        Assert.True(f.cmdArtikelundGebindeÜbernehmen.Enabled)
        f.cmdAlleEinlesen.PerformClick()
        f.cmdArtikelundGebindeÜbernehmen.PerformClick()
        Assert.Equal("Einlesen fertig", f.LblFortschritt.Text)
        Assert.Equal("lokale Tabelle Anzahl Artikel (inkl. Gebinde): 19", f.LblLokaleTabelle.Text)

        Dim a = Zeilen("select ARTNR, KUBEZ, BARCD, EINH, MENGENFAKTOR, BILD1, VK0PREIS from CSIARTIKEL order by ARTNR, MENGENFAKTOR, BARCD")
        Assert.Equal(19, a.Rows.Count)
        Dim r = a.Select("ARTNR='1000'")
        Assert.Equal({"Stk:1:4006381333931", "Karton:100:1006381333932", "Palette:2400:14006381333999"},
                     r.Select(Function(x) x("EINH") & ":" & x("MENGENFAKTOR") & ":" & x("BARCD")).ToArray)
        Assert.True(r.All(Function(x) CStr(x("KUBEZ")) = "Schraube M6x20" AndAlso CDbl(x("VK0PREIS")) = 0.12))
        Assert.True(IO.File.Exists(CStr(r(0)("BILD1"))))
        Assert.Equal("Pak", a.Select("ARTNR='2000' and MENGENFAKTOR=1")(0)("EINH"))
        Assert.True(IsDBNull(a.Select("ARTNR='1001'")(0)("BILD1")))

        Dim l = Zeilen("select ARTNR, LAGNR, BEZ, MGE from CSILAGER order by ARTNR, LAGNR")
        Assert.Equal(16, l.Rows.Count)
        Assert.Equal("1000:2:Außenlager:15", l.Rows(1)("ARTNR") & ":" & l.Rows(1)("LAGNR") & ":" & l.Rows(1)("BEZ") & ":" & l.Rows(1)("MGE"))
        Schliessen(f)
    End Sub

    <Fact>
    Public Sub NurSeitDatumGeaenderteArtikelLaden()
        Dim f = LadeformularOeffnen()
        Assert.True(f.dtpArtikel_einlesen_ab.Enabled)
        f.dtpArtikel_einlesen_ab.Value = New Date(2026, 10, 1)
        f.cmdArtikelundGebindeÜbernehmen.PerformClick()
        Assert.Equal("Einlesen fertig", f.LblFortschritt.Text)
        Assert.Equal({"2002:1", "2002:100", "3000:1"}, Zeilen("select ARTNR, MENGENFAKTOR from CSIARTIKEL order by ARTNR, MENGENFAKTOR").Rows.Cast(Of DataRow).Select(Function(x) x(0) & ":" & x(1)).ToArray)
        Assert.Equal(3, Zeilen("select * from CSILAGER").Rows.Count)
        Schliessen(f)
    End Sub

    ''' <summary>Opens a table view with the main window's button (a modal dialog); Aktion runs once its grid is filled, then the form is closed with its button.</summary>
    Private Sub TabelleZeigen(Knopf As Button, Aktion As Action(Of Form, DataGridView))
        Dim Erledigt As Boolean = False, Gesehen As Integer = 0
        Testumgebung.Dialoge.Add(Function(f)
                                     If Erledigt OrElse Not (TypeOf f Is FrmArtikeltabelle OrElse TypeOf f Is FrmLagertabelle) Then Return False
                                     Dim Grid = f.Controls.OfType(Of PureComponents.EntrySet.Lists.LightGrid).Single
                                     Dim dgv = Grid.Controls.OfType(Of DataGridView).Single
                                     Gesehen += 1
                                     If Gesehen < 5 OrElse dgv.Rows.Count = 0 Then Return False
                                     Erledigt = True
                                     Try
                                         Aktion(f, dgv)
                                     Finally
                                         DirectCast(f.Controls.Find("CmdExit", True).Single, Button).PerformClick()
                                     End Try
                                     Return True
                                 End Function)
        Knopf.PerformClick()
        Testumgebung.Dialoge.Clear()
    End Sub

    ''' <summary>A fresh data folder, without a büro+ login; the article/stock database gets the given rows.</summary>
    Private Sub TabellenVorbereiten(Sql As String)
        Testumgebung.Neu()
        FBArtikelLagerDBSchliessen()
        BPAnmeldung = False
        FBArtikelLagerDBOeffnen()
        FBExecuteSQLNonQuery(Sql, FB_CON_ArtikelLager, "")
        FBArtikelLagerDBSchliessen()
        Formulare.FrmHauptForm.Show()
        Testumgebung.Warten(200)
    End Sub

    Private Shared Function Reihenfolge(dgv As DataGridView) As String
        Return String.Join(",", dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.HeaderText))
    End Function

    <Fact>
    Public Sub ArtikeltabelleZeigtBegrenztUndStelltLayoutWiederHer()
        TabellenVorbereiten("EXECUTE BLOCK AS DECLARE i INTEGER = 0; BEGIN WHILE (i < 1005) DO BEGIN INSERT INTO CSIARTIKEL (ARTNR, BARCD, EINH) VALUES (:i, :i, 'Stk'); i = i + 1; END END")
        Dim Zeilen As New List(Of Integer), Status As New List(Of String), Datum As String = "", Taste As New List(Of Boolean)
        Dim Vorher As String = "", Nachher As String = "", Groesse As Drawing.Rectangle, Breite As Integer
        TabelleZeigen(Formulare.FrmHauptForm.cmdViewLocalArticles,
                      Sub(f, dgv)
                          Dim t = DirectCast(f, FrmArtikeltabelle)
                          Zeilen.Add(dgv.Rows.Count) : Status.Add(t.DGVCSIArtikel.StatusRowText)
                          For Each z In "5a"
                              Dim k As New KeyPressEventArgs(z)
                              t.GetType.GetMethod("TxtSQL_Limiter_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t, {t.TxtSQL_Limiter, k})
                              Taste.Add(k.Handled)
                          Next
                          t.CmdNoLimit.PerformClick()
                          Zeilen.Add(dgv.Rows.Count) : Status.Add(t.DGVCSIArtikel.StatusRowText)
                          t.txtSQLQuery.Text = "Select first 3 * from CSIARTIKEL where EINH = 'Stk';"
                          t.Cmdausführen.PerformClick()
                          Zeilen.Add(dgv.Rows.Count)
                          Datum = CStr(dgv.Rows(0).Cells("CHANGETIME").FormattedValue)
                          f.SetBounds(20, 30, 700, 500)
                          dgv.Columns("ARTNR").Width = 222
                          Dim Neu = dgv.Columns.Cast(Of DataGridViewColumn).OrderBy(Function(c) If(c.Name = "KUBEZ", -1, c.DisplayIndex)).ToList
                          For Each c In Neu ' each to the end in turn, as the layout loader does (Mono takes Count)
                              c.DisplayIndex = dgv.Columns.Count
                          Next
                          Vorher = Reihenfolge(dgv)
                      End Sub)
        TabelleZeigen(Formulare.FrmHauptForm.cmdViewLocalArticles,
                      Sub(f, dgv)
                          Groesse = f.Bounds
                          Zeilen.Add(dgv.Rows.Count)
                          Breite = dgv.Columns("ARTNR").Width
                          Nachher = Reihenfolge(dgv)
                      End Sub)
        Formulare.FrmHauptForm.Hide()
        Assert.Equal({1000, 1005, 3, 1000}, Zeilen)
        Assert.Equal({"Anzahl: 1000 / 1005", "Anzahl: 1005 / 1005"}, Status)
        Assert.Equal({False, True}, Taste)
        Assert.Matches("^\d\d\.\d\d\.\d{4} \d\d:\d\d:\d\d", Datum)
        Assert.Equal(New Drawing.Rectangle(20, 30, 700, 500), Groesse)
        Assert.Equal(222, Breite)
        Assert.StartsWith("KUBEZ,", Vorher)
        Assert.Equal(Vorher, Nachher)
    End Sub

End Class
