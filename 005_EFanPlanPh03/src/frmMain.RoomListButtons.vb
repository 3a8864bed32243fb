' Runs the room list grid flexRoom on the main form: it handles clicks and keys while a cell is
' edited; moves, copies, pastes, deletes and renumbers rooms; sets values in bulk; and opens the
' dialogs, external programs, saving, phase jumps and closing. A Syousai value of 0 marks a room
' row and 1 marks a detail-calculation row. As used here, getMoto_Row and getLast_Row give the
' first and last row of the room a row belongs to, so rooms are handled whole. The handlers that
' reorder or add rows (move, paste, pattern reload) end with flexRoom_Sort, flexRoom_ColorBase and
' CalcFloor, in that order. Three pieces of state carry between calls: flexRoomWork keeps copied
' rows from cmdCopy for cmdPaste, key_flag passes a key state from KeyDownEdit to KeyPressEdit,
' and lstDelRoom queues saved room IDs.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "部屋一覧の編集開始・キー"
    ''' <summary>
    ''' クリックで編集を開始する（編集可否は BeforeEdit が決める）
    ''' </summary>
    Private Sub flexRoom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexRoom.Click
        ' Row 0 is the header, so a click there or outside the data rows does nothing; sender is
        ' late-bound because Option Strict is off.
        If sender.Row < 1 Then Exit Sub
        ' Only the listed column indexes start editing on a single click; a click on any other
        ' column leaves the cell unedited.
        Select Case CShort(sender.Col)
            Case 4, 5, 6, 8, 9, 10, 13, 14, 16, 20, 21
                sender.StartEditing()
        End Select
    End Sub

    ''' <summary>
    ''' Works in two steps with flexRoom_KeyPressEdit: this handler sees the key code and sets
    ''' key_flag, and that one then discards the character the same key press produces.
    ''' </summary>
    Private Sub flexRoom_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles flexRoom.KeyDownEdit
        ' Alt+Enter is consumed here directly, without going through key_flag.
        If e.Alt And e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
        ' Shift+Enter, Ctrl+Enter and Ctrl+J would put a line break into the cell.
        If e.Shift And e.KeyCode = Keys.Enter _
            Or e.Control And e.KeyCode = Keys.Enter _
            Or e.Control And e.KeyCode = Keys.J _
            Or e.Control And e.KeyCode = Keys.J And e.Shift Then
            ' And binds tighter than Or in VB, so each clause tests one modifier-and-key pair.
            key_flag = True
        End If
    End Sub

    ''' <summary>
    ''' Runs after KeyDownEdit for the same key press; the flag is cleared right after use, so only
    ''' one character is dropped per flagged key.
    ''' </summary>
    Private Sub flexRoom_KeyPressEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles flexRoom.KeyPressEdit
        If key_flag = True Then
            e.Handled = True
            key_flag = False
        End If
    End Sub
#End Region

#Region "部屋の移動・コピー・全削除・番号付与"
    ''' <summary>
    ''' ↑移動／↓移動：選択した部屋を詳細計算行と一緒に前後の部屋と入れ替える
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click, cmdDown.Click
        ' intRow and intLast span the selected room; intOther is the far end of the neighbouring
        ' room and intCnt its number of rows.
        Dim intRow As Short
        Dim intLast As Short
        Dim intOther As Short
        Dim intCnt As Short
        Dim i As Short

        ' Only the header row is left, so there is no room to move.
        If flexRoom.Rows.Count = 1 Then
            flexRoom.Focus()
            Exit Sub
        End If

        ' Normalising to the room's first row lets the cursor sit on any detail row of the room.
        intRow = getMoto_Row(flexRoom.Row)
        intLast = getLast_Row(intRow)

        If sender.name = "cmdUp" Then
            ' The first room cannot move up.
            If intRow <= 1 Then
                flexRoom.Focus()
                Exit Sub
            End If
            ' The room above moves below this one.
            intOther = getMoto_Row(intRow - 1)
            ' Moving the top row of the upper room to the bottom of the selected room intCnt times
            ' carries the whole upper room below it. Example: upper room rows 3–4, selected rows
            ' 5–7, intCnt 2; after two Move(3,7) calls the selected room is at 3–5 and the upper
            ' room at 6–7.
            intCnt = intRow - intOther
            For i = 1 To intCnt
                flexRoom.Rows.Move(intOther, intLast)
            Next
            ' The selected room now starts where the upper room started.
            intRow = intOther
        Else
            ' A room ending on the grid's last row has nothing below it.
            If intLast >= flexRoom.Rows.Count - 1 Then
                flexRoom.Focus()
                Exit Sub
            End If
            ' The room below moves above this one.
            intOther = getLast_Row(intLast + 1)
            ' Each Move takes the current last row of the lower room to the selected room's first
            ' row, so the lower room ends up above it in its original order. Example: selected
            ' rows 3–4, lower room 5–7, intCnt 3; afterwards the lower room is at 3–5 and the
            ' selected room at 6–7.
            intCnt = intOther - intLast
            For i = 1 To intCnt
                flexRoom.Rows.Move(intOther, intRow)
            Next
            intRow = intRow + intCnt
        End If

        ' The cursor follows the moved room to its new first row before the grid is re-sorted and
        ' recoloured.
        flexRoom.Row = intRow
        Call flexRoom_Sort()
        Call flexRoom_ColorBase()
        Call CalcFloor()
        flexRoom.Focus()

    End Sub

    ''' <summary>
    ''' 部屋コピー：選択範囲の部屋（詳細計算行を含む）を flexRoomWork に控える
    ''' </summary>
    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Dim intRow As Short
        Dim intRowS As Short
        Dim intR As Short
        Dim intC As Short

        If flexRoom.Rows.Count = 1 Then
            flexRoom.Focus()
            Exit Sub
        End If

        ' The selection is widened to whole rooms: from the first row of the topmost selected room
        ' to the last row of the bottom one, whichever direction it was dragged.
        intRow = getMoto_Row(Math.Min(flexRoom.Row, flexRoom.RowSel))
        intRowS = getLast_Row(Math.Max(flexRoom.Row, flexRoom.RowSel))

        ' The work grid is cut back to its header on each copy, so a new copy replaces the old one
        ' instead of adding to it.
        flexRoomWork.Cols.Count = flexRoom.Cols.Count
        flexRoomWork.Rows.Count = 1
        ' Every column is copied, detail rows and Syousai flags included, so a paste rebuilds
        ' rooms with their detail rows.
        For intR = intRow To intRowS
            flexRoomWork.Rows.Count = flexRoomWork.Rows.Count + 1
            For intC = 0 To flexRoom.Cols.Count - 1
                flexRoomWork.Item(flexRoomWork.Rows.Count - 1, intC) = flexRoom.Item(intR, intC)
            Next
        Next
        ' Paste becomes available only after the first copy.
        cmdPaste.Enabled = True
        flexRoom.Focus()

    End Sub

    ''' <summary>
    ''' 部屋貼付け：控えた部屋を一覧の最後に加える（部屋IDは保存時に採番）
    ''' </summary>
    Private Sub cmdPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPaste.Click
        Dim intR As Short
        Dim intC As Short
        Dim n As Short
        Dim intRoom As Short
        Dim intAdd As Short
        Dim stl As C1.Win.C1FlexGrid.CellStyle
        Dim rng As C1.Win.C1FlexGrid.CellRange

        ' Nothing has been copied yet, or only the header is in the work grid.
        If flexRoomWork.Rows.Count <= 1 Then Exit Sub

        ' Only Syousai-0 rows count toward the limit; detail rows are free. Example: 148 rooms in
        ' the grid and 3 copied gives 151, so the paste is refused and nothing is added.
        intRoom = 0
        For intR = 1 To flexRoom.Rows.Count - 1
            If CIntSafty(flexRoom.Item(intR, flexRoomTextMatrixIndex.Syousai)) = 0 Then intRoom = intRoom + 1
        Next
        intAdd = 0
        For intR = 1 To flexRoomWork.Rows.Count - 1
            If CIntSafty(flexRoomWork.Item(intR, flexRoomTextMatrixIndex.Syousai)) = 0 Then intAdd = intAdd + 1
        Next
        If intRoom + intAdd > 150 Then
            MsgBox("これ以上部屋の追加はできません。（部屋MAX 150）" & vbCrLf & _
                   "　　現在の部屋数：" & intRoom, MsgBoxStyle.Exclamation, "部屋貼付け")
            Exit Sub
        End If

        ' Cyan string style with no combo list, applied below to the pasted detail rows from
        ' column 2 onward.
        stl = flexRoom.Styles.Add("emp")
        stl.DataType = System.Type.GetType("System.String")
        stl.ForeColor = System.Drawing.Color.Cyan
        stl.ComboList = ""

        ' Copied rows are appended after the grid's current last row in their copied order;
        ' sorting follows after the loop.
        For intR = 1 To flexRoomWork.Rows.Count - 1
            n = flexRoom.Rows.Count
            flexRoom.Rows.Count = n + 1
            For intC = 0 To flexRoom.Cols.Count - 1
                flexRoom.Item(n, intC) = flexRoomWork.Item(intR, intC)
            Next
            ' Each pasted row gets RoomID 0 and is treated as a new room.
            flexRoom.Item(n, flexRoomTextMatrixIndex.RoomID) = 0
            If CIntSafty(flexRoom.Item(n, flexRoomTextMatrixIndex.Syousai)) = 1 Then
                rng = flexRoom.GetCellRange(n, 2, n, flexRoom.Cols.Count - 1)
                rng.Style = stl
                ' When detail display is switched off by the check box, the pasted detail rows are
                ' hidden with a height of 0, as existing ones are.
                If chkSyousaiDisp.Checked = True Then flexRoom.Rows(n).HeightDisplay = 0
            End If
        Next

        Call flexRoom_Sort()
        Call flexRoom_ColorBase()
        Call CalcFloor()
        ' The drawing-area button needs at least one drawing and at least one data row.
        If L_W.ZumenCnt > 0 And flexRoom.Rows.Count > 1 Then
            cmdZumen.Enabled = True
        End If
        flexRoom.Focus()

    End Sub

    ''' <summary>
    ''' 部屋設定内容全削除
    ''' </summary>
    Private Sub cmdDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteAll.Click
        Dim intRow As Short

        ' With only the header there is nothing to delete, and the confirmation is not shown.
        If flexRoom.Rows.Count = 1 Then
            flexRoom.Focus()
            Exit Sub
        End If

        ' DefaultButton2 makes No the default answer.
        If MsgBox("部屋設定内容を全て削除します。" & vbCrLf & "よろしいですか？", _
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, _
                  "部屋設定内容全削除") = MsgBoxResult.No Then Exit Sub

        ' Saved rooms are deleted with their equipment at the next save.
        For intRow = 1 To flexRoom.Rows.Count - 1
            ' Only room rows carry the ID to queue; detail rows are skipped, and a RoomID of 0
            ' marks a room that was never saved.
            If CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                If CLngSafty(CStr(flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomID))) <> 0 Then
                    lstDelRoom.Items.Add(flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomID))
                End If
            End If
        Next
        ' Keeps only the header row; the drawing button is disabled because no room is left.
        flexRoom.Rows.Count = 1
        cmdZumen.Enabled = False

        Call CalcFloor()
        flexRoom.Focus()

    End Sub

    ''' <summary>
    ''' 部屋名に番号付与：同じ名前の部屋に 1, 2, 3 … を付ける
    ''' </summary>
    Private Sub cmdAddNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddNo.Click
        Dim intRow As Short
        Dim intR As Short
        Dim intCnt As Short
        Dim intNo As Short
        Dim strName As String
        ' Collection keyed by name so that each name is numbered only once; later rows with a name
        ' already handled are skipped.
        Dim colDone As New Collection

        For intRow = 1 To flexRoom.Rows.Count - 1
            If CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                strName = Trim(flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomName) & "")
                ' Rows with a blank name, after trimming, are never numbered.
                If strName <> "" And Not colDone.Contains(strName) Then
                    colDone.Add(strName, strName)
                    intCnt = 0
                    ' The scan can start at intRow because colDone guarantees this row is the
                    ' name's first occurrence.
                    For intR = intRow To flexRoom.Rows.Count - 1
                        If CIntSafty(flexRoom.Item(intR, flexRoomTextMatrixIndex.Syousai)) = 0 And Trim(flexRoom.Item(intR, flexRoomTextMatrixIndex.RoomName) & "") = strName Then
                            intCnt = intCnt + 1
                        End If
                    Next
                    ' A name used once stays as it is.
                    If intCnt > 1 Then
                        intNo = 0
                        For intR = intRow To flexRoom.Rows.Count - 1
                            If CIntSafty(flexRoom.Item(intR, flexRoomTextMatrixIndex.Syousai)) = 0 And Trim(flexRoom.Item(intR, flexRoomTextMatrixIndex.RoomName) & "") = strName Then
                                intNo = intNo + 1
                                flexRoom.Item(intR, flexRoomTextMatrixIndex.RoomName) = strName & intNo
                            End If
                        Next
                    End If
                End If
            End If
        Next
        flexRoom.Focus()

    End Sub
#End Region

#Region "一括設定（天井高、換気回数、緩和措置、表示図面）"
    ''' <summary>
    ''' 天井高一括設定 [反映]：選んだ階（または全て）の部屋の天井高を設定する
    ''' </summary>
    Private Sub cmdHeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHeight.Click
        Dim intRow As Short
        Dim intFloor As Short
        Dim decHeight As Decimal

        ' A height of zero or less is rejected before any row is touched.
        decHeight = CDecSafty(txtHeight.Text)
        If decHeight <= 0 Then
            MsgBox("天井高さを入力して下さい。", MsgBoxStyle.Information, "天井高一括設定")
            txtHeight.Focus()
            Exit Sub
        End If

        ' 0 is 全て, 1 to 9 the floor codes.
        intFloor = cboFloorSelect.SelectedIndex
        For intRow = 1 To flexRoom.Rows.Count - 1
            If CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                ' A room with detail rows takes its height from them.
                If getLast_Row(intRow) = intRow Then
                    ' A SelectedIndex of -1 (nothing chosen) also counts as all floors; otherwise
                    ' the floor code in column 2 must match.
                    If intFloor <= 0 Or CIntSafty(CStr(flexRoom.Item(intRow, 2))) = intFloor Then
                        flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomHeight) = decHeight
                        ' The row's capacity is recomputed right after its height changes, before
                        ' CalcFloor runs for the whole list.
                        Call CalculateCapacity(intRow, 10)
                    End If
                End If
            End If
        Next
        Call CalcFloor()
        flexRoom.Focus()

    End Sub

    ''' <summary>
    ''' 換気回数 [反映]：全部屋の換気回数を設定する
    ''' </summary>
    Private Sub cmdVenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVenti.Click
        Dim intRow As Short

        ' The combo text is written as it stands to room rows only; detail rows keep their value.
        For intRow = 1 To flexRoom.Rows.Count - 1
            If CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                flexRoom.Item(intRow, flexRoomTextMatrixIndex.Ventilation) = cboVenti.Text
            End If
        Next
        Call CalcFloor()
        flexRoom.Focus()

    End Sub

    ''' <summary>
    ''' 天井高さによる換気回数緩和措置 なし／あり
    ''' </summary>
    Private Sub optVentChk_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVentChk_0.Click, optVentChk_1.Click
        ' Column 15 is either shown at mintVenti_AfterDispWith or hidden at width 0.
        Dim intWidth As Integer

        If optVentChk_1.Checked = True Then
            intWidth = mintVenti_AfterDispWith
        Else
            intWidth = 0
        End If
        ' Leaving early when the width already matches keeps the buttons from being shifted twice.
        If flexRoom.Cols(15).WidthDisplay = intWidth Then Exit Sub

        ' The rounding buttons above the volume and Q columns move with column 15.
        cmdMath_0.Left = cmdMath_0.Left + intWidth - flexRoom.Cols(15).WidthDisplay
        lblMath_0.Left = lblMath_0.Left + intWidth - flexRoom.Cols(15).WidthDisplay
        cmdMath_1.Left = cmdMath_1.Left + intWidth - flexRoom.Cols(15).WidthDisplay
        lblMath_1.Left = lblMath_1.Left + intWidth - flexRoom.Cols(15).WidthDisplay
        flexRoom.Cols(15).WidthDisplay = intWidth

        Call CalcFloor()

    End Sub

    ''' <summary>
    ''' 表示図面一括設定 [反映]：選んだ階の部屋に図面を割り当てる
    ''' </summary>
    Private Sub cmdZumenSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZumenSet.Click
        Dim intRow As Short
        Dim intFloor As Short

        ' No drawing chosen means no change.
        If cboZumen.SelectedIndex < 0 Then Exit Sub
        ' Floor list index 0 is floor code 1; the drawing ID is likewise the drawing list index
        ' plus 1.
        intFloor = cboFloor.SelectedIndex + 1
        For intRow = 1 To flexRoom.Rows.Count - 1
            ' There is no Syousai filter here, so any row whose column 2 holds the floor code is
            ' updated.
            If CIntSafty(CStr(flexRoom.Item(intRow, 2))) = intFloor Then
                flexRoom.Item(intRow, flexRoomTextMatrixIndex.ZumenID) = cboZumen.SelectedIndex + 1
                flexRoom.Item(intRow, flexRoomTextMatrixIndex.ZumenName) = cboZumen.Text
            End If
        Next
        flexRoom.Focus()

    End Sub
#End Region

#Region "面積（図面、詳細計算）、端数"
    ''' <summary>
    ''' 図面から面積取得
    ''' </summary>
    Private Sub cmdZumen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZumen.Click

        ' The form is disposed after the modal dialog closes; the grid is then recoloured and
        ' totals recalculated.
        frmMain2.ShowDialog()
        frmMain2.Dispose()

        Call flexRoom_ColorBase()
        Call CalcFloor()
        flexRoom.Focus()

    End Sub

    ''' <summary>
    ''' 部屋面積詳細計算（選択した部屋）
    ''' </summary>
    Private Sub cmdSyousaiCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSyousaiCalc.Click

        ' Needs at least one data row and a cursor below the header.
        If flexRoom.Rows.Count = 1 Or flexRoom.Row < 1 Then
            flexRoom.Focus()
            Exit Sub
        End If

        ' The cursor moves to the room's first row, so the dialog opens for the room even when a
        ' detail row was selected.
        flexRoom.Row = getMoto_Row(flexRoom.Row)
        ' Detail calculation needs a positive floor area; otherwise the cursor goes to column 9
        ' for entry and the dialog is not opened.
        If CDecSafty(CStr(flexRoom.Item(flexRoom.Row, flexRoomTextMatrixIndex.RoomArea))) <= 0 Then
            MsgBox("床面積を入力してから詳細計算して下さい。", MsgBoxStyle.Information, "部屋面積詳細計算")
            flexRoom.Col = 9
            flexRoom.Focus()
            Exit Sub
        End If

        diaSyousaiCalc.ShowDialog()
        diaSyousaiCalc.Dispose()

        Call flexRoom_ColorBase()
        Call CalcFloor()
        flexRoom.Focus()

    End Sub

    ''' <summary>
    ''' 端数設定（0：気積、1：必要有効換気量）
    ''' </summary>
    Private Sub cmdMath_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMath_0.Click, cmdMath_1.Click
        Dim s As String = ""
        Dim i As Short
        Dim intChkFlg As Short

        ' Index 0 (volume) or 1 (Q) picks the entry in tblMathMethod and in lblMath.
        If sender.name = "cmdMath_1" Then
            i = 1
        Else
            i = 0
        End If
        intChkFlg = 0

        ' The dialog gets the mode (i + 1) and the current method and position; it returns its
        ' choice in mintNew_Method and mintNew_Position.
        frmAreaMathRev.mintSyori = CShort(i + 1)
        frmAreaMathRev.mintOrg_Method = tblMathMethod(i).Method
        frmAreaMathRev.mintOrg_Position = tblMathMethod(i).PositionS
        If frmAreaMathRev.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Recalculation is marked only when OK was pressed and the method or position actually
            ' changed.
            If frmAreaMathRev.mintOrg_Method <> frmAreaMathRev.mintNew_Method Or _
               frmAreaMathRev.mintOrg_Position <> frmAreaMathRev.mintNew_Position Then
                intChkFlg = 1
            End If
            tblMathMethod(i).Method = frmAreaMathRev.mintNew_Method
            tblMathMethod(i).PositionS = frmAreaMathRev.mintNew_Position

            ' Method codes 1–4 map to their labels, and any other code gives a blank label.
            ' Example: method 3 with position 2 shows 切捨：2.
            Select Case frmAreaMathRev.mintNew_Method
                Case 1
                    s = "実数"
                Case 2
                    s = "四捨"
                Case 3
                    s = "切捨"
                Case 4
                    s = "切上"
                Case Else
                    s = ""
            End Select
            lblMath(i).Text = s & "：" & frmAreaMathRev.mintNew_Position
        End If
        frmAreaMathRev.Dispose()

        ' Cancel or an unchanged setting skips CalcFloor.
        If intChkFlg = 1 Then
            Call CalcFloor()
        End If

    End Sub
