' Sets up and opens the customer plan-drawing edit screen of frmMain. InitiailizeControl runs
' once: it fills the control arrays, opens the master and auto-drawing databases, lays out the
' grids, toolbar, lists and up-down controls, and then restores the normal cursor. DisplayPage
' then builds the title bar, sets the starting mode and scale, and gives focus to the room grid.
' The PlanNo threshold of 50 splits the screen into two layouts: below 50 shows the room grid, and
' 50 or above shows the duct-part grid, the legend panel and duct colours. GetPicFileForDuctBuzai
' fills a three-slot picture-file array for one part number.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports AxTalsaZa 'Lead Tools


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Public WithEvents cmdAdjust As System.Windows.Forms.Button

    ''' <summary>
    ''' The wait cursor set here stays until the last statement, so any exception raised in between
    ''' leaves it showing.
    ''' </summary>
    Private Sub InitiailizeControl()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim intCnt As Short
        Me.KeyPreview = True

        ' The indexed arrays are filled from the designer controls before any later loop or
        ' statement indexes them. leadMain needs at least four slots, leadPicturePaste three, and
        ' the others two.
        leadMain(0) = leadMain_0
        leadMain(1) = leadMain_1
        leadMain(2) = leadMain_2
        leadMain(3) = leadMain_3

        leadPicturePaste(0) = leadPicturePaste_0
        leadPicturePaste(1) = leadPicturePaste_1
        leadPicturePaste(2) = leadPicturePaste_2

        cmdMoveZukeiAll(0) = cmdMoveZukeiAll_0
        cmdMoveZukeiAll(1) = cmdMoveZukeiAll_1

        optHanreiDisp(0) = optHanreiDisp_0
        optHanreiDisp(1) = optHanreiDisp_1

        'マスターのコネクション
        basCommon.OpenMstDB()
        '自動図面編集用データベース接続(2011/04/15追加)
        basFigure.OpenAutoPESDB()
        ' Both auto-drawing databases are opened whatever the plan group, because DisplayPage
        ' picks between the PES and SP connections later by PlanGroupNo.
        basFigure.OpenAutoSPDB()

        'First Display is Setubi Kigou First
        cmdPreviewEdit_1.Visible = False

        ' The room grid has 34 columns and two fixed header rows over one data row, and row 1
        ' column 5 carries the totals label. After the widths below, only columns 4, 5, 6 and 33
        ' keep a nonzero width. The others, including the area column 8, stay in the grid at zero
        ' display width.
        With flexRoomEdit2
            .Rows.Count = 3
            .Cols.Count = 34
            .Rows.Fixed = 2
            .Cols.Fixed = 0

            .SetData(0, 4, "階")
            .SetData(0, 5, "部屋名")
            .SetData(0, 8, "面積㎡")
            .SetData(0, 6, "換気")
            .SetData(0, 33, "凡例")

            .SetData(1, 5, "合計->")

            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .FocusRect = 0

            .Cols(4).WidthDisplay = lblDummy.Width * 2
            .Cols(5).WidthDisplay = lblDummy.Width * 4.5
            .Cols(8).WidthDisplay = 0
            .Cols(6).WidthDisplay = lblDummy.Width * 2.5
            .Cols(33).WidthDisplay = lblDummy.Width * 2.5

            .Cols(0).WidthDisplay = 0
            .Cols(3).WidthDisplay = 0
            .Cols(16).WidthDisplay = 0
            .Cols(14).WidthDisplay = 0
            .Cols(17).WidthDisplay = 0

            For intCnt = 10 To 7
                .Cols(intCnt).WidthDisplay = 0
            Next

            For intCnt = 9 To 29
                .Cols(intCnt).WidthDisplay = 0
            Next
            .Cols(1).WidthDisplay = 0
            .Cols(0).WidthDisplay = 0
            .Cols(2).WidthDisplay = 0
            .Cols(7).WidthDisplay = 0
            .Cols(30).WidthDisplay = 0
            .Cols(31).WidthDisplay = 0
            .Cols(32).WidthDisplay = 0
            ' This grid is shown only when PlanNo is below 50, and the same test on
            ' flexDuctBuzaiEdit2 does the reverse, so exactly one of the two grids is visible.
            If L_W.PlanNo < 50 Then
                .Visible = True
            Else
                .Visible = False
            End If

            .ScrollBars = ScrollBars.Vertical

        End With


        '換気部材の取り込み設定_PES　第1弾 ここから
        '------------------------------------
        With flexDuctBuzaiEdit2
            ' One fixed header row and one data row. Columns 0 and 3 are kept at zero width as
            ' hidden value columns beside the number, name and legend columns.
            .Rows.Count = 2
            .Cols.Count = 5
            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, 1, "№")
            .SetData(0, 2, "種類名")
            .SetData(0, 4, "凡例")

            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus

            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .FocusRect = 0

            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns  '2008/05/19 add

            .Cols(0).WidthDisplay = 0 '非表示用
            .Cols(1).WidthDisplay = lblDummy.Width * 2
            .Cols(2).WidthDisplay = lblDummy.Width * 7
            .Cols(3).WidthDisplay = 0 '非表示用
            .Cols(4).WidthDisplay = lblDummy.Width * 2.5

            If L_W.PlanNo < 50 Then
                .Visible = False
            Else
                .Visible = True
            End If
        End With

        With txtLabelBoxCaption
            .ReadOnly = True
            .Text = ""
        End With


        For intCnt = 0 To leadPicturePaste.GetUpperBound(0) - 1
            With leadPicturePaste(intCnt)
            End With
        Next

        picLogo.Visible = False
        picCaution.Visible = False


        'First InActive
        tlbMain.Items("Delete").Enabled = False
        tlbMain.Items("RotateL").Enabled = False
        tlbMain.Items("RotateL45").Enabled = False
        tlbMain.Items("RotateR45").Enabled = False
        tlbMain.Items("RotateR").Enabled = False


        ' Each viewer in the loop gets no border or frame, is undocked and is left out of the tab
        ' order, so it can be placed by code.
        For intCnt = 0 To leadMain.GetUpperBound(0) - 1
            With leadMain(intCnt)
                .Appearance = 0
                .BorderStyle = 0
                .TabStop = False

                .FrameThickness = 0

                'Set Own Position
                .Dock = System.Windows.Forms.DockStyle.None
                ' Width becomes 741 times 551 divided by the current height, so a height of 551
                ' gives 741. Width is an integer, so the quotient is rounded on assignment under
                ' Option Strict Off.
                .Width = 741 * (551 / .Height)
            End With
        Next

        With leadSub
            .Visible = False
        End With

        'DispBackground
        With Me.cboDispBackground
            .Items.Add("通常")
            .Items.Add("一時、薄く表示する")
            .Items.Add("一時、非表示にする")
        End With

        ' Tabs 1 to 3 lose their captions when there are fewer drawings: a count of 1 blanks tabs
        ' 1, 2 and 3, and a count of 2 blanks tabs 2 and 3. A count of 4 or more keeps every
        ' caption.
        If L_W.ZumenCnt >= 1 Then
            With Me.TabControl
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
        End If

        'V5.1.0 対応_PES　第1弾 ここから
        If L_W.PlanNo < 50 Then '----- 2006/01/27 -----
            ' cmdLabelPaste_2 is enabled in both branches; only cmdSymbolPaste depends on the
            ' plan, and it is disabled for plans of 50 and above.
            cmdLabelPaste_2.Enabled = True
        Else
            cmdLabelPaste_2.Enabled = True
            cmdSymbolPaste.Enabled = False
        End If
        ' These toolbar items are looked up by key and hidden for every plan number.
        tlbMain.Items("SymbolFan").Visible = False       '排風機 
        tlbMain.Items("SymbolFan2").Visible = False       '排風機 
        tlbMain.Items("SymbolFan4").Visible = False       '排風機 
        tlbMain.Items("SymbolFan5").Visible = False
        tlbMain.Items("SymbolFan6").Visible = False
        tlbMain.Items("SymbolFan7").Visible = False
        tlbMain.Items("SymbolFan8").Visible = False
        tlbMain.Items("Box").Visible = False
        tlbMain.Items("Box2").Visible = False

        lblStatic8_3.Visible = False '縮尺,1/  V5.1.1追加_PES　第1弾
        txtRatio.Visible = False     '縮尺     V5.1.1追加_PES　第1弾

        cmdMoveZukeiAll_0.Visible = False    '全体移動        V5.1.1追加_PES　第1弾

        cmdMoveZukeiAll_1.Visible = False    '全体移動        V5.1.1追加_PES　第1弾
        With cmdDeleteZukeiAll_1
        End With

        '2016/08/15 V5.2.0 add start
        With cmdCopyZukeiAll
        End With
        '2016/08/15 V5.2.0 add end

        'V5.1.1で新設_PES　第1弾 ここから
        If L_W.PlanNo < 50 Then '----- 2006/01/27 -----
            'Nop
        Else
            lblStatic8_0.Visible = False '図面        V5.1.1追加_PES　第1弾
            ' For plans of 50 and above, the delete and copy buttons are both placed one
            ' delete-button height plus 2 pixels above the duct grid, so they share one row.
            cmdDeleteZukeiAll_1.Top = Me.flexDuctBuzaiEdit2.Top - cmdDeleteZukeiAll_1.Height - 2      'V5.1.1追加_PES　第1弾
            cmdCopyZukeiAll.Top = Me.flexDuctBuzaiEdit2.Top - cmdDeleteZukeiAll_1.Height - 2      'V5.1.1追加_PES　第1弾
        End If
        'V5.1.1で新設_PES　第1弾 ここまで


        With panHanreiDisp
            ' The legend panel starts disabled in both layouts; only its visibility depends on
            ' PlanNo. Both branches select option 0 and reset gintHanreiDisp to 0.
            .Enabled = False
            If L_W.PlanNo < 50 Then '----- 2006/01/27 -----
                .Visible = False
                optHanreiDisp(0).Checked = True
                gintHanreiDisp = 0
            Else
                .Visible = True
                optHanreiDisp(0).Checked = True
                gintHanreiDisp = 0
            End If
        End With
        'V5.1.0 対応_PES　第1弾 ここまで


        For intCnt = 0 To 3
            ' Four drawings are listed with 1-based captions, 図面1 to 図面4, while their legend flags
            ' use indexes 0 to 3.
            lstTagName_0.Items.Add("図面" & intCnt + 1)
            lstTagName_1.Items.Add("図面" & intCnt + 1 & "：凡例表")
            intHanreiDispFlg(intCnt) = 0
        Next


        'KigouRatioUpDown
        With Me.KigouRatioUpDown
            ' The symbol ratio runs from 30 to 1000 in steps of 10 and starts at 100.
            .Minimum = 30
            .Maximum = 1000
            .Increment = 10
            .Value = 100
        End With

        mintFormStart = 1

        ' cboVentSize and the hidden lstVentSize hold the same twelve sizes in the same order, one
        ' with a percent sign and one as a bare number. Index 2 in both is 100, so an index chosen
        ' in the combo names the same size in the list.
        With Me.cboVentSize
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

        With Me.lstVentSize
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
        ' The up-down replaces the hidden background combo. It is read-only, so its arrows step it
        ' through 0, 25, 50, 75 and 100.
        With Me.DispBackgroundUpDown
            .Visible = True
            .Minimum = 0
            .Maximum = 100
            .Increment = 25
            .Value = 0
            .ReadOnly = True
        End With


        'V5.1.0 対応_PES　第1弾 ここから
        'cboDuctColor コンボボックスの内容変更　（㎜口専用）

        Call SetCodeFigureforCombo("DuctColorMode", "Name", cboDuctColor)

        ' The duct colour choice and its label are shown only for plans of 50 and above.
        If L_W.PlanNo < 50 Then
            cboDuctColor.Visible = False
            lblDuctColor.Visible = False
        Else
            cboDuctColor.Visible = True
            lblDuctColor.Visible = True
        End If


        ' マスター内容の取り込み終了
        stbMain.Items(2).Text = "　　"             'Add20100427　マスター内容の取り込み
        ' Status items 2 and 4 are set to full-width spaces.
        stbMain.Items(4).Text = "　　"             'Add20100427　マスター内容の取り込み

        stbMain.Items(5).Text = " ｺﾋﾟｰ解除 "        '版ボタン表示

        Call Vent_Kaizyo()                            'Add20100427　

        '2018/04/09 カーソルが砂時計のままであったので修正 start
        Me.Cursor = System.Windows.Forms.Cursors.Default
        '2018/04/09 カーソルが砂時計のままであったので修正 end

    End Sub

    ''' <summary>
    ''' Builds the title as a fixed caption, then the management number in parentheses, then the
    ''' project name when it is not blank. For example, number A1 with a blank name and eco mode off
    ''' gives "V-upⅢ いい換気プラン - 客先用プラン図編集 - (A1)".
    ''' </summary>
    Public Sub DisplayPage()

        Me.Text = "V-upⅢ いい換気プラン - 客先用プラン図編集"
        Me.Text = Me.Text & " - (" & L_W.KanriNo & ")"
        If Trim(L_W.Kenmei) <> "" Then
            Me.Text = Me.Text & " - " & L_W.Kenmei
        End If

        '電源(50Hz/60Hz)をタイトルバーに表示
        If gIni.intEcoMode = 1 Then
            Me.Text = Me.Text & " - " & L_W.Hz & "Hz"
            Dim strArea As String
            strArea = "標準"

            ' Plan group 1 reads from the PES connection and any other group from the SP
            ' connection. That connection must already be open before ExecuteReader runs.
            If L_W.PlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If
            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
            ' The loop exits after the first row, so only the lowest RecNo group name is used. If
            ' no row matches, the title keeps 標準.
            Do Until Not gdbRDMstHinAuto.Read
                strArea = Trim(gdbRDMstHinAuto("GroupName").ToString())
                Exit Do
            Loop
            gdbRDMstHinAuto.Close()

            Me.Text = Me.Text & " - " & strArea
        End If

        '２行目
        stbMain.Items(0).Text = "【客先用プラン図編集】　プラン図を作成します。"
        lblHelp_1.Text = "写真をｸﾘｯｸすると貼りつけできます。"


        With chkMoveMode
            .Checked = False  'First is not
            Call ChangeMode(0)
        End With


        '初期表示縮尺設定
        CType(tlbMain.Items(gIni.intScaleType - 1), ToolStripButton).Checked = True  'Set Scale 1/60 between 1/100 and 1/50
        ' intScaleType is 1-based, so a value of 1 checks toolbar item 0 and passes that same item
        ' to ZoomAlign.
        Call ZoomAlign(tlbMain.Items(gIni.intScaleType - 1))

        '---- 初期表示No変更　2004/01/06 Start(Eco) ---- ﾀﾌﾞも変更
        Dim intOffset As Short
        ' This runs after the scale check, so items 3 and 4 end up checked and unchecked here,
        ' whatever intScaleType selected above.
        intOffset = 4 'Eco
        CType(tlbMain.Items(intOffset), ToolStripButton).Checked = False
        CType(tlbMain.Items(intOffset - 1), ToolStripButton).Checked = True

        ' Plans of 50 and above return here, leaving the room grid hidden and without focus.
        If L_W.PlanNo >= 50 Then Exit Sub

        ' The grid is made visible again before Focus, because a hidden control cannot take focus.
        flexRoomEdit2.Visible = True
        '---- 初期表示No変更　2004/01/06 End(Eco) ----

        flexRoomEdit2.Focus()

    End Sub



    Private Sub GetPicFileForDuctBuzai(ByRef strBuHinban As String, _
                                                          ByRef strPicFile() As String)

        ' The caller's array needs at least three slots. All three are cleared, and only slot 0 is
        ' set, from SetPicFile, when the part number is not blank, so slots 1 and 2 always come
        ' back empty.
        strPicFile(0) = ""
        strPicFile(1) = ""
        strPicFile(2) = ""

        'Main
        If Trim(strBuHinban) <> "" Then strPicFile(0) = SetPicFile(strBuHinban)
    End Sub

End Class
