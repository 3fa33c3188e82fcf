<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What every test needs: a fresh data folder with its log and the main database, opened the way
''' FrmLogin_Load opens it; a copy of the büro+ stand-in's data; and an answer to each message box.</summary>
Friend Module Testumgebung
    ''' <summary>The texts of the message boxes shown since <see cref="Neu"/>.</summary>
    Friend ReadOnly Meldungen As New List(Of String)
    ''' <summary>The button a message box gets (when it has none such, its first).</summary>
    Friend Antwort As DialogResult = DialogResult.Yes
    ''' <summary>Handlers for other dialogs: given each open form, True when it was dealt with.</summary>
    Friend ReadOnly Dialoge As New List(Of Func(Of Form, Boolean))
    Private Uhr As Timer

    ''' <summary>Sets up the folder and opens the main database; returns the folder.</summary>
    Friend Function Neu() As String
        Dim Ordner As String = IO.Path.Combine(IO.Path.GetTempPath, "ixvotec-test-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(Ordner, "Protokoll"))
        IO.Directory.CreateDirectory(IO.Path.Combine(Ordner, "Datenbank"))
        IxvoTec.CommonAppDataFolder = Ordner
        IxvoTec.Protokoll = New Protokolldatei(IO.Path.Combine(Ordner, "Protokoll", "test.txt"))
        Dim Daten As String = IO.Path.Combine(Ordner, "buero.xml")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "buero.xml"), Daten)
        Environment.SetEnvironmentVariable("BPNT_DATA", Daten)
        For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList
            f.Dispose()
        Next
        AnzeigeFormular = Nothing
        BPAPP_ComObject_loeschen(False)
        BPAnmeldung = False
        If FBConnection IsNot Nothing Then FBConnection.Close()
        FBArtikelLagerDBSchliessen()
        FBHashProgrammParameter.Clear()
        Meldungen.Clear()
        Dialoge.Clear()
        Antwort = DialogResult.Yes
        If Uhr IsNot Nothing Then Uhr.Dispose()
        Uhr = New Timer With {.Interval = 50}
        AddHandler Uhr.Tick, AddressOf Antworten
        Uhr.Start()
        FB_Database_Connectionstring()
        If Not FBConnectToDatabase(FBcsb.ToString) Then Throw New Exception(IxvoTec.Meldung)
        Return Ordner
    End Function

    ''' <summary>Signs in to the büro+ stand-in as the login does and opens its tables.</summary>
    Friend Sub BueroAnmelden()
        If Not BPInitialisieren("Admin", "geheim", "DEMO", "Muster GmbH", "IxvoTec") Then Throw New Exception(IxvoTec.Meldung)
        BPFelder_TabelleAnlegen()
        BP_Tabellen_Initialisieren()
        BPAnmeldung = True
    End Sub

    ''' <summary>Lets the message loop run for the given time (shown forms, timers, workers' reports).</summary>
    Friend Sub Warten(ms As Integer)
        Dim Ende As Date = Now.AddMilliseconds(ms)
        Do While Now < Ende
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Lets the message loop run until the condition holds (at most 30 s).</summary>
    Friend Function WartenBis(Bedingung As Func(Of Boolean)) As Boolean
        Dim Ende As Date = Now.AddSeconds(30)
        Do Until Bedingung()
            If Now > Ende Then Return False
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function

    Private Sub Antworten(sender As Object, e As EventArgs)
        For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList
            If Not f.Visible Then Continue For
            If f.GetType.Name = "MessageBoxForm" Then
                Meldungen.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Dim Knoepfe = f.Controls.OfType(Of Button).ToList
                Dim Knopf = If(Knoepfe.FirstOrDefault(Function(b) b.DialogResult = Antwort), Knoepfe.FirstOrDefault)
                ' Mono's message box buttons carry no DialogResult; their texts are the result names (Yes, No, ...).
                Knopf = If(Knoepfe.FirstOrDefault(Function(b) b.Text = Antwort.ToString), Knopf)
                If Knopf Is Nothing Then f.Close() Else Knopf.PerformClick()
            Else
                For Each d In Dialoge.ToList
                    If d(f) Then Exit For
                Next
            End If
        Next
    End Sub
End Module
