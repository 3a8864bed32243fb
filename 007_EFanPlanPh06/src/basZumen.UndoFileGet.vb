' Restores the drawing to the previous undo snapshot kept in the work folder. UndoFileGet steps
' the undo counter back by one and rebuilds the shape collection mcolZukeis from that snapshot's
' numbered Undo .dat file. It then attaches connection data to each shape by position from the
' matching UndoCon file. Next it reloads each frmMain grid from its numbered .xls snapshot when
' that file exists, and finally restores the BaseLine settings and the status bar items that show
' them. Every file read uses the same number, so the snapshots must have been written as one set
' under that number.
Partial Module basZumen

    ''' <summary>
    ''' Reads the snapshot numbered one below the current counter. For example, with MintUndoCnt = 3
    ''' it loads Undo2.dat, UndoCon2.dat, the grid files ending in 2.xls and UndoBaseLine2.dat, and
    ''' leaves the counter at 2 for the next call. A missing .dat file makes the StreamReader
    ''' constructor throw, while a missing .xls file is simply skipped.
    ''' </summary>
    Public Sub UndoFileGet()
        Dim flgFile As C1.Win.C1FlexGrid.FileFlags
        Dim strFileName As String
        Dim srFile As IO.StreamReader
        Dim srFileH As IO.StreamReader
        Dim srFileBaseLine As IO.StreamReader
        Dim strReadBuffer As String
        Dim strBuffer() As String
        Dim strKOBuf As String
        Dim objZukei As Zukei = Nothing
        Dim i As Short
        Dim Y As Short
        Dim Y2 As Short
        Dim intFase As Short

        Dim delimstr As String
        Dim intReadCount As Short

        ' With no snapshots recorded there is nothing to restore, so the Undo button is disabled
        ' as well.
        If MintUndoCnt = 0 Then
            frmMain.tlbMain.Items("Undo").Enabled = False
            Exit Sub
        End If

        ' At 1 the method returns without change, so it never lowers the counter below 1 and
        ' snapshot 0 is never read.
        If MintUndoCnt = 1 Then
            Exit Sub
        End If


        MintUndoCnt = MintUndoCnt - 1

        ' The shape file is read as UTF-8, while the connection and base line files below use the
        ' system default encoding.
        srFile = New IO.StreamReader(gIni.strWorkFolder & "\Undo" & MintUndoCnt & ".dat", System.Text.Encoding.UTF8)


        ' Count is evaluated once before the loop, so removing item 1 that many times empties the
        ' collection. Shapes from the file are then appended in file order, and the connection
        ' pass below depends on that order.
        For i = 1 To mcolZukeis.Count
            mcolZukeis.Remove(1)
        Next i


        ' Y is the line position within the current shape record. intFase = 1 means multi-line
        ' text is being collected, Y2 counts the collected text lines, and strKOBuf holds them.
        Y = 0
        intFase = 0
        Y2 = 0
        strKOBuf = ""

        Do While srFile.Peek <> -1

            strReadBuffer = srFile.ReadLine()
            Y = Y + 1

