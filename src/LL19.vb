''' <summary>
''' List &amp; Label: die gemeinsame Instanz, die Variablen aus büro+ und die Hilfen für die
''' Feldzuweisungen (Ausdrücke, die bestimmen, was in die lokalen Tabellen geschrieben wird).
''' </summary>
Public Module LL19

    ''' <summary>
    ''' Shared List &amp; Label instance for the whole program; LL_GetVariables_From_BP creates it
    ''' through LL_Initialisieren when it is still Nothing, so that path works without an explicit
    ''' start call.
    ''' </summary>
    Public LL As ListLabel

    ''' <summary>Zielfeld, für das zuletzt die LL-Felder definiert wurden.</summary>
    Public Formular_FX_LetztesZielFeld As String = ""

    ''' <summary>
    ''' Legt eine neue List &amp; Label Instanz an. Läuft beim Start, bevor Datenordner und
    ''' Protokoll existieren: deshalb hier kein Protokoll.
    ''' </summary>
    Public Sub LL_Initialisieren()
        ' Each call replaces the instance, so variables defined on an earlier instance are gone
        ' afterwards.
        LL = New ListLabel
        ' Only the plain help handler is attached here; LL_VariableHelpText_BP is not wired up in
        ' this method.
        AddHandler LL.VariableHelpText, AddressOf LL_VariableHelpText
    End Sub

    ''' <summary>Hilfetext einer Variablen im Formeleditor (ohne büro+).</summary>
    Public Sub LL_VariableHelpText(ByVal sender As Object, ByVal e As VariableHelpTextEventArgs)
        If e Is Nothing Then Exit Sub
        e.HelpText = "Variable: " & e.Name
    End Sub

    ''' <summary>Hilfetext einer Variablen im Formeleditor, Variablen aus büro+ (Tabelle.Feld).</summary>
    Public Sub LL_VariableHelpText_BP(ByVal sender As Object, ByVal e As VariableHelpTextEventArgs)
        If e Is Nothing Then Exit Sub
        Dim Name As String = StringNOTDBNull(e.Name, "")
        ' The split is at the first dot: "Artikel.ArtNr" gives table "Artikel" and field "ArtNr",
        ' and "A.B.C" gives table "A" and field "B.C".
        Dim Punkt As Integer = Name.IndexOf("."c)
        ' Punkt > 0 sends a name without a dot, or one that starts with a dot, to the plain
        ' variable text.
        If Punkt > 0 Then
            e.HelpText = "büro+ Tabelle: " & Name.Substring(0, Punkt) & vbNewLine & "Feld: " & Name.Substring(Punkt + 1)
        Else
            e.HelpText = "Variable: " & Name
        End If
    End Sub

    ''' <summary>Der büro+ Datenbestand zu einem Quellnamen (ARTIKEL, LAGER, LAGER&lt;n&gt;, ...).</summary>
    Private Function LL_BPDatenbestand(ByVal Quelle As String) As BpNT.AutoDataSet
        ' The match ignores case and surrounding spaces, so " artikel " selects BPArtikel.
        Dim q As String = StringNOTDBNull(Quelle, "").Trim.ToUpper
        If q = "ARTIKEL" Then Return BPArtikel
        If q = "ARTIKELLIEFERANTEN" Then Return BPArtikelLieferanten
        ' Prefix matches accept suffixed names: "LAGER3" or "LAGER_ALT" both yield BPLager. The
        ' returned dataset is Nothing until its initialiser has opened it, and the caller treats
        ' that like an unknown source.
        If q.StartsWith("ARTIKEL_MANDANT_ARTAP") Then Return BPMandant_ArtAP
        If q.StartsWith("LAGER") Then Return BPLager
        Return Nothing
    End Function

    ''' <summary>
    ''' Definiert die LL-Variablen &lt;Praefix&gt;.&lt;Feld&gt; aus dem aktuellen Satz des büro+
    ''' Datenbestands. Felder = Nothing: alle Felder, sonst nur die aufgeführten Bezeichner mit
    ''' diesem Präfix. LeerDefinieren = True: kein Satz vorhanden, die Variablen bleiben leer.
    ''' </summary>
    Public Sub LL_GetVariables_From_BP(ByVal Quelle As String, ByVal Praefix As String, ByVal Leeren As Boolean, ByVal Felder As List(Of String), ByVal LeerDefinieren As Boolean, ByVal p6 As Boolean)
        If LL Is Nothing Then LL_Initialisieren()
        ' With Leeren False, variables from earlier calls stay, so several sources can be combined
        ' into one variable set by calling repeatedly.
        If Leeren Then LL.Variables.Clear()

        Dim Datenbestand As BpNT.AutoDataSet = LL_BPDatenbestand(Quelle)
        ' An unknown or unopened source is logged and nothing is defined; a clear done just before
        ' still took effect.
        If Datenbestand Is Nothing Then
            Meldung = "Unbekannte büro+ Quelle für List & Label Variablen: " & Quelle
            Protokoll.WriteErrorEntry(Meldung)
            Exit Sub
        End If

        ' Welche Felder sollen definiert werden?
        Dim Feldnamen As New List(Of String)
        ' The dataset's own field list serves both as the all-fields case and as the reference for
        ' spelling in the filtered case.
        Dim Vorhandene As New List(Of String)(Datenbestand.FieldNames())
        If Felder Is Nothing Then
            Feldnamen.AddRange(Vorhandene)
        Else
            ' Only identifiers with this prefix count, compared case-insensitively. Example:
            ' Praefix "Artikel" and Felder {"ARTIKEL.artnr", "Lager.Mge"} give Kopf "ARTIKEL.", so
            ' "artnr" is kept and "Lager.Mge" is skipped.
            Dim Kopf As String = Praefix.ToUpper & "."
            For Each Bezeichner As String In Felder
                If Bezeichner Is Nothing Then Continue For
                If Bezeichner.ToUpper.StartsWith(Kopf) Then
                    Dim Feld As String = Bezeichner.Substring(Kopf.Length).Trim
                    If Feld = "" Then Continue For
                    ' Schreibweise des Datenbestands verwenden
                    Dim Treffer As String = Vorhandene.FirstOrDefault(Function(f) String.Equals(f, Feld, StringComparison.OrdinalIgnoreCase))
                    ' An identifier naming a field the dataset lacks is dropped without a log
                    ' entry.
                    If Treffer Is Nothing Then Continue For
                    If Not Feldnamen.Contains(Treffer) Then Feldnamen.Add(Treffer)
                End If
            Next
        End If

        For Each Feld As String In Feldnamen
            ' The variable name combines the caller's prefix spelling with the dataset's field
            ' spelling, e.g. "Artikel.ArtNr".
            Dim Name As String = Praefix & "." & Feld
            Try
                Dim BPFeld As BpNT.AutoField = Datenbestand.Fields(Feld)
                Dim Typ As LlFieldType = LL_Feldtyp_Aus_Datentyp(BPFeld.DataType)
                Dim Wert As Object
                ' Empty values keep the field's LL type, so formulas see 0 for numbers and False
                ' for booleans; dates and text get "".
                If LeerDefinieren OrElse BPFeld.IsNull Then
                    Select Case Typ
                        Case LlFieldType.Numeric : Wert = 0
                        Case LlFieldType.Boolean : Wert = False
                        Case Else : Wert = ""
                    End Select
                Else
                    Wert = BPFeld.Value
                End If
                ' Each field has its own Try, so one field that cannot be defined is logged and
                ' the loop continues with the next.
                LL.Variables.Add(Name, Wert, Typ)
            Catch ex As Exception
                Meldung = "List & Label Variable " & Name & " kann nicht definiert werden: " & ex.Message
                Protokoll.WriteErrorEntry(Meldung)
            End Try
        Next
    End Sub

    Private Function LL_Feldtyp_Aus_Datentyp(ByVal Datentyp As Type) As LlFieldType
        ' A missing type and every type not listed below, such as String or Byte(), become Text.
        If Datentyp Is Nothing Then Return LlFieldType.Text
        If Datentyp Is GetType(Boolean) Then Return LlFieldType.Boolean
        If Datentyp Is GetType(Date) Then Return LlFieldType.Date
        If Datentyp Is GetType(Integer) OrElse Datentyp Is GetType(Long) OrElse Datentyp Is GetType(Short) _
           OrElse Datentyp Is GetType(Double) OrElse Datentyp Is GetType(Single) OrElse Datentyp Is GetType(Decimal) Then Return LlFieldType.Numeric
        Return LlFieldType.Text
    End Function

    ''' <summary>LL Feldtyp zum Feldtyp der Tabelle FELDZUWEISUNGEN (DOUBLE, INTEGER, BOOLEAN, DATE, TIMESTAMP, sonst Text).</summary>
    Public Function LL_GET_Feldtyp(ByVal Feldtyp As String) As LlFieldType
        ' Trimming and uppercasing make " timestamp " map to Date; any unknown name, e.g.
        ' "VARCHAR", maps to Text.
        Select Case StringNOTDBNull(Feldtyp, "").Trim.ToUpper
            Case "DOUBLE", "INTEGER" : Return LlFieldType.Numeric
            Case "BOOLEAN" : Return LlFieldType.Boolean
            Case "DATE", "TIMESTAMP" : Return LlFieldType.Date
            Case Else : Return LlFieldType.Text
        End Select
    End Function

    ''' <summary>
    ''' Die Variablen (Bezeichner der Form A.B), die ein Ausdruck verwendet, außerhalb von
    ''' Zeichenketten, durch Komma getrennt, jede nur einmal.
    ''' </summary>
    Public Function LL_Get_UsedIdentifierslist(ByVal Ausdruck As String) As String
        Dim Liste As New List(Of String)
        Dim Text As String = StringNOTDBNull(Ausdruck, "")
        Dim i As Integer = 0
        While i < Text.Length
            Dim c As Char = Text(i)
            ' A quote starts a literal that runs to the next quote of the same kind, so names
            ' inside strings are not collected.
            If c = """"c OrElse c = "'"c Then
                ' Zeichenkette überspringen
                Dim Ende As Integer = Text.IndexOf(c, i + 1)
                ' An unterminated literal ends the scan, so identifiers after it are not reported.
                If Ende < 0 Then Exit While
                i = Ende + 1
            ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                Dim Start As Integer = i
                ' A dot joins the identifier only when a letter or underscore follows it, so
                ' "Artikel." stops before the dot and yields "Artikel".
                While i < Text.Length AndAlso (Char.IsLetterOrDigit(Text(i)) OrElse Text(i) = "_"c OrElse Text(i) = "$"c OrElse
                      (Text(i) = "."c AndAlso i + 1 < Text.Length AndAlso (Char.IsLetter(Text(i + 1)) OrElse Text(i + 1) = "_"c)))
                    i += 1
                End While
                Dim Bezeichner As String = Text.Substring(Start, i - Start)
                ' Only dotted names are kept, and the first spelling wins among case-insensitive
                ' duplicates. Example: 'Lager.Mge*1.5 + LAGER.mge + "X.Y"' gives "Lager.Mge".
                If Bezeichner.Contains(".") AndAlso Not Liste.Contains(Bezeichner, StringComparer.OrdinalIgnoreCase) Then Liste.Add(Bezeichner)
            ElseIf Char.IsDigit(c) Then
                ' Numbers take letters and dots too, so "1.5" or "12ab.cd" is consumed whole and
                ' never read as an identifier.
                While i < Text.Length AndAlso (Char.IsLetterOrDigit(Text(i)) OrElse Text(i) = "."c)
                    i += 1
                End While
            Else
                ' Operators, spaces and brackets are stepped over one at a time.
                i += 1
            End If
        End While
        Return String.Join(",", Liste)
    End Function

    ''' <summary>
    ''' Die Bezeichner, die die aktiven Feldzuweisungen der Zieltabellen verwenden (USEDIDENTIFIERS,
    ''' wenn leer aus FELDZUWEISUNG gelesen).
    ''' </summary>
    Public Function GetBenötigteZuweisungsVariablen(ByVal ZielTabellen As List(Of String), ByVal DBVerbindung As Object, ByVal p3 As String, ByVal p4 As String, ByVal p5 As Boolean, ByVal p6 As Object) As List(Of String)
        Dim Ergebnis As New List(Of String)
        ' Without target tables no query runs and the result is empty.
        If ZielTabellen Is Nothing OrElse ZielTabellen.Count = 0 Then Return Ergebnis

        Dim con As FbConnection = TryCast(DBVerbindung, FbConnection)
        ' Anything that is not an FbConnection, including Nothing, falls back to the global
        ' FBConnection.
        If con Is Nothing Then con = FBConnection

        Try
            Dim Platzhalter As New List(Of String)
            Dim cmd As New FbCommand()
            cmd.Connection = con
            ' One parameter per target, uppercased to match UPPER(ZIELTABELLE): {"Artikel",
            ' "Lager"} becomes IN (@Z0,@Z1) with "ARTIKEL" and "LAGER".
            For i As Integer = 0 To ZielTabellen.Count - 1
                Platzhalter.Add("@Z" & i)
                cmd.Parameters.AddWithValue("@Z" & i, ZielTabellen(i).ToUpper)
            Next
            cmd.CommandText = "SELECT USEDIDENTIFIERS, FELDZUWEISUNG FROM FELDZUWEISUNGEN WHERE UPPER(ZIELTABELLE) IN (" & String.Join(",", Platzhalter) & ")" &
                              " AND UPPER(COALESCE(INAKTIV,'')) <> 'TRUE'"
            Using r As FbDataReader = cmd.ExecuteReader()
                While r.Read()
                    Dim Benutzt As String = StringNOTDBNull(r("USEDIDENTIFIERS"), "").Trim
                    ' The stored list is preferred, and the expression is scanned only when
                    ' USEDIDENTIFIERS is empty.
                    If Benutzt = "" Then Benutzt = LL_Get_UsedIdentifierslist(StringNOTDBNull(r("FELDZUWEISUNG"), ""))
                    For Each Bezeichner As String In Benutzt.Split(","c)
                        Dim b As String = Bezeichner.Trim
                        ' Identifiers are merged across all rows case-insensitively, and the first
                        ' spelling is kept.
                        If b <> "" AndAlso Not Ergebnis.Contains(b, StringComparer.OrdinalIgnoreCase) Then Ergebnis.Add(b)
                    Next
                End While
            End Using
        Catch ex As Exception
            ' A database error is logged and the identifiers collected before it are still
            ' returned.
            Meldung = "Benötigte Zuweisungsvariablen können nicht gelesen werden: " & ex.Message
            Protokoll.WriteErrorEntry(Meldung)
        End Try

        Return Ergebnis
    End Function

    ''' <summary>Entfernt doppelte (Groß-/Kleinschreibung egal) und leere Einträge.</summary>
    Public Function SpeedGetBenötigteZuweisungsVariablen(ByVal Liste As List(Of String)) As List(Of String)
        Dim Ergebnis As New List(Of String)
        If Liste Is Nothing Then Return Ergebnis
        Dim Gesehen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each Eintrag As String In Liste
            Dim e As String = StringNOTDBNull(Eintrag, "").Trim
            ' HashSet.Add returns False for a repeat, so order and first spelling survive: {"A.x",
            ' " a.X ", ""} becomes {"A.x"}.
            If e <> "" AndAlso Gesehen.Add(e) Then Ergebnis.Add(e)
        Next
        Return Ergebnis
    End Function

End Module
