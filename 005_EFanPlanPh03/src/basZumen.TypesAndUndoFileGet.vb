' Declares the enums and structures the drawing module shares, and restores or adjusts drawing
' state. UndoFileGet steps the undo counter back by one and rebuilds the mcolZukeis collection
' from the matching Undo file in the work folder. It reads each Zukei as a fixed run of 27 lines,
' in which label and text figures carry a multi-line string. SetDuctPenSize sets the duct pen size
' global and resets zoom and ratio to 1. SetLinePos_Hosei snaps a line's end point to horizontal,
' vertical or 45-degree diagonal relative to its start, reporting the changed axis through ByRef
' flags.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module basZumen


    ''' <summary>
    ''' Members take the values 0 to 15 in declaration order because none is given explicitly, so
    ''' inserting or reordering a member shifts every later code.
    ''' </summary>
    Public Enum LabelCode
        mcintLabelCost0             'コスト表示
        mcintLabelCost1             'コスト表示
        mcintLabelHz                '機器特性
        mcintLabelPower             '機器特性
        mcintLabelPowerPrice        '機器特性
        mcintLabelKankiType         '機器特性
        mcintLabelSystem            '機器特性
        mcintLabelKanriNo           '機器特性
        mcintLabelArea              '必～
        mcintLabelHeight            '        風量のラベルコード(手動計算)
        mcintLabelKiseki            '    は箇所表示用
        mcintLabelVentCnt           '必～
        mcintLabelNeedQ             '        風量のラベルコード(室単位自動計算)
        mcintLabelCostPow           '$$$$$$$$              ｺｽﾄ表示用
        mcintLabelCostPowCal        '$$$$$$$$              ｺｽﾄ表示用
        mcintLabelCostPowQ          '@@@@@@@@              ｺｽﾄ表示用
    End Enum

    Public Structure BaseLINE_DATA '系統機器名表示用変数
        Dim SW As Short
        Dim ZumenID As Integer      '図面ID
        Dim BuzaiID As Short
        Dim Base_X As Integer '元座標
        Dim Base_Y As Integer '元座標
        Dim HozyoSW As Short
        Dim HozyoPit As Short
    End Structure

    ''' <summary>
    ''' Values run 0 to 7 in declaration order (Groop = 0, SymbolName = 7), so reordering changes
    ''' which index each name selects.
    ''' </summary>
    Public Enum SymbolIdx
        Groop
        Symbol
        Symbol2
        Name
        Code
        KikiFlg
        HinName
        SymbolName
    End Enum

    ''' <summary>
    ''' SetHinban and Hinban are Nothing until assigned, since String fields of a new Structure
    ''' value start uninitialised.
    ''' </summary>
    Public Structure PAC_Set_DATA  'PACユニット部材の事前設定用
        Dim SW As Short
        Dim HontID As Short
        Dim HontBuzaiID As Short
        Dim SetHinban As String

        Dim BuzaiID As Short
        Dim K_No As Short
        Dim Hinban As String
    End Structure

    ''' <summary>
    ''' Values run 0 to 3 in declaration order.
    ''' </summary>
    Public Enum DuctBuzaiIndex
        mcintDuctBuzaiIdx_RecNo     'レコードのシーケンシャル番号
        mcintDuctBuzaiIdx_GroupNo   '部材グループコード番号
        mcintDuctBuzaiIdx_Name      '部材名
        mcintDuctBuzaiIdx_BuHinban  '部品品番
    End Enum


    ''' <summary>
    ''' Modes are numbered from 0 in declaration order (mcintModeNone = 0, mcintModeZoom = 1 and so
    ''' on), so a mode added anywhere but the end renumbers every mode after it.
    ''' </summary>
    Public Enum ModeCode
        mcintModeNone
        mcintModeZoom
        mcintModeSelect
        mcintModeScaleBox
        mcintModeRoomArea
        mcintModeExceptionArea
        mcintModeLabelBoxStart
        mcintModeLabelBoxDrag
        mcintModeBoxStart
        mcintModeBoxDrag
        mcintModeFillBoxStart
        mcintModeBoxStartNonArea
        mcintModeBoxDragNonArea
        mcintModeFillBoxDrag
        mcintModeLineStart
        mcintModeLineDrag
        mcintModeFatLineStart
        mcintModeFatLineDrag
        mcintModeFatLine2Start
        mcintModeFatLine2Drag
        mcintModeArrowStart
        mcintModeArrowDrag
        mcintModeBezierStart
        mcintModeBezierPlot
        mcintModeBezier2Start
        mcintModeBezier2Plot
        mcintModeBezier21Start
        mcintModeBezier21Plot
        mcintModeBezier22Start
        mcintModeBezier22Plot
        mcintModeBoxMove
        mcintModeBoxMove3
        mcintModeBoxChangeLT        '位置と大きさを同時に変更する場合
        mcintModeBoxChangeT         '以下８方向は大きさを単方向に変更する場合
        mcintModeBoxChangeRT
        mcintModeBoxChangeR
        mcintModeBoxChangeRB
        mcintModeBoxChangeB
        mcintModeBoxChangeLB
        mcintModeBoxChangeL
        mcintModeSymbolFanMove
        mcintModeLabelBoxMove
        mcintModeLabelBoxChangeStart
        mcintModeLabelBoxChangeEnd
        mcintModeLabelBoxChangeWidth
        mcintModeLabelBoxChangeWidthHeight
        mcintModeLabelBoxChangeHeight
        mcintModeLineMove
        mcintModeLineChangeStart
        mcintModeLineChangeEnd
        mcintModePictureRectangleMove
        mcintModePictureRectangleChangeLT
        mcintModePictureRectangleChangeRT
        mcintModePictureRectangleChangeRB
        mcintModePictureRectangleChangeLB
        mcintModeTextRectangleMove
        mcintModeBezierChangeControl
        mcintModeBezierChangeStart
        mcintModeBezierChangeEnd
        mcintModeBoxChangeLTY        '位置と大きさを同時に変更する場合
        mcintModeBoxChangeRTY
        mcintModeBoxChangeRBY
        mcintModeBoxChangeLBY
        mcintModeRangeBox
        mcintModeBezier3Start
        mcintModeBezier3Plot
        mcintModeBezierChangeControl3
        mcintModeBezierChangeStart3
        mcintModeBezierChangeEnd3
        mcintModeAreaBoxStart
        mcintModeAreaBoxPlot
        mcintModeAreaBoxChangeControl
        mcintModeAreaBoxChangeStart
        mcintModeAreaBoxChangeEnd
    End Enum

    Public Structure POINTAPI
        Dim X As Integer '系統の描画起点
        Dim Y As Integer
    End Structure
    Public Structure POINTPROP '系統の描画起点用
        Dim Face As String
        Dim Syu As String
        Dim Dsize As Short
        Dim DsizeW As Short
        Dim DsizeH As Short
    End Structure
    ''' <summary>
    ''' Restores the previous drawing state by replacing every figure in mcolZukeis with the figures
    ''' stored in the next-older undo file.
    ''' </summary>
    Public Sub UndoFileGet()

        Dim i As Short
        Dim stmStreamRD As IO.StreamReader
        Dim strLineData As String
        Dim strStringsSav As String
        Dim objZukei As Zukei
        Dim intValueCnt As Short
        Dim bytStringsOn As Short
        Dim bytStringsEndCnt As Short

        ' At least two saved states are needed: with a count of 0 or 1 there is no earlier file to
        ' return to, so nothing changes.
        If MintUndoCnt = 0 Then Exit Sub
        If MintUndoCnt = 1 Then Exit Sub
        ' The count is decremented before opening so that the file read is the one before the
        ' latest; a count of 3 reads Undo2.dat.
        MintUndoCnt = MintUndoCnt - 1

        ' The file is opened before the collection is cleared, so a missing file throws here and
        ' leaves the current figures in place.
        stmStreamRD = New IO.StreamReader(gIni.strWorkFolder & "\Undo" & MintUndoCnt & ".dat", System.Text.Encoding.UTF8)

        ' Count is read once when the loop starts, and removing index 1 on each pass empties the
        ' 1-based collection from the front.
        For i = 1 To mcolZukeis.Count
            mcolZukeis.Remove(1)
        Next

        ' intValueCnt is the line's position inside the current record. bytStringsOn marks that a
        ' multi-line string is being gathered into strStringsSav, and bytStringsEndCnt counts the
        ' lines already gathered.
        intValueCnt = 0
        bytStringsOn = 0
        bytStringsEndCnt = 0
        strStringsSav = ""
        Do While stmStreamRD.Peek <> -1
            strLineData = stmStreamRD.ReadLine()
            intValueCnt = intValueCnt + 1
' Control returns here from the field-5 check when a line expected to be a number turns out to be
' more text.
RETRY_CHECK:
            ' In string mode each non-blank line is appended with CrLf and the counter is held at
            ' 0, so no field is assigned. A blank line ends the string once at least one line is
            ' held, and the text is then handled as field 4.
            If bytStringsOn = 1 Then
                If strLineData = "" Then
                    ' A blank first line is kept as part of the text rather than ending it,
                    ' because nothing has been gathered yet.
                    If bytStringsEndCnt = 0 Then
                        strStringsSav = strStringsSav & strLineData & vbCrLf
                        intValueCnt = 0
                        bytStringsEndCnt = bytStringsEndCnt + 1
                    Else
                        bytStringsOn = 0
                        ' Example: lines ABC and DEF followed by a blank leave strStringsSav as
                        ' ABC CrLf DEF CrLf. strStrings then receives ABC CrLf DEF CrLf CrLf,
                        ' because one more CrLf is added to non-empty text.
                        strLineData = strStringsSav
                        If strLineData <> "" Then strLineData = strLineData & vbCrLf
                        intValueCnt = 4

                    End If
                Else
                    strStringsSav = strStringsSav & strLineData & vbCrLf
                    intValueCnt = 0
                    bytStringsEndCnt = bytStringsEndCnt + 1
                End If
            End If

            ' Field 5 is the first number after the string. A blank line here is skipped by
            ' dropping the counter back to 4, so blank lines between the text and the numbers are
            ' absorbed.
            If intValueCnt = 5 Then
                If strLineData = "" Then
                    intValueCnt = 4
                    GoTo SKIP_READ
                End If
                ' A non-numeric line here while bytStringsEndCnt is non-zero means the earlier
                ' blank was a blank line inside the text. String mode resumes, the blank is
                ' restored as a CrLf, and this line is reprocessed as text, so strStrings is later
                ' overwritten with the longer text. bytStringsEndCnt is reset only when a label or
                ' text type is read.
                If IsNumeric(strLineData) = False Then
                    If bytStringsEndCnt <> 0 Then
                        bytStringsOn = 1
                        strStringsSav = strStringsSav & vbCrLf
                        GoTo RETRY_CHECK
                    End If
                End If
            End If

            ' Field 1 starts a new Zukei, and CShort throws if the line is not a number. Field 2
            ' is read but never stored.
            If intValueCnt = 1 Then
                objZukei = New Zukei
                objZukei.intZumenID = CShort(strLineData)
            End If

            If intValueCnt = 3 Then

                ' Maps the saved type name to its numeric intType code. The codes do not follow
                ' name order (zktBox is 0, zktFillBox is 19), and a name not listed leaves intType
                ' as the new Zukei set it.
                Select Case strLineData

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
                    ' Label and text records are followed by multi-line string content, so string
                    ' mode starts here with an empty buffer.
                    Case "zktLabel"
                        objZukei.intType = 17
                        bytStringsOn = 1
                        bytStringsEndCnt = 0
                        strStringsSav = ""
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
                        bytStringsOn = 1
                        bytStringsEndCnt = 0
                        strStringsSav = ""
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
                    ' Both capitalisations of the duct connector name map to the same code, 49.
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

            If intValueCnt = 4 Then
                objZukei.strStrings = strLineData
            End If

            If intValueCnt = 5 Then
                ' Fields 5 to 12 fill lngValue1 to lngValue8 through CLngSafty, and field 13 fills
                ' sngValue9 through CSngSafty.
                objZukei.lngValue1 = CLngSafty(strLineData)
            End If

            If intValueCnt = 6 Then
                objZukei.lngValue2 = CLngSafty(strLineData)
            End If

            If intValueCnt = 7 Then
                objZukei.lngValue3 = CLngSafty(strLineData)
            End If

            If intValueCnt = 8 Then
                objZukei.lngValue4 = CLngSafty(strLineData)
            End If
            If intValueCnt = 9 Then
                objZukei.lngValue5 = CLngSafty(strLineData)
            End If
            If intValueCnt = 10 Then
                objZukei.lngValue6 = CLngSafty(strLineData)
            End If
            If intValueCnt = 11 Then
                objZukei.lngValue7 = CLngSafty(strLineData)
            End If
            If intValueCnt = 12 Then
                objZukei.lngValue8 = CLngSafty(strLineData)
            End If
            If intValueCnt = 13 Then
                objZukei.sngValue9 = CSngSafty(strLineData)
            End If

            If intValueCnt = 14 Then
                objZukei.lngGroopNo = CLngSafty(strLineData)
            End If

            If intValueCnt = 15 Then
                objZukei.lngKikiType = CLngSafty(strLineData)
            End If

            If intValueCnt = 16 Then
                objZukei.lngDsize = CLngSafty(strLineData)
            End If

            If intValueCnt = 17 Then
                objZukei.lngDsizePos = CLngSafty(strLineData)
            End If

            If intValueCnt = 18 Then
                objZukei.strKigou = strLineData
            End If

            If intValueCnt = 19 Then
                objZukei.lngKigouPos = CLngSafty(strLineData)
            End If

            If intValueCnt = 20 Then
                objZukei.strHinban = strLineData
            End If

            If intValueCnt = 21 Then
                objZukei.lngRoomID = CLngSafty(strLineData)
            End If

            If intValueCnt = 22 Then
                ' This field is converted with CType rather than CLngSafty, so text that is not a
                ' whole number throws here.
                objZukei.lngRoomIDSub = CType(strLineData, Integer)
            End If

            If intValueCnt = 23 Then
                objZukei.strColorCodeName = strLineData
            End If

            If intValueCnt = 24 Then
                objZukei.KigouMove = CLngSafty(strLineData)
            End If

            If intValueCnt = 25 Then
                objZukei.KigouX = CLngSafty(strLineData)
            End If

            If intValueCnt = 26 Then
                objZukei.KigouY = CLngSafty(strLineData)
            End If

            ' Field 27 completes the record. Only now is the Zukei added and the counter reset, so
            ' a trailing record shorter than 27 lines is not added.
            If intValueCnt = 27 Then
                objZukei.Scale_S = CSngSafty(strLineData)
                mcolZukeis.Add(objZukei)
                intValueCnt = 0
            End If
SKIP_READ:
        Loop
        stmStreamRD.Close()
    End Sub

    ''' <summary>
    ''' The value 100 goes through CStr and CDblSafty and is divided by 1 before CInt, so
    ''' gintDuctPenSize100 gets whatever CDblSafty returns for "100". Zoom and ratio are then reset
    ''' to 1.
    ''' </summary>
    Public Sub SetDuctPenSize()

        Dim str100 As String
        Dim int100 As Integer
        Dim dblWk As Double

        int100 = 100

        str100 = CStr(int100)
        dblWk = CDblSafty(str100)
        int100 = CInt(str100)

        gintDuctPenSize100 = CInt(dblWk / (1))

        gsngZumenZoom = 1
        gsngZumenRatio = 1
        gsngZumenRatio = 1
    End Sub
    ''' <summary>
    ''' Snaps the end point (lngValue3, lngValue4) against the start (lngValue1, lngValue2) by the
    ''' line's angle. Within 30 degrees of horizontal the end Y takes the start Y and intChgY = 1.
    ''' Within 30 degrees of vertical the end X takes the start X and intChgX = 1. Otherwise the end
    ''' Y becomes start Y plus or minus the X distance, giving a 45-degree line, and intChgY = 2.
    ''' Only the chosen branch's flag is written.
    ''' </summary>
    Private Sub SetLinePos_Hosei(ByVal lngValue1 As Integer, ByVal lngValue2 As Integer, ByRef lngValue3 As Integer, ByRef lngValue4 As Integer, ByRef intChgX As Short, ByRef intChgY As Short)

        Dim LeftPosX As Integer
        Dim LeftPosY As Integer
        Dim RightPosX As Integer
        Dim RightPosY As Integer
        Dim dblAngle As Double

        LeftPosX = lngValue1
        RightPosX = lngValue3
        LeftPosY = lngValue2
        RightPosY = lngValue4
        ' Atan2 takes the Y difference first, giving -180 to 180 degrees after conversion;
        ' identical points give 0 and fall into the horizontal case. Example: start (0,0) and end
        ' (10,3) give about 16.7 degrees, so the end becomes (10,0).
        dblAngle = System.Math.Atan2(RightPosY - LeftPosY, RightPosX - LeftPosX)
        dblAngle = dblAngle * 180 / Math.PI '度変換

        If (dblAngle >= -30 And dblAngle <= 30) Then '0～30°か、-30°～-0°
            lngValue4 = lngValue2
            intChgY = 1
        ElseIf (dblAngle > 30 And dblAngle < 60) Then '30°より大きく60°より小さいとき
            ' Start (0,0) and end (10,12) give about 50.2 degrees, so the X distance 10 is added
            ' and the end becomes (10,10).
            lngValue4 = lngValue2 + System.Math.Abs(RightPosX - LeftPosX)
            intChgY = 2

        ElseIf (dblAngle >= 60 And dblAngle <= 120) Then '60°～120°か、-120°～-60°
            lngValue3 = lngValue1
            intChgX = 1

        ElseIf (dblAngle > 120 And dblAngle < 150) Then '120°より大きく150°より小さいとき
            ' Start (0,0) and end (-10,12) give about 129.8 degrees, so the end becomes (-10,10).
            lngValue4 = lngValue2 + System.Math.Abs(RightPosX - LeftPosX)
            intChgY = 2

        ElseIf (dblAngle >= 150 And dblAngle <= 180) Then '150°～180°か、-180°～-150°
            lngValue4 = lngValue2
            intChgY = 1

        ElseIf (dblAngle >= -180 And dblAngle <= -150) Then '150°～180°か、-180°～-150°
            lngValue4 = lngValue2
            intChgY = 1

        ElseIf (dblAngle > -150 And dblAngle < -120) Then '-150°より大きく-120°より小さいとき
            ' Negative angles subtract the X distance: start (0,0) and end (-10,-12) give about
            ' -129.8 degrees, so the end becomes (-10,-10).
            lngValue4 = lngValue2 - System.Math.Abs(RightPosX - LeftPosX)
            intChgY = 2

        ElseIf (dblAngle >= -120 And dblAngle <= -60) Then '60°～120°か、-120°～-60°
            lngValue3 = lngValue1
            intChgX = 1

        ElseIf (dblAngle > -60 And dblAngle < -30) Then '-60°より大きく-30°より小さいとき
            ' Start (0,0) and end (10,-12) give about -50.2 degrees, so the end becomes (10,-10).
            lngValue4 = lngValue2 - System.Math.Abs(RightPosX - LeftPosX)
            intChgY = 2

        Else
            Debug.Print(dblAngle)
        End If

    End Sub

End Module
