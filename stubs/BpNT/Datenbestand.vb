' A stand-in for the büro+ ERP automation API (a host program that is not rebuilt),
' written from the program's calls, over a small data file of its own.
' This file reads and writes that data file (buero.xml) and knows the index definitions.

Namespace BpNT

  ''' <summary>The data file: &lt;BpNT&gt;&lt;Tabelle Name="…" Felder="Name:Typ,…"&gt;&lt;Satz Feld="Wert" …/&gt;…</summary>
  Friend Class Datenbestand
    Public ReadOnly Pfad As String
    Public ReadOnly Daten As New DataSet("BpNT")
    Private ReadOnly Sperre As New Object()

    Public Sub New(pfad As String)
      Me.Pfad = pfad
      Laden()
    End Sub

    Public Shared Function StandardPfad() As String
      Dim p = Environment.GetEnvironmentVariable("BPNT_DATA")
      If Not String.IsNullOrEmpty(p) Then Return p
      Dim dir = Path.GetDirectoryName(GetType(Datenbestand).Assembly.Location)
      Return Path.Combine(dir, "buero.xml")
    End Function

    Private Shared Function Typ(name As String) As Type
      Select Case name.ToLowerInvariant()
        Case "int32", "integer", "int" : Return GetType(Integer)
        Case "double", "float" : Return GetType(Double)
        Case "datetime", "date" : Return GetType(DateTime)
        Case "boolean", "bool" : Return GetType(Boolean)
        Case Else : Return GetType(String)
      End Select
    End Function

    Friend Shared Function Umwandeln(wert As Object, t As Type) As Object
      If wert Is Nothing OrElse wert Is DBNull.Value Then Return DBNull.Value
      If t Is GetType(String) Then
        If TypeOf wert Is Double Then Return CDbl(wert).ToString(CultureInfo.InvariantCulture)
        Return wert.ToString()
      End If
      If TypeOf wert Is String Then
        Dim s = CStr(wert).Trim()
        If s = "" Then Return DBNull.Value
        If t Is GetType(Double) Then
          Dim d As Double
          If Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d) AndAlso Not (s.Contains(",") AndAlso Not s.Contains(".")) Then Return d
          Return Double.Parse(s, NumberStyles.Float, CultureInfo.CurrentCulture)
        End If
        If t Is GetType(Integer) Then Return Integer.Parse(s, CultureInfo.InvariantCulture)
        If t Is GetType(DateTime) Then
          Dim d As DateTime
          If DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
          Return DateTime.Parse(s, CultureInfo.CurrentCulture)
        End If
        If t Is GetType(Boolean) Then
          Return s = "1" OrElse s.Equals("true", StringComparison.OrdinalIgnoreCase) OrElse s.Equals("wahr", StringComparison.OrdinalIgnoreCase)
        End If
      End If
      Return Convert.ChangeType(wert, t, CultureInfo.InvariantCulture)
    End Function

    Private Sub Laden()
      If Not File.Exists(Pfad) Then Throw New FileNotFoundException("BpNT: Datendatei nicht gefunden: " & Pfad, Pfad)
      Dim doc = XDocument.Load(Pfad)
      For Each te In doc.Root.Elements("Tabelle")
        Dim dt As New DataTable(CStr(te.Attribute("Name")))
        For Each f In CStr(te.Attribute("Felder")).Split(","c)
          Dim teile = f.Trim().Split(":"c)
          dt.Columns.Add(teile(0).Trim(), Typ(If(teile.Length > 1, teile(1).Trim(), "String")))
        Next
        For Each se In te.Elements("Satz")
          Dim r = dt.NewRow()
          For Each a In se.Attributes()
            Dim c = dt.Columns(a.Name.LocalName)
            If c IsNot Nothing Then r(c) = Umwandeln(a.Value, c.DataType)
          Next
          dt.Rows.Add(r)
        Next
        dt.AcceptChanges()
        Daten.Tables.Add(dt)
      Next
    End Sub

    Public Sub Speichern()
      SyncLock Sperre
        Dim root As New XElement("BpNT")
        For Each dt As DataTable In Daten.Tables
          Dim felder As New List(Of String)
          For Each c As DataColumn In dt.Columns
            felder.Add(c.ColumnName & ":" & TypName(c.DataType))
          Next
          Dim te As New XElement("Tabelle", New XAttribute("Name", dt.TableName), New XAttribute("Felder", String.Join(",", felder)))
          For Each r As DataRow In dt.Rows
            If r.RowState = DataRowState.Deleted Then Continue For
            Dim se As New XElement("Satz")
            For Each c As DataColumn In dt.Columns
              If r.IsNull(c) Then Continue For
              se.Add(New XAttribute(c.ColumnName, Text(r(c))))
            Next
            te.Add(se)
          Next
          root.Add(te)
        Next
        Dim tmp = Pfad & ".tmp"
        Dim doc As New XDocument(root)
        doc.Save(tmp)
        File.Copy(tmp, Pfad, True)
        File.Delete(tmp)
      End SyncLock
    End Sub

    Private Shared Function TypName(t As Type) As String
      If t Is GetType(Integer) Then Return "Int32"
      If t Is GetType(Double) Then Return "Double"
      If t Is GetType(DateTime) Then Return "DateTime"
      If t Is GetType(Boolean) Then Return "Boolean"
      Return "String"
    End Function

    Private Shared Function Text(v As Object) As String
      If TypeOf v Is DateTime Then Return CDate(v).ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture)
      If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
      If TypeOf v Is Boolean Then Return If(CBool(v), "true", "false")
      Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

    Public Function Tabelle(name As String) As DataTable
      For Each dt As DataTable In Daten.Tables
        If String.Equals(dt.TableName, name, StringComparison.OrdinalIgnoreCase) Then Return dt
      Next
      Return Nothing
    End Function

    ''' <summary>Index definitions: table -> (index name -> fields).</summary>
    Public Shared Function Indizes(tabelle As String) As List(Of KeyValuePair(Of String, String()))
      Dim l As New List(Of KeyValuePair(Of String, String()))
      Dim add = Sub(n As String, f As String) l.Add(New KeyValuePair(Of String, String())(n, f.Split(","c)))
      Select Case tabelle.ToLowerInvariant()
        Case "artikel" : add("Nr", "ArtNr") : add("ID", "ID") : add("LtzAend", "LtzAend") : add("ArtNr", "ArtNr") : add("BarCd", "BarCd") : add("Suchbeg", "Suchbeg")
        Case "lager" : add("ArtNrLagNr", "ArtNr,LagNr") : add("LagNr", "LagNr,ArtNr") : add("ID", "ID")
        Case "artikelgebinde" : add("ID", "ID") : add("ArtNr", "ArtNr") : add("BarCD", "BarCD")
        Case "artikellieferanten" : add("ArtNrAdrNr", "ArtNr,AdrNr") : add("AdrNr", "AdrNr,ArtNr")
        Case "mandant" : add("Nr", "Nr")
        Case "benutzer" : add("Name", "Name") : add("Nr", "Name")
        Case "mandant_einh" : add("Einh", "Einh") : add("Nr", "Einh")
        Case "mandant_lags" : add("LagNr", "LagNr") : add("Nr", "LagNr")
        Case "mandant_artap" : add("Nr", "Nr")
        Case "bestelleingang" : add("ID", "ID") : add("ArtNr", "ArtNr")
      End Select
      Return l
    End Function
  End Class

End Namespace
