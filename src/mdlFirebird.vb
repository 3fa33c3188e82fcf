''' <summary>
''' The Firebird layer of Module IxvoTec (the files call it also as IxvoTec.FBSetProgrammParameter):
''' the main database (settings, counts, field assignments) and the helpers that every form
''' calls. A helper given no connection works on the main database.
''' </summary>
Partial Module IxvoTec
    Public FBcsb As FbConnectionStringBuilder
    Public FBserver As String = ""
    ''' <summary>
    ''' The main database connection, assigned by FBConnectToDatabase. Every helper given no
    ''' connection falls back to it through Verbindung, and FBExecuteQueryWithParameter uses it for
    ''' a command that has none.
    ''' </summary>
    Public FBConnection As FbConnection
    ''' <summary>
    ''' Shared by the forms and the workers: FBFillDataset replaces its tables while holding a lock
    ''' on this object, and Formular_DGVFuellen reads their columns.
    ''' </summary>
    Public FBDataset As New DataSet
    ''' <summary>
    ''' Cache of main-database settings, keyed case-insensitively by parameter name alone.
    ''' FBGetProgrammParameter and FBSetProgrammParameter fill it only when they work without an
    ''' explicit connection. It holds the raw value that was read or the text that was written, not
    ''' a converted value.
    ''' </summary>
    Public FBHashProgrammParameter As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Public FBEQWP As FBEQWPResult

    ''' <summary>
    ''' The name of the chosen value is stored as text in PARAMETERTYP. On reading it only picks the
    ''' conversion, and PASSWORD comes back as a string, just like STRING.
    ''' </summary>
    Public Enum FBProgramParameterType
        [STRING]
        [INTEGER]
        [DOUBLE]
        [BOOLEAN]
        PASSWORD
    End Enum

    ''' <summary>
    ''' FBCreateTableField maps each value to a column type; TEXT becomes VARCHAR of the given
    ''' length.
    ''' </summary>
    Public Enum FBFeldtypen
        TEXT
        [DOUBLE]
        [INTEGER]
        [DATE]
        TIMESTAMP
    End Enum

    ''' <summary>
    ''' When FBExecuteQueryWithParameter fails, Result is False and Message holds the exception
    ''' text; on success Message is empty.
    ''' </summary>
    Public Structure FBEQWPResult
        Public Result As Boolean
        Public Message As String
    End Structure

    ''' <summary>
    ''' Both names become parts of file names in FBDaSiScript_erstellen; the database file is taken
    ''' as Datenbankdateiname plus .FDB in the data folder.
    ''' </summary>
    Public Structure FBDasiScriptStruct
        Public Datenbankdateiname As String
        Public ProgrammName As String
    End Structure

    ''' <summary>The tables of the main database, each created when it is missing.</summary>
    Private ReadOnly HauptSchema As String() = {
        "CREATE TABLE APPPARAMETER (PARAMETERNAME VARCHAR(255) NOT NULL PRIMARY KEY, PARAMETERTYP VARCHAR(20), PARAMETERWERT BLOB SUB_TYPE TEXT, CHANGETIME TIMESTAMP DEFAULT CURRENT_TIMESTAMP)",
        "CREATE TABLE CSIINVENTUR (ID INTEGER NOT NULL PRIMARY KEY, ARTNR VARCHAR(255), KUBEZ VARCHAR(255), LAGNR VARCHAR(255), MGE DOUBLE PRECISION, TABLETBEZ VARCHAR(255), WERERFASST VARCHAR(255), WERZAEHLT VARCHAR(255), CHANGETIME TIMESTAMP DEFAULT CURRENT_TIMESTAMP)",
        "CREATE TABLE FELDZUWEISUNGEN (ID INTEGER NOT NULL PRIMARY KEY, FELDNAME VARCHAR(255), FELDTYP VARCHAR(50), FELDBESCHREIBUNG VARCHAR(1000), QUELLTABELLE VARCHAR(255), ZIELTABELLE VARCHAR(255), FELDZUWEISUNG BLOB SUB_TYPE TEXT, VORGABE BLOB SUB_TYPE TEXT, UPORDOWN VARCHAR(10) DEFAULT 'UP', FELDLAENGE INTEGER DEFAULT 255, GESPERRT VARCHAR(10) DEFAULT 'FALSE', PFLICHT VARCHAR(10) DEFAULT 'FALSE', USEDIDENTIFIERS BLOB SUB_TYPE TEXT, POSSIBLEVALUES BLOB SUB_TYPE TEXT, INAKTIV VARCHAR(10) DEFAULT 'FALSE', INVISIBLE INTEGER DEFAULT 0, CHANGETIME TIMESTAMP DEFAULT CURRENT_TIMESTAMP)"}

    ''' <summary>The default assignments: target table, field, type, büro+ expression.</summary>
    Private ReadOnly FeldzuweisungVorgaben As String(,) = {
        {"CSIARTIKEL", "ARTNR", "TEXT", "ARTIKEL.ArtNr"},
        {"CSIARTIKEL", "KUBEZ", "TEXT", "ARTIKEL.KuBez"},
        {"CSIARTIKEL", "BARCD", "TEXT", "ARTIKEL.BarCd"},
        {"CSIARTIKEL", "BILD1", "TEXT", "ARTIKEL.BILD"},
        {"CSIARTIKEL", "VK0PREIS", "DOUBLE", "ARTIKEL.Vk0Preis"},
        {"CSIARTIKEL", "EINH", "TEXT", "ARTIKEL.Einh"},
        {"CSIARTIKEL", "MENGENFAKTOR", "DOUBLE", "1"},
        {"CSILAGER", "ARTNR", "TEXT", "LAGER.ArtNr"},
        {"CSILAGER", "LAGNR", "TEXT", "LAGER.LagNr"},
        {"CSILAGER", "BEZ", "TEXT", "LAGER.Bez"},
        {"CSILAGER", "MGE", "DOUBLE", "LAGER.Mge"}}

    ''' <summary>The tables of the article/stock database.</summary>
    Public ReadOnly ArtikelLagerSchema As String() = {
        "CREATE TABLE CSIARTIKEL (ID INTEGER NOT NULL PRIMARY KEY, ARTNR VARCHAR(255), KUBEZ VARCHAR(255), BARCD VARCHAR(50), BILD1 VARCHAR(1000), VK0PREIS DOUBLE PRECISION, EINH VARCHAR(255), MENGENFAKTOR DOUBLE PRECISION, CHANGETIME TIMESTAMP DEFAULT CURRENT_TIMESTAMP)",
        "CREATE TABLE CSILAGER (ID INTEGER NOT NULL PRIMARY KEY, ARTNR VARCHAR(255), LAGNR VARCHAR(255), BEZ VARCHAR(255), MGE DOUBLE PRECISION, CHANGETIME TIMESTAMP DEFAULT CURRENT_TIMESTAMP)"}

    ''' <summary>Native Firebird reads the path as it is: outside Windows the backslashes become slashes.</summary>
    Public Function FBPfad(ByVal cs As String) As String
        ' The string is parsed so that only the database path is touched; the other settings keep
        ' their values.
        Dim b As New FbConnectionStringBuilder(cs)
        If b.ServerType = FbServerType.Embedded AndAlso IO.Path.DirectorySeparatorChar = "/"c Then
            b.Database = b.Database.Replace("\", "/")
        End If
        Return b.ToString
    End Function

    ''' <summary>
    ''' Opens the database of the connection string and, where it or its tables do not exist yet,
    ''' creates them (Tabellen: CREATE TABLE statements; a table with an ID gets its generator and ID trigger, each a CHANGETIME trigger).
    ''' </summary>
    Public Function FBDatenbankOeffnenOderAnlegen(ByVal cs As String, ByVal Tabellen As String()) As FbConnection
        ' The path is converted first so that the existence test, the folder creation and
        ' CreateDatabase all see the same file name.
        cs = FBPfad(cs)
        Dim b As New FbConnectionStringBuilder(cs)
        ' For an embedded database a missing file is the only sign that the database is new, and
        ' its folder is created before the database file.
        If b.ServerType = FbServerType.Embedded AndAlso Not IO.File.Exists(b.Database) Then
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(b.Database))
            FbConnection.CreateDatabase(cs, 8192, True, False)
        ElseIf b.ServerType <> FbServerType.Embedded Then
            Try
                Using Probe As New FbConnection(cs)
                    Probe.Open()
                End Using
            Catch ex As FbException When ex.ErrorCode = 335544344
                FbConnection.CreateDatabase(cs, 8192, True, False)
            End Try
        End If
        ' The returned connection is open and belongs to the caller, who must close it.
        ' FBConnectToDatabase closes its first one and keeps the second as FBConnection.
        Dim con As New FbConnection(cs)
        con.Open()
        For Each Sql As String In Tabellen
            ' The table name is the third word after splitting at single spaces: "CREATE TABLE
            ' CSILAGER (ID ..." gives CSILAGER. Each statement must therefore begin exactly in
            ' that form.
            Dim Tabelle As String = Sql.Split(" "c)(2)
            ' An existing table is left alone, columns and triggers included. Repeated calls are
            ' therefore harmless, but an existing table is never brought up to a changed
            ' statement.
            If FBExistsTable(Tabelle, con) Then Continue For
            ' FBExecuteSQLNonQuery only logs a failing statement, so the loop goes on with the
            ' next table.
            FBExecuteSQLNonQuery(Sql, con)
            ' A statement whose first column is ID gets a generator and a trigger that fill ID
            ' only when an insert leaves it NULL. CSIINVENTUR, for example, gets
            ' GEN_CSIINVENTUR_ID and CSIINVENTUR_TG_ID, while APPPARAMETER gets neither.
            If Sql.Contains("(ID ") Then
                FBExecuteSQLNonQuery("CREATE GENERATOR GEN_" & Tabelle & "_ID", con)
                FBExecuteSQLNonQuery("CREATE TRIGGER " & Tabelle & "_TG_ID FOR " & Tabelle & " ACTIVE BEFORE INSERT POSITION 0 AS BEGIN IF (NEW.ID IS NULL) THEN NEW.ID = GEN_ID(GEN_" & Tabelle & "_ID, 1); END", con)
            End If
            ' Every created table gets this trigger, so each statement must declare a CHANGETIME
            ' column; position 1 places it after the ID trigger.
            FBExecuteSQLNonQuery("CREATE TRIGGER " & Tabelle & "_TG_CHANGETIME FOR " & Tabelle & " ACTIVE BEFORE INSERT OR UPDATE POSITION 1 AS BEGIN NEW.CHANGETIME = CURRENT_TIMESTAMP; END", con)
        Next
        Return con
    End Function

    ''' <summary>Opens (or creates) the main database; a new one starts at the current DBVERSION.</summary>
    Public Function FBConnectToDatabase(ByVal cs As String) As Boolean
        Try
            Dim Neu As Boolean
            ' The first pass creates only APPPARAMETER, so that the check below can see whether
            ' FELDZUWEISUNGEN existed before the second pass creates it.
            Dim con As FbConnection = FBDatenbankOeffnenOderAnlegen(cs, {HauptSchema(0)})
            ' A database that has APPPARAMETER but lacks FELDZUWEISUNGEN also counts as new and
            ' receives the defaults and DBVERSION.
            Neu = Not FBExistsTable("FELDZUWEISUNGEN", con)
            con.Close()
            ' The second pass skips APPPARAMETER, which now exists, and creates the remaining
            ' tables.
            FBConnection = FBDatenbankOeffnenOderAnlegen(cs, HauptSchema)
            If Neu Then
                ' One row is inserted per entry of FeldzuweisungVorgaben, 11 in all, since
                ' GetUpperBound(0) is 10.
                For i As Integer = 0 To FeldzuweisungVorgaben.GetUpperBound(0)
                    ' @N fills both the name and the description, and @F fills both the assignment
                    ' and the default, so each field starts with its assignment equal to its
                    ' default. Row 0 gives ARTNR, TEXT, target CSIARTIKEL, ARTIKEL.ArtNr. ID comes
                    ' from the table's trigger.
                    Dim cmd As New FbCommand("INSERT INTO FELDZUWEISUNGEN (FELDNAME, FELDTYP, FELDBESCHREIBUNG, QUELLTABELLE, ZIELTABELLE, FELDZUWEISUNG, VORGABE) VALUES (@N, @T, @N, 'ARTIKEL', @Z, @F, @F)", FBConnection)
                    cmd.Parameters.AddWithValue("@N", FeldzuweisungVorgaben(i, 1))
                    cmd.Parameters.AddWithValue("@T", FeldzuweisungVorgaben(i, 2))
                    cmd.Parameters.AddWithValue("@Z", FeldzuweisungVorgaben(i, 0))
                    cmd.Parameters.AddWithValue("@F", FeldzuweisungVorgaben(i, 3))
                    cmd.ExecuteNonQuery()
                Next
                ' Written through FBConnection, so the value is also cached.
                FBSetProgrammParameter("DBVERSION", FBProgramParameterType.INTEGER, DBVersion, "APPPARAMETER")
            End If
            Return True
        Catch ex As Exception
            Meldung = "Keine Verbindung zur Datenbank möglich: " & ex.Message
            If Not Protokoll Is Nothing Then Protokoll.WriteErrorEntry("FBConnectToDatabase: " & Meldung)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Nothing stands for the main database; every helper below goes through this.
    ''' </summary>
    Private Function Verbindung(ByVal con As FbConnection) As FbConnection
        If con Is Nothing Then Return FBConnection
        Return con
    End Function

    Public Function FBGetProgrammParameter(ByVal Name As String, ByVal Typ As FBProgramParameterType, ByVal Tabelle As String, Optional ByVal con As FbConnection = Nothing) As Object
        Dim Wert As Object = Nothing
        ' The cache answers only for the main database; an explicit connection always queries.
        If con Is Nothing AndAlso FBHashProgrammParameter.ContainsKey(Name) Then
            Wert = FBHashProgrammParameter(Name)
        Else
            Try
                Dim cmd As New FbCommand("SELECT PARAMETERWERT FROM " & Tabelle & " WHERE PARAMETERNAME = @N", Verbindung(con))
                ' The name is upper-cased, as FBSetProgrammParameter writes it, so a lookup does
                ' not depend on the caller's spelling.
                cmd.Parameters.AddWithValue("@N", Name.ToUpper)
                Wert = cmd.ExecuteScalar
            Catch ex As Exception
                ' A missing row gives Nothing from ExecuteScalar, and any error is treated the
                ' same way.
                Wert = Nothing
            End Try
            ' Nothing is cached too, so a missing main-database setting is not queried again until
            ' FBSetProgrammParameter writes it.
            If con Is Nothing Then FBHashProgrammParameter(Name) = Wert
        End If
        Select Case Typ
            Case FBProgramParameterType.BOOLEAN
                Return BooleanNotDBnull(Wert, False)
            Case FBProgramParameterType.INTEGER
                ' CInt rounds halves to the nearest even integer, so a stored 2.5 read as INTEGER
                ' gives 2, and 3.5 gives 4.
                Return CInt(DoubleNOTDBNull(Wert, 0))
            Case FBProgramParameterType.DOUBLE
                Return DoubleNOTDBNull(Wert, 0)
            Case Else
                Return StringNOTDBNull(Wert, "")
        End Select
    End Function

    Public Sub FBSetProgrammParameter(ByVal Name As String, ByVal Typ As FBProgramParameterType, ByVal Wert As Object, ByVal Tabelle As String, Optional ByVal con As FbConnection = Nothing)
        ' The value is stored as text in the current culture. Under a German culture 1.5 becomes
        ' "1,5", a Boolean becomes "True" or "False", and Nothing or DBNull becomes an empty
        ' string.
        Dim Text As String = If(Wert Is Nothing OrElse IsDBNull(Wert), "", Convert.ToString(Wert, Globalization.CultureInfo.CurrentCulture))
        ' UPDATE OR INSERT with MATCHING keeps exactly one row per parameter name. Errors are not
        ' caught here and reach the caller.
        Dim cmd As New FbCommand("UPDATE OR INSERT INTO " & Tabelle & " (PARAMETERNAME, PARAMETERTYP, PARAMETERWERT) VALUES (@N, @T, @W) MATCHING (PARAMETERNAME)", Verbindung(con))
        cmd.Parameters.AddWithValue("@N", Name.ToUpper)
        cmd.Parameters.AddWithValue("@T", Typ.ToString)
        cmd.Parameters.AddWithValue("@W", Text)
        cmd.ExecuteNonQuery()
        ' The cache takes the written text, so the next read converts it again, just like a value
        ' from the database.
        If con Is Nothing Then FBHashProgrammParameter(Name) = Text
    End Sub

    ''' <summary>Sets each listed BOOLEAN setting to False.</summary>
    Public Sub FB_NoAutoStart_Update(ByVal Parameter As List(Of String))
        ' Each name is written and cached on its own; an exception stops the remaining names.
        For Each Name As String In Parameter
            FBSetProgrammParameter(Name, FBProgramParameterType.BOOLEAN, False, "APPPARAMETER")
        Next
    End Sub

    ''' <summary>Replaces the table of that name in FBDataset with the result (ID as primary key); Nothing on failure.</summary>
    Public Function FBFillDataset(ByVal Tabelle As String, ByVal AdapterNr As Integer, ByVal p3 As String, ByVal Sql As String, Optional ByVal p5 As String = "", Optional ByVal con As FbConnection = Nothing, Optional ByVal p7 As Object = Nothing) As Boolean
        ' Locking the DataSet itself keeps fills from different threads from changing its table
        ' collection at the same time.
        SyncLock FBDataset
            ' The old table is removed before the query, so after a failure the DataSet has no
            ' table of that name at all.
            If FBDataset.Tables.Contains(Tabelle) Then FBDataset.Tables.Remove(Tabelle)
            Try
                Dim t As New DataTable(Tabelle)
                Using da As New FbDataAdapter(Sql, Verbindung(con))
                    da.Fill(t)
                End Using
                ' Setting the key fails on duplicate or NULL IDs; that error is ignored and the
                ' table is added without a key.
                If t.Columns.Contains("ID") Then
                    Try
                        t.PrimaryKey = {t.Columns("ID")}
                    Catch ex As Exception
                    End Try
                End If
                FBDataset.Tables.Add(t)
                Return True
            Catch ex As Exception
                Meldung = "FBFillDataset " & Tabelle & ": " & ex.Message
                If Not Protokoll Is Nothing Then Protokoll.WriteErrorEntry(Meldung & vbNewLine & Sql)
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when there is no row or the query
    ''' fails; a failure is logged with the statement.
    ''' </summary>
    Private Function FBGetOneValue(ByVal Sql As String, ByVal con As FbConnection) As Object
        Try
            Using cmd As New FbCommand(Sql, Verbindung(con))
                Return cmd.ExecuteScalar
            End Using
        Catch ex As Exception
            If Not Protokoll Is Nothing Then Protokoll.WriteErrorEntry("FBGetOneValue: " & ex.Message & vbNewLine & Sql)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Where is a condition without the WHERE keyword, and an empty one counts all rows. A failed
    ''' query arrives as Nothing and is converted with the default 0.
    ''' </summary>
    Public Function FBGetRecordcount(ByVal Tabelle As String, ByVal Where As String, ByVal con As FbConnection) As Integer
        Dim Sql As String = "SELECT COUNT(*) FROM " & Tabelle
        If Where <> "" Then Sql &= " WHERE " & Where
        Return IntegerNotDBNull(FBGetOneValue(Sql, con), 0)
    End Function

    Public Function FBGetOneDoubleValue(ByVal Sql As String, Optional ByVal Vorgabe As Double = 0, Optional ByVal con As FbConnection = Nothing) As Double
        Return DoubleNOTDBNull(FBGetOneValue(Sql, con), Vorgabe)
    End Function

    Public Function FBGetOneStringValue(ByVal Sql As String, ByVal Vorgabe As String, Optional ByVal con As FbConnection = Nothing) As String
        Return StringNOTDBNull(FBGetOneValue(Sql, con), Vorgabe)
    End Function

    Public Function FBGetOneDateValue(ByVal Sql As String, ByVal Vorgabe As Date, Optional ByVal con As FbConnection = Nothing) As Date
        Return DateNOTDBNull(FBGetOneValue(Sql, con), Vorgabe)
    End Function

    ''' <summary>
    ''' Nothing or DBNull gives 0; any other value goes through CLng, so a non-numeric value throws
    ''' here.
    ''' </summary>
    Public Function FBGetLongVALUE(ByVal Sql As String, Optional ByVal con As FbConnection = Nothing) As Long
        Dim Wert As Object = FBGetOneValue(Sql, con)
        If Wert Is Nothing OrElse IsDBNull(Wert) Then Return 0
        Return CLng(Wert)
    End Function

    ''' <summary>
    ''' A failed statement does not throw: the error is logged with the SQL, returned in Fehler, and
    ''' the result is False. On success Fehler is cleared.
    ''' </summary>
    Public Function FBExecuteSQLNonQuery(ByVal Sql As String, Optional ByVal con As FbConnection = Nothing, Optional ByRef Fehler As String = "") As Boolean
        Try
            Using cmd As New FbCommand(Sql, Verbindung(con))
                cmd.ExecuteNonQuery()
            End Using
            Fehler = ""
            Return True
        Catch ex As Exception
            Fehler = ex.Message
            If Not Protokoll Is Nothing Then Protokoll.WriteErrorEntry("FBExecuteSQLNonQuery: " & ex.Message & vbNewLine & Sql)
            Return False
        End Try
    End Function

    ''' <summary>Runs the command; one without a connection runs on the main database.</summary>
    Public Function FBExecuteQueryWithParameter(ByVal cmd As FbCommand) As FBEQWPResult
        Dim r As New FBEQWPResult
        Try
            ' A connection already set on the command is kept. Unlike FBExecuteSQLNonQuery, a
            ' failure is not logged, only returned in Message.
            If cmd.Connection Is Nothing Then cmd.Connection = FBConnection
            cmd.ExecuteNonQuery()
            r.Result = True
            r.Message = ""
        Catch ex As Exception
            r.Result = False
            r.Message = ex.Message
        End Try
        Return r
    End Function

    Public Function FBExistsTable(ByVal Tabelle As String, ByVal con As FbConnection) As Boolean
        ' Firebird stores unquoted names in upper case, so the name is upper-cased and any single
        ' quote doubled: o'k becomes 'O''K'.
        Return FBGetRecordcount("RDB$RELATIONS", "RDB$RELATION_NAME = '" & Tabelle.ToUpper.Replace("'", "''") & "'", con) > 0
    End Function

    Public Sub FBDeleteTable(ByVal Tabelle As String, ByVal con As FbConnection)
        FBExecuteSQLNonQuery("DROP TABLE " & Tabelle, con)
        ' The table is dropped first. Its generator, named as in FBDatenbankOeffnenOderAnlegen, is
        ' dropped only when it exists.
        If FBGetRecordcount("RDB$GENERATORS", "RDB$GENERATOR_NAME = 'GEN_" & Tabelle.ToUpper & "_ID'", con) > 0 Then
            FBExecuteSQLNonQuery("DROP GENERATOR GEN_" & Tabelle & "_ID", con)
        End If
    End Sub

    Public Sub FBDeleteTableContent(ByVal Tabelle As String, ByVal con As FbConnection)
        ' Only rows are deleted; the table's generator keeps its value, so new IDs continue after
        ' the last one used.
        FBExecuteSQLNonQuery("DELETE FROM " & Tabelle, con)
    End Sub

    ''' <summary>A short trigger name is taken as TABLE_TG_NAME.</summary>
    Private Function TriggerName(ByVal Tabelle As String, ByVal Trigger As String) As String
        ' ("CsiArtikel", "CHANGETIME") gives CSIARTIKEL_TG_CHANGETIME; a name that already begins
        ' with the table and an underscore, such as csiartikel_tg_id, is only upper-cased.
        If Trigger.ToUpper.StartsWith(Tabelle.ToUpper & "_") Then Return Trigger.ToUpper
        Return (Tabelle & "_TG_" & Trigger).ToUpper
    End Function

    Public Function FBExistsTRIGGER(ByVal Tabelle As String, ByVal Trigger As String, ByVal con As FbConnection) As Boolean
        Return FBGetRecordcount("RDB$TRIGGERS", "RDB$TRIGGER_NAME = '" & TriggerName(Tabelle, Trigger) & "'", con) > 0
    End Function

    Public Sub FBDeleteTrigger(ByVal Tabelle As String, ByVal Trigger As String, ByVal con As FbConnection)
        FBExecuteSQLNonQuery("DROP TRIGGER " & TriggerName(Tabelle, Trigger), con)
    End Sub

    Public Function FBExistsField(ByVal Tabelle As String, ByVal Feld As String, ByVal con As FbConnection, ByVal p4 As Boolean) As Boolean
        ' Table and field names are upper-cased to match the entries in the system table.
        Return FBGetRecordcount("RDB$RELATION_FIELDS", "RDB$RELATION_NAME = '" & Tabelle.ToUpper & "' AND RDB$FIELD_NAME = '" & Feld.ToUpper & "'", con) > 0
    End Function

    Public Sub FBCreateTableField(ByVal Tabelle As String, ByVal Feld As String, ByVal Typ As FBFeldtypen, ByVal p4 As Boolean, ByVal Laenge As Integer, ByVal p6 As Boolean, ByVal con As FbConnection)
        Dim SqlTyp As String
        Select Case Typ
            ' Laenge is used only for TEXT and any unlisted type: TEXT with 100 adds VARCHAR(100).
            ' A failure is only logged.
            Case FBFeldtypen.DOUBLE : SqlTyp = "DOUBLE PRECISION"
            Case FBFeldtypen.INTEGER : SqlTyp = "INTEGER"
            Case FBFeldtypen.DATE : SqlTyp = "DATE"
            Case FBFeldtypen.TIMESTAMP : SqlTyp = "TIMESTAMP"
            Case Else : SqlTyp = "VARCHAR(" & Laenge.ToString & ")"
        End Select
        FBExecuteSQLNonQuery("ALTER TABLE " & Tabelle & " ADD " & Feld & " " & SqlTyp, con)
    End Sub

    Public Function FBFeldgroesse(ByVal Tabelle As String, ByVal Feld As String, ByVal con As FbConnection) As Integer
        ' The character length comes from the field's domain through RDB$FIELD_SOURCE; when no row
        ' is found the result is 0.
        Return IntegerNotDBNull(FBGetOneValue("SELECT F.RDB$CHARACTER_LENGTH FROM RDB$RELATION_FIELDS R JOIN RDB$FIELDS F ON F.RDB$FIELD_NAME = R.RDB$FIELD_SOURCE WHERE R.RDB$RELATION_NAME = '" & Tabelle.ToUpper & "' AND R.RDB$FIELD_NAME = '" & Feld.ToUpper & "'", con), 0)
    End Function

    Public Sub FBFeldgroesse_Aendern(ByVal Tabelle As String, ByVal Feld As String, ByVal Laenge As Integer, ByVal con As FbConnection)
        ' FBExecuteSQLNonQuery only logs a failure; the column keeps its old length.
        FBExecuteSQLNonQuery("ALTER TABLE " & Tabelle & " ALTER " & Feld & " TYPE VARCHAR(" & Laenge.ToString & ")", con)
    End Sub

    ''' <summary>Writes the backup script (gbak) for the database into the data folder.</summary>
    Public Sub FBDaSiScript_erstellen(ByVal DaSi As FBDasiScriptStruct)
        Try
            ' Paths are built with backslashes. A missing folder or any write error is only
            ' logged.
            Dim Datei As String = CommonAppDataFolder & "\Datenbank\" & DaSi.ProgrammName & "_Datensicherung.cmd"
            Dim Quelle As String = CommonAppDataFolder & "\Datenbank\" & DaSi.Datenbankdateiname & ".FDB"
            ' The doubled quotes put each path in quotes for cmd. %DATE% is left for cmd to expand
            ' when the script runs, so each backup file carries that day's date.
            Dim Script As String = "REM Datensicherung " & DaSi.ProgrammName & vbNewLine &
                "gbak -b -user SYSDBA -password masterkey """ & Quelle & """ """ & Quelle & "_" & "%DATE%.fbk""" & vbNewLine
            IO.File.WriteAllText(Datei, Script)
        Catch ex As Exception
            If Not Protokoll Is Nothing Then Protokoll.WriteErrorEntry("FBDaSiScript_erstellen: " & ex.Message)
        End Try
    End Sub
End Module
