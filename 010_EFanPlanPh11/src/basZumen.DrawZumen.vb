' Draws one plan page onto a GDI device context from the module's shape collections, and reads a
' device's duct size from the master database. DrawZumen is the entry point. For page kind 1 it
' draws the background, table, symbol list and equipment list. For kind 2 it rewrites the caption
' text of cost-block labels, found at fixed offsets from anchor shapes in groups 800, 900 and 950,
' then draws background and table. It then paints shapes in a fixed layer order, calling
' DrawDuctPlan for plans above 50, which changes the shared L_W scale and offsets while it draws
' and restores them before returning.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Module basZumen

    '2011.06.29 add start 不具合№162
    '2011.06.29 add end

    Public Function GetChamberSize2(ByVal strHinban As String, ByVal intPos As Short) As Single

        '機器の径を求める関数
        '引数：   strHinban 品番(reCalc 用)
        '         intPos ダクトの位置

        Dim strSqlDev As String
        ' Column name comes from the zero-based position, so intPos 0 reads column Duct1 and
        ' intPos 2 reads Duct3; a position with no matching column makes Item throw.
        Dim strDuctKey As String
        Dim mcnMstDatabase As OleDb.OleDbCommand
        Dim rsMstDev As OleDb.OleDbDataReader

        Dim sngChamberR As Single = 0

        ' A new command is built on each call over the shared gcnMstDatabase connection, which
        ' must already be open.
        mcnMstDatabase = New OleDb.OleDbCommand
        mcnMstDatabase.Connection = gcnMstDatabase

        strSqlDev = "select * from tbl_Dev " _
                  & "WHERE Hinban=? Order by Hinban"
        mcnMstDatabase.CommandText = strSqlDev
        ' OleDb binds the ? placeholder by position, so the parameter name does not matter; a
        ' Nothing part number is sent as an empty string.
        mcnMstDatabase.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
        rsMstDev = mcnMstDatabase.ExecuteReader

            ' Only the first matching row is used; with no matching row the loop body never runs
            ' and the function returns 0.
            While rsMstDev.Read
                strDuctKey = "Duct" & CStr(intPos + 1)

                sngChamberR = CSngSafty(rsMstDev.Item(strDuctKey).ToString())
                Exit While
            End While

            rsMstDev.Close()

        Return sngChamberR

    End Function


    ''' <summary>
    ''' Draws the duct-plan shapes in mcolZukeisDuctPlan, scaled to the width stored on the page
    ''' frame shape, in three passes so that later passes paint over earlier ones.
    ''' </summary>
    Public Sub DrawDuctPlan(ByRef hdc As Integer)

        'ダクトサイズ表記は別処理（仮）
        'パラメータ
        ' hdc デバイスコンテキストハンドル

        Dim Zukei As Zukei
        Dim ngtmp As Double
        Dim nhtmp As Double
        Dim nhmax As Double
        Dim nwmax As Double
        Dim nratio As Double
        Dim objfrm As System.Windows.Forms.Form
        Dim sngRate As Single


        objfrm = frmMain
        '拡大率退避
        nratio = L_W.Ratio
        '座標補正退避
        nwmax = L_W.OffsetX
        ' The saved ratio and offsets are written back at the end, so code drawing after this call
        ' sees the original transform.
        nhmax = L_W.OffsetY

        ' Exit For leaves Zukei on the first frame shape (type 4); its strStrings names the plan
        ' image and its values give the offset and target width.
        For Each Zukei In mcolZukeis
            If Zukei.intType = 4 Then Exit For
        Next
        On Error Resume Next
        frmMain.leadSub.GetFileInfo(Zukei.strStrings, 0)
        ' On failure the method leaves before L_W is touched, so nothing needs restoring.
        If Err.Number <> 0 Then
            On Error GoTo 0
            Exit Sub
        End If
        On Error GoTo 0

        ' The frame position is negated so that it shifts the offsets toward the origin once they
        ' are divided by the scale below.
        ngtmp = -Zukei.lngValue1
        nhtmp = -Zukei.lngValue2

        ' When no target size is stored, the current drawing area size is written back into the
        ' frame shape, so later calls reuse it.
        If Zukei.lngValue5 = 0 And Zukei.lngValue6 = 0 Then
            Zukei.lngValue5 = ZumenArea.NowSizeW    '1200
            Zukei.lngValue6 = ZumenArea.NowSizeH    '1400
        End If

        ' The scale is target width over image width. For example, width 1200 over 2400 gives 0.5:
        ' the ratio halves, and OffsetX 100 with frame X 50 becomes 100/0.5 + (-50)/0.5 = 100.
        L_W.Ratio = L_W.Ratio * (Zukei.lngValue5 / frmMain.leadSub.InfoWidth)

        L_W.OffsetX = L_W.OffsetX / (Zukei.lngValue5 / frmMain.leadSub.InfoWidth) _
                         + ngtmp / (Zukei.lngValue5 / frmMain.leadSub.InfoWidth)
        L_W.OffsetY = L_W.OffsetY / (Zukei.lngValue5 / frmMain.leadSub.InfoWidth) _
                         + nhtmp / (Zukei.lngValue5 / frmMain.leadSub.InfoWidth)

        ' gsngDuctRatio keeps the combined ratio, and gsngDuctRatioNew below keeps the bare scale,
        ' for other drawing code to use.
        gsngDuctRatio = L_W.Ratio

        Debug.Print(CStr(Zukei.lngValue5 / frmMain.leadSub.InfoWidth))

        Debug.Print(CStr(Zukei.lngValue5) & " / " & CStr(frmMain.leadSub.InfoWidth))

        gsngDuctRatioNew = Zukei.lngValue5 / frmMain.leadSub.InfoWidth

        ' Small scales are multiplied by column 2 of the current page's row in flexZumen, so 0.4
        ' with a grid value of 1.5 becomes 0.6.
        If gsngDuctRatioNew < 0.5 Then
            sngRate = frmMain.flexZumen.Item(2, L_W.ZumenID - 1).Value
            gsngDuctRatioNew *= sngRate
        End If

        '注釈 矢印・直線・文字データ
        Dim buffer(-1) As String

        ' First pass: dimension lines, plus text shapes whose second comma-separated field is "v".
        For Each Zukei In mcolZukeisDuctPlan
            If Zukei.intType = 57 Then '寸法線
                'ダクトサイズ表記は別処理（仮）
                Zukei.Draw(hdc)
            End If

            If Zukei.intType = 28 Then 'テキスト
                Dim nRet As Short
                nRet = SplitStringByDelimiter(Zukei.strStrings, buffer, ",")
                If buffer(1) = "v" Then
                    'ダクトサイズ表記は別処理（仮）
                    Zukei.Draw(hdc)
                End If
            End If
        Next Zukei

        ' Second pass draws the equipment notations (type 43) over the first pass.
        For Each Zukei In mcolZukeisDuctPlan
            If Zukei.intType = 43 Then '機器表記
                'ダクトサイズ表記は別処理（仮）
                Zukei.Draw(hdc)
            End If
        Next Zukei

        ' Third pass draws everything else, skipping the "v" texts from the first pass, so each
        ' shape is drawn once.
        For Each Zukei In mcolZukeisDuctPlan

            If Zukei.intType <> 43 And Zukei.intType <> 57 Then

                Dim nChk As Short
                nChk = 0

                If Zukei.intType = 28 Then 'テキスト
                    Dim nRet As Short
                    nRet = SplitStringByDelimiter(Zukei.strStrings, buffer, ",")
                    If buffer(1) = "v" Then
                        nChk = 1
                    End If
                End If

                If nChk = 1 Then
                    'ダクトサイズ表記は別処理（仮）
                Else

                    Zukei.Draw(hdc)
                End If
            End If
        Next Zukei

        '拡大率戻し
        Zukei = Nothing

        ' Restores the transform saved at the start.
        L_W.Ratio = nratio

        L_W.OffsetX = nwmax

        L_W.OffsetY = nhmax

        Zukei = Nothing

    End Sub

    ''' <summary>
    ''' intType 1 and 2 select two page layouts; the shape layers drawn after the layout step are
    ''' the same for both.
    ''' </summary>
    Public Sub DrawZumen(ByRef hdc As Integer, ByRef intType As Short)

        'パラメータ
        ' hdc デバイスコンテキストハンドル
        ' intType 作図データの種別

        Dim i As Short
        Dim Zukei As Zukei
        Dim ptZumen() As POINTAPI
        Dim tmpX As Short, tmpY As Short
        Dim lngGroopOld As Short
        Dim lngNoOld As Short

        Dim rCostPow As Single
        Dim lngCostBaseY As Integer
        Dim lngCostBaseX As Integer

        '作図データのコレクションより該当データを全て取り出して描画する

        i = 0


        ' LayIni flags equal to 0 turn on the symbol list and the equipment list.
        If intType = 1 Then
            'リセット
            DrawZumenBackground1(hdc)

            'テーブル描画
            DrawZumenTable1(hdc)

            '記号表の描画
            If LayIni.Symbol = 0 Then DrawZumenSymbolList(hdc)

            '機器表の描画
            If LayIni.Kiki = 0 Then
                ' A grid holding only its header row is filled by SetKikiList before the list is
                ' drawn.
                If frmMain.flexKikiList.Rows.Count = 1 Then
                    SetKikiList()
                End If
                DrawZumenKikiList(hdc)
            End If


        ElseIf intType = 2 Then

            '価格の種類名変換
            Dim strCapName() As String

            ' Sixteen caption slots are filled by SetLabelText; when it is not called, VB.Trim of
            ' Nothing yields an empty string, so each label becomes just a line break.
            ReDim strCapName(0 To 15)

            ' Captions are loaded only for the first page, and only when at least one of the three
            ' cost flags is 0.
            If LayIni.CostIni = 0 Or LayIni.CostRun = 0 Or LayIni.CostPow = 0 Then
                If L_W.ZumenID > 1 Then
                Else
                    SetLabelText(strCapName)
                End If
            End If

            'リセット


            For i = 1 To mcolZukeis.Count

                ' The group-800 anchor (type 0) gives the base point; each label below is found by
                ' its exact offset from it, for example anchor (1000,500) puts the discount
                ' caption at (1122,543).
                Zukei = CType(mcolZukeis.Item(i), Zukei)

                If Zukei.lngGroopNo = 800 Then
                    If Zukei.intType = 0 Then
                        lngCostBaseX = Zukei.lngValue1
                        lngCostBaseY = Zukei.lngValue2
                        Exit For
                    End If
                    Zukei = Nothing
                End If
            Next

            '値引価格
            For i = 1 To mcolZukeis.Count

                Zukei = CType(mcolZukeis.Item(i), Zukei)

                If Zukei.lngGroopNo = 800 Then
                    If Zukei.intType = 26 Then
                        ' Only an exact coordinate match is updated, so a label moved away from
                        ' its offset keeps its old text.
                        If Zukei.lngValue1 = lngCostBaseX + 122 And _
                            Zukei.lngValue2 = lngCostBaseY + 43 Then

                            Zukei.strStrings = VB.Trim(strCapName(0)) & vbCrLf

                            Exit For
                        End If
                    End If
                    Zukei = Nothing
                End If

            Next

            'トータル価格
            For i = 1 To mcolZukeis.Count

                Zukei = CType(mcolZukeis.Item(i), Zukei)

                If Zukei.lngGroopNo = 800 Then
                    If Zukei.intType = 26 Then
                        If Zukei.lngValue1 = lngCostBaseX + 4 And _
                            Zukei.lngValue2 = lngCostBaseY + 43 Then

                            ' intTaxFlg 1 selects the tax-excluded wording; any other value
                            ' selects tax-included.
                            If gIni.intTaxFlg = 1 Then
                                Zukei.strStrings = "システム価格(税抜)" & vbCrLf
                            Else
                                Zukei.strStrings = "システム価格(税込)" & vbCrLf
                            End If

                            Exit For
                        End If
                    End If
                    Zukei = Nothing
                End If

            Next


            '機器表ラベル

            For i = 1 To mcolZukeis.Count

                Zukei = CType(mcolZukeis.Item(i), Zukei)

                If Zukei.lngGroopNo = 800 Then
                    If Zukei.intType = 26 Then
                        If Zukei.lngValue1 = lngCostBaseX + 122 And _
                            Zukei.lngValue2 = lngCostBaseY + 83 Then

                            Zukei.strStrings = VB.Trim(strCapName(1)) & vbCrLf

                            Exit For
                        End If
                    End If
                    Zukei = Nothing
                End If

            Next


            For i = 1 To mcolZukeis.Count

                Zukei = CType(mcolZukeis.Item(i), Zukei)

                If Zukei.lngGroopNo = 800 Then
                    If Zukei.intType = 26 Then
                        If Zukei.lngValue1 = lngCostBaseX + 4 And _
                            Zukei.lngValue2 = lngCostBaseY + 24 Then

                            Zukei.strStrings = "24h換気システムのみ(ダクト含む)" & vbCrLf

                            Exit For
                        End If
                    End If
                    Zukei = Nothing
                End If

            Next

            For i = 1 To mcolZukeis.Count

                Zukei = CType(mcolZukeis.Item(i), Zukei)

                If Zukei.lngGroopNo = 800 Then
                    If Zukei.intType = 26 Then
                        If Zukei.lngValue1 = lngCostBaseX + 4 And _
                            Zukei.lngValue2 = lngCostBaseY + 63 Then

                            Zukei.strStrings = "プラン全て" & vbCrLf

                            Exit For
                        End If
                    End If
                    Zukei = Nothing
                End If

            Next

            For i = 1 To mcolZukeis.Count

                Zukei = CType(mcolZukeis.Item(i), Zukei)

                If Zukei.lngGroopNo = 800 Then
                    If Zukei.intType = 26 Then
                        If Zukei.lngValue1 = lngCostBaseX + 4 And _
                            Zukei.lngValue2 = lngCostBaseY + 83 Then

                            If gIni.intTaxFlg = 1 Then
                                Zukei.strStrings = "トータル価格(税抜)" & vbCrLf
                            Else
                                Zukei.strStrings = "トータル価格(税込)" & vbCrLf
                            End If

                            Exit For
                        End If
                    End If
                    Zukei = Nothing
                End If

            Next

            '変更 Ver1.0.7

            For i = 1 To mcolZukeis.Count

                Zukei = CType(mcolZukeis.Item(i), Zukei)

                ' When group 900 has no anchor, the group-800 base point stays in use for the
                ' group-900 labels below.
                If Zukei.lngGroopNo = 900 Then
                    If Zukei.intType = 0 Then
                        lngCostBaseX = Zukei.lngValue1
                        lngCostBaseY = Zukei.lngValue2
                        Exit For
                    End If
                    Zukei = Nothing
                End If
            Next

            For i = 1 To mcolZukeis.Count

                Zukei = CType(mcolZukeis.Item(i), Zukei)

                If Zukei.lngGroopNo = 900 Then
                    If Zukei.intType = 26 Then
                        ' Group-900 captions 3 and 4 sit at offsets (106,43) and (106,63) from the
                        ' new base.
                        If Zukei.lngValue1 = lngCostBaseX + 106 And _
                            Zukei.lngValue2 = lngCostBaseY + 43 Then

                            Zukei.strStrings = VB.Trim(strCapName(3)) & vbCrLf

                            Exit For
                        End If
                    End If
                    Zukei = Nothing
                End If

            Next

            For i = 1 To mcolZukeis.Count

                Zukei = CType(mcolZukeis.Item(i), Zukei)

                If Zukei.lngGroopNo = 900 Then
                    If Zukei.intType = 26 Then
                        If Zukei.lngValue1 = lngCostBaseX + 106 And _
                            Zukei.lngValue2 = lngCostBaseY + 63 Then

                            Zukei.strStrings = VB.Trim(strCapName(4)) & vbCrLf

                            Exit For
                        End If
                    End If
                    Zukei = Nothing
                End If

            Next

            '電気代は24.0円/kWhとして計算(１台当たり)

            For i = 1 To mcolZukeis.Count

                Zukei = CType(mcolZukeis.Item(i), Zukei)

                If Zukei.lngGroopNo = 900 Then
                    If Zukei.intType = 26 Then
                        If Zukei.lngValue1 = lngCostBaseX + 4 And _
                            Zukei.lngValue2 = lngCostBaseY + 83 Then

                            ' The electricity rate comes from gIni.sngRunCost and is formatted by
                            ' CStr with the current culture, so 27.5 prints as 27.5 under a
                            ' culture that uses a dot.
                            rCostPow = gIni.sngRunCost

                            '2012.07.12 update start 不具合No.122
                            Zukei.strStrings = "電気代は" & CStr(rCostPow) & "円/kWhとして計算" & vbCrLf
                            '2012.07.12 update end

                            Exit For
                        End If
                    End If
                    Zukei = Nothing
                End If

            Next

            For i = 1 To mcolZukeis.Count

                Zukei = CType(mcolZukeis.Item(i), Zukei)

                If Zukei.lngGroopNo = 900 Then
                    If Zukei.intType = 26 Then
                        If Zukei.lngValue1 = lngCostBaseX + 4 And _
                            Zukei.lngValue2 = lngCostBaseY + 102 Then

                            Zukei.strStrings = "（24h換気機器のみで計算）" & vbCrLf

                            Exit For
                        End If
                    End If
                    Zukei = Nothing
                End If

            Next

            Dim lngCostBaseX2 As Integer = 0
            Dim lngCostBaseY2 As Integer = 0

            For i = 1 To mcolZukeis.Count

                Zukei = CType(mcolZukeis.Item(i), Zukei)

                If Zukei.lngGroopNo = 950 Then
                    If Zukei.intType = 0 Then
                        lngCostBaseX2 = Zukei.lngValue1
                        lngCostBaseY2 = Zukei.lngValue2
                        Exit For
                    End If
                    Zukei = Nothing
                End If
            Next

            ' With no group-950 anchor both coordinates stay 0 and the labels are skipped; an
            ' anchor placed exactly at (0,0) is skipped too.
            If lngCostBaseX2 > 0 Or lngCostBaseY2 > 0 Then
                Call DrawLabelCostPow(lngCostBaseX2, lngCostBaseY2, strCapName)
            End If

            '背景作図

            DrawZumenBackground2(hdc)

            'テーブル描画
            DrawZumenTable2(hdc)
        End If

        ' Starts from code 0 and size 100, so the loop takes the first ventilation shape (types 14
        ' to 16) with a nonzero lngValue7; if there is none, the defaults stay.
        gintSymbolVentSizeCode = 0
        gintSymbolVentSizePer = 100
        '記号表の換気量サイズを決定
        For Each Zukei In mcolZukeis
            If Zukei.intType = 14 Or Zukei.intType = 15 Or Zukei.intType = 16 Then

                If Zukei.lngValue7 <> gintSymbolVentSizeCode Then
                    gintSymbolVentSizeCode = Zukei.lngValue7 '記号表の換気量サイズを決定
                    gintSymbolVentSizePer = Zukei.lngValue8 '記号表の換気量サイズを決定
                    Exit For
                End If

            End If
        Next

        Dim intpen As Integer
        Dim Retint As Integer

        ' A solid black one-pixel pen stays selected for every layer below; the old pen is put
        ' back and this one deleted at the end.
        intpen = CreatePen(0, 1, RGB(&H0, &H0, &H0))
        Retint = SelectObject(hdc, intpen)

        '画枠Evew Ver1.0.7参照用
        For Each Zukei In mcolZukeis

            ' The frame is drawn first so every other layer paints over it.
            If Zukei.intType = 4 Then Zukei.Draw(hdc)

        Next Zukei

        '----丸四角の下絵
        For Each Zukei In mcolZukeis
            If Zukei.intType = 24 Then 'Fan 丸四角
                Zukei.Draw(hdc)
            End If
        Next Zukei

        'ダクトパッチフレーム作成
        '四角を求める
        Dim hatch As System.Drawing.Drawing2D.HatchBrush

        Dim rCnt As Short

        ' Room for 51 vertices, indexes 0 to 50.
        ReDim ptZumen(50)
        ' For duct groups 1 to 10, type-46 segments are keyed by lngValue8 = group*100 + serial,
        ' and the first segment of a higher group ends the scan, so segments must be stored in
        ' lngValue8 order.
        For i = 1 To 10
            rCnt = 0
            lngNoOld = i

            For Each Zukei In mcolZukeis
                If Zukei.intType = 46 Then '角ダクト図形
                    ' A serial-1 record does not advance rCnt, and each change of lngValue8
                    ' advances it by one, so records 201, 202 and 203 in group 2 leave rCnt at 2.
                    If lngGroopOld = Zukei.intType And Int(Zukei.lngValue8 / 100) = i Then
                        If Zukei.lngValue8 = i * 100 + 1 Then
                            '空レコード(看板シンボル描画の為)
                        Else
                            If lngNoOld <> Zukei.lngValue8 Then rCnt += 1
                        End If
                    ElseIf Int(Zukei.lngValue8 / 100) > i Then
                        '次の番号に到達
                        lngGroopOld = Zukei.intType
                        lngNoOld = Zukei.lngValue8
                        Exit For
                    End If
                    ' Each segment writes its start at rCnt and its end at rCnt+1, so consecutive
                    ' segments chain into one outline.
                    ptZumen(rCnt).X = m2tX(Zukei.lngValue1)
                    ptZumen(rCnt).Y = m2tY(Zukei.lngValue2)
                    ptZumen(rCnt + 1).X = m2tX(Zukei.lngValue3)
                    ptZumen(rCnt + 1).Y = m2tY(Zukei.lngValue4)
                    Zukei.Draw(hdc) '図形描画
                    lngGroopOld = Zukei.intType
                    lngNoOld = Zukei.lngValue8
                End If
            Next Zukei

            ' A hatched fill needs more than two vertices; it is skipped only when gintHanreiBunri
            ' is 1 and gintHanreiDisp is 1.
            If rCnt > 1 Then
                Dim intFlg As Short

                intFlg = 0

                Select Case gintHanreiBunri
                    Case 0 '2.35ダクト判例図優先表示
                        intFlg = 0
                    Case 1 '2.40ダクト判例図優先表示
                        Select Case gintHanreiDisp
                            Case 0
                                intFlg = 0
                            Case 1
                                intFlg = 1
                        End Select
                End Select

                If intFlg = 0 Then

                    '網掛作図モード
                    Dim Retval As Integer
                    Dim OldBrush As Integer

                    hatch = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Cross, System.Drawing.Color.Magenta, System.Drawing.Color.Transparent)

                    '透過モードにする
                    Call SetBkMode(hdc, 1)

                    ' Transparent background mode lets the drawing show through the gaps of the
                    ' magenta GDI cross hatch (style 4).
                    Retval = CreateHatchBrush(4, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Magenta))
                    OldBrush = SelectObject(hdc, Retval)

                    ' Fills a polygon of rCnt+1 vertices starting at ptZumen(0); the old brush is
                    ' reselected before the hatch brush is deleted.
                    Call Polygon(hdc, ptZumen(0), rCnt + 1)        '作図

                    'デバイスコンテキストを元に戻す
                    Call SelectObject(hdc, OldBrush)
                    'キャンバスデバイスに作成したオブジェクトを開放する
                    Call DeleteObject(Retval)
                    hatch.Dispose()

                End If
            End If
        Next

        'カーテン
        For Each Zukei In mcolZukeis
            If Zukei.intType = 53 Then 'カーテン
                Zukei.Draw(hdc)
            End If
        Next Zukei

        '換気量
        For Each Zukei In mcolZukeis
            If Zukei.intType = 14 Or Zukei.intType = 15 Or Zukei.intType = 16 Then '換気量
                Zukei.Draw(hdc)
            End If
        Next Zukei

        'ダクト作図　20101026
        For Each Zukei In mcolZukeis
            ' Group-0 equipment (types 25 and 43, lngValue7 not 1) is drawn here, and the general
            ' pass below skips exactly these shapes.
            If Zukei.lngGroopNo = 0 And (Zukei.intType = 25 Or Zukei.intType = 43) And Zukei.lngValue7 <> 1 Then '機器
                Zukei.Draw(hdc)
            End If
        Next Zukei

        'ダクト作図　2011.12.26
        If L_W.PlanNo > 50 Then

            Dim nCnt As Short = 0

            ' DuctLINE_SW stays 1 with the ten line weights cleared only while DrawDuctPlan runs,
            ' then duct size labels are drawn by their own routine.
            DuctLINE_SW = 1

            For nCnt = 0 To 9
                DuctLINE_Weight(nCnt) = 0
            Next nCnt

            Call DrawDuctPlan(hdc)

            DuctLINE_SW = 0

            Call DrawLabelDuct_Size(L_W.ZumenID, intType, mcolZukeis)
        End If

        '通常作図
        For Each Zukei In mcolZukeis
            ' The general pass leaves out every type that another pass draws; cost-block groups
            ' 800, 900 and 950 appear only on page 1.
            If Zukei.intType <> 4 And Zukei.intType <> 24 And Zukei.intType <> 46 And Zukei.intType <> 18 And Zukei.intType <> 17 And Zukei.intType <> 26 And Zukei.intType <> 53 And Zukei.intType <> 14 And Zukei.intType <> 15 And Zukei.intType <> 16 Then

                If Zukei.lngGroopNo = 800 Or Zukei.lngGroopNo = 900 Or Zukei.lngGroopNo = 950 Then
                    If L_W.ZumenID = 1 Then
                        Zukei.Draw(hdc)
                    End If
                ElseIf Zukei.lngGroopNo = 0 And (Zukei.intType = 25 Or Zukei.intType = 43) And Zukei.lngValue7 <> 1 Then '機器
                Else
                    Zukei.Draw(hdc)
                End If

            End If
        Next Zukei

        '価格は1ページのみ作図
        For Each Zukei In mcolZukeis
            ' Prices (types 17 and 26) follow the general shapes so they lie over them, with the
            ' same page-1 rule for cost groups.
            If Zukei.intType = 17 Or Zukei.intType = 26 Then '価格
                If Zukei.lngGroopNo = 800 Or Zukei.lngGroopNo = 900 Or Zukei.lngGroopNo = 950 Then
                    If L_W.ZumenID = 1 Then
                        Zukei.Draw(hdc)
                    End If
                Else
                    Zukei.Draw(hdc)
                End If
            End If
        Next Zukei
        '矢印 Ver1.0.7
        For Each Zukei In mcolZukeis
            ' Arrows are drawn last, on top of all other layers.
            If Zukei.intType = 18 Then
                Zukei.Draw(hdc)
            End If
        Next

        Call SelectObject(hdc, Retint)
        Call DeleteObject(intpen)

    End Sub

End Module
