' Lets the user pick a product number and a room for the selected drawing object. Product data is
' read from master tables through the shared command and reader `gcmdMst`/`gdbRDMst`; each lookup
' runs and closes its reader before the next one starts. After a pick, the kitchen part sizes are
' stored in module fields, shown in `flexBoxSize`, and used to set how many `flexSetuzoku` rows
' are visible. The room combo is rebuilt from `frmMain`'s room lists whenever the floor or the
' individual/central combo changes. `cboRoom` items and `lstRoomIDNew` are kept index-for-index
' parallel, so item n's ID is read at the same index. A non-empty `Me.Tag` makes the change
' handlers exit early, and `mintFloorChg` is raised around each rebuild so room selection does not
' rewrite the floor text.
Partial Public Class frmPropK
    Inherits System.Windows.Forms.Form

    '//////////////////////////////////////////////////////////
    '   パラメータ情報を保持

    Private Function GetZeta(ByVal strHinban As String, ByVal intSA As Short) As Single
        ' Looks up the product in the kitchen grille table and returns the `zetaRA` column when
        ' `intSA` is 0, otherwise `zetaSA`. Only the first matching row is read, and 0 is returned
        ' when no row matches. The product number has its single quotes doubled before it is put
        ' into the SQL text.
        Dim sngZeta As Single = 0.0#

        GetZeta = 0.0#
        '給排気を取得
        'SELECT文生成
        gcmdMst.CommandText = "select * from tbl_grille_KITCHEN WHERE Hinban='" & strHinban.Replace("'", "''") & "' Order by Hinban"
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read
            If intSA = 0 Then
                sngZeta = gdbRDMst("zetaRA")
            Else
                sngZeta = gdbRDMst("zetaSA")
            End If
            Exit Do
        Loop
        ' The reader is shared with the other lookups on this form, so it must be closed here
        ' before the next command runs.
        gdbRDMst.Close()

        GetZeta = sngZeta

    End Function

    Private Sub cboInOut_SelectedIndexChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs)
        Dim intSA As Short = 0  '排：0，給：1

        Dim strHinban As String = ""    '品番
        Dim sngZeta As Single = 0.0#    '設置可能高（その位置から空間の大きさを比較する ）
        Dim strMsg As String            'メッセージ

        ' Runs only while the form tag is empty, the same guard the other change handlers use to
        ' ignore events raised while the form is being filled.
        If Me.Tag = "" Then
            '品番を取得
            strHinban = mstrHinban
            '給排区分取得（排：0，給：1）
            intSA = 0
            '給排気を取得
            sngZeta = GetZeta(strHinban, intSA)
            '給排気指定が間違っている場合の処理
            If sngZeta <> 999.0# Then
                lblP.Text = (sngZeta)
            Else

                strMsg = "「" & strHinban & "」は"
                ' `intSA` is set to 0 just above, so the exhaust wording is the branch taken here.
                If intSA = 0 Then
                    strMsg = strMsg & "　排気 "
                Else
                    strMsg = strMsg & "　給気 "
                End If
                strMsg = strMsg & "として使用できません。"

                MsgBox(strMsg, MsgBoxStyle.Information, "給排切替")


            End If

            OK_Button.Focus()

        End If


    End Sub



    Private Sub cmdHinban_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdHinban.Click
        '***********************************************
        '**  機能  : 品番ボタンクリック        　  **
        '**       	　　   　　                  	  **
        '**  戻り値:                              **
        '**  備考  : 	　　	　　　　　　　　　  **
        '***********************************************

        Dim i As Short
        Dim intRetc As Short                'NEWエラー対策
        Dim intRowData As Short
        Dim strDataList() As String
        strDataList = New String() {}
        Dim objObjCtl As Zukei = Nothing
        Dim intD As Short                   '品番検索用直径（台所・放送）
        Dim strHinban As String             '品番（戻り用）
        Dim strNyuryokuHinban As String     '入力品番

        Dim strSymbolKei As String
        Dim intSA As Short                  '排：0，給：1
        Dim sngZeta As Single
        '初期値設定
        intD = 0
        strNyuryokuHinban = mstrHinban

        '図形選択チェック
        For Each objObjCtl In mcolZukeis
            ' Stops at the first selected object. If none is selected, the loop finishes with the
            ' variable on the last element it visited.
            If objObjCtl.blnSelect = True Then Exit For
        Next

        ' The object's `strStrings` is comma-separated: field 4 is the symbol kind and field 7 is
        ' later stored in `lblHinban.Tag`.
        intRowData = SplitStringByDelimiter(objObjCtl.strStrings, strDataList, ",")
        If intRowData > 1 Then
            strSymbolKei = strDataList(4)

            If strSymbolKei = "AirInKitchen" Then
                strSymbolKei = "AirInKitchen"
            End If

            ' Preselects the row of `frmMain.flexSymbol` whose column 7 matches the symbol kind,
            ' starting from row 1, before the selection dialog opens.
            For i = 1 To frmMain.flexSymbol.Rows.Count - 1

                If frmMain.flexSymbol.Item(i, 7) = strSymbolKei Then
                    frmMain.flexSymbol.Row = i
                    Exit For
                End If

            Next i
        End If
        intSA = 0
        ' `ShowDialog` returns a `DialogResult`; its `Cancel` value equals `MsgBoxResult.Cancel`
        ' (2), so this comparison detects a cancelled dialog.
        intRetc = frmHinSelect.ShowDialog

        If intRetc = MsgBoxResult.Cancel Then
            ' On cancel the dialog is disposed and nothing on this form changes.
            frmHinSelect.Dispose()
            Exit Sub
        Else

            '品番記号設定
            MintKikiType = frmHinSelect.MintKikiType
            ' Copies the dialog's chosen equipment type, diameter, symbol and product number into
            ' this form before disposing the dialog, because its fields are not read after
            ' `Dispose`.
            MintDsize = frmHinSelect.MintDsize
            MstrKigou = frmHinSelect.MstrKigou

            strHinban = frmHinSelect.MstrHinban

            lblHinban.Text = strHinban
            lblHinban.Tag = strDataList(7)

            '変数にセット
            mstrHinban = strHinban
            intD = frmHinSelect.MintDsize
            frmHinSelect.Dispose()

        End If

        '品番を取得
        strHinban = mstrHinban

        '設置可能高を再設定
        '給排区分取得（排：0，給：1）
        intSA = 0
        '給排気を取得
        sngZeta = GetZeta(strHinban, intSA)
        '給排気指定が間違っている場合の処理
        If sngZeta <> 999 Then lblP.Text = (sngZeta)

        '******************************************
        '  台所の場合
        '******************************************
        Dim intA As Short
        Dim intD2 As Short
        Dim intKeiRow As Short
        Dim intLength As Short                      '長さ
        Dim intWidth As Short                       '幅
        Dim sngGFPa As Short                        'ＧＦパネルφ（台所）
        Dim sngSetZeta As Single                    '設置可能高
        Dim intSizeD_A As Short                     'Ａ用の高さ
        Dim intSizeW_A As Short                     'Ａ用の幅
        Dim intSizeD_B As Short                     'Ｂ用の高さ
        Dim intSizeW_B As Short                     'Ｂ用の幅
        Dim intSizeD_C As Short                     'Ｃ用の高さ
        Dim intSizeW_C As Short                     'Ｃ用の幅
        'パラメータ初期化
        intLength = 0
        intWidth = 0
        sngGFPa = 0
        sngSetZeta = 0
        intSizeD_A = 0
        intSizeW_A = 0
        intSizeD_B = 0
        intSizeW_B = 0
        intSizeD_C = 0
        intSizeW_C = 0
        intD2 = 0
        intD = 0
        intKeiRow = 0
        intA = 0

        '品番チェック～各部の長さを取得
        objObjCtl = New Zukei
        ' Called with mode 0 and the new product number; it returns the overall length and width,
        ' the depth and width of parts A, B and C, the GF panel value and the height through the
        ' ByRef arguments. The face counts and connection points it produces go onto a fresh
        ' `Zukei`, not the selected one.
        ConPointSetKitchen(0, _
                                        Me.mstrHinban, _
                                        intLength, _
                                        intWidth, _
                                        intSizeD_A, _
                                        intSizeW_A, _
                                        intSizeD_B, _
                                        intSizeW_B, _
                                        intSizeD_C, _
                                        intSizeW_C, _
                                        sngGFPa, _
                                        sngSetZeta, _
                                        objObjCtl.intFaceCnt_R, _
                                        objObjCtl.intFaceCnt_L, _
                                        objObjCtl.intFaceCnt_D, _
                                        objObjCtl.intFaceCnt_U, _
                                        objObjCtl.ConPointWork, _
                                        objObjCtl)


        'パラメータ更新
        mintWidth = intWidth
        ' Stores the looked-up sizes in the form-level fields so they are used after this handler
        ' returns.
        mintLength = intLength
        msngGFPa = sngGFPa
        msngZeta = sngSetZeta
        mintSizeD_A = intSizeD_A
        mintSizeW_A = intSizeW_A
        mintSizeD_B = intSizeD_B
        mintSizeW_B = intSizeW_B
        mintSizeD_C = intSizeD_C
        mintSizeW_C = intSizeW_C

        mintLength_B = 0    '部材B長さ（台所）
        mintLength_C = 0    '部材C長さ（台所）
        mintGF_Flg = 0      'GFパネルありフラグ（台所）0=GFパネルなし，1=GFパネルあり
        mintBox_Flg = 0     'BOXフラグ（台所）　0=ボックスなし，1=ボックス片側（Ｃ），2=ボックス両側（Ｃ・Ｂ）
        ' The box flag comes from which part depths are zero. If B's depth is 0 the flag is 2,
        ' whatever C holds. Otherwise, if C's depth is 0 it is 1, and when both are non-zero it
        ' stays 0. Example: B=0 and C=150 gives 2; B=120 and C=0 gives 1.
        If intSizeD_B = 0 Then
            mintBox_Flg = 2
        ElseIf intSizeD_C = 0 Then
            mintBox_Flg = 1
        End If

        'フォーム表示中変更フラグリセット
        mintSyu = 0
        ' `mintGF_Flg` was just set to 0, so the "no GF panel" option is the one checked here.
        If mintGF_Flg = 0 Then
            optGF_0.Checked = True
        Else
            optGF_1.Checked = True
        End If
        ' Checks the radio button that matches the box flag worked out above.
        Select Case mintBox_Flg
            Case 0
                optBox_0.Checked = True
            Case 1
                optBox_1.Checked = True
            Case 2
                optBox_2.Checked = True
        End Select

        '各値を表示Display
        flexBoxSize(1, 1) = intSizeW_A 'Width
        ' `flexBoxSize` holds one column per part (1=A, 2=B, 3=C), with width in row 1, depth in
        ' row 2 and diameter in row 3; A has no diameter, so it shows "-".
        flexBoxSize(2, 1) = intSizeD_A 'Depth
        flexBoxSize(3, 1) = "-"

        flexBoxSize(1, 2) = intSizeW_B 'Width
        flexBoxSize(2, 2) = intSizeD_B 'Depth
        flexBoxSize(3, 2) = intD2       'GF-φ

        flexBoxSize(1, 3) = intSizeW_C 'Width
        flexBoxSize(2, 3) = intSizeD_C 'Depth
        flexBoxSize(3, 3) = intD        '直径

        Dim intRow2 As Short = 0
        ' The number of connection rows to show depends on which parts have a size. If C is all
        ' zero and B is all zero, 3 rows are shown. If C is zero but B has a size, 6 rows are
        ' shown. If C has a size, 9 rows are shown. Example: B=120x80 and C=0x0 gives 6.
        If intSizeD_C = 0 And intSizeW_C = 0 Then
            If intSizeD_B = 0 And intSizeW_B = 0 Then
                intRow2 = 3
            Else
                intRow2 = 6
            End If
        Else
            intRow2 = 9
        End If

        ' Row 0 is the header, so data rows start at 1. Visible rows take the header's height.
        For i = 1 To flexSetuzoku.Rows.Count - 1
            If i <= intRow2 Then
                flexSetuzoku.Rows(i).HeightDisplay = flexSetuzoku.Rows(0).HeightDisplay
            Else
                ' Rows beyond the count are hidden with height 0 and given 9999, 0 and "Z" in
                ' columns 9 to 11.
                flexSetuzoku(i, 9) = 9999
                flexSetuzoku(i, 10) = 0
                flexSetuzoku(i, 11) = "Z"
                flexSetuzoku.Rows(i).HeightDisplay = 0
            End If

            ' A 9999 in column 9 sets column 7 to True. Column 6 gets the "emp" style when column
            ' 9 is 0 or 9999 and the "bool" style otherwise. This applies to visible rows as well
            ' as hidden ones.
            If flexSetuzoku(i, 9) = 9999 Then flexSetuzoku(i, 7) = True
            If flexSetuzoku(i, 9) = 0 _
            Or flexSetuzoku(i, 9) = 9999 Then
                flexSetuzoku.SetCellStyle(i, 6, "emp")
            Else
                flexSetuzoku.SetCellStyle(i, 6, "bool")
            End If
        Next

        ' The kitchen image switch is raised only for the duration of `DispImage(2)` and lowered
        ' right after, so only this redraw sees it.
        gintKitchenImageSw = 1
        DispImage(2)
        gintKitchenImageSw = 0
        OK_Button.Focus()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles Cancel_Button.Click
        '***********************************************
        '**  機能  : キャンセルボタンクリック    　  **
        '**       	　　   　　                  	  **
        '**  戻り値:                              **
        '**  備考  : 	　　	　　　　　　　　　  **
        '***********************************************

        mintCloseMode = 2
        ' `mintCloseMode` is set to 2 before closing, so the closing code can tell a cancel apart
        ' from other ways of closing.
        Me.Close()
    End Sub

    Private Sub chkNonUse_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs)

        If Me.Tag <> "" Then Exit Sub

    End Sub

    Private Sub cboSetti_SelectedIndexChanged(ByVal sender As System.Object, _
       ByVal e As System.EventArgs)
    End Sub

    Private Sub cboRoom_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoom.DropDown

        '個別換気で部屋がない場合
        If MintKobetu = 1 Then
            ' In individual ventilation mode an empty room list shows a message instead of an
            ' empty drop-down, and focus moves to OK.
            If cboRoom.Items.Count = 0 Then
                MsgBox("個別換気の部屋がありません。" & vbCrLf & "部屋設定画面で個別換気の部屋を設定してください。", MsgBoxStyle.OkOnly, "部屋一覧")
                OK_Button.Focus()
                Exit Sub
            End If
        End If

    End Sub

    Private Sub cboRoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.SelectedIndexChanged
        '部屋の選択時にフロア〜部屋まで全て更新を行う
        Dim strWork As String = ""
        Dim intIdxWork As Short = 0
        Dim strData() As String
        strData = New String() {}

        ' With no selection, an empty string is split; this gives a single token, so the else
        ' branch below runs.
        If cboRoom.SelectedIndex = -1 Then
            strWork = ""
        Else
            strWork = cboRoom.Items(cboRoom.SelectedIndex)
        End If

        intIdxWork = cboRoom.SelectedIndex
        ' Items have the form "floor room name". The direct-input item starts with a space, so its
        ' first token is empty. Splitting " （直接入力）" gives two tokens, which enters the first
        ' branch, where index 0 in central mode re-enables free entry.
        strData = strWork.Split(" ")
        If strData.GetUpperBound(0) >= 1 Then

            '入力項目がフロアーNO、部屋NOのときの初期化
            If MintKobetu = 0 And intIdxWork = 0 Then
                '色々有効にする
                lbl6.Tag = 0
                cboFloor.Enabled = True
                txtRoom.Enabled = True
                cboRoom.DropDownStyle = ComboBoxStyle.DropDown

                Exit Sub
            End If

            '部屋の略称の部分をわける（フロアー名と合わせて部屋名とする）
            Dim intNo As Short = 0
            Dim strName As String = ""
            ' Rejoins every token after the floor with single spaces into the room name. For
            ' example, "1F Living Room" gives floor "1F" and name "Living Room".
            For intNo = 1 To strData.Length - 1
                If intNo > 1 Then strName = strName & " "
                strName = strName & strData(intNo)
            Next intNo

            txtRoom.Text = strName
            Me.cmdRoom.Tag = strName

            '部屋名で検索し、部屋番号を取得
            'ID取得
            On Error Resume Next
            If MintKobetu = 0 Then
                lbl6.Tag = lstRoomIDNew.Items(intIdxWork)
            Else
                lbl6.Tag = lstRoomIDNew.Items(intIdxWork)
            End If
            If Err.Number Then lbl6.Tag = 0
            On Error GoTo 0

            ' After a listed room is chosen, the combo switches to list-only style and `txtRoom`
            ' is disabled, so the name can no longer be typed.
            cboRoom.DropDownStyle = ComboBoxStyle.DropDownList

            'フロア一覧が変わった場合は，デフォルト選択をしない
            If mintFloorChg = 1 Then
            Else
                'フロアー再設定
                cboFloor.Text = strData(0)
            End If

            txtRoom.Enabled = False
        Else
            ' Fewer than two tokens means no floor/room pair. For index 0 in central mode the same
            ' free-entry state as above is restored.
            If MintKobetu = 0 And intIdxWork = 0 Then
                lbl6.Tag = 0
                cboFloor.Enabled = True
                txtRoom.Enabled = True
                cboRoom.DropDownStyle = ComboBoxStyle.DropDown
            End If
        End If

    End Sub

    '部屋番号が変更されたときの処理
    Private Sub cboRoom_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.Validated
        Dim intIdxWork As Short = cboRoom.SelectedIndex

        If cboRoom.Items.Count = 0 Then Exit Sub

        ' When nothing is selected or the direct-input item is selected, the typed text replaces
        ' item 0 and is copied into `txtRoom`. That keeps a typed room name as the list's first
        ' entry.
        If intIdxWork <= 0 Then
            cboRoom.Items(0) = sender.text
            txtRoom.Text = sender.text
        End If
    End Sub


    '******************************************************************************
    'サブルーチン名：cboFloor_SelectedIndexChanged
    '機能　　　　　：フロアコンボの変更により，部屋の内容を更新する
    '備考　　　　　：
    '履歴　　　　　：2004/03/26
    '******************************************************************************
    Private Sub cboFloor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFloor.SelectedIndexChanged


        ' Focus moves to OK before the guard, so this still happens when the handler exits because
        ' `Me.Tag` is set.
        Me.OK_Button.Focus()
        If Me.Tag <> "" Then Exit Sub

        '初期処理
        Dim intnumber As Short = 0   '機能名
        Dim strWork As String = ""   'ワーク変数
        Dim intcnt As Short = 0      'カウンタ
        Dim strWords() As String    '文字列分割用
        strWords = New String() {}

        'フロア以外の部屋名が消えず残っているため，リセット追加
        If CIntSafty(lbl6.Tag) Then              '...部分未選択状態でロックがかかるのを回避するため
            txtRoom.Text = ""
            cboRoom.Text = ""
            cboRoom.SelectedIndex = -1
            '前回値保存_部屋
            lbl6.Tag = ""
        End If

        '部屋一覧に反映のON/OFF変数
        mintFloorChg = 1

        ' `mintFloorChg` is 1 only during the rebuild, so selection events raised inside
        ' `Room_Set` leave the floor text alone.
        Call Room_Set()

        '部屋一覧に反映のON/OFF変数
        mintFloorChg = 0

    End Sub

    '******************************************************************************
    'サブルーチン名：Room_Set
    '機能　　　　　：部屋名，部屋番号を入れ替える
    '備考　　　　　：
    '履歴　　　　　：2004/03/26
    '******************************************************************************
    Private Sub Room_Set()

        '変数宣言
        Dim intRoomCnt As Short = 0      '部屋一覧のインデックス
        Dim strWork As String = ""      'ワークエリア
        Dim intKaisu As Short = 0       'ループカウント用
        Dim intFloor_No As Short        '保存フロアーNo
        Dim strWords() As String
        strWords = New String() {}

        ' `mintAreaNo` is 1-based here: area n reads `frmMain`'s room and ID lists at index n-1.
        intFloor_No = mintAreaNo

        '一覧初期化
        lstRoomIDNew.Items.Clear()
        cboRoom.Items.Clear()

        '一覧の初期値（0:直接入力）を挿入
        If MintKobetu = 0 Then
            ' In central mode the direct-input entry is added at index 0 when the local room list
            ' is empty, and again further down if the rebuild produced no IDs.
            If lstRoom0.Items.Count = 0 Then
                lstRoom0.Items.Add(" （直接入力）")
                lstRoomID0.Items.Add(0)
                lstRoomIDNew.Items.Add(0)
                cboRoom.Items.Add(" （直接入力）")
            End If
            ' Each room name and its ID are added in the same order, keeping `cboRoom` and
            ' `lstRoomIDNew` aligned by index.
            For intRoomCnt = 0 To frmMain.lstRoom0(intFloor_No - 1).Items.Count - 1
                '選択フロアーの部屋一覧を検出して部屋一覧に表示
                cboRoom.Items.Add(frmMain.lstRoom0(intFloor_No - 1).Items(intRoomCnt).ToString)
                lstRoomIDNew.Items.Add(frmMain.lstRoomID0(intFloor_No - 1).Items(intRoomCnt).ToString)
            Next intRoomCnt

            '一覧の初期値（0:直接入力）を挿入
            If lstRoomIDNew.Items.Count = 0 Then
                lstRoom0.Items.Add(" （直接入力）")
                lstRoomID0.Items.Add(0)
                lstRoomIDNew.Items.Add(0)
                cboRoom.Items.Add(" （直接入力）")
            End If
            txtRoom.Enabled = True
        End If

        '個別換気用初期処理******************************************************
        If MintKobetu = 1 Then
            ' Individual mode takes rooms from `frmMain`'s single individual list, disables free
            ' typing, and selects the first room when the local individual list has entries.
            For intRoomCnt = 0 To frmMain.lstRoom1.Items.Count - 1
                '選択フロアーの部屋一覧を検出して部屋一覧に表示

                cboRoom.Items.Add(frmMain.lstRoom1.Items(intRoomCnt).ToString)
                lstRoomIDNew.Items.Add(frmMain.lstRoomID1.Items(intRoomCnt).ToString)
            Next intRoomCnt
            txtRoom.Enabled = False

            '部屋一覧の自動選択
            If lstRoom1.Items.Count > 0 Then
                cboRoom.SelectedIndex = 0
            End If
        End If

        '不要なフロアーNoのデータを削除する
        For intKaisu = cboRoom.Items.Count - 1 To 0 Step -1

            '部屋名一覧を取得（最後尾から）
            strWork = cboRoom.Items(intKaisu)
            '半角分割文字があるか調べる
            strWords = strWork.Split(" ")

            '■フロア検索＝部屋一覧のフロアー名が指定されたフロアー名と異なる場合
            If strWords(0) <> cboFloor.Text Then
                '■部屋一覧を削除する
                '削除文字がフロアーNo・部屋No・個別換気の場合は全ての内容を消し，挿入(0)は残す
                If intKaisu = 0 And MintKobetu = 0 Then
                Else
                    cboRoom.Items.RemoveAt(intKaisu)
                    lstRoomIDNew.Items.RemoveAt(intKaisu)
                End If
            End If
        Next

    End Sub

    '******************************************************************************
    'サブルーチン名：cboKobetu_SelectedIndexChanged
    '機能　　　　　：個別／集中コンボの変更により，部屋の内容を更新する
    '備考　　　　　：
    '履歴　　　　　：2004/03/26
    '******************************************************************************
    Private Sub cboKobetu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKobetu.SelectedIndexChanged

        'フォーム表示中はイベント無効
        If Me.Tag <> "" Then Exit Sub

        '初期処理
        Dim intI As Short = 0        'カウンタ

        '個別換気なのに部屋が設定されていない場合は戻す
        If cboKobetu.SelectedIndex = 0 Then
            If frmMain.lstRoom1.Items.Count = 0 Then
                MsgBox("個別換気の部屋がありません。" & vbCrLf & "部屋設定画面で個別換気の部屋を設定してください。", MsgBoxStyle.OkOnly, "部屋一覧")
                OK_Button.Focus()
                MintKobetu = 0
                ' Restoring the index raises this event again. The cancel flag makes that nested
                ' call skip rebuilding the room list, and the flag is cleared at the end.
                mintKobetu_Cancel = 1
                cboKobetu.SelectedIndex = mintAreaNo
                Exit Sub
            End If
        End If


        '保存値
        If cboKobetu.SelectedIndex = 0 Then
            ' Individual mode uses area 0 and apply code 2. Central mode uses the combo index as
            ' the area number and index plus 50 as the apply code; for example, index 3 gives area
            ' 3 and code 53.
            MintKobetu = 1      '... 個別かを判定（0=集中、1=個別）
            mintAreaNo = 0
            mintApplyKbn = 2    '...2006/02/20 本来2は定義が混乱を招くため数字排除
        Else
            MintKobetu = 0      '...個別かを判定（0=集中、1=個別）
            mintApplyKbn = Me.cboKobetu.SelectedIndex + 50
            mintAreaNo = Me.cboKobetu.SelectedIndex

        End If

        'キャンセルの場合は一覧を更新しない
        If mintKobetu_Cancel = 1 Then
        Else

            '一覧初期化
            cboRoom.Items.Clear()

            '一覧の初期値（0:直接入力）を挿入
            If MintKobetu = 0 Then
                For intI = 0 To lstRoom0.Items.Count - 1

                    '選択フロアーの部屋一覧を検出して部屋一覧に表示
                    cboRoom.Items.Add(lstRoom0.Items(intI).ToString)
                Next intI
                txtRoom.Enabled = True
            End If

            If MintKobetu = 1 Then
                For intI = 0 To lstRoom1.Items.Count - 1

                    '選択フロアーの部屋一覧を検出して部屋一覧に表示
                    cboRoom.Items.Add(lstRoom1.Items(intI).ToString)
                Next intI
                txtRoom.Enabled = False

                '部屋一覧の自動選択
                If lstRoom1.Items.Count > 0 Then
                    cboRoom.SelectedIndex = 0
                End If
            End If
            '部屋一覧に反映のON/OFF変数
            mintFloorChg = 1

            ' The list filled just above is cleared and filled again by `Room_Set`, this time
            ' filtered by the floor combo.
            Call Room_Set()

            '部屋一覧に反映のON/OFF変数
            mintFloorChg = 0

            '前回保持用変数を初期化
            lbl6.Tag = 0

            ' After the rebuild, the selection, the room texts and the saved room ID are all
            ' cleared, so no room carries over from the previous mode.
            If MintKobetu = 1 Then
                cboRoom.SelectedIndex = -1
            End If
            cboRoom.Text = ""
            txtRoom.Text = ""
            lbl6.Tag = ""
        End If

        mintKobetu_Cancel = 0
        OK_Button.Focus()

    End Sub

    Public Function getShape(ByVal strHinban As String, _
                        ByRef intTenjo As Short, _
                        ByRef intYuka As Short, _
                        ByRef intKabe As Short) As Short
        '初期処理
        Dim intShape As Short = 0
        ' The counts are reset before the query, so a product not found in the table returns 0 for
        ' the shape and all three counts.
        getShape = 0
        intTenjo = 0                            '...天井固定穴数
        intYuka = 0                             ' ...床固定穴数
        intKabe = 0                             '　壁固定の穴数

        'SELECT文生成
        gcmdMst.CommandText = "select * from tbl_grille_VHS WHERE Hinban='" & strHinban.Replace("'", "''") & "' Order by Hinban"
        gdbRDMst = gcmdMst.ExecuteReader
        ' A matching row in the grille table gives shape 3. The ceiling and wall counts come from
        ' `youto_Tenjo` and `youto_Kabe` through `CIntSafty`, and the floor count stays 0. Only
        ' the first row is read.
        Do While gdbRDMst.Read
            intShape = 3
            intTenjo = CIntSafty(gdbRDMst("youto_Tenjo").ToString)
            intYuka = 0
            intKabe = CIntSafty(gdbRDMst("youto_Kabe").ToString)
            Exit Do
        Loop
        ' The shared reader is closed before returning, so later lookups can use the command
        ' again.
        gdbRDMst.Close()
        getShape = intShape

    End Function

End Class
