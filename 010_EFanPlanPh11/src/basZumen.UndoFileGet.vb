' Rebuilds the drawing's figure list from an undo snapshot file, and recomputes the zoom-dependent
' scale values that drawing code reads from globals. UndoFileGet steps the undo counter back by
' one and empties mcolZukeis. It then reads the numbered UTF-8 snapshot line by line, matching a
' per-figure line counter against enUndoStep positions to fill a new Zukei, which is appended only
' when its enScale_S line is reached. Label and text figures switch the reader into a multi-line
' mode that gathers following lines into one string until a blank line ends it. SetDuctPenSize is
' separate: it derives the 100% pen width, the zoom and the bitmap-to-view ratio from ZumenArea
' and stores them in shared globals.
Option Strict Off
Option Explicit On

Partial Module basZumen


    ''' <summary>
    ''' Does nothing while MintUndoCnt is 0 or 1. Otherwise it decrements the counter and replaces
    ''' every figure in mcolZukeis with the figures read from the matching snapshot file, so the
    ''' counter and the collection change together.
    ''' </summary>
    Public Sub UndoFileGet()
        ' Set to 1 while the lines of a label or text figure are being gathered into strTempTemp,
        ' and 0 when lines are read as ordinary fields.
        Dim intHyousiPos As Short
        ' Number of lines gathered so far for the current text. While it is 0 a blank line is kept
        ' as text; once it is above 0 a blank line ends the text.
        Dim intUndoPos As Short
        ' Figure being filled. It is created on the enType line and added to mcolZukeis on the
        ' enScale_S line.
        Dim pobjZukei As Zukei ' 作成中の図形オブジェクト 仮
        Dim ioS As IO.StreamReader
        ' Gathered multi-line text, with each gathered line followed by CrLf.
        Dim strTempTemp As String
        Dim strReadTempTemp As String

        ' Position of the current line within one figure's record, compared against enUndoStep
        ' values. It is reset to 0 after each finished figure and held at 0 while text is
        ' gathered, so the next read makes it 1 again.
        Dim intNoOfLine As Short

        Dim bolTemp As Boolean
        Dim intTemp As Short

        pobjZukei = Nothing


        ' A counter of 0 or 1 returns at once, so a snapshot is only read when the count is at
        ' least 2.
        bolTemp = (MintUndoCnt = 0)

        If bolTemp Then
            'アンドゥのしようがない。戻って
            Exit Sub
        Else
            bolTemp = (MintUndoCnt = 1)
            If bolTemp Then
                Exit Sub
            End If

            ' The decremented value picks the file: a count of 3 becomes 2 and Undo2.dat in the
            ' work folder is read.
            MintUndoCnt = MintUndoCnt - 1

            ioS = New IO.StreamReader(gIni.strWorkFolder & "\" & "Undo" & MintUndoCnt & ".dat", System.Text.Encoding.UTF8)

            '新しい図形一覧へ追加していく モジュール変数へ格納

            '一度すべての図形を削除する
            For intTemp = 1 To mcolZukeis.Count
                ' Always removes the first item. The loop bound is evaluated once at the start, so
                ' Count removals empty the collection before the snapshot is loaded.
                mcolZukeis.Remove((1))
            Next
            intNoOfLine = 0 '読んでいる項目。　０：ヘッダ　1：必ず存在する項目　2：必ず存在する項目
            '3〜：　開発側で自由に順番を決めれるもの
            intHyousiPos = 0 'この１文字列が複数行にわたる場合、何文字目までまで読み込んでいるか
            intUndoPos = 0 'Undoファイル内の表示位置
            'ファンリストの内容は/nだけで表現するため、この項目があった場合には文字列の連結をおこなわない
            strTempTemp = ""
            ' Peek returns -1 at end of stream. A figure whose enScale_S line is never reached is
            ' therefore not added.
            Do While ioS.Peek <> -1 ' This is an easy way to check for the end of the file

                strReadTempTemp = ioS.ReadLine()
                ' Incremented before any dispatch, so each line's position is known before the
                ' text handling below may override it.
                intNoOfLine = intNoOfLine + 1

                '文字列項目のときでも改行を認められているときはここで特別に処理する
                Do
                    ' Text mode. Each read line is either appended to the gathered text or, if it
                    ' is a blank line after at least one gathered line, ends the text.
                    If intHyousiPos = 1 Then
                        If strReadTempTemp = "" Then
                            ' A blank first line is kept as an empty line and counted, so it does
                            ' not end the text before any content is gathered.
                            If intUndoPos = 0 Then
                                'Undoファイル内のその項目の一行目が空行の場合はセットしない
                                'その行は現在はスペースしかいっていないはず。
                                '文字列に行の文字列を追加
                                strTempTemp = strTempTemp & strReadTempTemp & ControlChars.CrLf
                                ' Holding the counter at 0 stops the field dispatch below from
                                ' matching while text is gathered; the next read sets it to 1 and
                                ' this block resets it again.
                                intNoOfLine = 0
                                intUndoPos = intUndoPos + 1
                            Else
                                'ここで表示の続きを終了する

                                intHyousiPos = 0
                                ' On the ending blank line, the gathered text replaces the read
                                ' line and the counter is forced to enStr, so the text is stored
                                ' in strStrings below. For example, lines "AB", "CD", "" give "AB"
                                ' & CrLf & "CD" & CrLf, and one more CrLf is added next.
                                strReadTempTemp = strTempTemp

                                If strReadTempTemp <> "" Then
                                    strReadTempTemp = strReadTempTemp & vbCrLf
                                End If
                                intNoOfLine = Enum_Renamed.enUndoStep.enStr
                            End If
                        Else
                            '文字列に行の文字列を追加
                            strTempTemp = strTempTemp & strReadTempTemp & ControlChars.CrLf
                            intNoOfLine = 0
                            intUndoPos = intUndoPos + 1
                        End If
                    End If

                    ' The checks below only run when the line sits in the enValue1 position, which
                    ' is the first line after the string field.
                    If intNoOfLine <> Enum_Renamed.enUndoStep.enValue1 Then
                        Exit Do
                    End If
                    ' A blank line in the enValue1 position moves the counter back to enStr and
                    ' skips the line. The next line is then tried as enValue1 again, so several
                    ' blank lines after the text are passed over.
                    If strReadTempTemp = "" Then
                        intNoOfLine = Enum_Renamed.enUndoStep.enStr
                        GoTo NextLine
                    End If
                    ' A numeric line is taken as the real enValue1 value and handled by the field
                    ' dispatch below.
                    If IsNumeric(strReadTempTemp) Then
                        Exit Do
                    End If
                    ' If no text lines were gathered since intUndoPos was last reset, the line is
                    ' taken as a value without a numeric check.
                    If intUndoPos = 0 Then
                        Exit Do
                    End If
                    ' A non-numeric line after gathered text means the blank line that ended the
                    ' text belonged to it. Text mode is re-entered, that blank line is restored as
                    ' CrLf, and the loop repeats so this line is appended. strStrings, already
                    ' set, is overwritten when the text ends again.
                    intHyousiPos = 1
                    strTempTemp = strTempTemp & vbCrLf
                Loop


                'データを変数にセットしていく
                'IntNoOfLineはEnum_Renamed.enUndoStep参照

                If intNoOfLine = Enum_Renamed.enUndoStep.enType Then
                    ' A figure is started on the enType line, and its drawing ID is converted with
                    ' CShort.
                    pobjZukei = New Zukei '新しい図形オブジェクトを作成
                    'ファイルから概要を作成する
                    pobjZukei.intZumenID = CShort(strReadTempTemp)
                End If
                '種類
                If intNoOfLine = Enum_Renamed.enUndoStep.enZumen Then
                    ' 図面ファイル部品名を図面オブジェクトタイプに変換
                    Select Case strReadTempTemp
                        ' Maps the stored part name to the figure type. A name not listed leaves
                        ' intType at whatever value a new Zukei holds.
                        Case "zktBackground" '背景
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkBackground
                            ' Background and picture figures are also given frmMain.leadSub
                            ' through leadLoad.
                            pobjZukei.leadLoad = frmMain.leadSub
                        Case "zktSymbolFan" '室外ユニット
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolFan
                        Case "zktSymbolFan2" '室内機 スポット1
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolFan2
                        Case "zktSymbolFan3" '室内機 スポット2 24FCU'16/04/20 追加
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolFan3
                        Case "zktSymbolFan4" '室内機 天井カセット 13FCU'15/01/04 追加
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolFan4
                        Case "zktSymbolFan5" '室内機 壁掛型 UCA2
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolFan5
                        Case "zktSymbolFan6" '室内機 床置型
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolFan6
                        Case "zktSymbolFan7" 'ファン５
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolFan7
                        Case "zktSymbolFan8" 'ファン６
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolFan8
                        Case "zktSymbolFan9" 'ファン７
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolFan9
                        Case "zktSymbolVent0" '換気扇(ファン型
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolVEnt0
                        Case "zktSymbolVent1" '換気扇(ファン型
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolVEnt1
                        Case "zktSymbolVent2" '換気扇(ファン型
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolVEnt2
                        Case "zktLabel" 'ラベル
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkLabel
                            ' Label figures start text mode. Resetting the line count and
                            ' accumulator stops text from an earlier figure from carrying over.
                            intHyousiPos = 1
                            intUndoPos = 0
                            strTempTemp = ""
                        Case "zktBox" '長方形
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkBox
                        Case "zktFillBox" '四角塗りつぶし
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkFillBox
                        Case "zktBoxNonArea" '室内カセット用枠ボックス
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkBoxNonArea
                        Case "zktFillBoxRange" 'レンジフード用枠ボックス
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkFillBoxRange
                        Case "zktFillBoxGril"  '竪型用枠ボックス
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkFillBoxGril
                        Case "zktFillBoxNetu" '熱交換器
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkFillBoxNetu
                        Case "zktFillBoxQhi" 'PAC
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkFillBoxQhi
                        Case "zktLine" 'ダクト等の線
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkLine
                        Case "zktPicture"
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkPicture
                            pobjZukei.leadLoad = frmMain.leadSub
                        Case "zktText"
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkText
                            ' Text figures start multi-line gathering the same way as labels.
                            intHyousiPos = 1
                            intUndoPos = 0
                            strTempTemp = ""
                        Case "zktSymbolMainUnit" '室内ｶｾｯﾄ本体
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolMainUnit
                        Case "zktSymbolMainUnit2" '室内ｶｾｯﾄ本体
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolMainUnit2
                        Case "zktSymbolJUnit" 'J型ユニット
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolJUnit
                        Case "zktSymbolHoodSp" 'スポットレンジフード
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolHoodSp
                        Case "zktSymbolHoodEx" '排気口開放レンジフード
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolHoodEx
                        Case "zktSymbolVentBox" '排気ボックス
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolVentBox
                        Case "zktSymbolYKan" '冷媒管
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolYKan
                        Case "zktSymbolTYKan" '冷媒管２
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolTYKan
                        Case "zktSymbolKKan" '冷媒管３
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolKKan
                        Case "zktSymbolFloorConnO" '床柱接続当出力
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolFloorConnO
                        Case "zktSymbolFloorConnI" '床柱接続本体入
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolFloorConnI
                        Case "zktSymbolAirOut" '吹出口
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolAirOut
                        Case "zktSymbolAirIn" '吸込口
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolAirIn
                        Case "zktSymbolAirOut2" '吹出口
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolAirOut2
                        Case "zktSymbolAirIn2" '吸込口
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolAirIn2
                        Case "zktSymbolAirOut3" '吹出口
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolAirOut3
                        Case "zktSymbolAirIn3" '吸込口
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolAirIn3
                        Case "zktSymbolChanber" 'チャンバー
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolChanber
                        Case "zktBezier" '曲線
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkBezier
                        Case "zktBezier3"  'ベジアA
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkBezier3
                        ' Both spellings of the duct connector name map to one type.
                        Case "zktSymbolductConn", "zktSymbolDuctConn" 'ダクト接続口
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolDuctConn
                        Case "zktSymbolDamper"
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolDamper
                        Case "zktSymbolNano"
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolNano
                        Case "zktFillBox30" '四角塗りつぶし
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkFillBox30
                        Case "zktAreaBox"
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkAreaBox
                        Case "zktSymbolAirOutVHS" '吹出口
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolAirOutVHS
                        Case "zktSymbolAirInVHS" '吸込口
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolAirInVHS
                        Case "zktSymbolAirInKitchen" '厨房内吸込口
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolAirInKitchen

                        Case "zktSymbolSensor" 'センサー
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolSensor
                        Case "zktSymbolSBox" 'センサーBOX
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolSBox

                        Case "zktSymbolOutdoorUnit" '室外機 ファン
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolOutdoorUnit
                        Case "zktSymbolRoofUnit" '室外機 ルーフ
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolRoofUnit
                        Case "zktSymbolPACUnit" '室外機  PAC塗りつぶし用
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolPACUnit
                        Case "zktSymbolFloorConnV" '床柱接続当縦
                            pobjZukei.intType = Enum_Renamed.enFigureType.zbkSymbolFloorConnV


                    End Select

                End If

                'データを変数にセットしていく
                'IntNoOfLineはEnum_Renamed.enUndoStep参照
                If intNoOfLine = Enum_Renamed.enUndoStep.enStr Then
                    ' Receives either the single line read in this position or, for labels and
                    ' text, the gathered multi-line string.
                    pobjZukei.strStrings = strReadTempTemp
                End If

                If intNoOfLine = Enum_Renamed.enUndoStep.enValue1 Then
                    ' Numeric fields from here on go through CLngSafty or CSngSafty. Each If tests
                    ' one position, so at most one field is set per line.
                    pobjZukei.lngValue1 = CLngSafty(strReadTempTemp)
                End If

                If intNoOfLine = Enum_Renamed.enUndoStep.enValue2 Then
                    pobjZukei.lngValue2 = CLngSafty(strReadTempTemp)
                End If

                If intNoOfLine = Enum_Renamed.enUndoStep.enValue3 Then
                    pobjZukei.lngValue3 = CLngSafty(strReadTempTemp)
                End If

                If intNoOfLine = Enum_Renamed.enUndoStep.enValue4 Then
                    pobjZukei.lngValue4 = CLngSafty(strReadTempTemp)
                End If

                If intNoOfLine = Enum_Renamed.enUndoStep.enValue5 Then
                    'サイズ
                    pobjZukei.lngValue5 = CLngSafty(strReadTempTemp)
                End If

                If intNoOfLine = Enum_Renamed.enUndoStep.enValue6 Then

                    'サイズ
                    pobjZukei.lngValue6 = CLngSafty(strReadTempTemp)
                End If
                If intNoOfLine = Enum_Renamed.enUndoStep.enValue7 Then

                    'サイズ
                    pobjZukei.lngValue7 = CLngSafty(strReadTempTemp)
                End If

                If intNoOfLine = Enum_Renamed.enUndoStep.enValue8 Then

                    'サイズ
                    pobjZukei.lngValue8 = CLngSafty(strReadTempTemp)
                End If


                ' Value 9 is held as a Single, unlike values 1 to 8.
                If intNoOfLine = Enum_Renamed.enUndoStep.enValue9 Then
                    'サイズ
                    pobjZukei.sngValue9 = CSngSafty(strReadTempTemp)
                End If


                If intNoOfLine = Enum_Renamed.enUndoStep.enGroopNo Then
                    ' Group number of the figure.
                    pobjZukei.lngGroopNo = CLngSafty(strReadTempTemp)
                End If
                If intNoOfLine = Enum_Renamed.enUndoStep.enKikiType Then
                    pobjZukei.lngKikiType = CLngSafty(strReadTempTemp)
                End If

                ' Line width stored in lngDsize.
                If intNoOfLine = Enum_Renamed.enUndoStep.enLineWidth Then
                    'ラインの幅
                    pobjZukei.lngDsize = CLngSafty(strReadTempTemp)
                End If


                If intNoOfLine = Enum_Renamed.enUndoStep.enDsizeZahyo Then
                    'ラインの幅計算式座標値
                    pobjZukei.lngDsizePos = CLngSafty(strReadTempTemp)
                End If

                If intNoOfLine = Enum_Renamed.enUndoStep.enKigou Then
                    ' The symbol text is stored as read, without conversion.
                    pobjZukei.strKigou = strReadTempTemp
                End If

                If intNoOfLine = Enum_Renamed.enUndoStep.enKigouZahyo Then
                    pobjZukei.lngKigouPos = CLngSafty(strReadTempTemp)
                End If


                If intNoOfLine = Enum_Renamed.enUndoStep.enHinban Then
                    '品番
                    pobjZukei.strHinban = strReadTempTemp
                End If

                If intNoOfLine = Enum_Renamed.enUndoStep.enRoomID Then
                    '所属部屋ID
                    pobjZukei.lngRoomID = CLngSafty(strReadTempTemp)
                End If


                If intNoOfLine = Enum_Renamed.enUndoStep.enRoomIDSub Then
                    'PAC塗りつぶし属部屋ID 
                    'PACの塗りつぶし図形は本体の部屋に関係なくそれ自身の部屋に所属する ex:収納開き
                    pobjZukei.lngRoomIDSub = CInt(strReadTempTemp)
                End If

                If intNoOfLine = Enum_Renamed.enUndoStep.enColorCodeName Then
                    pobjZukei.strColorCodeName = strReadTempTemp
                End If

                If intNoOfLine = Enum_Renamed.enUndoStep.enKigouMove Then
                    ' KigouMove, KigouX and KigouY fill consecutive positions in the record, each
                    ' converted with CLngSafty.
                    pobjZukei.KigouMove = CLngSafty(strReadTempTemp)
                End If

                If intNoOfLine = Enum_Renamed.enUndoStep.enKigouX Then
                    pobjZukei.KigouX = CLngSafty(strReadTempTemp)
                End If

                If intNoOfLine = Enum_Renamed.enUndoStep.enKigouY Then
                    pobjZukei.KigouY = CLngSafty(strReadTempTemp)
                End If

                ' enScale_S is the last field of a record. Setting it completes the figure, which
                ' is then appended in file order.
                If intNoOfLine = Enum_Renamed.enUndoStep.enScale_S Then
                    'サイズ
                    pobjZukei.Scale_S = CSngSafty(strReadTempTemp)
                    mcolZukeis.Add(pobjZukei)
                    ' Resetting the counter makes the next line position 1, the start of the next
                    ' figure's record.
                    intNoOfLine = 0
                End If

' Jump target for skipped lines; control goes straight to the next read.
NextLine:
            Loop

            ' Closed only after the whole file has been read into mcolZukeis.
            ioS.Close()


        End If

    End Sub



    ''' <summary>
    ''' Recomputes scale globals from ZumenArea. It reads Zoom, BmpSizeW, BmpW, NowSizeW and SizeW,
    ''' so it gives current values only if those were updated first.
    ''' </summary>
    Public Sub SetDuctPenSize()
        Dim sngTemp1 As Double
        Dim sngTemp2 As Double

        sngTemp1 = CDblSafty(100)

        sngTemp2 = CDblSafty(ZumenArea.Zoom)


        ' Pen width that shows as 100% at the current zoom. For example, a zoom of 50 gives 2 and
        ' a zoom of 200 gives 0.5.
        gintDuctPenSize100 = sngTemp1 / sngTemp2 'ダクト、ペンの幅の100%値
        gsngZumenZoom = CDblSafty(ZumenArea.Zoom)

        ' Ratio of the bitmap's stored width to its width in use. For example, BmpSizeW 2000 and
        ' BmpW 1000 give 2.
        gsngZumenRatio = ZumenArea.BmpSizeW / ZumenArea.BmpW

        ' Scaled by the current view size against the base size. Continuing the example, NowSizeW
        ' 500 and SizeW 1000 give 2 × 0.5 = 1.
        gsngZumenRatio = gsngZumenRatio * (ZumenArea.NowSizeW / ZumenArea.SizeW)

    End Sub

End Module
