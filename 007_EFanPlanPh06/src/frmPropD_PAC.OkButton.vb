' Validates and applies the edits of a PAC unit property dialog when OK is pressed. It checks
' wind-shield flags and connection-port counts, and for gintKisyuNo 41 keeps two accessory parts
' in the selected-part list in step with those settings. It then writes the results into the
' drawing shapes in basZumen.mcolZukeis and into frmMain's grids before closing. Control runs
' straight through and returns early, with the dialog still open, on the first failed check. Every
' stage branches on PAC_Kousei.SW: when it is 1 the work goes row by row over flexKousei using the
' per-component port grids flexSetuzoku_K, otherwise it acts on the single body through
' flexSetuzoku and mstrHinban. Shape attributes live in a comma-separated strStrings that is split
' into HikakuStrings, changed by index and joined again, and field 6 (the part ID) is what matches
' a shape to grid rows.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Public Class frmPropD_PAC
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' The stages run in a fixed order: copy the shown port grid, validate wind-shield flags and
    ''' connection-port counts, auto-add or remove accessory parts, then write drawing shapes and
    ''' frmMain grids. Each validation failure shows a message and returns before any drawing or
    ''' frmMain grid write below is reached, so the user can correct the dialog and press OK again.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim Zumen As Zukei = Nothing
        Dim p_No As Short 'プロパティ情報を更新する図面インデックス
        Dim i, j, ZumenIndex, buzaiIndex, buzaiInfoIndex, buzaiPACRow, newRow, kIndex, colIndex, rowIndex, kouseiRow, pointNo, ScaleIndex As Short '制御用の変数
        Dim ColorCodeNo As Short
        Dim HikakuStrings() As String = New String() {}
        Dim msg As String 'メッセージ文字列
        Dim strHinban As String
        Dim wkColorCodeName As String
        Dim ColorName As String
        Dim MintSetsuzoku_Min As Short
        Dim MintSetsuzoku_Max As Short
        Dim MinMaxWk As Short

        p_No = 999
        wkColorCodeName = ""

        '制御情報のインデックスを求めるパラメータ
        ZumenIndex = L_W.ZumenID - 1
        rowIndex = 0
        colIndex = 0
        kouseiRow = 0
        msg = ""
        kIndex = 0
        strHinban = ""

        '構成品番の場合、表示中の接続口情報を構成品番ごとの一覧に写す
        If PAC_Kousei.SW = 1 Then
            ' In component mode flexSetuzoku shows one component's ports at a time, and its Tag
            ' holds that component's index. Copying the grid back into flexSetuzoku_K(kIndex)
            ' first means the per-component checks below, which read only flexSetuzoku_K, see
            ' edits still on screen. The copy happens only for an index below 4 and a non-empty
            ' Tag.
            kIndex = CIntSafty(flexSetuzoku.Tag)
            If kIndex < 4 And flexSetuzoku.Tag <> "" Then
                ' Cutting the target to its header row drops its old data; if the shown grid has
                ' no data rows the target is left empty. Row 0 is the header and is never copied.
                flexSetuzoku_K(kIndex).Rows.Count = 1
                If flexSetuzoku.Rows.Count > 1 Then
                    flexSetuzoku_K(kIndex).Rows.Count = flexSetuzoku.Rows.Count
                    For rowIndex = 1 To flexSetuzoku.Rows.Count - 1
                        For colIndex = 0 To flexSetuzoku.Cols.Count - 1
                            flexSetuzoku_K(kIndex).Item(rowIndex, colIndex) = flexSetuzoku.Item(rowIndex, colIndex)
                        Next
                    Next
                End If
            End If
        End If

        '''''''''''''''''''''' 追加 フランジ '''''''''''''''''''''''''
        If gintKisyuNo = 41 Then
            ' Wind-shield count check, only when gintKisyuNo is 41. The flag string has four
            ' positions, and each '1' counts as one checked wind-shield; shape 2 allows at most
            ' one, shape 4 at most two, and other shapes have no limit here.
            Dim CheckCnt As Short = 0
            Dim tmpShape As Short = 0
            Dim tmpHinYobi As String = ""

            ' 構成品番でのチェック処理
            If PAC_Kousei.SW = 1 Then
                For kouseiRow = 1 To flexKousei.Rows.Count - 1
                    CheckCnt = 0
                    tmpShape = CIntSafty(flexKousei.Item(kouseiRow, KouseiIndex.Shape))
                    strHinban = flexKousei.Item(kouseiRow, 2) '構成品番単位のチェック
                    ' Column 13 carries the flag string. Example: '1010' gives CheckCnt 2, which
                    ' fails for shape 2 and passes for shape 4. An empty string or '0000' skips
                    ' the row entirely.
                    tmpHinYobi = flexKousei.Item(kouseiRow, 13)
                    If tmpHinYobi <> "" And tmpHinYobi <> "0000" Then
                        For i = 0 To 3
                            If AnsiMidB(tmpHinYobi, i + 1, 1) = "1" Then
                                CheckCnt = CheckCnt + 1
                            End If
                        Next
                        If tmpShape = 2 Then
                            If CheckCnt > 1 Then
                                msg = "構成品番 " & kouseiRow & " ( " & strHinban & " ) の「しゃ風」可能数は 1個です。" & vbCrLf
                                msg = msg & "「しゃ風する」のチェック状態を確認して下さい。"
                                MsgBox(msg, MsgBoxStyle.Information, "しゃ風ﾁｪｯｸ")
                                ' The failing row is made current and its click handler is run
                                ' before returning, so the dialog is left on that component.
                                flexKousei.Row = kouseiRow
                                Call flexKousei_Click(flexKousei, New System.EventArgs())
                                Exit Sub
                            End If
                        ElseIf tmpShape = 4 Then
                            If CheckCnt > 2 Then
                                msg = "構成品番 " & kouseiRow & " ( " & strHinban & " ) の「しゃ風」可能数は 2個です。" & vbCrLf
                                msg = msg & "「しゃ風する」のチェック状態を確認して下さい。"
                                MsgBox(msg, MsgBoxStyle.Information, "しゃ風ﾁｪｯｸ")
                                flexKousei.Row = kouseiRow
                                Call flexKousei_Click(flexKousei, New System.EventArgs())
                                Exit Sub
                            End If
                        End If
                    End If
                Next
            Else
                ' 本体でのチェック処理
                If lblstrLine13Rev.Text <> "0000" Then
                    ' Body mode applies the same limits to mintShape and the flag string in
                    ' lblstrLine13Rev; only '0000' is excluded here, and no row is selected
                    ' because there is no component list.
                    CheckCnt = 0
                    tmpShape = mintShape
                    strHinban = mstrHinban
                    tmpHinYobi = lblstrLine13Rev.Text
                    For i = 0 To 3
                        If AnsiMidB(tmpHinYobi, i + 1, 1) = "1" Then
                            CheckCnt = CheckCnt + 1
                        End If
                    Next
                    If tmpShape = 2 Then
                        If CheckCnt > 1 Then
                            msg = "本体( " & strHinban & " ) の「しゃ風」可能数は 1個です。" & vbCrLf
                            msg = msg & "「しゃ風する」のチェック状態を確認して下さい。"
                            MsgBox(msg, MsgBoxStyle.Information, "しゃ風ﾁｪｯｸ")
                            Exit Sub
                        End If
                    ElseIf tmpShape = 4 Then
                        If CheckCnt > 2 Then
                            msg = "本体( " & strHinban & " ) の「しゃ風」可能数は 2個です。" & vbCrLf
                            msg = msg & "「しゃ風する」のチェック状態を確認して下さい。"
                            MsgBox(msg, MsgBoxStyle.Information, "しゃ風ﾁｪｯｸ")
                            Exit Sub
                        End If
                    End If
                End If
            End If

        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        ''''' 最低接続口数・最大接続口数チェック '''''
        MintSetsuzoku_Min = 0
        MintSetsuzoku_Max = 0
        MinMaxWk = 0

        ' 構成品番での取得
        If PAC_Kousei.SW = 1 Then
            ' In component mode the limits are looked up for the part number in row 1 of
            ' flexKousei only, and those same limits are then applied to every component row
            ' checked below.
            strHinban = flexKousei.Item(1, 2)
        Else
            strHinban = mstrHinban
        End If

        'strHinban は品番
        gcmdMst.CommandText = "select * from tbl_Hontai_PAC WHERE Hinban='" & Replace(strHinban, "'", "''") & "' Order by Hinban"
        ' Single quotes in the part number are doubled so the value stays inside the SQL literal.
        ' If several records match, the last one read wins; if none match, both limits stay 0.
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read
            MintSetsuzoku_Min = CIntSafty(gdbRDMst("SA_Min").ToString)
            MintSetsuzoku_Max = CIntSafty(gdbRDMst("SA_Max").ToString)
        Loop
        ' The shared gcmdMst/gdbRDMst pair is used again later in this method, so the reader is
        ' closed before that next ExecuteReader.
        gdbRDMst.Close()

        If PAC_Kousei.SW = 1 Then
            ' Only rows whose Kubun column is 1 are checked, and row n of flexKousei maps to
            ' flexSetuzoku_K(n - 1). Port rows whose column 5 is False are counted. Example: four
            ' ports with column 5 False on three gives 3; with SA_Min 2 and SA_Max 3 this passes,
            ' while with SA_Max 2 it fails on the maximum message.
            For kouseiRow = 1 To flexKousei.Rows.Count - 1
                '接続品番
                If CIntSafty(flexKousei.Item(kouseiRow, KouseiIndex.Kubun)) = 1 Then
                    ' 構成品番をキーとし、セット情報の本体品番と一致するインデックス
                    kIndex = kouseiRow - 1
                    MinMaxWk = 0
                    For rowIndex = 1 To flexSetuzoku_K(kIndex).Rows.Count - 1
                        '未接続の場合、カウントアップ
                        If flexSetuzoku_K(kIndex).Item(rowIndex, 5) = False Then
                            MinMaxWk = MinMaxWk + 1
                        End If
                    Next

                    '未接続数が最低接続口数より少ない場合、エラー
                    If MinMaxWk < MintSetsuzoku_Min Then
                        msg = "構成品番 " & kouseiRow & " ( " & strHinban & " ) の 最低接続口数は、" & MintSetsuzoku_Min & " 個です。" & vbCrLf
                        msg = msg & "未使用、未接続とした 接続口を確認して下さい。"
                        MsgBox(msg, MsgBoxStyle.Information, "未接続ﾁｪｯｸ")
                        flexKousei.Row = kouseiRow
                        Call flexKousei_Click(flexKousei, New System.EventArgs())
                        Exit Sub
                    End If
                    '未接続数が最大接続口数より多い場合、エラー
                    If MinMaxWk > MintSetsuzoku_Max Then
                        '最大接続数オーバーの場合、未使用と未接続のチェック内容を修正してもらう
                        msg = "構成品番 " & kouseiRow & " ( " & strHinban & " ) の 最大接続口数は、" & MintSetsuzoku_Max & " 個です。" & vbCrLf
                        msg = msg & "接続口を確認して下さい。" & vbCrLf
                        msg = msg & "　未使用、未接続のチェック状態を確認して下さい。"
                        MsgBox(msg, MsgBoxStyle.Information, "接続ﾁｪｯｸ")
                        flexKousei.Row = kouseiRow
                        Call flexKousei_Click(flexKousei, New System.EventArgs())
                        Exit Sub
                    End If
                End If
            Next
        Else
            ' Body mode counts flexSetuzoku the same way. With no matching record both limits are
            ' 0, so any row with column 5 False fails the maximum check.
            MinMaxWk = 0
            For rowIndex = 1 To flexSetuzoku.Rows.Count - 1
                '未接続の場合、カウントアップ
                If flexSetuzoku.Item(rowIndex, 5) = False Then
                    MinMaxWk = MinMaxWk + 1
                End If
            Next

            '未接続数が最低接続口数より少ない場合、エラー
            If MinMaxWk < MintSetsuzoku_Min Then
                msg = "本体( " & strHinban & " ) の 最低接続口数は、" & MintSetsuzoku_Min & " 個です。" & vbCrLf
                msg = msg & "未使用、未接続とした 接続口を確認して下さい。"
                MsgBox(msg, MsgBoxStyle.Information, "未接続ﾁｪｯｸ")
                Exit Sub
            End If
            '未接続数が最大接続口数より多い場合、エラー
            If MinMaxWk > MintSetsuzoku_Max Then
                '最大接続数オーバーの場合、未使用と未接続のチェック内容を修正してもらう
                msg = "本体( " & strHinban & " ) の 最大接続口数は、" & MintSetsuzoku_Max & " 個です。" & vbCrLf
                msg = msg & "接続口を確認して下さい。" & vbCrLf
                msg = msg & "　未使用、未接続のチェック状態を確認して下さい。"
                MsgBox(msg, MsgBoxStyle.Information, "接続ﾁｪｯｸ")
                Exit Sub
            End If
        End If

        '''''''''''''''''''''''' 追加 フランジ追加処理 '''''''''''''''''''''''
        If gintKisyuNo = 41 Then
            ' For gintKisyuNo 41, keeps the wind-shield part mstrHinban_A9 in flexSelectBuzai in
            ' step with the flags. Flg_Set is 1 when any component row has a flag string that is
            ' neither empty nor '0000', or in body mode when the label is not '0000'.
            ' Flg_Fuseikaku is 1 when column 4 of flexSelectBuzai already holds that part number.
            Dim Flg_Set As Short
            Dim Flg_Fuseikaku As Short
            Dim arano As Short
            Flg_Set = 0
            Flg_Fuseikaku = 0
            arano = 0
            If PAC_Kousei.SW = 1 Then
                For kouseiRow = 1 To flexKousei.Rows.Count - 1
                    If flexKousei.Item(kouseiRow, 13) <> "" And flexKousei.Item(kouseiRow, 13) <> "0000" Then
                        Flg_Set = 1
                        Exit For
                    End If
                Next
            Else
                '構成品番にセットしたフラグと比較
                If lblstrLine13Rev.Text <> "0000" Then
                    Flg_Set = 1
                End If
            End If

            '選択部材一覧から、しゃ風材を検索
            If Trim(mstrHinban_A9) = "" Then
                Flg_Fuseikaku = 0
            Else
                For arano = 1 To flexSelectBuzai.Rows.Count - 1
                    If flexSelectBuzai.Item(arano, 4) = mstrHinban_A9 Then
                        Flg_Fuseikaku = 1
                        Exit For
                    End If
                Next
            End If

            ' A blank mstrHinban_A9 means there is no part to manage, so nothing is added or
            ' removed.
            If Trim(mstrHinban_A9) = "" Then
            Else
                Select Case Flg_Set
                    Case 1   '構成品番に接続口の設定があった場合
                        If Flg_Fuseikaku <> 1 Then
                            ' The part is added through cmdBuzai's click handler, with
                            ' frmPACBuzai.mintAutoMode set first so that handler runs in mode 1;
                            ' the message is shown after PerformClick returns.
                            frmPACBuzai.mintAutoMode = 1       '自動追加とする
                            cmdBuzai.PerformClick()
                            msg = "「しゃ風材」(" & mstrHinban_A9 & ") を追加しました。"
                            MsgBox(msg, MsgBoxStyle.Information, "しゃ風材確認")
                        Else
                        End If
                    Case 0  '構成品番に接続口の設定がない場合
                        'しゃ風材をチェックし、追加されている場合、除外する
                        If Flg_Fuseikaku = 1 Then
                            msg = "選択部材一覧から「しゃ風材」(" & mstrHinban_A9 & ")" & vbCrLf
                            msg = msg & "の選択を解除します。" & vbCrLf
                            msg = msg & "　※室内機の「しゃ風する」のチェックがないため"
                            MsgBox(msg, MsgBoxStyle.Information, "しゃ風材確認")

                            ' Scans from the bottom and stops at the first match, so exactly one
                            ' matching row is removed and the indices of earlier rows stay valid.
                            For arano = flexSelectBuzai.Rows.Count - 1 To 1 Step -1
                                '品番の一致するレコードを削除
                                If flexSelectBuzai.Item(arano, 4) = CStr(mstrHinban_A9) Then
                                    Me.flexSelectBuzai.Rows.Remove(arano)
                                    Exit For
                                End If
                            Next

                        Else
                        End If
                End Select
            End If
        End If

        ' Same add-or-remove pattern for the outlet round flange part mstrHinban_Oa, using mode 2.
        ' Flg_Set2 becomes 1 as soon as any port row has column 5 False; in component mode only
        ' flexSetuzoku_K indices below 4 are scanned, and only while flexSetuzoku.Tag is
        ' non-empty.
        If gintKisyuNo = 41 Then
            '室内機の未接続設定から、吹出口丸合フランジ部材の要否を判定
            Dim Flg_Set2 As Short
            Dim Flg_Buhin As Short
            Dim arano2 As Short
            Flg_Set2 = 0
            Flg_Buhin = 0
            arano2 = 0
            If PAC_Kousei.SW = 1 Then
                For kouseiRow = 1 To flexKousei.Rows.Count - 1
                    kIndex = kouseiRow - 1
                    If kIndex < 4 And flexSetuzoku.Tag <> "" Then
                        '未接続を解除した接続口がある場合　＝ １
                        For rowIndex = 1 To flexSetuzoku_K(kIndex).Rows.Count - 1
                            If flexSetuzoku_K(kIndex).Item(rowIndex, 5) = False Then
                                Flg_Set2 = 1
                                Exit For
                            End If
                        Next
                        If Flg_Set2 = 1 Then
                            Exit For
                        End If
                    End If
                Next
            Else
                For rowIndex = 1 To flexSetuzoku.Rows.Count - 1
                    If flexSetuzoku.Item(rowIndex, 5) = False Then
                        Flg_Set2 = 1
                        Exit For
                    End If
                Next
            End If

            '選択部材一覧から、吹出口丸合フランジ部材を検索
            If Trim(mstrHinban_Oa) = "" Then
                Flg_Buhin = 0
            Else
                For arano2 = 1 To flexSelectBuzai.Rows.Count - 1
                    If flexSelectBuzai.Item(arano2, 4) = mstrHinban_Oa Then
                        Flg_Buhin = 1
                        Exit For
                    End If
                Next
            End If

            If Trim(mstrHinban_Oa) = "" Then
            Else
                Select Case Flg_Set2
                    Case 1   '未接続を解除した接続口がある場合
                        If Flg_Buhin <> 1 Then
                            frmPACBuzai.mintAutoMode = 2       '自動追加とする
                            cmdBuzai.PerformClick()
                            msg = "「吹出口丸合フランジ」(" & mstrHinban_Oa & ") を追加しました。"
                            MsgBox(msg, MsgBoxStyle.Information, "吹出口丸合フランジ確認")
                        Else
                        End If
                    Case 0  '未接続を解除した接続口がない場合
                        '吹出口丸合フランジ部材をチェックし、追加されている場合、除外する
                        If Flg_Buhin = 1 Then
                            msg = "選択部材一覧から「吹出口丸合フランジ」(" & mstrHinban_Oa & ")" & vbCrLf
                            msg = msg & "の選択を解除します。" & vbCrLf
                            msg = msg & "　※室内機の「未接続」を解除した接続口がないため"
                            MsgBox(msg, MsgBoxStyle.Information, "吹出口丸合フランジ確認")

                            For arano2 = flexSelectBuzai.Rows.Count - 1 To 1 Step -1
                                '品番の一致するレコードを削除
                                If flexSelectBuzai.Item(arano2, 4) = CStr(mstrHinban_Oa) Then
                                    Me.flexSelectBuzai.Rows.Remove(arano2)
                                    Exit For
                                End If
                            Next

                        Else
                        End If
                End Select
            End If
        End If
        ''''''''''''''''''''''' end '''''''''''''''''''''''''''''''''''''''''

        For Each Zumen In basZumen.mcolZukeis
            ' Takes the first shape flagged blnSelect; its comma-separated strStrings is split
            ' into HikakuStrings, and j receives the field count.
            If Zumen.blnSelect Then
                p_No = Zumen.intType
                Exit For
            End If
        Next Zumen
        j = SplitStringByDelimiter(Zumen.strStrings, HikakuStrings, ",")
        ' One field or fewer means the shape has no attribute list, so the dialog closes without
        ' any of the writes below.
        If j <= 1 Then
            Zumen = Nothing
            Me.Close()
            Exit Sub
        End If
        ' Fields 5 and 6 give the body ID and the part ID; component mode replaces both with
        ' PAC_Kousei's values. These two IDs key every frmMain grid lookup that follows.
        basSetDuctA.mintHontaiID = HikakuStrings(5) '図面上にセットされている本体ID
        dintBuzaiID = HikakuStrings(6) '図面上にセットされている部材ID

        If PAC_Kousei.SW = 1 Then
            dintBuzaiID = PAC_Kousei.HontBuzaiID
            basSetDuctA.mintHontaiID = PAC_Kousei.HontID
        End If

        ScaleIndex = CShort(Zumen.Scale_S)

        ' FindRow searches from row 1 with a whole-cell, case-insensitive match and no wrap:
        ' flexSystem by column 9 and flexBuzai by column 2. The returned row indices are used for
        ' all later writes to those two grids.
        buzaiInfoIndex = frmMain.flexSystem.FindRow(CStr(dintBuzaiID), 1, 9, False, True, False)
        frmMain.flexSystem.Row = buzaiInfoIndex

        buzaiIndex = frmMain.flexBuzai.FindRow(CStr(dintBuzaiID), 1, 2, False, True, False)
        frmMain.flexBuzai.Row = buzaiIndex

        ColorCodeNo = CShort(frmMain.flexSystem.Item(buzaiInfoIndex, 11))

        '構成品番が変更された場合
        If PAC_Kousei.SW = 1 Then
        Else
            ' Body mode only, when the part number differs from the value kept in lblHinban.Tag:
            ' the shape's attribute fields, properties and connection points, and the matching
            ' frmMain rows, are rewritten for the new part.
            If mstrHinban <> lblHinban.Tag Then
                '図面オブジェクトのプロパティ情報を更新-----------------------
                '本体品番を構成品番に変更

                HikakuStrings(7) = mstrHinban '部材品番
                HikakuStrings(2) = MintKikiType '機器種類
                HikakuStrings(1) = MstrKigou '符号
                HikakuStrings(3) = mstrHinmei '部材品名
                HikakuStrings(10) = mintShapeType 'タイプ

                ' The fields are joined again with commas and no trailing comma; with j = 3 and
                ' fields 'a', 'b', 'c' the result is 'a,b,c'. Only the first j fields are written
                ' back.
                Zumen.strStrings = ""
                For i = 0 To j - 1
                    Zumen.strStrings = Zumen.strStrings & HikakuStrings(i)
                    If i = j - 1 Then
                    Else
                        Zumen.strStrings = Zumen.strStrings & ","
                    End If
                Next
                Zumen.lngKikiType = MintKikiType
                Zumen.lngDsize = MintDsize
                Zumen.strKigou = MstrKigou
                Zumen.strHinban = mstrHinban

                'プロパティ情報を更新---------------------------------
                '本体品番
                frmMain.flexSystem.Item(buzaiInfoIndex, 1) = mstrHinban
                '本体寸法
                frmMain.flexSystem.Item(buzaiInfoIndex, 4) = MintDsize
                '機器種類
                frmMain.flexSystem.Item(buzaiInfoIndex, 11) = MintKikiType
                '部材品名
                frmMain.flexSystem.Item(buzaiInfoIndex, 12) = mstrHinmei
                ' A changed part resets these flag columns in flexSystem and flexBuzai to empty or
                ' 0.
                frmMain.flexSystem.Item(buzaiInfoIndex, 22) = "" '引轉チェック
                frmMain.flexBuzai.Item(buzaiIndex, 27) = ""

                frmMain.flexSystem.Item(buzaiInfoIndex, 15) = 0 'システムフラグ
                frmMain.flexSystem.Item(buzaiInfoIndex, 18) = 0 'システムフラグ
                frmMain.flexSystem.Item(buzaiInfoIndex, 21) = 0 'システムフラグ

                Dim KikiFlg_N As Integer
                KikiFlg_N = GetKikiFlg_N(mstrHinban)
                frmMain.flexSystem.Item(buzaiInfoIndex, 29) = MintKikiType '機器FLG_N
                frmMain.flexSystem.Item(buzaiInfoIndex, 30) = CStr(frmHinSelect.MintKikiFlg_N) '機器FLG_CD
                frmMain.flexSystem.Item(buzaiInfoIndex, 31) = 0
                frmMain.flexSystem.Item(buzaiInfoIndex, 19) = 0 'D840FLG
                frmMain.flexSystem.Item(buzaiInfoIndex, 20) = 0 'D950FLG

                ColorCodeNo = frmMain.flexSystem.Item(buzaiInfoIndex, 11)

                '部材品番
                frmMain.flexBuzai.Item(buzaiIndex, 3) = mstrHinban
                '寸法
                frmMain.flexBuzai.Item(buzaiIndex, 8) = MintDsize
                ' Sizes are divided by the planning scale shown in lblScalePlanning to get drawing
                ' units; for example, mintSizeD 900 at a scale of 50 gives lngValue7 18.
                Zumen.lngValue7 = CDblSafty(mintSizeD) / CDblSafty(frmMain.lblScalePlanning.Text)
                Zumen.lngValue5 = CDblSafty(mintSizeW) / CDblSafty(frmMain.lblScalePlanning.Text)
                Zumen.lngValue3 = CDblSafty(mintTen_Interval) / CDblSafty(frmMain.lblScalePlanning.Text)
                Zumen.lngValue4 = CDblSafty(mintTen_Size) / CDblSafty(frmMain.lblScalePlanning.Text)
                ' All 20 point positions are zeroed, and the form's ConPointWork entries are
                ' copied onto the shape.
                For i = 0 To 19
                    Zumen.RAPointWork(i).X = 0
                    Zumen.RAPointWork(i).Y = 0
                    Zumen.ConPointWork(i) = ConPointWork(i)
                Next

                Zumen.intFaceCnt_R = mintFaceCnt_R
                Zumen.intFaceCnt_L = mintFaceCnt_L
                Zumen.intFaceCnt_U = mintFaceCnt_U
                Zumen.intFaceCnt_D = mintFaceCnt_D
                Zumen.intFaceCnt_C = mintFaceCnt_C

                ' The repaint runs before RAPointWork is read back below; a second repaint is
                ' forced when lngValue1 or lngValue2 is negative.
                frmMain.leadMain(ZumenIndex).ForceRepaint()
                If Zumen.lngValue1 < 0 Or Zumen.lngValue2 < 0 Then
                    frmMain.leadMain(ZumenIndex).ForceRepaint()
                End If

                '接続口一覧に座標を写す
                If flexSetuzoku.Rows.Count > 1 Then
                    ' rowIndex moves on for every point, skipped ones included, so point n always
                    ' goes to flexSetuzoku row n + 1; only points with a positive X are written to
                    ' columns 10 and 11.
                    rowIndex = 1
                    For pointNo = 0 To 19
                        If Zumen.RAPointWork(pointNo).X > 0 Then
                            flexSetuzoku.Item(rowIndex, 10) = Zumen.RAPointWork(pointNo).X
                            flexSetuzoku.Item(rowIndex, 11) = Zumen.RAPointWork(pointNo).Y
                        End If
                        rowIndex = rowIndex + 1
                    Next
                End If
                '接続口情報の場合----------------------------------------------
                For pointNo = frmMain.flexPoint.Rows.Count - 1 To 1 Step -1
                    ' All flexPoint rows of this part are removed first, scanning backward so that
                    ' a removal does not skip the next row, and are then rebuilt from the shape's
                    ' points.
                    If frmMain.flexPoint.Item(pointNo, 0) = dintBuzaiID Then
                        frmMain.flexPoint.RemoveItem(pointNo)
                    End If
                Next
                If flexSetuzoku.Rows.Count > 1 Then
                    For i = 0 To 20
                        pointNo = i + 1
                        ' One flexPoint row is added per point with a non-zero X. Column 1 is the
                        ' 1-based point number, and columns 7 to 9 are copied from the matching
                        ' flexSetuzoku row. Example: i = 2 becomes point 3 and reads flexSetuzoku
                        ' row 3.
                        If Zumen.RAPointWork(i).X <> 0 Then
                            frmMain.flexPoint.Rows.Count += 1
                            rowIndex = frmMain.flexPoint.Rows.Count - 1
                            frmMain.flexPoint.Item(rowIndex, 0) = dintBuzaiID
                            frmMain.flexPoint.Item(rowIndex, 1) = i + 1
                            frmMain.flexPoint.Item(rowIndex, 2) = Zumen.strKigou

                            frmMain.flexPoint.Item(rowIndex, 3) = Zumen.RAPointWork(i).X
                            frmMain.flexPoint.Item(rowIndex, 4) = Zumen.RAPointWork(i).Y
                            frmMain.flexPoint.Item(rowIndex, 5) = Zumen.ConPointWork(i).Syu
                            frmMain.flexPoint.Item(rowIndex, 6) = Zumen.ConPointWork(i).Dsize
                            frmMain.flexPoint.Item(rowIndex, 7) = flexSetuzoku.Item(pointNo, 7) '口数
                            frmMain.flexPoint.Item(rowIndex, 8) = flexSetuzoku.Item(pointNo, 8)
                            frmMain.flexPoint.Item(rowIndex, 9) = flexSetuzoku.Item(pointNo, 9)
                        End If
                    Next
                End If
                '''''旧図面処理'''''''''''
                Dim cnt As Short
                cnt = 0
                ' Any START or END row whose connection columns (7 for the part ID, 9 for the
                ' symbol) refer to this part has that connection cleared to 0, 0 and empty.
                For i = 1 To frmMain.flexPoint.Rows.Count - 1
                    '基準点の接続先情報をクリア
                    If frmMain.flexPoint.Item(i, 7) = dintBuzaiID And
                       frmMain.flexPoint.Item(i, 9) = Zumen.strKigou And
                       (frmMain.flexPoint.Item(i, 2) = "START" Or
                       frmMain.flexPoint.Item(i, 2) = "END") Then
                        frmMain.flexPoint.Item(i, 7) = 0
                        frmMain.flexPoint.Item(i, 8) = 0
                        frmMain.flexPoint.Item(i, 9) = ""
                        cnt = cnt + 1
                    End If
                Next

                ''''表示行の分析'''
                Dim connBuzaiID, BsizeCP, cnt3, cnt4, rn, x1, y1 As Short
                Dim wkZumen As Zukei
                Dim zumenstr() As String
                rn = 0
                cnt3 = 0
                wkZumen = Nothing
                zumenstr = New String() {}
                ' For each point of this part that is connected to another part (column 7 not 0),
                ' the other part's first flexPoint row rn is found by column 0. Only rows rn and
                ' rn + 1 are then checked for the point number held in column 8.
                For i = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(i, 0) = dintBuzaiID And
                       frmMain.flexPoint.Item(i, 2) = Zumen.strKigou Then
                        If frmMain.flexPoint.Item(i, 7) <> 0 Then
                            connBuzaiID = CShort(frmMain.flexPoint.Item(i, 7))
                            rn = frmMain.flexPoint.FindRow(CStr(connBuzaiID), 1, 0, False, True, False)
                            If rn <> -1 Then
                                For cnt3 = 0 To 1
                                    If frmMain.flexPoint.Item(rn + cnt3, 1) = frmMain.flexPoint.Item(i, 8) Then
                                        ' The connected point's old position is kept in x1 and y1;
                                        ' the point is then moved onto this part's point and
                                        ' linked back to it through columns 7 to 9.
                                        x1 = CShort(frmMain.flexPoint.Item(rn + cnt3, 3))
                                        y1 = CShort(frmMain.flexPoint.Item(rn + cnt3, 4))
                                        frmMain.flexPoint.Item(rn + cnt3, 3) = frmMain.flexPoint.Item(i, 3)
                                        frmMain.flexPoint.Item(rn + cnt3, 4) = frmMain.flexPoint.Item(i, 4)
                                        frmMain.flexPoint.Item(rn + cnt3, 7) = frmMain.flexPoint.Item(i, 0)
                                        frmMain.flexPoint.Item(rn + cnt3, 8) = frmMain.flexPoint.Item(i, 1)
                                        frmMain.flexPoint.Item(rn + cnt3, 9) = frmMain.flexPoint.Item(i, 2)

                                        connBuzaiID = CShort(frmMain.flexPoint.Item(i, 7))

                                        ' Type-43 shapes whose field 6 is the connected part are
                                        ' searched for an end at the old position x1, y1.
                                        ' Whichever end matches, the start (lngValue1/2) or the
                                        ' end (lngValue3/4), is moved to the new point, and the
                                        ' search stops.
                                        For Each wkZumen In basZumen.mcolZukeis
                                            If wkZumen.intType = 43 Then
                                                cnt4 = SplitStringByDelimiter(wkZumen.strStrings, zumenstr, ",")
                                                BsizeCP = CIntSafty(zumenstr(6))
                                                If zumenstr(6) = connBuzaiID Then
                                                    If x1 = wkZumen.lngValue1 And y1 = wkZumen.lngValue2 Then
                                                        wkZumen.lngValue1 = frmMain.flexPoint.Item(i, 3)
                                                        wkZumen.lngValue2 = frmMain.flexPoint.Item(i, 4)
                                                        Exit For
                                                    ElseIf x1 = wkZumen.lngValue3 And y1 = wkZumen.lngValue4 Then
                                                        wkZumen.lngValue3 = frmMain.flexPoint.Item(i, 3)
                                                        wkZumen.lngValue4 = frmMain.flexPoint.Item(i, 4)
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If
                Next
            End If
        End If

        '接続口情報を更新
        If PAC_Kousei.SW = 1 Then
            ' setSetuzokuInfo is called once per component row whose Kubun is 1, each time with
            ' that row's port grid and part ID; body mode passes the shown grid and dintBuzaiID.
            Dim SetBuzaiID As Short = 0
            For kouseiRow = 1 To flexKousei.Rows.Count - 1
                If CIntSafty(flexKousei.Item(kouseiRow, KouseiIndex.Kubun)) = 1 Then
                    kIndex = kouseiRow - 1
                    SetBuzaiID = CIntSafty(flexKousei.Item(kouseiRow, KouseiIndex.BuzaiID))
                    setSetuzokuInfo(flexSetuzoku_K(kIndex), SetBuzaiID)
                End If
            Next
        Else
            setSetuzokuInfo(flexSetuzoku, dintBuzaiID)
        End If

        '選択部材一覧を更新
        buzaiPACRow = 0
        newRow = 0
        ' flexBuzaiPAC is rebuilt rather than patched. All rows whose column 1 is this part ID,
        ' then all rows whose column 0 is this body ID, are removed backward, and one row is
        ' appended per flexSelectBuzai row. FindRow returns a row above 0 only when a data row
        ' matches, so each delete loop runs only when needed. Parts auto-added or removed above
        ' reach frmMain here.
        buzaiPACRow = frmMain.flexBuzaiPAC.FindRow(CStr(dintBuzaiID), 1, 1, False, True, False)
        If buzaiPACRow > 0 Then
            For i = frmMain.flexBuzaiPAC.Rows.Count - 1 To 1 Step -1
                If frmMain.flexBuzaiPAC.Item(i, 1) = dintBuzaiID Then
                    frmMain.flexBuzaiPAC.RemoveItem(i)
                End If
            Next
        End If
        buzaiPACRow = frmMain.flexBuzaiPAC.FindRow(CStr(basSetDuctA.mintHontaiID), 1, 0, False, True, False)
        If buzaiPACRow > 0 Then
            For i = frmMain.flexBuzaiPAC.Rows.Count - 1 To 1 Step -1
                If frmMain.flexBuzaiPAC.Item(i, 0) = basSetDuctA.mintHontaiID Then
                    frmMain.flexBuzaiPAC.RemoveItem(i)
                End If
            Next
        End If
        For buzaiPACRow = 1 To flexSelectBuzai.Rows.Count - 1
            frmMain.flexBuzaiPAC.Rows.Count += 1
            newRow = frmMain.flexBuzaiPAC.Rows.Count - 1
            frmMain.flexBuzaiPAC.Item(newRow, 0) = basSetDuctA.mintHontaiID
            frmMain.flexBuzaiPAC.Item(newRow, 1) = dintBuzaiID
            frmMain.flexBuzaiPAC.Item(newRow, 2) = flexSelectBuzai.Item(buzaiPACRow, 4)
            frmMain.flexBuzaiPAC.Item(newRow, 3) = CIntSafty(flexSelectBuzai.Item(buzaiPACRow, flexSelectBuzai_Index.Daisu))
            ' Column 4 records the 1-based position of the part in flexSelectBuzai.
            frmMain.flexBuzaiPAC.Item(newRow, 4) = buzaiPACRow
            frmMain.flexBuzaiPAC.Item(newRow, 5) = CIntSafty(flexSelectBuzai.Item(buzaiPACRow, flexSelectBuzai_Index.Kbn_Code))
        Next

        '色の選択
        ColorName = ""
        ' The first checked button among the 15 options picks the colour name; the selected
        ' shape's colour is written only when it differs from mstrColorCodeName.
        For i = 0 To 14
            If optColorCode(i).Checked Then
                ColorName = strColorName(i)
                Exit For
            End If
        Next
        If mstrColorCodeName <> ColorName Then
            Zumen.strColorCodeName = ColorName
        End If

        'しゃ風の設定を図面情報に写す
        If gintKisyuNo = 41 Then
            ' For gintKisyuNo 41 the wind-shield flag string is stored as field 13 of the matching
            ' shape's strStrings. Component mode finds, for each flexKousei row, the shape whose
            ' field 6 equals column 5; body mode uses the selected shape still held in Zumen.
            Dim SyafuBuzaiID As Short = 0
            Dim zIndex As Short = 0
            If PAC_Kousei.SW = 1 Then
                For kouseiRow = 1 To flexKousei.Rows.Count - 1
                    SyafuBuzaiID = CShort(flexKousei.Item(kouseiRow, 5))
                    For zIndex = 1 To basZumen.mcolZukeis.Count
                        Zumen = basZumen.mcolZukeis(zIndex)
                        j = SplitStringByDelimiter(Zumen.strStrings, HikakuStrings, ",")
                        If HikakuStrings(6) = SyafuBuzaiID Then
                            ' Short records are padded so that index 13 exists: 11 fields get
                            ' ',0,0' to make 13, and 13 fields get ',0000' to make 14, each
                            ' followed by a re-split. Example: an 11-field record passes through
                            ' both steps and ends with 14 fields before field 13 is set.
                            If j = 11 Then
                                Zumen.strStrings = Zumen.strStrings & ",0,0"
                                j = SplitStringByDelimiter(Zumen.strStrings, HikakuStrings, ",")
                            End If
                            If j = 13 Then
                                Zumen.strStrings = Zumen.strStrings & ",0000"
                                j = SplitStringByDelimiter(Zumen.strStrings, HikakuStrings, ",")
                            End If
                            HikakuStrings(13) = flexKousei.Item(kouseiRow, 13)
                            Zumen.strStrings = ""
                            For i = 0 To j - 1
                                Zumen.strStrings = Zumen.strStrings & HikakuStrings(i)
                                If i = j - 1 Then
                                Else
                                    Zumen.strStrings = Zumen.strStrings & ","
                                End If
                            Next
                            Exit For
                        End If
                        ' Zumen is cleared after each non-matching shape and after each row, so no
                        ' shape that failed to match is left held once the loop ends.
                        Zumen = Nothing
                    Next
                    Zumen = Nothing
                Next
            Else
                j = SplitStringByDelimiter(Zumen.strStrings, HikakuStrings, ",")
                If j = 11 Then
                    Zumen.strStrings = Zumen.strStrings & ",0,0"
                    j = SplitStringByDelimiter(Zumen.strStrings, HikakuStrings, ",")
                End If
                If j = 13 Then
                    Zumen.strStrings = Zumen.strStrings & ",0000"
                    j = SplitStringByDelimiter(Zumen.strStrings, HikakuStrings, ",")
                End If
                HikakuStrings(13) = lblstrLine13Rev.Text
                Zumen.strStrings = ""
                For i = 0 To j - 1
                    Zumen.strStrings = Zumen.strStrings & HikakuStrings(i)
                    If i = j - 1 Then
                    Else
                        Zumen.strStrings = Zumen.strStrings & ","
                    End If
                Next
            End If
        End If

        frmMain.flexBuzai.Item(buzaiIndex, 22) = 0
        '階
        If cboFloor.Text <> cboFloor.Tag Then
            ' Floor and room are written only when the text differs from the control's Tag. A
            ' floor typed outside the list (SelectedIndex -1) stores only its text; otherwise the
            ' 1-based index goes to flexBuzai column 20 and flexSystem column 6.
            frmMain.flexBuzai.Item(buzaiIndex, 12) = cboFloor.Text
            If cboFloor.SelectedIndex >= 0 Then
                frmMain.flexBuzai.Item(buzaiIndex, 20) = cboFloor.SelectedIndex + 1
                frmMain.flexSystem.Item(buzaiInfoIndex, 6) = cboFloor.SelectedIndex + 1
            End If
        End If
        '部屋名
        If txtRoom.Text <> txtRoom.Tag Then
            ' The direct-input placeholder entry is turned into an empty room name before it is
            ' stored.
            If txtRoom.Text = " （直接入力）" Then
                txtRoom.Text = ""
            End If
            frmMain.flexBuzai.Item(buzaiIndex, 13) = txtRoom.Text
            frmMain.flexSystem.Item(buzaiInfoIndex, 3) = txtRoom.Text
            If MintKobetu = 0 Then
                frmMain.flexBuzai.Item(buzaiIndex, 14) = CIntSafty(lbl6.Tag)
            Else
                frmMain.flexBuzai.Item(buzaiIndex, 14) = CIntSafty(lbl6.Tag)
            End If
        Else
            ' Column 14 is refreshed from lbl6.Tag whether or not the room name changed.
            frmMain.flexBuzai.Item(buzaiIndex, 14) = CIntSafty(lbl6.Tag)
        End If
        frmMain.flexBuzai.Item(buzaiIndex, 23) = 0
        ' Zumen is released here; the blocks below reassign it from basZumen.mcolZukeis wherever
        ' they need a shape.
        Zumen = Nothing

        If PAC_Kousei.SW = 1 Then
            ' 構成品番の場合、構成品番の図面にも色を写す
            Dim kouseiPACRow As Short = 0
            Dim pacBuzaiID As Short = 0
            Dim zIndex2 As Short = 0
            ' When the colour changed in component mode, it is also written to the shape of every
            ' flexKouseiPAC row for this body with K_No above 0, starting from the body's first
            ' row; each shape is found by matching its field 6 to column 1.
            If mstrColorCodeName <> ColorName Then
                kouseiPACRow = frmMain.flexKouseiPAC.FindRow(CStr(basSetDuctA.mintHontaiID), 1, 0, False, True, False)

                For rowIndex = kouseiPACRow To frmMain.flexKouseiPAC.Rows.Count - 1
                    If CIntSafty(frmMain.flexKouseiPAC.Item(rowIndex, KouseiPACIndex.HontID)) = basSetDuctA.mintHontaiID Then
                        If CIntSafty(frmMain.flexKouseiPAC.Item(rowIndex, KouseiPACIndex.K_No)) > 0 Then
                            pacBuzaiID = frmMain.flexKouseiPAC.Item(rowIndex, 1)
                            For zIndex2 = 1 To basZumen.mcolZukeis.Count
                                Zumen = basZumen.mcolZukeis(zIndex2)
                                j = SplitStringByDelimiter(Zumen.strStrings, HikakuStrings, ",")
                                If HikakuStrings(6) = pacBuzaiID Then
                                    Zumen.strColorCodeName = ColorName
                                    Exit For
                                End If
                                Zumen = Nothing
                            Next
                            Zumen = Nothing
                        End If
                    End If
                Next
            End If
        End If

        ' For column 31 of flexSystem, gintKisyuNo 41 stores mintGaikiFlg in component mode and 0
        ' in body mode, and 51 stores mintGaikiFlg; any other value leaves the column as set
        ' earlier.
        Select Case gintKisyuNo
            Case 41 '室外機
                '「しゃ風する」の場合以外、外気温度センサーなし
                If PAC_Kousei.SW = 1 Then
                    frmMain.flexSystem.Item(buzaiInfoIndex, 31) = mintGaikiFlg
                Else
                    frmMain.flexSystem.Item(buzaiInfoIndex, 31) = 0
                End If
            Case 51 '室内機
                frmMain.flexSystem.Item(buzaiInfoIndex, 31) = mintGaikiFlg
        End Select

        If PAC_Kousei.SW = 1 Then
            ' Component mode only: each flexKousei row with column 10 equal to 1 may move its
            ' shape to another drawing and may change its part number.
            Dim kouseiPACStart, Shape, ZumenNo, ShapeIndex, LineSet As Short
            Dim hinban1 As String
            Dim SizeD, SizeW As Short
            Dim curScale As Single
            Dim K_No As Short
            kouseiPACStart = 0
            Shape = 0
            ZumenNo = 0
            ShapeIndex = 0
            LineSet = 0
            hinban1 = ""
            kouseiPACStart = frmMain.flexKouseiPAC.FindRow(CStr(basSetDuctA.mintHontaiID), 1, 0, False, True, False)

            For kouseiRow = 1 To flexKousei.Rows.Count - 1
                If flexKousei.Item(kouseiRow, 10) = 1 Then
                    ' Column 4 text '図面1' to '図面4' gives drawing number 1 to 4; any other text
                    ' leaves ZumenNo as set by the previous row, which is 0 at first.
                    Select Case flexKousei.Item(kouseiRow, 4)
                        Case "図面1"
                            ZumenNo = 1
                        Case "図面2"
                            ZumenNo = 2
                        Case "図面3"
                            ZumenNo = 3
                        Case "図面4"
                            ZumenNo = 4
                    End Select
                    ShapeIndex = 0
                    ' ShapeIndex is 1 (move the drawing) when the number differs from column 7,
                    ' but never when column 6 is 3; LineSet is 1 (new part number) only when
                    ' column 6 is 2 and column 2 differs from column 9.
                    If ZumenNo <> flexKousei.Item(kouseiRow, 7) Then
                        ShapeIndex = 1
                    End If
                    If flexKousei.Item(kouseiRow, 6) = 3 Then
                        ShapeIndex = 0
                    End If
                    LineSet = 0
                    If flexKousei.Item(kouseiRow, 6) = 2 Then
                        If flexKousei.Item(kouseiRow, 2) <> flexKousei.Item(kouseiRow, 9) Then
                            LineSet = 1
                        End If
                    End If
                    ' Shape holds the part ID from column 5; it is used to find the flexBuzai row
                    ' and the shape whose field 6 matches.
                    Shape = flexKousei.Item(kouseiRow, 5)
                    hinban1 = flexKousei.Item(kouseiRow, 2)
                    'PAC構成品番の行の部材ID検索
                    buzaiIndex = frmMain.flexBuzai.FindRow(CStr(Shape), 1, 2, False, True, False)
                    '図面番号変更処理
                    If ShapeIndex = 1 Then
                        ' A move writes the new drawing number to flexBuzai column 0, to the
                        ' shape's intZumenID and to field 0 of its strStrings.
                        frmMain.flexBuzai.Item(buzaiIndex, 0) = ZumenNo '作図位置
                        Zumen = Nothing
                        For i = 1 To basZumen.mcolZukeis.Count
                            Zumen = basZumen.mcolZukeis(i)
                            j = SplitStringByDelimiter(Zumen.strStrings, HikakuStrings, ",")
                            If HikakuStrings(6) = Shape Then
                                Exit For
                            End If
                        Next
                        Zumen.intZumenID = ZumenNo '図面番号
                        HikakuStrings(0) = CStr(ZumenNo)
                        Zumen.strStrings = ""
                        For i = 0 To j - 1
                            Zumen.strStrings = Zumen.strStrings & HikakuStrings(i)
                            If i = j - 1 Then
                            Else
                                Zumen.strStrings = Zumen.strStrings & ","
                            End If
                        Next

                        '部材のサイズを取得
                        SizeD = 0
                        SizeW = 0
                        ' The target drawing's scale is read from FlexZumen at row 2, column
                        ' ZumenNo - 1, and the part's SizeD and SizeW from tbl_Hontai_PAC are
                        ' divided by it. For example, SizeD 1200 at scale 50 gives lngValue7 24; a
                        ' size of 0 leaves the old value.
                        curScale = CSng(frmMain.FlexZumen(2, ZumenNo - 1).Value)

                        gcmdMst.CommandText = "select * from tbl_Hontai_PAC WHERE Hinban='" & Replace(hinban1, "'", "''") & "' Order by Hinban"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do While gdbRDMst.Read
                            SizeD = CIntSafty(gdbRDMst("SizeD").ToString)
                            If SizeD <> 0 Then
                                Zumen.lngValue7 = CDblSafty(SizeD) / curScale
                            End If
                            SizeW = CIntSafty(gdbRDMst("SizeW").ToString)
                            If SizeW <> 0 Then
                                Zumen.lngValue5 = CDblSafty(SizeW) / curScale
                            End If
                        Loop
                        gdbRDMst.Close()
                    End If
                    If LineSet = 1 Then
                        ' The new part number goes to flexBuzai column 3 and to the shape's field
                        ' 7 and strHinban. It also goes to column 3 of the first flexKouseiPAC row
                        ' for this body whose K_No equals flexKousei column 0 and whose column 1
                        ' is this part ID.
                        frmMain.flexBuzai.Item(buzaiIndex, 3) = hinban1 '品番
                        Zumen = Nothing
                        For i = 1 To basZumen.mcolZukeis.Count
                            Zumen = basZumen.mcolZukeis(i)
                            j = SplitStringByDelimiter(Zumen.strStrings, HikakuStrings, ",")
                            If HikakuStrings(6) = Shape Then
                                Exit For
                            End If
                        Next
                        HikakuStrings(7) = hinban1 '品番
                        Zumen.strStrings = ""
                        For i = 0 To j - 1
                            Zumen.strStrings = Zumen.strStrings & HikakuStrings(i)
                            If i = j - 1 Then
                            Else
                                Zumen.strStrings = Zumen.strStrings & ","
                            End If
                        Next
                        Zumen.strHinban = hinban1 '品番
                        K_No = CShort(flexKousei.Item(kouseiRow, 0))
                        For rowIndex = kouseiPACStart To frmMain.flexKouseiPAC.Rows.Count - 1
                            If CIntSafty(frmMain.flexKouseiPAC.Item(rowIndex, KouseiPACIndex.HontID)) = basSetDuctA.mintHontaiID Then
                                If CIntSafty(frmMain.flexKouseiPAC.Item(rowIndex, KouseiPACIndex.K_No)) = K_No Then
                                    If Shape = frmMain.flexKouseiPAC.Item(rowIndex, 1) Then
                                        frmMain.flexKouseiPAC.Item(rowIndex, 3) = hinban1
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        End If

        '系統
        frmMain.flexSystem.Item(buzaiInfoIndex, 33) = Trim(txtKeitou.Text)
        ' Column 33 is set before the sort, so Hontai_Sort is handed flexSystem with every value
        ' written above, and the dialog closes only after that.
        Call Hontai_Sort(frmMain.flexSystem)

        Me.Close()
    End Sub
End Class
