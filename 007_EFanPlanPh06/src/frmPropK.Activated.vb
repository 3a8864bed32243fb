' Fills the part-properties dialog the first time it is activated, using the shape selected in the
' drawing and the part grids on frmMain. The shape's comma-separated string supplies the part ID
' and part number. The part ID then locates the matching rows in flexBuzai (room, floor, apply
' division), flexPoint (connection points) and flexBuzaiKitchen (box sizes). Connection points are
' laid out in flexSetuzoku as nine slots, A1 to C3, three for each box. The number of boxes in use
' decides how many slots and flexBoxSize columns stay visible. Many form-level fields, such as
' mintApplyKbn, the mintSize values, the MintDsize values and mAiteID, are set here as shared
' state of the form.
Option Strict Off
Option Explicit On
Partial Public Class frmPropK
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activated fires every time the form regains focus, so the whole body is guarded by Tag. The
    ''' caller sets Tag to "Initialize". It becomes "InitStart" while loading and "" once done, so
    ''' later activations do nothing.
    ''' </summary>
    Private Sub frmPropK_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim mstrTitle As String = ""
        Dim Infos(-1) As String
        Dim sngP As Single = 0
        Dim SubNo As Short = 0
        Dim zumenID As Short = 0
        Dim Rowcnt As Short = 0
        Dim intCol As Short = 0
        Dim objZu1 As Zukei = Nothing
        Dim i As Short
        Dim intRet As Short
        Dim BefRow As Short
        Dim intBuzaiID As Short
        Dim intDefRow As Short
        Dim drw As Short
        Dim myApplyKbn As Short

        '初期処理
        If Me.Tag = "Initialize" Then
            ' Changing Tag at once keeps an activation raised while controls are being filled from
            ' starting the load a second time.
            Me.Tag = "InitStart"

            Call InitiailizeControl()
            '選択されている図形を取得
            For Each objZu1 In mcolZukeis
                ' Stops at the first shape with blnSelect set. Everything below reads objZu1, so a
                ' selected shape is expected to exist.
                If objZu1.blnSelect = True Then Exit For
            Next
            '作業用図形を初期化します。
            zukeiWorkOrg = New Zukei()
            '----------------------------
            '元データの退避　2008/05/28
            '----------------------------
            For i = 0 To 19
                ' Copies Face, Syu and Dsize of all 20 connection points into zukeiWorkOrg, a
                ' separate Zukei, so the values as they stood when the dialog opened are kept
                ' apart from objZu1.
                zukeiWorkOrg.ConPointWork(i).Face = objZu1.ConPointWork(i).Face
                zukeiWorkOrg.ConPointWork(i).Syu = objZu1.ConPointWork(i).Syu
                zukeiWorkOrg.ConPointWork(i).Dsize = objZu1.ConPointWork(i).Dsize
            Next
            mintCloseMode = 3

            ' strStrings is split on commas into Infos. The fields used below are index 3 (name),
            ' 6 (part ID) and 7 (part number). The same split is repeated twice more below with
            ' the same input.
            intRet = SplitStringByDelimiter(objZu1.strStrings, Infos, ",")
            mintSyuruiMode = 0
            mintAreaNo = 1
            ' These are defaults for area and apply division; the branch on MintKobetu below
            ' replaces them.
            mintApplyKbn = 51
            cboKobetu.Enabled = True
            intRet = SplitStringByDelimiter(objZu1.strStrings, Infos, ",")

            ' Infos(6) must be numeric and within Short range, otherwise CShort throws.
            intBuzaiID = CShort(Infos(6))

            ' Finds the flexBuzai row whose column 2 holds the part ID and makes it current.
            ' BefRow stays on that row for every flexBuzai read below, which all expect a match.
            For BefRow = 1 To frmMain.flexBuzai.Rows.Count - 1
                If frmMain.flexBuzai(BefRow, 2) = (intBuzaiID) Then
                    frmMain.flexBuzai.Row = BefRow
                    Exit For
                End If
            Next
            '※K部材は詳細を取得
            MintKobetu = CShort(frmMain.flexBuzai.Item(BefRow, 25))
            ' CIntSafty converts the stored apply division to a number.
            myApplyKbn = CIntSafty(frmMain.flexBuzai.Item(BefRow, BuzaiIndex.ApplyKbn))

            If MintKobetu = 2 Then
                MintKobetu = 1
            Else
                MintKobetu = 0
            End If

            ' When MintKobetu is 1, the combo goes to index 0, area 0 and division 2, whatever was
            ' stored.
            If MintKobetu = 1 Then
                '中給　全般換気　局所　循環　空調
                cboKobetu.SelectedIndex = 0
                mintAreaNo = 0
                mintApplyKbn = 2

            Else
                ' Divisions above 50 encode an area as the amount over 50. With gintMaxAreaNo 4, a
                ' stored 53 selects index 3 and area 3. A stored 56 (area 6, above 4) falls back
                ' to index 1, area 1 and division 51. Divisions of 50 or less keep their value but
                ' select area 1.
                If myApplyKbn > 50 Then
                    If myApplyKbn - 50 > gintMaxAreaNo Then
                        cboKobetu.SelectedIndex = 1
                        mintAreaNo = 1
                        myApplyKbn = 51
                    Else
                        cboKobetu.SelectedIndex = myApplyKbn - 50
                        mintAreaNo = myApplyKbn - 50
                    End If

                    '部屋指定（空調1～4、局所給排気) 
                Else
                    cboKobetu.SelectedIndex = 1
                    mintAreaNo = 1
                End If
                mintApplyKbn = myApplyKbn
            End If
            ' cboRoom and lstRoomIDNew are rebuilt in step: names go to the combo and IDs to the
            ' list. First come the area lists frmMain.lstRoom0(0) through lstRoom0(gintMaxAreaNo -
            ' 1), then frmMain.lstRoom1.
            cboRoom.Items.Clear()
            lstRoomIDNew.Items.Clear()
            Dim j As Short = 1

            ' Only while this form's own lstRoom0 is empty does it get the direct-input entry, and
            ' lstRoomIDNew then starts with ID 0.
            If lstRoom0.Items.Count = 0 Then
                lstRoom0.Items.Add(" （直接入力）")
                lstRoomIDNew.Items.Add(0)
            End If

            For j = 1 To gintMaxAreaNo
                For i = 0 To frmMain.lstRoom0(j - 1).Items.Count - 1
                    cboRoom.Items.Add(frmMain.lstRoom0(j - 1).Items(i).ToString)
                    lstRoomIDNew.Items.Add(frmMain.lstRoomID0(j - 1).Items(i).ToString)
                Next
            Next
            For i = 0 To frmMain.lstRoom1.Items.Count - 1
                cboRoom.Items.Add(frmMain.lstRoom1.Items(i).ToString)
                lstRoomIDNew.Items.Add(frmMain.lstRoomID1.Items(i).ToString)
            Next

            'フリー部材はそのまま
            intRet = SplitStringByDelimiter(objZu1.strStrings, Infos, ",")
            ' Everything up to the release of objZu1 runs only when the split yielded more than
            ' one field.
            If intRet > 1 Then
                ' The caption combines the name, the part number and the symbol scale.
                mstrTitle = Infos(3) & " 品番：" & Infos(7)
                Me.Text = String.Format("{0} の情報", mstrTitle)
                '20130420 追加
                Dim strDspBairitu_S As String = ""
                ' A stored scale of 0 is shown as 1.
                If objZu1.Scale_S = 0 Then
                    strDspBairitu_S = "1 倍"
                Else
                    strDspBairitu_S = CStr(objZu1.Scale_S) & " 倍"
                End If
                Me.Text = Me.Text & "　　　　（シンボル描画倍率：" & strDspBairitu_S & "）"

                intBuzaiID = CShort(Infos(6))
                ' dintBuzaiID is the form-level copy of the part ID that selects this part's rows
                ' in flexPoint.
                dintBuzaiID = CShort(Infos(6))
                '配管部材ID
                intDefRow = 0
                lblHinban.Text = Infos(7)
                lblHinban.Tag = Infos(7)
                mstrHinban = Infos(7)
                ' Repeats the flexBuzai search above and leaves BefRow on the same row.
                For BefRow = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai(BefRow, 2) = (intBuzaiID) Then
                        frmMain.flexBuzai.Row = BefRow
                        Exit For
                    End If
                Next
                Dim strMain As String
                strMain = basSetData.GetMainPN(mstrHinban)


                'セットダクト情報の設定
                Rowcnt = 1
                Dim SetCnt As Short
                Dim Style As C1.Win.C1FlexGrid.CellStyle

                ' Two cell styles are created. "emp" holds plain text where no checkbox belongs,
                ' and "bool" shows a centred checkbox. Columns 6 and 7 get one or the other for
                ' each row below.
                Style = flexSetuzoku.Styles.Add("emp")        '空白セル用
                Style.DataType = System.Type.GetType("System.String")
                Style = flexSetuzoku.Styles.Add("bool")
                Style.DataType = System.Type.GetType("System.Boolean")
                Style.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

                'set情報のセット
                SetCnt = 0
                '配管部材の点数分のセットダクト情報を設定


                For drw = 1 To frmMain.flexPoint.Rows.Count - 1
                    ' Each flexPoint row whose column 0 is the part ID is one connection point. It
                    ' is appended to flexSetuzoku, with point columns 5, 6, 1, 7, 8 and 9 copied
                    ' into columns 0, 2, 8, 9, 10 and 11. Rowcnt starts at 1, so the appended row
                    ' index matches Rowcnt only when the grid holds just its header row on entry.
                    If frmMain.flexPoint.Item(drw, 0) = dintBuzaiID Then
                        flexSetuzoku.Rows.Count = flexSetuzoku.Rows.Count + 1
                        flexSetuzoku.Item(Rowcnt, 0) = frmMain.flexPoint.Item(drw, 5)
                        flexSetuzoku.Item(Rowcnt, 2) = frmMain.flexPoint.Item(drw, 6)
                        flexSetuzoku.Item(Rowcnt, 8) = frmMain.flexPoint.Item(drw, 1)
                        flexSetuzoku.Item(Rowcnt, 9) = frmMain.flexPoint.Item(drw, 7)
                        flexSetuzoku.Item(Rowcnt, 10) = frmMain.flexPoint.Item(drw, 8)
                        flexSetuzoku.Item(Rowcnt, 11) = frmMain.flexPoint.Item(drw, 9)

                        '品番の表示
                        Select Case Rowcnt - 1
                            Case 0
                                flexSetuzoku.Item(Rowcnt, 0) = "A1"
                                flexSetuzoku.Item(Rowcnt, 1) = 1
                            Case 1
                                flexSetuzoku.Item(Rowcnt, 0) = "A2"
                                flexSetuzoku.Item(Rowcnt, 1) = 2
                            Case 2
                                flexSetuzoku.Item(Rowcnt, 0) = "A3"
                                flexSetuzoku.Item(Rowcnt, 1) = 3
                            Case 3
                                flexSetuzoku.Item(Rowcnt, 0) = "B1"
                                flexSetuzoku.Item(Rowcnt, 1) = 4
                            Case 4
                                flexSetuzoku.Item(Rowcnt, 0) = "B2"
                                flexSetuzoku.Item(Rowcnt, 1) = 5
                            Case 5
                                flexSetuzoku.Item(Rowcnt, 0) = "B3"
                                flexSetuzoku.Item(Rowcnt, 1) = 6
                            Case 6
                                flexSetuzoku.Item(Rowcnt, 0) = "C1"
                                flexSetuzoku.Item(Rowcnt, 1) = 7
                            Case 7
                                flexSetuzoku.Item(Rowcnt, 0) = "C2"
                                flexSetuzoku.Item(Rowcnt, 1) = 8
                            Case 8
                                flexSetuzoku.Item(Rowcnt, 0) = "C3"
                                flexSetuzoku.Item(Rowcnt, 1) = 9
                        End Select

                        Rowcnt = Rowcnt + 1
                        SetCnt = SetCnt + 1
                    End If
                Next

                ' Fewer than nine points are padded up to row 9 with placeholder slots. Each has
                ' partner ID 9999 in column 9 and its own row number in column 8. For example,
                ' four points leave Rowcnt at 5, so rows 5 to 9 are added as B2 to C3.
                If SetCnt < 9 Then
                    '9点に満たない場合、レジューサ部材を追加
                    For i = Rowcnt To 9
                        flexSetuzoku.Rows.Count = flexSetuzoku.Rows.Count + 1
                        flexSetuzoku.Item(Rowcnt, 0) = "RA"
                        flexSetuzoku.Item(Rowcnt, 2) = 0
                        flexSetuzoku.Item(Rowcnt, 8) = Rowcnt
                        flexSetuzoku.Item(Rowcnt, 9) = 9999
                        flexSetuzoku.Item(Rowcnt, 10) = 0
                        flexSetuzoku.Item(Rowcnt, 11) = "Z"


                        Select Case Rowcnt - 1
                            Case 0
                                flexSetuzoku.Item(Rowcnt, 0) = "A1"
                                flexSetuzoku.Item(Rowcnt, 1) = 1
                            Case 1
                                flexSetuzoku.Item(Rowcnt, 0) = "A2"
                                flexSetuzoku.Item(Rowcnt, 1) = 2
                            Case 2
                                flexSetuzoku.Item(Rowcnt, 0) = "A3"
                                flexSetuzoku.Item(Rowcnt, 1) = 3
                            Case 3
                                flexSetuzoku.Item(Rowcnt, 0) = "B1"
                                flexSetuzoku.Item(Rowcnt, 1) = 4
                            Case 4
                                flexSetuzoku.Item(Rowcnt, 0) = "B2"
                                flexSetuzoku.Item(Rowcnt, 1) = 5
                            Case 5
                                flexSetuzoku.Item(Rowcnt, 0) = "B3"
                                flexSetuzoku.Item(Rowcnt, 1) = 6
                            Case 6
                                flexSetuzoku.Item(Rowcnt, 0) = "C1"
                                flexSetuzoku.Item(Rowcnt, 1) = 7
                            Case 7
                                flexSetuzoku.Item(Rowcnt, 0) = "C2"
                                flexSetuzoku.Item(Rowcnt, 1) = 8
                            Case 8
                                flexSetuzoku.Item(Rowcnt, 0) = "C3"
                                flexSetuzoku.Item(Rowcnt, 1) = 9
                        End Select

                        ' Placeholder rows start hidden; the layout code at the end may show them
                        ' again.
                        flexSetuzoku.Rows(Rowcnt).HeightDisplay = 0
                        Rowcnt = Rowcnt + 1
                    Next
                End If

                ' MintDsize_D is cleared first. It and MintDsize_W/H finish with the values from
                ' the last row whose partner point was found.
                MintDsize_D = 0
                For Rowcnt = 1 To flexSetuzoku.Rows.Count - 1
                    ' Column 7 gets a checkbox only where SubNo is 1 or more.
                    If CIntSafty(flexSetuzoku.Item(Rowcnt, SetuzokuIndex.SubNo)) >= 1 Then
                        flexSetuzoku.SetCellStyle(Rowcnt, 7, "bool")
                    Else
                        flexSetuzoku.SetCellStyle(Rowcnt, 7, "emp")
                    End If
                    'レジューサー
                    If flexSetuzoku.Item(Rowcnt, 9) = 9999 Then flexSetuzoku.Item(Rowcnt, 7) = True
                    ' Partner ID 0 means not connected and 9999 means placeholder; both leave
                    ' column 6 blank. Any other partner gets a checkbox in column 6, and its size
                    ' is looked up.
                    If flexSetuzoku.Item(Rowcnt, 9) = 0 Or flexSetuzoku.Item(Rowcnt, 9) = 9999 Then

                        flexSetuzoku.SetCellStyle(Rowcnt, 6, "emp")

                    Else
                        flexSetuzoku.SetCellStyle(Rowcnt, 6, "bool")

                        ' The partner point is the first flexPoint row whose column 0 equals this
                        ' row's partner ID (column 9) and whose column 8 equals this row's column
                        ' 8.
                        For drw = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint(drw, 0) = flexSetuzoku.Item(Rowcnt, 9) And frmMain.flexPoint(drw, 8) = flexSetuzoku.Item(Rowcnt, 8) Then
                                ' A partner size code of 999 is shown as "その他", with width and
                                ' height 0. Otherwise column 3 shows the size. Columns 4 and 5
                                ' show width and height only when the partner's DsizeW is above 0.
                                If frmMain.flexPoint.Item(drw, 6) = 999 Then
                                    flexSetuzoku.Item(Rowcnt, 3) = "その他"
                                    MintDsize_W = 0
                                    MintDsize_H = 0
                                Else
                                    flexSetuzoku.Item(Rowcnt, 3) = (frmMain.flexPoint.Item(drw, 6))
                                    MintDsize_D = CIntSafty(frmMain.flexPoint.Item(drw, PointIndex.Dsize))
                                    If CIntSafty(frmMain.flexPoint.Item(drw, PointIndex.DsizeW)) > 0 Then
                                        flexSetuzoku.Item(Rowcnt, 4) = (frmMain.flexPoint.Item(drw, 11))
                                        MintDsize_W = CIntSafty(frmMain.flexPoint.Item(drw, PointIndex.DsizeW))
                                        flexSetuzoku.Item(Rowcnt, 5) = (frmMain.flexPoint.Item(drw, 12))
                                        MintDsize_H = CIntSafty(frmMain.flexPoint.Item(drw, PointIndex.DsizeH))
                                    Else
                                        MintDsize_W = 0
                                        MintDsize_H = 0
                                    End If
                                    ' Only slot 0 of mAiteID and mAiteSubNo is written, so each
                                    ' connected row overwrites it and the last one remains.
                                    mAiteID(0) = (flexSetuzoku.Item(Rowcnt, 9))
                                    mAiteSubNo(0) = (flexSetuzoku.Item(Rowcnt, 10))
                                End If

                                '元々は孫（reducerID）、子（GFsize）であるが管理の都合で部材を逆さにしている【保留】
                                flexSetuzoku.Item(Rowcnt, 12) = frmMain.flexPoint.Item(drw, 3)
                                flexSetuzoku.Item(Rowcnt, 13) = frmMain.flexPoint.Item(drw, 4)

                                Exit For
                            End If
                        Next
                    End If
                Next

                '2011/09/20

                flexSetuzokuBak.Rows.Count = flexSetuzoku.Rows.Count
                ' flexSetuzokuBak gets a cell-by-cell copy of rows 1 onward as loaded. Row 0 is
                ' sized but not copied.
                flexSetuzokuBak.Cols.Count = flexSetuzoku.Cols.Count
                For Rowcnt = 1 To flexSetuzoku.Rows.Count - 1
                    For intCol = 0 To flexSetuzoku.Cols.Count - 1
                        flexSetuzokuBak.Item(Rowcnt, intCol) = flexSetuzoku.Item(Rowcnt, intCol)
                    Next
                Next

                ' FindRow searches column 1 from row 1 for the part ID as text, matching the whole
                ' cell without case. A result of -1 becomes 0, and since row 0 is the header, 0
                ' means no kitchen row below.
                zumenID = frmMain.flexBuzaiKitchen.FindRow(CStr(intBuzaiID), 1, 1, False, True, False)
                If zumenID < 0 Then zumenID = 0

                Dim intLength As Short = 0
                Dim intWidth As Short = 0
                Dim intGFPa As Short = 0
                Dim sngZeta As Single = 0
                Dim intSizeD_A As Short = 0
                Dim intSizeW_A As Short = 0
                Dim intSizeD_B As Short = 0
                Dim intSizeW_B As Short = 0
                Dim intSizeD_C As Short = 0
                Dim intSizeW_C As Short = 0
                ' Without a kitchen row, ConPointSetKitchen supplies the lengths, widths, box
                ' sizes, pressure and zeta from the shape's part number. It is given the shape's
                ' face counts and connection-point array. The distances to boxes B and C and both
                ' flags are then 0.
                If zumenID = 0 Then
                    Call ConPointSetKitchen(0, _
                          CStr(objZu1.strHinban), _
                          intLength, intWidth, intSizeD_A, intSizeW_A, _
                          intSizeD_B, intSizeW_B, intSizeD_C, intSizeW_C, _
                          intGFPa, sngZeta, objZu1.intFaceCnt_R, objZu1.intFaceCnt_L, _
                          objZu1.intFaceCnt_D, objZu1.intFaceCnt_U, _
                          objZu1.ConPointWork, _
                          objZu1)
                    mintWidth = intWidth
                    mintLength = intLength
                    msngGFPa = intGFPa
                    msngZeta = sngZeta
                    mintSizeD_A = intSizeD_A
                    mintSizeW_A = intSizeW_A
                    mintSizeD_B = intSizeD_B
                    mintSizeW_B = intSizeW_B
                    mintSizeD_C = intSizeD_C
                    mintSizeW_C = intSizeW_C
                    mintLength_B = 0
                    mintLength_C = 0
                    mintGF_Flg = 0
                    mintBox_Flg = 0
                    mintSyu = 0
                Else
                    ' With a kitchen row, every value is read from flexBuzaiKitchen through
                    ' CIntSafty or CSngSafty.
                    mintWidth = CIntSafty(frmMain.flexBuzaiKitchen.Item(zumenID, BuzaiKitchenIndex.Width))
                    mintLength = CIntSafty(frmMain.flexBuzaiKitchen.Item(zumenID, BuzaiKitchenIndex.Length))
                    msngGFPa = CIntSafty(frmMain.flexBuzaiKitchen.Item(zumenID, BuzaiKitchenIndex.GF_Pa))
                    msngZeta = CSngSafty(frmMain.flexBuzaiKitchen.Item(zumenID, BuzaiKitchenIndex.zeta))
                    mintSizeD_A = CIntSafty(frmMain.flexBuzaiKitchen.Item(zumenID, BuzaiKitchenIndex.Length_A))
                    mintSizeW_A = CIntSafty(frmMain.flexBuzaiKitchen.Item(zumenID, BuzaiKitchenIndex.Width_A))
                    mintSizeD_B = CIntSafty(frmMain.flexBuzaiKitchen.Item(zumenID, BuzaiKitchenIndex.Length_B))
                    mintSizeW_B = CIntSafty(frmMain.flexBuzaiKitchen.Item(zumenID, BuzaiKitchenIndex.Width_B))
                    mintSizeD_C = CIntSafty(frmMain.flexBuzaiKitchen.Item(zumenID, BuzaiKitchenIndex.Length_C))
                    mintSizeW_C = CIntSafty(frmMain.flexBuzaiKitchen.Item(zumenID, BuzaiKitchenIndex.Width_C))
                    mintLength_B = CIntSafty(frmMain.flexBuzaiKitchen.Item(zumenID, BuzaiKitchenIndex.Distance_B))
                    mintLength_C = CIntSafty(frmMain.flexBuzaiKitchen.Item(zumenID, BuzaiKitchenIndex.Distance_C))
                    mintGF_Flg = CIntSafty(frmMain.flexBuzaiKitchen.Item(zumenID, BuzaiKitchenIndex.GF_Flg))
                    mintBox_Flg = CIntSafty(frmMain.flexBuzaiKitchen.Item(zumenID, BuzaiKitchenIndex.Box_Flg))
                    mintSyu = 0
                End If

                ' GF flag 0 selects optGF_0; any other value selects optGF_1.
                If mintGF_Flg = 0 Then
                    optGF_0.Checked = True
                Else
                    optGF_1.Checked = True
                End If

                ' The box flag read above is discarded and worked out again from which depths are
                ' zero. Depth B of 0 gives 2 (box A only). Otherwise depth C of 0 gives 1 (A and
                ' B). Otherwise the flag is 0 (all three). For example, depths 100, 150 and 0 give
                ' 1 and check optBox_1.
                mintBox_Flg = 0
                If mintSizeD_B = 0 Then
                    mintBox_Flg = 2
                ElseIf mintSizeD_C = 0 Then
                    mintBox_Flg = 1
                End If
                Select Case mintBox_Flg
                    Case 0
                        optBox_0.Checked = True
                    Case 1
                        optBox_1.Checked = True
                    Case 2
                        optBox_2.Checked = True
                End Select

                ' flexBoxSize has one column per box (1 = A, 2 = B, 3 = C). Row 1 holds the width,
                ' row 2 the depth and row 3 the distance. Box A has no distance and shows "-".
                flexBoxSize.Item(1, 1) = mintSizeW_A
                flexBoxSize.Item(2, 1) = mintSizeD_A
                flexBoxSize.Item(3, 1) = "-"

                flexBoxSize.Item(1, 2) = mintSizeW_B
                flexBoxSize.Item(2, 2) = mintSizeD_B
                flexBoxSize.Item(3, 2) = mintLength_B

                flexBoxSize.Item(1, 3) = mintSizeW_C
                flexBoxSize.Item(2, 3) = mintSizeD_C
                flexBoxSize.Item(3, 3) = mintLength_C

                ' Room text and floor come from flexBuzai columns 13 and 12, and each Tag keeps
                ' the value as loaded.
                txtRoom.Text = CStr(frmMain.flexBuzai.Item(BefRow, 13))
                txtRoom.Tag = txtRoom.Text
                cboFloor.Text = frmMain.flexBuzai.Item(BefRow, 12)
                cboFloor.Tag = cboFloor.Text
                ' The floor index is FloorID minus 1, so a FloorID of 0 leaves no selection.
                cboFloor.SelectedIndex = CIntSafty(frmMain.flexBuzai.Item(BefRow, BuzaiIndex.FloorID)) - 1   '8/15
                cboFloor.Tag = cboFloor.Text

                '2008/10/15 FLOORが省略された場合
                If cboFloor.SelectedIndex = -1 Then
                    ' With no floor selected, the floor falls back to basFanPlanning.L_W.ZumenID -
                    ' 1. If the part has a room ID, that ID is searched in lstRoomID. The text
                    ' before the first space of the cboRoom entry at the same index is then used
                    ' as the floor name.
                    cboFloor.SelectedIndex = basFanPlanning.L_W.ZumenID - 1
                    cboFloor.Tag = cboFloor.Text
                    If CIntSafty(frmMain.flexBuzai.Item(BefRow, BuzaiIndex.RoomID)) <> 0 Then
                        For i = 0 To lstRoomID.Items.Count - 1

                            If lstRoomID.Items(i) = CIntSafty(frmMain.flexBuzai.Item(BefRow, BuzaiIndex.RoomID)) Then
                                Dim strTemp As String
                                Dim strTemp1() As String
                                strTemp = ""
                                ReDim strTemp1(-1)

                                strTemp = cboRoom.Items.Item(i)
                                strTemp1 = strTemp.Split(" ")
                                cboFloor.Text = strTemp1(0)
                                cboFloor.Tag = cboFloor.Text
                                Exit For

                            End If

                        Next
                    End If

                End If 'If cboFloor.SelectedIndex = -1 Then

                ' Both branches call Room_Set the same way, with mintFloorChg at 1 only while the
                ' call runs.
                If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Then
                    mintFloorChg = 1
                    Call Room_Set()
                    mintFloorChg = 0
                Else
                    mintFloorChg = 1
                    Call Room_Set()
                    mintFloorChg = 0
                End If

                ' lbl6.Tag carries the ID of the room matched in lstRoomIDNew. If none matched it
                ' stays 0, and txtRoom is then enabled for direct input.
                lbl6.Tag = 0
                '----------------------------------------------------------------------------------------------------------
                '2008/06/02 Add Start
                '----------------------------------------------------------------------------------------------------------------------------------
                If CIntSafty(frmMain.flexBuzai.Item(BefRow, BuzaiIndex.RoomID)) <> 0 Then
                    ' For a part with a room ID, the combo entry at the index where lstRoomIDNew
                    ' holds that ID is selected and txtRoom is disabled. MintKobetu 0 and 1 take
                    ' the same steps.
                    If (cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調") Then
                        If MintKobetu = 0 Then
                            For i = 0 To lstRoomIDNew.Items.Count - 1

                                If lstRoomIDNew.Items(i) = CIntSafty(frmMain.flexBuzai.Item(BefRow, BuzaiIndex.RoomID)) Then
                                    cboRoom.SelectedIndex = i
                                    lbl6.Tag = lstRoomIDNew.Items(i)
                                    Exit For

                                End If

                            Next

                            txtRoom.Enabled = False
                        End If
                        If MintKobetu = 1 Then
                            For i = 0 To lstRoomIDNew.Items.Count - 1

                                If lstRoomIDNew.Items(i) = CIntSafty(frmMain.flexBuzai.Item(BefRow, BuzaiIndex.RoomID)) Then
                                    cboRoom.SelectedIndex = i
                                    lbl6.Tag = lstRoomIDNew.Items(i)
                                    Exit For

                                End If

                            Next
                            txtRoom.Enabled = False
                        End If
                    End If
                    If CIntSafty(lbl6.Tag) = 0 Then
                        txtRoom.Enabled = True
                    End If
                Else
                    ' For a part without a room ID, a non-blank typed room name replaces the first
                    ' combo entry and is selected, so direct input sits at index 0.
                    If (cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調") Then
                        If Trim(txtRoom.Text) <> "" And cboRoom.Items.Count > 0 Then
                            cboRoom.Items.Item(0) = txtRoom.Text
                            cboRoom.SelectedIndex = 0
                        End If

                    End If
                End If

                '----------------------------------------------------------------------------------------------------------
                '2008/06/02 Add End
                '----------------------------------------------------------------------------------------------------------------------------------

                sngP = GetZeta(mstrHinban, SubNo)
                ' lblP shows what GetZeta returns for the part number with SubNo 0.
                lblP.Text = CStr(sngP)

                Call DispImage(0)

            End If
            ' objZu1 is released and Tag is cleared, so later activations skip the load.
            objZu1 = Nothing
            Me.Tag = ""

            ' Slots come in threes per box (A1 to A3, B1 to B3, C1 to C3), so 9, 6 or 3 rows are
            ' shown at the header's height for three, two or one box. This also brings back
            ' placeholder rows hidden earlier when they fall inside that range.
            Dim sngHeight As Short = 0
            If optBox_0.Checked = True Then
                sngHeight = 9
                For Rowcnt = 1 To sngHeight
                    flexSetuzoku.Rows(Rowcnt).HeightDisplay = flexSetuzoku.Rows(0).HeightDisplay
                Next
                For intCol = 1 To 3
                    flexBoxSize.Cols(intCol).WidthDisplay = 40
                Next
            End If
            If optBox_1.Checked = True Then
                sngHeight = 6
                For Rowcnt = 1 To sngHeight
                    flexSetuzoku.Rows(Rowcnt).HeightDisplay = flexSetuzoku.Rows(0).HeightDisplay
                Next
                ' Rows past the boxes in use are hidden, along with the flexBoxSize columns of the
                ' missing boxes.
                For Rowcnt = sngHeight + 1 To flexSetuzoku.Rows.Count - 1
                    flexSetuzoku.Rows(Rowcnt).HeightDisplay = 0
                Next
                For intCol = 1 To 2
                    flexBoxSize.Cols(intCol).WidthDisplay = 40
                Next
                flexBoxSize.Cols(3).WidthDisplay = 0
            End If
            If optBox_2.Checked = True Then
                sngHeight = 3
                For Rowcnt = 1 To sngHeight
                    flexSetuzoku.Rows(Rowcnt).HeightDisplay = flexSetuzoku.Rows(0).HeightDisplay
                Next
                For Rowcnt = sngHeight + 1 To flexSetuzoku.Rows.Count - 1
                    flexSetuzoku.Rows(Rowcnt).HeightDisplay = 0
                Next
                For intCol = 1 To 1
                    flexBoxSize.Cols(intCol).WidthDisplay = 40
                Next
                flexBoxSize.Cols(2).WidthDisplay = 0
                flexBoxSize.Cols(3).WidthDisplay = 0
            End If

            ' Input starts at box A's width cell.
            flexBoxSize.Row = 1
            flexBoxSize.Col = 1
            flexBoxSize.Focus()


            mintInfoWindowSw = 1

        End If
    End Sub

End Class
