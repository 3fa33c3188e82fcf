' Replacement for Visual Basic's run-time member My.Computer.Audio (Devices.Audio) in the program's
' calls. Under Mono its Play loads the file on a thread-pool thread, where a missing file ends the
' whole program. Here the file is loaded at the call, so that the caller's Try sees the error, and
' only the sound itself plays in the background (the program plays nothing else).
Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Audio As New Klang
    End Class

    Friend Class Klang
        Public Sub Play(ByVal location As String, ByVal playMode As AudioPlayMode)
            Dim Spieler As New Media.SoundPlayer(location)
            Spieler.Load()
            Spieler.Play()
        End Sub
    End Class

End Namespace
