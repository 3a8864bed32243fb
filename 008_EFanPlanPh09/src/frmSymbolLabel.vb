' Sets up a form that lists equipment items in a grid and lets the user attach a picture file to a
' row and choose which text items to show. InitiailizeControl opens the master database, backs up
' two global legend settings and lays out both grids. Cancel restores those backups and closes
' with a Cancel result. Create only re-runs the grid's row-change handler. The file-open handler
' loads the chosen image, stores its path in hidden column 16 of the current row and remembers the
' image's folder in gIni.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Friend Class frmSymbolLabel
	Inherits System.Windows.Forms.Form

	Public WithEvents optDirection_1 As System.Windows.Forms.RadioButton
	Public WithEvents optDirection_0 As System.Windows.Forms.RadioButton
	Public WithEvents Label5 As System.Windows.Forms.Label
	
	''' <summary>
	''' Must run before Cancel can be pressed, because the backups it takes here are what
	''' cmdCansel_Click puts back. The wait cursor stays on until the last step.
	''' </summary>
	Private Sub InitiailizeControl()
		
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		Me.KeyPreview = True
		
		Call OpenMstDB()
		
		'風量設定・屋外フード色情報のバックアップ（ｷｬﾝｾﾙで戻す）
		Legend_Notch_D_Bak = gintLegend_Notch_D
		Legend_HoodCLR_D_Bak = gintLegend_HoodCLR_D
		
		With flexKikiList
			' One fixed header row plus one data row. Other code reads and writes the 37 columns
			' by index, such as column 16 for the picture path.
			.Rows.Count = 2
			.Cols.Count = 37
			.Rows.Fixed = 1
			.Cols.Fixed = 0
			
			.SetData(0, 7, "選択")
			.SetData(0, 8, "記号")
			.SetData(0, 9, "階")
			.SetData(0, 10, "部屋名")
			.SetData(0, 11, "品　番")
			.SetData(0, 12, "品　名")
			.SetData(0, 13, "台数")
			.SetData(0, 34, "ﾉｯﾁ")
			.SetData(0, 14, "価格")
			.SetData(0, 15, "写真")
			.SetData(0, 36, "ﾌｰﾄﾞ色")
			
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus ''flexHighlightWithFocus
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None  ''flexFocusNone
			
			' Widths are multiples of lblDummy's width, so if lblDummy is 20 wide, column 11 is
			' 140 wide. A width of 0 hides a column that still holds data, so the headers set for
			' columns 14, 15 and 34 are never seen.
			.Cols.Item(7).WidthDisplay = lblDummy.Width * 2
			.Cols.Item(8).WidthDisplay = lblDummy.Width * 2
			.Cols.Item(9).WidthDisplay = lblDummy.Width * 2
			.Cols.Item(10).WidthDisplay = lblDummy.Width * 4
			.Cols.Item(11).WidthDisplay = lblDummy.Width * 7
			.Cols.Item(12).WidthDisplay = lblDummy.Width * 7
			.Cols.Item(13).WidthDisplay = lblDummy.Width * 2
			.Cols.Item(14).WidthDisplay = 0
			.Cols.Item(15).WidthDisplay = 0
			.Cols.Item(16).WidthDisplay = 0
			.Cols.Item(17).WidthDisplay = 0
			.Cols.Item(18).WidthDisplay = 0
			.Cols.Item(19).WidthDisplay = 0
			.Cols.Item(20).WidthDisplay = 0
			.Cols.Item(21).WidthDisplay = 0
			.Cols.Item(22).WidthDisplay = 0
			.Cols.Item(23).WidthDisplay = 0
			.Cols.Item(24).WidthDisplay = 0
			.Cols.Item(0).WidthDisplay = 0
			.Cols.Item(1).WidthDisplay = 0
			.Cols.Item(2).WidthDisplay = 0
			.Cols.Item(3).WidthDisplay = 0
			.Cols.Item(4).WidthDisplay = 0
			.Cols.Item(5).WidthDisplay = 0
			.Cols.Item(6).WidthDisplay = 0
			.Cols.Item(25).WidthDisplay = 0
			.Cols.Item(26).WidthDisplay = 0
			.Cols.Item(27).WidthDisplay = 0
			.Cols.Item(28).WidthDisplay = 0
			.Cols.Item(29).WidthDisplay = 0
			.Cols.Item(30).WidthDisplay = 0
			.Cols.Item(31).WidthDisplay = 0
			.Cols.Item(32).WidthDisplay = 0
			.Cols.Item(35).WidthDisplay = 0
			.Cols.Item(33).WidthDisplay = 0
			.Cols.Item(34).WidthDisplay = 0
			.Cols.Item(36).WidthDisplay = lblDummy.Width * 3

			' A Boolean data type makes the selection column show as a checkbox.
			.Cols.Item(7).DataType = GetType(Boolean)
			
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None  ''flexDragNone
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn  ''flexSortSingleColumn
		End With
		
		With flexMojiMode

            ' A header row plus four text items, each selectable through the Boolean column 0.
            .Rows.Count = 5
            .Cols.Count = 2
            .Rows.Fixed = 1
            .Cols.Fixed = 0
			
			.SetData(0, 0, "選択")
			
            .SetData(0, 1, "　項目")
            .SetData(1, 1, "階数・部屋名")
            .SetData(2, 1, "品番")
            .SetData(3, 1, "品名")
            .SetData(4, 1, "価格")
			
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus ''flexHighlightWithFocus
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row ''flexSelectionByRow
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None   ''flexFocusNone
			
			.Cols.Item(0).WidthDisplay = lblDummy.Width * 2
			.Cols.Item(1).WidthDisplay = lblDummy.Width * 6
			
			.Cols.Item(0).DataType = GetType(Boolean)

            ' Every text item starts checked.
            .SetCellCheck(1, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
            .SetCellCheck(2, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
            .SetCellCheck(3, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
            .SetCellCheck(4, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
        End With
		
		With leadPicturePaste
		End With
		
		With picContainer_0
			.Location = New System.Drawing.Point(39, 8)
		End With
		
		With lblKikiType
			.Size = New System.Drawing.Size(40, 30)
		End With
		
		lblKokei.Visible = True
		
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	Private Sub cmdCansel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCansel.Click
		
		' Putting the backups back undoes any change made to the two globals while the form was
		' open.
		gintLegend_Notch_D = Legend_Notch_D_Bak
		gintLegend_HoodCLR_D = Legend_HoodCLR_D_Bak
		
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		Call Me.Close()
		
	End Sub
	
	Private Sub cmdCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreate.Click
		' Calls the row-change handler directly, so Create repeats whatever that handler does for
		' the current row.
		flexKikiList_RowColChange(flexKikiList, New System.EventArgs())
		
	End Sub
	
	Private Sub cmdFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim strFileData As String
		Dim strFileHensuu As String
		Dim strDATAS(3) As String
        Dim TargetDirectory As String
		
		
		Dim blnCheck As Boolean
		
		
		With OpenFileDialog1

            .CheckPathExists = True
			.ShowReadOnly = False
			.RestoreDirectory = False
            .Filter = "画像ﾌｧｲﾙ（*.bmp;*.jpg;*.jpeg;*.tif)|*.bmp;*.jpg;*.jpeg;*.tif"

            ' If gIni.strImageFolder cannot be applied, the dialog still opens.
            On Error Resume Next

            .InitialDirectory = gIni.strImageFolder

            On Error GoTo 0


            ' Resume Next stays in effect through the dialog. Cancel exits without touching the
            ' text box, the picture or the grid.
            On Error Resume Next
			If .ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
				
				Exit Sub
			Else
				txtFileName.Text = .FileName
				txtFileName.SelectionStart = Len(txtFileName.Text)
			End If

        End With
		
		' blnCheck always ends True, so the block below always runs.
		blnCheck = False
        blnCheck = True
        If blnCheck Then
            strFileData = GetFileName(Trim(txtFileName.Text))

            ' Keeps the picture's previous Tag before it is replaced.
            strDATAS(0) = leadPicturePaste.Tag

            On Error Resume Next

            'FileName の設定
            strFileHensuu = Trim(Me.txtFileName.Text)

            ' Load errors are suppressed. Err.Number at 205 decides whether the path is written to
            ' column 16, but the Tag is set either way.
            leadPicturePaste.Load(strFileHensuu, 24, 1, 1)


            Me.leadPicturePaste.Tag = strFileHensuu

            If Err.Number = 0 Then

                Me.flexKikiList.SetData(flexKikiList.Row, 16, strFileHensuu)

            End If

            On Error GoTo 0


            ' Saving the file's folder makes the next dialog open there.
            TargetDirectory = GetFilePath(Trim(Me.txtFileName.Text))

            gIni.strImageFolder = TargetDirectory

            On Error Resume Next
            ' Focus goes back to the grid, and any failure is ignored.
            Me.flexKikiList.Focus()
            On Error GoTo 0
        End If

    End Sub
End Class
