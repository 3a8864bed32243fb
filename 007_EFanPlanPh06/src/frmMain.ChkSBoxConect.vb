' Checks, for each M symbol in the point grid, that the chain of linked elements leading away from
' its end 1 finishes on an accepted element, and stops at the first symbol that does not. The walk
' reads flexPoint rows keyed by point ID (column 0) and end number (column 1). It follows each
' row's link in columns 7, 8 and 9 to the next element, crosses ducts and bends to their opposite
' end, and jumps between paired P points through flexConn. On a rejected end it shows a message,
' selects the figures in mcolZukeis that carry the symbol's ID, switches the drawing tab if
' needed, repaints and returns False. It returns True only after every M symbol has passed.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region "フォーム変数定義"
#End Region

#Region "SブロックがBブロックに正しく接続されているかチェック"
    ''' <summary>
    ''' Sブロックが正しく接続されているかチェックする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function chkSBoxConect() As Boolean
        Dim intDec As Short = 0
        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim intTmp As Short
        Dim strTmp As String = ""
        Dim strMsg As String
        Dim udtZukei As Zukei = Nothing
        ' Drawing number of the last figure matched on error; it stays 0 when no figure matches,
        ' and then the tab is left unchanged.
        Dim intZumenID As Short = 0

        Dim arrZukeiData() As String
        ' ReDim to -1 starts the array empty before it is handed to SplitStringByDelimiter, whose
        ' result is read at field 6.
        ReDim arrZukeiData(-1)

        ' These accumulate the visited points as comma-separated lists, kept in step with each
        ' other with one entry per hop.
        Dim strPointA As String = ""
        Dim strPointK As String = ""
        Dim strPointC As String = ""

        Dim shtPointA As Short
        Dim shtPointK As Short
        ' Holds the element type letter of the point being moved to; it is a String despite the
        ' prefix.
        Dim shtPointC As String

        Dim shtNewPointA As Short
        Dim shtNewPointK As Short
        Dim shtNewPointC As String

        ' ID of the M symbol being checked; on error it is matched against field 6 of each
        ' figure's strStrings.
        Dim shtSubID As Short = 0
        Dim intHop As Integer = 0

        'チェック結果
        chkSBoxConect = False

        '補助点番号
        Dim intSubNo As Short = 0

        '現在の設計対象（風示）
        intSubNo = CShort(basFanPlanning.L_W.ZumenID) - 1

        '【Sブロック位置チェック】
        For j = 1 To flexPoint.Rows.Count - 1 Step 1
            ' A walk starts only from rows whose type column (2) is "M", and only from the row for
            ' end 1.
            If flexPoint.Item(j, 2) = "M" Then
                If flexPoint.Item(j, 1) = 1 Then

                    strPointA = ""
                    strPointK = ""
                    strPointC = ""

                    shtSubID = CShort(flexPoint.Item(j, 0))

                    ' Columns 7, 8 and 9 describe what is joined at this point: the linked point's
                    ' ID, the end at which it is joined, and its type letter.
                    shtPointA = CShort(flexPoint.Item(j, 7))
                    shtPointK = CShort(flexPoint.Item(j, 8))
                    shtPointC = CStr(flexPoint.Item(j, 9))

                    '-- 端点位置取得 --
                    'Ａ点
                    Select Case (shtPointC)
                        '*** ダクトから ***
                        Case "R", "J", "S", "U", "K", "L"
                            ' Entering a duct at one end means leaving from the other, so K is
                            ' flipped. For example, a link to R at end 1 continues from row (A,
                            ' 2).
                            If shtPointK = 1 Then
                                shtPointK = 2
                            Else
                                shtPointK = 1
                            End If
                        ' An M element is crossed the same way as a duct.
                        Case "M"
                            If shtPointK = 1 Then
                                shtPointK = 2
                            Else
                                shtPointK = 1
                            End If

                            '*** ベントから ***
                        Case "B", "C", "T", "c"
                            ' For a bend, any end other than 1 maps to 1 and end 1 maps to 2. With
                            ' ends 1 and 2 this is the same flip as for ducts, while an end 3
                            ' would also lead to 1.
                            If shtPointK <> 1 Then
                                shtPointK = 1
                            Else
                                shtPointK = 2
                            End If
                        ' A P point is continued through its partner in flexConn, whose columns 0
                        ' and 1 hold the two IDs of a pair in either order. For example, a pair
                        ' row (12, 30) with A = 30 gives A = 12, K = 1.
                        Case "P"
                            '-- Ｐ点 --
                            'Ａ位置
                            Dim intWk As Short = 0

                            For k = 1 To flexConn.Rows.Count - 1 Step 1
                                If flexConn(k, 0) = shtPointA Then
                                    intWk = CShort(flexConn(k, 1))
                                End If
                                If flexConn(k, 1) = shtPointA Then
                                    intWk = CShort(flexConn(k, 0))
                                End If
                                ' intWk is set only on a match, so the first matching row wins and
                                ' ends the search. If no row matches, A, K and C stay as they
                                ' were.
                                If intWk <> 0 Then
                                    shtPointC = "P"
                                    shtPointA = intWk
                                    shtPointK = 1
                                    Exit For
                                End If
                            Next
                        ' The auxiliary p point is paired through flexConn exactly as P is, and
                        ' keeps the lowercase type letter.
                        Case "p"
                            Dim intWk As Short = 0

                            '-- 補助Ｐ点 --
                            'Ａ位置
                            For k = 1 To flexConn.Rows.Count - 1 Step 1
                                If flexConn(k, 0) = shtPointA Then
                                    intWk = CShort(flexConn(k, 1))
                                End If
                                If flexConn(k, 1) = shtPointA Then
                                    intWk = CShort(flexConn(k, 0))
                                End If
                                If intWk <> 0 Then
                                    shtPointC = "p"
                                    shtPointA = intWk
                                    shtPointK = 1
                                    Exit For
                                End If
                            Next
                        ' These element types are always entered at end 1.
                        Case "H", "A", "E", "F", "X", "Y", "h", "G", "a"
                            shtPointK = 1
                    End Select

                    'Ａ点
                    strPointA = strPointA & shtPointA
                    'Ｋ点
                    strPointK = strPointK & shtPointK

                    ' The starting link is the first entry of each trail, so the trails are never
                    ' empty inside the walk.
                    strPointC = strPointC & shtPointC

                    ' The hop count restarts for each M symbol.
                    intHop = 0
                    Do
                        ' Each pass finds the row whose ID and end equal the current (A, K) and
                        ' replaces A, K and C with that row's link, so one pass moves one element
                        ' along the chain.
                        For i = 1 To flexPoint.Rows.Count - 1 Step 1
                            If shtPointA = flexPoint.Item(i, 0) Then
                                If shtPointK = flexPoint.Item(i, 1) Then
                                    'ヘッダ情報設定

                                    shtPointA = CShort(flexPoint.Item(i, 7))
                                    shtPointK = CShort(flexPoint.Item(i, 8))
                                    shtPointC = CStr(flexPoint.Item(i, 9))
                                    ' Column 5 of the matched row is kept. After the walk it
                                    ' belongs to the point feeding the final element, and it
                                    ' decides the result when that element is D, V or v.
                                    strTmp = CStr(flexPoint.Item(i, 5))

                                    Select Case (shtPointC)
                                        '*** ダクトから ***
                                        Case "R", "J", "S", "U", "K", "L"
                                            If shtPointK = 1 Then
                                                shtPointK = 2
                                            Else
                                                shtPointK = 1
                                            End If
                                        Case "M"
                                            If shtPointK = 1 Then
                                                shtPointK = 2
                                            Else
                                                shtPointK = 1
                                            End If

                                            '*** ベントから ***
                                        Case "B", "C", "T", "c"
                                            If shtPointK <> 1 Then
                                                shtPointK = 1
                                            Else
                                                shtPointK = 2
                                            End If
                                        Case "P"
                                            '-- Ｐ点 --
                                            'Ａ位置
                                            Dim intWk As Short = 0

                                            For k = 1 To flexConn.Rows.Count - 1 Step 1
                                                If flexConn(k, 0) = shtPointA Then
                                                    intWk = CShort(flexConn(k, 1))
                                                End If
                                                If flexConn(k, 1) = shtPointA Then
                                                    intWk = CShort(flexConn(k, 0))
                                                End If
                                                If intWk <> 0 Then
                                                    shtPointC = "P"
                                                    shtPointA = intWk
                                                    shtPointK = 1
                                                    Exit For
                                                End If
                                            Next
                                        Case "p"
                                            Dim intWk As Short = 0
                                            '-- 補助Ｐ点 --
                                            'Ａ位置
                                            For k = 1 To flexConn.Rows.Count - 1 Step 1
                                                If flexConn(k, 0) = shtPointA Then
                                                    intWk = CShort(flexConn(k, 1))
                                                End If
                                                If flexConn(k, 1) = shtPointA Then
                                                    intWk = CShort(flexConn(k, 0))
                                                End If
                                                If intWk <> 0 Then
                                                    shtPointC = "p"
                                                    shtPointA = intWk
                                                    shtPointK = 1
                                                    Exit For
                                                End If
                                            Next
                                        Case "H", "A", "E", "F", "X", "Y", "h", "G", "a"
                                            shtPointK = 1
                                        ' A link of 9999 with type "Z" is an end with nothing
                                        ' joined. The walk then looks for another row of the same
                                        ' point ID whose SubNo column is above 1 and whose link is
                                        ' real, and resumes from that row's own ID, end and type.
                                        ' If there is none, the next pass looks up this point's ID
                                        ' with the end number taken from the closed link, with C
                                        ' still "Z".
                                        Case "Z"
                                            If shtPointA = 9999 And shtPointC = "Z" Then
                                                shtPointA = CShort(flexPoint.Item(i, 0))
                                                Dim intIdx As Short = 0
                                                For intIdx = 1 To flexPoint.Rows.Count - 1 Step 1
                                                    If shtPointA = flexPoint.Item(intIdx, 0) Then
                                                        If CIntSafty(flexPoint(intIdx, basSetDuctA.PointIndex.SubNo)) > 1 Then
                                                            If flexPoint.Item(intIdx, 7) <> 9999 Then
                                                                shtPointA = CShort(flexPoint.Item(intIdx, 0))
                                                                shtPointK = CShort(flexPoint.Item(intIdx, 1))
                                                                shtPointC = CStr(flexPoint.Item(intIdx, 2))
                                                                Exit For
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            End If
                                    End Select
                                    'Ａ位置
                                    If strPointA <> "" Then
                                        ' strPointA already holds the start entry, so a comma
                                        ' precedes every hop's entry.
                                        strPointA = strPointA & ","
                                        strPointK = strPointK & ","
                                        strPointC = strPointC & ","
                                    End If

                                    strPointA = strPointA & shtPointA
                                    strPointK = strPointK & shtPointK
                                    strPointC = strPointC & shtPointC
                                    ' Leaving here keeps i on the matched row, which the stop test
                                    ' and the error handling below use.
                                    Exit For
                                End If
                            End If
                        Next
                        ' No row holds the current point (a closed end 9999/Z, as an M symbol's first point is stored): the walk ends there.
                        If i = flexPoint.Rows.Count Then Exit Do

                        ' The element just linked is judged after the K adjustment, so the walk
                        ' stops on a D, V, v or terminal type without looking up that element's
                        ' own row.
                        Select Case shtPointC
                            Case "D", "V", "v"
                                Exit Do
                            Case "A", "H", "G", "E", "F", "X", "Y", "h", "a"
                                Exit Do
                        End Select

                        ' More hops than rows (a loop in the links) also ends the walk.
                        intHop = intHop + 1
                        ' A walk that takes as many passes as there are rows stops here. shtPointC
                        ' then holds whatever was reached last and is judged below like any other
                        ' end.
                        If intHop >= flexPoint.Rows.Count Then Exit Do
                    Loop

                    ' The final element type decides the result. For D, V or v, the value at the
                    ' feeding point decides. F, A, X and a always fail. E, H, G, Y and h pass, as
                    ' does any type not listed.
                    Select Case shtPointC
                        Case "D", "V", "v"
                            ' EA and SA pass, OA, RA and WC fail, and any other value passes.
                            Select Case strTmp
                                '往
                                Case "EA", "SA"
                                '向い合せ
                                Case "OA", "RA", "WC"
                                    strMsg = "風向きが逆に接続されています。"
                                    MsgBox(strMsg, MsgBoxStyle.Information, "判定")
                                    ' mcolZukeis is read from index 1. Each figure's strStrings is
                                    ' split on commas, and field 6 is compared with the M symbol's
                                    ' ID. Every match is selected, and the drawing number of the
                                    ' last match is kept.
                                    For intDec = 1 To mcolZukeis.Count
                                        udtZukei = CType(mcolZukeis.Item(intDec), Zukei)

                                        intTmp = SplitStringByDelimiter(udtZukei.strStrings, arrZukeiData, ",")

                                        If CIntSafty(arrZukeiData(6)) = shtSubID Then
                                            udtZukei.blnSelect = True

                                            intZumenID = udtZukei.intZumenID
                                        End If

                                        udtZukei = Nothing
                                    Next
                                    'Sブロック位置クリア
                                    flexPoint.Item(i, 10) = -1
                                    ' intZumenID counts from 1 and intSubNo from 0, so the tab is
                                    ' switched only when a match lies on a different drawing.
                                    ' intSubNo is then reread from L_W.ZumenID, so the repaint
                                    ' targets the drawing it reports after the switch.
                                    If intZumenID - 1 <> intSubNo Then
                                        If intZumenID > 0 Then
                                            TabControl.SelectedIndex = intZumenID - 1
                                            intSubNo = CShort(basFanPlanning.L_W.ZumenID) - 1
                                        End If
                                    End If
                                    ' Mode 2 is set and the current drawing repainted so the
                                    ' selected figures are shown. Exiting here leaves the result
                                    ' False, as set at the start.
                                    Call ChangeMode(2)

                                    Call leadMain(intSubNo).ForceRepaint()
                                    Exit Function
                            End Select
                        '同方向
                        Case "E"
                        ' F fails with the same selection, tab switch and repaint as a reversed D,
                        ' V or v end.
                        Case "F"
                            strMsg = "風向きが逆に接続されています。"
                            MsgBox(strMsg, MsgBoxStyle.Information, "判定")
                            ' Every figure carrying the M symbol's ID is selected, and the last
                            ' one's drawing number is kept.
                            For intDec = 1 To mcolZukeis.Count
                                udtZukei = CType(mcolZukeis.Item(intDec), Zukei)

                                intTmp = SplitStringByDelimiter(udtZukei.strStrings, arrZukeiData, ",")

                                If CIntSafty(arrZukeiData(6)) = shtSubID Then
                                    udtZukei.blnSelect = True

                                    intZumenID = udtZukei.intZumenID
                                End If

                                udtZukei = Nothing
                            Next
                            'Sブロック位置クリア
                            flexPoint.Item(i, 10) = -1
                            ' The tab changes only when a matching figure was found on another
                            ' drawing.
                            If intZumenID - 1 <> intSubNo Then
                                If intZumenID > 0 Then
                                    TabControl.SelectedIndex = intZumenID - 1
                                    intSubNo = CShort(basFanPlanning.L_W.ZumenID) - 1
                                End If
                            End If
                            ' The function exits with False after the repaint.
                            Call ChangeMode(2)

                            Call leadMain(intSubNo).ForceRepaint()
                            Exit Function
                        ' A, X and a fail with the same handling as F.
                        Case "A", "X", "a"
                            strMsg = "風向きが逆に接続されています。"
                            MsgBox(strMsg, MsgBoxStyle.Information, "判定")
                            ' Every figure whose field 6 equals the symbol's ID is selected.
                            For intDec = 1 To mcolZukeis.Count
                                udtZukei = CType(mcolZukeis.Item(intDec), Zukei)

                                intTmp = SplitStringByDelimiter(udtZukei.strStrings, arrZukeiData, ",")

                                If CIntSafty(arrZukeiData(6)) = shtSubID Then
                                    udtZukei.blnSelect = True

                                    intZumenID = udtZukei.intZumenID
                                End If

                                udtZukei = Nothing
                            Next
                            'Sブロック位置クリア
                            flexPoint.Item(i, 10) = -1
                            ' This is the same zero-based comparison as above, and the tab is left
                            ' alone when no figure matched.
                            If intZumenID - 1 <> intSubNo Then
                                If intZumenID > 0 Then
                                    TabControl.SelectedIndex = intZumenID - 1
                                    intSubNo = CShort(basFanPlanning.L_W.ZumenID) - 1
                                End If
                            End If
                            ' The repaint shows the selection, and the function exits with False.
                            Call ChangeMode(2)

                            Call leadMain(intSubNo).ForceRepaint()
                            Exit Function
                        ' These types pass with no action, and the outer loop moves to the next
                        ' row.
                        Case "H", "G", "Y", "h"
                    End Select
                End If
            End If
        Next

        ' This is reached only when every M symbol's walk ended on an accepted element.
        chkSBoxConect = True

    End Function
#End Region

End Class
