' Sets up the main form's controls before use. It shows a wait cursor and copies numbered designer
' controls into indexable arrays. It presets and hides status-bar slots, and gives each C1FlexGrid
' a size, a header row, column widths and read-only, row-selecting behaviour. Many grids are
' hidden and several columns are zero width, so their contents are reached only by column index,
' and that index layout is what the rest of the form must match. Layout then follows stored
' settings in gIni: the splitter position, whether eco-mode controls appear, and which duct type
' is preselected. These steps come after OpenMstDB and the list-filling helpers have run, and the
' default cursor returns only at the end.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports AxTalsaZa
Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the form's starting state in one pass, with no parameters and no return value. Almost
    ''' every step writes to a control or a form field. The few reads (lblDummy.Width, the toolbar
    ''' and form sizes, the splitList panel heights, gIni fields and L_W.PlanGroupNo) decide only
    ''' sizes, positions, visibility and the preselected entry.
    ''' </summary>
    Private Sub InitiailizeControl()

        ' Loop index shared by the leadMain loop and the cmdMoveZukeiAll loop further down.
        Dim bytDummy As Short
        ' Toolbar size is captured just after tlbMain is docked Top and is used as the fallback
        ' when TabControl comes out with zero width.
        Dim intToolBarHeight As Short
        Dim intToolBarWidth As Short

        ' The wait cursor covers the database open and the list filling that follow; it is set
        ' back to Default only as the last step of this method.
        Cursor = Windows.Forms.Cursors.WaitCursor

        ' With KeyPreview on, the form's own key events fire before those of the focused control,
        ' so form-level key handling sees each keystroke first.
        Me.KeyPreview = True '2005/06/28

        ' Each numbered designer control is copied into the matching slot of its array so that
        ' later code can address the group by index. The leadMain loop further down reads slots 0
        ' to 3, so these copies have to come first.
        leadMain(0) = leadMain_0
        leadMain(1) = leadMain_1
        leadMain(2) = leadMain_2
        leadMain(3) = leadMain_3
        ' Both cmdMoveZukeiAll slots must be filled before the loop that hides them, which indexes
        ' 0 and 1.
        cmdMoveZukeiAll(0) = cmdMoveZukeiAll_0
        cmdMoveZukeiAll(1) = cmdMoveZukeiAll_1
        cmdSyousai(0) = cmdSyousai_0
        cmdSyousai(1) = cmdSyousai_1
        cmdNext(0) = cmdNext_0
        cmdNext(1) = cmdNext_1
        cmdExit(0) = cmdExit_0
        cmdExit(1) = cmdExit_1
        Panel(0) = Panel_0
        Panel(1) = Panel_1
        ' cmdSyori takes three slots, 0 to 2, in the same order as the name suffixes.
        cmdSyori(0) = cmdSyori_0
        cmdSyori(1) = cmdSyori_1
        cmdSyori(2) = cmdSyori_2

        ' Sixteen buttons go into cmdNoti at indices 0 to 15, each at the index of its name
        ' suffix.
        cmdNoti(0) = cmdNoti_0
        cmdNoti(1) = cmdNoti_1
        cmdNoti(2) = cmdNoti_2
        cmdNoti(3) = cmdNoti_3
        cmdNoti(4) = cmdNoti_4
        cmdNoti(5) = cmdNoti_5
        cmdNoti(6) = cmdNoti_6
        cmdNoti(7) = cmdNoti_7
        cmdNoti(8) = cmdNoti_8
        cmdNoti(9) = cmdNoti_9
        cmdNoti(10) = cmdNoti_10
        cmdNoti(11) = cmdNoti_11
        cmdNoti(12) = cmdNoti_12
        cmdNoti(13) = cmdNoti_13
        cmdNoti(14) = cmdNoti_14
        cmdNoti(15) = cmdNoti_15

        ' Interval is in milliseconds, so 10000 means one tick every 10 seconds. Stop leaves the
        ' timer idle until other code starts it.
        With AutoSaveTimer
            .Interval = 10000
            .Stop()
        End With

        ' Status-strip items are addressed by position up to 8, so the strip must hold at least
        ' nine items; a smaller collection makes the indexer throw ArgumentOutOfRangeException.
        stbMain.Items(1).Text = ""
        stbMain.Items(2).Text = "　　"

        '2015/03/30 STSステータスバーに基準線のスイッチ部分を表示
        stbMain.Items(3).Text = " 基準線OFF "
        ' Slots 3, 4, 5 and 8 receive their text now but start hidden, so showing one later only
        ' needs its Visible flag changed.
        stbMain.Items(3).Visible = False

        '2015/07/01 STSステータスバーに補助線のスイッチ部分を表示
        stbMain.Items(4).Text = " 補助線ON "
        stbMain.Items(4).Visible = False

        '2017/06/15 STSステータスバー情報
        stbMain.Items(5).Text = " 910mm "
        stbMain.Items(5).Visible = False

        '2015.06.25 複写情報
        stbMain.Items(6).Text = ""
        stbMain.Items(7).Text = ""
        stbMain.Items(8).Text = " ｺﾋﾟｰ解除 "
        stbMain.Items(8).Visible = False

        ' A raised border makes this status-strip item look like a pushable button next to the
        ' flat text slots.
        stbMainCmdKaizyo.BorderStyle = System.Windows.Forms.Border3DStyle.Raised

        ' OpenMstDB is called ahead of SetFlexCombo, SetCodeFigureforCombo and
        ' SetCodeFigureforList. Keep that order if steps are moved.
        Call OpenMstDB()

        ' flexSystem starts with only its header row, so the first row added later lands at index
        ' 1. It has 64 columns, of which only 0 to 3 are given visible widths.
        With flexSystem
            .Rows.Count = 1
            .Cols.Count = 64  ' HontaiIndex, then the columns SystemIndex and 計算書.KairoIndex append

            ' Row 0 is fixed as the header and no column is fixed, so the first column scrolls
            ' with the others.
            .Rows.Fixed = 1
            .Cols.Fixed = 0

            ' Header text goes on columns 0 to 4 and 8 to 47. Columns 5 to 7 and 48 to 63 have
            ' none, so code has to reach them by number.
            .SetData(0, 0, "図面")
            .SetData(0, 1, "品番")
            .SetData(0, 2, "種別")
            .SetData(0, 3, "部屋名")
            .SetData(0, 4, "ﾀﾞｸﾄ径")
            .SetData(0, 8, "HontID")
            .SetData(0, 9, "BuzaiID")
            .SetData(0, 10, "Kobetu")
            .SetData(0, 11, "KikiType")
            .SetData(0, 12, "TypeName")

            .SetData(0, 13, "RAQ1")
            .SetData(0, 14, "RAP1")
            .SetData(0, 15, "RASelectNotch")
            .SetData(0, 16, "SAQ1")
            .SetData(0, 17, "SAP1")
            .SetData(0, 18, "SASelectNotch")
            .SetData(0, 19, "NotchCnt")
            .SetData(0, 20, "NotchType")
            .SetData(0, 21, "SelectNotch")
            .SetData(0, 22, "Opt")
            .SetData(0, 23, "RAQdev")
            .SetData(0, 24, "SAQdev")

            .SetData(0, 25, "Filter1") '2015.01.08
            .SetData(0, 26, "Filter2")
            .SetData(0, 27, "BR1")
            .SetData(0, 28, "BR2")
            '2014/12/02 A4規格開始########################################################################
            .SetData(0, 29, "TypeFlg")      '2014/12/03 A4-1 規格開始時に追加
            .SetData(0, 30, "KikiFlg_N")    '2015.06.06 追加 機器表ページナンバー
            .SetData(0, 31, "Rotation")     '2014/12/27 添字をA4規格時に変更
            .SetData(0, 32, "BCFD")         '2014/12/27 添字をA4規格時に変更
            .SetData(0, 33, "KeitouNo")     '2014/12/03 A4-1 規格開始時に追加 '2014/12/27 添字をA4規格時に変更
            .SetData(0, 34, "Local_Sw")     '2016.07.18 局所表示用

            .SetData(0, 35, "RAQ1_L")     '2016.11.29 局所の新旧復元用
            .SetData(0, 36, "RAP1_L")     '2016.11.29 局所の新旧復元用
            .SetData(0, 37, "SAQ1_L")     '2016.11.29 局所の新旧復元用
            .SetData(0, 38, "SAP1_L")     '2016.11.29 局所の新旧復元用
            .SetData(0, 39, "SelectNotch_L") '2016.11.29 局所の新旧復元用

            .SetData(0, 40, "DC_chkRA") 'ds-1,2,3専用　2017/03/23
            .SetData(0, 41, "DC_chkSA") 'ds-1,2,3専用　2017/03/23
            .SetData(0, 42, "SP_chkRA") 'ds-1,2,3専用　2017/03/23
            .SetData(0, 43, "SP_chkSA") 'ds-1,2,3専用　2017/03/23

            .SetData(0, 44, "DC_chkRA_L") 'ds-1,2,3専用 局所　2017/03/23
            .SetData(0, 45, "DC_chkSA_L") 'ds-1,2,3専用 局所　2017/03/23
            .SetData(0, 46, "SP_chkRA_L") 'ds-1,2,3専用 局所　2017/03/23
            .SetData(0, 47, "SP_chkSA_L") 'ds-1,2,3専用 局所　2017/03/23

            ' HighLight Always keeps the selected row coloured even when the grid lacks focus. Row
            ' selection always picks whole rows, and no focus rectangle is drawn round the current
            ' cell.
            .HighLight = HighLightEnum.Always
            .SelectionMode = SelectionModeEnum.Row
            .FocusRect = FocusRectEnum.None

            ' Widths are multiples of lblDummy.Width, so the visible columns scale with that
            ' label. With a 20-pixel label, column 0 is 30, column 1 is 80, column 2 is 50 and
            ' column 3 is 80 pixels wide.
            .Cols(0).WidthDisplay = lblDummy.Width * 1.5
            .Cols(1).WidthDisplay = lblDummy.Width * 4.0
            .Cols(2).WidthDisplay = lblDummy.Width * 2.5
            .Cols(3).WidthDisplay = lblDummy.Width * 4
            ' A WidthDisplay of 0 hides a column while its cells still hold data that code can
            ' read by index. Columns 4 to 47 are all hidden this way, with 5, 6 and 7 set at the
            ' end of the list.
            .Cols(4).WidthDisplay = 0
            .Cols(8).WidthDisplay = 0
            .Cols(9).WidthDisplay = 0
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = 0
            .Cols(12).WidthDisplay = 0

            .Cols(13).WidthDisplay = 0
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
            .Cols(24).WidthDisplay = 0

            .Cols(25).WidthDisplay = 0
            .Cols(26).WidthDisplay = 0
            .Cols(27).WidthDisplay = 0
            .Cols(28).WidthDisplay = 0
            '2014/12/02 A4規格開始########################################################################
            .Cols(29).WidthDisplay = 0      '2014/12/03 A4-1 規格開始時に追加
            .Cols(30).WidthDisplay = 0      '2015.06.06 追加 機器表ページナンバー
            .Cols(31).WidthDisplay = 0      '2014/12/27 添字をA4規格時に変更
            .Cols(32).WidthDisplay = 0      '2014/12/27 添字をA4規格時に変更
            .Cols(33).WidthDisplay = 0      '2014/12/03 A4-1 規格開始時に追加
            .Cols(34).WidthDisplay = 0      '2016.07.18 局所表示用

            .Cols(35).WidthDisplay = 0      '2016.11.29 局所の新旧復元用
            .Cols(36).WidthDisplay = 0      '2016.11.29 局所の新旧復元用
            .Cols(37).WidthDisplay = 0      '2016.11.29 局所の新旧復元用
            .Cols(38).WidthDisplay = 0      '2016.11.29 局所の新旧復元用
            .Cols(39).WidthDisplay = 0      '2016.11.29 局所の新旧復元用

            .Cols(40).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用
            .Cols(41).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用
            .Cols(42).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用
            .Cols(43).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用

            .Cols(44).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用 局所
            .Cols(45).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用 局所
            .Cols(46).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用 局所
            .Cols(47).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用 局所

            .Cols(5).WidthDisplay = 0
            .Cols(7).WidthDisplay = 0
            .Cols(6).WidthDisplay = 0

            ' With editing and sorting off, cells change only through code and rows stay in the
            ' order the code puts them in.
            .AllowEditing = False
            .AllowSorting = AllowSortingEnum.None

        End With

        ' flexSystem2 copies flexSystem's shape, with 64 columns, one fixed header row and the
        ' same visible and hidden columns. Only columns 0 to 4 get header text.
        With flexSystem2
            .Rows.Count = 1
            .Cols.Count = 64  ' as flexSystem

            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, 0, "図面")
            .SetData(0, 1, "品番")
            .SetData(0, 2, "種別")
            .SetData(0, 3, "部屋名")
            .SetData(0, 4, "ﾀﾞｸﾄ径")

            .HighLight = HighLightEnum.Always
            .SelectionMode = SelectionModeEnum.Row
            .FocusRect = FocusRectEnum.None

            .Cols(0).WidthDisplay = lblDummy.Width * 1.5
            .Cols(1).WidthDisplay = lblDummy.Width * 4.0
            .Cols(2).WidthDisplay = lblDummy.Width * 2.5
            .Cols(3).WidthDisplay = lblDummy.Width * 4
            .Cols(4).WidthDisplay = 0
            .Cols(8).WidthDisplay = 0
            .Cols(9).WidthDisplay = 0
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = 0
            .Cols(12).WidthDisplay = 0

            .Cols(13).WidthDisplay = 0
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
            .Cols(24).WidthDisplay = 0
            .Cols(25).WidthDisplay = 0
            .Cols(26).WidthDisplay = 0
            .Cols(27).WidthDisplay = 0
            .Cols(28).WidthDisplay = 0
            '2014/12/02 A4規格開始########################################################################
            .Cols(29).WidthDisplay = 0      '2014/12/03 A4-1 規格開始時に追加
            .Cols(30).WidthDisplay = 0      '2015.06.06 追加 機器表ページナンバー
            .Cols(31).WidthDisplay = 0      '2014/12/27 添字をA4規格時に変更
            .Cols(32).WidthDisplay = 0      '2014/12/27 添字をA4規格時に変更
            .Cols(33).WidthDisplay = 0      '2014/12/03 A4-1 規格開始時に追加
            .Cols(34).WidthDisplay = 0      '2016.07.18 局所表示用

            .Cols(35).WidthDisplay = 0      '2016.11.29 局所の新旧復元用
            .Cols(36).WidthDisplay = 0      '2016.11.29 局所の新旧復元用
            .Cols(37).WidthDisplay = 0      '2016.11.29 局所の新旧復元用
            .Cols(38).WidthDisplay = 0      '2016.11.29 局所の新旧復元用
            .Cols(39).WidthDisplay = 0      '2016.11.29 局所の新旧復元用

            .Cols(40).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用
            .Cols(41).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用
            .Cols(42).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用
            .Cols(43).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用

            .Cols(44).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用 局所
            .Cols(45).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用 局所
            .Cols(46).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用 局所
            .Cols(47).WidthDisplay = 0      '2017/03/23 ds-1,2,3専用 局所

            .Cols(5).WidthDisplay = 0
            .Cols(7).WidthDisplay = 0
            .Cols(6).WidthDisplay = 0

            .AllowEditing = False
            .AllowSorting = AllowSortingEnum.None

            ' The grid's current height and twice that are kept in form fields. For example, a
            ' height of 120 stores 120 and 240.
            mintSystem2Height_0 = .Height
            mintSystem2Height_1 = .Height * 2

        End With

        ' flexBuzai has 57 columns and only its header row. Headers cover 0 to 14 and 16 to 33,
        ' while column 15 and columns 34 to 56 have no header text.
        With flexBuzai
            .Rows.Count = 1
            .Cols.Count = 57  ' BuzaiIndex with its appended members and 011's SyukeiID

            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, 0, "図面")
            .SetData(0, 1, "本体ID")
            .SetData(0, 2, "部材ID")

            .SetData(0, 3, "品番")
            .SetData(0, 4, "記号")
            .SetData(0, 5, "RASA")
            .SetData(0, 6, "名称")
            .SetData(0, 7, "ζ値")
            .SetData(0, 8, "ﾀﾞｸﾄ径")
            .SetData(0, 9, "ﾀﾞｸﾄ長")
            .SetData(0, 10, "ﾀﾞｸﾄ曲がり")
            .SetData(0, 11, "摩擦係数")
            .SetData(0, 12, "階数")
            .SetData(0, 13, "部屋名")
            .SetData(0, 14, "部屋ID")

            .SetData(0, 16, "DP1")
            .SetData(0, 17, "取得ﾀﾞｸﾄ長")
            .SetData(0, 18, "取得ﾀﾞｸﾄ曲がり")
            .SetData(0, 19, "ﾘﾝｸﾞﾌﾟﾚｰﾄSW")
            .SetData(0, 20, "FloorID")
            .SetData(0, 21, "PaipeSw_Flg")      'B051107
            .SetData(0, 22, "PaipePosD_Flg")    'B051107
            .SetData(0, 23, "IAQ_SW")           'B060706 Rのタイプをインバータから引き継ぎ
            .SetData(0, 24, "AreaNo")           'B080523 AreaNoを追加
            .SetData(0, 25, "ApplyKbn")         '同時選択で表示される図面を分ける為の区分を追加（値1,2,6）

            .SetData(0, 26, "SWHinban")   '2014/12/30
            .SetData(0, 27, "LVHinban")   '2014/12/30

            .SetData(0, 28, "Qcheck_G")
            .SetData(0, 29, "Qcheck_H")

            .SetData(0, 30, "zetaRA") '2015.06.16 追加
            .SetData(0, 31, "zetaSA") '2015.06.16 追加

            .SetData(0, 32, "DsizeW") '2019.10.01 追加
            .SetData(0, 33, "DsizeH") '2019.10.01 追加


            ' Same selection behaviour as the system grids: whole-row selection that stays
            ' highlighted without focus and has no focus rectangle.
            .HighLight = HighLightEnum.Always
            .SelectionMode = SelectionModeEnum.Row
            .FocusRect = FocusRectEnum.None

            ' Widths are set even though the grid is hidden at the end of this block. Most columns
            ' get twice lblDummy.Width and column 3 gets 4.5 times, so with a 20-pixel label that
            ' is 40 and 90 pixels.
            .Cols(0).WidthDisplay = lblDummy.Width * 2  '図面
            .Cols(1).WidthDisplay = lblDummy.Width * 2  '本体ID
            .Cols(2).WidthDisplay = lblDummy.Width * 2  '部材ID
            .Cols(3).WidthDisplay = lblDummy.Width * 4.5  '品番
            .Cols(4).WidthDisplay = lblDummy.Width * 2  '記号
            .Cols(5).WidthDisplay = lblDummy.Width * 2  'RASA
            .Cols(6).WidthDisplay = lblDummy.Width * 2  '名称
            .Cols(7).WidthDisplay = lblDummy.Width * 2  'ζ値
            .Cols(8).WidthDisplay = lblDummy.Width * 2  'ﾀﾞｸﾄ径
            .Cols(9).WidthDisplay = lblDummy.Width * 2  'ﾀﾞｸﾄ長
            .Cols(10).WidthDisplay = lblDummy.Width * 2  'ﾀﾞｸﾄ曲がり
            .Cols(11).WidthDisplay = lblDummy.Width * 2  '摩擦係数
            .Cols(12).WidthDisplay = lblDummy.Width * 2  '階数
            .Cols(13).WidthDisplay = lblDummy.Width * 2  '部屋名
            .Cols(14).WidthDisplay = lblDummy.Width * 2  '部屋ID

            .Cols(16).WidthDisplay = lblDummy.Width * 2  'DP1
            .Cols(17).WidthDisplay = lblDummy.Width * 2  '取得ﾀﾞｸﾄ長
            .Cols(18).WidthDisplay = lblDummy.Width * 2  '取得ﾀﾞｸﾄ曲がり
            .Cols(19).WidthDisplay = lblDummy.Width * 2  'ﾘﾝｸﾞﾌﾟﾚｰﾄSW
            .Cols(20).WidthDisplay = lblDummy.Width * 2  'FloorID
            .Cols(21).WidthDisplay = lblDummy.Width * 2  'PaipeSw_Flg
            .Cols(22).WidthDisplay = lblDummy.Width * 2  'PaipePosD_Flg
            .Cols(23).WidthDisplay = lblDummy.Width * 2  'IAQ_SW       'B060706 Rのタイプをインバータから引き継ぎ
            .Cols(24).WidthDisplay = lblDummy.Width * 2  'AreaNo       'B080523 AreaNoを表示
            .Cols(25).WidthDisplay = lblDummy.Width * 2  'ApplyKbn        '同時選択で表示される図面を分ける為の区分を追加（値1,2,6）

            .Cols(26).WidthDisplay = lblDummy.Width * 2  'SW Hinban       '2014/12/30
            .Cols(27).WidthDisplay = lblDummy.Width * 2  'LV Hinban       '2014/12/30

            .Cols(28).WidthDisplay = lblDummy.Width * 2  'Qcheck_G
            .Cols(29).WidthDisplay = lblDummy.Width * 2  'Qcheck_H

            .Cols(30).WidthDisplay = lblDummy.Width * 2  'zetaRA 2015.06.16 追加
            .Cols(31).WidthDisplay = lblDummy.Width * 2  'zetaSA 2015.06.16 追加

            .Cols(32).WidthDisplay = lblDummy.Width * 2  'DsizeW 2019.10.01 追加
            .Cols(33).WidthDisplay = lblDummy.Width * 2  'DsizeH 2019.10.01 追加


            ' Hiding the grid does not stop it from holding or returning cell data; code can still
            ' fill and read it by row and column.
            .Visible = False

        End With

        ' flexPoint has 16 columns with header text on 0 to 12. The text SubNo appears on both
        ' column 1 and column 8, so the header alone cannot tell them apart and code must use the
        ' index.
        With flexPoint
            .Rows.Count = 1
            .Cols.Count = 16  ' PointIndex.Syu and 計算書.PointIndex appended

            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, 0, "部材ID")
            .SetData(0, 1, "SubNo")
            .SetData(0, 2, "FLG")
            .SetData(0, 3, "X")
            .SetData(0, 4, "Y")
            .SetData(0, 5, "RASA")
            .SetData(0, 6, "ﾀﾞｸﾄ径")
            .SetData(0, 7, "ID")
            .SetData(0, 8, "SubNo")
            .SetData(0, 9, "Kigou")
            .SetData(0, 10, "Chk")
            .SetData(0, 11, "DsizeW") '2019.10.01 追加
            .SetData(0, 12, "DsizeH") '2019.10.01 追加

            .HighLight = HighLightEnum.Always
            .SelectionMode = SelectionModeEnum.Row
            .FocusRect = FocusRectEnum.None

            .Cols(0).WidthDisplay = lblDummy.Width * 2  '部材ID
            .Cols(1).WidthDisplay = lblDummy.Width * 2  'サブID
            .Cols(2).WidthDisplay = lblDummy.Width * 2  'ﾌﾗｸﾞ
            .Cols(3).WidthDisplay = lblDummy.Width * 2  'X
            .Cols(4).WidthDisplay = lblDummy.Width * 2  'Y
            .Cols(5).WidthDisplay = lblDummy.Width * 2  'RASA
            .Cols(6).WidthDisplay = lblDummy.Width * 2  'ﾀﾞｸﾄ径
            .Cols(7).WidthDisplay = lblDummy.Width * 2  'ID
            .Cols(8).WidthDisplay = lblDummy.Width * 2  'SubNo
            .Cols(9).WidthDisplay = lblDummy.Width * 2  'Kigou
            .Cols(10).WidthDisplay = lblDummy.Width * 2  'Chk
            .Cols(11).WidthDisplay = lblDummy.Width * 2  'DsizeW
            .Cols(12).WidthDisplay = lblDummy.Width * 2  'DsizeH

            ' Hidden like flexBuzai, with all thirteen labelled columns at twice lblDummy.Width
            ' and columns 13 to 15 unlabelled.
            .Visible = False

        End With

        ' Columns 0 and 1 hold the two IDs. After them, each flag column is paired with the
        ' part-number column that follows it (2 with 3, 4 with 5, 6 with 7, 8 with 9), and column
        ' 10 is a flag with no partner.
        With flexBuzaiYuatu
            .Rows.Count = 1
            .Cols.Count = 11

            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, 0, "本体ID")
            .SetData(0, 1, "部材ID")
            .SetData(0, 2, "有無")
            .SetData(0, 3, "網品番")
            .SetData(0, 4, "有無")
            .SetData(0, 5, "シャッター・ガラリ品番")
            .SetData(0, 6, "有無")
            .SetData(0, 7, "フィルターボックス品番")
            .SetData(0, 8, "有無")
            .SetData(0, 9, "保護ガード品番")
            '2015/01/16 追加 ###################################
            .SetData(0, 10, "ｸﾞﾘｽﾌｨﾙﾀｰ有無")        '2015/01/16
            '###################################################

            .HighLight = HighLightEnum.Always
            .SelectionMode = SelectionModeEnum.Row
            .FocusRect = FocusRectEnum.None

            .Cols(0).WidthDisplay = lblDummy.Width * 2   'hontid　(タイトル項目名)
            .Cols(1).WidthDisplay = lblDummy.Width * 2      'ID

            .Cols(2).WidthDisplay = lblDummy.Width * 2      '有無
            ' Part-number columns get 4.5 label widths and flag columns 2, so with a 20-pixel
            ' label they come out at 90 and 40 pixels.
            .Cols(3).WidthDisplay = lblDummy.Width * 4.5    '品番
            .Cols(4).WidthDisplay = lblDummy.Width * 2      '有無
            .Cols(5).WidthDisplay = lblDummy.Width * 4.5      '品番
            .Cols(6).WidthDisplay = lblDummy.Width * 2      '有無
            .Cols(7).WidthDisplay = lblDummy.Width * 4.5    '品番
            .Cols(8).WidthDisplay = lblDummy.Width * 2      '有無
            .Cols(9).WidthDisplay = lblDummy.Width * 4.5      '品番
            .Cols(10).WidthDisplay = lblDummy.Width * 2      '有無

            .Visible = False

        End With
        '⑰２層管基準風量 2018.04.06 Add
        With flexBuzaiQhi24
            ' flexBuzaiQhi24 has 15 columns. After the two IDs and three single values at 2 to 4,
            ' columns 5 to 14 run as quantity-then-part-number pairs: 5/6, 7/8, 9/10, 11/12 and
            ' 13/14.
            .Rows.Count = 1
            .Cols.Count = 15

            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, 0, "本体ID")
            .SetData(0, 1, "部材ID")
            .SetData(0, 2, "排気風量")
            .SetData(0, 3, "有効換気量")
            .SetData(0, 4, "給気風量")
            .SetData(0, 5, "数量")
            .SetData(0, 6, "水平エルボ品番")
            .SetData(0, 7, "数量")
            .SetData(0, 8, "垂直エルボ品番")
            .SetData(0, 9, "数量")
            .SetData(0, 10, "2層管1m品番")
            .SetData(0, 11, "数量")
            .SetData(0, 12, "2層管2m品番")
            .SetData(0, 13, "数量")
            .SetData(0, 14, "2層管継手")


            .HighLight = HighLightEnum.Always
            .SelectionMode = SelectionModeEnum.Row
            .FocusRect = FocusRectEnum.None

            .Cols(0).WidthDisplay = lblDummy.Width * 2   'hontid　(タイトル項目名)
            .Cols(1).WidthDisplay = lblDummy.Width * 2      'ID

            .Cols(2).WidthDisplay = lblDummy.Width * 2      '排気風量
            .Cols(3).WidthDisplay = lblDummy.Width * 2    '有効換気量
            .Cols(4).WidthDisplay = lblDummy.Width * 2      '給気風量
            .Cols(5).WidthDisplay = lblDummy.Width * 2      '数量
            ' Each part-number column in a pair gets 4.5 label widths and its quantity column 2,
            ' matching the pair layout of the headers.
            .Cols(6).WidthDisplay = lblDummy.Width * 4.5      '水平エルボ品番
            .Cols(7).WidthDisplay = lblDummy.Width * 2      '数量
            .Cols(8).WidthDisplay = lblDummy.Width * 4.5      '垂直エルボ品番
            .Cols(9).WidthDisplay = lblDummy.Width * 2      '数量
            .Cols(10).WidthDisplay = lblDummy.Width * 4.5      '2層管1m品番
            .Cols(11).WidthDisplay = lblDummy.Width * 2      '数量
            .Cols(12).WidthDisplay = lblDummy.Width * 4.5      '2層管2m品番
            .Cols(13).WidthDisplay = lblDummy.Width * 2      '数量
            .Cols(14).WidthDisplay = lblDummy.Width * 4.5      '2層管継手

            .Visible = False

        End With

        ' flexBuzaiPAC has six columns. Columns 4 and 5 are given zero width as well, even though
        ' the whole grid is hidden at the end of the block.
        With flexBuzaiPAC
            .Rows.Count = 1
            .Cols.Count = 6

            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, 0, "本体ID")
            .SetData(0, 1, "部材ID")
            .SetData(0, 2, "部材品番")
            .SetData(0, 3, "台数")
            .SetData(0, 4, "RecNp")
            .SetData(0, 5, "区分")


            .HighLight = HighLightEnum.Always
            .SelectionMode = SelectionModeEnum.Row
            .FocusRect = FocusRectEnum.None

            .Cols(0).WidthDisplay = lblDummy.Width * 2   'hontid　(タイトル項目名)
            .Cols(1).WidthDisplay = lblDummy.Width * 2      'ID

            .Cols(2).WidthDisplay = lblDummy.Width * 4.5    '品番
            .Cols(3).WidthDisplay = lblDummy.Width * 2      '台数

            .Cols(4).WidthDisplay = 0  '非表示
            .Cols(5).WidthDisplay = 0  '非表示

            .Visible = False

        End With


        '2016.10.31 構成機器表送り 追加*************************************************************************************
        With flexKouseiPAC
            ' flexKouseiPAC has five columns, IDs first, and column 4 is zero width inside a
            ' hidden grid.
            .Rows.Count = 1
            .Cols.Count = 5

            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, 0, "本体ID")
            .SetData(0, 1, "部材ID")
            .SetData(0, 2, "K_No")
            .SetData(0, 3, "品番")
            .SetData(0, 4, "区分")

            .HighLight = HighLightEnum.Always
            .SelectionMode = SelectionModeEnum.Row
            .FocusRect = FocusRectEnum.None

            .Cols(0).WidthDisplay = lblDummy.Width * 2   'hontid　(タイトル項目名)
            .Cols(1).WidthDisplay = lblDummy.Width * 2      'ID
            .Cols(2).WidthDisplay = lblDummy.Width * 2      'K_No
            .Cols(3).WidthDisplay = lblDummy.Width * 4.5    '品番

            .Cols(4).WidthDisplay = 0  '非表示

            .Visible = False

        End With
        '********************************************************************************************************************

        With flexBuzaiVHS
            ' flexBuzaiVHS has twelve columns. Columns 9 and 10 carry identical header text, so
            ' they must be told apart by index.
            .Rows.Count = 1
            .Cols.Count = 12

            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, 0, "本体ID")
            .SetData(0, 1, "部材ID")

            .SetData(0, 2, "ｻｲｽﾞ横")
            .SetData(0, 3, "ｻｲｽﾞ縦")
            .SetData(0, 4, "開口率")
            .SetData(0, 5, "RA/SA")
            .SetData(0, 6, "ζ")
            .SetData(0, 7, "BOXｻｲｽﾞ設定")
            .SetData(0, 8, "BOXｻｲｽﾞ横")
            .SetData(0, 9, "BOXｻｲｽﾞ縦")
            .SetData(0, 10, "BOXｻｲｽﾞ縦")
            .SetData(0, 11, "BOX ζ")

            .HighLight = HighLightEnum.Always
            .SelectionMode = SelectionModeEnum.Row
            .FocusRect = FocusRectEnum.None

            .Cols(0).WidthDisplay = lblDummy.Width * 2   'hontid　(タイトル項目名)
            .Cols(1).WidthDisplay = lblDummy.Width * 2     'ID

            .Cols(2).WidthDisplay = lblDummy.Width * 3   'ｻｲｽﾞ横
            .Cols(3).WidthDisplay = lblDummy.Width * 3   'ｻｲｽﾞ縦
            .Cols(4).WidthDisplay = lblDummy.Width * 2   '開口率
            .Cols(5).WidthDisplay = lblDummy.Width * 2   'RA/SA
            .Cols(6).WidthDisplay = lblDummy.Width * 3   'ζ
            .Cols(7).WidthDisplay = lblDummy.Width * 2   'BOXｻｲｽﾞ設定
            .Cols(8).WidthDisplay = lblDummy.Width * 3   'BOXｻｲｽﾞ横
            .Cols(9).WidthDisplay = lblDummy.Width * 3   'BOXｻｲｽﾞ縦

            .Cols(10).WidthDisplay = lblDummy.Width * 3   'BOXｻｲｽﾞ縦
            .Cols(11).WidthDisplay = lblDummy.Width * 3    'BOXζ

            .Visible = False

        End With
        '2014/12/02 A4規格開始########################################################################
        With flexBuzaiKitchen
            ' flexBuzaiKitchen has seventeen columns: the two IDs, size and distance values at 2
            ' to 11, then RA/SA, ζ and the three further columns at 14 to 16.
            .Rows.Count = 1
            .Cols.Count = 17       '2016.07.11 17 赤紫仕掛連動

            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, 0, "本体ID")
            .SetData(0, 1, "部材ID")
            .SetData(0, 2, "ｻｲｽﾞ横")
            .SetData(0, 3, "ｻｲｽﾞ縦")
            .SetData(0, 4, "Aｻｲｽﾞ横")
            .SetData(0, 5, "Aｻｲｽﾞ縦")
            .SetData(0, 6, "Bｻｲｽﾞ横")
            .SetData(0, 7, "Bｻｲｽﾞ縦")
            .SetData(0, 8, "A-B左上の距離")
            .SetData(0, 9, "Cｻｲｽﾞ横")
            .SetData(0, 10, "Cｻｲｽﾞ縦")
            .SetData(0, 11, "A-V左上の距離")
            .SetData(0, 12, "RA/SA")
            .SetData(0, 13, "ζ")
            .SetData(0, 14, "ｸﾞﾘｽﾌｨﾙﾀｰPa") '2015.06.25 追加 グリスフィルター対応
            .SetData(0, 15, "ｸﾞﾘｽﾌｨﾙﾀｰ有無") '2015.06.25 追加 グリスフィルター対応
            .SetData(0, 16, "使用ﾌﾞﾛｯｸ指定") '2016.07.11 追加 赤紫仕掛連動

            .HighLight = HighLightEnum.Always
            .SelectionMode = SelectionModeEnum.Row
            .FocusRect = FocusRectEnum.None

            .Cols(0).WidthDisplay = lblDummy.Width * 2   'hontid　(タイトル項目名)
            .Cols(1).WidthDisplay = lblDummy.Width * 2     'ID

            .Cols(2).WidthDisplay = lblDummy.Width * 3   'ｻｲｽﾞ横
            .Cols(3).WidthDisplay = lblDummy.Width * 3   'ｻｲｽﾞ縦

            .Cols(4).WidthDisplay = lblDummy.Width * 3   'Aｻｲｽﾞ横
            .Cols(5).WidthDisplay = lblDummy.Width * 3   'Aｻｲｽﾞ縦
            .Cols(6).WidthDisplay = lblDummy.Width * 3   'Bｻｲｽﾞ横
            .Cols(7).WidthDisplay = lblDummy.Width * 3   'Bｻｲｽﾞ縦
            .Cols(8).WidthDisplay = lblDummy.Width * 3   'A-B左上の距離

            .Cols(9).WidthDisplay = lblDummy.Width * 3   'Cｻｲｽﾞ横
            .Cols(10).WidthDisplay = lblDummy.Width * 3   'Cｻｲｽﾞ縦
            .Cols(11).WidthDisplay = lblDummy.Width * 3   'A-V左上の距離
            .Cols(12).WidthDisplay = lblDummy.Width * 2   'RA/SA

            .Cols(13).WidthDisplay = lblDummy.Width * 3  'ζ
            .Cols(14).WidthDisplay = lblDummy.Width * 2  'ｸﾞﾘｽﾌｨﾙﾀｰPa '2015.06.25 追加 グリスフィルター対応
            .Cols(15).WidthDisplay = lblDummy.Width * 2  'ｸﾞﾘｽﾌｨﾙﾀｰ有無 '2015.06.25 追加 グリスフィルター対応
            .Cols(16).WidthDisplay = lblDummy.Width * 2  '使用ﾌﾞﾛｯｸ指定 '2016.07.11 追加 赤紫仕掛連動

            .Visible = False

        End With
        '##############################################################################################

        flexDuct.Visible = False
        ' flexConn is hidden and given only a 10-column, header-row-only shape here, with no
        ' header text or widths.
        flexConn.Visible = False

        With flexConn

            .Rows.Count = 1
            .Cols.Count = 10

            .Rows.Fixed = 1
            .Cols.Fixed = 0

        End With

        ' Set Switch For Drawing
        With cboDispBackground
            '2016/06/09 定番変更 cboDispBackground削除による########
            .Items.Add("通常") 'ｺﾝﾎﾞ0)★定番変更のないcboDispBackground1、cboDispBackground2、chkSiyou1表示固定
            ' The three choices sit at indices 0, 1 and 2, and the combo itself is hidden further
            ' down, where DispBackgroundUpDown is shown instead. Add appends without clearing, so
            ' running this method a second time would list each entry twice.
            .Items.Add("一時、薄く表示する") 'ｺﾝﾎﾞ1)　　〃　　　　　　　〃　　　　　　〃
            .Items.Add("一時、非表示にする") 'ｺﾝﾎﾞ2)　　〃　　　　　　　〃　　　　　　〃
        End With

        ' Items are looked up by key. ToolStripItemCollection returns Nothing for an unknown key,
        ' so renaming any of these five toolbar items would make its line throw
        ' NullReferenceException. All five start disabled.
        With tlbMain
            .Items("Delete").Enabled = False
            .Items("RotateL").Enabled = False
            .Items("RotateL45").Enabled = False
            .Items("RotateR45").Enabled = False
            .Items("RotateR").Enabled = False
        End With

        ' GetUpperBound(0) - 1 stops one short of the last slot. With an upper bound of 3, slots
        ' 0, 1 and 2 are reset here and leadMain(3) keeps its designer settings.
        For bytDummy = 0 To leadMain.GetUpperBound(0) - 1
            leadMain(bytDummy).Appearance = 0
            leadMain(bytDummy).BorderStyle = 0
            leadMain(bytDummy).TabStop = False
            leadMain(bytDummy).FrameThickness = 0
            leadMain(bytDummy).Dock = System.Windows.Forms.DockStyle.None
            ' Width is 741 × 551 / Height, so it shrinks as height grows. Height 551 gives 741,
            ' and Height 1102 gives 370.5, which the implicit Integer conversion rounds to the
            ' even value 370. A Height of 0 makes the Double quotient infinite, and the conversion
            ' then throws OverflowException.
            leadMain(bytDummy).Width = 741 * (551 / leadMain(bytDummy).Height)
        Next

        leadSub.Visible = False

        ' BringToFront calls apply in sequence, so the control brought forward last ends up in
        ' front. For docked controls that share a parent, WinForms lays out from the back of the
        ' z-order forward, so this order decides which control claims a form edge first.
        Panel_0.BringToFront() '2005/07/06 追加 イメージパネルをダイアログパネルより奥に持っていく
        tlbMain.BringToFront()
        TabControl.BringToFront() '2005/07/06 追加 イメージパネルをダイアログパネルより奥に持っていく
        Panel_1.BringToFront()

        ' The toolbar takes the top edge and Panel_0 the right edge before the toolbar size is
        ' read.
        tlbMain.Dock = System.Windows.Forms.DockStyle.Top
        Panel_0.Dock = System.Windows.Forms.DockStyle.Right

        ' Shorts hold the toolbar size read after docking Top; this is what the zero-width
        ' fallback restores.
        intToolBarWidth = tlbMain.Width
        intToolBarHeight = tlbMain.Height


        With Panel_0
            .Dock = System.Windows.Forms.DockStyle.Right
        End With

        With TabControl
            .Dock = System.Windows.Forms.DockStyle.Left

            ' TabControl, now docked Left, takes the toolbar's width. If that reads 0, both
            ' controls get the width, and the toolbar its height, from the values captured before
            ' TabControl was docked.
            .Width = tlbMain.Width
            If .Width = 0 Then
                .Width = intToolBarWidth
                tlbMain.Width = intToolBarWidth

                tlbMain.Height = intToolBarHeight
            End If

        End With

        With Panel_1
            .Dock = System.Windows.Forms.DockStyle.Right
        End With

        With PanelSyousai '2005/08/22 追加 部材選択一覧/器具登録一覧/図面拡大縮小パネルのサイズを明示的に設定
            .Dock = System.Windows.Forms.DockStyle.Left
            ' Both panels span the form width minus Panel_1's width. A 1024-wide form with a
            ' 300-wide Panel_1 gives 724. Me.Width is the outer width including borders, not the
            ' client width.
            .Width = Me.Width - Panel_1.Width
        End With

        With PanelKanki '2005/08/22 追加 部材選択一覧/器具登録一覧/図面拡大縮小パネルのサイズを明示的に設定
            .Dock = System.Windows.Forms.DockStyle.Left
            .Width = Me.Width - Panel_1.Width
        End With

        ' Panel_1 is brought forward once more after the two left-docked panels are configured,
        ' leaving it ahead of them in the z-order.
        Panel_1.BringToFront()


        With flexRA
            .AllowSorting = AllowSortingEnum.None
        End With

        cmbFlex.Visible = False

        ' SetFlexCombo is called with "R" and 0, and the loop right after it reads cmbFlex's
        ' items.
        Call SetFlexCombo("R", 0)

        Dim i As Short

        ' mstrDuctList joins the cmbFlex items with a pipe, so items A, B and C give "A|B|C" and
        ' an empty combo leaves "". The i > 0 test keeps a separator off the front; each Object
        ' item is turned into a string implicitly under Option Strict Off.
        mstrDuctList = ""
        For i = 0 To cmbFlex.Items.Count - 1
            If i > 0 Then mstrDuctList = mstrDuctList & "|"
            mstrDuctList = mstrDuctList & cmbFlex.Items.Item(i)
        Next i

        txtRatio.Visible = False
        lblStatic4.Visible = False

        ' Both cmdMoveZukeiAll buttons start hidden, reached through the slots filled at the top.
        For bytDummy = 0 To 1
            cmdMoveZukeiAll(bytDummy).Visible = False
        Next bytDummy

        ' flexRoom has three rows with the first two fixed. Row 0 holds headers, row 1 is a second
        ' fixed row whose column 5 gets the text set below, and row 2 is the single scrolling row.
        ' It has 33 columns.
        With flexRoom
            .Rows.Count = 3
            .Cols.Count = 33  ' 計算書.RoomIndex.SysKbn/SysType appended

            .Rows.Fixed = 2
            .Cols.Fixed = 0

            '階
            .SetData(0, 4, "階")
            '部屋名
            .SetData(0, 5, "部屋名")

            .SetData(0, 8, "面積㎡")

            .SetData(1, 5, "合計->")

            .HighLight = HighLightEnum.Always
            .SelectionMode = SelectionModeEnum.Row
            .FocusRect = FocusRectEnum.None

            ' Only columns 4, 5 and 8 get visible widths. Columns 0, 1, 3, 6, 7 and 9 to 29 are
            ' set to 0, and columns 2 and 30 to 32 keep the grid's default width.
            .Cols(4).WidthDisplay = lblDummy.Width * 2  '階
            .Cols(5).WidthDisplay = lblDummy.Width * 4.5  '部屋名
            .Cols(8).WidthDisplay = lblDummy.Width * 3  '面積

            For i = 7 To 7
                .Cols(i).WidthDisplay = 0
            Next

            For i = 9 To 29
                .Cols(i).WidthDisplay = 0
            Next

            .Cols(1).WidthDisplay = 0 'ID
            .Cols(6).WidthDisplay = 0 'フード
            .Cols(0).WidthDisplay = 0 'No
            '2014/07/11 熱源消費量見やすくする対応########################################################################
            .Cols(3).WidthDisplay = 0 'In_00
            '2016.04.13 数値を空ける######################################################
            .Cols(17).WidthDisplay = 0
            '#############################################################################
        End With

        ' The room-area display switch starts at 0 each time this setup runs.
        gintRoomAreaDisp = 0 '2012/04/26

        ' ＤＢから機器種類を取得してコンボをセット
        Call SetCodeFigureforCombo("DuctSyu", "Name", cboSyurui)
        ' cboSyurui gets the Name field and lstSyurui the Code2 field of DuctSyu. The selection
        ' below finds a saved code in lstSyurui and selects the same index in cboSyurui, so both
        ' lists must hold the same rows in the same order.
        Call SetCodeFigureforList("DuctSyu", "Code2", lstSyurui)

        ' A saved value that is blank after Trim selects index 0, and an empty combo then throws
        ' ArgumentOutOfRangeException. Otherwise the untrimmed saved value is compared with each
        ' code; a match at lstSyurui index 2 selects cboSyurui index 2. If nothing matches, the
        ' loop ends and SelectedIndex stays as it was.
        If Trim(gIni.strDuctSyurui) = "" Then
            cboSyurui.SelectedIndex = 0
        Else
            Dim m As Short
            For m = 0 To lstSyurui.Items.Count - 1
                If gIni.strDuctSyurui = lstSyurui.Items.Item(m) Then
                    cboSyurui.SelectedIndex = m
                    Exit For
                End If
            Next
        End If

        ' 1999.10.22 ADD------------ Start
        ' 機器種類コンボボックスのスタイル
        ' 名前のみ表示、直接入力不可
        With cboSyurui
            ' DropDownList allows only picking an existing entry; nothing can be typed into the
            ' box.
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        ' ---------------------- End ----------

        ' 1999.10.25 ADD-------------------------- Start
        With cboSiyou
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        ' ------------------------------------------------------ End ----------

        With cboPlanName
            ' cboPlanName also allows picking only and starts hidden.
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Visible = False
        End With

        '-- 2003/06/04 : ADD START
        If gIni.intSplitterDistance = 0 Then
            ' A stored distance of 0 is replaced by 114 in gIni itself, so any later read of
            ' gIni.intSplitterDistance gets 114.
            gIni.intSplitterDistance = 114
        End If
        '-- 2003/06/04 : ADD END

        'スプリッタースイッチ
        mintSplitterSw = 1 '初期系統一覧画面表示

        ' Horizontal orientation stacks Panel1 above Panel2, so SplitterDistance is Panel1's
        ' height. The stored distance must fit the minimum sizes: in a container 400 pixels high,
        ' with a 10-pixel splitter and minimums of 55 and 100, it has to lie between 55 and 290.
        With splitList
            .Orientation = System.Windows.Forms.Orientation.Horizontal
            .BorderStyle = BorderStyle.Fixed3D

            .SplitterWidth = 10
            .Panel1MinSize = 55
            .Panel2MinSize = 100
            .SplitterDistance = gIni.intSplitterDistance '2003/05/30

            ' flexSystem stretches from its Top to the bottom of Panel1. With the default distance
            ' of 114 and a Top of 20, its height is 94.
            flexSystem.Height = splitList.Panel1.Height - flexSystem.Top

            ' Eco mode 1 shows cboSiyou, cmdSiyou and cmdPesesInfo and moves lblStatic2,
            ' cmdScale_S and flexSymbol to fixed positions. Any other value hides those three
            ' controls and lines up the moved controls with chkKikiListPesWaku instead. Both
            ' branches then size flexSymbol to reach the bottom of Panel2.
            If gIni.intEcoMode = 1 Then
                cboSiyou.Visible = True
                cmdSiyou.Visible = True
                cmdPesesInfo.Visible = True
                flexSymbol.Top = 102
                lblStatic2.Top = 80
                cmdScale_S.Top = 78
                flexSymbol.Height = splitList.Panel2.Height - flexSymbol.Top

                ' Inside this branch intEcoMode is already 1, so cmdPesesInfo stays visible only
                ' when intCustomer and intEigyou are both 0. This overrides the True given just
                ' before.
                If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
                    cmdPesesInfo.Visible = True
                Else
                    cmdPesesInfo.Visible = False
                End If
            Else
                cboSiyou.Visible = False
                cmdSiyou.Visible = False
                cmdPesesInfo.Visible = False

                '２４' 図面拡大縮小・事務所パース情報ボタンを基準点に合わせる
                lblStatic2.Top = chkKikiListPesWaku.Top
                ' For example, chkKikiListPesWaku.Top of 80 puts lblStatic2 at 80 and cmdScale_S
                ' at 78. With a 23-pixel cmdScale_S, flexSymbol then starts at 104.
                cmdScale_S.Top = chkKikiListPesWaku.Top - 2
                flexSymbol.Top = cmdScale_S.Top + cmdScale_S.Height + 3

                '２４' 器具表一覧の底基準に合わせる
                flexSymbol.Height = splitList.Panel2.Height - flexSymbol.Top
            End If
        End With

        ' Each pair of D label rows reads blank, "≦", blank, blank, and the fourth label is made
        ' blue before it has any text.
        lblD1_0.Text = ""
        lblD2_0.Text = "≦"
        lblD3_0.Text = ""
        lblD4_0.ForeColor = Color.Blue
        lblD4_0.Text = ""
        lblD1_1.Text = ""
        lblD2_1.Text = "≦"
        lblD3_1.Text = ""
        lblD4_1.ForeColor = Color.Blue
        lblD4_1.Text = ""

        ' The frame caption is set in code rather than kept from the designer.
        fraRASA.Text = "合否判定切替"

        ' cboFD allows picking only, holds two entries and starts on index 0. As with the other
        ' combos here, Add appends without clearing first.
        cboFD.DropDownStyle = ComboBoxStyle.DropDownList
        cboFD.Items.Add("FDなし")
        cboFD.Items.Add("FDあり")
        cboFD.SelectedIndex = 0


        lblScalePlanning.Visible = False
        lblStaticScale.Visible = False
        lblScalePlanning2.Visible = False
        lblStaticScale2.Visible = False
        ' fraMess is placed at fixed coordinates, Left 294 and Top 250, within its container.
        fraMess.Top = 250
        fraMess.Left = 294

        ' chkKikiListPes always starts unchecked. In eco mode 1 it and its frame are shown, and it
        ' is disabled when L_W.PlanGroupNo is 1; in any other mode both are hidden.
        With chkKikiListPes
            .Checked = False
            If gIni.intEcoMode = 1 Then
                .Visible = True
                chkKikiListPesWaku.Visible = True
                If L_W.PlanGroupNo = 1 Then
                    .Enabled = False
                Else
                    .Enabled = True
                End If
            Else
                .Visible = False
                chkKikiListPesWaku.Visible = False
            End If
        End With

        ' 変更する場合はＳＷ切替のコード変更必要のこと
        lstFloor0(0) = lstFloor0_0
        ' lstFloor0, lstRoom0, lstRoomID0 and lstRoomIDNew each take six slots, 0 to 5, filled in
        ' suffix order.
        lstFloor0(1) = lstFloor0_1
        lstFloor0(2) = lstFloor0_2
        lstFloor0(3) = lstFloor0_3
        lstFloor0(4) = lstFloor0_4
        lstFloor0(5) = lstFloor0_5

        ' 変更する場合はＳＷ切替のコード変更必要のこと
        lstRoom0(0) = lstRoom0_0
        lstRoom0(1) = lstRoom0_1
        lstRoom0(2) = lstRoom0_2
        lstRoom0(3) = lstRoom0_3
        lstRoom0(4) = lstRoom0_4
        lstRoom0(5) = lstRoom0_5

        ' 変更する場合はＳＷ切替のコード変更必要のこと
        lstRoomID0(0) = lstRoomID0_0
        lstRoomID0(1) = lstRoomID0_1
        lstRoomID0(2) = lstRoomID0_2
        lstRoomID0(3) = lstRoomID0_3
        lstRoomID0(4) = lstRoomID0_4
        lstRoomID0(5) = lstRoomID0_5

        ' 変更する場合はＳＷ切替のコード変更必要のこと
        lstRoomIDNew(0) = lstRoomIDNew_0
        lstRoomIDNew(1) = lstRoomIDNew_1
        lstRoomIDNew(2) = lstRoomIDNew_2
        lstRoomIDNew(3) = lstRoomIDNew_3
        lstRoomIDNew(4) = lstRoomIDNew_4
        lstRoomIDNew(5) = lstRoomIDNew_5

        mintHeightDisplay = flexDuctB.Rows(0).HeightDisplay

        ' 変更する場合はＳＷ切替のコード変更必要のこと
        optApplyKbn(0) = optApplyKbn_0
        ' optApplyKbn takes seven slots, 0 to 6, and the loop right after indexes 2 to 6, so these
        ' copies must come first.
        optApplyKbn(1) = optApplyKbn_1
        optApplyKbn(2) = optApplyKbn_2
        optApplyKbn(3) = optApplyKbn_3
        optApplyKbn(4) = optApplyKbn_4
        optApplyKbn(5) = optApplyKbn_5
        optApplyKbn(6) = optApplyKbn_6

        ' 主幹チェック結果に関する 空気清浄又は滅菌能力有（値:2)と無（値:4)を表示しないよう修正
        ' 2002.03.06
        For i = 2 To 6
            ' Only options 0 and 1 stay enabled; 2 to 6 are disabled, so the user cannot pick
            ' them.
            optApplyKbn(i).Enabled = False
        Next i

        ' 変更する場合はＳＷ切替のコード変更必要のこと
        lblTitle1(0) = lblTitle1_0
        ' lblTitle1 through lblTitle4 and lblHantei1 through lblHantei3 each take six slots, 0 to
        ' 5, in suffix order.
        lblTitle1(1) = lblTitle1_1
        lblTitle1(2) = lblTitle1_2
        lblTitle1(3) = lblTitle1_3
        lblTitle1(4) = lblTitle1_4
        lblTitle1(5) = lblTitle1_5

        lblTitle2(0) = lblTitle2_0
        lblTitle2(1) = lblTitle2_1
        lblTitle2(2) = lblTitle2_2
        lblTitle2(3) = lblTitle2_3
        lblTitle2(4) = lblTitle2_4
        lblTitle2(5) = lblTitle2_5

        lblTitle3(0) = lblTitle3_0
        lblTitle3(1) = lblTitle3_1
        lblTitle3(2) = lblTitle3_2
        lblTitle3(3) = lblTitle3_3
        lblTitle3(4) = lblTitle3_4
        lblTitle3(5) = lblTitle3_5

        lblTitle4(0) = lblTitle4_0
        lblTitle4(1) = lblTitle4_1
        lblTitle4(2) = lblTitle4_2
        lblTitle4(3) = lblTitle4_3
        lblTitle4(4) = lblTitle4_4
        lblTitle4(5) = lblTitle4_5

        lblHantei1(0) = lblHantei1_0
        lblHantei1(1) = lblHantei1_1
        lblHantei1(2) = lblHantei1_2
        lblHantei1(3) = lblHantei1_3
        lblHantei1(4) = lblHantei1_4
        lblHantei1(5) = lblHantei1_5

        ' 変更する場合はＳＷ切替のコード変更必要のこと
        lblHantei2(0) = lblHantei2_0
        lblHantei2(1) = lblHantei2_1
        lblHantei2(2) = lblHantei2_2
        lblHantei2(3) = lblHantei2_3
        lblHantei2(4) = lblHantei2_4
        lblHantei2(5) = lblHantei2_5

        ' 変更する場合はＳＷ切替のコード変更必要のこと
        lblHantei3(0) = lblHantei3_0
        lblHantei3(1) = lblHantei3_1
        lblHantei3(2) = lblHantei3_2
        lblHantei3(3) = lblHantei3_3
        lblHantei3(4) = lblHantei3_4
        lblHantei3(5) = lblHantei3_5

        ' Only the second judgement panel is shown at start.
        panHantei_0.Visible = False     ' 2003/09/26
        panHantei_1.Visible = True      ' 2003/09/26

        '２２/５' 判定表示用VC(SA)ラベル追加
        lblVC_2.Text = ""
        ' The VC and conformity labels start empty but visible, so nothing shows until other code
        ' sets their text.
        lblVC_3.Text = ""
        lblTekigou_1.Text = ""

        '２２/５' 判定表示ラベル追加
        lblKanki_3.Visible = True
        lblKanki_5.Visible = False
        lblKekka_3.Visible = True
        lblKekka_4.Visible = True
        lblKekka_5.Visible = True

        '２２' 判定表示用VC(SA)ラベル追加
        lblVC_2.Visible = True
        lblVC_3.Visible = True
        lblTekigou_1.Visible = True

        '２１' 判定コメント表示を非表示に
        lblComment.Visible = False

        '２８' 判定表示項目の連動計算対応
        With lblKankiMes_1
            .Text = ""
            .Visible = False
        End With

        ' The background combo is hidden and the up-down control takes its place on screen.
        cboDispBackground.Visible = False
        With DispBackgroundUpDown
            .Visible = True
            ' Minimum and Maximum are set before Value, so 0 is already inside the range when it
            ' is assigned. With steps of 25 the arrows move through 0, 25, 50, 75 and 100.
            ' ReadOnly blocks typing, so only the arrows and code can change it.
            .Minimum = 0
            .Maximum = 100
            .Increment = 25
            .Value = 0
            .ReadOnly = True
        End With

        With cmdLocal
            .Visible = False
        End With

        With cmdEne
            ' cmdEne uses the same Left as cmdLocal and sits 50 pixels below it; both start
            ' hidden.
            .Left = cmdLocal.Left
            .Top = cmdLocal.Top + 50
            .Visible = False
        End With

        '２１' 追加計算用追加部屋機器一覧 flexRoomKコントロール追加
        With flexRoomK
            ' flexRoomK has 10 rows with row 0 fixed, leaving nine data rows, and 50 columns
            ' raised by two to 52, with column 0 fixed as a row header. Cell selection lets single
            ' cells be picked rather than whole rows.
            .Rows.Count = 10
            .Cols.Count = 50
            .Cols.Count += 2                    'VB6 3 -> 5
            .Rows.Fixed = 1
            .Cols.Fixed = 1
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
            .Styles.Focus.BackColor = Color.Lavender
            .Styles.Editor.BackColor = Color.Lavender

            ' Captions are set for columns 0 to 49, and columns 50 and 51 get none. Columns 0 and
            ' 13 use vbCrLf for two-line captions, which the taller header row set at the end of
            ' this block makes room for.
            .Cols(0).Caption = "　部屋" & vbCrLf & "　番号"
            .Cols(1).Caption = "ID"
            .Cols(2).Caption = "IDSub"
            .Cols(3).Caption = "　　階数"

            .Cols(4).Caption = "　　部屋名"

            .Cols(5).Caption = ""
            .Cols(6).Caption = "(フード)"

            '２８' 階/部屋名の隠し定数項目CalcCode,CalcNoSub
            .Cols(7).Caption = "CalcCode"
            .Cols(8).Caption = "CalcNoSub"

            .Cols(9).Caption = "　　計算方法"

            '２１/５' 判定表示用隠し定数項目 面積、部屋高さ、部屋容量）
            .Cols(10).Caption = "RoomArea" '2014/07/11 熱源消費量見やすくする対応
            '２１/２' 隠し定数項目 部屋高さ
            .Cols(11).Caption = "RoomHeight" '2014/07/11 熱源消費量見やすくする対応
            '２１/２' 隠し定数項目 部屋容量
            .Cols(12).Caption = "RoomCapacity" '2014/07/11 熱源消費量見やすくする対応

            .Cols(13).Caption = "必要有効換気量" & vbCrLf & "　　　(m3/h)" '2014/07/11 熱源消費量見やすくする対応
            .Cols(14).Caption = "　備　考" '2014/07/11 熱源消費量見やすくする対応

            ' 1999.11.11 using in FDCAL Modeless
            ' 追加部屋機器一覧のフード対応 Oct.22.1999
            .Cols(15).Caption = "RoomID"
            .Cols(16).Caption = "FloorID"
            .Cols(17).Caption = "HontID"
            .Cols(18).Caption = "BuzaiID"
            .Cols(19).Caption = "HoodID"
            .Cols(20).Caption = "HoodIDSub"
            .Cols(21).Caption = "HoodCode"
            .Cols(22).Caption = "HoodArea"
            .Cols(23).Caption = "HoodV"
            .Cols(24).Caption = "ToolID"
            .Cols(25).Caption = "ToolName"
            .Cols(26).Caption = "CalcSelect"

            ' 外部/内部計算定数追加 Oct.26.1999
            .Cols(27).Caption = "In_0" '2014/07/11 熱源消費量見やすくする対応
            .Cols(28).Caption = "In_1" '2014/07/11 熱源消費量見やすくする対応######
            .Cols(29).Caption = "In_2" '2014/07/11 熱源消費量見やすくする対応######
            .Cols(30).Caption = "In_3" '2014/07/11 熱源消費量見やすくする対応######
            .Cols(31).Caption = "In_4" '2014/07/11 熱源消費量見やすくする対応######
            .Cols(32).Caption = "In_5" '2014/07/11 熱源消費量見やすくする対応######
            .Cols(33).Caption = "In_6" '2014/07/11 熱源消費量見やすくする対応######
            .Cols(34).Caption = "In_7" '2014/07/11 熱源消費量見やすくする対応######
            .Cols(35).Caption = "In_8" '2014/07/11 熱源消費量見やすくする対応######
            .Cols(36).Caption = "In_9" '2014/07/11 熱源消費量見やすくする対応######
            .Cols(37).Caption = "In_10" '2015/03/19 INカラム増やし########################################################################
            .Cols(38).Caption = "In_11" '2015/03/19 INカラム増やし########################################################################
            .Cols(39).Caption = "In_12" '2015/03/19 INカラム増やし########################################################################
            .Cols(40).Caption = "In_13" '2015/03/19 INカラム増やし########################################################################
            .Cols(41).Caption = "In_14" '2015/03/19 INカラム増やし########################################################################
            .Cols(42).Caption = "In_15" '2015/03/19 INカラム増やし########################################################################
            .Cols(43).Caption = "In_16" '2015/03/19 INカラム増やし ２,３,４台目の局所換気  ########################################################################
            .Cols(44).Caption = "In_17"
            .Cols(45).Caption = "In_18"
            .Cols(46).Caption = "In_19"

            .Cols(47).Caption = "RASA_Sw" '2014/12/08 複数対応
            .Cols(48).Caption = "KikiQ_Effect" '2015.03.27 追加 機器Q風量(RS適用風量)を計算に組み込む
            .Cols(49).Caption = "Judge_Sw" '2016.03.11 追加 機器Q風量(RS適用風量)チェック有無

            ' Widths here are fixed pixels, not lblDummy multiples. Columns 0, 3, 4, 5, 6, 9, 13
            ' and 14 are shown, and every other column up to 49 is zero width.
            .Cols(0).WidthDisplay = 60
            .Cols(1).WidthDisplay = 0
            .Cols(2).WidthDisplay = 0
            .Cols(3).WidthDisplay = 150
            .Cols(4).WidthDisplay = 180
            .Cols(5).WidthDisplay = 30
            .Cols(6).WidthDisplay = 80
            .Cols(7).WidthDisplay = 0
            .Cols(8).WidthDisplay = 0
            .Cols(9).WidthDisplay = 150
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = 0
            .Cols(12).WidthDisplay = 0
            .Cols(13).WidthDisplay = 120
            .Cols(14).WidthDisplay = 60
            .Cols(15).WidthDisplay = 0
            .Cols(16).WidthDisplay = 0
            .Cols(17).WidthDisplay = 0
            .Cols(18).WidthDisplay = 0
            .Cols(19).WidthDisplay = 0
            .Cols(20).WidthDisplay = 0
            .Cols(21).WidthDisplay = 0
            .Cols(22).WidthDisplay = 0
            .Cols(23).WidthDisplay = 0
            .Cols(24).WidthDisplay = 0
            .Cols(25).WidthDisplay = 0
            .Cols(26).WidthDisplay = 0
            .Cols(27).WidthDisplay = 0
            .Cols(28).WidthDisplay = 0
            .Cols(29).WidthDisplay = 0
            .Cols(30).WidthDisplay = 0
            .Cols(31).WidthDisplay = 0
            .Cols(32).WidthDisplay = 0
            .Cols(33).WidthDisplay = 0
            .Cols(34).WidthDisplay = 0
            .Cols(35).WidthDisplay = 0
            .Cols(36).WidthDisplay = 0
            .Cols(37).WidthDisplay = 0
            .Cols(38).WidthDisplay = 0
            .Cols(39).WidthDisplay = 0
            .Cols(40).WidthDisplay = 0
            .Cols(41).WidthDisplay = 0
            .Cols(42).WidthDisplay = 0
            .Cols(43).WidthDisplay = 0
            .Cols(44).WidthDisplay = 0
            .Cols(45).WidthDisplay = 0
            .Cols(46).WidthDisplay = 0
            .Cols(47).WidthDisplay = 0
            .Cols(48).WidthDisplay = 0
            .Cols(49).WidthDisplay = 0
            '2014/07/11 熱源消費量見やすくする対応########################################################################
            .Cols(13).DataType = GetType(Single)
            .Cols(13).Format = "#.#0"

            '###############################################################################

            For i = 0 To .Cols.Count - 1
                .AllowSorting = AllowSortingEnum.None
            Next

            For i = 0 To .Cols.Count - 1
                .AllowEditing = False
            Next

            'マザーコントロールのHeightメンバを保存
            mintHeightDisplay = .Rows(0).HeightDisplay

            'マザーコントロールのHeightメンバを調整
            .Rows(0).HeightDisplay = mintHeightDisplay * 2 - 6 '2002.04.15

        End With

        '２１' 局所計算用条件一覧のコントロール追加 Oct.20.1999
        With flexLocal
            ' flexLocal and flexLocalBak get the same 1-row, 21-column shape, and flexLocalKiki
            ' gets 10 rows and 35 columns. None of them gets headers or widths here.
            .Rows.Count = 1
            .Cols.Count = 21
        End With
        With flexLocalBak
            .Rows.Count = 1
            .Cols.Count = 21
        End With
        With flexLocalKiki
            .Rows.Count = 10
            .Cols.Count = 35
        End With

        With lblStatic1
            .Text = "品番一覧："
        End With

        With KigouRatioUpDown
            ' NumericUpDown raises Value to a new Minimum, so any Value below 30 becomes 30. Steps
            ' of 10 then run 30, 40 and so on up to 1000.
            .Minimum = 30
            .Maximum = 1000
            .Increment = 10
        End With

        lblDC_chk.Visible = False
        ' lblSP_chk takes lblDC_chk's Left and sits 8 pixels above it, and both start hidden.
        With lblSP_chk
            .Left = lblDC_chk.Left
            .Top = lblDC_chk.Top - 8
            .Visible = False
        End With

        '２３' 部材一覧非表示フレックスグリッドカラム追加(GL:2148)
        With flexBuzai_Hitu2
            ' flexBuzai_Hitu2 has 14 columns, with the header row and column 0 fixed. Column 0 is
            ' zero width, captions cover 0 to 9, and columns 10 to 13 are hidden and uncaptioned.
            .Rows.Count = 1
            .Cols.Count = 14
            .Rows.Fixed = 1
            .Cols.Fixed = 1

            .Cols(0).Caption = ""
            .Cols(1).Caption = "SyuCode"
            .Cols(2).Caption = "部材種類"
            .Cols(3).Caption = "選択"
            .Cols(4).Caption = "部材品番"
            .Cols(5).Caption = "形式"
            .Cols(6).Caption = "必要台数"
            .Cols(7).Caption = "単価"
            .Cols(8).Caption = "Bu_Flg"
            .Cols(9).Caption = "SyuCode2"

            .Cols(0).WidthDisplay = 0
            .Cols(1).WidthDisplay = 0
            ' With a 20-pixel lblDummy, the visible columns 2 to 7 come out at 200, 60, 160, 320,
            ' 60 and 100 pixels.
            .Cols(2).WidthDisplay = lblDummy.Width * 10
            .Cols(3).WidthDisplay = lblDummy.Width * 3
            .Cols(4).WidthDisplay = lblDummy.Width * 8
            .Cols(5).WidthDisplay = lblDummy.Width * 16
            .Cols(6).WidthDisplay = lblDummy.Width * 3
            .Cols(7).WidthDisplay = lblDummy.Width * 5
            .Cols(8).WidthDisplay = 0
            .Cols(9).WidthDisplay = 0
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = 0
            .Cols(12).WidthDisplay = 0
            .Cols(13).WidthDisplay = 0

            ' RowRange selection lets a contiguous block of rows be selected.
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange

            .Styles.Focus.BackColor = Color.Lavender
            .Styles.Editor.BackColor = Color.Lavender
            ' ScrollByRowColumn scrolls in whole rows and columns, and AlwaysVisible keeps both
            ' scrollbars shown even when nothing overflows.
            .ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.ScrollByRowColumn Or C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
            .AllowSorting = AllowSortingEnum.None
            .AllowEditing = False
            ' A Boolean column is drawn as check boxes. Since AllowEditing is off, a click does
            ' not toggle them; only code changes their values.
            .Cols(3).DataType = GetType(Boolean)
            For i = 0 To .Cols.Count - 1
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            Next

        End With

        ' Returns the cursor to normal once every control has been prepared.
        Cursor = Windows.Forms.Cursors.Default

    End Sub

End Class
