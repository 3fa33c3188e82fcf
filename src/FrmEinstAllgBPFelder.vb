''' <summary>
''' Einstellungsseite für die Liste der büro+ Felder (lokale Tabelle BPFELDER: ID, TABELLE,
''' FELDNAME). Änderungen werden beim Schließen der Seite gespeichert.
''' </summary>
Public Class FrmEinstAllgBPFelder

    Private Const BPFelderCreate As String = "CREATE TABLE BPFELDER (ID INTEGER NOT NULL PRIMARY KEY, TABELLE VARCHAR(255), FELDNAME VARCHAR(255))"
    Private Gespeichert As Boolean = False

    Private Sub FrmEinstAllgBPFelder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BPFelder_Laden()
    End Sub

    Private Sub BPFelder_Laden()
        DGVBPFelder.DataSource = Nothing
        Try
            If Not FBExistsTable("BPFELDER", Nothing) Then
                Dim Fehler As String = ""
                If Not FBExecuteSQLNonQuery(BPFelderCreate, Nothing, Fehler) Then
                    LblHinweise.Text = "Die Tabelle BPFELDER konnte nicht angelegt werden: " & Fehler
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            ' Die Prüfung ist nur eine Vorsorge; das Laden meldet einen echten Fehler.
        End Try

        If Not FBFillDataset("BPFELDER", 198, "", "SELECT ID, TABELLE, FELDNAME FROM BPFELDER ORDER BY TABELLE, FELDNAME", "", Nothing, Nothing) _
            OrElse Not FBDataset.Tables.Contains("BPFELDER") Then
            LblHinweise.Text = "Die büro+ Felder konnten nicht geladen werden. " & Meldung
            Exit Sub
        End If

        Dim t As DataTable = FBDataset.Tables("BPFELDER")
        ' Neue Zeilen erhalten fortlaufende IDs hinter der größten vorhandenen.
        Dim maxId As Integer = 0
        For Each r As DataRow In t.Rows
            If Not IsDBNull(r("ID")) AndAlso CInt(r("ID")) > maxId Then maxId = CInt(r("ID"))
        Next
        t.Columns("ID").AutoIncrement = True
        t.Columns("ID").AutoIncrementSeed = maxId + 1
        t.Columns("ID").AutoIncrementStep = 1
        t.AcceptChanges()
        ' Neue Einträge kommen in die leere letzte Zeile (siehe DGVBPFelder_CellEndEdit).
        t.Rows.Add()

        DGVBPFelder.DataSource = t
        DGVBPFelder.Columns("ID").ReadOnly = True
        DGVBPFelder.Columns("ID").Width = 60
        DGVBPFelder.Columns("TABELLE").HeaderText = "Tabelle"
        DGVBPFelder.Columns("TABELLE").Width = 200
        DGVBPFelder.Columns("FELDNAME").HeaderText = "Feldname"
        DGVBPFelder.Columns("FELDNAME").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        LblHinweise.Text = "Tabelle und Feldname der büro+ Felder, die IxvoTec verwendet. Änderungen werden beim Schließen gespeichert."
        Gespeichert = False
    End Sub

    ''' <summary>Schreibt neue, geänderte und gelöschte Zeilen in BPFELDER.</summary>
    Private Function BPFelder_Speichern() As Boolean
        If Not FBDataset.Tables.Contains("BPFELDER") Then Return True
        Dim t As DataTable = FBDataset.Tables("BPFELDER")
        DGVBPFelder.EndEdit()
        Me.BindingContext(t).EndCurrentEdit()

        Dim ok As Boolean = True
        Dim Fehler As String = ""
        For Each r As DataRow In t.Rows
            Dim cmd As FbCommand = Nothing
            Select Case r.RowState
                Case DataRowState.Added
                    If Wert(r("TABELLE")) = "" AndAlso Wert(r("FELDNAME")) = "" Then Continue For
                    cmd = New FbCommand("INSERT INTO BPFELDER (ID, TABELLE, FELDNAME) VALUES (@ID, @TABELLE, @FELDNAME)")
                    cmd.Parameters.AddWithValue("@ID", r("ID"))
                    cmd.Parameters.AddWithValue("@TABELLE", Wert(r("TABELLE")))
                    cmd.Parameters.AddWithValue("@FELDNAME", Wert(r("FELDNAME")))
                Case DataRowState.Modified
                    cmd = New FbCommand("UPDATE BPFELDER SET TABELLE = @TABELLE, FELDNAME = @FELDNAME WHERE ID = @ID")
                    cmd.Parameters.AddWithValue("@ID", r("ID", DataRowVersion.Original))
                    cmd.Parameters.AddWithValue("@TABELLE", Wert(r("TABELLE")))
                    cmd.Parameters.AddWithValue("@FELDNAME", Wert(r("FELDNAME")))
                Case DataRowState.Deleted
                    cmd = New FbCommand("DELETE FROM BPFELDER WHERE ID = @ID")
                    cmd.Parameters.AddWithValue("@ID", r("ID", DataRowVersion.Original))
            End Select
            If cmd IsNot Nothing Then
                Using cmd
                    Dim res As FBEQWPResult = FBExecuteQueryWithParameter(cmd)
                    If Not res.Result Then
                        ok = False
                        Fehler &= res.Message & vbCrLf
                    End If
                End Using
            End If
        Next

        If ok Then
            t.AcceptChanges()
        Else
            If Not Protokoll Is Nothing Then Protokoll.WriteErrorEntry("BPFelder_Speichern: " & Fehler)
            MessageBox.Show("Die büro+ Felder konnten nicht vollständig gespeichert werden." & vbCrLf & Fehler, "IxvoTec", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Return ok
    End Function

    Private Shared Function Wert(ByVal o As Object) As Object
        If o Is Nothing OrElse IsDBNull(o) Then Return ""
        Return o.ToString.Trim
    End Function

    ' Das Grid hat keine eigene neue Zeile: Monos Grid bricht deren noch offene Datenzeile beim Verlassen mitten im
    ' Zellwechsel ab, verliert dabei den Abgleich seiner Zeilen mit der Tabelle und stürzt ab. Stattdessen steht am Ende
    ' eine echte leere Zeile (leere Zeilen werden nicht gespeichert); sobald in ihr etwas steht, kommt die nächste hinzu.
    Private Sub DGVBPFelder_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGVBPFelder.CellEndEdit
        If e.RowIndex = DGVBPFelder.RowCount - 1 AndAlso Wert(DGVBPFelder.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) <> "" Then
            CType(DGVBPFelder.DataSource, DataTable).Rows.Add()
        End If
    End Sub

    Private Sub FrmEinstAllgBPFelder_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Gespeichert Then Exit Sub
        Gespeichert = True
        BPFelder_Speichern()
    End Sub
End Class
