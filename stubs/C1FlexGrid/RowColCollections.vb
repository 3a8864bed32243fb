' Stand-in for the C1FlexGrid grid control (not the vendor's code): the grid's Rows and Cols. Count and
' the indexes include the fixed rows/columns, which come first (Rows(0) is the header row when
' Rows.Fixed = 1).
Namespace C1.Win.C1FlexGrid

    ''' <summary>
    ''' Keeps rows and columns in plain lists, so Count, Insert, Remove and Move only reshape the
    ''' list and then tell the grid through RowsChanged or ColsChanged. Lowering Count or removing a
    ''' row pulls Fixed down to the new count, and raising Fixed above Count grows Count first.
    ''' Dropping columns through Cols.Count also deletes their entries from every row's cell
    ''' dictionary.
    ''' </summary>
    Public Class RowCollection
        Private ReadOnly mGrid As C1FlexGrid
        Friend ReadOnly List As New List(Of Row)
        Private mintFixed As Integer
        Private mintDefaultSize As Integer = 17

        Friend Sub New(ByVal grid As C1FlexGrid)
            mGrid = grid
        End Sub

        Public Property Count As Integer
            Get
                Return List.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                While List.Count > value
                    List.RemoveAt(List.Count - 1)
                End While
                While List.Count < value
                    List.Add(New Row(mGrid))
                End While
                If mintFixed > value Then mintFixed = value
                mGrid.RowsChanged()
            End Set
        End Property

        Public Property Fixed As Integer
            Get
                Return mintFixed
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                If value > Count Then Count = value
                mintFixed = value
                mGrid.RowsChanged()
            End Set
        End Property

        ' The height of rows whose own Height is not set.
        Public Property DefaultSize As Integer
            Get
                Return mintDefaultSize
            End Get
            Set(ByVal value As Integer)
                mintDefaultSize = value
                mGrid.LayoutChanged()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return List(index)
            End Get
        End Property

        Public Function Add() As Row
            Return Insert(List.Count)
        End Function

        Public Function Insert(ByVal index As Integer) As Row
            Dim r As New Row(mGrid)
            List.Insert(index, r)
            mGrid.RowsChanged()
            Return r
        End Function

        Public Sub Remove(ByVal index As Integer)
            List.RemoveAt(index)
            If mintFixed > List.Count Then mintFixed = List.Count
            mGrid.RowsChanged()
        End Sub

        Public Sub Move(ByVal indexOld As Integer, ByVal indexNew As Integer)
            Dim r As Row = List(indexOld)
            List.RemoveAt(indexOld)
            List.Insert(indexNew, r)
            mGrid.RowsChanged()
        End Sub
    End Class

    Public Class ColumnCollection
        Private ReadOnly mGrid As C1FlexGrid
        Friend ReadOnly List As New List(Of Column)
        Private mintFixed As Integer
        Private mintFrozen As Integer
        Private mintDefaultSize As Integer = 80

        Friend Sub New(ByVal grid As C1FlexGrid)
            mGrid = grid
        End Sub

        Public Property Count As Integer
            Get
                Return List.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                While List.Count > value
                    RemoveData(List(List.Count - 1))
                    List.RemoveAt(List.Count - 1)
                End While
                While List.Count < value
                    List.Add(New Column(mGrid))
                End While
                If mintFixed > value Then mintFixed = value
                mGrid.ColsChanged()
            End Set
        End Property

        Public Property Fixed As Integer
            Get
                Return mintFixed
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                If value > Count Then Count = value
                mintFixed = value
                mGrid.ColsChanged()
            End Set
        End Property

        ' Scrollable columns that stay in view after the fixed ones when the grid scrolls sideways.
        Public Property Frozen As Integer
            Get
                Return mintFrozen
            End Get
            Set(ByVal value As Integer)
                mintFrozen = Math.Max(0, value)
                mGrid.ColsChanged()
            End Set
        End Property

        ' The width of columns whose own Width is not set.
        Public Property DefaultSize As Integer
            Get
                Return mintDefaultSize
            End Get
            Set(ByVal value As Integer)
                mintDefaultSize = value
                mGrid.LayoutChanged()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return List(index)
            End Get
        End Property

        Public Function Insert(ByVal index As Integer) As Column
            Dim c As New Column(mGrid)
            List.Insert(index, c)
            mGrid.ColsChanged()
            Return c
        End Function

        Private Sub RemoveData(ByVal col As Column)
            For Each r As Row In mGrid.Rows.List
                If r.Cells IsNot Nothing Then r.Cells.Remove(col)
            Next
        End Sub
    End Class

End Namespace