#End Region

#Region "部屋パターン、系統名称、事例集、局所換気、印刷"
    ''' <summary>
    ''' 部屋パターン登録
    ''' </summary>
    Private Sub cmdPat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPat.Click

        ' Registering a pattern needs at least one room row.
        If flexRoom.Rows.Count = 1 Then
            MsgBox("部屋データがありません。", MsgBoxStyle.Information, "部屋パターン登録")
            Exit Sub
        End If
        ' Mode 1 opens frmRoomPat for registering; cmdPatRead uses 0.
        mintRoomPatSyori = 1
        frmRoomPat.ShowDialog()
        frmRoomPat.Dispose()
        flexRoom.Focus()

    End Sub

    ''' <summary>
    ''' 部屋パターン再読込（今の部屋、配置した機器・図形は消える）
    ''' </summary>
    Private Sub cmdPatRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPatRead.Click
        Dim intRow As Short

        ' mintRoomPatRead is set to 1 before the dialog opens; the rows are processed only when
        ' the dialog returns OK and has reset it to 0.
        mintRoomPatSyori = 0
        mintRoomPatRead = 1
        If frmRoomPat.ShowDialog() = Windows.Forms.DialogResult.OK And mintRoomPatRead = 0 Then
            ' The rooms read replace the saved ones, whose equipment was deleted.
            For intRow = 1 To flexRoom.Rows.Count - 1
                If CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                    ' Only room rows with RoomID 0 get a new ID from the mlngRoomID counter, which
                    ' is incremented first. Example: counter 12 and two new rooms give IDs 13 and
                    ' 14.
                    If CLngSafty(CStr(flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomID))) = 0 Then
                        mlngRoomID = mlngRoomID + 1
                        flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomID) = mlngRoomID
                    End If
                End If
            Next
            Call flexRoom_Sort()
            Call flexRoom_ColorBase()
            Call CalcFloor()
            If L_W.ZumenCnt > 0 And flexRoom.Rows.Count > 1 Then
                cmdZumen.Enabled = True
            End If
        End If
        ' The read flag is cleared whatever the dialog returned.
        mintRoomPatRead = 0
        frmRoomPat.Dispose()
        flexRoom.Focus()

    End Sub

    ''' <summary>
    ''' 系統（階数）名称変更
    ''' </summary>
    Private Sub cmdFloorName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFloorName.Click
        Dim intRow As Short
        Dim i As Short

        If frmFloorName.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' After SetFloorList, lstFloor items 0–8 are read as the names of floor codes 1–9.
            Call SetFloorList()
            For intRow = 1 To flexRoom.Rows.Count - 1
                i = CIntSafty(CStr(flexRoom.Item(intRow, 2)))
                ' Only room rows with a floor code from 1 to 9 get the new name; other codes are
                ' left alone.
                If i >= 1 And i <= 9 And CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                    flexRoom.Item(intRow, flexRoomTextMatrixIndex.Floor) = lstFloor.Items(i - 1)
                End If
            Next
            ' The caption of each floor column in both area tables is renamed too.
            For i = 1 To 9
                flexAreaCalc.Cols(i).Caption = lstFloor.Items(i - 1)
                flexAreaCalcArea(1).Cols(i).Caption = lstFloor.Items(i - 1)
            Next
        End If
        frmFloorName.Dispose()
        flexRoom.Focus()

    End Sub

    ''' <summary>
    ''' 事例集(pdf)表示（Doc フォルダの 事例集.pdf）
    ''' </summary>
    Private Sub cmdJirei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdJirei.Click
        Dim strFile As String
        ' Buffer for the viewer path that FindExecutable fills in.
        Dim sbClass As New System.Text.StringBuilder(255)

        strFile = gIni.strDocFolder & "\事例集.pdf"
        ' Dir returns an empty string when the file does not exist.
        If Dir(strFile) = "" Then
            MsgBox("ファイルが見つかりません。" & vbCrLf & "  ファイル：" & strFile, MsgBoxStyle.Information, "事例集")
            Exit Sub
        End If
        ' FindExecutable returns a value above 32 when a viewer is known.
        If FindExecutable(strFile, Nothing, sbClass) > 32 Then
            ' The PDF path is quoted because it may contain spaces; Shell does not wait for the
            ' viewer to close, and a result of 32 or less opens nothing and shows no message.
            Shell(sbClass.ToString() & " """ & strFile & """", AppWinStyle.NormalFocus, False)
        End If

    End Sub

    ''' <summary>
    ''' 局所換気 詳細計算（局所換気の計算プログラムを起動して終了を待つ）
    ''' </summary>
    Private Sub cmdRoomK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRoomK.Click

        ' Room data must be written successfully first, or the external program is not started.
        If Not UpdateRoomData() Then Exit Sub
        ' The work database is closed before the external program runs with the KanriNo as its
        ' argument, and reopened after.
        If gcnDatabase.State = ConnectionState.Open Then gcnDatabase.Close()
        Call ExeStart("EFanPlanSub05.exe " & Trim(L_W.KanriNo))
        ' The current drive and folder are reset to the application folder before OpenKenDB
        ' reopens the database.
        ChDrive(My.Application.Info.DirectoryPath)
        ChDir(My.Application.Info.DirectoryPath)
        OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)

    End Sub

    ''' <summary>
    ''' 部屋設定一覧表印刷（はい：Excel出力、いいえ：印刷プレビュー）
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        ' Cancel prints nothing.
        Select Case MsgBox("部屋設定一覧表を Excel ファイルに出力しますか？" & vbCrLf & "（いいえ：印刷プレビュー）", _
                           MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "部屋設定一覧表")
            Case MsgBoxResult.Yes
                Call PrintRoomList("Excel")
            Case MsgBoxResult.No
                Call PrintRoomList("PREVIEW")
        End Select
        ' The cursor is reset after every choice, Cancel included.
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' 全て／共用1～6 の切り替え
    ''' </summary>
    Private Sub optApplyKbn_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optApplyKbn_0.CheckedChanged, _
        optApplyKbn_1.CheckedChanged, optApplyKbn_2.CheckedChanged, optApplyKbn_3.CheckedChanged, _
        optApplyKbn_4.CheckedChanged, optApplyKbn_5.CheckedChanged, optApplyKbn_6.CheckedChanged
        ' The designer checks 全て before the form is set up.
        If Me.Tag = "Initialize" Or optApplyKbn(0) Is Nothing Then Exit Sub
        ' The button being unchecked also raises CheckedChanged, so only the newly checked one
        ' refreshes the area display, once per switch.
        If sender.Checked = False Then Exit Sub
        Call DispChg_AreaCalc()
    End Sub
#End Region

#Region "保存、画面JUMP、終了"
    ''' <summary>
    ''' 保存（現在の管理No または 別の管理No）
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim intRtn As Short
        Dim strKanriNo As String

        ' The current page's data must be processed first; if that fails, the save dialog is not
        ' shown.
        Me.Cursor = Cursors.WaitCursor
        If Not ProcessPageOutDivide() Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Me.Cursor = Cursors.Default

        ' The KanriNo from before the dialog is kept so that a save under another number can be
        ' detected afterwards.
        strKanriNo = Trim(L_W.KanriNo)
        intRtn = frmSave.ShowDialog()
        ' A result of 2 is Cancel.
        If intRtn <> 2 Then
            ' The page is redisplayed only when the save switched to another KanriNo.
            If strKanriNo <> Trim(L_W.KanriNo) Then
                DisplayPage()
            End If
        End If
        frmSave.Dispose()

    End Sub

    ''' <summary>
    ''' 進捗メニュー（他の画面へ JUMP）
    ''' </summary>
    Private Sub tlsMenuBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsMenuBtn1.Click, tlsMenuBtn2.Click, tlsMenuBtn3.Click, tlsMenuBtn4.Click, tlsMenuBtn5.Click, tlsMenuBtn6.Click, tlsMenuBtn7.Click, tlsMenuBtn8.Click, tlsMenuBtn51.Click, tlsMenuBtn52.Click, tlsMenuBtn53.Click
        Dim intPhaseNo As Integer

        ' Each menu button maps to a phase number. tlsMenuBtn5 depends on the plan: PlanNo 60
        ' gives 9, the same phase as tlsMenuBtn51, and PlanNo 30 gives 7. A sender name not listed
        ' leaves the phase at 0.
        Select Case sender.name
            Case "tlsMenuBtn1"
                intPhaseNo = 1
            Case "tlsMenuBtn2"
                intPhaseNo = 3
            Case "tlsMenuBtn3"
                intPhaseNo = 4
            Case "tlsMenuBtn4"
                intPhaseNo = 6
            Case "tlsMenuBtn5"
                If L_W.PlanNo < 50 Then
                    intPhaseNo = 7
                Else
                    intPhaseNo = 9
                End If
            Case "tlsMenuBtn51"
                intPhaseNo = 9
            Case "tlsMenuBtn52"
                intPhaseNo = 10
            Case "tlsMenuBtn53"
                intPhaseNo = 11
            Case "tlsMenuBtn6"
                intPhaseNo = 12
            Case "tlsMenuBtn7"
                intPhaseNo = 13
            Case "tlsMenuBtn8"
                intPhaseNo = 14
        End Select

        ' Jumping to the phase already shown is refused with a message.
        If L_W.PhaseNo = intPhaseNo Then
            MsgBox("同一画面です。", MsgBoxStyle.Exclamation, "画面JUMP")
            Exit Sub
        End If
        ' A phase whose flag is 8 is skipped without a message.
        If gtblPhaseFlg(intPhaseNo) = 8 Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        '現在のフェーズを終了する
        If ProcessPageOutDivide() = False Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        L_W.PhaseNo = intPhaseNo
        ' When the link succeeds the form closes. Otherwise PhaseNo goes back to 6, the number
        ' tlsMenuBtn4 maps to, and the database is reopened.
        If LinkExe() Then
            Call Close()
        Else
            L_W.PhaseNo = 6
            Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' 終了時：ウィンドウの状態と設定を書き、接続を閉じる
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' When maximized, only the state is stored, so the saved left and top stay as they were;
        ' in normal state the position is saved too.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            gIni.intWindowState = System.Windows.Forms.FormWindowState.Maximized
        Else
            gIni.intWindowState = System.Windows.Forms.FormWindowState.Normal
            gIni.lngLeft = Me.Left
            gIni.lngTop = Me.Top
        End If
        ' Both settings sets are written before the connections are closed.
        gIni.WriteSettings()
        L_W.WriteSettings()

        ' Errors are ignored so that one failing close does not skip the others.
        On Error Resume Next
        ' Each connection is closed only when it is open.
        If gcnDatabase.State = ConnectionState.Open Then gcnDatabase.Close()
        If gcnMstDatabase.State = ConnectionState.Open Then gcnMstDatabase.Close()
        If gcnMstRoomDatabase.State = ConnectionState.Open Then gcnMstRoomDatabase.Close()
        If gcnKenmeiDatabase.State = ConnectionState.Open Then gcnKenmeiDatabase.Close()
        On Error GoTo 0

    End Sub
#End Region

End Class
