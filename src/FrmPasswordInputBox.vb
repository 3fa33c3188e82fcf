''' <summary>
''' Asks for the büro+ password of the signed-in user (setting BPKENNWORT, saved by the login).
''' OK closes only with the right password; the caller then sets SQLFreischaltung.
''' A wrong password gives a message and the dialog stays open; Abbrechen returns Cancel.
''' </summary>
Public Class FrmPasswordInputBox

    Private Sub CmdOK_Click(sender As System.Object, e As System.EventArgs) Handles CmdOK.Click
        Dim Kennwort As String = FBGetProgrammParameter("BPKennwort", FBProgramParameterType.PASSWORD, "APPPARAMETER").ToString

        ' An empty stored password never unlocks, so an empty entry cannot pass.
        If Kennwort.Length > 0 AndAlso TxtKennwort.Text = Kennwort Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            Meldung = "Das Kennwort ist falsch."
            MessageBox.Show(Meldung, "Kennwort", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TxtKennwort.Focus()
            TxtKennwort.SelectAll()
        End If
    End Sub

    Private Sub FrmPasswordInputBox_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        TxtKennwort.Focus()
    End Sub

End Class
