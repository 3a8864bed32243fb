' Stand-in for the C1FlexGrid grid control (not the vendor's code): rows and columns. A row keeps the data
' of its cells keyed by column, so inserting, removing, moving and sorting rows or columns carries the
' data along. Settings made on a column apply to its scrollable cells; settings made on a row apply to
' all its cells.
Namespace C1.Win.C1FlexGrid

    ''' <summary>
    ''' Imitates the grid's row and column objects. Each row keeps its cells' data in a dictionary
    ''' keyed by the Column object itself. That dictionary is made only when Cell is called with
    ''' create set, so inserting or moving a column leaves each cell's data tied to its column.
    ''' Setters that change size, visibility or the outline call the grid's LayoutChanged, and those
    ''' that change only appearance call RedrawLater. Row and Column Index are found by a linear
    ''' search of the grid's list on every read.
    ''' </summary>
    Friend Class CellData
        Public Value As Object
        Public Style As CellStyle
        Public Check As CheckEnum
        Public UserData As Object
    End Class

    Public MustInherit Class RowCol
        Friend Grid As C1FlexGrid
        Private mblnVisible As Boolean = True
        Private mblnAllowMerging As Boolean
        Private mDataType As Type
        Private mstrFormat As String
        Friend TextAlignSet As TextAlignEnum?
        Friend ImageAlignSet As ImageAlignEnum?
        Private mStyle As CellStyle

        Public Property AllowEditing As Boolean = True
        Public Property ComboList As String
        Public Property UserData As Object

        Public Property Visible As Boolean
            Get
                Return mblnVisible
            End Get
            Set(ByVal value As Boolean)
                mblnVisible = value
                Grid.LayoutChanged()
            End Set
        End Property

        Public Property AllowMerging As Boolean
            Get
                Return mblnAllowMerging
            End Get
            Set(ByVal value As Boolean)
                mblnAllowMerging = value
                Grid.RedrawLater()
            End Set
        End Property

        Public Property DataType As Type
            Get
                Return mDataType
            End Get
            Set(ByVal value As Type)
                mDataType = value
                Grid.RedrawLater()
            End Set
        End Property

        Public Property Format As String
            Get
                Return mstrFormat
            End Get
            Set(ByVal value As String)
                mstrFormat = value
                Grid.RedrawLater()
            End Set
        End Property

        Public Property TextAlign As TextAlignEnum
            Get
                Return If(TextAlignSet, TextAlignEnum.GeneralCenter)
            End Get
            Set(ByVal value As TextAlignEnum)
                TextAlignSet = value
                Grid.RedrawLater()
            End Set
        End Property

        Public Property ImageAlign As ImageAlignEnum
            Get
                Return If(ImageAlignSet, ImageAlignEnum.LeftCenter)
            End Get
            Set(ByVal value As ImageAlignEnum)
                ImageAlignSet = value
                Grid.RedrawLater()
            End Set
        End Property

        ' Nothing until a style is given or StyleNew makes one.
        Public Property Style As CellStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As CellStyle)
                mStyle = value
                Grid.RedrawLater()
            End Set
        End Property

        Public ReadOnly Property StyleNew As CellStyle
            Get
                If mStyle Is Nothing Then mStyle = New CellStyle(Grid, "")
                Return mStyle
            End Get
        End Property
    End Class

    Public Class Row
        Inherits RowCol
        Friend Cells As Dictionary(Of Column, CellData)
        Private mintHeight As Integer = -1
        Private mNode As Node

        Friend Sub New(ByVal grid As C1FlexGrid)
            Me.Grid = grid
        End Sub

        Friend Function Cell(ByVal col As Column, ByVal create As Boolean) As CellData
            Dim cd As CellData = Nothing
            If Cells Is Nothing Then
                If Not create Then Return Nothing
                Cells = New Dictionary(Of Column, CellData)
            End If
            If Not Cells.TryGetValue(col, cd) AndAlso create Then
                cd = New CellData
                Cells.Add(col, cd)
            End If
            Return cd
        End Function

        Public ReadOnly Property Index As Integer
            Get
                Return Grid.Rows.List.IndexOf(Me)
            End Get
        End Property

        ' The data of this row's cell in column col.
        Default Public Property Item(ByVal col As Integer) As Object
            Get
                Dim cd As CellData = Cell(Grid.Cols(col), False)
                Return If(cd Is Nothing, Nothing, cd.Value)
            End Get
            Set(ByVal value As Object)
                Grid.SetData(Index, col, value)
            End Set
        End Property

        ' -1 uses Rows.DefaultSize.
        Public Property Height As Integer
            Get
                Return mintHeight
            End Get
            Set(ByVal value As Integer)
                mintHeight = value
                Grid.LayoutChanged()
            End Set
        End Property

        ' The height in pixels; 0 hides the row.
        Public Property HeightDisplay As Integer
            Get
                Return If(mintHeight < 0, Grid.Rows.DefaultSize, mintHeight)
            End Get
            Set(ByVal value As Integer)
                Height = value
            End Set
        End Property

        ' The text in the row's first column.
        Public Property Caption As String
            Get
                Return CStr(Item(0))
            End Get
            Set(ByVal value As String)
                Item(0) = value
            End Set
        End Property

        Public Property IsNode As Boolean
            Get
                Return mNode IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso mNode Is Nothing Then
                    mNode = New Node(Me)
                ElseIf Not value Then
                    mNode = Nothing
                End If
                Grid.LayoutChanged()
            End Set
        End Property

        ' Nothing unless IsNode is True.
        Public ReadOnly Property Node As Node
            Get
                Return mNode
            End Get
        End Property
    End Class

    Public Class Column
        Inherits RowCol
        Private mintWidth As Integer = -1

        Public Property Name As String = ""
        ' The direction used by Sort(SortFlags.UseColSort, ...).
        Public Property Sort As SortFlags = SortFlags.None
        Public Property AllowSorting As Boolean = True
        ' Cell data used as a key into this map shows the image found there.
        Public Property ImageMap As IDictionary
        Public Property ImageAndText As Boolean = True

        Friend Sub New(ByVal grid As C1FlexGrid)
            Me.Grid = grid
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return Grid.Cols.List.IndexOf(Me)
            End Get
        End Property

        ' -1 uses Cols.DefaultSize.
        Public Property Width As Integer
            Get
                Return mintWidth
            End Get
            Set(ByVal value As Integer)
                mintWidth = value
                Grid.LayoutChanged()
            End Set
        End Property

        ' The width in pixels; 0 hides the column.
        Public Property WidthDisplay As Integer
            Get
                Return If(mintWidth < 0, Grid.Cols.DefaultSize, mintWidth)
            End Get
            Set(ByVal value As Integer)
                Width = value
            End Set
        End Property

        ' The text in the column's first row.
        Public Property Caption As String
            Get
                If Grid.Rows.Count = 0 Then Return ""
                Return CStr(Grid.GetData(0, Index))
            End Get
            Set(ByVal value As String)
                If Grid.Rows.Count > 0 Then Grid.SetData(0, Index, value)
            End Set
        End Property
    End Class

    ' An outline row: its Level and whether the rows under it (up to the next node of the same or a
    ' lower level) are hidden.
    Public Class Node
        Private ReadOnly mRow As Row
        Private mintLevel As Integer
        Private mblnCollapsed As Boolean

        Friend Sub New(ByVal row As Row)
            mRow = row
        End Sub

        Public Property Level As Integer
            Get
                Return mintLevel
            End Get
            Set(ByVal value As Integer)
                mintLevel = value
                mRow.Grid.LayoutChanged()
            End Set
        End Property

        Public Property Collapsed As Boolean
            Get
                Return mblnCollapsed
            End Get
            Set(ByVal value As Boolean)
                mblnCollapsed = value
                mRow.Grid.LayoutChanged()
            End Set
        End Property
    End Class

    ' The outline: the column that shows the node levels (-1: none).
    Public Class GridTree
        Private ReadOnly mGrid As C1FlexGrid
        Private mintColumn As Integer = -1

        Friend Sub New(ByVal grid As C1FlexGrid)
            mGrid = grid
        End Sub

        Public Property Column As Integer
            Get
                Return mintColumn
            End Get
            Set(ByVal value As Integer)
                mintColumn = value
                mGrid.RedrawLater()
            End Set
        End Property
    End Class

End Namespace
