''' <summary>
''' On load, passes the form and "APPPARAMETER" to Pure_Formularfelder_Laden and logs the call with
''' code 999; on closing, passes the same pair to Pure_Formularfelder_Schreiben.
''' </summary>
Public Class FrmEinstSyncArtikAllgemein

    Private Sub FrmEinstSyncArtikelAllgemein_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Pure_Formularfelder_Schreiben(Me, "APPPARAMETER", Nothing, Nothing)
    End Sub

    Private Sub FrmEinstSyncArtikelAllgemein_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Pure_Formularfelder_Laden(Me, "APPPARAMETER", Nothing, Nothing)
        Protokoll.WriteEntry("Modul: Einstellungen->Artikel Allgemein wurde aufgerufen", 999)
    End Sub

End Class
