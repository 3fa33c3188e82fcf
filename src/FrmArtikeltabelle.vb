''' <summary>
''' Shows the CSIARTIKEL table from the article stock database in a read-only grid, paged by a row
''' limit and a skip count that the user types in. On Shown, the form restores its saved size and
''' position and opens the database. It then seeds the two fields and clicks the limit button, which
''' builds a FIRST/SKIP query into the query box and clicks the run button. The run button fills the
''' dataset, configures the grid and applies the stored column layout. The no-limit button takes the
''' same run path with a plain query. On closing, the column layout and the window bounds are
''' written back as program parameters and the database is closed.
''' </summary>
Public Class FrmArtikeltabelle
   Private Sub FrmEinstArtikeltabelle_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
      ' Stored under the same key that Cmdausführen reads, so a rearranged or resized column
      ' layout is reapplied on the next load.
      FBSetProgrammParameter("LAYOUT_CSIARTIKEL", FBProgramParameterType.STRING, LightGrid_SaveColumnLayoutOrder(DGVCSIArtikel), "APPPARAMETER", Nothing)
      FBSetProgrammParameter("CSIArtikelTabelle_Breite", FBProgramParameterType.INTEGER, Me.Width, "APPPARAMETER", Nothing)
      FBSetProgrammParameter("CSIArtikeltabelle_Hoehe", FBProgramParameterType.INTEGER, Me.Height, "APPPARAMETER", Nothing)
      FBSetProgrammParameter("CSIArtikeltabelle_TOP", FBProgramParameterType.INTEGER, Me.Top, "APPPARAMETER", Nothing)
      FBSetProgrammParameter("CSIArtikeltabelle_Left", FBProgramParameterType.INTEGER, Me.Left, "APPPARAMETER", Nothing)


      ' Pairs with the open done in the Shown handler.
      FBArtikelLagerDBSchliessen()
   End Sub

   Private Sub FrmEinstArtikeltabelle_Load(sender As Object, e As EventArgs) Handles Me.Load
   End Sub

   Private Sub FrmEinstArtikeltabelle_Shown(sender As Object, e As EventArgs) Handles Me.Shown
      ' Each stored value comes back as an object and is cast to Integer before it is assigned.
      Me.Width = CType(FBGetProgrammParameter("CSIArtikelTabelle_Breite", FBProgramParameterType.INTEGER, "APPPARAMETER", Nothing), Integer)
      Me.Height = CType(FBGetProgrammParameter("CSIArtikeltabelle_Hoehe", FBProgramParameterType.INTEGER, "APPPARAMETER", Nothing), Integer)
      Me.Top = CType(FBGetProgrammParameter("CSIArtikeltabelle_TOP", FBProgramParameterType.INTEGER, "APPPARAMETER", Nothing), Integer)
      Me.Left = CType(FBGetProgrammParameter("CSIArtikeltabelle_Left", FBProgramParameterType.INTEGER, "APPPARAMETER", Nothing), Integer)

      ' A width or height below 100 is raised to 300 (for example, 40 becomes 300). Top and Left
      ' get no such check.
      If Me.Width < 100 Then Me.Width = 300
      If Me.Height < 100 Then Me.Height = 300

      ' If the open fails, the form stays visible but empty, because no query is built or run.
      If FBArtikelLagerDBOeffnen() = False Then
         Meldung = "Es gab einen Fehler beim Versuch die ArtikelLager Datenbankdatei zu öffnen."
         MessageBox.Show(Meldung)
         Exit Sub
      End If
      ' These defaults produce "Select first 1000 * from CSIARTIKEL;".
      Me.txtSQL_SkipLimiter.Text = "0"
      Me.TxtSQL_Limiter.Text = "1000"
      ' When IsIde is true, the limit drops to 150 instead.
      If IsIde() Then
         Me.TxtSQL_Limiter.Text = "150"
      End If
      ' Builds the query, and through that handler also loads the grid.
      Me.CmdLimiter.PerformClick()

   End Sub


   Private Sub CmdExit_Click(sender As Object, e As EventArgs) Handles CmdExit.Click
      Close()
   End Sub

   Private Sub DGVCSIArtikel_ColumnBound(sender As Object, e As PureComponents.EntrySet.Lists.LightGrid.ColumnBoundEventArgs) Handles DGVCSIArtikel.ColumnBound
      ' Every column whose data type name, in upper case, is DATE gets a day.month.year time
      ' format.
      If Me.DGVCSIArtikel.Columns(e.Column.Index).DataType.ToString.ToUpper = "DATE" Then Me.DGVCSIArtikel.Columns(e.Column.Index).Format = "dd.MM.yyyy HH:mm:ss tt"

   End Sub

   Private Sub CmdLimiter_Click(sender As Object, e As EventArgs) Handles CmdLimiter.Click
      ' Val turns empty or non-numeric text into 0, so a blank field means none. Examples: both 0
      ' gives all rows; limit 150 with skip 0 gives "first 150"; limit 100 with skip 200 gives
      ' rows 201 to 300.
      If Val(Me.TxtSQL_Limiter.Text) = 0 And Val(Me.txtSQL_SkipLimiter.Text) = 0 Then
         Me.txtSQLQuery.Text = "Select * from CSIARTIKEL;"
      Else
         If Val(Me.TxtSQL_Limiter.Text) = 0 Then
            ' No limit, only the start: all rows after it.
            Me.txtSQLQuery.Text = "Select SKIP " & Me.txtSQL_SkipLimiter.Text & " * from CSIARTIKEL;"
         ElseIf Val(Me.txtSQL_SkipLimiter.Text) = 0 Then
            Me.txtSQLQuery.Text = "Select first " & Me.TxtSQL_Limiter.Text & " * from CSIARTIKEL;"
         Else
            Me.txtSQLQuery.Text = "Select first " & Me.TxtSQL_Limiter.Text & " SKIP " & Me.txtSQL_SkipLimiter.Text & " * from CSIARTIKEL;"
         End If
      End If


      ' Runs the text just placed in the query box.
      Me.Cmdausführen.PerformClick()
   End Sub

   Private Sub Cmdausführen_Click(sender As Object, e As EventArgs) Handles Cmdausführen.Click
      Dim recordCount As Integer
      Dim LayoutString As String

      ' Counts the whole table with an empty condition, so the total ignores the limit and skip.
      recordCount = FBGetRecordcount("CSIARTIKEL", "", FB_CON_ArtikelLager)
      LayoutString = CStr(FBGetProgrammParameter("LAYOUT_CSIARTIKEL", FBProgramParameterType.STRING, "APPPARAMETER", Nothing))
      ' Fills table CSIARTIKEL of the shared FBDataset with whatever text the query box holds at
      ' this moment.
      FBFillDataset("CSIARTIKEL", FBDataAdapter_CSIArtikel, "", Me.txtSQLQuery.Text, "", FB_CON_ArtikelLager, Nothing)


      ' Clearing the columns lets AutoBinding rebuild them from the newly filled table.
      Me.DGVCSIArtikel.Columns.Clear()

      Me.DGVCSIArtikel.AllowBanding = False
      Me.DGVCSIArtikel.AllowColumnWidthChange = True
      Me.DGVCSIArtikel.AllowDeleting = False
      Me.DGVCSIArtikel.AllowDrop = False
      ' Editing, deleting and the insert row are all off, so the grid only displays data.
      Me.DGVCSIArtikel.AllowEditing = False
      Me.DGVCSIArtikel.AllowFixedColumnChange = False
      Me.DGVCSIArtikel.AllowRowHeightChange = True
      Me.DGVCSIArtikel.AllowSorting = True

      Me.DGVCSIArtikel.HeaderText = "Artikel"
      Me.DGVCSIArtikel.SelectionMode = PureComponents.EntrySet.Lists.LightGridSelectionMode.FullRowsOnly
      Me.DGVCSIArtikel.ShowAlternateRows = True
      Me.DGVCSIArtikel.ShowFilterRow = True
      Me.DGVCSIArtikel.ShowFxRow = False
      Me.DGVCSIArtikel.ShowFxText = False
      Me.DGVCSIArtikel.ShowGridHeader = True
      Me.DGVCSIArtikel.ShowInsertRow = False
      Me.DGVCSIArtikel.ShowListNavigator = False
      Me.DGVCSIArtikel.ShowRowHeader = False
      Me.DGVCSIArtikel.ShowSelectedCellBorder = False
      Me.DGVCSIArtikel.StatusRowMode = PureComponents.EntrySet.Lists.LightGridStatusRowMode.AllLoadedRows
      Me.DGVCSIArtikel.ShowStatusRow = True
      Try
         ' Shows loaded rows against the table total, for example "Anzahl: 1000 / 4523". If the
         ' table is missing, the exception is swallowed and the text is not set.
         Me.DGVCSIArtikel.StatusRowText = "Anzahl: " & FBDataset.Tables("CSIARTIKEL").Rows.Count.ToString & " / " & recordCount.ToString
      Catch ex As Exception
      End Try

      Me.DGVCSIArtikel.ShowTotalRow = False
      Me.DGVCSIArtikel.Style.ListStyle.AlternatingRowBackColor = Color.LightYellow


      Me.DGVCSIArtikel.Style.ListStyle.TrackingMode = PureComponents.EntrySet.Lists.LightGridTrackingMode.Cell
      Me.DGVCSIArtikel.TotalRowFunction = PureComponents.EntrySet.Lists.LightGridTotalRowFunction.Sum
      Try
         ' A failed binding is also swallowed, which leaves an empty grid.
         Me.DGVCSIArtikel.DataSource = FBDataset.Tables("CSIARTIKEL")

      Catch ex As Exception

      End Try

      Me.DGVCSIArtikel.AutoBinding = True
      Me.DGVCSIArtikel.FixedColumns = 0
      Me.DGVCSIArtikel.Refresh()

      ' When no layout is saved, a default is built from per-column entries whose fields are
      ' joined by "@@@". ID gets width 0 and the other columns get 150.
      If LayoutString.Trim = "" Then
         LayoutString = "Text:ID@@@Width:0@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True@@@IsSorted:False@@@LastSortState:Descending@@@BandName:@@@Visible:True"
         LayoutString = LayoutString & "Text:ARTNR@@@Width:150@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True@@@IsSorted:False@@@LastSortState:Descending@@@BandName:@@@Visible:True"
         LayoutString = LayoutString & "Text:KUBEZ@@@Width:150@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True@@@IsSorted:False@@@LastSortState:Descending@@@BandName:@@@Visible:True"
         LayoutString = LayoutString & "Text:BARCD@@@Width:150@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True@@@IsSorted:False@@@LastSortState:Descending@@@BandName:@@@Visible:True"
         LayoutString = LayoutString & "Text:BILD1@@@Width:150@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True@@@IsSorted:False@@@LastSortState:Descending@@@BandName:@@@Visible:True"
         LayoutString = LayoutString & "Text:VK0PREIS@@@Width:150@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True@@@IsSorted:False@@@LastSortState:Descending@@@BandName:@@@Visible:True"
         LayoutString = LayoutString & "Text:CHANGETIME@@@Width:150@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True@@@IsSorted:False@@@LastSortState:Descending@@@BandName:@@@Visible:True"
         LayoutString = LayoutString & "Text:EINH@@@Width:150@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True@@@IsSorted:False@@@LastSortState:Descending@@@BandName:@@@Visible:True"

      End If
      ' Applied after binding, because the entries name columns that exist only once AutoBinding
      ' has created them.
      LightGrid_LoadColumnLayoutOrder(DGVCSIArtikel, LayoutString)
      Try
         ' All four alignments share one Try, so if one column, such as MENGENFAKTOR, is absent,
         ' the alignments after it are skipped.
         Me.DGVCSIArtikel.Columns("MENGENFAKTOR").TextCellAlignment = ContentAlignment.MiddleRight
         Me.DGVCSIArtikel.Columns("EINH").TextCellAlignment = ContentAlignment.MiddleRight
         Me.DGVCSIArtikel.Columns("VK0PREIS").TextCellAlignment = ContentAlignment.MiddleRight
         Me.DGVCSIArtikel.Columns("CHANGETIME").TextCellAlignment = ContentAlignment.MiddleCenter
      Catch ex As Exception

      End Try

   End Sub

   ''' <summary>
   ''' Both fields are set to 0, which matches the all-rows case of CmdLimiter, but the plain query
   ''' is written directly instead.
   ''' </summary>
   Private Sub CmdNoLimit_Click(sender As Object, e As EventArgs) Handles CmdNoLimit.Click
      Me.TxtSQL_Limiter.Text = "0"
      Me.txtSQL_SkipLimiter.Text = "0"

      Me.txtSQLQuery.Text = "Select * from CSIARTIKEL;"

      Me.Cmdausführen.PerformClick()
   End Sub

   Private Sub TxtSQL_Limiter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtSQL_Limiter.KeyPress
      ' Only codes 48 to 57 (digits) and 8 (backspace) get through. Any other key, including a
      ' minus sign, is swallowed, so typed input stays a non-negative whole number.
      Select Case Asc(e.KeyChar)
         Case 48 To 57, 8 ' 0 bis 9 und Backspace
            'mach nix. Das 8 − Backspace erlaubt das Löschen einer Ziffer vor dem Cursor.
         Case Else
            e.Handled = True
      End Select
   End Sub

   ''' <summary>
   ''' Uses the same digit and backspace filter as the limit field.
   ''' </summary>
   Private Sub txtSQL_SkipLimiter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSQL_SkipLimiter.KeyPress
      Select Case Asc(e.KeyChar)
         Case 48 To 57, 8 ' 0 bis 9 und Backspace
            'mach nix. Das 8 − Backspace erlaubt das Löschen einer Ziffer vor dem Cursor.
         Case Else
            e.Handled = True
      End Select
   End Sub

End Class
