' Sets up the main plan-drawing form and prepares each drawing page for editing.
' InitiailizeControl binds control arrays, calls the database-open routines, lays out the room and
' duct-material grids and fills the size, ratio and background pickers. Throughout, L_W.PlanNo
' below 50 selects the room-grid layout and 50 or more the duct-material layout. DisplayPage then
' sets the window title, scale and drawing mode and focuses whichever grid that rule left visible.
' SetException records red rectangles in mcolZukeisEdit2Area, and ProcessPageInEditCommon clears
' the current drawing's bitmap and, when mcolZukeis has no type-4 figure yet, loads the drawing's
' background file and adds it as one, scaled to fit the page.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports EFanPlanPh09.basFunctions
Imports EFanPlanPh09.basZumen
Imports EFanPlanPh09.basFigure
Imports EFanPlanPh09.basFanPlanning
Imports Microsoft.VisualBasic
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'プラン№選択時：プラン№表示変更フラグ

    Private Sub InitiailizeControl()

        ' The wait cursor stays until the last line of this method restores the default, so it
        ' covers the database opens and all grid setup.
        Cursor = Cursors.WaitCursor

        ' KeyPreview lets the form receive key events before the focused control does.
        KeyPreview = True

        ' Copies designer controls into arrays so later code can address them by index;
        ' ProcessPageInEditCommon picks leadMain by drawing number minus one.
        leadMain(0) = leadMain_0
        leadMain(1) = leadMain_1
        leadMain(2) = leadMain_2
        leadMain(3) = leadMain_3
        cmdMoveZukeiAll(0) = cmdMoveZukeiAll_0
        cmdMoveZukeiAll(1) = cmdMoveZukeiAll_1

        optHanreiDisp(0) = optHanreiDisp_0
        optHanreiDisp(1) = optHanreiDisp_1

        ' 10000 ms is ten seconds; the timer is left stopped here, so auto-save runs only once
        ' other code starts it.
        With AutoSaveTimer
            .Interval = 10000
            .Stop()

        End With

        stbMain.Items(1).Text = ""
        ' The database-open calls come before any grid, combo or title work in this form.
        Call OpenMstDB()
        '###ADD 2014/02/14 ----------START
        Call OpenAutoPESDB()
        Call OpenAutoSPDB()
        '###ADD 2014/02/14 ----------END

        '部屋名編集
        With flexRoomEdit1
            ' Row 0 holds headings and row 1 the totals row marked in column 5; both are fixed,
            ' leaving one editable data row to start.
            .Rows.Count = 3
            .Cols.Count = 33

            .Rows.Fixed = 2
            .Cols.Fixed = 0

            .SetData(0, 4, "階")
            .SetData(0, 5, "部屋名")
            .SetData(0, 8, "面積㎡")
            .SetData(0, 6, "換気")
            .SetData(0, 32, "凡例")

            .SetData(1, 5, "合計->")

            ' Whole-row selection with the highlight kept even without focus, and no focus
            ' rectangle.
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None

            ' Widths are multiples of lblDummy's width, so the columns scale with that label; a
            ' label 20 wide gives the floor column 40 and the room-name column 90.
            .Cols(4).WidthDisplay = lblDummy.Width * 2
            .Cols(5).WidthDisplay = lblDummy.Width * 4.5
            .Cols(8).WidthDisplay = 0
            .Cols(6).WidthDisplay = lblDummy.Width * 2.5

            '###ADD 2014.2.17 ############ START
            .Cols(32).WidthDisplay = lblDummy.Width * 2.5
            'グリッドから畳数を削除する
            '###ADD 2014.2.17 ############ END

            .Cols(0).WidthDisplay = 0
            .Cols(3).WidthDisplay = 0
            .Cols(16).WidthDisplay = 0
            .Cols(14).WidthDisplay = 0
            .Cols(17).WidthDisplay = 0
            For i As Short = 10 To 7
                .Cols(i).WidthDisplay = 0
            Next
            ' Apart from columns 4, 5, 6 and 32, every column ends up with zero width, so it stays
            ' addressable by index but takes no screen space.
            For i As Short = 9 To 29
                .Cols(i).WidthDisplay = 0
            Next
            .Cols(1).WidthDisplay = 0
            .Cols(0).WidthDisplay = 0
            .Cols(2).WidthDisplay = 0
            .Cols(7).WidthDisplay = 0
            .Cols(30).WidthDisplay = 0
            .Cols(31).WidthDisplay = 0

            ' The room grid and the duct-material grid are shown exclusively of each other by the
            ' same PlanNo test.
            If L_W.PlanNo < 50 Then
                .Visible = True
            Else
                .Visible = False
            End If
            '--------------
        End With

        '付属様式編集
        With flexDuctBuzaiEdit1
            ' One fixed heading row and one data row; columns 0 and 3 are hidden, leaving number,
            ' type name and legend on screen.
            .Rows.Count = 2
            .Cols.Count = 5

            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, 1, "№")
            .SetData(0, 2, "種類名")
            .SetData(0, 4, "凡例")

            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns

            .Cols(0).WidthDisplay = 0
            .Cols(1).WidthDisplay = lblDummy.Width * 2
            .Cols(2).WidthDisplay = lblDummy.Width * 7
            .Cols(3).WidthDisplay = 0
            .Cols(4).WidthDisplay = lblDummy.Width * 2.5

            If L_W.PlanNo < 50 Then
                .Visible = False
            Else
                .Visible = True
            End If
            '--------------
        End With

        txtLabelBoxCaption.ReadOnly = True
        txtLabelBoxCaption.Text = ""

        ' The delete and rotate buttons start disabled.
        With tlbMain
            .Items.Item("Delete").Enabled = False
            .Items.Item("RotateL").Enabled = False
            .Items.Item("RotateL45").Enabled = False
            .Items.Item("RotateR45").Enabled = False
            .Items.Item("RotateR").Enabled = False
        End With

        ' The upper bound is GetUpperBound(0) - 1. Width is derived from height in a 741:551
        ' ratio; a height of 300 gives 300 * 741 / 551 = 403.4, which CInt rounds to 403.
        For i As Short = 0 To leadMain.GetUpperBound(0) - 1

            With leadMain(i)

                .Appearance = 0
                .BorderStyle = 0
                .TabStop = False

                .FrameThickness = 0
                .Dock = DockStyle.None
                .Width = CInt(.Height * 741 / 551)

            End With
        Next

        With leadSub

            .Visible = False

        End With

        ' Three background display choices are added, but the combo is hidden further down and
        ' DispBackgroundUpDown is shown instead.
        With cboDispBackground
            .Items.Add("通常")
            .Items.Add("一時、薄く表示する")
            .Items.Add("一時、非表示にする")
        End With

        If L_W.ZumenCnt > 1 Then
            '###CHG 2018/8/7 図面名の非表示を無くす

            With TabControl
                If L_W.ZumenCnt = 1 Then
                    .TabPages(1).Text = ""
                    .TabPages(2).Text = ""
                    .TabPages(3).Text = ""

                End If
                If L_W.ZumenCnt = 2 Then
                    .TabPages(2).Text = ""
                    .TabPages(3).Text = ""
                End If
                If L_W.ZumenCnt = 3 Then
                    .TabPages(3).Text = ""
                End If
            End With
            '###CHG 2018/8/7 図面名の非表示を無くす END
        End If

        If L_W.PlanNo < 50 Then
            cmdLabelPaste_2.Enabled = True
        Else
            cmdLabelPaste_2.Enabled = True
        End If


        '効率的設計：非表示設定
        tlbMain.Items("SymbolFan").Visible = False
        tlbMain.Items("SymbolFan2").Visible = False
        tlbMain.Items("SymbolFan4").Visible = False
        tlbMain.Items("SymbolFan5").Visible = False
        tlbMain.Items("SymbolFan6").Visible = False
        tlbMain.Items("SymbolFan7").Visible = False
        tlbMain.Items("SymbolFan8").Visible = False
        tlbMain.Items("Box").Visible = False
        tlbMain.Items("Box2").Visible = False
        lblStatic7_1.Visible = False
        txtRatio.Visible = False
        cmdMoveZukeiAll_0.Visible = False
        With cmdFileOpen_0
            .Width = cmdComment.Width
            .Height = cmdComment.Height
        End With
        cmdMoveZukeiAll_1.Visible = False

        ' The delete-all button takes cmdComment's left edge and width; its vertical position then
        ' depends on PlanNo: it moves down by its own height for the room layout, or sits 2 pixels
        ' above the duct-material grid otherwise.
        With cmdDeleteZukeiAll
            .Text = "シンボル全削除"
            .Left = cmdComment.Left
            .Width = cmdComment.Width
        End With
        If L_W.PlanNo < 50 Then
            cmdDeleteZukeiAll.Top = cmdDeleteZukeiAll.Top + cmdDeleteZukeiAll.Height
        Else
            lblStatic7_0.Visible = False
            cmdDeleteZukeiAll.Top = flexDuctBuzaiEdit1.Top - cmdDeleteZukeiAll.Height - 2
        End If

        ' The panel is disabled; in both branches option 0 is checked and gintHanreiDisp reset to
        ' 0, and only the panel's visibility follows PlanNo.
        With panHanreiDisp
            .Enabled = False

            If L_W.PlanNo < 50 Then
                .Visible = False
                optHanreiDisp(0).Checked = True
                '効率的設計：凡例表示状態
                gintHanreiDisp = 0
            Else
                .Visible = True
                optHanreiDisp(0).Checked = True
                '効率的設計：凡例表示状態
                gintHanreiDisp = 0
            End If

        End With
        ''###ADD 2013.11.18 END

        For i As Int32 = 0 To 3
            ' Four drawings are listed, 図面1 to 図面4, each with a matching legend-table entry, and
            ' each drawing's intHanreiDispFlg is cleared.
            lstTagName_0.Items.Add("図面" & CStr(i + 1))
            lstTagName_1.Items.Add("図面" & CStr(i + 1) & "：凡例表")
            intHanreiDispFlg(i) = 0
        Next

        chkBackground.Text = "客先用プラン図の固定領域を一時、表示する。"
        ' Symbol ratio ranges from 30 to 1000 in steps of 10, starting at 100.
        With KigouRatioUpDown
            .Minimum = 30
            .Maximum = 1000
            .Increment = 10
            .Value = 100
        End With

        mintFormStart = 1


        'ベンチレータサイズ
        With cboVentSize
            ' cboVentSize and lstVentSize hold the same twelve sizes in the same order, one with a
            ' percent sign and one as bare numbers, so one index maps to both; index 2 selects 100
            ' in each.
            .Items.Clear()
            .Items.Add("40%")
            .Items.Add("70%")
            .Items.Add("100%")
            .Items.Add("200%")
            .Items.Add("300%")
            .Items.Add("400%")
            .Items.Add("500%")
            .Items.Add("600%")
            .Items.Add("700%")
            .Items.Add("800%")
            .Items.Add("900%")
            .Items.Add("1000%")
            .SelectedIndex = 2
        End With
        With lstVentSize
            .Visible = False
            .Items.Clear()
            .Items.Add("40")
            .Items.Add("70")
            .Items.Add("100")
            .Items.Add("200")
            .Items.Add("300")
            .Items.Add("400")
            .Items.Add("500")
            .Items.Add("600")
            .Items.Add("700")
            .Items.Add("800")
            .Items.Add("900")
            .Items.Add("1000")
            .SelectedIndex = 2
        End With


        cboDispBackground.Visible = False

        ' Steps are 0, 25, 50, 75 and 100; ReadOnly means the value changes only through the
        ' arrows.
        With DispBackgroundUpDown
            .Visible = True
            .Minimum = 0
            .Maximum = 100
            .Increment = 25
            .Value = 0
            .ReadOnly = True
        End With

        'MstHinAutoの読み込み
        Call SetCodeFigureforCombo("DuctColorMode", "Name", cboDuctColor)
        ' The duct colour combo and its label appear only with the duct-material layout.
        If L_W.PlanNo < 50 Then
            cboDuctColor.Visible = False
            lblDuctColor.Visible = False
        Else
            cboDuctColor.Visible = True
            lblDuctColor.Visible = True

        End If
        'パネルセンター
        stbMain.Items(2).Text = "　　"
        stbMain.Items(4).Text = "　　"
        stbMain.Items(5).Text = " ｺﾋﾟｰ解除 "
        Call Vent_Kaizyo()
        Cursor = Cursors.Default

    End Sub

    'ページ表示の共通処理
    Public Sub DisplayPage()

        '申請用プラン図編集

        '2005/05/27重複回避
        Text = "V-upⅢ いい換気プラン - 申請用プラン図編集"
        '##ADD 2011/06
        Text = Text & " - (" & L_W.KanriNo & ")"
        ' The title is built in pieces: the fixed base text, the management number in parentheses,
        ' then the project name only if it is not blank after trimming.
        If Trim(L_W.Kenmei) <> "" Then Text = Text & " - " & L_W.Kenmei
        ' In eco mode the title also gets the frequency and the ACH group name.
        If gIni.intEcoMode = 1 Then
            Text = Text & " - " & L_W.Hz & "Hz"
            '##ADD 2011/09
            Dim strACH As String = "標準"
            'シリーズのACH号を所得
            If L_W.PlanGroupNo = 1 Then
                ' PlanGroupNo 1 reads from the PES connection; any other value reads from the SP
                ' connection.
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If
            ' Ordered by RecNo, and the loop below exits after one row, so the title gets
            ' GroupName from the lowest RecNo; with no matching row strACH stays "標準".
            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
            While gdbRDMstHinAuto.Read()
                strACH = Trim(gdbRDMstHinAuto.Item("GroupName").ToString)
                Exit While
            End While

            ' The reader is closed before gcmdMstHinAuto is used again.
            gdbRDMstHinAuto.Close()
            Text = Text & " - " & strACH
        End If

        '###ADD 2013.11.17
        stbMain.Items(0).Text = "【申請用プラン図編集】　プラン図を作成します。"

        chkMoveMode.Checked = False
        ' Move mode is unchecked and ChangeMode(0) applied before the scale and freehand buttons
        ' are set.
        Call ChangeMode(0)

        '###ADD 2013.11.17

        '縮尺
        CType(tlbMain.Items((gIni.intScaleType - 1)), ToolStripButton).Checked = True
        ' intScaleType counts from 1, so a value of 2 checks toolbar item 1 and passes that item
        ' to ZoomAlign.
        ZoomAlign(tlbMain.Items((gIni.intScaleType - 1)))

        'フリーハンド
        Dim intFreeHandIndex As Short
        ' Item 4 is unchecked and item 3 checked, so of these two buttons the one before index 4
        ' starts active.
        intFreeHandIndex = 4
        CType(tlbMain.Items(intFreeHandIndex), ToolStripButton).Checked = False
        CType(tlbMain.Items(intFreeHandIndex - 1), ToolStripButton).Checked = True

        If L_W.PlanNo >= 50 Then
            flexDuctBuzaiEdit1.Visible = True
            flexDuctBuzaiEdit1.Focus()
        Else
            ' intRoomRowColChg is 1 only while the room grid is shown and focused, so any handler
            ' that reads it during these two calls sees 1.
            intRoomRowColChg = 1
            flexRoomEdit1.Visible = True
            flexRoomEdit1.Focus()
            intRoomRowColChg = 0
        End If

    End Sub

    '例外図形をコレクションに設定する処理
    Private Sub SetException()

        ' Each area is a type-3 Zukei in red, with position in lngValue1/lngValue2 and size in
        ' lngValue5/lngValue6, all passed through m2b.
        Dim colTempZukei As New Zukei
        Dim lngX As Integer
        Dim lngY As Integer

        'Exception1
        colTempZukei.intType = 3
        ' The first three areas are at (20, 10) size 390 by 10, (20, 20) size 128 by 8, and (20,
        ' 260) size 390 by 27, in m2b input units.
        colTempZukei.lngValue1 = m2b(20)
        colTempZukei.lngValue2 = m2b(10)
        colTempZukei.lngValue3 = RGB(255, 0, 0)
        colTempZukei.lngValue5 = m2b(390)
        colTempZukei.lngValue6 = m2b(10)

        mcolZukeisEdit2Area.Add(colTempZukei)

        'Exception2
        colTempZukei = New Zukei
        colTempZukei.intType = 3
        colTempZukei.lngValue1 = m2b(20)
        colTempZukei.lngValue2 = m2b(20)
        colTempZukei.lngValue3 = RGB(255, 0, 0)
        colTempZukei.lngValue5 = m2b(128)
        colTempZukei.lngValue6 = m2b(8)

        mcolZukeisEdit2Area.Add(colTempZukei)

        'Exception3
        colTempZukei = New Zukei
        colTempZukei.intType = 3
        colTempZukei.lngValue1 = m2b(20)
        colTempZukei.lngValue2 = m2b(260)
        colTempZukei.lngValue3 = RGB(255, 0, 0)
        colTempZukei.lngValue5 = m2b(390)
        colTempZukei.lngValue6 = m2b(27)

        mcolZukeisEdit2Area.Add(colTempZukei)

        'Exception4
        'Exception6
        lngX = 0
        lngY = 0
        lngX = m2b(355)
        ' lngY is the top edge of layout area 1, its centre minus half its height; CenterTop1 100
        ' and Heihgt1 40 give m2b(80). lngX is fixed at m2b(355).
        lngY = m2b(LayIni.CenterTop1 - (LayIni.Heihgt1 / 2))

        '###CHG 2014/06/11 START
        If L_W.PlanNo < 50 Then
            'Exception5
            colTempZukei = New Zukei
            colTempZukei.intType = 3
            colTempZukei.lngValue1 = lngX
            colTempZukei.lngValue2 = lngY
            colTempZukei.lngValue3 = RGB(255, 0, 0)
            colTempZukei.lngValue5 = m2b(53)
            colTempZukei.lngValue6 = m2b(25)

            mcolZukeisEdit2Area.Add(colTempZukei)

            ' The second box starts 25 + 5 below the first and is 53 wide and 20 + 5 + 10 + 10 =
            ' 45 tall.
            colTempZukei = New Zukei
            colTempZukei.intType = 3
            colTempZukei.lngValue1 = lngX
            colTempZukei.lngValue2 = lngY + m2b(25) + m2b(5)
            colTempZukei.lngValue3 = RGB(255, 0, 0)
            colTempZukei.lngValue5 = m2b(53)
            colTempZukei.lngValue6 = m2b(20) + m2b(5) + m2b(10) + m2b(10)

            mcolZukeisEdit2Area.Add(colTempZukei)
        Else
            'Exception5
            colTempZukei = New Zukei
            colTempZukei.intType = 3
            colTempZukei.lngValue1 = lngX
            colTempZukei.lngValue2 = lngY
            colTempZukei.lngValue3 = RGB(255, 0, 0)
            colTempZukei.lngValue5 = m2b(53)
            colTempZukei.lngValue6 = m2b(25)

            mcolZukeisEdit2Area.Add(colTempZukei)

            colTempZukei = New Zukei
            colTempZukei.intType = 3
            colTempZukei.lngValue1 = lngX
            colTempZukei.lngValue2 = lngY + m2b(25) + m2b(5)
            colTempZukei.lngValue3 = RGB(255, 0, 0)
            colTempZukei.lngValue5 = m2b(53)
            colTempZukei.lngValue6 = m2b(20) + m2b(5) + m2b(10) + m2b(10)

            mcolZukeisEdit2Area.Add(colTempZukei)
        End If
        '###CHG 2014/06/11 END

    End Sub

    '2005/04/07 ProcessPageInto
    '2005/02/23 ProcessPageInto4
    'プラン図編集ページへ遷移する共通処理
    Public Function ProcessPageInEditCommon() As Boolean

        Dim colTempZukei As Zukei
        Dim boolExist As Boolean

        Dim sngCurrentRatio As Double

        Dim i As Short

        ' ZumenID counts from 1, so drawing 1 uses leadMain(0) and the file name in flexZumen(1,
        ' 0).
        i = L_W.ZumenID - 1
        '2005/04/11 背景フルの描画
        With leadMain(i)
            ' A new 1654 by 1169, 24-bit bitmap at resolution 100 filled white replaces whatever
            ' that drawing control showed, and clipping is set to the control's destination area.
            .CreateBitmap(1654, 1169, 24)
            .BitmapXRes = 100
            .BitmapYRes = 100
            .Fill(RGB(255, 255, 255))
            .SetDstClipRect(.DstLeft, .DstTop, .DstWidth, .DstHeight)
        End With

        ' Type 4 marks the background-image figure; if one already exists no file is loaded, so
        ' entering the page again does not add a second background.
        boolExist = False
        For Each colTempZukei In mcolZukeis
            If colTempZukei.intType = 4 Then
                boolExist = True
                Exit For
            End If
        Next colTempZukei

        If boolExist = False Then


            ' Resume Next lets a missing or unreadable file just set Err; both branches restore
            ' GoTo 0 so later errors raise normally, and on failure no background figure is added.
            On Error Resume Next

            ' Path is the work folder, the trimmed management number, then the file name from row
            ' 1, column i of flexZumen.
            leadSub.Load(gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & flexZumen(1, i).Value, 24, 1, 1)

            If Err.Number <> 0 Then
                On Error GoTo 0
            Else
                On Error GoTo 0

                '       背景貼り付け
                Dim sngBmWidth0 As Double
                Dim sngBmHeight0 As Double
                Dim intPageHeight0 As Integer
                Dim intPageWidth0 As Integer
                Dim intPageCenterTop0 As Integer
                Dim intPageCenterLeft0 As Integer

                sngBmWidth0 = leadSub.BitmapWidth
                sngBmHeight0 = leadSub.BitmapHeight

                intPageHeight0 = LayIni.Heihgt0
                intPageWidth0 = LayIni.Wide0
                intPageCenterTop0 = LayIni.CenterTop0
                intPageCenterLeft0 = LayIni.CenterLeft0
                ' The bitmap is fitted to 90% of whichever page side is tighter; page 400 by 280
                ' with a 2000 by 1000 image gives 0.18 against 0.252, so width wins and the ratio
                ' is m2b(360) / 2000.
                If intPageWidth0 * 0.9 / sngBmWidth0 < intPageHeight0 * 0.9 / sngBmHeight0 Then
                    sngCurrentRatio = m2b(CInt(intPageWidth0 * 0.9)) / sngBmWidth0
                Else
                    sngCurrentRatio = m2b(CInt(intPageHeight0 * 0.9)) / sngBmHeight0
                End If

                colTempZukei = New Zukei
                colTempZukei.intType = 4
                '2005/02/23
                colTempZukei.lngValue1 = m2tX(CInt(m2b(intPageCenterLeft0) - sngBmWidth0 * sngCurrentRatio / 2))
                colTempZukei.lngValue2 = m2tY(CInt(m2b(intPageCenterTop0) - sngBmHeight0 * sngCurrentRatio / 2))
                colTempZukei.lngValue5 = m2tW(CInt(sngBmWidth0 * sngCurrentRatio))
                colTempZukei.lngValue6 = m2tH(CInt(sngBmHeight0 * sngCurrentRatio))
                ' The figure keeps the file name and the leadSub control that holds the loaded
                ' image.
                colTempZukei.strStrings = flexZumen(1, i).Value
                colTempZukei.leadLoad = leadSub
                mcolZukeis.Add(colTempZukei)
            End If

        End If

    End Function


End Class
