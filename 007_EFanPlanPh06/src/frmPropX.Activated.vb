' Fills this property dialog for the drawing symbol currently selected, once per initialization,
' driven by the form's Tag: "Initialize" starts the load, "InitStart" marks it as running, and ""
' ends it, so later activations change nothing. The symbol's comma-separated strStrings give its
' kind, name, air direction, BuzaiID and part number. The BuzaiID locates the matching row in
' frmMain.flexBuzai, which supplies the apply kind, the floor, the room and the duct size. Width,
' length and box values then come from frmMain.flexBuzaiVHS or, when no row is found there, from
' ConPointSetVHS. Connection partners are read from frmMain.flexPoint and can enlarge the box.
' Results go both to the controls and to module-level fields (mint*, msng*, mAiteID, mAiteSubNo)
' that other members of the form share.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmPropX
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every activation, but the Tag guard below limits real work to the first activation
    ''' after the form is marked "Initialize".
    ''' </summary>
    Private Sub frmPropX_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        ' All Short locals. MaxNo is both a loop counter and, after each search loop, the
        ' flexBuzai row found for this symbol. The Max* sizes are later replaced by the connection
        ' partner's sizes.
        Dim i, j, k, l, m, n, wRoomID, MaxNo, WorkInt2, MaxNo2, MaxDsize_D, MaxDsize_W, MaxDsize_H, WkLen As Short
        Dim MintBuzaiID, hDsize, wSet, q, shape, w, h, xInOut, wAiteID, wAiteSubNo As Short
        Dim wHinban As String
        Dim pZukei As Zukei = Nothing
        Dim Room_Item As String = ""
        Dim Array_Item() As String
        Dim strText As String
        Dim zeta As Single = 0

        ' Resets working values so that nothing from a former run leaks in; Array_Item starts as
        ' an empty array for SplitStringByDelimiter to fill.
        wRoomID = 999
        ReDim Array_Item(-1)
        Room_Item = ""
        zeta = 0
        MaxNo = 0
        MaxDsize_D = 0
        MaxDsize_W = 0
        MaxDsize_H = 0
        WkLen = 0

        ' Tag "Initialize" is the only trigger. The Tag becomes "InitStart" during the load and ""
        ' at the end, so activations from a simple focus return skip the reload.
        If Me.Tag = "Initialize" Then

            Me.Tag = "InitStart" '共通事項リセット用

            'チェックフラグリセット
            InitiailizeControl()

            '共通事項リセット End


            '対象ダクトシンボル検索(鋼板ダクトのみA)
            For Each pZukei In basZumen.mcolZukeis
                ' Takes the first symbol whose blnSelect is True; everything below reads this
                ' pZukei, so a selected symbol is a precondition.
                If pZukei.blnSelect = True Then Exit For
            Next pZukei


            ' l is the number of fields found. The fields used are: index 1 (kind X/Y), 3 (title
            ' text), 4 (air direction tag), 6 (BuzaiID) and 7 (part number).
            l = SplitStringByDelimiter(pZukei.strStrings, Array_Item, ",")



            If l > 1 Then
                'シンボルの種類判定(VHSダクトは除く)
                Select Case Array_Item(1) '
                    ' Both branches give 0, so mintSyuruiMode is 0 whenever the string has more
                    ' than one field.
                    Case "X", "Y"                        '曲がり
                        mintSyuruiMode = 0
                    Case Else
                        mintSyuruiMode = 0  'その他形状
                End Select
            End If

            ' Defaults of area 1 and apply kind 51; the ApplyKbn read from flexBuzai overwrites
            ' them below.
            mintAreaNo = 1
            mintApplyKbn = 51
            cboKobetu.Enabled = True

            l = SplitStringByDelimiter(pZukei.strStrings, Array_Item, ",")
            ' Field 6 is read without checking l, so strStrings must have at least seven fields,
            ' and CShort raises an error if that field is not numeric.
            MintBuzaiID = CShort(Array_Item(6))
            ' Linear search for the symbol's own row; the code relies on a match, since when none
            ' exists MaxNo ends at Rows.Count and that row index is used next.
            For MaxNo = 1 To frmMain.flexBuzai.Rows.Count - 1
                If frmMain.flexBuzai.Item(MaxNo, basSetDuctA.BuzaiIndex.BuzaiID) = MintBuzaiID Then
                    frmMain.flexBuzai.Row = MaxNo
                    Exit For
                End If
            Next MaxNo

            ' The same ApplyKbn cell is read twice: CShort for the individual-setting test, and
            ' CIntSafty for the area arithmetic.
            MintKobetu = CShort(frmMain.flexBuzai(MaxNo, basSetDuctA.BuzaiIndex.ApplyKbn))

            WorkInt2 = CIntSafty(frmMain.flexBuzai(MaxNo, basSetDuctA.BuzaiIndex.ApplyKbn))
            mintApplyKbn = WorkInt2


            ' An ApplyKbn of 2 marks individual setting (MintKobetu 1); every other value gives 0.
            If MintKobetu = 2 Then
                MintKobetu = 1
            Else
                MintKobetu = 0
            End If

            ' Example: with ApplyKbn 2, combo index 0 is selected, area becomes 0 and apply kind
            ' becomes 2.
            If MintKobetu = 1 Then
                cboKobetu.SelectedIndex = 0
                mintAreaNo = 0
                mintApplyKbn = 2
            Else

                ' Values above 50 encode an area as 50 plus the area number. With gintMaxAreaNo 4,
                ' ApplyKbn 53 gives index 3 and area 3, while 57 exceeds the range and is clamped
                ' to 51 with index 1.
                If WorkInt2 > 50 Then
                    If WorkInt2 - 50 > gintMaxAreaNo Then
                        cboKobetu.SelectedIndex = 1
                        mintAreaNo = 1
                        WorkInt2 = 51
                    Else
                        cboKobetu.SelectedIndex = WorkInt2 - 50
                        mintAreaNo = WorkInt2 - 50
                    End If
                Else
                    cboKobetu.SelectedIndex = 1
                    mintAreaNo = 1
                End If
                mintApplyKbn = WorkInt2

            End If


            'コンボの最大項目をセット
            cboRoom.Items.Clear()
            ' cboRoom and lstRoomIDNew are filled in parallel, so combo index i and ID list index
            ' i describe the same room; the room lookups below depend on this pairing.
            lstRoomIDNew.Items.Clear()

            i = 1
            '0番目は空白なのでNULL処理する。
            If cboRoom.Items.Count = 0 Then
                ' Both lists were just cleared, so this always runs: index 0 becomes the
                ' direct-entry slot, paired with room ID 0.
                cboRoom.Items.Add(" （直接入力）")
                lstRoomIDNew.Items.Add(0)
            End If

            ' Appends the rooms of each area list lstRoom0(0) through lstRoom0(gintMaxAreaNo - 1),
            ' then the rooms of lstRoom1, keeping the IDs aligned.
            For i = 1 To gintMaxAreaNo
                ' リストを追加する。
                For j = 0 To frmMain.lstRoom0(i - 1).Items.Count - 1
                    cboRoom.Items.Add(frmMain.lstRoom0(i - 1).Items.Item(j).ToString)
                    lstRoomIDNew.Items.Add(frmMain.lstRoomID0(i - 1).Items.Item(j).ToString)
                Next
            Next

            For j = 0 To frmMain.lstRoom1.Items.Count - 1
                cboRoom.Items.Add(frmMain.lstRoom1.Items.Item(j).ToString)
                lstRoomIDNew.Items.Add(frmMain.lstRoomID1.Items.Item(j).ToString)
            Next

            l = SplitStringByDelimiter(pZukei.strStrings, Array_Item, ",")

            If l > 1 Then
                ' Window title: field 3 plus the part number from field 7.
                strText = Array_Item(3) & " 品番：" & Array_Item(7)
                Me.Text = String.Format("{0} の情報", strText)

                'リードシンボル描画倍率の表示
                'Scale_BがZukeiNewに統合されたのでそれに対処
                Dim ScaleText As String = ""
                ' A Scale_S of 0 is shown as "1 倍"; any other value is shown as it is.
                Select Case pZukei.Scale_S
                    Case Is = 0
                        ScaleText = "1 倍"
                    Case Else
                        ScaleText = pZukei.Scale_S & " 倍"
                End Select
                Me.Text = Me.Text & "　　　　（シンボル描画倍率：" & ScaleText & "）"


                MintBuzaiID = CShort(Array_Item(6))
                hDsize = 0
                ' Label 0 shows this symbol's part number; its Tag and mstrHinban keep the bare
                ' part number, because the label text gets the air direction appended below.
                lblSetuzoku(hDsize).Text = Array_Item(7)
                lblSetuzoku(hDsize).Tag = Array_Item(7)
                mstrHinban = Array_Item(7)

                ' Same search as before with the same BuzaiID, so MaxNo lands on the same row.
                For MaxNo = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(MaxNo, basSetDuctA.BuzaiIndex.BuzaiID) = MintBuzaiID Then
                        frmMain.flexBuzai.Row = MaxNo
                        Exit For
                    End If
                Next MaxNo
                Dim MainPN As String
                MainPN = GetMainPN(mstrHinban)
                ' Only "AirOutVHS" gives 給気; "AirInVHS" and any other value give 排気. The combo is
                ' locked in every case, and the Tag records the value set here.
                Select Case Array_Item(4) '
                    Case "AirOutVHS"
                        Me.cboInOut.Text = "給気"
                        Me.cboInOut.Enabled = False
                    Case "AirInVHS"
                        Me.cboInOut.Text = "排気"
                        Me.cboInOut.Enabled = False
                    Case Else
                        Me.cboInOut.Text = "排気"
                        Me.cboInOut.Enabled = False
                End Select
                Me.cboInOut.Tag = Me.cboInOut.Text

                'BDサイズが0かそうでないか
                MintDsize_D = 0
                ' Finds the symbol's own row and copies its duct sizes D, W and H into the Max*
                ' locals and Mint* fields. Label 0 gets the air direction on a new line, and
                ' lblSetuzoku(1).Tag gets D.
                For k = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(k, basSetDuctA.BuzaiIndex.BuzaiID) = MintBuzaiID Then
                        If CIntSafty(frmMain.flexBuzai.Item(k, basSetDuctA.BuzaiIndex.Dsize)) Then
                            Me.lblSetuzoku(hDsize).Text = Me.lblSetuzoku(hDsize).Text & VB.ControlChars.NewLine & "    " & Me.cboInOut.Text
                            MaxDsize_D = frmMain.flexBuzai.Item(k, basSetDuctA.BuzaiIndex.Dsize)
                            lblSetuzoku(1).Tag = MaxDsize_D
                            MintDsize_D = MaxDsize_D
                            MaxDsize_W = CIntSafty(frmMain.flexBuzai.Item(k, basSetDuctA.BuzaiIndex.DsizeW))
                            MintDsize_W = MaxDsize_W
                            MaxDsize_H = CIntSafty(frmMain.flexBuzai.Item(k, basSetDuctA.BuzaiIndex.DsizeH))
                            MintDsize_H = MaxDsize_H

                        Else
                            Me.lblSetuzoku(hDsize).Text = Me.lblSetuzoku(hDsize).Text & VB.ControlChars.NewLine & "    " & Me.cboInOut.Text
                            MaxDsize_D = frmMain.flexBuzai.Item(k, basSetDuctA.BuzaiIndex.Dsize)
                            lblSetuzoku(1).Tag = MaxDsize_D
                            MintDsize_D = MaxDsize_D
                            MaxDsize_W = CIntSafty(frmMain.flexBuzai.Item(k, basSetDuctA.BuzaiIndex.DsizeW))
                            MintDsize_W = MaxDsize_W
                            MaxDsize_H = CIntSafty(frmMain.flexBuzai.Item(k, basSetDuctA.BuzaiIndex.DsizeH))
                            MintDsize_H = MaxDsize_H
                        End If
                        Exit For
                    End If
                Next k

                ' FindRow returns a negative value when no row matches. Clamping to 0 sends that
                ' case into the ConPointSetVHS branch, which treats row 0 as "no table row".
                MaxNo2 = frmMain.flexBuzaiVHS.FindRow(CStr(MintBuzaiID), 1, 1, False, True, False)
                If MaxNo2 < 0 Then MaxNo2 = 0

                Dim TmpWidth, TmpLength, Tmpf As Short
                Dim Tmpzeta As Single
                Tmpzeta = 0
                TmpWidth = 0
                TmpLength = 0
                Tmpf = 0

                'VHS(VHS)の場合
                If MaxNo2 = 0 Then
                    ' The Tmp variables are read back after this call, so ConPointSetVHS supplies
                    ' length, width, f and zeta for symbols that have no flexBuzaiVHS row.
                    ConPointSetVHS(0, pZukei.strHinban, TmpLength, TmpWidth, Tmpf, Tmpzeta, pZukei.intFaceCnt_R, pZukei.intFaceCnt_L, pZukei.intFaceCnt_D, pZukei.intFaceCnt_U, pZukei.ConPointWork, pZukei)
                    mintWidth = TmpWidth
                    mintLength = TmpLength
                    mintF = Tmpf


                    ' mintSyu is 1 for 給気 and 0 otherwise, matching the direction chosen above.
                    If Me.cboInOut.Text = "給気" Then
                        mintSyu = 1
                    Else
                        mintSyu = 0
                    End If
                    msngzeta = Tmpzeta
                    mintBox_SizeFlg = 0
                    ' The default box is the unit plus 50 on each side. Example: width 150 and
                    ' length 300 give a 200 x 350 box, with height 0 left to be derived below;
                    ' mintBox_SizeFlg 0 means automatic sizing.
                    mintBox_W = TmpWidth + 50
                    mintBox_L = TmpLength + 50
                    mintBox_H = 0
                    msngBox_zeta = 0
                Else

                    ' VHS(VHS)以外の場合 W、L、H、係数 設定
                    mintWidth = CIntSafty(frmMain.flexBuzaiVHS.Item(MaxNo2, basSetDuctA.BuzaiVHSIndex.Width))
                    mintLength = CIntSafty(frmMain.flexBuzaiVHS.Item(MaxNo2, basSetDuctA.BuzaiVHSIndex.Length))
                    mintF = CIntSafty(frmMain.flexBuzaiVHS.Item(MaxNo2, basSetDuctA.BuzaiVHSIndex.f))
                    mintSyu = CIntSafty(frmMain.flexBuzaiVHS.Item(MaxNo2, basSetDuctA.BuzaiVHSIndex.Syu))
                    msngzeta = CSngSafty(frmMain.flexBuzaiVHS.Item(MaxNo2, basSetDuctA.BuzaiVHSIndex.zeta))
                    mintBox_SizeFlg = CIntSafty(frmMain.flexBuzaiVHS.Item(MaxNo2, basSetDuctA.BuzaiVHSIndex.Box_SizeFlg))
                    mintBox_W = CIntSafty(frmMain.flexBuzaiVHS.Item(MaxNo2, basSetDuctA.BuzaiVHSIndex.Box_W))
                    mintBox_L = CIntSafty(frmMain.flexBuzaiVHS.Item(MaxNo2, basSetDuctA.BuzaiVHSIndex.Box_L))
                    mintBox_H = CIntSafty(frmMain.flexBuzaiVHS.Item(MaxNo2, basSetDuctA.BuzaiVHSIndex.Box_H))
                    msngBox_zeta = CSngSafty(frmMain.flexBuzaiVHS.Item(MaxNo2, basSetDuctA.BuzaiVHSIndex.Box_zeta))
                End If

                'ここで「mintBox_H」が設定されていないケースあり
                If mintBox_H = 0 Then
                    '排気２段吹き対応
                    If MaxDsize_W > 0 Then
                        ' If the height is still 0, it is derived from the duct: a rectangular
                        ' duct (W > 0) uses H + 50, e.g. W 200 and H 100 give 150; otherwise a
                        ' round duct uses D + 50, e.g. D 100 gives 150. When all sizes are 0, the
                        ' height stays 0.
                        mintBox_H = MaxDsize_H + 50
                    Else
                        If MaxDsize_D > 0 Then
                            mintBox_H = MaxDsize_D + 50
                        End If
                    End If
                End If

                txtSizeW.Text = CStr(mintWidth)
                txtSizeL.Text = CStr(mintLength)
                txtSizeBoxW.Text = CStr(mintBox_W)
                txtSizeBoxL.Text = CStr(mintBox_L)
                txtSizeBoxH.Text = CStr(mintBox_H)
                ' Flag 1 selects optAuto_1 and lets the user edit the box sizes; any other value
                ' selects optAuto_0 and locks them. optAuto_0 is what the connection loop later
                ' treats as automatic.
                If mintBox_SizeFlg = 1 Then
                    optAuto_1.Checked = True
                    txtSizeBoxW.Enabled = True
                    txtSizeBoxL.Enabled = True
                    txtSizeBoxH.Enabled = True
                Else
                    optAuto_0.Checked = True
                    txtSizeBoxW.Enabled = False
                    txtSizeBoxL.Enabled = False
                    txtSizeBoxH.Enabled = False
                End If


                ' The Tag keeps the loaded room name alongside the text.
                txtRoom.Text = frmMain.flexBuzai.Item(MaxNo, basSetDuctA.BuzaiIndex.RoomName)
                txtRoom.Tag = txtRoom.Text

                ' Text first comes from FloorID2; then SelectedIndex comes from FloorID - 1
                ' (FloorID 3 gives index 2). Setting the index changes the Text, which is why the
                ' Tag is written again.
                cboFloor.Text = frmMain.flexBuzai.Item(MaxNo, basSetDuctA.BuzaiIndex.FloorID2)
                cboFloor.Tag = cboFloor.Text
                cboFloor.SelectedIndex = CIntSafty(frmMain.flexBuzai.Item(MaxNo, basSetDuctA.BuzaiIndex.FloorID)) - 1
                cboFloor.Tag = cboFloor.Text
                ' A FloorID of 0 or an unreadable one gives index -1; the floor then falls back to
                ' L_W.ZumenID - 1.
                If cboFloor.SelectedIndex = -1 Then
                    cboFloor.SelectedIndex = L_W.ZumenID - 1
                    cboFloor.Tag = cboFloor.Text
                    If CIntSafty(frmMain.flexBuzai.Item(MaxNo, basSetDuctA.BuzaiIndex.RoomID)) Then
                        ' Searches lstRoomID (not lstRoomIDNew) for the row's RoomID and takes
                        ' cboRoom's item at the same index. Its first space-separated token
                        ' becomes the floor text; for example, an item "A B" gives "A".
                        For i = 0 To lstRoomID.Items.Count - 1
                            If lstRoomID.Items.Item(i) = CIntSafty(frmMain.flexBuzai.Item(MaxNo, basSetDuctA.BuzaiIndex.RoomID)) Then
                                Dim strTmpArray() As String = {}
                                Dim strTmpItem As String = ""
                                strTmpItem = cboRoom.Items.Item(i)
                                strTmpArray = strTmpItem.Split(New Char() {" "c})
                                cboFloor.Text = strTmpArray(0)
                                cboFloor.Tag = cboFloor.Text
                                Exit For
                            End If
                        Next
                    End If
                End If

                '居室設定
                '個別選択の場合のみコンボとコントロール保持
                If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Then
                    ' Both branches do the same thing: mintFloorChg is 1 only for the duration of
                    ' Room_Set and returns to 0 afterwards.
                    mintFloorChg = 1
                    Room_Set()
                    mintFloorChg = 0
                Else
                    mintFloorChg = 1
                    Room_Set()
                    mintFloorChg = 0
                End If

                ' lbl6.Tag holds the matched room ID; 0 means no combo entry matched yet.
                lbl6.Tag = 0

                '==============================================================================================================
                wRoomID = CIntSafty(frmMain.flexBuzai.Item(MaxNo, basSetDuctA.BuzaiIndex.RoomID))
                ' A nonzero RoomID means the row names a registered room, which is searched for in
                ' the combo.
                If wRoomID Then
                    'コンボがEnableか局所・循環・空調工事の場合
                    If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Then
                        'コンボに合致する居室IDを探して

                        If MintKobetu = 0 Then
                            ' The position of the matching ID in lstRoomIDNew is also the cboRoom
                            ' index, thanks to the parallel fill above; the first match wins.
                            For i = 0 To lstRoomIDNew.Items.Count - 1
                                If lstRoomIDNew.Items.Item(i) = CIntSafty(frmMain.flexBuzai.Item(MaxNo, basSetDuctA.BuzaiIndex.RoomID)) Then
                                    cboRoom.SelectedIndex = i
                                    lbl6.Tag = lstRoomIDNew.Items.Item(i)
                                    Exit For
                                End If
                            Next
                            txtRoom.Enabled = False ' Trueから変更　Ver1.0.5.0
                        End If
                        '個別設定の場合
                        If MintKobetu = 1 Then
                            ' Same lookup as in the MintKobetu = 0 case; both leave the free-text
                            ' room box locked once processed.
                            For i = 0 To lstRoomIDNew.Items.Count - 1
                                If lstRoomIDNew.Items.Item(i) = CIntSafty(frmMain.flexBuzai.Item(MaxNo, basSetDuctA.BuzaiIndex.RoomID)) Then
                                    cboRoom.SelectedIndex = i
                                    lbl6.Tag = lstRoomIDNew.Items.Item(i)
                                    Exit For
                                End If
                            Next
                            txtRoom.Enabled = False ' True から変更　Ver1.0.5.0
                        End If
                    End If

                    ' If no ID matched, free text entry is reopened so that the room is not left
                    ' blank and locked.
                    If CIntSafty(lbl6.Tag) = 0 Then
                        txtRoom.Enabled = True
                    End If

                Else

                    If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Then
                        ' The expression reads as (Trim(text) = "") = False, i.e. the text is not
                        ' blank. Without a RoomID, the typed name replaces the direct-entry slot 0
                        ' and is selected.
                        If Trim(txtRoom.Text) = "" = False And cboRoom.Items.Count > 0 Then
                            cboRoom.Items.Item(0) = txtRoom.Text
                            cboRoom.SelectedIndex = 0
                        End If
                    End If
                End If

                '==============================================================================================================

                shape = 0
                w = 0
                h = 0
                xInOut = 0
                ' getShape returns the shape code; w, h and xInOut are read back from the call.
                shape = getShape(mstrHinban, w, h, xInOut)
                mintSetti = 0
                ' Shape 3 starts at setting 0; a symbol whose lngKigouPos is 1 then overrides this
                ' to setting 1 whatever its shape.
                Select Case shape
                    Case 3
                        Me.cboSetti.SelectedIndex = 0
                        mintSetti = 0
                End Select

                If pZukei.lngKigouPos = 1 Then
                    Me.cboSetti.SelectedIndex = 1
                    mintSetti = 1
                End If

                Select Case shape
                    Case 3
                        ' For shape 3 the setting can be changed only when xInOut is 1; for other
                        ' shapes the combo's Enabled state is left as it was.
                        If xInOut = 1 Then
                            Me.cboSetti.Enabled = True
                        Else
                            Me.cboSetti.Enabled = False
                        End If
                End Select

                ' While the combo is editable, a lngKigouPos of 0 forces setting 0 again.
                If Me.cboSetti.Enabled = True Then
                    If pZukei.lngKigouPos = 0 Then
                        Me.cboSetti.SelectedIndex = 0
                        mintSetti = 0
                    End If
                End If

                ' n is 0 for "Y" and 1 for "X"; for any other kind it keeps its Dim default of 0,
                ' which GetZeta receives.
                Select Case Array_Item(1) '
                    Case "Y"
                        n = 0
                    Case "X"
                        n = 1
                End Select

                zeta = GetZeta(mstrHinban, n)
                lblP.Text = CStr(zeta)

                ' Label index 1 describes the connection partner; each matching flexPoint row
                ' writes into this one slot, so the last match wins.
                hDsize = 1
                lblSetuzoku(hDsize).Text = ""

                ' flexPoint rows whose column 0 is this BuzaiID are the connection records;
                ' columns 7, 8 and 9 hold the partner ID, its sub number and its part number.
                For wSet = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(wSet, 0) = MintBuzaiID Then
                        wAiteID = frmMain.flexPoint.Item(wSet, 7)
                        wAiteSubNo = frmMain.flexPoint.Item(wSet, 8)
                        wHinban = frmMain.flexPoint.Item(wSet, 9)
                        ' Partner ID 9999 marks a deliberate non-connection: the label shows it in
                        ' red, the check box is hidden, and D is cleared. The 9999 is kept in
                        ' mAiteID so that chkNonUse can be set at the end.
                        If wAiteID = 9999 Then
                            lblSetuzoku(hDsize).ForeColor = System.Drawing.Color.Red
                            lblSetuzoku(hDsize).Text = "（未接続）"
                            chkSetuzoku(hDsize).Visible = False
                            mAiteID(hDsize) = wAiteID
                            mAiteSubNo(hDsize) = wAiteSubNo
                            MintDsize_D = 0

                        Else
                            '相手先IDの設定
                            If wAiteID > 0 Then
                                chkSetuzoku(hDsize).Visible = True
                                mAiteID(hDsize) = wAiteID
                                mAiteSubNo(hDsize) = wAiteSubNo

                                ' The partner's row is found by matching column 2 of flexBuzai;
                                ' column 8 is shown with "φ", and a second line with W x H is
                                ' added when the partner has a width.
                                For q = 1 To frmMain.flexBuzai.Rows.Count - 1
                                    If frmMain.flexBuzai.Item(q, 2) = wAiteID Then
                                        ' Errors are suppressed only while the label text is
                                        ' built; On Error GoTo 0 restores normal error handling
                                        ' before the sizes are read.
                                        On Error Resume Next
                                        lblSetuzoku(hDsize).Text = frmMain.flexBuzai.Item(q, 8) & "φ"
                                        If CIntSafty(frmMain.flexBuzai.Item(q, basSetDuctA.BuzaiIndex.DsizeW)) > 0 Then
                                            lblSetuzoku(hDsize).Text = lblSetuzoku(hDsize).Text & VB.ControlChars.NewLine & "(横：" & CIntSafty(frmMain.flexBuzai.Item(q, basSetDuctA.BuzaiIndex.DsizeW)) & " X 縦：" & CIntSafty(frmMain.flexBuzai.Item(q, basSetDuctA.BuzaiIndex.DsizeH)) & ")"
                                        End If
                                        On Error GoTo 0
                                        ' The partner's duct sizes replace the symbol's own sizes
                                        ' in the Max* locals and Mint* fields; the box
                                        ' calculations below use these values.
                                        MaxDsize_D = CIntSafty(frmMain.flexBuzai.Item(q, basSetDuctA.BuzaiIndex.Dsize))
                                        MintDsize_D = MaxDsize_D
                                        MaxDsize_W = CIntSafty(frmMain.flexBuzai.Item(q, basSetDuctA.BuzaiIndex.DsizeW))
                                        MintDsize_W = MaxDsize_W
                                        MaxDsize_H = CIntSafty(frmMain.flexBuzai.Item(q, basSetDuctA.BuzaiIndex.DsizeH))
                                        MintDsize_H = MaxDsize_H

                                        'ここで「mintBox_H」が設定されていないケースあり
                                        If mintBox_H = 0 Then
                                            '排気２段吹き対応
                                            If MaxDsize_W > 0 Then
                                                mintBox_H = MaxDsize_H + 50
                                                txtSizeBoxH.Text = CStr(mintBox_H)
                                            Else
                                                If MaxDsize_D > 0 Then
                                                    mintBox_H = MaxDsize_D + 50
                                                    txtSizeBoxH.Text = CStr(mintBox_H)
                                                End If
                                            End If
                                        Else
                                            '手入力により既に設定されている高さを自動計算で上書き
                                            If optAuto_0.Checked Then
                                                '排気２段吹き対応
                                                If MaxDsize_W > 0 Then
                                                    mintBox_H = MaxDsize_H + 50
                                                    txtSizeBoxH.Text = CStr(mintBox_H)
                                                Else
                                                    If MaxDsize_D > 0 Then
                                                        mintBox_H = MaxDsize_D + 50
                                                        txtSizeBoxH.Text = CStr(mintBox_H)
                                                    End If
                                                End If
                                            End If
                                        End If

                                        '幅、長さの設定
                                        If optAuto_0.Checked Then
                                            If MaxDsize_W > 0 Then
                                                    If mintBox_W < MaxDsize_W + 50 Then
                                                        mintBox_W = MaxDsize_W + 50
                                                        txtSizeBoxW.Text = CStr(mintBox_W)
                                                    End If
                                            Else
                                                If MaxDsize_D > 0 Then
                                                    If mintBox_W < MaxDsize_D + 50 Then
                                                        mintBox_W = MaxDsize_D + 50
                                                        txtSizeBoxW.Text = CStr(mintBox_W)
                                                    End If
                                                End If
                                            End If
                                            If MaxDsize_W > 0 Then
                                                If mintBox_L < MaxDsize_W + 50 Then
                                                    mintBox_L = MaxDsize_W + 50
                                                    txtSizeBoxL.Text = CStr(mintBox_L)
                                                End If
                                            Else
                                                If MaxDsize_D > 0 Then
                                                    If mintBox_L < MaxDsize_D + 50 Then
                                                        mintBox_L = MaxDsize_D + 50
                                                        txtSizeBoxL.Text = CStr(mintBox_L)
                                                    End If
                                                End If
                                            End If
                                        End If

                                        Exit For
                                    End If
                                Next q
                            Else
                                ' A partner ID of 0 or below means unconnected: the label is shown
                                ' in red and the IDs are cleared. MintDsize_D keeps the D size
                                ' last read, from the own row or an earlier partner.
                                lblSetuzoku(hDsize).ForeColor = System.Drawing.Color.Red
                                lblSetuzoku(hDsize).Text = "（未接続）"
                                chkSetuzoku(hDsize).Visible = False
                                mAiteID(hDsize) = 0
                                mAiteSubNo(hDsize) = 0
                                MintDsize_D = MaxDsize_D

                            End If
                        End If

                    End If

                Next wSet

                '図面画像表示
                DispImage(0)

            End If

            ' chkNonUse is checked when slot 0 or slot 1 holds the 9999 non-connection marker.
            chkNonUse.Visible = True
            If mAiteID(0) = 9999 Or mAiteID(1) = 9999 Then
                chkNonUse.Checked = True
            Else
                chkNonUse.Checked = False
            End If
            ' Clearing the Tag ends the Initialize cycle, so later activations skip the whole
            ' load.
            pZukei = Nothing
            Me.Tag = ""


            txtSizeW.Focus()
            ' Focus goes to the width box, and mintInfoWindowSw records that the load has
            ' finished.
            mintInfoWindowSw = 1
        End If

    End Sub


End Class