RETRY_LBL:
            ' While collecting, each non-blank line is appended with a line break and Y is held at
            ' 0 so no property branch fires. A blank line ends the block unless it is the first
            ' line, in which case it is kept as an empty text line. On ending, the buffer plus one
            ' more CRLF becomes the line-4 value; for example, lines "AB", "CD", "" give "AB" CRLF
            ' "CD" CRLF CRLF.
            If intFase = 1 Then
                If strReadBuffer = "" Then
                    If Y2 = 0 Then
                        strKOBuf = strKOBuf & strReadBuffer & vbCrLf
                        Y = 0
                        Y2 = Y2 + 1
                    Else
                        intFase = 0
                        strReadBuffer = strKOBuf
                        If strReadBuffer <> "" Then
                            strReadBuffer = strReadBuffer & vbCrLf
                        End If
                        Y = 4
                    End If
                Else
                    strKOBuf = strKOBuf & strReadBuffer & vbCrLf
                    Y = 0
                    Y2 = Y2 + 1
                End If
            End If

            If Y = 5 Then
                If strReadBuffer = "" Then
                    Y = 4
                    GoTo NEXT_LBL
                ElseIf Not IsNumeric(strReadBuffer) Then
                    If Y2 <> 0 Then
                        intFase = 1
                        strKOBuf = strKOBuf & vbCrLf
                        GoTo RETRY_LBL
                    End If
                End If
            End If

            ' CShort raises an exception for a non-numeric or out-of-range drawing ID.
            If Y = 1 Then
                objZukei = New Zukei
                objZukei.intZumenID = CShort(strReadBuffer)
            End If

            ' Maps the saved type name to its numeric intType code; both capitalisations of the
            ' duct connector map to 49. A name not listed leaves intType as the new Zukei set it.
            ' The label and text types switch on text collection for the lines that follow.
            If Y = 3 Then
                'Get 図形名
                Select Case strReadBuffer
                    Case "zktBackground"
                        objZukei.intType = 4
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
                        ' Starts a fresh text block so the next line enters the collecting branch
                        ' above.
                        intFase = 1
                        Y2 = 0
                        strKOBuf = ""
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
                    Case "zktLine"
                        objZukei.intType = 25
                    Case "zktPicture"
                        objZukei.intType = 18
                    Case "zktText"
                        objZukei.intType = 26
                        intFase = 1
                        Y2 = 0
                        strKOBuf = ""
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
                    Case "zktBezier3"
                        objZukei.intType = 46
                    Case "zktSymbolductConn", "zktSymbolDuctConn"
                        objZukei.intType = 49
                    Case "zktSymbolDamper"
                        objZukei.intType = 50
                    Case "zktSymbolNano"
                        objZukei.intType = 51
                    Case "zktFillBox30"
                        objZukei.intType = 23
                    Case "zktAreaBox"
                        objZukei.intType = 53
                    Case "zktSymbolAirOutVHS"
                        objZukei.intType = 55
                    Case "zktSymbolAirInVHS"
                        objZukei.intType = 56
                    Case "zktSymbolAirInKitchen"
                        objZukei.intType = 57
                    Case "zktSymbolSensor"
                        objZukei.intType = 58
                    Case "zktSymbolSBox"
                        objZukei.intType = 59
                    Case "zktSymbolOutdoorUnit"
                        objZukei.intType = 60
                    Case "zktSymbolRoofUnit"
                        objZukei.intType = 61
                    Case "zktSymbolPACUnit"
                        objZukei.intType = 63
                    Case "zktSymbolFloorConnV"
                        objZukei.intType = 62
                End Select

            End If
            ' Receives either a single text line or, for label and text shapes, the whole
            ' collected block. The value is overwritten if that block is resumed and ended again.
            If Y = 4 Then
                'Get 文字列1
                objZukei.strStrings = strReadBuffer
            End If
            If Y = 5 Then
                'Get 数値１
                objZukei.lngValue1 = CLngSafty(strReadBuffer)
            End If
            If Y = 6 Then
                'Get 数値２
                objZukei.lngValue2 = CLngSafty(strReadBuffer)
            End If
            If Y = 7 Then
                'Get 数値３
                objZukei.lngValue3 = CLngSafty(strReadBuffer)
            End If
            If Y = 8 Then
                'Get 数値４
                objZukei.lngValue4 = CLngSafty(strReadBuffer)
            End If
            If Y = 9 Then
                'Get 数値５
                objZukei.lngValue5 = CLngSafty(strReadBuffer)
            End If
            If Y = 10 Then
                'Get 数値６
                objZukei.lngValue6 = CLngSafty(strReadBuffer)
            End If
            If Y = 11 Then
                'Get 数値７
                objZukei.lngValue7 = CLngSafty(strReadBuffer)
            End If
            If Y = 12 Then
                'Get 数値８
                objZukei.lngValue8 = CLngSafty(strReadBuffer)
            End If
            If Y = 13 Then
                'Get 数値９
                objZukei.sngValue9 = CSngSafty(strReadBuffer)
            End If
            If Y = 14 Then
                'Get ①空調ゾーン番号
                objZukei.lngGroopNo = CLngSafty(strReadBuffer)
            End If
            If Y = 15 Then
                'Get ②機器種類
                objZukei.lngKikiType = CLngSafty(strReadBuffer)
            End If
            If Y = 16 Then
                'Get ③寸法
                objZukei.lngDsize = CLngSafty(strReadBuffer)
            End If
            If Y = 17 Then
                'Get ④寸法位置
                objZukei.lngDsizePos = CLngSafty(strReadBuffer)
            End If
            If Y = 18 Then
                'Get ⑤記号
                objZukei.strKigou = strReadBuffer
            End If
            If Y = 19 Then
                'Get ⑥記号位置
                objZukei.lngKigouPos = CLngSafty(strReadBuffer)
            End If
            If Y = 20 Then
                'Get ⑦品番
                objZukei.strHinban = strReadBuffer
            End If
            If Y = 21 Then
                'Get ⑧ルームID
                objZukei.lngRoomID = CLngSafty(strReadBuffer)
            End If
            ' CInt is used here rather than a Safty helper, so a non-numeric line raises an
            ' InvalidCastException.
            If Y = 22 Then
                'Get ⑨ルームIDサブ
                objZukei.lngRoomIDSub = CInt(strReadBuffer)
            End If
            If Y = 23 Then
                'Get ⑩色コード
                objZukei.strColorCodeName = strReadBuffer
            End If
            If Y = 24 Then
                'Get ②記号移動
                objZukei.KigouMove = CLngSafty(strReadBuffer)
            End If
            If Y = 25 Then
                'Get ②記号位置X
                objZukei.KigouX = CLngSafty(strReadBuffer)
            End If
            If Y = 26 Then
                'Get ②記号位置Y
                objZukei.KigouY = CLngSafty(strReadBuffer)
            End If
            ' The last field completes the record: the shape is added and Y returns to 0, so the
            ' next line starts a new record.
            If Y = 27 Then
                '操作変数
                objZukei.Scale_S = CSngSafty(strReadBuffer)

                mcolZukeis.Add(objZukei)
                Y = 0

            End If
