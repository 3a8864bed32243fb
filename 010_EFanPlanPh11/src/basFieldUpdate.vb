' Brings the project database, reached through gcnDatabase and the shared command gcmd, up to the
' table and column layout the rest of the program reads, and can be run again on a database that
' is already current. ChkDBTable drives the work in a fixed order. FieldsAdd adds a column only
' when a SELECT * does not list it, and TblCheck with TblImport copies a missing table out of a
' master .mdb with SELECT INTO. Several one-time passes fill new columns from older data.
' RoomDB_Chk and the other ...Chk helpers copy RoomDB, FloorNameDB, MethodDB or PrePN from
' gIni.strMstaFolder into gIni.strUserFolder when absent and pull missing tables across. A data
' pass must come after the FieldsAdd that creates its column, and where it depends on the column
' being new, its presence test must come before that FieldsAdd.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Module basFieldUpdate

    ''' <summary>
    ''' Runs the schema and data upgrade steps in sequence. Each step first tests for the column,
    ''' table or row it would create, so calling this again on an upgraded database does not add
    ''' them twice.
    ''' </summary>
    Public Sub ChkDBTable()
        Dim strVer As String
        Dim i As Short

        'バージョン取得
        strVer = ""
        gcmd.CommandText = "select * from tblVer"
        ' Resume Next covers only the tblVer read. The GoTo 0 after it lets an error in the
        ' FieldsAdd calls that follow reach the caller.
        On Error Resume Next
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows Then
            Do While gdbRD.Read
                strVer = Trim(gdbRD.Item("Ver").ToString)
            Loop
        End If
        gdbRD.Close()
        On Error GoTo 0

        ' Columns passed switch 1 get 0 in every existing row, and switch 0, used here for the
        ' String columns, leaves them empty.
        FieldsAdd("tblMituSitei", "SwFlg", "Integer", 1)
        FieldsAdd("tblBukken", "ZumenMode", "Integer", 1)                   '2013.06.21

        '注記文関連
        If TblCheck("tblHinbanD") = False Then TblImport("tblHinbanD")
        ' Each missing table is created from the same-named table in EFanPlanOriginal.mdb.
        ' TblImport's False result on failure is not checked here, so a table the master lacks
        ' simply stays missing.
        If TblCheck("tblBuzaiD") = False Then TblImport("tblBuzaiD")
        If TblCheck("tblPointD") = False Then TblImport("tblPointD")
        If TblCheck("tblZukeiD") = False Then TblImport("tblZukeiD")
        If TblCheck("tblZukeDCon") = False Then TblImport("tblZukeDCon")
        If TblCheck("tblDuctD") = False Then TblImport("tblDuctD")

        FieldsAdd("tblHinbanD", "Opt", "String", 0)
        If TblCheck("tblLayoutD") = False Then TblImport("tblLayoutD")

        '木許可対応  2013.08.27
        FieldsAdd("tblHinbanD", "RAQDev", "Integer", 1)
        FieldsAdd("tblHinbanD", "SAQDev", "Integer", 1)
        FieldsAdd("tblHinbanK", "FloorNew", "String", 0)

        'tblDevQ対応 2013.09.02
        If TblCheck("tblDevQ") = False Then TblImport("tblDevQ")
        If TblCheck("tblDevD") = False Then TblImport("tblDevD")
        If TblCheck("tblConnD") = False Then TblImport("tblConnD")

        FieldsAdd("tblHinban", "BikouNote", "String", 0)
        FieldsAdd("tblHinbanD", "Filter1", "String", 0)
        FieldsAdd("tblHinbanD", "Filter2", "String", 0)

        'BR1・BR2追加
        FieldsAdd("tblHinbanD", "BR1", "String", 0)
        FieldsAdd("tblHinbanD", "BR2", "String", 0)

        'ロフト対応
        FieldsAdd("tblRoom", "AreaNo", "Integer", 2)
        FieldsAdd("tblRoom", "ApplyKbn", "Integer", 1)
        ' FloorID must exist and read 0 in every old row before the pass below, which converts
        ' only rows still at 0.
        FieldsAdd("tblRoom", "FloorID", "Integer", 1)
        FieldsAdd("tblRoom", "FloorNew", "String", 0)

        'FloorID設定
        Dim strFloorName As String
        Dim intFloorID As Short
        Dim intRoomBlockID As Short
        Dim strRoof As String
        Dim strFloor As String
        Dim intRecCnt As Short
        Dim intLocationCode As Short
        Dim intRecNo As Short
        Dim intRoofMin As Short

        ' The pass below derives a numeric FloorID from each room's floor text and keeps the
        ' original text in FloorNew.
        intFloorID = 0
        intRecNo = 0
        strFloor = ""

        gcmd.CommandText = "select * from tblRoom"
        ' Under Resume Next a failing read or row update is skipped and the loop moves on instead
        ' of aborting the upgrade.
        On Error Resume Next
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read

                ' Rows already converted on an earlier run keep their FloorID. Case Else yields 9,
                ' not 0, so each row is converted once.
                If gdbRD("FloorID") = 0 Then
                    strFloor = gdbRD("Floor").ToString
                    intRecNo = gdbRD("SeqNumber")

                    ' Full-width labels map to fixed IDs, for example "２Ｆ" gives 2 and "地階" gives
                    ' 5. The mezzanine labels are accepted with either digit width, and any other
                    ' text, including an empty string, gives 9.
                    Select Case strFloor
                        Case "１Ｆ"
                            intFloorID = 1
                        Case "２Ｆ"
                            intFloorID = 2
                        Case "３Ｆ"
                            intFloorID = 3
                        Case "４Ｆ"
                            intFloorID = 4
                        Case "地階"
                            intFloorID = 5
                        Case "中2階", "中２階"
                            intFloorID = 6
                        Case "中3階", "中３階"
                            intFloorID = 7
                        Case "中4階", "中４階"
                            intFloorID = 8
                        Case "小屋裏"
                            intFloorID = 9
                        Case ""
                            intFloorID = 9
                        Case Else
                            intFloorID = 9
                    End Select

                    ' A separate command updates the row while gcmd's reader gdbRD is still open.
                    ' FloorID and SeqNumber are concatenated as numbers, and the floor text binds
                    ' to the single ? placeholder.
                    Dim cmdFloorID As New OleDb.OleDbCommand
                    cmdFloorID.Connection = gcnDatabase
                    cmdFloorID.CommandText = "UPDATE tblRoom SET FloorID=" &
                                            intFloorID & " , FloorNew=? WHERE SeqNumber=" &
                                            intRecNo
                    cmdFloorID.Parameters.AddWithValue("@FloorNew", strFloor)
                    cmdFloorID.ExecuteNonQuery()

                End If
            Loop
        End If
        gdbRD.Close()
        On Error GoTo 0

        'Room DB対応
        RoomDB_Chk()

        ' Both columns are seeded with 0, so the next pass treats every pre-existing room as
        ' unconverted.
        FieldsAdd("tblRoom", "RoomTypeID", "Integer", 1)
        FieldsAdd("tblRoom", "RoomBlockID", "Integer", 1)

        intRoomBlockID = 0
        strFloorName = ""
        strRoof = ""
        intRoofMin = 0
        gcmd.CommandText = "select * from tblRoom"
        ' The Resume Next set here stays in force through the following steps until the On Error
        ' GoTo 0 in the tblZukeiKigou Hinban probe. An error raised in any of them, including
        ' inside called helpers such as FieldsAdd, skips to the next statement.
        On Error Resume Next
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read

                ' As with FloorID, only rows whose RoomTypeID is 0 are mapped. A RoomType that
                ' falls to Case Else is written back as 0 and will be visited again on the next
                ' run.
                If gdbRD("RoomTypeID") = 0 Then
                    strFloorName = gdbRD("RoomType").ToString
                    intRecNo = gdbRD("SeqNumber")
                    intRoofMin = 0

                    ' Several labels share type code 7 and differ only in the second number: 6 for
                    ' most of them, 0 for "機器設定なし". intRoofMin is reset per row, so Case Else
                    ' writes 0 for both columns.
                    Select Case strFloorName
                        Case "通気あり"
                            intRoomBlockID = 7
                            strRoof = "その他(排気)"
                            intRoofMin = 6
                        Case "通気なし"
                            intRoomBlockID = 1
                            strRoof = "居室(給気)"
                            intRoofMin = 8
                        Case "台所"
                            intRoomBlockID = 6
                            strRoof = "レンジ(排気)"
                            intRoofMin = 12
                        Case "トイレ"
                            intRoomBlockID = 2
                            strRoof = "トイレ(排気)"
                            intRoofMin = 1
                        Case "洗面所"
                            intRoomBlockID = 3
                            strRoof = "洗面(排気)"
                            intRoofMin = 2
                        Case "浴室"
                            intRoomBlockID = 4
                            strRoof = "浴室(排気)"
                            intRoofMin = 3
                        Case "階段ホール"
                            intRoomBlockID = 5
                            strRoof = "廊下(排気)"
                            intRoofMin = 4
                        Case "その他"
                            intRoomBlockID = 7
                            strRoof = "その他(排気)"
                            intRoofMin = 6
                        Case "システム"
                            intRoomBlockID = 7
                            strRoof = "その他(排気)"
                            intRoofMin = 6
                        Case "機器設定なし"
                            intRoomBlockID = 7
                            strRoof = "その他(排気)"
                            intRoofMin = 0
                        Case Else
                            intRoomBlockID = 0
                            strRoof = ""
                    End Select
                    Dim gcmdRoom As New OleDb.OleDbCommand
                    gcmdRoom.Connection = gcnDatabase
                    ' The value in intRoomBlockID goes to RoomTypeID and the value in intRoofMin
                    ' goes to RoomBlockID. For example, "台所" ends as RoomTypeID=6, RoomBlockID=12.
                    gcmdRoom.CommandText = "UPDATE tblRoom SET RoomTypeID=" & intRoomBlockID &
                                            ", RoomBlockID=" & intRoofMin & " WHERE SeqNumber=" & intRecNo
                    gcmdRoom.ExecuteNonQuery()
                End If
            Loop
        End If
        gdbRD.Close()

        RoomDB_Chk_PAT()            'V1.0.8 
        ' Besides importing tblFloorName, this fills L_W.Floor_1 to Floor_9 with the floor names,
        ' so they are set once ChkDBTable returns.
        FloorNameDB_Chk()           'V1.0.9 フロア名称

        FieldsAdd("tblPlan", "PlanGroupNo", "Integer", 2)
        FieldsAdd("tblHinban", "HinAutoFlg", "Integer", 1)

        FieldsAdd("tblHinbanD", "TypeFlg", "Integer", 1)            '明細Qr，Pr用     2013.07.01
        FieldsAdd("tblHinbanD", "KikiFlg_N", "Integer", 1)

        'Rotation 2013.08.23
        FieldsAdd("tblHinbanD", "Rotation", "Integer", 1)

        '消費税表示　2013.09.18
        FieldsAdd("tblMituSitei", "TaxDispFlg", "Integer", 2)

        ' tblMituAite is filled from the notes table only in the call that creates it, and only
        ' when gIni.intEcoMode is 1. Later runs therefore do not insert its six records again.
        If TblCheck("tblMituAite") = False Then               '未見積相手   2013.10.29
            TblImport("tblMituAite")
            If gIni.intEcoMode = 1 Then MultiAiteFromNotes()    'V2.2.4 2014.11.16
        End If

        If TblCheck("tblDuctPipeMulti") = False Then TblImport("tblDuctPipeMulti")      '2013.11.15

        FieldsAdd("tblHinban", "SelectNotch", "Integer", 1)        'ノッチ、ノッチ特殊対応    2013.11.11
        FieldsAdd("tblHinban", "NotchType", "String", 0)

        If TblCheck("tblKikiBaseFlg") = False Then TblImport("tblKikiBaseFlg")          '基礎フラグ  2013.11.22

        If TblCheck("tblRoomCalc") = False Then TblImport("tblRoomCalc")        'V1.0.8.5
        FieldsAdd("tblBukken", "Judge_Sw", "Integer", 1)

        'メソッドDB
        Math_Method_Chk()

        'メソッドダクトDB
        Duct_Method_Chk()

        FieldsAdd("tblBukken", "DuctHinSw", "Integer", 1)               'ダクト配管対応
        FieldsAdd("tblBukken", "KenzaiNote", "String", 0)               '建材の表記 2014.02.16

        FieldsAdd("tblMituSitei", "SeisanFlg", "Integer", 2)

        'CostPow対応
        FieldsAdd("tblLayout", "CostPow", "Integer", 2)
        FieldsAdd("tblLayoutD", "CostPow", "Integer", 2)

        FieldsAdd("tblMituSitei", "FormPtn", "Integer", 1)         '外調専用型式   2014.05.19

        'ダクト配管
        FieldsAdd("tblDuctPipe", "DuctCode", "String", 0)
        FieldsAdd("tblDuctPipe", "DuctCode_1", "String", 0)
        FieldsAdd("tblDuctPipeMulti", "DuctCode_0", "String", 0)
        FieldsAdd("tblDuctPipeMulti", "DuctCode_1", "String", 0)
        FieldsAdd("tblDuctPipeMulti", "DuctCode_2", "String", 0)

        'KikiBaseSW_Type登録
        FieldsAdd("tblKikiBaseFlg", "SwType", "Integer", 1)
        RoomDB_Chk_PAT2()       'V2.0.2 tblPatCalc対応

        'tblKikiBaseFLG ShapeRev対応
        FieldsAdd("tblKikiBaseFlg", "ShapeRev", "Integer", 1)

        'ドレン対応処理
        FieldsAdd("tblMituSitei", "Tugite_FYVB", "Integer", 1)
        FieldsAdd("tblMituSitei", "Tugite_Zai", "Integer", 1)

        'OUTチェックリスト
        FieldsAdd("tblMituSitei", "OutChkTbl", "String", 0)

        'tblPatName   2016.06.12 対応
        FieldsAdd("tblDuctPipeMulti", "RoomName_0", "String", 0)
        FieldsAdd("tblDuctPipeMulti", "RoomName_1", "String", 0)
        If TblCheck("tblPatName") = False Then TblImport("tblPatName")

        'KikiType対応     2017.06.06
        FieldsAdd("tblDuctPipe", "KikiType", "Integer", 1)
        FieldsAdd("tblDuctPipeMulti", "KikiType", "Integer", 1)

        'Colorcode対応     2017.06.08
        FieldsAdd("tblZukeiD", "ColorCodeName", "String", 0)
        FieldsAdd("tblZukei", "ColorCodeName", "String", 0)
        If TblCheck("tblNots08") = False Then TblImport("tblNots08")

        '消費税本体表示対応    2017/7/5
        FieldsAdd("tblMituSitei", "ConsTax", "Integer", 1)

        '1.3.2 BuzaiDにRing追加
        FieldsAdd("tblBuzaiD", "Ring_Sw", "Integer", 1)

        '2019.04.03 追加建材_KARIROOM建材存在チェック追加
        FieldsAdd("tblBuzai", "Out_Flg", "Integer", 1)
        FieldsAdd("tblBuzaiK", "Out_Flg", "Integer", 1)

        'V2.0.1 フードサイズ
        FieldsAdd("tblMituSitei", "Tugite_HoodSw", "Integer", 1)

        'V2.0.1 Update Bukken Locationcode to LocationCodeNew
        Dim strField As String
        Dim intUpdateID As Integer

        ' Whether the column already exists decides whether the conversion has run. This check has
        ' to come before the FieldsAdd below creates the column; after that it would always be
        ' found.
        intRecCnt = 0
        strField = "LocationCodeNew"

        '新しくフィールドを追加されているかのチェック ／／／(フィールドが存在してた場合、Updateは行わない)
        gcmd.CommandText = "select * from tblBukken"
        gdbRD = gcmd.ExecuteReader
        intRecCnt = 0
        For i = 0 To gdbRD.FieldCount - 1
            ' 新しくフィールドが追加されてるかチェック
            If gdbRD.GetName(i) = strField Then
                intRecCnt = 1
                Exit For
            End If
        Next
        gdbRD.Close()

        If intRecCnt = 1 Then
            '既に追加されてる場合何もしない
        Else
            intLocationCode = 0
            intRecNo = 0
            intUpdateID = 0

            '古いLocationCodeを読んで新しいフィールドを作成し、中身をUpdateする。
            gcmd.CommandText = "select * from tblBukken"
            On Error Resume Next
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read
                    ' Only the first tblBukken row is read. Its LocationCode, converted by
                    ' CIntSafty, becomes the single value applied to all rows further down.
                    intLocationCode = CIntSafty(gdbRD("LocationCode"))
                    intUpdateID = 1
                    Exit Do
                Loop
            End If
            gdbRD.Close()

            ' The column is added after the read, and switch 1 seeds every row with 0 before the
            ' converted value is written. With no tblBukken row, intUpdateID stays 0 and the
            ' column keeps that seed.
            FieldsAdd("tblBukken", "LocationCodeNew", "Integer", 1)
            If intUpdateID = 1 Then
                ' Old codes 0 to 5 map to 0, 2, 3, 4, 6 and 7, so a stored 4 becomes 6. Any other
                ' code leaves intRecNo at its reset value of 0.
                Select Case intLocationCode
                    Case 0
                        intRecNo = 0
                    Case 1
                        intRecNo = 2
                    Case 2
                        intRecNo = 3
                    Case 3
                        intRecNo = 4
                    Case 4
                        intRecNo = 6
                    Case 5
                        intRecNo = 7
                End Select
                ' The UPDATE has no WHERE clause, so every tblBukken row receives the value
                ' derived from the first row.
                gcmd.CommandText = "UPDATE tblBukken SET LocationCodeNew=" & intRecNo
                gcmd.ExecuteNonQuery()
            End If
        End If

        FieldsAdd("tblBukken", "RoofMin", "Integer", 1)
        FieldsAdd("tblBukken", "RoofMax", "Integer", 1)

        FieldsAdd("tblBuzaiD", "FloorID", "Integer", 1)

        FieldsAdd("tblHinbanK", "FloorID", "Integer", 1)
        SetFloorID_80()                                         'フィールドが追加された後で呼ばないとダメ

        FieldsAdd("tblHinbanD", "BCFD", "Integer", 1)
        FieldsAdd("tblBukken", "Judge_SwQ", "Integer", 1)

        FieldsAdd("tblBuzaiD", "PaipeSW_Flg", "Integer", 1)
        FieldsAdd("tblBuzaiD", "PaipeDpos_Flg", "Integer", 1)

        FieldsAdd("tblKikiBaseFlg", "Garari", "Integer", 1)
        FieldsAdd("tblKikiBaseFlg", "Ami", "Integer", 1)

        'IAQ対応
        FieldsAdd("tblBuzaiD", "IAQ_SW", "Integer", 1)

        'ハイパー条件追加
        FieldsAdd("tblMituSitei", "etcFYVB", "Integer", 9)
        If TblCheck("tblBuzaiYuatu") = False Then TblImport("tblBuzaiYuatu")

        'PQ対応
        FieldsAdd("tblMituSitei", "KyokuPQ", "Integer", 1)
        FieldsAdd("tblZukeiD", "KigouMove", "Integer", 1)
        FieldsAdd("tblZukeiD", "KigouX", "Integer", 1)
        FieldsAdd("tblZukeiD", "KigouY", "Integer", 1)
        FieldsAdd("tblZukei", "KigouMove", "Integer", 1)
        FieldsAdd("tblZukei", "KigouX", "Integer", 1)
        FieldsAdd("tblZukei", "KigouY", "Integer", 1)

        'PQ対応 ApplyKbnを追加
        FieldsAdd("tblBuzaiD", "AreaNo", "Integer", 2)
        FieldsAdd("tblBuzaiD", "ApplyKbn", "Integer", 1)

        FieldsAdd("tblLayout", "Direction0", "Integer", 1)
        FieldsAdd("tblLayout", "Direction1", "Integer", 1)
        FieldsAdd("tblLayoutD", "Direction0", "Integer", 1)
        FieldsAdd("tblLayoutD", "Direction1", "Integer", 1)
        If TblCheck("tblSortLevel") = False Then TblImport("tblSortLevel")
        ' The type word, here Single, is inserted verbatim into FieldsAdd's ALTER TABLE statement,
        ' so it has to be a type name Jet SQL accepts.
        FieldsAdd("tblDevQ", "DevRTY", "Single", 1)

        'ズーム対応
        FieldsAdd("tblZukeiKigou", "SelectNotch", "Integer", 1)
        FieldsAdd("tblZukeiKigou", "NotchType", "String", 0)

        '2016.0906 SWHinban追加         
        Dim strFieldSW As String
        Dim i_type As Integer

        ' This uses the same presence test as LocationCodeNew, so the SWHinban fill below runs
        ' only on the call that first adds the column.
        strFieldSW = "SWHinban"

        '新しくフィールドを追加されているかのチェック ／／／(フィールドが存在してた場合、Updateは行わない)
        gcmd.CommandText = "select * from tblBuzaiD"
        gdbRD = gcmd.ExecuteReader
        intRecCnt = 0
        For i = 0 To gdbRD.FieldCount - 1
            ' 新しくフィールドが追加されてるかチェック
            If gdbRD.GetName(i) = strFieldSW Then
                intRecCnt = 1
                Exit For
            End If
        Next
        gdbRD.Close()

        If intRecCnt = 1 Then
            '既に追加されてる場合何もしない
        Else
            ' The column must exist before the UPDATE statements below. It is created without a
            ' seed value, so parts the loop skips keep an empty SWHinban.
            FieldsAdd("tblBuzaiD", "SWHinban", "String", 0)

            Dim strHinban As String
            Dim strMainPN As String
            ' A DataGridView with no form holds the rows in memory, so the reader can be closed
            ' before gcmd is reused for the UPDATE statements.
            Dim myDGV As New DataGridView
            Dim strBuzaiTbl As String

            Dim intBuzaiCol As Integer
            Dim intLayout As Integer
            Dim intSwCol As Integer
            Dim intIAQ As Integer

            Dim intBuzaiID As Integer

            Dim intSwFlg As Integer
            Dim intIAQFlg As Integer
            Dim strSWHinban As String

            strSWHinban = ""
            strBuzaiTbl = ""

            intBuzaiCol = 0
            intLayout = 0
            intSwCol = 0
            intIAQ = 0
            strBuzaiTbl = "tblBuzaiD"

            ' Only parts whose Kigou is D or V are given a switch part number. Ordering by BuzaiID
            ' fixes the row order in the grid.
            gcmd.CommandText = "SELECT * FROM " & strBuzaiTbl &
                                   " WHERE Kigou='D' OR Kigou='V' ORDER BY BuzaiID"
            gdbRD = gcmd.ExecuteReader

            myDGV.ColumnCount = 0
            myDGV.Rows.Clear()

            ' Columns are copied from the reader's schema, and the positions of BuzaiID, Hinban,
            ' PaipeSW_Flg and IAQ_SW are recorded. A name not found leaves its index at 0, the
            ' first column. PaipeSW_Flg and IAQ_SW are present because FieldsAdd created them
            ' earlier in this routine.
            For i = 0 To gdbRD.FieldCount - 1
                myDGV.Columns.Add("Column" & i + 1, gdbRD.GetName(i))

                Select Case Trim(gdbRD.GetName(i))
                    Case "BuzaiID"
                        intBuzaiCol = i
                    Case "Hinban"
                        intLayout = i
                    Case "PaipeSW_Flg"
                        intSwCol = i
                    Case "IAQ_SW"
                        intIAQ = i
                End Select
            Next

            i_type = 0
            ' Every field is stored as text through ToString, so a DBNull becomes an empty string.
            ' i_type is the index of the grid row being filled.
            Do While gdbRD.Read
                myDGV.Rows.Add()

                For i = 0 To gdbRD.FieldCount - 1
                    myDGV.Item(i, i_type).Value = gdbRD.Item(i).ToString()
                Next
                i_type = i_type + 1
            Loop
            gdbRD.Close()

            intSwFlg = 0
            intIAQFlg = 0
            strHinban = ""
            strMainPN = ""
            intBuzaiID = 0

            ' For each buffered part, the switch part number is set in increasing priority: first
            ' the INI lookup by main part number, then the fixed "スイッチなし" when PaipeSW_Flg is 1,
            ' then the master lookup when IAQ_SW is 1 and it finds a row.
            For i = 0 To myDGV.RowCount - 1
                intBuzaiID = CLngSafty(myDGV.Item(intBuzaiCol, i).Value)
                strHinban = Trim(myDGV.Item(intLayout, i).Value)
                ' GetMainPN's result keys both the INI lookup and the tbl_Hontai query below.
                strMainPN = GetMainPN(strHinban)
                intSwFlg = CIntSafty(myDGV.Item(intSwCol, i).Value)
                intIAQFlg = CIntSafty(myDGV.Item(intIAQ, i).Value)

                ' Blank part numbers are skipped before any lookup. Every other row assigns
                ' strSWHinban afresh from the INI lookup, so no value carries over from the
                ' previous row.
                If Trim(strHinban) = "" Then Continue For
                strSWHinban = getSWHinban_INI(strMainPN)

                If intSwFlg = 1 Then
                    strSWHinban = "スイッチなし"
                End If

                ' The IAQ lookup goes through two master tables: tbl_Hontai gives the SWType of
                ' the main part number, and MstHinS3L gives the SWHinban for that SWType with
                ' cover_flg 32. When either query returns no row, strSWHinban keeps the value
                ' chosen above.
                If intIAQFlg = 1 Then
                    'マスタからスイッチ取得
                    Dim strSwType As String
                    strSwType = ""
                    gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN=? Order by MainPN"
                    ' Parameters are cleared before each query because OleDb binds ? placeholders
                    ' by position, so a parameter left over on gcmdMst would shift the binding.
                    gcmdMst.Parameters.Clear()
                    gcmdMst.Parameters.AddWithValue("@MainPN", strMainPN)
                    gdbRDMst = gcmdMst.ExecuteReader()
                    Do While gdbRDMst.Read()
                        strSwType = Trim(gdbRDMst("SWType").ToString)
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                    gcmdMst.CommandText = "select * from MstHinS3L WHERE SWType=? AND cover_flg=32 Order by SWType"
                    gcmdMst.Parameters.Clear()
                    gcmdMst.Parameters.AddWithValue("@SWType", strSwType)
                    gdbRDMst = gcmdMst.ExecuteReader()
                    Do While gdbRDMst.Read()
                        strSWHinban = Trim(gdbRDMst("SWHinban").ToString)
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                    gcmdMst.Parameters.Clear()
                End If

                ' An empty result writes nothing. BuzaiID is concatenated as a number, the part
                ' number binds to the ?, and the parameters are cleared afterwards so later
                ' statements on gcmd start with none.
                If Trim(strSWHinban) <> "" Then
                    gcmd.CommandText = "UPDATE " & strBuzaiTbl & " SET SWHinban=? WHERE BuzaiID=" & intBuzaiID
                    gcmd.Parameters.Clear()
                    gcmd.Parameters.AddWithValue("@SWHinban", strSWHinban)
                    gcmd.ExecuteNonQuery()
                    gcmd.Parameters.Clear()

                End If

            Next

        End If

        'KankiSiteiが無い場合に追加    2016.11.01
        If TblCheck("tblKankiSitei") = False Then TblImport("tblKankiSitei")
        FieldsAdd("tblHinbanD", "A3Out_RA", "Integer", 1)
        FieldsAdd("tblHinbanD", "A3Out_SA", "Integer", 1)

        '2016.11.15 LVHinban追加         
        Dim strFieldLV As String

        ' This mirrors the SWHinban step for parts with Kigou A, G or H, with the value taken from
        ' getLVHinban_INI alone. It likewise fills the column only on the call that adds it.
        strFieldLV = "LVHinban"

        '新しくフィールドを追加されているかのチェック ／／／(フィールドが存在してた場合、Updateは行わない)
        gcmd.CommandText = "select * from tblBuzaiD"
        gdbRD = gcmd.ExecuteReader
        intRecCnt = 0
        For i = 0 To gdbRD.FieldCount - 1
            ' 新しくフィールドが追加されてるかチェック
            If gdbRD.GetName(i) = strFieldLV Then
                intRecCnt = 1
                Exit For
            End If
        Next
        gdbRD.Close()

        If intRecCnt = 1 Then
            '既に追加されてる場合何もしない
        Else
            FieldsAdd("tblBuzaiD", "LVHinban", "String", 0)

            Dim strHinban As String
            Dim strMainPN As String
            Dim myDGV As New DataGridView
            Dim strBuzaiTbl As String

            Dim intBuzaiCol As Integer
            Dim intLayout As Integer

            Dim intBuzaiID As Integer

            Dim intSwFlg As Integer
            Dim intIAQFlg As Integer
            Dim strLVHinban As String

            strLVHinban = ""
            strBuzaiTbl = ""

            intBuzaiCol = 0
            intLayout = 0
            strBuzaiTbl = "tblBuzaiD"

            gcmd.CommandText = "SELECT * FROM " & strBuzaiTbl &
                                   " WHERE Kigou='A' OR Kigou='G' OR Kigou='H' ORDER BY BuzaiID"
            gdbRD = gcmd.ExecuteReader

            myDGV.ColumnCount = 0
            myDGV.Rows.Clear()

            ' Only the BuzaiID and Hinban positions are needed in this pass.
            For i = 0 To gdbRD.FieldCount - 1
                myDGV.Columns.Add("Column" & i + 1, gdbRD.GetName(i))

                Select Case Trim(gdbRD.GetName(i))
                    Case "BuzaiID"
                        intBuzaiCol = i
                    Case "Hinban"
                        intLayout = i
                End Select
            Next

            i_type = 0
            Do While gdbRD.Read
                myDGV.Rows.Add()

                For i = 0 To gdbRD.FieldCount - 1
                    myDGV.Item(i, i_type).Value = gdbRD.Item(i).ToString()
                Next
                i_type = i_type + 1
            Loop
            gdbRD.Close()

            intSwFlg = 0
            intIAQFlg = 0
            strHinban = ""
            strMainPN = ""
            intBuzaiID = 0

            For i = 0 To myDGV.RowCount - 1
                intBuzaiID = CLngSafty(myDGV.Item(intBuzaiCol, i).Value)
                strHinban = Trim(myDGV.Item(intLayout, i).Value)
                strMainPN = GetMainPN(strHinban)

                If Trim(strHinban) = "" Then Continue For
                strLVHinban = getLVHinban_INI(strMainPN)

                ' A blank LVHinban from the INI lookup leaves the part's new column empty.
                If Trim(strLVHinban) <> "" Then
                    gcmd.CommandText = "UPDATE " & strBuzaiTbl & " SET LVHinban=? WHERE BuzaiID=" & intBuzaiID
                    gcmd.Parameters.Clear()
                    gcmd.Parameters.AddWithValue("@LVHinban", strLVHinban)
                    gcmd.ExecuteNonQuery()
                    gcmd.Parameters.Clear()
                End If
            Next
        End If

        'ZumenSiteiが無い場合に追加    2016.11.22
        If TblCheck("tblZumenSitei") = False Then TblImport("tblZumenSitei")
        'Hinbanの桁数拡張  2017.03.07
        On Error Resume Next
        ' The width of Hinban is probed by inserting a 25-character value. If the insert raises
        ' error number 5, the column is altered to VARCHAR(50); otherwise the probe row is deleted
        ' again. The On Error statement just above clears Err, so Err.Number reflects only this
        ' insert.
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

        'VH多段　BuzaiVHS追加   2017.04.14
        If TblCheck("tblBuzaiVHS") = False Then TblImport("tblBuzaiVHS")

        'VH多段関連　Qcheck_G,H追加   2017.04.14
        ' VHはFAを吸込まないが、VH用のFAを送り込みから加算する必要のあるPACは多段VH数
        'でFA増量するので、Qcheck_G,Hを残して制御する
        FieldsAdd("tblBuzaiD", "Qcheck_G", "Integer", 1)       'VH多段関連  2017/04/15
        FieldsAdd("tblBuzaiD", "Qcheck_H", "Integer", 1)       'VH多段関連  2017/04/15

        'V2.5.5 BuzaiKitchen追加　2017.05.10
        If TblCheck("tblBuzaiKitchen") = False Then TblImport("tblBuzaiKitchen")

        'TblMituLogが無い場合に追加    2018.07.02
        If TblCheck("tblMituLog") = False Then TblImport("tblMituLog")

        '機器表
        'V2.7.3 tblKanki LocalNo が落ちるバグの対応
        If TblCheck("tblKanki") = False Then TblImport("tblKanki")
        ' RecNo is added after the import, so a tblKanki copied from a master that lacks the
        ' column still gets it, seeded with 0.
        FieldsAdd("tblKanki", "RecNo", "Integer", 1)
        '局所換気対応    V2.9.9
        If TblCheck("tblLocalKanki") = False Then TblImport("tblLocalKanki")
        FieldsAdd("tblLocalKanki", "HontID", "Integer", 1)
        FieldsAdd("tblBukken", "Judge_SwLocal", "Integer", 1)
        FieldsAdd("tblHinbanD", "KeitouNo", "String", 0)
        FieldsAdd("tblHinbanD", "Local_Sw", "Integer", 1)
        FieldsAdd("tblHinbanD", "RAQ1_L", "Single", 1)
        FieldsAdd("tblHinbanD", "RAP1_L", "Single", 1)
        FieldsAdd("tblHinbanD", "SAQ1_L", "Single", 1)
        FieldsAdd("tblHinbanD", "SAP1_L", "Single", 1)
        FieldsAdd("tblHinbanD", "SelectNotch_L", "Integer", 1)
        FieldsAdd("tblKanki", "RASA_Sw", "Integer", 1)
        FieldsAdd("tblKanki", "KikiQ_Effect", "Single", 1)
        FieldsAdd("tblKanki", "Judge_Sw", "Integer", 1)
        FieldsAdd("tblKankiSitei", "Prt_2_4th", "Integer", 1)
        FieldsAdd("tblKankiSitei", "LocalOut_S1", "Integer", 1)
        FieldsAdd("tblKankiSitei", "LocalOut_S2", "Integer", 1)
        FieldsAdd("tblKankiSitei", "LocalOut_S3", "Integer", 1)
        FieldsAdd("tblKankiSitei", "LocalOut_S4", "Integer", 1)
        FieldsAdd("tblKankiSitei", "LocalOut_S5", "Integer", 1)
        'PQ Duct対応    V2.9.8
        If TblCheck("tblPQDuct") = False Then TblImport("tblPQDuct")
        FieldsAdd("tblKankiSitei", "Prt_2_PQ24hAgg", "Integer", 1)
        FieldsAdd("tblKankiSitei", "Prt_2_PQlocalAgg", "Integer", 1)
        '3.0.7
        FieldsAdd("tblBuzaiD", "zetaRA", "Single", 1)
        FieldsAdd("tblBuzaiD", "zetaSA", "Single", 1)
        FieldsAdd("tblZukeiD", "Scale_S", "Integer", 1)     'ズーム対応  2018.07.07
        FieldsAdd("tblZukei", "Scale_S", "Integer", 1)     'ズーム対応  2018.07.07
        FieldsAdd("tblZumen", "Scale_S", "Integer", 1)     'ズーム対応  2018.07.07
        '3.0.9 オリフィス径表示対応   2018.09.12
        FieldsAdd("tblDuctPipe", "zetaB1", "Single", 1)
        FieldsAdd("tblDuctPipe", "zetaB1_1", "Single", 1)
        FieldsAdd("tblDuctPipeMulti", "zetaB1", "Single", 1)
        FieldsAdd("tblDuctPipeMulti", "zetaA1", "Single", 1)
        FieldsAdd("tblDuctPipeMulti", "zetaA2", "Single", 1)
        FieldsAdd("tblBuzaiYuatu", "Buzai_GF", "Integer", 1)
        'If Scale_S is Integer, change the column type from Integer to Single            2018.10.15
        Dim scale As Integer

        ' Scale_S was created as Integer by the FieldsAdd calls above. In each of the three
        ' tables, a column that still reports Int32 is altered to SINGLE, and later runs see the
        ' new type and skip the ALTER. This Resume Next lasts until the tblEstimateNew probe, so a
        ' missing table or a failing ALTER is passed over.
        On Error Resume Next
        scale = 0
        gcmd.CommandText = "SELECT Scale_S FROM tblZukeiD"
        gdbRD = gcmd.ExecuteReader

        ' Only Scale_S is selected, so the loop examines that one column. GetFieldType returns its
        ' .NET type, whose name is compared with Int32.
        For i = 0 To gdbRD.FieldCount - 1
            If gdbRD.GetFieldType(i).Name = "Int32" Then
                scale = 1
                Exit For
            End If
        Next

        gdbRD.Close()

        If scale = 1 Then
            gcmd.CommandText = "ALTER TABLE tblZukeiD ALTER COLUMN Scale_S SINGLE"
            gcmd.ExecuteNonQuery()
        End If

        On Error Resume Next
        scale = 0
        gcmd.CommandText = "SELECT Scale_S FROM tblZukei"
        gdbRD = gcmd.ExecuteReader

        For i = 0 To gdbRD.FieldCount - 1
            If gdbRD.GetFieldType(i).Name = "Int32" Then
                scale = 1
                Exit For
            End If
        Next

        gdbRD.Close()

        If scale = 1 Then
            gcmd.CommandText = "ALTER TABLE tblZukei ALTER COLUMN Scale_S SINGLE"
            gcmd.ExecuteNonQuery()
        End If

        On Error Resume Next
        scale = 0
        gcmd.CommandText = "SELECT Scale_S FROM tblZumen"
        gdbRD = gcmd.ExecuteReader

        For i = 0 To gdbRD.FieldCount - 1
            If gdbRD.GetFieldType(i).Name = "Int32" Then
                scale = 1
                Exit For
            End If
        Next

        gdbRD.Close()

        If scale = 1 Then
            gcmd.CommandText = "ALTER TABLE tblZumen ALTER COLUMN Scale_S SINGLE"
            gcmd.ExecuteNonQuery()
        End If
        'Update at 032106     for環境対応
        FieldsAdd("tblMituSitei", "Revision_Ini", "Integer", 2)
        ' Switch 3 seeds existing rows with 2, and Revision_Ini just above gets 1 from switch 2.
        FieldsAdd("tblMituSitei", "Revision_id", "Integer", 3)
        FieldsAdd("tblMituSitei", "PlanGroupNo", "Integer", 1)
        'Update at 032706        for環境対応
        FieldsAdd("tblKankiSitei", "Prt_2_PQlocalDel", "Integer", 1)
        FieldsAdd("tblZumenSitei", "OutPut_A", "String", 0)
        FieldsAdd("tblZumenSitei", "OutPut_B", "String", 0)
        FieldsAdd("tblZumenSitei", "OutPut_C", "String", 0)
        FieldsAdd("tblBuzaiD", "DSizeW", "Single", 1)
        FieldsAdd("tblBuzaiD", "DSizeH", "Single", 1)
        FieldsAdd("tblPointD", "DSizeW", "Single", 1)
        FieldsAdd("tblPointD", "DSizeH", "Single", 1)
        'Update at 040306    for環境対応
        FieldsAdd("tblLocalKanki", "ID2", "Integer", 1)
        FieldsAdd("tblLocalKanki", "IDSub2", "Integer", 1)
        FieldsAdd("tblLocalKanki", "HoodID2", "Integer", 1)
        FieldsAdd("tblLocalKanki", "ID3", "Integer", 1)
        FieldsAdd("tblLocalKanki", "IDSub3", "Integer", 1)
        FieldsAdd("tblLocalKanki", "HoodID3", "Integer", 1)
        FieldsAdd("tblLocalKanki", "ID4", "Integer", 1)
        FieldsAdd("tblLocalKanki", "IDSub4", "Integer", 1)
        FieldsAdd("tblLocalKanki", "HoodID4", "Integer", 1)
        FieldsAdd("tblLocalKanki", "ID5", "Integer", 1)
        FieldsAdd("tblLocalKanki", "IDSub5", "Integer", 1)
        FieldsAdd("tblLocalKanki", "HoodID5", "Integer", 1)
        'Update at 040606 : 追加計算ファイル対応   for環境対応
        If TblCheck("tblBukken3") = False Then TblImport("tblBukken3")
        ' ChkDBTable_Notes imports the numbered notes tables and extends tblNots04 using this
        ' module's TblCheck, TblImport and FieldsAdd.
        ChkDBTable_Notes()
        'Update at 040806 : カラー連携   for環境対応
        FieldsAdd("tblKikiBaseFlg", "Iro", "String", 0)
        FieldsAdd("tblHinbanD", "DC_chkRA", "Integer", 1)
        FieldsAdd("tblHinbanD", "DC_chkSA", "Integer", 1)
        FieldsAdd("tblHinbanD", "SP_chkRA", "Integer", 1)
        FieldsAdd("tblHinbanD", "SP_chkSA", "Integer", 1)
        FieldsAdd("tblHinbanD", "DC_chkRA_L", "Integer", 1)
        FieldsAdd("tblHinbanD", "DC_chkSA_L", "Integer", 1)
        FieldsAdd("tblHinbanD", "SP_chkRA_L", "Integer", 1)
        FieldsAdd("tblHinbanD", "SP_chkSA_L", "Integer", 1)
        'Update at 040906 : Order; Estimate用追加テーブル
        If TblCheck("tblBuzaiPAC") = False Then TblImport("tblBuzaiPAC")
        'tblEstimateNewのHinban桁数拡張       2019.04.04
        On Error Resume Next
        ' This is the same width probe as for tblZukeiKigou, applied to tblEstimateNew.Hinban.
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

        'Update at 040906 : Construction用追加テーブル
        If TblCheck("tblKouseiPAC") = False Then TblImport("tblKouseiPAC")

        'Update at 041006 : Plan Title No.の追加
        FieldsAdd("tblZumenSitei", "PlanTitleNo", "Integer", 1)

        'Update at 041906:    SpecFlgの追加
        FieldsAdd("tblMituSitei", "SpecFlg", "Integer", 1)
        'Update at 041906:    Pre StringDataBase追加
        PrePNDB_Chk()

        'Update at 042706:    PAC Flgの追加
        FieldsAdd("tblEstimateNew", "PAC_Flg", "Integer", 1)

        'Update at 042706:    PAC_Order追加
        If TblCheck("tblPAC_Order") = False Then TblImport("tblPAC_Order")

        'KikiBaseFlgにSwFlg追加
        FieldsAdd("tblKikiBaseFlg", "SwFlg", "Integer", 1)


        'V3.9.3
        If TblCheck("tblBuzaiQhi24") = False Then
            TblImport("tblBuzaiQhi24")
        End If

        '8.2    PQDのフード色対応
        FieldsAdd("tblZukeiKigou", "HoodCLR", "String", 0)

        '9.3 納まり変更用
        If TblCheck("tblKikiBaseFlgNew_0") = False Then TblImport("tblKikiBaseFlgNew_0")
        If TblCheck("tblKikiBaseFlgNew_1") = False Then TblImport("tblKikiBaseFlgNew_1")

        '10.0.5    GHP対応
        If TblCheck("tblEneShitei") = False Then
            ' The seed row with ENEONE_A and ENEONE_B set to 9 is inserted only in the call that
            ' creates tblEneShitei, so reruns leave the table's rows alone.
            TblImport("tblEneShitei")
            gcmd.CommandText = "INSERT INTO tblEneShitei (ENEONE_A,ENEONE_B) VALUES (9,9)"
            gcmd.ExecuteNonQuery()
        End If

        ' From the GoTo 0 after the tblEstimateNew probe up to here, errors in the steps above
        ' reach the caller rather than being skipped.
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Adds strField with type strType to strTable when a SELECT * on the table does not list it,
    ''' and leaves an existing column untouched. The field names come from the reader's schema, so
    ''' this also works on an empty table. Existing rows are then seeded by intSw: 1 writes 0, 2
    ''' writes 1, 3 writes 2, 9 writes 9, and any other value, such as 0, leaves the new column
    ''' empty. Table, field and type are concatenated into the SQL text.
    ''' </summary>
    Public Sub FieldsAdd(ByRef strTable As String, ByRef strField As String, ByRef strType As String, ByRef intSw As Short)

        gcmd.CommandText = "select * from " & strTable
        gdbRD = gcmd.ExecuteReader
        Dim i, intSetFlg As Short

        intSetFlg = 0
        For i = 0 To gdbRD.FieldCount - 1
            ' 新しくフィールドが追加されてるかチェック
            If gdbRD.GetName(i) = strField Then
                intSetFlg = 1
                Exit For
            End If
        Next
        gdbRD.Close()

        If intSetFlg = 0 Then

            gcmd.CommandText = "ALTER TABLE " & strTable & " ADD " & strField & " " & strType
            gcmd.ExecuteNonQuery()

            'そのフィールドに初期値を入れる。
            If intSw = 1 Then
                gcmd.CommandText = "UPDATE " & strTable & " set " & strField & "=0"
                gcmd.ExecuteNonQuery()
            End If

            If intSw = 2 Then
                gcmd.CommandText = "UPDATE " & strTable & " set " & strField & "=1"
                gcmd.ExecuteNonQuery()
            End If

            If intSw = 3 Then
                gcmd.CommandText = "UPDATE " & strTable & " set " & strField & "=2"
                gcmd.ExecuteNonQuery()
            End If
            If intSw = 9 Then
                gcmd.CommandText = "UPDATE " & strTable & " set " & strField & "=9"
                gcmd.ExecuteNonQuery()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns True when the connection's user tables include one whose TABLE_NAME, column 2 of the
    ''' Tables schema rows, equals strTableName. The "TABLE" restriction keeps views and system
    ''' tables out of the comparison.
    ''' </summary>
    Public Function TblCheck(ByVal strTableName As String) As Boolean           '注記文関連
        Dim objTBL As DataTable
        Dim objROW As DataRow
        TblCheck = False

        objTBL = gcnDatabase.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, _
                    New Object() {Nothing, Nothing, Nothing, "TABLE"})
        For Each objROW In objTBL.Rows
            If strTableName = objROW(2) Then
                TblCheck = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Creates strTableName in the project database with SELECT INTO from the same-named table in
    ''' the master EFanPlanOriginal.mdb, using Jet's [;database=path].table form for an external
    ''' source. Returns True on success; any error jumps to NG and returns False. Callers test
    ''' TblCheck first because SELECT INTO creates the target table.
    ''' </summary>
    Public Function TblImport(ByVal strTableName As String) As Boolean
        'マスタのEFanPlanOriginal.mdbからテーブルを取り込む   2013.08.28
        Dim strTmp As String
        Dim intRet As Short

        On Error GoTo NG

        intRet = 1

        strTmp = "[;database=" & gIni.strMstaFolder & "\EFanPlanOriginal.mdb]."
        gcmd.CommandText = "select * into " & strTableName & " from " & strTmp & strTableName
        gcmd.ExecuteNonQuery()
        TblImport = True
        On Error GoTo 0

        Exit Function
NG:
        On Error Resume Next
        TblImport = False
        On Error GoTo 0
    End Function
    '2013.03.13 Room DB追加  gstrRoomTypeのDB化
    Public Sub RoomDB_Chk()
        ' Works inside the user copy of RoomDB.mdb through its own connection. It creates the user
        ' folder and copies the file from the master folder if missing, and imports tblRoomNew3
        ' from the master file when absent. It then adds FloorID to tblPatData and fills it from
        ' the Floor text with the same mapping ChkDBTable uses for tblRoom.
        Dim objTBL As DataTable
        Dim objROW As DataRow
        Dim gcnRoom As New OleDb.OleDbConnection
        Dim gcmRoom As New OleDb.OleDbCommand
        Dim strRoom As String
        Dim strCnnText As String
        Dim strRoomDB As String
        Dim blnTableFlg As Boolean
        Dim gdbRDTmp As OleDb.OleDbDataReader       'tblPatData検索用
        Dim strType As String
        Dim strTable As String
        Dim i As Short
        Dim intRet As Short
        Dim strTableName As String
        Dim intFloorID As Short
        Dim intFloorID2 As Short
        Dim strFloor As String
        Dim intRecNo As Short

        blnTableFlg = False

        'フォルダが存在しているかのチェック    2012.07.11
        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If

        strRoomDB = "RoomDB.mdb"
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strRoomDB) = False Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strRoomDB, gIni.strUserFolder & "\" & strRoomDB, True)
        End If
        strRoomDB = gIni.strUserFolder & "\" & strRoomDB
        ' The Jet 4.0 OLE DB provider opens the .mdb file directly. This connection is local to
        ' the method and closed at its end.
        strCnnText = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RoomDB.mdb"

        With gcnRoom
            .ConnectionString = strCnnText
            .Open()
        End With

        gcmRoom.Connection = gcnRoom

        strRoom = "tblRoomNew3" '2013.03.15 Updateテーブル用 tblRoom->tblRoomNewへ変更

        objTBL = gcnRoom.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, _
                        New Object() {Nothing, Nothing, Nothing, "TABLE"})
        For Each objROW In objTBL.Rows
            If strRoom = objROW(2) Then
                blnTableFlg = True
                Exit For
            End If
        Next

        If blnTableFlg = False Then '.mdbからImportするとテーブル保存形式が変わってしまう
            intRet = 1
            strTable = "[;database=" & gIni.strMstaFolder & "\RoomDB.mdb]."
            ' The statement runs on gcnRoom, so the new table is created inside the user
            ' RoomDB.mdb with its rows read from the master file.
            gcmRoom.CommandText = "select * into " & strRoom & " from " & strTable & strRoom
            gcmRoom.ExecuteNonQuery()
        End If

        '2013.04.04 ロフト対応 Update FloorID , tblPatDataテーブル
        'フィールドの追加
        intFloorID = 0
        ' FieldsAdd cannot be used here because it works on the project database through gcmd. The
        ' same column-name test and a 0 seed are done by hand so that every existing row is picked
        ' up by the pass below.
        strTableName = "FloorID"
        strType = "Integer"
        strTable = "tblPatData"

        gcmRoom.CommandText = "select * from " & strTable
        gdbRDTmp = gcmRoom.ExecuteReader
        intFloorID = 0
        For i = 0 To gdbRDTmp.FieldCount - 1
            ' 新しくフィールドが追加されてるかチェック
            If gdbRDTmp.GetName(i) = strTableName Then
                intFloorID = 1
                Exit For
            End If
        Next
        gdbRDTmp.Close()
        If intFloorID = 0 Then
            'フィールドの追加
            gcmRoom.CommandText = "ALTER TABLE " & strTable & " ADD " & strTableName & " " & strType
            gcmRoom.ExecuteNonQuery()
            'そのフィールドに初期値を入れる。
            gcmRoom.CommandText = "UPDATE " & strTable & " set " & strTableName & "=0"
            gcmRoom.ExecuteNonQuery()
        End If

        'FloorID設定
        intFloorID2 = 0
        intRecNo = 0
        strFloor = ""

        gcmRoom.CommandText = "select * from tblPatData"
        On Error Resume Next
        gdbRDTmp = gcmRoom.ExecuteReader
        If gdbRDTmp.HasRows = False Then
        Else
            Do While gdbRDTmp.Read
                ' Only rows still at 0 are mapped. The UPDATE uses a second command on gcnRoom
                ' while gdbRDTmp stays open on gcmRoom, and unlike the tblRoom pass no copy of the
                ' floor text is kept.
                If gdbRDTmp("FloorID") = 0 Then
                    strFloor = gdbRDTmp("Floor")
                    intRecNo = gdbRDTmp("SeqNumber")

                    Select Case strFloor
                        Case "１Ｆ"
                            intFloorID2 = 1
                        Case "２Ｆ"
                            intFloorID2 = 2
                        Case "３Ｆ"
                            intFloorID2 = 3
                        Case "４Ｆ"
                            intFloorID2 = 4
                        Case "地階"
                            intFloorID2 = 5
                        Case "中2階", "中２階"
                            intFloorID2 = 6
                        Case "中3階", "中３階"
                            intFloorID2 = 7
                        Case "中4階", "中４階"
                            intFloorID2 = 8
                        Case "小屋裏"
                            intFloorID2 = 9
                        Case ""
                            intFloorID2 = 9
                        Case Else
                            intFloorID2 = 9
                    End Select
                    Dim cmdFloorID As New OleDb.OleDbCommand
                    cmdFloorID.Connection = gcnRoom
                    cmdFloorID.CommandText = "UPDATE tblPatData SET FloorID=" & intFloorID2 & " WHERE SeqNumber=" & intRecNo
                    cmdFloorID.ExecuteNonQuery()

                End If
            Loop
        End If
        gdbRDTmp.Close()
        On Error GoTo 0

        gcnRoom.Close()

    End Sub

    'V1.0.8 外調プロセス/Room名称をDB化
    Public Sub RoomDB_Chk_PAT()

        ' Ensures the user RoomDB.mdb exists, then copies tblPatDataNew and tblPatNameNew into it
        ' from the master RoomDB.mdb when they are missing. Before the second check, the schema is
        ' fetched again and blnTableFlg is reset so the first result does not carry over.
        Dim objTBL As DataTable
        Dim objROW As DataRow
        Dim gcnRoom As New OleDb.OleDbConnection
        Dim gcmRoom As New OleDb.OleDbCommand

        Dim strCnnText As String
        Dim strRoomDB As String
        Dim strRoom As String
        Dim strTable As String
        Dim blnTableFlg As Boolean

        Dim intRet As Short

        blnTableFlg = False

        'フォルダが存在しているかのチェック    2012.07.11
        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If

        strRoomDB = "RoomDB.mdb"
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strRoomDB) = False Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strRoomDB, gIni.strUserFolder & "\" & strRoomDB, True)
        End If
        strRoomDB = gIni.strUserFolder & "\" & strRoomDB

        strCnnText = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RoomDB.mdb"

        With gcnRoom
            .ConnectionString = strCnnText
            .Open()
        End With

        gcmRoom.Connection = gcnRoom

        strRoom = "tblPatDataNew"

        objTBL = gcnRoom.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, _
                        New Object() {Nothing, Nothing, Nothing, "TABLE"})
        For Each objROW In objTBL.Rows
            If strRoom = objROW(2) Then
                blnTableFlg = True
                Exit For
            End If
        Next

        If blnTableFlg = False Then '.mdbからImportするとテーブル保存形式が変わってしまう
            intRet = 1
            strTable = "[;database=" & gIni.strMstaFolder & "\RoomDB.mdb]."
            gcmRoom.CommandText = "select * into " & strRoom & " from " & strTable & strRoom
            gcmRoom.ExecuteNonQuery()
        End If

        strRoom = "tblPatNameNew"

        objTBL = gcnRoom.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, _
                        New Object() {Nothing, Nothing, Nothing, "TABLE"})
        blnTableFlg = False
        For Each objROW In objTBL.Rows
            If strRoom = objROW(2) Then
                blnTableFlg = True
                Exit For
            End If
        Next

        If blnTableFlg = False Then '.mdbからImportするとテーブル保存形式が変わってしまう
            intRet = 1
            strTable = "[;database=" & gIni.strMstaFolder & "\RoomDB.mdb]."
            gcmRoom.CommandText = "select * into " & strRoom & " from " & strTable & strRoom
            gcmRoom.ExecuteNonQuery()
        End If

        gcnRoom.Close()

    End Sub

    'V2.0.2 tblPatCalc対応
    Public Sub RoomDB_Chk_PAT2()

        ' Follows the same pattern as RoomDB_Chk_PAT, for tblPatCalc alone.
        Dim objTBL As DataTable
        Dim objROW As DataRow
        Dim gcnRoom As New OleDb.OleDbConnection
        Dim gcmRoom As New OleDb.OleDbCommand

        Dim strCnnText As String
        Dim strRoomDB As String
        Dim strRoom As String
        Dim strTable As String
        Dim blnTableFlg As Boolean

        Dim intRet As Short

        blnTableFlg = False

        'フォルダが存在しているかのチェック    2012.07.11
        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If

        strRoomDB = "RoomDB.mdb"
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strRoomDB) = False Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strRoomDB, gIni.strUserFolder & "\" & strRoomDB, True)
        End If
        strRoomDB = gIni.strUserFolder & "\" & strRoomDB

        strCnnText = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RoomDB.mdb"

        With gcnRoom
            .ConnectionString = strCnnText
            .Open()
        End With

        gcmRoom.Connection = gcnRoom

        strRoom = "tblPatCalc"

        objTBL = gcnRoom.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, _
                        New Object() {Nothing, Nothing, Nothing, "TABLE"})
        For Each objROW In objTBL.Rows
            If strRoom = objROW(2) Then
                blnTableFlg = True
                Exit For
            End If
        Next

        If blnTableFlg = False Then '.mdbからImportするとテーブル保存形式が変わってしまう
            intRet = 1
            strTable = "[;database=" & gIni.strMstaFolder & "\RoomDB.mdb]."
            gcmRoom.CommandText = "select * into " & strRoom & " from " & strTable & strRoom
            gcmRoom.ExecuteNonQuery()
        End If

        gcnRoom.Close()

    End Sub
    '2013.05.09 フロア名称DB対応
    Public Sub FloorNameDB_Chk()
        ' Fills L_W.Floor_1 to Floor_9 twice. The first pass reads tblFloorName in the user
        ' FloorNameDB.mdb; the second reads the project database's copy, importing it first when
        ' missing, and its values overwrite the first. Rows with an ID outside 1 to 9 are ignored,
        ' and an ID present in neither table leaves the earlier value in place.
        Dim mcnFloor As New OleDb.OleDbConnection
        Dim gcmFloor As New OleDb.OleDbCommand

        Dim strCnnText As String
        Dim strFloorDB As String
        Dim strFloorName As String

        Dim rs As OleDb.OleDbDataReader
        Dim strTable As String

        Dim intRet As Short
        Dim blnTableFlg As Boolean

        blnTableFlg = False

        'フォルダが存在しているかのチェック    2012.07.11
        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If

        strFloorDB = "FloorNameDB.mdb"
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strFloorDB) = False Then
            ' The master file is copied only when the user folder lacks FloorNameDB.mdb, so an
            ' existing user copy is kept.
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strFloorDB, gIni.strUserFolder & "\" & strFloorDB, True)
        End If
        strFloorDB = gIni.strUserFolder & "\" & strFloorDB

        strCnnText = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\FloorNameDB.mdb"
        '開く
        With mcnFloor
            .ConnectionString = strCnnText
            .Open()
        End With
        gcmFloor.Connection = mcnFloor
        strFloorName = "tblFloorName"

        'フィールド名でフロア名称を設定する
        gcmFloor.CommandText = "select * from " & strFloorName & " ORDER BY ID"
        rs = gcmFloor.ExecuteReader()

        If rs.HasRows = False Then
        Else
            Do While rs.Read
                Select Case rs("ID")
                    Case 1
                        L_W.Floor_1 = rs("FloorName")
                    Case 2
                        L_W.Floor_2 = rs("FloorName")
                    Case 3
                        L_W.Floor_3 = rs("FloorName")
                    Case 4
                        L_W.Floor_4 = rs("FloorName")
                    Case 5
                        L_W.Floor_5 = rs("FloorName")
                    Case 6
                        L_W.Floor_6 = rs("FloorName")
                    Case 7
                        L_W.Floor_7 = rs("FloorName")
                    Case 8
                        L_W.Floor_8 = rs("FloorName")
                    Case 9
                        L_W.Floor_9 = rs("FloorName")
                    Case Else
                End Select
            Loop
        End If
        rs.Close()
        ' The private connection is closed before the rest of the work, which runs on the project
        ' database through gcmd.
        mcnFloor.Close()

        If TblCheck(strFloorName) = False Then
            intRet = 1
            ' The import reads from the user copy of FloorNameDB.mdb, so the project database gets
            ' the names as they stand in that file.
            strTable = "[;database=" & gIni.strUserFolder & "\FloorNameDB.mdb]."
            gcmd.CommandText = "select * into " & strFloorName & " from " & strTable & strFloorName
            gcmd.ExecuteNonQuery()
        End If

        'フィールド名でフロア名称を設定する
        gcmd.CommandText = "select * from " & strFloorName & " ORDER BY ID"
        gdbRD = gcmd.ExecuteReader()

        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read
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
            Loop
        End If
        gdbRD.Close()

    End Sub

    '2014.01.11 V1.0.8.5 
    Sub Math_Method_Chk()
        ' Makes sure MethodDB.mdb exists in the user folder, copying it from the master folder if
        ' needed. It then imports tblMath_Method from that user copy into the project database
        ' when the project lacks it.
        Dim strMethodDB As String
        Dim strTable As String
        Dim intRet As Short
        Dim strTableName As String

        '更新時にユーザーフォルダーがない可能性を考慮
        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If

        '更新時にMethodDbがない可能性を考慮
        strMethodDB = "MethodDB.mdb"
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strMethodDB) = False Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strMethodDB, gIni.strUserFolder & "\" & strMethodDB, True)
        End If
        strMethodDB = gIni.strUserFolder & "\" & strMethodDB

        'Math_Methodテーブルがない場合新しく追加
        strTableName = "tblMath_Method"
        If TblCheck(strTableName) = False Then
            intRet = 1
            strTable = "[;database=" & gIni.strUserFolder & "\MethodDB.mdb]."
            gcmd.CommandText = "select * into " & strTableName & " from " & strTable & strTableName
            gcmd.ExecuteNonQuery()
        End If

    End Sub

    'メソッドダクトDBを作成			2014.02.28
    Sub Duct_Method_Chk()
        ' Imports tblDuct_Method the same way as Math_Method_Chk, then makes sure a Z9 row exists,
        ' giving it the ID one above the current highest.
        Dim blnHasRows_Z9 As Boolean
        Dim strMethodDB As String
        Dim strTable As String
        Dim intRet As Short
        Dim strTableName As String
        Dim strsID As String
        Dim iD As Short

        '更新時にユーザーフォルダーがない可能性を考慮
        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If

        '更新時にMethodDbがない可能性を考慮
        strMethodDB = "MethodDB.mdb"
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strMethodDB) = False Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strMethodDB, gIni.strUserFolder & "\" & strMethodDB, True)
        End If
        strMethodDB = gIni.strUserFolder & "\" & strMethodDB

        'tblDuct_Methodテーブルがない場合新しく追加
        strTableName = "tblDuct_Method"
        If TblCheck(strTableName) = False Then
            intRet = 1
            strTable = "[;database=" & gIni.strUserFolder & "\MethodDB.mdb]."
            gcmd.CommandText = "select * into " & strTableName & " from " & strTable & strTableName
            gcmd.ExecuteNonQuery()
        End If

        iD = 0

        'Z系追加のための値取得
        'Update at 0307053   最大IDを取得する。
        gcmd.CommandText = "select * from tblDuct_Method ORDER BY ID DESC"
        ' The first row in descending ID order holds the highest ID. A highest ID of 70 gives the
        ' new row 71, and an empty table gives 63 + 1 = 64.
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            'tblDuct_Methodのデフォルトデータの件数を追加する値にする  2014/06/03
            iD = 63
        Else
            Do While gdbRD.Read
                strsID = gdbRD("ID").ToString
                iD = CIntSafty(strsID)
                Exit Do
            Loop
        End If
        gdbRD.Close()

        iD = iD + 1

        'Z9のレコードの存在チェック
        gcmd.CommandText = "select * from tblDuct_Method WHERE Syu='Z9' ORDER BY ID"
        gdbRD = gcmd.ExecuteReader
        blnHasRows_Z9 = gdbRD.HasRows
        gdbRD.Close()

        'Z9のレコードを追加	2014/03/14
        If blnHasRows_Z9 = False Then
            ' This runs only when no Z9 row exists. The row is inserted with Syu alone and then
            ' completed by an UPDATE keyed on Syu='Z9', which at that point matches just the new
            ' row.
            gcmd.CommandText = "INSERT INTO tblDuct_Method (Syu) VALUES ('Z9')"
            gcmd.ExecuteNonQuery()
            gcmd.CommandText = "UPDATE tblDuct_Method SET " _
            & "GroupNo=1, GroupName='PES標準', ID=" & iD & ", SyuruiName='Q-hiファン用2層管ダクト', " _
            & "Code=100, Method=1, AddLen=1 " _
            & "WHERE Syu='Z9'"
            gcmd.ExecuteNonQuery()
        End If

    End Sub
    'V2.2.4    Ecoで相手先を追加の対応
    Sub MultiAiteFromNotes()
        ' Builds six contact records for tblMituAite from tblNots022. The row with RecNo 1
        ' supplies records 1 to 3, and the first other row read supplies records 4 to 6, each from
        ' a fixed trio of column positions.
        Dim Aite(5) As String
        Dim Siten(5) As String
        Dim Tan(5) As String
        Dim i As Short

        Aite(0) = ""
        Aite(1) = ""
        Aite(2) = ""
        Aite(3) = ""
        Aite(4) = ""
        Aite(5) = ""

        Siten(0) = ""
        Siten(1) = ""
        Siten(2) = ""
        Siten(3) = ""
        Siten(4) = ""
        Siten(5) = ""
        Tan(0) = ""
        Tan(1) = ""
        Tan(2) = ""
        Tan(3) = ""
        Tan(4) = ""
        Tan(5) = ""

        i = 0
        ' Under Resume Next, a missing tblNots022 or an ordinal beyond a row's field count skips
        ' that statement. The affected array slots keep their empty strings.
        gcmd.CommandText = "select * from tblNots022"
        On Error Resume Next
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read
                If gdbRD("RecNo") = 1 Then
                    '1行目
                    If Not IsDBNull(gdbRD(9)) Then Aite(0) = gdbRD(9)
                    If Not IsDBNull(gdbRD(50)) Then Siten(0) = gdbRD(50)
                    If Not IsDBNull(gdbRD(10)) Then Siten(0) = Siten(0) & " " & gdbRD(10)
                    If Not IsDBNull(gdbRD(11)) Then Tan(0) = gdbRD(11)
                    '2行目
                    If Not IsDBNull(gdbRD(25)) Then Aite(1) = gdbRD(25)
                    If Not IsDBNull(gdbRD(52)) Then Siten(1) = gdbRD(52)
                    If Not IsDBNull(gdbRD(26)) Then Siten(1) = Siten(1) & " " & gdbRD(26)
                    If Not IsDBNull(gdbRD(27)) Then Tan(1) = gdbRD(27)
                    '3行目
                    If Not IsDBNull(gdbRD(41)) Then Aite(2) = gdbRD(41)
                    If Not IsDBNull(gdbRD(54)) Then Siten(2) = gdbRD(54)
                    If Not IsDBNull(gdbRD(42)) Then Siten(2) = Siten(2) & " " & gdbRD(42)
                    If Not IsDBNull(gdbRD(43)) Then Tan(2) = gdbRD(43)
                Else
                    '4行目
                    If Not IsDBNull(gdbRD(9)) Then Aite(3) = gdbRD(9)
                    If Not IsDBNull(gdbRD(50)) Then Siten(3) = gdbRD(50)
                    If Not IsDBNull(gdbRD(10)) Then Siten(3) = Siten(3) & " " & gdbRD(10)
                    If Not IsDBNull(gdbRD(11)) Then Tan(3) = gdbRD(11)
                    '5行目
                    If Not IsDBNull(gdbRD(25)) Then Aite(4) = gdbRD(25)
                    If Not IsDBNull(gdbRD(52)) Then Siten(4) = gdbRD(52)
                    If Not IsDBNull(gdbRD(26)) Then Siten(4) = Siten(4) & " " & gdbRD(26)
                    If Not IsDBNull(gdbRD(27)) Then Tan(4) = gdbRD(27)
                    '6行目
                    If Not IsDBNull(gdbRD(41)) Then Aite(5) = gdbRD(41)
                    If Not IsDBNull(gdbRD(54)) Then Siten(5) = gdbRD(54)
                    If Not IsDBNull(gdbRD(42)) Then Siten(5) = Siten(5) & " " & gdbRD(42)
                    If Not IsDBNull(gdbRD(43)) Then Tan(5) = gdbRD(43)
                    ' Exit Do ends the read after the first row whose RecNo is not 1, so rows
                    ' after it are not read.
                    Exit Do
                End If
            Loop
        End If
        gdbRD.Close()

        ' Each record is inserted with RecNo i + 1, from 1 to 6, and then filled by an UPDATE.
        ' Record 1 is always marked OutSw=1; the others get 1 only when at least one of their
        ' three texts is non-blank, so an all-empty fifth slot gives RecNo 5 with OutSw 0.
        For i = 0 To 5
            gcmd.CommandText = "INSERT INTO tblMituAite (RecNo) VALUES (" & i + 1 & ")"
            gcmd.ExecuteNonQuery()

            gcmd.CommandText = "UPDATE tblMituAite SET "
            gcmd.CommandText = gcmd.CommandText & "Aite=?,"
            gcmd.CommandText = gcmd.CommandText & "Siten=?,"
            gcmd.CommandText = gcmd.CommandText & "Tan=?"
            If i = 0 Then
                gcmd.CommandText = gcmd.CommandText & ",OutSw=1"
            Else
                If Trim(Aite(i)) = "" And Trim(Siten(i)) = "" And Trim(Tan(i)) = "" Then
                    gcmd.CommandText = gcmd.CommandText & ",OutSw=0"
                Else
                    gcmd.CommandText = gcmd.CommandText & ",OutSw=1"
                End If
            End If
            gcmd.CommandText = gcmd.CommandText & " WHERE RecNo=" & i + 1
            ' Values bind to the three ? markers in the order added (Aite, Siten, Tan). OleDb does
            ' not match them by their @ names.
            gcmd.Parameters.Clear()
            gcmd.Parameters.AddWithValue("@Aite", Aite(i))
            gcmd.Parameters.AddWithValue("@Siten", Siten(i))
            gcmd.Parameters.AddWithValue("@Tan", Tan(i))
            gcmd.ExecuteNonQuery()
            gcmd.Parameters.Clear()
        Next i
    End Sub

    'V3.0.0    対応
    Public Sub PrePNDB_Chk()                            'V6.4.2
        ' Follows the same pattern as the RoomDB helpers for PrePN.mdb: it ensures the user copy
        ' exists and imports tblPreString from the master file when absent.
        Dim objTBL As DataTable
        Dim objROW As DataRow
        Dim gcnPrePN As New OleDb.OleDbConnection
        Dim gcmPrePN As New OleDb.OleDbCommand

        Dim strCn As String
        Dim strPrePNDB As String
        Dim strTable As String
        Dim blnTbl As Boolean, strTmp As String

        Dim intRet As Short

        blnTbl = False

        'フォルダが存在しているかのチェック    2012.07.11
        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If

        strPrePNDB = "PrePN.mdb"
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strPrePNDB) = False Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strPrePNDB, gIni.strUserFolder & "\" & strPrePNDB, True)
        End If
        strPrePNDB = gIni.strUserFolder & "\" & strPrePNDB

        strCn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\PrePN.mdb"

        With gcnPrePN
            .ConnectionString = strCn
            .Open()
        End With

        gcmPrePN.Connection = gcnPrePN

        strTmp = "tblPreString"

        objTBL = gcnPrePN.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables,
                        New Object() {Nothing, Nothing, Nothing, "TABLE"})
        For Each objROW In objTBL.Rows
            If strTmp = objROW(2) Then
                blnTbl = True
                Exit For
            End If
        Next

        If blnTbl = False Then '.mdbからImportするとテーブル保存形式が変わってしまう
            intRet = 1
            strTable = "[;database=" & gIni.strMstaFolder & "\PrePN.mdb]."
            gcmPrePN.CommandText = "select * into " & strTmp & " from " & strTable & strTmp
            gcmPrePN.ExecuteNonQuery()
        End If

        gcnPrePN.Close()
    End Sub

End Module
