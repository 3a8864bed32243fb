' Draws the duct plan layer of a floor plan scaled and positioned to match the background image,
' and saves the drawing state as a numbered set of undo files. DrawDuctPlan finds the background
' shape in mcolZukeis and reads the image file's info. When the background has been moved or
' resized since the last call, it moves or rescales the other shapes to follow it. It then
' temporarily changes the shared L_W transform and draws the shapes of mcolZukeisDuctPlan in three
' passes, restoring L_W afterwards. UndoFileSet writes shapes, connection data, grids and
' base-line settings to files that all carry the current MintUndoCnt, then advances that counter.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Module basZumen

    '------------------------------------------------------------
    '   概要：平面図ダクトを描画する
    '
    '   引数：hDC   :   描画先デバイスコンテキスト
    '
    '   備考：
    '------------------------------------------------------------
    Public Sub DrawDuctPlan(ByRef hdc As Integer)
        Dim frmTarget As System.Windows.Forms.Form
        Dim objBase As Zukei
        ' L_W is shared screen state, and this method rewrites its ratio and offsets for drawing,
        ' so the original values are kept here and restored at the end.
        Dim dblOldRatio As Double, dblOldOffsetX As Double, dblOldOffsetY As Double
        Dim lngBaseX As Double, lngBaseY As Double
        Dim sngZumenRatio As Single

        frmTarget = frmMain

        '現在の画面の変換成分を保持する
        dblOldRatio = L_W.Ratio
        dblOldOffsetX = L_W.OffsetX
        dblOldOffsetY = L_W.OffsetY

        '基準点を求める
        '基準点は背景画像の左上となる
        For Each objBase In mcolZukeis
            ' Exit For leaves objBase on the first background shape, and all later steps read that
            ' shape's position and size.
            If objBase.intType = EFZKT_BACKGROUND Then Exit For
        Next objBase

        ' GetFileInfo reads the background image file through leadSub, which supplies InfoWidth
        ' below. On any error the method returns before L_W is touched and before anything is
        ' drawn, so no restore is needed on that path.
        On Error Resume Next
        frmMain.leadSub.GetFileInfo((objBase.strStrings), 0)
        If Err.Number <> 0 Then Exit Sub
        On Error GoTo 0


        ' The base point is the negative of the background's top-left corner, so adding it later
        ' moves the drawing origin onto the image corner.
        lngBaseX = -1 * objBase.lngValue1
        lngBaseY = -1 * objBase.lngValue2
        '------------------------------------------------------------------------------------------
        'ductworks plan View New 背景リサイズ
        '------------------------------------------------------------------------------------------
        If PreBackGroundValue1 <> 0 And PreBackGroundValue2 <> 0 And PreBackGroundValue5 <> 0 And PreBackGroundValue6 <> 0 And gintStartSw = 1 Then
            ' The adjustment runs only when an earlier background position and size were recorded
            ' (all four values nonzero, so never on the first call), gintStartSw is 1, and the
            ' background's X, Y, width or height differs from the recorded values.
            If PreBackGroundValue1 <> objBase.lngValue1 Or PreBackGroundValue2 <> objBase.lngValue2 Or PreBackGroundValue5 <> objBase.lngValue5 Or PreBackGroundValue6 <> objBase.lngValue6 Then
                Dim move_idX As Double
                Dim move_idY As Double
                ' The move amount is old minus new. For example, if the background moves from
                ' X=100 to X=130, move_idX is -30.
                If PreBackGroundValue1 <> objBase.lngValue1 Then move_idX = PreBackGroundValue1 - objBase.lngValue1
                If PreBackGroundValue2 <> objBase.lngValue2 Then move_idY = PreBackGroundValue2 - objBase.lngValue2
                Dim ratio_id As Double
                ' The scale comes from the width ratio only, even when just the height changed.
                ' For example, an old width of 400 and a new width of 600 give ratio_id = 1.5. It
                ' stays 0 when only the position changed, which selects the pure-move branch
                ' below.
                If PreBackGroundValue5 <> objBase.lngValue5 Or PreBackGroundValue6 <> objBase.lngValue6 Then ratio_id = objBase.lngValue5 / PreBackGroundValue5
                Dim Zukei1 As Zukei
                For Each Zukei1 In mcolZukeis
                    ' The background itself and picture shapes are never shifted or rescaled by
                    ' this step.
                    If (Zukei1.intType <> EFZKT_BACKGROUND) And (Zukei1.intType <> EFZKT_PICTURE) Then
                        If ratio_id <> 0 Then
                            Dim checkX As Short, checkY As Short
                            Dim resultX As Integer, resultY As Integer
                            ' checkX is -1 when the shape lies wholly left of the old background
                            ' or starts beyond its right edge, and 1 when it overlaps the old
                            ' background horizontally. checkY below applies the same test
                            ' vertically.
                            If Zukei1.lngValue1 < PreBackGroundValue1 And Zukei1.lngValue1 + Zukei1.lngValue5 < PreBackGroundValue1 Then
                                checkX = -1
                            ElseIf Zukei1.lngValue1 > PreBackGroundValue1 + PreBackGroundValue5 Then
                                checkX = -1
                            Else
                                checkX = 1
                            End If
                            If Zukei1.lngValue2 < PreBackGroundValue2 And Zukei1.lngValue2 + Zukei1.lngValue6 < PreBackGroundValue2 Then
                                checkY = -1
                            ElseIf Zukei1.lngValue2 > PreBackGroundValue2 + PreBackGroundValue6 Then
                                checkY = -1
                            Else
                                checkY = 1
                            End If
                            ' Position relative to the old background's top-left corner, which is
                            ' then scaled and re-anchored to the new corner.
                            If checkX = 1 Then resultX = Zukei1.lngValue1 - PreBackGroundValue1
                            If checkY = 1 Then resultY = Zukei1.lngValue2 - PreBackGroundValue2

                            ' Only shapes that overlap the old background on both axes are
                            ' rescaled, and the rest stay where they are. For example, with the
                            ' old background at X=100, the new one at X=100 and ratio 1.5, a shape
                            ' at X=300 gives resultX=200 and a new X of 100+200*1.5=400.
                            If checkX = 1 And checkY = 1 Then
                                If checkX = 1 Then Zukei1.lngValue1 = objBase.lngValue1 + resultX * ratio_id
                                If checkY = 1 Then Zukei1.lngValue2 = objBase.lngValue2 + resultY * ratio_id
                                ' For labels, the second point (lngValue3, lngValue4) is shifted
                                ' by the move amount but not scaled.
                                If Zukei1.intType = EFZKT_LABEL Then
                                    Zukei1.lngValue3 = Zukei1.lngValue3 - move_idX
                                    Zukei1.lngValue4 = Zukei1.lngValue4 - move_idY
                                End If
                                ' sngValue9 is multiplied by the same ratio. The ratio is also
                                ' kept in gdblRatioMove and shown in txtRatio with three decimals.
                                Zukei1.sngValue9 = Zukei1.sngValue9 * ratio_id
                                gdblRatioMove = ratio_id
                                frmMain.txtRatio.Text = Format(gdblRatioMove, "0.000")
                            End If
                            'スケールで比率を変える
                        Else
                            ' Subtracting old-minus-new moves the shape by the same amount as the
                            ' background. With the example above (move_idX = -30), a shape at
                            ' X=150 ends at X=180.
                            Zukei1.lngValue1 = Zukei1.lngValue1 - move_idX
                            Zukei1.lngValue2 = Zukei1.lngValue2 - move_idY
                            If Zukei1.intType = EFZKT_LABEL Then
                                Zukei1.lngValue3 = Zukei1.lngValue3 - move_idX
                                Zukei1.lngValue4 = Zukei1.lngValue4 - move_idY
                            End If
                        End If
                        Dim j As Short
                        ' Removing index 1 Count times empties mcolSizeHandles. The handles are
                        ' then rebuilt for this shape, so after the loop the collection holds the
                        ' handles of the last shape adjusted.
                        For j = 1 To mcolSizeHandles.Count
                            mcolSizeHandles.Remove(1)
                        Next j
                        Zukei1.GetSizeHandles(mcolSizeHandles)
                        ' Clearing the loop variable does not remove the shape from mcolZukeis.
                        Zukei1 = Nothing
                    End If
                Next Zukei1
            End If
        End If
        ' The current background position and size are recorded so the next call can detect a move
        ' or resize.
        PreBackGroundValue1 = objBase.lngValue1
        PreBackGroundValue2 = objBase.lngValue2
        PreBackGroundValue5 = objBase.lngValue5
        PreBackGroundValue6 = objBase.lngValue6
        '------------------------------------------------------------------------------------------
        'ductworks plan View
        L_W.Ratio = L_W.Ratio * (objBase.lngValue5 / frmMain.leadSub.InfoWidth)
        ' The scale factor s is the background's drawn width (lngValue5) divided by the image
        ' width (InfoWidth). Ratio is multiplied by s, and each offset becomes (offset + base) /
        ' s. For example, s=0.5, OffsetX=10 and a background X of 100 give (10-100)/0.5 = -180.
        L_W.OffsetX = L_W.OffsetX / (objBase.lngValue5 / frmMain.leadSub.InfoWidth) + (lngBaseX) / (objBase.lngValue5 / frmMain.leadSub.InfoWidth)
        L_W.OffsetY = L_W.OffsetY / (objBase.lngValue5 / frmMain.leadSub.InfoWidth) + (lngBaseY) / (objBase.lngValue5 / frmMain.leadSub.InfoWidth)

        ' The transformed ratio is published in gsngDuctRatio, and the plain scale factor is
        ' published in gsngDuctRatioNew below, for code outside this method.
        gsngDuctRatio = L_W.Ratio

        Debug.Print(objBase.lngValue5 / frmMain.leadSub.InfoWidth)
        Debug.Print(objBase.lngValue5 & " / " & frmMain.leadSub.InfoWidth)
        gsngDuctRatioNew = objBase.lngValue5 / frmMain.leadSub.InfoWidth
        If gsngDuctRatioNew < 0.5 Then
            '0.5
            sngZumenRatio = frmMain.FlexZumen.Item(2, L_W.ZumenID - 1).Value
        End If
        '------------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------------
        '        'ductworks plan View New 新図形作成
        '------------------------------------------------------------------------------------------
        Dim arrSplitString() As String
        Dim ret As Short
        Dim objZukei As Zukei
        arrSplitString = New String() {}

        ' First pass: kitchen air-inlet symbols, and main-unit-2 symbols whose second
        ' comma-separated field is "v", are drawn first, so every later pass paints over them.
        For Each objZukei In mcolZukeisDuctPlan
            If objZukei.intType = EFZKT_SYMBOL_AIRINKITCHEN Then
                objZukei.Draw(hdc)
            End If
            If objZukei.intType = EFZKT_SYMBOL_MAINUNIT2 Then
                ' SplitStringByDelimiter fills arrSplitString from strStrings, and index 1 is read
                ' as the second field.
                ret = SplitStringByDelimiter(objZukei.strStrings, arrSplitString, ",")
                If (arrSplitString(1) = "v") Then
                    objZukei.Draw(hdc)
                End If
            End If
        Next objZukei

        ' Second pass: Bezier curves are drawn above the first-pass symbols.
        For Each objZukei In mcolZukeisDuctPlan
            If objZukei.intType = EFZKT_BEZIER Then
                objZukei.Draw(hdc)
            End If
        Next objZukei
        'ComanyNo2以外をドローする
        Dim IntPICT As Short
        ' Third pass: every remaining shape is drawn last, on top. Beziers, kitchen inlets and "v"
        ' main units are excluded here, so each shape is drawn in exactly one pass.
        For Each objZukei In mcolZukeisDuctPlan
            If Not objZukei.intType = EFZKT_BEZIER And Not objZukei.intType = EFZKT_SYMBOL_AIRINKITCHEN Then
                IntPICT = 0
                If objZukei.intType = EFZKT_SYMBOL_MAINUNIT2 Then
                    ret = SplitStringByDelimiter(objZukei.strStrings, arrSplitString, ",")
                    If (arrSplitString(1) = "v") Then
                        IntPICT = 1
                    Else
                    End If
                End If
                If IntPICT = 1 Then
                Else
                    objZukei.Draw(hdc)
                End If
            End If
        Next objZukei
        '------------------------------------------------------------------------------------------

        objZukei = Nothing

        '画面の描画成分を元通りに戻す
        L_W.Ratio = dblOldRatio
        L_W.OffsetX = dblOldOffsetX
        L_W.OffsetY = dblOldOffsetY

        objBase = Nothing
    End Sub

    ''' <summary>
    ''' Writes one undo snapshot. All files of the snapshot carry the current MintUndoCnt in their
    ''' names, and each file is overwritten if it already exists.
    ''' </summary>
    Public Sub UndoFileSet()
        Dim MobjZukei As Zukei
        Dim intType As Short
        Dim strType As String
        Dim strWork As String, strFileNm As String, strStrings As String
        Dim Intchk As Short
        Dim objStream As System.IO.StreamWriter
        Dim objStream2 As System.IO.StreamWriter
        Dim objStream3 As System.IO.StreamWriter

        strType = ""
        strFileNm = ""
        strStrings = ""
        '''''''''''''''''''''''''''''''''''''''
        'Undoファイルの保存
        '''''''''''''''''''''''''''''''''''''''
        objStream = New System.IO.StreamWriter(gIni.strWorkFolder & "\Undo" & CStr(MintUndoCnt) & ".dat", False, System.Text.Encoding.UTF8)

        ' Undo{n}.dat (UTF-8) gets one record of 27 lines per saved shape: drawing ID, a constant
        ' 0, the type name chosen below, the strings, lngValue1 to lngValue8, sngValue9, then the
        ' group, equipment, size, symbol, part number, room, color and symbol-offset fields.
        For Each MobjZukei In mcolZukeis
            Select Case MobjZukei.intType
                Case EFZKT_BACKGROUND
                    strType = "zktBackground" '背景画像
                    ' When the background file path does not exist, the file name is looked up
                    ' first under the work folder's KanriNo subfolder, then in the picture folder.
                    ' The path stored on the shape itself is replaced, so the change outlasts this
                    ' call.
                    If Dir$((MobjZukei.strStrings)) = "" Then
                        strFileNm = GetFileName((MobjZukei.strStrings))
                        If Trim$(strFileNm) <> "" Then '背景ファイルの存在チェック。ファイル名のみなら検索して）フルパスを入れる
                            MobjZukei.strStrings = gIni.strWorkFolder & "\" & Trim$(L_W.KanriNo) & "\" & strFileNm '見つかった時はそれを優先
                            If Dir$((MobjZukei.strStrings)) = "" Then MobjZukei.strStrings = gIni.strPictFolder & "\" & strFileNm '見つからないときはマスタ（PictFolder）にあるはず
                        End If
                    End If
                Case EFZKT_SYMBOL_FAN
                    strType = "zktSymbolFan" '換気扇
                Case EFZKT_SYMBOL_FAN2
                    strType = "zktSymbolFan2" '換気扇
                Case EFZKT_SYMBOL_FAN3
                    strType = "zktSymbolFan3" '換気扇
                Case EFZKT_SYMBOL_FAN4
                    strType = "zktSymbolFan4" '換気扇
                Case EFZKT_SYMBOL_FAN5
                    strType = "zktSymbolFan5" '換気扇
                Case EFZKT_SYMBOL_FAN6
                    strType = "zktSymbolFan6" '換気扇
                Case EFZKT_SYMBOL_FAN7
                    strType = "zktSymbolFan7" '換気扇
                Case EFZKT_SYMBOL_FAN8
                    strType = "zktSymbolFan8" '換気扇
                Case EFZKT_SYMBOL_FAN9
                    strType = "zktSymbolFan9" '換気扇
                Case EFZKT_SYMBOL_VENT0
                    strType = "zktSymbolVent0" '換気扇
                Case EFZKT_SYMBOL_VENT1
                    strType = "zktSymbolVent1" '換気扇
                Case EFZKT_SYMBOL_VENT2
                    strType = "zktSymbolVent2" '換気扇
                Case EFZKT_LABEL
                    strType = "zktLabel" 'ラベル
                Case EFZKT_BOX
                    strType = "zktBox" '直線
                Case EFZKT_FILLBOX
                    strType = "zktFillBox" '直線
                Case EFZKT_BOXNONAREA
                    strType = "zktBoxNonArea" '直線
                Case EFZKT_FILLBOXRANGE
                    strType = "zktFillBoxRange" '直線
                Case EFZKT_FILLBOXGRIL
                    strType = "zktFillBoxGril" '直線
                Case EFZKT_FILLBOXNETU
                    strType = "zktFillBoxNetu" '直線
                Case EFZKT_FILLBOXQHI
                    strType = "zktFillBoxQhi" '直線
                Case EFZKT_LINE
                    strType = "zktLine" '直線
                Case EFZKT_PICTURE
                    strType = "zktPicture" '直線
                Case EFZKT_TEXT
                    strType = "zktText" 'ラベル
                Case EFZKT_SYMBOL_MAINUNIT
                    strType = "zktSymbolMainUnit" 'メイン機器
                Case EFZKT_SYMBOL_MAINUNIT2
                    strType = "zktSymbolMainUnit2" 'メイン機器
                Case EFZKT_SYMBOL_JUNIT
                    strType = "zktSymbolJUnit" 'J機器　SymbolJunit
                Case EFZKT_SYMBOL_HOODSP
                    strType = "zktSymbolHoodSp" 'メイン機器
                Case EFZKT_SYMBOL_HOODEX
                    strType = "zktSymbolHoodEx" 'メイン機器
                Case EFZKT_SYMBOL_VENTBOX
                    strType = "zktSymbolVentBox" 'メイン機器
                Case EFZKT_SYMBOL_YKAN
                    strType = "zktSymbolYKan" 'メイン機器
                Case EFZKT_SYMBOL_TYKAN
                    strType = "zktSymbolTYKan" 'メイン機器
                Case EFZKT_SYMBOL_KKAN
                    strType = "zktSymbolKKan" 'メイン機器
                Case EFZKT_FLOORCONNO
                    strType = "zktSymbolFloorConnO" 'メイン機器
                Case EFZKT_FLOORCONNI
                    strType = "zktSymbolFloorConnI" 'メイン機器
                Case EFZKT_AIROUT
                    strType = "zktSymbolAirOut" 'メイン機器
                Case EFZKT_AIRIN
                    strType = "zktSymbolAirIn" 'メイン機器
                Case EFZKT_AIROUT2
                    strType = "zktSymbolAirOut2" 'メイン機器
                Case EFZKT_AIRIN2
                    strType = "zktSymbolAirIn2" 'メイン機器
                Case EFZKT_AIROUT3
                    strType = "zktSymbolAirOut3" 'メイン機器
                Case EFZKT_AIRIN3
                    strType = "zktSymbolAirIn3" 'メイン機器
                Case EFZKT_MCHANBER
                    strType = "zktSymbolChanber" 'メイン機器
                Case EFZKT_BEZIER
                    strType = "zktBezier" 'ベジェ線
                Case EFZKT_BEZIER3
                    strType = "zktBezier3" 'ベジェ線
                Case EFZKT_SYMBOL_DUCTCONN
                    strType = "zktSymbolDuctConn" 'ベジェ線
                Case EFZKT_SYMBOL_DAMPER
                    strType = "zktSymbolDamper" 'メイン機器
                Case EFZKT_SYMBOL_NANO
                    strType = "zktSymbolNano" 'メイン機器
                Case EFZKT_FillBox30
                    strType = "zktFillBox30" 'メイン機器
                Case EFZKT_AreaBox
                    strType = "zktAreaBox" 'メイン機器
                Case EFZKT_SYMBOL_AIROUTVHS
                    strType = "zktSymbolAirOutVHS" 'メイン機器
                Case EFZKT_SYMBOL_AIRINVHS
                    strType = "zktSymbolAirInVHS" 'メイン機器
                Case EFZKT_SYMBOL_AIRINKITCHEN
                    strType = "zktSymbolAirInKitchen" 'メイン機器
                Case EFZKT_SENSOR
                    strType = "zktSymbolSensor" 'テレビ端子他電気
                Case EFZKT_SENSORSB
                    strType = "zktSymbolSBox" 'テレビ端子他電気
                Case EFZKT_OUTDOOR
                    strType = "zktSymbolOutdoorUnit" 'OUTDOORJIGU
                Case EFZKT_ROOFUNIT
                    strType = "zktSymbolRoofUnit" 'OUTDOORJIGU
                Case EFZKT_PACUNIT
                    strType = "zktSymbolPACUnit" '空調
                Case EFZKT_SYMBOL_FLOORCONN_V
                    strType = "zktSymbolFloorConnV" 'メイン機器
            End Select
            ' A scale of 0 is replaced by 1 on the shape itself before it is written.
            If MobjZukei.sngValue9 = 0 Then MobjZukei.sngValue9 = 1
            strStrings = MobjZukei.strStrings
            ' Only the first apostrophe is doubled. For example, "a'b" is written as "a''b", and
            ' any later apostrophes are left unchanged.
            Intchk = InStr(strStrings, "'")
            If Intchk > 0 Then
                strStrings = Left$(strStrings, Intchk) & "'" & Mid$(strStrings, Intchk + 1, Len(strStrings))
            End If
            strWork = ""
            ' The field order here fixes the line layout of each record, so any reader of these
            ' files depends on it.
            strWork = strWork & CStr(MobjZukei.intZumenID) & vbCrLf
            strWork = strWork & CStr(0) & vbCrLf
            strWork = strWork & strType & vbCrLf
            strWork = strWork & strStrings & vbCrLf
            strWork = strWork & CStr(MobjZukei.lngValue1) & vbCrLf
            strWork = strWork & CStr(MobjZukei.lngValue2) & vbCrLf
            strWork = strWork & CStr(MobjZukei.lngValue3) & vbCrLf
            strWork = strWork & CStr(MobjZukei.lngValue4) & vbCrLf
            strWork = strWork & CStr(MobjZukei.lngValue5) & vbCrLf
            strWork = strWork & CStr(MobjZukei.lngValue6) & vbCrLf
            strWork = strWork & CStr(MobjZukei.lngValue7) & vbCrLf
            strWork = strWork & CStr(MobjZukei.lngValue8) & vbCrLf
            strWork = strWork & CStr(MobjZukei.sngValue9) & vbCrLf
            strWork = strWork & CStr(MobjZukei.lngGROOPNo) & vbCrLf 'グループNo追加
            strWork = strWork & CStr(MobjZukei.lngKikiType) & vbCrLf '機器タイプ追加
            strWork = strWork & CStr(MobjZukei.lngDsize) & vbCrLf '機器タイプ追加
            strWork = strWork & CStr(MobjZukei.lngDsizePos) & vbCrLf  '機器追加　寸法位置
            strWork = strWork & MobjZukei.strKigou & vbCrLf  '機器追加　機器記号
            strWork = strWork & CStr(MobjZukei.lngKigouPos) & vbCrLf  '機器追加　寸法位置
            strWork = strWork & MobjZukei.strHinban & vbCrLf  '機器追加　品番
            strWork = strWork & CStr(MobjZukei.lngRoomID) & vbCrLf '室ID 2012/11/4
            strWork = strWork & CStr(MobjZukei.lngRoomIDSub) & vbCrLf '室IDサブ 2012/11/4
            strWork = strWork & MobjZukei.strColorCodeName & vbCrLf  '機器追加　塗色コード
            strWork = strWork & CStr(MobjZukei.KigouMove) & vbCrLf '機器記号の移動量
            strWork = strWork & CStr(MobjZukei.KigouX) & vbCrLf  '機器記号の移動量
            strWork = strWork & CStr(MobjZukei.KigouY) & vbCrLf  '機器記号の移動量
            strWork = strWork & CStr(MobjZukei.Scale_S) & vbCrLf '尺八第２引き出し幅

            ' Skipped elements are still formatted above, and UndoCon below skips the same
            ' elements, so both files hold the same number of records.
            If MobjZukei.intType = EFZKT_BEZIERMAIN Then GoTo NEXTSTEP            'ベジェメイン

            If MobjZukei.intType = EFZKT_BOX And MobjZukei.lngGROOPNo = 8888 Then GoTo NEXTSTEP 'グループNo8888は除く　仕掛中のユニットUNDO化対応
            ' Only shapes that passed both checks above reach the file.
            objStream.Write(strWork)
