''' <summary>
''' Die Angaben für die Prüfung auf neue Programmversionen. FrmHauptform füllt sie,
''' FrmCheckforUpdates liest sie bei jedem Anzeigen neu.
''' </summary>
Public Module mdlUpdatecheck

    Public Structure UpdatecheckStruct
        Public CheckforFull As Boolean
        Public CheckforBeta As Boolean
        Public Silent As Boolean
        Public URL_PHP_FULL As String
        Public URL_PHP_BETA As String
        Public ChangeURLPath As String
        Public CurrentFullVersion As Integer
    End Structure

    Public Updatecheck As UpdatecheckStruct

    ''' <summary>Zeitlimit für Anfragen an den Updateserver (Millisekunden).</summary>
    Public Const UpdateTimeoutMs As Integer = 5000

    ''' <summary>WebClient mit kurzem Zeitlimit.</summary>
    Private Class UpdateWebClient
        Inherits System.Net.WebClient
        Protected Overrides Function GetWebRequest(address As Uri) As System.Net.WebRequest
            Dim req As System.Net.WebRequest = MyBase.GetWebRequest(address)
            If req IsNot Nothing Then req.Timeout = UpdateTimeoutMs
            Return req
        End Function
    End Class

    ''' <summary>Lädt den Text an der Adresse, Zeilenenden als CR LF; wirft bei einem Fehler.</summary>
    Public Function Update_TextLaden(ByVal url As String) As String
        Using wc As New UpdateWebClient
            wc.Encoding = System.Text.Encoding.UTF8
            Return wc.DownloadString(url).Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        End Using
    End Function

End Module
