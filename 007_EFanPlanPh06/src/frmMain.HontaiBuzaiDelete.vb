' Deletes a member identified by ID together with the members chained off it, and keeps the
' drawing tabs on loaded drawings only. Hontai_Buzai_Delete reads the point grid flexPoint to
' collect the members attached to the given ID. For each of those it walks onward through
' flexPoint and the connection grid flexConn, queuing further members in flexDelBuzai. Each member
' is removed by marking its Zukei in mcolZukeis as selected and raising the toolbar Delete
' handler, and the grids are searched afresh on every pass. The two tab handlers clamp the
' selected tab to L_W.ZumenCnt and switch the active page through L_W.ZumenID.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports AxTalsaZa
Imports EFanPlanPh06.basFanPlanning

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in three phases. First it collects the IDs attached to intBuzaiID_H. Then, for each
    ''' collected ID, it deletes that member and everything queued behind it. The root intBuzaiID_H
    ''' is deleted last. Every queue check excludes the root, so links that lead back to it are
    ''' never queued.
    ''' </summary>
    Private Sub Hontai_Buzai_Delete(ByVal intBuzaiID_H As Short)

        Dim InputArray() As String = New String() {}
        Dim clsTmp As Zukei
        Dim intElemnum As Short
        Dim intTgtBuzaiID As Short = 0
        Dim intConnectTargetID_H As Short = 0
        Dim intTgtBCnt As Short = 0
        Dim intPTarget As Short = 0
        Dim intPTargetD As Short = 0
        Dim intPoint As Short = 0
        Dim intCnt As Short = 0
        ' Holds the neighbour IDs of the root found in the first scan, indexed 0 to 100; it is
        ' filled from index 0, and intTgtBCnt counts the entries.
        Dim intConnPoint(100) As Short
        Dim intLoop As Short = 0
        Dim intRow As Short = 0
        Dim intID_SystemI_D As Short = 0

        Dim intCnt_D As Short
        Dim intDelPoint As Short


        For intLoop = 0 To 100
            intConnPoint(intLoop) = 0
        Next

        PAC_Kousei.SW = 0

        ' Only the first selected shape has its flag cleared, because the loop exits after it.
        For Each clsTmp In mcolZukeis '1999.11.04 add
            If clsTmp.blnSelect Then
                clsTmp.blnSelect = False '1999.11.04 add
                Exit For '1999.11.04 add
            End If '1999.11.04 add
        Next clsTmp '1999.11.04 add

        intTgtBCnt = 0

        ' FindRow searches column 0 from row 1, below the header, case-insensitive and whole-cell,
        ' without wrap, and returns -1 when the ID is absent. Every row from the first hit to the
        ' end is then checked for the same ID in column 0.
        intPTarget = flexPoint.FindRow(CStr(intBuzaiID_H), 1, 0, False, True, False)

        'ターゲットに辿り着く図面がなくなるまで繰り返し
        If intPTarget <> -1 Then
            For intPoint = intPTarget To flexPoint.Rows.Count - 1
                'ターゲットが接続されていたら、
                If flexPoint.Item(intPoint, 0) = intBuzaiID_H Then
                    '対応する部材IDを取りだす
                    If CIntSafty(flexPoint.Item(intPoint, basSetDuctA.PointIndex.AiteID)) <> 0 And _
                    CIntSafty(flexPoint.Item(intPoint, basSetDuctA.PointIndex.AiteID)) <> 9999 Then
                        intConnPoint(intTgtBCnt) = CIntSafty(flexPoint.Item(intPoint, basSetDuctA.PointIndex.AiteID))
                        intTgtBCnt = intTgtBCnt + 1
                    End If

                End If
            Next intPoint
        End If

        'Connectioで接続されている部材を削除する
        '全ての部材が削除されるまでループをとばす
        For intLoop = 0 To intTgtBCnt - 1  'Minus1(1999.06.07) 

            intTgtBuzaiID = intConnPoint(intLoop)

            ' Cutting the grid to one row empties the queue but keeps the header, so queued IDs
            ' always start at row 1.
            flexDelBuzai.Rows.Count = 1

            intPTarget = flexPoint.FindRow(CStr(intTgtBuzaiID), 1, 0, False, True, False)
            If intPTarget <> -1 Then

                For intPoint = intPTarget To flexPoint.Rows.Count - 1
                    If flexPoint.Item(intPoint, 0) = intTgtBuzaiID Then

                        intConnectTargetID_H = CIntSafty(flexPoint.Item(intPoint, basSetDuctA.PointIndex.AiteID))

                        ' A partner is followed only if it is non-zero, not 9999 and not the root.
                        If intConnectTargetID_H <> 0 And intConnectTargetID_H <> 9999 And intConnectTargetID_H <> intBuzaiID_H Then
                            ' Rows flagged t are not queued for deletion. Instead, the matching
                            ' link on the partner's side is cleared.
                            If flexPoint.Item(intPoint, 9) = "t" Then
                                '他の部材のCStrの時
                                Debug.Print(flexPoint.Item(intPoint, 7) & " " & flexPoint.Item(intPoint, 8))
                                Dim intPoint_Bef, intPoint_Next As Short
                                Dim intSubNo, intRowBef As Short
                                'flexPointから、Connectするデータを削除する。
                                intCnt_D = 0
                                intRowBef = 0
                                intPoint_Bef = CIntSafty(flexPoint.Item(intPoint, basSetDuctA.PointIndex.AiteID))
                                intPoint_Next = CIntSafty(flexPoint.Item(intPoint, basSetDuctA.PointIndex.AiteSubNo))
                                intDelPoint = CIntSafty(flexPoint.Item(intPoint, basSetDuctA.PointIndex.BuzaiID))
                                intSubNo = CIntSafty(flexPoint.Item(intPoint, basSetDuctA.PointIndex.SubNo))

                                intRowBef = flexPoint.FindRow(CStr(intPoint_Bef), 1, 0, False, True, False)
                                If intRowBef <> -1 Then
                                    '他の部材側のConnectしている部材を検索。
                                    For intCnt_D = intRowBef To flexPoint.Rows.Count - 1
                                        If flexPoint.Item(intCnt_D, 7) = intDelPoint Then
                                            If flexPoint.Item(intCnt_D, 8) = intSubNo Then
                                                flexPoint.Item(intCnt_D, 7) = 0
                                                flexPoint.Item(intCnt_D, 8) = 0
                                                flexPoint.Item(intCnt_D, 9) = ""
                                                Exit For
                                            End If
                                        End If
                                    Next intCnt_D
                                End If
                            Else
                                ' Any other flag queues the partner for deletion.
                                flexDelBuzai.Rows.Count += 1
                                flexDelBuzai.Item(flexDelBuzai.Rows.Count - 1, 0) = CIntSafty(flexPoint.Item(intPoint, basSetDuctA.PointIndex.AiteID))
                                If (flexPoint.Item(intPoint, 9) = "P" _
                                Or flexPoint.Item(intPoint, 9) = "p") Then
                                    'Connectされている部材を探して削除
                                    intID_SystemI_D = 0
                                    ' The partner is looked up in flexConn column 0 first, taking
                                    ' BuzaiID_2 from that row. If it is not found there, column 1
                                    ' is tried and BuzaiID_1 is taken, which is the member on the
                                    ' other side of the connection row.
                                    intRow = flexConn.FindRow(CStr(intConnectTargetID_H), 1, 0, False, True, False)
                                    If intRow <> -1 Then
                                        intID_SystemI_D = CIntSafty(flexConn.Item(intRow, ConnIndex.BuzaiID_2))
                                    Else
                                        intRow = flexConn.FindRow(CStr(intConnectTargetID_H), 1, 1, False, True, False)
                                        If intRow <> -1 Then
                                            intID_SystemI_D = CIntSafty(flexConn.Item(intRow, ConnIndex.BuzaiID_1))
                                        End If
                                    End If

                                    ' Zero means no connection row matched. Otherwise every valid
                                    ' partner of that connected member, other than the root, is
                                    ' queued as well.
                                    If intID_SystemI_D <> 0 Then
                                        intPTargetD = flexPoint.FindRow(CStr(intID_SystemI_D), 1, 0, False, True, False)
                                        If intPTargetD <> -1 Then
                                            For intCnt = intPTargetD To flexPoint.Rows.Count - 1
                                                If flexPoint.Item(intCnt, 0) = intID_SystemI_D Then
                                                    ' Reusing intConnectTargetID_H does not disturb the
                                                    ' outer scan, because it is reloaded at the start of
                                                    ' each outer row.
                                                    intConnectTargetID_H = CIntSafty(flexPoint.Item(intCnt, basSetDuctA.PointIndex.AiteID))

                                                    If intConnectTargetID_H <> 0 And intConnectTargetID_H <> 9999 _
                                                            And intConnectTargetID_H <> intBuzaiID_H Then
                                                        flexDelBuzai.Rows.Count += 1
                                                        flexDelBuzai.Item(flexDelBuzai.Rows.Count - 1, 0) = CIntSafty(flexPoint.Item(intCnt, basSetDuctA.PointIndex.AiteID))
                                                    End If
                                                End If
                                            Next intCnt
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next intPoint
            End If

            'ターゲットに指定されている部材を削除する
            For Each clsTmp In mcolZukeis
                ' The seventh comma-separated field of strStrings is compared with the member ID,
                ' and the first shape that matches is marked selected.
                intElemnum = SplitStringByDelimiter(clsTmp.strStrings, InputArray, ",")
                If InputArray(6) = intTgtBuzaiID Then
                    clsTmp.blnSelect = True
                    Exit For
                End If
            Next clsTmp

            ' The scan above runs before this call, so its rows are read as they stood before the
            ' Delete handler runs.
            Call tlbMain_ButtonClick(Delete, _
                                    New System.EventArgs())

            ' Drains flexDelBuzai breadth-first: row 1 is the head, new IDs are appended at the
            ' end, and the head is removed after its member is deleted. Example: with a queue of
            ' header, 41, 42, ID 41 is expanded (say adding 50), deleted and removed, leaving
            ' header, 42, 50.
            Do
                ' A queue holding only the header ends the drain before anything is read.
                If flexDelBuzai.Rows.Count = 1 Then Exit Do
                intTgtBuzaiID = CShort(flexDelBuzai.Item(1, 0))

                intPTarget = flexPoint.FindRow(CStr(intTgtBuzaiID), 1, 0, False, True, False)
                If intPTarget <> -1 Then
                    For intPoint = intPTarget To flexPoint.Rows.Count - 1
                        If flexPoint.Item(intPoint, 0) = intTgtBuzaiID Then

                            intConnectTargetID_H = CIntSafty(flexPoint.Item(intPoint, basSetDuctA.PointIndex.AiteID))

                            ' This is the same scan as the first pass, except that t rows are
                            ' queued like any other row instead of having their partner link
                            ' cleared.
                            If intConnectTargetID_H <> 0 And intConnectTargetID_H <> 9999 And intConnectTargetID_H <> intBuzaiID_H Then
                                flexDelBuzai.Rows.Count += 1
                                flexDelBuzai.Item(flexDelBuzai.Rows.Count - 1, 0) = CIntSafty(flexPoint.Item(intPoint, basSetDuctA.PointIndex.AiteID))

                                If (flexPoint.Item(intPoint, 9) = "P" _
                                Or flexPoint.Item(intPoint, 9) = "p") Then
                                    'Connectされている部材を探して削除
                                    intID_SystemI_D = 0

                                    intRow = flexConn.FindRow(CStr(intConnectTargetID_H), 1, 0, False, True, False)
                                    If intRow <> -1 Then
                                        intID_SystemI_D = CIntSafty(flexConn.Item(intRow, ConnIndex.BuzaiID_2))
                                    Else
                                        intRow = flexConn.FindRow(CStr(intConnectTargetID_H), 1, 1, False, True, False)
                                        If intRow <> -1 Then
                                            intID_SystemI_D = CIntSafty(flexConn.Item(intRow, ConnIndex.BuzaiID_2))
                                        End If
                                    End If

                                    If intID_SystemI_D <> 0 Then
                                        intPTargetD = flexPoint.FindRow(CStr(intID_SystemI_D), 1, 0, False, True, False)
                                        If intPTargetD <> -1 Then
                                            For intCnt = intPTargetD To flexPoint.Rows.Count - 1
                                                If flexPoint.Item(intCnt, 0) = intID_SystemI_D Then
                                                    intConnectTargetID_H = CIntSafty(flexPoint.Item(intCnt, basSetDuctA.PointIndex.AiteID))

                                                    If intConnectTargetID_H <> 0 And intConnectTargetID_H <> 9999 _
                                                            And intConnectTargetID_H <> intBuzaiID_H Then
                                                        flexDelBuzai.Rows.Count += 1
                                                        flexDelBuzai.Item(flexDelBuzai.Rows.Count - 1, 0) = CIntSafty(flexPoint.Item(intCnt, basSetDuctA.PointIndex.AiteID))
                                                    End If
                                                End If
                                            Next intCnt
                                        End If
                                    End If

                                End If


                            End If
                        End If
                    Next intPoint
                End If

                'ターゲットに指定されている部材を削除する
                For Each clsTmp In mcolZukeis
                    ' Marks the queued member's shape the same way as for the collected members.
                    intElemnum = SplitStringByDelimiter(clsTmp.strStrings, InputArray, ",")
                    If InputArray(6) = intTgtBuzaiID Then
                        clsTmp.blnSelect = True
                        Exit For
                    End If
                Next clsTmp

                '2000.06.23
                Call tlbMain_ButtonClick(Delete, _
                                        New System.EventArgs())

                ' Row 1 is removed only after the Delete call, so IDs appended during this pass
                ' stay behind the current head.
                flexDelBuzai.RemoveItem(1)

                If flexDelBuzai.Rows.Count = 1 Then

                    Exit Do
                End If
            Loop

            ' Clears the slot once its member and its queue have been handled.
            intConnPoint(intLoop) = 0

        Next intLoop

        'ターゲットに指定されている部材を削除する
        For Each clsTmp In mcolZukeis
            ' With all attached members handled, the root's own shape is marked and deleted last.
            intElemnum = SplitStringByDelimiter(clsTmp.strStrings, InputArray, ",")
            If InputArray(6) = intBuzaiID_H Then
                clsTmp.blnSelect = True
                Exit For
            End If
        Next clsTmp

        '2000.06.23
        Call tlbMain_ButtonClick(Delete, _
                                New System.EventArgs())


    End Sub

    ''' <summary>
    ''' [NO350_9]削除後にファイル名非表示となる為追加修正 20090909
    ''' </summary>
    Private Sub TabControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.Click

        ' iTemp is zero-based, while ZumenCnt counts loaded drawings.
        Dim iTemp As Integer = TabControl.SelectedIndex

        ' Example: with two drawings, clicking index 2 gives 2 + 1 > 2, so the selection moves
        ' back to index 1. With no drawings loaded, the index becomes -1.
        If iTemp + 1 > basFanPlanning.L_W.ZumenCnt Then
            'タブがクリックされた時、まだファイルが読み込まれていない場合、
            '数の最後のタブを選択する。
            TabControl.SelectedIndex = basFanPlanning.L_W.ZumenCnt - 1
        End If



    End Sub
    ''' <summary>
    ''' [NO350_9]削除後にファイル名非表示となる為追加修正 20090909
    ''' </summary>
    Private Sub TabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        Dim Cnt As Short
        Dim cnt_p As Short

        ' cnt_p is -1 when no tab is selected.
        cnt_p = TabControl.SelectedIndex
        If cnt_p = -1 Then Exit Sub

        Cnt = L_W.ZumenID - 1

        ' With no drawing loaded there is no page to switch to.
        If L_W.ZumenCnt = 0 Then Exit Sub
        ' Setting SelectedIndex to a different value raises this event again, so the page switch
        ' happens in that second call and this one simply returns.
        If cnt_p + 1 > L_W.ZumenCnt Then
            'タブが選択された時、まだファイルが読み込まれていない場合、
            '数の最後のタブを選択する。
            TabControl.SelectedIndex = L_W.ZumenCnt - 1
            Exit Sub
        End If

        ' ZumenID is one-based and the tab index is zero-based, so the page is reloaded only when
        ' the chosen tab differs from the current drawing. Example: selecting tab 1 while ZumenID
        ' is 1 gives 1 <> 2, so ZumenID becomes 2.
        If L_W.ZumenID <> cnt_p + 1 Then
            If cnt_p <= L_W.ZumenCnt Then
                Me.Cursor = Cursors.WaitCursor

                L_W.ZumenID = cnt_p + 1

                Cnt = L_W.ZumenID - 1


                ' If preparing the page fails, the cursor is restored and the after-processing,
                ' display and repaint are skipped. ZumenID is already set to the new tab at that
                ' point.
                If Not ProcessPageInPlanning() Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                ProcessPageInPlanningAfter()
                DisplayPage()

                ' Both window states dock the tab's viewer to fill the tab.
                If Me.WindowState = FormWindowState.Maximized Then
                    leadMain(cnt_p).Dock = DockStyle.Fill
                Else
                    leadMain(cnt_p).Dock = DockStyle.Fill

                End If

                'going to element mode
                ChangeMode(0)
                ' The repaint comes after the docking and the mode change, so the viewer draws
                ' with its final layout and mode.
                leadMain(cnt_p).ForceRepaint()
                Me.Cursor = Cursors.Default

            End If
        End If
    End Sub

End Class
