''' <summary>
''' Lets the user set a one-character barcode prefix and suffix. On load, the form's fields are
''' filled by passing the form and "APPPARAMETER" to Pure_Formularfelder_Laden, and the help text is
''' built. On close, the fields are written back through Pure_Formularfelder_Schreiben only if every
''' check passes. The two buttons set both fields together.
''' </summary>
Public Class FrmEinstAllgBarcodescanner

    Private Sub FrmEinstAllgBarcodescanner_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Trimming comes first, so " < " counts as one character, and the trimmed text is what
        ' gets saved.
        txtBarcodeSuffix.Text = txtBarcodeSuffix.Text.Trim
        txtBarcodePräfix.Text = txtBarcodePräfix.Text.Trim
        ' No check returns early; each one shows its own message and sets Cancel, so one close
        ' attempt can show several messages.
        If txtBarcodeSuffix.Text.Length > 1 Then
            MessageBox.Show("Der Eintrag bei Suffix ist zu lang")
            e.Cancel = True
        End If
        If txtBarcodePräfix.Text.Length > 1 Then
            MessageBox.Show("Der Eintrag bei Präfix ist zu lang")
            e.Cancel = True
        End If
        ' Having only one field filled is rejected in either direction, while leaving both empty
        ' is accepted and means no prefix or suffix.
        If txtBarcodeSuffix.Text <> "" And txtBarcodePräfix.Text = "" Then
            MessageBox.Show("Beim Suffix ist ein Eintrag vorhanden - beim Präfix nicht - das klappt nicht.")
            e.Cancel = True
        End If
        If txtBarcodeSuffix.Text = "" And txtBarcodePräfix.Text <> "" Then
            MessageBox.Show("Beim Präfix ist ein Eintrag vorhanden - beim Suffix nicht - das klappt nicht.")
            e.Cancel = True
        End If

        If txtBarcodeSuffix.Text <> "" And txtBarcodePräfix.Text <> "" Then
            ' This is compared only when both fields are set: "<" with "<" is rejected, while "<"
            ' with ">" passes.
            If txtBarcodeSuffix.Text = txtBarcodePräfix.Text Then
                MessageBox.Show("Die beiden Zeichen dürfen nicht identisch sein!")
                e.Cancel = True
            End If
        End If


        ' Saving happens only when no check cancelled the close, so an invalid pair is never
        ' stored.
        If e.Cancel = False Then Pure_Formularfelder_Schreiben(Me, "APPPARAMETER", Nothing, Nothing)


    End Sub

    Private Sub FrmEinstAllgBarcodescanner_Load(sender As Object, e As EventArgs) Handles Me.Load

        Pure_Formularfelder_Laden(Me, "APPPARAMETER", Nothing, Nothing)


        Protokoll.WriteEntry("Modul Einstellungen Barcodescanner wurde aufgerufen", 999)

        ' The help text is built up in Meldung, which is not declared in this class.
        Meldung = "Um zu erkennen, dass die folgenden Zeichen ein Barcode sind - und um zu erkennen, dass die Zeichen, die gerade eingelesen wurden ein Barcode war empfehlen wir den Einsatz von einem Präfix- und einem Suffix-Zeichen" & vbNewLine
        Meldung = Meldung & "insbesondere, wenn Sie im Barcode Sonderzeichen wie - (Minus) oder + (Plus) einsetzen kann CSI sonst nicht erkennen, ob es ein Barcode war oder eine Mengeneingabe." & vbNewLine
        Meldung = Meldung & "Wir empfehlen als Präfix (vorangestelltes Zeichen): <" & vbNewLine
        Meldung = Meldung & "und als Suffix (nachgestelltes Zeichen): >" & vbNewLine
        Meldung = Meldung & "Lassen Sie die Felder leer, wenn kein Präfix oder Suffix verwendet werden soll." & vbNewLine
        Meldung = Meldung & "Es funktioniert aber nur, wenn sowohl Präfix als auch Suffix hinterlegt sind (nur eines klappt nicht!) - und die Zeichen müssen unterschiedlich sein." & vbNewLine
        Meldung = Meldung & "Die Zeichen müssen auch im Barcodescanner einprogrammiert werden!"
        LblHinweise.Text = Meldung

    End Sub

    Private Sub CmdBarcodeStandard_Click(sender As Object, e As EventArgs) Handles cmdBarcodeStandard.Click
        ' After either button, both fields end up read-only, so the user can only change them with
        ' these two buttons.
        txtBarcodeSuffix.ReadOnly = False
        txtBarcodePräfix.ReadOnly = False
        txtBarcodePräfix.Text = "<"
        txtBarcodeSuffix.Text = ">"
        txtBarcodeSuffix.ReadOnly = True
        txtBarcodePräfix.ReadOnly = True
    End Sub

    Private Sub CmdLeeren_Click(sender As Object, e As EventArgs) Handles cmdLeeren.Click
        txtBarcodeSuffix.ReadOnly = False
        txtBarcodePräfix.ReadOnly = False
        txtBarcodePräfix.Text = ""
        txtBarcodeSuffix.Text = ""
        txtBarcodeSuffix.ReadOnly = True
        txtBarcodePräfix.ReadOnly = True
    End Sub
End Class
