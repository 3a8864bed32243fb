''' <summary>
''' Splits one room row of frmMain.flexRoom into detail rows and recomputes that room's totals. On
''' Load two grids are built. On the first Activated the selected main row is copied into the
''' one-row summary grid flexRoomS and the detail rows under it into the editable grid flexCalcRoom,
''' then CalcFloorS(0) puts the combined floor area into txtAllArea. Each edit, deletion,
''' recalculation or rounding change calls CalcFloorS(1), which derives row 1's area from that total
''' and rewrites the summary's area, height, volume and needed airflow. OK writes the summary back
''' to the main row and replaces its detail rows with the rows of flexCalcRoom.
''' </summary>
Public Class diaSyousaiCalc
    ''' <summary>
    ''' Set in flexCalcRoom_BeforeEdit to the volume text of the row whose area is about to be
    ''' edited.
    ''' </summary>
    Private mstrBeforeRoomCapacity As String

    'EnterキーによりCellEditが終了してしまう際に使用する
    Dim key_flag As Boolean = False

    ''' <summary>
    ''' Column positions in flexCalcRoom, one row per detail area; row 1 is the room itself and its
    ''' area is derived, not typed.
    ''' </summary>
    Private Enum flexCalcRoomIndex
        No
        RoomName
        RoomArea
        RoomHeight
        ApplyKbn
        RoomCapacity
    End Enum

    ''' <summary>
    ''' Column positions in flexRoomS, matching the captions set in InitiailizeControl; RoomID and
    ''' RoomIDSub are the hidden columns 12 and 13.
    ''' </summary>
    Private Enum flexRoomSIndex
        ID
        Floor
        RoomName
        RoomArea
        RoomHeight
        ApplyKbn
        RoomType
        Ventilation
        Venti_After
        RoomCapacity
        NeedQ
        ZumenName
        RoomID
        RoomIDSub
    End Enum
    ''' <summary>
    ''' Called from Load before the grids get any data, so only layout, captions, styles and types
    ''' are set here; Activated fills the cells afterwards.
    ''' </summary>
    Private Sub InitiailizeControl()
        Dim i As Short

        Me.Cursor = Cursors.WaitCursor

        With flexRoomS
            ' flexRoomS always has a header and exactly one data row, the summary of the room
            ' being edited.
            .Rows.Count = 2
            .Cols.Count = 14
            .Rows.Fixed = 1
            .Cols.Fixed = 0
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
            .Styles.Focus.BackColor = Color.Lavender
            .Styles.Editor.BackColor = Color.Lavender
            .Rows(0).HeightDisplay = 40

            .Cols(0).Caption = "　"
            .Cols(1).Caption = "階数"
            .Cols(2).Caption = "　部屋名称" & vbCrLf & "　　（編集）"
            .Cols(5).Caption = "常時換気" & vbCrLf & "適用区分"
            .Cols(6).Caption = "　機器種類" & vbCrLf & "　　用途"
            .Cols(3).Caption = "合計床面積" & vbCrLf & "　　㎡"
            .Cols(4).Caption = "平均天井高" & vbCrLf & "　　m"
            .Cols(9).Caption = "気　積" & vbCrLf & "　　m3"
            .Cols(7).Caption = "換気" & vbCrLf & "回数"
            .Cols(8).Caption = "天井高さによる" & vbCrLf & "緩和後の換気回数"
            .Cols(10).Caption = "必要有効" & vbCrLf & "換気量" & vbCrLf & " m3/h"
            .Cols(11).Caption = "図　面"
            .Cols(12).Caption = ""
            .Cols(13).Caption = ""
            ' Column 0 is hidden but holds the main grid's column 2 value, and columns 12 and 13
            ' hide the room IDs.
            .Cols(0).WidthDisplay = 0
            .Cols(1).WidthDisplay = 70
            .Cols(2).WidthDisplay = 120

            .Cols(3).WidthDisplay = 70
            .Cols(4).WidthDisplay = 70
            .Cols(5).WidthDisplay = 90
            .Cols(6).WidthDisplay = 100
            .Cols(7).WidthDisplay = 50
            .Cols(8).WidthDisplay = 110
            .Cols(9).WidthDisplay = 50

            .Cols(10).WidthDisplay = 50
            .Cols(11).WidthDisplay = 80
            .Cols(12).WidthDisplay = 0
            .Cols(13).WidthDisplay = 0
            ' Sorting stays off on both grids because the code relies on row order: row 1 of
            ' flexCalcRoom is special and rows map one to one onto main grid rows.
            For i = 2 To CShort(.Cols.Count - 1)
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            Next

            ' The summary grid is display only; its values are written by CalcFloorS.
            .AllowEditing = False

            If frmMain.optVentChk_1.Checked = True Then

            Else
                ' When optVentChk_1 is off, Activated hides the 110-wide Venti_After column, so
                ' the grid is narrowed by the same amount.
                .Width = .Width - 110

            End If


            .Rows(1).HeightDisplay = 20
            Dim stl As C1.Win.C1FlexGrid.CellStyle
            ' Tints the four computed cells: area and height (columns 3 to 4) and volume and
            ' required airflow (columns 9 to 10).
            stl = flexRoomS.Styles.Add("LavenderBlush")
            stl.BackColor = Color.LavenderBlush
            Dim rng As C1.Win.C1FlexGrid.CellRange = flexRoomS.GetCellRange(1, 3, 1, 4 + 0)
            rng.Style = stl
            rng = flexRoomS.GetCellRange(1, 9, 1, 10 + 0)
            rng.Style = stl


        End With


        ' Detail grid: row 1 is the room, further rows are added by cmdAdd or loaded from the main
        ' grid's detail rows.
        With flexCalcRoom
            .Rows.Count = 2
            .Cols.Count = 6
            .Rows.Fixed = 1
            .Cols.Fixed = 0
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
            .Styles.Focus.BackColor = Color.Lavender
            .Styles.Editor.BackColor = Color.Lavender
            .Rows(0).HeightDisplay = 40

            .Cols(0).Caption = "No"
            .Cols(1).Caption = "　部屋名称" & vbCrLf & "　　（編集）"
            .Cols(2).Caption = "床面積" & vbCrLf & "　　㎡"

            .Cols(3).Caption = "天井高" & vbCrLf & "　　m"
            .Cols(5).Caption = "気　積" & vbCrLf & "　　m3"

            .Cols(4).Caption = "対象外"

            .Cols(0).WidthDisplay = 20
            .Cols(1).WidthDisplay = 120
            .Cols(2).WidthDisplay = 50
            .Cols(3).WidthDisplay = 50
            .Cols(4).WidthDisplay = 70
            .Cols(5).WidthDisplay = 50

            .AutoClipboard = True
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenEditing
            ' The Boolean type makes ApplyKbn an excluded check box; the numeric columns are
            ' Single so typed values arrive as numbers for CalcFloorS.
            .Cols(4).DataType = GetType(System.Boolean)
            .Cols(2).DataType = GetType(System.Single)
            .Cols(3).DataType = GetType(System.Single)
            .Cols(5).DataType = GetType(System.Single)

            For i = 0 To CShort(.Cols.Count - 1)
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            Next
            Dim stl As C1.Win.C1FlexGrid.CellStyle
            Dim rng As C1.Win.C1FlexGrid.CellRange
            ' Giving row 1's ApplyKbn cell a String style keeps it from acting as a check box,
            ' since row 1 can never be excluded.
            stl = .Styles.Add("emp")
            stl.DataType = System.Type.GetType("System.String")

            rng = .GetCellRange(1, 4, 1, 4)
            rng.Style = stl

        End With
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Accepts the calculation: validates the summary, copies it to the main row, then rebuilds
    ''' that row's detail rows.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim stl As C1.Win.C1FlexGrid.CellStyle
        Dim intFloorMax As Short
        Dim intFloorMin As Short
        Dim strBlueStyle As String
        Dim i As Short
        Dim intHenkoumae_Row As Short
        Dim intKyoten_Row As Short
        Dim rng As C1.Win.C1FlexGrid.CellRange
        Dim rngR As C1.Win.C1FlexGrid.CellRange
        Dim intRoomIDSub As Short
        Dim intMyApplyKbnCode As Short

        strBlueStyle = ""

        With flexRoomS
            ' Names the failing total for the message; area is tested first, so with area 0 the
            ' message names the area even if the volume is also 0.
            If basCommon.CDecSafty(.Item(1, flexRoomSIndex.RoomArea)) <= 0 Then
                strBlueStyle = "床面積合計"
            Else
                If basCommon.CDecSafty(.Item(1, flexRoomSIndex.RoomCapacity)) <= 0 Then
                    strBlueStyle = "気積合計"
                End If
            End If

            ' Zero or negative totals block closing and return focus to the summary grid, leaving
            ' the main grid untouched.
            If basCommon.CDecSafty(.Item(1, flexRoomSIndex.RoomArea)) <= 0 Or basCommon.CDecSafty(.Item(1, flexRoomSIndex.RoomCapacity)) <= 0 Then
                MsgBox("計算結果の値が「0」または マイナス値です。" & vbCrLf & _
                        "   （" & strBlueStyle & "）" & vbCrLf & _
                        " 詳細行の設定を見直してください。", MsgBoxStyle.Information, "部屋面積詳細計算")

                .Focus()
                Exit Sub
            End If

        End With

        With frmMain
            ' The main grid's current row is the row the dialog was opened for, as read in
            ' Activated.
            intHenkoumae_Row = CShort(.flexRoom.Row)

            ' Main grid columns 9, 16, 10 and 17 receive area, volume, height and required
            ' airflow, mirroring the columns read in Activated.
            .flexRoom.Item(intHenkoumae_Row, 9) = flexRoomS.Item(1, flexRoomSIndex.RoomArea)
            .flexRoom.Item(intHenkoumae_Row, 16) = flexRoomS.Item(1, flexRoomSIndex.RoomCapacity)
            .flexRoom.Item(intHenkoumae_Row, 10) = flexRoomS.Item(1, flexRoomSIndex.RoomHeight)
            .flexRoom.Item(intHenkoumae_Row, 17) = flexRoomS.Item(1, flexRoomSIndex.NeedQ)

            ' Black regular text when row 1's area equals the summary area, meaning nothing was
            ' split off; otherwise bold blue marks a room whose totals come from details.
            If basCommon.CDecSafty(flexCalcRoom.Item(1, flexCalcRoomIndex.RoomArea)) = basCommon.CDecSafty(flexRoomS.Item(1, flexRoomSIndex.RoomArea)) Then
                If .flexRoom.Styles.Contains("SyousaiBlack") Then
                    stl = .flexRoom.Styles("SyousaiBlack")
                Else
                    stl = .flexRoom.Styles.Add("SyousaiBlack")
                End If
                stl.ForeColor = Color.Black
                stl.Font = New Font("MS UI Gothic", 10, FontStyle.Regular)
            Else
                If .flexRoom.Styles.Contains("Blue") Then
                    stl = .flexRoom.Styles("Blue")
                Else
                    stl = .flexRoom.Styles.Add("Blue")
                End If
                stl.ForeColor = Color.Blue
                stl.Font = New Font("MS UI Gothic", 10, FontStyle.Bold)
            End If
            ' The same style covers area and height (9 to 10) and volume and airflow (16 to 17).
            rng = .flexRoom.GetCellRange(intHenkoumae_Row, 9, intHenkoumae_Row, 10)
            rng.Style = stl

            rngR = .flexRoom.GetCellRange(intHenkoumae_Row, 16, intHenkoumae_Row, 17)
            rngR.Style = stl

            intFloorMin = 0
            intFloorMax = intHenkoumae_Row
            i = 0
            intKyoten_Row = 0
            ' Detail rows are the contiguous rows after the room whose Syousai column is nonzero;
            ' intFloorMax ends on the last of them, or on the room itself if there are none.
            For intFloorMin = CShort(intHenkoumae_Row + 1) To CShort(.flexRoom.Rows.Count - 1)
                If basCommon.CIntSafty(.flexRoom.Item(intFloorMin, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                    Exit For
                End If
                intFloorMax = intFloorMin
            Next

            ' Old detail rows are removed from the bottom up so that removing one does not shift
            ' the indices still to be removed.
            For intFloorMin = intFloorMax To CShort(intHenkoumae_Row + 1) Step -1
                .flexRoom.RemoveItem(intFloorMin)
            Next

            ' A single detail row whose area equals the summary means no split, so no detail rows
            ' are written back.
            If flexCalcRoom.Rows.Count = 2 And basCommon.CDecSafty(flexCalcRoom.Item(1, flexCalcRoomIndex.RoomArea)) = basCommon.CDecSafty(flexRoomS.Item(1, flexRoomSIndex.RoomArea)) Then
            Else
                ' Redraw is suspended while many cells change and restored after the loop.
                .flexRoom.Redraw = False

                For i = 1 To CShort(flexCalcRoom.Rows.Count - 1)
                    intFloorMin = CShort(intHenkoumae_Row + i)
                    ' Detail i is inserted at room row plus i, so flexCalcRoom row 1 becomes the
                    ' first row under the room, matching how Activated reads them.
                    .flexRoom.AddItem("", intFloorMin)
                    .flexRoom.Item(intFloorMin, 6) = flexCalcRoom.Item(i, flexCalcRoomIndex.RoomName)
                    .flexRoom.Item(intFloorMin, 9) = flexCalcRoom.Item(i, flexCalcRoomIndex.RoomArea)
                    .flexRoom.Item(intFloorMin, 16) = flexCalcRoom.Item(i, flexCalcRoomIndex.RoomCapacity)
                    .flexRoom.Item(intFloorMin, 10) = flexCalcRoom.Item(i, flexCalcRoomIndex.RoomHeight)
                    ' Only excluded rows get the "対象外" text in column 4; included rows leave it
                    ' empty.
                    If flexCalcRoom.Item(i, flexCalcRoomIndex.ApplyKbn) = True Then
                        .flexRoom.Item(intFloorMin, 4) = "対象外"
                    Else

                    End If
                    .flexRoom.Item(intFloorMin, 17) = ""
                    .flexRoom.Item(intFloorMin, 31) = 1


                    ' Each detail row takes the room's column 2 value.
                    .flexRoom.Item(intFloorMin, 2) = .flexRoom.Item(intHenkoumae_Row, 2)


                    Dim intApplyKbnCode As Short
                    intApplyKbnCode = 0
                    intMyApplyKbnCode = 0

                    ' The room's column 4 text is looked up in lstApplyKbnName, and the same index
                    ' in lstApplyKbn gives the numeric code written to column 3.
                    intMyApplyKbnCode = CShort(.lstApplyKbnName.FindString(CStr(.flexRoom.Item(intHenkoumae_Row, 4))))
                    intApplyKbnCode = CShort(.lstApplyKbn.Items(intMyApplyKbnCode))
                    .flexRoom.Item(intFloorMin, 3) = intApplyKbnCode
                    ' A room whose ApplyKbnCode is 3 forces 3 on every detail row, whatever the
                    ' lookup gave.
                    If basCommon.CIntSafty(.flexRoom.Item(intHenkoumae_Row, flexRoomTextMatrixIndex.ApplyKbnCode)) = 3 Then
                        .flexRoom.Item(intFloorMin, 3) = 3
                    End If

                    intRoomIDSub = 0
                    ' Sub ID from the looked-up code: 2 gives 0, 51 to 56 give 1 to 6 (53 gives
                    ' 3), anything else gives 1.
                    Select Case intApplyKbnCode
                        Case 2
                            intRoomIDSub = 0
                        Case 51 To 56
                            intRoomIDSub = CShort(intApplyKbnCode - 50)
                        Case Else
                            intRoomIDSub = 1                'その他
                    End Select

                    .flexRoom.Item(intFloorMin, 1) = intRoomIDSub

                    ' A room without an ID gets the next value of frmMain.mlngRoomID, so its
                    ' detail rows can share an ID with it.
                    If basCommon.CLngSafty(.flexRoom.Item(intHenkoumae_Row, flexRoomTextMatrixIndex.RoomID)) = 0 Then
                        '部屋IDがない場合
                        .mlngRoomID = .mlngRoomID + 1
                        .flexRoom.Item(intHenkoumae_Row, 23) = .mlngRoomID
                    Else
                    End If
                    ' Detail rows copy the room's columns 23 and 24, the same columns Activated
                    ' puts into flexRoomS RoomID and RoomIDSub.
                    .flexRoom.Item(intFloorMin, 23) = .flexRoom.Item(intHenkoumae_Row, 23)
                    .flexRoom.Item(intFloorMin, 24) = .flexRoom.Item(intHenkoumae_Row, 24)

                    stl = .flexRoom.Styles.Add("emp")
                    stl.DataType = System.Type.GetType("System.String")

                    ' From column 2 to the last column the detail row is shown in cyan as String
                    ' cells with no drop-down list.
                    rng = .flexRoom.GetCellRange(intFloorMin, 2, intFloorMin, .flexRoom.Cols.Count - 1)
                    rng.Style = stl
                    stl.ForeColor = Color.Cyan
                    rng.Style = stl
                    stl.ComboList = ""

                    rng.Style = stl

                    ' With chkSyousaiDisp checked the new detail rows are hidden at height 0;
                    ' otherwise they get frmMain's standard row height.
                    If .chkSyousaiDisp.Checked = True Then
                        .flexRoom.Rows(intFloorMin).HeightDisplay = 0
                    Else
                        .flexRoom.Rows(intFloorMin).HeightDisplay = .mintHeightDisplay
                    End If
                Next

                .flexRoom.Redraw = True

            End If
        End With


        ' Signals OK to the caller only after the main grid has been updated.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Leaves the main grid unchanged.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Activated fires on every activation, so the Tag set in Load limits the data loading to the
    ''' first one.
    ''' </summary>
    Private Sub diaSyousaiCalc_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim i As Short
        Dim j As Short
        Dim intFloorS As Short
        Dim intKyotenNo As Short
        Dim intKyotenNo_Next As Short
        Dim s As String

        If Me.Tag = "Initialize" Then

            intKyotenNo = CShort(frmMain.flexRoom.Row)
            intFloorS = 1


            ' Copies the selected main row into the summary; the numbers in the trailing comments
            ' name the meaning of each main grid column.
            flexRoomS.Item(CInt(intFloorS), 0) = frmMain.flexRoom.Item(intKyotenNo, 2)
            flexRoomS.Item(CInt(intFloorS), 1) = frmMain.flexRoom.Item(intKyotenNo, 5)      '階数
            flexRoomS.Item(CInt(intFloorS), 2) = frmMain.flexRoom.Item(intKyotenNo, 6)       '部屋名称
            flexRoomS.Item(CInt(intFloorS), 3) = frmMain.flexRoom.Item(intKyotenNo, 9) '気積 or 床面積
            flexRoomS.Item(CInt(intFloorS), 4) = frmMain.flexRoom.Item(intKyotenNo, 10)
            flexRoomS.Item(CInt(intFloorS), 5) = frmMain.flexRoom.Item(intKyotenNo, 4)
            flexRoomS.Item(CInt(intFloorS), 6) = frmMain.flexRoom.Item(intKyotenNo, 13)
            flexRoomS.Item(CInt(intFloorS), 7) = frmMain.flexRoom.Item(intKyotenNo, 14)
            flexRoomS.Item(CInt(intFloorS), 8) = frmMain.flexRoom.Item(intKyotenNo, 15)
            flexRoomS.Item(CInt(intFloorS), 9) = frmMain.flexRoom.Item(intKyotenNo, 16)     '気積
            flexRoomS.Item(CInt(intFloorS), 10) = frmMain.flexRoom.Item(intKyotenNo, 17)
            flexRoomS.Item(CInt(intFloorS), 11) = frmMain.flexRoom.Item(intKyotenNo, 20) 'ZumenNo
            flexRoomS.Item(CInt(intFloorS), 12) = frmMain.flexRoom.Item(intKyotenNo, 23)
            flexRoomS.Item(CInt(intFloorS), 13) = frmMain.flexRoom.Item(intKyotenNo, 24)  '2012/03/06 追加

            ' Venti_After is shown only when optVentChk_1 is checked, the same switch CalcFloorS
            ' uses to pick which air change rate to multiply by.
            If frmMain.optVentChk_1.Checked = True Then
                flexRoomS.Cols(flexRoomSIndex.Venti_After).WidthDisplay = 110
            Else
                flexRoomS.Cols(flexRoomSIndex.Venti_After).WidthDisplay = 0
            End If

            ' Seeds row 1 from the summary, which is what remains when the room has no detail
            ' rows.
            intFloorS = 1
            flexCalcRoom.Item(CInt(intFloorS), CInt(flexCalcRoomIndex.No)) = intFloorS

            flexCalcRoom.Item(CInt(intFloorS), CInt(flexCalcRoomIndex.RoomArea)) = flexRoomS.Item(CInt(intFloorS), CInt(flexRoomSIndex.RoomArea))  '床面積
            flexCalcRoom.Item(CInt(intFloorS), CInt(flexCalcRoomIndex.RoomHeight)) = flexRoomS.Item(CInt(intFloorS), CInt(flexRoomSIndex.RoomHeight))  '天井高
            flexCalcRoom.Item(CInt(intFloorS), CInt(flexCalcRoomIndex.RoomCapacity)) = flexRoomS.Item(CInt(intFloorS), CInt(flexRoomSIndex.RoomCapacity)) '気積

            intFloorS = 1
            ' Each contiguous detail row under the room fills flexCalcRoom from row 1 on, so the
            ' first detail row overwrites the seeded row 1 and the grid grows as needed.
            For intKyotenNo_Next = CShort(intKyotenNo + 1) To CShort(frmMain.flexRoom.Rows.Count - 1)
                If basCommon.CIntSafty(frmMain.flexRoom.Item(intKyotenNo_Next, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                    Exit For
                End If
                If flexCalcRoom.Rows.Count < intFloorS + 1 Then
                    flexCalcRoom.Rows.Count = intFloorS + 1
                End If
                ''''2011/11/30
                flexCalcRoom.Item(CInt(intFloorS), CInt(flexCalcRoomIndex.No)) = intFloorS
                flexCalcRoom.Item(CInt(intFloorS), CInt(flexCalcRoomIndex.RoomName)) = frmMain.flexRoom.Item(intKyotenNo_Next, 6)
                flexCalcRoom.Item(CInt(intFloorS), CInt(flexCalcRoomIndex.RoomArea)) = frmMain.flexRoom.Item(intKyotenNo_Next, 9)
                flexCalcRoom.Item(CInt(intFloorS), CInt(flexCalcRoomIndex.RoomHeight)) = frmMain.flexRoom.Item(intKyotenNo_Next, 10)
                ' Row 1 never gets an excluded value, in line with its String style and locked
                ' cell.
                If intFloorS = 1 Then
                ElseIf frmMain.flexRoom.Item(intKyotenNo_Next, 4) = "対象外" Then
                    flexCalcRoom.Item(CInt(intFloorS), CInt(flexCalcRoomIndex.ApplyKbn)) = True
                Else
                    flexCalcRoom.Item(CInt(intFloorS), CInt(flexCalcRoomIndex.ApplyKbn)) = False
                End If
                flexCalcRoom.Item(CInt(intFloorS), CInt(flexCalcRoomIndex.RoomCapacity)) = frmMain.flexRoom.Item(intKyotenNo_Next, 16)

                intFloorS = CShort(intFloorS + 1)
            Next

            Dim intXStart As Short

            intXStart = 0
            ' Each label goes at the left edge of a column: grid Left plus the widths of the
            ' columns before it. Widths 0+70+120 put cmdMath_2 190 past the grid's left, over the
            ' area column.
            intXStart = CShort(flexRoomS.Left)
            For i = 0 To 2
                intXStart = CShort(intXStart + flexRoomS.Cols(i).WidthDisplay)

            Next
            cmdMath_2.Left = intXStart
            lblMath_2.Left = intXStart + 10

            intXStart = CShort(flexRoomS.Left)
            For i = 0 To 3
                intXStart = CShort(intXStart + flexRoomS.Cols(i).WidthDisplay)

            Next
            cmdMath_3.Left = intXStart
            lblMath_3.Left = intXStart + 10
            '気積位置


            intXStart = CShort(flexRoomS.Left)

            ' Summing through column 8 includes Venti_After, so its width must be set above before
            ' this runs, or the volume and airflow labels would be misplaced.
            For i = 0 To 8
                intXStart = CShort(intXStart + flexRoomS.Cols(i).WidthDisplay)

            Next
            lblMath_01.Left = intXStart + 5

            intXStart = CShort(flexRoomS.Left)

            For i = 0 To 9
                intXStart = CShort(intXStart + flexRoomS.Cols(i).WidthDisplay)

            Next
            lblMath_1.Left = intXStart + 5


            '再計算,対象外開始位置

            intXStart = CShort(flexCalcRoom.Left)

            ' Widths 20+120+50+50+70 put lblMath_02 310 past the detail grid's left, over its
            ' volume column.
            For i = 0 To 4
                intXStart = CShort(intXStart + flexCalcRoom.Cols(i).WidthDisplay)

            Next
            lblMath_02.Left = intXStart

            s = ""
            j = 0
            ' Label text is the method word for codes 1 to 4 (blank otherwise), "：" and PositionS;
            ' method 2 with position 1 gives "四捨：1".
            For i = 0 To 3
                j = tblMathMethod(i).Method
                Select Case j
                    Case 1
                        s = "実数"
                    Case 2
                        s = "四捨"
                    Case 3
                        s = "切捨"
                    Case 4
                        s = "切上"
                    Case Else
                        s = ""
                End Select
                s = s & "：" & tblMathMethod(i).PositionS

                ' The entry's ID, not its array index, picks the label; ID 1 fills both volume
                ' labels.
                j = tblMathMethod(i).ID
                Select Case j
                    Case 1
                        lblMath_01.Text = s
                        lblMath_02.Text = s
                    Case 2
                        lblMath_1.Text = s
                    Case 3
                        lblMath_2.Text = s
                    Case 4
                        lblMath_3.Text = s
                End Select

            Next

            '''''2011/11/30
            CalcFloorS(0)
            ' Cleared after CalcFloorS(0) has filled txtAllArea, so later activations keep the
            ' user's edits.
            Me.Tag = ""
        End If

    End Sub
    ''' <summary>
    ''' The Tag marks the dialog as not yet loaded with data for the Activated handler.
    ''' </summary>
    Private Sub diaSyousaiCalc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Tag = "Initialize"

        InitiailizeControl()


    End Sub

    ''' <summary>
    ''' Adds an empty detail row numbered by its index; it takes no part in the totals until area or
    ''' height is edited.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        flexCalcRoom.Rows.Count = flexCalcRoom.Rows.Count + 1
        flexCalcRoom.Item(flexCalcRoom.Rows.Count - 1, CInt(flexCalcRoomIndex.No)) = flexCalcRoom.Rows.Count - 1

        ' A new row starts with row 1's ceiling height.
        flexCalcRoom.Item(flexCalcRoom.Rows.Count - 1, CInt(flexCalcRoomIndex.RoomHeight)) = flexCalcRoom.Item(1, CInt(flexCalcRoomIndex.RoomHeight))


        ' Moves to the area column of the new row so the user can type its area next.
        flexCalcRoom.Row = flexCalcRoom.Rows.Count - 1
        flexCalcRoom.Col = 2
        flexCalcRoom.Focus()

    End Sub

    ''' <summary>
    ''' Removes the selected detail row after confirmation, renumbers the rest and recalculates.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim i As Short

        ' One row means only the header remains.
        If flexCalcRoom.Rows.Count = 1 Then Exit Sub


        ' Row 1 is the room itself and cannot be removed.
        If flexCalcRoom.Row = 1 Then
            MsgBox("1行目は削除できません。", MsgBoxStyle.Information, "部屋面積詳細計算")
            Exit Sub
        End If

        If MsgBox("部屋データを削除します。" & vbCrLf & _
                    "よろしいですか？", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo, "部屋面積詳細計算") = MsgBoxResult.No Then
            Exit Sub
        End If

        flexCalcRoom.RemoveItem(flexCalcRoom.Row)

        ' Renumbers the No column so numbers stay 1 to n after the gap.
        For i = 1 To CShort(flexCalcRoom.Rows.Count - 1) Step 1
            flexCalcRoom.Item(i, 0) = i
        Next

        ' Recalculating with the stored total gives the removed row's included area back to row 1.
        CalcFloorS(1)

    End Sub

    ''' <summary>
    ''' Rows 2 onward are split by their excluded check box into an excluded area sum and an
    ''' included area sum. With intSw 0 only the total, row 1 plus the included sum, is published
    ''' and the method returns; otherwise the total is read back, row 1's area is set to total minus
    ''' the included sum, and every row's volume and the summary row are rebuilt.
    ''' </summary>
    Private Sub CalcFloorS(ByVal intSw As Short)
        Dim j As Short
        Dim curFloorArea As Decimal = 0
        Dim curFloorAreaAll As Decimal = 0
        Dim curAllArea As Decimal = 0
        Dim curKyotenOFF_Area As Decimal = 0
        Dim intKyotenNo As Short = 0
        Dim curKyotenArea As Decimal = 0
        Dim curKyotenHeight As Decimal = 0
        Dim curKyotenCapacity As Decimal = 0
        Dim curKyotenCapacityAll As Decimal = 0
        Dim curCapacityAll As Decimal = 0
        Dim curVenti As Decimal = 0
        Dim curVentiAfter As Decimal = 0
        Dim strTotal As String
        Dim txt As TextBox
        Dim mstrAllArea As Decimal


        curFloorArea = 0
        curFloorAreaAll = 0
        curAllArea = 0
        curKyotenOFF_Area = 0
        intKyotenNo = 0
        curKyotenArea = 0
        curKyotenHeight = 0
        curKyotenCapacity = 0
        curCapacityAll = 0
        curVentiAfter = 0
        curVenti = 0
        curKyotenCapacityAll = 0


        curAllArea = CDec(flexCalcRoom.Item(1, CInt(flexCalcRoomIndex.RoomArea)))

        For j = 2 To CShort(flexCalcRoom.Rows.Count - 1)
            If flexCalcRoom.Item(j, CInt(flexCalcRoomIndex.ApplyKbn)) = True Then
                curFloorAreaAll = CDec(curFloorAreaAll + flexCalcRoom.Item(j, CInt(flexCalcRoomIndex.RoomArea)))

            Else
                curFloorArea = CDec(curFloorArea + flexCalcRoom.Item(j, CInt(flexCalcRoomIndex.RoomArea)))
            End If
        Next

        ' Example for 0: row 1 at 40 with an included 10 m² row gives a total of 50 in both the
        ' text and the Tag of txtAllArea.
        If intSw = 0 Then
            'ビット==0　=> テキストボックスコントロール
            mstrAllArea = (curAllArea + curFloorArea)

            txtAllArea.Text = CStr(mstrAllArea)
            txtAllArea.Tag = mstrAllArea

        Else
            'ビット！=0　=> マトリックス
            intKyotenNo = CShort(flexCalcRoom.Row)
            txt = CType(txtAllArea, TextBox)

            ' The total comes from the Tag, not the text, so a typed total counts only after
            ' cmdCalc copies it; with total 50 and an included 10 m² row, row 1 becomes 40.
            mstrAllArea = basCommon.CDecSafty(txt.Tag)

            curAllArea = mstrAllArea - curFloorArea
            flexCalcRoom.Item(1, CInt(flexCalcRoomIndex.RoomArea)) = CDec(curAllArea)

        End If
        If intSw = 0 Then
            Exit Sub
        End If

        curCapacityAll = 0
        curVenti = 0

        ' curVenti is row 1's area minus every excluded area; included rows other than row 1 do
        ' not change it.
        For j = 1 To CShort(flexCalcRoom.Rows.Count - 1)
            curKyotenArea = CDec(flexCalcRoom.Item(j, CInt(flexCalcRoomIndex.RoomArea)))
            If j = 1 Then
                curVenti = curKyotenArea
            ElseIf flexCalcRoom.Item(j, CInt(flexCalcRoomIndex.ApplyKbn)) = True Then
                curVenti = CDec(curVenti - curKyotenArea)
            Else
            End If
        Next

        ' Example: total 50, row 2 included 10 m² at 2.4 m, row 3 excluded 5 m². Row 1 is 40,
        ' curVenti 35, and with row 1 at 2.5 m this is 87.5; row 2 adds 24, so the total is 111.5
        ' before rounding.
        curKyotenCapacityAll = CDec(curVenti * flexCalcRoom.Item(1, CInt(flexCalcRoomIndex.RoomHeight)))
        ' Each row's own volume is area times height rounded with fRound_Cap(0). Row 1 shows 40 ×
        ' 2.5 = 100, but the total uses the reduced 87.5 so excluded areas carry no volume.
        For j = 1 To CShort(flexCalcRoom.Rows.Count - 1)
            curKyotenArea = CDec(flexCalcRoom.Item(j, CInt(flexCalcRoomIndex.RoomArea)))
            curKyotenHeight = CDec(flexCalcRoom.Item(j, CInt(flexCalcRoomIndex.RoomHeight)))
            curKyotenCapacity = curKyotenArea * curKyotenHeight
            curKyotenCapacity = basRoomList.fRound_Cap(0, curKyotenCapacity)

            flexCalcRoom.Item(j, CInt(flexCalcRoomIndex.RoomCapacity)) = CDec(curKyotenCapacity)
            If j = 1 Then
                curCapacityAll = curKyotenCapacityAll
            ElseIf flexCalcRoom.Item(j, CInt(flexCalcRoomIndex.ApplyKbn)) = True Then

            Else
                curCapacityAll = CDec(curCapacityAll + curKyotenCapacity)

            End If
        Next

        ' Summary area is total minus excluded areas: 50 − 5 = 45 in the example, rounded with
        ' argument 2.
        curKyotenOFF_Area = CDec(mstrAllArea - curFloorAreaAll)
        curKyotenOFF_Area = basRoomList.fRound_Cap(2, curKyotenOFF_Area)
        flexRoomS.Item(1, flexRoomSIndex.RoomArea) = curKyotenOFF_Area

        '2012/03/27
        curCapacityAll = basRoomList.fRound_Cap(0, curCapacityAll)
        ' Summary volume is rounded with argument 0, the same as each row's volume.
        flexRoomS.Item(1, flexRoomSIndex.RoomCapacity) = curCapacityAll
        ' The average height is volume over summary area, 111.5 / 45 ≈ 2.4777778 after formatting
        ' to at most seven decimals; a zero area gives 0 to avoid dividing by zero.
        If CDec(mstrAllArea - curFloorAreaAll) <> 0 Then
            '2013/11/14
            curKyotenHeight = CDec(curCapacityAll / CDec(mstrAllArea - curFloorAreaAll))
            strTotal = Format(curKyotenHeight, "0.0######")
            curKyotenHeight = CDec(strTotal)
        Else
            curKyotenHeight = 0
        End If
        ' With no included detail area the room is a single height, so row 1's height is used
        ' directly instead of the quotient.
        If curFloorArea = 0 Then
            curKyotenHeight = CDec(flexCalcRoom.Item(1, CInt(flexCalcRoomIndex.RoomHeight)))
        End If


        curKyotenHeight = basRoomList.fRound_Cap(3, curKyotenHeight)                 '" 0.00#"

        flexRoomS.Item(1, flexRoomSIndex.RoomHeight) = curKyotenHeight
        ' Required airflow is summary volume times the relaxed air change rate when optVentChk_1
        ' is checked, otherwise times the plain rate.
        If frmMain.optVentChk_1.Checked = True Then
            curVentiAfter = curCapacityAll * basCommon.CDecSafty(flexRoomS.Item(1, flexRoomSIndex.Venti_After))

        Else
            curVentiAfter = curCapacityAll * basCommon.CDecSafty(flexRoomS.Item(1, flexRoomSIndex.Ventilation))

        End If
        ' The airflow is rounded with argument 1 before it reaches the NeedQ column.
        curVentiAfter = basRoomList.fRound_Cap(1, curVentiAfter)
        flexRoomS.Item(1, flexRoomSIndex.NeedQ) = curVentiAfter

    End Sub
    ''' <summary>
    ''' Only edits that change areas, heights or exclusion trigger a full recalculation; name edits
    ''' do not.
    ''' </summary>
    Private Sub flexCalcRoom_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexCalcRoom.AfterEdit
        Dim intKyotenNo As Short


        intKyotenNo = 0
        '2011/10/28
        '2011/11/30
        Select Case CShort(sender.col)
            Case CInt(flexCalcRoomIndex.No)

            Case CInt(flexCalcRoomIndex.RoomName)

            Case CInt(flexCalcRoomIndex.RoomArea)

                '2011/11/30
                CalcFloorS(1)
            Case CInt(flexCalcRoomIndex.RoomHeight)


                '2011/11/30

                CalcFloorS(1)

            Case CInt(flexCalcRoomIndex.ApplyKbn)
                '2011/11/30
                CalcFloorS(1)

            Case CInt(flexCalcRoomIndex.RoomCapacity)


        End Select

    End Sub

    ''' <summary>
    ''' Locks the cells whose values are derived: row 1's name, area and exclusion, and every row's
    ''' volume.
    ''' </summary>
    Private Sub flexCalcRoom_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexCalcRoom.BeforeEdit

        Select Case e.Col
            Case CInt(flexCalcRoomIndex.RoomName)
                If e.Row = 1 Then
                    e.Cancel = True
                End If

            ' Row 1's area is always total minus the other rows, so editing it directly would be
            ' overwritten at the next recalculation.
            Case CInt(flexCalcRoomIndex.RoomArea)
                '2011/11/30
                If e.Row = 1 Then
                    e.Cancel = True
                Else
                    mstrBeforeRoomCapacity = CStr(flexCalcRoom.GetData(e.Row, 5))
                End If

            Case CInt(flexCalcRoomIndex.RoomHeight)

            ' Volume is always computed by CalcFloorS and never typed.
            Case CInt(flexCalcRoomIndex.RoomCapacity)
                e.Cancel = True

            Case CInt(flexCalcRoomIndex.ApplyKbn)
                If e.Row = 1 Then
                    e.Cancel = True
                End If

        End Select
    End Sub

    ''' <summary>
    ''' A single click opens the editor on editable cells so the user need not double-click; row 1's
    ''' name and area cells stay closed.
    ''' </summary>
    Private Sub flexCalcRoom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexCalcRoom.Click
        Select Case CShort(sender.col)
            Case CInt(flexCalcRoomIndex.RoomName)                           'NoEditは考慮してないので注意
                If sender.Row = 1 Then
                Else
                    sender.StartEditing()
                End If
            Case CInt(flexCalcRoomIndex.RoomArea)
                If sender.Row = 1 Then
                Else
                    sender.StartEditing()
                End If

            Case CInt(flexCalcRoomIndex.RoomHeight)
                sender.StartEditing()
            Case CInt(flexCalcRoomIndex.ApplyKbn)

        End Select
    End Sub

    ''' <summary>
    ''' Alt+Enter is consumed outright; Shift+Enter, Ctrl+Enter and Ctrl+J only set key_flag for the
    ''' following KeyPressEdit.
    ''' </summary>
    Private Sub flexCalcRoom_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles flexCalcRoom.KeyDownEdit
        If e.Alt And e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
        ' VB's And binds tighter than Or, so each And pair is one key combination.
        If e.Shift And e.KeyCode = Keys.Enter _
            Or e.Control And e.KeyCode = Keys.Enter _
            Or e.Control And e.KeyCode = Keys.J _
            Or e.Control And e.KeyCode = Keys.J And e.Shift Then
            key_flag = True
        End If

    End Sub

    ''' <summary>
    ''' Swallows exactly one character after a flagged key and resets the flag, so that combination
    ''' puts no character into the cell.
    ''' </summary>
    Private Sub flexCalcRoom_KeyPressEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles flexCalcRoom.KeyPressEdit
        If key_flag = True Then
            e.Handled = True
            key_flag = False
        End If

    End Sub

    ''' <summary>
    ''' Copies the typed total into the Tag, which is the value CalcFloorS(1) reads; without this a
    ''' typed total would be ignored.
    ''' </summary>
    Private Sub cmdCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalc.Click
        txtAllArea.Tag = txtAllArea.Text

        CalcFloorS(1)

    End Sub

    ''' <summary>
    ''' Shared by both rounding buttons: cmdMath_2 edits tblMathMethod slot 2 (area) and cmdMath_3
    ''' slot 3 (height).
    ''' </summary>
    Private Sub cmdMath_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMath_2.Click, cmdMath_3.Click
        Dim s As String = ""
        Dim intRtn As Short
        Dim intPosition As Short
        Dim i As Short
        Dim strControlName As String
        Dim intChkFlg As Short

        intRtn = 0
        i = 0
        intPosition = 0
        strControlName = sender.name
        intChkFlg = 0
        ' The button is identified by its control name; any other sender would fall back to slot
        ' 0.
        Select Case strControlName
            Case "cmdMath_2"
                i = 2
            Case "cmdMath_3"
                i = 3
            Case Else

        End Select

        ' frmAreaMathRev gets the slot number plus one and the current method and position, and
        ' returns the new ones after OK.
        frmAreaMathRev.mintSyori = CShort(i + 1)

        frmAreaMathRev.mintOrg_Method = tblMathMethod(i).Method
        frmAreaMathRev.mintOrg_Position = tblMathMethod(i).PositionS
        If frmAreaMathRev.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' Records whether the method or position actually changed; the new values are stored
            ' either way.
            If frmAreaMathRev.mintOrg_Method <> frmAreaMathRev.mintNew_Method Then
                intChkFlg = 1
            End If
            tblMathMethod(i).Method = CShort(frmAreaMathRev.mintNew_Method)

            If frmAreaMathRev.mintOrg_Position <> frmAreaMathRev.mintNew_Position Then
                intChkFlg = 1
            End If
            tblMathMethod(i).PositionS = CShort(frmAreaMathRev.mintNew_Position)


            intRtn = frmAreaMathRev.mintNew_Method
            Select Case intRtn
                Case 1
                    s = "実数"
                Case 2
                    s = "四捨"
                Case 3
                    s = "切捨"
                Case 4
                    s = "切上"
                Case Else
                    s = ""
            End Select
            s = s & "：" & frmAreaMathRev.mintNew_Position
            If i = 2 Then

                lblMath_2.Text = s
            Else
                lblMath_3.Text = s
            End If
        End If
        ' The dialog is disposed whether or not OK was chosen.
        frmAreaMathRev.Dispose()

        ' Recalculates only when a rounding setting changed.
        If intChkFlg = 1 Then
            CalcFloorS(1)
        End If
    End Sub

End Class
