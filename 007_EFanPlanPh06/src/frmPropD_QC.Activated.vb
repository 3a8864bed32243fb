' Fills the property dialog for a selected fan figure the first time the form is activated with
' Tag "Initialize". It splits the figure's comma-separated string and locates the matching rows in
' frmMain's flexSystem, flexBuzai and flexPoint grids, then loads the title, color, room, floor,
' notch, switch and power controls from them. Elbow, duct and shutter counts are unpacked from an
' eight-digit number stored in the unit row, and each combo's range is narrowed to fit. When the
' drawing links a duct, its measured length and bends can replace those counts automatically.
' State passes through frmMain fields and grids, the form's m-prefixed fields, and Me.Tag, which
' marks the init, auto and edit phases for the code called here.
Imports C1.Win.C1FlexGrid

Partial Public Class frmPropD_QC
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Activated fires on every activation, but only the pass that finds Tag equal to "Initialize"
    ''' does any work. The final Tag = "" keeps later activations from repeating the load.
    ''' </summary>
    Private Sub frmPropD_QC_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Dim keyTAG As Short
        Dim buffZukei As Zukei = Nothing
        Dim StrSeries As String = ""
        Dim AnaliseBuf() As String = {}
        Dim intHontaiRow As Short = 0
        Dim strSeriesName As String = ""
        Dim SetuzokuCnt As Short = 0
        Dim flexL As Short = 0
        Dim flexSAcnt As Short = 0
        Dim flexRAcnt As Short = 0
        Dim intKikiType As Short = 0
        Dim notchMax As Short = 0
        Dim flexWCcnt As Short = 0
        Dim i As Short = 0
        Dim flexEAcnt As Short = 0
        Dim flexOAcnt As Short = 0
        Dim intSyat As Short = 0
        Dim intSetuzokuSw As Short = 0
        ' ZelboExistFlg becomes 1 only when the unit row already holds a packed elbow/duct number,
        ' and it decides whether the user is asked before auto-fill overwrites those counts.
        Dim ZelboExistFlg As Short = 0

        Dim pCnt As Short
        Dim mMain As Short
        Dim idx As Short
        Dim flexR As Short
        Dim intMatchRow As Short
        Dim intBuzaiRow As Short
        ' Integer rather than Short, because the packed setting has eight digits (for example
        ' 10000000), which is beyond Short's range.
        Dim intDuctCnt As Integer
        Dim strKikiNo As String
        Dim intElboA As Short
        Dim intElboB As Short
        Dim intDuctA As Short
        Dim intDuctB As Short
        Dim intDuctC As Short
        Dim intDamper As Short
        Dim intloc As Short
        Dim sintNotch As Short
        Dim strMainPN As String
        Dim intAdd As Short

        If Me.Tag = "Initialize" Then

            ' Tag changes before any other work, so another Activated event raised while this
            ' block runs, for example when one of the message boxes below closes, no longer sees
            ' "Initialize" and does not start the load again.
            Me.Tag = "InitStart"

            Call InitiailizeControl()

            ' Leaves buffZukei on the first figure in mcolZukeis whose blnSelect is set; the split
            ' below reads that figure's string.
            For Each buffZukei In mcolZukeis
                If buffZukei.blnSelect Then
                    Exit For
                End If
            Next

            If keyTAG > 50 And Not keyTAG = 91 Then
                '２）局所、同時排気、消火排気、循環、加問排気の場合は部屋を選択する必要無し

            Else   '部屋リストセット
                ' cboRoom and lstRoomIDNew are filled in step, so combo item i names the room
                ' whose ID is list item i. Later code selects a cboRoom entry by searching
                ' lstRoomIDNew for the stored ID.
                cboRoom.Items().Clear()
                lstRoomIDNew.Items().Clear()
                mMain = 1
                ' When lstRoom0 has no items, a direct-entry item with ID 0 takes index 0; a typed
                ' room name is later written into this slot.
                If lstRoom0.Items.Count = 0 Then
                    cboRoom.Items.Add(" （直接入力）")
                    lstRoomIDNew.Items().Add(0)
                End If
                ' Rooms from area lists 1 to gintMaxAreaNo come first, then those of lstRoom1, and
                ' each name is paired with the ID at the same index of the parallel ID list.
                For mMain = 1 To gintMaxAreaNo
                    For i = 0 To frmMain.lstRoom0(mMain - 1).Items.Count - 1 Step 1
                        cboRoom.Items().Add(CStr(frmMain.lstRoom0(mMain - 1).Items.Item(i).ToString))
                        lstRoomIDNew.Items().Add(CStr(frmMain.lstRoomID0(mMain - 1).Items.Item(i).ToString))
                    Next
                Next
                For i = 0 To frmMain.lstRoom1.Items.Count - 1 Step 1
                    cboRoom.Items().Add(CStr(frmMain.lstRoom1.Items.Item(i).ToString))
                    lstRoomIDNew.Items().Add(CStr(frmMain.lstRoomID1.Items.Item(i).ToString))
                Next
            End If

            ' Fields of the figure string used below: 1 symbol, 2 equipment type, 3 title text, 5
            ' unit ID, 6 part ID, 7 product number, 9 default notch.
            pCnt = SplitStringByDelimiter(buffZukei.strStrings, AnaliseBuf, ",")
            If pCnt > 1 Then

                '見出し情報
                StrSeries = AnaliseBuf(3) + " 品番：" + AnaliseBuf(7)
                Me.Text = String.Format("{0} の情報", StrSeries)

                ' A Scale_S of zero is shown as 1x in the title; any other value is shown as
                ' stored.
                Dim StrScale1 As String = ""

                'シンボル描画倍率
                If buffZukei.Scale_S = 0.0! Then
                    StrScale1 = "1 倍"
                Else
                    StrScale1 = buffZukei.Scale_S & " 倍"
                End If

                Me.Text += "　　　　（シンボル描画倍率：" + StrScale1 + "）"
                ' dintBuzaiID is the key for the later lookups: column 9 of flexSystem, column 2
                ' of flexBuzai and column 0 of flexPoint.
                mintHontaiID = CShort(AnaliseBuf(5))
                dintBuzaiID = CShort(AnaliseBuf(6))

                '製品型式ラベル
                Me.lblHinban.Text = AnaliseBuf(7)
                Me.lblHinban.Tag = AnaliseBuf(7)
                mstrHinban = AnaliseBuf(7)

                MintKikiType = CShort(AnaliseBuf(2))
                MstrKigou = AnaliseBuf(1)

                ' FindRow searches from row 1 for a full, case-insensitive match without wrapping
                ' and returns -1 when nothing matches. The found row is also made current, and the
                ' notch code below reads flexSystem.Row.
                intHontaiRow = frmMain.flexSystem.FindRow(dintBuzaiID, 1, 9, False, True, False)
                frmMain.flexSystem.Row = intHontaiRow

                MintDsize = CShort(frmMain.flexSystem.Item(intHontaiRow, 4))
                ' The part row in flexBuzai, found by column 2 and made current, supplies the
                ' apply code, floor, room, switch and hood data used below.
                intBuzaiRow = frmMain.flexBuzai.FindRow(dintBuzaiID, 1, 2, False, True, False)
                frmMain.flexBuzai.Row = intBuzaiRow

                '色名の表示
                '機器表より色名を読み込む

                MstrColor = CStr(frmMain.flexSystem.Item(intHontaiRow, 22))
                ' lblHinban ends up as the product number, then the color, then a new line with
                ' the series name from column 12.
                Me.lblHinban.Text += MstrColor
                lblColor.Text = MstrColor

                strSeriesName = CStr(frmMain.flexSystem.Item(intHontaiRow, 12))
                Me.lblHinban.Text += vbCrLf & "  " + strSeriesName

                keyTAG = CShort(frmMain.flexSystem.Item(intHontaiRow, 11))

                ' Defaults that stay in force when cboKobetu ends up disabled: area 1 and apply
                ' code 51.
                mintAreaNo = 1
                mintApplyKbn = 51

                If keyTAG > 50 And Not keyTAG = 91 Then
                    '２）局所、同時排気、消火排気、循環、加問排気の場合は部屋を選択する必要無し
                    cboKobetu.Enabled = False
                Else
                    ' A unit whose column 2 holds the local label gets a disabled cboKobetu that
                    ' contains only that label.
                    If frmMain.flexSystem.Item(intHontaiRow, 2) = "局所" Then
                        cboKobetu.Enabled = False
                        cboKobetu.Items().Add("局所")
                        cboKobetu.Text = "局所"
                    Else
                        cboKobetu.Enabled = True
                        ' Column 10 equal to 1 selects the first cboKobetu entry with area 0 and
                        ' apply code 2. Otherwise the apply code stored in flexBuzai decides: a
                        ' code above 50 maps to entry code-50 (53 selects index 3 and area 3). A
                        ' code of 50 or less falls back to index 1 and area 1, but it is still
                        ' kept as mintApplyKbn.
                        MintKobetu = CShort(frmMain.flexSystem.Item(intHontaiRow, 10))
                        If MintKobetu = 1 Then
                            cboKobetu.SelectedIndex = 0
                            mintAreaNo = 0
                            mintApplyKbn = 2
                        Else
                            Dim intWork As Short
                            intWork = CIntSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.ApplyKbn))
                            If intWork > 50 Then
                                cboKobetu.SelectedIndex = intWork - 50
                                mintAreaNo = intWork - 50
                            Else
                                cboKobetu.SelectedIndex = 1
                                mintAreaNo = 1
                            End If
                            mintApplyKbn = intWork
                        End If
                    End If
                End If

                ' Loads ten fixed images by slot from gIni.strPictFolder, all with the same
                ' arguments. Transparency for slot 8 is switched on just before its image loads.
                leadPic(0).Load(gIni.strPictFolder & "\QhiFood.jpg", 24, 1, 1)      '0：Ｑ外フード
                leadPic(1).Load(gIni.strPictFolder & "\FY-ETH04ICO.jpg", 24, 1, 1)  '1：Ｅ：排気ダクタル換気扇
                leadPic(2).Load(gIni.strPictFolder & "\FY-ETV04ICO.jpg", 24, 1, 1)  '2：Ｏ：メタル換気扇
                leadPic(3).Load(gIni.strPictFolder & "\FY-PW041ICO.jpg", 24, 1, 1)  '3：リモコン中間点
                leadPic(4).Load(gIni.strPictFolder & "\P_FY-8R-WICO.jpg", 24, 1, 1) '4：ＳＡ：給気口
                leadPic(5).Load(gIni.strPictFolder & "\Fy-piw04.jpg", 24, 1, 1)     '5：ＥＳＰ
                leadPic(6).Load(gIni.strPictFolder & "\Fy-pfw04.jpg", 24, 1, 1)     '6：ＪＳＰ
                leadPic(7).Load(gIni.strPictFolder & "\FY-PW042.jpg", 24, 1, 1)
                leadPic_8.Transparent = True
                leadPic(8).Load(gIni.strPictFolder & "\Dampar_1.jpg", 24, 1, 1)
                leadPic(9).Load(gIni.strPictFolder & "\P_FY-MWP04.jpg", 24, 1, 1)

                '説明文
                lblStatic_11.Text = "電動シャッターの使用有無、曲がり数、ダクト本数を設定して下さい。" & vbCrLf &
                                    "設定できるダクト長さは、10m相当長までです。" & vbCrLf &
                                    " ※電動シャッターは、2m相当長です。" & vbCrLf &
                                    " ※1曲りにつき、4m相当長です。" & vbCrLf &
                                    " ※ﾌﾚｷｼﾌﾞﾙ継手は1本につき、4m相当長です。"

                ' Shutter combo: index 0 is not used and index 1 is used; the eighth packed digit
                ' selects between them below.
                cmbSyat.Items.Add("使用しない")
                cmbSyat.Items.Add("使用する")

                ' Initial full ranges: elbow totals and positions 0 to 2, DU(0) 0 to 10, DU(1) 0
                ' to 5, DU(2) 0 to 4, DU(3) 0 to 2. The Select Case below narrows them once the
                ' stored counts are known.
                For i = 0 To 2
                    Me.cmbEL(0).Items.Add(CStr(i))
                Next

                For i = 0 To 2
                    Me.cmbEL(1).Items.Add(CStr(i))
                Next

                For i = 0 To 2
                    Me.cmbEL(2).Items.Add(CStr(i))
                Next

                For i = 0 To 10
                    Me.cmbDU(0).Items.Add(CStr(i))
                Next

                For i = 0 To 5
                    Me.cmbDU(1).Items.Add(CStr(i))
                Next

                For i = 0 To 4
                    Me.cmbDU(2).Items.Add(CStr(i))
                Next

                For i = 0 To 2
                    Me.cmbDU(3).Items.Add(CStr(i))
                Next

                ' The Rotation column holds the saved setting packed as decimal digits. A value
                ' below 10 means nothing was saved, so 10000000 is used instead. It unpacks to all
                ' zeros because the first digit stores DU(2) plus one.
                intDuctCnt = CLngSafty(frmMain.flexSystem.Item(intHontaiRow, HontaiIndex.Rotation))

                If intDuctCnt < 10 Then '最初にダクト無し時の設定
                    intDuctCnt = 10000000
                    ZelboExistFlg = 0
                Else
                    ZelboExistFlg = 1
                End If

                ' Str puts a leading space before positive numbers, and Trim removes it. A
                ' six-digit value gets two zeros appended by the two tests in turn and a
                ' seven-digit value gets one, so both reach eight characters before the digit
                ' positions are read.
                strKikiNo = Trim(Str(intDuctCnt))

                If Len(strKikiNo) = 6 Then
                    strKikiNo = strKikiNo + "0"
                End If

                If Len(strKikiNo) = 7 Then
                    strKikiNo = strKikiNo + "0"
                End If

                ' Digit layout: 1 = DU(2)+1, 2 = elbow A, 3 = elbow B, 4-5 = DU(0) as two digits,
                ' 6 = DU(1), 7 = DU(3), 8 = shutter. For example, 21103101 gives DU(2) 1, elbows 1
                ' and 1, DU(0) 3, DU(1) 1, DU(3) 0 and shutter 1.
                Me.cmbEL(1).Text = Mid(strKikiNo, 2, 1)  'エルボ条件Ａ
                Me.cmbEL(2).Text = Mid(strKikiNo, 3, 1)  'エルボ条件Ｂ

                ' Passing the two-digit field through CIntSafty, Str and Trim strips its leading
                ' zero, so "03" is shown as "3" and matches a combo item.
                Me.cmbDU(0).Text = Trim(Str(CIntSafty(Mid(strKikiNo, 4, 2)))) 'ダクト最適条件１
                Me.cmbDU(1).Text = Mid(strKikiNo, 6, 1)  'ダクト最適条件２
                Me.cmbDU(2).Text = Trim(Str(CIntSafty(Mid(strKikiNo, 1, 1)) - 1))
                Me.cmbDU(3).Text = Mid(strKikiNo, 7, 1)

                intElboA = CIntSafty(cmbEL(1).Text)
                intElboB = CIntSafty(cmbEL(2).Text)

                ' The total elbow combo holds the sum of the two positions, and that total drives
                ' the range narrowing below.
                Me.cmbEL(0).Text = Trim(Str(intElboA + intElboB))

                intDuctA = CIntSafty(cmbDU(0).Text)
                intDuctB = CIntSafty(cmbDU(1).Text)
                intDuctC = CIntSafty(cmbDU(2).Text)
                intDamper = CIntSafty(cmbDU(3).Text)

                intSyat = CIntSafty(Mid(strKikiNo, 8, 1))
                cmbSyat.SelectedIndex = intSyat

                '事前登録済みの場合はエルボ個数、ダクト本数選択可能数更新
                Select Case intSyat

                    ' Without a shutter, the upper bounds fit the 10 m equivalent-length budget in
                    ' lblStatic_11 at 4 m per elbow. DU(0) tops out at 10, 6 or 2 for 0, 1 or 2
                    ' elbows, DU(1) at half of that, and DU(3) at 2, 1 or 0. With no elbows the
                    ' frame is disabled and the initial lists stay.
                    Case 0
                        Select Case CIntSafty(cmbEL(0).Text)
                            Case 0
                                fraEL.Enabled = False
                            Case 1      'エルボ１個
                                fraEL.Enabled = True

                                Me.cmbEL(1).Items().Clear()
                                For i = 0 To 1
                                    Me.cmbEL(1).Items.Add(CStr(i))
                                Next
                                Me.cmbEL(1).Text = Trim(Str(intElboA))

                                Me.cmbEL(2).Items().Clear()
                                For i = 0 To 1
                                    Me.cmbEL(2).Items.Add(CStr(i))
                                Next
                                Me.cmbEL(2).Text = Trim(Str(intElboB))

                                Me.cmbDU(0).Items().Clear()
                                For i = 0 To 2 * 3
                                    Me.cmbDU(0).Items.Add(CStr(i))
                                Next
                                Me.cmbDU(0).Text = Trim(Str(intDuctA))

                                Me.cmbDU(1).Items().Clear()
                                For i = 0 To 1 * 3
                                    Me.cmbDU(1).Items.Add(CStr(i))
                                Next
                                Me.cmbDU(1).Text = Trim(Str(intDuctB))

                                Me.cmbDU(3).Items().Clear()
                                For i = 0 To 1
                                    Me.cmbDU(3).Items.Add(CStr(i))
                                Next

                                ' A stored DU(3) above the new maximum is reset to 0 rather than
                                ' lowered to the maximum; for example, 2 becomes 0 with one elbow.
                                If intDamper > 1 Then
                                    intDamper = 0
                                End If
                                Me.cmbDU(3).Text = Trim(Str(intDamper))

                            Case 2      'エルボ２個
                                fraEL.Enabled = True
                                Me.cmbDU(0).Items().Clear()
                                For i = 0 To 2 * 1
                                    Me.cmbDU(0).Items.Add(CStr(i))
                                Next
                                Me.cmbDU(0).Text = Trim(Str(intDuctA))

                                Me.cmbDU(1).Items().Clear()
                                For i = 0 To 1 * 1
                                    Me.cmbDU(1).Items.Add(CStr(i))
                                Next
                                Me.cmbDU(1).Text = Trim(Str(intDuctB))

                                Me.cmbDU(3).Items().Clear()
                                For i = 0 To 0
                                    Me.cmbDU(3).Items.Add(CStr(i))
                                Next

                                ' With two elbows DU(3) offers only 0, so any stored value becomes
                                ' 0.
                                If intDamper > 0 Then
                                    intDamper = 0
                                End If
                                Me.cmbDU(3).Text = Trim(Str(intDamper))

                        End Select

                    ' With the shutter, a further 2 m of the budget is taken. Total elbows are
                    ' limited to 0 or 1, DU(0) tops out at 8 or 4 and DU(1) at 4 or 2.
                    Case 1
                        Me.cmbEL(0).Items().Clear()

                        For i = 0 To 1
                            Me.cmbEL(0).Items.Add(CStr(i))
                        Next

                        Me.cmbEL(0).Text = Trim(Str(intElboA + intElboB))
                        ' A saved total of 2 cannot be shown with the shutter, so it is cut to 1.
                        ' Tag is "Edit" only while that text is assigned and is then set to an
                        ' empty string.
                        If CIntSafty(cmbEL(0).Text) = 2 Then
                            Me.Tag = "Edit"
                            Me.cmbEL(0).Text = 1
                            Me.Tag = ""
                        End If

                        Select Case CIntSafty(cmbEL(0).Text)
                            Case 0
                                fraEL.Enabled = False
                                Me.cmbEL(1).Items().Clear()
                                For i = 0 To 1
                                    Me.cmbEL(1).Items.Add(CStr(i))
                                Next
                                Me.cmbEL(1).Text = Trim(Str(intElboA))

                                Me.cmbEL(2).Items().Clear()
                                For i = 0 To 1
                                    Me.cmbEL(2).Items.Add(CStr(i))
                                Next
                                Me.cmbEL(2).Text = Trim(Str(intElboB))

                                Me.cmbDU(0).Items().Clear()
                                For i = 0 To 2 * 4
                                    Me.cmbDU(0).Items.Add(CStr(i))
                                Next
                                Me.cmbDU(0).Text = Trim(Str(intDuctA))

                                Me.cmbDU(1).Items().Clear()
                                For i = 0 To 1 * 4
                                    Me.cmbDU(1).Items.Add(CStr(i))
                                Next
                                Me.cmbDU(1).Text = Trim(Str(intDuctB))

                            Case 1
                                fraEL.Enabled = True

                                Me.cmbEL(1).Items().Clear()
                                For i = 0 To 1
                                    Me.cmbEL(1).Items.Add(CStr(i))
                                Next

                                Me.cmbEL(1).Text = Trim(Str(intElboA))

                                Me.cmbEL(2).Items().Clear()
                                For i = 0 To 1
                                    Me.cmbEL(2).Items.Add(CStr(i))
                                Next

                                Me.cmbEL(2).Text = Trim(Str(intElboB))

                                Me.cmbDU(0).Items().Clear()
                                For i = 0 To 1 * 4
                                    Me.cmbDU(0).Items.Add(CStr(i))
                                Next

                                Me.cmbDU(0).Text = Trim(Str(intDuctA))

                                Me.cmbDU(1).Items().Clear()
                                For i = 0 To 1 * 2
                                    Me.cmbDU(1).Items.Add(CStr(i))
                                Next

                                Me.cmbDU(1).Text = Trim(Str(intDuctB))

                                Me.cmbDU(3).Items().Clear()
                                For i = 0 To 1
                                    Me.cmbDU(3).Items.Add(CStr(i))
                                Next

                                If intDamper > 1 Then
                                    intDamper = 0
                                End If

                                Me.cmbDU(3).Text = Trim(Str(intDamper))

                            Case 2
                                fraEL.Enabled = True
                        End Select

                End Select

                '************************************************************************************
                '機器リストの接続ファンの図面上のコードから対象ファンの図面上のコードおよびダクトのコードを取得
                '************************************************************************************

                SetuzokuCnt = 1

                Dim stl1 As CellStyle

                ' Two cell styles: "emp" holds plain text and "bool" shows a centered checkbox.
                ' Rows later switch columns 4 and 5 between them.
                stl1 = flexSetuzoku.Styles.Add("emp")
                stl1.DataType = Type.GetType("System.String")
                stl1 = flexSetuzoku.Styles.Add("bool")
                stl1.DataType = Type.GetType("System.Boolean")
                stl1.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

                ' Copies every flexPoint row whose column 0 is this part's ID into flexSetuzoku.
                ' Writing at SetuzokuCnt, which starts at 1, lands on the row just added as long
                ' as the grid held only its header row before.
                For flexR = 1 To frmMain.flexPoint.Rows.Count - 1

                    If frmMain.flexPoint(flexR, 0) = dintBuzaiID Then
                        flexSetuzoku.Rows.Count += 1
                        flexSetuzoku(SetuzokuCnt, 0) = frmMain.flexPoint(flexR, 5)         'コード
                        flexSetuzoku(SetuzokuCnt, 2) = frmMain.flexPoint(flexR, 6)         '品番
                        flexSetuzoku(SetuzokuCnt, 6) = frmMain.flexPoint(flexR, 1)         'ボタン(枝番用)
                        flexSetuzoku(SetuzokuCnt, 7) = frmMain.flexPoint(flexR, 7)         'コード
                        flexSetuzoku(SetuzokuCnt, 8) = frmMain.flexPoint(flexR, 8)         '品番
                        flexSetuzoku(SetuzokuCnt, 9) = frmMain.flexPoint(flexR, 9)         '可視ID

                        ' Codes RA, SA, WC, EA and OA are counted separately. A code seen once
                        ' gets no number in column 1. On its second occurrence the current row
                        ' gets 2 and the row directly above gets 1, and later occurrences get 3, 4
                        ' and so on. Three adjacent SA rows are numbered 1, 2, 3.
                        If frmMain.flexPoint(flexR, 5) = "RA" Then
                            flexRAcnt = flexRAcnt + 1

                            If flexRAcnt > 1 Then
                                flexSetuzoku(SetuzokuCnt, 1) = flexRAcnt

                                If flexRAcnt = 2 Then
                                    flexSetuzoku(SetuzokuCnt - 1, 1) = flexRAcnt - 1
                                End If
                            End If
                        End If

                        If frmMain.flexPoint(flexR, 5) = "SA" Then
                            flexSAcnt = flexSAcnt + 1

                            If flexSAcnt > 1 Then
                                flexSetuzoku(SetuzokuCnt, 1) = flexSAcnt

                                If flexSAcnt = 2 Then
                                    flexSetuzoku(SetuzokuCnt - 1, 1) = flexSAcnt - 1
                                End If
                            End If
                        End If

                        If frmMain.flexPoint(flexR, 5) = "WC" Then
                            flexWCcnt = flexWCcnt + 1

                            If flexWCcnt > 1 Then
                                flexSetuzoku(SetuzokuCnt, 1) = flexWCcnt

                                If flexWCcnt = 2 Then
                                    flexSetuzoku(SetuzokuCnt - 1, 1) = flexWCcnt - 1
                                End If
                            End If
                        End If

                        If frmMain.flexPoint(flexR, 5) = "EA" Then
                            flexEAcnt = flexEAcnt + 1

                            If flexEAcnt > 1 Then
                                flexSetuzoku(SetuzokuCnt, 1) = flexEAcnt

                                If flexEAcnt = 2 Then
                                    flexSetuzoku(SetuzokuCnt - 1, 1) = flexEAcnt - 1
                                End If
                            End If
                        End If

                        If frmMain.flexPoint(flexR, 5) = "OA" Then
                            flexOAcnt = flexOAcnt + 1

                            If flexOAcnt > 1 Then
                                flexSetuzoku(SetuzokuCnt, 1) = flexOAcnt

                                If flexOAcnt = 2 Then
                                    flexSetuzoku(SetuzokuCnt - 1, 1) = flexOAcnt - 1
                                End If
                            End If
                        End If

                        SetuzokuCnt = SetuzokuCnt + 1
                    End If
                Next

                ' intSetuzokuSw records whether any connection row points to another point.
                ' intMatchRow keeps the flexPoint row of the last such match across all rows,
                ' because Exit For leaves only the inner search.
                intSetuzokuSw = 0

                For SetuzokuCnt = 1 To flexSetuzoku.Rows.Count - 1
                    ' Column 5 gets a checkbox only on numbered rows (SubNo 1 or more). A value of
                    ' 9999 in column 7 marks a whole-branch row, and its checkbox is pre-checked.
                    If CIntSafty(flexSetuzoku(SetuzokuCnt, SetuzokuIndex.SubNo)) >= 1 Then
                        flexSetuzoku.SetCellStyle(SetuzokuCnt, 5, "bool")
                    Else
                        flexSetuzoku.SetCellStyle(SetuzokuCnt, 5, "emp")
                    End If

                    If flexSetuzoku(SetuzokuCnt, 7) = 9999 Then
                        '全体の分岐管はチェックボックスをON
                        flexSetuzoku(SetuzokuCnt, 5) = True
                    End If

                    ' A column 7 value of 0 or 9999 means there is no linked point, so column 4
                    ' stays plain text. Otherwise column 4 becomes a checkbox, and flexPoint is
                    ' searched for the row whose ID equals column 7 and whose column 8 equals this
                    ' row's column 6.
                    If flexSetuzoku(SetuzokuCnt, 7) = 0 Or flexSetuzoku(SetuzokuCnt, 7) = 9999 Then
                        flexSetuzoku.SetCellStyle(SetuzokuCnt, 4, "emp")
                    Else
                        flexSetuzoku.SetCellStyle(SetuzokuCnt, 4, "bool")
                        For flexR = 1 To frmMain.flexPoint.Rows.Count - 1

                            If frmMain.flexPoint(flexR, 0) = flexSetuzoku(SetuzokuCnt, 7) And _
                                frmMain.flexPoint(flexR, 8) = flexSetuzoku(SetuzokuCnt, 6) Then

                                ' A product value of 999 on the linked point is shown as the
                                ' "other" label instead of the number. Columns 10 and 11 take the
                                ' linked row's branch values.
                                If frmMain.flexPoint(flexR, 6) = 999 Then
                                    flexSetuzoku(SetuzokuCnt, 3) = "その他"
                                Else
                                    flexSetuzoku(SetuzokuCnt, 3) = frmMain.flexPoint(flexR, 6)
                                End If

                                flexSetuzoku(SetuzokuCnt, 10) = frmMain.flexPoint(flexR, 3)  '枝番
                                flexSetuzoku(SetuzokuCnt, 11) = frmMain.flexPoint(flexR, 4)  '枝番対象
                                intSetuzokuSw = 1
                                intMatchRow = flexR
                                Exit For
                            End If
                        Next
                    End If
                Next SetuzokuCnt

                ' Values for the linked duct: pLength and pElbo stay 0 unless a linked point is
                ' also found in flexBuzai.
                Dim intPointID As Short = 0
                Dim AnaliseCntB As Short = 0
                Dim AnaliseBufB() As String = {}
                Dim intPointRow As Short = 0
                Dim pLength As Single = 0.0!
                Dim pElbo As Single = 0.0!

                ' With no linked point, the duct length and bends are zero and the error label is
                ' hidden.
                If intSetuzokuSw = 1 Then
                    lblSetuzokuOff.Visible = False
                    lblSetuzokuON.Visible = True
                Else
                    lblSetuzokuOff.Visible = True
                    lblSetuzokuON.Visible = False
                    pLength = 0.0!
                    pElbo = 0.0!
                    lblErrMsg.Visible = False
                End If

                If intSetuzokuSw = 1 Then
                    ' intMatchRow holds the flexPoint row of the last match in the loop above.
                    ' The point ID is taken from that row.
                    intPointID = CShort(frmMain.flexPoint(intMatchRow, 0))
                    ' The linked point must also exist in flexBuzai column 2. If FindRow returns
                    ' -1, the form falls back to the unconnected display and skips the duct
                    ' reading below.
                    intPointRow = frmMain.flexBuzai.FindRow(intPointID, 1, 2, False, True, False)
                    If intPointRow = -1 Then
                        pLength = 0.0!
                        pElbo = 0.0!
                        lblSetuzokuOff.Visible = True
                        lblSetuzokuON.Visible = False
                        intSetuzokuSw = 0
                        lblErrMsg.Visible = False
                    End If
                End If

                If intSetuzokuSw = 1 Then

                    '全要素からデータの読み込み
                    For Each buffZukei In mcolZukeis
                        ' Finds the figure whose field 6 equals the linked point ID. buffZukei is
                        ' reused here, so after this loop it no longer refers to the selected
                        ' unit.
                        AnaliseCntB = SplitStringByDelimiter((buffZukei.strStrings), AnaliseBufB, ",")
                        If AnaliseBufB(6) = intPointID Then
                            Exit For
                        End If
                    Next

                    ' GetDuct reports its results through frmMain.mDuctLength and mDuctCurve, so
                    ' both are zeroed first to keep stale values out. The results are stored in
                    ' flexBuzai columns 17 and 18.
                    frmMain.mDuctLength = 0.0!
                    frmMain.mDuctCurve = 0
                    frmPropDuct.GetDuct(buffZukei.strStrings)        'ダクト取得
                    frmMain.flexBuzai.Item(intPointRow, 17) = frmMain.mDuctLength
                    frmMain.flexBuzai.Item(intPointRow, 18) = frmMain.mDuctCurve

                    ' Columns 9 and 10 are seeded from the measured values only while they are
                    ' zero, so a value already stored there is kept.
                    If frmMain.flexBuzai.Item(intPointRow, 9) = 0 Then
                        frmMain.flexBuzai.Item(intPointRow, 9) = frmMain.flexBuzai.Item(intPointRow, 17)
                    End If

                    If frmMain.flexBuzai.Item(intPointRow, 10) = 0 Then
                        frmMain.flexBuzai.Item(intPointRow, 10) = frmMain.flexBuzai.Item(intPointRow, 18)
                    End If

                    pLength = CSngSafty(frmMain.flexBuzai.Item(intPointRow, BuzaiIndex.DlenZ))
                    pElbo = CIntSafty(frmMain.flexBuzai.Item(intPointRow, BuzaiIndex.DposZ))

                    Dim pTotalL As Single = 0.0!

                    ' Equivalent length adds 4 m per bend to the duct length. For example, 3.5 m
                    ' with 1 bend gives 7.5 m and no error, while 3 m with 2 bends gives 11 m,
                    ' which exceeds 10 m and shows lblErrMsg. When both values are zero, the label
                    ' keeps its existing text.
                    If pLength > 0 Or pElbo > 0 Then
                        pTotalL = pElbo * 4.0! + pLength
                        lblSetuzokuON.Text = "ダクト接続済み" & vbCrLf & "　ダクト長 = " & CStr(pLength) & " m" & vbCrLf & "　　曲がり = " & CStr(pElbo) & " 個" & vbCrLf & "　⇒ 相当長 = " & CStr(pTotalL) & " m"

                        If pTotalL > 10 Then
                            lblErrMsg.Visible = True
                        Else
                            lblErrMsg.Visible = False
                        End If
                    End If

                    ' AnaliseBufDB set to 1 means the elbow and duct combos are overwritten from
                    ' the drawing values.
                    Dim AnaliseBufDB As Short = 0
                    ' A saved setting triggers a Yes/No question with No as the default button;
                    ' without a saved setting, the drawing values are applied directly.
                    If ZelboExistFlg = 1 Then
                        If MsgBox("前回の設定で エルボ個数、ダクト本数が設定されています。" _
                                    & "図面上のダクト長、曲がりから エルボ個数、ダクト本数を自動取得しますか？" _
                                    & vbCrLf & vbCrLf _
                                    & "　「はい」　：前回の設定値を破棄し、図面の接続情報から自動取得" _
                                    & vbCrLf _
                                    & "　　　　　　　します。※電動シャッターは「使用しない」で設定" _
                                    & vbCrLf _
                                    & "　「いいえ」：前回の設定値を保持します。", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.Yes Then
                            AnaliseBufDB = 1
                        Else
                            AnaliseBufDB = 0
                        End If
                    Else
                        AnaliseBufDB = 1
                    End If

                    Dim AnalizeCD As Short = 0
                    Dim AnalizeCK As Short = 0
                    Dim MsgText1 As String = ""
                    If AnaliseBufDB = 1 Then
                        '値のセット
                        If intSyat = 1 Then
                            ' Auto-fill turns the shutter off when it was on, as the question text
                            ' states.
                            cmbSyat.SelectedIndex = 0
                        End If

                        'エルボ本数を自動設定
                        If pElbo > 2 Then
                            ' Bends above 2 are capped at 2 and flagged for the warning. pElbo
                            ' holds a whole number because it came through CIntSafty. Only the
                            ' total and position A are set here.
                            cmbEL(0).Text = 2
                            cmbEL(1).Text = 2
                            AnalizeCD = 1           'エルボの最大テスト（警告用)
                        Else
                            cmbEL(0).Text = pElbo
                            cmbEL(1).Text = pElbo
                        End If

                        ' EL_Change(0) runs with Tag set to "Auto", and Tag returns to "InitStart"
                        ' afterwards. The same bracket is used around DU_Change below.
                        Me.Tag = "Auto"
                        Call EL_Change(0)        'ダクト本数/エルボ個数が変わった時の処理
                        Me.Tag = "InitStart"

                        'ダクトの長さを自動設定
                        Dim intX As Double = pLength

                        '0.5単位を1に直す（0.5は繰り上がる）
                        If intX < 0.0# Then
                            intX = Math.Abs(intX)
                        End If

                        ' Negative lengths are made positive, and any fraction rounds up: 3.2
                        ' becomes 4, 3.0 stays 3, and -2.5 becomes 3.
                        If intX - Int(intX) > 0.0# Then
                            intX = Int(intX) + 1
                        Else
                            intX = Int(intX)
                        End If

                        ' The caps match the no-shutter maxima of DU(0): 10, 6 and 2 for 0, 1 and
                        ' 2 elbows. For example, 1 elbow and 7.3 m gives 8, which is capped to 6
                        ' with the duct warning set.
                        Select Case cmbEL(0).Text
                            Case "0"
                                'エルボ０個
                                If intX > 10 Then
                                    cmbDU(0).Text = 10
                                    AnalizeCK = 1           'ダクトの最大テスト（警告用)
                                Else
                                    cmbDU(0).Text = intX
                                End If

                            Case "1"
                                'エルボ１個
                                If intX > 6 Then
                                    cmbDU(0).Text = 6
                                    AnalizeCK = 1           'ダクトの最大テスト（警告用)
                                Else
                                    cmbDU(0).Text = intX
                                End If

                            Case "2"
                                'エルボ２個
                                If intX > 2 Then
                                    cmbDU(0).Text = 2
                                    AnalizeCK = 1           'ダクトの最大テスト（警告用)
                                Else
                                    cmbDU(0).Text = intX
                                End If
                        End Select

                        Me.Tag = "Auto"
                        Call DU_Change(0)
                        Me.Tag = "InitStart"

                        ' When both warnings are raised, they share one message box, separated by
                        ' a line break.
                        If AnalizeCD > 0 Or AnalizeCK > 0 Then
                            MsgText1 = ""
                            If AnalizeCD = 1 Then
                                MsgText1 = "図面上の曲がり数が、エルボ個数の最大を超えています。"
                            End If

                            If AnalizeCK = 1 Then
                                If Not MsgText1 = "" Then
                                    MsgText1 = MsgText1 + vbCrLf
                                End If

                                MsgText1 = MsgText1 + "図面上のダクト長が、ダクト本数の最大を超えています。"
                            End If

                            MsgBox(MsgText1, MsgBoxStyle.Information, "エルボ、ダクト本数 自動設定")
                        End If
                    End If

                End If
                '******************************************************
                '現在の[接続品番]のバックアップをとる
                '******************************************************

                Me.flexSetuzokuBak.Rows.Count = Me.flexSetuzoku.Rows.Count
                ' The backup copies every data row and column, but not row 0. Rows removed from
                ' flexSetuzoku later in this method remain in the backup.
                Me.flexSetuzokuBak.Cols.Count = Me.flexSetuzoku.Cols.Count

                For SetuzokuCnt = 1 To Me.flexSetuzoku.Rows.Count - 1
                    For flexL = 0 To Me.flexSetuzoku.Cols.Count - 1
                        Me.flexSetuzokuBak(SetuzokuCnt, flexL) = Me.flexSetuzoku(SetuzokuCnt, flexL)
                    Next flexL
                Next SetuzokuCnt

                Dim AnalizeCnt As Short = 0
                ' intKikiType is passed to GetNotch_Calc_Setting here and then to each SetNotch
                ' call and to GetNonDuctQ.
                basFigure.GetNotch_Calc_Setting(mstrHinban, AnalizeCnt, intKikiType)
                ' The default notch comes from field 9 of the figure string. A unit row with
                ' SelectNotch above 0 overrides it with column 21, read from the grid's current
                ' row, which was set to the unit row earlier.
                notchMax = CShort(AnaliseBuf(9))

                If CIntSafty(frmMain.flexSystem.Item(frmMain.flexSystem.Row, HontaiIndex.SelectNotch)) > 0 Then
                    notchMax = CShort(frmMain.flexSystem.Item(frmMain.flexSystem.Row, 21))
                End If

                ' All three notch combos are cleared before SetNotch fills each of them for the
                ' same equipment type.
                cboNotch.Items().Clear()
                cboNotch_L.Items().Clear()
                cboNotchAll.Items().Clear()

                Call SetNotch(intKikiType, cboNotch)
                SetNotch(intKikiType, cboNotch_L)
                SetNotch(intKikiType, cboNotchAll)

                ' If SetNotch left cboNotchAll unselected, cboNotch is disabled. Otherwise notch n
                ' is selected at index n-1, so notchMax 3 selects index 2. A notchMax of 0 keeps
                ' SetNotch's selection.
                If cboNotchAll.SelectedIndex = -1 Then
                    cboNotch.Enabled = False
                Else
                    If notchMax > 0 Then
                        cboNotchAll.SelectedIndex = notchMax - 1
                    End If
                End If

                Dim intNotchNo As Short = 0
                Dim locsw As Short = 0
                ' intofp(16) gives 17 slots, one per notch index: 1 keeps the item and 0 removes
                ' it. All slots start at 1, so every item is kept when no list comes back.
                Dim intofp(16) As Short

                For i = 0 To cboNotch.Items.Count - 1
                    intofp(i) = 1
                Next

                frmMain.lstNotchOnOff.Items.Clear()

                ' locsw becomes 1 for units whose column 2 holds the local or circulation label.
                ' It chooses the filter passed to SetNotchOnOff and hides the local-notch controls
                ' later.
                If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "局所" Then     '局所 locsw=1
                    locsw = 1
                End If

                If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "循環" Then  '循環 locsw=1
                    locsw = 1
                End If

                Call SetNotchOnOff(mstrHinban, locsw, frmMain.lstNotchOnOff)

                ' When SetNotchOnOff returns allowed notches (numbered from 1), every slot is
                ' cleared and only the listed ones are kept. Removal runs from the last index
                ' down, so removing one item does not shift the items still to be tested. For
                ' example, five items and the list 1, 3 leave the items at indexes 0 and 2.
                If frmMain.lstNotchOnOff.Items.Count > 0 Then

                    For i = 0 To cboNotch.Items.Count - 1
                        intofp(i) = 0
                    Next

                    For idx = 0 To frmMain.lstNotchOnOff.Items.Count - 1
                        intNotchNo = CIntSafty(frmMain.lstNotchOnOff.Items.Item(idx).ToString) - 1
                        intofp(intNotchNo) = 1
                    Next

                    For idx = cboNotch.Items.Count - 1 To 0 Step -1
                        If intofp(idx) = 0 Then
                            cboNotch.Items.RemoveAt(idx)
                        End If
                    Next
                End If

                ' cboNotch copies the text currently shown in cboNotchAll.
                cboNotch.Text = cboNotchAll.Text
                ' Floor text comes from column 12, then SelectedIndex is set from FloorID minus 1,
                ' so FloorID 2 selects index 1. Tag is written after each assignment, so it ends
                ' up holding the final shown text.
                cboFloor.Text = CStr(frmMain.flexBuzai.Item(intBuzaiRow, 12))
                cboFloor.Tag = cboFloor.Text

                cboFloor.SelectedIndex = CIntSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.FloorID)) - 1
                cboFloor.Tag = cboFloor.Text

                ' txtRoom starts from flexBuzai column 13, and its Tag holds the same text.
                txtRoom.Text = CStr(frmMain.flexBuzai.Item(intBuzaiRow, 13))
                txtRoom.Tag = txtRoom.Text

                ' Room_Set runs with mintFloorChg at 1 on either branch, and the flag is reset to
                ' 0 afterwards.
                If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Then      '局所、またはＥＮＤ循環口
                    mintFloorChg = 1
                    Call Room_Set()
                    mintFloorChg = 0
                Else
                    mintFloorChg = 1
                    Call Room_Set()
                    mintFloorChg = 0
                End If

                lbl6.Tag = 0

                ' A stored room ID is looked up in lstRoomIDNew, and cboRoom is given the same
                ' index; lbl6.Tag keeps the matched ID. MintKobetu 0 and 1 take the same steps. If
                ' no ID matched, lbl6.Tag stays 0 and txtRoom is enabled for typing.
                If CIntSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.RoomID)) <> 0 Then
                    If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Then      '局所、またはＥＮＤ循環口

                        If MintKobetu = 0 Then
                            For i = 0 To lstRoomIDNew.Items.Count - 1
                                If lstRoomIDNew.Items(i) = CIntSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.RoomID)) Then
                                    cboRoom.SelectedIndex = i
                                    lbl6.Tag = lstRoomIDNew.Items(i)
                                    Exit For
                                End If
                            Next
                            txtRoom.Enabled = False
                        End If

                        If MintKobetu = 1 Then
                            For i = 0 To lstRoomIDNew.Items.Count - 1
                                If lstRoomIDNew.Items(i) = CIntSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.RoomID)) Then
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
                    ' With no stored room ID, a typed room name replaces cboRoom item 0, which is
                    ' then selected.
                    If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Then      '局所
                        If Not Trim(txtRoom.Text) = "" Then
                            cboRoom.Items(0) = txtRoom.Text
                            cboRoom.SelectedIndex = 0
                        End If
                    End If
                End If

                ' The unit row is looked up again and used for the local notch and checkbox
                ' settings.
                intHontaiRow = frmMain.flexSystem.FindRow(dintBuzaiID, 1, 9, False, True, False)

                ' Only units with locsw 0 get the second, local notch combo. SetNotchOnOff is
                ' called with intloc 1 for its allowed list, and the combo is filtered the same
                ' way as cboNotch.
                If locsw = 0 Then

                    For i = 0 To cboNotch_L.Items.Count - 1
                        intofp(i) = 1
                    Next

                    frmMain.lstNotchOnOff.Items.Clear()
                    intloc = 1

                    Call SetNotchOnOff(mstrHinban, intloc, frmMain.lstNotchOnOff)

                    If frmMain.lstNotchOnOff.Items.Count > 0 Then

                        For i = 0 To cboNotch_L.Items.Count - 1
                            intofp(i) = 0
                        Next

                        For idx = 0 To frmMain.lstNotchOnOff.Items.Count - 1
                            intNotchNo = CIntSafty(frmMain.lstNotchOnOff.Items.Item(idx).ToString) - 1
                            intofp(intNotchNo) = 1
                        Next

                        For idx = cboNotch_L.Items.Count - 1 To 0 Step -1
                            If intofp(idx) = 0 Then
                                cboNotch_L.Items.RemoveAt(idx)
                            End If
                        Next

                    End If

                    If cboNotch_L.Items.Count = 0 Then
                        cboNotch_L.Enabled = False
                    Else
                        ' With Local_Sw 1, the local notch number is read from the row below the
                        ' unit row and shown as the cboNotchAll item at that number minus one, so
                        ' 2 shows index 1. Otherwise the first item is selected.
                        If CIntSafty(frmMain.flexSystem.Item(intHontaiRow, HontaiIndex.Local_Sw)) = 1 Then
                            sintNotch = CIntSafty(frmMain.flexSystem.Item(intHontaiRow + 1, HontaiIndex.SelectNotch))

                            cboNotch_L.Text = cboNotchAll.Items(sintNotch - 1)
                        Else
                            cboNotch_L.SelectedIndex = 0
                        End If
                    End If
                End If

                ' locsw 1 hides the local checkbox and combo. Otherwise chkLocal mirrors Local_Sw,
                ' and the local combo is enabled only when the box is checked.
                If locsw = 1 Then
                    chkLocal.Visible = False
                    lblNotch_L.Visible = False
                    cboNotch_L.Visible = False
                Else
                    chkLocal.Visible = True
                    lblNotch_L.Visible = True
                    cboNotch_L.Visible = True

                    If CIntSafty(frmMain.flexSystem.Item(intHontaiRow, HontaiIndex.Local_Sw)) = 1 Then
                        chkLocal.Checked = True
                        cboNotch_L.Enabled = True
                    Else
                        chkLocal.Checked = False
                        cboNotch_L.Enabled = False
                    End If
                End If

                '敷設
                txtKeitou.Text = Trim(CStr(frmMain.flexSystem.Item(intHontaiRow, 33)))

                ' After SetSetuzokuIni, WC rows get a checkbox in column 5 when frmMain.mintWC
                ' allows at least one connection but requires none (MaxCnt above 0, MinCnt 0).
                SetSetuzokuIni(mstrHinban)

                For SetuzokuCnt = 1 To flexSetuzoku.Rows.Count - 1
                    If flexSetuzoku.Item(SetuzokuCnt, 0) = "WC" Then

                        If frmMain.mintWC.MaxCnt > 0 And frmMain.mintWC.MinCnt = 0 Then
                            flexSetuzoku.SetCellStyle(SetuzokuCnt, 5, "bool")
                        End If
                    End If
                Next

                Dim strSWHinban As String = ""
                ' The switch controls appear only when the INI lookup for the main product number
                ' returns non-blank text. The saved switch from flexBuzai column 26 is selected by
                ' exact match, and it is kept in mstrSWHinban even when the list does not contain
                ' it.
                strMainPN = GetMainPN(mstrHinban)
                strSWHinban = getSWHinban_INI(strMainPN)

                If Not Trim(strSWHinban) = "" Then
                    Me.lblSW.Visible = True
                    Me.cboSW.Visible = True
                Else
                    Me.lblSW.Visible = False
                    Me.cboSW.Visible = False
                End If

                If Me.cboSW.Visible = True Then
                    Call setSWHinban_List(strMainPN, cboSW)

                    strSWHinban = Trim(frmMain.flexBuzai.Item(intBuzaiRow, 26))
                    mstrSWHinban = strSWHinban
                    For i = 0 To cboSW.Items.Count - 1
                        If cboSW.Items.Item(i) = strSWHinban Then
                            cboSW.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If

                '個別の排気調理機器をチェックする
                Dim intAllowCheck As Single = 0
                Dim intAllowRow As Short = 0

                '調理機器がある場合、
                If frmMain.mintFanType > 0 Then

                    intAllowRow = frmMain.flexBuzai.FindRow(mintHontaiID, intBuzaiRow + 1, 1, False, True, False)

                    If intAllowRow = -1 Or intAllowRow = intBuzaiRow Then
                        intAllowRow = -1
                    End If

                    '対象本体品番の排気調理機器の個数設定
                    intAdd = 0

                    intAllowRow = -1

                    ' intAllowRow ends as the first flexBuzai row, at or after the first row with
                    ' this unit ID in column 1, that has the same ID and "E" or "F" in column 4.
                    ' It stays -1 when there is none.
                    intAdd = frmMain.flexBuzai.FindRow(mintHontaiID, 1, 1, False, True, False)

                    If Not intAdd = -1 Then
                        For i = intAdd To frmMain.flexBuzai.Rows.Count - 1
                            If frmMain.flexBuzai.Item(i, 1) = mintHontaiID Then
                                If frmMain.flexBuzai.Item(i, 4) = "E" Or frmMain.flexBuzai.Item(i, 4) = "F" Then
                                    intAllowRow = i
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                    ' Without such a row, the hood label is cleared, cmdHood is disabled and
                    ' flexSetuzoku is cut back to its header row. Otherwise column 3 of the found
                    ' row names the hood and is passed to GetNonDuctQ as the drawing code.
                    If intAllowRow = -1 Then
                        lblHoodHinban.Text = ""
                        cmdHood.Enabled = False
                        flexSetuzoku.Rows.Count = 1
                    Else
                        lblHoodHinban.Text = CStr(frmMain.flexBuzai.Item(intAllowRow, 3))
                    End If

                    '対象ファンの許容消費電力チェック
                    If frmMain.flexSystem.Item(intHontaiRow, 29) = 9 Or frmMain.flexSystem.Item(intHontaiRow, 29) = 90 Then

                    Else

                        ' For units whose column 29 is neither 9 nor 90, GetNonDuctQ puts the
                        ' power into fltPower, with gintHinbanSw reset first. A power of zero
                        ' shows as "0" in txtFanQ and dashes in lblFanQOrg; other values show with
                        ' two decimals.
                        Dim fltAllow As Single = 0.0!
                        Dim fltPower As Single = 0.0!
                        Dim fltPointCnt As Single = 0.0!
                        Dim strDrawing_Code As String = lblHoodHinban.Text
                        Dim strPointNum As String = ""

                        gintHinbanSw = 0
                        Call GetNonDuctQ(mstrHinban, strDrawing_Code, fltPower, fltAllow, fltPointCnt, notchMax, intKikiType, strPointNum)

                        If fltPower = 0 Then
                            txtFanQ.Text = Format(fltPower, "0")
                            lblFanQOrg.Text = Format(fltPower, "---")
                        Else
                            txtFanQ.Text = Format(fltPower, "0.00")
                            lblFanQOrg.Text = Format(fltPower, "0.00")
                        End If

                    End If

                    'ファンの消費電力
                    If frmMain.flexSystem.Item(intHontaiRow, 31) = 10 Or frmMain.flexSystem.Item(intHontaiRow, 31) = 11 Then

                        ' When column 31 is 10 or 11, txtFanQ is overwritten with SAQ1 for
                        ' GetInOut results 1 and 3, and with RAQ1 otherwise.
                        Select Case GetInOut(CInt(frmMain.flexSystem.Item(intHontaiRow, 30)))
                            Case 1, 3
                                intAllowCheck = CSngSafty(frmMain.flexSystem.Item(intHontaiRow, HontaiIndex.SAQ1))

                            Case Else
                                intAllowCheck = CSngSafty(frmMain.flexSystem.Item(intHontaiRow, HontaiIndex.RAQ1))
                        End Select

                        txtFanQ.Text = Format(intAllowCheck, "0.00")
                    End If

                    If Not cmdHood.Enabled = True Then

                    Else
                        ' Only while the hood button is enabled: an empty grid gets one generated
                        ' row in eco mode or when column 29 is 9 or 90. Otherwise row 1 gets a
                        ' checkbox in column 5.
                        If flexSetuzoku.Rows.Count = 1 Then

                            Dim intEco As Short = 0

                            'パック品、またはＥＣＯモード（消費電力）表示している場合は接続数を追加
                            '接続台数(COMBO)の自動追加を行う
                            If gIni.intEcoMode = 1 Then
                                intEco = 1
                            Else
                                If frmMain.flexSystem.Item(intHontaiRow, 29) = 9 Or frmMain.flexSystem.Item(intHontaiRow, 29) = 90 Then
                                    intEco = 1
                                End If
                            End If

                            If intEco = 1 Then
                                SetuzokuCnt = 1

                                ' The generated row has code OA for GetInOut 1 or 3 and EA
                                ' otherwise, column 2 from unit column 4, and 9999 in column 7, so
                                ' it is pre-checked as a whole-branch row.
                                flexSetuzoku.Rows.Count += 1

                                'コードセット(5)
                                Select Case GetInOut(CInt(frmMain.flexSystem.Item(intHontaiRow, 30)))
                                    Case 1, 3
                                        flexSetuzoku(SetuzokuCnt, 0) = "OA"
                                    Case Else
                                        flexSetuzoku(SetuzokuCnt, 0) = "EA"
                                End Select

                                flexSetuzoku(SetuzokuCnt, 2) = frmMain.flexSystem.Item(intHontaiRow, 4)
                                flexSetuzoku(SetuzokuCnt, 6) = 1
                                flexSetuzoku(SetuzokuCnt, 7) = 9999
                                flexSetuzoku(SetuzokuCnt, 8) = 0
                                flexSetuzoku(SetuzokuCnt, 9) = ""
                                flexSetuzoku.SetCellStyle(SetuzokuCnt, 5, "bool")

                                '全体の分岐管はチェックボックスをON
                                If flexSetuzoku(SetuzokuCnt, 7) = 9999 Then
                                    flexSetuzoku(SetuzokuCnt, 5) = True
                                End If
                            End If
                        Else
                            SetuzokuCnt = 1
                            flexSetuzoku.SetCellStyle(SetuzokuCnt, 5, "bool")
                        End If
                    End If

                End If

            End If

            ' buffZukei is released, then DispImage receives the per-code counts gathered from
            ' flexPoint. These are zero when the figure string had fewer than two fields.
            buffZukei = Nothing

            '画像表示
            Call DispImage(0, flexRAcnt, flexSAcnt, flexEAcnt, flexOAcnt, flexWCcnt)
            ' Clearing Tag ends initialization, so later activations skip the whole block;
            ' mintInfoWindowSw is set to 1 last.
            Me.Tag = ""
            OK_Button.Focus()
            mintInfoWindowSw = 1

        End If

    End Sub

End Class
