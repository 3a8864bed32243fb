' Lets the user pick a ventilation plan and records it as the single row of tblPlan. When the plan
' number or group really changes and the user confirms, it can clear product, member and shape
' data, then re-runs the equipment classification on rows of flexSelect and flexOther. After that
' it regenerates product numbers, or only recalculates the effect, and repaints the hood columns
' in red. The plan lives in the shared L_W fields and every query goes through the shared gcmd
' command and gdbRD reader, so each reader is closed before the next command runs. The flexOther
' handlers block in-place editing and open the product-number dialog on a double-click.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '********************************************************************************
    '　機能：　換気プラン決定処理
    '********************************************************************************
    Private Sub cmdPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlan.Click
        Dim intCount As Short 'ループカウンターワーク
        Dim intCount2 As Short
        Dim strX1 As String
        ' Stays 0 unless some tblPhase row has mcintPhaseEdit1 = 1; only then is the symbol-delete
        ' dialog shown.
        Dim mcintPhaseTemp As Short

        Dim str1 As String
        Dim str2 As String
        Dim intResult As Short
        Dim mintRsInf As Short
        Dim intExecCnt As Short
        Dim iRet As Integer

        Dim intSW As Short
        Dim strMsg As String '文章
        Dim intHaiKeisan As Short
        Dim intKillFlg As Short
        Dim intKyoku_ClsNew As Short
        Dim intRowBak As Short

        Dim strPlanName1 As String
        Dim intPlanNo1 As Short
        Dim intGroupNo1 As Short
        Dim strPlanKousei1 As String
        Dim intRASA_SA_Flg As Short
        Dim intRASA_RA_Flg As Short
        Dim intRetc1 As Short

        Dim styleRed1 As CellStyle
        Dim rngRed1 As CellRange

        '換気プラン変更前処理
        intPlanNo1 = L_W.PlanNo
        ' The plan number, name, group and pattern text from before the dialog are kept so that
        ' every rollback path can restore L_W and the confirmation message can show the old plan.
        strPlanName1 = L_W.PlanName
        intGroupNo1 = L_W.PlanGroupNo
        strPlanKousei1 = lblPtn.Text

        '換気プラン決定データ記憶
        intPlanNo1 = L_W.PlanNo
        ' Set to 1 once the plan change is accepted; a value of 1 later leads to AutoHinbanNew and
        ' cmdSWFlg, while 0 leads only to CalcEffect.
        intRetc1 = 0
        ' On Cancel, L_W is reset to the saved values, the labels are redrawn and tblPlan is
        ' rewritten with the old plan.
        If frmPlanSet.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            L_W.PlanNo = intPlanNo1
            L_W.PlanName = strPlanName1
            L_W.PlanGroupNo = intGroupNo1

            '換気プラン決定データの表示
            lblStatic6_21.Text = L_W.PlanName

            ' The tens digit of PlanNo picks the type label. For example, 15 gives Int(1.5) = 1,
            ' so the first type is shown and the RA/SA frame is visible. A value of 23 gives 2,
            ' which hides the frame and checks optRASA_1.
            If Int(L_W.PlanNo / 10) = 1 Then
                lblStatic6_10.Text = "第一種"
                fraRASA.Visible = True
            ElseIf Int(L_W.PlanNo / 10) = 2 Then
                lblStatic6_10.Text = "第三種"
                fraRASA.Visible = False
                optRASA_1.Checked = True
            ElseIf Int(L_W.PlanNo / 10) = 3 Then
                lblStatic6_10.Text = "第一種 + 第三種"
                fraRASA.Visible = False
                optRASA_1.Checked = True
            Else
                lblStatic6_10.Text = ""
                fraRASA.Visible = False
                optRASA_1.Checked = True
            End If

            '換気プラン決定データのテーブル修正
            str1 = "tblPlan"
            ' tblPlan is kept to one row. intResult is -1 for an empty table, otherwise the first
            ' row's PlanNo, and it only decides whether the DELETE runs before the new row is
            ' inserted.
            intResult = 0
            gcmd.CommandText = "select * from " & str1
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
                intResult = -1
            Else
                gdbRD.Read()
                intResult = CShort(gdbRD.Item("PlanNo").ToString)
            End If
            gdbRD.Close()
            If intResult <> -1 Then
                gcmd.Parameters.Clear()
                gcmd.CommandText = "DELETE FROM " & str1
                gcmd.ExecuteNonQuery()
            End If
            gcmd.Parameters.Clear()
            gcmd.CommandText = "INSERT INTO " & str1 & " (PlanNo) VALUES (" & CStr(L_W.PlanNo) & ")"
            gcmd.ExecuteNonQuery()
            gcmd.Parameters.Clear()
            ' The UPDATE has no WHERE clause, so it relies on the single row just inserted.
            ' PlanName and PlanNameEdit both receive the name, with Nothing stored as an empty
            ' string.
            gcmd.CommandText = "UPDATE " & str1 & " SET PlanName=@PlanName,PlanNameEdit=@PlanNameEdit,PlanGroupNo=" & CStr(L_W.PlanGroupNo)
            gcmd.Parameters.AddWithValue("@PlanName", If(L_W.PlanName, ""))
            gcmd.Parameters.AddWithValue("@PlanNameEdit", If(L_W.PlanName, ""))
            gcmd.ExecuteNonQuery()
            gcmd.Parameters.Clear()
        Else
            ' Confirming the same plan and group skips all reclassification and goes straight to
            ' diaKiki and the refresh, with intRetc1 left at 0.
            If intPlanNo1 <> L_W.PlanNo Or intGroupNo1 <> L_W.PlanGroupNo Then
                Dim intAutoSyu(6) As Short
                intHaiKeisan = 0
                Select Case L_W.PlanNo
                    Case 11, 12, 14, 15, 31, 32, 34, 35
                        intHaiKeisan = 0
                    Case Else
                        intHaiKeisan = 1
                End Select
                intSW = 0
                ' In eco mode 1 the message also shows the pattern text saved before the dialog
                ' and the lblPtn text as it stands now.
                If gIni.intEcoMode = 1 Then
                    strMsg = "換気プランを変更します。" & vbCrLf & vbCrLf & "　修正前 換気プラン：" & strPlanName1 & vbCrLf & "　　　　　　　　　　 " & strPlanKousei1 & vbCrLf & "　修正後 換気プラン：" & Trim(L_W.PlanName) & vbCrLf & "　　　　　　　　　　 " & lblPtn.Text & vbCrLf & vbCrLf
                Else
                    strMsg = "換気プランを変更します。" & vbCrLf & vbCrLf & "　修正前 換気プラン：" & strPlanName1 & vbCrLf & "　修正後 換気プラン：" & Trim(L_W.PlanName) & vbCrLf & vbCrLf
                End If
                intKyoku_ClsNew = 0
                ' iRet is also forced to No when the symbol-delete dialog is cancelled, so the
                ' check further down rolls back on either a No answer or that cancel.
                iRet = MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "換気プラン変更")
                If iRet = MsgBoxResult.Yes Then
                    gcmd.CommandText = "SELECT * FROM tblPhase"
                    gdbRD = gcmd.ExecuteReader
                    Do While gdbRD.Read()
                        If gdbRD.Item("mcintPhaseEdit1") = 1 Then
                            mcintPhaseTemp = 1
                        End If
                    Loop
                    gdbRD.Close()
                    ' Cancel keeps the old plan: L_W and the page are put back and the handler is
                    ' left before tblPlan, the grids or the product data are touched.
                    If DiaHinAuto.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                        DiaHinAuto.Dispose()
                        L_W.PlanNo = intPlanNo1
                        L_W.PlanName = strPlanName1
                        L_W.PlanGroupNo = intGroupNo1
                        DisplayPage()
                        Exit Sub
                    End If
                    ' A nonzero value is passed to diaSymbolKill and later makes the flexOther
                    ' rows go through reclassification.
                    intKyoku_ClsNew = DiaHinAuto.mintKyoku_Cls
                    DiaHinAuto.Dispose()
                    If mcintPhaseTemp = 1 Then
                        Dim intKillSyu(5) As Short
                        intKillFlg = 0
                        intKillSyu(0) = 0
                        intKillSyu(1) = 0
                        intKillSyu(2) = 0
                        intKillSyu(3) = 0
                        intKillSyu(4) = 0
                        diaSymbolKill.mintKyokuDel = intKyoku_ClsNew
                        ' Cancelling here aborts the whole plan change by turning iRet into No.
                        If diaSymbolKill.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                            diaSymbolKill.Dispose()
                            iRet = MsgBoxResult.No
                            intKillFlg = 0
                        Else
                            intKillFlg = diaSymbolKill.mintDelFlg
                            intKillSyu(0) = diaSymbolKill.mintKillSyu(0)
                            intKillSyu(1) = diaSymbolKill.mintKillSyu(1)
                            intKillSyu(2) = diaSymbolKill.mintKillSyu(2)
                            intKillSyu(3) = diaSymbolKill.mintKillSyu(3)
                            intKillSyu(4) = diaSymbolKill.mintKillSyu(4)
                            diaSymbolKill.Dispose()
                        End If
                        ' Deletion runs only for a positive flag. tblHinban and tblBuzai are
                        ' cleared, mcolZukeis is emptied and handed to ReadZukeiData04 with the
                        ' chosen kinds, tblZukei is cleared before UpdateZukeiData04 runs, and
                        ' tblZukeiKigou is cleared last.
                        If intKillFlg > 0 Then
                            gcmd.CommandText = "DELETE FROM tblHinban"
                            gcmd.ExecuteNonQuery()
                            gcmd.CommandText = "DELETE FROM tblBuzai"
                            gcmd.ExecuteNonQuery()
                            ' The upper bound is read once at loop start and Remove(1) always
                            ' takes the first item of the 1-based Collection. A collection of 4
                            ' therefore loses all 4 items.
                            For intCount = 1 To mcolZukeis.Count
                                mcolZukeis.Remove(1)
                            Next
                            ReadZukeiData04(intKillSyu, mcolZukeis)
                            gcmd.CommandText = "DELETE FROM tblZukei"
                            gcmd.ExecuteNonQuery()
                            UpdateZukeiData04()
                            gcmd.CommandText = "DELETE FROM tblZukeiKigou"
                            gcmd.ExecuteNonQuery()
                            ' These UPDATEs have no WHERE clause, so they set the phase value to 8
                            ' on every tblPhase row. With shapes remaining only the select phase
                            ' is reset (flag 7). With none left, edit1, edit2 and print are also
                            ' reset according to flags 12, 13 and 14.
                            If mcolZukeis.Count > 0 Then
                                If gtblPhaseFlg(7) = 1 Then
                                    gcmd.CommandText = "Update tblPhase SET mcintPhaseSelect = 8"
                                    gcmd.ExecuteNonQuery()
                                End If
                            Else
                                If gtblPhaseFlg(7) = 1 Then
                                    gcmd.CommandText = "Update tblPhase SET mcintPhaseSelect = 8"
                                    gcmd.ExecuteNonQuery()
                                End If
                                If gtblPhaseFlg(12) = 1 Then
                                    gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit1 = 8"
                                    gcmd.ExecuteNonQuery()
                                End If
                                If gtblPhaseFlg(13) = 1 Then
                                    gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = 8"
                                    gcmd.ExecuteNonQuery()
                                End If
                                If gtblPhaseFlg(14) = 1 Then
                                    gcmd.CommandText = "Update tblPhase SET mcintPhasePrint = 8"
                                    gcmd.ExecuteNonQuery()
                                End If
                            End If
                        End If
                    End If
                End If
                If iRet = MsgBoxResult.Yes Then
                    ' From here on, a runtime error in this procedure no longer stops it;
                    ' execution continues with the statement after the failing one.
                    On Error Resume Next
                    intRetc1 = 1
                    str2 = "tblPlan"
                    gcmd.CommandText = "select * from " & str2
                    gdbRD = gcmd.ExecuteReader
                    If gdbRD.HasRows = False Then
                        mintRsInf = -1
                    Else
                        gdbRD.Read()
                        mintRsInf = CShort(gdbRD.Item("PlanNo").ToString)
                    End If
                    gdbRD.Close()
                    If mintRsInf <> -1 Then
                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "DELETE FROM " & str2
                        gcmd.ExecuteNonQuery()
                    End If
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "INSERT INTO " & str2 & " (PlanNo) VALUES (" & CStr(L_W.PlanNo) & ")"
                    gcmd.ExecuteNonQuery()
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "UPDATE " & str2 & " SET PlanName=@PlanName,PlanNameEdit=@PlanNameEdit,PlanGroupNo=" & CStr(L_W.PlanGroupNo)
                    gcmd.Parameters.AddWithValue("@PlanName", If(L_W.PlanName, ""))
                    gcmd.Parameters.AddWithValue("@PlanNameEdit", If(L_W.PlanName, ""))
                    intExecCnt = gcmd.ExecuteNonQuery()
                    gcmd.Parameters.Clear()
                    ' Both flags default to 1, which is kept when no tblHinAutoControl row
                    ' matches. The first row for this group, with the old plan as ButtonNo_1 and
                    ' the new plan as ButtonNo_2, overrides them, and a DBNull becomes 0.
                    intRASA_SA_Flg = 1
                    intRASA_RA_Flg = 1
                    ' Group 1 reads the control table through the PES connection; every other
                    ' group uses the SP connection.
                    If L_W.PlanGroupNo = 1 Then
                        gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                    Else
                        gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                    End If
                    gcmdMstHinAuto.CommandText = "select * from tblHinAutoControl WHERE GroupNo=" & CStr(L_W.PlanGroupNo) & " AND ButtonNo_1=" & CStr(intPlanNo1) & " AND ButtonNo_2=" & CStr(L_W.PlanNo) & " ORDER BY ButtonNo_1,ButtonNo_2"
                    gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                    If gdbRDMstHinAuto.HasRows = False Then
                    Else
                        Do While gdbRDMstHinAuto.Read()
                            If IsDBNull(gdbRDMstHinAuto.Item("SA_Flg")) Then
                                intRASA_SA_Flg = 0
                            Else
                                intRASA_SA_Flg = CShort(gdbRDMstHinAuto.Item("SA_Flg"))
                            End If
                            If IsDBNull(gdbRDMstHinAuto.Item("RA_Flg")) Then
                                intRASA_RA_Flg = 0
                            Else
                                intRASA_RA_Flg = CShort(gdbRDMstHinAuto.Item("RA_Flg"))
                            End If
                            Exit Do
                        Loop
                    End If
                    gdbRDMstHinAuto.Close()
                    ' Data rows start at 3. Rows whose column 41 is neither 1–49 nor blank are
                    ' selected and passed to cmdKikiCls_Click with mintAutoStartSw set to 1 during
                    ' the call. The SA flag covers rows whose column 45 is 1 and the RA flag
                    ' covers the rest, so with both flags at 1 every such row is processed.
                    intRowBak = flexSelect.Row
                    For intCount = 3 To flexSelect.Rows.Count - 1
                        If CIntSafty(flexSelect(intCount, 41)) >= 1 And CIntSafty(flexSelect(intCount, 41)) < 50 Then
                        ElseIf Trim(flexSelect(intCount, 41)) = "" Then
                        Else
                            If intRASA_SA_Flg = 1 Then
                                If flexSelect(intCount, 45) = 1 Then
                                    flexSelect.Row = intCount
                                    mintAutoStartSw = 1
                                    cmdKikiCls_Click(cmdKikiCls, e)
                                    mintAutoStartSw = 0
                                    intRetc1 = 1
                                End If
                            End If
                            If intRASA_RA_Flg = 1 Then
                                If flexSelect(intCount, 45) <> 1 Then
                                    flexSelect.Row = intCount
                                    mintAutoStartSw = 1
                                    cmdKikiCls_Click(cmdKikiCls, e)
                                    mintAutoStartSw = 0
                                    intRetc1 = 1
                                End If
                            End If
                        End If
                    Next
                    ' The loop runs backwards so that RemoveItem only shifts rows already visited.
                    ' For example, after row 5 is deleted, the old rows 6 and 7 move up but were
                    ' checked earlier. A value of exactly 50 is kept.
                    For intCount = flexSelect.Rows.Count - 1 To 3 Step -1
                        If flexSelect(intCount, 41) > 50 Then
                            flexSelect.RemoveItem(intCount)
                        End If
                    Next
                    ' The selection saved before the loop is restored, because each processed row
                    ' was selected to drive the click handler.
                    flexSelect.Row = intRowBak
                    ' flexOther rows are reclassified only when DiaHinAuto returned a nonzero
                    ' value and both the SA and RA flags are 1. In that case every data row from 1
                    ' on goes through cmdKikiCls_1_Click.
                    If intKyoku_ClsNew = 0 Then
                    Else
                        intRowBak = flexOther.Row
                        For intCount = 1 To flexOther.Rows.Count - 1
                            If intRASA_SA_Flg = 0 Or intRASA_RA_Flg = 0 Then
                            Else
                                flexOther.Row = intCount
                                cmdKikiCls_1_Click(cmdKikiCls_1, e)
                                intRetc1 = 1
                            End If
                        Next
                        flexOther.Row = intRowBak
                    End If
                Else
                    ' A No answer, or a cancelled delete dialog, undoes the change exactly as the
                    ' frmPlanSet cancel branch does, including rewriting tblPlan with the old
                    ' plan.
                    L_W.PlanNo = intPlanNo1
                    L_W.PlanName = strPlanName1
                    L_W.PlanGroupNo = intGroupNo1

                    '換気プラン決定データの表示
                    lblStatic6_21.Text = L_W.PlanName

                    If Int(L_W.PlanNo / 10) = 1 Then
                        lblStatic6_10.Text = "第一種"
                        fraRASA.Visible = True
                    ElseIf Int(L_W.PlanNo / 10) = 2 Then
                        lblStatic6_10.Text = "第三種"
                        fraRASA.Visible = False
                        optRASA_1.Checked = True
                    ElseIf Int(L_W.PlanNo / 10) = 3 Then
                        lblStatic6_10.Text = "第一種 + 第三種"
                        fraRASA.Visible = False
                        optRASA_1.Checked = True
                    Else
                        lblStatic6_10.Text = ""
                        fraRASA.Visible = False
                        optRASA_1.Checked = True
                    End If

                    '換気プラン決定データのテーブル修正
                    str2 = "tblPlan"
                    gcmd.CommandText = "select * from " & str2
                    gdbRD = gcmd.ExecuteReader
                    If gdbRD.HasRows = False Then
                        mintRsInf = -1
                    Else
                        gdbRD.Read()
                        mintRsInf = CShort(gdbRD.Item("PlanNo").ToString)
                    End If
                    gdbRD.Close()
                    If mintRsInf <> -1 Then
                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "DELETE FROM " & str2
                        gcmd.ExecuteNonQuery()
                    End If
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "INSERT INTO " & str2 & " (PlanNo) VALUES (" & CStr(L_W.PlanNo) & ")"
                    gcmd.ExecuteNonQuery()
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "UPDATE " & str2 & " SET PlanName=@PlanName,PlanNameEdit=@PlanNameEdit,PlanGroupNo=" & CStr(L_W.PlanGroupNo)
                    gcmd.Parameters.AddWithValue("@PlanName", If(L_W.PlanName, ""))
                    gcmd.Parameters.AddWithValue("@PlanNameEdit", If(L_W.PlanName, ""))
                    intExecCnt = gcmd.ExecuteNonQuery()
                    gcmd.Parameters.Clear()
                End If
            End If
            ' diaKiki is shown modally after every accepted plan dialog, changed or not, in either
            ' eco mode.
            If gIni.intEcoMode = 0 Then
                diaKiki.ShowDialog()
            Else
                diaKiki.ShowDialog()
            End If
            ' After reclassification, rows over 50 in column 41 are removed, and the message frame
            ' is shown and painted through DoEvents before the AutoHinbanNew run. cmdSWFlg is then
            ' clicked with mintAutoSwFlg set to 1 only for that click.
            If intRetc1 = 1 Then
                mstrKikiChg = 0
                For intCount = flexSelect.Rows.Count - 1 To 3 Step -1
                    If flexSelect(intCount, 41) > 50 Then
                        flexSelect.RemoveItem(intCount)
                    End If
                Next
                fraMess.Visible = True
                fraMess.BringToFront()
                Application.DoEvents()
                Me.Cursor = Cursors.WaitCursor
                AutoHinbanNew()
                mintAutoSwFlg = 1
                cmdSWFlg.PerformClick()
                mintAutoSwFlg = 0
                fraMess.Visible = False
                Me.Cursor = Cursors.Default
            Else
                CalcEffect()
            End If
            strX1 = ""
            intCount2 = 0
            ' Each hood column is rebuilt from its source column through GetHood_OEM: flexSelect
            ' column 26 feeds column 28, and flexOther column 9 feeds column 11.
            For intCount2 = 3 To flexSelect.Rows.Count - 1
                strX1 = Trim(flexSelect(intCount2, 26))
                flexSelect(intCount2, 28) = GetHood_OEM(strX1)
            Next
            For intCount2 = 1 To flexOther.Rows.Count - 1
                strX1 = Trim(flexOther(intCount2, 9))
                flexOther(intCount2, 11) = GetHood_OEM(strX1)
            Next
            ' A count of 3 means flexSelect has only its header rows, so no red range is built
            ' from row 3 to a lower last row.
            If flexSelect.Rows.Count = 3 Then
            Else
                styleRed1 = flexSelect.Styles.Add("Red")
                styleRed1.ForeColor = Color.Red
                rngRed1 = flexSelect.GetCellRange(3, 28, flexSelect.Rows.Count - 1, 28)
                rngRed1.Style = styleRed1
            End If
            ' A flexOther with only header row 0 has nothing to colour, so the handler ends here.
            If flexOther.Rows.Count = 1 Then
                Exit Sub
            End If
            Dim styleRed2 As CellStyle = flexOther.Styles.Add("Red")
            styleRed2.ForeColor = Color.Red
            Dim rngRed2 As CellRange = flexOther.GetCellRange(1, 11, flexOther.Rows.Count - 1, 11)
            rngRed2.Style = styleRed2
        End If
    End Sub

    ''' <summary>
    ''' Every branch, including the Else branch, cancels the edit, so no flexOther cell can be
    ''' edited in place; changes have to come through the dialogs.
    ''' </summary>
    Private Sub flexOther_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexOther.BeforeEdit
        Select Case e.Row
            Case 0
                e.Cancel = True
            Case Else
        End Select
        Select Case e.Col
            Case 0
                e.Cancel = True
            Case 1
                e.Cancel = True
            Case 14
                e.Cancel = True
            Case Else
                e.Cancel = True
        End Select
    End Sub

    ''' <summary>
    ''' A click on header row 0 returns, and the column cases have no body, so a click causes no
    ''' further action.
    ''' </summary>
    Private Sub flexOther_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexOther.Click
        Dim intRow As Integer

        intRow = flexOther.Row

        Select Case intRow
            Case 0
                Exit Sub
            Case Else
        End Select

        Select Case flexOther.Col
            Case 5, 6, 7, 8, 9, 10
            Case 12, 13
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' A double-click on a data row in columns 5–10, 12 or 13 opens the product-number handler with
    ''' cmdHinban_1 as the sender. The row-count check stops it when the grid holds only its header
    ''' row.
    ''' </summary>
    Private Sub flexOther_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexOther.DoubleClick
        Dim intRow As Integer

        intRow = flexOther.Row

        Select Case intRow
            Case 0
                Exit Sub
            Case Else
        End Select

        Select Case flexOther.Col
            Case 5, 6, 7, 8, 9, 10, 12, 13
                If flexOther.Rows.Count = 1 Then Exit Sub
                cmdHinban_Click(cmdHinban_1, New System.EventArgs())
            Case Else
        End Select
    End Sub

End Class
