''' <summary>
''' Remote support. Fernwartung_starten is called on the default instance without showing it.
''' </summary>
Public Class FrmDownload

    ''' <summary>Name of the remote-support program expected beside IxvoTec.exe.</summary>
    Public Const FernwartungProgramm As String = "Fernwartung.exe"

    ''' <summary>
    ''' Starts the remote-support program from the program folder; if it is missing or does not
    ''' start, a message says so.
    ''' </summary>
    Public Sub Fernwartung_starten()
        Dim Pfad As String = IO.Path.Combine(Application.StartupPath, FernwartungProgramm)

        If Not IO.File.Exists(Pfad) Then
            Meldung = "Das Fernwartungsprogramm wurde nicht gefunden:" & vbNewLine & Pfad
            Protokoll?.WriteEntryProcedure(Meldung, 999)
            MessageBox.Show(Meldung, "Fernwartung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            Process.Start(New ProcessStartInfo(Pfad) With {.WorkingDirectory = Application.StartupPath, .UseShellExecute = True})
        Catch ex As Exception
            Meldung = "Das Fernwartungsprogramm konnte nicht gestartet werden:" & vbNewLine & ex.Message
            Protokoll?.WriteEntryProcedure(Meldung, 999)
            MessageBox.Show(Meldung, "Fernwartung", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
