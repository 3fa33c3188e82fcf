''' <summary>
''' The states and progress reports that the background workers share with the forms.
''' </summary>
Public Enum BGW_Status
    AUS
    LAEUFT
    FERTIG
    ABBRUCH
End Enum

Public Enum Abgleich_Status
    AUS
    GESTARTET
End Enum

Public Enum BGWProgressArt
    MELDUNG
    FEHLER
    FORTSCHRITTSANZEIGE
    DGVSTATUSMELDUNG
    DGVSTATUSMELDUNG_GELB
    DGVSTATUSWARNMELDUNG
    HINWEISFORMULAR
    MESSAGEBOX
End Enum

Public Enum DGVStatustabelle
    ARTIKEL
End Enum

''' <summary>
''' A Structure: a worker reuses one value for several ReportProgress calls, and each call hands
''' on its own copy.
''' </summary>
Public Structure BGWProgress
    Public Art As BGWProgressArt
    Public Meldung As String
    Public DGVStatusmeldung As String
    Public Labeltext As String
    Public Counter As Integer
    Public Rekordanzahl As Integer
End Structure
