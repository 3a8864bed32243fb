' Loads the drawing objects stored for one drawing ID and drawing type from the database and turns
' each row into a Zukei added to the collection passed in. When background skipping is requested,
' it first deletes background objects (type 4) and group-0 objects from the module-level
' mcolZukeis. Rows are then read one at a time, and the ZukeiType column decides how each row is
' handled. A scale row only sets a global ratio, a background row gets its image path moved under
' the work folder, and every other row is mapped to a numeric type and filtered by group number
' before being added. Pictures whose files are missing have their paths looked up again at the end
' of each row.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Module basZumen

    ''' <summary>
    ''' Appends to colZukeis and never clears it, so any objects already in it stay. The deletions
    ''' in the skip branch act on mcolZukeis, not on colZukeis, and the two are the same only if the
    ''' caller passes mcolZukeis. intType 0 selects the tblZukeiD table; any other value selects
    ''' tblZukei.
    ''' </summary>
    Public Sub ReadZukeiData(ByRef intZumenID As Short, ByRef intType As Short, ByRef blnBackgroundSkip As Boolean, ByRef colZukeis As Collection)
        Dim i As Short
        Dim ss As String
        Dim sfName As String '新ファイル名
        Dim spath As String 'ファイルのパス

        Dim strHinban As String

        Dim j As Short
        Dim z As Zukei
        Dim strGet As String

        '背景スキップ
        If blnBackgroundSkip = True Then
            'Main/Lifeグル-プの削除
            j = 1
            ' Walks backwards so that removing item j only shifts items that have already been
            ' visited. For example, with 5 items where item 3 is removed, items 2 and 1 keep their
            ' indexes.
            For i = mcolZukeis.Count To 1 Step -1
                If i > mcolZukeis.Count Then Exit For
                j = i
                z = mcolZukeis.Item(j)
                If z.intType = 4 Then
                    ' Only background objects (intType 4) are removed here, so a background is
                    ' dropped before this load adds a new one to colZukeis.
                    mcolZukeis.Remove((j))
                End If
            Next

            'グル-プNO０のオブジェクトを削除
            For i = mcolZukeis.Count() To 1 Step -1

                ' This second pass runs after the first one and removes every remaining object
                ' whose group number is 0.
                z = mcolZukeis.Item(i)
                If z.lngGroopNo = 0 Then
                    mcolZukeis.Remove((i))
                End If

            Next i

        End If


        ' gintZumenType is updated only for non-zero types, so a type-0 load keeps whatever
        ' drawing type was set before.
        If intType = 0 Then
            gcmd.CommandText = "select * from tblZukeiD where ZumenID=" & intZumenID & " and ZumenType=" & CStr(intType)
        Else
            gcmd.CommandText = "select * from tblZukei where ZumenID=" & intZumenID & " and ZumenType=" & CStr(intType)
            gintZumenType = intType
        End If

        ' gdbRD is shared state. The Finally below closes it even when a conversion in the loop
        ' throws, and the exception still reaches the caller.
        gdbRD = gcmd.ExecuteReader
        Try
        Do While (gdbRD.Read())

            strHinban = gdbRD.Item("ZukeiType").ToString()
            Select Case strHinban
                ' 機種の倍率を追加
                Case "zktKigouRatio"
                    strGet = gdbRD.Item("Value9").ToString()
                    gsngKigouRatio = CSngSafty(strGet)
                    If gsngKigouRatio = 0 Then
                        gsngKigouRatio = 1.0
                    End If
                Case "zktBackground" 'バックグラウンド
                    ' A background row becomes a Zukei of type 4, the type that the skip branch
                    ' above removes on a later load.
                    z = New Zukei
                    z.intType = 4
                    z.strStrings = gdbRD.Item("Strings").ToString()
                    ' Option Strict Off allows these string columns to be converted to numbers
                    ' implicitly.
                    z.lngValue1 = gdbRD.Item("Value1").ToString()
                    z.lngValue2 = gdbRD.Item("Value2").ToString()
                    z.lngValue5 = gdbRD.Item("Value5").ToString()
                    z.lngValue6 = gdbRD.Item("Value6").ToString()
                    strGet = gdbRD.Item("Value9").ToString()
                    z.sngValue9 = CSngSafty(strGet)
                    ' A stored scale of 0 is treated as 1.0, the same rule used for the ratio row.
                    If z.sngValue9 = 0 Then
                        z.sngValue9 = 1.0#
                    End If

                    strGet = gdbRD.Item("GroopNo").ToString()
                    z.lngGroopNo = CLngSafty(strGet)
                    strGet = gdbRD.Item("KikiType").ToString()
                    z.lngKikiType = CLngSafty(strGet)
                    strGet = gdbRD.Item("Dsize").ToString
                    z.lngDsize = CLngSafty(strGet)
                    strGet = gdbRD.Item("DsizePos").ToString
                    z.lngDsizePos = CLngSafty(strGet)
                    z.strKigou = gdbRD.Item("Kigou").ToString
                    strGet = gdbRD.Item("KigouPos").ToString
                    z.lngKigouPos = CLngSafty(strGet)
                    z.strHinban = gdbRD.Item("Hinban").ToString
                    strGet = gdbRD.Item("RoomID").ToString
                    z.lngRoomID = CLngSafty(strGet)
                    strGet = gdbRD.Item("RoomIDSub").ToString
                    z.lngRoomIDSub = CLngSafty(strGet)
                    z.strColorCodeName = gdbRD.Item("ColorCodeName").ToString


                    ' These fields go through CInt and CSng directly, so a NULL column (whose
                    ' ToString is an empty string) or a non-numeric value throws and ends the
                    ' whole load.
                    z.KigouMove = CInt(gdbRD.Item("KigouMove").ToString)
                    z.KigouX = CInt(gdbRD.Item("KigouX").ToString)
                    z.KigouY = CInt(gdbRD.Item("KigouY").ToString)
                    z.Scale_S = CSng(gdbRD.Item("Scale_S").ToString)

                    If z.Scale_S = 0 Then
                        z.Scale_S = 1.0
                    End If

                    ' A background with an empty Strings column is never added to colZukeis.
                    If Trim(z.strStrings) = "" Then
                    Else
                        '図面設定
                        sfName = GetFileName(z.strStrings)
                        spath = GetFilePath(z.strStrings)
                        ' When the image's folder differs from the work folder plus KanriNo
                        ' (compared trimmed and case-insensitive), the file name is moved under
                        ' that folder. For example, with Strings "D:\old\bg.bmp", work folder
                        ' "C:\Work" and KanriNo "A1", the path becomes "C:\Work\A1\bg.bmp".
                        If Trim(UCase(spath)) <> Trim(UCase(gIni.strWorkFolder & "\" & L_W.KanriNo)) Then
                            If Trim(sfName) <> "" Then z.strStrings = gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & sfName
                        End If
                        z.leadLoad = frmMain.leadSub
                        ' A background is added whether or not blnBackgroundSkip is set.
                        Call colZukeis.Add(z)
                    End If

                    z = Nothing

                Case Else

                    z = New Zukei

                    ' Each listed ZukeiType name maps to one fixed intType. A name that is not
                    ' listed keeps whatever intType a new Zukei starts with, and it still goes
                    ' through the group filtering below.
                    ss = gdbRD.Item("ZukeiType").ToString()

                    If ss = "zktSymbolFan" Then
                        z.intType = 5
                    ElseIf ss = "zktSymbolFan2" Then
                        z.intType = 6
                    ElseIf ss = "zktSymbolFan3" Then
                        z.intType = 7
                    ElseIf ss = "zktSymbolFan4" Then
                        z.intType = 8
                    ElseIf ss = "zktSymbolFan5" Then
                        z.intType = 9
                    ElseIf ss = "zktSymbolFan6" Then
                        z.intType = 10
                    ElseIf ss = "zktSymbolFan7" Then
                        z.intType = 11
                    ElseIf ss = "zktSymbolFan8" Then
                        z.intType = 12
                    ElseIf ss = "zktSymbolFan9" Then
                        z.intType = 13

                    ElseIf ss = "zktSymbolVent0" Then
                        z.intType = 14
                    ElseIf ss = "zktSymbolVent1" Then
                        z.intType = 15
                    ElseIf ss = "zktSymbolVent2" Then
                        z.intType = 16
                    ElseIf ss = "zktLabel" Then
                        z.intType = 17
                    ElseIf ss = "zktBox" Then
                        z.intType = 0
                    ElseIf ss = "zktFillBox" Then
                        z.intType = 19
                    ElseIf ss = "zktBoxNonArea" Then
                        z.intType = 24
                    ElseIf ss = "zktFillBoxRange" Then
                        z.intType = 20
                    ElseIf ss = "zktFillBoxGril" Then
                        z.intType = 47
                    ElseIf ss = "zktFillBoxNetu" Then
                        z.intType = 21
                    ElseIf ss = "zktFillBoxQhi" Then
                        z.intType = 22
                    ElseIf ss = "zktFillBox30" Then
                        z.intType = 23
                    ElseIf ss = "zktSymbolNano" Then
                        z.intType = 51
                    ElseIf ss = "zktLine" Then
                        z.intType = 25
                    ElseIf ss = "zktPicture" Then
                        z.intType = 18
                        ' Pictures (type 18) get the frmMain.leadSub reference, as backgrounds do.
                        z.leadLoad = frmMain.leadSub
                    ElseIf ss = "zktText" Then
                        z.intType = 26
                    ElseIf ss = "zktSymbolMainUnit" Then
                        z.intType = 27
                    ElseIf ss = "zktSymbolMainUnit2" Then
                        z.intType = 28
                    ElseIf ss = "zktSymbolJUnit" Then
                        z.intType = 42

                    ElseIf ss = "zktSymbolHoodSp" Then
                        z.intType = 29
                    ElseIf ss = "zktSymbolHoodEx" Then
                        z.intType = 30
                    ElseIf ss = "zktSymbolVentBox" Then
                        z.intType = 31
                    ElseIf ss = "zktSymbolYKan" Then
                        z.intType = 32
                    ElseIf ss = "zktSymbolTYKan" Then
                        z.intType = 54
                    ElseIf ss = "zktSymbolKKan" Then
                        z.intType = 48

                    ElseIf ss = "zktSymbolFloorConnO" Then
                        z.intType = 34
                    ElseIf ss = "zktSymbolFloorConnI" Then
                        z.intType = 35
                    ElseIf ss = "zktSymbolAirOut" Then
                        z.intType = 36
                    ElseIf ss = "zktSymbolAirIn" Then
                        z.intType = 37
                    ElseIf ss = "zktSymbolAirOut2" Then
                        z.intType = 38
                    ElseIf ss = "zktSymbolAirIn2" Then
                        z.intType = 39
                    ElseIf ss = "zktSymbolAirOut3" Then
                        z.intType = 40
                    ElseIf ss = "zktSymbolAirIn3" Then
                        z.intType = 41

                    ElseIf ss = "zktSymbolChanber" Then
                        z.intType = 33
                    ElseIf ss = "zktBezier" Then
                        z.intType = 43
                    ElseIf ss = "zktRangeArea" Then
                        z.intType = 44
                    ElseIf ss = "zktRatio" Then
                        z.intType = 45
                    ElseIf ss = "zktBezier3" Then
                        z.intType = 46


                    ElseIf ss = "zktSymbolDuctConn" Then
                        z.intType = 49
                    ElseIf ss = "zktSymbolDamper" Then
                        z.intType = 50

                    ElseIf ss = "zktAreaBox" Then
                        z.intType = 53

                    ElseIf ss = "zktSymbolAirOutVHS" Then
                        z.intType = 55

                    ElseIf ss = "zktSymbolAirInVHS" Then
                        z.intType = 56
                    ElseIf ss = "zktSymbolAirInKitch" Then
                        z.intType = 57

                    ElseIf ss = "zktSymbolSensor" Then
                        z.intType = 58
                    ElseIf ss = "zktSymbolSBox" Then
                        z.intType = 59
                    ElseIf ss = "zktSymbolOutdoorUnit" Then
                        z.intType = 60
                    ElseIf ss = "zktSymbolRoofUnit" Then
                        z.intType = 61
                    ElseIf ss = "zktSymbolPACUnit" Then
                        z.intType = 63
                    ElseIf ss = "zktSymbolFloorConnV" Then
                        z.intType = 62
                    End If

                    ' A Strings value made only of blanks is stored as an empty string. Any other
                    ' value is kept untrimmed.
                    If Trim(gdbRD.Item("Strings").ToString()) = "" Then
                        z.strStrings = ""
                    Else
                        z.strStrings = gdbRD.Item("Strings").ToString()
                    End If
                    ' Value1 to Value8 use CInt directly, so a NULL or non-numeric column throws,
                    ' just like the Kigou fields below.
                    z.lngValue1 = CInt(gdbRD.Item("Value1").ToString)
                    z.lngValue2 = CInt(gdbRD.Item("Value2").ToString)
                    z.lngValue3 = CInt(gdbRD.Item("Value3").ToString)
                    If z.lngValue3 = &HFF00 Then
                    End If
                    z.lngValue4 = CInt(gdbRD.Item("Value4").ToString)
                    z.lngValue5 = CInt(gdbRD.Item("Value5").ToString)
                    z.lngValue6 = CInt(gdbRD.Item("Value6").ToString)
                    z.lngValue7 = CInt(gdbRD.Item("Value7").ToString)
                    z.lngValue8 = CInt(gdbRD.Item("Value8").ToString)
                    strGet = gdbRD.Item("Value9").ToString()
                    z.sngValue9 = CSngSafty(strGet)
                    ' Value9 and Scale_S both fall back to 1.0 when their stored value is 0.
                    If z.sngValue9 = 0 Then z.sngValue9 = 1.0#
                    strGet = gdbRD.Item("GroopNo").ToString()
                    z.lngGroopNo = CLngSafty(strGet)
                    strGet = gdbRD.Item("KikiType").ToString()
                    z.lngKikiType = CLngSafty(strGet)
                    strGet = gdbRD.Item("Dsize").ToString
                    z.lngDsize = CLngSafty(strGet)
                    strGet = gdbRD.Item("DsizePos").ToString
                    z.lngDsizePos = CLngSafty(strGet)
                    z.strKigou = gdbRD.Item("Kigou").ToString
                    strGet = gdbRD.Item("KigouPos").ToString
                    z.lngKigouPos = CLngSafty(strGet)
                    z.strHinban = gdbRD.Item("Hinban").ToString
                    strGet = gdbRD.Item("RoomID").ToString
                    z.lngRoomID = CLngSafty(strGet)
                    strGet = gdbRD.Item("RoomIDSub").ToString
                    z.lngRoomIDSub = CLngSafty(strGet)
                    z.strColorCodeName = gdbRD.Item("ColorCodeName").ToString

                    z.KigouMove = CInt(gdbRD.Item("KigouMove").ToString)
                    z.KigouX = CInt(gdbRD.Item("KigouX").ToString)
                    z.KigouY = CInt(gdbRD.Item("KigouY").ToString)
                    z.Scale_S = CSng(gdbRD.Item("Scale_S").ToString)
                    If z.Scale_S = 0 Then z.Scale_S = 1.0#

                    ' Range areas (type 44) and ratio rows (type 45) are never added to colZukeis.
                    ' A ratio row only shows its Value9 in txtRatio with three decimals; for
                    ' example, 1.5 is shown as "1.500".
                    If z.intType = 44 Then
                    ElseIf z.intType = 45 Then  'コメントの倍率
                        frmMain.txtRatio.Text = Format(z.sngValue9, "0.000")
                    ElseIf z.lngGroopNo = 500 Then

                        ' Group 500 is checked before the comment-copy switch. Because 500 is
                        ' greater than 0, a background-skipping load drops these objects and any
                        ' other load adds them.
                        If blnBackgroundSkip = True And z.lngGroopNo > 0 Then
                            '背景をスキップ
                        Else
                            Call colZukeis.Add(z)
                        End If
                        'AREAFIRE対応
                    ElseIf gintCommentCopySw = 1 Then 'Main　ｺﾒﾝﾄﾞｺﾋﾟｰ

                        ' With comment copy on, skipping drops every group above 0. Text objects
                        ' (type 26) are dropped when they have a room ID, and also when both the
                        ' room ID and the group are 0.
                        If blnBackgroundSkip = True And z.lngGroopNo > 0 Then
                            '背景をスキップ
                        ElseIf (z.intType = 26) And (z.lngRoomID > 0) Then
                        ElseIf (z.intType = 26) And (z.lngRoomID = 0) And (z.lngGroopNo = 0) Then
                        Else
                            Call colZukeis.Add(z)
                        End If
                    Else
                        ' Here skipping drops only groups 1 to 399. For example, a group-450
                        ' object is still added when skipping, while under the comment-copy branch
                        ' above it would be dropped.
                        If blnBackgroundSkip = True And (z.lngGroopNo > 0 And z.lngGroopNo < 400) Then
                            '背景をスキップ
                        ElseIf L_W.ZumenID > 1 And ((z.lngGroopNo = 800) Or (z.lngGroopNo = 900) Or (z.lngGroopNo = 950)) Then
                            '800,900,950
                        Else
                            Call colZukeis.Add(z)
                        End If
                    End If

                    ' 指定したファイルが存在しない時の処理
                    If z.intType = 18 Then
                        ' The missing-file lookup covers only pictures in groups 1 to 399. It runs
                        ' after the decision to add, so it also runs for pictures that were
                        ' filtered out.
                        If ((z.lngGroopNo > 0) And (z.lngGroopNo < 400)) Then '背景以外の時
                            If (My.Computer.FileSystem.FileExists(z.strStrings) = False) Then

                                Dim sPicName As String
                                Dim sHinban As String
                                'フォルダー名に付図はあるが，ファイルが存在しない事がある．
                                'その時は，付図と旧付図フォルダーを検索する
                                'ファイル名とファイルの所有者のフォルダー名を取得
                                sPicName = z.strStrings
                                sHinban = ""
                                ' The folder part is removed so that only the bare file name is
                                ' used for the search.
                                If GetFilePath(sPicName) <> "" Then
                                    sPicName = GetFileName(sPicName)
                                End If

                                '該当ファイルがある品番フォルダーを取得
                                sHinban = GetHinbanFromPicFile(sPicName)

                                '最後に付図のワークフォルダーに検索を行う
                                z.strStrings = SetPicFile(sHinban)

                            End If
                        End If
                    End If
                    ' Clearing z before the next row means the next row always starts from a new
                    ' Zukei.
                    z = Nothing

            End Select

        Loop
        Finally
        ' Runs on both normal completion and an exception, so the shared reader is always closed
        ' before the next command uses gcmd.
        gdbRD.Close()
        End Try

    End Sub

End Module
