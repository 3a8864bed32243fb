' Stand-in for the C1FlexGrid grid control (not the vendor's code): layout, scrolling and drawing. The
' fixed rows and columns (and Cols.Frozen) stay in place; the rest scrolls by whole rows and columns.
' Cells are drawn with their resolved style, merged where AllowMerging says so, with check boxes for
' Boolean cells, images from a column's ImageMap, outline indents and the sort mark in the header.
Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGrid
        Private Const TreeIndent As Integer = 14

        Private mVScroll As VScrollBar
        Private mHScroll As HScrollBar
        Private mToolTip As ToolTip
        Private mintTopRow As Integer = 1
        Private mintLeftCol As Integer = 1
        Private mblnLayoutDirty As Boolean = True
        Private mblnTreeDirty As Boolean = True
        Private mTreeHidden() As Boolean
        Private mTreeLevel() As Integer
        Private mblnScrolling As Boolean

        ' A row or column on screen: its index, position and size in pixels.
        Private Structure Band
            Public Index As Integer
            Public Pos As Integer
            Public Size As Integer
        End Structure

        ' What a cell is drawn with, after the styles are laid over each other.
        Friend Structure StyleValues
            Public BackColor As Color
            Public ForeColor As Color
            Public Font As Font
            Public TextAlign As TextAlignEnum
            Public ImageAlign As ImageAlignEnum
            Public DataType As Type
            Public Format As String
            Public ComboList As String
            Public BorderStyle As BorderStyleEnum
            Public BorderColor As Color
            Public BorderDirection As BorderDirEnum
        End Structure

        Private Sub InitView()
            mVScroll = New VScrollBar With {.Visible = False}
            mHScroll = New HScrollBar With {.Visible = False}
            AddHandler mVScroll.ValueChanged, AddressOf VScroll_ValueChanged
            AddHandler mVScroll.Scroll, AddressOf VScroll_Scroll
            AddHandler mHScroll.ValueChanged, AddressOf HScroll_ValueChanged
            Controls.Add(mVScroll)
            Controls.Add(mHScroll)
        End Sub

        Friend Sub LayoutChanged()
            mblnLayoutDirty = True
            mblnTreeDirty = True
            RedrawLater()
        End Sub

        Friend Sub RedrawLater()
            If mblnRedraw AndAlso IsHandleCreated Then Invalidate()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            mblnLayoutDirty = True
            MyBase.OnResize(e)
        End Sub

        ' The first scrollable row on screen.
        Public Property TopRow As Integer
            Get
                Return mintTopRow
            End Get
            Set(ByVal value As Integer)
                mintTopRow = Math.Max(mRows.Fixed, Math.Min(value, mRows.Count - 1))
                LayoutChanged()
            End Set
        End Property

        Private ReadOnly Property ScrollColStart As Integer
            Get
                Return Math.Min(mCols.Count, mCols.Fixed + mCols.Frozen)
            End Get
        End Property

        Private ReadOnly Property DataWidth As Integer
            Get
                Return ClientSize.Width - If(mVScroll.Visible, mVScroll.Width, 0)
            End Get
        End Property

        Private ReadOnly Property DataHeight As Integer
            Get
                Return ClientSize.Height - If(mHScroll.Visible, mHScroll.Height, 0)
            End Get
        End Property

