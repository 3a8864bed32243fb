' Validates the sizes entered for the first selected VHS grille figure, then writes its product
' number, mark, duct sizes, floor, area, room and box sizes into the figure's comma-separated
' record and into frmMain's flexBuzai, flexPoint and flexBuzaiVHS grids before closing. Field 6 of
' the split record is the key that finds every grid row belonging to the figure. Any failed check
' shows a message and leaves the dialog open, with nothing written. Comparisons against control
' tags (lblSetuzoku(0).Tag, cboInOut.Tag, txtRoom.Tag) decide which extra rewrites run; a final
' pass then writes the sizes and RA/SA on every successful OK.
Option Strict Off
Option Explicit On
Partial Public Class frmPropX
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' The steps run in a fixed order: find the figure, split its record, check single use, check
	''' the sizes, write the grids, then close. Each write step reads aryStrings, so the split must
	''' come before any grid update.
	''' </summary>
	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

		'＊＊ＯＫボタンクリック時の処理＊＊

		Dim i As Short
		Dim ix As Short

		Dim intDsize As Short '機器のサイズ
        	Dim i_BoxW As Short, i_BoxL As Short, i_BoxH As Short, i_SizeW As Short, i_SizeL As Short
        	Dim intInOut As Short

		' Holds the figure's key from record field 6 and is re-read before each block that uses
		' it.
		Dim lngOrgAiteID As Short
		' Partner point ID and sub number from mAiteID/mAiteSubNo for a connection that is being
		' released.
		Dim lngNowAiteID As Short, lngNowAiteSubNo As Short
		' Connection number matched against flexPoint column 8. It is always 1 here, so only the
		' first connection's mark is updated.
		Dim intGDcnt As Short
		' Index into chkSetuzoku, mAiteID and mAiteSubNo. The loop below visits index 1 only.
		Dim intMojICnt As Short
        ' Used as a row index for the grids and as a field index for the record, despite its name.
        Dim sqlNO As Short
		Dim lngCountNo As Short

        	Dim wkRowidx As Short '2004/11/3

        'VHS作成処理
        Dim dblOrgScale As Single, i_RowIdx As Short, aryStrings() As String
        ' mcoDuct is the figure being edited. It stays bound to the selected member of
        ' basZumen.mcolZukeis, so its property changes take effect in that collection.
        Dim s_Hinban As String, mcoDuct As Zukei
        ' Receive outer sizes from ConPointSetVHS when a new VHS row is created. Of the three,
        ' only the height is stored.
        Dim GaikeiW As Short, GaikeiL As Short, GaikeiH As Short

        '-----  add str 2004/11/01 ゾーン

        Dim lngZONE As Short
        ' schStartAt holds the minimum length and schEndAt the minimum box height.
        Dim schStartAt As Short, schEndAt As Short
        ' schSearchAt holds the flexBuzai row found for the floor, area and apply-kind write.
        ' schWork holds the minimum width.
        Dim schSearchAt As Short, schWork As Short

        lngZONE = 999
        s_Hinban = ""
        ' Starts with an empty array, which SplitStringByDelimiter then fills from the record.
        ReDim aryStrings(-1)
        ix = basFanPlanning.L_W.ZumenID - 1

        '--------------------
        lngCountNo = 0 ' 2004.1.16

        'ｺﾚｸｼｮﾝの内容を読込む
        For Each mcoDuct In basZumen.mcolZukeis
            '選択対象だった場合
            If mcoDuct.blnSelect = True Then
                'ﾀｲﾌﾟを読込む(保存用)
                lngZONE = mcoDuct.intType '2004/06/18

                ' Only the first selected figure is edited; everything below works on this one
                ' object.
                Exit For
            End If
        Next

        'カンマ数を数える
        i = basCommon.SplitStringByDelimiter(mcoDuct.strStrings, aryStrings, ",")

        'カンマ数により処理を分岐
        If i <= 1 Then
            '何もしないで呼び元へ戻す
            mcoDuct = Nothing
            ' When the split count is 1 or less, the dialog closes without touching the figure or
            ' any grid.
            Me.Close()
            Exit Sub

        ElseIf i = 10 Then
            ' Appending a comma gives a 10-count record an empty trailing field before it is
            ' recounted and rebuilt.
            mcoDuct.strStrings = mcoDuct.strStrings & ","
            'カンマ数を再度数える
            i = basCommon.SplitStringByDelimiter(mcoDuct.strStrings, aryStrings, ",")

        End If

        ' Single use (接続なし) cannot be combined with 個別 ventilation. MintKobetu is 1 when 個別 was
        ' chosen in cboKobetu.
        If chkNonUse.Visible = True Then
            '単体で使用する場合
            If chkNonUse.Checked = True Then
                If MintKobetu = 1 Then
                    MsgBox("単体で使用する場合は「個別」の設定はできません。" & vbCrLf & _
                    "　「換気対応区分」を設定しなおしてください。", MsgBoxStyle.Information, "「換気対応区分」確認")
                    ' Leaves the dialog open so 換気対応区分 can be changed. Nothing has been written
                    ' yet.
                    Exit Sub

                End If
            End If
        End If

        'サイズチェック
        i_SizeW = basCommon.CIntSafty(txtSizeW.Text)
        ' Grille width and length come from the text boxes that cmdHinban_Click fills from the
        ' chosen product. The box sizes come from the chamber-box fields.
        i_SizeL = basCommon.CIntSafty(txtSizeL.Text)
        i_BoxH = basCommon.CIntSafty(txtSizeBoxH.Text)
        i_BoxW = basCommon.CIntSafty(txtSizeBoxW.Text)
        i_BoxL = basCommon.CIntSafty(txtSizeBoxL.Text)

        intDsize = MintDsize_D

        'サイズチェック
        wkRowidx = 0
        ' These three variables are reused to hold minimum width, minimum length and minimum box
        ' height from the code table; the names do not match that use.
        schWork = basCommon.CIntSafty(basFigure.SetCodeFiguretoCode2("VHSMin_W", "最小Width"))
        ' Each minimum comes from the code table by key through SetCodeFiguretoCode2 and is
        ' converted with CIntSafty before any comparison.
        schStartAt = basCommon.CIntSafty(basFigure.SetCodeFiguretoCode2("VHSMin_L", "最小Length"))
        schEndAt = basCommon.CIntSafty(basFigure.SetCodeFiguretoCode2("VHSMin_H", "最小Box_Height"))

        ' A failed width or length check only moves focus; the Else chain skips all saving and the
        ' dialog stays open.
        If i_SizeW < schWork Then
            MsgBox("横サイズの最小値は " & schWork & "mm です。", MsgBoxStyle.Information, "サイズチェック")
            txtSizeW.Focus()

        ElseIf i_SizeL < schStartAt Then
            MsgBox("縦サイズの最小値は " & schStartAt & "mm です。", MsgBoxStyle.Information, "サイズチェック")
            txtSizeL.Focus()

        Else

            ' The box-height minimum applies only when a height was entered; 0 skips it here.
            If i_BoxH > 0 Then

                ' Only this box-height check returns at once. The width and length checks above
                ' rely on the Else chain instead.
                If i_BoxH < schEndAt Then
                    MsgBox("チャンバーボックス高さサイズの最小値は " & schEndAt & "mm です。", MsgBoxStyle.Information, "サイズチェック")
                    txtSizeBoxH.Focus()
                    Exit Sub
                End If
            End If

            ' A rectangular duct (W > 0) takes precedence over a round one. Box height must reach
            ' the duct's H, and box W and L must both exceed the duct's W by at least 50, e.g. W
            ' 150 needs box W and L of at least 200.
            If MintDsize_W > 0 Then
                ' For a rectangular duct, the box height is compared with H alone, without the 50
                ' mm margin used for W and L.
                If i_BoxH < MintDsize_H Then
                    MsgBox("VHS ﾁｬﾝﾊﾞｰﾎﾞｯｸｽ高さｻｲｽﾞ >= 接続ﾀﾞｸﾄの縦(H)ｻｲｽﾞ" & vbCrLf & _
                    "で設定してください。" & vbCrLf & _
                    "　接続ダクトの縦(H)サイズ：" & MintDsize_H & "mm", _
                    MsgBoxStyle.Information, "判定")
                    txtSizeBoxH.Focus()
                    Exit Sub

                ElseIf i_BoxW < MintDsize_W + 50 Then
                    MsgBox("VHS ﾁｬﾝﾊﾞｰﾎﾞｯｸｽ 横(W)ｻｲｽﾞ >= 接続ﾀﾞｸﾄの横(W)ｻｲｽﾞ + 50mm" & vbCrLf & _
                    "で設定してください。" & vbCrLf & _
                    "　接続ダクトの横(W)サイズ：" & MintDsize_W & "mm", _
                    MsgBoxStyle.Information, "判定")
                    txtSizeBoxW.Focus()
                    Exit Sub


                ElseIf i_BoxL < MintDsize_W + 50 Then
                    MsgBox("VHS ﾁｬﾝﾊﾞｰﾎﾞｯｸｽ 縦(L)ｻｲｽﾞ >= 接続ﾀﾞｸﾄの横(W)ｻｲｽﾞ + 50mm" & vbCrLf & _
                    "で設定してください。" & vbCrLf & _
                    "　接続ダクトの横(W)サイズ：" & MintDsize_W & "mm", _
                    MsgBoxStyle.Information, "判定")
                    txtSizeBoxL.Focus()
                    Exit Sub

                End If
            ElseIf MintDsize_D > 0 Then
                ' Round duct example: with D 100, the box needs a height of at least 100 and W and
                ' L of at least 150. When both MintDsize_W and MintDsize_D are 0, no duct check
                ' runs.
                If i_BoxH < MintDsize_D Then
                    MsgBox("チャンバーボックス高さサイズ >= 接続ダクトサイズ で設定してください。" & vbCrLf & _
                    "　接続ダクトサイズ：" & MintDsize_D & "mm", MsgBoxStyle.Information, "サイズチェック")
                    txtSizeBoxH.Focus()
                    Exit Sub

                ElseIf i_BoxW < MintDsize_D + 50 Then
                    MsgBox("VHS ﾁｬﾝﾊﾞｰﾎﾞｯｸｽ 横(W)ｻｲｽﾞ >= 接続ダクトサイズ + 50mm" & vbCrLf & _
                    "で設定してください。" & vbCrLf & _
                    "　接続ダクトサイズ：" & MintDsize_D & "mm", _
                    MsgBoxStyle.Information, "判定")
                    txtSizeBoxW.Focus()
                    Exit Sub


                ElseIf i_BoxL < MintDsize_D + 50 Then
                    MsgBox("VHS ﾁｬﾝﾊﾞｰﾎﾞｯｸｽ 縦(L)ｻｲｽﾞ >= 接続ダクトサイズ + 50mm" & vbCrLf & _
                    "で設定してください。" & vbCrLf & _
                    "　接続ダクトサイズ：" & MintDsize_D & "mm", _
                    MsgBoxStyle.Information, "判定")
                    txtSizeBoxL.Focus()
                    Exit Sub

                End If
            End If

            ' The general box minimums are checked after the duct checks and reuse the grille's
            ' width and length minimums.
            If i_BoxW < schWork Then

                ' Like the grille checks, a failed box width or length check only sets focus. The
                ' following Else holds all saving, so nothing is written.
                MsgBox("チャンバーボックス横サイズの最小値は " & schWork & "mm です。", MsgBoxStyle.Information, "サイズチェック")
                txtSizeBoxW.Focus()

            ElseIf i_BoxL < schStartAt Then

                MsgBox("チャンバーボックス縦サイズの最小値は " & schStartAt & "mm です。", MsgBoxStyle.Information, "サイズチェック")
                txtSizeBoxL.Focus()

            Else
                ' A changed product number re-applies the product, symbol and type to the figure
                ' and both tables; otherwise the else branch only refreshes the sizes and mark in
                ' the tables.
                If mstrHinban <> lblSetuzoku(0).Tag Then
                    frmMain.mintDuctCalc = 0 '排気、給気サイズ初期化(20060912)

                    '機器区分を判断
                    Select Case cboInOut.Text
                        Case "給気"
                            intInOut = 1
                        Case "排気"
                            intInOut = 0
                    End Select

                    ' Copies the product chosen in 品番決定 onto the figure. Record field 7 carries
                    ' the product number.
                    mcoDuct.lngKikiType = MintKikiType '2004/03/08
                    mcoDuct.lngDsize = MintDsize '2004/03/08
                    mcoDuct.strHinban = mstrHinban
                    aryStrings(7) = mstrHinban

                    'VHS作成処理
                    If Trim(frmMain.flexSymbol.Tag) <> "" Then
                        ' The picked symbol replaces field 4 only in mode 0, but the tag is
                        ' cleared either way so it is used once.
                        If mintSyuruiMode = 0 Then aryStrings(4) = Trim(frmMain.flexSymbol.Tag)
                        frmMain.flexSymbol.Tag = ""
                    End If

                    ' Only these two symbol names set the type and mark; any other value leaves
                    ' type 56/55, X/Y and fields 1 and 3 as they were.
                    Select Case aryStrings(4)
                    Case "AirInVHS"
                        mcoDuct.intType = 56

                        mcoDuct.strKigou = "Y"
                        aryStrings(4) = "AirInVHS"
                        aryStrings(1) = "Y"
                        aryStrings(3) = "排気ｸﾞﾘﾙ HS"

                    Case "AirOutVHS"
                        mcoDuct.intType = 55

                        mcoDuct.strKigou = "X"
                        aryStrings(4) = "AirOutVHS"
                        aryStrings(1) = "X"
                        aryStrings(3) = "給気ｸﾞﾘﾙ VHS"

                    End Select

                    '行データの中身を変える
                    mcoDuct.strStrings = ""
                    ' Rejoins the first i fields with commas and no trailing comma.
                    For sqlNO = 0 To i - 1
                        ' Only fields 0 to i-1 are rejoined. With i equal to 3, fields 0, 1 and 2
                        ' become "a,b,c".
                        mcoDuct.strStrings = mcoDuct.strStrings & aryStrings(sqlNO)

                        If sqlNO = i - 1 Then
                            '最後はカンマを書かない
                        Else
                            mcoDuct.strStrings = mcoDuct.strStrings & ","
                        End If

                    Next
                    ' Field 6 is the key matched against column 2 of flexBuzai, column 0 of
                    ' flexPoint and column 1 of flexBuzaiVHS.
                    lngOrgAiteID = basCommon.CIntSafty(aryStrings(6))
                    intGDcnt = 1
                    ' Row 0 is skipped in each grid loop. The scan does not stop at the first
                    ' match, so every row with this key is updated.
                    For sqlNO = 1 To frmMain.flexBuzai.Rows.Count - 1
                        ' In flexBuzai, column 3 takes the product number, 4 the mark, 8 the round
                        ' size, and 32 and 33 the rectangular W and H.
                        If frmMain.flexBuzai.Item(sqlNO, 2) = lngOrgAiteID Then
                            frmMain.flexBuzai.Item(sqlNO, 4) = aryStrings(1)
                            frmMain.flexBuzai.Item(sqlNO, 3) = mstrHinban
                            frmMain.flexBuzai.Item(sqlNO, 8) = MintDsize_D
                            frmMain.flexBuzai.Item(sqlNO, 32) = MintDsize_W
                            frmMain.flexBuzai.Item(sqlNO, 33) = MintDsize_H
                        End If
                    Next
                    '100603
                    '1/7用
                    For sqlNO = 1 To frmMain.flexPoint.Rows.Count - 1
                        ' In flexPoint, column 2 takes the mark, 6 the round size, and 11 and 12 W
                        ' and H. Column 5 takes RA for type 56 and SA for type 55.
                        If frmMain.flexPoint.Item(sqlNO, 0) = lngOrgAiteID Then
                            frmMain.flexPoint.Item(sqlNO, 2) = aryStrings(1)
                            frmMain.flexPoint.Item(sqlNO, 6) = MintDsize_D
                            frmMain.flexPoint.Item(sqlNO, 11) = MintDsize_W
                            frmMain.flexPoint.Item(sqlNO, 12) = MintDsize_H
                            Select Case mcoDuct.intType
                                Case 56
                                    frmMain.flexPoint.Item(sqlNO, 5) = "RA"
                                Case 55
                                    frmMain.flexPoint.Item(sqlNO, 5) = "SA"
                            End Select
                        End If
                    Next
                    ' Rows linked to this part (column 7) on connection number 1 (column 8) get
                    ' the new mark in column 9.
                    For sqlNO = 1 To frmMain.flexPoint.Rows.Count - 1
                        ' Updates points of other parts whose link column 7 holds this figure's
                        ' key, so their stored mark matches the new one.
                        If frmMain.flexPoint.Item(sqlNO, 7) = lngOrgAiteID Then
                            If frmMain.flexPoint.Item(sqlNO, 8) = intGDcnt Then
                                frmMain.flexPoint.Item(sqlNO, 9) = aryStrings(1)
                            End If
                        End If
                    Next

                Else
                    ' With an unchanged product number, the record is not rebuilt. The grids
                    ' receive the mark already held in field 1 and the current duct sizes.
                    lngOrgAiteID = basCommon.CIntSafty(aryStrings(6))
                    intGDcnt = 1
                    For sqlNO = 1 To frmMain.flexBuzai.Rows.Count - 1
                        If frmMain.flexBuzai.Item(sqlNO, 2) = lngOrgAiteID Then
                            frmMain.flexBuzai.Item(sqlNO, 4) = aryStrings(1)
                            frmMain.flexBuzai.Item(sqlNO, 3) = mstrHinban
                            frmMain.flexBuzai.Item(sqlNO, 8) = MintDsize_D
                            frmMain.flexBuzai.Item(sqlNO, 32) = MintDsize_W
                            frmMain.flexBuzai.Item(sqlNO, 33) = MintDsize_H
                        End If
                    Next
                    '100603
                    '1/7用
                    For sqlNO = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(sqlNO, 0) = lngOrgAiteID Then
                            frmMain.flexPoint.Item(sqlNO, 2) = aryStrings(1)
                            frmMain.flexPoint.Item(sqlNO, 6) = MintDsize_D
                            frmMain.flexPoint.Item(sqlNO, 11) = MintDsize_W
                            frmMain.flexPoint.Item(sqlNO, 12) = MintDsize_H
                            Select Case mcoDuct.intType
                                Case 56
                                    frmMain.flexPoint.Item(sqlNO, 5) = "RA"
                                Case 55
                                    frmMain.flexPoint.Item(sqlNO, 5) = "SA"
                            End Select
                        End If
                    Next
                    For sqlNO = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(sqlNO, 7) = lngOrgAiteID Then
                            If frmMain.flexPoint.Item(sqlNO, 8) = intGDcnt Then
                                frmMain.flexPoint.Item(sqlNO, 9) = aryStrings(1)
                            End If
                        End If
                    Next
                    'VHSコード無し RS添付用に変更 07/11/20 add
                End If

                ' A changed supply/exhaust choice re-applies the type and mark even when the
                ' product number is unchanged.
                If cboInOut.Text <> cboInOut.Tag Then
                    Select Case cboInOut.Text
                        Case "給気"
                            intInOut = 1
                        Case "排気"
                            intInOut = 0
                    End Select

                    Select Case aryStrings(4)
                        Case "AirInVHS"
                            mcoDuct.intType = 56
                            mcoDuct.strKigou = "Y"
                            aryStrings(4) = "AirInVHS"
                            aryStrings(1) = "Y"
                            aryStrings(3) = "排気ｸﾞﾘﾙ HS"

                        Case "AirOutVHS"
                            mcoDuct.intType = 55
                            mcoDuct.strKigou = "X"
                            aryStrings(4) = "AirOutVHS"
                            aryStrings(1) = "X"
                            aryStrings(3) = "給気ｸﾞﾘﾙ VHS"

                    End Select

                    '行データの中身を変える
                    mcoDuct.strStrings = ""
                    For sqlNO = 0 To i - 1
                        mcoDuct.strStrings = mcoDuct.strStrings & aryStrings(sqlNO)

                        If sqlNO = i - 1 Then
                            '最後はカンマを書かない
                        Else
                            mcoDuct.strStrings = mcoDuct.strStrings & ","
                        End If

                    Next
                    lngOrgAiteID = basCommon.CIntSafty(aryStrings(6))
                    intGDcnt = 1
                    For sqlNO = 1 To frmMain.flexBuzai.Rows.Count - 1
                        If frmMain.flexBuzai.Item(sqlNO, 2) = lngOrgAiteID Then
                            frmMain.flexBuzai.Item(sqlNO, 4) = aryStrings(1)

                            Select Case mcoDuct.intType
                                Case 56
                                    frmMain.flexBuzai.Item(sqlNO, 5) = "RA"
                                Case 55
                                    frmMain.flexBuzai.Item(sqlNO, 5) = "SA"
                            End Select

                        End If
                    Next

                    '100603
                    '1/7用
                    For sqlNO = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(sqlNO, 0) = lngOrgAiteID Then
                            frmMain.flexPoint.Item(sqlNO, 2) = aryStrings(1)

                            Select Case mcoDuct.intType
                                Case 56
                                    frmMain.flexPoint.Item(sqlNO, 5) = "RA"
                                Case 55
                                    frmMain.flexPoint.Item(sqlNO, 5) = "SA"
                            End Select
                        End If
                    Next

                    For sqlNO = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(sqlNO, 7) = lngOrgAiteID Then
                            If frmMain.flexPoint.Item(sqlNO, 8) = intGDcnt Then
                                frmMain.flexPoint.Item(sqlNO, 9) = aryStrings(1)
                            End If
                        End If
                    Next

                End If

                '2004/11/2 相手方及び新規接続がある場合の処理
                For intMojICnt = 1 To 1
                    If chkSetuzoku(intMojICnt).Checked = True Then
                        lngNowAiteID = mAiteID(intMojICnt)
                        lngNowAiteSubNo = mAiteSubNo(intMojICnt)
                        For sqlNO = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint.Item(sqlNO, 0) = lngNowAiteID And _
                            frmMain.flexPoint.Item(sqlNO, 1) = lngNowAiteSubNo Then
                                frmMain.flexPoint.Item(sqlNO, 7) = 0
                                frmMain.flexPoint.Item(sqlNO, 8) = 0
                                frmMain.flexPoint.Item(sqlNO, 9) = ""
                            End If
                            If frmMain.flexPoint.Item(sqlNO, 7) = lngNowAiteID And _
                            frmMain.flexPoint.Item(sqlNO, 8) = lngNowAiteSubNo Then
                                frmMain.flexPoint.Item(sqlNO, 7) = 0
                                frmMain.flexPoint.Item(sqlNO, 8) = 0
                                frmMain.flexPoint.Item(sqlNO, 9) = ""
                            End If
                        Next
                    End If
                Next
                ' Re-read because the release loop above overwrote nothing in aryStrings but used
                ' other IDs.
                lngOrgAiteID = basCommon.CIntSafty(aryStrings(6))
                '2004/11/2 新規接続がない場合の処理

                If chkNonUse.Visible = True And chkNonUse.Checked = True Then
                    ' Only the first flexPoint row of the part is touched, because of Exit For.
                    For sqlNO = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(sqlNO, 0) = lngOrgAiteID Then
                            ' 9999 marks single use in the link column; only the first point row
                            ' of the part gets it.
                            frmMain.flexPoint.Item(sqlNO, 7) = 9999  '本来は個別であるリストをMAXで設定
                            frmMain.flexPoint.Item(sqlNO, 8) = 0
                            frmMain.flexPoint.Item(sqlNO, 9) = ""
                            Exit For
                        End If
                    Next
                Else
                    ' Only a 9999 marker is reset, so an ordinary link on the part's first point
                    ' row is kept.
                    For sqlNO = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(sqlNO, 0) = lngOrgAiteID Then
                            If frmMain.flexPoint.Item(sqlNO, 7) = 9999 Then
                                frmMain.flexPoint.Item(sqlNO, 7) = 0
                                frmMain.flexPoint.Item(sqlNO, 8) = 0
                                frmMain.flexPoint.Item(sqlNO, 9) = ""
                            End If
                            Exit For
                        End If
                    Next

                End If

                'RS　14/3/11
                schSearchAt = frmMain.flexBuzai.FindRow(CStr(lngOrgAiteID), 1, 2, False, True, False)
                ' Column 12 gets the floor text even when no index is selected.
                frmMain.flexBuzai.Item(schSearchAt, 12) = cboFloor.Text
                If cboFloor.SelectedIndex >= 0 Then
                    ' The floor number is stored 1-based and left unchanged when no floor is
                    ' selected.
                    frmMain.flexBuzai.Item(schSearchAt, 20) = cboFloor.SelectedIndex + 1
                End If
                ' Area number and apply kind come from KobetuChosen, run in
                ' cboKobetu_SelectedIndexChanged. In that handler's scheme, 個別 is 2 and 共用n is 50
                ' + n.
                frmMain.flexBuzai.Item(schSearchAt, 24) = mintAreaNo
                frmMain.flexBuzai.Item(schSearchAt, 25) = mintApplyKbn

                ' The room is rewritten only when its text differs from the tag. Only the first
                ' flexBuzai row with the key is updated.
                If txtRoom.Text <> txtRoom.Tag Then
                    ' The placeholder entry is stored as an empty room name.
                    If txtRoom.Text = " （直接入力）" Then
                        txtRoom.Text = ""
                    End If
                    lngOrgAiteID = basCommon.CIntSafty(aryStrings(6))
                    For sqlNO = 1 To frmMain.flexBuzai.Rows.Count - 1
                        If frmMain.flexBuzai.Item(sqlNO, 2) = lngOrgAiteID Then
                            frmMain.flexBuzai.Item(sqlNO, 13) = txtRoom.Text
                            ' Column 14 gets the room code from lbl6.Tag, or 0 when there is none.
                            If basCommon.CIntSafty(lbl6.Tag) <> 0 Then
                                ' lbl6.Tag is set by RoomComboChosen when a room is picked from
                                ' the list, and cleared when the floor or area changes.
                                frmMain.flexBuzai.Item(sqlNO, 14) = basCommon.CIntSafty(lbl6.Tag)

                            Else
                                frmMain.flexBuzai.Item(sqlNO, 14) = 0

                            End If
                            Exit For
                        End If
                    Next
                End If

                ' The symbol is placed at position 1 only for the second placement entry.
                If cboSetti.SelectedIndex = 1 Then
                    mcoDuct.lngKigouPos = 1
                Else
                    mcoDuct.lngKigouPos = 0
                End If

                lngOrgAiteID = basCommon.CIntSafty(aryStrings(6))

                ' This pass runs on every successful OK, after the branches above. The final
                ' sizes, mark and RA/SA in flexBuzai therefore always follow the figure's current
                ' type and duct sizes.
                For sqlNO = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(sqlNO, 2) = lngOrgAiteID Then '相手が空調機器あるいは換気扇あるいは自然換気口の場合
                        ' The round size is written only when present, but W and H are zeroed
                        ' without a rectangular duct so earlier rectangular sizes do not remain.
                        If MintDsize_D > 0 Then '2004/11/2
                            frmMain.flexBuzai.Item(sqlNO, 8) = MintDsize_D
                        End If
                        If MintDsize_W > 0 Then '2004/11/2
                            frmMain.flexBuzai.Item(sqlNO, 32) = MintDsize_W
                            frmMain.flexBuzai.Item(sqlNO, 33) = MintDsize_H
                        Else '2010.10.21
                            frmMain.flexBuzai.Item(sqlNO, 32) = 0
                            frmMain.flexBuzai.Item(sqlNO, 33) = 0
                        End If
                        frmMain.flexBuzai.Item(sqlNO, 4) = aryStrings(1)
                        Select Case mcoDuct.intType
                        Case 56
                            frmMain.flexBuzai.Item(sqlNO, 5) = "RA"
                        Case 55
                            frmMain.flexBuzai.Item(sqlNO, 5) = "SA"
                        End Select

                    End If
                Next
                '100603
                '1/7用
                For sqlNO = 1 To frmMain.flexPoint.Rows.Count - 1
                    ' In flexPoint, this pass writes only the sizes. Column 5 keeps whatever the
                    ' earlier branches set.
                    If frmMain.flexPoint.Item(sqlNO, 0) = lngOrgAiteID Then '相手が空調機器あるいは換気扇あるいは自然換気口の場合
                        If MintDsize_D > 0 Then '2004/11/2
                            frmMain.flexPoint.Item(sqlNO, 6) = MintDsize_D
                        End If
                        If MintDsize_W > 0 Then '2004/11/2
                            frmMain.flexPoint.Item(sqlNO, 11) = MintDsize_W
                            frmMain.flexPoint.Item(sqlNO, 12) = MintDsize_H
                        Else '2010.10.21
                            frmMain.flexPoint.Item(sqlNO, 11) = 0
                            frmMain.flexPoint.Item(sqlNO, 12) = 0
                        End If
                    End If
                Next

                ''-----  add str 2004/11/01 ゾーン
                mcoDuct.lngValue5 = basCommon.CDblSafty(txtSizeW.Text) / basCommon.CDblSafty(frmMain.lblScalePlanning.Text) '2016/06/08
                mcoDuct.lngValue7 = basCommon.CDblSafty(txtSizeL.Text) / basCommon.CDblSafty(frmMain.lblScalePlanning.Text) '2016/06/08

                'VHS作成処理
                i_RowIdx = 0
                ' FindRow returns -1 when nothing matches; it is folded into 0, and row 0 here
                ' means "no VHS row yet".
                i_RowIdx = frmMain.flexBuzaiVHS.FindRow(CStr(lngOrgAiteID), 1, 1, False, True, False)
                If i_RowIdx < 0 Then i_RowIdx = 0

                dblOrgScale = 0
                GaikeiW = 0
                GaikeiL = 0
                GaikeiH = 0

                'VHSシンボルがない場合行追加
                If i_RowIdx = 0 Then

                    'VHS寸法取得・初期値取得
                    Call basConPointSet.ConPointSetVHS(0, mcoDuct.strHinban, _
                        GaikeiW, GaikeiL, GaikeiH, _
                        dblOrgScale, mcoDuct.intFaceCnt_R, mcoDuct.intFaceCnt_L, _
                        mcoDuct.intFaceCnt_D, mcoDuct.intFaceCnt_U, mcoDuct.ConPointWork, mcoDuct)

                    With frmMain.flexBuzaiVHS
                        ' The new row is appended at the end, and its index becomes the row that
                        ' every later write uses.
                        .Rows.Count += 1
                        i_RowIdx = frmMain.flexBuzaiVHS.Rows.Count - 1

                        ' Column 1 is the key, column 4 the outer height and column 6 the scale
                        ' value. Column 11 starts at 0.
                        .Item(i_RowIdx, 1) = lngOrgAiteID
                        .Item(i_RowIdx, 4) = GaikeiH
                        ' mintSyu 1 marks the new row as supply (SA); anything else as return
                        ' (RA).
                        If mintSyu = 1 Then
                            .Item(i_RowIdx, 5) = "SA"
                        Else
                            .Item(i_RowIdx, 5) = "RA"
                        End If
                        .Item(i_RowIdx, 6) = dblOrgScale
                        .Item(i_RowIdx, 7) = 0  '寸法自動設定(フラグ)-1:設定済み
                        .Item(i_RowIdx, 11) = 0 '0107
                    End With

                End If

                '寸法設定
                With frmMain.flexBuzaiVHS
                    ' Sizes are written to the found or newly added row in both cases.
                    .Item(i_RowIdx, 2) = basCommon.CIntSafty(txtSizeW.Text)
                    .Item(i_RowIdx, 3) = basCommon.CIntSafty(txtSizeL.Text)
                    ' Column 7 is 1 when automatic sizing is chosen, otherwise 0.
                    If optAuto_1.Checked = True Then
                        .Item(i_RowIdx, 7) = 1  '寸法自動設定(フラグ)-1:設定済み
                    Else
                        .Item(i_RowIdx, 7) = 0  '寸法自動設定(フラグ)-1:設定済み
                    End If
                    .Item(i_RowIdx, 8) = basCommon.CIntSafty(txtSizeBoxW.Text)
                    .Item(i_RowIdx, 9) = basCommon.CIntSafty(txtSizeBoxL.Text)
                    .Item(i_RowIdx, 10) = basCommon.CIntSafty(txtSizeBoxH.Text)
                End With

                ' Drops the reference to the edited figure before closing; the changes stay in the
                ' collection and grids.
                mcoDuct = Nothing

                ' Closing raises frmPropX_FormClosing. That handler saves the window position to
                ' L_W when mintInfoWindowSw is 1.
                Me.Close()

            End If

        End If

    End Sub
End Class
