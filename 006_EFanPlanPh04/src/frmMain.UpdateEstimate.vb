' Builds the parts list (tblBuzai) for an estimate and handles the screen menu of the main form.
' UpdateEstimate looks up the extra parts registered for a unit's main part number, filters each
' master row by plan, area and duct flags, and writes the rows that pass, numbering them through
' the form-level counter mintBuzaiAddNo so that later calls carry on where earlier ones stopped.
' UpdateQhiDuct turns a digit code into counts of fixed kit parts, while UpdateGrilforDuctMulti
' and UpdateGrilforINI add grilles from the room's duct row or from the unit master. Every writer
' prices a part through SetHinmeiTanka and uses the shared global commands and readers, so each
' reader is closed before its command is used again. The menu handler moves to another phase, and
' ClearNoHinbanMarks takes out the "#" placeholders when LinkExe returns False.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '########################################################################################################################
    '   部材記追加 Private Sub UpdateEstimate()
    '
    '   機能      : 部材表を更新する
    '   返り値    : なし
    '   機能説明  : 見積りの際に部材データを作成する
    '   
    '   次頁へ     : 　なし
    '
    '   作成      : 20-06-25
    '
    '########################################################################################################################
    Private Sub UpdateEstimate(ByRef strHinban As String, ByRef lngRoomID As Integer, ByRef intRoomIDSub As Short, ByRef intHonDaisu As Short, ByRef intBuzaiRead As Short, ByRef intBuzaiCnt As Short, ByRef strBuzaiOld() As String, ByRef intBuzaiOldDai() As Short, ByRef intType As Short)
        Dim intBuzaiAddNo As Short
        Dim strMainPN As String
        Dim strHinbanArray() As String

        Dim intType2Flag As Short   'ダクトタイプ2のタイプ
        Dim intType3Flag As Short   'ダクトタイプ3のタイプ
        Dim intType4Flag As Short   'ダクトタイプ4のタイプ
        Dim intType5Flag As Short   'ダクトタイプ5のタイプ
        Dim intFlg As Short
        Dim intButtonNo As Short
        Dim lngHinTanka As Integer
        Dim strHinmei As String
        Dim intHinDaisu As Short
        Dim intInputPtnOutput As Short
        Dim strHinmei2 As String
        Dim intIPflg As Short
        Dim intArea As Short
        Dim intLoopCount As Short
        Dim intFlgGroup As Short
        Dim intFlgGroupSelect As Short

        ' Used only for the tblBuzai inserts inside the master-row loop; it runs on gcnDatabase
        ' while the master reader stays open on its own connection.
        Dim cmdInser As New OleDbCommand

        '接続オブジェクトにデータベースと接続する
        cmdInser.Connection = gcnDatabase

        '品番がスペース、#の場合、処理しない
        If Trim(strHinban) = "" Or Trim(strHinban) = "#" Then
            ' Blank or "#" part numbers mark rows with no part, so nothing is looked up or
            ' written.
            Exit Sub
        End If

        ' Location code of the property; it stays 0 when tblBukken has no rows, and with 0 every
        ' row with Area 1 to 8, 23 or 24 is dropped while rows with Area 20 to 22 are kept.
        Dim intLocationNo As Short
        intLocationNo = 0
        Dim strTemp As String
        'Bukken情報取得
        gcmd.CommandText = "select * from tblBukken"
        gdbRD = gcmd.ExecuteReader

        If gdbRD.HasRows = False Then
            '存在しない時、値を設定しない
        Else
            Do While gdbRD.Read()
                strTemp = gdbRD.Item("LocationCodeNew").ToString
                intLocationNo = CIntSafty(strTemp)
                ' Only the first tblBukken row is read.
                Exit Do
            Loop
        End If
        ' The shared reader is closed here because gdbRD and gcmd are reused by the other methods
        ' in this file.
        gdbRD.Close()


        '初期設定
        intBuzaiAddNo = 50

        ' mintBuzaiAddNo carries the last line number used across calls; 0 means no part has been
        ' added yet, so numbering starts after 50 and the first added row gets 51.
        If mintBuzaiAddNo = 0 Then
            intBuzaiAddNo = 50
        Else
            intBuzaiAddNo = mintBuzaiAddNo
        End If


        '品番枝番以降削除
        ' 複数親機の場合、外ユニット品番が format.dat の品番と一致し、取得できないため、Mainの品番に置き換える
        strMainPN = GetMainPN(strHinban)

        'フラグ設定
        If KikiBaseFlgNew(0).FD_OA = 0 Then
            ' FD_OA of the first unit base entry decides which duct-type rows can pass: 0 lets
            ' master rows with FD 1 through, and any other value lets rows with FD 2 through.
            intType2Flag = 1
            intType4Flag = 1
        Else
            intType3Flag = 1
            intType5Flag = 1
        End If


        ' The plan group decides which master database the lookup starts on: group 1 uses the PES
        ' database and every other group uses the SP database.
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        intFlgGroup = 0
        intFlgGroupSelect = 0    'グループのため　2015-10-23


        'Do ==== 通常追加部材／仮想置換じゃない場合 / グループが変更した場合
        gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate  WHERE MainPN=? AND GroupNo=" & CStr(L_W.PlanGroupNo) & " ORDER BY IPflg"
        ' MainPN is passed as a parameter while GroupNo is put into the SQL text; rows come sorted
        ' by IPflg.
        gcmdMstHinAuto.Parameters.Clear()
        gcmdMstHinAuto.Parameters.AddWithValue("@MainPN", strMainPN)
