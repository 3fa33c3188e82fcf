Imports System.Data
Imports System.Data.SqlClient
Imports FirebirdSql.Data.FirebirdClient

Module mdlGlobal

    ''' <summary>
    ''' Diese LONG-Version gibt eine fortlaufende Nummer und eine jeweils um 1 höher liegende Zahl 
    ''' zurück, sobald eine neue Funktionalität in das Programm implementiert wird 
    ''' oder wichtige Bugfixes enthalten sind.
    ''' Die interne Versionsnummer (mit 3 Stellen) wird nach jedem Compile automatisch fortlaufend 
    ''' erhöht und sollte identisch (Versionsüberwachung, Kopierschutz, Versionshistorie) 
    ''' mit den Nummern der veröffentlichten Programmversion sein. 
    ''' Momentan sind beide Nummerierungen fortlaufend synchron.
    ''' Die Nummerierung im ***KURZFORMAT*** ist flexibel und wird wie folgt konstruiert:
    ''' ******* Die ersten vier bis fünf Ziffern sind das Datum des ersten Releasetages JJJJWW.
    ''' ******* Die fünfte oder sechste Ziffer ist eine fortlaufende Nummerierung übers Jahr (10 mögliche Bauten pro Woche). 
    '''         Wenn das erste Release in der Woche das Release 1 darstellt, dann haben Das erste Release in der ersten, zweiten,  
    '''         dritten... KW die Nummer 1. Das zweite Release in der ersten bzw. dritten KW wäre die Nummer 11, in der zweiten KW  
    '''         die Nummer 12. Das zweite Release der dritten KW ist die Nummer 13.
    ''' </summary>
    Public Const InterneProgrammVersionNummerLang As Integer = 2006001
    ''' <summary>
    ''' This is the long number without its last three digits: 2006001 \ 1000 = 2006. Change both
    ''' together.
    ''' </summary>
    Public Const InterneProgrammVersionNummerKurz As Integer = 2006

    ''' <summary>
    ''' This is text with dots, not a Date like CSIABLAUFDATUM. Any code that turns it into a Date
    ''' must use a matching format or culture.
    ''' </summary>
    Public Const MindestDatum As String = "10.09.2021"

    ''' <summary>
    ''' Jede Meldung der Artikeltabelle wird mit diesem Präfix eingeleitet.
    ''' </summary>
    Public Const ProgrammPräfix As String = "CSI:"

    ''' <summary>
    ''' A Visual Basic date literal is always read month first, whatever the culture, so #1/31/2028#
    ''' is January 31.
    ''' </summary>
    Public Const CSIABLAUFDATUM As Date = #1/31/2028#

#Region "ERPs"
    Public DBVersion As Integer = 3
#End Region

#Region "Programmoberfläche"

    Public BPAnmeldung As Boolean = False

#End Region

#Region "Firebird"
    Public FBDatenbankzugriff_Embedded As Boolean = True
#End Region

#Region "BDE-Abgleich"
    Public Status_Artikelabgleich As Abgleich_Status = Abgleich_Status.AUS
    Public Status_Inventurabgleich As Abgleich_Status = Abgleich_Status.AUS
#End Region

#Region "Strukturen"

    ''' <summary>
    ''' Wird benötigt um beim Editieren der Parameter überprüfen zu können ob Bild und Text vorhanden sind
    ''' und steuert, ob der WM aktiviert werden kann.
    ''' </summary>
    Public Structure Wasserzeichen_Felder

        Public Originalbild As Bitmap
        Public LOGOBILD As Bitmap
        Public GRAPHIC_AUTOTRANSPARENCY As Boolean
        Public GRAPHIC_CONVERT2GREY As Boolean
        Public GRAPHIC_POSITION As String
        Public GRAPHIC_SCALE As Integer
        Public GRAPHIC_TRANSPARENCY As String
        Public GRAPHIC_TRANSPARENCY_COLOR As Color
        Public USE_GRAPHIC As Boolean

        ''' <summary>
        ''' This holds a control, not a string. Copying the structure copies only the reference, so
        ''' every copy points to the same EditBox. The same goes for both Bitmap fields.
        ''' </summary>
        Public WATERMARK_TEXT As PureComponents.EntrySet.Controls.EditBox
        Public TEXT_POSITION As String
        Public TEXT_TRANSPARENCY As String
        Public USE_TEXT As Boolean

    End Structure

    Public Structure IxvoTecLizenzInformation
        Public KDNr As String
        Public KDName As String
        Public KDOrt As String
        Public KDPLZ As String
        Public ProgrammName As String
        Public LizenzEndeDatum As Date
        Public IST_DEMOVERSION As Boolean

    End Structure

