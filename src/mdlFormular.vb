''' <summary>
''' Hilfen für die Einstellungsformulare: Spaltenlayout der LightGrids, Formularfelder laden und
''' speichern, und die gemeinsamen Abläufe der Feldzuweisungs-Formulare (Artikel/Lager Upload).
''' </summary>
Public Module mdlFormular

    ''' <summary>Die Controls des aktuellen Feldzuweisungs-Formulars, Schlüssel = Name in Großbuchstaben.</summary>
    Private FormularControls As New Dictionary(Of String, Control)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' The form whose controls FormularControls holds. Formular_VorgabeClick and
    ''' Formular_LL_FX_Click reload the dictionary when given another form, and
    ''' Formular_Felddarstellung acts on this one.
    ''' </summary>
    Private AktuellesFormular As Form

    ''' <summary>Präfixe der Eingabe-Controls, die für den Parameternamen entfernt werden.</summary>
    Private ReadOnly ControlPraefixe As String() = {"Combo", "txt", "chk", "cbo", "cmb", "rad", "opt", "edt"}

    ''' <summary>
    ''' Finds one match per column record. LightGrid_SaveColumnLayoutOrder writes records back to
    ''' back without a separator; the Visible group, limited to True or False, ends a record, and
    ''' the lazy Text group of the next record starts right after it. Singleline lets a header
    ''' contain line breaks, and IgnoreCase accepts true as well as True.
    ''' </summary>
    Private ReadOnly LayoutMuster As New Regex(
        "Text:(?<t>.*?)@@@Width:(?<w>-?\d+)@@@BandVerticalIndex:(?<bv>[^@]*)@@@BandHorizontalIndex:(?<bh>[^@]*)" &
        "@@@Expanded:(?<ex>[^@]*)@@@IsSorted:(?<s>[^@]*)@@@LastSortState:(?<l>[^@]*)@@@BandName:(?<bn>[^@]*?)@@@Visible:(?<v>True|False)",
        RegexOptions.IgnoreCase Or RegexOptions.Singleline)

#Region "LightGrid"

    ''' <summary>Die DataGridView, die das LightGrid darstellt (Nothing, wenn keine vorhanden).</summary>
    Private Function LightGrid_DGV(ByVal Grid As LightGrid) As DataGridView
        ' The LightGrid is reached only through its first child DataGridView, which display order
        ' and row selection need.
        If Grid Is Nothing Then Return Nothing
        Return Grid.Controls.OfType(Of DataGridView)().FirstOrDefault()
    End Function

    ''' <summary>Spaltenlayout des Grids in der Reihenfolge der Anzeige.</summary>
    Public Function LightGrid_SaveColumnLayoutOrder(ByVal Grid As LightGrid) As String
        Dim Layout As New Text.StringBuilder
        If Grid Is Nothing Then Return ""
        Dim dgv As DataGridView = LightGrid_DGV(Grid)
        Dim Spalten As New List(Of LightGridColumn)
        For Each Spalte As LightGridColumn In Grid.Columns
            Spalten.Add(Spalte)
        Next
        ' Without a DataGridView the columns stay in collection order. With one, they are ordered
        ' by display position, and a column whose Index lies outside the DataGridView keeps its
        ' own Index as sort key. For columns 0, 1, 2 at display positions 1, 2, 0, the records
        ' come out as 2, 0, 1.
        If dgv IsNot Nothing Then
            Spalten = Spalten.OrderBy(Function(s) If(s.Index >= 0 AndAlso s.Index < dgv.Columns.Count, dgv.Columns(s.Index).DisplayIndex, s.Index)).ToList
        End If
        For Each Spalte As LightGridColumn In Spalten
            Layout.Append("Text:" & Spalte.Text)
            Layout.Append("@@@Width:" & Spalte.Width.ToString)
            ' The band and expanded fields are fixed values that only keep the format;
            ' LightGrid_LoadColumnLayoutOrder ignores them.
            Layout.Append("@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True")
            Layout.Append("@@@IsSorted:" & Spalte.IsSorted.ToString)
            Layout.Append("@@@LastSortState:" & Spalte.LastSortState.ToString)
            Layout.Append("@@@BandName:")
            Layout.Append("@@@Visible:" & Spalte.Visible.ToString)
        Next
        Return Layout.ToString
    End Function

    ''' <summary>Stellt Breite, Sichtbarkeit, Sortierung und Reihenfolge der Spalten wieder her. Unbekannte Spalten werden übergangen.</summary>
    Public Sub LightGrid_LoadColumnLayoutOrder(ByVal Grid As LightGrid, ByVal Layout As String)
        ' An empty layout leaves the grid as it is.
        If Grid Is Nothing OrElse String.IsNullOrEmpty(Layout) Then Exit Sub
        Dim dgv As DataGridView = LightGrid_DGV(Grid)
        Dim Reihenfolge As New List(Of Integer)
        Try
            ' Text between matches is skipped, so a damaged record loses only its own column.
            For Each Treffer As Match In LayoutMuster.Matches(Layout)
                Dim Name As String = Treffer.Groups("t").Value
                Dim Spalte As LightGridColumn = Nothing
                ' A record names a column by header text first and by Name second, each
                ' case-insensitively; a record matching no column is skipped.
                For Each s As LightGridColumn In Grid.Columns
                    If String.Equals(s.Text, Name, StringComparison.OrdinalIgnoreCase) Then Spalte = s : Exit For
                Next
                If Spalte Is Nothing Then
                    For Each s As LightGridColumn In Grid.Columns
                        If String.Equals(s.Name, Name, StringComparison.OrdinalIgnoreCase) Then Spalte = s : Exit For
                    Next
                End If
                If Spalte Is Nothing Then Continue For

                ' The pattern allows only digits here, so CInt fails only on overflow. Any
                ' exception goes to the outer Catch and ends the whole restore: columns handled
                ' earlier stay changed and the order is not touched.
                Spalte.Width = CInt(Treffer.Groups("w").Value)
                Spalte.Visible = CBool(Treffer.Groups("v").Value)
                Spalte.IsSorted = BooleanNotDBnull(Treffer.Groups("s").Value, False)
                Dim Sortierung As SortDirection
                ' An unknown sort state leaves the column's current one.
                If [Enum].TryParse(Treffer.Groups("l").Value, True, Sortierung) Then Spalte.LastSortState = Sortierung

                ' The order follows the first appearance of each column; a column named twice
                ' keeps its first place.
                If Not Reihenfolge.Contains(Spalte.Index) Then Reihenfolge.Add(Spalte.Index)
            Next

            ' Reihenfolge wiederherstellen: die Spalten des Layouts zuerst, die übrigen dahinter.
            If dgv IsNot Nothing Then
                ' Columns missing from the layout follow in their current display order.
                For Each Spalte As DataGridViewColumn In dgv.Columns.Cast(Of DataGridViewColumn).OrderBy(Function(s) s.DisplayIndex).ToList
                    If Not Reihenfolge.Contains(Spalte.Index) Then Reihenfolge.Add(Spalte.Index)
                Next
                ' Jede Spalte der Reihe nach ans Ende: Mono nimmt dafür jede Zahl ab Count (gleiche Zahlen
                ' ordnet es nach dem Spaltenindex, ohne die anderen zu verschieben), .NET nur Count - 1.
                For Each Spaltenindex As Integer In Reihenfolge
                    ' Indices that do not exist in the DataGridView are skipped.
                    If Spaltenindex < 0 OrElse Spaltenindex >= dgv.Columns.Count Then Continue For
                    Try
                        dgv.Columns(Spaltenindex).DisplayIndex = dgv.Columns.Count
                    Catch ex As ArgumentOutOfRangeException
                        dgv.Columns(Spaltenindex).DisplayIndex = dgv.Columns.Count - 1
                    End Try
                Next
            End If
        Catch ex As Exception
            Meldung = "Spaltenlayout kann nicht geladen werden: " & ex.Message
            If Protokoll IsNot Nothing Then Protokoll.WriteErrorEntry(Meldung)
        End Try
    End Sub

    ''' <summary>Färbt die Zeilen ein, in denen sich die beiden Spalten unterscheiden (z.B. Feldzuweisung und Vorgabe).</summary>
    Public Sub LightGrid_Unterschiede_einfaerben(ByVal Grid As LightGrid, ByVal SpalteA As Object, ByVal SpalteB As Object, ByVal Einfaerben As Boolean)
        ' SpalteA and SpalteB are column indices, such as values from the Hashtable of
        ' Formular_DGVFuellen. A missing or out-of-range index, or Einfaerben False, resets every
        ' row to the default color.
        Dim dgv As DataGridView = LightGrid_DGV(Grid)
        If dgv Is Nothing Then Exit Sub
        Dim a As Integer = -1, b As Integer = -1
        If SpalteA IsNot Nothing Then a = IntegerNotDBNull(SpalteA, -1)
        If SpalteB IsNot Nothing Then b = IntegerNotDBNull(SpalteB, -1)
        Dim Gueltig As Boolean = a >= 0 AndAlso b >= 0 AndAlso a < dgv.Columns.Count AndAlso b < dgv.Columns.Count
        ' An error stops the loop and is ignored, so the rows after it keep their previous color.
        Try
            For Each Zeile As DataGridViewRow In dgv.Rows
                If Zeile.IsNewRow Then Continue For
                Dim Unterschied As Boolean = False
                If Gueltig AndAlso Einfaerben Then
                    ' Values are compared after trimming and case-sensitively: "ARTIKEL.ArtNr "
                    ' equals "ARTIKEL.ArtNr", but "artikel.artnr" counts as different.
                    Dim TextA As String = StringNOTDBNull(Zeile.Cells(a).Value, "").Trim
                    Dim TextB As String = StringNOTDBNull(Zeile.Cells(b).Value, "").Trim
                    Unterschied = TextA <> TextB
                End If
                Zeile.DefaultCellStyle.BackColor = If(Unterschied, Color.LightSalmon, Color.Empty)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Die Zeile, zu der das Mausrad wechselt (-1: keine).</summary>
    Public Function PureLightGridMouseScroll(ByVal e As MouseEventArgs, ByVal Grid As LightGrid) As Integer
        ' A positive Delta (wheel up) moves to the previous row and a negative one to the next;
        ' with no selection, row 0 is taken. For 5 rows with row 4 selected, a downward turn gives
        ' 5, which is out of range, so the result is -1 and nothing changes.
        If Grid Is Nothing OrElse e Is Nothing OrElse e.Delta = 0 Then Return -1
        Dim Anzahl As Integer = Grid.Rows.Count
        If Anzahl = 0 Then Return -1
        Dim Aktuell As Integer = -1
        If Grid.SelectedRow IsNot Nothing Then Aktuell = Grid.SelectedRow.Index
        Dim Ziel As Integer
        If Aktuell < 0 Then
            Ziel = 0
        ElseIf e.Delta > 0 Then
            Ziel = Aktuell - 1
        Else
            Ziel = Aktuell + 1
        End If
        If Ziel < 0 OrElse Ziel >= Anzahl OrElse Ziel = Aktuell Then Return -1
        ' The row is selected through the DataGridView, which checks the index again against its
        ' own rows.
        LightGrid_ZeileAuswaehlen(Grid, Ziel)
        Return Ziel
    End Function

    Private Sub LightGrid_ZeileAuswaehlen(ByVal Grid As LightGrid, ByVal Zeile As Integer)
        Dim dgv As DataGridView = LightGrid_DGV(Grid)
        If dgv Is Nothing OrElse Zeile < 0 OrElse Zeile >= dgv.Rows.Count Then Exit Sub
        ' Errors are ignored, and the selection stays as far as it got.
        Try
            ' The current cell goes to the first visible column, because a DataGridView refuses a
            ' hidden cell as current cell. Without any visible column only the row is selected.
            For Each Spalte As DataGridViewColumn In dgv.Columns
                If Spalte.Visible Then
                    dgv.CurrentCell = dgv.Rows(Zeile).Cells(Spalte.Index)
                    Exit For
                End If
            Next
            dgv.Rows(Zeile).Selected = True
            Grid.ScrollToRow(Zeile)
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Formularfelder laden und speichern"

    ''' <summary>Parametername eines Controls: Name ohne Typ-Präfix, in Großbuchstaben.</summary>
    Private Function Formular_Parametername(ByVal Name As String) As String
        ' The first matching prefix in list order is removed, case-insensitively: txtArtNr gives
        ' ARTNR and ComboLager gives LAGER. A name no longer than its prefix, like txt, stays
        ' whole as TXT.
        For Each Praefix As String In ControlPraefixe
            If Name.Length > Praefix.Length AndAlso Name.StartsWith(Praefix, StringComparison.OrdinalIgnoreCase) Then
                Return Name.Substring(Praefix.Length).ToUpper
            End If
        Next
        Return Name.ToUpper
    End Function

    Private Function Formular_IstIndirekt(ByVal c As Control) As Boolean
        ' The tag indirekt, in any case and with surrounding spaces, keeps a control out of
        ' loading and saving.
        Return c.Tag IsNot Nothing AndAlso c.Tag.ToString.Trim.ToLower = "indirekt"
    End Function

    ''' <summary>Lädt alle Eingabefelder des Formulars aus den Einstellungen.</summary>
    Public Sub Pure_Formularfelder_Laden(ByVal Formular As Form, ByVal Tabelle As String, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing)
        If Formular Is Nothing Then Exit Sub
        For Each c As Control In AllControls(Formular)
            ' A control without a name has no parameter name and is skipped.
            If Formular_IstIndirekt(c) OrElse c.Name = "" Then Continue For
            Dim Name As String = Formular_Parametername(c.Name)
            Try
                ' Loading and saving use the same name rule and the same types, so a value written
                ' by Pure_Formularfelder_Schreiben comes back into the same control.
                If TypeOf c Is CheckBox Then
                    Dim cb As CheckBox = CType(c, CheckBox)
                    cb.Checked = BooleanNotDBnull(FBGetProgrammParameter(Name, FBProgramParameterType.BOOLEAN, Tabelle, Nothing), cb.Checked)
                ElseIf TypeOf c Is RadioButton Then
                    Dim rb As RadioButton = CType(c, RadioButton)
                    rb.Checked = BooleanNotDBnull(FBGetProgrammParameter(Name, FBProgramParameterType.BOOLEAN, Tabelle, Nothing), rb.Checked)
                ElseIf TypeOf c Is TextBox Then
                    Dim tb As TextBox = CType(c, TextBox)
                    ' A text box that masks its input is read and written as PASSWORD. The value
                    ' still comes back as a plain string; the type only ends up in PARAMETERTYP.
                    Dim Typ As FBProgramParameterType = If(tb.PasswordChar <> Chr(0) OrElse tb.UseSystemPasswordChar, FBProgramParameterType.PASSWORD, FBProgramParameterType.STRING)
                    Dim Wert As Object = FBGetProgrammParameter(Name, Typ, Tabelle, Nothing)
                    If Wert IsNot Nothing AndAlso Not IsDBNull(Wert) Then tb.Text = Wert.ToString
                ElseIf TypeOf c Is ComboBox Then
                    Dim Wert As Object = FBGetProgrammParameter(Name, FBProgramParameterType.STRING, Tabelle, Nothing)
                    If Wert IsNot Nothing AndAlso Not IsDBNull(Wert) Then c.Text = Wert.ToString
                End If
            Catch ex As Exception
                Meldung = "Formularfeld " & c.Name & " kann nicht geladen werden: " & ex.Message
                If Protokoll IsNot Nothing Then Protokoll.WriteErrorEntry(Meldung)
            End Try
        Next
    End Sub

    ''' <summary>Speichert alle Eingabefelder des Formulars in den Einstellungen.</summary>
    Public Sub Pure_Formularfelder_Schreiben(ByVal Formular As Form, ByVal Tabelle As String, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing)
        ' Each control is written at once as its own UPDATE OR INSERT on the main database, which
        ' also refreshes the cache. A radio button is stored as its own Boolean, not as the
        ' group's choice.
        If Formular Is Nothing Then Exit Sub
        For Each c As Control In AllControls(Formular)
            If Formular_IstIndirekt(c) OrElse c.Name = "" Then Continue For
            Dim Name As String = Formular_Parametername(c.Name)
            ' A failing control is logged and the others are still saved.
            Try
                If TypeOf c Is CheckBox Then
                    FBSetProgrammParameter(Name, FBProgramParameterType.BOOLEAN, CType(c, CheckBox).Checked, Tabelle, Nothing)
                ElseIf TypeOf c Is RadioButton Then
                    FBSetProgrammParameter(Name, FBProgramParameterType.BOOLEAN, CType(c, RadioButton).Checked, Tabelle, Nothing)
                ElseIf TypeOf c Is TextBox Then
                    Dim tb As TextBox = CType(c, TextBox)
                    Dim Typ As FBProgramParameterType = If(tb.PasswordChar <> Chr(0) OrElse tb.UseSystemPasswordChar, FBProgramParameterType.PASSWORD, FBProgramParameterType.STRING)
                    FBSetProgrammParameter(Name, Typ, tb.Text, Tabelle, Nothing)
                ElseIf TypeOf c Is ComboBox Then
                    FBSetProgrammParameter(Name, FBProgramParameterType.STRING, c.Text, Tabelle, Nothing)
                End If
            Catch ex As Exception
                Meldung = "Formularfeld " & c.Name & " kann nicht gespeichert werden: " & ex.Message
                If Protokoll IsNot Nothing Then Protokoll.WriteErrorEntry(Meldung)
            End Try
        Next
    End Sub

