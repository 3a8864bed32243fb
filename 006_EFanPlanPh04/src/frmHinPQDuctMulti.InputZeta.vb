' Handles input on a form that sizes ducts for up to three grille groups. Keystrokes in the
' numeric boxes are filtered, each accepted value is written in a fixed format into a cell of the
' flexDuctCalc grid, and then cmdCalc_Click is called with the current mode's button to
' recalculate. The form's Tag is a shared guard: while it is non-empty, the text-change handlers
' neither write the grid nor clear results, and the value "ChkNon" lets the second-grille checkbox
' change the layout without recalculating. chkZetaHandMulti sets per-slot hand-entry flags that
' GetZeta later reads, so it must run for a product code before GetZeta will use a typed zeta
' value.
Imports C1.Win.C1FlexGrid
Partial Public Class frmHinPQDuctMulti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Indexes into the txtInput control array, four per grille group: group 0 is 0 to 3, group 1
    ''' is 4 to 7, group 2 is 8 to 11, and mcintQ0 is 12. chkNonUse loops from mcintMas_1 to
    ''' mcintDpos_1, which covers txtInput 4 to 7, so reordering these members changes which boxes
    ''' it hides.
    ''' </summary>
    Enum InputCodeMulti
        mcintMas_0
        mcintP1_0
        mcintDlen_0
        mcintDpos_0

        mcintMas_1
        mcintP1_1
        mcintDlen_1
        mcintDpos_1

        mcintMas_2
        mcintP1_2
        mcintDlen_2
        mcintDpos_2

        mcintQ0 '全風量
    End Enum

    ''' <summary>
    ''' Up arrow goes back to the grille combo of the same row, and Down or Enter goes on to the
    ''' type combo. Each case first rewrites the box through CSngSafty, so the text left behind is
    ''' the number as parsed.
    ''' </summary>
    Private Sub txtZetaA1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZetaA2.KeyDown, txtZetaA1.KeyDown
        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000

        Select Case KeyCode
            Case 38 'Up

                Select Case sender.name
                    Case "txtZetaA1"
                        With txtZetaA1
                            .Text = CStr(CSngSafty(.Text))
                        End With

                        cboGril_0.Focus()

                    Case "txtZetaA2"
                        With txtZetaA2
                            .Text = CStr(CSngSafty(.Text))
                        End With

                        cboGril_1.Focus()

                End Select

            Case 40, 13 'Down, Enter

                Select Case sender.name
                    Case "txtZetaA1"
                        With txtZetaA1
                            .Text = CStr(CSngSafty(.Text))
                        End With

                        cboSyu_0.Focus()

                    Case "txtZetaA2"
                        With txtZetaA2
                            .Text = CStr(CSngSafty(.Text))
                        End With

                        cboSyu_1.Focus()

                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Lets through only the digits 0 to 9, backspace and the period. Any other character is
    ''' swallowed by setting Handled, so typing "a" leaves the text unchanged.
    ''' </summary>
    Private Sub txtInput_0_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInput_11.KeyPress, txtInput_10.KeyPress, txtInput_9.KeyPress, txtInput_8.KeyPress, txtInput_0.KeyPress, txtInput_4.KeyPress, txtInput_1.KeyPress, txtInput_5.KeyPress, txtInput_2.KeyPress, txtInput_3.KeyPress, txtInput_6.KeyPress, txtInput_7.KeyPress, txtZeta.KeyPress, txtZetaA2.KeyPress, txtZetaA1.KeyPress

        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If ((eventArgs.KeyChar < "0"c OrElse "9"c < eventArgs.KeyChar) AndAlso eventArgs.KeyChar <> vbBack) _
                And eventArgs.KeyChar <> "."c Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors one numeric box into its grid cell and may trigger a recalculation. A non-empty Tag
    ''' ends the handler at once, so code that fills the boxes can set Tag first to avoid grid
    ''' writes and repeated recalculation.
    ''' </summary>
    Private Sub txtInput_0_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInput_11.TextChanged, txtInput_10.TextChanged, txtInput_9.TextChanged, txtInput_8.TextChanged, txtInput_0.TextChanged, txtInput_4.TextChanged, txtInput_1.TextChanged, txtInput_5.TextChanged, txtInput_2.TextChanged, txtInput_3.TextChanged, txtInput_6.TextChanged, txtInput_7.TextChanged

        Dim intNo As Short
        Dim sngOldMas As Single
        Dim Index As Short
        Dim strLen() As String

        Dim Shift As Short
        If Me.Tag <> "" Then Exit Sub

        With CType(eventSender, Object)
            sngOldMas = CSngSafty(CType(eventSender, Object).text)
        End With

        With eventSender
            Select Case eventSender.name
                ' Boxes 2, 6 and 10 are the Dlen slots of each group in InputCodeMulti. The text
                ' is split at the period, and more than four fractional digits is rejected. For
                ' "1.23456", strLen(1) is "23456", five characters, so the message is shown and
                ' the handler exits before the grid write and the recalculation. "1.2345" passes.
                Case "txtInput_2", "txtInput_6", "txtInput_10"

                    With CType(eventSender, TextBox)
                        strLen = Split(.Text, ".")
                        If UBound(strLen) > 0 Then
                            If Len(strLen(1)) > 4 Then
                                MsgBox("ﾀﾞｸﾄ長さは 小数点以下4桁以内にしてください。", MsgBoxStyle.Information, "ﾀﾞｸﾄ長さ")
                                eventSender.Focus()
                                Exit Sub
                            End If
                        End If
                    End With

                Case Else
            End Select
        End With

        ' Group 0 goes to column 4, rows 13 to 16, and group 1 to column 5 on the same rows. Group
        ' 2 goes back to column 4 but on rows 23 to 26. The "0.000" format turns 1.5 into "1.500",
        ' "0.0###" turns 2 into "2.0", and "0" rounds to a whole number.
        Select Case eventSender.name
            Case "txtInput_0"

                intNo = 0
                flexDuctCalc.Item(14, 4) = CStr(Format(sngOldMas, "0.000"))

            Case "txtInput_1"

                intNo = 1
                flexDuctCalc.Item(15, 4) = CStr(Format(sngOldMas, "0.000"))

            Case "txtInput_2"

                intNo = 2
                flexDuctCalc.Item(13, 4) = CStr(Format(sngOldMas, "0.0###"))

            Case "txtInput_3"

                intNo = 3
                flexDuctCalc.Item(16, 4) = CStr(Format(sngOldMas, "0"))

            Case "txtInput_4"

                intNo = 4
                flexDuctCalc.Item(14, 5) = CStr(Format(sngOldMas, "0.000"))

            Case "txtInput_5"

                intNo = 5
                flexDuctCalc.Item(15, 5) = CStr(Format(sngOldMas, "0.000"))

            Case "txtInput_6"

                intNo = 6
                flexDuctCalc.Item(13, 5) = CStr(Format(sngOldMas, "0.0###"))

            Case "txtInput_7"

                intNo = 7
                flexDuctCalc.Item(16, 5) = CStr(Format(sngOldMas, "0"))

            Case "txtInput_8"

                intNo = 8
                flexDuctCalc.Item(24, 4) = CStr(Format(sngOldMas, "0.000"))

            Case "txtInput_9"

                intNo = 9
                flexDuctCalc.Item(25, 4) = CStr(Format(sngOldMas, "0.000"))

            Case "txtInput_10"

                intNo = 10

                flexDuctCalc.Item(23, 4) = CStr(Format(sngOldMas, "0.0###"))

            Case "txtInput_11"

                intNo = 11
                flexDuctCalc.Item(26, 4) = CStr(Format(sngOldMas, "0"))

        End Select


        ' Recalculation is skipped while mintRevSw is -1. mCalcSw is 1 only for the duration of
        ' the cmdCalc_Click call and is set back to False, which is zero, right after.
        If mintRevSw <> -1 Then
            mCalcSw = 1
            Call cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
            mCalcSw = False
        End If

    End Sub

    ''' <summary>
    ''' A checked box removes the second grille row: its labels, combos, txtInput 4 to 7 and
    ''' txtZetaA2 are hidden, mintGrilleCnt drops to 1, and grid column 5 gets zero width.
    ''' Unchecking restores them, copying column 4's width back to column 5.
    ''' </summary>
    Private Sub chkNonUse_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNonUse.CheckedChanged

        Dim intCnt As Short
        If chkNonUse.Checked = True Then
            lblGhinban_1.Visible = False
            txtRoom_1.Visible = False
            cboGril_1.Visible = False
            cboSyu_1.Visible = False
            For intCnt = InputCodeMulti.mcintMas_1 To InputCodeMulti.mcintDpos_1
                txtInput(intCnt).Visible = False
            Next
            txtZetaA2.Visible = False
            mintGrilleCnt = 1
            flexDuctCalc.Cols(5).WidthDisplay = 0
        Else
            lblGhinban_1.Visible = True
            txtRoom_1.Visible = True
            cboGril_1.Visible = True
            cboSyu_1.Visible = True
            For intCnt = InputCodeMulti.mcintMas_1 To InputCodeMulti.mcintDpos_1
                txtInput(intCnt).Visible = True
            Next
            txtZetaA2.Visible = True
            mintGrilleCnt = 2
            flexDuctCalc.Cols(5).WidthDisplay = flexDuctCalc.Cols(4).WidthDisplay
        End If

        ' The layout change above always happens, but when Tag is exactly "ChkNon" the
        ' recalculation is skipped. Other non-empty Tag values do not stop it here.
        If Me.Tag = "ChkNon" Then Exit Sub

        mCalcSw = 1
        Call cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
        mCalcSw = False

    End Sub

    ''' <summary>
    ''' Either room box copies both names to grid row 2, columns 4 and 5, so the two cells stay in
    ''' step whichever box changed.
    ''' </summary>
    Private Sub txtRoom_0_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRoom_1.TextChanged, txtRoom_0.TextChanged
        flexDuctCalc.Item(2, 4) = txtRoom_0.Text  '部屋名称に転送．
        flexDuctCalc.Item(2, 5) = txtRoom_1.Text  '部屋名称に転送．
    End Sub

    ''' <summary>
    ''' Any change to a zeta box clears the lblQ1 and lblP1 results so stale figures are not left
    ''' showing, unless Tag is non-empty.
    ''' </summary>
    Private Sub txtZeta_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZeta.TextChanged, txtZetaA2.TextChanged, txtZetaA1.TextChanged
        If Me.Tag = "" Then
            lblQ1.Text = ""
            lblP1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' intSw picks the slot: 0 drives the B1 flag and swaps lblP for txtZeta, while 1 and 2 drive
    ''' the A1 or A2 flag and unlock or lock txtZetaA1 or txtZetaA2. Any other intSw changes
    ''' nothing. The flags set here decide whether GetZeta reads the typed value.
    ''' </summary>
    Sub chkZetaHandMulti(ByVal strHinban As String, ByVal intSw As Short)
        Dim intKikiFlg_N As Integer

        intKikiFlg_N = GetKikiFlg_N(strHinban)

        Select Case intSw
            Case 0
                '================================================================
                '給気or排気両用ファン
                Select Case intKikiFlg_N
                    Case 143400 '両用-給気
                        mintZetaHandB1 = 1
                        lblP.Visible = False
                        txtZeta.Visible = True

                    Case Else
                        mintZetaHandB1 = 0
                        lblP.Visible = True
                        txtZeta.Visible = False
                End Select

            Case 1, 2
                '================================================================
                '給気 or 排気ファンｽﾘｯﾄ
                Select Case intKikiFlg_N
                    Case 130900 '給気ｽﾘｯﾄ型 給気or排気兼用ｽﾘｯﾄ型 null以外
                        If intSw = 1 Then
                            mintZetaHandA1 = 1
                            txtZetaA1.ReadOnly = False
                        Else
                            mintZetaHandA2 = 1
                            txtZetaA2.ReadOnly = False
                        End If

                    Case Else
                        If intSw = 1 Then
                            mintZetaHandA1 = 0
                            txtZetaA1.ReadOnly = True
                        Else
                            mintZetaHandA2 = 0
                            txtZetaA2.ReadOnly = True
                        End If
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' A typed value is used only when the slot's hand flag is 1 and the value is non-zero, so a
    ''' typed 0 falls through to the table lookup. An intSw outside 0 to 2 returns the default 0.
    ''' </summary>
    Private Function GetZeta(ByVal strHinban As String, ByVal intSA As Short, ByVal intSw As Short) As Single
        Dim sngZeta As Single = 0
        Dim intLFlg As Short = 0
        Dim intRectFlg As Short = 0
        Dim intHumidifierFlg As Short = 0

        Select Case intSw
            Case 0
                If mintZetaHandB1 = 1 Then
                    sngZeta = CSngSafty(txtZeta.Text)
                    If sngZeta <> 0 Then
                        GetZeta = sngZeta
                        Exit Function
                    End If
                End If

                'ﾌｰﾄﾞ情報のｻｲｽﾞ等取得 2015/07/06
                gcmdMst.CommandText = "select * from tbl_hood " _
                                    & "WHERE Hinban_H='" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_H"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    If intSA = 0 Then
                        sngZeta = gdbRDMst.Item("zetaEA")
                    Else
                        sngZeta = gdbRDMst.Item("zetaOA")
                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()

                GetZeta = sngZeta

            Case 1, 2
                If intSw = 1 Then
                    If mintZetaHandA1 = 1 Then
                        sngZeta = CSngSafty(txtZetaA1.Text)
                        If sngZeta <> 0 Then
                            GetZeta = sngZeta
                            Exit Function
                        End If
                    End If
                Else
                    If mintZetaHandA2 = 1 Then
                        sngZeta = CSngSafty(txtZetaA2.Text)
                        If sngZeta <> 0 Then
                            GetZeta = sngZeta
                            Exit Function
                        End If
                    End If
                End If


                'ｸﾞﾘﾙｰ情報のｻｲｽﾞ等取得 2013/10/09
                gcmdMst.CommandText = "select * from tbl_grille_V " _
                                    & "WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_GR,zetaRA,zetaSA,filter_Flg,Elbow_Flg"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    If intSA = 0 Then
                        sngZeta = gdbRDMst.Item("zetaRA")
                    Else
                        sngZeta = gdbRDMst.Item("zetaSA")
                    End If
                Loop
                gdbRDMst.Close()

                GetZeta = sngZeta

        End Select

    End Function

    ''' <summary>
    ''' Checked uses plan group 1, otherwise L_W.PlanGroupNo. All three type combos are refilled and
    ''' their first item is then overwritten with the direct-entry label, which needs setDuctSyurui
    ''' to leave at least one item in each.
    ''' </summary>
    Private Sub chkKikiListPes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkKikiListPes.CheckedChanged

        Dim intGN_CPC As Short

        If chkKikiListPes.Checked = True Then
            intGN_CPC = 1
        Else
            intGN_CPC = L_W.PlanGroupNo
        End If

        Call setDuctSyurui(intGN_CPC, cboSyu_0, lstSyurui)
        Call setDuctSyurui(intGN_CPC, cboSyu_1, lstSyurui)
        Call setDuctSyurui(intGN_CPC, cboSyu_2, lstSyurui)

        cboSyu_0.Items(0) = "その他(λ、ζ値を直接入力)"
        cboSyu_1.Items(0) = "その他(λ、ζ値を直接入力)"
        cboSyu_2.Items(0) = "その他(λ、ζ値を直接入力)"

    End Sub

End Class
