' Takes the rows ticked in this form's hood, grille and duct grids and writes their values into
' frmMain's flexBuzai, flexPoint, flexConn and flexSystem grids and into the matching Zukei
' objects in mcolZukeis. Each Zukei's strStrings is a comma-separated record: it is split into
' arrStrData, some fields are patched, and it is joined back together. ZukeiSelectMode must run
' before each scan of mcolZukeis, because every scan takes the first object whose blnSelect is
' True. gcmdMst and gdbRDMst are shared, so each reader is closed and the parameters cleared
' before the next query. After the three grids, the item at mintNowIndex gets its room, area,
' floor, system row and switch settings, all selection flags are cleared and ChangeMode(0) is
' called.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Partial Public Class frmUnitSet
    Inherits System.Windows.Forms.Form
    '---------------------------------------------------------------------------------
    '   機能：図面上でのユニット情報を更新
    '
    '   返り：なし
    '---------------------------------------------------------------------------------
    Private Sub UpdateUnitData()

        Dim intBuzaiID As Short = 0
        Dim intPointID As Short = 0
        Dim i As Short
        Dim intDuct As Short = 0 'フードのダクト径
        Dim intShape As Short 'グリルの形状
        Dim intKanki As Short '換気機器ID
        Dim intRow As Short 'グリッドの行インデックス
        Dim intRow2 As Short 'グリッドの行インデックス
        Dim j As Short
        Dim k As Short
        Dim intAreaNo As Short '階層No
        Dim strData As String = ""
        Dim strData2 As String = ""
        Dim strDataBak As String = ""
        Dim strNewData As String = ""
        Dim strHinban As String = ""
        Dim strRoomName As String = ""
        Dim arrStrData() As String
        Dim intZType As Short
        Dim intDuctType As Integer
        Dim intKikiFlg As Short '排風機フラグ
        Dim intKikiFlgN As Integer
        Dim intFloor As Short
        Dim strElecFlg As String = ""
        Dim intFanCode As Integer
        Dim intFan As Short
        Dim intFanID As Short
        Dim intKikiPoint As Short
        Dim intElec As Short
        Dim intElecNew As Short
        Dim intSw As Short
        Dim intApplyKbn As Short
        Dim objZukei As Zukei = Nothing
        Dim intPowerV As Short
        Dim intPowerSw As Short
        Dim intKigouPos As Short
        Dim intShapeType As Short
        Dim intDriver As Short
        Dim intDriver1 As Short
        Dim intLocalFlg As Short
        Dim intPoint As Short
        Dim strShape As String
        Dim intShape2 As Short
        Dim strSW As String
        Dim strKikenKbn As String = ""


        ' Starts empty. SplitStringByDelimiter fills it and returns the field count, and every
        ' rebuild loop below uses that count as its upper bound.
        arrStrData = New String() {}
        intZType = 999

        '-------------------------------------------------------
        ' フードグリッドの操作
        '-------------------------------------------------------
        For i = 1 To flexHood.Rows.Count - 1
            '選択された行か？
            If flexHood.Item(i, 7) = 1 Then
                ' In flexHood, column 7 holds the tick flag, column 6 the part ID and column 3 the
                ' product code. The same ID keys the lookups in frmMain's flexBuzai and flexPoint.
                intBuzaiID = flexHood.Item(i, 6)
                intDuct = CIntSafty(flexHood.Item(i, HoodIndex.Dsize))
                strHinban = flexHood.Item(i, 3)
                intKanki = CIntSafty(flexHood.Item(i, HoodIndex.KankiID))
                ' Maps the equipment ID to the flag stored in flexBuzai column 24. A value of 2
                ' gives 0, and anything else has 50 subtracted, floored at 1. For example, 53
                ' gives 3 and 10 gives -40, which is raised to 1.
                If intKanki = 2 Then
                    intKikiFlg = 0
                Else
                    intKikiFlg = intKanki - 50
                    If intKikiFlg < 1 Then
                        intKikiFlg = 1
                    End If
                End If
                '機器分類IDに該当する優先順位を求める
                intShape = 0
                intShape2 = 0
                ' Only the first matching tbl_hood row is used. Its duct value replaces the
                ' diameter taken from the grid, and its rect_size goes into both shape variables.
                ' If no row matches, the grid diameter stays and both shapes stay 0.
                gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H=? Order by Hinban_H"
                gcmdMst.Parameters.Clear()
                gcmdMst.Parameters.AddWithValue("Hinban_H", strHinban)
                gdbRDMst = gcmdMst.ExecuteReader()
                Do While gdbRDMst.Read()
                    intDuct = CIntSafty(gdbRDMst("duct").ToString)
                    intShape = CIntSafty(gdbRDMst("rect_size").ToString)
                    intShape2 = CIntSafty(gdbRDMst("rect_size").ToString)
                    Exit Do
                Loop
                gdbRDMst.Close()
                gcmdMst.Parameters.Clear()
                '---------------------------------------------------------
                ' 部材情報の書き換え
                '---------------------------------------------------------
                intRow = frmMain.flexBuzai.FindRow(intBuzaiID, 1, 2, False, True, False)
                ' Nothing is written to flexBuzai when the ID is not found, but the point grid and
                ' drawing updates below still run.
                If intRow = -1 Then
                    '部材情報が見つからない
                Else
                    frmMain.flexBuzai.Item(intRow, 8) = intDuct
                    frmMain.flexBuzai.Item(intRow, 3) = strHinban
                    frmMain.flexBuzai.Item(intRow, 32) = intShape
                    frmMain.flexBuzai.Item(intRow, 33) = intShape2
                    intApplyKbn = CIntSafty(frmMain.flexBuzai.Item(intRow, BuzaiIndex.ApplyKbn))
                    ' Columns 13 and 14 hold the room name and area number. They are blanked in
                    ' two cases: the new ID is 2 while the stored ApplyKbn is 51 or more, or the
                    ' new ID is 51 or more while ApplyKbn is exactly 2. This happens before
                    ' columns 25 and 24 are overwritten, so the old ApplyKbn value is the one
                    ' compared.
                    If intKanki = 2 Then
                        If intApplyKbn >= 51 Then
                            frmMain.flexBuzai.Item(intRow, 13) = ""
                            frmMain.flexBuzai.Item(intRow, 14) = 0
                        End If
                    Else
                        If intKanki >= 51 Then
                            'グリル共用でダクト型の場合は空を入れる
                            If intApplyKbn = 2 Then
                                frmMain.flexBuzai.Item(intRow, 13) = ""
                                frmMain.flexBuzai.Item(intRow, 14) = 0
                            End If
                        End If
                    End If
                    frmMain.flexBuzai.Item(intRow, 25) = intKanki
                    frmMain.flexBuzai.Item(intRow, 24) = intKikiFlg
                End If

                '-------------------------------------------------------
                ' ポイントグリッドの操作
                '-------------------------------------------------------
                For j = 1 To frmMain.flexPoint.Rows.Count - 1
                    ' Only the first flexPoint row whose column 0 matches is updated, because of
                    ' the Exit For.
                    If frmMain.flexPoint.Item(j, 0) = intBuzaiID Then
                        frmMain.flexPoint.Item(j, 6) = intDuct
                        frmMain.flexPoint.Item(j, 11) = intShape
                        frmMain.flexPoint.Item(j, 12) = intShape2
                        Exit For
                    End If
                Next j

                '＠図面上の部材を取得
                ZukeiSelectMode(intBuzaiID)
                ' ZukeiSelectMode has just run for this ID, so the first object with blnSelect set
                ' is taken as the drawing object for this part.
                For Each objZukei In mcolZukeis
                    If objZukei.blnSelect = True Then
                        intZType = objZukei.intType
                        Exit For
                    End If
                Next

                '部材情報から位置情報とフード位置を取得
                intPointID = SplitStringByDelimiter(objZukei.strStrings, arrStrData, ",")
                ' A count of 1 or less means the record was not split into fields. In that case
                ' the object keeps its old diameter and product code. Otherwise field 7 of the
                ' record receives the product code.
                If intPointID <= 1 Then
                    'データに問題あり
                Else
                    objZukei.lngDsize = intDuct
                    objZukei.strHinban = strHinban
                    arrStrData(7) = strHinban
                    objZukei.strStrings = ""
                    ' The fields are joined back with commas between them and none at the end. For
                    ' example, a 3-field record becomes "a,b,c", so the field count is kept.
                    For k = 0 To intPointID - 1
                        objZukei.strStrings = objZukei.strStrings & arrStrData(k)
                        If k = intPointID - 1 Then
                        Else
                            objZukei.strStrings = objZukei.strStrings & ","
                        End If
                    Next
                End If
            End If
        Next
        '-------------------------------------------------------
        ' グリルグリッドの操作
        '-------------------------------------------------------
        intFan = 0
        intFanID = 0
        intShape2 = 0
        strData2 = ""
        intFanCode = 0
        strElecFlg = ""
        intFloor = 0
        intKikiPoint = 0
        strShape = ""
        intKigouPos = 0
        intPowerSw = 0
        intElec = 0
        intElecNew = 0
        ' The grille pass reuses the hood variables. In flexGril, column 11 is the tick flag,
        ' column 10 the part ID, 7 the room, 13 the area number, 6 the floor text and 1 the
        ' exhaust/supply label.
        For i = 1 To flexGril.Rows.Count - 1
            '選択された行か？
            If flexGril.Item(i, 11) = 1 Then
                intBuzaiID = flexGril.Item(i, 10)
                intDuct = CIntSafty(flexGril.Item(i, GrilIndex.Dsize))
                strHinban = flexGril.Item(i, 3)
                strRoomName = LTrim(flexGril.Item(i, 7))
                intAreaNo = flexGril.Item(i, 13)
                strShape = flexGril.Item(i, 6)
                intKanki = CIntSafty(flexGril.Item(i, GrilIndex.KankiID))
                If intKanki = 2 Then
                    intKikiFlg = 0
                Else
                    intKikiFlg = intKanki - 50
                    If intKikiFlg < 1 Then
                        intKikiFlg = 1
                    End If
                End If

                intFloor = 0
                ' The floor number is the 1-based position of the row's floor text in cboFloor.
                ' For example, a match at index 2 gives 3. Text that does not match leaves 0.
                For j = 0 To cboFloor.Items.Count - 1
                    If strShape = cboFloor.Items.Item(j) Then
                        intFloor = j + 1
                        Exit For
                    End If
                Next j

                intFan = 0
                '機番が紐づいているか？
                intFanID = frmMain.flexConn.FindRow(intBuzaiID, 1, 0, False, True, False)
                If Not (intFanID = -1) Then
                    intFan = frmMain.flexConn.Item(intFanID, 1)
                End If
                If intFan = intBuzaiID Then
                    intFan = 0
                End If


                intElec = 0
                intKigouPos = 0

                ZukeiSelectMode(intBuzaiID)
                For Each objZukei In mcolZukeis
                    If objZukei.blnSelect = True Then
                        Exit For
                    End If
                Next
                ' The symbol position is captured before anything changes. The power-switch result
                ' is compared with it further down to decide whether the drawing and point
                ' coordinates must be moved.
                intKigouPos = objZukei.lngKigouPos

                intRow = frmMain.flexBuzai.FindRow(intBuzaiID, 1, 2, False, True, False)
                If intRow = -1 Then
                    'グリルダクト径変更時
                Else
                    ' Column 16 holds the current electrical setting. It is later compared with
                    ' intElecNew to decide whether the fan link is torn down.
                    intElec = frmMain.flexBuzai.Item(intRow, 16)
                End If
                'グリル形状の取得
                gcmdMst.CommandText = "select * from tbl_grille_V"
                gcmdMst.CommandText &= " WHERE Hinban_GR=?"
                gcmdMst.CommandText &= " Order by duct,Hinban_GR"
                gcmdMst.Parameters.Clear()
                gcmdMst.Parameters.AddWithValue("Hinban_GR", strHinban)
                intShape2 = 0
                gdbRDMst = gcmdMst.ExecuteReader()
                Do While gdbRDMst.Read()
                    ' Shape comes from the first tbl_grille_V row for the product code. If there
                    ' is no row it stays 0, which leaves strData2 empty, so the symbol Select Case
                    ' further down matches nothing.
                    intShape2 = gdbRDMst("Shape")
                    Exit Do
                Loop
                gdbRDMst.Close()
                gcmdMst.Parameters.Clear()
                'フード接続形状の取得
                strData2 = ""
                ' Rows labelled 排気用 map to AirIn names and all others to AirOut names. Shapes 2
                ' and 4 both give the "2" variant, so shape 4 on an exhaust row gives "AirIn2".
                If flexGril.Item(i, 1) = "排気用" Then
                    Select Case intShape2
                        Case 1
                            strData2 = "AirIn"
                        Case 2
                            strData2 = "AirIn2"
                        Case 3
                            strData2 = "AirIn3"
                        Case 4
                            strData2 = "AirIn2"
                    End Select
                Else
                    Select Case intShape2
                        Case 1
                            strData2 = "AirOut"
                        Case 2
                            strData2 = "AirOut2"
                        Case 3
                            strData2 = "AirOut3"
                        Case 4
                            strData2 = "AirOut2"
                    End Select
                End If

                intRow = frmMain.flexBuzai.FindRow(intBuzaiID, 1, 2, False, True, False)
                If intRow = -1 Then
                    'グリルダクト径変更時
                Else
                    frmMain.flexBuzai.Item(intRow, 8) = intDuct
                    frmMain.flexBuzai.Item(intRow, 3) = strHinban
                    frmMain.flexBuzai.Item(intRow, 13) = strRoomName
                    frmMain.flexBuzai.Item(intRow, 14) = intAreaNo
                    frmMain.flexBuzai.Item(intRow, 12) = strShape
                    frmMain.flexBuzai.Item(intRow, 20) = intFloor
                    frmMain.flexBuzai.Item(intRow, 25) = intKanki
                    frmMain.flexBuzai.Item(intRow, 24) = intKikiFlg
                    strSW = Trim(frmMain.flexBuzai.Item(intRow, 27))
                    strKikenKbn = ""
                    ' SetLouverHinban receives the trimmed current column 27 value together with
                    ' the product code, and its result replaces column 27.
                    strKikenKbn = SetLouverHinban(strHinban, strSW)
                    frmMain.flexBuzai.Item(intRow, 27) = strKikenKbn
                End If

                '-------------------------------------------------------
                ' ポイントグリッドの操作
                '-------------------------------------------------------
                For j = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(j, 0) = intBuzaiID Then
                        frmMain.flexPoint.Item(j, 6) = intDuct
                        Exit For
                    End If
                Next j

                '＠図面上の部材を取得
                ZukeiSelectMode(intBuzaiID)
                For Each objZukei In mcolZukeis
                    If objZukei.blnSelect = True Then
                        intZType = objZukei.intType
                        Exit For
                    End If
                Next

                '部材情報から位置情報とフード位置を取得
                intPointID = SplitStringByDelimiter(objZukei.strStrings, arrStrData, ",")
                ' Short records are padded with empty fields. A 10-field record gains one comma
                ' and becomes 11 fields; the second check then sees 11 and pads again, giving 12.
                ' This makes index 11 usable by the "ZEN" assignment below.
                If intPointID = 10 Then
                    objZukei.strStrings &= ","
                    intPointID = SplitStringByDelimiter(objZukei.strStrings, arrStrData, ",")
                End If
                If intPointID = 11 Then
                    objZukei.strStrings &= ","
                    intPointID = SplitStringByDelimiter(objZukei.strStrings, arrStrData, ",")
                End If
                If intPointID <= 1 Then
                    'データに問題あり
                Else
                    objZukei.lngDsize = intDuct
                    objZukei.strHinban = strHinban
                    arrStrData(7) = strHinban
                    ' Each shape name sets the object's type number and symbol letter, and fields
                    ' 1, 3 and 4 of the record. For the "2" and "3" variants, field 3 depends on
                    ' lngKikiType: 4 selects the box label, and 5 selects the line-type label.
                    Select Case strData2
                        Case "AirIn"
                            objZukei.intType = 37
                            objZukei.strKigou = "H"
                            arrStrData(4) = "AirIn"
                            arrStrData(1) = "H"
                            arrStrData(3) = "排気ｸﾞﾘﾙ 丸"
                        Case "AirIn2"
                            objZukei.intType = 39
                            objZukei.strKigou = "H"
                            arrStrData(4) = "AirIn2"
                            If objZukei.lngKikiType = 4 Then
                                arrStrData(1) = "H"
                                arrStrData(3) = "換気BOX"
                            Else
                                arrStrData(1) = "H"
                                arrStrData(3) = "排気ｸﾞﾘﾙ 角"
                            End If
                        Case "AirIn3"
                            objZukei.intType = 41
                            objZukei.strKigou = "H"
                            arrStrData(4) = "AirIn3"
                            arrStrData(1) = "H"
                            If objZukei.lngKikiType = 5 Then
                                arrStrData(3) = "排気ｸﾞﾘﾙ ﾗｲﾝ形"
                            Else
                                arrStrData(3) = "排気ｸﾞﾘﾙ 長方形"
                            End If
                        Case "AirOut"
                            objZukei.intType = 36
                            objZukei.strKigou = "A"
                            arrStrData(4) = "AirOut"
                            arrStrData(1) = "A"
                            arrStrData(3) = "給気ｸﾞﾘﾙ 丸"
                        Case "AirOut2"
                            objZukei.intType = 38
                            objZukei.strKigou = "A"
                            arrStrData(4) = "AirOut2"
                            If objZukei.lngKikiType = 4 Then
                                arrStrData(1) = "A"
                                arrStrData(3) = "換気BOX"
                            Else
                                arrStrData(1) = "A"
                                arrStrData(3) = "給気ｸﾞﾘﾙ 角"
                            End If
                        Case "AirOut3"
                            objZukei.intType = 40
                            objZukei.strKigou = "A"
                            arrStrData(4) = "AirOut3"
                            arrStrData(1) = "A"
                            If objZukei.lngKikiType = 5 Then
                                arrStrData(3) = "給気ｸﾞﾘﾙ ﾗｲﾝ形"
                            Else
                                arrStrData(3) = "給気ｸﾞﾘﾙ 長方形"
                            End If
                        Case "VentBox"
                            objZukei.intType = 31
                            objZukei.strKigou = "G"
                            arrStrData(4) = "VentBox"
                            arrStrData(1) = "G"
                            arrStrData(3) = "換気BOX"
                        Case "HoodEx"
                            objZukei.intType = 30
                            objZukei.strKigou = "F"
                            arrStrData(4) = "HoodEx"
                            arrStrData(1) = "F"
                            arrStrData(3) = "排気ﾌｰﾄﾞ"
                        Case "HoodSp"
                            objZukei.intType = 29
                            objZukei.strKigou = "E"
                            arrStrData(4) = "HoodSp"
                            arrStrData(1) = "E"
                            arrStrData(3) = "給気ﾌｰﾄﾞ"
                    End Select
                    ' Field 11 is "ZEN" only when GetKikiFlg_N returns a value from 131000 through
                    ' 131099; any other value clears the field.
                    intKikiFlgN = GetKikiFlg_N(strHinban)
                    Select Case intKikiFlgN
                        Case 131000 To 131099
                            arrStrData(11) = "ZEN"
                        Case Else
                            arrStrData(11) = ""
                    End Select

                    objZukei.strStrings = ""
                    For k = 0 To intPointID - 1
                        objZukei.strStrings = objZukei.strStrings & arrStrData(k)
                        If k = intPointID - 1 Then
                        Else
                            objZukei.strStrings = objZukei.strStrings & ","
                        End If
                    Next
                End If

                '----------------
                ' 接続リスト
                '----------------
                If intFan > 0 Then
                    intRow = frmMain.flexBuzai.FindRow(intFan, 1, 2, False, True, False)
                    If intRow = -1 Then
                        '部材情報が見つからない
                    Else
                        '-------------------------------------------------------
                        ' 部材グリッドの操作
                        '-------------------------------------------------------
                        frmMain.flexBuzai.Item(intRow, 8) = intDuct
                        frmMain.flexBuzai.Item(intRow, 3) = strHinban
                        frmMain.flexBuzai.Item(intRow, 13) = strRoomName
                        frmMain.flexBuzai.Item(intRow, 14) = intAreaNo
                        frmMain.flexBuzai.Item(intRow, 12) = strShape
                        frmMain.flexBuzai.Item(intRow, 20) = intFloor
                        frmMain.flexBuzai.Item(intRow, 25) = intKanki
                    End If

                    '＠図面上の部材を取得
                    ZukeiSelectMode(intFan)
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect = True Then
                            intZType = objZukei.intType
                            Exit For
                        End If
                    Next

                    '部材情報から位置情報とフード位置を取得
                    intPointID = SplitStringByDelimiter(objZukei.strStrings, arrStrData, ",")
                    If intPointID <= 1 Then
                        'データに問題あり
                    Else
                        ' The linked drawing object is rewritten only when field 6 of its record
                        ' equals the linked ID. Otherwise it is left untouched.
                        If intFan <> CDbl(arrStrData(6)) Then
                        Else
                            objZukei.lngDsize = intDuct
                            objZukei.strHinban = strHinban
                            arrStrData(7) = strHinban
                            Select Case strData2
                                Case "AirIn"
                                    objZukei.intType = 37
                                    objZukei.strKigou = "H"
                                    arrStrData(4) = "AirIn"
                                    arrStrData(1) = "H"
                                    arrStrData(3) = "排気ｸﾞﾘﾙ 丸"
                                Case "AirIn2"
                                    objZukei.intType = 39
                                    objZukei.strKigou = "H"
                                    arrStrData(4) = "AirIn2"
                                    If objZukei.lngKikiType = 4 Then
                                        arrStrData(1) = "H"
                                        arrStrData(3) = "換気BOX"
                                    Else
                                        arrStrData(1) = "H"
                                        arrStrData(3) = "排気ｸﾞﾘﾙ 角"
                                    End If
                                Case "AirIn3"
                                    objZukei.intType = 41
                                    objZukei.strKigou = "H"
                                    arrStrData(4) = "AirIn3"
                                    arrStrData(1) = "H"
                                    If objZukei.lngKikiType = 5 Then
                                        arrStrData(3) = "排気ｸﾞﾘﾙ ﾗｲﾝ形"
                                    Else
                                        arrStrData(3) = "排気ｸﾞﾘﾙ 長方形"
                                    End If
                                Case "AirOut"
                                    objZukei.intType = 36
                                    objZukei.strKigou = "A"
                                    arrStrData(4) = "AirOut"
                                    arrStrData(1) = "A"
                                    arrStrData(3) = "給気ｸﾞﾘﾙ 丸"
                                Case "AirOut2"
                                    objZukei.intType = 38
                                    objZukei.strKigou = "A"
                                    arrStrData(4) = "AirOut2"
                                    If objZukei.lngKikiType = 4 Then
                                        arrStrData(1) = "A"
                                        arrStrData(3) = "換気BOX"
                                    Else
                                        arrStrData(1) = "A"
                                        arrStrData(3) = "給気ｸﾞﾘﾙ 角"
                                    End If
                                Case "AirOut3"
                                    objZukei.intType = 40
                                    objZukei.strKigou = "A"
                                    arrStrData(4) = "AirOut3"
                                    arrStrData(1) = "A"
                                    If objZukei.lngKikiType = 5 Then
                                        arrStrData(3) = "給気ｸﾞﾘﾙ ﾗｲﾝ形"
                                    Else
                                        arrStrData(3) = "給気ｸﾞﾘﾙ 長方形"
                                    End If
                                Case "VentBox"
                                    objZukei.intType = 31
                                    objZukei.strKigou = "G"
                                    arrStrData(4) = "VentBox"
                                    arrStrData(1) = "G"
                                    arrStrData(3) = "換気BOX"
                                Case "HoodEx"
                                    objZukei.intType = 30
                                    objZukei.strKigou = "F"
                                    arrStrData(4) = "HoodEx"
                                    arrStrData(1) = "F"
                                    arrStrData(3) = "排気ﾌｰﾄﾞ"
                                Case "HoodSp"
                                    objZukei.intType = 29
                                    objZukei.strKigou = "E"
                                    arrStrData(4) = "HoodSp"
                                    arrStrData(1) = "E"
                                    arrStrData(3) = "給気ﾌｰﾄﾞ"
                            End Select

                            objZukei.strStrings = ""
                            For k = 0 To intPointID - 1
                                objZukei.strStrings = objZukei.strStrings & arrStrData(k)
                                If k = intPointID - 1 Then
                                Else
                                    objZukei.strStrings = objZukei.strStrings & ","
                                End If
                            Next
                        End If
                    End If
                End If

                '----------------
                ' ファン機器グリッド
                '----------------
                strElecFlg = Trim(flexGril.Item(i, 4))
                ' The grid shows なし for no electrical flag, and it is turned into an empty string
                ' so the removal branch below runs.
                If strElecFlg = "なし" Then
                    strElecFlg = ""
                End If
                ' Rows in flexConn for the electrical flag are keyed by the part ID times 1000,
                ' for example 12 becomes 12000. A non-empty flag updates column 6 of the existing
                ' row. If there is no row, one is appended with 9999 in column 1. An empty flag
                ' removes the row.
                intFanCode = intBuzaiID * 1000
                intFanID = frmMain.flexConn.FindRow(intBuzaiID * 1000, 1, 0, False, True, False)
                If strElecFlg <> "" Then
                    If Not (intFanID = -1) Then
                        frmMain.flexConn.Item(intFanID, 6) = strElecFlg
                    Else
                        With frmMain.flexConn
                            .Rows.Count += 1
                            intFanID = frmMain.flexConn.Rows.Count - 1
                            .Item(intFanID, 0) = intBuzaiID * 1000
                            .Item(intFanID, 1) = 9999
                            .Item(intFanID, 6) = strElecFlg
                        End With
                    End If
                Else
                    If intFanID = -1 Then
                    Else
                        frmMain.flexConn.RemoveItem(intFanID)
                    End If
                End If
                '---------------
                'SW操作
                '----------------
                intRow = frmMain.flexBuzai.FindRow(intBuzaiID, 1, 2, False, True, False)
                If intRow = -1 Then
                Else
                    intSw = 0
                    ' A string in column 5 gives 9. Otherwise True gives 1 and False gives 2, and
                    ' any other value falls to 9. The result goes into flexBuzai column 19.
                    If flexGril.Item(i, 5).GetType() Is GetType(String) Then
                        intSw = 9
                    ElseIf flexGril.Item(i, 5) = True Then
                        intSw = 1
                    Else
                        If flexGril.Item(i, 5) = False Then
                            intSw = 2
                        Else
                            intSw = 9
                        End If
                    End If

                    frmMain.flexBuzai.Item(intRow, 19) = intSw
                End If

                intShapeType = 0
                intDriver = 0
                intDriver1 = 0
                intPowerV = 0
                'ファンコードの取得
                intShapeType = frmPropA.getShape(strHinban, intDriver, intDriver1, intPowerV)
                ' Types 1, 2 and 4 give 0 without power. With power they keep the captured
                ' position when either driver is 1, and give 1 otherwise. Type 3 does not look at
                ' power: a driver gives the captured position, no driver gives 1. Type 5 keeps the
                ' position only with both a driver and power; otherwise power gives 1 and no power
                ' gives 0. For other types intPowerSw keeps its value from the previous row.
                Select Case intShapeType
                    Case 1, 2, 4  'スリットグリル 排気 給気
                        If intPowerV = 1 Then
                            intPowerSw = intKigouPos
                            If intDriver = 1 Or intDriver1 = 1 Then

                            Else
                                intPowerSw = 1
                            End If
                        Else
                            intPowerSw = 0
                        End If
                    Case 3     '丸グリル
                        If intDriver = 1 Or intDriver1 = 1 Then
                            intPowerSw = intKigouPos
                        Else
                            intPowerSw = 1
                        End If
                    Case 5 '角グリル
                        If (intDriver = 1 Or intDriver1 = 1) And intPowerV = 1 Then
                            intPowerSw = intKigouPos
                        Else
                            If intPowerV = 1 Then
                                intPowerSw = 1
                            Else
                                intPowerSw = 0
                            End If
                        End If
                End Select
                ' Only an electrical value of 4 on a unit without power is reset to 0. Every other
                ' value is carried over, and that reset is what triggers the teardown block
                ' further down.
                If intPowerV = 0 Then
                    If intElec = 4 Then
                        intElecNew = 0
                    Else
                        intElecNew = intElec
                    End If
                Else
                    intElecNew = intElec
                End If

                ' A new symbol position moves the drawing object. Its first work point then
                ' becomes the new coordinate for this part's flexPoint row, and for every row
                ' whose columns 7 and 8 reference this part at index 1.
                If intKigouPos <> intPowerSw Then
                    ZukeiSelectMode(intBuzaiID)
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect <> True Then Continue For
                        Exit For
                    Next
                    objZukei.lngKigouPos = intPowerSw
                    ' leadMain is indexed from zero while intZumenID counts from one, so drawing 1
                    ' is repainted through element 0.
                    frmMain.leadMain(objZukei.intZumenID - 1).ForceRepaint()
                    'ポイント情報を更新します。
                    For k = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(k, 0) <> intBuzaiID Then Continue For
                        Debug.Print("X=" & frmMain.flexPoint.Item(k, 3))
                        Debug.Print("Y=" & frmMain.flexPoint.Item(k, 4))
                        frmMain.flexPoint.Item(k, 3) = objZukei.RAPointWork(0).X
                        frmMain.flexPoint.Item(k, 4) = objZukei.RAPointWork(0).Y
                        Exit For
                    Next
                    '部材情報を更新します。
                    Dim intX1 As Short = 0
                    Dim intY1 As Short = 0
                    Dim intInit As Short = 0
                    Dim intX2 As Short = 0
                    Dim intkikenno As Short = 0
                    Dim intDataCnt As Short
                    intInit = 1
                    ' Before each such row is overwritten, its old X/Y is saved along with column
                    ' 0. The loop does not stop at the first match, so the values kept come from
                    ' the last matching row.
                    For k = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(k, 7) <> intBuzaiID Then Continue For
                        If frmMain.flexPoint.Item(k, 8) <> intInit Then Continue For
                        Debug.Print("X=" & frmMain.flexPoint.Item(k, 3))
                        Debug.Print("Y=" & frmMain.flexPoint.Item(k, 4))
                        intX1 = frmMain.flexPoint.Item(k, 3)
                        intY1 = frmMain.flexPoint.Item(k, 4)
                        frmMain.flexPoint.Item(k, 3) = objZukei.RAPointWork(0).X
                        frmMain.flexPoint.Item(k, 4) = objZukei.RAPointWork(0).Y
                        intX2 = frmMain.flexPoint.Item(k, 0)
                        intkikenno = frmMain.flexPoint.Item(k, 1)
                    Next
                    Dim objz As Zukei = Nothing
                    Dim arrData(-1) As String
                    ' Looks for the object whose field 6 equals the saved column 0 value, and
                    ' whose start point (lngValue1/2) or end point (lngValue3/4) sits at the old
                    ' coordinate. Only that endpoint is moved, and only in the first matching
                    ' object.
                    For Each objz In mcolZukeis
                        intDataCnt = SplitStringByDelimiter(objz.strStrings, arrData, ",")
                        If intDataCnt <= 1 Then
                            Continue For
                        End If
                        If arrData(6) = intX2 Then
                            If intX1 = objz.lngValue1 And intY1 = objz.lngValue2 Then
                                objz.lngValue1 = objZukei.RAPointWork(0).X
                                objz.lngValue2 = objZukei.RAPointWork(0).Y
                                Exit For
                            ElseIf intX1 = objz.lngValue3 And intY1 = objz.lngValue4 Then
                                objz.lngValue3 = objZukei.RAPointWork(0).X
                                objz.lngValue4 = objZukei.RAPointWork(0).Y
                                Exit For
                            End If
                        Else
                            Continue For
                        End If
                    Next
                    objz = Nothing
                End If

                ' Runs only when the electrical value went from non-zero to 0. Column 16 and
                ' lngValue7 are cleared, and the flexConn row keyed by the part ID is removed,
                ' which gives the linked ID before the removal.
                If intElec <> intElecNew Then
                    intDriver = 0
                    If intElec <> 0 And intElecNew = 0 Then
                        intDriver1 = 0
                        intDriver1 = frmMain.flexBuzai.FindRow(intBuzaiID, 1, 2, False, True, False)
                        If intDriver1 = -1 Then
                        Else
                            frmMain.flexBuzai.Item(intDriver1, 16) = 0
                        End If
                        ZukeiSelectMode(intBuzaiID)
                        For Each objZukei In mcolZukeis
                            If objZukei.blnSelect <> True Then Continue For
                            Exit For
                        Next
                        objZukei.lngValue7 = 0
                        intDriver = -1
                        intFanID = frmMain.flexConn.FindRow(intBuzaiID, 1, 0, False, True, False)
                        If intFanID = -1 Then
                        Else
                            intFan = frmMain.flexConn.Item(intFanID, 1)
                            frmMain.flexConn.Rows.Remove(intFanID)
                        End If
                        ' When the linked ID is a different part, the first flexBuzai row, the
                        ' first flexPoint row and the first drawing object for that part are
                        ' removed. The drawing object is found by field 6 of its record.
                        If intBuzaiID = intFan Then
                            'スイッチを追加した場合はファンがないので、接続を確認します。
                        Else
                            intDriver1 = frmMain.flexBuzai.FindRow(intFan, 1, 2, False, True, False)
                            If intDriver1 = -1 Then
                            Else
                                frmMain.flexBuzai.Rows.Remove(intDriver1)
                            End If
                            intDriver1 = frmMain.flexPoint.FindRow(intFan, 1, 0, False, True, False)
                            If intDriver1 = -1 Then
                            Else
                                frmMain.flexPoint.Rows.Remove(intDriver1)
                            End If
                            objZukei = Nothing
                            For k = 1 To mcolZukeis.Count
                                objZukei = mcolZukeis.Item(k)
                                intPointID = SplitStringByDelimiter(objZukei.strStrings, arrStrData, ",")
                                ' AndAlso checks the field count first, so field 6 is read only
                                ' from records with more than 6 fields. Exit For ends the loop
                                ' right after Remove, so the shifted indexes are never used.
                                If intPointID > 6 AndAlso arrStrData(6) = intFan Then
                                    mcolZukeis.Remove(k)
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        Next
        '-------------------------------------------------------
        ' ダクトグリッドの操作
        '-------------------------------------------------------
        For i = 1 To flexDuct.Rows.Count - 1
            '選択された行か？
            If flexDuct.Item(i, 5) = 1 Then
                ' In flexDuct, column 5 is the tick flag, column 4 the part ID and column 2 the
                ' product code.
                intBuzaiID = flexDuct.Item(i, 4)
                intDuct = CIntSafty(flexDuct.Item(i, DuctIndex.Dsize))
                strHinban = flexDuct.Item(i, 2)
                strData = ""
                ' cboSyurui and lstSyurui are read as parallel lists: the index of the code in
                ' cboSyurui picks the text at the same index in lstSyurui. With no match, flexDuct
                ' column 8 is used instead.
                For j = 0 To lstSyurui.Items.Count - 1
                    If cboSyurui.Items.Item(j) = strHinban Then
                        strData = lstSyurui.Items(j)
                        Exit For
                    End If
                Next j
                If strData = "" Then
                    strData = flexDuct.Item(i, 8)
                End If

                intRow = frmMain.flexBuzai.FindRow(intBuzaiID, 1, 2, False, True, False)
                If intRow = -1 Then
                Else
                    frmMain.flexBuzai.Item(intRow, 8) = intDuct
                    frmMain.flexBuzai.Item(intRow, 3) = strData
                    frmMain.flexBuzai.Item(intRow, 15) = strData
                End If

                intRow = frmMain.flexPoint.FindRow(intBuzaiID, 1, 0, False, True, False)
                If intRow = -1 Then
                Else
                    intPoint = 0
                    ' Scanning starts at the first flexPoint row for this part. Up to two rows
                    ' with this ID get the new diameter, whether or not other rows lie between
                    ' them.
                    For intRow2 = intRow To frmMain.flexPoint.Rows.Count - 1
                        If intPoint = 2 Then
                            Exit For
                        End If
                        If frmMain.flexPoint.Item(intRow2, 0) = intBuzaiID Then
                            frmMain.flexPoint.Item(intRow2, 6) = intDuct
                            intPoint += 1
                        End If
                    Next intRow2
                End If
                ' Maps the diameter to the value stored in lngValue7. For example, 125 gives 15
                ' and 75 gives 23, and any size not listed, such as 180, gives 21.
                Select Case intDuct
                    Case 50
                        intDuctType = 13
                    Case 75
                        intDuctType = 23
                    Case 100
                        intDuctType = 14
                    Case 125
                        intDuctType = 15
                    Case 150
                        intDuctType = 16
                    Case 200
                        intDuctType = 17
                    Case 250
                        intDuctType = 18
                    Case 300
                        intDuctType = 19
                    Case 350
                        intDuctType = 20
                    Case Else
                        intDuctType = 21
                End Select


                '----------------------------
                ' 図面情報を取得し、更新
                '----------------------------
                '＠図面上の部材を取得
                ZukeiSelectMode(intBuzaiID)
                For Each objZukei In mcolZukeis
                    If objZukei.blnSelect = True Then
                        intZType = objZukei.intType
                        Exit For
                    End If
                Next

                '部材情報から位置情報とフード位置を取得
                intPointID = SplitStringByDelimiter(objZukei.strStrings, arrStrData, ",")
                If intPointID <= 1 Then
                    'データに問題あり
                Else
                    objZukei.lngValue7 = intDuctType

                    '----------------------------
                    ' 図面情報を取得し、更新
                    '----------------------------------------------
                    strDataBak = objZukei.strStrings
                    ' For a diameter of 100, field 2 becomes "100", field 3 "100φ" and field 4
                    ' "Duct100", and field 7 receives the text chosen above.
                    arrStrData(2) = intDuct
                    arrStrData(3) = intDuct & "φ"
                    arrStrData(4) = "Duct" & intDuct
                    arrStrData(7) = strData

                    objZukei.strStrings = ""
                    For j = 0 To intPointID - 1
                        objZukei.strStrings = objZukei.strStrings & arrStrData(j)
                        If j = intPointID - 1 Then
                        Else
                            objZukei.strStrings = objZukei.strStrings & ","
                        End If
                    Next
                    strNewData = objZukei.strStrings
                    objZukei = Nothing

                    '接続先を検査
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect = True Then
                        Else
                            intPointID = SplitStringByDelimiter(objZukei.strStrings, arrStrData, ",")
                            If intPointID > 1 Then
                                If CDbl(arrStrData(6)) = intBuzaiID Then
                                    objZukei.strStrings = strNewData
                                    objZukei.lngValue7 = intDuctType
                                End If
                            End If
                        End If
                        objZukei = Nothing
                    Next
                End If
            End If
        Next
        '変更前の部材木番を復元
        intBuzaiID = lstBuzaiID.Items.Item(mintNowIndex)

        '部材情報の更新
        intRow = frmMain.flexBuzai.FindRow(intBuzaiID, 1, 2, False, True, False)

        ' A changed room name is written to column 13, with the area number from lbl6.Tag. If the
        ' name is unchanged, only column 14 is refreshed from lbl6.Tag.
        If Not (strRoomNameBak = txtRoomName.Text) Then
            intAreaNo = CIntSafty(lbl6.Tag)
            If intRow = -1 Then
            Else
                frmMain.flexBuzai.Item(intRow, 13) = txtRoomName.Text
                If Not (frmMain.flexBuzai.Item(intRow, 14) = intAreaNo) Then
                    frmMain.flexBuzai.Item(intRow, 14) = intAreaNo
                End If
            End If
        Else
            If intRow = -1 Then
            Else
                frmMain.flexBuzai.Item(intRow, 14) = CIntSafty(lbl6.Tag)
            End If
        End If
        ' Columns 24 and 25 are written from mintAreaNo and mintApplyKbn without the -1 check used
        ' above, so these lines rely on the part having a flexBuzai row.
        frmMain.flexBuzai.Item(intRow, 24) = mintAreaNo
        frmMain.flexBuzai.Item(intRow, 25) = mintApplyKbn
        intFanID = 0
        intLocalFlg = 0
        ' The flexSystem row is found by the part ID in column 9. It is -1 when missing, and the
        ' later floor update checks that value before writing to the row.
        intFanID = frmMain.flexSystem.FindRow(intBuzaiID, 1, 9, False, True, False)
        If intFanID = -1 Then
        Else
            If cboKobetu.Enabled = True Then
                frmMain.flexSystem.Item(intFanID, 10) = MintKobetu
                If MintKobetu = 0 Then
                    ' The & operator binds more loosely than the subtraction, so an mintApplyKbn
                    ' of 52 gives "共用2".
                    frmMain.flexSystem.Item(intFanID, 2) = "共用" & mintApplyKbn - 50
                Else
                    frmMain.flexSystem.Item(intFanID, 2) = "個別"
                End If
            End If
            ' Column 10 and the label are written a second time unless the kind is 局所, 循環, 空調 or
            ' PAC. This second write happens even when cboKobetu is disabled.
            If cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Or cboKobetu.Text = "PAC" Then
            Else
                frmMain.flexSystem.Item(intFanID, 10) = MintKobetu
                If MintKobetu = 0 Then
                    frmMain.flexSystem.Item(intFanID, 2) = "共用" & mintApplyKbn - 50
                Else
                    frmMain.flexSystem.Item(intFanID, 2) = "個別"
                End If
            End If
            frmMain.flexSystem.Item(intFanID, 3) = txtRoomName.Text
            frmMain.flexSystem.Item(intFanID, 5) = mintAreaNo
            frmMain.flexSystem.Item(intFanID, 7) = mintApplyKbn

            If intFanID = frmMain.flexSystem.Rows.Count - 1 Then
            Else
                ' The last row is skipped because there is no row after it. If the next row is
                ' labelled *局所 and this row's Local_Sw is 1, the next row mirrors column 10, the
                ' room, the area and ApplyKbn. intLocalFlg then lets the floor change below reach
                ' it too.
                If CIntSafty(frmMain.flexSystem.Item(intFanID, HontaiIndex.Local_Sw)) = 1 And frmMain.flexSystem.Item(intFanID + 1, 2) = "*局所" Then
                    intLocalFlg = 1

                    frmMain.flexSystem.Item(intFanID + 1, 10) = frmMain.flexSystem.Item(intFanID, 10)
                    frmMain.flexSystem.Item(intFanID + 1, 3) = txtRoomName.Text
                    frmMain.flexSystem.Item(intFanID + 1, 5) = mintAreaNo
                    frmMain.flexSystem.Item(intFanID + 1, 7) = mintApplyKbn
                End If
            End If
        End If
        '階数の変更
        If cboFloor.Text <> cboFloor.Tag Then
            ' cboFloor.Tag holds the floor text as it was before editing, so the floor is written
            ' only after a change. The 1-based number is written only when an item is actually
            ' selected.
            frmMain.flexBuzai.Item(intRow, 12) = cboFloor.Text
            If cboFloor.SelectedIndex >= 0 Then
                frmMain.flexBuzai.Item(intRow, 20) = cboFloor.SelectedIndex + 1
                If Not (intFanID = -1) Then
                    frmMain.flexSystem.Item(intFanID, 6) = cboFloor.SelectedIndex + 1
                    If intLocalFlg = 1 Then
                        frmMain.flexSystem.Item(intFanID + 1, 6) = frmMain.flexSystem.Item(intFanID, 6)
                    End If
                End If
            End If
        End If
        '分類:SW有りの場合
        '---------------------------------------------------------------------
        '   分類=排気,給気(斜行あり),排気チャンバー:SWフェイスまたはその他(フードと排風機orフードとグリルはスイッチフェイスのみ)
        '   分類=排気,給気(斜行なし):スイッチなし,SWフェイスまたはその他
        '   分類=第1種:スイッチなし,SWフェイスまたはその他
        '---------------------------------------------------------------------

        '変更前の部材木番を復元
        intBuzaiID = lstBuzaiID.Items.Item(mintNowIndex)

        ' The row is looked up again for the restored part ID, so the switch settings below target
        ' the current item, whatever the duct pass left in intRow.
        intRow = frmMain.flexBuzai.FindRow(intBuzaiID, 1, 2, False, True, False)

        strHinban = ""
        ' Selecting スイッチなし sets column 21 to 1; any other choice, or a hidden combo, sets it to 0.
        ' Column 26 keeps the switch product code, or an empty string when the combo is hidden.
        If cboSW.Visible = True Then
            strHinban = cboSW.Items(cboSW.SelectedIndex)
            If strHinban = "スイッチなし" Then
                frmMain.flexBuzai.Item(intRow, 21) = 1
            Else
                frmMain.flexBuzai.Item(intRow, 21) = 0
            End If
            frmMain.flexBuzai.Item(intRow, 26) = strHinban
        Else
            strHinban = ""
            frmMain.flexBuzai.Item(intRow, 21) = 0
            frmMain.flexBuzai.Item(intRow, 26) = ""
        End If
        ' Column 23 is reset first. It becomes 1 only when the first MstHinS3L row for the switch
        ' code has cover_flg 32; with no matching row it stays 0.
        frmMain.flexBuzai.Item(intRow, 23) = 0
        gcmdMst.CommandText = "select * from MstHinS3L WHERE SWHinban=? Order by SWHinban"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("SWHinban", strHinban)
        gdbRDMst = gcmdMst.ExecuteReader()
        Do While gdbRDMst.Read()
            If CIntSafty(gdbRDMst("cover_flg").ToString) = 32 Then
                frmMain.flexBuzai.Item(intRow, 23) = 1
            End If
            Exit Do
        Loop
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        ' Clearing every blnSelect flag leaves no object selected when ChangeMode(0) runs.
        For i = 1 To mcolZukeis.Count
            objZukei = mcolZukeis.Item(i)
            If objZukei.blnSelect = True Then
                objZukei.blnSelect = False
            End If
            objZukei = Nothing
        Next
        ChangeMode(0)

    End Sub


End Class
