' Builds the in-memory shape list for one drawing from its tblZukei or tblZukeiD rows, then
' adjusts it in place. ReadZukeiData can first strip backgrounds and group-0 shapes from the
' module-level mcolZukeis. It then turns each row into a Zukei with a numeric intType, filters
' rows by group and mode, and repairs grille sizes, square-unit sizes and missing picture paths.
' Next it loads legend switches into globals, which the symbol lookup for type-0 drawings reads
' afterwards, so that order matters. Finally it appends hood suffixes to symbols, inserts a fitted
' background when none exists, rewrites price text for type 2 and reloads Bezier3 lines.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basZumen

    ''' <summary>
    ''' Reads the shapes of drawing intZumenID with ZumenType intType into colZukeis. It also edits
    ''' mcolZukeis directly in the skip, background, price and Bezier3 steps. None of the ByRef
    ''' arguments is reassigned. The shared command gcmd and reader gdbRD serve every drawing query,
    ''' so each reader is closed before the next ExecuteReader on the same command.
    ''' </summary>
    Public Sub ReadZukeiData(ByRef intZumenID As Short, ByRef intType As Short, ByRef blnBackgroundSkip As Boolean, ByRef colZukeis As Collection)

        ' Serves as the cursor for every loop and as the shape being built. Setting it to Nothing
        ' only drops this reference; the shape stays in whatever collection holds it.
        Dim objZukei As Zukei
        ' Loop index, and later a found flag for the symbol lookups: 0 means no match, 1 means a
        ' row was taken, and 2 means stop searching without a match.
        Dim j As Short
        Dim k As Short
        Dim strBuf As String
        Dim strPath As String

        '▼(2006/05/17)
        If blnBackgroundSkip = True Then
            '背景ならば、背景をスキップ
            'colZukeisが全てクリアされたものでない場合は、ゴミが残るかも
            k = 1
            ' Walks backwards so that removing item k does not shift items still to be visited.
            ' The guard leaves the loop if j is beyond the current Count.
            For j = CShort(mcolZukeis.Count) To 1 Step -1
                If j > mcolZukeis.Count Then
                    Exit For
                End If
                k = j
                objZukei = CType(mcolZukeis.Item(CInt(k)), Zukei)
                ' intType 4 is the code this sub gives zktBackground rows. Removing them here
                ' means the background check near the end finds none in mcolZukeis unless one is
                ' added again in between.
                If objZukei.intType = 4 Then
                    mcolZukeis.Remove(CInt(k))   '背景除去
                End If
            Next
            ' Second pass, after the backgrounds are gone: drops every shape whose lngGroopNo is
            ' 0, so only grouped shapes from the earlier load remain.
            For j = CShort(mcolZukeis.Count) To 1 Step -1
                objZukei = CType(mcolZukeis.Item(CInt(j)), Zukei)
                If objZukei.lngGroopNo = 0 Then
                    mcolZukeis.Remove(CInt(j))   '共通図形除去
                End If
            Next
        End If
        '▲(2006/05/17)

        If intType = 0 Then
            ' intType 0 reads from tblZukeiD and leaves gintZumenType unchanged. Any other type
            ' reads tblZukei and records the type in gintZumenType, which every later
            ' tblZukeiKigou query filters on.
            gcmd.CommandText = "select * from tblZukeiD where ZumenID=" & CShort(intZumenID) & " and ZumenType=" & CShort(intType)
        Else
            gcmd.CommandText = "select * from tblZukei where ZumenID=" & CShort(intZumenID) & " and ZumenType=" & CShort(intType)
            gintZumenType = CShort(intType)
        End If

        ' One pass over the drawing rows. Each row yields at most one Zukei, except zktKigouRatio,
        ' which only sets the global symbol ratio.
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read
            Select Case gdbRD("ZukeiType").ToString
                Case "zktKigouRatio"
                    ' A zero ratio falls back to 1.0. The same zero-to-1.0 default is applied to
                    ' sngValue9 and Scale_S on every shape read in this sub.
                    gsngKigouRatio = CSngSafty(gdbRD("Value9").ToString)
                    If gsngKigouRatio = 0 Then
                        gsngKigouRatio = 1.0
                    End If
                Case "zktBackground"
                    ' Background rows fill only the position and size fields Value1, Value2,
                    ' Value5 and Value6; Value3, Value4, Value7 and Value8 stay as a new Zukei has
                    ' them.
                    objZukei = New Zukei
                    objZukei.intType = 4
                    objZukei.strStrings = CStr(gdbRD("Strings").ToString)
                    ' Value1 to Value8, KigouMove, KigouX and KigouY go through CInt, and Scale_S
                    ' through CSng. These throw on empty or non-numeric text, so those columns
                    ' must hold numbers. The other numeric columns go through the CLngSafty and
                    ' CSngSafty helpers instead.
                    objZukei.lngValue1 = CInt(gdbRD("Value1").ToString)
                    objZukei.lngValue2 = CInt(gdbRD("Value2").ToString)
                    objZukei.lngValue5 = CInt(gdbRD("Value5").ToString)
                    objZukei.lngValue6 = CInt(gdbRD("Value6").ToString)
                    objZukei.sngValue9 = CSngSafty(gdbRD("Value9").ToString)
                    If objZukei.sngValue9 = 0 Then
                        objZukei.sngValue9 = 1.0
                    End If
                    objZukei.lngGroopNo = CLngSafty(gdbRD("GroopNo").ToString)
                    objZukei.lngKikiType = CLngSafty(gdbRD("KikiType").ToString)
                    objZukei.lngDsize = CLngSafty(gdbRD("Dsize").ToString)
                    objZukei.lngDsizePos = CLngSafty(gdbRD("DsizePos").ToString)
                    objZukei.strKigou = CStr(gdbRD("Kigou").ToString)
                    objZukei.lngKigouPos = CLngSafty(gdbRD("KigouPos").ToString)
                    objZukei.strHinban = CStr(gdbRD("Hinban").ToString)
                    objZukei.lngRoomID = CLngSafty(gdbRD("RoomID").ToString)
                    objZukei.lngRoomIDSub = CLngSafty(gdbRD("RoomIDSub").ToString)

                    '色追加
                    objZukei.strColorCodeName = CStr(gdbRD("ColorCodeName").ToString)

                    '拡張項目を追加
                    objZukei.KigouMove = CInt(gdbRD("KigouMove").ToString)
                    objZukei.KigouX = CInt(gdbRD("KigouX").ToString)
                    objZukei.KigouY = CInt(gdbRD("KigouY").ToString)
                    objZukei.Scale_S = CSng(gdbRD("Scale_S").ToString)
                    If objZukei.Scale_S = 0 Then
                        objZukei.Scale_S = 1.0
                    End If

                    ' A background with blank Strings is not added. Otherwise, when its folder
                    ' differs (trimmed, ignoring case) from gIni.strWorkFolder joined with
                    ' KanriNo, only the file name is kept and placed in that folder. For example,
                    ' if GetFileName yields bg.bmp, the work folder is C:\work and KanriNo is 456,
                    ' the path becomes C:\work\456\bg.bmp. A blank file name keeps the stored
                    ' path.
                    If Trim(objZukei.strStrings) = "" Then
                    Else
                        strBuf = GetFileName(objZukei.strStrings)
                        strPath = GetFilePath(objZukei.strStrings)
                        If Trim(UCase(strPath)) <> Trim(UCase(gIni.strWorkFolder & "\" & L_W.KanriNo)) Then
                            If Trim(strBuf) <> "" Then
                                objZukei.strStrings = gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & strBuf
                            End If
                        End If
                        ' Backgrounds share frmMain.leadSub as their image loader; pictures below
                        ' get the same object.
                        objZukei.leadLoad = frmMain.leadSub
                        colZukeis.Add(objZukei)
                    End If
                    objZukei = Nothing
                ' Every other ZukeiType becomes a general shape. A name not listed in the mapping
                ' keeps the intType a new Zukei starts with, and the row is still read and
                ' filtered like the rest.
                Case Else
                    '標準図面（外枠あり）
                    objZukei = New Zukei
                    '拡張
                    Select Case gdbRD("ZukeiType").ToString
                        ' Maps each ZukeiType name to the numeric intType the rest of this sub
                        ' tests. For example, zktText gives 26, zktPicture 18, zktRangeArea 44,
                        ' zktRatio 45 and zktBezier3 46. The codes do not follow the order of the
                        ' names, so a new type needs a code not already used here or by the
                        ' background's 4.
                        Case "zktSymbolFan"
                            objZukei.intType = 5
                        Case "zktSymbolFan2"
                            objZukei.intType = 6
                        Case "zktSymbolFan3"
                            objZukei.intType = 7
                        Case "zktSymbolFan4"
                            objZukei.intType = 8
                        Case "zktSymbolFan5"
                            objZukei.intType = 9
                        Case "zktSymbolFan6"
                            objZukei.intType = 10
                        Case "zktSymbolFan7"
                            objZukei.intType = 11
                        Case "zktSymbolFan8"
                            objZukei.intType = 12
                        Case "zktSymbolFan9"
                            objZukei.intType = 13
                        Case "zktSymbolVent0"
                            objZukei.intType = 14
                        Case "zktSymbolVent1"
                            objZukei.intType = 15
                        Case "zktSymbolVent2"
                            objZukei.intType = 16
                        Case "zktLabel"
                            objZukei.intType = 17
                        Case "zktBox"
                            objZukei.intType = 0
                        Case "zktFillBox"
                            objZukei.intType = 19
                        Case "zktBoxNonArea"
                            objZukei.intType = 24
                        Case "zktFillBoxRange"
                            objZukei.intType = 20
                        Case "zktFillBoxGril"
                            objZukei.intType = 47
                        Case "zktFillBoxNetu"
                            objZukei.intType = 21
                        Case "zktFillBoxQhi"
                            objZukei.intType = 22
                        Case "zktFillBox30"
                            objZukei.intType = 23
                        Case "zktSymbolNano"
                            objZukei.intType = 51
                        Case "zktLine"
                            objZukei.intType = 25
                        Case "zktPicture"
                            objZukei.intType = 18
                            ' Only pictures among the general shapes are given frmMain.leadSub as
                            ' their loader.
                            objZukei.leadLoad = frmMain.leadSub
                        Case "zktText"
                            objZukei.intType = 26
                        Case "zktSymbolMainUnit"
                            objZukei.intType = 27
                        Case "zktSymbolMainUnit2"
                            objZukei.intType = 28
                        Case "zktSymbolJUnit"
                            objZukei.intType = 42
                        Case "zktSymbolHoodSp"
                            objZukei.intType = 29
                        Case "zktSymbolHoodEx"
                            objZukei.intType = 30
                        Case "zktSymbolVentBox"
                            objZukei.intType = 31
                        Case "zktSymbolYKan"
                            objZukei.intType = 32
                        Case "zktSymbolTYKan"
                            objZukei.intType = 54

                        Case "zktSymbolKKan"
                            objZukei.intType = 48
                        Case "zktSymbolFloorConnO"
                            objZukei.intType = 34
                        Case "zktSymbolFloorConnI"
                            objZukei.intType = 35
                        Case "zktSymbolAirOut"
                            objZukei.intType = 36
                        Case "zktSymbolAirIn"
                            objZukei.intType = 37
                        Case "zktSymbolAirOut2"
                            objZukei.intType = 38
                        Case "zktSymbolAirIn2"
                            objZukei.intType = 39
                        Case "zktSymbolAirOut3"
                            objZukei.intType = 40
                        Case "zktSymbolAirIn3"
                            objZukei.intType = 41
                        Case "zktSymbolChanber"
                            objZukei.intType = 33
                        Case "zktBezier"
                            objZukei.intType = 43
                        Case "zktRangeArea"
                            objZukei.intType = 44
                        Case "zktRatio"
                            objZukei.intType = 45
                        Case "zktBezier3"
                            objZukei.intType = 46

                        Case "zktSymbolDuctConn"
                            objZukei.intType = 49
                        Case "zktSymbolDamper"
                            objZukei.intType = 50

                        Case "zktAreaBox"
                            objZukei.intType = 53

                        Case "zktSymbolAirOutVHS"  '粗悪型
                            objZukei.intType = 55
                        Case "zktSymbolAirInVHS"  '粗悪型
                            objZukei.intType = 56
                        Case "zktSymbolAirInKitch"  '台所型
                            objZukei.intType = 57
                        Case "zktSymbolSensor"  '人感センサー
                            objZukei.intType = 58
                        Case "zktSymbolSBox"  'Sボックス
                            objZukei.intType = 59
                        Case "zktSymbolOutdoorUnit"  '屋外ユニット
                            objZukei.intType = 60
                        Case "zktSymbolRoofUnit"  '屋上ユニット
                            objZukei.intType = 61
                        Case "zktSymbolPACUnit"
                            objZukei.intType = 63
                        Case "zktSymbolFloorConnV"
                            objZukei.intType = 62

                        Case Else
                    End Select

                    '文字列専用
                    If Trim(gdbRD("Strings").ToString) = "" Then
                        objZukei.strStrings = ""
                    Else
                        objZukei.strStrings = CStr(gdbRD("Strings").ToString)
                    End If

                    ' Unlike the background branch, general shapes read all eight integer values.
                    objZukei.lngValue1 = CInt(gdbRD("Value1").ToString)
                    objZukei.lngValue2 = CInt(gdbRD("Value2").ToString)
                    objZukei.lngValue3 = CInt(gdbRD("Value3").ToString)
                    If objZukei.lngValue3 = &HFF00 Then
                        '0.5.0.1(2007/10/15)
                    End If
                    objZukei.lngValue4 = CInt(gdbRD("Value4").ToString)
                    objZukei.lngValue5 = CInt(gdbRD("Value5").ToString)
                    objZukei.lngValue6 = CInt(gdbRD("Value6").ToString)
                    objZukei.lngValue7 = CInt(gdbRD("Value7").ToString)
                    objZukei.lngValue8 = CInt(gdbRD("Value8").ToString)
                    objZukei.sngValue9 = CSngSafty(gdbRD("Value9").ToString)
                    If objZukei.sngValue9 = 0 Then
                        objZukei.sngValue9 = 1.0
                    End If
                    objZukei.lngGroopNo = CLngSafty(gdbRD("GroopNo").ToString)
                    objZukei.lngKikiType = CLngSafty(gdbRD("KikiType").ToString)
                    objZukei.lngDsize = CLngSafty(gdbRD("Dsize").ToString)
                    objZukei.lngDsizePos = CLngSafty(gdbRD("DsizePos").ToString)
                    objZukei.strKigou = CStr(gdbRD("Kigou").ToString)
                    objZukei.lngKigouPos = CLngSafty(gdbRD("KigouPos").ToString)
                    objZukei.strHinban = CStr(gdbRD("Hinban").ToString)
                    objZukei.lngRoomID = CLngSafty(gdbRD("RoomID").ToString)
                    objZukei.lngRoomIDSub = CLngSafty(gdbRD("RoomIDSub").ToString)

                    '色追加
                    objZukei.strColorCodeName = CStr(gdbRD("ColorCodeName").ToString)

                    '拡張項目を追加
                    objZukei.KigouMove = CInt(gdbRD("KigouMove").ToString)
                    objZukei.KigouX = CInt(gdbRD("KigouX").ToString)
                    objZukei.KigouY = CInt(gdbRD("KigouY").ToString)
                    objZukei.Scale_S = CSng(gdbRD("Scale_S").ToString)
                    If objZukei.Scale_S = 0 Then
                        objZukei.Scale_S = 1.0
                    End If

                    ' Filtering starts here. Types 44 and 45 are not added. Group 500 is added
                    ' only when blnBackgroundSkip is False, because 500 > 0 makes the skip test
                    ' true.
                    If objZukei.intType = 44 Then
                        '結線用範囲選択は取り込まない。
                    ElseIf objZukei.intType = 45 Then
                        '結線用範囲比率は取り込まない。
                    Else
                        If objZukei.lngGroopNo = 500 Then
                            If blnBackgroundSkip = True And objZukei.lngGroopNo > 0 Then
                                '既に標準図面を取り込んだ時対策

                            Else
                                colZukeis.Add(objZukei)
                            End If
                        Else
                            ' In comment-copy mode (gintCommentCopySw = 1), every grouped shape is
                            ' dropped when the skip flag is set. Text shapes (26) with a RoomID
                            ' are dropped, and so are text shapes with RoomID 0 in group 0.
                            ' Everything else is added, so the only text kept has RoomID 0 and a
                            ' non-zero group.
                            If gintCommentCopySw = 1 Then
                                '図面コメントコピー専用時は、非共通図面を取り込まない。
                                If blnBackgroundSkip = True And objZukei.lngGroopNo > 0 Then
                                    '既に標準図面を取り込んだ時対策
                                ElseIf (objZukei.intType = 26) And (objZukei.lngRoomID > 0) Then
                                Else
                                    If (objZukei.intType = 26) And (objZukei.lngRoomID = 0) And (objZukei.lngGroopNo = 0) Then
                                    Else
                                        '取り込むテキスト : 図面コメント（Room) or 制御機器コメント（Common）
                                        '取り込まないテキスト: 図面コメント（Non Room）
                                        colZukeis.Add(objZukei)
                                    End If
                                End If
                            Else
                                ' In normal mode with the skip flag set, groups 1 to 399 are
                                ' dropped; group 0 and groups 400 and up go on. Groups 800, 900
                                ' and 950 are then dropped when L_W.ZumenID is above 1. All
                                ' remaining shapes are added.
                                If blnBackgroundSkip = True And (objZukei.lngGroopNo > 0 And objZukei.lngGroopNo < 400) Then
                                    '既に標準図面を取り込んだ時対策

                                Else
                                    '室名表図・キッチンベンチ・残本数図の追加分は無視
                                    If L_W.ZumenID > 1 And (objZukei.lngGroopNo = 800 Or objZukei.lngGroopNo = 900 Or objZukei.lngGroopNo = 950) Then
                                    Else
                                        colZukeis.Add(objZukei)
                                    End If
                                End If
                            End If
                        End If
                    End If
                    '写真の場合、対象フォルダーに写真がない場合、初期化する。
                    'Ver0.8.5.0(2008/12/05)
                    If objZukei.intType = 18 Then
                        ' Runs for pictures in groups 1 to 399, whether or not the shape was added
                        ' above. If the stored path does not exist, GetHinbanFromPicFile takes the
                        ' file name, or the whole string when GetFilePath finds no folder, and
                        ' derives a part number. SetPicFile then builds the replacement path from
                        ' it.
                        If objZukei.lngGroopNo > 0 And objZukei.lngGroopNo < 400 Then
                            If My.Computer.FileSystem.FileExists(objZukei.strStrings) = False Then
                                Dim sPath As String
                                Dim strHinban As String

                                sPath = objZukei.strStrings
                                strHinban = ""
                                If GetFilePath(sPath) <> "" Then
                                    sPath = GetFileName(sPath)
                                End If
                                strHinban = GetHinbanFromPicFile(sPath)
                                objZukei.strStrings = SetPicFile(strHinban)
                            End If
                        End If
                    End If
                    objZukei = Nothing
            End Select
        Loop
        ' Closing here frees gdbRD, which later queries in this sub reuse.
        gdbRD.Close()

        '▼(2006/06/14)
        '画像サイズの補正
        For Each objZukei In colZukeis
            ' Fills a missing size (lngValue8 = 0) for vent symbols 14 to 16 from lngValue7. A
            ' value of 0 gives &H64 (100), 1 gives &H46 (70), 2 gives &H28 (40), and anything else
            ' 100. A non-zero lngValue8 is left as is.
            Select Case objZukei.intType
                Case 14, 15, 16
                    '換気扇グリル
                    If objZukei.lngValue8 = 0 Then
                        Select Case objZukei.lngValue7
                            Case 0
                                objZukei.lngValue8 = &H64
                            Case 1
                                objZukei.lngValue8 = &H46
                            Case 2
                                objZukei.lngValue8 = &H28

                            Case Else
                                objZukei.lngValue8 = &H64   '100%
                        End Select
                    End If
            End Select
        Next
        '▲(2006/06/14)

        For Each objZukei In colZukeis
            Select Case objZukei.intType
                Case 19 'ZktFillBox （四角）
                    ' For fill boxes in group 0 that carry a part number, the first tbl_Hontai row
                    ' for GetMainPN of that part gives SizeD and SizeW. When the unit is square
                    ' (SizeW > 0 and SizeW = SizeD) and lngValue7 differs from lngValue5,
                    ' lngValue7 takes lngValue5. For example, Value5 300, Value7 250 and SizeW =
                    ' SizeD = 200 give Value7 300. With no row both sizes stay 0 and nothing
                    ' changes.
                    If objZukei.strHinban <> "" And objZukei.lngGroopNo = 0 Then
                        Dim strMainPN As String
                        Dim lngSizeD As Short
                        Dim lngSizeW As Short

                        strMainPN = GetMainPN(objZukei.strHinban)
                        lngSizeD = 0
                        lngSizeW = 0

                        ' Doubling apostrophes keeps a quote inside the part number from ending
                        ' the SQL string literal; the same escaping is used for every part-number
                        ' filter below.
                        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strMainPN, "'", "''") & "' Order by MainPN"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do While gdbRDMst.Read
                            lngSizeD = CIntSafty(gdbRDMst("SizeD").ToString)
                            lngSizeW = CIntSafty(gdbRDMst("SizeW").ToString)
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                        If (objZukei.lngValue5 <> objZukei.lngValue7) Then
                            If lngSizeW > 0 And lngSizeW = lngSizeD Then
                                objZukei.lngValue7 = objZukei.lngValue5
                            End If
                        End If

                    End If
            End Select
        Next

        ' The legend flags are reset first, so a missing tblHinGroupName_ACHRate row leaves them
        ' all at 0 rather than at the previous drawing's values.
        gintLegend_Notch_M = 0
        gintLegend_HoodCLR_M = 0
        gintLegend_fan = 0
        gintLegend_filterunit = 0
        gintLegend_grille = 0
        gintLegend_hood = 0
        gintLegend_branch = 0
        gintLegend_duct = 0
        gintLegend_switch = 0

        ' Both master databases are opened. PlanGroupNo 1 sends the query to the PES connection;
        ' any other value sends it to the SP connection.
        Call OpenAutoPESDB()

        Call OpenAutoSPDB()
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If
        ' Only the first row in RecNo order is used; Exit Do leaves the loop after it.
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        Do While gdbRDMstHinAuto.Read
            gintLegend_Notch_M = CIntSafty(gdbRDMstHinAuto("legend_notch").ToString)
            gintLegend_HoodCLR_M = CIntSafty(gdbRDMstHinAuto("legend_HoodCLR").ToString)
            ' When gIni.intEcoMode is 1 and intCustomer and intEigyou are both 0,
            ' legend_HoodCLR_PES overrides legend_HoodCLR. A value of 0 gives 0 and 1 gives 1. A
            ' value of 2 gives 1 below PlanNo 50 and 0 from 50 up, and 3 does the reverse. For
            ' example, 2 with PlanNo 60 gives 0. Any other value keeps legend_HoodCLR.
            If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
                Select Case CIntSafty(gdbRDMstHinAuto("legend_HoodCLR_PES").ToString)
                    Case 0
                        If L_W.PlanNo < 50 Then
                            gintLegend_HoodCLR_M = 0
                        Else
                            '連番が50を超えると逆になるもの
                            gintLegend_HoodCLR_M = 0
                        End If
                    Case 1
                        If L_W.PlanNo < 50 Then
                            gintLegend_HoodCLR_M = 1
                        Else
                            '連番が50を超えると逆になるもの
                            gintLegend_HoodCLR_M = 1
                        End If
                    Case 2
                        If L_W.PlanNo < 50 Then
                            gintLegend_HoodCLR_M = 1
                        Else
                            '連番が50を超えると逆になるもの
                            gintLegend_HoodCLR_M = 0
                        End If
                    Case 3
                        If L_W.PlanNo < 50 Then
                            gintLegend_HoodCLR_M = 0
                        Else
                            '連番が50を超えると逆になるもの
                            gintLegend_HoodCLR_M = 1
                        End If
                End Select

            Else
                '今まで通り
            End If
            ' The remaining legend switches come straight from the row, with no mode override.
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

        ' Per-drawing override: a tblZukeiKigou row with Hinban 'legend_notch' for this drawing
        ' and type supplies gintLegend_Notch_D from its Kigou column. j records whether such a row
        ' was found, and without one the master value is copied.
        j = 0
        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
            & intZumenID & " AND ZumenType=" & gintZumenType & " AND Hinban='legend_notch'"
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read
            gintLegend_Notch_D = CIntSafty(gdbRD("Kigou").ToString)
            j = 1
            Exit Do
        Loop
        gdbRD.Close()
        If j = 0 Then
            gintLegend_Notch_D = gintLegend_Notch_M
        End If
        j = 0
        ' Same override pattern for legend_HoodCLR, falling back to the master
        ' gintLegend_HoodCLR_M.
        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
            & intZumenID & " AND ZumenType=" & gintZumenType & " AND Hinban='legend_HoodCLR'"
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read
            gintLegend_HoodCLR_D = CIntSafty(gdbRD("Kigou").ToString)
            j = 1
            Exit Do
        Loop
        gdbRD.Close()
        If j = 0 Then
            gintLegend_HoodCLR_D = gintLegend_HoodCLR_M
        End If

        '表題域分離
        gintHanreiBunri = 0
        ' gintHanreiBunri stays 0 unless this drawing has a 'HanreiBunri' row. Unlike the two
        ' legend flags above, it has no master fallback.
        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
            & intZumenID & " AND ZumenType=" & gintZumenType & " AND Hinban='HanreiBunri'"
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read
            gintHanreiBunri = CIntSafty(gdbRD("Kigou").ToString)
            Exit Do
        Loop
        gdbRD.Close()

        ' Type-0 drawings rebuild each shape's symbol (strKigou) and equipment type (lngKikiType)
        ' from tblZukeiKigou, using the legend flags just loaded. The stored values move to
        ' strKigouBak and lngKikiTypeBak and are cleared first. A shape with a blank part number
        ' therefore ends with an empty symbol and type 0.
        If intType = 0 Then
            '図面図面（旧）の場合のフード設定
            '新基本図面の処理をベースに変更
            Dim strHinCode As String
            Dim intKikiType As Short
            Dim strHinCode_P As String
            Dim strHinCode_P2 As String
            Dim HoodCLR As String
            Dim intArrayHin2() As String
            Dim strArrayHin() As String
            Dim strArrayHin2() As String
            Dim intDirection As Short
            Dim intBuzaiID As Short
            Dim intFanBuzaiID As Short
            Dim intKikiTypeOld As Short
            Dim sngNotchX As Single
            Dim strAddPN As String
            Dim intNotch As Short
            Dim lngHontID As Short
            Dim lngDirection As Integer
            ' intKikiType and intDirection are set only here, before the loop. A symbol letter not
            ' handled below keeps the previous shape's intKikiType. intDirection keeps its last
            ' value for shapes other than A, a, G and H.
            strHinCode = ""
            intKikiType = 0
            j = 0
            ReDim intArrayHin2(-1)
            intDirection = 0
            For Each objZukei In colZukeis
                '逆転接続用フードの方向に合わせた機器記号変換
                objZukei.strKigouBak = objZukei.strKigou
                objZukei.strKigou = ""

                objZukei.lngKikiTypeBak = objZukei.lngKikiType
                objZukei.lngKikiType = 0

                ' For A, a, G and H the direction is the tenth comma-separated field of strStrings
                ' (index 9). Fewer than ten fields makes the index throw.
                If (objZukei.strKigouBak = "A") Or (objZukei.strKigouBak = "a") Or (objZukei.strKigouBak = "G") Or (objZukei.strKigouBak = "H") Then
                    intArrayHin2 = objZukei.strStrings.Split(","c)
                    intDirection = CIntSafty(intArrayHin2(9))
                End If

                If Trim(objZukei.strHinban) <> "" Then
                    '機器自体のコード取得
                    strHinCode = Trim(objZukei.strHinban)

                    ReDim strArrayHin(-1)
                    intBuzaiID = 0
                    intKikiTypeOld = 0
                    ' Field 6 of strStrings is the part's BuzaiID; CShort throws if that field is
                    ' missing or not numeric. Dp1 of the first tblBuzaiD row becomes
                    ' intKikiTypeOld, which stays 0 when no row exists.
                    strArrayHin = objZukei.strStrings.Split(","c)
                    intBuzaiID = CShort(strArrayHin(6))

                    gcmd.CommandText = "select * from tblBuzaiD WHERE BuzaiID=" & intBuzaiID & " ORDER BY BuzaiID"
                    gdbRD = gcmd.ExecuteReader
                    Do While gdbRD.Read
                        intKikiTypeOld = CIntSafty(gdbRD("Dp1").ToString)
                        Exit Do
                    Loop
                    gdbRD.Close()

                    sngNotchX = 0
                    ' For old types 2, 3, 4, 41 and 42, the connection length Dlen is read. Type 2
                    ' matches the part as BuzaiID_2 and the others as BuzaiID_1. sngNotchX later
                    ' forms the NotchType filter: Dlen 1.5 gives '1.5m'. It stays 0 when no
                    ' connection row exists.
                    If intKikiTypeOld = 41 Or intKikiTypeOld = 42 Or intKikiTypeOld = 2 Or intKikiTypeOld = 3 Or intKikiTypeOld = 4 Then
                        If intKikiTypeOld = 2 Then
                            gcmd.CommandText = "select * from tblConnD WHERE BuzaiID_2=" & intBuzaiID & " ORDER BY BuzaiID_2"
                        Else
                            gcmd.CommandText = "select * from tblConnD WHERE BuzaiID_1=" & intBuzaiID & " ORDER BY BuzaiID_1"
                        End If
                        gdbRD = gcmd.ExecuteReader
                        Do While gdbRD.Read
                            sngNotchX = CSngSafty(gdbRD("Dlen").ToString)
                            Exit Do
                        Loop
                        gdbRD.Close()
                    End If

                    ' Maps the saved symbol letter to the equipment type used in the lookup. For A
                    ' and a over old type 3, a saved 43 is kept; otherwise the type is 430 +
                    ' direction, so direction 2 gives 432. Over old type 4, direction 1 gives 4401
                    ' and any other direction gives 44. G and H follow the same pattern with 33,
                    ' 330 and 3401. E and F become 441/442 or 341/342 over old types 41/42.
                    Select Case objZukei.strKigouBak
                        Case "D"
                            intKikiType = 1
                        Case "V"
                            intKikiType = 2
                        Case "v"
                            intKikiType = 2
                        Case "J"
                            intKikiType = 4
                        Case "A", "a"
                            If intKikiTypeOld = 3 Then
                                If objZukei.lngKikiTypeBak = 43 Then
                                    intKikiType = 43
                                Else
                                    intKikiType = 430 + intDirection
                                End If
                            ElseIf intKikiTypeOld = 4 Then
                                intKikiType = 44
                                If objZukei.lngKikiTypeBak = 44 Then
                                    intKikiType = 44
                                Else
                                    Select Case intDirection
                                        Case 0
                                            intKikiType = 44
                                        Case 1
                                            intKikiType = 4400 + intDirection
                                    End Select
                                End If
                            ElseIf intKikiTypeOld = 1 Then
                                intKikiType = 41
                            ElseIf intKikiTypeOld = 2 Then
                                intKikiType = 42
                            Else
                                intKikiType = 4
                            End If
                        Case "G", "H"
                            If intKikiTypeOld = 3 Then
                                If objZukei.lngKikiTypeBak = 33 Then
                                    intKikiType = 33
                                Else
                                    intKikiType = 330 + intDirection
                                End If
                            ElseIf intKikiTypeOld = 4 Then
                                intKikiType = 34
                                If objZukei.lngKikiTypeBak = 34 Then
                                    intKikiType = 34
                                Else
                                    Select Case intDirection
                                        Case 0
                                            intKikiType = 34
                                        Case 1
                                            intKikiType = 3400 + intDirection
                                    End Select
                                End If
                            ElseIf intKikiTypeOld = 1 Then
                                intKikiType = 31
                            ElseIf intKikiTypeOld = 2 Then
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
                            If intKikiTypeOld = 41 Or intKikiTypeOld = 42 Then
                                intKikiType = 400 + intKikiTypeOld
                            End If
                        Case "F"
                            intKikiType = 3
                            If intKikiTypeOld = 41 Or intKikiTypeOld = 42 Then
                                intKikiType = 300 + intKikiTypeOld
                            End If
                        ' P and p restore the saved symbol and type. Setting intKikiType to 0
                        ' stops the provisional assignment below from replacing them, though a
                        ' matching lookup row can still overwrite them.
                        Case "P", "p"
                            objZukei.strKigou = objZukei.strKigouBak
                            objZukei.lngKikiType = objZukei.lngKikiTypeBak
                            intKikiType = 0
                        Case "C", "c"
                            intKikiType = 6
                        Case "B"
                            intKikiType = 7
                        Case "K"
                            intKikiType = 8
                        Case "T"
                            Dim intConnect As Short
                            Dim intCode As Short
                            intKikiType = 9
                            intConnect = 2
                            intCode = 0
                            ' T reads the branch Code for this part with connect = 2 and adds it
                            ' to 90, so Code 3 gives 93. t adds the Code to 70 instead. A missing
                            ' row leaves Code 0, giving 90 or 70.
                            gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & Replace(strHinCode, "'", "''") & "' AND connect=" & intConnect & " Order by PN_branchY"
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do While gdbRDMst.Read
                                intCode = CIntSafty(gdbRDMst("Code").ToString)
                                Exit Do
                            Loop
                            gdbRDMst.Close()
                            intKikiType = 90 + intCode
                        Case "t"
                            Dim intConnect As Short
                            Dim intCode As Short
                            intKikiType = 7
                            intConnect = 2
                            intCode = 0
                            gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & Replace(strHinCode, "'", "''") & "' AND connect=" & intConnect & " Order by PN_branchY"
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do While gdbRDMst.Read
                                intCode = CIntSafty(gdbRDMst("Code").ToString)
                                Exit Do
                            Loop
                            gdbRDMst.Close()
                            intKikiType = 70 + intCode
                        Case "M"
                            intKikiType = 10
                    End Select
                    ' Provisional type: it stays if no tblZukeiKigou row matches, and is replaced
                    ' by the row's KikiType if one does.
                    If intKikiType <> 0 Then
                        objZukei.lngKikiType = intKikiType
                    End If

                    strAddPN = Get_addPN(strHinCode)
                    ReDim strArrayHin2(-1)
                    intFanBuzaiID = 0
                    intNotch = 0
                    HoodCLR = ""
                    lngHontID = 0
                    lngDirection = 0
                    ' For fan symbols D, V and v, the fan's first tblHinbanD row supplies Hinban &
                    ' Opt, SelectNotch, Rotation and HontID, and Hinban & Opt replaces strHinCode.
                    ' These values drive the notch and HoodCLR checks when tblZukeiKigou is read.
                    ' With no row, strHinCode keeps the shape's own part number.
                    If (objZukei.strKigouBak = "D") Or (objZukei.strKigouBak = "V") Or (objZukei.strKigouBak = "v") Then
                        '換気扇の場合、HoodCLRを取得する。
                        '換気扇は、同じ型番・同じノッチNoで見付かったレコードのHoodCLRで決定する。
                        strArrayHin2 = objZukei.strStrings.Split(","c)
                        intFanBuzaiID = CShort(strArrayHin2(6))

                        gcmd.CommandText = "select * from tblHinbanD WHERE BuzaiID=" & intFanBuzaiID & " ORDER BY BuzaiID"
                        gdbRD = gcmd.ExecuteReader
                        Do While gdbRD.Read
                            strHinCode = CStr(gdbRD("Hinban").ToString) & CStr(gdbRD("Opt").ToString)
                            intNotch = CIntSafty(gdbRD("SelectNotch").ToString)
                            lngDirection = CLngSafty(gdbRD("Rotation").ToString)
                            lngHontID = CIntSafty(gdbRD("HontID").ToString)
                            Exit Do
                        Loop
                        gdbRD.Close()

                        ' HoodCLR is filled by getHoodCLR only when IsKityou_Kabe_New returns 1.
                        ' Otherwise it stays empty and, with the HoodCLR legend flag on, matches
                        ' only a blank HoodCLR column.
                        If IsKityou_Kabe_New(GetKikiFlg_N(strHinCode)) = 1 Then
                            '壁付であれば、該当するコードを取得する。
                            HoodCLR = getHoodCLR(strHinCode, lngHontID, intFanBuzaiID, 1)
                        Else
                            HoodCLR = ""
                        End If

                        ' Rotation 1 survives only for duct fans that are not bath fans, which
                        ' switch intKikiType to 11 (D) or 21 (V, v). This comes after the
                        ' provisional assignment, so the shape takes 11 or 21 only from a lookup
                        ' row or from the unmatched-fan step further down.
                        If lngDirection = 1 Then
                            '右吹出のみ使用可能
                            '壁付天井付は左のみの為、削除を行う。
                            If IsBath_All(GetKikiFlg_N(strHinCode)) = 1 Then
                                lngDirection = 0
                            Else
                                If IsDuctFan(GetKikiFlg_N(strHinCode)) = 0 Then
                                    lngDirection = 0
                                Else
                                    If objZukei.strKigouBak = "D" Then
                                        intKikiType = 11
                                    Else
                                        intKikiType = 21
                                    End If
                                End If
                            End If
                        End If

                        ' For natural-intake hoods the HontID is read again. When getSizenYhood
                        ' returns a non-empty code, that code replaces strHinCode for every lookup
                        ' that follows.
                        If IsSizen_YHood(GetKikiFlg_N(strHinCode)) = 1 Then
                            Dim lngHontID2 As Short
                            Dim strHinCode_addPN As String
                            lngHontID2 = 0
                            '自然吸気用フードの場合、フードのPNの変更を行う。
                            '換気扇は、再度、HontIDを取得する。
                            gcmd.CommandText = "select * from tblHinbanD WHERE BuzaiID=" & intFanBuzaiID & " ORDER BY BuzaiID"
                            gdbRD = gcmd.ExecuteReader
                            Do While gdbRD.Read
                                lngHontID2 = CIntSafty(gdbRD("HontID").ToString)
                                Exit Do
                            Loop
                            gdbRD.Close()

                            strHinCode_addPN = ""
                            strHinCode_addPN = getSizenYhood(lngHontID2)
                            If strHinCode_addPN <> "" Then
                                '自然吸気用フードに変更を行う。
                                strHinCode = strHinCode_addPN
                            End If
                        End If
                    End If

                    ' Two alternative keys for matching Hinban: the main part number, and the form
                    ' GetHinban_P returns.
                    strHinCode_P = ""
                    strHinCode_P = GetMainPN(strHinCode)

                    strHinCode_P2 = ""
                    strHinCode_P2 = GetHinban_P(strHinCode)
                    j = 0

                    ' Builds the first lookup by symbol letter; later Ifs overwrite CommandText,
                    ' so the last applicable rule wins. For A, a, G and H the final query matches
                    ' strHinCode exactly, plus NotchType over old types 2, 3 and 4, so the
                    ' GetHinban_P alternative is dropped. X and Y match the fixed Hinban 'VHS' or
                    ' 'HS'. E and F over old types 41/42 add the NotchType filter.
                    Select Case objZukei.strKigouBak
                        Case "A", "G", "H", "E", "F", "X", "Y", "h", "a"
                            gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
                                & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND ( Hinban='" & Replace(strHinCode, "'", "''") & "' OR Hinban='" & Replace(strHinCode_P2, "'", "''") & "' )"

                            If objZukei.strKigouBak = "X" Then
                                gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
                                & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND Hinban='VHS'"
                            End If
                            If objZukei.strKigouBak = "Y" Then
                                gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
                                & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND Hinban='HS'"
                            End If

                            If objZukei.strKigouBak = "E" Or objZukei.strKigouBak = "F" Then
                                If intKikiTypeOld = 41 Or intKikiTypeOld = 42 Then
                                    gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
                                        & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND ( Hinban='" & Replace(strHinCode, "'", "''") & "' OR Hinban='" & Replace(strHinCode_P2, "'", "''") & "' ) AND NotchType='" & CStr(sngNotchX) & "m'"
                                End If
                            End If

                            If objZukei.strKigouBak = "A" Or objZukei.strKigouBak = "a" Or objZukei.strKigouBak = "G" Or objZukei.strKigouBak = "H" Then
                                Select Case intKikiTypeOld
                                    Case 2, 3, 4
                                        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
                                        & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND Hinban='" & Replace(strHinCode, "'", "''") & "' AND NotchType='" & CStr(sngNotchX) & "m'"
                                    Case Else
                                        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
                                        & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND Hinban='" & Replace(strHinCode, "'", "''") & "'"
                                End Select
                            End If

                        ' Fans match either the full code or its main part number.
                        Case "D", "V", "v"
                            gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
                                & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND ( Hinban='" & Replace(strHinCode, "'", "''") & "' OR Hinban='" & Replace(strHinCode_P, "'", "''") & "')"

                        ' T matches on equipment type alone, so the first row of that type for the
                        ' drawing wins.
                        Case "T"
                            gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
                                & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType

                        ' Any other letter tries all three forms of the part number.
                        Case Else
                            gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
                                & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND ( Hinban='" & Replace(strHinCode, "'", "''") & "' OR Hinban='" & Replace(strHinCode_P, "'", "''") & "' OR Hinban='" & Replace(strHinCode_P2, "'", "''") & "' )"

                    End Select
                    'Ver1.7.5.7(2010/02/10)

                    gdbRD = gcmd.ExecuteReader
                    ' The first acceptable row sets strKigou and lngKikiType and sets j to 1;
                    ' non-fan symbols accept the first row. Fans skip rows whose SelectNotch
                    ' differs from the fan's notch when gintLegend_Notch_D is 1. They also skip
                    ' rows whose trimmed HoodCLR differs when gintLegend_HoodCLR_D is 1. With both
                    ' flags at 1, notch 2 and an empty HoodCLR, only a row with SelectNotch 2 and
                    ' a blank HoodCLR is taken.
                    Do While gdbRD.Read

                        '記号修正
                        If (objZukei.strKigouBak = "D") Or _
                        (objZukei.strKigouBak = "V") Or _
                        (objZukei.strKigouBak = "v") Then

                            'Notchが指定であれば、Notchも確認する。
                            'HoodCLRが指定であれば、HoodCLRも確認する。
                            If gintLegend_Notch_D = 1 Then
                                If CIntSafty(gdbRD("SelectNotch").ToString) = intNotch Then
                                    If gintLegend_HoodCLR_D = 1 Then

                                        If Trim(gdbRD("HoodCLR").ToString) = HoodCLR Then
                                            objZukei.strKigou = CStr(gdbRD("Kigou").ToString)

                                            objZukei.lngKikiType = CInt(gdbRD("KikiType").ToString)


                                            j = 1
                                            Exit Do
                                        End If
                                    Else
                                        objZukei.strKigou = CStr(gdbRD("Kigou").ToString)
                                        objZukei.lngKikiType = CInt(gdbRD("KikiType").ToString)

                                        j = 1
                                        Exit Do
                                    End If
                                End If
                            Else
                                If gintLegend_HoodCLR_D = 1 Then

                                    If Trim(gdbRD("HoodCLR").ToString) = HoodCLR Then
                                        objZukei.strKigou = CStr(gdbRD("Kigou").ToString)
                                        objZukei.lngKikiType = CInt(gdbRD("KikiType").ToString)

                                        j = 1
                                        Exit Do
                                    End If
                                Else
                                    objZukei.strKigou = CStr(gdbRD("Kigou").ToString)
                                    objZukei.lngKikiType = CInt(gdbRD("KikiType").ToString)

                                    j = 1
                                    Exit Do
                                End If
                            End If

                        Else
                            objZukei.strKigou = CStr(gdbRD("Kigou").ToString)
                            objZukei.lngKikiType = CInt(gdbRD("KikiType").ToString)

                            j = 1
                            Exit Do
                        End If
                    Loop
                    gdbRD.Close()

                    ' Second try for A, a, G and H: widens the match to strHinCode or the
                    ' GetHinban_P form, and keeps the NotchType filter over old types 2, 3 and 4.
                    If j = 0 Then
                        Select Case objZukei.strKigouBak
                            Case "A", "G", "H", "a"
                                Select Case intKikiTypeOld
                                    Case 2, 3, 4
                                        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
                                        & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND ( Hinban='" & Replace(strHinCode, "'", "''") & "' OR Hinban='" & Replace(strHinCode_P2, "'", "''") & "' ) AND NotchType='" & CStr(sngNotchX) & "m'"
                                    Case Else
                                        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
                                        & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND ( Hinban='" & Replace(strHinCode, "'", "''") & "' OR Hinban='" & Replace(strHinCode_P2, "'", "''") & "' )"
                                End Select
                                gdbRD = gcmd.ExecuteReader
                                Do While gdbRD.Read
                                    objZukei.strKigou = CStr(gdbRD("Kigou").ToString)
                                    objZukei.lngKikiType = CInt(gdbRD("KikiType").ToString)

                                    j = 1
                                    Exit Do
                                Loop
                                gdbRD.Close()
                        End Select
                    End If


                    'フード等で該当する図記号がない場合
                    'フードは、再検索するようにする。2010/06/11
                    If j = 0 And intKikiTypeOld = 3 Then
                        ' For old type 3, a direction-specific type collapses to its base: 330 to
                        ' 339 become 33, and 430 to 439 become 43, so 432 becomes 43. The search
                        ' then matches any Hinban beginning with strHinCode. intKikiType itself
                        ' changes, so later fallbacks use the collapsed value.
                        If intKikiType >= 330 And intKikiType <= 339 Then
                            intKikiType = 33
                        Else
                            If intKikiType >= 430 And intKikiType <= 439 Then
                                intKikiType = 43
                            End If
                        End If
                        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
                            & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND Hinban LIKE '" & Replace(strHinCode, "'", "''") & "%'"
                        gdbRD = gcmd.ExecuteReader
                        Do While gdbRD.Read
                            objZukei.strKigou = CStr(gdbRD("Kigou").ToString)

                            objZukei.lngKikiType = CInt(gdbRD("KikiType").ToString)
                            j = 1
                            Exit Do
                        Loop
                        gdbRD.Close()
                    End If

                    If j = 0 And intKikiTypeOld = 4 Then
                        ' Old type 4 collapses the same way: 3401 to 3409 become 34, and 4401 to
                        ' 4409 become 44.
                        If intKikiType >= 3401 And intKikiType <= 3409 Then
                            intKikiType = 34
                        Else
                            If intKikiType >= 4401 And intKikiType <= 4409 Then
                                intKikiType = 44
                            End If
                        End If
                        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
                            & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND Hinban LIKE '" & Replace(strHinCode, "'", "''") & "%'"
                        gdbRD = gcmd.ExecuteReader
                        Do While gdbRD.Read
                            objZukei.strKigou = CStr(gdbRD("Kigou").ToString)

                            objZukei.lngKikiType = CInt(gdbRD("KikiType").ToString)
                            j = 1
                            Exit Do
                        Loop
                        gdbRD.Close()
                    End If


                    ' j = 2 marks E and F over old types 41/42 as finished without a match. They
                    ' skip the final prefix search and keep the provisional 441/442 or 341/342
                    ' type with an empty symbol.
                    If j = 0 Then
                        If (objZukei.strKigouBak = "E" Or objZukei.strKigouBak = "F") Then
                            If intKikiTypeOld = 41 Or intKikiTypeOld = 42 Then
                                j = 2
                            End If
                        End If
                    End If

                    If j = 0 Then
                        If (objZukei.strKigouBak = "D") Or (objZukei.strKigouBak = "V") Or (objZukei.strKigouBak = "v") Then
                            ' Unmatched duct fans still take type 11 or 21 from the rotation
                            ' check. Their symbol stays empty unless the prefix search below finds
                            ' a row.
                            If intKikiType = 11 Or intKikiType = 21 Then
                                objZukei.lngKikiType = intKikiType
                            End If
                        End If
                    End If

                    ' Last resort for every shape still unmatched: the first row of the current
                    ' intKikiType whose Hinban starts with strHinCode.
                    If j = 0 Then
                        gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" _
                            & intZumenID & " AND ZumenType=" & gintZumenType & " AND KikiType=" & intKikiType & " AND Hinban LIKE '" & Replace(strHinCode, "'", "''") & "%'"
                        gdbRD = gcmd.ExecuteReader
                        Do While gdbRD.Read
                            objZukei.strKigou = CStr(gdbRD("Kigou").ToString)

                            objZukei.lngKikiType = CInt(gdbRD("KikiType").ToString)
                            j = 1
                            Exit Do
                        Loop
                        gdbRD.Close()
                    End If

                End If
            Next

        End If

        Dim strKigou As String
        Dim strKigoutmp As String
        Dim intTarget As Short
        Dim strKigouArray() As String
        For Each objZukei In colZukeis
            ' Applies to every group-0 shape, whatever the drawing type. When
            ' SplitStringByDelimiter returns more than 1, the symbol is cut to the part before the
            ' first '-'. For shapes with a part number, the suffix from getHoodKigou is then
            ' appended: 'F1-H2' with suffix 'H3' becomes 'F1-H3', and with no suffix 'F1'. Shapes
            ' without a part number keep their symbol, dash included.
            If objZukei.lngGroopNo = 0 Then
                Dim strHinban As String

                strHinban = objZukei.strHinban
                strKigou = objZukei.strKigou
                strKigoutmp = ""
                ReDim strKigouArray(-1)
                intTarget = SplitStringByDelimiter(strKigou, strKigouArray, "-")
                If intTarget > 1 Then
                    strKigou = strKigouArray(0)

                End If
                If strHinban <> "" Then

                    strKigoutmp = getHoodKigou(objZukei, intType, 0)
                    If strKigoutmp <> "" Then
                        '機器の記号に追加する
                        objZukei.strKigou = strKigou & "-" & strKigoutmp
                    Else
                        '追加する記号が無い時は、取り込んだ記号のみ
                        objZukei.strKigou = strKigou
                    End If
                End If
            End If
        Next

        '２－２．　背景図面を配置された白図面を行う。（全ての図面を対象とする）
        '【グループが０の場合は、何もそのままにする】
        Dim blnBackgroundInserted As Boolean
        Dim lngOrgW As Double
        Dim sngOrgH As Double
        Dim lngPIC1_H As Integer
        Dim lngPIC1_W As Integer
        Dim lngPIC1_CT As Integer
        Dim lngPIC1_CL As Integer
        Dim sngRatio_di As Double
        Dim sngRatio_org As Double
        blnBackgroundInserted = False
        ' Looks only in mcolZukeis for an existing background. If there is none, the file named at
        ' flexZumen(1, intZumenID - 1) is loaded into frmMain.leadSub to read its bitmap width and
        ' height.
        For Each objZukei In mcolZukeis
            If objZukei.intType = 4 Then
                blnBackgroundInserted = True
                Exit For
            End If
        Next
        If blnBackgroundInserted = False Then
            frmMain.leadSub.Load(gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & frmMain.flexZumen(1, intZumenID - 1).Value, 24, 1, 1) '背景ファイル名

            lngOrgW = frmMain.leadSub.BitmapWidth
            sngOrgH = frmMain.leadSub.BitmapHeight

            '配置は4種ある
            If L_W.PlanNo < 50 Then
                If intType = 1 Then
                    '３．　案内図の標準図面を呼び出す。
                    lngPIC1_H = LayIni.Heihgt0  'iniファイルから
                    lngPIC1_W = LayIni.Wide0    'iniファイルから
                    lngPIC1_CT = LayIni.CenterTop0    'iniファイルから
                    lngPIC1_CL = LayIni.CenterLeft0    'iniファイルから

                Else
                    '３．　標準図面を呼び出す。
                    lngPIC1_H = LayIni.Heihgt1  'iniファイルから
                    lngPIC1_W = LayIni.Wide1    'iniファイルから
                    lngPIC1_CT = LayIni.CenterTop1    'iniファイルから
                    lngPIC1_CL = LayIni.CenterLeft1    'iniファイルから
                End If
            Else
                If intType = 1 Then
                    '３．　案内図の標準図面を呼び出す。
                    lngPIC1_H = 148
                    lngPIC1_W = 210
                    lngPIC1_CT = 180
                    lngPIC1_CL = 200

                Else
                    '３．　標準図面を呼び出す。
                    lngPIC1_H = 148
                    lngPIC1_W = 210
                    lngPIC1_CT = 180
                    lngPIC1_CL = 200
                End If
            End If

            '枠内サイズ
            '２．　行政枠（Grey線)サイズに合わせる。

            If lngPIC1_W * 0.9 / lngOrgW < lngPIC1_H * 0.9 / sngOrgH Then
                '⑥　Diの比率により、変更する。
                '横にあわせたほうが小さくなる
                sngRatio_di = m2b(CInt(lngPIC1_W * 0.9)) / lngOrgW

            Else
                '⑥　Diの比率により、変更する。
                '縦にあわせたほうが小さくなる
                sngRatio_di = m2b(CInt(lngPIC1_H * 0.9)) / sngOrgH

            End If

            ' sngRatio_di scales the image to fit 90 % of the frame on its tighter side. With a
            ' 210 × 148 frame and a 2000 × 1000 image, 189/2000 = 0.0945 is below 133.2/1000 =
            ' 0.1332, so width decides and m2b(189)/2000 is used. L_W.Ratio is held at 1.0 while
            ' the m2t conversions run and is restored afterwards.
            sngRatio_org = L_W.Ratio
            L_W.Ratio = 1.0
            objZukei = New Zukei
            objZukei.intType = 4

            ' Value1 and Value2 place the scaled image's top-left corner half its size left of and
            ' above (CenterLeft, CenterTop), which centres the image there. Value5 and Value6 hold
            ' the scaled size.
            objZukei.lngValue1 = m2tX(CInt(m2b(lngPIC1_CL) - lngOrgW * sngRatio_di / 2))
            objZukei.lngValue2 = m2tY(CInt(m2b(lngPIC1_CT) - sngOrgH * sngRatio_di / 2))

            objZukei.lngValue5 = m2tW(CInt(lngOrgW * sngRatio_di))
            objZukei.lngValue6 = m2tH(CInt(sngOrgH * sngRatio_di))

            ' The background keeps the full path of the file just loaded.
            objZukei.strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & frmMain.flexZumen(1, intZumenID - 1).Value '背景ファイル名

            objZukei.leadLoad = frmMain.leadSub
            ' The new background goes into mcolZukeis, not colZukeis.
            mcolZukeis.Add(objZukei)

            L_W.Ratio = sngRatio_org
        End If

        If intType = 2 Then
            Dim intArray() As String
            Dim intTarget3 As Short
            Dim strText As String
            Dim strBuzaiNo As String
            Dim lngTanka As Long
            Dim j2 As Short
            Dim intSelect As Short


            ReDim intArray(-1)
            intSelect = 0
            j2 = 0

            ' For type-2 drawings, each text shape in groups 1 to 799, excluding 500, is checked.
            ' One whose first line contains '台' and which splits into at least 4 entries gets its
            ' price line rebuilt from the current unit price.
            For j = 1 To CShort(mcolZukeis.Count)
                objZukei = CType(mcolZukeis.Item(CInt(j)), Zukei)
                If objZukei.lngGroopNo > 0 And objZukei.lngGroopNo <> 500 And objZukei.lngGroopNo < 800 Then
                    If objZukei.intType = 26 Then
                        '金額設定あり。
                        strText = objZukei.strStrings
                        intTarget3 = SplitStringByDelimiter(strText, intArray, vbLf)
                        If InStr(intArray(0), "台") > 0 And intTarget3 >= 4 Then
                            If InStr(intArray(0), "(") > 0 Then
                                ' The part number is the text before the first '(' of the first
                                ' line, or before its first space when it has no '('.
                                strBuzaiNo = AnsiLeftB(intArray(0), CShort(InStr(intArray(0), "(") - 1))
                            Else
                                strBuzaiNo = AnsiLeftB(intArray(0), CShort(InStr(intArray(0), " ") - 1))
                            End If
                            intSelect = 0
                            ' intSelect becomes the first entry whose first four AnsiLeftB bytes
                            ' are '単価'. It stays 0 when none is found, and 0 also blocks the
                            ' rewrite below.
                            For j2 = 0 To intTarget3 - 1
                                If AnsiLeftB(intArray(j2), 4) = "単価" Then
                                    intSelect = j2
                                    Exit For
                                End If
                            Next

                            lngTanka = GetTanka(strBuzaiNo)
                            ' The rewrite needs a positive GetTanka result and a found price line;
                            ' CalcTaskPrice then adjusts the price. Entries 0 and 1 are kept, and
                            ' entry 2 too unless the price line is entry 2. The price follows with
                            ' separators: a calculated 12345 gives '単価：12,345円(税込)' when
                            ' gIni.intTaxFlg is 0, and 税抜 otherwise.
                            If lngTanka > 0 And intSelect > 0 Then
                                lngTanka = CalcTaskPrice(lngTanka)
                                If intSelect = 2 Then
                                    ' Each kept entry loses its last AnsiLenB byte. For text that
                                    ' was joined with vbCrLf, as this code writes it, that byte is
                                    ' the vbCr left behind by splitting on vbLf.
                                    objZukei.strStrings = AnsiLeftB(intArray(0), CShort(AnsiLenB(intArray(0)) - 1)) _
                                        & vbCrLf & AnsiLeftB(intArray(1), CShort(AnsiLenB(intArray(1)) - 1)) & vbCrLf _
                                        & "単価："
                                Else
                                    objZukei.strStrings = AnsiLeftB(intArray(0), CShort(AnsiLenB(intArray(0)) - 1)) _
                                        & vbCrLf & AnsiLeftB(intArray(1), CShort(AnsiLenB(intArray(1)) - 1)) & vbCrLf _
                                        & AnsiLeftB(intArray(2), CShort(AnsiLenB(intArray(2)) - 1)) & vbCrLf & "単価："
                                End If

                                If gIni.intTaxFlg = 0 Then
                                    objZukei.strStrings = objZukei.strStrings & Format(lngTanka, "###,##0") & "円(税込)"
                                Else
                                    objZukei.strStrings = objZukei.strStrings & Format(lngTanka, "###,##0") & "円(税抜)"
                                End If
                                objZukei.strStrings = objZukei.strStrings & vbCrLf

                                '標準フードの場合、標準フード化のメッセージを追加する。
                                If Trim(intArray(intSelect + 1)) <> "" And AnsiLenB(intArray(intSelect + 1)) > 1 Then
                                    objZukei.strStrings = objZukei.strStrings & intArray(intSelect + 1) & vbCrLf
                                End If
                            End If
                            objZukei = Nothing
                        End If
                    End If
                End If
            Next

        End If


        'コメント等の文字列の書き込み。
        If intType <> 0 Then
            ' For every non-zero type, all Bezier3 lines (46) are removed from mcolZukeis, walking
            ' backwards so removals do not shift unvisited items. The zktBezier3 rows are then
            ' read again in Value8 order and appended to colZukeis. When the caller passes
            ' mcolZukeis as colZukeis, this moves those lines to the end, sorted by Value8.
            For j = CShort(mcolZukeis.Count) To 1 Step -1
                objZukei = CType(mcolZukeis.Item(CInt(j)), Zukei)
                If objZukei.intType = 46 Then   'Bezier3の線を除去する。

                    mcolZukeis.Remove(CInt(j))

                End If
            Next

            '追加コード
            gcmd.CommandText = "select * from tblZukei WHERE ZumenID=" _
                    & intZumenID & " AND ZumenType=" & intType & " AND ZukeiType='zktBezier3' ORDER BY Value8"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read
                strBuf = CStr(gdbRD("ZukeiType").ToString)
                If strBuf = "zktBezier3" Then
                    ' Copies the same fields as the general branch above but applies none of its
                    ' group or mode filters, so each zktBezier3 row is added whatever its group.
                    objZukei = New Zukei
                    objZukei.intType = 46
                    If Trim(gdbRD("Strings").ToString) = "" Then
                        objZukei.strStrings = ""
                    Else
                        objZukei.strStrings = CStr(gdbRD("Strings").ToString)
                    End If
                    objZukei.lngValue1 = CInt(gdbRD("Value1").ToString)
                    objZukei.lngValue2 = CInt(gdbRD("Value2").ToString)
                    objZukei.lngValue3 = CInt(gdbRD("Value3").ToString)
                    objZukei.lngValue4 = CInt(gdbRD("Value4").ToString)
                    objZukei.lngValue5 = CInt(gdbRD("Value5").ToString)
                    objZukei.lngValue6 = CInt(gdbRD("Value6").ToString)
                    objZukei.lngValue7 = CInt(gdbRD("Value7").ToString)
                    objZukei.lngValue8 = CInt(gdbRD("Value8").ToString)
                    objZukei.sngValue9 = CSngSafty(gdbRD("Value9").ToString)
                    If objZukei.sngValue9 = 0 Then
                        objZukei.sngValue9 = 1.0
                    End If
                    objZukei.lngGroopNo = CLngSafty(gdbRD("GroopNo").ToString)
                    objZukei.lngKikiType = CLngSafty(gdbRD("KikiType").ToString)
                    objZukei.lngDsize = CLngSafty(gdbRD("Dsize").ToString)
                    objZukei.lngDsizePos = CLngSafty(gdbRD("DsizePos").ToString)
                    objZukei.strKigou = CStr(gdbRD("Kigou").ToString)
                    objZukei.lngKigouPos = CLngSafty(gdbRD("KigouPos").ToString)
                    objZukei.strHinban = CStr(gdbRD("Hinban").ToString)
                    objZukei.lngRoomID = CLngSafty(gdbRD("RoomID").ToString)
                    objZukei.lngRoomIDSub = CLngSafty(gdbRD("RoomIDSub").ToString)

                    '色追加
                    objZukei.strColorCodeName = CStr(gdbRD("ColorCodeName").ToString)

                    '拡張項目を追加
                    objZukei.KigouMove = CInt(gdbRD("KigouMove").ToString)
                    objZukei.KigouX = CInt(gdbRD("KigouX").ToString)
                    objZukei.KigouY = CInt(gdbRD("KigouY").ToString)
                    objZukei.Scale_S = CSng(gdbRD("Scale_S").ToString)
                    If objZukei.Scale_S = 0 Then
                        objZukei.Scale_S = 1.0
                    End If
                    colZukeis.Add(objZukei)

                    objZukei = Nothing
                End If
            Loop
            gdbRD.Close()
        End If

    End Sub

End Module
