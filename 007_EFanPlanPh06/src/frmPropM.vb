' Shows and edits the properties of the figure currently selected in mcolZukeis: its product
' number and name, a connection grid, S/L layout, rotation and a preview image. Load positions the
' window and sets Tag to "Initialize". Activated then fills flexSetuzoku once from the figure's
' comma-separated strStrings and from frmMain's flexBuzai and flexPoint, and keeps a copy in
' flexSetuzokuBak. Choosing a product, S/L or rotation recomputes connection points through
' ConPointSetSBox into form fields and redraws them through DispImage. OK writes the fields back
' into strStrings, flexBuzai and flexPoint, moves partner points and releases any connections
' ticked in the grid.
Imports C1.Win.C1FlexGrid

Public Class frmPropM

	' Fields of a symbol's strStrings (comma-separated) as the other property dialogs read them
	' (1 記号, 2 機器種類, 3 品名, 5 本体ID, 6 部材ID, 7 品番, 10 形状, 11 S/L, 12 回転); declared because the code uses them.
	Private Enum DuctzumenIndex
		Kigou = 1
		KikiType = 2
		HinmeiType = 3
		HontaiID = 5
		BuzaiID = 6
		Hinban = 7
		strStrings10 = 10
		SLI = 11
		Rotation = 12
	End Enum
    Private mAiteID(1) As Short
    Private mAiteSubNo(1) As Short

    Private mstrHinban As String
    Private mstrHinmei As String
    Private mintKikiFlg As Short
    Private MintKikiType As Short       '機器タイプ　1:空調機,2:チャンバー・サイレンサー,3:VAV,4:消音ボックス,5:ミキシングボックス,6:パッケージユニット
    ''' <summary>
    ''' Set in Activated from the flexBuzai DSize column, replaced by the product chosen in
    ''' frmHinSelect, and written back to flexBuzai by OK when the record is rewritten.
    ''' </summary>
    Private MintDsize As Short
    Private MstrKigou As String
    ''' <summary>
    ''' BuzaiID read from field 6 of the figure's record; it is the key for finding this part's rows
    ''' in flexBuzai, flexSystem and flexPoint.
    ''' </summary>
    Private dintBuzaiID As Short
    '
    Private mintSizeD As Short
    Private mintSizeW As Short
    '
    Private ConPointWork(20) As POINTPROP
    ''' <summary>
    ''' Per-side face counts returned by ConPointSetSBox; OK copies them to the figure and DispImage
    ''' uses them for the preview when it is not drawing the figure's stored state.
    ''' </summary>
    Private mintFaceCnt_R As Short
    Private mintFaceCnt_L As Short
    Private mintFaceCnt_U As Short
    Private mintFaceCnt_D As Short
    '

    Private mintInfoWindowSw As Short = 0

    ''' <summary>
    ''' Field 10 of the record. A value of 1 hides the S/L panel, and cmdHinban then forces mintSLI
    ''' to 3 and rotation to 0.
    ''' </summary>
    Private mintShapeType As Short
    '
    Private mstrColorCodeName As String
    Dim optColorCode(4) As RadioButton
    Dim strColorName(4) As String
    '
    Private mintSLI As Short        '1:Ｓ字、2:Ｌ字 3:接続なし
    Private mintRotation As Short        '0:反転しない、1:反転する
    '
    Private mintKeizyouSw As Short

    ''' <summary>
    ''' Column indexes of flexSetuzoku and flexSetuzokuBak, 0 to 12, so 13 columns. Kaizyo is column
    ''' 5, which OK reads by its literal number when it releases connections.
    ''' </summary>
    Public Enum SetuzokuIndex
        RASA         '吐出口
        SubNo        '接続部位のSubNo
        SubNoDisp    '接続部分の表示用番号
        Dsize        '接続部分の径・幅・高さ
        AiteDsize    '接続部分の径・幅・高さ(相手と合わせるため)
        Kaizyo        '開閉
        NonUse        '使用無(不使用)
        BuzaiSubNo    '部材内のPointSubNo
        AiteID      '相手先のID
        AiteSubNo    '相手先のSubNo
        AiteKigou    '相手先の機器記号
        X
        Y
    End Enum

    ''' <summary>
    ''' Prepares both grids with only the header row and the 13 SetuzokuIndex columns, the first
    ''' three fixed. In flexSetuzoku the internal columns get width 0; they stay hidden but still
    ''' carry the IDs, sub numbers and coordinates that OK writes back. flexSetuzokuBak gets the
    ''' same shape so that Activated can copy into it cell by cell.
    ''' </summary>
    Private Sub InitiailizeControl()
        Me.KeyPreview = True
        With Me.flexSetuzoku
            .Rows.Count = 1
            .Cols.Count = 13

            .Cols.Fixed = 3
            .Cols(SetuzokuIndex.RASA).WidthDisplay = 44
            .Cols(SetuzokuIndex.SubNo).WidthDisplay = 0
            .Cols(SetuzokuIndex.NonUse).WidthDisplay = 0
            .Cols(SetuzokuIndex.BuzaiSubNo).WidthDisplay = 0
            .Cols(SetuzokuIndex.AiteID).WidthDisplay = 0
            .Cols(SetuzokuIndex.AiteSubNo).WidthDisplay = 0
            .Cols(SetuzokuIndex.AiteKigou).WidthDisplay = 0
            .Cols(SetuzokuIndex.X).WidthDisplay = 0
            .Cols(SetuzokuIndex.Y).WidthDisplay = 0
        End With
        With Me.flexSetuzokuBak
            .Rows.Count = 1
            .Cols.Count = 13

            .Cols.Fixed = 3
        End With
    End Sub
    ''' <summary>
    ''' Runs on every activation but does its work only when Load has set Tag to "Initialize". While
    ''' it builds the grid, Tag is "InitStart", so the CheckedChanged handlers, which act only when
    ''' Tag is "", ignore the option and checkbox values set here. Tag is cleared at the end, which
    ''' enables those handlers from then on.
    ''' </summary>
    Private Sub frmPropB_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim pobjZukei As Zukei = Nothing
        Dim RACnt As Short
        Dim intPos As Short
        Dim ZumenID As Short = 999

        Dim strWork As String = ""
        Dim strWorkValue() As String = {}
        Dim sngScale As Single = 0
        Dim intCnt As Short = 0

        Dim strHinban As String = ""
        Dim i As Short
        Dim j As Short
        Dim intBuzaiSubNo As Short = 0
        Dim Syu As Short = 0
        Dim intKeiBuzaiSub As Short
        Dim intKeiSetuzoku As Short
        Dim strKiki As String = ""
        Dim k As Short
        Dim GX As Short
        Dim GY As Short
        Dim intPrevSubNo As Short = 0

        '
        If Me.Tag = "Initialize" Then
            Me.Tag = "InitStart"
            '
            Call InitiailizeControl()
            '
            For Each pobjZukei In mcolZukeis
                If pobjZukei.blnSelect = True Then
                    Exit For
                End If
            Next
            '
            RACnt = SplitStringByDelimiter(pobjZukei.strStrings, strWorkValue, ",")
            '
            If RACnt > 1 Then
                ' Title example: a name field 品名A and product number X give "品名A 品番：X の情報".
                strWork = strWorkValue(DuctzumenIndex.HinmeiType) & " 品番：" & strWorkValue(DuctzumenIndex.Hinban)
                Me.Text = String.Format("{0} の情報", strWork)
                '
                Dim strScale As String = ""
                ' A Scale_S of 0 is shown as 1x, so the title never displays a zero scale.
                If pobjZukei.Scale_S = 0 Then
                    strScale = "1 倍"
                Else
                    strScale = pobjZukei.Scale_S & " 倍"
                End If
                Me.Text = Me.Text & "　　　　（シンボル描画倍率：" & strScale & "）"
                '
                mintHontaiID = strWorkValue(DuctzumenIndex.HontaiID)
                dintBuzaiID = strWorkValue(DuctzumenIndex.BuzaiID)
                Me.lblHinban.Text = strWorkValue(DuctzumenIndex.Hinban)
                Me.lblHinban.Tag = strWorkValue(DuctzumenIndex.Hinban)
                mstrHinban = strWorkValue(DuctzumenIndex.Hinban)
                MintKikiType = strWorkValue(DuctzumenIndex.KikiType)
                MstrKigou = strWorkValue(DuctzumenIndex.Kigou)
                mintShapeType = strWorkValue(DuctzumenIndex.strStrings10)
                '
                If RACnt = 11 Then
                    mintSLI = 1
                Else
                    mintSLI = CIntSafty(strWorkValue(DuctzumenIndex.SLI))
                    If mintSLI = 0 Then
                        mintSLI = 1
                    End If
                End If
                If RACnt = 12 Then
                    mintRotation = 0
                Else
                    mintRotation = CIntSafty(strWorkValue(DuctzumenIndex.Rotation))
                End If
                ' Shape type 1 or S/L 3 hides the S/L panel. Otherwise the option buttons show S
                ' for 0 or 1 and L for 2, and the checkbox shows rotation. Tag is still
                ' "InitStart", so these assignments do not trigger recalculation.
                If mintShapeType = 1 Or mintSLI = 3 Then
                    Me.panSL.Visible = False
                Else
                    Me.panSL.Visible = True
                    Select Case mintSLI
                        Case 0, 1
                            Me.optSL_0.Checked = True
                        Case 2
                            Me.optSL_1.Checked = True
                        Case 3
                    End Select

                    If mintRotation = 0 Then
                        Me.chkRotation.Checked = False
                    Else
                        Me.chkRotation.Checked = True
                    End If
                End If
                '
                mintKeizyouSw = 0

                ' Selects this part's row in frmMain.flexBuzai; the loop variable i is then reused
                ' below to read that row's DSize.
                For i = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(i, BuzaiIndex.ID) = Me.dintBuzaiID Then
                        frmMain.flexBuzai.Row = i
                        Exit For
                    End If
                Next
                '
                strHinban = strWorkValue(DuctzumenIndex.HinmeiType)
                ' The label shows the product number on its first line and the name from field 3
                ' indented on a second line.
                Me.lblHinban.Text = Me.lblHinban.Text & vbCrLf & "  " & strHinban

                mstrHinmei = strHinban
                '
                Me.MintDsize = frmMain.flexBuzai.Item(i, BuzaiIndex.DSize)
                intKeiBuzaiSub = 1

                ' "emp" (text) and "bool" (centered checkbox) styles let each row show either a
                ' checkbox or a plain cell in the NonUse and Kaizyo columns.
                Dim PCS As CellStyle
                Dim PCS2 As CellStyle
                PCS = Me.flexSetuzoku.Styles.Add("emp")
                PCS.DataType = Type.GetType("System.String")
                PCS2 = Me.flexSetuzoku.Styles.Add("bool")
                PCS2.DataType = Type.GetType("System.Boolean")
                PCS2.ImageAlign = ImageAlignEnum.CenterCenter
                ' Adds one grid row for each flexPoint row of this BuzaiID, in flexPoint order.
                ' The first row is labelled 流入側 and every later row 流出側, which replaces the Syu
                ' value copied first.
                For j = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(j, PointIndex.BuzaiID) = dintBuzaiID Then
                        Me.flexSetuzoku.Rows.Count += 1

                        Me.flexSetuzoku.Item(intKeiBuzaiSub, SetuzokuIndex.RASA) = frmMain.flexPoint.Item(j, PointIndex.Syu)
                        Me.flexSetuzoku.Item(intKeiBuzaiSub, SetuzokuIndex.Dsize) = frmMain.flexPoint.Item(j, PointIndex.Dsize)
                        Me.flexSetuzoku.Item(intKeiBuzaiSub, SetuzokuIndex.BuzaiSubNo) = frmMain.flexPoint.Item(j, PointIndex.SubNo)
                        Me.flexSetuzoku.Item(intKeiBuzaiSub, SetuzokuIndex.AiteID) = frmMain.flexPoint.Item(j, PointIndex.AiteID)
                        Me.flexSetuzoku.Item(intKeiBuzaiSub, SetuzokuIndex.AiteSubNo) = frmMain.flexPoint.Item(j, PointIndex.AiteSubNo)
                        Me.flexSetuzoku.Item(intKeiBuzaiSub, SetuzokuIndex.AiteKigou) = frmMain.flexPoint.Item(j, PointIndex.AiteKigou)

                        If intKeiBuzaiSub = 1 Then
                            Me.flexSetuzoku.Item(intKeiBuzaiSub, SetuzokuIndex.RASA) = "流入側"
                        Else
                            Me.flexSetuzoku.Item(intKeiBuzaiSub, SetuzokuIndex.RASA) = "流出側"
                        End If

                        ' Outlet rows are numbered only when there are at least two. When the
                        ' second outlet appears, the first is numbered afterwards. Example: inflow
                        ' plus three outlets gives grid rows 2, 3 and 4 the numbers 1, 2 and 3; a
                        ' single outlet stays unnumbered.
                        If intKeiBuzaiSub > 1 Then
                            intCnt += 1
                            If intCnt > 1 Then
                                Me.flexSetuzoku.Item(intKeiBuzaiSub, SetuzokuIndex.SubNo) = intCnt
                                Me.flexSetuzoku.Item(intKeiBuzaiSub, SetuzokuIndex.SubNoDisp) = intCnt
                                If intCnt = 2 Then
                                    Me.flexSetuzoku.Item(intKeiBuzaiSub - 1, SetuzokuIndex.SubNo) = intCnt - 1
                                    Me.flexSetuzoku.Item(intKeiBuzaiSub - 1, SetuzokuIndex.SubNoDisp) = intCnt - 1
                                End If
                            End If
                        End If
                        intKeiBuzaiSub = intKeiBuzaiSub + 1
                    End If
                Next j
                '--------------------------------------------------------------------------------------
                For j = 1 To Me.flexSetuzoku.Rows.Count - 1
                    If CIntSafty(Me.flexSetuzoku.Item(j, SetuzokuIndex.SubNo)) >= 1 Then
                        Me.flexSetuzoku.SetCellStyle(j, SetuzokuIndex.NonUse, "bool")
                        Me.flexSetuzoku.Item(j, SetuzokuIndex.NonUse) = False
                    Else
                        Me.flexSetuzoku.SetCellStyle(j, SetuzokuIndex.NonUse, "emp")
                        Me.flexSetuzoku.Item(j, SetuzokuIndex.NonUse) = ""
                    End If
                    If Me.flexSetuzoku.Item(j, SetuzokuIndex.AiteID) = 9999 Then
                        Me.flexSetuzoku.Item(j, SetuzokuIndex.NonUse) = True
                    End If
                    ' A Kaizyo checkbox appears only where a real partner exists, meaning AiteID
                    ' is neither 0 nor 9999.
                    If Me.flexSetuzoku.Item(j, SetuzokuIndex.AiteID) = 0 Or Me.flexSetuzoku.Item(j, SetuzokuIndex.AiteID) = 9999 Then
                        Me.flexSetuzoku.SetCellStyle(j, SetuzokuIndex.Kaizyo, "emp")
                    Else
                        Me.flexSetuzoku.SetCellStyle(j, SetuzokuIndex.Kaizyo, "bool")
                        ' The partner's point is the first flexPoint row whose BuzaiID is the
                        ' partner ID and whose AiteSubNo equals this row's BuzaiSubNo. Its Dsize
                        ' is shown, with 999 shown as その他, and its X and Y are copied for OK to
                        ' use.
                        For k = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint.Item(k, PointIndex.BuzaiID) = Me.flexSetuzoku.Item(j, SetuzokuIndex.AiteID) _
                                And frmMain.flexPoint.Item(k, PointIndex.AiteSubNo) = Me.flexSetuzoku.Item(j, SetuzokuIndex.BuzaiSubNo) Then
                                If frmMain.flexPoint.Item(k, PointIndex.Dsize) = 999 Then
                                    Me.flexSetuzoku.Item(j, SetuzokuIndex.AiteDsize) = "その他"
                                Else
                                    Me.flexSetuzoku.Item(j, SetuzokuIndex.AiteDsize) = frmMain.flexPoint.Item(k, PointIndex.Dsize)
                                End If
                                Me.flexSetuzoku.Item(j, SetuzokuIndex.X) = frmMain.flexPoint.Item(k, PointIndex.X)
                                Me.flexSetuzoku.Item(j, SetuzokuIndex.Y) = frmMain.flexPoint.Item(k, PointIndex.Y)
                                Exit For
                            End If
                        Next
                    End If
                Next j
                '--------------------------------------------------------------------------------------
                Me.flexSetuzokuBak.Rows.Count = Me.flexSetuzoku.Rows.Count
                Me.flexSetuzokuBak.Cols.Count = Me.flexSetuzoku.Cols.Count
                '内容
                For j = 1 To Me.flexSetuzoku.Rows.Count - 1
                    For k = 0 To Me.flexSetuzoku.Cols.Count - 1
                        Me.flexSetuzokuBak.Item(j, k) = Me.flexSetuzoku.Item(j, k)
                    Next
                Next
                '
                pobjZukei = Nothing
                '
                Me.panZukei.Visible = True
                ' Mode 0 draws the preview from the figure's own stored sizes, points and face
                ' counts.
                Call DispImage(0, intCnt)
            End If

            '
            Me.Tag = ""
            OK_Button.Focus()
            mintInfoWindowSw = 1
        End If
    End Sub

    ''' <summary>
    ''' Stores the dialog's screen position in L_W so the next open can reuse it through
    ''' SetSubWindowPos.
    ''' </summary>
    Private Sub frmPropB_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mintInfoWindowSw = 1 Then
            With L_W
                .InfoLeft = Me.Location.X
                .InfoTop = Me.Location.Y
            End With
        End If
    End Sub

    ''' <summary>
    ''' With no saved position (both values 0 or less), the dialog is placed just left of
    ''' frmMain.Panel_0 with bottom edges aligned. Example: panel at (500,100) with height 600 and a
    ''' 400x300 dialog gives (100,400). Setting Tag last arms the one-time setup in Activated.
    ''' </summary>
    Private Sub frmPropB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then
            Call SetSubWindowPos(Me, 0)
        Else
            Me.Location = New System.Drawing.Point(frmMain.Panel_0.Location.X - Me.Width, frmMain.Panel_0.Location.Y + frmMain.Panel_0.Height - Me.Height)
        End If
        Me.Tag = "Initialize"
    End Sub

    ''' <summary>
    ''' Applies the dialog to the model. When the product or layout changed, it rewrites the record,
    ''' recomputes and redraws the points, rebuilds this part's flexPoint rows and moves the partner
    ''' points and the figures attached to them. In every case it then releases the connections
    ''' ticked in the Kaizyo column and closes.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim pobjZukei As Zukei = Nothing
        Dim ppobjZukei As Zukei = Nothing
        Dim RACnt As Short
        Dim intPos As Short
        Dim intZumenPos As Short
        Dim ZumenID As Short = 999

        Dim strWork As String = ""
        Dim strWorkValue() As String = {}
        Dim strWorkValue2() As String = {}
        Dim i As Short
        Dim j As Short
        Dim c As Short
        Dim intCnt As Short
        Dim Syu As Short
        Dim intBuzaiSubNo As Short

        ' Zero-based index into frmMain.leadMain for the repaint below.
        intZumenPos = L_W.ZumenID - 1
        '
        For Each pobjZukei In mcolZukeis
            If pobjZukei.blnSelect = True Then
                ZumenID = pobjZukei.intType
                Exit For
            End If
        Next
        '
        RACnt = SplitStringByDelimiter(pobjZukei.strStrings, strWorkValue, ",")
        ' With no usable record there is nothing to write back, so the dialog just closes.
        If RACnt <= 1 Then
            'レコードがない場合

            pobjZukei = Nothing
            Me.Close()
            Exit Sub
        End If

        '
        '基本計算処理
        '
        mintHontaiID = strWorkValue(DuctzumenIndex.HontaiID)
        dintBuzaiID = strWorkValue(DuctzumenIndex.BuzaiID)


        ' Selects the matching rows in flexSystem and flexBuzai; intPos is left on the flexBuzai
        ' row that receives the new product number and DSize.
        For i = 1 To frmMain.flexSystem.Rows.Count - 1
            If frmMain.flexSystem.Item(i, SystemIndex.BuzaiID) = Me.dintBuzaiID Then
                frmMain.flexSystem.Row = i
                Exit For
            End If
        Next

        For intPos = 1 To frmMain.flexBuzai.Rows.Count - 1
            If frmMain.flexBuzai.Item(intPos, BuzaiIndex.ID) = Me.dintBuzaiID Then
                frmMain.flexBuzai.Row = intPos
                Exit For
            End If
        Next
        '
        If mstrHinban <> Me.lblHinban.Tag Or mintKeizyouSw = 1 Then

            frmMain.mintDuctCalc = 0
            '
            If RACnt = 11 Then
                pobjZukei.strStrings += ",,"
                RACnt = SplitStringByDelimiter(pobjZukei.strStrings, strWorkValue, ",")
            ElseIf RACnt = 12 Then
                pobjZukei.strStrings += ","
                RACnt = SplitStringByDelimiter(pobjZukei.strStrings, strWorkValue, ",")
            End If

            strWorkValue(DuctzumenIndex.Hinban) = mstrHinban
            strWorkValue(DuctzumenIndex.KikiType) = MintKikiType
            strWorkValue(DuctzumenIndex.Kigou) = MstrKigou
            strWorkValue(DuctzumenIndex.HinmeiType) = mstrHinmei
            strWorkValue(DuctzumenIndex.strStrings10) = mintShapeType
            strWorkValue(DuctzumenIndex.SLI) = mintSLI
            strWorkValue(DuctzumenIndex.Rotation) = mintRotation

            ' Rejoins the fields with commas between them and none after the last, so
            ' ["a","b","c"] becomes "a,b,c".
            pobjZukei.strStrings = ""
            For i = 0 To RACnt - 1
                pobjZukei.strStrings += strWorkValue(i)

                If i = RACnt - 1 Then
                Else
                    pobjZukei.strStrings += ","
                End If
            Next
            pobjZukei.strHinban = Me.mstrHinban
            '
            frmMain.flexBuzai.Item(intPos, BuzaiIndex.Hinban) = mstrHinban
            frmMain.flexBuzai.Item(intPos, BuzaiIndex.DSize) = MintDsize
            '
            Dim mintRACnt As Short
            Dim msngDiamSum As Single = 0
            Dim pobjZukeiSet As Zukei = Nothing    'Zukeiオブジェクト

            Call Debug.Print("mintSizeD=" & mintSizeD & " mintSLI=" & mintSLI)
            ' Mode 1 recalculation for the chosen product, S/L and rotation. The sizes,
            ' ConPointWork and face counts read afterwards are the values this call leaves in the
            ' form fields. The prints around it show mintSizeD before and after.
            Call ConPointSetSBox(1, mstrHinban, mintSizeD, mintSizeW, mintSLI, mintRotation, msngDiamSum, mintFaceCnt_R, mintFaceCnt_L, mintFaceCnt_D, mintFaceCnt_U, ConPointWork, pobjZukeiSet)
            Call Debug.Print("mintSizeD=" & mintSizeD & " mintSLI=" & mintSLI)

            ' Converts to planning scale using the number shown in frmMain.lblScalePlanning.
            ' Example: a size of 600 with scale text "50" stores 12.
            pobjZukei.lngValue7 = CDblSafty(mintSizeD) / CDblSafty(frmMain.lblScalePlanning.Text)
            pobjZukei.lngValue5 = CDblSafty(mintSizeW) / CDblSafty(frmMain.lblScalePlanning.Text)


            '接続部座標クリア
            For i = 0 To 19
                pobjZukei.RAPointWork(i).X = 0
                pobjZukei.RAPointWork(i).Y = 0
                pobjZukei.ConPointWork(i) = ConPointWork(i)
            Next i
            pobjZukei.intFaceCnt_R = Me.mintFaceCnt_R
            pobjZukei.intFaceCnt_L = Me.mintFaceCnt_L
            pobjZukei.intFaceCnt_U = Me.mintFaceCnt_U
            pobjZukei.intFaceCnt_D = Me.mintFaceCnt_D
            '
            frmMain.leadMain(intZumenPos).ForceRepaint()
            '
            intCnt = 1
            ' Maps point slot c to grid row c+1 by position. intCnt advances for every slot, so
            ' slot 3 always updates row 4, and only slots with X > 0 overwrite X and Y.
            For c = 0 To 19
                If pobjZukei.RAPointWork(c).X > 0 Then
                    Me.flexSetuzoku.Item(intCnt, SetuzokuIndex.X) = pobjZukei.RAPointWork(c).X
                    Me.flexSetuzoku.Item(intCnt, SetuzokuIndex.Y) = pobjZukei.RAPointWork(c).Y
                End If
                intCnt = intCnt + 1
            Next
            '
            '吊り機器のクリア
            For j = frmMain.flexPoint.Rows.Count - 1 To 1 Step -1
                If frmMain.flexPoint.Item(j, PointIndex.BuzaiID) = Me.dintBuzaiID Then
                    frmMain.flexPoint.RemoveItem(j)
                End If
            Next
            '
            For c = 0 To 20
                j = c + 1
                If pobjZukei.RAPointWork(c).X > 0 Then

                    frmMain.flexPoint.Rows.Count += 1
                    intCnt = frmMain.flexPoint.Rows.Count - 1
                    frmMain.flexPoint.Item(intCnt, PointIndex.BuzaiID) = Me.dintBuzaiID
                    frmMain.flexPoint.Item(intCnt, PointIndex.SubNo) = c + 1
                    frmMain.flexPoint.Item(intCnt, PointIndex.Kigou) = pobjZukei.strKigou
                    '
                    frmMain.flexPoint.Item(intCnt, PointIndex.X) = pobjZukei.RAPointWork(c).X
                    frmMain.flexPoint.Item(intCnt, PointIndex.Y) = pobjZukei.RAPointWork(c).Y
                    frmMain.flexPoint.Item(intCnt, PointIndex.Syu) = pobjZukei.ConPointWork(c).Syu
                    frmMain.flexPoint.Item(intCnt, PointIndex.Dsize) = pobjZukei.ConPointWork(c).Dsize
                    frmMain.flexPoint.Item(intCnt, PointIndex.AiteID) = flexSetuzoku.Item(j, SetuzokuIndex.AiteID)
                    frmMain.flexPoint.Item(intCnt, PointIndex.AiteSubNo) = flexSetuzoku.Item(j, SetuzokuIndex.AiteSubNo)
                    frmMain.flexPoint.Item(intCnt, PointIndex.AiteKigou) = flexSetuzoku.Item(j, SetuzokuIndex.AiteKigou)

                End If
            Next

            Dim intX As Short
            Dim intY As Short

            intX = 0
            intY = 0
            ' For each row with a partner, finds the partner's own point (BuzaiID = AiteID, SubNo
            ' = AiteSubNo), keeps its old X and Y, and moves it to this row's new coordinates. Syu
            ' and intBuzaiSubNo are reused here for the partner ID and sub number.
            For j = 1 To Me.flexSetuzoku.Rows.Count - 1
                If Me.flexSetuzoku.Item(j, SetuzokuIndex.AiteID) > 0 Then
                    Syu = Me.flexSetuzoku.Item(j, SetuzokuIndex.AiteID)
                    intBuzaiSubNo = Me.flexSetuzoku.Item(j, SetuzokuIndex.AiteSubNo)
                    For i = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(i, PointIndex.BuzaiID) = Syu _
                            And frmMain.flexPoint.Item(i, PointIndex.SubNo) = intBuzaiSubNo Then

                            intX = frmMain.flexPoint.Item(i, PointIndex.X)
                            intY = frmMain.flexPoint.Item(i, PointIndex.Y)
                            frmMain.flexPoint.Item(i, PointIndex.X) = Me.flexSetuzoku.Item(j, SetuzokuIndex.X)
                            frmMain.flexPoint.Item(i, PointIndex.Y) = Me.flexSetuzoku.Item(j, SetuzokuIndex.Y)

                            ' Among figures whose record field 6 equals the partner ID, the first
                            ' one whose start (lngValue1/2) or end (lngValue3/4) sits on the old
                            ' point gets that end moved, keeping the attached figure joined.
                            For Each ppobjZukei In mcolZukeis
                                mintRACnt = SplitStringByDelimiter(ppobjZukei.strStrings, strWorkValue2, ",")
                                '定型図で同一ポイントがあるかチェック
                                If mintRACnt > 1 Then
                                    If CDbl(strWorkValue2(DuctzumenIndex.BuzaiID)) = Syu Then

                                        If intX = ppobjZukei.lngValue1 And intY = ppobjZukei.lngValue2 Then
                                            ppobjZukei.lngValue1 = frmMain.flexPoint.Item(i, PointIndex.X)
                                            ppobjZukei.lngValue2 = frmMain.flexPoint.Item(i, PointIndex.Y)
                                            Exit For
                                        ElseIf intX = ppobjZukei.lngValue3 And intY = ppobjZukei.lngValue4 Then
                                            ppobjZukei.lngValue3 = frmMain.flexPoint.Item(i, PointIndex.X)
                                            ppobjZukei.lngValue4 = frmMain.flexPoint.Item(i, PointIndex.Y)
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                            ppobjZukei = Nothing
                        End If
                    Next
                End If
            Next
        End If

        ' For every row whose Kaizyo checkbox is ticked, clears the partner fields on the
        ' partner's own point and on any point that references it. The link is removed from both
        ' sides, whether or not the record was rewritten above.
        For j = 1 To Me.flexSetuzoku.Rows.Count - 1
            If flexSetuzoku.Item(j, 5) = True Then
                Syu = Me.flexSetuzoku.Item(j, SetuzokuIndex.AiteID)
                intBuzaiSubNo = Me.flexSetuzoku.Item(j, SetuzokuIndex.AiteSubNo)
                For i = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(i, PointIndex.BuzaiID) = Syu _
                        And frmMain.flexPoint.Item(i, PointIndex.SubNo) = intBuzaiSubNo Then
                        frmMain.flexPoint.Item(i, PointIndex.AiteID) = 0
                        frmMain.flexPoint.Item(i, PointIndex.AiteSubNo) = 0
                        frmMain.flexPoint.Item(i, PointIndex.AiteKigou) = ""
                    End If
                    If frmMain.flexPoint.Item(i, PointIndex.AiteID) = Syu _
                        And frmMain.flexPoint.Item(i, PointIndex.AiteSubNo) = intBuzaiSubNo Then
                        frmMain.flexPoint.Item(i, PointIndex.AiteID) = 0
                        frmMain.flexPoint.Item(i, PointIndex.AiteSubNo) = 0
                        frmMain.flexPoint.Item(i, PointIndex.AiteKigou) = ""
                    End If
                Next
            End If
        Next

        pobjZukei = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens frmHinSelect with the current symbol preselected. On a new choice, updates the product
    ''' fields, resolves S/L and rotation for the new shape, recomputes the connection points,
    ''' rebuilds the grid keeping the old partner data by row, and redraws the preview. A cancel or
    ''' the same product number only disposes the dialog.
    ''' </summary>
    Private Sub cmdHinban_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHinban.Click
        Dim RACnt As Short

        Dim strWorkValue() As String = {}
        Dim pobjZukei As Zukei = Nothing

        Dim j As Short
        Dim msngDiamSum As Single
        Dim strHinban As String = ""
        Dim CS As CellStyle
        Dim intCnt As Short
        Dim strHinmei As String

        For Each pobjZukei In mcolZukeis
            If pobjZukei.blnSelect = True Then
                Exit For
            End If
        Next
        '
        RACnt = SplitStringByDelimiter(pobjZukei.strStrings, strWorkValue, ",")
        If RACnt > 1 Then
            ' Preselects the flexSymbol row whose column 7 equals record field 4 and whose column
            ' 5 equals the device type, so the selection dialog opens on the current symbol.
            For j = 1 To frmMain.flexSymbol.Rows.Count - 1
                If frmMain.flexSymbol.Item(j, 7) = strWorkValue(4) Then
                    If frmMain.flexSymbol.Item(j, 5) = strWorkValue(DuctzumenIndex.KikiType) Then
                        '一覧から行選択
                        frmMain.flexSymbol.Row = j
                        Exit For
                    End If
                End If
            Next
        End If
        '
        Dim RetVal As Short = frmHinSelect.ShowDialog()

        '
        If RetVal = Windows.Forms.DialogResult.Cancel Then

            frmHinSelect.Dispose()

        ElseIf mstrHinban = frmHinSelect.MstrHinban Then

            frmHinSelect.Dispose()

        Else
            MintKikiType = frmHinSelect.MintKikiType
            MintDsize = frmHinSelect.MintDsize
            '
            MstrKigou = frmHinSelect.MstrKigou

            strHinban = frmHinSelect.MstrHinban
            Me.lblHinban.Text = strHinban
            mstrHinban = strHinban
            '
            strHinmei = ""
            ' j still holds the flexSymbol row matched before the selection dialog opened. It is 0
            ' when the record had one field or fewer and the search loop never ran, and past the
            ' last row when no row matched.
            If j <> 0 AndAlso j < frmMain.flexSymbol.Rows.Count Then
                strHinmei = frmMain.flexSymbol.Item(j, 6)
            Else
                strHinmei = strWorkValue(DuctzumenIndex.HinmeiType)
            End If
            Me.lblHinban.Text = Me.lblHinban.Text & vbCrLf & "  " & strHinmei
            mstrHinmei = strHinmei
            '
            mintShapeType = frmHinSelect.MintShapeType

            ' Shape type 1 has no S/L choice, so S/L becomes 3 and rotation 0. Any other shape
            ' turns S/L 3 back into 1 and syncs the controls. Tag is empty by now, so changing
            ' Checked here can raise the handlers below, which recompute the points and set
            ' mintKeizyouSw.
            If mintShapeType = 1 Then
                panSL.Visible = False
                If mintSLI <> 3 Then
                    mintSLI = 3
                End If
                mintRotation = 0
            Else
                panSL.Visible = True
                If mintSLI = 3 Then
                    mintSLI = 1
                End If
                Select Case mintSLI
                    Case 0, 1
                        Me.optSL_0.Checked = True
                    Case 2
                        Me.optSL_1.Checked = True
                    Case 3
                        'ここに来ることはないはず
                End Select

                If mintRotation = 0 Then
                    Me.chkRotation.Checked = False
                Else
                    Me.chkRotation.Checked = True
                End If

            End If
            '
            frmHinSelect.Dispose()

            '
            Dim k As Short
            Dim m As Short
            msngDiamSum = 0
            Dim pobjZukeiSet As Zukei = Nothing    'Zukeiオブジェクト
            ' Clears face counts and slots 0 to 19 before recalculating, so values left from the
            ' previous product are not read as connections by the Dsize > 0 test below.
            mintFaceCnt_R = 0
            mintFaceCnt_L = 0
            mintFaceCnt_U = 0
            mintFaceCnt_D = 0
            For k = 0 To 19
                Me.ConPointWork(k).Face = ""
                Me.ConPointWork(k).Dsize = 0
                Me.ConPointWork(k).Syu = ""
            Next
            Call ConPointSetSBox(1, mstrHinban, mintSizeD, mintSizeW, mintSLI, mintRotation, msngDiamSum, mintFaceCnt_R, mintFaceCnt_L, mintFaceCnt_D, mintFaceCnt_U, ConPointWork, pobjZukeiSet)
            '
            intCnt = 1
            Dim intCnt_Dai As Short

            Dim CS2 As CellStyle
            CS = Me.flexSetuzoku.Styles.Add("emp")
            CS.DataType = Type.GetType("System.String")
            CS2 = Me.flexSetuzoku.Styles.Add("bool")
            CS2.DataType = Type.GetType("System.Boolean")
            CS2.ImageAlign = ImageAlignEnum.CenterCenter

            intCnt_Dai = 0
            '
            Me.flexSetuzoku.Rows.Count = 1

            For k = 0 To 19
                If Me.ConPointWork(k).Dsize > 0 Then
                    Me.flexSetuzoku.Rows.Count += 1
                    Me.flexSetuzoku.Item(intCnt, SetuzokuIndex.RASA) = Me.ConPointWork(k).Syu
                    Me.flexSetuzoku.Item(intCnt, SetuzokuIndex.Dsize) = Me.ConPointWork(k).Dsize
                    If intCnt = 1 Then
                        Me.flexSetuzoku.Item(intCnt, SetuzokuIndex.RASA) = "流入側"
                    Else
                        Me.flexSetuzoku.Item(intCnt, SetuzokuIndex.RASA) = "流出側"
                    End If

                    intCnt = intCnt + 1
                End If
            Next

            ' Same outlet numbering rule as in Activated: numbers only when there are two or more
            ' outlets, with the first outlet numbered when the second is reached.
            For k = 1 To Me.flexSetuzoku.Rows.Count - 1
                If k > 1 Then
                    intCnt_Dai = intCnt_Dai + 1
                    If intCnt_Dai > 1 Then
                        Me.flexSetuzoku.Item(k, SetuzokuIndex.SubNo) = intCnt_Dai
                        Me.flexSetuzoku.Item(k, SetuzokuIndex.SubNoDisp) = intCnt_Dai
                        If intCnt_Dai = 2 Then
                            Me.flexSetuzoku.Item(k - 1, SetuzokuIndex.SubNo) = intCnt_Dai - 1
                            Me.flexSetuzoku.Item(k - 1, SetuzokuIndex.SubNoDisp) = intCnt_Dai - 1
                        End If
                    End If
                End If
            Next
            '
            For k = 1 To Me.flexSetuzoku.Rows.Count - 1
                If k < Me.flexSetuzokuBak.Rows.Count Then
                    m = k
                    Me.flexSetuzoku.Item(k, SetuzokuIndex.AiteDsize) = Me.flexSetuzokuBak.Item(m, SetuzokuIndex.AiteDsize)
                    Me.flexSetuzoku.Item(k, SetuzokuIndex.AiteID) = Me.flexSetuzokuBak.Item(m, SetuzokuIndex.AiteID)
                    Me.flexSetuzoku.Item(k, SetuzokuIndex.AiteSubNo) = Me.flexSetuzokuBak.Item(m, SetuzokuIndex.AiteSubNo)
                    Me.flexSetuzoku.Item(k, SetuzokuIndex.X) = Me.flexSetuzokuBak.Item(m, SetuzokuIndex.X)
                    Me.flexSetuzoku.Item(k, SetuzokuIndex.Y) = Me.flexSetuzokuBak.Item(m, SetuzokuIndex.Y)
                    Me.flexSetuzoku.Item(k, SetuzokuIndex.AiteKigou) = Me.flexSetuzokuBak.Item(m, SetuzokuIndex.AiteKigou)
                    Me.flexSetuzoku.Item(k, SetuzokuIndex.BuzaiSubNo) = Me.flexSetuzokuBak.Item(m, SetuzokuIndex.BuzaiSubNo)
                End If
            Next
            '
            For k = 1 To Me.flexSetuzoku.Rows.Count - 1
                If CIntSafty(Me.flexSetuzoku.Item(k, SetuzokuIndex.SubNo)) >= 1 Then
                    Me.flexSetuzoku.SetCellStyle(k, SetuzokuIndex.NonUse, "bool")
                    Me.flexSetuzoku.Item(k, SetuzokuIndex.NonUse) = False
                Else
                    Me.flexSetuzoku.SetCellStyle(k, SetuzokuIndex.NonUse, "emp")
                    Me.flexSetuzoku.Item(k, SetuzokuIndex.NonUse) = ""
                End If
                '
                If Me.flexSetuzoku.Item(k, SetuzokuIndex.AiteID) = 0 Then
                    Me.flexSetuzoku.SetCellStyle(k, SetuzokuIndex.Kaizyo, "emp")
                Else
                    Me.flexSetuzoku.SetCellStyle(k, SetuzokuIndex.Kaizyo, "bool")
                    For m = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(m, PointIndex.BuzaiID) = Me.flexSetuzoku.Item(k, SetuzokuIndex.AiteID) _
                            And frmMain.flexPoint.Item(m, PointIndex.AiteSubNo) = Me.flexSetuzoku.Item(k, SetuzokuIndex.BuzaiSubNo) Then
                            If frmMain.flexPoint.Item(m, PointIndex.Dsize) = 999 Then
                                Me.flexSetuzoku.Item(k, SetuzokuIndex.AiteDsize) = "その他"
                            Else
                                Me.flexSetuzoku.Item(k, SetuzokuIndex.AiteDsize) = frmMain.flexPoint.Item(m, PointIndex.Dsize)
                            End If
                            Me.flexSetuzoku.Item(k, SetuzokuIndex.X) = frmMain.flexPoint.Item(m, PointIndex.X)
                            Me.flexSetuzoku.Item(k, SetuzokuIndex.Y) = frmMain.flexPoint.Item(m, PointIndex.Y)
                            Exit For
                        End If
                    Next m
                End If
            Next

            Me.panZukei.Visible = True
            ' Mode 1 draws the preview from the freshly computed form fields rather than the
            ' stored figure.
            Call DispImage(1, intCnt_Dai)

            '
            OK_Button.Focus()

        End If
    End Sub

    Private Sub cboNotch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        OK_Button.Focus()
    End Sub

    Private Sub cboFloor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        OK_Button.Focus()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Draws a scaled preview of the selected figure into picZukei through a temporary Zukei,
    ''' leaving the figure itself unchanged. With intSW 0, sizes, points and face counts come from
    ''' the figure; with any other value, from the form fields (cmdHinban passes 1, the S/L and
    ''' rotation handlers pass 3). It also sets the direction labels from mintSLI and mintRotation.
    ''' </summary>
    Private Sub DispImage(ByVal intSW As Short, ByVal intRACnt As Short)
        Dim pobjZukei As Zukei = Nothing
        Dim pobjZukeiWork As Zukei = New Zukei
        Dim cobjGrap As System.Drawing.Graphics
        Dim cobjCDC As Integer
        Dim sngRatioWork As Single
        Dim sngOffsetWorkX As Integer
        Dim sngOffsetWorkY As Integer
        Dim strZukei() As String

        Dim d As Short        '要素数
        Dim intShapeTypeW As Short
        Dim intSLIW As Short
        Dim intRotationW As Short
        '
        sngRatioWork = L_W.Ratio
        sngOffsetWorkX = L_W.OffsetX
        sngOffsetWorkY = L_W.OffsetY
        '
        ReDim strZukei(-1)

        With picZukei
            Dim imgOld As System.Drawing.Image = .Image
            ' Each call draws on a new bitmap the size of the picture box; the previous image is
            ' disposed only after it has been replaced. The device context taken here must be
            ' released before the Graphics object is disposed.
            .Image = New System.Drawing.Bitmap(.Width, .Height)
            If imgOld IsNot Nothing Then imgOld.Dispose()
            cobjGrap = System.Drawing.Graphics.FromImage(picZukei.Image)
            cobjCDC = cobjGrap.GetHdc
        End With
        L_W.OffsetX = 0
        L_W.OffsetY = 0
        For Each pobjZukei In mcolZukeis
            If pobjZukei.blnSelect = True Then
                Exit For
            End If
        Next
        '
        pobjZukeiWork = New Zukei
        pobjZukeiWork.intType = pobjZukei.intType
        pobjZukeiWork.lngValue1 = 20
        pobjZukeiWork.lngValue2 = 20
        If intSW = 0 Then
            pobjZukeiWork.lngValue5 = pobjZukei.lngValue5
        Else
            pobjZukeiWork.lngValue5 = CDblSafty(mintSizeW) / CDblSafty(frmMain.lblScalePlanning.Text)
        End If
        pobjZukeiWork.lngValue6 = 0
        If intSW = 0 Then
            pobjZukeiWork.lngValue7 = pobjZukei.lngValue7
        Else
            pobjZukeiWork.lngValue7 = CDblSafty(mintSizeD) / CDblSafty(frmMain.lblScalePlanning.Text)
        End If
        pobjZukeiWork.sngValue9 = 1
        pobjZukeiWork.strStrings = pobjZukei.strStrings
        If intSW = 0 Then
            pobjZukeiWork.ConPointWork = pobjZukei.ConPointWork
        Else
            pobjZukeiWork.ConPointWork = Me.ConPointWork
        End If

        If intSW = 0 Then
            pobjZukeiWork.intFaceCnt_D = pobjZukei.intFaceCnt_D
            pobjZukeiWork.intFaceCnt_L = pobjZukei.intFaceCnt_L
            pobjZukeiWork.intFaceCnt_R = pobjZukei.intFaceCnt_R
            pobjZukeiWork.intFaceCnt_U = pobjZukei.intFaceCnt_U
        Else
            pobjZukeiWork.intFaceCnt_D = Me.mintFaceCnt_D
            pobjZukeiWork.intFaceCnt_L = Me.mintFaceCnt_L
            pobjZukeiWork.intFaceCnt_R = Me.mintFaceCnt_R
            pobjZukeiWork.intFaceCnt_U = Me.mintFaceCnt_U
        End If
        intShapeTypeW = 0
        intSLIW = 0
        intRotationW = 0
        d = SplitStringByDelimiter(pobjZukeiWork.strStrings, strZukei, ",")
        intShapeTypeW = strZukei(DuctzumenIndex.strStrings10)
        If d = 11 Then
            intSLIW = 1
        Else
            intSLIW = CIntSafty(strZukei(DuctzumenIndex.SLI))
            If intSLIW = 0 Then
                intSLIW = 1
            End If
        End If
        If d = 12 Then
            intRotationW = 0
        Else
            intRotationW = CIntSafty(strZukei(DuctzumenIndex.Rotation))
        End If

        Dim msngC As Integer
        ' msngC is the larger of the two scaled sizes, so the longer side controls the zoom.
        If pobjZukeiWork.lngValue5 > pobjZukeiWork.lngValue7 Then
            msngC = pobjZukeiWork.lngValue5
        Else
            msngC = pobjZukeiWork.lngValue7
        End If
        pobjZukeiWork.sngValue9 = 1.8
        pobjZukeiWork.lngValue1 = pobjZukeiWork.lngValue5 * 2 / 2 * pobjZukeiWork.sngValue9
        pobjZukei = Nothing
        '
        pobjZukeiWork.sngValue9 = 32 / msngC * 2
        pobjZukeiWork.sngValue9 = pobjZukeiWork.sngValue9 * 0.95                          ' * 描画率
        '
        L_W.Ratio = 0.8
        L_W.OffsetX = -5
        L_W.OffsetY = -5
        ' Both centre coordinates use half the picture box width.
        pobjZukeiWork.lngValue1 = picZukei.Width / 2
        pobjZukeiWork.lngValue2 = picZukei.Width / 2
        pobjZukeiWork.Draw(cobjCDC)
        '
        cobjGrap.ReleaseHdc()
        cobjGrap.Dispose()
        picZukei.Invalidate()

        Dim intPointCnt_R As Short = 0
        Dim intPointCnt_L As Short = 0
        Dim intPointCnt_U As Short = 0
        Dim intPointCnt_D As Short = 0
        Dim intPointCnt As Short = 0
        Dim strHEIGHT() As String = {"", "", "", "", "", "", "", "", "", ""}
        Dim strWIDTH() As String = {"", "", "", "", "", "", "", "", "", ""}
        Dim strDepth() As String = {"", "", "", "", "", "", "", "", "", ""}
        Dim strDia() As String = {"", "", "", "", "", "", "", "", "", ""}
        '
        Me.lbl_U.Visible = False
        Me.lbl_D.Visible = False
        Me.lbl_R.Visible = False
        Me.lbl_L.Visible = False
        Select Case mintSLI
            Case 1
                Select Case mintRotation
                    Case 0
                        Me.lbl_U.Visible = True
                        Me.lbl_D.Visible = True
                    Case 1
                        Me.lbl_U.Visible = True
                        Me.lbl_D.Visible = True
                End Select
            Case 2
                Select Case mintRotation
                    Case 0
                        Me.lbl_R.Visible = True
                        Me.lbl_D.Visible = True
                    Case 1
                        Me.lbl_L.Visible = True
                        Me.lbl_D.Visible = True
                End Select
            Case 3
                'ここに来ることないはず
                Me.lbl_U.Visible = True
                Me.lbl_D.Visible = True
        End Select

        pobjZukeiWork = Nothing

        L_W.Ratio = sngRatioWork
        L_W.OffsetX = sngOffsetWorkX
        L_W.OffsetY = sngOffsetWorkY
    End Sub

    ''' <summary>
    ''' Acts only after setup, when Tag is "". It maps the checkbox to rotation 1 or 0, recomputes
    ''' the points in mode 2 into the form fields, redraws from those fields, and flags the change
    ''' so OK rewrites the record.
    ''' </summary>
    Private Sub chkRotation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRotation.CheckedChanged
        Dim msngDiamSum As Single
        Dim pobjZukei As Zukei    'Zukeiオブジェクト
        Dim i As Short

        If Me.Tag = "" Then
            If chkRotation.Checked = True Then
                mintRotation = 1
            Else
                mintRotation = 0
            End If

            msngDiamSum = 0
            pobjZukei = New Zukei
            Call ConPointSetSBox(2, mstrHinban, mintSizeD, mintSizeW, mintSLI, mintRotation, msngDiamSum, mintFaceCnt_R, mintFaceCnt_L, mintFaceCnt_D, mintFaceCnt_U, ConPointWork, pobjZukei)
            '
            i = 0
            DispImage(3, i)

            mintKeizyouSw = 1
        End If
    End Sub


    ''' <summary>
    ''' Only optSL_0 has a handler: checked means S layout (1) and unchecked means L (2), so
    ''' switching between the two buttons is registered through this button's change. It then
    ''' recalculates, redraws and flags the change as the rotation handler does.
    ''' </summary>
    Private Sub optSL_0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSL_0.CheckedChanged
        Dim msngDiamSum As Single
        Dim pobjZukei As Zukei    'Zukeiオブジェクト
        Dim i As Short

        If Me.Tag = "" Then

            If optSL_0.Checked = True Then
                mintSLI = 1
            Else
                mintSLI = 2
            End If

            msngDiamSum = 0

            pobjZukei = New Zukei
            Call ConPointSetSBox(2, mstrHinban, mintSizeD, mintSizeW, mintSLI, mintRotation, msngDiamSum, mintFaceCnt_R, mintFaceCnt_L, mintFaceCnt_D, mintFaceCnt_U, ConPointWork, pobjZukei)
            '
            i = 0
            DispImage(3, i)
            '
            mintKeizyouSw = 1
        End If
    End Sub

End Class
