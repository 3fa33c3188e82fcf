''' <summary>The List & Label layer over the büro+ stand-in, as the article load joins them.</summary>
Public Class ListLabelTests
    <Fact>
    Public Sub FeldzuweisungErgibtDenWertDesAktuellenBueroArtikels()
        Testumgebung.Neu()
        Testumgebung.BueroAnmelden()
        Dim Variablen = SpeedGetBenötigteZuweisungsVariablen(GetBenötigteZuweisungsVariablen(New List(Of String) From {"CSIARTIKEL"}, Nothing, "", "", False, Nothing))
        Assert.Contains("ARTIKEL.KuBez", Variablen)
        Assert.DoesNotContain("LAGER.Mge", Variablen)
        BPArtikel.Indices("Nr").Select()
        BPArtikel.First()
        LL_GetVariables_From_BP("ARTIKEL", "ARTIKEL", True, Variablen, False, True)
        Dim Zuweisung As String = FBGetOneStringValue("SELECT FELDZUWEISUNG FROM FELDZUWEISUNGEN WHERE ZIELTABELLE = 'CSIARTIKEL' AND FELDNAME = 'KUBEZ'", "")
        Assert.Equal("Schraube M6x20", LL.EvaluateExpression(Zuweisung, True))
        ' The identifiers come back comma-joined in order of first use; the literal " X.Y ", the
        ' format arguments 0 and 2 and the number 1.5 add none.
        Assert.Equal("ARTIKEL.KuBez,LAGER.Mge", LL_Get_UsedIdentifierslist("ARTIKEL.KuBez + "" X.Y "" + Str$(LAGER.Mge, 0, 2) + 1.5"))
    End Sub
End Class
