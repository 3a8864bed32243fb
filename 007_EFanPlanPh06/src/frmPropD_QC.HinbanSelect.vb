' Handles the part-number button: it opens the part selection dialog, copies the chosen part's
' settings into this form's fields, and rebuilds the screen from them. It filters the notch combo
' boxes, rebuilds the connection grid from ConPointSet output and numbers repeated connection
' kinds. It then restores earlier user entries from flexSetuzokuBak, picks the SW part and, for
' fan types, fills the hood and airflow fields. The steps depend on each other in order. The grid
' must be numbered before the backup is matched by kind and number. The kind counts from numbering
' are what DispImage receives at the end.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Public Class frmPropD_QC
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdHinban_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHinban.Click
		Dim intNotchInfo As Short
		
		Dim i As Short
		Dim intIndex As Short
		Dim j As Short
		Dim strHinban As String = ""
		Dim ary() As String = New String() {}
        Dim TmpZukei As Zukei = Nothing
		Dim intFlg() As Short
		Dim strPn, strkey As String
		Dim intPtA As Short
		Dim intSA As Short
		Dim intEA As Short
        Dim intOA As Short
        Dim intPK As Short
		Dim intWC As Short
		
		Dim strSizeName As String
		Dim intTargetRecNo As Short
		Dim intSw As Short
		Dim intLRUD As Short
		Dim intSelectNotch As Short
		Dim i1 As Short

        Dim styEnabled As C1.Win.C1FlexGrid.CellStyle = Nothing
        Dim fp As SetuzokuIndex

		Dim HoodHinban As String
		Dim HoodNo As Short
		Dim SetuzokuNo As Short
		Dim intEco As Short
		Dim NonFlow As Single
		Dim NonWindQ As Single
		Dim NonN As Single
		Dim intInOut As Short
		Dim strMainPN As String
		Dim intRtn As Short
		Dim strSWHinban As String
        Dim intCheck As Short
		
        ' After this loop TmpZukei holds the first shape whose blnSelect is True.
        For Each TmpZukei In mcolZukeis
			If TmpZukei.blnSelect = True Then Exit For
		Next TmpZukei
        ' When the shape's comma-separated string has more than one field, the flexSymbol row
        ' whose column 7 equals field 4 and column 5 equals field 2 becomes the current row before
        ' the dialog opens.
        intIndex = SplitStringByDelimiter(TmpZukei.strStrings, ary, ",")
        If intIndex > 1 Then
            For i = 1 To frmMain.flexSymbol.Rows.Count - 1
                If frmMain.flexSymbol.Item(i, 7) = ary(4) Then
                    If frmMain.flexSymbol.Item(i, 5) = ary(2) Then
                        frmMain.flexSymbol.Row = i
                        Exit For
                    End If
                End If
            Next

        End If


		' ShowDialog returns a DialogResult, and 2 is Cancel, so a cancelled dialog leaves every
		' field of this form unchanged.
		intRtn = frmHinSelect.ShowDialog()
		If intRtn = 2 Then
			frmHinSelect.Dispose()
			Exit Sub
		End If
		If lblHinban.Tag = strHinban Then
			frmHinSelect.Dispose()
			Exit Sub
		End If
		' The dialog's selections become this form's state; later steps read these fields rather
		' than the dialog, except for MintKikiType and MintSelectNotch.
		mintKikiType = frmHinSelect.MintKikiType
		mintDsize = frmHinSelect.MintDsize
        mstrKigou = frmHinSelect.MstrKigou
		mintKikiFlg_N = frmHinSelect.MintKikiFlg_N
		mintShapeType = frmHinSelect.MintShapeType
		mstrColor = frmHinSelect.MstrColor
		strHinban = frmHinSelect.MstrHinban
		lblHinban.Text = strHinban
        ' The label shows the part number, then the type name indented on a second line.
        lblHinban.Text = lblHinban.Text & vbCrLf & "  " & frmHinSelect.MstrTypeName
        mstrHinban = strHinban
        mstrHinmei = frmHinSelect.MstrTypeName


		intTargetRecNo = 0

        ' The notch setting read here for the chosen part is what SetNotch uses to fill all three
        ' notch combo boxes below.
        Call GetNotch_Calc_Setting(mstrHinban, intTargetRecNo, intNotchInfo) '会局ﾉｯﾁ設定取得

        intSelectNotch = frmHinSelect.MintSelectNotch 'add '07/09/07

        cboNotch.Items.Clear()
		cboNotch_L.Items.Clear() '局所ﾉｯﾁ
		cboNotchAll.Items.Clear()
        ' ノッチセット変更 add '03/06/17
        Call SetNotch(intNotchInfo, Me.cboNotch)
        Call SetNotch(intNotchInfo, Me.cboNotch_L)
        Call SetNotch(intNotchInfo, Me.cboNotchAll)
        ' If SetNotch left cboNotchAll without a selection, cboNotch is disabled. Otherwise the
        ' dialog's 1-based notch number is applied as a 0-based index, so notch 3 selects index 2.
        If cboNotchAll.SelectedIndex = -1 Then
            cboNotch.Enabled = False
        Else
            If intSelectNotch > 0 Then
                cboNotchAll.SelectedIndex = intSelectNotch - 1 'add '07/09/07
                cboNotch.Enabled = True
            End If
        End If

        j = 0
        intlrud = 0
        ' intFlg has slots 0 to 16; 1 means keep the notch at that index. Every notch starts as
        ' kept, so an empty on/off list below removes nothing.
        ReDim intFlg(16)
        For intIndex = 0 To cboNotch.Items.Count - 1
            intFlg(intIndex) = 1
        Next
        frmMain.lstNotchOnOff.Items.Clear()
        ' 循環の場合局所とする
        If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "局所" Then
            intlrud = 1
        End If
        If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "循環" Then
            intlrud = 1
        End If

        ' SetNotchOnOff fills lstNotchOnOff with 1-based notch numbers allowed for this part.
        ' intlrud is 1 for local or circulation rows, otherwise 0.
        Call SetNotchOnOff(mstrHinban, intlrud, frmMain.lstNotchOnOff)

        ' A non-empty list keeps only the listed notches. For example, items "1" and "3" set flags
        ' 0 and 2, and every other index is removed.
        If frmMain.lstNotchOnOff.Items.Count > 0 Then
			For intIndex = 0 To cboNotch.Items.Count - 1
                intFlg(intIndex) = 0
            Next

			For intIndex = 0 To frmMain.lstNotchOnOff.Items.Count - 1
				strkey = frmMain.lstNotchOnOff.Items(intIndex).ToString()
                j = CIntSafty(strkey) - 1
                intFlg(j) = 1
            Next
			' Removing from the highest index down keeps the indices of the items not yet checked
			' unchanged; a forward loop would skip or misremove items.
			For intIndex = cboNotch.Items.Count - 1 To 0 Step -1 '逆順に削除
                If intFlg(intIndex) = 0 Then
                    cboNotch.Items.RemoveAt(intIndex)
                End If
			Next
		End If
		' The filtered combo takes the overall notch text chosen above.
		cboNotch.Text = cboNotchAll.Text
        j = frmMain.flexSystem.Row
        ' Only non-local systems filter the local notch combo. They use the same steps as above,
        ' passing 1 as the second argument to SetNotchOnOff.
        If intlrud = 0 Then
			For intIndex = 0 To cboNotch_L.Items.Count - 1
                intFlg(intIndex) = 1
            Next
			frmMain.lstNotchOnOff.Items.Clear()
			intSw = 1
			SetNotchOnOff(mstrHinban, intSw, frmMain.lstNotchOnOff)
			
			If frmMain.lstNotchOnOff.Items.Count > 0 Then
				For intIndex = 0 To cboNotch_L.Items.Count - 1
                    intFlg(intIndex) = 0
                Next

				For intIndex = 0 To frmMain.lstNotchOnOff.Items.Count - 1
					strkey = frmMain.lstNotchOnOff.Items(intIndex).ToString()
                    j = CIntSafty(strkey) - 1
                    intFlg(j) = 1
                Next
				For intIndex = cboNotch_L.Items.Count - 1 To 0 Step -1 '逆順に削除
                    If intFlg(intIndex) = 0 Then
                        cboNotch_L.Items.RemoveAt(intIndex)
                    End If
				Next
			End If
			' An enabled local combo with no notches left is disabled; otherwise its first notch
			' is selected.
			If cboNotch_L.Enabled Then
				If cboNotch_L.Items.Count = 0 Then
					cboNotch_L.Enabled = False
				Else
                    cboNotch_L.SelectedIndex = 0
                End If
			End If
		End If
		' Machine types above 50 start from a 700 x 500 default size, all others from 250 x 250.
		' These sizes go to ConPointSet, which fills ConPointWork and the face counts.
		If frmHinSelect.MintKikiType > 50 Then
			mintSizeW = 700
			mintSizeD = 500
		Else
			mintSizeW = 250
			mintSizeD = 250
		End If
        ConPointSet(1, mstrHinban, mintSizeD, mintSizeW, mintBathSizeD, mintBathSizeW, mintTen_BM, mintTen_Interval, mintTen_Size, mintFaceCnt_R, mintFaceCnt_L, mintFaceCnt_D, mintFaceCnt_U, mintFaceCnt_C, ConPointWork, TmpZukei)

        'ｻｲｽﾞの復活
        If frmMain.mintFanType > 0 Then
            ' VB names ignore case, so MintDsize is the size copied from the dialog; fan types put
            ' it back on the first connection point.
            ConPointWork(0).Dsize = MintDsize
        End If

		i = 1
		' Two cell styles are registered: "emp" shows plain text and "bool" shows a centred
		' checkbox. Column 5 and column 4 switch between them per row below.
		styEnabled = Me.flexSetuzoku.Styles.Add("emp")
        styEnabled.DataType = Type.GetType("System.String")

        styEnabled = Me.flexSetuzoku.Styles.Add("bool")
        styEnabled.DataType = Type.GetType("System.Boolean")
        styEnabled.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        intPtA = 0
        intSA = 0
        intOA = 0
        intPK = 0
        intEA = 0
        intWC = 0
		' The grid is cut back to its header row. Each of the 20 work slots with a size above zero
		' becomes one row holding the kind in column 0 and the size in column 2.
		Me.flexSetuzoku.Rows.Count = 1
        For intIndex = 0 To 19
            If ConPointWork(intIndex).Dsize > 0 Then
                With flexSetuzoku.Rows
                    .Count = .Count + 1
                End With

                flexSetuzoku.Item(i, 0) = ConPointWork(intIndex).Syu
                flexSetuzoku.Item(i, 2) = ConPointWork(intIndex).Dsize
                i = i + 1
            End If
        Next

        ' Column 1 stays blank for a kind that appears once. When a second row of that kind
        ' appears, the previous row is numbered 1 and this one 2. Three consecutive RA rows
        ' therefore read 1, 2, 3. The counters keep the per-kind totals passed to DispImage.
        For i = 1 To flexSetuzoku.Rows.Count - 1 '種類No
            If flexSetuzoku.Item(i, 0) = "RA" Then
                intPtA = intPtA + 1
                If intPtA > 1 Then
                    flexSetuzoku.Item(i, 1) = intPtA
                    If intPtA = 2 Then
                        flexSetuzoku.Item(i - 1, 1) = intPtA - 1
                    End If
                End If
            End If
            If flexSetuzoku.Item(i, 0) = "SA" Then
                intSA = intSA + 1
                If intSA > 1 Then
                    flexSetuzoku.Item(i, 1) = intSA
                    If intSA = 2 Then
                        flexSetuzoku.Item(i - 1, 1) = intSA - 1
                    End If
                End If
            End If
            If flexSetuzoku.Item(i, 0) = "OA" Then
                intOA = intOA + 1
                If intOA > 1 Then
                    flexSetuzoku.Item(i, 1) = intOA
                    If intOA = 2 Then
                        flexSetuzoku.Item(i - 1, 1) = intOA - 1
                    End If
                End If
            End If
            If flexSetuzoku.Item(i, 0) = "WC" Then
                intWC = intWC + 1
                If intWC > 1 Then
                    flexSetuzoku.Item(i, 1) = intWC
                    If intWC = 2 Then
                        flexSetuzoku.Item(i - 1, 1) = intWC - 1
                    End If
                End If
            End If
            If flexSetuzoku.Item(i, 0) = "EA" Then
                intEA = intEA + 1
                If intEA > 1 Then
                    flexSetuzoku.Item(i, 1) = intEA
                    If intEA = 2 Then
                        flexSetuzoku.Item(i - 1, 1) = intEA - 1
                    End If
                End If
            End If


        Next

        Dim strSyuBak As String
        Dim strNoBak As String




		' User-entered columns 3, 7, 8, 9, 10 and 11 are copied from the backup row with the same
		' kind and number, taking the first match.
		For i = 1 To flexSetuzoku.Rows.Count - 1
            strSyuBak = flexSetuzoku.Item(i, 0)
            strNoBak = flexSetuzoku.Item(i, 1)

            For i1 = 1 To flexSetuzokuBak.Rows.Count - 1
                If flexSetuzokuBak.Item(i1, 0) = strSyuBak And flexSetuzokuBak.Item(i1, 1) = strNoBak Then
                    flexSetuzoku.Item(i, 3) = flexSetuzokuBak.Item(i1, 3)
                    flexSetuzoku.Item(i, 7) = flexSetuzokuBak.Item(i1, 7)
                    flexSetuzoku.Item(i, 8) = flexSetuzokuBak.Item(i1, 8)
                    flexSetuzoku.Item(i, 10) = flexSetuzokuBak.Item(i1, 10)
                    flexSetuzoku.Item(i, 11) = flexSetuzokuBak.Item(i1, 11)
                    flexSetuzoku.Item(i, 9) = flexSetuzokuBak.Item(i1, 9)
                    Exit For
                ElseIf flexSetuzokuBak.Item(i1, 0) = strSyuBak Then
                    ' For RA and SA only, an unnumbered row matches backup number 1, and a row
                    ' numbered 1 matches an unnumbered backup row. Values therefore survive when a
                    ' part goes from one point of that kind to several, or back.
                    If strSyuBak = "RA" Or strSyuBak = "SA" Then ' RA,SA以外は途中飛び番なし
                        If strNoBak = Nothing Then
                            If flexSetuzokuBak.Item(i1, 1) = 1 Then
                                flexSetuzoku.Item(i, 3) = flexSetuzokuBak.Item(i1, 3)
                                flexSetuzoku.Item(i, 7) = flexSetuzokuBak.Item(i1, 7)
                                flexSetuzoku.Item(i, 8) = flexSetuzokuBak.Item(i1, 8)
                                flexSetuzoku.Item(i, 10) = flexSetuzokuBak.Item(i1, 10)
                                flexSetuzoku.Item(i, 11) = flexSetuzokuBak.Item(i1, 11)
                                flexSetuzoku.Item(i, 9) = flexSetuzokuBak.Item(i1, 9)
                                Exit For
                            End If
                        Else
                            If strNoBak = 1 Then
                                If flexSetuzokuBak.Item(i1, 1) = Nothing Then
                                    flexSetuzoku.Item(i, 3) = flexSetuzokuBak.Item(i1, 3)
                                    flexSetuzoku.Item(i, 7) = flexSetuzokuBak.Item(i1, 7)
                                    flexSetuzoku.Item(i, 8) = flexSetuzokuBak.Item(i1, 8)
                                    flexSetuzoku.Item(i, 10) = flexSetuzokuBak.Item(i1, 10)
                                    flexSetuzoku.Item(i, 11) = flexSetuzokuBak.Item(i1, 11)
                                    flexSetuzoku.Item(i, 9) = flexSetuzokuBak.Item(i1, 9)
                                    Exit For
                                End If
                            End If

                        End If
                    End If
                End If
            Next i1
        Next i

        '20120301　セット数セットロジック変更
        For i = 1 To flexSetuzoku.Rows.Count - 1
            ' Column 5 becomes a checkbox when the column at fp.SubNo holds 1 or more, otherwise
            ' plain text; fan types always get a checkbox on row 1.
            If CIntSafty(flexSetuzoku.Item(i, fp.SubNo)) >= 1 Then
                flexSetuzoku.SetCellStyle(i, 5, "bool")
            Else
                flexSetuzoku.SetCellStyle(i, 5, "emp")
            End If
            If frmMain.mintFanType > 0 Then
                If i = 1 Then
                    flexSetuzoku.SetCellStyle(i, 5, "bool")
                End If
            End If
            ' A zero in column 7 leaves column 4 as text. Otherwise column 4 becomes a checkbox
            ' and the flexPoint row whose columns 0 and 8 match this row's columns 7 and 6
            ' supplies column 3, with 999 shown as "その他", and columns 10 and 11.
            If flexSetuzoku.Item(i, 7) = 0 Then
                flexSetuzoku.SetCellStyle(i, 4, "emp")
            Else
                flexSetuzoku.SetCellStyle(i, 4, "bool")
                For i1 = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(i1, 0) = flexSetuzoku.Item(i, 7) And frmMain.flexPoint.Item(i1, 8) = flexSetuzoku.Item(i, 6) Then
                        If frmMain.flexPoint.Item(i1, 6) = 999 Then
                            flexSetuzoku.Item(i, 3) = "その他"
                        Else
                            flexSetuzoku.Item(i, 3) = frmMain.flexPoint.Item(i1, 6)
                        End If
                        flexSetuzoku.Item(i, 10) = frmMain.flexPoint.Item(i1, 3)
                        flexSetuzoku.Item(i, 11) = frmMain.flexPoint.Item(i1, 4)
                        Exit For
                    End If
                Next
            End If

        Next i

        ' SetSetuzokuIni runs only after the styles above are set, with the newly chosen part
        ' number.
        Call SetSetuzokuIni(mstrHinban)

        '20120301　セット数セットロジック変更
        '20120215　設定様追加
        For i = 1 To flexSetuzoku.Rows.Count - 1
            ' WC rows get a checkbox in column 5 when frmMain.mintWC allows at least one and
            ' requires none.
            If flexSetuzoku.Item(i, 0) = "WC" Then
                If frmMain.mintWC.MaxCnt > 0 And frmMain.mintWC.MinCnt = 0 Then
                    flexSetuzoku.SetCellStyle(i, 5, "bool")
                End If
            End If

        Next

        strPn = ""

        ' The SW combo is shown only when the settings give a non-blank default SW part for this
        ' part's main part number.
        strMainPN = GetMainPN(mstrHinban)
		strPn = getSWHinban_INI(strMainPN)
		
		If Trim(strPn) <> "" Then
			lblSW.Visible = True 
			cboSW.Visible = True 
		Else
			lblSW.Visible = False 
			cboSW.Visible = False 
		End If
		strSWHinban = mstrSWHinban

        intCheck = 0
        ' A previously chosen SW part is kept if it is still in the list. Otherwise the default is
        ' selected and stored. A hidden combo clears the stored SW part.
        If cboSW.Visible = True Then
            Call setSWHinban_List(strMainPN, cboSW)

            ' チェックボタンセット  add '04/03/08
            For intIndex = 0 To cboSW.Items.Count - 1
                If cboSW.Items(intIndex) = strSWHinban Then
                    cboSW.SelectedIndex = intIndex
                    intCheck = 1
                    Exit For
                End If
            Next
            If intCheck = 0 Then
                For intIndex = 0 To cboSW.Items.Count - 1
                    If cboSW.Items(intIndex) = strPn Then
                        cboSW.SelectedIndex = intIndex
                        mstrSWHinban = strPn
                        Exit For
                    End If
                Next
            End If
        Else
            mstrSWHinban = ""
        End If

        'FANのときしか実行されない
        If frmMain.mintFanType > 0 Then
            HoodHinban = ""
            HoodNo = -1
            SetuzokuNo = -1
            ' A blank hood part number disables the hood button, and that also empties the
            ' connection grid further down.
            HoodHinban = GetNonDuctHood(mstrHinban)
            Me.lblHoodHinban.Text = HoodHinban
            '公知フードの場合ボタン使用不可
            If Me.lblHoodHinban.Text = "" Then
                Me.cmdHood.Enabled = False
            Else
                Me.cmdHood.Enabled = True
            End If
            ' 循環の場合局所とする
            j = frmMain.flexSystem.Row
            ' Type 9 skips the airflow calculation and leaves the airflow fields as they were.
            If MintKikiType = 9 Then
            Else
                NonFlow = 0
                NonWindQ = 0
                NonN = 0
                strSizeName = ""
                gintHinbanSw = 0
                ' gintHinbanSw is set to 1 for local, "*局所" and circulation rows before
                ' GetNonDuctQ runs.
                If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "局所" Then gintHinbanSw = 1
                '2017/10/18　【3次導入・No18】add start -------------------------------------------------------
                If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "*局所" Then gintHinbanSw = 1
                '2017/10/18　【3次導入・No18】add end ---------------------------------------------------------
                If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "循環" Then gintHinbanSw = 1
                Call GetNonDuctQ(mstrHinban, HoodHinban, NonWindQ, NonFlow, NonN, intSelectNotch, intNotchInfo, strSizeName)
                ' Zero airflow shows "0" in the text box and dashes in the original-value label;
                ' other values show two decimals in both.
                If NonWindQ = 0 Then
                    Me.txtFanQ.Text = Format(NonWindQ, "0")
                    Me.lblFanQOrg.Text = Format(NonWindQ, "---")
                Else
                    Me.txtFanQ.Text = Format(NonWindQ, "0.00")
                    Me.lblFanQOrg.Text = Format(NonWindQ, "0.00")
                End If
            End If

            ' With no hood, only the header row remains. When column 31 of the current system row
            ' is 1, or the type is 23, the grid is left as built.
            If Me.cmdHood.Enabled = False Then
                Me.flexSetuzoku.Rows.Count = 1
            Else
                If frmMain.flexSystem.Item(j, 31) = 1 Then
                Else
                    If MintKikiType = 23 Then
                    Else
                        intEco = 0
                        If gIni.intEcoMode = 1 Then
                            intEco = 1
                        ElseIf MintKikiType = 9 Then
                            intEco = 1
                        End If
                        ' Otherwise a grid with exactly one data row is cut back to its header.
                        If Me.flexSetuzoku.Rows.Count = 2 Then
                            Me.flexSetuzoku.Rows.Count = 1
                        End If
                        ' Eco mode or type 9 then appends one row. GetInOut results 1 and 3 give
                        ' an OA row and any other gives EA. The row holds the dialog size, sub
                        ' number 1, 9999 in column 7 and a checked checkbox.
                        If intEco = 1 Then
                            i = flexSetuzoku.Rows.Count
                            With flexSetuzoku.Rows
                                .Count = .Count + 1
                            End With

                            intInOut = GetInOut(mintKikiFlg_N)
                            Select Case intInOut
                                Case 1, 3
                                    flexSetuzoku.Item(i, 0) = "OA"
                                Case Else
                                    flexSetuzoku.Item(i, 0) = "EA"
                            End Select
                            ' サイズ復活  '04/11/12
                            flexSetuzoku.Item(i, 2) = MintDsize
                            flexSetuzoku.Item(i, 6) = 1
                            flexSetuzoku.Item(i, 7) = 9999 '前面寸法

                            flexSetuzoku.Item(i, 8) = 0 '前面寸法SET
                            flexSetuzoku.Item(i, 9) = "" 'その他寸法
                            flexSetuzoku.SetCellStyle(i, 5, "bool")
                            If flexSetuzoku.Item(i, 7) = 9999 Then
                                flexSetuzoku.Item(i, 5) = True
                            End If
                        End If
                    End If

                End If
            End If
        End If 'FanであるかCheck

        '＊＊＊ スレッドコントロールセット add '03/10/28  追加しくみが違う　'04/11/12
        DispImage(1, intPtA, intSA, intEA, intOA, intWC)

        Me.OK_Button.Focus()
        Exit Sub

    End Sub

End Class
