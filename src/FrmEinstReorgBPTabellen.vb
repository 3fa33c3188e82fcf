''' <summary>
''' Reorganisation: die angehakten büro+ Tabellen werden neu initialisiert. Dazu werden sie
''' (und ihr Eintrag "_INIT") aus BPTabelleInitialisiert entfernt und
''' BP_Tabellen_Initialisieren erneut aufgerufen.
''' </summary>
Public Class FrmEinstReorgBPTabellen

    Private Sub FrmEinstReorgBPTabellen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Liste_Fuellen()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from BPTabelleInitialisiert_Lower with nothing ticked. It is called again
    ''' after reinitialising so that the list shows the current state.
    ''' </summary>
    Private Sub Liste_Fuellen()
        CLBTabellen.Items.Clear()
        If BPTabelleInitialisiert_Lower IsNot Nothing Then
            For Each Tabelle As String In BPTabelleInitialisiert_Lower
                CLBTabellen.Items.Add(Tabelle, False)
            Next
        End If
        If CLBTabellen.Items.Count = 0 Then
            LblHinweise.Text = "Es sind keine initialisierten büro+ Tabellen vorhanden."
        Else
            LblHinweise.Text = "Die angehakten büro+ Tabellen werden mit ""Neu initialisieren"" erneut eingelesen."
        End If
    End Sub

    Private Sub CmdNeuInitialisieren_Click(sender As Object, e As EventArgs) Handles CmdNeuInitialisieren.Click
        If CLBTabellen.CheckedItems.Count = 0 Then
            LblHinweise.Text = "Bitte mindestens eine Tabelle anhaken."
            Exit Sub
        End If

        Dim Namen As New List(Of String)
        ' The ticked names are copied out here, because Liste_Fuellen clears the list before they
        ' are shown in the result message.
        For Each o As Object In CLBTabellen.CheckedItems
            Namen.Add(o.ToString)
        Next

        If BPTabelleInitialisiert IsNot Nothing Then
            For Each Name As String In Namen
                Dim n As String = Name
                ' Removes, ignoring case, both the plain name and the name with "_INIT", so
                ' "artikel" removes "ARTIKEL" and "Artikel_INIT".
                BPTabelleInitialisiert.RemoveAll(Function(s) String.Equals(s, n, StringComparison.OrdinalIgnoreCase) OrElse
                                                             String.Equals(s, n & "_INIT", StringComparison.OrdinalIgnoreCase))
            Next
        End If

        Cursor = Cursors.WaitCursor
        Dim ok As Boolean = False
        Try
            ' An exception leaves ok False, so the failure message is shown. The entries removed
            ' above stay removed.
            ok = BP_Tabellen_Initialisieren()
        Catch ex As Exception
            If Not Protokoll Is Nothing Then Protokoll.WriteErrorEntry("FrmEinstReorgBPTabellen: " & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try

        Liste_Fuellen()
        If ok Then
            LblHinweise.Text = "Neu initialisiert: " & String.Join(", ", Namen)
        Else
            LblHinweise.Text = "Die büro+ Tabellen konnten nicht neu initialisiert werden. Details stehen im Protokoll."
        End If
    End Sub
End Class