NEXT_LBL:
        Loop
        srFile.Close()

        '繋ぎ情報
        srFileH = New IO.StreamReader(gIni.strWorkFolder & "\UndoCon" & MintUndoCnt & ".dat", System.Text.Encoding.Default)

        ReDim strBuffer(-1)

        Y = 0
        intFase = 0
        Y2 = 0
        strKOBuf = ""

        Do While srFileH.Peek <> -1

            'Get R,L,D,U,C,Face,Syu,Dsize
            For i = 0 To 20
                strReadBuffer = srFileH.ReadLine()
                delimstr = ","
                intReadCount = SplitStringByDelimiter(strReadBuffer, strBuffer, delimstr)
                If i = 0 Then
                    Y = Y + 1
                    ' Blocks beyond the shape count are not applied; the remaining lines are read
                    ' and discarded one per outer iteration until the file ends.
                    If Y > mcolZukeis.Count Then
                        Exit For
                    End If
                    objZukei = CType(mcolZukeis.Item(Y), Zukei)
                    objZukei.intFaceCnt_R = CShort(strBuffer(0))
                    objZukei.intFaceCnt_L = CShort(strBuffer(1))
                    objZukei.intFaceCnt_D = CShort(strBuffer(2))
                    objZukei.intFaceCnt_U = CShort(strBuffer(3))
                    objZukei.intFaceCnt_C = CShort(strBuffer(4))
                Else
                    If strBuffer(0) <> "" Then
                        objZukei.ConPointWork(i - 1).Face = strBuffer(0)
                        objZukei.ConPointWork(i - 1).Syu = strBuffer(1)
                        objZukei.ConPointWork(i - 1).Dsize = CShort(strBuffer(2))
                    End If
                End If
            Next i

        Loop
        srFileH.Close()

        'Grid実績
        strFileName = gIni.strWorkFolder & "\UndoH" & MintUndoCnt & ".xls"
        If IO.File.Exists(strFileName) = True Then
            ' flgFile is assigned only in this branch. If UndoH is absent, the later loads pass
            ' the enum's default value instead of IncludeFixedCells.
            flgFile = C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells
            frmMain.flexSystem.Rows.Count = 1
            frmMain.flexSystem.LoadGrid(strFileName, C1.Win.C1FlexGrid.FileFormatEnum.Excel, flgFile)
        End If

        strFileName = gIni.strWorkFolder & "\UndoB" & MintUndoCnt & ".xls"
        If IO.File.Exists(strFileName) = True Then
            frmMain.flexBuzai.Rows.Count = 1
            frmMain.flexBuzai.LoadGrid(strFileName, C1.Win.C1FlexGrid.FileFormatEnum.Excel, flgFile)
        End If

        strFileName = gIni.strWorkFolder & "\UndoP" & MintUndoCnt & ".xls"
        If IO.File.Exists(strFileName) = True Then
            frmMain.flexPoint.Rows.Count = 1
            frmMain.flexPoint.LoadGrid(strFileName, C1.Win.C1FlexGrid.FileFormatEnum.Excel, flgFile)
        End If

        strFileName = gIni.strWorkFolder & "\UndoC" & MintUndoCnt & ".xls"
        If IO.File.Exists(strFileName) = True Then
            frmMain.flexConn.Rows.Count = 1
            frmMain.flexConn.LoadGrid(strFileName, C1.Win.C1FlexGrid.FileFormatEnum.Excel, flgFile)
        End If

        strFileName = gIni.strWorkFolder & "\UndoBYuatu" & MintUndoCnt & ".xls"
        If IO.File.Exists(strFileName) = True Then
            frmMain.flexBuzaiYuatu.Rows.Count = 1
            frmMain.flexBuzaiYuatu.LoadGrid(strFileName, C1.Win.C1FlexGrid.FileFormatEnum.Excel, flgFile)
        End If

        strFileName = gIni.strWorkFolder & "\UndoBQhi24" & MintUndoCnt & ".xls"
        If IO.File.Exists(strFileName) = True Then
            frmMain.flexBuzaiQhi24.Rows.Count = 1
            frmMain.flexBuzaiQhi24.LoadGrid(strFileName, C1.Win.C1FlexGrid.FileFormatEnum.Excel, flgFile)
        End If

        strFileName = gIni.strWorkFolder & "\UndoBPAC" & MintUndoCnt & ".xls"
        If IO.File.Exists(strFileName) = True Then
            frmMain.flexBuzaiPAC.Rows.Count = 1
            frmMain.flexBuzaiPAC.LoadGrid(strFileName, C1.Win.C1FlexGrid.FileFormatEnum.Excel, flgFile)
        End If

        strFileName = gIni.strWorkFolder & "\UndoKouseiPAC" & MintUndoCnt & ".xls"
        If IO.File.Exists(strFileName) = True Then
            frmMain.flexKouseiPAC.Rows.Count = 1
            frmMain.flexKouseiPAC.LoadGrid(strFileName, C1.Win.C1FlexGrid.FileFormatEnum.Excel, flgFile)
        End If
        strFileName = gIni.strWorkFolder & "\UndoBVHS" & MintUndoCnt & ".xls"

        If IO.File.Exists(strFileName) = True Then
            frmMain.flexBuzaiVHS.Rows.Count = 1
            frmMain.flexBuzaiVHS.LoadGrid(strFileName, C1.Win.C1FlexGrid.FileFormatEnum.Excel, flgFile)
        End If

        strFileName = gIni.strWorkFolder & "\UndoBKitchen" & MintUndoCnt & ".xls"
        If IO.File.Exists(strFileName) = True Then
            frmMain.flexBuzaiKitchen.Rows.Count = 1
            frmMain.flexBuzaiKitchen.LoadGrid(strFileName, C1.Win.C1FlexGrid.FileFormatEnum.Excel, flgFile)
        End If

        frmMain.mintDuctCalc = 0
        '補助線設定
        srFileBaseLine = New System.IO.StreamReader(gIni.strWorkFolder & "\UndoBaseLine" & MintUndoCnt & ".dat", System.Text.Encoding.Default)
        ' The base line file holds seven values in a fixed order: SW, ZumenID, BuzaiID, Base_X,
        ' Base_Y, HozyoSW and HozyoPit. Reading stops at the eighth line, and fields missing from
        ' a short file keep their current values.
        Y = 0
        Do While srFileBaseLine.Peek <> -1
            strReadBuffer = srFileBaseLine.ReadLine
            Y = Y + 1
            Select Case Y

                Case 1 : BaseLine.SW = CIntSafty(strReadBuffer)
                Case 2 : BaseLine.ZumenID = CIntSafty(strReadBuffer)
                Case 3 : BaseLine.BuzaiID = CIntSafty(strReadBuffer)
                Case 4 : BaseLine.Base_X = CLngSafty(strReadBuffer)
                Case 5 : BaseLine.Base_Y = CLngSafty(strReadBuffer)
                Case 6 : BaseLine.HozyoSW = CLngSafty(strReadBuffer)
                Case 7 : BaseLine.HozyoPit = CLngSafty(strReadBuffer)
                Case Else : Exit Do
            End Select
        Loop
        srFileBaseLine.Close()
        ' Status bar items 3 to 5 are shown only while SW is 1. Item 4 reads ON when HozyoSW is 0
        ' and OFF otherwise, and item 5 shows the pitch, with 0 displayed as 910mm.
        If BaseLine.SW = 1 Then
            frmMain.stbMain.Items(3).Visible = True

            If BaseLine.HozyoSW = 0 Then
                frmMain.stbMain.Items(4).Text = " 補助線ON "
            Else
                frmMain.stbMain.Items(4).Text = " 補助線OFF "
            End If
            frmMain.stbMain.Items(4).Visible = True

            If BaseLine.HozyoPit = 0 Then
                frmMain.stbMain.Items(5).Text = " 910mm "
            Else
                frmMain.stbMain.Items(5).Text = " " & BaseLine.HozyoPit & "mm "
            End If
            frmMain.stbMain.Items(5).Visible = True
        Else
            frmMain.stbMain.Items(3).Visible = False
            frmMain.stbMain.Items(4).Visible = False
            frmMain.stbMain.Items(5).Visible = False
        End If

    End Sub


End Module