#Region "Sizes"

        Private Sub BuildTree()
            mblnTreeDirty = False
            Dim n As Integer = mRows.Count
            If Not mRows.List.Any(Function(rw) rw.IsNode) Then
                mTreeHidden = Nothing
                mTreeLevel = Nothing
                Return
            End If
            ReDim mTreeHidden(n - 1)
            ReDim mTreeLevel(n - 1)
            Dim intCollapsed As Integer = Integer.MaxValue
            Dim intLastLevel As Integer = -1
            For r As Integer = 0 To n - 1
                Dim rw = mRows.List(r)
                If rw.IsNode Then
                    Dim lvl As Integer = rw.Node.Level
                    If lvl <= intCollapsed Then intCollapsed = Integer.MaxValue
                    mTreeHidden(r) = intCollapsed <> Integer.MaxValue
                    If Not mTreeHidden(r) AndAlso rw.Node.Collapsed Then intCollapsed = lvl
                    mTreeLevel(r) = lvl
                    intLastLevel = lvl
                Else
                    mTreeHidden(r) = intCollapsed <> Integer.MaxValue
                    mTreeLevel(r) = intLastLevel + 1
                End If
            Next
        End Sub

        Private Function RowShown(ByVal r As Integer) As Boolean
            If Not mRows.List(r).Visible Then Return False
            If mblnTreeDirty Then BuildTree()
            Return mTreeHidden Is Nothing OrElse r >= mTreeHidden.Length OrElse Not mTreeHidden(r)
        End Function

        Private Function RowH(ByVal r As Integer) As Integer
            Return If(RowShown(r), Math.Max(0, mRows.List(r).HeightDisplay), 0)
        End Function

        Private Function ColW(ByVal c As Integer) As Integer
            Dim cl As Column = mCols.List(c)
            Return If(cl.Visible, Math.Max(0, cl.WidthDisplay), 0)
        End Function

        Private Function SumRowH(ByVal r1 As Integer, ByVal r2 As Integer) As Integer
            Dim n As Integer = 0
            For r As Integer = r1 To r2
                n += RowH(r)
            Next
            Return n
        End Function

        Private Function SumColW(ByVal c1 As Integer, ByVal c2 As Integer) As Integer
            Dim n As Integer = 0
            For c As Integer = c1 To c2
                n += ColW(c)
            Next
            Return n
        End Function

        ' The top of a row on screen (above the data area when scrolled away).
        Private Function RowTop(ByVal r As Integer) As Integer
            Dim intFixed As Integer = mRows.Fixed
            If r < intFixed Then Return SumRowH(0, r - 1)
            Dim y As Integer = SumRowH(0, intFixed - 1)
            If r >= mintTopRow Then Return y + SumRowH(mintTopRow, r - 1)
            Return y - SumRowH(r, mintTopRow - 1)
        End Function

        Private Function ColLeft(ByVal c As Integer) As Integer
            Dim intStart As Integer = ScrollColStart
            If c < intStart Then Return SumColW(0, c - 1)
            Dim x As Integer = SumColW(0, intStart - 1)
            If c >= mintLeftCol Then Return x + SumColW(mintLeftCol, c - 1)
            Return x - SumColW(c, mintLeftCol - 1)
        End Function

        ' The rows (or columns) on screen: the fixed ones, then the scrollable ones from the top row
        ' (left column) until the data area is full.
        Private Function BuildBands(ByVal rows As Boolean) As List(Of Band)
            Dim bands As New List(Of Band)
            ' Only the fixed rows stay in place. Rows.Frozen is never read, so rows that
            ' C1FlexGrid would freeze under the header scroll with the rest in this stub.
            Dim intStart As Integer = If(rows, mRows.Fixed, ScrollColStart)
            Dim intFirst As Integer = If(rows, mintTopRow, mintLeftCol)
            Dim intCount As Integer = If(rows, mRows.Count, mCols.Count)
            Dim intLimit As Integer = If(rows, DataHeight, DataWidth)
            Dim pos As Integer = 0
            For i As Integer = 0 To intStart - 1
                Dim size As Integer = If(rows, RowH(i), ColW(i))
                bands.Add(New Band With {.Index = i, .Pos = pos, .Size = size})
                pos += size
            Next
            For i As Integer = Math.Max(intFirst, intStart) To intCount - 1
                If pos >= intLimit Then Exit For
                Dim size As Integer = If(rows, RowH(i), ColW(i))
                bands.Add(New Band With {.Index = i, .Pos = pos, .Size = size})
                pos += size
            Next
            Return bands
        End Function

        Private Shared Function BandAt(ByVal bands As List(Of Band), ByVal pos As Integer) As Integer
            For Each b As Band In bands
                If b.Size > 0 AndAlso pos >= b.Pos AndAlso pos < b.Pos + b.Size Then Return b.Index
            Next
            Return -1
        End Function

        ' The cell under a point of the data area (-1 where there is none).
        Friend Sub HitTestCell(ByVal x As Integer, ByVal y As Integer, ByRef r As Integer, ByRef c As Integer)
            r = -1
            c = -1
            If x < 0 OrElse y < 0 OrElse x >= DataWidth OrElse y >= DataHeight Then Return
            r = BandAt(BuildBands(True), y)
            c = BandAt(BuildBands(False), x)
            If r < 0 OrElse c < 0 Then
                r = -1
                c = -1
            End If
        End Sub

        ' The on-screen rectangle of a cell, or of the merged block it belongs to.
        Friend Function CellRect(ByVal r As Integer, ByVal c As Integer) As Rectangle
            Dim rng As CellRange = GetMergedRange(r, c)
            Return New Rectangle(ColLeft(rng.LeftCol), RowTop(rng.TopRow), SumColW(rng.LeftCol, rng.RightCol), SumRowH(rng.TopRow, rng.BottomRow))
        End Function

