' Handles editing, clicking, resizing and cursor movement in the flexSelect grid, plus the
' cmdKikiInit button. Every handler skips rows 0 to 2, so data starts at row 3. BeforeEdit decides
' which cells may be edited and pre-fills empty height and count cells. AfterEdit then
' recalculates the row's capacity and exhaust volume and calls CalcEffect. BeforeResizeColumn and
' AfterResizeColumn share mintNotSelect, which DoubleClick reads before opening product selection.
' cmdKikiInit_Click runs after a dialog closes, rebuilds or recalculates rows, and refills the OEM
' hood columns of both grids.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '自動集計かのフラグ

    Private Sub sender_AfterEdit1(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexSelect.AfterEdit
        Dim wl_Cap As Decimal 'レンジ能力
        Dim wl_NeedQ As Decimal '排気風量
        Dim wVentCnt As Decimal
        Dim wOldVent As Decimal

        ' The count before any table lookup is captured first, so it can be written back further
        ' down when the count cell ends up as zero.
        wOldVent = CDec(L_W.Vent)

        ' Only the area, height and count columns lead to recalculation. The product column calls
        ' CalcEffect alone, and the other listed columns do nothing.
        Select Case e.Col
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub

            Case SelectTextMatrixIndex.gcintSelectIdx_RoomArea, SelectTextMatrixIndex.gcintSelectIdx_RoomHeight, SelectTextMatrixIndex.gcintSelectIdx_VentCnt
                '面積_Ｐ,容積,台数
                wl_NeedQ = CDecSafty(sender(e.Row, SelectTextMatrixIndex.gcintSelectIdx_NeedQ))
                ' A height that converts to zero is replaced by "2.50", then by L_W.RoomHeight
                ' when that is nonzero. This keeps the capacity below from being multiplied by an
                ' empty height.
                If CDecSafty(sender(e.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomHeight)) = 0 Then
                    sender.SetData(e.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomHeight, "2.50")
                    If L_W.RoomHeight <> 0 Then
                        sender.SetData(e.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomHeight, CDecSafty(CStr(L_W.RoomHeight)))
                    End If
                End If
                ' The count is looked up from a table only when L_W.VentChk is nonzero and the
                ' edited column is the height. Otherwise the count cell keeps what the user or
                ' BeforeEdit put there.
                If L_W.VentChk = 0 Then
                Else

                    If (e.Col = SelectTextMatrixIndex.gcintSelectIdx_RoomHeight) Then
                        Dim Area, NeedQ, Vent As Decimal
                        ' Despite its name, Area holds the row's height, and NeedQ holds L_W.Vent.
                        ' The table picks a count from height bands for the base value 0.3, 0.5 or
                        ' 0.7.
                        Area = CDecSafty(sender(e.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomHeight))
                        NeedQ = CDec(L_W.Vent)
                        ' Example: with L_W.Vent = 0.5 and height 3.0, the height is not below 2.9
                        ' but is below 3.9, so Vent = 0.4. If L_W.Vent matches none of the three
                        ' cases, Vent stays 0 and "0.00" is written. The zero check further down
                        ' then replaces it with the count captured at entry.
                        Select Case NeedQ
                            Case 0.3D
                                If Area < 3.5 Then
                                    Vent = 0.3
                                ElseIf Area < 6.9 Then
                                    Vent = 0.2
                                ElseIf Area < 13.8 Then
                                    Vent = 0.1
                                Else
                                    Vent = 0.05
                                End If
                            Case 0.5D
                                If Area < 2.9 Then
                                    Vent = 0.5
                                ElseIf Area < 3.9 Then
                                    Vent = 0.4
                                ElseIf Area < 5.8 Then
                                    Vent = 0.3
                                ElseIf Area < 11.5 Then
                                    Vent = 0.2
                                Else
                                    Vent = 0.1
                                End If
                            Case 0.7D
                                If Area < 2.7 Then
                                    Vent = 0.7
                                ElseIf Area < 3.3 Then
                                    Vent = 0.6
                                ElseIf Area < 4.1 Then
                                    Vent = 0.5
                                ElseIf Area < 5.4 Then
                                    Vent = 0.4
                                ElseIf Area < 8.1 Then
                                    Vent = 0.3
                                ElseIf Area < 16.1 Then
                                    Vent = 0.2
                                Else
                                    Vent = 0.1
                                End If
                        End Select
                        '台数　0.00設定
                        sender.SetData(e.Row, SelectTextMatrixIndex.gcintSelectIdx_VentCnt, Format(Vent, "0.00"))
                    End If
                End If

                'レンジ能力
                wl_Cap = CDecSafty(sender(e.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomArea)) * CDecSafty(sender(e.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomHeight))
                ' Capacity is area times height. For example, area 10 and height 2.50 give 25,
                ' which is stored as "25.00" after fRound.
                wl_Cap = fRound(wl_Cap, 2, 1, 0)
                sender.SetData(e.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomCapacity, Format(wl_Cap, "0.00"))
                '台数
                If CDecSafty(sender(e.Row, SelectTextMatrixIndex.gcintSelectIdx_VentCnt)) = 0 Then
                    ' A zero count falls back to the value captured at entry, so the volume below
                    ' is not zeroed by an empty cell.
                    sender.SetData(e.Row, SelectTextMatrixIndex.gcintSelectIdx_VentCnt, wOldVent)
                End If
                '排気風量
                wVentCnt = CDecSafty(sender(e.Row, SelectTextMatrixIndex.gcintSelectIdx_VentCnt))
                ' Exhaust volume is capacity times count. For example, 25.00 × 0.4 = 10.00,
                ' written with two decimals.
                wl_NeedQ = wl_Cap * wVentCnt
                wl_NeedQ = fRound(wl_NeedQ, 2, 1, 0)
                sender.SetData(e.Row, SelectTextMatrixIndex.gcintSelectIdx_NeedQ, Format(wl_NeedQ, "0.00"))

                ' CalcEffect is called only after the capacity, count and volume cells of the row
                ' have been written.
                Call CalcEffect()

            Case SelectTextMatrixIndex.gcintSelectIdx_RoomHinban2

            Case SelectTextMatrixIndex.gcintSelectIdx_RoomHinban
                'レンジ品番
                Call CalcEffect()

            Case SelectTextMatrixIndex.gcintSelectIdx_Division

        End Select
    End Sub

    Private Sub flexSelect_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexSelect.AfterResizeColumn
        ' Clears the flag raised by BeforeResizeColumn, ending the period in which a double-click
        ' does not open product selection.
        mintNotSelect = 0
    End Sub

    Private Sub flexSelect_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexSelect.BeforeEdit
        Dim wRet As Short
        Dim wDataCnt As Single

        '固定列完全(0〜2行目)
        Select Case e.Row
            ' Rows 0 to 2 are never editable.
            Case 0 To 2 '固定列
                e.Cancel = True
                Exit Sub
            Case Else
                '固定行移動可
        End Select

        '表の中での列の移動です。
        Select Case e.Col
            Case SelectTextMatrixIndex.gcintSelectIdx_IsCookingAppSpace
                '調理器具の適応範囲
                e.Cancel = True
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomType
                '室種類
                e.Cancel = True
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomName
                '室名称
                e.Cancel = True
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub
                '連番
                e.Cancel = True
            ' Division is always editable. The next few columns leave e.Cancel as the event
            ' supplied it.
            Case SelectTextMatrixIndex.gcintSelectIdx_Division
                '摘要
                e.Cancel = False
            Case SelectTextMatrixIndex.gcintSelectIdx_RyouriDai_Num
                '料理台数
            Case SelectTextMatrixIndex.gcintSelectIdx_CookingAppOK
                '調理器の適応の図示
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomArea
                '面積_Ｐ
                wRet = CIntSafty(sender.GetData(e.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub))
                ' Area, height and count are editable only on rows whose RoomIDSub converts to 0.
                ' Any other value locks these cells.
                If wRet <> 0 Then
                    e.Cancel = True
                Else
                    e.Cancel = False
                End If
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomHeight
                '高さ
                wRet = CIntSafty(sender.GetData(e.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub))
                If wRet <> 0 Then
                    e.Cancel = True
                Else
                    wDataCnt = CSngSafty(sender.GetData(e.Row, e.Col))
                    ' An empty height is pre-filled before the editor opens, using the same rule
                    ' as AfterEdit: "2.50", or L_W.RoomHeight when that is nonzero.
                    If wDataCnt = 0 Then
                        sender.SetData(e.Row, e.Col, "2.50")
                        If L_W.RoomHeight <> 0 Then
                            sender.SetData(e.Row, e.Col, CStr(CSngSafty(L_W.RoomHeight)))
                        End If
                    End If
                    e.Cancel = False
                End If
            Case SelectTextMatrixIndex.gcintSelectIdx_VentCnt
                '台数
                wRet = CIntSafty(sender.GetData(e.Row, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub))
                If wRet <> 0 Then
                    e.Cancel = True
                Else
                    wDataCnt = CSngSafty(sender.GetData(e.Row, e.Col))
                    ' An empty count is pre-filled with L_W.Vent, the same value AfterEdit uses as
                    ' the table key.
                    If wDataCnt = 0 Then
                        sender.SetData(e.Row, e.Col, CStr(L_W.Vent))
                    End If
                    e.Cancel = False
                End If
            Case SelectTextMatrixIndex.gcintSelectIdx_NeedQ
                '排気風量
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomCapacity
                'レンジ能力
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomHinban2
                '選定外品番
                e.Cancel = True
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomID
                '整理番号
                e.Cancel = True
            ' Any column not listed above cannot be edited in place.
            Case Else
                e.Cancel = True
        End Select

    End Sub

    Private Sub flexSelect_BeforeResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexSelect.BeforeResizeColumn

        ' The check uses the grid's current column, flexSelect.Col, not the column being resized.
        ' When it is 22 to 27, 29 or 30, the flag is raised, and DoubleClick skips product
        ' selection until AfterResizeColumn clears it.
        Select Case flexSelect.Col
            Case 22 To 27, 29, 30
                mintNotSelect = 1
            Case Else
                Exit Sub
        End Select

    End Sub

    Private Sub flexSelect_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flexSelect.BeforeRowColChange

        '行移動されない対策として判断する
        If e.OldRange.c1 = SelectTextMatrixIndex.gcintSelectIdx_Division And e.NewRange.c1 <> SelectTextMatrixIndex.gcintSelectIdx_Division Then
            ' Leaving the Division column returns the IME to NoControl, and entering it turns the
            ' IME on. Moves between other columns leave the IME as it is.
            flexSelect.ImeMode = System.Windows.Forms.ImeMode.NoControl
        End If
        If e.NewRange.c1 = SelectTextMatrixIndex.gcintSelectIdx_Division Then
            flexSelect.ImeMode = System.Windows.Forms.ImeMode.On
        End If

    End Sub

    Private Sub flexSelect_ChangeEdit(ByVal sender As Object, ByVal e As EventArgs) Handles flexSelect.ChangeEdit

        Select Case flexSelect.Col
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomName
                Exit Sub

            Case SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub
                ' When the editor's text changes while the current column is RoomIDSub, the
                ' current column is moved one to the right.
                flexSelect.Col = flexSelect.Col + 1
                Exit Sub
        End Select

    End Sub

    Private Sub flexSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles flexSelect.Click

        Dim idx As Integer

        idx = flexSelect.Row

        Select Case idx
            ' Clicks on rows 0 to 2 are ignored.
            Case 0, 1, 2
                '選択句列外れる
                Exit Sub
            Case Else

        End Select

        ' A single click opens the editor directly on the area, height and Division columns.
        ' Columns 22 to 27, 29 and 30 and all other columns do nothing on a single click.
        Select Case flexSelect.Col
            '排気量優先品番
            Case 22 To 27, 29, 30
                Exit Sub
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomID
                Exit Sub
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomArea
                sender.StartEditing()
                Exit Sub
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomHeight
                sender.StartEditing()
                Exit Sub
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomHinban2
                Exit Sub
            Case SelectTextMatrixIndex.gcintSelectIdx_Division
                '摘要
                sender.StartEditing()
                Exit Sub
            Case Else
        End Select


    End Sub

    Private Sub flexSelect_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles flexSelect.DoubleClick

        Dim idx As Integer

        idx = flexSelect.Row
        Select Case idx
            Case 0, 1, 2
                '選択句列外れる
                Exit Sub
            Case Else

        End Select

        Select Case flexSelect.Col
            '排気量優先品番
            Case 22 To 27, 29, 30
                ' Double-clicking column 22 to 27, 29 or 30 calls cmdHinban_Click with
                ' cmdHinban_0, unless mintNotSelect was left at 1 by a resize in progress.
                If mintNotSelect = 1 Then
                Else
                    cmdHinban_Click(cmdHinban_0, New System.EventArgs())
                End If
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomID
                Exit Sub
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomArea
                sender.StartEditing()
                Exit Sub
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomHeight
                sender.StartEditing()
                Exit Sub
            Case SelectTextMatrixIndex.gcintSelectIdx_RoomHinban2
                Exit Sub
            Case SelectTextMatrixIndex.gcintSelectIdx_Division
                '摘要
                sender.StartEditing()
                Exit Sub
            Case Else
        End Select

    End Sub

    Private Sub cmdKikiInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKikiInit.Click

        Dim I As Short
        Dim SET_STR As String
        Dim J As Short


        ' gintHinbanSw and mstrKikiChg are checked only after the dialog has closed and been
        ' disposed.
        Call diaKiki.ShowDialog()
        Call diaKiki.Dispose()

        '現判別の状態が変わっていたら上書きする
        If mintNowBase_HinbanSw <> gintHinbanSw Then
            mintNowBase_HinbanSw = gintHinbanSw
            setNowBaseFlg(gintHinbanSw)
        End If

        If mstrKikiChg = 1 Then
            mstrKikiChg = 0
            ' Rows are walked from the bottom up to row 3, so removing a row does not shift rows
            ' not yet visited. Rows whose column 41 is above 50 are removed.
            For I = flexSelect.Rows.Count - 1 To 3 Step -1
                If flexSelect(I, 41) > 50 Then
                    flexSelect.RemoveItem(I)
                End If
            Next I
            fraMess.Visible = True
            fraMess.BringToFront()
            ' DoEvents lets the message frame paint before AutoHinbanNew runs.
            Application.DoEvents()
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            AutoHinbanNew()
            ' mintAutoSwFlg is 1 only for the duration of the cmdSWFlg click and is reset to 0
            ' right after it.
            mintAutoSwFlg = 1
            Call cmdSWFlg.PerformClick()
            mintAutoSwFlg = 0

            fraMess.Visible = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Else
            ' When mstrKikiChg is not 1, no rows are removed and only CalcEffect is called.
            CalcEffect()
        End If

        SET_STR = ""
        J = 0
        ' For every data row from row 3, column 28 is refilled from GetHood_OEM of the trimmed
        ' column 26 text. flexOther does the same from column 9 into column 11, starting at row 1.
        For J = 3 To flexSelect.Rows.Count - 1
            SET_STR = Trim(CStr(flexSelect(J, 26)))
            flexSelect(J, 28) = GetHood_OEM(SET_STR)
        Next J

        For J = 1 To flexOther.Rows.Count - 1
            SET_STR = Trim(CStr(flexOther(J, 9)))
            flexOther(J, 11) = GetHood_OEM(SET_STR)
        Next J

        ' The red text style is applied only when the grid has data rows: rows 3 onward of column
        ' 28 in flexSelect, and rows 1 onward of column 11 in flexOther. Styles.Add("Red") is
        ' called on each button click.
        If flexSelect.Rows.Count = 3 Then
        Else
            Dim st As C1.Win.C1FlexGrid.CellStyle = Me.flexSelect.Styles.Add("Red")
            st.ForeColor = System.Drawing.Color.Red
            Dim rg As C1.Win.C1FlexGrid.CellRange = Me.flexSelect.GetCellRange(3, 28, flexSelect.Rows.Count - 1, 28)
            rg.Style = st
        End If

        If flexOther.Rows.Count = 1 Then
        Else
            Dim st As C1.Win.C1FlexGrid.CellStyle = Me.flexOther.Styles.Add("Red")
            st.ForeColor = System.Drawing.Color.Red
            Dim rg As C1.Win.C1FlexGrid.CellRange = Me.flexOther.GetCellRange(1, 11, flexOther.Rows.Count - 1, 11)
            rg.Style = st
        End If
    End Sub

End Class
