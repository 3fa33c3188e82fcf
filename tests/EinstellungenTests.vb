''' <summary>The settings window as the main window opens it, and each of its pages.</summary>
Public Class EinstellungenTests

    ''' <summary>
    ''' Reads a setting as text through the same APPPARAMETER path the program uses. Boolean
    ''' settings come back as "True" or "False".
    ''' </summary>
    Private Shared Function Wert(Name As String) As String
        Return CStr(FBGetProgrammParameter(Name, FBProgramParameterType.STRING, "APPPARAMETER"))
    End Function

    <Fact>
    Public Sub AutomatikSeiteLaedtUndSpeichertUndSchliessenZeigtHauptfenster()
        ' Opening the settings from the menu hides the main window, which the next assert checks.
        Dim Einst = FormulareTests.EinstellungenOeffnen()
        Dim Haupt = Global.IxvoTec.My.MyProject.Forms.FrmHauptForm
        Assert.False(Haupt.Visible)
        ' Einstform holds the page currently embedded in the settings window. The automation page
        ' is the one shown first.
        Dim Seite = CType(Einstform, FrmEinstAllgAutomatik)
        Assert.True(Seite.RadBereitsGescannt1.Checked)
        Seite.RadBereitsGescannt3.PerformClick()
        Seite.chkNoShowPrice.Checked = True
        ' No OK sound is configured, so Play reports the missing file. Testumgebung.Meldungen
        ' collects message texts instead of showing them, and Single requires exactly one.
        Seite.cmdKlang_OK_Play.PerformClick()
        Assert.Equal("Kann die angegebene 'OK' Klangdatei nicht finden.", Testumgebung.Meldungen.Single)
        ' Exit saves the page and shows the main window again. The values checked next are read
        ' from the database, not from the controls.
        Einst.CmdExit.PerformClick()
        Assert.True(Haupt.Visible)
        ' The third radio button is stored as the text "fragen".
        Assert.Equal("fragen", Wert("BEREITSGESCANNT"))
        Assert.True(CBool(FBGetProgrammParameter("NOSHOWPRICE", FBProgramParameterType.BOOLEAN, "APPPARAMETER")))
        ' Reopening from the menu builds the page anew, so its controls show what was loaded back
        ' from the database.
        Haupt.ToolStripMenuItemKonfigurationEinstellungen.PerformClick()
        Seite = CType(Einstform, FrmEinstAllgAutomatik)
        Assert.True(Seite.RadBereitsGescannt3.Checked)
        Assert.True(Seite.chkNoShowPrice.Checked)
        ' The reopened settings window is reached through AnzeigeFormular, because Einst refers to
        ' the window closed above.
        CType(AnzeigeFormular, FrmEinstAllgemein).CmdExit.PerformClick()
    End Sub

    <Fact>
    Public Sub BarcodescannerStandardUndLeerenWerdenGespeichert()
        Dim Einst = FormulareTests.EinstellungenOeffnen()
        Einst.CmdDatenbankzugriff_Barcodescanner.PerformClick()
        Dim Seite = CType(Einstform, FrmEinstAllgBarcodescanner)
        ' Standard fills in "<" as prefix and ">" as suffix.
        Seite.cmdBarcodeStandard.PerformClick()
        ' Switching to another page saves the barcode page, so the values are in the database
        ' before Exit.
        Einst.CmdDatenbankzugriff_Automatik.PerformClick()
        Assert.Equal("<", Wert("BARCODEPRÄFIX"))
        Assert.Equal(">", Wert("BARCODESUFFIX"))
        Einst.CmdDatenbankzugriff_Barcodescanner.PerformClick()
        Seite = CType(Einstform, FrmEinstAllgBarcodescanner)
        Assert.Equal("<", Seite.txtBarcodePräfix.Text)
        ' Leeren empties both fields. The empty pair passes the page's checks, so Exit saves it
        ' without any message.
        Seite.cmdLeeren.PerformClick()
        Einst.CmdExit.PerformClick()
        Assert.Equal("", Wert("BARCODEPRÄFIX"))
        Assert.Empty(Testumgebung.Meldungen)
    End Sub

    <Fact>
    Public Sub BarcodescannerVerweigertDasSchliessenBeiUngueltigenZeichen()
        Dim Einst = FormulareTests.EinstellungenOeffnen()
        Einst.CmdDatenbankzugriff_Barcodescanner.PerformClick()
        Dim Seite = CType(Einstform, FrmEinstAllgBarcodescanner)
        ' Each case pairs a prefix and suffix with a text the refusal must contain: a
        ' two-character prefix, a prefix without a suffix, and equal prefix and suffix.
        For Each Fall In {({"<<", ">"}, "zu lang"), ({"<", ""}, "beim Suffix nicht"), ({"#", "#"}, "identisch")}
            Testumgebung.Meldungen.Clear()
            Seite.txtBarcodePräfix.Text = Fall.Item1(0)
            Seite.txtBarcodeSuffix.Text = Fall.Item1(1)
            ' Trying to leave the page must be refused. The same page instance stays embedded,
            ' undisposed, and nothing is saved.
            Einst.CmdDatenbankzugriff_Automatik.PerformClick()
            ' Waits so the form has processed the switch and its message has been collected before
            ' it is read.
            Testumgebung.Warten(200)
            Assert.Contains(Fall.Item2, Testumgebung.Meldungen.Single)
            Assert.Same(Seite, Einstform)
            Assert.False(Seite.IsDisposed)
            ' The prefix is still the fresh database's empty value, because a refused page writes
            ' nothing.
            Assert.Equal("", Wert("BARCODEPRÄFIX"))
        Next
        ' Clearing both fields lets Exit close without another refusal.
        Seite.cmdLeeren.PerformClick()
        Einst.CmdExit.PerformClick()
    End Sub

    <Fact>
    Public Sub BueroPlusFelderWerdenGespeichertUndGeprueft()
        Dim Einst = FormulareTests.EinstellungenOeffnen()
        Einst.CmdDatenbankzugriff_BPFelder.PerformClick()
        Dim Seite = CType(Einstform, FrmEinstAllgBPFelder)
        Dim t = CType(Seite.DGVBPFelder.DataSource, DataTable)
        Dim Vorher As Integer = t.Rows.Count
        ' One field that exists and one that does not are added straight to the grid's DataTable.
        ' Leaving the page saves both.
        t.Rows.Add(Nothing, "ARTIKEL", "ArtNr")
        t.Rows.Add(Nothing, "ARTIKEL", "Gibtsnicht")
        Einst.CmdDatenbankzugriff_Automatik.PerformClick()
        ' BPFelder_Plausibelprüfung reports only the fields missing from BPProgrammversion, each
        ' on its own line after the heading. ArtNr passes and Gibtsnicht is listed.
        Assert.Equal("Folgende Felder fehlen in " & BPProgrammversion & ":" & vbNewLine & "ARTIKEL.Gibtsnicht", BPFelder_Plausibelprüfung())
        Einst.CmdDatenbankzugriff_BPFelder.PerformClick()
        ' The reopened page reads from the database. Both new rows are there, so the invalid field
        ' is saved even though the check reports it.
        Assert.Equal(Vorher + 2, CType(CType(Einstform, FrmEinstAllgBPFelder).DGVBPFelder.DataSource, DataTable).Rows.Count)
        Einst.CmdExit.PerformClick()
    End Sub

    <Fact>
    Public Sub BueroPlusFelderNeueZeileWirdEingetipptUndGespeichert()
        Dim Einst = FormulareTests.EinstellungenOeffnen()
        Einst.CmdDatenbankzugriff_BPFelder.PerformClick()
        Dim g = CType(Einstform, FrmEinstAllgBPFelder).DGVBPFelder
        ' The grid takes focus so that the key messages below are handled as real keyboard input.
        g.Focus()
        ' The new row entered and left by Tab with nothing typed, then typed in.
        g.CurrentCell = g.Rows(g.RowCount - 1).Cells("TABELLE")
        ' &H100 is a key-down message. With nothing typed, Tab in the new row's TABELLE cell moves
        ' on to FELDNAME.
        g.PreProcessMessage(Message.Create(g.Handle, &H100, New IntPtr(CInt(Keys.Tab)), IntPtr.Zero))
        Assert.Equal("FELDNAME", g.CurrentCell.OwningColumn.Name)
        g.CurrentCell = g.Rows(g.RowCount - 1).Cells("TABELLE")
        ' Each pass opens the editor, types the text and lets Tab commit it and move on. "Lager"
        ' goes into TABELLE and "Charge" into FELDNAME.
        For Each Eingabe In {"Lager", "Charge"}
            g.BeginEdit(True)
            g.EditingControl.Text = Eingabe
            g.EditingControl.PreProcessMessage(Message.Create(g.EditingControl.Handle, &H100, New IntPtr(CInt(Keys.Tab)), IntPtr.Zero))
        Next
        Einst.CmdExit.PerformClick()
        FBFillDataset("PRUEFUNG", 110, "", "SELECT TABELLE, FELDNAME FROM BPFELDER", "", Nothing, Nothing)
        ' Single requires exactly one matching row, so the typed row was stored once with both
        ' values.
        Assert.Single(FBDataset.Tables("PRUEFUNG").Select("TABELLE = 'Lager' AND FELDNAME = 'Charge'"))
    End Sub

    <Fact>
    Public Sub ArtikelUploadZeigtBewertetSpeichertUndPrueftFeldzuweisungen()
        Dim Einst = FormulareTests.EinstellungenOeffnen()
        Einst.CmdSync_Artikel_Upload.PerformClick()
        Dim Seite = CType(Einstform, FrmEinstSyncArtikUpload)
        ' The demo article is evaluated in the background. The test waits until the combo turns
        ' light green before using its text.
        Assert.True(Testumgebung.WartenBis(Function() Seite.ComboBPVorschauDemoArtikNr.BackColor = Drawing.Color.LightGreen))
        ' The combo text begins with the article number, followed by a space.
        Dim ArtNr As String = Seite.ComboBPVorschauDemoArtikNr.Text.Split(" "c)(0)
        ' Seven target fields are listed. The first one, ARTNR, is selected, and its default
        ' assignment previews as the plain article number.
        Assert.Equal(7, Seite.DGVFelder.Rows.Count)
        Assert.Equal("ARTNR", Seite.lblFeldname.Text)
        Assert.Equal(ArtNr, Seite.LblVorschau.Text)
        ' Each text change recomputes the preview. Here it is the article number, "-", and the
        ' unit.
        Seite.txtFeldzuweisung.Text = "ARTIKEL.ArtNr + ""-"" + ARTIKEL.Einh"
        Assert.StartsWith(ArtNr & "-", Seite.LblVorschau.Text)
        Assert.Equal(Drawing.Color.LightGreen, Seite.LblVorschau.BackColor)
        ' An unknown field turns the preview light pink.
        Seite.txtFeldzuweisung.Text = "ARTIKEL.Gibtsnicht"
        Assert.Equal(Drawing.Color.LightPink, Seite.LblVorschau.BackColor)
        Dim Vorschau As String = Nothing
        ' Each registered handler is offered the forms being shown; returning False passes a form
        ' on. This one records the magnifier's text and cancels it.
        Testumgebung.Dialoge.Add(Function(f)
                                     If TypeOf f IsNot FrmFeldlupe Then Return False
                                     Vorschau = CType(f, FrmFeldlupe).txtFeld.Text
                                     CType(f, FrmFeldlupe).CmdAbbrechen.PerformClick()
                                     Return True
                                 End Function)
        ' F3 opens the magnifier with the evaluated preview text, not with the expression.
        FormulareTests.Taste(Seite.txtFeldzuweisung, Keys.F3)
        Assert.Equal(Seite.LblVorschau.Text, Vorschau)
        ' Selecting another row stores the previous assignment. The database row for ARTNR then
        ' holds the invalid expression, and its identifier list contains it.
        Seite.DGVFelder.Rows(1).Cells(1).Selected = True
        Assert.Equal("BARCD", Seite.lblFeldname.Text)
        FBFillDataset("PRUEFUNG", FBDataAdapter_FELDZUWEISUNGEN_Artikel, "", "SELECT FELDZUWEISUNG, USEDIDENTIFIERS FROM FELDZUWEISUNGEN WHERE FELDNAME='ARTNR' AND ZIELTABELLE='CSIARTIKEL'", "", Nothing, Nothing)
        Assert.Equal("ARTIKEL.Gibtsnicht", FBDataset.Tables("PRUEFUNG").Rows(0)(0))
        Assert.Contains("ARTIKEL.Gibtsnicht", CStr(FBDataset.Tables("PRUEFUNG").Rows(0)(1)))
        ' The check lists every faulty field, each followed by a line break.
        Seite.cmdCheckAllForErrors.PerformClick()
        Assert.Equal("Folgende Felder enthalten Fehler:" & vbNewLine & "ARTNR" & vbNewLine, Testumgebung.Meldungen.Last)
        Seite.DGVFelder.Rows(0).Cells(1).Selected = True
        ' Vorgabe restores the default assignment for the selected field.
        Seite.CmdVorgabe.PerformClick()
        Assert.Equal("ARTIKEL.ArtNr", Seite.txtFeldzuweisung.Text)
        ' fx opens the line editor; its OK puts the edited text into the assignment.
        Dim Bearbeitet As Boolean = False
        ' The line editor is recognised by its control names, not its type. Bearbeitet makes sure
        ' only the first such dialog is edited.
        Testumgebung.Dialoge.Add(Function(d)
                                     Dim Zeile = d.Controls.Find("txtAusdruck", False).FirstOrDefault
                                     If Zeile Is Nothing Or Bearbeitet Then Return False
                                     Bearbeitet = True
                                     Zeile.Text &= " + ""!"""
                                     CType(d.Controls.Find("cmdOK", False)(0), Button).PerformClick()
                                     Return True
                                 End Function)
        ' fx opens the editor with the current assignment. Its OK replaces the assignment with the
        ' text plus " + "!"".
        Seite.cmdLL_FX.PerformClick()
        Assert.Equal("ARTIKEL.ArtNr + ""!""", Seite.txtFeldzuweisung.Text)
        Einst.CmdExit.PerformClick()
        ' Exit stores the upload layout and sets ARTIKUEBERNEHMEN to True.
        Assert.NotEqual("", Wert("LAYOUT_ARTIKEL_UPLOAD"))
        Assert.Equal("True", Wert("ARTIKUEBERNEHMEN"))
    End Sub

    <Fact>
    Public Sub LagerUploadBewertetGegenDasDemoLager()
        Dim Einst = FormulareTests.EinstellungenOeffnen()
        Einst.CmdSync_Lager_Upload.PerformClick()
        Dim Seite = CType(Einstform, FrmEinstSyncLagerUpload)
        ' The page is usable only once the grid is enabled and the demo store has been evaluated
        ' as found.
        Assert.True(Testumgebung.WartenBis(Function() Seite.DGVFelder.Enabled AndAlso Seite.ComboBPVorschauDemoLagerNr.BackColor = Drawing.Color.LightGreen))
        Dim LagNr As String = Seite.ComboBPVorschauDemoLagerNr.Text.Split(" "c)(0)
        ' OnMouseWheel is protected and is called by reflection with one notch down (-120). The
        ' selected field stays ARTNR afterwards.
        GetType(Control).GetMethod("OnMouseWheel", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Seite.DGVFelder, {New MouseEventArgs(MouseButtons.None, 0, 10, 10, -120)})
        Assert.Equal("ARTNR", Seite.lblFeldname.Text)
        ' On the stock page, the default ARTNR assignment previews the demo article's number.
        Assert.Equal(Seite.ComboBPVorschauDemoArtikNr.Text.Split(" "c)(0), Seite.lblVorschau.Text)
        Seite.txtFeldzuweisung.Text = "LAGER.LagNr"
        Assert.Equal(LagNr, Seite.lblVorschau.Text)
        Seite.txtFeldzuweisung.Text = "LAGER.Gibtsnicht"
        Assert.NotEqual(Drawing.Color.LightGreen, Seite.lblVorschau.BackColor)
        ' A store without a row of the demo article marks the store, not the article.
        Dim Lager As String = Seite.ComboBPVorschauDemoLagerNr.Text
        Seite.ComboBPVorschauDemoLagerNr.Text = "9 - Gibt es nicht"
        ' The unknown store turns the store combo light pink, while the article combo stays light
        ' green.
        Assert.Equal(Drawing.Color.LightPink, Seite.ComboBPVorschauDemoLagerNr.BackColor)
        Assert.Equal(Drawing.Color.LightGreen, Seite.ComboBPVorschauDemoArtikNr.BackColor)
        Seite.ComboBPVorschauDemoLagerNr.Text = Lager
        Einst.CmdExit.PerformClick()
        ' Exit saves the demo store exactly as the combo shows it.
        Assert.Equal(Seite.ComboBPVorschauDemoLagerNr.Text, Wert("BPVORSCHAUDEMOLAGERNR"))
    End Sub

    <Fact>
    Public Sub ReorgBueroPlusTabellenInitialisiertDieGewaehlten()
        Dim Einst = FormulareTests.EinstellungenOeffnen()
        Einst.CmdReorg_BPTabellen.PerformClick()
        Dim Seite = CType(Einstform, FrmEinstReorgBPTabellen)
        ' The tables are listed in lowercase, and IndexOf needs an exact match.
        Dim i As Integer = Seite.CLBTabellen.Items.IndexOf("artikel")
        Assert.True(i >= 0)
        Seite.CLBTabellen.SetItemChecked(i, True)
        Seite.CmdNeuInitialisieren.PerformClick()
        ' Only checked tables are initialised. The hint lists them, and BPTabelleInitialisiert
        ' records the name in uppercase.
        Assert.Equal("Neu initialisiert: artikel", Seite.LblHinweise.Text)
        Assert.Contains("ARTIKEL", BPTabelleInitialisiert)
        Einst.CmdExit.PerformClick()
    End Sub
End Class
