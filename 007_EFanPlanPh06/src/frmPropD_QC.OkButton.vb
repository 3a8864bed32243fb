' Saves the property dialog for a piece of ventilation equipment when OK is clicked. It writes the
' edits back into shared state owned by frmMain: the main-unit row of flexSystem, the part row of
' flexBuzai, the terminal and connection rows of flexPoint, and the shape objects in mcolZukeis.
' Control first runs every input check and exits early on any failure. It then finds the selected
' shape, splits its comma-separated attribute string and locates the grid rows that share its part
' ID. From there it applies a product change, the connection choices in flexSetuzoku, the room,
' floor and sharing fields, and, when frmMain.mintFanType is positive, the hood duct rows, duct
' shape and air volume. Last it writes the packed duct information, socket, switch and local-row
' settings, sorts flexSystem and closes. Row indexes found early (UaY, UaX, UaW, UaV) are reused
' throughout, so any insert or remove above them shifts what later writes touch.
Option Strict Off
Option Explicit On
Partial Public Class frmPropD_QC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The validation exits (room, chkConect, switch, air volume) all come before the first grid
    ''' cell is written, so a rejected save leaves the grids' cell values unchanged apart from the
    ''' current-row selection.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim WinTyp As Short = 999
        Dim strColumn As String = ""
        Dim ZAry() As String = New String() {}
        ' Converts the one-based ZumenID into the zero-based index of the leadMain drawing
        ' control, e.g. ZumenID 1 addresses leadMain(0).
        Dim shtLeadIdx As Short = L_W.ZumenID - 1
        Dim strKobetsuName As String
        Dim i As Short
        Dim m As Short
        Dim intRow As Short
        Dim intCnt As Short
        Dim ObjZk As Zukei
        Dim intWork As Short
        Dim UaX As Short
        Dim UaY As Short
        Dim shtH As Short
        Dim shtBzID As Short
        Dim intZu As Short
        Dim shtSearch As Short
        Dim intF As Short
        Dim intFanRow1 As Short
        Dim intFRow As Short
        Dim shtUp As Short
        Dim shtJ As Short
        Dim i1 As Short
        Dim ObjZkPoint As Zukei
        Dim PointAry() As String
        Dim shtPointCnt As Short
        Dim EL_1 As Short
        Dim EL_2 As Short
        Dim shtFanRow1 As Short
        Dim shtFanRow2 As Short
        Dim shtDuctKubun1 As Short
        Dim shtDuctKubun2 As Short
        Dim shtEastTotal As Short
        Dim UaW As Short
        Dim UaV As Short
        Dim shtDuctRow1 As Short
        Dim shtDuctRow As Short
        Dim shtW As Short
        Dim shtNum As Short
        Dim shtFanType As Short
        Dim sngBase As Single
        Dim sngQ As Single
        Dim hDC As Integer
        Dim hDC2 As Integer
        Dim objLead As AxTalsaZa.AxLEAD
        Dim intS As Short
        Dim shtPosX As Short
        Dim shtPosY As Short
        Dim sngLevel As Single
        Dim Du_1 As Short
        Dim Du_2 As Short
        Dim Du_3 As Short
        Dim Du_4 As Short
        Dim shtEl_1 As Short
        Dim shtEl_2 As Short
        Dim shtRitan As Short
        Dim lngDuctInfo As Integer
        Dim shtBuzaiID As Short
        Dim shtLocalSw As Short
        Dim shtLocal As Short
        Dim shtNotchLocal As Short
        Dim strNotchLocalTmp As String
        Dim strNotchLocal As String
        Dim strNotchLocalAll As String

        '個別時の部屋名未入力はチェックする
        If MintKobetu = 1 Then
            ' In individual mode a room must be chosen: lbl6.Tag must give a nonzero ID and
            ' cboRoom must have text, otherwise the message is shown and the dialog stays open.
            If basCommon.CIntSafty(lbl6.Tag) = 0 _
                Or cboRoom.Text = "" Then
                strKobetsuName = "部屋名が未設定です。リストより選択してください。" & vbCrLf _
                               & "　※ 換気計算の判定が正しく出来なくなります。"
                MsgBox(strKobetsuName, vbInformation, "「個別」部屋設定ﾁｪｯｸ")
                Exit Sub
            End If
        End If

        ' A False result from chkConect cancels the save at a point where nothing has been written
        ' yet.
        If chkConect() = False Then Exit Sub

        ' The switch choice is checked only while the combo is visible; empty text or a
        ' SelectedIndex of -1 both block the save.
        If Me.cboSW.Visible = True Then
            If Me.cboSW.Text = "" _
                Or Me.cboSW.SelectedIndex < 0 Then
                MsgBox("スイッチが未選択です。", vbInformation, "確認")
                Exit Sub
            End If
        End If

        ' ObjZk is left pointing at the first selected shape after Exit For, and the rest of the
        ' method edits that object directly.
        For Each ObjZk In mcolZukeis
            If ObjZk.blnSelect = True Then
                WinTyp = ObjZk.intType
                Exit For
            End If
        Next
        ' Fields 5 and 6 of the split string are read next as the main-unit ID and part ID; a
        ' string that yields one field or fewer closes the dialog without saving anything.
        intCnt = basCommon.SplitStringByDelimiter(ObjZk.strStrings, ZAry, ",")
        If intCnt <= 1 Then
            ObjZk = Nothing
            Me.Close()
            Exit Sub
        End If

        '本体ID
        basSetDuctA.mintHontaiID = CShort(ZAry(5))
        '部材ID
        dintBuzaiID = CShort(ZAry(6))

        '本体行を取得する
        UaY = CShort(frmMain.flexSystem.FindRow(CStr(dintBuzaiID), 1, 9, False, True, False))
        ' UaY is the flexSystem row whose column 9 matches the part ID (exact, whole-cell match
        ' from row 1; C1FlexGrid's FindRow returns -1 when nothing matches); every later
        ' flexSystem write for this unit goes through UaY.
        frmMain.flexSystem.Row = UaY

        'フード型番必須チェック
        '***** HOOD-0020 *****
        If frmMain.mintFanType > 0 Then
            ' A column 29 value of 9 or 90 waives the air-volume requirement; for any other value
            ' a txtFanQ that CSngSafty converts to 0 blocks the save and puts focus back on the
            ' field.
            If frmMain.flexSystem.Item(UaY, 29) = 9 Or frmMain.flexSystem.Item(UaY, 29) = 90 Then
            Else
                If CSngSafty(txtFanQ.Text) = 0 Then
                    '個別の場合必須項目あり
                    strKobetsuName = "風量を入力して下さい。"
                    MsgBox(strKobetsuName, vbInformation, "風量ﾁｪｯｸ")
                    txtFanQ.Focus()
                    Exit Sub
                End If
            End If
        End If
        '***** HOOD-0020 *****

        '部材行を取得する
        UaX = CShort(frmMain.flexBuzai.FindRow(CStr(dintBuzaiID), 1, 2, False, True, False))
        ' UaX is the flexBuzai row whose column 2 holds the same part ID; shtH is read here and
        ' read again after a product change because that branch rewrites column 11.
        frmMain.flexBuzai.Row = UaX
        shtH = CShort(frmMain.flexSystem.Item(UaY, 11))

        '品番が変わったかどうか(筐体ごとに品番を拾って来るので追加選択された品番は含まない)
        If mstrHinban <> lblHinban.Tag Then
            '品番が変わった場合
            frmMain.mintDuctCalc = 0
            ' Only fields 7, 2, 1, 3 and 10 of the attribute array change; every other field of
            ' the original string is carried over unchanged.
            ZAry(7) = mstrHinban '６：品番
            ZAry(2) = CStr(MintKikiType) '７：換気種類
            ZAry(1) = MstrKigou '４：機器記号
            ZAry(3) = mstrHinmei '３：品名
            ZAry(10) = CStr(mintShapeType) '１１：機器形状タイプ

            ' Rejoins exactly intCnt fields with commas, so the field count is preserved, e.g. a
            ' string that split into 12 fields is written back with 12 fields and 11 commas.
            ObjZk.strStrings = ""
            For i = 0 To intCnt - 1
                ObjZk.strStrings = ObjZk.strStrings & ZAry(i)
                If i <> intCnt - 1 Then
                    ObjZk.strStrings = ObjZk.strStrings & ","
                End If
            Next
            '***** HOOD-0033 *****
            frmMain.flexSystem.Item(UaY, 1) = mstrHinban  '2:品番
            ' The D size, ventilation type, name and color go into the unit row; column 31 is
            ' zeroed here and rewritten later by the air-volume and duct-information steps.
            frmMain.flexSystem.Item(UaY, 4) = MintDsize   '5:D寸法
            frmMain.flexSystem.Item(UaY, 11) = MintKikiType  '11:換気種類
            frmMain.flexSystem.Item(UaY, 12) = mstrHinmei  '12:品名
            'もし追加の場合ないとカラーが戻ってしまう為カラーも再変更
            frmMain.flexSystem.Item(UaY, 22) = MstrColor  '22:色
            ' Assigning cboNotch's text to cboNotchAll makes it select the matching list item, so
            ' SelectedIndex + 1 is the stored notch number (first item gives 1; no match gives -1
            ' + 1 = 0).
            cboNotchAll.Text = cboNotch.Text
            frmMain.flexSystem.Item(UaY, 15) = cboNotchAll.SelectedIndex + 1 '15:ノッチ
            frmMain.flexSystem.Item(UaY, 18) = cboNotchAll.SelectedIndex + 1 '18:ノッチ
            frmMain.flexSystem.Item(UaY, 21) = cboNotchAll.SelectedIndex + 1 '21:ノッチ
            frmMain.flexSystem.Item(UaY, 29) = MintKikiType
            frmMain.flexSystem.Item(UaY, 30) = CStr(frmHinSelect.MintKikiFlg_N)
            frmMain.flexSystem.Item(UaY, 31) = 0

            'ノッチ選択
            shtBzID = 0
            intZu = 0
            ' Both outputs start at 0, so whatever GetNotch_Calc_Setting leaves in them for the
            ' new product number is what lands in columns 19 and 20.
            Call GetNotch_Calc_Setting(mstrHinban, shtBzID, intZu)
            frmMain.flexSystem.Item(UaY, 19) = shtBzID
            frmMain.flexSystem.Item(UaY, 20) = intZu
            '***** HOOD-0033 *****

            shtH = CShort(frmMain.flexSystem.Item(UaY, 11))
            frmMain.flexBuzai.Item(UaX, 3) = mstrHinban  '3:品番
            frmMain.flexBuzai.Item(UaX, 8) = MintDsize   '8:D寸法
            ' Shape types 6, 9 and 5 keep their free-size dimensions; for the others the sizes are
            ' divided by the plan scale, e.g. mintSizeD 300 with a scale label of 10 gives
            ' lngValue7 = 30.
            If ObjZk.intType = 6 _
                Or ObjZk.intType = 9 _
                Or ObjZk.intType = 5 Then
                'フリーF寸表示
            Else
                ObjZk.lngValue7 = CInt(basCommon.CDblSafty(CStr(mintSizeD)) / basCommon.CDblSafty(frmMain.lblScalePlanning.Text))
                ObjZk.lngValue5 = CInt(basCommon.CDblSafty(CStr(mintSizeW)) / basCommon.CDblSafty(frmMain.lblScalePlanning.Text))
            End If

            ' Clears all 20 stored terminal positions and copies in the dialog's terminal
            ' definitions, so RAPointWork is zero until the shape is repainted.
            For m = 0 To 19
                ObjZk.RAPointWork(m).X = 0
                ObjZk.RAPointWork(m).Y = 0
                ObjZk.ConPointWork(m) = ConPointWork(m)
            Next m

            ' The per-face terminal counts are replaced with the dialog's counts to match the
            ' copied terminal definitions.
            ObjZk.intFaceCnt_R = mintFaceCnt_R
            ObjZk.intFaceCnt_L = mintFaceCnt_L
            ObjZk.intFaceCnt_U = mintFaceCnt_U
            ObjZk.intFaceCnt_D = mintFaceCnt_D

            ' The repaint comes before RAPointWork is read back, so the loops below see the
            ' positions that exist after the product change.
            frmMain.leadMain(shtLeadIdx).ForceRepaint()
            If ObjZk.lngValue1 < 0 Or ObjZk.lngValue2 < 0 Then
                frmMain.leadMain(shtLeadIdx).ForceRepaint()
            End If
            ' Terminal k's position goes into flexSetuzoku row k + 1, columns 10 and 11, only when
            ' its X is positive; other rows keep their earlier values.
            If flexSetuzoku.Rows.Count > 1 Then
                'フード端末表示位置を接続図データにセット
                intRow = 1
                intWork = 0
                Do While intWork <= 19
                    If ObjZk.RAPointWork(intWork).X > 0 Then
                        flexSetuzoku.Item(intRow, 10) = ObjZk.RAPointWork(intWork).X
                        flexSetuzoku.Item(intRow, 11) = ObjZk.RAPointWork(intWork).Y
                    End If
                    intRow = intRow + 1
                    intWork = intWork + 1
                Loop
            End If

            '接続図端末表示位置を更新
            'まず、対象機器の端末表示位置を削除する
            intRow = frmMain.flexPoint.Rows.Count - 1
            ' Walks flexPoint from the bottom up so that RemoveItem does not shift rows that are
            ' still to be checked; every terminal row owned by this part (column 0) is dropped.
            Do While intRow >= 1
                If frmMain.flexPoint.Item(intRow, 0) = dintBuzaiID Then
                    frmMain.flexPoint.RemoveItem(intRow)
                End If
                intRow = intRow - 1
            Loop
            ' Rebuilds one flexPoint row per terminal with a nonzero X: column 1 is the one-based
            ' terminal number, 3-4 its position, 5-6 its type and size, and 7-9 the connection
            ' taken from flexSetuzoku row index + 1.
            If flexSetuzoku.Rows.Count > 1 Then
                '次に、端末表示位置の登録のある要素について、位置情報をセット
                intWork = 0
                Do While intWork <= 20
                    intRow = intWork + 1
                    '$E ﾃﾞｰﾀ設定のみ
                    If ObjZk.RAPointWork(intWork).X <> 0 Then
                        frmMain.flexPoint.Rows.Count += 1
                        intFRow = frmMain.flexPoint.Rows.Count - 1
                        frmMain.flexPoint.Item(intFRow, 0) = dintBuzaiID
                        frmMain.flexPoint.Item(intFRow, 1) = intWork + 1
                        frmMain.flexPoint.Item(intFRow, 2) = ObjZk.strKigou   '弱で書き込み
                        frmMain.flexPoint.Item(intFRow, 3) = ObjZk.RAPointWork(intWork).X
                        frmMain.flexPoint.Item(intFRow, 4) = ObjZk.RAPointWork(intWork).Y
                        frmMain.flexPoint.Item(intFRow, 5) = ObjZk.ConPointWork(intWork).Syu  '弱で書き込み
                        frmMain.flexPoint.Item(intFRow, 6) = ObjZk.ConPointWork(intWork).Dsize  '弱で書き込み
                        frmMain.flexPoint.Item(intFRow, 7) = flexSetuzoku.Item(intRow, 7)
                        frmMain.flexPoint.Item(intFRow, 8) = flexSetuzoku.Item(intRow, 8)
                        frmMain.flexPoint.Item(intFRow, 9) = flexSetuzoku.Item(intRow, 9)  '弱で書き込み
                    End If
                    intWork = intWork + 1
                Loop
            End If
            '接続図端末表示位置のうち、フード端末が登録されている要素はクリア
            shtSearch = 0
            intFRow = 1
            Do While intFRow <= frmMain.flexPoint.Rows.Count - 1
                ' Any terminal that links to this part (column 7) as kind "D" and is typed START
                ' or END is disconnected by zeroing columns 7-8 and blanking column 9; shtSearch
                ' counts how many were cleared.
                If frmMain.flexPoint.Item(intFRow, 7) = dintBuzaiID _
                          And frmMain.flexPoint.Item(intFRow, 9) = "D" _
                          And (frmMain.flexPoint.Item(intFRow, 2) = "START" _
                          Or frmMain.flexPoint.Item(intFRow, 2) = "END") Then
                    frmMain.flexPoint.Item(intFRow, 7) = 0
                    frmMain.flexPoint.Item(intFRow, 8) = 0
                    frmMain.flexPoint.Item(intFRow, 9) = ""
                    shtSearch = shtSearch + 1
                End If
                intFRow = intFRow + 1
            Loop

            'フードに接続される端末をクリア(既設)
            intFanRow1 = 0
            intF = 0
            ObjZkPoint = Nothing
            PointAry = New String() {}
            intFRow = 1
            ' For each of this part's "D" terminals linked to another part, the other part's first
            ' flexPoint row is found and that row and the next one are checked for the linked
            ' terminal number held in column 8.
            Do While intFRow <= frmMain.flexPoint.Rows.Count - 1
                If frmMain.flexPoint.Item(intFRow, 0) = dintBuzaiID _
                        And frmMain.flexPoint.Item(intFRow, 2) = "D" Then
                    If frmMain.flexPoint.Item(intFRow, 7) <> 0 Then '上階へ接続終端
                        shtUp = CShort(frmMain.flexPoint.Item(intFRow, 7))
                        intFanRow1 = CShort(frmMain.flexPoint.FindRow(CStr(shtUp), 1, 0, False, True, False))
                        If intFanRow1 <> -1 Then
                            intF = 0
                            Do While True
                                If frmMain.flexPoint.Item(intFanRow1 + intF, 1) = frmMain.flexPoint.Item(intFRow, 8) Then
                                    ' The other end's old position is kept in i1 and i so the type
                                    ' 43 shape whose endpoint sat there can be found; the loop
                                    ' counter i is reused for this.
                                    i1 = CShort(frmMain.flexPoint.Item(intFanRow1 + intF, 3))
                                    i = CShort(frmMain.flexPoint.Item(intFanRow1 + intF, 4))

                                    frmMain.flexPoint.Item(intFanRow1 + intF, 3) = frmMain.flexPoint.Item(intFRow, 3)
                                    frmMain.flexPoint.Item(intFanRow1 + intF, 4) = frmMain.flexPoint.Item(intFRow, 4)

                                    ' The matched terminal is moved onto this terminal's position
                                    ' and its link columns are pointed back at this part and
                                    ' terminal, making the link two-way.
                                    frmMain.flexPoint.Item(intFanRow1 + intF, 7) = frmMain.flexPoint.Item(intFRow, 0)
                                    frmMain.flexPoint.Item(intFanRow1 + intF, 8) = frmMain.flexPoint.Item(intFRow, 1)
                                    frmMain.flexPoint.Item(intFanRow1 + intF, 9) = frmMain.flexPoint.Item(intFRow, 2)
                                    '一応対象レコードを特定する
                                    shtUp = CShort(frmMain.flexPoint.Item(intFRow, 7))
                                    ' Only type 43 shapes whose field 6 equals the linked part ID
                                    ' are checked; endpoint 1 (values 1-2) is tested before
                                    ' endpoint 2 (values 3-4), and only the first match is moved.
                                    For Each ObjZkPoint In mcolZukeis
                                        If ObjZkPoint.intType = 43 Then
                                            shtPointCnt = basCommon.SplitStringByDelimiter(ObjZkPoint.strStrings, PointAry, ",")
                                            shtJ = basCommon.CIntSafty(PointAry(6))
                                            If PointAry(6) = shtUp Then
                                                If i1 = ObjZkPoint.lngValue1 And i = ObjZkPoint.lngValue2 Then
                                                    ObjZkPoint.lngValue1 = frmMain.flexPoint.Item(intFRow, 3)
                                                    ObjZkPoint.lngValue2 = frmMain.flexPoint.Item(intFRow, 4)
                                                    Exit For
                                                End If
                                                If i1 = ObjZkPoint.lngValue3 And i = ObjZkPoint.lngValue4 Then
                                                    ObjZkPoint.lngValue3 = frmMain.flexPoint.Item(intFRow, 3)
                                                    ObjZkPoint.lngValue4 = frmMain.flexPoint.Item(intFRow, 4)
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    Next
                                    Exit Do
                                Else
                                    intF = intF + 1
                                    ' Only two consecutive rows (intF 0 and 1) are examined; if
                                    ' neither carries the terminal number, nothing is changed for
                                    ' this link.
                                    If intF > 1 Then Exit Do
                                End If
                            Loop
                        End If
                    End If
                End If
                intFRow = intFRow + 1
            Loop
        End If
        '先行して接続された配管を再登録
        For i = 1 To flexSetuzoku.Rows.Count - 1
            ' For each flexSetuzoku row with column 4 set, every flexPoint link touching terminal
            ' (EL_1, EL_2) is cleared, both in the rows owned by that terminal and in rows
            ' pointing at it.
            If flexSetuzoku.Item(i, 4) = True Then
                EL_1 = CShort(flexSetuzoku.Item(i, 7))
                EL_2 = CShort(flexSetuzoku.Item(i, 8))
                For intFRow = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(intFRow, 0) = EL_1 And frmMain.flexPoint.Item(intFRow, 1) = EL_2 Then
                        frmMain.flexPoint.Item(intFRow, 7) = 0
                        frmMain.flexPoint.Item(intFRow, 8) = 0
                        frmMain.flexPoint.Item(intFRow, 9) = ""
                    End If
                    If frmMain.flexPoint.Item(intFRow, 7) = EL_1 And frmMain.flexPoint.Item(intFRow, 8) = EL_2 Then
                        frmMain.flexPoint.Item(intFRow, 7) = 0
                        frmMain.flexPoint.Item(intFRow, 8) = 0
                        frmMain.flexPoint.Item(intFRow, 9) = ""
                    End If
                Next
            End If
        Next

        For i = 1 To flexSetuzoku.Rows.Count - 1
            EL_1 = CShort(flexSetuzoku.Item(i, 7))
            EL_2 = CShort(flexSetuzoku.Item(i, 8))
            ' Column 5 set: the other terminal's link is cleared, and this part's terminal named
            ' in column 6 is marked with 9999, 0, "Z", the same marker used for unconnected hood
            ' terminals further down.
            If flexSetuzoku.Item(i, 5) = True Then
                For intFRow = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(intFRow, 0) = EL_1 And frmMain.flexPoint.Item(intFRow, 1) = EL_2 Then
                        frmMain.flexPoint.Item(intFRow, 7) = 0
                        frmMain.flexPoint.Item(intFRow, 8) = 0
                        frmMain.flexPoint.Item(intFRow, 9) = ""
                    End If
                    If frmMain.flexPoint.Item(intFRow, 0) = dintBuzaiID And frmMain.flexPoint.Item(intFRow, 1) = flexSetuzoku.Item(i, 6) Then
                        frmMain.flexPoint.Item(intFRow, 7) = 9999
                        frmMain.flexPoint.Item(intFRow, 8) = 0
                        frmMain.flexPoint.Item(intFRow, 9) = "Z"
                    End If
                Next
            Else
                ' With column 5 unset, an EL_1 of 9999 only clears this part's terminal named in
                ' column 6; other rows are left as they are.
                If EL_1 = 9999 Then '（削除機器）
                    For intFRow = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(intFRow, 0) = dintBuzaiID Then
                            If frmMain.flexPoint.Item(intFRow, 1) = flexSetuzoku.Item(i, 6) Then
                                frmMain.flexPoint.Item(intFRow, 7) = 0
                                frmMain.flexPoint.Item(intFRow, 8) = 0
                                frmMain.flexPoint.Item(intFRow, 9) = ""
                            End If
                        End If
                    Next
                End If
            End If
        Next
        ' The color column is written only when the chosen color differs from the label's original
        ' text.
        If MstrColor <> lblColor.Text Then '色が変わった場合
            frmMain.flexSystem.Item(UaY, 22) = MstrColor
        End If

        'ノッチ
        cboNotchAll.Text = cboNotch.Text
        ' A notch change is detected against the value held in cboNotch.Tag; the notch number is
        ' stored in field 9 and the string is rebuilt with the same field count as above.
        If cboNotch.Text <> cboNotch.Tag Then '追加 06/09/14
            ZAry(9) = cboNotchAll.SelectedIndex + 1
            ObjZk.strStrings = ""
            For i = 0 To intCnt - 1
                ObjZk.strStrings = ObjZk.strStrings & ZAry(i)
                If i <> intCnt - 1 Then
                    ObjZk.strStrings = ObjZk.strStrings & ","
                End If
            Next
            cboNotchAll.Text = cboNotch.Text
            frmMain.flexSystem.Item(UaY, 15) = cboNotchAll.SelectedIndex + 1 '15:ノッチ
            frmMain.flexSystem.Item(UaY, 18) = cboNotchAll.SelectedIndex + 1 '18:ノッチ
            frmMain.flexSystem.Item(UaY, 21) = cboNotchAll.SelectedIndex + 1 '21:ノッチ
        End If

        ' Floor text is saved whenever it changed, but the index-based columns (flexBuzai 20,
        ' flexSystem 6) are written only when a list item is actually selected.
        If cboFloor.Text <> cboFloor.Tag Then '追加 06/09/14
            frmMain.flexBuzai.Item(UaX, 12) = cboFloor.Text 'flexBuzai : 12  層
            If cboFloor.SelectedIndex >= 0 Then
                frmMain.flexBuzai.Item(UaX, 20) = cboFloor.SelectedIndex + 1   'flexBuzai : 20  上層, 中層, 下層
                frmMain.flexSystem.Item(UaY, 6) = cboFloor.SelectedIndex + 1       'flexSystem : 6  設置階
            End If
        End If

        If txtRoom.Text <> txtRoom.Tag Then
            ' The direct-input placeholder text is saved as an empty room name; column 14 receives
            ' lbl6.Tag on every path through this block.
            If txtRoom.Text = " （直接入力）" Then
                txtRoom.Text = ""
            End If
            frmMain.flexBuzai.Item(UaX, 13) = txtRoom.Text   'flexBuzai : 13  室名
            frmMain.flexSystem.Item(UaY, 3) = txtRoom.Text       'flexSystem : 3  系統名
            If MintKobetu = 0 Then
                frmMain.flexBuzai.Item(UaX, 14) = CIntSafty(lbl6.Tag)
            Else
                frmMain.flexBuzai.Item(UaX, 14) = CIntSafty(lbl6.Tag)
            End If
        Else
            frmMain.flexBuzai.Item(UaX, 14) = CIntSafty(lbl6.Tag)
        End If

        ' The system name is stored trimmed, whether or not it changed.
        frmMain.flexSystem.Item(UaY, 33) = Trim(txtKeitou.Text)

        ' Sharing settings are written only while cboKobetu is enabled; the shared label is "共用"
        ' followed by mintApplyKbn - 50, e.g. 52 gives "共用2".
        If cboKobetu.Enabled = True Then

            frmMain.flexSystem.Item(UaY, 10) = MintKobetu  '個別・共用
            frmMain.flexBuzai.Item(UaX, 24) = mintAreaNo
            frmMain.flexBuzai.Item(UaX, 25) = mintApplyKbn
            frmMain.flexSystem.Item(UaY, 5) = mintAreaNo
            frmMain.flexSystem.Item(UaY, 7) = mintApplyKbn
            If MintKobetu = 0 Then
                frmMain.flexSystem.Item(UaY, 2) = "共用" & (mintApplyKbn - 50)
            Else
                frmMain.flexSystem.Item(UaY, 2) = "個別"
            End If
        End If

        'ダクト情報取得
        'フード型番必須チェック
        '***** HOOD-0020 *****
        If frmMain.mintFanType > 0 Then

            shtFanRow1 = 0
            shtFanRow2 = 0
            shtDuctKubun1 = 0
            shtDuctKubun2 = 0
            shtEastTotal = 0
            UaW = 0
            UaV = 0
            shtDuctRow1 = 0

            '直接本体配下のダクトを取得
            shtFanRow1 = CShort(frmMain.flexBuzai.FindRow(CStr(basSetDuctA.mintHontaiID), UaX + 1, 1, False, True, False))
            'Ductのデータ有無
            If shtFanRow1 = -1 Then
                shtFanRow2 = -1
            Else
                '第2段ダクト取得
                shtFanRow2 = CShort(frmMain.flexBuzai.FindRow(CStr(basSetDuctA.mintHontaiID), shtFanRow1 + 1, 1, False, True, False))
            End If

            shtDuctRow = 0
            shtFanRow1 = -1
            shtFanRow2 = -1

            ' Scans flexBuzai from the first row with this main-unit ID in column 1; the last such
            ' row of kind E or F becomes shtFanRow1 and the last of kind R becomes shtFanRow2, and
            ' either stays -1 when absent.
            shtDuctRow = CShort(frmMain.flexBuzai.FindRow(CStr(basSetDuctA.mintHontaiID), 1, 1, False, True, False))
            If shtDuctRow <> -1 Then
                For shtW = shtDuctRow To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(shtW, 1) = basSetDuctA.mintHontaiID Then
                        If frmMain.flexBuzai.Item(shtW, 4) = "E" Or frmMain.flexBuzai.Item(shtW, 4) = "F" Then
                            shtFanRow1 = shtW
                        End If
                        If frmMain.flexBuzai.Item(shtW, 4) = "R" Then
                            shtFanRow2 = shtW
                        End If
                    End If
                Next
            End If
            '登録がない場合
            If shtFanRow1 = -1 Or shtFanRow1 = UaX Then
                ' No duct row, or a match on the unit's own row, counts as none; with a hood
                ' product number shown, an E/F duct row and an R row "Z0" are appended, each
                ' taking the next part ID, e.g. counter 100 gives 101 and then 102.
                shtFanRow1 = -1
                If Trim(lblHoodHinban.Text) <> "" Then

                    'ダクト部材ID採番
                    '2:部材ID
                    basSetDuctA.mintBuzaiID = basSetDuctA.mintBuzaiID + 1

                    '2005.5.18 C#とバッティングする分の対応
                    frmMain.flexBuzai.Rows.Count += 1

                    shtFanRow1 = frmMain.flexBuzai.Rows.Count - 1
                    frmMain.flexBuzai.Item(shtFanRow1, 0) = L_W.ZumenID '0:図面ID
                    frmMain.flexBuzai.Item(shtFanRow1, 1) = basSetDuctA.mintHontaiID '1:本体ID
                    frmMain.flexBuzai.Item(shtFanRow1, 2) = basSetDuctA.mintBuzaiID '2部材ID
                    frmMain.flexBuzai.Item(shtFanRow1, 3) = Trim(lblHoodHinban.Text) '3:品番
                    ' An in/out code of 1 or 3 makes the duct row kind E with symbol OA; any other
                    ' code gives kind F with symbol EA.
                    shtNum = basKikiFlg_N.GetInOut(CInt(frmMain.flexSystem.Item(UaY, 30)))
                    Select Case shtNum
                        Case 1, 3
                            frmMain.flexBuzai.Item(shtFanRow1, 4) = "E"  'E:排気
                            frmMain.flexBuzai.Item(shtFanRow1, 5) = "OA"  '記号
                        Case Else
                            '***** HOOD-0020 *****
                            frmMain.flexBuzai.Item(shtFanRow1, 4) = "F"   'F:給気
                            frmMain.flexBuzai.Item(shtFanRow1, 5) = "EA"  '記号
                            '***** HOOD-0020 *****
                    End Select
                    frmMain.flexBuzai.Item(shtFanRow1, 8) = MintDsize  '8:D寸法

                    'ダクト部材ID採番
                    '2:部材ID
                    basSetDuctA.mintBuzaiID = basSetDuctA.mintBuzaiID + 1

                    '2005.5.18 C#とバッティングする分の対応
                    frmMain.flexBuzai.Rows.Count += 1

                    shtFanRow2 = frmMain.flexBuzai.Rows.Count - 1
                    frmMain.flexBuzai.Item(shtFanRow2, 0) = L_W.ZumenID       '0:図面ID
                    frmMain.flexBuzai.Item(shtFanRow2, 1) = basSetDuctA.mintHontaiID  '1:本体ID
                    frmMain.flexBuzai.Item(shtFanRow2, 2) = basSetDuctA.mintBuzaiID   '2:部材ID
                    frmMain.flexBuzai.Item(shtFanRow2, 3) = "Z0"                      '3:品番
                    frmMain.flexBuzai.Item(shtFanRow2, 4) = "R"                       '4:部材kbn
                    frmMain.flexBuzai.Item(shtFanRow2, 8) = MintDsize                 '8:D寸法
                    frmMain.flexBuzai.Item(shtFanRow2, 15) = "Z0"                     '15新記号
                    ' The newly appended R row is left as flexBuzai's current row.
                    frmMain.flexBuzai.Row = shtFanRow2

                End If
            Else
                ' Existing duct rows with no hood product number are removed (R row first, then
                ' the E/F row), and both indexes are reset to -1 so later steps treat the duct as
                ' absent.
                If Trim(lblHoodHinban.Text) = "" Then
                    'ダクトがある場合の処理
                    If frmMain.flexBuzai.Item(shtFanRow2, 4) = "R" Then
                        frmMain.flexBuzai.Rows.Remove(shtFanRow2)
                    End If
                    If frmMain.flexBuzai.Item(shtFanRow1, 4) = "E" Or frmMain.flexBuzai.Item(shtFanRow1, 4) = "F" Then
                        frmMain.flexBuzai.Rows.Remove(shtFanRow1)
                    End If
                    shtFanRow1 = -1
                    shtFanRow2 = -1
                End If
            End If

            '変数移し変え
            'フードのD寸法
            If shtFanRow1 = -1 Then
                shtDuctKubun1 = 0
            Else
                ' shtDuctKubun1 and shtDuctKubun2 hold the duct rows' part IDs, or 0 when absent;
                ' a nonempty hood product number that differs from the stored one overwrites it.
                shtDuctKubun1 = CShort(frmMain.flexBuzai.Item(shtFanRow1, 2))
                If Trim(CStr(frmMain.flexBuzai.Item(shtFanRow1, 3))) <> Trim(lblHoodHinban.Text) Then
                    If Trim(lblHoodHinban.Text) <> "" Then
                        frmMain.flexBuzai.Item(shtFanRow1, 3) = Trim(lblHoodHinban.Text)
                    End If
                End If
                'Ｒのダクト
                If shtFanRow2 = -1 Then
                    shtDuctKubun2 = 0
                Else
                    shtDuctKubun2 = CShort(frmMain.flexBuzai.Item(shtFanRow2, 2))
                End If
            End If

            '***** HOOD-0033 *****
            If frmMain.flexSystem.Item(UaY, 29) = 9 Or frmMain.flexSystem.Item(UaY, 29) = 90 Then '***** HOOD-0020 *****
                'フード指定なし又はセレクター無しエラー
                frmMain.flexSystem.Item(UaY, 31) = 0
            Else
                ' A typed volume that differs from the original sets column 31 to 10 and places
                ' the volume by in/out code: 1 fills only column 16, 3 fills 13 and 16, others
                ' only 13; e.g. 150 to 200 with code 3 stores 200 in both.
                sngBase = CSngSafty(lblFanQOrg.Text)  '26:風量
                sngQ = CSngSafty(txtFanQ.Text)  '26:風量
                If sngBase <> sngQ Then
                    '本体の風量を調べる
                    'フリー風量の場合
                    frmMain.flexSystem.Item(UaY, 31) = 10
                    shtFanType = basKikiFlg_N.GetInOut(CInt(frmMain.flexSystem.Item(UaY, 30)))
                    Select Case shtFanType
                        Case 1
                            frmMain.flexSystem.Item(UaY, 13) = 0  'flexSystem : 13:  風量
                            frmMain.flexSystem.Item(UaY, 16) = CSngSafty(txtFanQ.Text) 'flexSystem : 16:  給気量
                        Case 3
                            frmMain.flexSystem.Item(UaY, 13) = CSngSafty(txtFanQ.Text)   'flexSystem : 13:  風量
                            frmMain.flexSystem.Item(UaY, 16) = CSngSafty(txtFanQ.Text) 'flexSystem : 16:  給気量
                        Case Else
                            frmMain.flexSystem.Item(UaY, 13) = CSngSafty(txtFanQ.Text)   'flexSystem : 13:  風量
                            frmMain.flexSystem.Item(UaY, 16) = 0 'flexSystem : 16:  給気量
                    End Select
                Else
                    ' An unchanged volume zeroes column 31 and both volume columns.
                    frmMain.flexSystem.Item(UaY, 31) = 0
                    frmMain.flexSystem.Item(UaY, 13) = 0   'flexSystem : 13:  風量
                    frmMain.flexSystem.Item(UaY, 16) = 0 'flexSystem : 16:  給気量
                End If
            End If
            '***** HOOD-0033 *****

            'フードのﾀﾞｸト
            '側面は設置のO_A(F)をつける
            i = 0
            ' Terminal 0 of the hood is reset to a single left-face terminal whose type (OA for
            ' codes 1 and 3, EA otherwise) and D size follow the current product.
            ObjZk.intFaceCnt_L = 0
            ObjZk.ConPointWork(i).Face = "L"
            shtNum = basKikiFlg_N.GetInOut(CInt(frmMain.flexSystem.Item(UaY, 30))) '30:機器区分
            Select Case shtNum
                Case 1, 3
                    ObjZk.ConPointWork(i).Syu = "OA"
                Case Else
                    ObjZk.ConPointWork(i).Syu = "EA"
            End Select
            ObjZk.ConPointWork(i).Dsize = MintDsize
            ObjZk.intFaceCnt_L = ObjZk.intFaceCnt_L + 1

            '***** HOOD-0020 *****
            If flexSetuzoku.Rows.Count = 1 Then
                ' shtEastTotal becomes 1 only when flexSetuzoku has a data row whose first row has
                ' column 5 unset; in that case column 31 is incremented, e.g. 10 becomes 11.
                shtEastTotal = 0
            Else
                If flexSetuzoku.Item(1, 5) = True Then
                    shtEastTotal = 0
                Else '追加 06/09/27
                    shtEastTotal = 1
                    frmMain.flexSystem.Item(UaY, 31) = frmMain.flexSystem.Item(UaY, 31) + 1
                End If
            End If

            '東端末を更新
            UaW = CShort(frmMain.flexPoint.FindRow(CStr(dintBuzaiID), 1, 0, False, True, False))
            ' When no flexPoint row exists for this part, the shape is first drawn on the current
            ' tab's drawing so its RAPointWork values can be read, then one row is added per
            ' nonzero X among indexes 0-20.
            If UaW = -1 Then
                hDC = frmMain.leadMain(frmMain.TabControl.SelectedIndex).GetClientDC()
                ObjZk.Draw(hDC)
                frmMain.leadMain(frmMain.TabControl.SelectedIndex).ReleaseClientDC()
                i = 0
                Do While i <= 20
                    If ObjZk.RAPointWork(i).X = 0 Then
                    Else
                        frmMain.flexPoint.Rows.Count += 1

                        UaW = frmMain.flexPoint.Rows.Count - 1
                        frmMain.flexPoint.Item(UaW, 0) = dintBuzaiID
                        frmMain.flexPoint.Item(UaW, 1) = i + 1
                        frmMain.flexPoint.Item(UaW, 2) = ObjZk.strKigou  '弱で書き込み
                        frmMain.flexPoint.Item(UaW, 3) = ObjZk.RAPointWork(i).X
                        frmMain.flexPoint.Item(UaW, 4) = ObjZk.RAPointWork(i).Y
                        frmMain.flexPoint.Item(UaW, 5) = ObjZk.ConPointWork(i).Syu
                        frmMain.flexPoint.Item(UaW, 6) = MintDsize
                        ' Without an east connection the new terminal is marked 9999, 0, "Z"; with
                        ' one, it is left unlinked for the connection to fill.
                        If shtEastTotal = 0 Then
                            frmMain.flexPoint.Item(UaW, 7) = 9999
                            frmMain.flexPoint.Item(UaW, 8) = 0
                            frmMain.flexPoint.Item(UaW, 9) = "Z"
                        Else
                            frmMain.flexPoint.Item(UaW, 7) = 0
                            frmMain.flexPoint.Item(UaW, 8) = 0
                            frmMain.flexPoint.Item(UaW, 9) = ""
                        End If
                    End If
                    i = i + 1
                Loop
            Else
                '接続なし変なデータに対応
                If shtEastTotal = 0 Then
                    ' For an existing row only the first row FindRow returns is updated: the 9999
                    ' marker is set, or cleared when an east connection exists, while a link to a
                    ' real part is left untouched.
                    frmMain.flexPoint.Item(UaW, 7) = 9999
                    frmMain.flexPoint.Item(UaW, 8) = 0
                    frmMain.flexPoint.Item(UaW, 9) = "Z"
                Else
                    If frmMain.flexPoint.Item(UaW, 7) = 9999 Then
                        frmMain.flexPoint.Item(UaW, 7) = 0
                        frmMain.flexPoint.Item(UaW, 8) = 0
                        frmMain.flexPoint.Item(UaW, 9) = ""
                    End If
                End If
            End If
            '上端末
            If shtFanRow1 = -1 Then
                ' Without a duct row no upper terminal is kept, which also routes the shape
                ' handling below into the removal branch.
                shtEastTotal = 0
            End If
            ' UaV is looked up by the duct part ID; a row is added (kind and symbol copied from
            ' the duct row, position 0, 0) only when needed, and an existing row is removed when
            ' it is not.
            UaV = CShort(frmMain.flexPoint.FindRow(CStr(shtDuctKubun1), 1, 0, False, True, False))
            If UaV = -1 Then
                If shtEastTotal = 1 Then
                    frmMain.flexPoint.Rows.Count += 1
                    UaV = frmMain.flexPoint.Rows.Count - 1
                    frmMain.flexPoint.Item(UaV, 0) = shtDuctKubun1
                    frmMain.flexPoint.Item(UaV, 1) = 1
                    frmMain.flexPoint.Item(UaV, 2) = frmMain.flexBuzai.Item(shtFanRow1, 4)
                    frmMain.flexPoint.Item(UaV, 3) = 0
                    frmMain.flexPoint.Item(UaV, 4) = 0
                    frmMain.flexPoint.Item(UaV, 5) = frmMain.flexBuzai.Item(shtFanRow1, 5)
                    frmMain.flexPoint.Item(UaV, 6) = MintDsize
                    frmMain.flexPoint.Item(UaV, 7) = 0
                    frmMain.flexPoint.Item(UaV, 8) = 0
                    frmMain.flexPoint.Item(UaV, 9) = ""
                End If
            Else
                If shtEastTotal = 0 Then
                    frmMain.flexPoint.Rows.Remove(UaV)
                Else
                    frmMain.flexPoint.Item(UaV, 2) = frmMain.flexBuzai.Item(shtFanRow1, 4)
                    frmMain.flexPoint.Item(UaV, 5) = frmMain.flexBuzai.Item(shtFanRow1, 5)
                End If
            End If

            objLead = frmMain.leadMain(frmMain.TabControl.SelectedIndex)
            intS = 0
            If shtEastTotal = 1 Then
                shtPosX = 0
                shtPosY = 0
                ' The hood position is saved before ObjZk is reused to point at the duct shape.
                shtPosX = CShort(ObjZk.lngValue1)
                shtPosY = CShort(ObjZk.lngValue2)

                ObjZk = Nothing
                ' Looks for an existing duct shape of type 29, 30 or 12 whose field 6 equals the
                ' duct part ID; intS becomes 1 and ObjZk stays on it when one is found.
                For Each ObjZk In mcolZukeis
                    If ObjZk.intType = 29 Or ObjZk.intType = 30 _
                  Or ObjZk.intType = 12 Then
                        intCnt = basCommon.SplitStringByDelimiter(ObjZk.strStrings, ZAry, ",")
                        If ZAry(6) = shtDuctKubun1 Then
                            intS = 1
                            Exit For
                        End If
                    End If
                Next

                If intS = 0 Then
                    ' A new duct shape is placed m2b(5) right and down from the hood; lngValue5 is
                    ' 360 divided by the plan scale, e.g. scale 10 gives 36.
                    ObjZk = New Zukei '新しいダクトを作成
                    ' In/out code 1 gives type 29, 3 gives type 12, anything else type 30; the
                    ' terminal type below follows the same split (OA for 29 and 12, EA for 30).
                    shtNum = basKikiFlg_N.GetInOut(CInt(frmMain.flexSystem.Item(UaY, 30)))
                    Select Case shtNum
                        Case 1
                            ObjZk.intType = 29
                        Case 3
                            ObjZk.intType = 12
                        Case Else
                            ObjZk.intType = 30
                    End Select
                    ObjZk.lngValue1 = shtPosX + m2b(5)
                    ObjZk.lngValue2 = shtPosY + m2b(5)
                    ObjZk.lngValue5 = 60 * 6 / CDblSafty(frmMain.lblScalePlanning.Text)
                    ObjZk.lngValue6 = 270
                    ObjZk.blnSelect = False
                    ObjZk.sngValue9 = 1
                    sngLevel = 1
                    ObjZk.sngValue9 = 1
                    ObjZk.lngKikiType = 1
                    ObjZk.lngDsize = MintDsize
                    ObjZk.strKigou = CStr(frmMain.flexBuzai.Item(shtFanRow1, 4))
                    ObjZk.strHinban = CStr(frmMain.flexBuzai.Item(shtFanRow1, 3))
                    ObjZk.intZumenID = L_W.ZumenID
                    ' Builds 13 fields: drawing ID, kind, 1, empty, hood tag, main-unit ID, duct
                    ' part ID, product, then 0, 0, 1, 0, 0; field 6 is the key the searches here
                    ' match on.
                    ObjZk.strStrings = CStr(L_W.ZumenID) & "," & frmMain.flexBuzai.Item(shtFanRow1, 4) & "," & CStr(1) & "," & "" & ","

                    shtNum = basKikiFlg_N.GetInOut(CInt(frmMain.flexSystem.Item(UaY, 30)))
                    Select Case shtNum
                        Case 1
                            ObjZk.strStrings = ObjZk.strStrings & "HoodSp" & ","
                        Case 3
                            ObjZk.strStrings = ObjZk.strStrings & "HoodQhi" & ","
                        Case Else
                            ObjZk.strStrings = ObjZk.strStrings & "HoodEx" & ","
                    End Select

                    ObjZk.strStrings = ObjZk.strStrings & CStr(basSetDuctA.mintHontaiID) & "," & CStr(shtDuctKubun1) & "," & Trim(CStr(frmMain.flexBuzai.Item(shtFanRow1, 3))) & "," & CStr(0) & "," & CStr(0) & ","
                    ObjZk.strStrings = ObjZk.strStrings & CStr(1) & "," & CStr(0) & "," & CStr(0)
                    i = 0
                    ObjZk.ConPointWork(i).Face = "L"

                    Select Case ObjZk.intType
                        Case 29, 12
                            ObjZk.ConPointWork(i).Syu = "OA"
                        Case 30
                            ObjZk.ConPointWork(i).Syu = "EA"
                    End Select

                    ObjZk.ConPointWork(i).Dsize = MintDsize
                    ObjZk.intFaceCnt_L = 1
                    mcolZukeis.Add(ObjZk)
                Else
                    ' An existing duct shape keeps its position; only its type, size, symbol,
                    ' product and attribute string are rebuilt in the same layout as a new one.
                    shtNum = basKikiFlg_N.GetInOut(CInt(frmMain.flexSystem.Item(UaY, 30)))
                    Select Case shtNum
                        Case 1
                            ObjZk.intType = 29
                        Case 3
                            ObjZk.intType = 12
                        Case Else
                            ObjZk.intType = 30
                    End Select
                    ObjZk.lngDsize = MintDsize
                    ObjZk.strKigou = CStr(frmMain.flexBuzai.Item(shtFanRow1, 4))
                    ObjZk.strHinban = CStr(frmMain.flexBuzai.Item(shtFanRow1, 3))
                    ObjZk.strStrings = CStr(L_W.ZumenID) & "," & frmMain.flexBuzai.Item(shtFanRow1, 4) & "," & CStr(1) & "," & "" & ","

                    shtNum = basKikiFlg_N.GetInOut(CInt(frmMain.flexSystem.Item(UaY, 30)))
                    Select Case shtNum
                        Case 1
                            ObjZk.strStrings = ObjZk.strStrings & "HoodSp" & ","
                        Case 3
                            ObjZk.strStrings = ObjZk.strStrings & "HoodQhi" & ","
                        Case Else
                            ObjZk.strStrings = ObjZk.strStrings & "HoodEx" & ","
                    End Select

                    ObjZk.strStrings = ObjZk.strStrings & CStr(basSetDuctA.mintHontaiID) & "," & CStr(shtDuctKubun1) & "," & Trim(CStr(frmMain.flexBuzai.Item(shtFanRow1, 3))) & "," & CStr(0) & "," & CStr(0) & ","
                    ObjZk.strStrings = ObjZk.strStrings & CStr(1) & "," & CStr(0) & "," & CStr(0)
                    i = 0
                    ObjZk.ConPointWork(i).Face = "L"

                    Select Case ObjZk.intType
                        Case 29, 12
                            ObjZk.ConPointWork(i).Syu = "OA"
                        Case 30
                            ObjZk.ConPointWork(i).Syu = "EA"
                    End Select

                    ObjZk.ConPointWork(i).Dsize = MintDsize
                    ObjZk.intFaceCnt_L = 1
                End If
                hDC2 = frmMain.leadMain(frmMain.TabControl.SelectedIndex).GetClientDC()
                ' The duct is drawn selected so its RAPointWork is filled; each nonzero terminal
                ' is then written to row UaV, so the last nonzero index wins.
                ObjZk.blnSelect = True
                ObjZk.Draw(hDC2)

                frmMain.leadMain(frmMain.TabControl.SelectedIndex).ReleaseClientDC()

                '上端末
                For i = 0 To 20
                    If ObjZk.RAPointWork(i).X = 0 Then
                    Else
                        frmMain.flexPoint.Item(UaV, 3) = ObjZk.RAPointWork(i).X
                        frmMain.flexPoint.Item(UaV, 4) = ObjZk.RAPointWork(i).Y
                        frmMain.flexPoint.Item(UaV, 5) = ObjZk.ConPointWork(i).Syu
                    End If
                Next
                ObjZk.blnSelect = False
            Else
                ' Removes every shape whose field 6 equals the duct part ID, restarting the scan
                ' after each removal because Remove shifts the one-based indexes; it stops once a
                ' full pass finds no match (i = Count + 1).
                ObjZk = Nothing
                Do While True
                    For i = 1 To mcolZukeis.Count
                        ObjZk = mcolZukeis.Item(i)
                        intCnt = basCommon.SplitStringByDelimiter(ObjZk.strStrings, ZAry, ",")
                        If ZAry(6) = shtDuctKubun1 Then
                            mcolZukeis.Remove(i)
                            Exit For
                        End If
                        ObjZk = Nothing
                    Next
                    If i = mcolZukeis.Count + 1 Then
                        Exit Do
                    End If
                Loop
            End If
            '***** HOOD-0033 *****
        End If

        ObjZk = Nothing
        shtRitan = 0
        shtEl_1 = basCommon.CIntSafty(cmbEL(1).Text)
        shtEl_2 = basCommon.CIntSafty(cmbEL(2).Text)
        Du_1 = basCommon.CIntSafty(cmbDU(0).Text)
        Du_2 = basCommon.CIntSafty(cmbDU(1).Text)
        Du_3 = basCommon.CIntSafty(cmbDU(2).Text)
        Du_4 = basCommon.CIntSafty(cmbDU(3).Text)
        shtRitan = cmbSyat.SelectedIndex
        ' Packs the duct settings into decimal digits, e.g. Du_3 2, El 1 and 0, Du 3, 1, 2, index
        ' 1 gives 31,003,121; each part keeps its own digit only while it stays within 0-9.
        lngDuctInfo = (Du_3 + 1) * 10000000 + shtEl_1 * 1000000 + shtEl_2 * 100000 + Du_1 * 1000 + Du_2 * 100 + Du_4 * 10 + shtRitan
        ' This overwrites the air-volume flag stored in column 31 earlier in the method.
        frmMain.flexSystem.Item(UaY, 31) = lngDuctInfo '系統毎のダクト壁材情報

        'ACコンセントの設定
        shtBuzaiID = 0  '追加 06/09/28
        shtSearch = 0
        ' The first connection row's column 7 part ID is looked up in flexBuzai; if found, column
        ' 9 gets Du_1 + 2 × Du_2 (e.g. 1 and 1 give 3), column 10 gets El_1 + El_2, and column 16
        ' gets 1.
        If flexSetuzoku.Rows.Count > 1 Then
            shtBuzaiID = CShort(flexSetuzoku.Item(1, 7))  '追加 06/09/28
            shtSearch = CShort(frmMain.flexBuzai.FindRow(CStr(shtBuzaiID), 1, 2, False, True, False))
        Else
            shtSearch = -1
        End If
        If shtSearch <> -1 Then
            frmMain.flexBuzai.Item(shtSearch, 9) = Du_1 + (Du_2 * 2)
            frmMain.flexBuzai.Item(shtSearch, 10) = shtEl_1 + shtEl_2
            frmMain.flexBuzai.Item(shtSearch, 16) = 1
        End If

        'SWの設定
        If cboSW.Visible = True Then
            ' A visible switch combo sets column 21 to 1 only for the "スイッチなし" choice; a hidden
            ' combo clears both switch columns.
            If mstrSWHinban = "スイッチなし" Then
                frmMain.flexBuzai.Item(UaX, 21) = 1
            Else
                frmMain.flexBuzai.Item(UaX, 21) = 0
            End If
            frmMain.flexBuzai.Item(UaX, 26) = mstrSWHinban
        Else
            frmMain.flexBuzai.Item(UaX, 21) = 0
            frmMain.flexBuzai.Item(UaX, 26) = ""
        End If
        '本体のスイッチ場所  2006.08.18 Start
        shtLocalSw = CShort(basCommon.CIntSafty(frmMain.flexSystem.Item(UaY, HontaiIndex.Local_Sw)))
        shtLocal = 0
        If chkLocal.Visible = True Then
            If chkLocal.Checked = True Then
                shtLocal = 1
            Else
                shtLocal = 0
            End If
            ' Changing the local flag resets frmMain.mintDuctCalc to 0, the same reset a product
            ' change does.
            If frmMain.flexSystem.Item(UaY, 34) <> shtLocal Then
                frmMain.mintDuctCalc = 0
            End If
            '2006.08.07追加============================================
            frmMain.flexSystem.Item(UaY, 34) = shtLocal
            shtNotchLocal = 0
            Select Case shtLocal
                ' Local off clears columns 35-39 and 44-47; if local was on and the next row is
                ' labeled "*局所", that row is removed, and the bounds check makes sure UaY + 1
                ' exists.
                Case 0
                    shtNotchLocal = 0

                    frmMain.flexSystem.Item(UaY, 39) = 0
                    frmMain.flexSystem.Item(UaY, 35) = 0
                    frmMain.flexSystem.Item(UaY, 36) = 0
                    frmMain.flexSystem.Item(UaY, 37) = 0
                    frmMain.flexSystem.Item(UaY, 38) = 0
                    frmMain.flexSystem.Item(UaY, 44) = 0
                    frmMain.flexSystem.Item(UaY, 45) = 0
                    frmMain.flexSystem.Item(UaY, 46) = 0
                    frmMain.flexSystem.Item(UaY, 47) = 0

                    If shtLocalSw = 1 And UaY < frmMain.flexSystem.Rows.Count - 1 Then
                        If frmMain.flexSystem.Item(UaY + 1, 2) = "*局所" Then
                            frmMain.flexSystem.Rows.Remove(UaY + 1)
                        End If
                    End If
                Case 1
                    ' Local on takes its notch from cboNotch_L through the same text-to-index
                    ' lookup, e.g. the second list item gives 2.
                    cboNotchAll.Text = cboNotch_L.Text
                    shtNotchLocal = cboNotchAll.SelectedIndex + 1
                    frmMain.flexSystem.Item(UaY, 39) = shtNotchLocal
                    strNotchLocalTmp = ""
                    strNotchLocalAll = ""
                    strNotchLocal = ""
                    strNotchLocalTmp = CStr(shtNotchLocal)
                    strNotchLocal = CStr(shtNotchLocal)
                    strNotchLocalAll = CStr(shtNotchLocal)
                    ' Local newly on: a row is inserted below the unit, every column is copied
                    ' from it, the row is relabeled "*局所", its volume columns are zeroed, the
                    ' local notch is set and the row is colored magenta.
                    If shtLocalSw = 0 Then
                        intS = 0
                        i = UaY + 1
                        frmMain.flexSystem.Rows.Insert(i)
                        '=============================================================================
                        For intS = 0 To frmMain.flexSystem.Cols.Count - 1
                            frmMain.flexSystem.Item(i, intS) = frmMain.flexSystem.Item(i - 1, intS)
                        Next intS
                        frmMain.flexSystem.Item(i, 2) = "*局所"
                        frmMain.flexSystem.Item(i, 13) = 0
                        frmMain.flexSystem.Item(i, 14) = 0
                        frmMain.flexSystem.Item(i, 16) = 0
                        frmMain.flexSystem.Item(i, 17) = 0
                        frmMain.flexSystem.Item(i, 15) = CLngSafty(strNotchLocal)
                        frmMain.flexSystem.Item(i, 18) = CLngSafty(strNotchLocalAll)
                        frmMain.flexSystem.Item(i, 21) = CLngSafty(strNotchLocalTmp)
                        frmMain.flexSystem.Item(i, 39) = CLngSafty(strNotchLocalTmp)
                        Dim sty As C1.Win.C1FlexGrid.CellStyle = frmMain.flexSystem.Styles.Add("Magenta")
                        sty.ForeColor = Color.Magenta
                        Dim objCellRainge As C1.Win.C1FlexGrid.CellRange = frmMain.flexSystem.GetCellRange(i, 0, i, frmMain.flexSystem.Cols.Count - 1)
                        objCellRainge.Style = sty

                        '=============================================================================
                    Else
                        ' Local already on: the row below is assumed to be the local row; its
                        ' notch columns are updated and the listed descriptive columns are copied
                        ' from the unit row.
                        i = UaY + 1
                        frmMain.flexSystem.Item(i, 15) = CLngSafty(strNotchLocal)
                        frmMain.flexSystem.Item(i, 18) = CLngSafty(strNotchLocalAll)
                        frmMain.flexSystem.Item(i, 21) = CLngSafty(strNotchLocalTmp)
                        frmMain.flexSystem.Item(i, 39) = CLngSafty(strNotchLocalTmp)
                        frmMain.flexSystem.Item(i, 1) = frmMain.flexSystem.Item(UaY, 1)
                        frmMain.flexSystem.Item(i, 4) = frmMain.flexSystem.Item(UaY, 4)
                        frmMain.flexSystem.Item(i, 11) = frmMain.flexSystem.Item(UaY, 11)
                        frmMain.flexSystem.Item(i, 12) = frmMain.flexSystem.Item(UaY, 12)
                        frmMain.flexSystem.Item(i, 22) = frmMain.flexSystem.Item(UaY, 22)
                        frmMain.flexSystem.Item(i, 29) = frmMain.flexSystem.Item(UaY, 29)
                        frmMain.flexSystem.Item(i, 30) = frmMain.flexSystem.Item(UaY, 30)
                        frmMain.flexSystem.Item(i, 31) = frmMain.flexSystem.Item(UaY, 31)
                        frmMain.flexSystem.Item(i, 25) = frmMain.flexSystem.Item(UaY, 25)
                        frmMain.flexSystem.Item(i, 26) = frmMain.flexSystem.Item(UaY, 26)
                        frmMain.flexSystem.Item(i, 27) = frmMain.flexSystem.Item(UaY, 27)
                        frmMain.flexSystem.Item(i, 28) = frmMain.flexSystem.Item(UaY, 28)
                        frmMain.flexSystem.Item(i, 32) = frmMain.flexSystem.Item(UaY, 32)
                        frmMain.flexSystem.Item(i, 10) = frmMain.flexSystem.Item(UaY, 10)
                        frmMain.flexSystem.Item(i, 3) = frmMain.flexSystem.Item(UaY, 3)
                        frmMain.flexSystem.Item(i, 5) = frmMain.flexSystem.Item(UaY, 5)
                        frmMain.flexSystem.Item(i, 6) = frmMain.flexSystem.Item(UaY, 6)
                        frmMain.flexSystem.Item(i, 7) = frmMain.flexSystem.Item(UaY, 7)
                    End If
            End Select
        End If
        ' Sorting runs after every write that addresses rows by UaY and UaY + 1, since those
        ' indexes are only valid before the reorder.
        Hontai_Sort(frmMain.flexSystem)
        Me.Close()
    End Sub
End Class
