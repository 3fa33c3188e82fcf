' A stand-in for the büro+ ERP automation API (a host program that is not rebuilt),
' written from the program's calls, over a small data file of its own.
' AutoDataSet: a TTable-style cursor over one table of the data file.

Namespace BpNT

  ''' <summary>
  ''' Shows one DataTable of the data file as a cursor: Neuaufbau keeps the records in a list sorted
  ''' by the current index's fields, with equal keys keeping table order, and filters them when a
  ''' range is applied; _pos is the cursor, and Eof means it has reached the record count. The mode
  ''' field decides where AutoField writes go: in SetKey or range mode they fill key or range
  ''' buffers, which GotoKey, GotoNearest and ApplyRange read as leading index-field prefixes, while
  ''' in Browse a write starts Edit. Navigation and mode changes first post any pending edit or
  ''' insert. Post gives a new row max ID + 1 when its integer ID is empty, accepts changes, saves
  ''' the whole store and rebuilds the list.
  ''' </summary>
  Public Class AutoDataSet
    Friend Enum Modus
      Browse
      Edit
      Insert
      SetKey
      RangeStart
      RangeEnd
    End Enum

    Private ReadOnly _store As Datenbestand
    Private ReadOnly _dt As DataTable
    Private ReadOnly _felder As New Dictionary(Of String, AutoField)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _indizes As New List(Of AutoIndex)
    Private _index As AutoIndex
    Private _rows As New List(Of DataRow)
    Private _pos As Integer
    Friend _modus As Modus = Modus.Browse
    Private _neu As DataRow
    Private _alt As Object()
    Private ReadOnly _keyBuf As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _startBuf As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _endBuf As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Private _ranged As Boolean
    Private _rangeStart As Object()
    Private _rangeEnd As Object()
    Private _keyFieldCount As Integer

    Friend Sub New(store As Datenbestand, dt As DataTable)
      _store = store : _dt = dt
      For Each kv In Datenbestand.Indizes(dt.TableName)
        Dim ok = True
        For Each f In kv.Value
          If Not dt.Columns.Contains(f) Then ok = False
        Next
        If ok Then _indizes.Add(New AutoIndex(Me, kv.Key, kv.Value))
      Next
      If _indizes.Count > 0 Then _index = _indizes(0)
      Neuaufbau(Nothing)
      _pos = 0
    End Sub

    Public ReadOnly Property Name As String
      Get
        Return _dt.TableName
      End Get
    End Property

    ' ---------------- fields and indices ----------------

    Public Function Fields(name As String) As AutoField
      Dim f As AutoField = Nothing
      If _felder.TryGetValue(name, f) Then Return f
      Dim c = _dt.Columns(name)
      If c Is Nothing Then Throw New COMException("Feld '" & name & "' in Tabelle " & _dt.TableName & " nicht gefunden.")
      f = New AutoField(Me, c)
      _felder(name) = f
      Return f
    End Function

    Public ReadOnly Property FieldCount As Integer
      Get
        Return _dt.Columns.Count
      End Get
    End Property

    ''' <summary>Field names of the table, in order.</summary>
    Public Function FieldNames() As String()
      Dim l As New List(Of String)
      For Each c As DataColumn In _dt.Columns
        l.Add(c.ColumnName)
      Next
      Return l.ToArray()
    End Function

    Public Function Indices(name As String) As AutoIndex
      For Each i In _indizes
        If String.Equals(i.Name, name, StringComparison.OrdinalIgnoreCase) Then Return i
      Next
      Throw New COMException("Index '" & name & "' in Tabelle " & _dt.TableName & " nicht gefunden.")
    End Function

    Public ReadOnly Property CurrentIndex As AutoIndex
      Get
        Return _index
      End Get
    End Property

    Friend Sub IndexWaehlen(i As AutoIndex)
      BeendeBearbeitung()
      _index = i
      _ranged = False
      Neuaufbau(Nothing)
      _pos = 0
    End Sub

    ' ---------------- navigation ----------------

    Public Sub First()
      BeendeBearbeitung()
      Neuaufbau(Nothing)
      _pos = 0
    End Sub

    Public Sub [Next]()
      BeendeBearbeitung()
      If _pos < _rows.Count Then _pos += 1
    End Sub

    Public Sub Prior()
      BeendeBearbeitung()
      If _pos > 0 Then _pos -= 1
    End Sub

    Public Sub Last()
      BeendeBearbeitung()
      Neuaufbau(Nothing)
      _pos = Math.Max(0, _rows.Count - 1)
    End Sub

    Public ReadOnly Property Eof As Boolean
      Get
        Return _pos >= _rows.Count
      End Get
    End Property

    Public ReadOnly Property Bof As Boolean
      Get
        Return _pos = 0
      End Get
    End Property

    ''' <summary>Number of records (within the range when ranged).</summary>
    Public ReadOnly Property RecordCount As Integer
      Get
        Return _rows.Count
      End Get
    End Property

    Public Sub CachedOptimumReadOn()
    End Sub
    Public Sub CachedOptimumReadOff()
    End Sub
    Public Sub CachedNext()
      [Next]()
    End Sub

    ' ---------------- ranges ----------------

    Public Function IsRanged() As Boolean
      Return _ranged
    End Function

    Public Sub CancelRange()
      _ranged = False
      Neuaufbau(AktuelleZeile())
    End Sub

    Public Sub SetRangeStart()
      BeendeBearbeitung()
      _startBuf.Clear()
      _modus = Modus.RangeStart
    End Sub

    Public Sub SetRangeEnd()
      BeendeBearbeitung()
      _endBuf.Clear()
      _modus = Modus.RangeEnd
    End Sub

    ''' <summary>Filters to the range given by the range buffers and goes to the first record (Eof if empty).</summary>
    Public Sub ApplyRange()
      _modus = Modus.Browse
      _rangeStart = Praefix(_startBuf, 0)
      _rangeEnd = Praefix(_endBuf, 0)
      _ranged = True
      Neuaufbau(Nothing)
      _pos = 0
    End Sub

    ' ---------------- key search ----------------

    Public Sub SetKey()
      BeendeBearbeitung()
      _keyBuf.Clear()
      _keyFieldCount = 0
      _modus = Modus.SetKey
    End Sub

    Public Sub EditKey()
      BeendeBearbeitung()
      _modus = Modus.SetKey
    End Sub

    ''' <summary>Number of index fields GotoKey compares; 0 = all leading fields set in the key buffer.</summary>
    Public Property KeyFieldCount As Integer
      Get
        If _keyFieldCount > 0 Then Return _keyFieldCount
        Return If(_index Is Nothing, 0, Praefix(_keyBuf, 0).Length)
      End Get
      Set(value As Integer)
        _keyFieldCount = value
      End Set
    End Property

    ''' <summary>Goes to the first record matching the key buffer; the cursor stays put when none matches.</summary>
    Public Function GotoKey() As Boolean
      _modus = Modus.Browse
      Dim key = Praefix(_keyBuf, _keyFieldCount)
      For i = 0 To _rows.Count - 1
        If VergleichePraefix(_rows(i), key) = 0 Then
          _pos = i
          Return True
        End If
      Next
      Return False
    End Function

    ''' <summary>Goes to the first record whose key is &gt;= the key buffer.</summary>
    Public Sub GotoNearest()
      _modus = Modus.Browse
      Dim key = Praefix(_keyBuf, _keyFieldCount)
      For i = 0 To _rows.Count - 1
        If VergleichePraefix(_rows(i), key) >= 0 Then
          _pos = i
          Return
        End If
      Next
      _pos = _rows.Count
    End Sub

    ' ---------------- editing ----------------

    Public Sub Edit()
      If _modus = Modus.Edit OrElse _modus = Modus.Insert Then Return
      _modus = Modus.Browse
      Dim r = AktuelleZeile()
      If r Is Nothing Then Throw New COMException("Kein aktueller Datensatz (Tabelle " & _dt.TableName & ").")
      _alt = r.ItemArray
      _modus = Modus.Edit
    End Sub

    Public Sub Append()
      BeendeBearbeitung()
      _neu = _dt.NewRow()
      _modus = Modus.Insert
    End Sub

    Public Sub Insert()
      Append()
    End Sub

    ''' <summary>Writes the edited (or appended) record back to the data file.</summary>
    Public Sub Post()
      Dim r As DataRow = Nothing
      If _modus = Modus.Insert Then
        If _dt.Columns.Contains("ID") AndAlso _neu.IsNull("ID") AndAlso _dt.Columns("ID").DataType Is GetType(Integer) Then
          Dim max = 0
          For Each x As DataRow In _dt.Rows
            If x.RowState <> DataRowState.Deleted AndAlso Not x.IsNull("ID") Then max = Math.Max(max, CInt(x("ID")))
          Next
          _neu("ID") = max + 1
        End If
        _dt.Rows.Add(_neu)
        r = _neu
        _neu = Nothing
      ElseIf _modus = Modus.Edit Then
        r = AktuelleZeile()
      Else
        Return
      End If
      _modus = Modus.Browse
      _alt = Nothing
      _dt.AcceptChanges()
      _store.Speichern()
      Neuaufbau(r)
    End Sub

    Public Sub Cancel()
      If _modus = Modus.Edit AndAlso _alt IsNot Nothing Then
        Dim r = AktuelleZeile()
        If r IsNot Nothing Then r.ItemArray = _alt
        r.AcceptChanges()
      End If
      _neu = Nothing
      _alt = Nothing
      _modus = Modus.Browse
    End Sub

    Public Sub Delete()
      BeendeBearbeitung()
      Dim r = AktuelleZeile()
      If r Is Nothing Then Return
      Dim p = _pos
      r.Delete()
      _dt.AcceptChanges()
      _store.Speichern()
      Neuaufbau(Nothing)
      _pos = Math.Min(p, _rows.Count)
    End Sub

    Public ReadOnly Property State As Integer
      Get
        Return CInt(_modus)
      End Get
    End Property

    Private Sub BeendeBearbeitung()
      If _modus = Modus.Edit OrElse _modus = Modus.Insert Then
        Post()
      Else
        _modus = Modus.Browse
      End If
    End Sub

    ' ---------------- field access (used by AutoField) ----------------

    Friend Function AktuelleZeile() As DataRow
      If _modus = Modus.Insert Then Return _neu
      If _pos < 0 OrElse _pos >= _rows.Count Then Return Nothing
      Return _rows(_pos)
    End Function

    Friend Function Lesen(c As DataColumn) As Object
      Dim buf = Puffer()
      If buf IsNot Nothing Then
        Dim v As Object = Nothing
        If buf.TryGetValue(c.ColumnName, v) Then Return v
      End If
      Dim r = AktuelleZeile()
      If r Is Nothing Then Return DBNull.Value
      Return r(c)
    End Function

    Friend Sub Schreiben(c As DataColumn, wert As Object)
      Dim v = Datenbestand.Umwandeln(wert, c.DataType)
      Dim buf = Puffer()
      If buf IsNot Nothing Then
        buf(c.ColumnName) = v
        Return
      End If
      If _modus = Modus.Browse Then Edit()
      AktuelleZeile()(c) = v
    End Sub

    Private Function Puffer() As Dictionary(Of String, Object)
      Select Case _modus
        Case Modus.SetKey : Return _keyBuf
        Case Modus.RangeStart : Return _startBuf
        Case Modus.RangeEnd : Return _endBuf
      End Select
      Return Nothing
    End Function

    ' ---------------- sorting and comparing ----------------

    Private Function IndexFelder() As String()
      If _index Is Nothing Then Return New String() {}
      Return _index.FieldNames
    End Function

    ''' <summary>Leading index fields present in the buffer (at most n when n &gt; 0).</summary>
    Private Function Praefix(buf As Dictionary(Of String, Object), n As Integer) As Object()
      Dim l As New List(Of Object)
      For Each f In IndexFelder()
        If n > 0 AndAlso l.Count >= n Then Exit For
        Dim v As Object = Nothing
        If Not buf.TryGetValue(f, v) Then Exit For
        l.Add(v)
      Next
      Return l.ToArray()
    End Function

    Private Function VergleichePraefix(r As DataRow, key As Object()) As Integer
      Dim f = IndexFelder()
      For i = 0 To key.Length - 1
        Dim c = Vergleiche(r(f(i)), key(i))
        If c <> 0 Then Return c
      Next
      Return 0
    End Function

    Friend Shared Function Vergleiche(a As Object, b As Object) As Integer
      Dim an = a Is Nothing OrElse a Is DBNull.Value
      Dim bn = b Is Nothing OrElse b Is DBNull.Value
      If an AndAlso bn Then Return 0
      If an Then Return -1
      If bn Then Return 1
      If TypeOf a Is String OrElse TypeOf b Is String Then
        Return String.Compare(Convert.ToString(a, CultureInfo.InvariantCulture), Convert.ToString(b, CultureInfo.InvariantCulture), StringComparison.CurrentCultureIgnoreCase)
      End If
      If TypeOf a Is DateTime Then Return DateTime.Compare(CDate(a), CDate(b))
      If TypeOf a Is Boolean Then Return CBool(a).CompareTo(CBool(b))
      Return Convert.ToDouble(a).CompareTo(Convert.ToDouble(b))
    End Function

    ''' <summary>Rebuilds the sorted (and ranged) record list; keeps the cursor on halten if given.</summary>
    Private Sub Neuaufbau(halten As DataRow)
      Dim l As New List(Of KeyValuePair(Of Integer, DataRow))
      Dim n = 0
      For Each r As DataRow In _dt.Rows
        If r.RowState = DataRowState.Deleted OrElse r.RowState = DataRowState.Detached Then Continue For
        If _ranged Then
          If _rangeStart IsNot Nothing AndAlso _rangeStart.Length > 0 AndAlso VergleichePraefix(r, _rangeStart) < 0 Then Continue For
          If _rangeEnd IsNot Nothing AndAlso _rangeEnd.Length > 0 AndAlso VergleichePraefix(r, _rangeEnd) > 0 Then Continue For
        End If
        l.Add(New KeyValuePair(Of Integer, DataRow)(n, r))
        n += 1
      Next
      Dim f = IndexFelder()
      Dim cmp As Comparison(Of KeyValuePair(Of Integer, DataRow)) = Function(x, y)
               For Each fn In f
                 Dim c = Vergleiche(x.Value(fn), y.Value(fn))
                 If c <> 0 Then Return c
               Next
               Return x.Key.CompareTo(y.Key)
             End Function
      l.Sort(cmp)
      _rows = New List(Of DataRow)(l.Count)
      For Each kv In l
        _rows.Add(kv.Value)
      Next
      If halten IsNot Nothing Then
        Dim i = _rows.IndexOf(halten)
        _pos = If(i >= 0, i, 0)
      ElseIf _pos > _rows.Count Then
        _pos = _rows.Count
      End If
    End Sub
  End Class

  Public Class AutoIndex
    Private ReadOnly _ds As AutoDataSet
    Friend Sub New(ds As AutoDataSet, name As String, felder As String())
      _ds = ds : Me.Name = name : Me.FieldNames = felder
    End Sub

    Public ReadOnly Property Name As String
    Public ReadOnly Property FieldNames As String()

    Public ReadOnly Property Fields As String
      Get
        Return String.Join(";", FieldNames)
      End Get
    End Property

    ''' <summary>Makes this index current (cancels a range), sorts by its fields and goes to the first record.</summary>
    Public Sub [Select]()
      _ds.IndexWaehlen(Me)
    End Sub
  End Class

  ''' <summary>A field of an AutoDataSet. It follows the cursor: it always reads the current record.</summary>
  Public Class AutoField
    Private ReadOnly _ds As AutoDataSet
    Private ReadOnly _c As DataColumn

    Friend Sub New(ds As AutoDataSet, c As DataColumn)
      _ds = ds : _c = c
    End Sub

    Public ReadOnly Property Name As String
      Get
        Return _c.ColumnName
      End Get
    End Property

    Public ReadOnly Property DataType As Type
      Get
        Return _c.DataType
      End Get
    End Property

    Public ReadOnly Property IsNull As Boolean
      Get
        Dim v = _ds.Lesen(_c)
        Return v Is Nothing OrElse v Is DBNull.Value
      End Get
    End Property

    ''' <summary>DBNull.Value when empty.</summary>
    Public Property Value As Object
      Get
        Return _ds.Lesen(_c)
      End Get
      Set(v As Object)
        _ds.Schreiben(_c, v)
      End Set
    End Property

    Public Property AsString As String
      Get
        Dim v = _ds.Lesen(_c)
        If v Is Nothing OrElse v Is DBNull.Value Then Return ""
        Return Convert.ToString(v, CultureInfo.CurrentCulture)
      End Get
      Set(v As String)
        _ds.Schreiben(_c, v)
      End Set
    End Property

    Public Property Text As String
      Get
        Return AsString
      End Get
      Set(v As String)
        _ds.Schreiben(_c, v)
      End Set
    End Property

    Public Property AsInteger As Integer
      Get
        Dim v = _ds.Lesen(_c)
        If v Is Nothing OrElse v Is DBNull.Value Then Return 0
        If TypeOf v Is String Then Return CInt(Datenbestand.Umwandeln(v, GetType(Integer)))
        Return Convert.ToInt32(v)
      End Get
      Set(v As Integer)
        _ds.Schreiben(_c, v)
      End Set
    End Property

    Public Property AsFloat As Double
      Get
        Dim v = _ds.Lesen(_c)
        If v Is Nothing OrElse v Is DBNull.Value Then Return 0
        If TypeOf v Is String Then Return CDbl(Datenbestand.Umwandeln(v, GetType(Double)))
        Return Convert.ToDouble(v)
      End Get
      Set(v As Double)
        _ds.Schreiben(_c, v)
      End Set
    End Property

    Public Property AsDateTime As DateTime
      Get
        Dim v = _ds.Lesen(_c)
        If v Is Nothing OrElse v Is DBNull.Value Then Return DateTime.MinValue
        If TypeOf v Is String Then Return CDate(Datenbestand.Umwandeln(v, GetType(DateTime)))
        Return Convert.ToDateTime(v)
      End Get
      Set(v As DateTime)
        _ds.Schreiben(_c, v)
      End Set
    End Property

    Public Property AsBoolean As Boolean
      Get
        Dim v = _ds.Lesen(_c)
        If v Is Nothing OrElse v Is DBNull.Value Then Return False
        If TypeOf v Is String Then Return CBool(Datenbestand.Umwandeln(v, GetType(Boolean)))
        Return Convert.ToBoolean(v)
      End Get
      Set(v As Boolean)
        _ds.Schreiben(_c, v)
      End Set
    End Property

    Public Sub Clear()
      _ds.Schreiben(_c, DBNull.Value)
    End Sub
  End Class

End Namespace
