' Rebuilds the composition rows of one PAC body and, for each indoor or outdoor unit row in the
' target grid, creates a duct symbol, draws it on the active page's viewer and records it in the
' composition, connection-point and component grids. Each new symbol is placed relative to the one
' created before it, starting from the template symbol passed in, so the units form a chain
' clipped to the bitmap. Component IDs come from the shared counter mintBuzaiID, which advances
' once per unit. After the loop the symbol carrying the current mintBuzaiID is reselected, and the
' method switches to mode 2 and repaints. GetChamberSize2 separately reads a per-position duct
' size for a part number from the master database.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Module basZumen
	'2D2P EPS版で追加

    Public Sub PasteSymbolDuct_PAC_Set(ByVal strPAHinban As String, ByVal mintHontaiID As Short, ByVal intBuzaiIDPAC As Short, ByVal zukeiWorkPA As Zukei, ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid, ByRef intMultiX() As Short, ByRef intMultiY() As Short)
        Dim i As Short
        Dim j As Short
        Dim buf As Short
        '2D2Pで追加
        Dim PageIndex As Short

        Dim strTaizenHinNo As String
        Dim strTaizenBuzaiKi As String
        Dim strZukei() As String
        Dim lngRowCount As Short
        Dim lngFRowCount As Short
        Dim lngBuzaiID As Short
        Dim lngBuzaiSyubetu As Short
        Dim lngBuzaiKanriID As Short
        Dim iPaBuzaiID As Short
        Dim zukeiWork As Zukei
        Dim CKpoint As Short
        Dim Ckikidnext As Short
        Dim SKpoint As Short
        Dim NewKzkdno As Short
        Dim ConSyuOut As Short
        Dim ConDsize As Short
        Dim ConEndeff As Short
        Dim lngPosX As Short
        Dim lngPosY As Short

        ''2D2Pのために追加(Start)+++++++++++++++++++++++++++++++++++++++

        PageIndex = CShort(frmMain.TabControl.SelectedIndex)
        With frmMain.leadMain(PageIndex)

            'レコード初期化
            i = 0
            strTaizenHinNo = ""
            strTaizenBuzaiKi = ""
            lngRowCount = 0             '新しい器材を追加する前の行数
            lngFRowCount = 0            '新しい器材を追加するレコード位置
            lngBuzaiID = 0
            lngBuzaiSyubetu = 0
            lngBuzaiKanriID = 0
            iPaBuzaiID = 0

            ' A target grid holding only its fixed header row has no units, so the method returns
            ' before the composition grid is touched.
            If objTarget.Rows.Count = 1 Then Exit Sub

            buf = 0
            ReDim strZukei(-1)
            ' The template's comma-separated fields are padded so the writes to indexes up to 12
            ' below fall inside the array: 11 fields become 13 by appending ",0,0", and 13 become
            ' 14 by appending ",0000". Because the checks run in order, an 11-field string ends
            ' with 14 fields, and buf keeps that final count for the rejoin.
            buf = SplitStringByDelimiter(zukeiWorkPA.strStrings, strZukei, ",")

            If buf = 11 Then
                zukeiWorkPA.strStrings = zukeiWorkPA.strStrings & ",0,0"
                buf = SplitStringByDelimiter(zukeiWorkPA.strStrings, strZukei, ",")
            End If
            If buf = 13 Then
                zukeiWorkPA.strStrings = zukeiWorkPA.strStrings & ",0000"
                buf = SplitStringByDelimiter(zukeiWorkPA.strStrings, strZukei, ",")
            End If

            ' zukeiWork is the placement anchor; it starts as the template and is replaced by each
            ' new symbol.
            zukeiWork = zukeiWorkPA

            'フレックスのレコードを一旦削除
            lngRowCount = CShort(frmMain.flexKouseiPAC.Rows.Count - 1)
            Do Until lngRowCount < 1
                If CIntSafty(frmMain.flexKouseiPAC.Item(lngRowCount, basSetDuctA.KouseiPACIndex.HontID)) = mintHontaiID Then
                    Debug.Print(CStr(frmMain.flexKouseiPAC.Item(lngRowCount, 1)))
                    frmMain.flexKouseiPAC.RemoveItem(lngRowCount)
                End If
                lngRowCount = lngRowCount - 1
            Loop
            'フレックスのレコードを追加
            frmMain.flexKouseiPAC.Rows.Count = frmMain.flexKouseiPAC.Rows.Count + 1
            lngRowCount = CShort(frmMain.flexKouseiPAC.Rows.Count - 1)
            frmMain.flexKouseiPAC.Item(lngRowCount, 0) = mintHontaiID
            frmMain.flexKouseiPAC.Item(lngRowCount, 1) = intBuzaiIDPAC
            frmMain.flexKouseiPAC.Item(lngRowCount, 2) = 0
            frmMain.flexKouseiPAC.Item(lngRowCount, 3) = strPAHinban
            frmMain.flexKouseiPAC.Item(lngRowCount, 4) = 0

            ' FindRow searches column 2 from row 1 for the PAC component ID and gives -1 when no
            ' row matches, which later selects the default attribute values.
            lngBuzaiKanriID = CShort(frmMain.flexBuzai.FindRow(CStr(intBuzaiIDPAC), 1, 2, False, True, False))

            '各レコードをチェックする
            For i = 1 To CShort(objTarget.Rows.Count - 1)
                '各レコードが取得して、
                strTaizenBuzaiKi = CStr(objTarget.Item(i, 0))
                strTaizenHinNo = CStr(objTarget.Item(i, 1))
                ' Only rows labelled 室内機 or 室外機 produce a symbol; any other row jumps to Exit4
                ' before any counter or grid changes.
                Select Case strTaizenBuzaiKi
                    Case "室内機", "室外機"
                    Case Else
                        GoTo Exit4
                End Select
                ' mintBuzaiID is module-level and keeps rising across calls, giving each component
                ' a distinct ID, while lngBuzaiID numbers the units within this body only.
                mintBuzaiID = mintBuzaiID + 1
                frmMain.flexKouseiPAC.Rows.Count = frmMain.flexKouseiPAC.Rows.Count + 1
                lngRowCount = CShort(frmMain.flexKouseiPAC.Rows.Count - 1)
                frmMain.flexKouseiPAC.Item(lngRowCount, 0) = mintHontaiID
                frmMain.flexKouseiPAC.Item(lngRowCount, 1) = mintBuzaiID
                lngBuzaiID = lngBuzaiID + 1
                If lngBuzaiID = 1 Then
                    iPaBuzaiID = mintBuzaiID
                End If
                frmMain.flexKouseiPAC.Item(lngRowCount, 2) = lngBuzaiID
                frmMain.flexKouseiPAC.Item(lngRowCount, 3) = strTaizenHinNo

                Select Case strTaizenBuzaiKi
                    Case "室内機"
                        lngBuzaiSyubetu = 1
                    Case "室外機"
                        lngBuzaiSyubetu = 2
                    Case Else
                        lngBuzaiSyubetu = 3

                End Select

                frmMain.flexKouseiPAC.Item(lngRowCount, 4) = lngBuzaiSyubetu

                'ここで図形作成
                'ダクト暫定対応
                Dim NewZukei1 As Zukei = Nothing
                NewZukei1 = New Zukei
                '新規図形の構造体　追加
                NewZukei1.intZumenID = L_W.ZumenID

                '図形の座標を設定
                NewZukei1.intType = zukeiWork.intType
                NewZukei1.strKigou = zukeiWork.strKigou
                NewZukei1.lngKikiType = zukeiWork.lngKikiType
                NewZukei1.lngDsize = zukeiWork.lngDsize
                NewZukei1.Scale_S = zukeiWork.Scale_S
                NewZukei1.strColorCodeName = zukeiWork.strColorCodeName
                NewZukei1.lngValue6 = zukeiWork.lngValue6

                '型番の設定
                NewZukei1.strHinban = strTaizenHinNo

                Ckikidnext = 0
                CKpoint = 0

                NewKzkdno = 0
                SKpoint = 0

                ConSyuOut = 0
                ConDsize = 0
                ConEndeff = 0

                '器材の配管リスト用IDの設定
                ConPointSet(0, NewZukei1.strHinban, CKpoint, Ckikidnext, SKpoint, NewKzkdno, ConSyuOut, ConDsize, ConEndeff, NewZukei1.intFaceCnt_R, NewZukei1.intFaceCnt_L, NewZukei1.intFaceCnt_D, NewZukei1.intFaceCnt_U, NewZukei1.intFaceCnt_C, NewZukei1.ConPointWork, NewZukei1)
                '器材の座標を設定
                NewZukei1.lngValue1 = CInt(zukeiWork.lngValue1 + NewZukei1.lngValue5 / 2)
                NewZukei1.lngValue2 = CInt(zukeiWork.lngValue2 + NewZukei1.lngValue7 / 2)
                lngPosX = NewZukei1.lngValue1 + NewZukei1.lngValue5
                lngPosY = NewZukei1.lngValue2 + NewZukei1.lngValue7
                'リーダー範囲外かどうか
                If lngPosX > .BitmapWidth Then
                    NewZukei1.lngValue1 = CInt(.BitmapWidth - NewZukei1.lngValue5)
                End If
                If lngPosY > .BitmapHeight Then
                    NewZukei1.lngValue2 = CInt(.BitmapHeight - NewZukei1.lngValue7)
                End If

                ' Per-unit fields: 6 is the component ID that the reselect loop matches on, 7 is
                ' the trimmed part number, 10 is ConSyuOut, 11 copies field 2 and 12 is the
                ' GetKikiFlg_N flag.
                strZukei(6) = CStr(mintBuzaiID)       '2D2Pで追加
                strZukei(7) = Trim(NewZukei1.strHinban)
                strZukei(10) = CStr(ConSyuOut)
                strZukei(11) = strZukei(2)
                strZukei(12) = CStr(GetKikiFlg_N(NewZukei1.strHinban))

                '良く考えると汚いコードだなあ
                NewZukei1.strStrings = ""
                ' Exactly buf fields are rejoined, with a comma between fields and none after the
                ' last.
                For j = 0 To CShort(buf - 1)
                    NewZukei1.strStrings = NewZukei1.strStrings & strZukei(j)
                    If j = buf - 1 Then
                    Else
                        NewZukei1.strStrings = NewZukei1.strStrings & ","
                    End If
                Next

                mcolZukeis.Add(NewZukei1)
                ' The next unit is offset from this symbol's position after clamping.
                zukeiWork = NewZukei1

                'DCを取得
                Dim drawHDC As Integer
                ' The viewer's device context is taken only for this draw and released right after
                ' it; blnSelect is True during the draw.
                drawHDC = frmMain.leadMain(frmMain.TabControl.SelectedIndex).GetClientDC()

                ' 複数のレコードをFalse⇒Trueに
                NewZukei1.blnSelect = True

                Call NewZukei1.Draw(drawHDC)

                frmMain.leadMain(frmMain.TabControl.SelectedIndex).ReleaseClientDC()

                '座標フレックスの追加
                'ここすでにLayer座標計算済み
                For j = 0 To 20
                    If NewZukei1.RAPointWork(j).X <> 0 Then
                        '座標フレックスの追加
                        frmMain.flexPoint.Rows.Count = frmMain.flexPoint.Rows.Count + 1
                        lngFRowCount = CShort(frmMain.flexPoint.Rows.Count - 1)
                        '器材ID
                        frmMain.flexPoint.Item(lngFRowCount, 0) = mintBuzaiID
                        '連番
                        frmMain.flexPoint.Item(lngFRowCount, 1) = j + 1
                        '記号
                        frmMain.flexPoint.Item(lngFRowCount, 2) = NewZukei1.strKigou
                        'X座標
                        frmMain.flexPoint.Item(lngFRowCount, 3) = NewZukei1.RAPointWork(j).X
                        'Y座標
                        frmMain.flexPoint.Item(lngFRowCount, 4) = NewZukei1.RAPointWork(j).Y
                        '配管種別
                        frmMain.flexPoint.Item(lngFRowCount, 5) = NewZukei1.ConPointWork(j).Syu
                        'Dサイズ
                        frmMain.flexPoint.Item(lngFRowCount, 6) = NewZukei1.ConPointWork(j).Dsize
                        'W幅
                        frmMain.flexPoint.Item(lngFRowCount, 11) = CLngSafty(NewZukei1.ConPointWork(j).DsizeW)
                        'H幅
                        frmMain.flexPoint.Item(lngFRowCount, 12) = CLngSafty(NewZukei1.ConPointWork(j).DsizeH)

                        ' Slots flagged 1 in gintCon_OnOff get 9999, 0 and "Z" in columns 7 to 9;
                        ' other slots leave these columns empty.
                        If gintCon_OnOff(j) = 1 Then
                            frmMain.flexPoint.Item(lngFRowCount, 7) = 9999
                            frmMain.flexPoint.Item(lngFRowCount, 8) = 0
                            frmMain.flexPoint.Item(lngFRowCount, 9) = "Z"
                        End If

                    End If
                Next j

                ' Selection is cleared once the points are recorded; a single symbol is reselected
                ' after the loop.
                NewZukei1.blnSelect = False

                '器材のIDをフレックスへ登録する
                frmMain.flexBuzai.Rows.Count = frmMain.flexBuzai.Rows.Count + 1
                lngFRowCount = CShort(frmMain.flexBuzai.Rows.Count - 1)
                'フレックスに図面IDをFIX
                frmMain.flexBuzai.Item(lngFRowCount, 0) = L_W.ZumenID
                frmMain.flexBuzai.Item(lngFRowCount, 1) = mintHontaiID
                frmMain.flexBuzai.Item(lngFRowCount, 2) = mintBuzaiID
                frmMain.flexBuzai.Item(lngFRowCount, 3) = NewZukei1.strHinban
                frmMain.flexBuzai.Item(lngFRowCount, 4) = NewZukei1.strKigou
                frmMain.flexBuzai.Item(lngFRowCount, 8) = NewZukei1.lngDsize

                ' When the PAC component row was found, columns 12, 20, 24 and 25 are copied from
                ' it; otherwise they get "", 1, 1 and 51.
                If lngBuzaiKanriID <> -1 Then
                    frmMain.flexBuzai.Item(lngFRowCount, 12) = frmMain.flexBuzai.Item(lngBuzaiKanriID, 12)
                    frmMain.flexBuzai.Item(lngFRowCount, 20) = frmMain.flexBuzai.Item(lngBuzaiKanriID, 20)
                    frmMain.flexBuzai.Item(lngFRowCount, 24) = frmMain.flexBuzai.Item(lngBuzaiKanriID, 24)
                    frmMain.flexBuzai.Item(lngFRowCount, 25) = frmMain.flexBuzai.Item(lngBuzaiKanriID, 25)
                Else
                    frmMain.flexBuzai.Item(lngFRowCount, 12) = ""
                    frmMain.flexBuzai.Item(lngFRowCount, 20) = 1
                    frmMain.flexBuzai.Item(lngFRowCount, 24) = 1
                    frmMain.flexBuzai.Item(lngFRowCount, 25) = 51
                End If

