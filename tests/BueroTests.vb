Imports IxvoTec

''' <summary>The büro+ layer on the stand-in, as FrmLogin joins it.</summary>
Public Class BueroTests
    <Fact>
    Public Sub AnmeldungMitFalschemKennwortScheitertMitMeldung()
        Testumgebung.Neu()
        Assert.False(BPInitialisieren("Admin", "falsch", "DEMO", "Muster GmbH", "IxvoTec"))
        Assert.Null(BPapp)
        Assert.Contains("fehlgeschlagen", Testumgebung.Meldungen.Single)
        Testumgebung.BueroAnmelden()
        Assert.NotNull(BPArtikel)
    End Sub
End Class
