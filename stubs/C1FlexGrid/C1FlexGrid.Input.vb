' Stand-in for the C1FlexGrid grid control (not the vendor's code): mouse, keys and cell editing.
' A click moves the cursor before the MouseDown/Click handlers run; a header click sorts (BeforeSort,
' AfterSort) before Click is raised; dragging a header edge resizes the column (BeforeResizeColumn,
' AfterResizeColumn). Typing, F2 or a double-click opens an editor over an editable cell (a TextBox, or a
' ComboBox when the cell has a list; a second click on a list cell opens it too), after BeforeEdit, which
' may cancel. StartEditing does the same where AllowEditing is False. Enter, another cell or leaving the
' editor commits: ValidateEdit (which may cancel and keep the editor and the cursor), then the data and
' AfterEdit; Escape drops the edit. Keys in the editor raise KeyDownEdit/KeyPressEdit (Handled stops
' them), changes ChangeEdit, a closing list ComboCloseUp (before the chosen item is stored). A click on
' an editable check box cell (or StartEditing there) toggles it between BeforeEdit and AfterEdit.
Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGrid
        Private mEditor As Control
        Private mTextBox As EditTextBox
        Private mComboBox As EditComboBox
        Private mintEditRow As Integer
        Private mintEditCol As Integer
        Private mstrEditOriginal As String
        Private mblnEditLoading As Boolean
        Private mblnComboCommitted As Boolean
        Private mblnValidating As Boolean
        Private mintMouseRow As Integer = -1
        Private mintMouseCol As Integer = -1
        Private mintDownRow As Integer = -1
        Private mintDownCol As Integer = -1
        Private mblnSelecting As Boolean
        Private mintResizeCol As Integer = -1
        Private mintResizeX As Integer
        Private mintResizeStartX As Integer
        Private mintResizeStartW As Integer
        Private mSavedCursor As Cursor

        ' The editor of the cell being edited, Nothing when no cell is.
        Public ReadOnly Property Editor As Control
            Get
                Return mEditor
            End Get
        End Property

        ' The row and column under the mouse (-1 outside the cells).
        Public ReadOnly Property MouseRow As Integer
            Get
                Return mintMouseRow
            End Get
        End Property

        Public ReadOnly Property MouseCol As Integer
            Get
                Return mintMouseCol
            End Get
        End Property

