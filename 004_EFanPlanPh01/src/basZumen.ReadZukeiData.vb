' Loads the figures of one drawing from the database into Zukei objects and appends them to the
' caller's collection. When blnBackgroundSkip is set, it first removes type-4 entries and group-0
' entries from the module collection mcolZukeis. It then reads rows from tblZukeiD (type 0) or
' tblZukei, and each row's ZukeiType text decides the path: a ratio row only sets gsngKigouRatio,
' a background row becomes a type-4 figure whose file is moved into the work folder, and every
' other row is mapped to a type constant and filtered by group number, gintCommentCopySw and
' L_W.ZumenID. For a nonzero type, all zktBezier3 figures are then dropped and re-read unfiltered
' in Value8 order. It shares gcmd, gdbRD, gintZumenType, gsngKigouRatio, gIni, L_W and
' frmMain.leadSub with the rest of the program.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basZumen

    ''' <summary>
    ''' colZukeis is appended to and never cleared, so entries already in it stay. The one exception
    ''' is that when intType is nonzero, every zktBezier3 entry in it is removed near the end. None
    ''' of the ByRef arguments is reassigned here.
    ''' </summary>
    Public Sub ReadZukeiData(ByRef intZumenID As Short, ByRef intType As Short, ByRef blnBackgroundSkip As Boolean, ByRef colZukeis As Microsoft.VisualBasic.Collection)
        Dim objZukei As Zukei
        Dim intNo As Short

        'バックグラウンド図面内で閉じたポリゴンを最初に削除して読み込ませる
        If blnBackgroundSkip = True Then

            Dim intPntZ As Short
            Dim intCount As Short

            intPntZ = 1
            intCount = CShort(mcolZukeis.Count)
            ' Walks from the last index down, so removing item i never shifts the lower indexes
            ' still to be visited.
            For intNo = intCount To 1 Step -1

                ' Leaves the loop if the index is past the current count, so mcolZukeis(intPntZ)
                ' is never asked for a missing item.
                If intNo <= mcolZukeis.Count Then
                Else
                    Exit For
                End If

                intPntZ = intNo

                objZukei = mcolZukeis(intPntZ)
                ' 4 is the type given below to zktBackground rows, so previously loaded background
                ' figures are dropped before new ones are read.
                If objZukei.intType = 4 Then
                    mcolZukeis.Remove(intPntZ)
                End If

            Next intNo

            ' Recounts because the first pass may have shrunk the collection, then removes every
            ' entry whose group number is 0.
            intCount = CShort(mcolZukeis.Count)
            For intNo = intCount To 1 Step -1

                objZukei = mcolZukeis(intNo)
                If objZukei.lngGroopNo = 0 Then
                    mcolZukeis.Remove(intNo)
                End If

            Next intNo

        End If

        ' Type 0 reads tblZukeiD and leaves gintZumenType as it was. Any other type reads tblZukei
        ' and records that type in gintZumenType.
        If intType = 0 Then
            gcmd.CommandText = "select * from tblZukeiD where " & "ZumenID=" & intZumenID & " and ZumenType=" & intType
        Else
            gcmd.CommandText = "select * from tblZukei where " & "ZumenID=" & intZumenID & " and ZumenType=" & intType
            gintZumenType = intType
        End If

        ' gdbRD is the shared reader. It must be closed (done after the loop) before gcmd runs the
        ' Bezier query further down.
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read()

            Select Case gdbRD("ZukeiType").ToString()

                Case "zktKigouRatio"

                    ' This row only sets the global symbol ratio and adds no figure. A stored 0 is
                    ' replaced by 1, so the ratio is never zero.
                    gsngKigouRatio = CSngSafty(gdbRD("Value9").ToString())
                    If gsngKigouRatio = 0 Then gsngKigouRatio = 1

                Case "zktBackground"

                    objZukei = New Zukei

                    ' Uses the literal 4 rather than a named constant. The skip pass at the top
                    ' relies on this same value.
                    objZukei.intType = 4

                    objZukei.strStrings = gdbRD("Strings").ToString()
                    ' These Value fields take the raw column text and rely on Option Strict Off
                    ' implicit conversion. The later numeric fields go through CLngSafty or
                    ' CSngSafty instead.
                    objZukei.lngValue1 = gdbRD("Value1").ToString()
                    objZukei.lngValue2 = gdbRD("Value2").ToString()
                    objZukei.lngValue5 = gdbRD("Value5").ToString()
                    objZukei.lngValue6 = gdbRD("Value6").ToString()
                    objZukei.sngValue9 = CSngSafty(gdbRD("Value9").ToString())
                    ' Value9 and Scale_S default to 1 when stored as 0, the same rule applied to
                    ' the other figure kinds below.
                    If objZukei.sngValue9 = 0 Then objZukei.sngValue9 = 1
                    objZukei.lngGroopNo = CLngSafty(gdbRD("GroopNo").ToString())
                    objZukei.lngKikiType = CLngSafty(gdbRD("KikiType").ToString())
                    objZukei.lngDsize = CLngSafty(gdbRD("Dsize").ToString())
                    objZukei.lngDsizePos = CLngSafty(gdbRD("DsizePos").ToString())
                    objZukei.strKigou = gdbRD("Kigou").ToString()
                    objZukei.lngKigouPos = CLngSafty(gdbRD("KigouPos").ToString())
                    objZukei.strHinban = gdbRD("Hinban").ToString()
                    objZukei.lngRoomID = CLngSafty(gdbRD("RoomID").ToString())
                    objZukei.lngRoomIDSub = CLngSafty(gdbRD("RoomIDSub").ToString())
                    objZukei.strColorCodeName = gdbRD("ColorCodeName").ToString()
                    objZukei.KigouMove = gdbRD("KigouMove").ToString()
                    objZukei.KigouX = gdbRD("KigouX").ToString()
                    objZukei.KigouY = gdbRD("KigouY").ToString()
                    objZukei.Scale_S = gdbRD("Scale_S").ToString()
                    If objZukei.Scale_S = 0 Then objZukei.Scale_S = 1

                    ' A background row with blank Strings is discarded entirely; only rows with a
                    ' file reference are added.
                    If Trim(objZukei.strStrings) = "" Then
                    Else

                        Dim strPath2 As String
                        Dim strFName2 As String

                        strFName2 = GetFileName(objZukei.strStrings)
                        strPath2 = GetFilePath(objZukei.strStrings)

                        ' Keeps the path if its folder already equals work folder\KanriNo,
                        ' compared without case or surrounding spaces. Otherwise the file name is
                        ' moved there. For example, if GetFileName gives bg.bmp,
                        ' gIni.strWorkFolder is C:\Work and KanriNo is K1, Strings becomes
                        ' C:\Work\K1\bg.bmp. If no file name can be taken, the original path is
                        ' kept.
                        If Trim(UCase(strPath2)) = Trim(UCase(gIni.strWorkFolder & "\" & L_W.KanriNo)) Then
                        Else
                            If Trim(strFName2) = "" Then
                            Else
                                objZukei.strStrings = gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & strFName2
                            End If
                        End If

                        ' Background figures get the shared frmMain.leadSub object, as zktPicture
                        ' figures do below.
                        objZukei.leadLoad = frmMain.leadSub

                        colZukeis.Add(objZukei)

                    End If

                    objZukei = Nothing

                Case Else

                    ' Every other ZukeiType text gets a fresh Zukei whose intType is picked by the
                    ' inner Select.
                    objZukei = New Zukei

                    Dim zktTypeStr As String
                    zktTypeStr = gdbRD("ZukeiType").ToString()
                    ' A text matching no case leaves intType as New Zukei set it. Such a row still
                    ' goes through the same field copy and filters.
                    Select Case zktTypeStr

                        Case "zktSymbolFan"

                            objZukei.intType = zktSymbolFan

                        Case "zktSymbolFan2"

                            objZukei.intType = zktSymbolFan2

                        Case "zktSymbolFan3"

                            objZukei.intType = zktSymbolFan3

                        Case "zktSymbolFan4"

                            objZukei.intType = zktSymbolFan4

                        Case "zktSymbolFan5"

                            objZukei.intType = zktSymbolFan5

                        Case "zktSymbolFan6"

                            objZukei.intType = zktSymbolFan6

                        Case "zktSymbolFan7"

                            objZukei.intType = zktSymbolFan7

                        Case "zktSymbolFan8"

                            objZukei.intType = zktSymbolFan8

                        Case "zktSymbolFan9"

                            objZukei.intType = zktSymbolFan9

                        Case "zktSymbolVent0"

                            objZukei.intType = zktSymbolVent0

                        Case "zktSymbolVent1"

                            objZukei.intType = zktSymbolVent1

                        Case "zktSymbolVent2"

                            objZukei.intType = zktSymbolVent2

                        Case "zktLabel"

                            objZukei.intType = zktLabel

                        Case "zktBox"

                            objZukei.intType = zktBox

                        Case "zktFillBox"

                            objZukei.intType = zktFillBox

                        Case "zktBoxNonArea"

                            objZukei.intType = zktBoxNonArea

                        Case "zktFillBoxRange"

                            objZukei.intType = zktFillBoxRange

                        Case "zktFillBoxGril"

                            objZukei.intType = zktFillBoxGril

                        Case "zktFillBoxNetu"

                            objZukei.intType = zktFillBoxNetu

                        Case "zktFillBoxQhi"

                            objZukei.intType = zktFillBoxQhi

                        Case "zktFillBox30"

                            objZukei.intType = zktFillBox30

                        Case "zktSymbolNano"

                            objZukei.intType = zktSymbolNano

                        Case "zktLine"

                            objZukei.intType = zktLine

                        Case "zktPicture"

                            objZukei.intType = zktPicture
                            ' Only pictures, among these types, also receive the shared
                            ' frmMain.leadSub.
                            objZukei.leadLoad = frmMain.leadSub

                        Case "zktText"

                            objZukei.intType = zktText

                        Case "zktSymbolMainUnit"

                            objZukei.intType = zktSymbolMainUnit

                        Case "zktSymbolMainUnit2"

                            objZukei.intType = zktSymbolMainUnit2

                        Case "zktSymbolJUnit"

                            objZukei.intType = zktSymbolJUnit

                        Case "zktSymbolHoodSp"

                            objZukei.intType = zktSymbolHoodSp

                        Case "zktSymbolHoodEx"

                            objZukei.intType = zktSymbolHoodEx

                        Case "zktSymbolVentBox"

                            objZukei.intType = zktSymbolVentBox

                        Case "zktSymbolYKan"

                            objZukei.intType = zktSymbolYKan

                        Case "zktSymbolTYKan"

                            objZukei.intType = zktSymbolTYKan

                        Case "zktSymbolKKan"

                            objZukei.intType = zktSymbolKKan

                        Case "zktSymbolFloorConnO"

                            objZukei.intType = zktSymbolFloorConnO

                        Case "zktSymbolFloorConnI"

                            objZukei.intType = zktSymbolFloorConnI

                        Case "zktSymbolAirOut"

                            objZukei.intType = zktSymbolAirOut

                        Case "zktSymbolAirIn"

                            objZukei.intType = zktSymbolAirIn

                        Case "zktSymbolAirOut2"

                            objZukei.intType = zktSymbolAirOut2

                        Case "zktSymbolAirIn2"

                            objZukei.intType = zktSymbolAirIn2

                        Case "zktSymbolAirOut3"

                            objZukei.intType = zktSymbolAirOut3

                        Case "zktSymbolAirIn3"

                            objZukei.intType = zktSymbolAirIn3

                        Case "zktSymbolChanber"

                            objZukei.intType = zktSymbolChanber


                        Case "zktBezier"

                            objZukei.intType = zktBezier

                        Case "zktRangeArea"

                            objZukei.intType = zktRangeArea

                        Case "zktRatio"

                            objZukei.intType = zktRatio

                        Case "zktBezier3"

                            objZukei.intType = zktBezier3

                        Case "zktSymbolDuctConn"

                            objZukei.intType = zktSymbolDuctConn

                        Case "zktSymbolDamper"

                            objZukei.intType = zktSymbolDamper

                        Case "zktAreaBox"

                            objZukei.intType = zktAreaBox

                        Case "zktSymbolAirOutVHS"

                            objZukei.intType = zktSymbolAirOutVHS

                        Case "zktSymbolAirInVHS"

                            objZukei.intType = zktSymbolAirInVHS

                        Case "zktSymbolAirInKitch"

                            objZukei.intType = zktSymbolAirInKitch

                        Case "zktSymbolSensor"

                            objZukei.intType = zktSymbolSensor

                        Case "zktSymbolSBox"

                            objZukei.intType = zktSymbolSBox

                        Case "zktSymbolOutdoorUnit"

                            objZukei.intType = zktSymbolOutdoorUnit

                        Case "zktSymbolRoofUnit"

                            objZukei.intType = zktSymbolRoofUnit

                        Case "zktSymbolPACUnit"

                            objZukei.intType = zktSymbolPACUnit

                        Case "zktSymbolFloorConnV"

                            objZukei.intType = zktSymbolFloorConnV

                    End Select

                    ' Whitespace-only Strings is stored as empty. Any other value is kept
                    ' untrimmed.
                    If Trim(gdbRD("Strings").ToString()) = "" Then
                        objZukei.strStrings = ""
                    Else
                        objZukei.strStrings = gdbRD("Strings").ToString()
                    End If
                    objZukei.lngValue1 = gdbRD("Value1").ToString()
                    objZukei.lngValue2 = gdbRD("Value2").ToString()
                    objZukei.lngValue3 = gdbRD("Value3").ToString()
                    If objZukei.lngValue3 = 65280 Then
                    End If
                    objZukei.lngValue4 = gdbRD("Value4").ToString()
                    objZukei.lngValue5 = gdbRD("Value5").ToString()
                    objZukei.lngValue6 = gdbRD("Value6").ToString()
                    objZukei.lngValue7 = gdbRD("Value7").ToString()
                    objZukei.lngValue8 = gdbRD("Value8").ToString()
                    objZukei.sngValue9 = CSngSafty(gdbRD("Value9").ToString())
                    ' The zero-to-1 defaults for Value9 and Scale_S match the background branch.
                    If objZukei.sngValue9 = 0 Then objZukei.sngValue9 = 1
                    objZukei.lngGroopNo = CLngSafty(gdbRD("GroopNo").ToString())
                    objZukei.lngKikiType = CLngSafty(gdbRD("KikiType").ToString())
                    objZukei.lngDsize = CLngSafty(gdbRD("Dsize").ToString())
                    objZukei.lngDsizePos = CLngSafty(gdbRD("DsizePos").ToString())
                    objZukei.strKigou = gdbRD("Kigou").ToString()
                    objZukei.lngKigouPos = CLngSafty(gdbRD("KigouPos").ToString())
                    objZukei.strHinban = gdbRD("Hinban").ToString()
                    objZukei.lngRoomID = CLngSafty(gdbRD("RoomID").ToString())
                    objZukei.lngRoomIDSub = CLngSafty(gdbRD("RoomIDSub").ToString())
                    objZukei.strColorCodeName = gdbRD("ColorCodeName").ToString()
                    objZukei.KigouMove = gdbRD("KigouMove").ToString()
                    objZukei.KigouX = gdbRD("KigouX").ToString()
                    objZukei.KigouY = gdbRD("KigouY").ToString()
                    objZukei.Scale_S = gdbRD("Scale_S").ToString()
                    If objZukei.Scale_S = 0 Then objZukei.Scale_S = 1

                    'blnBackgroundSkipはバックグラウンド図面読込ＹｅｓＮｏ

                    If objZukei.intType = zktRangeArea Then

                        '結描範囲を描く為だけのフレーム

                    ElseIf objZukei.intType = zktRatio Then

                        ' The filter chain is checked in order and the first match wins.
                        ' zktRangeArea is never added, zktRatio is always added, and only then are
                        ' group number and the copy switch considered.
                        colZukeis.Add(objZukei)

                    ElseIf objZukei.lngGroopNo = 500 Then

                        '寸法カット図面

                        If blnBackgroundSkip = True And objZukei.lngGroopNo > 0 Then

                            '背景カット図面なら取り込まない

                        Else

                            ' For group 500, the GroopNo > 0 test is always true, so these rows
                            ' are dropped exactly when blnBackgroundSkip is set.
                            colZukeis.Add(objZukei)

                        End If

                    ElseIf gintCommentCopySw = 1 Then

                        ' With gintCommentCopySw = 1, grouped rows are dropped under background
                        ' skip. Text figures are also dropped when RoomID > 0, or when RoomID and
                        ' group are both 0. A text therefore survives only with a negative RoomID,
                        ' or with RoomID 0 and a nonzero group.
                        If blnBackgroundSkip = True And objZukei.lngGroopNo > 0 Then

                            '一般図面の場合、取り込まない

                        ElseIf objZukei.intType = zktText And objZukei.lngRoomID > 0 Then

                            '諸元表なら取り込まない

                        ElseIf objZukei.intType = zktText And objZukei.lngRoomID = 0 And objZukei.lngGroopNo = 0 Then

                            '施工領域（中央ラインン）なら取り込まない

                        Else

                            colZukeis.Add(objZukei)

                        End If

                    Else
                        'objZukei.lngGroopNo : 「400」以上が描画メニューより作成した図形
                        '400以下は旧図形ブロック

                        If blnBackgroundSkip = True And (objZukei.lngGroopNo > 0 And objZukei.lngGroopNo < 400) Then

                            '一般図面の場合、取り込まない

                        ElseIf L_W.ZumenID > 1 And (objZukei.lngGroopNo = 800 Or objZukei.lngGroopNo = 900 Or objZukei.lngGroopNo = 950) Then

                            '姿図の場合、諸元表を取り込まない

                        Else

                            ' Reached on the default path. For example, with background skip set,
                            ' group 350 is dropped but group 450 is added. Groups 800, 900 and 950
                            ' are dropped whenever L_W.ZumenID > 1, whatever the skip flag.
                            colZukeis.Add(objZukei)

                        End If

                    End If

                    '旧説明書ピクチャーの場合パスがおかしい

                    If objZukei.intType = zktPicture Then
                        ' The picture path repair runs after filtering, so it also runs for
                        ' pictures that were not added. It applies only to groups 1 to 399.
                        If objZukei.lngGroopNo > 0 And objZukei.lngGroopNo < 400 Then
                            Dim ret As Boolean = My.Computer.FileSystem.FileExists(objZukei.strStrings)
                            ' The stored path is rebuilt only when no file exists at it.
                            If ret = False Then
                                '説明書フォルダではない場合
                                Dim strPic As String = objZukei.strStrings
                                Dim strHinban As String = ""

                                ' Reduces a full path to its file name before taking the part
                                ' number from it. A bare name is passed as it is.
                                If GetFilePath(strPic) <> "" Then
                                    strPic = GetFileName(strPic)
                                End If

                                strHinban = GetHinbanFromPicFile(strPic)
                                ' The new path comes from SetPicFile for the part number that was
                                ' found, replacing the stored one.
                                objZukei.strStrings = SetPicFile(strHinban)
                            End If
                        End If
                    End If

                    ' Clears the reference so the next row starts with a new object.
                    objZukei = Nothing

            End Select

        Loop
        ' Closes the first reader so gcmd and gdbRD can be reused for the Bezier query.
        gdbRD.Close()

        ' The Bezier re-read happens only for tblZukei drawings. For type 0, zktBezier3 rows stay
        ' in read order and go through the filters above.
        If intType <> 0 Then

            ' Removes every zktBezier3 in colZukeis, both those just read and any the caller
            ' already had, before the ordered copies are appended. It walks backwards for the same
            ' index-shift reason as the first loop.
            For intNo = colZukeis.Count To 1 Step -1

                objZukei = colZukeis(intNo)
                If objZukei.intType = zktBezier3 Then
                    colZukeis.Remove(intNo)
                End If

            Next intNo

            ' Uses the same ZumenID and ZumenType as the first query but selects only zktBezier3
            ' rows, sorted by Value8. They are appended to the end of colZukeis in that order.
            gcmd.CommandText = "select * from tblZukei " & _
                                "WHERE ZumenID=" & CStr(intZumenID) & " AND " & _
                                "ZumenType=" & CStr(intType) & " AND ZukeiType='zktBezier3' " & _
                                "ORDER BY Value8"

            gdbRD = gcmd.ExecuteReader()
            Do While gdbRD.Read()

                ' The query returns only zktBezier3 rows, so this single case handles each row
                ' read.
                Select Case gdbRD("ZukeiType").ToString()

                    Case "zktBezier3"

                        objZukei = New Zukei
                        objZukei.intType = zktBezier3

                        If Trim(gdbRD("Strings").ToString()) = "" Then
                            objZukei.strStrings = ""
                        Else
                            objZukei.strStrings = gdbRD("Strings").ToString()
                        End If
                        objZukei.lngValue1 = gdbRD("Value1").ToString()
                        objZukei.lngValue2 = gdbRD("Value2").ToString()
                        objZukei.lngValue3 = gdbRD("Value3").ToString()
                        objZukei.lngValue4 = gdbRD("Value4").ToString()
                        objZukei.lngValue5 = gdbRD("Value5").ToString()
                        objZukei.lngValue6 = gdbRD("Value6").ToString()
                        objZukei.lngValue7 = gdbRD("Value7").ToString()
                        objZukei.lngValue8 = gdbRD("Value8").ToString()
                        objZukei.sngValue9 = CSngSafty(gdbRD("Value9").ToString())
                        If objZukei.sngValue9 = 0 Then objZukei.sngValue9 = 1
                        objZukei.lngGroopNo = CLngSafty(gdbRD("GroopNo").ToString())
                        objZukei.lngKikiType = CLngSafty(gdbRD("KikiType").ToString())
                        objZukei.lngDsize = CLngSafty(gdbRD("Dsize").ToString())
                        objZukei.lngDsizePos = CLngSafty(gdbRD("DsizePos").ToString())
                        objZukei.strKigou = gdbRD("Kigou").ToString()
                        objZukei.lngKigouPos = CLngSafty(gdbRD("KigouPos").ToString())
                        objZukei.strHinban = gdbRD("Hinban").ToString()
                        objZukei.lngRoomID = CLngSafty(gdbRD("RoomID").ToString())
                        objZukei.lngRoomIDSub = CLngSafty(gdbRD("RoomIDSub").ToString())
                        objZukei.strColorCodeName = gdbRD("ColorCodeName").ToString()
                        objZukei.KigouMove = gdbRD("KigouMove").ToString()
                        objZukei.KigouX = gdbRD("KigouX").ToString()
                        objZukei.KigouY = gdbRD("KigouY").ToString()
                        objZukei.Scale_S = gdbRD("Scale_S").ToString()
                        ' Same field copy and zero-to-1 defaults as the general branch. The
                        ' picture repair and the group filters are not applied here.
                        If objZukei.Scale_S = 0 Then objZukei.Scale_S = 1

                        ' Added without any group, copy-switch or background-skip filter, so every
                        ' stored Bezier3 row of the drawing ends up in colZukeis.
                        colZukeis.Add(objZukei)

                        objZukei = Nothing

                End Select

            Loop
            ' Closes the second reader, leaving gdbRD free for the next caller.
            gdbRD.Close()

        End If

    End Sub

End Module
