' Saves the in-memory Zukei collection mcolZukeis to tblZukei, draws the same collection onto a
' device context, and sets the print-mode switch. UpdateZukeiData first normalizes some shape
' values in memory, then deletes every row for the current ZumenID and type and writes the
' collection back with two scale rows, so the collection must be complete before it is called.
' DrawZumen reads mcolZukeis in a fixed sequence of passes, and each later pass paints over the
' earlier ones. Both routines share the collection with other code, along with gcmd, L_W.ZumenID,
' L_W.PlanNo and several module globals. PrintZumen only sets gcintPrnSw.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basZumen
    'Zukei クラス オブジェクトのコレクション

    ''
    ' 図形情報を更新する
    '
    ' @param    intType    作図タイプ  1=作図範囲を更新する 2=図枠無し作図範囲を更新する
    ' @retrun   True:更新 False:未更新
    ' @see      DeleteZumen
    ' @see      ZumenInsForExec
    ' @see      UpdateType
    ' @remarks
    '
    Public Function UpdateZukeiData(ByRef intType As Short) As Boolean

        Dim objZukei As Zukei = Nothing
        Dim strZukeiName As String = ""
        Dim strPictName As String
        Dim strStrings As String
        Dim intCnt As Short

        ' Filled from the first tbl_Hontai row that matches a fill box's main product number; they
        ' stay 0 when no row matches.
        Dim strTargetNo As String
        Dim intTargetSizeW As Short
        Dim intTargetSizeD As Short
        Dim wstrSizeW As String
        Dim wstrSizeD As String

        ' True is set only after every write below has run; there is no error handler, so a
        ' failing query raises an exception to the caller.
        UpdateZukeiData = False

        '2013/07/02 排煙区画用　
        For Each objZukei In mcolZukeis
            ' AreaBox shapes whose lngValue7 is 25 are rewritten to 24 before saving; any other
            ' value is left as it is.
            If objZukei.intType = zktAreaBox Then
                Select Case objZukei.lngValue7
                    Case 25
                        objZukei.lngValue7 = 24
                End Select
            End If
        Next

        '2013/06/14
        For Each objZukei In mcolZukeis
            Select Case objZukei.intType
                Case zktSymbolVent0, zktSymbolVent1, zktSymbolVent2
                    ' Only vent symbols whose lngValue7 is still 0 get a code derived from
                    ' lngValue8: 70 gives 1, 40 gives 2, and anything else stays 0. For example,
                    ' lngValue7=0 with lngValue8=40 becomes 2, while a vent that already has
                    ' lngValue7=3 is not touched.
                    If objZukei.lngValue7 = 0 Then
                        Select Case objZukei.lngValue8
                            Case 70
                                objZukei.lngValue7 = 1
                            Case 40
                                objZukei.lngValue7 = 2
                            Case Else
                                objZukei.lngValue7 = 0
                        End Select
                    End If
            End Select
        Next

        '2013/06/14 2.1 以降アップデート
        If mcintRangeMode = 1 And mcintRangeSW = 0 Then
            ' The loop walks the 1-based indexes backwards because Remove shifts the later items
            ' down; a forward loop would skip the item after each removed line.
            For intCnt = mcolZukeis.Count To 1 Step -1
                objZukei = CType(mcolZukeis(intCnt), Zukei)
                If objZukei.intType = zktLine Then
                    mcolZukeis.Remove(intCnt)
                    objZukei = Nothing
                Else
                    If objZukei.blnSelect Then
                        objZukei.blnSelect = False
                    End If
                End If
                objZukei = Nothing
            Next intCnt
            'SW OFF
            mcintRangeMode = 0
        End If

        '2013/06/14
        'コードNoから対象を割り出す
        For intCnt = 1 To mcolZukeis.Count
            objZukei = CType(mcolZukeis.Item(intCnt), Zukei)
            Select Case objZukei.intType
                Case zktFillBox
                    ' Only fill boxes that carry a product number and belong to group 0 are
                    ' checked against the master table.
                    If objZukei.strHinban <> "" And objZukei.lngGroopNo = 0 Then
                        strTargetNo = GetMainPN(objZukei.strHinban)
                        intTargetSizeW = 0
                        intTargetSizeD = 0
                        ' Single quotes in the number are doubled, so the number stays inside the
                        ' SQL string literal.
                        gcmdMst.CommandText = "select * from tbl_Hontai " & _
                             "WHERE MainPN='" & Replace(strTargetNo, "'", "''") & "' Order by MainPN"
                        gdbRDMst = gcmdMst.ExecuteReader
                        ' Exit Do means only the first matching row is read; with no match, both
                        ' sizes stay 0 and the check below cannot pass.
                        Do Until gdbRDMst.Read = False
                            wstrSizeD = gdbRDMst("SizeD").ToString
                            intTargetSizeD = CIntSafty(wstrSizeD)
                            wstrSizeW = gdbRDMst("SizeW").ToString
                            intTargetSizeW = CIntSafty(wstrSizeW)

                            Exit Do
                        Loop
                        gdbRDMst.Close()
                        ' lngValue7 is replaced by lngValue5 only when the two differ and the
                        ' master row has a positive width equal to its depth. For example, W=D=300
                        ' with lngValue5=2 and lngValue7=1 gives lngValue7=2, while W=300 and
                        ' D=200 leaves it unchanged.
                        If objZukei.lngValue5 <> objZukei.lngValue7 Then
                            If intTargetSizeW > 0 And intTargetSizeW = intTargetSizeD Then
                                objZukei.lngValue7 = objZukei.lngValue5
                            End If
                        End If

                    End If
            End Select
        Next intCnt

        '現在の情報を削除
        gcmd.Parameters.Clear()
        ' Removing every row for this drawing and type, the zktRatio rows included, lets the
        ' inserts below rebuild the table from the collection without duplicates, and shapes
        ' deleted in memory disappear from the table.
        gcmd.CommandText = "DELETE from tblZukei " & " WHERE ZumenID=" & L_W.ZumenID & " AND ZumenType=" & intType
        gcmd.ExecuteNonQuery()

        ' Each shape's intType is mapped to the text stored as its ZukeiType. strZukeiName is not
        ' reset between shapes, so a type with no case below is saved under the previous shape's
        ' name.
        For Each objZukei In mcolZukeis
            Select Case objZukei.intType
                Case 4
                    strZukeiName = "zktBackground"
                    ' A background whose stored picture path no longer exists is re-pointed by
                    ' file name. The code first tries the work folder under Trim(L_W.KanriNo),
                    ' then the picture folder; that second path is assigned without an existence
                    ' check. For example, a missing C:\old\plan.bmp becomes
                    ' WorkFolder\<KanriNo>\plan.bmp, or else PictFolder\plan.bmp.
                    If Dir(objZukei.strStrings) = "" Then
                        strPictName = GetFileName(objZukei.strStrings)
                        If Trim(strPictName) <> "" Then
                            objZukei.strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & strPictName
                            If Dir(objZukei.strStrings) = "" Then
                                objZukei.strStrings = gIni.strPictFolder & "\" & strPictName
                            End If
                        End If
                    End If
                Case zktSymbolFan
                    strZukeiName = "zktSymbolFan"
                Case zktSymbolFan2
                    strZukeiName = "zktSymbolFan2"
                Case zktSymbolFan3
                    strZukeiName = "zktSymbolFan3"
                Case zktSymbolFan4
                    strZukeiName = "zktSymbolFan4"
                Case zktSymbolFan5
                    strZukeiName = "zktSymbolFan5"
                Case zktSymbolFan6
                    strZukeiName = "zktSymbolFan6"
                Case zktSymbolFan7
                    strZukeiName = "zktSymbolFan7"
                Case zktSymbolFan8
                    strZukeiName = "zktSymbolFan8"
                Case zktSymbolFan9
                    strZukeiName = "zktSymbolFan9"
                Case zktSymbolVent0
                    strZukeiName = "zktSymbolVent0"
                Case zktSymbolVent1
                    strZukeiName = "zktSymbolVent1"
                Case zktSymbolVent2
                    strZukeiName = "zktSymbolVent2"
                Case zktLabel
                    strZukeiName = "zktLabel"
                Case zktBox
                    strZukeiName = "zktBox"
                    '-- 2002.02.28 (2.0.029) --->>
                Case zktFillBox
                    strZukeiName = "zktFillBox"
                Case zktBoxNonArea
                    strZukeiName = "zktBoxNonArea"
                Case zktFillBoxRange
                    strZukeiName = "zktFillBoxRange"
                Case zktFillBoxGril
                    strZukeiName = "zktFillBoxGril"
                Case zktFillBoxNetu
                    strZukeiName = "zktFillBoxNetu"
                Case zktFillBoxQhi
                    strZukeiName = "zktFillBoxQhi"
                Case zktFillBox30
                    strZukeiName = "zktFillBox30"
                    '-- <<---
                Case zktSymbolNano
                    strZukeiName = "zktSymbolNano"
                    '-- <<---
                Case zktLine
                    strZukeiName = "zktLine"
                Case zktPicture
                    strZukeiName = "zktPicture"
                Case zktText
                    strZukeiName = "zktText"
                Case zktSymbolMainUnit
                    '-- 2002.02.27 (2.0.028) --->>
                    strZukeiName = "zktSymbolMainUnit"
                    '-- <<---
                Case zktSymbolMainUnit2
                    strZukeiName = "zktSymbolMainUnit2"
                Case zktSymbolJUnit
                    strZukeiName = "zktSymbolJUnit"
                Case zktSymbolHoodSp
                    strZukeiName = "zktSymbolHoodSp"
                Case zktSymbolHoodEx
                    strZukeiName = "zktSymbolHoodEx"
                Case zktSymbolVentBox
                    strZukeiName = "zktSymbolVentBox"
                Case zktSymbolYKan
                    strZukeiName = "zktSymbolYKan"
                Case zktSymbolTYKan
                    strZukeiName = "zktSymbolTYKan"
                Case zktSymbolKKan
                    '2013/07/10 2.1.0.0
                    strZukeiName = "zktSymbolKKan"

                Case zktSymbolFloorConnO
                    strZukeiName = "zktSymbolFloorConnO"
                Case zktSymbolFloorConnI
                    strZukeiName = "zktSymbolFloorConnI"
                Case zktSymbolAirOut
                    strZukeiName = "zktSymbolAirOut"
                Case zktSymbolAirIn
                    strZukeiName = "zktSymbolAirIn"
                Case zktSymbolAirOut2
                    strZukeiName = "zktSymbolAirOut2"
                Case zktSymbolAirIn2
                    strZukeiName = "zktSymbolAirIn2"
                Case zktSymbolAirOut3
                    strZukeiName = "zktSymbolAirOut3"
                Case zktSymbolAirIn3
                    strZukeiName = "zktSymbolAirIn3"
                Case zktSymbolAirOutVHS               '2013/07/18
                    strZukeiName = "zktSymbolAirOutVHS"

                    '2005/04/25
                Case zktSymbolAirInVHS
                    '2013/07/18
                    strZukeiName = "zktSymbolAirInVHS"
                Case zktSymbolAirInKitch
                    strZukeiName = "zktSymbolAirInKitch"
                Case zktSymbolChanber
                    strZukeiName = "zktSymbolChanber"
                    '-- 2002.02.18 (2.0.025) --->>
                Case zktBezier
                    strZukeiName = "zktBezier"
                    '-- <<---
                Case zktBezier3
                    strZukeiName = "zktBezier3"
                Case zktSymbolductConn
                    strZukeiName = "zktSymbolductConn"
                Case zktSymbolDamper
                    strZukeiName = "zktSymbolDamper"
                    '-- 2002.10.23 (2.0.053) --->>
                Case 59
                    strZukeiName = "zktSymbolSBox"
                Case zktSymbolRoofUnit
                    strZukeiName = "zktSymbolRoofUnit"
                Case zktSymbolPACUnit
                    strZukeiName = "zktSymbolPACUnit"
                Case zktSymbolFloorConnV
                    strZukeiName = "zktSymbolFloorConnV"
                Case zktAreaBox
                    strZukeiName = "zktAreaBox"
            End Select
            ' A zero sngValue9 is changed to 1 both in memory and in the saved row.
            If objZukei.sngValue9 = 0 Then objZukei.sngValue9 = 1

            strStrings = objZukei.strStrings

            '新規追加情報を挿入
            gcmd.Parameters.Clear()
            ' Shapes in group 2000 stay in the collection but are never written, so they are lost
            ' after the next reload from the table.
            If objZukei.lngGroopNo <> 2000 Then
                ' The values have no column list, so their order must match the table's column
                ' order. The four ? placeholders are positional and are bound in the order the
                ' parameters are added: Strings, Kigou, Hinban, ColorCodeName.
                gcmd.CommandText = "INSERT INTO tblZukei" _
                    & " values(" & L_W.ZumenID & "," & intType & ",'" & strZukeiName & "'," _
                    & "?," & objZukei.lngValue1 & "," & objZukei.lngValue2 & "," _
                    & objZukei.lngValue3 & "," & objZukei.lngValue4 & "," & objZukei.lngValue5 & "," _
                    & objZukei.lngValue6 & "," & objZukei.lngValue7 & "," & objZukei.lngValue8 & "," _
                    & objZukei.sngValue9 & "," & objZukei.lngGroopNo & "," & objZukei.lngKikiType & "," _
                    & objZukei.lngDsize & "," & objZukei.lngDsizePos & ",?," _
                    & objZukei.lngKigouPos & ",?," _
                    & objZukei.lngRoomID & "," & objZukei.lngRoomIDSub & ",?," _
                    & objZukei.KigouMove & "," & objZukei.KigouX & "," & objZukei.KigouY & "," & objZukei.Scale_S _
                    & ")"
                ' If(x, "") replaces Nothing with an empty string, so each placeholder always gets
                ' a string value.
                gcmd.Parameters.AddWithValue("@Strings", If(strStrings, ""))
                gcmd.Parameters.AddWithValue("@Kigou", If(objZukei.strKigou, ""))
                gcmd.Parameters.AddWithValue("@Hinban", If(objZukei.strHinban, ""))
                gcmd.Parameters.AddWithValue("@ColorCodeName", If(objZukei.strColorCodeName, ""))
                gcmd.ExecuteNonQuery()
            End If
        Next

        '図面画像情報の更新（nArea に BmpW,SizeW)
        gcmd.Parameters.Clear()
        ' Adds the zktRatio marker row with zeros except Value9, which takes the ratio text box
        ' value. The UPDATE below then overwrites Value9 with ZumenArea.Ratio.
        gcmd.CommandText = "INSERT INTO tblZukei" _
                         & " values(" & L_W.ZumenID & "," & intType & ",'zktRatio','" & "'," _
                                    & 0 & "," & 0 & "," _
                                    & 0 & "," & 0 & "," & 0 & "," _
                                    & 0 & "," & 0 & "," & 0 & "," _
                                    & CSngSafty(frmMain.txtRatio.Text) & "," & 0 & "," & 0 & "," _
                                    & 0 & "," & 0 & ",'" & " '," _
                                    & 0 & ",'" & " '," _
                                    & 0 & "," & 0 & ",'" & " '," _
                                    & 0 & "," & 0 & "," & 0 & "," & 0 & ")"

        gcmd.ExecuteNonQuery()

        ' The earlier DELETE leaves exactly one zktRatio row for this drawing and type, so this
        ' UPDATE fills only that row: Value1/2 take SizeW/SizeH, Value3/4 take BmpW/BmpH, Value5/6
        ' take NowSizeW/NowSizeH, and Value9 takes Ratio.
        gcmd.CommandText = "UPDATE tblZukei SET "
        gcmd.CommandText = gcmd.CommandText & "Value3=" & ZumenArea.BmpW & ","
        gcmd.CommandText = gcmd.CommandText & "Value4=" & ZumenArea.BmpH & ","
        gcmd.CommandText = gcmd.CommandText & "Value1=" & ZumenArea.SizeW & ","
        gcmd.CommandText = gcmd.CommandText & "Value2=" & ZumenArea.SizeH & ","
        gcmd.CommandText = gcmd.CommandText & "Value5=" & ZumenArea.NowSizeW & ","
        gcmd.CommandText = gcmd.CommandText & "Value6=" & ZumenArea.NowSizeH & ","
        gcmd.CommandText = gcmd.CommandText & "Value9=" & ZumenArea.Ratio
        gcmd.CommandText = gcmd.CommandText & " WHERE ZumenID=" & L_W.ZumenID & " AND ZumenType=" & intType & " AND ZukeiType='zktRatio'"
        gcmd.ExecuteNonQuery()

        '図面客先縮尺のインサート
        gcmd.CommandText = "INSERT INTO tblZukei" _
                         & " values(" & L_W.ZumenID & "," & intType & ",'zktKigouRatio','" & "'," _
                                    & 0 & "," & 0 & "," _
                                    & 0 & "," & 0 & "," & 0 & "," _
                                    & 0 & "," & 0 & "," & 0 & "," _
                                    & gsngKigouRatio & "," & 0 & "," & 0 & "," _
                                    & 0 & "," & 0 & ",'" & " '," _
                                    & 0 & ",'" & " '," _
                                    & 0 & "," & 0 & ",'" & " '," _
                                    & 0 & "," & 0 & "," & 0 & "," & 0 & ")"

        gcmd.ExecuteNonQuery()
        '-- 2007.01.18 (2.5) -->>
        '出力図面サイズ更新
        If L_W.PlanNo > 50 Then
            gcmd.CommandText = "SELECT * FROM tblZumenSitei"
            gdbRD = gcmd.ExecuteReader
            ' HasRows is copied before the reader is closed, because gcmd is reused for the next
            ' statement.
            Dim blnHasrows As Boolean = gdbRD.HasRows
            gdbRD.Close()

            If blnHasrows = False Then
                gcmd.CommandText = "INSERT INTO tblZumenSitei (DuctColor_A,DuctColor_B) values(0,0)"
                gcmd.ExecuteNonQuery()
            End If

            Select Case intType
                Case 1
                    gcmd.CommandText = "UPDATE tblZumenSitei SET DuctColor_A=" & gintDuctColorMode
                Case 2
                    gcmd.CommandText = "UPDATE tblZumenSitei SET DuctColor_B=" & gintDuctColorMode
            End Select
            gcmd.ExecuteNonQuery()
        End If
        '-- <<-- 

        UpdateZukeiData = True

        Exit Function
    End Function

    ''
    ' 図面を表示する
    '
    ' @param    hdc       出力対象の画面デバイスHDC
    ' @param    intType   図面タイプ 1=作図範囲で表示 2=図枠なしで表示
    ' @return   なし
    ' @see      ViewZumen
    ' @see      PrintZumen
    ' @see      SelectZumenOff
    ' @see      StockBackcolor
    ' @remarks
    '
    Public Sub DrawZumen(ByRef hdc As Integer, ByRef intType As Short)
        Dim lngNewPen As Integer ' 作成するペンのハンドル
        Dim lngOldPen As Integer ' 保存された元のペンのハンドル
        Dim objZukei As Zukei = Nothing
        Dim intCnt As Short
        Dim intCntVsize As Short

        ' Type 1 draws the frame background and table first, then the symbol legend and equipment
        ' list unless LayIni switches them off. Type 2 draws only the shapes.
        If intType = 1 Then
            DrawZumenBackground1(hdc)
            DrawZumenTable1(hdc)

            '記号凡例スキップ
            If LayIni.Symbol = 0 Then
                DrawZumenSymbolList(hdc)
            End If

            'スキップ
            If LayIni.Kiki = 0 Then
                ' A grid with only one row is filled by SetKikiList before the list is drawn.
                If frmMain.flexKikiList.Rows.Count = 1 Then SetKikiList()
                DrawZumenKikiList(hdc)
            End If
        ElseIf intType = 2 Then

        End If

        'VENT1,VENT2,VENT3のサイズは1設定のもので揃える
        gintSymbolVentSizeCode = 0
        ' All three vent types share one size. The defaults are code 0 and 100 percent, and the
        ' first vent with a non-zero lngValue7 sets the code from lngValue7 and the percent from
        ' lngValue8. For example, vents (0,70) then (2,40) give code 2 and percent 40.
        gintSymbolVentSizePer = 100
        For Each objZukei In mcolZukeis
            If objZukei.intType = zktSymbolVent0 Or _
               objZukei.intType = zktSymbolVent1 Or _
               objZukei.intType = zktSymbolVent2 Then
                If objZukei.lngValue7 <> gintSymbolVentSizeCode Then
                    gintSymbolVentSizeCode = CShort(objZukei.lngValue7)
                    gintSymbolVentSizePer = CShort(objZukei.lngValue8)
                    Exit For
                End If
            End If
        Next

        ' The black pen stays selected for all passes below and is swapped back and deleted at the
        ' end.
        lngNewPen = CreatePen(0, 1, RGB(0, 0, 0)) '黒色1ドット幅のﾍﾟﾝ作成

        ' 黒色ペンを選択
        lngOldPen = SelectObject(hdc, lngNewPen)

        ' The passes run in a fixed order, and later passes draw over earlier ones: type 4
        ' backgrounds, outline boxes, area boxes, vents, ducts, the duct plan, the remaining
        ' shapes, text, and pictures last.
        For Each objZukei In mcolZukeis ' 図形情報毎にループ
            '@@@側溝を書く
            If objZukei.intType = 4 Then
                objZukei.Draw(hdc)
            End If
        Next

        For Each objZukei In mcolZukeis ' 図形情報毎にループ
            '@@@外形外円を書く
            If objZukei.intType = zktBoxNonArea Then
                objZukei.Draw(hdc)
            End If
        Next

        For Each objZukei In mcolZukeis ' 図形情報毎にループ
            '@@@AreaBox
            If objZukei.intType = zktAreaBox Then
                objZukei.Draw(hdc)
            End If
        Next

        For Each objZukei In mcolZukeis ' 図形情報毎にループ
            '@@@矩形図を書く
            If objZukei.intType = zktSymbolVent0 Or objZukei.intType = zktSymbolVent1 Or objZukei.intType = zktSymbolVent2 Then
                objZukei.Draw(hdc)
            End If
        Next

        For Each objZukei In mcolZukeis ' 図形情報毎にループ
            'ダクト作図
            If objZukei.lngGroopNo = 0 And (objZukei.intType = zktLine Or objZukei.intType = zktBezier) Then
                '半往後のオプション図面でない場合
                If Not objZukei.lngValue7 = 1 Then objZukei.Draw(hdc)
            End If
        Next

        ' For PlanNo above 50, the ten weight totals are zeroed and DuctLINE_SW is held at 1 while
        ' DrawDuctPlan runs. The switch is then reset before the duct size labels are drawn from
        ' the collection.
        If L_W.PlanNo > 50 Then
            '2015/04/03 数量、重量をデータに出力 
            intCntVsize = 0
            DuctLINE_SW = 1

            For intCntVsize = 0 To 9
                DuctLINE_Weight(intCntVsize) = 0
            Next
            DrawDuctPlan(hdc)
            'ラベル対象のダクトサイズをリセット
            DuctLINE_SW = 0
            DrawLabelDuct_Size(L_W.ZumenID, intType, mcolZukeis)
        End If

        For Each objZukei In mcolZukeis ' 図形情報毎にループ
            '空白部分
            If Not objZukei.intType = 4 And Not objZukei.intType = zktBoxNonArea _
            And Not objZukei.intType = zktBezier3 And Not objZukei.intType = zktPicture _
            And Not objZukei.intType = zktLabel And Not objZukei.intType = zktText _
            And Not objZukei.intType = zktAreaBox And Not objZukei.intType = zktSymbolVent0 _
            And Not objZukei.intType = zktSymbolVent1 And Not objZukei.intType = zktSymbolVent2 Then
                If objZukei.lngGroopNo = 800 Or objZukei.lngGroopNo = 900 Or objZukei.lngGroopNo = 950 Then
                    If L_W.ZumenID = 1 Then
                        objZukei.Draw(hdc)
                    End If
                Else
                    ' Group-0 ducts were drawn in the duct pass; lines and Béziers with lngValue7
                    ' of 1 or a non-zero group are drawn here instead.
                    If objZukei.lngGroopNo = 0 And (objZukei.intType = zktLine Or objZukei.intType = zktBezier) And Not objZukei.lngValue7 = 1 Then
                        'ダクトは作図済み
                    Else
                        objZukei.Draw(hdc)
                    End If
                End If
            End If
        Next

        For Each objZukei In mcolZukeis ' 図形情報毎にループ
            '文字作図
            If objZukei.intType = zktLabel Or objZukei.intType = zktText Then
                If objZukei.lngGroopNo = 800 Or objZukei.lngGroopNo = 900 Or objZukei.lngGroopNo = 950 Then
                    If L_W.ZumenID = 1 Then
                        objZukei.Draw(hdc)
                    End If
                Else
                    objZukei.Draw(hdc)
                End If
            End If
        Next

        For Each objZukei In mcolZukeis ' 図形情報毎にループ
            '@@@CADV150用背景透過
            If objZukei.intType = zktPicture Then
                objZukei.Draw(hdc)
            End If
        Next
        ' The saved pen is selected back before the created pen is deleted, because GDI should not
        ' delete a pen that is still selected into a device context.
        SelectObject(hdc, lngOldPen) ' 保存されていた黒色ペンを選択
        DeleteObject(lngNewPen) ' 独自に作成したペンを消去
    End Sub

    ''
    ' 印刷対象を設定する
    '
    ' @param    strTarget   印刷対象"PRINTER"=プリンタ
    ' @param    intType     印刷タイプ 1=出力 2=テストプリントなし
    ' @return   なし
    ' @see      ViewZumen
    ' @see      DrawZumen
    ' @see      SelectZumenOff
    ' @see      StockBackcolor
    ' @remarks
    '
    Public Sub PrintZumen(ByRef strTarget As String, ByRef intType As Short)
        ' An exact, case-sensitive match on "PRINTER" sets 1 for printing; any other target,
        ' including an empty string, sets 2 for preview.
        If strTarget = "PRINTER" Then
            gcintPrnSw = 1 ' プリント
        Else
            gcintPrnSw = 2 ' プリントプレビュー
        End If

        ' ＤＩＡＬＯＧ初期設定
        If strTarget = "PRINTER" Then '印刷出力時のみ有効


        End If

    End Sub

End Module
