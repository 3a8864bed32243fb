' Selects, on the drawing shown in the current tab, the shapes of a main piece and of every piece
' reachable from it through the point grid, so they can be moved together. The point grid
' (flexPoint) links each piece ID in column 0 to a partner ID in the AiteID column. Shapes in
' mcolZukeis are matched to pieces by the seventh comma-separated field of their strStrings. The
' traversal first gathers the main piece's direct partners and then walks outward from each one
' breadth-first, using the flexDelBuzai grid as a work queue. The main piece's own shape is
' selected last.
Option Strict Off
Option Explicit On

Imports EFanPlanPh06.basConstants      ' 定数定義モジュール
Imports EFanPlanPh06.basGeneral        ' 汎用モジュール
Imports EFanPlanPh06.basEnumConstants  ' 列挙体定数定義モジュール
Imports EFanPlanPh06.basZumen          ' 図面共通モジュール
Imports EFanPlanPh06.basSetDuctA       ' 対空気搬送経路グリッド定数定義モジュール
Imports EFanPlanPh06.basBElement       ' ダクト要素
Imports EFanPlanPh06.basCommon         ' 共通モジュール
Imports EFanPlanPh06.Base64.Base64Code ' Base64コード変換モジュール

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------
    '概要: 本体建材の移動選択
    '処理: 
    '       
    '----------------------------------------------------------------------
    Private Sub Hontai_Buzai_MoveSelect(ByVal intBuzaiID_H As Short)

        Dim j As Short = 0

        ' Filled by SplitStringByDelimiter for each shape; v(6) is compared against piece IDs
        ' throughout.
        Dim v As String() = {}

        '要素属性数
        Dim shtCol As Short

        Dim shtBuzaiID_2 As Short = 0
        Dim shtBuzaiID_1 As Short = 0

        Dim shtBuzaiID As Short = 0
        Dim shtBuzaiID_Row As Short = 0
        Dim shtCnt_Point As Short = 0
        Dim shtRow_Point As Short = 0
        Dim shtSub_Point As Short = 0
        Dim shtRow_Conn As Short = 0
        Dim shtZumen As Short

        ' Direct partner IDs of the main piece, filled in the order their point rows are found;
        ' shtCnt_Point counts the used slots.
        Dim ZumenID_Point(100) As Short

        Dim shtCnt_Search As Short = 0
        Dim shtRow As Short

        ' Parallel arrays recording blocked sub-points: a piece ID in ZumenID_Sub and, at the same
        ' index, the SubNo on that piece that the queue walk must not follow.
        Dim ZumenID_Sub(10) As Short
        Dim Buzai_Sub(10) As Short

        Dim shtCnt_Sub As Short

        Dim Zumen As Zukei

        shtCnt_Sub = 0

        '図面ＩＤを取得
        shtZumen = TabControl.SelectedIndex + 1

        ' The shtZumen value derived above is the current tab index plus one, so the first tab is
        ' drawing 1; only shapes with that intZumenID are ever queued.
        For shtCnt_Search = 0 To 100
            ZumenID_Point(shtCnt_Search) = 0
        Next

        For shtCnt_Search = 0 To 10
            ZumenID_Sub(shtCnt_Search) = 0
            Buzai_Sub(shtCnt_Search) = 0
        Next

        '全図面の選択を解除する
        For Each Zumen In mcolZukeis
            ' Every selection flag is cleared first, so that blnSelect below means "already
            ' visited in this call".
            If Zumen.blnSelect = True Then
                Zumen.blnSelect = False
            End If
            Zumen = Nothing
        Next

        '拡張建材情報を取得する
        shtCnt_Point = 0

        '本体建材と拡張建材で同じ建材分類のものの建材IDを取得
        shtBuzaiID_Row = flexPoint.FindRow(CStr(intBuzaiID_H), 1, 0, False, True, False)

        ' FindRow returns -1 when the ID is absent in column 0, leaving shtCnt_Point at 0 and
        ' skipping the whole traversal except the final selection.
        If shtBuzaiID_Row <> -1 Then
            'ポイントを探す
            For j = shtBuzaiID_Row To flexPoint.Rows.Count - 1
                ' The scan runs to the last grid row instead of stopping at the first non-matching
                ' row, so point rows for the ID need not be contiguous.
                If flexPoint.Item(j, 0) = intBuzaiID_H Then

                    ' Partner values 0 and 9999 are never treated as real pieces.
                    If CIntSafty(flexPoint.Item(j, PointIndex.AiteID)) <> 0 And CIntSafty(flexPoint.Item(j, PointIndex.AiteID)) <> 9999 Then

                        ZumenID_Point(shtCnt_Point) = CIntSafty(flexPoint.Item(j, PointIndex.AiteID))
                        shtCnt_Point = shtCnt_Point + 1

                    End If

                End If
            Next
        End If

        '拡張建材との接続ポイントから接続先の建材を検索
        For shtCnt_Search = 0 To shtCnt_Point - 1

            shtBuzaiID = ZumenID_Point(shtCnt_Search)

            ' Keeping only the header row (row 0) empties the queue before each direct partner is
            ' processed.
            flexDelBuzai.Rows.Count = 1

            shtBuzaiID_Row = flexPoint.FindRow(CStr(shtBuzaiID), 1, 0, False, True, False)

            If shtBuzaiID_Row <> -1 Then
                'ポイントを探す
                For j = shtBuzaiID_Row To flexPoint.Rows.Count - 1
                    If flexPoint.Item(j, 0) = shtBuzaiID Then

                        shtBuzaiID_2 = CIntSafty(flexPoint.Item(j, PointIndex.AiteID))

                        ' The main piece is excluded so the walk never leads back through it.
                        If shtBuzaiID_2 <> 0 And shtBuzaiID_2 <> 9999 And shtBuzaiID_2 <> intBuzaiID_H Then

                            ' A "t" row records a blocked sub-point on the partner. For example,
                            ' AiteSubNo 2 stores 3 and any other value stores 2, so a later point
                            ' on that partner with that SubNo is skipped in the queue walk.
                            If flexPoint.Item(j, 9) = "t" Then

                                Debug.Print(CStr(flexPoint.Item(j, 7) & " " & flexPoint.Item(j, 8)))

                                ZumenID_Sub(shtCnt_Sub) = CIntSafty(flexPoint.Item(j, PointIndex.AiteID))

                                If CIntSafty(flexPoint.Item(j, PointIndex.AiteSubNo)) = 2 Then
                                    Buzai_Sub(shtCnt_Sub) = 3
                                Else
                                    Buzai_Sub(shtCnt_Sub) = 2
                                End If

                                shtCnt_Sub = shtCnt_Sub + 1

                            End If

                            'マップを検索する

                            For Each Zumen In mcolZukeis
                                shtCol = SplitStringByDelimiter(Zumen.strStrings, v, ",")

                                ' Only the first shape with this ID decides the case. If it is
                                ' already selected or lies on another drawing, the row is skipped
                                ' via NextPoint. If no shape has the ID at all, the loop ends and
                                ' the partner is still queued.
                                If CDbl(v(6)) = shtBuzaiID_2 Then
                                    If Zumen.blnSelect = True Then
                                        GoTo NextPoint
                                    ElseIf Zumen.intZumenID <> shtZumen Then
                                        GoTo NextPoint
                                    Else
                                        Exit For
                                    End If
                                End If

                            Next

                            ' Appends the partner to the tail of the queue.
                            With Me.flexDelBuzai
                                .Rows.Count = .Rows.Count + 1
                                flexDelBuzai(.Rows.Count - 1, 0) = CIntSafty(flexPoint.Item(j, PointIndex.AiteID))
                            End With

                            ' For "P"/"p" rows, flexConn is searched in column 0 and then in
                            ' column 1 to find the piece on the other side of the connection.
                            If flexPoint.Item(j, 9) = "P" Or flexPoint.Item(j, 9) = "p" Then

                                shtBuzaiID_1 = 0

                                shtRow_Conn = flexConn.FindRow(CStr(shtBuzaiID_2), 1, 0, False, True, False)
                                If shtRow_Conn <> -1 Then

                                    shtBuzaiID_1 = CIntSafty(flexConn.Item(shtRow_Conn, ConnIndex.BuzaiID_2))

                                Else

                                    shtRow_Conn = flexConn.FindRow(CStr(shtBuzaiID_2), 1, 1, False, True, False)

                                    If shtRow_Conn <> -1 Then
                                        shtBuzaiID_1 = CIntSafty(flexConn.Item(shtRow_Conn, ConnIndex.BuzaiID_1))
                                    End If

                                End If

                            End If

                        End If

                    End If
