' Handles the click on cmdHinban, which opens frmHinSelect as a modal dialog and, unless it is
' cancelled, applies the chosen item to this form. The selection is copied into form-level fields,
' and the three notch combos are refilled and filtered against the lists that SetNotchOnOff loads
' into frmMain.lstNotchOnOff. ConPointWork, as filled by ConPointSet, is turned into the rows of
' flexSetuzoku, and each row's earlier entries are restored from flexSetuzokuBak and
' frmMain.flexPoint. For fan types it then refreshes the hood, zeta, airflow and S/W controls. The
' steps depend on their order: rows must be numbered by type before the backup rows are matched,
' because the match keys on type and number.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Partial Public Class frmPropD
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Works on shared state throughout: frmMain's flexSymbol, flexSystem, flexPoint and flexBuzai
	''' grids, basZumen.mcolZukeis, and this form's m-prefixed fields, which later code reads.
	''' </summary>
	Private Sub cmdHinban_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHinban.Click
		Dim intNotchOnOf As Short
		Dim i As Short
		Dim intcntZ As Short
		Dim j As Short
		Dim ret As Short
		Dim iZikuri As Short
		Dim a As CellStyle
		Dim ii As Short
		Dim intRA As Short
		Dim intSA As Short
		Dim intWC As Short
		Dim intOA As Short
		Dim intEA As Short
		Dim strNotch10 As String
		Dim StrHinban As String = ""
		Dim StrHin(-1) As String
		Dim strKey As String
		Dim StrSWHinban_PN As String
		Dim objZukei As Zukei = Nothing
        Dim intRowCnt As Short
        Dim intRowCnt2 As Short
        Dim intCnt As Short
        Dim intSetuzokuKai As Short
        Dim intSIP24 As Short
        Dim intIO As Short
        Dim intHontaiBuzai As Short
        Dim zeta As Single

        ' Stops at the first figure with blnSelect set; its comma-separated strStrings is used to
        ' preselect a row in frmMain.flexSymbol before the dialog opens.
        For Each objZukei In basZumen.mcolZukeis ', 端子（電源,BM単体のみ）"
            If objZukei.blnSelect = True Then
                Exit For
            End If
        Next

        ' Runs only when strStrings split into more than one field. A row matches when column 4
        ' equals MstrKigou, column 7 equals the fifth field and column 5 equals the third field,
        ' and the first such row becomes the current row.
        intcntZ = SplitStringByDelimiter(objZukei.strStrings, StrHin, ",")
        If intcntZ > 1 Then
            For i = 1 To CShort(frmMain.flexSymbol.Rows.Count - 1)
                If frmMain.flexSymbol(i, 4) = MstrKigou Then
                    If frmMain.flexSymbol(i, 7) = StrHin(4) Then
                        If frmMain.flexSymbol(i, 5) = StrHin(2) Then

                            frmMain.flexSymbol.Row = i
                            Exit For
                        End If
                    End If
                End If
            Next i
        End If

        ' The current colour goes into the dialog. On Cancel the dialog is disposed and nothing on
        ' this form changes.
        frmHinSelect.MstrColor = MstrColor
        ret = frmHinSelect.ShowDialog
        If ret = System.Windows.Forms.DialogResult.Cancel Then
			frmHinSelect.Dispose()
			Exit Sub
		End If
        If lblHinban.Tag = StrHinban Then

            frmHinSelect.Dispose()
            Exit Sub
        End If

        ' Copies the dialog's selection into the form fields. The label shows the part number,
        ' then the colour if it is not blank, then the type name on a second line indented by two
        ' spaces; for example "AB1", "W" and "Type" give "AB1W" and then "  Type".
        MintKikiType = frmHinSelect.MintKikiType
		MintDsize = frmHinSelect.MintDsize
		MstrKigou = frmHinSelect.MstrKigou
		mintKikiFlg_N = frmHinSelect.MintKikiFlg_N
		mintShapeType = frmHinSelect.MintShapeType
		MstrColor = frmHinSelect.MstrColor
		StrHinban = frmHinSelect.MstrHinban
		lblHinban.Text = StrHinban
        If Trim(MstrColor) <> "" Then
            lblHinban.Text = StrHinban & MstrColor
        End If
        lblHinban.Text = lblHinban.Text & vbCrLf & "  " & frmHinSelect.MstrTypeName

        mstrHinban = StrHinban
		mstrHinmei = frmHinSelect.MstrTypeName
        SetLouverDisp()

        Dim intNotch As Short
        intNotch = 0

        ' Whatever GetNotch_Calc_Setting leaves in intNotchOnOf is handed to SetNotch for all
        ' three notch combos. The combos are cleared first, so SetNotch fills them from nothing.
        Call GetNotch_Calc_Setting(mstrHinban, intNotch, intNotchOnOf)

        Dim intSelectNotch As Short
        intSelectNotch = frmHinSelect.MintSelectNotch
        cboNotch.Items.Clear()
        cboNotch_L.Items.Clear()
        cboNotchAll.Items.Clear()

        Call SetNotch(intNotchOnOf, cboNotch)
        Call SetNotch(intNotchOnOf, cboNotch_L)
        Call SetNotch(intNotchOnOf, cboNotchAll)
        ' If SetNotch left cboNotchAll without a selection, cboNotch is disabled. Otherwise the
        ' dialog's 1-based notch becomes the 0-based index, so 3 selects index 2. Units where
        ' IsGyoumu10 returns 1 are skipped here and handled further down through lstNotch10.
        If cboNotchAll.SelectedIndex = -1 Then
            cboNotch.Enabled = False
        Else
            If intSelectNotch > 0 Then
                If IsGyoumu10(mintKikiFlg_N) = 1 Then

                Else
                    cboNotchAll.SelectedIndex = intSelectNotch - 1
                End If


            End If

        End If

        Dim intSIDE As Short
        Dim intKyosyo As Short

        intSIDE = 0
        intKyosyo = 0

        ' Holds one flag per notch position, indexes 0 to 16. It starts as 1 for every item in
        ' cboNotch, so nothing is removed unless an on/off list is loaded.
        Dim intNotchArr() As Short
        ReDim intNotchArr(16)
        For i = 0 To cboNotch.Items.Count - 1
            intNotchArr(i) = 1
        Next

        frmMain.lstNotchOnOff.Items.Clear()

        ' intKyosyo becomes 1 when column 2 of the current system row holds one of these four
        ' labels. It chooses which on/off list SetNotchOnOff loads.
        If frmMain.flexSystem(frmMain.flexSystem.Row, 2) = "局所" Then
            intKyosyo = 1
        End If
        If frmMain.flexSystem(frmMain.flexSystem.Row, 2) = "空調" Then
            intKyosyo = 1
        End If
        If frmMain.flexSystem(frmMain.flexSystem.Row, 2) = "循環" Then
            intKyosyo = 1
        End If
        If frmMain.flexSystem(frmMain.flexSystem.Row, 2) = "PAC" Then
            intKyosyo = 1
        End If
        Call SetNotchOnOff(mstrHinban, intKyosyo, frmMain.lstNotchOnOff)
        ' A non-empty list keeps only the notches it names. Entries are 1-based, so "3" flags
        ' index 2. Items are removed from the end, so that RemoveAt does not shift indexes that
        ' are still to be checked. Example: five items and the list {1,3} remove indexes 4, 3 and
        ' 1, which leaves the first and third notches.
        If frmMain.lstNotchOnOff.Items.Count > 0 Then
            For i = 0 To cboNotch.Items.Count - 1
                intNotchArr(i) = 0
            Next
            For ii = 0 To frmMain.lstNotchOnOff.Items.Count - 1
                intNotch = CIntSafty(frmMain.lstNotchOnOff.Items.Item(ii).ToString) - 1
                intNotchArr(intNotch) = 1
            Next
            For ii = cboNotch.Items.Count - 1 To 0 Step -1
                If intNotchArr(ii) = 0 Then
                    cboNotch.Items.RemoveAt(ii)
                End If
            Next
        End If

        ' strNotch10 and strNotch10_L start empty and stay so unless the IsGyoumu10 branch sets
        ' strNotch10.
        cboNotch.Text = cboNotchAll.Text
        strNotch10 = "" 'ノッチごとのチェック
        Dim strNotch10_L As String 'ノッチごとのチェック
        strNotch10_L = ""

        '室外機の場合
        If IsGyoumu10(mintKikiFlg_N) = 1 Then
            ' For these units SetNotch10 rebuilds cboNotch together with lstNotch10, and the two
            ' are read as parallel lists. The selected notch is found by its four-digit code, so
            ' 12 is looked up as "0012". strNotch10 keeps that code for setCombo_L12.
            Call SetNotch10(cboNotch, cboNotchAll, lstNotch10, frmMain.lstNotchOnOff, mintKikiFlg_N, intKyosyo)
            Dim intA As Short
            Dim intB As Short
            intA = 0
            intB = 0

            Dim StrNotch_s As String
            StrNotch_s = ""


            StrNotch_s = Format(intSelectNotch, "0000")

            strNotch10 = StrNotch_s
            For ii = 0 To lstNotch10.Items.Count - 1
                If lstNotch10.Items.Item(ii) = StrNotch_s Then
                    cboNotch.SelectedIndex = ii
                    Exit For
                End If
            Next


        End If

        ' Remembers the current system row. Later code reads flexSystem through this index.
        iZikuri = CShort(frmMain.flexSystem.Row)

        '設置期（局所）
        If intKyosyo = 0 Then
            ' Only for systems outside the four labels. cboNotch_L is filtered the same way, using
            ' the list loaded with intKyosyo forced to 1, and intKyosyo stays 1 afterwards.
            ' intNotchArr is reused, and only the entries covered by cboNotch_L's item count are
            ' reset.
            For ii = 0 To cboNotch_L.Items.Count - 1
                intNotchArr(ii) = 1
            Next

            frmMain.lstNotchOnOff.Items.Clear()

            '局所
            intKyosyo = 1
            Call SetNotchOnOff(mstrHinban, intKyosyo, frmMain.lstNotchOnOff)
            If frmMain.lstNotchOnOff.Items.Count > 0 Then
                For ii = 0 To cboNotch_L.Items.Count - 1
                    intNotchArr(ii) = 0
                Next
                For ii = 0 To frmMain.lstNotchOnOff.Items.Count - 1
                    intNotch = CIntSafty(frmMain.lstNotchOnOff.Items.Item(ii).ToString) - 1
                    intNotchArr(intNotch) = 1
                Next
                For ii = cboNotch_L.Items.Count - 1 To 0 Step -1
                    If intNotchArr(ii) = 0 Then
                        cboNotch_L.Items.RemoveAt(ii)
                    End If
                Next
            End If

            ' For other units, the first remaining notch is selected, or the combo is disabled if
            ' filtering emptied it. A combo that was already disabled is left untouched.
            If IsGyoumu10(mintKikiFlg_N) = 1 Then

            Else
                If cboNotch_L.Enabled = False Then
                Else
                    If cboNotch_L.Items.Count = 0 Then
                        cboNotch_L.Enabled = False
                    Else
                        cboNotch_L.SelectedIndex = 0
                    End If

                End If

            End If

            '局所の場合(壁もしくは床にセットすると局所型に変更)
            If IsGyoumu10(mintKikiFlg_N) = 1 Then
                ' SetNotch10 refills lstNotch10 for cboNotch_L, replacing the list built for
                ' cboNotch. Gyoumu12 units also pass through setCombo_L12 with the code saved in
                ' strNotch10. The first item is then selected.
                Call SetNotch10(cboNotch_L, cboNotchAll, lstNotch10, frmMain.lstNotchOnOff, mintKikiFlg_N, intKyosyo)
                If IsGyoumu12(mintKikiFlg_N) = 1 Then
                    Call setCombo_L12(cboNotch_L, lstNotch10, strNotch10)
                End If
                cboNotch_L.SelectedIndex = 0

            End If
        End If
        ' Chooses the default size passed to ConPointSet: 700 by 500 when MintKikiType is above
        ' 50, otherwise 250 by 250. ConPointSet also receives the selected figure, and the loop
        ' below reads ConPointWork after this call.
        If frmHinSelect.MintKikiType > 50 Then
            mintSizeW = 700
            mintSizeD = 500
        Else
            mintSizeW = 250
            mintSizeD = 250
        End If
        Call ConPointSet(1, mstrHinban, mintSizeD, mintSizeW, mintBathSizeD, mintBathSizeW, mintTen_BM, mintTen_Interval, mintTen_Size, mintFaceCnt_R, mintFaceCnt_L, mintFaceCnt_D, mintFaceCnt_U, mintFaceCnt_C, ConPointWork, objZukei)

        ' For fan types, the first connection point takes the size chosen in the dialog, replacing
        ' the one ConPointSet produced.
        If frmMain.mintFanType > 0 Then
            ConPointWork(0).Dsize = MintDsize
        End If

        intRowCnt = 1

        ' "emp" is a plain string style that shows an empty cell. "bool" shows a centred check
        ' box. Columns 8 and 9 later choose between the two for each row.
        a = flexSetuzoku.Styles.Add("emp")
        a.DataType = System.Type.GetType("System.String")
        a = flexSetuzoku.Styles.Add("bool")
        a.DataType = System.Type.GetType("System.Boolean")
        a.ImageAlign = ImageAlignEnum.CenterCenter

        intSA = 0
        intRA = 0
        intRowCnt2 = 0
        intWC = 0
        intEA = 0
        intOA = 0
        ' When IsZiaTen returns 1, OA rows are relabelled RA as they are added.
        intSIP24 = IsZiaTen(GetKikiFlg_N(mstrHinban))

        ' Cutting the grid back to two rows discards every earlier data row, so data always starts
        ' at row 2. Each of the first 20 ConPointWork entries with a positive Dsize or DsizeW adds
        ' one row: type in column 0 and sizes in columns 2 to 4. ConPointWork must therefore hold
        ' at least 20 entries.
        flexSetuzoku.Rows.Count = 2
        For intCnt = 0 To 19

            If ConPointWork(intCnt).Dsize > 0 Or ConPointWork(intCnt).DsizeW > 0 Then
                flexSetuzoku.Rows.Count = flexSetuzoku.Rows.Count + 1
                intRowCnt = CShort(flexSetuzoku.Rows.Count - 1)
                flexSetuzoku(intRowCnt, 0) = ConPointWork(intCnt).Syu
                'pod特殊な場合設定
                If intSIP24 = 1 Then
                    If flexSetuzoku(intRowCnt, 0) = "OA" Then
                        flexSetuzoku(intRowCnt, 0) = "RA"
                    End If
                End If
                flexSetuzoku(intRowCnt, 2) = ConPointWork(intCnt).Dsize
                flexSetuzoku(intRowCnt, 3) = ConPointWork(intCnt).DsizeW
                flexSetuzoku(intRowCnt, 4) = ConPointWork(intCnt).DsizeH
                intRowCnt = intRowCnt + 1
            End If
        Next intCnt

        ' With in/out option 1 chosen, EA becomes OA and RA becomes SA. This runs before counting,
        ' so the counts use the new labels.
        If grpInOut.Visible = True Then
            If optInOut_1.Checked = True Then
                For intRowCnt = 2 To CShort(flexSetuzoku.Rows.Count - 1)
                    If flexSetuzoku(intRowCnt, 0) = "EA" Then
                        flexSetuzoku(intRowCnt, 0) = "OA"
                    End If
                    If flexSetuzoku(intRowCnt, 0) = "RA" Then
                        flexSetuzoku(intRowCnt, 0) = "SA"
                    End If
                Next
            End If
        End If

        ' Only the first data row decides the layout. If its DsizeW is positive, columns 3 and 4
        ' show width and height and column 2 is hidden. Otherwise, and also for an empty grid,
        ' column 2 is shown at 1.5 times the base width.
        If flexSetuzoku.Rows.Count = 2 Then
            flexSetuzoku.Cols(2).WidthDisplay = mintDsizeDispW * 1.5
            flexSetuzoku.Cols(3).WidthDisplay = 0
            flexSetuzoku.Cols(4).WidthDisplay = 0
        Else
            If CIntSafty(flexSetuzoku(2, SetuzokuIndex.DsizeW)) > 0 Then
                flexSetuzoku.Cols(2).WidthDisplay = 0
                flexSetuzoku.Cols(3).WidthDisplay = mintDsizeDispW
                flexSetuzoku.Cols(4).WidthDisplay = mintDsizeDispW
            Else
                flexSetuzoku.Cols(2).WidthDisplay = mintDsizeDispW * 1.5
                flexSetuzoku.Cols(3).WidthDisplay = 0
                flexSetuzoku.Cols(4).WidthDisplay = 0
            End If
        End If

        '種類別にカウント
        For intRowCnt = 2 To CShort(flexSetuzoku.Rows.Count - 1)

            If flexSetuzoku(intRowCnt, 0) = "RA" Then
                intRA = intRA + 1
                If intRA > 1 Then
                    flexSetuzoku(intRowCnt, 1) = intRA
                    If intRA = 2 Then
                        flexSetuzoku(flexSetuzoku.FindRow("RA", 2, 0, True, True, False), 1) = intRA - 1
                    End If

                End If

            End If
            If flexSetuzoku(intRowCnt, 0) = "SA" Then
                intSA = intSA + 1
                If intSA > 1 Then
                    flexSetuzoku(intRowCnt, 1) = intSA
                    If intSA = 2 Then
                        flexSetuzoku(flexSetuzoku.FindRow("SA", 2, 0, True, True, False), 1) = intSA - 1
                    End If

                End If
            End If
            If flexSetuzoku(intRowCnt, 0) = "WC" Then
                intWC = intWC + 1
                If intWC > 1 Then
                    flexSetuzoku(intRowCnt, 1) = intWC
                    If intWC = 2 Then
                        flexSetuzoku(flexSetuzoku.FindRow("WC", 2, 0, True, True, False), 1) = intWC - 1
                    End If

                End If
            End If
            If flexSetuzoku(intRowCnt, 0) = "EA" Then
                intEA = intEA + 1
                If intEA > 1 Then
                    flexSetuzoku(intRowCnt, 1) = intEA
                    If intEA = 2 Then
                        flexSetuzoku(flexSetuzoku.FindRow("EA", 2, 0, True, True, False), 1) = intEA - 1
                    End If

                End If
            End If
            If flexSetuzoku(intRowCnt, 0) = "OA" Then
                intOA = intOA + 1 'for員数カウント
                If intOA > 1 Then
                    flexSetuzoku(intRowCnt, 1) = intOA
                    If intOA = 2 Then
                        flexSetuzoku(flexSetuzoku.FindRow("OA", 2, 0, True, True, False), 1) = intOA - 1
                    End If

                End If
            End If

        Next intRowCnt

        Dim strSyurui As String
        Dim strCount As String

        ' Carries the user's earlier values over from flexSetuzokuBak. A backup row with the same
        ' type and number copies columns 5 and 12 to 16, and copies columns 6 and 7 only when its
        ' AiteDsize is positive. Both tests run on each backup row in turn, and the first row that
        ' qualifies wins.
        For intRowCnt = 2 To CShort(flexSetuzoku.Rows.Count - 1)
            strSyurui = CStr(flexSetuzoku(intRowCnt, 0))
            strCount = CStr(flexSetuzoku(intRowCnt, 1))
            For intRowCnt2 = 2 To CShort(flexSetuzokuBak.Rows.Count - 1)
                '種類・員数において一番最初だけに登録
                If flexSetuzokuBak(intRowCnt2, 0) = strSyurui And flexSetuzokuBak(intRowCnt2, 1) = strCount Then
                    flexSetuzoku(intRowCnt, 5) = flexSetuzokuBak(intRowCnt2, 5)
                    If CIntSafty(flexSetuzokuBak(intRowCnt2, SetuzokuIndex.AiteDsize)) > 0 Then
                        flexSetuzoku(intRowCnt, 6) = flexSetuzokuBak(intRowCnt2, 6)
                        flexSetuzoku(intRowCnt, 7) = flexSetuzokuBak(intRowCnt2, 7)
                    End If
                    flexSetuzoku(intRowCnt, 12) = flexSetuzokuBak(intRowCnt2, 12)
                    flexSetuzoku(intRowCnt, 13) = flexSetuzokuBak(intRowCnt2, 13)
                    flexSetuzoku(intRowCnt, 15) = flexSetuzokuBak(intRowCnt2, 15)
                    flexSetuzoku(intRowCnt, 16) = flexSetuzokuBak(intRowCnt2, 16)
                    flexSetuzoku(intRowCnt, 14) = flexSetuzokuBak(intRowCnt2, 14)
                    Exit For
                End If
                ' For RA and SA only, a blank number and the number 1 match each other. A lone RA
                ' therefore picks up the values of a former RA 1, and the reverse also holds, when
                ' the number of such ports has changed. In VB a string compared with Nothing is
                ' treated as empty, so a blank cell counts as Nothing here.
                If flexSetuzokuBak(intRowCnt2, 0) = strSyurui Then
                    If strSyurui = "RA" Or strSyurui = "SA" Then
                        If strCount = Nothing Then
                            If flexSetuzokuBak(intRowCnt2, 1) = 1 Then
                                flexSetuzoku(intRowCnt, 5) = flexSetuzokuBak(intRowCnt2, 5)
                                If CIntSafty(flexSetuzokuBak(intRowCnt2, SetuzokuIndex.AiteDsize)) > 0 Then
                                    flexSetuzoku(intRowCnt, 6) = flexSetuzokuBak(intRowCnt2, 6)
                                    flexSetuzoku(intRowCnt, 7) = flexSetuzokuBak(intRowCnt2, 7)
                                End If
                                flexSetuzoku(intRowCnt, 12) = flexSetuzokuBak(intRowCnt2, 12)
                                flexSetuzoku(intRowCnt, 13) = flexSetuzokuBak(intRowCnt2, 13)
                                flexSetuzoku(intRowCnt, 15) = flexSetuzokuBak(intRowCnt2, 15)
                                flexSetuzoku(intRowCnt, 16) = flexSetuzokuBak(intRowCnt2, 16)
                                flexSetuzoku(intRowCnt, 14) = flexSetuzokuBak(intRowCnt2, 14)
                                Exit For
                            End If
                        Else
                            If strCount = 1 Then
                                If flexSetuzokuBak(intRowCnt2, 1) = Nothing Then
                                    flexSetuzoku(intRowCnt, 5) = flexSetuzokuBak(intRowCnt2, 5)
                                    If CIntSafty(flexSetuzokuBak(intRowCnt2, SetuzokuIndex.AiteDsize)) > 0 Then
                                        flexSetuzoku(intRowCnt, 6) = flexSetuzokuBak(intRowCnt2, 6)
                                        flexSetuzoku(intRowCnt, 7) = flexSetuzokuBak(intRowCnt2, 7)
                                    End If
                                    flexSetuzoku(intRowCnt, 12) = flexSetuzokuBak(intRowCnt2, 12)
                                    flexSetuzoku(intRowCnt, 13) = flexSetuzokuBak(intRowCnt2, 13)
                                    flexSetuzoku(intRowCnt, 15) = flexSetuzokuBak(intRowCnt2, 15)
                                    flexSetuzoku(intRowCnt, 16) = flexSetuzokuBak(intRowCnt2, 16)
                                    flexSetuzoku(intRowCnt, 14) = flexSetuzokuBak(intRowCnt2, 14)
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                End If
            Next intRowCnt2
        Next intRowCnt

        ' Sets the width of the partner-size columns 5 to 7. Width and height are shown when any
        ' row has a positive AiteDsizeW or the first row has a positive DsizeW. Column 5 stays
        ' visible as well only if some row also has a positive AiteDsize.
        If flexSetuzoku.Rows.Count = 2 Then
            flexSetuzoku.Cols(5).WidthDisplay = mintDsizeDispW * 1.5
            flexSetuzoku.Cols(6).WidthDisplay = 0
            flexSetuzoku.Cols(7).WidthDisplay = 0
        Else
            Dim intCntw As Short
            Dim intCnth As Short
            intCntw = 0
            intCnth = 0
            For intRowCnt = 2 To CShort(flexSetuzoku.Rows.Count - 1)
                If CIntSafty(flexSetuzoku(intRowCnt, SetuzokuIndex.AiteDsizeW)) > 0 Then
                    intCntw = 1
                End If
                If CIntSafty(flexSetuzoku(intRowCnt, SetuzokuIndex.AiteDsize)) > 0 Then
                    intCnth = 1
                End If
            Next intRowCnt
            If CIntSafty(flexSetuzoku(2, SetuzokuIndex.DsizeW)) > 0 Then
                intCntw = 1
            End If
            If intCntw = 1 Then
                If intCnth = 1 Then
                    flexSetuzoku.Cols(5).WidthDisplay = mintDsizeDispW * 1.5
                Else
                    flexSetuzoku.Cols(5).WidthDisplay = 0
                End If
                flexSetuzoku.Cols(6).WidthDisplay = mintDsizeDispW
                flexSetuzoku.Cols(7).WidthDisplay = mintDsizeDispW
            Else
                flexSetuzoku.Cols(5).WidthDisplay = mintDsizeDispW * 1.5
                flexSetuzoku.Cols(6).WidthDisplay = 0
                flexSetuzoku.Cols(7).WidthDisplay = 0
            End If
        End If

        '３Ｄのface
        For intRowCnt = 2 To CShort(flexSetuzoku.Rows.Count - 1)
            If flexSetuzoku(intRowCnt, 12) = 0 Then
                flexSetuzoku.SetCellStyle(intRowCnt, 8, "emp")

            Else
                flexSetuzoku.SetCellStyle(intRowCnt, 8, "bool")

                For intRowCnt2 = 1 To CShort(frmMain.flexPoint.Rows.Count - 1)
                    If frmMain.flexPoint(intRowCnt2, 0) = flexSetuzoku(intRowCnt, 12) And frmMain.flexPoint(intRowCnt2, 8) = flexSetuzoku(intRowCnt, 11) Then
                        If frmMain.flexPoint(intRowCnt2, 6) = 999 Then
                            flexSetuzoku(intRowCnt, 5) = "その他"
                        Else
                            flexSetuzoku(intRowCnt, 5) = frmMain.flexPoint(intRowCnt2, 6)
                        End If
                        If CIntSafty(frmMain.flexPoint(intRowCnt2, basSetDuctA.PointIndex.DsizeW)) > 0 Then
                            flexSetuzoku(intRowCnt, 6) = frmMain.flexPoint(intRowCnt2, 11)
                            flexSetuzoku(intRowCnt, 7) = frmMain.flexPoint(intRowCnt2, 12)
                        End If

                        flexSetuzoku(intRowCnt, 15) = frmMain.flexPoint(intRowCnt2, 3)
                        flexSetuzoku(intRowCnt, 16) = frmMain.flexPoint(intRowCnt2, 4)

                        Exit For
                    End If
                Next
            End If
        Next

        SetSetuzokuIni(mstrHinban)

        Dim strbuf As String
        Dim strChk As String
        Dim j2 As Short

        strbuf = ""
        j = 0

        ' Column 9 takes its style from the ConnectD setting in frmMain for the row's type: 0
        ' gives an empty cell and 1 a check box. For any other type, j keeps its value from the
        ' previous row; it starts at 0. Rows whose column 12 is 9999 are ticked.
        For j2 = 2 To CShort(flexSetuzoku.Rows.Count - 1)
            strbuf = CStr(flexSetuzoku(j2, 0))
            strChk = strbuf
            Select Case strChk
                Case "WC"
                    j = frmMain.mintWC.ConnectD
                Case "RA"
                    j = frmMain.mintRA.ConnectD
                Case "SA"
                    j = frmMain.mintSA.ConnectD
                Case "EA"
                    j = frmMain.mintEA.ConnectD
                Case "OA"
                    j = frmMain.mintOA.ConnectD
                Case "BR"
                    j = frmMain.mintBR.ConnectD
            End Select
            Select Case j
                Case 0
                    flexSetuzoku.SetCellStyle(j2, 9, "emp")
                Case 1
                    flexSetuzoku.SetCellStyle(j2, 9, "bool")

            End Select

            If flexSetuzoku(j2, 12) = 9999 Then
                flexSetuzoku(j2, 9) = True
            End If

        Next j2

        '一体型処理があればプレート表示
        If frmMain.mintFanType > 0 Then
            Dim strHoodHinban As String
            Dim intBuzaiRow As Short
            Dim intHoodRow As Short
            Dim strHontaiHinban As String
            Dim iTemp1 As Short
            Dim iTemp3 As Short

            strHoodHinban = ""
            intBuzaiRow = -1
            intHoodRow = -1
            strHontaiHinban = Trim(lblHoodHinban.Text)
            frmHood.flexHinban.Tag = Trim(lblHoodHinban.Text)
            frmHood.MintYuatuBuzaiFlg = 0
            frmHood.MintHontaiChgFlg = 1
            frmHood.Show()
            frmHood.Hide()
            iTemp1 = 0
            For ii = 1 To CShort(frmHood.flexHinban.Rows.Count - 1)
                If Trim(frmHood.flexHinban(ii, 1)) = strHontaiHinban Then
                    iTemp1 = 1
                    Exit For
                End If
            Next

            frmHood.Dispose()
            strHoodHinban = GetNonDuctHood(mstrHinban) '本体部材品番

            If iTemp1 = 1 Then
                strHoodHinban = strHontaiHinban
            End If
            lblHoodHinban.Text = strHoodHinban

            If lblHoodHinban.Text = "" Then
                cmdHood.Enabled = False
            Else
                cmdHood.Enabled = True
            End If
            intSetuzokuKai = 0 '設置階数（ジャバラ長）用
            Dim IO_Syubetu As Short
            IO_Syubetu = GetInOut(GetKikiFlg_N(mstrHinban))

            ' GetInOut values 1 and 3 set intSetuzokuKai to 1; every other value sets it to 0. The
            ' result is passed to GetZeta.
            Select Case IO_Syubetu
                Case 1, 3 '排気
                    intSetuzokuKai = 1
                Case Else
                    intSetuzokuKai = 0

            End Select

            Dim strHontHin As String
            strHontHin = Trim(lblHoodHinban.Text)

            intHontaiBuzai = 0
            intHoodRow = CShort(frmMain.flexBuzai.FindRow(CStr(mintHontaiID), intBuzaiRow + 1, 1, False, True, False))

            If intHoodRow = -1 Or intHoodRow = intBuzaiRow Then
                intHoodRow = -1
            End If
            ' Finds the first flexBuzai row for mintHontaiID, then scans on from it for a row with
            ' the same ID whose column 4 is "E" or "F". That row's BuzaiID becomes intHontaiBuzai,
            ' or 0 if no such row exists.
            iTemp3 = 0
            intHoodRow = -1
            iTemp3 = CShort(frmMain.flexBuzai.FindRow(CStr(mintHontaiID), 1, 1, False, True, False))
            If iTemp3 <> -1 Then
                For ii = iTemp3 To CShort(frmMain.flexBuzai.Rows.Count - 1)
                    If frmMain.flexBuzai(ii, 1) = mintHontaiID Then
                        If frmMain.flexBuzai(ii, 4) = "E" Or frmMain.flexBuzai(ii, 4) = "F" Then
                            intHoodRow = ii
                            Exit For
                        End If
                    End If
                Next
            End If

            If intHoodRow <> -1 Then
                intHontaiBuzai = CIntSafty(frmMain.flexBuzai(intHoodRow, basSetDuctA.BuzaiIndex.BuzaiID))
            Else
                intHontaiBuzai = 0
            End If
            ' mintZetaHand is read after chkZetaHand runs. When it is 1, the computed zeta goes
            ' into the editable box; otherwise it goes to lblP, which is blank when zeta is 0 or
            ' 999.
            chkZetaHand(strHontHin)

            zeta = 0
            zeta = GetZeta(strHontHin, intSetuzokuKai, intHontaiBuzai)

            If mintZetaHand = 1 Then
                txtZeta.Text = zeta
            Else

                If zeta = 999 Or zeta = 0 Then
                    lblP.Text = ""
                Else
                    lblP.Text = zeta
                End If

            End If
            '局所排気系
            intcntZ = IsYuatu(mintKikiFlg_N)
            If Trim(lblHoodHinban.Text) = "" Then
                j = IsKityou_Kabe(mintKikiFlg_N)
                If intcntZ = 1 Or j = 1 Then
                    lblHoodHinban.Text = "（同梱）"


                End If
            End If


            iZikuri = CShort(frmMain.flexSystem.Row)

            ' The airflow figure is skipped for MintKikiType 9, for Sizen_Kamati units and for
            ' Yuatu units. gintHinbanSw is a global flag set to 1 for five system labels, "*局所"
            ' among them, before GetNonDuctQ runs.
            If MintKikiType = 9 Then
            Else
                If IsSizen_Kamati(mintKikiFlg_N) = 1 Then
                Else
                    If intcntZ <> 1 Then
                        Dim Q As Single
                        Dim H As Single
                        Dim Hv As Single
                        Dim strTypeName As String
                        Q = 0
                        H = 0
                        Hv = 0
                        strTypeName = ""
                        gintHinbanSw = 0
                        If frmMain.flexSystem(frmMain.flexSystem.Row, 2) = "局所" Then
                            gintHinbanSw = 1
                        End If
                        If frmMain.flexSystem(frmMain.flexSystem.Row, 2) = "*局所" Then
                            gintHinbanSw = 1
                        End If
                        If frmMain.flexSystem(frmMain.flexSystem.Row, 2) = "空調" Then
                            gintHinbanSw = 1
                        End If
                        If frmMain.flexSystem(frmMain.flexSystem.Row, 2) = "循環" Then
                            gintHinbanSw = 1
                        End If
                        If frmMain.flexSystem(frmMain.flexSystem.Row, 2) = "PAC" Then
                            gintHinbanSw = 1
                        End If
                        GetNonDuctQ(mstrHinban, strHoodHinban, H, Q, Hv, intSelectNotch, intNotchOnOf, strTypeName)        '添付図挿入

                        ' Zero shows as "0" in the box and as dashes in the original-value label.
                        ' Other values use two decimals, so 1.5 shows as "1.50".
                        If H = 0 Then
                            txtFanQ.Text = Format(H, "0")
                            Me.lblFanQOrg.Text = Format(H, "---")
                        Else
                            txtFanQ.Text = Format(H, "0.00")
                            Me.lblFanQOrg.Text = Format(H, "0.00")
                        End If
                    End If
                End If
            End If
            ' Without a hood, all connection rows are dropped. Otherwise, unless column 31 of the
            ' system row is 1, a grid with exactly one data row is cut back to none, whatever j
            ' turns out to be.
            If cmdHood.Enabled = False Then
                flexSetuzoku.Rows.Count = 2
            Else
                If frmMain.flexSystem(iZikuri, 31) = 1 Then
                Else
                    j = 0
                    'ECO RACK 改造が必要な仕様です。運転の標準
                    If basFanPlanning.gIni.intEcoMode = 1 And basFanPlanning.gIni.intCustomer = 0 Then
                        j = 1
                    Else
                        If MintKikiType = 9 Then
                            j = 1
                        End If
                    End If

                    If MintKikiType = 1 Then j = 0 '鋼板製ace
                    If MintKikiType = 11 Then j = 0 'POD
                    If MintKikiType = 12 Or MintKikiType = 120 Then j = 0 'ECO入口
                    If MintKikiType = 14 Then j = 0 'SUF-FM
                    If flexSetuzoku.Rows.Count = 3 Then
                        flexSetuzoku.Rows.Count = 2
                    End If

                    If j = 1 Then
                        ' Adds the base row: OA for in/out values 1 and 3, EA otherwise, with the
                        ' dialog's size, 1 in column 11 and 9999 in column 12, which ticks column
                        ' 9.
                        intRowCnt = 1
                        flexSetuzoku.Rows.Count = flexSetuzoku.Rows.Count + 1
                        intRowCnt = CShort(flexSetuzoku.Rows.Count - 1)
                        intIO = GetInOut(mintKikiFlg_N)
                        Select Case intIO
                            Case 1, 3
                                flexSetuzoku(intRowCnt, 0) = "OA"
                            Case Else
                                flexSetuzoku(intRowCnt, 0) = "EA"
                        End Select
                        flexSetuzoku(intRowCnt, 2) = MintDsize
                        flexSetuzoku(intRowCnt, 11) = 1
                        flexSetuzoku(intRowCnt, 12) = 9999 'baseのmarkなして
                        flexSetuzoku(intRowCnt, 13) = 0
                        flexSetuzoku(intRowCnt, 14) = "" 'ベースのface開く
                        flexSetuzoku.SetCellStyle(intRowCnt, 9, "bool")
                        If flexSetuzoku(intRowCnt, 12) = 9999 Then
                            flexSetuzoku(intRowCnt, 9) = True
                        End If

                    End If
                End If

            End If

        End If

        ' A non-blank S/W part number from the INI for the main part shows the S/W label and
        ' combo. Otherwise both are hidden and mstrSWHinban is cleared.
        strKey = ""
        StrHinban = GetMainPN(mstrHinban) '機器本体品番取得(HD除く)
        strKey = getSWHinban_INI(StrHinban) 'S/W品番をINIより検索

        If Trim(strKey) <> "" Then
            lblSW.Visible = True
            cboSW.Visible = True
        Else
            lblSW.Visible = False
            cboSW.Visible = False
        End If

        StrSWHinban_PN = mstrSWHinban

        ii = 0
        ' The previous S/W choice is selected if it is still listed. Otherwise the INI default is
        ' selected and stored. If neither is listed, mstrSWHinban keeps its earlier value.
        If cboSW.Visible = True Then
            Call setSWHinban_List(StrHinban, cboSW)
            For j = 0 To CShort(cboSW.Items.Count - 1)
                If cboSW.Items.Item(j) = StrSWHinban_PN Then
                    cboSW.SelectedIndex = j
                    ii = 1
                    Exit For
                End If
            Next j
            If ii = 0 Then
                For j = 0 To CShort(cboSW.Items.Count - 1)
                    If cboSW.Items.Item(j) = strKey Then
                        cboSW.SelectedIndex = j
                        mstrSWHinban = strKey
                        Exit For
                    End If
                Next j
            End If
        Else
            mstrSWHinban = ""
        End If

        'under-downからきたノッチを無効
        If IsKityou_51New(mintKikiFlg_N) = 1 Then
            cboNotch.Enabled = False
            cboNotch_L.Enabled = False
        End If
        ' The counts come from the numbering pass, after relabelling and before any base row was
        ' added. A lone port of a type counts 1 even though its number cell is blank.
        DispImage(1, intRA, intSA, intEA, intOA, intWC)
        ' For these unit kinds, all four pipe-part options are reset to their first choice and
        ' their labels are cleared.
        If IsYuuatuSangyou(mintKikiFlg_N) >= 1 Or IsSizen_YHood(mintKikiFlg_N) = 1 Then
            '局所排気・産業用を配管部材無しにする
            optBuzai1_0.Checked = True
            lblBuzai1.Text = ""

            optBuzai2_0.Checked = True
            lblBuzai2.Text = ""
            optBuzai3_0.Checked = True
            lblBuzai3.Text = ""
            optBuzai4_0.Checked = True
            lblBuzai4.Text = ""
        End If

        '最後にフォーカス
        OK_Button.Focus()

    End Sub
End Class