#Region "Mouse"

        Private Sub TrackMouse(ByVal x As Integer, ByVal y As Integer)
            Dim r, c As Integer
            HitTestCell(x, y, r, c)
            If r = mintMouseRow AndAlso c = mintMouseCol Then Return
            If mintMouseRow >= 0 Then RaiseEvent MouseLeaveCell(Me, New RowColEventArgs(mintMouseRow, mintMouseCol))
            mintMouseRow = r
            mintMouseCol = c
            If r >= 0 Then RaiseEvent MouseEnterCell(Me, New RowColEventArgs(r, c))
        End Sub

        ' The column whose right edge is under the point, in the fixed rows (-1: none).
        Private Function ColumnEdgeAt(ByVal x As Integer, ByVal y As Integer) As Integer
            ' Any AllowResizing setting other than None lets a header edge be dragged here, Rows
            ' included, and no row is ever sized by dragging; in C1FlexGrid the setting chooses
            ' what can be sized, and Rows sizes rows only.
            If AllowResizing = AllowResizingEnum.None OrElse y < 0 OrElse y >= SumRowH(0, mRows.Fixed - 1) Then Return -1
            Dim intEdge As Integer = -1
            For Each b As Band In BuildBands(False)
                If b.Size > 0 AndAlso Math.Abs(x - (b.Pos + b.Size)) <= 3 Then intEdge = b.Index
            Next
            Return intEdge
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            If Not ContainsFocus Then Focus()
            ' A click elsewhere commits the edit; while ValidateEdit refuses it, the click does nothing.
            If mEditor IsNot Nothing AndAlso Not FinishEdit(True) Then Return
            TrackMouse(e.X, e.Y)
            mintDownRow = -1
            mintDownCol = -1
            Dim r As Integer = mintMouseRow
            Dim c As Integer = mintMouseCol
            Dim intEdge As Integer = If(e.Button = MouseButtons.Left, ColumnEdgeAt(e.X, e.Y), -1)
            If intEdge >= 0 Then
                Dim ea As New RowColEventArgs(-1, intEdge)
                RaiseEvent BeforeResizeColumn(Me, ea)
                If Not ea.Cancel Then
                    mintResizeCol = intEdge
                    mintResizeStartX = e.X
                    mintResizeX = e.X
                    mintResizeStartW = ColW(intEdge)
                End If
            ElseIf r >= 0 AndAlso c >= 0 Then
                If r < mRows.Fixed Then
                    mintDownRow = r
                    mintDownCol = c
                Else
                    ' Outline nodes are opened and shut by the code (Node.Collapsed), not by a click here.
                    Dim blnWasCursor As Boolean = (r = mintRow AndAlso c = mintCol)
                    Dim cc As Integer = If(c < mCols.Fixed, Math.Max(mintCol, mCols.Fixed), c)
                    Dim blnMoved As Boolean
                    If (ModifierKeys And Keys.Shift) <> 0 AndAlso RangeSelectMode AndAlso mintRow >= 0 Then
                        blnMoved = SetSelection(mintRow, mintCol, r, cc)
                    Else
                        blnMoved = SetSelection(r, cc, r, cc)
                    End If
                    If blnMoved AndAlso e.Button = MouseButtons.Left AndAlso r = mintRow AndAlso c = mintCol Then
                        mblnSelecting = RangeSelectMode
                        If IsCheckCell(r, c) Then
                            ToggleCheck(r, c)
                        ElseIf blnWasCursor AndAlso EditList(r, c) <> "" Then
                            BeginEdit(r, c, Nothing, True)
                        End If
                    End If
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If mintResizeCol >= 0 Then
                mintResizeX = Math.Max(e.X, mintResizeStartX - mintResizeStartW)
                Invalidate()
            Else
                TrackMouse(e.X, e.Y)
                If mblnSelecting AndAlso e.Button = MouseButtons.Left AndAlso mintMouseRow >= mRows.Fixed AndAlso mintMouseCol >= mCols.Fixed Then
                    SetSelection(mintRow, mintCol, mintMouseRow, mintMouseCol)
                End If
                ' Over a header edge the cursor shows that the column can be sized.
                If e.Button = MouseButtons.None Then
                    If ColumnEdgeAt(e.X, e.Y) >= 0 Then
                        If mSavedCursor Is Nothing Then
                            mSavedCursor = Cursor
                            Cursor = Cursors.VSplit
                        End If
                    ElseIf mSavedCursor IsNot Nothing Then
                        Cursor = mSavedCursor
                        mSavedCursor = Nothing
                    End If
                End If
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            mblnSelecting = False
            If mintResizeCol >= 0 Then
                Dim c As Integer = mintResizeCol
                mintResizeCol = -1
                mCols.List(c).Width = Math.Max(0, mintResizeStartW + e.X - mintResizeStartX)
                RaiseEvent AfterResizeColumn(Me, New RowColEventArgs(-1, c))
            End If
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            If mintResizeCol < 0 AndAlso Not mblnSelecting Then TrackMouse(-1, -1)
            MyBase.OnMouseLeave(e)
        End Sub

        ' A click on a header cell sorts that column (when sorting is allowed) before Click is raised.
        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If mintDownRow >= 0 AndAlso mintDownRow = mintMouseRow AndAlso mintDownCol = mintMouseCol AndAlso
               AllowSorting <> AllowSortingEnum.None AndAlso mCols.List(mintDownCol).AllowSorting AndAlso mRows.Count > mRows.Fixed Then
                HeaderSort(mintDownCol)
            End If
            mintDownRow = -1
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If mEditor Is Nothing AndAlso mintMouseRow >= mRows.Fixed AndAlso mintMouseRow = mintRow AndAlso mintMouseCol = mintCol AndAlso
               Not IsCheckCell(mintRow, mintCol) Then
                BeginEdit(mintRow, mintCol, Nothing, True)
            End If
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            Invalidate()
            MyBase.OnGotFocus(e)
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            Invalidate()
            MyBase.OnLostFocus(e)
        End Sub