Exit4:
            Next i

            ' The collection is scanned from index 1, and the first symbol whose field 6 equals
            ' the current mintBuzaiID is marked selected. That is the last unit created in this
            ' call when at least one unit was added.
            For i = 1 To CShort(mcolZukeis.Count)
                zukeiWorkPA = mcolZukeis.Item(i)
                buf = SplitStringByDelimiter(zukeiWorkPA.strStrings, strZukei, ",")
                If CIntSafty(strZukei(6)) = mintBuzaiID Then
                    zukeiWorkPA.blnSelect = True
                    Exit For
                End If
            Next i

            Dim ModeID As Short
            ' シンボル配置モード終了
            ModeID = 2
            ' ChangeMode(2) ends symbol placement mode, and ForceRepaint redraws the viewer so the
            ' new symbols appear.
            Call ChangeMode(ModeID)
            .ForceRepaint()

        End With
        ''2D2Pのために追加(End)+++++++++++++++++++++++++++++


        Exit Sub
    End Sub


    ''=================================================================================================
    '' サイズ取得2( ＤＢ型番検索後使用 )   Function
    ''  機能   :  フレックス内の型番を検索後、実行し、サイズを取得する
    ''  返り値 :  チャンバーサイズ
    ''   引数    strHinban(I)          : フレックス内の型番
    ''           intPos(I)           : フレックス行位置
    ''=================================================================================================
    Public Function GetChamberSize2(ByVal strHinban As String, ByVal intPos As Short) As Single

        Dim objCommand As OleDbCommand
        Dim objDR As OleDbDataReader
        Dim strDuct As String = ""

        ' The function returns 0 when no row matches the part number.
        GetChamberSize2 = 0


        objCommand = New OleDbCommand()
        objCommand.Connection = gcnMstDatabase
        ' 寸法を検索
        objCommand.CommandText = "select * from tbl_Dev" & _
                    " WHERE Hinban=? Order by Hinban"
        ' OleDb binds ? placeholders by position, so the parameter name plays no part in matching;
        ' a Nothing part number is sent as an empty string.
        objCommand.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
        objDR = objCommand.ExecuteReader

        Do Until objDR.Read = False
            ' The column name comes from the position: intPos 0 reads Duct1 and intPos 2 reads
            ' Duct3. Only the first matching row is read before Exit Do.
            strDuct = "Duct" & (intPos + 1)

            GetChamberSize2 = CSngSafty(objDR(strDuct).ToString)

            Exit Do
        Loop
        ' The reader is closed here; the shared gcnMstDatabase connection must already be open for
        ' ExecuteReader to succeed.
        objDR.Close()

    End Function

End Module
