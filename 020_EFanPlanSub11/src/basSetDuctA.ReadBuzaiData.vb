' Fills C1FlexGrid grids from three parts tables. Each function clears the grid to its header row
' and adds one row per record read through the shared command gcmd and reader gdbRD. ReadBuzaiData
' does the most work: after loading tblBuzaiD it rewrites cells in three later passes over the
' grid (ring flag, old-to-new part number lookup in MstHinS14 through gcmdMst and gdbRDMst, floor
' names), so each pass sees what the earlier steps left. It also raises the module field
' mintBuzaiID to the highest BuzaiID read. Each reader is closed before the function moves on or
' returns.
Partial Module basSetDuctA


    ''' <summary>
    ''' Returns True once the load and all three rewrite passes finish. Grid row i always matches
    ''' the i-th kept record, because i only advances when a row is added.
    ''' </summary>
    Function ReadBuzaiData(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        Dim i As Short
        Dim sTemp As String


        '品番マスター

        ReadBuzaiData = False

        'ステップ１・部材データ表読込
        '-------------------------------------------------------

        'グリッドの行数を初期化
        objTarget.Rows.Count = 1

        'データリーダーの設定
        i = 1
        SetFloorID_80()

        gcmd.CommandText = "select * from tblBuzaiD order by BuzaiID"
        gdbRD = gcmd.ExecuteReader

        Dim str As String

        '3つとも値がない場合は処理を行わない
        While gdbRD.Read

            str = gdbRD("HontID").ToString
            ' A record is dropped only when HontID, BuzaiID and ZumenID all convert to 0. In that
            ' case i is not advanced, so no empty grid row is left behind.
            If CLngSafty(str) = 0 And CLngSafty(gdbRD("BuzaiID").ToString) = 0 And CLngSafty(gdbRD("ZumenID").ToString) = 0 Then
                Continue While
            End If

            'レコード数を１つ増やし、フィールド値を設定
            objTarget.Rows.Add()

            objTarget.Item(i, 0) = gdbRD("ZumenID")
            objTarget.Item(i, 1) = gdbRD("HontID")
            objTarget.Item(i, 2) = gdbRD("BuzaiID")
            objTarget.Item(i, 3) = gdbRD("Hinban")

            ' The Hinban codes Y1, Y0, Y2 and Y3 are replaced by the fixed codes shown, and any
            ' other value keeps the raw Hinban written just above. Column 15 gets the same mapping
            ' further down.
            Select Case Trim(gdbRD("Hinban").ToString)
                Case "Y1"
                    objTarget.Item(i, 3) = "W0"
                Case "Y0"
                    objTarget.Item(i, 3) = "X2"
                Case "Y2"
                    objTarget.Item(i, 3) = "X3"
                Case "Y3"
                    objTarget.Item(i, 3) = "X4"
            End Select


            objTarget.Item(i, 4) = gdbRD("Kigou")
            objTarget.Item(i, 5) = gdbRD("Syu")
            objTarget.Item(i, 6) = gdbRD("Name")
            objTarget.Item(i, 7) = gdbRD("P1")
            ' A null Dsize leaves column 8 unset; otherwise the value is multiplied by 1000, so
            ' 0.15 becomes 150.
            If Not IsDBNull(gdbRD("Dsize")) Then objTarget.Item(i, 8) = gdbRD("Dsize") * 1000

            objTarget.Item(i, 9) = gdbRD("Dlen")
            objTarget.Item(i, 10) = gdbRD("Dpos")
            objTarget.Item(i, 11) = gdbRD("Mas")
            objTarget.Item(i, 12) = gdbRD("FloorName")
            If IsDBNull(gdbRD("RoomName")) Then objTarget.Item(i, 13) = "" Else objTarget.Item(i, 13) = gdbRD("RoomName")
            objTarget.Item(i, 14) = gdbRD("RoomID")
            objTarget.Item(i, 15) = gdbRD("Dsyu")

            ' Null Dsyu becomes an empty string, so the Select Case below compares a string rather
            ' than DBNull.
            If IsDBNull(gdbRD("Dsyu")) Then
                objTarget.Item(i, 15) = ""
            End If

            Select Case objTarget.Item(i, 15)
                Case "Y1"
                    objTarget.Item(i, 15) = "W0"
                Case "Y0"
                    objTarget.Item(i, 15) = "X2"
                Case "Y2"
                    objTarget.Item(i, 15) = "X3"
                Case "Y3"
                    objTarget.Item(i, 15) = "X4"
            End Select

            objTarget.Item(i, 16) = gdbRD("Dp1")

            objTarget.Item(i, 17) = gdbRD("DlenZ")
            objTarget.Item(i, 18) = gdbRD("DposZ")
            objTarget.Item(i, 19) = gdbRD("Ring_Sw").ToString()
            objTarget.Item(i, 20) = CIntSafty(gdbRD("FloorID").ToString)
            objTarget.Item(i, 21) = CIntSafty(gdbRD("PaipeSw_Flg").ToString)
            objTarget.Item(i, 22) = CIntSafty(gdbRD("PaipeDpos_Flg").ToString)
            'NO3用に追加分
            On Error Resume Next
            objTarget.Item(i, 23) = CIntSafty(gdbRD("IAQ_SW").ToString)
            objTarget.Item(i, 24) = CIntSafty(gdbRD("AreaNo").ToString)
            objTarget.Item(i, 25) = CIntSafty(gdbRD("ApplyKbn").ToString)
            'ver 2.6.1.1 追加--------------------------------
            objTarget.Item(i, 26) = Trim(gdbRD("SWHinban").ToString)
            objTarget.Item(i, 27) = Trim(gdbRD("LVHinban").ToString)
            objTarget.Item(i, 28) = Trim(gdbRD("Qcheck_G").ToString)
            objTarget.Item(i, 29) = Trim(gdbRD("Qcheck_H").ToString)
            'ver 2.6.7m 追加
            objTarget.Item(i, 30) = CSngSafty(gdbRD("zetaRA").ToString)
            objTarget.Item(i, 31) = CSngSafty(gdbRD("zetaSA").ToString)
            'ver 2.7.0.8追加
            objTarget.Item(i, 32) = CSngSafty(gdbRD("DsizeW").ToString) * 1000
            objTarget.Item(i, 33) = CSngSafty(gdbRD("DsizeH").ToString) * 1000
            On Error Resume Next
            objTarget.Item(i, 34) = CIntSafty(gdbRD("PaipeNonUse_Flg").ToString)

            On Error GoTo 0

            ' mintBuzaiID is a module field that is only ever raised here, keeping the largest
            ' BuzaiID seen. Because this function does not reset it, the value carries across
            ' calls.
            If mintBuzaiID < gdbRD("BuzaiID") Then
                mintBuzaiID = gdbRD("BuzaiID")
            End If

            '円形の場合、チャンバーが円形のタイプのときは記号に寸法表示HxWxLを取得
            If gdbRD("Kigou").ToString = "R" Then
                sTemp = gdbRD("Hinban").ToString()
                If sTemp.ToString.Length > 2 Then
                    objTarget.Item(i, 3) = gdbRD("Dsyu").ToString()
                End If
            End If

            'ver 2.3.0.3 ｾﾝｻｰ品番を取得しない
            If CLngSafty(gdbRD("HontID").ToString) = 0 And gdbRD("Kigou").ToString = "ｾﾝｻｰ" Then
                objTarget.Item(i, 1) = 1500
                objTarget.Item(i, 4) = "W"
            End If

            'ver 3.7.1.2 室外機のVE追加処理
            If CLngSafty(gdbRD("HontID").ToString) = 0 And gdbRD("Kigou").ToString = "室外機" Then
                objTarget.Item(i, 1) = 1600
                objTarget.Item(i, 4) = "w"
            End If

            i = i + 1

        End While
        gdbRD.Close()

        If mintBuzaiID > 0 Then
        End If


        'ver 2.5.0.2
        Dim sRing As String
        Dim i_Ring As Short

        sRing = ""
        ' Ring pass: for Kigou A, a, G or H whose column 19 (from Ring_Sw) converts to 0,
        ' GetRingPlate is asked about the Hinban in column 3. A non-blank answer sets 1 and a
        ' blank one sets 9, while nonzero Ring_Sw values are kept. This runs before the old-number
        ' conversion, so it sees pre-conversion Hinbans.
        For i = 1 To objTarget.Rows.Count - 1

            If (objTarget.Item(i, 4) = "A" Or objTarget.Item(i, 4) = "a" Or objTarget.Item(i, 4) = "G" Or objTarget.Item(i, 4) = "H") Then
                '枠の商品区分ｾｯﾄ
                i_Ring = CIntSafty(objTarget.Item(i, 19))
                If i_Ring = 0 Then
                    '枠のイメージ図ｾｯﾄ
                    sRing = GetRingPlate(objTarget.Item(i, 3))

                    If Trim(sRing) <> "" Then
                        objTarget.Item(i, 19) = 1
                    Else
                        objTarget.Item(i, 19) = 9
                    End If

                End If
            End If
        Next i


        '旧品番の変換
        Dim sHin_New As String
        sHin_New = ""

        ' Only Kigou K and U rows are looked up. Quotes in the Hinban are doubled so it can sit
        ' inside the SQL literal.
        For i = 1 To objTarget.Rows.Count - 1
            If (objTarget.Item(i, 4) = "K" Or objTarget.Item(i, 4) = "U") Then
                sHin_New = ""

                gcmdMst.CommandText = "select * from MstHinS14 WHERE Old_Hinban='" & Replace(Trim(objTarget.Item(i, 3)), "'", "''") & "' ORDER BY Old_Hinban"
                gdbRDMst = gcmdMst.ExecuteReader

                If gdbRDMst.HasRows = False Then
                Else
                    ' Only the first matching row's New_Hinban is used. No match, or a blank
                    ' New_Hinban, leaves column 3 unchanged.
                    While gdbRDMst.Read
                        sHin_New = Trim(gdbRDMst("New_Hinban"))
                        Exit While
                    End While
                End If

                ' gdbRDMst is closed on every iteration, before the next row issues a new query on
                ' gcmdMst.
                gdbRDMst.Close()

                If sHin_New <> "" Then
                    objTarget.Item(i, 3) = sHin_New
                End If
            End If
        Next i
        'ver 2.6.0.1 フロアのセット

        Dim iFloor As Short = 0
        Dim sHin As String = ""
        Dim sFloor As String = ""

        ' FloorID 1 to 9 picks the matching Floor_n member of L_W. For example, FloorID 3 with a
        ' non-blank L_W.Floor_3 that differs from column 12 overwrites column 12. Other IDs or a
        ' blank name leave the FloorName from the table.
        For i = 1 To objTarget.Rows.Count - 1
            iFloor = CIntSafty(objTarget.Item(i, 20))
            sFloor = Trim(objTarget.Item(i, 12))
            sHin = ""
            Select Case iFloor
                Case 1
                    sHin = L_W.Floor_1
                Case 2
                    sHin = L_W.Floor_2
                Case 3
                    sHin = L_W.Floor_3
                Case 4
                    sHin = L_W.Floor_4
                Case 5
                    sHin = L_W.Floor_5
                Case 6
                    sHin = L_W.Floor_6
                Case 7
                    sHin = L_W.Floor_7
                Case 8
                    sHin = L_W.Floor_8
                Case 9
                    sHin = L_W.Floor_9

                Case Else
                    sHin = ""

            End Select
            If sHin <> "" Then
                If sHin <> sFloor Then
                    objTarget.Item(i, 12) = sHin
                End If
            End If
        Next i

        ReadBuzaiData = True

        On Error GoTo 0
    End Function


    ''' <summary>
    ''' 圧力データを読み込み
    ''' </summary>
    ''' <param name="objTarget">フレックスグリッドのC1FlexGridクラスオブジェクト</param>
    ''' <remarks></remarks>
    Function ReadBuzaiDataYuatu(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        ReadBuzaiDataYuatu = False
        '-------------------------------------------------------

        'グリッドの行数を初期化
        objTarget.Rows.Count = 1

        ' Unlike ReadBuzaiData, no record is skipped: every tblBuzaiYuatu row, in BuzaiID order,
        ' becomes grid row i. HontID and BuzaiID go in columns 0 and 1, and the four
        ' Buzai/BuHinban pairs fill columns 2 to 9.
        Dim i As Short = 1
        'データリーダーの設定
        gcmd.CommandText = "select * from tblBuzaiYuatu order by BuzaiID"
        gdbRD = gcmd.ExecuteReader

        While gdbRD.Read

            objTarget.Rows.Add()

            objTarget.Item(i, 0) = gdbRD("HontID")
            objTarget.Item(i, 1) = gdbRD("BuzaiID")

            objTarget.Item(i, 2) = gdbRD("Buzai_1")
            objTarget.Item(i, 3) = gdbRD("BuHinban_1").ToString()

            objTarget.Item(i, 4) = gdbRD("Buzai_2")
            objTarget.Item(i, 5) = gdbRD("BuHinban_2").ToString()

            objTarget.Item(i, 6) = gdbRD("Buzai_3")
            objTarget.Item(i, 7) = gdbRD("BuHinban_3").ToString()

            objTarget.Item(i, 8) = gdbRD("Buzai_4")
            objTarget.Item(i, 9) = gdbRD("BuHinban_4").ToString()

            ' Buzai_GF is the only field converted to a number. Part numbers are stored as text
            ' via ToString, so a null becomes an empty string.
            objTarget.Item(i, 10) = CIntSafty(gdbRD("Buzai_GF").ToString)

            i = i + 1

        End While
        ' Closing the shared reader here lets the next query on gcmd open a new one.
        gdbRD.Close()

        ReadBuzaiDataYuatu = True

        On Error GoTo 0
    End Function

    ''' <summary>
    ''' Qhi24データを読み込み
    ''' </summary>
    ''' <param name="objTarget">フレックスグリッドのC1FlexGridクラスオブジェクト</param>
    ''' <remarks></remarks>
    Function ReadBuzaiDataQhi24(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        ReadBuzaiDataQhi24 = False
        '-------------------------------------------------------

        'グリッドの行数を初期化
        objTarget.Rows.Count = 1

        ' Same pattern as the pressure table: Q0, QY and Q1 go into columns 2 to 4 as text, then
        ' five Buzai/BuHinban pairs fill columns 5 to 14.
        Dim i As Short = 1
        'データリーダーの設定
        gcmd.CommandText = "select * from tblBuzaiQhi24 order by BuzaiID"
        gdbRD = gcmd.ExecuteReader

        While gdbRD.Read

            objTarget.Rows.Add()

            objTarget.Item(i, 0) = gdbRD("HontID")
            objTarget.Item(i, 1) = gdbRD("BuzaiID")

            objTarget.Item(i, 2) = gdbRD("Q0").ToString()
            objTarget.Item(i, 3) = gdbRD("QY").ToString()
            objTarget.Item(i, 4) = gdbRD("Q1").ToString()

            objTarget.Item(i, 5) = gdbRD("Buzai_1")
            objTarget.Item(i, 6) = gdbRD("BuHinban_1").ToString()

            objTarget.Item(i, 7) = gdbRD("Buzai_2")
            objTarget.Item(i, 8) = gdbRD("BuHinban_2").ToString()

            objTarget.Item(i, 9) = gdbRD("Buzai_3")
            objTarget.Item(i, 10) = gdbRD("BuHinban_3").ToString()

            objTarget.Item(i, 11) = gdbRD("Buzai_4")
            objTarget.Item(i, 12) = gdbRD("BuHinban_4").ToString()

            objTarget.Item(i, 13) = gdbRD("Buzai_5")
            objTarget.Item(i, 14) = gdbRD("BuHinban_5").ToString()

            i = i + 1

        End While
        ' No row is filtered or remapped in this load, and the result becomes True only after the
        ' reader is closed.
        gdbRD.Close()

        ReadBuzaiDataQhi24 = True

        On Error GoTo 0
    End Function

End Module
