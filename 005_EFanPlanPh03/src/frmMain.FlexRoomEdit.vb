' Handles form startup and editing of the room grid flexRoom. On load, the form runs from the
' executable's folder and quits if CheckExecute fails. It then lets gMesc.MescMode override gIni
' settings, builds the controls and restores a fixed-size window. BeforeEdit blocks locked cells
' and saves pre-edit values in mstrBeforeRoomType, mstrBeforeRoomColor and mstrBeforeNeedQ.
' AfterEdit compares against those values to set mintRevSw, copies code changes down to the
' flagged rows beneath, and then calls flexRoom_Sort, flexRoom_ColorBase and CalcFloor.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "コントロール初期設定"

    '-----------------------------------------------------------------------------
    '   機能    : フォームロード
    '
    '   因数    :  ARG1  -  なし
    '
    '   戻り値  :  なし
    '
    '-----------------------------------------------------------------------------
    Private Sub frmMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        'フォルダを設定
        ChDrive(My.Application.Info.DirectoryPath)
        ' Both the drive and the directory are switched to the executable's folder, so later
        ' relative paths resolve there.
        ChDir(My.Application.Info.DirectoryPath)

        '他プロジェクトからの埋め込み実行のチェック
        If CheckExecute() = False Then
            ' End stops the whole application, so nothing below runs when CheckExecute returns
            ' False.
            Me.Close()
            End
        End If

        '引渡しデータがMESCモード２の時に強制的にデータを設定する処理
        If gMesc.MescMode <> "" Then
            ' The mode codes set intEcoMode to 1 and differ only in the flags: "2" sets
            ' intCustomer to 1, "3" sets intEigyou to 1, and "119" leaves both 0. Any other
            ' non-empty mode leaves gIni unchanged.
            If gMesc.MescMode = "119" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "2" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 1
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "3" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 1
            End If
        End If

        '初期処理中フラグをセット
        Me.Tag = "Initialize"

        'コントロールの初期化
        InitiailizeControl()

        'iniファイルからウィンドウの状態を復元
        Me.WindowState = gIni.intWindowState
        Me.Top = gIni.lngTop
        Me.Left = gIni.lngLeft
        ' Maximum and minimum are both set to the size left by InitiailizeControl, so the user
        ' cannot resize the window.
        Me.MaximumSize = New System.Drawing.Size(Me.Width, Me.Height)
        Me.MinimumSize = New System.Drawing.Size(Me.Width, Me.Height)

    End Sub

#End Region

    ''' <summary>
    ''' Opens the room selection dialog and, only if it added rows, recolours the grid, recalculates
    ''' and puts the cursor on the first new row.
    ''' </summary>
    Private Sub cmdRoomAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRoomAdd.Click
        '   機能    : 居室追加ボタンクリック処理
        '   因数    :  ARG1
        '   戻り値  : なし

        Dim iPreRows As Short

        '居室選択画面を表示
        iPreRows = flexRoom.Rows.Count - 1
        ' iPreRows is the last row index before the dialog; for example, a fixed row plus three
        ' rooms gives 3.
        diaRoomSelect.ShowDialog()

        '検討日流用が有りの検討日流用を行ったときの処理回避すべく
        ' 居室選択で行数が増えたときだけ実行するようにする
        If iPreRows <> flexRoom.Rows.Count - 1 Then
            flexRoom_ColorBase()
            CalcFloor()
            ' With iPreRows 3 and two rooms added, the count becomes 6, so the cursor lands on row
            ' 4, the first new row, in column 8.
            flexRoom.Row = iPreRows + 1
            flexRoom.Col = 8
        End If

        Call flexRoom_Sort()

        ' The button is only ever enabled here, never disabled; it needs ZumenCnt above zero and
        ' at least one row besides row 0.
        If L_W.ZumenCnt > 0 And flexRoom.Rows.Count > 1 Then
            cmdZumen.Enabled = True
        End If

        flexRoom.Focus()

    End Sub

    ''' <summary>
    ''' The first Select reacts to the edited column; the second Select tracks changes in column 16,
    ''' so columns 8 to 10 pass through both.
    ''' </summary>
    Private Sub flexRoom_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexRoom.AfterEdit
        '   機能    :   フレックスの内容が変更されたアフタークリア処理
        '   因数    :   ARG1    e   -   
        '   戻り値  :   なし

        Dim iCode As Short
        Dim iNum As Short
        Dim iRow As Short
        Dim iCol As Short
        Dim iIndex As Short
        Dim i As Short


        iNum = 0
        iRow = 0
        i = 0

        ' sender is typed Object, so col is resolved at run time and gives the grid's current
        ' column.
        iCol = sender.col

        Select Case iCol
