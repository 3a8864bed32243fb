' Stand-in for the C1FlexGrid grid control (not the vendor's code), written from what the parts call: a
' WinForms control that holds cell data, draws itself (C1FlexGrid.View.vb), takes the mouse and keys and
' edits cells in a TextBox or ComboBox laid over the cell (C1FlexGrid.Input.vb), and saves and loads its
' cells (C1FlexGrid.Files.vb). Rows and Cols count the fixed (header) rows and columns: grid(0, c) is a
' header cell when Rows.Fixed = 1. This file: settings, cell data, selection, sorting, searching and the
' ColumnInfo/StyleInfo strings the designers set.
Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly mRows As RowCollection
        Private ReadOnly mCols As ColumnCollection
        Private ReadOnly mStyles As CellStyleCollection
        Private ReadOnly mMerged As CellRangeCollection
        Private ReadOnly mTree As GridTree
        Private mstrColumnInfo As String = ""
        Private mstrStyleInfo As String = ""
        Private mintRow As Integer = 1
        Private mintCol As Integer = 1
        Private mintRowSel As Integer = 1
        Private mintColSel As Integer = 1
        Private mblnRedraw As Boolean = True
        Private mAllowMerging As AllowMergingEnum = AllowMergingEnum.None
        Private mSelectionMode As SelectionModeEnum = SelectionModeEnum.Default
        Private mFocusRect As FocusRectEnum = FocusRectEnum.Light
        Private mHighLight As HighLightEnum = HighLightEnum.Always
        Private mScrollBars As System.Windows.Forms.ScrollBars = System.Windows.Forms.ScrollBars.Both
        ' The column and direction of the last sort, shown as a mark in the header.
        Private mintSortCol As Integer = -1
        Private mSortOrder As SortFlags = SortFlags.None

        Public Event BeforeEdit As RowColEventHandler
        Public Event AfterEdit As RowColEventHandler
        Public Event ValidateEdit As ValidateEditEventHandler
        Public Event ChangeEdit As EventHandler
        Public Event KeyDownEdit As KeyEditEventHandler
        Public Event KeyPressEdit As KeyPressEditEventHandler
        Public Event ComboCloseUp As RowColEventHandler
        Public Event BeforeRowColChange As RangeEventHandler
        Public Event BeforeSelChange As RangeEventHandler
        Public Event RowColChange As EventHandler
        Public Event EnterCell As EventHandler
        Public Event BeforeSort As SortColEventHandler
        Public Event AfterSort As SortColEventHandler
        Public Event BeforeResizeColumn As RowColEventHandler
        Public Event AfterResizeColumn As RowColEventHandler
        Public Event MouseEnterCell As RowColEventHandler
        Public Event MouseLeaveCell As RowColEventHandler
        Public Event ShowScrollTip As ToolTipEventHandler

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            mStyles = New CellStyleCollection(Me)
            mMerged = New CellRangeCollection(Me)
            mTree = New GridTree(Me)
            mRows = New RowCollection(Me)
            mCols = New ColumnCollection(Me)
            ' A new grid has 50 rows and 10 columns, one of each fixed (the sizes the designers leave
            ' unset).
            mRows.Count = 50
            mRows.Fixed = 1
            mCols.Count = 10
            mCols.Fixed = 1
            InitView()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            LayoutChanged()
        End Sub

