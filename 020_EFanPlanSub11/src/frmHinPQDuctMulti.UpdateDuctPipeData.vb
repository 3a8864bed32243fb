' Saves and reloads one room's multi-duct settings for this form. UpdateDuctPipeData picks a room
' number from the main form's selected grid row, giving it the next free number when the row has
' none. It then deletes any tblDuctPipeMulti row for that room, sub-room and kind, inserts a fresh
' row, and fills that row with one UPDATE built from the form's controls. GetData goes the other
' way: it sets the grille count from the product's shape code, loads zeta values, draws the curves
' and, when a position is chosen, runs the calculation. The grille combo handler refreshes one
' outlet's zeta and recalculates; all three share the global command objects and the fields
' mintMode, mintLH and the zeta-hand flags.
Partial Public Class frmHinPQDuctMulti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' sngQ and sngEffect are only read here. sngEffect always goes into Effect, while sngQ is
    ''' stored in EffectQ only when IsPaipe_All_In is not 1.
    ''' </summary>
    Private Sub UpdateDuctPipeData(ByRef sngQ As Single, ByRef sngEffect As Single)
        Dim intSelRow As Short
        Dim intSelRoom As Short
        Dim intSelRoomSub As Short

        Dim intCnt As Short
        Dim intRoom As Integer
        Dim intTemp As Integer
        Dim intRec As Short
        Dim intHinSW As Short

        ' intHinSW becomes the KikiType key: 0 on the flexSelect path and 1 on the flexOther path.
        ' It stays 0 when gintHinbanSw is neither value.
        intHinSW = 0

        '最大Room番号を取得
        gcmd.CommandText = "SELECT * FROM tblRoom ORDER BY RoomID ASC;"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            intRoom = 0
            gdbRD.Close()
            GoTo GetMaxRoom
        End If

        Do While gdbRD.Read()
            intRoom = gdbRD.Item("RoomID")
        Loop
        gdbRD.Close()
GetMaxRoom:
        ' The grid scan raises intRoom to the largest room number in the grid, so a new number
        ' cannot clash with saved or unsaved rooms. Example: the table max is 4 and the grid holds
        ' 2 and 7, so intRoom ends at 7.
        Select Case gintHinbanSw
            Case 0 : For intCnt = 3 To frmMain.flexSelect.Rows.Count - 1
                    intTemp = CIntSafty(frmMain.flexSelect.Item(intCnt, 10))
                    If intRoom > intTemp Then GoTo NextCnt

                    intRoom = intTemp
NextCnt:
                Next
            Case 1 : For intCnt = 1 To frmMain.flexOther.Rows.Count - 1
                    intTemp = CIntSafty(frmMain.flexOther.Item(intCnt, 13))
                    If intRoom > intTemp Then GoTo NextCnt1

                    intRoom = intTemp
