' Loads the drawing elements stored in tblZukeiD for one drawing type and builds a Zukei object
' from each row, appending the kept ones to the caller's colZukeis. Background rows get their
' image path moved under the current work folder. Other rows have their type text mapped to a
' ZukeiType value and receive default colours and scales, then are filtered before ReadZukeiDCon
' completes them. Each non-background element's comma-separated strStrings is then normalised:
' padded to a fixed field count, equipment fields filled from tbl_Hontai and MstHinS14, and old
' codes remapped. All queries run through the shared globals gcmd/gdbRD for the element rows and
' gcmdMst/gdbRDMst for master lookups, and a ratio row writes to frmMain.txtRatio instead of being
' listed.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basZumen

    ''' <summary>
    ''' colZukeis is only appended to, never cleared, so the caller decides what it already holds.
    ''' Besides controlling the background pass, blnBackgroundSkip also keeps any element with a
    ''' positive GroopNo out of colZukeis.
    ''' </summary>
    Public Sub ReadZukeiDataD(ByRef intZumenID As Short, ByRef intType As Short, ByRef blnBackgroundSkip As Boolean, ByRef colZukeis As Collection)
        'intTypeは作成する要素(凡例用要素は１台数終了表)
        'blnBackgroundSkip, その要素群以外の背景を書込むかのフラグ
        'colZukeis, その要素にセットする要素群のコレクション
        Dim strSqlCmD, strSQL As String
        Dim lngID, k, j, i As Short
        Dim intPos1, intPos2 As Short
        Dim strArray(-1) As String
        Dim objZumen As Zukei
        Dim intZukeiID As Short
        Dim sngBBB As Single
        Dim strColorCodeName As String
        Dim strShuKigou As String
        Dim intZukei As Short
        Dim strZukeiType As String

        If blnBackgroundSkip Then
            '背景があるとき。これは重複を避ける為。
            j = 1
            For i = 1 To mcolZukeis.Count
                objZumen = mcolZukeis(j)
                If objZumen.intType = Zukei.ZukeiType.zktBackground Then mcolZukeis.Remove(j)
            Next

        End If

        ' intType is inserted as a number through CStr, so the filter compares ZumenType
        ' numerically; if no rows match, the loop body never runs and colZukeis is left as it was.
        strSqlCmD = "select * from tblZukeiD WHERE ZumenType = " & CStr(intType)
        gcmd.CommandText = strSqlCmD
        ' gdbRD is a module-wide reader that stays open across the whole loop, while the master
        ' lookups inside use the separate gcmdMst/gdbRDMst pair.
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read
            strZukeiType = gdbRD("ZukeiType").ToString
            ' The raw ZukeiType text picks the branch. Background rows read only Value1, Value2,
            ' Value5, Value6 and Value9 of the value columns; the other branch reads Value1 to
            ' Value9.
            If strZukeiType = "zktBackground" Then

                '背景
                objZumen = New Zukei
                objZumen.intType = Zukei.ZukeiType.zktBackground
                objZumen.strStrings = gdbRD("Strings").ToString
                objZumen.lngValue1 = gdbRD("Value1").ToString
                objZumen.lngValue2 = gdbRD("Value2").ToString
                objZumen.lngValue5 = gdbRD("Value5").ToString
                objZumen.lngValue6 = gdbRD("Value6").ToString
                objZumen.sngValue9 = CSngSafty(gdbRD("Value9").ToString)
                ' A stored 0 in Value9 becomes 1.0, so later code that uses it as a factor never
                ' gets zero; Scale_S gets the same rule below.
                If objZumen.sngValue9 = 0 Then objZumen.sngValue9 = 1.0#
                objZumen.lngGroopNo = CLngSafty(gdbRD("GroopNo").ToString)
                objZumen.lngKikiType = CLngSafty(gdbRD("KikiType").ToString)
                objZumen.lngDsize = CLngSafty(gdbRD("Dsize").ToString)
                objZumen.lngDsizePos = CLngSafty(gdbRD("DsizePos").ToString)
                objZumen.strKigou = gdbRD("Kigou").ToString
                objZumen.lngKigouPos = CLngSafty(gdbRD("KigouPos").ToString)
                objZumen.strHinban = gdbRD("Hinban").ToString
                objZumen.lngRoomID = CLngSafty(gdbRD("RoomID").ToString)
                objZumen.lngRoomIDSub = CLngSafty(gdbRD("RoomIDSub").ToString)
                objZumen.intFaceCnt_R = gdbRD("FaceCnt_R").ToString
                objZumen.intFaceCnt_L = gdbRD("FaceCnt_L").ToString
                objZumen.intFaceCnt_U = gdbRD("FaceCnt_U").ToString
                objZumen.intFaceCnt_D = gdbRD("FaceCnt_D").ToString
                objZumen.intZumenID = gdbRD("ZumenID").ToString
                intZukeiID = CIntSafty(gdbRD("ZukeiID").ToString)
                objZumen.strColorCodeName = gdbRD("ColorCodeName").ToString
                objZumen.KigouMove = gdbRD("KigouMove").ToString
                objZumen.KigouX = gdbRD("KigouX").ToString
                objZumen.KigouY = gdbRD("KigouY").ToString
                objZumen.Scale_S = gdbRD("Scale_S").ToString

                If objZumen.Scale_S = 0 Then objZumen.Scale_S = 1.0#
                ' A background row whose Strings is blank or only spaces is dropped and never
                ' reaches colZukeis.
                If Trim(objZumen.strStrings) = "" Then
                Else

                    ' Splits the stored image path into file name and folder. strZukeiType is
                    ' reused as scratch for the folder; this does no harm because each row reads
                    ' ZukeiType again at the top of the loop.
                    strShuKigou = basCommon.GetFileName(objZumen.strStrings)
                    strZukeiType = basCommon.GetFilePath(objZumen.strStrings)
                    ' The folder check ignores case and surrounding spaces. When the folder is not
                    ' work folder + "\" + KanriNo, only the file name is kept and placed under
                    ' that folder, so "bg.bmp" from any other folder becomes
                    ' workfolder\KanriNo\bg.bmp.
                    If Trim(VB.UCase(strZukeiType)) <> Trim(VB.UCase(gIni.strWorkFolder & "\" & L_W.KanriNo)) Then
                        ' If no file name can be taken from the path, the stored path is left as
                        ' it was.
                        If Trim(strShuKigou) <> "" Then
                            objZumen.strStrings = gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & strShuKigou
                        End If
                    End If

                    '2014/10/21
                    objZumen.leadLoad = frmMain.leadSub

                    ' A background is added only after its path has been fixed and leadLoad set.
                    ' It skips ReadZukeiDCon and the strStrings normalisation that other elements
                    ' receive.
                    colZukeis.Add(objZumen)
                End If
                objZumen = Nothing
            Else
                '図形要素

                objZumen = New Zukei
                intZukei = 0

                sngBBB = 1.0#
                strZukeiType = gdbRD("ZukeiType").ToString
                ' A type string that matches none of these branches leaves intType as New Zukei
                ' set it, and the row still goes through all the steps below.
                If strZukeiType = "zktSymbolFan" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolFan
                ElseIf strZukeiType = "zktSymbolFan2" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolFan2
                ElseIf strZukeiType = "zktSymbolFan3" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolFan3
                ElseIf strZukeiType = "zktSymbolFan4" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolFan4
                ElseIf strZukeiType = "zktSymbolFan5" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolFan5
                ElseIf strZukeiType = "zktSymbolFan6" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolFan6
                ElseIf strZukeiType = "zktSymbolFan7" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolFan7
                ElseIf strZukeiType = "zktSymbolFan8" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolFan8
                ElseIf strZukeiType = "zktSymbolFan9" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolFan9
                ElseIf strZukeiType = "zktSymbolVent0" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolVent0
                ElseIf strZukeiType = "zktSymbolVent1" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolVent1
                ElseIf strZukeiType = "zktSymbolVent2" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolVent2
                ElseIf strZukeiType = "zktLabel" Then
                    objZumen.intType = Zukei.ZukeiType.zktLabel
                ElseIf strZukeiType = "zktBox" Then
                    objZumen.intType = Zukei.ZukeiType.zktBox
                ElseIf strZukeiType = "zktFillBox" Then
                    objZumen.intType = Zukei.ZukeiType.zktFillBox
                ElseIf strZukeiType = "zktBoxNonArea" Then
                    objZumen.intType = Zukei.ZukeiType.zktBoxNonArea
                ElseIf strZukeiType = "zktFillBoxRange" Then
                    objZumen.intType = Zukei.ZukeiType.zktFillBoxRange
                ElseIf strZukeiType = "zktFillBoxGril" Then 'グリル　第１章追加
                    objZumen.intType = Zukei.ZukeiType.zktFillBoxGril
                ElseIf strZukeiType = "zktFillBoxNetu" Then
                    objZumen.intType = Zukei.ZukeiType.zktFillBoxNetu
                ElseIf strZukeiType = "zktFillBoxQhi" Then
                    objZumen.intType = Zukei.ZukeiType.zktFillBoxQhi
                ElseIf strZukeiType = "zktLine" Then
                    objZumen.intType = Zukei.ZukeiType.zktLine
                ElseIf strZukeiType = "zktPicture" Then
                    objZumen.intType = Zukei.ZukeiType.zktPicture

                    '2014/10/21
                    objZumen.leadLoad = frmMain.leadSub

                ElseIf strZukeiType = "zktText" Then
                    objZumen.intType = Zukei.ZukeiType.zktText
                ElseIf strZukeiType = "zktSymbolMainUnit" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolMainUnit
                ElseIf strZukeiType = "zktSymbolMainUnit2" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolMainUnit2
                ElseIf strZukeiType = "zktSymbolJUnit" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolJUnit
                ElseIf strZukeiType = "zktSymbolHoodSp" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolHoodSp
                ElseIf strZukeiType = "zktSymbolHoodEx" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolHoodEx
                ElseIf strZukeiType = "zktSymbolVentBox" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolVentBox
                ElseIf strZukeiType = "zktSymbolYKan" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolYKan
                ElseIf strZukeiType = "zktSymbolTYKan" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolTYKan
                ElseIf strZukeiType = "zktSymbolKKan" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolKKan
                ElseIf strZukeiType = "zktSymbolFloorConnO" Then
                    objZumen.intType = zktSymbolFloorConnO
                ElseIf strZukeiType = "zktSymbolFloorConnI" Then
                    objZumen.intType = zktSymbolFloorConnI
                ElseIf strZukeiType = "zktSymbolAirOut" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolAirOut
                ElseIf strZukeiType = "zktSymbolAirIn" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolAirIn
                ElseIf strZukeiType = "zktSymbolAirOut2" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolAirOut2
                ElseIf strZukeiType = "zktSymbolAirIn2" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolAirIn2
                ElseIf strZukeiType = "zktSymbolAirOut3" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolAirOut3
                ElseIf strZukeiType = "zktSymbolAirIn3" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolAirIn3
                ElseIf strZukeiType = "zktSymbolChanber" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolChanber
                ElseIf strZukeiType = "zktBezier" Then
                    objZumen.intType = Zukei.ZukeiType.zktBezier
                ElseIf strZukeiType = "zktRangeArea" Then
                    objZumen.intType = Zukei.ZukeiType.zktRangeArea
                ElseIf strZukeiType = "zktRatio" Then
                    objZumen.intType = Zukei.ZukeiType.zktRatio
                ElseIf strZukeiType = "zktBezier3" Then
                    objZumen.intType = Zukei.ZukeiType.zktBezier3
                ElseIf strZukeiType = "zktSymbolDuctConn" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolDuctConn
                ElseIf strZukeiType = "zktSymbolDamper" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolDamper
                ElseIf strZukeiType = "zktSymbolNano" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolNano
                ElseIf strZukeiType = "zktSymbolAirOutVHS" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolAirOutVHS
                ElseIf strZukeiType = "zktSymbolAirInVHS" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolAirInVHS
                ElseIf strZukeiType = "zktSymbolAirInKitch" Then
                    objZumen.intType = zktSymbolAirInKitch
                ElseIf strZukeiType = "zktSymbolSensor" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolSensor
                ElseIf strZukeiType = "zktSymbolSBox" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolSBox
                ElseIf strZukeiType = "zktSymbolOutdoorUnit" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolOutdoorUnit
                ElseIf strZukeiType = "zktSymbolRoofUnit" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolRoofUnit
                ElseIf strZukeiType = "zktSymbolPACUnit" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolPACUnit

                ElseIf strZukeiType = "zktSymbolFloorConnV" Then
                    objZumen.intType = Zukei.ZukeiType.zktSymbolFloorConnV
                End If
                ' Strings holding only spaces is stored as an empty string; any other value is
                ' kept exactly as read, without trimming.
                If Trim(gdbRD("Strings").ToString) = "" Then
                    objZumen.strStrings = ""
                Else
                    objZumen.strStrings = gdbRD("Strings").ToString
                End If
                objZumen.lngValue1 = gdbRD("Value1").ToString
                objZumen.lngValue2 = gdbRD("Value2").ToString
                objZumen.lngValue3 = gdbRD("Value3").ToString
                objZumen.lngValue4 = gdbRD("Value4").ToString
                objZumen.lngValue5 = gdbRD("Value5").ToString
                objZumen.lngValue6 = gdbRD("Value6").ToString
                objZumen.lngValue7 = gdbRD("Value7").ToString
                objZumen.lngValue8 = gdbRD("Value8").ToString
                objZumen.sngValue9 = CSngSafty(gdbRD("Value9").ToString)
                If objZumen.sngValue9 = 0 Then objZumen.sngValue9 = 1.0#
                objZumen.lngGroopNo = CLngSafty(gdbRD("GroopNo").ToString)
                objZumen.lngKikiType = CLngSafty(gdbRD("KikiType").ToString)
                objZumen.lngDsize = CLngSafty(gdbRD("Dsize").ToString)
                objZumen.lngDsizePos = CLngSafty(gdbRD("DsizePos").ToString)
                objZumen.strKigou = gdbRD("Kigou").ToString
                objZumen.lngKigouPos = CLngSafty(gdbRD("KigouPos").ToString)
                objZumen.strHinban = gdbRD("Hinban").ToString
                objZumen.lngRoomID = CLngSafty(gdbRD("RoomID").ToString)
                objZumen.lngRoomIDSub = CLngSafty(gdbRD("RoomIDSub").ToString)
                objZumen.intFaceCnt_R = gdbRD("FaceCnt_R").ToString
                objZumen.intFaceCnt_L = gdbRD("FaceCnt_L").ToString
                objZumen.intFaceCnt_U = gdbRD("FaceCnt_U").ToString
                objZumen.intFaceCnt_D = gdbRD("FaceCnt_D").ToString
                objZumen.intZumenID = gdbRD("ZumenID").ToString
                intZukeiID = CIntSafty(gdbRD("ZukeiID").ToString)
                objZumen.strColorCodeName = gdbRD("ColorCodeName").ToString
                ' Default colours apply only when ColorCodeName is empty, so a colour stored in
                ' the row always wins: yellow for the two YKan types, cyan for the chamber, purple
                ' for the three floor connections.
                Select Case objZumen.intType
                    Case Zukei.ZukeiType.zktSymbolYKan
                        If objZumen.strColorCodeName = "" Then objZumen.strColorCodeName = "Yellow"
                    Case Zukei.ZukeiType.zktSymbolTYKan
                        If objZumen.strColorCodeName = "" Then objZumen.strColorCodeName = "Yellow"
                    Case Zukei.ZukeiType.zktSymbolChanber
                        If objZumen.strColorCodeName = "" Then objZumen.strColorCodeName = "Cyan"
                    Case zktSymbolFloorConnO
                        If objZumen.strColorCodeName = "" Then objZumen.strColorCodeName = "Purple"
                    Case zktSymbolFloorConnI
                        If objZumen.strColorCodeName = "" Then objZumen.strColorCodeName = "Purple"
                    Case Zukei.ZukeiType.zktSymbolFloorConnV
                        If objZumen.strColorCodeName = "" Then objZumen.strColorCodeName = "Purple"
                End Select
                objZumen.KigouMove = gdbRD("KigouMove").ToString
                objZumen.KigouX = gdbRD("KigouX").ToString
                objZumen.KigouY = gdbRD("KigouY").ToString
                objZumen.Scale_S = gdbRD("Scale_S").ToString
                If objZumen.Scale_S = 0 Then objZumen.Scale_S = 1.0#
                ' Decides whether the element reaches colZukeis. A range area is never added. A
                ' ratio only sets the form text box, with three decimals: Value9 0.5 shows
                ' "0.500", and a stored 0 shows "1.000" because of the default set above.
                If objZumen.intType = Zukei.ZukeiType.zktRangeArea Then
                    '調整区域は書かない
                ElseIf objZumen.intType = Zukei.ZukeiType.zktRatio Then
                    frmMain.txtRatio.Text = Format(objZumen.sngValue9, "0.000")
                Else
                    ' Elements in group 500 are never added by this method.
                    If objZumen.lngGroopNo = 500 Then
                        '５００は番号入力の時のみ作成
                    ElseIf blnBackgroundSkip And objZumen.lngGroopNo > 0 Then
                        '常に背景が作成される場合はスキップ
                    Else
                        ' ReadZukeiDCon is given the row's ZukeiID together with the element
                        ' before the element is added.
                        ReadZukeiDCon(intZukeiID, objZumen)
                        k = 0
                        If k = 1 Then
                        Else
                            colZukeis.Add(objZumen)
                        End If


                    End If
                End If
                ' Field splitting runs for every non-background row, including ones that were not
                ' added above. The returned count is used as the number of fields in strArray.
                intPos1 = SplitStringByDelimiter(objZumen.strStrings, strArray, ",")
                ' Padding gives the field indices 11 and 12 that the D/V/v step reads. For
                ' example, 11 fields plus ",," becomes 13 fields, with fields 11 and 12 empty.
                If intPos1 <= 11 Then
                    '機器番号が無い場合は追加
                    objZumen.strStrings = objZumen.strStrings + ",,"
                    intPos1 = SplitStringByDelimiter(objZumen.strStrings, strArray, ",")
                ElseIf intPos1 = 12 Then
                    ' A 12-field string gets one more field only for the D, V and v symbols; other
                    ' symbols keep 12 fields.
                    If objZumen.strKigou = "D" Or objZumen.strKigou = "V" Or objZumen.strKigou = "v" Then
                        objZumen.strStrings = objZumen.strStrings + ","
                        intPos1 = SplitStringByDelimiter(objZumen.strStrings, strArray, ",")
                    End If
                End If
                If intPos1 > 13 Then

                End If
                ' Only one of the four rewrites in this chain runs for an element. The D/V/v
                ' symbol test comes first, then the Bezier, sensor and outdoor unit types.
                If objZumen.strKigou = "D" Or objZumen.strKigou = "V" Or objZumen.strKigou = "v" Then
                    ' Field 11 is kept equal to field 2. For example, field 2 "3" with field 11
                    ' empty sets both to "3" and lngKikiType to 3. If field 2 is blank, field 11
                    ' is left as it is, but the master lookup still runs.
                    If strArray(11) = "" Or strArray(11) <> strArray(2) Then
                        If Trim(strArray(2)) <> "" Then
                            strArray(11) = strArray(2)
                            objZumen.lngKikiType = strArray(2)
                        End If
                        ' Apostrophes in the part number are doubled so the number stays one SQL
                        ' string literal. Only the first matching tbl_Hontai row supplies
                        ' KikiFlg_N for field 12.
                        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(objZumen.strHinban, "'", "''") & "'"
                        gdbRDMst = gcmdMst.ExecuteReader
                        If gdbRDMst.HasRows = False Then

                        Else
                            Do While gdbRDMst.Read
                                strArray(12) = gdbRDMst("KikiFlg_N")
                                Exit Do
                            Loop
                        End If
                        gdbRDMst.Close()
                    End If
                    ' When no master row supplied a value, or field 12 was empty from the start,
                    ' GetKikiFlg_N computes it from the part number.
                    If strArray(12) = "" Then
                        strArray(12) = GetKikiFlg_N(objZumen.strHinban)
                    End If

                    '無一切シロッコの場合の対応500J+FG(鉄網1枚入り)
                    If objZumen.strHinban = "FY-200JCB1" Then
                        If strArray(12) = "181201" Then
                            strArray(12) = GetKikiFlg_N(objZumen.strHinban)
                        End If
                    End If


                    ' Rebuilds strStrings from fields 0 to count-1 with a comma between fields and
                    ' none at the end, so fields a, b, c give "a,b,c". The same rebuild is
                    ' repeated in each branch below.
                    objZumen.strStrings = ""
                    For i = 0 To intPos1 - 1
                        objZumen.strStrings = objZumen.strStrings & strArray(i)
                        If i = intPos1 - 1 Then
                        Else
                            objZumen.strStrings = objZumen.strStrings & ","
                        End If
                    Next
                ElseIf objZumen.intType = Zukei.ZukeiType.zktBezier Then
                    ' Field 7 of a Bezier is remapped: Y1 to W0, Y0 to X2, Y2 to X3, Y3 to X4. Any
                    ' other value is kept, but the string is still rebuilt.
                    strZukeiType = strArray(7)
                    If strZukeiType = "Y1" Then
                        strArray(7) = "W0"
                    ElseIf strZukeiType = "Y0" Then
                        strArray(7) = "X2"
                    ElseIf strZukeiType = "Y2" Then
                        strArray(7) = "X3"
                    ElseIf strZukeiType = "Y3" Then
                        strArray(7) = "X4"
                    End If
                    objZumen.strStrings = ""
                    For i = 0 To intPos1 - 1
                        objZumen.strStrings = objZumen.strStrings & strArray(i)
                        If i = intPos1 - 1 Then
                        Else
                            objZumen.strStrings = objZumen.strStrings & ","
                        End If
                    Next
                ElseIf objZumen.intType = Zukei.ZukeiType.zktSymbolSensor Then
                    ' The katakana label in field 1 is replaced with "W". The field and strKigou
                    ' are checked separately, so either one can change without the other.
                    If strArray(1) = "ｾﾝｻｰ" Then
                        strArray(1) = "W"
                        objZumen.strStrings = ""
                        For i = 0 To intPos1 - 1
                            objZumen.strStrings = objZumen.strStrings & strArray(i)
                            If i = intPos1 - 1 Then
                            Else
                                objZumen.strStrings = objZumen.strStrings & ","
                            End If
                        Next
                    End If
                    If objZumen.strKigou = "ｾﾝｻｰ" Then
                        objZumen.strKigou = "W"
                    End If
                ElseIf objZumen.intType = Zukei.ZukeiType.zktSymbolOutdoorUnit Then
                    ' Field 1 and strKigou of an outdoor unit are always set to lowercase "w". The
                    ' string is rebuilt only when field 1 was different.
                    If strArray(1) <> "w" Then
                        strArray(1) = "w"
                        objZumen.strStrings = ""
                        For i = 0 To intPos1 - 1
                            objZumen.strStrings = objZumen.strStrings & strArray(i)
                            If i = intPos1 - 1 Then
                            Else
                                objZumen.strStrings = objZumen.strStrings & ","
                            End If
                        Next
                    End If
                    If objZumen.strKigou <> "w" Then
                        objZumen.strKigou = "w"
                    End If
                End If

                '材料変更
                If objZumen.strKigou = "K" Or objZumen.strKigou = "U" Then
                    ' Part number replacement for K and U symbols. It runs after the rewrite chain
                    ' above and does not depend on it. strSQL is reused here to hold the new part
                    ' number, not a query.
                    strSQL = ""

                    strSQL = ""
                    ' Old_Hinban is matched with apostrophes doubled. Only the first row's
                    ' New_Hinban is taken, with spaces trimmed.
                    gcmdMst.CommandText = "select * from MstHinS14 WHERE Old_Hinban='" & Replace(objZumen.strHinban, "'", "''") & "' ORDER BY Old_Hinban"
                    gdbRDMst = gcmdMst.ExecuteReader
                    If gdbRDMst.HasRows = False Then
                    Else
                        Do While gdbRDMst.Read
                            strSQL = Trim(gdbRDMst("New_Hinban"))
                            Exit Do
                        Loop
                    End If
                    gdbRDMst.Close()

                    ' When a replacement exists, it goes into both strHinban and field 7 of
                    ' strStrings so the two stay in agreement. If there is no mapping, or it is
                    ' blank, both stay unchanged.
                    If strSQL <> "" Then
                        objZumen.strHinban = strSQL
                        strArray(7) = strSQL
                        objZumen.strStrings = ""
                        For i = 0 To intPos1 - 1
                            objZumen.strStrings = objZumen.strStrings & strArray(i)
                            If i = intPos1 - 1 Then
                            Else
                                objZumen.strStrings = objZumen.strStrings & ","
                            End If
                        Next
                    End If
                End If
                ' Only the local reference is released; an element that was added stays in
                ' colZukeis.
                objZumen = Nothing

            End If
        Loop
        ' Closes the shared reader once every row has been read. In ADO.NET an open reader blocks
        ' other commands on its connection unless multiple active result sets are enabled.
        gdbRD.Close()


    End Sub

End Module
