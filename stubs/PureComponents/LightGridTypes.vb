' Stand-in for the PureComponents EntrySet/ActionSet controls, written from the program's calls.
Namespace PureComponents.EntrySet.Lists
    Public Enum LightGridColumnDataType
        [String]
        [Integer]
        [Double]
        [Decimal]
        [Date]
        [Boolean]
    End Enum

    Public Enum LightGridSelectionMode
        FullRowsOnly
        FullRow
        SelectDeep
        Cell
    End Enum

    Public Enum LightGridStatusRowMode
        AllLoadedRows
        Dynamic
        Combined
        DataSource
        Text
    End Enum

    Public Enum LightGridTrackingMode
        Cell
        Rows
        None
    End Enum

    Public Enum LightGridTotalRowFunction
        None
        Sum
        Count
    End Enum

    Public Enum SortDirection
        Ascending
        Descending
    End Enum

    ' ---- design-time option holders (values are kept, mostly not rendered) ----
    Public Class LightGridImageResources
    End Class

    Public Class LightGridLocalizationEditorValidation
    End Class

    Public Class LightGridLocalizationFilterMenu
        Public Property FxRow As String = ""
    End Class

    Public Class LightGridLocalizationFilterRow
    End Class

    Public Class LightGridLocalizationListNavigatorRow
    End Class

    Public Class LightGridLocalizationTotalRow
    End Class

    Public Class LightGridLocalization
        Public Property EditorValidation As New LightGridLocalizationEditorValidation()
        Public Property FilterMenu As New LightGridLocalizationFilterMenu()
        Public Property FilterRow As New LightGridLocalizationFilterRow()
        Public Property ListNavigatorRow As New LightGridLocalizationListNavigatorRow()
        Public Property TotalRow As New LightGridLocalizationTotalRow()
    End Class

    Public Class LightGridBackgroundStyle
    End Class

    Public Class LightGridBandStyle
        Public Property Font As Font
    End Class

    Public Class LightGridColumnHeaderStyle
        Public Property Font As Font
    End Class

    Public Class LightGridFilterStyle
    End Class

    Public Class LightGridFxRowStyle
        Public Property FxForeColor As Color = Color.Black
    End Class

    Public Class LightGridHeaderStyle
        Public Property Font As Font
    End Class

    Public Class LightGridInsertStyle
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class LightGridListNavigatorStyle
    End Class

    Public Class LightGridListStyle
        Friend Owner As LightGrid
        Private _alt As Color = Color.Empty
        Private _rowHeight As Integer = 0

        Public Property TrackingMode As LightGridTrackingMode = LightGridTrackingMode.Cell

        Public Property AlternatingRowBackColor As Color
            Get
                Return _alt
            End Get
            Set(value As Color)
                _alt = value
                If Owner IsNot Nothing Then Owner.ApplyStyle()
            End Set
        End Property

        Public Property RowHeight As Integer
            Get
                Return _rowHeight
            End Get
            Set(value As Integer)
                _rowHeight = value
                If Owner IsNot Nothing Then Owner.ApplyStyle()
            End Set
        End Property
    End Class

    Public Class LightGridRowHeaderStyle
    End Class

    Public Class LightGridStatusRowStyle
    End Class

    Public Class LightGridTotalRowStyle
        Public Property Width As Integer
    End Class

    Public Class LightGridStyle
        Private _listStyle As New LightGridListStyle()
        Public Property BackgroundStyle As New LightGridBackgroundStyle()
        Public Property BandStyle As New LightGridBandStyle()
        Public Property ColumnHeaderStyle As New LightGridColumnHeaderStyle()
        Public Property FilterStyle As New LightGridFilterStyle()
        Public Property FxRowStyle As New LightGridFxRowStyle()
        Public Property GridHeaderStyle As New LightGridHeaderStyle()
        Public Property InsertStyle As New LightGridInsertStyle()
        Public Property ListNavigatorStyle As New LightGridListNavigatorStyle()
        Public Property RowHeaderStyle As New LightGridRowHeaderStyle()
        Public Property StatusRowStyle As New LightGridStatusRowStyle()
        Public Property TotalRowStyle As New LightGridTotalRowStyle()

        Public Property ListStyle As LightGridListStyle
            Get
                Return _listStyle
            End Get
            Set(value As LightGridListStyle)
                If value Is Nothing Then value = New LightGridListStyle()
                value.Owner = _listStyle.Owner
                _listStyle = value
                If value.Owner IsNot Nothing Then value.Owner.ApplyStyle()
            End Set
        End Property

        Friend Sub Attach(owner As LightGrid)
            _listStyle.Owner = owner
        End Sub
    End Class
End Namespace
