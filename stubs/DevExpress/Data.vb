' Stand-in for DevExpress.Data (no registry serves DevExpress): the enums and summary event the grid uses.
Namespace DevExpress.Data

    Public Enum SummaryItemType
        Sum = 0
        Min = 1
        Max = 2
        Count = 3
        Average = 4
        Custom = 5
        None = 6
    End Enum

    Public Enum ColumnSortOrder
        None = 0
        Ascending = 1
        Descending = 2
    End Enum

    Public Enum UnboundColumnType
        Bound = 0
        [Integer] = 1
        [Decimal] = 2
        [DateTime] = 3
        [String] = 4
        [Boolean] = 5
        [Object] = 6
    End Enum

    Public Enum CustomSummaryProcess
        Start = 0
        Calculate = 1
        Finalize = 2
    End Enum

    Public Class CustomSummaryEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Every property is settable here; in DevExpress a handler sets only TotalValue and
        ''' TotalValueReady.
        ''' </summary>
        Public Property Item As Object
        Public Property TotalValue As Object
        Public Property FieldValue As Object
        Public Property RowHandle As Integer
        Public Property SummaryProcess As CustomSummaryProcess
    End Class

End Namespace
