' Checks the ducts joined to each connecting part in the flexBuzai grid and rewrites the part's
' size columns. For each part row of kind K, U, S or L, the code finds its two connection-point
' rows in flexPoint, where column 1 is 1 or 2. It follows each point to the duct element and point
' it connects to, and reads that duct's sizes and its shape code from flexBuzai column 15. It then
' checks that the sizes are set, that the round or rectangular shapes agree with the part's flag,
' and that the two sizes fit the part kind. The first failure returns a message and an id. Parts
' that pass have their size columns rewritten, from the reducer, joint or damper master tables
' through the shared gcmdMst command and gdbRDMst reader when the flag is 0.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "ダクトサイズの設定"
    ''' <summary>
    ''' Returns -1 when every part row passes; otherwise it stops at the first failure, puts the
    ''' message in strErrMes and returns either the part id (ii) or the id of the offending duct
    ''' (htm_1 or htm_2). Rows that are skipped through nextBuzaiLine are not validated and not
    ''' rewritten.
    ''' </summary>
    Private Function KUS_SizeSET(ByRef strErrMes As String) As Short

        Dim i, jj, jj2, ii, S_1, S_2 As Short
        Dim flg_1, flg_2 As Short
        ' htm_n is the id of the element joined at end n of the part, and KS_n is the point number
        ' on that element; both are read from flexPoint columns 7 and 8.
        Dim htm_1, htm_2, KS_1, KS_2 As Short
        Dim KS_Flg As Short
        Dim dd_1, ddW_1, ddH_1 As Short
        Dim dd_2, ddW_2, ddH_2 As Short
        ' ii_D1 and ii_D2 hold the connected duct's point rows, and bzRow holds the duct's row in
        ' flexBuzai; each is -1 when FindRow finds nothing.
        Dim ii_D1, ii_D2, bzRow As Short
        Dim ductD_1, ductW_1, ductH_1 As Short
        Dim ductD_2, ductW_2, ductH_2 As Short
        Dim D_Size1, D_Size2 As Short

        Dim kiki_Kind As String
        Dim wkS_M As String
        Dim ds_1, ds_2 As String

        i = 0
        jj2 = 0
        ii = 0
        wkS_M = ""
        jj = 0
        flg_1 = 0
        dd_1 = 0
        ddW_1 = 0
        ddH_1 = 0
        S_1 = 0
        flg_2 = 0
        dd_2 = 0
        ddW_2 = 0
        ddH_2 = 0
        S_2 = 0
        htm_1 = 0
        KS_1 = 0
        ductD_1 = 0
        ductW_1 = 0
        ductH_1 = 0
        ii_D1 = 0
        ds_1 = ""
        htm_2 = 0
        KS_2 = 0
        ductD_2 = 0
        ductW_2 = 0
        ductH_2 = 0
        ii_D2 = 0
        ds_2 = ""
        bzRow = 0
        kiki_Kind = ""
        KS_Flg = 0

        '接続部材ダクトデータに必要なダクトデータを更新する。
        For i = 1 To flexBuzai.Rows.Count - 1

            ' Column 4 holds the kind code; rows of any other kind fall through the empty Case
            ' Else unchanged.
            kiki_Kind = CStr(flexBuzai(i, 4))

            Select Case kiki_Kind
                Case "K", "U", "S", "L"

                    ii = flexBuzai(i, 2)
                    wkS_M = CStr(flexBuzai(i, 3))
                    ' KS_Flg drives the shape rules below: 11, 21, 31 and 41 require rectangular
                    ' ducts on both ends, 10, 20, 30 and 40 clear the width and height columns on
                    ' write-back, and 0 triggers the master-table size lookup.
                    KS_Flg = Is_KukeiBuzai(GetKikiFlg_N(wkS_M))

                    ' Every per-row value is reset so that a point or duct missing on this row
                    ' cannot inherit sizes from the previous part.
                    S_1 = 0
                    flg_1 = 0
                    dd_1 = 0
                    ddW_1 = 0
                    ddH_1 = 0
                    S_2 = 0
                    flg_2 = 0
                    dd_2 = 0
                    ddW_2 = 0
                    ddH_2 = 0
                    ii_D1 = 0
                    htm_1 = 0
                    KS_1 = 0
                    ductD_1 = 0
                    ductW_1 = 0
                    ductH_1 = 0
                    ds_1 = ""
                    ii_D2 = 0
                    htm_2 = 0
                    KS_2 = 0
                    ductD_2 = 0
                    ductW_2 = 0
                    ductH_2 = 0
                    ds_1 = ""

                    ' The message is cleared for each row, so on a -1 return strErrMes holds the
                    ' value set on the last row that was checked.
                    strErrMes = ""

                    'ダクトサイズの設定
                    jj = flexPoint.FindRow(CStr(ii), 1, 0, False, True, False)
                    ' FindRow searches column 0 for an exact match, starting at row 1 without
                    ' wrapping; a part that has no point rows is skipped.
                    If jj = -1 Then GoTo nextBuzaiLine
                    ' The scan runs to the end of the grid, not only over the adjacent rows, so if
                    ' an end number appears twice the last matching row wins.
                    For jj2 = jj To flexPoint.Rows.Count - 1
                        If flexPoint(jj2, 0) = ii Then
                            '前後タイプ
                            If flexPoint(jj2, 1) = 1 Then
                                ' Column 6 is the round size, columns 11 and 12 are width and
                                ' height, and S_1 keeps the row so it can be written back later.
                                flg_1 = flexPoint(jj2, 1)
                                dd_1 = flexPoint(jj2, 6)
                                ddW_1 = flexPoint(jj2, 11)
                                ddH_1 = flexPoint(jj2, 12)
                                S_1 = jj2
                                htm_1 = flexPoint(jj2, 7)
                                KS_1 = flexPoint(jj2, 8)
                            ElseIf flexPoint(jj2, 1) = 2 Then
                                flg_2 = flexPoint(jj2, 1)
                                dd_2 = flexPoint(jj2, 6)
                                ddW_2 = flexPoint(jj2, 11)
                                ddH_2 = flexPoint(jj2, 12)
                                S_2 = jj2
                                htm_2 = flexPoint(jj2, 7)
                                KS_2 = flexPoint(jj2, 8)
                            End If
                        End If

                    Next

                    'ダクトタイプの確認
                    If htm_1 = 0 Or htm_2 = 0 Then
                        ' An unset end leaves htm_n at 0. Passing this check therefore also
                        ' guarantees that S_1 and S_2 point at real rows before the write-back
                        ' below.
                        strErrMes = "ダクトが接続されていません。"
                        KUS_SizeSET = ii
                        Exit Function
                    End If

                    'ダクト形状１
                    ii_D1 = flexPoint.FindRow(CStr(htm_1), 1, 0, False, True, False)

                    ' The first row of the connected element is located, and the loop then looks
                    ' for the element's point whose number equals KS_1.
                    If ii_D1 = -1 Then GoTo nextBuzaiLine

                    For jj2 = ii_D1 To flexPoint.Rows.Count - 1
                        If flexPoint(jj2, 0) = htm_1 Then
                            If flexPoint(jj2, 1) = KS_1 Then
                                ii_D1 = jj2
                                ductD_1 = flexPoint(ii_D1, 6)
                                ductW_1 = flexPoint(ii_D1, 11)
                                ductH_1 = flexPoint(ii_D1, 12)
                                ' The GoTo leaves the loop at the first matching point; if none
                                ' matches, the duct sizes stay 0 and later fail the size-set
                                ' checks.
                                GoTo Step_20
                            End If
                        End If
                    Next

