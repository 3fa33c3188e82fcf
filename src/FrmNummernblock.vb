''' <summary>
''' Number pad for the quantity of the counting form. Every key writes straight into TxtMge of
''' the FrmInventur that opened it (which empties the field first) and then calls its
''' FührendeNullCheck. That form is created with New and embedded in the main window, so the
''' default instance of FrmInventur is not the one to write to: the Owner is used if set,
''' otherwise the open FrmInventur from Application.OpenForms. Enter closes the pad.
''' </summary>
Public Class FrmNummernblock

    ''' <summary>
    ''' The counting form whose TxtMge receives the input, or Nothing if none is open.
    ''' </summary>
    Private Function Zielformular() As FrmInventur
        If TypeOf Me.Owner Is FrmInventur Then Return CType(Me.Owner, FrmInventur)
        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is FrmInventur Then Return CType(frm, FrmInventur)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Sets the new text in TxtMge and removes a leading zero there.
    ''' </summary>
    Private Sub MengeSetzen(ByVal NeuerText As String)
        Dim Ziel As FrmInventur = Zielformular()
        If Ziel Is Nothing Then Exit Sub
        Ziel.TxtMge.Text = NeuerText
        Ziel.FührendeNullCheck()
    End Sub

    Private Function MengeLesen() As String
        Dim Ziel As FrmInventur = Zielformular()
        If Ziel Is Nothing Then Return ""
        Return Ziel.TxtMge.Text
    End Function

    Private Sub Ziffer_Click(sender As Object, e As EventArgs) Handles Cmd0.Click, Cmd1.Click, Cmd2.Click, Cmd3.Click, Cmd4.Click, Cmd5.Click, Cmd6.Click, Cmd7.Click, Cmd8.Click, Cmd9.Click
        MengeSetzen(MengeLesen() & CType(sender, Button).Text)
    End Sub

    ''' <summary>
    ''' Only one comma; a comma on an empty field becomes "0,".
    ''' </summary>
    Private Sub CmdKomma_Click(sender As Object, e As EventArgs) Handles CmdKomma.Click
        Dim Menge As String = MengeLesen()
        If Menge.Contains(",") Then Exit Sub
        If Menge = "" Then Menge = "0"
        MengeSetzen(Menge & ",")
    End Sub

    Private Sub CmdZurück_Click(sender As Object, e As EventArgs) Handles CmdZurück.Click
        Dim Menge As String = MengeLesen()
        If Menge.Length > 0 Then MengeSetzen(Menge.Substring(0, Menge.Length - 1))
    End Sub

    Private Sub CmdLöschen_Click(sender As Object, e As EventArgs) Handles CmdLöschen.Click
        MengeSetzen("")
    End Sub

    Private Sub CmdEnter_Click(sender As Object, e As EventArgs) Handles CmdEnter.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The keyboard works like the pad: digits, comma or point, Backspace, Delete/Escape
    ''' (clears), Enter. Handled here, before a focused pad button could take Enter as its click.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.D0 To Keys.D9
                MengeSetzen(MengeLesen() & CStr(keyData - Keys.D0))
            Case Keys.NumPad0 To Keys.NumPad9
                MengeSetzen(MengeLesen() & CStr(keyData - Keys.NumPad0))
            Case Keys.Oemcomma, Keys.OemPeriod, Keys.Decimal
                CmdKomma_Click(CmdKomma, EventArgs.Empty)
            Case Keys.Back
                CmdZurück_Click(CmdZurück, EventArgs.Empty)
            Case Keys.Delete, Keys.Escape
                CmdLöschen_Click(CmdLöschen, EventArgs.Empty)
            Case Keys.Enter
                ' The Enter key's release reaches the counting form's barcode field; the tag lets it pass there once.
                If Zielformular() IsNot Nothing Then Zielformular().TxtBarCd.Tag = "PANELENTER"
                CmdEnter_Click(CmdEnter, EventArgs.Empty)
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
        Return True
    End Function

End Class