#Region "Settings"

        Public ReadOnly Property Rows As RowCollection
            Get
                Return mRows
            End Get
        End Property

        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return mCols
            End Get
        End Property

        Public ReadOnly Property Styles As CellStyleCollection
            Get
                Return mStyles
            End Get
        End Property

        ' Blocks drawn as one cell when AllowMerging is Custom.
        Public ReadOnly Property MergedRanges As CellRangeCollection
            Get
                Return mMerged
            End Get
        End Property

        Public ReadOnly Property Tree As GridTree
            Get
                Return mTree
            End Get
        End Property

        Public Property AllowEditing As Boolean = True
        Public Property AllowSorting As AllowSortingEnum = AllowSortingEnum.Free
        ' Kept for the designers and code that set it; columns are not dragged in this stand-in.
        Public Property AllowDragging As AllowDraggingEnum = AllowDraggingEnum.Columns
        Public Property AllowResizing As AllowResizingEnum = AllowResizingEnum.Columns
        ' Ctrl+C copies the selected cells as tab-separated text, Ctrl+V pastes such text at the cursor.
        Public Property AutoClipboard As Boolean
        Public Property ShowSortPosition As ShowSortPositionEnum = ShowSortPositionEnum.Both
        Public Property ShowButtons As ShowButtonsEnum = ShowButtonsEnum.WhenEditing
        Public Property VisualStyle As Global.C1.Win.C1FlexGrid.VisualStyle = Global.C1.Win.C1FlexGrid.VisualStyle.Custom
        Public Property UseCompatibleTextRendering As Boolean
        Public Property ScrollOptions As ScrollFlags = ScrollFlags.None
        ' A list ("a|b|c") for the cell being edited; set in BeforeEdit, it wins over the cell's own list.
        Public Property ComboList As String = ""

        Public Property AllowMerging As AllowMergingEnum
            Get
                Return mAllowMerging
            End Get
            Set(ByVal value As AllowMergingEnum)
                mAllowMerging = value
                RedrawLater()
            End Set
        End Property

        Public Property SelectionMode As SelectionModeEnum
            Get
                Return mSelectionMode
            End Get
            Set(ByVal value As SelectionModeEnum)
                mSelectionMode = value
                RedrawLater()
            End Set
        End Property

        Public Property FocusRect As FocusRectEnum
            Get
                Return mFocusRect
            End Get
            Set(ByVal value As FocusRectEnum)
                mFocusRect = value
                RedrawLater()
            End Set
        End Property

        Public Property HighLight As HighLightEnum
            Get
                Return mHighLight
            End Get
            Set(ByVal value As HighLightEnum)
                mHighLight = value
                RedrawLater()
            End Set
        End Property

        Public Property ScrollBars As System.Windows.Forms.ScrollBars
            Get
                Return mScrollBars
            End Get
            Set(ByVal value As System.Windows.Forms.ScrollBars)
                mScrollBars = value
                LayoutChanged()
            End Set
        End Property

        ' False stops drawing until it is set True again (for long runs of changes).
        Public Property Redraw As Boolean
            Get
                Return mblnRedraw
            End Get
            Set(ByVal value As Boolean)
                mblnRedraw = value
                If value Then LayoutChanged()
            End Set
        End Property

        ' The layout string the designers set: "cols,fixedCols[,,,,defaultWidth][,Columns:n{Key:Value;...}<tab>...]".
        ' The column count, fixed count and default width are applied, and per column Width, Caption,
        ' Name, Visible, AllowEditing, AllowSorting, DataType, TextAlign, Format and a Style:"..." holding
        ' the last three. Other keys are kept in the string only.
        Public Property ColumnInfo As String
            Get
                Return mstrColumnInfo
            End Get
            Set(ByVal value As String)
                mstrColumnInfo = If(value, "")
                ApplyColumnInfo(mstrColumnInfo)
            End Set
        End Property

        ' The style string the designers set: "StyleName{Key:Value;...}" entries, one a line or tab
        ' separated. BackColor, ForeColor, TextAlign, Format and DataType are applied.
        Public Property StyleInfo As String
            Get
                Return mstrStyleInfo
            End Get
            Set(ByVal value As String)
                mstrStyleInfo = If(value, "")
                ApplyStyleInfo(mstrStyleInfo)
            End Set
        End Property

#End Region

