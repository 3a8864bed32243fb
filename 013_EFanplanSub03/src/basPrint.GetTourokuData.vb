' Builds the module-level array D_C1 of print rows, one entry per unit, drawing or parts group,
' from the plan tables, and returns whether it finished. When mintFormPtn is 1 the whole job goes
' to Get_TourokuDATA_EST. Otherwise L_W.PlanNo below 50 takes the PAC path (tblRoom, tblHinban,
' tblBuzaiK, tblBuzai), and 50 or more takes the IDU path (tblHinbanK, tblBuzaiD, tblBuzaiK). Each
' path first counts rows to size D_C1, then writes entries in order through the cursor
' intHanniStart, and blanks the remaining slots. The shared command gcmd and readers gdbRD and
' gdbRDMst are reused throughout, so every reader is closed before the next query opens.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid

Partial Module basPrint

    ''' <summary>
    ''' Returns True once D_C1 is filled. It returns False only from the error handler, when ErrMsg
    ''' does not ask to resume.
    ''' </summary>
    Public Function Get_TourokuDATA() As Boolean
        Dim intCntZen As Short
        Dim intHanniStart As Short '範囲開始位置
        Dim intHanniEnd As Short '範囲終了位置
        Dim k As Short
        ' Maps floor index 0 to 8 onto L_W.Floor_1 to Floor_9. Lookups pass FloorID or ZumenID
        ' minus one, so FloorID 3 reads L_W.Floor_3.
        Dim KEITOU(9) As String
        On Error GoTo ERROR_Renamed
        ' ReDim without Preserve drops every row from an earlier call before any path runs.
        ReDim D_C1(0)
        Dim lngKikitype As Short '号機区分 0:CON 1:PAC
        Dim strHinName As String
        Dim MaxRows As Short
        Dim lngFloor As Short
        ' The EST variant is reported as True without checking anything it returns.
        If mintFormPtn = 1 Then
            Get_TourokuDATA_EST()
            Get_TourokuDATA = True
            Exit Function
        End If

        '20120727txt出力対
        KEITOU(0) = L_W.Floor_1
        KEITOU(1) = L_W.Floor_2
        KEITOU(2) = L_W.Floor_3
        KEITOU(3) = L_W.Floor_4
        KEITOU(4) = L_W.Floor_5
        KEITOU(5) = L_W.Floor_6
        KEITOU(6) = L_W.Floor_7
        KEITOU(7) = L_W.Floor_8
        KEITOU(8) = L_W.Floor_9

        ' PAC path, taken for plan numbers below 50.
        If L_W.PlanNo < 50 Then
            'PAC用
            intHanniStart = 0 '最終
            ' Counts every tblHinban row only to size D_C1. Each room can add up to three kinds of
            ' rows, so the count is later multiplied by 3.
            gcmd.CommandText = "select * from tblHinban " & " order by RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    '品番データ（FFF）抽出処理
                    intHanniStart = intHanniStart + 1
                Loop
            End If
            gdbRD.Close()
            intHanniStart = intHanniStart + 1
            MaxRows = 0
            ' intCntZen and MaxRows are both 0 here. For example, 10 tblHinban rows give (10+1)*3
            ' = 33, so the array has indices 0 to 33.
            intHanniStart = intHanniStart + intCntZen + MaxRows
            ReDim D_C1(intHanniStart * 3)
            intHanniEnd = intHanniStart
            lngFloor = 0
            ' From here on, intHanniStart is the write cursor into D_C1 rather than a count.
            intHanniStart = 0
            lngKikitype = -1
            ' Each pass rereads all of tblRoom and keeps only rooms whose FloorID equals k+1.
            ' Output is therefore grouped by floors 1 to 10, in ZumenID then SeqNumber order
            ' within a floor. Rooms with a FloorID outside 1 to 10 are never written.
            For k = 0 To 9
                gcmd.CommandText = "select * from tblRoom " & " order by FloorID,ZumenID,SeqNumber"
                gdbRD = gcmd.ExecuteReader()
                If Not gdbRD.HasRows Then
                Else
                    Do While gdbRD.Read
                        lngFloor = CIntSafty(gdbRD.Item("FloorID").ToString)
                        lngKikitype = 0
                        If k = lngFloor - 1 Then
                            lngKikitype = 1
                        End If

                        If lngKikitype = 1 Then
                            ' Rooms with neither KikiType_0 nor KikiType_1 set produce no rows.
                            If (gdbRD.Item("KikiType_0") = 0) And (gdbRD.Item("KikiType_1") = 0) Then
                            Else

                                ' Head row for the room, with RoomIDSub 0 and kisyu_no 1. Its
                                ' product fields stay empty until the detail pass below fills
                                ' them.
                                D_C1(intHanniStart).rec_no = gdbRD.Item("SeqNumber") '枝番合体時 デフォルト値
                                D_C1(intHanniStart).Keitou = gdbRD.Item("FloorNew").ToString
                                D_C1(intHanniStart).RoomName = gdbRD.Item("RoomName").ToString
                                D_C1(intHanniStart).RoomID = gdbRD.Item("RoomID") '空調ID
                                D_C1(intHanniStart).kisyu_no = 1
                                D_C1(intHanniStart).Hinban = "" '挽板
                                D_C1(intHanniStart).daisu = 1 '台数
                                D_C1(intHanniStart).keisiki = "" '形式
                                D_C1(intHanniStart).tanka = 0 '単価
                                D_C1(intHanniStart).RoomIDSub = 0
                                intHanniStart = intHanniStart + 1

                                ' One positional parameter holds the RoomID. It stays attached
                                ' while CommandText changes, so all three queries below use the
                                ' same room.
                                Dim cmdDB As OleDbCommand
                                cmdDB = New OleDbCommand
                                cmdDB.Connection = gcnDatabase
                                cmdDB.Parameters.AddWithValue("?", CShort(gdbRD.Item("RoomID")))
                                ' KikiType_0 is checked first. When both flags are 1, only the
                                ' type-0 sub-units (RoomIDSub > 0) are listed here.
                                If gdbRD.Item("KikiType_0") = 1 Then
                                    cmdDB.CommandText = "select * from tblHinban " & " WHERE RoomID=?" & " AND RoomIDSub>0" & " AND KikiType=0" & " order by RoomID,RoomIDSub"
                                ElseIf gdbRD.Item("KikiType_1") = 1 Then
                                    cmdDB.CommandText = "select * from tblHinban " & " WHERE RoomID=?" & " AND RoomIDSub>0" & " AND KikiType=1" & " order by RoomID,RoomIDSub"
                                End If

                                gdbRDMst = cmdDB.ExecuteReader()
                                If Not gdbRDMst.HasRows Then
                                Else
                                    Do While gdbRDMst.Read
                                        D_C1(intHanniStart).rec_no = gdbRD.Item("SeqNumber") '枝番合体時 デフォルト値
                                        D_C1(intHanniStart).Keitou = gdbRD.Item("FloorNew").ToString
                                        D_C1(intHanniStart).RoomName = gdbRD.Item("RoomName").ToString
                                        D_C1(intHanniStart).RoomID = gdbRD.Item("RoomID") '空調ID
                                        D_C1(intHanniStart).kisyu_no = 1
                                        ' A sub-unit whose own KikiType is 1 is marked kisyu_no 2,
                                        ' otherwise 1.
                                        If CIntSafty(gdbRDMst("KikiType")) = 1 Then
                                            D_C1(intHanniStart).kisyu_no = 2
                                        End If
                                        D_C1(intHanniStart).Hinban = "" '挽板
                                        D_C1(intHanniStart).daisu = 1 '台数
                                        D_C1(intHanniStart).keisiki = "" '形式
                                        D_C1(intHanniStart).tanka = 0 '単価
                                        D_C1(intHanniStart).RoomIDSub = gdbRDMst("RoomIDSub")
                                        intHanniStart = intHanniStart + 1
                                    Loop
                                End If
                                gdbRDMst.Close()
                                '子機が無い時は、2号機追加3/25
                                cmdDB.CommandText = "select * from tblHinban " & " WHERE RoomID=?" & " AND KikiType=0" & " order by RoomID,RoomIDSub"
                                gdbRDMst = cmdDB.ExecuteReader()
                                Dim okKIKI0 As Boolean
                                okKIKI0 = gdbRDMst.HasRows
                                gdbRDMst.Close()

                                ' With a type-0 unit present, every type-1 unit of the room is
                                ' appended as kisyu_no 2. Without one, the last row written is
                                ' relabelled kisyu_no 2. For a room that has only type-1 units and
                                ' no sub-rows, that last row is the head row.
                                If okKIKI0 Then
                                    cmdDB.CommandText = "select * from tblHinban " & " WHERE RoomID=?" & " AND KikiType=1" & " order by RoomID,RoomIDSub"
                                    gdbRDMst = cmdDB.ExecuteReader()
                                    If Not gdbRDMst.HasRows Then
                                    Else
                                        Do While gdbRDMst.Read
                                            D_C1(intHanniStart).rec_no = gdbRD.Item("SeqNumber") '枝番合体時 デフォルト値
                                            D_C1(intHanniStart).Keitou = gdbRD.Item("FloorNew").ToString
                                            D_C1(intHanniStart).RoomName = gdbRD.Item("RoomName").ToString
                                            D_C1(intHanniStart).RoomID = gdbRD.Item("RoomID") '空調ID
                                            D_C1(intHanniStart).kisyu_no = 2
                                            D_C1(intHanniStart).Hinban = "" '挽板
                                            D_C1(intHanniStart).daisu = 1 '台数
                                            D_C1(intHanniStart).keisiki = "" '形式
                                            D_C1(intHanniStart).tanka = 0 '単価
                                            D_C1(intHanniStart).RoomIDSub = gdbRDMst("RoomIDSub")
                                            intHanniStart = intHanniStart + 1
                                        Loop
                                    End If
                                Else
                                    D_C1(intHanniStart - 1).kisyu_no = 2
                                End If
                                gdbRDMst.Close()
                            End If
                        End If

                    Loop
                End If
                gdbRD.Close()
            Next k

            '１号機データ抽出
            For k = 0 To UBound(D_C1) - 1