Step_20:

                    'ダクト形状２
                    ii_D2 = flexPoint.FindRow(CStr(htm_2), 1, 0, False, True, False)

                    If ii_D2 = -1 Then GoTo nextBuzaiLine

                    For jj2 = ii_D2 To flexPoint.Rows.Count - 1
                        If flexPoint(jj2, 0) = htm_2 Then
                            If flexPoint(jj2, 1) = KS_2 Then
                                ii_D2 = jj2
                                ductD_2 = flexPoint(ii_D2, 6)
                                ductW_2 = flexPoint(ii_D2, 11)
                                ductH_2 = flexPoint(ii_D2, 12)
                                GoTo Step_21
                            End If
                        End If
                    Next


Step_21:

                    'ダクトタイプ設定
                    bzRow = flexBuzai.FindRow(CStr(htm_1), 1, 2, False, True, False)

                    ' The connected element must also be a row in flexBuzai, searched in column 2,
                    ' because its shape code lives in column 15.
                    If bzRow = -1 Then GoTo nextBuzaiLine

                    ds_1 = Trim(CStr(flexBuzai(bzRow, 15)))

                    bzRow = flexBuzai.FindRow(CStr(htm_2), 1, 2, False, True, False)

                    If bzRow = -1 Then GoTo nextBuzaiLine

                    ds_2 = Trim(CStr(flexBuzai(bzRow, 15)))

                    Select Case ds_1
                        Case "A0"
                            ' A size of 0 or 999 counts as not set. Only the codes A0 (round size)
                            ' and A1 (width and height) are checked; other codes pass here.
                            If ductD_1 = 0 Or ductD_1 = 999 Then
                                strErrMes = "ダクトサイズが設定されていません。"
                                KUS_SizeSET = htm_1
                                Exit Function
                            End If
                        Case "A1"
                            If ductW_1 = 0 Or ductW_1 = 999 Then
                                strErrMes = "ダクトサイズが設定されていません。"
                                KUS_SizeSET = htm_1
                                Exit Function
                            End If
                            If ductH_1 = 0 Or ductH_1 = 999 Then
                                strErrMes = "ダクトサイズが設定されていません。"
                                KUS_SizeSET = htm_1
                                Exit Function
                            End If
                    End Select


                    Select Case ds_2
                        Case "A0"
                            If ductD_2 = 0 Or ductD_2 = 999 Then
                                strErrMes = "ダクトサイズが設定されていません。"
                                KUS_SizeSET = htm_2
                                Exit Function
                            End If
                        Case "A1"
                            If ductW_2 = 0 Or ductW_2 = 999 Then
                                strErrMes = "ダクトサイズが設定されていません。"
                                KUS_SizeSET = htm_2
                                Exit Function
                            End If
                            If ductH_2 = 0 Or ductH_2 = 999 Then
                                strErrMes = "ダクトサイズが設定されていません。"
                                KUS_SizeSET = htm_2
                                Exit Function
                            End If
                    End Select

                    '（Ａ－１）丸矩形混在 の対応↓↓

                    If kiki_Kind = "L" Then
                        ' For kind L the flag depends only on the connected ducts: 11 if either
                        ' end is rectangular (A1), otherwise 10.
                        If ds_1 = "A1" Or ds_2 = "A1" Then
                            KS_Flg = 11
                        Else
                            KS_Flg = 10
                        End If
                    End If

                    ' Rectangular flags require A1 on both ends, and any other code reports a
                    ' round duct. Every other flag rejects A1 on either end but accepts A0 or any
                    ' other code.
                    Select Case KS_Flg
                        Case 11, 21, 31, 41
                            Select Case ds_1
                                Case "A0"
                                    strErrMes = "丸ダクトが接続されています。"
                                    KUS_SizeSET = ii
                                    Exit Function
                                Case "A1"

                                Case Else
                                    strErrMes = "丸ダクトが接続されています。"
                                    KUS_SizeSET = ii
                                    Exit Function
                            End Select

                            Select Case ds_2
                                Case "A0"
                                    strErrMes = "丸ダクトが接続されています。"
                                    KUS_SizeSET = ii
                                    Exit Function
                                Case "A1"

                                Case Else
                                    strErrMes = "丸ダクトが接続されています。"
                                    KUS_SizeSET = ii
                                    Exit Function
                            End Select

                        Case Else

                            Select Case ds_1
                                Case "A0"

                                Case "A1"
                                    strErrMes = "矩形ダクトが接続されています。"
                                    KUS_SizeSET = ii
                                    Exit Function
                            End Select

                            Select Case ds_2
                                Case "A1"
                                    strErrMes = "矩形ダクトが接続されています。"
                                    KUS_SizeSET = ii
                                    Exit Function
                            End Select
                    End Select

                    'ダクトサイズ形状不一致確認
                    Select Case kiki_Kind
                        Case "K"

                            Select Case KS_Flg
                                Case 11, 21, 31, 41

                                    ' Kind K must widen from end 1 to end 2. The round-size test
                                    ' is ignored when both round sizes are unset, which is usual
                                    ' for rectangular ducts. For example, W1=300, H1=200, W2=400,
                                    ' H2=200 passes because the width grows even though the height
                                    ' does not.
                                    If ductD_1 >= ductD_2 And Not ((ductD_1 = 0 Or ductD_1 = 999) And (ductD_2 = 0 Or ductD_2 = 999)) Then
                                        strErrMes = "上底の接続ダクトサイズ ≧ 下底の接続ダクトサイズ になっています。"
                                        KUS_SizeSET = ii
                                        Exit Function
                                    End If

                                    ' It fails only when both dimensions fail to grow, so growth
                                    ' in either width or height is enough.
                                    If ductH_1 >= ductH_2 And ductW_1 >= ductW_2 Then
                                        strErrMes = "上底の接続ダクトサイズ ≧ 下底の接続ダクトサイズ になっています。"
                                        KUS_SizeSET = ii
                                        Exit Function
                                    End If

                                Case Else

                                    If ductD_1 >= ductD_2 Then
                                        strErrMes = "上底の接続ダクトサイズ ≧ 下底の接続ダクトサイズ になっています。"
                                        KUS_SizeSET = ii
                                        Exit Function
                                    End If
                            End Select

                        Case "U", "S"

                            Select Case KS_Flg
                                Case 11, 21, 31, 41

                                    ' Kinds U and S must keep the same size through the part:
                                    ' width and height for rectangular flags, the round size
                                    ' otherwise.
                                    If ductH_1 <> ductH_2 Then
                                        strErrMes = "接続部材の前後のダクトサイズが違います。"
                                        KUS_SizeSET = ii
                                        Exit Function
                                    End If

                                    If ductW_1 <> ductW_2 Then
                                        strErrMes = "接続部材の前後のダクトサイズが違います。"
                                        KUS_SizeSET = ii
                                        Exit Function
                                    End If
                                Case Else

                                    If ductD_1 <> ductD_2 Then
                                        strErrMes = "接続部材の前後のダクトサイズが違います。"
                                        KUS_SizeSET = ii
                                        Exit Function
                                    End If
                            End Select

                        Case "L"

                            ' Kind L decides by the data rather than the flag: any positive width
                            ' or height on either end means the rectangular sizes are compared,
                            ' otherwise the round sizes are compared.
                            If ductH_1 > 0 Or ductH_2 > 0 Or ductW_1 > 0 Or ductW_2 > 0 Then
                                If ductH_1 <> ductH_2 Then
                                    strErrMes = "接続部材の前後のダクトサイズが違います。"
                                    KUS_SizeSET = ii
                                    Exit Function
                                End If

                                If ductW_1 <> ductW_2 Then
                                    strErrMes = "接続部材の前後のダクトサイズが違います。"
                                    KUS_SizeSET = ii
                                    Exit Function
                                End If

                            Else
                                If ductD_1 <> ductD_2 Then
                                    strErrMes = "接続部材の前後のダクトサイズが違います。"
                                    KUS_SizeSET = ii
                                    Exit Function
                                End If
                            End If

                    End Select

                    '←↑（Ａ－１）丸矩形混在 の対応

                    D_Size1 = 0
                    D_Size2 = 0

                    ' The master lookup is reached only with a 0 flag; the quote doubling keeps
                    ' the part code a valid SQL string literal.
                    If KS_Flg = 0 Then

                        Select Case kiki_Kind
                            Case "K"
                                gcmdMst.CommandText = "select * from tbl_reducer WHERE PN_reducer='" & Replace(wkS_M, "'", "''") & "' Order by PN_reducer"
                                gdbRDMst = gcmdMst.ExecuteReader

                                ' Only the first record is used; if there is none, the sizes stay
                                ' 0 and the grid values are kept below.
                                Do While gdbRDMst.Read
                                    ' Table values are scaled by 1000 before being stored in a
                                    ' Short, for example 0.15 becomes 150; the joint table's duct
                                    ' value at 387 is used unscaled.
                                    D_Size1 = CSngSafty(gdbRDMst("duct1").ToString) * 1000
                                    D_Size2 = CSngSafty(gdbRDMst("duct2").ToString) * 1000
                                    Exit Do
                                Loop

                                gdbRDMst.Close()

                            Case "S"
                                gcmdMst.CommandText = "select * from tbl_Tugite WHERE PN_Tugite='" & Replace(wkS_M, "'", "''") & "' Order by PN_Tugite"
                                gdbRDMst = gcmdMst.ExecuteReader

                                Do While gdbRDMst.Read
                                    D_Size1 = CSngSafty(gdbRDMst("duct").ToString)
                                    D_Size2 = CSngSafty(gdbRDMst("duct").ToString)
                                    Exit Do
                                Loop

                                gdbRDMst.Close()

                            Case "U"
                                gcmdMst.CommandText = "select * from tbl_damper WHERE PN_Damper='" & Replace(wkS_M, "'", "''") & "' Order by PN_Damper"
                                gdbRDMst = gcmdMst.ExecuteReader

                                Do While gdbRDMst.Read
                                    D_Size1 = CSngSafty(gdbRDMst("duct").ToString) * 1000
                                    D_Size2 = CSngSafty(gdbRDMst("duct").ToString) * 1000
                                    Exit Do
                                Loop

                                gdbRDMst.Close()

                            Case "L"
                                D_Size1 = 0
                                D_Size2 = 0

                                If ductH_1 > 0 Or ductH_2 > 0 Or ductW_1 > 0 Or ductW_2 > 0 Then
                                    KS_Flg = 11
                                Else
                                    KS_Flg = 10
                                End If

                            Case Else

                        End Select

                    End If

                    ' The decision rests on D_Size2 alone. A master size replaces the part's size
                    ' and clears width and height; otherwise the end-2 point sizes are copied
                    ' back.
                    If D_Size2 > 0 Then
                        flexBuzai(i, 8) = D_Size2
                        flexBuzai(i, 32) = 0
                        flexBuzai(i, 33) = 0
                    Else
                        flexBuzai(i, 8) = dd_2
                        flexBuzai(i, 32) = ddW_2
                        flexBuzai(i, 33) = ddH_2

                        ' For the 10, 20, 30 and 40 flags only the round size is kept, so width
                        ' and height are zeroed.
                        Select Case KS_Flg
                            Case 10, 20, 30, 40
                                flexBuzai(i, 32) = 0
                                flexBuzai(i, 33) = 0
                        End Select

                    End If


                    ' The same rule is applied to both connection points: master sizes D_Size1 and
                    ' D_Size2 with width and height cleared, or the point's own values, with width
                    ' and height cleared for the 10, 20, 30 and 40 flags.
                    If D_Size2 > 0 Then
                        flexPoint(S_1, 6) = D_Size1
                        flexPoint(S_1, 11) = 0
                        flexPoint(S_1, 12) = 0

                        flexPoint(S_2, 6) = D_Size2
                        flexPoint(S_2, 11) = 0
                        flexPoint(S_2, 12) = 0
                    Else
                        flexPoint(S_1, 6) = dd_1
                        flexPoint(S_1, 11) = ddW_1
                        flexPoint(S_1, 12) = ddH_1

                        flexPoint(S_2, 6) = dd_2
                        flexPoint(S_2, 11) = ddW_2
                        flexPoint(S_2, 12) = ddH_2

                        Select Case KS_Flg
                            Case 10, 20, 30, 40
                                flexPoint(S_1, 11) = 0
                                flexPoint(S_1, 12) = 0
                                flexPoint(S_2, 11) = 0
                                flexPoint(S_2, 12) = 0

                        End Select

                    End If

                Case Else

            End Select
' The label sits inside the For loop, so a GoTo here moves on to the next part row instead of
' ending the function.
nextBuzaiLine:
        Next

        ' This is reached only when no row failed; callers can treat -1 as success.
        KUS_SizeSET = -1

    End Function

#End Region

End Class
