' A stand-in for the büro+ ERP automation API (a host program that is not rebuilt),
' written from the program's calls, over a small data file of its own.
' The application object: sign-in, version text and the data set factory.

Namespace BpNT

  <ProgId("BpNT.Application")>
  Public Class Application
    Private _daten As Datenbestand
    Private ReadOnly _infos As DataSetInfos

    Public Sub New()
      _infos = New DataSetInfos(Me)
    End Sub

    ''' <summary>Path of the data file (BPNT_DATA, else buero.xml next to BpNT.dll).</summary>
    Public Property DataFile As String = Datenbestand.StandardPfad()

    Friend ReadOnly Property Daten As Datenbestand
      Get
        If _daten Is Nothing Then _daten = New Datenbestand(DataFile)
        Return _daten
      End Get
    End Property

    Public ReadOnly Property Firma As String = ""
    Public ReadOnly Property Mandant As String = ""
    Public ReadOnly Property Benutzer As String = ""
    Public ReadOnly Property IsLoggedOn As Boolean

    ''' <summary>Loads the data file, checks the Mandant exists and the user/password match table Benutzer; throws otherwise.</summary>
    Public Sub Init(Firma As String, Mandant As String, Benutzer As String, Kennwort As String)
      _daten = New Datenbestand(DataFile)
      Dim m = _daten.Tabelle("Mandant")
      Dim gefunden = False
      If m IsNot Nothing Then
        For Each r As DataRow In m.Rows
          If String.Equals(Convert.ToString(r("Nr")), Mandant, StringComparison.OrdinalIgnoreCase) Then gefunden = True
        Next
      End If
      If Not gefunden Then Throw New COMException("Mandant '" & Mandant & "' ist nicht vorhanden.")
      Dim b = _daten.Tabelle("Benutzer")
      Dim ok = False
      If b IsNot Nothing Then
        For Each r As DataRow In b.Rows
          If String.Equals(Convert.ToString(r("Name")), Benutzer, StringComparison.OrdinalIgnoreCase) AndAlso
             String.Equals(Convert.ToString(r("Kennwort")), If(Kennwort, "")) Then ok = True
        Next
      End If
      If Not ok Then Throw New COMException("Anmeldung fehlgeschlagen: Benutzer oder Kennwort ist falsch.")
      _Firma = Firma : _Mandant = Mandant : _Benutzer = Benutzer : _IsLoggedOn = True
    End Sub

    Public ReadOnly Property DataSetInfos As DataSetInfos
      Get
        Return _infos
      End Get
    End Property

    ''' <summary>"Name Version|Number", like the registry text.</summary>
    Public Function GetVersionEx() As String
      Return "büro+ 7.2.1 (Stand-in)|7201"
    End Function

    Public Sub LogOff()
      _IsLoggedOn = False
    End Sub
  End Class

  Public Class DataSetInfos
    Private ReadOnly _app As Application
    Friend Sub New(app As Application)
      _app = app
    End Sub

    Default Public ReadOnly Property Item(name As String) As DataSetInfo
      Get
        Dim dt = _app.Daten.Tabelle(name)
        If dt Is Nothing Then Throw New COMException("Datensatzinfo '" & name & "' nicht gefunden.")
        Return New DataSetInfo(_app, dt)
      End Get
    End Property

    Public ReadOnly Property Count As Integer
      Get
        Return _app.Daten.Daten.Tables.Count
      End Get
    End Property
  End Class

  Public Class DataSetInfo
    Private ReadOnly _app As Application
    Private ReadOnly _dt As DataTable
    Friend Sub New(app As Application, dt As DataTable)
      _app = app : _dt = dt
    End Sub

    Public ReadOnly Property Name As String
      Get
        Return _dt.TableName
      End Get
    End Property

    Public Function CreateDataSet() As AutoDataSet
      Return New AutoDataSet(_app.Daten, _dt)
    End Function
  End Class

End Namespace

Namespace BpNT.BpAutomatisierung
  ''' <summary>Exists so that `Imports BpNT.BpAutomatisierung` compiles.</summary>
  Public NotInheritable Class Konstanten
    Public Const Produkt As String = "büro+"
    Private Sub New()
    End Sub
  End Class
End Namespace
