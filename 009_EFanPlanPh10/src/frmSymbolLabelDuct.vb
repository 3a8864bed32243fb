' Sets up the duct label form's equipment grid and handles its cancel and create buttons.
' InitiailizeControl fixes a 38-column grid layout in which only a few columns are visible and the
' rest hold per-row data at width 0. Cancel copies three backed-up values into their globals
' before closing, so changes made while the form was open are dropped. Create reruns the grid's
' row-change handler.
Option Strict Off
Option Explicit On
Partial Friend Class frmSymbolLabelDuct
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
    ''' <summary>
    ''' The grid's column count, headers, widths and selection behaviour are all set in
    ''' InitiailizeControl rather than here.
    ''' </summary>
    Friend WithEvents flexKikiList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    Friend WithEvents lblKikiType As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblMes0 As System.Windows.Forms.Label
    Friend WithEvents lblMes1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents picContainer_1 As System.Windows.Forms.Panel
    Public WithEvents leadPicturePastePic As AxTalsaZa.AxLEAD
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents optKakaku_1 As System.Windows.Forms.RadioButton
    Public WithEvents optKakaku_0 As System.Windows.Forms.RadioButton
    Public WithEvents lblStatic8_1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents optCostIni_1 As System.Windows.Forms.RadioButton
    Public WithEvents optCostIni_0 As System.Windows.Forms.RadioButton
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Public WithEvents optCostRun_1 As System.Windows.Forms.RadioButton
    Public WithEvents optCostRun_0 As System.Windows.Forms.RadioButton
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents cmdCreate As System.Windows.Forms.Button
    Friend WithEvents cmdKigou As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Public WithEvents optCostPow_1 As System.Windows.Forms.RadioButton
    Public WithEvents optCostPow_0 As System.Windows.Forms.RadioButton
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Public WithEvents optDirection_1 As System.Windows.Forms.RadioButton
    Public WithEvents optDirection_0 As System.Windows.Forms.RadioButton
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdSort As System.Windows.Forms.Button
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents chkNotch As System.Windows.Forms.CheckBox
	Friend WithEvents lblKikiType2 As System.Windows.Forms.Label
    Friend WithEvents chkHanreiBunri As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents lblMove As System.Windows.Forms.Label
    Friend WithEvents lblCommenHD As System.Windows.Forms.Label
    Friend WithEvents chkHDColor As System.Windows.Forms.CheckBox