#End Region

#Region "Scrolling"

        Private Sub UpdateScrollBars()
            mblnLayoutDirty = False
            mblnScrolling = True
            Dim intFixedR As Integer = mRows.Fixed
            Dim intStartC As Integer = ScrollColStart
            mintTopRow = Math.Max(intFixedR, Math.Min(mintTopRow, mRows.Count - 1))
            mintLeftCol = Math.Max(intStartC, Math.Min(mintLeftCol, mCols.Count - 1))
            Dim fixedH As Integer = SumRowH(0, intFixedR - 1)
            Dim fixedW As Integer = SumColW(0, intStartC - 1)
            Dim allH As Integer = fixedH + SumRowH(intFixedR, mRows.Count - 1)
            Dim allW As Integer = fixedW + SumColW(intStartC, mCols.Count - 1)
            Dim blnV As Boolean = (mScrollBars And System.Windows.Forms.ScrollBars.Vertical) <> 0 AndAlso allH > ClientSize.Height
            Dim blnH As Boolean = (mScrollBars And System.Windows.Forms.ScrollBars.Horizontal) <> 0 AndAlso
                allW > ClientSize.Width - If(blnV, mVScroll.Width, 0)
            If blnH AndAlso Not blnV Then
                blnV = (mScrollBars And System.Windows.Forms.ScrollBars.Vertical) <> 0 AndAlso allH > ClientSize.Height - mHScroll.Height
            End If
            Dim pageH As Integer = ClientSize.Height - If(blnH, mHScroll.Height, 0)
            Dim pageW As Integer = ClientSize.Width - If(blnV, mVScroll.Width, 0)
            If blnV Then
                Dim lastTop As Integer = LastFirst(True, pageH - fixedH)
                Dim intPage As Integer = Math.Max(1, (pageH - fixedH) \ Math.Max(1, mRows.DefaultSize))
                mintTopRow = Math.Min(mintTopRow, lastTop)
                mVScroll.Minimum = intFixedR
                mVScroll.LargeChange = intPage
                mVScroll.Maximum = lastTop + intPage - 1
                mVScroll.Value = mintTopRow
                mVScroll.SetBounds(ClientSize.Width - mVScroll.Width, 0, mVScroll.Width, pageH)
            Else
                mintTopRow = intFixedR
            End If
            If blnH Then
                Dim lastLeft As Integer = LastFirst(False, pageW - fixedW)
                mintLeftCol = Math.Min(mintLeftCol, lastLeft)
                mHScroll.Minimum = intStartC
                mHScroll.LargeChange = 1
                mHScroll.Maximum = lastLeft
                mHScroll.Value = mintLeftCol
                mHScroll.SetBounds(0, ClientSize.Height - mHScroll.Height, pageW, mHScroll.Height)
            Else
                mintLeftCol = intStartC
            End If
            mVScroll.Visible = blnV
            mHScroll.Visible = blnH
            mblnScrolling = False
        End Sub

        ' The last first-row (first-column) that still fills the page.
        Private Function LastFirst(ByVal rows As Boolean, ByVal page As Integer) As Integer
            Dim intStart As Integer = If(rows, mRows.Fixed, ScrollColStart)
            Dim i As Integer = If(rows, mRows.Count, mCols.Count) - 1
            Dim acc As Integer = 0
            While i >= intStart
                acc += If(rows, RowH(i), ColW(i))
                If acc > page Then Return Math.Min(i + 1, If(rows, mRows.Count, mCols.Count) - 1)
                i -= 1
            End While
            Return intStart
        End Function

        ' Scrolls so that the cell is on screen.
        Friend Sub EnsureVisible(ByVal r As Integer, ByVal c As Integer)
            If mblnLayoutDirty AndAlso IsHandleCreated Then UpdateScrollBars()
            Dim blnMoved As Boolean = False
            If r >= mRows.Fixed AndAlso r < mRows.Count AndAlso mVScroll.Visible Then
                If r < mintTopRow Then
                    mintTopRow = r
                    blnMoved = True
                Else
                    While mintTopRow < r AndAlso RowTop(r) + RowH(r) > DataHeight
                        mintTopRow += 1
                        blnMoved = True
                    End While
                End If
            End If
            If c >= ScrollColStart AndAlso c < mCols.Count AndAlso mHScroll.Visible Then
                If c < mintLeftCol Then
                    mintLeftCol = c
                    blnMoved = True
                Else
                    While mintLeftCol < c AndAlso ColLeft(c) + ColW(c) > DataWidth
                        mintLeftCol += 1
                        blnMoved = True
                    End While
                End If
            End If
            If blnMoved Then LayoutChanged()
        End Sub

        Private Sub VScroll_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mblnScrolling Then Return
            If mEditor IsNot Nothing AndAlso Not FinishEdit(True) Then FinishEdit(False)
            mintTopRow = mVScroll.Value
            Invalidate()
        End Sub

        Private Sub HScroll_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mblnScrolling Then Return
            If mEditor IsNot Nothing AndAlso Not FinishEdit(True) Then FinishEdit(False)
            mintLeftCol = mHScroll.Value
            Invalidate()
        End Sub

        ' With ScrollFlags.ShowScrollTips, dragging the scroll box shows the tip ShowScrollTip gives.
        Private Sub VScroll_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
            If (ScrollOptions And ScrollFlags.ShowScrollTips) = 0 Then Return
            If e.Type = ScrollEventType.EndScroll Then
                If mToolTip IsNot Nothing Then mToolTip.Hide(Me)
                Return
            End If
            Dim ea As New ToolTipEventArgs(e.NewValue, mintCol, "")
            RaiseEvent ShowScrollTip(Me, ea)
            If String.IsNullOrEmpty(ea.ToolTipText) Then Return
            If mToolTip Is Nothing Then mToolTip = New ToolTip
            mToolTip.Show(ea.ToolTipText, Me, mVScroll.Left - 80, PointToClient(MousePosition).Y)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            If mVScroll.Visible Then
                mintTopRow = Math.Max(mVScroll.Minimum, Math.Min(mintTopRow - Math.Sign(e.Delta) * 3, mVScroll.Maximum - mVScroll.LargeChange + 1))
                LayoutChanged()
            End If
            MyBase.OnMouseWheel(e)
        End Sub

