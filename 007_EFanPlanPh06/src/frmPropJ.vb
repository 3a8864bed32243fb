' Shows and edits the properties of the one selected drawing object in mcolZukeis, whose
' comma-separated strStrings record carries its symbol, type, name, IDs, part number and a filter
' code pair in field 10. frmPropJ_Load sets Tag to "Initialize", and the Activated handler then
' runs its setup once: it fills the filter combos from tbl_filterunit, copies this part's
' connection points from frmMain.flexPoint into flexSetuzoku, and snapshots that grid into
' flexSetuzokuBak. cmdHinban_Click lets the user pick another part through frmHinSelect and
' rebuilds the form's connection definitions and grid. OK_Button_Click writes everything back to
' the drawing object and to frmMain's grids, in this order: part change, released links, filter
' codes. The hidden lists lstFilter and lstNOxFilter hold codes at the same indexes as the display
' names in the two combos.
Option Strict Off
Option Explicit On

''' <summary>
''' The state fields hold the part chosen in cmdHinban_Click until OK_Button_Click copies them into
''' the selected drawing object.
''' </summary>
Public Class frmPropJ
    ' 相手先配列番号(1:RA/2:SA)
    Private mAiteID(1) As Short
    ' 同一系統内順序(1:RA/2:SA)
    Private mAiteSubNo(1) As Short
    ' 品番
    Private mstrHinban As String
    ' 品名
    Private mstrHinmei As String
    ' 機器フラグ
    Private mintKikiFlg As Short
    ' 機器タイプ
    Private MintKikiType As Short
    ' D寸法
    Private MintDsize As Short
    ' シンボル記号
    Private MstrKigou As String
    ' 部材ID
    Private dintBuzaiID As Short
    ' D寸法
    Private mintSizeD As Short
    ' W寸法
    Private mintSizeW As Short
    ' 結節点情報配列
    Private ConPointWork(20) As POINTPROP

    '面ごとの個数
    Private mintFaceCnt_R As Short
    Private mintFaceCnt_L As Short
    Private mintFaceCnt_U As Short
    Private mintFaceCnt_D As Short

    'カーソル位置設定フラグ
    Private mintInfoWindowSw As Short = 0
    ''' <summary>
    ''' Set from frmHinSelect only when the record's symbol field is "C".
    ''' </summary>
    Private mintShapeType As Short

    ''' <summary>
    ''' Filter and NOx codes taken from record field 10 at activation, or fixed fallback codes when
    ''' the field is missing or shorter than 4. OK_Button_Click compares them with the combo choice
    ''' to decide whether to rewrite the record.
    ''' </summary>
    Private mstrFilter As String
    Private mstrNOxFilter As String

    ''' <summary>
    ''' Column indexes of flexSetuzoku. Columns NonUse through Y are hidden and hold partner data
    ''' copied from frmMain.flexPoint.
    ''' </summary>
    Enum SetuzokuIndex
        RASA = 0    '0:RA/1:SA
        SubNo       '1:シリアル
        Dsize       '2:接続スタイル
        AiteDsize   '3:相手D寸法
        Kaizyo      '4:解除
        NonUse      '5:未使用
        BuzaiSubNo  '6:相手部材サブNo
        AiteID      '7:相手先のID
        AiteSubNo   '8:相手先のSubNo
        AiteKigou   '9:相手先のシンボル記号
        X           '10:相手先のX
        Y           '11:相手先のY
    End Enum

    ''' <summary>
    ''' Called once from the Activated handler. Sets up a 12-column grid with only its header row
    ''' and fills each combo with display names. Each hidden list gets the matching codes in the
    ''' same order, so a combo index maps straight to a code.
    ''' </summary>
    Private Sub InitiailizeControl()
        With Me
            .KeyPreview = True
        End With
        'フレックス
        With flexSetuzoku
            .Rows.Count = 1
            .Cols.Count = 12
            ' A zero display width hides these columns but leaves them readable and writable by
            ' index.
            .Cols(SetuzokuIndex.NonUse).WidthDisplay = 0
            .Cols(SetuzokuIndex.BuzaiSubNo).WidthDisplay = 0
            .Cols(SetuzokuIndex.AiteID).WidthDisplay = 0
            .Cols(SetuzokuIndex.AiteSubNo).WidthDisplay = 0
            .Cols(SetuzokuIndex.AiteKigou).WidthDisplay = 0
            .Cols(SetuzokuIndex.X).WidthDisplay = 0
            .Cols(SetuzokuIndex.Y).WidthDisplay = 0
        End With
        'コンボボックスドロップダウンリスト
        With cboFilter
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        With cboNOxFilter
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        'コードを名称に変換して設定
        'フィルター種類(BuzaiUnit$Filter.frm参照)
        SetCodeFigureforCombo("filter", "Name", cboFilter)
        'NOxフィルター種類(BuzaiUnit$Filter.frm参照)
        SetCodeFigureforCombo("NoxFilter", "Name", cboNOxFilter)
        ' The lists must stay index-aligned with the combos, because OK_Button_Click reads
        ' lstFilter.Items(cboFilter.SelectedIndex).
        SetCodeFigureforList("filter", "Code2", lstFilter)
        SetCodeFigureforList("NoxFilter", "Code2", lstNOxFilter)

    End Sub

    ''' <summary>
    ''' Activated fires each time the form gains focus. The Tag handshake with frmPropJ_Load
    ''' ("Initialize", then "InitStart", then "") lets this setup run only once per load.
    ''' </summary>
    Private Sub frmPropJ_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim ZumenOBJ As Zukei = Nothing
        Dim intCalc As Short
        ' 配列のサイズ(分割数)
        Dim intCalcMax As Short = 999
        Dim strRec As String = ""
        ' カンマ混じり文字列（分割後）
        Dim strData() As String = {}
        ' 文字列切出し用ワーク
        Dim sngCalcWork As Single = 0!
        Dim i As Short
        Dim k As Short = 0
        Dim intRow As Short = 0
        Dim strHinmei As String = ""
        Dim intCol As Short = 0
        Dim intWork1 As Short = 0
        Dim intWork2 As Short = 0
        Dim strString As String = ""
        Dim intFir As Short = 0
        Dim intLastRow As Short
        Dim intMinus As Short = 0

        If Me.Tag = "Initialize" Then
            Me.Tag = "InitStart"
            '各コントロールプロバティセット
            InitiailizeControl()

            For Each ZumenOBJ In mcolZukeis
                If ZumenOBJ.blnSelect = True Then Exit For
            Next
            ' SplitStringByDelimiter returns the field count. This handler uses field 1 (symbol),
            ' 2 (equipment type), 3 (name), 5 and 6 (IDs), 7 (part number) and 10 (filter pair).
            intCalc = SplitStringByDelimiter(ZumenOBJ.strStrings, strData, ",")
            If intCalc > 1 Then
                strRec = strData(3) & " 品番：" & strData(7)
                Me.Text = String.Format("{0} の情報", strRec)

                Dim dblScale_S As String = ""
                ' A stored scale of 0 is shown as 1x in the title.
                If ZumenOBJ.Scale_S = 0 Then
                    dblScale_S = "1 倍"
                Else
                    dblScale_S = ZumenOBJ.Scale_S & " 倍"
                End If
                Me.Text = Me.Text & "　（シンボル描画倍率：" & dblScale_S & "）"

                mintHontaiID = CShort(strData(5))
                dintBuzaiID = CShort(strData(6))
                lblHinban.Text = strData(7)
                lblHinban.Tag = strData(7)
                mstrHinban = strData(7)
                MintKikiType = CShort(strData(2))
                MstrKigou = strData(1)

                '部材コンボ検索データセット
                For i = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai(i, 2) = dintBuzaiID Then
                        frmMain.flexBuzai.Row = i
                        Exit For
                    End If
                Next
                strHinmei = strData(3)

                lblHinban.Text &= vbCrLf & "  " & strHinmei

                ' A 10-field record (fields 0 to 9) has no field 10, so the fallback codes are
                ' used. A field 10 shorter than 4 characters also falls back. Otherwise AnsiLeftB
                ' and AnsiRightB with length 2 split it into a leading and a trailing code.
                If intCalc = 10 Then
                    '旧仕様
                    mstrFilter = "F2"
                    mstrNOxFilter = "N0"
                Else
                    If Len(strData(10)) < 4 Then
                        mstrFilter = "F2"
                        mstrNOxFilter = "N0"
                    Else
                        '新仕様
                        mstrFilter = AnsiLeftB(strData(10), 2)
                        mstrNOxFilter = AnsiRightB(strData(10), 2)
                    End If
                End If
                '初期表示
                cboFilter.SelectedIndex = 0
                For i = 0 To lstFilter.Items.Count - 1
                    If lstFilter.Items(i) = mstrFilter Then
                        cboFilter.SelectedIndex = i
                        cboFilter.Tag = i
                        Exit For
                    End If
                Next
                cboNOxFilter.SelectedIndex = 0
                For i = 0 To lstNOxFilter.Items.Count - 1
                    If lstNOxFilter.Items(i) = mstrNOxFilter Then
                        cboNOxFilter.SelectedIndex = i
                        cboNOxFilter.Tag = i
                        Exit For
                    End If
                Next

                ''''コンボボックスの設定
                Call Filter_CTL(mstrHinban, mstrFilter, mstrNOxFilter)

                ''接続先情報取得&表示
                intRow = 1
                '11/29隠し行追加位置セット
                Dim style As C1.Win.C1FlexGrid.CellStyle
                ' "emp" shows a plain text cell; "bool" shows a centred checkbox. Both are applied
                ' per cell in the pass below.
                style = flexSetuzoku.Styles.Add("emp")
                style.DataType = System.Type.GetType("System.String")
                style = flexSetuzoku.Styles.Add("bool")
                style.DataType = System.Type.GetType("System.Boolean")
                style.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                ' Copies each connection point of this part (flexPoint column 0 equals the part
                ' ID) into a new grid row. The copied values are type, D size, serial (into
                ' BuzaiSubNo), partner ID, partner sub number and partner symbol.
                For intFir = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint(intFir, 0) = dintBuzaiID Then
                        With flexSetuzoku
                            .Rows.Count = .Rows.Count + 1
                            flexSetuzoku(intRow, 0) = frmMain.flexPoint(intFir, 5)    'Syu
                            flexSetuzoku(intRow, 2) = frmMain.flexPoint(intFir, 6)    'Dsize
                            flexSetuzoku(intRow, 6) = frmMain.flexPoint(intFir, 1)    'シリアル
                            flexSetuzoku(intRow, 7) = frmMain.flexPoint(intFir, 7)    '相手先id
                            flexSetuzoku(intRow, 8) = frmMain.flexPoint(intFir, 8)    '相手先subno
                            flexSetuzoku(intRow, 9) = frmMain.flexPoint(intFir, 9)    '相手先シンボル記号

                        End With
                        ' Numbering starts at the third point. Its row gets 2 and the second row
                        ' gets 1 back-filled, and later rows continue 3, 4 and so on. With four
                        ' points, rows 2 to 4 get 1, 2, 3 and row 1 stays blank; with two points
                        ' no row is numbered.
                        If intRow > 1 Then
                            intWork1 = intWork1 + 1
                            If intWork1 > 1 Then
                                flexSetuzoku(intRow, SetuzokuIndex.SubNo) = intWork1
                                If intWork1 = 2 Then
                                    flexSetuzoku(intRow - 1, SetuzokuIndex.SubNo) = intWork1 - 1
                                End If
                            End If
                        End If
                        intRow = intRow + 1
                    End If
                Next

                Dim rowIndex As Short
                ' A row with SubNo of 1 or more gets a NonUse checkbox, and every other row gets
                ' plain text.
                For rowIndex = 1 To flexSetuzoku.Rows.Count - 1
                    Dim ret As Short = CIntSafty(flexSetuzoku(rowIndex, SetuzokuIndex.SubNo))
                    If ret >= 1 Then
                        '0(False)、1(True)で設定
                        flexSetuzoku.SetCellStyle(rowIndex, SetuzokuIndex.NonUse, "bool")
                    Else
                        flexSetuzoku.SetCellStyle(rowIndex, SetuzokuIndex.NonUse, "emp")
                    End If

                    ' Rows whose partner ID is 9999 start with NonUse ticked. Partner IDs 0 and
                    ' 9999 get no release checkbox. Any other ID gets one, and its partner point
                    ' is looked up.
                    If flexSetuzoku(rowIndex, SetuzokuIndex.AiteID) = 9999 Then
                        flexSetuzoku(rowIndex, SetuzokuIndex.NonUse) = True
                    End If
                    If flexSetuzoku(rowIndex, SetuzokuIndex.AiteID) = 0 Or flexSetuzoku(rowIndex, SetuzokuIndex.AiteID) = 9999 Then
                        flexSetuzoku.SetCellStyle(rowIndex, SetuzokuIndex.Kaizyo, "emp")
                    Else
                        flexSetuzoku.SetCellStyle(rowIndex, SetuzokuIndex.Kaizyo, "bool")

                        ' Matches the partner's flexPoint row on part ID and on column 8 against
                        ' this row's BuzaiSubNo. It copies that row's D size (999 is shown as
                        ' "その他") and its X and Y into the hidden columns.
                        For intFir = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint(intFir, 0) = flexSetuzoku(rowIndex, SetuzokuIndex.AiteID) And frmMain.flexPoint(intFir, 8) = flexSetuzoku(rowIndex, SetuzokuIndex.BuzaiSubNo) Then
                                'ダクトの場合は対象（相手先）のD寸法を表示する
                                If frmMain.flexPoint(intFir, 6) = 999 Then
                                    flexSetuzoku(rowIndex, SetuzokuIndex.AiteDsize) = "その他"
                                Else
                                    flexSetuzoku(rowIndex, SetuzokuIndex.AiteDsize) = frmMain.flexPoint(intFir, 6)
                                End If
                                flexSetuzoku(rowIndex, SetuzokuIndex.X) = frmMain.flexPoint(intFir, 3)
                                flexSetuzoku(rowIndex, SetuzokuIndex.Y) = frmMain.flexPoint(intFir, 4)
                                Exit For
                            End If
                        Next
                    End If


                Next
                '退避用フレックス
                flexSetuzokuBak.Rows.Count = flexSetuzoku.Rows.Count
                flexSetuzokuBak.Cols.Count = flexSetuzoku.Cols.Count
                For intCalc = 1 To flexSetuzoku.Rows.Count - 1
                    For k = 0 To flexSetuzoku.Cols.Count - 1
                        flexSetuzokuBak(intCalc, k) = flexSetuzoku(intCalc, k)
                    Next
                Next

                ZumenOBJ = Nothing
            End If

            ' Clearing Tag stops setup from running again on later activations. mintInfoWindowSw =
            ' 1 lets FormClosing save the window position only once setup has run.
            Me.Tag = ""
            Me.OK_Button.Focus()
            mintInfoWindowSw = 1
        End If
    End Sub
    'フィルター
    Private Sub Filter_CTL(ByVal strHinban As String, ByVal strFCode As String, ByVal strNCode As String)
        Dim strSeek As String = ""
        Dim intLoopCount As Short = 0
        Dim strName As String = ""
        Dim strCodeName As String = ""
        Dim cnt As Short = 0
        Dim intDefRow As Short = 0
        Dim strDef As String

        cboFilter.Items.Clear()
        lstFilter.Items.Clear()
        strSeek = ""
        intLoopCount = 0
        intDefRow = 0

        With gcmdMst

            ' Doubling apostrophes keeps the part number inside the SQL literal. Sorting by
            ' flg_filter makes equal codes adjacent, so the strSeek check adds each code only
            ' once.
            .CommandText = "select * from tbl_filterunit WHERE PN_filterunit='" & Replace(mstrHinban, "'", "''") & "' Order by PN_filterunit,flg_filter,flg_Nox"
            gdbRDMst = .ExecuteReader
        End With

        Do Until gdbRDMst.Read = False
            ' For sorted codes A, A, B, the first A goes to index 0, the second A is skipped, and
            ' B goes to index 1.
            If Not strSeek = Trim(gdbRDMst.Item("flg_filter").ToString) Then
                lstFilter.Items.Add(Trim(gdbRDMst.Item("flg_filter").ToString))
                ' DefoFlg is read only from the first row of each code group. When several groups
                ' are flagged, the last one becomes the default.
                strDef = gdbRDMst.Item("DefoFlg").ToString
                If (CIntSafty(strDef) = 1) Then
                    intDefRow = intLoopCount
                End If
                intLoopCount = intLoopCount + 1
            End If
            strSeek = Trim(gdbRDMst.Item("flg_filter").ToString)
        Loop

        gdbRDMst.Close()

        ' SetCodeFiguretoName turns each code into its display name, so combo index i shows the
        ' name for lstFilter item i.
        For cnt = 0 To lstFilter.Items.Count - 1
            strName = lstFilter.Items(cnt)
            strDef = "filter"
            strCodeName = SetCodeFiguretoName(strDef, strName)
            cboFilter.Items.Add(strCodeName)
        Next

        ' 編集してない場合はフィルターなし
        cboFilter.SelectedIndex = 0
        ' A non-empty mstrFilter selects the passed code, and index 0 stays if the code is not
        ' found. Otherwise the DefoFlg row is selected.
        If mstrFilter <> "" Then
            For cnt = 0 To lstFilter.Items.Count - 1
                If lstFilter.Items(cnt) = strFCode Then
                    cboFilter.SelectedIndex = cnt
                    cboFilter.Tag = cnt
                    Exit For
                End If
            Next
        Else
            cboFilter.SelectedIndex = intDefRow
            cboFilter.Tag = intDefRow
        End If

        ' With one choice there is nothing to pick, so the combo is disabled.
        If lstFilter.Items.Count = 1 Then
            cboFilter.Enabled = False
        Else
            cboFilter.Enabled = True
        End If
        'NOxフィルター
        cboNOxFilter.Items.Clear()
        lstNOxFilter.Items.Clear()
        strSeek = ""
        intLoopCount = 0
        intDefRow = 0

        With gcmdMst

            ' Same scan for NOx codes, ordered by flg_Nox first so that equal NOx codes are
            ' adjacent.
            .CommandText = "select * from tbl_filterunit WHERE PN_filterunit='" & Replace(mstrHinban, "'", "''") & "' Order by PN_filterunit,flg_Nox,flg_filter"
            gdbRDMst = .ExecuteReader
        End With

        Do Until gdbRDMst.Read = False
            If Not strSeek = Trim(gdbRDMst.Item("flg_Nox").ToString) Then
                lstNOxFilter.Items.Add(Trim(gdbRDMst.Item("flg_Nox").ToString))
                strDef = gdbRDMst.Item("DefoFlg").ToString
                If (CIntSafty(strDef) = 1) Then
                    intDefRow = intLoopCount
                End If
                intLoopCount = intLoopCount + 1
            End If
            strSeek = Trim(gdbRDMst.Item("flg_Nox").ToString)
        Loop

        gdbRDMst.Close()

        For cnt = 0 To lstNOxFilter.Items.Count - 1
            strName = lstNOxFilter.Items(cnt)
            strDef = "NoxFilter"
            strCodeName = SetCodeFiguretoName(strDef, strName)
            cboNOxFilter.Items.Add(strCodeName)
        Next
        ' 編集してない場合はフィルターなし
        cboNOxFilter.SelectedIndex = 0
        ' The test uses mstrFilter here too, so both combos take the same branch.
        If mstrFilter <> "" Then
            For cnt = 0 To lstNOxFilter.Items.Count - 1
                If lstNOxFilter.Items(cnt) = strNCode Then
                    cboNOxFilter.SelectedIndex = cnt
                    cboNOxFilter.Tag = cnt
                    Exit For
                End If
            Next
        Else
            cboNOxFilter.SelectedIndex = intDefRow
            cboNOxFilter.Tag = intDefRow
        End If

        If lstNOxFilter.Items.Count = 1 Then
            cboNOxFilter.Enabled = False
        Else
            cboNOxFilter.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Saves the position into L_W only after the Activated setup has run; frmPropJ_Load reads it
    ''' on the next open.
    ''' </summary>
    Private Sub frmPropJ_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mintInfoWindowSw = 1 Then
            '前回終了時の位置設定
            L_W.InfoLeft = Me.Location.X
            L_W.InfoTop = Me.Location.Y
        End If

    End Sub

    ''' <summary>
    ''' A stored left or top above zero means a position was saved, so SetSubWindowPos places the
    ''' form. Otherwise the form sits left of frmMain.Panel_0 with the bottoms aligned. For example,
    ''' a panel at (800,100) with height 600 and a 300x400 form gives (500,300). Tag "Initialize"
    ''' arms the one-time setup in Activated.
    ''' </summary>
    Private Sub frmPropJ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then
            SetSubWindowPos(Me, 0)
        Else
            '初回位置設定
            Me.Location = New Point(frmMain.Panel_0.Location.X - Me.Width, frmMain.Panel_0.Location.Y + frmMain.Panel_0.Height - Me.Height)
        End If
        Me.Tag = "Initialize"
    End Sub

    ''' <summary>
    ''' Commits the edits to the selected drawing object and to frmMain's grids, then closes. The
    ''' steps are: rewrite geometry if the part number changed, clear released links, then store the
    ''' filter pair.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim ZumenOBJ As Zukei, inttmp As Short, inttmp1 As Short, strString2 As String
        Dim ZumenOBJ2 As Zukei = Nothing
        Dim strWork() As String = {}
        Dim strWork2() As String = {}
        ' 回路描画用配列番号
        Dim intZumenID As Short = L_W.ZumenID - 1


        '図面種類
        Dim intType As Short = 999
        '文字列切取用ワーク1
        Dim strAns As String = ""
        Dim intSystem As Short
        Dim intBuzai As Short
        Dim intRow As Short
        Dim intCol As Short
        Dim intWork1 As Short
        Dim intWork2 As Short
        Dim intInto As Short
        Dim intOut As Short

        '図面種類の取得
        ' 図面コレクションより取り出し
        For Each ZumenOBJ In mcolZukeis
            If ZumenOBJ.blnSelect = True Then
                ' 図面オブジェクトより値を取り出し
                intType = ZumenOBJ.intType
                Exit For
            End If
        Next

        ' Re-reads the IDs from the current record, since cmdHinban_Click does not change
        ' strStrings.
        inttmp = SplitStringByDelimiter(ZumenOBJ.strStrings, strWork, ",")
        If inttmp > 1 Then


            ''strWork, strWork2の配列番号（0から開始）
            mintHontaiID = CShort(strWork(5))
            dintBuzaiID = CShort(strWork(6))

            '変更対象の部材を取得し設定(機器タイプ、ダクトの大きさ)
            For intSystem = 1 To frmMain.flexSystem.Rows.Count - 1
                If frmMain.flexSystem(intSystem, 9) = dintBuzaiID Then
                    frmMain.flexSystem.Row = intSystem
                    Exit For
                End If
            Next

            For intBuzai = 1 To frmMain.flexBuzai.Rows.Count - 1
                If frmMain.flexBuzai(intBuzai, 2) = dintBuzaiID Then
                    frmMain.flexBuzai.Row = intBuzai
                    Exit For
                End If
            Next

            ''品番変更された場合
            If mstrHinban <> lblHinban.Tag Then
                frmMain.mintDuctCalc = 0

                ' Overwrites the symbol, type, name and part-number fields, then rejoins all
                ' inttmp fields with commas so the field count is unchanged.
                strWork(7) = mstrHinban
                strWork(2) = CStr(MintKikiType)
                strWork(1) = MstrKigou
                strWork(3) = mstrHinmei

                'ZumenOBJ変更
                ZumenOBJ.strStrings = ""
                For inttmp1 = 0 To inttmp - 1
                    ZumenOBJ.strStrings = ZumenOBJ.strStrings & strWork(inttmp1)
                    If inttmp1 = inttmp - 1 Then
                    Else
                        ZumenOBJ.strStrings = ZumenOBJ.strStrings & ","
                    End If
                Next
                ZumenOBJ.lngKikiType = MintKikiType
                ZumenOBJ.lngDsize = MintDsize
                ZumenOBJ.strKigou = MstrKigou
                ZumenOBJ.strHinban = mstrHinban

                ''''下を入れないと結節点移動後に設定が消える
                frmMain.flexBuzai(intBuzai, 3) = mstrHinban
                frmMain.flexBuzai(intBuzai, 8) = MintDsize

                ' Clears all 20 stored point positions and copies in the 20 connection definitions
                ' built by cmdHinban_Click. The loops below read RAPointWork after ForceRepaint
                ' and use only points whose X is above zero.
                For inttmp = 0 To 19
                    ZumenOBJ.RAPointWork(inttmp).X = 0
                    ZumenOBJ.RAPointWork(inttmp).Y = 0
                    ZumenOBJ.ConPointWork(inttmp) = ConPointWork(inttmp)
                Next

                ZumenOBJ.intFaceCnt_R = mintFaceCnt_R
                ZumenOBJ.intFaceCnt_L = mintFaceCnt_L
                ZumenOBJ.intFaceCnt_U = mintFaceCnt_U
                ZumenOBJ.intFaceCnt_D = mintFaceCnt_D

                'リードコントロール書き換え

                frmMain.leadMain(intZumenID).ForceRepaint()

                ''''フレックスに相手先情報をセット
                intCol = 1
                ' Point k goes to grid row k+1. intCol advances on every pass, so rows and points
                ' stay paired even when a point is skipped.
                For intRow = 0 To 19
                    If ZumenOBJ.RAPointWork(intRow).X > 0 Then
                        flexSetuzoku(intCol, 10) = ZumenOBJ.RAPointWork(intRow).X
                        flexSetuzoku(intCol, 11) = ZumenOBJ.RAPointWork(intRow).Y
                    End If
                    intCol = intCol + 1
                Next

                ' Deletes this part's old flexPoint rows, walking backwards so that RemoveItem
                ' does not shift rows not yet visited.
                For intRow = frmMain.flexPoint.Rows.Count - 1 To 1 Step -1
                    If frmMain.flexPoint(intRow, 0) = dintBuzaiID Then
                        frmMain.flexPoint.RemoveItem(intRow)
                    End If
                Next

                'レコードの再設定
                For intRow = 0 To 20
                    inttmp = intRow + 1
                    If ZumenOBJ.RAPointWork(intRow).X > 0 Then
                        With frmMain.flexPoint
                            .Rows.Count = .Rows.Count + 1
                            intCol = frmMain.flexPoint.Rows.Count - 1
                            .Item(intCol, 0) = dintBuzaiID
                            .Item(intCol, 1) = intRow + 1
                            .Item(intCol, 2) = ZumenOBJ.strKigou
                            .Item(intCol, 3) = ZumenOBJ.RAPointWork(intRow).X
                            .Item(intCol, 4) = ZumenOBJ.RAPointWork(intRow).Y
                            .Item(intCol, 5) = ZumenOBJ.ConPointWork(intRow).Syu
                            .Item(intCol, 6) = ZumenOBJ.ConPointWork(intRow).Dsize
                            .Item(intCol, 7) = flexSetuzoku(inttmp, 7)
                            .Item(intCol, 8) = flexSetuzoku(inttmp, 8)
                            .Item(intCol, 9) = flexSetuzoku(inttmp, 9)

                        End With
                    End If
                Next

                '相手先のダクト座標を変更する
                For intCol = 1 To flexSetuzoku.Rows.Count - 1
                    If flexSetuzoku(intCol, 7) > 0 Then
                        intWork1 = flexSetuzoku(intCol, 7)
                        intWork2 = flexSetuzoku(intCol, 8)
                        For intRow = 1 To frmMain.flexPoint.Rows.Count - 1
                            If (frmMain.flexPoint(intRow, 0) = intWork1 And frmMain.flexPoint(intRow, 1) = intWork2) Then
                                intInto = frmMain.flexPoint(intRow, 3)
                                intOut = frmMain.flexPoint(intRow, 4)
                                frmMain.flexPoint(intRow, 3) = flexSetuzoku(intCol, 10)
                                frmMain.flexPoint(intRow, 4) = flexSetuzoku(intCol, 11)

                                ' Drawing objects are matched by record field 6 against the
                                ' partner ID. Exit For stops after the first end that changes.
                                For Each ZumenOBJ2 In mcolZukeis
                                    inttmp = SplitStringByDelimiter(ZumenOBJ2.strStrings, strWork2, ",")
                                    If inttmp > 1 Then
                                        If strWork2(6) = intWork1 Then
                                            If intInto = ZumenOBJ2.lngValue1 And intOut = ZumenOBJ2.lngValue2 Then
                                                ZumenOBJ2.lngValue1 = frmMain.flexPoint(intRow, 3)
                                                ZumenOBJ2.lngValue2 = frmMain.flexPoint(intRow, 4)
                                                Exit For
                                            End If
                                            If intInto = ZumenOBJ2.lngValue3 And intOut = ZumenOBJ2.lngValue4 Then
                                                ZumenOBJ2.lngValue3 = frmMain.flexPoint(intRow, 3)
                                                ZumenOBJ2.lngValue4 = frmMain.flexPoint(intRow, 4)
                                                Exit For
                                            End If
                                        End If
                                    End If
                                Next
                                ZumenOBJ2 = Nothing

                            End If
                        Next

                    End If
                Next

            End If

            ' For each ticked Kaizyo row, clears the partner ID, sub number and symbol on the
            ' partner's own point. It also clears them on every point that refers to that partner
            ' point, which includes this part's own row.
            For intCol = 1 To flexSetuzoku.Rows.Count - 1
                If flexSetuzoku(intCol, SetuzokuIndex.Kaizyo) = True Then
                    intWork1 = flexSetuzoku(intCol, SetuzokuIndex.AiteID)
                    intWork2 = flexSetuzoku(intCol, SetuzokuIndex.AiteSubNo)
                    For intRow = 1 To frmMain.flexPoint.Rows.Count - 1
                        If (frmMain.flexPoint(intRow, 0) = intWork1 And frmMain.flexPoint(intRow, 1) = intWork2) Then
                            frmMain.flexPoint(intRow, 7) = 0
                            frmMain.flexPoint(intRow, 8) = 0
                            frmMain.flexPoint(intRow, 9) = ""
                        End If
                        '念のため相手先にも未使用を設定
                        If (frmMain.flexPoint(intRow, 7) = intWork1 And frmMain.flexPoint(intRow, 8) = intWork2) Then
                            frmMain.flexPoint(intRow, 7) = 0
                            frmMain.flexPoint(intRow, 8) = 0
                            frmMain.flexPoint(intRow, 9) = ""
                        End If
                    Next

                End If
            Next

            '戻り値等文字整理
            inttmp = SplitStringByDelimiter(ZumenOBJ.strStrings, strWork, ",")
            ''追加 12/06
            If inttmp = 10 Then
                With ZumenOBJ
                    .strStrings = .strStrings & ","
                End With
                inttmp = SplitStringByDelimiter(ZumenOBJ.strStrings, strWork, ",")
            End If
            ' The combo indexes are turned into codes through the index-aligned hidden lists.
            strAns = lstFilter.Items(cboFilter.SelectedIndex)
            strString2 = lstNOxFilter.Items(cboNOxFilter.SelectedIndex)

            ' A missing or short field 10 empties the stored codes, so any non-blank choice
            ' compares as different below and gets written.
            If Len(strWork(10)) < 4 Then
                mstrFilter = ""
                mstrNOxFilter = ""
            End If

            ' Field 10 becomes the two codes joined together, for example "AB" and "CD" give
            ' "ABCD", which Activated later splits back into two parts. The record is then
            ' rejoined with commas.
            If Trim(mstrFilter) <> Trim(strAns) Or Trim(mstrNOxFilter) <> Trim(strString2) Then
                strWork(10) = strAns & strString2
                'ZumenOBJ変更
                ZumenOBJ.strStrings = ""
                For inttmp1 = 0 To inttmp - 1
                    ZumenOBJ.strStrings = ZumenOBJ.strStrings & strWork(inttmp1)
                    If inttmp1 = inttmp - 1 Then
                    Else
                        ZumenOBJ.strStrings = ZumenOBJ.strStrings & ","
                    End If
                Next


            End If

        End If
        ZumenOBJ = Nothing
        Me.Close()

    End Sub


    ''' <summary>
    ''' Opens frmHinSelect to choose a different part. It stores the choice in form fields and
    ''' rebuilds the connection definitions, filter combos and connection grid. The drawing record
    ''' and frmMain.flexPoint stay untouched until OK.
    ''' </summary>
    Private Sub cmdHinban_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHinban.Click
        Dim HinbanOBJ As Zukei = Nothing
        Dim HinbanWork() As String = {}
        Dim strHinban As String = ""
        Dim strSyu As String
        Dim intCalc As Short
        Dim intCalc2 As Short
        Dim intWork1 As Short
        Dim strAns As String
        Dim strString2 As String

        For Each HinbanOBJ In mcolZukeis
            If HinbanOBJ.blnSelect = True Then Exit For
        Next

        'シンボル記号の確定
        intCalc = SplitStringByDelimiter(HinbanOBJ.strStrings, HinbanWork, ",")
        If intCalc > 1 Then
            '記号を選択してフォーカスを移動しておく
            For intCalc2 = 1 To frmMain.flexSymbol.Rows.Count - 1
                If frmMain.flexSymbol(intCalc2, 7) = HinbanWork(4) AndAlso frmMain.flexSymbol(intCalc2, 5) = HinbanWork(2) Then
                    frmMain.flexSymbol.Row = intCalc2
                    Exit For
                End If
            Next

        End If
        ' Cancel, or picking the same part number, disposes the dialog and changes nothing.
        Dim ret As Short = frmHinSelect.ShowDialog()
        If ret = DialogResult.Cancel Then
            frmHinSelect.Dispose()
            Exit Sub
        End If

        If mstrHinban = frmHinSelect.MstrHinban Then
            frmHinSelect.Dispose()
            Exit Sub
        End If


        ''値の取得
        MintKikiType = frmHinSelect.MintKikiType
        MintDsize = frmHinSelect.MintDsize
        MstrKigou = frmHinSelect.MstrKigou
        strHinban = frmHinSelect.MstrHinban
        lblHinban.Text = strHinban
        lblHinban.Text &= vbCrLf & "  " & frmHinSelect.MstrTypeName
        mstrHinban = strHinban
        '品名の取得
        mstrHinmei = frmHinSelect.MstrTypeName
        '相手先変更用のダクト形状取得
        If HinbanWork(1) = "C" Then
            mintShapeType = frmHinSelect.MintShapeType
        End If
        frmHinSelect.Dispose()

        ' Resets the face counts and the first 20 connection definitions so the new part starts
        ' empty. Entries left with D size 0 produce no grid rows.
        mintFaceCnt_R = 0
        mintFaceCnt_L = 0
        mintFaceCnt_U = 0
        mintFaceCnt_D = 0

        For intCalc = 0 To 19
            ConPointWork(intCalc).Face = ""
            ConPointWork(intCalc).Dsize = 0
            ConPointWork(intCalc).Syu = ""
        Next

        strSyu = HinbanWork(1)
        ' Only symbol "J" builds connection points here. For any other symbol all 20 stay empty,
        ' and the grid ends with just its header row.
        Select Case strSyu
            Case "J"
                'ダクトの場合代入

                gcmdMst.CommandText = "select * from tbl_filterunit WHERE PN_filterunit='" & Replace(mstrHinban, "'", "''") & "' Order by PN_filterunit"
                gdbRDMst = gcmdMst.ExecuteReader

                ' Reads only the first row (Exit Do). A non-null duct value yields two OA points,
                ' left at index 0 and right at index 1, each with D size duct × 1000; for example,
                ' 0.15 gives 150.
                Do Until gdbRDMst.Read = False
                    If Not IsDBNull(gdbRDMst.Item("duct")) Then
                        intCalc = 0
                        ConPointWork(intCalc).Face = "L"
                        ConPointWork(intCalc).Syu = "OA"
                        ConPointWork(intCalc).Dsize = gdbRDMst.Item("duct") * 1000
                        mintFaceCnt_L = mintFaceCnt_L + 1
                        intCalc = intCalc + 1
                        ConPointWork(intCalc).Face = "R"
                        ConPointWork(intCalc).Syu = "OA"
                        ConPointWork(intCalc).Dsize = gdbRDMst.Item("duct") * 1000
                        mintFaceCnt_R = mintFaceCnt_R + 1
                        intCalc = intCalc + 1
                    End If
                    Exit Do
                Loop

                gdbRDMst.Close()

                ' Starts from the fallback codes, then takes any non-blank codes from the first
                ' row with DefoFlg = 1.
                strAns = "F2"
                strString2 = "N0"
                gcmdMst.CommandText = "select * from tbl_filterunit WHERE PN_filterunit='" & Replace(mstrHinban, "'", "''") & "' AND DefoFlg=1 Order by PN_filterunit"
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    If Trim(gdbRDMst.Item("flg_filter").ToString) <> "" Then
                        strAns = Trim(gdbRDMst.Item("flg_filter").ToString)
                    End If
                    If Trim(gdbRDMst.Item("flg_Nox").ToString) <> "" Then
                        strString2 = Trim(gdbRDMst.Item("flg_Nox").ToString)
                    End If
                    Exit Do
                Loop

                gdbRDMst.Close()

                ' 編集してない場合はフィルターなし
                cboFilter.SelectedIndex = 0
                For intCalc = 0 To lstFilter.Items.Count - 1
                    If lstFilter.Items(intCalc) = strAns Then
                        cboFilter.SelectedIndex = intCalc
                        cboFilter.Tag = intCalc
                        Exit For
                    End If
                Next

                ' 編集してない場合はフィルターなし
                cboNOxFilter.SelectedIndex = 0
                For intCalc = 0 To lstNOxFilter.Items.Count - 1
                    If lstNOxFilter.Items(intCalc) = strString2 Then
                        cboNOxFilter.SelectedIndex = intCalc
                        cboNOxFilter.Tag = intCalc
                        Exit For
                    End If
                Next

                ' Filter_CTL rebuilds both lists for the new part. It selects strAns and
                ' strString2 when mstrFilter is non-empty, and the DefoFlg row otherwise.
                Call Filter_CTL(mstrHinban, strAns, strString2)
        End Select


        ' 接続先設定
        ' フレックススタイルを登録
        intCalc2 = 1
        Dim style As C1.Win.C1FlexGrid.CellStyle
        style = flexSetuzoku.Styles.Add("emp")
        style.DataType = System.Type.GetType("System.String")
        style = flexSetuzoku.Styles.Add("bool")
        style.DataType = System.Type.GetType("System.Boolean")
        style.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        intWork1 = 0

        intCalc = 0

        ' Resets the grid to its header, then adds one row per point with D size above 0, in index
        ' order.
        flexSetuzoku.Rows.Count = 1
        For intCalc = 0 To 19
            If ConPointWork(intCalc).Dsize > 0 Then
                With flexSetuzoku
                    .Rows.Count = .Rows.Count + 1
                    flexSetuzoku(intCalc2, SetuzokuIndex.RASA) = ConPointWork(intCalc).Syu    'Syu
                    flexSetuzoku(intCalc2, SetuzokuIndex.Dsize) = ConPointWork(intCalc).Dsize   'Dsize
                    'ダクトの時は元先の設定を行わない
                    If HinbanWork(1) <> "J" Then
                        If intCalc2 = 1 Then
                            flexSetuzoku(intCalc2, SetuzokuIndex.RASA) = "元"
                        Else
                            flexSetuzoku(intCalc2, SetuzokuIndex.RASA) = "先"
                        End If
                    End If
                End With
                intCalc2 = intCalc2 + 1
            End If
        Next

        '行RA/SAをセット
        For intCalc = 1 To flexSetuzoku.Rows.Count - 1
            If intCalc > 1 Then
                intWork1 = intWork1 + 1
                If intWork1 > 1 Then
                    flexSetuzoku(intCalc, 1) = intWork1
                    If intWork1 = 2 Then
                        flexSetuzoku(intCalc - 1, 1) = intWork1 - 1
                    End If
                End If
            End If
        Next

        '隠し行にデータコピー
        For intCalc = 1 To flexSetuzoku.Rows.Count - 1
            If intCalc < flexSetuzokuBak.Rows.Count Then
                intCalc2 = intCalc
                flexSetuzoku(intCalc, 3) = flexSetuzokuBak(intCalc2, 3)
                flexSetuzoku(intCalc, 6) = flexSetuzokuBak(intCalc2, 6)
                flexSetuzoku(intCalc, 7) = flexSetuzokuBak(intCalc2, 7)
                flexSetuzoku(intCalc, 8) = flexSetuzokuBak(intCalc2, 8)
                flexSetuzoku(intCalc, 10) = flexSetuzokuBak(intCalc2, 10)
                flexSetuzoku(intCalc, 11) = flexSetuzokuBak(intCalc2, 11)
                flexSetuzoku(intCalc, 9) = flexSetuzokuBak(intCalc2, 9)
            End If
        Next

        Dim rowIndex As Short
        For rowIndex = 1 To flexSetuzoku.Rows.Count - 1
            ' Here a NonUse checkbox is given only when SubNo is above 1.
            Dim ret2 As Short = CIntSafty(flexSetuzoku(rowIndex, SetuzokuIndex.SubNo))
            If ret2 > 1 Then
                '0(False)、1(True)で設定
                flexSetuzoku.SetCellStyle(rowIndex, SetuzokuIndex.NonUse, "bool")
            Else
                flexSetuzoku.SetCellStyle(rowIndex, SetuzokuIndex.NonUse, "emp")
            End If


            ' Here only partner ID 0 leaves Kaizyo as plain text.
            If flexSetuzoku(rowIndex, SetuzokuIndex.AiteID) = 0 Then
                flexSetuzoku.SetCellStyle(rowIndex, SetuzokuIndex.Kaizyo, "emp")
            Else
                flexSetuzoku.SetCellStyle(rowIndex, SetuzokuIndex.Kaizyo, "bool")

                For intCalc = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint(intCalc, 0) = flexSetuzoku(rowIndex, SetuzokuIndex.AiteID) And frmMain.flexPoint(intCalc, 8) = flexSetuzoku(rowIndex, SetuzokuIndex.BuzaiSubNo) Then
                        'ダクトの場合は対象（相手先）のD寸法を表示する
                        If frmMain.flexPoint(intCalc, 6) = 999 Then
                            flexSetuzoku(rowIndex, SetuzokuIndex.AiteDsize) = "その他"
                        Else
                            flexSetuzoku(rowIndex, SetuzokuIndex.AiteDsize) = frmMain.flexPoint(intCalc, 6)
                        End If
                        flexSetuzoku(rowIndex, SetuzokuIndex.X) = frmMain.flexPoint(intCalc, 3)
                        flexSetuzoku(rowIndex, SetuzokuIndex.Y) = frmMain.flexPoint(intCalc, 4)
                        Exit For
                    End If
                Next
            End If
        Next

        OK_Button.Focus()

    End Sub

    ''' <summary>
    ''' Closing without OK leaves the drawing data as it was, and FormClosing still saves the window
    ''' position.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Choosing a filter only moves focus; OK_Button_Click reads the choice from the combo index.
    ''' </summary>
    Private Sub cboFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFilter.SelectedIndexChanged
        Me.OK_Button.Focus()
    End Sub


    Private Sub cboNOxFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboNOxFilter.SelectedIndexChanged
        Me.OK_Button.Focus()
    End Sub
End Class
