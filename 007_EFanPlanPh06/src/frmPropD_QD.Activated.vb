' Fills this property dialog for the selected fan symbol the first time it is activated after its
' Tag is set to "Initialize". It reads the symbol's comma-separated record from mcolZukeis, and
' the IDs in that record locate the matching rows in frmMain's flexSystem, flexBuzai,
' flexBuzaiQhi24 and flexPoint grids. The flexSystem row found is also made that grid's current
' row, and later steps read it back through flexSystem.Row. From those rows it loads the room
' lists, target area, airflow values, connection grid, duct length, notches, floor, room, system
' name, branch part number and hood. It then draws the fan image from per-type point counts. Tag
' is "InitStart" while loading and "" afterwards, so later activations do nothing until a caller
' resets it.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Public Class frmPropD_QD
    Inherits System.Windows.Forms.Form

#Region "初期表示処理"

    '***********************************************************************************
    '*　機能：アクティベート　　　　　　　　　　　　　　　　　　　　　　　　          *
    '*　引数：なし             　　                                                    *
    '*　備考：                                              　　　　　　　　　　      *
    '*  改版：                                                                         *
    '***********************************************************************************
    Private Sub frmPropD_QD_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Holds the selected figure first; when a linked part is found, it is moved onto that
        ' part's figure, and it is released only at the end.
        Dim z As Zukei = Nothing
        Dim i, a As Short
        Dim bytRoomID As Short
        Dim intDspID As Short
        Dim sSu As Single
        Dim intSuction As Short
        Dim bytFanType As Short
        Dim bytEA As Short
        Dim bytRA As Short
        Dim bytWC As Short
        Dim bytSA As Short
        Dim bytOA As Short
        Dim shtFirstRA As Short
        Dim shtFirstSA As Short
        Dim shtFirstWC As Short
        Dim shtFirstEA As Short
        Dim shtFirstOA As Short
        Dim shtPointD As Short
        Dim bytFlg As Short
        Dim bytRows As Short
        Dim bytFloor As Short
        Dim strName As String
        Dim strHinban As String
        Dim strHinbanAry As String()
        Dim strZukeiAry As String()
        Dim shtA As Short
        Dim strWork As String
        Dim bytMainBuzaiID As Short

        Dim bytInOut As Short
        Dim shtNotch As Short
        Dim intRowZ As Short
        Dim intPointRow As Short

        Dim stz As String
        Dim shtRoomIDP As Short
        Dim shtNotchLengh As Short
        Dim shtSplitCnt As Short
        Dim strSWHinban As String
        Dim shtSWIndex As Short

        Dim shtPRow As Short
        Dim sngD As Single
        Dim sngdPosZ As Single

        ReDim strHinbanAry(-1)
        bytSA = 0

        '初期化フラグ確認
        If Me.Tag <> "Initialize" Then
            ' Tag is the only gate. Unless a caller has set it to "Initialize", activating the
            ' form again, for example when a child dialog closes, leaves every control as the user
            ' left it.
            Exit Sub
        End If

        '初期化
        Me.Tag = "InitStart"

        '画面初期化
        Call InitiailizeControl()

        ' Stops on the first figure flagged as selected; its strStrings record is what the rest of
        ' the routine is keyed on.
        For Each z In mcolZukeis
            If z.blnSelect = True Then
                Exit For
            End If
        Next z

        ' intDspID has not been read from flexSystem yet and is still 0 here, so this test passes
        ' and the room lists are rebuilt on every initialisation.
        If intDspID <= 50 Or intDspID = 91 Then
            cboRoom.Items.Clear()
            lstRoomIDNew.Items.Clear()
            a = 1
            ' The direct-input entry is added only when this form's own lstRoom0 is empty; it
            ' takes index 0 with room ID 0, keeping cboRoom and lstRoomIDNew aligned.
            If lstRoom0.Items.Count = 0 Then
                lstRoom0.Items.Add(" （直接入力）")
                cboRoom.Items.Add(" （直接入力）")
                lstRoomIDNew.Items.Add(0)
            End If
            With frmMain

                ' Rooms of areas 1 to gintMaxAreaNo, then those of lstRoom1, are appended in the
                ' same order to both lists, so cboRoom entry n has its ID in lstRoomIDNew entry n;
                ' the room selection further down relies on this pairing.
                For a = 1 To gintMaxAreaNo
                    For i = 0 To .lstRoom0(a - 1).Items.Count - 1
                        cboRoom.Items.Add(.lstRoom0(a - 1).Items(i).ToString)
                        lstRoomIDNew.Items.Add(.lstRoomID0(a - 1).Items(i).ToString)
                    Next
                Next
                For i = 0 To .lstRoom1.Items.Count - 1
                    cboRoom.Items.Add(.lstRoom1.Items(i).ToString)
                    lstRoomIDNew.Items.Add(.lstRoomID1.Items(i).ToString)
                Next
            End With
        End If

        ' i is the field count. Record fields used below: 1 symbol code, 2 device type, 3 display
        ' name, 5 main-unit ID, 6 part row ID, 7 part number, 9 default notch. With one field or
        ' none, only the image, focus and Tag steps at the end run.
        i = SplitStringByDelimiter(z.strStrings, strHinbanAry, ",")

        If i > 1 Then
            'シンボル名
            strName = strHinbanAry(3) & " 品番：" & strHinbanAry(7)

            Me.Text = String.Format("{0} の情報", strName)

            strWork = ""
            ' A scale of 0 is shown as 1x in the caption.
            If z.Scale_S = 0 Then
                strWork = "1 倍"
            Else
                strWork = z.Scale_S & " 倍"
            End If

            Me.Text = Me.Text & "　　　　（シンボル描画倍率：" & strWork & "）"

            '本体ID
            basSetDuctA.mintHontaiID = strHinbanAry(5)
            dintBuzaiID = strHinbanAry(6)
            lblHinban.Text = strHinbanAry(7)
            lblHinban.Tag = strHinbanAry(7)

            mstrHinban = strHinbanAry(7)

            MintKikiType = strHinbanAry(2)
            MstrKigou = strHinbanAry(1)

            '本体行を求める
            shtPRow = frmMain.flexSystem.FindRow(CStr(dintBuzaiID), 1, 9, False, True, False)

            ' Making the found row current matters: the notch override and the 局所/循環 check further
            ' down read flexSystem.Row instead of shtPRow.
            frmMain.flexSystem.Row = shtPRow

            ' flexSystem is searched in column 9 for the part row ID; columns 4, 22, 12 and 11 of
            ' that row give MintDsize, the color suffix, the second part-number line and intDspID.
            MintDsize = frmMain.flexSystem.Item(shtPRow, 4)

            ' bytMainBuzaiID is the part's own flexBuzai row, found in column 2; floor, room,
            ' apply class, room ID and branch part number are read from it later.
            bytMainBuzaiID = frmMain.flexBuzai.FindRow(CStr(dintBuzaiID), 1, 2, False, True, False)
            frmMain.flexBuzai.Row = bytMainBuzaiID

            MstrColor = frmMain.flexSystem.Item(shtPRow, 22)

            Me.lblHinban.Text = Me.lblHinban.Text & MstrColor
            Me.lblColor.Text = MstrColor

            strHinban = frmMain.flexSystem.Item(shtPRow, 12)

            Me.lblHinban.Text = Me.lblHinban.Text & vbCrLf & "  " & strHinban

            'KIKI.INI区分
            intDspID = frmMain.flexSystem.Item(shtPRow, 11)

            'デフォルトの設置対象エリアを設定
            mintAreaNo = 1
            mintApplyKbn = 51
            ' Display IDs above 50 other than 91 leave the target-area combo disabled with the
            ' defaults area 1 and apply class 51; a 局所 system gets a single fixed 局所 entry
            ' instead.
            If intDspID > 50 And intDspID <> 91 Then
                cboKobetu.Enabled = False
            Else
                '局所の場合
                If frmMain.flexSystem.Item(shtPRow, 2) = "局所" Then
                    '対象エリア選択項目を設定
                    cboKobetu.Enabled = False
                    cboKobetu.Items.Add("局所")
                    cboKobetu.Text = "局所"
                Else
                    '対象エリア選択項目を設定
                    cboKobetu.Enabled = True

                    '前回選択した対象エリアを取得
                    MintKobetu = frmMain.flexSystem.Item(shtPRow, 10)
                    ' Column 10 of the system row holds the previous choice; 1 selects the common
                    ' entry at index 0 with area 0 and apply class 2.
                    If MintKobetu = 1 Then
                        '共通
                        cboKobetu.SelectedIndex = 0
                        mintAreaNo = 0
                        mintApplyKbn = 2
                    Else
                        '個別
                        shtA = CIntSafty(frmMain.flexBuzai.Item(bytMainBuzaiID, BuzaiIndex.ApplyKbn))
                        ' For an individual choice the area is the apply class minus 50: ApplyKbn
                        ' 53 selects combo index 3 and area 3. A class of 50 or less falls back to
                        ' area 1 but is still stored as mintApplyKbn.
                        If shtA > 50 Then
                            cboKobetu.SelectedIndex = shtA - 50
                            mintAreaNo = shtA - 50
                        Else
                            cboKobetu.SelectedIndex = 1
                            mintAreaNo = 1
                        End If
                        mintApplyKbn = shtA
                    End If
                End If
            End If

            '既存の吸込出条件、吹出条件を設定
            bytFloor = 0
            ' Saved airflow comes from the flexBuzaiQhi24 row whose column 1 holds the part row
            ' ID. bytFloor serves only as the target column: 1 in flexInQ and 3 in flexQhiDBuzai.
            bytRows = frmMain.flexBuzaiQhi24.FindRow(CStr(dintBuzaiID), 1, 1, False, True, False)
            If bytRows <> -1 Then
                frmMain.flexBuzaiQhi24.Row = bytRows
                bytFloor = 1
                Me.flexInQ(1, bytFloor) = CDecSafty(frmMain.flexBuzaiQhi24.Item(bytRows, BuzaiQhi24Index.Q0))
                Me.flexInQ(2, bytFloor) = CDecSafty(frmMain.flexBuzaiQhi24.Item(bytRows, BuzaiQhi24Index.QY))
                Me.flexInQ(3, bytFloor) = CDecSafty(frmMain.flexBuzaiQhi24.Item(bytRows, BuzaiQhi24Index.Q1))

                bytFloor = 3
                Me.flexQhiDBuzai(1, bytFloor) = CIntSafty(frmMain.flexBuzaiQhi24.Item(bytRows, BuzaiQhi24Index.Buzai_1))
                Me.flexQhiDBuzai(2, bytFloor) = CIntSafty(frmMain.flexBuzaiQhi24.Item(bytRows, BuzaiQhi24Index.Buzai_2))
                Me.flexQhiDBuzai(3, bytFloor) = CIntSafty(frmMain.flexBuzaiQhi24.Item(bytRows, BuzaiQhi24Index.Buzai_3))
                Me.flexQhiDBuzai(4, bytFloor) = CIntSafty(frmMain.flexBuzaiQhi24.Item(bytRows, BuzaiQhi24Index.Buzai_4))
                Me.flexQhiDBuzai(5, bytFloor) = CIntSafty(frmMain.flexBuzaiQhi24.Item(bytRows, BuzaiQhi24Index.Buzai_5))
            Else
                ' Without a saved row the same cells get 0, so both grids show numbers either way.
                bytFloor = 1
                Me.flexInQ(1, bytFloor) = 0
                Me.flexInQ(2, bytFloor) = 0
                Me.flexInQ(3, bytFloor) = 0

                bytFloor = 3
                Me.flexQhiDBuzai(1, bytFloor) = 0
                Me.flexQhiDBuzai(2, bytFloor) = 0
                Me.flexQhiDBuzai(3, bytFloor) = 0
                Me.flexQhiDBuzai(4, bytFloor) = 0
                Me.flexQhiDBuzai(5, bytFloor) = 0
            End If

            '階で吸込出は１、吹出は５
            bytRows = 1
            '行数求める、リストにSuctonの数を記録する
            With Me.flexSetuzoku.Styles.Add("emp")
                ' Column 4 of the connection grid later takes one of these styles per row: plain
                ' text for unlinked rows and a centred check box for linked ones.
                .DataType = System.Type.GetType("System.String")
            End With
            With Me.flexSetuzoku.Styles.Add("bool")
                .DataType = System.Type.GetType("System.Boolean")
                .ImageAlign = ImageAlignEnum.CenterCenter
            End With

            '吹き出し口などの情報を入れる
            For intRowZ = 1 To frmMain.flexPoint.Rows.Count - 1
                ' Each flexPoint row owned by this part (column 0) adds one connection row;
                ' bytRows, starting at 1, is the row just added. Columns copied: 5 to 0, 6 to 2, 1
                ' to 6, and 7, 8, 9 to the same columns.
                If frmMain.flexPoint.Item(intRowZ, 0) = dintBuzaiID Then
                    Me.flexSetuzoku.Rows.Count = Me.flexSetuzoku.Rows.Count + 1
                    Me.flexSetuzoku.Item(bytRows, 0) = frmMain.flexPoint.Item(intRowZ, 5)
                    Me.flexSetuzoku.Item(bytRows, 2) = frmMain.flexPoint.Item(intRowZ, 6)
                    Me.flexSetuzoku.Item(bytRows, 6) = frmMain.flexPoint.Item(intRowZ, 1)
                    Me.flexSetuzoku.Item(bytRows, 7) = frmMain.flexPoint.Item(intRowZ, 7)
                    Me.flexSetuzoku.Item(bytRows, 8) = frmMain.flexPoint.Item(intRowZ, 8)
                    Me.flexSetuzoku.Item(bytRows, 9) = frmMain.flexPoint.Item(intRowZ, 9)

                    If frmMain.flexPoint.Item(intRowZ, 5) = "RA" Then
                        bytRA = bytRA + 1
                        ' Each point type keeps its own counter. A lone point gets no number. When
                        ' a second point of that type appears, the first is numbered 1 and the new
                        ' one 2, then 3 and so on. For example, RA, SA, RA numbers the RA rows 1
                        ' and 2 and leaves SA blank.
                        If bytRA = 1 Then shtFirstRA = bytRows
                        If bytRA > 1 Then
                            Me.flexSetuzoku.Item(bytRows, 1) = bytRA
                            If bytRA = 2 Then
                                Me.flexSetuzoku.Item(shtFirstRA, 1) = bytRA - 1
                            End If
                        End If
                    End If
                    If frmMain.flexPoint.Item(intRowZ, 5) = "SA" Then
                        bytSA = bytSA + 1
                        If bytSA = 1 Then shtFirstSA = bytRows
                        If bytSA > 1 Then
                            Me.flexSetuzoku.Item(bytRows, 1) = bytSA
                            If bytSA = 2 Then
                                Me.flexSetuzoku.Item(shtFirstSA, 1) = bytSA - 1
                            End If
                        End If
                    End If
                    If frmMain.flexPoint.Item(intRowZ, 5) = "WC" Then
                        bytWC = bytWC + 1
                        If bytWC = 1 Then shtFirstWC = bytRows
                        If bytWC > 1 Then
                            Me.flexSetuzoku.Item(bytRows, 1) = bytWC
                            If bytWC = 2 Then
                                Me.flexSetuzoku.Item(shtFirstWC, 1) = bytWC - 1
                            End If
                        End If
                    End If
                    If frmMain.flexPoint.Item(intRowZ, 5) = "EA" Then
                        bytEA = bytEA + 1
                        If bytEA = 1 Then shtFirstEA = bytRows
                        If bytEA > 1 Then
                            Me.flexSetuzoku.Item(bytRows, 1) = bytEA
                            If bytEA = 2 Then
                                Me.flexSetuzoku.Item(shtFirstEA, 1) = bytEA - 1
                            End If
                        End If
                    End If
                    If frmMain.flexPoint.Item(intRowZ, 5) = "OA" Then
                        bytOA = bytOA + 1
                        If bytOA = 1 Then shtFirstOA = bytRows
                        If bytOA > 1 Then
                            Me.flexSetuzoku.Item(bytRows, 1) = bytOA
                            If bytOA = 2 Then
                                Me.flexSetuzoku.Item(shtFirstOA, 1) = bytOA - 1
                            End If
                        End If
                    End If
                    bytRows = bytRows + 1
                End If
            Next

            bytFlg = 0
            '接続しているか情報を表示する
            For bytRows = 1 To Me.flexSetuzoku.Rows.Count - 1
                ' Column 7 holds the linked part's ID; 0 or 9999 means no link, and such rows get
                ' the plain style.
                If Me.flexSetuzoku.Item(bytRows, 7) = 0 Or Me.flexSetuzoku.Item(bytRows, 7) = 9999 Then
                    '直接入力
                    Me.flexSetuzoku.SetCellStyle(bytRows, 4, "emp")
                Else
                    'フラグを適用
                    Me.flexSetuzoku.SetCellStyle(bytRows, 4, "bool")
                    '選択チェック
                    For intRowZ = 1 To frmMain.flexPoint.Rows.Count - 1
                        ' The partner is the flexPoint row owned by the linked part whose column 8
                        ' equals this row's column 6. Its column 6 fills column 3, with 999 shown
                        ' as その他, and its columns 3 and 4 fill columns 10 and 11.
                        If frmMain.flexPoint.Item(intRowZ, 0) = Me.flexSetuzoku.Item(bytRows, 7) And frmMain.flexPoint.Item(intRowZ, 8) = Me.flexSetuzoku.Item(bytRows, 6) Then
                            If frmMain.flexPoint.Item(intRowZ, 6) = 999 Then
                                Me.flexSetuzoku.Item(bytRows, 3) = "その他"
                            Else
                                Me.flexSetuzoku.Item(bytRows, 3) = frmMain.flexPoint.Item(intRowZ, 6)
                            End If
                            Me.flexSetuzoku.Item(bytRows, 10) = frmMain.flexPoint.Item(intRowZ, 3)
                            Me.flexSetuzoku.Item(bytRows, 11) = frmMain.flexPoint.Item(intRowZ, 4)
                            ' Only the last partner row found is remembered; bytFlg records that
                            ' at least one row is linked.
                            intPointRow = intRowZ
                            bytFlg = 1
                            Exit For
                        End If
                    Next
                End If
            Next

            shtNotchLengh = 0
            shtSplitCnt = 0
            ReDim strZukeiAry(-1)
            intSuction = 0
            sngD = 0
            sngdPosZ = 0

            If bytFlg = 1 Then
                Me.lblSetuzokuOff.Visible = False
                Me.lblSetuzokuON.Visible = True
            Else
                Me.lblSetuzokuOff.Visible = True
                Me.lblSetuzokuON.Visible = False
                sngD = 0
                sngdPosZ = 0
            End If

            If bytFlg = 1 Then
                ' shtNotchLengh takes the linked part's ID from the remembered partner row. If
                ' flexBuzai has no row for that ID, the link is treated as absent.
                shtNotchLengh = frmMain.flexPoint.Item(intPointRow, 0)
                intSuction = frmMain.flexBuzai.FindRow(CStr(shtNotchLengh), 1, 2, False, True, False)
                If intSuction = -1 Then
                    '現在配置されていないものの場合
                    sngD = 0
                    sngdPosZ = 0
                    Me.lblSetuzokuOff.Visible = True
                    Me.lblSetuzokuON.Visible = False
                    bytFlg = 0
                End If
            End If
            If bytFlg = 1 Then

                '設置している置き換え機器
                For Each z In mcolZukeis
                    ' z moves onto the first figure whose record field 6 equals that ID.
                    stz = z.strStrings
                    shtSplitCnt = SplitStringByDelimiter(stz, strZukeiAry, ",")

                    If CDbl(strZukeiAry(6)) = shtNotchLengh Then
                        Exit For
                    End If
                Next

                '情報取得
                frmMain.mDuctLength = 0
                ' The two frmMain totals are zeroed before GetDuct reads the figure, then written
                ' to columns 17 and 18 of the linked part's row. Columns 9 and 10 take them only
                ' while they are still 0, so values already stored there are kept.
                frmMain.mDuctCurve = 0
                Call frmPropDuct.GetDuct(z.strStrings)
                With frmMain.flexBuzai
                    .Item(intSuction, 17) = frmMain.mDuctLength
                    .Item(intSuction, 18) = frmMain.mDuctCurve
                    If .Item(intSuction, 9) = 0 Then
                        .Item(intSuction, 9) = frmMain.flexBuzai.Item(intSuction, 17)
                    End If
                    If .Item(intSuction, 10) = 0 Then
                        .Item(intSuction, 10) = frmMain.flexBuzai.Item(intSuction, 18)
                    End If

                    ' The label shows DlenZ as the length in metres and DposZ, converted as an
                    ' integer, as the number of bends.
                    sngD = CSngSafty(frmMain.flexBuzai.Item(intSuction, BuzaiIndex.DlenZ))
                    sngdPosZ = CIntSafty(frmMain.flexBuzai.Item(intSuction, BuzaiIndex.DposZ))

                    lblSetuzokuON.Text = "ダクト接続済み" & vbCrLf & "　ダクト長 = " & sngD & " m" & vbCrLf & "　　曲がり = " & sngdPosZ & " 個"
                End With

            End If

            ' A cell-by-cell copy of the data rows, with header row 0 excluded, is kept in
            ' flexSetuzokuBak as loaded.
            Me.flexSetuzokuBak.Rows.Count = Me.flexSetuzoku.Rows.Count
            Me.flexSetuzokuBak.Cols.Count = Me.flexSetuzoku.Cols.Count
            For i = 1 To Me.flexSetuzoku.Rows.Count - 1
                For a = 0 To Me.flexSetuzoku.Cols.Count - 1
                    Me.flexSetuzokuBak.Item(i, a) = Me.flexSetuzoku.Item(i, a)
                Next
            Next

            bytRoomID = 0
            ' shtPointD, as left by GetNotch_Calc_Setting, decides what SetNotch puts into both
            ' notch combos.
            Call GetNotch_Calc_Setting(mstrHinban, bytRoomID, shtPointD)

            ' The default notch is record field 9; a positive SelectNotch on the current system
            ' row lets column 21 of that row override it.
            shtNotch = strHinbanAry(9)
            If CIntSafty(frmMain.flexSystem.Item(frmMain.flexSystem.Row, HontaiIndex.SelectNotch)) > 0 Then
                shtNotch = frmMain.flexSystem.Item(frmMain.flexSystem.Row, 21)
            End If

            cboNotch.Items.Clear()
            cboNotchAll.Items.Clear()

            '標準ノッチ数設置
            Call SetNotch(shtPointD, cboNotch)
            Call SetNotch(shtPointD, cboNotchAll)
            ' No selection after filling disables cboNotch and skips the stored notch. Otherwise
            ' notch n selects index n - 1, so notch 3 selects index 2.
            If cboNotchAll.SelectedIndex = -1 Then
                cboNotch.Enabled = False
            Else
                If shtNotch > 0 Then cboNotchAll.SelectedIndex = shtNotch - 1
            End If

            Dim intT As Short
            Dim IS_KYOKUSYO As Short
            ' Disable has slots 0 to 16. A value of 1 keeps the matching cboNotch entry and 0
            ' removes it, and every entry starts as kept.
            Dim Disable(16) As Short


            intT = 0
            IS_KYOKUSYO = 0
            For shtA = 0 To CShort(cboNotch.Items.Count - 1)
                Disable(shtA) = 1
            Next

            frmMain.lstNotchOnOff.Items.Clear()

            ' Both 局所 and 循環 systems pass IS_KYOKUSYO = 1 to SetNotchOnOff.
            If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "局所" Then
                IS_KYOKUSYO = 1
            End If
            If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "循環" Then
                IS_KYOKUSYO = 1
            End If

            Call SetNotchOnOff(mstrHinban, IS_KYOKUSYO, frmMain.lstNotchOnOff)

            '使用できないノッチを設定
            If frmMain.lstNotchOnOff.Items.Count > 0 Then
                ' When SetNotchOnOff lists any notches, only the listed ones stay: each listed
                ' number n keeps slot n - 1. Removal runs from the end backwards so that earlier
                ' indexes do not shift. For example, four notches with the list 1, 3 keep entries
                ' 0 and 2.
                For shtA = 0 To CShort(cboNotch.Items.Count - 1)
                    Disable(shtA) = 0
                Next

                '使用できないノッチ
                For shtA = 0 To CShort(frmMain.lstNotchOnOff.Items.Count - 1)
                    intT = CIntSafty(frmMain.lstNotchOnOff.Items.Item(shtA).ToString) - 1
                    Disable(intT) = 1

                Next
                For shtA = CShort(cboNotch.Items.Count - 1) To 0 Step -1
                    If Disable(shtA) = 0 Then
                        cboNotch.Items.RemoveAt(shtA)
                    End If
                Next
            End If

            ' cboNotch takes the selected text of cboNotchAll, which still holds every notch.
            cboNotch.Text = cboNotchAll.Text

            ' Tag is refreshed after the text and again after the index, so it ends up holding the
            ' floor that FloorID selects; FloorID 2 selects index 1.
            cboFloor.Text = frmMain.flexBuzai.Item(bytMainBuzaiID, 12)
            cboFloor.Tag = cboFloor.Text
            cboFloor.SelectedIndex = CIntSafty(frmMain.flexBuzai.Item(bytMainBuzaiID, BuzaiIndex.FloorID)) - 1
            cboFloor.Tag = cboFloor.Text

            txtRoom.Text = frmMain.flexBuzai.Item(bytMainBuzaiID, 13)
            txtRoom.Tag = txtRoom.Text

            ' Both branches do the same thing: MintFloorChg is 1 only while Room_Set runs.
            If cboKobetu.Enabled Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Then
                '対象エリアの部屋にする
                MintFloorChg = 1
                Call Room_Set()
                MintFloorChg = 0
            Else
                '対象エリアの部屋にする
                MintFloorChg = 1

                Call Room_Set()

                MintFloorChg = 0

            End If


            lbl6.Tag = 0
            ' lbl6.Tag ends up holding the room ID matched in lstRoomIDNew, or stays 0 when
            ' nothing matches.
            shtRoomIDP = CIntSafty(frmMain.flexBuzai.Item(bytMainBuzaiID, BuzaiIndex.RoomID))
            If shtRoomIDP <> 0 Then
                ' MintKobetu 0 and 1 run the same search. The index where lstRoomIDNew holds the
                ' stored room ID is selected in cboRoom, and the free-text box is locked. Other
                ' MintKobetu values skip the search.
                If cboKobetu.Enabled Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Then
                    If MintKobetu = 0 Then
                        '共通
                        For shtA = 0 To CShort(lstRoomIDNew.Items.Count - 1)
                            If lstRoomIDNew.Items.Item(shtA) = CIntSafty(frmMain.flexBuzai.Item(bytMainBuzaiID, BuzaiIndex.RoomID)) Then
                                cboRoom.SelectedIndex = shtA
                                lbl6.Tag = lstRoomIDNew.Items.Item(shtA)
                                Exit For
                            End If
                        Next

                        txtRoom.Enabled = False

                    End If

                    If MintKobetu = 1 Then
                        '個別
                        For shtA = 0 To CShort(lstRoomIDNew.Items.Count - 1)
                            If lstRoomIDNew.Items.Item(shtA) = CIntSafty(frmMain.flexBuzai.Item(bytMainBuzaiID, BuzaiIndex.RoomID)) Then
                                cboRoom.SelectedIndex = shtA
                                lbl6.Tag = lstRoomIDNew.Items.Item(shtA)
                                Exit For
                            End If
                        Next
                        txtRoom.Enabled = False
                    End If
                End If

                ' With no matching room, the name stays editable as direct input.
                If CIntSafty(lbl6.Tag) = 0 Then
                    txtRoom.Enabled = True
                End If

            Else
                ' Without a stored room ID, a non-blank room name replaces the text of cboRoom
                ' entry 0, and that entry is selected.
                If cboKobetu.Enabled Or cboKobetu.Text = "局所" Then
                    If Trim(txtRoom.Text) <> "" Then
                        cboRoom.Items.Item(0) = txtRoom.Text
                        cboRoom.SelectedIndex = 0
                    End If

                End If

            End If

            '系統名設定
            txtKeitou.Text = Trim(frmMain.flexSystem.Item(shtPRow, 33))

            'セツゾクダイアログの初期設定
            Call SetSetuzokuIni(mstrHinban)

            '分岐タイプ品番の場合で、_SW.INIがある場合にコンボを表示する。
            strSWHinban = ""
            ' The branch combo appears only when getSWHinban_INI returns a non-blank value for the
            ' main part number from GetMainPN.
            strWork = GetMainPN(mstrHinban)

            strSWHinban = getSWHinban_INI(strWork)
            If Trim(strSWHinban) <> "" Then
                lblSW.Visible = True
                cboSW.Visible = True
            Else
                lblSW.Visible = False
                cboSW.Visible = False
            End If
            If cboSW.Visible = True Then
                'コンボの初期化
                Call setSWHinban_List(strWork, cboSW)

                ' Column 26 of the part's row is the stored branch part number. It goes to
                ' mstrSWHinban even when no combo entry matches, and in that case the loop selects
                ' nothing.
                strSWHinban = Trim(frmMain.flexBuzai.Item(bytMainBuzaiID, 26))

                'グローバルに品番を設定
                mstrSWHinban = strSWHinban

                '品番をコンボに表示
                For shtSWIndex = 0 To cboSW.Items.Count - 1
                    If cboSW.Items.Item(shtSWIndex) = strSWHinban Then
                        cboSW.SelectedIndex = shtSWIndex
                        Exit For
                    End If
                Next

            End If


            sSu = 0
            intSuction = 0

            ' Hood handling runs only when frmMain.mintFanType is positive.
            If frmMain.mintFanType > 0 Then

                intSuction = frmMain.flexBuzai.FindRow(CStr(basSetDuctA.mintHontaiID), bytMainBuzaiID + 1, 1, False, True, False)

                If intSuction = -1 Or intSuction = bytMainBuzaiID Then
                    intSuction = -1
                End If

                '機器の場合
                bytInOut = 0

                intSuction = -1


                ' Starting at the first flexBuzai row whose column 1 holds the main-unit ID, the
                ' scan takes the first row of that unit whose column 4 is E or F as the hood row.
                bytInOut = frmMain.flexBuzai.FindRow(CStr(basSetDuctA.mintHontaiID), 1, 1, False, True, False)

                If bytInOut <> -1 Then
                    For bytFanType = bytInOut To frmMain.flexBuzai.Rows.Count - 1
                        If frmMain.flexBuzai.Item(bytFanType, 1) = basSetDuctA.mintHontaiID Then
                            If frmMain.flexBuzai.Item(bytFanType, 4) = "E" Or frmMain.flexBuzai.Item(bytFanType, 4) = "F" Then
                                intSuction = bytFanType
                                Exit For
                            End If
                        End If
                    Next
                End If

                ' With no hood row, the hood button is disabled and the connection grid is cut
                ' back to its header row, dropping the rows loaded from flexPoint.
                If intSuction = -1 Then
                    Me.lblHoodHinban.Text = ""
                    Me.cmdHood.Enabled = False
                    Me.flexSetuzoku.Rows.Count = 1
                Else
                    Me.lblHoodHinban.Text = frmMain.flexBuzai.Item(intSuction, 3)
                End If


                If Me.cmdHood.Enabled = False Then
                    'ダクトは対象なし
                Else
                    ' When the hood button is enabled and the connection grid is empty, the grid
                    ' gets one default row if eco mode is on or column 29 of the system row is 9
                    ' or 90; bytFanType serves only as a flag here.
                    If Me.flexSetuzoku.Rows.Count = 1 Then
                        bytFanType = 0
                        If basFanPlanning.gIni.intEcoMode = 1 Then
                            bytFanType = 1
                        ElseIf frmMain.flexSystem.Item(shtPRow, 29) = 9 Or frmMain.flexSystem.Item(shtPRow, 29) = 90 Then
                            bytFanType = 1
                        End If
                        If bytFanType = 1 Then
                            bytFloor = 1
                            Me.flexSetuzoku.Rows.Count = Me.flexSetuzoku.Rows.Count + 1

                            ' GetInOut on column 30 picks the type: 1 or 3 gives OA, and anything
                            ' else gives EA.
                            bytRows = GetInOut(frmMain.flexSystem.Item(shtPRow, 30))

                            Select Case bytRows
                                Case 1, 3

                                    Me.flexSetuzoku.Item(bytFloor, 0) = "OA"

                                Case Else
                                    Me.flexSetuzoku.Item(bytFloor, 0) = "EA"

                            End Select

                            Me.flexSetuzoku.Item(bytFloor, 2) = frmMain.flexSystem.Item(shtPRow, 4)
                            Me.flexSetuzoku.Item(bytFloor, 6) = 1
                            ' 9999 in column 7 is the no-link value tested earlier; column 2 takes
                            ' the system's column 4, the same value as MintDsize.
                            Me.flexSetuzoku.Item(bytFloor, 7) = 9999
                            Me.flexSetuzoku.Item(bytFloor, 8) = 0
                            Me.flexSetuzoku.Item(bytFloor, 9) = ""
                        End If
                    Else
                        bytFloor = 1
                    End If
                End If

            End If
        End If

        ' The image below is drawn from the per-type counts of the flexPoint loop, so the default
        ' EA/OA row is not counted. Clearing Tag afterwards stops later activations from
        ' reloading, and mintInfoWindowSw is set to 1 only once loading is done.
        z = Nothing

        'Fan情報描画
        Call DispImage(0, bytRA, bytSA, bytEA, bytOA, bytWC)

        '初期化フラグクリア
        Me.Tag = ""

        'ＯＫボタンにフォーカスを設定
        OK_Button.Focus()

        '情報ウィンドウON
        mintInfoWindowSw = 1

    End Sub

#End Region

End Class
