' Saves the form's duct-diameter inputs for the selected room row into tblDuctPipeMulti, loads
' them back, and recalculates when a grille is chosen. UpdateDuctPipeData finds or assigns the
' room id from tblRoom and a grid on frmMain. It then deletes, re-inserts and updates one record
' keyed by RoomID, RoomIDSub and KikiType. GetData runs ReadDuctPipeData, sets the grille count
' from the shape number, fills the zeta fields and runs the spline and cmdCalc_Click steps. The
' grille combo handler refreshes one zeta value and recalculates, with mCalcSw set to 1 around the
' call.
Partial Public Class frmHinPQDuctMulti
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------
    '   機能        ; ダクト口径計算表示データ更新処理
    '
    '   機能説明    ; ダクト口径計算表示処理を行う。
    '--------------------------------------------------------------------------------
    Private Sub UpdateDuctPipeData(ByRef sngQ As Single, ByRef sngEffect As Single)

        Dim intRet As Short
        Dim intMaxRoomID As Integer
        Dim intRN As Integer
        Dim intRow As Short

        Dim intRoomID As Short
        Dim intRoomIDSub As Short

        Dim intKikiTypeFF As Short

        ' Tells the two grids apart in the stored key: 0 for rows from flexSelect and 1 for rows
        ' from flexOther. It is written to the KikiType column.
        intKikiTypeFF = 0

        gcmd.CommandText = "SELECT * FROM tblRoom ORDER BY RoomID ASC;"

        ' The query sorts ascending and the loop keeps overwriting the value, so the last RoomID
        ' read is the largest. For rows 1, 3 and 7 the result is 7. An empty table gives 0.
        gdbRD = gcmd.ExecuteReader

        If gdbRD.HasRows = False Then
            intMaxRoomID = 0
        Else
            Do While gdbRD.Read
                intMaxRoomID = gdbRD("RoomID")
            Loop
        End If

        ' The reader is closed before gcmd is reused for the DELETE, INSERT and UPDATE below.
        gdbRD.Close()

        '　(1)室ＩＤの最大値を求める。
        Select Case gintHinbanSw
            '選定品番
            Case 0
                ' flexSelect rows start at index 3 and keep the room id in column 10. A larger id
                ' in the grid raises the maximum, so a table maximum of 7 and a grid value of 9
                ' give 9.
                For intRow = 3 To frmMain.flexSelect.Rows.Count - 1
                    intRN = CIntSafty(frmMain.flexSelect.Item(intRow, 10))
                    If intRN >= intMaxRoomID Then
                        intMaxRoomID = intRN
                    End If
                Next intRow
                'チャンバー・シャフト類
            Case 1
                ' flexOther rows start at index 1 and keep the room id in column 15.
                For intRow = 1 To frmMain.flexOther.Rows.Count - 1
                    intRN = CIntSafty(frmMain.flexOther.Item(intRow, 15))
                    If intRN >= intMaxRoomID Then
                        intMaxRoomID = intRN
                    End If
                Next intRow
        End Select

        '　(2)選択された行の室ＩＤ（ポーチ部インデックス）
        Select Case gintHinbanSw
            '選定品番
            Case 0
                ' flexSelect also holds a sub index in column 41. flexOther rows have no sub
                ' index, so theirs is fixed at 0.
                intRoomID = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 10))
                intRoomIDSub = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 41))

                intKikiTypeFF = 0

                'チャンバー・シャフト類
            Case 1
                intRoomID = CIntSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, 15))
                intRoomIDSub = 0

                intKikiTypeFF = 1
        End Select

        '　(3)もし、室ＩＤが設定されていない場合は最大室ＩＤに１をプラスしたIDを設定する。
        If intRoomID = 0 Then
            ' A row without a room id gets the maximum plus one, so a maximum of 9 gives 10. The
            ' new id is written back into the grid, which lets later calls find it as an existing
            ' id.
            intMaxRoomID = intMaxRoomID + 1
            Select Case gintHinbanSw
                '選定品番処理
                Case 0
                    frmMain.flexSelect.SetData(frmMain.flexSelect.Row, 10, CStr(intMaxRoomID))
                    'チャンバー・シャフト類
                Case 1
                    frmMain.flexOther.SetData(frmMain.flexOther.Row, 15, CStr(intMaxRoomID))
                    intRoomIDSub = 0
            End Select

            intRoomID = CIntSafty(intMaxRoomID)

        End If

        '　(4) 選択された行のデータを一旦DELETE文にて消す
        gcmd.CommandText = "DELETE FROM tblDuctPipeMulti WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub

        ' The three-part key used here is repeated in the UPDATE's WHERE clause. Clearing it first
        ' means the INSERT below starts with no matching record.
        gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intKikiTypeFF

        intRet = gcmd.ExecuteNonQuery

        ' 　(5) INSERT文を使這い搬り込む
        On Error Resume Next

        ' From the On Error Resume Next above until On Error GoTo 0, a run-time error moves on to
        ' the next statement. If this INSERT fails, the UPDATE still runs.
        gcmd.CommandText = "INSERT INTO tblDuctPipeMulti (RoomID,RoomIDSub,KikiType) " & _
                "VALUES (" & intRoomID & "," & intRoomIDSub & "," & intKikiTypeFF & ")"

        intRet = gcmd.ExecuteNonQuery

        ' 　(6) UPDATEを行いデータを入力するためにDBを空のレコードに登録
        ' 送風機品番更新処理

        gcmd.Parameters.Clear()
        ' The SET list is built piece by piece. Text values use ? markers, and each parameter is
        ' added right after its marker, which keeps the positional order. Numbers are put straight
        ' into the text.
        gcmd.CommandText = "UPDATE tblDuctPipeMulti SET " & _
                                                  "Hinban =?,"
        gcmd.Parameters.AddWithValue("Hinban", Trim(lblHinban.Text))
        ' HinbanB1 is only set when the FD part number is not blank. Its parameter is added inside
        ' the same branch so the marker count and parameter count stay equal.
        If Trim(lblFDHinban.Text) <> "" Then
            gcmd.CommandText = gcmd.CommandText & _
                                                        " HinbanB1 =?,"
            gcmd.Parameters.AddWithValue("HinbanB1", Trim(lblFDHinban.Text))
        End If
        gcmd.CommandText = gcmd.CommandText & " KikiFlg =" & mintKikiType & ","


        ' ポーチ部更新データを設定する。
        gcmd.CommandText = gcmd.CommandText & _
                                                  " Syu_2 =?,"
        gcmd.Parameters.AddWithValue("Syu_2", Trim(cboSyu_2.Text))
        gcmd.CommandText = gcmd.CommandText & _
                                                   " Mas_2 =" & CSngSafty(txtInput(8).Text) & ","
        gcmd.CommandText = gcmd.CommandText & _
                                                   " P1_2 =" & CSngSafty(txtInput(9).Text) & ","
        gcmd.CommandText = gcmd.CommandText & _
                                                   " Dlen_2 =" & CSngSafty(txtInput(10).Text) & ","
        gcmd.CommandText = gcmd.CommandText & _
                                                   " Dpos_2 =" & CIntSafty(txtInput(11).Text) & ","

        ' The LH value comes from mintLH(1) for all-in pipe models and from mintLH(0) for every
        ' other model.
        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            gcmd.CommandText = gcmd.CommandText & " LH =" & mintLH(1) & ","
        Else
            gcmd.CommandText = gcmd.CommandText & " LH =" & mintLH(0) & ","
        End If

        gcmd.CommandText = gcmd.CommandText & " Effect =" & sngEffect & ","
        gcmd.CommandText = gcmd.CommandText & _
                                                   " DuctCode_2 =?,"
        gcmd.Parameters.AddWithValue("DuctCode_2", Trim(mstrDuctSyu_2))

        ' For all-in models, lblQ1 goes into EffectQ1 and EffectQ, and EffectQ0 is 0. Otherwise
        ' lblQ1 goes into EffectQ0 and EffectQ takes the caller's sngQ. For example, lblQ1 of 120
        ' and sngQ of 150 on another model give EffectQ0=120, EffectQ1=0 and EffectQ=150. Q0 is
        ' always lblQ1.
        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            gcmd.CommandText = gcmd.CommandText & " EffectQ0 =0,"
            gcmd.CommandText = gcmd.CommandText & " EffectQ1 =" & CSngSafty((lblQ1.Text)) & ","
        Else
            gcmd.CommandText = gcmd.CommandText & " EffectQ0 =" & CSngSafty((lblQ1.Text)) & ","
            gcmd.CommandText = gcmd.CommandText & " EffectQ1 =0,"
        End If

        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            gcmd.CommandText = gcmd.CommandText & " EffectQ =" & CSngSafty((lblQ1.Text)) & ","
        Else
            gcmd.CommandText = gcmd.CommandText & " EffectQ =" & sngQ & ","
        End If

        gcmd.CommandText = gcmd.CommandText & " Q0 =" & CSngSafty((lblQ1.Text)) & ","

        ' ポーチ側更新データを設定する。
        gcmd.CommandText = gcmd.CommandText & _
                                                  " HinbanA1 =?,"
        gcmd.Parameters.AddWithValue("HinbanA1", Trim(cboGril_0.Text))
        gcmd.CommandText = gcmd.CommandText & _
                                                  " Syu_0 =?,"
        gcmd.Parameters.AddWithValue("Syu_0", Trim(cboSyu_0.Text))
        ' txtInput entries 0 to 3 fill the _0 columns, 4 to 7 the _1 columns, and 8 to 11 the _2
        ' columns. Dpos is stored as an integer and the others as singles.
        gcmd.CommandText = gcmd.CommandText & _
                                                   " Mas_0 =" & CSngSafty(txtInput(0).Text) & ","
        gcmd.CommandText = gcmd.CommandText & _
                                                   " P1_0 =" & CSngSafty(txtInput(1).Text) & ","
        gcmd.CommandText = gcmd.CommandText & _
                                                   " Dlen_0 =" & CSngSafty(txtInput(2).Text) & ","
        gcmd.CommandText = gcmd.CommandText & _
                                                   " Dpos_0 =" & CIntSafty(txtInput(3).Text) & ","
        gcmd.CommandText = gcmd.CommandText & _
                                                   " DuctCode_0 =?,"
        gcmd.Parameters.AddWithValue("DuctCode_0", Trim(mstrDuctSyu_0))

        ' ポーチ側更新データを設定する。
        gcmd.CommandText = gcmd.CommandText & _
                                                  " HinbanA2 =?,"
        gcmd.Parameters.AddWithValue("HinbanA2", Trim(cboGril_1.Text))
        gcmd.CommandText = gcmd.CommandText & _
                                                  " Syu_1 =?,"
        gcmd.Parameters.AddWithValue("Syu_1", Trim(cboSyu_1.Text))
        gcmd.CommandText = gcmd.CommandText & _
                                                   " Mas_1 =" & CSngSafty(txtInput(4).Text) & ","
        gcmd.CommandText = gcmd.CommandText & _
                                                   " P1_1 =" & CSngSafty(txtInput(5).Text) & ","
        gcmd.CommandText = gcmd.CommandText & _
                                                   " Dlen_1 =" & CSngSafty(txtInput(6).Text) & ","
        gcmd.CommandText = gcmd.CommandText & _
                                                   " Dpos_1 =" & CIntSafty(txtInput(7).Text) & ","
        gcmd.CommandText = gcmd.CommandText & _
                                                   " DuctCode_1 =?,"
        gcmd.Parameters.AddWithValue("DuctCode_1", Trim(mstrDuctSyu_1))

        ' グリル数
        gcmd.CommandText = gcmd.CommandText & _
                                                  " GrilleCnt =" & mintGrilleCnt & ","

        ' 室名
        gcmd.CommandText = gcmd.CommandText & _
                                                  " RoomName_0 =?,"
        gcmd.Parameters.AddWithValue("RoomName_0", Trim(txtRoom_0.Text))
        gcmd.CommandText = gcmd.CommandText & _
                                                  " RoomName_1 =?,"
        gcmd.Parameters.AddWithValue("RoomName_1", Trim(txtRoom_1.Text))

        ' Each zeta column gets the typed value only when that item's hand-entry flag is 1.
        ' Otherwise it is stored as 0.
        If mintZetaHandB1 = 1 Then
            gcmd.CommandText = gcmd.CommandText & _
                                                   " zetaB1 =" & CSngSafty(txtZeta.Text) & ","
        Else
            gcmd.CommandText = gcmd.CommandText & _
                                                   " zetaB1 =0,"
        End If

        '20160115 canfan-428 入力チェックを追加する
        If mintZetaHandA1 = 1 Then
            gcmd.CommandText = gcmd.CommandText & _
                                                   " zetaA1 =" & CSngSafty(txtZetaA1.Text) & ","
        Else
            gcmd.CommandText = gcmd.CommandText & _
                                                   " zetaA1 =0,"
        End If
        If mintZetaHandA2 = 1 Then
            ' zetaA2 is the last SET item, so it has no trailing comma before WHERE.
            gcmd.CommandText = gcmd.CommandText & _
                                                   " zetaA2 =" & CSngSafty(txtZetaA2.Text)
        Else
            gcmd.CommandText = gcmd.CommandText & _
                                                   " zetaA2 =0"
        End If

        gcmd.CommandText = gcmd.CommandText & " WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub

        gcmd.CommandText = gcmd.CommandText & " AND KikiType = " & intKikiTypeFF

        intRet = gcmd.ExecuteNonQuery
        ' The parameters are cleared so the next command built on gcmd does not inherit them.
        gcmd.Parameters.Clear()

        ' Normal error handling is restored for the rest of the form.
        On Error GoTo 0

    End Sub
    Public Sub GetData()
        Dim ii As Short
        Dim intPCalc As Short
        Dim tmpHinban As String
        Dim strCal(3) As String
        Dim str_PN_D As String
        Dim i_KikiFlg_N As Integer
        Dim ShapeNo As String
        '20150514ブランクが表示されたら"Ｒ"ボタンないようにする
        Dim tempPN_D As String

        ' The part number is read from the label before ReadDuctPipeData runs.
        tmpHinban = lblHinban.Text
        ReadDuctPipeData()

        '形名記号取得 
        ShapeNo = ""

        ' The shape number comes from the first tblKikiFlg row for this KikiFlg_N, because Exit Do
        ' stops after one read. If no row matches, ShapeNo stays empty.
        i_KikiFlg_N = GetKikiFlg_N(GetMainPN(tmpHinban))
        'DBをオープンする。
        gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & i_KikiFlg_N & " Order by KikiFlg_N"
        gdbRDMst = gcmdMst.ExecuteReader

        Do While gdbRDMst.Read
            ShapeNo = gdbRDMst("ShapeNo").ToString
            Exit Do
        Loop
        '-----------20170927--------------

        gdbRDMst.Close()
        ' T21 shows chkNonUse. T23 and T33 set two grilles, and T22 and T32 set one. Other shapes
        ' leave mintGrilleCnt as it was, and UpdateDuctPipeData later stores it as GrilleCnt.
        If ShapeNo = "T21" Then
            chkNonUse.Visible = True
        ElseIf ShapeNo = "T23" Or ShapeNo = "T33" Then
            chkNonUse.Visible = False
            mintGrilleCnt = 2
        ElseIf ShapeNo = "T22" Or ShapeNo = "T32" Then
            chkNonUse.Visible = False
            mintGrilleCnt = 1
        Else
            chkNonUse.Visible = False
        End If
        '----------------------------------
        '品番（Ｄを含まない）に変換する。
        tempPN_D = lblHinban.Text
        tempPN_D = GetMainPN_D(tempPN_D)
        str_PN_D = tempPN_D

        ' 送風機の購入品消音器、グリラの設定を行う。
        '20161120 参照設定をリストから直接に設定する
        DisplayPrePQ_NonDuct(str_PN_D, 0)

        'canfan-428 ＲＡ指定にかかわらず、ゼロならば初期値表示
        If cmdRA.Enabled = False And SelectRASA = 0 Then
            ' When cmdRA is disabled, a selection of 0 is raised to 1 before the zeta lookups.
            SelectRASA = 1
        End If

        Dim sngZeta As Single
        sngZeta = 0
        Dim sHinban As String
        sHinban = ""
        '基本ゼロタはlblP.text に代入する
        sHinban = Trim(lblFDHinban.Text)
        ' GetZeta index 0 is for the FD part, and indices 1 and 2 are for the two grilles. The FD
        ' value goes to the editable box in hand mode and to lblP otherwise.
        sngZeta = GetZeta(sHinban, SelectRASA, 0)
        If mintZetaHandB1 = 1 Then
            txtZeta.Text = sngZeta
        Else
            lblP.Text = sngZeta
        End If

        sHinban = Trim(cboGril_0.Text)

        sngZeta = GetZeta(sHinban, SelectRASA, 1)
        txtZetaA1.Text = sngZeta

        sHinban = Trim(cboGril_1.Text)

        sngZeta = GetZeta(sHinban, SelectRASA, 2)
        txtZetaA2.Text = sngZeta

        ' ダクト形式プレートの設定を行う。
        ' データ
        '20161120 参照設定をリストから直接に設定する
        DisplayPQPipeNew(str_PN_D)


        ' 計算の条件を決定する。
        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            ' All-in models always use 1. Bypass models (mintKikiType 13) and Ten_In models follow
            ' mintMode, with 0 giving 0 and any other value giving 1. All remaining models use 0.
            intPCalc = 1
        ElseIf mintKikiType = 13 Then
            ' パイパスの場合
            If mintMode = 0 Then
                intPCalc = 0
            Else
                ' 手計算の場合
                intPCalc = 1
            End If
        ElseIf IsTen_In(mintKikiFlg_N) = 1 Then
            If mintMode = 0 Then
                intPCalc = 0
            Else
                ' 手計算の場合
                intPCalc = 1
            End If
        Else
            intPCalc = 0
        End If

        ' スプライン演算のためのテーブルへの登録
        gstrNoch = "H"

        ' gintCalcTei is 1 only when txtInput(12) holds a non-zero number. The same value is also
        ' passed to the spline step.
        If CSngSafty(txtInput(12).Text) = 0 Then
            gintCalcTei = 0
        Else
            gintCalcTei = 1
        End If

        ' The spline step is skipped when no part number is shown.
        If Trim(lblHinban.Text) <> "" Then
            '' ダクト口径計算を実行する。（メイン)
            Call DisplayPQPipeSpline(1, Trim(lblHinban.Text), intPCalc, CSngSafty(txtInput(12).Text), _
                                                                                                                 CSngSafty((lblP1.Text)))
        End If

        '再計算ナシになっていたので有効にする。
        mCalcSw = 0

        ' An mintLH entry of -1 for the current mode means there is no selection to calculate. In
        ' that case column 2 of flexDuctCalc is blanked and Apply is disabled.
        If mintLH(mintMode) = -1 Then
            For ii = 0 To flexDuctCalc.Rows.Count - 1
                flexDuctCalc.SetData(ii, 2, "")
            Next ii

            cmdApply.Enabled = False
        Else
            ' mintRevSw -> 0:最短　1:第1案 

            If mintRevSw = 0 Then
                mintNoti_On = 0
            Else
                mintNoti_On = 1
            End If

            ' The mintLH entry picks a button from the cmdNoti array, and the click handler is
            ' called directly with it as sender. mintRevSw of 0 sets mintNoti_On to 0, and any
            ' other value sets it to 1.
            Call cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())

            cmdApply.Enabled = True

        End If

    End Sub

    Private Sub cboGril_0_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGril_0.Enter

    End Sub

    ''' <summary>
    ''' One handler serves both grille combos. The sender's name picks index 1 or 2, which matches
    ''' the GetZeta index and the zeta box that receives the result.
    ''' </summary>
    Private Sub cboGril_0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGril_1.SelectedIndexChanged, cboGril_0.SelectedIndexChanged
        '20150514ブランクが表示されたら"Ｒ"ボタンないようにする
        Dim sName As String = sender.name
        Dim Index As Short
        Dim strHinban As String
        Dim sngZeta As Single
        strHinban = ""
        Index = 0
        ' A non-empty form Tag skips all of the handler's work, including the recalculation.
        If Me.Tag = "" Then 'htgsortenable フラグを追加し、Gotfocus による再計算を防止

            '基本ゼロタが入っていた場合に計算するようにする

            Select Case sName
                Case "cboGril_0"
                    Index = 1
                    ' An automatic zeta box is cleared before the new lookup. A hand-entered value
                    ' is kept.
                    strHinban = Trim(cboGril_0.Text)
                    ' 20150509 readonlyであれば初期化しない
                    If mintZetaHandA1 = 0 Then txtZetaA1.Text = ""
                Case "cboGril_1"
                    Index = 2
                    strHinban = Trim(cboGril_1.Text)
                    ' 20150509 
                    If mintZetaHandA2 = 0 Then txtZetaA2.Text = ""
            End Select
            '4.0.37
            '20150219  
            chkZetaHandMulti(strHinban, Index)

            sngZeta = 0
            ' Here the RA/SA selection comes from mintMode, and then the same rule raising 0 to 1
            ' is applied.
            SelectRASA = mintMode

            If cmdRA.Enabled = False And SelectRASA = 0 Then
                SelectRASA = 1
            End If

            sngZeta = GetZeta(strHinban, SelectRASA, Index)

            Select Case sName
                Case "cboGril_0"
                    txtZetaA1.Text = sngZeta
                Case "cboGril_1"
                    txtZetaA2.Text = sngZeta
            End Select


            ' 計算処理
            mCalcSw = 1

            ' mCalcSw is 1 only for the length of this call and is reset to 0 afterwards. The
            ' calculation runs only when the current mode has a valid mintLH entry.
            If mintLH(mintMode) <> -1 Then
                Call cmdCalc_Click(cmdNoti(mintLH(mintMode)), New System.EventArgs())
            End If

            mCalcSw = 0

            ' グリラの場合、ロスが大きいので、入力状態にする。

            Select Case sName
                ' Focus moves to the zeta box when the value is hand-entered. Otherwise it moves
                ' on to that side's type combo.
                Case "cboGril_0"
                    If mintZetaHandA1 = 1 Then
                        txtZetaA1.Focus()
                    Else
                        cboSyu_0.Focus()
                    End If

                Case "cboGril_1"

                    If mintZetaHandA2 = 1 Then
                        txtZetaA2.Focus()
                    Else
                        cboSyu_1.Focus()
                    End If
            End Select
        End If
    End Sub

End Class
