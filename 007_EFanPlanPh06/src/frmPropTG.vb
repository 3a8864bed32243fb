' Edits the one selected shape in mcolZukeis through a dialog. On the first Activated after Load,
' it splits the shape's comma-separated strStrings record, fills flexSetuzoku from the
' frmMain.flexPoint rows of the shape's part ID, copies that grid into flexSetuzokuBak, and draws
' a preview with DispImage. cmdHinban takes a new part number from frmHinSelect, reloads the
' connection sizes from tbl_branchY_V and rebuilds the grid, restoring the partner columns from
' the backup; the rotation, special-connection and colour controls only redraw the preview.
' OK_Button writes the edited fields back into strStrings, rebuilds this part's flexPoint rows,
' moves linked endpoints on partner shapes and clears or marks connections from the grid check
' columns. Me.Tag sequences all of this: Load sets "Initialize", Activated runs setup once, and
' every check or radio handler returns while Tag is not empty.
Imports C1.Win.C1FlexGrid

Public Class frmPropTG
    Dim mAiteID(1) As Short
    Dim mAiteSubNo(1) As Short
    ''' <summary>
    ''' Part number now being edited. It starts as record field 7 and is replaced by cmdHinban;
    ''' OK_Button and the colour handler compare it with lblHinban.Tag, which keeps the opened
    ''' number, to tell whether the part was changed.
    ''' </summary>
    Dim mstrHinban As String
    ''' <summary>
    ''' Part name written into record field 3 by OK_Button and DispImage.
    ''' </summary>
    Dim mstrHinmei As String
    Dim mintKikiFlg As Short
    ''' <summary>
    ''' Equipment type written into record field 2, taken from field 2 on open and from frmHinSelect
    ''' after a part change.
    ''' </summary>
    Dim MintKikiType As Short
    ''' <summary>
    ''' Size written into column 8 of the selected frmMain.flexBuzai row by OK_Button; read from
    ''' that column on open.
    ''' </summary>
    Dim MintDsize As Short
    ''' <summary>
    ''' Symbol written into record field 1.
    ''' </summary>
    Dim MstrKigou As String
    ''' <summary>
    ''' Part ID from record field 6; it is the key matched against flexBuzai column 2, flexSystem
    ''' column 9 and flexPoint column 0.
    ''' </summary>
    Dim dintBuzaiID As Short
    Dim mintSizeD As Short
    Dim mintSizeW As Short

    ''' <summary>
    ''' Connection slots for a newly chosen part, indexes 0 to 20. cmdHinban clears slots 0 to 19
    ''' and fills them from tbl_branchY_V; DispImage previews them for intSW 1 and 21, and OK_Button
    ''' copies slots 0 to 19 into the shape when the part number changed.
    ''' </summary>
    Dim ConPointWork(20) As basZumen.POINTPROP
    ''' <summary>
    ''' The four face counters are reset and counted by cmdHinban per face letter of the filled
    ''' slots; in the shown code only the L and R counters are incremented, and all four go to the
    ''' shape with the slots.
    ''' </summary>
    Dim mintFaceCnt_R As Short          'RA側
    Dim mintFaceCnt_L As Short          'RA対面側
    Dim mintFaceCnt_U As Short          'PS側
    Dim mintFaceCnt_D As Short          'PS対面側
    ''' <summary>
    ''' Becomes 1 only after setup in Activated has finished, so FormClosing stores the window
    ''' position only for a form that was fully initialised.
    ''' </summary>
    Dim mintInfoWindowSw As Short = 0

    ''' <summary>
    ''' Decides the drawn type: 0 gives intType 32 and 1 to 4 give 54. Values 2 and 4 also blank the
    ''' NonUse check boxes, and only 1 enables chkTokusyu.
    ''' </summary>
    Dim mintShapeType As Short          '0:直管
    '                                   '1:P形Ｔ
    '                                   '2:P形Ｌ
    '                                   '3:６枝CC
    '                                   '4:WC
    Dim mstrColorCodeName As String
    ''' <summary>
    ''' optColorCode and strColorName are parallel: radio button i stands for colour name i, which
    ''' is how the stored colour name is matched on open and read back on OK.
    ''' </summary>
    Dim optColorCode(4) As RadioButton
    Dim strColorName(4) As String
    ''' <summary>
    ''' Stored as record field 11; 1 and mintTokusyu = 1 are kept mutually exclusive by the two
    ''' check-box handlers.
    ''' </summary>
    Dim mintRotation As Short           '1:反転する場合
    ''' <summary>
    ''' Stored as record field 12; when 1, the three sizes are placed in the order duct2, duct,
    ''' duct1 instead of duct, duct1, duct2.
    ''' </summary>
    Dim mintTokusyu As Short            '1:特殊接続枝管（短菅）を本体側と接続する場合
    ''' <summary>
    ''' Set by the rotation and special-connection handlers so that OK_Button rewrites the record
    ''' even when the part number is unchanged.
    ''' </summary>
    Dim mintKeizyouSw As Short          '1:形状を変更した場合

    ''' <summary>
    ''' Sizes from columns duct, duct1 and duct2 of tbl_branchY_V, loaded by getSize for the current
    ''' part number.
    ''' </summary>
    Private mintSize(2) As Short

    '接続先のコントロール定数宣言
    Public Enum SetuzokuIndex
        ''' <summary>
        ''' Column indexes of flexSetuzoku and flexSetuzokuBak (13 columns, 0 to 12). Columns 0 to 2
        ''' are fixed, and the columns given zero width only carry data for OK_Button.
        ''' </summary>
        RASA = 0
        SubNo = 1
        SubNoDisp = 2
        Dsize = 3
        AiteDsize = 4
        Kaizyo = 5
        NonUse = 6
        BuzaiSubNo = 7
        AiteID = 8
        AiteSubNo = 9
        AiteKigou = 10
        X = 11
        Y = 12
    End Enum

    ''' <summary>
    ''' Must run before any code that reads optColorCode or strColorName, so Activated calls it
    ''' first during setup.
    ''' </summary>
    Private Sub InitiailizeControl()
        With Me
            'KeyPreviewをTrueにして、フォームでキーを受け取れるようにする
            .KeyPreview = True
        End With

        ' Starts with the header row only; setup adds one data row per connection.
        With flexSetuzoku
            .Rows.Count = 1
            .Cols.Count = 13
            .Cols.Fixed = 3
            .Cols(SetuzokuIndex.RASA).WidthDisplay = 44         '接続面
            .Cols(SetuzokuIndex.SubNo).WidthDisplay = 0         '枝番（＝行）
            .Cols(SetuzokuIndex.BuzaiSubNo).WidthDisplay = 0    '部材の枝番
            .Cols(SetuzokuIndex.AiteID).WidthDisplay = 0        '工番D
            .Cols(SetuzokuIndex.AiteSubNo).WidthDisplay = 0     '相手側接続先の枝番？
            .Cols(SetuzokuIndex.AiteKigou).WidthDisplay = 0     '相手機器の記号
            .Cols(SetuzokuIndex.X).WidthDisplay = 0             '本体側接続面のX座標？
            .Cols(SetuzokuIndex.Y).WidthDisplay = 0             '本体側接続面のY座標？

        End With

        ' The backup grid keeps the opened connections so that cmdHinban can put partner data back
        ' after it rebuilds flexSetuzoku.
        With flexSetuzokuBak
            .Rows.Count = 1
            .Cols.Count = 13
            .Cols.Fixed = 3
        End With

        ' Copies the designer buttons into an array so a loop index can match them to
        ' strColorName.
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
    ''' Does the real setup, because the controls and frmMain grids are read here rather than in
    ''' Load; the Tag test makes it run only on the first activation.
    ''' </summary>
    Private Sub frmPropTG_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim objZukei As Zukei = Nothing
        Dim i As Short
        Dim bytSym As Short
        Dim bytBui As Short
        Dim strBuf As String
        Dim intWork As Short
        Dim Ret As Short
        Dim intSetuType As Short = 999
        Dim strWork As String = ""
        Dim strWorkClassEle() As String = {}
        Dim aoyDouDataSXH As Single = 0
        Dim sngTemp As Single
        Dim pstrWork As String
        Dim intRACnt As Short = 0
        Dim strPrimaryName As String = ""
        Dim bytBFlg As Short = 0
        Dim intBCnt As Short = 0
        Dim j As Short
        Dim x As Short
        Dim strTemp As String
        Dim bytTemp As Short
        Dim arrDeta() As String
        Dim pSngWk As Single
        Dim bytdev As Boolean
        Dim j2 As Short
        Dim sngTemp2 As Single

        With Me
            If .Tag = "Initialize" Then
                '==============================================================
                '   初期設定処理
                '==============================================================
                .Tag = "InitStart"

                ' Setting Tag to "InitStart" first means the Checked assignments below raise
                ' handlers that return at once instead of redrawing.
                Call InitiailizeControl()

                ' Exit For leaves objZukei on the first shape whose blnSelect is True; all later
                ' reads use that shape.
                For Each objZukei In mcolZukeis
                    With objZukei
                        If .blnSelect = True Then
                            Exit For
                        End If
                    End With
                Next

                With objZukei
                    ' Ret is used as the number of comma-separated fields; a record with one field
                    ' or fewer skips the whole setup and the dialog opens empty.
                    Ret = basCommon.SplitStringByDelimiter(.strStrings, strWorkClassEle, ",")
                    If Ret > 1 Then
                        strWork = strWorkClassEle(3) & " 品番：" & strWorkClassEle(7)
                        Me.Text = String.Format("{0} の情報", strWork)
                        Dim WorkScale As String
                        WorkScale = ""
                        ' A Scale_S of 0 is shown as a factor of 1.
                        If (objZukei.Scale_S = 0) Then
                            WorkScale = "1 倍"
                        Else
                            WorkScale = CStr(objZukei.Scale_S) & " 倍"
                        End If

                        Me.Text = Me.Text & "　　　　（シンボル描画倍率：" & WorkScale & "）"

                        ' Fields used: 1 symbol, 2 equipment type, 3 name, 5 body ID, 6 part ID, 7
                        ' part number, 10 shape type, and optional fields 11 and 12.
                        mintHontaiID = CShort(strWorkClassEle(5))
                        dintBuzaiID = CShort(strWorkClassEle(6))
                        lblHinban.Text = strWorkClassEle(7)
                        lblHinban.Tag = strWorkClassEle(7)
                        mstrHinban = strWorkClassEle(7)
                        MintKikiType = CShort(strWorkClassEle(2))       '機器のタイプ
                        MstrKigou = strWorkClassEle(1)           '機器の記号
                        mintShapeType = CShort(strWorkClassEle(10))      '追加形状の種類
                        ' Records may have 11, 12 or more fields, and a missing field counts as 0.
                        ' With 12 fields, field 11 gives the rotation and mintTokusyu falls to 0
                        ' in the next test.
                        If Ret = 11 Then
                            mintRotation = 0
                        Else
                            mintRotation = CIntSafty(strWorkClassEle(11))   '追加形状の回転の有無
                        End If

                        If Ret <= 12 Then
                            mintTokusyu = 0
                        Else
                            mintTokusyu = CIntSafty(strWorkClassEle(12))
                        End If

                        ' While Tag is "InitStart", the CheckedChanged handler reached from here
                        ' returns at its first test, so no redraw and no mintKeizyouSw change
                        ' happen during setup.
                        If mintRotation = 0 Then
                            '下の「Me.chkRotation.Checked = False」でCheckedChangeイベント駆動
                            chkRotation.Checked = False
                        Else
                            chkRotation.Checked = True
                        End If
                        ' The special-connection option is hidden and reset to 0 on open, so the
                        ' grid rules below always see mintTokusyu = 0 at this point.
                        chkTokusyu.Visible = False
                        chkTokusyu.Enabled = False
                        chkTokusyu.Checked = False
                        mintTokusyu = 0
                        mintKeizyouSw = 0

                        mstrColorCodeName = .strColorCodeName
                        ' If the stored colour name matches none of the five, no radio button is
                        ' checked and OK_Button keeps the stored colour.
                        For i = 0 To 4
                            If strColorName(i) = mstrColorCodeName Then
                                optColorCode(i).Checked = True
                                Exit For
                            End If
                        Next

                        'ラジオボタンを下げない為の空間
                        Me.Height = 470
                        ' Selects the frmMain.flexBuzai row of this part; MintDsize below reads
                        ' column 8 of the row left in j.
                        For j = 1 To frmMain.flexBuzai.Rows.Count - 1
                            If frmMain.flexBuzai(j, 2) = dintBuzaiID Then
                                frmMain.flexBuzai.Row = j
                                Exit For
                            End If
                        Next j

                        strPrimaryName = strWorkClassEle(3)
                        lblHinban.Text = lblHinban.Text & vbCrLf & "  " & strPrimaryName

                        mstrHinmei = strPrimaryName
                        ' getSize loads the three sizes used for the size column and for the
                        ' preview.
                        MintDsize = CShort(frmMain.flexBuzai.Item(j, 8))
                        Call Me.getSize(mstrHinban)

                        ' bytSym is the next data row of flexSetuzoku, starting below header row
                        ' 0.
                        bytSym = 1
                        '==============================================================
                        '   接続先のグリッド表示          （画面中央）
                        '==============================================================

                        Dim style As CellStyle
                        '追加部材用のデータタイプの追加
                        style = Me.flexSetuzoku.Styles.Add("emp")
                        ' "emp" shows a plain text cell and "bool" shows a centred check box.
                        ' NonUse and Kaizyo switch between the two, and OK_Button reads the style
                        ' name to tell a blank cell from a check box.
                        style.DataType = GetType(String)

                        'チェックボックス列用の設定
                        style = Me.flexSetuzoku.Styles.Add("bool")
                        style.DataType = GetType(Boolean)
                        style.ImageAlign = ImageAlignEnum.CenterCenter
                        flexSetuzoku.Cols(SetuzokuIndex.NonUse).WidthDisplay = 0

                        ' Copies each flexPoint row of this part, in flexPoint order: column 5
                        ' face, 6 size, 1 own sub number, and 7 to 9 partner ID, partner sub
                        ' number and partner symbol.
                        For bytBui = 1 To frmMain.flexPoint.Rows.Count - 1

                            If frmMain.flexPoint.Item(bytBui, 0) = dintBuzaiID Then
                                '部材の接続先をグリッドに表示する
                                flexSetuzoku.Rows.Count = flexSetuzoku.Rows.Count + 1
                                flexSetuzoku(bytSym, SetuzokuIndex.RASA) = frmMain.flexPoint.Item(bytBui, 5)
                                flexSetuzoku(bytSym, SetuzokuIndex.Dsize) = frmMain.flexPoint.Item(bytBui, 6)            '本体側bz
                                flexSetuzoku(bytSym, SetuzokuIndex.BuzaiSubNo) = frmMain.flexPoint.Item(bytBui, 1)
                                flexSetuzoku(bytSym, SetuzokuIndex.AiteID) = frmMain.flexPoint.Item(bytBui, 7)
                                flexSetuzoku(bytSym, SetuzokuIndex.AiteSubNo) = frmMain.flexPoint.Item(bytBui, 8)
                                flexSetuzoku(bytSym, SetuzokuIndex.AiteKigou) = frmMain.flexPoint.Item(bytBui, 9)       '記号

                                '接続面を名称に
                                If bytSym = 1 Then
                                    flexSetuzoku(bytSym, SetuzokuIndex.RASA) = "端末側"      '接続面
                                Else
                                    flexSetuzoku(bytSym, SetuzokuIndex.RASA) = "本体側"      '接続面
                                End If

                                ' Body-side rows are numbered only once a second one appears, and
                                ' that step also gives the first one number 1. With three rows,
                                ' row 1 stays unnumbered, row 2 gets 1 and row 3 gets 2; a single
                                ' body row stays unnumbered.
                                If bytSym > 1 Then
                                    bytBFlg = bytBFlg + 1
                                    If bytBFlg > 1 Then
                                        flexSetuzoku(bytSym, SetuzokuIndex.SubNo) = bytBFlg
                                        flexSetuzoku(bytSym, SetuzokuIndex.SubNoDisp) = bytBFlg
                                        If bytBFlg = 2 Then
                                            flexSetuzoku((bytSym - 1), SetuzokuIndex.SubNo) = bytBFlg - 1
                                            flexSetuzoku((bytSym - 1), SetuzokuIndex.SubNoDisp) = bytBFlg - 1
                                        End If
                                    End If
                                End If
                                bytSym = bytSym + 1
                            End If
                        Next bytBui

                        ' NonUse rule: a numbered row gets an unticked check box, which is blanked
                        ' again when special connection is on, when the shape type is 2 or 4, or
                        ' for sub number 2. Unnumbered rows get a blank cell, so for types 0, 1
                        ' and 3 only body row 1 can be ticked.
                        For bytSym = 1 To flexSetuzoku.Rows.Count - 1
                            strWork = flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo)
                            bytTemp = basCommon.CIntSafty(strWork)
                            flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo) = strWork
                            If bytTemp >= 1 Then
                                flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "bool")
                                flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = False
                                If mintTokusyu = 1 Then
                                    flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "emp")
                                    flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = ""
                                ElseIf mintShapeType = 2 Or mintShapeType = 4 Then
                                    flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "emp")
                                    flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = ""
                                Else
                                    strWork = flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo)
                                    bytTemp = basCommon.CIntSafty(strWork)
                                    flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo) = strWork
                                    If bytTemp = 2 Then
                                        flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "emp")
                                        flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = ""
                                    End If
                                End If
                            Else
                                flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "emp")
                                flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = ""
                            End If

                            ' A partner ID of 9999 is also written as a ticked NonUse value. For a
                            ' blank cell, OK_Button looks at the ID rather than at this value.
                            If flexSetuzoku.Item(bytSym, SetuzokuIndex.AiteID) = 9999 Then
                                'WCの自動配置位置なら
                                flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = True
                            End If

                            ' Partner IDs 0 and 9999 mean no real partner, so Kaizyo stays blank.
                            ' Otherwise it becomes a check box, and the partner's own flexPoint
                            ' row supplies its size and coordinates.
                            If flexSetuzoku.Item(bytSym, SetuzokuIndex.AiteID) = 0 Or flexSetuzoku.Item(bytSym, SetuzokuIndex.AiteID) = 9999 Then
                                flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.Kaizyo, "emp")  '開口をセット
                            Else
                                flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.Kaizyo, "bool")  '開口をセット
                                ' The partner row is the flexPoint row whose column 0 is the
                                ' partner ID and whose column 8 points back at this row's
                                ' BuzaiSubNo.
                                For bytBui = 1 To frmMain.flexPoint.Rows.Count - 1
                                    If frmMain.flexPoint.Item(bytBui, 0) = flexSetuzoku.Item(bytSym, SetuzokuIndex.AiteID) _
                                       And frmMain.flexPoint.Item(bytBui, 8) = flexSetuzoku.Item(bytSym, SetuzokuIndex.BuzaiSubNo) Then
                                        ' A stored size of 999 is shown as the word その他 instead of
                                        ' a number.
                                        If frmMain.flexPoint.Item(bytBui, 6) = 999 Then
                                            '元pointsetuzokuにてSXH、RAの境界以降にWC追加や、挿入をした時
                                            flexSetuzoku.Item(bytSym, SetuzokuIndex.AiteDsize) = "その他"
                                        Else
                                            flexSetuzoku.Item(bytSym, SetuzokuIndex.AiteDsize) = frmMain.flexPoint.Item(bytBui, 6)
                                        End If

                                        ' The partner's coordinates are kept in hidden columns X
                                        ' and Y; OK_Button moves the partner's flexPoint row and
                                        ' shape endpoint to them.
                                        flexSetuzoku.Item(bytSym, SetuzokuIndex.X) = frmMain.flexPoint.Item(bytBui, 3)
                                        flexSetuzoku.Item(bytSym, SetuzokuIndex.Y) = frmMain.flexPoint.Item(bytBui, 4)
                                        Exit For
                                    End If
                                Next bytBui
                            End If
                        Next bytSym

                        'Bak
                        flexSetuzokuBak.Rows.Count = flexSetuzoku.Rows.Count
                        ' Every data cell is copied by row position, so backup row n always holds
                        ' what grid row n showed when the form opened.
                        flexSetuzokuBak.Cols.Count = flexSetuzoku.Cols.Count
                        For bytSym = 1 To flexSetuzoku.Rows.Count - 1
                            For bytBui = 0 To flexSetuzoku.Cols.Count - 1
                                flexSetuzokuBak(bytSym, bytBui) = flexSetuzoku(bytSym, bytBui)
                            Next
                        Next

                        objZukei = Nothing
                        '==============================================================
                        '   図面の表示
                        '==============================================================
                        Me.panZukei.Visible = True
                        ' Mode 0 previews the shape's stored connection slots and unchanged
                        ' record.
                        Call DispImage(0, bytBFlg)
                    End If
                End With

                ' Clearing Tag enables the check and radio handlers. It also stops later
                ' activations from repeating setup.
                .Tag = ""
                .OK_Button.Focus()

                mintInfoWindowSw = 1

            End If
        End With
    End Sub

    Private Sub frmPropB_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing stores the location in L_W.InfoLeft and InfoTop, which Load reads the next
        ' time the form opens.
        If mintInfoWindowSw = 1 Then
            L_W.InfoLeft = Me.Location.X
            L_W.InfoTop = Me.Location.Y
        End If
    End Sub

    ''' <summary>
    ''' Uses the stored position when either coordinate is positive. Otherwise it places the form's
    ''' right edge on Panel_0's left edge, with bottoms aligned: Panel_0 at (300, 50), height 600,
    ''' and a 400 by 470 form give (-100, 180).
    ''' </summary>
    Private Sub frmPropB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '---------------------------------------
        'ウィンドウ位置を設定   
        '---------------------------------------
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then
            Call basConPointSet.SetSubWindowPos(Me, 0)
        Else
            '前回終了時のウィンドウ位置が保存されていない時は
            'メイン画面の下部に配置する
            Me.Location = New Point(frmMain.Panel_0.Location.X - Me.Width, _
                                    frmMain.Panel_0.Location.Y + frmMain.Panel_0.Height - Me.Height)
        End If
        ' This value is what makes the first Activated run setup.
        Me.Tag = "Initialize"
    End Sub

    ''' <summary>
    ''' Commits the dialog. The record and flexPoint rows of this part are rebuilt only when the
    ''' part number or a shape option changed, but Kaizyo, NonUse and colour changes are applied in
    ''' every case before closing.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim objZukei As Zukei = Nothing                     'Zukei
        Dim objZukei2 As Zukei = Nothing                    'Zukei
        Dim intSymbolNO As Short = 999                      '図形番号
        Dim strWorkClass() As String = {}                  'クラス
        Dim strWorkClass2() As String = {}                  'クラス

        Dim strTemp As String
        Dim bytBui As Short                 '部材Loop用カウンタ
        Dim bytBFlg As Short                '枝管カウンタ
        Dim intBCnt As Short
        Dim j As Short
        Dim x As Short
        Dim bytI As Short
        Dim Ret As Short
        Dim TaisyouChk As Boolean
        Dim bytTemp As Short
        Dim bytSym As Short
        Dim sngTemp2 As Single
        Dim strColor As String
        Dim lngCountD As Short
        Dim lngCountMat As Short
        Dim flag As Boolean = False
        Dim intZumenNo As Short

        Dim sngSizeD As Single

        ' ZumenID is counted from 1, while leadMain is indexed from 0.
        intZumenNo = CShort(L_W.ZumenID - 1)

        ' Defaults to 1 when tbl_Dev has no row or no DevMin; when several rows match, the last
        ' non-null DevMin wins.
        sngSizeD = 1
        lngCountMat = 0
        lngCountD = 0
        ' Single quotes in the part number are doubled so that they stay inside the SQL string
        ' literal.
        gcmdMst.CommandText = _
        "select * from tbl_Dev" & " WHERE Hinban='" & Replace(mstrHinban, "'", "''") & "' Order by Hinban"
        gdbRDMst = gcmdMst.ExecuteReader()
        While gdbRDMst.Read
            If IsDBNull(gdbRDMst.Item("DevMin")) = False Then
                sngSizeD = gdbRDMst.Item("DevMin")       '圧損最小値
            End If
        End While
        gdbRDMst.Close()

        ' In both branches lngCountD counts numbered rows whose NonUse is a ticked check box, and
        ' lngCountMat counts all numbered rows.
        If sngSizeD < 1 Then
            'まだ選択項目が存在するかどうか
            For bytSym = 1 To flexSetuzoku.Rows.Count - 1
                strTemp = flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo)
                bytTemp = basCommon.CIntSafty(strTemp)
                flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo) = strTemp
                If bytTemp >= 1 Then
                    ' AndAlso keeps a blank "" cell from being compared with True.
                    If flexSetuzoku.GetCellStyle(bytSym, SetuzokuIndex.NonUse).Name <> "emp" _
                       AndAlso flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = True Then
                        lngCountD = lngCountD + 1
                    End If
                    lngCountMat = lngCountMat + 1
                End If
            Next bytSym
        Else
            'まだ選択項目が存在するかどうか
            For bytSym = 1 To flexSetuzoku.Rows.Count - 1
                strTemp = flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo)
                bytTemp = basCommon.CIntSafty(strTemp)
                flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo) = strTemp
                If bytTemp >= 1 Then
                    If flexSetuzoku.GetCellStyle(bytSym, SetuzokuIndex.NonUse).Name = "emp" Then
                        '何もしない
                    ElseIf flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = True Then
                        lngCountD = lngCountD + 1
                    End If
                    lngCountMat = lngCountMat + 1
                End If
            Next bytSym
        End If

        ' Re-finds the selected shape; objZukei2 is the object that all the writes below go to.
        For Each objZukei2 In mcolZukeis
            With objZukei2
                If .blnSelect = True Then

                    intSymbolNO = .intType
                    Exit For
                End If
            End With
        Next
        '2015/09/08 品番が半角ｽﾍﾟｰｽで始まる時の動作の違いを修正
        Ret = basCommon.SplitStringByDelimiter(objZukei2.strStrings, strWorkClass2, ",")

        ' A record without fields is closed without changes.
        If Ret <= 1 Then
            objZukei2 = Nothing
            Me.Close()
        Else
            mintHontaiID = CShort(strWorkClass2(5))
            dintBuzaiID = CShort(strWorkClass2(6))

            ' Selects this part's rows in flexSystem and flexBuzai. bytBui keeps the flexBuzai
            ' row, which is written at 521.
            For bytI = 1 To frmMain.flexSystem.Rows.Count - 1
                If frmMain.flexSystem.Item(bytI, 9) = dintBuzaiID Then
                    frmMain.flexSystem.Row = bytI
                    Exit For
                End If
            Next bytI
            For bytBui = 1 To frmMain.flexBuzai.Rows.Count - 1
                If frmMain.flexBuzai(bytBui, 2) = dintBuzaiID Then
                    frmMain.flexBuzai.Row = bytBui
                    Exit For
                End If
            Next

            ' lblHinban.Tag still holds the part number read on open, because cmdHinban only
            ' changes lblHinban.Text.
            If mstrHinban <> lblHinban.Tag _
               Or mintKeizyouSw = 1 Then
                frmMain.mintDuctCalc = 0

                '追加する項目設定
                If Ret = 11 Then
                    ' Pads the record to 13 fields so that indexes 11 and 12 exist: 11 fields plus
                    ' ",," and 12 fields plus "," both give 13.
                    objZukei2.strStrings = objZukei2.strStrings & ",,"
                    Ret = basCommon.SplitStringByDelimiter(objZukei2.strStrings, strWorkClass2, ",")
                ElseIf Ret = 12 Then
                    objZukei2.strStrings = objZukei2.strStrings & ","
                    Ret = basCommon.SplitStringByDelimiter(objZukei2.strStrings, strWorkClass2, ",")
                End If

                ' Fields 1, 2, 3, 7, 10, 11 and 12 are replaced from the form; all other fields
                ' keep the shape's values.
                strWorkClass2(7) = mstrHinban
                strWorkClass2(2) = CStr(MintKikiType)  '機器のタイプ
                strWorkClass2(1) = MstrKigou  '機器の記号
                strWorkClass2(3) = mstrHinmei

                strWorkClass2(10) = CStr(mintShapeType)
                strWorkClass2(11) = CStr(mintRotation)
                strWorkClass2(12) = CStr(mintTokusyu)
                ' Same size order that DispImage shows in the grid: with special connection, slot
                ' 0 takes duct2, slot 1 duct and slot 2 duct1.
                If mintTokusyu = 1 Then
                    objZukei2.ConPointWork(0).Dsize = mintSize(2)
                    objZukei2.ConPointWork(1).Dsize = mintSize(0)
                    objZukei2.ConPointWork(2).Dsize = mintSize(1)
                Else
                    objZukei2.ConPointWork(0).Dsize = mintSize(0)
                    objZukei2.ConPointWork(1).Dsize = mintSize(1)
                    objZukei2.ConPointWork(2).Dsize = mintSize(2)
                End If
                ' Rejoins fields 0 to Ret-1 with commas and no trailing comma.
                objZukei2.strStrings = ""
                For bytI = 0 To Ret - 1
                    objZukei2.strStrings = objZukei2.strStrings & strWorkClass2(bytI)
                    If bytI = Ret - 1 Then
                    Else
                        objZukei2.strStrings = objZukei2.strStrings & ","
                    End If
                Next
                objZukei2.strHinban = mstrHinban

                ' Shape types outside 0 to 4 leave intType unchanged.
                Select Case mintShapeType
                    Case 0
                        'ＴＧ
                        objZukei2.intType = 32
                    Case 1, 2, 3, 4
                        'Ｆ■､
                        objZukei2.intType = 54
                End Select

                '品番の置き換え
                frmMain.flexBuzai(bytBui, 3) = mstrHinban
                ' bytBui is still the flexBuzai row selected above, so the part number and size go
                ' to this part's row.
                frmMain.flexBuzai(bytBui, 8) = MintDsize

                ' When only the shape options changed, the shape keeps its own slots and face
                ' counts. A new part number replaces them with the slots from cmdHinban and zeroes
                ' RAPointWork 0 to 19.
                If mstrHinban = lblHinban.Tag _
                   And mintKeizyouSw = 1 Then
                Else
                    '形状材以外
                    '既存の形状材を含む部材の位置を得る。
                    For ii As Short = 0 To 19
                        ' RAPointWork is read right after the repaint below; a slot with X greater
                        ' than 0 counts as a present connection point.
                        objZukei2.RAPointWork(ii).X = 0
                        objZukei2.RAPointWork(ii).Y = 0
                        objZukei2.ConPointWork(ii) = Me.ConPointWork(ii)
                    Next
                    ' The face counts go with the slots so that the shape's connection layout
                    ' matches the new part.
                    objZukei2.intFaceCnt_R = mintFaceCnt_R
                    objZukei2.intFaceCnt_L = mintFaceCnt_L
                    objZukei2.intFaceCnt_U = mintFaceCnt_U
                    objZukei2.intFaceCnt_D = mintFaceCnt_D
                End If


                ' The connection coordinates in RAPointWork are read only after this repaint of
                ' the current drawing.
                frmMain.leadMain(intZumenNo).ForceRepaint()

                'ＳＸＨの位置を求めながらデータグリッドをチェックする処理
                '既存の形状材を含む部材の位置を得る。
                '部材のポジション座標など
                bytBFlg = 1

                ' Grid row n matches slot n-1, so present slots write their coordinates into that
                ' row's X and Y; absent slots leave the row's coordinates as they were.
                For bytBui = 0 To 19
                    If objZukei2.RAPointWork(bytBui).X > 0 Then
                        flexSetuzoku.Item(bytBFlg, SetuzokuIndex.X) = objZukei2.RAPointWork(bytBui).X
                        flexSetuzoku.Item(bytBFlg, SetuzokuIndex.Y) = objZukei2.RAPointWork(bytBui).Y
                    End If
                    bytBFlg = bytBFlg + 1
                Next
                ' Deletes every flexPoint row of this part, walking backwards so that a removal
                ' does not shift rows still to be visited.
                For bytBui = frmMain.flexPoint.Rows.Count - 1 To 1 Step -1
                    If frmMain.flexPoint.Item(bytBui, 0) = dintBuzaiID Then
                        frmMain.flexPoint.RemoveItem(bytBui)
                    End If
                Next

                '一時Grid上にあるデータを戻す処理
                For bytI = 0 To 20
                    ' One flexPoint row is added per present slot, with sub number slot+1 and
                    ' partner data from grid row slot+1. If slots 0 and 2 are present, sub numbers
                    ' 1 and 3 are written, taking partner data from grid rows 1 and 3.
                    bytBui = bytI + 1
                    '既存の形状材を含む部材の位置を得る。
                    If objZukei2.RAPointWork(bytI).X > 0 Then
                        '部材の接続先をグリッドに表示する
                        frmMain.flexPoint.Rows.Count = frmMain.flexPoint.Rows.Count + 1
                        x = frmMain.flexPoint.Rows.Count - 1
                        '機器の接続先データ設定 
                        frmMain.flexPoint.Item(x, 0) = dintBuzaiID             '部材ID
                        frmMain.flexPoint.Item(x, 1) = bytI + 1     '枝番
                        frmMain.flexPoint.Item(x, 2) = objZukei2.strKigou      '記号
                        frmMain.flexPoint.Item(x, 3) = objZukei2.RAPointWork(bytI).X  'スタートX
                        frmMain.flexPoint.Item(x, 4) = objZukei2.RAPointWork(bytI).Y  'スタートY
                        frmMain.flexPoint.Item(x, 5) = objZukei2.ConPointWork(bytI).Syu 'Syu
                        frmMain.flexPoint.Item(x, 6) = objZukei2.ConPointWork(bytI).Dsize '本体側bz
                        ' Partner columns come from the grid, so connections survive the rebuild
                        ' as long as rows stay aligned with slots.
                        frmMain.flexPoint.Item(x, 7) = flexSetuzoku.Item(bytBui, SetuzokuIndex.AiteID)   'AiteID
                        frmMain.flexPoint.Item(x, 8) = flexSetuzoku.Item(bytBui, SetuzokuIndex.AiteSubNo)   '枝番
                        frmMain.flexPoint.Item(x, 9) = flexSetuzoku.Item(bytBui, SetuzokuIndex.AiteKigou)     '記号
                    End If
                Next bytI

                Dim intW_X As Short
                Dim intW_Y As Short
                intW_X = 0
                intW_Y = 0
                '既存ＳＸＨの形状や位置を変更し変数に代入
                For bytBui = 1 To flexSetuzoku.Rows.Count - 1
                    ' For each connected row, the partner's own flexPoint row and the matching
                    ' endpoint of the partner shape are moved onto this part's new connection
                    ' point.
                    If flexSetuzoku.Item(bytBui, SetuzokuIndex.AiteID) > 0 Then
                        '先にX、Y座標を調べる
                        j = CShort(flexSetuzoku.Item(bytBui, SetuzokuIndex.AiteID))
                        ' The partner's flexPoint row is found by ID in column 0 and sub number in
                        ' column 1, and its old coordinates are saved before being overwritten.
                        x = CShort(flexSetuzoku.Item(bytBui, SetuzokuIndex.AiteSubNo))

                        '既存の枝管のX, Y座標を出す作業
                        For bytSym = 1 To frmMain.flexPoint.Rows.Count - 1                  '探索用変数
                            If frmMain.flexPoint.Item(bytSym, 0) = j _
                                And frmMain.flexPoint.Item(bytSym, 1) = x Then
                                intW_X = CShort(frmMain.flexPoint.Item(bytSym, 3))    '取得用X座標（SpSxh.X）
                                intW_Y = CShort(frmMain.flexPoint.Item(bytSym, 4))    '取得用Y座標（SpSxh.Y）
                                frmMain.flexPoint.Item(bytSym, 3) = flexSetuzoku.Item(bytBui, SetuzokuIndex.X) '接続するSxhのX座標
                                frmMain.flexPoint.Item(bytSym, 4) = flexSetuzoku.Item(bytBui, SetuzokuIndex.Y) '接続するSxhのY座標
                                ' The partner shape is the one whose record field 6 equals the
                                ' partner ID. Its first endpoint (lngValue1/2) or else its second
                                ' (lngValue3/4) is moved if it sat at the old coordinates, and
                                ' only the first match is moved.
                                For Each objZukei In mcolZukeis
                                    Ret = basCommon.SplitStringByDelimiter(objZukei.strStrings, strWorkClass, ",")
                                    If Ret > 1 Then
                                        If CDbl(strWorkClass(6)) = j Then
                                            If intW_X = objZukei.lngValue1 And intW_Y = objZukei.lngValue2 Then
                                                objZukei.lngValue1 = frmMain.flexPoint.Item(bytSym, 3) 'SpSxh.X
                                                objZukei.lngValue2 = frmMain.flexPoint.Item(bytSym, 4)   'SpSxh.Y
                                                Exit For
                                            ElseIf intW_X = objZukei.lngValue3 And intW_Y = objZukei.lngValue4 Then
                                                objZukei.lngValue3 = frmMain.flexPoint.Item(bytSym, 3) 'SpSxh.X
                                                objZukei.lngValue4 = frmMain.flexPoint.Item(bytSym, 4)   'SpSxh.Y
                                                Exit For
                                            End If
                                        End If
                                    End If
                                Next            'For Each
                                objZukei = Nothing
                            End If
                        Next
                    End If

                Next bytBui
            End If

            For bytBui = 1 To flexSetuzoku.Rows.Count - 1
                ' A ticked Kaizyo disconnects in both directions: the partner's row and any row
                ' pointing at the partner are set to 0, 0 and an empty symbol, the values used for
                ' an unconnected point.
                If flexSetuzoku.Item(bytBui, SetuzokuIndex.Kaizyo) = True Then
                    j = CShort(flexSetuzoku.Item(bytBui, SetuzokuIndex.AiteID))

                    x = CShort(flexSetuzoku.Item(bytBui, SetuzokuIndex.AiteSubNo))
                    ' This scan runs over the rows just rebuilt, so this part's own rows are
                    ' included when they point at the partner.
                    For bytSym = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(bytSym, 0) = j _
                        And frmMain.flexPoint.Item(bytSym, 1) = x Then       '枝番
                            frmMain.flexPoint.Item(bytSym, 7) = 0
                            frmMain.flexPoint.Item(bytSym, 8) = 0
                            frmMain.flexPoint.Item(bytSym, 9) = ""
                        End If
                        If frmMain.flexPoint.Item(bytSym, 7) = j _
                        And frmMain.flexPoint.Item(bytSym, 8) = x Then       '枝番
                            frmMain.flexPoint.Item(bytSym, 7) = 0
                            frmMain.flexPoint.Item(bytSym, 8) = 0
                            frmMain.flexPoint.Item(bytSym, 9) = ""
                        End If
                    Next         'グリッドの数だけ
                End If
            Next bytBui

            '未使用の接続先を反映する
            For bytBui = 1 To flexSetuzoku.Rows.Count - 1
                ' NonUse cases: a blank cell with ID 9999 clears this part's row, a ticked box
                ' clears the partner's row and marks this part's row 9999 with symbol "Z", and an
                ' unticked box with ID 9999 clears this part's row again.
                j = CShort(flexSetuzoku.Item(bytBui, SetuzokuIndex.AiteID))
                x = CShort(flexSetuzoku.Item(bytBui, SetuzokuIndex.AiteSubNo))
                If flexSetuzoku.GetCellStyle(bytBui, SetuzokuIndex.NonUse).Name = "emp" Then
                    If j = 9999 Then
                        For bytSym = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint.Item(bytSym, 0) = dintBuzaiID Then
                                If frmMain.flexPoint.Item(bytSym, 1) = flexSetuzoku.Item(bytBui, SetuzokuIndex.BuzaiSubNo) Then
                                    frmMain.flexPoint.Item(bytSym, 7) = 0
                                    frmMain.flexPoint.Item(bytSym, 8) = 0
                                    frmMain.flexPoint.Item(bytSym, 9) = ""
                                End If
                            End If
                        Next
                    End If
                Else
                    ' If row sub 2 is ticked with partner (15, 3), flexPoint row (15, 3) is
                    ' cleared and this part's row with sub number 2 gets 9999, 0, "Z".
                    If flexSetuzoku.Item(bytBui, SetuzokuIndex.NonUse) = True Then
                        For bytSym = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint.Item(bytSym, 0) = j _
                            And frmMain.flexPoint.Item(bytSym, 1) = x Then
                                frmMain.flexPoint.Item(bytSym, 7) = 0
                                frmMain.flexPoint.Item(bytSym, 8) = 0
                                frmMain.flexPoint.Item(bytSym, 9) = ""
                            End If
                            If frmMain.flexPoint.Item(bytSym, 0) = dintBuzaiID _
                            And frmMain.flexPoint.Item(bytSym, 1) = flexSetuzoku.Item(bytBui, SetuzokuIndex.BuzaiSubNo) Then
                                frmMain.flexPoint.Item(bytSym, 7) = 9999
                                frmMain.flexPoint.Item(bytSym, 8) = 0
                                frmMain.flexPoint.Item(bytSym, 9) = "Z"
                            End If
                        Next
                    ElseIf j = 9999 Then
                        For bytSym = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint.Item(bytSym, 0) = dintBuzaiID Then
                                If frmMain.flexPoint.Item(bytSym, 1) = flexSetuzoku.Item(bytBui, SetuzokuIndex.BuzaiSubNo) Then
                                    frmMain.flexPoint.Item(bytSym, 7) = 0
                                    frmMain.flexPoint.Item(bytSym, 8) = 0
                                    frmMain.flexPoint.Item(bytSym, 9) = ""
                                End If
                            End If
                        Next
                    End If
                End If
            Next bytBui

            Dim DuctSyu As String = ""
            ' The first checked button gives the colour name.
            For bytSym = 0 To 4
                If optColorCode(bytSym).Checked = True Then
                    DuctSyu = strColorName(bytSym)
                    Exit For
                End If
            Next bytSym

            ' The colour is written only when it changed. If no button is checked, DuctSyu stays
            ' empty and the colour is kept.
            If DuctSyu <> "" AndAlso mstrColorCodeName <> DuctSyu Then
                objZukei2.strColorCodeName = DuctSyu
            End If

            objZukei2 = Nothing

            ' The shape was changed in place, so closing is all that remains; frmMain is left to
            ' redraw.
            Me.Close()
        End If

    End Sub
    
    ''' <summary>
    ''' Only changes form state: the part number, sizes, connection slots and grid. Nothing reaches
    ''' the shape or flexPoint until OK_Button.
    ''' </summary>
    Private Sub cmdHinban_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHinban.Click
        Dim strWorkClass() As String = {}
        Dim objZukei As Zukei = Nothing
        Dim strTemp As String = ""
        Dim strDuctSyu As String
        Dim strHinmei As String
        Dim intRACnt As Short
        Dim intBCnt As Short
        Dim ctl As Control
        Dim Ret As Short
        Dim intI As Short
        Dim tmpIx As Short
        Dim j As Short
        Dim bytSym As Short
        Dim bytjj As Short
        Dim bytTemp As Short
        Dim sngTemp2 As Single
        Dim cs As C1.Win.C1FlexGrid.CellStyle

        ' The selected shape's record supplies the keys used to find its row in flexSymbol.
        For Each objZukei In mcolZukeis
            With objZukei
                If .blnSelect = True Then
                    Exit For
                End If
            End With
        Next

        With objZukei
            Ret = basCommon.SplitStringByDelimiter(.strStrings, strWorkClass, ",")
            If Ret > 1 Then
                ' The row must match field 4 in column 7, field 2 in column 5 and field 1 in
                ' column 4; that row is selected and intI is kept for the name lookup.
                For intI = 1 To frmMain.flexSymbol.Rows.Count - 1
                    If frmMain.flexSymbol.Item(intI, 7) = strWorkClass(4) Then
                        If frmMain.flexSymbol.Item(intI, 5) = strWorkClass(2) Then
                            If frmMain.flexSymbol.Item(intI, 4) = strWorkClass(1) Then
                                frmMain.flexSymbol.Row = intI
                                Exit For
                            End If
                        End If
                    End If
                Next intI
            End If
        End With

        ' When the loop runs out, intI equals Rows.Count, and resetting it to 0 makes the name
        ' come from record field 3 instead.
        If intI = frmMain.flexSymbol.Rows.Count Then
            intI = 0
        End If

        ' ShowDialog returns a DialogResult, and its Cancel value equals MsgBoxResult.Cancel,
        ' which is why the test below works.
        tmpIx = CShort(frmHinSelect.ShowDialog())

        ' Cancelling leaves every field and the grid as they were.
        If tmpIx = MsgBoxResult.Cancel Then
            frmHinSelect.Dispose()
            Exit Sub            '引数を変更せずに終了
        End If

        '前と同じ値なら何もしない
        If mstrHinban = frmHinSelect.MstrHinban Then
            ' Choosing the same part number also changes nothing.
            frmHinSelect.Dispose()
            Exit Sub            '引数を変更せずに終了
        End If

        ' Read from the dialog before it is disposed at 814.
        MintKikiType = frmHinSelect.MintKikiType
        MintDsize = frmHinSelect.MintDsize
        MstrKigou = frmHinSelect.MstrKigou

        strTemp = frmHinSelect.MstrHinban

        ' Only Text changes here; Tag keeps the opened part number so that OK_Button can detect
        ' the change.
        lblHinban.Text = strTemp
        mstrHinban = strTemp

        strHinmei = ""
        ' The name comes from column 6 of the flexSymbol row found above, or from the record when
        ' no row matched.
        If intI <> 0 Then
            strHinmei = frmMain.flexSymbol.Item(intI, 6)
        Else
            strHinmei = strWorkClass(3)
        End If
        lblHinban.Text = lblHinban.Text & vbCrLf & "  " & strHinmei
        mstrHinmei = strHinmei
        ' getSize must follow the part number change because the grid and the preview read
        ' mintSize.
        Call Me.getSize(mstrHinban)

        mintShapeType = frmHinSelect.MintShapeType

        ' Assigning Checked raises CheckedChanged only when the value differs; with Tag empty,
        ' those handlers redraw and set mintKeizyouSw.
        If mintRotation = 0 Then
            Me.chkRotation.Checked = False
        Else
            Me.chkRotation.Checked = True
        End If

        If mintTokusyu = 0 Then
            Me.chkTokusyu.Checked = False
        Else
            Me.chkTokusyu.Checked = True
        End If

        ' Only shape type 1 allows the special-connection option; other types also clear the
        ' rotation check box.
        If mintShapeType = 1 Then
            Me.chkTokusyu.Enabled = True
        Else
            Me.chkTokusyu.Enabled = False
            Me.chkRotation.Checked = False
        End If

        frmHinSelect.Dispose()

        ' The counts and slots restart from zero so that only the new part's connections remain.
        mintFaceCnt_R = 0
        mintFaceCnt_L = 0
        mintFaceCnt_U = 0
        mintFaceCnt_D = 0

        For bytSym = 0 To 19
            Me.ConPointWork(bytSym).Face = ""
            Me.ConPointWork(bytSym).Dsize = 0
            Me.ConPointWork(bytSym).Syu = ""
        Next
        '形状ステータス取得
        gcmdMst.CommandText = _
        "select * from tbl_branchY_V" & " WHERE PN_branchY='" & Replace(mstrHinban, "'", "''") & "' Order by PN_branchY"
        ' Only the first matching row is used, because the loop ends with Exit While.
        gdbRDMst = gcmdMst.ExecuteReader()

        bytSym = 0
        ' duct goes to slot 0 with face L, and each non-null duct1 to duct3 takes the next slot
        ' with face R. duct = 200, duct1 = 150, duct2 null and duct3 = 100 give slots L 200, R
        ' 150, R 100, so L counts 1 and R counts 2.
        While gdbRDMst.Read
            If IsDBNull(gdbRDMst.Item("duct")) = False Then
                bytSym = 0
                ' bytSym is reset here, so when duct is null the first non-null duct1 to duct3
                ' value lands in slot 0.
                Me.ConPointWork(bytSym).Face = "L"
                Me.ConPointWork(bytSym).Dsize = gdbRDMst.Item("duct")
                mintFaceCnt_L = mintFaceCnt_L + 1
                bytSym = bytSym + 1
            End If
            If IsDBNull(gdbRDMst.Item("duct1")) = False Then
                Me.ConPointWork(bytSym).Face = "R"
                Me.ConPointWork(bytSym).Dsize = gdbRDMst.Item("duct1")
                mintFaceCnt_R = mintFaceCnt_R + 1
                bytSym = bytSym + 1
            End If
            If IsDBNull(gdbRDMst.Item("duct2")) = False Then
                Me.ConPointWork(bytSym).Face = "R"
                Me.ConPointWork(bytSym).Dsize = gdbRDMst.Item("duct2")
                mintFaceCnt_R = mintFaceCnt_R + 1
                bytSym = bytSym + 1
            End If
            If IsDBNull(gdbRDMst.Item("duct3")) = False Then
                Me.ConPointWork(bytSym).Face = "R"
                Me.ConPointWork(bytSym).Dsize = gdbRDMst.Item("duct3")
                mintFaceCnt_R = mintFaceCnt_R + 1
                bytSym = bytSym + 1
            End If
            Exit While
        End While
        gdbRDMst.Close()

        bytSym = 1
        '追加部材用のデータタイプの追加
        cs = Me.flexSetuzoku.Styles.Add("emp")
        ' The same two styles as in setup; the NonUse and Kaizyo cells below are switched between
        ' them.
        cs.DataType = GetType(String)

        'チェックボックス列用の設定
        cs = Me.flexSetuzoku.Styles.Add("bool")
        cs.DataType = GetType(Boolean)
        cs.ImageAlign = ImageAlignEnum.CenterCenter

        ' intRACnt ends as the number of body-side rows and is passed to DispImage.
        j = 0
        intRACnt = 0
        intBCnt = 0
        ' The grid is cleared to its header and refilled with one row per slot whose size is above
        ' 0, so the row count follows the new part.
        Me.flexSetuzoku.Rows.Count = 1

        For bytjj = 0 To 19
            If Me.ConPointWork(bytjj).Dsize > 0 Then
                Me.flexSetuzoku.Rows.Count = Me.flexSetuzoku.Rows.Count + 1
                Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.RASA) = Me.ConPointWork(bytjj).Syu
                Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.Dsize) = Me.ConPointWork(bytjj).Dsize

                If bytSym = 1 Then
                    Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.RASA) = "端末側"      '接続面
                Else
                    Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.RASA) = "本体側"      '接続面
                End If

                bytSym = bytSym + 1
            End If
        Next bytjj

        ' Same numbering rule as in setup: numbers appear only once a second body row exists.
        For bytjj = 1 To Me.flexSetuzoku.Rows.Count - 1
            If bytjj > 1 Then
                intRACnt = intRACnt + 1
                If intRACnt > 1 Then
                    Me.flexSetuzoku.Item(bytjj, SetuzokuIndex.SubNo) = intRACnt
                    Me.flexSetuzoku.Item(bytjj, SetuzokuIndex.SubNoDisp) = intRACnt
                    If intRACnt = 2 Then
                        Me.flexSetuzoku.Item((bytjj - 1), SetuzokuIndex.SubNo) = intRACnt - 1
                        Me.flexSetuzoku.Item((bytjj - 1), SetuzokuIndex.SubNoDisp) = intRACnt - 1
                    End If
                End If
            End If
        Next bytjj

        For bytjj = 1 To Me.flexSetuzoku.Rows.Count - 1
            '戻すべきコントロール内容
            If bytjj < Me.flexSetuzokuBak.Rows.Count Then
                ' Partner data is restored by row position from the backup: row n takes backup row
                ' n whatever slot it now stands for, and rows beyond the backup stay empty.
                tmpIx = bytjj
                Me.flexSetuzoku.Item(bytjj, SetuzokuIndex.AiteDsize) = Me.flexSetuzokuBak.Item(tmpIx, SetuzokuIndex.AiteDsize)
                Me.flexSetuzoku.Item(bytjj, SetuzokuIndex.AiteID) = Me.flexSetuzokuBak.Item(tmpIx, SetuzokuIndex.AiteID)
                Me.flexSetuzoku.Item(bytjj, SetuzokuIndex.AiteSubNo) = Me.flexSetuzokuBak.Item(tmpIx, SetuzokuIndex.AiteSubNo)
                Me.flexSetuzoku.Item(bytjj, SetuzokuIndex.X) = Me.flexSetuzokuBak.Item(tmpIx, SetuzokuIndex.X)
                Me.flexSetuzoku.Item(bytjj, SetuzokuIndex.Y) = Me.flexSetuzokuBak.Item(tmpIx, SetuzokuIndex.Y)
                Me.flexSetuzoku.Item(bytjj, SetuzokuIndex.AiteKigou) = Me.flexSetuzokuBak.Item(tmpIx, SetuzokuIndex.AiteKigou)
                Me.flexSetuzoku.Item(bytjj, SetuzokuIndex.BuzaiSubNo) = Me.flexSetuzokuBak.Item(tmpIx, SetuzokuIndex.BuzaiSubNo)
            End If
        Next

        ' Same NonUse rule as in setup, applied to the rebuilt rows.
        For bytSym = 1 To Me.flexSetuzoku.Rows.Count - 1
            strTemp = Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo)
            bytTemp = basCommon.CIntSafty(strTemp)
            Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo) = strTemp
            If bytTemp >= 1 Then
                Me.flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "bool")
                Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = False
                If mintTokusyu = 1 Then
                    Me.flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "emp")
                    Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = ""
                ElseIf mintShapeType = 2 Or mintShapeType = 4 Then
                    Me.flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "emp")
                    Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = ""
                Else
                    strTemp = Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo)
                    bytTemp = basCommon.CIntSafty(strTemp)
                    Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo) = strTemp
                    If bytTemp = 2 Then
                        Me.flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "emp")
                        Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = ""
                    End If
                End If
            Else

                Me.flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "emp")
                Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = ""
            End If

            ' Unlike setup, only a partner ID of 0 leaves Kaizyo blank here; 9999 gets a check
            ' box.
            If Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.AiteID) = 0 Then
                Me.flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.Kaizyo, "emp")  '開口をセット
            Else
                Me.flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.Kaizyo, "bool")  '開口をセット
                ' The partner lookup matches setup: column 0 equals the partner ID and column 8
                ' equals this row's BuzaiSubNo.
                For intI = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(intI, 0) = Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.AiteID) _
                       And frmMain.flexPoint.Item(intI, 8) = Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.BuzaiSubNo) Then
                        If frmMain.flexPoint.Item(intI, 6) = 999 Then
                            Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.AiteDsize) = "その他"
                        Else
                            Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.AiteDsize) = frmMain.flexPoint.Item(intI, 6)
                        End If

                        Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.X) = frmMain.flexPoint.Item(intI, 3)
                        Me.flexSetuzoku.Item(bytSym, SetuzokuIndex.Y) = frmMain.flexPoint.Item(intI, 4)

                        Exit For
                    End If
                Next intI
            End If
        Next bytSym

        '図面の表示処理
        Me.panZukei.Visible = True
        ' Mode 1 previews the slots just loaded from tbl_branchY_V together with the form's edited
        ' record fields.
        Call DispImage(1, intRACnt)
        Me.OK_Button.Focus()

    End Sub

    Private Sub cboNotch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.OK_Button.Focus()
    End Sub

    Private Sub cboFloor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.OK_Button.Focus()
    End Sub

    ''' <summary>
    ''' Closing here writes nothing to the shape or flexPoint; only the row selections made in
    ''' frmMain grids during setup and cmdHinban remain.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Draws the preview into picZukei. intSW selects the source: 0 and 20 use the shape's stored
    ''' slots and record, 3 uses the stored slots with the form's record fields, and 1 and 21 use
    ''' the form's slots and record fields. 20 and 21 also take the colour from the radio buttons.
    ''' </summary>
    Private Sub DispImage(ByVal intSW As Short, ByVal intRACnt As Short)

        Dim grfDraw As System.Drawing.Graphics
        Dim DirectGrf As Integer               '書込みコントロールのデバイス・コンテキスト
        Dim i, j As Short
        Dim strTemp As String
        Dim strWorkClass() As String = {}

        Dim objZukei As Zukei = Nothing
        Dim objZukei2 As Zukei = New Zukei

        Dim intTempCol As Short
        Dim lngCountD As Short
        Dim x As Short
        Dim y As Short
        Dim Ret As Short
        Dim RetBu As Short
        Dim bytSym As Short
        Dim bytTemp As Short
        Dim intTemp As Integer
        Dim sngRatio As Single
        Dim intOffsetX As Integer
        Dim intOffsetY As Integer

        ' The drawing settings are saved here and restored after drawing, because the preview
        ' draws at its own fixed scale and offset.
        sngRatio = L_W.Ratio
        intOffsetX = L_W.OffsetX
        intOffsetY = L_W.OffsetY

        '描画領域を設定
        Dim imgOld As System.Drawing.Image = picZukei.Image
        ' A fresh bitmap replaces the old one, which is disposed after the swap so that the
        ' control never holds a disposed image.
        picZukei.Image = New Bitmap(picZukei.Width, picZukei.Height)
        If imgOld IsNot Nothing Then imgOld.Dispose()
        '書込み用のデバイス・コンテキストを設定
        grfDraw = Graphics.FromImage(picZukei.Image)
        ' Draw takes a device-context handle, which must be released before the Graphics is
        ' disposed and the box invalidated.
        DirectGrf = grfDraw.GetHdc

        'オフセット設定
        L_W.OffsetX = 0
        ' Offsets are zeroed and then set for the preview further down.
        L_W.OffsetY = 0

        For Each objZukei In mcolZukeis
            With objZukei
                If .blnSelect = True Then

                    Exit For
                End If
            End With
        Next

        ' A new Zukei is drawn, so the preview's position, angle and scale values are not written
        ' into the selected shape's own fields.
        objZukei2 = New Zukei
        objZukei2.intType = objZukei.intType
        objZukei2.lngValue1 = 20
        objZukei2.lngValue2 = 20
        objZukei2.lngValue5 = objZukei.lngValue5
        objZukei2.lngValue6 = 270
        objZukei2.sngValue9 = 1

        objZukei2.strStrings = objZukei.strStrings

        ' Modes 0 and 20 take the stored connection layout unchanged.
        If intSW = 0 Or intSW = 20 Then
            objZukei2.ConPointWork = objZukei.ConPointWork
            objZukei2.intFaceCnt_D = objZukei.intFaceCnt_D
            objZukei2.intFaceCnt_L = objZukei.intFaceCnt_L
            objZukei2.intFaceCnt_R = objZukei.intFaceCnt_R
            objZukei2.intFaceCnt_U = objZukei.intFaceCnt_U
        Else
            ' Mode 3 keeps the stored slots while the record fields come from the form, which is
            ' what the rotation and special-connection options need.
            If intSW = 1 Or intSW = 21 Or intSW = 3 Then
                If intSW = 3 Then
                    objZukei2.ConPointWork = objZukei.ConPointWork
                    objZukei2.intFaceCnt_D = objZukei.intFaceCnt_D
                    objZukei2.intFaceCnt_L = objZukei.intFaceCnt_L
                    objZukei2.intFaceCnt_R = objZukei.intFaceCnt_R
                    objZukei2.intFaceCnt_U = objZukei.intFaceCnt_U
                Else
                    objZukei2.ConPointWork = ConPointWork
                    objZukei2.intFaceCnt_D = mintFaceCnt_D
                    objZukei2.intFaceCnt_L = mintFaceCnt_L
                    objZukei2.intFaceCnt_R = mintFaceCnt_R
                    objZukei2.intFaceCnt_U = mintFaceCnt_U
                End If
                ' Pads to 13 fields: a record of 11 gets a comma, becomes 12 and then gets
                ' another, so both tests can apply in turn.
                Ret = basCommon.SplitStringByDelimiter(objZukei2.strStrings, strWorkClass, ",")
                If Ret = 11 Then
                    objZukei2.strStrings = objZukei2.strStrings & ","
                    Ret = basCommon.SplitStringByDelimiter(objZukei2.strStrings, strWorkClass, ",")
                End If
                If Ret = 12 Then
                    objZukei2.strStrings = objZukei2.strStrings & ","
                    Ret = basCommon.SplitStringByDelimiter(objZukei2.strStrings, strWorkClass, ",")
                End If
                ' The same field replacement OK_Button performs, so the preview shows what would
                ' be committed.
                strWorkClass(7) = mstrHinban
                strWorkClass(2) = CStr(MintKikiType)  '機器のタイプ
                strWorkClass(1) = MstrKigou  '機器の記号
                strWorkClass(3) = mstrHinmei

                Select Case mintShapeType
                    Case 0
                        'ＴＧ
                        objZukei2.intType = 32
                    Case 1, 2, 3, 4
                        'Ｆ■Ｔ
                        objZukei2.intType = 54
                End Select
                strWorkClass(10) = CStr(mintShapeType)
                strWorkClass(11) = CStr(mintRotation)
                strWorkClass(12) = CStr(mintTokusyu)
                ' Rejoins fields 0 to Ret-1 with commas and no trailing comma.
                objZukei2.strStrings = ""
                For i = 0 To Ret - 1
                    objZukei2.strStrings = objZukei2.strStrings & strWorkClass(i)
                    If i = Ret - 1 Then
                    Else
                        objZukei2.strStrings = objZukei2.strStrings & ","
                    End If
                Next
            End If
        End If

        ' The final record is split again so that the rotation and special-connection values come
        ' from whichever record was chosen above.
        j = 1
        RetBu = 0
        bytSym = 0
        Ret = basCommon.SplitStringByDelimiter(objZukei2.strStrings, strWorkClass, ",")
        j = CShort(strWorkClass(10))
        ' A missing field 11 counts as no rotation, and a record of 12 fields or fewer counts as
        ' no special connection.
        If Ret = 11 Then
            RetBu = 0
        Else
            RetBu = basCommon.CIntSafty(strWorkClass(11))
        End If

        If Ret <= 12 Then
            bytSym = 0
        Else
            bytSym = basCommon.CIntSafty(strWorkClass(12))
        End If

        ' Special connection draws the symbol at angle 180 instead of 270.
        If bytSym = 1 Then
            objZukei2.lngValue6 = 180
        End If

        intTemp = objZukei2.lngValue5
        ' lngValue1 is set from lngValue5 times the factor; the *2/2 cancels out, so lngValue5 =
        ' 50 gives 90.
        objZukei2.sngValue9 = 1.8
        '大きさに関わる設定値変更
        objZukei2.lngValue1 = objZukei2.lngValue5 * 2 / 2 * objZukei2.sngValue9
        ' The stored colour is the default; modes 20 and 21 replace it with the checked radio
        ' button's colour.
        objZukei2.strColorCodeName = objZukei.strColorCodeName

        '形状・色については再入力あり
        If intSW >= 20 Then
            intTempCol = 0
            For i = 0 To 4
                If optColorCode(i).Checked = True Then
                    objZukei2.strColorCodeName = strColorName(i)
                    Exit For
                End If
            Next i
        End If

        objZukei = Nothing

        ' Fixed scale and offsets for the preview box, undone at 1189.
        basFanPlanning.L_W.Ratio = 0.8
        basFanPlanning.L_W.OffsetX = -5
        basFanPlanning.L_W.OffsetY = -5
        ' Both coordinates use the box width, so the symbol sits half the width from the left and
        ' from the top.
        objZukei2.lngValue1 = picZukei.Width / 2
        objZukei2.lngValue2 = picZukei.Width / 2

        ' Draw paints through the handle into the bitmap; Invalidate then shows the new image.
        objZukei2.Draw(DirectGrf)
        grfDraw.ReleaseHdc()
        grfDraw.Dispose()
        picZukei.Invalidate()

        x = 0
        y = 0
        lngCountD = 0

        Dim tmp1() As String = New String() {"", "", "", "", "", "", "", "", "", ""}
        Dim tmp2() As String = New String() {"", "", "", "", "", "", "", "", "", ""}
        Dim tmp3() As String = New String() {"", "", "", "", "", "", "", "", "", ""}
        Dim tmp4() As String = New String() {"", "", "", "", "", "", "", "", "", ""}
        Dim strSet() As String = tmp1
        Dim strSetuzoku() As String = tmp2
        Dim strSetuzokuName() As String = tmp3
        Dim strRASA() As String = tmp4
        ' The terminal side is always labelled at the top. Special connection puts body 1 right
        ' and body 2 left; otherwise rotation 0 puts body 1 below and body 2 left, and rotation 1
        ' puts body 1 below and body 2 right.
        Me.lbl_U.Text = ""
        Me.lbl_D.Text = ""
        Me.lbl_R.Text = ""
        Me.lbl_L.Text = ""
        Me.lbl_U.Text = "端末側"
        If bytSym = 1 Then
            Me.lbl_R.Text = "本体側 1"
            Me.lbl_L.Text = "本体側 2"
        Else
            Select Case RetBu
                Case 0
                    Me.lbl_D.Text = "本体側1"
                    Me.lbl_L.Text = "本体側 2"
                Case 1
                    Me.lbl_D.Text = "本体側1"
                    Me.lbl_R.Text = "本体側 2"
            End Select
        End If
        objZukei2 = Nothing
        basFanPlanning.L_W.Ratio = sngRatio
        basFanPlanning.L_W.OffsetX = intOffsetX
        basFanPlanning.L_W.OffsetY = intOffsetY

        ' Rows 1 to 3 of the grid are written directly. The size order follows the
        ' special-connection value, matching the slot sizes OK_Button writes.
        If bytSym = 1 Then
            Me.flexSetuzoku.Item(1, SetuzokuIndex.RASA) = "端末側"
            Me.flexSetuzoku.Item(2, SetuzokuIndex.RASA) = "本体側"
            Me.flexSetuzoku.Item(3, SetuzokuIndex.RASA) = "本体側"
            Me.flexSetuzoku.Item(1, SetuzokuIndex.SubNoDisp) = ""
            Me.flexSetuzoku.Item(2, SetuzokuIndex.SubNoDisp) = "1"
            Me.flexSetuzoku.Item(3, SetuzokuIndex.SubNoDisp) = "2"
            Me.flexSetuzoku.Item(1, SetuzokuIndex.Dsize) = CStr(mintSize(2))
            Me.flexSetuzoku.Item(2, SetuzokuIndex.Dsize) = CStr(mintSize(0))
            Me.flexSetuzoku.Item(3, SetuzokuIndex.Dsize) = CStr(mintSize(1))
        Else
            Me.flexSetuzoku.Item(1, SetuzokuIndex.RASA) = "端末側"
            Me.flexSetuzoku.Item(2, SetuzokuIndex.RASA) = "本体側"
            Me.flexSetuzoku.Item(3, SetuzokuIndex.RASA) = "本体側"
            Me.flexSetuzoku.Item(1, SetuzokuIndex.SubNoDisp) = ""
            Me.flexSetuzoku.Item(2, SetuzokuIndex.SubNoDisp) = "1"
            Me.flexSetuzoku.Item(3, SetuzokuIndex.SubNoDisp) = "2"
            Me.flexSetuzoku.Item(1, SetuzokuIndex.Dsize) = CStr(mintSize(0))
            Me.flexSetuzoku.Item(2, SetuzokuIndex.Dsize) = CStr(mintSize(1))
            Me.flexSetuzoku.Item(3, SetuzokuIndex.Dsize) = CStr(mintSize(2))
        End If
    End Sub

    ''' <summary>
    ''' The same handler serves all five colour buttons.
    ''' </summary>
    Private Sub optColorCode_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optColorCode_0.CheckedChanged, optColorCode_3.CheckedChanged, optColorCode_2.CheckedChanged, optColorCode_1.CheckedChanged, optColorCode_4.CheckedChanged
        Dim intBCnt As Short
        Dim bytSym As Short

        With Me

            intBCnt = 0
            ' During setup Tag is not empty, so checking the stored colour's button does not
            ' redraw.
            If .Tag <> "" Then
                Exit Sub
            End If
            ' intBCnt becomes the number of rows after the first.
            For bytSym = 1 To .flexSetuzoku.Rows.Count - 1
                If bytSym > 1 Then
                    intBCnt = intBCnt + 1
                End If
            Next

            ' A changed part number previews the form's new slots (mode 21); an unchanged one
            ' previews the stored slots (mode 20). Both apply the checked colour.
            If mstrHinban <> lblHinban.Tag Then
                DispImage(21, intBCnt)
            Else
                DispImage(20, intBCnt)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Turning rotation on turns special connection off, which keeps the two options exclusive.
    ''' </summary>
    Private Sub chkRotation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRotation.CheckedChanged
        Dim intBCnt As Short
        With Me
            If .Tag <> "" Then
                Exit Sub
            End If
            If .chkRotation.Checked Then
                mintRotation = 1
                ' Unchecking chkTokusyu here raises its own handler once Tag is empty, and that
                ' handler regrids NonUse and redraws as well.
                If .chkTokusyu.Checked Or mintTokusyu = 1 Then
                    mintTokusyu = 0
                    .chkTokusyu.Checked = False
                End If
            Else
                mintRotation = 0
            End If

            intBCnt = 0
            ' Mode 3 previews the stored slots with the new rotation value in the record.
            Call DispImage(3, intBCnt)

            ' Flags a shape change so that OK_Button rewrites the record even with the same part
            ' number.
            mintKeizyouSw = 1
        End With
    End Sub

    ''' <summary>
    ''' Turning special connection on turns rotation off. The NonUse cells are then rebuilt, because
    ''' this option blanks every NonUse check box.
    ''' </summary>
    Private Sub chkTokusyu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTokusyu.CheckedChanged
        Dim i As Short
        Dim cnt As Short
        Dim bytSym As Short
        Dim bytSx As Short
        Dim Ret As Short
        Dim strTemp As String
        Dim bytTemp As Short

        With Me
            If .Tag <> "" Then
                Exit Sub
            End If
            If .chkTokusyu.Checked Then
                mintTokusyu = 1
                '2010.07.05   chkTokusyu.Checked = 1の時、反転解除不具合対策
                If .chkRotation.Checked Or mintRotation = 1 Then
                    ' Clearing chkRotation raises its handler, which with Tag empty redraws and
                    ' sets mintKeizyouSw as well.
                    mintRotation = 0
                    .chkRotation.Checked = False
                End If
            Else
                mintTokusyu = 0
            End If

            bytSym = 0
            '全てのグリッドをセットアップ
            For bytSym = 1 To .flexSetuzoku.Rows.Count - 1
                ' Same NonUse rule as setup and cmdHinban; with mintTokusyu = 1, every numbered
                ' row ends up blank.
                strTemp = .flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo)
                bytTemp = basCommon.CIntSafty(strTemp)
                .flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo) = strTemp

                If bytTemp >= 1 Then
                    .flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "bool")
                    .flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = False
                    If mintTokusyu = 1 Then
                        .flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "emp")
                        .flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = ""
                    ElseIf mintShapeType = 2 Or mintShapeType = 4 Then
                        .flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "emp")
                        .flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = ""
                    Else
                        strTemp = .flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo)
                        bytTemp = basCommon.CIntSafty(strTemp)
                        .flexSetuzoku.Item(bytSym, SetuzokuIndex.SubNo) = strTemp
                        If bytTemp = 2 Then
                            .flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "emp")
                            .flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = ""
                        End If
                    End If
                Else
                    .flexSetuzoku.SetCellStyle(bytSym, SetuzokuIndex.NonUse, "emp")
                    .flexSetuzoku.Item(bytSym, SetuzokuIndex.NonUse) = ""
                End If
            Next bytSym

            cnt = 0
            ' Mode 3 previews the stored slots with the new special-connection value.
            Call DispImage(3, cnt)        '特殊接続枝管を本体側と接続処理を実行後図面描画

            ' Flags a shape change so that OK_Button commits it.
            mintKeizyouSw = 1
        End With
    End Sub

    ''' <summary>
    ''' Fills mintSize from the part's row in tbl_branchY_V; the three sizes stay 0 when no row
    ''' matches.
    ''' </summary>
    Private Sub getSize(ByVal strHinban As String)

        Dim j As Short
        Dim strWork As String

        j = 0
        For j = 0 To 2
            mintSize(j) = 0
        Next

        '形状ステータス取得
        gcmdMst.CommandText = _
        "select * from tbl_branchY_V" & " WHERE PN_branchY='" & Replace(strHinban, "'", "''") & "' Order by PN_branchY"
        ' The single quote is doubled for the SQL literal, as in cmdHinban.
        gdbRDMst = gcmdMst.ExecuteReader()
        ' Each row overwrites the three sizes, so the last matching row wins.
        While gdbRDMst.Read
            ' The text is converted to Single and then to Short, so a value of 150.6 becomes 151.
            mintSize(0) = CShort(CSngSafty(gdbRDMst.Item("duct").ToString))
            mintSize(1) = CShort(CSngSafty(gdbRDMst.Item("duct1").ToString))
            mintSize(2) = CShort(CSngSafty(gdbRDMst.Item("duct2").ToString))
        End While
        gdbRDMst.Close()
    End Sub

    '2010.04.05
    'ｸﾞﾘｯﾄﾞ2つに意味合い
    'a)本体側は接続指定（ｸﾘｯｸ指示にて変更）
    '   一つに固定する。
    '   追加部材指定時にも本体側変更に従い変更
    'b)本体側は追加部材のみ
    '   端末側管径指定を行う。

End Class
