''' <summary>The tablet sync (FrmAbgleich): its steps against the büro+ stand-in's stores.</summary>
Public Class AbgleichTests

    ''' <summary>Signs in to büro+ and shows the form; its status list starts empty.</summary>
    Private Function Oeffnen() As FrmAbgleich
        Testumgebung.Neu()
        Testumgebung.BueroAnmelden()
        DGVStatusDataset.Tables.Clear()
        Dim f As New FrmAbgleich
        f.Show()
        Testumgebung.Warten(200)
        Return f
    End Function

    ''' <summary>Clicks a step; True when its wait still ran after 30 s and was ended as more Abbruch clicks end it.</summary>
    Private Function Haengt(Knopf As Button) As Boolean
        Dim Gehangen As Boolean = False
        Using Uhr As New Timer With {.Interval = 30000}
            AddHandler Uhr.Tick, Sub()
                                     Uhr.Stop()
                                     Gehangen = True
                                     Abbruch_Angefordert_Counter = 10
                                 End Sub
            Uhr.Start()
            Knopf.PerformClick()
        End Using
        Return Gehangen
    End Function

    Private Function Status() As String()
        Return DGVStatusDataset.Tables("ARTIKEL").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("EREIGNIS"))).ToArray
    End Function

    <Fact>
    Public Sub Schritt2NimmtDieArtikelDesLagersMitIhremStammlagerUeber()
        Dim f = Oeffnen()
        ' Each article of store 2 also reads its stock in the Stammlager, store 1.
        Dim cmd As New FbCommand("INSERT INTO FELDZUWEISUNGEN (FELDNAME, FELDTYP, ZIELTABELLE, FELDZUWEISUNG) VALUES (@N, @T, @Z, @F)", FBConnection)
        cmd.Parameters.AddWithValue("@N", "Bestand")
        cmd.Parameters.AddWithValue("@T", "DOUBLE")
        cmd.Parameters.AddWithValue("@Z", "CsProduct")
        cmd.Parameters.AddWithValue("@F", "ARTIKEL_LAGER_1.Mge")
        cmd.ExecuteNonQuery()
        f.ComboBPLager2Tablet.SelectedItem = "2 - Außenlager"
        f.cmd1_Artikel_Tablet_BP.PerformClick()
        Assert.False(Haengt(f.cmd2_Artikel_fuellen))
        Assert.Contains("4 Artikel wurden übernommen nun die Datenbank auf das Tablet laden (Punkt 3).", Status)
        Assert.True(f.cmd3_Artikel_2_Tablet.Enabled)
        Assert.Equal(Drawing.Color.LightGreen, f.cmd2_Artikel_fuellen.BackColor)
    End Sub

    <Fact>
    Public Sub Schritt2OhneZuweisungUndVierAbbruchKlicksBrichtAb()
        Dim f = Oeffnen()
        f.cmd1_Artikel_Tablet_BP.PerformClick()
        ' No CsProduct assignment gives a value: nothing is taken over.
        Assert.False(Haengt(f.cmd2_Artikel_fuellen))
        Assert.Contains("Es wurden keine Artikel gefunden, die in dem Lager sind.", Status)
        Assert.False(f.cmd3_Artikel_2_Tablet.Enabled)
        ' The fourth click while the worker runs ends the wait; the step is aborted.
        Dim Geklickt As Boolean = False
        AddHandler f.BGW2_Artikel_Fuellen.ProgressChanged, Sub(o, e)
                                                              If Geklickt Then Return
                                                              Geklickt = True
                                                              For i = 1 To 4
                                                                  f.CmdAbbruch.PerformClick()
                                                              Next
                                                          End Sub
        Assert.False(Haengt(f.cmd2_Artikel_fuellen))
        Assert.Equal("Artikelabgleich abgebrochen.", f.LblFortschritt.Text)
        Assert.Equal(0, Abbruch_Angefordert_Counter)
    End Sub

    <Fact>
    Public Sub Schritt5LaeuftDurchDieLagerzeilen()
        Dim f = Oeffnen()
        ' The tablet's folder, as the SQLiteDatabase setting names it, holds the counted data.
        Dim Tablet As String = IO.Directory.CreateDirectory(IO.Path.Combine(IxvoTec.CommonAppDataFolder, "Tablet")).FullName
        FBSetProgrammParameter("SQLiteDatabase", FBProgramParameterType.STRING, Tablet & "/tablet.db", "APPPARAMETER")
        IO.File.WriteAllText(IO.Path.Combine(Tablet, "datacapture.db"), "")
        f.cmd4_Inventurdaten_einlesen.PerformClick()
        ' A store without stock rows: the walk finds nothing to book.
        f.ComboTablet2BPLager.Text = "9 - Leer"
        Assert.False(Haengt(f.cmd5_InvDatenVerarbeiten))
        Assert.Equal(Drawing.Color.LightGreen, f.cmd5_InvDatenVerarbeiten.BackColor)
    End Sub
End Class
