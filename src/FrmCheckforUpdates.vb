''' <summary>
''' Asks the update server for the newest full version number, compares it with
''' Updatecheck.CurrentFullVersion, and returns Yes or No through the shadowed ShowDialog.
''' ShowDialog always runs Pruefen first, which resets and fills ServerVersion and Fehlertext.
''' Anzeigen then reads those two fields to fill the label and the changelog box before the form is
''' shown, so it depends on Pruefen having run.
''' </summary>
Public Class FrmCheckforUpdates

    ''' <summary>Neueste Version laut Server; -1 = Server nicht erreichbar.</summary>
    Private ServerVersion As Integer = -1
    Private Fehlertext As String = ""

    ''' <summary>
    ''' Prüft bei jedem Aufruf neu anhand von Updatecheck. Im Silent-Modus wird nichts
    ''' angezeigt: Yes nur bei einer neueren Version, sonst No.
    ''' </summary>
    Public Shadows Function ShowDialog() As DialogResult
        Pruefen()
        If Updatecheck.Silent Then
            ' With a server answer of 120 and CurrentFullVersion 118 this returns Yes. A failed
            ' check leaves ServerVersion at -1, which gives No for any CurrentFullVersion of -1 or
            ' more.
            If ServerVersion > Updatecheck.CurrentFullVersion Then
                Return DialogResult.Yes
            Else
                Return DialogResult.No
            End If
        End If
        Anzeigen()
        ' The dialog's own result is discarded, so the answer depends only on the version
        ' comparison, however the user closes the form.
        MyBase.ShowDialog()
        If ServerVersion > Updatecheck.CurrentFullVersion Then
            Return DialogResult.Yes
        Else
            Return DialogResult.No
        End If
    End Function

    ''' <summary>Fragt den Updateserver nach der neuesten Vollversion.</summary>
    Private Sub Pruefen()
        ' Reset on every call so that a value from an earlier check cannot survive a failed one.
        ServerVersion = -1
        Fehlertext = ""
        If Not Updatecheck.CheckforFull OrElse String.IsNullOrEmpty(Updatecheck.URL_PHP_FULL) Then
            Fehlertext = "Keine Adresse für die Updateprüfung angegeben."
            Exit Sub
        End If
        Try
            Dim antwort As String = Update_TextLaden(Updatecheck.URL_PHP_FULL).Trim
            Dim v As Integer
            ' Invariant culture and Integer style: the trimmed answer must be a whole number such
            ' as "120". Text like "1.2.0" or an empty answer fails and leaves ServerVersion at -1.
            If Integer.TryParse(antwort, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, v) Then
                ServerVersion = v
            Else
                Fehlertext = "Der Updateserver hat keine gültige Versionsnummer geliefert."
            End If
        Catch ex As Exception
            Fehlertext = "Der Updateserver ist nicht erreichbar." & vbCrLf & ex.Message
            If Not Protokoll Is Nothing Then Protokoll.WriteErrorEntry("FrmCheckforUpdates: " & ex.Message)
        End Try
    End Sub

    ''' <summary>Schreibt das Ergebnis in das Formular und lädt die Neuerungen.</summary>
    Private Sub Anzeigen()
        ' A failed Pruefen leaves -1 here, and Fehlertext then holds the reason that is shown.
        If ServerVersion < 0 Then
            LblErgebnis.Text = Fehlertext
            TxtChangelog.Text = ""
            Exit Sub
        End If

        If ServerVersion > Updatecheck.CurrentFullVersion Then
            LblErgebnis.Text = "Eine neue Version ist verfügbar: " & ServerVersion.ToString & " (installiert: " & Updatecheck.CurrentFullVersion.ToString & ")."
        Else
            LblErgebnis.Text = "Sie verwenden die aktuelle Version (" & Updatecheck.CurrentFullVersion.ToString & ")."
        End If

        If String.IsNullOrEmpty(Updatecheck.ChangeURLPath) Then
            TxtChangelog.Text = ""
        Else
            ' A failed changelog download shows only in the text box; unlike Pruefen, it is not
            ' logged.
            Try
                TxtChangelog.Text = Update_TextLaden(Updatecheck.ChangeURLPath)
            Catch ex As Exception
                TxtChangelog.Text = "Die Neuerungen konnten nicht geladen werden." & vbCrLf & ex.Message
            End Try
        End If
        TxtChangelog.SelectionStart = 0
        TxtChangelog.SelectionLength = 0
    End Sub

    Private Sub CmdOK_Click(sender As System.Object, e As System.EventArgs) Handles CmdOK.Click
        Me.Close()
    End Sub
End Class
