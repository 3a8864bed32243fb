' Handles the OK button of the device property dialog: it checks the user's entries, then writes
' the chosen product and its settings back into the main form's grids (flexSystem, flexBuzai,
' flexPoint, flexBuzaiYuatu) and into the drawing objects held in mcolZukeis. Control runs in one
' pass: the validation blocks leave with Exit Sub; then the selected Zukei and its comma-separated
' record are located; the product change is applied; connection, damper, notch, room, filter and
' in/out settings are stored; hood and "R" part rows and their points and drawing objects are
' created, updated or removed; and the local-notch companion row is maintained. State is shared
' through module fields (mstrHinban, MintDsize, ConPointWork and others), global grids, and the
' shared gcmdMst/gdbRDMst pair, whose reader is closed before the next query. Hontai_Sort and
' Close run only after every write that uses intRow.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid

Partial Public Class frmPropD
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    '機能：OKボタンを押した時の処理(機器:局所換気扇,局所レンジフードファン のみ)
    '
    '履歴:2006/05/30 メーカー品番が一致している時に,コントローラの品番も出すように修正
    '-------------------------------------------------------------------------------
    Private Sub OK_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK_Button.Click

        Dim blnErrChk As Boolean
        Dim i As Short
        Dim intGamen As Short
        Dim BAmunber As Short
        Dim BDan As Short
        Dim lngRow1 As Short
        Dim intCNT As Short
        Dim intErrCount As Short
        Dim intRow As Short
        Dim PGRF_H As Short
        Dim PGRC_H As Short
        Dim blnFComp As Short
        Dim intSetzokuID As Short
        Dim j As Short
        Dim intSetFlg As Short
        Dim intLocalID As Short
        Dim lngRow3 As Short
        Dim lngCnt As Short
        Dim lngZukeiType As Short '////図面タイプ
        Dim intScaleS As Short
        Dim Sy As Single
        Dim dAx As Single
        Dim strFilter As String
        Dim strRes() As String
        Dim strWork As String
        Dim strNOxFilter As String
        Dim strW As String
        Dim ObjAryC As Zukei = Nothing

        Dim sngZeta As Single
        Dim snNotch As Short
        Dim tmpStr As String
        Dim tmpStr2 As String
        Dim sText As String
        Dim slText As String
        Dim intCol As Short
        Dim intAryBR() As String
        Dim intCkp1ID As Short
        Dim intWkID As Short
        Dim intBuzaiRow As Short
        Dim intCkp1Row As Short
        Dim intFLAG As Integer
        Dim intAryCnt As Short
        Dim ints1 As Short
        Dim ints2 As Short
        Dim intCkpRow As Short
        Dim intOldX As Short
        Dim intOldY As Short
        Dim strAryW() As String
        Dim ObjCKP As Zukei
        Dim intSelectNotchX As Integer
        Dim intSelectNotchY As Integer
        Dim strAllSelect As String
        Dim strSS As String
        Dim strFSS As String
        Dim intPointRow As Short
        Dim XX As Short
        Dim RowID As Short
        Dim G_RID As Short
        Dim hDC2 As Integer
        Dim intRev As Short
        Dim lngLoop As Short
        Dim intBuzaiSRow As Short
        Dim intBuzaiKRow As Short
        Dim intBuzaiKID As Short
        Dim intBuzaiSID As Short
        Dim intInOut As Short
        Dim intPGRow As Short
        Dim intPGRow_H As Short
        Dim intPGRow_S As Short
        Dim intBuzaiHRow As Short
        Dim intConnect As Short
        Dim intFound As Short
        Dim LEADObjectKU As AxTalsaZa.AxLEAD
        Dim intKabe As Short
        Dim hDC As Integer
        Dim intPGRF As Short
        Dim intPGRC As Short
        Dim intX As Short
        Dim intY As Short
        Dim intSize As Short
        Dim intAMPro_Sbai As Short
        Dim sngScale As Single
        Dim intBuzaiERow As Short
        Dim intBuzaiRRow As Short
        Dim intBuzaiRID As Short
        Dim intBuzaiEID As Short
        Dim intZumenE As Short
        Dim intPGRow_R As Short
        Dim intPGRow_H2 As Short
        Dim intPGRow_E As Short
        Dim intBuzaiHRow2 As Short
        Dim intZumenNo As Short
        Dim J_S As Short
        Dim sngSize As Single
        Dim strAry2() As String
        Dim intFound2 As Short
        Dim intLocalFlg As Short
        Dim strRTCode As String
        Dim intCODE2_K As Integer
        Dim strCODE2_K As String
        Dim strCODE2_JN As String
        Dim objReportStyle As C1.Win.C1FlexGrid.CellStyle
        Dim intCol2 As Short
        Dim subRange As C1.Win.C1FlexGrid.CellRange

        ' 999 is the starting value and stays in place when no object in mcolZukeis has blnSelect
        ' set.
        lngZukeiType = 999
        strW = ""
        strRes = New String() {}
        ' L_W.ZumenID is 1-based but frmMain.leadMain is indexed from 0, so drawing 2 maps to
        ' leadMain(1); this index is used only for the repaints after a product change.
        intGamen = basFanPlanning.L_W.ZumenID - 1
        ' dAx and Sy start at zero because only the pressure branch passes them to calcYuatu; when
        ' that branch is skipped, the later writes to flexSystem columns 13, 14, 16 and 17 in
        ' pressure mode never happen, and a zero dAx after calcYuatu makes the handler stop.
        dAx = 0
        Sy = 0

        ' Nothing has been written to any grid yet, so leaving here when chkConect returns False
        ' discards the dialog's edits without side effects.
        If Not chkConect() Then
            Exit Sub
        End If

        If cboSW.Visible Then
            ' Or evaluates both sides; an empty text or a SelectedIndex of -1 both count as no
            ' switch chosen.
            If cboSW.Text = "" Or cboSW.SelectedIndex < 0 Then
                MsgBox("スイッチが未選択です。", MsgBoxStyle.Information, "確認")
                Exit Sub
            End If
        End If

        'ζ値チェック
        If mintZetaHand = 1 Then
            ' The hand-entered zeta must lie strictly between 0 and 99; 0 and 99 themselves are
            ' rejected and 98.9 passes. The empty Then branch carries the accepted case.
            sngZeta = CSngSafty(txtZeta.Text)
            If sngZeta > 0 And sngZeta < 99 Then
            Else
                MsgBox("ζ 値を確認してください。" & vbCrLf & "　0 < 「ζ値」 < 99　の値をセットしてください。", MsgBoxStyle.Information, "ζ 値確認")
                txtZeta.Focus()
                Exit Sub
            End If
        End If

        '// 390<<<
        If IsGyoumu12(GetKikiFlg_N(mstrHinban)) = 1 Then
            '// 227
            snNotch = 0
            ' snNotch stays 0 unless the local checkbox is both visible and checked, so the
            ' combination check below runs only when a local notch is in use.
            If chkLocal.Visible = True Then
                If chkLocal.Checked = True Then
                    snNotch = 1
                Else
                    snNotch = 0
                End If
            End If
            If snNotch = 1 Then
                sText = cboNotch.Text '常時ノッチ
                slText = cboNotch_L.Text   '局所ノッチ
                tmpStr = ""
                tmpStr2 = ""
                ' MstHinS22 lists the local notch names allowed for each regular notch name;
                ' single quotes in the combo text are doubled so they stay inside the SQL literal.
                gcmdMst.CommandText = "select * from MstHinS22  WHERE Code2_J_Name ='" & Replace(sText, "'", "''") & "' ORDER BY Code2_K"
                gdbRDMst = gcmdMst.ExecuteReader

                If gdbRDMst.HasRows = False Then
                Else
                    ' A match with the chosen local notch empties tmpStr2 and stops, which means
                    ' the pair is valid. Otherwise tmpStr2 collects every allowed name joined by "
                    ' or ", for example rows A and B with choice C give "A or B". A regular notch
                    ' with no rows at all leaves tmpStr2 empty, so no restriction applies.
                    Do While gdbRDMst.Read
                        If slText = Trim(gdbRDMst("Code2_K_Name").ToString) Then '局所ノッチ項目が同じコード番号内に有る場合ブレーク
                            tmpStr2 = ""
                            Exit Do
                        End If
                        If Trim(tmpStr2) <> "" Then
                            tmpStr2 = tmpStr2 & " or "
                        End If
                        tmpStr2 = tmpStr2 & Trim(gdbRDMst("Code2_K_Name").ToString)
                    Loop
                End If
                ' The reader must be closed before gcmdMst runs another query, both in the
                ' mismatch branch below and later in this handler.
                gdbRDMst.Close()
                '同じコード番号内に局所ノッチがない場合
                If Trim(tmpStr2) <> "" Then
                    tmpStr = "局所ノッチの設定が違います。" & vbCrLf & "　　常時：" & sText & vbCrLf & "　　局所：" & tmpStr2 & vbCrLf & vbCrLf & "上記の組合せにしてください。"
                    MsgBox(tmpStr, MsgBoxStyle.Information, "ノッチ組合せチェック")
                    ' On a mismatch the local notch combo and its parallel list are refilled from
                    ' the same query, name and Code2_K at the same index, so the user can only
                    ' pick an allowed pair when retrying.
                    cboNotch_L.Items.Clear()
                    lstNotch_L.Items.Clear()
                    gcmdMst.CommandText = "select * from MstHinS22  WHERE Code2_J_Name ='" & Replace(sText, "'", "''") & "' ORDER BY Code2_K"
                    gdbRDMst = gcmdMst.ExecuteReader

                    If gdbRDMst.HasRows = False Then
                    Else
                        Do While gdbRDMst.Read
                            cboNotch_L.Items.Add(Trim(gdbRDMst("Code2_K_Name").ToString))
                            lstNotch_L.Items.Add(Trim(gdbRDMst("Code2_K").ToString))
                        Loop
                    End If
                    gdbRDMst.Close()
                    cboNotch_L.Focus()
                    Exit Sub
                End If
            End If
        End If
        '// 390>>>

        'スプライン曲線描画時の属性を決定する
        If frmMain.mintYuuatuSangyou >= 1 Then
            intCol = 0
            ' flexSystem2 is resized to match flexSystem and every cell from row 1 onward is
            ' copied; row 0 is not copied.
            frmMain.flexSystem2.Cols.Count = frmMain.flexSystem.Cols.Count
            frmMain.flexSystem2.Rows.Count = frmMain.flexSystem.Rows.Count
            For lngCnt = 1 To frmMain.flexSystem.Rows.Count - 1
                For intCol = 0 To frmMain.flexSystem.Cols.Count - 1
                    frmMain.flexSystem2.Item(lngCnt, intCol) = frmMain.flexSystem.Item(lngCnt, intCol)
                Next
            Next

            '部材リストエリアの部材情報を設定する
            gstrYuatuBuzai0 = lblHoodHinban.Text
            ' Each of the three member globals holds its label text only when the matching "_1"
            ' option is chosen and is empty otherwise; all of them, gintYuatuBuzaiGF and
            ' gintRoofUnit are set before calcYuatu is called.
            If optBuzai1_1.Checked = True Then
                gstrYuatuBuzai1 = Trim(lblBuzai1.Text)
            Else
                gstrYuatuBuzai1 = ""
            End If
            If optBuzai2_1.Checked = True Then
                gstrYuatuBuzai2 = Trim(lblBuzai2.Text)
            Else
                gstrYuatuBuzai2 = ""
            End If
            If optBuzai3_1.Checked = True Then
                gstrYuatuBuzai3 = Trim(lblBuzai3.Text)
            Else
                gstrYuatuBuzai3 = ""
            End If
            '部材リストエリアのGFルーバー情報を設定する
            If optGF_0.Checked = True Then
                gintYuatuBuzaiGF = 1
            Else
                gintYuatuBuzaiGF = 0
            End If
            ' gintRoofUnit is 1 only for mintYuuatuSangyou = 3; the values 1 and 2 give 0.
            If frmMain.mintYuuatuSangyou = 3 Then
                gintRoofUnit = 1
            Else
                gintRoofUnit = 0
            End If
            ' Assigning Text selects the combo item with that text, so SelectedIndex + 1 is the
            ' 1-based notch number; when no item matches, SelectedIndex is -1 and the global
            ' receives 0.
            cboNotchAll.Text = cboNotch.Text
            gintSelectNotchY = cboNotchAll.SelectedIndex + 1
            Call calcYuatu(mstrHinban, dAx, Sy)
            ' dAx is read back after calcYuatu; a result of exactly 0 is treated as out of range
            ' for the chosen members and aborts before any save.
            If dAx = 0 Then
                strWork = "選択された組合せでは 能力外（部材抵抗が大きすぎる）の為、" & vbCrLf & "部材の変更 または 機種の変更をして下さい。"
                MsgBox(strWork, MsgBoxStyle.Information, "風量計算ﾁｪｯｸ")
                Exit Sub
            End If
            ' The calculated airflow replaces the typed value with one decimal, for example 123.46
            ' is shown as "123.5", and this text is what the airflow check and flow storage later
            ' read.
            txtFanQ.Text = Format(dAx, "0.0")
        End If

        '部屋設定必須チェック
        If MintKobetu = 1 Then
            ' A room ID of 0 in lbl6.Tag or an empty room combo rejects an individual (MintKobetu
            ' = 1) setting; both sides of Or are evaluated.
            If CIntSafty(lbl6.Tag) = 0 Or cboRoom.Text = "" Then
                strWork = "部屋名が未設定です。リストより選択してください。" & vbCrLf & "　※ 換気計算の判定が正しく出来なくなります。"
                MsgBox(strWork, MsgBoxStyle.Information, "「個別」部屋設定ﾁｪｯｸ")
                Exit Sub
            End If
        End If

        If lstBR.Visible = True Then
            ' The number of checked bath connections must lie between mintBR.MinCnt and
            ' mintBR.MaxCnt inclusive; for example with limits 1 and 2, three checks or none are
            ' refused.
            If lstBR.CheckedIndices.Count > frmMain.mintBR.MaxCnt Then
                strWork = "浴室の 最大接続口数は、" & CStr(frmMain.mintBR.MaxCnt) & " 個です。" & vbCrLf & "浴室接続位置を確認して下さい。"
                MsgBox(strWork, MsgBoxStyle.Information, "接続ﾁｪｯｸ")
                Exit Sub
            End If

            If lstBR.CheckedIndices.Count < frmMain.mintBR.MinCnt Then
                strWork = "浴室の 最低接続口数は、" & CStr(frmMain.mintBR.MinCnt) & " 個です。" & vbCrLf & "浴室接続位置を確認して下さい。"
                MsgBox(strWork, MsgBoxStyle.Information, "接続ﾁｪｯｸ")
                Exit Sub
            End If

            ' ReDim (3) gives four slots, indexes 0 to 3; only 0 to 2 are blanked and the checked
            ' item texts fill them in order.
            ReDim intAryBR(3)

            For i = 0 To 2
                intAryBR(i) = ""
            Next

            For i = 0 To lstBR.CheckedIndices.Count - 1
                intAryBR(i) = CStr(lstBR.CheckedItems.Item(i))
            Next

            ' Data rows of flexSetuzoku start at row 2. For each sub-connection row marked in
            ' column 9, its name is built from column 0 and column 1, for example "A" and 1 give
            ' "A1", and compared with every checked bath item; a match means a bath connection was
            ' marked unused and the save is refused.
            For lngCnt = 2 To flexSetuzoku.Rows.Count - 1
                If CIntSafty(flexSetuzoku.Item(lngCnt, SetuzokuIndex.SubNo)) >= 1 Then
                    If flexSetuzoku.Item(lngCnt, 9) = True Then
                        For i = 0 To lstBR.CheckedIndices.Count - 1
                            If intAryBR(i) = flexSetuzoku.Item(lngCnt, 0) & CStr(flexSetuzoku.Item(lngCnt, 1)) Then
                                strWork = "浴室に設定した接続口 「" & intAryBR(i) & "」 は、未使用にできません。" & vbCrLf & "未使用のチェックをはずして下さい。"
                                MsgBox(strWork, MsgBoxStyle.Information, "接続ﾁｪｯｸ")
                                Exit Sub
                            End If
                        Next
                    End If
                End If
            Next lngCnt
        End If

        ' Only the first selected drawing object is taken; its record string carries the IDs that
        ' link it to the grid rows.
        For Each ObjAryC In mcolZukeis
            If ObjAryC.blnSelect = True Then
                lngZukeiType = ObjAryC.intType     '選択図面のﾀｲﾌﾟを取得
                Exit For
            End If
        Next

        ' SplitStringByDelimiter fills strRes and returns the field count in j; j is reused by
        ' every later rebuild of this record, so the rebuilds keep the same number of fields.
        j = SplitStringByDelimiter(ObjAryC.strStrings, strRes, ",")   'データを分割

        ' A record with at most one field has none of the ID fields, so the dialog closes without
        ' saving.
        If j <= 1 Then
            ObjAryC = Nothing
            Me.Close()
            Exit Sub
        End If
        ' Field 5 of the record is the main-unit ID and field 6 the device (buzai) ID; both key
        ' the grid searches that follow.
        basSetDuctA.mintHontaiID = CShort(strRes(5))
        dintBuzaiID = CShort(strRes(6))
        intScaleS = CShort(ObjAryC.Scale_S)

        ' C1FlexGrid FindRow arguments are text, start row 1, column 9, not case-sensitive,
        ' whole-cell match, no wrap; -1 means not found.
        intRow = frmMain.flexSystem.FindRow(CStr(dintBuzaiID), 1, 9, False, True, False) '器材テーブルのデータと同期するため対象レコードを抽出
        frmMain.flexSystem.Row = intRow

        ' The airflow entry is required only when a fan type is set and column 29 of the device
        ' row is none of 9, 90, 35, 350, 11, 14, 92 or 920, and pressure mode is not 1. For
        ' example column 29 = 5, mode 0 and an airflow of 0 stops here with the focus on txtFanQ.
        If frmMain.mintFanType > 0 Then
            Select Case frmMain.flexSystem.Item(intRow, 29)
                Case 9, 90, 35, 350
                    '風量未入力はOK
                Case 11, 14
                    '風量未入力はOK
                Case Else
                    If frmMain.mintYuuatuSangyou = 1 Then
                    Else
                        Select Case frmMain.flexSystem.Item(intRow, 29)
                            Case 92, 920
                                '風量未入力はOK
                            Case Else
                                If CSngSafty(txtFanQ.Text) = 0 Then
                                    strWork = "風量を入力して下さい。"
                                    MsgBox(strWork, MsgBoxStyle.Information, "風量ﾁｪｯｸ")
                                    txtFanQ.Focus()
                                    Exit Sub
                                End If
                        End Select
                    End If
            End Select
        End If

        ' lngRow1 is the device's row in flexBuzai, found by its ID in column 2; most later
        ' flexBuzai writes for the device go through this index.
        lngRow1 = frmMain.flexBuzai.FindRow(CStr(dintBuzaiID), 1, 2, False, True, False)  '対象器材の器材ID取得
        frmMain.flexBuzai.Row = lngRow1

        intSetzokuID = CShort(frmMain.flexSystem.Item(intRow, 11))     '接続口

        ' The product code differs from the one kept in lblHinban.Tag, so the record fields, grid
        ' columns and geometry are rewritten for the new product and the duct calculation flag
        ' mintDuctCalc is cleared.
        If mstrHinban <> lblHinban.Tag Then
            frmMain.mintDuctCalc = 0
            strRes(7) = mstrHinban '品番
            strRes(2) = CStr(MintKikiType)
            strRes(1) = MstrKigou
            strRes(3) = mstrHinmei
            strRes(10) = CStr(mintShapeType)

            ' The record is rebuilt from strRes: fields 0 to j-1 joined by commas with none after
            ' the last, for example j = 12 gives 12 fields and 11 commas; fields not assigned
            ' above keep their old text.
            ObjAryC.strStrings = ""

            For i = 0 To j - 1
                ObjAryC.strStrings = ObjAryC.strStrings & strRes(i)
                If i = j - 1 Then
                Else
                    ObjAryC.strStrings = ObjAryC.strStrings & ","
                End If
            Next
            '' 器種区分のデータ格納
            ObjAryC.lngKikiType = MintKikiType
            '' サイズ区分のデータ格納
            ObjAryC.lngDsize = MintDsize
            ObjAryC.strKigou = MstrKigou
            ObjAryC.strHinban = mstrHinban
            frmMain.flexSystem.Item(intRow, 1) = mstrHinban
            frmMain.flexSystem.Item(intRow, 4) = MintDsize
            frmMain.flexSystem.Item(intRow, 11) = MintKikiType
            frmMain.flexSystem.Item(intRow, 12) = mstrHinmei
            frmMain.flexSystem.Item(intRow, 22) = MstrColor

            ' Columns 15, 18 and 21 all take the same 1-based notch number here; for products
            ' where IsGyoumu10 returns 1 they are overwritten just below with the split notch
            ' code.
            cboNotchAll.Text = cboNotch.Text
            frmMain.flexSystem.Item(intRow, 15) = cboNotchAll.SelectedIndex + 1
            frmMain.flexSystem.Item(intRow, 18) = cboNotchAll.SelectedIndex + 1
            frmMain.flexSystem.Item(intRow, 21) = cboNotchAll.SelectedIndex + 1

            ' Column 27 holds a controller product code only for products where IsSizen_Ten
            ' returns 1 and getLVHinban_INI returns a code; the code chosen in the dialog
            ' (mstrLVHinban) wins over the INI value, and every other case clears the column.
            If lngRow1 <> -1 Then
                If IsSizen_Ten(GetKikiFlg_N(mstrHinban)) = 1 Then
                    Dim strTmpLVHinban As String
                    strTmpLVHinban = ""
                    strTmpLVHinban = getLVHinban_INI(mstrHinban) 'コントローラー対応品番を取得
                    If Trim(strTmpLVHinban) <> "" Then
                        If Trim(mstrLVHinban) <> "" Then
                            frmMain.flexBuzai.Item(lngRow1, 27) = mstrLVHinban
                        Else
                            frmMain.flexBuzai.Item(lngRow1, 27) = strTmpLVHinban
                        End If
                    Else
                        frmMain.flexBuzai.Item(lngRow1, 27) = ""
                    End If
                Else
                    frmMain.flexBuzai.Item(lngRow1, 27) = ""
                End If
            End If

            intFLAG = GetKikiFlg_N(mstrHinban)
            ' For these products the notch is stored as a code: the combo index selects the code
            ' in the parallel list lstNotch10, which is reloaded from the "Gyoumu12" set first
            ' when IsGyoumu12 returns 1 so the indexes line up. The code is padded to four digits
            ' and split, for example 305 becomes "0305", so column 18 gets 3, column 15 gets 5 and
            ' column 21 gets 305.
            If IsGyoumu10(intFLAG) = 1 Then
                intSelectNotchX = 0
                intSelectNotchY = 0
                strAllSelect = ""
                strFSS = ""
                strSS = ""
                intSelectNotchX = cboNotch.SelectedIndex
                If IsGyoumu12(intFLAG) = 1 Then
                    Call SetCodeFigureforCombo("Gyoumu12", "Name", cboNotchAll)
                    Call SetCodeFigureforList("Gyoumu12", "Code2", lstNotch10)
                End If
                cboNotchAll.Text = cboNotch.Text
                intSelectNotchX = cboNotchAll.SelectedIndex
                intSelectNotchY = CInt(lstNotch10.Items.Item(intSelectNotchX))
                strAllSelect = Format(intSelectNotchY, "0000")
                strFSS = strAllSelect.Substring(0, 2)
                strSS = strAllSelect.Substring(2, 2)
                frmMain.flexSystem.Item(intRow, 15) = CLngSafty(strSS)
                frmMain.flexSystem.Item(intRow, 18) = CLngSafty(strFSS)
                frmMain.flexSystem.Item(intRow, 21) = CLngSafty(strAllSelect)
            End If

            ' Column 31 is reset to 0 here and rebuilt further down by the in/out, bath rotation
            ' and ventilation steps.
            frmMain.flexSystem.Item(intRow, 29) = MintKikiType
            frmMain.flexSystem.Item(intRow, 30) = CStr(frmHinSelect.MintKikiFlg_N)
            frmMain.flexSystem.Item(intRow, 31) = 0
            ints1 = 0
            ints2 = 0
            ' GetNotch_Calc_Setting is given the new product code and returns the two values
            ' stored in columns 19 and 20; both start at 0 before the call.
            Call GetNotch_Calc_Setting(mstrHinban, ints1, ints2)
            frmMain.flexSystem.Item(intRow, 19) = ints1
            frmMain.flexSystem.Item(intRow, 20) = ints2

            ' Column 11 was just set to MintKikiType, so intSetzokuID is read again to follow the
            ' new product.
            intSetzokuID = CShort(frmMain.flexSystem.Item(intRow, 11))

            frmMain.flexBuzai.Item(lngRow1, 3) = mstrHinban
            frmMain.flexBuzai.Item(lngRow1, 8) = MintDsize

            ' Object types 6, 9 and 5 keep their geometry; for every other type the dialog sizes
            ' are divided by the drawing scale in lblScalePlanning, for example a width of 600 at
            ' scale 20 gives lngValue5 = 30.
            If ObjAryC.intType = 6 Or ObjAryC.intType = 9 Or ObjAryC.intType = 5 Then
            Else
                ObjAryC.lngValue7 = CDblSafty(CStr(mintSizeD)) / CDblSafty(frmMain.lblScalePlanning.Text)
                ObjAryC.lngValue5 = CDblSafty(CStr(mintSizeW)) / CDblSafty(frmMain.lblScalePlanning.Text)
                ' The three blocks below run in order and later ones override earlier ones: bath
                ' width and depth replace the interval and size in lngValue3/4, and when
                ' mintTen_BM is at least 100 with an interval but size 0, lngValue3 becomes the
                ' scaled interval and lngValue4 becomes 0.
                If mintTen_BM > 0 And mintTen_Interval > 0 And mintTen_Size > 0 Then
                    ObjAryC.lngValue3 = CDblSafty(CStr(mintTen_Interval)) / CDblSafty(frmMain.lblScalePlanning.Text)
                    ObjAryC.lngValue4 = CDblSafty(CStr(mintTen_Size)) / CDblSafty(frmMain.lblScalePlanning.Text)
                    ObjAryC.lngValue8 = mintTen_BM
                End If
                If mintBathSizeW > 0 And mintBathSizeD > 0 Then
                    ObjAryC.lngValue3 = CDblSafty(CStr(mintBathSizeW)) / CDblSafty(frmMain.lblScalePlanning.Text)
                    ObjAryC.lngValue4 = CDblSafty(CStr(mintBathSizeD)) / CDblSafty(frmMain.lblScalePlanning.Text)
                End If
                If mintTen_BM >= 100 And mintTen_Interval > 0 And mintTen_Size = 0 Then
                    ObjAryC.lngValue3 = CDblSafty(CStr(mintTen_Interval)) / CDblSafty(frmMain.lblScalePlanning.Text)
                    ObjAryC.lngValue4 = 0
                    ObjAryC.lngValue8 = mintTen_BM
                End If
            End If

            ' All 20 point positions are zeroed and the connection descriptions copied from the
            ' form's ConPointWork; only positions whose X is positive after the repaint below are
            ' copied back, so stale coordinates are not carried over.
            For i = 0 To 19
                ObjAryC.RAPointWork(i).X = 0
                ObjAryC.RAPointWork(i).Y = 0
                ObjAryC.ConPointWork(i) = ConPointWork(i)
            Next

            ObjAryC.intFaceCnt_R = mintFaceCnt_R
            ObjAryC.intFaceCnt_L = mintFaceCnt_L
            ObjAryC.intFaceCnt_U = mintFaceCnt_U
            ObjAryC.intFaceCnt_D = mintFaceCnt_D
            ObjAryC.intFaceCnt_C = mintFaceCnt_C

            frmMain.leadMain(intGamen).ForceRepaint()

            ' When the object's first coordinate pair is negative the drawing is repainted a
            ' second time.
            If ObjAryC.lngValue1 < 0 Or ObjAryC.lngValue2 < 0 Then
                frmMain.leadMain(intGamen).ForceRepaint()
            End If

            ' Point index i corresponds to flexSetuzoku row i + 2, because lngCnt advances on
            ' every pass whether or not the point was written.
            If flexSetuzoku.Rows.Count > 2 Then
                lngCnt = 2
                For lngRow3 = 0 To 19
                    If ObjAryC.RAPointWork(lngRow3).X > 0 Then
                        flexSetuzoku.Item(lngCnt, 15) = ObjAryC.RAPointWork(lngRow3).X
                        flexSetuzoku.Item(lngCnt, 16) = ObjAryC.RAPointWork(lngRow3).Y
                    End If
                    lngCnt = lngCnt + 1
                Next lngRow3
            End If

            'ポイントリストから器材行のレコードを削除
            For lngRow3 = frmMain.flexPoint.Rows.Count - 1 To 1 Step -1
                If frmMain.flexPoint.Item(lngRow3, 0) = dintBuzaiID Then
                    frmMain.flexPoint.RemoveItem(lngRow3)
                End If
            Next

            If flexSetuzoku.Rows.Count > 2 Then
                ' Each point with a nonzero X becomes a new flexPoint row: column 0 is the device
                ' ID, column 1 the 1-based sequence i + 1, columns 3 to 6 and 11 to 12 come from
                ' the drawing, and the link columns 7 to 9 are copied from flexSetuzoku columns 12
                ' to 14 of row i + 2.
                For i = 0 To 20
                    lngRow3 = i + 2
                    If ObjAryC.RAPointWork(i).X <> 0 Then
                        frmMain.flexPoint.Rows.Count += 1
                        lngCnt = frmMain.flexPoint.Rows.Count - 1

                        frmMain.flexPoint.Item(lngCnt, 0) = dintBuzaiID               '器材ID
                        frmMain.flexPoint.Item(lngCnt, 1) = i + 1                     '連番
                        frmMain.flexPoint.Item(lngCnt, 2) = ObjAryC.strKigou          '記号(図面種類)
                        frmMain.flexPoint.Item(lngCnt, 3) = ObjAryC.RAPointWork(i).X  'X
                        frmMain.flexPoint.Item(lngCnt, 4) = ObjAryC.RAPointWork(i).Y  'Y
                        frmMain.flexPoint.Item(lngCnt, 5) = ObjAryC.ConPointWork(i).Syu
                        frmMain.flexPoint.Item(lngCnt, 6) = ObjAryC.ConPointWork(i).Dsize
                        frmMain.flexPoint.Item(lngCnt, 11) = ObjAryC.ConPointWork(i).DsizeW
                        frmMain.flexPoint.Item(lngCnt, 12) = ObjAryC.ConPointWork(i).DsizeH
                        ' The first point's duct width and height are also kept on the device row
                        ' in flexBuzai columns 32 and 33.
                        If i = 0 Then
                            frmMain.flexBuzai.Item(lngRow1, 32) = ObjAryC.ConPointWork(i).DsizeW
                            frmMain.flexBuzai.Item(lngRow1, 33) = ObjAryC.ConPointWork(i).DsizeH
                        End If
                        frmMain.flexPoint.Item(lngCnt, 7) = flexSetuzoku.Item(lngRow3, 12)
                        frmMain.flexPoint.Item(lngCnt, 8) = flexSetuzoku.Item(lngRow3, 13)
                        frmMain.flexPoint.Item(lngCnt, 9) = flexSetuzoku.Item(lngRow3, 14)
                    End If
                Next i
            End If

            intBuzaiRow = 0
            For i = 1 To frmMain.flexPoint.Rows.Count - 1
                ' START and END rows whose link points at this device under its kigou are detached
                ' by zeroing columns 7 and 8 and blanking 9; ObjAryC.strKigou already holds the
                ' new kigou at this point, and intBuzaiRow counts the detached rows.
                If (frmMain.flexPoint.Item(i, 7) = dintBuzaiID And frmMain.flexPoint.Item(i, 9) = ObjAryC.strKigou) And _
                        (frmMain.flexPoint.Item(i, 2) = "START" Or frmMain.flexPoint.Item(i, 2) = "END") Then
                    frmMain.flexPoint.Item(i, 7) = 0
                    frmMain.flexPoint.Item(i, 8) = 0
                    frmMain.flexPoint.Item(i, 9) = ""
                    intBuzaiRow = intBuzaiRow + 1
                End If
            Next i

            '' ◆ EA, RA 座標セット部
            intCkpRow = 0
            intCkp1Row = 0
            ObjCKP = Nothing
            strAryW = New String() {}
            ' For every point of this device that links to another item (column 7), the partner's
            ' first flexPoint row is found and that row and the next one are checked for the
            ' sequence given in column 8, so the match is only found when it is among the
            ' partner's first two rows.
            For i = 1 To frmMain.flexPoint.Rows.Count - 1
                If frmMain.flexPoint.Item(i, 0) = dintBuzaiID And _
                   frmMain.flexPoint.Item(i, 2) = ObjAryC.strKigou Then

                    If frmMain.flexPoint.Item(i, 7) <> 0 Then 'フロア接続区分はゼロでない時

                        intCkp1ID = CShort(frmMain.flexPoint.Item(i, 7))

                        '接続先の行番号を検索する
                        intCkpRow = frmMain.flexPoint.FindRow(CStr(intCkp1ID), 1, 0, False, True, False)

                        If intCkpRow <> -1 Then
                            For intCkp1Row = 0 To 1
                                If frmMain.flexPoint.Item(intCkpRow + intCkp1Row, 1) = frmMain.flexPoint.Item(i, 8) Then
                                    ' The partner point's old position is kept so the drawn line
                                    ' ends can be matched, then the partner is moved to this
                                    ' device's new position and linked back to it through columns
                                    ' 7 to 9.
                                    intOldX = CShort(frmMain.flexPoint.Item(intCkpRow + intCkp1Row, 3))
                                    intOldY = CShort(frmMain.flexPoint.Item(intCkpRow + intCkp1Row, 4))
                                    frmMain.flexPoint.Item(intCkpRow + intCkp1Row, 3) = frmMain.flexPoint.Item(i, 3)
                                    frmMain.flexPoint.Item(intCkpRow + intCkp1Row, 4) = frmMain.flexPoint.Item(i, 4)
                                    frmMain.flexPoint.Item(intCkpRow + intCkp1Row, 7) = frmMain.flexPoint.Item(i, 0)
                                    frmMain.flexPoint.Item(intCkpRow + intCkp1Row, 8) = frmMain.flexPoint.Item(i, 1)
                                    frmMain.flexPoint.Item(intCkpRow + intCkp1Row, 9) = frmMain.flexPoint.Item(i, 2)
                                    intCkp1ID = CShort(frmMain.flexPoint.Item(i, 7))
                                    ' Only type 43 objects whose record field 6 equals the partner
                                    ' ID are moved; the string field is compared with the number
                                    ' under Option Strict Off coercion, and whichever end
                                    ' (lngValue1/2 or lngValue3/4) sat exactly at the old position
                                    ' is moved to the new one, only the first match being changed.
                                    For Each ObjCKP In mcolZukeis
                                        If ObjCKP.intType = 43 Then
                                            intAryCnt = SplitStringByDelimiter(ObjCKP.strStrings, strAryW, ",")
                                            intWkID = CIntSafty(strAryW(6))
                                            If strAryW(6) = intCkp1ID Then
                                                If intOldX = ObjCKP.lngValue1 And intOldY = ObjCKP.lngValue2 Then
                                                    ObjCKP.lngValue1 = CInt(frmMain.flexPoint.Item(i, 3))
                                                    ObjCKP.lngValue2 = CInt(frmMain.flexPoint.Item(i, 4))
                                                    Exit For
                                                End If
                                                If intOldX = ObjCKP.lngValue3 And intOldY = ObjCKP.lngValue4 Then
                                                    ObjCKP.lngValue3 = CInt(frmMain.flexPoint.Item(i, 3))
                                                    ObjCKP.lngValue4 = CInt(frmMain.flexPoint.Item(i, 4))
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
            Next i
        Else
            ' With the product unchanged only the controller code in column 27 is refreshed, by
            ' the same rule as in the branch above.
            If lngRow1 <> -1 Then
                If IsSizen_Ten(GetKikiFlg_N(mstrHinban)) = 1 Then 'メーカー品番が表示されているもの
                    Dim strTmpLVHinban As String
                    strTmpLVHinban = ""
                    strTmpLVHinban = getLVHinban_INI(mstrHinban)
                    If Trim(strTmpLVHinban) <> "" Then
                        If Trim(mstrLVHinban) <> "" Then
                            frmMain.flexBuzai.Item(lngRow1, 27) = mstrLVHinban
                        Else
                            frmMain.flexBuzai.Item(lngRow1, 27) = strTmpLVHinban
                        End If
                    Else
                        frmMain.flexBuzai.Item(lngRow1, 27) = ""
                    End If
                Else
                    frmMain.flexBuzai.Item(lngRow1, 27) = ""
                End If
            End If
        End If

        intErrCount = 0
        For intCNT = 2 To flexSetuzoku.Rows.Count - 1
            ' Column 8 is read into a Boolean under On Error Resume Next only to test the cell; a
            ' value that cannot convert, such as empty text, sets intErrCount and the row is
            ' skipped instead of raising an error.
            On Error Resume Next
            blnErrChk = flexSetuzoku.Item(intCNT, 8) 'ｴﾗｰｶｳﾝﾀｰ
            If Err.Number <> 0 Then
                intErrCount = 1
            Else
                intErrCount = 0
            End If
            On Error GoTo 0
            If intErrCount = 0 Then
                If flexSetuzoku.Item(intCNT, 8) = True Then
                    ' For a connection marked in column 8 the target (item BAmunber, sequence BDan
                    ' from columns 12 and 13) is disconnected in both directions: the target's own
                    ' point row and any point row that links to it have columns 7 to 9 cleared.
                    BAmunber = CShort(flexSetuzoku.Item(intCNT, 12))
                    BDan = CShort(flexSetuzoku.Item(intCNT, 13))
                    For i = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(i, 0) = BAmunber And frmMain.flexPoint.Item(i, 1) = BDan Then
                            frmMain.flexPoint.Item(i, 7) = 0
                            frmMain.flexPoint.Item(i, 8) = 0
                            frmMain.flexPoint.Item(i, 9) = ""
                        End If
                        If frmMain.flexPoint.Item(i, 7) = BAmunber And frmMain.flexPoint.Item(i, 8) = BDan Then
                            frmMain.flexPoint.Item(i, 7) = 0
                            frmMain.flexPoint.Item(i, 8) = 0
                            frmMain.flexPoint.Item(i, 9) = ""
                        End If
                    Next
                End If
            End If
        Next intCNT

        '-----ﾀﾞﾝﾊﾟｰ処理
        For intCNT = 2 To flexSetuzoku.Rows.Count - 1
            BAmunber = CShort(flexSetuzoku.Item(intCNT, 12))
            BDan = CShort(flexSetuzoku.Item(intCNT, 13))
            ' When a fan type is set and the row gives no target sequence, the link stored on this
            ' device's first flexPoint row is used as the target instead.
            If frmMain.mintFanType > 0 And BDan = 0 Then
                intPointRow = frmMain.flexPoint.FindRow(CStr(dintBuzaiID), 1, 0, False, True, False)
                If intPointRow <> -1 Then
                    BAmunber = CShort(frmMain.flexPoint.Item(intPointRow, 7))
                    BDan = CShort(frmMain.flexPoint.Item(intPointRow, 8))
                End If
            End If
            On Error Resume Next
            blnErrChk = flexSetuzoku.Item(intCNT, 9) 'ｴﾗｰｶｳﾝﾀｰ
            If Err.Number <> 0 Then
                intErrCount = 1
            Else
                intErrCount = 0
            End If
            On Error GoTo 0
            If intErrCount = 0 Then
                ' A connection marked in column 9 clears its old target's link and marks this
                ' device's point whose sequence equals column 11 with link 9999, sequence 0 and
                ' kind "Z".
                If flexSetuzoku.Item(intCNT, 9) = True Then
                    For i = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(i, 0) = BAmunber And frmMain.flexPoint.Item(i, 1) = BDan Then
                            frmMain.flexPoint.Item(i, 7) = 0
                            frmMain.flexPoint.Item(i, 8) = 0
                            frmMain.flexPoint.Item(i, 9) = ""
                        End If
                        If frmMain.flexPoint.Item(i, 0) = dintBuzaiID And frmMain.flexPoint.Item(i, 1) = flexSetuzoku.Item(intCNT, 11) Then
                            frmMain.flexPoint.Item(i, 7) = 9999
                            frmMain.flexPoint.Item(i, 8) = 0
                            frmMain.flexPoint.Item(i, 9) = "Z"
                        End If
                    Next
                Else
                    ' Unmarking removes the 9999 marker from this device's point with the sequence
                    ' in column 11, but only when the stored target is 9999.
                    If BAmunber = 9999 Then '単段
                        For i = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint.Item(i, 0) = dintBuzaiID Then
                                If frmMain.flexPoint.Item(i, 1) = flexSetuzoku.Item(intCNT, 11) Then
                                    frmMain.flexPoint.Item(i, 7) = 0
                                    frmMain.flexPoint.Item(i, 8) = 0
                                    frmMain.flexPoint.Item(i, 9) = ""
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        Next intCNT

        '-----パイプ
        If frmMain.mintPaipe9 = 1 Or frmMain.mintFanType = 12 Then
            On Error Resume Next
            blnErrChk = flexSetuzoku.Item(2, 10) 'ｴﾗｰｶｳﾝﾀｰ
            If Err.Number <> 0 Then
                intErrCount = 1
            Else
                intErrCount = 0
            End If
            On Error GoTo 0
            If intErrCount = 0 Then
                If flexSetuzoku.Item(2, 10) = True Then
                    frmMain.flexBuzai.Item(lngRow1, 22) = 1
                Else
                    frmMain.flexBuzai.Item(lngRow1, 22) = 0
                End If
            Else
                frmMain.flexBuzai.Item(lngRow1, 22) = 0
            End If
        Else
            frmMain.flexBuzai.Item(lngRow1, 22) = 0
        End If

        ' The colour column is written only when the chosen colour differs from the one shown in
        ' lblColor.
        If MstrColor <> lblColor.Text Then
            frmMain.flexSystem.Item(intRow, 22) = MstrColor
        End If

        '-----ノッチ
        cboNotchAll.Text = cboNotch.Text
        ' When the notch changed since the dialog opened (kept in cboNotch.Tag), record field 9
        ' gets the 1-based notch number and the record is rebuilt from the same strRes array, so
        ' changes made to it in the product branch are kept.
        If cboNotch.Text <> cboNotch.Tag Then
            strRes(9) = CStr(cboNotchAll.SelectedIndex + 1)
            ObjAryC.strStrings = ""

            For i = 0 To j - 1
                ObjAryC.strStrings = ObjAryC.strStrings & strRes(i)
                If i = j - 1 Then
                Else
                    ObjAryC.strStrings = ObjAryC.strStrings & ","
                End If
            Next

            cboNotchAll.Text = cboNotch.Text
            frmMain.flexSystem.Item(intRow, 15) = cboNotchAll.SelectedIndex + 1
            frmMain.flexSystem.Item(intRow, 18) = cboNotchAll.SelectedIndex + 1
            frmMain.flexSystem.Item(intRow, 21) = cboNotchAll.SelectedIndex + 1

            intFLAG = GetKikiFlg_N(mstrHinban)
            If IsGyoumu10(intFLAG) = 1 Then
                intSelectNotchX = 0
                intSelectNotchY = 0
                strAllSelect = ""
                strFSS = ""
                strSS = ""
                intSelectNotchX = cboNotch.SelectedIndex
                ' The Gyoumu12 list is reloaded only when the row's column 2 is not "局所"; the
                ' padded code is split as above and record field 9 is replaced by the code itself
                ' instead of the index, with a second rebuild.
                If IsGyoumu12(intFLAG) = 1 Then
                    If frmMain.flexSystem.Item(intRow, 2) = "局所" Then
                    Else
                        Call SetCodeFigureforCombo("Gyoumu12", "Name", cboNotchAll)
                        Call SetCodeFigureforList("Gyoumu12", "Code2", lstNotch10)
                    End If
                End If
                cboNotchAll.Text = cboNotch.Text
                intSelectNotchX = cboNotchAll.SelectedIndex
                intSelectNotchY = CInt(lstNotch10.Items.Item(intSelectNotchX))
                strAllSelect = Format(intSelectNotchY, "0000")
                strFSS = strAllSelect.Substring(0, 2)
                strSS = strAllSelect.Substring(2, 2)
                frmMain.flexSystem.Item(intRow, 15) = CLngSafty(strSS)
                frmMain.flexSystem.Item(intRow, 18) = CLngSafty(strFSS)
                frmMain.flexSystem.Item(intRow, 21) = CLngSafty(strAllSelect)
                strRes(9) = CStr(intSelectNotchY)
                ObjAryC.strStrings = ""

                For i = 0 To j - 1
                    ObjAryC.strStrings = ObjAryC.strStrings & strRes(i)
                    If i = j - 1 Then
                    Else
                        ObjAryC.strStrings = ObjAryC.strStrings & ","
                    End If
                Next
            End If
        End If

        '-----階
        If cboFloor.Text <> cboFloor.Tag Then
            ' Column 12 keeps the floor text as shown, while the 1-based floor number in flexBuzai
            ' column 20 and flexSystem column 6 is written only when a list item is selected.
            frmMain.flexBuzai.Item(lngRow1, 12) = cboFloor.Text
            If cboFloor.SelectedIndex >= 0 Then
                frmMain.flexBuzai.Item(lngRow1, 20) = cboFloor.SelectedIndex + 1
                frmMain.flexSystem.Item(intRow, 6) = cboFloor.SelectedIndex + 1
            End If
        End If

        '-----部屋
        If txtRoom.Text <> txtRoom.Tag Then
            ' The direct-entry placeholder text, including its leading space, is saved as an empty
            ' room name.
            If txtRoom.Text = " （直接入力）" Then
                txtRoom.Text = ""
            End If
            frmMain.flexBuzai.Item(lngRow1, 13) = txtRoom.Text
            frmMain.flexSystem.Item(intRow, 3) = txtRoom.Text
            ' The room ID from lbl6.Tag goes to column 14 on every path, whether or not the room
            ' text changed.
            If MintKobetu = 0 Then
                frmMain.flexBuzai.Item(lngRow1, 14) = CIntSafty(lbl6.Tag)
            Else
                frmMain.flexBuzai.Item(lngRow1, 14) = CIntSafty(lbl6.Tag)
            End If
        Else
            frmMain.flexBuzai.Item(lngRow1, 14) = CIntSafty(lbl6.Tag)
        End If

        ' The saved filter value is the entry of lstFilter at the combo's index, not the shown
        ' text; no selection saves an empty string, and a hidden combo clears column 25.
        If cboFilter.Visible Then
            If cboFilter.SelectedIndex = -1 Then
                strFilter = ""
            Else
                strFilter = CStr(lstFilter.Items.Item(cboFilter.SelectedIndex))
            End If
            mstrFilter = CStr(frmMain.flexSystem.Item(intRow, 25))
            If mstrFilter <> strFilter Then
                frmMain.flexSystem.Item(intRow, 25) = strFilter
            End If
        Else
            frmMain.flexSystem.Item(intRow, 25) = ""
        End If

        If cboNOxFilter.Visible Then
            strNOxFilter = CStr(lstNOxFilter.Items.Item(cboNOxFilter.SelectedIndex))
            mstrNOxFilter = CStr(frmMain.flexSystem.Item(intRow, 26))
            If mstrNOxFilter <> strNOxFilter Then
                frmMain.flexSystem.Item(intRow, 26) = strNOxFilter
            End If
        Else
            frmMain.flexSystem.Item(intRow, 26) = ""
        End If
        ' Columns 27 and 28 are cleared first so that fewer checked bath items than before leave
        ' no old values; the first checked item then goes to 27 and the second to 28.
        frmMain.flexSystem.Item(intRow, 27) = ""
        frmMain.flexSystem.Item(intRow, 28) = ""

        'フォーム上のリストボックスで選択された文字列をグリッドに登録
        If lstBR.Visible = True Then
            For i = 0 To lstBR.CheckedIndices.Count - 1
                frmMain.flexSystem.Item(intRow, 27 + i) = lstBR.CheckedItems.Item(i)
            Next
        End If

        '-----個別
        If cboKobetu.Enabled Then
            ' Shared or individual use is stored with its area number and application code; a
            ' shared row is labelled "共用" followed by mintApplyKbn - 50, for example 51 gives
            ' "共用1".
            frmMain.flexSystem.Item(intRow, 10) = MintKobetu
            frmMain.flexBuzai.Item(lngRow1, 24) = mintAreaNo
            frmMain.flexBuzai.Item(lngRow1, 25) = mintApplyKbn
            frmMain.flexSystem.Item(intRow, 5) = mintAreaNo
            frmMain.flexSystem.Item(intRow, 7) = mintApplyKbn
            If MintKobetu = 0 Then
                frmMain.flexSystem.Item(intRow, 2) = "共用" & CStr(mintApplyKbn - 50)
            Else
                frmMain.flexSystem.Item(intRow, 2) = "個別"
            End If
        End If

        '// 270
        If frmMain.mintFanType > 0 Then
            If cboKobetu.Enabled Then
                XX = 0
                RowID = 0
                G_RID = 0
                XX = -1
                ' The area number and application code are copied to the first "E" or "F" part row
                ' belonging to the same main unit, searching from that unit's first flexBuzai row.
                RowID = frmMain.flexBuzai.FindRow(CStr(basSetDuctA.mintHontaiID), 1, 1, False, True, False)
                If RowID <> -1 Then
                    For i = RowID To frmMain.flexBuzai.Rows.Count - 1
                        If frmMain.flexBuzai.Item(i, 1) = basSetDuctA.mintHontaiID Then
                            If frmMain.flexBuzai.Item(i, 4) = "E" Or frmMain.flexBuzai.Item(i, 4) = "F" Then
                                If XX = -1 Then
                                    XX = i
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                End If
                If XX <> -1 Then '属性
                    frmMain.flexBuzai.Item(XX, 24) = mintAreaNo
                    frmMain.flexBuzai.Item(XX, 25) = mintApplyKbn
                End If
            End If
        End If

        ' Column 32 is 1 only when cboBCFD is shown and its second item (index 1) is selected;
        ' every other case stores 0.
        If cboBCFD.Visible = True Then
            If cboBCFD.SelectedIndex = 1 Then
                frmMain.flexSystem.Item(intRow, 32) = 1
            Else
                frmMain.flexSystem.Item(intRow, 32) = 0
            End If
        Else
            frmMain.flexSystem.Item(intRow, 32) = 0
        End If

        ' Column 31 records the in/out option; point kinds of this device are swapped to match it,
        ' EA to OA and RA to SA for option 1 and back for option 0, in the grid first and then in
        ' the drawing's 20 connection descriptions.
        If grpInOut.Visible = True Then
            If optInOut_1.Checked = True Then
                frmMain.flexSystem.Item(intRow, 31) = 1
            Else
                frmMain.flexSystem.Item(intRow, 31) = 0
            End If
            For lngRow3 = 1 To frmMain.flexPoint.Rows.Count - 1
                If frmMain.flexPoint.Item(lngRow3, 0) = dintBuzaiID Then
                    If optInOut_1.Checked = True Then
                        If frmMain.flexPoint.Item(lngRow3, 5) = "EA" Then
                            frmMain.flexPoint.Item(lngRow3, 5) = "OA"
                        End If
                        If frmMain.flexPoint.Item(lngRow3, 5) = "RA" Then
                            frmMain.flexPoint.Item(lngRow3, 5) = "SA"
                        End If
                    End If
                    If optInOut_0.Checked = True Then
                        If frmMain.flexPoint.Item(lngRow3, 5) = "OA" Then
                            frmMain.flexPoint.Item(lngRow3, 5) = "EA"
                        End If
                        If frmMain.flexPoint.Item(lngRow3, 5) = "SA" Then
                            frmMain.flexPoint.Item(lngRow3, 5) = "RA"
                        End If
                    End If
                End If
            Next

            '図面の接続口種別の書き換え
            For i = 0 To 19
                If optInOut_1.Checked = True Then
                    If ObjAryC.ConPointWork(i).Syu = "EA" Then
                        ObjAryC.ConPointWork(i).Syu = "OA"
                    End If
                    If ObjAryC.ConPointWork(i).Syu = "RA" Then
                        ObjAryC.ConPointWork(i).Syu = "SA"
                    End If
                End If
                If optInOut_0.Checked = True Then
                    If ObjAryC.ConPointWork(i).Syu = "OA" Then
                        ObjAryC.ConPointWork(i).Syu = "EA"
                    End If
                    If ObjAryC.ConPointWork(i).Syu = "SA" Then
                        ObjAryC.ConPointWork(i).Syu = "RA"
                    End If
                End If
            Next
        End If

        If grpBathRotation.Visible = True Then
            If chkBathRotation.Checked = True Then
                frmMain.flexSystem.Item(intRow, 31) = 1
            Else
                frmMain.flexSystem.Item(intRow, 31) = 0
            End If
            '左回転右回転により面を反転する
            intRev = 0
            ' A flip is needed when the first point's face letter disagrees with the check box:
            ' checked with a face starting with "D", or unchecked with one starting with "U".
            If chkBathRotation.Checked = True Then
                If ObjAryC.ConPointWork(0).Face.Substring(0, 1) = "D" Then
                    intRev = 1
                End If
            Else
                If ObjAryC.ConPointWork(0).Face.Substring(0, 1) = "U" Then
                    intRev = 1
                End If
            End If
            If intRev = 1 Then
                ' Every two-letter face has its first letter swapped between U and D and its
                ' second letter kept, for example "UR" becomes "DR"; both branches apply the same
                ' swap, and faces of other lengths are left alone.
                For i = 0 To 19
                    If ObjAryC.ConPointWork(i).Face.Length = 2 Then
                        If chkBathRotation.Checked = True Then
                            If ObjAryC.ConPointWork(i).Face.Substring(0, 1) = "U" Then
                                ObjAryC.ConPointWork(i).Face = "D" & ObjAryC.ConPointWork(i).Face.Substring(1, 1)
                            Else
                                If ObjAryC.ConPointWork(i).Face.Substring(0, 1) = "D" Then
                                    ObjAryC.ConPointWork(i).Face = "U" & ObjAryC.ConPointWork(i).Face.Substring(1, 1)
                                End If
                            End If
                        End If
                        If chkBathRotation.Checked = False Then
                            If ObjAryC.ConPointWork(i).Face.Substring(0, 1) = "U" Then
                                ObjAryC.ConPointWork(i).Face = "D" & ObjAryC.ConPointWork(i).Face.Substring(1, 1)
                            Else
                                If ObjAryC.ConPointWork(i).Face.Substring(0, 1) = "D" Then
                                    ObjAryC.ConPointWork(i).Face = "U" & ObjAryC.ConPointWork(i).Face.Substring(1, 1)
                                End If
                            End If
                        End If
                    End If
                Next i
            End If
            ' Only the R, L, D and U counters are recounted from the faces' first byte;
            ' intFaceCnt_C keeps its earlier value.
            ObjAryC.intFaceCnt_R = 0
            ObjAryC.intFaceCnt_L = 0
            ObjAryC.intFaceCnt_D = 0
            ObjAryC.intFaceCnt_U = 0
            For i = 0 To 19
                If Trim(ObjAryC.ConPointWork(i).Face) <> "" Then
                    Select Case AnsiLeftB(ObjAryC.ConPointWork(i).Face, 1)
                        Case "R"
                            ObjAryC.intFaceCnt_R += 1
                        Case "L"
                            ObjAryC.intFaceCnt_L += 1
                        Case "D"
                            ObjAryC.intFaceCnt_D += 1
                        Case "U"
                            ObjAryC.intFaceCnt_U += 1
                    End Select
                End If
            Next
            ' Drawing the object onto the client DC of the current tab's LEAD control fills the
            ' point positions; the DC is released straight after so it is not held.
            hDC2 = frmMain.leadMain(frmMain.TabControl.SelectedIndex).GetClientDC()
            ObjAryC.Draw(hDC2)
            frmMain.leadMain(frmMain.TabControl.SelectedIndex).ReleaseClientDC()
            lngCnt = 2
            For lngRow3 = 0 To 19
                If ObjAryC.RAPointWork(lngRow3).X > 0 Then
                    flexSetuzoku.Item(lngCnt, 15) = ObjAryC.RAPointWork(lngRow3).X
                    flexSetuzoku.Item(lngCnt, 16) = ObjAryC.RAPointWork(lngRow3).Y
                End If
                lngCnt = lngCnt + 1
            Next
            ' Column 11 holds the 1-based point sequence, so column 11 = 3 reads index 2 of the
            ' position and connection arrays for the matching flexPoint row.
            For intCNT = 2 To flexSetuzoku.Rows.Count - 1
                lngLoop = CShort(flexSetuzoku.Item(intCNT, 11) - 1)
                For i = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(i, 0) = dintBuzaiID And frmMain.flexPoint.Item(i, 1) = flexSetuzoku.Item(intCNT, 11) Then
                        frmMain.flexPoint.Item(i, 3) = ObjAryC.RAPointWork(lngLoop).X
                        frmMain.flexPoint.Item(i, 4) = ObjAryC.RAPointWork(lngLoop).Y
                        frmMain.flexPoint.Item(i, 5) = ObjAryC.ConPointWork(lngLoop).Syu
                        frmMain.flexPoint.Item(i, 6) = ObjAryC.ConPointWork(lngLoop).Dsize
                    End If
                Next
            Next
        End If

        ' PGRF_H and PGRC_H keep the link of the hood point row if it is deleted below, and
        ' blnFComp = 1 records that, so the later exhaust cleanup can still clear that link.
        PGRF_H = 0
        PGRC_H = 0
        blnFComp = 0
        '▽▽++++換気計算関係+++++++++++++++++++++++++
        If frmMain.mintFanType > 0 Then
            intBuzaiSRow = 0
            intBuzaiKRow = 0
            intBuzaiSID = 0
            intBuzaiKID = 0
            intConnect = 0
            intPGRow_H = 0
            intPGRow_S = 0
            intPGRow = 0

            intBuzaiSRow = frmMain.flexBuzai.FindRow(CStr(basSetDuctA.mintHontaiID), lngRow1 + 1, 1, False, True, False)
            If intBuzaiSRow = -1 Then
                intBuzaiKRow = -1
            Else
                intBuzaiKRow = frmMain.flexBuzai.FindRow(CStr(basSetDuctA.mintHontaiID), intBuzaiSRow + 1, 1, False, True, False)
            End If

            intBuzaiHRow = 0
            intBuzaiSRow = -1
            intBuzaiKRow = -1
            ' The scan runs from the unit's first flexBuzai row to the end and picks, for this
            ' main unit only, the first "E" or "F" row as the hood part and the first "R" row as
            ' the companion part.
            intBuzaiHRow = frmMain.flexBuzai.FindRow(CStr(basSetDuctA.mintHontaiID), 1, 1, False, True, False)
            If intBuzaiHRow <> -1 Then
                For i = intBuzaiHRow To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(i, 1) = basSetDuctA.mintHontaiID Then
                        If frmMain.flexBuzai.Item(i, 4) = "E" Or frmMain.flexBuzai.Item(i, 4) = "F" Then
                            If intBuzaiSRow = -1 Then
                                intBuzaiSRow = i
                            End If
                        End If
                        If frmMain.flexBuzai.Item(i, 4) = "R" Then
                            If intBuzaiKRow = -1 Then
                                intBuzaiKRow = i
                            End If
                        End If
                    End If
                Next
            End If

            ' No hood part row exists, or the one found is the device row itself. For a wall-type
            ' unit with no hood row, a label of "（同梱）" is cleared and so adds no row.
            If intBuzaiSRow = -1 Or intBuzaiSRow = lngRow1 Then
                intKabe = IsKityou_Kabe(CLngSafty(frmMain.flexSystem.Item(intRow, basSetDuctA.HontaiIndex.KikiFlg_N)))
                If intKabe = 1 And intBuzaiSRow = -1 Then
                    If lblHoodHinban.Text = "（同梱）" Then
                        lblHoodHinban.Text = ""
                    End If
                End If
                intBuzaiSRow = -1
                intBuzaiKRow = -1
                ' A hood row and an "R" row coded "Z0" are inserted directly below the device,
                ' each with the next mintBuzaiID; for example device row 5 and ID 40 give hood row
                ' 6 with ID 41 and R row 7 with ID 42. In/out values 1 and 3 give kind "E" with
                ' "OA", others kind "F" with "EA".
                If Trim(lblHoodHinban.Text) <> "" Then
                    basSetDuctA.mintBuzaiID = basSetDuctA.mintBuzaiID + 1
                    intBuzaiSRow = lngRow1 + 1
                    frmMain.flexBuzai.Rows.Insert(intBuzaiSRow)
                    frmMain.flexBuzai.Item(intBuzaiSRow, 0) = basFanPlanning.L_W.ZumenID
                    frmMain.flexBuzai.Item(intBuzaiSRow, 1) = basSetDuctA.mintHontaiID
                    frmMain.flexBuzai.Item(intBuzaiSRow, 2) = basSetDuctA.mintBuzaiID
                    frmMain.flexBuzai.Item(intBuzaiSRow, 3) = Trim(lblHoodHinban.Text)
                    intInOut = GetInOut(CInt(frmMain.flexSystem.Item(intRow, 30)))
                    Select Case intInOut
                        Case 1, 3
                            frmMain.flexBuzai.Item(intBuzaiSRow, 4) = "E"
                            frmMain.flexBuzai.Item(intBuzaiSRow, 5) = "OA"
                        Case Else
                            frmMain.flexBuzai.Item(intBuzaiSRow, 4) = "F"
                            frmMain.flexBuzai.Item(intBuzaiSRow, 5) = "EA"
                    End Select
                    frmMain.flexBuzai.Item(intBuzaiSRow, 8) = MintDsize
                    basSetDuctA.mintBuzaiID = basSetDuctA.mintBuzaiID + 1
                    intBuzaiKRow = lngRow1 + 2
                    frmMain.flexBuzai.Rows.Insert(intBuzaiKRow)
                    frmMain.flexBuzai.Item(intBuzaiKRow, 0) = basFanPlanning.L_W.ZumenID
                    frmMain.flexBuzai.Item(intBuzaiKRow, 1) = basSetDuctA.mintHontaiID
                    frmMain.flexBuzai.Item(intBuzaiKRow, 2) = basSetDuctA.mintBuzaiID
                    frmMain.flexBuzai.Item(intBuzaiKRow, 3) = "Z0"
                    frmMain.flexBuzai.Item(intBuzaiKRow, 4) = "R"
                    frmMain.flexBuzai.Item(intBuzaiKRow, 8) = MintDsize
                    frmMain.flexBuzai.Item(intBuzaiKRow, 15) = "Z0"
                    frmMain.flexBuzai.Row = intBuzaiKRow
                End If
            Else
                If Trim(lblHoodHinban.Text) = "" Then
                    ' With the hood label cleared, the "R" row is removed before the hood row;
                    ' when it lies below the hood row, as the rows inserted here do, the hood
                    ' index stays valid.
                    If intBuzaiKRow <> -1 AndAlso frmMain.flexBuzai.Item(intBuzaiKRow, 4) = "R" Then
                        frmMain.flexBuzai.Rows.Remove(intBuzaiKRow)
                    End If
                    If frmMain.flexBuzai.Item(intBuzaiSRow, 4) = "E" Or frmMain.flexBuzai.Item(intBuzaiSRow, 4) = "F" Then
                        frmMain.flexBuzai.Rows.Remove(intBuzaiSRow)
                    End If
                    intBuzaiSRow = -1
                    intBuzaiKRow = -1
                End If
                If Trim(lblHoodHinban.Text) <> "" Then
                    ' A hood row without an "R" companion gets one inserted two rows below the
                    ' device.
                    If intBuzaiKRow = -1 And intBuzaiSRow > 0 Then
                        basSetDuctA.mintBuzaiID = basSetDuctA.mintBuzaiID + 1
                        intBuzaiKRow = lngRow1 + 2
                        frmMain.flexBuzai.Rows.Insert(intBuzaiKRow)
                        frmMain.flexBuzai.Item(intBuzaiKRow, 0) = basFanPlanning.L_W.ZumenID
                        frmMain.flexBuzai.Item(intBuzaiKRow, 1) = basSetDuctA.mintHontaiID
                        frmMain.flexBuzai.Item(intBuzaiKRow, 2) = basSetDuctA.mintBuzaiID
                        frmMain.flexBuzai.Item(intBuzaiKRow, 3) = "Z0"
                        frmMain.flexBuzai.Item(intBuzaiKRow, 4) = "R"
                        frmMain.flexBuzai.Item(intBuzaiKRow, 8) = MintDsize
                        frmMain.flexBuzai.Item(intBuzaiKRow, 15) = "Z0"
                        frmMain.flexBuzai.Row = intBuzaiKRow
                    End If
                End If
            End If

            If intBuzaiSRow = -1 Then
                intBuzaiSID = 0
            Else
                intBuzaiSID = CShort(frmMain.flexBuzai.Item(intBuzaiSRow, 2))
                ' When the hood product in the grid differs from the label, the grid takes the
                ' label's code and both the hood and R rows take the current duct size.
                If Trim(CStr(frmMain.flexBuzai.Item(intBuzaiSRow, 3))) <> Trim(lblHoodHinban.Text) Then
                    If Trim(lblHoodHinban.Text) <> "" Then
                        frmMain.flexBuzai.Item(intBuzaiSRow, 3) = Trim(lblHoodHinban.Text)
                        frmMain.flexBuzai.Item(intBuzaiSRow, 8) = MintDsize
                        If intBuzaiKRow <> -1 Then
                            frmMain.flexBuzai.Item(intBuzaiKRow, 8) = MintDsize
                        End If
                    End If
                End If
                If intBuzaiKRow = -1 Then
                    intBuzaiKID = 0
                Else
                    intBuzaiKID = CShort(frmMain.flexBuzai.Item(intBuzaiKRow, 2))
                End If
                ' A hand-entered zeta is stored in column 31 for in/out values 1 and 3 and in
                ' column 30 otherwise; without hand entry both columns are zeroed.
                If mintZetaHand = 1 Then
                    intInOut = GetInOut(CInt(frmMain.flexSystem.Item(intRow, 30)))
                    Select Case intInOut
                        Case 1, 3
                            frmMain.flexBuzai.Item(intBuzaiSRow, 31) = CSngSafty(txtZeta.Text)
                        Case Else
                            frmMain.flexBuzai.Item(intBuzaiSRow, 30) = CSngSafty(txtZeta.Text)
                    End Select
                Else
                    frmMain.flexBuzai.Item(intBuzaiSRow, 30) = 0
                    frmMain.flexBuzai.Item(intBuzaiSRow, 31) = 0
                End If
            End If

            If frmMain.flexSystem.Item(intRow, 29) = 9 Or frmMain.flexSystem.Item(intRow, 29) = 90 Then
                frmMain.flexSystem.Item(intRow, 31) = 0
            Else
                ' In pressure mode the calculated flow and pressure go to columns 16 and 17 for
                ' in/out 1 and to 13 and 14 otherwise, with the other pair zeroed.
                If frmMain.mintYuuatuSangyou >= 1 Then
                    frmMain.flexSystem.Item(intRow, 31) = 0
                    intInOut = GetInOut(CInt(frmMain.flexSystem.Item(intRow, 30)))
                    Select Case intInOut
                        Case 1
                            frmMain.flexSystem.Item(intRow, 13) = 0
                            frmMain.flexSystem.Item(intRow, 14) = 0
                            frmMain.flexSystem.Item(intRow, 16) = dAx
                            frmMain.flexSystem.Item(intRow, 17) = Sy
                        Case Else
                            frmMain.flexSystem.Item(intRow, 13) = dAx
                            frmMain.flexSystem.Item(intRow, 14) = Sy
                            frmMain.flexSystem.Item(intRow, 16) = 0
                            frmMain.flexSystem.Item(intRow, 17) = 0
                    End Select
                Else
                    ' Outside pressure mode a changed airflow sets column 31 to 10 and stores the
                    ' flow by in/out: 1 to column 16, 3 to both 13 and 16, others to 13. For
                    ' example 150 changed to 180 with in/out 3 puts 180 in 13 and 16.
                    If CSngSafty(lblFanQOrg.Text) <> CSngSafty(txtFanQ.Text) Then
                        frmMain.flexSystem.Item(intRow, 31) = 10
                        intInOut = GetInOut(CInt(frmMain.flexSystem.Item(intRow, 30)))
                        Select Case intInOut
                            Case 1
                                frmMain.flexSystem.Item(intRow, 13) = 0
                                frmMain.flexSystem.Item(intRow, 16) = CSngSafty(txtFanQ.Text)
                            Case 3
                                frmMain.flexSystem.Item(intRow, 13) = CSngSafty(txtFanQ.Text)
                                frmMain.flexSystem.Item(intRow, 16) = CSngSafty(txtFanQ.Text)
                            Case Else
                                frmMain.flexSystem.Item(intRow, 13) = CSngSafty(txtFanQ.Text)
                                frmMain.flexSystem.Item(intRow, 16) = 0
                        End Select
                    Else
                        frmMain.flexSystem.Item(intRow, 31) = 0
                        frmMain.flexSystem.Item(intRow, 13) = 0
                        frmMain.flexSystem.Item(intRow, 16) = 0
                    End If
                End If
            End If

            i = 0
            ObjAryC.intFaceCnt_L = 0
            ' Point 0 is forced to face "L", kind OA or EA by in/out and the current duct size,
            ' and the L counter is reset and then set to one for it.
            ObjAryC.ConPointWork(i).Face = "L"
            intInOut = GetInOut(CInt(frmMain.flexSystem.Item(intRow, 30)))
            Select Case intInOut
                Case 1, 3
                    ObjAryC.ConPointWork(i).Syu = "OA"
                Case Else
                    ObjAryC.ConPointWork(i).Syu = "EA"
            End Select
            ObjAryC.ConPointWork(i).Dsize = MintDsize
            ObjAryC.intFaceCnt_L += 1
            ' intConnect is 0 when there are no connection rows or row 2 is marked in column 9;
            ' otherwise it is 1 and column 31 is incremented, so 10 becomes 11 and 0 becomes 1.
            If flexSetuzoku.Rows.Count = 2 Then
                intConnect = 0
            Else
                If flexSetuzoku.Item(2, 9) = True Then
                    intConnect = 0
                Else
                    intConnect = 1
                    frmMain.flexSystem.Item(intRow, 31) = frmMain.flexSystem.Item(intRow, 31) + 1
                End If
            End If

            intPGRow_H = frmMain.flexPoint.FindRow(CStr(dintBuzaiID), 1, 0, False, True, False)
            ' With no point rows yet, the object is drawn to get its positions and one row is
            ' added per nonzero point; without a connection each point is marked with the 9999/"Z"
            ' link.
            If intPGRow_H = -1 Then
                hDC = frmMain.leadMain(frmMain.TabControl.SelectedIndex).GetClientDC()
                ObjAryC.Draw(hDC)
                frmMain.leadMain(frmMain.TabControl.SelectedIndex).ReleaseClientDC()
                For i = 0 To 20
                    If ObjAryC.RAPointWork(i).X <> 0 Then
                        frmMain.flexPoint.Rows.Count += 1
                        intPGRow_H = frmMain.flexPoint.Rows.Count - 1
                        frmMain.flexPoint.Item(intPGRow_H, 0) = dintBuzaiID
                        frmMain.flexPoint.Item(intPGRow_H, 1) = i + 1
                        frmMain.flexPoint.Item(intPGRow_H, 2) = ObjAryC.strKigou
                        frmMain.flexPoint.Item(intPGRow_H, 3) = ObjAryC.RAPointWork(i).X
                        frmMain.flexPoint.Item(intPGRow_H, 4) = ObjAryC.RAPointWork(i).Y
                        frmMain.flexPoint.Item(intPGRow_H, 5) = ObjAryC.ConPointWork(i).Syu
                        frmMain.flexPoint.Item(intPGRow_H, 6) = MintDsize
                        If intConnect = 0 Then
                            frmMain.flexPoint.Item(intPGRow_H, 7) = 9999
                            frmMain.flexPoint.Item(intPGRow_H, 8) = 0
                            frmMain.flexPoint.Item(intPGRow_H, 9) = "Z"
                        Else
                            frmMain.flexPoint.Item(intPGRow_H, 7) = 0
                            frmMain.flexPoint.Item(intPGRow_H, 8) = 0
                            frmMain.flexPoint.Item(intPGRow_H, 9) = ""
                        End If
                    End If
                Next
            Else
                If intConnect = 0 Then
                    If intBuzaiKID > 0 Then
                        ' The device point's current link is kept; unless it is 9999, the "R"
                        ' part's point row is found by its ID and, if its column 8 is not that
                        ' sequence, the next row with the same ID is taken, and its link is
                        ' cleared.
                        intPGRF = CShort(frmMain.flexPoint.Item(intPGRow_H, 7))
                        intPGRC = CShort(frmMain.flexPoint.Item(intPGRow_H, 8))
                        If intPGRF <> 9999 Then
                            intPGRow = frmMain.flexPoint.FindRow(CStr(intBuzaiKID), 1, 0, False, True, False)
                            If intPGRow <> -1 Then
                                If frmMain.flexPoint.Item(intPGRow, 8) <> intPGRC Then
                                    intPGRow = frmMain.flexPoint.FindRow(CStr(intBuzaiKID), intPGRow + 1, 0, False, True, False)
                                End If
                            End If
                            If intPGRow <> -1 Then
                                If intConnect = 0 Then
                                    frmMain.flexPoint.Item(intPGRow, 7) = 0
                                    frmMain.flexPoint.Item(intPGRow, 8) = 0
                                    frmMain.flexPoint.Item(intPGRow, 9) = ""
                                End If
                            End If
                        End If
                    End If
                    frmMain.flexPoint.Item(intPGRow_H, 7) = 9999
                    frmMain.flexPoint.Item(intPGRow_H, 8) = 0
                    frmMain.flexPoint.Item(intPGRow_H, 9) = "Z"
                Else
                    ' With a connection in use, a 9999 marker left from before is removed from the
                    ' device point.
                    If frmMain.flexPoint.Item(intPGRow_H, 7) = 9999 Then
                        frmMain.flexPoint.Item(intPGRow_H, 7) = 0
                        frmMain.flexPoint.Item(intPGRow_H, 8) = 0
                        frmMain.flexPoint.Item(intPGRow_H, 9) = ""
                    End If
                End If
            End If

            intPGRow_S = frmMain.flexPoint.FindRow(CStr(intBuzaiSID), 1, 0, False, True, False)
            ' For a connected device without a hood point row, a placeholder row is added with
            ' sequence 1, position 0,0, kind and type taken from the hood part row and no link.
            If intPGRow_S = -1 Then
                If intConnect = 1 Then
                    frmMain.flexPoint.Rows.Count += 1
                    intPGRow_S = frmMain.flexPoint.Rows.Count - 1
                    frmMain.flexPoint.Item(intPGRow_S, 0) = intBuzaiSID
                    frmMain.flexPoint.Item(intPGRow_S, 1) = 1
                    frmMain.flexPoint.Item(intPGRow_S, 2) = frmMain.flexBuzai.Item(intBuzaiSRow, 4)
                    frmMain.flexPoint.Item(intPGRow_S, 3) = 0
                    frmMain.flexPoint.Item(intPGRow_S, 4) = 0
                    frmMain.flexPoint.Item(intPGRow_S, 5) = frmMain.flexBuzai.Item(intBuzaiSRow, 5)
                    frmMain.flexPoint.Item(intPGRow_S, 6) = MintDsize
                    frmMain.flexPoint.Item(intPGRow_S, 7) = 0
                    frmMain.flexPoint.Item(intPGRow_S, 8) = 0
                    frmMain.flexPoint.Item(intPGRow_S, 9) = ""
                End If
            Else
                If intConnect = 0 Then
                    ' Without a connection the hood point row is deleted, but its link is first
                    ' kept in PGRF_H and PGRC_H for the exhaust cleanup below.
                    PGRF_H = CShort(frmMain.flexPoint.Item(intPGRow_S, 7))
                    PGRC_H = CShort(frmMain.flexPoint.Item(intPGRow_S, 8))
                    blnFComp = 1
                    frmMain.flexPoint.Rows.Remove(intPGRow_S)
                Else
                    frmMain.flexPoint.Item(intPGRow_S, 2) = frmMain.flexBuzai.Item(intBuzaiSRow, 4)
                    frmMain.flexPoint.Item(intPGRow_S, 5) = frmMain.flexBuzai.Item(intBuzaiSRow, 5)
                    frmMain.flexPoint.Item(intPGRow_S, 6) = MintDsize
                End If
            End If

            ' The R link cleanup runs again with the device point's link as it now stands.
            If intBuzaiKID > 0 Then
                intPGRF = CShort(frmMain.flexPoint.Item(intPGRow_H, 7))
                intPGRC = CShort(frmMain.flexPoint.Item(intPGRow_H, 8))
                If intPGRF <> 9999 Then
                    intPGRow = frmMain.flexPoint.FindRow(CStr(intBuzaiKID), 1, 0, False, True, False)
                    If intPGRow <> -1 Then
                        If frmMain.flexPoint.Item(intPGRow, 8) <> intPGRC Then
                            intPGRow = frmMain.flexPoint.FindRow(CStr(intBuzaiKID), intPGRow + 1, 0, False, True, False)
                        End If
                    End If
                    If intPGRow <> -1 Then
                        If intConnect = 0 Then
                            frmMain.flexPoint.Item(intPGRow, 7) = 0
                            frmMain.flexPoint.Item(intPGRow, 8) = 0
                            frmMain.flexPoint.Item(intPGRow, 9) = ""
                        End If
                    End If
                End If
            End If

            LEADObjectKU = frmMain.leadMain(frmMain.TabControl.SelectedIndex)
            intFound = 0
            If intConnect = 1 Then
                intX = 0
                intY = 0
                ' The device object's position is kept because ObjAryC is reused for the hood
                ' object search.
                intX = CShort(ObjAryC.lngValue1)
                intY = CShort(ObjAryC.lngValue2)
                ObjAryC = Nothing
                For Each ObjAryC In mcolZukeis
                    ' A hood drawing object is one of types 29, 30 or 12 whose record field 6
                    ' equals the hood part ID.
                    If ObjAryC.intType = 29 Or ObjAryC.intType = 30 Or ObjAryC.intType = 12 Then
                        j = SplitStringByDelimiter(ObjAryC.strStrings, strRes, ",")
                        If strRes(6) = intBuzaiSID Then
                            intFound = 1
                            Exit For
                        End If
                    End If
                Next
                If intFound = 0 Then
                    ObjAryC = New Zukei
                    intInOut = GetInOut(CInt(frmMain.flexSystem.Item(intRow, 30)))
                    Select Case intInOut
                        Case 1
                            ObjAryC.intType = 29
                        Case 3
                            ObjAryC.intType = 12
                        Case Else
                            ObjAryC.intType = 30
                    End Select
                    ' A new hood object sits m2b(5) right of and below the device; its lngValue5
                    ' is 60 × 5 = 300 divided by the drawing scale, for example 15 at scale 20.
                    ' In/out 1 gives type 29, 3 gives 12, others 30.
                    ObjAryC.lngValue1 = intX + m2b(5)
                    ObjAryC.lngValue2 = intY + m2b(5)
                    intAMPro_Sbai = 0
                    intSize = 60
                    intAMPro_Sbai = intSize * 5
                    ObjAryC.lngValue5 = intAMPro_Sbai / CDblSafty(frmMain.lblScalePlanning.Text)
                    ObjAryC.lngValue6 = 270
                    ObjAryC.blnSelect = False
                    ObjAryC.sngValue9 = 1
                    sngScale = 1
                    ObjAryC.sngValue9 = 1
                    ObjAryC.lngKikiType = 1
                    ObjAryC.lngDsize = MintDsize
                    ObjAryC.strKigou = CStr(frmMain.flexBuzai.Item(intBuzaiSRow, 4))
                    ObjAryC.strHinban = CStr(frmMain.flexBuzai.Item(intBuzaiSRow, 3))
                    ObjAryC.intZumenID = basFanPlanning.L_W.ZumenID
                    ' The record has 13 fields: drawing ID, kigou, 1, empty, the hood name,
                    ' main-unit ID, hood ID at field 6 (the field the searches compare), hinban,
                    ' then 0, 0, 1, 0, 0.
                    ObjAryC.strStrings = CStr(basFanPlanning.L_W.ZumenID) & "," & frmMain.flexBuzai.Item(intBuzaiSRow, 4) & "," & CStr(1) & "," & "" & ","
                    ObjAryC.Scale_S = intScaleS
                    intInOut = GetInOut(CInt(frmMain.flexSystem.Item(intRow, 30)))
                    Select Case intInOut
                        Case 1
                            ObjAryC.strStrings = ObjAryC.strStrings & "HoodSp,"
                        Case 3
                            ObjAryC.strStrings = ObjAryC.strStrings & "HoodQhi,"
                        Case Else
                            ObjAryC.strStrings = ObjAryC.strStrings & "HoodEx,"
                    End Select
                    ObjAryC.strStrings = ObjAryC.strStrings & CStr(basSetDuctA.mintHontaiID) & "," & CStr(intBuzaiSID) & "," & Trim(CStr(frmMain.flexBuzai.Item(intBuzaiSRow, 3))) & "," & CStr(0) & "," & CStr(0) & ","
                    ObjAryC.strStrings = ObjAryC.strStrings & CStr(1) & "," & CStr(0) & "," & CStr(0)
                    i = 0
                    ObjAryC.ConPointWork(i).Face = "L"
                    Select Case ObjAryC.intType
                        Case 29, 12
                            ObjAryC.ConPointWork(i).Syu = "OA"
                        Case 30
                            ObjAryC.ConPointWork(i).Syu = "EA"
                    End Select
                    ObjAryC.ConPointWork(i).Dsize = MintDsize
                    ObjAryC.intFaceCnt_L = 1
                    mcolZukeis.Add(ObjAryC)
                Else
                    ' An existing hood object keeps its position and scale; only its type, size,
                    ' kigou, hinban and record are rewritten the same way as for a new one.
                    intInOut = GetInOut(CInt(frmMain.flexSystem.Item(intRow, 30)))
                    Select Case intInOut
                        Case 1
                            ObjAryC.intType = 29
                        Case 3
                            ObjAryC.intType = 12
                        Case Else
                            ObjAryC.intType = 30
                    End Select
                    ObjAryC.lngDsize = MintDsize
                    ObjAryC.strKigou = CStr(frmMain.flexBuzai.Item(intBuzaiSRow, 4))
                    ObjAryC.strHinban = CStr(frmMain.flexBuzai.Item(intBuzaiSRow, 3))
                    ObjAryC.strStrings = CStr(basFanPlanning.L_W.ZumenID) & "," & frmMain.flexBuzai.Item(intBuzaiSRow, 4) & "," & CStr(1) & "," & "" & ","
                    intInOut = GetInOut(CInt(frmMain.flexSystem.Item(intRow, 30)))
                    Select Case intInOut
                        Case 1
                            ObjAryC.strStrings = ObjAryC.strStrings & "HoodSp,"
                        Case 3
                            ObjAryC.strStrings = ObjAryC.strStrings & "HoodQhi,"
                        Case Else
                            ObjAryC.strStrings = ObjAryC.strStrings & "HoodEx,"
                    End Select
                    ObjAryC.strStrings = ObjAryC.strStrings & CStr(basSetDuctA.mintHontaiID) & "," & CStr(intBuzaiSID) & "," & Trim(CStr(frmMain.flexBuzai.Item(intBuzaiSRow, 3))) & "," & CStr(0) & "," & CStr(0) & ","
                    ObjAryC.strStrings = ObjAryC.strStrings & CStr(1) & "," & CStr(0) & "," & CStr(0)
                    i = 0
                    ObjAryC.ConPointWork(i).Face = "L"
                    Select Case ObjAryC.intType
                        Case 29, 12
                            ObjAryC.ConPointWork(i).Syu = "OA"
                        Case 30
                            ObjAryC.ConPointWork(i).Syu = "EA"
                    End Select
                    ObjAryC.ConPointWork(i).Dsize = MintDsize
                    ObjAryC.intFaceCnt_L = 1
                End If
                hDC = frmMain.leadMain(frmMain.TabControl.SelectedIndex).GetClientDC()
                ' The object is drawn while selected to get its point positions; each nonzero
                ' point writes to the same hood point row, so the last one wins, and the selection
                ' is cleared afterwards.
                ObjAryC.blnSelect = True
                ObjAryC.Draw(hDC)
                frmMain.leadMain(frmMain.TabControl.SelectedIndex).ReleaseClientDC()
                For i = 0 To 20
                    If ObjAryC.RAPointWork(i).X <> 0 Then
                        frmMain.flexPoint.Item(intPGRow_S, 3) = ObjAryC.RAPointWork(i).X
                        frmMain.flexPoint.Item(intPGRow_S, 4) = ObjAryC.RAPointWork(i).Y
                        frmMain.flexPoint.Item(intPGRow_S, 5) = ObjAryC.ConPointWork(i).Syu
                    End If
                Next
                ObjAryC.blnSelect = False
            Else
                ObjAryC = Nothing
                ' Without a connection every object whose field 6 equals the hood ID is removed.
                ' The Collection is 1-based and Remove shifts later items, so the scan restarts
                ' after each removal and stops once a full pass reaches Count + 1.
                Do
                    For i = 1 To mcolZukeis.Count
                        ObjAryC = CType(mcolZukeis.Item(i), Zukei)
                        j = SplitStringByDelimiter(ObjAryC.strStrings, strRes, ",")
                        If strRes(6) = intBuzaiSID Then
                            mcolZukeis.Remove(i)
                            Exit For
                        End If
                        ObjAryC = Nothing
                    Next
                    If i = mcolZukeis.Count + 1 Then
                        Exit Do
                    End If
                Loop
            End If
        End If

        If frmMain.mintFanType > 0 Then
            intBuzaiHRow2 = -1
            intBuzaiERow = -1
            intBuzaiRRow = -1
            intBuzaiEID = 0
            intBuzaiRID = 0
            intZumenE = 0
            intPGRow_H2 = -1
            intPGRow_E = -1
            intPGRow_R = -1
            ' With only the two header rows in the connection grid, the exhaust step is skipped.
            If flexSetuzoku.Rows.Count = 2 Then
            Else
                intBuzaiHRow2 = frmMain.flexBuzai.FindRow(CStr(basSetDuctA.mintHontaiID), 1, 1, False, True, False)
                If intBuzaiHRow2 <> -1 Then
                    ' Unlike the earlier scan, the last "E"/"F" row and the last "R" row of the
                    ' main unit win here, along with their IDs and the drawing of the E/F row.
                    For i = intBuzaiHRow2 To frmMain.flexBuzai.Rows.Count - 1
                        If frmMain.flexBuzai.Item(i, 1) = basSetDuctA.mintHontaiID Then
                            If frmMain.flexBuzai.Item(i, 4) = "E" Or frmMain.flexBuzai.Item(i, 4) = "F" Then
                                intBuzaiERow = i
                                intBuzaiEID = CShort(frmMain.flexBuzai.Item(intBuzaiERow, 2))
                                intZumenE = CShort(frmMain.flexBuzai.Item(intBuzaiERow, 0))
                            End If
                            If frmMain.flexBuzai.Item(i, 4) = "R" Then
                                intBuzaiRRow = i
                                intBuzaiRID = CShort(frmMain.flexBuzai.Item(intBuzaiRRow, 2))
                            End If
                        End If
                    Next
                End If
                intPGRow_E = frmMain.flexPoint.FindRow(CStr(intBuzaiEID), 1, 0, False, True, False)
                If intPGRow_E <> -1 Then
                    ' A positive link on the exhaust point row overrides the R part ID; if that
                    ' point was deleted above, the saved PGRF_H link is used instead.
                    If frmMain.flexPoint.Item(intPGRow_E, 7) > 0 Then
                        intBuzaiRID = CShort(frmMain.flexPoint.Item(intPGRow_E, 7))
                    End If
                    If intBuzaiRID > 0 Then
                        If frmMain.flexBuzai.FindRow(CStr(intBuzaiRID), 1, 2, False, True, False) <> -1 Then
                            intBuzaiRRow = frmMain.flexBuzai.FindRow(CStr(intBuzaiRID), 1, 2, False, True, False)
                        End If
                    End If
                Else
                    If blnFComp = 1 Then
                        intBuzaiRID = PGRF_H
                        If intBuzaiRID > 0 Then
                            If frmMain.flexBuzai.FindRow(CStr(intBuzaiRID), 1, 2, False, True, False) <> -1 Then
                                intBuzaiRRow = frmMain.flexBuzai.FindRow(CStr(intBuzaiRID), 1, 2, False, True, False)
                            End If
                        End If
                    End If
                End If
                intPGRow_H2 = frmMain.flexPoint.FindRow(CStr(dintBuzaiID), 1, 0, False, True, False)
                intPGRow_E = frmMain.flexPoint.FindRow(CStr(intBuzaiEID), 1, 0, False, True, False)
                intPGRow_R = frmMain.flexPoint.FindRow(CStr(intBuzaiRID), 1, 0, False, True, False)
                If panZumenMove.Visible Then
                    ' The target drawing is the combo's index + 1; no selection gives 0, which is
                    ' raised to drawing 1.
                    intZumenNo = cboZumenMove.SelectedIndex + 1
                    If intZumenNo = 0 Then
                        intZumenNo = 1
                    End If
                    If intZumenE <> intZumenNo Then
                        If intBuzaiERow <> -1 Then
                            frmMain.flexBuzai.Item(intBuzaiERow, 0) = intZumenNo
                        End If
                        ' Moving the exhaust part to another drawing breaks its point's link both
                        ' ways, unless the link is already 0/0.
                        If intPGRow_E <> -1 Then
                            intCNT = 1
                            BAmunber = CShort(frmMain.flexPoint.Item(intPGRow_E, 7))
                            BDan = CShort(frmMain.flexPoint.Item(intPGRow_E, 8))
                            If BAmunber = 0 And BDan = 0 Then
                            Else
                                For i = 1 To frmMain.flexPoint.Rows.Count - 1
                                    If frmMain.flexPoint.Item(i, 0) = BAmunber And frmMain.flexPoint.Item(i, 1) = BDan Then
                                        frmMain.flexPoint.Item(i, 7) = 0
                                        frmMain.flexPoint.Item(i, 8) = 0
                                        frmMain.flexPoint.Item(i, 9) = ""
                                    End If
                                    If frmMain.flexPoint.Item(i, 7) = BAmunber And frmMain.flexPoint.Item(i, 8) = BDan Then
                                        frmMain.flexPoint.Item(i, 7) = 0
                                        frmMain.flexPoint.Item(i, 8) = 0
                                        frmMain.flexPoint.Item(i, 9) = ""
                                    End If
                                Next
                            End If
                        End If
                        ' The hood object's lngValue5 is 60 × 6 = 360 divided by the target
                        ' drawing's size from FlexZumen, for example 18 for a size of 20; its
                        ' drawing ID and record field 0 are set to the target drawing and the
                        ' record is rebuilt from the object's own split.
                        If intBuzaiEID <> 0 Then '排気
                            intFound2 = 0
                            ObjAryC = Nothing
                            For i = 1 To mcolZukeis.Count
                                ObjAryC = CType(mcolZukeis.Item(i), Zukei)
                                j = SplitStringByDelimiter(ObjAryC.strStrings, strRes, ",")
                                If strRes(6) = intBuzaiEID Then
                                    intFound2 = 1
                                    Exit For
                                End If
                            Next
                            If intFound2 = 1 Then
                            With ObjAryC
                                .sngValue9 = 1
                            End With
                            intAMPro_Sbai = 0
                            intSize = 60
                            sngSize = CSng(frmMain.FlexZumen.Item(2, intZumenNo - 1).Value)
                            intAMPro_Sbai = intSize * 6
                            ObjAryC.lngValue5 = intAMPro_Sbai / sngSize
                            strAry2 = New String() {}
                            J_S = SplitStringByDelimiter(ObjAryC.strStrings, strAry2, ",")
                            ObjAryC.intZumenID = intZumenNo
                            strRes(0) = CStr(intZumenNo)
                            ObjAryC.strStrings = ""

                            For i = 0 To j - 1
                                ObjAryC.strStrings = ObjAryC.strStrings & strRes(i)
                                If i = j - 1 Then
                                Else
                                    ObjAryC.strStrings = ObjAryC.strStrings & ","
                                End If
                            Next
                            End If
                        End If
                    End If
                Else '(panZumenMove.Visible = False)
                    ' Without the move panel the exhaust row is kept on the current drawing and
                    ' its point's link is cleared both ways; when its point row was deleted
                    ' earlier, the saved link is cleared instead and the hood object is rescaled
                    ' to the current drawing.
                    If flexSetuzoku.Rows.Count > 2 Then
                        If intBuzaiERow <> -1 Then
                            If frmMain.flexBuzai.Item(intBuzaiERow, 0) <> basFanPlanning.L_W.ZumenID Then
                                frmMain.flexBuzai.Item(intBuzaiERow, 0) = basFanPlanning.L_W.ZumenID
                            End If
                        End If
                        If intPGRow_E <> -1 Then
                            intCNT = 1
                            BAmunber = CShort(frmMain.flexPoint.Item(intPGRow_E, 7))
                            BDan = CShort(frmMain.flexPoint.Item(intPGRow_E, 8))
                            If BAmunber = 0 And BDan = 0 Then
                            Else
                                For i = 1 To frmMain.flexPoint.Rows.Count - 1
                                    If frmMain.flexPoint.Item(i, 0) = BAmunber And frmMain.flexPoint.Item(i, 1) = BDan Then
                                        frmMain.flexPoint.Item(i, 7) = 0
                                        frmMain.flexPoint.Item(i, 8) = 0
                                        frmMain.flexPoint.Item(i, 9) = ""
                                    End If
                                    If frmMain.flexPoint.Item(i, 7) = BAmunber And frmMain.flexPoint.Item(i, 8) = BDan Then
                                        frmMain.flexPoint.Item(i, 7) = 0
                                        frmMain.flexPoint.Item(i, 8) = 0
                                        frmMain.flexPoint.Item(i, 9) = ""
                                    End If
                                Next
                            End If
                        Else
                            If blnFComp = 1 Then
                                intCNT = 1
                                BAmunber = PGRF_H
                                BDan = PGRC_H
                                If BAmunber = 0 And BDan = 0 Then
                                Else
                                    For i = 1 To frmMain.flexPoint.Rows.Count - 1
                                        If frmMain.flexPoint.Item(i, 0) = BAmunber And frmMain.flexPoint.Item(i, 1) = BDan Then
                                            frmMain.flexPoint.Item(i, 7) = 0
                                            frmMain.flexPoint.Item(i, 8) = 0
                                            frmMain.flexPoint.Item(i, 9) = ""
                                        End If
                                        If frmMain.flexPoint.Item(i, 7) = BAmunber And frmMain.flexPoint.Item(i, 8) = BDan Then
                                            frmMain.flexPoint.Item(i, 7) = 0
                                            frmMain.flexPoint.Item(i, 8) = 0
                                            frmMain.flexPoint.Item(i, 9) = ""
                                        End If
                                    Next
                                End If
                            End If
                            If intBuzaiEID <> 0 Then
                                intFound2 = 0
                                ObjAryC = Nothing
                                For i = 1 To mcolZukeis.Count
                                    ObjAryC = CType(mcolZukeis.Item(i), Zukei)
                                    j = SplitStringByDelimiter(ObjAryC.strStrings, strRes, ",")
                                    If strRes(6) = intBuzaiEID Then
                                        intFound2 = 1
                                        Exit For
                                    End If
                                Next
                                If intFound2 = 1 Then
                                    With ObjAryC
                                        .sngValue9 = 1
                                    End With
                                    intAMPro_Sbai = 0
                                    intSize = 60
                                    sngSize = CSng(frmMain.FlexZumen.Item(2, basFanPlanning.L_W.ZumenID - 1).Value)
                                    intAMPro_Sbai = intSize * 6
                                    ObjAryC.lngValue5 = intAMPro_Sbai / sngSize
                                    strAry2 = New String() {}
                                    J_S = SplitStringByDelimiter(ObjAryC.strStrings, strAry2, ",")
                                    ObjAryC.intZumenID = basFanPlanning.L_W.ZumenID
                                    strRes(0) = CStr(basFanPlanning.L_W.ZumenID)
                                    ObjAryC.strStrings = ""

                                    For i = 0 To j - 1
                                        ObjAryC.strStrings = ObjAryC.strStrings & strRes(i)
                                        If i = j - 1 Then
                                        Else
                                            ObjAryC.strStrings = ObjAryC.strStrings & ","
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If '換気計算属性

        '-----スイッチ
        If cboSW.Visible Then
            ' The literal "スイッチなし" sets the switch control flag in column 21; column 26 keeps the
            ' switch product code, and both are cleared when the switch combo is hidden.
            If mstrSWHinban = "スイッチなし" Then
                frmMain.flexBuzai.Item(lngRow1, 21) = 1
            Else
                frmMain.flexBuzai.Item(lngRow1, 21) = 0
            End If
            frmMain.flexBuzai.Item(lngRow1, 26) = mstrSWHinban
        Else
            frmMain.flexBuzai.Item(lngRow1, 21) = 0 'スイッチ制御=ゼロ
            frmMain.flexBuzai.Item(lngRow1, 26) = ""
        End If
        'スイッチカバーの有無
        frmMain.flexBuzai.Item(lngRow1, 23) = 0
        ' Column 23 is set from the first MstHinS3L row for the switch only; a cover_flg of 32
        ' gives 1, any other value or no row leaves 0. This runs even when the switch combo is
        ' hidden.
        gcmdMst.CommandText = "select * from MstHinS3L WHERE SWHinban='" & Replace(mstrSWHinban, "'", "''") & "' Order by SWHinban"
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read
            strW = gdbRDMst("cover_flg").ToString
            If CIntSafty(strW) = 32 Then
                frmMain.flexBuzai.Item(lngRow1, 23) = 1
            End If
            Exit Do
        Loop
        gdbRDMst.Close()

        If frmMain.mintYuuatuSangyou >= 1 Or IsSizen_YHood(GetKikiFlg_N(mstrHinban)) = 1 Then

            ' lngRow1 is reused for the row in flexBuzaiYuatu, found by device ID in column 1 or
            ' appended; any later flexBuzai write must not use it.
            lngRow1 = frmMain.flexBuzaiYuatu.FindRow(CStr(dintBuzaiID), 1, 1, False, True, False)  '対象器材の器材ID取得
            If lngRow1 = -1 Then
                frmMain.flexBuzaiYuatu.Rows.Count += 1
                lngRow1 = frmMain.flexBuzaiYuatu.Rows.Count - 1
                frmMain.flexBuzaiYuatu.Item(lngRow1, 0) = basSetDuctA.mintHontaiID
                frmMain.flexBuzaiYuatu.Item(lngRow1, 1) = dintBuzaiID
            End If

            ' Each of the four members stores 0 when its "_0" option is checked and 1 otherwise,
            ' followed by its label text; column 10 stores 1 when optGF_0 is checked.
            If optBuzai1_0.Checked = True Then
                frmMain.flexBuzaiYuatu.Item(lngRow1, 2) = 0
            Else
                frmMain.flexBuzaiYuatu.Item(lngRow1, 2) = 1
            End If
            frmMain.flexBuzaiYuatu.Item(lngRow1, 3) = Trim(lblBuzai1.Text)
            If optBuzai2_0.Checked = True Then
                frmMain.flexBuzaiYuatu.Item(lngRow1, 4) = 0
            Else
                frmMain.flexBuzaiYuatu.Item(lngRow1, 4) = 1
            End If
            frmMain.flexBuzaiYuatu.Item(lngRow1, 5) = Trim(lblBuzai2.Text)
            If optBuzai3_0.Checked = True Then
                frmMain.flexBuzaiYuatu.Item(lngRow1, 6) = 0
            Else
                frmMain.flexBuzaiYuatu.Item(lngRow1, 6) = 1
            End If
            frmMain.flexBuzaiYuatu.Item(lngRow1, 7) = Trim(lblBuzai3.Text)
            If optBuzai4_0.Checked = True Then
                frmMain.flexBuzaiYuatu.Item(lngRow1, 8) = 0
            Else
                frmMain.flexBuzaiYuatu.Item(lngRow1, 8) = 1
            End If
            frmMain.flexBuzaiYuatu.Item(lngRow1, 9) = Trim(lblBuzai4.Text)
            If optGF_0.Checked = True Then
                frmMain.flexBuzaiYuatu.Item(lngRow1, 10) = 1
            Else
                frmMain.flexBuzaiYuatu.Item(lngRow1, 10) = 0
            End If
        End If

        ObjAryC = Nothing

        frmMain.flexSystem.Item(intRow, 33) = Trim(txtKeitou.Text)

        ' The Local_Sw value from before this save tells whether a "*局所" companion row already
        ' follows the device row: 1 means it exists, 0 means it must be created.
        intSetFlg = CIntSafty(frmMain.flexSystem.Item(intRow, basSetDuctA.HontaiIndex.Local_Sw))
        intLocalID = 0
        If chkLocal.Visible = True Then
            If chkLocal.Checked = True Then
                intLocalID = 1
            Else
                intLocalID = 0
            End If
            ' A change of the local flag in column 34 clears mintDuctCalc so the duct calculation
            ' is redone.
            If frmMain.flexSystem.Item(intRow, 34) <> intLocalID Then
                frmMain.mintDuctCalc = 0
            End If
            frmMain.flexSystem.Item(intRow, 34) = intLocalID
            intLocalFlg = 0
            Select Case intLocalID
                Case 0
                    intLocalFlg = 0
                    frmMain.flexSystem.Item(intRow, 39) = 0
                    frmMain.flexSystem.Item(intRow, 35) = 0
                    frmMain.flexSystem.Item(intRow, 36) = 0
                    frmMain.flexSystem.Item(intRow, 37) = 0
                    frmMain.flexSystem.Item(intRow, 38) = 0
                    frmMain.flexSystem.Item(intRow, 44) = 0
                    frmMain.flexSystem.Item(intRow, 45) = 0
                    frmMain.flexSystem.Item(intRow, 46) = 0
                    frmMain.flexSystem.Item(intRow, 47) = 0

                    ' The companion row is removed only when it is directly below the device, is
                    ' labelled "*局所", and the device row is not the last row.
                    If intSetFlg = 1 And _
                    intRow < frmMain.flexSystem.Rows.Count - 1 Then
                        If frmMain.flexSystem.Item(intRow + 1, 2) = "*局所" Then
                            frmMain.flexSystem.Rows.Remove(intRow + 1)
                        End If
                    End If

                Case 1
                    cboNotchAll.Text = cboNotch_L.Text
                    intLocalFlg = cboNotchAll.SelectedIndex + 1
                    frmMain.flexSystem.Item(intRow, 39) = intLocalFlg

                    intFLAG = GetKikiFlg_N(mstrHinban)
                    strRTCode = ""
                    strFSS = ""
                    strSS = ""

                    If IsGyoumu10(intFLAG) = 1 Then
                        intSelectNotchX = 0
                        intCODE2_K = 0
                        If IsGyoumu12(intFLAG) = 1 Then
                            Call SetCodeFigureforCombo("Gyoumu12K", "Name", cboNotchAll)
                            Call SetCodeFigureforList("Gyoumu12K", "Code2", lstNotch10)
                        End If
                        ' For IsGyoumu12 products the local notch code is the first Code2_K in
                        ' MstHinS22 for the chosen local name; other IsGyoumu10 products read it
                        ' from lstNotch10 at the same index. The code is split like the regular
                        ' notch, for example 1203 gives "12" and "03".
                        intSelectNotchX = cboNotch_L.SelectedIndex
                        If IsGyoumu12(intFLAG) = 1 Then
                            strCODE2_JN = ""
                            strCODE2_K = ""
                            strCODE2_JN = CStr(cboNotch_L.Items.Item(intSelectNotchX))
                            gcmdMst.CommandText = "select * from MstHinS22  WHERE Code2_K_Name ='" & Replace(strCODE2_JN, "'", "''") & "' ORDER BY Code2_J"
                            gdbRDMst = gcmdMst.ExecuteReader
                            If gdbRDMst.HasRows = False Then
                            Else
                                Do While gdbRDMst.Read
                                    strCODE2_K = Trim(gdbRDMst("Code2_K").ToString)
                                    Exit Do
                                Loop
                            End If
                            gdbRDMst.Close()
                            intCODE2_K = CIntSafty(strCODE2_K)
                            strRTCode = Format(intCODE2_K, "0000")
                            strFSS = strRTCode.Substring(0, 2)
                            strSS = strRTCode.Substring(2, 2)
                            frmMain.flexSystem.Item(intRow, 39) = CLngSafty(strRTCode)
                        Else
                            intCODE2_K = CInt(lstNotch10.Items.Item(intSelectNotchX))
                            strRTCode = Format(intCODE2_K, "0000")
                            strFSS = strRTCode.Substring(0, 2)
                            strSS = strRTCode.Substring(2, 2)
                            frmMain.flexSystem.Item(intRow, 39) = CLngSafty(strRTCode)
                        End If
                    Else
                        ' For other products all three notch values are the 1-based local notch
                        ' number.
                        strRTCode = CStr(intLocalFlg)
                        strSS = CStr(intLocalFlg)
                        strFSS = CStr(intLocalFlg)
                    End If

                    If intSetFlg = 0 Then
                        intCol2 = 0
                        lngCnt = intRow + 1
                        ' A new companion row copies every column of the device row, is labelled
                        ' "*局所", has its flow columns zeroed and its notch columns set from the
                        ' local code, and is coloured with a magenta style.
                        frmMain.flexSystem.Rows.Insert(lngCnt)
                        For intCol2 = 0 To frmMain.flexSystem.Cols.Count - 1
                            frmMain.flexSystem.Item(lngCnt, intCol2) = frmMain.flexSystem.Item(lngCnt - 1, intCol2)
                        Next
                        frmMain.flexSystem.Item(lngCnt, 2) = "*局所"
                        frmMain.flexSystem.Item(lngCnt, 13) = 0
                        frmMain.flexSystem.Item(lngCnt, 14) = 0
                        frmMain.flexSystem.Item(lngCnt, 16) = 0
                        frmMain.flexSystem.Item(lngCnt, 17) = 0
                        frmMain.flexSystem.Item(lngCnt, 15) = CLngSafty(strSS)
                        frmMain.flexSystem.Item(lngCnt, 18) = CLngSafty(strFSS)
                        frmMain.flexSystem.Item(lngCnt, 21) = CLngSafty(strRTCode)
                        frmMain.flexSystem.Item(lngCnt, 39) = CLngSafty(strRTCode)

                        objReportStyle = frmMain.flexSystem.Styles.Add("Magenta")
                        objReportStyle.ForeColor = System.Drawing.Color.Magenta '色を設定
                        subRange = frmMain.flexSystem.GetCellRange(lngCnt, 0, lngCnt, frmMain.flexSystem.Cols.Count - 1)
                        subRange.Style = objReportStyle
                    Else
                        ' An existing companion row gets the new local notch values and mirrors
                        ' the product, room, filter and flag columns of the device row.
                        lngCnt = intRow + 1
                        frmMain.flexSystem.Item(lngCnt, 15) = CLngSafty(strSS)
                        frmMain.flexSystem.Item(lngCnt, 18) = CLngSafty(strFSS)
                        frmMain.flexSystem.Item(lngCnt, 21) = CLngSafty(strRTCode)
                        frmMain.flexSystem.Item(lngCnt, 39) = CLngSafty(strRTCode)
                        frmMain.flexSystem.Item(lngCnt, 1) = frmMain.flexSystem.Item(intRow, 1)
                        frmMain.flexSystem.Item(lngCnt, 4) = frmMain.flexSystem.Item(intRow, 4)
                        frmMain.flexSystem.Item(lngCnt, 11) = frmMain.flexSystem.Item(intRow, 11)
                        frmMain.flexSystem.Item(lngCnt, 12) = frmMain.flexSystem.Item(intRow, 12)
                        frmMain.flexSystem.Item(lngCnt, 22) = frmMain.flexSystem.Item(intRow, 22)
                        frmMain.flexSystem.Item(lngCnt, 29) = frmMain.flexSystem.Item(intRow, 29)
                        frmMain.flexSystem.Item(lngCnt, 30) = frmMain.flexSystem.Item(intRow, 30)
                        frmMain.flexSystem.Item(lngCnt, 31) = frmMain.flexSystem.Item(intRow, 31)
                        frmMain.flexSystem.Item(lngCnt, 25) = frmMain.flexSystem.Item(intRow, 25)
                        frmMain.flexSystem.Item(lngCnt, 26) = frmMain.flexSystem.Item(intRow, 26)
                        frmMain.flexSystem.Item(lngCnt, 27) = frmMain.flexSystem.Item(intRow, 27)
                        frmMain.flexSystem.Item(lngCnt, 28) = frmMain.flexSystem.Item(intRow, 28)
                        frmMain.flexSystem.Item(lngCnt, 32) = frmMain.flexSystem.Item(intRow, 32)
                        frmMain.flexSystem.Item(lngCnt, 10) = frmMain.flexSystem.Item(intRow, 10)
                        frmMain.flexSystem.Item(lngCnt, 3) = frmMain.flexSystem.Item(intRow, 3)
                        frmMain.flexSystem.Item(lngCnt, 5) = frmMain.flexSystem.Item(intRow, 5)
                        frmMain.flexSystem.Item(lngCnt, 6) = frmMain.flexSystem.Item(intRow, 6)
                        frmMain.flexSystem.Item(lngCnt, 7) = frmMain.flexSystem.Item(intRow, 7)
                    End If
            End Select
        End If

        ' Sorting runs only after every write through intRow and the companion row, and the dialog
        ' closes right after.
        Call Hontai_Sort(frmMain.flexSystem)
        Me.Close()
    End Sub

End Class
