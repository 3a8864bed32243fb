' Brings the open database up to the layout the rest of the program reads, by adding missing
' columns and tables in a fixed order and converting old values into new columns as they appear.
' ChkDBTable drives the whole sequence through the shared gcmd command and gdbRD reader. It calls
' FieldsAdd, TblCheck and TblImport, and the helper subs below, and several steps read a column
' that an earlier step adds, so the order of calls matters. The RoomDB, FloorNameDB, MethodDB and
' PrePN helpers first make sure a per-user copy of a master .mdb file exists, then copy any
' missing table into place with SELECT INTO. Conversions that must happen once are guarded in one
' of two ways: by checking for the target column before adding it, or by touching only rows whose
' new ID is still 0.
Imports System.Data.OleDb

Module basFieldUpdate

    ''' <summary>
    ''' Runs every upgrade step in sequence and returns nothing. Many steps run under On Error
    ''' Resume Next, so a step that raises an error is passed over and the following steps still
    ''' run.
    ''' </summary>
    Public Sub ChkDBTable()

        Dim i As Short
        Dim strVer As String
        strVer = ""
        'DBバージョン取得
        gcmd.CommandText = "select * from tblVer"
        On Error Resume Next
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            GoTo Ver_End
        End If
        While gdbRD.Read
            strVer = Trim(gdbRD("Ver").ToString)
        End While
Ver_End:
        gdbRD.Close()
        On Error GoTo 0

        ' Each FieldsAdd call passes a table, a column, a type name and a number. The calls keep
        ' their relative order because later steps read columns that are requested here.
        Call FieldsAdd("tblMituSitei", "SwFlg", "Integer", 1)
        Call FieldsAdd("tblBukken", "ZumenMode", "Integer", 1)

        Dim strTblArry As String
        strTblArry = "tblHinbanD"
        ' Each table block imports the named table only when TblCheck returns False for it, so a
        ' table that already exists is left as it is on later runs.
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        strTblArry = "tblBuzaiD"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        strTblArry = "tblPointD"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        strTblArry = "tblZukeiD"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        strTblArry = "tblZukeDCon"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        strTblArry = "tblDuctD"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        ' Opt is requested only after the tblHinbanD import block above, so the table is in place
        ' before a column is added to it.
        Call FieldsAdd("tblHinbanD", "Opt", "String", 0)

        strTblArry = "tblLayoutD"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        Call FieldsAdd("tblHinbanD", "RAQDev", "Integer", 1)
        Call FieldsAdd("tblHinbanD", "SAQDev", "Integer", 1)
        Call FieldsAdd("tblHinbanK", "FloorNew", "String", 0)

        strTblArry = "tblDevQ"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        strTblArry = "tblDevD"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        strTblArry = "tblConnD"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        Call FieldsAdd("tblHinban", "BikouNote", "String", 0)
        Call FieldsAdd("tblHinbanD", "Filter1", "String", 0)
        Call FieldsAdd("tblHinbanD", "Filter2", "String", 0)

        Call FieldsAdd("tblHinbanD", "BR1", "String", 0)
        Call FieldsAdd("tblHinbanD", "BR2", "String", 0)

        ' AreaNo, ApplyKbn, FloorID and FloorNew are requested before the floor loop below, which
        ' filters on FloorID and writes both FloorID and FloorNew.
        Call FieldsAdd("tblRoom", "AreaNo", "Integer", 2)
        Call FieldsAdd("tblRoom", "ApplyKbn", "Integer", 1)
        Call FieldsAdd("tblRoom", "FloorID", "Integer", 1)
        Call FieldsAdd("tblRoom", "FloorNew", "String", 0)

        Dim sngFloorID As Short
        Dim sngFloorSeqNo As Short
        Dim strFloor As String
        sngFloorID = 0
        sngFloorSeqNo = 0
        strFloor = ""
        ' Converts each tblRoom row whose FloorID is still 0 by mapping its Floor text to a
        ' numeric floor ID and copying that text into FloorNew. Rows already converted have a
        ' nonzero FloorID and are skipped, so a repeated run leaves them unchanged.
        gcmd.CommandText = "select * from tblRoom"
        On Error Resume Next
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            GoTo gRTch1
        End If
        While gdbRD.Read
            If gdbRD("FloorID") = 0 Then
                strFloor = gdbRD("Floor")
                sngFloorSeqNo = gdbRD("SeqNumber")
                ' Floor labels are compared as full-width text, and the mezzanine labels accept
                ' either half- or full-width digits. For example '中２階' and '中2階' both give 6, '地階'
                ' gives 5, and a blank or unlisted label falls to 9, the same as '小屋裏'.
                Select Case strFloor
                    Case "１Ｆ"
                        sngFloorID = 1
                    Case "２Ｆ"
                        sngFloorID = 2
                    Case "３Ｆ"
                        sngFloorID = 3
                    Case "４Ｆ"
                        sngFloorID = 4
                    Case "地階"
                        sngFloorID = 5
                    Case "中2階", "中２階"
                        sngFloorID = 6
                    Case "中3階", "中３階"
                        sngFloorID = 7
                    Case "中4階", "中４階"
                        sngFloorID = 8
                    Case "小屋裏"
                        sngFloorID = 9
                    Case ""
                        sngFloorID = 9
                    Case Else
                        sngFloorID = 9
                End Select

                ' A fresh command carries each update so that gcmd, whose reader is still being
                ' stepped through, is not modified inside the loop.
                Dim myCommand As New OleDbCommand
                myCommand.Connection = gcnDatabase
                ' FloorID and SeqNumber are spliced in as numbers, while the floor text goes
                ' through the positional ? parameter, so the label is passed as a value rather
                ' than as part of the SQL.
                myCommand.CommandText = "UPDATE tblRoom SET FloorID=" & sngFloorID & " , FloorNew=? WHERE SeqNumber=" & sngFloorSeqNo
                myCommand.Parameters.AddWithValue("@FloorNew", strFloor)
                myCommand.ExecuteNonQuery()

            End If
        End While

gRTch1:
        gdbRD.Close()
        On Error GoTo 0
        ' RoomDB_Chk runs between the floor conversion and the room-type conversion. It works on
        ' the separate per-user RoomDB.mdb file, not on tblRoom.
        Call RoomDB_Chk()
        ' RoomTypeID and RoomBlockID are requested before the loop below, which selects rows whose
        ' RoomTypeID is 0 and writes both columns.
        Call FieldsAdd("tblRoom", "RoomTypeID", "Integer", 1)
        Call FieldsAdd("tblRoom", "RoomBlockID", "Integer", 1)

        Dim sngRT_Before As Short
        Dim strRoomTbefore As String
        Dim strRoomTBNew As String
        Dim sngBlockID As Short
        sngRT_Before = 0
        strRoomTbefore = ""
        strRoomTBNew = ""
        sngBlockID = 0
        ' Rewrites the old RoomType text of each unconverted tblRoom row as a RoomTypeID and a
        ' RoomBlockID, matched by SeqNumber. For example 'トイレ' becomes RoomTypeID 2 with
        ' RoomBlockID 1, and '機器設定なし' becomes RoomTypeID 7 with RoomBlockID 0.
        gcmd.CommandText = "select * from tblRoom"
        On Error Resume Next
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            GoTo gRTch2
        End If
        While gdbRD.Read
            If gdbRD("RoomTypeID") = 0 Then
                strRoomTbefore = gdbRD("RoomType")
                sngFloorSeqNo = gdbRD("SeqNumber")
                ' The block ID is reset for every row because not every case assigns it. Case Else
                ' leaves it at 0 and also sets RoomTypeID to 0, so such a row still matches the
                ' RoomTypeID = 0 filter on the next run.
                sngBlockID = 0
                Select Case strRoomTbefore
                    Case "通気あり"
                        sngRT_Before = 7
                        strRoomTBNew = "その他(排気)"
                        sngBlockID = 6 'その他
                    Case "通気なし"
                        sngRT_Before = 1
                        strRoomTBNew = "居室(給気)"
                        sngBlockID = 8 '給気
                    Case "台所"
                        sngRT_Before = 6
                        strRoomTBNew = "レンジ(排気)"
                        sngBlockID = 12 '台所
                    Case "トイレ"
                        sngRT_Before = 2
                        strRoomTBNew = "トイレ(排気)"
                        sngBlockID = 1 'トイレ
                    Case "洗面所"
                        sngRT_Before = 3
                        strRoomTBNew = "洗面(排気)"
                        sngBlockID = 2 '洗面所
                    Case "浴室"
                        sngRT_Before = 4
                        strRoomTBNew = "浴室(排気)"
                        sngBlockID = 3 '浴室
                    Case "階段ホール"
                        sngRT_Before = 5
                        strRoomTBNew = "廊下(排気)"
                        sngBlockID = 4 '廊下
                    ' Several old labels collapse to one pair: '通気あり', 'その他' and 'システム' all yield
                    ' RoomTypeID 7 with RoomBlockID 6.
                    Case "その他"
                        sngRT_Before = 7
                        strRoomTBNew = "その他(排気)"
                        sngBlockID = 6 'その他
                    Case "システム"
                        sngRT_Before = 7
                        strRoomTBNew = "その他(排気)"
                        sngBlockID = 6 'その他
                    Case "機器設定なし"
                        sngRT_Before = 7
                        strRoomTBNew = "その他(排気)"
                        sngBlockID = 0
                    Case Else
                        sngRT_Before = 0
                        strRoomTBNew = ""
                End Select

                Dim myCommand As New OleDbCommand
                myCommand.Connection = gcnDatabase
                ' Only RoomTypeID and RoomBlockID are written here. The RoomType text itself stays
                ' as it was.
                myCommand.CommandText = "UPDATE tblRoom SET RoomTypeID=" & sngRT_Before & ", RoomBlockID=" & sngBlockID & " WHERE SeqNumber=" & sngFloorSeqNo
                myCommand.ExecuteNonQuery()

            End If
        End While

gRTch2:
        gdbRD.Close()
        ' RoomDB_Chk_PAT and FloorNameDB_Chk follow the room conversion. FloorNameDB_Chk also
        ' reloads the Floor_1 to Floor_9 members of L_W.
        Call RoomDB_Chk_PAT()
        Call FloorNameDB_Chk()

        Call FieldsAdd("tblPlan", "PlanGroupNo", "Integer", 2)
        Call FieldsAdd("tblHinban", "HinAutoFlg", "Integer", 1)
        Call FieldsAdd("tblHinbanD", "TypeFlg", "Integer", 1)
        Call FieldsAdd("tblHinbanD", "KikiFlg_N", "Integer", 1)
        Call FieldsAdd("tblHinbanD", "Rotation", "Integer", 1)

        Call FieldsAdd("tblMituSitei", "TaxDispFlg", "Integer", 2)

        'tblMituAite
        strTblArry = "tblMituAite"
        ' tblMituAite is filled from tblNots022 only in the run that first imports it, and only
        ' when gIni.intEcoMode is 1. MultiAiteFromNotes inserts six rows, so tying it to the
        ' import keeps those inserts from repeating.
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
            If gIni.intEcoMode = 1 Then
                Call MultiAiteFromNotes()
            End If
        End If

        'tblDuctPipeMulti
        strTblArry = "tblDuctPipeMulti"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        'tblHinban
        Call FieldsAdd("tblHinban", "SelectNotch", "Integer", 1)
        Call FieldsAdd("tblHinban", "NotchType", "String", 0)

        'tblKikiBaseFlg
        strTblArry = "tblKikiBaseFlg"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        '基本情報ファイル
        strTblArry = "tblRoomCalc"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        Call FieldsAdd("tblBukken", "Judge_Sw", "Integer", 1)
        ' Math_Method_Chk and Duct_Method_Chk bring their method tables in from the user's
        ' MethodDB.mdb. Duct_Method_Chk also appends its 'Z9' row at most once.
        Call Math_Method_Chk()
        Call Duct_Method_Chk()
        Call FieldsAdd("tblBukken", "DuctHinSw", "Integer", 1)

        Call FieldsAdd("tblBukken", "KenzaiNote", "String", 0)
        Call FieldsAdd("tblMituSitei", "SeisanFlg", "Integer", 2) '1:戸建,2:集合

        Call FieldsAdd("tblLayout", "CostPow", "Integer", 2)
        Call FieldsAdd("tblLayoutD", "CostPow", "Integer", 2)

        Call FieldsAdd("tblMituSitei", "FormPtn", "Integer", 1)

        'ダクトコード
        Call FieldsAdd("tblDuctPipe", "DuctCode", "String", 0)
        Call FieldsAdd("tblDuctPipe", "DuctCode_1", "String", 0)
        Call FieldsAdd("tblDuctPipeMulti", "DuctCode_0", "String", 0)
        Call FieldsAdd("tblDuctPipeMulti", "DuctCode_1", "String", 0)
        Call FieldsAdd("tblDuctPipeMulti", "DuctCode_2", "String", 0)

        Call FieldsAdd("tblKikiBaseFlg", "SwType", "Integer", 1)

        Call RoomDB_Chk_PAT2()

        Call FieldsAdd("tblKikiBaseFlg", "ShapeRev", "Integer", 1)
        Call FieldsAdd("tblMituSitei", "Tugite_FYVB", "Integer", 1)
        Call FieldsAdd("tblMituSitei", "Tugite_Zai", "Integer", 1)

        'ガラリタイプ
        Call FieldsAdd("tblMituSitei", "OutChkTbl", "String", 0)

        'ダクト＆配管
        Call FieldsAdd("tblDuctPipeMulti", "RoomName_0", "String", 0)
        Call FieldsAdd("tblDuctPipeMulti", "RoomName_1", "String", 0)

        strTblArry = "tblPatName"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        Call FieldsAdd("tblDuctPipe", "KikiType", "Integer", 1)
        Call FieldsAdd("tblDuctPipeMulti", "KikiType", "Integer", 1)

        Call FieldsAdd("tblZukeiD", "ColorCodeName", "String", 0)
        Call FieldsAdd("tblZukei", "ColorCodeName", "String", 0)

        strTblArry = "tblNots08"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        Call FieldsAdd("tblMituSitei", "ConsTax", "Integer", 1)

        'スイッチ機能制御
        Call FieldsAdd("tblBuzaiD", "Ring_Sw", "Integer", 1)                'フラグ（レンジフード用追加配線）

        'A3対応（D16用）
        Call FieldsAdd("tblBuzai", "Out_Flg", "Integer", 1)
        Call FieldsAdd("tblBuzaiK", "Out_Flg", "Integer", 1)

        'HOOD追加配線
        Call FieldsAdd("tblMituSitei", "Tugite_HoodSw", "Integer", 1)
        Dim sngN As Short
        Dim strN1 As String
        Dim sngF As Short
        Dim strF1 As String
        Dim sngF1 As Short
        sngN = 0
        strN1 = "LocationCodeNew"
        ' Converts tblBukken.LocationCode into the new LocationCodeNew column once. The column is
        ' looked for before FieldsAdd requests it, so finding it already present skips the whole
        ' conversion on later runs.
        gcmd.CommandText = "select * from tblBukken"
        gdbRD = gcmd.ExecuteReader
        sngN = 0
        ' Scans the reader's column names. An exact match sets the flag to 1 and ends the scan,
        ' and the reader is opened only for its column list.
        For i = 0 To gdbRD.FieldCount - 1
            If gdbRD.GetName(i) = strN1 Then
                sngN = 1
                Exit For
            End If
        Next
        gdbRD.Close()

        If sngN = 1 Then
            GoTo UPD_BKLCN_END
        End If

        sngF = 0
        sngF1 = 0
        sngN = 0
        gcmd.CommandText = "select * from tblBukken"
        On Error Resume Next
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            GoTo UPD_BKLCN_CLOSE
        End If
        ' Only the first tblBukken row is read. Its LocationCode alone decides the value written
        ' to every row below.
        While gdbRD.Read
            strF1 = gdbRD("LocationCode")
            sngF = CIntSafty(strF1)
            sngF1 = 1
            Exit While
        End While

UPD_BKLCN_CLOSE:
        gdbRD.Close()

        ' FieldsAdd runs after the reader is closed and before the update, because the update
        ' writes this column.
        Call FieldsAdd("tblBukken", "LocationCodeNew", "Integer", 1)

        If sngF1 = 1 Then
            ' Old codes 0 to 5 map to 0, 2, 3, 4, 6 and 7, so an old code of 4 becomes 6. Any
            ' other value leaves sngN at the 0 set earlier. When tblBukken has no rows, sngF1
            ' stays 0 and only the column is added.
            Select Case sngF
                Case 0
                    sngN = 0
                Case 1
                    sngN = 2
                Case 2
                    sngN = 3
                Case 3
                    sngN = 4
                Case 4
                    sngN = 6
                Case 5
                    sngN = 7
            End Select
            ' The UPDATE has no WHERE clause, so every tblBukken row receives the same
            ' LocationCodeNew.
            gcmd.CommandText = "UPDATE tblBukken SET LocationCodeNew=" & sngN
            gcmd.ExecuteNonQuery()
        End If

UPD_BKLCN_END:

        '社内確認（屋根）
        Call FieldsAdd("tblBukken", "RoofMin", "Integer", 1)
        Call FieldsAdd("tblBukken", "RoofMax", "Integer", 1)

        Call FieldsAdd("tblBuzaiD", "FloorID", "Integer", 1)
        Call FieldsAdd("tblHinbanK", "FloorID", "Integer", 1)
        ' SetFloorID_80 is called only after the FloorID columns for tblBuzaiD and tblHinbanK have
        ' been requested.
        Call SetFloorID_80()


        'tblHinbanD
        Call FieldsAdd("tblHinbanD", "BCFD", "Integer", 1)

        '導入(社内確認)
        Call FieldsAdd("tblBukken", "Judge_SwQ", "Integer", 1)
        '導入(見積仕様)
        Call FieldsAdd("tblBuzaiD", "PaipeSW_Flg", "Integer", 1)
        '導入(ダクト・配管・継手)
        Call FieldsAdd("tblBuzaiD", "PaipeDpos_Flg", "Integer", 1)

        '3Dモデル用アニメーションプロパティ
        Call FieldsAdd("tblKikiBaseFlg", "Garari", "Integer", 1)
        Call FieldsAdd("tblKikiBaseFlg", "Ami", "Integer", 1)

        'IAQ（社内決定）
        Call FieldsAdd("tblBuzaiD", "IAQ_SW", "Integer", 1)
        'その他大風量
        Call FieldsAdd("tblMituSitei", "etcFYVB", "Integer", 9)

        'tblBuzaiYuatu
        strTblArry = "tblBuzaiYuatu"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        'スイッチ取り付け
        Call FieldsAdd("tblMituSitei", "KyokuPQ", "Integer", 1)

        '図形移動
        Call FieldsAdd("tblZukeiD", "KigouMove", "Integer", 1)
        Call FieldsAdd("tblZukeiD", "KigouX", "Integer", 1)
        Call FieldsAdd("tblZukeiD", "KigouY", "Integer", 1)
        Call FieldsAdd("tblZukei", "KigouMove", "Integer", 1)
        Call FieldsAdd("tblZukei", "KigouX", "Integer", 1)
        Call FieldsAdd("tblZukei", "KigouY", "Integer", 1)

        Call FieldsAdd("tblBuzaiD", "AreaNo", "Integer", 2)
        Call FieldsAdd("tblBuzaiD", "ApplyKbn", "Integer", 1)

        Call FieldsAdd("tblLayout", "Direction0", "Integer", 1)
        Call FieldsAdd("tblLayout", "Direction1", "Integer", 1)
        Call FieldsAdd("tblLayoutD", "Direction0", "Integer", 1)
        Call FieldsAdd("tblLayoutD", "Direction1", "Integer", 1)

        '＜新プラン対応＞ソートレベル
        strTblArry = "tblSortLevel"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        'DevRTY（製品質量）
        Call FieldsAdd("tblDevQ", "DevRTY", "Single", 1)

        'tblZukeiKigou へ追加
        Call FieldsAdd("tblZukeiKigou", "SelectNotch", "Integer", 1)                'スイッチ取り付け（配列選択）
        Call FieldsAdd("tblZukeiKigou", "NotchType", "String", 0)                'スイッチ取り付け（数値セット）

        'SW品番（tblBuzaiD）
        Dim strSwHinT As String
        strSwHinT = "SWHinban"
        ' Backfills tblBuzaiD.SWHinban once. If the column already exists, the whole block is
        ' skipped; otherwise the column is added and then filled for rows whose Kigou is 'D' or
        ' 'V'.
        gcmd.CommandText = "select * from tblBuzaiD"
        gdbRD = gcmd.ExecuteReader
        sngF = 0
        For i = 0 To gdbRD.FieldCount - 1
            If gdbRD.GetName(i) = strSwHinT Then
                sngF = 1
                Exit For
            End If
        Next
        gdbRD.Close()

        If sngF = 1 Then
            GoTo UP_SwHin_END
        End If

        Call FieldsAdd("tblBuzaiD", "SWHinban", "String", 0)

        Dim strSwH As String
        Dim strKey As String
        Dim strHin As String
        strHin = ""
        ' The DataGridView is never placed on a form here. It serves only as an in-memory buffer
        ' of the selected rows.
        Dim objDgrid As New System.Windows.Forms.DataGridView
        Dim sngISyu, sngISW, sngIRing, sngIIAQ As Short
        sngISyu = 0
        sngISW = 0
        sngIRing = 0
        sngIIAQ = 0
        Dim bc As Short
        Dim sngRing1, sngIAQ As Short
        Dim lngNo As Integer

        strTblArry = "tblBuzaiD"

        ' Every row is read into the grid first, so gdbRD can be closed before gcmd is reused for
        ' the UPDATE statements in the second loop. A command cannot take new statements while its
        ' reader is still open.
        gcmd.CommandText = "SELECT * FROM " & strTblArry & " WHERE Kigou='D' OR Kigou='V' ORDER BY BuzaiID"
        gdbRD = gcmd.ExecuteReader

        With objDgrid
            .ColumnCount = 0
            .Rows.Clear()

            ' The grid's columns mirror the reader's columns, and the indexes of BuzaiID, Hinban,
            ' PaipeSW_Flg and IAQ_SW are recorded by name. An index whose column is not found
            ' stays 0, so the first column would be read in its place.
            For i = 0 To gdbRD.FieldCount - 1
                .Columns.Add("Column" & (i + 1), gdbRD.GetName(i))
                Select Case Trim(gdbRD.GetName(i))
                    Case "BuzaiID"
                        sngISyu = i
                    Case "Hinban"
                        sngISW = i
                    Case "PaipeSW_Flg"
                        sngIRing = i
                    Case "IAQ_SW"
                        sngIIAQ = i
                End Select
            Next

            ' i is reused as the grid row index while the reader is copied, one grid row per
            ' record.
            i = 0
            While gdbRD.Read

                .Rows.Add()
                For bc = 0 To gdbRD.FieldCount - 1
                    ' Each value is stored as text through ToString, so a DBNull becomes an empty
                    ' string. The second loop converts values back with CLngSafty and CIntSafty.
                    objDgrid(bc, i).Value = gdbRD(bc).ToString
                Next

                i = i + 1
            End While

            gdbRD.Close()

            sngRing1 = 0
            sngIAQ = 0
            strSwH = ""
            strKey = ""
            lngNo = 0
            ' For each buffered row, the Hinban value is reduced with GetMainPN and looked up with
            ' getSWHinban_INI. A row with a blank Hinban skips straight to the next row without an
            ' update.
            For i = 0 To .RowCount - 1

                lngNo = CLngSafty(objDgrid(sngISyu, i).Value)
                strSwH = Trim(objDgrid(sngISW, i).Value)
                strKey = GetMainPN(strSwH)

                sngRing1 = CIntSafty(objDgrid(sngIRing, i).Value)
                sngIAQ = CIntSafty(objDgrid(sngIIAQ, i).Value)

                If Trim(strSwH) = "" Then
                    GoTo MuPnNext28
                End If

                strHin = getSWHinban_INI(strKey)

                ' The checks that follow override the lookup in order. PaipeSW_Flg = 1 replaces it
                ' with 'スイッチなし', then IAQ_SW = 1 replaces it again with a master-table value when
                ' one is found. A row with both flags set and a match ends with the master value;
                ' with no match it keeps 'スイッチなし'.
                If sngRing1 = 1 Then
                    strHin = "スイッチなし"
                End If

                If sngIAQ = 1 Then

                    Dim sngSwType As String
                    sngSwType = ""
                    ' Runs two master queries through gcmdMst. The first tbl_Hontai row for this
                    ' MainPN gives the SWType, then the first MstHinS3L row with that SWType and
                    ' cover_flg 32 gives SWHinban. If tbl_Hontai has no row, SWType stays empty
                    ' and the second query searches for an empty SWType.
                    gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & strKey & "' Order by MainPN"
                    gdbRDMst = gcmdMst.ExecuteReader()
                    While gdbRDMst.Read()
                        sngSwType = Trim(gdbRDMst("SWType").ToString)
                        Exit While
                    End While
                    gdbRDMst.Close()

                    gcmdMst.CommandText = "select * from MstHinS3L WHERE SWType='" & sngSwType & "' AND cover_flg=32 Order by SWType"
                    gdbRDMst = gcmdMst.ExecuteReader()
                    While gdbRDMst.Read()
                        strHin = Trim(gdbRDMst("SWHinban").ToString)
                        Exit While
                    End While
                    gdbRDMst.Close()

                End If

                If Trim(strHin) <> "" Then
                    ' The value is passed as a positional ? parameter. Parameters is cleared
                    ' before and after because gcmd is shared, and later statements must not pick
                    ' up leftover values.
                    gcmd.CommandText = "UPDATE " & strTblArry & " SET SWHinban=? WHERE BuzaiID=" & lngNo
                    gcmd.Parameters.Clear()
                    gcmd.Parameters.AddWithValue("@SWHinban", strHin)
                    gcmd.ExecuteNonQuery()
                    gcmd.Parameters.Clear()
                End If

MuPnNext28:
            Next

        End With

UP_SwHin_END:

        strTblArry = "tblKankiSitei"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        'A3時　機外静圧
        Call FieldsAdd("tblHinbanD", "A3Out_RA", "Integer", 1)
        Call FieldsAdd("tblHinbanD", "A3Out_SA", "Integer", 1)

        'tblBuzaiD（LV番号）
        Dim strLvT As String
        strLvT = "LVHinban"
        ' Backfills tblBuzaiD.LVHinban once in the same way, for rows whose Kigou is 'A', 'G' or
        ' 'H'. It uses getLVHinban_INI on GetMainPN of Hinban and applies no flag overrides.
        gcmd.CommandText = "select * from tblBuzaiD"
        gdbRD = gcmd.ExecuteReader
        sngF = 0
        For i = 0 To gdbRD.FieldCount - 1
            If gdbRD.GetName(i) = strLvT Then
                sngF = 1
                Exit For
            End If
        Next
        gdbRD.Close()

        If sngF = 1 Then
            GoTo UP_LvHin_END
        End If

        Call FieldsAdd("tblBuzaiD", "LVHinban", "String", 0)

        Dim strLvH As String
        Dim strKeyLV As String
        Dim strHinL As String
        strHinL = ""
        Dim objDgridLV As New System.Windows.Forms.DataGridView
        Dim sngIsyuL, sngILVN As Short
        sngIsyuL = 0
        sngILVN = 0
        Dim lngNoL As Integer

        strTblArry = "tblBuzaiD"

        gcmd.CommandText = "SELECT * FROM " & strTblArry & " WHERE Kigou='A' OR Kigou='G' OR Kigou='H' ORDER BY BuzaiID"
        gdbRD = gcmd.ExecuteReader

        With objDgridLV
            .ColumnCount = 0
            .Rows.Clear()

            For i = 0 To gdbRD.FieldCount - 1
                .Columns.Add("Column" & (i + 1), gdbRD.GetName(i))
                Select Case Trim(gdbRD.GetName(i))
                    Case "BuzaiID"
                        sngIsyuL = i
                    Case "Hinban"
                        sngILVN = i
                End Select
            Next

            ' Copies the selected rows into the second grid as text, as in the SWHinban block, so
            ' the reader can be closed before the updates run.
            i = 0
            While gdbRD.Read

                .Rows.Add()
                For bc = 0 To gdbRD.FieldCount - 1
                    objDgridLV(bc, i).Value = gdbRD(bc).ToString
                Next

                i = i + 1
            End While

            gdbRD.Close()

            strLvH = ""
            strKeyLV = ""
            lngNoL = 0
            For i = 0 To .RowCount - 1

                lngNoL = CLngSafty(objDgridLV(sngIsyuL, i).Value)
                strLvH = Trim(objDgridLV(sngILVN, i).Value)
                strKeyLV = GetMainPN(strLvH)

                ' A blank Hinban skips the row. An empty result from getLVHinban_INI also leaves
                ' the row unwritten.
                If Trim(strLvH) = "" Then
                    GoTo MuPnNext29
                End If

                strHinL = getLVHinban_INI(strKeyLV)

                If Trim(strHinL) <> "" Then
                    gcmd.CommandText = "UPDATE " & strTblArry & " SET LVHinban=? WHERE BuzaiID=" & lngNoL
                    gcmd.Parameters.Clear()
                    gcmd.Parameters.AddWithValue("@LVHinban", strHinL)
                    gcmd.ExecuteNonQuery()
                    gcmd.Parameters.Clear()
                End If

MuPnNext29:
            Next

        End With

UP_LvHin_END:

        strTblArry = "tblZumenSitei"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        On Error Resume Next

        '保存データサイズ（tblZukeiKigou.Hinban）
        gcmd.CommandText = "INSERT INTO tblZukeiKigou (Hinban) VALUES ('1234567890123456789012345')"
        gcmd.ExecuteNonQuery()
        If Err.Number = 5 Then
            gcmd.CommandText = "ALTER TABLE tblZukeiKigou ALTER COLUMN Hinban VARCHAR(50)"
            gcmd.ExecuteNonQuery()
            On Error GoTo 0
        Else
            gcmd.CommandText = "DELETE FROM tblZukeiKigou WHERE Hinban='1234567890123456789012345' "
            gcmd.ExecuteNonQuery()
            On Error GoTo 0
        End If


        'tblBuzaiVHS
        strTblArry = "tblBuzaiVHS"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        '第一ブロック（人員）
        Call FieldsAdd("tblBuzaiD", "Qcheck_G", "Integer", 1)
        Call FieldsAdd("tblBuzaiD", "Qcheck_H", "Integer", 1)

        'tblBuzaiKitchen
        strTblArry = "tblBuzaiKitchen"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        strTblArry = "tblMituLog"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        '換気条件
        strTblArry = "tblKanki"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        'tblKankiのSeqNumberをRecNoに変更(2017.06.16)
        Call FieldsAdd("tblKanki", "RecNo", "Integer", 1)

        strTblArry = "tblLocalKanki"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        'ローカル連動
        Call FieldsAdd("tblLocalKanki", "HontID", "Integer", 1)
        Call FieldsAdd("tblBukken", "Judge_SwLocal", "Integer", 1)
        Call FieldsAdd("tblHinbanD", "KeitouNo", "String", 0)
        Call FieldsAdd("tblHinbanD", "Local_Sw", "Integer", 1)
        Call FieldsAdd("tblHinbanD", "RAQ1_L", "Single", 1)
        Call FieldsAdd("tblHinbanD", "RAP1_L", "Single", 1)
        Call FieldsAdd("tblHinbanD", "SAQ1_L", "Single", 1)
        Call FieldsAdd("tblHinbanD", "SAP1_L", "Single", 1)
        Call FieldsAdd("tblHinbanD", "SelectNotch_L", "Integer", 1)

        Call FieldsAdd("tblKanki", "RASA_Sw", "Integer", 1)
        Call FieldsAdd("tblKanki", "KikiQ_Effect", "Single", 1) ' 半排風機用有効換気量
        Call FieldsAdd("tblKanki", "Judge_Sw", "Integer", 1)

        Call FieldsAdd("tblKankiSitei", "Prt_2_4th", "Integer", 1)

        Call FieldsAdd("tblKankiSitei", "LocalOut_S1", "Integer", 1)
        Call FieldsAdd("tblKankiSitei", "LocalOut_S2", "Integer", 1)
        Call FieldsAdd("tblKankiSitei", "LocalOut_S3", "Integer", 1)
        Call FieldsAdd("tblKankiSitei", "LocalOut_S4", "Integer", 1)
        Call FieldsAdd("tblKankiSitei", "LocalOut_S5", "Integer", 1)

        '追加通気部材テーブル（PQ　ローカル計算用）
        strTblArry = "tblPQDuct"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        '計算書
        Call FieldsAdd("tblKankiSitei", "Prt_2_PQ24hAgg", "Integer", 1)
        Call FieldsAdd("tblKankiSitei", "Prt_2_PQlocalAgg", "Integer", 1)

        'ゼータ値の検討
        Call FieldsAdd("tblBuzaiD", "zetaRA", "Single", 1)
        Call FieldsAdd("tblBuzaiD", "zetaSA", "Single", 1)

        '縮尺表示
        Call FieldsAdd("tblZukeiD", "Scale_S", "Integer", 1)
        Call FieldsAdd("tblZukei", "Scale_S", "Integer", 1)
        Call FieldsAdd("tblZumen", "Scale_S", "Integer", 1)

        'ダクト配管 ゼータ値検討
        Call FieldsAdd("tblDuctPipe", "zetaB1", "Single", 1)
        Call FieldsAdd("tblDuctPipe", "zetaB1_1", "Single", 1)

        Call FieldsAdd("tblDuctPipeMulti", "zetaB1", "Single", 1)
        Call FieldsAdd("tblDuctPipeMulti", "zetaA1", "Single", 1)
        Call FieldsAdd("tblDuctPipeMulti", "zetaA2", "Single", 1)

        '集合一体用 立上り建て位置
        Call FieldsAdd("tblBuzaiYuatu", "Buzai_GF", "Integer", 1)

        On Error Resume Next

        Dim sngK As Short
        sngK = 0
        'ＤＢ側スケール（大きすぎる値）変更
        gcmd.CommandText = "SELECT Scale_S FROM tblZukeiD"
        gdbRD = gcmd.ExecuteReader
        For i = 0 To gdbRD.FieldCount - 1
            ' The query selects only Scale_S, so the loop looks at a single field. If the query
            ' fails under resume-next handling, the flag stays 0 and no ALTER is issued.
            If gdbRD.GetFieldType(i).Name = "Int32" Then '小数点を消すフィールド
                sngK = 1
                Exit For
            End If
        Next
        gdbRD.Close()

        If sngK = 1 Then
            gcmd.CommandText = "ALTER TABLE tblZukeiD ALTER COLUMN Scale_S SINGLE"
            gcmd.ExecuteNonQuery()
        End If

        On Error Resume Next
        sngK = 0
        gcmd.CommandText = "SELECT Scale_S FROM tblZukei"
        gdbRD = gcmd.ExecuteReader
        For i = 0 To gdbRD.FieldCount - 1
            If gdbRD.GetFieldType(i).Name = "Int32" Then '小数点を消すフィールド
                sngK = 1
                Exit For
            End If
        Next
        gdbRD.Close()

        If sngK = 1 Then
            gcmd.CommandText = "ALTER TABLE tblZukei ALTER COLUMN Scale_S SINGLE"
            gcmd.ExecuteNonQuery()
        End If

        On Error Resume Next
        sngK = 0
        gcmd.CommandText = "SELECT Scale_S FROM tblZumen"
        gdbRD = gcmd.ExecuteReader
        For i = 0 To gdbRD.FieldCount - 1
            If gdbRD.GetFieldType(i).Name = "Int32" Then '小数点を消すフィールド
                sngK = 1
                Exit For
            End If
        Next
        gdbRD.Close()

        If sngK = 1 Then
            gcmd.CommandText = "ALTER TABLE tblZumen ALTER COLUMN Scale_S SINGLE"
            gcmd.ExecuteNonQuery()
        End If

        'リビジョン2014.12.10
        Call FieldsAdd("tblMituSitei", "Revision_Ini", "Integer", 2)
        Call FieldsAdd("tblMituSitei", "Revision_id", "Integer", 3)
        Call FieldsAdd("tblMituSitei", "PlanGroupNo", "Integer", 1)

        Call FieldsAdd("tblKankiSitei", "Prt_2_PQlocalDel", "Integer", 1)

        Call FieldsAdd("tblZumenSitei", "OutPut_A", "String", 0)
        Call FieldsAdd("tblZumenSitei", "OutPut_B", "String", 0)
        Call FieldsAdd("tblZumenSitei", "OutPut_C", "String", 0)

        'OA
        Call FieldsAdd("tblBuzaiD", "DSizeW", "Single", 1)
        Call FieldsAdd("tblBuzaiD", "DSizeH", "Single", 1)
        Call FieldsAdd("tblPointD", "DSizeW", "Single", 1)
        Call FieldsAdd("tblPointD", "DSizeH", "Single", 1)
        Call FieldsAdd("tblLocalKanki", "ID2", "Integer", 1)
        Call FieldsAdd("tblLocalKanki", "IDSub2", "Integer", 1)
        Call FieldsAdd("tblLocalKanki", "HoodID2", "Integer", 1)
        Call FieldsAdd("tblLocalKanki", "ID3", "Integer", 1)
        Call FieldsAdd("tblLocalKanki", "IDSub3", "Integer", 1)
        Call FieldsAdd("tblLocalKanki", "HoodID3", "Integer", 1)
        Call FieldsAdd("tblLocalKanki", "ID4", "Integer", 1)
        Call FieldsAdd("tblLocalKanki", "IDSub4", "Integer", 1)
        Call FieldsAdd("tblLocalKanki", "HoodID4", "Integer", 1)
        Call FieldsAdd("tblLocalKanki", "ID5", "Integer", 1)
        Call FieldsAdd("tblLocalKanki", "IDSub5", "Integer", 1)
        Call FieldsAdd("tblLocalKanki", "HoodID5", "Integer", 1)

        strTblArry = "tblBukken3"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        ' ChkDBTable_Notes is called at this point in the sequence, after tblBukken3 has been
        ' checked and before the remaining tblKikiBaseFlg and tblHinbanD columns.
        Call ChkDBTable_Notes()

        Call FieldsAdd("tblKikiBaseFlg", "Iro", "String", 0)

        '主制御自動算出
        Call FieldsAdd("tblHinbanD", "DC_chkRA", "Integer", 1)
        Call FieldsAdd("tblHinbanD", "DC_chkSA", "Integer", 1)
        Call FieldsAdd("tblHinbanD", "SP_chkRA", "Integer", 1)
        Call FieldsAdd("tblHinbanD", "SP_chkSA", "Integer", 1)

        Call FieldsAdd("tblHinbanD", "DC_chkRA_L", "Integer", 1)
        Call FieldsAdd("tblHinbanD", "DC_chkSA_L", "Integer", 1)
        Call FieldsAdd("tblHinbanD", "SP_chkRA_L", "Integer", 1)
        Call FieldsAdd("tblHinbanD", "SP_chkSA_L", "Integer", 1)

        strTblArry = "tblBuzaiPAC"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        'PAC見積もり品番
        On Error Resume Next

        '保存データサイズ（tblEstimateNew.Hinban）
        gcmd.CommandText = "INSERT INTO tblEstimateNew (Hinban) VALUES ('1234567890123456789012345')"
        gcmd.ExecuteNonQuery()
        If Err.Number = 5 Then
            gcmd.CommandText = "ALTER TABLE tblEstimateNew ALTER COLUMN Hinban VARCHAR(50)"
            gcmd.ExecuteNonQuery()
            On Error GoTo 0
        Else
            gcmd.CommandText = "DELETE FROM tblEstimateNew WHERE Hinban='1234567890123456789012345' "
            gcmd.ExecuteNonQuery()
            On Error GoTo 0
        End If

        strTblArry = "tblKouseiPAC"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        'PAC帳票用ID
        Call FieldsAdd("tblZumenSitei", "PlanTitleNo", "Integer", 1)

        '仕様書モード
        Call FieldsAdd("tblMituSitei", "SpecFlg", "Integer", 1)

        'PREPN対応2017.04.25
        Call PrePNDB_Chk()

        'PAC？見積オーダー
        Call FieldsAdd("tblEstimateNew", "PAC_Flg", "Integer", 1)
        strTblArry = "tblPAC_Order"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        'tblKikiBaseFlgにパラメータSW情報追加
        Call FieldsAdd("tblKikiBaseFlg", "SwFlg", "Integer", 1)

        strTblArry = "tblBuzaiQhi24"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        Call FieldsAdd("tblZukeiKigou", "HoodCLR", "String", 0)

        '新図面シンボル追加2017.11.28
        strTblArry = "tblKikiBaseFlgNew_0"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If
        strTblArry = "tblKikiBaseFlgNew_1"
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
        End If

        'エネルギー表示切替用
        strTblArry = "tblEneShitei"
        ' Only when tblEneShitei is first imported does the code insert one row with ENEONE_A and
        ' ENEONE_B both set to 9. The table therefore starts with a single row, and later runs add
        ' none.
        If TblCheck(strTblArry) = False Then
            Call TblImport(strTblArry)
            gcmd.CommandText = "INSERT INTO tblEneShitei (ENEONE_A,ENEONE_B) VALUES (9,9)"
            gcmd.ExecuteNonQuery()
        End If

        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Works on the per-user RoomDB.mdb instead of the main database. It copies the master file in
    ''' when the user copy is missing and adds tblRoomNew3 from the master file when that table is
    ''' absent. It then adds tblPatData.FloorID and fills it from each row's Floor text, using the
    ''' same mapping as the tblRoom conversion.
    ''' </summary>
    Public Sub RoomDB_Chk()

        Dim Tbls As DataTable
        Dim Row As DataRow

        Dim strstrTblArry As String

        Dim myConnection As New OleDbConnection
        Dim myCommand As New OleDbCommand
        Dim strConnection As String
        Dim myReader As OleDbDataReader

        Dim strTable As String
        Dim flgExistTable As Boolean = False

        ' The user folder is created first so the file copy below has somewhere to go.
        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then _
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)

        Dim AD As String

        AD = "RoomDB.mdb"

        ' The master file is copied only when no user copy exists, so tables already added to the
        ' user's file are kept.
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & AD) = False Then
            My.Computer.FileSystem.CopyFile _
            (gIni.strMstaFolder & "\" & AD, gIni.strUserFolder & "\" & AD, True)
        End If

        AD = gIni.strUserFolder & "\" & AD

        strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
        gIni.strUserFolder & "\RoomDB.mdb"

        With myConnection
            .ConnectionString = strConnection
            .Open()
        End With

        myCommand.Connection = myConnection

        strTable = "tblRoomNew3"

        ' The restriction array leaves catalog, schema and name open and asks for type 'TABLE',
        ' which excludes views and system tables. Column 2 of each schema row is TABLE_NAME.
        Tbls = myConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                    New Object() {Nothing, Nothing, Nothing, "TABLE"})

        'テーブルの数の分ループ
        For Each Row In Tbls.Rows
            If strTable = Row(2) Then
                flgExistTable = True
                Exit For
            End If
        Next

        If flgExistTable = False Then

            Dim sngFlg As Short = 1
            '新規ファイルコピー
            strstrTblArry = "[;database=" & gIni.strMstaFolder & "\RoomDB.mdb]."
            myCommand.CommandText = "select * into " & strTable & " from " & strstrTblArry & strTable
            myCommand.ExecuteNonQuery()

        End If

        'tblPatData.FloorID-----------------------------------------------------------------------------------
        Dim sngI, sngF As Short
        Dim strField As String
        Dim strFL As String
        sngF = 0

        strField = "FloorID"
        strFL = "Integer"
        strTable = "tblPatData"

        'フィールド名取得
        myCommand.CommandText = "select * from " & strTable
        myReader = myCommand.ExecuteReader
        sngF = 0
        For sngI = 0 To myReader.FieldCount - 1
            If myReader.GetName(sngI) = strField Then
                'フィールドあり
                sngF = 1
                Exit For
            End If
        Next

        myReader.Close()

        ' When FloorID is missing it is added with ALTER TABLE, and every existing row is set to
        ' 0. That marks all rows for the conversion loop below.
        If sngF = 0 Then

            'なし
            myCommand.CommandText = "ALTER TABLE " & strTable & " ADD " & strField & " " & strFL
            myCommand.ExecuteNonQuery()

            '初期値=0
            myCommand.CommandText = "UPDATE " & strTable & " set " & strField & "=0"
            myCommand.ExecuteNonQuery()

        End If
        '------------------------------------------------------------------------------------
        Dim sngFloorID As Short
        Dim sngFloorSeqNo As Short
        Dim strFloor As String
        sngFloorID = 0
        sngFloorSeqNo = 0
        strFloor = ""
        myCommand.CommandText = "select * from " & strTable
        On Error Resume Next
        myReader = myCommand.ExecuteReader
        If myReader.HasRows = False Then
            GoTo RmDBChek1
        End If
        ' Only rows with FloorID 0 are converted, and no FloorNew column is written here. Example:
        ' a row whose Floor is '３Ｆ' receives FloorID 3.
        While myReader.Read
            If myReader("FloorID") = 0 Then
                strFloor = myReader("Floor")
                sngFloorSeqNo = myReader("SeqNumber")
                Select Case strFloor
                    Case "１Ｆ"
                        sngFloorID = 1
                    Case "２Ｆ"
                        sngFloorID = 2
                    Case "３Ｆ"
                        sngFloorID = 3
                    Case "４Ｆ"
                        sngFloorID = 4
                    Case "地階"
                        sngFloorID = 5
                    Case "中2階", "中２階"
                        sngFloorID = 6
                    Case "中3階", "中３階"
                        sngFloorID = 7
                    Case "中4階", "中４階"
                        sngFloorID = 8
                    Case "小屋裏"
                        sngFloorID = 9
                    Case ""
                        sngFloorID = 9
                    Case Else
                        sngFloorID = 9
                End Select
                ' A second command on the same private connection carries each update, leaving
                ' myCommand and its open reader unchanged.
                Dim myCommand2 As New OleDbCommand
                myCommand2.Connection = myConnection
                myCommand2.CommandText = "UPDATE " & strTable & " SET FloorID=" & sngFloorID & " WHERE SeqNumber=" & sngFloorSeqNo
                myCommand2.ExecuteNonQuery()
            End If
        End While
RmDBChek1:
        myReader.Close()
        On Error GoTo 0

        myConnection.Close()

    End Sub

    ''' <summary>
    ''' Makes sure the user RoomDB.mdb exists and contains tblPatDataNew and tblPatNameNew. Each
    ''' table is copied from the master RoomDB.mdb with SELECT INTO only when it is missing.
    ''' </summary>
    Public Sub RoomDB_Chk_PAT()

        Dim Tbls As DataTable
        Dim Row As DataRow

        Dim strstrTblArry As String

        Dim myConnection As New OleDbConnection
        Dim myCommand As New OleDbCommand
        Dim strConnection As String

        Dim strTable As String
        Dim flgExistTable As Boolean = False

        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then _
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)

        Dim AD As String

        AD = "RoomDB.mdb"

        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & AD) = False Then
            My.Computer.FileSystem.CopyFile _
            (gIni.strMstaFolder & "\" & AD, gIni.strUserFolder & "\" & AD, True)
        End If

        AD = gIni.strUserFolder & "\" & AD

        strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
        gIni.strUserFolder & "\RoomDB.mdb"

        With myConnection
            .ConnectionString = strConnection
            .Open()
        End With

        myCommand.Connection = myConnection

        strTable = "tblPatDataNew"

        Tbls = myConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                    New Object() {Nothing, Nothing, Nothing, "TABLE"})

        'テーブルの数の分ループ
        For Each Row In Tbls.Rows
            If strTable = Row(2) Then
                flgExistTable = True
                Exit For
            End If
        Next

        If flgExistTable = False Then

            Dim sngFlg As Short = 1
            '新規ファイルコピー
            strstrTblArry = "[;database=" & gIni.strMstaFolder & "\RoomDB.mdb]."
            myCommand.CommandText = "select * into " & strTable & " from " & strstrTblArry & strTable
            myCommand.ExecuteNonQuery()

        End If

        strTable = "tblPatNameNew"

        Tbls = myConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                    New Object() {Nothing, Nothing, Nothing, "TABLE"})

        ' The schema list is fetched again and the flag reset before the second table is checked,
        ' so the result for tblPatDataNew cannot carry over.
        flgExistTable = False

        'テーブルの数の分ループ
        For Each Row In Tbls.Rows
            If strTable = Row(2) Then
                flgExistTable = True
                Exit For
            End If
        Next

        If flgExistTable = False Then
            Dim sngFlg As Short = 1
            '新規ファイルコピー
            strstrTblArry = "[;database=" & gIni.strMstaFolder & "\RoomDB.mdb]."
            myCommand.CommandText = "select * into " & strTable & " from " & strstrTblArry & strTable
            myCommand.ExecuteNonQuery()
        End If

        myConnection.Close()

    End Sub

    ''' <summary>
    ''' Applies the same pattern to the single table tblPatCalc in the user RoomDB.mdb, copying it
    ''' from the master file when it is absent.
    ''' </summary>
    Public Sub RoomDB_Chk_PAT2()

        Dim Tbls As DataTable
        Dim Row As DataRow

        Dim strstrTblArry As String

        Dim myConnection As New OleDbConnection
        Dim myCommand As New OleDbCommand
        Dim strConnection As String

        Dim strTable As String
        Dim flgExistTable As Boolean = False

        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then _
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)

        Dim AD As String

        AD = "RoomDB.mdb"

        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & AD) = False Then
            My.Computer.FileSystem.CopyFile _
            (gIni.strMstaFolder & "\" & AD, gIni.strUserFolder & "\" & AD, True)
        End If

        AD = gIni.strUserFolder & "\" & AD

        strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
        gIni.strUserFolder & "\RoomDB.mdb"

        With myConnection
            .ConnectionString = strConnection
            .Open()
        End With

        myCommand.Connection = myConnection

        strTable = "tblPatCalc"

        Tbls = myConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                    New Object() {Nothing, Nothing, Nothing, "TABLE"})

        'テーブルの数の分ループ
        For Each Row In Tbls.Rows
            If strTable = Row(2) Then
                flgExistTable = True
                Exit For
            End If
        Next

        If flgExistTable = False Then

            Dim sngFlg As Short = 1
            '新規ファイルコピー
            strstrTblArry = "[;database=" & gIni.strMstaFolder & "\RoomDB.mdb]."
            myCommand.CommandText = "select * into " & strTable & " from " & strstrTblArry & strTable
            myCommand.ExecuteNonQuery()

        End If

        myConnection.Close()

    End Sub

    ''' <summary>
    ''' Loads floor names into the Floor_1 to Floor_9 members of L_W, first from the user's
    ''' FloorNameDB.mdb and then from tblFloorName in the main database. The second read runs last,
    ''' so names stored in the main database win for every ID it holds.
    ''' </summary>
    Public Sub FloorNameDB_Chk()
        Dim AD As String

        Dim strstrTblArry As String

        Dim myConnection As New OleDbConnection
        Dim myCommand As New OleDbCommand
        Dim strConnection As String
        Dim myReader As OleDbDataReader

        Dim strTable As String
        Dim flgExistTable As Boolean = False

        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then _
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)

        AD = "FloorNameDB.mdb"

        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & AD) = False Then
            My.Computer.FileSystem.CopyFile _
            (gIni.strMstaFolder & "\" & AD, gIni.strUserFolder & "\" & AD, True)
        End If

        AD = gIni.strUserFolder & "\" & AD

        strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
        gIni.strUserFolder & "\FloorNameDB.mdb"

        With myConnection
            .ConnectionString = strConnection
            .Open()
        End With

        myCommand.Connection = myConnection

        strTable = "tblFloorName"

        myCommand.CommandText = "select * from " & strTable & " ORDER BY ID"
        myReader = myCommand.ExecuteReader
        If myReader.HasRows = False Then
            GoTo FlTbChek1
        End If
        While myReader.Read
            ' Each ID from 1 to 9 writes one member. Any other ID falls into the empty Case Else
            ' and is ignored.
            Select Case myReader("ID")
                Case 1
                    L_W.Floor_1 = myReader("FloorName")
                Case 2
                    L_W.Floor_2 = myReader("FloorName")
                Case 3
                    L_W.Floor_3 = myReader("FloorName")
                Case 4
                    L_W.Floor_4 = myReader("FloorName")
                Case 5
                    L_W.Floor_5 = myReader("FloorName")
                Case 6
                    L_W.Floor_6 = myReader("FloorName")
                Case 7
                    L_W.Floor_7 = myReader("FloorName")
                Case 8
                    L_W.Floor_8 = myReader("FloorName")
                Case 9
                    L_W.Floor_9 = myReader("FloorName")
                Case Else
            End Select
        End While
FlTbChek1:
        myReader.Close()

        myConnection.Close()

        ' If the main database has no tblFloorName, it is created from the user's FloorNameDB.mdb
        ' copy, which by then holds the file checked above.
        If TblCheck(strTable) = False Then
            Dim sngFlg As Short = 1
            '新規ファイルコピー
            strstrTblArry = "[;database=" & gIni.strUserFolder & "\FloorNameDB.mdb]."
            gcmd.CommandText = "select * into " & strTable & " from " & strstrTblArry & strTable
            gcmd.ExecuteNonQuery()
        End If

        gcmd.CommandText = "select * from " & strTable & " ORDER BY ID"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            GoTo FlTbChek2
        End If
        While gdbRD.Read
            Select Case gdbRD("ID")
                Case 1
                    L_W.Floor_1 = gdbRD("FloorName")
                Case 2
                    L_W.Floor_2 = gdbRD("FloorName")
                Case 3
                    L_W.Floor_3 = gdbRD("FloorName")
                Case 4
                    L_W.Floor_4 = gdbRD("FloorName")
                Case 5
                    L_W.Floor_5 = gdbRD("FloorName")
                Case 6
                    L_W.Floor_6 = gdbRD("FloorName")
                Case 7
                    L_W.Floor_7 = gdbRD("FloorName")
                Case 8
                    L_W.Floor_8 = gdbRD("FloorName")
                Case 9
                    L_W.Floor_9 = gdbRD("FloorName")
                Case Else
            End Select
        End While
FlTbChek2:
        gdbRD.Close()
    End Sub

    ''' <summary>
    ''' Makes sure the user's MethodDB.mdb exists, then copies tblMath_Method from that user copy,
    ''' not from the master folder, into the main database when TblCheck reports the table missing.
    ''' </summary>
    Public Sub Math_Method_Chk()
        Dim AD As String

        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then _
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)

        AD = "MethodDB.mdb"
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & AD) = False Then
            My.Computer.FileSystem.CopyFile _
            (gIni.strMstaFolder & "\" & AD, gIni.strUserFolder & "\" & AD, True)
        End If
        AD = gIni.strUserFolder & "\" & AD

        Dim strTable As String

        strTable = "tblMath_Method"

        If TblCheck(strTable) = False Then
            '新規ファイルコピー
            Dim strstrTblArry As String
            Dim sngFlg As Short = 1
            strstrTblArry = "[;database=" & gIni.strUserFolder & "\MethodDB.mdb]."
            gcmd.CommandText = "select * into " & strTable & " from " & strstrTblArry & strTable
            gcmd.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' Brings tblDuct_Method into the main database from the user's MethodDB.mdb when it is
    ''' missing. It then adds one 'Z9' row with a new ID unless a 'Z9' row already exists.
    ''' </summary>
    Public Sub Duct_Method_Chk()

        Dim AD As String

        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then _
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)

        AD = "MethodDB.mdb"

        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & AD) = False Then
            My.Computer.FileSystem.CopyFile _
            (gIni.strMstaFolder & "\" & AD, gIni.strUserFolder & "\" & AD, True)
        End If

        AD = gIni.strUserFolder & "\" & AD

        Dim strTable As String

        strTable = "tblDuct_Method"

        If TblCheck(strTable) = False Then

            '新規ファイルコピー
            Dim strstrTblArry As String
            Dim sngFlg As Short = 1
            strstrTblArry = "[;database=" & gIni.strUserFolder & "\MethodDB.mdb]."
            gcmd.CommandText = "select * into " & strTable & " from " & strstrTblArry & strTable
            gcmd.ExecuteNonQuery()

        End If

        Dim blnExit As Boolean

        Dim sngNewID As Short = 0

        '新規品番セット
        gcmd.CommandText = "select * from tblDuct_Method ORDER BY ID DESC"
        gdbRD = gcmd.ExecuteReader

        ''最終IDを取得する
        If gdbRD.HasRows = False Then
            sngNewID = 63
        Else

            While gdbRD.Read

                Dim strID As String = gdbRD("ID").ToString
                sngNewID = CIntSafty(strID)
                Exit While

            End While
        End If

        gdbRD.Close()

        sngNewID = sngNewID + 1

        'Z9チェック
        gcmd.CommandText = "select * from tblDuct_Method WHERE Syu='Z9' ORDER BY ID"
        gdbRD = gcmd.ExecuteReader
        blnExit = gdbRD.HasRows
        gdbRD.Close()

        ' The 'Z9' row is added at most once: if any row already has Syu 'Z9', the sub ends here
        ' without writing.
        If blnExit Then
            Exit Sub
        End If

        '単位方法フラグ追加
        gcmd.CommandText = "INSERT INTO tblDuct_Method (Syu) VALUES ('Z9')"
        gcmd.ExecuteNonQuery()

        gcmd.CommandText = "UPDATE tblDuct_Method SET GroupNo=1, GroupName='PES標準', " & _
                           "ID=" & sngNewID & ", SyuruiName='Q-hiファン用2層管ダクト', " & _
                           "Code=100, Method=1, AddLen=1 WHERE Syu='Z9'"
        gcmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Builds six entries for tblMituAite from tblNots022. The row with RecNo 1 fills entries 0 to
    ''' 2, and the first row with any other RecNo fills entries 3 to 5, after which reading stops.
    ''' Fields are taken by column position, not by name.
    ''' </summary>
    Public Sub MultiAiteFromNotes()

        '宛先デフォルト転送
        Dim strAite(5) As String
        Dim strSiten(5) As String
        Dim strTan(5) As String

        Dim i As Short

        For i = 0 To 5
            strAite(i) = ""
            strSiten(i) = ""
            strTan(i) = ""
        Next

        '連名見積宛先（2014.08.10)
        gcmd.CommandText = "select * from tblNots022"
        On Error Resume Next
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            GoTo MtiAte
        End If
        While gdbRD.Read
            ' A RecNo 1 row does not end the loop. If more than one such row is read before a row
            ' with another RecNo, the last one read supplies entries 0 to 2.
            If gdbRD("RecNo") = 1 Then
                If Not IsDBNull(gdbRD(9)) Then
                    strAite(0) = gdbRD(9)
                End If
                ' Siten joins two source columns with a space; for entry 0 that is column 50, then
                ' column 10. If column 50 is null and column 10 is not, the result starts with a
                ' space.
                If Not IsDBNull(gdbRD(50)) Then
                    strSiten(0) = gdbRD(50)
                End If
                If Not IsDBNull(gdbRD(10)) Then
                    strSiten(0) = strSiten(0) & " " & gdbRD(10)
                End If
                If Not IsDBNull(gdbRD(11)) Then
                    strTan(0) = gdbRD(11)
                End If

                If Not IsDBNull(gdbRD(25)) Then
                    strAite(1) = gdbRD(25)
                End If
                If Not IsDBNull(gdbRD(52)) Then
                    strSiten(1) = gdbRD(52)
                End If
                If Not IsDBNull(gdbRD(26)) Then
                    strSiten(1) = strSiten(1) & " " & gdbRD(26)
                End If
                If Not IsDBNull(gdbRD(27)) Then
                    strTan(1) = gdbRD(27)
                End If

                If Not IsDBNull(gdbRD(41)) Then
                    strAite(2) = gdbRD(41)
                End If
                If Not IsDBNull(gdbRD(54)) Then
                    strSiten(2) = gdbRD(54)
                End If
                If Not IsDBNull(gdbRD(42)) Then
                    strSiten(2) = strSiten(2) & " " & gdbRD(42)
                End If
                If Not IsDBNull(gdbRD(43)) Then
                    strTan(2) = gdbRD(43)
                End If
            Else
                If Not IsDBNull(gdbRD(9)) Then
                    strAite(3) = gdbRD(9)
                End If
                If Not IsDBNull(gdbRD(50)) Then
                    strSiten(3) = gdbRD(50)
                End If
                If Not IsDBNull(gdbRD(10)) Then
                    strSiten(3) = strSiten(3) & " " & gdbRD(10)
                End If
                If Not IsDBNull(gdbRD(11)) Then
                    strTan(3) = gdbRD(11)
                End If

                If Not IsDBNull(gdbRD(25)) Then
                    strAite(4) = gdbRD(25)
                End If
                If Not IsDBNull(gdbRD(52)) Then
                    strSiten(4) = gdbRD(52)
                End If
                If Not IsDBNull(gdbRD(26)) Then
                    strSiten(4) = strSiten(4) & " " & gdbRD(26)
                End If
                If Not IsDBNull(gdbRD(27)) Then
                    strTan(4) = gdbRD(27)
                End If

                If Not IsDBNull(gdbRD(41)) Then
                    strAite(5) = gdbRD(41)
                End If
                If Not IsDBNull(gdbRD(54)) Then
                    strSiten(5) = gdbRD(54)
                End If
                If Not IsDBNull(gdbRD(42)) Then
                    strSiten(5) = strSiten(5) & " " & gdbRD(42)
                End If
                If Not IsDBNull(gdbRD(43)) Then
                    strTan(5) = gdbRD(43)
                End If

                Exit While
            End If
        End While

MtiAte:
        gdbRD.Close()
        On Error GoTo 0

        For i = 0 To 5
            ' Each entry becomes a new row, so entries 0 to 5 become RecNo 1 to 6. The row is
            ' inserted with only RecNo, then filled by an UPDATE on that RecNo.
            gcmd.CommandText = "INSERT INTO tblMituAite (RecNo) VALUES (" & i + 1 & ")"
            gcmd.ExecuteNonQuery()

            gcmd.CommandText = "UPDATE tblMituAite SET "
            gcmd.CommandText = gcmd.CommandText & "Aite=?,"
            gcmd.CommandText = gcmd.CommandText & "Siten=?,"
            gcmd.CommandText = gcmd.CommandText & "Tan=?"

            ' OutSw is 1 for the first entry whatever it holds. For the others it is 0 only when
            ' Aite, Siten and Tan are all blank after trimming; for example, entry 4 with only a
            ' Tan value gets OutSw 1.
            If i = 0 Then
                gcmd.CommandText = gcmd.CommandText & ",OutSw=1"
            Else
                If Trim(strAite(i)) = "" And Trim(strSiten(i)) = "" And Trim(strTan(i)) = "" Then
                    gcmd.CommandText = gcmd.CommandText & ",OutSw=0"
                Else
                    gcmd.CommandText = gcmd.CommandText & ",OutSw=1"
                End If
            End If

            gcmd.CommandText = gcmd.CommandText & " WHERE RecNo=" & i + 1
            ' OleDb binds ? parameters by position, so the three AddWithValue calls must stay in
            ' the order Aite, Siten, Tan to match the SQL. The @ names play no part in the
            ' matching.
            gcmd.Parameters.Clear()
            gcmd.Parameters.AddWithValue("@Aite", strAite(i))
            gcmd.Parameters.AddWithValue("@Siten", strSiten(i))
            gcmd.Parameters.AddWithValue("@Tan", strTan(i))
            gcmd.ExecuteNonQuery()
            gcmd.Parameters.Clear()
        Next

    End Sub

    ''' <summary>
    ''' Makes sure the user's PrePN.mdb exists and, if its tblPreString table is missing, copies
    ''' that table in from the master PrePN.mdb with SELECT INTO.
    ''' </summary>
    Public Sub PrePNDB_Chk()

        Dim Tbls As DataTable
        Dim Row As DataRow

        Dim strstrTblArry As String

        Dim myConnection As New OleDbConnection
        Dim myCommand As New OleDbCommand
        Dim strConnection As String

        Dim strTable As String
        Dim flgExistTable As Boolean = False

        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then _
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)

        Dim AD As String

        AD = "PrePN.mdb"

        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & AD) = False Then
            My.Computer.FileSystem.CopyFile _
            (gIni.strMstaFolder & "\" & AD, gIni.strUserFolder & "\" & AD, True)
        End If

        AD = gIni.strUserFolder & "\" & AD

        strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
        gIni.strUserFolder & "\PrePN.mdb"

        With myConnection
            .ConnectionString = strConnection
            .Open()
        End With

        myCommand.Connection = myConnection

        strTable = "tblPreString"

        Tbls = myConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                    New Object() {Nothing, Nothing, Nothing, "TABLE"})

        ' Looks for tblPreString among the user file's tables by comparing the TABLE_NAME column
        ' of each schema row.
        For Each Row In Tbls.Rows
            If strTable = Row(2) Then
                flgExistTable = True
                Exit For
            End If
        Next

        If flgExistTable = False Then

            Dim sngFlg As Short = 1
            '新規ファイルコピー
            strstrTblArry = "[;database=" & gIni.strMstaFolder & "\PrePN.mdb]."
            myCommand.CommandText = "select * into " & strTable & " from " & strstrTblArry & strTable
            myCommand.ExecuteNonQuery()

        End If

        myConnection.Close()

    End Sub

End Module