NEXTSTEP:
        Next MobjZukei
        objStream.Close()
        ' The Undo toolbar button is enabled once at least one snapshot exists.
        frmMain.tlbMain.Items("Undo").Enabled = True

        '''''''''''''''''''''''''''''''''''''''
        'Undoファイルの保存
        '''''''''''''''''''''''''''''''''''''''
        objStream2 = New System.IO.StreamWriter(gIni.strWorkFolder & "\UndoCon" & CStr(MintUndoCnt) & ".dat", False, System.Text.Encoding.Default)
        ' UndoCon{n}.dat is written in the system default encoding, unlike the UTF-8 shape file.
        ' Each record is 21 lines: one line of five face counts (R, L, D, U, C), then 20
        ' connection-point lines.
        For Each MobjZukei In mcolZukeis
            If MobjZukei.intType = EFZKT_BEZIERMAIN Then Continue For
            If MobjZukei.intType = EFZKT_BOX And MobjZukei.lngGROOPNo = 8888 Then Continue For
            strWork = ""
            strWork = strWork _
                            & CStr(MobjZukei.intFaceCnt_R) & "," _
                            & CStr(MobjZukei.intFaceCnt_L) & "," _
                            & CStr(MobjZukei.intFaceCnt_D) & "," _
                            & CStr(MobjZukei.intFaceCnt_U) & "," _
                            & CStr(MobjZukei.intFaceCnt_C) & vbCrLf
            objStream2.Write(strWork)
            ' Exactly 20 connection points, indices 0 to 19, are written for each shape whatever
            ' their content, so every record has the same length.
            For Intchk = 0 To 19
                strWork = ""
                strWork = strWork _
                            & MobjZukei.ConPointWork(Intchk).Face & "," _
                            & MobjZukei.ConPointWork(Intchk).Syu & "," _
                            & CStr(MobjZukei.ConPointWork(Intchk).Dsize) & vbCrLf
                objStream2.Write(strWork)
            Next
        Next MobjZukei
        objStream2.Close()