#Region "フロア"
            Case 5
                ' FindString gives a zero-based index, so the first floor becomes code 1; a miss
                ' gives -1 and so code 0.
                iNum = lstFloor.FindString(flexRoom(sender.Row, iCol)) + 1
                flexRoom(sender.Row, 2) = iNum
                iRow = sender.row + 1
                '次行へもフロアの変更を伝達して同一フロアの場合はフロアコードを変更する
                For i = iRow To flexRoom.Rows.Count - 1
                    If CIntSafty(flexRoom(i, flexRoomTextMatrixIndex.Syousai)) = 1 Then
                        flexRoom(i, 2) = iNum
                    Else
                        Exit For
                    End If
                Next

                ' Colouring runs after sorting so the colours match the new row order, and
                ' CalcFloor then totals the result.
                flexRoom_Sort()
                flexRoom_ColorBase()
                CalcFloor()
#End Region


            Case 6

            Case 11, 12
                '換気量、必要Q
                CalcFloor()

#Region "区分"
            Case 4
                iCode = 0
                iIndex = 0
                ' The index found in lstApplyKbnName reads the item at the same position in
                ' lstApplyKbn, so both lists must keep the same order, and the edited text must
                ' match an entry.
                iIndex = lstApplyKbnName.FindString(flexRoom(sender.Row, iCol))
                iCode = lstApplyKbn.Items(iIndex)
                flexRoom(sender.Row, 3) = iCode
                Dim iRoomKind As Short = 0
                ' Code 2 gives kind 0, codes 51 to 56 give kinds 1 to 6 (53 gives 3), and any
                ' other code gives kind 1.
                Select Case iCode
                    Case 2
                        iRoomKind = 0
                    Case 51 To 56
                        iRoomKind = iCode - 50
                    Case Else
                        iRoomKind = 1
                End Select
                flexRoom(sender.Row, 1) = iRoomKind
                '次行へも種類の変更を伝達して同一種類の場合は種類を変更する
                iRow = sender.row + 1
                ' Uses the same down-copy as the floor case, writing both the code and the kind.
                For i = iRow To flexRoom.Rows.Count - 1
                    If CIntSafty(flexRoom(i, flexRoomTextMatrixIndex.Syousai)) = 1 Then
                        flexRoom(i, 3) = iCode
                        flexRoom(i, 1) = iRoomKind
                    Else
                        Exit For
                    End If
                Next
                Call flexRoom_Sort()
                Call flexRoom_ColorBase()
                Call CalcFloor()
#End Region

            ' These branches use e.Row and e.Col, while the other branches read the grid's current
            ' row.
            Case 8, 9, 10
                '床面積、天井高さ、発熱量
                Call CalculateCapacity(e.Row, e.Col)
                Call CalcFloor()
            Case 14
                '人員密度
                Call CalculateCapacity(e.Row, e.Col)
                Call CalcFloor()

#Region "居室の種類 14項目目"
            Case 13
                ' For plan 80, change tracking is skipped.
                If L_W.PlanNo = 80 Then
                Else
                    ' The trimmed text is compared with the value saved by BeforeEdit or
                    ' ComboCloseUp; mintRevSw is only ever set to 1 here, never cleared.
                    If Trim(flexRoom.GetData(flexRoom.Row, 13)) <> Trim(mstrBeforeRoomType) Then
                        mintRevSw = 1
                    End If
                End If
#End Region

#Region "色分類"
            Case 21
                If L_W.PlanNo = 80 Then
                Else
                    If Trim(flexRoom.GetData(flexRoom.Row, 21)) <> Trim(mstrBeforeRoomColor) Then
                        mintRevSw = 1
                    End If
                    Dim colorstyl1 As C1.Win.C1FlexGrid.CellStyle
                    Dim colorstyl2 As C1.Win.C1FlexGrid.CellStyle
                    Dim rg1 As C1.Win.C1FlexGrid.CellRange
                    ' The named styles are added each time; the single cell becomes gold when its
                    ' text is "ﾍﾞｰｼﾞｭ色" and white otherwise.
                    colorstyl1 = flexRoom.Styles.Add("Gold")
                    colorstyl2 = flexRoom.Styles.Add("White")

                    If flexRoom(flexRoom.Row, 21) = "ﾍﾞｰｼﾞｭ色" Then
                        colorstyl1.BackColor = System.Drawing.Color.Gold
                        rg1 = flexRoom.GetCellRange(flexRoom.Row, 21, flexRoom.Row, 21)
                        rg1.Style = colorstyl1
                    Else
                        colorstyl2.BackColor = System.Drawing.Color.White
                        rg1 = flexRoom.GetCellRange(flexRoom.Row, 21, flexRoom.Row, 21)
                        rg1.Style = colorstyl2
                    End If
                End If
#End Region
        End Select

        ' Column 16 is compared, not the edited column, so edits to columns 8 to 10 flag a
        ' revision only when column 16 differs from its saved value.
        Select Case iCol
