' Loads the figures of one drawing from tblZukeiD (type 0) or tblZukei (other types) into a
' Collection of Zukei objects, after optionally pruning the module collection mcolZukeis. The
' figures are then post-processed in a fixed order: defaults, size corrections from master tables,
' legend flags, Kigou resolution for type 0, hood Kigou suffixes, a generated background figure
' when none exists, and a reload of zktBezier3 figures. Every database step reuses a shared
' command and reader (gcmd/gdbRD, gcmdMst/gdbRDMst, gcmdMstHinAuto), so each reader is closed
' before the next ExecuteReader on the same command. Background sizing writes to the shared
' ZumenArea and holds L_W.Ratio at 1 around the size conversions, restoring it afterwards.
' EscapeSqlText doubles single quotes in text spliced into the query strings.
Option Strict Off
Option Explicit On

Partial Module basZumen
    ''' <summary>
    ''' All four parameters are ByRef, but only colZukeis is changed here. intZumenID is spliced
    ''' into the queries and is also used as the row index intZumenID - 1 into frmMain.flexZumen, so
    ''' it must be at least 1 and within that grid. intType picks the source table and the layout
    ''' set. blnBackgroundSkip turns on the pruning of mcolZukeis and the group filters. colZukeis
    ''' receives every figure that passes them.
    ''' </summary>
    Public Sub ReadZukeiData(ByRef intZumenID As Short, ByRef intType As Short, ByRef blnBackgroundSkip As Boolean, ByRef colZukeis As Collection)
        Dim ObjZukei As Zukei
        Dim strPicFolder As String
        Dim strPicFile As String
        ' ii and i index mcolZukeis in the backward removal loops; ii is later reused as an
        ' orientation mismatch flag for a zktBackground row.
        Dim ii As Short
        Dim i As Short
        Dim j As Integer 'パース
        ' k records whether a lookup found a row: 0 for none, 1 for found, and 2 for a stop that
        ' skips the last prefix lookup.
        Dim k As Short
        ' n flags an orientation mismatch only when a zktRatio row carries no stored bitmap width.
        Dim n As Short
        ' Becomes True once mcolZukeis is found to hold a figure of intType 4; while it stays
        ' False, a background figure is built near the end.
        Dim PicFileCheck As Boolean
        ' Width and height of the bitmap loaded into frmMain.leadSub, as reported by BitmapWidth
        ' and BitmapHeight.
        Dim pSetMX As Double
        Dim pSetMY As Double
        ' Target area size taken from LayIni, or 210 by 148 for plans numbered 50 and up; the
        ' bitmap is fitted into 90% of it.
        Dim PicHeihgtM As Integer
        Dim PicWideM As Integer
        ' Centre point of the target area; its value is read only when a background figure is
        ' generated.
        Dim pSetX As Integer
        Dim pSetY As Integer
        ' Scale from bitmap size to fitted size; the smaller of the width and height ratios is
        ' used, so the whole bitmap fits in both directions.
        Dim pSetRatio As Double

        ' Count of mcolZukeis taken before the first removal loop starts.
        Dim intBase_W As Short
        Dim L As Short 'パース

        '////////////////////////////////////////////////////////////////////////////////////
        '背景図面の場合
        If blnBackgroundSkip = True Then
            '背景図面原図("な‚ "スト用)を残して削除する
            i = 1
            intBase_W = mcolZukeis.Count
            For ii = intBase_W To 1 Step -1
                ' Runs from the end so a removal never shifts an index not yet visited. The exit
                ' test is against the live count, so no index past the end is read.
                If ii > mcolZukeis.Count Then Exit For
                i = ii
                ObjZukei = mcolZukeis(i)
                ' Removes every figure of intType 4, which is the value the read loop below gives
                ' to zktBackground rows.
                If ObjZukei.intType = 4 Then
                    mcolZukeis.Remove(i) 'コレクションを削除する
                End If
            Next ii

            '全部削除
            L = mcolZukeis.Count
            ' Second pass over what remains: every figure with lngGroopNo 0 is removed, again from
            ' the end so that removals do not shift unvisited indices. Example: [type 4 group 0,
            ' type 17 group 0, type 26 group 500] becomes [type 17 group 0, type 26 group 500]
            ' after the first pass and [type 26 group 500] after this one.
            For ii = L To 1 Step -1
                ObjZukei = mcolZukeis(ii)
                If ObjZukei.lngGroopNo = 0 Then
                    mcolZukeis.Remove(ii) 'コレクションを削除する
                End If
            Next ii
        End If


        '''''''''''''''''''''''''''''

        If intType = 0 Then
            ' Type 0 reads from tblZukeiD and leaves gintZumenType unchanged, so the later
            ' tblZukeiKigou queries for a type 0 load use whatever gintZumenType already holds.
            gcmd.CommandText = "select * from tblZukeiD where " & "ZumenID=" & intZumenID & " and " & "ZumenType=" & intType
        Else
            gcmd.CommandText = "select * from tblZukei where " & "ZumenID=" & intZumenID & " and " & "ZumenType=" & intType
            ' Only non-zero types update gintZumenType, which the legend and Kigou queries below
            ' filter on.
            gintZumenType = intType
        End If

        ' This reader stays open for the whole loop; nothing inside the loop runs another command
        ' on gcmd, so the row fields can be read throughout.
        gdbRD = gcmd.ExecuteReader()

        ' The query fixes no row order, yet the zktRatio handling below reads
        ' ZumenArea.NowSizeW/H, which a zktBackground row may set earlier in this same loop or an
        ' earlier call may have left behind.
        Do While gdbRD.Read()
            Select Case gdbRD("ZukeiType").ToString()
                Case "zktKigouRatio"
                    ' A zktKigouRatio row only sets the global gsngKigouRatio and creates no
                    ' figure; a zero result becomes 1, so the global never holds 0.
                    gsngKigouRatio = CSngSafty(gdbRD("Value9").ToString)
                    If gsngKigouRatio = 0 Then gsngKigouRatio = 1
                Case "zktBackground"
                    ' A background row becomes a figure with intType 4. It is added only when its
                    ' Strings path is not blank, but its size updates ZumenArea either way.
                    ObjZukei = New Zukei
                    ObjZukei.intType = 4
                    With ObjZukei
                        .strStrings = gdbRD("Strings").ToString()
                        ' Fields read through CType need numeric text in their columns, because a
                        ' String-to-Integer or String-to-Single CType raises on blank or
                        ' non-numeric text; the CSngSafty, CLngSafty and ToString reads do not go
                        ' through CType.
                        .lngValue1 = CType(gdbRD("Value1").ToString(), Integer)
                        .lngValue2 = CType(gdbRD("Value2").ToString(), Integer)
                        .lngValue5 = CType(gdbRD("Value5").ToString(), Integer)
                        .lngValue6 = CType(gdbRD("Value6").ToString(), Integer)
                        .sngValue9 = CSngSafty(gdbRD("Value9").ToString) '2011/11 add
                        ' A stored Value9 or Scale_S of 0 is replaced by 1, here and in every
                        ' other figure read below.
                        If .sngValue9 = 0 Then .sngValue9 = 1
                        .lngGroopNo = CLngSafty(gdbRD("GroopNo").ToString)
                        .lngKikiType = CLngSafty(gdbRD("KikiType").ToString)
                        '-----2011/06/28 追加----
                        .lngDsize = CLngSafty(gdbRD("Dsize").ToString)
                        .lngDsizePos = CLngSafty(gdbRD("DsizePos").ToString)
                        .strKigou = gdbRD("Kigou").ToString
                        .lngKigouPos = CLngSafty(gdbRD("KigouPos").ToString)
                        .strHinban = gdbRD("Hinban").ToString
                        .lngRoomID = CLngSafty(gdbRD("RoomID").ToString)
                        .lngRoomIDSub = CLngSafty(gdbRD("RoomIDSub").ToString)
                        .strColorCodeName = gdbRD("ColorCodeName").ToString
                        .KigouMove = CType(gdbRD("KigouMove").ToString(), Integer)
                        .KigouX = CType(gdbRD("KigouX").ToString(), Integer)
                        .KigouY = CType(gdbRD("KigouY").ToString(), Integer)
                        .Scale_S = CType(gdbRD("Scale_S").ToString(), Single)
                        If .Scale_S = 0 Then .Scale_S = 1
                        '-----------------------------
                    End With

                    ' An empty or all-space path keeps the figure out of colZukeis; the sizing
                    ' below still runs on it.
                    If Trim(ObjZukei.strStrings) = "" Then
                    Else
                        ' The path is split into file name and folder. When the folder, compared
                        ' trimmed and case-insensitively, is not strWorkFolder\KanriNo, the file
                        ' is re-pointed there under the same name, so bg.bmp stored in any other
                        ' folder becomes strWorkFolder\KanriNo\bg.bmp. A path whose file-name part
                        ' is blank keeps its old value.
                        strPicFile = GetFileName(ObjZukei.strStrings) '単独のファイル名
                        strPicFolder = GetFilePath(ObjZukei.strStrings) 'フォルダー　フルパスのみ取得

                        If (Trim(UCase(strPicFolder)) <> Trim(UCase(gIni.strWorkFolder & "\" & L_W.KanriNo))) Then
                            If Trim(strPicFile) <> "" Then
                                ObjZukei.strStrings = gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & strPicFile
                            End If
                        End If
                        ' Background and picture figures all point at the same frmMain.leadSub
                        ' control.
                        ObjZukei.leadLoad = frmMain.leadSub

                        colZukeis.Add(ObjZukei)

                    End If

                    '2013/05 add
                    ZumenArea.NowSizeW = ObjZukei.lngValue5
                    ZumenArea.NowSizeH = ObjZukei.lngValue6


                    'マスターByBitmap不適合の場合用
                    'RateZumenAreaを再設定する
                    '   ''図面図形範囲（ZumenArea.NowSizeW,H）を再設定する
                    '   ''基準：原寸の塗りつぶし図形の範囲
                    '画面に表示、2011/12/05 再設定
                    If intType <> 0 Then
                        ' For non-zero types, the drawing's image is loaded from the work folder
                        ' so that its shape can be compared with the stored area. The file name
                        ' comes from column 1, row intZumenID - 1, of frmMain.flexZumen.
                        frmMain.leadSub.Load("" & gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & frmMain.flexZumen(1, intZumenID - 1).Value, 24, 1, 1)

                        pSetMX = frmMain.leadSub.BitmapWidth '--- OK
                        pSetMY = frmMain.leadSub.BitmapHeight

                        ' ii is reused as a flag set to 1 when the bitmap and the stored area have
                        ' different orientations. A 2000 by 1000 bitmap with a 300 by 400 stored
                        ' area gives 1. A square bitmap takes the Else branch, so it mismatches
                        ' only a landscape area.
                        ii = 0
                        If pSetMX > pSetMY Then
                            If ZumenArea.NowSizeW < ZumenArea.NowSizeH Then
                                ii = 1
                            End If
                        Else
                            If ZumenArea.NowSizeW > ZumenArea.NowSizeH Then
                                ii = 1
                            End If
                        End If

                        ' When the orientations agree, the stored size is kept; only a mismatch
                        ' recomputes it from the bitmap.
                        If ii = 1 Then
                            ' Plans below 50 take the layout from LayIni: set 0 for type 1 and set
                            ' 1 otherwise. Higher plans use fixed values that are the same for
                            ' both types.
                            If L_W.PlanNo < 50 Then
                                If intType = 1 Then
                                    PicHeihgtM = LayIni.Heihgt0
                                    PicWideM = LayIni.Wide0
                                    pSetY = LayIni.CenterTop0
                                    pSetX = LayIni.CenterLeft0
                                Else
                                    PicHeihgtM = LayIni.Heihgt1
                                    PicWideM = LayIni.Wide1
                                    pSetY = LayIni.CenterTop1
                                    pSetX = LayIni.CenterLeft1
                                End If
                            Else
                                If intType = 1 Then
                                    PicHeihgtM = 148
                                    PicWideM = 210
                                    pSetY = 180
                                    pSetX = 200
                                Else
                                    PicHeihgtM = 148
                                    PicWideM = 210
                                    pSetY = 180
                                    pSetX = 200
                                End If
                            End If

                            '1.2--------------------
                            '1.1--------------------
                            If (PicWideM * 0.9 / pSetMX) < (PicHeihgtM * 0.9 / pSetMY) Then
                                pSetRatio = m2b(PicWideM * 0.9) / pSetMX
                            Else
                                pSetRatio = m2b(PicHeihgtM * 0.9) / pSetMY
                            End If
                            '-----------------------------
                            Dim pSetRatio_Bak As Double
                            ' L_W.Ratio is saved, held at 1 while the new size is converted
                            ' through m2tW and m2tH, and restored right after, so code after this
                            ' block sees its old value.
                            pSetRatio_Bak = L_W.Ratio

                            L_W.Ratio = 1 'マスター縮小率を用いる

                            ' The loaded bitmap's size is recorded in ZumenArea for the later size
                            ' checks.
                            ZumenArea.BmpW = frmMain.leadSub.BitmapWidth '--- OK
                            ZumenArea.BmpH = frmMain.leadSub.BitmapHeight

                            j = 0 ''パース
                            If ZumenArea.BmpW > ZumenArea.BmpH Then
                                If ZumenArea.NowSizeW < ZumenArea.NowSizeH Then
                                    j = 1 ''パース
                                End If
                            End If
                            If ZumenArea.BmpW < ZumenArea.BmpH Then
                                If ZumenArea.NowSizeW > ZumenArea.NowSizeH Then
                                    j = 1 ''パース
                                End If
                            End If

                            ' The new area is the bitmap size times pSetRatio, converted through
                            ' m2tW and m2tH. It replaces both ZumenArea.NowSizeW/H and the
                            ' figure's Value5/Value6.
                            ZumenArea.NowSizeW = m2tW(pSetMX * pSetRatio)
                            ZumenArea.NowSizeH = m2tH(pSetMY * pSetRatio)

                            ObjZukei.lngValue5 = ZumenArea.NowSizeW
                            ObjZukei.lngValue6 = ZumenArea.NowSizeH

                            L_W.Ratio = pSetRatio_Bak
                        End If
                    End If

                    ' Each row builds its own figure; the variable is cleared so the next row
                    ' never reuses this one.
                    ObjZukei = Nothing
                ' Every other ZukeiType becomes a figure whose intType comes from the table below.
                ' A type string that is not listed leaves intType at whatever a new Zukei starts
                ' with.
                Case Else

                    ObjZukei = New Zukei
                    Select Case gdbRD("ZukeiType").ToString()
                        Case "zktSymbolFan" : ObjZukei.intType = 5
                        Case "zktSymbolFan2" : ObjZukei.intType = 6
                        Case "zktSymbolFan3" : ObjZukei.intType = 7
                        Case "zktSymbolFan4" : ObjZukei.intType = 8
                        Case "zktSymbolFan5" : ObjZukei.intType = 9
                        Case "zktSymbolFan6" : ObjZukei.intType = 10
                        Case "zktSymbolFan7" : ObjZukei.intType = 11
                        Case "zktSymbolFan8" : ObjZukei.intType = 12
                        Case "zktSymbolFan9" : ObjZukei.intType = 13
                        Case "zktSymbolVent0" : ObjZukei.intType = 14
                        Case "zktSymbolVent1" : ObjZukei.intType = 15
                        Case "zktSymbolVent2" : ObjZukei.intType = 16
                        Case "zktLabel" : ObjZukei.intType = 17
                        Case "zktBox" : ObjZukei.intType = 0
                        Case "zktFillBox" : ObjZukei.intType = 19
                        Case "zktBoxNonArea" : ObjZukei.intType = 24
                        Case "zktFillBoxRange" : ObjZukei.intType = 20
                        Case "zktFillBoxGril" : ObjZukei.intType = 47  'シロッコ
                        Case "zktFillBoxNetu" : ObjZukei.intType = 21
                        Case "zktFillBoxQhi" : ObjZukei.intType = 22
                        Case "zktFillBox30" : ObjZukei.intType = 23
                        Case "zktSymbolNano" : ObjZukei.intType = 51
                        Case "zktLine" : ObjZukei.intType = 25
                        ' Picture figures also point at frmMain.leadSub.
                        Case "zktPicture"
                            ObjZukei.intType = 18
                            ObjZukei.leadLoad = frmMain.leadSub
                        Case "zktText" : ObjZukei.intType = 26
                        Case "zktSymbolMainUnit" : ObjZukei.intType = 27
                        Case "zktSymbolMainUnit2" : ObjZukei.intType = 28
                        Case "zktSymbolJUnit" : ObjZukei.intType = 42 'Jファン
                        Case "zktSymbolHoodSp" : ObjZukei.intType = 29
                        Case "zktSymbolHoodEx" : ObjZukei.intType = 30
                        Case "zktSymbolVentBox" : ObjZukei.intType = 31
                        Case "zktSymbolYKan" : ObjZukei.intType = 32
                        Case "zktSymbolTYKan" : ObjZukei.intType = 54 'Ｔ分岐
                        Case "zktSymbolKKan" : ObjZukei.intType = 48 'Ｋ管
                        Case "zktSymbolFloorConnO" : ObjZukei.intType = 34
                        Case "zktSymbolFloorConnI" : ObjZukei.intType = 35
                        Case "zktSymbolAirOut" : ObjZukei.intType = 36
                        Case "zktSymbolAirIn" : ObjZukei.intType = 37
                        Case "zktSymbolAirOut2" : ObjZukei.intType = 38
                        Case "zktSymbolAirIn2" : ObjZukei.intType = 39
                        Case "zktSymbolAirOut3" : ObjZukei.intType = 40
                        Case "zktSymbolAirIn3" : ObjZukei.intType = 41
                        Case "zktSymbolChanber" : ObjZukei.intType = 33
                        Case "zktBezier" : ObjZukei.intType = 43
                        Case "zktRangeArea" : ObjZukei.intType = 44
                        Case "zktRatio" : ObjZukei.intType = 45
                        Case "zktBezier3" : ObjZukei.intType = 46
                        Case "zktSymbolDuctConn" : ObjZukei.intType = 49
                        Case "zktSymbolDamper" : ObjZukei.intType = 50
                        Case "zktAreaBox" : ObjZukei.intType = 53
                        Case "zktSymbolAirOutVHS" : ObjZukei.intType = 55
                        Case "zktSymbolAirInVHS" : ObjZukei.intType = 56
                        Case "zktSymbolAirInKitch" : ObjZukei.intType = 57
                        Case "zktSymbolSensor" : ObjZukei.intType = 58
                        Case "zktSymbolSBox" : ObjZukei.intType = 59
                        Case "zktSymbolOutdoorUnit" : ObjZukei.intType = 60
                        Case "zktSymbolRoofUnit" : ObjZukei.intType = 61
                        Case "zktSymbolPACUnit" : ObjZukei.intType = 63
                        Case "zktSymbolFloorConnV" : ObjZukei.intType = 62
                    End Select

                    ' A Strings value made only of spaces is stored as an empty string; any other
                    ' value is kept untrimmed.
                    If Trim(gdbRD("Strings").ToString()) = "" Then
                        ObjZukei.strStrings = ""
                    Else
                        ObjZukei.strStrings = gdbRD("Strings").ToString()
                    End If
                    ' Value1 to Value8 and the KigouMove, KigouX and KigouY fields are read with
                    ' CType, so those columns must hold numeric text.
                    ObjZukei.lngValue1 = CType(gdbRD("Value1").ToString(), Integer)
                    ObjZukei.lngValue2 = CType(gdbRD("Value2").ToString(), Integer)
                    ObjZukei.lngValue3 = CType(gdbRD("Value3").ToString(), Integer)
                    ObjZukei.lngValue4 = CType(gdbRD("Value4").ToString(), Integer)
                    ObjZukei.lngValue5 = CType(gdbRD("Value5").ToString(), Integer)
                    ObjZukei.lngValue6 = CType(gdbRD("Value6").ToString(), Integer)
                    ObjZukei.lngValue7 = CType(gdbRD("Value7").ToString(), Integer)
                    ObjZukei.lngValue8 = CType(gdbRD("Value8").ToString(), Integer)
                    ObjZukei.sngValue9 = CSngSafty(gdbRD("Value9").ToString)
                    If ObjZukei.sngValue9 = 0 Then ObjZukei.sngValue9 = 1
                    ObjZukei.lngGroopNo = CLngSafty(gdbRD("GroopNo").ToString)
                    ObjZukei.lngKikiType = CLngSafty(gdbRD("KikiType").ToString)
                    '-----2011/06/28 追加----
                    ObjZukei.lngDsize = CLngSafty(gdbRD("Dsize").ToString)
                    ObjZukei.lngDsizePos = CLngSafty(gdbRD("DsizePos").ToString)
                    ObjZukei.strKigou = gdbRD("Kigou").ToString
                    ObjZukei.lngKigouPos = CLngSafty(gdbRD("KigouPos").ToString)
                    ObjZukei.strHinban = gdbRD("Hinban").ToString
                    ObjZukei.lngRoomID = CLngSafty(gdbRD("RoomID").ToString)
                    ObjZukei.lngRoomIDSub = CLngSafty(gdbRD("RoomIDSub").ToString)
                    ObjZukei.strColorCodeName = gdbRD("ColorCodeName").ToString
                    ObjZukei.KigouMove = CType(gdbRD("KigouMove").ToString(), Integer)
                    ObjZukei.KigouX = CType(gdbRD("KigouX").ToString(), Integer)
                    ObjZukei.KigouY = CType(gdbRD("KigouY").ToString(), Integer)
                    ObjZukei.Scale_S = CType(gdbRD("Scale_S").ToString(), Single)
                    If ObjZukei.Scale_S = 0 Then ObjZukei.Scale_S = 1
                    '-----------------------------

                    If ObjZukei.intType = 44 Then 'zktRangeArea
                    ElseIf ObjZukei.intType = 45 Then 'zktRatio
                        ' Rows of zktRangeArea (44) and zktRatio (45) are tested before the group
                        ' filters, so neither is ever added to colZukeis. A zktRatio row shows its
                        ' Value9 on the main form with three decimals, so 1.5 appears as 1.500.
                        frmMain.txtRatio.Text = Format(ObjZukei.sngValue9, "0.000")

                        '背景画面再設定時に､再設定範囲枠設定、1.0->1.1add
                        If intType <> 0 Then
                            ' For non-zero types, the row also restores the stored drawing area:
                            ' Value3/4 give the bitmap size, Value1/2 the area size and Value9 the
                            ' ratio. The ratio is read raw here, without the zero-to-1 default.
                            ZumenArea.BmpW = CType(gdbRD("Value3").ToString(), Integer)
                            ZumenArea.BmpH = CType(gdbRD("Value4").ToString(), Integer)
                            ZumenArea.SizeW = CType(gdbRD("Value1").ToString(), Integer)
                            ZumenArea.SizeH = CType(gdbRD("Value2").ToString(), Integer)
                            ZumenArea.Ratio = CSngSafty(gdbRD("Value9").ToString)

                            ' j becomes 1 when the bitmap must be reloaded. That happens when no
                            ' bitmap width was stored, or when SizeW differs from Value5 / Value9
                            ' rounded and the stored bitmap and area orientations disagree.
                            ' Example: Value5 600 and Value9 2 give 300, so a SizeW of 300 keeps j
                            ' at 0. SizeW 400 and SizeH 300 with a stored 1000 by 2000 bitmap set
                            ' j to 1.
                            j = 0
                            If ZumenArea.BmpW = 0 Then
                                j = 1
                            Else
                                If ZumenArea.SizeW <> CIntSafty((CType(gdbRD("Value5").ToString(), Double) / CSngSafty(gdbRD("Value9").ToString))) Then '2012/11
                                    If ZumenArea.BmpW > ZumenArea.BmpH Then
                                        If ZumenArea.SizeW < ZumenArea.SizeH Then j = 1
                                    Else
                                        If ZumenArea.SizeW > ZumenArea.SizeH Then j = 1
                                    End If
                                End If
                            End If

                            If j = 1 Then 'ビットマップサイズ変更した時
                                ' The image is reloaded from the same flexZumen entry and fitted
                                ' exactly as for a background row.
                                frmMain.leadSub.Load("" & gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & frmMain.flexZumen(1, intZumenID - 1).Value, 24, 1, 1)

                                pSetMX = frmMain.leadSub.BitmapWidth
                                pSetMY = frmMain.leadSub.BitmapHeight

                                If L_W.PlanNo < 50 Then
                                    If intType = 1 Then
                                        PicHeihgtM = LayIni.Heihgt0
                                        PicWideM = LayIni.Wide0
                                        pSetY = LayIni.CenterTop0
                                        pSetX = LayIni.CenterLeft0
                                    Else
                                        PicHeihgtM = LayIni.Heihgt1
                                        PicWideM = LayIni.Wide1
                                        pSetY = LayIni.CenterTop1
                                        pSetX = LayIni.CenterLeft1
                                    End If
                                Else
                                    If intType = 1 Then
                                        PicHeihgtM = 148
                                        PicWideM = 210
                                        pSetY = 180
                                        pSetX = 200
                                    Else
                                        PicHeihgtM = 148
                                        PicWideM = 210
                                        pSetY = 180
                                        pSetX = 200
                                    End If
                                End If
                                If (PicWideM * 0.9 / pSetMX) < (PicHeihgtM * 0.9 / pSetMY) Then
                                    pSetRatio = m2b(PicWideM * 0.9) / pSetMX
                                Else
                                    pSetRatio = m2b(PicHeihgtM * 0.9) / pSetMY
                                End If

                                'Translate用処理１　拡大縮小率を一時退避させてByBitmap時に１とする
                                Dim pSetRatio_Bak As Double
                                pSetRatio_Bak = L_W.Ratio

                                L_W.Ratio = 1 'マスター縮小率を用いる

                                ' With no stored bitmap width, the bitmap size comes from the
                                ' loaded image, and n flags an orientation mismatch between that
                                ' bitmap and NowSizeW/H. When NowSizeW is 0 or n is 1, the fitted
                                ' size becomes both SizeW/H and NowSizeW/H; otherwise SizeW/H take
                                ' the existing NowSizeW/H.
                                If ZumenArea.BmpW = 0 Then
                                    ZumenArea.BmpW = CType(frmMain.leadSub.BitmapWidth, Integer)
                                    ZumenArea.BmpH = CType(frmMain.leadSub.BitmapHeight, Integer)

                                    n = 0
                                    If ZumenArea.BmpW > ZumenArea.BmpH Then
                                        If ZumenArea.NowSizeW < ZumenArea.NowSizeH Then n = 1
                                    End If
                                    If ZumenArea.BmpW < ZumenArea.BmpH Then
                                        If ZumenArea.NowSizeW > ZumenArea.NowSizeH Then n = 1
                                    End If

                                    If ZumenArea.NowSizeW = 0 Or n = 1 Then
                                        ZumenArea.SizeW = m2tW(pSetMX * pSetRatio)
                                        ZumenArea.SizeH = m2tH(pSetMY * pSetRatio)

                                        ZumenArea.NowSizeW = ZumenArea.SizeW
                                        ZumenArea.NowSizeH = ZumenArea.SizeH
                                    Else
                                        ZumenArea.SizeW = ZumenArea.NowSizeW
                                        ZumenArea.SizeH = ZumenArea.NowSizeH
                                    End If
                                Else
                                    ' With a stored bitmap width, both the bitmap size and the
                                    ' area size are refreshed from the loaded image, and
                                    ' NowSizeW/H are left as they were.
                                    ZumenArea.BmpW = CType(frmMain.leadSub.BitmapWidth, Integer)
                                    ZumenArea.BmpH = CType(frmMain.leadSub.BitmapHeight, Integer)

                                    ZumenArea.SizeW = m2tW(pSetMX * pSetRatio)
                                    ZumenArea.SizeH = m2tH(pSetMY * pSetRatio)
                                End If

                                ' Restores the ratio saved before the conversions.
                                L_W.Ratio = pSetRatio_Bak


                            End If

                        End If

                    ElseIf ObjZukei.lngGroopNo = 500 Then
                        ' Group 500 figures are decided here, before the comment-copy switch is
                        ' looked at. They are added unless blnBackgroundSkip is True, in which
                        ' case the positive-group test drops them.
                        If blnBackgroundSkip = True And ObjZukei.lngGroopNo > 0 Then
                        Else
                            colZukeis.Add(ObjZukei)
                        End If
                    ElseIf gintCommentCopySw = 1 Then
                        ' With gintCommentCopySw at 1 and skipping on, every figure with a
                        ' positive group is dropped. Text figures (intType 26) are also dropped
                        ' when they carry a positive RoomID, or when both RoomID and group are 0.
                        If blnBackgroundSkip = True And ObjZukei.lngGroopNo > 0 Then
                        Else
                            If ObjZukei.intType = 26 And ObjZukei.lngRoomID > 0 Then
                            ElseIf ObjZukei.intType = 26 And ObjZukei.lngRoomID = 0 And ObjZukei.lngGroopNo = 0 Then
                            ElseIf blnBackgroundSkip = True And ObjZukei.lngGroopNo = 1000 Then
                            Else
                                colZukeis.Add(ObjZukei)
                            End If
                        End If
                    Else
                        ' Default filter: with skipping on, groups 1 to 399 and group 1000 are
                        ' dropped. When L_W.ZumenID is above 1, groups 800, 900 and 950 are
                        ' dropped as well. Example with skipping on: group 250 is dropped, group
                        ' 400 is kept and group 1000 is dropped.
                        If blnBackgroundSkip = True And (ObjZukei.lngGroopNo > 0 And ObjZukei.lngGroopNo < 400) Then
                        Else
                            If L_W.ZumenID > 1 And (ObjZukei.lngGroopNo = 800 Or ObjZukei.lngGroopNo = 900 Or ObjZukei.lngGroopNo = 950) Then
                            ElseIf blnBackgroundSkip = True And ObjZukei.lngGroopNo = 1000 Then
                            Else
                                colZukeis.Add(ObjZukei)
                            End If

                        End If
                    End If

                    ' Picture figures in groups 1 to 399 whose file does not exist get a new path:
                    ' GetHinbanFromPicFile takes a Hinban from the file name, and SetPicFile turns
                    ' that Hinban into the path stored in strStrings. This runs after the figure
                    ' may already have been added, and also for figures the filters dropped.
                    If ObjZukei.intType = 18 Then
                        If ObjZukei.lngGroopNo > 0 And ObjZukei.lngGroopNo < 400 Then
                            If My.Computer.FileSystem.FileExists(ObjZukei.strStrings) = False Then
                                Dim strPicFile1, strPicFile2 As String
                                strPicFile1 = ObjZukei.strStrings
                                strPicFile2 = ""

                                ' Only the file-name part is passed on when the stored value has a
                                ' folder part.
                                If GetFilePath(strPicFile1) <> "" Then
                                    strPicFile1 = GetFileName(strPicFile1)
                                End If
                                strPicFile2 = GetHinbanFromPicFile(strPicFile1)
                                ObjZukei.strStrings = SetPicFile(strPicFile2)
                            End If
                        End If
                    End If

                    ObjZukei = Nothing
            End Select
        Loop

        ' The figure reader is closed here, before gcmd runs its next query.
        gdbRD.Close()

        ' Figures of intType 14, 15 or LR_LOADFROMFILE whose Value8 is 0 get a Value8 chosen by
        ' Value7: 0 gives 100, 1 gives 70, 2 gives 40 and anything else gives 100. A non-zero
        ' Value8 is kept.
        For Each ObjZukei In colZukeis

            Select Case ObjZukei.intType
                Case 14, 15, LR_LOADFROMFILE 'Ｖ最適化時の戻し
                    If ObjZukei.lngValue8 = 0 Then
                        Select Case ObjZukei.lngValue7
                            Case 0
                                ObjZukei.lngValue8 = 100
                            Case 1
                                ObjZukei.lngValue8 = 70
                            Case 2
                                ObjZukei.lngValue8 = 40
                            Case Else
                                ObjZukei.lngValue8 = 100
                        End Select
                    End If
            End Select
        Next

        'Ver.1.0->1.1
        'グリル高さの逆算処理
        For Each ObjZukei In colZukeis
            ' Each fill-box figure (intType 19) in group 0 that has a Hinban triggers one
            ' tbl_Hontai lookup, keyed by the main part number from GetMainPN.
            Select Case ObjZukei.intType
                Case 19 '2018/09/13 新フィルターボックス追加
                    If ObjZukei.strHinban <> "" And ObjZukei.lngGroopNo = 0 Then
                        Dim strMainPN As String

                        strMainPN = GetMainPN(ObjZukei.strHinban)

                        Dim HontSizeD As Short
                        Dim HontSizeW As Short
                        '１．マスター情報の取得
                        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & EscapeSqlText(strMainPN) & "' Order by MainPN"
                        ' The main part number is quoted through EscapeSqlText. Only the first row
                        ' is read, and a missing row leaves both sizes at 0.
                        gdbRDMst = gcmdMst.ExecuteReader()

                        HontSizeD = 0
                        HontSizeW = 0
                        Do While gdbRDMst.Read()
                            HontSizeD = CIntSafty(gdbRDMst("SizeD").ToString)
                            HontSizeW = CIntSafty(gdbRDMst("SizeW").ToString)
                            Exit Do
                        Loop
                        gdbRDMst.Close()

                        ' When Value5 and Value7 differ and the master gives a positive SizeW
                        ' equal to SizeD, Value7 is set to Value5. Example: Value5 150, Value7 100
                        ' and SizeW = SizeD = 150 give Value7 150, while SizeW 150 with SizeD 200
                        ' leaves Value7 at 100.
                        If ObjZukei.lngValue5 = ObjZukei.lngValue7 Then
                        Else
                            If HontSizeW > 0 And HontSizeW = HontSizeD Then
                                ObjZukei.lngValue7 = ObjZukei.lngValue5
                            End If
                        End If
                    End If
            End Select
        Next

        ' All legend globals are reset first, so a group with no tblHinGroupName_ACHRate row
        ' leaves them at 0.
        gintLegend_Notch_M = 0 'G列１行目）
        gintLegend_HoodCLR_M = 0 'G列２行目）

        gintLegend_fan = 0
        gintLegend_filterunit = 0
        gintLegend_grille = 0
        gintLegend_hood = 0
        gintLegend_branch = 0
        gintLegend_duct = 0
        gintLegend_switch = 0

        ' Both master databases are opened. Plan group 1 reads through the PES connection and
        ' every other group through the SP connection.
        OpenAutoPESDB()
        OpenAutoSPDB()
        If L_W.PlanGroupNo = 1 Then '2011/06
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        ' Only the first row by RecNo for the plan group is used; the loop exits after it.
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()

        Do While gdbRDMstHinAuto.Read()
            gintLegend_Notch_M = CIntSafty(gdbRDMstHinAuto("legend_notch").ToString)
            gintLegend_HoodCLR_M = CIntSafty(gdbRDMstHinAuto("legend_HoodCLR").ToString)
            ' When gIni.intEcoMode is 1 and gIni.intCustomer and gIni.intEigyou are 0,
            ' legend_HoodCLR_PES overrides legend_HoodCLR. Value 0 gives 0 and 1 gives 1. Value 2
            ' gives 1 below plan 50 and 0 from 50 up, and 3 is the reverse. Any other value keeps
            ' legend_HoodCLR, so 2 with PlanNo 60 gives 0.
            If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then '２０１３／０８
                Select Case CIntSafty(gdbRDMstHinAuto("legend_HoodCLR_PES").ToString)
                    Case 0
                        If L_W.PlanNo < 50 Then
                            gintLegend_HoodCLR_M = 0
                        Else
                            gintLegend_HoodCLR_M = 0
                        End If
                    Case 1
                        If L_W.PlanNo < 50 Then
                            gintLegend_HoodCLR_M = 1
                        Else
                            gintLegend_HoodCLR_M = 1
                        End If
                    Case 2
                        If L_W.PlanNo < 50 Then
                            gintLegend_HoodCLR_M = 1
                        Else
                            gintLegend_HoodCLR_M = 0
                        End If
                    Case 3
                        If L_W.PlanNo < 50 Then
                            gintLegend_HoodCLR_M = 0
                        Else
                            gintLegend_HoodCLR_M = 1
                        End If
                End Select
            End If


            gintLegend_fan = CIntSafty(gdbRDMstHinAuto("legend_fan").ToString)
            gintLegend_filterunit = CIntSafty(gdbRDMstHinAuto("legend_filterunit").ToString)
            gintLegend_grille = CIntSafty(gdbRDMstHinAuto("legend_grille").ToString)
            gintLegend_hood = CIntSafty(gdbRDMstHinAuto("legend_hood").ToString)
            gintLegend_branch = CIntSafty(gdbRDMstHinAuto("legend_branch").ToString)
            gintLegend_duct = CIntSafty(gdbRDMstHinAuto("legend_duct").ToString)
            gintLegend_switch = CIntSafty(gdbRDMstHinAuto("legend_switch").ToString)
            Exit Do
        Loop

        gdbRDMstHinAuto.Close()

        '12/12
        k = 0
        ' The drawing's own tblZukeiKigou row with Hinban 'legend_notch' overrides the master
        ' value. k records whether a row was found; without one, gintLegend_Notch_D takes
        ' gintLegend_Notch_M, so a master value of 1 and no row give 1.
        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND Hinban='legend_notch'"
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read()
            gintLegend_Notch_D = CIntSafty(gdbRD("Kigou").ToString)
            k = 1
            Exit Do
        Loop
        gdbRD.Close()
        If k = 0 Then gintLegend_Notch_D = gintLegend_Notch_M

        k = 0
        ' The same override and fallback apply to legend_HoodCLR.
        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND Hinban='legend_HoodCLR'"
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read()
            gintLegend_HoodCLR_D = CIntSafty(gdbRD("Kigou").ToString)
            k = 1
            Exit Do
        Loop
        gdbRD.Close()
        If k = 0 Then gintLegend_HoodCLR_D = gintLegend_HoodCLR_M

        ' gintHanreiBunri has no master value; it stays 0 unless the drawing has a HanreiBunri
        ' row.
        gintHanreiBunri = 0
        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND Hinban='HanreiBunri'"
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read()
            gintHanreiBunri = CIntSafty(gdbRD("Kigou").ToString)
            Exit Do
        Loop
        gdbRD.Close()


        ' Kigou resolution runs only for type 0 drawings.
        If intType = 0 Then
            Dim strHinban As String
            Dim intKikiType As Short

            ' strHinban and intKikiType are declared outside the item loop. intKikiType is set
            ' only by the Kigou codes listed below, so any other code keeps the value left by the
            ' previous item with a Hinban.
            strHinban = ""
            intKikiType = 0
            k = 0

            Dim strBuf() As String = New String() {}
            Dim intRotation As Short = 0
            ' Each figure's Kigou and KikiType are moved to the Bak fields and cleared first. A
            ' figure without a Hinban, or one whose lookups all fail, therefore ends with an empty
            ' Kigou and KikiType 0, unless a rule below restores them.
            For Each ObjZukei In colZukeis
                ObjZukei.strKigouBak = ObjZukei.strKigou
                ObjZukei.strKigou = ""
                ObjZukei.lngKikiTypeBak = ObjZukei.lngKikiType
                ObjZukei.lngKikiType = 0
                If ObjZukei.strKigouBak = "A" Or ObjZukei.strKigouBak = "a" Or ObjZukei.strKigouBak = "G" Or ObjZukei.strKigouBak = "H" Then
                    ' For Kigou A, a, G and H, the rotation comes from the tenth comma-separated
                    ' field of strStrings, so those figures need at least ten fields.
                    strBuf = ObjZukei.strStrings.Split(",")
                    intRotation = CIntSafty(strBuf(9))
                End If

                '2010/06/18
                If Trim(ObjZukei.strHinban) <> "" Then
                    strHinban = Trim(ObjZukei.strHinban)

                    '分岐単一から分岐品番を求める
                    '2013/08/27 all add
                    Dim strBuf2() As String = New String() {}
                    Dim intBuzaiID As Short = 0
                    Dim dblBuzaiDp1 As Short = 0
                    ' The seventh field of strStrings holds the BuzaiID. With Option Strict Off it
                    ' is converted to Short implicitly, so it must be numeric text.
                    strBuf2 = ObjZukei.strStrings.Split(",")
                    intBuzaiID = strBuf2(6)

                    '---2012/04----------------------------------------------------------
                    gcmd.CommandText = "select * from tblBuzaiD WHERE BuzaiID=" & intBuzaiID & " ORDER BY BuzaiID"
                    ' Dp1 is taken from the first tblBuzaiD row for that part, or 0 when none
                    ' exists; it picks the KikiType and the shape of the lookups below.
                    gdbRD = gcmd.ExecuteReader()

                    Do While gdbRD.Read()
                        dblBuzaiDp1 = CIntSafty(gdbRD("Dp1").ToString)
                        Exit Do
                    Loop
                    gdbRD.Close()

                    '''''''''''''diver伸縮管使用時の機種選定可能とする。'2013/12/17 add
                    Dim dblConnLen As Single = 0
                    ' For Dp1 41, 42, 2, 3 or 4, the connection length Dlen comes from tblConnD,
                    ' matched on BuzaiID_2 when Dp1 is 2 and on BuzaiID_1 otherwise. It feeds the
                    ' NotchType filter, written as the number followed by m.
                    If dblBuzaiDp1 = 41 Or dblBuzaiDp1 = 42 Or dblBuzaiDp1 = 2 Or dblBuzaiDp1 = 3 Or dblBuzaiDp1 = 4 Then
                        If dblBuzaiDp1 = 2 Then
                            gcmd.CommandText = "select * from tblConnD WHERE BuzaiID_2=" & intBuzaiID & " ORDER BY BuzaiID_2"
                        Else
                            gcmd.CommandText = "select * from tblConnD WHERE BuzaiID_1=" & intBuzaiID & " ORDER BY BuzaiID_1"
                        End If
                        gdbRD = gcmd.ExecuteReader()

                        Do While gdbRD.Read()
                            dblConnLen = CSngSafty(gdbRD("Dlen").ToString)
                            Exit Do
                        Loop
                        gdbRD.Close()

                    End If

                    Dim strAddPN As String
                    Dim strBuf3() As String
                    Dim intBuzaiID_P As Short
                    Dim intSelectNotch As Short
                    Dim strOpt As String
                    Dim intHontID As Short
                    Dim intRotationL As Integer
                    Dim strMainPN As String
                    Dim strPN As String

                    ' Each Kigou code maps to a KikiType. For A/a with Dp1 3, the code stays 43
                    ' when the backup already was 43; otherwise it is 430 plus the rotation, so
                    ' rotation 2 gives 432. With Dp1 4, the code is 44, or 4401 for rotation 1,
                    ' and other rotations keep 44. G/H follow the same pattern in the 30s.
                    Select Case ObjZukei.strKigouBak
                        Case "D"
                            intKikiType = 1
                        Case "V"
                            intKikiType = 2
                        Case "v"
                            intKikiType = 2
                        Case "J"
                            intKikiType = 4
                        Case "A", "a"
                            If dblBuzaiDp1 = 3 Then
                                If ObjZukei.lngKikiTypeBak = 43 Then
                                    intKikiType = 43
                                Else
                                    intKikiType = 430 + intRotation
                                End If
                            ElseIf dblBuzaiDp1 = 4 Then
                                intKikiType = 44
                                If ObjZukei.lngKikiTypeBak = 44 Then
                                    intKikiType = 44
                                Else
                                    Select Case intRotation
                                        Case 0
                                            intKikiType = 44
                                        Case 1
                                            intKikiType = 4400 + intRotation
                                    End Select
                                End If
                            ElseIf dblBuzaiDp1 = 1 Then
                                intKikiType = 41
                            ElseIf dblBuzaiDp1 = 2 Then
                                intKikiType = 42
                            Else
                                intKikiType = 4
                            End If
                        Case "G", "H"
                            If dblBuzaiDp1 = 3 Then
                                If ObjZukei.lngKikiTypeBak = 33 Then
                                    intKikiType = 33
                                Else
                                    intKikiType = 330 + intRotation
                                End If
                            ElseIf dblBuzaiDp1 = 4 Then
                                intKikiType = 34
                                If ObjZukei.lngKikiTypeBak = 34 Then
                                    intKikiType = 34
                                Else
                                    Select Case intRotation
                                        Case 0
                                            intKikiType = 34
                                        Case 1
                                            intKikiType = 3400 + intRotation
                                    End Select
                                End If
                            ElseIf dblBuzaiDp1 = 1 Then
                                intKikiType = 31
                            ElseIf dblBuzaiDp1 = 2 Then
                                intKikiType = 32
                            Else
                                intKikiType = 3
                            End If
                        Case "X"
                            intKikiType = 4
                        Case "Y"
                            intKikiType = 3
                        Case "h"
                            intKikiType = 3
                        Case "E"
                            intKikiType = 4
                            ' E and F use 4 and 3, or 441/442 and 341/342 when Dp1 is 41 or 42.
                            If dblBuzaiDp1 = 41 Or dblBuzaiDp1 = 42 Then intKikiType = 400 + dblBuzaiDp1
                        Case "F"
                            intKikiType = 3
                            If dblBuzaiDp1 = 41 Or dblBuzaiDp1 = 42 Then intKikiType = 300 + dblBuzaiDp1
                        ' P and p keep their old Kigou and KikiType; setting intKikiType to 0
                        ' stops the assignment below from overwriting them.
                        Case "P", "p"
                            ObjZukei.strKigou = ObjZukei.strKigouBak
                            ObjZukei.lngKikiType = ObjZukei.lngKikiTypeBak
                            intKikiType = 0
                        Case "C", "c"
                            intKikiType = 6
                        Case "B"
                            intKikiType = 7
                        Case "K"
                            intKikiType = 8
                        Case "T"
                            intKikiType = 9
                            Dim intConnect As Short = 2
                            Dim intCode As Short = 0
                            ' T and t read the Code of the first tbl_branchY_V row with connect 2
                            ' for this Hinban. T gives 90 plus Code and t gives 70 plus Code, so
                            ' Code 3 gives 93 or 73, and a missing row gives 90 or 70.
                            gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & EscapeSqlText(strHinban) & "' AND connect=" & intConnect & " Order by PN_branchY"
                            gdbRDMst = gcmdMst.ExecuteReader()
                            Do While gdbRDMst.Read()
                                intCode = CIntSafty(gdbRDMst("Code").ToString)
                                Exit Do
                            Loop
                            gdbRDMst.Close()
                            intKikiType = 90 + intCode
                        Case "t"
                            intKikiType = 7
                            Dim intConnect As Short = 2
                            Dim intCode As Short = 0
                            gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & EscapeSqlText(strHinban) & "' AND connect=" & intConnect & " Order by PN_branchY"
                            gdbRDMst = gcmdMst.ExecuteReader()
                            Do While gdbRDMst.Read()
                                intCode = CIntSafty(gdbRDMst("Code").ToString)
                                Exit Do
                            Loop
                            gdbRDMst.Close()
                            intKikiType = 70 + intCode
                        Case "M"
                            intKikiType = 10
                    End Select

                    ' A non-zero code is stored now, so the figure keeps a KikiType even if no
                    ' legend row is found; a found row overwrites it.
                    If intKikiType <> 0 Then ObjZukei.lngKikiType = intKikiType

                    strAddPN = Get_addPN(strHinban)
                    strBuf3 = New String() {}
                    intBuzaiID_P = 0
                    intSelectNotch = 0
                    strOpt = ""
                    intHontID = 0
                    intRotationL = 0

                    ' D, V and v re-read their part from tblHinbanD using the BuzaiID in field
                    ' seven. The first row's Hinban plus Opt replaces strHinban, and its
                    ' SelectNotch, Rotation and HontID are kept for the legend match. Without a
                    ' row, strHinban stays the trimmed figure Hinban.
                    If ObjZukei.strKigouBak = "D" Or ObjZukei.strKigouBak = "V" Or ObjZukei.strKigouBak = "v" Then
                        strBuf3 = ObjZukei.strStrings.Split(",")
                        intBuzaiID_P = strBuf3(6)

                        gcmd.CommandText = "select * from tblHinbanD WHERE BuzaiID=" & intBuzaiID_P & " ORDER BY BuzaiID"
                        gdbRD = gcmd.ExecuteReader()

                        Do While gdbRD.Read()
                            strHinban = "" & gdbRD("Hinban").ToString & gdbRD("Opt").ToString
                            intSelectNotch = CIntSafty(gdbRD("SelectNotch").ToString)
                            intRotationL = CLngSafty(gdbRD("Rotation").ToString)
                            intHontID = CIntSafty(gdbRD("HontID").ToString)
                            Exit Do
                        Loop
                        gdbRD.Close()

                        '１個 Ｖ
                        If IsKityou_Kabe_New(GetKikiFlg_N(strHinban)) = 1 Then
                            ' strOpt is the HoodCLR value a legend row must match when that legend
                            ' is on. Only parts for which IsKityou_Kabe_New returns 1 get a value
                            ' from getHoodCLR; all others must match an empty HoodCLR.
                            strOpt = getHoodCLR(strHinban, intHontID, intBuzaiID_P, 1)
                        Else
                            strOpt = ""
                        End If

                        '2014/04/23
                        If intRotationL = 1 Then
                            ' A part with Rotation 1 keeps its code when it is a bath part or not
                            ' a duct fan. Otherwise the code becomes 11 for D and 21 for V/v,
                            ' which changes the lookup and the fallback below but not the KikiType
                            ' already stored.
                            If IsBath_All(GetKikiFlg_N(strHinban)) = 1 Then '風呂の時
                                intRotationL = 0
                            ElseIf IsDuctFan(GetKikiFlg_N(strHinban)) = 0 Then
                                intRotationL = 0
                            Else
                                'Ｄ開放と同じように適用できるようにする	2016/04/05-07
                                If ObjZukei.strKigouBak = "D" Then
                                    intKikiType = 11
                                Else
                                    intKikiType = 21
                                End If
                            End If
                        End If
                        ' For IsSizen_YHood parts, the Hinban is replaced by the value
                        ' getSizenYhood returns for the HontID of the same tblHinbanD row, unless
                        ' that value is empty.
                        If IsSizen_YHood(GetKikiFlg_N(strHinban)) = 1 Then
                            Dim intSizenHontID As Short
                            intSizenHontID = 0
                            gcmd.CommandText = "select * from tblHinbanD WHERE BuzaiID=" & intBuzaiID_P & " ORDER BY BuzaiID"
                            gdbRD = gcmd.ExecuteReader()

                            Do While gdbRD.Read()
                                intSizenHontID = CIntSafty(gdbRD("HontID").ToString)
                                Exit Do
                            Loop
                            gdbRD.Close()

                            Dim strhin As String = ""
                            strhin = getSizenYhood(intSizenHontID)
                            If strhin <> "" Then
                                strHinban = strhin
                            End If
                        End If
                    End If

                    '-----------------------------------------------

                    strMainPN = ""
                    ' The main part number and the GetHinban_P form are derived from the final
                    ' strHinban for the OR conditions in the legend query.
                    strMainPN = GetMainPN(strHinban)
                    strPN = ""
                    strPN = GetHinban_P(strHinban)

                    '２．判例取得

                    k = 0
                    ' The legend query is built in steps, and later assignments win. For this
                    ' group, the Hinban-or-PN form is replaced by VHS for X, by HS for Y, and by a
                    ' NotchType form for E/F with Dp1 41/42. A, a, G and H finally get an
                    ' exact-Hinban form, with NotchType when Dp1 is 2, 3 or 4. D/V/v match Hinban
                    ' or main PN, T matches only KikiType, and other codes match any of the three.
                    Select Case ObjZukei.strKigouBak '2012/04
                        Case "A", "G", "H", "E", "F", "X", "Y", "h", "a"
                            gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND ( Hinban='" & EscapeSqlText(strHinban) & "' OR Hinban='" & EscapeSqlText(strPN) & "' )"

                            If ObjZukei.strKigouBak = "X" Then
                                gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND Hinban='VHS'"
                            End If

                            If ObjZukei.strKigouBak = "Y" Then
                                gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND Hinban='HS'"
                            End If
                            If ObjZukei.strKigouBak = "E" Or ObjZukei.strKigouBak = "F" Then
                                If dblBuzaiDp1 = 41 Or dblBuzaiDp1 = 42 Then
                                    gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND ( Hinban='" & EscapeSqlText(strHinban) & "' OR Hinban='" & EscapeSqlText(strPN) & "' ) AND NotchType='" & dblConnLen & "m'"
                                End If
                            End If

                            '背景あり//周囲換気
                            If ObjZukei.strKigouBak = "A" Or ObjZukei.strKigouBak = "a" Or ObjZukei.strKigouBak = "G" Or ObjZukei.strKigouBak = "H" Then
                                Select Case dblBuzaiDp1
                                    Case 2, 3, 4
                                        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND Hinban='" & EscapeSqlText(strHinban) & "' AND NotchType='" & dblConnLen & "m'"
                                    Case Else
                                        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND Hinban='" & EscapeSqlText(strHinban) & "'"
                                End Select
                            End If
                        Case "D", "V", "v"
                            gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND ( Hinban='" & EscapeSqlText(strHinban) & "' OR Hinban='" & EscapeSqlText(strMainPN) & "')"
                        Case "T"
                            gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType
                        Case Else
                            gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND ( Hinban='" & EscapeSqlText(strHinban) & "' OR Hinban='" & EscapeSqlText(strMainPN) & "' OR Hinban='" & EscapeSqlText(strPN) & "' )"
                    End Select
                    gdbRD = gcmd.ExecuteReader()

                    '2012/04 addHanrei
                    Do While gdbRD.Read()
                        ' The first row that passes is taken, and its KikiType replaces the
                        ' computed one. For D, V and v, a row must also match SelectNotch when the
                        ' notch legend is on and HoodCLR when the HoodCLR legend is on; rows that
                        ' fail are skipped and the loop goes on. Other codes take the first row.
                        If ObjZukei.strKigouBak = "D" Or ObjZukei.strKigouBak = "V" Or ObjZukei.strKigouBak = "v" Then
                            If gintLegend_Notch_D = 1 Then
                                If CIntSafty(gdbRD("SelectNotch").ToString) = intSelectNotch Then '2012/09
                                    If gintLegend_HoodCLR_D = 1 Then
                                        If Trim(gdbRD("HoodCLR").ToString) = strOpt Then 'for D in case of Kit, BAth,Dressing
                                            ObjZukei.strKigou = gdbRD("Kigou").ToString
                                            ObjZukei.lngKikiType = CType(gdbRD("KikiType").ToString, Integer) '2011/11
                                            k = 1
                                            Exit Do
                                        End If
                                    Else
                                        ObjZukei.strKigou = gdbRD("Kigou").ToString
                                        ObjZukei.lngKikiType = CType(gdbRD("KikiType").ToString, Integer) '2011/11
                                        k = 1
                                        Exit Do
                                    End If
                                End If
                            Else
                                If gintLegend_HoodCLR_D = 1 Then
                                    If Trim(gdbRD("HoodCLR").ToString) = strOpt Then 'for D in case of Kit, BAth,Dressing
                                        ObjZukei.strKigou = gdbRD("Kigou").ToString
                                        ObjZukei.lngKikiType = CType(gdbRD("KikiType").ToString, Integer) '2011/11
                                        k = 1
                                        Exit Do
                                    End If
                                Else
                                    ObjZukei.strKigou = gdbRD("Kigou").ToString
                                    ObjZukei.lngKikiType = CType(gdbRD("KikiType").ToString, Integer)
                                    k = 1
                                    Exit Do
                                End If
                            End If
                        Else
                            ObjZukei.strKigou = gdbRD("Kigou").ToString
                            ObjZukei.lngKikiType = CType(gdbRD("KikiType").ToString, Integer) '2011/11
                            k = 1
                            Exit Do
                        End If
                    Loop
                    gdbRD.Close()

                    '-----------------------------------------------

                    '12/12
                    If k = 0 Then
                        ' When nothing matched, A, a, G and H retry with the Hinban-or-PN form
                        ' that the exact-Hinban query dropped, keeping the NotchType filter for
                        ' Dp1 2, 3 or 4.
                        Select Case ObjZukei.strKigouBak '2012/04
                            Case "A", "G", "H", "a"
                                Select Case dblBuzaiDp1
                                    Case 2, 3, 4
                                        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND ( Hinban='" & EscapeSqlText(strHinban) & "' OR Hinban='" & EscapeSqlText(strPN) & "' ) AND NotchType='" & dblConnLen & "m'"
                                    Case Else
                                        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND ( Hinban='" & EscapeSqlText(strHinban) & "' OR Hinban='" & EscapeSqlText(strPN) & "' )"
                                End Select

                                gdbRD = gcmd.ExecuteReader()
                                Do While gdbRD.Read()
                                    ObjZukei.strKigou = gdbRD("Kigou").ToString
                                    ObjZukei.lngKikiType = CType(gdbRD("KikiType").ToString, Integer) '2011/11
                                    k = 1
                                    Exit Do
                                Loop
                                gdbRD.Close()
                        End Select
                    End If

                    ' Dp1 3 retries with the rotation folded back into the base code (430-439 to
                    ' 43, 330-339 to 33) and a prefix match on Hinban. Example: 432 with Hinban
                    ' ABC searches KikiType 43 and Hinban LIKE 'ABC%'. The folded value stays in
                    ' intKikiType for the later steps.
                    If k = 0 And dblBuzaiDp1 = 3 Then
                        If intKikiType >= 330 And intKikiType <= 339 Then
                            intKikiType = 33
                        ElseIf intKikiType >= 430 And intKikiType <= 439 Then
                            intKikiType = 43
                        End If
                        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND Hinban LIKE '" & EscapeSqlText(strHinban) & "%'"
                        gdbRD = gcmd.ExecuteReader()
                        Do While gdbRD.Read()
                            ObjZukei.strKigou = gdbRD("Kigou").ToString
                            ObjZukei.lngKikiType = CType(gdbRD("KikiType").ToString, Integer) '2011/11
                            k = 1
                            Exit Do
                        Loop
                        gdbRD.Close()
                    End If

                    ' Dp1 4 does the same for the rotation codes 3401-3409 and 4401-4409, folding
                    ' them to 34 and 44.
                    If k = 0 And dblBuzaiDp1 = 4 Then
                        If intKikiType >= 3401 And intKikiType <= 3409 Then
                            intKikiType = 34
                        ElseIf intKikiType >= 4401 And intKikiType <= 4409 Then
                            intKikiType = 44
                        End If
                        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND Hinban LIKE '" & EscapeSqlText(strHinban) & "%'"
                        gdbRD = gcmd.ExecuteReader()
                        Do While gdbRD.Read()
                            ObjZukei.strKigou = gdbRD("Kigou").ToString
                            ObjZukei.lngKikiType = CType(gdbRD("KikiType").ToString, Integer) '2011/11
                            k = 1
                            Exit Do
                        Loop
                        gdbRD.Close()
                    End If

                    ' E and F with Dp1 41 or 42 that still have no match get k = 2. This skips the
                    ' final prefix lookup and leaves their Kigou empty.
                    If k = 0 Then
                        If ObjZukei.strKigouBak = "E" Or ObjZukei.strKigouBak = "F" Then
                            If dblBuzaiDp1 = 41 Or dblBuzaiDp1 = 42 Then
                                k = 2
                            End If
                        End If
                    End If
                    ' D, V and v with code 11 or 21 keep that code as their KikiType even without
                    ' a legend row; the prefix lookup below still runs for them.
                    If k = 0 Then
                        If ObjZukei.strKigouBak = "D" Or ObjZukei.strKigouBak = "V" Or ObjZukei.strKigouBak = "v" Then
                            If intKikiType = 11 Or intKikiType = 21 Then '2011/11
                                ObjZukei.lngKikiType = intKikiType
                            End If
                        End If
                    End If

                    ' This is the last fallback for every remaining figure: the current
                    ' intKikiType with a prefix match on Hinban.
                    If k = 0 Then
                        '------------------------------------------------------------------------------
                        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND Hinban LIKE '" & EscapeSqlText(strHinban) & "%'"
                        gdbRD = gcmd.ExecuteReader()
                        Do While gdbRD.Read()
                            ObjZukei.strKigou = gdbRD("Kigou").ToString
                            ObjZukei.lngKikiType = CType(gdbRD("KikiType").ToString, Integer) '2011/11
                            k = 1
                            Exit Do
                        Loop
                        gdbRD.Close()
                    End If

                    '--------------------------------------------------------------------------------------------
                End If

            Next
        End If

        'Ver.1.0->1.1
        '一部図面の汚れ孔を追加表示できるようにする
        For Each ObjZukei In colZukeis
            '2010/06/18
            If ObjZukei.lngGroopNo = 0 Then
                ' For each group 0 figure, the Kigou is reduced to the first part
                ' SplitStringByDelimiter returns for the hyphen. When the figure has a Hinban, the
                ' Kigou is rebuilt with the suffix from getHoodKigou: A1-H with suffix K becomes
                ' A1-K, and with an empty suffix becomes A1. Figures without a Hinban keep their
                ' Kigou untouched.
                Dim strHinban, strKigou, strKigouBak As String
                Dim intSuu As Short
                Dim strBuf2() As String = New String() {}

                strHinban = ObjZukei.strHinban
                strKigou = ObjZukei.strKigou

                strKigouBak = ""
                intSuu = SplitStringByDelimiter(strKigou, strBuf2, "-")
                If intSuu > 1 Then
                    strKigou = strBuf2(0)
                End If

                If strHinban <> "" Then
                    strKigouBak = getHoodKigou(ObjZukei, intType, 0)
                    If strKigouBak <> "" Then
                        ObjZukei.strKigou = strKigou & "-" & strKigouBak
                    Else
                        ObjZukei.strKigou = strKigou
                    End If

                End If


                '-----------------------------------------------
            End If
        Next

        '図面有り且つ、ズーム移動不適合図面ではBMP再描画
        '2012/11 restart
        PicFileCheck = False
        ' The check is made on mcolZukeis, not colZukeis. When it holds no intType 4 figure, one
        ' is built from the drawing's image and added to mcolZukeis.
        For Each ObjZukei In mcolZukeis
            If ObjZukei.intType = 4 Then
                PicFileCheck = True
                Exit For
            End If
        Next
        If Not PicFileCheck Then '2012/11
            ' The image is loaded and fitted the same way as for a background row.
            frmMain.leadSub.Load("" & gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & frmMain.flexZumen(1, intZumenID - 1).Value, 24, 1, 1)

            pSetMX = frmMain.leadSub.BitmapWidth
            pSetMY = frmMain.leadSub.BitmapHeight

            If L_W.PlanNo < 50 Then
                If intType = 1 Then
                    PicHeihgtM = LayIni.Heihgt0
                    PicWideM = LayIni.Wide0
                    pSetY = LayIni.CenterTop0
                    pSetX = LayIni.CenterLeft0
                Else
                    PicHeihgtM = LayIni.Heihgt1
                    PicWideM = LayIni.Wide1
                    pSetY = LayIni.CenterTop1
                    pSetX = LayIni.CenterLeft1
                End If
            Else
                If intType = 1 Then
                    PicHeihgtM = 148
                    PicWideM = 210
                    pSetY = 180
                    pSetX = 200
                Else
                    PicHeihgtM = 148
                    PicWideM = 210
                    pSetY = 180
                    pSetX = 200
                End If
            End If

            '1.1-----------------------------------
            If (PicWideM * 0.9 / pSetMX) < (PicHeihgtM * 0.9 / pSetMY) Then
                pSetRatio = m2b(PicWideM * 0.9) / pSetMX
            Else
                pSetRatio = m2b(PicHeihgtM * 0.9) / pSetMY
            End If
            '---------------------------
            Dim pSetRatio_Bak As Double
            pSetRatio_Bak = L_W.Ratio

            L_W.Ratio = 1 'マスター縮小率を用いる

            ' The generated figure is centred on pSetX, pSetY. Value1 is m2b(pSetX) minus half the
            ' fitted width, passed through m2tX, so a fitted width of 1000 puts the left edge 500
            ' to the left of that centre; Value2 does the same with the height.
            ObjZukei = New Zukei
            ObjZukei.intType = 4
            ObjZukei.lngValue1 = m2tX(m2b(pSetX) - (pSetMX * pSetRatio) / 2)
            ObjZukei.lngValue2 = m2tY(m2b(pSetY) - (pSetMY * pSetRatio) / 2)
            ObjZukei.lngValue5 = m2tW(pSetMX * pSetRatio)
            ObjZukei.lngValue6 = m2tH(pSetMY * pSetRatio)
            ' The path is built the same way as for the image load: work folder, trimmed KanriNo
            ' and the flexZumen entry.
            ObjZukei.strStrings = "" & gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & frmMain.flexZumen(1, intZumenID - 1).Value
            ObjZukei.leadLoad = frmMain.leadSub
            mcolZukeis.Add(ObjZukei)

            L_W.Ratio = pSetRatio_Bak

        End If

        ' For non-zero types, every zktBezier3 figure (intType 46) is removed from mcolZukeis,
        ' counting down so that removals do not shift unvisited indices. The figures are then
        ' reloaded from tblZukei into colZukeis.
        If intType <> 0 Then

            j = mcolZukeis.Count()

            For i = j To 1 Step -1
                ObjZukei = mcolZukeis.Item(i)

                If ObjZukei.intType = 46 Then
                    mcolZukeis.Remove(i)
                End If

            Next i

            '''''''''''''''''''''''''''''''''''''''
            gcmd.CommandText = "select * from tblZukei WHERE ZumenID=" & intZumenID & " AND ZumenType=" & intType & " AND ZukeiType='zktBezier3' ORDER BY Value8"
            ' Rows arrive ordered by Value8, so the figures are appended in that order.
            gdbRD = gcmd.ExecuteReader()
            Do While gdbRD.Read()
                Select Case gdbRD("ZukeiType").ToString()
                    Case "zktBezier3"
                        ObjZukei = New Zukei
                        ObjZukei.intType = 46
                        ' Fields are read the same way as in the main loop, with the same
                        ' zero-to-1 defaults for Value9 and Scale_S.
                        If Trim(gdbRD("Strings").ToString()) = "" Then
                            ObjZukei.strStrings = ""
                        Else
                            ObjZukei.strStrings = gdbRD("Strings").ToString()
                        End If
                        ObjZukei.lngValue1 = CType(gdbRD("Value1").ToString(), Integer)
                        ObjZukei.lngValue2 = CType(gdbRD("Value2").ToString(), Integer)
                        ObjZukei.lngValue3 = CType(gdbRD("Value3").ToString(), Integer)
                        ObjZukei.lngValue4 = CType(gdbRD("Value4").ToString(), Integer)
                        ObjZukei.lngValue5 = CType(gdbRD("Value5").ToString(), Integer)
                        ObjZukei.lngValue6 = CType(gdbRD("Value6").ToString(), Integer)
                        ObjZukei.lngValue7 = CType(gdbRD("Value7").ToString(), Integer)
                        ObjZukei.lngValue8 = CType(gdbRD("Value8").ToString(), Integer)
                        ObjZukei.sngValue9 = CSngSafty(gdbRD("Value9").ToString)
                        If ObjZukei.sngValue9 = 0 Then ObjZukei.sngValue9 = 1
                        ObjZukei.lngGroopNo = CLngSafty(gdbRD("GroopNo").ToString)
                        ObjZukei.lngKikiType = CLngSafty(gdbRD("KikiType").ToString)
                        '-----2011/06/28 追加----
                        ObjZukei.lngDsize = CLngSafty(gdbRD("Dsize").ToString)
                        ObjZukei.lngDsizePos = CLngSafty(gdbRD("DsizePos").ToString)
                        ObjZukei.strKigou = gdbRD("Kigou").ToString
                        ObjZukei.lngKigouPos = CLngSafty(gdbRD("KigouPos").ToString)
                        ObjZukei.strHinban = gdbRD("Hinban").ToString
                        ObjZukei.lngRoomID = CLngSafty(gdbRD("RoomID").ToString)
                        ObjZukei.lngRoomIDSub = CLngSafty(gdbRD("RoomIDSub").ToString)
                        ObjZukei.strColorCodeName = gdbRD("ColorCodeName").ToString
                        ObjZukei.KigouMove = CType(gdbRD("KigouMove").ToString(), Integer)
                        ObjZukei.KigouX = CType(gdbRD("KigouX").ToString(), Integer)
                        ObjZukei.KigouY = CType(gdbRD("KigouY").ToString(), Integer)
                        ObjZukei.Scale_S = CType(gdbRD("Scale_S").ToString(), Single)
                        If ObjZukei.Scale_S = 0 Then ObjZukei.Scale_S = 1
                        '-----------------------------
                        colZukeis.Add(ObjZukei)

                        ObjZukei = Nothing
                End Select
            Loop
            gdbRD.Close()

        End If


    End Sub

    ''' <summary>
    ''' Doubles each single quote so that a text value can sit inside a quoted SQL literal, so AB'C
    ''' becomes AB''C; Nothing becomes an empty string.
    ''' </summary>
    Private Function EscapeSqlText(ByVal strValue As String) As String
        If strValue Is Nothing Then Return ""
        Return strValue.Replace("'", "''")
    End Function

End Module
