''' <summary>The smaller forms, each opened from its caller: magnifier, number pad, update check, change log, SQL page.</summary>
Public Class FormulareTests

    ''' <summary>The main window after the sign-in to büro+, its menu enabled.</summary>
    Private Shared Function HauptfensterOeffnen() As FrmHauptForm
        ' Neu gives a fresh data folder and database. BueroAnmelden signs in before the main
        ' window is shown, so its menu is enabled.
        Testumgebung.Neu()
        Testumgebung.BueroAnmelden()
        ' The My.Forms default instance is the same main window the program itself refers to.
        Dim Haupt = Global.IxvoTec.My.MyProject.Forms.FrmHauptForm
        Haupt.Show()
        Return Haupt
    End Function

    ''' <summary>The settings window as the main window's menu opens it.</summary>
    Friend Shared Function EinstellungenOeffnen() As FrmEinstAllgemein
        HauptfensterOeffnen().ToolStripMenuItemKonfigurationEinstellungen.PerformClick()
        ' Waits until the settings window and its first page have loaded, so AnzeigeFormular
        ' already holds the window.
        Testumgebung.Warten(300)
        Return CType(AnzeigeFormular, FrmEinstAllgemein)
    End Function

    ''' <summary>Raises a control's KeyDown as a key press would, through every handler the program attached.</summary>
    Friend Shared Sub Taste(c As Control, k As Keys)
        ' OnKeyDown is protected. Calling it by reflection raises KeyDown and runs its handlers
        ' without needing keyboard focus.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New KeyEventArgs(k)})
    End Sub

    <Fact>
    Public Sub F2OeffnetDieFeldlupeUndOKSchreibtDenTextZurueck()
        Dim Einst = EinstellungenOeffnen()
        Einst.CmdSync_Artikel_Upload.PerformClick()
        Dim Seite = CType(Einstform, FrmEinstSyncArtikUpload)
        ' Waits for the upload page to finish loading before the key is sent.
        Testumgebung.Warten(300)
        Dim Gesehen As String = Nothing
        ' Records the text the magnifier opened with, replaces it, and confirms with OK.
        Testumgebung.Dialoge.Add(Function(f)
                                     If TypeOf f IsNot FrmFeldlupe Then Return False
                                     Dim l = CType(f, FrmFeldlupe)
                                     Gesehen = l.txtFeld.Text
                                     l.txtFeld.Text = "ARTIKEL.ArtNr + ""-X"""
                                     l.CmdOK.PerformClick()
                                     Return True
                                 End Function)
        Dim Vorher As String = Seite.txtFeldzuweisung.Text
        ' F2 opens the magnifier with the raw assignment text, unlike F3, which shows the preview.
        ' OK writes the edited text back.
        Taste(Seite.txtFeldzuweisung, Keys.F2)
        Assert.Equal(Vorher, Gesehen)
        Assert.Equal("ARTIKEL.ArtNr + ""-X""", Seite.txtFeldzuweisung.Text)
        Einst.CmdExit.PerformClick()
    End Sub

    ''' <summary>Starts the stand-in update server over https on port 443 for the program's https addresses, reached directly, without a proxy
    ''' (www.updates.example on 127.0.0.1, as .ci/run sets up).</summary>
    Private Shared Function UpdateserverStarten(Version As String) As Diagnostics.Process
        ' Runs UpdateServer.exe under mono on port 443. Its output is redirected so the start line
        ' can be read.
        Dim psi As New Diagnostics.ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UpdateServer.exe") & """ 443") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        ' Host, reported version, and https mode reach the server through environment variables.
        psi.EnvironmentVariables("UPDATESERVER_HOST") = "+"
        psi.EnvironmentVariables("UPDATESERVER_VERSION") = Version
        psi.EnvironmentVariables("UPDATESERVER_HTTPS") = "1"
        Dim p = Diagnostics.Process.Start(psi)
        ' ReadLine blocks until the server prints its first line, so the test continues only after
        ' the server has started.
        Assert.StartsWith("Ersatz-Updateserver", p.StandardOutput.ReadLine())
        ' An empty WebProxy as the default sends requests directly instead of through any proxy
        ' set in the environment. Callers that care restore the earlier value.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy
        Return p
    End Function

    <Fact>
    Public Sub UpdatepruefungFindetNeuereVersionUndKeineBeiAktueller()
        Testumgebung.Neu()
        ' With the automatic check enabled, showing a main window starts the update check.
        FBSetProgrammParameter("AutoCheckForOnlineupdate", FBProgramParameterType.BOOLEAN, True, "APPPARAMETER")
        Dim Ergebnis As String = Nothing, Neuerungen As String = Nothing
        Testumgebung.Dialoge.Add(Function(f)
                                     If TypeOf f IsNot FrmCheckforUpdates Then Return False
                                     Dim u = CType(f, FrmCheckforUpdates)
                                     Ergebnis = u.LblErgebnis.Text
                                     Neuerungen = u.TxtChangelog.Text
                                     u.CmdOK.PerformClick()
                                     Return True
                                 End Function)
        Dim Vorher = Net.WebRequest.DefaultWebProxy
        Dim Server = UpdateserverStarten("2007")
        Try
            ' A new main window is shown, and the asserts that follow expect the check and its
            ' dialog to have finished within Show.
            Dim Haupt As New FrmHauptForm
            Haupt.Show()
            Haupt.Dispose()
            Assert.Contains("neue Version ist verfügbar: 2007", Ergebnis)
            Assert.Contains("Beispieleintrag des Ersatz-Updateservers", Neuerungen)
        Finally
            ' Kill and WaitForExit free port 443 before the next server starts.
            Server.Kill()
            Server.WaitForExit()
        End Try
        ' The result is reset so the next assert can prove that no dialog appears when the
        ' versions are equal.
        Ergebnis = Nothing
        Server = UpdateserverStarten("2006")
        Try
            Dim Haupt As New FrmHauptForm
            Haupt.Show()
            Haupt.Dispose()
            ' The server's next output line names the requested script, so the check reached the
            ' server even though no dialog appeared.
            Assert.Contains("IxvoTecVersion.php", Server.StandardOutput.ReadLine())
            Assert.Null(Ergebnis)
        Finally
            Server.Kill()
            Server.WaitForExit()
            Net.WebRequest.DefaultWebProxy = Vorher
        End Try
    End Sub

    <Fact>
    Public Sub MenueAufNeueVersionPruefenZeigtNeuereMitNeuerungenUndKeineBeiGleicher()
        Dim Haupt = HauptfensterOeffnen()
        Dim Gesehen As New List(Of String)
        Testumgebung.Dialoge.Add(Function(f)
                                     If TypeOf f IsNot FrmCheckforUpdates Then Return False
                                     Dim u = CType(f, FrmCheckforUpdates)
                                     Gesehen.Add(u.LblErgebnis.Text & vbLf & u.TxtChangelog.Text)
                                     u.CmdOK.PerformClick()
                                     Return True
                                 End Function)
        ' Version 2007 is newer than the program and 2006 is the current one. Gesehen collects the
        ' dialogs in that order.
        For Each Version In {"2007", "2006"}
            Dim Server = UpdateserverStarten(Version)
            Try
                Haupt.ToolStripMenuItemAufNeueVersionPrüfen.PerformClick()
            Finally
                Server.Kill()
                Server.WaitForExit()
            End Try
        Next
        Assert.Contains("neue Version ist verfügbar: 2007", Gesehen(0))
        Assert.Contains("Beispieleintrag des Ersatz-Updateservers", Gesehen(0))
        Assert.StartsWith("Sie verwenden die aktuelle Version (2006)", Gesehen(1))
    End Sub

    <Fact>
    Public Sub MenueNeuerungenZeigtDenTextDesUpdateservers()
        Dim Haupt = HauptfensterOeffnen()
        Dim Text As String = Nothing
        Testumgebung.Dialoge.Add(Function(f)
                                     If TypeOf f IsNot FrmChangelog Then Return False
                                     Text = CType(f, FrmChangelog).TxtChangelog.Text
                                     f.Close()
                                     Return True
                                 End Function)
        ' The change log is fetched from the same server the update check uses.
        Dim Server = UpdateserverStarten("2007")
        Try
            Haupt.ToolStripMenuItemChangeLogNeuerungenAnsehen.PerformClick()
        Finally
            Server.Kill()
            Server.WaitForExit()
        End Try
        Assert.Contains("Beispieleintrag des Ersatz-Updateservers", Text)
    End Sub

    <Fact>
    Public Sub SqlSeiteNurMitRichtigemKennwortUndFuehrtSelectAus()
        Dim Einst = EinstellungenOeffnen()
        ' The password is stored before the SQL page opens, and the page starts with its run
        ' button disabled.
        FBSetProgrammParameter("BPKENNWORT", FBProgramParameterType.PASSWORD, "geheim", "APPPARAMETER")
        Einst.CmdReorg_FBsql.PerformClick()
        Dim Seite = CType(Einstform, FrmEinstReorgFBSql)
        Assert.False(Seite.CmdAusfuehren.Enabled)
        ' The first prompt receives a wrong password and the second the right one. Once the queue
        ' is empty, the handler passes prompts on.
        Dim Eingaben As New Queue(Of String)({"falsch", "geheim"})
        Testumgebung.Dialoge.Add(Function(f)
                                     If TypeOf f IsNot FrmPasswordInputBox OrElse Eingaben.Count = 0 Then Return False
                                     Dim k = CType(f, FrmPasswordInputBox)
                                     k.TxtKennwort.Text = Eingaben.Dequeue()
                                     ' BeginInvoke posts the OK click, so it runs from the message
                                     ' loop after the handler returns.
                                     k.BeginInvoke(Sub() k.CmdOK.PerformClick())
                                     Return True
                                 End Function)
        ' OnDoubleClick is protected. Double-clicking PBoxCS prompts for the password until it is
        ' right and then sets the shared SQLFreischaltung.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Einst.PBoxCS, {EventArgs.Empty})
        Assert.Contains("Das Kennwort ist falsch.", Testumgebung.Meldungen)
        Assert.True(FrmEinstAllgemein.SQLFreischaltung)
        ' Switching away and back rebuilds the SQL page, now unlocked.
        Einst.CmdDatenbankzugriff_Automatik.PerformClick()
        Einst.CmdReorg_FBsql.PerformClick()
        Seite = CType(Einstform, FrmEinstReorgFBSql)
        Seite.TxtSQL.Text = "SELECT PARAMETERNAME FROM APPPARAMETER WHERE PARAMETERNAME = 'BPKENNWORT'"
        Seite.CmdAusfuehren.PerformClick()
        ' The query matches exactly one row.
        Assert.Equal("1 Datensätze gelesen.", Seite.LblErgebnis.Text)
        Einst.CmdExit.PerformClick()
    End Sub
End Class
