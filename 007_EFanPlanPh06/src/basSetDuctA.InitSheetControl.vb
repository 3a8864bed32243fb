' Sets up the three duct-tab grids on frmMain, then fills the floor list. The grids are flexDuctA
' (room volume and ventilation rate), flexDuctB (equipment airflow per room) and flexDuctC (result
' table). For each grid it sets the row and column counts, fixed header rows, heading text, widths
' in multiples of frmMain.lblDummy, and custom merged header cells. After the grids, it reloads
' lstFloor through basSetData.SetCode and builds pipe-joined strings from the floor and room
' lists. It then calls InitHanteiLabels. mintSizeRev is set to 1 before the grids are laid out, so
' the branches that would shift a grid left by one lblDummy width are skipped.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basSetDuctA
	
	Public Sub InitSheetControl()
		
		Dim ii As Short
		' One CellRange variable is reused for every merged header block; each range is added to
		' MergedRanges before the variable is overwritten.
		Dim rngCell As CellRange
		
		Dim i As Short
		Dim strRoom As String
		Dim strFloor As String
		Dim strArea As String
		
		' Each grid's Location test below reads this value; with 1, only the empty Then branch
		' runs and grid positions stay as they are.
		mintSizeRev = 1
		
        ' ダクトタブタイトル部の生成
        ' ダクトタブA総合換気計算表初期化
        With frmMain.flexDuctA
			.Rows.Count = 10
			.Cols.Count = 10

			' The second assignment leaves flexDuctA with 11 columns (0–10); column 9 gets the
			' "エリアNo" heading but no width of its own.
			.Cols.Count = 11
			' There are three fixed rows: headings, units, and row 2, which carries the "合計→"
			' label, so totals stay visible above the scrolling data.
			.Rows.Fixed = 3
			.Cols.Fixed = 0
			.SetData(0, 0, "　系統　")
			.SetData(0, 1, "部　屋　名　")
			.SetData(0, 2, "床面積")
			.SetData(0, 3, "天井高")
			.SetData(0, 4, "部屋容積")
			.SetData(0, 5, "必要換気回数")
			.SetData(0, 6, "換気量　")
			.SetData(0, 7, "設計換気量")
			.SetData(0, 8, "設計換気回数")
			.SetData(0, 9, "エリアNo")

			.SetData(1, 0, "　系統　")
			.SetData(1, 1, "　部　屋　名　")
			.SetData(1, 2, "　　(㎡)")
			.SetData(1, 3, "　　(m)")
			.SetData(1, 4, "　　　(m3)")
			.SetData(1, 5, "　　　　(回/h)")
			.SetData(1, 6, "　　(m3/h)")
			.SetData(1, 7, "　　　(m3/h)")
			.SetData(1, 8, "　　　　(回/h)")

			.SetData(2, 0, "")
			.SetData(2, 1, "   　　合計→")
			.SetData(2, 2, "")
			.SetData(2, 3, "")
			.SetData(2, 4, "")
			.SetData(2, 5, "")
			.SetData(2, 6, "")
			.SetData(2, 7, "")
			.SetData(2, 8, "")

            .SelectionMode = SelectionModeEnum.Cell

            .FocusRect = FocusRectEnum.None

            .AllowResizing = AllowResizingEnum.Columns

			.Cols(0).WidthDisplay = frmMain.lblDummy.Width * 4

			.Cols(1).WidthDisplay = frmMain.lblDummy.Width * 6

			.Cols(2).WidthDisplay = frmMain.lblDummy.Width * 4
			.Cols(3).WidthDisplay = frmMain.lblDummy.Width * 3
			.Cols(4).WidthDisplay = frmMain.lblDummy.Width * 4
			.Cols(5).WidthDisplay = frmMain.lblDummy.Width * 5.5
			.Cols(6).WidthDisplay = frmMain.lblDummy.Width * 4
			.Cols(7).WidthDisplay = frmMain.lblDummy.Width * 5
			.Cols(8).WidthDisplay = frmMain.lblDummy.Width * 5.5
			' The grid width is rebuilt as the sum of columns 0–8 plus one extra lblDummy width.
			' Example: the multipliers 4+6+4+3+4+5.5+4+5+5.5 give 41, plus 1 gives 42; with
			' lblDummy.Width = 20, the width is 840.
			.Width = 0
			For ii = 0 To 8
				.Width = .Width + frmMain.flexDuctA.Cols(ii).WidthDisplay
			Next ii
			.Width = .Width + frmMain.lblDummy.Width
			If mintSizeRev = 1 Then
			Else
				.Location = New System.Drawing.Point(frmMain.flexDuctA.Location.X - frmMain.lblDummy.Width, frmMain.flexDuctA.Location.Y)
			End If
			
			' flexDuctA is laid out in full but left hidden at the end of setup.
			.Visible = False

			
			.AllowMerging = AllowMergingEnum.Custom
			' Column 0 merges across all three header rows. Column 1 merges only rows 0–1, so the
			' "合計→" label in row 2 stays separate.
			rngCell = .GetCellRange(0, 0, 2, 0)
			.MergedRanges.Add(rngCell)
			rngCell = .GetCellRange(0, 1, 1, 1)
			.MergedRanges.Add(rngCell)
            
            .AllowSorting = AllowSortingEnum.None

        End With
        ' ダクトタブA Bタイトル部初期化
        With frmMain.flexDuctB
            .Rows.Count = 9
            .Cols.Count = 17
            .Rows.Fixed = 3
            .Cols.Fixed = 0
            ' The successive assignments end at 23 columns (0–22); the widths below address
            ' indices up to 22, so this count must stay at least 23.
            .Cols.Count = 20
            .Cols.Count += 1
            .Cols.Count += 2
            ' The taller first row leaves room for the multi-line headings built with vbCrLf, such
            ' as the four-line heading in column 10.
            .Rows(0).HeightDisplay = frmMain.lblDummy.Height * 2.5
            .SetData(0, 0, "適用区分")
            .SetData(0, 1, "　系統　　")
            .SetData(0, 2, "部　屋　名　")
            .SetData(0, 3, "換気設備機器　")
            .SetData(0, 7, "排気機による" & vbCrLf & "　 排気量")
            .SetData(0, 8, "   機器風量" & vbCrLf & "(有効換気量)")
            .SetData(0, 9, "給気機による" & vbCrLf & "　 給気量")
            .SetData(0, 10, "　　風量ノッチ" & vbCrLf & "　 (給排共通)" & vbCrLf & "　　　または" & vbCrLf & "　 (給気/排気)")

            .SetData(1, 0, "適用区分")
            .SetData(1, 1, "　系統　　")
            .SetData(1, 2, "部　屋　名　")
            .SetData(1, 3, "換気設備機器　")
            .SetData(1, 7, "　　　　(m3/h)")
            .SetData(1, 8, "　　　　(m3/h)")
            .SetData(1, 9, "　　　　(m3/h)")

            .SetData(2, 0, "適用区分")
            .SetData(2, 1, "　系統　　")
            .SetData(2, 2, "部　屋　名　")
            .SetData(2, 3, "         　　　合計→")
            .SetData(2, 7, "")
            .SetData(2, 8, "")
            .SetData(2, 9, "")

            .Cols(0).WidthDisplay = frmMain.lblDummy.Width * 3.5

            .Cols(1).WidthDisplay = frmMain.lblDummy.Width * 4
            .Cols(2).WidthDisplay = frmMain.lblDummy.Width * 6

            .Cols(3).WidthDisplay = frmMain.lblDummy.Width * 8
            .Cols(7).WidthDisplay = frmMain.lblDummy.Width * 5
            .Cols(8).WidthDisplay = frmMain.lblDummy.Width * 5
            .Cols(9).WidthDisplay = frmMain.lblDummy.Width * 5
            .Cols(10).WidthDisplay = frmMain.lblDummy.Width * 6
            ' Columns 11–22 get zero width, which keeps them in the grid but out of view.
            .Cols(11).WidthDisplay = 0
            .Cols(12).WidthDisplay = 0
            .Cols(13).WidthDisplay = 0
            .Cols(14).WidthDisplay = 0
            .Cols(15).WidthDisplay = 0
            .Cols(16).WidthDisplay = 0
            .Cols(17).WidthDisplay = 0
            .Cols(18).WidthDisplay = 0
            .Cols(19).WidthDisplay = 0
            ' The ComboList turns column 10 cells into a drop-down with the two choices "強" and
            ' "弱".
            .Cols(10).ComboList = "強|弱"
            .Cols(20).WidthDisplay = 0
            .Cols(21).WidthDisplay = 0
            .Cols(22).WidthDisplay = 0
            .SetData(0, 4, "換気設備機器　")
            .SetData(1, 4, "換気設備機器　")
            .SetData(2, 4, "                                   　　　合計→")
            .Cols(4).WidthDisplay = frmMain.lblDummy.Width * 14

            ' Column 3 was sized earlier and is now collapsed, so the widened column 4 (14
            ' lblDummy widths) shows the equipment heading and the totals label instead.
            .Cols(3).WidthDisplay = 0
            ' The RA and SA columns get headings but zero width.
            .SetData(0, 5, "RA")
            .SetData(1, 5, "")
            .SetData(2, 5, "")
            .Cols(5).WidthDisplay = 0

            .SetData(0, 6, "SA")
            .SetData(1, 6, "")
            .SetData(2, 6, "")
            .Cols(6).WidthDisplay = 0

            .SelectionMode = SelectionModeEnum.Cell

            .FocusRect = FocusRectEnum.None

            .AllowResizing = AllowResizingEnum.Columns

            If mintSizeRev = 1 Then
            Else
                .Location = New System.Drawing.Point(frmMain.flexDuctB.Location.X - frmMain.lblDummy.Width, frmMain.flexDuctB.Location.Y)
            End If

            .AllowMerging = AllowMergingEnum.Custom
            ' Columns 0, 1, 2 and 10 merge across all three header rows. Columns 3 and 4 merge
            ' only rows 0–1, so row 2 of column 4 can show its "合計→" label.
            rngCell = .GetCellRange(0, 1, 2, 1)
            .MergedRanges.Add(rngCell)
            rngCell = .GetCellRange(0, 2, 2, 2)
            .MergedRanges.Add(rngCell)
            rngCell = .GetCellRange(0, 0, 2, 0)
            .MergedRanges.Add(rngCell)
            rngCell = .GetCellRange(0, 3, 1, 3)
            .MergedRanges.Add(rngCell)
            rngCell = .GetCellRange(0, 4, 1, 4)
            .MergedRanges.Add(rngCell)
            rngCell = .GetCellRange(0, 10, 2, 10)
            .MergedRanges.Add(rngCell)

            .AllowSorting = AllowSortingEnum.None

        End With

        ' The frame is always made visible; both branches of the size test are empty.
        With frmMain.fraRASA
            .Visible = True
            If mintSizeRev = 1 Then
            Else
            End If
        End With
        ' ダクトタブA Cタイトル部初期化
        With frmMain.flexDuctC
            .Rows.Count = 10
            .Cols.Count = 14
            ' flexDuctC has two fixed rows and no totals row. Its count ends at 17 columns (0–16)
            ' after the two increments.
            .Rows.Fixed = 2
            .Cols.Fixed = 0
            .Cols.Count += 1
            .Cols.Count += 2
            .SetData(0, 0, "　系統　")
            .SetData(0, 1, "部　屋　名　")
            .SetData(0, 2, "換気設備機器")
            .SetData(0, 6, "  風量ノッチ" & vbCrLf & " (給排共通)" & vbCrLf & "  　または" & vbCrLf & " (給気/排気)")
            .SetData(0, 7, "判定")
            .SetData(0, 8, "換気" & vbCrLf & "回数")
            .SetData(0, 9, "必要" & vbCrLf & "換気量")
            .SetData(0, 10, "機器風量" & vbCrLf & "(有効換気量)")
            .SetData(0, 11, "排気機" & vbCrLf & "による" & vbCrLf & "排気量")
            .SetData(0, 12, "給気機" & vbCrLf & "による" & vbCrLf & "給気量")

            .SetData(1, 0, "　系統　")
            .SetData(1, 1, "　部　屋　名　")
            .SetData(1, 2, "")
            .SetData(1, 6, "")
            .SetData(1, 7, "")
            .SetData(1, 8, "　(回/h)")
            .SetData(1, 9, "　(m3/h)")
            .SetData(1, 10, "　　(m3/h)")
            .SetData(1, 11, "　(m3/h)")
            .SetData(1, 12, "　(m3/h)")

            .SelectionMode = SelectionModeEnum.Cell

            .FocusRect = FocusRectEnum.None

            .AllowResizing = AllowResizingEnum.Columns

            .Cols(0).WidthDisplay = frmMain.lblDummy.Width * 4

            .Cols(1).WidthDisplay = frmMain.lblDummy.Width * 6

            .Cols(2).WidthDisplay = frmMain.lblDummy.Width * 6
            .Cols(6).WidthDisplay = frmMain.lblDummy.Width * 5
            .Cols(7).WidthDisplay = frmMain.lblDummy.Width * 3
            .Cols(8).WidthDisplay = frmMain.lblDummy.Width * 4
            .Cols(9).WidthDisplay = frmMain.lblDummy.Width * 4
            .Cols(10).WidthDisplay = frmMain.lblDummy.Width * 5
            .Cols(11).WidthDisplay = frmMain.lblDummy.Width * 4
            .Cols(12).WidthDisplay = frmMain.lblDummy.Width * 4
            .Cols(13).WidthDisplay = 0
            .Cols(15).WidthDisplay = 0
            .Cols(14).WidthDisplay = 0
            .Cols(16).WidthDisplay = 0

            .SetData(0, 3, "換気設備機器")
            .SetData(1, 3, "")
            .Cols(3).WidthDisplay = frmMain.lblDummy.Width * 14
            ' As in flexDuctB, the first equipment column is collapsed and the next one (column 3)
            ' is widened to carry the equipment heading.
            .Cols(2).WidthDisplay = 0
            .SetData(0, 4, "RA")
            .SetData(1, 4, "")
            ' With only two fixed rows, row 2 is the first data row, so these writes blank that
            ' row's hidden RA and SA cells.
            .SetData(2, 4, "")
            .Cols(4).WidthDisplay = 0
            .SetData(0, 5, "SA")
            .SetData(1, 5, "")
            .SetData(2, 5, "")
            .Cols(5).WidthDisplay = 0
            If mintSizeRev = 1 Then
            Else
                .Location = New System.Drawing.Point(frmMain.flexDuctC.Location.X - frmMain.lblDummy.Width, frmMain.flexDuctC.Location.Y)
            End If


            .AllowMerging = AllowMergingEnum.Custom
            rngCell = .GetCellRange(0, 0, 1, 0)
            .MergedRanges.Add(rngCell)
            rngCell = .GetCellRange(0, 1, 1, 1)
            .MergedRanges.Add(rngCell)
            rngCell = .GetCellRange(0, 2, 1, 2)
            .MergedRanges.Add(rngCell)
            rngCell = .GetCellRange(0, 3, 1, 3)
            .MergedRanges.Add(rngCell)
            rngCell = .GetCellRange(0, 6, 1, 6)
            .MergedRanges.Add(rngCell)
            rngCell = .GetCellRange(0, 7, 1, 7)
            .MergedRanges.Add(rngCell)
            .AllowSorting = AllowSortingEnum.None
            ' Row 0 is three lblDummy heights tall to fit the four-line notch heading in column 6.
            .Rows(0).HeightDisplay = frmMain.lblDummy.Height * 3
            ' flexDuctB takes flexDuctC's current width. Unlike flexDuctA, neither grid's width is
            ' computed from its columns here.
            frmMain.flexDuctB.Width = frmMain.flexDuctC.Width
        End With

        Dim strRoomList As String

        strRoomList = ""

        frmMain.lstRoom2.Items.Clear()
        frmMain.lstFloor.Items.Clear()

        ' lstFloor is cleared just before this call, so after the call it holds only the names
        ' that SetCode adds.
        Call basSetData.SetCode("Floor", "Name", frmMain.lstFloor)
        ' The floor string starts with "|" and joins the items with "|"; for items "1F" and "2F"
        ' it becomes "|1F|2F".
        strFloor = "|"
        For i = 0 To frmMain.lstFloor.Items.Count - 1
            If i > 0 Then
                strFloor = strFloor & "|"
            End If
            strFloor = strFloor & frmMain.lstFloor.Items(i)
        Next

        ' Each room item is written as "#item;item" after a "|". For rooms "A" and "B" this gives
        ' "|#A;A|#B;B"; with no rooms the string stays empty.
        For i = 0 To frmMain.lstRoom2.Items.Count - 1
            If i > 0 Then
                strRoomList = strRoomList & "|"
            Else
                strRoomList = "|"
            End If
            strRoomList = strRoomList & "#" & frmMain.lstRoom2.Items(i) & ";" & frmMain.lstRoom2.Items(i)
        Next

        Call InitHanteiLabels()

        ' The flag is set to 1 again after InitHanteiLabels, so it holds 1 when the procedure
        ' returns.
        mintSizeRev = 1

    End Sub
	
End Module