#End Region

#Region "Für Rabattgruppeneditor benötigt"

    Public TempOrdner_Artikel As String

#End Region

#Region "Global Einst"

    Public ProgrammStartParameter As String

#End Region

#Region "Globale ERP-Verknüpfung"

    ''' <summary>
    ''' Beim Verließern des Programmes muss überprüft werden, ob gerade ein Hintergrundprozess läuft. 
    ''' Wenn ja wird nachgefragt, ob das Programm wirklich verlassen werden soll.
    ''' BGW_up "gehört" zum Prozess, der den Artikelbestand im ERP aktuell hält.
    ''' </summary>
    Public BGWUP_Artikel_Status As BGW_Status = BGW_Status.AUS

    ''' <summary>
    ''' This starts at 0 and keeps its value for the whole program run, because module fields are
    ''' shared.
    ''' </summary>
    Public Abbruch_Angefordert_Counter As Integer = 0


    ''' <summary>
    ''' The DataSet is created once when the module starts, and every form that uses it shares the
    ''' same instance.
    ''' </summary>
    Public DGVStatusDataset As New DataSet
    ''' <summary>
    ''' Wird unmittelbar nach dem Start der ERP-Software von CS-Inventur befüllt, damit die Verbindung von 
    ''' ZDAL mit CSI benutzt werden kann ohne dass zu viele ZDAL-Instanzen laufen.
    ''' </summary>
    Public FBDataBaseConnection_for_Reorg As FirebirdSql.Data.FirebirdClient.FbConnection = Nothing

#End Region

#Region "BDE-Abgleich"
    Public BGW_Inventurabgleich_Status As BGW_Status = BGW_Status.AUS
    Public BGW_BP_INV_Abgleich_Status As BGW_Status = BGW_Status.AUS


#End Region
#Region "FB-Adapter und -Connection"
    ''' <summary>
    ''' These adapter numbers are one shared set of keys, together with FBDataAdapter_BPParameter =
    ''' 10. A new number must not repeat 10, 12, 13, 100, 110 to 170, 171 or 172.
    ''' </summary>
    Public Const FBDataAdapter_FELDZUWEISUNGEN_Einzel As Integer = 100


    Public Const FBDataAdapter_ShowTables As Integer = 12
    Public Const FBDataAdapter_UsedIdentifiers = 13

    Public Const FBDataAdapter_FELDZUWEISUNGEN_Artikel = 110
    Public Const FBDataAdapter_FELDZUWEISUNGEN_Gesamt = 120
    Public Const FBDataAdapter_FELDZUWEISUNGEN_Lager = 130
    Public Const FBDataAdapter_CSIArtikel = 140
    ''' <summary>
    ''' Visual Basic ignores case, so a new constant name must differ from these by more than case.
    ''' </summary>
    Public Const fbdataAdapter_CSILager = 150
    Public Const fbdataadapter_CSIInventur = 160
    Public Const fbdataadapter_Inventurprotokoll = 170
    Public Const FBDataAdapter_BPFelder = 171
    Public Const fbdataadapter_CSIInventurALLE As Integer = 172


    Public FB_CON_ArtikelLager As FbConnection
    Public FBcsb_ArtikelLager As FbConnectionStringBuilder