' Jump target for the single retry with group 1 below; the reader is opened again each time
' control arrives here.
Loop01a:
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader


        If gdbRDMstHinAuto.HasRows = False Then
            '2017-06-12追加
            If L_W.PlanGroupNo > 1 Then
                ' No rows for a group above 1 asks for a second pass with group 1's rows; group 1
                ' itself has no fallback.
                intFlgGroup = 1
            End If
        Else
            ' Each master row starts as accepted (intFlg 0) and is rejected by a blank slave part,
            ' a JointName or JointNameCNT value, or an FD value; later checks below can override
            ' these.
            Do While gdbRDMstHinAuto.Read()
                '初期化
                intFlg = 0
                'Hinban_Slaveがなし場合
                If Trim(gdbRDMstHinAuto.Item("Hinban_Slave").ToString) = "" Then
                    intFlg = 1
                End If

                'ParentがNoNULL場合
                If IsDBNull(gdbRDMstHinAuto.Item("JointName")) = False Then
                    intFlg = 1
                End If
                'ChildがNoNULL場合
                If IsDBNull(gdbRDMstHinAuto.Item("JointNameCNT")) = False Then
                    intFlg = 1
                End If

                '2回目以降部材対象条件の場合
                If IsDBNull(gdbRDMstHinAuto.Item("FD")) = False Then
                    ' A row with FD set is rejected unless FD is 1 with FD_OA 0, or FD is 2 with
                    ' FD_OA not 0; the reset to 0 also undoes any rejection from the checks above.
                    intFlg = 1
                    '付属機器の場合
                    '記事にてMｓｔに追加、2015-10-23
                    Select Case gdbRDMstHinAuto.Item("FD").ToString
                        Case 1
                            If intType2Flag = 1 Then
                                intFlg = 0
                            End If
                        Case 2
                            If intType3Flag = 1 Then
                                intFlg = 0
                            End If
                    End Select
                End If

                '機種別の場合
                intButtonNo = CIntSafty(gdbRDMstHinAuto.Item("ButtonNo").ToString)
                ' A ButtonNo above 0 overrides every check so far: the row is accepted only for
                ' the plan whose PlanNo equals it. For example, ButtonNo 3 accepts when PlanNo is
                ' 3 and rejects for every other plan.
                If intButtonNo > 0 Then
                    '機種以外の場合
                    If L_W.PlanNo = intButtonNo Then
                        intFlg = 0
                    Else
                        intFlg = 1
                    End If
                End If

                '個別対象条件の場合
                intArea = 0
                ' 機器別追加部材のAreaをintAreaに設定
                intArea = CIntSafty(gdbRDMstHinAuto.Item("Area").ToString)
                ' Area limits a row to certain locations: 1 to 8 need an exact match, 20 keeps
                ' locations up to 2, 21 up to 3, 22 up to 4, 23 keeps 5 and above, and 24 keeps 4
                ' and above; any other Area sets no limit. For example, location 4 passes Area 22
                ' and 24 but fails 20, 21 and 23.
                Select Case intArea
                    Case 1 To 8
                        If intLocationNo <> intArea Then
                            intFlg = 1
                        End If
                    Case 20
                        If intLocationNo > 2 Then
                            intFlg = 1
                        End If
                    Case 21
                        If intLocationNo > 3 Then
                            intFlg = 1
                        End If
                    Case 22
                        If intLocationNo > 4 Then
                            intFlg = 1
                        End If
                    Case 23
                        If intLocationNo < 5 Then
                            intFlg = 1
                        End If
                    Case 24
                        If intLocationNo < 4 Then
                            intFlg = 1
                        End If
                End Select

                '部材追加の場合
                If intFlg = 0 Then

                    ' Every accepted row takes a number even if no row is written later. A nonzero
                    ' IPflg from the master is used as the line group, otherwise the running
                    ' number is; for example, with the counter at 52 and IPflg NULL, the row gets
                    ' 53.
                    intBuzaiAddNo = intBuzaiAddNo + 1
                    If IsDBNull(gdbRDMstHinAuto.Item("IPflg")) = False Then
                        intIPflg = CIntSafty(gdbRDMstHinAuto.Item("IPflg"))
                        If intIPflg = 0 Then
                            intIPflg = intBuzaiAddNo
                        End If
                    Else
                        intIPflg = intBuzaiAddNo
                    End If
                    ' Stored back at once so that later calls continue numbering from here.
                    mintBuzaiAddNo = intBuzaiAddNo

                    strHinmei = gdbRDMstHinAuto.Item("Hinban_Slave").ToString

                    '品目があれば
                    If strHinmei <> "" Then
                        '品番、単価を取得
                        SetHinmeiTanka(strHinmei, lngHinTanka, strHinmei2)
                        ' Per-unit count from the master; the caller's unit count multiplies it
                        ' before the insert.
                        intHinDaisu = gdbRDMstHinAuto.Item("Daisu")

                        '見積参照の場合
                        If intBuzaiRead = 1 Then
                            ' When reading an existing estimate, the old list is searched up to
                            ' and including index intBuzaiCnt for the same part, and the search
                            ' stops at the first match.
                            For intLoopCount = 0 To intBuzaiCnt
                                If Trim(strBuzaiOld(intLoopCount)) = strHinmei Then
                                    If intBuzaiOldDai(intLoopCount) = 0 Then
                                        intHinDaisu = intBuzaiOldDai(intLoopCount)
                                    End If
                                    Exit For
                                End If
                            Next intLoopCount
                        End If
                        '単価がある場合
                        If strHinmei2 <> "" Then
                            'Buzai書き込み
                            intHinDaisu = intHonDaisu * intHinDaisu
                            ' Only parts for which SetHinmeiTanka gave a name are written. The
                            ' quantity is unit count times per-unit count, so 3 units with Daisu 2
                            ' give 6; the values are room, IPflg, part, name, quantity, price, sub
                            ' room, type and 0.
                            cmdInser.CommandText = "insert into tblBuzai values(" & lngRoomID & "," & CStr(intIPflg) & ",?,?," & CStr(intHinDaisu) & "," & CStr(lngHinTanka) & "," & CStr(intRoomIDSub) & "," & CStr(intType) & ",0" & ")"
                            cmdInser.Parameters.Clear()
                            cmdInser.Parameters.AddWithValue("@Hinban", strHinmei)
                            cmdInser.Parameters.AddWithValue("@Hinmei", strHinmei2)
                            cmdInser.ExecuteNonQuery()
                        End If
                    End If

                End If

            Loop
        End If

        ' The reader and parameters are cleared before the possible retry, so the MainPN parameter
        ' added below is the only one on the command.
        gdbRDMstHinAuto.Close()
        gcmdMstHinAuto.Parameters.Clear()

        'グループのため　
        If intFlgGroup = 1 Then
            ' intFlgGroupSelect limits the fallback to one extra pass: the second pass switches to
            ' the PES database and group 1, and if that pass also finds no rows, the flags and the
            ' SP connection are reset instead of jumping again.
            If intFlgGroupSelect = 0 Then
                intFlgGroup = 0
                intFlgGroupSelect = 1

                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                '2回目の場合グループはNO1の部材計上
                gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate  WHERE MainPN=? AND GroupNo=" & CStr(1) & " ORDER BY IPflg"
                gcmdMstHinAuto.Parameters.AddWithValue("@MainPN", strMainPN)
                GoTo Loop01a
            End If
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            intFlgGroup = 0
            intFlgGroupSelect = 0
        End If

    End Sub

    '########################################################################################################################
    '   サイド搬入キット追加 Private Sub UpdateQhiDuct
    '
    '   機能      : 部材表を更新する
    '   返り値    : なし
    '   
    '   次頁へ     : 　なし
    '
    '   作成      : 20-06-25
    '
    '########################################################################################################################
    Public Sub UpdateQhiDuct(ByRef strQhiDuctType As String, ByRef lngRoomID As Integer, ByRef intHonDaisu As Short, ByRef intRoomIDSub As Short, intKikiType As Short)

        ' Count for the current code position; for position 1 it is the digit minus one.
        Dim intTemp As Short       'Qhi区分

        Dim strHinmei As String

        Dim strNum As String

        Dim strBuzaiGroup As String
        Dim lngHinTanka As Integer  '品番単価
        Dim strHinmei2 As String

        Dim intLength As Short

        ' A seven-byte code is padded with a trailing 0 so all eight positions can be read;
        ' strQhiDuctType is ByRef, so the caller sees the padded code.
        If AnsiLenB(strQhiDuctType) = 7 Then
            strQhiDuctType = strQhiDuctType & "0"
        End If

        'ダクト数を取得
        For intLength = 1 To 8

            ' Positions 4 and 5 form one two-digit count read at position 4, so position 5 is
            ' skipped; every other position is one digit. For example, "21100203" gives count 1 at
            ' positions 1, 2 and 3, 0 for the 4-5 pair, 2 at position 6, 0 at position 7 and 3 at
            ' position 8.
            If intLength = 4 Then
                '台数を取得
                strNum = Mid(strQhiDuctType, intLength, 2)
                intTemp = CIntSafty(strNum)
            ElseIf intLength = 5 Then
                intTemp = 0
            Else
                '台数を取得
                strNum = Mid(strQhiDuctType, intLength, 1)
                intTemp = CIntSafty(strNum)
                If intLength = 1 Then
                    intTemp = intTemp - 1
                End If
            End If

            ' Only positive counts produce a row, so a zero, or a position-1 digit of 1, adds
            ' nothing.
            If intTemp > 0 Then

                ' Each position maps to one fixed part and line group; positions 2 and 3 share
                ' group 3, and positions 1 and 7 share group 6.
                Select Case intLength
                    Case 1
                        strHinmei = "FY-PIW04"
                        strBuzaiGroup = "6"
                    Case 2
                        strHinmei = "FY-ETH04"
                        strBuzaiGroup = "3"
                    Case 3
                        strHinmei = "FY-ETV04"
                        strBuzaiGroup = "3"
                    Case 4
                        strHinmei = "FY-PW041"
                        strBuzaiGroup = "4"
                    Case 6
                        strHinmei = "FY-PW042"
                        strBuzaiGroup = "5"
                    Case 7
                        strHinmei = "FY-PFW04"
                        strBuzaiGroup = "6"
                    Case 8
                        strHinmei = "FY-MWP04"
                        strBuzaiGroup = "7"
                End Select

                ' Cleared before the lookup so that a part without a name writes nothing instead
                ' of reusing the previous name.
                strHinmei2 = ""
                SetHinmeiTanka(strHinmei, lngHinTanka, strHinmei2)

                '単価がある場合
                If strHinmei2 <> "" Then
                    'Buzai書き込み
                    gcmd.CommandText = "insert into tblBuzai values(" & lngRoomID & "," & strBuzaiGroup & ",?,?," & CStr(intHonDaisu * intTemp) & "," & lngHinTanka & "," & CStr(intRoomIDSub) & "," & CStr(intKikiType) & "," & CStr(0) & ")"
                    ' Quantity is unit count times the decoded count, so 2 units and count 3 give
                    ' 6.
                    gcmd.Parameters.Clear()
                    gcmd.Parameters.AddWithValue("@Hinban", strHinmei)
                    gcmd.Parameters.AddWithValue("@Hinmei", strHinmei2)
                    gcmd.ExecuteNonQuery()
                    gcmd.Parameters.Clear()
                End If
            End If

        Next

    End Sub

    '########################################################################################################################
    '   ダクトタイプ毎にグリルをいれる Public Sub UpdateGrilforDuctMulti
    '
    '   機能      : 部材表を更新する
    '   返り値    : なし
    '   
    '   次頁へ     : 　なし
    '
    '   作成      : 20-06-25
    '
    '########################################################################################################################
    Public Sub UpdateGrilforDuctMulti(ByRef lngRoomID As Integer, ByRef intHonDaisu As Short, ByRef intRoomIDSub As Short)


        Dim strHinmeiA1 As String       '品名A1
        Dim strHinmeiA2 As String       '品名A2
        Dim strHinmei As String         '品名
        Dim lngHinTanka As Integer      '品番単価
        Dim strHinmei2 As String        '品名２（単価を取得した場合に検索した品番に対する品名）
        Dim strBuzaiGroup As String
        Dim intDaisu As Short
        Dim intTemp As Short
        Dim intType As Short
        Dim intGrillFlg As Short

        '初期化
        strHinmeiA1 = ""
        ' All grille names start empty, so a room without duct rows leaves nothing from an earlier
        ' call.
        strHinmeiA2 = ""
        strHinmei = ""
        strHinmei2 = ""

        intGrillFlg = 0
        intTemp = 0

        Dim strMaindPN As String                            '親機の品番
        Dim strGHinban As String                            'Maindの後ろ品番
        Dim strNum As String
        Dim intButtonNo As Short                            'ボタン番号

        '1.2.3 のダクトサイズ
        gcmd.CommandText = "SELECT * FROM tblDuctPipeMulti WHERE RoomID=" & lngRoomID & " AND RoomIDSub = " & intRoomIDSub

        ' Reads the duct pipe rows for this room and sub room; the grille part numbers come from
        ' the last row read, and any row at all sets intGrillFlg.
        gdbRD = gcmd.ExecuteReader()

        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read()
                intGrillFlg = 1
                ' Read errors here are ignored, so a missing column leaves that variable at its
                ' previous value, which is empty on the first row.
                On Error Resume Next
                strHinmeiA1 = gdbRD.Item("HinbanA1").ToString
                strHinmeiA2 = gdbRD.Item("HinbanA2").ToString
                strHinmei = gdbRD.Item("Hinban").ToString
                On Error GoTo 0
            Loop
        End If
        gdbRD.Close()

        '枝番削除
        strMaindPN = GetMainPN(strHinmei)

        'mainPNでグリルを調べる（MainPN ボタンＮＯのワンセット）
        gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN =?"
        ' GHinban from the first master row for the unit's main part is compared with the duct
        ' grilles below; a grille equal to it is not written. This lookup runs even when the room
        ' has no duct row.
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN", strMaindPN)
        gdbRDMst = gcmdMst.ExecuteReader()

        If gdbRDMst.HasRows = False Then
            '存在しない場合
        Else
            Do While gdbRDMst.Read()
                strGHinban = gdbRDMst.Item("GHinban").ToString
                strNum = gdbRDMst.Item("GNum").ToString
                intButtonNo = CIntSafty(strNum)
                Exit Do
            Loop
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()

        'DP境目で一つでもある場合部材表に登録する
        If intGrillFlg = 0 Then
            ' Nothing is written when the room has no duct pipe row.
            Exit Sub
        End If


        ' Two equal grilles become one line of quantity 2, and A2 is blanked so it is not written
        ' again; for example, A1 = A2 gives one row of unit count times 2.
        If strHinmeiA1 = strHinmeiA2 Then
            intDaisu = 2
            strHinmeiA2 = ""
        Else
            intDaisu = 1
        End If

        'ダクト数を取得
        '台数を取得
        strBuzaiGroup = 10
        ' A grille equal to the master's GHinban is skipped; any other A1 is written in line group
        ' 10 with type 0, whether or not SetHinmeiTanka found a name for it.
        If strHinmeiA1 = strGHinban Then

        Else

            strHinmei = strHinmeiA1
            strHinmei2 = ""
            '単価を取得
            SetHinmeiTanka(strHinmei, lngHinTanka, strHinmei2)
            gcmd.CommandText = "insert into tblBuzai values(" & lngRoomID & "," & strBuzaiGroup & ",?,?," & CStr(intHonDaisu * intDaisu) & "," & lngHinTanka & "," & CStr(intRoomIDSub) & "," & CStr(0) & "," & CStr(0) & ")"
            gcmd.Parameters.Clear()
            gcmd.Parameters.AddWithValue("@Hinban", strHinmei)
            gcmd.Parameters.AddWithValue("@Hinmei", strHinmei2)
            gcmd.ExecuteNonQuery()
            gcmd.Parameters.Clear()
            '2015-05-06追加
        End If

        ' A2 is written only when it is not blank, and it then differs from A1 and from GHinban;
        ' it is always written as one per unit.
        If strHinmeiA2 <> "" Then
            If strHinmeiA2 = strGHinban Then
            Else
                intDaisu = 1
                strHinmei = strHinmeiA2
                strHinmei2 = ""
                '単価を取得
                SetHinmeiTanka(strHinmei, lngHinTanka, strHinmei2)
                gcmd.CommandText = "insert into tblBuzai values(" & lngRoomID & "," & strBuzaiGroup & ",?,?," & CStr(intHonDaisu * intDaisu) & "," & lngHinTanka & "," & CStr(intRoomIDSub) & "," & CStr(0) & "," & CStr(0) & ")"
                gcmd.Parameters.Clear()
                gcmd.Parameters.AddWithValue("@Hinban", strHinmei)
                gcmd.Parameters.AddWithValue("@Hinmei", strHinmei2)
                gcmd.ExecuteNonQuery()
                gcmd.Parameters.Clear()
            End If
        End If

    End Sub

    '########################################################################################################################
    '   筐体のINIグリルは部材表に登録する Private Sub UpdateGrilforINI
    '
    '   機能      : 部材表を更新する
    '   返り値    : なし
    '
    '########################################################################################################################
    Public Sub UpdateGrilforINI(strHonHinban As String, ByRef lngRoomID As Integer, ByRef intHonDaisu As Short, ByRef intRoomIDSub As Short, intKikiType As Short)

        Dim strHinmei As String         '品名
        Dim lngHinTanka As Integer      '品番単価
        Dim strHinmei2 As String        '品名２（単価を取得した場合に検索した品番に対する品名）
        Dim strBuzaiGroup As String
        Dim intDaisu As Short           'デフォルトのグリル台数
        Dim intTemp As Short
        Dim intType As Short
        Dim intGrillFlg As Short

        '初期化
        strHinmei = ""

        intGrillFlg = 0
        intTemp = 0

        Dim strMaindPN As String                            '親機の品番
        Dim strGHinban As String                            'Maindの後ろ品番
        Dim strNum As String
        Dim intGrille As Short                              'グリル
        Dim intButtonNo As Short                            'ボタン番号
        Dim strGHinban_INI As String                        '後ろ品番

        '枝番削除
        strMaindPN = GetMainPN(strHonHinban)

        'mainPNでグリルを調べる（MainPN ボタンＮＯのワンセット）
        gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN =?"
        ' Only the first master row for the unit's main part is read; it supplies the duct grille
        ' part, the INI grille part and the grille count.
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN", strMaindPN)
        gdbRDMst = gcmdMst.ExecuteReader()

        If gdbRDMst.HasRows = False Then
            '存在しない場合
        Else
            Do While gdbRDMst.Read()
                strGHinban = gdbRDMst.Item("GHinban").ToString
                strNum = gdbRDMst.Item("GNum").ToString
                intButtonNo = CIntSafty(strNum)
                strGHinban_INI = gdbRDMst.Item("GHinban_INI").ToString
                strNum = gdbRDMst.Item("grille").ToString
                intGrille = CIntSafty(strNum)
                intGrillFlg = 1
                Exit Do
            Loop
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()

        'DP境目で一つでもある場合部材表に登録する
        If intGrillFlg = 0 Then
            ' No master row for the unit means no grille line.
            Exit Sub
        End If

        'GHinbanがある場合、0533.0543で処理済み
        If Trim(strGHinban) <> "" Then
            ' Units whose master names a GHinban get no INI grille here, so only masters with a
            ' blank GHinban and a nonblank GHinban_INI add a line.
            Exit Sub
        End If

        If Trim(strGHinban_INI) = "" Then
            Exit Sub
        Else
            strBuzaiGroup = 10
            strHinmei = strGHinban_INI
            ' The master's grille count per unit becomes the quantity factor, so grille 3 and unit
            ' count 2 give 6; the row is written in line group 10 with the caller's type.
            intDaisu = intGrille
            strHinmei2 = ""
            '単価を取得
            SetHinmeiTanka(strHinmei, lngHinTanka, strHinmei2)
            gcmd.CommandText = "insert into tblBuzai values(" & lngRoomID & "," & strBuzaiGroup & ",?,?," & CStr(intHonDaisu * intDaisu) & "," & lngHinTanka & "," & CStr(intRoomIDSub) & "," & CStr(intKikiType) & "," & CStr(0) & ")"
            gcmd.Parameters.Clear()
            gcmd.Parameters.AddWithValue("@Hinban", strHinmei)
            gcmd.Parameters.AddWithValue("@Hinmei", strHinmei2)
            gcmd.ExecuteNonQuery()
            gcmd.Parameters.Clear()
        End If

        Return

    End Sub

    ''' <summary>
    ''' One handler serves every menu button; the sender's name picks the target phase number, and a
    ''' name not listed leaves it at 0.
    ''' </summary>
    Private Sub tlsMenuBtn1_Click(sender As Object, e As EventArgs) Handles tlsMenuBtn1.Click, tlsMenuBtn2.Click, tlsMenuBtn3.Click,
        tlsMenuBtn4.Click, tlsMenuBtn5.Click, tlsMenuBtn6.Click, tlsMenuBtn7.Click, tlsMenuBtn8.Click,
        tlsMenuBtn51.Click, tlsMenuBtn52.Click, tlsMenuBtn53.Click
        '########################################################################################################################
        '   画面切り替えボタン Private Sub tlsMenuBtn1_Click
        '
        '   返り値    : なし
        '   機能説明  : 各画面へのボタン
        '   
        '   次頁へ
        '   　なし
        '
        '########################################################################################################################
        Dim intPageNo As Integer

        Select Case sender.name
            Case "tlsMenuBtn1"
                intPageNo = 1     '「見積情報の集計」へ
            Case "tlsMenuBtn2"
                intPageNo = 3     '「出荷先／付属情報入力」へ
            Case "tlsMenuBtn3"
                intPageNo = 4     '「Duct配置図入力」へ
            Case "tlsMenuBtn4"
                intPageNo = 6     '「出荷表」へ
            Case "tlsMenuBtn5"
                intPageNo = 7     '「仮伝票」へ
            Case "tlsMenuBtn51"
                intPageNo = 9     '「台車伝票」へ
            Case "tlsMenuBtn52"
                intPageNo = 10     '「搬入仕分票」へ
            Case "tlsMenuBtn53"
                intPageNo = 11     '「燃焼仕分票」へ
            Case "tlsMenuBtn6"
                intPageNo = 12     '「伝票発行」へ
            Case "tlsMenuBtn7"
                intPageNo = 13     '「検査」へ
            Case "tlsMenuBtn8"
                intPageNo = 14     '「完成&出荷情報入力」へ
        End Select


        ' Jumping to the current phase is refused; phase 5 also counts as the same screen as page
        ' 4.
        If L_W.PhaseNo = intPageNo Then
            MsgBox("同一画面です。", MsgBoxStyle.Exclamation, "画面JUMP")
            Exit Sub
        End If

        '2015-06-02追加　同一画面の場合、処理しない
        If L_W.PhaseNo = 5 And intPageNo = 4 Then
            MsgBox("同一画面です。", MsgBoxStyle.Exclamation, "画面JUMP")
            Exit Sub
        End If

        '禁止フェイズチェック
        If gtblPhaseFlg(intPageNo) = 8 Then
            ' A phase flag of 8 blocks the jump without any message.
            Exit Sub
        End If

        '画面出力してない場合、画面出力
        If ProcessPageOutSelect() = False Then
            ' The current page gets the chance to output first; if that fails, the phase stays as
            ' it is.
            Exit Sub
        End If

        '次画面へ遷移
        L_W.PhaseNo = intPageNo
        ' PhaseNo is set before LinkExe runs; when it returns True the form closes, otherwise the
        ' form falls back to phase 7, reloads the estimate data and removes the "#" marks.
        If LinkExe() Then
            Me.Close()
        Else
            '画面事にデータをクリアする。
            L_W.PhaseNo = 7

            '見積情報の集計データ取得
            Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)

            '2016-01-12追加
            '見積情報の戻すの場合、集計、部材表を計上しない


            ClearNoHinbanMarks()
        End If

    End Sub

    ''' <summary>The "#" that UpdateRoomDataSen writes into rows without a part is taken out of both grids again.</summary>
    Private Sub ClearNoHinbanMarks()
        '選択機種グリッド内　値あり→値なし
        Dim intSelect_row As Short
        ' Rows from 3 onward of the selected-unit grid are checked; a "#" in column 23 is cleared
        ' together with column 22.
        For intSelect_row = 3 To flexSelect.Rows.Count - 1
            '品番値を判断する「#」場合、部材表テーブルに個数・品番を記録しない
            If Trim(flexSelect.Item(intSelect_row, 23)) = "#" Then
                flexSelect.SetData(intSelect_row, 23, "")
                flexSelect.SetData(intSelect_row, 22, "")
            End If
        Next intSelect_row

        'その他機種グリッド内　値あり→値なし
        Dim intOther_row As Short
        ' In the other-unit grid, rows from 1 onward are checked, with the mark in column 6 and
        ' column 5 cleared along with it.
        For intOther_row = 1 To flexOther.Rows.Count - 1
            '品番値を判断する「#」場合、部材表テーブルに個数・品番を記録しない
            If Trim(flexOther.Item(intOther_row, 6)) = "#" Then
                flexOther.SetData(intOther_row, 6, "")
                flexOther.SetData(intOther_row, 5, "")
            End If
        Next intOther_row
    End Sub

End Class
