''' <summary>
''' The program's log file. Entries are appended with date and time; the background workers write
''' to it too, so every write is locked. After Close a write does nothing.
''' </summary>
Public Class Protokolldatei
    Private ReadOnly Dateiname As String
    Private ReadOnly Sperre As New Object
    Private Geschlossen As Boolean = False

    Public Sub New(ByVal Pfad As String)
        Dateiname = Pfad
        Dim Ordner As String = IO.Path.GetDirectoryName(Pfad)
        If Ordner <> "" AndAlso Not IO.Directory.Exists(Ordner) Then IO.Directory.CreateDirectory(Ordner)
        WriteEntry("Protokoll gestartet: " & GetProgrammversion(True), 999)
    End Sub

    ''' <summary>Writes the entry when its level reaches Protokoll_Protokollierstufe (999 always).</summary>
    Public Sub WriteEntry(ByVal Text As String, ByVal Stufe As Integer)
        If Stufe < Protokoll_Protokollierstufe Then Exit Sub
        Schreiben(Text)
    End Sub

    Public Sub WriteEntryProcedure(ByVal Text As String, ByVal Stufe As Integer)
        If Stufe < Protokoll_Protokollierstufe Then Exit Sub
        Schreiben("[" & GetCallingProcedure() & "] " & Text)
    End Sub

    Public Sub WriteErrorEntry(ByVal Text As String)
        Schreiben("FEHLER: " & Text)
    End Sub

    Public Sub Close()
        SyncLock Sperre
            Geschlossen = True
        End SyncLock
    End Sub

    Private Sub Schreiben(ByVal Text As String)
        SyncLock Sperre
            If Geschlossen Then Exit Sub
            Try
                IO.File.AppendAllText(Dateiname, Now.ToString("dd.MM.yyyy HH:mm:ss") & vbTab & Text & vbNewLine)
            Catch ex As Exception
            End Try
        End SyncLock
    End Sub
End Class
