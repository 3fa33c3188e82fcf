''' <summary>
''' A message dialog that parks a 1×1 button under the message label and gives it focus, so Enter or
''' Space pressed at once plays the configured error sound instead of pressing OK; only the OK
''' button sets a result and closes.
''' </summary>
Public Class FrmMessagebox


    Private Sub FrmMessagebox_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        CmdEnterGedrückt.Top = LblMessage.Top
        CmdEnterGedrückt.Left = LblMessage.Left
        CmdEnterGedrückt.Width = 1
        CmdEnterGedrückt.Height = 1

        ' The label is drawn over the tiny button, hiding it while it can still hold focus.
        LblMessage.BringToFront()
        CmdEnterGedrückt.Focus()
    End Sub
    Private Sub CmdEnterGedrückt_Click(sender As System.Object, e As System.EventArgs) Handles CmdEnterGedrückt.Click
        Dim WavPfad As String = ""

        ' An empty parameter value turns the sound off.
        WavPfad = FBGetProgrammParameter("KLANG_FEHLER", FBProgramParameterType.STRING, "APPPARAMETER", Nothing).ToString

        If WavPfad.Length > 0 Then
            Try
                ' Background mode returns at once, so the dialog stays responsive while the sound
                ' plays.
                My.Computer.Audio.Play(WavPfad, AudioPlayMode.Background)
            Catch ex As Exception
                ' soll im Fehlerfall nur leise sein, daher wird der Fehler nicht gemeldet.
            End Try
        End If
    End Sub
    Private Sub CmdOK_Click(sender As System.Object, e As System.EventArgs) Handles CmdOK.Click
        ' ShowDialog callers receive OK as the return value.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub FrmMessagebox_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' This repeats the Load steps once the form is visible, because Focus has no effect on a
        ' control that cannot yet take focus during Load.
        CmdEnterGedrückt.Top = LblMessage.Top
        CmdEnterGedrückt.Left = LblMessage.Left
        CmdEnterGedrückt.Width = 1
        CmdEnterGedrückt.Height = 1

        LblMessage.BringToFront()
        CmdEnterGedrückt.Focus()
    End Sub
End Class