#End Region

#Region "Styles and text"

        Friend Function ResolveStyle(ByVal r As Integer, ByVal c As Integer) As StyleValues
            Dim blnFixed As Boolean = r < mRows.Fixed OrElse c < mCols.Fixed
            Dim sv As New StyleValues With {
                .BackColor = If(blnFixed, SystemColors.Control, SystemColors.Window),
                .ForeColor = If(blnFixed, SystemColors.ControlText, SystemColors.WindowText),
                .Font = Font, .TextAlign = TextAlignEnum.GeneralCenter, .ImageAlign = ImageAlignEnum.LeftCenter,
                .BorderStyle = BorderStyleEnum.Flat, .BorderColor = If(blnFixed, SystemColors.ControlDark, Color.FromArgb(212, 212, 212)),
                .BorderDirection = BorderDirEnum.Both}
            Lay(sv, mStyles.Normal)
            If blnFixed Then Lay(sv, mStyles.Fixed)
            If r >= mRows.Fixed Then Lay(sv, mCols.List(c))
            Lay(sv, mRows.List(r))
            Dim cd As CellData = mRows.List(r).Cell(mCols.List(c), False)
            If cd IsNot Nothing Then Lay(sv, cd.Style)
            Return sv
        End Function

        Private Shared Sub Lay(ByRef sv As StyleValues, ByVal rc As RowCol)
            Lay(sv, rc.Style)
            If rc.TextAlignSet.HasValue Then sv.TextAlign = rc.TextAlignSet.Value
            If rc.ImageAlignSet.HasValue Then sv.ImageAlign = rc.ImageAlignSet.Value
            If rc.DataType IsNot Nothing Then sv.DataType = rc.DataType
            If Not String.IsNullOrEmpty(rc.Format) Then sv.Format = rc.Format
            If Not String.IsNullOrEmpty(rc.ComboList) Then sv.ComboList = rc.ComboList
        End Sub

        Private Shared Sub Lay(ByRef sv As StyleValues, ByVal st As CellStyle)
            If st Is Nothing Then Return
            If Not st.BackColor.IsEmpty Then sv.BackColor = st.BackColor
            If Not st.ForeColor.IsEmpty Then sv.ForeColor = st.ForeColor
            If st.Font IsNot Nothing Then sv.Font = st.Font
            If st.TextAlignSet.HasValue Then sv.TextAlign = st.TextAlignSet.Value
            If st.ImageAlignSet.HasValue Then sv.ImageAlign = st.ImageAlignSet.Value
            If st.DataType IsNot Nothing Then sv.DataType = st.DataType
            If Not String.IsNullOrEmpty(st.Format) Then sv.Format = st.Format
            If Not String.IsNullOrEmpty(st.ComboList) Then sv.ComboList = st.ComboList
            If st.Border.StyleSet.HasValue Then sv.BorderStyle = st.Border.StyleSet.Value
            If Not st.Border.ColorSet.IsEmpty Then sv.BorderColor = st.Border.ColorSet
            If st.Border.DirectionSet.HasValue Then sv.BorderDirection = st.Border.DirectionSet.Value
        End Sub

        ' The text a cell shows: its data with the Format applied to numbers and dates.
        Friend Function DisplayText(ByVal r As Integer, ByVal c As Integer, ByVal format As String) As String
            Dim value As Object = GetData(r, c)
            If value Is Nothing Then Return ""
            If Not String.IsNullOrEmpty(format) AndAlso (IsNumber(value) OrElse TypeOf value Is DateTime) Then
                Return Strings.Format(value, format)
            End If
            Return CStr(value)
        End Function

        ' A cell drawn as a check box: a Boolean cell below the fixed rows, or one given a check.
        Private Function IsCheckCell(ByVal r As Integer, ByVal c As Integer) As Boolean
            If r >= mRows.Fixed AndAlso CellDataType(r, c) Is GetType(Boolean) Then Return True
            Dim cd As CellData = mRows.List(r).Cell(mCols.List(c), False)
            Return cd IsNot Nothing AndAlso cd.Check <> CheckEnum.None
        End Function

