' Stand-in for Excel's Range, Font and Borders objects (not the vendor's code), with the members the
' parts call late-bound: cells by Cells(row, col) / Range("A1:B2"), Value, the format settings the
' code sets (kept per cell, used when printing), merging, row heights, column widths, and Insert /
' Delete, which shift cells down/up for a range at least as wide as it is tall and right/left
' otherwise, as Excel does when no Shift is given.
Namespace ExcelStandIn

    Friend Class XlCell
        Public Value As Object
        Public Fmt As Dictionary(Of String, Object)

        Friend Function Clone() As XlCell
            Dim copy As New XlCell()
            copy.Value = Value
            If Fmt IsNot Nothing Then copy.Fmt = New Dictionary(Of String, Object)(Fmt)
            Return copy
        End Function
    End Class

    Public Class XlRange
        Friend Const MaxRow As Integer = 1048576
        Friend Const MaxCol As Integer = 16384
        Friend ReadOnly Sheet As XlWorksheet
        Friend ReadOnly R1, C1, R2, C2 As Integer

        Friend Sub New(ByVal owner As XlWorksheet, ByVal intR1 As Integer, ByVal intC1 As Integer, ByVal intR2 As Integer, ByVal intC2 As Integer)
            Sheet = owner
            R1 = Math.Min(intR1, intR2) : R2 = Math.Max(intR1, intR2)
            C1 = Math.Min(intC1, intC2) : C2 = Math.Max(intC1, intC2)
        End Sub

        ' "B5" or "A1:M20" ("$" signs ignored).
        Friend Shared Function Parse(ByVal owner As XlWorksheet, ByVal strAddress As String) As XlRange
            Dim strParts() As String = strAddress.Replace("$", "").Split(":"c)
            Dim p1 As Point = ParseCell(strParts(0))
            Dim p2 As Point = If(strParts.Length > 1, ParseCell(strParts(1)), p1)
            Return New XlRange(owner, p1.Y, p1.X, p2.Y, p2.X)
        End Function

        ' "AB12" -> X = 28 (column), Y = 12 (row).
        Friend Shared Function ParseCell(ByVal strCell As String) As Point
            Dim intCol As Integer = 0
            Dim i As Integer = 0
            strCell = strCell.Trim().ToUpperInvariant()
            Do While i < strCell.Length AndAlso strCell(i) >= "A"c AndAlso strCell(i) <= "Z"c
                intCol = intCol * 26 + (AscW(strCell(i)) - 64)
                i += 1
            Loop
            If intCol = 0 OrElse i = strCell.Length Then Throw New ArgumentException("Bad cell address: " & strCell)
            Return New Point(intCol, Integer.Parse(strCell.Substring(i), Globalization.CultureInfo.InvariantCulture))
        End Function

        Friend Shared Function ColName(ByVal intCol As Integer) As String
            Dim str As String = ""
            Do While intCol > 0
                str = ChrW(65 + (intCol - 1) Mod 26) & str
                intCol = (intCol - 1) \ 26
            Loop
            Return str
        End Function

        ' Cells(row, col) relative to the range's first cell; Cells(index) counts along the rows.
        ' Setting it sets that cell's value.
        Default Public Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                Return CellRange(RowIndex, ColumnIndex)
            End Get
            Set(ByVal value As Object)
                CellRange(RowIndex, ColumnIndex).Value = value
            End Set
        End Property

        Private Function CellRange(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As XlRange
            Dim r As Integer, c As Integer
            If ColumnIndex Is Nothing Then
                Dim intWidth As Integer = C2 - C1 + 1
                r = R1 + (CInt(RowIndex) - 1) \ intWidth
                c = C1 + (CInt(RowIndex) - 1) Mod intWidth
            Else
                r = R1 + CInt(RowIndex) - 1
                c = C1 + CInt(ColumnIndex) - 1
            End If
            Return New XlRange(Sheet, r, c, r, c)
        End Function

        ' The first cell's value (Nothing when empty). Setting it sets every cell; "" or DBNull empties them.
        ' Numbers are kept as Double, as the workbook file keeps them.
        Public Property Value As Object
            Get
                ' Only the first cell's value is read, even for a multi-cell range. Excel returns
                ' a two-dimensional array there.
                Dim cell As XlCell = Sheet.GetCell(R1, C1, False)
                Return If(cell Is Nothing, Nothing, cell.Value)
            End Get
            Set(ByVal v As Object)
                If TypeOf v Is DBNull OrElse (TypeOf v Is String AndAlso CStr(v) = "") Then v = Nothing
                ' A string is kept as text even when it reads as a number. Excel converts such a
                ' string as if it were typed in, unless the cell is formatted as text.
                If v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso Not TypeOf v Is Boolean AndAlso Not TypeOf v Is Date AndAlso IsNumeric(v) Then v = CDbl(v)
                For Each cell As XlCell In EachCell(True)
                    cell.Value = v
                Next
            End Set
        End Property

        Public ReadOnly Property EntireRow As XlRange
            Get
                Return New XlRange(Sheet, R1, 1, R2, MaxCol)
            End Get
        End Property

        Public ReadOnly Property Font As XlFont
            Get
                Return New XlFont(Me)
            End Get
        End Property

        Public ReadOnly Property Borders As XlBorder
            Get
                Return New XlBorder(Me, 0)
            End Get
        End Property

        Public Property HorizontalAlignment As Object
            Get
                Return GetFmt("HorizontalAlignment")
            End Get
            Set(ByVal v As Object)
                SetFmt("HorizontalAlignment", v)
            End Set
        End Property

        Public Property NumberFormatLocal As Object
            Get
                Return GetFmt("NumberFormatLocal")
            End Get
            Set(ByVal v As Object)
                SetFmt("NumberFormatLocal", v)
            End Set
        End Property

        Public Property ShrinkToFit As Object
            Get
                Return GetFmt("ShrinkToFit")
            End Get
            Set(ByVal v As Object)
                SetFmt("ShrinkToFit", v)
            End Set
        End Property

        Public Property Locked As Object
            Get
                Dim v As Object = GetFmt("Locked")
                Return If(v Is Nothing, True, v)
            End Get
            Set(ByVal v As Object)
                SetFmt("Locked", v)
            End Set
        End Property

        ' True when the whole range lies in one merged area. Setting True merges it (replacing
        ' merged areas it overlaps), False unmerges what it overlaps.
        Public Property MergeCells As Object
            Get
                ' A range that covers several whole merged areas, or that is only partly merged,
                ' gives False here. Excel gives True when every cell is merged and Null when only
                ' some are.
                For Each rc As Rectangle In Sheet.Merges
                    If rc.Contains(Bounds) Then Return True
                Next
                Return False
            End Get
            Set(ByVal v As Object)
                Dim rcMe As Rectangle = Bounds
                Sheet.Merges.RemoveAll(Function(rc) rc.IntersectsWith(rcMe))
                ' The values of all cells in the area are kept. Excel's merge keeps only the
                ' upper-left value.
                If CBool(v) AndAlso (R1 <> R2 OrElse C1 <> C2) Then Sheet.Merges.Add(rcMe)
            End Set
        End Property

        Friend ReadOnly Property Bounds As Rectangle
            Get
                Return New Rectangle(C1, R1, C2 - C1 + 1, R2 - R1 + 1)
            End Get
        End Property

        ' In points, of the first row; setting sets every row of the range.
        Public Property RowHeight As Object
            Get
                Return Sheet.RowHeight(R1)
            End Get
            Set(ByVal v As Object)
                ' At most 65536 rows are set, so a whole-column range stops short of the sheet's
                ' end. Excel sets every row.
                For r As Integer = R1 To Math.Min(R2, R1 + 65535)
                    Sheet.RowHeights(r) = CDbl(v)
                Next
            End Set
        End Property

        ' In characters of the standard font, of the first column.
        Public Property ColumnWidth As Object
            Get
                Return (Sheet.ColWidth(C1) / 0.75 - 5) / 7
            End Get
            Set(ByVal v As Object)
                For c As Integer = C1 To C2
                    Sheet.ColWidths(c) = CDbl(v)
                Next
            End Set
        End Property

        Public ReadOnly Property Left As Double
            Get
                Return Sheet.ColLeft(C1)
            End Get
        End Property

        Public ReadOnly Property Top As Double
            Get
                Return Sheet.RowTop(R1)
            End Get
        End Property

        Public Sub [Select]()
            ' Only the sheet is activated and the selection is not changed, unlike Excel's Select.
            Sheet.Activate()
        End Sub

        Public Sub Delete()
            Shift(False)
        End Sub

        Public Sub Insert()
            Shift(True)
        End Sub

        ' Moves the cells beside the range along rows (bRows) or columns; merged areas and, for
        ' whole rows, row heights move with them. Deleted cells and merges are dropped.
        Private Sub Shift(ByVal bInsert As Boolean)
            Dim bRows As Boolean = (C2 - C1) >= (R2 - R1)
            Dim intFrom As Integer = If(bRows, R1, C1)
            Dim intTo As Integer = If(bRows, R2, C2)
            Dim n As Integer = intTo - intFrom + 1
            Dim MoveTo = Function(intAt As Integer) As Integer
                             If intAt < intFrom Then Return intAt
                             If bInsert Then Return intAt + n
                             Return If(intAt <= intTo, -1, intAt - n)
                         End Function
            Dim InSpan = Function(intLo As Integer, intHi As Integer) As Boolean
                             Return If(bRows, intLo >= C1 AndAlso intHi <= C2, intLo >= R1 AndAlso intHi <= R2)
                         End Function

            Dim newCells As New Dictionary(Of Point, XlCell)
            For Each kv As KeyValuePair(Of Point, XlCell) In Sheet.CellMap
                Dim p As Point = kv.Key
                If InSpan(If(bRows, p.X, p.Y), If(bRows, p.X, p.Y)) Then
                    Dim intAt As Integer = MoveTo(If(bRows, p.Y, p.X))
                    If intAt < 0 Then Continue For
                    p = If(bRows, New Point(p.X, intAt), New Point(intAt, p.Y))
                End If
                newCells(p) = kv.Value
            Next
            Sheet.CellMap = newCells

            Dim newMerges As New List(Of Rectangle)
            For Each rc As Rectangle In Sheet.Merges
                If InSpan(If(bRows, rc.Left, rc.Top), If(bRows, rc.Right - 1, rc.Bottom - 1)) Then
                    Dim intA As Integer = MoveTo(If(bRows, rc.Top, rc.Left))
                    Dim intB As Integer = MoveTo(If(bRows, rc.Bottom - 1, rc.Right - 1))
                    If intA < 0 OrElse intB < 0 Then Continue For
                    rc = If(bRows, New Rectangle(rc.X, intA, rc.Width, intB - intA + 1), New Rectangle(intA, rc.Y, intB - intA + 1, rc.Height))
                End If
                newMerges.Add(rc)
            Next
            Sheet.Merges = newMerges

            ' Column widths never move, even when whole columns are inserted or deleted, and
            ' inserted cells stay empty with no format. Excel shifts column widths with their
            ' columns and gives inserted cells the format of the cells above or to the left.
            If bRows AndAlso C1 = 1 AndAlso C2 = MaxCol Then
                Dim newHeights As New Dictionary(Of Integer, Double)
                For Each kv As KeyValuePair(Of Integer, Double) In Sheet.RowHeights
                    If MoveTo(kv.Key) > 0 Then newHeights(MoveTo(kv.Key)) = kv.Value
                Next
                Sheet.RowHeights = newHeights
            End If
        End Sub

        ' The cells of the range; for a very large range (a whole sheet) only the cells in use.
        Friend Function EachCell(ByVal bCreate As Boolean) As List(Of XlCell)
            Dim list As New List(Of XlCell)
            ' Beyond 100000 cells, only cells that already exist are set. A value or format given
            ' to a whole sheet or column therefore misses its empty cells, whereas Excel applies
            ' it to every cell.
            If CLng(R2 - R1 + 1) * (C2 - C1 + 1) > 100000 Then
                For Each kv As KeyValuePair(Of Point, XlCell) In Sheet.CellMap
                    If Bounds.Contains(kv.Key) Then list.Add(kv.Value)
                Next
            Else
                For r As Integer = R1 To R2
                    For c As Integer = C1 To C2
                        Dim cell As XlCell = Sheet.GetCell(r, c, bCreate)
                        If cell IsNot Nothing Then list.Add(cell)
                    Next
                Next
            End If
            Return list
        End Function

        Friend Function GetFmt(ByVal strKey As String) As Object
            Dim cell As XlCell = Sheet.GetCell(R1, C1, False)
            Dim v As Object = Nothing
            If cell IsNot Nothing AndAlso cell.Fmt IsNot Nothing Then cell.Fmt.TryGetValue(strKey, v)
            Return v
        End Function

        Friend Sub SetFmt(ByVal strKey As String, ByVal v As Object)
            For Each cell As XlCell In EachCell(True)
                If cell.Fmt Is Nothing Then cell.Fmt = New Dictionary(Of String, Object)
                cell.Fmt(strKey) = v
            Next
        End Sub
    End Class

    Public Class XlFont
        Private ReadOnly mRange As XlRange

        Friend Sub New(ByVal owner As XlRange)
            mRange = owner
        End Sub

        ''' <summary>
        ''' A setting never made gives Nothing, and the range is read only from its first cell.
        ''' Excel gives the cell's actual font value, or Null when the cells differ.
        ''' </summary>
        Public Property Size As Object
            Get
                Return mRange.GetFmt("Font.Size")
            End Get
            Set(ByVal v As Object)
                mRange.SetFmt("Font.Size", v)
            End Set
        End Property

        Public Property Bold As Object
            Get
                Return mRange.GetFmt("Font.Bold")
            End Get
            Set(ByVal v As Object)
                mRange.SetFmt("Font.Bold", v)
            End Set
        End Property

        Public Property Italic As Object
            Get
                Return mRange.GetFmt("Font.Italic")
            End Get
            Set(ByVal v As Object)
                mRange.SetFmt("Font.Italic", v)
            End Set
        End Property

        Public Property Underline As Object
            Get
                Return mRange.GetFmt("Font.Underline")
            End Get
            Set(ByVal v As Object)
                mRange.SetFmt("Font.Underline", v)
            End Set
        End Property

        ' A System.Drawing.Color or an RGB number.
        Public Property Color As Object
            Get
                Return mRange.GetFmt("Font.Color")
            End Get
            Set(ByVal v As Object)
                mRange.SetFmt("Font.Color", v)
            End Set
        End Property
    End Class

    ' Borders(1..4) = left, right, top, bottom edge of each cell; Borders without an index = all four.
    Public Class XlBorder
        Private ReadOnly mRange As XlRange
        Private ReadOnly mintIndex As Integer

        Friend Sub New(ByVal owner As XlRange, ByVal intIndex As Integer)
            mRange = owner
            mintIndex = intIndex
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As XlBorder
            Get
                Return New XlBorder(mRange, CInt(Index))
            End Get
        End Property

        Public Property LineStyle As Object
            Get
                Return GetEdge("LineStyle")
            End Get
            Set(ByVal v As Object)
                SetEdge("LineStyle", v)
            End Set
        End Property

        Public Property Weight As Object
            Get
                Return GetEdge("Weight")
            End Get
            Set(ByVal v As Object)
                SetEdge("Weight", v)
            End Set
        End Property

        Public Property ColorIndex As Object
            Get
                Return GetEdge("ColorIndex")
            End Get
            Set(ByVal v As Object)
                SetEdge("ColorIndex", v)
            End Set
        End Property

        Private Function GetEdge(ByVal strKey As String) As Object
            Return mRange.GetFmt("Border" & Math.Max(mintIndex, 1) & "." & strKey)
        End Function

        Private Sub SetEdge(ByVal strKey As String, ByVal v As Object)
            ' An index other than 1 to 4 sets nothing here, including Excel's edge constants 7 to
            ' 10. In Excel those set the outer edges of the range.
            For i As Integer = 1 To 4
                If mintIndex = 0 OrElse mintIndex = i Then mRange.SetFmt("Border" & i & "." & strKey, v)
            Next
        End Sub
    End Class
End Namespace
