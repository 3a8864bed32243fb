' Fills the part-number dialog from the row currently selected in the main form, then marks the
' form so the same fill does not run again on later activations. The switch gintHinbanSw chooses
' the source grid: 0 reads the current row of frmMain.flexSelect and 1 reads frmMain.flexOther,
' each with its own column numbers. It then looks up master tables (tblHinDisplayList_ND,
' tbl_Hood, MstHin0New, MstHinS0New, MstHinS7, tbl_Hontai) through the shared command objects
' gcmdMst and gcmdMstHinAuto, and uses only the first row each query returns. The results set the
' device-type combo, hood options, colour, airflow labels, picture boxes and button visibility.
' Several steps depend on earlier ones, such as the row copy into flexHinbanDummy, the lblHinban
' labels and the device flag and type recomputed from the masters.
Partial Friend Class frmHinban
    Inherits Form

    ''' <summary>
    ''' Does all its work only while Me.Tag is "Initialize" and sets Tag to "START" on the normal
    ''' exit at the end. A second Activated event, such as after returning from a child dialog,
    ''' therefore leaves the user's edits alone. The early exit for "機器設定なし" closes the form with
    ''' Tag unchanged.
    ''' </summary>
    Private Sub frmHinban_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Dim intKikiFlgAuto As Short
        Dim intQhi As Integer
        Dim intKikiFlgAutoAcc As Short
        Dim strStr(3) As String
        Dim intKikiFlg As Integer
        Dim intKikiType As Short
        Dim intSwKbn As Short
        Dim strKikiSyu As String
        Dim intCol As Short
        Dim strHinban As String
        Dim strSQL As String
        Dim intAA As Short
        Dim intBB As Short
        Dim intCC As Short

        Dim intBaseFlg As Short
        Dim strW As String

        Dim data4 As Integer
        Dim intHood As Short

        ' Tag is an Object, so the comparison converts it to a string. A Tag of Nothing or any
        ' other text skips the whole fill.
        If Me.Tag <> "Initialize" Then
            Exit Sub
        End If

        ' Default device type used further down to pick the kiki combo when the row has no part
        ' number. With PlanGroupNo 1 and PlanNo 12, 32 or 35 it becomes 22 for Location 0–2 or 21
        ' for Location 3–7. Any other Location keeps 1.
        intKikiFlgAuto = 1

        Select Case L_W.Location

            Case 0, 1, 2
                '取手基点

                If L_W.PlanGroupNo = 1 Then '一般設計は通気口が設置されている場合換気扇のデータ項目を取り込む
                    If L_W.PlanNo = 12 Or L_W.PlanNo = 32 Or L_W.PlanNo = 35 Then
                        intKikiFlgAuto = 22
                    End If
                End If
            Case 3, 4, 5, 6, 7
                '外気口基点
                If L_W.PlanGroupNo = 1 Then '一般設計は通気口が設置されている場合換気扇のデータ項目を取り込む
                    If L_W.PlanNo = 12 Or L_W.PlanNo = 32 Or L_W.PlanNo = 35 Then
                        intKikiFlgAuto = 21
                    End If
                End If
        End Select


        ' Mirrors the two settlement flags from L_W into the check boxes. Only the value 1 checks
        ' a box, and every other value unchecks it.
        If L_W.SelectSeisan_K = 1 Then
            chkSeisanFlg.Checked = True
        Else
            chkSeisanFlg.Checked = False
        End If

        If L_W.SelectSeisan2_K = 1 Then
            chkSeisanFlg2.Checked = True
        Else
            chkSeisanFlg2.Checked = False
        End If

        ' Keeps the displayed height of the device grid's first row in a form field for use
        ' outside this handler.
        mintHinbanRowHeight = flexKiki.Rows(0).HeightDisplay


        intHood = 0
        strW = ""
        ' Reads the part-number cell of the source row: column 23 of flexSelect or column 6 of
        ' flexOther. If gintHinbanSw is any other value, strW stays empty and the hood/FD block
        ' below is skipped.
        If gintHinbanSw = 0 Then
            strW = frmMain.flexSelect.Item(frmMain.flexSelect.Row, 23)
        Else
            If gintHinbanSw = 1 Then
                strW = frmMain.flexOther.Item(frmMain.flexOther.Row, 6)
            End If
        End If

        If Trim(strW) <> "" Then

            ' intKikiFlg set here is also the flag that IsQhi_Ten checks further down when there
            ' is no part number. It stays 0 if this block is skipped.
            intKikiFlg = GetKikiFlg_N(strW)
            If gIni.intEcoMode = 0 Then
                ' Three query variants. With eco mode 0, rows with mesc=1 are excluded. With eco
                ' mode on, they are excluded only for customer 1 in plan group 1, and every other
                ' combination reads all rows.
                gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND WHERE GroupNo=" & L_W.PlanGroupNo & " AND KikiFlg_N='" & intKikiFlg & "' AND mesc<>1" & " Order by Node,RecNo"
            Else
                If gIni.intCustomer = 1 And L_W.PlanGroupNo = 1 Then
                    gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND WHERE GroupNo=" & L_W.PlanGroupNo & " AND KikiFlg_N='" & intKikiFlg & "' AND mesc<>1" & " Order by Node,RecNo"
                Else
                    gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND WHERE GroupNo=" & L_W.PlanGroupNo & " AND KikiFlg_N='" & intKikiFlg & "'" & " Order by Node,RecNo"
                End If
            End If

            ' Uses whatever connection gcmdMstHinAuto already has. The connection is switched by
            ' plan group only further down, and that choice stays on the shared command after this
            ' handler.
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader

            Do While gdbRDMstHinAuto.Read
                ' Only the first row's HoodCtrl is taken, and the string is converted implicitly
                ' to Short. With no rows, intHood stays 0 and the non-hood branches below apply.
                intHood = gdbRDMstHinAuto("HoodCtrl").ToString
                Exit Do
            Loop
            gdbRDMstHinAuto.Close()

            ' Re-runs the base setup when the saved switch differs from the current one. This
            ' happens before mtargetKikiBaseInout and mTarKikiBaseFlg are read below.
            If mintNowBase_HinbanSw <> gintHinbanSw Then
                '基点が変わっていた場合
                setNowBaseFlg(gintHinbanSw)
            End If

            ' Turns the in/out code from GetInOut into an index into mtargetKikiBaseInout. A code
            ' of 2 uses slot 0, and a code of 3 uses slot 1 unless the device is a hood (intHood =
            ' 1). Example: GetInOut = 3 with intHood = 0 gives index 1.
            intBaseFlg = 0
            intBaseFlg = GetInOut(intKikiFlg)
            If intBaseFlg = 2 Then
                intBaseFlg = 0
            End If

            If intHood <> 1 Then
                If intBaseFlg = 3 Then
                    intBaseFlg = 1
                End If
            End If


            ' The FD option comes from mTarKikiBaseFlg.QhiFD for hoods (intHood = 1) and from the
            ' base entry at intBaseFlg for every other HoodCtrl value. A value of 0 checks optFD_0
            ' and any non-zero value checks optFD_1. A hood master row further down can still
            ' overwrite this choice.
            If intHood = 0 Then
                If mtargetKikiBaseInout(intBaseFlg).FD = 0 Then
                    optFD_0.Checked = True
                Else
                    optFD_1.Checked = True '基点指定
                End If
            Else
                If intHood = 1 Then
                    If mTarKikiBaseFlg.QhiFD = 0 Then
                        optFD_0.Checked = True
                    Else
                        optFD_1.Checked = True
                    End If
                Else
                    If mtargetKikiBaseInout(intBaseFlg).FD = 0 Then
                        optFD_0.Checked = True
                    Else
                        optFD_1.Checked = True '基点指定
                    End If
                End If
            End If

            ' The VB setting maps straight onto the combo index for 0, 1 and 2. Any other stored
            ' value leaves cboFYVB's current selection as it is. The source is the same as for FD:
            ' QhiVB for hoods, otherwise the base entry.
            If intHood = 0 Then
                Select Case mtargetKikiBaseInout(intBaseFlg).VB
                    Case 0
                        cboFYVB.SelectedIndex = 0
                    Case 1
                        cboFYVB.SelectedIndex = 1
                    Case 2
                        cboFYVB.SelectedIndex = 2
                End Select
            Else
                If intHood = 1 Then
                    Select Case mTarKikiBaseFlg.QhiVB
                        Case 0
                            cboFYVB.SelectedIndex = 0
                        Case 1
                            cboFYVB.SelectedIndex = 1
                        Case 2
                            cboFYVB.SelectedIndex = 2
                    End Select
                Else

                    Select Case mtargetKikiBaseInout(intBaseFlg).VB
                        Case 0
                            cboFYVB.SelectedIndex = 0
                        Case 1
                            cboFYVB.SelectedIndex = 1
                        Case 2
                            cboFYVB.SelectedIndex = 2
                    End Select
                End If
            End If

            SetHoodComboList(intHood)

        End If

        strStr(0) = ""
        data4 = 0
        intCol = 0
        ' Hood part number column: 26 in flexSelect or 9 in flexOther. When it is blank, the hood
        ' combos keep whatever state they had.
        If gintHinbanSw = 0 Then
            strStr(0) = frmMain.flexSelect.Item(frmMain.flexSelect.Row, 26)
        Else
            If gintHinbanSw = 1 Then
                strStr(0) = frmMain.flexOther.Item(frmMain.flexOther.Row, 9)
            End If
        End If

        If Trim(strStr(0)) <> "" Then

            ' Single quotes are doubled so that a part number containing an apostrophe stays
            ' inside the SQL literal.
            gcmdMst.CommandText = "select * from tbl_Hood WHERE Hinban_H='" & Replace(strStr(0), "'", "''") & "' ORDER BY Hinban_H"
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then

            Else
                ' Reads only the first matching tbl_Hood row and fills material, FD, shape, use,
                ' louvre and mesh from it.
                Do While gdbRDMst.Read
                    data4 = CIntSafty(gdbRDMst("Zaisitu").ToString) '材質
                    data4 = CIntSafty(gdbRDMst("Zaisitu").ToString) '材質
                    ' lstZaiCode holds the codes in the same order as cboZaisitu's entries, so a
                    ' matching list index is used directly as the combo index. The search starts
                    ' at 1, so item 0 is never selected here. If no code matches, the combo keeps
                    ' its previous selection.
                    For ii = 1 To lstZaiCode.Items.Count - 1
                        Dim data4_h = data4
                        Dim intWW = CIntSafty(lstZaiCode.Items.Item(ii))
                        If data4_h = intWW Then
                            cboZaisitu.SelectedIndex = ii
                            Exit For
                        End If
                    Next

                    ' Fuzoku_FD values 1 and 2 both check optFD_1. Any other value, including
                    ' blank (which CIntSafty converts), checks optFD_0, overriding the choice made
                    ' from the base tables above.
                    If CIntSafty(gdbRDMst("Fuzoku_FD").ToString) = 1 Or CIntSafty(gdbRDMst("Fuzoku_FD").ToString) = 2 Then
                        optFD_1.Checked = True '基点指定
                    Else
                        optFD_0.Checked = True '強制排気
                    End If

                    data4 = CIntSafty(gdbRDMst("Keijyou").ToString) '形状
                    For ii = 1 To lstShapeCode.Items.Count - 1
                        Dim data4_h = data4
                        Dim intWW = CIntSafty(lstShapeCode.Items.Item(ii))
                        If data4_h = intWW Then
                            cboShape.SelectedIndex = ii
                            Exit For
                        End If
                    Next

                    ' For a hood (intHood = 1), the use combo and the louvre/mesh options are not
                    ' taken from the master row and keep their current state.
                    If intHood = 1 Then

                    Else
                        data4 = CIntSafty(gdbRDMst("Youto").ToString) '用途
                        For ii = 1 To lstUseCode.Items.Count - 1
                            Dim data4_h = data4
                            Dim intWW = CIntSafty(lstUseCode.Items.Item(ii))
                            If data4_h = intWW Then
                                cboUse.SelectedIndex = ii
                                Exit For
                            End If
                        Next
                    End If


                    If intHood = 1 Then

                    Else
                        data4 = CIntSafty(gdbRDMst("Fuzoku_Garari").ToString) 'がらり
                        If data4 = 1 Then
                            optGarari_1.Checked = True
                        Else
                            optGarari_0.Checked = True
                        End If

                        data4 = CIntSafty(gdbRDMst("Fuzoku_Musiami").ToString) '虫よけ網
                        ' Mesh values 1 and 2 both count as fitted, and anything else selects
                        ' optAmi_0.
                        If data4 = 1 Or data4 = 2 Then
                            optAmi_1.Checked = True
                        Else
                            optAmi_0.Checked = True
                        End If
                    End If

                    Exit Do
                Loop
            End If
            gdbRDMst.Close()


        End If

        ' The LH combo always starts unspecified. The colour is preset from code column 12 of
        ' flexSelect: 0, 1 and 2 map to the three named colours and any other code to "(未指定)". For
        ' flexOther rows, the colour is always "(未指定)".
        cboLH.Text = "(未指定)"
        '-----------------------------------------------------------------------
        '       表面仕上げ
        '-----------------------------------------------------------------------
        If gintHinbanSw = 0 Then
            Select Case CIntSafty(frmMain.flexSelect.GetData(frmMain.flexSelect.Row, 12))
                Case 0
                    cboColor.Text = "ﾎﾜｲﾄ系"
                Case 1
                    cboColor.Text = "ﾍﾞｰｼﾞｭ系"
                Case 2
                    cboColor.Text = "黒"
                Case Else
                    cboColor.Text = "(未指定)"
            End Select
        Else
            cboColor.Text = "(未指定)"
        End If
        '-----------------------------------------------------------------------

        If gintHinbanSw = 0 Then
            ' Column 14 of flexSelect holds the required airflow shown in lblNeedQ and on the
            ' first summary line.
            lblNeedQ.Text = frmMain.flexSelect.GetData(frmMain.flexSelect.Row, 14)  '必要換気量セット()

            lblNeed.Text = frmMain.flexSelect.GetData(frmMain.flexSelect.Row, 14)   '必要換気量セット(１行目)
            ' Column 0 decides the layout. "個別" shows only the first airflow line. Any other value
            ' shows the area totals, the effective airflow and their difference with a
            ' surplus/shortage verdict.
            Select Case frmMain.flexSelect.Item(frmMain.flexSelect.Row, 0)
                Case "個別"
                    '個別の場合、１行目のみ
                    lblNeed.Text = frmMain.flexSelect.GetData(frmMain.flexSelect.Row, 14)   '必要換気量セット(１行目)
                    lblNQ0.Text = "必要換気風量①："
                    lblNQ1.Visible = False
                    lblNeed2.Visible = False
                    lblNT1.Visible = False
                    lblNQ2.Visible = False
                    lblNeed3.Visible = False
                    lblNT2.Visible = False
                    lblHantei.Visible = False
                Case Else
                    '２行目以降
                    intCol = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 49))
                    lblNQ0.Text = "全体の必要換気風量①："


                    lblNeed.Text = Format(Area_Data(intCol - 1).NeedQ, "0.00")                   '必要換気量セット(１行目)
                    ' Seven spaces are prefixed and AnsiRightB keeps the rightmost 7 bytes,
                    ' right-aligning the figure. Example: "12.50" becomes "  12.50".
                    lblNeed.Text = AnsiRightB("       " & lblNeed.Text, 7)
                    lblNQ1.Visible = True
                    lblNeed2.Text = Format(Area_Data(intCol - 1).EffectQ, "0.00")           '必要換気量セット(１行目)
                    lblNeed2.Text = AnsiRightB("       " & lblNeed2.Text, 7)
                    lblNT1.Visible = True
                    lblNQ2.Visible = True


                    Dim subNeed As Single

                    ' The difference is required minus effective airflow, worked from the padded
                    ' label texts. Example: 30.00 - 45.50 = -15.5, shown as 15.50 in blue with
                    ' "余剰". A result of zero or more shows in red with "不足", so an exact match
                    ' also reads as "不足".
                    subNeed = CSngSafty(lblNeed.Text) - CSngSafty(lblNeed2.Text)
                    If subNeed < 0 Then
                        subNeed = subNeed * -1
                        lblHantei.Text = "余剰"
                        lblHantei.ForeColor = Color.Blue
                    Else
                        lblHantei.Text = "不足"
                        lblHantei.ForeColor = Color.Red
                    End If
                    lblNeed3.Text = Format(subNeed, "0.00")           '必要換気量
                    lblNeed3.Text = AnsiRightB("       " & lblNeed3.Text, 7)
                    lblNT2.Visible = True
                    lblHantei.Visible = True
            End Select

            ' The helper grid takes the source grid's dimensions, and rows 0 and 1 below both
            ' receive a copy of the current row. All later reads use row 1 of flexHinbanDummy
            ' instead of the main form's grid.
            flexHinbanDummy.Rows.Count = frmMain.flexSelect.Rows.Count
            flexHinbanDummy.Cols.Count = frmMain.flexSelect.Cols.Count

        Else
            'ダクト類
            lblNQ0.Visible = False
            lblNeedQ.Visible = False
            lblNeed.Visible = False
            lblNT0.Visible = False
            lblNQ1.Visible = False
            lblNeed2.Visible = False
            lblNT1.Visible = False
            lblNQ2.Visible = False
            lblNeed3.Visible = False
            lblNT2.Visible = False
            lblHantei.Visible = False

            flexHinbanDummy.Rows.Count = frmMain.flexOther.Rows.Count
            flexHinbanDummy.Cols.Count = frmMain.flexOther.Cols.Count

        End If

        If gintHinbanSw = 0 Then

            For intCol = 0 To frmMain.flexSelect.Cols.Count - 1
                flexHinbanDummy.SetData(0, intCol, frmMain.flexSelect.GetData(frmMain.flexSelect.Row, intCol))
                flexHinbanDummy.SetData(1, intCol, frmMain.flexSelect.GetData(frmMain.flexSelect.Row, intCol))
            Next

        Else
            If gintHinbanSw = 1 Then
                ' For flexOther rows, the required airflow label is set to 0 because its airflow
                ' lines are hidden above.
                lblNeedQ.Text = 0
                For intCol = 0 To frmMain.flexOther.Cols.Count - 1

                    flexHinbanDummy.SetData(0, intCol, frmMain.flexOther.GetData(frmMain.flexOther.Row, intCol))
                    flexHinbanDummy.SetData(1, intCol, frmMain.flexOther.GetData(frmMain.flexOther.Row, intCol))

                Next
            End If
        End If

        ' Captures the device-type text before the selection logic below changes cboKikiSyu.
        mstrKikiType = cboKikiSyu.Text

        If gintHinbanSw = 0 Then
            ' For flexSelect rows, the three part-number labels come from copied columns 23, 26
            ' and 30. The exhaust, total and supply flows come from 16, 17 and 18, and the unit
            ' count from 24.
            lblHinban(0).Text = flexHinbanDummy.Item(1, 23)   '品番・品名Qセット()
            lblHinban(1).Text = flexHinbanDummy.Item(1, 26)
            lblHinban(2).Text = flexHinbanDummy.Item(1, 30)

            lblQOut.Text = flexHinbanDummy.Item(1, 16)
            lblQ.Text = flexHinbanDummy.Item(1, 17)
            lblQIn.Text = flexHinbanDummy.Item(1, 18)

            lblDaisu.Text = flexHinbanDummy.Item(1, 24)
            ' A value of 1 or 101 in column 42 marks a row whose duct has already been calculated.
            ' The duct label, the delete button and the notch details from columns 50 and 51 are
            ' shown, and the three flows turn blue.
            If CLngSafty(flexHinbanDummy.Item(1, 42)) = 1 Or CLngSafty(flexHinbanDummy.Item(1, 42)) = 101 Then
                lblDuct.Visible = True
                cmdDuctDel.Visible = True

                lblDuctSelectNotch.Text = flexHinbanDummy.Item(1, 50)
                lblDuctNotchType.Text = flexHinbanDummy.Item(1, 51)


                lblQOut.ForeColor = Color.Blue
                lblQ.ForeColor = Color.Blue
                lblQIn.ForeColor = Color.Blue

            Else
                lblDuct.Visible = False

                cmdDuctDel.Visible = False

            End If


            chkWire.Visible = False
        Else
            If gintHinbanSw = 1 Then
                ' For flexOther rows, the labels come from columns 6, 9 and 13. The flows are
                ' cleared, and the unit count and the PN, colour-suffix and louvre values come
                ' from columns 7, 30, 31 and 32.
                lblHinban(0).Text = flexHinbanDummy.Item(1, 6)       '口径()
                lblHinban(1).Text = flexHinbanDummy.Item(1, 9)       'シリーズ()
                lblHinban(2).Text = flexHinbanDummy.Item(1, 13)       '種類()

                lblQOut.Text = ""
                lblQ.Text = ""
                lblQIn.Text = ""

                lblDaisu.Text = flexHinbanDummy.Item(1, 7)   '台数取得(ND)
                lblHinbanPN.Text = flexHinbanDummy.Item(1, 30)   'Mainpn取得(ND)
                lblCRName.Text = flexHinbanDummy.Item(1, 31)   'CRName取得(ND)

                lblLVMainPN.Text = flexHinbanDummy.Item(1, 32)   'LVMainPN取得(ND)
                '------------------------------------------------------------------------------------------

                lblDuct.Visible = False
                cmdDuctCalc.Visible = False
                cmdDuctDel.Visible = False
                chkWire.Visible = False

            End If
        End If

        ' At this point intKikiFlg is the value from GetKikiFlg_N above, or 0 when that block was
        ' skipped. The kitchen check further down may see a different flag after it is reloaded
        ' from the masters.
        If IsQhi_Ten(intKikiFlg) = 1 Then  'キッチン用

            intQhi = 0
            If gintHinbanSw = 0 Then
                intQhi = CLngSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 42))
                '↑区分をとっている
            End If
            If gintHinbanSw = 1 Then
                intQhi = CLngSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, 23))
                '↑区分をとっている
            End If

            ' Any division code below 10 is replaced by 10001000 before it is stored in
            ' cmdQhiBu.Tag for the kitchen button to use.
            If intQhi < 10 Then
                intQhi = 10001000
            End If

            Me.cmdQhiBu.Tag = intQhi

        End If

        ' The edit boxes start from the first two labels. txtHinban_0 is replaced by the master
        ' MainPN below when one is found, and the rest of the handler tests txtHinban_0 to decide
        ' whether a part number exists.
        txtHinban_0.Text = lblHinban(0).Text
        txtHinban_1.Text = lblHinban(1).Text
        If Trim(txtHinban_0.Text) <> "" Then
            ' The device type and flag from the grid (columns 40/55 or 19/33) are only starting
            ' values. A matching MstHinS0New row overwrites both.
            If gintHinbanSw = 0 Then
                intKikiType = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 40))    '機器種類
                intKikiFlg = CLngSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 55))   '機器フラグ
            Else
                If gintHinbanSw = 1 Then
                    intKikiType = CIntSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, 19))    '機器種類
                    intKikiFlg = CLngSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, 33))   '機器フラグ
                End If
            End If

            strHinban = lblHinban(0).Text

            Dim strMainPn As String
            Dim strCrMainPn As String
            Dim strHDType As String
            Dim strLVType As String

            strMainPn = ""
            strCrMainPn = ""
            strHDType = ""
            strLVType = ""
            '-------------------------------------------------
            '本体記号から品番マスタ（本体）を検索し、MainPNを求める
            '-------------------------------------------------
            gcmdMst.CommandText = "select * from MstHin0New WHERE Hinban='" & Replace(strHinban, "'", "''") & "' ORDER BY Hinban"
            ' Looks up the model code from the part number in MstHin0New. If no row is found,
            ' strMainPn stays empty and the whole master-driven block below is skipped.
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then

            Else
                Do While gdbRDMst.Read
                    strMainPn = gdbRDMst("MainPN").ToString '品名ＰＮを求める
                    Exit Do
                Loop
            End If

            gdbRDMst.Close()

            '-------------------------------------------------
            '品名PNから品番マスタ(本体形名)を検索、crtype,CRMainPN,LVTypeを求める
            '-------------------------------------------------
            If strMainPn <> "" Then

                ' The model code becomes the PN label and the text in the first edit box.
                lblHinbanPN.Text = strMainPn

                txtHinban_0.Text = lblHinbanPN.Text

                ' Only the first MstHinS0New row for the model code is used.
                gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN='" & Replace(strMainPn, "'", "''") & "' ORDER BY MainPN"
                gdbRDMst = gcmdMst.ExecuteReader
                If gdbRDMst.HasRows = False Then

                Else
                    Do While gdbRDMst.Read

                        lblCRType.Text = gdbRDMst("CRType").ToString

                        lblCRName.Text = ""
                        If gdbRDMst("CRType").ToString <> "" Then
                            ' When the row has a CRType, the colour suffix is everything in the
                            ' part number after the first MainPN.Length characters. Example: part
                            ' "X100W" with MainPN "X100" gives "W". The louvre code at 517 is
                            ' derived the same way when LVType is non-empty.
                            If strHinban.IndexOf(strMainPn) > -1 Then
                                lblCRName.Text = strHinban.Substring(strMainPn.Length, strHinban.Length - strMainPn.Length)
                            End If
                        End If

                        lblLVMainPN.Text = ""
                        If gdbRDMst("LVType").ToString <> "" Then
                            If strHinban.IndexOf(strMainPn) > -1 Then
                                lblLVMainPN.Text = strHinban.Substring(strMainPn.Length, strHinban.Length - strMainPn.Length)
                            End If
                        End If

                        ' The colour and louvre buttons are shown only when the master row has a
                        ' CRType or LVType. The louvre button is set again further down from
                        ' lblLVMainPN.
                        If gdbRDMst("CRType").ToString <> "" Then
                            cmdColor.Visible = True
                        Else
                            cmdColor.Visible = False
                        End If
                        lblCRType.Text = gdbRDMst("CRType").ToString


                        If gdbRDMst("LVType").ToString <> "" Then
                            cmdLouver.Visible = True
                        Else
                            cmdLouver.Visible = False
                        End If

                        ' HDType is kept in lblHinban(1).Tag, and the Hontai button enabling
                        ' further down reads it back. The device flag and type are replaced by the
                        ' master's KikiFlg_N and the type GetKikiType derives from it.
                        lblHinban(1).Tag = gdbRDMst("HDType").ToString
                        intKikiFlg = gdbRDMst("KikiFlg_N").ToString
                        intKikiType = GetKikiType(intKikiFlg)

                        Exit Do
                    Loop
                End If

                gdbRDMst.Close()

                ' For the natural-ventilation kind, the louvre code comes from the grid instead
                ' (column 54 or 32), overriding the suffix derived above. The louvre display is
                ' then refreshed.
                If IsSizen_Ten(GetKikiFlg_N(strMainPn)) = 1 Then
                    If gintHinbanSw = 0 Then
                        lblLVMainPN.Text = frmMain.flexSelect.Item(frmMain.flexSelect.Row, 54)   'LV取得()
                    Else
                        If gintHinbanSw = 1 Then
                            lblLVMainPN.Text = frmMain.flexOther.Item(frmMain.flexOther.Row, 32)   'LV取得()
                        End If
                    End If
                    SetLouverDisp()
                End If

                '------------------------------------------------------------------------------------------
                For intCol = 0 To lstKikiType.Items.Count - 1
                    ' lstKikiType runs parallel to cboKikiSyu, so the index of the matching type
                    ' code is used as the combo index.
                    If lstKikiType.Items.Item(intCol) = intKikiType Then
                        cboKikiSyu.SelectedIndex = intCol
                        Exit For
                    End If
                Next

                strKikiSyu = ""
                Dim intUnitTari As Short
                intAA = 0
                intBB = 0
                intCC = 0
                intUnitTari = 0
                ' Splits the flag into three decimal groups. "/" gives a Double that is rounded on
                ' assignment to Short. Example: 20305 gives 2, (20305 - 20000) / 100 = 3.05 → 3,
                ' and 20305 - 20000 - 300 = 5.
                intAA = intKikiFlg / 10000
                intBB = (intKikiFlg - intAA * 10000) / 100
                intCC = intKikiFlg - (intAA * 10000) - (intBB * 100)

                ' Node 1 is used for flexSelect rows and node 2 for flexOther rows in the
                ' display-list query below.
                If gintHinbanSw = 0 Then
                    intUnitTari = 1
                Else
                    intUnitTari = 2
                End If

                ' Plan group 1 uses the PES connection and any other group the SP connection. The
                ' assignment stays on the shared command after this handler.
                If L_W.PlanGroupNo = 1 Then
                    gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                Else
                    gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                End If
                gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND WHERE GroupNo=" & L_W.PlanGroupNo & " AND Node=" & intUnitTari & " AND KikiFlg_N='" & intKikiFlg & "'"

                gcmdMstHinAuto.CommandText &= " Order by Node,RecNo"

                gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader

                Do While gdbRDMstHinAuto.Read
                    If IsDBNull(gdbRDMstHinAuto("NodeName")) Then
                        strKikiSyu = ""
                    Else
                        strKikiSyu = gdbRDMstHinAuto("NodeName")
                    End If

                    ' When the query returns a row, the combo selection from the type code above
                    ' is discarded. It is reselected by matching NodeName against the combo texts,
                    ' so a null or unmatched NodeName leaves no selection. With no row, the
                    ' earlier selection stands.
                    cboKikiSyu.SelectedIndex = -1
                    If strKikiSyu <> "" Then
                        For intCol = 0 To cboKikiSyu.Items.Count - 1
                            If cboKikiSyu.Items.Item(intCol) = strKikiSyu Then
                                cboKikiSyu.SelectedIndex = intCol
                                Exit For
                            End If
                        Next
                    End If

                    Exit Do
                Loop
                gdbRDMstHinAuto.Close()
                '------------------------------------------------------------------------------------------
                strKikiSyu = ""
                ' The colour name is looked up only when a colour suffix was derived. Otherwise,
                ' or when CRName is null, lblColor is cleared.
                If lblCRName.Text <> "" Then
                    '形名に色が含まれている
                    strCrMainPn = lblCRName.Text

                    gcmdMst.CommandText = "select * from MstHinS7 WHERE CRType='" & Replace(lblCRType.Text, "'", "''") & "' AND CRMainPN='" & Replace(lblCRName.Text, "'", "''") & "' Order by CRType"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        If IsDBNull(gdbRDMst("CRName")) = False Then
                            strKikiSyu = gdbRDMst("CRName").ToString
                        End If
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If
                lblColor.Text = strKikiSyu

                '-----------------------------------------
                'フードの場合鋼板色のボタンを一旦使用不能にする
                '-----------------------------------------

                For intCol = 0 To 2
                    ' All three body buttons are disabled first, then re-enabled only for
                    ' non-blank part-number labels. Button 1 is also enabled when an HDType was
                    ' stored in its label's Tag.
                    cmdHontai(intCol).Enabled = False
                Next

                For intCol = 0 To 2
                    If Trim(lblHinban(intCol).Text) <> "" Then
                        cmdHontai(intCol).Enabled = True
                    End If
                Next
                If Trim(CStr(lblHinban(1).Tag)) <> "" Then
                    cmdHontai(1).Enabled = True
                End If

                '------------------------------------------------------------------------------------------
                'DuctSyuに必要なデータをセット
                If IsSizen_Ten(intKikiFlg) = 1 Then
                    ' The duct-type button shows only for the natural-ventilation kind, judged by
                    ' the flag reloaded from the master.
                    cmdDuctSyu.Visible = True
                Else
                    cmdDuctSyu.Visible = False
                End If

                Dim strShape As String
                strShape = GetKikiShapeNo(intKikiFlg)

                cmdDuctExten.Visible = False
                ' Shape S3 always offers the extension button. K3 and K4 offer it only for
                ' flexOther rows, and every other shape hides it.
                If strShape = "S3" Then
                    cmdDuctExten.Visible = True
                ElseIf strShape = "K3" OrElse strShape = "K4" Then
                    '可変タイプの場合不要
                    If gintHinbanSw = 1 Then
                        cmdDuctExten.Visible = True
                    End If
                End If

                ' The extension button's Tag becomes 1 only when it is visible and the division
                ' column (42 for flexSelect, 23 for flexOther) holds 2. Otherwise it stays 0.
                cmdDuctExten.Tag = 0
                If cmdDuctExten.Visible = True Then
                    If gintHinbanSw = 0 Then
                        If CLngSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 42)) = 2 Then       '拡張区分
                            '初期:未設定
                            cmdDuctExten.Tag = 1
                        End If
                    Else
                        If CLngSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, 23)) = 2 Then       '拡張区分
                            '初期:未設定
                            cmdDuctExten.Tag = 1
                        End If
                    End If
                End If
                '------------------------------------------------------------------------------------------
                'DuctSyuに必要なデータをセット END
                '------------------------------------------------------------------------------------------
            End If

            ' Errors from reading the room cells, such as an out-of-range column, are ignored so
            ' the dialog still opens.
            On Error Resume Next
            If gintHinbanSw = 0 Then
                lblRoomName.Text = frmMain.flexSelect.GetData(frmMain.flexSelect.Row, 2)
                cboRoomType.Text = frmMain.flexSelect.GetData(frmMain.flexSelect.Row, 3)
            Else
                lblRoomName.Text = frmMain.flexOther.GetData(frmMain.flexOther.Row, 1)
                cboRoomType.Text = frmMain.flexOther.GetData(frmMain.flexOther.Row, 2)
            End If
            On Error GoTo 0
        Else

            ' Without a part number, a default device type is chosen from the room type in column
            ' 3. These loops bound intCol by lstKikiType's count but index cboKikiSyu, relying on
            ' the two lists having the same length.
            If gintHinbanSw = 0 Then
                strW = frmMain.flexSelect.Item(frmMain.flexSelect.Row, 3)
                Select Case strW
                    ' For these room types, and for "居室(給気)" when column 0 is "個別", the default
                    ' comes from intKikiFlgAuto, matched against the type codes. With the value
                    ' 22, for example, the combo moves to the entry whose lstKikiType item is 22.
                    Case "個室", "通気なし", "個別"
                        cboKikiSyu.SelectedIndex = -1
                        For intCol = 0 To lstKikiType.Items.Count - 1
                            If lstKikiType.Items.Item(intCol) = intKikiFlgAuto Then
                                cboKikiSyu.SelectedIndex = intCol
                                Exit For
                            End If
                        Next
                    Case "居室(給気)"
                        If frmMain.flexSelect.Item(frmMain.flexSelect.Row, 0) = "個別" Then
                            cboKikiSyu.SelectedIndex = -1
                            For intCol = 0 To lstKikiType.Items.Count - 1
                                If lstKikiType.Items.Item(intCol) = intKikiFlgAuto Then
                                    cboKikiSyu.SelectedIndex = intCol
                                    Exit For
                                End If
                            Next
                        Else
                            cboKikiSyu.SelectedIndex = -1
                            For intCol = 0 To lstKikiType.Items.Count - 1
                                If cboKikiSyu.Items.Item(intCol) = "自然給気口" Then
                                    cboKikiSyu.SelectedIndex = intCol
                                    Exit For
                                End If
                            Next
                        End If
                    Case "共用室", "通気あり"
                        cboKikiSyu.SelectedIndex = -1
                        For intCol = 0 To lstKikiType.Items.Count - 1
                            If cboKikiSyu.Items.Item(intCol) = "給気パイプファン" Then
                                cboKikiSyu.SelectedIndex = intCol
                                Exit For
                            End If
                        Next

                    Case "トイレ", "洗面所", "階段ホール"
                        cboKikiSyu.SelectedIndex = -1
                        For intCol = 0 To lstKikiType.Items.Count - 1
                            If cboKikiSyu.Items.Item(intCol) = "排気パイプファン" Then
                                cboKikiSyu.SelectedIndex = intCol
                                Exit For
                            End If
                        Next

                    Case "トイレ(排気)", "洗面所(排気)", "廊下(排気)"
                        cboKikiSyu.SelectedIndex = -1
                        For intCol = 0 To lstKikiType.Items.Count - 1
                            If cboKikiSyu.Items.Item(intCol) = "排気パイプファン" Then
                                cboKikiSyu.SelectedIndex = intCol
                                Exit For
                            End If
                        Next

                    Case "浴室", "浴室(排気)"
                        cboKikiSyu.SelectedIndex = -1
                        For intCol = 0 To lstKikiType.Items.Count - 1
                            If cboKikiSyu.Items.Item(intCol) = "バス乾" Then
                                cboKikiSyu.SelectedIndex = intCol
                                Exit For
                            End If
                        Next
                    Case "台所", "レンジ(排気)"
                        cboKikiSyu.SelectedIndex = -1
                        For intCol = 0 To lstKikiType.Items.Count - 1
                            If cboKikiSyu.Items.Item(intCol) = "レンジフード" Then
                                cboKikiSyu.SelectedIndex = intCol
                                Exit For
                            End If
                        Next
                    Case "その他", "その他(排気)"
                        cboKikiSyu.SelectedIndex = -1
                        For intCol = 0 To lstKikiType.Items.Count - 1
                            If cboKikiSyu.Items.Item(intCol) = "排気パイプファン" Then
                                cboKikiSyu.SelectedIndex = intCol
                                Exit For
                            End If
                        Next
                    ' "機器設定なし" closes the dialog immediately, skipping the remaining setup and the
                    ' Tag change at the end.
                    Case "機器設定なし"
                        Me.Close()
                        Exit Sub
                    Case Else
                        cboKikiSyu.SelectedIndex = -1
                        For intCol = 0 To lstKikiType.Items.Count - 1
                            If cboKikiSyu.Items.Item(intCol) = "(未指定)" Then
                                cboKikiSyu.SelectedIndex = intCol
                                Exit For
                            End If
                        Next
                End Select
                On Error Resume Next
                lblRoomName.Text = frmMain.flexSelect.GetData(frmMain.flexSelect.Row, 2)
                cboRoomType.Text = frmMain.flexSelect.GetData(frmMain.flexSelect.Row, 3)
                On Error GoTo 0
            Else
                If gintHinbanSw = 1 Then
                    ' Error suppression covers the room reads and the whole Select below for
                    ' flexOther rows. Here the room type comes from column 2, and any unlisted
                    ' type defaults to the exhaust pipe fan.
                    On Error Resume Next
                    lblRoomName.Text = frmMain.flexOther.GetData(frmMain.flexOther.Row, 1)
                    cboRoomType.Text = frmMain.flexOther.GetData(frmMain.flexOther.Row, 2)
                    strStr(0) = frmMain.flexOther.GetData(frmMain.flexOther.Row, 2)
                    Select Case strStr(0)
                        Case "トイレ", "洗面所", "階段ホール"
                            cboKikiSyu.SelectedIndex = -1
                            For intCol = 0 To lstKikiType.Items.Count - 1
                                If cboKikiSyu.Items.Item(intCol) = "排気パイプファン" Then
                                    cboKikiSyu.SelectedIndex = intCol
                                    Exit For
                                End If
                            Next

                        Case "トイレ(排気)", "洗面所(排気)", "廊下(排気)"
                            cboKikiSyu.SelectedIndex = -1
                            For intCol = 0 To lstKikiType.Items.Count - 1
                                If cboKikiSyu.Items.Item(intCol) = "排気パイプファン" Then
                                    cboKikiSyu.SelectedIndex = intCol
                                    Exit For
                                End If
                            Next

                        Case "浴室", "浴室(排気)"
                            cboKikiSyu.SelectedIndex = -1
                            For intCol = 0 To lstKikiType.Items.Count - 1
                                If cboKikiSyu.Items.Item(intCol) = "バス乾" Then
                                    cboKikiSyu.SelectedIndex = intCol
                                    Exit For
                                End If
                            Next
                        Case "台所", "レンジ(排気)"
                            cboKikiSyu.SelectedIndex = -1
                            For intCol = 0 To lstKikiType.Items.Count - 1
                                If cboKikiSyu.Items.Item(intCol) = "レンジフード" Then
                                    cboKikiSyu.SelectedIndex = intCol
                                    Exit For
                                End If
                            Next
                        Case "その他", "その他(排気)"
                            cboKikiSyu.SelectedIndex = -1
                            For intCol = 0 To lstKikiType.Items.Count - 1
                                If cboKikiSyu.Items.Item(intCol) = "排気パイプファン" Then
                                    cboKikiSyu.SelectedIndex = intCol
                                    Exit For
                                End If
                            Next
                        Case "居室(給気)"
                            cboKikiSyu.SelectedIndex = -1
                            For intCol = 0 To lstKikiType.Items.Count - 1
                                If cboKikiSyu.Items.Item(intCol) = "自然給気口" Then
                                    cboKikiSyu.SelectedIndex = intCol
                                    Exit For
                                End If
                            Next
                        Case Else
                            cboKikiSyu.SelectedIndex = -1
                            For intCol = 0 To lstKikiType.Items.Count - 1
                                If cboKikiSyu.Items.Item(intCol) = "排気パイプファン" Then
                                    cboKikiSyu.SelectedIndex = intCol
                                    Exit For
                                End If
                            Next
                    End Select
                    On Error GoTo 0
                    '------------------------------------------------------------------------------------------

                End If
            End If
        End If


        ' For flexOther rows, the duct-type button is also shown for the listed type codes. Code
        ' 13 needs the flag from the parallel lstKikiFlg_N entry to pass IsKityou_Ten. Other codes
        ' leave the button as set above.
        If gintHinbanSw = 1 Then
            If cboKikiSyu.SelectedIndex <> -1 Then
                Dim intKikiFlgSel As Integer = CLngSafty(lstKikiFlg_N.Items.Item(cboKikiSyu.SelectedIndex))
                Select Case CIntSafty(lstKikiType.Items.Item(cboKikiSyu.SelectedIndex))

                    Case 5, 51 '風向(詳細)
                        cmdDuctSyu.Visible = True
                    Case 6, 62, 63
                        cmdDuctSyu.Visible = True
                    Case 8, 81
                        cmdDuctSyu.Visible = True
                    Case 10
                        cmdDuctSyu.Visible = True
                    Case 13
                        If IsKityou_Ten(intKikiFlgSel) = 1 Then
                            cmdDuctSyu.Visible = True
                        End If
                    Case 7, 9, 11, 12
                    Case Else
                End Select
            End If

        End If
        '-----------------------------------------------------------------------------------------------------------------------
        Dim intOldData As Integer

        ' Stores per-unit airflow in each flow label's Tag so that a change of unit count can
        ' rescale it. Example: exhaust 60 with 2 units stores 30. A count of 0 stores 0 in all
        ' three Tags and shows one unit instead.
        intOldData = CIntSafty(lblDaisu.Text)   '台数由来

        '台数由来
        If intOldData = 0 Then
            lblQOut.Tag = 0
            lblQ.Tag = 0
            lblQIn.Tag = 0
            lblDaisu.Text = "1"
        Else
            lblQOut.Tag = CSngSafty(lblQOut.Text) / CIntSafty(lblDaisu.Text)
            lblQ.Tag = CSngSafty(lblQ.Text) / CIntSafty(lblDaisu.Text)
            lblQIn.Tag = CSngSafty(lblQIn.Text) / CIntSafty(lblDaisu.Text)
        End If
        '-----------------------------------------------------------------------------------------------------------------------

        If CIntSafty(lblDaisu.Text) = 0 Then
            ' The spinner never starts below 1, because a zero count maps to 1.
            NumDai.Value = 1
        Else
            NumDai.Value = CIntSafty(lblDaisu.Text)


        End If

        '-----------------------------------------------------------------------------------------------------------------------

        For intCol = 0 To 2
            ' Picture file paths are resolved for the three part-number labels, reusing strStr for
            ' the results.
            strStr(intCol) = SetPicFile(Me.lblHinban(intCol).Text)
        Next

        For intCol = 0 To 2
            ' Load errors are ignored per picture, and an empty path clears the bitmap instead of
            ' loading.
            On Error Resume Next
            If strStr(intCol) = "" Then
                leadHinban(intCol).Bitmap = 0
            Else
                leadHinban(intCol).Load(strStr(intCol), 24, 1, 1)
            End If
            On Error GoTo 0
        Next

        strSQL = ""
        strW = Trim(lblHinban(0).Text)
        ' mintKikiFlg receives the device type, not the flag.
        mintKikiFlg = intKikiType

        ' The louvre button's visibility is decided again from the louvre label, overriding the
        ' choice made from LVType above.
        If lblLVMainPN.Text <> "" Then
            cmdLouver.Visible = True
        Else
            cmdLouver.Visible = False
        End If

        ' The kitchen button is shown from the latest flag: the master value when a part number
        ' was found, otherwise the one computed near the top.
        If IsQhi_Ten(intKikiFlg) = 1 Then  'キッチン用 18/01/08
            cmdQhiBu.Visible = True
        Else
            cmdQhiBu.Visible = False
        End If

        '------------------------------------------------------------------------------------------
        intKikiFlgAutoAcc = 0
        ' Classifies the device type for duct calculation: 0 means none, 1 means calculable, 2 is
        ' used only for type 4, and 3 is set below for a body with a grille. Types 1, 91, 9, 11
        ' and 12 leave 0, and type 13 becomes 1 only when IsKityou_Ten passes.
        Select Case intKikiType
            Case 1

            Case 2, 3, 7
                intKikiFlgAutoAcc = 0
            Case 4
                intKikiFlgAutoAcc = 2
            Case 5, 51, 6, 62, 63, 8, 81, 10, 26, 41   '給気口・トイレ・台所
                intKikiFlgAutoAcc = 1
            Case 13
                If IsKityou_Ten(intKikiFlg) = 1 Then
                    intKikiFlgAutoAcc = 1
                End If
            Case 91

            Case 9, 11, 12

            Case Else
                intKikiFlgAutoAcc = 0
        End Select


        ' flexOther rows never offer duct calculation from this classification. A flexSelect row
        ' whose combo shows "レンジフード" is forced to 1 whatever its type.
        If gintHinbanSw = 1 Then
            intKikiFlgAutoAcc = 0
        End If
        '------------------------------------------------------------------------------------------
        If gintHinbanSw = 0 Then
            If cboKikiSyu.SelectedIndex <> -1 Then
                If cboKikiSyu.Items.Item(cboKikiSyu.SelectedIndex) = "レンジフード" Then
                    intKikiFlgAutoAcc = 1 'フード用
                End If
            End If
        End If


        '------------------------------------------------------------------------------------------
        '本体区分の品番で検索
        strHinban = Trim(lblHinbanPN.Text)
        ' For class 1, the body table is read by model code. A grille count above 0 upgrades the
        ' class to 3 and loads the maximum and size. intAA, intBB and intCC are reused for the
        ' grille and notch fields here.
        If intKikiFlgAutoAcc = 1 Then

            intAA = 0

            gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strHinban, "'", "''") & "' Order by MainPN"
            gdbRDMst = gcmdMst.ExecuteReader
            Do While gdbRDMst.Read
                ' Direct field reads with no null test, unlike the second read below.
                intAA = gdbRDMst("grille")
                intBB = gdbRDMst("notch")
                intCC = gdbRDMst("notchtype")
                Exit Do
            Loop
            gdbRDMst.Close()


            If intAA > 0 Then
                intKikiFlgAutoAcc = 3
                gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strHinban, "'", "''") & "' Order by MainPN"
                gdbRDMst = gcmdMst.ExecuteReader
                If gdbRDMst.HasRows = False Then

                Else
                    Do While gdbRDMst.Read
                        If IsDBNull(gdbRDMst("RA_Max")) = False Then
                            intAA = gdbRDMst("RA_Max")
                        End If
                        If IsDBNull(gdbRDMst("RA1_SizeP")) = False Then
                            mintRASizeP = gdbRDMst("RA1_SizeP")
                        End If

                        ' The return-air pair (RA_Max, RA1_SizeP) is tried first. When the size
                        ' ends up 0, the supply-air pair is used. A null size leaves mintRASizeP
                        ' with its previous value.
                        If mintRASizeP = 0 Then
                            If IsDBNull(gdbRDMst("SA_Max")) = False Then
                                intAA = gdbRDMst("SA_Max")
                            End If
                            If IsDBNull(gdbRDMst("SA1_SizeP")) = False Then
                                mintRASizeP = gdbRDMst("SA1_SizeP")
                            End If
                        End If
                        Exit Do
                    Loop
                End If
                gdbRDMst.Close()
            End If
        End If


        ' The calculate button is hidden for class 0. Class 2 shows it only in eco mode for
        ' customers other than 1, and classes 1 and 3 always show it.
        If intKikiFlgAutoAcc = 0 Then

            cmdDuctCalc.Visible = False
            lblDuct.Visible = False
        Else
            If intKikiFlgAutoAcc = 2 Then
                If gIni.intEcoMode = 1 Then
                    If gIni.intCustomer = 1 Then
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
        End If

        '-------------------------------------------

        If Trim(lblHinban(0).Text) = "" Then
            ' With no part number, focus goes to the selection button.
            cmdSentei.Focus()
        End If

        If Trim(txtHinban_0.Text) <> "" Then
            '**************************************************************
            'sw
            '**************************************************************
            If gintHinbanSw = 0 Then
                ' With a part number, the SW box is checked when the SW division column (31 or 14)
                ' holds 0, and unchecked for any other value.
                intSwKbn = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 31))  'SW区分
            Else
                If gintHinbanSw = 1 Then
                    intSwKbn = CIntSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, 14))  'SW区分
                End If
            End If

            '-----------------------------------------------------
            If intSwKbn = 0 Then
                chkSw.Checked = True
            Else
                chkSw.Checked = False
            End If
            '-----------------------------------------------------
        Else
            '-----------------------------------------------------
            If gintHinbanSw = 1 Then

                ' Without a part number, the default comes from KikiBaseFlgNew(0).SWFlg, read
                ' differently per grid. flexOther checks for 1 and 2, flexSelect for 1 and 3.
                ' Values outside 0–3 leave the box as it was.
                Select Case KikiBaseFlgNew(0).SWFlg
                    Case 1, 2
                        chkSw.Checked = True
                    Case 0, 3
                        chkSw.Checked = False
                End Select
            Else
                Select Case KikiBaseFlgNew(0).SWFlg
                    Case 1, 3
                        chkSw.Checked = True
                    Case 0, 2
                        chkSw.Checked = False
                End Select
            End If
            '-----------------------------------------------------
        End If

        '**************************************************************
        cboRoomType.Enabled = False

        If Trim(lblHinban(0).Text) <> "" Then

            ' The list refresh and the count reset run only when the duct label is hidden, so a
            ' calculated duct keeps its displayed values.
            If lblDuct.Visible = True Then

            Else


                GetItiran_Rev()
                If CIntSafty(lblDaisu.Text) = 0 Then
                    NumDai.Value = 1
                Else
                    NumDai.Value = CIntSafty(lblDaisu.Text)
                End If


            End If
        End If
        '--台数２取得
        If Trim(lblHinban(1).Text) <> "" Then
            ' getVBFlg's result selects the VB combo directly. The value 3 picks the last entry
            ' whatever the combo's length.
            intQhi = getVBFlg(Trim(lblHinban(1).Text))
            If intQhi = 3 Then
                cboFYVB.SelectedIndex = cboFYVB.Items.Count - 1
            Else
                cboFYVB.SelectedIndex = intQhi
            End If
        End If

        If Trim(txtHinban_0.Text) <> "" Then
            ' The device-type list is loaded for the current plan group and flag. If that leaves
            ' no selection outside group 1, the PES list box is checked and the general group 1 is
            ' tried instead.
            KikiSyu_Set(L_W.PlanGroupNo, intKikiFlg)
        End If

        If Trim(txtHinban_0.Text) <> "" And cboKikiSyu.SelectedIndex = -1 Then
            '品番候補一覧より「一般」より検索した場合(SP->PESへのデータ登録)
            If L_W.PlanGroupNo <> 1 Then
                chkKikiListPes.Checked = True
                KikiSyu_Set(1, intKikiFlg)
            End If
        End If


        ' Marks the form as initialised, so later Activated events exit at the top.
        Me.Tag = "START"

    End Sub

End Class
