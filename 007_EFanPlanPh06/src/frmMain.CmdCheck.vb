' Runs the plan check, switches between the planning and detail screens, rewrites part side tables
' from grids, and walks duct connections from each unit. cmdCheck_Click runs the connection checks
' in a fixed order and stops at the first one that fails, with mintMsgOn letting a caller run it
' without the final OK box. chkSetuzokuAll uses flexPoint's clngBuzaiNo2 column as its visit mark:
' it clears the column, numbers each unit port it starts from, and sets -1 on an unconnected
' point. UpdateGridTable and its wrappers share the gcmd command and clear its parameters before
' and after use.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' ダクト長の取り方（ProcessPageInPlanningStart で 0 と 1 に初期化し、ダクト長計算が使う）
    Private mintDuctPosLen As Short
    Private msngDuctLenB As Single

    ''' <summary>
    ''' 判定：削除された図形の部材・接続点を除き（BuzaiDataDeleteCheck）、本体から経路をたどって部材に本体ID を入れ
    ''' （SetHontaiID_Rev：別の本体や分岐・合流の逆接続なら mintBCDV_Chk = 1 でメッセージ済み）、接続口数・経路の接続・IAQ・
    ''' Sブロック・合流・空調機の各チェックを順に行い、最初の不合格で止める（各チェックがメッセージを出す）。
    ''' 呼び出し側が mintMsgOn = 1 にして呼んだときは、全部合格で 0 に戻す（1 のままなら不合格）。
    ''' </summary>
    Private Sub cmdCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheck.Click
        Call BuzaiDataDeleteCheck()
        ' SetHontaiID_Rev only sets this flag to 1 on failure. It is reset first so that a 1 left
        ' from an earlier check does not stop this one.
        mintBCDV_Chk = 0
        Call SetHontaiID_Rev()
        If mintBCDV_Chk = 1 Then Exit Sub
        If Not chkConectAll() Then Exit Sub
        If Not chkSetuzokuAll() Then Exit Sub
        If Not chkIAQConect() Then Exit Sub
        If Not chkSBoxConect() Then Exit Sub
        ' ZumenID is 1-based, and the plan tabs are selected with ZumenID - 1, so these checks get
        ' the current plan's zero-based index.
        If Not chkGouryuSetuzoku(CShort(L_W.ZumenID - 1)) Then Exit Sub
        If Not chkAirSetuzoku(CShort(L_W.ZumenID - 1)) Then Exit Sub
        If mintMsgOn = 1 Then
            mintMsgOn = 0
        Else
            MsgBox("判定ＯＫです。", MsgBoxStyle.OkOnly, "判定")
        End If
    End Sub

    ''' <summary>
    ''' 詳細設定画面へ（cmdSyousai_0、PhaseNo 10、自動保存停止）／プランニング画面へ（cmdSyousai_1、PhaseNo 9、自動保存再開）。
    ''' </summary>
    Private Sub cmdSyousai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSyousai_0.Click, cmdSyousai_1.Click
        ' cmdSyousai(0) is the "to detail" button, and any other sender is the "back to planning"
        ' button.
        If sender Is cmdSyousai(0) Then
            ' A range selection or paste still shown on the plan ends first (its frames are no plan shapes), as a click beside it ends it.
            If mcintRangeMode = 1 Then ChangeMode(2)
            Panel_0.Visible = False
            TabControl.Visible = False
            tlbMain.Visible = False
            Panel_1.Visible = True
            PanelKanki.Visible = False
            PanelSyousai.Visible = True
            PanelSyousai.Dock = DockStyle.Left
            L_W.PhaseNo = 10
            ' Auto-save stays stopped while the detail screen is shown and is started again on
            ' return to phase 9.
            AutoSaveTimer.Stop()
            ' 詳細の機器一覧 flexSystem2 は flexSystem の写し（フェーズ11の開始と同じ）。選択中の機器のダクトシートと P-Q を表示する。
            If flexSystem.Rows.Count > 1 Then
                ' The ducts' lengths and bends as the drawing gives them (kept where entered by hand).
                DuctLen_2()
                ' The plan is written first, as leaving for phase 11 or 12 does: the outlets' split (SetBunpai) and the P-Q read the saved parts and points.
                UpdateData()
                SetBunpai(flexDev)
                ' The sizes are set before copying so every target cell exists. Row 0 is not
                ' copied, so flexSystem2 keeps its own header row.
                flexSystem2.Cols.Count = flexSystem.Cols.Count
                flexSystem2.Rows.Count = flexSystem.Rows.Count
                For intRow As Integer = 1 To flexSystem.Rows.Count - 1
                    For intCol As Integer = 0 To flexSystem.Cols.Count - 1
                        flexSystem2(intRow, intCol) = flexSystem(intRow, intCol)
                    Next intCol
                Next intRow
                ' When no row was selected, moving to row 1 selects the first unit. Otherwise the
                ' selected row stays the same, so the row-change handler is called directly to
                ' show that unit's sheet and P-Q from the copied data.
                If flexSystem2.Row < 1 Then
                    flexSystem2.Row = 1
                Else
                    flexSystem2_RowColChange(flexSystem2, New System.EventArgs())
                End If
            End If
        Else
            PanelSyousai.Visible = False
            PanelKanki.Visible = False
            Panel_1.Visible = False
            Panel_0.Visible = True
            TabControl.Visible = True
            tlbMain.Visible = True
            L_W.PhaseNo = 9
            ' A detail calculation still running (its wait box, shown in phase 10 only) ends on the plan without its box.
            fraMess.Visible = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            AutoSaveTimer.Start()
        End If
    End Sub

    ''' <summary>
    ''' 部材の付属テーブル（tblBuzaiYuatu/Qhi24/PAC、tblKouseiPAC、tblLocalKanki）を、グリッドの 1 行目以降で書き直す。
    ''' 列は各 Index 列挙の名前と値（テーブルの列名と同じ）のとおり。
    ''' </summary>
    Private Function UpdateGridTable(ByVal strTable As String, ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid, ByVal typIndex As Type) As Boolean
        ' The enum's member names are the table's columns, and each member's value is the grid
        ' column it reads. For example, a member Width = 4 fills the table's Width column from
        ' grid column 4.
        Dim strNames() As String = [Enum].GetNames(typIndex)
        Dim intRow, i As Integer
        UpdateGridTable = False
        gcmd.Parameters.Clear()
        ' All rows are deleted first, so the table ends up holding exactly the grid's data rows. A
        ' grid with only its header row leaves the table empty.
        gcmd.CommandText = "DELETE from " & strTable
        gcmd.ExecuteNonQuery()
        ' The "?" placeholders are bound in the order the parameters are added. Both the column
        ' list and the parameter loop follow strNames, so they stay in the same order.
        gcmd.CommandText = "INSERT INTO " & strTable & " (" & String.Join(",", strNames) & ") values(" & String.Join(",", Enumerable.Repeat("?", strNames.Length)) & ")"
        For intRow = 1 To objTarget.Rows.Count - 1
            gcmd.Parameters.Clear()
            For i = 0 To strNames.Length - 1
                Dim objValue As Object = objTarget.Item(intRow, CInt([Enum].Parse(typIndex, strNames(i))))
                ' An empty grid cell (Nothing) is written as a database NULL.
                gcmd.Parameters.AddWithValue("@" & strNames(i), If(objValue Is Nothing, DBNull.Value, objValue))
            Next
            gcmd.ExecuteNonQuery()
        Next
        gcmd.Parameters.Clear()
        UpdateGridTable = True
    End Function

    ''' <summary>
    ''' Each wrapper pairs one side table with the enum that names its columns.
    ''' </summary>
    Private Function UpdateBuzaiDataYuatu(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Return UpdateGridTable("tblBuzaiYuatu", objTarget, GetType(BuzaiYuatuIndex))
    End Function
    Private Function UpdateBuzaiDataQhi24(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Return UpdateGridTable("tblBuzaiQhi24", objTarget, GetType(BuzaiQhi24Index))
    End Function
    Private Function UpdateBuzaiDataPAC(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Return UpdateGridTable("tblBuzaiPAC", objTarget, GetType(BuzaiPACIndex))
    End Function
    Private Function UpdateKouseiDataPAC(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Return UpdateGridTable("tblKouseiPAC", objTarget, GetType(KouseiPACIndex))
    End Function
    Private Function UpdateLocalData(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Return UpdateGridTable("tblLocalKanki", objTarget, GetType(LocalIndex))
    End Function

    ''' <summary>
    ''' 判定の接続チェック：各本体（flexSystem）の接続口（未使用 9999・相手なし 0 を除く）から、経路を ChkSetuzoku で一部材ずつ
    ''' たどる（返る相手の部材・接続点・径が次の入口、9999 で経路の終わり。入口 1 から入った分岐部材 B/C/c/T は、ChkSetuzoku が
    ''' たどる最初の分岐口のほかの分岐口（GetBungiCnt と同じく相手 0・9999 を除く）からも続ける）。ChkSetuzoku の不合格は
    ''' メッセージ済みで False。経路の後、相手のない接続点（離れたダクト端、つながっていないグリル、何にもつながっていない
    ''' 本体の接続口）があれば、その部材を選んで知らせ False。
    ''' </summary>
    Private Function chkSetuzokuAll() As Boolean
        Dim intRow, intPRow, intExit, i As Integer
        Dim intHontaiID, intBuzaiID, intSubNo, intDsize As Short
        Dim intSakiAiteID, intSakiAiteSubNo, intSakiAiteDsize As Short
        Dim intCnt As Short
        Dim strSyu As String
        Dim colHead As New Collection
        Dim intHead() As Short
        Dim strData() As String = New String() {}
        Dim intZumenID As Short
        Dim objZ As Zukei

        chkSetuzokuAll = False
        ' 接続済みの印（チェック欄）と分岐の逆配置のメッセージは判定ごとに初めから。
        For intPRow = 1 To flexPoint.Rows.Count - 1
            flexPoint.Item(intPRow, clngBuzaiNo2) = 0
        Next
        mintSetuzokuSw = 0
        intCnt = 0

        For intRow = 1 To flexSystem.Rows.Count - 1
            intHontaiID = CIntSafty(flexSystem.Item(intRow, HontaiIndex.HontID))
            For intPRow = 1 To flexPoint.Rows.Count - 1
                ' The point must belong to this unit's part and have a partner. A point marked
                ' 9999 (unused) or 0 (no partner) starts no path.
                If CIntSafty(flexPoint.Item(intPRow, clngBuzaiNo)) = CIntSafty(flexSystem.Item(intRow, HontaiIndex.BuzaiID)) _
                    AndAlso CIntSafty(flexPoint.Item(intPRow, clngSakima)) <> 0 AndAlso CIntSafty(flexPoint.Item(intPRow, clngSakima)) <> 9999 Then
                    ' Each port a walk starts from gets the next path number (1, 2, …) across all
                    ' units. The number is written as the point's mark and passed to ChkSetuzoku.
                    intCnt = intCnt + 1
                    flexPoint.Item(intPRow, clngBuzaiNo2) = intCnt
                    strSyu = CStr(flexPoint.Item(intPRow, clngSakiZumenID))
                    ' Each queued head holds a part ID, a point number and a duct size. Items are
                    ' taken from the front, so the queue is first in, first out.
                    colHead.Add(New Short() {CIntSafty(flexPoint.Item(intPRow, clngSakima)), CIntSafty(flexPoint.Item(intPRow, clngSakimaSubNo)), CIntSafty(flexPoint.Item(intPRow, clngDsize))})
                    ' Branch ports queued while walking a path are walked after that path ends.
                    ' The loop finishes when no heads are left.
                    Do While colHead.Count > 0
                        intHead = colHead.Item(1)
                        colHead.Remove(1)
                        intBuzaiID = intHead(0)
                        intSubNo = intHead(1)
                        intDsize = intHead(2)
                        Do
                            ' When ChkSetuzoku fails it has already shown its message, and the
                            ' function returns with its value still False.
                            If Not ChkSetuzoku(intBuzaiID, intSubNo, intDsize, strSyu, intSakiAiteID, intSakiAiteSubNo, intSakiAiteDsize, intCnt, intHontaiID, strSyu) Then Exit Function
                            ' When the part was entered at point 1, the first other point of the
                            ' part is the exit ChkSetuzoku follows. For a branch kind, any further
                            ' points that have a partner are queued. For example, a T entered at 1
                            ' with points 2 and 3 both connected continues on point 2 and queues
                            ' point 3.
                            If intSubNo = 1 Then
                                intExit = 0
                                For i = 1 To flexPoint.Rows.Count - 1
                                    If CIntSafty(flexPoint.Item(i, clngBuzaiNo)) = intBuzaiID AndAlso CIntSafty(flexPoint.Item(i, clngSubNo)) <> 1 Then
                                        If intExit = 0 Then
                                            intExit = i
                                            Dim strKind As String = AnsiLeftB(CStr(flexPoint.Item(i, clngSyu)), 1)
                                            ' Only the first byte of the point's kind text is
                                            ' compared. Any part that is not a branch stops after
                                            ' its first other point.
                                            If strKind <> "B" And strKind <> "C" And strKind <> "c" And strKind <> "T" Then Exit For
                                        ElseIf CIntSafty(flexPoint.Item(i, clngSakima)) <> 0 AndAlso CIntSafty(flexPoint.Item(i, clngSakima)) <> 9999 Then
                                            colHead.Add(New Short() {CIntSafty(flexPoint.Item(i, clngSakima)), CIntSafty(flexPoint.Item(i, clngSakimaSubNo)), CIntSafty(flexPoint.Item(i, clngDsize))})
                                        End If
                                    End If
                                Next i
                            End If
                            If intSakiAiteID = 0 Or intSakiAiteID = 9999 Then Exit Do
                            ' The partner returned by ChkSetuzoku becomes the next entry into the
                            ' path.
                            intBuzaiID = intSakiAiteID
                            intSubNo = intSakiAiteSubNo
                            intDsize = intSakiAiteDsize
                        Loop
                    Loop
                End If
            Next intPRow
        Next intRow

        ' 相手のない接続点（部材ID 0 の空き行は除く）。
        For intPRow = 1 To flexPoint.Rows.Count - 1
            If CIntSafty(flexPoint.Item(intPRow, clngBuzaiNo)) <> 0 AndAlso CIntSafty(flexPoint.Item(intPRow, clngSakima)) = 0 Then
                MsgBox("接続が完了していません。" & vbCrLf & "  確認してください。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "判定")
                intZumenID = 0
                ' Field 6 of a shape's comma-separated strings is its part ID, which is the same
                ' position cmdDraw writes it to. Every shape with that part ID is selected.
                For i = 1 To mcolZukeis.Count
                    objZ = mcolZukeis.Item(i)
                    Call SplitStringByDelimiter(objZ.strStrings, strData, ",")
                    If CIntSafty(strData(6)) = CIntSafty(flexPoint.Item(intPRow, clngBuzaiNo)) Then
                        objZ.blnSelect = True
                        intZumenID = objZ.intZumenID
                    End If
                    objZ = Nothing
                Next i
                ' The mark -1 shows the unconnected point. Only the first unconnected point found
                ' is reported.
                flexPoint.Item(intPRow, clngBuzaiNo2) = -1
                ' If the part is on another plan, that plan's tab is shown, using tab index
                ' ZumenID - 1.
                If intZumenID > 0 And intZumenID <> L_W.ZumenID Then TabControl.SelectedIndex = intZumenID - 1
                ChangeMode(2)
                Call leadMain(L_W.ZumenID - 1).ForceRepaint()
                Exit Function
            End If
        Next intPRow
        chkSetuzokuAll = True
    End Function

    ''' <summary>
    ''' 接続チェック（ChkSetuzoku）で、flexPoint の行 lngRow の部材（flexBuzai の同じ BuzaiID の行）に本体ID を入れる。
    ''' </summary>
    Private Sub Set_HontaiID(ByVal intHontaiID As Short, ByVal lngRow As Integer)
        Dim i As Integer
        ' Every part row with the point's part ID gets the unit ID. If no row matches, nothing
        ' changes.
        For i = 1 To flexBuzai.Rows.Count - 1
            If CIntSafty(flexBuzai.Item(i, BuzaiIndex.BuzaiID)) = CIntSafty(flexPoint.Item(lngRow, clngBuzaiNo)) Then
                flexBuzai.Item(i, BuzaiIndex.HontID) = intHontaiID
            End If
        Next
    End Sub

End Class
