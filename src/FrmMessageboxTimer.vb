''' <summary>
''' Message box that closes itself after MessageboxCloseTime seconds (0 or less: only by OK).
''' </summary>
Public Class FrmMessageboxTimer

    Public Enum BildEnum
        Information
        Ausrufezeichen
        Fehler
    End Enum

    Public Messageboxmeldung As String = ""
    Public MessageboxTitel As String = ""
    Public Bild As BildEnum = BildEnum.Information
    ''' <summary>Seconds until the window closes by itself.</summary>
    Public MessageboxCloseTime As Integer = 0

    Private Sub FrmMessageboxTimer_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = MessageboxTitel
        LblMessage.Text = Messageboxmeldung

        ' Any value other than Ausrufezeichen or Fehler, including Information, gets the
        ' information icon.
        Select Case Bild
            Case BildEnum.Ausrufezeichen
                PicBild.Image = SystemIcons.Exclamation.ToBitmap
            Case BildEnum.Fehler
                PicBild.Image = SystemIcons.Error.ToBitmap
            Case Else
                PicBild.Image = SystemIcons.Information.ToBitmap
        End Select

        If MessageboxCloseTime > 0 Then
            ' Converts seconds to the timer's milliseconds, so 5 becomes 5000.
            TimerSchließen.Interval = MessageboxCloseTime * 1000
            TimerSchließen.Start()
        End If
    End Sub

    Private Sub TimerSchließen_Tick(sender As Object, e As EventArgs) Handles TimerSchließen.Tick
        ' Stopped before closing so it cannot fire again. An automatic close reports OK.
        TimerSchließen.Stop()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub FrmMessageboxTimer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Stops the timer however the window was closed, so no tick can arrive after closing.
        TimerSchließen.Stop()
    End Sub

End Class
