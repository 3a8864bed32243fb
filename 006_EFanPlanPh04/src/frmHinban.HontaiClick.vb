' Fills the selection grid flexKiki with candidate part numbers for one of three slots: body, hood
' or switch. The slot comes from whichever of the three buttons raised the click, or is forced to
' hood when mintHoodPes_Chg is 1. Search conditions come from the form's combo boxes and option
' buttons and are turned into numeric codes through parallel hidden lists, with -1 meaning no
' restriction. Body candidates come from MstHinS0New limited by a display list, hood candidates
' from tbl_Hood matched on the current body's bore and hood type, and switch candidates from
' MstHinS3L by the body's switch type. Rows rejected by getMescNew are then removed, a production
' class is added, and the first row is selected and handed to flexKiki_ClickEvent. Most failure
' paths show a message, re-enable the slot buttons and return either through cmdSelect_0_Click or
' by leaving cmdSelect_1 enabled.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Friend Class frmHinban
    Inherits System.Windows.Forms.Form

#Region "本体品番・フード品番・スイッチ品番コントロール Click時 cmdHontai_0 Click"
    '品番設定ボタンClick時
    Private Sub cmdHontai_0_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdHontai_2.Click, cmdHontai_1.Click, cmdHontai_0.Click

        Dim intBtnIndex As Short
        ' Next grid row to fill. Row 0 is the header, so it starts at 1, and after a fill loop it
        ' is one more than the number of filled rows. The later checks test iEndData = 1 to mean
        ' that nothing was written.
        Dim iEndData As Short
        Dim intKufuku As Short
        Dim lTanka As Integer
        Dim sKoukei As Short
        Dim I As Short
        Dim intKikiSyu As Short
        Dim strHinban_HDType As String
        Dim strColor As String
        Dim wTankaType As Short
        Dim strHinban As String
        Dim strSagyou As String
        Dim nRowcount As Short
        ' Set to 1 for certain kind codes. The hood search then switches to the reduced query, and
        ' the use, louvre and mesh conditions are forced to -1 (unrestricted).
        Dim sKikiTypeFlg As Short = 0
        Dim strKubun As String = ""
        ' strSyurui and strHin are parallel arrays indexed 0 to 100, counted by intHikiHitotu. The
        ' ReDim that follows discards the twenty initial strings and leaves 101 entries of
        ' Nothing, which Trim treats as empty.
        Dim strSyurui(100) As Integer
        Dim strHin() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
        ReDim strHin(100)
        Dim sCurrentData As Short = 0
        Dim intHikiHitotu As Short = 0
        Dim strHinmei As String = ""
        Dim sFD As Short, sZaisitu As Short, sKijyou As Short, sYouto As Short, sGarari As Short, sAmiami As Short
        Dim iSepa As Short

        ' With the hood-change flag set, the method skips the kind check, the control locking and
        ' the display-list load, and goes straight to the hood list. In that case intHikiHitotu is
        ' still 0 and sKikiTypeFlg is still 0 when the hood branch starts.
        If mintHoodPes_Chg = 1 Then
            intBtnIndex = 1
        Else

            Select Case Sender.name
                Case "cmdHontai_0"
                    intBtnIndex = 0
                Case "cmdHontai_1"
                    intBtnIndex = 1
                Case "cmdHontai_2"
                    intBtnIndex = 2
            End Select

            ' Exits before any control is locked, so the form stays fully usable after this
            ' message.
            If cboKikiSyu.SelectedIndex = -1 Then
                'Ver2.4.2 2008/09/10 Mod
                MsgBox("「機器種類」が選択されていません。" & vbCrLf & "「品番変更」の前に" &
                       " 機器種類を選択してください。", MsgBoxStyle.Information, "機器種類確認")
                Exit Sub
            End If
            'Ver2.4.2 2008/08/14 Add -S-------------------------------------------
            cboColor.Enabled = False
            ' Locks every condition control, the three slot buttons and the apply, selection and
            ' duct buttons while the list is open. The failure paths below re-enable only the slot
            ' buttons whose slots already hold a part.
            cboShape.Enabled = False
            cboUse.Enabled = False
            gboxFD.Enabled = False
            cboZaisitu.Enabled = False
            gboxGarari.Enabled = False
            gboxAmi.Enabled = False
            cboKikiSyu.Enabled = False
            cboLH.Enabled = False
            cboRoomType.Enabled = False
            cboSw.Enabled = False
            cboFYVB.Enabled = False
            cmdApply.Enabled = False
            For I = 0 To 2
                cmdHontai(I).Enabled = False
            Next
            cmdSentei.Enabled = False
            cmdDuctCalc.Enabled = False   'Ver2.0.6
            txtMax.Enabled = False
            'Ver2.4.2 2008/08/14 Add -E-------------------------------------------

            fraKiki.Visible = True
            cmdSelect_1.Enabled = True

            'Ver2.4.5 2010/08/06 Add -S-------------------------------------------
            'フードのときは２回まで有効
            '品番設定 左を押した１回はボタンを押下不可にする 設定したら（検索したら）ボタンを使用出来るようにする
            If intBtnIndex = 1 And mintFoodChg = 1 Then
                cmdSelect_1.Enabled = False
            Else
                If cmdSelect_1.Enabled = False Then
                    cmdSelect_1.Enabled = True
                End If
            End If
            'フードチェンジのデータを使ったのはクリアしておく フードのときしか使わないので、特に問題はないとする
            mintFoodChg = 0
            'Ver2.4.5 2010/08/06 Add -E-------------------------------------------

            If cboKikiSyu.SelectedIndex = -1 Then cboKikiSyu.SelectedIndex = 0

            ' lstKikiType holds one kind code per cboKikiSyu entry at the same index, so the
            ' combo's position selects the code. Codes 1, 23 and 12 turn on the reduced hood query
            ' further down.
            intKikiSyu = lstKikiType.Items.Item(cboKikiSyu.SelectedIndex)
            If intKikiSyu = 1 Or intKikiSyu = 23 Or intKikiSyu = 12 Then
                sKikiTypeFlg = 1
            End If

            'Ver2.1.2
            If intBtnIndex = 1 Then
                ' The PES hood checkbox is reset to unchecked on each hood open. It is shown only
                ' in eco mode and is disabled when the plan group is already 1, where it would
                ' make no difference to the group passed to getMescNew.
                chkKikiListPesHood.Checked = False
                If gIni.intEcoMode = 1 Then
                    chkKikiListPesHood.Visible = True
                    If L_W.PlanGroupNo = 1 Then
                        chkKikiListPesHood.Enabled = False
                    Else
                        chkKikiListPesHood.Enabled = True
                    End If
                Else
                    chkKikiListPesHood.Visible = False
                End If
            Else
                chkKikiListPesHood.Visible = False
            End If

            '品番のstring配列の設定
            If intBtnIndex = 0 Then
                ' Clears indexes 0 to 99 before the display list is loaded. Only the first
                ' intHikiHitotu entries are read afterwards, so any stale tail is never used.
                For I = 0 To 99
                    strSyurui(I) = 0
                    strHin(I) = ""
                Next

                ' Node 1 or 2 of the display list is chosen by gintHinbanSw. The same switch later
                ' decides whether the body query opens its bracket with WHERE or with AND.
                If gintHinbanSw = 0 Then
                    sCurrentData = 1 'MstHinS0
                Else
                    sCurrentData = 2 'MstHinS0New
                End If

                intHikiHitotu = 0
                'Ver2.3.7 2008/09/22 Add
                strSagyou = ""
                'Ver2.1.2
                iSepa = 0
                ' A checked PES box forces group 1. Otherwise the plan's group number is used.
                ' Group 1 reads from the PES connection and every other group reads from the SP
                ' connection.
                If chkKikiListPes.Checked = True Then
                    iSepa = 1
                Else
                    iSepa = L_W.PlanGroupNo
                End If

                If iSepa = 1 Then
                    gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                Else
                    gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                End If
                'Ver2.1.2
                gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND WHERE GroupNo=" & iSepa & " AND Node=" & sCurrentData & " AND NodeName='" & Replace(cboKikiSyu.Text, "'", "''") & "' Order by Node,RecNo"

                ' Reads the display-list rows for this group, node and kind caption, with single
                ' quotes in the caption doubled, in Node then RecNo order.
                gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader

                ' Each row adds one entry, a kind code in strSyurui and a main part number in
                ' strHin, at the same index. The arrays have room for 101 rows.
                Do Until gdbRDMstHinAuto.Read = False
                    strSyurui(intHikiHitotu) = gdbRDMstHinAuto.Item("KikiFlg_N").ToString
                    strHin(intHikiHitotu) = gdbRDMstHinAuto.Item("MainPN").ToString
                    intHikiHitotu = intHikiHitotu + 1
                Loop

                gdbRDMstHinAuto.Close()

            End If
        End If

        'ﾌｰﾄﾞ      0:無し 1:あり
        sFD = 0
        If optFD_1.Checked = True Then
            sFD = 1
        End If

        '材質       0:鉄製 1:ステンレス -1:無制限
        sZaisitu = 0
        ' With no selection the material is unrestricted (-1). Otherwise the code is taken from
        ' lstZaiCode at the combo's index, so selecting entry 2 reads item 2. Shape and use below
        ' follow the same pattern with their own lists.
        If cboZaisitu.SelectedIndex = -1 Then
            sZaisitu = -1
        Else
            sZaisitu = CIntSafty(lstZaiCode.Items.Item(cboZaisitu.SelectedIndex))
        End If

        '形状       0:片吹き出し 1:両吹き出し -1:無制限
        sKijyou = 0
        If cboShape.SelectedIndex = -1 Then
            sKijyou = -1
        Else
            sKijyou = CIntSafty(lstShapeCode.Items.Item(cboShape.SelectedIndex))
        End If

        '用途       0:ｷｯﾁﾝ   1:ブース 2:店舗用-1:無制限 999:その他
        sYouto = 0

        'Ver2.4.0⑧追加 ウェント店モード用
        'ウェント店モード時 -1:無制限 とする
        If sKikiTypeFlg = 1 Then
            sYouto = -1
        Else
            ' An empty use combo means no use filter. A code of 999 is also left out of the hood
            ' query further down.
            If cboUse.SelectedIndex = -1 Then
                sYouto = -1
            Else
                sYouto = CIntSafty(lstUseCode.Items.Item(cboUse.SelectedIndex))
            End If
        End If

        '付属ｶﾞﾗﾘ 0：無し 1：あり -1:無制限
        sGarari = 0
        'Ver2.4.0⑧追加 ウェント店モード用
        'ウェント店モード時 -1:無制限 とする
        If sKikiTypeFlg = 1 Then
            sGarari = -1
        Else
            ' Three-state value: 1 when the "with" option is checked, 0 when the "without" option
            ' is checked, and -1 when neither is. The mesh value below is built the same way.
            If optGarari_1.Checked = True Then
                sGarari = 1
            Else
                If optGarari_0.Checked = True Then
                    sGarari = 0
                Else
                    sGarari = -1
                End If
            End If
        End If
        'Ver2.4.0⑧追加
        sAmiami = 0
        'Ver2.4.0⑧追加 ウェント店モード用
        'ウェント店モード時 -1:無制限 とする
        If sKikiTypeFlg = 1 Then
            sAmiami = -1
        Else
            If optAmi_1.Checked = True Then
                sAmiami = 1
            Else
                If optAmi_0.Checked = True Then
                    sAmiami = 0
                Else
                    sAmiami = -1
                End If
            End If
        End If

        ' Maps the colour caption to a one-letter code, W, C or K. Any other caption, including an
        ' empty one, gives an empty string.
        Select Case cboColor.Text
            Case "ﾎﾜｲﾄ系"
                strColor = "W"
            Case "ﾍﾞｰｼﾞｭ系"
                strColor = "C"
            Case "黒"
                strColor = "K"
            Case Else
                strColor = ""
        End Select

        ' Maps the room-type caption to a numeric type. For example, 台所 gives 2 and その他 gives 19.
        ' 納戸 and any caption not listed give -1.
        Select Case cboRoomType.Text

            Case "個室", "通気なし", "個別"
                wTankaType = 0
            Case "共用室", "通気あり"
                wTankaType = 1
            Case "台所"
                wTankaType = 2
            Case "トイレ"
                wTankaType = 3
            Case "洗面所"
                wTankaType = 4
            Case "浴室"
                wTankaType = 5
            Case "階段ホール"
                wTankaType = 6
            Case "納戸"
                wTankaType = -1
            Case "その他"
                wTankaType = 19
            Case Else
                wTankaType = -1
        End Select

        ' Records the chosen slot index in the form-level field before the grid is rebuilt.
        mintSenSw = intBtnIndex

        strHinban_HDType = ""
        nRowcount = 0
        Select Case intBtnIndex
            Case 0
                '本体品番の表示
                'まずは、グリッドのクリア
                flexKiki.Rows.Count = 1  '行数は１

                ' The grid is cut to the header, then given one empty row. Each read fills row
                ' iEndData and grows the grid, so one trailing empty row always remains. It is
                ' removed near the end.
                iEndData = 1

                flexKiki.Rows.Count = iEndData + 1         '行数はいま入っている行数＋１とする。

                gcmdMst.Parameters.Clear()

                ' With gintHinbanSw 0, rows are limited to Flg_Jouji=1, so the display-list
                ' bracket that follows is joined with AND. With gintHinbanSw 1 there is no WHERE
                ' yet, so the bracket opens it.
                gcmdMst.CommandText = "select * from MstHinS0New"

                If gintHinbanSw = 1 Then

                Else
                    'Ver2.4.3 常時表示品番限定条件
                    gcmdMst.CommandText = gcmdMst.CommandText & " WHERE Flg_Jouji=1"
                End If

                ' Entries from the display list are ORed inside one bracket. An entry with a
                ' MainPN matches that number; otherwise a nonzero KikiFlg_N matches that kind; an
                ' entry with neither adds nothing. The first entry that carries one of the two opens
                ' the bracket. With gintHinbanSw 0, entry 0 MainPN 'A' and entry 1 KikiFlg_N 5, the
                ' text is: select * from MstHinS0New WHERE Flg_Jouji=1 AND ( ( MainPN='A' ) OR (
                ' KikiFlg_N=5 ) ) ORDER BY MainPN
                If intHikiHitotu > 0 Then
                    Dim bHinOpen As Boolean = False
                    For I = 0 To intHikiHitotu - 1
                        If Trim(strHin(I)) <> "" Then
                            If Not bHinOpen Then
                                bHinOpen = True
                                If gintHinbanSw = 1 Then
                                    gcmdMst.CommandText = gcmdMst.CommandText & " WHERE ( ( MainPN='" & Replace(strHin(I), "'", "''") & "'"
                                Else
                                    gcmdMst.CommandText = gcmdMst.CommandText & " AND ( ( MainPN='" & Replace(strHin(I), "'", "''") & "'"
                                End If
                            Else
                                gcmdMst.CommandText = gcmdMst.CommandText & " OR ( MAinPN='" & Replace(strHin(I), "'", "''") & "'"
                            End If
                            ' Each entry closes its own inner parenthesis here. The outer one,
                            ' opened together with the first entry, is closed once after the loop,
                            ' only if an entry was actually added.
                            gcmdMst.CommandText = gcmdMst.CommandText & " )"
                        Else
                            If strSyurui(I) <> 0 Then

                                If Not bHinOpen Then
                                    bHinOpen = True
                                    If gintHinbanSw = 1 Then
                                        gcmdMst.CommandText = gcmdMst.CommandText & " WHERE ( ( KikiFlg_N=" & strSyurui(I)
                                    Else
                                        gcmdMst.CommandText = gcmdMst.CommandText & " AND ( ( KikiFlg_N=" & strSyurui(I)
                                    End If
                                Else
                                    gcmdMst.CommandText = gcmdMst.CommandText & " OR ( KikiFlg_N=" & strSyurui(I)
                                End If
                                gcmdMst.CommandText = gcmdMst.CommandText & " )"
                            End If
                        End If
                    Next I
                    If bHinOpen Then
                        gcmdMst.CommandText = gcmdMst.CommandText & " )"
                    End If
                End If

                gcmdMst.CommandText = gcmdMst.CommandText & " ORDER BY MainPN"

                gdbRDMst = gcmdMst.ExecuteReader

                ' An empty result sends the form back through cmdSelect_0_Click, called as if
                ' cmdSelect_1 had been clicked, after the reader is closed so the shared command
                ' can be reused.
                If gdbRDMst.HasRows = False Then
                    MsgBox("該当の品番がありません。", MsgBoxStyle.Exclamation, "本体品番変更")

                    'Ver2.2.5
                    gdbRDMst.Close()
                    cmdSelect_0_Click(cmdSelect_1, New System.EventArgs())
                    Exit Sub
                End If

                Do Until gdbRDMst.Read = False
                    flexKiki.SetData(iEndData, 2, gdbRDMst.Item("MainPN").ToString)                 '品番(本体)の表示
                    flexKiki.SetData(iEndData, 3, gdbRDMst.Item("PName2").ToString & gdbRDMst.Item("PName3").ToString) '名称1、名称2の表示

                    ' The price key is MainPN, CRName and LVMainPN joined with no separator.
                    ' MainPN "A", CRName "B" and an empty LVMainPN give "AB". The same key is
                    ' stored in hidden column 4.
                    strHinmei = gdbRDMst.Item("MainPN").ToString & gdbRDMst.Item("CRName").ToString & gdbRDMst.Item("LVMainPN").ToString

                    lTanka = GetTanka(strHinmei)

                    flexKiki(iEndData, 6) = Format(lTanka, "###,##0")                        '単価の表示

                    ' Column 7 shows a circle when CRType has any text and a dash otherwise.
                    If gdbRDMst.Item("CRType").ToString <> "" Then
                        flexKiki(iEndData, 7) = "　　○"
                    Else
                        flexKiki(iEndData, 7) = "　　－"
                    End If

                    flexKiki(iEndData, 4) = strHinmei
                    iEndData = iEndData + 1                                                  '行数を１増やす。

                    flexKiki.Rows.Count = iEndData + 1                                       '行数を１増やす。
                Loop
                gdbRDMst.Close()

            Case 1
                '本体品番読み込み
                strHinban = Trim(lblHinbanPN.Text)
                ' The hood and switch lists both start from the body part currently shown in
                ' lblHinbanPN. Its row supplies the bore, hood type and kind code used below.
                gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(strHinban, "'", "''") & "'"

                gdbRDMst = gcmdMst.ExecuteReader

                If gdbRDMst.HasRows = False Then
                    MsgBox("本体情報が読みこめません。", MsgBoxStyle.Exclamation, "フード品番変更")

                    'Ver2.2.5
                    gdbRDMst.Close()
                    ' Standard restore step: each slot button is re-enabled when its slot label
                    ' has text, and the hood button is also re-enabled when the hood label's Tag
                    ' has text.
                    For I = 0 To 2
                        If (Trim(lblHinban(I).Text) <> "") Then
                            cmdHontai(I).Enabled = True
                        End If
                    Next
                    If Trim(lblHinban(1).Tag) <> "" Then
                        cmdHontai(1).Enabled = True
                    End If

                    cmdSelect_0_Click(cmdSelect_1, New System.EventArgs())
                    Exit Sub
                End If

                Do Until gdbRDMst.Read = False

                    If intKufuku > 0 Then
                        If AnsiLeftB(gdbRDMst.Item("MainPN").ToString, intKufuku - 1) <> AnsiLeftB(strHinban, intKufuku - 1) Then
                            MsgBox("本体情報が読みこめません。", MsgBoxStyle.Exclamation, "フード品番変更")

                            'Ver2.2.5
                            gdbRDMst.Close()
                            For I = 0 To 2
                                If (Trim(lblHinban(I).Text) <> "") Then
                                    cmdHontai(I).Enabled = True
                                End If
                            Next
                            If Trim(lblHinban(1).Tag) <> "" Then
                                cmdHontai(1).Enabled = True
                            End If

                            cmdSelect_0_Click(cmdSelect_1, New System.EventArgs())
                            Exit Sub
                        End If
                    End If

                    'フード区分チェック
                    'Ver2.0.4 2008/05/22 Mod
                    If IsDBNull(gdbRDMst.Item("HDType")) Then
                        ' A body with a null hood type cannot take a hood. The hood slot label is
                        ' cleared before the buttons are restored, so the hood button stays
                        ' enabled only if its Tag still has text.
                        MsgBox("ﾌｰﾄﾞがつきません。", MsgBoxStyle.Exclamation, "フード品番変更")

                        'Ver2.2.5
                        gdbRDMst.Close()
                        lblHinban(1).Text = ""
                        For I = 0 To 2
                            If (Trim(lblHinban(I).Text) <> "") Then
                                cmdHontai(I).Enabled = True
                            End If
                        Next
                        If Trim(lblHinban(1).Tag) <> "" Then
                            cmdHontai(1).Enabled = True
                        End If

                        cmdSelect_0_Click(cmdSelect_1, New System.EventArgs())
                        Exit Sub
                    End If
                    'Ver2.4.5 2010/09/28 Add -S-------------------------------------------
                    '①口径無しのとき、フードなしとしてチェック
                    'Ver3.0.1 2011/11/01 数値計算できるように変更
                    sKoukei = CIntSafty(gdbRDMst.Item("Kokei").ToString)
                    ' A bore of 0 ends the hood search. The detail grid is cut to its header, the
                    ' three airflow labels are set to 0.00, and calNeed recalculates the totals
                    ' from them.
                    If sKoukei = 0 Then
                        MsgBox("本体の口径が取得できません。", MsgBoxStyle.Exclamation, "フード品番変更")

                        'Ver2.2.5
                        gdbRDMst.Close()

                        'Ver2.4.7 ⑰ 2012/05/01 Mod -S-------------------------------------------
                        flexHinban.Rows.Count = 1
                        '風量
                        lblQOut.Text = Format(0, "0.00")
                        lblQ.Text = Format(0, "0.00")
                        lblQIn.Text = Format(0, "0.00")
                        Call calNeed()
                        'Ver2.4.7 ⑰ 2012/05/01 Mod -E-------------------------------------------
                        For I = 0 To 2
                            If (Trim(lblHinban(I).Text) <> "") Then
                                cmdHontai(I).Enabled = True
                            End If
                        Next
                        If Trim(lblHinban(1).Tag) <> "" Then
                            cmdHontai(1).Enabled = True
                        End If

                        cmdSelect_0_Click(cmdSelect_1, New System.EventArgs())
                        Exit Sub
                    End If
                    'Ver2.4.5 2010/09/28 Add -E-------------------------------------------

                    If Trim(gdbRDMst.Item("HDType").ToString) <> "" Then
                        ' If the body part number matches several rows, the values from the last
                        ' row read are the ones kept for the hood type and kind flag.
                        strHinban_HDType = Trim(gdbRDMst.Item("HDType").ToString) 'フード区分
                    Else
                        strHinban_HDType = ""
                    End If

                    mintKikiFlg = GetKikiType(gdbRDMst.Item("KikiFlg_N").ToString)  '機器区分
                    ' Kind codes 1, 23, 12 and 120 switch on the reduced hood query. sKikiTypeFlg
                    ' may already be 1 from the combo check, and only the IsKityou_14ZTB test can
                    ' set it back to 0.
                    If mintKikiFlg = 1 Or mintKikiFlg = 23 Or mintKikiFlg = 12 Or mintKikiFlg = 120 Then
                        sKikiTypeFlg = 1
                    End If
                    If IsKityou_14ZTB(CLngSafty(gdbRDMst.Item("KikiFlg_N").ToString)) = 1 Then
                        sKikiTypeFlg = 0                  ' 14ZTB 14ZTB-E 14ZTB-Sと判定されれば、フードにては、単体でも出す。
                    End If
                Loop
                gdbRDMst.Close()

                ' Resets the grid and the kind list. strHin is not cleared, because only strSyurui
                ' is read in the hood branch.
                flexKiki.Rows.Count = 1
                iEndData = 1
                flexKiki.Rows.Count = iEndData + 1

                intHikiHitotu = 0
                For I = 0 To 99
                    strSyurui(I) = 0
                Next

                If strHinban_HDType <> "" Then

                    ' MstHinS2L gives the kind codes allowed for this hood type, and they become
                    ' the KikiFlg_N filter on tbl_Hood. An empty hood type or no matching rows
                    ' leaves intHikiHitotu at 0, which means no kind filter.
                    gcmdMst.CommandText = "select * from MstHinS2L WHERE HDType ='" & Replace(strHinban_HDType, "'", "''") & "'"

                    gdbRDMst = gcmdMst.ExecuteReader

                    If gdbRDMst.HasRows = False Then

                    Else
                        Do Until gdbRDMst.Read = False

                            strSyurui(intHikiHitotu) = gdbRDMst.Item("KikiFlg_N")
                            intHikiHitotu = intHikiHitotu + 1

                        Loop
                    End If
                    gdbRDMst.Close()

                End If

                nRowcount = 0

                'フード品番の表示
                Dim strKiki As String = ""

                ' The full query filters material, shape, use, louvre and mesh. The reduced query
                ' in the Else branch filters only material and a remapped shape.
                If sKikiTypeFlg = 0 Then
                    Dim wLutoF, intHDType, WEnew, intSaTipa, intFukuType As Short
                    Dim strHdHinban As String
                    Dim lVB As Short
                    Dim lK As Integer

                    wLutoF = 0
                    intHDType = 0
                    WEnew = 0
                    intSaTipa = 0
                    intFukuType = 0

                    ' Hoods are matched to the body's bore through the duct column. Each active
                    ' condition is then appended with AND.
                    gcmdMst.CommandText = "select * from tbl_Hood WHERE duct=" & sKoukei
                    If nRowcount = 1 Then

                    Else
                        '材質
                        If Not sZaisitu = -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " AND Zaisitu=" & sZaisitu
                        End If
                        '形状
                        If Not sKijyou = -1 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " AND Keijyou=" & sKijyou
                        End If
                        '用途
                        If Not sYouto = -1 And Not sYouto = 999 Then
                            gcmdMst.CommandText = gcmdMst.CommandText & " AND Youto=" & sYouto
                        End If
                        'ｶﾞﾗﾘ
                        If Not sGarari = -1 Then
                            ' A louvre value of 1 requires Fuzoku_Garari=1. A value of 0 excludes
                            ' rows equal to 1.
                            If sGarari = 1 Then
                                gcmdMst.CommandText = gcmdMst.CommandText & " AND Fuzoku_Garari=" & sGarari
                            Else
                                gcmdMst.CommandText = gcmdMst.CommandText & " AND Fuzoku_Garari<>1"
                            End If
                        End If
                        '防虫網
                        If Not sAmiami = -1 Then
                            ' A mesh value of 1 keeps rows where Fuzoku_Musiami is not 0. A value
                            ' of 0 keeps rows where it is not 1.
                            If sAmiami = 1 Then
                                gcmdMst.CommandText = gcmdMst.CommandText & " AND Fuzoku_Musiami<>0"
                            Else
                                gcmdMst.CommandText = gcmdMst.CommandText & " AND Fuzoku_Musiami<>1"
                            End If
                        End If
                    End If

                    ' Kind codes are ORed in one bracket. For codes 3 and 7 the text is AND (
                    ' KikiFlg_N=3 OR  KikiFlg_N=7 ), followed by ORDER BY Hinban_H.
                    If intHikiHitotu > 0 Then
                        For I = 0 To intHikiHitotu - 1
                            If strSyurui(I) <> 0 Then
                                If I = 0 Then
                                    gcmdMst.CommandText = gcmdMst.CommandText & " AND (  KikiFlg_N=" & strSyurui(I)
                                Else
                                    gcmdMst.CommandText = gcmdMst.CommandText & " OR  KikiFlg_N=" & strSyurui(I)
                                End If
                            End If
                        Next I
                        gcmdMst.CommandText = gcmdMst.CommandText & " )"
                    End If

                    gcmdMst.CommandText = gcmdMst.CommandText & " ORDER BY Hinban_H"

                    gdbRDMst = gcmdMst.ExecuteReader

                    ' With no hood rows, the hood slot label and its lead bitmap are cleared, and
                    ' the list is refreshed through GetItiran_Rev unless lblDuct is visible. The
                    ' hood-change path stops there. Otherwise a visible PES hood checkbox keeps
                    ' the list open with cmdSelect_1 enabled so the user can change the group and
                    ' retry.
                    If gdbRDMst.HasRows = False Then
                        MsgBox("該当の品番がありません。" & vbCrLf & "条件を変更して下さい。", MsgBoxStyle.Exclamation, "フード品番変更")

                        gdbRDMst.Close()
                        For I = 0 To 2
                            If (Trim(lblHinban(I).Text) <> "") Then
                                cmdHontai(I).Enabled = True
                            End If
                        Next
                        If Trim(lblHinban(1).Tag) <> "" Then
                            cmdHontai(1).Enabled = True
                        End If
                        lblHinban(1).Text = ""
                        leadHinban(1).Bitmap = 0
                        If lblDuct.Visible = True Then

                        Else
                            GetItiran_Rev()
                        End If

                        'Ver3.2.0⑤ Mod
                        If mintHoodPes_Chg = 1 Then
                            Exit Sub
                        End If

                        'リスト作成コントロール再表示
                        If chkKikiListPesHood.Visible = True Then
                            cmdSelect_1.Enabled = True
                        Else
                            cmdSelect_0_Click(cmdSelect_1, New System.EventArgs())
                        End If
                        Exit Sub
                    End If

                    Do Until gdbRDMst.Read = False
                        On Error Resume Next

                        ' wLutoF decides whether a row is shown. With fire damper off, rows whose
                        ' Fuzoku_FD is null or 0 pass with type 0. With it on, rows with Fuzoku_FD
                        ' of 1 or more pass and keep that value. For example, Fuzoku_FD 2 is shown
                        ' under the name for code 2.
                        wLutoF = 0
                        If sFD = 0 Then
                            If IsDBNull(gdbRDMst.Item("Fuzoku_FD")) Then
                                wLutoF = 1
                                intHDType = 0
                            Else
                                If gdbRDMst.Item("Fuzoku_FD") = 0 Then
                                    wLutoF = 1
                                    intHDType = 0
                                End If
                            End If
                        Else
                            If Not IsDBNull(gdbRDMst.Item("Fuzoku_FD")) Then
                                If gdbRDMst.Item("Fuzoku_FD") >= 1 Then
                                    wLutoF = 1
                                    intHDType = gdbRDMst.Item("Fuzoku_FD")
                                End If
                            End If
                        End If

                        strHdHinban = gdbRDMst.Item("Hinban_H").ToString

                        'Ver2.1.0
                        '・ｖｂ品番入力
                        lVB = CIntSafty(gdbRDMst.Item("VB").ToString)

                        ' The VB filter by cboFYVB index: 0 keeps VB 0 or 3, 1 keeps 1 or 3, and 2
                        ' keeps 2 or 3, but only when frmMain.mintOtherFD_Disp is 1. Any row
                        ' rejected here sets WEnew, which picks the message wording later.
                        Select Case cboFYVB.SelectedIndex
                            Case 0                      '新型フード（ｖｂ形式)品番指定
                                If lVB <> 0 And Not lVB = 3 Then
                                    wLutoF = 0

                                    WEnew = 1
                                End If
                            Case 1                      'ｖｂ形式フード品番　新型
                                If Not lVB = 1 And Not lVB = 3 Then
                                    wLutoF = 0

                                    WEnew = 1
                                End If
                            Case 2                       'ｖｂ形式フード品番　旧型
                                If My.Forms.frmMain.mintOtherFD_Disp = 1 Then

                                    If Not lVB = 2 And Not lVB = 3 Then
                                        wLutoF = 0

                                        WEnew = 1
                                    End If
                                Else
                                End If
                        End Select

                        lK = CLngSafty(gdbRDMst.Item("KikiFlg_N").ToString)
                        ' Rows with kind code 143400 are dropped unless the duct calculation
                        ' button is visible.
                        If lK = 143400 Then
                            If cmdDuctCalc.Visible = True Then
                            Else
                                wLutoF = 0
                            End If
                        End If

                        ' A passing row fills column 2 with the hood number. Columns 4, 10, 9, 5
                        ' and 8 get display names looked up by code category through
                        ' SetCodeFiguretoName, and column 1 gets the comment.
                        If wLutoF = 1 Then
                            flexKiki.SetData(iEndData, 2, gdbRDMst.Item("Hinban_H").ToString)

                            strKiki = SetCodeFiguretoName("Hood_Fuzoku_FD", CStr(intHDType))
                            flexKiki(iEndData, 4) = strKiki

                            strKiki = SetCodeFiguretoName("Hood_Youto", gdbRDMst.Item("Youto").ToString)
                            flexKiki(iEndData, 10) = strKiki

                            strKiki = SetCodeFiguretoName("Hood_Keijyou", gdbRDMst.Item("Keijyou").ToString)
                            flexKiki(iEndData, 9) = strKiki

                            strKiki = SetCodeFiguretoName("Hood_Fuzoku_Musiami", gdbRDMst.Item("Fuzoku_Musiami").ToString)
                            flexKiki(iEndData, 5) = strKiki

                            strKiki = SetCodeFiguretoName("Hood_Zaisitu", gdbRDMst.Item("Zaisitu").ToString)
                            flexKiki(iEndData, 8) = strKiki

                            strKiki = gdbRDMst.Item("Comment").ToString
                            flexKiki(iEndData, 1) = strKiki         'コメントの表示

                            iEndData = iEndData + 1

                            flexKiki.Rows.Count = iEndData + 1
                            On Error GoTo 0
                        End If
                    Loop
                    gdbRDMst.Close()

                    '入力データが１行目・品番なし
                    If iEndData = 1 And Trim(flexKiki(iEndData, 2)) = "" Then
                        ' Reached when the query returned rows but the FD, VB or kind checks
                        ' rejected all of them. The clean-up then matches the empty-query path.
                        If intSaTipa = 1 Then
                            MsgBox("該当の品番がありません。" & vbCrLf &
                            "条件を変更して下さい。" & vbCrLf & "(ｶﾞﾗﾘの指定）", MsgBoxStyle.Exclamation, "フード品番変更")
                        Else
                            If intSaTipa = 1 Then
                                MsgBox("該当の品番がありません。" & vbCrLf &
                                "条件を変更して下さい。" & vbCrLf & "(防虫網の指定）", MsgBoxStyle.Exclamation, "フード品番変更")
                            Else
                                MsgBox("該当の品番がありません。" & vbCrLf &
                                "条件を変更して下さい。" & vbCrLf & "(ﾌｧｲﾔﾀﾞﾝﾊﾟｰの指定）", MsgBoxStyle.Exclamation, "フード品番変更")
                            End If
                        End If

                        'Ver2.2.5
                        gdbRDMst.Close()
                        For I = 0 To 2
                            If (Trim(lblHinban(I).Text) <> "") Then
                                cmdHontai(I).Enabled = True
                            End If
                        Next
                        If Trim(lblHinban(1).Tag) <> "" Then
                            cmdHontai(1).Enabled = True
                        End If
                        lblHinban(1).Text = ""
                        leadHinban(1).Bitmap = 0
                        If lblDuct.Visible = True Then

                        Else
                            GetItiran_Rev()
                        End If

                        'リスト作成コントロール再表示
                        If chkKikiListPesHood.Visible = True Then
                            cmdSelect_1.Enabled = True
                        Else
                            cmdSelect_0_Click(cmdSelect_1, New System.EventArgs())
                        End If
                        Exit Sub
                    End If

                    ' Prices are filled after the loop. For each filled row, SetHinmeiTanka
                    ' returns the class and price through its arguments, and 12345 is written as
                    ' 12,345.
                    For I = 1 To iEndData - 1
                        SetHinmeiTanka(flexKiki(I, 2), lTanka, strKubun)
                        flexKiki(I, 3) = strKubun
                        flexKiki(I, 6) = Format(lTanka, "###,##0")
                    Next I
                Else
                    ' In the reduced query a shape code of 0 becomes Keijyou=1 and any other code
                    ' becomes Keijyou=4. Use, louvre and mesh are not filtered.
                    Dim WEnew As Short = 0
                    gcmdMst.CommandText = "select * from tbl_Hood WHERE duct=" & sKoukei
                    '材質
                    If Not sZaisitu = -1 Then
                        gcmdMst.CommandText = gcmdMst.CommandText & " AND Zaisitu=" & sZaisitu
                    End If
                    '形状
                    If Not sKijyou = -1 Then
                        If sKijyou = 0 Then
                            sKijyou = 1
                        Else
                            sKijyou = 4
                        End If
                        gcmdMst.CommandText = gcmdMst.CommandText & " AND Keijyou=" & sKijyou
                    End If
                    Dim wLutoF As Short = 0
                    Dim intHDType As Short = 0

                    If intHikiHitotu > 0 Then
                        For I = 0 To intHikiHitotu - 1
                            If strSyurui(I) <> 0 Then
                                If I = 0 Then
                                    gcmdMst.CommandText = gcmdMst.CommandText & " AND (  KikiFlg_N=" & strSyurui(I)
                                Else
                                    gcmdMst.CommandText = gcmdMst.CommandText & " OR  KikiFlg_N=" & strSyurui(I)
                                End If
                            End If
                        Next I
                        gcmdMst.CommandText = gcmdMst.CommandText & " )"
                    End If

                    gcmdMst.CommandText = gcmdMst.CommandText & " ORDER BY Hinban_H"

                    gdbRDMst = gcmdMst.ExecuteReader

                    ' Unlike the full branch, this empty result leaves the hood slot label and
                    ' bitmap untouched and does not refresh the list.
                    If gdbRDMst.HasRows = False Then
                        MsgBox("該当の品番がありません。" & vbCrLf & "条件を変更して下さい。", MsgBoxStyle.Exclamation, "フード品番変更")

                        gdbRDMst.Close()
                        For I = 0 To 2
                            If (Trim(lblHinban(I).Text) <> "") Then
                                cmdHontai(I).Enabled = True
                            End If
                        Next
                        If Trim(lblHinban(1).Tag) <> "" Then
                            cmdHontai(1).Enabled = True
                        End If

                        'リスト作成コントロール再表示
                        If chkKikiListPesHood.Visible = True Then
                            cmdSelect_1.Enabled = True
                        Else
                            cmdSelect_0_Click(cmdSelect_1, New System.EventArgs())
                        End If
                        Exit Sub
                    End If

                    Dim lVB As Short
                    ' Same per-row FD and VB checks as the full branch, but without the 143400
                    ' exclusion.
                    Do Until gdbRDMst.Read = False
                        On Error Resume Next

                        wLutoF = 0
                        If sFD = 0 Then
                            If IsDBNull(gdbRDMst.Item("Fuzoku_FD")) Then
                                wLutoF = 1
                                intHDType = 0
                            Else
                                If gdbRDMst.Item("Fuzoku_FD") = 0 Then
                                    wLutoF = 1
                                    intHDType = 0
                                End If
                            End If
                        Else
                            If Not IsDBNull(gdbRDMst.Item("Fuzoku_FD")) Then
                                If gdbRDMst.Item("Fuzoku_FD") >= 1 Then
                                    wLutoF = 1
                                    intHDType = gdbRDMst.Item("Fuzoku_FD")
                                End If
                            End If
                        End If

                        'Ver2.1.0
                        '・ｖｂ品番入力
                        lVB = CIntSafty(gdbRDMst.Item("VB").ToString)

                        Select Case cboFYVB.SelectedIndex
                            Case 0                      '新型フード（ｖｂ形式)品番指定
                                If lVB <> 0 And Not lVB = 3 Then
                                    wLutoF = 0

                                    WEnew = 1
                                End If
                            Case 1                      'ｖｂ形式フード品番　新型
                                If Not lVB = 1 And Not lVB = 3 Then
                                    wLutoF = 0

                                    WEnew = 1
                                End If
                            Case 2                       'ｖｂ形式フード品番　旧型
                                If My.Forms.frmMain.mintOtherFD_Disp = 1 Then

                                    If Not lVB = 2 And Not lVB = 3 Then
                                        wLutoF = 0

                                        WEnew = 1
                                    End If
                                Else
                                End If

                        End Select

                        If wLutoF = 1 Then
                            flexKiki.SetData(iEndData, 2, gdbRDMst.Item("Hinban_H").ToString)

                            strKiki = SetCodeFiguretoName("Hood_Fuzoku_FD", CStr(intHDType))
                            flexKiki(iEndData, 4) = strKiki

                            strKiki = SetCodeFiguretoName("Hood_Youto", gdbRDMst.Item("Youto").ToString)
                            flexKiki(iEndData, 10) = strKiki

                            strKiki = SetCodeFiguretoName("Hood_Keijyou", gdbRDMst.Item("Keijyou").ToString)
                            flexKiki(iEndData, 9) = strKiki

                            strKiki = SetCodeFiguretoName("Hood_Fuzoku_Musiami", gdbRDMst.Item("Fuzoku_Musiami").ToString)
                            flexKiki(iEndData, 5) = strKiki

                            strKiki = SetCodeFiguretoName("Hood_Zaisitu", gdbRDMst.Item("Zaisitu").ToString)
                            flexKiki(iEndData, 8) = strKiki

                            strKiki = gdbRDMst.Item("Comment").ToString
                            flexKiki(iEndData, 1) = strKiki         'コメントの表示

                            iEndData = iEndData + 1

                            flexKiki.Rows.Count = iEndData + 1
                            On Error GoTo 0
                        End If
                    Loop
                    gdbRDMst.Close()

                    '入力データが１行目・品番なし
                    If iEndData = 1 And Trim(flexKiki(iEndData, 2)) = "" Then
                        ' If the VB filter rejected at least one row, the message points to the
                        ' part-number setting. Otherwise it points to the fire damper.
                        If WEnew = 1 Then
                            MsgBox("該当の品番がありません。" & vbCrLf &
                            "条件を変更して下さい。" & vbCrLf & "(品番の指定）", MsgBoxStyle.Exclamation, "フード品番変更")
                        Else
                            MsgBox("該当の品番がありません。" & vbCrLf &
                            "条件を変更して下さい。" & vbCrLf & "(ﾌｧｲﾔﾀﾞﾝﾊﾟｰの指定）", MsgBoxStyle.Exclamation, "フード品番変更")
                        End If
                        'Ver2.2.5
                        gdbRDMst.Close()
                        For I = 0 To 2
                            If (Trim(lblHinban(I).Text) <> "") Then
                                cmdHontai(I).Enabled = True
                            End If
                        Next
                        If Trim(lblHinban(1).Tag) <> "" Then
                            cmdHontai(1).Enabled = True
                        End If

                        'リスト作成コントロール再表示
                        If chkKikiListPesHood.Visible = True Then
                            cmdSelect_1.Enabled = True
                        Else
                            cmdSelect_0_Click(cmdSelect_1, New System.EventArgs())
                        End If
                        Exit Sub
                    End If

                    For I = 1 To iEndData - 1
                        SetHinmeiTanka(flexKiki(I, 2), lTanka, strKubun)
                        flexKiki(I, 3) = strKubun
                        flexKiki(I, 6) = Format(lTanka, "###,##0")
                    Next I
                End If

            Case 2
                'スイッチ品番の表示
                'まずは、グリッドのクリア
                flexKiki.Rows.Count = 1  '行数は１

                iEndData = 1

                flexKiki.Rows.Count = iEndData + 1         '行数はいま入っている行数＋１とする。

                'SWタイプ情報の読み込み
                Dim strSWType As String = ""
                'Ver2.1.1 2008/07/01 SWは、TYPE情報を使うように修正
                strHinban = Trim(lblHinbanPN.Text)

                ' The switch list also starts from the current body part, which supplies SWType.
                gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(strHinban, "'", "''") & "'"

                gdbRDMst = gcmdMst.ExecuteReader

                If gdbRDMst.HasRows = False Then
                    MsgBox("本体情報が読みこめません。", MsgBoxStyle.Exclamation, "スイッチ品番変更")

                    'Ver2.2.5
                    gdbRDMst.Close()
                    For I = 0 To 2
                        If (Trim(lblHinban(I).Text) <> "") Then
                            cmdHontai(I).Enabled = True
                        End If
                    Next
                    If Trim(lblHinban(1).Tag) <> "" Then
                        cmdHontai(1).Enabled = True
                    End If

                    cmdSelect_0_Click(cmdSelect_1, New System.EventArgs())
                    Exit Sub
                End If

                Do Until gdbRDMst.Read = False

                    ' Only the first matching body row is used for the switch type.
                    strSWType = gdbRDMst.Item("SWType").ToString

                    Exit Do
                Loop

                gdbRDMst.Close()

                ' An empty switch type means the body takes no switch. The switch slot label is
                ' cleared before the buttons are restored.
                If strSWType = "" Then
                    MsgBox("スイッチがつきません。", MsgBoxStyle.Exclamation, "スイッチ品番変更")
                    lblHinban(2).Text = ""

                    'Ver2.2.5
                    For I = 0 To 2
                        If (Trim(lblHinban(I).Text) <> "") Then
                            cmdHontai(I).Enabled = True
                        End If
                    Next
                    If Trim(lblHinban(1).Tag) <> "" Then
                        cmdHontai(1).Enabled = True
                    End If

                    cmdSelect_0_Click(cmdSelect_1, New System.EventArgs())
                    Exit Sub
                End If

                ' All switches of that type, in part-number order, each with class and price. No
                ' rows leaves the grid at header plus one empty row, and iEndData stays 1.
                gcmdMst.CommandText = "select * from MstHinS3L WHERE SWType='" & Replace(strSWType, "'", "''") & "' ORDER BY SWHinban"

                gdbRDMst = gcmdMst.ExecuteReader

                If gdbRDMst.HasRows = False Then

                Else
                    Do Until gdbRDMst.Read = False
                        flexKiki.SetData(iEndData, 2, gdbRDMst.Item("SWHinban").ToString)

                        SetHinmeiTanka(gdbRDMst.Item("SWHinban").ToString, lTanka, strKubun)

                        flexKiki(iEndData, 3) = strKubun
                        flexKiki(iEndData, 6) = Format(lTanka, "###,##0")
                        iEndData = iEndData + 1
                        flexKiki.Rows.Count = iEndData + 1
                    Loop
                End If
                gdbRDMst.Close()
        End Select

        ' Every slot starts from the same layout, with columns 1, 4, 5 and 7 to 10 hidden and the
        ' class and name columns shown. The body then adds the colour column. The hood uses a
        ' fixed class width, a name column 70 narrower, and its condition columns.
        flexKiki.Cols(1).WidthDisplay = 0
        '単価非表示
        For I = 4 To 5
            flexKiki.Cols(I).WidthDisplay = 0
        Next I
        '注記非表示
        For I = 7 To 10
            flexKiki.Cols(I).WidthDisplay = 0
        Next I

        flexKiki.Cols(0).WidthDisplay = mintColWidth_Kubun
        flexKiki.Cols(3).WidthDisplay = mintColWidth_HinName
        'intBtnIndex　0：本体 1:フード 2:スイッチ
        Select Case intBtnIndex
            Case 0
                '色の表示
                flexKiki.Cols(7).WidthDisplay = mintColWidth_Color
                flexKiki(0, 2) = "品番"            '品番(本体)の表示
                flexKiki(0, 7) = "色選択"          '色

            Case 1

                flexKiki.Cols(0).WidthDisplay = 102

                flexKiki.Cols(3).WidthDisplay = mintColWidth_HinName - 70
                'Ver2.0.0 ⑥新型ﾌｰﾄﾞ　or　旧型ﾌｰﾄﾞ
                flexKiki.Cols(4).WidthDisplay = mintColWidth_Hinban_FD
                flexKiki.Cols(10).WidthDisplay = mintColWidth_Youto   '用途
                flexKiki.Cols(9).WidthDisplay = mintColWidth_Keijyou  '形状
                'Ver2.4.0⑧追加
                flexKiki.Cols(1).WidthDisplay = mintColWidth_Bikou

                flexKiki.Cols(5).WidthDisplay = mintColWidth_Ami '網種

                flexKiki.Cols(8).WidthDisplay = mintColWidth_Zaisitu
                flexKiki(0, 2) = "品番"            '品番の表示
                flexKiki(0, 7) = "色"

        End Select

        If iEndData > 1 Then

            Dim strDate As String = ""
            Dim strMesc As String = ""
            Dim strSeisanKbn As String = ""
            Dim sFlg As Short = 0
            strDate = Format(Now, "yyyy/MM/dd")
            For I = flexKiki.Rows.Count - 1 To 1 Step -1

                strHinmei = flexKiki(I, 2)

                Dim intGrpEco As Short = 0
                ' The group defaults to 1 when the PES box is checked, otherwise to the plan
                ' group. For hoods, the PES hood checkbox alone decides.
                If chkKikiListPes.Checked = True Then
                    intGrpEco = 1
                Else
                    intGrpEco = L_W.PlanGroupNo
                End If
                If intBtnIndex = 1 Then
                    If chkKikiListPesHood.Checked = True Then
                        intGrpEco = 1
                    Else
                        intGrpEco = L_W.PlanGroupNo
                    End If
                End If
                ' A return of 1 removes the row. Other rows get a production class in column 0 and
                ' a sort key in column 11, or an empty class and 0 when getSeisanKbn finds
                ' nothing.
                sFlg = getMescNew(strHinmei, intGrpEco)
                If sFlg = 1 Then
                    flexKiki.Rows.Remove(I)
                Else
                    Dim sSort As Short = 0
                    strSeisanKbn = getSeisanKbn(strHinmei, sSort)
                    If strSeisanKbn <> "" Then
                        flexKiki(I, 0) = strSeisanKbn
                        flexKiki(I, 11) = sSort

                    Else
                        flexKiki(I, 0) = ""
                        flexKiki(I, 11) = 0

                    End If
                End If

            Next I

            ' After removals, either only the header remains or only the trailing empty row does.
            ' Either case counts as no candidates, and the message title names the slot.
            If flexKiki.Rows.Count = 1 Or (flexKiki.Rows.Count = 2 And flexKiki(1, 2) = "") Then

                Dim strFomg As String
                strFomg = ""
                Select Case intBtnIndex
                    Case 0
                        strFomg = "本体品番変更"
                    Case 1
                        strFomg = "フード品番変更"
                    Case 2
                        strFomg = "スイッチ品番変更"
                End Select
                MsgBox("該当の品番がありません。", MsgBoxStyle.Exclamation, strFomg)

                ' For a hood list with the PES hood checkbox visible, the list stays open so the
                ' group can be changed. Other slots return through cmdSelect_0_Click.
                If intBtnIndex = 1 And chkKikiListPesHood.Visible = True Then
                    cmdSelect_1.Enabled = True
                    Exit Sub
                Else
                    cmdSelect_0_Click(cmdSelect_1, New System.EventArgs())
                    Exit Sub
                End If
            End If

        End If

        If iEndData > 1 Then
            ' Drops the trailing empty row, selects row 1 across all columns and raises the grid's
            ' click handler, so the first candidate is processed as if the user had clicked it.
            flexKiki.Rows.Count = flexKiki.Rows.Count - 1
            flexKiki.Row = 1 : flexKiki.RowSel = 1
            flexKiki.Col = 0 : flexKiki.ColSel = flexKiki.Cols.Count - 1
            flexKiki.Focus()
            Call flexKiki_ClickEvent(flexKiki, New System.EventArgs())
        End If

        '製作区分表示
        DisplaySeisan()

    End Sub

#End Region

End Class
