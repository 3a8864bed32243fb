' Writes the product choice made on this form into the calling screen's grid. It checks the
' selected product numbers against the master tables and the duct-pipe tables, then copies the
' values into the current row of frmMain.flexSelect when gintHinbanSw is 0, or of
' frmMain.flexOther when it is 1. The data comes from the form's labels and from the selected row
' of flexHinban. It uses globally shared commands and data readers, and each reader is closed
' before its command runs again. The user can stop the flow at a confirmation prompt, or it can be
' sent to the duct-calculation screen. In those cases the grids are left unchanged.
Imports C1.Win.C1FlexGrid

Partial Friend Class frmHinban
    Inherits System.Windows.Forms.Form

#Region "適用処理"
    ''' <summary>
    ''' Returns True only when every step runs to the end. An early exit returns the False set
    ''' below: a missing hood number, a declined switch prompt, or a jump to duct calculation. In
    ''' those cases no grid cell of frmMain has been written yet. Table rows in tblDuctPipe are
    ''' deleted only after all of those exit points have passed.
    ''' </summary>
    Private Function ApplyData() As Boolean

        Dim i As Short
        Dim MainPN As String
        Dim wPN As String

        Dim intKikiFlg_N As Integer
        Dim intHzsa As Short
        Dim intLocation As Short

        Dim strMainPN As String
        Dim strSubPN As String

        Dim strHinmei As String
        Dim intF As Integer

        Dim intSW_ONOFF As Short
        Dim intGroupNo As Short

        Dim intKikiFlg_N_M As Integer
        Dim intKikiFlg_N_Make As Integer

        '追加 2013/10/07
        Dim intDelFlg As Short
        Dim DeleteItem As Short
        Dim intRoomID As Short
        Dim intRoomIDSub As Short

        Dim intRow As Short
        Dim intNo As Short
        Dim intFindRow As Short
        Dim lngHinQOut As Single
        Dim lngHinQIn As Single
        Dim intDaisu2 As Short

        Dim sngPow As Single
        Dim sngW As Single
        Dim intNotch As Short
        Dim intSubNo As Short

        ' Per-unit counts from MstHinS0New, HDNum and SWNum. They stay 0 when the main number is
        ' blank, when no master row matches, or when the columns are null. A 0 here makes every
        ' count derived from them below equal 0.
        Dim txtHNum As Short
        Dim txtSWNum As Short
        Dim intDaisu_Max As Short

        ApplyData = False

        If Trim(lblHinban(0).Text) = "" Then
        Else
            '母系品番の台数を取得
            gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(Trim(lblHinbanPN.Text), "'", "''") & "'"
            gdbRDMst = gcmdMst.ExecuteReader()
            If Not (gdbRDMst.HasRows) Then
            Else
                Do While gdbRDMst.Read

                    If Not IsDBNull(gdbRDMst("HDNum")) Then
                        txtHNum = CIntSafty(gdbRDMst("HDNum"))
                    End If

                    If Not IsDBNull(gdbRDMst("SWNum")) Then
                        txtSWNum = CIntSafty(gdbRDMst("SWNum"))
                    End If

                Loop
            End If
            gdbRDMst.Close()
        End If

        ' Number of units, used later to multiply the per-unit hood and switch counts.
        intDaisu_Max = CIntSafty(lblDaisu.Text)

        ' A main product that carries hoods (HDNum not 0) cannot be applied without a hood number.
        If txtHNum <> 0 Then

            '追加 2015/09/02
            If Trim(lblHinban(1).Text) = "" Then
                MsgBox("フード品番が設定されていません。", MsgBoxStyle.Exclamation, "フード品番変更")
                Exit Function
            End If

        End If

        ' The "no switch" prompt only applies when all of these hold: the plan group is above 1,
        ' the no-switch box is cleared, and the list option is shown and ticked.
        If L_W.PlanGroupNo > 1 Then
            If Not chkSw.Checked Then
                If chkKikiListPes.Visible And chkKikiListPes.Checked Then
                    intKikiFlg_N = GetKikiFlg_N(Trim(lblHinban(0).Text))
                    intGroupNo = L_W.PlanGroupNo
                    intSW_ONOFF = 0
                    gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                    ' Only the first row in Node, RecNo order is used, because of the Exit Do
                    ' below. With no row, intSW_ONOFF stays 0 and no prompt appears.
                    gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND WHERE GroupNo=" & L_W.PlanGroupNo & " AND KikiFlg_N='" & intKikiFlg_N & "' Order by Node,RecNo"
                    gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
                    Do While gdbRDMstHinAuto.Read
                        intSW_ONOFF = CIntSafty(gdbRDMstHinAuto("SW_ONOFF").ToString)
                        Exit Do
                    Loop
                    gdbRDMstHinAuto.Close()
                    If intSW_ONOFF = 1 Then
                        ' DefaultButton2 makes No the default answer. Choosing No aborts the apply
                        ' and puts focus on the checkbox.
                        If MsgBox("「スイッチなし」のチェックがはずれています。" & vbCrLf & "　このまま「適用」処理を続行しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "「スイッチなし」確認") = MsgBoxResult.No Then
                            chkSw.Focus()
                            Exit Function
                        End If
                    End If
                End If
            End If
        End If

        ' lblDuct.Visible marks a duct calculation as attached to this row. The steps below may
        ' hide it, so every later check of lblDuct.Visible sees the result of this block.
        If lblDuct.Visible Then
            ' If the calculation button is hidden, the duct result cannot be kept. It is dropped
            ' without asking.
            If Not cmdDuctCalc.Visible Then
                lblDuct.Visible = False
                cmdDuctDel.Visible = False
            Else
                ' The numbers typed in txtHinban differ from the ones the duct calculation used.
                ' The result is then either recalculated or discarded.
                If Trim(txtHinban(0).Text) <> Trim(lblHinbanPN.Text) Or Trim(txtHinban(1).Text) <> Trim(lblHinban(1).Text) Then
                    If MsgBox("品番が変更されています。" & vbCrLf & "ダクト計算を行いますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Application.Info.Title) = MsgBoxResult.Yes Then
                        cmdDuctCalc_Click(cmdDuctCalc, New System.EventArgs())
                        Exit Function
                    End If
                    ' If the user declines recalculation, a hood whose KikiFlg_N is 143400 still
                    ' forces the duct screen. Any other hood just loses the duct result.
                    intKikiFlg_N_M = GetKikiFlg_N(Trim(lblHinban(1).Text))
                    If intKikiFlg_N_M = 143400 Then
                        MsgBox("ζ 値手入力対応のフードが設定されています。" & vbCrLf & "ダクト計算が必要です。" & vbCrLf & "　　ダクト計算画面に移動します。", MsgBoxStyle.Information, My.Application.Info.Title)
                        cmdDuctCalc_Click(cmdDuctCalc, New System.EventArgs())
                        Exit Function
                    End If
                    If lblDuct.Visible Then
                        lblDuct.Visible = False
                        cmdDuctDel.Visible = False
                    End If
                End If
            End If
        ElseIf gintHinbanSw = 0 Then
            intKikiFlg_N_Make = GetKikiFlg_N(Trim(lblHinban(1).Text))
            If intKikiFlg_N_Make = 143400 Then
                MsgBox("ζ 値手入力対応のフードが設定されています。" & vbCrLf & "ダクト計算が必要です。" & vbCrLf & "　　ダクト計算画面に移動します。", MsgBoxStyle.Information, My.Application.Info.Title)
                cmdDuctCalc_Click(cmdDuctCalc, New System.EventArgs())
                Exit Function
            End If
        End If

        ' KikiFlg_N of the main product. The IsQhi_Ten, IsPaipe_All_In and IsTen_In checks below
        ' all depend on it.
        intKikiFlg_N = GetKikiFlg_N(Trim(lblHinban(0).Text))

        If gintHinbanSw = 0 Then
            If lblDuct.Visible Then
                frmMain.flexSelect(frmMain.flexSelect.Row, 42) = 1
                frmMain.flexSelect(frmMain.flexSelect.Row, 21) = "　○"
            Else
                frmMain.flexSelect(frmMain.flexSelect.Row, 42) = 0
                frmMain.flexSelect(frmMain.flexSelect.Row, 21) = ""
                intDelFlg = 0
                ' Columns 10 and 41 of flexSelect identify the room. Any saved duct-pipe rows are
                ' keyed by them.
                intRoomID = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 10))
                intRoomIDSub = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 41))
                gcmd.CommandText = "SELECT * FROM tblDuctPipe WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
                gdbRD = gcmd.ExecuteReader()
                If Not (gdbRD.HasRows) Then
                    intDelFlg = 0
                Else
                    ' intDelFlg is not reset for each row. A row with the same main number sets it
                    ' to 1. A later row with KikiFlg 9, or an active duct extension, sets it back
                    ' to 0. So the outcome depends on row order.
                    Do While gdbRD.Read
                        ' Errors inside this loop, such as a bad Hinban value, are skipped and the
                        ' flag keeps its value.
                        On Error Resume Next
                        MainPN = GetMainPN(Trim(lblHinban(0).Text))
                        wPN = GetMainPN(gdbRD("Hinban").ToString)
                        If MainPN = wPN Then
                            intDelFlg = 1
                        End If
                        If gdbRD("KikiFlg").ToString = 9 Then
                            intDelFlg = 0
                        End If
                        If cmdDuctExten.Visible And CIntSafty(cmdDuctExten.Tag) = 1 Then
                            intDelFlg = 0
                        End If
                        On Error GoTo 0
                    Loop
                End If
                gdbRD.Close()
                ' Deletes every pipe row of the room, not only the matching ones.
                If intDelFlg = 1 Then
                    gcmd.CommandText = "DELETE FROM tblDuctPipe WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
                    DeleteItem = gcmd.ExecuteNonQuery()
                End If
                ' tblDuctPipeMulti is checked only when tblDuctPipe was not cleared. Here only the
                ' main-number match counts.
                If intDelFlg = 0 Then
                    gcmd.CommandText = "SELECT * FROM tblDuctPipeMulti WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
                    gdbRD = gcmd.ExecuteReader()
                    If Not (gdbRD.HasRows) Then
                        intDelFlg = 0
                    Else
                        Do While gdbRD.Read
                            On Error Resume Next
                            MainPN = GetMainPN(Trim(lblHinban(0).Text))
                            wPN = GetMainPN(gdbRD("Hinban"))
                            If MainPN = wPN Then
                                intDelFlg = 1
                            End If
                            On Error GoTo 0
                        Loop
                    End If
                    gdbRD.Close()
                    If intDelFlg = 1 Then
                        gcmd.CommandText = "DELETE FROM tblDuctPipeMulti WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
                        DeleteItem = gcmd.ExecuteNonQuery()
                    End If
                End If

                intNo = flexHinban.Row
                intDaisu2 = CIntSafty(lblDaisu.Text)
                intFindRow = 0
                ' Airflows are split back to per-unit values to find the matching row in
                ' flexHinban. For example, lblQOut 300.00 with 2 units gives 150, and a row whose
                ' column 1 is 150 is selected.
                lngHinQOut = CSngSafty(lblQOut.Text) / intDaisu2
                lngHinQIn = CSngSafty(lblQIn.Text) / intDaisu2
                ' Row 0 is skipped as the header. Exhaust (column 1) is tested before supply
                ' (column 3). Matching needs exact Single equality, and a zero airflow is never
                ' used for matching.
                For intRow = 1 To flexHinban.Rows.Count - 1
                    If lngHinQOut > 0 Then
                        If Not IsDBNull(flexHinban(intRow, 1)) Then
                            If lngHinQOut = flexHinban(intRow, 1) Then
                                intFindRow = intRow
                                Exit For
                            End If
                        End If
                    End If
                    If lngHinQIn > 0 Then
                        If Not IsDBNull(flexHinban(intRow, 3)) Then
                            If lngHinQIn = flexHinban(intRow, 3) Then
                                intFindRow = intRow
                                Exit For
                            End If
                        End If
                    End If
                Next
                ' With no match, the row already selected in flexHinban stays in use.
                If intFindRow > 0 Then
                    flexHinban.Row = intFindRow
                End If

                ' The labels are rebuilt as per-unit values times units, formatted "0.00". A null
                ' cell gives 0.
                If Not IsDBNull(flexHinban(flexHinban.Row, 1)) Then
                    lblQOut.Text = Format(CSngSafty(flexHinban(flexHinban.Row, 1)) * intDaisu2, "0.00")
                Else
                    lblQOut.Text = 0
                End If
                If Not IsDBNull(flexHinban(flexHinban.Row, 2)) Then
                    ' For products that IsPaipe_All_In or IsTen_In return 1 for, the middle
                    ' airflow in column 2 is forced to 0.
                    If IsPaipe_All_In(intKikiFlg_N) = 1 Then
                        lblQ.Text = 0
                    ElseIf IsTen_In(intKikiFlg_N) = 1 Then
                        lblQ.Text = 0
                    Else
                        lblQ.Text = Format(CSngSafty(flexHinban(flexHinban.Row, 2)) * intDaisu2, "0.00")
                    End If
                Else
                    lblQ.Text = 0
                End If
                If Not IsDBNull(flexHinban(flexHinban.Row, 3)) Then
                    lblQIn.Text = Format(CSngSafty(flexHinban(flexHinban.Row, 3)) * intDaisu2, "0.00")
                Else
                    lblQIn.Text = 0
                End If

                ' A supply-only result (supply above 0, exhaust 0) has no middle airflow.
                If CSngSafty(lblQIn.Text) > 0 And CSngSafty(lblQOut.Text) = 0 Then
                    lblQ.Text = 0
                End If

                ' Recalculated from the airflow labels just set.
                calNeed()
            End If
        End If

        intHzsa = L_W.Hz
        intLocation = L_W.Location

        If CLngSafty(CStr(cmdQhiBu.Tag)) = 0 Then
            cmdQhiBu.Tag = 10001000
        End If

        If gintHinbanSw = 0 Or gintHinbanSw = 1 Then
            Dim intKanrei As Short = 0
            Dim strKanreiPN As String = ""
            ' The cold-region check runs only for Location 0, 1 or 2. These map to the master
            ' columns T1, T2 and T3. Any value other than 1 in the matching column triggers a
            ' warning.
            If intLocation < 3 Then
                intKanrei = 0
                MainPN = GetMainPN(Trim(lblHinban(0).Text))
                gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(MainPN, "'", "''") & "'"
                gdbRDMst = gcmdMst.ExecuteReader()
                If Not (gdbRDMst.HasRows) Then
                Else
                    Do While gdbRDMst.Read
                        Select Case intLocation
                            Case 0
                                If Not (gdbRDMst("T1").ToString = 1) Then
                                    intKanrei = 1
                                    strKanreiPN = Trim(lblHinban(0).Text)
                                    Exit Do
                                End If
                            Case 1
                                If Not (gdbRDMst("T2").ToString = 1) Then
                                    intKanrei = 1
                                    strKanreiPN = Trim(lblHinban(0).Text)
                                    Exit Do
                                End If
                            Case 2
                                If Not (gdbRDMst("T3").ToString = 1) Then
                                    intKanrei = 1
                                    strKanreiPN = Trim(lblHinban(0).Text)
                                    Exit Do
                                End If
                        End Select
                        ' Only the first master row is examined.
                        Exit Do
                    Loop
                End If
                gdbRDMst.Close()
                ' This is a warning only. Applying continues either way.
                If intKanrei = 1 Then
                    MsgBox("寒冷地での使用はしないで下さい。" & vbCrLf & "  " & strKanreiPN, MsgBoxStyle.Exclamation, "機器選定")
                End If
            End If
        End If

        If gintHinbanSw = 0 Then
            ' Row 0 of flexSelect is not a data row, so row 3 is used instead.
            If frmMain.flexSelect.Row = 0 Then
                frmMain.flexSelect.Row = 3
            End If
            frmMain.flexSelect(frmMain.flexSelect.Row, 23) = lblHinban(0).Text
            strHinmei = ""
            ' Each of the three numbers (main, hood, switch) is written with the name and the intF
            ' value that SetHinmeiTanka returns. strHinmei is cleared before each call, so a name
            ' cannot carry over from the previous number.
            SetHinmeiTanka(Trim(lblHinban(0).Text), intF, strHinmei)
            frmMain.flexSelect(frmMain.flexSelect.Row, 22) = strHinmei
            frmMain.flexSelect(frmMain.flexSelect.Row, 37) = intF
            frmMain.flexSelect(frmMain.flexSelect.Row, 26) = lblHinban(1).Text
            strHinmei = ""
            SetHinmeiTanka(Trim(lblHinban(1).Text), intF, strHinmei)
            frmMain.flexSelect(frmMain.flexSelect.Row, 25) = strHinmei
            frmMain.flexSelect(frmMain.flexSelect.Row, 38) = intF
            frmMain.flexSelect(frmMain.flexSelect.Row, 30) = lblHinban(2).Text
            strHinmei = ""
            SetHinmeiTanka(Trim(lblHinban(2).Text), intF, strHinmei)
            frmMain.flexSelect(frmMain.flexSelect.Row, 29) = strHinmei
            frmMain.flexSelect(frmMain.flexSelect.Row, 39) = intF

            ' With no type chosen in the combo, the type (column 40) comes from mintKikiFlg when a
            ' duct result exists. Otherwise it comes from flexHinban columns 18 and 24. With a
            ' type chosen, lstKikiType and lstKikiFlg_N are read at the combo's index, so those
            ' lists must stay in the same order as cboKikiSyu.
            If cboKikiSyu.SelectedIndex = -1 Then
                If lblDuct.Visible Then
                    frmMain.flexSelect(frmMain.flexSelect.Row, 40) = mintKikiFlg
                Else
                    frmMain.flexSelect(frmMain.flexSelect.Row, 40) = flexHinban(flexHinban.Row, 18)
                    frmMain.flexSelect(frmMain.flexSelect.Row, 55) = flexHinban(flexHinban.Row, 24)
                End If
            Else
                frmMain.flexSelect(frmMain.flexSelect.Row, 40) = CIntSafty(lstKikiType.Items(cboKikiSyu.SelectedIndex))
                frmMain.flexSelect(frmMain.flexSelect.Row, 55) = CLngSafty(lstKikiFlg_N.Items(cboKikiSyu.SelectedIndex))
            End If

            If lblDuct.Visible Then
                frmMain.flexSelect(frmMain.flexSelect.Row, 42) = 1
                frmMain.flexSelect(frmMain.flexSelect.Row, 21) = "　○"
            Else
                frmMain.flexSelect(frmMain.flexSelect.Row, 21) = ""
                If IsQhi_Ten(intKikiFlg_N) = 1 Then
                    frmMain.flexSelect(frmMain.flexSelect.Row, 42) = CLngSafty(CStr(cmdQhiBu.Tag))
                    If CLngSafty(CStr(cmdQhiBu.Tag)) = 1000100 Or CLngSafty(CStr(cmdQhiBu.Tag)) = 10001000 Then
                        frmMain.flexSelect(frmMain.flexSelect.Row, 21) = ""
                    Else
                        frmMain.flexSelect.SetData(frmMain.flexSelect.Row, 21, "　○")
                    End If
                Else
                    If cmdDuctExten.Visible And CIntSafty(cmdDuctExten.Tag) = 1 Then
                        frmMain.flexSelect(frmMain.flexSelect.Row, 42) = 2
                        frmMain.flexSelect(frmMain.flexSelect.Row, 21) = "　○"
                    Else
                        frmMain.flexSelect(frmMain.flexSelect.Row, 42) = 0
                    End If
                End If
            End If

            If cboKikiSyu.SelectedIndex = -1 Then
            Else
                ' For type 4, the airflow cell in use is coloured. That is column 18 when there is
                ' supply airflow, otherwise column 16. It is gold with a duct result and white
                ' without one.
                If CIntSafty(lstKikiType.Items(cboKikiSyu.SelectedIndex)) = 4 Then
                    If lblDuct.Visible Then
                        Dim styGold As CellStyle = frmMain.flexSelect.Styles.Add("Gold")
                        styGold.BackColor = Color.Gold
                        Dim rngGold As CellRange
                        If Not (CSngSafty(CStr(lblQIn.Text)) = 0) Then
                            rngGold = frmMain.flexSelect.GetCellRange(frmMain.flexSelect.Row, 18, frmMain.flexSelect.Row, 18)
                        Else
                            rngGold = frmMain.flexSelect.GetCellRange(frmMain.flexSelect.Row, 16, frmMain.flexSelect.Row, 16)
                        End If
                        rngGold.Style = styGold
                    Else
                        Dim styWhite As CellStyle = frmMain.flexSelect.Styles.Add("White")
                        styWhite.BackColor = Color.White
                        Dim rngWhite As CellRange
                        If Not (CSngSafty(CStr(lblQIn.Text)) = 0) Then
                            rngWhite = frmMain.flexSelect.GetCellRange(frmMain.flexSelect.Row, 18, frmMain.flexSelect.Row, 18)
                        Else
                            rngWhite = frmMain.flexSelect.GetCellRange(frmMain.flexSelect.Row, 16, frmMain.flexSelect.Row, 16)
                        End If
                        rngWhite.Style = styWhite
                    End If
                End If
            End If

            frmMain.flexSelect(frmMain.flexSelect.Row, 48) = 2

            ' Notch and notch type come from the duct result labels when present, otherwise from
            ' flexHinban columns 20 and 0.
            If lblDuct.Visible Then
                frmMain.flexSelect(frmMain.flexSelect.Row, 50) = CIntSafty(lblDuctSelectNotch.Text)
                frmMain.flexSelect(frmMain.flexSelect.Row, 51) = lblDuctNotchType.Text
            Else
                frmMain.flexSelect(frmMain.flexSelect.Row, 50) = flexHinban(flexHinban.Row, 20)
                frmMain.flexSelect(frmMain.flexSelect.Row, 51) = flexHinban(flexHinban.Row, 0)
            End If

            sngPow = 0
            sngW = 0
            ' The main number is read back from column 23, just written above. The notch from
            ' flexHinban is replaced by the duct notch when a duct result exists.
            strMainPN = frmMain.flexSelect(frmMain.flexSelect.Row, 23)
            intNotch = flexHinban(flexHinban.Row, 20)
            strSubPN = ""
            intSubNo = 0
            If lblDuct.Visible Then
                intNotch = CIntSafty(lblDuctSelectNotch.Text)
            End If
            ' Fills sngPow and sngW from the spec master. sngPow goes to column 34 and sngW to
            ' column 35, rounded to whole units.
            GetPow_MstHinSPEC(strMainPN, intNotch, strSubPN, intSubNo, sngPow, sngW, 100)
            frmMain.flexSelect(frmMain.flexSelect.Row, 34) = sngPow
            frmMain.flexSelect(frmMain.flexSelect.Row, 35) = Format(sngW, "0")
            frmMain.flexSelect(frmMain.flexSelect.Row, 52) = lblHinbanPN.Text
            frmMain.flexSelect(frmMain.flexSelect.Row, 53) = lblCRName.Text
            frmMain.flexSelect(frmMain.flexSelect.Row, 54) = lblLVMainPN.Text
        ElseIf gintHinbanSw = 1 Then
            ' flexOther uses row 1 when no row is selected.
            If frmMain.flexOther.Row = 0 Then
                frmMain.flexOther.Row = 1
            End If
            frmMain.flexOther(frmMain.flexOther.Row, 6) = lblHinban(0).Text
            strHinmei = ""
            SetHinmeiTanka(Trim(lblHinban(0).Text), intF, strHinmei)
            frmMain.flexOther(frmMain.flexOther.Row, 5) = strHinmei
            frmMain.flexOther(frmMain.flexOther.Row, 16) = intF
            frmMain.flexOther(frmMain.flexOther.Row, 9) = lblHinban(1).Text
            strHinmei = ""
            SetHinmeiTanka(Trim(lblHinban(1).Text), intF, strHinmei)
            frmMain.flexOther(frmMain.flexOther.Row, 8) = strHinmei
            frmMain.flexOther(frmMain.flexOther.Row, 17) = intF
            frmMain.flexOther(frmMain.flexOther.Row, 13) = lblHinban(2).Text
            strHinmei = ""
            SetHinmeiTanka(Trim(lblHinban(2).Text), intF, strHinmei)
            frmMain.flexOther(frmMain.flexOther.Row, 12) = strHinmei
            frmMain.flexOther(frmMain.flexOther.Row, 18) = intF
            ' Columns 7, 10 and 14 get grid values here but are overwritten by unit-based counts
            ' below.
            frmMain.flexOther(frmMain.flexOther.Row, 7) = flexHinban(flexHinban.Row, 6)
            frmMain.flexOther(frmMain.flexOther.Row, 10) = flexHinban(flexHinban.Row, 9)
            frmMain.flexOther(frmMain.flexOther.Row, 14) = flexHinban(flexHinban.Row, 12)
            frmMain.flexOther(frmMain.flexOther.Row, 19) = flexHinban(flexHinban.Row, 18)
            If cmdDuctExten.Visible And CIntSafty(cmdDuctExten.Tag) = 1 Then
                frmMain.flexOther(frmMain.flexOther.Row, 23) = 2
            Else
                frmMain.flexOther(frmMain.flexOther.Row, 23) = 0
            End If
            ' For IsQhi_Ten products, the cmdQhiBu.Tag code replaces the duct-extension value in
            ' column 23.
            If IsQhi_Ten(intKikiFlg_N) = 1 Then
                frmMain.flexOther(frmMain.flexOther.Row, 23) = CLngSafty(CStr(cmdQhiBu.Tag))
            End If
            frmMain.flexOther(frmMain.flexOther.Row, 29) = 2
            frmMain.flexOther(frmMain.flexOther.Row, 19) = flexHinban(flexHinban.Row, 18)
            frmMain.flexOther(frmMain.flexOther.Row, 33) = flexHinban(flexHinban.Row, 24)
            frmMain.flexOther(frmMain.flexOther.Row, 30) = lblHinbanPN.Text
            frmMain.flexOther(frmMain.flexOther.Row, 31) = lblCRName.Text
            frmMain.flexOther(frmMain.flexOther.Row, 32) = lblLVMainPN.Text
        End If

        ' The column 42 and 21 logic is repeated here, so these later writes are the ones that
        ' stay.
        If gintHinbanSw = 0 Then
            frmMain.flexSelect(frmMain.flexSelect.Row, 16) = Format(CSngSafty(CStr(lblQOut.Text)), "0.00")
            frmMain.flexSelect(frmMain.flexSelect.Row, 17) = Format(CSngSafty(CStr(lblQ.Text)), "0.00")
            frmMain.flexSelect(frmMain.flexSelect.Row, 18) = Format(CSngSafty(CStr(lblQIn.Text)), "0.00")
            frmMain.flexSelect(frmMain.flexSelect.Row, 24) = CIntSafty(lblDaisu.Text)
            ' Hood and switch totals are units times the per-unit master counts. For example, 3
            ' units with HDNum 1 and SWNum 2 give 3 hoods and 6 switches.
            frmMain.flexSelect(frmMain.flexSelect.Row, 27) = CIntSafty(lblDaisu.Text) * txtHNum
            frmMain.flexSelect(frmMain.flexSelect.Row, 31) = CIntSafty(lblDaisu.Text) * txtSWNum
            If lblDuct.Visible Then
                frmMain.flexSelect(frmMain.flexSelect.Row, 42) = 1
            Else
                If IsQhi_Ten(intKikiFlg_N) = 1 Then
                    frmMain.flexSelect(frmMain.flexSelect.Row, 42) = CLngSafty(CStr(cmdQhiBu.Tag))
                    If CLngSafty(CStr(cmdQhiBu.Tag)) = 1000100 Or CLngSafty(CStr(cmdQhiBu.Tag)) = 10001000 Then
                        frmMain.flexSelect(frmMain.flexSelect.Row, 21) = ""
                    Else
                        frmMain.flexSelect.SetData(frmMain.flexSelect.Row, 21, "　○")
                    End If
                Else
                    If cmdDuctExten.Visible And CIntSafty(cmdDuctExten.Tag) = 1 Then
                        frmMain.flexSelect(frmMain.flexSelect.Row, 42) = 2
                        frmMain.flexSelect(frmMain.flexSelect.Row, 21) = "　○"
                    Else
                        frmMain.flexSelect(frmMain.flexSelect.Row, 42) = 0
                    End If
                End If
            End If
        ElseIf gintHinbanSw = 1 Then
            ' flexOther gets the unit count and totals built from intDaisu_Max, read before any
            ' duct step ran.
            frmMain.flexOther(frmMain.flexOther.Row, 7) = intDaisu_Max
            frmMain.flexOther(frmMain.flexOther.Row, 10) = intDaisu_Max * txtHNum
            frmMain.flexOther(frmMain.flexOther.Row, 14) = intDaisu_Max * txtSWNum
        End If

        ' For main numbers containing these strings, column 42 is reduced to 1 or 0. This
        ' overrides the Qhi tag code and the extension value 2 written above, but column 21 is
        ' left as is.
        If InStr(lblHinban(0).Text, "28US") > 0 Then
            If gintHinbanSw = 0 Then
                If lblDuct.Visible Then
                    frmMain.flexSelect(frmMain.flexSelect.Row, 42) = 1
                Else
                    frmMain.flexSelect(frmMain.flexSelect.Row, 42) = 0
                End If
            End If
        End If

        If InStr(lblHinban(0).Text, "HTC2") > 0 Or InStr(lblHinban(0).Text, "HGC2") > 0 Then
            If gintHinbanSw = 0 Then
                If lblDuct.Visible Then
                    frmMain.flexSelect(frmMain.flexSelect.Row, 42) = 1
                Else
                    frmMain.flexSelect(frmMain.flexSelect.Row, 42) = 0
                End If
            End If
        End If

        ' No switch: the switch total is 0 and the flag (column 57 or 35) is 1. Otherwise the
        ' total is units times SWNum and the flag is 0. Any gintHinbanSw other than 0 writes to
        ' flexOther.
        If chkSw.Checked Then
            If gintHinbanSw = 0 Then
                frmMain.flexSelect(frmMain.flexSelect.Row, 31) = 0
                frmMain.flexSelect(frmMain.flexSelect.Row, 57) = 1
            Else
                frmMain.flexOther(frmMain.flexOther.Row, 14) = 0
                frmMain.flexOther(frmMain.flexOther.Row, 35) = 1
            End If
        Else
            If gintHinbanSw = 0 Then
                frmMain.flexSelect(frmMain.flexSelect.Row, 31) = intDaisu_Max * txtSWNum
                frmMain.flexSelect(frmMain.flexSelect.Row, 57) = 0
            Else
                frmMain.flexOther(frmMain.flexOther.Row, 14) = intDaisu_Max * txtSWNum
                frmMain.flexOther(frmMain.flexOther.Row, 35) = 0
            End If
        End If

        ' Reached only when no early exit was taken and both grids have been updated.
        ApplyData = True

    End Function
#End Region

End Class