#Region "Cell data"

        ' grid(r, c): the data of a cell.
        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Return GetData(row, col)
            End Get
            Set(ByVal value As Object)
                SetData(row, col, value)
            End Set
        End Property

        Public Function GetData(ByVal row As Integer, ByVal col As Integer) As Object
            Dim cd As CellData = mRows.List(row).Cell(mCols.List(col), False)
            Return If(cd Is Nothing, Nothing, cd.Value)
        End Function

        ' grid.GetData(r, "Name") / SetData(r, "Name", v): the column whose Name it is.
        Public Function GetData(ByVal row As Integer, ByVal colName As String) As Object
            Return GetData(row, ColIndexOf(colName))
        End Function

        Public Function SetData(ByVal row As Integer, ByVal colName As String, ByVal value As Object) As Boolean
            Return SetData(row, ColIndexOf(colName), value)
        End Function

        Private Function ColIndexOf(ByVal colName As String) As Integer
            For i As Integer = 0 To mCols.List.Count - 1
                If String.Equals(mCols.List(i).Name, colName, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New ArgumentException("No column named '" & colName & "'.")
        End Function

        ' Stores the value; a database null is stored as Nothing, and a value is changed to the cell's
        ' DataType where it can be.
        Public Function SetData(ByVal row As Integer, ByVal col As Integer, ByVal value As Object) As Boolean
            Dim rw = mRows.List(row)
            Dim cl As Column = mCols.List(col)
            If TypeOf value Is DBNull Then value = Nothing
            Dim t As Type = CellDataType(row, col)
            If t IsNot Nothing AndAlso value IsNot Nothing AndAlso Not t.IsInstanceOfType(value) Then value = Coerce(value, t)
            rw.Cell(cl, True).Value = value
            RedrawLater()
            ' This stub returns True even when Coerce could not change the value to the cell's
            ' DataType and stored it as given; the C1FlexGrid library instead reports a value it
            ' cannot convert by returning False.
            Return True
        End Function

        ' The DataType that applies to a cell: its own style's, else its row's, else (below the fixed
        ' rows) its column's.
        Friend Function CellDataType(ByVal row As Integer, ByVal col As Integer) As Type
            Dim rw = mRows.List(row)
            Dim cl As Column = mCols.List(col)
            Dim cd As CellData = rw.Cell(cl, False)
            If cd IsNot Nothing AndAlso cd.Style IsNot Nothing AndAlso cd.Style.DataType IsNot Nothing Then Return cd.Style.DataType
            If rw.Style IsNot Nothing AndAlso rw.Style.DataType IsNot Nothing Then Return rw.Style.DataType
            If rw.DataType IsNot Nothing Then Return rw.DataType
            If row < mRows.Fixed Then Return Nothing
            If cl.Style IsNot Nothing AndAlso cl.Style.DataType IsNot Nothing Then Return cl.Style.DataType
            Return cl.DataType
        End Function

        Private Shared Function Coerce(ByVal value As Object, ByVal t As Type) As Object
            If TypeOf value Is String AndAlso CStr(value) = "" AndAlso t IsNot GetType(String) Then Return Nothing
            Try
                If t Is GetType(Boolean) Then Return CBool(value)
                Return Convert.ChangeType(value, t, CultureInfo.CurrentCulture)
            Catch ex As Exception
                ' A value that does not convert is kept as it is.
                Return value
            End Try
        End Function

        Public Function GetCellRange(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As CellRange
            Return New CellRange(Me, row1, col1, row2, col2)
        End Function

        ' Nothing when the cell has no style of its own.
        Public Function GetCellStyle(ByVal row As Integer, ByVal col As Integer) As CellStyle
            Dim cd As CellData = mRows.List(row).Cell(mCols.List(col), False)
            Return If(cd Is Nothing, Nothing, cd.Style)
        End Function

        Public Sub SetCellStyle(ByVal row As Integer, ByVal col As Integer, ByVal style As CellStyle)
            mRows.List(row).Cell(mCols.List(col), True).Style = style
            RedrawLater()
        End Sub

        Public Sub SetCellStyle(ByVal row As Integer, ByVal col As Integer, ByVal styleName As String)
            SetCellStyle(row, col, mStyles(styleName))
        End Sub

        ' A Boolean cell holds its check as its value; any other cell shows a check box beside its text.
        Public Sub SetCellCheck(ByVal row As Integer, ByVal col As Integer, ByVal check As CheckEnum)
            If CellDataType(row, col) Is GetType(Boolean) Then
                SetData(row, col, check = CheckEnum.Checked)
            Else
                mRows.List(row).Cell(mCols.List(col), True).Check = check
                RedrawLater()
            End If
        End Sub

        Public Function GetCellCheck(ByVal row As Integer, ByVal col As Integer) As CheckEnum
            If CellDataType(row, col) Is GetType(Boolean) Then
                Dim value As Object = GetData(row, col)
                Return If(value IsNot Nothing AndAlso CBool(value), CheckEnum.Checked, CheckEnum.Unchecked)
            End If
            Dim cd As CellData = mRows.List(row).Cell(mCols.List(col), False)
            Return If(cd Is Nothing, CheckEnum.None, cd.Check)
        End Function

        Public Sub SetUserData(ByVal row As Integer, ByVal col As Integer, ByVal data As Object)
            mRows.List(row).Cell(mCols.List(col), True).UserData = data
        End Sub

        Public Function GetUserData(ByVal row As Integer, ByVal col As Integer) As Object
            Dim cd As CellData = mRows.List(row).Cell(mCols.List(col), False)
            Return If(cd Is Nothing, Nothing, cd.UserData)
        End Function

        ' Adds a row at the end; the tab-separated items fill its cells from column 0.
        Public Function AddItem(ByVal item As String) As Global.C1.Win.C1FlexGrid.Row
            Return AddItem(item, mRows.Count)
        End Function

        Public Function AddItem(ByVal item As String, ByVal index As Integer) As Global.C1.Win.C1FlexGrid.Row
            Dim rw = mRows.Insert(index)
            Dim items() As String = If(item, "").Split(ControlChars.Tab)
            For c As Integer = 0 To Math.Min(items.Length, mCols.Count) - 1
                SetData(index, c, items(c))
            Next
            Return rw
        End Function

        Public Sub RemoveItem(ByVal index As Integer)
            mRows.Remove(index)
        End Sub

        ' The first row from rowStart whose text in col equals (fullMatch) or starts with the value;
        ' wrap goes on from the first scrollable row. -1 when none.
        Public Function FindRow(ByVal value As Object, ByVal rowStart As Integer, ByVal col As Integer,
                                ByVal caseSensitive As Boolean, ByVal fullMatch As Boolean, ByVal wrap As Boolean) As Integer
            Dim strFind As String = If(value Is Nothing, "", CStr(value))
            Dim cmp As StringComparison = If(caseSensitive, StringComparison.CurrentCulture, StringComparison.CurrentCultureIgnoreCase)
            Dim intStart As Integer = Math.Max(0, rowStart)
            Dim intCount As Integer = mRows.Count
            For i As Integer = 0 To intCount - 1
                Dim r As Integer = intStart + i
                If r >= intCount Then
                    If Not wrap Then Exit For
                    r = mRows.Fixed + (r - intCount)
                    If r >= intStart Then Exit For
                End If
                Dim cellValue As Object = GetData(r, col)
                Dim strCell As String = If(cellValue Is Nothing, "", CStr(cellValue))
                If If(fullMatch, String.Equals(strCell, strFind, cmp), strCell.StartsWith(strFind, cmp)) Then Return r
            Next
            Return -1
        End Function

#End Region

#Region "Selection"

        ' The cursor row (-1: none).
        Public Property Row As Integer
            Get
                Return mintRow
            End Get
            Set(ByVal value As Integer)
                SetSelection(value, mintCol, value, mintColSel)
            End Set
        End Property

        ' The cursor column (-1: none).
        Public Property Col As Integer
            Get
                Return mintCol
            End Get
            Set(ByVal value As Integer)
                SetSelection(mintRow, value, mintRowSel, value)
            End Set
        End Property

        ' The other end of the selection, with Row/Col at the first end.
        Public Property RowSel As Integer
            Get
                Return mintRowSel
            End Get
            Set(ByVal value As Integer)
                SetSelection(mintRow, mintCol, value, mintColSel)
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return mintColSel
            End Get
            Set(ByVal value As Integer)
                SetSelection(mintRow, mintCol, mintRowSel, value)
            End Set
        End Property

        Private Function ClampIndex(ByVal value As Integer, ByVal count As Integer) As Integer
            If count = 0 Then Return -1
            Return Math.Max(-1, Math.Min(value, count - 1))
        End Function

        ' Moves the cursor and/or the selection, raising BeforeRowColChange and BeforeSelChange (either
        ' can cancel) and, when the cursor cell changed, RowColChange and EnterCell. An edit in progress
        ' is finished first. False when cancelled.
        Friend Function SetSelection(ByVal r As Integer, ByVal c As Integer, ByVal rs As Integer, ByVal cs As Integer) As Boolean
            r = ClampIndex(r, mRows.Count)
            rs = ClampIndex(rs, mRows.Count)
            c = ClampIndex(c, mCols.Count)
            cs = ClampIndex(cs, mCols.Count)
            If r = mintRow AndAlso c = mintCol AndAlso rs = mintRowSel AndAlso cs = mintColSel Then Return True
            Dim blnCursor As Boolean = (r <> mintRow OrElse c <> mintCol)
            ' The edit is committed first; while ValidateEdit refuses it, the cursor stays.
            If blnCursor AndAlso mEditor IsNot Nothing AndAlso Not FinishEdit(True) Then Return False
            Dim oldRange As New CellRange(Me, mintRow, mintCol, mintRowSel, mintColSel)
            Dim newRange As New CellRange(Me, r, c, rs, cs)
            If blnCursor Then
                Dim ea As New RangeEventArgs(oldRange, newRange)
                RaiseEvent BeforeRowColChange(Me, ea)
                If ea.Cancel Then Return False
            End If
            Dim es As New RangeEventArgs(oldRange, newRange)
            RaiseEvent BeforeSelChange(Me, es)
            If es.Cancel Then Return False
            mintRow = r
            mintCol = c
            mintRowSel = rs
            mintColSel = cs
            If blnCursor Then EnsureVisible(r, c)
            RedrawLater()
            If blnCursor Then
                RaiseEvent RowColChange(Me, EventArgs.Empty)
                RaiseEvent EnterCell(Me, EventArgs.Empty)
            End If
            Return True
        End Function

        ' After rows/columns were added, removed or moved: keeps the cursor on a scrollable cell.
        Friend Sub RowsChanged()
            mintRow = FitCursor(mintRow, mRows.Count, mRows.Fixed)
            mintRowSel = FitCursor(mintRowSel, mRows.Count, mRows.Fixed)
            LayoutChanged()
        End Sub

        Friend Sub ColsChanged()
            mintCol = FitCursor(mintCol, mCols.Count, mCols.Fixed)
            mintColSel = FitCursor(mintColSel, mCols.Count, mCols.Fixed)
            LayoutChanged()
        End Sub

        Private Shared Function FitCursor(ByVal value As Integer, ByVal count As Integer, ByVal fixedCount As Integer) As Integer
            If count <= fixedCount Then Return -1
            If value < fixedCount OrElse value >= count Then Return Math.Min(Math.Max(value, fixedCount), count - 1)
            Return value
        End Function

        Private ReadOnly Property RowSelectMode As Boolean
            Get
                Return mSelectionMode = SelectionModeEnum.Row OrElse mSelectionMode = SelectionModeEnum.RowRange
            End Get
        End Property

        ' Whether shift-click, dragging and shift-arrows extend the selection.
        Private ReadOnly Property RangeSelectMode As Boolean
            Get
                Return mSelectionMode = SelectionModeEnum.Default OrElse mSelectionMode = SelectionModeEnum.CellRange OrElse
                    mSelectionMode = SelectionModeEnum.RowRange
            End Get
        End Property

        Friend Function IsSelected(ByVal r As Integer, ByVal c As Integer) As Boolean
            If mintRow < 0 Then Return False
            If r < Math.Min(mintRow, mintRowSel) OrElse r > Math.Max(mintRow, mintRowSel) Then Return False
            If RowSelectMode Then Return True
            If mintCol < 0 Then Return False
            Return c >= Math.Min(mintCol, mintColSel) AndAlso c <= Math.Max(mintCol, mintColSel)
        End Function

#End Region

#Region "Sorting"

        Public Sub Sort(ByVal flags As SortFlags, ByVal col As Integer)
            Sort(flags, col, col)
        End Sub

        ' Sorts the scrollable rows by the columns col1..col2, left to right. With UseColSort each
        ' column's own Sort gives its direction (columns without one are skipped). The sort is stable.
        Public Sub Sort(ByVal flags As SortFlags, ByVal col1 As Integer, ByVal col2 As Integer)
            Dim keys As New List(Of KeyValuePair(Of Column, SortFlags))
            For c As Integer = Math.Min(col1, col2) To Math.Max(col1, col2)
                Dim f As SortFlags = flags
                If (flags And SortFlags.UseColSort) <> 0 Then f = mCols(c).Sort Or (flags And SortFlags.IgnoreCase)
                If (f And (SortFlags.Ascending Or SortFlags.Descending)) <> 0 Then
                    keys.Add(New KeyValuePair(Of Column, SortFlags)(mCols(c), f))
                End If
            Next
            If keys.Count = 0 Then Return
            SortRows(New RowKeyComparer(keys))
            If col1 = col2 Then
                mintSortCol = col1
                mSortOrder = keys(0).Value And (SortFlags.Ascending Or SortFlags.Descending)
            End If
        End Sub

        ' Sorts the scrollable rows with a comparer that is handed Row objects.
        Public Sub Sort(ByVal comparer As IComparer)
            SortRows(comparer)
        End Sub

        Private Sub SortRows(ByVal comparer As IComparer)
            Dim intFixed As Integer = mRows.Fixed
            If mRows.Count - intFixed < 2 Then Return
            Dim body = mRows.List.GetRange(intFixed, mRows.Count - intFixed)
            Dim sorted = body.Select(Function(rw, i) New KeyValuePair(Of Integer, Global.C1.Win.C1FlexGrid.Row)(i, rw)).ToList()
            sorted.Sort(Function(a, b)
                            Dim n As Integer = comparer.Compare(a.Value, b.Value)
                            Return If(n <> 0, n, a.Key.CompareTo(b.Key))
                        End Function)
            For i As Integer = 0 To sorted.Count - 1
                mRows.List(intFixed + i) = sorted(i).Value
            Next
            LayoutChanged()
        End Sub

        ' Shows the sort mark on a column header without sorting.
        Public Sub ShowSortAt(ByVal order As SortFlags, ByVal col As Integer)
            mintSortCol = col
            mSortOrder = order And (SortFlags.Ascending Or SortFlags.Descending)
            RedrawLater()
        End Sub

        ' A header click: BeforeSort (which may cancel), sort, AfterSort. The direction alternates on
        ' repeated clicks of the same column.
        Friend Sub HeaderSort(ByVal col As Integer)
            Dim order As SortFlags = If(col = mintSortCol AndAlso mSortOrder = SortFlags.Ascending, SortFlags.Descending, SortFlags.Ascending)
            Dim ea As New SortColEventArgs(col, order)
            RaiseEvent BeforeSort(Me, ea)
            If ea.Cancel Then Return
            Sort(ea.Order, col)
            ShowSortAt(ea.Order, col)
            RaiseEvent AfterSort(Me, New SortColEventArgs(col, ea.Order))
        End Sub

        ' Compares rows by their cells in the key columns: blanks first, numbers as numbers, dates as
        ' dates, the rest as text.
        Private Class RowKeyComparer
            Implements IComparer
            Private ReadOnly mKeys As List(Of KeyValuePair(Of Column, SortFlags))

            Public Sub New(ByVal keys As List(Of KeyValuePair(Of Column, SortFlags)))
                mKeys = keys
            End Sub

            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
                Dim rx = DirectCast(x, Global.C1.Win.C1FlexGrid.Row)
                Dim ry = DirectCast(y, Global.C1.Win.C1FlexGrid.Row)
                For Each key In mKeys
                    Dim cx As CellData = rx.Cell(key.Key, False)
                    Dim cy As CellData = ry.Cell(key.Key, False)
                    Dim n As Integer = CompareValues(If(cx Is Nothing, Nothing, cx.Value), If(cy Is Nothing, Nothing, cy.Value),
                                                     (key.Value And SortFlags.IgnoreCase) <> 0)
                    If (key.Value And SortFlags.Descending) <> 0 Then n = -n
                    If n <> 0 Then Return n
                Next
                Return 0
            End Function
        End Class

        Friend Shared Function IsNumber(ByVal value As Object) As Boolean
            Select Case Type.GetTypeCode(If(value Is Nothing, Nothing, value.GetType()))
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return True
            End Select
            Return False
        End Function

        Private Shared Function CompareValues(ByVal a As Object, ByVal b As Object, ByVal ignoreCase As Boolean) As Integer
            If a Is Nothing OrElse b Is Nothing Then Return If(a Is Nothing, 0, 1) - If(b Is Nothing, 0, 1)
            If IsNumber(a) AndAlso IsNumber(b) Then Return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b))
            If TypeOf a Is DateTime AndAlso TypeOf b Is DateTime Then Return DirectCast(a, DateTime).CompareTo(DirectCast(b, DateTime))
            If TypeOf a Is Boolean AndAlso TypeOf b Is Boolean Then Return DirectCast(a, Boolean).CompareTo(DirectCast(b, Boolean))
            Return String.Compare(CStr(a), CStr(b), ignoreCase, CultureInfo.CurrentCulture)
        End Function

