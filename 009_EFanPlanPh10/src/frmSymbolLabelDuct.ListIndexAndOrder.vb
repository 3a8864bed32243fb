' Handles the equipment grid flexKikiList on the symbol label form: its column indexes, row moves,
' sorting and two legend checkboxes. Row 0 of the grid is the header, so a Rows.Count of 1 means
' there is no data. The up and down buttons move a selected block of rows by one position. Sorting
' goes through a custom comparer instead of the grid's own. The checkboxes store legend options in
' globals, rebuild the list when needed, and then return focus to the grid or close the form when
' the grid is empty.
Option Strict Off
Option Explicit On

Imports EFanPlanPh10.basEFanMain
Imports EFanPlanPh10.HoodAmiFigure
Imports EFanPlanPh10.basCommon
Imports EFanPlanPh10.basOLSubRoutine
Imports EFanPlanPh10.basOLSheets
Imports EFanPlanPh10.basSetData
Imports EFanPlanPh10.basDrawFigure
Imports EFanPlanPh10.basFanPlanning
Imports EFanPlanPh10.basSegRoutine
Imports EFanPlanPh10.basFileOperation
Imports EFanPlanPh10.basCADOeFan
Imports EFanPlanPh10.basDrawData
Imports EFanPlanPh10.basSheetOperation
Imports EFanPlanPh10.basCmdBar
Imports EFanPlanPh10.basSpreadDataName
Imports EFanPlanPh10.basCADCommon
Imports EFanPlanPh10.basUserControl

Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form

    'フレックス列定義
    Public Enum ListTextMatrixIndex

        ''' <summary>
        ''' Column indexes into flexKikiList, used with Item(row, column); for example HoodCLR (37)
        ''' is the column scanned for a hood colour.
        ''' </summary>
        mcintListIdx_Sort_1 = 0 'フレックス 1列目のソート情報 Sort-1
        mcintListIdx_Sort_2 = 1 'フレックス 1列目のソート情報 Sort-2
        mcintListIdx_Sort_3 = 2 'フレックス 1列目のソート情報 Sort-3
        mcintListIdx_Sort_4 = 3 'フレックス 1列目のソート情報 Sort-4
        mcintListIdx_Sort_5 = 4 'フレックス 1列目のソート情報 Sort-5
        mcintListIdx_Sort_6 = 5 'フレックス 1列目のソート情報 Sort-6
        mcintListIdx_Sort_7 = 6 'フレックス 1列目のソート情報 Sort-7
        mcintListIdx_Flg = 7 '面付 1列目のソート情報
        mcintListIdx_Kigou = 8 '面付 3列目の機器記号
        mcintListIdx_Floor = 9 '面付 4列目の機器記号
        mcintListIdx_RoomName = 10 '面付 1列目の機器記号
        mcintListIdx_Hinban = 11 '面付 2列目の機器記号
        mcintListIdx_Hinmei = 12 '面付 2列目の機器記号
        mcintListIdx_Daisu = 13 '面付 2列目の機器記号
        mcintListIdx_Tanka = 14 '面付 2列目の機器記号
        mcintListIdx_Pict = 15 '見積図形情報
        mcintListIdx_Pict2 = 16 '見積図形情報 
        mcintListIdx_Kiki = 17 '面付の図形情報
        mcintListIdx_KikiType = 18 '面付の図形情報2
        mcintListIdx_ZukeiType = 19 '面付のセグメント情報
        mcintListIdx_Multi = 20 '部材セグメント情報グループ
        mcintListIdx_HontID = 21 '部材セグメント情報部材ID
        mcintListIdx_BuzaiID = 22 '部材セグメント情報部材枝番
        mcintListIdx_Syu = 23 '見積シンボル再現データ
        mcintListIdx_InOut = 24 '給排
        mcintListIdx_HinbanPN = 25 '品番の正式品番
        mcintListIdx_SLevel_0 = 26 'シンボル判定レベル0用データ
        mcintListIdx_SLevel_1 = 27 'シンボル判定レベル1用データ
        mcintListIdx_SLevel_2 = 28 'シンボル判定レベル2用データ
        mcintListIdx_SLevel_3 = 29 'シンボル判定レベル3用データ
        mcintListIdx_SLevel_4 = 30 'シンボル判定レベル4用データ
        mcintListIdx_SLevel_5 = 31 'シンボル判定レベル5用データ
        mcintListIdx_SLevel_6 = 32 'シンボル判定レベル6用データ
        mcintListIdx_SLevel_7 = 33 'シンボル判定レベル7用データ
        mcintListIdx_SelectNotch = 34 'ノッチ選択フラグ
        mcintListIdx_NotchType = 35 'ノッチタイプ
        mcintListIdx_LenP = 36 '長さP
        mcintListIdx_HoodCLR = 37 'フードカラー

    End Enum
    '初期処理時に機器リストの内容表示を1行下げるフラグ

    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click, cmdDown.Click

        Dim strTest As String


        Dim intUpDown As Short

        Dim intSelUpRow As Short
        Dim intSelDnRow As Short
        Dim intUpMoveTo As Short
        Dim intDnMoveTo As Short

        Dim intFurinkanConnect As Short

        With flexKikiList

            strTest = eventSender.name
            ' One handler serves both buttons; the sender's name sets the direction, 0 for up and
            ' 1 for down.
            Select Case eventSender.name
                Case "cmdUp"
                    intUpDown = 0
                Case "cmdDown"
                    intUpDown = 1
            End Select

            ' Only the header row is present, so there is nothing to move.
            If .Rows.Count = 1 Then

                Call MsgBox("移動できるデータがありません。", MsgBoxStyle.Information, "データ入れ替え")
                Exit Sub
            End If

            Select Case intUpDown
                Case 0
                    If .Row = 1 Then
                        Call MsgBox("これ以上 上に移動できません。", MsgBoxStyle.Information, "データ入れ替え")
                        Exit Sub
                    End If
                Case 1
                    If .Row = .Rows.Count - 1 Then
                        Call MsgBox("これ以上 下に移動できません。", MsgBoxStyle.Information, "データ入れ替え")
                        Exit Sub
                    End If

            End Select

            intSelUpRow = 0
            intSelDnRow = 0
            intUpMoveTo = 0
            intDnMoveTo = 0
            intFurinkanConnect = 0

            ' Row and RowSel are swapped when the selection was dragged upward, so afterwards Row
            ' is the top of the block and RowSel the bottom.
            intSelUpRow = CShort(.Row)
            intSelDnRow = CShort(.RowSel)

            If intSelUpRow > intSelDnRow Then
                .Row = intSelDnRow
                .RowSel = intSelUpRow
            End If

            intSelUpRow = CShort(.Row)
            intSelDnRow = CShort(.RowSel)

            Select Case intUpDown
                Case 0

                    ' Moving up takes the row just above the block and moves it to the block's
                    ' bottom index. For a selection of 3–5, row 2 moves to index 5, which leaves
                    ' the block at 2–4.
                    intUpMoveTo = intSelUpRow - 1
                    If intUpMoveTo < 1 Then
                        Call MsgBox("これ以上 上に移動できません。", MsgBoxStyle.Information, "データ入れ替え")
                        Exit Sub
                    End If
                    intDnMoveTo = intSelDnRow + 0
                Case 1

                    ' Moving down takes the row just below the block and moves it to the block's
                    ' top index. For a selection of 3–5, row 6 moves to index 3, so the block ends
                    ' at 4–6.
                    intUpMoveTo = intSelDnRow + 1
                    If intUpMoveTo > .Rows.Count - 1 Then
                        Call MsgBox("これ以上 下に移動できません。", MsgBoxStyle.Information, "データ入れ替え")
                        Exit Sub
                    End If
                    intDnMoveTo = intSelUpRow + 0
            End Select


            .Rows.Move(intUpMoveTo, intDnMoveTo)

            Select Case intUpDown
                Case 0
                    ' Scrolls so that four rows above the moved position stay visible, but only
                    ' once that position is far enough down; e.g. a target of 8 gives TopRow 4.
                    If intUpMoveTo - 3 > 1 Then
                        .TopRow = intUpMoveTo - 4
                    End If
                Case 1
                    If intDnMoveTo - 3 > 1 Then
                        .TopRow = intDnMoveTo - 4
                    End If
            End Select

            Select Case intUpDown
                Case 0
                    ' Re-selects the moved block at its new place with the same height; in the
                    ' down example for 3–5 this gives Row 4 and RowSel 6.
                    .Row = intUpMoveTo
                    .RowSel = intUpMoveTo + (intSelDnRow - intSelUpRow)
                Case 1
                    .Row = intDnMoveTo + 1
                    .RowSel = intDnMoveTo + 1 + (intSelDnRow - intSelUpRow)
            End Select

            Call .Focus()

        End With

    End Sub

    Private Sub flexKikiList_AfterSort(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.SortColEventArgs) Handles flexKikiList.AfterSort

        With flexKikiList
            ' After a sort, the selection is collapsed to the current row only.
            If .RowSel <> .Row Then
                .RowSel = .Row
            End If

        End With

    End Sub

    Private Sub flexKikiList_BeforeSort(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.SortColEventArgs) Handles flexKikiList.BeforeSort
        Dim cmp As basSortNullComper.NullComparer
        ' The grid's own sort is cancelled and replaced by a sort with a
        ' basSortNullComper.NullComparer built from the grid and the sort event. ShowSortAt then
        ' draws the sort glyph for the requested column and order.
        eventArgs.Cancel = True
        cmp = New basSortNullComper.NullComparer(flexKikiList, eventArgs)
        Call flexKikiList.Sort(cmp)
        flexKikiList.ShowSortAt(eventArgs.Order, eventArgs.Col)
    End Sub

    Private Sub chkHanreiBunri_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHanreiBunri.CheckedChanged

        ' Runs only while the form's Tag is empty; any other Tag value leaves the global option
        ' unchanged.
        If Me.Tag = "" Then

            If chkHanreiBunri.Checked = False Then
                '凡例を分離しない
                gintHanreiBunri = 0
            Else
                '凡例を分離する
                gintHanreiBunri = 1
            End If

            ' With no data rows the form closes; otherwise focus goes back to the grid.
            If flexKikiList.Rows.Count = 1 Then
                Call Me.Close()
            Else
                Call flexKikiList.Focus()
            End If
        End If

    End Sub

    Private Sub chkHDColor_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHDColor.CheckedChanged


        Dim intI As Short
        Dim intKikiExf As Short
        Dim intKikiMemorizeRow As Short


        If Me.Tag = "" Then

            If chkHDColor.Checked = False Then
                '凡例を色なし
                gintLegend_HoodCLR_D = 0
            Else
                '凡例を色あり
                gintLegend_HoodCLR_D = 1
            End If

            intKikiMemorizeRow = 0
            intKikiExf = 0

            ' Scans the data rows from 1 for any non-blank HoodCLR cell; the list is rebuilt only
            ' when at least one is found.
            For intI = 1 To flexKikiList.Rows.Count - 1 Step 1

                If Trim(CStr(flexKikiList.Item(intI, ListTextMatrixIndex.mcintListIdx_HoodCLR))) <> "" Then
                    intKikiExf = 1
                    Exit For
                End If
            Next

            If intKikiExf = 1 Then
                ' mintKikiSet is 0 while KikiList_Set refills the list. mintNotchKigouSw is 1 only
                ' around the simulated cmdKigou click and is reset to 0 right after it.
                mintKikiSet = 0
                Call KikiList_Set()
                mintNotchKigouSw = 1
                Call cmdKigou.PerformClick()
                mintNotchKigouSw = 0
            End If

            ' Selection first goes to another row (row 2, or the header row 0 when there is one
            ' data row), and mintKikiSet is set to 1 before landing on row 1. This makes the final
            ' assignment a real change of row, made while mintKikiSet is already 1.
            If flexKikiList.Rows.Count > 2 Then
                flexKikiList.Row = 2
                mintKikiSet = 1
                flexKikiList.Row = 1
                Call flexKikiList.Focus()
            Else
                If flexKikiList.Rows.Count = 1 Then
                    Call Me.Close()
                Else
                    flexKikiList.Row = 0
                    mintKikiSet = 1
                    flexKikiList.Row = 1
                    Call flexKikiList.Focus()
                End If
            End If



        End If
    End Sub
End Class
