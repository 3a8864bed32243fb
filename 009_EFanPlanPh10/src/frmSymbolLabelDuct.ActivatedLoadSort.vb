' Sets up and runs the duct symbol-label settings form. On the first activation after loading, it
' fills the option buttons and checkboxes from the saved estimate settings table, the layout
' defaults and the global legend flags, then fills and focuses the equipment grid. It also limits
' grid clicks to two columns, repaints the drawing when the form moves, looks up duct label sizes
' from the drawing's figure records and sorts the equipment grid. Load sets Tag to "Initialize"
' and Activated clears it, so the setup runs once per load however often the form is activated.
' Sorting copies hidden source columns 26 to 33 into key columns 0 onward and sorts on those;
' cmdSort_Click gets the key list from the sort dialog and passes it to flexKikiList_Sort.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid


Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form

    '基準項目

    Private Sub frmPicLabel_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        '**********************************
        '機能:各コントロールの初期設定
        '
        'パラメータ説明
        '
        '備考:
        '
        '**********************************

        Dim strArray(-1) As String
        Dim strDuctSyu As String
        Dim strSQL As String
        Dim strDenkiNum As String
        Dim lngHaikiCount() As Integer
        Dim lngDenkiCount As Integer
        Dim intTaxFlg As Short
        Dim i, j, k, intDuctSize As Short
        Dim intRowCount As Short
        Dim strTMP, strTMP1, strTMP2 As String

        intDuctSize = 0
        ReDim lngHaikiCount(500)
        intRowCount = 0
        lngDenkiCount = 0
        i = 0
        strDuctSyu = ""

        ' Only the first activation after frmPicLabel_Load sets Tag runs this block; Tag is
        ' cleared further down, so later activations of the form change nothing.
        If Me.Tag = "Initialize" Then '初期設定

            '設定画面ロード開始
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' OK and Cancel stay disabled, with a wait cursor, until KikiList_Set has filled the
            ' grid and the settings below are applied.
            cmdOK.Enabled = False
            cmdCansel.Enabled = False

            ' A ZumenID above 1 hides all four price-display panels; ZumenID 1 keeps them visible.
            If L_W.ZumenID > 1 Then '附属図の場合
                Panel1.Visible = False     '価格表示選択はすべて非表示
                Panel2.Visible = False
                Panel3.Visible = False
                Panel4.Visible = False
            End If

            '初期表示項目の表示
            gcmd.CommandText = "select * from tblMituSitei"
            ' gdbRD is used again by later queries in this form, so this reader is closed before
            ' KikiList_Set runs.
            gdbRD = gcmd.ExecuteReader

            ' With no saved row, the tax display flag copies intTaxFlg and the price option
            ' follows it: 0 checks optKakaku_0, any other value checks optKakaku_1. Both eco-mode
            ' branches lead to the same choice.
            If Not gdbRD.HasRows Then '新規シート
                If gIni.intTaxFlg = 1 Then
                    gIni.intTaxDispFlg = 1
                Else
                    gIni.intTaxDispFlg = 0
                End If
                If gIni.intEcoMode = 1 Then '省配線モードの場合
                    If gIni.intTaxFlg = 0 Then     '非表示の場合
                        optKakaku_0.Checked = True '非表示
                    Else
                        optKakaku_1.Checked = True '表示
                    End If
                Else '省配線モードでない場合
                    If gIni.intTaxFlg = 0 Then   '非表示の場合
                        optKakaku_0.Checked = True '非表示
                    Else
                        optKakaku_1.Checked = True '表示
                    End If
                End If
            Else
                ' Every saved row is applied in turn, so with several rows the last one decides
                ' the price option.
                Do While gdbRD.Read

                    '対応版以前にセーブされたデータに対応 Version1.10
                    '**********************************Version1.10*********************************
                    strTMP = gdbRD("TaxFlg").ToString
                    ' Three cases. A value that CIntSafty maps to -1 leaves everything as it is. A
                    ' DBNull column falls back to the ini flag, as for a new sheet. Any other
                    ' value overwrites gIni.intTaxFlg and picks the option from it.
                    If CIntSafty(strTMP) = -1 Then
                    ElseIf IsDBNull(gdbRD("TaxFlg")) Then
                        If gIni.intTaxFlg = 1 Then
                            gIni.intTaxDispFlg = 1
                        Else
                            gIni.intTaxDispFlg = 0
                        End If

                        If gIni.intEcoMode = 1 Then '省配線モードの場合
                            If gIni.intTaxFlg = 0 Then     '非表示の場合
                                optKakaku_0.Checked = True '非表示
                            Else
                                optKakaku_1.Checked = True '表示
                            End If
                        Else '省配線モードでない場合
                            If gIni.intTaxFlg = 0 Then   '非表示の場合
                                optKakaku_0.Checked = True '非表示
                            Else
                                optKakaku_1.Checked = True '表示
                            End If
                        End If
                    Else
                        gIni.intTaxFlg = CIntSafty(gdbRD("TaxFlg").ToString)
                        If gIni.intTaxFlg = 0 Then
                            optKakaku_0.Checked = True '非表示
                        Else
                            optKakaku_1.Checked = True '表示
                        End If
                    End If
                    '**********************************End Version1.10*****************************
                Loop
            End If
            gdbRD.Close()

            '公費のデフォルト
            If LayIni.CostIni = 0 Then
                ' The initial-cost, running-cost, power-unit and wind-direction options each check
                ' button _0 when the LayIni value is 0 and button _1 for any other value.
                optCostIni_0.Checked = True
            Else
                optCostIni_1.Checked = True
            End If
            '運転のデフォルト
            If LayIni.CostRun = 0 Then
                optCostRun_0.Checked = True
            Else
                optCostRun_1.Checked = True
            End If
            '電力単位のデフォルト
            If LayIni.CostPow = 0 Then
                optCostPow_0.Checked = True
            Else
                optCostPow_1.Checked = True
            End If
            '風向のデフォルト
            If LayIni.Direction1 = 0 Then
                optDirection_0.Checked = True
            Else
                optDirection_1.Checked = True
            End If
            '風量設定のデフォルト
            If gintLegend_Notch_D = 1 Then
                ' The checkbox mirrors gintLegend_Notch_D, where only 1 checks it. The flag is
                ' then copied to Legend_Notch_D_Bak, so the value at form start is kept after the
                ' user edits the box.
                chkNotch.Checked = True
            Else
                chkNotch.Checked = False
            End If
            '風量設定のバックアップ
            Legend_Notch_D_Bak = gintLegend_Notch_D

            '屋外フード色情報のデフォルト
            If gintLegend_HoodCLR_D = 1 Then
                ' Same rule for the outdoor hood colour flag: only 1 checks the box, and the start
                ' value goes to Legend_HoodCLR_D_Bak.
                chkHDColor.Checked = True
            Else
                chkHDColor.Checked = False
            End If
            '屋外フード色情報のバックアップ
            Legend_HoodCLR_D_Bak = gintLegend_HoodCLR_D

            '機器リスト内の配管名称幅
            lblKikiType.Width = 120

            picContainer_0.BringToFront() '一番最初には入力グリッドを表示

            '凡例分離表示
            chkHanreiBunri.Checked = False  'ノーチェックに統一
            ' The box is unchecked first and then set from gintHanreiBunri, so only the value 1
            ' leaves it checked; HanreiBunri_Bak keeps the start value.
            Dim bytHantei As Short
            bytHantei = gintHanreiBunri
            If bytHantei = 1 Then
                chkHanreiBunri.Checked = True
            Else
                chkHanreiBunri.Checked = False
            End If
            HanreiBunri_Bak = gintHanreiBunri

            ' KikiList_Set fills flexKikiList; the row handling below depends on the row count it
            ' leaves.
            KikiList_Set() '機器リストの中身を表示

            '設定画面ロード終了
            cmdOK.Enabled = True
            cmdCansel.Enabled = True
            Me.Cursor = System.Windows.Forms.Cursors.Default
            mintPictStatus = 1 '1:通常表示 2:再表示
            Me.Tag = ""

            ' Row 0 is treated as the header, so a Count of 1 means an empty list. With more than
            ' one data row, the current row goes to 2 and back to 1, with mintKikiSet set to 1 in
            ' between. This makes the last assignment a real move to row 1 even if row 1 was
            ' already current.
            If flexKikiList.Rows.Count > 2 Then
                flexKikiList.Row = 2
                mintKikiSet = 1
                flexKikiList.Row = 1
                flexKikiList.Focus()
            ElseIf flexKikiList.Rows.Count = 1 Then '図面の中に機器がない

                ' An empty list on drawing 1 leaves the form open; on any other drawing the Cancel
                ' handler runs as if the button had been pressed.
                If L_W.ZumenID = 1 Then
                Else
                    Me.cmdCansel_Click(cmdCansel, New System.EventArgs())
                End If
            Else
                ' With exactly one data row, the move goes through row 0 instead, giving the same
                ' move-then-return to row 1.
                flexKikiList.Row = 0
                mintKikiSet = 1
                flexKikiList.Row = 1
                flexKikiList.Focus()
            End If

            Me.Tag = ""

            'Version1.01 強制設定されたオプション設定（風量設定・屋外フード色情報）が非表示の場合に
            '注意のメッセージを表示する
            '**********************************Version1.01*****************************************
            '風量設定
            If gintLegend_Notch_D <> gintLegend_Notch_M Then
                strTMP1 = "「凡例に風量設定を表示する」のﾁｪｯｸ状態を確認してください。" & vbCrLf
                If gintLegend_Notch_M = 0 Then
                    strTMP1 = strTMP1 & "　前回 ﾁｪｯｸ状態に変更しています。"
                Else
                    strTMP1 = strTMP1 & "　前回 ﾁｪｯｸ状態をはずしています。"
                End If
                MsgBox(strTMP1, MsgBoxStyle.Information, "風量設定の表示確認")
            End If

            '屋外フード色情報
            If gintLegend_HoodCLR_D <> gintLegend_HoodCLR_M Then
                strTMP2 = "「壁設置シンボルの屋外フード色情報を表示する」の" & vbCrLf
                strTMP2 = strTMP2 & "　ﾁｪｯｸ状態を確認してください。" & vbCrLf & vbCrLf
                If gintLegend_HoodCLR_M = 0 Then
                    strTMP2 = strTMP2 & "　前回 ﾁｪｯｸ状態に変更しています。"
                Else
                    strTMP2 = strTMP2 & "　前回 ﾁｪｯｸ状態をはずしています。"
                End If
                MsgBox(strTMP2, MsgBoxStyle.Information, "屋外フード色情報設定の表示確認")
            End If
            '******************************************************************************************

        End If

    End Sub

    Private Sub frmPicLabel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '********************************************
        '機能:フォームロード時の処理
        '        1.初期設定
        '
        'パラメータ説明
        '
        '備考:空調機ラベル表示は、VCLXV0105.TLB の参照設定と、
        '                        Roh05301FeaturedHFF803.ocx登録（図形機能）設定が必要。
        '********************************************

        InitiailizeControl()
        ' Set after InitiailizeControl so that the Activated handler, which follows Load, does the
        ' rest of the setup exactly once.
        Me.Tag = "Initialize"
    End Sub

    Private Sub flexKikiList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexKikiList.Click
        '*****************************************************************************
        '機能：機器リストのセルをクリックした時の処理
        '
        '引数：
        '
        '戻値:
        '
        '備考:
        '*****************************************************************************

        Select Case flexKikiList.Col - 7
            ' Only columns 7 and 8 keep the click. Any other column moves the cursor to column 8;
            ' for example, clicking column 3 gives 3 - 7 = -4, which falls to Case Else and lands
            ' on 8.
            Case 0 '記号
            Case 1 '機器分類
            Case Else
                flexKikiList.Col = 8
        End Select

    End Sub

    Private Sub frmSymbolLabel_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        '*****************************************************************************
        '機能:フォームの移動
        '
        '引数
        '
        '戻値
        '
        '備考
        '
        '*****************************************************************************

        Dim intNum As Short = L_W.ZumenID - 1
        ' leadMain is indexed from 0 while ZumenID starts at 1, so drawing 1 repaints leadMain(0).
        ' ForceRepaint is called on every move of the form.
        frmMain.leadMain(intNum).ForceRepaint()

    End Sub

    ''' <summary>
    ''' Reads the current drawing's Bezier figures (ZukeiType zktBezier, ZumenType 0) whose
    ''' comma-separated Strings field holds strDuctSyu at index 7. With intDsize 0, it scans all
    ''' matches and returns the largest index-2 value, also written back through ByRef. With a
    ''' non-zero intDsize, it only checks for a match: it returns intDsize if one exists and 0 if
    ''' none does.
    ''' </summary>
    Private Function GetDuctLabel(ByVal strDuctSyu As String, ByRef intDsize As Short) As Integer
        '***************************************************************************
        '機能：機器リストのダクト記号のサイズを取得する
        '
        '引数：
        '
        '戻値:
        '
        '備考:ダクト記号のサイズ表示用
        '
        '***************************************************************************

        Dim intRtnCode As Short
        Dim strArray() As String
        Dim intSearchFlg As Short
        Dim intZumenType As Short
        Dim strSQL As String

        intSearchFlg = 0
        intZumenType = 0
        ReDim strArray(-1)

        If intDsize = 0 Then
            '通常配管記号
            gcmd.CommandText = "select * from tblZukeiD WHERE ZukeiType='zktBezier' AND ZumenID=" _
                    & L_W.ZumenID _
                    & " AND ZumenType=" _
                    & intZumenType _
                    & " ORDER BY ZumenID,ZumenType"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read
                ' Each Strings value must split into at least eight fields, since index 7 is read
                ' without a length check.
                intRtnCode = SplitStringByDelimiter(gdbRD("Strings").ToString, strArray, ",")

                If strArray(7) = strDuctSyu Then
                    '一致する場合
                    intSearchFlg = 1
                    ' Example: matches with sizes 150 and 200 leave intDsize at 200. With no match
                    ' it stays 0, which is also the return value.
                    If CIntSafty(strArray(2)) > intDsize Then
                        intDsize = CIntSafty(strArray(2))
                    End If
                End If
            Loop
            gdbRD.Close()
            Return intDsize
        Else
            '通常配管記号
            gcmd.CommandText = "select * from tblZukeiD WHERE ZukeiType='zktBezier' AND ZumenID=" _
                    & L_W.ZumenID _
                    & " AND ZumenType=" _
                    & intZumenType _
                    & " ORDER BY ZumenID,ZumenType"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read
                intRtnCode = SplitStringByDelimiter(gdbRD("Strings").ToString, strArray, ",")

                If strArray(7) = strDuctSyu Then
                    '一致する場合
                    intSearchFlg = 1
                    ' The loop stops at the first match, since only whether a match exists matters
                    ' in this branch.
                    Exit Do
                End If
            Loop
            gdbRD.Close()
            If intSearchFlg = 0 Then
                '該当するラベルが見つからない場合は終了
                Return 0
            Else
                Return intDsize
            End If
        End If
    End Function

    Private Sub cmdSort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSort.Click
        '***************************************************************************
        '機能：ソート
        '
        '引数：
        '
        '戻値:
        '
        '備考:
        '
        '***************************************************************************
        Dim Item As String
        Item = ""

        ' The key list is read from mstrKoumokuID only when the dialog returns OK; after the
        ' reorder, the current row is reset to the first data row.
        If frmSortSet.ShowDialog = DialogResult.OK Then
            Item = frmSortSet.mstrKoumokuID        'ソートするキー項目の取得
            '機器リストのソート（キー項目、ソート種類）
            '取得したキー項目をソートする
            Call flexKikiList_Sort(Item)

            flexKikiList.Row = 1
        End If

        ' Dispose runs whether or not the dialog returned OK.
        frmSortSet.Dispose()                        'ソート設定フォームの破棄

    End Sub

    ''' <summary>
    ''' strKoumokuID is one comma-separated string such as "SLevel_3,SLevel_1", not several values.
    ''' Key n goes into grid column n, hidden column 26 is appended as a final tie-break column, and
    ''' the grid is sorted ascending on columns 0 to 6. A blank string sorts on column 26 alone.
    ''' </summary>
    Public Sub flexKikiList_Sort(ByVal strKoumokuID As String)
        '***********************************************************************
        '機能：ソート仕様に応じた機器リストのソート
        '   　　ソート仕様に応じて機器リストをソートする
        '
        'パラメータ：strKoumokuID 1：第1ソート指定項目ID
        '            strKoumokuID 2：第2ソート指定項目ID
        '            strKoumokuID 3：第3ソート指定項目ID
        '            strKoumokuID 4：第4ソート指定項目ID
        '            strKoumokuID 5：第5ソート指定項目ID
        '            strKoumokuID 6：第6ソート指定項目ID
        '            strKoumokuID 7：第7ソート指定項目ID
        '
        '仕     様:ソートグリッド列は下記の通り
        '        第1～第7ソートレベルまでは、キー項目を第1項目を設定を左から第7項目
        '        まで設定するが、ない項目に関しては未設定にして起動しない。
        '                          図面ID:0
        '                          尺度ID:1
        '                          機器ID:2
        '                          機器記号:3
        '                          機器分類:4
        '                          機器符号:5
        '    　　第8ソートレベルは専用ソートキーで、機器ID→機器記号→機器符号
        '********************************************************************************************

        Dim strKoumoku() As String
        Dim strKahen As String = ""
        Dim intCounta As Short, intCountb As Short, intLoopCount As Short
        '   strKoumoku - 文字列をアイテム毎に分割して格納する配列変数
        '   strKahen   - キー項目の当初条件の保持

        ReDim strKoumoku(-1)
        intCounta = 0
        intLoopCount = 0
        intCountb = 0

        '初期処理として存在する行数分、最後に第8項目としてソートする項目を準備する

        For intLoopCount = 1 To flexKikiList.Rows.Count - 1             ' "1"

            ' フォーマット設定時名称フィールドを入れておく場所
            ' に現在の名称を入れておくことによってソートする

            For intCountb = 0 To 5                                '機器リストグリッドの全項目

                ' In every data row, sort columns 0 to 5 are blanked first, so keys left from an
                ' earlier sort don't affect this one; header row 0 is left alone.
                Me.flexKikiList(intLoopCount, intCountb) = ""

            Next
        Next

        If Trim(strKoumokuID) = "" Then '一番最初に固定シンボルに入ったときに

            '機器リストデータグリッドを第8ソートキーで並び替える
            flexKikiList.Cols(26).Sort = SortFlags.Ascending
            ' UseColSort over the range 26 to 26 sorts by that column's own Ascending flag.
            flexKikiList.Sort(SortFlags.UseColSort, 26, 26)
        Else '通常処理

            ' strKoumokuに文字列をアイテムごとに分割して格納する
            strKoumoku = strKoumokuID.Split(","c)

            If strKoumoku.Length > 0 Then

                '第1、第2、第3、第4、第5、第6、第7ソート項目のフィルードデータタイプを
                '設定する
                For intCounta = 0 To strKoumoku.Length - 1

                    ' キー項目を取り出す
                    strKahen = strKoumoku(intCounta)

                    ' Column types are set before the values are copied in, so numeric keys order
                    ' as numbers (9 before 10) rather than as text ("10" before "9"); only
                    ' SLevel_4 sorts as text. A key name not in this list leaves its column's type
                    ' unchanged and its cells blank.
                    Select Case strKahen

                        ' グリッドのフォーマット設定で各ソートキーをセットする

                        Case "SLevel_1" '第1ソートキー（図面ID）
                            flexKikiList.Cols(intCounta).DataType = GetType(Integer)

                        Case "SLevel_2" '第2ソートキー（尺度ID）
                            flexKikiList.Cols(intCounta).DataType = GetType(Integer)

                        Case "SLevel_3" '第3ソートキー（機器ID）
                            flexKikiList.Cols(intCounta).DataType = GetType(Integer)

                        Case "SLevel_4" '第4ソートキー（機器記号）
                            flexKikiList.Cols(intCounta).DataType = GetType(String)

                        Case "SLevel_5" '第5ソートキー（機器分類）
                            flexKikiList.Cols(intCounta).DataType = GetType(Integer)

                        Case "SLevel_6" '第6ソートキー（機器符号）
                            flexKikiList.Cols(intCounta).DataType = GetType(Integer)

                        Case "SLevel_7" '第7ソートキー（機器サブID）
                            flexKikiList.Cols(intCounta).DataType = GetType(Integer)

                    End Select

                Next
                '第8項目(機器コード)にもデータタイプIntegerを設定する
                flexKikiList.Cols(strKoumoku.Length).DataType = GetType(Integer)

                '第1～第7ソートキーに対応するデータをセットする
                For intCounta = 0 To strKoumoku.Length - 1

                    ' SLevel_1 to SLevel_7 read source columns 27 to 33 in order; for example,
                    ' SLevel_3 given as the first key copies column 29 into column 0 of each data
                    ' row.
                    strKahen = strKoumoku(intCounta)                          ' キー項目を取り出す

                    For intCountb = 1 To flexKikiList.Rows.Count - 1          ' " ..1

                        Select Case strKahen
                            Case "SLevel_1" 'SortキーがSLevel_1   　　　　　図面ID
                                flexKikiList.Item(intCountb, intCounta) = flexKikiList.Item(intCountb, 27)

                            Case "SLevel_2" '第2ソートキー（尺度ID）
                                flexKikiList.Item(intCountb, intCounta) = flexKikiList.Item(intCountb, 28)

                            Case "SLevel_3" '第3ソートキー（機器ID）
                                flexKikiList.Item(intCountb, intCounta) = flexKikiList.Item(intCountb, 29)

                            Case "SLevel_4" '第4ソートキー（機器記号）
                                flexKikiList.Item(intCountb, intCounta) = flexKikiList.Item(intCountb, 30)

                            Case "SLevel_5" '第5ソートキー（機器サイズ）
                                flexKikiList.Item(intCountb, intCounta) = flexKikiList.Item(intCountb, 31)

                            Case "SLevel_6" '第6ソートキー（機器符号）
                                flexKikiList.Item(intCountb, intCounta) = flexKikiList.Item(intCountb, 32)

                            Case "SLevel_7" '第7ソートキー（機器サブID）
                                flexKikiList.Item(intCountb, intCounta) = flexKikiList.Item(intCountb, 33)

                        End Select

                    Next intCountb

                Next intCounta

                'データーをコピーした後で第8キー（機器ID）をコピー
                For intLoopCount = 1 To flexKikiList.Rows.Count - 1             ' " ..1
                    ' Column 26 goes into the column just after the last key, so rows equal on all
                    ' chosen keys still get a fixed order; for example, two keys put it in column
                    ' 2. With seven keys it lands in column 7, beyond the columns sorted below.
                    flexKikiList.Item(intLoopCount, strKoumoku.Length) = flexKikiList.Item(intLoopCount, 26)
                Next intLoopCount

                '機器リストグリッドを第1～第8ソートキーで並び替える

                flexKikiList.Cols(0).Sort = SortFlags.Ascending
                flexKikiList.Cols(1).Sort = SortFlags.Ascending
                flexKikiList.Cols(2).Sort = SortFlags.Ascending
                flexKikiList.Cols(3).Sort = SortFlags.Ascending
                flexKikiList.Cols(4).Sort = SortFlags.Ascending
                flexKikiList.Cols(5).Sort = SortFlags.Ascending
                flexKikiList.Cols(6).Sort = SortFlags.Ascending

                ' UseColSort over columns 0 to 6 orders rows by those columns from left to right,
                ' each by its own Ascending flag, so column 0 is the primary key.
                flexKikiList.Sort(SortFlags.UseColSort, 0, 6)

            End If
        End If
    End Sub

End Class
