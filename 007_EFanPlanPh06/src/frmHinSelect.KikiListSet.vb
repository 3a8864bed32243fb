' Fills the flexHinban grid with the part numbers offered for the equipment symbol being placed or
' edited, then picks the row to start on. KikiList_Set first works out the symbol (KubunKigou) and
' type flag, in this order of precedence: the current row of frmMain.flexSymbol, then the first
' selected shape in mcolZukeis, then the stored mstrGFKigou/mintGFKikiType pair. For most symbols
' it reads tblHinDisplayList into parallel arrays of fixed part numbers or KikiFlg_N filters, then
' runs one master-table query per entry and appends rows with the shared Hight1 counter. Hood
' symbols instead fill the paired frmKensaku combo and list boxes and leave the rows to
' Gril_Hood_Read. Finally it drops rows rejected by getMescNew, sets up the unit-count box and
' selects a starting row, using either a remembered number from the user's copy of PrePN.mdb or
' the edited shape's own code.
Partial Public Class frmHinSelect
    Inherits System.Windows.Forms.Form

#Region "機器リスト設定"
    ''' <summary>
    ''' Every query here shares the form-wide command objects gcmdMst/gcmdMstHinAuto and their
    ''' readers, so each reader is closed before the next ExecuteReader. The grid's row 0 is the
    ''' header. Hight1 holds the index of the last data row written and is never reset between the
    ''' per-entry queries, so rows from every query in a branch pile up in one list. The P/p and L
    ''' symbols return early through OK_Button_Click without building a list.
    ''' </summary>
    Private Sub KikiList_Set()
        Dim intFlg As Short          '機器タイプ
        Dim Widh1 As Integer
        Dim Widh2 As Integer
        Dim WidhA As Integer
        Dim i As Short
        ' Number of entries read from tblHinDisplayList into int_kikiflg_n/str_PN/str_addPN; each
        ' branch's query loop runs from 0 to intPNCnt - 1, so a count of 0 means no master query
        ' runs.
        Dim intPNCnt As Short        '表示リスト件数
        Dim intSyukeisei1 As Short
        Dim intSyukeisei2 As Short
        Dim intGridWidth As Short
        Dim intPanelWidth As Short
        Dim intFormWidth As Short
        Dim intCol0Width As Short
        Dim intCol1Width As Short
        Dim intCol2Width As Short
        Dim intTypeFlgHood As Short
        Dim KikiCD As Integer    '機器コード
        Dim intSplitCnt As Short
        Dim intTypeFlg As Short
        Dim strSelectPlanGroupNo As Short
        ' Index of the last grid row filled; the grid always has Hight1 + 1 rows because row 0 is
        ' the header.
        Dim Hight1 As Short = 0
        Dim intSi As Short
        Dim j As Short, ii As Short
        Dim Cnt As Short
        Dim sHinbanNo As String
        Dim strHinmei As String
        Dim wComment As String
        Dim strKubunKigou As String
        Dim strHinban As String
        Dim strSymbol_Code() As String
        ' Part code taken from field 7 of the selected shape's comma string; the list branches use
        ' it to preselect the matching row, and it also becomes the preselect key at the end when
        ' MintPasteMode is not 1.
        Dim fc_InShape As String
        ' Starts as the bare file name, then becomes the full path of the user's copy of
        ' PrePN.mdb, which the final preselect step opens through Jet.
        Dim strDbFile As String
        Dim Options As Short
        Dim sngDispWB As Single
        Dim sngDispWH As Single
        Dim intPAC_WIND As Short
        Dim intSizeW As Short
        Dim intSizeD As Short
        Dim strPAC_WIND As String
        Dim strMainPN As String
        Dim C1First As Short
        Dim intSiyouFlg As Short
        Dim intNotch As Short
        Dim intHiNotch As Short
        Dim strRz As String
        Dim intRowHeight As Short
        Dim strName As String
        Dim Code As String
        Dim Start As Short
        Dim IntSyokiti As Short    '初期値保存用
        Dim mesStr As String
        Dim mesStr_1 As String
        Dim int1 As Short
        Dim intItemNo As Short
        Dim sMeiti As String
        Dim intFindRow As Short
        Dim Tihony As Short
        Dim Tihoku As Short
        Dim intKaikou As Short
        Dim widthA As Short
        Dim lengthA As Short
        Dim strSizeA As String
        Dim strSizeB As String
        Dim strSizeC As String
        Dim intMesc As Short
        Dim strToday As String
        Dim strWork As String
        Dim strSeisanKbn As String
        Dim intSonota As Short
        Dim strKikiCode As String
        Dim strPrePN As String
        Dim intSelRow As Short
        Dim myint As Short

        ' The zero assignments are overwritten at once. The working sizes are grid 900, panel 900,
        ' form 970 and column widths 124/215/340. Several branches apply these after their
        ' lblDummy-based widths, so these pixel values are the ones that take effect for columns 0
        ' to 2.
        intGridWidth = 0
        intPanelWidth = 0
        intFormWidth = 0
        intGridWidth = 900
        intPanelWidth = 900
        intFormWidth = 970
        intCol0Width = 0
        intCol1Width = 0
        intCol2Width = 0
        intCol0Width = 124
        intCol1Width = 215
        intCol2Width = 340

        ' The user folder must exist before PrePN.mdb can be copied into it.
        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If

        strDbFile = "PrePN.mdb"
        ' The master copy is copied only when the user copy is missing, so a user copy that
        ' already exists, with whatever it has recorded, is kept; the overwrite flag only matters
        ' if the file appears between the check and the copy.
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strDbFile) = False Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strDbFile, gIni.strUserFolder & "\" & strDbFile, True)
        End If
        strDbFile = gIni.strUserFolder & "\" & strDbFile

        With flexHinban
            ' Dropping to 1 row removes every data row left from an earlier call; raising the
            ' count to 2 leaves one empty data row. The first appended row (Hight1 = 1) lands in
            ' that row. If nothing is appended, row 1 stays blank, and the closing empty-list
            ' check tests for exactly that.
            .Rows.Count = 1
            .Rows.Count = 2
            ' Columns 0 to 29 are used as follows: 0 production class, 1 part number, 2 name, 3 to
            ' 8 figures whose meaning each branch relabels, 10/11 notch values, 12 shape or symbol
            ' type, 13 to 26 hood and joint attributes, 27 remarks, 28 the KikiFlg_N code and 29
            ' the other-attribute value from getSeisanKbn.
            .Cols.Count = 30
            .Rows.Fixed = 1
            .Cols.Fixed = 0
            .SetData(0, 0, "生産区分")
            .SetData(0, 1, "品番")
            .SetData(0, 2, "品名")
            .SetData(0, 3, "強")
            .SetData(0, 4, "中")
            .SetData(0, 5, "弱")

            '2014.11.18 標準ダクト径表示追加
            .SetData(0, 6, "ﾀﾞｸﾄ径")

            .SetData(0, 7, "ﾀﾞｸﾄ(W)")
            .SetData(0, 8, "ﾀﾞｸﾄ(H)")
            .SetData(0, 27, "備考")    '非表示列

            ' Whole-row selection with permanent highlight and no focus rectangle, so the chosen
            ' part reads as one row even when the grid lacks focus.
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None

            ' Display widths are multiples of lblDummy.Width, so the layout scales with that
            ' label's size; for example a width of 10 gives column 0 a width of 80 before the
            ' fixed overrides.
            .Cols(0).WidthDisplay = lblDummy.Width * 8
            .Cols(1).WidthDisplay = lblDummy.Width * 10
            .Cols(2).WidthDisplay = lblDummy.Width * 8

            .Cols(3).WidthDisplay = lblDummy.Width * 3      '強
            .Cols(4).WidthDisplay = lblDummy.Width * 3      '中
            .Cols(5).WidthDisplay = lblDummy.Width * 3      '弱

            .Cols(6).WidthDisplay = lblDummy.Width * 3      'ダクト径

            ' Zero-width columns stay in the grid as hidden storage: later code writes KikiCD,
            ' notch values and type codes into them for use after a row is chosen.
            .Cols(7).WidthDisplay = 0
            .Cols(8).WidthDisplay = 0
            .Cols(27).WidthDisplay = 0  '非表示列
            .Cols(9).WidthDisplay = 0
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = 0
            .Cols(28).WidthDisplay = 0  '非表示列

            '基本仕様情報　2012/06/08追加

            .Cols(12).WidthDisplay = 0
            .Cols(29).WidthDisplay = 0  '非表示列

            j = 0
            ' Columns 13 to 26 start hidden; only the hood, ceiling and joint branches give some
            ' of them widths again.
            For j = 13 To 26
                .Cols(j).WidthDisplay = 0
            Next j
        End With

        fc_InShape = ""
        intTypeFlg = 1   '初期化

        ' An empty array that SplitStringByDelimiter refills when a selected shape is found.
        ReDim strSymbol_Code(-1)
        strHinban = ""
        wComment = ""
        intSyukeisei1 = 0
        intSyukeisei2 = 0

        fc_InShape = ""
        MintSyoriSw = 0      '2008/02/24
        ' With no shapes on the drawing, the form runs in new-placement mode (MintSyoriSw = 0) and
        ' nothing is preselected from a shape.
        If mcolZukeis.Count = 0 Then     '2008/02/24
            fc_InShape = ""
            MintSyoriSw = 0
        Else
            ' Only the first selected shape counts. Its strStrings must split into at least eight
            ' comma fields, because field 7 (part code) and field 1 (symbol) are read directly.
            ' MintSyoriSw = 1 then switches every later step to edit mode.
            For Each zuk As Zukei In mcolZukeis

                '2008/02/24

                If zuk.blnSelect = True Then
                    intSplitCnt = SplitStringByDelimiter(zuk.strStrings, strSymbol_Code, ",")
                    fc_InShape = strSymbol_Code(7)
                    intTypeFlg = zuk.lngKikiType      '2008/02/24
                    strHinban = strSymbol_Code(1)     '2008/02/24
                    MintSyoriSw = 1     '2008/02/24

                    Exit For

                End If

            Next
        End If

        Hight1 = 0
        ' Default symbol: column 4 of the row currently selected in frmMain's symbol grid.
        strKubunKigou = frmMain.flexSymbol(frmMain.flexSymbol.Row, 4)

        ' In edit mode the shape's symbol replaces the default, and the symbol grid's current row
        ' moves to the first matching row after the header. Because D, V and v appear on several
        ' rows, those symbols must also match the type flag in column 5. For example, a D shape
        ' with type 24 stops at the first row whose column 4 is D and column 5 is 24. With no
        ' match, the row is left where it was.
        If MintSyoriSw = 1 And strHinban <> "" Then      '2008/02/24
            strKubunKigou = strHinban
            ii = 0
            For ii = 1 To frmMain.flexSymbol.Rows.Count - 1
                If strKubunKigou = "D" Or strKubunKigou = "V" Or strKubunKigou = "v" Then
                    If intTypeFlg = frmMain.flexSymbol(ii, 5) Then      '2008/02/24
                        If strKubunKigou = frmMain.flexSymbol(ii, 4) Then
                            frmMain.flexSymbol.Row = ii
                            Exit For
                        End If
                    End If
                Else
                    If strKubunKigou = frmMain.flexSymbol(ii, 4) Then
                        frmMain.flexSymbol.Row = ii
                        Exit For
                    End If
                End If
            Next ii
        End If      '2008/02/24

        ' Parallel arrays with room for 101 entries (indices 0 to 100). The ReDim throws away the
        ' 20-element initialisers. An entry whose str_PN is empty has its master query filter on
        ' int_kikiflg_n instead, and -1 there means no KikiFlg_N filter.
        Dim int_kikiflg_n(100) As Integer
        Dim str_PN() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
        ReDim str_PN(100)
        Dim str_addPN() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
        ReDim str_addPN(100)

        intPNCnt = 0
        intSi = 0
        For i = 0 To 99
            int_kikiflg_n(i) = -1
            str_PN(i) = ""
            str_addPN(i) = ""
        Next i
        'ﾌﾟﾗﾝｸﾞﾙｰﾌﾟ2018/08/14
        strSelectPlanGroupNo = 0
        ' In symbol-paste mode the stored symbol, part number and type are cleared, so every later
        ' block guarded by mstrGFKigou <> "" is skipped, and the list depends only on the symbol
        ' grid and the selected shape.
        If MintSymbolPasteMode = 1 Then     ''2016/02/12
            If frmMain.chkKikiListPes.Checked = True Then      'PES/DC機器のとき
                strSelectPlanGroupNo = 1    'ﾌﾟﾗﾝｸﾞﾙｰﾌﾟ
            Else
                strSelectPlanGroupNo = frmMain.mintSelectPlanGroupNo      'ﾌﾟﾗﾝｸﾞﾙｰﾌﾟ2019/07/02
            End If
            'キービークも品番が指定されたときも、品番一覧から選択し
            'そのままセットとする。
            'mstrGFHinbanを判別して処理をわける必要がないように
            'クリアする
            mstrGFHinban = ""       ''2016/02/12
            mstrGFKigou = ""
            mintGFKikiType = 0
        Else        ''2016.02/12
            ' Outside symbol-paste mode the PES/DC choice comes from the form's own
            ' mintKikiListPes instead of frmMain's checkbox.
            If mintKikiListPes = 1 Then      'PES/DC機器のとき
                strSelectPlanGroupNo = 1    'ﾌﾟﾗﾝｸﾞﾙｰﾌﾟ
            Else
                strSelectPlanGroupNo = frmMain.mintSelectPlanGroupNo      'ﾌﾟﾗﾝｸﾞﾙｰﾌﾟ
            End If
            If mstrGFKigou <> "" Then      ''2016/02/12
                ' The stored symbol replaces the current one unless an existing D or V shape is
                ' being edited; in that case the shape's own symbol wins.
                If MintSyoriSw = 1 And (strHinban = "D" Or strHinban = "V") Then       ''2016/02/12
                    'ｷｰﾋﾞｰｸされた記号のとき
                    'でも既存配置の既存記号の品番が選択されていたとき
                    '既存記号から取り出せなくなるため必要記号は
                    'キービーク時の記号を適用する
                    '2017/04/06
                Else
                    strKubunKigou = mstrGFKigou
                End If
            End If      ''2016/02/12
        End If      ''2016/02/12
        ' Only the symbols listed here have a tblHinDisplayList lookup. For H, A, G, a, F, E, P, p
        ' and L, intPNCnt stays 0, so their per-entry query loops never run.
        Select Case strKubunKigou
            Case "D", "V", "B", "C", "K", "J", "S", "U", "T", "X", "Y", "v", "h", "W", "M", "w", "t", "c"
                ' The search panel is shown only for the main-unit symbols D, V and v.
                If strKubunKigou = "D" Or strKubunKigou = "V" Or strKubunKigou = "v" Then      'ｽｲﾝｸﾞ意匠の機器
                    With panKensaku
                        .Visible = True
                        .Left = 0
                        .Top = 258
                    End With
                End If
                intPNCnt = 0
                ' The type flag comes from the symbol grid row found above; in edit mode a
                ' non-zero type stored on the shape takes its place.
                intFlg = CIntSafty(frmMain.flexSymbol(frmMain.flexSymbol.Row, SymbolIdx.KikiFlg))

                If MintSyoriSw = 1 And intTypeFlg <> 0 Then
                    intFlg = intTypeFlg
                End If

                ' Group 1 reads the PES/DC display list; every other group reads the SP list
                ' through the same command object.
                If strSelectPlanGroupNo = 1 Then
                    gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                Else
                    gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                End If

                ' Each display-list row carries either a fixed MainPN or a KikiFlg_N. T/t add
                ' KikiFlg_N and MainPN to the sort, other symbols add MainPN, and D/V/v keep only
                ' Node and RecNo order. That order sets the order of the per-entry queries and so
                ' the order in which rows are appended.
                If strKubunKigou = "D" Or strKubunKigou = "V" Or strKubunKigou = "v" Then
                    'ALL機種
                    gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList WHERE TypeFlg=" & CStr(intFlg) & " AND KubunKigou='" & strKubunKigou & "' AND GroupNo=" & CStr(strSelectPlanGroupNo) & " Order by Node,RecNo"
                Else
                    If strKubunKigou = "T" Then
                        gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList WHERE TypeFlg=" & CStr(intFlg) & " AND KubunKigou='" & strKubunKigou & "' AND GroupNo=" & CStr(strSelectPlanGroupNo) & " Order by Node,RecNo,KikiFlg_N,MainPN"
                    ElseIf strKubunKigou = "t" Then
                        gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList WHERE TypeFlg=" & CStr(intFlg) & " AND KubunKigou='" & strKubunKigou & "' AND GroupNo=" & CStr(strSelectPlanGroupNo) & " Order by Node,RecNo,KikiFlg_N,MainPN"
                    Else
                        gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList WHERE TypeFlg=" & CStr(intFlg) & " AND KubunKigou='" & strKubunKigou & "' AND GroupNo=" & CStr(strSelectPlanGroupNo) & " Order by Node,RecNo,MainPN"
                    End If
                End If

                gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                Do While gdbRDMstHinAuto.Read

                    ' T/t and C/c rows are compared again, exactly and after Trim, so that rows
                    ' for 'T' and 't' (or 'C' and 'c') are not mixed if the database matched
                    ' KubunKigou without regard to case.
                    If strKubunKigou = "T" Or strKubunKigou = "t" Then
                        If strKubunKigou = Trim(gdbRDMstHinAuto("KubunKigou").ToString) Then

                        Else
                            GoTo Raw_Continue7
                        End If
                    End If
                    If strKubunKigou = "C" Or strKubunKigou = "c" Then
                        If strKubunKigou = Trim(gdbRDMstHinAuto("KubunKigou").ToString) Then
                        Else
                            GoTo Raw_Continue7
                        End If
                    End If
                    ' The KikiFlg_N text is converted to Integer implicitly. A null stores the -1
                    ' marker instead.
                    If IsDBNull(gdbRDMstHinAuto("KikiFlg_N")) = False Then
                        int_kikiflg_n(intPNCnt) = gdbRDMstHinAuto("KikiFlg_N").ToString
                    Else
                        int_kikiflg_n(intPNCnt) = -1
                    End If
                    ' An empty MainPN here makes the later query use the KikiFlg_N filter instead
                    ' of an exact part number.
                    str_PN(intPNCnt) = gdbRDMstHinAuto("MainPN").ToString
                    str_addPN(intPNCnt) = gdbRDMstHinAuto("addPN").ToString
                    intPNCnt = intPNCnt + 1
Raw_Continue7:
                Loop
                ' The display-list reader must be closed before the master queries reuse the
                ' shared connection objects.
                gdbRDMstHinAuto.Close()

        End Select
        Select Case strKubunKigou
            Case "D", "V", "v"
                ' Redraw is switched off while many rows are appended and sorted, and switched
                ' back on after the sort at the end of this block.
                flexHinban.Redraw = False
                Me.Cursor = Cursors.WaitCursor
                ' Type flags 400 to 499 read the tbl_Hontai_PAC table and relabel columns 3 to 8
                ' for direction, cooling, heating and W/D size; all other D/V/v types read
                ' tbl_Hontai.
                Select Case intFlg
                    Case 400 To 499
                        'ファンコイルユニットだったら　2014/04/15
                        With flexHinban
                            .SetData(0, 3, "吹出方向")      '強
                            .SetData(0, 4, "冷房能力")      '中
                            .SetData(0, 5, "暖房能力")      '弱
                            .SetData(0, 7, "寸法(W)")
                            .SetData(0, 8, "寸法(D)")

                            .Cols(1).WidthDisplay = lblDummy.Width * 7
                            .Cols(2).WidthDisplay = lblDummy.Width * 15
                            .Cols(3).WidthDisplay = lblDummy.Width * 3.5     '強
                            .Cols(4).WidthDisplay = lblDummy.Width * 3.5     '中
                            .Cols(5).WidthDisplay = lblDummy.Width * 3.5     '弱
                            .Cols(6).WidthDisplay = 0      '標準ダクト径表示追加
                            .Cols(7).WidthDisplay = lblDummy.Width * 3
                            .Cols(8).WidthDisplay = lblDummy.Width * 3

                        End With
                        ' The fixed grid, panel and form sizes, plus column widths 124/150/340,
                        ' replace the lblDummy-based widths just set for columns 0 to 2.
                        flexHinban.Width = intGridWidth
                        Panel1.Width = intPanelWidth
                        Me.Width = intFormWidth

                        flexHinban.Cols(0).WidthDisplay = intCol0Width
                        flexHinban.Cols(1).WidthDisplay = 150
                        flexHinban.Cols(2).WidthDisplay = intCol2Width

                        Options = 0
                        sngDispWB = 0
                        sngDispWH = 0
                        intPAC_WIND = 0
                        strPAC_WIND = ""
                        intSizeW = 0
                        intSizeD = 0

                        ' DoEvents lets the progress panel paint before the long query loop blocks
                        ' the UI thread.
                        panMes.Visible = True
                        lblMess.Text = "品番情報セット中！！"
                        panMes.BringToFront()
                        Application.DoEvents()

                        ' These five fan-coil types hide the unit-count input; the final
                        ' count-visibility step can show it again only when MintPasteMode is 1.
                        If intFlg = 400 Or intFlg = 450 Or intFlg = 432 Or intFlg = 470 Or intFlg = 472 Then
                            lblDaisu.Visible = False
                            NumDai.Visible = False
                        End If
                        ' Search text from txtHinban: trimmed, '*' turned into the SQL wildcard
                        ' '%', and single quotes doubled so the text sits inside a quoted literal.
                        ' For example, AB*1 becomes AB%1 and is used as Hinban LIKE '%AB%1%'. It
                        ' only applies when mintKensakuSW is 1.
                        strMainPN = ""
                        strMainPN = Trim(txtHinban.Text)
                        If strMainPN.IndexOf("*") <> -1 Then
                            strMainPN = strMainPN.Replace("*", "%")
                        End If
                        strMainPN = strMainPN.Replace("'", "''")

                        ' One query per display-list entry. A fixed number gives WHERE Hinban='X',
                        ' plus AND Hinban LIKE '%...%' when search is on. Otherwise the entry's
                        ' KikiFlg_N becomes the condition. intSi is reset to 0 just before the
                        ' check, so no leading AND is ever added here.
                        For i = 0 To intPNCnt - 1
                            intSi = 0
                            gcmdMst.CommandText = "select * from tbl_Hontai_PAC WHERE"
                            If str_PN(i) <> "" Then
                                If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                                gcmdMst.CommandText = gcmdMst.CommandText & " Hinban='" & str_PN(i) & "'"
                                If mintKensakuSW = 1 Then
                                    If strMainPN <> "" Then
                                        gcmdMst.CommandText = gcmdMst.CommandText & " AND Hinban LIKE '%" & strMainPN & "%'"
                                    End If
                                End If
                                intSi = 1
                            Else
                                If int_kikiflg_n(i) <> -1 Then
                                    gcmdMst.CommandText = gcmdMst.CommandText & " KikiFlg_N=" & CStr(int_kikiflg_n(i))
                                    intSi = 1
                                End If
                                If mintKensakuSW = 1 Then
                                    If strMainPN <> "" Then
                                        gcmdMst.CommandText = gcmdMst.CommandText & " AND Hinban LIKE '%" & strMainPN & "%'"
                                    End If
                                End If

                            End If
                            gcmdMst.CommandText = gcmdMst.CommandText & " Order by Hinban"
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do While gdbRDMst.Read

                                ' Options is set to 0 just before the test, so every row read is
                                ' processed.
                                Options = 0
                                If Options = 0 Then
                                    sHinbanNo = Trim(gdbRDMst("Hinban").ToString)
                                    strHinmei = ""
                                    ' Hinmei2 is preferred. The fall-back to Hinmei1 happens
                                    ' whenever the trimmed Hinmei2 text is empty, which also
                                    ' covers null, because DBNull.ToString gives an empty string.
                                    If IsDBNull(gdbRDMst("Hinmei2").ToString) = False Then        'Nullかの判別	2014.04.18
                                        strHinmei = Trim(gdbRDMst("Hinmei2").ToString)
                                    End If
                                    If strHinmei = "" Then
                                        strHinmei = Trim(gdbRDMst("Hinmei1").ToString)
                                    End If
                                    ' CInt fails on a null KikiFlg_N, so every PAC row is expected
                                    ' to carry one.
                                    KikiCD = CInt(gdbRDMst("KikiFlg_N"))

                                    ''2016/02/15     ''2014.11.21
                                    Select Case L_W.Hz
                                        Case 50
                                            sngDispWB = CSngSafty(gdbRDMst("Condit_50").ToString)
                                            sngDispWH = CSngSafty(gdbRDMst("Heat_50").ToString)
                                        Case 60
                                            sngDispWB = CSngSafty(gdbRDMst("Condit_60").ToString)
                                            sngDispWH = CSngSafty(gdbRDMst("Heat_60").ToString)
                                        Case Else
                                            sngDispWB = 0
                                            sngDispWH = 0
                                    End Select

                                    intPAC_WIND = CIntSafty(gdbRDMst("PAC_WIND").ToString)

                                    ' Only the outlet counts 1, 2 and 4 get a label; any other
                                    ' value leaves the direction column blank, but the raw number
                                    ' still goes into hidden column 12.
                                    Select Case intPAC_WIND
                                        Case 1
                                            strPAC_WIND = "1方向"
                                        Case 2
                                            strPAC_WIND = "2方向"
                                        Case 4
                                            strPAC_WIND = "4方向"
                                        Case Else
                                            strPAC_WIND = ""
                                    End Select
                                    intSizeW = CIntSafty(gdbRDMst("SizeW").ToString)
                                    intSizeD = CIntSafty(gdbRDMst("SizeD").ToString)
                                    Hight1 = Hight1 + 1

                                    With flexHinban
                                        ' The grid grows by one row per part, so after three parts
                                        ' Hight1 is 3 and Rows.Count is 4.
                                        .Rows.Count = Hight1 + 1
                                        .SetData(Hight1, 1, sHinbanNo)          '選択欄に表示用品番
                                        .SetData(Hight1, 2, strHinmei)          '品名
                                        .SetData(Hight1, 3, strPAC_WIND)          '吹き出し方向
                                        ' Zero or negative capacities and sizes are left blank
                                        ' instead of being shown as 0.
                                        If sngDispWB > 0 Then       '性能
                                            .SetData(Hight1, 4, sngDispWB)
                                        End If        '性能

                                        If sngDispWH > 0 Then       '性能
                                            .SetData(Hight1, 5, sngDispWH)
                                        End If        '性能
                                        If intSizeW > 0 Then
                                            .SetData(Hight1, 7, intSizeW)
                                        End If
                                        If intSizeD > 0 Then
                                            .SetData(Hight1, 8, intSizeD)
                                        End If

                                        .SetData(Hight1, 28, KikiCD)
                                        .SetData(Hight1, 12, intPAC_WIND)
                                    End With

                                    ' The count on the panel changes on every row, but DoEvents
                                    ' runs only when Hight1 is a multiple of 10, to keep the
                                    ' screen alive without slowing the loop much.
                                    lblMess.Text = "品番情報セット中！！" & vbCrLf & "　　　　" & Hight1 & " 件"
                                    If Hight1 Mod 10 = 0 Then
                                        Application.DoEvents()
                                    End If
                                End If
                            Loop
                            gdbRDMst.Close()
                        Next i

                    ' All other main-unit types read tbl_Hontai and show a single airflow figure
                    ' in column 3; columns 4 and 5 are hidden.
                    Case Else

                        With flexHinban
                            .SetData(0, 3, "最大風量")
                            .Cols(1).WidthDisplay = lblDummy.Width * 10
                            .Cols(2).WidthDisplay = lblDummy.Width * 15
                            .Cols(3).WidthDisplay = lblDummy.Width * 4       '強

                            .Cols(4).WidthDisplay = 0
                            .Cols(5).WidthDisplay = 0

                            .Cols(7).WidthDisplay = lblDummy.Width * 3
                            .Cols(8).WidthDisplay = lblDummy.Width * 3

                        End With
                        flexHinban.Width = intGridWidth
                        Panel1.Width = intPanelWidth
                        Me.Width = intFormWidth

                        flexHinban.Cols(0).WidthDisplay = intCol0Width
                        flexHinban.Cols(1).WidthDisplay = intCol1Width
                        flexHinban.Cols(2).WidthDisplay = intCol2Width

                        ' C1First picks both the row filter and the airflow column: 1 for D, 2 for
                        ' V and v.
                        C1First = 0
                        intSiyouFlg = 0
                        If strKubunKigou = "D" Then
                            C1First = 1      'ｽｲﾝｸﾞ
                        Else
                            C1First = 2     'ｽｲﾝｸﾞ化対象機器
                        End If

                        strMainPN = ""
                        strMainPN = Trim(txtHinban.Text)
                        If strMainPN.IndexOf("*") <> -1 Then
                            strMainPN = strMainPN.Replace("*", "%")
                        End If
                        strMainPN = strMainPN.Replace("'", "''")

                        ' Same WHERE building as the fan-coil loop, but on tbl_Hontai's MainPN
                        ' column.
                        For i = 0 To intPNCnt - 1

                            intSi = 0
                            gcmdMst.CommandText = "select * from tbl_Hontai WHERE"
                            If str_PN(i) <> "" Then
                                If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                                gcmdMst.CommandText = gcmdMst.CommandText & " MainPN='" & str_PN(i) & "'"
                                If mintKensakuSW = 1 Then
                                    If strMainPN <> "" Then
                                        gcmdMst.CommandText = gcmdMst.CommandText & " AND MainPN LIKE '%" & strMainPN & "%'"
                                    End If
                                End If
                                intSi = 1
                            Else
                                If int_kikiflg_n(i) <> -1 Then
                                    gcmdMst.CommandText = gcmdMst.CommandText & " KikiFlg_N=" & CStr(int_kikiflg_n(i))
                                    intSi = 1
                                End If
                                If mintKensakuSW = 1 Then
                                    If strMainPN <> "" Then
                                        gcmdMst.CommandText = gcmdMst.CommandText & " AND MainPN LIKE '%" & strMainPN & "%'"
                                    End If
                                End If

                            End If
                            gcmdMst.CommandText = gcmdMst.CommandText & " Order by MainPN"
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do While gdbRDMst.Read

                                ' For D, rows whose Flg_Jouji is not 1 are skipped; V and v (case
                                ' 2) skip nothing at this step.
                                intSiyouFlg = 0
                                If C1First > 0 Then
                                    Select Case C1First
                                        Case 1      'ｽｲﾝｸﾞ
                                            If CIntSafty(gdbRDMst("Flg_Jouji").ToString) = 1 Then
                                            Else
                                                intSiyouFlg = 1
                                            End If

                                        Case 2      'ｽｲﾝｸﾞ化対象機器

                                    End Select
                                End If

                                ' Frequency-specific models: Flg_Syuhasu 6 is hidden when the plan
                                ' runs at 50, and 5 is hidden at any other frequency. For example,
                                ' at 60 a row with 5 is dropped and a row with 6 is kept.
                                If CIntSafty(gdbRDMst("Flg_Syuhasu").ToString) > 0 Then     '周波数対象の機種かどうか
                                    If L_W.Hz = 50 Then
                                        If CIntSafty(gdbRDMst("Flg_Syuhasu").ToString) = 6 Then
                                            intSiyouFlg = 1     '表示仕様　特定品番除外
                                        End If
                                    Else
                                        If CIntSafty(gdbRDMst("Flg_Syuhasu").ToString) = 5 Then
                                            intSiyouFlg = 1     '表示仕様　特定品番除外
                                        End If
                                    End If     'L_W.Hz = 50 Then
                                End If     'CIntSafty(gdbRDMst!Flg_Syuhasu) > 0 Then

                                If intSiyouFlg = 0 Then
                                    ' The MainPN value is used as read, without Trim, unlike the
                                    ' fan-coil branch.
                                    sHinbanNo = gdbRDMst("MainPN")
                                    strHinmei = ""
                                    If IsDBNull(gdbRDMst("Hinmei2")) = False Then        'Nullかの判別	2014.04.18
                                        strHinmei = gdbRDMst("Hinmei2").ToString
                                    End If
                                    If strHinmei = "" Then
                                        strHinmei = gdbRDMst("Hinmei1").ToString
                                    End If
                                    KikiCD = CInt(gdbRDMst("KikiFlg_N"))
                                    '機種タイプ（最大、標準)2012/02/01
                                    Widh1 = 0
                                    Widh2 = 0
                                    WidhA = 0
                                    If C1First = 1 Then      '最大値
                                        If L_W.Hz = 50 Then
                                            If IsDBNull(gdbRDMst("DispQ_Jouji50")) = False Then
                                                Widh1 = CInt(gdbRDMst("DispQ_Jouji50"))
                                            End If        '性能
                                        Else
                                            If IsDBNull(gdbRDMst("DispQ_Jouji60")) = False Then
                                                Widh1 = CInt(gdbRDMst("DispQ_Jouji60"))
                                            End If        '性能
                                        End If
                                    Else      '標準値
                                        If L_W.Hz = 50 Then
                                            If IsDBNull(gdbRDMst("DispQ_Kyokusyo50")) = False Then
                                                Widh1 = CInt(gdbRDMst("DispQ_Kyokusyo50"))
                                            End If        '性能
                                        Else
                                            If IsDBNull(gdbRDMst("DispQ_Kyokusyo60")) = False Then
                                                Widh1 = CInt(gdbRDMst("DispQ_Kyokusyo60"))
                                            End If        '性能
                                        End If
                                    End If

                                    Hight1 = Hight1 + 1

                                    With flexHinban
                                        .Rows.Count = Hight1 + 1
                                        .SetData(Hight1, 1, sHinbanNo)          '選択欄に表示用品番
                                        .SetData(Hight1, 2, strHinmei)          '品名
                                        .SetData(Hight1, 3, Widh1)          '風量

                                        .SetData(Hight1, 28, KikiCD)
                                    End With

                                End If
                            Loop
                            gdbRDMst.Close()
                        Next i

                        ' Second pass over the filled rows. It fetches notch values into columns
                        ' 10/11, then the tbl_Hontai duct size into column 6 (OA1_SizeP, else
                        ' EA1_SizeP) and the rectangular W/H into 7/8 (OA1, else EA1). Only the
                        ' first matching record counts (Exit Do).
                        intNotch = 0
                        intHiNotch = 0
                        For i = 1 To (flexHinban.Rows.Count - 1)
                            sHinbanNo = flexHinban(i, 1)
                            GetNotch_Calc_Setting(sHinbanNo, intNotch, intHiNotch)
                            flexHinban.SetData(i, 10, intNotch)
                            flexHinban.SetData(i, 11, intHiNotch)

                            '機種テーブルからの開口寸法設定
                            gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & sHinbanNo & "' Order by MainPN"
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do While gdbRDMst.Read
                                '通常は本体の寸法を表示させる
                                Widh1 = 0
                                If IsDBNull(gdbRDMst("OA1_SizeP")) = False Then
                                    Widh1 = CInt(gdbRDMst("OA1_SizeP"))
                                ElseIf IsDBNull(gdbRDMst("EA1_SizeP")) = False Then
                                    Widh1 = CInt(gdbRDMst("EA1_SizeP"))
                                End If
                                If Widh1 <> 0 Then
                                    flexHinban.SetData(i, 6, Widh1)
                                End If
                                intSyukeisei1 = 0
                                intSyukeisei2 = 0
                                If IsDBNull(gdbRDMst("OA1_rect_sizeW")) = False Then
                                    ' The H column is read whenever W is not null, so the code
                                    ' relies on both columns being filled together.
                                    intSyukeisei1 = CShort(gdbRDMst("OA1_rect_sizeW"))
                                    intSyukeisei2 = CShort(gdbRDMst("OA1_rect_sizeH"))
                                ElseIf IsDBNull(gdbRDMst("EA1_rect_sizeW")) = False Then
                                    intSyukeisei1 = CShort(gdbRDMst("EA1_rect_sizeW"))
                                    intSyukeisei2 = CShort(gdbRDMst("EA1_rect_sizeH"))

                                End If
                                If intSyukeisei1 <> 0 Then
                                    flexHinban.SetData(i, 7, intSyukeisei1)
                                    flexHinban.SetData(i, 8, intSyukeisei2)
                                End If
                                Exit Do
                            Loop
                            gdbRDMst.Close()

                        Next     'For i = 1 To (flexHinban.Rows.Count - 1)

                        '2016/02/15  ++++++++++++++++++++++++++++
                        If intFlg = 1 Or intFlg = 24 Or intFlg = 9 Or intFlg = 90 Or intFlg = 4 Or intFlg = 41 Or intFlg = 23 Then
                            '口径取得2014/04/02
                            For i = 1 To (flexHinban.Rows.Count - 1)
                                sHinbanNo = flexHinban(i, 1)
                                gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN LIKE '" & sHinbanNo & "%'"
                                gdbRDMst = gcmdMst.ExecuteReader
                                If gdbRDMst.HasRows = False Then
                                    Widh1 = 0
                                Else

                                    Do While gdbRDMst.Read
                                        If IsDBNull(gdbRDMst("Kokei")) = False Then
                                            Widh1 = CInt(gdbRDMst("Kokei"))
                                            flexHinban.SetData(i, 6, Widh1)
                                        End If
                                        Exit Do
                                    Loop
                                End If
                                gdbRDMst.Close()
                            Next
                        End If
                        '++++++++++++++++++++++++++++++++++++++++++++++

                        '2016/02/15
                        For i = 1 To (flexHinban.Rows.Count - 1)
                            sHinbanNo = flexHinban(i, 1)

                            gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & CStr(CLngSafty(flexHinban(i, frmMain.HinbanSelectIndex.KikiFlg_N))) & " Order by KikiFlg_N"

                            gdbRDMst = gcmdMst.ExecuteReader
                            Do While gdbRDMst.Read
                                If IsDBNull(gdbRDMst("ShapeNo")) = True Then
                                    flexHinban(i, 12) = 0
                                Else
                                    strRz = gdbRDMst("ShapeNo").ToString
                                    Select Case strRz
                                        Case "T1"
                                            If CDbl(gdbRDMst("TypeFlg").ToString) = 91 Then
                                                flexHinban(i, 12) = 1
                                            Else
                                                flexHinban(i, 12) = 0
                                            End If
                                        Case "S2"
                                            flexHinban(i, 12) = 3
                                        Case "Q2"
                                            flexHinban(i, 12) = 1
                                        Case "Q3"
                                            flexHinban(i, 12) = 2
                                        Case Else
                                            flexHinban(i, 12) = 0
                                    End Select
                                End If
                                Exit Do
                            Loop
                            gdbRDMst.Close()
                        Next

                End Select
                ' The rows from all per-entry queries are sorted together on column 1 (part
                ' number) only, ascending and ignoring case; the first row is then selected.
                flexHinban.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending Or C1.Win.C1FlexGrid.SortFlags.IgnoreCase, 1, 1)
                flexHinban.Row = 1
                flexHinban.Redraw = True
                Me.Cursor = Cursors.Default

            ' Hood grille symbols. Each criterion has a combo of names (Name) and a parallel list
            ' of codes (Code2) built from the same table, so one index reads both. Appending
            ' '(指定なし)' and '999' to every pair makes the last index mean 'not specified' and the
            ' one before it the last real entry.
            Case "H", "A", "G", "a" ' グリル用フード本体　2012/04/27追加

                flexHinban.Visible = False      '品選択者へフォーカス移動
                Me.Cursor = Cursors.WaitCursor
                SetCodeFigureforCombo("Grille_shape", "Name", frmKensaku.cboHood_1)
                'フード-フィルタ(Grille_Flg
                SetCodeFigureforCombo("Grille_Flg", "Name", frmKensaku.cboHood_2)
                'フード-レック(Grille_Flg
                SetCodeFigureforCombo("Grille_Flg", "Name", frmKensaku.cboHood_3)
                'フード-エルボ　2012/04/02
                SetCodeFigureforCombo("Grille_Elbow_Flg", "Name", frmKensaku.cboHood_4)
                'フード-断熱エルボ　2012/04/02
                SetCodeFigureforCombo("Grille_DannetuElbow", "Name", frmKensaku.cboHood_5)

                'フード-ダクトサイズ　2014/08/23
                SetCodeFigureforCombo("Grille_Dsize", "Name", frmKensaku.cboHood_0)

                SetCodeFigureforList("Grille_shape", "Code2", frmKensaku.lstHood_1)

                'フード-フィルタ(Grille_Flg
                SetCodeFigureforList("Grille_Flg", "Code2", frmKensaku.lstHood_2)
                'フード-レック(Grille_Flg
                SetCodeFigureforList("Grille_Flg", "Code2", frmKensaku.lstHood_3)

                'フード-エルボ　2012/04/02
                SetCodeFigureforList("Grille_Elbow_Flg", "Code2", frmKensaku.lstHood_4)
                'フード-断熱エルボ　2012/04/02
                SetCodeFigureforList("Grille_DannetuElbow", "Code2", frmKensaku.lstHood_5)
                'フード-ダクトサイズ　2014/08/23
                SetCodeFigureforList("Grille_Dsize", "Code2", frmKensaku.lstHood_0)

                strName = "(指定なし)"
                Code = "999"

                frmKensaku.cboHood_1.Items.Add(strName)
                frmKensaku.cboHood_2.Items.Add(strName)
                frmKensaku.cboHood_3.Items.Add(strName)
                frmKensaku.cboHood_4.Items.Add(strName)
                frmKensaku.cboHood_5.Items.Add(strName)
                frmKensaku.cboHood_0.Items.Add(strName)

                frmKensaku.lstHood_1.Items.Add(Code)
                frmKensaku.lstHood_2.Items.Add(Code)
                frmKensaku.lstHood_3.Items.Add(Code)
                frmKensaku.lstHood_4.Items.Add(Code)
                frmKensaku.lstHood_5.Items.Add(Code)
                frmKensaku.lstHood_0.Items.Add(Code)

                frmKensaku.cboHood_1.Text = strName
                frmKensaku.cboHood_2.Text = strName
                frmKensaku.cboHood_3.Text = strName
                frmKensaku.cboHood_4.Text = strName
                frmKensaku.cboHood_5.Text = strName
                frmKensaku.cboHood_0.Text = strName

                ' The header row is doubled in height so the two-line insulated-elbow caption
                ' fits.
                intRowHeight = mintHinbanRowHeight
                flexHinban.Rows(0).HeightDisplay = intRowHeight * 2
                With flexHinban
                    ' Columns 13 to 23 show hood attributes and 24 to 26 stay hidden; the name
                    ' column 2 is hidden, and the remarks column 27 is shown.
                    .SetData(0, 13, "形状")
                    .SetData(0, 14, "ﾌｨﾙﾀ")
                    .SetData(0, 15, "風量調整")
                    .SetData(0, 16, "ｴﾙﾎﾞ")
                    .SetData(0, 17, "断熱" & vbCrLf & "ｴﾙﾎﾞ")
                    .SetData(0, 18, "給気")
                    .SetData(0, 19, "排気")
                    .SetData(0, 20, " 床 ")
                    .SetData(0, 21, " 壁 ")
                    .SetData(0, 22, "天井")
                    .SetData(0, 23, "浴室")
                    .Cols(1).WidthDisplay = lblDummy.Width * 6.7
                    .Cols(2).WidthDisplay = 0
                    .Cols(13).WidthDisplay = lblDummy.Width * 4
                    .Cols(14).WidthDisplay = lblDummy.Width * 2.3
                    .Cols(15).WidthDisplay = lblDummy.Width * 3.8
                    .Cols(16).WidthDisplay = lblDummy.Width * 2.3
                    .Cols(17).WidthDisplay = lblDummy.Width * 2.3
                    .Cols(18).WidthDisplay = lblDummy.Width * 2
                    .Cols(19).WidthDisplay = lblDummy.Width * 2
                    .Cols(20).WidthDisplay = lblDummy.Width * 2
                    .Cols(21).WidthDisplay = lblDummy.Width * 2
                    .Cols(22).WidthDisplay = lblDummy.Width * 2
                    .Cols(23).WidthDisplay = lblDummy.Width * 2
                    .Cols(24).WidthDisplay = 0
                    .Cols(25).WidthDisplay = 0
                    .Cols(26).WidthDisplay = 0
                    .Cols(27).WidthDisplay = lblDummy.Width * 10      '備考列2015/09/11

                End With

                flexHinban.Width = intGridWidth
                Panel1.Width = intPanelWidth
                Me.Width = intFormWidth

                flexHinban.Cols(0).WidthDisplay = intCol0Width
                flexHinban.Cols(1).WidthDisplay = 160
                flexHinban.Cols(3).WidthDisplay = 0
                flexHinban.Cols(4).WidthDisplay = 0
                flexHinban.Cols(5).WidthDisplay = 0

                flexHinban.Cols(27).WidthDisplay = lblDummy.Width * 10      '備考列2015/09/11

                ' The shape-based type flag (1 when no shape is selected) selects the shape combo
                ' entry at intTypeFlgHood - 1; for example, type 2 selects index 1. G always
                ' selects index 3, and a flag of 0 gives -1, which leaves nothing selected.
                intTypeFlgHood = intTypeFlg

                If MintSyoriSw = 1 And intTypeFlg <> 0 Then
                    intFlg = intTypeFlg
                End If

                ' Outside symbol-paste mode the stored symbol and type replace the current ones,
                ' so Gril_Hood_File and Gril_Hood_Read receive the stored symbol.
                If MintSymbolPasteMode = 0 Then
                    If mstrGFKigou <> "" Then      ''2016/02/12
                        strKubunKigou = mstrGFKigou
                        intFlg = mintGFKikiType
                    End If
                End If

                If strKubunKigou = "G" Then
                    frmKensaku.cboHood_1.SelectedIndex = 3
                Else
                    frmKensaku.cboHood_1.SelectedIndex = intTypeFlgHood - 1
                End If

                ' When neither hood read-mode flag is set, the duct-size row is shown and the rows
                ' are laid out 40 pixels apart: labels at 30, 70 and so on up to 270, and combos 3
                ' pixels higher at 27 up to 267, lining up each combo with its label.
                If frmMain.mintHoodReadMode = 1 Or frmMain.mintHoodReadModeAll = 1 Then

                Else
                    frmKensaku.lblHood_0.Visible = True
                    frmKensaku.cboHood_0.Visible = True
                    Start = 0
                    Start = 30
                    frmKensaku.lblHood_0.Top = Start
                    frmKensaku.lblHood_1.Top = Start + 40
                    frmKensaku.lblHood_2.Top = Start + 80
                    frmKensaku.lblHood_3.Top = Start + 120
                    frmKensaku.lblHood_4.Top = Start + 160
                    frmKensaku.lblHood_5.Top = Start + 200
                    frmKensaku.lblHood_6.Top = Start + 240
                    Start = 27
                    frmKensaku.cboHood_0.Top = Start
                    frmKensaku.cboHood_1.Top = Start + 40
                    frmKensaku.cboHood_2.Top = Start + 80
                    frmKensaku.cboHood_3.Top = Start + 120
                    frmKensaku.cboHood_4.Top = Start + 160
                    frmKensaku.cboHood_5.Top = Start + 200
                    frmKensaku.cboHood_6.Top = Start + 240
                End If

                ' A new placement loads the attribute file through Gril_Hood_File; when editing,
                ' the shape's part code is kept in the grid's Tag instead.
                If MintSyoriSw = 0 Then
                    Gril_Hood_File(strKubunKigou, 0)      '形状・ﾌｨﾙ・給排　ファイル読込
                Else
                    flexHinban.Tag = fc_InShape
                End If

                ' For hood symbols the grid rows come from Gril_Hood_Read, not from the per-entry
                ' query loops the other branches use.
                Gril_Hood_Read(strKubunKigou, intTypeFlgHood)

                ' The plain grille symbol 'a' hides the search and clear buttons; the other hood
                ' symbols show them.
                If strKubunKigou = "a" Then       'グリル
                    cmdKensaku.Visible = False
                    cmdKaizyo.Visible = False
                Else
                    cmdKensaku.Visible = True
                    cmdKaizyo.Visible = True
                End If
                ' The grid was hidden while the combos and rows were filled and is shown again
                ' only now.
                flexHinban.Visible = True
                Me.Cursor = Cursors.Default

                '天吊り
            Case "F", "E"      ''2015/10/20
                flexHinban.Visible = False      '品選択者へフォーカス移動
                Me.Cursor = Cursors.WaitCursor
                'フード-材質
                SetCodeFigureforCombo("Hood_Zaisitu", "Name", frmKensaku.cboHood_1)
                'フード-形状
                SetCodeFigureforCombo("Hood_Keijyou", "Name", frmKensaku.cboHood_2)
                'フード-用途
                SetCodeFigureforCombo("Hood_Youto", "Name", frmKensaku.cboHood_3)
                'フード-付属品　2014/06/26
                SetCodeFigureforCombo("Hood_Fuzoku_FD", "Name", frmKensaku.cboHood_4)
                'フード-付属品　2014/06/26
                SetCodeFigureforCombo("Hood_Fuzoku_Garari", "Name", frmKensaku.cboHood_5)
                'フード-付属品　2014/06/26
                SetCodeFigureforCombo("Hood_Fuzoku_Musiami", "Name", frmKensaku.cboHood_6)

                'フード-ダクトサイズ　2014/08/23
                SetCodeFigureforCombo("Hood_Dsize", "Name", frmKensaku.cboHood_0)

                SetCodeFigureforList("Hood_Zaisitu", "Code2", frmKensaku.lstHood_1)
                'フード-形状
                SetCodeFigureforList("Hood_Keijyou", "Code2", frmKensaku.lstHood_2)
                'フード-用途
                SetCodeFigureforList("Hood_Youto", "Code2", frmKensaku.lstHood_3)
                'フード-FD　2014/06/26
                SetCodeFigureforList("Hood_Fuzoku_FD", "Code2", frmKensaku.lstHood_4)
                'フード-ｶﾞﾗﾘ　2014/06/26
                SetCodeFigureforList("Hood_Fuzoku_Garari", "Code2", frmKensaku.lstHood_5)
                'フード-防虫網　2014/06/26
                SetCodeFigureforList("Hood_Fuzoku_Musiami", "Code2", frmKensaku.lstHood_6)
                'フード-ダクトサイズ　2014/08/23
                SetCodeFigureforList("Hood_Dsize", "Code2", frmKensaku.lstHood_0)

                strName = "(指定なし)"
                Code = "999"

                frmKensaku.cboHood_1.Items.Add(strName)
                frmKensaku.cboHood_2.Items.Add(strName)
                frmKensaku.cboHood_3.Items.Add(strName)
                frmKensaku.cboHood_4.Items.Add(strName)
                frmKensaku.cboHood_5.Items.Add(strName)
                frmKensaku.cboHood_6.Items.Add(strName)
                frmKensaku.cboHood_0.Items.Add(strName)

                frmKensaku.lstHood_1.Items.Add(Code)
                frmKensaku.lstHood_2.Items.Add(Code)
                frmKensaku.lstHood_3.Items.Add(Code)
                frmKensaku.lstHood_4.Items.Add(Code)
                frmKensaku.lstHood_5.Items.Add(Code)
                frmKensaku.lstHood_6.Items.Add(Code)
                frmKensaku.lstHood_0.Items.Add(Code)

                frmKensaku.cboHood_1.Text = strName
                frmKensaku.cboHood_2.Text = strName
                frmKensaku.cboHood_3.Text = strName
                frmKensaku.cboHood_4.Text = strName
                frmKensaku.cboHood_5.Text = strName
                frmKensaku.cboHood_6.Text = strName
                frmKensaku.cboHood_0.Text = "100"
                With flexHinban
                    .SetData(0, 13, "材質")
                    .SetData(0, 14, "形状")
                    .SetData(0, 15, "用途")
                    .SetData(0, 16, "ＦＤ")
                    .SetData(0, 17, "ｶﾞﾗﾘ")
                    .SetData(0, 18, "防虫網")
                    .SetData(0, 19, "BL品")

                    .Cols(1).WidthDisplay = lblDummy.Width * 7
                    .Cols(2).WidthDisplay = 0
                    .Cols(13).WidthDisplay = lblDummy.Width * 3
                    .Cols(14).WidthDisplay = lblDummy.Width * 6
                    .Cols(15).WidthDisplay = lblDummy.Width * 3
                    .Cols(16).WidthDisplay = lblDummy.Width * 3.2 'ＦＤ枚数　2014/04/15
                    .Cols(17).WidthDisplay = lblDummy.Width * 2  'ｶﾞﾗﾘ枚数　2014/04/15
                    .Cols(18).WidthDisplay = lblDummy.Width * 3  '防虫網(口径)　2014/04/15
                    .Cols(19).WidthDisplay = lblDummy.Width * 2.2  'BL品　2014/04/15

                    .Cols(27).WidthDisplay = lblDummy.Width * 10      '備考列2015/09/11
                    .SetData(0, 7, "WHｻｲｽﾞ")
                    .Cols(7).WidthDisplay = lblDummy.Width * 3

                End With

                flexHinban.Width = intGridWidth
                Panel1.Width = intPanelWidth
                Me.Width = intFormWidth

                flexHinban.Cols(0).WidthDisplay = intCol0Width
                flexHinban.Cols(1).WidthDisplay = 172
                Options = 0
                flexHinban.Cols(3).WidthDisplay = 0
                flexHinban.Cols(4).WidthDisplay = 0
                flexHinban.Cols(5).WidthDisplay = 0

                '品番情報取得
                intTypeFlgHood = CIntSafty(frmMain.flexSymbol(frmMain.flexSymbol.Row, SymbolIdx.KikiFlg))

                If MintSyoriSw = 1 And intTypeFlg <> 0 Then
                    intFlg = intTypeFlg
                End If

                If MintSymbolPasteMode = 0 Then
                    If mstrGFKigou <> "" Then      ''2016/02/12
                        strKubunKigou = mstrGFKigou
                        intFlg = mintGFKikiType
                    End If
                End If

                '天吊り
                If MintSyoriSw = 0 Then
                    Gril_Hood_File(strKubunKigou, 0)      '形状・ﾌｨﾙ・給排　ファイル読込
                Else
                    flexHinban.Tag = fc_InShape
                End If

                ' The FD combo is preset from mintFDType. For plan groups above 1, every other
                ' criterion moves to its last entry ('not specified'), and FD does too only when
                ' gintLegend_Reset_Hood is 1.
                frmKensaku.cboHood_4.SelectedIndex = mintFDType      '天カセのFＤタイプ指定
                If L_W.PlanGroupNo > 1 Then
                    frmKensaku.cboHood_0.SelectedIndex = frmKensaku.cboHood_0.Items.Count - 1
                    frmKensaku.cboHood_1.SelectedIndex = frmKensaku.cboHood_1.Items.Count - 1     '材質
                    frmKensaku.cboHood_2.SelectedIndex = frmKensaku.cboHood_2.Items.Count - 1     '形状
                    frmKensaku.cboHood_3.SelectedIndex = frmKensaku.cboHood_3.Items.Count - 1     '用途
                    frmKensaku.cboHood_5.SelectedIndex = frmKensaku.cboHood_5.Items.Count - 1     'ｶﾞﾗﾘ　2013/09/03
                    frmKensaku.cboHood_6.SelectedIndex = frmKensaku.cboHood_6.Items.Count - 1     '防虫網　2013/09/03

                    If gintLegend_Reset_Hood = 1 Then
                        frmKensaku.cboHood_4.SelectedIndex = frmKensaku.cboHood_4.Items.Count - 1    'FD
                    End If

                End If

                If frmMain.mintHoodReadMode = 1 Or frmMain.mintHoodReadModeAll = 1 Then

                Else
                    frmKensaku.lblHood_0.Visible = True
                    frmKensaku.cboHood_0.Visible = True
                    Start = 0
                    Start = 30
                    frmKensaku.lblHood_0.Top = Start
                    frmKensaku.lblHood_1.Top = Start + 40
                    frmKensaku.lblHood_2.Top = Start + 80
                    frmKensaku.lblHood_3.Top = Start + 120
                    frmKensaku.lblHood_4.Top = Start + 160
                    frmKensaku.lblHood_5.Top = Start + 200
                    frmKensaku.lblHood_6.Top = Start + 240
                    Start = 27
                    frmKensaku.cboHood_0.Top = Start
                    frmKensaku.cboHood_1.Top = Start + 40
                    frmKensaku.cboHood_2.Top = Start + 80
                    frmKensaku.cboHood_3.Top = Start + 120
                    frmKensaku.cboHood_4.Top = Start + 160
                    frmKensaku.cboHood_5.Top = Start + 200
                    frmKensaku.cboHood_6.Top = Start + 240
                End If

                ' When editing a connected shape, its duct size (the Tag of
                ' frmPropA.lblSetuzoku(1)) seeds the duct combo. The threshold is 300, or the last
                ' real entry's list code times 1000 when that entry's text is non-blank but
                ' CLngSafty gives 0 (a code of 0.35 gives 350). With a threshold of 300, a size of
                ' 400 selects the last real entry, 150 is typed in as text, and 0 leaves the
                ' default.
                If MintSyoriSw = 1 Then
                    mesStr = frmPropA.lblSetuzoku(1).Text
                    mesStr_1 = ""
                    IntSyokiti = 0
                    If mesStr <> "（未接続）" Then
                        IntSyokiti = CIntSafty(frmPropA.lblSetuzoku(1).Tag)

                        int1 = 300     '初期値
                        If Trim(CStr(frmKensaku.cboHood_0.Items(frmKensaku.cboHood_0.Items.Count - 2))) <> "" And CLngSafty(frmKensaku.cboHood_0.Items(frmKensaku.cboHood_0.Items.Count - 2)) = 0 Then
                            int1 = CSngSafty(frmKensaku.lstHood_0.Items(frmKensaku.cboHood_0.Items.Count - 2)) * 1000
                        End If

                        If IntSyokiti >= int1 Then
                            frmKensaku.cboHood_0.SelectedIndex = frmKensaku.cboHood_0.Items.Count - 2     '品番変更するような場合初期ダクト寸法フリーに　2014/11/18
                        ElseIf IntSyokiti > 0 Then
                            frmKensaku.cboHood_0.Text = CStr(IntSyokiti)     '品番変更するような場合初期ダクト寸法フリーに　2014/11/18
                        End If

                    End If
                End If

                ' Reads the ceiling-hood rows using the type taken from the symbol grid row.
                Gril_Hood_Read(strKubunKigou, intTypeFlgHood)      ' 天カセ
                cmdKensaku.Visible = True
                cmdKaizyo.Visible = True
                flexHinban.Visible = True

                Me.Cursor = Cursors.Default
            ' Y-branch pipes: tbl_branchY_V rows with connect=2 and Code=0 only. The WHERE clause
            ' starts with connect=2, so each later condition is joined with AND. Column 2 holds
            ' the inlet duct size instead of a name, and a third branch size shows only when it is
            ' non-null and non-zero.
            Case "B"
                With flexHinban
                    .SetData(0, 1, "品番")
                    .SetData(0, 2, "ﾀﾞｸﾄ径(元)")
                    .SetData(0, 3, "分岐1")
                    .SetData(0, 4, "分岐2")
                    .SetData(0, 5, "分岐3")
                    .Cols(2).WidthDisplay = lblDummy.Width * 4
                    .Cols(6).WidthDisplay = 0      '標準ダクト径表示追加
                    .Cols(27).WidthDisplay = lblDummy.Width * 10      '備考列2015/09/11

                End With
                For i = 0 To intPNCnt - 1
                    intSi = 0
                    gcmdMst.CommandText = "select * from tbl_branchY_V WHERE"
                    gcmdMst.CommandText = gcmdMst.CommandText & " connect=2"
                    intSi = 1
                    If str_PN(i) <> "" Then
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        gcmdMst.CommandText = gcmdMst.CommandText & " PN_branchY='" & str_PN(i) & "'"
                        intSi = 1
                    Else
                        If int_kikiflg_n(i) <> -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " AND KikiFlg_N=" & CStr(int_kikiflg_n(i))
                            intSi = 1
                        End If
                    End If

                    gcmdMst.CommandText = gcmdMst.CommandText & " AND Code=0"      '0：主管(標準
                    gcmdMst.CommandText = gcmdMst.CommandText & " Order by duct,PN_branchY"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        sHinbanNo = gdbRDMst("PN_branchY").ToString         '品番
                        strHinmei = gdbRDMst("duct")           'ﾀﾞｸﾄ径(元)
                        Widh1 = gdbRDMst("duct1")          '分岐1
                        Widh2 = gdbRDMst("duct2")          '分岐2
                        If IsDBNull(gdbRDMst("duct3")) = False Then        'Nullかの判別	2014.04.18
                            WidhA = gdbRDMst("duct3")      '分岐3
                        Else
                            WidhA = 0
                        End If
                        wComment = gdbRDMst("Comment").ToString          '備考
                        Hight1 = Hight1 + 1
                        With flexHinban
                            .Rows.Count = Hight1 + 1
                            .SetData(Hight1, 1, sHinbanNo)          '選択欄に表示用品番
                            .SetData(Hight1, 2, strHinmei)          'ﾀﾞｸﾄ径(元)
                            .SetData(Hight1, 3, Widh1)          '分岐1
                            .SetData(Hight1, 4, Widh2)          '分岐2
                            If WidhA <> 0 Then
                                .SetData(Hight1, 5, WidhA)          '分岐3
                            End If
                            .SetData(Hight1, 27, wComment)          '備考

                        End With

                    Loop
                    gdbRDMst.Close()
                Next i
            ' Chambers are limited to the two fixed state and oem values. The duct figure is
            ' multiplied by 1000 before display, so 0.15 shows as 150. The shape value goes into
            ' column 4, which is hidden here.
            Case "C", "c"       '2016/02/11　小文字cも対象へ
                flexHinban.Cols(3).WidthDisplay = 0
                flexHinban.Cols(4).WidthDisplay = 0
                flexHinban.Cols(5).WidthDisplay = 0
                flexHinban.Cols(2).WidthDisplay = lblDummy.Width * 24
                For i = 0 To intPNCnt - 1
                    intSi = 0
                    gcmdMst.CommandText = "select * from tbl_chamber"
                    gcmdMst.CommandText = gcmdMst.CommandText & " WHERE state='現行' AND oem = '標準'"

                    intSi = 1
                    If str_PN(i) <> "" Then
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        gcmdMst.CommandText = gcmdMst.CommandText & " PN_chamber='" & str_PN(i) & "'"
                        intSi = 1
                    Else
                        If int_kikiflg_n(i) <> -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " AND KikiFlg_N=" & CStr(int_kikiflg_n(i))
                            intSi = 1
                        End If
                    End If
                    gcmdMst.CommandText = gcmdMst.CommandText & " Order by duct,PN_chamber"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        sHinbanNo = gdbRDMst("PN_chamber")
                        strHinmei = gdbRDMst("Comment").ToString
                        Widh1 = gdbRDMst("duct") * 1000

                        Widh2 = gdbRDMst("shape")
                        Hight1 = Hight1 + 1
                        With flexHinban
                            .Rows.Count = Hight1 + 1
                            .SetData(Hight1, 1, sHinbanNo)
                            .SetData(Hight1, 2, strHinmei)          '備考
                            .SetData(Hight1, 6, Widh1)
                            .SetData(Hight1, 4, Widh2)

                        End With
                    Loop
                    gdbRDMst.Close()
                Next i

            ' T-pipes read the same table as B but only rows with Code > 0, ordered by Code first,
            ' so each shape type forms its own block. The Code number goes into hidden column 5
            ' for later use.
            Case "T"
                With flexHinban
                    .SetData(0, 1, "品番")
                    .SetData(0, 2, "ﾀﾞｸﾄ径（主管）" & vbCrLf & "　(元側)")     '2013.07.03
                    .SetData(0, 3, "先 (主管)" & vbCrLf & " (直通側)")     '2013.07.03
                    .SetData(0, 4, "先 (枝管)" & vbCrLf & "(分流・合流側)")    '2013.07.03
                    .SetData(0, 5, "形状")    '2013.07.03
                    intRowHeight = mintHinbanRowHeight
                    .Rows(0).HeightDisplay = intRowHeight * 2
                    .Cols(2).WidthDisplay = lblDummy.Width * 5
                    .Cols(3).WidthDisplay = lblDummy.Width * 5
                    .Cols(4).WidthDisplay = lblDummy.Width * 5.5    'T管
                    .Cols(5).WidthDisplay = 0
                    .Cols(6).WidthDisplay = 0      '標準ダクト径表示追加
                    .Cols(27).WidthDisplay = lblDummy.Width * 6      '備考列2015/09/11

                End With

                For i = 0 To intPNCnt - 1
                    intSi = 0
                    gcmdMst.CommandText = "select * from tbl_branchY_V WHERE"
                    gcmdMst.CommandText = gcmdMst.CommandText & " connect=2"

                    intSi = 1
                    If str_PN(i) <> "" Then
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        gcmdMst.CommandText = gcmdMst.CommandText & " PN_branchY='" & str_PN(i) & "'"
                        intSi = 1
                    Else
                        If int_kikiflg_n(i) <> -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " AND KikiFlg_N=" & CStr(int_kikiflg_n(i))
                            intSi = 1
                        End If
                    End If

                    gcmdMst.CommandText = gcmdMst.CommandText & " AND Code>0"      '1：枝管(T管
                    gcmdMst.CommandText = gcmdMst.CommandText & " Order by Code,duct,PN_branchY"

                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        sHinbanNo = gdbRDMst("PN_branchY").ToString         '品番
                        strHinmei = gdbRDMst("duct")           'ﾀﾞｸﾄ径(元)
                        Widh1 = gdbRDMst("duct1")          '先(主管）（直通側）
                        Widh2 = gdbRDMst("duct2")          '先(枝管）（分岐側）
                        WidhA = CIntSafty(gdbRDMst("Code").ToString)           '形状(0:Y管,1:T管,2:T管(片落あり),3:ト管,4:ト管(片落あり)
                        wComment = gdbRDMst("Comment").ToString          '備考
                        Hight1 = Hight1 + 1
                        With flexHinban
                            .Rows.Count = Hight1 + 1
                            .SetData(Hight1, 1, sHinbanNo)          '選択欄に表示用品番
                            .SetData(Hight1, 2, strHinmei)          'ﾀﾞｸﾄ径(元)
                            .SetData(Hight1, 3, Widh1)          '分岐1
                            .SetData(Hight1, 4, Widh2)          '分岐2
                            If WidhA <> 0 Then
                                .SetData(Hight1, 5, WidhA)          '形状　13.12.19追加
                            End If
                            .SetData(Hight1, 27, wComment)          '備考
                        End With

                    Loop
                    gdbRDMst.Close()
                Next i

            ' With no Code filter, 't' lists Y and T pipe shapes together. Column 6 shows the Code
            ' as a shape name, while hidden column 5 keeps the number, except for Y pipes (Code
            ' 0), which leave column 5 blank.
            Case "t"
                With flexHinban
                    .SetData(0, 1, "品番")
                    .SetData(0, 2, "ﾀﾞｸﾄ径（主管）" & vbCrLf & "　(合流側)")     '2013.07.03
                    .SetData(0, 3, "　　(主管)" & vbCrLf & " (本体１側)")     '2013.07.03
                    .SetData(0, 4, "　　(枝管)" & vbCrLf & " (本体２側)")    '2013.07.03
                    .SetData(0, 5, "形状")    '2013.07.03
                    .SetData(0, 6, "形状")    '2013.07.03
                    intRowHeight = mintHinbanRowHeight
                    .Rows(0).HeightDisplay = intRowHeight * 2
                    .Cols(2).WidthDisplay = lblDummy.Width * 5
                    .Cols(3).WidthDisplay = lblDummy.Width * 5
                    .Cols(4).WidthDisplay = lblDummy.Width * 5    'T管
                    .Cols(5).WidthDisplay = 0
                    .Cols(6).WidthDisplay = lblDummy.Width * 2
                    .Cols(27).WidthDisplay = lblDummy.Width * 6      '備考列2015/09/11

                End With

                For i = 0 To intPNCnt - 1
                    intSi = 0
                    gcmdMst.CommandText = "select * from tbl_branchY_V WHERE"
                    gcmdMst.CommandText = gcmdMst.CommandText & " connect=2"

                    intSi = 1
                    If str_PN(i) <> "" Then
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        gcmdMst.CommandText = gcmdMst.CommandText & " PN_branchY='" & str_PN(i) & "'"
                        intSi = 1
                    Else
                        If int_kikiflg_n(i) <> -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " AND KikiFlg_N=" & CStr(int_kikiflg_n(i))
                            intSi = 1
                        End If
                    End If

                    gcmdMst.CommandText = gcmdMst.CommandText & " Order by duct,PN_branchY"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        sHinbanNo = gdbRDMst("PN_branchY").ToString         '品番
                        strHinmei = gdbRDMst("duct")           'ﾀﾞｸﾄ径(元)
                        Widh1 = gdbRDMst("duct1")          '分岐1
                        Widh2 = gdbRDMst("duct2")          '分岐2
                        WidhA = CIntSafty(gdbRDMst("Code").ToString)           '形状(0:Y管,1:T管,2:T管(片落あり),3:ト管,4:ト管(片落あり)
                        wComment = gdbRDMst("Comment").ToString          '備考
                        Hight1 = Hight1 + 1
                        With flexHinban
                            .Rows.Count = Hight1 + 1
                            .SetData(Hight1, 1, sHinbanNo)          '選択欄に表示用品番
                            .SetData(Hight1, 2, strHinmei)          'ﾀﾞｸﾄ径(元)
                            .SetData(Hight1, 3, Widh1)          '分岐1
                            .SetData(Hight1, 4, Widh2)          '分岐2
                            If WidhA <> 0 Then
                                .SetData(Hight1, 5, WidhA)          '形状　13.12.19追加
                            End If
                            Select Case WidhA
                                Case 0
                                    .SetData(Hight1, 6, "Y管")
                                Case 1
                                    .SetData(Hight1, 6, "T管")
                                Case 2
                                    .SetData(Hight1, 6, "T管(片落あり)")
                                Case 3
                                    .SetData(Hight1, 6, "ト管")
                                Case 4
                                    .SetData(Hight1, 6, "ト管(片落あり)")
                            End Select
                            .SetData(Hight1, 27, wComment)          '備考
                        End With

                    Loop
                    gdbRDMst.Close()
                Next i

            Case "K"
                ' Column 2 is widened by twice column 3's current width, taking the hidden column
                ' 5's room. With lblDummy.Width 10, it grows from 80 to 80 + 2 × 30 = 140.
                flexHinban.Cols(5).WidthDisplay = 0
                flexHinban.Cols(2).WidthDisplay += flexHinban.Cols(3).WidthDisplay * 2
                With flexHinban
                    .SetData(0, 2, "")          '2013.07.03
                    .SetData(0, 3, "ﾀﾞｸﾄ径1")          '2013.07.03
                    .SetData(0, 4, "ﾀﾞｸﾄ径2")          '2013.07.03
                    .Cols(6).WidthDisplay = 0      '標準ダクト径表示追加

                End With
                For i = 0 To intPNCnt - 1
                    intSi = 0
                    gcmdMst.CommandText = "select * from tbl_reducer WHERE"
                    If str_PN(i) <> "" Then
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        gcmdMst.CommandText = gcmdMst.CommandText & " PN_reducer='" & str_PN(i) & "'"
                        intSi = 1
                    Else
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        If int_kikiflg_n(i) <> -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " KikiFlg_N=" & CStr(int_kikiflg_n(i))
                            intSi = 1
                        End If
                    End If
                    gcmdMst.CommandText = gcmdMst.CommandText & " Order by duct,PN_reducer"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        sHinbanNo = gdbRDMst("PN_reducer")          '品番
                        strHinmei = gdbRDMst("Comment").ToString          '備考
                        ' Both reducer sizes are scaled by 1000; rectangular members
                        ' (Is_KukeiBuzai > 0) show a dash instead, because a diameter does not
                        ' apply.
                        Widh1 = gdbRDMst("duct1") * 1000          'duct1
                        Widh2 = gdbRDMst("duct2") * 1000          'duct2
                        Hight1 = Hight1 + 1

                        With flexHinban
                            .Rows.Count = Hight1 + 1
                            .SetData(Hight1, 1, sHinbanNo)          '選択欄に表示用品番
                            .SetData(Hight1, 2, strHinmei)          '品名
                            .SetData(Hight1, 3, Widh1)          'ﾀﾞｸﾄ径1
                            .SetData(Hight1, 4, Widh2)          'ﾀﾞｸﾄ径2
                            If Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) > 0 Then
                                .SetData(Hight1, 3, "    -")          '矩形寸法
                                .SetData(Hight1, 4, "    -")
                            End If
                        End With

                    Loop
                    gdbRDMst.Close()
                Next i


            Case "J"
                With flexHinban
                    .Cols(3).WidthDisplay = 0
                    .Cols(4).WidthDisplay = 0
                    .Cols(5).WidthDisplay = 0
                    .Cols(27).WidthDisplay = lblDummy.Width * 10      '備考列2015/09/11

                End With
                ' Filter units are limited to DefoFlg=1. Because intSi is already 1, a leading AND
                ' is written before either the part-number or the KikiFlg_N condition.
                For i = 0 To intPNCnt - 1
                    intSi = 0
                    gcmdMst.CommandText = "select * from tbl_filterunit"
                    gcmdMst.CommandText = gcmdMst.CommandText & " WHERE DefoFlg=1"

                    intSi = 1
                    If str_PN(i) <> "" Then
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        gcmdMst.CommandText = gcmdMst.CommandText & " PN_filterunit='" & str_PN(i) & "'"
                        intSi = 1
                    Else
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        If int_kikiflg_n(i) <> -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " KikiFlg_N=" & CStr(int_kikiflg_n(i))
                            intSi = 1
                        End If
                    End If
                    gcmdMst.CommandText = gcmdMst.CommandText & " Order by duct,PN_filterunit"
                    gdbRDMst = gcmdMst.ExecuteReader

                    Do While gdbRDMst.Read
                        sHinbanNo = gdbRDMst("PN_filterunit")          '品番
                        strHinmei = ""      ''2014.11.06Null対応
                        Widh1 = gdbRDMst("duct") * 1000          'duct
                        wComment = gdbRDMst("Comment").ToString           '備考
                        Hight1 = Hight1 + 1
                        With flexHinban
                            .Rows.Count = Hight1 + 1
                            .SetData(Hight1, 1, sHinbanNo)          '選択欄に表示用品番
                            .SetData(Hight1, 2, strHinmei)          '品名
                            .SetData(Hight1, 6, Widh1)          'ﾀﾞｸﾄ径
                            .SetData(Hight1, 27, wComment)          '備考
                        End With

                    Loop
                    gdbRDMst.Close()
                Next i
                ' The name column is hidden only after filling, since every row's name was written
                ' as an empty string.
                flexHinban.Cols(2).WidthDisplay = 0

            ' These symbols have no selection table: the OK handler runs at once and the method
            ' returns, so the row filtering, count setup and preselect steps below never run.
            Case "P", "p"             'シロッコファンは、ステンレス外形は、長さ、幅がないため表なし　2014/02/13
                Call OK_Button_Click(OK_Button, New System.EventArgs)
                Exit Sub
            Case "L"      ''2016/03/02
                Call OK_Button_Click(OK_Button, New System.EventArgs)
                Exit Sub
            ' Pipe joints. Material and use names fill two combos with parallel code lists; only
            ' the combos get the '(指定なし)' entry.
            Case "S"      ''2016/03/02
                SetCodeFigureforCombo("Tugite_Zaisitu", "Name", frmKensaku.cboHood_1)
                '継手-用途
                SetCodeFigureforCombo("Tugite_Youto", "Name", frmKensaku.cboHood_2)
                SetCodeFigureforList("Tugite_Zaisitu", "Code2", frmKensaku.lstHood_1)

                '継手-用途
                SetCodeFigureforList("Tugite_Youto", "Code2", frmKensaku.lstHood_2)

                strName = "(指定なし)"
                Code = "999"

                frmKensaku.cboHood_1.Items.Add(strName)
                frmKensaku.cboHood_2.Items.Add(strName)

                With flexHinban
                    .SetData(0, 13, "材質")
                    .SetData(0, 14, "用途")
                    .Cols(1).WidthDisplay = lblDummy.Width * 7
                    .Cols(2).WidthDisplay = 0
                    .Cols(13).WidthDisplay = lblDummy.Width * 3
                    .Cols(14).WidthDisplay = 0

                End With
                With flexHinban
                    .Cols(3).WidthDisplay = 0
                    .Cols(4).WidthDisplay = 0
                    .Cols(5).WidthDisplay = 0
                    .Cols(27).WidthDisplay = lblDummy.Width * 10      '備考列2015/09/11

                End With

                sMeiti = ""
                ' Finds the lstTugiteFlg entry at the same index as the first lstSiyou entry equal
                ' to the plan group; sMeiti stays empty when none matches.
                For i = 0 To frmMain.lstSiyou.Items.Count - 1
                    If CIntSafty(frmMain.lstSiyou.Items(i)) = L_W.PlanGroupNo Then      'ﾌﾟﾗﾝｸﾞﾙｰﾌﾟ2019/07/02
                        sMeiti = frmMain.lstTugiteFlg.Items(i)
                        Exit For
                    End If
                Next
                For i = 0 To intPNCnt - 1
                    intSi = 0
                    gcmdMst.CommandText = "select * from tbl_Tugite WHERE"
                    If str_PN(i) <> "" Then
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        gcmdMst.CommandText = gcmdMst.CommandText & " PN_Tugite='" & str_PN(i) & "'"
                        intSi = 1
                    Else
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        If int_kikiflg_n(i) <> -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " KikiFlg_N=" & CStr(int_kikiflg_n(i))
                            intSi = 1
                        End If
                    End If

                    gcmdMst.CommandText = gcmdMst.CommandText & " Order by duct,PN_Tugite"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read

                        ' Joints whose Youto is 3 are left out of the list.
                        If CIntSafty(gdbRDMst("Youto").ToString) = 3 Then
                            GoTo Raw_Continuetugite
                        End If

                        sHinbanNo = gdbRDMst("PN_Tugite")          '品番
                        strHinmei = ""      ''2014.11.06Null対応
                        Widh1 = gdbRDMst("duct")          'duct
                        wComment = gdbRDMst("Comment").ToString           '備考
                        Hight1 = Hight1 + 1

                        With flexHinban
                            .Rows.Count = Hight1 + 1
                            .SetData(Hight1, 1, sHinbanNo)          '選択欄に表示用品番
                            .SetData(Hight1, 2, strHinmei)          '品名
                            .SetData(Hight1, 6, Widh1)          'ﾀﾞｸﾄ径
                            If Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) > 0 Then
                                .SetData(Hight1, 6, "    -")          '矩形寸法
                            End If
                            .SetData(Hight1, 13, gdbRDMst("Zaisitu"))     '2014.11.06材質
                            .SetData(Hight1, 27, wComment)          '備考
                        End With
Raw_Continuetugite:
                    Loop
                    gdbRDMst.Close()
                Next i
                '材質・用途の名称をセット
                For Cnt = 1 To flexHinban.Rows.Count - 1
                    intItemNo = CIntSafty(flexHinban(Cnt, frmMain.HinbanSelectIndex.Hood_1))
                    flexHinban(Cnt, 13) = frmKensaku.cboHood_1.Items(intItemNo)     '2014.11.07材質
                    intItemNo = CIntSafty(flexHinban(Cnt, frmMain.HinbanSelectIndex.Hood_2))
                    flexHinban(Cnt, 14) = frmKensaku.cboHood_2.Items(intItemNo)     '2014.11.07用途
                Next

                ' Preselect: the row whose trimmed part number equals the edited shape's code, or
                ' else the first row when any exists. The same steps end the U, X/Y, h, W, M and w
                ' branches.
                intFindRow = 0
                If Trim(fc_InShape) <> "" Then
                    For i = 1 To flexHinban.Rows.Count - 1
                        If Trim(fc_InShape) = Trim(flexHinban(i, 1)) Then
                            intFindRow = i
                            Exit For
                        End If
                    Next
                End If
                If intFindRow > 0 Then
                    flexHinban.Row = intFindRow
                Else
                    If flexHinban.Rows.Count > 1 Then
                        flexHinban.Row = 1
                    End If
                End If

            ' Dampers: rows with NoList=1 are skipped and the rest are grouped by countFlg first.
            ' The opt text serves as the name, the duct size is scaled by 1000, and symbol_Type
            ' goes into hidden column 12.
            Case "U"
                flexHinban.Cols(3).WidthDisplay = 0
                flexHinban.Cols(4).WidthDisplay = 0
                flexHinban.Cols(5).WidthDisplay = 0
                flexHinban.Cols(2).WidthDisplay = lblDummy.Width * 15
                For i = 0 To intPNCnt - 1
                    intSi = 0
                    gcmdMst.CommandText = "select * from tbl_damper WHERE"
                    If str_PN(i) <> "" Then
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        gcmdMst.CommandText = gcmdMst.CommandText & " PN_Damper='" & str_PN(i) & "'"
                        intSi = 1
                    Else
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        If int_kikiflg_n(i) <> -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " KikiFlg_N=" & CStr(int_kikiflg_n(i))
                            intSi = 1
                        End If
                    End If
                    gcmdMst.CommandText = gcmdMst.CommandText & " Order by countFlg,duct,PN_Damper"
                    gdbRDMst = gcmdMst.ExecuteReader

                    Do While gdbRDMst.Read
                        If CIntSafty(gdbRDMst("NoList").ToString) = 1 Then
                            GoTo Raw_Continue12
                        End If
                        sHinbanNo = gdbRDMst("PN_Damper")          '品番
                        wComment = gdbRDMst("opt")          '備考
                        Widh1 = gdbRDMst("duct") * 1000          'duct　2014.05.13変更
                        Widh2 = gdbRDMst("symbol_Type")
                        Hight1 = Hight1 + 1
                        With flexHinban
                            .Rows.Count = Hight1 + 1
                            .SetData(Hight1, 1, sHinbanNo)          '選択欄に表示用品番
                            .SetData(Hight1, 2, wComment)          '品名
                            .SetData(Hight1, 6, Widh1)          'ﾀﾞｸﾄ径

                            If Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) > 0 Then
                                .SetData(Hight1, 6, "    -")          '矩形寸法
                            End If
                            .SetData(Hight1, 12, Widh2)          '記号タイプ
                        End With

Raw_Continue12:
                    Loop
                    gdbRDMst.Close()
                Next i

                intFindRow = 0
                If Trim(fc_InShape) <> "" Then
                    For i = 1 To flexHinban.Rows.Count - 1
                        If Trim(fc_InShape) = Trim(flexHinban(i, 1)) Then
                            intFindRow = i
                            Exit For
                        End If
                    Next
                End If
                If intFindRow > 0 Then
                    flexHinban.Row = intFindRow
                Else
                    If flexHinban.Rows.Count > 1 Then
                        flexHinban.Row = 1
                    End If
                End If

            ' Grilles use one table for both symbols. X drops rows whose zetaSA is 999 and Y drops
            ' rows whose zetaRA is 999, so a row with zetaSA 999 can still appear under Y.
            Case "X", "Y"       'ガラリ
                Tihony = 0     'ｻｲｽﾞ横
                Tihoku = 0     'ｻｲｽﾞ縦
                intKaikou = 0      '開口率
                flexHinban.Cols(2).WidthDisplay = 0
                flexHinban.Cols(3).WidthDisplay = lblDummy.Width * 4.7
                flexHinban.Cols(4).WidthDisplay = lblDummy.Width * 4.7
                flexHinban.Cols(5).WidthDisplay = lblDummy.Width * 3.7
                flexHinban.Cols(6).WidthDisplay = 0
                flexHinban.Cols(27).WidthDisplay = lblDummy.Width * 10      '備考列2015/09/11

                flexHinban(0, 3) = "ｻｲｽﾞ(横)mm"
                flexHinban(0, 4) = "ｻｲｽﾞ(縦)mm"
                flexHinban(0, 5) = "開口率 %"

                For i = 0 To intPNCnt - 1
                    intSi = 0

                    gcmdMst.CommandText = "select * from tbl_grille_VHS WHERE"

                    If str_PN(i) <> "" Then
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        gcmdMst.CommandText = gcmdMst.CommandText & " Hinban='" & str_PN(i) & "'"
                        intSi = 1
                    Else
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        If int_kikiflg_n(i) <> -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " KikiFlg_N=" & CStr(int_kikiflg_n(i))
                            intSi = 1
                        End If
                    End If
                    gcmdMst.CommandText = gcmdMst.CommandText & " Order by KikiFlg_N,Hinban,width"
                    gdbRDMst = gcmdMst.ExecuteReader

                    Do While gdbRDMst.Read
                        If strKubunKigou = "X" And CIntSafty(gdbRDMst("zetaSA").ToString) = 999 Then
                            GoTo Raw_Continue13
                        ElseIf strKubunKigou = "Y" And CIntSafty(gdbRDMst("zetaRA").ToString) = 999 Then
                            GoTo Raw_Continue13
                        End If
                        sHinbanNo = gdbRDMst("Hinban")          '品番
                        Tihony = CIntSafty(gdbRDMst("width").ToString)          '開口寸法(横）
                        Tihoku = CIntSafty(gdbRDMst("length").ToString)          '開口寸法　(縦）
                        intKaikou = CIntSafty(gdbRDMst("f").ToString)          '開口率(%）
                        wComment = gdbRDMst("Comment").ToString           '備考
                        Hight1 = Hight1 + 1
                        With flexHinban
                            .Rows.Count = Hight1 + 1
                            .SetData(Hight1, 1, sHinbanNo)          '選択欄に表示用品番
                            .SetData(Hight1, 3, Tihony)          '開口寸法(横
                            .SetData(Hight1, 4, Tihoku)          '開口寸法(縦
                            .SetData(Hight1, 5, intKaikou)          '開口率（%）
                            .SetData(Hight1, 27, wComment)          '備考
                        End With
Raw_Continue13:
                    Loop
                    gdbRDMst.Close()
                Next i

                intFindRow = 0
                If Trim(fc_InShape) <> "" Then
                    For i = 1 To flexHinban.Rows.Count - 1
                        If Trim(fc_InShape) = Trim(flexHinban(i, 1)) Then
                            intFindRow = i
                            Exit For
                        End If
                    Next
                End If
                If intFindRow > 0 Then
                    flexHinban.Row = intFindRow
                Else
                    If flexHinban.Rows.Count > 1 Then
                        flexHinban.Row = 1
                    End If
                End If


            ' Kitchen grilles show three opening sizes as width x length text, for example width_A
            ' 200 and length_A 100 give 200x100. Rows with zetaRA 999 are skipped.
            Case "h"
                widthA = 0
                lengthA = 0
                strSizeA = ""
                strSizeB = ""
                strSizeC = ""
                flexHinban.Cols(1).WidthDisplay = lblDummy.Width * 6
                flexHinban.Cols(2).WidthDisplay = 0

                flexHinban.Cols(3).WidthDisplay = lblDummy.Width * 6
                flexHinban.Cols(4).WidthDisplay = lblDummy.Width * 6
                flexHinban.Cols(5).WidthDisplay = lblDummy.Width * 6
                flexHinban.Cols(6).WidthDisplay = 0      '標準ダクト径表示追加
                flexHinban.Cols(27).WidthDisplay = lblDummy.Width * 10      '備考列2015/09/11


                flexHinban(0, 3) = "Aｻｲｽﾞ(WxL)mm"
                flexHinban(0, 4) = "Bｻｲｽﾞ(WxL)mm"
                flexHinban(0, 5) = "Cｻｲｽﾞ(WxL)mm"

                For i = 0 To intPNCnt - 1
                    intSi = 0
                    gcmdMst.CommandText = "select * from tbl_grille_KITCHEN WHERE"

                    If str_PN(i) <> "" Then
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        gcmdMst.CommandText = gcmdMst.CommandText & " Hinban='" & str_PN(i) & "'"
                        intSi = 1
                    Else
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        If int_kikiflg_n(i) <> -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " KikiFlg_N=" & CStr(int_kikiflg_n(i))
                            intSi = 1
                        End If
                    End If

                    gcmdMst.CommandText = gcmdMst.CommandText & " Order by KikiFlg_N,Hinban,width_A,width_B,width_C"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read

                        If CIntSafty(gdbRDMst("zetaRA").ToString) = 999 Then
                            GoTo Raw_Continue14
                        End If
                        sHinbanNo = gdbRDMst("Hinban")          '品番
                        widthA = CIntSafty(gdbRDMst("width_A").ToString)          '開口寸法(横）
                        lengthA = CIntSafty(gdbRDMst("length_A").ToString)          '開口寸法　(縦）
                        strSizeA = CStr(widthA) & "x" & CStr(lengthA)

                        widthA = CIntSafty(gdbRDMst("width_B").ToString)          '開口寸法(横）
                        lengthA = CIntSafty(gdbRDMst("length_B").ToString)          '開口寸法　(縦）
                        strSizeB = CStr(widthA) & "x" & CStr(lengthA)

                        widthA = CIntSafty(gdbRDMst("width_C").ToString)          '開口寸法(横）
                        lengthA = CIntSafty(gdbRDMst("length_C").ToString)          '開口寸法　(縦）
                        strSizeC = CStr(widthA) & "x" & CStr(lengthA)

                        wComment = gdbRDMst("Comment").ToString           '備考
                        Hight1 = Hight1 + 1
                        With flexHinban
                            .Rows.Count = Hight1 + 1
                            .SetData(Hight1, 1, sHinbanNo)          '選択欄に表示用品番
                            .SetData(Hight1, 3, strSizeA)          'Aｻｲｽﾞ
                            .SetData(Hight1, 4, strSizeB)          'Bｻｲｽﾞ
                            .SetData(Hight1, 5, strSizeC)          'Cｻｲｽﾞ
                            .SetData(Hight1, 27, wComment)          '備考
                        End With
Raw_Continue14:
                    Loop
                    gdbRDMst.Close()
                Next i

                intFindRow = 0
                If Trim(fc_InShape) <> "" Then
                    For i = 1 To flexHinban.Rows.Count - 1
                        If Trim(fc_InShape) = Trim(flexHinban(i, 1)) Then
                            intFindRow = i
                            Exit For
                        End If
                    Next
                End If
                If intFindRow > 0 Then
                    flexHinban.Row = intFindRow
                Else
                    If flexHinban.Rows.Count > 1 Then
                        flexHinban.Row = 1
                    End If
                End If

            ' W lists MstHinS12 by SW_Hinban, with the Comment text in the name column and the
            ' duct-size column hidden.
            Case "W"
                flexHinban.Cols(3).WidthDisplay = 0
                flexHinban.Cols(4).WidthDisplay = 0
                flexHinban.Cols(5).WidthDisplay = 0
                flexHinban.Cols(2).WidthDisplay = lblDummy.Width * 15
                flexHinban.Cols(6).WidthDisplay = 0      '標準ダクト径表示追加
                For i = 0 To intPNCnt - 1
                    intSi = 0
                    gcmdMst.CommandText = "select * from MstHinS12 WHERE"
                    If str_PN(i) <> "" Then
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        gcmdMst.CommandText = gcmdMst.CommandText & " SW_Hinban='" & str_PN(i) & "'"
                        intSi = 1
                    Else
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        If int_kikiflg_n(i) <> -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " KikiFlg_N=" & CStr(int_kikiflg_n(i))
                            intSi = 1
                        End If
                    End If
                    gcmdMst.CommandText = gcmdMst.CommandText & " Order by SW_Hinban"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        sHinbanNo = gdbRDMst("SW_Hinban")          '品番
                        wComment = gdbRDMst("Comment").ToString          '備考
                        Hight1 = Hight1 + 1
                        With flexHinban
                            .Rows.Count = Hight1 + 1
                            .SetData(Hight1, 1, sHinbanNo)          '選択欄に表示用品番
                            .SetData(Hight1, 2, wComment)          '品名
                        End With
                    Loop
                    gdbRDMst.Close()
                Next i

                intFindRow = 0
                If Trim(fc_InShape) <> "" Then
                    For i = 1 To flexHinban.Rows.Count - 1
                        If Trim(fc_InShape) = Trim(flexHinban(i, 1)) Then
                            intFindRow = i
                            Exit For
                        End If
                    Next
                End If
                If intFindRow > 0 Then
                    flexHinban.Row = intFindRow
                Else
                    If flexHinban.Rows.Count > 1 Then
                        flexHinban.Row = 1
                    End If
                End If

            ' Silence boxes get their name from SetHinmei, not from the table; duct_SizeP goes
            ' into column 6 and Code into hidden column 12.
            Case "M"
                flexHinban.Cols(3).WidthDisplay = 0
                flexHinban.Cols(4).WidthDisplay = 0
                flexHinban.Cols(5).WidthDisplay = 0
                flexHinban.Cols(2).WidthDisplay = lblDummy.Width * 15
                For i = 0 To intPNCnt - 1
                    intSi = 0
                    gcmdMst.CommandText = "select * from tbl_SilenceBOX WHERE"
                    If str_PN(i) <> "" Then
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        gcmdMst.CommandText = gcmdMst.CommandText & " MainPN_SBOX='" & str_PN(i) & "'"
                        intSi = 1
                    Else
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"

                        If int_kikiflg_n(i) <> -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " KikiFlg_N=" & CStr(int_kikiflg_n(i))
                            intSi = 1
                        End If
                    End If

                    gcmdMst.CommandText = gcmdMst.CommandText & " Order by MainPN_SBOX"
                    gdbRDMst = gcmdMst.ExecuteReader

                    Do While gdbRDMst.Read
                        sHinbanNo = gdbRDMst("MainPN_SBOX")          '品番
                        strHinmei = SetHinmei(sHinbanNo)            '品名
                        Widh1 = gdbRDMst("duct_SizeP")          '寸法
                        Widh2 = CIntSafty(gdbRDMst("Code").ToString)
                        Hight1 = Hight1 + 1
                        With flexHinban
                            .Rows.Count = Hight1 + 1
                            .SetData(Hight1, 1, sHinbanNo)          '選択欄に表示用品番
                            .SetData(Hight1, 2, strHinmei)          '品名
                            .SetData(Hight1, 6, Widh1)          '寸法
                            .SetData(Hight1, 12, Widh2)          'コード
                        End With
                    Loop
                    gdbRDMst.Close()
                Next i

                intFindRow = 0
                If Trim(fc_InShape) <> "" Then
                    For i = 1 To flexHinban.Rows.Count - 1
                        If Trim(fc_InShape) = Trim(flexHinban(i, 1)) Then
                            intFindRow = i
                            Exit For
                        End If
                    Next
                End If
                If intFindRow > 0 Then
                    flexHinban.Row = intFindRow
                Else
                    If flexHinban.Rows.Count > 1 Then
                        flexHinban.Row = 1
                    End If
                End If

            ' w lists MstHinS16 by ODU_Hinban, with the Comment text in the name column.
            Case "w"
                flexHinban.Cols(3).WidthDisplay = 0
                flexHinban.Cols(4).WidthDisplay = 0
                flexHinban.Cols(5).WidthDisplay = 0
                flexHinban.Cols(2).WidthDisplay = lblDummy.Width * 15
                flexHinban.Cols(6).WidthDisplay = 0      '標準ダクト径表示追加
                For i = 0 To intPNCnt - 1
                    intSi = 0
                    gcmdMst.CommandText = "select * from MstHinS16 WHERE"

                    If str_PN(i) <> "" Then
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        gcmdMst.CommandText = gcmdMst.CommandText & " ODU_Hinban='" & str_PN(i) & "'"
                        intSi = 1
                    Else
                        If intSi = 1 Then gcmdMst.CommandText = gcmdMst.CommandText & " AND"
                        If int_kikiflg_n(i) <> -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " KikiFlg_N=" & CStr(int_kikiflg_n(i))
                            intSi = 1
                        End If
                    End If
                    gcmdMst.CommandText = gcmdMst.CommandText & " Order by ODU_Hinban"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        sHinbanNo = gdbRDMst("ODU_Hinban")          '品番
                        wComment = gdbRDMst("Comment").ToString          '備考
                        Hight1 = Hight1 + 1
                        With flexHinban
                            .Rows.Count = Hight1 + 1
                            .SetData(Hight1, 1, sHinbanNo)          '選択欄に表示用品番
                            .SetData(Hight1, 2, wComment)          '品名
                        End With
                    Loop
                    gdbRDMst.Close()
                Next i

                intFindRow = 0
                If Trim(fc_InShape) <> "" Then
                    For i = 1 To flexHinban.Rows.Count - 1
                        If Trim(fc_InShape) = Trim(flexHinban(i, 1)) Then
                            intFindRow = i
                            Exit For
                        End If
                    Next
                End If
                If intFindRow > 0 Then
                    flexHinban.Row = intFindRow
                Else
                    If flexHinban.Rows.Count > 1 Then
                        flexHinban.Row = 1
                    End If
                End If

        End Select
        If flexHinban.Rows.Count > 1 Then
            strToday = ""
            strWork = ""
            strSeisanKbn = ""
            intMesc = 0
            '==2008/06/16
            strToday = Format(Now(), "yyyy/MM/dd")
            ' Rows are walked from the bottom up, so Rows.Remove(i) only shifts rows that have
            ' already been visited. A part for which getMescNew returns 1 is removed; any other
            ' part gets its production class in column 0 and the other-attribute value (returned
            ' through intSonota) in column 29.
            For i = flexHinban.Rows.Count - 1 To 1 Step -1
                sHinbanNo = flexHinban(i, 1)
                intMesc = getMescNew(sHinbanNo, strSelectPlanGroupNo)       ''2019/07/02
                If intMesc = 1 Then
                    flexHinban.Rows.Remove(i)
                Else
                    '2014.03.13日付によるありなし切り替え対応
                    intSonota = 0
                    strSeisanKbn = getSeisanKbn(sHinbanNo, intSonota)
                    flexHinban(i, 0) = strSeisanKbn     '生産区分をセット
                    flexHinban(i, 29) = intSonota          'その他属性
                End If

                ' Progress is shown only for the fan-coil types, counting the rows processed from
                ' the bottom.
                If intFlg >= 400 And intFlg < 500 Then
                    lblMess.Text = "品番情報セット中！！" & vbCrLf & "　　　　" & CStr(flexHinban.Rows.Count - 1 - i) & " 件"
                    If i Mod 10 = 0 Then
                        Application.DoEvents()
                    End If
                End If
            Next
        End If
        ' The unit count always restarts at 1 within 1 to 20, and ReadOnly stops the value from
        ' being typed in.
        With NumDai
            .Value = 1
            .Maximum = 20
            .Minimum = 1
            .ReadOnly = True      '入力禁止
        End With

        ' Unit-count visibility applies only when MintPasteMode is 1; otherwise the count is
        ' always hidden.
        If MintPasteMode = 1 Then
            strKikiCode = ""
            strKikiCode = frmMain.flexSymbol(frmMain.flexSymbol.Row, 7)
            Select Case strKubunKigou
                Case "D", "V", "v"      ''2016/02/09
                    '台数指定不要なら指定不可
                    If strKikiCode = "MainUnit" Then
                        lblDaisu.Visible = False
                        NumDai.Visible = False
                    Else
                        If intFlg = 400 Or intFlg = 450 Or intFlg = 432 Or intFlg = 470 Or intFlg = 472 Then
                            lblDaisu.Visible = False
                            NumDai.Visible = False
                        Else
                            lblDaisu.Visible = True
                            NumDai.Visible = True
                        End If
                    End If
                    If strKubunKigou = "v" Then
                        lblDaisu.Visible = False
                        NumDai.Visible = False
                    End If

                    intFlg = CIntSafty(frmMain.flexSymbol(frmMain.flexSymbol.Row, SymbolIdx.KikiFlg))
                    If intFlg = 5 Or intFlg = 91 Or intFlg = 910 Then
                        '2009-07-16 追加
                        lblDaisu.Visible = True
                        NumDai.Visible = True

                    End If
                    If intFlg = 32 Or intFlg = 10 Or intFlg = 31 Then
                        '2010/02/27 追加
                        lblDaisu.Visible = True
                        NumDai.Visible = True

                    End If
                    If intFlg = 13 Then

                        lblDaisu.Visible = True
                        NumDai.Visible = True
                    End If

                    If intFlg = 58 Then      '2016/04/12
                        lblDaisu.Visible = True
                        NumDai.Visible = True
                    End If

                Case "H", "A", "G", "a"       ''2015/11/17  追加2015/11/16
                    lblDaisu.Visible = True
                    NumDai.Visible = True

                Case "F", "E"
                    lblDaisu.Visible = True
                    NumDai.Visible = True

                Case "B", "C", "c"      ''2016/02/11
                    lblDaisu.Visible = True
                    NumDai.Visible = True

                Case "T"
                    lblDaisu.Visible = True
                    NumDai.Visible = True

                Case "K", "S", "U"      ''2016/03/02
                    lblDaisu.Visible = True
                    NumDai.Visible = True

                Case "X", "Y"
                    lblDaisu.Visible = True
                    NumDai.Visible = True

                Case "h"
                    lblDaisu.Visible = True
                    NumDai.Visible = True

                Case "W"
                    lblDaisu.Visible = True
                    NumDai.Visible = True

                Case "M"
                    lblDaisu.Visible = True
                    NumDai.Visible = True

                Case "w"
                    lblDaisu.Visible = True
                    NumDai.Visible = True

                ' Any symbol not listed, such as a construction item, hides the count.
                Case Else       '工事関連はデフォルトは表示しない
                    lblDaisu.Visible = False
                    NumDai.Visible = False

            End Select
        Else
            lblDaisu.Visible = False
            NumDai.Visible = False

        End If
        If flexHinban.Rows.Count > 1 Then
            ' Row 1 is still blank only when no branch wrote a row after the reset at the start,
            ' so the list is empty. In eco mode with the PES checkbox enabled, focus goes to that
            ' checkbox so the other group can be tried; otherwise the dialog is cancelled.
            If Trim(flexHinban(1, 1)) = "" Then
                MsgBox("指定条件の機器がありません。", , "品番決定")

                If gIni.intEcoMode = 1 And chkKikiListPes.Enabled = True Then
                    chkKikiListPes.Focus()
                Else
                    Call Cancel_Button_Click(Cancel_Button, New System.EventArgs)
                End If

            Else
                ' With MintOpenSw set, the search handler runs instead of the preselect below.
                If MintOpenSw = 1 Then
                    Call cmdKensaku_Click(cmdKensaku, New System.EventArgs)
                Else
                    Call Me.DisplaySeisan()
                    '2012/05/19追加
                    Dim pCnn As New System.Data.OleDb.OleDbConnection
                    Dim pcmdS As New System.Data.OleDb.OleDbCommand
                    Dim pdbRD As System.Data.OleDb.OleDbDataReader
                    Dim strCon As String

                    ' The symbol and type are worked out again with the same precedence as at the
                    ' start (symbol grid row, then the edited shape, then the stored values
                    ' outside symbol-paste mode). This time the row is the one the edit-mode
                    ' search may have moved to.
                    strPrePN = ""
                    strKubunKigou = frmMain.flexSymbol(frmMain.flexSymbol.Row, 4)
                    intFlg = CIntSafty(frmMain.flexSymbol(frmMain.flexSymbol.Row, SymbolIdx.KikiFlg))

                    If MintSyoriSw = 1 And strHinban <> "" Then      '2008/02/24
                        strKubunKigou = strHinban
                    End If      '2008/02/24
                    If MintSyoriSw = 1 And intTypeFlg <> 0 Then
                        intFlg = intTypeFlg
                    End If
                    If MintSymbolPasteMode = 0 Then
                        If mstrGFKigou <> "" Then
                            strKubunKigou = mstrGFKigou
                            intFlg = mintGFKikiType
                        End If
                    End If

                    ' The remembered part number comes from the user's copy of PrePN.mdb; only the
                    ' first tblPrePN row for this type and symbol is used.
                    strCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDbFile

                    pCnn.ConnectionString = strCon
                    pCnn.Open()
                    pcmdS.Connection = pCnn
                    strPrePN = ""
                    pcmdS.CommandText = "select * from tblPrePN WHERE TypeFlg=" & CStr(intFlg) & " AND KubunKigou='" & strKubunKigou & "' Order by TypeFlg,KubunKigou"

                    pdbRD = pcmdS.ExecuteReader
                    If pdbRD.HasRows = False Then
                    Else
                        Do While pdbRD.Read
                            strPrePN = Trim(pdbRD("MainPN").ToString)
                            Exit Do
                        Loop
                    End If
                    pdbRD.Close()
                    pCnn.Close()
                    '2012/05/19追加
                    If MintPasteMode <> 1 Then
                        strPrePN = fc_InShape
                    End If

                    ' If the wanted row exists but is hidden (height 0), the first visible row is
                    ' selected instead. If it is visible, it is selected and scrolled so up to
                    ' eight visible rows sit above it: myint counts the visible rows up to it. For
                    ' example, 20 visible rows give TopRow 12, while 9 give 1.
                    If strPrePN <> "" Then
                        intSelRow = 0
                        For i = 1 To flexHinban.Rows.Count - 1
                            If strPrePN = Trim(flexHinban(i, 1)) Then
                                intSelRow = i
                                Exit For
                            End If
                        Next
                        If intSelRow > 0 Then
                            If flexHinban.Rows(intSelRow).HeightDisplay = 0 Then
                                For Cnt = 1 To flexHinban.Rows.Count - 1
                                    If flexHinban.Rows(Cnt).HeightDisplay > 0 Then
                                        flexHinban.Row = Cnt
                                        flexHinban.TopRow = Cnt
                                        Exit For
                                    End If
                                Next
                            Else
                                flexHinban.Row = intSelRow
                                myint = 0
                                For Cnt = 1 To intSelRow
                                    If flexHinban.Rows(Cnt).HeightDisplay > 0 Then
                                        myint = myint + 1
                                    End If
                                Next Cnt

                                If myint - 8 > 1 Then
                                    flexHinban.TopRow = myint - 8
                                Else
                                    flexHinban.TopRow = 1
                                End If
                            End If
                        Else
                            ' A remembered number missing from the list falls back to the first
                            ' visible row.
                            For Cnt = 1 To flexHinban.Rows.Count - 1
                                If flexHinban.Rows(Cnt).HeightDisplay > 0 Then
                                    flexHinban.Row = Cnt
                                    flexHinban.TopRow = Cnt
                                    Exit For
                                End If
                            Next
                        End If      'If intSelRow > 0 Then
                    End If
                    flexHinban.Focus()
                End If      '2012/05/19追加
            End If
        Else
            ' A count of 1 means every row was removed by the getMescNew filter. The search dialog
            ' opens if its button is visible; otherwise the same eco-mode focus or cancel applies
            ' as for an empty list.
            If flexHinban.Rows.Count = 1 Then
                MsgBox("指定条件の機器がありません。", , "品番決定")
                If cmdKensaku.Visible = True Then
                    Call cmdKensaku_Click(cmdKensaku, New System.EventArgs)
                Else
                    If gIni.intEcoMode = 1 And chkKikiListPes.Enabled = True Then
                        chkKikiListPes.Focus()
                    Else
                        Call Cancel_Button_Click(Cancel_Button, New System.EventArgs)
                    End If
                End If
            End If
        End If
        ' The progress panel is shown only by the fan-coil branch, and hiding it here covers every
        ' path that reaches the end; P, p and L return before this point.
        panMes.Visible = False
    End Sub
#End Region
End Class
