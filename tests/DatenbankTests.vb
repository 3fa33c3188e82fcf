''' <summary>The Firebird layer as FrmLogin_Load joins it: a first start creates the database; settings come back.</summary>
Public Class DatenbankTests
    <Fact>
    Public Sub ErsterStartLegtDatenbankAnUndEinstellungenKommenZurueck()
        ' Testumgebung.Neu() prepares a fresh data folder, so the first connection has to create
        ' the database and its tables. Every test here calls it before any FB call.
        Testumgebung.Neu()
        ' The connection string is kept now so that the reconnect at the end opens the same
        ' database the first start created.
        Dim cs As String = FBcsb.ToString
        Assert.True(FBExistsTable("CSIINVENTUR", Nothing))
        ' Creating the database is expected to seed eleven field assignments. Seeing the same
        ' count after the reconnect shows that the second start does not seed them again.
        Assert.Equal(11, FBGetRecordcount("FELDZUWEISUNGEN", "", Nothing))
        Assert.Equal(3, FBGetProgrammParameter("DBVERSION", FBProgramParameterType.INTEGER, "APPPARAMETER"))
        Assert.True(FBArtikelLagerDBOeffnen())
        Assert.True(FBExistsTable("CSIARTIKEL", FB_CON_ArtikelLager) And FBExistsTable("CSILAGER", FB_CON_ArtikelLager))

        ' The name is written in uppercase and read back in mixed case, so parameter lookup has to
        ' ignore case. Clearing FBHashProgrammParameter first makes the read go to the table
        ' instead of the cache.
        FBSetProgrammParameter("ARTIKUEBERNEHMENUSED", FBProgramParameterType.STRING, "ARTIKEL.ArtNr", "APPPARAMETER")
        FBHashProgrammParameter.Clear()
        Assert.Equal("ARTIKEL.ArtNr", FBGetProgrammParameter("ArtikUebernehmenUsed", FBProgramParameterType.STRING, "APPPARAMETER"))
        ' An unknown parameter yields the empty value of the requested type, an empty string for
        ' STRING and False for BOOLEAN, rather than an error.
        Assert.Equal("", FBGetProgrammParameter("GIBTESNICHT", FBProgramParameterType.STRING, "APPPARAMETER"))
        Assert.Equal(False, FBGetProgrammParameter("GIBTESNICHT", FBProgramParameterType.BOOLEAN, "APPPARAMETER"))

        ' The next start opens the same database and keeps what it holds.
        FBConnection.Close()
        ' The cache is cleared after the close, so the read below can only pass if the value was
        ' stored in the database.
        FBHashProgrammParameter.Clear()
        Assert.True(FBConnectToDatabase(cs))
        Assert.Equal(11, FBGetRecordcount("FELDZUWEISUNGEN", "", Nothing))
        Assert.Equal("ARTIKEL.ArtNr", FBGetProgrammParameter("ARTIKUEBERNEHMENUSED", FBProgramParameterType.STRING, "APPPARAMETER"))
    End Sub

    <Fact>
    Public Sub ZaehlungBekommtIdUndZeit()
        Testumgebung.Neu()
        ' Only ARTNR, LAGNR and MGE are supplied. ID and CHANGETIME must be filled in by the
        ' database, which the next two asserts check.
        Dim cmd As New FbCommand("INSERT INTO CSIINVENTUR (ARTNR, LAGNR, MGE) VALUES (@A, @L, @M)")
        cmd.Parameters.AddWithValue("@A", "1000")
        cmd.Parameters.AddWithValue("@L", "1")
        cmd.Parameters.AddWithValue("@M", 2.5)
        Assert.True(FBExecuteQueryWithParameter(cmd).Result)
        ' The sum over ID = 1 is 2.5 only if the first row in the fresh table received ID 1.
        Assert.Equal(2.5, FBGetOneDoubleValue("SELECT SUM(MGE) FROM CSIINVENTUR WHERE ID = 1"))
        ' The fallback date is returned when nothing is read. Comparing against five minutes ago
        ' makes that fallback fail the assert.
        Assert.True(FBGetOneDateValue("SELECT MIN(CHANGETIME) FROM CSIINVENTUR", #1/1/1900#, Nothing) > Now.AddMinutes(-5))
    End Sub

    <Fact>
    Public Sub MitIniDateiArbeitetDasProgrammAufDemFirebirdServer()
        ' Neu() returns the data folder. The INI goes into its Datenbank subfolder, where
        ' FB_Database_Connectionstring reads it.
        Dim Ini As String = IO.Path.Combine(Testumgebung.Neu(), "Datenbank", "IxvoTec.INI")
        ' The connection is closed so that the next connect is a new login using the INI's
        ' credentials.
        FBConnection.Close()
        ' User and password come from the INI file: the server refuses a wrong password.
        IO.File.WriteAllText(Ini, "[Database]" & vbNewLine & "FBServer=localhost" & vbNewLine & "FBUser=SYSDBA" & vbNewLine & "FBPassword=falsch" & vbNewLine)
        ' FBcsb is rebuilt from the INI, so this call has to follow each INI write.
        FB_Database_Connectionstring()
        Assert.False(FBConnectToDatabase(FBcsb.ToString))
        IO.File.WriteAllText(Ini, "[Database]" & vbNewLine & "FBServer=localhost" & vbNewLine)
        FB_Database_Connectionstring()
        ' Without user or password lines, the INI's server name is combined with the default
        ' database name IXVOTEC.
        Assert.Equal("IXVOTEC", FBcsb.Database)
        Assert.Equal("localhost", FBcsb.DataSource)
        ' A server database left from an earlier run is dropped so that the connect below creates
        ' it anew. The error thrown when none exists is ignored.
        Try
            FbConnection.DropDatabase(FBcsb.ToString)
        Catch
        End Try
        ' IxvoTec.Meldung is the assert message, so a failed connect shows the program's own error
        ' text.
        Assert.True(FBConnectToDatabase(FBcsb.ToString), IxvoTec.Meldung)
        Assert.Equal(11, FBGetRecordcount("FELDZUWEISUNGEN", "", Nothing))
        ' Charset NONE: umlauts come back through Mono's text encoding (UTF-8 from the de_DE.UTF-8 locale).
        FBSetProgrammParameter("WERZAEHLT", FBProgramParameterType.STRING, "Server-Zähler", "APPPARAMETER")
        FBHashProgrammParameter.Clear()
        Assert.Equal("Server-Zähler", FBGetProgrammParameter("WERZAEHLT", FBProgramParameterType.STRING, "APPPARAMETER"))
        Assert.True(FBArtikelLagerDBOeffnen())
        ' The article/stock database gets a name of its own on the same server.
        Assert.Equal("CSIARTIKELLAGER", FBcsb_ArtikelLager.Database)
        Assert.True(FBExistsTable("CSILAGER", FB_CON_ArtikelLager))
        ' Both connections are closed and the pools cleared before dropping, because pooled
        ' connections would still hold the databases open.
        FB_CON_ArtikelLager.Close()
        FBConnection.Close()
        FbConnection.ClearAllPools()
        FbConnection.DropDatabase(FBcsb_ArtikelLager.ToString)
        FbConnection.DropDatabase(FBcsb.ToString)
    End Sub
End Class
