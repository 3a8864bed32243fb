' Sets up a dialog with a C1FlexGrid that lists equipment rows and several paired radio-button
' options, and lets the user confirm or cancel legend settings. InitiailizeControl opens the
' master DB, copies the global legend notch and hood-colour values into backup fields, and builds
' the grid's headers, hidden columns and widths. Cancel writes those backups back into the globals
' before closing. Create runs the grid's row/column-change handler.
Option Strict Off
Option Explicit On
Partial Friend Class frmSymbolLabel
    Inherits System.Windows.Forms.Form
#Region ""
	'! 説明　 ：　基本シンボル　●凡例記号
	'------------------------------------
#End Region

    ''' <summary>
    ''' The controls are declared WithEvents so handlers elsewhere in the partial class can bind to
    ''' them with Handles clauses. The radio buttons come in _0/_1 pairs, each pair beside its own
    ''' label.
    ''' </summary>
    Public WithEvents lblStatic8_1 As System.Windows.Forms.Label
    Public WithEvents optKakaku_1 As System.Windows.Forms.RadioButton
    Public WithEvents optKakaku_0 As System.Windows.Forms.RadioButton
    Public WithEvents leadPicturePastePic As AxTalsaZa.AxLEAD
    Public WithEvents picContainer_1 As System.Windows.Forms.Panel
    Public WithEvents optCostIni_1 As System.Windows.Forms.RadioButton
    Public WithEvents optCostIni_0 As System.Windows.Forms.RadioButton
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents optCostRun_1 As System.Windows.Forms.RadioButton
    Public WithEvents optCostRun_0 As System.Windows.Forms.RadioButton
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents cmdCreate As System.Windows.Forms.Button
    Public WithEvents optCostPow_1 As System.Windows.Forms.RadioButton
    Public WithEvents optCostPow_0 As System.Windows.Forms.RadioButton
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents optDirection_1 As System.Windows.Forms.RadioButton
    Public WithEvents optDirection_0 As System.Windows.Forms.RadioButton
    Public WithEvents Label6 As System.Windows.Forms.Label

    ''-----------------------------------------------------------------
    ''! <説  明>　書き込む値を初期化する
    ''!
    ''! <戻り値>　なし
    ''------------------------------------------------------------------
    Private Sub InitiailizeControl()

        'マウスポインタを砂時計にする
        Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' KeyPreview lets the form see key events before the focused control does.
        Me.KeyPreview = True

        Call OpenMstDB() 'mstDBオープン

        '風量設定・屋外フード色情報のバックアップ（ｷｬﾝｾﾙで戻す）
        Legend_Notch_D_Bak = gintLegend_Notch_D
        Legend_HoodCLR_D_Bak = gintLegend_HoodCLR_D

        With flexKikiList
            ' One fixed header row plus one data row, and 37 columns indexed 0 to 36. SetData and
            ' Cols() below use those indexes.
            .Rows.Count = 2
            .Cols.Count = 37

            'ヘッダー設定
            .Rows.Fixed = 1
            ' With no fixed columns, column 0 scrolls like the rest, and only row 0 acts as the
            ' header.
            .Cols.Fixed = 0

            ' Headers are written only for columns 7 to 15, 34 and 36. The remaining columns have
            ' no caption.
            .SetData(0, 7, "選択")
            .SetData(0, 8, "記号")
            .SetData(0, 9, "階")
            .SetData(0, 10, "部屋名")
            .SetData(0, 11, "品　番")
            .SetData(0, 12, "品　名")
            .SetData(0, 13, "台数")
            ' The notch, price and photo columns get captions but are set to zero width below, so
            ' they stay hidden.
            .SetData(0, 34, "ﾉｯﾁ")
            .SetData(0, 14, "価格")
            .SetData(0, 15, "写真")
            .SetData(0, 36, "ﾌｰﾄﾞ色")

            'ハイライト設定
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.WhenFocus
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None

            '列幅設定
            .Cols(7).WidthDisplay = lblDummy.Width * 2
            .Cols(8).WidthDisplay = lblDummy.Width * 2
            .Cols(9).WidthDisplay = lblDummy.Width * 2
            .Cols(10).WidthDisplay = lblDummy.Width * 4
            .Cols(11).WidthDisplay = lblDummy.Width * 7
            .Cols(12).WidthDisplay = lblDummy.Width * 7
            .Cols(13).WidthDisplay = lblDummy.Width * 2
            ' A zero width hides a column while keeping its cells available to code.
            .Cols(14).WidthDisplay = 0
            .Cols(15).WidthDisplay = 0
            .Cols(16).WidthDisplay = 0
            .Cols(17).WidthDisplay = 0
            .Cols(18).WidthDisplay = 0
            .Cols(19).WidthDisplay = 0
            .Cols(20).WidthDisplay = 0
            .Cols(21).WidthDisplay = 0
            .Cols(22).WidthDisplay = 0
            .Cols(24).WidthDisplay = 0

            .Cols(0).WidthDisplay = 0
            .Cols(1).WidthDisplay = 0
            .Cols(2).WidthDisplay = 0
            .Cols(3).WidthDisplay = 0
            .Cols(4).WidthDisplay = 0
            .Cols(5).WidthDisplay = 0
            .Cols(6).WidthDisplay = 0
            .Cols(25).WidthDisplay = 0
            .Cols(26).WidthDisplay = 0
            .Cols(27).WidthDisplay = 0
            .Cols(28).WidthDisplay = 0
            .Cols(29).WidthDisplay = 0
            .Cols(30).WidthDisplay = 0
            .Cols(31).WidthDisplay = 0
            .Cols(32).WidthDisplay = 0
            .Cols(35).WidthDisplay = 0
            .Cols(33).WidthDisplay = 0
            .Cols(34).WidthDisplay = 0
            ' Column 36 is 3 units wide. Visible widths then total 2+2+2+4+7+7+2+3 = 29 units,
            ' excluding column 23.
            .Cols(36).WidthDisplay = lblDummy.Width * 3

            'チェックボックス
            .Cols(7).DataType = Type.GetType("System.Boolean")

            '選択方法：一行選択
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row

            'ドラッグ禁止
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None

            'ソート可能
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn

            'スクロールバー設定
            .ScrollBars = ScrollBars.Vertical

        End With

        With leadPicturePaste
        End With

        ' マウスポインタを元に戻す
        Cursor = System.Windows.Forms.Cursors.Default
    End Sub


    Private Sub cmdCansel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCansel.Click

        ' Restores the values saved in InitiailizeControl, so any legend changes made while the
        ' dialog was open are discarded.
        gintLegend_Notch_D = Legend_Notch_D_Bak
        gintLegend_HoodCLR_D = Legend_HoodCLR_D_Bak
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub cmdCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreate.Click

        ' Passes the grid as sender with empty event args, so the current row's change logic runs
        ' on demand without moving the selection.
        Call flexKikiList_RowColChange(flexKikiList, New System.EventArgs())

    End Sub

End Class
