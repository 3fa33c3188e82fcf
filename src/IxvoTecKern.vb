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

''' <summary>The rest of the shared helpers of Module IxvoTec.</summary>
Partial Module IxvoTec
    ''' <summary>The SMTP settings that Email_ProtokollParameter_Zusammenstellen fills.</summary>
    Public Structure SMTPProtokollParameterStruct
        Public AuthPassword As String
        Public AuthUser As String
        Public SMTPServer As String
        Public Mailfrom As String
        Public Mailto As String
        Public EmailNotice_Hard_Error As Boolean
        Public EnableSSL As Boolean
        Public SMTPPort As Integer
        Public Prio As Integer
    End Structure
    Public SMTPProtokollParameter As SMTPProtokollParameterStruct

    ''' <summary>The program's own expiry date: False once today is after it.</summary>
    Public Function CheckAblaufdatum(ByVal Ablaufdatum As Date) As Boolean
        If Today > Ablaufdatum Then
            MessageBox.Show("Diese Programmversion ist am " & Ablaufdatum.ToShortDateString & " abgelaufen.", "IxvoTec", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The licence file is encoded; this program decodes nothing here, so every licence file is
    ''' refused and the program runs as a demo.
    ''' </summary>
    Public Function Text_Entschluesseln(ByVal Schluessel As String, ByVal Text As String, ByVal p3 As Boolean) As String
        Return ""
    End Function

    ''' <summary>Every control below the given one, at any depth; Nothing gives none.</summary>
    Public Function AllControls(ByVal Elternteil As Control) As IEnumerable(Of Control)
        Dim Liste As New List(Of Control)
        If Elternteil Is Nothing Then Return Liste
        For Each c As Control In Elternteil.Controls
            Liste.Add(c)
            Liste.AddRange(AllControls(c))
        Next
        Return Liste
    End Function

    ''' <summary>Whether a form of that name is open; the name is compared ignoring case.</summary>
    Public Function FormIsLoaded(ByVal Formularname As String) As Boolean
        For Each f As Form In Application.OpenForms
            If String.Equals(f.Name, Formularname, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    ''' <summary>Deletes the files with that extension in the folder that are older than the given days.</summary>
    Public Sub DeleteFilesAfterXDays(ByVal Ordner As String, ByVal Tage As Integer, ByVal Endung As String)
        If Not IO.Directory.Exists(Ordner) Then Exit Sub
        For Each Datei As String In IO.Directory.GetFiles(Ordner, "*." & Endung)
            Try
                If IO.File.GetLastWriteTime(Datei) < Now.AddDays(-Tage) Then IO.File.Delete(Datei)
            Catch ex As Exception
                Protokoll.WriteErrorEntry("DeleteFilesAfterXDays: " & ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>Logs the decimal separator; one other than the comma gets a note in the log.</summary>
    Public Sub Dezimaltrennerzeichen_Pruefen()
        Dim Trenner As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Protokoll.WriteEntry("Dezimaltrennzeichen: " & Trenner, 999)
        If Trenner <> "," Then Protokoll.WriteEntry("Hinweis: Das Dezimaltrennzeichen ist nicht das Komma.", 999)
    End Sub

    Public Sub SysInfo_in_Protokoll()
        Protokoll.WriteEntry("Betriebssystem: " & Environment.OSVersion.ToString & ", 64 Bit: " & Environment.Is64BitProcess.ToString &
                             ", Rechner: " & Environment.MachineName & ", Benutzer: " & Environment.UserName &
                             ", Kultur: " & Globalization.CultureInfo.CurrentCulture.Name, 999)
    End Sub

    ''' <summary>Opens the log folder in the file manager; a missing file manager does no harm.</summary>
    Public Sub Protokollordneröffnen()
        Dim Ordner As String = CommonAppDataFolder & "\Protokoll"
        Try
            If Not IO.Directory.Exists(Ordner) Then IO.Directory.CreateDirectory(Ordner)
            Process.Start(Ordner)
        Catch ex As Exception
            Meldung = "Der Ordner " & Ordner & " kann nicht geöffnet werden: " & ex.Message
            MessageBox.Show(Meldung, "IxvoTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>Adds a row to the status table (made when missing) of DGVStatusDataset.</summary>
    Public Sub Abgleich_DGVStatus_Eintragen(ByVal Tabelle As DGVStatustabelle, ByVal Text As String, ByVal Farbe As Meldungsfarbe)
        Dim Name As String = Tabelle.ToString
        If Not DGVStatusDataset.Tables.Contains(Name) Then
            Dim t As New DataTable(Name)
            t.Columns.Add("UHRZEIT", GetType(Date))
            t.Columns.Add("EREIGNIS", GetType(String))
            t.Columns.Add("FEHLERSTATUS", GetType(Integer))
            DGVStatusDataset.Tables.Add(t)
        End If
        ' By name: FrmAbgleich.DGVEinstellen makes the table with an ID column in front.
        Dim Zeile As DataRow = DGVStatusDataset.Tables(Name).NewRow
        Zeile("UHRZEIT") = Now
        Zeile("EREIGNIS") = Text
        Zeile("FEHLERSTATUS") = CInt(Farbe)
        DGVStatusDataset.Tables(Name).Rows.Add(Zeile)
    End Sub
End Module

''' <summary>Creates a form of this program by its class name.</summary>
Public Class ObjectFinder
    Public Shared Function CreateForm(ByVal Formularname As String) As Form
        Dim Typ As Type = Reflection.Assembly.GetExecutingAssembly.GetType("IxvoTec." & Formularname, False, True)
        If Typ Is Nothing OrElse Not GetType(Form).IsAssignableFrom(Typ) Then Return Nothing
        Return CType(Activator.CreateInstance(Typ), Form)
    End Function
End Class

''' <summary>Reads values from an INI file ([section] key=value).</summary>
Public Class INIAccess
    Public Function INIRead(ByVal Datei As String, ByVal Abschnitt As String, ByVal Schluessel As String, ByVal Vorgabe As String) As String
        If Not IO.File.Exists(Datei) Then Return Vorgabe
        Dim Aktuell As String = ""
        For Each Zeile As String In IO.File.ReadAllLines(Datei)
            Dim z As String = Zeile.Trim
            If z.StartsWith("[") AndAlso z.EndsWith("]") Then
                Aktuell = z.Substring(1, z.Length - 2).Trim
            ElseIf String.Equals(Aktuell, Abschnitt, StringComparison.OrdinalIgnoreCase) AndAlso z.Contains("=") Then
                Dim Pos As Integer = z.IndexOf("="c)
                If String.Equals(z.Substring(0, Pos).Trim, Schluessel, StringComparison.OrdinalIgnoreCase) Then Return z.Substring(Pos + 1).Trim
            End If
        Next
        Return Vorgabe
    End Function
End Class

Partial Module IxvoTec
    ''' <summary>
    ''' Scales a picture to fit Breite x Hoehe, keeping its proportions, and saves it as JPEG with
    ''' that quality; Quelle and Ziel may be the same file.
    ''' </summary>
    Public Sub ResizePicture(ByVal Quelle As String, ByVal Ziel As String, ByVal Breite As Integer, ByVal Hoehe As Integer, ByVal Qualitaet As Integer, ByVal p6 As Boolean)
        Dim Original As Image
        Using Strom As New IO.MemoryStream(IO.File.ReadAllBytes(Quelle))
            Original = Image.FromStream(Strom)
        End Using
        Dim Faktor As Double = Math.Min(1.0, Math.Min(Breite / Original.Width, Hoehe / Original.Height))
        Using Neu As New Bitmap(Math.Max(1, CInt(Original.Width * Faktor)), Math.Max(1, CInt(Original.Height * Faktor)))
            Using g As Graphics = Graphics.FromImage(Neu)
                g.DrawImage(Original, 0, 0, Neu.Width, Neu.Height)
            End Using
            Original.Dispose()
            Dim Codec As Imaging.ImageCodecInfo = Imaging.ImageCodecInfo.GetImageEncoders.First(Function(c) c.FormatID = Imaging.ImageFormat.Jpeg.Guid)
            Dim Parameter As New Imaging.EncoderParameters(1)
            Parameter.Param(0) = New Imaging.EncoderParameter(Imaging.Encoder.Quality, CLng(Qualitaet))
            ' Saved through .NET's file calls: GDI+ would take a backslash path as a file name outside Windows.
            Using Strom As New IO.MemoryStream
                Neu.Save(Strom, Codec, Parameter)
                IO.File.WriteAllBytes(Ziel, Strom.ToArray)
            End Using
        End Using
    End Sub
End Module
