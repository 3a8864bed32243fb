' Looks up resistance coefficients for duct fittings by combining rows from master tables, read
' through the shared gcmdMst command and gdbRDMst reader, with sizes from the frmMain.flexPoint
' grid. GetBuzaiMasK handles the kinds beki, b_PR and b_LR, and it also passes a duct size back
' through its ByRef argument. GetBuzaiMasU handles b_PU, b_SF, b_EF and b_FU. Apart from beki,
' which queries by item code, each case finds the grid rows whose column 0 equals the target ID
' and turns the item code into a KikiFlg_N key through GetKikiFlg_N before querying. Each query
' uses only its first row and closes the reader before the function returns.
Partial Module basSetDuctSheet

    '摩擦、形状抵抗
    Public Function GetBuzaiMasK(ByVal strHinban As String, ByVal intUpDown As Short, ByRef sngDsize As Single _
                                 , ByVal intKukeibuzai As Short, ByVal intTargetID As Short) As Single

        ' Stays 0 when the kind matches no case, so those kinds return 0.
        Dim sngMasK As Single = 0 '抵抗値
        GetBuzaiMasK = 0

        Select Case intKukeibuzai
            Case E_KBN.beki 'レデューサーの抵抗値
                ' Quotes in the item code are doubled so the code stays inside the SQL string
                ' literal, and only the first matching row is used. intUpDown 0 picks zeta_Up and
                ' Duct1, any other value picks zeta_Down and Duct2, and the chosen duct size goes
                ' back through sngDsize. With no row, the result is 0 and sngDsize keeps its
                ' value.
                gcmdMst.CommandText = "select * from tbl_reducer WHERE PN_reducer='" & Replace(strHinban, "'", "''") & "'" & " Order by PN_reducer"
                gdbRDMst = gcmdMst.ExecuteReader()
                Do While gdbRDMst.Read()
                    If intUpDown = 0 Then
                        sngMasK = CSng(gdbRDMst("zeta_Up"))
                        sngDsize = CSng(gdbRDMst("Duct1")) 'ダクト１
                    Else
                        sngMasK = CSng(gdbRDMst("zeta_Down"))
                        sngDsize = CSng(gdbRDMst("Duct2")) 'ダクト２
                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()

            Case E_KBN.b_PR, E_KBN.b_LR

                ' A side with no matching grid row keeps these zeros.
                Dim sngDuctY_Up As Single = 0 '上流ダクト径
                Dim sngKukeiA_Up As Single = 0 '上流矩形A
                Dim sngKukeiB_Up As Single = 0 '上流矩形B
                Dim sngDuctY_Down As Single = 0 '下流ダクト径
                Dim sngKukeiA_Down As Single = 0 '下流矩形A
                Dim sngKukeiB_Down As Single = 0 '下流矩形B
                Dim intPointID As Short = 0
                Dim intRow As Short = 0

                '圧力の位置取得
                intPointID = frmMain.flexPoint.FindRow(CStr(intTargetID), 1, 0, False, True, False)
                ' FindRow looks for the target ID in column 0 from row 1, and the scan starts at
                ' that row. It reads every row with the same ID: column 1 equal to 1 fills the
                ' upstream values and 2 fills the downstream ones, each divided by 1000. The scan
                ' stops once both diameters are positive. Otherwise it runs to the last row, and
                ' later matching rows overwrite earlier ones.
                For intRow = intPointID To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(intRow, 0) = intTargetID Then
                        If frmMain.flexPoint.Item(intRow, 1) = 1 Then
                            sngDuctY_Up = frmMain.flexPoint.Item(intRow, 6) / 1000
                            sngKukeiA_Up = frmMain.flexPoint.Item(intRow, 11) / 1000
                            sngKukeiB_Up = frmMain.flexPoint.Item(intRow, 12) / 1000
                        End If
                        If frmMain.flexPoint.Item(intRow, 1) = 2 Then
                            sngDuctY_Down = frmMain.flexPoint.Item(intRow, 6) / 1000
                            sngKukeiA_Down = frmMain.flexPoint.Item(intRow, 11) / 1000
                            sngKukeiB_Down = frmMain.flexPoint.Item(intRow, 12) / 1000
                        End If
                        If sngDuctY_Up > 0.0# And sngDuctY_Down > 0.0# Then
                            Exit For
                        End If
                    End If
                Next intRow

                ' The size passed back is the upstream diameter for intUpDown 0 and the downstream
                ' one otherwise, already divided by 1000.
                If intUpDown = 0 Then
                    sngDsize = sngDuctY_Up
                Else
                    sngDsize = sngDuctY_Down
                End If

                Dim sngBuzaimenseki_Up As Single = 0 'レデューサーボイド上流面積
                Dim sngBuzaimenseki_Down As Single = 0 'レデューサーボイド下流面積
                Dim lngAreaRatio As Single = 0 '面積比

                '空気移動配列
                Const RANGECOUNT As Short = 9
                ' Both arrays are declared with upper bound RANGECOUNT, so each has ten elements,
                ' and only indices 0 to 8 are used.
                Dim ankRatio(RANGECOUNT) As Single
                Dim ankTemp(RANGECOUNT) As Single

                'レデューサーの抵抗値
                Dim flgKikiCD As Integer = GetKikiFlg_N(strHinban)
                Dim intRange As Short = 0

                '面積比
                ankRatio(0) = 0.06
                ' ankRatio holds the lower bounds of nine area-ratio bands. The value for band i
                ' comes from the table column whose name is 100 times ankRatio(i), so ratio 0.25
                ' reads column "25".
                ankRatio(1) = 0.1
                ankRatio(2) = 0.25
                ankRatio(3) = 0.5
                ankRatio(4) = 1
                ankRatio(5) = 2
                ankRatio(6) = 4
                ankRatio(7) = 6
                ankRatio(8) = 10

                ' b_LR uses rectangle areas, A times B. b_PR uses circle areas from the diameter,
                ' with 3.14 for pi. When intUpDown is not 0 the two sides swap, so the ratio
                ' becomes downstream over upstream. Example: b_PR with diameters 0.2 upstream and
                ' 0.4 downstream and intUpDown 0 gives areas 0.0314 and 0.1256, a ratio of 0.25.
                If intKukeibuzai = E_KBN.b_LR Then
                    If intUpDown = 0 Then
                        sngBuzaimenseki_Up = sngKukeiA_Up * sngKukeiB_Up
                        sngBuzaimenseki_Down = sngKukeiA_Down * sngKukeiB_Down
                    Else
                        sngBuzaimenseki_Up = sngKukeiA_Down * sngKukeiB_Down
                        sngBuzaimenseki_Down = sngKukeiA_Up * sngKukeiB_Up
                    End If
                Else
                    If intUpDown = 0 Then
                        sngBuzaimenseki_Up = CSng(sngDuctY_Up / 2 * sngDuctY_Up / 2 * 3.14)
                        sngBuzaimenseki_Down = CSng(sngDuctY_Down / 2 * sngDuctY_Down / 2 * 3.14)
                    Else
                        sngBuzaimenseki_Up = CSng(sngDuctY_Down / 2 * sngDuctY_Down / 2 * 3.14)
                        sngBuzaimenseki_Down = CSng(sngDuctY_Up / 2 * sngDuctY_Up / 2 * 3.14)
                    End If
                End If

                ' A zero first area gives ratio 0, which falls in the first band. A zero second
                ' area with a nonzero first area divides a Single by zero, which gives infinity
                ' and so the last band.
                If sngBuzaimenseki_Up = 0 Then
                    lngAreaRatio = 0
                Else
                    lngAreaRatio = sngBuzaimenseki_Up / sngBuzaimenseki_Down
                End If

                'レデューサーデータ空気の移動率
                gcmdMst.CommandText = "select * from tbl_reducer_AnySize WHERE KikiFlg_N=" & flgKikiCD & " AND wind=" & _
                                      intUpDown & " Order by KikiFlg_N,wind"
                ' Rows are keyed by KikiFlg_N and wind, with wind equal to intUpDown, so each flow
                ' direction has its own row of nine band values. With no row, every band value
                ' stays 0 and so does the result.
                gdbRDMst = gcmdMst.ExecuteReader()
                Do While gdbRDMst.Read()

                    ankTemp(0) = CSng(gdbRDMst("6"))
                    ankTemp(1) = CSng(gdbRDMst("10"))
                    ankTemp(2) = CSng(gdbRDMst("25"))
                    ankTemp(3) = CSng(gdbRDMst("50"))
                    ankTemp(4) = CSng(gdbRDMst("100"))
                    ankTemp(5) = CSng(gdbRDMst("200"))
                    ankTemp(6) = CSng(gdbRDMst("400"))
                    ankTemp(7) = CSng(gdbRDMst("600"))
                    ankTemp(8) = CSng(gdbRDMst("1000"))

                    Exit Do
                Loop
                gdbRDMst.Close()

                ' Walks the bands upward, keeping each band's value until the ratio is below the
                ' next band's lower bound; the last band has no upper bound. Example: ratio 0.3 is
                ' not below 0.1 or 0.25 but is below 0.5, so column "25" is used. Ratios under 0.1
                ' use column "6", ratios from 6 up to 10 use "600", and ratios of 10 or more use
                ' "1000".
                sngMasK = 1
                For intRange = 0 To RANGECOUNT - 1
                    sngMasK = ankTemp(intRange)
                    If intRange <> RANGECOUNT - 1 Then
                        If lngAreaRatio < ankRatio(intRange + 1) Then
                            Exit For
                        End If
                    End If
                Next

        End Select

        GetBuzaiMasK = sngMasK

    End Function

    '面積
    Public Function GetBuzaiMasU(ByVal strHinban As String, _
                                 ByVal intKukeibuzai As Short, ByVal intTargetID As Short) As Single

        ' Stays 0 for kinds other than the four handled below.
        Dim sngMasU As Single = 0 '抵抗値
        GetBuzaiMasU = 0

        Select Case intKukeibuzai
            Case E_KBN.b_PU, E_KBN.b_SF
                Dim sngBuzaihaba_Up_T As Short = 0 'ダクトY2
                Dim sngBuzaihaba_Down_T As Short = 0 '矩形A
                Dim sngBuzaitakasa_Down_T As Short = 0 '矩形B
                Dim intPointID As Short = 0
                Dim intRow As Short = 0

                ' Only the first grid row whose column 0 equals the target ID is used, and CShort
                ' rounds the grid values to whole numbers.
                intPointID = frmMain.flexPoint.FindRow(CStr(intTargetID), 1, 0, False, True, False)
                For intRow = intPointID To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(intRow, 0) = intTargetID Then
                        'ダクトのサイズの寸法に
                        sngBuzaihaba_Up_T = CShort(frmMain.flexPoint.Item(intRow, 6))
                        sngBuzaihaba_Down_T = CShort(frmMain.flexPoint.Item(intRow, 11))
                        sngBuzaitakasa_Down_T = CShort(frmMain.flexPoint.Item(intRow, 12))
                        Exit For
                    End If
                Next intRow

                'dmpCD
                Dim intThresh As Short = 0
                Dim flgKikiCD As Integer = GetKikiFlg_N(strHinban)
                Dim Threshold As Short = 0 'しきい値
                Dim sngMasK_Temp As Single = 0
                Dim sngMasK_Temp1 As Single = 0

                ' b_PU compares the column 6 value with the threshold. b_SF uses the smaller of
                ' columns 11 and 12, or column 11 when the two are equal.
                If intKukeibuzai = E_KBN.b_PU Then
                    intThresh = sngBuzaihaba_Up_T
                Else
                    If sngBuzaitakasa_Down_T < sngBuzaihaba_Down_T Then
                        intThresh = sngBuzaitakasa_Down_T
                    Else
                        intThresh = sngBuzaihaba_Down_T
                    End If
                End If

                ' Only the first tbl_damper_CD row for the KikiFlg_N is read. With no row,
                ' Threshold, Low and High all stay 0, so the result is 0.
                gcmdMst.CommandText = "select * from tbl_damper_CD WHERE KikiFlg_N=" & flgKikiCD & _
                                    " Order by KikiFlg_N"
                gdbRDMst = gcmdMst.ExecuteReader()
                Do While gdbRDMst.Read()
                    Threshold = CIntSafty(gdbRDMst("Threshold").ToString)
                    sngMasK_Temp = CSngSafty(gdbRDMst("Low").ToString)
                    sngMasK_Temp1 = CSngSafty(gdbRDMst("High").ToString)
                    Exit Do
                Loop
                gdbRDMst.Close()

                ' A size equal to the threshold still takes Low. For example, threshold 300 gives
                ' Low for size 300 and High for size 301.
                If intThresh <= Threshold Then
                    sngMasU = sngMasK_Temp
                Else
                    sngMasU = sngMasK_Temp1
                End If

            Case E_KBN.b_EF, E_KBN.b_FU 'ラウンドダンパー圧力変換式
                Dim sngBuzaihaba_Up_T As Short = 0 'ダクトY2
                Dim sngBuzaihaba_Down_T As Short = 0 '矩形A
                Dim sngBuzaitakasa_Down_T As Short = 0 '矩形B
                Dim intPointID As Short = 0
                Dim intRow As Short = 0

                ' Uses the same first-row grid lookup and rounding as the b_PU and b_SF case.
                intPointID = frmMain.flexPoint.FindRow(CStr(intTargetID), 1, 0, False, True, False)
                For intRow = intPointID To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(intRow, 0) = intTargetID Then
                        'ダクトのサイズの寸法に
                        sngBuzaihaba_Up_T = CShort(frmMain.flexPoint.Item(intRow, 6))
                        sngBuzaihaba_Down_T = CShort(frmMain.flexPoint.Item(intRow, 11))
                        sngBuzaitakasa_Down_T = CShort(frmMain.flexPoint.Item(intRow, 12))
                        Exit For
                    End If
                Next intRow

                Dim intThresh As Short = 0
                Dim flgKikiCD As Integer = GetKikiFlg_N(strHinban)
                Dim sngR As Single = 0

                'rndダンパー
                Const RANGECOUNT_Round As Short = 5
                Dim Threshold_d(RANGECOUNT_Round) As Single
                Dim arrRoundBuzaiResist(RANGECOUNT_Round) As Single '抵抗値
                Dim lng_d As Short = 0

                ' Threshold_d holds the size bounds that match the table columns "200" to "700",
                ' which are read into arrRoundBuzaiResist at the same indices.
                Threshold_d(0) = 200
                Threshold_d(1) = 350
                Threshold_d(2) = 400
                Threshold_d(3) = 500
                Threshold_d(4) = 700

                ' b_EF takes column 6 and b_FU takes the smaller of columns 11 and 12, but only
                ' b_FU uses this size further down.
                If intKukeibuzai = E_KBN.b_EF Then
                    intThresh = sngBuzaihaba_Up_T
                Else
                    If sngBuzaitakasa_Down_T < sngBuzaihaba_Down_T Then
                        intThresh = sngBuzaitakasa_Down_T
                    Else
                        intThresh = sngBuzaihaba_Down_T
                    End If
                End If

                ' Only the first tbl_damper_VDFD row is read. With no row, round_zeta and every
                ' size column stay 0.
                gcmdMst.CommandText = "select * from tbl_damper_VDFD WHERE KikiFlg_N=" & flgKikiCD & _
                                     " Order by KikiFlg_N"
                gdbRDMst = gcmdMst.ExecuteReader()
                Do While gdbRDMst.Read()
                    sngR = CSngSafty(gdbRDMst("round_zeta").ToString)
                    arrRoundBuzaiResist(0) = CSng(gdbRDMst("200"))
                    arrRoundBuzaiResist(1) = CSng(gdbRDMst("350"))
                    arrRoundBuzaiResist(2) = CSng(gdbRDMst("400"))
                    arrRoundBuzaiResist(3) = CSng(gdbRDMst("500"))
                    arrRoundBuzaiResist(4) = CSng(gdbRDMst("700"))
                    Exit Do
                Loop
                gdbRDMst.Close()

                ' b_EF returns round_zeta whatever the size. b_FU scans from the largest column
                ' down and stops at the first index whose lower neighbour's bound is below the
                ' size. The column chosen is therefore the smallest bound not below the size,
                ' capped at "700". Example: size 450 is not above 500 but is above 400, so column
                ' "500" is used. Size 400 gives "400", size 800 gives "700", and sizes of 200 or
                ' less give "200".
                If intKukeibuzai = E_KBN.b_EF Then
                    sngMasU = sngR
                Else
                    sngMasU = 1
                    For lng_d = 4 To 0 Step -1
                        sngMasU = arrRoundBuzaiResist(lng_d)
                        If lng_d <> 0 Then
                            If intThresh > Threshold_d(lng_d - 1) Then
                                Exit For
                            End If
                        End If
                    Next
                End If
        End Select

        GetBuzaiMasU = sngMasU

    End Function

End Module