#Region "Windowデータを保存"

        ' Each grid is saved to its own .xls file, any existing file is deleted first, and fixed
        ' cells are included while hidden rows and columns are left out. The same pattern repeats
        ' for all grids below.
        strWork = gIni.strWorkFolder & "\UndoH" & CStr(MintUndoCnt) & ".xls"
        If System.IO.File.Exists(strWork) = True Then
            System.IO.File.Delete(strWork)
        End If
        frmMain.flexSystem.SaveExcel(strWork, "System", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)
        'C1FLEXGRID
        strWork = gIni.strWorkFolder & "\UndoB" & CStr(MintUndoCnt) & ".xls"
        If System.IO.File.Exists(strWork) = True Then
            System.IO.File.Delete(strWork)
        End If
        frmMain.flexBuzai.SaveExcel(strWork, "Buzai", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)
        'C1FLEXGRID
        strWork = gIni.strWorkFolder & "\UndoP" & CStr(MintUndoCnt) & ".xls"
        If System.IO.File.Exists(strWork) = True Then
            System.IO.File.Delete(strWork)
        End If
        frmMain.flexPoint.SaveExcel(strWork, "Point", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)

        strWork = gIni.strWorkFolder & "\UndoC" & CStr(MintUndoCnt) & ".xls"
        If System.IO.File.Exists(strWork) = True Then
            System.IO.File.Delete(strWork)
        End If
        frmMain.flexConn.SaveExcel(strWork, "Conn", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)

        strWork = gIni.strWorkFolder & "\UndoBYuatu" & CStr(MintUndoCnt) & ".xls"
        If System.IO.File.Exists(strWork) = True Then
            System.IO.File.Delete(strWork)
        End If
        frmMain.flexBuzaiYuatu.SaveExcel(strWork, "BuzaiYuatu", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)

        strWork = gIni.strWorkFolder & "\UndoBQhi24" & CStr(MintUndoCnt) & ".xls"
        If System.IO.File.Exists(strWork) = True Then
            System.IO.File.Delete(strWork)
        End If
        frmMain.flexBuzaiQhi24.SaveExcel(strWork, "BuzaiQhi24", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)

        strWork = gIni.strWorkFolder & "\UndoBPAC" & CStr(MintUndoCnt) & ".xls"
        If System.IO.File.Exists(strWork) = True Then
            System.IO.File.Delete(strWork)
        End If
        frmMain.flexBuzaiPAC.SaveExcel(strWork, "BuzaiPAC", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)

        strWork = gIni.strWorkFolder & "\UndoKouseiPAC" & CStr(MintUndoCnt) & ".xls"
        If System.IO.File.Exists(strWork) = True Then
            System.IO.File.Delete(strWork)
        End If
        frmMain.flexKouseiPAC.SaveExcel(strWork, "KouseiPAC", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)

        strWork = gIni.strWorkFolder & "\UndoBVHS" & CStr(MintUndoCnt) & ".xls"
        If System.IO.File.Exists(strWork) = True Then
            System.IO.File.Delete(strWork)
        End If
        frmMain.flexBuzaiVHS.SaveExcel(strWork, "BuzaiVHS", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)

        strWork = gIni.strWorkFolder & "\UndoBKitchen" & CStr(MintUndoCnt) & ".xls"
        If System.IO.File.Exists(strWork) = True Then
            System.IO.File.Delete(strWork)
        End If
        frmMain.flexBuzaiKitchen.SaveExcel(strWork, "BuzaiKitchen", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)
        '・・・TWinMain構造体に突っ込んでる以外の変数