#End Region

    Public Einstform As Form
    Public frmFeldlupe As FrmFeldlupe
    Public frmPasswordInputBox As FrmPasswordInputBox
    Public frmInventur As FrmInventur
    Public frmInventur2BP As FrmInventur2BP
    Public frmNummernblock As FrmNummernblock
    Public frmArtikeltabelle As FrmArtikeltabelle
    Public AnzeigeFormular As Form

    Public BPParameter_ID As Long
    Public BPParameter2_ID As Long
    Public Const FBDataAdapter_BPParameter As Integer = 10

    ''' <summary>
    ''' This is a Structure, so assigning it to a local copies it. Changes to the copy's value
    ''' fields never reach this module field.
    ''' </summary>
    Public Wasserzeichen As Wasserzeichen_Felder
    Public MediaQueueFormular As Form
    ''' <summary>
    ''' This is a value copy like Wasserzeichen: write changes back to CSILizenz, not to a local
    ''' copy.
    ''' </summary>
    Public CSILizenz As IxvoTecLizenzInformation

    Public Const Lizenzschlüssel_Individuell As String = ""

End Module

    Friend Structure JsonWerteStrukt
        Dim JsonFeldTyp As JsonFeldTypEnum
        Dim JSonKey As String
        ''' <summary>
        ''' JsonFeldTyp tells how to read this Object. A new structure has Nothing here and
        ''' JsonFeldTyp = STRING.
        ''' </summary>
        Dim JSonValue As Object
    End Structure

    ''' <summary>
    ''' Array das vom Parser eines json-Strings aufgefüllt wird und nur aus nur einem Array-Feldnamen besteht 
    ''' </summary>
    Structure ChilkatJSonArrayFeldNameInhaltStrukt
        Dim JsonFeldname As String
        Dim JSonArray As Chilkat.JsonArray
    End Structure

    ''' <summary>
    ''' Beim Einlesen eines Json-Strings unterm Lupentool wird auf der Ebene unterhalb des Feldnamens vom JsonArray gewechselt.
    ''' Bei einem Array-Fieldname muss auch auf Objektebene gewechselt werden, da die Daten eines Feldes ja in Objekten 
    ''' gespeichert sind.
    ''' </summary>
    Structure ChilkatJSonObjectFeldNameInhaltStrukt
        Dim JsonFeldname As String
        Dim JSonobjekt As Chilkat.JsonObject
    End Structure

    Public Structure Chilkat_FTPDatei_struktur
        Dim FullFileName As String
        Dim Pathname As String
        Dim Filename As String
        Dim FileLength As Long
        Dim Permissions As String
        Dim IsDirectory As Boolean
        Dim LastWriteTime As Date
    End Structure

    Structure Chilkat_FTPZugang_Struktur
        Dim FTP_Benutzername As String
        Dim FTP_Kennwort As String
        ''' <summary>
        ''' This is Nothing in a new structure until a Uri is assigned.
        ''' </summary>
        Dim FTP_Ordneradresse As Uri
        Dim FTP_Rootfolder As String
        Dim FTP_UsePassive As Boolean
        Dim FTP_Hostname As String
        Dim FTP_Port As Integer
        Dim FTP_SSLArt As String
        Dim FTP_TimeOut As Integer
        Dim FTP_SSH As Boolean
    End Structure

    Structure Chilkat_HTTPDaten_Struktur
        Dim Shopadresse As String
        Dim APIUser As String
        Dim APIPassword As String
        Dim UseDigestAuth As Boolean
        Dim UseBasicAuth As Boolean
    End Structure

    Structure Chilkat_SSHTunnel_Struktur
        Dim SSHTunnelUsername As String
        Dim SSHTunnelPassword As String
        Dim SSHTunnelHost As String
        Dim SSHTunnelListenIP As String
        Dim SSHTunnelRemotePort As Integer
        Dim SSHTunnelPort As Integer
        Dim SSHTunnelLocalPort As Integer
    End Structure

    ''' <summary>
    ''' empty = 0 is the value of a result variable that was never assigned.
    ''' </summary>
    Public Enum Chilkat_Upload_Result
        empty = 0
        sourcenotfound = 1
        success = 2
        existing = 3
        [error] = 4
    End Enum

    ''' <summary>
    ''' STRING is 0, so any JsonFeldTypEnum that was never set reads as STRING.
    ''' </summary>
    Public Enum JsonFeldTypEnum
        [STRING]
        NUMBER
        INT
        BOOL
        ARRAY
    End Enum
