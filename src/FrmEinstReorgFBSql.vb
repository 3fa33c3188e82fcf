''' <summary>
''' SQL-Konsole für die lokale Datenbank. Nur nutzbar, solange in FrmEinstAllgemein die
''' SQL-Freischaltung (Kennwort) besteht.
''' </summary>
Public Class FrmEinstReorgFBSql

    Private Sub FrmEinstReorgFBSql_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Freischaltung_Anzeigen()
    End Sub

    ''' <summary>
    ''' Also runs on VisibleChanged, so unlocking or relocking in FrmEinstAllgemein takes effect
    ''' whenever this page is shown or activated again.
    ''' </summary>
    Private Sub FrmEinstReorgFBSql_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated, MyBase.VisibleChanged
        Freischaltung_Anzeigen()
    End Sub

    Private Sub Freischaltung_Anzeigen()
        ' Read from FrmEinstAllgemein's default instance on every call; this form keeps no copy of
        ' the flag.
        Dim frei As Boolean = FrmEinstAllgemein.SQLFreischaltung
        TxtSQL.Enabled = frei
        CmdAusfuehren.Enabled = frei
        If frei Then
            LblHinweise.Text = "SQL-Anweisung eingeben und ""Ausführen"" klicken. SELECT-Abfragen werden in der Tabelle angezeigt."
        Else
            LblHinweise.Text = "Die SQL-Eingabe ist gesperrt. Sie muss zuerst mit dem Kennwort freigeschaltet werden."
        End If
    End Sub

    Private Sub CmdAusfuehren_Click(sender As Object, e As EventArgs) Handles CmdAusfuehren.Click
        ' Checked again at run time, because the button can still be enabled if the unlock was
        ' withdrawn since the page was last refreshed.
        If Not FrmEinstAllgemein.SQLFreischaltung Then
            Freischaltung_Anzeigen()
            Exit Sub
        End If

        Dim sql As String = TxtSQL.Text.Trim
        ' One trailing semicolon is dropped, so "SELECT * FROM X;" becomes "SELECT * FROM X". A
        ' text of only ";" ends up empty and is rejected below.
        If sql.EndsWith(";") Then sql = sql.Substring(0, sql.Length - 1).Trim
        If sql.Length = 0 Then
            LblErgebnis.Text = "Keine SQL-Anweisung eingegeben."
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        Try
            ' Cleared first so that a failed statement does not leave the previous result on
            ' screen.
            DGVErgebnis.DataSource = Nothing
            ' Only text starting with SELECT or WITH is filled into the grid. Anything else runs
            ' through FBExecuteSQLNonQuery, which reports only success or its error text.
            If sql.StartsWith("SELECT", StringComparison.OrdinalIgnoreCase) OrElse sql.StartsWith("WITH", StringComparison.OrdinalIgnoreCase) Then
                If FBFillDataset("REORGSQL", 199, "", sql, "", Nothing, Nothing) AndAlso FBDataset.Tables.Contains("REORGSQL") Then
                    DGVErgebnis.DataSource = FBDataset.Tables("REORGSQL")
                    LblErgebnis.Text = FBDataset.Tables("REORGSQL").Rows.Count.ToString & " Datensätze gelesen."
                Else
                    LblErgebnis.Text = "Die Abfrage konnte nicht ausgeführt werden. Details stehen im Protokoll."
                End If
            Else
                Dim Fehler As String = ""
                If FBExecuteSQLNonQuery(sql, Nothing, Fehler) Then
                    LblErgebnis.Text = "Die Anweisung wurde ausgeführt."
                Else
                    LblErgebnis.Text = "Fehler: " & Fehler
                End If
            End If
        Catch ex As Exception
            LblErgebnis.Text = "Fehler: " & ex.Message
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