#End Region 

	'ダクト記載データを初期化する

	Private Sub InitiailizeControl()
		' The wait cursor stays on until the grid and labels are set up, and is put back to the
		' default at the end of this method.
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		'フォームのキープレビュープロパティをTrueにしてキー入力を拾う
		Me.KeyPreview = True
		Call OpenMstDB()
		
		With flexKikiList 
			' One fixed header row plus one data row. Row 0 is the header, so every SetData call
			' below writes to row 0.
			.Rows.Count = 2 '行数をヘッダー行とダミー行に合わせる
			' Columns are numbered 0 to 37. Only the visible columns get header text, and those
			' calls need not follow column order: column 35 is labelled between 13 and 14.
			.Cols.Count = 38 '項目数をセットする
			.Rows.Fixed = 1 '固定行数を初期値にセットする
			.Cols.Fixed = 0 '固定列数を0にセット
			.SetData(0, 7, "選択")
			.SetData(0, 8, "記号")
			.SetData(0, 9, "階")
			.SetData(0, 10, "部屋名")
			.SetData(0, 11, "品　番")
			.SetData(0, 12, "品　名")
			.SetData(0, 13, "台数")
            .SetData(0, 35, "風量ﾉｯﾁ")
			.SetData(0, 14, "価格")
			.SetData(0, 15, "写真")
            .SetData(0, 37, "ﾌｰﾄﾞ色")
			.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
			.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
			' Widths are multiples of lblDummy.Width. For example, if lblDummy is 20 pixels wide,
			' the select column is 40 and the part number column is 140. A width of 0 hides a
			' column but keeps its cell data readable from code.
			.Cols(7).WidthDisplay = lblDummy.Width * 2
			.Cols(8).WidthDisplay = lblDummy.Width * 2
			.Cols(9).WidthDisplay = 0
			.Cols(10).WidthDisplay = 0
			.Cols(11).WidthDisplay = lblDummy.Width * 7
			.Cols(12).WidthDisplay = lblDummy.Width * 7
			.Cols(13).WidthDisplay = lblDummy.Width * 2
			.Cols(14).WidthDisplay = 0
			.Cols(15).WidthDisplay = 0
            .Cols(16).WidthDisplay = 0
            .Cols(17).WidthDisplay = 0
            .Cols(18).WidthDisplay = 0
            .Cols(19).WidthDisplay = 0
            .Cols(20).WidthDisplay = 0
            .Cols(21).WidthDisplay = 0
            .Cols(22).WidthDisplay = 0
            .Cols(23).WidthDisplay = 0
            ' After these settings the visible columns are 7, 8, 11, 12, 13, 24, 35 and 37. Column
            ' 24 is the only visible one without a header text set here.
            .Cols(24).WidthDisplay = lblDummy.Width * 8 'ｽﾀｰﾄｽｲｯﾁ：共通か個別なのか
            .Cols(36).WidthDisplay = 0

            ' Columns 0 to 6 and 25 to 34 are hidden data carriers. The trailing notes record what
            ' each one holds.
            .Cols(25).WidthDisplay = 0 'アイコンをクリックした時に情報を保存しておく為
            .Cols(0).WidthDisplay = 0 'sKeyを非表示
            .Cols(1).WidthDisplay = 0 'Command
            .Cols(2).WidthDisplay = 0 'SpecNo
            .Cols(3).WidthDisplay = 0 '項目№
            .Cols(4).WidthDisplay = 0 'Noを非表示
            .Cols(5).WidthDisplay = 0 '展開／選択リスト区分
            .Cols(6).WidthDisplay = 0 'TypeKIKI
            .Cols(26).WidthDisplay = 0 'road
            .Cols(27).WidthDisplay = 0 'newcode
            .Cols(28).WidthDisplay = 0 '入力区分
            .Cols(29).WidthDisplay = 0 'maker
            .Cols(30).WidthDisplay = 0 '入力区分１
            .Cols(31).WidthDisplay = 0 '入力区分２
            .Cols(32).WidthDisplay = 0 'code
            .Cols(33).WidthDisplay = 0 'valve機器のみ
            .Cols(34).WidthDisplay = 0 'shizai機器のみ

            .Cols(35).WidthDisplay = lblDummy.Width * 5
            .Cols(37).WidthDisplay = lblDummy.Width * 3

            ' Typing column 7 as Boolean makes the grid show the select column as check boxes.
            .Cols(7).DataType = GetType(Boolean)

            ' Clicking a cell selects a range of whole rows rather than single cells.
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange

            'ドラッグ禁止
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
            ' Column dragging is off but sorting is free, so users can reorder rows only by
            ' sorting.
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.Free

            .ScrollBars = ScrollBars.Vertical
        End With


        With leadPicturePaste
        End With

        '名称をサイズを合わせる
        With lblKikiType
            ' Fixed pixel size of 50 by 32 for the equipment type caption.
            .Size = New System.Drawing.Size(50, 32) '12/05
        End With

        With lblKikiType2
            ' Subtracting its own height puts the bottom edge of lblKikiType2 on the top edge of
            ' lblLabel. BringToFront keeps it above any control it overlaps.
            .Top = lblLabel.Top - .Height
            .BringToFront()
        End With

        '凡例分離ボタンの状態をセットする
        With chkHanreiBunri
            ' The separation check box starts unchecked each time the form is initialised.
            .Checked = False
        End With

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmdCansel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCansel.Click
        '[Ver1.0.1.1]
        gintLegend_Notch_D = Legend_Notch_D_Bak
        gintHanreiBunri = HanreiBunri_Bak
        gintLegend_HoodCLR_D = Legend_HoodCLR_D_Bak

        ' DialogResult is set before Close so a caller using ShowDialog receives Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreate.Click
        ' Calls the row-change handler directly with the grid as sender and empty EventArgs, so
        ' Create runs the same logic as moving to another row.
        flexKikiList_RowColChange(flexKikiList, New System.EventArgs())
    End Sub


End Class
