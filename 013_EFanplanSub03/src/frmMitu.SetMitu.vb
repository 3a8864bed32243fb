' Fills the estimate grid flexMitu from the item data held in shared modules, and closes the
' shared database connections when the form closes. SetMitu runs the load routines once, then goes
' through basMituTotal.D_C1 item by item. Each kept item gets a main row, then rows for its option
' parts in basPrint.P_D2, then rows for the comma-separated codes in P_D.BetuSw. Duct lengths for
' those code rows come from tblDuctPipe/tblDuctPipeMulti or tblBuzaiK, and quantities from
' tblBuzai or tblBuzaiK, all through the shared gcmd and gdbRD. XX is the grid-row cursor shared
' by all three row kinds, and ApplyMituOutFlgFromDB runs once after every row is written.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft


Partial Friend Class frmMitu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes each of the four shared connections only when its State is Open, so one that is
    ''' already closed is left alone; the close reason is read but not used.
    ''' </summary>
    Private Sub frmMitu_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        '20150917 CurrentList用に追加
        If gcnDatabase.State = ConnectionState.Open Then gcnDatabase.Close()
        If basFanPlanning.gcnMstDatabase.State = ConnectionState.Open Then gcnMstDatabase.Close()

        If basFigure.gcnMstHinAutoPESDatabase.State = ConnectionState.Open Then gcnMstHinAutoPESDatabase.Close() '20150908 G.Projectに移行する時に追加
        If basFigure.gcnMstHinAutoSPDatabase.State = ConnectionState.Open Then gcnMstHinAutoSPDatabase.Close() '20150908 G.Projectに移行する時に追加

        ' Cancel is written back unchanged, so this handler never stops the form from closing.
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Builds the grid rows: each row added to Rows.Count is paired with a write at XX and one
    ''' increment of XX. Rows for skipped items are never added. The RoomID 200 row is removed again
    ''' without advancing XX.
    ''' </summary>
    Sub SetMitu()

        Dim i, j, XX, YY As Short
        Dim Count8 As Short
        Dim strTemp As String
        Dim K_Keikaku As String
        Dim strTemp2 As String
        Dim strTemp3 As String
        Dim wkSyuNo As Short
        Dim wkSyuHand As Short

        Dim wkHMei As String '20150420

        Dim wkKeiCh As String '20150603

        Dim K_KeiNo As Short '20150603

        wkKeiCh = ""

        ' XX is the next grid row to fill and starts at 1; it advances only after a row is fully
        ' written.
        XX = 1

        ' The load calls run once up front; inside the loop only Kiki_Wk_Set is called for each
        ' item before P_D is read.
        Call basSetData.SetReadRevision(0)

        Call basMituTotal.Get_HyousiData(0)
        Call basPrint.Get_TourokuDATA()  '<=20180220

        ' The bound is UBound - 1, so the element at the upper bound of D_C1 is never processed.
        For i = 0 To UBound(basMituTotal.D_C1) - 1
            Call basPrint.Kiki_Wk_Set(i) '<=20180220
            If VB.Trim(basPrint.P_D.Hinban) = "" Then  '拡張品番なし
                GoTo NEXT_i
            End If

            'ダクト用部材の再計算がかかっている場合、[ダクト用部材]はスキップ
            If VB.Trim(D_C1(i).keisiki) = "ダクト用部材" And mintOldData = 1 Then
                GoTo NEXT_i
            End If

            '20150804 Keep品番は見積書に表示しない
            Dim ChkNoEstimate As Short = 0
            ' An item with GetNoEstimate = 1 jumps to NEXT_i before any row is added, so it uses
            ' neither a grid row nor a value of XX; its YY number is still left unused.
            ChkNoEstimate = basSetData.GetNoEstimate(D_C1(i).Hinban)
            If ChkNoEstimate = 1 Then
                GoTo NEXT_i
            End If
            '20150804 Keep品番は見積書に表示しない

            Me.flexMitu.Rows.Count = Me.flexMitu.Rows.Count + 1

            ' YY is the item number i + 1, e.g. i = 4 gives 5; the main row and every option or
            ' code row under it share this value in column 0.
            YY = i + 1

            Me.flexMitu.SetData(XX, 0, YY)
            '20150420
            If UBound(H_D.hinmei) > i Then
                ' hinmei(i) is read only when the array reaches index i; otherwise column 1 is
                ' blank, and the same wkHMei is reused for the sub-rows.
                wkHMei = H_D.hinmei(i)
            Else
                wkHMei = ""
            End If
            Me.flexMitu.SetData(XX, 1, wkHMei)

            ' Column 2 joins the trimmed system label and room name with one space, e.g. "2F" and
            ' "A" give "2F A"; sub-rows reuse this text.
            K_Keikaku = Trim(P_D.Keitou) & " "
            K_Keikaku = K_Keikaku & Trim(D_C1(i).RoomName)
            Me.flexMitu.SetData(XX, 2, (K_Keikaku))

            '判定準備 20150804
            Dim ChkNoHinban As Short = 0
            ' The result is checked as a code: 1 or 2 blanks the part column below, and 1 or 3
            ' chooses the quantity branch.
            ChkNoHinban = basSetData.GetNoHinban(basMituTotal.D_C1(i).Hinban)


            ' RoomID above 300 shows the bracketed model text in column 3, e.g. "[X]"; RoomID 200
            ' is a total line; any other RoomID shows P_D.Hinban passed through LRString.
            If basMituTotal.D_C1(i).RoomID > 300 Then
                strTemp = "[" & Trim(basMituTotal.D_C1(i).keisiki) & "]"
            Else
                If basMituTotal.D_C1(i).RoomID = 200 Then   '実施見積書|合計行
                    '最終行削除
                    Me.flexMitu.Rows.Count = Me.flexMitu.Rows.Count - 1
                    ' The removed row leaves XX where it was, so the next row reuses that grid
                    ' row; the option and code rows for this item are still processed.
                    GoTo NEXT_i_Wk
                Else
                    strTemp2 = P_D.Hinban
                    strTemp = LRString(0, 16, " ", strTemp2)
                End If
            End If

            '↓←20150720 Keep品番や工事費、部材でない場合かつA3とB品が同じ場合、枝番を見せない
            strTemp3 = strTemp
            ' For codes 1 and 2 a single space replaces the part number in column 3.
            If ChkNoHinban = 1 Or ChkNoHinban = 2 Then
                strTemp3 = " "
            End If
            Me.flexMitu.SetData(XX, 3, strTemp3)
            Me.flexMitu.SetData(XX, 4, P_D.keisiki)


            '↓<= 20150825
            If ChkNoHinban = 1 Or ChkNoHinban = 3 Then '20150910 工事費の場合 '20181212 部材の場合
                ' Both branches write P_D.dai with "###0", e.g. 12 gives "12" and 0 gives "0".
                Me.flexMitu.SetData(XX, 6, Format(CIntSafty(P_D.dai), "###0"))
            Else
                Me.flexMitu.SetData(XX, 6, Format(CIntSafty(P_D.dai), "###0"))
            End If

            ' "##,###,##0" adds group separators and always shows at least one digit, e.g. 1234567
            ' gives "1,234,567".
            Me.flexMitu.SetData(XX, 7, Format(CLngSafty(P_D.TankaDef), "##,###,##0"))
            Me.flexMitu.SetData(XX, 8, Format(CLngSafty(P_D.Kingaku), "##,###,##0"))

            wkKeiCh = ""

            ' The trimmed label is made full-width before matching, so half-width "1F" and
            ' full-width "１Ｆ" both give K_KeiNo 1. Column 12 then stores the trimmed original
            ' text, not the wide form. Unmatched labels give an empty label and 9.
            Select Case StrConv(Trim(P_D.Keitou), VbStrConv.Wide)
                Case "１Ｆ", "１－２Ｆ"
                    wkKeiCh = Trim(P_D.Keitou)
                    K_KeiNo = 1
                Case "２Ｆ", "２－３Ｆ"
                    wkKeiCh = Trim(P_D.Keitou)
                    K_KeiNo = 2
                Case "３Ｆ", "３－４Ｆ"
                    wkKeiCh = Trim(P_D.Keitou)
                    K_KeiNo = 3
                Case "４Ｆ"
                    wkKeiCh = Trim(P_D.Keitou)
                    K_KeiNo = 4
                Case "地階"
                    wkKeiCh = "地階"
                    K_KeiNo = 5
                Case "全体"
                    wkKeiCh = "全体"
                    K_KeiNo = 6
                Case Else
                    wkKeiCh = ""
                    K_KeiNo = 9
            End Select
            '20150603

            Me.flexMitu.SetData(XX, 12, (wkKeiCh)) '20150603
            Me.flexMitu.SetData(XX, 13, (K_KeiNo)) '20150603
            ' Column 15 is the row's position within its item: 1 for the main row, j + 2 for
            ' option rows and intWork + 2 for code rows; column 16 holds 0 here and a kind number
            ' on sub-rows.
            Me.flexMitu.SetData(XX, 14, (0)) '20150603

            Me.flexMitu.SetData(XX, 15, (1)) '20150617
            Me.flexMitu.SetData(XX, 16, (0)) '20150617

            Me.flexMitu.SetData(XX, 10, P_D.RoomID)
            Me.flexMitu.SetData(XX, 11, P_D.RoomIDSub)
            ' Column 19 is 0 when kisyu_no is 1 and 1 for any other value; every sub-row repeats
            ' this test.
            If D_C1(i).kisyu_no = 1 Then
                Me.flexMitu.SetData(XX, 19, (0))
            Else
                Me.flexMitu.SetData(XX, 19, (1))
            End If
            XX = XX + 1
NEXT_i_Wk:
            ' Count8 is reset for each item; it is set to 1 only when gintOPTCnt is raised just
            ' below.
            Count8 = 0

            ' When there is no option count but BetuSw has codes, gintOPTCnt becomes 1 so the
            ' block below is entered; Count8 = 1 then skips the P_D2 loop, so only the BetuSw rows
            ' are written.
            If gintOPTCnt = 0 And VB.Trim(P_D.BetuSw) <> "" Then
                gintOPTCnt = 1
                Count8 = 1
            End If

            If gintOPTCnt > 0 Then
                If Count8 = 1 Then '20150601
                Else
                    ' Loops over the first gintOPTCnt entries of P_D2; an entry with GetNoEstimate
                    ' = 1 jumps to NEXT_i2 before its row is added.
                    For j = 0 To gintOPTCnt - 1

                        '20150804 Keep品番は見積書に表示しない
                        ChkNoEstimate = basSetData.GetNoEstimate(basPrint.P_D2(j).bu_hin)
                        If ChkNoEstimate = 1 Then
                            GoTo NEXT_i2
                        End If
                        '20150804 Keep品番は見積書に表示しない

                        ChkNoHinban = basSetData.GetNoHinban(basPrint.P_D2(j).bu_hin)

                        Me.flexMitu.Rows.Count = Me.flexMitu.Rows.Count + 1
                        Me.flexMitu.SetData(XX, 0, YY)
                        Me.flexMitu.SetData(XX, 1, wkHMei)
                        Me.flexMitu.SetData(XX, 2, (K_Keikaku))

                        ' Both branches write bu_hin unchanged, so option rows show the part
                        ' number even for codes 1 and 2.
                        If ChkNoHinban = 1 Or ChkNoHinban = 2 Then
                            Me.flexMitu.SetData(XX, 3, (P_D2(j).bu_hin))
                        Else
                            Me.flexMitu.SetData(XX, 3, (P_D2(j).bu_hin))

                        End If
                        Me.flexMitu.SetData(XX, 4, (P_D2(j).Bu_kei))

                        If ChkNoHinban = 1 Or ChkNoHinban = 3 Then '20150910 工事費の場合 '20181212 部材の場合
                            Me.flexMitu.SetData(XX, 6, Format(CIntSafty(P_D2(j).Bu_suu), "###0"))
                        Else
                            Me.flexMitu.SetData(XX, 6, Format(CIntSafty(P_D2(j).Bu_suu), "###0"))
                        End If

                        Me.flexMitu.SetData(XX, 7, Format(CLngSafty(P_D2(j).Bu_tan), "##,###,##0"))
                        Me.flexMitu.SetData(XX, 8, Format(CLngSafty(P_D2(j).Bu_kin), "##,###,##0"))

                        Me.flexMitu.SetData(XX, 12, (wkKeiCh)) '20150603
                        Me.flexMitu.SetData(XX, 13, (K_KeiNo)) '20150603
                        Me.flexMitu.SetData(XX, 14, (0)) '20150603

                        Me.flexMitu.SetData(XX, 15, (j + 2)) '20150617
                        ' Column 16 takes Bu_Syu unless Syu_Hand is between 100 and 102, e.g.
                        ' Bu_Syu 3 with Syu_Hand 101 gives 101, and with Syu_Hand 5 gives 3.
                        wkSyuNo = CIntSafty(P_D2(j).Bu_Syu)
                        wkSyuHand = wkSyuNo
                        If P_D2(j).Syu_Hand >= 100 And P_D2(j).Syu_Hand <= 102 Then
                            wkSyuHand = P_D2(j).Syu_Hand
                        End If
                        Me.flexMitu.SetData(XX, 16, (wkSyuHand)) '20150617

                        Me.flexMitu.SetData(XX, 10, P_D2(j).Bu_RoomID) '20150630
                        Me.flexMitu.SetData(XX, 11, P_D2(j).Bu_RoomIDSub) '20150630

                        If D_C1(i).kisyu_no = 1 Then
                            Me.flexMitu.SetData(XX, 19, (0))
                        Else
                            Me.flexMitu.SetData(XX, 19, (1))
                        End If

                        ' Column 17 holds the backup quantity, so it stays available after an
                        ' excluded row's quantity is set to 0.
                        Me.flexMitu.SetData(XX, 17, P_D2(j).Bu_suuBak) '20150704

                        Me.flexMitu.SetData(XX, 20, P_D2(j).Out_Flg) '20150705
                        ' Out_Flg = 1 marks the option as excluded: quantity "0", column 5 "無" and
                        ' amount "0" overwrite the values written above.
                        If CIntSafty(P_D2(j).Out_Flg) = 1 Then '20150705
                            Me.flexMitu.SetData(XX, 6, "0") '20150705
                            Me.flexMitu.SetData(XX, 5, "無") '20150705
                            Me.flexMitu.SetData(XX, 8, Format(0, "##,###,##0")) '20150705
                        End If '20150705

                        ' Column 21 is set to 0 only on option rows.
                        Me.flexMitu.Item(XX, 21) = 0 '20150811


                        XX = XX + 1
NEXT_i2:
                    Next
                End If


                ' Code rows are written only when BetuSw is not blank, so an item with only
                ' options gets none.
                If VB.Trim(basPrint.P_D.BetuSw) <> "" Then
                    Dim XXX As Short '20160108
                    Dim sktr() As String '20160108
                    Dim KtrKubun As String '20160108
                    Dim KtrDai As String '20160108
                    Dim dblBuzaiTotalLen As Single '20160108
                    Dim intRet As Short '20160108
                    Dim arySplit() As String '20160108
                    Dim wkHin As String '20160108
                    Dim wkW As String '20160108
                    Dim wkH As String '20160108
                    Dim intWork As Short '20160108

                    XXX = 0
                    ' ReDim to -1 gives empty arrays before the split helpers refill them.
                    ReDim sktr(-1)
                    KtrKubun = ""
                    KtrDai = ""
                    dblBuzaiTotalLen = 0
                    intRet = 0
                    ReDim arySplit(-1)
                    wkHin = ""
                    wkW = ""
                    wkH = ""

                    ' BetuSw is split on commas, and the count returned is used as the number of
                    ' codes to process.
                    XXX = basCommon.SplitStringByDelimiter(P_D.BetuSw, sktr, ",")

                    For intWork = 0 To XXX - 1


                        Me.flexMitu.Rows.Count = Me.flexMitu.Rows.Count + 1


                        ' Tokens over two bytes (AnsiLenB) are split on "-": the first part is the
                        ' code and the second the size. Shorter tokens are taken whole as a code
                        ' with no size.
                        If basCommon.AnsiLenB(sktr(intWork)) > 2 Then '2015
                            intRet = basCommon.SplitStringByDelimiter(sktr(intWork), arySplit, "-")

                            KtrKubun = arySplit(0)
                            KtrDai = arySplit(1)

                            ' For A1 the second and third parts are width and height, e.g.
                            ' "A1-200-100" gives W 200 and H 100. Other codes keep only the size,
                            ' e.g. "B-100" gives KtrDai "100".
                            If KtrKubun = "A1" Then '20150610
                                wkW = arySplit(1)
                                wkH = arySplit(2)
                            Else
                                wkW = ""
                                wkH = ""
                            End If

                        Else
                            KtrKubun = sktr(intWork)
                            KtrDai = ""
                        End If

                        ' The length total restarts for each code. Below PlanNo 50 it is summed
                        ' from the duct tables; otherwise it is summed from tblBuzaiK.
                        dblBuzaiTotalLen = 0

                        '確定なしの時
                        If basFanPlanning.L_W.PlanNo < 50 Then
                            '見積部材
                            gcmd.CommandText = ("SELECT * FROM tblDuctPipe WHERE RoomID=" & basMituTotal.D_C1(i).RoomID & " AND RoomIDSub = " & basMituTotal.D_C1(i).RoomIDSub & " AND KikiType = " & D_C1(i).kisyu_no - 1)
                            ' The query matches KikiType = kisyu_no - 1, e.g. kisyu_no 1 looks up
                            ' KikiType 0.
                            gdbRD = gcmd.ExecuteReader
                            If gdbRD.HasRows = False Then
                            Else
                                ' Exit Do makes this loop read only the first matching row; its
                                ' length is added for each code column that equals the code.
                                Do Until gdbRD.Read = False

                                    ' A failed column read is ignored here, leaving wkHin with
                                    ' whatever it held before.
                                    On Error Resume Next
                                    wkHin = gdbRD("DuctCode").ToString()
                                    On Error GoTo 0

                                    If wkHin = KtrKubun Then
                                        dblBuzaiTotalLen = dblBuzaiTotalLen + CSngSafty(gdbRD("Dlen").ToString())
                                    End If

                                    On Error Resume Next
                                    wkHin = gdbRD("DuctCode_1").ToString()
                                    On Error GoTo 0

                                    If wkHin = KtrKubun Then
                                        dblBuzaiTotalLen = dblBuzaiTotalLen + CSngSafty(gdbRD("Dlen_1").ToString())
                                    End If
                                    Exit Do
                                Loop
                            End If
                            gdbRD.Close()
                            wkHin = ""

                            '20150807
                            gcmd.CommandText = ("SELECT * FROM tblDuctPipeMulti WHERE RoomID=" & basMituTotal.D_C1(i).RoomID & " AND RoomIDSub = " & basMituTotal.D_C1(i).RoomIDSub & " AND KikiType = " & D_C1(i).kisyu_no - 1)
                            ' The second table adds DuctCode_2 and DuctCode_0 lengths from its
                            ' first row. DuctCode_1 counts only when GrilleCnt is not 1 and
                            ' HinbanA2 is non-blank.
                            gdbRD = gcmd.ExecuteReader
                            If gdbRD.HasRows = False Then
                            Else
                                Do Until gdbRD.Read = False

                                    wkHin = ""
                                    wkHin = gdbRD("DuctCode_2").ToString()
                                    If wkHin = KtrKubun Then
                                        dblBuzaiTotalLen = dblBuzaiTotalLen + CSngSafty(gdbRD("Dlen_2").ToString())
                                    End If

                                    wkHin = gdbRD("DuctCode_0").ToString()
                                    If wkHin = KtrKubun Then
                                        dblBuzaiTotalLen = dblBuzaiTotalLen + CSngSafty(gdbRD("Dlen_0").ToString())
                                    End If

                                    Dim wkGrilleCNT As Short '20150811
                                    wkGrilleCNT = 0
                                    wkGrilleCNT = CShort(gdbRD("GrilleCnt").ToString) '20150811
                                    If wkGrilleCNT = 1 Then '20150811
                                    Else
                                        If VB.Trim(gdbRD("HinbanA2").ToString) = "" Then
                                        Else
                                            wkHin = gdbRD("DuctCode_1").ToString()
                                            If wkHin = KtrKubun Then
                                                dblBuzaiTotalLen = dblBuzaiTotalLen + CSngSafty(gdbRD("Dlen_1").ToString())
                                            End If
                                        End If
                                    End If

                                    Exit Do
                                Loop
                            End If
                            gdbRD.Close()
                            '20150807
                        Else
                            '最終確定後
                            gcmd.CommandText = ("select * from tblBuzaiK WHERE RoomID=" & basMituTotal.D_C1(i).rec_no & " AND HinbanB='" & Replace(sktr(intWork), "'", "''") & "' ORDER BY Syu,HinbanB")
                            ' Sums DlenNeed over every tblBuzaiK row whose RoomID equals the
                            ' item's rec_no and whose HinbanB equals the whole token; single
                            ' quotes in the token are doubled for the SQL literal.
                            gdbRD = gcmd.ExecuteReader
                            If gdbRD.HasRows = False Then
                            Else
                                Do Until gdbRD.Read = False
                                    dblBuzaiTotalLen = dblBuzaiTotalLen + CSngSafty(gdbRD("DlenNeed").ToString()) '20210324 Dlen→DlenNeedに変更
                                Loop
                            End If
                            gdbRD.Close() '20210324 Closeのかけ忘れの為追加
                        End If
                        Me.flexMitu.SetData(XX, 0, YY)
                        Me.flexMitu.SetData(XX, 1, wkHMei)
                        Me.flexMitu.SetData(XX, 2, (K_Keikaku))
                        Me.flexMitu.SetData(XX, 3, (sktr(intWork)))

                        ' The name gets a size suffix only when a size was parsed. With length
                        ' 3.5, A1 gives "(W)200mm×(H)100mm×3.5m)" and others give "(φ100×3.5m)". A
                        ' zero total shows "---m)".
                        strTemp3 = SetHinmei(KtrKubun)
                        If KtrDai = "" Then
                        Else
                            If KtrKubun = "A1" Then '20150610
                                strTemp3 = strTemp3 & "(W)" & wkW & "mm"
                                strTemp3 = strTemp3 & "×"
                                strTemp3 = strTemp3 & "(H)" & wkH & "mm"
                                If dblBuzaiTotalLen = 0 Then
                                    strTemp3 = strTemp3 & "×" & "---m)"
                                Else
                                    strTemp3 = strTemp3 & "×" & dblBuzaiTotalLen & "m)"
                                End If
                            Else
                                strTemp3 = strTemp3 & "(φ" & KtrDai
                                If dblBuzaiTotalLen = 0 Then
                                    strTemp3 = strTemp3 & "×" & "---m)"
                                Else
                                    strTemp3 = strTemp3 & "×" & dblBuzaiTotalLen & "m)"
                                End If
                            End If
                        End If

                        Me.flexMitu.SetData(XX, 4, (strTemp3))

                        ' Code rows set RoomIDSub in column 11 but leave column 10 unset.
                        Me.flexMitu.SetData(XX, 11, P_D.RoomIDSub) '20150630

                        '他のもの(部材)
                        Me.flexMitu.SetData(XX, 6, Format(1, "###0"))

                        '単価･金額
                        If basFanPlanning.L_W.PlanNo = 80 Then
                            ' For PlanNo 80 the quantity comes from tblBuzaiK with Syu = 1 and
                            ' RoomID shifted down by 50, e.g. 120 looks up 70. Otherwise it comes
                            ' from tblBuzai with Syu = 99. The token is matched as a prefix with
                            ' LIKE.
                            gcmd.CommandText = ("select * from tblBuzaiK WHERE HinbanB LIKE '" & Replace(sktr(intWork), "'", "''") & "%' AND Syu=1 AND RoomID=" & P_D.RoomID - 50)
                        Else
                            gcmd.CommandText = ("select * from tblBuzai WHERE HinbanB LIKE '" & Replace(sktr(intWork), "'", "''") & "%' AND Syu=99 AND RoomID=" & P_D.RoomID & " AND RoomIDSub=" & P_D.RoomIDSub)
                        End If
                        gdbRD = gcmd.ExecuteReader
                        ' With no match the default quantity 1 stays, and the jump still reaches
                        ' the Close at NEXT_i3.
                        If gdbRD.HasRows = False Then
                            GoTo NEXT_i3
                        End If
                        ' Only the first matching row is used: its Daisu goes to columns 6 and 17,
                        ' and Out_flg = 1 zeroes the shown quantity.
                        Do Until gdbRD.Read = False
                            Me.flexMitu.SetData(XX, 6, Format(gdbRD("Daisu"), "###0")) '20150621
                            Me.flexMitu.SetData(XX, 17, Format(gdbRD("Daisu"), "###0")) '20150704

                            If CIntSafty(gdbRD("Out_flg").ToString) = 1 Then
                                Me.flexMitu.Item(XX, 20) = 1
                                Me.flexMitu.Item(XX, 6) = "0"
                            Else
                                Me.flexMitu.Item(XX, 20) = 0
                            End If

                            Exit Do
                        Loop
NEXT_i3:
                        gdbRD.Close()
                        ' Price and amount are left blank on code rows.
                        Me.flexMitu.SetData(XX, 7, (""))
                        Me.flexMitu.SetData(XX, 8, (""))

                        Me.flexMitu.SetData(XX, 12, (wkKeiCh)) '20150603
                        Me.flexMitu.SetData(XX, 13, (K_KeiNo)) '20150603
                        Me.flexMitu.SetData(XX, 14, (0)) '20150603

                        Me.flexMitu.SetData(XX, 15, (intWork + 2)) '20150617

                        Me.flexMitu.SetData(XX, 16, (1)) '20150617

                        ' Column 16 ends up as the Syu used in the quantity lookup: 1 for PlanNo
                        ' 80, otherwise 99.
                        If basFanPlanning.L_W.PlanNo = 80 Then
                            Me.flexMitu.SetData(XX, 16, (1)) '20150617
                        Else
                            Me.flexMitu.SetData(XX, 16, (99)) '20150617
                        End If

                        If basMituTotal.D_C1(i).kisyu_no = 1 Then
                            Me.flexMitu.SetData(XX, 19, (0))
                        Else
                            Me.flexMitu.SetData(XX, 19, (1))
                        End If

                        XX = XX + 1
                    Next
                End If
            End If
' Skipped items land here with no row added and XX unchanged.
NEXT_i:
        Next

        '★明細書類で除外品を予備扱いにした状態を追加した場合（INSERT時）の見積でも適用させる
        ApplyMituOutFlgFromDB()

    End Sub

End Class
