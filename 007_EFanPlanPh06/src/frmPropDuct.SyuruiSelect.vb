' Runs when the duct type combo changes. It turns the chosen index into a type code and stores it
' in form fields, converts the size combo text into metres, and fetches two values with GetDuctMas
' to show in lblMas and lblP. When Me.Tag is empty, it then builds a temporary copy of the
' selected shape's comma-separated record with the new type and size and passes it to GetDuct.
' Me.Tag acts as a mode flag: "InitStart" skips everything, "InitStart2" hides the no-match
' message, and any non-empty tag skips the drawing step.
Option Strict Off
Option Explicit On

Partial Public NotInheritable Class frmPropDuct
    Inherits System.Windows.Forms.Form
#Region "ダクトの種類・サイズ選択"
    '(入力チェック用に)ダクトの種類・サイズが選択された際の処理
    Private Sub cboSyurui_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSyurui.SelectedIndexChanged

        Dim strDuctMenCodeTmp As String = "" '面材種類
        Dim strCoaCodeTmp As String = "" '被覆材種類
        Dim strDuctSyuruiCode As String '選択されたダクト種のコード
        Dim p As Single 'ダクトサイズ
        Dim intRecCnt As Short '配列カウンタ
        Dim varB As Single
        Dim varC As Single
        Dim strMsg As String
        Dim strSyoriName As String


        '<<追加2007/03/30>>
        'InitDisp2からの呼び出しの場合は初期化だけ行う
        If Me.Tag = "InitStart" Then
            ' With Tag "InitStart", the handler returns before any field or label changes, so
            ' setting the combo in code during start-up has no side effects.
            Exit Sub
        ElseIf cboSyurui.SelectedIndex = 0 Then 'すなわち、「C0:選択して下さい」
            'ダクト種類・サイズ
            lblMas.Text = ""
            ' The placeholder entry at index 0 clears both labels and returns before
            ' mstrDuctSyuruiCode or mintFreeDuct are updated, so those fields keep the previous
            ' selection.
            lblP.Text = ""
            Exit Sub
        End If

        '選択されたダクトの種類を変数に設定
        strDuctSyuruiCode = Me.lstDuctSyu.Items(Me.cboSyurui.SelectedIndex)

        ' lstDuctSyu is read with the combo's own index, so both lists must hold their entries in
        ' the same order. mintFreeDuct is reset on each real selection; only the A0/A1 branch
        ' below sets it to 1.
        mintFreeDuct = 0
        mstrDuctSyuruiCode = strDuctSyuruiCode

        '種類部のコードから面材および被覆材種類を取得
        Select Case strDuctSyuruiCode
            ' Each case gives a fixed label for the listed codes. The numbered ranges fetch their
            ' label from the "DuctSyu_S" table keyed by the code instead. A code matched by no
            ' case leaves both temporaries empty.
            Case "D0", "D1"
                strDuctMenCodeTmp = "断熱"
            Case "D2"
                strDuctMenCodeTmp = "抗菌・消臭断熱(VB)"
            Case "D3" 'AD
                strDuctMenCodeTmp = "換気保湿(AD)"
            Case "D4" 'AD
                strDuctMenCodeTmp = "気調QQ(AD)"
            Case "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                ' The same lookup call is repeated in every range case; only the code passed in
                ' differs.
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "N0", "N1", "N2"
                strDuctMenCodeTmp = "不燃"
            Case "N3" 'AD
                strDuctMenCodeTmp = "消音断熱(AD)"
            Case "N4" 'AD
                strDuctMenCodeTmp = "高断熱耐湿(AD)"
            Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "H1"
                strDuctMenCodeTmp = "高断熱"
            Case "F0", "F1"
                strDuctMenCodeTmp = "フレキ"
            Case "F2" 'AD
                strDuctMenCodeTmp = "非断熱換気(AD)"
            Case "F3" 'AD
                strDuctMenCodeTmp = "アルミラミネート(AD)"
            Case "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "S0", "S1" 'AD
                strDuctMenCodeTmp = "消音"
            Case "X0"
                strCoaCodeTmp = "硬質ダクト"
                strCoaCodeTmp = "亜鉛ﾒｯｷ鋼管"
            Case "Z0"
                strCoaCodeTmp = "塩化ﾋﾞﾆｰﾙ管"
            Case "Z0"
                strCoaCodeTmp = "塩化ﾋﾞﾆｰﾙ管"
            Case "X1"
                strCoaCodeTmp = "ｽﾊﾟｲﾗﾙﾀﾞｸﾄ"
                strCoaCodeTmp = "ﾌﾚｷｼﾌﾞﾙﾀﾞｸﾄ"
            Case "Y2"
                strCoaCodeTmp = "ｻｲﾚﾝﾄﾌﾚｯｸｽ-N"
            Case "Y3"
                strCoaCodeTmp = "ｻｲﾚﾝﾄﾌﾚｯｸｽ-S"
            Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9", "H10", "H11", "H12", "H13", "H14", "H15"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30", "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
            Case "A0", "A1"
                '参照テーブルの図面名を変数に代入
                strSyoriName = "DuctSyu_S"
                strDuctMenCodeTmp = SetCodeFiguretoName(strSyoriName, strDuctSyuruiCode)
                ' This is the only branch that marks the selection with mintFreeDuct = 1.
                mintFreeDuct = 1
        End Select

        'ダクトサイズ（長辺サイズ設定）
        Select Case Me.cboDsize.Text
            ' The size text becomes a length in metres, e.g. "125φ" gives p = 0.125. Text matching
            ' no case leaves p at its Single default of 0, which is then passed to GetDuctMas.
            Case "50φ"
                p = 0.05!
            Case "75φ"
                p = 0.075!
            Case "100φ"
                p = 0.1!
            Case "125φ"
                p = 0.125!
            Case "150φ"
                p = 0.15!
            Case "200φ"
                p = 0.2!
            Case "250φ"
                p = 0.25!
            Case "300φ"
                p = 0.3!
            Case "350φ"
                p = 0.35!
            Case "その他"
                ' "その他" clears the labels and leaves before both the lookup and the drawing step.
                lblMas.Text = ""
                lblP.Text = ""
                Exit Sub
            Case "その他（任意設定）"
                ' The free-setting entry is passed on as 0.9, which the drawing step writes as
                ' 900.
                p = 0.9!
        End Select


        ' Both outputs start at zero so that, after the lookup, both still being zero is read as
        ' "no matching type and size combination".
        varC = 0
        varB = 0
        lblMas.Text = ""
        lblP.Text = ""

        '最適な長辺サイズを取得するためにテーブルを検索
        Call GetDuctMas(strDuctSyuruiCode, p, varC, varB)

        '該当する組合せが存在しない場合
        If varC = 0 And varB = 0 Then
            ' On no match the labels stay empty and the drawing step is always skipped. With Tag
            ' "InitStart2" this happens silently; otherwise a message names the size and type
            ' texts.
            lblMas.Text = ""
            lblP.Text = ""
            If Me.Tag = "InitStart2" Then Exit Sub
            strMsg = Me.cboDsize.Text & "、" & Me.cboSyurui.Text & "の組合せのﾀﾞｸﾄは選択できません。"
            MsgBox(strMsg, MsgBoxStyle.Information, "ﾀﾞｸﾄ種類、ｻｲｽﾞ")
            Exit Sub
        Else
            '該当する組合せが存在する場合
            lblMas.Text = varB
            ' The found values are shown as returned. Some codes then get the "（参考値）" suffix on
            ' each non-empty label.
            lblP.Text = varC
            Select Case strDuctSyuruiCode
                ' The listed codes get the suffix directly. Case Else also adds it for any code
                ' whose leading letter is X, W or Z. For example "W3" ends up suffixed, while "D3"
                ' shows plain values.
                Case "X0", "Y0", "Z0", "X1", "Y1", "Y2", "Y3"
                    If lblMas.Text <> "" Then
                        lblMas.Text = lblMas.Text & "（参考値）"
                    End If
                    If lblP.Text <> "" Then
                        lblP.Text = lblP.Text & "（参考値）"
                    End If
                Case Else
                    If AnsiLeftB(strDuctSyuruiCode, 1) = "X" Or AnsiLeftB(strDuctSyuruiCode, 1) = "W" _
                    Or AnsiLeftB(strDuctSyuruiCode, 1) = "Z" Then '直管設定であるとき
                        If lblMas.Text <> "" Then
                            lblMas.Text = lblMas.Text & "（参考値）"
                        End If
                        If lblP.Text <> "" Then
                            lblP.Text = lblP.Text & "（参考値）"
                        End If
                    End If
            End Select
        End If

		'描画処理
		If Me.Tag = "" Then
			'長方形
			Dim objZ As Zukei = Nothing
			' Drawing happens only in normal use (empty Tag). The shape's original record is kept
			' so it can be put back after drawing.
			Dim strZukeiSave As String = "" '13.2
			Dim astrDat() As String = New String() {}
			Dim intRecCntMax As Short = 0

			' The loop stops at the first shape with blnSelect set, leaving objZ on that shape.
			For Each objZ In mcolZukeis
				If objZ.blnSelect = True Then
					Exit For
				End If
			Next objZ
			' This saved copy is what gets written back at the end, so the stored record is
			' unchanged by this handler.
			strZukeiSave = objZ.strStrings '13.2
			' The returned count is the number of fields, and it drives the rebuild below. Field 7
			' receives the type code and field 2 the size in millimetres, e.g. p = 0.125 becomes
			' 125.
			intRecCntMax = SplitStringByDelimiter(objZ.strStrings, astrDat, ",")

			'ダクト種類を修正
			astrDat(7) = strDuctSyuruiCode
			'ダクトサイズを修正
			astrDat(2) = p * 1000

			'描画処理の直前に一旦文字列をクリア
			objZ.strStrings = ""

			' The fields are joined again with a comma after every field except the last, e.g.
			' three fields give "a,b,c".
			For intRecCnt = 0 To (intRecCntMax - 1)
				objZ.strStrings = objZ.strStrings & astrDat(intRecCnt)
				If intRecCnt = intRecCntMax - 1 Then
				Else
					objZ.strStrings = objZ.strStrings & ","
				End If
			Next intRecCnt

			'13.2
			Call GetDuct(objZ.strStrings)
			' GetDuct has received the modified record. Restoring the saved string means only the
			' drawing reflects the new type and size, not the shape's stored data.
			objZ.strStrings = strZukeiSave

			' The loop variable is cleared once drawing is done.
			objZ = Nothing
		End If

	End Sub
#End Region

End Class
