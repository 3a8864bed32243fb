' Drives the part-number panel of this form. Clicking or entering a flexHinban row copies that
' row's three flow columns and part numbers into labels and multiplies the flows by the unit
' count. calNeed then recomputes the balance between required and effective ventilation. The
' unscaled per-unit flows stay in each flow label's Tag, so NumDai_ValueChanged can rescale them
' without rereading the grid. calNeed reads the current row of frmMain.flexSelect and the
' Area_Data array, so both must be filled before a row is used. chkLouver uses the shared gcmdMst
' command, and cmdDuctDel_Click rebuilds the flow labels from the grid.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Friend Class frmHinban
    Inherits System.Windows.Forms.Form

    Private Sub frmHinban_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        InitilizeControls()
        Me.Tag = "Initialize"
    End Sub

    Private Sub txtMax_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub

    Private Sub flexHinban_ClickEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flexHinban.Click
        Dim strInp(3) As String
        Dim i As Short
        Dim Q, QIn As Single
        Dim intFlg As Short

        ' Row 0 is the header row, so a click on it does nothing.
        If flexHinban.Row < 1 Then Exit Sub

        If mintSenSw = 1 Or mintSenSw = 2 Then
        Else
            ' Unless mintSenSw is 1 or 2, a visible duct label blocks row selection until
            ' cmdDuctDel_Click hides it.
            If lblDuct.Visible = True Then Exit Sub
        End If
        ' A row with no part number in column 5 still shows its flows when column 1 or column 3 is
        ' non-zero. intFlg = 1 then skips the part-number labels, buttons and pictures.
        If Trim(flexHinban(flexHinban.Row, 5)) = "" Then
            If IsDBNull(flexHinban(flexHinban.Row, 1)) Then
                QIn = 0
            Else
                QIn = CSngSafty(flexHinban(flexHinban.Row, 1))
            End If
            If IsDBNull(flexHinban(flexHinban.Row, 3)) Then
                Q = 0
            Else
                Q = CSngSafty(flexHinban(flexHinban.Row, 3))
            End If
            If QIn = 0 And Q = 0 Then Exit Sub
            intFlg = 1
        End If
        If intFlg = 1 Then
        Else
            lblHinban_0.Text = flexHinban(flexHinban.Row, 5)
            lblHinban_1.Text = flexHinban(flexHinban.Row, 8)
            lblHinban_2.Text = flexHinban(flexHinban.Row, 11)
        End If

        If IsDBNull(flexHinban(flexHinban.Row, 1)) Then
            lblQOut.Text = "0.00"
        Else
            lblQOut.Text = flexHinban(flexHinban.Row, 1)
        End If
        If IsDBNull(flexHinban(flexHinban.Row, 2)) Then
            lblQ.Text = "0.00"
        Else
            lblQ.Text = flexHinban(flexHinban.Row, 2)
        End If
        If IsDBNull(flexHinban(flexHinban.Row, 3)) Then
            lblQIn.Text = "0.00"
        Else
            lblQIn.Text = flexHinban(flexHinban.Row, 3)
        End If

        ' A unit count that is zero or blank is taken from NumDai, so the flows below are never
        ' all multiplied by zero by accident.
        If CIntSafty(lblDaisu.Text) = 0 Then lblDaisu.Text = NumDai.Value

        ' The Tags keep the per-unit values before scaling. For example, column 1 = 1.5 and
        ' lblDaisu = 3 leave Tag "1.5" and show 4.50.
        lblQOut.Tag = lblQOut.Text
        lblQ.Tag = lblQ.Text
        lblQIn.Tag = lblQIn.Text

        lblQOut.Text = Format(CSngSafty(lblQOut.Text) * CSngSafty(lblDaisu.Text), "0.00")
        lblQ.Text = Format(CSngSafty(lblQ.Text) * CSngSafty(lblDaisu.Text), "0.00")
        lblQIn.Text = Format(CSngSafty(lblQIn.Text) * CSngSafty(lblDaisu.Text), "0.00")

        ' If this changes NumDai, NumDai_ValueChanged runs first and rescales from the Tags just
        ' set, so calNeed may run twice with the same result.
        NumDai.Value = CDec(lblDaisu.Text)
        calNeed()

        If intFlg = 1 Then
        Else
            '一応に取替ボタンを無効にする
            For i = 0 To 2
                ' All three buttons are disabled first, so a slot left blank by this row cannot
                ' keep a button enabled from the previous row.
                cmdHontai(i).Enabled = False
            Next i
            For i = 0 To 2
                If Trim(lblHinban(i).Text) <> "" Then
                    cmdHontai(i).Enabled = True
                End If
            Next i

            ' Button 1 is also enabled by a non-blank Tag on lblHinban(1), even when its text is
            ' blank.
            If Trim(lblHinban(1).Tag) <> "" Then
                cmdHontai(1).Enabled = True
            End If
            For i = 0 To 2
                strInp(i) = SetPicFile(lblHinban(i).Text)
            Next i
            For i = 0 To 2
                ' Errors are suppressed per slot, so a failed image load does not stop the other
                ' slots from loading.
                On Error Resume Next
                If strInp(i) = "" Then
                    leadHinban(i).Bitmap = 0
                Else
                    leadHinban(i).Load(strInp(i), 24, 1, 1)
                End If
                On Error GoTo 0
            Next i
        End If
        chkWire.Visible = False
    End Sub

    Private Sub flexHinban_EnterCell1(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexHinban.EnterCell
        If gintPictSw = 1 Then Exit Sub
        ' The click handler is reused for keyboard navigation, except when gintPictSw is 1.
        flexHinban_ClickEvent(Me.flexHinban, New System.EventArgs())
    End Sub

    Private Sub NumDai_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumDai.ValueChanged
        lblDaisu.Text = CStr(NumDai.Value)
        txtMax.Text = CStr(NumDai.Value)

        ' The Tag values saved on the last row click are rescaled. For example, Tag 1.5 × 4 units
        ' = 6.00.
        lblQOut.Text = Format(CSngSafty(lblQOut.Tag) * CSngSafty(NumDai.Value), "0.00")
        lblQ.Text = Format(CSngSafty(lblQ.Tag) * CSngSafty(NumDai.Value), "0.00")
        lblQIn.Text = Format(CSngSafty(lblQIn.Tag) * CSngSafty(NumDai.Value), "0.00")

        calNeed()
    End Sub

    Private Sub calNeed()
        Dim intFNo As Short = 0
        If gintHinbanSw = 1 Then Exit Sub
        Select Case mintKikiFlg
            Case 1, 2, 13, 21, 22, 23, 24, 25, 26 '単独ファン,システムエアーファン,パッケージエアコン,別置き熱交,診察台送風機,換気扇
                ' For these equipment kinds only a single required value is shown, taken from
                ' column 14 of the main selection row, and the comparison labels are hidden.
                lblNeed.Text = frmMain.flexSelect.GetData(frmMain.flexSelect.Row, 14)
                lblNQ0.Text = "必要換気風量①："
                lblNQ1.Visible = False
                lblNeed2.Visible = False
                lblNT1.Visible = False
                lblNQ2.Visible = False
                lblNeed3.Visible = False
                lblNT2.Visible = False
                lblHantei.Visible = False
                Exit Sub
            Case Else
                '他を通過
        End Select

        ' Column 49 picks the 1-based Area_Data entry, and zero or blank falls back to the first
        ' entry.
        intFNo = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 49))
        If intFNo = 0 Then intFNo = 1
        lblNQ0.Text = "全体の必要換気風量①："
        lblNeed.Text = Format(Area_Data(intFNo - 1).NeedQ, "0.00")
        lblNeed.Text = AnsiRightB("       " & lblNeed.Text, 7)

        ' The sum on the next lines removes the selection row's own flow (column 17) and adds the
        ' flow now shown in lblQ. For example, EffectQ 250 − 50 + 80 gives 280.
        Dim dQTotal As Single = CSng(Format(Area_Data(intFNo - 1).EffectQ, "0.00"))

        Dim dQ As Single = CSngSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 17)) '有効風量に小型, 欄外の台数を含める。か。

        Dim dFanQ As Single = CSngSafty(lblQ.Text) '取替え対象となる換気扇は含まない。
        'フコアンはdFanQ = 0で既に含んでいるのでOK

        Dim dQT As Single = dQTotal - dQ + dFanQ


        lblNQ1.Visible = True
        lblNeed2.Text = Format(dQT, "0.00")
        lblNeed2.Text = AnsiRightB("       " & lblNeed2.Text, 7)

        lblNT1.Visible = True
        lblNQ2.Visible = True
        Dim sngHosei As Single
        ' The difference is parsed back from the padded label texts. With NeedQ 300 and 280 it is
        ' 20, giving "不足" in red. A negative result is shown as its absolute value with "余剰" in
        ' blue, and exactly zero also reads "不足".
        sngHosei = CSngSafty(lblNeed.Text) - CSngSafty(lblNeed2.Text)
        If sngHosei < 0 Then
            sngHosei = sngHosei * -1
            lblHantei.Text = "余剰"
            lblHantei.ForeColor = System.Drawing.Color.Blue
        Else
            lblHantei.Text = "不足"
            lblHantei.ForeColor = System.Drawing.Color.Red
        End If
        lblNeed3.Text = Format(sngHosei, "0.00")
        lblNeed3.Text = AnsiRightB("       " & lblNeed3.Text, 7)
        lblNT2.Visible = True
        lblHantei.Visible = True
    End Sub

    Private Sub chkLouver()
        Dim m As String = Trim(lblHinbanPN.Text)
        Dim strSQL As String
        Dim strSubPN As String
        strSubPN = m
        ' Only LVType is read for the trimmed main part number in lblHinbanPN.
        gcmdMst.CommandText = "select LVType from MstHinS0New WHERE MainPN = ?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("?", strSubPN)
        If gintHinbanSw = 0 Then '選定系
            ' The extra condition is appended after the parameter is added, which works because
            ' OleDb binds the "?" placeholders by position.
            gcmdMst.CommandText = gcmdMst.CommandText & " AND Flg_Jouji=1"
        Else '探し系
        End If
        gcmdMst.CommandText = gcmdMst.CommandText & " ORDER BY MainPN"
        gdbRDMst = gcmdMst.ExecuteReader
        strSQL = ""
        If gdbRDMst.HasRows = False Then
            strSQL = ""
        Else
            ' With several matching rows, the last non-blank LVType is the one kept.
            Do While gdbRDMst.Read
                If Trim(gdbRDMst("LVType").ToString) <> "" Then
                    strSQL = gdbRDMst("LVType").ToString
                End If
            Loop
        End If
        gdbRDMst.Close()
        ' Parameters are cleared again because gcmdMst is shared with other queries.
        gcmdMst.Parameters.Clear()
        If strSQL <> "" Then
            cmdLouver.Visible = True
        Else
            cmdLouver.Visible = False
        End If
    End Sub

    Private Sub cmdDuctDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDuctDel.Click
        lblDuct.Visible = False
        Dim intRow As Short
        Dim intDaisu As Short
        ' A row with no part number is refreshed through GetItiran_Rev. If the grid has only its
        ' header, a data row is added and selected first so the reads below have a row to use.
        If Trim(flexHinban(flexHinban.Row, 5)) <> "" Then
        Else
            If flexHinban.Rows.Count > 1 Then
                intRow = flexHinban.Row
            Else
                flexHinban.Rows.Count = flexHinban.Rows.Count + 1
                intRow = 1
                flexHinban.Row = 1
            End If

            GetItiran_Rev()
        End If

        ' The unit count is read as a whole number here, so fractional counts are truncated.
        intDaisu = CIntSafty(lblDaisu.Text)

        If Not (IsDBNull(flexHinban(flexHinban.Row, 1))) Then
            lblQOut.Text = Format(CSngSafty(flexHinban(flexHinban.Row, 1)) * intDaisu, "0.00")
        Else
            lblQOut.Text = CStr(0)
        End If
        If Not (IsDBNull(flexHinban(flexHinban.Row, 2))) Then
            ' Column 18 = 3 forces the middle flow to zero.
            If CIntSafty(flexHinban(flexHinban.Row, 18)) = 3 Then
                lblQ.Text = CStr(0)
            Else
                lblQ.Text = Format(CSngSafty(flexHinban(flexHinban.Row, 2)) * intDaisu, "0.00")
            End If
        Else
            lblQ.Text = CStr(0)
        End If
        If Not (IsDBNull(flexHinban(flexHinban.Row, 3))) Then
            lblQIn.Text = Format(CSngSafty(flexHinban(flexHinban.Row, 3)) * intDaisu, "0.00")
        Else
            lblQIn.Text = CStr(0)
        End If

        ' A row with intake flow but no exhaust flow also shows zero for the middle flow.
        If CSngSafty(lblQIn.Text) > 0 And CSngSafty(lblQOut.Text) = 0 Then
            lblQ.Text = 0
        End If

        calNeed()
        lblQOut.ForeColor = System.Drawing.Color.Black
        lblQ.ForeColor = System.Drawing.Color.Black
        lblQIn.ForeColor = System.Drawing.Color.Black
    End Sub
End Class