' Target of the skips above, so skipped rows still advance j.
NextPoint:
                Next

            End If

            ' The piece is selected only after its points have been scanned. Every matching shape
            ' of type 43 is selected and the scan continues; the first matching shape of any other
            ' type is selected and ends the scan.
            For Each Zumen In mcolZukeis
                shtCol = SplitStringByDelimiter(Zumen.strStrings, v, ",")

                If CDbl(v(6)) = shtBuzaiID Then

                    Zumen.blnSelect = True

                    If Zumen.intType = 43 Then
                    Else
                        Exit For
                    End If

                End If
            Next


            'サブを検索する
            Do Until flexDelBuzai.Rows.Count = 1

                ' Always takes the front of the queue (row 1); it is removed at the end of this
                ' iteration.
                shtBuzaiID = CShort(flexDelBuzai.Item(1, 0))

                shtBuzaiID_Row = flexPoint.FindRow(CStr(shtBuzaiID), 1, 0, False, True, False)

                If shtBuzaiID_Row <> -1 Then
                    'ポイントを探す

                    For j = shtBuzaiID_Row To flexPoint.Rows.Count - 1
                        If flexPoint.Item(j, 0) = shtBuzaiID Then

                            shtBuzaiID_2 = CIntSafty(flexPoint.Item(j, PointIndex.AiteID))


                            'マップを検索する

                            For Each Zumen In mcolZukeis
                                shtCol = SplitStringByDelimiter(Zumen.strStrings, v, ",")

                                ' A partner is reset to 0, meaning "do not queue", when its first
                                ' shape is already selected or belongs to another drawing.
                                If CDbl(v(6)) = shtBuzaiID_2 Then
                                    If Zumen.blnSelect = True Then
                                        shtBuzaiID_2 = 0
                                    End If
                                    If Zumen.intZumenID <> shtZumen Then
                                        shtBuzaiID_2 = 0
                                    End If
                                    Exit For
                                End If
                            Next

                            shtRow = 0

                            ' Applies the blocked sub-points recorded from "t" rows: a point of
                            ' this piece whose SubNo matches a recorded entry is not followed.
                            For shtRow = 0 To shtCnt_Sub - 1

                                If ZumenID_Sub(shtRow) = shtBuzaiID Then
                                    If Buzai_Sub(shtRow) = CIntSafty(flexPoint.Item(j, PointIndex.SubNo)) Then
                                        shtBuzaiID_2 = 0
                                    End If
                                End If

                            Next

                            ' The same 0, 9999 and main-piece exclusions apply to queued IDs.
                            If shtBuzaiID_2 <> 0 And shtBuzaiID_2 <> 9999 And shtBuzaiID_2 <> intBuzaiID_H Then
                                With Me.flexDelBuzai
                                    .Rows.Count = .Rows.Count + 1
                                    flexDelBuzai(.Rows.Count - 1, 0) = CIntSafty(flexPoint.Item(j, PointIndex.AiteID))
                                End With


                                ' Here the connection lookup is used: the piece on the other side
                                ' of a "P"/"p" connection is checked, and its partners are queued
                                ' as well.
                                If flexPoint.Item(j, 9) = "P" Or flexPoint.Item(j, 9) = "p" Then

                                    shtBuzaiID_1 = 0

                                    shtRow_Conn = flexConn.FindRow(CStr(shtBuzaiID_2), 1, 0, False, True, False)
                                    If shtRow_Conn <> -1 Then

                                        shtBuzaiID_1 = CIntSafty(flexConn.Item(shtRow_Conn, ConnIndex.BuzaiID_2))

                                    Else

                                        shtRow_Conn = flexConn.FindRow(CStr(shtBuzaiID_2), 1, 1, False, True, False)

                                        If shtRow_Conn <> -1 Then
                                            shtBuzaiID_1 = CIntSafty(flexConn.Item(shtRow_Conn, ConnIndex.BuzaiID_1))
                                        End If

                                    End If

                                    'マップを検索する

                                    For Each Zumen In mcolZukeis
                                        shtCol = SplitStringByDelimiter(Zumen.strStrings, v, ",")

                                        ' As with direct partners, the connected piece is dropped
                                        ' when its shape is already selected or lies on another
                                        ' drawing.
                                        If CDbl(v(6)) = shtBuzaiID_1 Then
                                            If Zumen.blnSelect = True Then
                                                shtBuzaiID_1 = 0
                                            End If
                                            If Zumen.intZumenID <> shtZumen Then
                                                shtBuzaiID_1 = 0
                                            End If

                                            Exit For
                                        End If
                                    Next

                                    ' Only the connected piece's partners are queued, not the
                                    ' connected piece itself; they are not checked against
                                    ' blnSelect or the drawing here, but when each is dequeued its
                                    ' own points are filtered as above.
                                    If shtBuzaiID_1 <> 0 Then
                                        shtRow_Point = flexPoint.FindRow(CStr(shtBuzaiID_1), 1, 0, False, True, False)

                                        If shtRow_Point <> -1 Then

                                            'ポイント存在チェック
                                            For shtSub_Point = shtRow_Point To flexPoint.Rows.Count - 1
                                                If flexPoint.Item(shtSub_Point, 0) = shtBuzaiID_1 Then

                                                    shtBuzaiID_2 = CIntSafty(flexPoint.Item(shtSub_Point, PointIndex.AiteID))

                                                    If shtBuzaiID_2 <> 0 And shtBuzaiID_2 <> 9999 And shtBuzaiID_2 <> intBuzaiID_H Then

                                                        With Me.flexDelBuzai
                                                            .Rows.Count = .Rows.Count + 1
                                                            flexDelBuzai(.Rows.Count - 1, 0) = CIntSafty(flexPoint.Item(shtSub_Point, PointIndex.AiteID))

                                                        End With

                                                    End If

                                                End If
                                            Next

                                        End If
                                    End If

                                End If

                            End If

                        End If

                    Next

                End If

                ' Marks the dequeued piece as visited, so later neighbour checks skip it. The type
                ' 43 rule is the same as for the direct partners.
                For Each Zumen In mcolZukeis
                    shtCol = SplitStringByDelimiter(Zumen.strStrings, v, ",")

                    If CDbl(v(6)) = shtBuzaiID Then
                        Zumen.blnSelect = True

                        If Zumen.intType = 43 Then
                        Else
                            Exit For
                        End If

                    End If

                Next

                ' Dequeues the processed piece. The loop ends when only the header row remains.
                Me.flexDelBuzai.RemoveItem(1)


                If Me.flexDelBuzai.Rows.Count = 1 Then
                    Exit Do
                End If


            Loop

            '次のポイントを取得する
            ZumenID_Point(shtCnt_Search) = 0

        Next

        ' Selects only the first shape carrying the main piece's ID. Doing this last keeps its
        ' shapes unselected during the walk, which is harmless because the ID is excluded
        ' explicitly.
        For Each Zumen In mcolZukeis
            shtCol = SplitStringByDelimiter(Zumen.strStrings, v, ",")

            If CDbl(v(6)) = intBuzaiID_H Then
                Zumen.blnSelect = True
                Exit For
            End If
        Next

    End Sub

End Class
