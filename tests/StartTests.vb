''' <summary>The start as the program joins it: splash, login (with and without büro+), main window,
''' its menu and Beenden; the forms are the default instances the code uses.</summary>
Public Class StartTests
    ''' <summary>
    ''' My.Forms hands out default instances; setting one to Nothing disposes it, and the next read
    ''' creates a new form whose Load runs again.
    ''' </summary>
    Private Shared ReadOnly Property Formulare As Global.IxvoTec.My.MyProject.MyForms
        Get
            Return Global.IxvoTec.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>A fresh folder, no default instance left from another test, and the start
    ''' parameters as the splash's StartParameterCheck leaves them.</summary>
    Private Shared Sub Neu()
        ProgrammStartParameter = ""
        ' Without this, a login or main window left from an earlier test would be reused with its
        ' old state.
        Formulare.FrmHauptForm = Nothing
        Formulare.FrmLogin = Nothing
        Testumgebung.Neu()
    End Sub

    Private Shared Function OhneBueroAnmelden() As FrmHauptForm
        Formulare.FrmLogin.Show()
        ' The pauses let Load and Shown finish before the passive login and before the main window
        ' is read.
        Testumgebung.Warten(300)
        Formulare.FrmLogin.CmdPassivLogin.PerformClick()
        Testumgebung.Warten(300)
        Return Formulare.FrmHauptForm
    End Function

    Private Shared Function Parameter(Name As String) As String
        ' Clearing the parameter cache forces a fresh read, so the test sees what was actually
        ' stored.
        FBHashProgrammParameter.Clear()
        Return CStr(FBGetProgrammParameter(Name, FBProgramParameterType.STRING, "APPPARAMETER"))
    End Function

    ''' <summary>The real start in a copy of the program: the splash writes the log with the büro+ version
    ''' into the data folder (under Mono the program folder), and its timer opens the login, whose Load
    ''' creates the database there.</summary>
    <Fact>
    Public Sub StartLegtProtokollAnPrueftBueroVersionUndOeffnetDenLogin()
        ' A unique temporary folder per run, so the copy's data folder starts empty.
        Dim Ordner As String = IO.Path.Combine(IO.Path.GetTempPath, "ixvotec-start-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(Ordner)
        For Each Datei In IO.Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            ' Only the program files are copied, so that the copy starts without a database or
            ' log.
            If {".dll", ".exe", ".config", ".xml"}.Contains(IO.Path.GetExtension(Datei)) Then IO.File.Copy(Datei, IO.Path.Combine(Ordner, IO.Path.GetFileName(Datei)))
        Next
        ' Started as the README says, through a copy of Mono under the program's name.
        IO.File.Copy("/usr/bin/mono", IO.Path.Combine(Ordner, "IxvoTec"))
        ' The path is quoted in case it contains spaces, and UseShellExecute False starts the
        ' copied runtime directly with the program as argument.
        Dim Starten = Function() Process.Start(New ProcessStartInfo(IO.Path.Combine(Ordner, "IxvoTec"), """" & IO.Path.Combine(Ordner, "IxvoTec.exe") & """") With {.UseShellExecute = False})
        Dim Programm = Starten()
        Dim Zweites As Process = Nothing
        Try
            ' The database file appears only once the login's Load has run, so its existence marks
            ' that the splash, its timer and the login have all run.
            Assert.True(Testumgebung.WartenBis(Function() IO.File.Exists(IO.Path.Combine(Ordner, "Datenbank", "IxvoTec.FDB"))))
            ' The log name carries today's date as dd.MM.yyyy, and Single requires exactly one
            ' such file.
            Dim Log As String = IO.File.ReadAllText(IO.Directory.GetFiles(IO.Path.Combine(Ordner, "Protokoll"), "Protokoll " & Today.ToString("dd.MM.yyyy") & " *.txt").Single)
            Assert.Contains("Programmversion: " & GetProgrammversion(True), Log)
            Assert.Contains("büro+ Wert: *7201*", Log)
            Assert.Contains("Embedded Datenbank wird verwendet", Log)
            ' A second copy shows its message (and waits for OK) before it writes a log of its own.
            Zweites = Starten()
            ' After five seconds the second process is still running and no second log exists,
            ' because it waits at its message.
            Testumgebung.Warten(5000)
            Assert.False(Zweites.HasExited)
            Assert.Single(IO.Directory.GetFiles(IO.Path.Combine(Ordner, "Protokoll"), "*.txt"))
        Finally
            ' Both processes are killed in Finally so that neither outlives a failed assertion.
            Programm.Kill()
            If Zweites IsNot Nothing Then Zweites.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub OhneBueroHauptfensterOhneMenueMitNamenUndHinweisAufAlteZaehlungen()
        Neu()
        FBSetProgrammParameter("WERZAEHLT", FBProgramParameterType.STRING, "Anna", "APPPARAMETER")
        FBSetProgrammParameter("WERERFASST", FBProgramParameterType.STRING, "Bernd", "APPPARAMETER")
        FBSetProgrammParameter("TABLETBEZ", FBProgramParameterType.STRING, "Tablet 1", "APPPARAMETER")
        ' The trigger is off only for this insert so that the year-old CHANGETIME is kept. It is
        ' then switched back on so that later rows get the trigger's time again.
        FBExecuteSQLNonQuery("ALTER TRIGGER CSIINVENTUR_TG_CHANGETIME INACTIVE")
        Dim cmd As New FbCommand("INSERT INTO CSIINVENTUR (ARTNR, MGE, CHANGETIME) VALUES (@A, 1, @T)")
        cmd.Parameters.AddWithValue("@A", "1000")
        cmd.Parameters.AddWithValue("@T", Now.AddYears(-1))
        Assert.True(FBExecuteQueryWithParameter(cmd).Result)
        FBExecuteSQLNonQuery("ALTER TRIGGER CSIINVENTUR_TG_CHANGETIME ACTIVE")

        Dim Haupt = OhneBueroAnmelden()
        Assert.Contains(Testumgebung.Meldungen, Function(m) m.Contains("keine gültige Lizenzdatei"))
        Assert.True(Haupt.Visible)
        Assert.False(Haupt.Menueleiste.Visible)
        Assert.True(Haupt.CmdExit.Visible)
        ' The three names come from the parameters stored above.
        Assert.Equal({"Anna", "Bernd", "Tablet 1"}, {Haupt.txtWerZaehlt.Text, Haupt.TxtWerErfasst.Text, Haupt.TxtTabletBez.Text})
        Assert.Contains("älter als 6 Monate", Haupt.lblLoeschen.Text)
        ' The first start has no stored size: the window keeps its minimum size.
        Assert.True(Haupt.Width >= Haupt.MinimumSize.Width AndAlso Haupt.Height >= Haupt.MinimumSize.Height)
    End Sub

    <Fact>
    Public Sub MitBueroHauptfensterMitMenueUndStatus()
        Neu()
        Dim Login = Formulare.FrmLogin
        Login.Show()
        Testumgebung.Warten(300)
        Login.TxtBPAnmeldename.Text = "Admin"
        Login.ComboBPMandant.Text = "DEMO"
        Login.CmdFirmenname.PerformClick()
        Assert.Equal("Muster GmbH", Login.TxtBPFirmenname.Text)
        ' A wrong password leaves the login open with the password field empty.
        Login.TxtBPKennwort.Text = "falsch"
        Login.CmdOK.PerformClick()
        Assert.True(Login.Visible)
        Assert.Equal("", Login.TxtBPKennwort.Text)
        Assert.Contains(Testumgebung.Meldungen, Function(m) m.Contains("fehlgeschlagen"))
        Login.TxtBPKennwort.Text = "geheim"
        Login.CmdOK.PerformClick()
        Testumgebung.Warten(300)

        Dim Haupt = Formulare.FrmHauptForm
        Assert.True(Haupt.Visible)
        Assert.True(Haupt.Menueleiste.Visible)
        ' The title names the signed-in client.
        Assert.Equal("IxvoTec - Mandant: DEMO", Haupt.Text)
        Assert.StartsWith("ANGEMELDET", Haupt.lblToolStripStatusAnmeldestatus.Text)
        ' The status bar shows the version string reported by the büro+ application object.
        Assert.Equal(BPapp.GetVersionEx, Haupt.lblToolStripStatusBPversion.Text)
    End Sub

    <Fact>
    Public Sub MenueInfoHilfeFernwartungUndOrdnerSchadenNicht()
        Neu()
        Dim Haupt = OhneBueroAnmelden()
        Haupt.ToolStripMenuItemInfo.PerformClick()
        Assert.True(Formulare.FrmInfo.Visible)
        Assert.Contains(CommonAppDataFolder, Formulare.FrmInfo.LblDatenordner.Text)
        Formulare.FrmInfo.Close()
        ' Clearing first makes the indices below follow the click order: the help file comes
        ' first, then remote maintenance.
        Testumgebung.Meldungen.Clear()
        Haupt.ToolStripMenuItemHilfedateiAufrufen.PerformClick()
        Haupt.ToolStripMenuItemFernwartungStarten.PerformClick()
        Haupt.ToolStripMenuItemProtokollordnerÖffnen.PerformClick()
        Haupt.ToolStripMenuItemLizenzordnerÖffnen.PerformClick()
        Haupt.ArtikelUndLagerDatenbankordnerÖffnenToolStripMenuItem.PerformClick()
        Haupt.BilderordnerÖffnenToolStripMenuItem.PerformClick()
        Assert.Contains("IxvoTec Anleitung.pdf nicht finden", Testumgebung.Meldungen(0))
        Assert.Contains("Fernwartungsprogramm wurde nicht gefunden", Testumgebung.Meldungen(1))
        ' None of the menu entries may close or hide the main window.
        Assert.True(Haupt.Visible)
    End Sub

    <Fact>
    Public Sub BeendenSpeichertFensterUndNamenUndNaechsterStartHoltSieZurueck()
        Neu()
        Dim Haupt = OhneBueroAnmelden()
        Haupt.txtWerZaehlt.Text = "Anna"
        Haupt.TxtWerErfasst.Text = "Bernd"
        Haupt.TxtTabletBez.Text = "Tablet 1"
        Haupt.Size = New Drawing.Size(950, 700)
        Haupt.Location = New Drawing.Point(30, 40)
        Haupt.CmdExit.PerformClick()
        ' Beenden first asks whether to quit, and the test environment answers that question.
        Assert.Contains("Soll das Programm beendet werden ?", Testumgebung.Meldungen)
        Assert.Equal({"950", "700", "Anna", "Bernd", "Tablet 1"},
                     {Parameter("frmHauptform_width"), Parameter("frmHauptform_height"), Parameter("WERZAEHLT"), Parameter("WERERFASST"), Parameter("TABLETBEZ")})
        ' Position is checked against the window's actual Left and Top rather than the values that
        ' were set.
        Assert.Equal(CStr(Haupt.Left), Parameter("frmHauptform_left"))
        Assert.Equal(CStr(Haupt.Top), Parameter("frmHauptform_top"))

        ' A new instance reads size, position and names back from the stored parameters when it is
        ' shown.
        Formulare.FrmHauptForm = Nothing
        Formulare.FrmHauptForm.Show()
        Assert.Equal(New Drawing.Size(950, 700), Formulare.FrmHauptForm.Size)
        Assert.Equal(New Drawing.Point(30, 40), Formulare.FrmHauptForm.Location)
        Assert.Equal("Anna", Formulare.FrmHauptForm.txtWerZaehlt.Text)
    End Sub

    <Fact>
    Public Sub BeendenBeendetDieOffeneZaehlungUndSpeichertIhrenGehaltenenSatz()
        Neu()
        Dim Haupt = OhneBueroAnmelden()
        Haupt.txtWerZaehlt.Text = "Anna"
        Haupt.TxtWerErfasst.Text = "Bernd"
        Haupt.TxtTabletBez.Text = "Tablet 1"
        ' Every FrmMessagebox raised during the count is answered with OK.
        Testumgebung.Dialoge.Add(Function(f) TypeOf f Is FrmMessagebox AndAlso Klicken(DirectCast(f, FrmMessagebox).CmdOK))
        Haupt.cmdInventur.PerformClick()
        ' AnzeigeFormular holds the count form opened inside the main window.
        Dim Zaehlung As Form = AnzeigeFormular
        Testumgebung.Warten(300)
        ' The count fills the window between the menu bar and the status bar.
        Assert.Equal(Haupt.ClientSize.Height - Haupt.StatusStrip.Height, Zaehlung.Bottom)
        ' The private fields are set by reflection to mimic a held record: article 1000, quantity
        ' 3, store 1.
        For Each Feld In {({"InventurBPArtNr", "1000"}), ({"InventurBPMge", "3"}), ({"InventurBPLagNr", "1"})}
            GetType(FrmInventur).GetField(Feld(0), BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Zaehlung, Feld(1))
        Next
        ' Beenden is disabled in the menu while a count is open, so its handler is called directly.
        GetType(FrmHauptForm).GetMethod("ToolStripMenuItemBeenden_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Haupt, {Nothing, EventArgs.Empty})
        ' Beenden closes the count without asking whether to quit, and stores the held record as
        ' exactly one row with MGE 3.
        Assert.True(Zaehlung.IsDisposed)
        Assert.DoesNotContain("Soll das Programm beendet werden ?", Testumgebung.Meldungen)
        Dim cmd As New FbCommand("SELECT COUNT(*) FROM CSIINVENTUR WHERE ARTNR = @A AND MGE = 3", FBConnection)
        cmd.Parameters.AddWithValue("@A", "1000")
        Assert.Equal(1, CInt(cmd.ExecuteScalar()))
    End Sub

    ''' <summary>
    ''' Returns True so that it fits the dialog handler's predicate.
    ''' </summary>
    Private Shared Function Klicken(Knopf As Button) As Boolean
        Knopf.PerformClick()
        Return True
    End Function

    <Fact>
    Public Sub LoginDatensicherungshinweisUndLizenzordnerOhneDateimanager()
        Neu()
        Dim Login = Formulare.FrmLogin
        Login.Show()
        Testumgebung.Warten(300)
        ' Labels have no PerformClick, so the protected OnClick is called through reflection.
        Dim Klick = GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Klick.Invoke(Login.LblDatensicherung, {EventArgs.Empty})
        Assert.Contains(Testumgebung.Meldungen, Function(m) m.StartsWith("Zur Datensicherung") AndAlso m.Contains(CommonAppDataFolder))
        ' Without a file manager this click only has to finish without throwing.
        Klick.Invoke(Login.LblLizenzordnerOeffnen, {EventArgs.Empty})
    End Sub
End Class
