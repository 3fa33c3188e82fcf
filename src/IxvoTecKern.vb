''' <summary>
''' The shared core of Module IxvoTec: messages, the log, the data folder and the conversions of
''' database values that every form uses.
''' </summary>
Partial Module IxvoTec
    ''' <summary>The text of the last message; forms and workers fill it before they show or log it.</summary>
    Public Meldung As String = ""

    Public Protokoll As Protokolldatei
    Public Protokollfunktion As Boolean = False
    ''' <summary>Entries below this level are not written; 999 is always written.</summary>
    Public Protokoll_Protokollierstufe As Integer = 0

    Public Enum Meldungsfarbe
        neutral = 0
        hellgrün = 1
        grün = 2
        hellgelb = 3
        gelb = 4
        hellrot = 5
        rot = 6
    End Enum

    Private _CommonAppDataFolder As String = ""
    ''' <summary>The program's data folder, without a trailing backslash.</summary>
    Public Property CommonAppDataFolder() As String
        Get
            Return _CommonAppDataFolder
        End Get
        Set(ByVal value As String)
            _CommonAppDataFolder = value
        End Set
    End Property

    Public Function IsIde() As Boolean
        Return Debugger.IsAttached
    End Function

    ''' <summary>Version text from the version constants in mdlGlobal; Lang adds the long number.</summary>
    Public Function GetProgrammversion(ByVal Lang As Boolean) As String
        Dim Kurz As String = "Version " & (InterneProgrammVersionNummerLang \ 1000).ToString
        If Lang Then Return Kurz & " (" & InterneProgrammVersionNummerLang.ToString & ")"
        Return Kurz
    End Function

    Public Function GetCallingProcedure() As String
        Dim Rahmen As StackFrame = New StackTrace().GetFrame(2)
        If Rahmen Is Nothing OrElse Rahmen.GetMethod Is Nothing Then Return ""
        Return Rahmen.GetMethod.DeclaringType.Name & "." & Rahmen.GetMethod.Name
    End Function

    Public Function StringNOTDBNull(ByVal Wert As Object, ByVal Vorgabe As String) As String
        If Wert Is Nothing OrElse IsDBNull(Wert) Then Return Vorgabe
        Return Wert.ToString
    End Function

    ''' <summary>Also reads the texts "TRUE"/"FALSE" and numbers; anything else gives the default.</summary>
    Public Function BooleanNotDBnull(ByVal Wert As Object, ByVal Vorgabe As Boolean) As Boolean
        If Wert Is Nothing OrElse IsDBNull(Wert) Then Return Vorgabe
        If TypeOf Wert Is Boolean Then Return CBool(Wert)
        Dim Text As String = Wert.ToString.Trim.ToUpper
        If Text = "TRUE" OrElse Text = "WAHR" Then Return True
        If Text = "FALSE" OrElse Text = "FALSCH" Then Return False
        If IsNumeric(Text) Then Return Val(Text) <> 0
        Return Vorgabe
    End Function

    Public Function IntegerNotDBNull(ByVal Wert As Object, ByVal Vorgabe As Integer) As Integer
        If Wert Is Nothing OrElse IsDBNull(Wert) OrElse Not IsNumeric(Wert) Then Return Vorgabe
        Return CInt(Wert)
    End Function

    Public Function DoubleNOTDBNull(ByVal Wert As Object, ByVal Vorgabe As Double) As Double
        If Wert Is Nothing OrElse IsDBNull(Wert) OrElse Not IsNumeric(Wert) Then Return Vorgabe
        Return CDbl(Wert)
    End Function

    Public Function DateNOTDBNull(ByVal Wert As Object, ByVal Vorgabe As Date) As Date
        If Wert Is Nothing OrElse IsDBNull(Wert) OrElse Not IsDate(Wert) Then Return Vorgabe
        Return CDate(Wert)
    End Function

    Public Function Replacestr(ByVal Text As String, ByVal Suchen As String, ByVal Ersetzen As String) As String
        If Text Is Nothing Then Return ""
        If String.IsNullOrEmpty(Suchen) Then Return Text
        Return Text.Replace(Suchen, Ersetzen)
    End Function

    Public Function ListOf2String(ByVal Liste As List(Of String), ByVal Trenner As Char) As String
        If Liste Is Nothing Then Return ""
        Return String.Join(Trenner, Liste)
    End Function
End Module
