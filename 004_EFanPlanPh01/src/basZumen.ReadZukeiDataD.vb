' Loads the drawing elements of one drawing type from tblZukeiD into the caller's collection,
' turning each row into a Zukei whose intType code is picked from the row's ZukeiType text.
' Background rows take their own path: when blnBackgroundSkip is set, existing type-4 items are
' first purged from the module collection mcolZukeis, and each background row has its image path
' moved into the work folder for the current L_W.KanriNo. Every other row is filled field by
' field, given default colours, filtered by type and group number, passed through ReadZukeiDCon
' and added. Its comma-separated strStrings is then padded and rebuilt, while lookups on the
' shared gcmdMst command refresh equipment flags and swap old part numbers for new ones. The
' shared reader gdbRD stays open across the whole loop and is closed only at the end.
Option Strict Off
Option Explicit On

Partial Module basZumen
    ''' <summary>
    ''' intType selects rows by ZumenType. blnBackgroundSkip both purges old backgrounds from
    ''' mcolZukeis and keeps grouped elements out. colZukeis is only appended to here, never
    ''' cleared.
    ''' </summary>
    Public Sub ReadZukeiDataD(ByRef intZumenID As Short, ByRef intType As Short,
                              ByRef blnBackgroundSkip As Boolean, ByRef colZukeis As Collection)
        Dim objZukei As Zukei
        Dim strFilePath As String
        Dim strFileName As String
        Dim strWork As String
        Dim i As Short
        Dim intIdx As Short
        Dim k As Short
        Dim mVal As Short
        ' Each SplitStringByDelimiter call refills this array. Later steps read fields 1, 2, 7, 11
        ' and 12 by index.
        Dim strData() As String = New String() {}
        ' Holds the row's ZukeiID, which is handed to ReadZukeiDCon for non-background elements.
        Dim lngIdx As Short
        Dim intColorCodeNum As Short
        Dim intpnum As Short

        '*** 図面が背景図（標準部材）の場合 ***
        If blnBackgroundSkip Then  '30/03/02 置き換え済み（Skipバックグラウンドの場合）
            '図形コレクションから背景図の要素を削除
            intIdx = 1
            ' The count is taken once, and intIdx only moves forward past items that are kept.
            ' Example with types [4,1,4]: pass 1 removes item 1, leaving [1,4]; pass 2 keeps item
            ' 1, so intIdx becomes 2; pass 3 removes item 2, leaving [1].
            mVal = mcolZukeis.Count
            For i = 1 To mVal
                objZukei = mcolZukeis.Item(intIdx)
                If objZukei.intType = 4 Then
                    ' Removing an item shifts the later items down one place, so intIdx must stay
                    ' where it is to examine the item that moved into this slot.
                    mcolZukeis.Remove(intIdx)
                Else
                    intIdx = intIdx + 1
                End If
            Next i
        End If
        'SQLステートメント生成
        gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = " & intType
        'SQL実行
        gdbRD = gcmd.ExecuteReader
        ' Each row becomes either a background element (code 4) or one of the mapped symbol or
        ' shape codes below.
        Do While gdbRD.Read
            Dim strWork1 As String = gdbRD("ZukeiType").ToString()
            Select Case strWork1
                Case "zktBackground"
                    objZukei = New Zukei
                    ' Code 4 marks a background element, and it is exactly what the purge at the
                    ' top of this method removes.
                    objZukei.intType = 4
                    objZukei.strStrings = gdbRD("Strings").ToString()
                    ' Fields read with CInt or CShort need numeric text, because an empty column
                    ' converts to "" and raises a conversion error. Fields read with the *Safty
                    ' helpers go through those helpers instead.
                    objZukei.lngValue1 = CInt(gdbRD("Value1").ToString())
                    objZukei.lngValue2 = CInt(gdbRD("Value2").ToString())
                    objZukei.lngValue5 = CInt(gdbRD("Value5").ToString())
                    objZukei.lngValue6 = CInt(gdbRD("Value6").ToString())
                    strWork = gdbRD("Value9").ToString()
                    objZukei.sngValue9 = CSngSafty(strWork)
                    ' A zero Value9 is stored as 1, so later code never gets 0 in this field.
                    If objZukei.sngValue9 = 0 Then objZukei.sngValue9 = 1
                    strWork = gdbRD("GroopNo").ToString()
                    objZukei.lngGroopNo = CLngSafty(strWork)
                    strWork = gdbRD("KikiType").ToString()
                    objZukei.lngKikiType = CLngSafty(strWork)
                    strWork = gdbRD("Dsize").ToString()
                    objZukei.lngDsize = CLngSafty(strWork)
                    strWork = gdbRD("DsizePos").ToString()
                    objZukei.lngDsizePos = CLngSafty(strWork)
                    objZukei.strKigou = gdbRD("Kigou").ToString()
                    strWork = gdbRD("KigouPos").ToString()
                    objZukei.lngKigouPos = CLngSafty(strWork)
                    objZukei.strHinban = gdbRD("Hinban").ToString()
                    strWork = gdbRD("RoomID").ToString()
                    objZukei.lngRoomID = CLngSafty(strWork)
                    strWork = gdbRD("RoomIDSub").ToString()
                    objZukei.lngRoomIDSub = CLngSafty(strWork)
                    objZukei.intFaceCnt_R = CShort(gdbRD("FaceCnt_R").ToString())
                    objZukei.intFaceCnt_L = CShort(gdbRD("FaceCnt_L").ToString())
                    objZukei.intFaceCnt_U = CShort(gdbRD("FaceCnt_U").ToString())
                    objZukei.intFaceCnt_D = CShort(gdbRD("FaceCnt_D").ToString())
                    objZukei.intZumenID = CShort(gdbRD("ZumenID").ToString())
                    strWork = gdbRD("ZukeiID").ToString()
                    lngIdx = CIntSafty(strWork)
                    objZukei.strColorCodeName = gdbRD("ColorCodeName").ToString()
                    objZukei.KigouMove = CInt(gdbRD("KigouMove").ToString())
                    objZukei.KigouX = CInt(gdbRD("KigouX").ToString())
                    objZukei.KigouY = CInt(gdbRD("KigouY").ToString())
                    objZukei.Scale_S = CSng(gdbRD("Scale_S").ToString())
                    ' Scale_S gets the same rule: zero becomes 1.
                    If objZukei.Scale_S = 0 Then objZukei.Scale_S = 1

                    '図面の場所が規定のフォルダ以外になっている場合
                    If Trim(objZukei.strStrings) = "" Then GoTo ReadZukeiDataD_n1
                    strFileName = GetFileName(objZukei.strStrings)
                    strFilePath = GetFilePath(objZukei.strStrings)
                    ' The folder comparison ignores case and surrounding spaces. Example: with
                    ' work folder W and KanriNo N, "X\old\bg.bmp" becomes "W\N\bg.bmp", while a
                    ' path already under W\N is left as it is.
                    If (Trim(UCase(strFilePath)) <> Trim(UCase(gIni.strWorkFolder & "\" & L_W.KanriNo))) Then
                        If (Trim(strFileName) <> "") Then
                            objZukei.strStrings = gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & strFileName
                        End If
                    End If

                    ' Background elements share frmMain.leadSub as their leadLoad, as picture
                    ' elements do further down.
                    objZukei.leadLoad = frmMain.leadSub
                    '図形コレクションに追加
                    colZukeis.Add(objZukei)
' Both the added path and the skipped path land here. Continue Do sends background rows straight
' to the next record, so they never reach the strStrings padding and rewriting after End Select.
ReadZukeiDataD_n1:
                    objZukei = Nothing
                    Continue Do
                Case Else
                    ' A ZukeiType missing from the list below leaves intType at the value a new
                    ' Zukei starts with.
                    objZukei = New Zukei
                    intColorCodeNum = 0
                    Dim sngScale_S As Single = 1.0F
                    ' The codes are not in sequence with the list order. For example, zktBox maps
                    ' to 0, zktFillBoxGril to 47 and zktSymbolFloorConnV to 62.
                    Select Case gdbRD("ZukeiType").ToString()
                        Case "zktSymbolFan"    '三相モーター換気扇
                            objZukei.intType = 5
                        Case "zktSymbolFan2"   'ファンコイル型
                            objZukei.intType = 6
                        Case "zktSymbolFan3"   '熱交換形換気扇
                            objZukei.intType = 7
                        Case "zktSymbolFan4"   '、プロペラ３本、シルク印字
                            objZukei.intType = 8
                        Case "zktSymbolFan5"   '全熱交換器
                            objZukei.intType = 9
                        Case "zktSymbolFan6"   'KXファン、SLファン
                            objZukei.intType = 10
                        Case "zktSymbolFan7"   'スカイアイフロア換気扇
                            objZukei.intType = 11
                        Case "zktSymbolFan8"   'レザー印字、ファン４本
                            objZukei.intType = 12
                        Case "zktSymbolFan9"   'レザー印字、ファン６本
                            objZukei.intType = 13
                        Case "zktSymbolVent0"
                            objZukei.intType = 14
                        Case "zktSymbolVent1"  'W−ベント 40*2300TXYD1
                            objZukei.intType = 15
                        Case "zktSymbolVent2"  'W−ベント 40*1180TXYD2
                            objZukei.intType = 16
                        Case "zktLabel"        'ラベル枠
                            objZukei.intType = 17
                        Case "zktBox"          '長方形
                            objZukei.intType = 0
                        Case "zktFillBox"      '面要素
                            objZukei.intType = 19
                        Case "zktBoxNonArea"   '長方形面積なし
                            objZukei.intType = 24
                        Case "zktFillBoxRange" '面要素　進行状態選択有 方向
                            objZukei.intType = 20
                        Case "zktFillBoxGril"  '面要素　グリル
                            objZukei.intType = 47
                        Case "zktFillBoxNetu"  '面要素　熱交バツタ
                            objZukei.intType = 21
                        Case "zktFillBoxQhi"   '面要素　送排吸込吐出アイコン
                            objZukei.intType = 22
                        Case "zktLine"         '線分
                            objZukei.intType = 25
                        Case "zktPicture"      'ビットマップ
                            objZukei.intType = 18
                            ' Apart from backgrounds, pictures are the only elements that get
                            ' leadLoad set.
                            objZukei.leadLoad = frmMain.leadSub
                        Case "zktText"         'テキスト
                            objZukei.intType = 26
                        Case "zktSymbolMainUnit" '本体
                            objZukei.intType = 27
                        Case "zktSymbolMainUnit2" '本体
                            objZukei.intType = 28
                        Case "zktSymbolJUnit"  '自在
                            objZukei.intType = 42
                        Case "zktSymbolHoodSp"  'フード(排気用)   10 THEN
                            objZukei.intType = 29
                        Case "zktSymbolHoodEx"  'フード(排気用)   0 THEN
                            objZukei.intType = 30
                        Case "zktSymbolVentBox" 'フード(排気用)   10 THEN
                            objZukei.intType = 31
                        Case "zktSymbolYKan"   '外径環(入力可)
                            objZukei.intType = 32
                        Case "zktSymbolTYKan"   '外径環(入力可)
                            objZukei.intType = 54
                        Case "zktSymbolKKan"   '差込環(入力可)
                            objZukei.intType = 48
                        Case "zktSymbolFloorConnO"  '床面出荷口
                            objZukei.intType = 34
                        Case "zktSymbolFloorConnI"  '床面入荷口
                            objZukei.intType = 35
                        Case "zktSymbolAirOut"  '送出し口
                            objZukei.intType = 36
                        Case "zktSymbolAirIn"  '吸込口
                            objZukei.intType = 37
                        Case "zktSymbolAirOut2"  '送出し口
                            objZukei.intType = 38
                        Case "zktSymbolAirIn2"  '吸込口
                            objZukei.intType = 39
                        Case "zktSymbolAirOut3"  '送出し口
                            objZukei.intType = 40
                        Case "zktSymbolAirIn3"  '吸込口
                            objZukei.intType = 41
                        Case "zktSymbolChanber"  'サイレンサー
                            objZukei.intType = 33
                        Case "zktBezier"       'ベジエ曲線
                            objZukei.intType = 43
                        Case "zktRangeArea"    '進行状態選択有 連絡通路
                            objZukei.intType = 44
                        Case "zktRatio"        '進行状態選択有 比率
                            objZukei.intType = 45
                        Case "zktBezier3"       'ベジエ曲線
                            objZukei.intType = 46
                        Case "zktSymbolDuctConn" 'ダクト接続口
                            objZukei.intType = 49
                        Case "zktSymbolDamper" 'ダンパー
                            objZukei.intType = 50
                        Case "zktSymbolNano" 'ナノイー
                            objZukei.intType = 51
                        Case "zktSymbolAirOutVHS"  '送出し口VHS用
                            objZukei.intType = 55
                        Case "zktSymbolAirInVHS"  '吸込口VHS用
                            objZukei.intType = 56
                        Case "zktSymbolAirInKitch"  '吸込口VHS用(キッチン用)
                            objZukei.intType = 57
                        Case "zktSymbolSensor"  'センサー
                            objZukei.intType = 58

                        Case "zktSymbolSBox"  '箱体
                            objZukei.intType = 59

                        Case "zktSymbolOutdoorUnit"  '室外機
                            objZukei.intType = 60
                        Case "zktSymbolRoofUnit"  'ルーフ
                            objZukei.intType = 61
                        Case "zktSymbolPACUnit"  'PACユニット
                            objZukei.intType = 63
                        Case "zktSymbolFloorConnV"  '床面出荷口
                            objZukei.intType = 62

                    End Select

                    ' Strings holding only spaces is stored as an empty string.
                    If Trim(gdbRD("Strings").ToString()) = "" Then
                        objZukei.strStrings = ""
                    Else
                        objZukei.strStrings = gdbRD("Strings").ToString()
                    End If
                    ' Value1 through Value8 all need numeric text, for the same CInt reason as in
                    ' the background branch.
                    objZukei.lngValue1 = CInt(gdbRD("Value1").ToString())
                    objZukei.lngValue2 = CInt(gdbRD("Value2").ToString())
                    objZukei.lngValue3 = CInt(gdbRD("Value3").ToString())
                    objZukei.lngValue4 = CInt(gdbRD("Value4").ToString())
                    objZukei.lngValue5 = CInt(gdbRD("Value5").ToString())
                    objZukei.lngValue6 = CInt(gdbRD("Value6").ToString())
                    objZukei.lngValue7 = CInt(gdbRD("Value7").ToString())
                    objZukei.lngValue8 = CInt(gdbRD("Value8").ToString())
                    strWork = gdbRD("Value9").ToString()
                    objZukei.sngValue9 = CSngSafty(strWork)
                    ' Zero Value9 and zero Scale_S both default to 1 here as well.
                    If objZukei.sngValue9 = 0 Then objZukei.sngValue9 = 1
                    strWork = gdbRD("GroopNo").ToString()
                    objZukei.lngGroopNo = CLngSafty(strWork)
                    strWork = gdbRD("KikiType").ToString()
                    objZukei.lngKikiType = CLngSafty(strWork)
                    strWork = gdbRD("Dsize").ToString()
                    objZukei.lngDsize = CLngSafty(strWork)
                    strWork = gdbRD("DsizePos").ToString()
                    objZukei.lngDsizePos = CLngSafty(strWork)
                    objZukei.strKigou = gdbRD("Kigou").ToString()
                    strWork = gdbRD("KigouPos").ToString()
                    objZukei.lngKigouPos = CLngSafty(strWork)
                    objZukei.strHinban = gdbRD("Hinban").ToString()
                    strWork = gdbRD("RoomID").ToString()
                    objZukei.lngRoomID = CLngSafty(strWork)
                    strWork = gdbRD("RoomIDSub").ToString()
                    objZukei.lngRoomIDSub = CLngSafty(strWork)
                    objZukei.intFaceCnt_R = CShort(gdbRD("FaceCnt_R").ToString())
                    objZukei.intFaceCnt_L = CShort(gdbRD("FaceCnt_L").ToString())
                    objZukei.intFaceCnt_U = CShort(gdbRD("FaceCnt_U").ToString())
                    objZukei.intFaceCnt_D = CShort(gdbRD("FaceCnt_D").ToString())
                    objZukei.intZumenID = CShort(gdbRD("ZumenID").ToString())
                    strWork = gdbRD("ZukeiID").ToString()
                    lngIdx = CIntSafty(strWork)
                    objZukei.strColorCodeName = gdbRD("ColorCodeName").ToString()
                    '2019/01/29カラーコードなしの場合"Yellow"で初期化
                    Select Case objZukei.intType
                        Case 32 '"zktSymbolYKan"   '外径環(入力可)
                            If objZukei.strColorCodeName = "" Then objZukei.strColorCodeName = "Yellow"
                        Case 54 '"zktSymbolTYKan"   '外径環(TXY入力)
                            If objZukei.strColorCodeName = "" Then objZukei.strColorCodeName = "Yellow"
                        Case 33 '"zktSymbolChanber" サイレンサー
                            If objZukei.strColorCodeName = "" Then objZukei.strColorCodeName = "Cyan"
                        Case 34 '"床面出荷口"　
                            If objZukei.strColorCodeName = "" Then objZukei.strColorCodeName = "Purple"
                        Case 35 '"床面入荷口"
                            If objZukei.strColorCodeName = "" Then objZukei.strColorCodeName = "Purple"
                        Case 62 '"床面入荷口"(V)
                            If objZukei.strColorCodeName = "" Then objZukei.strColorCodeName = "Purple"
                    End Select

                    objZukei.KigouMove = CInt(gdbRD("KigouMove").ToString())
                    objZukei.KigouX = CInt(gdbRD("KigouX").ToString())
                    objZukei.KigouY = CInt(gdbRD("KigouY").ToString())
                    objZukei.Scale_S = CSng(gdbRD("Scale_S").ToString())
                    If objZukei.Scale_S = 0 Then objZukei.Scale_S = 1

                    ' Corridor (44) and ratio (45) elements are never added to colZukeis. They
                    ' still go through the strStrings steps after End Select.
                    If objZukei.intType = 44 Then '通路の場合
                        GoTo ReadZukeiDataD_n6
                    End If

                    If objZukei.intType = 45 Then '比率の場合
                        GoTo ReadZukeiDataD_n6
                    End If

                    ' Group 500 is excluded whether or not the skip flag is set.
                    If objZukei.lngGroopNo = 500 Then '禁止
                        GoTo ReadZukeiDataD_n6
                    End If

                    '這入禁止
                    If blnBackgroundSkip And objZukei.lngGroopNo > 0 Then
                        ' When the skip flag is set, any positive group number is left out, so
                        ' only elements with group 0 or below are loaded.
                        GoTo ReadZukeiDataD_n6
                    End If

                    ' ReadZukeiDCon runs only for elements that pass the filters above, and always
                    ' before Add, using the row's ZukeiID.
                    ReadZukeiDCon(lngIdx, objZukei)
                    intpnum = 0
                    If intpnum = 1 Then  ' 他社インポートの場合
                        GoTo ReadZukeiDataD_n6
                    End If
                    '図形コレクションに追加
                    colZukeis.Add(objZukei)
' Rows that were filtered out also arrive here, so the steps below run on every non-background
' row, added or not.
ReadZukeiDataD_n6:
            End Select

            ' k is the field count returned by the split and sets how many fields each rebuild
            ' below writes back.
            k = SplitStringByDelimiter(objZukei.strStrings, strData, ",")
            'strStrings格納された部材数が足りない場合は補充する
            If k <= 11 Then
                objZukei.strStrings = objZukei.strStrings & ",,"
                k = SplitStringByDelimiter(objZukei.strStrings, strData, ",")  '2014/08/26
            ElseIf k = 12 Then
                If objZukei.strKigou = "D" Or objZukei.strKigou = "V" Or objZukei.strKigou = "v" Then
                    objZukei.strStrings = objZukei.strStrings & ","
                    k = SplitStringByDelimiter(objZukei.strStrings, strData, ",")  '2019/02/06
                End If
            End If

            If k > 13 Then '110620 ダンパの部材数が１４に増えた
            End If

            ' This check comes first in the ElseIf chain. A type 43, 58 or 60 element whose kigou
            ' is D, V or v takes only this branch.
            If objZukei.strKigou = "D" Or objZukei.strKigou = "V" Or objZukei.strKigou = "v" Then

                '型式による機器フラグの更新チェック
                If strData(11) = "" Or strData(11) <> strData(2) Then
                    '旧品番の場合は新品番を表示する  20190201
                    If Trim(strData(2)) <> "" Then
                        strData(11) = strData(2)
                        ' lngKikiType is taken from field 2 as well, so field 2 must hold numeric
                        ' text here.
                        objZukei.lngKikiType = CInt(strData(2))
                    End If
                    ' Single quotes in the part number are doubled so that the SQL literal stays
                    ' intact. The lookup runs even when field 2 was blank.
                    gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(objZukei.strHinban, "'", "''") & "'"
                    gdbRDMst = gcmdMst.ExecuteReader
                    If gdbRDMst.HasRows Then
                        Do While gdbRDMst.Read
                            ' Only the first matching row is used. If nothing matches, field 12
                            ' keeps its earlier value.
                            strData(12) = gdbRDMst.Item("KikiFlg_N")
                            Exit Do
                        Loop
                    End If
                    ' The master reader must be closed before gcmdMst runs again, either in the
                    ' K/U lookup below or on the next row.
                    gdbRDMst.Close()
                End If
                ' If field 12 is still empty after the table lookup, the flag comes from
                ' GetKikiFlg_N instead.
                If strData(12) = "" Then '2014/06/27
                    strData(12) = GetKikiFlg_N(objZukei.strHinban)
                End If
                'JM3用 2020/03/23
                If objZukei.strHinban = "FY-200JCB1" AndAlso strData(12) = "181201" Then
                    strData(12) = GetKikiFlg_N(objZukei.strHinban)
                End If
                ' strStrings is rebuilt from strData so that the changes to fields 11 and 12 are
                ' kept.
                objZukei.strStrings = ""

                ' The fields are joined with commas, and no comma follows the last one. For
                ' example, {"a","b",""} with k=3 becomes "a,b,".
                For i = 0 To k - 1
                    objZukei.strStrings = objZukei.strStrings & strData(i)
                    If i = k - 1 Then GoTo ReadZukeiDataD_n20
                    objZukei.strStrings = objZukei.strStrings & ","
ReadZukeiDataD_n20:
                Next i
            ElseIf objZukei.intType = 43 Then '110620 ベジエ曲線の場合
                ' For Bezier curves, the direction code in field 7 is renamed. Y1 becomes W0, and
                ' Y0, Y2 and Y3 become X2, X3 and X4. Any other code is written back unchanged.
                strWork = strData(7)
                Select Case strWork
                    Case "Y1" 'Y1は旧タイプなのでW0を追加する 20140107
                        strData(7) = "W0"
                    Case "Y0" '左
                        strData(7) = "X2"
                    Case "Y2" '上
                        strData(7) = "X3"
                    Case "Y3" '右
                        strData(7) = "X4"
                    Case Else

                End Select

                objZukei.strStrings = ""

                For i = 0 To k - 1
                    objZukei.strStrings = objZukei.strStrings & strData(i)
                    If i = k - 1 Then GoTo ReadZukeiDataD_n30
                    objZukei.strStrings = objZukei.strStrings & ","
ReadZukeiDataD_n30:
                Next i
            ElseIf objZukei.intType = 58 Then 'センサーの場合　２０１５／０１／２２
                ' For sensors, the half-width sensor label in field 1 is replaced by "W". strKigou
                ' is checked on its own, so the two can be converted independently.
                If strData(1) = "ｾﾝｻｰ" Then
                    strData(1) = "W"
                    objZukei.strStrings = ""
                    For i = 0 To k - 1
                        objZukei.strStrings = objZukei.strStrings & strData(i)
                        If i = k - 1 Then GoTo ReadZukeiDataD_n31
                        objZukei.strStrings = objZukei.strStrings & ","
ReadZukeiDataD_n31:
                    Next i
                End If
                If (objZukei.strKigou = "ｾﾝｻｰ") Then
                    objZukei.strKigou = "W"
                End If
            ElseIf objZukei.intType = 60 Then '室外機の場合
                ' For outdoor units, field 1 and strKigou are both forced to lowercase "w".
                ' strStrings is rebuilt only when field 1 actually differed.
                If strData(1) <> "w" Then
                    strData(1) = "w"
                    objZukei.strStrings = ""
                    For i = 0 To k - 1
                        objZukei.strStrings = objZukei.strStrings & strData(i)
                        If i = k - 1 Then GoTo ReadZukeiDataD_n32
                        objZukei.strStrings = objZukei.strStrings & ","
ReadZukeiDataD_n32:
                    Next i
                End If
                If (objZukei.strKigou <> "w") Then
                    objZukei.strKigou = "w"
                End If
            End If

            ' This part-number replacement runs after the branches above and separately from them,
            ' for any element whose kigou is K or U.
            If objZukei.strKigou = "K" Or objZukei.strKigou = "U" Then
                Dim NewHin As String
                NewHin = ""
                NewHin = ""
                gcmdMst.CommandText = "select * from MstHinS14 WHERE Old_Hinban='" & Replace(objZukei.strHinban, "'", "''") & "' ORDER BY Old_Hinban"
                gdbRDMst = gcmdMst.ExecuteReader
                If gdbRDMst.HasRows Then
                    Do While gdbRDMst.Read
                        ' Only the first match is used, with surrounding spaces trimmed.
                        NewHin = Trim(gdbRDMst.Item("New_Hinban"))
                        Exit Do
                    Loop
                End If
                gdbRDMst.Close()

                ' When there is no match or the new number is blank, the part number and
                ' strStrings are left unchanged.
                If NewHin <> "" Then
                    objZukei.strHinban = NewHin '新品番格納
                    ' For these elements, field 7 carries the part number, so it is updated
                    ' together with strHinban before the rebuild.
                    strData(7) = NewHin '新品番格納
                    objZukei.strStrings = ""

                    For i = 0 To k - 1
                        objZukei.strStrings = objZukei.strStrings & strData(i)
                        If i = k - 1 Then GoTo ReadZukeiDataD_n40
                        objZukei.strStrings = objZukei.strStrings & ","
ReadZukeiDataD_n40:
                    Next i
                End If
            End If

            ' The reference is cleared before the next row builds a fresh element.
            objZukei = Nothing  '30/03/02
        Loop
        ' The main reader is closed only after every row has been processed, because gdbRD stays
        ' open for the whole loop.
        gdbRD.Close()
    End Sub


End Module
