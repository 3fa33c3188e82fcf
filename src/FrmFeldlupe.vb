''' <summary>
''' Magnifier for a field (F2/F3 in Pure_FeldKeyDown). The caller fills txtFeld and writes the
''' text back only on DialogResult.OK; Abbrechen and Escape return Cancel.
''' </summary>
Public Class FrmFeldlupe

    Private Sub FrmFeldlupe_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtFeld.Focus()
        txtFeld.SelectionStart = txtFeld.Text.Length
        txtFeld.SelectionLength = 0
    End Sub

End Class
