' Works out a room fan's running cost from duct-pipe records and saves the drawing's shapes as
' numbered undo snapshots. GetRunCost reads an LH value for the room from tblDuctPipe, falling
' back to tblDuctPipeMulti, and passes it, offset by one, to GetPow_MstHinSPEC; if no fan cost
' comes back, it keeps the caller's cost. UndoFileSet walks mcolZukeis and writes each shape as a
' fixed block of text lines to Undo<n>.dat in the work folder. It then advances MintUndoCnt so the
' next snapshot goes to a new file. Both rely on shared globals such as gcmd, gdbRD, gIni, L_W and
' frmMain.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' MintUndoCnt is the module-level counter that names the next undo file, and UndoFileSet advances
''' it after each write.
''' </summary>
Module basZumen
	'Undo関係
	Public MintUndoCnt As Short
	'測定点データ 背景データ、図形、図面テキスト、汚れ図面対応 いずれもZukei
	
    Public Function GetRunCost(ByVal intRoomID As Integer, ByVal intRoomIDSub As Integer, ByVal sngRunCost As Single, ByVal strHinban As String, ByVal strHinbanB1 As String) As Single

        ' GetRunCost returns the fan running cost when one is found for the room, otherwise the
        ' sngRunCost passed in. intWay1 holds the LH value of the last row read, or -1 when no row
        ' gave a usable value; it starts at 0.
        Dim intWay1 As Integer
        Dim intWay As Short
        Dim strLH As String
        Dim sngRunCostFan As Single

        '配管長さ求める最大値 直管 SUS
        gcmd.CommandText = "SELECT * FROM tblDuctPipe WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub & " AND KikiType=0"
        gdbRD = gcmd.ExecuteReader

        ' An empty result sets -1, which sends the lookup on to tblDuctPipeMulti.
        If Not gdbRD.HasRows Then
            intWay1 = -1
        Else
            ' Each row overwrites intWay1, so the last row read decides the value. Errors inside a
            ' pass are skipped by On Error Resume Next, and normal error handling is restored at
            ' the end of each pass.
            Do While gdbRD.Read()
                On Error Resume Next
                If IsDbNull(gdbRD!LH) = False Then
                    strLH = gdbRD!LH
                    intWay1 = CIntSafty(strLH)
                Else
                    intWay1 = -1
                End If


                ' When LH is null, the LH_1 column is tried instead; if both are null, the row
                ' leaves intWay1 at -1.
                If IsDbNull(gdbRD!LH) = True Then
                    If IsDbNull(gdbRD!LH_1) = False Then
                        strLH = gdbRD!LH_1
                        intWay1 = CIntSafty(strLH)
                    End If
                End If
                On Error GoTo 0
            Loop

        End If

        ' The shared reader is closed before gcmd runs another query.
        gdbRD.Close()

        ' tblDuctPipeMulti is only read when tblDuctPipe gave nothing usable, and only its LH
        ' column is looked at.
        If intWay1 = -1 Then
            gcmd.CommandText = "SELECT * FROM tblDuctPipeMulti WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub & " AND KikiType=0"
            gdbRD = gcmd.ExecuteReader

            If Not gdbRD.HasRows Then
                intWay1 = -1
            Else
                Do While gdbRD.Read()
                    On Error Resume Next
                    If IsDbNull(gdbRD!LH) = False Then
                        strLH = gdbRD!LH
                        intWay1 = CIntSafty(strLH)
                    Else
                        intWay1 = -1
                    End If
                    On Error GoTo 0
                Loop

            End If

            gdbRD.Close()
        End If

        If intWay1 <> -1 Then
            ' The stored value is offset by one before the lookup, e.g. an LH that CIntSafty turns
            ' into 2 is passed as intWay 3.
            intWay = intWay1 + 1
            ' sngRunCostFan starts at 0 and changes only if GetPow_MstHinSPEC sets it through this
            ' call.
            Call GetPow_MstHinSPEC(strHinban, intWay, "", 0, sngRunCostFan, sngRunCost, 100)
        Else
            'ないため 無視
        End If

        ' A zero fan cost, which includes the case where no lookup was made, returns the caller's
        ' sngRunCost unchanged.
        If sngRunCostFan = 0 Then
            GetRunCost = sngRunCost
        Else
            GetRunCost = sngRunCostFan
        End If

    End Function


    Public Sub AddZukeiTextMist()
    End Sub

    Public Sub AddZukeiText30()
    End Sub

    Public Sub AddZukeiTextComent()
    End Sub

    '********************************************************
    '処理       Undo情報保管
    '戻り値     なし
    '備考       Undoファイルを簡素化
    '********************************************************
    Public Sub UndoFileSet()
        ' UndoFileSet writes one undo snapshot, turning each shape in mcolZukeis that is not
        ' skipped into a 27-line block. For example, with the counter at 3 it creates or
        ' overwrites Undo3.dat and leaves the counter at 4.
        Dim zkt As Zukei
        Dim i As Short
        Dim strZukei As String
        Dim strHaikei As String
        Dim strKigou As String
        Dim strConment As String
        Dim S As System.IO.StreamWriter

		'初期化
        strKigou = ""
        strHaikei = ""
        strConment = ""
		' False means an existing file with this number is overwritten, not appended to.
		S = New System.IO.StreamWriter(gIni.strWorkFolder & "\Undo" & CStr(MintUndoCnt) & ".dat", False, System.Text.Encoding.UTF8)
		
        For	Each zkt In mcolZukeis
			
            ' Maps the numeric shape type to the name written as the third line of the block.
            Select Case zkt.intType
                Case 4
                    strKigou = "zktBackground"

                    '背景があるか 別パス保存の時存在しないことがある
                    If Dir(zkt.strStrings) = "" Then
                        strHaikei = GetFileName(zkt.strStrings)
                        If Trim(strHaikei) <> "" Then
                            zkt.strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & strHaikei
                            If Dir(zkt.strStrings) = "" Then
                                zkt.strStrings = gIni.strPictFolder & "\" & strHaikei
                            End If
                        End If
                    End If

                Case 5
                    strKigou = "zktSymbolFan"

                Case 6
                    strKigou = "zktSymbolFan2"

                Case 7
                    strKigou = "zktSymbolFan3"

                Case 8
                    strKigou = "zktSymbolFan4"

                Case 9
                    strKigou = "zktSymbolFan5"

                Case 10
                    strKigou = "zktSymbolFan6"

                Case 11
                    strKigou = "zktSymbolFan7"

                Case 12
                    strKigou = "zktSymbolFan8"

                Case 13
                    strKigou = "zktSymbolFan9"

                Case 14
                    strKigou = "zktSymbolVent0"

                Case 15
                    strKigou = "zktSymbolVent1"

                Case 16
                    strKigou = "zktSymbolVent2"

                Case 17
                    strKigou = "zktLabel"

                Case 0
                    strKigou = "zktBox"

                Case 19
                    strKigou = "zktFillBox"

                Case 24
                    strKigou = "zktBoxNonArea"

                Case 20
                    strKigou = "zktFillBoxRange"

                Case 47
                    strKigou = "zktFillBoxGril"

                Case 21
                    strKigou = "zktFillBoxNetu"

                Case 22
                    strKigou = "zktFillBoxQhi"

                Case 25
                    strKigou = "zktLine"

                Case 18
                    strKigou = "zktPicture"

                Case 26
                    strKigou = "zktText"

                Case 27
                    strKigou = "zktSymbolMainUnit"

                Case 28
                    strKigou = "zktSymbolMainUnit2"

                Case 42
                    strKigou = "zktSymbolJUnit"

                Case 29
                    strKigou = "zktSymbolHoodSp"

                Case 30
                    strKigou = "zktSymbolHoodEx"

                Case 31
                    strKigou = "zktSymbolVentBox"

                Case 32
                    strKigou = "zktSymbolYKan"


                Case 54
                    strKigou = "zktSymbolTYKan"

                Case 48
                    strKigou = "zktSymbolKKan"

                Case 34
                    strKigou = "zktSymbolFloorConnO"

                Case 35
                    strKigou = "zktSymbolFloorConnI"

                Case 36
                    strKigou = "zktSymbolAirOut"

                Case 37
                    strKigou = "zktSymbolAirIn"

                Case 38
                    strKigou = "zktSymbolAirOut2"

                Case 39
                    strKigou = "zktSymbolAirIn2"

                Case 40
                    strKigou = "zktSymbolAirOut3"

                Case 41
                    strKigou = "zktSymbolAirIn3"

                Case 33
                    strKigou = "zktSymbolChanber"

                Case 43
                    strKigou = "zktBezier"

                Case 46
                    strKigou = "zktBezier3"

                Case 49
                    strKigou = "zktSymbolDuctConn"

                Case 50
                    strKigou = "zktSymbolDamper"

                Case 51
                    strKigou = "zktSymbolNano"

                Case 23
                    strKigou = "zktFillBox30"

                Case 53
                    strKigou = "zktAreaBox"

                Case 55
                    strKigou = "zktSymbolAirOutVHS"

                Case 56
                    strKigou = "zktSymbolAirInVHS"

                Case 57
                    strKigou = "zktSymbolAirInKitchen"

                Case 58
                    strKigou = "zktSymbolSensor"

                Case 59
                    strKigou = "zktSymbolSBox"

                Case 60
                    strKigou = "zktSymbolOutdoorUnit"

                Case 61
                    strKigou = "zktSymbolRoofUnit"

                Case 63
                    strKigou = "zktSymbolPACUnit"


                Case 62
                    strKigou = "zktSymbolFloorConnV"

            End Select

            ' A zero sngValue9 is changed to 1 on the shape itself before it is written.
            If zkt.sngValue9 = 0 Then
                zkt.sngValue9 = 1
            End If

			'文字検索 
			strConment = zkt.strStrings
			' Only the first apostrophe in the text is doubled, e.g. it's becomes it''s; any later
			' ones stay single.
			i = InStr(strConment, "'")
			If i > 0 Then
				strConment = (Left(strConment, i) + "'") + Mid(strConment, i + 1, Len(strConment))
			End If
			
			strZukei = ""
			' The block opens with the flexZumen cell in row 0, column ZumenID-1, tying the record
			' to the current drawing.
			strZukei = strZukei & frmMain.flexZumen(0, L_W.ZumenID - 1).Value & vbNewLine

			' A constant 2 is always the second line of each block.
			strZukei = strZukei & CStr(2) & vbNewLine

			strZukei = strZukei & strKigou & vbNewLine
			
			strZukei = strZukei & strConment & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngValue1) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngValue2) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngValue3) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngValue4) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngValue5) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngValue6) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngValue7) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngValue8) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.sngValue9) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngGroopNo) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngKikiType) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngDsize) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngDsizePos) & vbNewLine
			
			strZukei = strZukei & zkt.strKigou & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngKigouPos) & vbNewLine
			
			strZukei = strZukei & zkt.strHinban & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngRoomID) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.lngRoomIDSub) & vbNewLine
			
			strZukei = strZukei & zkt.strColorCodeName & vbNewLine
			
			strZukei = strZukei & CStr(zkt.KigouMove) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.KigouX) & vbNewLine
			
			strZukei = strZukei & CStr(zkt.KigouY) & vbNewLine
			
			' Scale_S is the 27th and last line. Every line ends in vbNewLine, so blocks follow
			' one another with no separator.
			strZukei = strZukei & CStr(zkt.Scale_S) & vbNewLine

            '系統パイプデータいらない
            If zkt.intType = 44 Then

            Else

                'SUSグルーピング カタログ値
                If zkt.intType = 0 And zkt.lngGroopNo = 8888 Then

                Else
                    S.Write(strZukei)
                End If
            End If
        Next zkt
        ' Closing the writer flushes the file before the counter moves on.
        S.Close()

        ' Incrementing here means each call writes a separate numbered file rather than replacing
        ' the last one.
        MintUndoCnt = MintUndoCnt + 1

    End Sub

End Module