#End Region

#Region "Keys"

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Enter
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse mEditor IsNot Nothing Then Return
            Dim r As Integer = mintRow
            Dim c As Integer = mintCol
            Dim intPage As Integer = Math.Max(1, (DataHeight - SumRowH(0, mRows.Fixed - 1)) \ Math.Max(1, mRows.DefaultSize))
            Select Case e.KeyCode
                Case Keys.Up : r = NextShownRow(r, -1)
                Case Keys.Down : r = NextShownRow(r, 1)
                Case Keys.PageUp : r = NextShownRow(r, -intPage)
                Case Keys.PageDown : r = NextShownRow(r, intPage)
                Case Keys.Left : c = NextShownCol(c, -1)
                Case Keys.Right : c = NextShownCol(c, 1)
                Case Keys.Home : c = NextShownCol(mCols.Fixed - 1, 1)
                Case Keys.End : c = NextShownCol(mCols.Count, -1)
                Case Keys.F2
                    StartEditing()
                    Return
                Case Keys.Space
                    If r >= mRows.Fixed AndAlso c >= 0 AndAlso IsCheckCell(r, c) Then ToggleCheck(r, c)
                    Return
                Case Keys.C
                    If e.Control AndAlso AutoClipboard Then CopySelection()
                    Return
                Case Keys.V
                    If e.Control AndAlso AutoClipboard Then PasteText()
                    Return
                ' Enter is taken as an input key but ends up here and does nothing, so the cursor
                ' stays on its cell; C1FlexGrid, with its default KeyActionEnter of MoveDown,
                ' moves the cursor to the next row.
                Case Else
                    Return
            End Select
            e.Handled = True
            If r < mRows.Fixed OrElse c < mCols.Fixed Then Return
            If e.Shift AndAlso RangeSelectMode Then
                SetSelection(mintRow, mintCol, r, c)
                EnsureVisible(r, c)
            Else
                SetSelection(r, c, r, c)
            End If
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse mEditor IsNot Nothing OrElse Char.IsControl(e.KeyChar) Then Return
            If mintRow >= mRows.Fixed AndAlso mintCol >= mCols.Fixed AndAlso Not IsCheckCell(mintRow, mintCol) Then
                If BeginEdit(mintRow, mintCol, e.KeyChar.ToString(), False) Then e.Handled = True
            End If
        End Sub

        ' The next row up or down (by steps) that is on screen, staying below the fixed rows.
        Private Function NextShownRow(ByVal r As Integer, ByVal steps As Integer) As Integer
            Dim intDir As Integer = Math.Sign(steps)
            Dim result As Integer = r
            Dim i As Integer = r
            For n As Integer = 1 To Math.Abs(steps)
                Do
                    i += intDir
                Loop While i >= mRows.Fixed AndAlso i < mRows.Count AndAlso RowH(i) = 0
                If i < mRows.Fixed OrElse i >= mRows.Count Then Exit For
                result = i
            Next
            Return result
        End Function

        Private Function NextShownCol(ByVal c As Integer, ByVal steps As Integer) As Integer
            Dim i As Integer = c
            Do
                i += steps
            Loop While i >= mCols.Fixed AndAlso i < mCols.Count AndAlso ColW(i) = 0
            If i < mCols.Fixed OrElse i >= mCols.Count Then Return c
            Return i
        End Function

        Private Sub CopySelection()
            If mintRow < 0 OrElse mintCol < 0 Then Return
            Dim sb As New StringBuilder
            For r As Integer = Math.Min(mintRow, mintRowSel) To Math.Max(mintRow, mintRowSel)
                Dim cells As New List(Of String)
                For c As Integer = Math.Min(mintCol, mintColSel) To Math.Max(mintCol, mintColSel)
                    cells.Add(DisplayText(r, c, Nothing))
                Next
                sb.Append(String.Join(ControlChars.Tab, cells)).Append(vbCrLf)
            Next
            Clipboard.SetText(sb.ToString())
        End Sub

        ' Pastes tab-separated lines from the cursor on, each cell as an edit (BeforeEdit, AfterEdit).
        Private Sub PasteText()
            If mintRow < mRows.Fixed OrElse mintCol < mCols.Fixed OrElse Not Clipboard.ContainsText() Then Return
            Dim lines() As String = Clipboard.GetText().Replace(vbCrLf, vbLf).TrimEnd(ControlChars.Lf).Split(ControlChars.Lf)
            For i As Integer = 0 To lines.Length - 1
                Dim r As Integer = mintRow + i
                If r >= mRows.Count Then Exit For
                Dim cells() As String = lines(i).Split(ControlChars.Tab)
                For j As Integer = 0 To cells.Length - 1
                    Dim c As Integer = mintCol + j
                    If c >= mCols.Count Then Exit For
                    If Not CanEdit(r, c) Then Continue For
                    Dim ea As New RowColEventArgs(r, c)
                    RaiseEvent BeforeEdit(Me, ea)
                    If ea.Cancel Then Continue For
                    SetData(r, c, cells(j))
                    RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
                Next
            Next
        End Sub