#End Region

#Region "ColumnInfo and StyleInfo"

        Private Sub ApplyColumnInfo(ByVal strInfo As String)
            If strInfo.Trim() = "" Then Return
            Dim strHead As String = strInfo
            Dim strColumns As String = ""
            Dim p As Integer = strInfo.IndexOf("Columns:", StringComparison.Ordinal)
            If p >= 0 Then
                strHead = strInfo.Substring(0, p)
                strColumns = strInfo.Substring(p + "Columns:".Length)
            End If
            Dim fields() As String = strHead.Split(","c)
            Dim n As Integer
            If Integer.TryParse(fields(0).Trim(), n) Then mCols.Count = n
            If fields.Length > 1 AndAlso Integer.TryParse(fields(1).Trim(), n) Then mCols.Fixed = Math.Min(n, mCols.Count)
            If fields.Length > 5 AndAlso Integer.TryParse(fields(5).Trim(), n) AndAlso n > 0 Then mCols.DefaultSize = n
            For Each strItem As String In strColumns.Split(ControlChars.Tab)
                Dim b As Integer = strItem.IndexOf("{"c)
                If b < 0 OrElse Not Integer.TryParse(strItem.Substring(0, b).Trim(), n) OrElse n < 0 OrElse n >= mCols.Count Then Continue For
                Dim cl As Column = mCols(n)
                For Each kv In ParseSettings(strItem.Substring(b + 1))
                    Select Case kv.Key
                        Case "Width" : If Integer.TryParse(kv.Value, n) Then cl.Width = n
                        Case "Caption" : cl.Caption = kv.Value
                        Case "Name" : cl.Name = kv.Value
                        Case "Visible" : cl.Visible = Not kv.Value.Equals("False", StringComparison.OrdinalIgnoreCase)
                        Case "AllowEditing" : cl.AllowEditing = Not kv.Value.Equals("False", StringComparison.OrdinalIgnoreCase)
                        Case "AllowSorting" : cl.AllowSorting = Not kv.Value.Equals("False", StringComparison.OrdinalIgnoreCase)
                        Case "Style"
                            For Each sv In ParseSettings(kv.Value)
                                ApplyColumnSetting(cl, sv.Key, sv.Value)
                            Next
                        Case Else : ApplyColumnSetting(cl, kv.Key, kv.Value)
                    End Select
                Next
            Next
        End Sub

        Private Shared Sub ApplyColumnSetting(ByVal cl As Column, ByVal strKey As String, ByVal strValue As String)
            Select Case strKey
                Case "DataType"
                    Dim t As Type = Type.GetType(strValue, False)
                    If t IsNot Nothing Then cl.DataType = t
                Case "TextAlign"
                    Dim align As TextAlignEnum
                    If [Enum].TryParse(strValue, align) Then cl.TextAlign = align
                Case "Format" : cl.Format = strValue
            End Select
        End Sub

        Private Sub ApplyStyleInfo(ByVal strInfo As String)
            For Each strItem As String In strInfo.Split(New Char() {ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                Dim b As Integer = strItem.IndexOf("{"c)
                If b <= 0 Then Continue For
                Dim style As CellStyle = mStyles.Add(strItem.Substring(0, b).Trim())
                For Each kv In ParseSettings(strItem.Substring(b + 1))
                    Try
                        Select Case kv.Key
                            Case "BackColor" : style.BackColor = ParseColor(kv.Value)
                            Case "ForeColor" : style.ForeColor = ParseColor(kv.Value)
                            Case "TextAlign" : style.TextAlign = DirectCast([Enum].Parse(GetType(TextAlignEnum), kv.Value), TextAlignEnum)
                            Case "Format" : style.Format = kv.Value
                            Case "DataType" : style.DataType = Type.GetType(kv.Value, False)
                        End Select
                    Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException OrElse ex.GetType() Is GetType(Exception)
                        ' A value this stand-in cannot read (ColorTranslator throws a plain Exception) leaves the setting as it was.
                    End Try
                Next
            Next
        End Sub

        ' "Name" or "r, g, b" or "#rrggbb".
        Private Shared Function ParseColor(ByVal strValue As String) As Color
            Dim parts() As String = strValue.Split(","c)
            If parts.Length >= 3 Then
                Dim rgb = parts.Select(Function(s) Integer.Parse(s.Trim())).ToArray()
                Return If(rgb.Length = 4, Color.FromArgb(rgb(0), rgb(1), rgb(2), rgb(3)), Color.FromArgb(rgb(0), rgb(1), rgb(2)))
            End If
            Return ColorTranslator.FromHtml(strValue.Trim())
        End Function

        ' Reads "Key:Value;Key:"quoted "" value";...}" up to the closing brace.
        Private Shared Function ParseSettings(ByVal s As String) As List(Of KeyValuePair(Of String, String))
            Dim result As New List(Of KeyValuePair(Of String, String))
            Dim i As Integer = 0
            While i < s.Length AndAlso s(i) <> "}"c
                Dim colon As Integer = s.IndexOf(":"c, i)
                If colon < 0 Then Exit While
                Dim strKey As String = s.Substring(i, colon - i).Trim()
                Dim sb As New StringBuilder
                i = colon + 1
                If i < s.Length AndAlso s(i) = """"c Then
                    i += 1
                    While i < s.Length
                        If s(i) = """"c Then
                            If i + 1 < s.Length AndAlso s(i + 1) = """"c Then
                                sb.Append(""""c)
                                i += 2
                                Continue While
                            End If
                            i += 1
                            Exit While
                        End If
                        sb.Append(s(i))
                        i += 1
                    End While
                End If
                While i < s.Length AndAlso s(i) <> ";"c AndAlso s(i) <> "}"c
                    sb.Append(s(i))
                    i += 1
                End While
                If i < s.Length AndAlso s(i) = ";"c Then i += 1
                result.Add(New KeyValuePair(Of String, String)(strKey, sb.ToString()))
            End While
            Return result
        End Function

#End Region

    End Class

End Namespace