#End Region

#Region "Feldzuweisungs-Formulare"

    ''' <summary>Merkt sich das Formular und seine Controls für die Formular_* Abläufe.</summary>
    Public Sub GetAlleFormularControls(ByVal Formular As Form)
        ' The dictionary is cleared first, so after Nothing every lookup through FC finds no
        ' control and the Formular_* procedures find nothing to act on.
        AktuellesFormular = Formular
        FormularControls.Clear()
        If Formular Is Nothing Then Exit Sub
        For Each c As Control In AllControls(Formular)
            ' Names are case-insensitive keys; of two controls with the same name, only the first
            ' one found is kept.
            If c.Name <> "" AndAlso Not FormularControls.ContainsKey(c.Name) Then FormularControls.Add(c.Name, c)
        Next
    End Sub

    ''' <summary>
    ''' An unknown name gives Nothing; every caller checks for it before use.
    ''' </summary>
    Private Function FC(ByVal Name As String) As Control
        Dim c As Control = Nothing
        If FormularControls.TryGetValue(Name, c) Then Return c
        Return Nothing
    End Function

    Private Function FCText(ByVal Name As String) As String
        Dim c As Control = FC(Name)
        If c Is Nothing Then Return ""
        Return c.Text
    End Function

    ''' <summary>
    ''' The field counts as locked only if a CheckBox named CHKGESPERRT exists and is checked; a
    ''' missing one counts as unlocked.
    ''' </summary>
    Private Function Formular_IstGesperrt() As Boolean
        Dim c As CheckBox = TryCast(FC("CHKGESPERRT"), CheckBox)
        Return c IsNot Nothing AndAlso c.Checked
    End Function

    ''' <summary>Die Kennungen (ID, Zieltabelle, mögliche Werte) sieht nur, wer in der Entwicklungsumgebung arbeitet.</summary>
    Public Sub Formular_DontShowIDEInformation(ByVal Formular As Form)
        If Formular Is Nothing Then Exit Sub
        ' IsIde decides for all three labels, and every control with one of these names is set,
        ' not just the first.
        Dim Sichtbar As Boolean = IsIde()
        For Each Name As String In {"LBLID", "LBLZIELTABELLE", "LBLPOSSIBLEVALUES"}
            For Each c As Control In AllControls(Formular)
                If String.Equals(c.Name, Name, StringComparison.OrdinalIgnoreCase) Then c.Visible = Sichtbar
            Next
        Next
    End Sub

    ''' <summary>
    ''' Legt die Spalten von DGVFelder an: die aufgeführten sichtbar, die übrigen Spalten der
    ''' Tabelle FELDZUWEISUNGEN ausgeblendet. Ergebnis: Spaltenname → Spaltenindex.
    ''' </summary>
    Public Function Formular_DGVFuellen(ByVal Spalten As List(Of String), ByVal Tabelle As String) As Hashtable
        ' Keys are case-insensitive column names; values are the column positions.
        Dim Hash As New Hashtable(StringComparer.OrdinalIgnoreCase)
        Dim Grid As LightGrid = TryCast(FC("DGVFELDER"), LightGrid)
        If Grid Is Nothing Then Return Hash

        Dim Alle As New List(Of String)
        Dim Sichtbare As New List(Of String)
        ' The listed columns come first, in the given order and without case-insensitive
        ' duplicates, and only they are visible. The other columns of the table, as loaded in
        ' FBDataset, follow hidden. For the list FELDNAME, FELDZUWEISUNG and a table with ID,
        ' FELDNAME, FELDTYP, the indices are FELDNAME 0, FELDZUWEISUNG 1, ID 2, FELDTYP 3.
        If Spalten IsNot Nothing Then
            For Each s As String In Spalten
                If Not Alle.Contains(s, StringComparer.OrdinalIgnoreCase) Then Alle.Add(s) : Sichtbare.Add(s)
            Next
        End If
        ' An empty table name means FELDZUWEISUNGEN; a table not yet in FBDataset adds no hidden
        ' columns.
        If Tabelle Is Nothing OrElse Tabelle.Trim = "" Then Tabelle = "FELDZUWEISUNGEN"
        If FBDataset.Tables.Contains(Tabelle) Then
            For Each dc As DataColumn In FBDataset.Tables(Tabelle).Columns
                If Not Alle.Contains(dc.ColumnName, StringComparer.OrdinalIgnoreCase) Then Alle.Add(dc.ColumnName)
            Next
        End If

        ' The binding is removed before the columns are rebuilt. The caller binds the data
        ' afterwards, and each column reads the field of its own name.
        Grid.DataSource = Nothing
        Grid.Columns.Clear()
        For Each Name As String In Alle
            Dim Spalte As New LightGridColumn(Name)
            Spalte.Text = Name
            Spalte.ColumnBinding.ValueMember = Name
            Spalte.ColumnBinding.DisplayMember = Name
            Spalte.Visible = Sichtbare.Contains(Name)
            Grid.Columns.Add(Spalte)
            ' The index is taken right after Add; since the columns were cleared first, it equals
            ' the position in Alle.
            Hash(Name) = Grid.Columns.Count - 1
        Next
        Return Hash
    End Function

    ''' <summary>Wählt die erste Zeile von DGVFelder aus. False: keine Zeile vorhanden.</summary>
    Public Function Formular_DGVShowFirstRow(ByVal HashSpaltenindex As Hashtable) As Boolean
        ' Needs GetAlleFormularControls first; without DGVFELDER or without rows the result is
        ' False.
        Dim Grid As LightGrid = TryCast(FC("DGVFELDER"), LightGrid)
        If Grid Is Nothing OrElse Grid.Rows.Count = 0 Then Return False
        LightGrid_ZeileAuswaehlen(Grid, 0)
        Return True
    End Function

    ''' <summary>Ein gesperrtes Feld lässt keine andere Zuweisung zu.</summary>
    Public Sub Formular_CheckGesperrt()
        ' A locked field makes the assignment read-only on gray and disables its formula and
        ' default buttons; an unlocked one is editable on green.
        Dim Gesperrt As Boolean = Formular_IstGesperrt()
        Dim tb As TextBox = TryCast(FC("TXTFELDZUWEISUNG"), TextBox)
        If tb IsNot Nothing Then
            tb.ReadOnly = Gesperrt
            tb.BackColor = If(Gesperrt, Color.LightGray, Color.LightGreen)
        End If
        For Each Name As String In {"CMDLL_FX", "CMDVORGABE"}
            Dim c As Control = FC(Name)
            If c IsNot Nothing Then c.Enabled = Not Gesperrt
        Next
    End Sub

    ''' <summary>Setzt die Vorgabe des gewählten Feldes wieder als Zuweisung ein und zeigt sie an.</summary>
    Public Sub Formular_VorgabeClick(ByVal Formular As Form)
        ' When called from a form other than the remembered one, the controls are collected anew,
        ' so no prior GetAlleFormularControls is needed.
        If Formular IsNot AktuellesFormular Then GetAlleFormularControls(Formular)
        If Formular_IstGesperrt() Then
            MessageBox.Show("Das Feld ist gesperrt - eine andere Zuweisung zu hinterlegen ist nicht möglich!")
            Exit Sub
        End If
        Dim Vorgabe As Control = FC("TXTVORGABE")
        Dim Zuweisung As Control = FC("TXTFELDZUWEISUNG")
        If Vorgabe Is Nothing OrElse Zuweisung Is Nothing Then Exit Sub
        If MessageBox.Show("Soll die Vorgabe wieder als Feldzuweisung eingesetzt werden?" & vbNewLine & vbNewLine & Vorgabe.Text,
                           "Vorgabe", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The assignment changes only on Yes, but the default box and its close button are
            ' shown either way.
            Zuweisung.Text = Vorgabe.Text
        End If
        Vorgabe.Visible = True
        Vorgabe.BringToFront()
        Dim Schliessen As Control = FC("CMDVORGABECLOSE")
        If Schliessen IsNot Nothing Then
            Schliessen.Visible = True
            Schliessen.BringToFront()
        End If
    End Sub

    ''' <summary>Bearbeitet die Zuweisung im Formeleditor von List &amp; Label.</summary>
    Public Sub Formular_LL_FX_Click(ByVal Formular As Form, ByVal Titel As String)
        ' Reloads the controls as Formular_VorgabeClick does; a locked field opens no editor at
        ' all and shows no message.
        If Formular IsNot AktuellesFormular Then GetAlleFormularControls(Formular)
        If Formular_IstGesperrt() Then Exit Sub
        Dim Zuweisung As Control = FC("TXTFELDZUWEISUNG")
        If Zuweisung Is Nothing Then Exit Sub
        ' The editor object is initialized on first use.
        If LL Is Nothing Then LL_Initialisieren()
        Dim Text As String = Zuweisung.Text
        ' Without a title, the label LBLFELDNAME names the field.
        If Titel Is Nothing OrElse Titel = "" Then Titel = "Feldzuweisung: " & FCText("LBLFELDNAME")
        Try
            ' The editor gets a copy of the text and the type taken from the LBLFELDTYP label.
            ' Only a result of 0 or more writes the edited copy back; any other result leaves the
            ' field unchanged.
            If LL.Core.LlDlgEditLine(Formular.Handle, Text, LL_GET_Feldtyp(FCText("LBLFELDTYP")), Titel, False) >= 0 Then
                Zuweisung.Text = Text
            End If
        Catch ex As Exception
            Meldung = "Formeleditor kann nicht geöffnet werden: " & ex.Message
            If Protokoll IsNot Nothing Then Protokoll.WriteErrorEntry(Meldung)
        End Try
    End Sub

    ''' <summary>Tasten im Zuweisungsfeld. F2 (Feldlupe) behandelt Pure_FeldKeyDown, hier kein zweites Fenster.</summary>
    Public Sub Formular_Lupe(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' F2 is left to Pure_FeldKeyDown. Ctrl+A in a TextBox selects all, and SuppressKeyPress
        ' keeps the key from reaching the box as input.
        If e Is Nothing OrElse e.KeyCode = Keys.F2 Then Exit Sub
        If e.Control AndAlso e.KeyCode = Keys.A AndAlso TypeOf sender Is TextBox Then
            CType(sender, TextBox).SelectAll()
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>False: Formular ist beschäftigt (Sanduhr, keine Eingabe); True: wieder bereit.</summary>
    Public Sub Formular_Felddarstellung(ByVal Bereit As Boolean)
        If AktuellesFormular Is Nothing Then Exit Sub
        ' False sets the wait cursor on the form and disables the field grid; True restores both.
        AktuellesFormular.Cursor = If(Bereit, Cursors.Default, Cursors.WaitCursor)
        Dim Grid As Control = FC("DGVFELDER")
        If Grid IsNot Nothing Then Grid.Enabled = Bereit
        ' DoEvents processes pending window messages, so the cursor and grid change show at once
        ' even if the caller then blocks the UI thread.
        Application.DoEvents()
    End Sub

#End Region

End Module
