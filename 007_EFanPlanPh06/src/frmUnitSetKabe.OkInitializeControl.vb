' Validates the wall-fan rows of the two grids, resolves their room IDs and sets up the dialog's
' controls. OK_Button_Click runs four checks over flexKabe and flexKabeY and stops at the first
' failing row, leaving the dialog open. Only when every row passes does it map each row's room
' name to an ID, call UpdateUnitData and close with OK. InitiailizeControl builds both grids'
' column layouts and the pipe-separated ComboList strings, and the OK handler reads cells by the
' column indices laid out there.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid

Partial Public Class frmUnitSetKabe
    Inherits System.Windows.Forms.Form

    Private Sub OK_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK_Button.Click
        ' UndoFileSet runs before any check, so it is called even when a check below fails and the
        ' dialog stays open.
        basZumen.UndoFileSet()

        '個別の部屋名の記入もれのチェック2008/10/23

        Dim strMsg1 As String
        Dim strMsg2 As String
        Dim strMsg3 As String
        Dim strMsg4 As String
        ' Short counters cap the loops at 32767 rows; m starts at 1 in every loop because row 0 is
        ' the single header row kept by InitiailizeControl.
        Dim j, k, m As Short
        Dim strRtnkey As String
        Dim strKobetu As String

        '壁付換気扇　横壁
        For m = 1 To flexKabe.Rows.Count - 1
            ' Column 5 holds the value picked from strKobetuList; only the literal "個別" needs a
            ' room name in column 7, while "共用" rows are not checked. With Option Strict Off the
            ' comparison is late-bound on the cell object.
            If flexKabe(m, 5) = "個別" Then
                If Trim(CStr(flexKabe(m, 7))) = "" Then
                    strMsg1 = "個別の部屋名が未設定です。リストより選択してください。" & vbCrLf
                    strMsg1 = strMsg1 & "　※ 換気計算の判定が正しく出来なくなります。"
                    MsgBox(strMsg1, MsgBoxStyle.Information, "「個別」部屋設定ﾁｪｯｸ")
                    ' Moving the grid cursor to the failing row and its 個別 column shows the user
                    ' which entry to fix before Exit Sub leaves the form open.
                    flexKabe.Row = m
                    flexKabe.Col = 5
                    ' The option button is set only when mintModeKisyu is 1; a flexKabe failure
                    ' checks optMode_1, while the flexKabeY checks below check optMode_0 when
                    ' mintModeKisyu is 0.
                    If mintModeKisyu = 1 Then optMode_1.Checked = True
                    Exit Sub
                End If
            End If

        Next

        '壁付換気扇　縦壁
        For m = 1 To flexKabeY.Rows.Count - 1
            ' Same rule for flexKabeY, whose 個別 value is in column 10 and room name in column 12
            ' because its column layout differs.
            If flexKabeY(m, 10) = "個別" Then
                If Trim(flexKabeY(m, 12)) = "" Then
                    strMsg2 = "個別の部屋名が未設定です。リストより選択してください。" & vbCrLf
                    strMsg2 = strMsg2 & "　※ 換気計算の判定が正しく出来なくなります。"
                    MsgBox(strMsg2, MsgBoxStyle.Information, "「個別」部屋設定ﾁｪｯｸ")
                    flexKabeY.Row = m
                    flexKabeY.Col = 10
                    If mintModeKisyu = 0 Then optMode_0.Checked = True
                    Exit Sub
                End If
            End If
        Next

        '壁付換気扇　横壁 スイッチチェック
        For m = 1 To flexKabe.Rows.Count - 1
            ' A row with any text in hidden column 19 must have column 4 filled; the cursor is
            ' still placed on column 5, not column 4.
            If Trim(flexKabe.Item(m, 19)) <> "" Then
                If Trim(flexKabe(m, 4)) = "" Then
                    strMsg3 = "スイッチが未選択です。"
                    MsgBox(strMsg3, MsgBoxStyle.Information, "SW品番ﾁｪｯｸ")
                    flexKabe.Row = m
                    flexKabe.Col = 5
                    If mintModeKisyu = 1 Then optMode_1.Checked = True
                    Exit Sub
                End If
            End If
        Next

        '壁付換気扇　縦壁
        For m = 1 To flexKabeY.Rows.Count - 1
            ' Vertical-grid equivalent: text in hidden column 24 requires column 9, and the cursor
            ' goes to column 10.
            If Trim(flexKabeY.Item(m, 24)) <> "" Then
                If Trim(flexKabeY(m, 9)) = "" Then
                    strMsg4 = "スイッチが未選択です。"
                    MsgBox(strMsg4, MsgBoxStyle.Information, "SW品番ﾁｪｯｸ")
                    flexKabeY.Row = m
                    flexKabeY.Col = 10
                    If mintModeKisyu = 0 Then optMode_0.Checked = True
                    Exit Sub
                End If
            End If
        Next

        '壁付換気扇　横壁
        For m = 1 To flexKabe.Rows.Count - 1
            ' This phase is reached only after all four checks pass, so no row is written when any
            ' row is invalid. Column 6 holds a floor value from the floor ComboList and is passed
            ' to Room_Set with the row and 0 for this grid.
            strKobetu = flexKabe(m, 6)
            ' mintAreaNo and mintApplyKbn are form-level and are assigned from hidden columns 17
            ' and 18 before Room_Set, so they hold this row's values during that call.
            mintAreaNo = flexKabe(m, 17)
            mintApplyKbn = flexKabe(m, 18)

            Call Room_Set(strKobetu, m, 0)

            j = 0
            k = -1
            ' Only leading spaces are stripped, so a trailing space makes the name fail to match.
            strRtnkey = LTrim(flexKabe(m, 7))
            ' Linear search of lstRoomNew for the first exact match; k stays -1 when there is no
            ' match or the list is empty.
            For j = 0 To lstRoomNew.Items.Count - 1
                If strRtnkey = lstRoomNew.Items.Item(j) Then
                    k = j
                    Exit For
                End If
            Next j
            ' lstRoomIDNew is read at the same index as lstRoomNew, so the two lists must be
            ' parallel. A name found at index 2 writes lstRoomIDNew item 2 into column 10, and no
            ' match writes 0.
            If k >= 0 Then
                flexKabe.Item(m, 10) = lstRoomIDNew.Items.Item(k)
            Else
                flexKabe.Item(m, 10) = 0
            End If

        Next

        '壁付換気扇　縦壁
        For m = 1 To flexKabeY.Rows.Count - 1
            ' Vertical grid: floor from column 11, area and apply values from columns 22 and 23,
            ' grid selector 1, resolved ID stored in column 15.
            strKobetu = flexKabeY(m, 11)
            mintAreaNo = flexKabeY(m, 22)
            mintApplyKbn = flexKabeY(m, 23)

            Call Room_Set(strKobetu, m, 1)

            j = 0
            k = -1
            strRtnkey = LTrim(flexKabeY(m, 12))
            For j = 0 To lstRoomNew.Items.Count - 1
                If strRtnkey = lstRoomNew.Items.Item(j) Then
                    k = j
                    Exit For
                End If
            Next j
            If k >= 0 Then
                flexKabeY.Item(m, 15) = lstRoomIDNew.Items.Item(k)
            Else
                flexKabeY.Item(m, 15) = 0
            End If
        Next

        ' Runs once, after every row in both grids has its room ID written.
        Call UpdateUnitData()

        'チェックリスト中計算出力用動作スイッチ 
        frmMain.mintDuctCalc = 0

        ' Setting DialogResult lets a ShowDialog caller see OK; Close then ends the dialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel skips all validation and UpdateUnitData, so grid edits are not applied.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    ''' <summary>
    ''' コントロールの初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitiailizeControl()
        Dim i As Short
        Dim J As Short
        Dim strFloor As String
        Dim strKikiList As String = ""
        Dim strRoomList As String
        Dim strFloorR As String = ""
        strRoomList = ""

        ' KeyPreview lets the form's key handlers see keystrokes before the focused control.
        Me.KeyPreview = True

        Label1.Visible = False
        cmdSW_0.Visible = False
        cmdSW_1.Visible = False

        '送風機リスト　データベースから読み込む
        '送風機コンボ 
        Call basFigure.SetCodeFigureforCombo("Hood_Dsize", "Name", cboDuct_Hood)

        ' The combo is filled from the "Name" field and the list from "Code2" of the same table,
        ' so their indices are presumably aligned.
        Call basFigure.SetCodeFigureforList("Hood_Dsize", "Code2", lstDuct_Hood)

        ' Joins the combo items with "|", the C1FlexGrid ComboList format; items A, B and C give
        ' "A|B|C". The If skips the separator before the first item.
        strDuct_Hood = ""
        For i = 0 To cboDuct_Hood.Items.Count - 1
            If i > 0 Then
                strDuct_Hood = strDuct_Hood & "|"
            End If
            strDuct_Hood = strDuct_Hood & cboDuct_Hood.Items(i)
        Next i

        '4-1.部材情報表(flexKabe)
        With flexKabe
            ' Leaves only the header row; the data rows are added by SetKabeDisp on the first activation.
            .Rows.Count = 1                 'ヘッダー行数

            ' 28 columns (indices 0 to 27); widths are multiples of lblDummy.Width, and width 0
            ' hides a column that still holds data read in OK.
            .Cols.Count = 28              '列数

            ' With no fixed columns, column 0 is an ordinary cell rather than a row header.
            .Cols.Fixed = 0

            .Cols(0).WidthDisplay = lblDummy.Width * 2
            '0-1.dummy 
            .Cols(1).WidthDisplay = lblDummy.Width * 8
            '3. 機器符号 
            .Cols(2).WidthDisplay = lblDummy.Width * 7
            '3. 機器符号 
            .Cols(3).WidthDisplay = 0
            '4.部材符号(1:非表示) 
            .Cols(4).WidthDisplay = lblDummy.Width * 7
            '5.部材名 
            .Cols(5).WidthDisplay = lblDummy.Width * 6
            '個別 
            .Cols(6).WidthDisplay = lblDummy.Width * 4
            '系統区分
            .Cols(7).WidthDisplay = lblDummy.Width * 7
            '部屋名称 
            .Cols(8).WidthDisplay = 0
            '部屋名称 
            .Cols(9).WidthDisplay = 0
            '部屋名称 
            .Cols(10).WidthDisplay = 0
            '5-1.部材用保存部材符号(1:非表示) 
            .Cols(11).WidthDisplay = 0
            '0-0-1.部材用保存部材符号(1:非表示) 
            .Cols(12).WidthDisplay = 0
            '6. 必要風量(m3/h) 
            .Cols(13).WidthDisplay = 0
            '5-5.メーカー名 
            .Cols(14).WidthDisplay = 0
            '5-5.メーカー名
            .Cols(15).WidthDisplay = 0
            '5-5.保存部材名称 
            .Cols(16).WidthDisplay = 0
            '5-5.保存部材名称 
            .Cols(17).WidthDisplay = 0
            '5-4.部材添字１ 
            .Cols(18).WidthDisplay = 0
            '5-4.部材添字１ 
            .Cols(19).WidthDisplay = 0
            '5-4.部材添字１ 
            .Cols(20).WidthDisplay = 0
            '5-4.部材添字１ 
            .Cols(21).WidthDisplay = 0
            '5-4.部材添字２ 
            .Cols(22).WidthDisplay = 0
            '5-4.部材添字２ 
            .Cols(23).WidthDisplay = 0
            '5-4.部材添字２ 
            .Cols(24).WidthDisplay = 0
            '5-4.部材添字２ 
            .Cols(25).WidthDisplay = 0
            '5-2.保存品名（入力されたデータ） 
            .Cols(26).WidthDisplay = 0
            '5-2.保存品名（入力されたデータ） 
            .Cols(27).WidthDisplay = 0
        End With

        '4-2.部材情報表(flexKabeY)
        With flexKabeY
            .Rows.Count = 1                 'ヘッダー行数

            ' 35 columns; the OK handler reads up to index 24.
            .Cols.Count = 35              '列数

            .Cols.Fixed = 0

            ' The first three columns stay in view when the grid scrolls horizontally.
            .Cols.Frozen = 3          '固定列数

            .Cols(0).WidthDisplay = lblDummy.Width * 2
            '0-1.dummy 
            .Cols(1).WidthDisplay = lblDummy.Width * 7
            '3. 機器符号 
            .Cols(2).WidthDisplay = lblDummy.Width * 7
            '3. 機器符号 
            .Cols(3).WidthDisplay = 0
            '4.部材符号(1:非表示) 
            .Cols(4).WidthDisplay = lblDummy.Width * 6
            '5.部材名 
            .Cols(5).WidthDisplay = lblDummy.Width * 6
            '部材名 
            .Cols(6).WidthDisplay = lblDummy.Width * 6
            '部品コード 
            .Cols(7).WidthDisplay = lblDummy.Width * 6
            '部品コード 
            .Cols(8).WidthDisplay = lblDummy.Width * 3
            '個別 
            .Cols(9).WidthDisplay = lblDummy.Width * 6
            '系統区分
            .Cols(10).WidthDisplay = lblDummy.Width * 6
            '部屋名称 
            .Cols(11).WidthDisplay = lblDummy.Width * 4
            '部屋名称 
            .Cols(12).WidthDisplay = lblDummy.Width * 7
            '5-1.部材用保存部材符号(1:非表示) 
            .Cols(13).WidthDisplay = 0
            '0-1.壁付換気扇.d3 
            .Cols(14).WidthDisplay = 0
            '5-5.メーカー名 
            .Cols(15).WidthDisplay = 0
            '5-5.メーカー名 
            .Cols(16).WidthDisplay = 0
            '5-5.部品コード 
            .Cols(17).WidthDisplay = 0
            '5-5.部品コード 
            .Cols(18).WidthDisplay = 0
            '5-4.部材添字１ 
            .Cols(19).WidthDisplay = 0
            '5-4.部材添字１ 
            .Cols(20).WidthDisplay = 0
            '5-4.部材添字１ 
            .Cols(21).WidthDisplay = 0
            '5-4.部材添字１ 
            .Cols(22).WidthDisplay = 0
            '5-4.部材添字２ 
            .Cols(23).WidthDisplay = 0
            '5-4.部材添字２ 
            .Cols(24).WidthDisplay = 0
            '5-4.部材添字２ 
            .Cols(25).WidthDisplay = 0
            '5-4.部材添字２ 
            .Cols(26).WidthDisplay = 0
            '5-2.保存品名（入力されたデータ） 
            .Cols(27).WidthDisplay = 0
            '5-2.保存品名（入力されたデータ） 
            .Cols(28).WidthDisplay = 0
            '6.数量 
            .Cols(29).WidthDisplay = 0
            '6.単位 
            .Cols(30).WidthDisplay = 0
            '0-1.壁付換気扇.d3 
            .Cols(31).WidthDisplay = 0
            '0-1.壁付換気扇.d1 
            .Cols(32).WidthDisplay = 0
            '0-1.壁付換気扇.d4 
            .Cols(33).WidthDisplay = 0
            '5-2.保存品名（入力されたデータ） 
            .Cols(34).WidthDisplay = 0

            ' flexKabeY starts hidden and takes flexKabe's exact bounds, so the two grids share
            ' one screen area.
            .Visible = False

            .Left = flexKabe.Left
            .Top = flexKabe.Top
            .Height = flexKabe.Height
            .Width = flexKabe.Width

        End With

        ' cmdBuzai is hidden and stacked on cmdHoodAll's position in the same way.
        With cmdBuzai
            .Visible = False
            .Top = cmdHoodAll.Top
            .Left = cmdHoodAll.Left
        End With

        With optMode_0
            .Text = "パイプファン等"
            .Checked = True
        End With

        'フロアー

        With lstFloor
            .Items.Add(L_W.Floor_1)
            .Items.Add(L_W.Floor_2)
            .Items.Add(L_W.Floor_3)
            .Items.Add(L_W.Floor_4)
            .Items.Add(L_W.Floor_5)
            .Items.Add(L_W.Floor_6)
            .Items.Add(L_W.Floor_7)
            .Items.Add(L_W.Floor_8)
            .Items.Add(L_W.Floor_9)
        End With

        strFloor = ""

        ' Builds the floor ComboList from the nine L_W floor values in the same "|" format.
        For i = 0 To (lstFloor.Items.Count - 1)

            If i > 0 Then
                strFloor = strFloor & "|"
            End If
            strFloor += lstFloor.Items(i)

        Next

        ' Both floor columns feed the value the OK loops pass to Room_Set.
        flexKabe.Cols.Item(6).ComboList = strFloor
        flexKabeY.Cols.Item(11).ComboList = strFloor


        With lstKobetu
            .Items.Add("個別")
            .Items.Add("共用1")
            ' Adds 共用2 up to 共用gintMaxAreaNo; when gintMaxAreaNo is below 2 the loop is skipped
            ' and only 個別 and 共用1 remain.
            For i = 2 To gintMaxAreaNo
                .Items.Add("共用" & CStr(i))
            Next i
            .SelectedIndex = 0  '1列目を選択状態にする
        End With

        ' Mirrors the lstKobetu items as a ComboList. With gintMaxAreaNo = 3 it becomes
        ' "個別|共用1|共用2|共用3".
        strKobetuList = "個別"
        strKobetuList = strKobetuList & "|共用1"
        For i = 2 To gintMaxAreaNo
            strKobetuList = strKobetuList & "|共用" & CStr(i)
        Next

        flexKabe.Cols.Item(5).ComboList = strKobetuList
        flexKabeY.Cols.Item(10).ComboList = strKobetuList

        'コンボボックス(cboSyuSet)の操作
        With Me.cboSyuSet
            ' DropDownList limits the combo to the four listed entries.
            .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            .Items.Add("常時/局所/循環")
            .Items.Add("常時")
            .Items.Add("局所")
            .Items.Add("循環")
            .SelectedIndex = 0  '1列目を選択状態にする
        End With

        'システムリスト送り対応 2015/03/02
        With Me.chkKikiListPes
            ' The checkbox copies frmMain's state at load time. It is shown only when
            ' gIni.intEcoMode is 1, and it is disabled when L_W.PlanGroupNo is 1.
            .Checked = False
            If frmMain.chkKikiListPes.Checked = True Then
                '個別設定有りで連運転の時にチェックを付ける
                .Checked = True
            End If
            If gIni.intEcoMode = 1 Then
                .Visible = True
                If L_W.PlanGroupNo = 1 Then
                    .Enabled = False
                Else
                    .Enabled = True
                End If
            Else
                .Visible = False
            End If
        End With


    End Sub


End Class
