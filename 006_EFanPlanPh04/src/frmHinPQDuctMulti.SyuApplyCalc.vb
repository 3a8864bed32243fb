' Handles the duct-calculation dialog. The user picks up to three duct types, presses a notch
' button to compute the operating point, and applies the result back to frmHinban. Choosing a duct
' type loads λ and ζ into that duct's block of txtInput boxes and copies them into flexDuctCalc.
' It then recalculates by calling cmdCalc_Click directly, with mCalcSw set. cmdCalc_Click reads
' all thirteen input boxes, runs basPqPrint.CalcDuctPipeMulti and draws the PQ curves. It fills
' lblQ1/lblP1 only when mintNoti_On was set by a notch button getting focus. cmdApply_Click needs
' a nonzero lblQ1, and cmdQhi_Click switches between the RA and SA sides (mintMode 0 and 1),
' offering to apply the pending result first.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmHinPQDuctMulti
	Inherits System.Windows.Forms.Form
	'   Notes   : 必要オブジェクト
	'           :フォーム      : なし
	'           :標準モジュール: basPQprint
	'           :共通ルーチン　: 無し
	'************************************************************************************

    '
    '
    '
    '

    'インターロックチェック 2012.05.24

    Private Sub cboSyu_SelectedIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cboSyu_2.SelectedIndexChanged, cboSyu_0.SelectedIndexChanged, cboSyu_1.SelectedIndexChanged
        '
        Dim mintNumber As Short
        Dim mstrSyuText As String
        Dim mintSelectSyu As Short
        Dim mstrDuctSyu As String
        Dim msngKokei As Single
        Dim msngSyoStl As Single
        Dim msngJun As Single
        ' Set to 1 when the duct master returns a λ of zero; the λ and ζ boxes then stay editable
        ' so the user can type them.
        Dim mintLambdaNashi As Short

        '
        mstrSyuText = ""
        mintSelectSyu = 0
        mstrDuctSyu = ""

        '2011.10.13 kokei
        msngKokei = Me.msngKokei

        msngSyoStl = 0
        msngJun = 0
        mintLambdaNashi = 0

        ' While the form is loading, setting the combo lists fires this event; the Initialize tag
        ' stops those events from doing any lookup or recalculation.
        If Me.Tag = "Initialize" Then
            Exit Sub
        End If

        ' Each combo owns one duct: cboSyu_0 maps to 0, cboSyu_1 to 1 and cboSyu_2 to 2. That
        ' number selects the block of four txtInput boxes and the grid cells used below.
        Select Case CStr(Sender.name)
            Case "cboSyu_0"
                mintNumber = 0
                mstrSyuText = cboSyu_0.Text
                mintSelectSyu = cboSyu_0.SelectedIndex
                '
                mintSyu_0 = cboSyu_0.SelectedIndex
                ' The duct name comes from lstSyurui at the combo's index, not from the combo
                ' text, so both lists must keep the same order.
                mstrDuctSyu_0 = lstSyurui.Items(mintSyu_0)
                mstrDuctSyu = mstrDuctSyu_0
                '
            Case "cboSyu_1"
                mintNumber = 1
                mstrSyuText = cboSyu_1.Text
                mintSelectSyu = cboSyu_1.SelectedIndex
                '
                mintSyu_1 = cboSyu_1.SelectedIndex
                mstrDuctSyu_1 = lstSyurui.Items(mintSyu_1)
                mstrDuctSyu = mstrDuctSyu_1
                '
            Case "cboSyu_2"
                mintNumber = 2
                mstrSyuText = cboSyu_2.Text
                mintSelectSyu = cboSyu_2.SelectedIndex
                '
                mintSyu_2 = cboSyu_2.SelectedIndex
                mstrDuctSyu_2 = lstSyurui.Items(mintSyu_2)
                mstrDuctSyu = mstrDuctSyu_2
                '
        End Select
        '
        '2010.04.01
        '名称で選択していたのを ListBox の選択項目のインデクスで選ぶようにした。
        '
        If Me.Tag = "" Then
            ' The tag is claimed only if no other state holds it, so this handler can tell later
            ' whether it owns the tag and should release it.
            Me.Tag = "cbo_Change"
        End If
        '
        Dim mstrMsg_DH As String = ""
        '
        If chkDuctHin(mstrDuctSyu, CShort((msngKokei * 1000)), mstrMsg_DH) = False Then
            ' chkDuctHin rejected the type for this diameter, which is passed as a whole number of
            ' thousandths (0.15 becomes 150). The tag is released before leaving so the next
            ' selection starts from an empty tag.
            MsgBox(mstrMsg_DH, MsgBoxStyle.Information, "ﾀﾞｸﾄ種類選択")
            If Me.Tag = "cbo_Change" Then
                Me.Tag = ""
            End If
            Exit Sub
        End If
        '
        Call GetDuctMas(mstrDuctSyu, msngKokei, msngJun, msngSyoStl)
        '
        If msngSyoStl = 0 Then
            ' GetDuctMas returns λ in msngSyoStl and ζ in msngJun for the type and diameter.
            mintLambdaNashi = 1
        End If
        ' Each duct uses four consecutive boxes starting at 4 × number: λ, ζ, then two more
        ' values. Duct 2, for example, uses boxes 8 to 11.
        txtInput(0 + (4 * mintNumber)).Text = msngSyoStl
        txtInput(1 + (4 * mintNumber)).Text = msngJun
        If mintLambdaNashi = 0 Then
            ' Values taken from the master are locked; only a duct with no master λ lets the user
            ' edit λ and ζ.
            txtInput(0 + (4 * mintNumber)).ReadOnly = True
            txtInput(1 + (4 * mintNumber)).ReadOnly = True
        Else
            txtInput(0 + (4 * mintNumber)).ReadOnly = False
            txtInput(1 + (4 * mintNumber)).ReadOnly = False
        End If

        If gintNoch = 0 Then
            ' gintNoch is a one-based notch number, so zero is lifted to the first notch before it
            ' indexes cmdNoti.
            gintNoch = 1
        End If
        '
        If cmdNoti(gintNoch - 1).Enabled = False Then
            ' This advances only one step and is not a loop. If the next notch button is also
            ' disabled, gintNoch still points at a disabled button.
            gintNoch = gintNoch + 1
        End If
        '
        If mintActivate = 1 Then
        Else
        End If
        '
        If mintLambdaNashi = 0 Then
            ' When λ and ζ are locked, focus skips to the third box of the block; otherwise it
            ' lands on λ so the user types it first.
            txtInput(2 + (4 * mintNumber)).Focus()
        Else
            txtInput(0 + (4 * mintNumber)).Focus()
        End If
        '
        If Me.Tag = "cbo_Change" Then
            Me.Tag = ""
        End If

        ' This runs only when the tag is empty, so a tag held by another state stops the grid
        ' update and the recalculation.
        If Me.Tag = "" Then
            ' 入力値の再セット
            msngSyoStl = CSngSafty(txtInput(0 + (4 * mintNumber)).Text)
            msngJun = CSngSafty(txtInput(1 + (4 * mintNumber)).Text)

            ' フレックスグリッド再設定
            Select Case mintNumber
                Case 0
                    ' Duct 0 writes rows 14/15 of column 4, duct 1 writes rows 14/15 of column 5,
                    ' and duct 2 writes rows 24/25 of column 4, each with three decimals (0.02
                    ' becomes "0.020").
                    flexDuctCalc.Item(14, 4) = Format(msngSyoStl, "0.000")
                    flexDuctCalc.Item(15, 4) = Format(msngJun, "0.000")
                Case 1
                    flexDuctCalc.Item(14, 5) = Format(msngSyoStl, "0.000")
                    flexDuctCalc.Item(15, 5) = Format(msngJun, "0.000")
                Case 2
                    flexDuctCalc.Item(24, 4) = Format(msngSyoStl, "0.000")
                    flexDuctCalc.Item(25, 4) = Format(msngJun, "0.000")
            End Select

            If mintActivate = 1 Then
            Else
                'ノッチボタンをクリックしてないときに再計算する  2011.03.04
                mCalcSw = 1
                ' This recalculates at the notch last used on the current side. mCalcSw = 1 tells
                ' cmdCalc_Click not to move focus to cmdApply, so focus stays on the duct box
                ' chosen above.
                Call cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
                mCalcSw = 0
            End If
        End If
        '
    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first failure. They cover λ/ζ of each visible duct,
    ''' a computed flow, the manual ζ ranges and the grille choice; then ApplyData stores the values
    ''' and the form either chains to the other side or closes.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
        Dim mstrCheck As String
        '
        mstrCheck = ""

        ' ダクト入力のチェック　0008 start
        ' 給気量
        If txtInput(0).Visible = True Then
            ' The ducts are checked in the order of blocks 0, 8, then 4. A hidden duct is skipped,
            ' so its empty boxes never block applying.
            If CSngSafty(txtInput(0).Text) = 0 Then
                mstrCheck = "ダクトのλ値が設定されていません。" & vbCrLf _
                            & "ダクト種類を選択しなおしてください。"
                MsgBox(mstrCheck, MsgBoxStyle.Information, "ダクト計算")
                txtInput(0).Focus()
                Exit Sub
            End If
            If CSngSafty(txtInput(1).Text) = 0 Then
                mstrCheck = "ダクトの損失係数ζ が設定されていません。" & vbCrLf _
                            & "ダクト種類を選択しなおしてください。"
                MsgBox(mstrCheck, MsgBoxStyle.Information, "ダクト計算")
                txtInput(1).Focus()
                Exit Sub
            End If
        End If
        ' 排気量
        If txtInput(8).Visible = True Then
            If CSngSafty(txtInput(8).Text) = 0 Then
                mstrCheck = "ダクトのλ値が設定されていません。" & vbCrLf _
                            & "ダクト種類を選択しなおしてください。"
                MsgBox(mstrCheck, MsgBoxStyle.Information, "ダクト計算")
                txtInput(8).Focus()
                Exit Sub
            End If
            If CSngSafty(txtInput(9).Text) = 0 Then
                mstrCheck = "ダクトの損失係数ζ が設定されていません。" & vbCrLf _
                            & "ダクト種類を選択しなおしてください。"
                MsgBox(mstrCheck, MsgBoxStyle.Information, "ダクト計算")
                txtInput(9).Focus()
                Exit Sub
            End If
        End If
        ' 2011.10.13 kokei madara ダクト
        If txtInput(4).Visible = True Then
            If CSngSafty(txtInput(4).Text) = 0 Then
                mstrCheck = "ダクトのλ値が設定されていません。" & vbCrLf _
                            & "ダクト種類を選択しなおしてください。"
                MsgBox(mstrCheck, MsgBoxStyle.Information, "ダクト計算")
                txtInput(4).Focus()
                Exit Sub
            End If
            If CSngSafty(txtInput(5).Text) = 0 Then
                mstrCheck = "ダクトの損失係数ζ が設定されていません。" & vbCrLf _
                            & "ダクト種類を選択しなおしてください。"
                MsgBox(mstrCheck, MsgBoxStyle.Information, "ダクト計算")
                txtInput(5).Focus()
                Exit Sub
            End If
        End If

        ' lblQ1 holds a value only after a notch calculation run by a notch-button press, so this
        ' check forces at least one such calculation.
        If CSngSafty(lblQ1.Text) = 0 Then
            mstrCheck = "ノッチボタンを押してください。" & vbCrLf _
                    & "　ダクト計算がされていません。"
            MsgBox(mstrCheck, MsgBoxStyle.Information, "ダクト計算")
            cmdNoti(mintLH(mintMode)).Focus()
            Exit Sub
        End If

        'インターロックチェック 2012.05.24
        ' ζ 値範囲チェック 2012.01  フード ζ 
        If mintZetaHandB1 = 1 Then
            With txtZeta
                Dim msngZetaB1 As Single = CSngSafty(.Text)
                ' The range is open at both ends: 0 and 99 are rejected, while 0.5 or 98.9 pass.
                If msngZetaB1 > 0 And msngZetaB1 < 99 Then
                Else
                    MsgBox("フード ζ 値を確認してください。" & vbCrLf _
                    & "　0 < 「ζ値」 < 99　の値をセットしてください。" _
                    , MsgBoxStyle.Information, "ζ 値確認")
                    txtZeta.Focus()
                    Exit Sub
                End If
            End With
        End If

        ' ζ 値範囲チェック 2012.01  グリル ζ A1
        If mintZetaHandA1 = 1 Then
            With txtZetaA1
                Dim msngZetaA1 As Single = CSngSafty(.Text)
                If msngZetaA1 > 0 And msngZetaA1 < 99 Then
                Else
                    MsgBox("グリル ζ 値を確認してください。" & vbCrLf _
                    & "　0 < 「ζ値」 < 99　の値をセットしてください。" _
                    , MsgBoxStyle.Information, "ζ 値確認")
                    txtZetaA1.Focus()
                    Exit Sub
                End If
            End With
        End If

        ' ζ 値範囲チェック 2013.03.07  グリル ζ A2
        If mintZetaHandA2 = 1 Then
            With txtZetaA2
                Dim msngZetaA2 As Single = CSngSafty(.Text)
                If msngZetaA2 > 0 And msngZetaA2 < 99 Then
                Else
                    MsgBox("グリル ζ 値を確認してください。" & vbCrLf _
                    & "　0 < 「ζ値」 < 99　の値をセットしてください。" _
                    , MsgBoxStyle.Information, "ζ 値確認")
                    txtZetaA2.Focus()
                    Exit Sub
                End If
            End With
        End If


        ' グリル選定
        If mstrGHinban <> "" Then
            ' When a grille number is held in mstrGHinban and the chosen grille differs,
            ' diaGHinban confirms the change. Cancel aborts the apply, and mintGHinbanChk_OK = 1
            ' sends the user back to the grille list.
            If Trim(cboGril_0.Text) <> mstrGHinban Then
                diaGHinban.mstrHinban = Trim(lblHinban.Text)
                diaGHinban.mstrGHinban_M = mstrGHinban
                diaGHinban.mstrGHinban = Trim(cboGril_0.Text)
                ' 2010.08.04 Cancelボタンの対応 start
                If diaGHinban.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                    diaGHinban.Dispose()
                    Exit Sub
                End If
                '
                If diaGHinban.mintGHinbanChk_OK = 1 Then
                    ' The dialog is disposed on every exit path, so the next comparison works on a
                    ' newly shown dialog.
                    diaGHinban.Dispose()
                    cboGril_0.Focus()
                    cboGril_0.DroppedDown = True
                    Exit Sub
                End If
                ' 2010.08.04 end
                diaGHinban.Dispose()
            End If
            '
            If mintGrilleCnt = 2 Then
                If Trim(cboGril_1.Text) <> mstrGHinban Then
                    diaGHinban.mstrHinban = Trim(lblHinban.Text)
                    diaGHinban.mstrGHinban_M = mstrGHinban
                    diaGHinban.mstrGHinban = Trim(cboGril_1.Text)
                    ' 2010.08.04 Cancelボタンの対応 start
                    If diaGHinban.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                        diaGHinban.Dispose()
                        Exit Sub
                    End If

                    If diaGHinban.mintGHinbanChk_OK = 1 Then
                        diaGHinban.Dispose()
                        cboGril_1.Focus()
                        cboGril_1.DroppedDown = True
                        Exit Sub
                    End If
                    ' 2010.08.04 end
                    diaGHinban.Dispose()
                End If
            End If
        Else
            ' When no grille number is held, any entry containing 付属ｸﾞﾘﾙ is refused and the list
            ' is reopened.
            If cboGril_0.Text.IndexOf("付属ｸﾞﾘﾙ") >= 0 Then
                mstrCheck = "選択中のｸﾞﾘﾙは使用できません。" & vbCrLf _
                    & "選択しなおして下さい。"
                MsgBox(mstrCheck, MsgBoxStyle.Information, "ｸﾞﾘﾙ品番ﾁｪｯｸ")
                cboGril_0.Focus()
                cboGril_0.DroppedDown = True
                Exit Sub
            End If
            '
            If mintGrilleCnt = 2 Then
                If cboGril_1.Text.IndexOf("付属ｸﾞﾘﾙ") >= 0 Then
                    mstrCheck = "選択中のｸﾞﾘﾙは使用できません。" & vbCrLf _
                        & "選択しなおして下さい。"
                    MsgBox(mstrCheck, MsgBoxStyle.Information, "ｸﾞﾘﾙ品番ﾁｪｯｸ")
                    cboGril_1.Focus()
                    cboGril_1.DroppedDown = True
                    Exit Sub
                End If
            End If
        End If

        ' 値をobjectにセット
        If ApplyData() = False Then
            ' If ApplyData fails, the side is not tagged "End" and the form stays open.
            Exit Sub
        End If

        ' データの取り込み終了
        cmdQhi(mintMode).Tag = "End"
        '
        ' 給気と排気を連続して選択（入力）する設定
        If mintKikiType = 13 And cmdQhi(1).Visible = True Then
            ' プログラムで仮想クリックされているときは無視する
            If mintApplySw = 1 Then
                ' A programmatic apply from cmdQhi_Click stops here, so the form neither chains
                ' nor closes while the side switch is in progress.
                Exit Sub
            End If
            ' 排気をまだ選択していない
            If Trim(CStr(cmdQhi(1).Tag)) = "" Then
                ' For type 13, applying side 0 while side 1 has no tag yet switches to side 1
                ' instead of closing. Applying side 1 tags it "End", so that apply goes on to
                ' close the form.
                Call cmdQhi_Click(cmdSA, New System.EventArgs())

                Exit Sub
            End If
        End If
        '
        ' 一旦選択部品データをクリア
        frmHinban.flexHinban.Rows.Count = 1
        ' Cutting the grid to one row drops every data row, and raising the count to two adds back
        ' one blank row.
        frmHinban.flexHinban.Rows.Count = 2
        '
        ' 適用後、ノッチ数をラベルに表示
        frmHinban.lblDuctSelectNotch.Text = mintLH(mintMode) + 1
        '
        ' 2010.07.18 Start
        ' 適用後、ノッチの状態をラベルに表示　表示色も変更
        frmHinban.lblDuctNotchType.Text = cmdNoti(mintLH(mintMode)).Text
        ' The notch shown is mintLH(mintMode) + 1, the one-based step of the side applied last,
        ' so a supply-only unit shows its supply notch.
        frmHinban.lblQOut.ForeColor = Color.Blue
        ' The three flow labels on frmHinban turn blue after an apply.
        frmHinban.lblQ.ForeColor = Color.Blue
        frmHinban.lblQIn.ForeColor = Color.Blue
        '
        ' end

        Me.Close()
    End Sub


	Private Sub cmdCalc_0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCalc_9.GotFocus, cmdCalc_8.GotFocus, cmdCalc_7.GotFocus, cmdCalc_6.GotFocus, cmdCalc_5.GotFocus, cmdCalc_4.GotFocus, cmdCalc_3.GotFocus, cmdCalc_2.GotFocus, cmdCalc_1.GotFocus, cmdCalc_0.GotFocus
		' GotFocus fires before Click when the user clicks, so this flag tells cmdCalc_Click that
		' a real notch press is under way. Direct calls from code do not set it.
		mintNoti_On = 1 '2005/04/13
	End Sub

    ''' <summary>
    ''' The button's index picks the notch. The method reads every duct box and computes the system
    ''' curve, then intersects it with the unit's PQ curve for that notch. The resulting Q and P are
    ''' shown only when mintNoti_On was set.
    ''' </summary>
    Sub cmdCalc_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdCalc_9.Click, cmdCalc_8.Click, cmdCalc_7.Click, cmdCalc_6.Click, cmdCalc_5.Click, cmdCalc_4.Click, cmdCalc_3.Click, cmdCalc_2.Click, cmdCalc_1.Click, cmdCalc_0.Click
        '
        Dim mintButtonIndex As Short
        '
        Dim msngSyoStl(2) As Single
        Dim msngJun(2) As Single
        Dim msngDay(2) As Single
        Dim mintTani(2) As Short
        Dim msngQm As Single
        Dim msngQ As Single
        Dim msngP As Single
        Dim mintTeiTokiFlg As Short
        '
        Dim msngAq(50) As Single
        Dim msngBp(50) As Single
        '
        Dim mintLambda As Short
        Dim msngPaipeQ0 As Single
        Dim msngPaipeP0 As Single
        Dim msngDumy1 As Single
        Dim msngDumy2 As Single
        '

        If mintActivate = 1 Then
            Exit Sub
        End If

        ' The sender's Name decides the notch, so a caller passing a control must pass one named
        ' cmdCalc_0 to cmdCalc_9.
        Select Case Sender.name
            Case "cmdCalc_0" ' デフォルト Notch H
                mintButtonIndex = 0

            Case "cmdCalc_1" ' デフォルト Notch M
                mintButtonIndex = 1

            Case "cmdCalc_2" ' デフォルト Notch L
                mintButtonIndex = 2

            Case "cmdCalc_3"
                mintButtonIndex = 3

            Case "cmdCalc_4"
                mintButtonIndex = 4

            Case "cmdCalc_5"
                mintButtonIndex = 5

            Case "cmdCalc_6"
                mintButtonIndex = 6

            Case "cmdCalc_7"
                mintButtonIndex = 7

            Case "cmdCalc_8"
                mintButtonIndex = 8

            Case "cmdCalc_9"
                mintButtonIndex = 9

        End Select
        '
        SelectNoti = mintButtonIndex + 1
        ' SelectNoti and gintNoch are one-based: button 0 gives notch 1.
        gintNoch = SelectNoti
        '
        Dim mintNoti_i As Short
        For mintNoti_i = 0 To cboNotch.Items.Count - 1
            If mintNoti_i = (SelectNoti - 1) Then '    Select Choice
                ' Only as many buttons as cboNotch has items are recoloured, and only the chosen
                ' one is highlighted.
                cmdNoti(mintNoti_i).BackColor = System.Drawing.Color.LightSalmon
            Else                    '    以外時
                cmdNoti(mintNoti_i).BackColor = Control.DefaultBackColor
            End If
        Next mintNoti_i
        '

        ' 入力値の再セット
        ' テキストボックスの値を引数に再セット

        '2009.04.28 給排気それぞれに意味がないので統合
        ' 給気ダクト
        msngSyoStl(0) = CSngSafty(txtInput(0).Text)
        ' Boxes 0–3, 4–7 and 8–11 hold duct 0, 1 and 2; box 12 holds the discharge flow used as
        ' msngQm.
        msngJun(0) = CSngSafty(txtInput(1).Text)
        msngDay(0) = CSngSafty(txtInput(2).Text)
        mintTani(0) = CIntSafty(txtInput(3).Text)

        ' まだら用-- 排気側入力なし
        ' ２つ目のダクト
        msngSyoStl(1) = CSngSafty(txtInput(4).Text)
        msngJun(1) = CSngSafty(txtInput(5).Text)
        msngDay(1) = CSngSafty(txtInput(6).Text)
        mintTani(1) = CIntSafty(txtInput(7).Text)


        ' ３つ目のダクト
        msngSyoStl(2) = CSngSafty(txtInput(8).Text)
        msngJun(2) = CSngSafty(txtInput(9).Text)
        msngDay(2) = CSngSafty(txtInput(10).Text)
        mintTani(2) = CIntSafty(txtInput(11).Text)

        ' ダクト排出量
        msngQm = CSngSafty(txtInput(12).Text)

        ' 前画面からきた時の給排気識別　給気または排気　自動運転のみ参照
        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            ' The flag passed to the calculation is 1 when IsPaipe_All_In is set. It is the
            ' current side (mintMode) for type 13 or when IsTen_In is set, and 0 otherwise.
            mintTeiTokiFlg = 1
        Else
            ' 2010.04.06
            If mintKikiType = 13 Then
                mintTeiTokiFlg = mintMode
                ' Paipe_in to go
            ElseIf IsTen_In(mintKikiFlg_N) = 1 Then
                mintTeiTokiFlg = mintMode
                ' ほか おそらく kenmaku と torikomi_dan

            Else
                mintTeiTokiFlg = 0
                ' 一般
            End If
        End If
        ' gintCalcTei is set to 1 before each notch calculation.
        gintCalcTei = 1
        ' 強制的に 0 をセットしないと ApplyClick 時に排気グリル無しの値が表示されてしまう？
        Select Case mintButtonIndex
            Case 0
                gstrNoch = "H"
            Case 1
                gstrNoch = "M"
                ' For notches M and L the discharge flow is forced to zero; for H it keeps box
                ' 12's value. Buttons 3 to 9 leave gstrNoch as it was.
                msngQm = 0
            Case 2
                gstrNoch = "L"
                msngQm = 0
        End Select

        '"ノッチ数セット（前のノッチが can't の場合に　nochi map に対応できないのを修正する）
        mintLH(mintMode) = mintButtonIndex
        ' A disabled notch is replaced by the next enabled one above it: clicking 1 while 1 is
        ' disabled and 2 is enabled gives notch 3. gstrNoch and msngQm keep the values set from
        ' the clicked button, and if no enabled notch follows, the disabled one stays.
        If cmdNoti(mintButtonIndex).Enabled = False Then
            For mintNoti_i = mintButtonIndex + 1 To cboNotch.Items.Count - 1
                If cmdNoti(mintNoti_i).Enabled = True Then
                    mintButtonIndex = mintNoti_i
                    mintLH(mintMode) = mintButtonIndex
                    SelectNoti = mintButtonIndex + 1
                    gintNoch = SelectNoti
                    Exit For
                End If
            Next mintNoti_i
        End If

        ' 以上、２つの配列に値をエンコードしてサブに渡している．．
        Call basPqPrint.CalcDuctPipeMulti(0&, mintTeiTokiFlg, msngQm, msngP)

        ' 計算後の機器 PQ ポイントをグラフに反映
        Call DisplayPQPipeSpline(0&, Trim(lblHinban.Text), mintTeiTokiFlg, msngQm, CSngSafty(lblP1.Text))

        ' 計算後の機器 PQ ポイントをアレイに返す
        mintLambda = L_W.Hz
        ' The unit's PQ points for SelectNoti are loaded into msngAq/msngBp; up to 51 points fit.
        Call GetPqPointSpline(SelectNoti, mintLambda, mintTeiTokiFlg, msngAq, msngBp, lblHinban.Text, msngDumy1, msngDumy2, 1&)
        ' PQ 計算
        msngQ = CSngSafty(txtCalQ.Text)
        If mintNoti_On = 1 Then
            ' ノッチボタンがクリックされたときは計算ボタンに入力されている排出量は更新しない
            Call mSpline(msngAq, msngBp)
            ' The spline-fitted unit curve is intersected with the system curve to give Q0. The
            ' second CalcDuctPipeMulti pass (mode 1) then returns the pressure at that flow.
            Call mPQ_Plot(msngAq, msngBp, msngPaipeQ0, msngPaipeP0)
            msngQ = msngPaipeQ0
            '
            Call CalcDuctPipeMulti(1&, mintTeiTokiFlg, msngQ, msngP)

            Call DisplayPQPipeSpline(1&, Trim(lblHinban.Text), mintTeiTokiFlg, msngQ, msngP)

            lblQ1.Text = Format(msngQ, "0.00")
            lblP1.Text = Format(msngP, "0.00")

        Else
            ' Without a notch press, only the graph is redrawn at zero and the labels are blanked,
            ' so an old operating point cannot pass the lblQ1 check in cmdApply_Click.
            msngQ = 0
            msngP = 0
            Call DisplayPQPipeSpline(1&, Trim(lblHinban.Text), mintTeiTokiFlg, msngQ, msngP)
            ' ノッチボタンがクリックされてないときはグラフの描画のみ
            lblQ1.Text = ""
            lblP1.Text = ""
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' The flag is cleared so a later call made by code, such as the one from a duct-type
        ' change, does not count as a notch press.
        mintNoti_On = 0 '2005/04/13
        cmdApply.Enabled = True 'ポイントデータプロットとともにデータ更新できる（更新ボタンを有効にする）
        '
        If mCalcSw = 1 Then
            ' 計算ボタンからの自動クリックの場合
        Else
            ' Focus moves to cmdApply only on a user press; calls made with mCalcSw = 1 keep the
            ' caller's focus.
            cmdApply.Focus()
        End If
        mCalcSw = 0
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' 　ノッチボタンで選択している品番がキャンセルする場合
        ' 　クリアしないとルート品番選択の時キャンセルしたにも関わらず選択されてしまう
        frmHinban.txtNoch.Text = ""
        Me.Close()

    End Sub

	''' <summary>
	''' RA maps to side 0 and SA to side 1. The method offers to apply pending results, then
	''' switches mintMode and reloads that side's data.
	''' </summary>
	Private Sub cmdQhi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSA.Click, cmdRA.Click
		Dim mintButtonIndex As Short ' 0:排気 1:給気
		
		Select Case sender.name
			Case "cmdRA" ' 排気
				mintButtonIndex = 0
			Case "cmdSA" ' 給気
				mintButtonIndex = 1
		End Select
		
		' Pressing the side that is already active does nothing, so no apply prompt or reload
		' happens.
		If mintMode = mintButtonIndex Then
			Exit Sub
		End If
		
		If cmdApply.Enabled = True Then
            Dim message As String
            message = "計算結果を適用しますか？" & vbCrLf

            If MsgBox(message, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                ' Ok 適用します．
                mintApplySw = 1
                ' mintApplySw = 1 makes cmdApply_Click return right after storing the data when
                ' mintKikiType is 13 and cmdQhi(1) is visible, so the form stays open for the
                ' switch. For other unit types the apply runs to its end and closes the form.
                Call cmdApply_Click(cmdApply, New System.EventArgs())
                mintApplySw = 0
            End If
        End If


        ' The active side's button gets the highlight colour and the other side's button gets the
        ' plain colour.
        mintMode = mintButtonIndex
        Select Case mintButtonIndex
            Case 0
                cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
                cmdQhi(1).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
            Case 1
                cmdQhi(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
                cmdQhi(1).BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
        End Select
        '
        ' 文字設定しなおさないと元に戻らない(ノッチ3の状態で運転し、Activateイベントで
        ' ディスプレイを表示しているとき）                    
        SelectRASA = mintButtonIndex
        ' SelectRASA is set before GetData so the reload reads the newly chosen side.
        Call GetData()
        '
    End Sub

End Class
