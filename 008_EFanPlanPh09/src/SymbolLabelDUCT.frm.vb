' Event handlers for a form that keeps a grid of list rows ordered and selected. Two check boxes
' store their state as 0/1 in shared flags. The Up and Down buttons shift the selected block of
' rows by one. Sorting is replaced by a comparer that puts empty cells last. A row count of 1 is
' treated as "no data" and closes the form in the check box handlers.
Imports EFanPlanPh09.basZumen

Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form


    Private Sub chkHanreiBunri_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHanreiBunri.CheckedChanged

        'アクティブXチェック
        If Me.Tag <> "" Then Exit Sub

        If chkHanreiBunri.Checked = False Then
            gintHanreiBunri = 0
        Else
            gintHanreiBunri = 1
        End If

        ' Stores the box as 0 or 1 in gintHanreiBunri, then closes the form when only row 0
        ' remains or refocuses the grid otherwise.
        If flexKikiList.Rows.Count = 1 Then       'データが1件もない場合
            Me.Close()
        Else
            flexKikiList.Focus()
        End If

    End Sub

    ''' <summary>
    ''' After any sort, shrinks a multi-row selection to the cursor row, since the sort may have
    ''' scattered the rows it spanned.
    ''' </summary>
    Private Sub flexKikiList_AfterSort(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles flexKikiList.AfterSort
        With flexKikiList
            If .RowSel <> .Row Then
                .RowSel = .Row
            End If
        End With
    End Sub


    ''' <summary>
    ''' One handler serves both buttons, and the sender's name picks the mode. The block moves by
    ''' relocating the single neighbouring row to the block's other side.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click, cmdDown.Click
        Dim lstrSender As String                                                        'ｸﾘｯｸされたボタンの名称
        Dim lintMode As Short                                                           '移動モード（０：上移動/１：下移動）
        Dim lintUpDw As Object                                                          '移動モード判定用

        Dim lintTopRow_Bak As Short, lintTopRow_New As Short
        Dim lintRow_Bak As Short, lintRowSel_Bak As Short
        Dim lintRow_New As Short, lintRowSel_New As Short


        Dim lobjFLX As C1.Win.C1FlexGrid.C1FlexGrid

        Dim lintColNo As Short                                                          'セル№

        'イベントから呼ばれるので、イベントの送り手のオブジェクトからモードを判定する
        '押されたボタンからモードを取得する

        lstrSender = sender.name
        lintUpDw = sender.name
        Select Case lintUpDw
            Case "cmdUp"
                lintMode = 0
            Case "cmdDown"
                lintMode = 1
        End Select

        lobjFLX = flexKikiList              'ＦＬＧ設定

        '移動するデータがない場合
        If lobjFLX.Rows.Count = 1 Then
            Call MsgBox("移動できるデータがありません。", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "データ入れ替え")
            Exit Sub
        End If

        '既に上／下に移動できない場合、終了
        Select Case lintMode
            Case 0
                ' Checked before the selection is normalised, so either end sitting on row 1
                ' blocks an upward move.
                If lobjFLX.Row = 1 Or lobjFLX.RowSel = 1 Then
                    Call MsgBox("これ以上 上に移動できません。", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "データ入れ替え")
                    Exit Sub
                End If
            Case 1
                If lobjFLX.Row = lobjFLX.Rows.Count - 1 Then
                    Call MsgBox("これ以上 下に移動できません。", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "データ入れ替え")
                    Exit Sub
                End If
        End Select

        '選択開始行・終了行取得

        lintRow_Bak = lobjFLX.Row
        lintRowSel_Bak = lobjFLX.RowSel
        '選択開始行と終了行を逆に選択した場合
        If lintRow_Bak > lintRowSel_Bak Then
            ' Swaps the ends so Row is the top and RowSel the bottom, which the arithmetic below
            ' assumes.
            lobjFLX.Row = lintRowSel_Bak
            lobjFLX.RowSel = lintRow_Bak
        End If

        'データ取得
        lintRow_Bak = lobjFLX.Row
        lintRowSel_Bak = lobjFLX.RowSel

        Select Case lintMode
            Case 0
                ' The row above the block goes to the block's bottom position; block 3..5 sends
                ' row 2 to position 5 and lands on 2..4.
                lintRow_New = lintRow_Bak - 1
                lintRowSel_New = lintRowSel_Bak
            Case 1
                ' The row below the block goes to its top position; block 3..5 sends row 6 to
                ' position 3 and lands on 4..6. The earlier bound check looked only at Row, so a
                ' multi-row block needs this one.
                lintRow_New = lintRowSel_Bak + 1
                If lintRow_New > lobjFLX.Rows.Count - 1 Then
                    Call MsgBox("これ以上 下に移動できません。", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "データ入れ替え")
                    Exit Sub
                End If
                lintRowSel_New = lintRow_Bak
        End Select

        '行移動
        lobjFLX.Rows.Move((lintRow_New), (lintRowSel_New))

        '表示Row移動
        Select Case lintMode
            Case 0
                ' Scrolls so four rows show above the moved position; Row_New 7 gives TopRow 3,
                ' and 4 or less leaves the scroll unchanged.
                If lintRow_New - 3 > 1 Then
                    lobjFLX.TopRow = lintRow_New - 4
                End If
            Case 1
                If lintRowSel_New - 3 > 1 Then
                    lobjFLX.TopRow = lintRowSel_New - 4
                End If
        End Select

        '選択行を設定

        Select Case lintMode
            Case 0
                lobjFLX.Row = lintRow_New
                lobjFLX.RowSel = lintRow_New + (lintRowSel_Bak - lintRow_Bak)
            Case 1
                ' lintRowSel_New holds the old top, so block 3..5 moved down becomes Row 4 and
                ' RowSel 6, keeping its height.
                lobjFLX.Row = lintRowSel_New + 1
                lobjFLX.RowSel = lintRowSel_New + 1 + (lintRowSel_Bak - lintRow_Bak)
        End Select

        lobjFLX.Focus()

    End Sub

    Private Sub flexKikiList_BeforeSort(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles flexKikiList.BeforeSort

        ' Cancels the grid's own sort, sorts with NullComparer for the event's column and order,
        ' then shows that sort in the header.
        e.Cancel = True
        flexKikiList.Sort(New NullComparer(flexKikiList, e))
        flexKikiList.ShowSortAt(e.Order, e.Col)

    End Sub

    ''' <summary>
    ''' Stores the box as 0 or 1 in gintLegend_HoodCLR_D and rebuilds the list only if some data row
    ''' has text in column 37.
    ''' </summary>
    Private Sub chkHDColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHDColor.CheckedChanged
        Dim intRow_M1 As Short
        Dim intKikiSet As Short

        'アクティブXチェック
        If Me.Tag <> "" Then Exit Sub

        If chkHDColor.Checked = False Then
            gintLegend_HoodCLR_D = 0
        Else
            gintLegend_HoodCLR_D = 1
        End If

        With flexKikiList

            '2007.07.26 START ADD  機番と同じ数の項目を作成する
            intKikiSet = 0

            ' Column 37 is mcintListIdx_HoodCLR's ordinal in ListTextMatrixIndex; the scan stops
            ' at the first non-blank cell.
            For intRow_M1 = 1 To .Rows.Count - 1
                If Trim(.Item(intRow_M1, 37)) <> "" Then
                    intKikiSet = 1
                    Exit For
                End If
            Next
            '2007.07.26  E N D  ADD  機番と同じ数の項目を作成する

            If intKikiSet = 1 Then
                ' mintNotchKigouSw is 1 only while the cmdKigou click runs and is reset right
                ' after it.
                mintKikiSet = 0
                Call KikiList_Set()
                mintNotchKigouSw = 1

                Call cmdKigou.PerformClick()

                'FLG(OFF)
                mintNotchKigouSw = 0


            End If


            If .Rows.Count > 2 Then
                ' Steps to row 2 and back with mintKikiSet set to 1 in between, so the move to row
                ' 1 is a real row change even if the cursor was there.
                .Row = 2
                mintKikiSet = 1
                .Row = 1
                Call .Focus()
            Else
                'データが1件もない場合
                If .Rows.Count = 1 Then
                    Me.Close()
                Else
                    ' With one data row, row 0 is the place to step away to.
                    .Row = 0
                    mintKikiSet = 1
                    .Row = 1
                    Call .Focus()
                End If

            End If
        End With

    End Sub

    ''' <summary>
    ''' List grid column positions, numbered from 0 in declaration order.
    ''' </summary>
    Public Enum ListTextMatrixIndex
        mcintListIdx_Sort_1
        mcintListIdx_Sort_2
        mcintListIdx_Sort_3
        mcintListIdx_Sort_4
        mcintListIdx_Sort_5
        mcintListIdx_Sort_6
        mcintListIdx_Sort_7
        mcintListIdx_Flg
        mcintListIdx_Kigou
        mcintListIdx_Floor
        mcintListIdx_RoomName
        mcintListIdx_Hinban
        mcintListIdx_Hinmei
        mcintListIdx_Daisu
        mcintListIdx_Tanka
        mcintListIdx_Pict
        mcintListIdx_Pict2
        mcintListIdx_Kiki
        mcintListIdx_KikiType
        mcintListIdx_ZukeiType
        mcintListIdx_Multi
        mcintListIdx_HontID
        mcintListIdx_BuzaiID
        mcintListIdx_Syu
        mcintListIdx_InOut
        mcintListIdx_HinbanPN
        mcintListIdx_SLevel_0
        mcintListIdx_SLevel_1
        mcintListIdx_SLevel_2
        mcintListIdx_SLevel_3
        mcintListIdx_SLevel_4
        mcintListIdx_SLevel_5
        mcintListIdx_SLevel_6
        mcintListIdx_SLevel_7
        mcintListIdx_SelectNotch
        mcintListIdx_NotchType
        mcintListIdx_LenP
        mcintListIdx_HoodCLR
    End Enum

End Class
