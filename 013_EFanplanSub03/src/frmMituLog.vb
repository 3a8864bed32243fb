' Shows the rows of tblMituLog in the flexMituLog grid as a dialog, lets the user tick rows and
' delete them from the table, and shades groups of rows that share one setting date (syuuseibi) in
' alternating colours. Load builds the empty grid and sets Tag to "Initialize". The next Activated
' then reads the table through the shared gcmd and gdbRD objects, shades the grid, places the
' dialog at frmMitu's cmdLogDisp button and clears Tag. The hidden BlockNo column, filled while
' reading and renumbered after deletes, is the only input to the colouring; the hidden RecNo
' column together with the date picks the table row to delete.
Option Explicit On

Public Class frmMituLog

    ''' <summary>
    ''' Column indices of flexMituLog; InitilizeControls sets Cols.Count to 10 to match the ten
    ''' members, and gives RecNo and BlockNo width 0 so they carry data without being seen.
    ''' </summary>
    Private Enum ItiranCol
        SelectSw = 0        '選択SW
        KanriNo             '管理番号
        Keitou              '系統
        Hinban              '品番
        HinbanB             '品番B
        Hinmei              '品名
        Daisu               '台数
        EditDate            '設定日時
        RecNo               'レコード通し番号
        BlockNo             'ブロック通し番号
    End Enum

    '--------------------------------------------------------------------------------
    '機能　：キャンセルボタン選択
    '引数　：sender(IN):Object
    '引数　：e(IN):EventArgs
    '備考　：
    '--------------------------------------------------------------------------------
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Also reached through PerformClick from cmd_Del_Click once the last log row has been
        ' deleted, so both paths close with DialogResult.Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmMituLog_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        ' Activated fires every time the form regains focus; the Tag gate limits the read,
        ' colouring and positioning to the first activation after Load.
        If Me.Tag = "Initialize" Then
            Call LogDataRead()
            Call DataSheet_ColorBase(flexMituLog)

            ' The dialog's top-left is frmMitu's position plus the button's offset inside it, so
            ' frmMitu must be loaded when this form opens.
            Me.Top = frmMitu.Top + frmMitu.cmdLogDisp.Top
            Me.Left = frmMitu.Left + frmMitu.cmdLogDisp.Left

            Me.Tag = ""
            Me.flexMituLog.Focus()
        End If
    End Sub

    Private Sub frmMituLog_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Call InitilizeControls()
        ' Set after the grid is built so that the Activated event following Load finds the marker
        ' and fills the grid.
        Me.Tag = "Initialize"
    End Sub

    Private Sub InitilizeControls()
        With Me.flexMituLog
            ' Leaves only the header row, which Rows.Fixed = 1 keeps fixed; data rows are added
            ' later by LogDataRead.
            .Rows.Count = 1
            .Cols.Count = 10                '列数設定
            .Rows.Fixed = 1                 '固定行数設定
            .Cols.Fixed = 0                 '固定列数設定
            ' Doubled height gives room for the two-line headings built with vbCrLf below.
            .Rows(0).HeightDisplay = .Rows(0).HeightDisplay * 2         '見出し行の高さを標準セルの倍数に設定

            '見出し部分表示
            flexMituLog(0, ItiranCol.SelectSw) = "選" & vbCrLf & "択"
            flexMituLog(0, ItiranCol.KanriNo) = "管理番号"
            flexMituLog(0, ItiranCol.Keitou) = "系　統" & vbCrLf & "階数 部屋"
            flexMituLog(0, ItiranCol.Hinban) = "代表品番" & vbCrLf & "(本体品番)"
            flexMituLog(0, ItiranCol.HinbanB) = "対象品番"
            flexMituLog(0, ItiranCol.Hinmei) = "品名"
            flexMituLog(0, ItiranCol.Daisu) = "数" & vbCrLf & "量"
            flexMituLog(0, ItiranCol.EditDate) = "設定日時" & vbCrLf & "(登録ﾎﾞﾀﾝを押下日)"
            flexMituLog(0, ItiranCol.RecNo) = ""
            flexMituLog(0, ItiranCol.BlockNo) = ""

            ' The Cell mode assigned at the end of this block replaces this value, so Cell is the
            ' mode in force.
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns
            ' Widths are multiples of lblDummy.Width, used as a character-width unit; with a
            ' 10-pixel label KanriNo is 70 and EditDate CInt(85) = 85.
            .Cols(ItiranCol.SelectSw).WidthDisplay = lblDummy.Width * 2
            .Cols(ItiranCol.KanriNo).WidthDisplay = lblDummy.Width * 7
            .Cols(ItiranCol.Keitou).WidthDisplay = lblDummy.Width * 7
            .Cols(ItiranCol.Hinban).WidthDisplay = lblDummy.Width * 8
            .Cols(ItiranCol.HinbanB).WidthDisplay = lblDummy.Width * 7
            .Cols(ItiranCol.Hinmei).WidthDisplay = lblDummy.Width * 12
            .Cols(ItiranCol.Daisu).WidthDisplay = lblDummy.Width * 2
            .Cols(ItiranCol.EditDate).WidthDisplay = CInt(lblDummy.Width * 8.5)
            .Cols(ItiranCol.RecNo).WidthDisplay = 0
            .Cols(ItiranCol.BlockNo).WidthDisplay = 0

            ' A Boolean column is drawn as a checkbox, and every check of SelectSw in this form
            ' compares it with True.
            DirectCast(.Cols(ItiranCol.SelectSw), C1.Win.C1FlexGrid.RowCol).DataType = GetType(Boolean)
            ' "G" shows the short date with the long time, so rows with the same day but different
            ' times stay distinguishable.
            DirectCast(.Cols(ItiranCol.EditDate), C1.Win.C1FlexGrid.RowCol).Format = "G"

            ' Editing is off for the whole grid; BeforeEdit and MouseDown let only the selection
            ' column change.
            .AllowEditing = False
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell

        End With
    End Sub
    '--------------------------------------------------------------------------------
    '機能　：選択データ削除
    '引数　：sender(IN):Object
    '      ：e(IN):EventArgs
    '
    '機能説明
    '   　　既存品番の印字を「無」にするマーキング解除コマンド対応
    '備考　：
    '--------------------------------------------------------------------------------
    Private Sub cmd_Del_Click(sender As System.Object, e As System.EventArgs) Handles cmd_Del.Click
        Dim wkMsgRet As New MsgBoxResult                  'MsgBoxの戻り値
        Dim wkEraseCnt As Short = 0,
            wkRowCur As Short = 0,
            wkIntType As Short = 0,
            wkStr_meg As String = "",
            ownerForm As String = ""

        wkEraseCnt = 0
        wkRowCur = 0
        wkIntType = 0
        wkStr_meg = ""

        '選択数チェック
        For wkRowCur = 1 To flexMituLog.Rows.Count - 1
            ' This first pass only finds out whether any row is ticked, so the confirmation is
            ' skipped when nothing is selected.
            If flexMituLog.Item(wkRowCur, ItiranCol.SelectSw) = True Then
                wkIntType = 1
                Exit For
            End If
        Next
        If wkIntType = 0 Then                     '選択無し
            MsgBox("削除するデータが選択されていません。", MsgBoxStyle.Information, "選択データ削除")
            flexMituLog.Focus()

        Else
            wkStr_meg = "指定したログデータを削除します。" & vbCrLf _
                      & "　削除してよろしいですか？"
            ' DefaultButton2 makes No the default answer, so pressing Enter does not delete.
            wkMsgRet = MsgBox(wkStr_meg, MsgBoxStyle.YesNo Or _
                                       MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "ログデータ削除")

            'Yesなら
            If wkMsgRet = MsgBoxResult.Yes Then

                '---------------------------
                '処理開始
                '---------------------------
                lblMess.Text = "ログデータ削除中・・・" & vbCrLf & _
                                        " - しばらくお待ち下さい - "
                lblMessKen.Text = "  指定したデータを ログデータを削除中です。"
                fraMess.Visible = True
                fraMess.BringToFront()
                ' Lets the message frame paint before the blocking delete loop starts.
                System.Windows.Forms.Application.DoEvents()
                Me.Cursor = Cursors.WaitCursor

                ' Walks bottom to top so removing a row never shifts rows not yet visited; with
                ' rows 2 and 3 ticked, removing 3 first leaves row 2 at index 2.
                For wkRowCur = flexMituLog.Rows.Count - 1 To 1 Step -1
                    If flexMituLog.Item(wkRowCur, ItiranCol.SelectSw) = True Then

                        ' The date cell is joined as text inside an Access-style #...# literal, so
                        ' its string form must be one the database reads back as the same
                        ' syuuseibi; date and RecNo together select the record.
                        gcmd.CommandText = "delete from tblMituLog WHERE syuuseibi=#" & _
                                            flexMituLog.Item(wkRowCur, ItiranCol.EditDate) & "#" & _
                                            " AND RecNo=" & flexMituLog.Item(wkRowCur, ItiranCol.RecNo)
                        gcmd.ExecuteNonQuery()

                        ' このタイミングでエラーすることはほとんどないのですが、ログなので・・・
                        On Error Resume Next
                        ' The grid row is removed only after its database delete has run; error
                        ' suppression covers just this removal and is switched off again straight
                        ' after.
                        flexMituLog.Rows.Remove(wkRowCur)
                        On Error GoTo 0

                    End If
                Next
                fraMess.Visible = False

                ' データがなくなった場合、表示の後ログ画面を閉じる
                If flexMituLog.Rows.Count = 1 Then
                    wkStr_meg = "指定したログデータを 削除しました。" & vbCrLf & _
                                "ログ表示画面を閉じます。"
                    wkMsgRet = MsgBox(wkStr_meg, MsgBoxStyle.OkOnly, "ログデータ削除")
                    ' With no log rows left, the button on frmMitu that opens this dialog is
                    ' disabled before closing.
                    frmMitu.cmdLogDisp.Enabled = False
                    Cancel_Button.PerformClick()
                Else
                    ' データを削除してもログが残っている場合には
                    ' 色付けの更新のみ行う

                    Dim nCount As Short = 0
                    ' Starting from Now makes the first row differ, so it opens block 1; dates A,
                    ' A, C after a delete give blocks 1, 1, 2, the same rule LogDataRead uses.
                    Dim CurDate As Date = Now()

                    For wkRowCur = 1 To flexMituLog.Rows.Count - 1
                        If CurDate <> flexMituLog.Item(wkRowCur, ItiranCol.EditDate) Then
                            nCount = nCount + 1
                        End If
                        flexMituLog.Item(wkRowCur, ItiranCol.BlockNo) = nCount

                        CurDate = CDate(flexMituLog.Item(wkRowCur, ItiranCol.EditDate))
                    Next

                    Call DataSheet_ColorBase(flexMituLog)

                    wkStr_meg = "指定したログデータを 削除しました。"
                    wkMsgRet = MsgBox(wkStr_meg, MsgBoxStyle.OkOnly, "ログデータ削除")
                End If

                ' Reached on both branches, so the wait cursor is always reset after a confirmed
                ' delete.
                Me.Cursor = Cursors.Default
                '---------------------------------
                ' 処理終了
                '---------------------------------
            End If
        End If
    End Sub
    '--------------------------------------------------------------------------------
    '機能　：全選択、全選択解除
    '引数　：sender(IN):Object
    '      ：e(IN):EventArgs
    '備考　：
    '--------------------------------------------------------------------------------
    Private Sub cmdSelect_0_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelect_1.Click, cmdSelect_0.Click
        ' Both select buttons share this handler, and the control name read late-bound tells them
        ' apart.
        Dim sCtlName As String = sender.name
        Dim intType As Short,
            wkRowCur As Short

        ' The last character of the name chooses the action: "cmdSelect_0" gives 0 and ticks every
        ' row, "cmdSelect_1" gives 1 and clears every row.
        intType = CIntSafty(sCtlName.Substring(sCtlName.Length - 1, 1))

        wkRowCur = 0

        For wkRowCur = 1 To flexMituLog.Rows.Count - 1
            Select Case intType
                Case 0
                    flexMituLog.Item(wkRowCur, ItiranCol.SelectSw) = True
                Case 1
                    flexMituLog.Item(wkRowCur, ItiranCol.SelectSw) = False
            End Select
        Next
        flexMituLog.Focus()
    End Sub

    Private Sub flexMituLog_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexMituLog.BeforeEdit
        ' Any column other than SelectSw cancels the edit, so only the checkbox can change.
        Select Case e.Col
            Case ItiranCol.SelectSw
            Case Else
                e.Cancel = True
                Exit Sub
        End Select
        e.Cancel = False
    End Sub
    '----------------------------------------------------------------------------
    '機能　：フレックスグリッドマウスダウン時
    ' 　　　（選択列のときはクリックで即時値反転処理（セル編集開始）する）
    '引数　：  sender       IN   Object           処理対象フレックスグリッド
    '         ：  e            IN   MouseEventArgs   左クリックのみ対応
    '備考　：
    '----------------------------------------------------------------------------
    Private Sub flexMituLog_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles flexMituLog.MouseDown
        Dim nCol As Short = flexMituLog.MouseCol
        Dim nRow As Short = flexMituLog.MouseRow

        ' A click in the selection column calls StartEditing at once, which passes BeforeEdit
        ' because that column is allowed; clicks elsewhere do nothing.
        Select Case nCol
            Case ItiranCol.SelectSw
                sender.StartEditing()
            Case Else
                Exit Sub
        End Select
    End Sub
    '--------------------------------------------------------------------------------
    '機能　：フレックスグリッドキーアップ時（スペースキーで選択を反転する）
    '引数　：sender As System.Object
    '引数　：e As System.Windows.Forms.KeyEventArgs
    '備考　：
    '--------------------------------------------------------------------------------
    Private Sub flexMituLog_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flexMituLog.KeyUp
        Dim sCtlName As String = sender.name
        Dim intType As Short
        intType = CIntSafty(sCtlName.Substring(sCtlName.Length - 1, 1))
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Space
                ' Row 0 is the header, so Space on it is ignored; on data rows it flips the tick
                ' whatever column the cursor is in.
                If flexMituLog.Row >= 1 Then
                    If sender.item(sender.row, ItiranCol.SelectSw) = True Then  '選択なら外す
                        sender.Item(sender.row, ItiranCol.SelectSw) = False
                    Else    '選択外しなら選択
                        sender.Item(sender.row, ItiranCol.SelectSw) = True
                    End If
                End If

            Case System.Windows.Forms.Keys.ProcessKey

        End Select

    End Sub

    '--------------------------------------------------------------------------------
    '機能　：ログデータより解除品番の読込
    '引数　；
    '
    '機能説明
    '   　　既存品番の印字を「無」にするマーキング解除コマンド対応
    '
    ' 備考　：
    '--------------------------------------------------------------------------------
    Private Sub LogDataRead()
        Dim curRow As Int16 = 0,        'フレックス行カウンタ
            nBlockCount As Short = 0,   ' 色分けのブロック数
            CurDate As Date = Now()     ' 保存ブロック識別用（とりあえず）

        '既存品番の印字を「無」にするマーキング解除コマンド対応
        flexMituLog.Rows.Count = 1  '既に表示がされていた場合、そのクリア

        ' Sorting by syuuseibi puts rows with equal dates next to each other, newest first and
        ' RecNo ascending within a date, which the block numbering below depends on.
        gcmd.CommandText = "select * from tblMituLog ORDER BY syuuseibi DESC,RecNo ASC"
        gdbRD = gcmd.ExecuteReader

        If gdbRD.HasRows = True Then
            Do While gdbRD.Read

                ' One grid row is added per record read, and curRow points at it.
                flexMituLog.Rows.Count += 1         ' 行列一に行の追加
                curRow = flexMituLog.Rows.Count - 1 'フレックスグリッドの受け皿行番号取得

                flexMituLog.Item(curRow, ItiranCol.KanriNo) = Trim(gdbRD.Item("KanriNo").ToString)
                flexMituLog.Item(curRow, ItiranCol.Keitou) = Trim(gdbRD.Item("Keitou").ToString)
                flexMituLog.Item(curRow, ItiranCol.Hinban) = Trim(gdbRD.Item("Hinban").ToString)
                flexMituLog.Item(curRow, ItiranCol.HinbanB) = Trim(gdbRD.Item("HinbanB").ToString)
                flexMituLog.Item(curRow, ItiranCol.Hinmei) = Trim(gdbRD.Item("HinName").ToString)

                flexMituLog.Item(curRow, ItiranCol.Daisu) = CIntSafty(gdbRD.Item("Daisu").ToString)

                flexMituLog.Item(curRow, ItiranCol.EditDate) = gdbRD.Item("syuuseibi")
                flexMituLog.Item(curRow, ItiranCol.RecNo) = CIntSafty(gdbRD.Item("RecNo").ToString)

                ' 色分けのためのブロック番号生成
                ' 取得データはログ日付降順だから
                If CurDate <> gdbRD.Item("syuuseibi") Then
                    nBlockCount += 1
                End If

                flexMituLog.Item(curRow, ItiranCol.BlockNo) = nBlockCount
                CurDate = CDate(gdbRD.Item("syuuseibi"))
            Loop
        End If

        ' Closing the shared reader frees the command's connection for later statements such as
        ' the deletes in cmd_Del_Click.
        gdbRD.Close()
    End Sub

    Public Sub DataSheet_ColorBase(ByVal objTarget As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim wkRowCur As Short
        Dim nBlockCount As Short = 0

        ' With only the header row there is nothing to shade.
        If objTarget.Rows.Count = 1 Then Exit Sub

        ' データシートを設定日時のブロック単位で交互に色分け表示する
        '   交互色分け用スタイル設定
        Dim styWhite As C1.Win.C1FlexGrid.CellStyle = objTarget.Styles.Add("White")
        styWhite.BackColor = Color.White
        Dim styHoneydew As C1.Win.C1FlexGrid.CellStyle = objTarget.Styles.Add("Honeydew")
        styHoneydew.BackColor = Color.Honeydew

        Dim RngWhite, RngHoneydew As C1.Win.C1FlexGrid.CellRange

        'ブロック番号の偶奇で色分け表示
        For wkRowCur = 1 To objTarget.Rows.Count - 1

            nBlockCount = CIntSafty(objTarget.Item(wkRowCur, ItiranCol.BlockNo))

            ' Odd blocks are white and even blocks honeydew, so the newest block (1) is white;
            ' each range spans every column, hidden ones included.
            Select Case nBlockCount Mod 2
                Case 1
                    'スタイル：White
                    RngWhite = objTarget.GetCellRange(wkRowCur, 0, wkRowCur, objTarget.Cols.Count - 1)
                    RngWhite.Style = styWhite

                Case 0
                    'スタイル：Honeydew
                    RngHoneydew = objTarget.GetCellRange(wkRowCur, 0, wkRowCur, objTarget.Cols.Count - 1)
                    RngHoneydew.Style = styHoneydew

                Case Else

            End Select
        Next

    End Sub

End Class