#End Region

#Region "Editing"

        ' forced: the code asked for the edit (StartEditing), which the AllowEditing settings do not stop.
        Private Function CanEdit(ByVal r As Integer, ByVal c As Integer, Optional ByVal forced As Boolean = False) As Boolean
            If r < mRows.Fixed OrElse c < mCols.Fixed OrElse r >= mRows.Count OrElse c >= mCols.Count OrElse RowH(r) = 0 OrElse ColW(c) = 0 Then Return False
            Return forced OrElse (AllowEditing AndAlso mRows.List(r).AllowEditing AndAlso mCols.List(c).AllowEditing)
        End Function

        ' The drop-down list for a cell: the grid's ComboList if set, else the cell's, row's or column's.
        Private Function EditList(ByVal r As Integer, ByVal c As Integer) As String
            If Not String.IsNullOrEmpty(ComboList) Then Return ComboList
            Return If(ResolveStyle(r, c).ComboList, "")
        End Function

        ' Opens the editor on the cursor cell (a check box cell is toggled), also where AllowEditing is
        ' False; BeforeEdit can still cancel.
        Public Sub StartEditing()
            If mintRow < 0 OrElse mintCol < 0 Then Return
            If IsCheckCell(mintRow, mintCol) Then
                ToggleCheck(mintRow, mintCol, True)
            Else
                BeginEdit(mintRow, mintCol, Nothing, True, True)
            End If
        End Sub

        Private Sub ToggleCheck(ByVal r As Integer, ByVal c As Integer, Optional ByVal forced As Boolean = False)
            If Not CanEdit(r, c, forced) Then Return
            Dim ea As New RowColEventArgs(r, c)
            RaiseEvent BeforeEdit(Me, ea)
            If ea.Cancel Then Return
            SetCellCheck(r, c, If(GetCellCheck(r, c) = CheckEnum.Checked, CheckEnum.Unchecked, CheckEnum.Checked))
            RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
        End Sub

        ' firstKey: a typed character that starts the edit (replaces the text). dropDown: open the list.
        Private Function BeginEdit(ByVal r As Integer, ByVal c As Integer, ByVal firstKey As String, ByVal dropDown As Boolean,
                                   Optional ByVal forced As Boolean = False) As Boolean
            If mEditor IsNot Nothing OrElse Not CanEdit(r, c, forced) Then Return False
            Dim ea As New RowColEventArgs(r, c)
            RaiseEvent BeforeEdit(Me, ea)
            If ea.Cancel OrElse mEditor IsNot Nothing Then Return False
            EnsureVisible(r, c)
            If mblnLayoutDirty Then UpdateScrollBars()
            Dim rc As Rectangle = Rectangle.Intersect(CellRect(r, c), New Rectangle(0, 0, DataWidth, DataHeight))
            If rc.Width <= 0 OrElse rc.Height <= 0 Then Return False
            Dim sv As StyleValues = ResolveStyle(r, c)
            Dim strList As String = EditList(r, c)
            Dim value As Object = GetData(r, c)
            mstrEditOriginal = If(value Is Nothing, "", CStr(value))
            mintEditRow = r
            mintEditCol = c
            mblnEditLoading = True
            If strList <> "" Then
                If mComboBox Is Nothing Then
                    mComboBox = New EditComboBox With {.Visible = False}
                    AddHandler mComboBox.KeyDown, AddressOf Editor_KeyDown
                    AddHandler mComboBox.KeyPress, AddressOf Editor_KeyPress
                    AddHandler mComboBox.SelectedIndexChanged, AddressOf Editor_TextChanged
                    AddHandler mComboBox.SelectionChangeCommitted, AddressOf Combo_SelectionChangeCommitted
                    AddHandler mComboBox.DropDownClosed, AddressOf Combo_DropDownClosed
                    AddHandler mComboBox.Leave, AddressOf Editor_Leave
                    Controls.Add(mComboBox)
                End If
                ' A list starting with "|" also takes typed text.
                Dim blnFree As Boolean = strList.StartsWith("|")
                ' Only a leading "|" is read, so a ComboList of "..." becomes a list with that
                ' single item here, unlike C1FlexGrid, which shows an ellipsis button for it and
                ' raises CellButtonClick.
                mComboBox.DropDownStyle = If(blnFree, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
                mComboBox.Items.Clear()
                mComboBox.Items.AddRange(If(blnFree, strList.Substring(1), strList).Split("|"c))
                mComboBox.SelectedIndex = mComboBox.Items.IndexOf(mstrEditOriginal)
                If blnFree Then mComboBox.Text = If(firstKey, mstrEditOriginal)
                mblnComboCommitted = False
                mEditor = mComboBox
            Else
                If mTextBox Is Nothing Then
                    mTextBox = New EditTextBox With {.Visible = False, .BorderStyle = BorderStyle.None, .AutoSize = False}
                    AddHandler mTextBox.KeyDown, AddressOf Editor_KeyDown
                    AddHandler mTextBox.KeyPress, AddressOf Editor_KeyPress
                    AddHandler mTextBox.TextChanged, AddressOf Editor_TextChanged
                    AddHandler mTextBox.Leave, AddressOf Editor_Leave
                    Controls.Add(mTextBox)
                End If
                mTextBox.Text = If(firstKey, mstrEditOriginal)
                mEditor = mTextBox
                rc.Inflate(-1, -1)
            End If
            mEditor.Font = sv.Font
            mEditor.BackColor = If(mStyles.Editor.BackColor.IsEmpty, SystemColors.Window, mStyles.Editor.BackColor)
            mEditor.ForeColor = SystemColors.WindowText
            mEditor.ImeMode = ImeMode
            mEditor.Bounds = rc
            mEditor.Visible = True
            mEditor.BringToFront()
            mEditor.Focus()
            If mEditor Is mTextBox Then
                If firstKey Is Nothing Then mTextBox.SelectAll() Else mTextBox.SelectionStart = mTextBox.TextLength
            End If
            mblnEditLoading = False
            Invalidate()
            If dropDown AndAlso mEditor Is mComboBox Then mComboBox.DroppedDown = True
            Return True
        End Function

        ' Ends the edit. commit: ValidateEdit (False if cancelled, the editor stays), then the new data
        ' (when the text changed) and AfterEdit. Otherwise the edit is dropped.
        Friend Function FinishEdit(ByVal commit As Boolean) As Boolean
            If mEditor Is Nothing Then Return True
            Dim r As Integer = mintEditRow
            Dim c As Integer = mintEditCol
            If commit Then
                Dim ve As New ValidateEditEventArgs(r, c)
                mblnValidating = True
                Try
                    RaiseEvent ValidateEdit(Me, ve)
                Finally
                    mblnValidating = False
                End Try
                If mEditor Is Nothing Then Return True
                If ve.Cancel Then
                    mEditor.Focus()
                    Return False
                End If
            End If
            Dim ed As Control = mEditor
            Dim strText As String = ed.Text
            Dim blnFocus As Boolean = ed.ContainsFocus
            mEditor = Nothing
            ed.Visible = False
            If blnFocus Then Focus()
            If commit AndAlso r < mRows.Count AndAlso c < mCols.Count Then
                If strText <> mstrEditOriginal Then SetData(r, c, strText)
                RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
            End If
            Invalidate()
            Return True
        End Function

        Private Sub Editor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If mEditor Is Nothing Then Return
            Dim ke As New KeyEditEventArgs(mintEditRow, mintEditCol, e.KeyData)
            RaiseEvent KeyDownEdit(Me, ke)
            If ke.Handled Then
                e.Handled = True
                Return
            End If
            If mEditor Is mComboBox AndAlso mComboBox.DroppedDown Then Return
            Select Case e.KeyCode
                ' A committed edit leaves the cursor on the same cell in this stub, whereas
                ' C1FlexGrid with the default KeyActionEnter of MoveDown also moves it down a row.
                Case Keys.Enter
                    e.Handled = True
                    If Not FinishEdit(True) Then Return
                Case Keys.Escape
                    e.Handled = True
                    FinishEdit(False)
                Case Keys.Up, Keys.Down
                    If mEditor Is mTextBox Then
                        e.Handled = True
                        If FinishEdit(True) Then
                            Dim r As Integer = NextShownRow(mintRow, If(e.KeyCode = Keys.Up, -1, 1))
                            SetSelection(r, mintCol, r, mintCol)
                        End If
                    End If
            End Select
        End Sub

        Private Sub Editor_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            If e.KeyChar = ControlChars.Cr OrElse e.KeyChar = ChrW(27) Then
                e.Handled = True
                Return
            End If
            If mEditor Is Nothing Then Return
            Dim ke As New KeyPressEditEventArgs(mintEditRow, mintEditCol, e.KeyChar)
            RaiseEvent KeyPressEdit(Me, ke)
            If ke.Handled Then e.Handled = True
        End Sub

        Private Sub Editor_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mEditor Is Nothing OrElse mblnEditLoading Then Return
            RaiseEvent ChangeEdit(Me, EventArgs.Empty)
        End Sub

        Private Sub Combo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs)
            mblnComboCommitted = True
        End Sub

        ' ComboCloseUp comes while the cell still holds its old data; a chosen item is then committed.
        Private Sub Combo_DropDownClosed(ByVal sender As Object, ByVal e As EventArgs)
            If mEditor IsNot mComboBox Then Return
            RaiseEvent ComboCloseUp(Me, New RowColEventArgs(mintEditRow, mintEditCol))
            If mEditor Is mComboBox AndAlso mblnComboCommitted Then FinishEdit(True)
        End Sub

        ' Focus going elsewhere commits the edit (once the drop-down is shut).
        Private Sub Editor_Leave(ByVal sender As Object, ByVal e As EventArgs)
            If mEditor Is Nothing OrElse mEditor IsNot sender OrElse mblnValidating Then Return
            If mEditor Is mComboBox AndAlso mComboBox.DroppedDown Then Return
            If Not FinishEdit(True) Then FinishEdit(False)
        End Sub

        ' Editors that take Enter and Escape themselves (a form's Accept/Cancel buttons would get them
        ' otherwise).
        Private Class EditTextBox
            Inherits TextBox

            Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
                Select Case keyData And Keys.KeyCode
                    Case Keys.Enter, Keys.Escape, Keys.Up, Keys.Down
                        Return True
                End Select
                Return MyBase.IsInputKey(keyData)
            End Function
        End Class

        Private Class EditComboBox
            Inherits ComboBox

            Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
                Select Case keyData And Keys.KeyCode
                    Case Keys.Enter, Keys.Escape
                        Return True
                End Select
                Return MyBase.IsInputKey(keyData)
            End Function
        End Class

#End Region

    End Class

End Namespace