' The label lets the same k be queried again after kisyu_no is switched below.
MovNext001:
                ' kisyu_no 1 looks up the type-0 unit and any other value looks up type 1. RoomID
                ' and RoomIDSub are concatenated into the SQL text.
                If D_C1(k).kisyu_no = 1 Then
                    gcmd.CommandText = "select * from tblHinban " & " WHERE RoomID=" & D_C1(k).RoomID & " AND RoomIDSub=" & D_C1(k).RoomIDSub & " AND KikiType=0 ORDER BY RoomID,RoomIDSub"
                Else
                    gcmd.CommandText = "select * from tblHinban " & " WHERE RoomID=" & D_C1(k).RoomID & " AND RoomIDSub=" & D_C1(k).RoomIDSub & " AND KikiType=1 ORDER BY RoomID,RoomIDSub"
                End If
                gdbRD = gcmd.ExecuteReader()
                If Not gdbRD.HasRows Then
                    ' A head row (kisyu_no 1, RoomIDSub 0) with no type-0 unit becomes kisyu_no 2
                    ' and is retried once against KikiType=1. On the retry kisyu_no is 2, so this
                    ' branch cannot repeat.
                    If D_C1(k).kisyu_no = 1 And CIntSafty(D_C1(k).RoomIDSub) = 0 Then
                        D_C1(k).kisyu_no = 2
                        gdbRD.Close()
                        GoTo MovNext001
                    End If
                Else
                    Do While gdbRD.Read
                        ' Rows whose Hinban is "#" are ignored. If several rows match, the last
                        ' non-"#" row overwrites the earlier ones.
                        If Trim(gdbRD.Item("Hinban").ToString) <> "#" Then
                            D_C1(k).Hinban = basSetData.GetHinban_P(gdbRD.Item("Hinban").ToString)

                            D_C1(k).daisu = gdbRD.Item("Daisu") '台数
                            D_C1(k).keisiki = gdbRD.Item("HinName").ToString '形式

                            ' The name from SetHinmei replaces HinName only when it is not empty.
                            strHinName = basSetData.SetHinmei(D_C1(k).Hinban)
                            If strHinName <> "" Then
                                D_C1(k).keisiki = strHinName
                            End If

                            ' tanka holds the value returned by CalcTaskPrice, while tankaDef
                            ' keeps the raw Tanka column.
                            D_C1(k).tanka = basSetData.CalcTaskPrice(gdbRD.Item("Tanka")) '単価
                            D_C1(k).tankaDef = gdbRD.Item("Tanka") '単価(基準）
                            ' Airflow comes from EffectQ0 unless it reads 0, in which case
                            ' EffectQ1 is used.
                            If gdbRD.Item("EffectQ0").ToString() <> 0 Then
                                D_C1(k).furyo = gdbRD.Item("EffectQ0") '風量
                            Else
                                D_C1(k).furyo = gdbRD.Item("EffectQ1") '風量
                            End If
                        End If
                    Loop
                End If
                gdbRD.Close()
            Next

            ' The duct-parts row 310 is appended only when tblBuzaiK has rows for RoomID 310.
            gcmd.CommandText = "select * from tblBuzaiK " & " WHERE RoomID=" & 310 & " ORDER BY Syu"
            gdbRD = gcmd.ExecuteReader()
            Dim dataexist As Boolean
            dataexist = gdbRD.HasRows
            gdbRD.Close()
            If dataexist = False Then
            Else
                D_C1(intHanniStart).rec_no = 310 'デフォルト値
                D_C1(intHanniStart).Keitou = "ﾀﾞｸﾄ用部材"
                D_C1(intHanniStart).RoomName = ""
                D_C1(intHanniStart).RoomID = 310 '空調ID
                D_C1(intHanniStart).kisyu_no = 50
                D_C1(intHanniStart).Hinban = "Duct" '挽板
                D_C1(intHanniStart).daisu = 1 '台数
                D_C1(intHanniStart).keisiki = "ダクト用部材" '形式
                D_C1(intHanniStart).tanka = 0 '単価
                D_C1(intHanniStart).tankaDef = 0 '単価(デフォルト値）
                intHanniStart = intHanniStart + 1
            End If


            Dim curRoomID As Short
            Dim forRoomID As Short
            curRoomID = 0
            forRoomID = 0
            ' Adds one "other parts" row per distinct RoomID from 400 to 499. The ORDER BY keeps
            ' equal IDs adjacent, so comparing with forRoomID collapses repeats. For example,
            ' RoomIDs 401, 401, 405 give rows 401 and 405. A RoomID read as 0 is treated as 400.
            gcmd.CommandText = "select * from tblBuzai " & " WHERE (RoomID>=400 and RoomID<500) ORDER BY RoomID"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    curRoomID = CIntSafty(gdbRD.Item("RoomID").ToString)
                    If curRoomID = 0 Then
                        curRoomID = 400
                    End If
                    If curRoomID <> forRoomID Then
                        D_C1(intHanniStart).rec_no = curRoomID 'デフォルト値
                        D_C1(intHanniStart).Keitou = "その他部材"
                        D_C1(intHanniStart).RoomName = ""
                        D_C1(intHanniStart).RoomID = curRoomID '空調ID
                        D_C1(intHanniStart).kisyu_no = 1
                        D_C1(intHanniStart).Hinban = "Buzai" '挽板
                        D_C1(intHanniStart).daisu = 1 '台数
                        D_C1(intHanniStart).keisiki = "その他部材" '形式
                        D_C1(intHanniStart).tanka = 0 '単価
                        D_C1(intHanniStart).RoomIDSub = 0
                        intHanniStart = intHanniStart + 1
                    End If
                    forRoomID = curRoomID
                Loop
            End If
            gdbRD.Close()
            ' Clears the unused slots from the cursor up to, but not including, the last index.
            ' The last slot keeps its ReDim defaults.
            For k = intHanniStart To UBound(D_C1) - 1
                D_C1(k).rec_no = 0 'デフォルト値
                D_C1(k).Keitou = ""
                D_C1(k).RoomName = ""
                D_C1(k).RoomID = 0 '空調ID
                D_C1(k).kisyu_no = 0
                D_C1(k).Hinban = "" '挽板
                D_C1(k).daisu = 0 '台数
                D_C1(k).keisiki = "" '形式
                D_C1(k).tanka = 0 '単価
            Next
        Else
            'IDU用
            intHanniStart = 0 '最終
            ' Counts tblHinbanK rows and adds 2 spare slots.
            gcmd.CommandText = "select * from tblHinbanK" & " order by GroopNo"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    '品番データ（FFF）抽出処理
                    intHanniStart = intHanniStart + 1
                Loop
            End If
            gdbRD.Close()
            intHanniStart = intHanniStart + 1
            intHanniStart = intHanniStart + 1

            intCntZen = 0
            ' Counts tblBuzaiD rows with HontID from 1000 up. The drawing pass later writes at
            ' most one row per distinct HontID from a subset of these, so this count bounds it.
            ' Five more slots cover the fixed rows. For example, 8 units and 12 parts rows give
            ' 8+2+12+5 = 27, so the array has indices 0 to 27.
            gcmd.CommandText = "select * from tblBuzaiD " & " WHERE HontID>=1000 ORDER BY HontID"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    '図面データ抽出処理
                    intCntZen = intCntZen + 1
                Loop
            End If
            gdbRD.Close()
            intHanniStart = intHanniStart + intCntZen + 5

            ReDim D_C1(intHanniStart)

            lngFloor = 0
            intHanniStart = 0
            lngKikitype = -1
            Dim lngDBKikitype As Short
            lngDBKikitype = 0

            ' One row per unit, in FloorID, KikiType, Hinban, GroopNo order. GroopNo becomes
            ' rec_no and strHontID, which the RoomName lookup below relies on.
            gcmd.CommandText = "select * from tblHinbanK" & " order by FloorID,KikiType,Hinban,GroopNo"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    D_C1(intHanniStart).rec_no = gdbRD.Item("GroopNo") '枝番合体時 デフォルト値
                    D_C1(intHanniStart).Keitou = gdbRD.Item("FloorNew")   '枝番合体時 デフォルト値
                    D_C1(intHanniStart).RoomName = ""
                    D_C1(intHanniStart).RoomID = 0 '空調ID
                    D_C1(intHanniStart).kisyu_no = 50 '固定機
                    D_C1(intHanniStart).Hinban = basSetData.GetHinban_P(gdbRD.Item("Hinban").ToString)  '挽板
                    D_C1(intHanniStart).daisu = 1 '台数
                    D_C1(intHanniStart).keisiki = gdbRD.Item("KikiName")    '形式
                    ' The name from SetHinmei replaces KikiName only when it is not empty.
                    strHinName = basSetData.SetHinmei(gdbRD.Item("Hinban").ToString)
                    If strHinName <> "" Then
                        D_C1(intHanniStart).keisiki = strHinName
                    End If

                    D_C1(intHanniStart).tanka = basSetData.CalcTaskPrice(gdbRD.Item("Tanka"))    '単価
                    D_C1(intHanniStart).tankaDef = gdbRD.Item("Tanka") '単価(基準）
                    D_C1(intHanniStart).furyo = 0 '風量
                    D_C1(intHanniStart).FloorID = CIntSafty(gdbRD.Item("FloorID").ToString)
                    ' KikiType 1 is stored as 0, so types 0 and 1 share one value. Other values
                    ' are kept as read.
                    lngDBKikitype = CIntSafty(gdbRD.Item("KikiType").ToString)
                    If lngDBKikitype = 1 Then
                        lngDBKikitype = 0
                    End If

                    D_C1(intHanniStart).KikiType = lngDBKikitype '号機
                    D_C1(intHanniStart).strHontID = gdbRD.Item("GroopNo")

                    ' A nonzero FloorID replaces the FloorNew label with the floor name, so
                    ' FloorID 2 gives L_W.Floor_2.
                    If CIntSafty(gdbRD.Item("FloorID").ToString) <> 0 Then
                        D_C1(intHanniStart).Keitou = KEITOU(CIntSafty(gdbRD.Item("FloorID").ToString) - 1)
                    End If
                    intHanniStart = intHanniStart + 1
                Loop
            End If
            gdbRD.Close()
            '******************************************
            Dim KikiTypeID As Short
            Dim FloorID As Short
            Dim pacFlg As Short

            KikiTypeID = 0
            FloorID = 0
            pacFlg = 0

            ' Fills RoomName for each unit row from the first tblBuzaiD row with HontID equal to
            ' its GroopNo and Kigou D or V. Only that first row is read (Exit Do). If its RoomName
            ' is blank, the row keeps "".
            For k = 0 To intHanniStart - 1

                KikiTypeID = D_C1(k).rec_no
                pacFlg = basKikiFlg_N.IsPAC_Set(basSetData.GetKikiFlg_N(D_C1(k).Hinban))

                If pacFlg = 1 Then
                    gcmd.CommandText = "select * from tblBuzaiD " & " WHERE HontID=" & KikiTypeID & " AND (Kigou='D' or Kigou='V') ORDER BY HontID,BuzaiID"
                    gdbRD = gcmd.ExecuteReader()
                    If Not gdbRD.HasRows Then
                    Else
                        Do While gdbRD.Read
                            If Trim(gdbRD.Item("RoomName").ToString) <> "" Then
                                D_C1(k).RoomName = gdbRD.Item("RoomName").ToString
                            End If
                            Exit Do
                        Loop
                    End If
                    gdbRD.Close()
                Else
                    gcmd.CommandText = "select * from tblBuzaiD " & " WHERE HontID=" & KikiTypeID & " AND (Kigou='D' or Kigou='V') ORDER BY HontID,BuzaiID"
                    gdbRD = gcmd.ExecuteReader()
                    If Not gdbRD.HasRows Then
                    Else
                        Do While gdbRD.Read
                            If Trim(gdbRD.Item("RoomName").ToString) <> "" Then
                                D_C1(k).RoomName = gdbRD.Item("RoomName").ToString
                            End If
                            Exit Do
                        Loop
                    End If
                    gdbRD.Close()
                End If
            Next
            '******************************************

            intCntZen = 0
            ' Adds one drawing row per distinct HontID from 1000 up, skipping Kigou 'R'. intCntZen
            ' is reused as the last HontID seen. It starts at 0, so the first row always differs.
            ' The ORDER BY keeps rows with the same HontID adjacent.
            gcmd.CommandText = "select * from tblBuzaiD " & " WHERE HontID>=1000 AND Kigou<>'R' ORDER BY HontID,BuzaiID"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    If intCntZen <> gdbRD.Item("HontID") Then
                        D_C1(intHanniStart).rec_no = gdbRD.Item("HontID") '2015.4.26
                        ' The label comes from ZumenID and is replaced by the FloorID floor when
                        ' FloorID is nonzero. FloorID follows the same rule just below.
                        D_C1(intHanniStart).Keitou = KEITOU(gdbRD.Item("ZumenID").ToString - 1)   '枝番合体時 デフォルト値
                        If CIntSafty(gdbRD.Item("FloorID").ToString) <> 0 Then
                            D_C1(intHanniStart).Keitou = KEITOU(CIntSafty(gdbRD.Item("FloorID").ToString) - 1)   '枝番合体時 デフォルト値
                        End If
                        D_C1(intHanniStart).RoomName = Trim(gdbRD.Item("RoomName").ToString)
                        ' RoomID and KikiType 200 mark these drawing rows.
                        D_C1(intHanniStart).RoomID = 200
                        D_C1(intHanniStart).kisyu_no = 50 '固定機
                        D_C1(intHanniStart).Hinban = "" '挽板
                        D_C1(intHanniStart).daisu = 1 '台数
                        D_C1(intHanniStart).keisiki = "" '形式
                        D_C1(intHanniStart).tanka = 0 '単価
                        D_C1(intHanniStart).tankaDef = 0 '単価
                        D_C1(intHanniStart).furyo = 0 '風量
                        If CIntSafty(gdbRD.Item("FloorID").ToString) <> 0 Then
                            D_C1(intHanniStart).FloorID = CIntSafty(gdbRD.Item("FloorID").ToString)
                        Else
                            D_C1(intHanniStart).FloorID = CIntSafty(gdbRD.Item("ZumenID").ToString)
                        End If
                        lngDBKikitype = 200
                        D_C1(intHanniStart).KikiType = lngDBKikitype '号機
                        D_C1(intHanniStart).strHontID = gdbRD.Item("HontID")
                        intCntZen = gdbRD.Item("HontID")
                        intHanniStart = intHanniStart + 1
                    End If
                Loop
            End If
            gdbRD.Close()

            'ダクト用部材
            D_C1(intHanniStart).rec_no = 310 'デフォルト値
            D_C1(intHanniStart).Keitou = "ﾀﾞｸﾄ用部材"
            D_C1(intHanniStart).RoomName = ""
            D_C1(intHanniStart).RoomID = 310 '空調ID
            D_C1(intHanniStart).kisyu_no = 50
            D_C1(intHanniStart).Hinban = "Duct" '挽板
            D_C1(intHanniStart).daisu = 1 '台数
            D_C1(intHanniStart).keisiki = "ダクト用部材" '形式
            D_C1(intHanniStart).tanka = 0 '単価
            D_C1(intHanniStart).tankaDef = 0 '単価(デフォルト値）
            D_C1(intHanniStart).FloorID = 10 '2015.4.26追加
            lngDBKikitype = 310
            D_C1(intHanniStart).KikiType = lngDBKikitype '号機 2015.4.26追加
            D_C1(intHanniStart).strHontID = 310 '2015.4.26追加
            intHanniStart = intHanniStart + 1
            'ダクト用部材(空調）
            D_C1(intHanniStart).rec_no = 311 'デフォルト値
            D_C1(intHanniStart).Keitou = "ﾀﾞｸﾄ用部材(空調)"
            D_C1(intHanniStart).RoomName = ""
            D_C1(intHanniStart).RoomID = 311 '空調ID
            D_C1(intHanniStart).kisyu_no = 50
            D_C1(intHanniStart).Hinban = "Duct" '挽板
            D_C1(intHanniStart).daisu = 1 '台数
            D_C1(intHanniStart).keisiki = "ダクト用部材(空調)" '形式
            D_C1(intHanniStart).tanka = 0 '単価
            D_C1(intHanniStart).tankaDef = 0 '単価(デフォルト値）
            D_C1(intHanniStart).FloorID = 10 '2015.4.26追加
            lngDBKikitype = 311
            D_C1(intHanniStart).KikiType = lngDBKikitype '号機 2015.4.26追加
            D_C1(intHanniStart).strHontID = 311 '2015.4.26追加
            intHanniStart = intHanniStart + 1
            Dim curRoomID As Short
            Dim forRoomID As Short
            curRoomID = 0
            forRoomID = 0
            ' The "other parts" groups come from tblBuzaiK here, ordered by RoomID then Syu, and
            ' are deduplicated the same way as in the PAC path. KikiType and strHontID carry the
            ' RoomID.
            gcmd.CommandText = "select * from tblBuzaiK " & " WHERE (RoomID>=400 and RoomID<500) ORDER BY RoomID,Syu"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read
                    curRoomID = CIntSafty(gdbRD.Item("RoomID").ToString)
                    If curRoomID = 0 Then
                        curRoomID = 400
                    End If
                    If curRoomID <> forRoomID Then
                        D_C1(intHanniStart).rec_no = curRoomID 'デフォルト値
                        D_C1(intHanniStart).Keitou = "その他部材"
                        D_C1(intHanniStart).RoomName = ""
                        D_C1(intHanniStart).RoomID = curRoomID '空調ID
                        D_C1(intHanniStart).kisyu_no = 50
                        D_C1(intHanniStart).Hinban = "Duct" '挽板
                        D_C1(intHanniStart).daisu = 1 '台数
                        D_C1(intHanniStart).keisiki = "その他部材" '形式
                        D_C1(intHanniStart).tanka = 0 '単価
                        D_C1(intHanniStart).tankaDef = 0 '単価(デフォルト値）
                        D_C1(intHanniStart).FloorID = 10 '2015.4.26追加
                        lngDBKikitype = curRoomID
                        D_C1(intHanniStart).KikiType = lngDBKikitype '号機 2015.4.26追加
                        D_C1(intHanniStart).strHontID = curRoomID '2015.4.26追加
                        intHanniStart = intHanniStart + 1
                    End If
                    forRoomID = curRoomID
                Loop
            End If
            gdbRD.Close()
            ' Also clears FloorID, KikiType and strHontID, which only this path fills in. The last
            ' index again keeps its ReDim defaults.
            For k = intHanniStart To UBound(D_C1) - 1
                D_C1(k).rec_no = 0 'デフォルト値
                D_C1(k).Keitou = ""
                D_C1(k).RoomName = ""
                D_C1(k).RoomID = 0 '空調ID
                D_C1(k).kisyu_no = 0
                D_C1(k).Hinban = "" '挽板
                D_C1(k).daisu = 0 '台数
                D_C1(k).keisiki = "" '形式
                D_C1(k).tanka = 0 '単価
                D_C1(k).FloorID = 0 '2015.4.26追加
                D_C1(k).KikiType = 0 '2015.4.26追加
                D_C1(k).strHontID = "" '2015.4.26追加
            Next
        End If
        Get_TourokuDATA = True
        Exit Function
ERROR_Renamed:
        ' When ErrMsg returns True, execution continues with the statement after the failing one.
        ' Otherwise any open reader is closed and False is returned.
        If ErrMsg(Err.Number, "Get_TourokuDATA") Then Resume Next
        If Not gdbRD Is Nothing AndAlso Not gdbRD.IsClosed Then gdbRD.Close()
        If Not gdbRDMst Is Nothing AndAlso Not gdbRDMst.IsClosed Then gdbRDMst.Close()
        Get_TourokuDATA = False
    End Function


End Module
