' Settings form for automatic processing. On load it fills its fields from the "APPPARAMETER"
' store through Pure_Formularfelder_Laden, fills in default OK and error sound paths, and on
' closing writes the fields back through Pure_Formularfelder_Schreiben. The "already scanned"
' choice is kept as a keyword in txtbereitsgescannt ("standard", "ignorieren" or "fragen"), and
' Radkontrolle sets the three radio buttons from that text. The sound buttons let the user pick a
' WAV file or play it.
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Graphics
Imports System.Management
Imports Microsoft.Win32

Public Class FrmEinstAllgAutomatik
    Private Sub FrmEinstAllgAutomatik_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Field values are written back on every close, and nothing here checks them first.
        Pure_Formularfelder_Schreiben(Me, "APPPARAMETER", Nothing, Nothing)

    End Sub

    Private Sub FrmEinstAllgAutomatik_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Pure_Formularfelder_Laden(Me, "APPPARAMETER", Nothing, Nothing)
        Protokoll.WriteEntry("Modul Einstellungen Automatik wurde aufgerufen", 999)

        ' Defaults apply only when the loaded text is blank or whitespace, so a stored path is
        ' kept even if that file no longer exists.
        If txtKlang_Fehler.Text.Trim = "" Then
            txtKlang_Fehler.Text = CommonAppDataFolder & "\Audio\Windows-Fehler.wav"
        End If
        If txtKlang_OK.Text.Trim = "" Then
            txtKlang_OK.Text = CommonAppDataFolder & "\Audio\Windows-Ping.wav"
        End If


		' An empty keyword becomes "standard". Radkontrolle would check button 1 anyway, but this
		' makes the text itself concrete.
		If txtbereitsgescannt.Text = "" Then
			txtbereitsgescannt.Text = "standard"
		End If

		' This must run after the fields are loaded, so the radios show the stored keyword.
		Call Radkontrolle()

	End Sub

	''' <summary>
	''' Checks exactly one radio for the keyword. Any other text, such as "xyz", falls to Case Else
	''' and checks button 1 without changing the text.
	''' </summary>
	Public Sub Radkontrolle()
		Select Case txtbereitsgescannt.Text
			Case "ignorieren"
				RadBereitsGescannt1.Checked = False
				RadBereitsGescannt2.Checked = True
				RadBereitsGescannt3.Checked = False
			Case "fragen"
				RadBereitsGescannt1.Checked = False
				RadBereitsGescannt2.Checked = False
				RadBereitsGescannt3.Checked = True

			Case Else
				RadBereitsGescannt1.Checked = True
				RadBereitsGescannt2.Checked = False
				RadBereitsGescannt3.Checked = False

		End Select
	End Sub


    Private Sub CmdKlang_OK_Click(sender As Object, e As EventArgs) Handles cmdKlang_OK.Click
        Dim AktVerz = CommonAppDataFolder & "\Audio"
        Dim FD As New OpenFileDialog

        FD.DefaultExt = ".WAV"
        FD.Filter = "WAV Dateien|*.wav"
        FD.InitialDirectory = AktVerz
        FD.Title = "Geben Sie die Klangdatei an, die bei OK gespielt werden soll."

        ' The path changes only when the dialog returns OK, so cancelling keeps the previous path.
        If FD.ShowDialog = DialogResult.OK Then
            txtKlang_OK.Text = FD.FileName
        End If
    End Sub

    Private Sub CmdKlang_Fehler_Click(sender As Object, e As EventArgs) Handles cmdKlang_Fehler.Click
        Dim AktVerz = CommonAppDataFolder & "\Audio"
        Dim FD As New OpenFileDialog

        FD.DefaultExt = ".WAV"
        FD.Filter = "WAV Dateien|*.wav"
        FD.InitialDirectory = AktVerz
        FD.Title = "Geben Sie die Klangdatei an, die bei einem Fehler gespielt werden soll."

        If FD.ShowDialog = DialogResult.OK Then
            txtKlang_Fehler.Text = FD.FileName
        End If
    End Sub

    Private Sub CmdKlang_OK_Play_Click(sender As Object, e As EventArgs) Handles cmdKlang_OK_Play.Click
        ' A missing file is logged and reported. An exception from Play itself is only shown in a
        ' message box, not logged.
        If File.Exists(txtKlang_OK.Text) Then
            Try
                My.Computer.Audio.Play(txtKlang_OK.Text,
                                       AudioPlayMode.Background)
            Catch ex As Exception
                MessageBox.Show("Klangdatei kann nicht abgespielt werden: " & ex.Message)
            End Try
        Else
            Meldung = "Kann die angegebene 'OK' Klangdatei nicht finden."
            Protokoll.WriteEntryProcedure(Meldung, 999)
            MessageBox.Show(Meldung,
                            "FEHLER",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub CmdKlang_Fehler_Play_Click(sender As Object, e As EventArgs) Handles cmdKlang_Fehler_Play.Click

        If File.Exists(txtKlang_Fehler.Text) Then
            Try
                My.Computer.Audio.Play(txtKlang_Fehler.Text,
                                       AudioPlayMode.Background)
            Catch ex As Exception
                MessageBox.Show("Klangdatei kann nicht abgespielt werden: " & ex.Message)
            End Try
        Else
            Meldung = "Kann die angegebene 'FEHLER' Klangdatei nicht finden."
            Protokoll.WriteEntryProcedure(Meldung, 999)
            MessageBox.Show(Meldung,
                            "FEHLER",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End If

    End Sub

	''' <summary>
	''' Outside the IDE the keyword box is shrunk to zero size rather than removed, so its Text
	''' stays available to Radkontrolle and the radio handlers.
	''' </summary>
	Private Sub FrmEinstAllgAutomatik_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		If IsIde() = False Then
			txtbereitsgescannt.Size = New Size(0, 0)
		End If

	End Sub

	''' <summary>
	''' Each radio click first writes its keyword and then calls Radkontrolle, which sets all three
	''' buttons from that text.
	''' </summary>
	Private Sub RadBereitsGescannt1_Click(sender As Object, e As EventArgs) Handles RadBereitsGescannt1.Click
		txtbereitsgescannt.Text = "standard"
		Radkontrolle()
	End Sub

	Private Sub RadBereitsGescannt2_Click(sender As Object, e As EventArgs) Handles RadBereitsGescannt2.Click
		txtbereitsgescannt.Text = "ignorieren"
		Radkontrolle()
	End Sub

	Private Sub RadBereitsGescannt3_Click(sender As Object, e As EventArgs) Handles RadBereitsGescannt3.Click
		txtbereitsgescannt.Text = "fragen"
		Radkontrolle()
	End Sub

	''' <summary>
	''' Double-clicking hides the box in the same way, which is also useful inside the IDE, where
	''' Shown leaves it visible.
	''' </summary>
	Private Sub Txtbereitsgescannt_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles txtbereitsgescannt.MouseDoubleClick
		txtbereitsgescannt.Size = New Size(0, 0)
	End Sub

End Class
