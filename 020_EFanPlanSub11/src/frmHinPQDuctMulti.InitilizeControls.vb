' Sets up the duct-resistance form and reacts when a duct type is chosen. InitilizeControls binds
' designer controls into index arrays, fills and labels the three duct-type combos, and lays out
' the flexDuctCalc grid. That grid shows the indoor terminal, secondary duct, primary duct and
' outdoor terminal loss formulas, which are summed into Pr. When a duct type is picked, the shared
' SelectedIndexChanged handler checks it against msngKokei, loads two values into the matching
' txtInput pair and grid cells, and then calls cmdCalc_Click to recompute. Form.Tag carries state
' between these steps, and InitilizeControls has to run first because the handler indexes the
' arrays it fills.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmHinPQDuctMulti
	Inherits System.Windows.Forms.Form
	
	
	'==============================================================================
	'　機能　： 選択されたモードチェック
	'　IN　　： mintMode   - ○.フォーム表示前に SUB をセットすること（0:給気  1:排気）
	'　OUT　　： mintLH(I) - フォームを表示する前に、R,S/A R,S/A に対応するセットすること。
	'==============================================================================
	
	'Lingo版ローカルメモリー
	
	'原田式用
	'-- ﾀﾞｸﾄ選択用コンボ種類 --------------
	
	'ダクト計算用
	
	
	'15/10/21
	
	
	Public Sub InitilizeControls()

        ' Binds the thirteen designer text boxes into txtInput so later code can address them by
        ' index. The handler relies on groups of four (0-3, 4-7, 8-11), one group per duct-type
        ' combo.
        txtInput(0) = txtInput_0
        txtInput(1) = txtInput_1
        txtInput(2) = txtInput_2
        txtInput(3) = txtInput_3
        txtInput(4) = txtInput_4
        txtInput(5) = txtInput_5
        txtInput(6) = txtInput_6
        txtInput(7) = txtInput_7
        txtInput(8) = txtInput_8
        txtInput(9) = txtInput_9
        txtInput(10) = txtInput_10
        txtInput(11) = txtInput_11
        txtInput(12) = txtInput_12

        ' cmdQhi holds the two air-path buttons. cmdNoti holds the ten calc buttons, which the
        ' handler selects through gintNoch and mintLH.
        cmdQhi(0) = cmdRA
        cmdQhi(1) = cmdSA

        cmdNoti(0) = cmdCalc_0
        cmdNoti(1) = cmdCalc_1
        cmdNoti(2) = cmdCalc_2
        cmdNoti(3) = cmdCalc_3
        cmdNoti(4) = cmdCalc_4
        cmdNoti(5) = cmdCalc_5
        cmdNoti(6) = cmdCalc_6
        cmdNoti(7) = cmdCalc_7
        cmdNoti(8) = cmdCalc_8
        cmdNoti(9) = cmdCalc_9


        Dim i As Short

        Dim rtn As String = ""
        Dim sngQ As Single = 0, sng基準風量 As Single = 0, sng基準速度 As Single = 0

        ' All three combos get the same list for the current PlanGroupNo, which also fills
        ' lstSyurui. The handler reads lstSyurui at the combo's SelectedIndex, so the two lists
        ' must keep the same order.
        basFigure.setDuctSyurui(L_W.PlanGroupNo, cboSyu_0, lstSyurui)
        basFigure.setDuctSyurui(L_W.PlanGroupNo, cboSyu_1, lstSyurui)
        basFigure.setDuctSyurui(L_W.PlanGroupNo, cboSyu_2, lstSyurui)

        ' Only the display text of entry 0 is replaced. The matching lstSyurui entry is left as
        ' filled, so the key passed to chkDuctHin for index 0 does not change.
        cboSyu_0.Items(0) = "その他(λ、ζ値を直接入力)"
        cboSyu_1.Items(0) = "その他(λ、ζ値を直接入力)"
        cboSyu_2.Items(0) = "その他(λ、ζ値を直接入力)"

        ' These are the first two boxes of each group, which the handler fills and switches
        ' between read-only and editable.
        txtInput(0).Enabled = True
        txtInput(1).Enabled = True
        txtInput(4).Enabled = True
        txtInput(5).Enabled = True
        txtInput(8).Enabled = True
        txtInput(9).Enabled = True

        ' Lengths repeat 5, 5, 7, 2 for each group of four. Index 12 stands alone at 6.
        txtInput(0).MaxLength = 5
        txtInput(1).MaxLength = 5
        txtInput(2).MaxLength = 7
        txtInput(3).MaxLength = 2
        txtInput(4).MaxLength = 5
        txtInput(5).MaxLength = 5
        txtInput(6).MaxLength = 7
        txtInput(7).MaxLength = 2
        txtInput(8).MaxLength = 5
        txtInput(9).MaxLength = 5
        txtInput(10).MaxLength = 7
        txtInput(11).MaxLength = 2
        txtInput(12).MaxLength = 6

        '****************************************************************
        'ダクト径計算用初期設定 (rev.2001 ～)
        With flexDuctCalc
            ' Rows 0-2 are headers; indoor terminal takes rows 3-8, secondary duct 9-17, primary
            ' duct 19-27, outdoor terminal 28-33, and row 34 holds the total.
            .Rows.Count = 35
            .Cols.Count = 7

            ' The four fixed columns hold the label, unit and item number, so only columns 4-6
            ' scroll and carry values.
            .Rows.Fixed = 0
            .Cols.Fixed = 4

            ' Widths are multiples of lblDummy.Width, so the layout scales with that label's font.
            .Cols(0).WidthDisplay = lblDummy.Width * 4
            .Cols(1).WidthDisplay = lblDummy.Width * 8
            .Cols(2).WidthDisplay = lblDummy.Width * 4.2
            .Cols(3).WidthDisplay = lblDummy.Width * 2.3
            .Cols(4).WidthDisplay = lblDummy.Width * 3.5
            .Cols(5).WidthDisplay = lblDummy.Width * 3.5
            .Cols(6).WidthDisplay = lblDummy.Width * 4.2

            '------ 「本体吸込み」がダクト計算結果中に含まれる場合に使用
            .Rows(18).HeightDisplay = 0

            'タイトル行
            .SetData(0, 4, "部屋名")
            .SetData(1, 6, "本体吸込み")


            '************************************************************
            '------ 室内端末　記入例
            .SetData(3, 0, "室内端末")
            .SetData(3, 1, "風量 Ｑ")

            .SetData(3, 2, "(m3/h)")
            .SetData(3, 3, "(1)")

            '------ 室内端末　ダクト径
            .SetData(4, 1, "ダクト径 Ｄ")
            .SetData(4, 2, "(m)")
            .SetData(4, 3, "(2)")


            '------ 室内端末　基準風量（アール）
            .SetData(5, 1, "基準風量 Ｑｓ")
            '------ 基準風量の単位
            .SetData(5, 2, "(m3/h)")
            .SetData(5, 3, "(3)")


            '------ 基準動圧　機器（kg/m2)　地域・ダクト径からアール
            .SetData(6, 1, "基準動圧 Ｐｖ")
            '------ 動圧の単位
            .SetData(6, 2, "(Pa)")
            .SetData(6, 3, "(4)")

            '------ 損失係数
            .SetData(7, 1, "室内端末 ζ")
            .SetData(7, 2, "")
            .SetData(7, 3, "(5)")

            '------ 室内ダクト損失圧　給気時Pr

            '------ 総風量 　
            .SetData(8, 0, "           (ｲ)")
            ' Shown formula only; for example ζ=2, Pv=10 Pa, Q=50 and Qs=100 give 2×10×(0.5)^2 = 5
            ' Pa.
            .SetData(8, 1, "=(5)×(4)×[(1)/(3)]^2")
            '************************************************************

            '------ ２次ダクト　記入例
            .SetData(9, 0, "２次ダクト")
            .SetData(9, 1, "風量 Ｑ")

            .SetData(9, 2, "(m3/h)")
            .SetData(9, 3, "(1)")

            '------ ２次ダクト　基準風量（アール）
            .SetData(10, 1, "基準風量 Ｑｓ")
            '------ 基準風量の単位
            .SetData(10, 2, "(m3/h)")
            .SetData(10, 3, "(2)")


            '------ ２次ダクト　ダクト径
            .SetData(11, 1, "ダクト径 Ｄ")
            .SetData(11, 2, "(m)")
            .SetData(11, 3, "(3)")

            '------ 基準動圧
            .SetData(12, 1, "基準動圧 Ｐｖ")
            '------ 動圧の単位
            .SetData(12, 2, "(Pa)")
            .SetData(12, 3, "(4)")

            '------ ２次ダクト長さ
            .SetData(13, 1, "ダクト長さ L")
            .SetData(13, 2, "(m)")
            .SetData(13, 3, "(5)")

            '------ 摩擦係数
            .SetData(14, 1, "摩擦係数 λ")
            .SetData(14, 2, "")
            .SetData(14, 3, "(6)")


            '------ ２次ダクト　曲り部のζB
            .SetData(15, 1, "曲り部のζB")
            .SetData(15, 2, "")
            .SetData(15, 3, "(7)")

            '------ ２次ダクト　曲りの個数
            .SetData(16, 1, "曲りの個数")
            .SetData(16, 2, "")
            .SetData(16, 3, "(8)")


            '------ 室内ダクト損失圧　給気時Pr
            .SetData(17, 0, "          (ﾛ)")
            ' Shown formula only; for example λ=0.02, L=10, D=0.1, ζB=0.3, two bends, Pv=10, Q=Qs
            ' gives (2+0.6)×10 = 26 Pa.
            .SetData(17, 1, "=[(6)×(5)/(3)+(7)×(8)]×(4)×[(1)/(2)]^2")

            '------ ※ 注意　行17の幅に関する行を１行コピー追加

            '************************************************************

            '------ １次ダクト　記入例
            .SetData(19, 0, "１次ダクト")
            .SetData(19, 1, "風量 Ｑ")

            .SetData(19, 2, "(m3/h)")
            .SetData(19, 3, "(1)")

            '------ １次ダクト　基準風量（アール）
            .SetData(20, 1, "基準風量 Ｑｓ")
            '------ 基準風量の単位
            .SetData(20, 2, "(m3/h)")
            .SetData(20, 3, "(2)")


            '------ １次ダクト　ダクト径
            .SetData(21, 1, "ダクト径 Ｄ")
            .SetData(21, 2, "(m)")
            .SetData(21, 3, "(3)")

            '------ 基準動圧
            .SetData(22, 1, "基準動圧 Ｐｖ")
            '------ 動圧の単位
            .SetData(22, 2, "(Pa)")
            .SetData(22, 3, "(4)")

            '------ １次ダクト長さ
            .SetData(23, 1, "ダクト長さ L")
            .SetData(23, 2, "(m)")
            .SetData(23, 3, "(5)")

            '------ 摩擦係数
            .SetData(24, 1, "摩擦係数 λ")
            .SetData(24, 2, "")
            .SetData(24, 3, "(6)")


            '------ １次ダクト　曲り部のζB
            .SetData(25, 1, "曲り部のζB")
            .SetData(25, 2, "")
            .SetData(25, 3, "(7)")

            '------ １次ダクト　曲りの個数
            .SetData(26, 1, "曲りの個数")
            .SetData(26, 2, "")
            .SetData(26, 3, "(8)")

            '------ 室内ダクト損失圧　給気時Pr
            .SetData(27, 0, "          (ﾊ)")
            .SetData(27, 1, "=[(6)×(5)/(3)+(7)×(8)]×(4)×[(1)/(2)]^2")

            '************************************************************

            '------ 室外端末　記入例
            .SetData(28, 0, "室外端末")
            .SetData(28, 1, "風量 Ｑ")

            .SetData(28, 2, "(m3/h)")
            .SetData(28, 3, "(1)")

            '------ 室外端末　ダクト径
            .SetData(29, 1, "ダクト径 Ｄ")
            .SetData(29, 2, "(m)")
            .SetData(29, 3, "(2)")


            '------ 室外端末　基準風量（アール）
            .SetData(30, 1, "基準風量 Ｑｓ")
            '------ 基準風量の単位
            .SetData(30, 2, "(m3/h)")
            .SetData(30, 3, "(3)")


            '------ 基準動圧　機器（kg/m2)　地域・ダクト径からアール
            .SetData(31, 1, "基準動圧 Ｐｖ")
            '------ 動圧の単位
            .SetData(31, 2, "(Pa)")
            .SetData(31, 3, "(4)")

            '------ 損失係数
            .SetData(32, 1, "室内端末 ζ")
            .SetData(32, 2, "")
            .SetData(32, 3, "(5)")

            '------ 室内ダクト損失圧　給気時Pr

            '------ 室外端末の総風量 　
            .SetData(33, 0, "           (ﾆ)")
            .SetData(33, 1, "=(5)×(4)×[(1)/(3)]^2")
            '************************************************************


            '------ 室内ダクト損失圧　給気時Pr
            .SetData(34, 1, "Pr=(ｲ)+(ﾛ)+(ﾊ)+(ﾆ)")

            ' Single-cell selection with no focus rectangle, and editing is turned off below, so
            ' the grid serves as a display only.
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None


            '************************************************************
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
            .Cols(0).AllowMerging = True
            .Cols(1).AllowMerging = True
            .Cols(2).AllowMerging = True
            .Cols(3).AllowMerging = True

            .AllowEditing = False
            'セルの色付け、外枠枠、等は全てのプロパティと一部のメソッドプロパティが設定された時点
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None

            '************************************************************
            '------ 　①Mergeの解除　→ 重複分を削除　→ Mergeの再生成
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.None
            ' Turning merging off and back to Custom, then clearing MergedRanges, drops any ranges
            ' from an earlier run. This keeps a second call from adding duplicate ranges.
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
            .MergedRanges.Clear()

            '===============================================================
            '------ Mergeは、1回のみ登録
            Dim rg As C1.Win.C1FlexGrid.CellRange
            '------ 列（始点, 終点）
            Dim s1, s2 As Short
            '------ 行（始点, 終点）
            Dim e1, e2 As Short


            ' GetCellRange takes (row, col, row2, col2). Here e1/e2 are rows and s1/s2 are
            ' columns, so the arguments are passed as e1, s1, e2, s2.
            s1 = 0 : s2 = 0
            e1 = 0 : e2 = 0

            ' Makes the "部屋名" header in row 0 span data columns 4-6.
            s1 = 4 : s2 = 6
            e1 = 0 : e2 = 0
            rg = .GetCellRange(e1, s1, e2, s2)
            .MergedRanges.Add(rg)

            .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            ' Joins rows 0-2 across the fixed columns 0-3 into one header block.
            s1 = 0 : s2 = 3
            e1 = 0 : e2 = 2
            rg = .GetCellRange(e1, s1, e2, s2)
            .MergedRanges.Add(rg)

            '------ 行19～34は、列4～6を行ごとに結合
            s1 = 4 : s2 = 6
            ' From row 19 through the total row 34, columns 4-6 are joined on each row. The
            ' per-row loop keeps one cell per line instead of one large block.
            e1 = 19 : e2 = 34


            For i = e1 To e2
                rg = .GetCellRange(i, s1, i, s2)
                .MergedRanges.Add(rg)
            Next i

            ' Column 6 from row 4 to row 17 becomes one tall cell beneath the "本体吸込み" title in row
            ' 1.
            s1 = 6 : s2 = 6
            e1 = 4 : e2 = 17
            rg = .GetCellRange(e1, s1, e2, s2)
            .MergedRanges.Add(rg)

            '#######################################
            '------Mergeは、1回のみ登録
            s1 = 1 : s2 = 3
            ' The result rows 8, 17, 27 and 33 span columns 1-3, so the long formula text is not
            ' clipped.
            e1 = 8 : e2 = 8
            rg = .GetCellRange(e1, s1, e2, s2)
            .MergedRanges.Add(rg)

            '--- 行の行方向Merge
            e1 = 17 : e2 = 17
            rg = .GetCellRange(e1, s1, e2, s2)
            .MergedRanges.Add(rg)


            e1 = 27 : e2 = 27
            rg = .GetCellRange(e1, s1, e2, s2)
            .MergedRanges.Add(rg)


            e1 = 33 : e2 = 33
            rg = .GetCellRange(e1, s1, e2, s2)
            .MergedRanges.Add(rg)


        End With

        '************************************************************

        With txtZeta
            ' Placed at lblP's left edge and hidden. Its IME is turned off, so only direct
            ' (non-IME) input reaches it.
            .Left = lblP.Left
            .Visible = False
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With
        With txtZetaA1
            .ReadOnly = True
        End With
        With txtZetaA2
            .ReadOnly = True
        End With

        '21/02 st 消費電力可視化
        With chkKikiListPes
            ' Starts unchecked every time. It is shown only when gIni.intEcoMode is 1, and within
            ' that it is disabled for PlanGroupNo 1.
            .Checked = False
            If gIni.intEcoMode = 1 Then
                .Visible = True
                '1号系の際に字の色をグレーにする
                If L_W.PlanGroupNo = 1 Then
                    .Enabled = False
                Else
                    .Enabled = True
                End If
            Else
                .Visible = False
            End If

        End With
        '21/02 en 消費電力可視化

    End Sub
	
	Private Function ApplyData() As Boolean '戻り値：True  -ダクト径計算画面チェック済
		ApplyData = True
	End Function
	
	'**********************************************************
	'　機能：ダクト種類コンボをクリックした時の処理
	'　　IN：なし
	'　　　：
	'　OUT：なし
	'　　　：
	'**********************************************************
	Private Sub cboSyu_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSyu_0.Click
		
	End Sub
	
	
	'**********************************************************
	'　機能：ダクト種類を選択した時の処理
	'　　IN：なし
	'　　　：
	'　OUT：なし
	'　　　：
	'**********************************************************
	Private Sub cboSyu_SelectedIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cboSyu_2.SelectedIndexChanged, cboSyu_0.SelectedIndexChanged, cboSyu_1.SelectedIndexChanged
		' Shared by all three combos; Sender.name picks which group of txtInput boxes and which
		' grid column to update. For example, cboSyu_1 gives intSyu=1, so boxes 4 and 5 are filled
		' and focus moves to box 6.
		Dim intSyu As Short
		Dim strSyu As String
		Dim intIdx As Short
		Dim strDuctSyu As String
		' Taken from msngKokei and passed to chkDuctHin as CShort(sngQ*1000): 0.15 becomes 150.
		' CShort throws OverflowException above 32767, so msngKokei must stay below about 32.767.
		Dim sngQ As Single = msngKokei
		Dim sngW As Single
		Dim sngD As Single
		Dim intI As Short
		
		Dim strCboName As String = Sender.name
		' While the form is tagged "Initialize", selection changes made during setup do nothing.
		If Me.Tag = "Initialize" Then
			Exit Sub
		End If
		' Each case records the combo's index and the lstSyurui key in the form's per-combo fields
		' before any check. A rejected type still leaves these fields set.
		Select Case strCboName
			Case "cboSyu_0"
				intSyu = 0
				strSyu = cboSyu_0.Text
				intIdx = cboSyu_0.SelectedIndex
				mintSyu_0 = cboSyu_0.SelectedIndex
				mstrDuctSyu_0 = lstSyurui.Items.Item(mintSyu_0)
				strDuctSyu = mstrDuctSyu_0
			Case "cboSyu_1"
				intSyu = 1
				strSyu = cboSyu_1.Text
				intIdx = cboSyu_1.SelectedIndex
				mintSyu_1 = cboSyu_1.SelectedIndex
				mstrDuctSyu_1 = lstSyurui.Items.Item(mintSyu_1)
				strDuctSyu = mstrDuctSyu_1
			Case "cboSyu_2"
				intSyu = 2
				strSyu = cboSyu_2.Text
				intIdx = cboSyu_2.SelectedIndex
				mintSyu_2 = cboSyu_2.SelectedIndex
				mstrDuctSyu_2 = lstSyurui.Items.Item(mintSyu_2)
				strDuctSyu = mstrDuctSyu_2
		End Select
		' "cbo_Change" is set only when Tag was empty, marking this handler as the source. A
		' different Tag set by a caller is kept and later blocks the grid output and
		' recalculation.
		If Me.Tag = "" Then
			Me.Tag = "cbo_Change"
		End If
		
		Dim err As String = ""
		' On rejection the message from err is shown, the Tag mark is undone, and nothing else
		' changes.
		If chkDuctHin(strDuctSyu, CShort(sngQ * 1000), err) = False Then 'errが返る
			MsgBox(err, MsgBoxStyle.Information, "ﾀﾞｸﾄ種類選択")
			
			If Me.Tag = "cbo_Change" Then
				Me.Tag = ""
			End If
		Else
			
			'-------------基準風量、基準流速取得---------------------
			GetDuctMas(strDuctSyu, sngQ, sngW, sngD)
			' intI starts at 0 from its declaration. It becomes 1 only when GetDuctMas leaves sngD
			' at 0, the direct-entry case.
			If sngD = 0 Then '・他：λ・ζ値を直接入力
				intI = 1 '同じ値で書き込み禁止
			End If
			' Both values are written in every case. When they are looked up (intI 0), the boxes
			' are locked; in the direct-entry case they stay editable.
			txtInput(0 + 4 * intSyu).Text = CStr(sngD)
			txtInput(1 + 4 * intSyu).Text = CStr(sngW)
			If intI = 0 Then
				txtInput(0 + 4 * intSyu).ReadOnly = True
				txtInput(1 + 4 * intSyu).ReadOnly = True
			Else
				txtInput(0 + 4 * intSyu).ReadOnly = False
				txtInput(1 + 4 * intSyu).ReadOnly = False
			End If
			
			'-------------表示ボタン制御-----------------------------
			If gintNoch = 0 Then gintNoch = 1
			' gintNoch is raised by one step at most when its button is disabled. It has to be
			' from 1 to 10 here for the cmdNoti index to be valid.
			If cmdNoti(gintNoch - 1).Enabled = False Then
				gintNoch = gintNoch + 1
			End If
			If mintActivate = 1 Then
			Else
			End If
			
			'-------------初期カーソル位置制御----------------------
			If intI = 0 Then
				' Looked-up values skip to the third box of the group; direct entry starts at the
				' first box.
				Call txtInput(2 + 4 * intSyu).Focus()
			Else
				Call txtInput(0 + 4 * intSyu).Focus()
			End If
			
			'-------------ダクト計算結果出力---------------------
			If Me.Tag = "cbo_Change" Then
				Me.Tag = ""
			End If
			
			' The Tag was reset just above, so this block runs only when the change came from this
			' handler or Tag was already empty.
			If Me.Tag = "" Then
				' The values are read back from the text boxes and not taken from sngD/sngW, so
				' text that CSngSafty parses differently ends up in the grid. Each value is shown
				' with three decimals.
				sngD = CSngSafty(txtInput(0 + 4 * intSyu).Text)
				sngW = CSngSafty(txtInput(1 + 4 * intSyu).Text)
				' Combos 0 and 1 fill rows 14/15 (λ and ζB for the secondary duct) in columns 4
				' and 5. Combo 2 fills rows 24/25 in column 4 for the primary duct.
				Select Case intSyu
					Case 0
						flexDuctCalc(14, 4) = Format(sngD, "0.000")
						flexDuctCalc(15, 4) = Format(sngW, "0.000")
					Case 1
						flexDuctCalc(14, 5) = Format(sngD, "0.000")
						flexDuctCalc(15, 5) = Format(sngW, "0.000")
					Case 2
						flexDuctCalc(24, 4) = Format(sngD, "0.000")
						flexDuctCalc(25, 4) = Format(sngW, "0.000")
				End Select
				
				If mintActivate = 1 Then
					'あり得ないIFブロック
				Else
					' mCalcSw is 1 only while this call runs, letting cmdCalc_Click tell it apart
					' from a button click. The button passed in is chosen through mintLH for the
					' current mintMode (0 supply, 1 exhaust).
					mCalcSw = 1 'コード内実行はここだけ
					Call cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
					mCalcSw = 0
				End If
			End If
		End If
		
	End Sub
End Class
