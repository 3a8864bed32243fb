' Fills the property dialog for the selected drawing figure the first time the form is activated
' after its Tag has been set to "Initialize". The handler finds the selected Zukei in mcolZukeis
' and splits its comma-separated strStrings. Field 1 is the equipment kind, 3 the name, 4 the
' connection type, 6 the figure ID, 7 the part number and 9 the sub number. The ID is matched
' against rows of frmMain's flexBuzai, flexConn and flexPoint grids, and the cell values found
' there fill labels, combos and check boxes. Module fields such as mintSyuruiMode, mintAreaNo,
' mintApplyKbn, mintSetti, mintBunri, mAiteID and mAiteSubNo are set here for the form's other
' members. Order matters: the mode is chosen first and decides which controls and branches apply,
' and the room lists are built before stored room IDs are matched against them.
Option Strict Off
Option Explicit On

Partial Public Class frmPropA
    Inherits System.Windows.Forms.Form

#Region "フォームイベント処理"
    ''' <summary>
    ''' Runs on every activation, but the body only does work while Tag equals "Initialize". With
    ''' Option Strict Off, the comparisons between Tag, grid cells, list items and Short values
    ''' below use late-bound conversion.
    ''' </summary>
    Private Sub frmPropA_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        '****************************************************************************************
        '*　機能　：  表示　
        '*　戻り値：　なし
        '****************************************************************************************
        Dim i As Short
        ' k1 indexes lblSetuzoku and chkSetuzoku, with 0 for this figure and 1 for the connected
        ' partner. k2 ends up as the flexBuzai row whose column 2 holds the figure ID.
        Dim k1 As Short
        Dim k2 As Short
        Dim kk As Short
        Dim iKijunZukei As Short
        Dim strMain As String
        Dim strArray() As String
        Dim strConnPoint As String
        Dim sngZeta As Single
        Dim intInKikan As Short
        Dim intAiteID As Short
        Dim intAiteSubNo As Short
        Dim intSizeW As Short
        Dim intSizeH As Short

        Dim intMainID As Short
        Dim intMainSize As Short
        Dim iLine As Short

        ' oData is the loop variable of several For Each loops. Because it is declared outside
        ' them, it keeps the item where Exit For stopped, and later code reads that item.
        Dim oData As Zukei = Nothing

        ' Holds the row returned by flexConn.FindRow; -1 means no row matched.
        Dim iMainDpos As Short

        iLine = 999
        strMain = ""
        ' Starts strArray as an empty array rather than Nothing before the first split.
        ReDim strArray(-1)
        sngZeta = 0
        intInKikan = 0
        iMainDpos = 0
        intMainSize = 0
        intSizeW = 0
        intSizeH = 0


        If Me.Tag = "Initialize" Then
            ' Tag is switched to "InitStart" at once, so a further Activated event raised while
            ' setup is still running does not start it again. It is cleared to "" at the end, so
            ' later activations skip the whole block.
            Me.Tag = "InitStart"

            ' Called before any control value below is assigned, so the settings made here are
            ' applied on top of it.
            InitiailizeControl()

            Dim iSize As Short
            Dim intCnt As Short
            Dim intZumenNo As Short
            Dim intMainSubNo As Short
            Dim strHinban As String
            Dim strMainPN As String
            Dim strWK As String
            Dim strRoomArray() As String
            Dim strRoom As String
            Dim strElbow As String
            Dim intRingSw As Short
            Dim strRing As String

            '処理対象図面選択

            For Each oData In mcolZukeis

                ' Stops at the first figure flagged as selected; oData then refers to it.
                If oData.blnSelect = True Then

                    Exit For

                End If

            Next

            If gIni.intEcoMode = 1 Then
                chkBunriDown.Visible = True
                chkBunriDown.Enabled = True
            Else
                chkBunriDown.Visible = True
                chkBunriDown.Enabled = True
            End If

            ' The return value is used as the field count: the mode switch and the display block
            ' only run when it exceeds 1.
            iKijunZukei = SplitStringByDelimiter(oData.strStrings, strArray, ",")

            '機器種類によりモードを決める
            If iKijunZukei > 1 Then
                ' Kinds H, A, G, a and any unknown code select mode 0, while F and E select mode
                ' 1. If the split gave one field or fewer, mintSyuruiMode keeps its earlier value.
                Select Case strArray(1)
                    Case "H", "A", "G", "a"
                        mintSyuruiMode = 0
                    Case "F", "E"
                        mintSyuruiMode = 1
                    Case Else
                        mintSyuruiMode = 0
                End Select
            End If

            ' Only mode 0 offers moving the figure to another drawing. ZumenID 1 to 4 maps to
            ' combo index 0 to 3. For example, ZumenID 2 labels the move as from drawing 2 and
            ' selects index 1.
            If mintSyuruiMode = 0 Then

                'ＧＦの面変え 92/02/05
                Select Case L_W.ZumenID - 1
                    Case 0
                        lblZumenMove.Text = "図面の移動：図面１ ⇒"
                    Case 1
                        lblZumenMove.Text = "図面の移動：図面２ ⇒"
                    Case 2
                        lblZumenMove.Text = "図面の移動：図面３ ⇒"
                    Case 3
                        lblZumenMove.Text = "図面の移動：図面４ ⇒"
                End Select
                cboZumenMove.SelectedIndex = L_W.ZumenID - 1
            Else
                ' Mode 1 has no line or drawing-move options, so both panels are hidden.
                panLineZumen.Visible = False
                panZumenMove.Visible = False
            End If

            ' Mode 1 changes the separation area to a rising/falling duct length with a hood
            ' destination combo. lblBunri_0 is moved up to the top of lblBunri_0_k, which is
            ' hidden here, so it takes that label's place.
            If mintSyuruiMode = 1 Then
                chkBunri.Visible = False
                lblBunri_1.Visible = False
                lblBunri_2.Text = "立上り/立下りダクト長(m)："
                lblBunri_2.Visible = True
                cboZumen.Visible = False
                txtBunriLen.Visible = True
                txtBunriLen.Width = 53
                lblElbow.Visible = False
                cboElbow.Visible = False
                chkBunriDown.Visible = False
                cboSetti.Visible = False
                lblSetti.Visible = False
                chkBunriKabe.Visible = True
                lblBunri_0.Enabled = True
                cboDestination.Visible = False
                cboDestination.Enabled = False
                cboDestinationHood.Visible = True
                cboDestinationHood.Enabled = False
                lblBunri_Pos.Visible = True
                txtBunriPos.Visible = True
                lblDuctPos.Visible = False
                lblBunri_0_k.Visible = False
                cboDestination_K.Visible = False
                lblBunri_0.Top = lblBunri_0_k.Top


            Else
                ' Mode 0 shows the _K destination combo but leaves it disabled; it is enabled
                ' later only for a figure whose lngValue7 is 4.
                lblBunri_0_k.Visible = True
                cboDestination_K.Visible = True
                cboDestination_K.Enabled = False
                cboDestinationHood.Visible = False
                cboDestinationHood.Enabled = False
                lblBunri_Pos.Visible = True
                txtBunriPos.Visible = True
                txtBunriLen.Width = 53
                lblDuctPos.Visible = True
            End If


            'シンボルのとき
            intZumenNo = 0
            ' The drawing number and sub number stay 0 unless one of the lngValue7 branches below
            ' sets them.
            intMainSubNo = 0
            If mintSyuruiMode = 0 Then
                ' Code 2 is a connection point from a fan. The matching figure is found through
                ' flexConn, re-selected, and becomes the figure the following checks and lookups
                ' use.
                If oData.lngValue7 = 2 Then
                    '接続点の時　換気扇
                    iKijunZukei = SplitStringByDelimiter(oData.strStrings, strArray, ",")
                    ' Field 6 is the figure ID; CShort raises an error if the field is not
                    ' numeric.
                    intMainID = CShort(strArray(6))

                    ' Searches flexConn column 1 for the ID. When a row is found, column 0 of that
                    ' row replaces intMainID, so the lookup runs from the branch point back to its
                    ' main figure.
                    iMainDpos = frmMain.flexConn.FindRow(CStr(intMainID), 1, 1, False, True, False)
                    If iMainDpos <> -1 Then
                        intMainID = frmMain.flexConn.Item(iMainDpos, 0)
                    End If

                    ' ChangeMode is called with 0 before the blnSelect flag is changed and with 2
                    ' after it.
                    Call ChangeMode(0)

                    For Each oData In mcolZukeis
                        iKijunZukei = SplitStringByDelimiter(oData.strStrings, strArray, ",")

                        '接続されているシンボルのIDを求める
                        If intMainID = CDbl(strArray(6)) Then
                            intZumenNo = CShort(strArray(0))
                            Exit For
                        End If
                    Next

                    ' Marks the found figure as selected, so later loops that search for blnSelect
                    ' = True can reach it.
                    oData.blnSelect = True

                    Call ChangeMode(2)

                End If

                ' Code 1 is a branch point. The lookup runs opposite to code 2: flexConn column 0
                ' is searched and column 1 gives the partner ID. Only the partner's drawing number
                ' is needed, so oData is then reset to the selected figure.
                If oData.lngValue7 = 1 Then
                    '接続点の時
                    '接続している相手シンボルを探す。
                    iKijunZukei = SplitStringByDelimiter(oData.strStrings, strArray, ",")
                    intMainID = CShort(strArray(6))

                    iMainDpos = frmMain.flexConn.FindRow(CStr(intMainID), 1, 0, False, True, False)
                    If iMainDpos <> -1 Then
                        intMainID = frmMain.flexConn.Item(iMainDpos, 1)
                    End If

                    ' This loop moves oData away from the current figure, which is why the loop
                    ' after it searches for the selected figure again.
                    For Each oData In mcolZukeis

                        iKijunZukei = SplitStringByDelimiter(oData.strStrings, strArray, ",")

                        '接続されているシンボルのIDを求める
                        If intMainID = CDbl(strArray(6)) Then
                            intZumenNo = CShort(strArray(0))
                            Exit For
                        End If
                    Next

                    'カレントシンボルを探す
                    For Each oData In mcolZukeis
                        If oData.blnSelect = True Then
                            Exit For
                        End If
                    Next

                End If

                '分岐送り
                If oData.lngValue7 = 3 Then
                    ' Codes 3 and 4 only need the ID and the sub number in field 9. The sub number
                    ' later picks the entry in the destination combo.
                    iKijunZukei = SplitStringByDelimiter(oData.strStrings, strArray, ",")
                    intMainID = CShort(strArray(6))
                    intMainSubNo = CIntSafty(strArray(9))     'サブNoを求める
                End If

                If oData.lngValue7 = 4 Then
                    iKijunZukei = SplitStringByDelimiter(oData.strStrings, strArray, ",")
                    intMainID = CShort(strArray(6))
                    intMainSubNo = CIntSafty(strArray(9))     'サブNoを求める
                End If

            End If

            'シンボルのとき
            If mintSyuruiMode = 1 Then
                ' In mode 1, codes 41 and 42 take the same ID and sub number, later used for the
                ' hood destination list.
                If oData.lngValue7 = 41 Or oData.lngValue7 = 42 Then
                    'ﾀﾞﾝﾊﾟｰ分岐入口/出口の時
                    iKijunZukei = SplitStringByDelimiter(oData.strStrings, strArray, ",")
                    intMainID = CShort(strArray(6))
                    intMainSubNo = CIntSafty(strArray(9))     'サブNoを求める
                End If

            End If

            '処理区分用としてカレントシンボルのIDを求める
            mintAreaNo = 1                          '個別空調区域No.を求める
            ' Defaults for area and process class; the flexBuzai row found below replaces both.
            mintApplyKbn = 51                       '処理区分
            cboKobetu.Enabled = True

            '処理可能な建物の行を求める
            iKijunZukei = SplitStringByDelimiter(oData.strStrings, strArray, ",")
            ' The array is split again because the branches above may have moved oData and
            ' overwritten strArray.
            intMainID = CShort(strArray(6))

            ' Leaves k2 at the row whose column 2 equals the figure ID and makes it frmMain's
            ' current row.
            For k2 = 1 To frmMain.flexBuzai.Rows.Count - 1
                If frmMain.flexBuzai.Item(k2, 2) = intMainID Then
                    frmMain.flexBuzai.Row = k2
                    Exit For
                End If
            Next 'k2


            ' Column 25 equal to 2 marks whole-building air conditioning, so MintKobetu becomes 1;
            ' any other value gives 0 (individual).
            MintKobetu = frmMain.flexBuzai.Item(k2, 25)                     'データ値の出力
            ' iSize holds the process class from the ApplyKbn column here, not a size.
            iSize = CIntSafty(frmMain.flexBuzai.Item(k2, BuzaiIndex.ApplyKbn))                 '処理区分の出力

            If MintKobetu = 2 Then                                           '個別,全館判定
                MintKobetu = 1
            Else
                MintKobetu = 0
            End If

            If MintKobetu = 1 Then                                          '判定により処理区分の設定
                '全館空調
                cboKobetu.SelectedIndex = 0
                mintAreaNo = 0
                mintApplyKbn = 2
            Else
                '個別空調
                If iSize > 50 Then
                    If iSize - 50 > gintMaxAreaNo Then
                        cboKobetu.SelectedIndex = 1
                        mintAreaNo = 1
                        iSize = 51
                    Else
                        cboKobetu.SelectedIndex = iSize - 50
                        mintAreaNo = iSize - 50
                    End If
                Else
                    cboKobetu.SelectedIndex = 1
                    mintAreaNo = 1
                End If
                mintApplyKbn = iSize
            End If
            '処理区分の描画
            cboRoom.Items.Clear()
            lstRoomIDNew.Items.Clear()

            intCnt = 1
            '追加処理
            If cboRoom.Items.Count = 0 Then
                cboRoom.Items.Add(" （直接入力）")
                lstRoomIDNew.Items.Add(0)
            End If

            ' Appends the rooms of each area from 1 to gintMaxAreaNo, taken from frmMain.lstRoom0
            ' at index intCnt - 1, and then the rooms in lstRoom1. The IDs are added as strings.
            For intCnt = 1 To gintMaxAreaNo

                For i = 0 To frmMain.lstRoom0(intCnt - 1).Items.Count - 1
                    cboRoom.Items.Add(frmMain.lstRoom0(intCnt - 1).Items(i).ToString)
                    lstRoomIDNew.Items.Add(frmMain.lstRoomID0(intCnt - 1).Items(i).ToString)
                Next

            Next

            For i = 0 To frmMain.lstRoom1.Items.Count - 1
                cboRoom.Items.Add(frmMain.lstRoom1.Items(i).ToString)
                lstRoomIDNew.Items.Add(frmMain.lstRoomID1.Items(i).ToString)
            Next

            'データ表示
            iKijunZukei = SplitStringByDelimiter(oData.strStrings, strArray, ",")

            If iKijunZukei > 1 Then

                ' The window title is built from the name in field 3 and the part number in field
                ' 7.
                strMain = strArray(3) & " 品番：" & strArray(7)
                Me.Text = String.Format("{0} の情報", strMain)
                strWK = ""      'シンボル倍率表示 1997/04/07
                ' A Scale_S of 0 is shown as a scale of 1.
                If oData.Scale_S = 0 Then
                    strWK = "1 倍"
                Else
                    strWK = CStr(oData.Scale_S) & " 倍"
                End If
                Me.Text = Me.Text & "　　　　（シンボル描画倍率：" + strWK + "）"

                intMainID = CShort(strArray(6))         '接続先IDを求める
                k1 = 0
                ' The text starts as the part number; the direction, diameter, rectangular size
                ' and shape suffix are appended below.
                lblSetuzoku(k1).Text = strArray(7)           '接続されている品番を表示する
                lblSetuzoku(k1).Tag = strArray(7)            '接続されている品番を表示する

                mstrHinban = strArray(7)
                Call chkZetaHand(mstrHinban)


                ' Repeats the row search so that k2 points at the row for this figure's ID before
                ' the columns are read.
                For k2 = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(k2, 2) = intMainID Then
                        frmMain.flexBuzai.Row = k2
                        Exit For
                    End If
                Next

                strHinban = ""
                strMainPN = GetMainPN(mstrHinban)
                ' The louver part number in column 27 is stored before SetLouverDisp is called.
                mstrLVHinban = Trim(frmMain.flexBuzai.Item(k2, 27))  'ルーバー品番を表示する

                Call SetLouverDisp()    '製品型式と対応するシンボル、寸法などの再設定

                ' The connection type in field 4 decides supply or exhaust. VentBox is fixed to
                ' exhaust and its combo is locked.
                Select Case strArray(4)         '給気モード対応 92/05/12
                    Case "AirOut", "AirOut2", "AirOut3", "HoodSp"
                        cboInOut.Text = "給気"
                    Case "VentBox"
                        cboInOut.Text = "排気"          '換気BOXは排気のみ
                        cboInOut.Enabled = False
                    Case Else
                        cboInOut.Text = "排気"
                End Select

                ' As with txtRoom and cboFloor, Tag keeps the value first shown so that a later
                ' change can be detected.
                cboInOut.Tag = cboInOut.Text

                ' Only the first row matching the ID is used. Column 8 is the diameter, which is
                ' also stored in lblSetuzoku(1).Tag. A DsizeW above 0 adds the width by height.
                ' For example, diameter 150 with DsizeW 0 adds only the line "排気  150φ".
                For i = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(i, 2) = intMainID Then
                        lblSetuzoku(k1).Text &= vbCrLf & "    " & cboInOut.Text & "  " & frmMain.flexBuzai.Item(i, 8) & "φ"
                        intMainSize = frmMain.flexBuzai.Item(i, 8)
                        lblSetuzoku(1).Tag = intMainSize                        'BOXの為
                        intSizeW = CIntSafty(frmMain.flexBuzai.Item(i, BuzaiIndex.DsizeW))        'サイズタグの設定
                        intSizeH = CIntSafty(frmMain.flexBuzai.Item(i, BuzaiIndex.DsizeH))        'サイズタグの設定

                        '分岐ベースなのか自由ベースなのか
                        If intSizeW > 0 Then
                            lblSetuzoku(k1).Text &= vbCrLf & _
                                                   "　　　　　　(横：" & intSizeW & " X 縦：" & intSizeH & ")"
                        End If

                        Exit For
                    End If
                Next i

                'ギフのときの面積の表示を考慮
                Select Case strArray(4)
                    Case "AirIn", "AirOut"
                        lblSetuzoku(k1).Text &= "　（丸）"
                    Case "AirIn2", "AirOut2"
                        If oData.lngKikiType = 4 Then
                            lblSetuzoku(k1).Text &= "　（換気BOX）"
                        Else
                            lblSetuzoku(k1).Text &= "　（角）"
                        End If
                    Case "AirIn3", "AirOut3"
                        If oData.lngKikiType = 5 Then
                            lblSetuzoku(k1).Text &= "　（ﾗｲﾝ形）"
                        Else
                            lblSetuzoku(k1).Text &= "　（長方形）"
                        End If
                End Select

                ' The GF part number, kind and equipment type are kept only for the six kind codes
                ' listed and are cleared for every other kind.
                Select Case strArray(1)             '機器種類の面毎の取得 92/02/04

                    Case "A", "G", "H", "E", "F", "a"

                        mstrGFHinban = strArray(7)
                        mstrGFKigou = strArray(1)
                        mintGFKikiType = oData.lngKikiType

                    Case Else

                        mstrGFHinban = ""
                        mstrGFKigou = ""
                        mintGFKikiType = 0

                End Select

                If strArray(4) = "HoodSp" Or strArray(4) = "HoodEx" Then        'フード用追加
                    txtRoom.Text = frmMain.flexBuzai.Item(k2, 13)
                    txtRoom.Tag = txtRoom.Text          '室名の変更判断のtag追加
                Else
                    'カレントの室表示
                    txtRoom.Text = frmMain.flexBuzai.Item(k2, 13)
                    txtRoom.Tag = txtRoom.Text          '室名の変更判断のtag追加
                End If


                '階表示
                cboFloor.Text = frmMain.flexBuzai.Item(k2, 12)
                cboFloor.Tag = cboFloor.Text                        '室名の変更判断のtag追加
                '階IDから階を設定します
                cboFloor.SelectedIndex = CIntSafty(frmMain.flexBuzai.Item(k2, BuzaiIndex.FloorID)) - 1
                '階表示
                cboFloor.Tag = cboFloor.Text                        '室名の変更判断のtag追加

                '20100627A （直接入力）の選択用
                If cboFloor.SelectedIndex = -1 Then
                    cboFloor.SelectedIndex = L_W.ZumenID - 1
                    cboFloor.Tag = cboFloor.Text                        '室名の変更判断のtag追加

                    If CIntSafty(frmMain.flexBuzai.Item(k2, BuzaiIndex.RoomID)) <> 0 Then
                        For i = 0 To lstRoomID.Items.Count - 1
                            If lstRoomID.Items.Item(i) = CIntSafty(frmMain.flexBuzai.Item(k2, BuzaiIndex.RoomID)) Then
                                strRoom = ""
                                strRoomArray = {}
                                strRoom = cboRoom.Items.Item(i)
                                strRoomArray = strRoom.Split(" "c)
                                cboFloor.Text = strRoomArray(0)
                                cboFloor.Tag = cboFloor.Text                        '室名の変更判断のtag追加
                                Exit For
                            End If
                        Next
                    End If
                End If

                'カレントの部屋番号を求め、初期設定をする

                If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" _
                                            Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Then
                    ' mintFloorChg is 1 only for the duration of Room_Set and is reset to 0 right
                    ' after.
                    mintFloorChg = 1
                    Call Room_Set()
                    mintFloorChg = 0
                Else
                    mintFloorChg = 1
                    Call Room_Set()
                    mintFloorChg = 0
                End If
                ' lbl6.Tag receives the room ID matched in lstRoomIDNew; 0 means no list entry
                ' matched.
                lbl6.Tag = 0

                ' A stored room ID selects the cboRoom entry at the same index as that ID in
                ' lstRoomIDNew and locks the free-text room box. The same search runs for both
                ' individual and whole-building modes.
                If CIntSafty(frmMain.flexBuzai.Item(k2, BuzaiIndex.RoomID)) <> 0 Then
                    If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" _
                                                Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Then
                        '個別空調
                        If MintKobetu = 0 Then
                            For i = 0 To lstRoomIDNew.Items.Count - 1
                                If lstRoomIDNew.Items(i) = CIntSafty(frmMain.flexBuzai.Item(k2, BuzaiIndex.RoomID)) Then
                                    cboRoom.SelectedIndex = i
                                    '新規ルーム追加した場合の実データルームID追加
                                    lbl6.Tag = lstRoomIDNew.Items(i)
                                    Exit For
                                End If
                            Next
                            txtRoom.Enabled = False
                        End If

                        '全館空調
                        If MintKobetu = 1 Then
                            For i = 0 To lstRoomIDNew.Items.Count - 1
                                Debug.Print(CStr(CIntSafty(frmMain.flexBuzai.Item(k2, BuzaiIndex.RoomID))))
                                If lstRoomIDNew.Items(i) = CIntSafty(frmMain.flexBuzai.Item(k2, BuzaiIndex.RoomID)) Then
                                    cboRoom.SelectedIndex = i
                                    '新規ルーム追加した場合の実データルームID追加
                                    lbl6.Tag = lstRoomIDNew.Items(i)
                                    Exit For
                                End If
                            Next
                            txtRoom.Enabled = False
                        End If
                    End If

                    ' If no list entry matched, the room counts as typed in directly: the text box
                    ' is unlocked, and entry 0 of cboRoom is overwritten with the room name and
                    ' selected.
                    If CIntSafty(lbl6.Tag) = 0 Then
                        txtRoom.Enabled = True      '直接入力の場合はロック解除
                        If Trim(txtRoom.Text) <> "" And cboRoom.Items.Count > 0 Then        '組み込み図面の時
                            cboRoom.Items.Item(0) = txtRoom.Text
                            cboRoom.SelectedIndex = 0
                        End If
                    End If
                Else
                    ' Without a stored room ID, a non-empty room name is likewise shown through
                    ' entry 0.
                    If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" _
                                           Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Then
                        If Trim(txtRoom.Text) <> "" And cboRoom.Items.Count > 0 Then
                            cboRoom.Items.Item(0) = txtRoom.Text
                            cboRoom.SelectedIndex = 0
                        End If
                    End If
                End If

                '-----------------------------------------------------------------
                If mintSyuruiMode = 0 Then
                    ' The elbow list depends on the part number and the diameter. The stored elbow
                    ' name is in flexConn column 6 of the row keyed by ID × 1000 (ID 12 gives
                    ' "12000") and is selected only if it is in the list.
                    setElbowList(mstrHinban, intMainSize)                        'エルボリスト作成

                    iMainDpos = frmMain.flexConn.FindRow(CStr(intMainID * 1000), 1, 0, False, True, False)
                    If iMainDpos <> -1 Then
                        strElbow = ""
                        strElbow = frmMain.flexConn.Item(iMainDpos, 6)
                        If Trim(strElbow) <> "" Then
                            For i = 0 To cboElbow.Items.Count - 1
                                If cboElbow.Items.Item(i) = strElbow Then
                                    cboElbow.SelectedIndex = i
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If

                '-----------------------------------------------------------------

                If mintSyuruiMode = 0 Then
                    ' Ring_Sw 0 derives the state from GetRingPlate, checking the box when a ring
                    ' plate is returned. 1 gives checked, 2 gives enabled but unchecked, and 9
                    ' gives disabled. Any other value leaves the box as it was.
                    intRingSw = CIntSafty(frmMain.flexBuzai.Item(k2, BuzaiIndex.Ring_Sw))        '接続寸法の抽出

                    chkRingPlate.Visible = True

                    Select Case intRingSw             'リングプレートの追加
                        Case 0                 'Ring_Sw=0 の時
                            strRing = ""          'データが未記入の時用に初期化
                            strRing = GetRingPlate(mstrHinban)
                            If Trim(strRing) <> "" Then
                                chkRingPlate.Enabled = True
                                chkRingPlate.Checked = True
                            Else
                                chkRingPlate.Enabled = False
                                chkRingPlate.Checked = False
                            End If
                        Case 1                      'Ring_Sw=1 trueの時
                            chkRingPlate.Enabled = True
                            chkRingPlate.Checked = True

                        Case 2
                            chkRingPlate.Enabled = True
                            chkRingPlate.Checked = False

                        Case 9                      'ノンリンの時
                            chkRingPlate.Enabled = False
                            chkRingPlate.Checked = False

                    End Select
                Else
                    'リングプレートの追加
                    chkRingPlate.Visible = False
                End If

                If mintSyuruiMode = 0 Then
                    '設置桁数の取得
                    Dim intShape As Short
                    Dim intSetti As Short
                    Dim intTanten As Short
                    Dim intSetsuji_Dpos As Short
                    intShape = 0
                    intSetti = 0
                    intTanten = 0
                    intSetsuji_Dpos = 0
                    ' The three variables passed in are read after the call to decide the default
                    ' and lock state of cboSetti. mintSetti is kept equal to the combo index, 0 or
                    ' 1, throughout.
                    intShape = getShape(mstrHinban, intSetti, intTanten, intSetsuji_Dpos)

                    mintSetti = 0

                    '設置寸法コンボボックスの設定
                    Select Case intShape
                        Case 1, 2, 4
                            cboSetti.SelectedIndex = 0
                            mintSetti = 0
                        Case 3
                            cboSetti.SelectedIndex = 1
                            mintSetti = 1
                        Case 5       ' 設置 有無
                            If intSetsuji_Dpos = 1 Then
                                cboSetti.SelectedIndex = 1
                                mintSetti = 1
                            Else
                                cboSetti.SelectedIndex = 0
                                mintSetti = 0
                            End If
                        Case 6
                            If intSetsuji_Dpos = 1 Then
                                cboSetti.SelectedIndex = 1
                                mintSetti = 1
                            Else
                                cboSetti.SelectedIndex = 0
                                mintSetti = 0
                            End If
                    End Select

                    '元データの逆(反転記号)の設置位置の場合は、反転した内容とする。
                    If oData.lngKigouPos = 1 Then
                        cboSetti.SelectedIndex = 1
                        mintSetti = 1
                    End If
                    '設置寸法コンボボックスの設定終り

                    '設置に応じ、コンボボックスの使用可否を設定
                    Select Case intShape
                        Case 1, 2, 4

                            If intSetsuji_Dpos = 1 Then
                                cboSetti.Enabled = True
                                If intSetti = 1 Or intTanten = 1 Then
                                Else
                                    cboSetti.Enabled = False
                                    cboSetti.SelectedIndex = 1
                                    mintSetti = 1
                                End If
                            Else
                                cboSetti.Enabled = False
                            End If

                        Case 3
                            If intSetti = 1 Or intTanten = 1 Then
                                cboSetti.Enabled = True
                            Else
                                cboSetti.Enabled = False
                            End If
                        Case 5
                            'intSetsuji_Dpos = 1 設置ありのとき
                            If (intSetti = 1 Or intTanten = 1) And intSetsuji_Dpos = 1 Then
                                cboSetti.Enabled = True
                            Else
                                cboSetti.Enabled = False
                                If intSetsuji_Dpos = 1 Then
                                    cboSetti.SelectedIndex = 1
                                    mintSetti = 1
                                Else
                                    cboSetti.SelectedIndex = 0
                                    mintSetti = 0
                                End If
                            End If
                        Case 6
                            If (intSetti = 1 Or intTanten = 1) And intSetsuji_Dpos = 1 Then
                                cboSetti.Enabled = True
                            Else
                                cboSetti.Enabled = False
                                If intSetsuji_Dpos = 1 Then
                                    cboSetti.SelectedIndex = 1
                                    mintSetti = 1
                                Else
                                    cboSetti.SelectedIndex = 0
                                    mintSetti = 0
                                End If
                            End If

                    End Select

                    '選択可能で反転していない時。
                    If cboSetti.Enabled = True Then
                        If oData.lngKigouPos = 0 Then
                            cboSetti.SelectedIndex = 0
                            mintSetti = 0
                        End If
                    End If

                    '壁掛けの時は壁掛け選択不可
                    If intSetsuji_Dpos = 0 Then
                        chkBunriKabe.Checked = False
                        chkBunriKabe.Enabled = False
                    End If
                End If

                '値の取得
                Select Case strArray(1)
                    Case "H", "A", "G", "a"
                        If strArray(1) = "H" Or strArray(1) = "G" Then
                            intInKikan = 0
                        Else
                            intInKikan = 1
                        End If
                    Case "F", "E"
                        If strArray(1) = "F" Then
                            intInKikan = 0
                        Else
                            intInKikan = 1
                        End If
                End Select

                '  正面面積の選択

                sngZeta = GetZeta(mstrHinban, intInKikan)
                If mintZetaHand = 1 Then        'ゼータ直接入力の時
                    txtZeta.Text = CStr(sngZeta)
                Else
                    lblP.Text = CStr(sngZeta)
                End If

                'エルボ分の加算
                If mintSyuruiMode = 0 Then
                    ' In mode 0, a selected elbow adds its own zeta to the base value. For
                    ' example, 1.2 plus an elbow of 0.3 shows 1.5.
                    If (cboElbow.Text <> "なし") Then
                        Dim sngZetaElbow As Single
                        sngZetaElbow = getElbowZeta(cboElbow.Text, intInKikan)
                        If mintZetaHand = 1 Then        'ゼータ直接入力の時
                            txtZeta.Text = CStr(sngZeta + sngZetaElbow)
                        Else
                            lblP.Text = CStr(sngZeta + sngZetaElbow)
                        End If
                    End If
                End If

                ' From here, index 1 describes the partner on the other side of the connection.
                k1 = 1
                lblSetuzoku(k1).Text = ""

                '接続点相手の検索
                For kk = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(kk, 0) = intMainID Then
                        intAiteID = frmMain.flexPoint.Item(kk, 7)      '相手ID
                        intAiteSubNo = frmMain.flexPoint.Item(kk, 8)      '相手SubNo
                        strConnPoint = frmMain.flexPoint.Item(kk, 9)

                        '未接続の場合は、未接続である旨表示する。
                        If intAiteID = 9999 Then
                            lblSetuzoku(k1).ForeColor = Color.Red
                            lblSetuzoku(k1).Text = "（未接続）"
                            chkSetuzoku(k1).Visible = False
                            mAiteID(k1) = intAiteID
                            mAiteSubNo(k1) = intAiteSubNo
                        Else
                            ' A positive partner ID shows the partner's diameter, plus width by
                            ' height when DsizeW is above 0, from its flexBuzai row.
                            If intAiteID > 0 Then
                                chkSetuzoku(k1).Visible = True
                                mAiteID(k1) = intAiteID
                                mAiteSubNo(k1) = intAiteSubNo
                                For i = 1 To frmMain.flexBuzai.Rows.Count - 1
                                    If frmMain.flexBuzai.Item(i, 2) = intAiteID Then
                                        ' Errors while formatting the partner's cells are skipped;
                                        ' normal error handling resumes after the block.
                                        On Error Resume Next
                                        lblSetuzoku(k1).Text = frmMain.flexBuzai.Item(i, 8) & "φ"

                                        '分岐ベースなのか自由ベースなのか
                                        If CIntSafty(frmMain.flexBuzai.Item(i, BuzaiIndex.DsizeW)) > 0 Then
                                            lblSetuzoku(k1).Text &= _
                                                                          vbCrLf & "(横：" & CIntSafty(frmMain.flexBuzai.Item(i, BuzaiIndex.DsizeW)) & " X 縦：" & CIntSafty(frmMain.flexBuzai.Item(i, BuzaiIndex.DsizeH)) & ")"
                                        End If
                                        On Error GoTo 0

                                        Exit For
                                    End If
                                Next

                            Else
                                '相手IDが0以下の時
                                lblSetuzoku(k1).ForeColor = Color.Red
                                lblSetuzoku(k1).Text = "（未接続）"
                                chkSetuzoku(k1).Visible = False
                                mAiteID(k1) = 0
                                mAiteSubNo(k1) = 0
                            End If

                        End If
                    End If
                Next kk

                If mintSyuruiMode = 0 Then
                    ' Code 1 turns on separation mode 1. Length comes from flexConn column 3 and
                    ' position from column 4; a Dpos of -1 shows position 0.
                    If oData.lngValue7 = 1 Then
                        '1:分岐タイプ 2:換気扇から分岐 3:分岐ベース 4:自由ベース 41:ダンパー分岐入口 42:ダンパー分岐出口 

                        mintBunri = 1
                        chkBunri.Checked = True
                        cboZumen.Enabled = True
                        lblBunri_1.Enabled = True
                        lblBunri_2.Enabled = True
                        txtBunriLen.Enabled = True
                        'ｸﾞﾘﾙ位置・・・

                        iMainDpos = frmMain.flexConn.FindRow(CStr(intMainID), 1, 0, False, True, False)
                        If iMainDpos <> -1 Then
                            txtBunriLen.Text = frmMain.flexConn.Item(iMainDpos, 3)
                            If CIntSafty(frmMain.flexConn.Item(iMainDpos, ConnIndex.Dpos)) = -1 Then
                                txtBunriPos.Text = CStr(0)
                            Else
                                txtBunriPos.Text = frmMain.flexConn.Item(iMainDpos, 4)
                            End If
                        End If

                        ' Drawing numbers 1 to 4 label the target drawing, and cboZumen selects
                        ' index intZumenNo - 1.
                        Select Case intZumenNo
                            Case 1  'ギフ１
                                lblBunri_1.Text = "分離ｸﾞﾘﾙ：図面１ ⇒"
                            Case 2  'ギフ２
                                lblBunri_1.Text = "分離ｸﾞﾘﾙ：図面２ ⇒"
                            Case 3  'ギフ３
                                lblBunri_1.Text = "分離ｸﾞﾘﾙ：図面３ ⇒"
                            Case 4  'ギフ４
                                lblBunri_1.Text = "分離ｸﾞﾘﾙ：図面４ ⇒"
                        End Select

                        cboZumen.SelectedIndex = intZumenNo - 1

                    Else
                        '分岐送り

                        If oData.lngValue7 = 3 Then
                            '分岐送り
                            mintBunri = 3
                            chkBunriDown.Checked = True
                            lblBunri_1.Enabled = True
                            lblBunri_2.Enabled = True
                            txtBunriLen.Enabled = True
                            'ｸﾞﾘﾙ位置・・・
                            iMainDpos = frmMain.flexConn.FindRow(CStr(intMainID), 1, 0, False, True, False)
                            If iMainDpos <> -1 Then
                                txtBunriLen.Text = frmMain.flexConn.Item(iMainDpos, 3)
                                If CIntSafty(frmMain.flexConn.Item(iMainDpos, ConnIndex.Dpos)) = -1 Then
                                    txtBunriPos.Text = CStr(0)
                                Else
                                    txtBunriPos.Text = frmMain.flexConn.Item(iMainDpos, 4)
                                End If
                            End If
                            For i = 0 To lstDestination.Items.Count - 1
                                If intMainSubNo = CIntSafty(lstDestination.Items.Item(i)) Then

                                    cboDestination.SelectedIndex = i
                                    Exit For
                                End If
                            Next
                        Else

                            If oData.lngValue7 = 4 Then
                                '壁付け
                                mintBunri = 4
                                chkBunriKabe.Checked = True
                                lblBunri_1.Enabled = True
                                lblBunri_2.Enabled = True
                                txtBunriLen.Enabled = True
                                'ｸﾞﾘﾙ位置・・・
                                iMainDpos = frmMain.flexConn.FindRow(CStr(intMainID), 1, 0, False, True, False)
                                If iMainDpos <> -1 Then
                                    txtBunriLen.Text = frmMain.flexConn.Item(iMainDpos, 3)
                                    If CIntSafty(frmMain.flexConn.Item(iMainDpos, ConnIndex.Dpos)) = -1 Then
                                        txtBunriPos.Text = CStr(0)
                                    Else
                                        txtBunriPos.Text = frmMain.flexConn.Item(iMainDpos, 4)
                                    End If
                                End If

                                lblBunri_0_k.Enabled = True
                                cboDestination_K.Enabled = True
                                For i = 0 To lstDestination_K.Items.Count - 1
                                    If intMainSubNo = CIntSafty(lstDestination_K.Items.Item(i)) Then

                                        cboDestination_K.SelectedIndex = i
                                        Exit For
                                    End If
                                Next
                            Else
                                ' Any other code clears every separation control and the position
                                ' text.
                                mintBunri = 0
                                chkBunri.Checked = False
                                cboZumen.Enabled = False
                                lblBunri_1.Enabled = False
                                lblBunri_2.Enabled = False
                                txtBunriLen.Enabled = False
                                chkBunriDown.Checked = False     '分離ﾀﾞｳﾝをoffに
                                txtBunriPos.Text = ""

                                lblBunri_0_k.Enabled = False
                                cboDestination_K.Enabled = False
                            End If
                        End If
                    End If

                    ' The position can be edited for every non-zero code, including 2.
                    If oData.lngValue7 <> 0 Then
                        lblBunri_Pos.Enabled = True
                        txtBunriPos.Enabled = True
                    Else
                        lblBunri_Pos.Enabled = False
                        txtBunriPos.Enabled = False
                    End If

                    '20101126 分離長つなぎ率計算のための処理
                    Dim i_dpos As Short
                    Dim Zuhan As String
                    Dim L_Hei As Integer
                    Dim L_Zoku As Short
                    Dim L_Bun As Short
                    Dim L_Char As String
                    Dim L_SetHin As Short

                    i_dpos = 0
                    Zuhan = ""
                    L_Hei = 0
                    L_Bun = 0
                    L_Zoku = 0
                    L_Char = ""
                    L_SetHin = 0

                    Zuhan = mstrHinban
                    ' oData is set back to the selected figure, since the checks above may have
                    ' left it elsewhere.
                    For Each oData In mcolZukeis

                        If oData.blnSelect = True Then

                            Exit For

                        End If

                    Next

                    iKijunZukei = SplitStringByDelimiter(oData.strStrings, strArray, ",")
                    L_Hei = CIntSafty(strArray(6))     'ＩＤ設定

                    ' The check boxes are read in priority order, chkBunri then chkBunriDown then
                    ' chkBunriKabe, giving 1, 3, 4 or 0.
                    If chkBunri.Checked = True Then
                        L_Bun = 1               ' "分離"
                    Else
                        If chkBunriDown.Checked = True Then
                            L_Bun = 3           ' "送り"
                        Else
                            If chkBunriKabe.Checked = True Then
                                L_Bun = 4       ' "壁付け"
                            Else
                                L_Bun = 0      ' "なし"
                            End If
                        End If
                    End If

                    L_Zoku = 1              ' 値1が入っていた場合、切替無し

                    L_Char = cboElbow.Text

                    ' Index 1 of cboSetti counts as set on the floor (1); any other index gives 0.
                    If cboSetti.SelectedIndex = 1 Then
                        L_SetHin = 1            '接地・床置
                    Else
                        L_SetHin = 0            '壁付け・吊下げ・吊上げ
                    End If

                    ' The result is shown as the number of extra bends added to the connected
                    ' duct.
                    i_dpos = GetElbow_Dpos(Zuhan, L_Hei, L_Bun, L_Zoku, L_Char, L_SetHin)


                    lblDuctPos.Text = "接続ﾀﾞｸﾄへの加算曲り数： " & CStr(i_dpos)
                End If

                'シンボル以外
                If mintSyuruiMode = 1 Then

                    ' In mode 1, mintBunri takes the code 41 or 42 directly. The position comes
                    ' from flexConn column 4 without the -1 check used in mode 0.
                    If oData.lngValue7 = 41 Or oData.lngValue7 = 42 Then
                        '1:分岐タイプ 2:換気扇から分岐 3:分岐ベース 4:自由ベース 41:ダンパー分岐入口 42:ダンパー分岐出口 
                        mintBunri = oData.lngValue7
                        chkBunriKabe.Checked = True
                        lblBunri_2.Enabled = True
                        txtBunriLen.Enabled = True
                        txtBunriPos.Enabled = True

                        'ｸﾞﾘﾙ位置・・・
                        iMainDpos = frmMain.flexConn.FindRow(CStr(intMainID), 1, 0, False, True, False)
                        If iMainDpos <> -1 Then
                            txtBunriLen.Text = frmMain.flexConn.Item(iMainDpos, 3)
                            txtBunriPos.Text = frmMain.flexConn.Item(iMainDpos, 4)
                        End If
                        For i = 0 To lstDestinationHood.Items.Count - 1
                            'フード用分離先の限定処理
                            If intMainSubNo = CIntSafty(lstDestinationHood.Items.Item(i)) Then
                                cboDestinationHood.SelectedIndex = i
                                Exit For
                            End If
                        Next
                    Else
                        ' Other mode 1 figures have separation turned off.
                        mintBunri = 0       'OFF用の処理用として追加
                        chkBunri.Checked = False
                        cboZumen.Enabled = False
                        lblBunri_1.Enabled = False
                        lblBunri_2.Enabled = False
                        txtBunriLen.Enabled = False
                        txtBunriPos.Enabled = False
                        chkBunriDown.Checked = False     '分離ﾀﾞｳﾝをoffに
                    End If

                End If

                chkNonUse.Visible = True

                ' chkNonUse is ticked when either connection entry holds the unconnected marker
                ' 9999.
                If mAiteID(0) = 9999 Or mAiteID(1) = 9999 Then
                    chkNonUse.Checked = True
                Else
                    chkNonUse.Checked = False
                End If

                ' Drops the reference to the figure once the controls are filled.
                oData = Nothing
            End If


            ' Clearing Tag ends the one-time setup, so later activations do nothing.
            ' mintInfoWindowSw is set to 1 only after every control has been filled.
            Me.Tag = ""
            OK_Button.Focus()
            mintInfoWindowSw = 1
        End If
    End Sub


#End Region
End Class
