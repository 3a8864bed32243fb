' Handles the symbol-paste button on the main form in two modes. While a range selection is
' active, a click cancels that selection. Otherwise it places equipment symbols on the drawing for
' the room row selected in flexRoomEdit1. The paste path looks up a shape code for the row's
' equipment, maps it to a symbol type and calls PasteSymbol once per unit, then may add numeric
' circuit marks and grille or supply-outlet symbols. Each later stage saves the shared fields
' MintKikiType, MstrKigou and MstrHinban, sets them for its lookup, pastes, and restores them;
' database reads reuse the shared commands and readers in basFanPlanning, and each reader is
' closed before the next query.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "イベント"
    ''' <summary>
    ''' Branches on mcintRangeMode: 1 means a range selection is in progress and the click only
    ''' cancels it, while any other value pastes symbols for the selected grid row.
    ''' </summary>
    Private Sub cmdSymbolPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSymbolPaste.Click
        '記号貼り付け処理
        '機器記号を図面上に貼り付け
        Dim i As Short

        Dim intZumenID As Short
        Dim strRireki_No As String
        Dim strSetMenu As String

        Dim intDaisu As Integer

        Dim intKairoMark As Short
        Dim intMaxSu As Short
        Dim intMaxSuHinban As Short

        '１個の機器用の変数
        Dim objZukei As Zukei

        Dim strMstrKigou As String
        Dim intMintKikiType As Short
        Dim strMstrHinban As String

        Dim intKikiFlg_N As Integer
        Dim strKikiHinban As String

        Dim intKikiSymbolTypeFirst As Short
        Dim strGHinban As String
        Dim strKG1 As String
        Dim strKG2 As String
        Dim strGHinban_INI As String
        Dim strZukei_Symbol_FirstFView As String

        Dim intKD As Short


        ' leadMain is indexed by L_W.ZumenID minus one, e.g. ZumenID 2 repaints leadMain(1); the
        ' tblZukeiKigou queries further down use ZumenID unchanged.
        intZumenID = basFanPlanning.L_W.ZumenID - 1
        'ステータス
        If mcintRangeMode = 1 Then
            '範囲選択をキャンセル（ズーム解除）
            mcintRangeMode = 0

            ' Walks the 1-based shape collection from the last item down so that removing item i
            ' does not shift the indices of items still to be visited.
            For i = mcolZukeis.Count To 1 Step -1
                objZukei = mcolZukeis.Item(i)
                ' Shapes of type 44 are removed outright before the redraw; every other shape only
                ' loses its selection flag.
                If objZukei.intType <> 44 Then
                    If objZukei.blnSelect Then
                        objZukei.blnSelect = False
                    End If
                Else
                    '再表示前に線分を削除する。
                    mcolZukeis.Remove(i)
                    objZukei = Nothing
                End If
                objZukei = Nothing
            Next i

            mcintRangeMode = 0

            ' Restores the grey background on the move buttons, from index 0 up to one below the
            ' array's upper bound.
            For i = 0 To cmdMoveZukeiAll.GetUpperBound(0) - 1
                'ボタンの背景色をもとに戻す
                cmdMoveZukeiAll(i).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
            Next i

            'ステータス
            Call ChangeMode(0)
            '表示する
            leadMain(intZumenID).ForceRepaint()

        Else
            '機器記号を貼り付け
            '機器記号
            If flexRoomEdit1.Rows.Count = 1 Then
                '追加行のみはダメ
                Exit Sub
            End If
            strRireki_No = ""
            strSetMenu = ""

            '変数初期化
            intKikiFlg_N = 0
            ' strKikiHinban starts empty, so when column 29 (the history number) is blank it stays
            ' empty, intKikiFlg_N stays 0, and the tblKikiFlg lookup runs with KikiFlg_N=0.
            strKikiHinban = strRireki_No
            strRireki_No = Trim(flexRoomEdit1.Item(flexRoomEdit1.Row, 29))
            If strRireki_No <> "" Then
                strKikiHinban = GetMainPN(strRireki_No)
                intKikiFlg_N = GetKikiFlg_N(strKikiHinban)
            End If
            'tblKikiFlgから記号機器を割り出す
            strZukei_Symbol_FirstFView = ""
            ' Only the first matching row's ShapeNo is read; with no row the shape code stays
            ' empty, which falls to Case Else below and leaves symbol type 0 unless IsHeyaKan
            ' overrides it.
            basFanPlanning.gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & intKikiFlg_N & " order by KikiFlg_N"

            basFanPlanning.gdbRDMst = basFanPlanning.gcmdMst.ExecuteReader
            If basFanPlanning.gdbRDMst.HasRows = False Then
                strZukei_Symbol_FirstFView = ""
            Else
                basFanPlanning.gdbRDMst.Read()
                strZukei_Symbol_FirstFView = basFanPlanning.gdbRDMst("ShapeNo").ToString
            End If
            basFanPlanning.gdbRDMst.Close()

            ' Maps the shape code to the symbol type passed to PasteSymbol, e.g. T6 gives 91 and
            ' Q2 gives 4; an unlisted code leaves 0.
            intKikiSymbolTypeFirst = 0
            '記号にシンボル
            Select Case strZukei_Symbol_FirstFView
                '■換気扇
                Case "T1", "T2", "T21", "T22", "T23", "T3", "T32", "T33", "T4", "T5"
                    intKikiSymbolTypeFirst = 99 '換気扇
                Case "T6"
                    intKikiSymbolTypeFirst = 91 '天井扇
                    '■給気
                Case "K1", "K2", "K3", "K4"
                    intKikiSymbolTypeFirst = 2 '口
                    '■排気
                Case "Q1"
                    intKikiSymbolTypeFirst = 5 '四角
                Case "Q2"
                    intKikiSymbolTypeFirst = 4  '丸
                Case "Q3"
                    intKikiSymbolTypeFirst = 96 '+
                Case "S1", "S3"
                    intKikiSymbolTypeFirst = 1 '矢印
                Case "S2"
                    intKikiSymbolTypeFirst = 921 '矢印右上
                Case "N1"
                    intKikiSymbolTypeFirst = 912 '給気横四角
                Case Else
            End Select
            '記号にシンボル 解析終了-----------------

            If IsHeyaKan(intKikiFlg_N) = 1 Then '部屋換気扇
                ' When IsHeyaKan returns 1 for the flag, symbol type 91 is used whatever the shape
                ' code mapped to.
                intKikiSymbolTypeFirst = 91 '記号
            End If


            ' Symbol type 0 means no known symbol for this equipment, so nothing is pasted and the
            ' legend is not refreshed.
            If intKikiSymbolTypeFirst = 0 Then
                'なにもしない
                Exit Sub
            End If
            '機器種類指定
            MintKikiSymbol = 1
            ' MintKikiSymbolCnt, MintKikiSymbolHonCnt and MintKikiSymbolHonMax are form-level
            ' counters that start at zero here and are cleared again after the equipment and
            ' circuit-mark loops.
            MintKikiSymbolCnt = 0 '、図面スペーシングから表示状況により数を数える
            MintKikiSymbolHonCnt = 0
            MintKikiSymbolHonMax = 0
            '本数
            MintKikiTypeHon = intKikiSymbolTypeFirst '換気扇
            '図面データより記号DBより検索
            intMaxSu = 1 '本数
            intMaxSuHinban = 0
            intDaisu = 0
            intKD = 0
            ' Column 11 chooses which rows apply: True selects KikiType 1, anything else KikiType
            ' 0, and the same value is reused in the tblBuzai query.
            If flexRoomEdit1.Item(flexRoomEdit1.Row, 11) = True Then
                intMaxSuHinban = 1 '計器表からの品番が必要なとき
            Else
                intMaxSuHinban = 0 '納入仕様書からの品番が必要なとき
            End If
            ' Room and sub-room IDs come from columns 22 and 23. Every matching row is read and
            ' each overwrites the previous one, so the last row's daisu, DuctSw2 and KikiFlg win;
            ' with no rows intMaxSu stays 1 and intDaisu stays 0.
            gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & CLngSafty(flexRoomEdit1.Item(flexRoomEdit1.Row, 22)) & " AND RoomIDSub=" & CIntSafty(flexRoomEdit1.Item(flexRoomEdit1.Row, 23)) & " AND KikiType=" & CInt(intMaxSuHinban) & " order by RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read = True
                intMaxSu = gdbRD.Item("daisu")
                intDaisu = gdbRD.Item("DuctSw2") '1:ダクト,
                intKD = gdbRD.Item("KikiFlg")
            Loop
            gdbRD.Close()

            '機器本数の数だけ記号を表示させる
            MintKikiSymbolHonMax = intMaxSu
            ' Pastes one equipment symbol per unit; e.g. daisu 3 calls PasteSymbol three times
            ' with MintKikiSymbolHonCnt 1, 2, 3 and MintKikiSymbolCnt 0, 1, 2 at each call. A
            ' count of 0 pastes nothing.
            For i = 1 To intMaxSu
                MintKikiSymbolHonCnt = MintKikiSymbolHonCnt + 1
                PasteSymbol(intKikiSymbolTypeFirst)
                MintKikiSymbolCnt = MintKikiSymbolCnt + 1 '上と下
                MintKikiTypeHon = intKikiSymbolTypeFirst
            Next i

            MintKikiSymbolCnt = 0 '、図面スペーシングから表示状況により数を数える

            MintKikiSymbolHonCnt = 0
            MintKikiSymbolHonMax = 0

            intKairoMark = 0

            ' Chooses the numeric circuit mark added after the equipment symbols: T1 gets 7, the
            ' listed fan codes get 6, and Q3 gets 95. K3, S3 and K4 get a mark only when DuctSw2
            ' was 1 or 2, and any other code gets none.
            Select Case strZukei_Symbol_FirstFView
                '■換気扇
                Case "T1"
                    intKairoMark = 7 '数字
                Case "T2", "T21", "T22", "T23", "T3", "T32", "T33", "T5"
                    intKairoMark = 6 '数字
                Case "Q3"
                    intKairoMark = 95 '数字
                Case "K3", "S3"
                    'ダクト・チャンバー接続時
                    If intDaisu = 1 Or intDaisu = 2 Then
                        intKairoMark = 7 '数字
                    End If
                Case "K4"
                    'ダクト・チャンバー接続時
                    If intDaisu = 1 Or intDaisu = 2 Then
                        intKairoMark = 6 '数字
                    End If
                Case Else
            End Select

            intMintKikiType = 0
            strMstrKigou = ""
            strMstrHinban = ""

            ' The current type, symbol letter and part number are saved first because this block
            ' overwrites those shared fields, and they are put back once the marks are pasted.
            If intKairoMark > 0 Then '数字記号をおく
                '採用機器の記号・記号品番を記号にする
                '現在の値
                intMintKikiType = MintKikiType
                strMstrKigou = MstrKigou
                strMstrHinban = MstrHinban

                Dim CtlKairo_Sigou_ZumenType As Short = 0
                CtlKairo_Sigou_ZumenType = 1
                '新しい値　数字
                Dim CtlKairo_Sigou_KikiType As Short = 0
                ' Mark 7 looks up its symbol under KikiType 4, and every other mark uses KikiType
                ' 3.
                If intKairoMark = 7 Then
                    CtlKairo_Sigou_KikiType = 4 '数字のとき
                Else
                    CtlKairo_Sigou_KikiType = 3 '図面上四角いままの場合
                End If
                'Sub CtlKairo()の部分
                MstrHinban = ""


                ' Uses the form's MintRoomID and MintRoomIDSub rather than the grid columns; only
                ' the first Syu=1 row is taken, and with none MstrHinban stays empty.
                basFanPlanning.gcmd.CommandText = "SELECT * from tblBuzai  WHERE RoomID=" & CStr(MintRoomID) & " AND RoomIDSub=" & CStr(MintRoomIDSub) & " AND Syu=1 AND KikiType=" & CStr(CInt(intMaxSuHinban))
                basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader
                If basFanPlanning.gdbRD.HasRows = False Then
                Else
                    Do While basFanPlanning.gdbRD.Read = True
                        MstrHinban = Trim(basFanPlanning.gdbRD.Item("HinbanB").ToString)
                        Exit Do
                    Loop
                End If
                basFanPlanning.gdbRD.Close()

                MstrKigou = ""
                ' Finds the symbol letter registered for this drawing, ZumenType 1, the chosen
                ' KikiType and the part number; quotes in the part number are doubled for the SQL
                ' literal, and with no row MstrKigou stays empty.
                basFanPlanning.gcmd.CommandText = "SELECT * from tblZukeiKigou  WHERE ZumenID=" & CStr(basFanPlanning.L_W.ZumenID) & " AND ZumenType=" & CStr(CtlKairo_Sigou_ZumenType) & " AND KikiType=" & CStr(CtlKairo_Sigou_KikiType) & " AND Hinban='" & Replace(MstrHinban, "'", "''") & "'"
                basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader
                If basFanPlanning.gdbRD.HasRows = False Then
                Else
                    Do While basFanPlanning.gdbRD.Read = True
                        MstrKigou = Trim(basFanPlanning.gdbRD.Item("Kigou").ToString)
                        Exit Do
                    Loop
                End If
                basFanPlanning.gdbRD.Close()
                ' The lookup's KikiType becomes the current type while the marks are pasted.
                MintKikiType = CtlKairo_Sigou_KikiType

                '機器本数の数だけ記号を表示させる
                MintKikiSymbolHonMax = intMaxSu
                ' Keeps the upper-mark values looked up above, because the T5 branch below
                ' overwrites MintKikiType and MstrKigou on each pass.
                Dim org_intMintKikiType As Short = MintKikiType
                Dim org_strMstrKigou As String = MstrKigou
                For i = 1 To intMaxSu
                    MintKikiSymbolHonCnt = MintKikiSymbolHonCnt + 1
                    MintKikiSymbolCnt = 1 '上

                    MintKikiTypeHon = intKikiSymbolTypeFirst
                    '換気扇捨てて
                    If strZukei_Symbol_FirstFView = "T5" Then
                        If i > 1 Then
                            MintKikiType = org_intMintKikiType
                            MstrKigou = org_strMstrKigou
                        End If
                    End If
                    PasteSymbol(intKairoMark) '置き換え


                    ' T5 also gets a lower mark, looked up under KikiType 4 with the same part
                    ' number and pasted as mark 7 with MintKikiSymbolCnt 2. Mark 6 and KikiType 3
                    ' are then set back for the next upper mark, so T5 with daisu 2 pastes upper
                    ' 6, lower 7, upper 6, lower 7.
                    If strZukei_Symbol_FirstFView = "T5" Then
                        intKairoMark = 7 '数字
                        CtlKairo_Sigou_KikiType = 4 '数字
                        MstrKigou = ""
                        basFanPlanning.gcmd.CommandText = "SELECT * from tblZukeiKigou  WHERE ZumenID=" & CStr(basFanPlanning.L_W.ZumenID) & " AND ZumenType=" & CStr(CtlKairo_Sigou_ZumenType) & " AND KikiType=" & CStr(CtlKairo_Sigou_KikiType) & " AND Hinban='" & Replace(MstrHinban, "'", "''") & "'"
                        basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader
                        If basFanPlanning.gdbRD.HasRows = False Then
                        Else
                            Do While basFanPlanning.gdbRD.Read = True
                                MstrKigou = Trim(basFanPlanning.gdbRD.Item("Kigou").ToString)
                                Exit Do
                            Loop
                        End If
                        basFanPlanning.gdbRD.Close()
                        MintKikiType = CtlKairo_Sigou_KikiType

                        MintKikiSymbolCnt = 2 '下
                        MintKikiTypeHon = intKikiSymbolTypeFirst
                        PasteSymbol(intKairoMark) '置き換え
                        intKairoMark = 6 '数字
                        CtlKairo_Sigou_KikiType = 3
                    End If
                Next i

                ' Counters are cleared and the saved fields restored, so the grille stage starts
                ' from the values that were current before the circuit marks.
                MintKikiSymbolCnt = 0 '、図面スペーシングから表示状況により数を数える

                MintKikiSymbolHonCnt = 0
                MintKikiSymbolHonMax = 0

                '現在の値に戻す
                MintKikiType = intMintKikiType
                MstrKigou = strMstrKigou
                MstrHinban = strMstrHinban

            End If

            'チャンバー・ダクト表示のときグリル、給気口も表示する
            Dim intGrilleCnt As Short = 0
            Dim intChamberSw As Short = 0 'チャンバーか、ダクトに取り付けられているグリルか
            Dim intZukei_KaitenKaku As Short = 0

            '品番からそれぞれの記号の個数をチェック
            strRireki_No = Trim(flexRoomEdit1.Item(flexRoomEdit1.Row, 29))
            ' The row is read again for the master lookup; if column 29 is blank, the part number
            ' and flag from the first read remain.
            If strRireki_No <> "" Then
                strKikiHinban = GetMainPN(strRireki_No)
                intKikiFlg_N = GetKikiFlg_N(strKikiHinban)
            End If

            strGHinban = ""
            strKG1 = ""
            strKG2 = ""
            strGHinban_INI = ""
            ' Takes GHinban and GHinban_INI from the first master row for the main part number,
            ' and both stay empty when there is none.
            basFanPlanning.gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(strKikiHinban, "'", "''") & "'"
            basFanPlanning.gdbRDMst = basFanPlanning.gcmdMst.ExecuteReader
            If basFanPlanning.gdbRDMst.HasRows = False Then
            Else
                Do While basFanPlanning.gdbRDMst.Read() = True
                    strGHinban = basFanPlanning.gdbRDMst("GHinban").ToString
                    strGHinban_INI = basFanPlanning.gdbRDMst("GHinban_INI").ToString
                    Exit Do
                Loop
            End If
            basFanPlanning.gdbRDMst.Close()


            ' Only these chamber-type fan codes get grille symbols, one or two per unit.
            ' intChamberSw is 0 in each case, which selects KikiType 3 and symbol type 21 below.
            Select Case strZukei_Symbol_FirstFView
                Case "T21" 'チャンバー
                    intGrilleCnt = 2
                    intChamberSw = 0
                Case "T22"
                    intGrilleCnt = 1
                    intChamberSw = 0
                Case "T23"
                    intGrilleCnt = 2
                    intChamberSw = 0
                Case "T32"
                    intGrilleCnt = 1
                    intChamberSw = 0
                Case "T33" '-2014.08.29
                    intGrilleCnt = 2
                    intChamberSw = 0
            End Select

            ' For T21 with DuctSw2 equal to 1, the two outlet part numbers and the grille count
            ' come from the room's first tblDuctPipeMulti row, replacing the count of 2 set above.
            If (strZukei_Symbol_FirstFView = "T21" And intDaisu = 1) Then
                '給気口品番を取得
                basFanPlanning.gcmd.CommandText = "select * from tblDuctPipeMulti  WHERE RoomID=" & CLngSafty(flexRoomEdit1.Item(flexRoomEdit1.Row, 22)) & " AND RoomIDSub=" & CIntSafty(flexRoomEdit1.Item(flexRoomEdit1.Row, 23)) & " Order by RoomID,RoomIDSub"
                basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader
                If basFanPlanning.gdbRD.HasRows = False Then
                Else
                    Do While basFanPlanning.gdbRD.Read = True
                        strKG1 = basFanPlanning.gdbRD("HinbanA1").ToString
                        strKG2 = basFanPlanning.gdbRD("HinbanA2").ToString
                        If strZukei_Symbol_FirstFView = "T21" Then
                            intGrilleCnt = CIntSafty(basFanPlanning.gdbRD("grilleCnt").ToString)
                        End If
                        Exit Do
                    Loop
                End If
                basFanPlanning.gdbRD.Close()
            End If

            ' A grille count of 0 or less pastes nothing more and leaves the shared fields
            ' untouched.
            If intGrilleCnt > 0 Then
                '給排気稼働数だけ図面から記号を表示させる
                Dim CtlKairo_Sigou_KikiType As Short = 0
                '現在の値
                intMintKikiType = MintKikiType
                strMstrKigou = MstrKigou
                strMstrHinban = MstrHinban

                Dim CtlKairo_Sigou_ZumenType As Short = 0
                CtlKairo_Sigou_ZumenType = 1
                '新しい値　数字
                If intChamberSw = 1 Then
                    CtlKairo_Sigou_KikiType = 4 '数字のとき
                Else
                    CtlKairo_Sigou_KikiType = 3 '図面上四角いままの場合
                End If
                'Sub CtlKairo()の部分
                If strKG1 = "" Then
                    ' The first grille's part number is HinbanA1 when present, otherwise GHinban,
                    ' otherwise GHinban_INI.
                    MstrHinban = strGHinban
                    If strGHinban = "" Then
                        MstrHinban = strGHinban_INI
                    End If
                Else
                    MstrHinban = strKG1
                End If
                MstrKigou = ""
                basFanPlanning.gcmd.CommandText = "SELECT * from tblZukeiKigou  WHERE ZumenID=" & CStr(basFanPlanning.L_W.ZumenID) & " AND ZumenType=" & CStr(CtlKairo_Sigou_ZumenType) & " AND KikiType=" & CStr(CtlKairo_Sigou_KikiType) & " AND Hinban='" & Replace(MstrHinban, "'", "''") & "'"
                basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader
                If basFanPlanning.gdbRD.HasRows = False Then
                Else
                    Do While basFanPlanning.gdbRD.Read = True
                        MstrKigou = Trim(basFanPlanning.gdbRD.Item("Kigou").ToString)
                        Exit Do
                    Loop
                End If
                basFanPlanning.gdbRD.Close()

                ' intChamberSw 0 gives symbol type 21 and 1 gives 20; this value is also the
                ' argument passed to PasteSymbol.
                If intChamberSw = 0 Then
                    MintKikiType = 21
                Else
                    MintKikiType = 20
                End If

                MintKikiSymbolHonMax = intMaxSu

                ' Pastes one upper grille per unit, with MintKikiSymbolCnt fixed at 1 and
                ' MintKikiSymbolHonCnt counting the units.
                For i = 1 To intMaxSu
                    MintKikiSymbolHonCnt = MintKikiSymbolHonCnt + 1
                    MintKikiSymbolCnt = 1 '上

                    MintKikiTypeHon = intKikiSymbolTypeFirst

                    PasteSymbol(MintKikiType)


                Next

                MintKikiSymbolHonCnt = 0
                MintKikiSymbolHonMax = 0

                ' A second grille is pasted below each unit with MintKikiSymbolCnt 2. Its symbol
                ' letter is looked up with HinbanA2, or GHinban when that is empty, and KikiType
                ' and the symbol type stay as for the first grille.
                If intGrilleCnt > 1 Then
                    If strKG2 = "" Then
                        MstrHinban = strGHinban
                    Else
                        MstrHinban = strKG2
                    End If
                    MstrKigou = ""
                    basFanPlanning.gcmd.CommandText = "SELECT * from tblZukeiKigou  WHERE ZumenID=" & CStr(basFanPlanning.L_W.ZumenID) & " AND ZumenType=" & CStr(CtlKairo_Sigou_ZumenType) & " AND KikiType=" & CStr(CtlKairo_Sigou_KikiType) & " AND Hinban='" & Replace(MstrHinban, "'", "''") & "'"
                    basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader
                    If basFanPlanning.gdbRD.HasRows = False Then
                    Else
                        Do While basFanPlanning.gdbRD.Read = True
                            MstrKigou = Trim(basFanPlanning.gdbRD.Item("Kigou").ToString)
                            Exit Do
                        Loop
                    End If
                    basFanPlanning.gdbRD.Close()

                    MintKikiSymbolHonMax = intMaxSu

                    For i = 1 To intMaxSu
                        MintKikiSymbolHonCnt = MintKikiSymbolHonCnt + 1
                        MintKikiSymbolCnt = 2 '下

                        MintKikiTypeHon = intKikiSymbolTypeFirst

                        PasteSymbol(MintKikiType)


                    Next


                End If
                '現在の値に戻す
                MintKikiType = intMintKikiType
                ' Puts back the fields saved before the grille stage, so later actions see the
                ' values that were current before it.
                MstrKigou = strMstrKigou
                MstrHinban = strMstrHinban
            End If
            ' Refreshes the legend on every paste that got past the symbol-type check, whether or
            ' not circuit marks or grilles were added.
            Call SetHanreiKigouDisp()


        End If

    End Sub
#End Region

End Class
