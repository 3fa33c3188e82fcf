' Stand-in for IxvoTec's update server (the maker's web server, which can't be had).
' Answers the version query (any path containing "version" or ".php") with the newest full
' version as a plain integer, and every other path with the change-log text.
' Port: first argument, else env UPDATESERVER_PORT, else 8089.
' Host: env UPDATESERVER_HOST, else localhost ("+" accepts every host name, e.g. the update
' host mapped to 127.0.0.1 in /etc/hosts; HttpListener matches the request's Host header).
' Version: env UPDATESERVER_VERSION, else version.txt. Change log: changelog.txt.
' https: env UPDATESERVER_HTTPS=1 listens on an https prefix instead (the help menu's addresses,
' port 443); Mono's HttpListener then needs a certificate and key for that port (httpcfg, see README).

Module UpdateServerProgramm

    Private Basisordner As String = AppDomain.CurrentDomain.BaseDirectory

    Function Main(ByVal args As String()) As Integer
        Dim Port As Integer = 8089
        Dim PortText As String = If(args.Length > 0, args(0), Environment.GetEnvironmentVariable("UPDATESERVER_PORT"))
        If Not String.IsNullOrEmpty(PortText) AndAlso Not Integer.TryParse(PortText, Port) Then
            Console.Error.WriteLine("Ungültiger Port: " & PortText)
            Return 2
        End If

        Dim Host As String = Environment.GetEnvironmentVariable("UPDATESERVER_HOST")
        If String.IsNullOrEmpty(Host) Then Host = "localhost"

        Dim Adresse As String = If(Environment.GetEnvironmentVariable("UPDATESERVER_HTTPS") = "1", "https://", "http://") & Host & ":" & Port.ToString & "/"
        Dim Listener As New HttpListener
        Listener.Prefixes.Add(Adresse)
        Try
            Listener.Start()
        Catch ex As Exception
            Console.Error.WriteLine("Der Updateserver konnte nicht gestartet werden: " & ex.Message)
            Return 1
        End Try
        Console.WriteLine("Ersatz-Updateserver auf " & Adresse)

        While Listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = Listener.GetContext()
            Catch ex As Exception
                Exit While
            End Try
            Try
                Beantworten(ctx)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
        End While
        Return 0
    End Function

    Private Sub Beantworten(ByVal ctx As HttpListenerContext)
        Dim Pfad As String = ctx.Request.Url.AbsolutePath.ToLowerInvariant
        Dim Text As String
        If Pfad.Contains("version") OrElse Pfad.Contains(".php") Then
            Text = Environment.GetEnvironmentVariable("UPDATESERVER_VERSION")
            If String.IsNullOrEmpty(Text) Then Text = String.Join(vbCrLf, DateiOhneKommentar("version.txt")).Trim
        Else
            Text = String.Join(vbCrLf, DateiOhneKommentar("changelog.txt"))
        End If
        Console.WriteLine(ctx.Request.HttpMethod & " " & ctx.Request.Url.PathAndQuery)

        Dim Daten As Byte() = Encoding.UTF8.GetBytes(Text)
        ctx.Response.StatusCode = 200
        ctx.Response.ContentType = "text/plain; charset=utf-8"
        ctx.Response.ContentLength64 = Daten.Length
        ctx.Response.OutputStream.Write(Daten, 0, Daten.Length)
        ctx.Response.OutputStream.Close()
    End Sub

    ''' <summary>Die Zeilen der Datei ohne die Kommentarzeilen (#) am Anfang.</summary>
    Private Function DateiOhneKommentar(ByVal Name As String) As List(Of String)
        Dim Datei As String = Path.Combine(Basisordner, Name)
        If Not File.Exists(Datei) Then Datei = Path.Combine(Directory.GetCurrentDirectory, Name)
        Dim Zeilen As New List(Of String)
        If Not File.Exists(Datei) Then Return Zeilen
        Zeilen.AddRange(File.ReadAllLines(Datei, Encoding.UTF8))
        While Zeilen.Count > 0 AndAlso Zeilen(0).TrimStart.StartsWith("#")
            Zeilen.RemoveAt(0)
        End While
        Return Zeilen
    End Function

End Module
