' Event handlers for the estimate form, centred on the detail grid flexMitu. The six process
' buttons share one handler. Copy mode loads a block of rows into the frmEdit dialog and the add
' modes into the frmEditAdd dialog, both shown modally. The other buttons delete, insert or move
' single rows. Grid edit events keep column 5, the output flag in column 17 and the non-print flag
' in column 20 in step with the quantity in column 6, and a double-click either toggles non-print
' or acts as the copy button. Load sets Tag to "Initialize" and the first Activated then runs the
' one-time setup: opening the databases, loading the grid and colouring it.
Option Strict Off
Option Explicit On

Partial Friend Class frmMitu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handler shared by all six buttons. Indexes 0 and 1 open an edit dialog on a block of
    ''' rows, 2 deletes, 3 inserts, 4 moves up and 5 moves down. Every branch works on the grid's
    ''' current row.
    ''' </summary>
    Private Sub cmdSyori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSyori_1.Click, cmdSyori_3.Click, cmdSyori_5.Click, cmdSyori_4.Click, cmdSyori_2.Click, cmdSyori_0.Click

        Dim intIndex As Short
        Dim intRow As Short
        Dim intRow_From As Short
        Dim intRow_To As Short
        Dim stgSKBetuName As String
        Dim i As Short
        Dim j As Short
        Dim t As Short
        Dim intWork As Short
        Dim lngRow_Save As Short
        Dim lngCol_Save As Short
        '明細追加(内容コピー)
        '明細追加(ブランク)
        '明細追加(行挿入)
        '明細上移動
        '明細下移動

        Select Case CStr(eventSender.name)
            ' A sender whose name matches none of these cases leaves intIndex at its default of 0,
            ' so it runs in copy mode.
            Case "cmdSyori_0"
                intIndex = 0
            Case "cmdSyori_1"
                intIndex = 1
            Case "cmdSyori_2"
                intIndex = 2
            Case "cmdSyori_3"
                intIndex = 3
            Case "cmdSyori_4"
                intIndex = 4
            Case "cmdSyori_5"
                intIndex = 5
        End Select

        '[ﾀﾞｸﾄ用部材]が存在する行は、一部のボタンを操作禁止に。
        If intIndex = 0 Then
            ' Only copy mode is refused on a duct-part block row. Blank add and the other buttons
            ' still run on such rows.
            If IsMituDuctBlockRow(CShort(flexMitu.Row)) Then
                MsgBox("[ﾀﾞｸﾄ用部材]のデータは編集できません。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "明細ﾃﾞｰﾀ 編集")
                flexMitu.Focus()
                Exit Sub
            End If
        End If

        Select Case intIndex
            Case 0, 1 '明細追加(内容コピー)、(ブランク)
                lngCol_Save = CShort(flexMitu.Col)
                lngRow_Save = CShort(flexMitu.Row)
                ' Gets the first and last grid rows of the block that holds the current row, plus
                ' the block name. An empty name means the row has no block, so the handler falls
                ' back to blank mode on that one row.
                Call GetMituBlockRowRange(lngRow_Save, intRow_From, intRow_To, stgSKBetuName)
                If stgSKBetuName = vbNullString Then
                    intIndex = 1
                    intRow_From = lngRow_Save
                    intRow_To = lngRow_Save
                End If
                ' In copy mode a selection in column 6 moves to column 5. The saved column is
                ' updated too, so the restore at the end lands on column 5.
                If intIndex = 0 Then              'ｺﾋﾟｰモードの時
                    If flexMitu.Col = 6 Then
                        flexMitu.Col = 5
                        lngCol_Save = CShort(flexMitu.Col)
                    End If
                End If
                ' Blank mode appends one row at the end of the grid and uses it as the whole
                ' range. For example, a grid with 10 rows (header plus 9) grows to 11 and the
                ' range becomes 10 to 10.
                If intIndex = 1 Then
                    flexMitu.Rows.Count = flexMitu.Rows.Count + 1
                    intRow_From = CShort(flexMitu.Rows.Count - 1)
                    intRow_To = intRow_From
                End If

                ' Column 14 is read from the current row, not from the start of the range. Only a
                ' 0 there while still in copy mode opens frmEdit; everything else, including a
                ' copy that fell back to blank, goes to frmEditAdd.
                intWork = CIntSafty(flexMitu.Item(flexMitu.Row, 14))
                If intWork = 0 And intIndex = 0 Then
                    '家一軒設計のフォームロード
                    Call frmEdit.frmEdit_Load(frmEdit, New System.EventArgs())
                    '"Flex契約"へセット
                    i = 1
                    '"Flex部材"へセット
                    j = 1
                    ' The flag lets only the first row coded 101 or 102 in column 16 reach the
                    ' contract grid. Because any row taking that branch sets it, codes 50, 101,
                    ' 102 in that order send 50 to flexMitu and both 101 and 102 to flexBuzai.
                    Dim swDaisuGenka_Plan_Set As Boolean = False   '台数が０以外の時、契約部材に１度だけセットを行うためのFlg
                    For intRow = intRow_From To intRow_To
                        intWork = CIntSafty(flexMitu.Item(intRow, 16))
                        ' Column 16 below 100, or one of the listed codes, goes to frmEdit's
                        ' flexMitu. Codes 150 to 249 also go there, later 101 or 102 rows go to
                        ' flexBuzai, and any other code is not copied.
                        If intWork < 100 Or intWork = 131 Or intWork = 132 Or intWork = 133 Or intWork = 141 Or intWork = 142 Or intWork = 143 Or intWork = 144 Or (Not swDaisuGenka_Plan_Set And (intWork >= 101 And intWork <= 102)) Then
                            swDaisuGenka_Plan_Set = True
                            '契約部材にセット
                            frmEdit.flexMitu.Rows.Count = frmEdit.flexMitu.Rows.Count + 1
                            '"Flex機種"へセット
                            For t = 0 To flexMitu.Cols.Count - 1
                                ' Copies every column unchanged. Row i counts up from 1 so that
                                ' row 0 of the dialog grid stays its header.
                                Call frmEdit.flexMitu.SetData(i, t, flexMitu.Item(intRow, t))
                            Next t
                            i = i + 1
                        Else

                            If intWork >= 150 And intWork <= 249 Then
                                frmEdit.flexMitu.Rows.Count = frmEdit.flexMitu.Rows.Count + 1
                                '"Flex機種"へセット
                                For t = 0 To flexMitu.Cols.Count - 1
                                    Call frmEdit.flexMitu.SetData(i, t, flexMitu.Item(intRow, t))
                                Next t
                                i = i + 1
                            Else
                                If intWork >= 101 And intWork <= 102 Then
                                    frmEdit.flexBuzai.Rows.Count = frmEdit.flexBuzai.Rows.Count + 1
                                    '"Flex部材"へセット
                                    For t = 0 To flexMitu.Cols.Count - 1
                                        Call frmEdit.flexBuzai.SetData(j, t, Trim(CStr(flexMitu.Item(intRow, t))))
                                    Next t
                                    ' Column 18 of the parts row gets 1 for code 101 and 2
                                    ' otherwise. Only 101 and 102 reach this point, so 2 means
                                    ' 102.
                                    intWork = CIntSafty(frmEdit.flexBuzai.Item(j, 16))
                                    If intWork = 101 Then
                                        Call frmEdit.flexBuzai.SetData(j, 18, 1)
                                    Else
                                        Call frmEdit.flexBuzai.SetData(j, 18, 2)
                                    End If

                                    '部材ｺｰﾄﾞよりOEM区分取得
                                    frmEdit.flexBuzai.Item(j, 9) = getOEM_Kbn(CStr(frmEdit.flexBuzai.Item(j, 3)))

                                    j = j + 1
                                End If
                            End If

                        End If
                    Next intRow
                    'Flex部材と種類のRow数を同じにする
                    frmEdit.flexMitu.Rows.Count = i
                    '開始Rowをセット
                    'Flex見積と部材に位置をセット
                    frmEdit.txtPos_0.Text = CStr(intRow_From)         '開始ROW
                    ' The start and end rows go to the dialog as text, giving it the range of
                    ' flexMitu rows that the block came from.
                    frmEdit.txtPos_1.Text = CStr(intRow_To)           '終了ROW
                    ' Whether the block is a duct block is judged from its first row only.
                    frmEdit.mblnDuctBlock = IsMituDuctBlockRow(intRow_From)

                    ' ShowDialog blocks until the user closes the dialog. The grid cleanup below
                    ' therefore runs on the result.
                    frmEdit.ShowDialog()
                    frmEdit.Dispose()

                Else   '追加して新規に入力
                    '2006/03/01 INS START
                    Call frmEditAdd.frmEditAdd_Load(frmEdit, New System.EventArgs())
                    '2006/03/01 INS END
                    '"Flex契約"へセット
                    i = 1
                    '"Flex部材"へセット
                    j = 1
                    ' The add path uses its own flag with the same once-only rule. Its first test
                    ' is <= 100, where the copy path uses < 100, and it has no branch for codes
                    ' 150 to 249, so those rows are not copied here.
                    Dim swDaisuGenka_Plan_Set As Boolean = False   '台数が０以外の時、契約部材に１度だけセットを行うためのFlg
                    For intRow = intRow_From To intRow_To
                        '"Flex機種"へセット
                        intWork = CIntSafty(flexMitu.Item(intRow, 16))
                        If intWork <= 100 Or (Not swDaisuGenka_Plan_Set And (intWork >= 101 And intWork <= 102)) Then
                            swDaisuGenka_Plan_Set = True
                            '契約部材にセット
                            frmEditAdd.flexMitu.Rows.Count = frmEditAdd.flexMitu.Rows.Count + 1
                            '"Flex機種"へセット
                            For t = 0 To flexMitu.Cols.Count - 1
                                ' In this path the contract rows are trimmed strings, while the
                                ' parts rows below are copied untrimmed. This is the reverse of
                                ' the copy path.
                                Call frmEditAdd.flexMitu.SetData(i, t, Trim(CStr(flexMitu.Item(intRow, t))))
                            Next t

                            '部材ｺｰﾄﾞよりOEM区分取得
                            frmEditAdd.flexMitu.Item(i, 9) = getOEM_Kbn(CStr(frmEditAdd.flexMitu.Item(i, 3)))

                            ' The OEM class is looked up from the part code in column 3 and
                            ' written to column 9, just as for the parts grid.
                            i = i + 1
                        ElseIf intWork >= 101 And intWork <= 102 Then  '2011/07/15 変更 START
                            frmEditAdd.flexBuzai.Rows.Count = frmEditAdd.flexBuzai.Rows.Count + 1
                            '"Flex機種"へセット
                            For t = 0 To flexMitu.Cols.Count - 1
                                Call frmEditAdd.flexBuzai.SetData(j, t, flexMitu.Item(intRow, t))
                            Next t
                            intWork = CIntSafty(frmEditAdd.flexBuzai.Item(j, 16))
                            If intWork = 101 Then
                                Call frmEditAdd.flexBuzai.SetData(j, 18, 1)
                            Else
                                Call frmEditAdd.flexBuzai.SetData(j, 18, 2)
                            End If

                            '部材ｺｰﾄﾞよりOEM区分取得
                            frmEditAdd.flexBuzai.Item(j, 9) = getOEM_Kbn(CStr(frmEditAdd.flexBuzai.Item(j, 3)))

                            ' j counts the parts rows written. It is used only as the next row
                            ' index, because the parts grid is not resized afterwards.
                            j = j + 1  '2011/07/15 変更 END
                        End If
                    Next intRow
                    '開始Rowをセット
                    'Flex見積に情報をセット
                    frmEditAdd.cboFloor.Text = CStr(flexMitu.Item(intRow_From, 12))
                    ' Floor, room and base name are taken from columns 12, 2 and 1 of the first
                    ' row in the range.
                    frmEditAdd.cboRoom.Text = CStr(flexMitu.Item(intRow_From, 2))
                    frmEditAdd.txtBaseName.Text = CStr(flexMitu.Item(intRow_From, 1))
                    '--- 新規追加時、ブロックNo がない場合は新規ブロック採番 ---
                    If Trim(CStr(frmEditAdd.flexMitu.Item(1, 0))) = "" Then
                        ' Runs only when the copied first row has no block number in column 0. It
                        ' first tries the numbers held by the range itself.
                        stgSKBetuName = GetMituBlockNoFromRows(intRow_From, intRow_To)
                        'New グループNo 取得
                        If ParseMituEstimateGroopFromNo(stgSKBetuName) <= 0 And Trim(stgSKBetuName) = "" Then
                            ' A new group number is allocated only when the range gave an empty
                            ' name. The result is written to column 0 only if it is non-blank.
                            stgSKBetuName = FormatMituEstimateBlockNo(AllocateNextMituEstimateGroopNo())
                        End If
                        If Trim(stgSKBetuName) <> "" Then
                            frmEditAdd.flexMitu.SetData(1, 0, stgSKBetuName)
                        End If

                    End If

                    '開始Rowをセット
                    '"Flex機種"へセット
                    If i = 1 Then
                        ' If no row was copied (i is still 1), the grid keeps the header plus one
                        ' empty row so the dialog has a row to type into. Otherwise the count is
                        ' trimmed to the rows actually written.
                        frmEditAdd.flexMitu.Rows.Count = 2
                    Else
                        frmEditAdd.flexMitu.Rows.Count = i
                    End If
                    frmEditAdd.txtPos_0.Text = CStr(intRow_From) '開始ROW
                    frmEditAdd.txtPos_1.Text = CStr(intRow_To)   '終了ROW

                    frmEditAdd.ShowDialog()
                    frmEditAdd.Dispose()
                End If
                ' Runs after either dialog closes. It removes empty grid rows, such as an appended
                ' blank row, before the shading is recalculated.
                Call RemoveMituEmptyFlexRows()
                '部材が必要な行に網掛けに
                Call SetColor()
                If intIndex = 0 Then
                    'ｴﾗｰ時の為の処理
                    On Error Resume Next
                    ' Removing empty rows can leave the saved row index past the end. Errors are
                    ' ignored only while restoring it.
                    flexMitu.Row = CInt(lngRow_Save)
                    On Error GoTo 0
                End If
                ' The column is restored in both modes, but the row only in copy mode. After an
                ' add, the cursor stays where the grid left it.
                flexMitu.Col = CInt(lngCol_Save)
                flexMitu.Focus()
            Case 2  '明細削除
                '２００７／１／２６　追加　START
                '追加部材は連れて削除する。（追加フラグ：flexMitu(14)=１ならば）
                intWork = CIntSafty(flexMitu.Item(flexMitu.Row, 14))
                ' Deletion is allowed only when column 14 is 1, which marks an added part. Other
                ' rows must be removed through the detail edit dialog, as the message says.
                If intWork = 1 Then
                    flexMitu.RemoveItem(flexMitu.Row)
                Else
                    MsgBox("削除できません。" & vbCrLf & _
                            " 追加部材を削除する場合は明細データ編集で操作して下さい！！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.Title)
                End If
                '２００７／１／２６　追加　END
            Case 3 '明細行挿入
                ' The empty row is inserted just below the current row, so the current row keeps
                ' its index.
                flexMitu.Rows.Insert(flexMitu.Row + 1)
            Case 4 '明細上移動
                ' Moving up is refused on the last row and on the first data row (row 1). This
                ' keeps rows from moving above the header.
                If flexMitu.Row = flexMitu.Rows.Count - 1 Then  '一番下行の時
                    Call Beep() : Exit Sub
                End If
                If flexMitu.Row = 1 Then '一番上の時
                    Call Beep() : Exit Sub
                End If
                flexMitu.Rows.Move(flexMitu.Row, flexMitu.Row - 1)
            Case 5 '明細下移動
                If flexMitu.Row = flexMitu.Rows.Count - 1 Then  '一番下行の時
                    Call Beep() : Exit Sub
                End If
                ' Moving down is refused on the last two rows. The move therefore never reaches
                ' the last row.
                If flexMitu.Row = flexMitu.Rows.Count - 2 Then  '下から2番目の時
                    Call Beep() : Exit Sub
                End If
                flexMitu.Rows.Move(flexMitu.Row, flexMitu.Row + 1)
        End Select
    End Sub

    '明細フレックス　コピーモードしたとき
    Private Sub flexMitu_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexMitu.BeforeEdit
        ' The header row (row 0) is never editable.
        Select Case e.Row
            Case 0
                e.Cancel = True
        End Select

        Select Case e.Col
            Case 6
                ' Quantity in column 6 is locked on duct-part block rows. This matches the
                ' copy-mode block in the button handler.
                If IsMituDuctBlockRow(CShort(e.Row)) Then e.Cancel = True
        End Select
    End Sub
    '明細フレックス　編集モードしたとき
    Private Sub flexMitu_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexMitu.AfterEdit
        Dim intWork As Short

        ' Edits on the header are ignored. Rows with a column 16 value of 0 or less also skip all
        ' syncing below.
        If e.Row < 1 Then Exit Sub

        '2005/08/04INSStart'
        intWork = CIntSafty(flexMitu.Item(e.Row, 16))
        Select Case intWork
            Case Is > 0
                Select Case e.Col
                    Case 5
                        ' After column 5 is edited, the output flag is rebuilt from the new column
                        ' 5 value.
                        Call SyncMituOutFlgFromDaisuFlg(CShort(e.Row))
                    Case 6
                        intWork = CIntSafty(flexMitu.Item(e.Row, 6))
                        ' A quantity of 0 marks the row as non-print. It sets column 20 to 1,
                        ' shows "無" in column 5 and zeroes the amount in column 8. Column 17 is
                        ' forced to 1 only when it is not already positive.
                        If intWork = 0 Then
                            '台数=0にした時
                            intWork = CIntSafty(flexMitu.Item(e.Row, 17))     '01/30 ADD 
                            If intWork <= 0 Then Call flexMitu.SetData(e.Row, 17, 1)        '無条件出力フラグに1をセット（連番対策） '01/30 ADD 
                            Call flexMitu.SetData(e.Row, 20, 1)     'Non-Printフラグに1をセット
                            Call flexMitu.SetData(e.Row, 5, "無")
                            Call flexMitu.SetData(e.Row, 8, Format(0, "##,###,##0"))        '見積金額
                        Else
                            'Non-Printフラグが1の時の処理
                            intWork = CIntSafty(flexMitu.Item(e.Row, 20))
                            '一旦台数を0にして、再度入力すると最初の台数がはいることになっているので1でも可！！
                            '顧客希望で台数１で入力で台数０としたときにNon-Print=1となりバイ個品データの更新＆最新見積がひとつ増えてしまうため
                            'IF  Non-Printフラグが１ならば何もしないに変更。
                            If Not intWork = 1 And Not IsMituDaisuFlgNonPrint(GetMituCellTrim(CShort(e.Row), 5)) Then
                                Call flexMitu.SetData(e.Row, 20, 0)     'Non-Printフラグに0をセット
                                Call flexMitu.SetData(e.Row, 5, "")
                            End If
                        End If
                End Select
        End Select
        '2005/08/04INSEnd'
    End Sub

    Private Sub flexMitu_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles flexMitu.DoubleClick
        Dim intWork As Short

        ' A double-click on column 5 of a data row with a positive column 16 toggles that row's
        ' non-print state and stops there.
        If flexMitu.Row >= 1 And flexMitu.Col = 5 Then
            intWork = CIntSafty(flexMitu.Item(flexMitu.Row, 16))      'ADD START 1/30
            If intWork > 0 Then
                Call ToggleMituRowNonPrint(CShort(flexMitu.Row))
                Exit Sub
            End If
        End If

        ' Any other double-click behaves like the copy button. Focus moves to that button first,
        ' then the same handler runs with it as the sender.
        Call cmdSyori_0.Focus()
        Call cmdSyori_Click(cmdSyori_0, New System.EventArgs())
    End Sub
    Private Sub frmMitu_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Dim i As Short
        ' The setup runs on the first activation after Load only. Tag is cleared first so that
        ' later activations skip it.
        If Me.Tag = "Initialize" Then
            Me.Tag = ""
            '部番マスターを開く
            Call OpenMstDB()

            mstrKanriNo = L_W.KanriNo


            '見積管理Ｍdb存在検査
            If My.Computer.FileSystem.FileExists(gIni.strWorkFolder & "\" & mstrKanriNo & "\EFanPlan.mdb") = False Then
                Call cmdCancel_Click(cmdCancel, New System.EventArgs())
                Exit Sub
            End If
            '管理ＮＯの見積ＤＢを閉じる
            If Not gcnDatabase Is Nothing Then
                ' Any open connection is closed first, because OpenKenDB reopens the shared
                ' connection on the work-folder database.
                If gcnDatabase.State = System.Data.ConnectionState.Open Then gcnDatabase.Close()
            End If
            'ワークフォルダの管理ＮＯmdbを開く
            Call OpenKenDB(mstrKanriNo, gIni.strWorkFolder)
            If Open_Check() = False Then
                If Not gcnDatabase Is Nothing Then
                    If gcnDatabase.State = System.Data.ConnectionState.Open Then gcnDatabase.Close()
                End If
                cmdCancel_Click(cmdCancel, New System.EventArgs())
                Exit Sub
            End If
            'TBL_PLANから取得する処理に修正
            Call LoadPlanNoFromTblPlanForMitu() 'プランNoをセット

            ' The wide parts table is rebuilt only when both tblHinbanK and tblBuzaiD have no
            ' rows.
            If MituDbTableHasRows("tblHinbanK", "GroopNo") = False And MituDbTableHasRows("tblBuzaiD", "HontID") = False Then
                Call RebuildTblBuzaiObjectWideFromHinAddEstimateForSimple()
            End If
            Call ApplyMintFDTypeForEstimate()

            ' The grid is cut back to the header and then given one detail row before the layout
            ' and data loads run.
            flexMitu.Rows.Count = 1 '　ヘッダ情報セット
            i = 1                   '明細ラインカウンタを１にセット
            flexMitu.Rows.Count = i + 1
            ' The order matters. The layout comes first, then the estimate rows, then the
            ' save-mode cache. After that come hand rows, quantities, output flags and non-print
            ' display, each pass working on the rows loaded before it.
            Call SetMitu()
            Call LoadEstimateNewToFlexMitu()
            Call InitMituBuzaiSaveModeCache()
            Call MergeMituHandRowsFromTblBuzaiWhenFree()
            Call ApplyTblBuzaiAddEstimateDaisuToFlex()
            Call ApplyTblBuzaiDaisuToFlex()
            Call ApplyMituOutFlgFromDB()
            Call FinalizeMituNonPrintDisplay()
            Call RemoveMituEmptyFlexRows()
            'Flex見積内の部材が在る所に網掛け
            Call SetColor()
            ' Selects from the first column to the last, so the whole current row is highlighted.
            flexMitu.Col = 0
            flexMitu.ColSel = flexMitu.Cols.Count - 1
            'フォーカスをセット
            If flexMitu.Rows.Count > 1 Then flexMitu.Row = 1
            flexMitu.Focus()
            'Non-Printのデータありなし確認
            gcmd.CommandText = "select * from tblMituLog"
            ' The log button is enabled only when tblMituLog returns at least one row.
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows Then
                cmdLogDisp.Enabled = False
            Else : cmdLogDisp.Enabled = True
            End If
            ' The reader is closed so that the shared command and connection can be used by later
            ' queries.
            If Not gdbRD Is Nothing Then
                If Not gdbRD.IsClosed Then gdbRD.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the eco, customer and sales flags from the run mode. Modes "119", "2" and "3" are
    ''' mapped, and any other value leaves the ini settings unchanged.
    ''' </summary>
    Private Sub frmMitu_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '運転モードセット
        If gMesc.MescMode <> vbNullString Then
            If gMesc.MescMode = "119" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "2" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 1
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "3" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 1
            End If
        End If
        ' The controls are initialised here, but data loading waits for Activated. The Tag marker
        ' set next is what triggers it.
        Call InitilizeControls()
        'UPGRADE_WARNING: Form イベント frmMitu.Activate には新しい動作があります。
        Me.Tag = "Initialize"
    End Sub
End Class
