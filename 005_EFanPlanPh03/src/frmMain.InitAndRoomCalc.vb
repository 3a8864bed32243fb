' Sets up and serves the room screen of frmMain. InitiailizeControl binds the control arrays,
' fills the lookup lists that feed the flexRoom combos, and lays out the room grid and the area
' summary grids. On the first activation the project DB is opened, ProcessPageInDivide loads the
' rooms and CalcFloor fills the per-zone totals. Those totals are then copied into the Work grids,
' which ProcessPageOutDivide compares to detect a change in needed airflow. In flexRoom, a room
' row is followed by its detail rows (Syousai = 1), and the getMoto_Row/getLast_Row helpers, the
' sort, colouring and validation all treat that block as one unit.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "コントロール初期設定"
    '-----------------------------------------------------------------------------
    '   機能    : コントロールの初期化（コントロール配列、リスト、コンボ、グリッド）
    '-----------------------------------------------------------------------------
    Private Sub InitiailizeControl()
        Dim i As Short
        Dim strList As String

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        'コントロール配列設定
        optVentChkArray(0) = optVentChk_0
        optVentChkArray(1) = optVentChk_1

        ' lblMath(0) and lblMath(1) receive the rounding text for tblMathMethod(0) and (1).
        lblMath(0) = lblMath_0
        lblMath(1) = lblMath_1

        ' Index 0 is left unused, so index n is zone 共用n. The W grids hold the snapshot taken at
        ' first activation.
        flexAreaCalcArea(1) = flexAreaCalc_1
        flexAreaCalcArea(2) = flexAreaCalc_2
        flexAreaCalcArea(3) = flexAreaCalc_3
        flexAreaCalcArea(4) = flexAreaCalc_4
        flexAreaCalcArea(5) = flexAreaCalc_5
        flexAreaCalcArea(6) = flexAreaCalc_6

        flexAreaCalcAreaWork(1) = flexAreaCalc_1W
        flexAreaCalcAreaWork(2) = flexAreaCalc_2W
        flexAreaCalcAreaWork(3) = flexAreaCalc_3W
        flexAreaCalcAreaWork(4) = flexAreaCalc_4W
        flexAreaCalcAreaWork(5) = flexAreaCalc_5W
        flexAreaCalcAreaWork(6) = flexAreaCalc_6W

        ' Index 0 means all zones and 1 to 6 mean 共用1 to 6, as DispChg_AreaCalc reads them.
        optApplyKbn(0) = optApplyKbn_0
        optApplyKbn(1) = optApplyKbn_1
        optApplyKbn(2) = optApplyKbn_2
        optApplyKbn(3) = optApplyKbn_3
        optApplyKbn(4) = optApplyKbn_4
        optApplyKbn(5) = optApplyKbn_5
        optApplyKbn(6) = optApplyKbn_6

        '系統（階数）名称
        Call SetFloorList()

        '部屋の用途（名称とコードは同じ並び）
        lstRoomType.Items.Clear()
        ' Names and codes are paired by position. For example, index 2 洗面所(排気) has code 3.
        lstRoomType.Items.AddRange(New Object() {"居室(給気)", "トイレ(排気)", "洗面所(排気)", "浴室(排気)", "廊下(排気)", "レンジ(排気)", "その他(排気)"})
        lstRoomTypeCode.Items.Clear()
        lstRoomTypeCode.Items.AddRange(New Object() {1, 2, 3, 4, 5, 6, 7})

        '換気回数
        lstVent.Items.Clear()
        lstVent.Items.AddRange(New Object() {"0.3", "0.5", "0.7"})

        '適用区分（名称とコードは同じ並び）
        lstApplyKbnName.Items.Clear()
        ' Paired by position with lstApplyKbn: 対象外 is 1, 個別 is 2, and 共用1 to 6 are 51 to 56.
        lstApplyKbnName.Items.AddRange(New Object() {"対象外", "個別", "共用1", "共用2", "共用3", "共用4", "共用5", "共用6"})
        lstApplyKbn.Items.Clear()
        lstApplyKbn.Items.AddRange(New Object() {1, 2, 51, 52, 53, 54, 55, 56})

        '表示図面一括設定
        cboZumen.Items.Clear()
        ' Drawings are numbered from 1. With ZumenCnt 0 the list stays empty and nothing is
        ' selected.
        For i = 1 To L_W.ZumenCnt
            cboZumen.Items.Add("図面" & i)
        Next
        If cboZumen.Items.Count > 0 Then cboZumen.SelectedIndex = 0
        ' The drawing controls are of use only when drawings were imported. The designer leaves
        ' 図面から面積取得 hidden under panRoom; it is shown below 事例集(pdf)表示.
        panZumen.Visible = (L_W.ZumenCnt > 0)
        cmdZumen.Visible = (L_W.ZumenCnt > 0)
        cmdZumen.Location = New System.Drawing.Point(cmdJirei.Left, cmdJirei.Top + cmdJirei.Height + 6)

        '部屋一覧
        mintHeightDisplay = flexRoom.Rows.DefaultSize
        With flexRoom
            ' Only the header remains, and the room rows are added when data is read.
            .Rows.Count = 1
            .Rows.Fixed = 1
            .Cols.Fixed = 1
            .Styles.Focus.BackColor = System.Drawing.Color.Lavender
            .Styles.Editor.BackColor = System.Drawing.Color.Lavender
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .Rows(0).HeightDisplay = 40

            .Cols(4).Caption = "適用" & vbCrLf & "区分"
            .Cols(5).Caption = "階数"
            .Cols(6).Caption = "部屋名"
            .Cols(8).Caption = "床面積" & vbCrLf & "　畳"
            .Cols(9).Caption = "床面積" & vbCrLf & "　　㎡"
            .Cols(10).Caption = "天井高" & vbCrLf & "　　m"
            .Cols(11).Caption = "常時" & vbCrLf & "換気"
            .Cols(12).Caption = "局所" & vbCrLf & "換気"
            .Cols(13).Caption = "機器種類" & vbCrLf & "　用途"
            .Cols(14).Caption = "換気" & vbCrLf & "回数"
            .Cols(15).Caption = "天井高さによる" & vbCrLf & "緩和後の換気回数"
            .Cols(16).Caption = "気　積" & vbCrLf & "　　m3"
            .Cols(17).Caption = "必要有効" & vbCrLf & "換気量 m3/h"
            .Cols(20).Caption = "図　面"
            .Cols(21).Caption = "色分類"

            ' Only the columns above are shown; the others hold codes and IDs.
            For i = 0 To .Cols.Count - 1
                ' Every column is hidden first. Column 15 stays hidden here and is widened by
                ' ProcessPageInDivide only when optVentChk_1 is checked.
                .Cols(i).WidthDisplay = 0
            Next
            .Cols(0).WidthDisplay = 20
            .Cols(4).WidthDisplay = 60
            .Cols(5).WidthDisplay = 50
            .Cols(6).WidthDisplay = 120
            .Cols(9).WidthDisplay = 65
            .Cols(10).WidthDisplay = 60
            .Cols(11).WidthDisplay = 45
            .Cols(12).WidthDisplay = 45
            .Cols(13).WidthDisplay = 100
            .Cols(14).WidthDisplay = 50
            .Cols(15).WidthDisplay = 0
            .Cols(16).WidthDisplay = 70
            .Cols(17).WidthDisplay = 80
            If L_W.ZumenCnt > 0 Then .Cols(20).WidthDisplay = 60
            .Cols(21).WidthDisplay = 75

            ' The two ventilation columns are Boolean, which RoomDataChk compares with True.
            .Cols(11).DataType = GetType(System.Boolean)
            .Cols(12).DataType = GetType(System.Boolean)
            .Cols(8).DataType = GetType(System.Decimal)
            .Cols(9).DataType = GetType(System.Decimal)
            .Cols(10).DataType = GetType(System.Decimal)
            .Cols(14).DataType = GetType(System.Decimal)

            strList = ""
            ' The ComboList uses "|" separators and is built from the lists, so the grid offers
            ' the same choices, such as "対象外|個別|共用1|…".
            For i = 0 To lstApplyKbnName.Items.Count - 1
                strList = strList & IIf(i = 0, "", "|") & lstApplyKbnName.Items(i)
            Next
            .Cols(4).ComboList = strList
            strList = ""
            For i = 0 To lstRoomType.Items.Count - 1
                strList = strList & IIf(i = 0, "", "|") & lstRoomType.Items(i)
            Next
            .Cols(13).ComboList = strList
            .Cols(14).ComboList = "0.3|0.5|0.7"
            ' 未設定 comes first so a room can have no drawing. With two drawings this gives
            ' "未設定|図面1|図面2".
            strList = "未設定"
            For i = 0 To cboZumen.Items.Count - 1
                strList = strList & "|" & cboZumen.Items(i)
            Next
            .Cols(20).ComboList = strList
            .Cols(21).ComboList = "白色|ﾍﾞｰｼﾞｭ色"
        End With

        ' Hidden work grids: flexSelect.GetUserData(2, 17) is read by CalcFloor.
        flexSelect.Rows.Count = 3
        flexSelect.Cols.Count = 18

        '面積・気積の合計（表示用と共用1～6、その退避用）
        Call InitFlexAreaCalc(flexAreaCalc)
        ' The zone grids and their snapshots share one layout, so the cell-by-cell copy in
        ' frmMain_Activated lines up.
        For i = 1 To 6
            Call InitFlexAreaCalc(flexAreaCalcArea(i))
            Call InitFlexAreaCalc(flexAreaCalcAreaWork(i))
        Next
        ' Zones 2 to 6 are enabled by CalcFloor when rooms use them.
        For i = 2 To 6
            optApplyKbn(i).Enabled = False
        Next

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' 系統（階数）名称を lstFloor、cboFloorSelect、cboFloor と部屋一覧の階数リストに設定する
    ''' </summary>
    Private Sub SetFloorList()
        Dim i As Short
        Dim strList As String

        ' Items 0 to 8 are floors 1 to 9.
        lstFloor.Items.Clear()
        lstFloor.Items.AddRange(New Object() {L_W.Floor_1, L_W.Floor_2, L_W.Floor_3, L_W.Floor_4, L_W.Floor_5, _
                                              L_W.Floor_6, L_W.Floor_7, L_W.Floor_8, L_W.Floor_9})
        cboFloorSelect.Items.Clear()
        ' 全て sits at index 0, so in cboFloorSelect floor n is index n, while in cboFloor it is
        ' index n - 1.
        cboFloorSelect.Items.Add("全て")
        cboFloor.Items.Clear()
        strList = ""
        For i = 0 To lstFloor.Items.Count - 1
            cboFloorSelect.Items.Add(lstFloor.Items(i))
            cboFloor.Items.Add(lstFloor.Items(i))
            strList = strList & IIf(i = 0, "", "|") & lstFloor.Items(i)
        Next
        cboFloorSelect.SelectedIndex = 0
        cboFloor.SelectedIndex = 0
        ' The floor column's combo offers the names themselves, separated by "|".
        flexRoom.Cols(5).ComboList = strList

    End Sub

    ''' <summary>
    ''' 面積・気積合計グリッドの行列と見出し（行は flexAreaCalcRow、列は 1～9 階と合計）
    ''' </summary>
    Private Sub InitFlexAreaCalc(ByVal flxGrid As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim i As Short

        With flxGrid
            ' There are 12 rows (the header plus 11 captioned rows) and 11 columns (the header,
            ' floors 1 to 9 in columns 1 to 9, and the total in column 10).
            .Rows.Count = 12
            .Cols.Count = 11
            .Rows.Fixed = 1
            .Cols.Fixed = 1
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None

            .Cols(0).Caption = ""
            .Cols(1).Caption = L_W.Floor_1
            .Cols(2).Caption = L_W.Floor_2
            .Cols(3).Caption = L_W.Floor_3
            .Cols(4).Caption = L_W.Floor_4
            .Cols(5).Caption = L_W.Floor_5
            .Cols(6).Caption = L_W.Floor_6
            .Cols(7).Caption = L_W.Floor_7
            .Cols(8).Caption = L_W.Floor_8
            .Cols(9).Caption = L_W.Floor_9
            .Cols(10).Caption = "合計"

            .Rows(1).Caption = "床面積(共用/個別/対象外)"
            .Rows(2).Caption = "　内 対象外"
            .Rows(3).Caption = "　（内、個別部分）"
            .Rows(4).Caption = "　内 共用"
            .Rows(5).Caption = "共用記載あり"
            .Rows(6).Caption = "共用記載なし"
            .Rows(7).Caption = "換気対象面積"
            .Rows(8).Caption = "気積"
            .Rows(9).Caption = "全般換気回数"
            .Rows(10).Caption = "必要有効換気量(共用1)"
            .Rows(11).Caption = "設計換気量(共用1)"

            ' Rows 2 to 9 start hidden; DispChg_AreaCalc shows row 3 or row 4.
            For i = 2 To 9
                .Rows(i).HeightDisplay = 0
            Next

            .Cols(0).WidthDisplay = 170
            For i = 1 To 9
                .Cols(i).WidthDisplay = 45
            Next
            .Cols(10).WidthDisplay = 55
        End With

    End Sub
#End Region

#Region "図面（frmMain2）"
    ' The linked shape class (Zukei) reaches the drawing through frmMain.TabControl and
    ' frmMain.leadMain; in this program the drawing is on frmMain2.
    Friend ReadOnly Property TabControl() As System.Windows.Forms.TabControl
        Get
            ' Both properties only forward to frmMain2 and hold no state of their own.
            Return frmMain2.TabControl
        End Get
    End Property

    Friend ReadOnly Property leadMain() As AxTalsaZa.AxLEAD()
        Get
            Return frmMain2.leadMain
        End Get
    End Property
#End Region

#Region "初回表示"
    '-----------------------------------------------------------------------------
    '   機能    : 初回アクティブ時の処理（物件DBを開き、部屋データを表示する）
    '-----------------------------------------------------------------------------
    Private Sub frmMain_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim i As Short
        Dim intRow As Short
        Dim intCol As Short

        ' Activated fires whenever the form gets the focus back; the setup runs once.
        If Me.Tag = "Initialize" Then
            ' The tag is cleared before any step that can exit, so later activations skip the
            ' setup even when it stops partway.
            Me.Tag = ""
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' An empty KanriNo means the program was not launched by EFanPlan.EXE, and End stops
            ' the whole process.
            If L_W.KanriNo = "" Then
                MsgBox("このﾌﾟﾛｸﾞﾗﾑは直接実行できません。" & vbCrLf & "EFanPlan.EXEから起動して下さい。")
                End
            End If
            MenuSet(Me)
            tlsMenuBtn4.Enabled = True
            tlsMenuProgBar.Value = 45
            OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
            ' If the check fails the connection is closed and setup stops. Because Tag is already
            ' cleared, it is not retried.
            If Not Open_Check() Then
                If gcnDatabase.State = ConnectionState.Open Then
                    gcnDatabase.Close()
                End If
                Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            ' 6 is this screen's phase, which is also the one the fallback paths in ChangePhase
            ' return to.
            L_W.PhaseNo = 6
            If Not ProcessPageInDivide() Then Exit Sub
            Call CalcFloor()

            ' 必要有効換気量の変更チェック用に読込時の集計を退避
            For i = 1 To 6
                ' The copy, header cells included, is made after CalcFloor. ProcessPageOutDivide
                ' later compares the Area_Need/Area_Calc cell of each zone against it.
                For intRow = 0 To flexAreaCalcArea(i).Rows.Count - 1
                    For intCol = 0 To flexAreaCalcArea(i).Cols.Count - 1
                        flexAreaCalcAreaWork(i).Item(intRow, intCol) = flexAreaCalcArea(i).Item(intRow, intCol)
                    Next
                Next
            Next

            DisplayPage()
            Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub
#End Region

#Region "部屋一覧の計算・並べ替え・色"
    ''' <summary>
    ''' 部屋の気積・必要有効換気量を再計算する（intCol 8 は畳入力を㎡に換算してから）
    ''' </summary>
    Public Sub CalculateCapacity(ByVal intRow As Short, ByVal intCol As Short)

        ' The header row and any row past the end are ignored.
        If intRow < 1 Or intRow > flexRoom.Rows.Count - 1 Then Exit Sub

        ' Only an edit in the 畳 column converts to ㎡. For example, 6 畳 with txtRoomMat 1.62 gives
        ' 9.72 before fRound_Cap.
        If intCol = 8 Then
            '畳 → ㎡（1畳 = txtRoomMat ㎡）
            flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomArea) = fRound_Cap(2, CDecSafty(CStr(flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomAreaInputJou))) * CDecSafty(txtRoomMat.Text))
        End If

        '緩和後の換気回数、気積、必要有効換気量
        Call CalcNeedQ(intRow)

    End Sub

    ''' <summary>
    ''' 詳細計算行（Syousai = 1）の場合、その元の部屋の行を返す
    ''' </summary>
    Private Function getMoto_Row(ByVal intRow As Short) As Short

        ' The walk goes up while Syousai is nonzero and stops at row 1. With room row 4 and detail
        ' rows 5 and 6, starting at 6 returns 4.
        Do While intRow > 1
            If CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai)) = 0 Then Exit Do
            intRow = intRow - 1
        Loop
        getMoto_Row = intRow

    End Function

    ''' <summary>
    ''' 部屋の行とその詳細計算行の最後の行を返す
    ''' </summary>
    Private Function getLast_Row(ByVal intRow As Short) As Short

        ' The walk goes down while the next row is a detail row. With rows 5 and 6 as details
        ' under room 4 and row 7 a room, starting at 4 returns 6, and the last grid row returns
        ' itself.
        Do While intRow < flexRoom.Rows.Count - 1
            If CIntSafty(flexRoom.Item(intRow + 1, flexRoomTextMatrixIndex.Syousai)) = 0 Then Exit Do
            intRow = intRow + 1
        Loop
        getLast_Row = intRow

    End Function

    ''' <summary>
    ''' 部屋を区分（共用No、列 1）、階（列 2）の順に並べる。詳細計算行は部屋と一緒に動き、
    ''' 同じ区分・階の部屋は今の並びのまま。
    ''' </summary>
    Private Sub flexRoom_Sort()
        Dim intPos As Short
        Dim intRow As Short
        Dim intBest As Short
        Dim intLast As Short
        Dim intCnt As Short
        Dim i As Short

        flexRoom.Redraw = False
        ' A selection sort over whole room blocks: each pass picks the smallest remaining block
        ' and moves it to intPos.
        intPos = 1
        Do While intPos <= flexRoom.Rows.Count - 1
            ' The first block (in grid order) with the smallest area and floor goes to intPos.
            intBest = intPos
            ' Only block heads are compared, so detail rows never act as sort keys.
            intRow = getLast_Row(intPos) + 1
            Do While intRow <= flexRoom.Rows.Count - 1
                ' Strict < keeps the earliest block on a tie, which leaves rooms with equal keys
                ' in their current order.
                If SortKey(intRow) < SortKey(intBest) Then intBest = intRow
                intRow = getLast_Row(intRow) + 1
            Loop
            intLast = getLast_Row(intBest)
            intCnt = intLast - intBest + 1
            If intBest <> intPos Then
                For i = 0 To intCnt - 1
                    ' Moving a lower row up shifts the rows in between down by one, so the next
                    ' detail row is still at intBest + i. For example, block rows 5 and 6 move to
                    ' 2 and 3, and the old rows 2 to 4 become 4 to 6.
                    flexRoom.Rows.Move(intBest + i, intPos + i)
                Next
            End If
            ' intPos skips past the placed block, including its detail rows.
            intPos = intPos + intCnt
        Loop
        flexRoom.Redraw = True

    End Sub

    Private Function SortKey(ByVal intRow As Short) As Integer
        ' For example, Area 2 and ID 3 give 203, which orders by Area first only while ID stays
        ' below 100.
        SortKey = CIntSafty(CStr(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Area))) * 100 + _
                  CIntSafty(CStr(flexRoom.Item(intRow, flexRoomTextMatrixIndex.ID)))
    End Function

    ''' <summary>
    ''' 部屋内訳（tblRoomCalc）を詳細計算行（Syousai = 1）として元の部屋の下に入れる
    ''' </summary>
    Private Sub ReadRoomCalcData()
        Dim intRow As Short
        Dim intParent As Short
        Dim lngRoomID As Integer
        Dim stl As C1.Win.C1FlexGrid.CellStyle
        Dim rng As C1.Win.C1FlexGrid.CellRange

        ' Each detail row is placed after its room's current last detail row, so details appear in
        ' SeqNumber order.
        gcmd.CommandText = "SELECT * FROM tblRoomCalc ORDER BY SeqNumber"
        gdbRD = gcmd.ExecuteReader
        While gdbRD.Read
            lngRoomID = CLngSafty(gdbRD("RoomID").ToString)
            ' Searches column 23 (RoomID) from row 1 for a full, non-case-sensitive match without
            ' wrapping. The result is positive only when a room is found.
            intParent = flexRoom.FindRow(CStr(lngRoomID), 1, 23, False, True, False)
            ' A detail row whose room is gone is not shown.
            If intParent > 0 Then
                intRow = getLast_Row(intParent) + 1
                flexRoom.AddItem("", intRow)
                flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai) = 1
                flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomName) = gdbRD("RoomName").ToString
                flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomArea) = gdbRD("RoomArea")
                flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomHeight) = gdbRD("RoomHeight")
                flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomCapacity) = gdbRD("RoomCapacity")
                If CIntSafty(gdbRD("ApplyKbn").ToString) = 1 Then
                    flexRoom.Item(intRow, flexRoomTextMatrixIndex.ApplyKbn) = "対象外"
                End If
                flexRoom.Item(intRow, flexRoomTextMatrixIndex.NeedQ) = ""
                ' Column 2 holds FloorID in a detail row.
                flexRoom.Item(intRow, 2) = gdbRD("FloorID")
                ' Area and ApplyKbnCode come from the parent room, so the detail row keeps its
                ' room's zone.
                flexRoom.Item(intRow, flexRoomTextMatrixIndex.Area) = flexRoom.Item(intParent, flexRoomTextMatrixIndex.Area)
                flexRoom.Item(intRow, flexRoomTextMatrixIndex.ApplyKbnCode) = flexRoom.Item(intParent, flexRoomTextMatrixIndex.ApplyKbnCode)
                flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomID) = lngRoomID
                flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomIDSub) = gdbRD("RoomIDSub")

                stl = flexRoom.Styles.Add("emp")
                stl.DataType = System.Type.GetType("System.String")
                stl.ForeColor = System.Drawing.Color.Cyan
                stl.ComboList = ""
                ' Columns 2 to the end get cyan string cells with no combo, so detail cells show
                ' no drop-downs.
                rng = flexRoom.GetCellRange(intRow, 2, intRow, flexRoom.Cols.Count - 1)
                rng.Style = stl
                ' When chkSyousaiDisp is checked, the detail row is hidden by giving it a height
                ' of 0.
                If chkSyousaiDisp.Checked = True Then
                    flexRoom.Rows(intRow).HeightDisplay = 0
                End If
            End If
        End While
        gdbRD.Close()

    End Sub

    ''' <summary>
    ''' 部屋一覧の色（計算列、色分類）
    ''' </summary>
    Private Sub flexRoom_ColorBase()
        Dim intRow As Short
        Dim stlCalc As C1.Win.C1FlexGrid.CellStyle
        Dim stlGold As C1.Win.C1FlexGrid.CellStyle
        Dim stlWhite As C1.Win.C1FlexGrid.CellStyle
        Dim rng As C1.Win.C1FlexGrid.CellRange

        stlCalc = flexRoom.Styles.Add("LavenderBlush")
        stlCalc.BackColor = System.Drawing.Color.LavenderBlush
        stlGold = flexRoom.Styles.Add("Gold")
        stlGold.BackColor = System.Drawing.Color.Gold
        stlWhite = flexRoom.Styles.Add("White")
        stlWhite.BackColor = System.Drawing.Color.White

        For intRow = 1 To flexRoom.Rows.Count - 1
            ' Detail rows keep the cyan text style they were given.
            If CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                ' Columns 15 to 17 are the calculated ones (緩和後換気回数, 気積, 必要換気量) and are shaded.
                rng = flexRoom.GetCellRange(intRow, 15, intRow, 17)
                rng.Style = stlCalc
                rng = flexRoom.GetCellRange(intRow, 21, intRow, 21)
                ' Only an exact ﾍﾞｰｼﾞｭ色 turns gold, and any other value, blank included, is white.
                If flexRoom.Item(intRow, flexRoomTextMatrixIndex.ColorCode) = "ﾍﾞｰｼﾞｭ色" Then
                    rng.Style = stlGold
                Else
                    rng.Style = stlWhite
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' 保存前の部屋データチェック（部屋名、換気する部屋の床面積・天井高）
    ''' </summary>
    Private Function RoomDataChk() As Boolean
        Dim intRow As Short
        Dim intCol As Short
        Dim strMsg As String

        RoomDataChk = False

        For intRow = 1 To flexRoom.Rows.Count - 1
            ' Detail rows are skipped, and only the first failing room is reported and focused.
            If CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                strMsg = ""
                intCol = 0
                ' Floor area and ceiling height are required only when either ventilation box is
                ' checked and ApplyKbnCode is not 3.
                If Trim(flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomName) & "") = "" Then
                    strMsg = "部屋名が入力されていません。"
                    intCol = 6
                ElseIf (flexRoom.Item(intRow, flexRoomTextMatrixIndex.KikiType_0) = True Or flexRoom.Item(intRow, flexRoomTextMatrixIndex.KikiType_1) = True) And _
                       CIntSafty(CStr(flexRoom.Item(intRow, flexRoomTextMatrixIndex.ApplyKbnCode))) <> 3 Then
                    If CDecSafty(CStr(flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomArea))) <= 0 Then
                        strMsg = "床面積が入力されていません。"
                        intCol = 9
                    ElseIf CDecSafty(CStr(flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomHeight))) <= 0 Then
                        strMsg = "天井高さが入力されていません。"
                        intCol = 10
                    End If
                End If
                If strMsg <> "" Then
                    ' The message names the floor and the room, and the cursor goes to the missing
                    ' field's column.
                    MsgBox(strMsg & vbCrLf & "　（" & flexRoom.Item(intRow, flexRoomTextMatrixIndex.Floor) & "　" & flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomName) & "）", _
                           MsgBoxStyle.Information, "部屋設定")
                    flexRoom.Row = intRow
                    flexRoom.Col = intCol
                    flexRoom.Focus()
                    Exit Function
                End If
            End If
        Next

        RoomDataChk = True

    End Function

    ''' <summary>
    ''' 部屋パターンの名称（ユーザーの RoomDB.mdb の tblPatNameNew）。ないときは ""
    ''' </summary>
    Private Function GetPatNameNew(ByVal intPatNo As Short) As String
        Dim cn As New OleDbConnection
        Dim cm As New OleDbCommand
        Dim rd As OleDbDataReader

        GetPatNameNew = ""
        ' Dir returns "" when RoomDB.mdb is missing, and the function then returns "".
        If Dir(gIni.strUserFolder & "\RoomDB.mdb") = "" Then Exit Function

        ' Any failure while opening or reading jumps to the handler, which returns "".
        On Error GoTo ERROR_GetPatNameNew

        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RoomDB.mdb"
        cn.Open()
        cm.Connection = cn
        cm.CommandText = "select * from tblPatNameNew WHERE PatNo=?"
        ' OLE DB binds "?" by position, so the parameter name is not used for matching.
        cm.Parameters.AddWithValue("@PatNo", intPatNo)
        rd = cm.ExecuteReader
        If rd.Read Then
            GetPatNameNew = rd("PatName").ToString
        End If
        rd.Close()
        cm.Dispose()
        cn.Close()
        Exit Function

ERROR_GetPatNameNew:
        GetPatNameNew = ""
    End Function

    ''' <summary>
    ''' 選択した共用区分（全て／共用1～6）の面積・気積の合計を表示する
    ''' </summary>
    Public Sub DispChg_AreaCalc()
        Dim intApply As Short
        Dim intY As Short
        Dim intI_col As Short
        Dim intI_Area As Short
        Dim intAll As Short
        Dim strAreaKbnName As String
        Dim decSumArea(10) As Decimal

        ' If no option is checked, zone 1 is shown.
        intApply = 1
        intAll = 0
        For intY = 0 To 6
            If optApplyKbn(intY).Checked Then
                intApply = intY
                Exit For
            End If
        Next
        ' 「全て」は共用1の集計に全共用の床面積を足して表示する
        If intApply = 0 Then
            intApply = 1
            intAll = 1
        End If

        ' Rows and columns from 1 onward are copied, so the headers keep their own captions.
        For intY = 1 To flexAreaCalc.Rows.Count - 1
            For intI_col = 1 To flexAreaCalc.Cols.Count - 1
                flexAreaCalc.Item(intY, intI_col) = flexAreaCalcArea(intApply).Item(intY, intI_col)
            Next
        Next

        strAreaKbnName = "共用" & intApply
        ' Row 3 (個別) is shown for 全て or in single-zone mode. Otherwise row 4 is shown with the
        ' zone name, for example "（内、共用3）".
        If intAll = 1 Or gintMultiAreaSw = 0 Then
            flexAreaCalc.Rows(3).HeightDisplay = flexAreaCalc.Rows(0).HeightDisplay
            flexAreaCalc.Rows(3).Caption = "　（内、個別部分）"
            flexAreaCalc.Rows(4).HeightDisplay = 0
        Else
            flexAreaCalc.Rows(3).HeightDisplay = 0
            flexAreaCalc.Rows(4).HeightDisplay = flexAreaCalc.Rows(0).HeightDisplay
            flexAreaCalc.Rows(4).Caption = "　（内、" & strAreaKbnName & "）"
        End If
        flexAreaCalc.Rows(10).Caption = "必要有効換気量(" & strAreaKbnName & ")"
        flexAreaCalc.Rows(11).Caption = "設計換気量(" & strAreaKbnName & ")"

        ' For each floor, Area_Kentou is summed over zones 1 to gintMaxAreaNo, and column 10
        ' totals the floor sums. For example, floor 1 with zone 1 at 40 and zone 2 at 25 shows 65.
        If intAll = 1 And gintMultiAreaSw = 1 Then
            For intI_col = 1 To 9
                decSumArea(intI_col) = 0
                For intI_Area = 1 To gintMaxAreaNo
                    decSumArea(intI_col) = decSumArea(intI_col) + CDecSafty(CStr(flexAreaCalcArea(intI_Area).Item(flexAreaCalcRow.Area_Kentou, intI_col)))
                Next
                decSumArea(10) = decSumArea(10) + decSumArea(intI_col)
            Next
            For intI_col = 1 To 10
                flexAreaCalc.Item(flexAreaCalcRow.Area_Kentou, intI_col) = fRound_Cap(2, decSumArea(intI_col))
            Next
        End If

    End Sub
#End Region

End Class