#End Region

        '床スイッチを保存するためのテーブルを書き込む
        objStream3 = New System.IO.StreamWriter(gIni.strWorkFolder & "\UndoBaseLine" & CStr(MintUndoCnt) & ".dat", False, System.Text.Encoding.Default)
        ' UndoBaseLine{n}.dat holds seven lines of BaseLine settings: switch, drawing ID, part ID,
        ' base X, base Y, auxiliary switch and auxiliary pitch.
        strWork = ""
        strWork = strWork & CStr(BaseLine.SW) & vbCrLf
        strWork = strWork & CStr(BaseLine.ZumenID) & vbCrLf
        strWork = strWork & CStr(BaseLine.BuzaiID) & vbCrLf
        strWork = strWork & CStr(BaseLine.Base_X) & vbCrLf
        strWork = strWork & CStr(BaseLine.Base_Y) & vbCrLf
        strWork = strWork & CStr(BaseLine.HozyoSW) & vbCrLf
        strWork = strWork & CStr(BaseLine.HozyoPit) & vbCrLf
        objStream3.Write(strWork)
        objStream3.Close()

        ' The counter is advanced only after every file is written, so all files of one snapshot
        ' share a number and the next call starts a new set.
        MintUndoCnt = MintUndoCnt + 1
    End Sub

End Module