#Region "入力項目"
            Case 8, 9, 10, 16
                If L_W.PlanNo = 80 Then
                Else
                    If Trim(flexRoom.GetData(flexRoom.Row, 16)) <> Trim(mstrBeforeNeedQ) Then
                        mintRevSw = 1
                    End If
                End If
#End Region

        End Select

    End Sub

    Private Sub flexRoom_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexRoom.BeforeEdit
        '   機能    : フレックスのビフォアークリック
        '   因数    :  ARG1  -   e   - 
        '   戻り値  : なし
        Dim iRet As Short
        Dim iPreProRow As Short

        '排他チェック
        iRet = CIntSafty(sender(e.Row, flexRoomTextMatrixIndex.Syousai))
        If iRet = 1 Then
            e.Cancel = True
        Else
            iPreProRow = 0

            ' The last row has no next row, so iPreProRow stays 0 there; otherwise a flagged next
            ' row locks columns 9, 10 and 16.
            If e.Row < sender.rows.count - 1 Then
                iPreProRow = CIntSafty(sender(e.Row + 1, flexRoomTextMatrixIndex.Syousai))
            End If


            Select Case e.Col
                Case 5
                Case 6
                    ' Rows whose ApplyKbn is "全体", or whose ApplyKbnCode is 3, are locked in
                    ' columns 4, 6, 11, 12 and 13.
                    If sender(e.Row, flexRoomTextMatrixIndex.ApplyKbn) = "全体" Then
                        e.Cancel = True
                    Else
                        iRet = CIntSafty(sender(e.Row, flexRoomTextMatrixIndex.ApplyKbnCode))
                        If iRet = 3 Then
                            e.Cancel = True
                        Else
                        End If
                    End If

#Region "居室の種類 14項目目"
                Case 13
                    If sender(e.Row, flexRoomTextMatrixIndex.ApplyKbn) = "全体" Then
                        e.Cancel = True
                    Else
                        iRet = CIntSafty(sender(e.Row, flexRoomTextMatrixIndex.ApplyKbnCode))
                        If iRet = 3 Then
                            e.Cancel = True
                        Else
                            ' The saved value is what AfterEdit compares against to decide
                            ' mintRevSw.
                            mstrBeforeRoomType = flexRoom.GetData(e.Row, e.Col)
                        End If
                    End If
#End Region

#Region "色分類"
                Case 21
                    mstrBeforeRoomColor = flexRoom.GetData(e.Row, e.Col)
#End Region

                Case 8
                    ' Column 8 saves the value of column 16 without checking the next row, unlike
                    ' columns 9, 10 and 16.
                    mstrBeforeNeedQ = flexRoom.GetData(e.Row, 16)

                Case 9
                    If iPreProRow = 1 Then
                        e.Cancel = True
                    Else
                        mstrBeforeNeedQ = flexRoom.GetData(e.Row, 16)
                    End If

                Case 10
                    If iPreProRow = 1 Then
                        e.Cancel = True
                    Else
                        mstrBeforeNeedQ = flexRoom.GetData(e.Row, 16)
                    End If

                Case 16
                    If iPreProRow = 1 Then
                        e.Cancel = True
                    Else
                        mstrBeforeNeedQ = flexRoom.GetData(e.Row, 16)
                    End If

#Region "天井高さ計算によるフロア数"
                ' Columns 15 and 17 are always read-only.
                Case 15, 17
                    e.Cancel = True

#End Region

                Case 11, 12
                    If sender(e.Row, flexRoomTextMatrixIndex.ApplyKbn) = "全体" Then
                        e.Cancel = True
                    Else
                        iRet = CIntSafty(sender(e.Row, flexRoomTextMatrixIndex.ApplyKbnCode))
                        If iRet = 3 Then
                            e.Cancel = True
                        End If
                    End If

                Case 4
                    If sender(e.Row, flexRoomTextMatrixIndex.ApplyKbn) = "全体" Then
                        e.Cancel = True
                    Else
                        iRet = CIntSafty(sender(e.Row, flexRoomTextMatrixIndex.ApplyKbnCode))
                        If iRet = 3 Then
                            e.Cancel = True
                        End If
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' When a dropdown closes, the saved value is refreshed with the trimmed cell text, and
    ''' AfterEdit then compares against it.
    ''' </summary>
    Private Sub flexRoom_ComboCloseUp(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexRoom.ComboCloseUp

        Select Case e.Col
#Region "居室の種類 14項目目 2011/11/02"
            Case 13
                mstrBeforeRoomType = Trim(flexRoom.GetData(flexRoom.Row, 13))
#End Region

#Region "色分類"
            Case 21
                mstrBeforeRoomColor = Trim(flexRoom.GetData(flexRoom.Row, 21))
#End Region
        End Select

    End Sub


End Class
