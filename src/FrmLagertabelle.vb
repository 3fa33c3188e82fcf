' Shows the rows of the CSILAGER table in a LightGrid, one page at a time, with a row count and a
' start offset typed into two digit-only boxes. On show, the form restores its saved size and
' position, opens the article store database, sets a default page and clicks CmdLimiter.
' CmdLimiter builds the SELECT text and clicks Cmdausführen, which loads the rows into FBDataset,
' rebuilds the grid and applies the saved column layout. On closing, the layout and window
' geometry are written back under the same parameter names that Shown and Cmdausführen read, so
' these names must stay in step.
Imports PureComponents.EntrySet.Lists
Imports PureComponents.EntrySet


Public Class FrmLagertabelle

    Private Sub FrmEinstLagertabelle_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Every way of closing the form, CmdExit included, passes through here. The layout saved
        ' now is the one the next Cmdausführen run reads as LAYOUT_CSILAGER.
        Dim Spaltenlayout As String = LightGrid_SaveColumnLayoutOrder(Me.DGVCSILager)
        FBSetProgrammParameter("LAYOUT_CSILAGER", FBProgramParameterType.STRING, Spaltenlayout, "APPPARAMETER", Nothing)

        FBSetProgrammParameter("CSILagertabelle_Breite", FBProgramParameterType.INTEGER, Me.Width, "APPPARAMETER", Nothing)
        FBSetProgrammParameter("CSILagertabelle_Hoehe", FBProgramParameterType.INTEGER, Me.Height, "APPPARAMETER", Nothing)
        FBSetProgrammParameter("CSILagertabelle_TOP", FBProgramParameterType.INTEGER, Me.Top, "APPPARAMETER", Nothing)
        FBSetProgrammParameter("CSILagertabelle_Left", FBProgramParameterType.INTEGER, Me.Left, "APPPARAMETER", Nothing)
    End Sub


    Private Sub FrmEinstLagertabelle_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The geometry is restored before the database check, so the window takes its saved size
        ' and place even when the open below fails.
        Me.Width = CInt(FBGetProgrammParameter("CSILagertabelle_Breite", FBProgramParameterType.INTEGER, "APPPARAMETER", Nothing))
        Me.Height = CInt(FBGetProgrammParameter("CSILagertabelle_Hoehe", FBProgramParameterType.INTEGER, "APPPARAMETER", Nothing))
        Me.Top = CInt(FBGetProgrammParameter("CSILagertabelle_TOP", FBProgramParameterType.INTEGER, "APPPARAMETER", Nothing))
        Me.Left = CInt(FBGetProgrammParameter("CSILagertabelle_Left", FBProgramParameterType.INTEGER, "APPPARAMETER", Nothing))
        ' A width or height under 100 is reset to 300; for example, a stored 40 becomes 300. Top
        ' and Left are not checked.
        If Me.Width < 100 Then
            Me.Width = 300
        End If

        If Me.Height < 100 Then
            Me.Height = 300
        End If

        ' On failure the handler exits before the defaults and the click below, so no query runs
        ' and the grid stays empty.
        If IxvoTec.FBArtikelLagerDBOeffnen = False Then
            Meldung = "Es gab einen Fehler beim Versuch die ArtikelLager Datenbankdatei zu öffnen."
            MessageBox.Show(Meldung)
            Exit Sub
        End If

        'Den Standart limiter einsetzen.
        TxtSQL_SkipLimiter.Text = "0"
        ' The default page is the first 1000 rows from offset 0.
        TxtSQL_Limiter.Text = "1000"


        ' When IsIde returns true, the default page shrinks to 150 rows.
        If IsIde() Then
            TxtSQL_Limiter.Text = "150"
        End If
        ' PerformClick runs CmdLimiter_Click at once; that handler builds the query and then
        ' clicks Cmdausführen.
        CmdLimiter.PerformClick()

    End Sub

    Private Sub CmdExit_Click(sender As Object, e As EventArgs) Handles CmdExit.Click
        Me.Close()
    End Sub

    Private Sub DGVCSILager_ColumnBound(sender As Object, e As LightGrid.ColumnBoundEventArgs) Handles DGVCSILager.ColumnBound
        ' Only columns whose data type name, upper-cased, equals "DATE" get this display format.
        If Me.DGVCSILager.Columns(e.Column.Index).DataType.ToString.ToUpper = "DATE" Then
            Me.DGVCSILager.Columns(e.Column.Index).Format = "dd.MM.yyyy HH:mm:ss tt"
        End If
    End Sub

    Private Sub CmdLimiter_Click(sender As Object, e As EventArgs) Handles CmdLimiter.Click
        ' Four cases come from the two boxes, and Val gives 0 for empty text, so an empty box
        ' means no limit or no skip. For example, limit 1000 and skip 2000 give "Select first 1000
        ' SKIP 2000 * from CSILAGER;", which returns rows 2001 to 3000.
        If Val(TxtSQL_Limiter.Text) = 0 And Val(TxtSQL_SkipLimiter.Text) = 0 Then
            TxtSQLQuery.Text = "Select * from CSILAGER;"
        ElseIf Val(TxtSQL_Limiter.Text) = 0 Then
            ' No limit, only the start: all rows after it.
            TxtSQLQuery.Text = "Select SKIP " & TxtSQL_SkipLimiter.Text & " * from CSILAGER;"
        ElseIf Val(TxtSQL_SkipLimiter.Text) = 0 Then
            TxtSQLQuery.Text = "Select first " & TxtSQL_Limiter.Text & " * from CSILAGER;"
        Else
            TxtSQLQuery.Text = "Select first " & TxtSQL_Limiter.Text & " SKIP " & TxtSQL_SkipLimiter.Text & " * from CSILAGER;"
        End If
        Cmdausführen.PerformClick()
    End Sub

    Private Sub CmdNoLimit_Click(sender As Object, e As EventArgs) Handles CmdNoLimit.Click
        ' Both boxes are set to 0, so a later CmdLimiter click also builds the unlimited query.
        TxtSQL_Limiter.Text = "0"
        TxtSQL_SkipLimiter.Text = "0"
        TxtSQLQuery.Text = "Select * from CSILAGER;"
        Cmdausführen.PerformClick()
    End Sub

    Private Sub Cmdausführen_Click(sender As Object, e As EventArgs) Handles Cmdausführen.Click
        ' gesamt counts the whole table, whatever the page; it becomes the total shown in the
        ' status row.
        Dim gesamt As Integer = FBGetRecordcount("CSILAGER", "", FB_CON_ArtikelLager)
        Dim Spaltenlayout As String = CStr(FBGetProgrammParameter("LAYOUT_CSILAGER", FBProgramParameterType.STRING, "APPPARAMETER", Nothing))
        ' The result lands in the FBDataset table "CSILAGER", which the status row and DataSource
        ' below read.
        FBFillDataset("CSILAGER", fbdataAdapter_CSILager, "", TxtSQLQuery.Text, "", FB_CON_ArtikelLager, Nothing)



        ' The columns are cleared and every grid option is set again on each run, so AutoBinding
        ' rebuilds the columns from the freshly filled table.
        Me.DGVCSILager.Columns.Clear()
        Me.DGVCSILager.AllowBanding = False
        Me.DGVCSILager.AllowColumnWidthChange = True
        Me.DGVCSILager.AllowDeleting = False
        Me.DGVCSILager.AllowDrop = False
        Me.DGVCSILager.AllowEditing = False
        Me.DGVCSILager.AllowFixedColumnChange = False
        Me.DGVCSILager.AllowRowHeightChange = True
        Me.DGVCSILager.AllowSorting = True
        Me.DGVCSILager.HeaderText = "Artikel"
        Me.DGVCSILager.SelectionMode = LightGridSelectionMode.FullRow
        Me.DGVCSILager.ShowAlternateRows = True
        Me.DGVCSILager.ShowFilterRow = True
        Me.DGVCSILager.ShowFxRow = False
        Me.DGVCSILager.ShowFxText = False
        Me.DGVCSILager.ShowGridHeader = True
        Me.DGVCSILager.ShowInsertRow = False
        Me.DGVCSILager.ShowListNavigator = False
        Me.DGVCSILager.ShowRowHeader = False
        Me.DGVCSILager.ShowSelectedCellBorder = False
        Me.DGVCSILager.StatusRowMode = LightGridStatusRowMode.Dynamic
        Me.DGVCSILager.ShowStatusRow = True
        Try
            ' The status row shows loaded rows against the table total, for example "Anzahl: 150 /
            ' 4200". The Try swallows the error if the table is missing.
            Me.DGVCSILager.StatusRowText = "Anzahl: " & FBDataset.Tables("CSILAGER").Rows.Count.ToString & " / " & gesamt.ToString
        Catch ex As Exception

        End Try

        Me.DGVCSILager.ShowTotalRow = False
        Me.DGVCSILager.Style.ListStyle.AlternatingRowBackColor = Color.LightYellow
        Me.DGVCSILager.Style.ListStyle.TrackingMode = LightGridTrackingMode.Cell
        Me.DGVCSILager.TotalRowFunction = LightGridTotalRowFunction.Count
        Try
            Me.DGVCSILager.DataSource = FBDataset.Tables("CSILAGER")
        Catch ex As Exception
        End Try

        Me.DGVCSILager.AutoBinding = True
        Me.DGVCSILager.FixedColumns = 0
        Me.DGVCSILager.Refresh()

        ' When no layout is saved, a built-in one is used. It hides ID with width 0 and then lists
        ' LAGNR, ARTNR, BEZ, MGE and CHANGETIME, each entry's fields joined by "@@@".
        If Spaltenlayout.Trim = "" Then
            Spaltenlayout = "Text:ID@@@Width:0@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True@@@IsSorted:False@@@LastSortState:Descending@@@BandName:@@@Visible:False"
            Spaltenlayout &= "Text:LAGNR@@@Width:128@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True@@@IsSorted:False@@@LastSortState:Descending@@@BandName:@@@Visible:True"
            Spaltenlayout &= "Text:ARTNR@@@Width:123@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True@@@IsSorted:False@@@LastSortState:Descending@@@BandName:@@@Visible:True"
            Spaltenlayout &= "Text:BEZ@@@Width:193@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True@@@IsSorted:False@@@LastSortState:Descending@@@BandName:@@@Visible:True"
            Spaltenlayout &= "Text:MGE@@@Width:114@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True@@@IsSorted:False@@@LastSortState:Descending@@@BandName:@@@Visible:True"
            Spaltenlayout &= "Text:CHANGETIME@@@Width:107@@@BandVerticalIndex:0@@@BandHorizontalIndex:0@@@Expanded:True@@@IsSorted:False@@@LastSortState:Descending@@@BandName:@@@Visible:True"
        End If

        ' The layout is applied after binding, so the columns it names already exist.
        Call LightGrid_LoadColumnLayoutOrder(Me.DGVCSILager, Spaltenlayout)


        ' Alignment is set by column name; if a column is missing, the Try skips the rest without
        ' notice.
        Try
            Me.DGVCSILager.Columns("MGE").TextCellAlignment = ContentAlignment.MiddleRight
            Me.DGVCSILager.Columns("CHANGETIME").TextCellAlignment = ContentAlignment.MiddleCenter
        Catch ex As Exception

        End Try

    End Sub


    Private Sub TxtSQL_Limiter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtSQL_Limiter.KeyPress
        Dim chr As Integer = Asc(e.KeyChar)

        ' Only the digits 0 to 9 (codes 48 to 57) and backspace (8) pass through. Any other key is
        ' marked handled and dropped.
        If chr < 48 OrElse chr > 57 Then
            If Not chr = 8 Then e.Handled = True
        End If
    End Sub

    Private Sub TxtSQL_SkipLimiter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtSQL_SkipLimiter.KeyPress
        Dim chr As Integer = Asc(e.KeyChar)

        ' Same rule as the limit box, so a typed skip value holds only digits when it is joined
        ' into the query text.
        If chr < 48 OrElse chr > 57 Then
            If Not chr = 8 Then e.Handled = True
        End If
    End Sub
End Class
