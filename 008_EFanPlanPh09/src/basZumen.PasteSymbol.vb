' Places new drawing elements (Zukei objects) on the active tab's drawing, and copies or pastes
' one selected element. PasteSymbol maps an equipment code to a drawing type and picks a start
' position, offsetting it when several units or dimensions are requested. It then sets size and
' rotation, and for list-picked equipment or types 14–16 rescales a real size from the master
' database through GetRealSize and chkZumenArea_ON. PasteText builds a text element from a dialog,
' while CopyClipboard and PasteClipboard pass one element through the module-level
' mzukeiClipboard. Each paste first takes an undo snapshot with UndoFileSet, then adds the element
' to mcolZukeis as selected, switches to mode 2 and repaints.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Drawing.Color
Imports System.Drawing
Imports System.Math

Partial Module basZumen

    '*******************************************************
    ' 機能：図紙より選択された機器を機器配図面上に貼り付ける
    '　機器リストから選択されたセルサイズ選択された機器図を配置
    '           引    数：intType 　機器コード
    '           戻 り 値： 
    '       　  備    考：
    '************************************************************
    Public Sub PasteSymbol(ByRef intType As Short)
        Dim pic As AxTalsaZa.AxLEAD
        Dim intTabNo As Short
        intTabNo = frmMain.TabControl.SelectedIndex
        ' The target control is taken from the selected tab index, so the symbol is added to the
        ' drawing on the visible tab.
        pic = frmMain.leadMain(intTabNo)

        Dim zuk As Zukei
        Dim i As Short

        '範囲モードならば終了
        If mcintRangeMode = 1 Then
            Exit Sub
        End If

        Call ChangeMode(0) '基本モードに切り替え

        zuk = New Zukei 'メモリを確保
        ' Maps the caller's equipment code to a drawing type; several codes can share a type (8
        ' and 801 both give 15), and the original code is kept in intType for the rotation choice
        ' further down. A code not listed here leaves zuk.intType unset by this Select.
        Select Case intType
            Case 1, 921
                zuk.intType = 5
            Case 2
                zuk.intType = 6
            Case 3
                zuk.intType = 7
            Case 4
                zuk.intType = 8
            Case 5
                zuk.intType = 9
            Case 6
                zuk.intType = 10
            Case 7
                zuk.intType = 11
            Case 8, 801
                zuk.intType = 15
            Case 9, 901
                zuk.intType = 16
            Case 10
                zuk.intType = 27
            Case 11
                zuk.intType = 29
            Case 12
                zuk.intType = 30
            Case 13
                zuk.intType = 31
            Case 14
                zuk.intType = 32
            Case 15
                zuk.intType = 34
            Case 16
                zuk.intType = 35
            Case 17
                zuk.intType = 33
            Case 18
                zuk.intType = 36
            Case 19
                zuk.intType = 37
            Case 20
                zuk.intType = 38
            Case 21
                zuk.intType = 39
            Case 22
                zuk.intType = 40
            Case 23
                zuk.intType = 41
            Case 99
                zuk.intType = 19
            Case 98
                zuk.intType = 20
            Case 92
                zuk.intType = 47
            Case 97
                zuk.intType = 21
            Case 96
                zuk.intType = 22
            Case 91
                zuk.intType = 23
            Case 912
                zuk.intType = 51
            Case 95
                zuk.intType = 12
            Case 94, 9401, 9402, 9403
                zuk.intType = 14
            Case 93
                zuk.intType = 13
            Case 30 '設計囲い
                zuk.intType = 42
        End Select
        ' The undo snapshot is taken before the element is added, so undo restores the drawing as
        ' it was before this paste.
        Call UndoFileSet() 'ファイルコピー

        ' The start point is five sixths across and a quarter down the visible control, converted
        ' by c2bX and c2bY into drawing coordinates.
        zuk.lngValue1 = c2bX(pic.Width / 6 * 5) '図面中央に配置
        zuk.lngValue2 = c2bY(pic.Height / 4) '図面中央に配置
        '機器配置時であれば寸法のセット
        If MintKikiSymbol = 1 Then
            '本数１本　なら指定なし
            '２本から指定してあればX,Y方向にずらす //200924
            If MintKikiSymbolHonCnt > 1 Then
                ' Only when MintKikiSymbolHonMax is 7 or less is the unit offset applied. Example:
                ' HonCnt 3 moves the symbol by m2b(15) * 2 in both X and Y, so units placed in a
                ' row do not stack on one point.
                If MintKikiSymbolHonMax <= 7 Then '見える寸法表示の機器寸法のとき
                    zuk.lngValue1 += m2b(15) * (MintKikiSymbolHonCnt - 1) 'X座標を本数分ずらす
                    zuk.lngValue2 += m2b(15) * (MintKikiSymbolHonCnt - 1) 'Y座標を本数分ずらす                
                End If
            End If
            If MintKikiSymbolCnt > 0 Then '長寸法が指定されていれば
                Select Case zuk.intType
                    ' Example for types 10–12 with HonMax at most 7, HonCnt 2 and Cnt 2: X gains
                    ' m2b(8) from the unit count plus m2b(8) for Cnt 2. Y gains m2b(8) and then
                    ' loses m2b(8), for a net change of zero on top of the earlier m2b(15) shift.
                    Case 10, 11, 12
                        If MintKikiSymbolHonMax <= 7 Then '見える寸法表示の機器寸法のとき
                            zuk.lngValue1 += m2b(8) * (MintKikiSymbolHonCnt - 1) 'X座標を本数分ずらす
                            zuk.lngValue2 += m2b(8) * (MintKikiSymbolHonCnt - 1) 'Y座標を本数分ずらす
                            zuk.lngValue2 -= m2b(8) '機器を上にずらす
                            If MintKikiSymbolCnt = 2 Then
                                zuk.lngValue1 += m2b(8)
                            End If
                        Else
                            zuk.lngValue2 -= m2b(8) '機器を上にずらす
                            If MintKikiSymbolCnt = 2 Then
                                zuk.lngValue1 += m2b(8)
                            End If
                        End If
                    ' Types 38 and 39 move only sideways for the dimension count: Cnt 2 adds
                    ' m2b(8) * 2 to X whatever HonMax is.
                    Case 38, 39
                        If MintKikiSymbolHonMax <= 7 Then '見える寸法表示の機器寸法のとき
                            zuk.lngValue1 += m2b(8) * (MintKikiSymbolHonCnt - 1) 'X座標を本数分ずらす
                            zuk.lngValue2 += m2b(8) * (MintKikiSymbolHonCnt - 1) 'Y座標を本数分ずらす
                            zuk.lngValue1 += m2b(8) * MintKikiSymbolCnt '機器をずらす
                        Else
                            zuk.lngValue1 += m2b(8) * MintKikiSymbolCnt '機器をずらす
                        End If
                    ' When HonMax is above 7, other types get no dimension offset.
                    Case Else
                        If MintKikiSymbolHonMax <= 7 Then '見える寸法表示の機器寸法のとき
                            zuk.lngValue1 += m2b(8) * MintKikiSymbolCnt 'X座標を本数分ずらす
                            zuk.lngValue2 += m2b(8) * MintKikiSymbolCnt 'Y座標を本数分ずらす
                        Else
                        End If
                End Select
                ' After all offsets the point is clamped so it stays at least m2b(8) inside the
                ' right and bottom edges of the visible control.
                If zuk.lngValue1 > c2bX(pic.Width) - m2b(8) Then zuk.lngValue1 = c2bX(pic.Width) - m2b(8) 'X座標
                If zuk.lngValue2 > c2bY(pic.Height) - m2b(8) Then zuk.lngValue2 = c2bY(pic.Height) - m2b(8) 'Y座標
            End If
        End If

        Select Case zuk.intType
            Case 27, 42, 29, 30, 31, 32, 54, 34, 35, 36, 37, 38, 39, 40, 41, 55, 56, 57, 33, 59
                ' The base height scales with the bitmap, from its height when the aspect ratio is
                ' below the constant and from its width otherwise. Example: a 2000 x 1500 bitmap
                ' has ratio 1.33, so the value is m2b(6 * (1500 / 3.9375) / 189), about m2b(12.1).
                If pic.BitmapWidth / pic.BitmapHeight < 1.4142857142857144 Then
                    zuk.lngValue5 = m2b(6 * (pic.BitmapHeight / 3.9375) / 189) '機器配置高さ
                Else
                    zuk.lngValue5 = m2b(6 * (pic.BitmapWidth / 3.9375) / 267.3) '機器初期化の際は機器図面の大きさの高さを算出
                End If
                ' Gives a lower bound, so a small bitmap never yields a symbol shorter than
                ' m2b(5).
                If zuk.lngValue5 < m2b(5) Then zuk.lngValue5 = m2b(5)
            Case 14, 15, 16
                zuk.lngValue5 = m2b(4)
            Case Else
                zuk.lngValue5 = m2b(6)
        End Select
        '高さを機種によって適正化する
        Select Case zuk.intType
            ' For these types lngValue6 starts at 0 and is changed only by the specific codes
            ' below. Example: code 9401 sets 270 and 801 sets 90, while plain 94, 8 and 9 stay at
            ' 0.
            Case 14, 15, 16, 27, 42, 29, 30, 31, 32, 54, 34, 35, 36, 37, 38, 39, 40, 41, 55, 56, 57, 33, 59
                zuk.lngValue6 = 0
                Select Case intType
                    Case 94
                        zuk.lngValue6 = 0
                    Case 9401
                        zuk.lngValue6 = 270
                    Case 9402
                        zuk.lngValue6 = 180
                    Case 9403
                        zuk.lngValue6 = 90
                    Case 8
                        zuk.lngValue6 = 0
                    Case 801
                        zuk.lngValue6 = 90
                    Case 9
                        zuk.lngValue6 = 0
                    Case 901
                        zuk.lngValue6 = 90
                End Select
            ' Types 19, 20 and 47 scale lngValue5 by 2, 1.5 or 1 and copy it into lngValue7, so
            ' both dimensions start equal.
            Case 19
                zuk.lngValue5 = zuk.lngValue5 * 2
                zuk.lngValue7 = zuk.lngValue5
                zuk.lngValue6 = 0
            Case 20
                zuk.lngValue5 = zuk.lngValue5 * 1.5
                zuk.lngValue7 = zuk.lngValue5
                zuk.lngValue6 = 0
            Case 47
                zuk.lngValue5 = zuk.lngValue5 * 1
                zuk.lngValue7 = zuk.lngValue5
                zuk.lngValue6 = 0
            Case 21
                zuk.lngValue5 = zuk.lngValue5 * 2
                zuk.lngValue6 = 0
            Case 22
                zuk.lngValue5 = m2b(4)
                zuk.lngValue6 = 270
            Case 23
                zuk.lngValue5 = zuk.lngValue5 * 2
                zuk.lngValue6 = 0
            Case 51
                zuk.lngValue5 = m2b(6)
                zuk.lngValue6 = 0
            Case 10, 11, 12
                zuk.lngValue6 = 270
            Case Else
                zuk.lngValue6 = 90
        End Select
        '換気扇関連のデータを更新する
        Select Case zuk.intType
            ' For types 14–16, lngValue7 and lngValue8 take the current vent size code and
            ' percentage from globals. The real-size step below leaves lngValue7 alone for these
            ' types because their height from GetRealSize is 0.
            Case 14, 15, 16
                zuk.lngValue7 = gintSymbolVentSizeCode
                zuk.lngValue8 = gintSymbolVentSizePer
        End Select
        zuk.blnSelect = True '選択ｆｌａｇ
        ' The ratio is read from the main form's text box, and a zero result is replaced by 1 so
        ' later scaling never multiplies by zero.
        zuk.sngValue9 = CSngSafty((frmMain.txtRatio.Text)) '縮小
        If zuk.sngValue9 = 0 Then zuk.sngValue9 = 1
        '機器選択の場合の処理
        If MintKikiSymbol = 1 Then
            zuk.lngKikiType = MintKikiType
            zuk.lngDsize = MintDsize
            zuk.strKigou = MstrKigou
            zuk.strHinban = MstrHinban
            zuk.lngRoomID = MintRoomID
            zuk.lngRoomIDSub = MintRoomIDSub

            ' Code 921 shares drawing type 5 with code 1. It differs only in the string, whose
            ' eleventh comma-separated field is set to 3.
            If intType = 921 Then
                zuk.strStrings = ",,,,,,,,,,3" '北側にする
            End If

            Dim strHinban_x As String = zuk.strHinban 'ダミ
            Dim strKigou_x As String = zuk.strKigou
            Dim strKiogou As String = ""
            Dim intLast As Short = 0
            intLast = 1
            If strHinban_x <> "" Then '品番があれば

                ' When a part number exists and getHoodKigou returns text, that text is appended
                ' with a hyphen. Example: symbol "A" and result "2" give "A-2".
                strKiogou = getHoodKigou(zuk, intLast, 0)
                If strKiogou <> "" Then
                    zuk.strKigou = strKigou_x & "-" & strKiogou
                End If
            End If
        End If

        ' Real-size scaling runs for equipment picked from the list and also for types 14–16 when
        ' no equipment is picked, since MstrHinban is passed in both cases.
        If MintKikiSymbol = 1 Or zuk.intType = 14 Or zuk.intType = 15 Or zuk.intType = 16 Then
            Dim intRet As Short
            Dim intSizeW As Integer
            Dim intSizeH As Integer
            Dim intBathSizeD As Integer, intBathSizeW As Integer
            ' GetRealSize receives the drawing type, not the caller's code, so the ranges in
            ' chkZumenArea_ON are keyed on drawing types.
            intRet = GetRealSize(MstrHinban, zuk.intType, intSizeW, intSizeH, intBathSizeD, intBathSizeW)
            ' If both sizes are zero the type has no real size, and the heights set above are
            ' kept.
            If intSizeW = 0 And intSizeH = 0 Then
            Else
                Dim intSizedW As Integer, intSizedH As Integer
                intSizedW = ZumenArea.NowSizeW
                intSizedH = ZumenArea.NowSizeH
                '-------  図をセットする //200207
                Dim FilePicPath As String = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & frmMain.flexZumen(1, intTabNo).Value
                Call frmMain.leadSub.Load(FilePicPath, 24, 1, 1)                              '文字データ図面読込み
                ZumenArea.BmpW = frmMain.leadSub.BitmapWidth
                ZumenArea.BmpH = frmMain.leadSub.BitmapHeight
                Call frmMain.leadSub.Size(m2tW(intSizedW), m2tH(intSizedH), 0)  '図面サイズ変更
                ZumenArea.BmpSizeW = frmMain.leadSub.BitmapWidth
                ZumenArea.BmpSizeH = frmMain.leadSub.BitmapHeight
                Call frmMain.leadSub.ReleaseBitmapDC()

                ' Converts the real width into drawing units by dividing by the zoom, multiplying
                ' by resized over original width, and dividing by L_W.Ratio. Example: width 400,
                ' zoom 2, bitmap ratio 0.5 and Ratio 1 give 100.
                zuk.lngValue5 = CDblSafty(intSizeW) / ZumenArea.Zoom * (ZumenArea.BmpSizeW / ZumenArea.BmpW) / L_W.Ratio
                ' A zero height leaves lngValue7 unchanged, which keeps the square size for types
                ' 19 and 20 and the vent code for types 14–16.
                If intSizeH = 0 Then
                Else
                    zuk.lngValue7 = CDblSafty(intSizeH) / ZumenArea.Zoom * (ZumenArea.BmpSizeH / ZumenArea.BmpH) / L_W.Ratio
                End If
                ' A bath width in the master row also sets lngValue3 and lngValue4 from the bath
                ' sizes. It forces rotation 180, overriding the rotation chosen earlier.
                If intBathSizeW > 0 Then
                    zuk.lngValue3 = CDblSafty(intBathSizeW) / ZumenArea.Zoom * (ZumenArea.BmpSizeW / ZumenArea.BmpW) / L_W.Ratio
                    zuk.lngValue4 = CDblSafty(intBathSizeD) / ZumenArea.Zoom * (ZumenArea.BmpSizeH / ZumenArea.BmpH) / L_W.Ratio
                    zuk.lngValue6 = 180
                End If
            End If
            ' The size now already includes the drawing scale, so the text-box ratio is reset to 1
            ' for every element passing through this branch.
            zuk.sngValue9 = 1
            '-------  
        Else
        End If

        Call mcolZukeis.Add(zuk) '図面要素のコレクションに追加
        ' The count is read once at the start, and each pass removes the first item, so the
        ' collection ends empty.
        For i = 1 To mcolSizeHandles.Count 'サイズハンドルのコレクションを削除
            Call mcolSizeHandles.Remove(1)
        Next i
        ' Handles are rebuilt only for the new element, matching its selected state.
        Call zuk.GetSizeHandles(mcolSizeHandles) '追加した図面要素のサイズハンドルを作成
        zuk = Nothing '図面要素オブジェクトを削除
        ' Mode 0 was set before the element was built; switching to mode 2 leaves the new symbol
        ' selected and ready to move.
        Call ChangeMode(2) '選択モードに切り替え
        pic.ForceRepaint() 'イメージの再表示
    End Sub
    '*******************************************************
    ' 機能：図を配置可能とするか？
    ' 引数：intType
    ' 戻値：0:なし,1:範囲内,2:範囲内と範囲ボーダー線,3:範囲内と範囲線
    '*******************************************************
    Public Function chkZumenArea_ON(ByRef intType As Integer) As Short
        Dim sOK As Short
        sOK = 0
        ' Groups drawing types by how their size is found: 1 uses fixed sizes plus a master-table
        ' lookup, 2 and 3 use fixed widths in GetRealSize, and 0 gives no size.
        Select Case intType
            Case 19, 20, 21, 22, 23, 47
                sOK = 1 'チェックなし
            Case 5, 6, 8, 9, 10, 11, 12, 13, 51
                sOK = 2 'チェックあり
            Case 36, 37, 38, 39, 40, 41
                sOK = 2 'チェックあり
            Case 14, 15, 16, 17, 24, 25, 26, 43, 46, 53
                sOK = 3 'チェックあり
            Case Else
                sOK = 0 '範囲指定不可
        End Select
        chkZumenArea_ON = sOK
    End Function

    '*******************************************************
    ' 機能：実寸法の取得
    ' 引数：品番, 機器type, 寸法w, 寸法h,バスd,バスw
    ' 戻値：0エラー 1:範囲内,2:範囲内と範囲ボーダー線,3:範囲内と範囲線
    '*******************************************************
    Public Function GetRealSize(ByVal strHinban As String, ByVal intType As Short, ByRef intSizeW As Integer, ByRef intSizeH As Integer, ByRef intBathSizeD As Integer, ByRef intBathSizeW As Integer) As Short
        Dim intRet As Short
        GetRealSize = 0

        Dim sTemp As Short = chkZumenArea_ON(intType)
        intRet = sTemp
        ' The return value is the range code from chkZumenArea_ON, so 0 means only that the type
        ' has no size rule. The bath sizes are zeroed first so callers never see values left from
        ' an earlier call.
        GetRealSize = intRet 'リターン値セット
        intBathSizeD = 0 : intBathSizeW = 0 '//210820
        '範囲タイプによって処理を分岐
        Select Case intRet
            Case 0
                intSizeW = 0 : intSizeH = 0
            Case 1 '箇所寸法の1000ｘ1000で決定
                ' Each type starts at 600 x 600 before its own case. Example: type 20 gives 900 x
                ' 900 and type 21 gives 1200 x 0; a master row can then override these values.
                intSizeW = 600 : intSizeH = 600 '初期値
                Select Case intType
                    Case 19
                        intSizeW = 300 : intSizeH = 300
                    Case 20
                        intSizeW = intSizeW * 1.5 : intSizeH = intSizeW
                    Case 21
                        intSizeW = intSizeW * 2 : intSizeH = 0
                    Case 22
                        intSizeW = 400 : intSizeH = 0
                    Case 23
                        intSizeW = intSizeW * 2 : intSizeH = 0
                End Select
                Dim strTemp As String = strHinban
                strTemp = GetMainPN(strHinban) '本体品番を取り出す
                ' The lookup uses the main part number from GetMainPN, with single quotes doubled
                ' for the SQL literal.
                gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strTemp, "'", "''") & "' Order by MainPN"
                gdbRDMst = gcmdMst.ExecuteReader
                ' Only the first matching row is read; null columns keep the defaults set above.
                Do While gdbRDMst.Read
                    ' The depth column SizeD fills the height output, and SizeW fills the width.
                    If Not IsDBNull(gdbRDMst.Item("SizeD")) Then intSizeH = gdbRDMst.Item("SizeD")
                    If Not IsDBNull(gdbRDMst.Item("SizeW")) Then intSizeW = gdbRDMst.Item("SizeW")
                    If Not IsDBNull(gdbRDMst.Item("Bath_SizeW")) Then intBathSizeW = gdbRDMst.Item("Bath_SizeW")
                    If Not IsDBNull(gdbRDMst.Item("Bath_SizeD")) Then intBathSizeD = gdbRDMst.Item("Bath_SizeD")
                    Exit Do
                Loop
                gdbRDMst.Close()
            Case 2 '箇所寸法の非寸法欄奥行き1800として計算
                ' Range code 2 gives a fixed width of 400 and no height for every listed type.
                ' Types 14–16 under code 3 get a width of 350.
                Select Case intType
                    Case 5, 6, 8, 9, 10, 11, 12, 13, 51
                        intSizeW = 400 : intSizeH = 0
                    Case 36, 37, 38, 39, 40, 41
                        intSizeW = 400 : intSizeH = 0
                    Case Else
                        intSizeW = 0 : intSizeH = 0
                End Select
            Case 3
                Select Case intType
                    Case 14, 15, 16
                        intSizeW = 350 : intSizeH = 0
                    Case Else
                        intSizeW = 0 : intSizeH = 0
                End Select
            Case Else
                intSizeW = 0 : intSizeH = 0
        End Select

    End Function

    ' *******************************************************
    ' 機能：図面上から選択された機器の機器寸法を検索する
    '        引    数：strHinban 品番   機器寸法の位置
    '        戻 り 値：0 or 値
    '        備    考：
    '*******************************************************
    Public Function GetChamberSize2(ByVal strHinban As String, ByVal intPos As Short) As Single
        ' Returns 0 when no tbl_Dev row matches the part number.
        GetChamberSize2 = 0
        Dim strColumn As String = ""
        Dim cmdMst As OleDb.OleDbCommand
        Dim odr As OleDb.OleDbDataReader

        cmdMst = New OleDb.OleDbCommand
        cmdMst.Connection = gcnMstDatabase

        cmdMst.CommandText = "select * from tbl_Dev WHERE Hinban=? Order by Hinban"
        ' The OleDb query uses a positional "?" placeholder, so the parameter's position binds it,
        ' and a null part number is sent as an empty string.
        cmdMst.Parameters.AddWithValue("@Hinban", If(strHinban, ""))

        odr = cmdMst.ExecuteReader
        Do While odr.Read
            ' Here + binds tighter than &, so intPos 0 reads column "Duct1" and intPos 2 reads
            ' "Duct3". Only the first matching row is used.
            strColumn = "Duct" & intPos + 1
            GetChamberSize2 = CSngSafty(odr.Item(strColumn).ToString) 'Ｄ寸法を取得
            Exit Do
        Loop
        odr.Close()
    End Function


    '*******************************************************
    ' 機能：文字列を貼り付ける
    '        引    数：
    '        戻 り 値：
    '        備    考：
    '*******************************************************
    Public Sub PasteText()

        Dim strColor As String
        Dim intStyle As Integer
        Dim strString As String
        Dim lngFontHeight As Integer
        Dim pic As AxTalsaZa.AxLEAD
        Dim intTabNo As Short
        intTabNo = frmMain.TabControl.SelectedIndex
        pic = frmMain.leadMain(intTabNo)

        Dim zuk As Zukei

        '範囲モードならば終了
        If mcintRangeMode = 1 Then
            Exit Sub
        End If

        Dim ftype As Single
        ' Layout values 3–6 select the matching preset font. Any other value selects 9 and passes
        ' the value itself as the font height.
        ftype = LayIni.Moji0
        Select Case ftype
            Case 3
                frmTextPaste.SelectFont = 3
            Case 4
                frmTextPaste.SelectFont = 4
            Case 5
                frmTextPaste.SelectFont = 5
            Case 6
                frmTextPaste.SelectFont = 6
            Case Else
                frmTextPaste.SelectFont = 9
                frmTextPaste.FontHeight_Set = ftype
        End Select

        ' The dialog's values are read before Dispose is called. Cancel disposes it without
        ' touching the drawing or the undo snapshot.
        If frmTextPaste.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            Call frmTextPaste.Dispose()
        Else
            strString = frmTextPaste.strStrings
            lngFontHeight = frmTextPaste.lngFontHeight
            strColor = frmTextPaste.strFontColorName
            intStyle = frmTextPaste.intFontStyle

            Call frmTextPaste.Dispose()

            Call UndoFileSet() 'ファイルコピー

            zuk = New Zukei 'メモリ確保
            zuk.intType = 26
            ' Text uses the same start point as symbols, and its width and height come from
            ' measuring the string at the chosen font height.
            zuk.lngValue1 = c2bX(pic.Width / 6 * 5) '図面中央に配置
            zuk.lngValue2 = c2bY(pic.Height / 4) '図面中央に配置
            zuk.lngValue5 = GetTextWidth(strString, lngFontHeight) '文字列の幅を取得
            zuk.lngValue6 = GetTextHeight(strString, lngFontHeight) '文字列の高さを取得
            zuk.lngValue7 = lngFontHeight '文字の大きさ
            zuk.strColorCodeName = strColor '色情報
            zuk.lngValue8 = intStyle '太字
            ' A zero scale is replaced by 1, as for symbols.
            If zuk.sngValue9 = 0 Then zuk.sngValue9 = 1
            zuk.strStrings = strString '文字列
            zuk.blnSelect = True '選択ｆｌａｇ

            Call mcolZukeis.Add(zuk) '図面要素のコレクションに追加
            zuk = Nothing

            Call ChangeMode(2) '選択モードに切り替え
            pic.ForceRepaint() 'イメージの再表示
        End If

    End Sub

    '*******************************************************
    ' 機能：コピー
    '        引    数：
    '        戻 り 値：
    '        備    考：
    '*******************************************************
    Public Sub CopyClipboard()
        '選択されている物を探す
        Dim zuk As Zukei = Nothing
        Dim frmMo As Form
        frmMo = frmMain

        ' If nothing is selected the loop ends with zuk set to the last element, which is why the
        ' check below also tests blnSelect. An empty collection leaves zuk as Nothing.
        For Each zuk In mcolZukeis
            If zuk.blnSelect Then Exit For
        Next zuk

        If zuk Is Nothing OrElse Not zuk.blnSelect Then Exit Sub '図面要素がなければ終了

        'コピー
        mzukeiClipboard = New Zukei
        ' Only the first selected element is copied, into a new object, so later edits to the
        ' original do not change the clipboard.
        With mzukeiClipboard
            .blnSelect = False
            .intType = zuk.intType '種類
            ' A failure while copying leadLoad is ignored, and the rest of the fields are still
            ' copied.
            On Error Resume Next
            .leadLoad = zuk.leadLoad
            On Error GoTo 0
            .lngValue1 = zuk.lngValue1 '座標
            .lngValue2 = zuk.lngValue2 '座標
            .lngValue3 = zuk.lngValue3 '座標
            .lngValue4 = zuk.lngValue4 '座標
            .lngValue5 = zuk.lngValue5
            .lngValue6 = zuk.lngValue6
            .lngValue7 = zuk.lngValue7
            .lngValue8 = zuk.lngValue8
            .strStrings = zuk.strStrings
            .lngGroopNo = zuk.lngGroopNo 'グループNo設定

            .lngKikiType = zuk.lngKikiType '機種                
            .lngDsize = zuk.lngDsize 'Ｄサイズ             
            .lngDsizePos = zuk.lngDsizePos 'Ｄサイズを検索する位置（説明用）
            .strKigou = zuk.strKigou '機器記号
            .lngKigouPos = zuk.lngKigouPos '機器記号位置       
            .strHinban = zuk.strHinban '機器品番
            .lngRoomID = zuk.lngRoomID 'ID
            .lngRoomIDSub = zuk.lngRoomIDSub '補助ID
        End With

        ' Paste is enabled only after a copy, so PasteClipboard is reached once mzukeiClipboard
        ' holds an element.
        frmMain.tlbMain.Items("Paste").Enabled = True
    End Sub

    '*******************************************************
    ' 機能：貼り付け
    '        引    数：
    '        戻 り 値：
    '        備    考：
    '*******************************************************
    Public Sub PasteClipboard()
        Dim zuk As Zukei
        Dim intTabNo As Short
        intTabNo = frmMain.TabControl.SelectedIndex
        Dim pic As AxTalsaZa.AxLEAD
        pic = frmMain.leadMain(intTabNo)


        '範囲モードならば終了
        If mcintRangeMode = 1 Then
            Exit Sub
        End If

        ' As in the other paste routines, the undo snapshot comes before the new element is added.
        Call UndoFileSet() 'ファイルコピー

        zuk = New Zukei

        With zuk
            .blnSelect = False
            .intType = mzukeiClipboard.intType '種類
            On Error Resume Next
            .leadLoad = mzukeiClipboard.leadLoad
            On Error GoTo 0
            .lngValue1 = mzukeiClipboard.lngValue1 '座標
            .lngValue2 = mzukeiClipboard.lngValue2 '座標
            .lngValue3 = mzukeiClipboard.lngValue3 '座標
            .lngValue4 = mzukeiClipboard.lngValue4 '座標
            .lngValue5 = mzukeiClipboard.lngValue5
            .lngValue6 = mzukeiClipboard.lngValue6
            .lngValue7 = mzukeiClipboard.lngValue7
            .lngValue8 = mzukeiClipboard.lngValue8
            .strStrings = mzukeiClipboard.strStrings

            .lngGroopNo = mzukeiClipboard.lngGroopNo 'グループNo設定

            .lngKikiType = mzukeiClipboard.lngKikiType '機種                
            .lngDsize = mzukeiClipboard.lngDsize 'Ｄサイズ             
            .lngDsizePos = mzukeiClipboard.lngDsizePos 'Ｄサイズを検索する位置（説明用）
            .strKigou = mzukeiClipboard.strKigou '機器記号
            .lngKigouPos = mzukeiClipboard.lngKigouPos '機器記号位置       
            .strHinban = mzukeiClipboard.strHinban '機器品番
            .lngRoomID = mzukeiClipboard.lngRoomID 'ID
            .lngRoomIDSub = mzukeiClipboard.lngRoomIDSub '補助ID
        End With
        ' The paste is shifted by 30 drawing units. Types 17 and 25 shift both stored points, and
        ' type 43 also shifts lngValue5 and lngValue6. The clipboard itself is not moved, so every
        ' paste of one copy lands at the same offset.
        Select Case mzukeiClipboard.intType
            Case 0, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 18, 19, 20, 26, 47
                zuk.lngValue1 = zuk.lngValue1 + 30 'Ｘ座標位置ずらす
                zuk.lngValue2 = zuk.lngValue2 + 30 'Ｙ座標位置ずらす
            Case 17, 25
                zuk.lngValue1 = zuk.lngValue1 + 30 'Ｘ座標位置ずらす
                zuk.lngValue2 = zuk.lngValue2 + 30 'Ｙ座標位置ずらす
                zuk.lngValue3 = zuk.lngValue3 + 30 'Ｘ座標位置ずらす
                zuk.lngValue4 = zuk.lngValue4 + 30 'Ｙ座標位置ずらす
            Case 43
                zuk.lngValue1 = zuk.lngValue1 + 30 'Ｘ座標位置ずらす
                zuk.lngValue2 = zuk.lngValue2 + 30 'Ｙ座標位置ずらす
                zuk.lngValue3 = zuk.lngValue3 + 30 'Ｘ座標位置ずらす
                zuk.lngValue4 = zuk.lngValue4 + 30 'Ｙ座標位置ずらす
                zuk.lngValue5 = zuk.lngValue5 + 30
                zuk.lngValue6 = zuk.lngValue6 + 30
            ' These types, and any type not listed, are pasted at the copied position without an
            ' offset.
            Case 1
            Case 2
            Case 3
            Case 4
            Case 21
            Case 22
            Case 23
            Case 24
        End Select
        ' The element is added as selected between mode 0 and mode 2, the same sequence
        ' PasteSymbol uses.
        Call ChangeMode(0) '基本モードに切り替え
        zuk.blnSelect = True '選択ｆｌａｇ
        Call mcolZukeis.Add(zuk) '図面要素のコレクションに追加
        Call ChangeMode(2) '選択モードに切り替え
        pic.ForceRepaint() 'イメージの再表示
    End Sub

End Module
