' Handles clicks and edits for two C1FlexGrid grids on the unit settings form, flexGril and
' flexDuct, tying each grid row to a shape in the main window's drawings. A click on a data row
' switches frmMain's tab to that row's drawing and highlights the matching shape through
' ZukeiSelectMode. It then opens the cell editor for editable columns, after storing the cell's
' old value in the grid's Tag. For flexDuct, BeforeEdit decides whether a cell may be edited and
' builds the type combo list, and AfterEdit compares the new value with the stored Tag to set the
' form-wide and per-row change flags. A double-click in flexGril's first column selects the row's
' shape and closes the form once the user confirms.
Partial Public Class frmUnitSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read in flexDuct_BeforeEdit: only while this box is unchecked can a row whose SyuruiChk
    ''' column is 1 add its own column 7 value to the type combo list.
    ''' </summary>
    Public WithEvents chkDuctListPes As System.Windows.Forms.CheckBox

    'ダンパー設定情報グリッドセルクリック時処理
    Private Sub flexGril_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexGril.Click
        Dim intRow As Short, intCol As Short
        Dim intBuzaiID As Short, intParentIndex As Short
        intRow = 0: intParentIndex = 0: intCol = 0
        If sender.row >= 1 Then
            If sender.rows.count > 1 Then
                ' The ZumenID column is 1-based and the tab index is 0-based, so a value of 3
                ' selects tab 2; the tab is assigned only when it differs from the current one.
                intParentIndex = sender(sender.Row, GrilIndex.ZumenID) - 1
                If frmMain.TabControl.SelectedIndex <> intParentIndex Then
                    frmMain.TabControl.SelectedIndex = intParentIndex
                End If
                intBuzaiID = sender(sender.row, GrilIndex.BuzaiID)
                ZukeiSelectMode(intBuzaiID)
            End If
            intCol = sender.col
            Select Case intCol
                Case 0, 9           'チェック（最後）
                Case 1 'No1

                Case 2
                    ' The pre-edit value is kept in the grid's Tag before the editor opens, so it
                    ' can later be compared with the edited value.
                    sender.Tag = sender(sender.Row, sender.Col)
                    sender.StartEditing()
                Case 3      'ダンパー名称3
                    sender.Tag = sender(sender.Row, sender.Col)
                    sender.StartEditing()
                Case 4       'ダンパー数量4
                    ' The quantity column can be edited only when column 14 of the same row is
                    ' nonzero; at 0 the click returns without opening an editor.
                    If flexGril(sender.Row, 14) = 0 Then Exit Sub

                    sender.Tag = sender(sender.Row, sender.Col)
                    sender.StartEditing()
                Case 5
                Case 6       'Dファン工事区名
                    sender.Tag = sender(sender.Row, sender.Col)
                    sender.StartEditing()
                Case 7
                    sender.Tag = sender(sender.Row, sender.Col)
                    sender.StartEditing()

            End Select
        End If
    End Sub

    'ダンパーグリッドのセル編集後イベント処理
    Private Sub flexDuct_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexDuct.AfterEdit
        Dim intBuzaiID As Short

        ' While the form's own Tag is non-empty, no edit handling runs; BeforeEdit checks the same
        ' condition.
        If Me.Tag <> "" Then Exit Sub
        Select Case CShort(sender.col)
            Case 0
                e.Cancel = True                     'ここで編集をキャンセルする(コンボボックス動作中)
            Case 1
                ' Only the stored old value is trimmed. For example, Tag "ABC" and a new cell
                ' value "ABD" set mintRevSw to 1 and mark that row's RevSw column as 1. These
                ' flags are only ever set here, never cleared.
                If Trim(sender.Tag) <> sender(sender.Row, sender.Col) Then
                    mintRevSw = 1
                    sender(sender.row, DuctIndex.RevSw) = 1
                End If
            Case 2
                If Trim(sender.Tag) <> sender(sender.Row, sender.Col) Then
                    mintRevSw = 1
                    sender(sender.row, DuctIndex.RevSw) = 1
                End If
        End Select
    End Sub

    'ダンパーグリッドのセル編集前イベント処理
    '（リストボックス、編集可能な状態にする）
    Private Sub flexDuct_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexDuct.BeforeEdit

        If Me.Tag <> "" Then Exit Sub

        Select Case e.Col
            Case 0
                e.Cancel = True
            Case 1
                ' Rows whose column 8 is "A0" or "A1" are locked for columns 1 and 2, both here
                ' and in flexDuct_Click.
                If flexDuct(e.Row, 8) = "A0" _
                        Or flexDuct(e.Row, 8) = "A1" Then
                    e.Cancel = True
                Else
                    sender.Tag = sender(e.Row, e.Col)
                End If
                '--- START 2011/03/02 VER090 -------------------------------------------------------
            Case 2

                If flexDuct(e.Row, 8) = "A0" _
                        Or flexDuct(e.Row, 8) = "A1" Then
                    ' The column's combo list is emptied before cancelling, so a list built for an
                    ' earlier row is not left on the column.
                    flexDuct.Cols(2).ComboList = ""
                    e.Cancel = True
                Else

                    e.Cancel = False
                    sender.Tag = sender(e.Row, e.Col)
                    '--- START 2011/08/31 VER146 -------------------------------------------------------
                    If CIntSafty(flexDuct(e.Row, DuctIndex.SyuruiChk)) = 1 And chkDuctListPes.Checked = False Then
                        ' Combo items are separated by "|". For example, with mstrDuct_Syurui
                        ' "P|Q" and column 7 "R", the list becomes "P|Q|R". It is rebuilt on every
                        ' edit, so a row's extra item never carries over to other rows.
                        strDuct_Syurui = mstrDuct_Syurui & "|" & Me.flexDuct(e.Row, 7)
                    Else
                        strDuct_Syurui = mstrDuct_Syurui
                    End If
                    flexDuct.Cols(2).ComboList = strDuct_Syurui
                    '--- END 2011/08/31 VER146 ---------------------------------------------------------
                End If
            Case 3
                e.Cancel = True
                '--- END 2011/03/02 VER090 ---------------------------------------------------------

        End Select

    End Sub


    'ダンパー設定情報グリッドセルクリック時処理
    Private Sub flexDuct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexDuct.Click
        Dim intRow As Short, intCol As Short
        Dim intBuzaiID As Short, intParentIndex As Short
        intRow = 0: intParentIndex = 0: intCol = 0
        If sender.row >= 1 Then
            If sender.rows.count > 1 Then
                ' Same row-to-drawing handling as flexGril_Click, but using the DuctIndex column
                ' positions.
                intParentIndex = sender(sender.Row, DuctIndex.ZumenID) - 1
                If frmMain.TabControl.SelectedIndex <> intParentIndex Then
                    frmMain.TabControl.SelectedIndex = intParentIndex
                End If
                intBuzaiID = sender(sender.row, DuctIndex.BuzaiID)
                ZukeiSelectMode(intBuzaiID)
            End If
            intCol = sender.col
            Select Case intCol
                Case 0, 3
                Case 1
                    '--- START 2011/03/02 VER090 -------------------------------------------------------
                    If flexDuct(sender.Row, 8) = "A0" _
                            Or flexDuct(sender.Row, 8) = "A1" Then
                        Exit Sub
                    Else

                        sender.Tag = sender(sender.Row, sender.Col)
                        sender.StartEditing()
                    End If
                    '--- END 2011/03/02 VER090 ---------------------------------------------------------
                Case 2      'ダンパー種類コンボ
                    '--- START 2011/03/02 VER090 -------------------------------------------------------
                    If flexDuct(sender.Row, 8) = "A0" _
                            Or flexDuct(sender.Row, 8) = "A1" Then
                        Exit Sub
                    Else

                        sender.Tag = sender(sender.Row, sender.Col)
                        sender.StartEditing()
                        '--- END 2011/03/02 VER090 ---------------------------------------------------------
                    End If
            End Select
        End If
    End Sub

    '系統情報グリッド選択モード画面設定
    Private Sub ZukeiSelectMode(ByRef intBuzaiID As Short)
        Dim ZumenID As Short
        Dim CheckData() As String = {}
        Dim i As Short, intCount As Short
        Dim intZukeis As Short
        ZumenID = L_W.ZumenID - 1

        ' mcolZukeis is indexed from 1. Every shape is deselected first, so that at most one shape
        ' ends up selected.
        For i = 1 To mcolZukeis.Count
            Dim Zukei As Zukei = mcolZukeis(i)
            With Zukei
                If Zukei.blnSelect = True Then Zukei.blnSelect = False
            End With
            Zukei = Nothing
        Next
        ' Selection is cleared under mode 0 and the new shape is marked before switching to mode
        ' 2; the two ChangeMode calls surround the search.
        ChangeMode(0)


        intZukeis = mcolZukeis.Count
        For i = 1 To intZukeis
            Dim Zukei As Zukei = mcolZukeis(i)
            ' CheckData is filled from the shape's comma-separated strStrings. Index 6, the
            ' seventh field, is the one compared with the part ID.
            intCount = SplitStringByDelimiter(Zukei.strStrings, CheckData, ",")

            '図形規定値に用いられている図面番号でIdを比較する
            If CIntSafty(CheckData(6)) = intBuzaiID Then
                Zukei.blnSelect = True
                ' The search stops at the first match, so when several shapes share the same ID
                ' only the earliest in the collection is selected.
                Exit For
            End If
            Zukei = Nothing
        Next

        ChangeMode(2)
        ' The repaint targets the drawing given by L_W.ZumenID, converted to a 0-based index, not
        ' the drawing of the clicked row.
        frmMain.leadMain(ZumenID).ForceRepaint()


    End Sub

    Private Sub flexGril_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexGril.ComboCloseUp

    End Sub

    'ダブルクリック（情報ウィンドウの番号選択）処理
    Private Sub flexGril_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexGril.DoubleClick
        Dim i As Short, intBuzaiID As Short, strErrMsg As String
        strErrMsg = ""


        i = sender.col
        Select Case i
            Case 0
                '情報ウィンドウ表示

                strErrMsg = "情報ウィンドウを表示するには この画面を閉じる必要があります。" & vbCrLf & _
                           "情報ウィンドウを表示しますか？"
                ' DefaultButton2 makes No the default answer. Answering No leaves the form open
                ' and does nothing else.
                If MsgBox(strErrMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "情報ウィンドウの表示") = vbNo Then
                    Exit Sub
                Else
                    If mintRevSw = 1 Then
                        strErrMsg = "現在表示されている内容は変更されたものです。" & vbCrLf & _
                                    "変更を適用しますか？"
                        If MsgBox(strErrMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "情報ウィンドウの表示") = vbYes Then
                        End If
                    End If
                    ' The row's shape is selected and mintZyouhou is set to 1 before Close() is
                    ' called, so both are already in place while the form closes.
                    intBuzaiID = sender(sender.row, GrilIndex.BuzaiID)
                    ZukeiSelectMode(intBuzaiID)
                    mintZyouhou = 1
                    Close()
                End If
        End Select

    End Sub


End Class