#End Region

#Region "Merging"

        ' The block of cells drawn together with (r, c): a MergedRanges block (Custom), or the run of
        ' neighbours showing the same text in a row or column that allows merging (Free and the like;
        ' FixedOnly merges the fixed cells only). A single cell otherwise.
        Friend Function GetMergedRange(ByVal r As Integer, ByVal c As Integer) As CellRange
            Dim oneCell As New CellRange(Me, r, c, r, c)
            Select Case mAllowMerging
                ' Spill and Nodes give single cells here, so text never runs into the cells beside
                ' it. In C1FlexGrid, Spill lets long text run into empty neighbouring cells, and
                ' Nodes does the same for node rows.
                Case AllowMergingEnum.None, AllowMergingEnum.Spill, AllowMergingEnum.Nodes
                    Return oneCell
                Case AllowMergingEnum.Custom
                    For Each m As CellRange In mMerged.List
                        If m.Contains(r, c) AndAlso m.BottomRow < mRows.Count AndAlso m.RightCol < mCols.Count Then
                            Return New CellRange(Me, m.TopRow, m.LeftCol, m.BottomRow, m.RightCol)
                        End If
                    Next
                    Return oneCell
                Case AllowMergingEnum.FixedOnly
                    If r >= mRows.Fixed AndAlso c >= mCols.Fixed Then Return oneCell
            End Select
            Dim strText As String = DisplayText(r, c, Nothing)
            If strText = "" Then Return oneCell
            Dim rng As CellRange = oneCell
            If mRows.List(r).AllowMerging Then
                Dim lo As Integer = If(c < mCols.Fixed, 0, mCols.Fixed)
                Dim hi As Integer = If(c < mCols.Fixed, mCols.Fixed, mCols.Count) - 1
                While rng.c1 > lo AndAlso DisplayText(r, rng.c1 - 1, Nothing) = strText
                    rng.c1 -= 1
                End While
                While rng.c2 < hi AndAlso DisplayText(r, rng.c2 + 1, Nothing) = strText
                    rng.c2 += 1
                End While
            ElseIf mCols.List(c).AllowMerging Then
                Dim lo As Integer = If(r < mRows.Fixed, 0, mRows.Fixed)
                Dim hi As Integer = If(r < mRows.Fixed, mRows.Fixed, mRows.Count) - 1
                While rng.r1 > lo AndAlso DisplayText(rng.r1 - 1, c, Nothing) = strText
                    rng.r1 -= 1
                End While
                While rng.r2 < hi AndAlso DisplayText(rng.r2 + 1, c, Nothing) = strText
                    rng.r2 += 1
                End While
            End If
            Return rng
        End Function

