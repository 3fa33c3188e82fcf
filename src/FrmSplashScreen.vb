' Runs the startup checks and opens the login form once they pass. The load handler first refuses
' a second running instance, then picks a data folder per install directory, and only then calls
' StartParameterCheck, because that method builds the log file from that folder. All later log
' writes need the log object it creates. Next it splits the büro+ version read from the registry
' and compares it with 6990, and checks the decimal separator. A one-shot timer then shows
' FrmLogin. Dragging the logo moves the borderless window.
Imports System.IO

Public NotInheritable Class FrmSplashScreen

    ''' <summary>
    ''' Drag state: set on MouseDown over the logo and read by MouseMove until MouseUp clears it.
    ''' </summary>
    Dim MaustasteGedrückt As Boolean
    Dim LastLocation As Point

    Private Sub SplashScreen_Load(ByVal sender As Object,
                                  ByVal e As System.EventArgs) _
        Handles MyBase.Load
        Dim sVerzeichnis As String = ""
        Dim BPVersionRegistry As String = ""
        Dim BPVersionTag As String = ""
        Dim BPVersionNummer As String = ""

        ' The count includes this process itself, so any value above 1 means another copy with the
        ' same executable name is running.
        If Process.GetProcessesByName(System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath)).Length > 1 Then
            Meldung = "Das Programm ist bereits gestartet. Es kann nur einmal gestartet sein."
            MessageBox.Show(Meldung, "IxvoTec läuft bereits.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Programm_beenden()
        End If

        CommonAppDataFolder = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        CommonAppDataFolder = Path.Combine(CommonAppDataFolder, "Allerex")

        ' Takes the last folder name of the executable's directory, e.g. C:\Apps\IxvoTec2 gives
        ' "IxvoTec2", so each install folder gets its own data folder.
        sVerzeichnis = Mid(Path.GetDirectoryName(Application.ExecutablePath), InStrRev(Path.GetDirectoryName(Application.ExecutablePath), "\") + 1)

        ' Under the IDE a fixed subfolder is used, so debugging does not depend on the build
        ' output folder name.
        If IsIde() Then
            CommonAppDataFolder = Path.Combine(CommonAppDataFolder, "IxvoTec")
        Else
            CommonAppDataFolder = Path.Combine(CommonAppDataFolder, sVerzeichnis)
        End If

        LblVersion.Text = GetProgrammversion(False)
        LblCopyright.Text = My.Application.Info.Copyright

        Refresh()

        ' Creates the log object, so it must come after CommonAppDataFolder is final and before
        ' the first Protokoll.WriteEntry below.
        StartParameterCheck()

        BPVersionRegistry = BPVersion_Registry()

        Protokoll.WriteEntry("büro+ Version Registry: *" & BPVersionRegistry & "*", 999)

        ' Expects the registry value to hold text before the first "|" and the number after the
        ' last "|", e.g. "Tag|7012" gives "Tag" and "7012".
        BPVersionTag = Strings.Left(BPVersionRegistry, InStr(BPVersionRegistry, "|") - 1)

        Protokoll.WriteEntry("büro+ Version Text: *" & BPVersionTag & "*", 999)

        BPVersionNummer = Mid(BPVersionRegistry, InStrRev(BPVersionRegistry, "|") + 1)

        Protokoll.WriteEntry("büro+ Wert: *" & BPVersionNummer & "*", 999)

        Protokoll.WriteEntry("büro+ Mindestversion: *6990*", 999)

        ' Val reads leading digits only, and a non-numeric value becomes 0, so it counts as too
        ' old. "7012" passes, while "6800" asks the user, with No as the default button.
        If Val(BPVersionNummer) < 6990 Then
            Meldung = "ACHTUNG - Ihre Version vom " & BPVersionTag & " ist zu alt." & vbCrLf
            Meldung = Meldung & "Ihr Versionsstand: " & BPVersionNummer & vbCrLf
            Meldung = Meldung & "Mindestversionsstand: 6990" & vbCrLf
            Meldung = Meldung + "Wenn Sie das Programm fortsetzen, dann kann es zu Störungen kommen." & vbCrLf
            Meldung = Meldung + "Hinweis: " & BPProgrammversion & " muss OHNE Fehlermeldungen / Hinweismeldungen starten." & vbCrLf
            Meldung = Meldung + "kommt beispielsweise die Meldung 'Simple Mapi fehlt' ö.ä. muss erst dafür die Lösung gefunden werden." & vbCrLf
            Meldung = Meldung + "Jetzt fortsetzen?"
            Protokoll.WriteErrorEntry("SplashScreen LOAD: " & Meldung)
            If MessageBox.Show(Meldung, "Programmversion zu alt!", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Programm_beenden()
            End If
        End If

        Dezimaltrennerzeichen_Pruefen()

        SysInfo_in_Protokoll()

        ' 1 ms under the IDE starts login almost at once, otherwise the splash stays for about one
        ' second.
        Starttimer.Enabled = True

        If IsIde() Then
            Starttimer.Interval = 1
        Else
            Starttimer.Interval = 1000
        End If
    End Sub

    Private Sub Starttimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Starttimer.Tick
        ' Disabled first so the tick fires only once and the login form is shown only once.
        Starttimer.Enabled = False
        FrmLogin.Show()
    End Sub
    Public Sub StartParameterCheck()
        Dim blnHilfe As Boolean

        blnHilfe = False

        ProgrammStartParameter = "" 'eine Zeichenkette mit den gültigen Programmstartparametern

        Dim Arguments() As String = System.Environment.GetCommandLineArgs()
        For Each argument As String In Arguments
            ' The name is the text between "/" and an optional ":", so "/?" gives "?" and "/x:1"
            ' gives "x". Only "?" is acted on; other switches are ignored.
            If argument.StartsWith("/") Then
                Dim i As Integer = argument.IndexOf(":"c)
                Dim pName As String
                If i <> -1 Then
                    pName = argument.Substring(1, i - 1)
                Else
                    pName = argument.Substring(1)
                End If

                Select Case pName.ToLower()
                    Case "?"
                        blnHilfe = True
                End Select
            End If
        Next argument

        If blnHilfe Then
            Meldung = "Dieses Programm unterstützt keine Aufrufparameter."
            MessageBox.Show(Meldung, "keine Startparameter", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Errors while releasing BPapp are swallowed so that the program still ends.
            Try
                If Not IsNothing(BPapp) Then
                    Call BPAPP_ComObject_loeschen(True)
                End If
            Catch ex As Exception

            End Try
            Programm_beenden()
        End If

        Dim ProtokolldateiPfad As String
        ProtokolldateiPfad = "\Protokoll"
        ' The current time in the culture's format makes each log name distinct. Colons are
        ' replaced because Windows file names cannot contain them.
        ProtokolldateiPfad = ProtokolldateiPfad + " " + Now.ToString + ".txt"
        ProtokolldateiPfad = Replacestr(ProtokolldateiPfad, ":", "-")

        If Not System.IO.Directory.Exists(CommonAppDataFolder & "\Protokoll") Then
            System.IO.Directory.CreateDirectory(CommonAppDataFolder & "\Protokoll")
        End If
        ' The file name already starts with "\", so the file lands inside the Protokoll subfolder
        ' created above.
        Protokoll = New Protokolldatei(CommonAppDataFolder & "\Protokoll" & ProtokolldateiPfad)
        Protokollfunktion = True

        Meldung = "Das Programm wurde gestartet." + vbCrLf + "Die Startparameter waren: " + vbCrLf + Environment.CommandLine
        Protokoll.WriteEntry(Meldung, 999)
        Protokoll.WriteEntry("Programmversion: " & GetProgrammversion(True) & " (" & InterneProgrammVersionNummerLang.ToString & ")", 999)

    End Sub
    Public Sub PBarPlus()
        ' When the bar is full the maximum grows by one, so extra steps never push Value past
        ' Maximum and the bar stays at or near full.
        If PBarFortschritt.Value = PBarFortschritt.Maximum Then
            PBarFortschritt.Maximum += 1
        End If
        PBarFortschritt.Value += 1
    End Sub

    Public Sub New()
        ' Diese Methode ist für den Designer erforderlich.
        PureComponents.EntrySet.Licensing.RunTimeLicenseKey = "ENTRYSET-LICENSE-KEY"
        PureComponents.ActionSet.Licensing.RunTimeLicenseKey = "ACTIONSET-LICENSE-KEY"
        LL_Initialisieren()
        ' Removes the standard help-text handler so that only LL_VariableHelpText_BP answers
        ' LL.VariableHelpText.
        RemoveHandler LL.VariableHelpText, AddressOf LL_VariableHelpText
        AddHandler LL.VariableHelpText, AddressOf LL_VariableHelpText_BP
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    Private Sub PBoxLogo_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBoxLogo.MouseDown
        MaustasteGedrückt = True
        LastLocation = e.Location
    End Sub

    Private Sub PBoxLogo_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBoxLogo.MouseUp
        MaustasteGedrückt = False
    End Sub

    Private Sub PBoxLogo_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBoxLogo.MouseMove
        If MaustasteGedrückt Then
            ' e is relative to the logo, so the form shifts by the mouse movement since MouseDown.
            ' Update repaints at once during the drag.
            Me.Location = New Point((Me.Location.X - LastLocation.X) + e.X, (Me.Location.Y - LastLocation.Y) + e.Y)
            Me.Update()
        End If
    End Sub

    Private Sub LblCopyright_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles LblCopyright.MouseDoubleClick
        Hide()
    End Sub
End Class
