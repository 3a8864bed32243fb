' Shows and edits the properties of the drawing shape currently selected in mcolZukeis: its part
' number, its connection rows, the rotation and special-connection flags, and its colour. Load
' places the window and sets Tag to "Initialize". The first Activated then splits the shape's
' comma-separated strStrings, fills flexSetuzoku from this part's rows in frmMain.flexPoint,
' snapshots the grid into flexSetuzokuBak and draws a preview through DispImage. cmdHinban swaps
' the part through frmHinSelect and rebuilds the rows from tbl_branchY_V. The checkbox and colour
' handlers only redraw while Tag is empty. OK_Button writes the edits back to the shape,
' frmMain.flexBuzai, frmMain.flexPoint and any partner shapes.
Imports C1.Win.C1FlexGrid

Public Class frmPropT
    Dim mAiteID(1) As Short
    Dim mAiteSubNo(1) As Short
    ''' <summary>
    ''' Current part number. It is compared with lblHinban.Tag, which keeps the part number loaded
    ''' at activation, to tell whether the user picked a different part.
    ''' </summary>
    Dim mstrHinban As String
    Dim mstrHinmei As String
    Dim mintKikiFlg As Short
    Dim MintKikiType As Short
    Dim MintDsize As Short
    Dim MstrKigou As String
    ''' <summary>
    ''' Part ID taken from field 6 of the shape string. It is the key matched against column 0 of
    ''' frmMain.flexPoint and the BuzaiID columns of flexBuzai and flexSystem.
    ''' </summary>
    Dim dintBuzaiID As Short

    Dim mintSizeD As Short
    Dim mintSizeW As Short
    ''' <summary>
    ''' Working connection points with 21 slots. cmdHinban fills the first few from tbl_branchY_V,
    ''' and OK_Button copies slots 0 to 19 into the shape when the part changed.
    ''' </summary>
    Dim ConPointWork(20) As POINTPROP

    ''' <summary>
    ''' Per-side connection counts. cmdHinban counts the duct column as L and duct1 to duct3 as R,
    ''' and only resets U and D to zero.
    ''' </summary>
    Dim mintFaceCnt_R As Short
    Dim mintFaceCnt_L As Short
    Dim mintFaceCnt_U As Short
    Dim mintFaceCnt_D As Short
    ''' <summary>
    ''' Set to 1 once the first activation has finished. FormClosing saves the window position only
    ''' after that.
    ''' </summary>
    Dim mintInfoWindowSw As Short = 0

    ''' <summary>
    ''' Shape type from field 10. Type 1 is the only one that enables the special-connection
    ''' checkbox, types 2 and 4 never get a NonUse checkbox, and 0 is turned into 1 before it is
    ''' written back.
    ''' </summary>
    Dim mintShapeType As Short

    ''' <summary>
    ''' Colour name read from the shape at activation. OK_Button writes a colour back only when the
    ''' selected option differs from it.
    ''' </summary>
    Dim mstrColorCodeName As String
    ''' <summary>
    ''' Parallel arrays: option button i selects colour name i, for indexes 0 to 4.
    ''' </summary>
    Dim optColorCode(4) As RadioButton
    Dim strColorName(4) As String

    ''' <summary>
    ''' Rotation (field 11) and special connection (field 12) hold 0 or 1. The checkbox handlers
    ''' keep them from both being 1.
    ''' </summary>
    Dim mintRotation As Short
    Dim mintTokusyu As Short
    ''' <summary>
    ''' Set to 1 by either checkbox handler. That forces OK_Button into its write-back branch even
    ''' when the part number is unchanged.
    ''' </summary>
    Dim mintKeizyouSw As Short 'ダクトの径や全長に変更があった場合(DB情報に丸め値があるため)

    ''' <summary>
    ''' Duct sizes from getSize: index 0 is duct, 1 is duct1, 2 is duct2. With special connection
    ''' the order used is 2, 0, 1.
    ''' </summary>
    Dim mintSize(2) As Short

    ''' <summary>
    ''' Column indexes of flexSetuzoku and flexSetuzokuBak, 13 in all to match Cols.Count. OK_Button
    ''' also reads columns 8 to 12 by number, as AiteID, AiteSubNo, AiteKigou, X and Y, so the order
    ''' of members must not change.
    ''' </summary>
    Public Enum SetuzokuIndex
        RASA
        SubNo
        SubNoDisp
        Dsize
        AiteDsize
        Kaizyo
        NonUse
        BuzaiSubNo
        AiteID
        AiteSubNo
        AiteKigou
        X
        Y
    End Enum

    ''' <summary>
    ''' Called only from the Initialize branch of Activated, before any row is added.
    ''' </summary>
    Private Sub InitiailizeControl()
        Me.KeyPreview = True

        With Me.flexSetuzoku
            ' Only the header row remains. Columns given width 0 stay hidden but still hold the
            ' IDs and coordinates that OK_Button reads.
            .Rows.Count = 1
            .Cols.Count = 13
            ' Fixed columns = SubNoDisp + 1 = 3, so RASA, SubNo and SubNoDisp stay frozen on the
            ' left.
            .Cols.Fixed = setuzokuIndex.SubNoDisp + 1
            .Cols(setuzokuIndex.RASA).WidthDisplay = 44
            .Cols(setuzokuIndex.SubNo).WidthDisplay = 0
            .Cols(setuzokuIndex.BuzaiSubNo).WidthDisplay = 0
            .Cols(setuzokuIndex.AiteID).WidthDisplay = 0
            .Cols(setuzokuIndex.AiteSubNo).WidthDisplay = 0
            .Cols(setuzokuIndex.AiteKigou).WidthDisplay = 0
            .Cols(setuzokuIndex.X).WidthDisplay = 0
            .Cols(setuzokuIndex.Y).WidthDisplay = 0
        End With

        ' The backup grid gets the same shape as the main grid, so cells can be copied index for
        ' index.
        With Me.flexSetuzokuBak
            .Rows.Count = 1
            .Cols.Count = 13
            .Cols.Fixed = setuzokuIndex.SubNoDisp + 1
        End With

        ' Builds control arrays so loops over indexes 0 to 4 can pair each option button with its
        ' colour name.
        optColorCode(0) = optColorCode_0
        optColorCode(1) = optColorCode_1
        optColorCode(2) = optColorCode_2
        optColorCode(3) = optColorCode_3
        optColorCode(4) = optColorCode_4

        strColorName(0) = "Yellow"
        strColorName(1) = "Blue"
        strColorName(2) = "Cyan"
        strColorName(3) = "SandyBrown"
        strColorName(4) = "Pink"

    End Sub

    ''' <summary>
    ''' Does the full load only while Tag is "Initialize", which Load sets, so later re-activations
    ''' change nothing. During the load Tag is "InitStart", and the checkbox and colour handlers
    ''' return at once while Tag is not empty. Setting the checkboxes in code therefore neither
    ''' redraws nor sets mintKeizyouSw. Tag is cleared at the end.
    ''' </summary>
    Private Sub frmPropB_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim CP As Zukei = Nothing
        Dim lngCnt As Short = 999
        Dim intCnt As Short
        Dim strStr As String = ""
        Dim strAry() As String = {}
        Dim intFaceCnt_R As Short
        Dim intFaceCnt_L As Short
        Dim intFaceCnt_U As Short
        Dim intFaceCnt_D As Short
        Dim sngWk As Single = 0
        Dim i As Short
        Dim j As Short
        Dim k As Short = 0
        Dim intIdx As Short = 0
        Dim intRAFaceMax As Short = 0
        Dim strObj As String = ""
        Dim intRACnt As Short = 0
        Dim intSuuti As Short = 0
        Dim strFaceCnt_Buffer As String = ""
        Dim lngCntR As Short = 0
        Dim lngCntL As Short = 0
        Dim intSubCnt As Short = 0
        Dim intSubNo As Short = 0
        Dim intAiteSubNo As Short = 0
        Dim strText As String
        Dim intRASA As Short = 0

        If Me.Tag = "Initialize" Then
            Me.Tag = "InitStart"

            InitiailizeControl()

            ' Takes the first shape flagged blnSelect as the one being edited.
            For Each CP In mcolZukeis
                If CP.blnSelect = True Then
                    Exit For
                End If
            Next
            ' Fields used: 1 symbol code, 2 equipment type, 3 name, 5 body ID, 6 part ID, 7 part
            ' number, 10 shape type, 11 rotation, 12 special connection. A string of one field or
            ' none skips the whole load.
            intCnt = SplitStringByDelimiter(CP.strStrings, strAry, ",")
            If intCnt > 1 Then

                strStr = strAry(3) & " 品番：" & strAry(7)
                Me.Text = String.Format("{0} の情報", strStr)
                strStr = ""
                ' A scale of 0 is shown as 1 in the title.
                If CP.Scale_S = 0 Then
                    strStr = "1 倍"
                Else
                    strStr = CP.Scale_S & " 倍"
                End If
                Me.Text = Me.Text & "　　　　（シンボル描画倍率：" & strStr & "）"

                '本体番号、素材番号のセット
                mintHontaiID = strAry(5)
                Me.dintBuzaiID = strAry(6)
                Me.lblHinban.Text = strAry(7)
                Me.lblHinban.Tag = strAry(7)
                Me.mstrHinban = strAry(7)
                Me.MintKikiType = strAry(2)
                Me.MstrKigou = strAry(1)
                Me.mintShapeType = strAry(10)
                ' An 11-field string has indexes 0 to 10 only, so rotation defaults to 0. A string
                ' of 12 fields or fewer likewise leaves special connection at 0.
                If intCnt = 11 Then
                    Me.mintRotation = 0
                Else
                    Me.mintRotation = CIntSafty(strAry(11))
                End If
                If intCnt <= 12 Then
                    Me.mintTokusyu = 0
                Else
                    Me.mintTokusyu = CIntSafty(strAry(12))
                End If

                If Me.mintRotation = 0 Then
                    Me.chkRotation.Checked = False
                Else
                    Me.chkRotation.Checked = True
                End If
                If Me.mintTokusyu = 0 Then
                    Me.chkTokusyu.Checked = False
                Else
                    Me.chkTokusyu.Checked = True
                End If
                ' Only shape type 1 allows special connection. Any other type disables the
                ' checkbox and forces the flag to 0.
                If Me.mintShapeType = 1 Then
                    Me.chkTokusyu.Enabled = True
                Else
                    Me.chkTokusyu.Enabled = False
                    Me.chkTokusyu.Checked = False
                    Me.mintTokusyu = 0
                End If

                Me.mintKeizyouSw = 0

                Me.mstrColorCodeName = CP.strColorCodeName
                For intIdx = 0 To 4
                    If Me.strColorName(intIdx) = Me.mstrColorCodeName Then
                        Me.optColorCode(intIdx).Checked = True
                        Exit For
                    End If
                Next
                Me.Height = 470

                ' Selects this part's row in flexBuzai. intIdx keeps that row index, and the Dsize
                ' read below depends on it.
                For intIdx = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(intIdx, setBuzai.BuzaiID) = Me.dintBuzaiID Then
                        frmMain.flexBuzai.Row = intIdx
                        Exit For
                    End If
                Next

                strObj = strAry(3)

                Me.lblHinban.Text = Me.lblHinban.Text & vbCrLf & "  " & strObj
                Me.mstrHinmei = strObj
                Me.MintDsize = frmMain.flexBuzai.Item(intIdx, setBuzai.Dsize)
                ' Loads mintSize, which DispImage uses to fill the Dsize column.
                getSize(Me.mstrHinban)

                intRACnt = 1
                '枝管に反映
                Dim str As CellStyle = Me.flexSetuzoku.Styles.Add("emp")
                str.DataType = GetType(String)
                str = Me.flexSetuzoku.Styles.Add("bool")
                str.DataType = GetType(Boolean)
                str.ImageAlign = ImageAlignEnum.CenterCenter
                ' Adds one grid row per frmMain.flexPoint row whose column 0 is this part. Columns
                ' 6, 1, 7, 8 and 9 give Dsize, own sub number, partner ID, partner sub number and
                ' partner code. The RASA value copied from column 5 is overwritten right away: the
                ' first row is labelled the body side and every later row the terminal side.
                For intIdx = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(intIdx, 0) = Me.dintBuzaiID Then
                        '行追加
                        With Me.flexSetuzoku
                            .Rows.Count = .Rows.Count + 1
                            .Item(intRACnt, setuzokuIndex.RASA) = frmMain.flexPoint.Item(intIdx, 5)
                            .Item(intRACnt, setuzokuIndex.Dsize) = frmMain.flexPoint.Item(intIdx, 6)
                            .Item(intRACnt, setuzokuIndex.BuzaiSubNo) = frmMain.flexPoint.Item(intIdx, 1)
                            .Item(intRACnt, setuzokuIndex.AiteID) = frmMain.flexPoint.Item(intIdx, 7)
                            .Item(intRACnt, setuzokuIndex.AiteSubNo) = frmMain.flexPoint.Item(intIdx, 8)
                            .Item(intRACnt, setuzokuIndex.AiteKigou) = frmMain.flexPoint.Item(intIdx, 9)
                            If intRACnt = 1 Then
                                .Item(intRACnt, setuzokuIndex.RASA) = "本体側"
                            Else
                                .Item(intRACnt, setuzokuIndex.RASA) = "端末側"

                            End If
                            ' Sub numbers are given only when there are at least two terminal
                            ' rows. With rows 1, 2 and 3, row 2 only raises the count to 1. Row 3
                            ' then gets 2 and fills row 2 back with 1, and row 1 gets none. The
                            ' final count is passed to DispImage.
                            If intRACnt > 1 Then
                                intSubCnt = intSubCnt + 1
                                If intSubCnt > 1 Then
                                    .Item(intRACnt, setuzokuIndex.SubNo) = intSubCnt
                                    .Item(intRACnt, setuzokuIndex.SubNoDisp) = intSubCnt
                                    If intSubCnt = 2 Then .Item(intRACnt - 1, setuzokuIndex.SubNo) = intSubCnt - 1
                                    If intSubCnt = 2 Then .Item(intRACnt - 1, setuzokuIndex.SubNoDisp) = intSubCnt - 1
                                End If
                            End If
                            intRACnt = intRACnt + 1

                        End With
                    End If
                Next

                ' NonUse rule: a row gets a checkbox only when it has a sub number. It loses it
                ' again when special connection is on, when the shape type is 2 or 4, or when its
                ' sub number is 2. For example, with sub numbers 1 and 2 under shape type 1 and no
                ' special connection, only row 1 keeps a checkbox.
                For intIdx = 1 To Me.flexSetuzoku.Rows.Count - 1
                    intAiteSubNo = CIntSafty(Me.flexSetuzoku.Item(intIdx, setuzokuIndex.SubNo))

                    If intAiteSubNo >= 1 Then
                        '相手を有する場合
                        Me.flexSetuzoku.SetCellStyle(intIdx, setuzokuIndex.NonUse, "bool")
                        Me.flexSetuzoku.Item(intIdx, setuzokuIndex.NonUse) = False

                        If mintTokusyu = 1 Then
                            '特殊接続の場合
                            Me.flexSetuzoku.SetCellStyle(intIdx, setuzokuIndex.NonUse, "emp")
                            Me.flexSetuzoku.Item(intIdx, setuzokuIndex.NonUse) = ""
                        Else
                            If mintShapeType = 2 Or mintShapeType = 4 Then
                                '定型形状Y型、チーズ型の場合
                                Me.flexSetuzoku.SetCellStyle(intIdx, setuzokuIndex.NonUse, "emp")
                                Me.flexSetuzoku.Item(intIdx, setuzokuIndex.NonUse) = ""
                            Else
                                If CIntSafty(Me.flexSetuzoku.Item(intIdx, setuzokuIndex.SubNo)) = 2 Then
                                    '相手がD1本体側方とは接続不可
                                    Me.flexSetuzoku.SetCellStyle(intIdx, setuzokuIndex.NonUse, "emp")
                                    Me.flexSetuzoku.Item(intIdx, setuzokuIndex.NonUse) = ""
                                End If
                            End If
                        End If
                    Else
                        Me.flexSetuzoku.SetCellStyle(intIdx, setuzokuIndex.NonUse, "emp")
                        Me.flexSetuzoku.Item(intIdx, setuzokuIndex.NonUse) = ""

                    End If


                    ' A partner ID of 9999 sets NonUse to True even when the cell is styled "emp".
                    If Me.flexSetuzoku.Item(intIdx, setuzokuIndex.AiteID) = 9999 Then
                        Me.flexSetuzoku.Item(intIdx, setuzokuIndex.NonUse) = True
                    End If

                    ' The Kaizyo checkbox appears only for rows whose partner ID is neither 0 nor
                    ' 9999.
                    If Me.flexSetuzoku.Item(intIdx, setuzokuIndex.AiteID) = 0 Or
                        Me.flexSetuzoku.Item(intIdx, setuzokuIndex.AiteID) = 9999 Then
                        Me.flexSetuzoku.SetCellStyle(intIdx, setuzokuIndex.Kaizyo, "emp")
                    Else
                        Me.flexSetuzoku.SetCellStyle(intIdx, setuzokuIndex.Kaizyo, "bool")

                        ' Looks for the partner's flexPoint row: column 0 equals this row's
                        ' partner ID and column 8 equals this row's own sub number. From that row
                        ' it takes the partner Dsize, with 999 shown as その他, and the point
                        ' coordinates from columns 3 and 4 into the hidden X and Y columns.
                        For i = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint.Item(i, 0) = Me.flexSetuzoku.Item(intIdx, setuzokuIndex.AiteID) _
                                And frmMain.flexPoint.Item(i, 8) = Me.flexSetuzoku.Item(intIdx, setuzokuIndex.BuzaiSubNo) Then

                                '相手名
                                If frmMain.flexPoint.Item(i, 6) = 999 Then
                                    Me.flexSetuzoku.Item(intIdx, setuzokuIndex.AiteDsize) = "その他"
                                Else
                                    Me.flexSetuzoku.Item(intIdx, setuzokuIndex.AiteDsize) = frmMain.flexPoint.Item(i, 6)
                                End If
                                Me.flexSetuzoku.Item(intIdx, setuzokuIndex.X) = frmMain.flexPoint.Item(i, 3)
                                Me.flexSetuzoku.Item(intIdx, setuzokuIndex.Y) = frmMain.flexPoint.Item(i, 4)
                                Exit For
                            End If
                        Next
                    End If
                Next

                '作業用FlexGrid設定
                Me.flexSetuzokuBak.Rows.Count = Me.flexSetuzoku.Rows.Count
                Me.flexSetuzokuBak.Cols.Count = Me.flexSetuzoku.Cols.Count
                For i = 1 To Me.flexSetuzoku.Rows.Count - 1
                    For j = 0 To Me.flexSetuzoku.Cols.Count - 1
                        Me.flexSetuzokuBak.Item(i, j) = Me.flexSetuzoku.Item(i, j)
                    Next
                Next

                CP = Nothing

                Me.panZukei.Visible = True
                ' Mode 0 draws from the shape's stored connection data.
                DispImage(0, intSubCnt)

            End If

            Me.Tag = ""
            Me.OK_Button.Focus()
            mintInfoWindowSw = 1
        End If
    End Sub

    ''' <summary>
    ''' Saves the window position into L_W only after a full initialization. Load reuses it for the
    ''' next instance.
    ''' </summary>
    Private Sub frmPropB_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mintInfoWindowSw = 1 Then
            'メイン画面に座標を設定
            L_W.InfoLeft = Me.Location.X
            L_W.InfoTop = Me.Location.Y
        End If
    End Sub

    Private Sub frmPropB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' With a saved position, SetSubWindowPos places the window. Otherwise it goes just left of
        ' frmMain.Panel_0, bottom-aligned: X = Panel_0.X − Width, Y = Panel_0 bottom − Height.
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then
            Call SetSubWindowPos(Me, 0)
        Else
            Me.Location = New Point(frmMain.Panel_0.Location.X - Me.Width, frmMain.Panel_0.Location.Y + frmMain.Panel_0.Height - Me.Height)
        End If

        ' Arms the one-time load in Activated.
        Me.Tag = "Initialize"
    End Sub

    ''' <summary>
    ''' Applies the edits in a fixed order. First it rewrites the shape string and connection data
    ''' and repaints, so fresh point coordinates exist. It then rebuilds this part's flexPoint rows
    ''' and moves partner endpoints. Last it applies the release and NonUse choices and the colour.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim CP As Zukei = Nothing
        Dim CPWK As Zukei = Nothing
        Dim intSuuti As Short = 999
        Dim strStr As String = ""
        Dim strAry() As String = {}
        Dim strAry2() As String = {}
        ' Index of the current drawing in frmMain.leadMain, from the 1-based L_W.ZumenID.
        Dim lngID As Short = CShort(L_W.ZumenID - 1)
        Dim sngDevMin As Single = 1
        Dim i As Short = 0
        Dim intCnt As Short
        Dim intCntW As Short
        Dim intLoop As Short
        Dim intBuzaiIDCtr As Short
        Dim intSetSakiSubCtr As Short
        Dim j As Short
        Dim k As Short
        Dim lng As Short
        Dim m As Short
        Dim intRACnt As Short = 0
        Dim intOtherRACnt As Short = 0
        Dim strColorCodeName As String
        Dim intSubCnt As Short = 0
        Dim intAiteSubNo As Short = 0

        ' Reads DevMin for the part from tbl_Dev. Apostrophes are doubled so the part number stays
        ' inside the quoted literal. The last non-null value wins, and with no row the value stays
        ' 1.
        gcmdMst.CommandText = ("select * from tbl_Dev WHERE Hinban='" & Replace(Me.mstrHinban, "'", "''") & "' Order by Hinban")
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read
            If IsDBNull(gdbRDMst("DevMin")) = False Then
                sngDevMin = gdbRDMst("DevMin")
            End If
        Loop
        gdbRDMst.Close()

        ' Both branches count the rows that have a sub number (intRACnt) and those whose NonUse
        ' checkbox is in effect and ticked (intOtherRACnt). The style is checked first, so True
        ' left in an "emp" cell by the 9999 rule is not counted.
        If sngDevMin < 1 Then
            'Dev違い
            '内容見直し⇒枝管本数は設定分カウント
            '       　　内容が変わっていたら角度も見直し（その他にした場合などのため）
            For intCnt = 1 To Me.flexSetuzoku.Rows.Count - 1
                intAiteSubNo = CIntSafty(Me.flexSetuzoku.Item(intCnt, setuzokuIndex.SubNo))

                If intAiteSubNo >= 1 Then
                    '相手を有する場合
                    '不使用が指定されていない場合、使用有り
                    If Me.flexSetuzoku.GetCellStyle(intCnt, setuzokuIndex.NonUse).Name <> "emp" AndAlso Me.flexSetuzoku.Item(intCnt, setuzokuIndex.NonUse) = True Then
                        intOtherRACnt = intOtherRACnt + 1
                    End If
                    intRACnt = intRACnt + 1
                End If
            Next
        Else
            For intCnt = 1 To Me.flexSetuzoku.Rows.Count - 1
                intAiteSubNo = CIntSafty(Me.flexSetuzoku.Item(intCnt, setuzokuIndex.SubNo))

                If intAiteSubNo >= 1 Then
                    '相手を有する場合
                    '不使用が指定できない場合、使用有り
                    If Me.flexSetuzoku.GetCellStyle(intCnt, setuzokuIndex.NonUse).Name = "emp" Then
                    Else
                        If Me.flexSetuzoku.Item(intCnt, setuzokuIndex.NonUse) = True Then
                            intOtherRACnt = intOtherRACnt + 1
                        End If
                    End If
                    intRACnt = intRACnt + 1
                End If
            Next
        End If

        ' Finds the selected shape again and keeps its type in intSuuti.
        For Each CP In mcolZukeis
            If CP.blnSelect = True Then
                intSuuti = CP.intType
                Exit For
            End If
        Next
        intCnt = SplitStringByDelimiter(CP.strStrings, strAry, ",")
        ' With one field or none there is nothing to edit, so the form closes without writing.
        If intCnt <= 1 Then
            CP = Nothing
            Me.Close()
            Exit Sub
        End If

        mintHontaiID = strAry(5)
        Me.dintBuzaiID = strAry(6)

        ' Selects this part's rows in flexSystem and flexBuzai. intLoop is left on the flexBuzai
        ' row that the write-back below updates.
        For intLoop = 1 To frmMain.flexSystem.Rows.Count - 1
            If frmMain.flexSystem.Item(intLoop, setSystem.BuzaiID) = Me.dintBuzaiID Then
                frmMain.flexSystem.Row = intLoop
                Exit For
            End If
        Next
        For intLoop = 1 To frmMain.flexBuzai.Rows.Count - 1
            If frmMain.flexBuzai.Item(intLoop, setBuzai.BuzaiID) = Me.dintBuzaiID Then
                frmMain.flexBuzai.Row = intLoop
                Exit For
            End If
        Next


        ' Rewrites the shape when the part number changed or either checkbox was toggled.
        ' mintDuctCalc on the main form is reset to 0 first.
        If Me.mstrHinban <> Me.lblHinban.Tag _
                Or Me.mintKeizyouSw = 1 Then
            '品番が変わった場合
            frmMain.mintDuctCalc = 0

            ' Pads short strings so indexes 11 and 12 exist. An 11-field string gets ",," and
            ' splits into 13 fields, a 12-field string gets ",".
            If intCnt = 11 Then
                CP.strStrings = CP.strStrings & ",,"
                intCnt = SplitStringByDelimiter(CP.strStrings, strAry, ",")
            ElseIf intCnt = 12 Then
                CP.strStrings = CP.strStrings & ","
                intCnt = SplitStringByDelimiter(CP.strStrings, strAry, ",")

            End If

            strAry(7) = Me.mstrHinban
            strAry(2) = Me.MintKikiType
            strAry(1) = Me.MstrKigou
            strAry(3) = Me.mstrHinmei

            strStr = Me.mintShapeType
            If CIntSafty(strStr) = 0 Then Me.mintShapeType = 1

            strAry(10) = Me.mintShapeType

            strAry(11) = Me.mintRotation
            strAry(12) = Me.mintTokusyu

            ' With special connection, point 0 takes duct2 and points 1 and 2 take duct and duct1.
            ' This matches the row order DispImage shows.
            If Me.mintTokusyu = 1 Then
                CP.ConPointWork(0).Dsize = Me.mintSize(2)
                CP.ConPointWork(1).Dsize = Me.mintSize(0)
                CP.ConPointWork(2).Dsize = Me.mintSize(1)
            Else
                CP.ConPointWork(0).Dsize = Me.mintSize(0)
                CP.ConPointWork(1).Dsize = Me.mintSize(1)
                CP.ConPointWork(2).Dsize = Me.mintSize(2)
            End If

            ' Joins the fields again with commas between them and none at the end.
            CP.strStrings = ""
            For i = 0 To intCnt - 1
                CP.strStrings = CP.strStrings & strAry(i)
                If i = intCnt - 1 Then
                Else
                    CP.strStrings = CP.strStrings & ","
                End If
            Next
            CP.strHinban = Me.mstrHinban


            frmMain.flexBuzai.Item(intLoop, setBuzai.Hinban) = Me.mstrHinban
            frmMain.flexBuzai.Item(intLoop, setBuzai.Dsize) = Me.MintDsize

            ' When only a checkbox changed on the same part, the shape's connection points and
            ' face counts are kept. Otherwise the drawn positions are zeroed and the form's
            ' working points copied in. The special-connection Dsize order is applied again
            ' because that copy overwrote it.
            If Me.mstrHinban = Me.lblHinban.Tag And Me.mintKeizyouSw = 1 Then
            Else
                For i = 0 To 19
                    CP.RAPointWork(i).X = 0
                    CP.RAPointWork(i).Y = 0

                    CP.ConPointWork(i) = Me.ConPointWork(i)
                Next
                If Me.mintTokusyu = 1 Then
                    CP.ConPointWork(0).Dsize = Me.mintSize(2)
                    CP.ConPointWork(1).Dsize = Me.mintSize(0)
                    CP.ConPointWork(2).Dsize = Me.mintSize(1)
                End If

                CP.intFaceCnt_R = Me.mintFaceCnt_R
                CP.intFaceCnt_L = Me.mintFaceCnt_L
                CP.intFaceCnt_U = Me.mintFaceCnt_U
                CP.intFaceCnt_D = Me.mintFaceCnt_D
            End If

            ' Repaints the current drawing. The loops below read RAPointWork after this and skip
            ' any point whose X is 0.
            frmMain.leadMain(lngID).ForceRepaint()

            intRACnt = 1

            ' Point k always maps to grid row k + 1, because the row counter advances even for
            ' skipped points.
            For k = 0 To 19
                If CP.RAPointWork(k).X > 0 Then
                    Me.flexSetuzoku.Item(intRACnt, setuzokuIndex.X) = CP.RAPointWork(k).X
                    Me.flexSetuzoku.Item(intRACnt, setuzokuIndex.Y) = CP.RAPointWork(k).Y
                End If
                intRACnt = intRACnt + 1
            Next

            'plannigする前に配管接続点座標を削除
            For i = frmMain.flexPoint.Rows.Count - 1 To 1 Step -1
                If frmMain.flexPoint.Item(i, 0) = Me.dintBuzaiID Then
                    frmMain.flexPoint.RemoveItem(i)
                End If
            Next

            ' Adds one flexPoint row per drawn point i: part ID, sub number i + 1, symbol code, X
            ' and Y, Syu and Dsize. Partner ID, partner sub number and partner code come from grid
            ' row i + 1, columns 8 to 10.
            For i = 0 To 20
                intSuuti = i + 1
                If CP.RAPointWork(i).X > 0 Then
                    '行追加
                    With frmMain.flexPoint
                        .Rows.Count = .Rows.Count + 1
                        lng = .Rows.Count - 1
                        .Item(lng, 0) = Me.dintBuzaiID
                        .Item(lng, 1) = i + 1
                        .Item(lng, 2) = CP.strKigou
                        .Item(lng, 3) = CP.RAPointWork(i).X
                        .Item(lng, 4) = CP.RAPointWork(i).Y
                        .Item(lng, 5) = CP.ConPointWork(i).Syu
                        .Item(lng, 6) = CP.ConPointWork(i).Dsize

                        .Item(lng, 7) = Me.flexSetuzoku.Item(intSuuti, 8)
                        .Item(lng, 8) = Me.flexSetuzoku.Item(intSuuti, 9)
                        .Item(lng, 9) = Me.flexSetuzoku.Item(intSuuti, 10)

                    End With
                End If
            Next

            Dim intRASChg As Short = 0
            Dim intSubNo As Short = 0

            ' For each row with a partner, finds the partner's flexPoint row by ID and sub number.
            ' It stores that row's old X and Y, then overwrites them with this part's new
            ' coordinates from grid columns 11 and 12.
            For intCnt = 1 To Me.flexSetuzoku.Rows.Count - 1
                If Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteID) > 0 Then
                    intBuzaiIDCtr = Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteID)
                    intSetSakiSubCtr = Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteSubNo)

                    For intLoop = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(intLoop, 0) = intBuzaiIDCtr And _
                        frmMain.flexPoint.Item(intLoop, 1) = intSetSakiSubCtr Then
                            intRASChg = frmMain.flexPoint.Item(intLoop, 3)
                            intSubNo = frmMain.flexPoint.Item(intLoop, 4)

                            frmMain.flexPoint.Item(intLoop, 3) = Me.flexSetuzoku.Item(intCnt, 11)
                            frmMain.flexPoint.Item(intLoop, 4) = Me.flexSetuzoku.Item(intCnt, 12)

                            ' Moves the matching end of every shape whose field 6 is the partner
                            ' ID. If (lngValue1, lngValue2) equals the old point, that pair takes
                            ' the new one; otherwise (lngValue3, lngValue4) is tried. For example,
                            ' an end at (120, 40) follows the point to (130, 40).
                            For Each CPWK In mcolZukeis
                                intCntW = SplitStringByDelimiter(CPWK.strStrings, strAry2, ",")
                                If intCntW > 1 Then
                                    If CDbl(strAry2(6)) = intBuzaiIDCtr Then
                                        If intRASChg = CPWK.lngValue1 And intSubNo = CPWK.lngValue2 Then
                                            CPWK.lngValue1 = frmMain.flexPoint.Item(intLoop, 3)
                                            CPWK.lngValue2 = frmMain.flexPoint.Item(intLoop, 4)
                                            Exit For
                                        ElseIf intRASChg = CPWK.lngValue3 And intSubNo = CPWK.lngValue4 Then
                                            CPWK.lngValue3 = frmMain.flexPoint.Item(intLoop, 3)
                                            CPWK.lngValue4 = frmMain.flexPoint.Item(intLoop, 4)
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next CPWK
                            CPWK = Nothing
                        End If
                    Next
                End If
            Next
        End If

        ' A ticked Kaizyo cuts the link both ways. The partner point's row and any row pointing at
        ' that partner point both get partner ID 0, sub number 0 and an empty code.
        For intCnt = 1 To Me.flexSetuzoku.Rows.Count - 1
            If Me.flexSetuzoku.Item(intCnt, setuzokuIndex.Kaizyo) = True Then

                intBuzaiIDCtr = Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteID)
                intSetSakiSubCtr = Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteSubNo)

                For intLoop = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(intLoop, 0) = intBuzaiIDCtr And
                        frmMain.flexPoint.Item(intLoop, 1) = intSetSakiSubCtr Then
                        frmMain.flexPoint.Item(intLoop, 7) = 0
                        frmMain.flexPoint.Item(intLoop, 8) = 0
                        frmMain.flexPoint.Item(intLoop, 9) = ""
                    End If
                    If frmMain.flexPoint.Item(intLoop, 7) = intBuzaiIDCtr And
                        frmMain.flexPoint.Item(intLoop, 8) = intSetSakiSubCtr Then
                        frmMain.flexPoint.Item(intLoop, 7) = 0
                        frmMain.flexPoint.Item(intLoop, 8) = 0
                        frmMain.flexPoint.Item(intLoop, 9) = ""
                    End If
                Next
            End If
        Next

        ' NonUse handling per row. With no checkbox in effect, a 9999 partner on this part's own
        ' point is cleared. A ticked box clears the partner's link and marks this part's point
        ' with 9999, 0 and "Z". An unticked box clears an existing 9999 mark.
        For intCnt = 1 To Me.flexSetuzoku.Rows.Count - 1
            intBuzaiIDCtr = Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteID)
            intSetSakiSubCtr = Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteSubNo)

            If Me.flexSetuzoku.GetCellStyle(intCnt, setuzokuIndex.NonUse).Name = "emp" Then
                If intBuzaiIDCtr = 9999 Then
                    For intLoop = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(intLoop, 0) = Me.dintBuzaiID Then
                            If frmMain.flexPoint.Item(intLoop, 1) = Me.flexSetuzoku.Item(intCnt, setuzokuIndex.BuzaiSubNo) Then
                                frmMain.flexPoint.Item(intLoop, 7) = 0
                                frmMain.flexPoint.Item(intLoop, 8) = 0
                                frmMain.flexPoint.Item(intLoop, 9) = ""
                            End If
                        End If
                    Next
                End If
            ElseIf Me.flexSetuzoku.Item(intCnt, setuzokuIndex.NonUse) = True Then
                For intLoop = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(intLoop, 0) = intBuzaiIDCtr And
                        frmMain.flexPoint.Item(intLoop, 1) = intSetSakiSubCtr Then
                        frmMain.flexPoint.Item(intLoop, 7) = 0
                        frmMain.flexPoint.Item(intLoop, 8) = 0
                        frmMain.flexPoint.Item(intLoop, 9) = ""
                    End If
                    If frmMain.flexPoint.Item(intLoop, 0) = Me.dintBuzaiID And
                        frmMain.flexPoint.Item(intLoop, 1) = Me.flexSetuzoku.Item(intCnt, setuzokuIndex.BuzaiSubNo) Then
                        frmMain.flexPoint.Item(intLoop, 7) = 9999
                        frmMain.flexPoint.Item(intLoop, 8) = 0
                        frmMain.flexPoint.Item(intLoop, 9) = "Z"
                    End If
                Next
            Else
                If intBuzaiIDCtr = 9999 Then
                    For intLoop = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(intLoop, 0) = Me.dintBuzaiID Then
                            If frmMain.flexPoint.Item(intLoop, 1) = Me.flexSetuzoku.Item(intCnt, setuzokuIndex.BuzaiSubNo) Then
                                frmMain.flexPoint.Item(intLoop, 7) = 0
                                frmMain.flexPoint.Item(intLoop, 8) = 0
                                frmMain.flexPoint.Item(intLoop, 9) = ""
                            End If
                        End If
                    Next
                End If
            End If
        Next

        ' Takes the first checked colour. The shape is changed only when it differs from the
        ' colour read at activation.
        strColorCodeName = ""
        For i = 0 To 4
            If Me.optColorCode(i).Checked = True Then
                strColorCodeName = Me.strColorName(i)
                Exit For
            End If
        Next

        If Me.mstrColorCodeName <> strColorCodeName Then
            CP.strColorCodeName = strColorCodeName
        End If

        CP = Nothing
        Me.Close()

    End Sub
    ''' <summary>
    ''' Replaces the part number. Afterwards the connection rows are rebuilt from the database
    ''' sizes. The partner data of the old rows carries over by position, and the preview is redrawn
    ''' from the form's working data.
    ''' </summary>
    Private Sub cmdHinban_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHinban.Click
        Dim CP As Zukei = Nothing
        Dim strHinbanBackUp As String = ""
        Dim strStr() As String = {}
        Dim RASAcnt As Short
        Dim strMach As String
        Dim strObj As String
        Dim ret As Short
        Dim intCnt As Short
        Dim intCnt2 As Short
        Dim intSetSakiX As Short
        Dim intSetSakiY As Short
        Dim intSetSakiBuzaiID As Short
        Dim intSetSakiSub As Short
        Dim k As Short
        Dim intSuuti As Short
        Dim intBakRow As Short
        Dim intSetuzokuCnt As Short
        Dim intRACnt As Short
        Dim strAiteSubNo As String
        Dim intAiteSubNo As Short
        Dim i As Short

        For Each CP In mcolZukeis
            If CP.blnSelect = True Then
                Exit For
            End If
        Next

        ' Looks for the flexSymbol row whose height flag, Kaizyo and Dsize columns equal fields 4,
        ' 2 and 1 of the shape string, and makes it current before the selection dialog opens.
        intCnt = SplitStringByDelimiter(CP.strStrings, strStr, ",")
        Debug.Print(frmMain.flexSymbol.Row)
        'frmMain.flexSymbol.Rowで該当行を確定
        If intCnt > 1 Then
            For intCnt2 = 1 To frmMain.flexSymbol.Rows.Count - 1
                If frmMain.flexSymbol.Item(intCnt2, setSymbol.Sub_Height_Flg) = strStr(4) Then
                    If frmMain.flexSymbol.Item(intCnt2, setSymbol.Sub_Kaizyo) = strStr(2) Then
                        If frmMain.flexSymbol.Item(intCnt2, setSymbol.Sub_Dsize) = strStr(1) Then
                            frmMain.flexSymbol.Row = intCnt2
                            Exit For
                        End If
                    End If
                End If
            Next intCnt2
        End If

        '品番選択
        ret = frmHinSelect.ShowDialog()
        'キャンセルが選択された
        If ret = 2 Then
            frmHinSelect.Dispose()
            Exit Sub
        End If
        '選択品番が当品番と同じ
        If frmHinSelect.MstrHinban = Me.mstrHinban Then
            frmHinSelect.Dispose()
            Exit Sub
        End If
        '品番表示
        Me.MintKikiType = frmHinSelect.MintKikiType
        Me.MintDsize = frmHinSelect.MintDsize
        Me.MstrKigou = frmHinSelect.MstrKigou
        '
        strHinbanBackUp = frmHinSelect.MstrHinban
        Me.lblHinban.Text = strHinbanBackUp
        Me.mstrHinban = strHinbanBackUp

        'シンボル名称
        strMach = ""
        ' intCnt2 is 0 when the field list was too short to search flexSymbol, and past the last
        ' row when no row matched; the name then comes from field 3.
        If intCnt2 <> 0 AndAlso intCnt2 < frmMain.flexSymbol.Rows.Count Then
            strMach = frmMain.flexSymbol.Item(intCnt2, setSymbol.Sub_Kiki)
        Else
            strMach = strStr(3)
        End If
        Me.lblHinban.Text = Me.lblHinban.Text & vbCrLf & "  " & strMach
        Me.mstrHinmei = strMach

        '品番の材質、Ｄ、幅、フェイス数をDBから取得
        getSize(Me.mstrHinban)
        Me.mintShapeType = frmHinSelect.MintShapeType
        If Me.mintShapeType <> 1 Then
            Me.mintTokusyu = 0
        End If
        If Me.mintRotation = 0 Then
            Me.chkRotation.Checked = False
        Else
            Me.chkRotation.Checked = True
        End If
        If Me.mintTokusyu = 0 Then
            Me.chkTokusyu.Checked = False
        Else
            Me.chkTokusyu.Checked = True
        End If
        If Me.mintShapeType = 1 Then
            Me.chkTokusyu.Enabled = True
        Else
            Me.chkTokusyu.Enabled = False
            Me.chkRotation.Checked = False
        End If

        frmHinSelect.Dispose()

        ' Clears the working points and face counts before reading the new part's branch sizes.
        Me.mintFaceCnt_R = 0
        Me.mintFaceCnt_L = 0
        Me.mintFaceCnt_U = 0
        Me.mintFaceCnt_D = 0
        For i = 0 To 19
            Me.ConPointWork(i).Face = ""
            Me.ConPointWork(i).Dsize = 0
            Me.ConPointWork(i).Syu = ""
        Next

        ' Uses only the first matching row, because of Exit Do. Non-null columns fill consecutive
        ' slots: duct as face L, then duct1, duct2 and duct3 as face R. For example, with duct1
        ' empty, duct goes to slot 0 and duct2 to slot 1.
        gcmdMst.CommandText = ("select * from tbl_branchY_V WHERE PN_branchY='" & Replace(Me.mstrHinban, "'", "''") & "' Order by PN_branchY")
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read
            If IsDBNull(gdbRDMst("duct")) = False Then
                i = 0
                Me.ConPointWork(i).Face = "L"
                Me.ConPointWork(i).Dsize = gdbRDMst("duct")
                Me.mintFaceCnt_L = Me.mintFaceCnt_L + 1
                i = i + 1
            End If
            If IsDBNull(gdbRDMst("duct1")) = False Then
                Me.ConPointWork(i).Face = "R"
                Me.ConPointWork(i).Dsize = gdbRDMst("duct1")
                Me.mintFaceCnt_R = Me.mintFaceCnt_R + 1
                i = i + 1
            End If
            If IsDBNull(gdbRDMst("duct2")) = False Then
                Me.ConPointWork(i).Face = "R"
                Me.ConPointWork(i).Dsize = gdbRDMst("duct2")
                Me.mintFaceCnt_R = Me.mintFaceCnt_R + 1
                i = i + 1
            End If
            If IsDBNull(gdbRDMst("duct3")) = False Then
                Me.ConPointWork(i).Face = "R"
                Me.ConPointWork(i).Dsize = gdbRDMst("duct3")
                Me.mintFaceCnt_R = Me.mintFaceCnt_R + 1
                i = i + 1
            End If
            Exit Do
        Loop
        gdbRDMst.Close()

        '枝管に反映
        intRACnt = 1
        Dim str As CellStyle = Me.flexSetuzoku.Styles.Add("emp")
        str.DataType = GetType(String)
        str = Me.flexSetuzoku.Styles.Add("bool")
        str.DataType = GetType(Boolean)
        str.ImageAlign = ImageAlignEnum.CenterCenter

        intSetSakiSub = 0
        intSetuzokuCnt = 0
        intBakRow = 0
        ' Keeps only the header row, then adds one row per working point with a Dsize above 0. Syu
        ' is empty after the reset, so RASA is labelled right away: the body side first, the
        ' terminal side after.
        Me.flexSetuzoku.Rows.Count = 1

        For i = 0 To 19
            If Me.ConPointWork(i).Dsize > 0 Then
                '行追加
                With Me.flexSetuzoku
                    .Rows.Count = .Rows.Count + 1
                    .Item(intRACnt, setuzokuIndex.RASA) = Me.ConPointWork(i).Syu
                    .Item(intRACnt, setuzokuIndex.Dsize) = Me.ConPointWork(i).Dsize

                    If intRACnt = 1 Then
                        .Item(intRACnt, setuzokuIndex.RASA) = "本体側"
                    Else
                        .Item(intRACnt, setuzokuIndex.RASA) = "端末側"
                    End If
                    intRACnt = intRACnt + 1
                End With
            End If
        Next

        ' Numbers the terminal rows the same way as Activated: sub numbers only when there are at
        ' least two terminal rows, with the first one filled back to 1.
        For intCnt = 1 To Me.flexSetuzoku.Rows.Count - 1
            If intCnt > 1 Then
                intSetuzokuCnt = intSetuzokuCnt + 1
                If intSetuzokuCnt > 1 Then
                    Me.flexSetuzoku.Item(intCnt, setuzokuIndex.SubNo) = intSetuzokuCnt
                    Me.flexSetuzoku.Item(intCnt, setuzokuIndex.SubNoDisp) = intSetuzokuCnt
                    If intSetuzokuCnt = 2 Then
                        Me.flexSetuzoku.Item(intCnt - 1, setuzokuIndex.SubNo) = intSetuzokuCnt - 1
                        Me.flexSetuzoku.Item(intCnt - 1, setuzokuIndex.SubNoDisp) = intSetuzokuCnt - 1
                    End If
                End If
            End If
        Next

        ' Copies the partner columns from the activation snapshot by row position. New rows past
        ' the snapshot's last row keep empty partner data.
        For intCnt = 1 To Me.flexSetuzoku.Rows.Count - 1
            If intCnt < Me.flexSetuzokuBak.Rows.Count Then
                intBakRow = intCnt
                Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteDsize) = Me.flexSetuzokuBak.Item(intBakRow, setuzokuIndex.AiteDsize)
                Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteID) = Me.flexSetuzokuBak.Item(intBakRow, setuzokuIndex.AiteID)
                Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteSubNo) = Me.flexSetuzokuBak.Item(intBakRow, setuzokuIndex.AiteSubNo)
                Me.flexSetuzoku.Item(intCnt, setuzokuIndex.X) = Me.flexSetuzokuBak.Item(intBakRow, setuzokuIndex.X)
                Me.flexSetuzoku.Item(intCnt, setuzokuIndex.Y) = Me.flexSetuzokuBak.Item(intBakRow, setuzokuIndex.Y)
                Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteKigou) = Me.flexSetuzokuBak.Item(intBakRow, setuzokuIndex.AiteKigou)
                Me.flexSetuzoku.Item(intCnt, setuzokuIndex.BuzaiSubNo) = Me.flexSetuzokuBak.Item(intBakRow, setuzokuIndex.BuzaiSubNo)
            End If

        Next

        ' Applies the same NonUse and Kaizyo rules and partner look-up as Activated, so the grid
        ' behaves alike after a part change.
        For intCnt = 1 To Me.flexSetuzoku.Rows.Count - 1
            intAiteSubNo = CIntSafty(Me.flexSetuzoku.Item(intCnt, setuzokuIndex.SubNo))

            If intAiteSubNo >= 1 Then
                '相手を有する場合
                Me.flexSetuzoku.SetCellStyle(intCnt, setuzokuIndex.NonUse, "bool")
                Me.flexSetuzoku.Item(intCnt, setuzokuIndex.NonUse) = False

                If mintTokusyu = 1 Then
                    Me.flexSetuzoku.SetCellStyle(intCnt, setuzokuIndex.NonUse, "emp")
                    Me.flexSetuzoku.Item(intCnt, setuzokuIndex.NonUse) = ""
                Else
                    If mintShapeType = 2 Or mintShapeType = 4 Then
                        Me.flexSetuzoku.SetCellStyle(intCnt, setuzokuIndex.NonUse, "emp")
                        Me.flexSetuzoku.Item(intCnt, setuzokuIndex.NonUse) = ""
                    Else
                        intAiteSubNo = CIntSafty(Me.flexSetuzoku.Item(intCnt, setuzokuIndex.SubNo))
                        If intAiteSubNo = 2 Then
                            '相手がD1本体側方とは接続不可
                            Me.flexSetuzoku.SetCellStyle(intCnt, setuzokuIndex.NonUse, "emp")
                            Me.flexSetuzoku.Item(intCnt, setuzokuIndex.NonUse) = ""
                        End If
                    End If
                End If
            Else
                Me.flexSetuzoku.SetCellStyle(intCnt, setuzokuIndex.NonUse, "emp")
                Me.flexSetuzoku.Item(intCnt, setuzokuIndex.NonUse) = ""

            End If

            If Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteID) = 9999 Then
                Me.flexSetuzoku.Item(intCnt, setuzokuIndex.NonUse) = True
            End If

            If Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteID) = 0 Or
                Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteID) = 9999 Then
                Me.flexSetuzoku.SetCellStyle(intCnt, setuzokuIndex.Kaizyo, "emp")
            Else
                Me.flexSetuzoku.SetCellStyle(intCnt, setuzokuIndex.Kaizyo, "bool")

                '相手のD, SubNoに該当する開口径
                For i = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(i, 0) = Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteID) And
                        frmMain.flexPoint.Item(i, 8) = Me.flexSetuzoku.Item(intCnt, setuzokuIndex.BuzaiSubNo) Then
                        '相手名
                        If frmMain.flexPoint.Item(i, 6) = 999 Then
                            Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteDsize) = "その他"
                        Else
                            Me.flexSetuzoku.Item(intCnt, setuzokuIndex.AiteDsize) = frmMain.flexPoint.Item(i, 6)
                        End If
                        Me.flexSetuzoku.Item(intCnt, setuzokuIndex.X) = frmMain.flexPoint.Item(i, 3)
                        Me.flexSetuzoku.Item(intCnt, setuzokuIndex.Y) = frmMain.flexPoint.Item(i, 4)
                        Exit For
                    End If
                Next
            End If
        Next

        Me.panZukei.Visible = True
        ' Mode 1 draws with the form's working points and the replaced fields.
        DispImage(1, intSetuzokuCnt)

        Me.OK_Button.Focus()

    End Sub

    Private Sub cboNotch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only returns focus to the OK button.
        Me.OK_Button.Focus()
    End Sub

    Private Sub cboFloor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.OK_Button.Focus()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Draws a preview of the selected shape into picZukei through a temporary Zukei. Mode 0 or 20
    ''' uses the shape's stored points and face counts. Mode 3 uses them with the form's replaced
    ''' fields, and mode 1 or 21 uses the form's working points and fields. Modes 20 and above take
    ''' the colour from the option buttons. Afterwards the grid rows 1 to 3 are relabelled and their
    ''' sizes refilled.
    ''' </summary>
    Private Sub DispImage(ByVal intSW As Short, ByVal intRACnt As Short)
        Dim DC As Integer
        Dim X As Short
        Dim Y As Short
        Dim space As Short
        Dim ret As Short
        Dim intCHGFACE As Short
        Dim strAry() As String = {}
        Dim CP As Zukei = Nothing
        Dim CPWK As New Zukei
        Dim strBuffer As String
        Dim intSPKSHC As Short
        Dim NISE As Integer
        Dim intFDSVCT As Short
        Dim strCNT As String
        Dim intCnt As Short
        Dim i As Short
        Dim intSuuti As Short
        Dim intBasePoint As Short
        Dim J As Short
        Dim k As Short
        Dim sngRatio As Single
        Dim lngOffsetX As Integer
        Dim lngOffsetY As Integer
        Dim intBackupRotation As Short
        Dim intBackupTokusyu As Short

        ' Saves the global ratio and offsets, which are overridden for the preview and restored
        ' afterwards.
        sngRatio = L_W.Ratio
        lngOffsetX = L_W.OffsetX
        lngOffsetY = L_W.OffsetY

        ' The new bitmap is assigned before the old image is disposed, so the picture box never
        ' points at a disposed image.
        Dim imgOld As System.Drawing.Image = picZukei.Image
        picZukei.Image = New Bitmap(picZukei.Width, picZukei.Height)
        If imgOld IsNot Nothing Then imgOld.Dispose()
        Dim g As Graphics = Graphics.FromImage(picZukei.Image)

        ' Draw renders through a device context. ReleaseHdc must run before the Graphics is
        ' disposed.
        DC = g.GetHdc

        L_W.OffsetX = 0
        L_W.OffsetY = 0

        '図の表示
        For Each CP In mcolZukeis
            If CP.blnSelect Then
                Exit For
            End If
        Next

        '図形情報のセット
        CPWK = New Zukei
        CPWK.intType = CP.intType
        CPWK.lngValue1 = 20
        CPWK.lngValue2 = 20
        CPWK.lngValue5 = CP.lngValue5
        CPWK.lngValue6 = 270
        CPWK.sngValue9 = 1

        CPWK.strStrings = CP.strStrings
        If intSW = 0 Or intSW = 20 Then
            CPWK.ConPointWork = CP.ConPointWork
            CPWK.intFaceCnt_D = CP.intFaceCnt_D
            CPWK.intFaceCnt_L = CP.intFaceCnt_L
            CPWK.intFaceCnt_R = CP.intFaceCnt_R
            CPWK.intFaceCnt_U = CP.intFaceCnt_U
        ElseIf intSW = 1 Or intSW = 21 Or intSW = 3 Then
            If intSW = 3 Then
                CPWK.ConPointWork = CP.ConPointWork
                CPWK.intFaceCnt_D = CP.intFaceCnt_D
                CPWK.intFaceCnt_L = CP.intFaceCnt_L
                CPWK.intFaceCnt_R = CP.intFaceCnt_R
                CPWK.intFaceCnt_U = CP.intFaceCnt_U
            Else
                CPWK.ConPointWork = Me.ConPointWork
                CPWK.intFaceCnt_D = Me.mintFaceCnt_D
                CPWK.intFaceCnt_L = Me.mintFaceCnt_L
                CPWK.intFaceCnt_R = Me.mintFaceCnt_R
                CPWK.intFaceCnt_U = Me.mintFaceCnt_U
            End If

            ' Replaces fields 1, 2, 3, 7 and 10 to 12 with the form's values, then joins the
            ' string again.
            intCnt = SplitStringByDelimiter(CPWK.strStrings, strAry, ",")
            strAry(7) = Me.mstrHinban
            strAry(2) = Me.MintKikiType
            strAry(1) = Me.MstrKigou
            strAry(3) = Me.mstrHinmei

            strCNT = Me.mintShapeType
            ' A shape type of 0 becomes 1 and also resets the form's rotation and
            ' special-connection flags.
            If CIntSafty(strCNT) = 0 Then
                Me.mintShapeType = 1
                Me.mintRotation = 0
                Me.mintTokusyu = 0
            End If

            strAry(10) = Me.mintShapeType
            strAry(11) = Me.mintRotation
            strAry(12) = Me.mintTokusyu
            CPWK.strStrings = ""
            For i = 0 To intCnt - 1
                CPWK.strStrings = CPWK.strStrings & strAry(i)
                If i = intCnt - 1 Then
                Else
                    CPWK.strStrings = CPWK.strStrings & ","
                End If
            Next
        End If

        '本体
        intCHGFACE = 1
        intSPKSHC = 0
        intFDSVCT = 0

        ' Parses the final string again. Field 10 is the shape type, field 11 rotation and field
        ' 12 special connection, with each defaulting to 0 when the string is too short. Special
        ' connection changes lngValue6 from 270 to 180.
        intCnt = SplitStringByDelimiter(CPWK.strStrings, strAry, ",")
        intCHGFACE = strAry(10)
        If intCnt = 11 Then
            intSPKSHC = 0
        Else
            intSPKSHC = CIntSafty(strAry(11))
        End If

        If intCnt <= 12 Then
            intFDSVCT = 0
        Else
            intFDSVCT = CIntSafty(strAry(12))
        End If

        If intFDSVCT = 1 Then
            CPWK.lngValue6 = 180
        End If

        NISE = CPWK.lngValue5
        CPWK.sngValue9 = 1.8

        CPWK.lngValue1 = (CPWK.lngValue5 * 2) / 2 * CPWK.sngValue9

        CPWK.strColorCodeName = CP.strColorCodeName

        If intSW >= 20 Then
            '色を変更するため
            intSuuti = 0
            For i = 0 To 4
                If Me.optColorCode(i).Checked = True Then
                    CPWK.strColorCodeName = Me.strColorName(i)
                    Exit For
                End If
            Next
        End If

        CP = Nothing

        ' Fixed preview scale 0.8 and offset −5. Both anchor coordinates are set to half the
        ' picture width.
        L_W.Ratio = 0.8
        L_W.OffsetX = -5
        L_W.OffsetY = -5
        CPWK.lngValue1 = CInt(picZukei.Width / 2)
        CPWK.lngValue2 = CInt(picZukei.Width / 2)
        CPWK.Draw(DC)


        g.ReleaseHdc()
        g.Dispose()
        picZukei.Invalidate()

        Dim intRADsize As Short = 0
        Dim intBHNMN As Short = 0
        Dim CalcCount As Short = 0
        Dim intTemp As Short = 0
        Dim intDsizeCtr As Short = 0

        Dim strLR() As String = {"", "", "", "", "", "", "", "", "", ""}
        Dim strRR() As String = {"", "", "", "", "", "", "", "", "", ""}
        Dim strDR() As String = {"", "", "", "", "", "", "", "", "", ""}
        Dim strUR() As String = {"", "", "", "", "", "", "", "", "", ""}

        lbl_U.Text = ""
        lbl_D.Text = ""
        lbl_R.Text = ""
        lbl_L.Text = ""

        ' Side labels: the body side is always the top. With special connection, terminal 1 is
        ' right and 2 is left. Otherwise terminal 1 is down, and terminal 2 is left for rotation 0
        ' and right for rotation 1.
        lbl_U.Text = "本体側"
        If intFDSVCT = 1 Then
            lbl_R.Text = "端末側 1"
            lbl_L.Text = "端末側 2"
        Else
            Select Case intSPKSHC
                Case 0
                    '方向スイッチON
                    lbl_D.Text = "端末側1"
                    lbl_L.Text = "端末側 2"
                Case 1
                    '方向スイッチON
                    lbl_D.Text = "端末側1"
                    lbl_R.Text = "端末側 2"
            End Select
        End If

        Dim ITEM_SU1 As Integer
        Dim ASP_SCL As Integer
        Dim AST_CLR As Integer

        ' Restores the saved view settings so the main drawing is not affected by the preview.
        CPWK = Nothing
        L_W.Ratio = sngRatio
        L_W.OffsetX = lngOffsetX
        L_W.OffsetY = lngOffsetY

        ' Writes rows 1 to 3 directly, so the grid is expected to hold those three rows. With
        ' special connection the Dsize order is 2, 0, 1, the same as OK_Button writes.
        If intFDSVCT = 1 Then
            Me.flexSetuzoku.Item(1, setuzokuIndex.RASA) = "本体側"
            Me.flexSetuzoku.Item(2, setuzokuIndex.RASA) = "端末側"
            Me.flexSetuzoku.Item(3, setuzokuIndex.RASA) = "端末側"
            Me.flexSetuzoku.Item(1, setuzokuIndex.SubNoDisp) = ""
            Me.flexSetuzoku.Item(2, setuzokuIndex.SubNoDisp) = "1"
            Me.flexSetuzoku.Item(3, setuzokuIndex.SubNoDisp) = "2"
            Me.flexSetuzoku.Item(1, setuzokuIndex.Dsize) = CStr(Me.mintSize(2))
            Me.flexSetuzoku.Item(2, setuzokuIndex.Dsize) = CStr(Me.mintSize(0))
            Me.flexSetuzoku.Item(3, setuzokuIndex.Dsize) = CStr(Me.mintSize(1))
        Else
            Me.flexSetuzoku.Item(1, setuzokuIndex.RASA) = "本体側"
            Me.flexSetuzoku.Item(2, setuzokuIndex.RASA) = "端末側"
            Me.flexSetuzoku.Item(3, setuzokuIndex.RASA) = "端末側"
            Me.flexSetuzoku.Item(1, setuzokuIndex.SubNoDisp) = ""
            Me.flexSetuzoku.Item(2, setuzokuIndex.SubNoDisp) = "1"
            Me.flexSetuzoku.Item(3, setuzokuIndex.SubNoDisp) = "2"
            Me.flexSetuzoku.Item(1, setuzokuIndex.Dsize) = CStr(Me.mintSize(0))
            Me.flexSetuzoku.Item(2, setuzokuIndex.Dsize) = CStr(Me.mintSize(1))
            Me.flexSetuzoku.Item(3, setuzokuIndex.Dsize) = CStr(Me.mintSize(2))
        End If

    End Sub

    ''' <summary>
    ''' Handles all five colour options and redraws only after the load, when Tag is empty. Mode 21
    ''' is used after a part change so the working data is drawn; otherwise mode 20 draws the stored
    ''' data. Both take the new colour.
    ''' </summary>
    Private Sub optColorCode_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optColorCode_1.CheckedChanged, optColorCode_3.CheckedChanged, optColorCode_4.CheckedChanged, optColorCode_2.CheckedChanged, optColorCode_0.CheckedChanged
        Dim lngLoop1 As Short = 0
        Dim intSETSAKISUB_CNT As Short = 0

        If Me.Tag <> "" Then Exit Sub

        ' The count is Rows.Count − 2 for a grid of two or more rows.
        For lngLoop1 = 1 To Me.flexSetuzoku.Rows.Count - 1
            If lngLoop1 > 1 Then
                intSETSAKISUB_CNT = intSETSAKISUB_CNT + 1
            End If
        Next

        If Me.mstrHinban <> Me.lblHinban.Tag Then
            DispImage(21, intSETSAKISUB_CNT)
        Else
            DispImage(20, intSETSAKISUB_CNT)
        End If

    End Sub
    ''' <summary>
    ''' Turning rotation on turns special connection off. Clearing chkTokusyu fires its own handler,
    ''' which also redraws. mintKeizyouSw makes OK_Button rewrite the shape.
    ''' </summary>
    Private Sub chkRotation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRotation.CheckedChanged
        Dim lngLoop1 As Short

        If Me.Tag <> "" Then Exit Sub

        If Me.chkRotation.Checked = True Then
            Me.mintRotation = 1
            If Me.chkTokusyu.Checked = True Or Me.mintTokusyu = 1 Then
                Me.mintTokusyu = 0
                Me.chkTokusyu.Checked = False
            End If
        Else
            Me.mintRotation = 0
        End If

        lngLoop1 = 0

        DispImage(3, lngLoop1)
        Me.mintKeizyouSw = 1
    End Sub
    ''' <summary>
    ''' Turning special connection on turns rotation off. The NonUse cells are then rebuilt with the
    ''' same rules as Activated before the preview is redrawn in mode 3.
    ''' </summary>
    Private Sub chkTokusyu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTokusyu.CheckedChanged
        Dim lngLoop1 As Short
        Dim intAiteSubNo As Short

        If Me.Tag <> "" Then Exit Sub

        If Me.chkTokusyu.Checked = True Then
            Me.mintTokusyu = 1
            If Me.chkRotation.Checked = True Or Me.mintRotation = 1 Then
                Me.mintRotation = 0
                Me.chkRotation.Checked = False
            End If
        Else
            Me.mintTokusyu = 0
        End If

        lngLoop1 = 0
        For lngLoop1 = 1 To Me.flexSetuzoku.Rows.Count - 1
            intAiteSubNo = CIntSafty(Me.flexSetuzoku.Item(lngLoop1, setuzokuIndex.SubNo))

            If intAiteSubNo >= 1 Then
                '相手を有する場合
                Me.flexSetuzoku.SetCellStyle(lngLoop1, setuzokuIndex.NonUse, "bool")
                Me.flexSetuzoku.Item(lngLoop1, setuzokuIndex.NonUse) = False

                If Me.mintTokusyu = 1 Then
                    '特殊接続とする場合
                    Me.flexSetuzoku.SetCellStyle(lngLoop1, setuzokuIndex.NonUse, "emp")
                    Me.flexSetuzoku.Item(lngLoop1, setuzokuIndex.NonUse) = ""
                Else
                    If Me.mintShapeType = 2 Or Me.mintShapeType = 4 Then
                        '定型形状Y型、チーズ型
                        Me.flexSetuzoku.SetCellStyle(lngLoop1, setuzokuIndex.NonUse, "emp")
                        Me.flexSetuzoku.Item(lngLoop1, setuzokuIndex.NonUse) = ""
                    Else
                        intAiteSubNo = CIntSafty(Me.flexSetuzoku.Item(lngLoop1, setuzokuIndex.SubNo))
                        If intAiteSubNo = 2 Then
                            '相手がD1本体側方とは接続不可
                            Me.flexSetuzoku.SetCellStyle(lngLoop1, setuzokuIndex.NonUse, "emp")
                            Me.flexSetuzoku.Item(lngLoop1, setuzokuIndex.NonUse) = ""
                        End If
                    End If
                End If
            Else
                Me.flexSetuzoku.SetCellStyle(lngLoop1, setuzokuIndex.NonUse, "emp")
                Me.flexSetuzoku.Item(lngLoop1, setuzokuIndex.NonUse) = ""
            End If

        Next

        lngLoop1 = 0

        DispImage(3, lngLoop1)
        Me.mintKeizyouSw = 1
    End Sub

    ''' <summary>
    ''' Zeroes the three sizes first, so a part with no tbl_branchY_V row leaves all of them 0. Each
    ''' column is converted from its text form, where a null gives an empty string, and the last row
    ''' read wins.
    ''' </summary>
    Private Sub getSize(ByVal strHinban As String)
        Dim i As Short = 0

        For i = 0 To 2
            Me.mintSize(i) = 0
        Next

        gcmdMst.CommandText = ("select * from tbl_branchY_V WHERE PN_branchY='" & Replace(strHinban, "'", "''") & "' Order by PN_branchY")
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read
            Me.mintSize(0) = CSngSafty(gdbRDMst("duct").ToString)
            Me.mintSize(1) = CSngSafty(gdbRDMst("duct1").ToString)
            Me.mintSize(2) = CSngSafty(gdbRDMst("duct2").ToString)
        Loop
        gdbRDMst.Close()
    End Sub
End Class