#End Region

#Region "Drawing"

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If Not mblnRedraw Then Return
            If mblnLayoutDirty Then UpdateScrollBars()
            Dim g As Graphics = e.Graphics
            g.Clear(SystemColors.AppWorkspace)
            Dim rows As List(Of Band) = BuildBands(True)
            Dim cols As List(Of Band) = BuildBands(False)
            Dim fixedH As Integer = SumRowH(0, mRows.Fixed - 1)
            Dim fixedW As Integer = SumColW(0, ScrollColStart - 1)
            Dim drawn As New HashSet(Of String)
            For Each rb As Band In rows
                If rb.Size = 0 Then Continue For
                Dim blnFixedRow As Boolean = rb.Index < mRows.Fixed
                For Each cb As Band In cols
                    If cb.Size = 0 Then Continue For
                    Dim blnFixedCol As Boolean = cb.Index < ScrollColStart
                    Dim rng As CellRange = GetMergedRange(rb.Index, cb.Index)
                    Dim rc As Rectangle
                    If rng.IsSingleCell Then
                        rc = New Rectangle(cb.Pos, rb.Pos, cb.Size, rb.Size)
                    Else
                        If Not drawn.Add(rng.ToString() & blnFixedRow.ToString() & blnFixedCol.ToString()) Then Continue For
                        rc = New Rectangle(ColLeft(rng.LeftCol), RowTop(rng.TopRow), SumColW(rng.LeftCol, rng.RightCol), SumRowH(rng.TopRow, rng.BottomRow))
                    End If
                    ' A cell is kept inside its own part of the grid (fixed or scrolling).
                    Dim clipY As Integer = If(blnFixedRow, 0, fixedH)
                    Dim clipX As Integer = If(blnFixedCol, 0, fixedW)
                    Dim clip As New Rectangle(clipX, clipY, If(blnFixedCol, fixedW, DataWidth) - clipX, If(blnFixedRow, fixedH, DataHeight) - clipY)
                    g.SetClip(clip)
                    DrawCell(g, rng.TopRow, rng.LeftCol, rc)
                    g.ResetClip()
                Next
            Next
            If mintResizeCol >= 0 Then g.DrawLine(Pens.Black, mintResizeX, 0, mintResizeX, DataHeight)
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawCell(ByVal g As Graphics, ByVal r As Integer, ByVal c As Integer, ByVal rc As Rectangle)
            Dim sv As StyleValues = ResolveStyle(r, c)
            Dim blnFixed As Boolean = r < mRows.Fixed OrElse c < mCols.Fixed
            Dim blnCursor As Boolean = (r = mintRow AndAlso c = mintCol)
            Dim blnHighlight As Boolean = Not blnFixed AndAlso mHighLight <> HighLightEnum.Never AndAlso
                (mHighLight = HighLightEnum.Always OrElse ContainsFocus) AndAlso IsSelected(r, c)
            Dim back As Color = sv.BackColor
            Dim fore As Color = sv.ForeColor
            If blnHighlight AndAlso (Not blnCursor OrElse RowSelectMode OrElse mFocusRect = FocusRectEnum.None) Then
                back = If(mStyles.Highlight.BackColor.IsEmpty, SystemColors.Highlight, mStyles.Highlight.BackColor)
                fore = If(mStyles.Highlight.ForeColor.IsEmpty, SystemColors.HighlightText, mStyles.Highlight.ForeColor)
            End If
            If blnCursor AndAlso Not blnFixed AndAlso Not mStyles.Focus.BackColor.IsEmpty Then
                back = mStyles.Focus.BackColor
                If Not mStyles.Focus.ForeColor.IsEmpty Then fore = mStyles.Focus.ForeColor
            End If
            Using br As New SolidBrush(back)
                g.FillRectangle(br, rc)
            End Using
            Dim content As New Rectangle(rc.X + 2, rc.Y, Math.Max(0, rc.Width - 4), rc.Height)
            Dim value As Object = GetData(r, c)

            ' Outline: indent by level, with a box showing +/- on node rows.
            If c = mTree.Column AndAlso r >= mRows.Fixed Then
                If mblnTreeDirty Then BuildTree()
                If mTreeLevel IsNot Nothing Then
                    Dim indent As Integer = mTreeLevel(r) * TreeIndent
                    If mRows.List(r).IsNode Then
                        Dim box As New Rectangle(content.X + indent + 2, rc.Y + (rc.Height - 9) \ 2, 9, 9)
                        g.FillRectangle(Brushes.White, box)
                        g.DrawRectangle(Pens.Gray, box)
                        g.DrawLine(Pens.Black, box.X + 2, box.Y + 4, box.X + 6, box.Y + 4)
                        If mRows.List(r).Node.Collapsed Then g.DrawLine(Pens.Black, box.X + 4, box.Y + 2, box.X + 4, box.Y + 6)
                    End If
                    content.X += indent + TreeIndent
                    content.Width = Math.Max(0, content.Width - indent - TreeIndent)
                End If
            End If

            Dim strText As String = DisplayText(r, c, sv.Format)
            If IsCheckCell(r, c) Then
                Dim blnBool As Boolean = Not blnFixed AndAlso CellDataType(r, c) Is GetType(Boolean)
                Dim blnChecked As Boolean = GetCellCheck(r, c) = CheckEnum.Checked
                Dim x As Integer = If(blnBool, rc.X + (rc.Width - 13) \ 2, content.X)
                ControlPaint.DrawCheckBox(g, x, rc.Y + (rc.Height - 13) \ 2, 13, 13, If(blnChecked, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                If blnBool Then strText = "" Else content = New Rectangle(content.X + 16, content.Y, Math.Max(0, content.Width - 16), content.Height)
            End If

            ' Image from the column's ImageMap, keyed by the cell's data.
            Dim map As IDictionary = mCols.List(c).ImageMap
            If Not blnFixed AndAlso map IsNot Nothing AndAlso value IsNot Nothing AndAlso map.Contains(value) AndAlso TypeOf map(value) Is Image Then
                Dim img As Image = DirectCast(map(value), Image)
                Dim h As Integer = Math.Min(img.Height, rc.Height)
                Dim w As Integer = If(img.Height = 0, 0, img.Width * h \ img.Height)
                Dim x As Integer = If(sv.ImageAlign = ImageAlignEnum.CenterCenter, rc.X + (rc.Width - w) \ 2, content.X)
                g.DrawImage(img, x, rc.Y + (rc.Height - h) \ 2, w, h)
                If Not mCols.List(c).ImageAndText Then
                    strText = ""
                Else
                    content = New Rectangle(x + w + 2, content.Y, Math.Max(0, content.Right - x - w - 2), content.Height)
                End If
            End If

            If strText <> "" Then
                Using sf As New StringFormat
                    Select Case sv.TextAlign
                        Case TextAlignEnum.CenterCenter : sf.Alignment = StringAlignment.Center
                        Case TextAlignEnum.RightCenter : sf.Alignment = StringAlignment.Far
                        Case TextAlignEnum.GeneralCenter : sf.Alignment = If(IsNumber(value), StringAlignment.Far, StringAlignment.Near)
                        Case Else : sf.Alignment = StringAlignment.Near
                    End Select
                    sf.LineAlignment = StringAlignment.Center
                    If strText.IndexOf(ControlChars.Lf) < 0 Then sf.FormatFlags = StringFormatFlags.NoWrap
                    sf.Trimming = StringTrimming.Character
                    Using br As New SolidBrush(fore)
                        g.DrawString(strText, sv.Font, br, content, sf)
                    End Using
                End Using
            End If

            ' The sort mark in the last fixed row.
            If ShowSortPosition <> ShowSortPositionEnum.None AndAlso c = mintSortCol AndAlso r = mRows.Fixed - 1 AndAlso mSortOrder <> SortFlags.None Then
                Dim x As Integer = rc.Right - 10
                Dim y As Integer = rc.Y + rc.Height \ 2
                Dim pts() As Point = If(mSortOrder = SortFlags.Descending,
                    New Point() {New Point(x - 3, y - 2), New Point(x + 4, y - 2), New Point(x, y + 2)},
                    New Point() {New Point(x - 3, y + 2), New Point(x + 4, y + 2), New Point(x, y - 2)})
                g.FillPolygon(SystemBrushes.ControlDarkDark, pts)
            End If

            If sv.BorderStyle <> BorderStyleEnum.None Then
                Using pen As New Pen(sv.BorderColor)
                    If sv.BorderDirection <> BorderDirEnum.Vertical Then g.DrawLine(pen, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                    If sv.BorderDirection <> BorderDirEnum.Horizontal Then g.DrawLine(pen, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                End Using
            End If

            If blnCursor AndAlso Not blnFixed AndAlso mFocusRect <> FocusRectEnum.None AndAlso ContainsFocus AndAlso mEditor Is Nothing Then
                Dim fr As New Rectangle(rc.X + 1, rc.Y + 1, rc.Width - 3, rc.Height - 3)
                If mFocusRect = FocusRectEnum.Heavy Then
                    Using pen As New Pen(SystemColors.WindowText, 2)
                        g.DrawRectangle(pen, fr)
                    End Using
                Else
                    ControlPaint.DrawFocusRectangle(g, fr)
                End If
            End If
        End Sub

#End Region

    End Class

End Namespace
