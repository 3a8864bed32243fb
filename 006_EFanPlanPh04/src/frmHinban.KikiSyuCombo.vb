' Drives the equipment-type combo box of the part-number form and the buttons that depend on it.
' On focus, the form records the selected row's hood-control value and its normalized in/out flag.
' On a selection change, it sets which duct, Qhi and extension buttons are visible, resets the FD
' option and VB combo when hood control or in/out differs from that record, and then refreshes the
' record. The hidden lists lstHoodCtrl, lstKikiFlg_N and lstKikiType are read at the combo's
' SelectedIndex, so they must stay in the same order as cboKikiSyu's items. The duct-calculation
' button checks the master tables, picks one of three duct dialogs, and copies the label values
' back into the text boxes afterwards.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmHinban
    Inherits System.Windows.Forms.Form

#Region "フォームモジュール変数宣言"
#End Region

    Private Sub cboKikiSyu_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboKikiSyu.GotFocus
        ' The text is saved before the selection check, so mstrKikiSyu is updated even when no
        ' item is selected.
        mstrKikiSyu = Me.cboKikiSyu.Text
        If Me.cboKikiSyu.SelectedIndex = -1 Then Exit Sub

        ' mintHoodCtrl is set only here in this file, so the change handler compares each new
        ' selection's hood control against the value captured when the combo gained focus.
        mintHoodCtrl = basCommon.CIntSafty(lstHoodCtrl.Items(Me.cboKikiSyu.SelectedIndex))
        mintNowHoodCtrl = mintHoodCtrl
        '機器の現在のフラグ配列番号を取得する
        mintNowKikiFlg_N = lstKikiFlg_N.Items(cboKikiSyu.SelectedIndex)
        '機器の内外機種類を取得(0:内機 1:外機 2:内外機がない機器)
        mintNowInoutFlg = basKikiFlg_N.GetInOut(mintNowKikiFlg_N)
        ' In/out value 2 (equipment with neither unit) is folded into 0, so it shares the
        ' indoor-unit entry of mtargetKikiBaseInout.
        If mintNowInoutFlg = 2 Then mintNowInoutFlg = 0
        ' Value 3 becomes 1 unless hood control is 1. For example, GetInOut 3 with hood control 0
        ' gives 1, but with hood control 1 it stays 3. The change handler repeats this exact
        ' mapping, and the two must match or its comparison sees false differences.
        If mintNowHoodCtrl <> 1 Then
            If mintNowInoutFlg = 3 Then mintNowInoutFlg = 1
        End If
    End Sub


    '機器種類を選択すると表示設定(品番リスト、適用風量、機器図)が現れる
    Private Sub cboKikiSyu_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKikiSyu.SelectedIndexChanged
        Dim intKikiType_N As Short = 0
        Dim i As Short
        Dim intKikiFlg As Short
        Dim intKikiFlg_N As Integer
        Dim intHoodCtrl As Short
        Dim intInoutFlg As Short

        ' Index changes made before the form's Tag is set to "START", such as while it loads, are
        ' ignored, so they cannot reset buttons or options.
        If Me.Tag <> "START" Then Exit Sub
        intKikiFlg_N = basCommon.CLngSafty(lstKikiFlg_N.Items(cboKikiSyu.SelectedIndex))
        intKikiType_N = basCommon.CIntSafty(lstKikiType.Items(cboKikiSyu.SelectedIndex))
        intHoodCtrl = basCommon.CIntSafty(lstHoodCtrl.Items(cboKikiSyu.SelectedIndex))
        intInoutFlg = basKikiFlg_N.GetInOut(intKikiFlg_N)
        If intInoutFlg = 2 Then intInoutFlg = 0
        ' The Qhi button follows the flag test alone; the Leave handler applies the same rule
        ' again.
        If basKikiFlg_N.IsQhi_Ten(intKikiFlg_N) = 1 Then
            cmdQhiBu.Visible = True
        Else
            cmdQhiBu.Visible = False
        End If

        If basKikiFlg_N.IsSonota(intKikiFlg_N) = 1 Then Me.cboShape.Text = "(未指定)"

        ' i selects duct-calc visibility: 0 hides it, 1 shows it, and 2 shows it only in eco mode
        ' for non-customer use. Types 1, 23, 9 and 91 and any unlisted type leave i at 0.
        i = 0
        Select Case intKikiType_N
            Case 1, 23      '換気扇、局所換気ｼｽﾃﾑ
                intKikiFlg = 1
            Case 4          '給気口(天井)
                i = 2
            Case 5, 51      '温度調節機
                i = 1
            Case 6, 62, 63  '高効率換気
                i = 1
            Case 8, 81      'ｾﾝﾄﾗﾙﾌｧﾝ
                i = 1
            Case 9, 91      'ﾀｰﾎﾞﾌｧﾝ
            Case 10
                i = 1
            Case 13         'ｶﾞｽ吸着ﾌｧﾝ
                If basKikiFlg_N.IsKityou_Ten(intKikiFlg_N) = 1 Then i = 1
            Case 41         '空調ファン
                i = 1
        End Select
        ' Hinban switch 1 hides duct calculation whatever the type.
        If gintHinbanSw = 1 Then
            i = 0
        End If

        If i = 0 Then
            cmdDuctCalc.Visible = False
            lblDuct.Visible = False
        ElseIf i = 2 Then
            If basFanPlanning.gIni.intEcoMode = 1 Then
                If basFanPlanning.gIni.intCustomer = 1 Then
                    cmdDuctCalc.Visible = False
                    lblDuct.Visible = False
                Else
                    cmdDuctCalc.Visible = True
                End If
            Else
                cmdDuctCalc.Visible = False
                lblDuct.Visible = False
            End If
        Else
            cmdDuctCalc.Visible = True
        End If

        '外形ﾀﾞｸﾄ選択確認
        If basKikiFlg_N.IsSizen_Ten(intKikiFlg_N) = 1 Then
            Me.cmdDuctSyu.Visible = True
        Else
            ' Without the Sizen flag, the duct-kind button is hidden. With hinban switch 1 it is
            ' shown again for types 5, 51, 6, 62, 63, 8, 81 and 10, and for type 13 only when it
            ' has the Kityou flag.
            lblHinbanL.Text = ""
            Me.cmdDuctSyu.Visible = False
            If gintHinbanSw = 1 Then
                Select Case intKikiType_N
                    Case 5, 51      '温度調節機
                        cmdDuctSyu.Visible = True
                    Case 6, 62, 63  '高効率換気
                        cmdDuctSyu.Visible = True
                    Case 8, 81      'ｾﾝﾄﾗﾙﾌｧﾝ
                        cmdDuctSyu.Visible = True
                    Case 10
                        cmdDuctSyu.Visible = True
                    Case 13         'ｶﾞｽ吸着ﾌｧﾝ
                        If basKikiFlg_N.IsKityou_Ten(intKikiFlg_N) = 1 Then cmdDuctSyu.Visible = True

                End Select
            End If
        End If

        Dim strShape As String
        strShape = basSetData.GetKikiShapeNo(intKikiFlg_N)
        ' The extension button is hidden first, so only shape S3, or K3/K4 with hinban switch 1,
        ' ends up showing it.
        cmdDuctExten.Visible = False
        Select Case strShape
            Case "S3"
                cmdDuctExten.Visible = True
            Case "K3", "K4"
                If gintHinbanSw = 1 Then cmdDuctExten.Visible = True
            Case Else
        End Select


        Dim strKikiSyu As String
        Dim intKikiFlg_HO As Short
        intKikiFlg_HO = 0
        ' This applies the same normalization as GotFocus, so the comparison below matches like
        ' with like. With hood control 1 the value may stay 3, but that branch reads
        ' mTarKikiBaseFlg rather than the array.
        intKikiFlg_HO = basKikiFlg_N.GetInOut(intKikiFlg_N)
        If intKikiFlg_HO = 2 Then intKikiFlg_HO = 0
        If intHoodCtrl <> 1 Then
            If intKikiFlg_HO = 3 Then intKikiFlg_HO = 1
        End If


        ' FD and VB are reset only when the new selection differs in hood control or normalized
        ' in/out, so switching between equipment of the same kind keeps the user's current
        ' choices.
        If intHoodCtrl <> mintHoodCtrl Or intKikiFlg_HO <> mintNowInoutFlg Then
            ' Hood control 0 and any value other than 1 both take defaults from the per-in/out
            ' base entry; hood control 1 takes the Qhi defaults.
            If intHoodCtrl = 0 Then
                If mtargetKikiBaseInout(intKikiFlg_HO).FD = 0 Then
                    optFD_0.Checked = True
                Else
                    optFD_1.Checked = True
                End If
            ElseIf intHoodCtrl = 1 Then
                If mTarKikiBaseFlg.QhiFD = 0 Then
                    optFD_0.Checked = True
                Else
                    optFD_1.Checked = True
                End If
            Else
                If mtargetKikiBaseInout(intKikiFlg_HO).FD = 0 Then optFD_0.Checked = True Else optFD_1.Checked = True
            End If

            If intHoodCtrl = 0 Then
                ' VB codes 0 to 2 map directly to the combo index; any other code leaves cboFYVB
                ' unchanged.
                Select Case mtargetKikiBaseInout(intKikiFlg_HO).VB
                    Case 0
                        Me.cboFYVB.SelectedIndex = 0
                    Case 1
                        Me.cboFYVB.SelectedIndex = 1
                    Case 2
                        Me.cboFYVB.SelectedIndex = 2
                End Select
            ElseIf intHoodCtrl = 1 Then
                Select Case mTarKikiBaseFlg.QhiVB
                    Case 0
                        Me.cboFYVB.SelectedIndex = 0
                    Case 1
                        Me.cboFYVB.SelectedIndex = 1
                    Case 2
                        Me.cboFYVB.SelectedIndex = 2
                End Select
            Else
                Select Case mtargetKikiBaseInout(intKikiFlg_HO).VB
                    Case 0
                        Me.cboFYVB.SelectedIndex = 0
                    Case 1
                        Me.cboFYVB.SelectedIndex = 1
                    Case 2
                        Me.cboFYVB.SelectedIndex = 2
                End Select
            End If

            ' The hood list is rebuilt only after FD and VB are set, and only when the comparison
            ' above found a difference.
            SetHoodComboList(intHoodCtrl)
        End If

        ' The "now" record is refreshed so the next comparison uses this selection's in/out flag,
        ' while mintHoodCtrl keeps its focus-time value.
        mintNowHoodCtrl = lstHoodCtrl.Items(cboKikiSyu.SelectedIndex)
        '機器の現在のフラグ配列番号を取得する
        mintNowKikiFlg_N = lstKikiFlg_N.Items(cboKikiSyu.SelectedIndex)
        mintNowInoutFlg = basKikiFlg_N.GetInOut(mintNowKikiFlg_N)
        If mintNowInoutFlg = 2 Then mintNowInoutFlg = 0
        If mintNowHoodCtrl <> 1 Then
            If mintNowInoutFlg = 3 Then mintNowInoutFlg = 1
        End If

    End Sub


    Private Sub cboKikiSyu_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKikiSyu.Leave
        Dim mintKikiType_N As Integer
        Dim intKikiType As Short
        Dim intHoodCtrl As Short
        If Me.cboKikiSyu.SelectedIndex = -1 Then Exit Sub

        ' In 常時 mode, picking a type different from the one chosen at model selection moves the
        ' room type to its last entry.
        If mstrType = "常時" Then
            '常時換気に換気機種指定がない場合には機種選定時と異なる換気機種を
            '選択した時、指定がないコマンドボタンを使用できなくする(2006/01/12mod)
            If mstrKikiType <> "" And mstrKikiType <> Me.cboKikiSyu.Text Then
                Me.cboRoomType.SelectedIndex = Me.cboRoomType.Items.Count - 1
            End If
        End If

        '機器の種類を取得する
        mintKikiType_N = basCommon.CLngSafty(lstKikiFlg_N.Items(cboKikiSyu.SelectedIndex))
        intKikiType = basCommon.CIntSafty(lstKikiType.Items(cboKikiSyu.SelectedIndex))

        ' Type 5 and the ceiling gas-adsorption fan leave cmdLouver untouched. The Sizen type
        ' shows it only when the main louver label has non-blank text, and every other type hides
        ' it.
        If intKikiType = 5 Then  '温度調節機

        ElseIf basKikiFlg_N.IsKityou_Ten(mintKikiType_N) = 1 Then
            '天井ﾀｲﾌﾟのｶﾞｽ吸着ﾌｧﾝは外形ﾀﾞｸﾄ、ルーバーないのでルーバーの処理をとばす。

        ElseIf basKikiFlg_N.IsSizen_Ten(mintKikiType_N) = 1 Then

            '現状ではルーバーは外形タクタイプのみ存在
            If Trim(Me.lblLVMainPN.Text) <> "" Then
                Me.cmdLouver.Visible = True
            Else
                Me.cmdLouver.Visible = False
            End If
        Else
            Me.cmdLouver.Visible = False
        End If

        If basKikiFlg_N.IsQhi_Ten(mintKikiType_N) = 1 Then
            Me.cmdQhiBu.Visible = True
        Else
            Me.cmdQhiBu.Visible = False
        End If

    End Sub

    Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
        '品番適用ｸﾘｯｸ時の処理(換気機器及び天井ﾀｲﾌﾟのｶﾞｽ吸着ﾌｧﾝの品番適用)
        If Me.ApplyData() = False Then Exit Sub

        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.Close()
    End Sub

    ''' <summary>
    ''' Works out a duct-calculation mode: 1 for PQ, 2 for pipe, and 3 for multi-grille, which comes
    ''' from the body table. It then opens the matching dialog, and modes 1 and 3 also need a row in
    ''' tbl_fan_pq.
    ''' </summary>
    Private Sub cmdDuctCalc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDuctCalc.Click
        '制御機器(暖房入力制御で落とした場合で第1台のみ表示)の時、換気機器の時、のときダクト計算画面を起動
        Dim strMainPN As String, str換気機器本体品番 As String
        Dim strFDHinban As String
        Dim pintKikiFlg As Short, pintPQDuctMode As Short
        Dim pintGrilleCnt As Short
        Dim pintNotch As Short
        Dim pintNotchType As Short
        Dim strKikiHinban As String = Trim(lblHinban(0).Text)
        Dim strHinbanFD As String = Trim(lblHinban(1).Text)
        Dim strLVHinban As String = Trim(lblHinbanPN.Text)
        Dim intKikiFlg As Short = 0
        Dim intKikiType_N As Integer
        Dim intKikiType As Short
        Dim intI As Short

        ' With no selection the type is 0, which never matches a decided type, so the message
        ' below is shown.
        If cboKikiSyu.SelectedIndex = -1 Then
            intKikiFlg = 0
        Else
            intKikiType = basCommon.CIntSafty(lstKikiType.Items(cboKikiSyu.SelectedIndex))
            intKikiFlg = intKikiType
        End If
        ' mintKikiFlg holds the type whose part number was settled, so calculation is refused if
        ' the combo now shows another type.
        If intKikiFlg <> mintKikiFlg Then
            MsgBox("設定した機器種類の品番が決定されていません。", MsgBoxStyle.Exclamation, "ダクト計算")
            Exit Sub
        End If

        pintKikiFlg = mintKikiFlg
        pintPQDuctMode = 0
        ' Types 1, 9 and 91 and any unlisted type keep mode 0 and exit with a message.
        Select Case pintKikiFlg

            Case 1          '換気扇
            Case 4          '給気口(天井)
                pintPQDuctMode = 2
            Case 5, 51      '温度調節機
                pintPQDuctMode = 1
            Case 6, 62, 63  '高効率換気
                pintPQDuctMode = 1
            Case 8, 81      'ｾﾝﾄﾗﾙﾌｧﾝ
                pintPQDuctMode = 1
            Case 9, 91      'ﾀｰﾎﾞﾌｧﾝ
            Case 10
                pintPQDuctMode = 1
            Case 13         'ｶﾞｽ吸着ﾌｧﾝ
                pintPQDuctMode = 1
            Case 41         '空調ファン
                pintPQDuctMode = 1
            Case Else
                pintKikiFlg = -1
        End Select
        If pintPQDuctMode = 0 Then
            MsgBox("この機器はﾀﾞｸﾄ計算ができません。", MsgBoxStyle.Exclamation)
            If lblDuct.Visible = True Then
                lblDuct.Visible = False        'ﾀﾞｸﾄ計算関連(00/7/31)
                cmdDuctDel.Visible = False
            End If
            Exit Sub
        End If

        strMainPN = strLVHinban
        ' The PQ table is keyed by GetMainPN_D, while tbl_Hontai below uses GetMainPN.
        strMainPN = basSetData.GetMainPN_D(strLVHinban)

        If pintPQDuctMode = 1 Then
            pintGrilleCnt = 0
            ' Single quotes are doubled to keep the SQL literal valid. Only the first row is read,
            ' and a missing body row drops the mode to 0.
            gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(basSetData.GetMainPN(strLVHinban), "'", "''") & "' Order by MainPN"
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then
                pintPQDuctMode = 0
            Else
                Do While gdbRDMst.Read
                    pintGrilleCnt = gdbRDMst("grille")
                    pintNotch = gdbRDMst("notch")
                    pintNotchType = gdbRDMst("notchtype")
                    Exit Do
                Loop
            End If
            gdbRDMst.Close()
            ' The size is reset before the lookup, so a previous device's value cannot carry over.
            mintRASizeP = 0


            ' A grille count above 0 switches to multi-grille mode. RA values are preferred, and
            ' SA values are used when the RA size stays 0. Example: RA1_SizeP null, SA_Max 4 and
            ' SA1_SizeP 100 give a grille count of 4 and a size of 100.
            If pintGrilleCnt > 0 Then
                pintPQDuctMode = 3
                gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(basSetData.GetMainPN(strLVHinban), "'", "''") & "' Order by MAinPN"
                gdbRDMst = gcmdMst.ExecuteReader
                If gdbRDMst.HasRows = False Then
                Else
                    Do While gdbRDMst.Read
                        If Not IsDBNull(gdbRDMst("RA_Max")) Then pintGrilleCnt = gdbRDMst("RA_Max")
                        If Not IsDBNull(gdbRDMst("RA1_SizeP")) Then mintRASizeP = gdbRDMst("RA1_SizeP")
                        If mintRASizeP = 0 Then
                            If Not IsDBNull(gdbRDMst("SA_Max")) Then pintGrilleCnt = gdbRDMst("SA_Max")
                            If Not IsDBNull(gdbRDMst("SA1_SizeP")) Then mintRASizeP = gdbRDMst("SA1_SizeP")
                        End If
                        Exit Do
                    Loop
                End If
                gdbRDMst.Close()
            End If
        End If

        ' Pipe mode skips the PQ-data check; the other modes become 0 when tbl_fan_pq has no row
        ' for strMainPN.
        If pintPQDuctMode = 2 Then
        Else
            gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(strMainPN, "'", "''") & "' Order by PN"
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then
                pintPQDuctMode = 0
            Else
            End If
            gdbRDMst.Close()
        End If

        If pintPQDuctMode = 0 Then
            MsgBox("この機器は予想PQﾃﾞｰﾀが不足の為、ﾀﾞｸﾄ計算ができません。", MsgBoxStyle.Exclamation)
            If lblDuct.Visible = True Then
                lblDuct.Visible = False        'ﾀﾞｸﾄ計算関連(00/7/31)
                cmdDuctDel.Visible = False
            End If
            Exit Sub
        End If

        ' Mode and grille count are kept in form fields after all checks have passed.
        mintPQDuctMode = pintPQDuctMode
        mintGrilleCnt = pintGrilleCnt
        If pintPQDuctMode = 1 Then
            With frmHinPQDuct
                .mstrKikiType = cboKikiSyu.Text
                .mstrHinban = strKikiHinban
                .mstrFDHinban = strHinbanFD

                ' Each dialog gets the same fields, runs modally, and is disposed when it closes.
                .mintKikiType = pintKikiFlg
                .mintKikiFlg_N = basSetData.GetKikiFlg_N(strKikiHinban)
                .ShowDialog()
                .Dispose()
            End With
        ElseIf pintPQDuctMode = 2 Then
            ' In pipe mode, a positive notch in column 20 of the current grid row is copied to the
            ' labels together with column 0, before the dialog opens.
            If flexHinban.Rows.Count > 1 Then
                intI = CIntSafty(flexHinban.Item(flexHinban.Row, 20))
                If intI > 0 Then
                    lblDuctSelectNotch.Text = flexHinban.Item(flexHinban.Row, 20)
                    lblDuctNotchType.Text = flexHinban.Item(flexHinban.Row, 0)
                End If
            End If

            With frmHinPipeDuct
                .mstrKikiType = cboKikiSyu.Text
                .mstrHinban = strKikiHinban
                .mstrFDHinban = strHinbanFD

                .mintKikiType = pintKikiFlg
                .mintKikiFlg_N = basSetData.GetKikiFlg_N(strKikiHinban)
                .ShowDialog()
                .Dispose()
            End With
        ElseIf pintPQDuctMode = 3 Then
            With frmHinPQDuctMulti
                .mstrKikiType = cboKikiSyu.Text
                .mstrHinban = strKikiHinban
                .mstrFDHinban = strHinbanFD

                .mintKikiType = pintKikiFlg
                .mintKikiFlg_N = basSetData.GetKikiFlg_N(strKikiHinban)
                .ShowDialog()
                .Dispose()
            End With
        End If
        ' Whichever dialog ran, the text boxes are reloaded from the current label values.
        txtHinban_0.Text = lblHinbanPN.Text
        txtHinban_1.Text = lblHinban(1).Text

    End Sub


End Class