NextCnt1:
                Next
        End Select
        '最大Room番号
        '部屋未記入の場合
        Select Case gintHinbanSw
            Case 0
                intSelRoom = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 10))
                intSelRoomSub = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 39))
                intHinSW = 0
            Case 1
                intSelRoom = CIntSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, 13))
                intSelRoomSub = 0
                intHinSW = 1
        End Select

        ' A blank room cell (0) gets max+1 and is written back to the grid, so the next save of
        ' this row reuses it. With the max at 7, the row becomes room 8.
        If intSelRoom = 0 Then
            intRoom = intRoom + 1
            Select Case gintHinbanSw
                Case 0 : frmMain.flexSelect.SetData(frmMain.flexSelect.Row, 10, CStr(intRoom))
                Case 1 : frmMain.flexOther.SetData(frmMain.flexOther.Row, 13, CStr(intRoom))
                    intSelRoomSub = 0
            End Select
            intSelRoom = CIntSafty(intRoom)
        End If

        '既存レコード削除
        gcmd.CommandText = "DELETE FROM tblDuctPipeMulti WHERE RoomID=" & intSelRoom & " AND RoomIDSub = " & intSelRoomSub
        gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intHinSW

        intRec = gcmd.ExecuteNonQuery

        'tblDuctPipeMultiにレコード挿入
        On Error Resume Next
        gcmd.CommandText = "INSERT INTO tblDuctPipeMulti (RoomID,RoomIDSub,KikiType) VALUES (" & intSelRoom & "," & intSelRoomSub & "," & intHinSW & ")"
        intRec = gcmd.ExecuteNonQuery()
        ' The placeholders are positional "?" marks, so each AddWithValue must be added in the
        ' same order as its "?" appears in the text. Keep each text/parameter pair together when
        ' adding columns.
        gcmd.Parameters.Clear()
        gcmd.CommandText = "UPDATE tblDuctPipeMulti SET Hinban =?,"
        gcmd.Parameters.AddWithValue("Hinban", Trim(lblHinban.Text))
        ' HinbanB1 is set only when the label is non-blank. Otherwise the column keeps whatever
        ' the fresh INSERT gave it.
        If Trim(lblFDHinban.Text) <> "" Then
            gcmd.CommandText = gcmd.CommandText & " HinbanB1 =?,"
            gcmd.Parameters.AddWithValue("HinbanB1", Trim(lblFDHinban.Text))
        End If
        gcmd.CommandText = gcmd.CommandText & " KikiFlg =" & mintKikiType & ","
        gcmd.CommandText = gcmd.CommandText & " Syu_2 =?,"
        gcmd.Parameters.AddWithValue("Syu_2", Trim(cboSyu_2.Text))
        gcmd.CommandText = gcmd.CommandText & " Mas_2 =" & CSngSafty(txtInput(8).Text) & ","
        gcmd.CommandText = gcmd.CommandText & " P1_2 =" & CSngSafty(txtInput(9).Text) & ","
        gcmd.CommandText = gcmd.CommandText & " Dlen_2 =" & CSngSafty(txtInput(10).Text) & ","
        gcmd.CommandText = gcmd.CommandText & " Dpos_2 =" & CIntSafty(txtInput(11).Text) & ","
        ' IsPaipe_All_In = 1 selects mintLH(1), puts the Q1 label into EffectQ1 and EffectQ, and
        ' zeroes EffectQ0. Any other result uses mintLH(0), puts Q1 into EffectQ0, and takes
        ' EffectQ from sngQ.
        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            gcmd.CommandText = gcmd.CommandText & " LH =" & mintLH(1) & ","
        Else
            gcmd.CommandText = gcmd.CommandText & " LH =" & mintLH(0) & ","
        End If
        gcmd.CommandText = gcmd.CommandText & " Effect =" & sngEffect & ","
        gcmd.CommandText = gcmd.CommandText & " DuctCode_2 =?,"
        gcmd.Parameters.AddWithValue("DuctCode_2", Trim(mstrDuctSyu_2))
        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            gcmd.CommandText = gcmd.CommandText & " EffectQ0 =0,"
            gcmd.CommandText = gcmd.CommandText & " EffectQ1 =" & CSngSafty(lblQ1.Text) & ","
        Else
            gcmd.CommandText = gcmd.CommandText & " EffectQ0 =" & CSngSafty(lblQ1.Text) & ","
            gcmd.CommandText = gcmd.CommandText & " EffectQ1 =0,"
        End If


        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            gcmd.CommandText = gcmd.CommandText & " EffectQ =" & CSngSafty(lblQ1.Text) & ","
        Else
            gcmd.CommandText = gcmd.CommandText & " EffectQ =" & sngQ & ","
        End If

        gcmd.CommandText = gcmd.CommandText & " Q0 =" & CSngSafty(lblQ1.Text) & ","
        gcmd.CommandText = gcmd.CommandText & " HinbanA1 =?,"
        gcmd.Parameters.AddWithValue("HinbanA1", Trim(cboGril_0.Text))
        gcmd.CommandText = gcmd.CommandText & " Syu_0 =?,"
        gcmd.Parameters.AddWithValue("Syu_0", Trim(cboSyu_0.Text))
        gcmd.CommandText = gcmd.CommandText & " Mas_0 =" & CSngSafty(txtInput(0).Text) & ","
        gcmd.CommandText = gcmd.CommandText & " P1_0 =" & CSngSafty(txtInput(1).Text) & ","
        gcmd.CommandText = gcmd.CommandText & " Dlen_0 =" & CSngSafty(txtInput(2).Text) & ","
        gcmd.CommandText = gcmd.CommandText & " Dpos_0 =" & CIntSafty(txtInput(3).Text) & ","
        gcmd.CommandText = gcmd.CommandText & " DuctCode_0 =?,"
        gcmd.Parameters.AddWithValue("DuctCode_0", Trim(mstrDuctSyu_0))
        gcmd.CommandText = gcmd.CommandText & " HinbanA2 =?,"
        gcmd.Parameters.AddWithValue("HinbanA2", Trim(cboGril_1.Text))
        gcmd.CommandText = gcmd.CommandText & " Syu_1 =?,"
        gcmd.Parameters.AddWithValue("Syu_1", Trim(cboSyu_1.Text))
        gcmd.CommandText = gcmd.CommandText & " Mas_1 =" & CSngSafty(txtInput(4).Text) & ","
        gcmd.CommandText = gcmd.CommandText & " P1_1 =" & CSngSafty(txtInput(5).Text) & ","
        gcmd.CommandText = gcmd.CommandText & " Dlen_1 =" & CSngSafty(txtInput(6).Text) & ","
        gcmd.CommandText = gcmd.CommandText & " Dpos_1 =" & CIntSafty(txtInput(7).Text) & ","
        gcmd.CommandText = gcmd.CommandText & " DuctCode_1 =?,"
        gcmd.Parameters.AddWithValue("DuctCode_1", Trim(mstrDuctSyu_1))
        gcmd.CommandText = gcmd.CommandText & " GrilleCnt =" & mintGrilleCnt & ","
        gcmd.CommandText = gcmd.CommandText & " RoomName_0 =?,"
        gcmd.Parameters.AddWithValue("RoomName_0", Trim(txtRoom_0.Text))
        gcmd.CommandText = gcmd.CommandText & " RoomName_1 =?,"
        gcmd.Parameters.AddWithValue("RoomName_1", Trim(txtRoom_1.Text))
        ' Each zeta column stores the typed value only when its hand flag is 1; otherwise it
        ' stores 0.
        If mintZetaHandB1 = 1 Then
            gcmd.CommandText = gcmd.CommandText & " zetaB1 =" & CSngSafty(txtZeta.Text) & ","
        Else
            gcmd.CommandText = gcmd.CommandText & " zetaB1 =0,"
        End If
        If mintZetaHandA1 = 1 Then
            gcmd.CommandText = gcmd.CommandText & " zetaA1 =" & CSngSafty(txtZetaA1.Text) & ","
        Else
            gcmd.CommandText = gcmd.CommandText & " zetaA1 =0,"
        End If
        ' zetaA2 has no trailing comma because WHERE follows, so it must remain the last SET
        ' clause.
        If mintZetaHandA2 = 1 Then
            gcmd.CommandText = gcmd.CommandText & " zetaA2 =" & CSngSafty(txtZetaA2.Text)
        Else
            gcmd.CommandText = gcmd.CommandText & " zetaA2 =0"
        End If
        gcmd.CommandText = gcmd.CommandText & " WHERE RoomID=" & intSelRoom & " AND RoomIDSub = " & intSelRoomSub & " AND KikiType = " & intHinSW

        intRec = gcmd.ExecuteNonQuery
        ' The parameters are cleared so the next user of the shared gcmd starts empty.
        gcmd.Parameters.Clear()
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Fills the form for the current product and recalculates. It calls ReadDuctPipeData and the
    ''' display routines, then fires cmdCalc_Click for the chosen position.
    ''' </summary>
    Public Sub GetData()
        Dim strArray(3) As String
        Dim intCnt As Short
        Dim sngQ As Single
        Dim sngEffect As Single
        Dim strHinban As String
        Dim strHinban_D As String
        Dim strHinbanW As String
        Dim str124 As String
        Dim intKikiFlg_N As Integer
        Dim strShape As String
        Dim intdummy As Short

        strHinban = lblHinban.Text

        ReadDuctPipeData()
        strHinbanW = ""

        strHinbanW = GetMainPN(strHinban)
        intKikiFlg_N = GetKikiFlg_N(strHinbanW)
        strShape = ""

        ' Only the first row's ShapeNo is used (Exit Do). When no row matches, strShape stays ""
        ' and falls to Case Else.
        gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & intKikiFlg_N & " Order by KikiFlg_N"
        gdbRDMst = gcmdMst.ExecuteReader()


        Do While gdbRDMst.Read()
            strShape = gdbRDMst("ShapeNo").ToString()
            Exit Do
        Loop
        gdbRDMst.Close()

        ' T21 shows chkNonUse. T23 and T33 set two grilles, and T22 and T32 set one. T21 and other
        ' shapes leave mintGrilleCnt unchanged.
        Select Case strShape
            Case "T21"
                chkNonUse.Visible = True
            Case "T23", "T33"
                chkNonUse.Visible = False
                mintGrilleCnt = 2
            Case "T22", "T32"
                chkNonUse.Visible = False
                mintGrilleCnt = 1
            Case Else
                chkNonUse.Visible = False
        End Select


        strHinban_D = lblHinban.Text
        strHinban_D = GetMainPN_D(strHinban_D)
        intdummy = 0
        DisplayPrePQ_NonDuct(strHinban_D, intdummy)
        ' When cmdRA is disabled, mode 0 is treated as 1 for the zeta lookups below.
        If cmdRA.Enabled = False And SelectRASA = 0 Then SelectRASA = 1
        Dim sngZeta As Single
        Dim sngZetaA As Single
        Dim strHinbanD As String
        sngZeta = 0
        sngZetaA = 0
        strHinbanD = ""
        strHinbanD = Trim(lblFDHinban.Text)
        sngZeta = GetZeta(strHinbanD, SelectRASA, 0)
        ' The B1 zeta goes to the editable box when it is hand-entered, and to lblP otherwise.
        If mintZetaHandB1 = 1 Then
            txtZeta.Text = sngZeta
        Else
            lblP.Text = sngZeta
        End If
        '品番A1
        strHinbanD = Trim(cboGril_0.Text)
        sngZeta = GetZeta(strHinbanD, SelectRASA, 1)
        txtZetaA1.Text = sngZeta
        '品番A2
        strHinbanD = Trim(cboGril_1.Text)
        sngZeta = GetZeta(strHinbanD, SelectRASA, 2)
        txtZetaA2.Text = sngZeta

        '計算・表示
        DisplayPQPipeNew(strHinban_D)


        Dim intZenzu As Short

        ' intZenzu is 1 when IsPaipe_All_In is 1. Otherwise, for KikiType 13 or when IsTen_In is
        ' 1, it follows mintMode (0 gives 0, anything else gives 1). In all remaining cases it is
        ' 0. The value is passed to DisplayPQPipeSpline.
        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            intZenzu = 1
        Else
            If mintKikiType = 13 Then
                If mintMode = 0 Then
                    intZenzu = 0
                Else
                    intZenzu = 1
                End If
            Else
                If IsTen_In(mintKikiFlg_N) = 1 Then
                    If mintMode = 0 Then
                        intZenzu = 0
                    Else
                        intZenzu = 1
                    End If
                Else
                    intZenzu = 0
                End If
            End If

        End If

        '曲部リスト作成
        gstrNoch = "H" '半固定
        Dim Hokasei As Single

        ' gintCalcTei becomes 1 whenever txtInput(12) is non-zero. The same value is passed below
        ' as sngQ0.
        Hokasei = CSngSafty(txtInput(12).Text)
        If Hokasei = 0 Then
            gintCalcTei = 0
        Else
            gintCalcTei = 1
        End If
        ' The spline curve is drawn only when a product number is shown.
        If Trim(lblHinban.Text) <> "" Then

            strHinban = lblHinban.Text
            intCnt = 1 '0:系列モード  1:単体モード
            Dim strMessage As String
            Dim sngQ0 As Single
            Dim sngDT As Single
            Dim sngSFP As Single

            strMessage = Trim(lblHinban.Text)
            sngQ0 = CSngSafty(txtInput(12).Text) '補正Q
            sngDT = CSngSafty(lblP1.Text) '全圧損
            DisplayPQPipeSpline(intCnt, strMessage, intZenzu, sngQ0, sngDT)

        End If

        ' mCalcSw is 0 for this calculation. The combo handler sets it to 1 around its own call.
        mCalcSw = 0

        ' A value of -1 clears column 2 of every flexDuctCalc row and disables Apply. Otherwise
        ' mintNoti_On mirrors mintRevSw (0 gives 0, anything else gives 1), and the cmdNoti button
        ' at that index is clicked in code.
        If mintLH(mintMode) = -1 Then
            For intCnt = 0 To flexDuctCalc.Rows.Count - 1
                flexDuctCalc.SetData(intCnt, 2, "")
            Next
            cmdApply.Enabled = False
        Else
            If mintRevSw = 0 Then
                mintNoti_On = 0
            Else
                mintNoti_On = 1
            End If
            cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())

            cmdApply.Enabled = True
        End If


    End Sub

    Private Sub cboGril_0_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGril_0.Enter
    End Sub

    ''' <summary>
    ''' One handler serves both grille combos. The sender's name selects index 1 (A1) or 2 (A2) for
    ''' the zeta lookup and the target box.
    ''' </summary>
    Private Sub cboGril_0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGril_1.SelectedIndexChanged, cboGril_0.SelectedIndexChanged
        Dim strName As String
        Dim intPos As Short
        Dim strHinban As String
        Dim strPrefix As String
        Dim strHinban_num As String
        Dim intCnt As Short
        Dim sngZeta As Single
        Dim intLen As Short
        Dim strHinban_kata As String
        Dim blnFlg As Boolean

        strName = sender.name
        intCnt = 0
        strHinban_kata = ""
        strHinban = ""
        strPrefix = ""
        strHinban_num = ""

        ' Any non-empty form Tag makes this handler do nothing.
        If Me.Tag <> "" Then Exit Sub

        If strName = "cboGril_0" Then
            intCnt = 1
            strHinban = Trim(cboGril_0.Text)
            ' A zeta that is not hand-entered is blanked before the new lookup fills it.
            If mintZetaHandA1 = 0 Then
                txtZetaA1.Text = ""
            End If
        ElseIf strName = "cboGril_1" Then
            intCnt = 2
            strHinban = Trim(cboGril_1.Text)
            If mintZetaHandA2 = 0 Then
                txtZetaA2.Text = ""
            End If
        End If
        intLen = CShort(Len(strHinban))
        '二次側換気品番(A1,A2)!

        chkZetaHandMulti((strHinban), intCnt)

        sngZeta = 0
        ' SelectRASA is reset from mintMode on every change, with the same cmdRA rule used in
        ' GetData.
        SelectRASA = mintMode
        If cmdRA.Enabled = False And SelectRASA = 0 Then SelectRASA = 1
        sngZeta = GetZeta(strHinban, SelectRASA, intCnt)
        If strName = "cboGril_0" Then
            txtZetaA1.Text = sngZeta
        ElseIf strName = "cboGril_1" Then
            txtZetaA2.Text = sngZeta
        End If
        mCalcSw = 1
        ' A value of -1 means no position is chosen; then no calculation is run.
        If mintLH(mintMode) <> -1 Then
            cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
        End If
        mCalcSw = 0

        ' Focus moves to the zeta box when it is hand-entered, and to the matching Syu combo
        ' otherwise.
        If strName = "cboGril_0" Then
            If mintZetaHandA1 = 1 Then
                txtZetaA1.Focus()
            Else
                cboSyu_0.Focus()
            End If
        ElseIf strName = "cboGril_1" Then
            If mintZetaHandA2 = 1 Then
                txtZetaA2.Focus()
            Else
                cboSyu_1.Focus()
            End If
        End If
    End Sub
End Class
