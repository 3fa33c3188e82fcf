''' <summary>
''' Shows the text downloaded from the address given to the constructor. If the download throws, the
''' box shows a message with that address and the exception text instead, and the error is logged
''' when a log exists.
''' </summary>
Public Class FrmChangelog

    Private ChangelogURL As String = ""

    Public Sub New(ByVal url As String)
        InitializeComponent()
        ChangelogURL = url
    End Sub

    Private Sub FrmChangelog_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor
        Try
            TxtChangelog.Text = Update_TextLaden(ChangelogURL)
        Catch ex As Exception
            TxtChangelog.Text = "Die Neuerungen konnten nicht geladen werden." & vbCrLf & vbCrLf & ChangelogURL & vbCrLf & ex.Message
            If Not Protokoll Is Nothing Then Protokoll.WriteErrorEntry("FrmChangelog: " & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
        ' Runs in both the success and the error case, so the box opens at the start of the text
        ' with nothing selected.
        TxtChangelog.SelectionStart = 0
        TxtChangelog.SelectionLength = 0
    End Sub

    Private Sub CmdOK_Click(sender As System.Object, e As System.EventArgs) Handles CmdOK.Click
        Me.Close()
    End Sub
End Class
