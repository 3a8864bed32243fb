' Stand-in for the C1FlexGrid grid control (not the vendor's code): a block of cells (r1,c1)-(r2,c2) and
' the grid's list of merged blocks (MergedRanges, drawn as one cell when AllowMerging is Custom).
Namespace C1.Win.C1FlexGrid

    ''' <summary>
    ''' This stub declares CellRange as a class, so copies of one range share the same block. In
    ''' C1FlexGrid, CellRange is a structure, and assigning it copies its corners.
    ''' </summary>
    Public Class CellRange
        Public r1 As Integer
        Public c1 As Integer
        Public r2 As Integer
        Public c2 As Integer
        Friend Grid As C1FlexGrid

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
            Me.Grid = grid
            r1 = row1
            c1 = col1
            r2 = row2
            c2 = col2
        End Sub

        Friend ReadOnly Property TopRow As Integer
            Get
                Return Math.Min(r1, r2)
            End Get
        End Property

        Friend ReadOnly Property BottomRow As Integer
            Get
                Return Math.Max(r1, r2)
            End Get
        End Property

        Friend ReadOnly Property LeftCol As Integer
            Get
                Return Math.Min(c1, c2)
            End Get
        End Property

        Friend ReadOnly Property RightCol As Integer
            Get
                Return Math.Max(c1, c2)
            End Get
        End Property

        Friend Function Contains(ByVal row As Integer, ByVal col As Integer) As Boolean
            Return row >= TopRow AndAlso row <= BottomRow AndAlso col >= LeftCol AndAlso col <= RightCol
        End Function

        Friend ReadOnly Property IsSingleCell As Boolean
            Get
                Return r1 = r2 AndAlso c1 = c2
            End Get
        End Property

        ' Reading gives the style of the top-left cell; setting gives every cell of the block the style.
        Public Property Style As CellStyle
            Get
                If Grid Is Nothing Then Return Nothing
                Return Grid.GetCellStyle(TopRow, LeftCol)
            End Get
            Set(ByVal value As CellStyle)
                If Grid Is Nothing Then Return
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        Grid.SetCellStyle(r, c, value)
                    Next
                Next
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return String.Format("{0},{1},{2},{3}", TopRow, LeftCol, BottomRow, RightCol)
        End Function
    End Class

    Public Class CellRangeCollection
        Private ReadOnly mOwner As C1FlexGrid
        Friend ReadOnly List As New List(Of CellRange)

        Friend Sub New(ByVal owner As C1FlexGrid)
            mOwner = owner
        End Sub

        Public Function Add(ByVal range As CellRange) As Integer
            List.Add(range)
            mOwner.RedrawLater()
            Return List.Count - 1
        End Function

        Public Sub Clear()
            List.Clear()
            mOwner.RedrawLater()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
    End Class

End Namespace
