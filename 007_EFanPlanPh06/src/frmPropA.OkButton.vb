' Handles the OK button of a property dialog for the selected drawing figure. It first checks the
' hand-entered zeta value and the ring plate setting. It then writes the dialog's choices into the
' figure's comma-separated strStrings record and into frmMain's flexBuzai (member), flexPoint
' (connection point) and flexConn (junction) grids, matching rows by the member ID in field 6 of
' that record. The stages run in a fixed order: model and symbol, supply/exhaust swap, link
' clearing, standalone use, floor and room, symbol position, automatic separation, hood
' separation, elbow, ring plate, drawing move, separation destination, inner ring, zeta and
' separation position. mintSyuruiMode 0 runs the equipment stages and mode 1 runs the hood stages;
' the form closes at the end.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Public Class frmPropA
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Any validation failure or a Cancel on the ring plate prompt leaves through Exit Sub before
    ''' anything is written. Once the model number block starts, every stage writes directly into
    ''' the shared frmMain grids and the figure collection, and nothing is rolled back. Many stages
    ''' look up the same member ID again and overwrite strStrings, so the point at which clsZK and
    ''' strStrings are reloaded matters when steps are moved around.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Short 'ループカウント
        Dim intAiteNo As Short '接続機器番号
        Dim j As Short '給排気
        Dim intSplit As Short
        Dim intSplit_B As Short

        'Zukei型設定用
        Dim clsZK As Zukei = Nothing
        Dim clsZK_B As Zukei = Nothing
        Dim intType As Short = 999 '図形のタイプ
        Dim strTmp As String = "" '一時保存
        Dim strStrings(-1) As String
        Dim strStrings_B(-1) As String
        ' Zero-based index into frmMain.leadMain for the drawing currently shown; for example,
        ' ZumenID 3 gives index 2. It is used only to repaint that drawing after the symbol
        ' position changes.
        Dim intZumenNo As Short = L_W.ZumenID - 1
        ' Holds the selected member's ID at the start of the separation stages. Later stages use
        ' it to find the original figure again after clsZK has been pointed at a partner or a new
        ' figure.
        Dim lngStrOldBuzaiID As Short = 0

        Dim sngZeta As Single
        Dim lngKokoti As Integer
        Dim lngKokoti_B As Integer

        ' MyID and MyFaceID hold the connected peer's member ID and face number, taken from slot 1
        ' of mAiteID and mAiteSubNo. They are used to clear links and to move the peer's line end.
        Dim MyID As Short    'RowNo
        Dim MyFaceID As Short 'RowNo
        Dim NewFaceID As Short
        Dim I_X As Short
        Dim I_Y As Short

        Dim lngStrBuzaiID As Short
        Dim lngStrNewBuzaiID As Short
        Dim lngStrRoomID As Short

        '自動分離
        Dim MyBunri As Short
        ' MyBunri carries the outcome of the separation checkboxes into the create and delete
        ' steps: 1 creates a split-off figure, -1 removes the partner figure, and 0 leaves the
        ' figure structure as it is.
        Dim NewBunriRow As Short
        Dim NewID As Short
        Dim MyBunriRow As Short
        Dim OldBunriRow As Short
        Dim PointRow_L As Short
        Dim NewPointRow As Short
        Dim RailRow_L As Short '行位置
        Dim MyzumenID As Short
        Dim WKsingP9 As Single

        'パトラン（縮小率）
        Dim lngNewToeiScale As Short
        Dim lngNewVol As Short
        Dim sngNewToeiScale As Single
        Dim clsZK_Bunri As Zukei
        Dim lngToeiScale_B As Short
        Dim lngVol_B As Short
        Dim sngToeiScale_B As Single
        Dim clsZK_Work As Zukei

        'フード用
        Dim MyBunri_H As Short
        Dim NewID_H As Short
        Dim MyBunriRow_H As Short
        Dim NewBunriRow_H As Short
        Dim RailRow_H As Short
        Dim intDestination_H As Short
        Dim MyzumenID_H As Short
        Dim WKsingP9_H As Single

        'エルボ用
        Dim RowNo As Short
        Dim ElbowRow_L As Short

        '図面移動用
        Dim MoveZumenID As Short
        Dim lngToeiScale_M As Short
        Dim lngPatesCnt_M As Short
        Dim lngVol_M As Short
        Dim sngToeiScale_M As Single

        Dim intDestination As Short
        Dim intDestinationHood As Short
        Dim BunriPosRow As Short

        '-------------------------------------------------------------------------------
        'ζ値入力チェック
        '-------------------------------------------------------------------------------
        If mintZetaHand = 1 Then
            ' The check runs only in hand-entry mode (mintZetaHand = 1). The value must lie
            ' strictly between 0 and 99, so exactly 0 or 99 is rejected. On rejection, focus
            ' returns to the text box and nothing has been changed yet.
            sngZeta = CSngSafty(txtZeta.Text)
            If sngZeta > 0 And sngZeta < 99 Then
            Else
                MsgBox("ζ 値を確認してください。" & vbNewLine & _
                       "　0 < 「ζ値」 < 99　の値をセットしてください。", _
                       MsgBoxStyle.Information, "ζ 値確認")
                txtZeta.Focus()
                Exit Sub
            End If
        End If

        ' Takes the first figure in mcolZukeis whose blnSelect is set. After Exit For, clsZK keeps
        ' referring to that figure, and the rest of the method edits it in place.
        For Each clsZK In mcolZukeis
            If clsZK.blnSelect Then
                intType = clsZK.intType
                Exit For
            End If
        Next

        ' The return value is the field count. The fields this method reads or writes are: 0
        ' drawing number, 1 symbol, 3 description, 4 system tag, 6 member ID, 7 model number, 9
        ' separation destination, 10 grill option and 11 the ZEN mark. A count of 1 or less means
        ' the figure has no drawing data, so the form just closes.
        intSplit = SplitStringByDelimiter(clsZK.strStrings, strStrings, ",")

        If intSplit <= 1 Then  '図面上にデータが存在しない場合
            clsZK = Nothing
            Me.Close()
            Exit Sub
        End If
        ' The two checks cascade. A 10-field record gets one trailing comma, which makes 11
        ' fields, and the next check adds another, which makes 12. An 11-field record also reaches
        ' 12. After this, indexes 10 and 11 can be written safely, and the rejoin loops keep the
        ' new empty fields.
        If intSplit = 10 Then
            clsZK.strStrings = clsZK.strStrings & ","
            intSplit = SplitStringByDelimiter(clsZK.strStrings, strStrings, ",")
        End If
        If intSplit = 11 Then
            clsZK.strStrings = clsZK.strStrings & ","
            intSplit = SplitStringByDelimiter(clsZK.strStrings, strStrings, ",")
        End If

        '-------------------------------------------------------------------------------
        'リングプレート整合性チェック
        '-------------------------------------------------------------------------------
        If mintSyuruiMode = 0 Then

            ' Compares the ring plate choice in the dialog with the ring plate state recorded for
            ' the chosen floor. On a mismatch the user is asked to confirm before anything is
            ' written.
            Dim intScreenCode As Short
            Dim intRingCode As Short
            Dim intFloorNo As Short
            Dim intDiffChk As Short
            Dim strMsg As String

            'リングプレートの表示状態を取得する
            If chkRingPlate.Enabled = True Then
                If chkRingPlate.Checked = True Then
                    intScreenCode = 1 '表示にする機器
                Else
                    intScreenCode = 2 '非表示にする機器
                End If
            Else
                intScreenCode = 9 '変更のない機器
            End If

            '現在の階のリングプレートの状態を取得する
            intRingCode = 0
            ' Floors are 1-based: SelectedIndex 0 is floor 1, and it indexes frmMain.mintRing_Chk
            ' directly. A value of 1 there counts as shown; any other value counts as not shown.
            intFloorNo = cboFloor.SelectedIndex + 1

            If frmMain.mintRing_Chk(intFloorNo) = 1 Then
                '表示中
                intRingCode = 1
            End If

            '不一致コードの判定
            intDiffChk = 0
            ' A mismatch exists when the dialog shows a plate on a floor whose plate is off (1
            ' against 0), or hides one on a floor whose plate is on (2 against 1). Code 9 matches
            ' no case, so an unchanged setting never prompts. Example: floor 2 has its plate on
            ' and the checkbox is enabled but unchecked, so code 2 against 1 raises the prompt.
            Select Case intScreenCode
                Case 1
                    If intRingCode = 0 Then
                        intDiffChk = 1
                    End If

                Case 0, 2
                    If intRingCode = 1 Then
                        intDiffChk = 1
                    End If

            End Select

            '設定に差異がある場合
            If intDiffChk = 1 Then
                strMsg = ""
                strMsg = "リングプレートの設定が" & vbNewLine & "　" & "「リングプレート初期設定」("
                ' Inserts the floor's display name from L_W.Floor_1 to Floor_9. For a floor number
                ' outside 1 to 9, the message is built without a name.
                Select Case intFloorNo
                    Case 1
                        strMsg = strMsg & L_W.Floor_1

                    Case 2
                        strMsg = strMsg & L_W.Floor_2

                    Case 3
                        strMsg = strMsg & L_W.Floor_3

                    Case 4
                        strMsg = strMsg & L_W.Floor_4

                    Case 5
                        strMsg = strMsg & L_W.Floor_5

                    Case 6
                        strMsg = strMsg & L_W.Floor_6

                    Case 7
                        strMsg = strMsg & L_W.Floor_7

                    Case 8
                        strMsg = strMsg & L_W.Floor_8

                    Case 9
                        strMsg = strMsg & L_W.Floor_9

                End Select

                strMsg = strMsg & ") の設定と違います。"
                ' DefaultButton2 makes Cancel the default button, so pressing Enter aborts the
                ' whole OK action. Choosing OK continues with the dialog's setting, even though it
                ' differs from the floor's setting.
                If MsgBox(strMsg & _
                          vbNewLine & vbNewLine & "　" & "このまま 設定しますか？", _
                          vbOKCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, _
                          "リングプレート確認") = MsgBoxResult.Cancel Then
                    Exit Sub

                End If

            End If

        End If
        '-------------------------------------------------------------------------------

        '単体で使用する場合は「個別」の設定は行わない。
        If chkNonUse.Visible = True And chkNonUse.Checked = True Then
            If MintKobetu = 1 Then
                MsgBox("単体で使用する場合は「個別」の設定はできません。" & vbNewLine & _
                       "　「換気対応区分」を設定しなおしてください。", MsgBoxStyle.Information, "「換気対応区分」確認")
                Exit Sub
            End If
        End If

        ' This block runs only when the chosen model number differs from the one stored in
        ' lblSetuzoku(0).Tag when the dialog was filled. A model change also clears
        ' frmMain.mintDuctCalc. j records 1 for supply (給気) and 0 for exhaust (排気).
        If mstrHinban <> lblSetuzoku(0).Tag Then 'Tagに変更なき場合はスルー
            frmMain.mintDuctCalc = 0
            Select Case cboInOut.Text
                Case "給気"
                    j = 1
                Case "排気"
                    j = 0
            End Select

            ' lngKikiType is assigned before the symbol Select below. Its new value decides the
            ' ventilation box (type 4) and line-type (type 5) descriptions there.
            clsZK.lngKikiType = MintKikiType '機器タイプ
            clsZK.lngDsize = MintDsize
            clsZK.strHinban = mstrHinban '型番を格納

            strStrings(7) = mstrHinban

            'シンボル類
            If Trim(frmMain.flexSymbol.Tag) <> "" Then
                If mintSyuruiMode = 0 Then
                    strStrings(4) = Trim(frmMain.flexSymbol.Tag)
                End If
                frmMain.flexSymbol.Tag = "" 'タグを初期化
            End If

            ' Maps the system tag in field 4 to the figure's intType and strKigou and to the
            ' symbol (field 1) and description (field 3). Supply tags (AirOut*) get A, exhaust
            ' tags (AirIn*) get H, VentBox gets G, HoodEx gets F and HoodSp gets E. A tag not
            ' listed here leaves all of these as they were.
            Select Case strStrings(4)
                Case "AirIn"
                    clsZK.intType = 37
                    clsZK.strKigou = "H"
                    strStrings(4) = "AirIn"
                    strStrings(1) = "H"
                    strStrings(3) = "排気ｸﾞﾘﾙ 丸"
                Case "AirIn2"
                    clsZK.intType = 39
                    clsZK.strKigou = "H"
                    strStrings(4) = "AirIn2"
                    If clsZK.lngKikiType = 4 Then '換気BOX
                        strStrings(1) = "H"
                        strStrings(3) = "換気BOX"
                    Else
                        strStrings(1) = "H"
                        strStrings(3) = "排気ｸﾞﾘﾙ 角"
                    End If
                Case "AirIn3"
                    clsZK.intType = 41
                    clsZK.strKigou = "H"
                    strStrings(4) = "AirIn3"
                    strStrings(1) = "H"
                    If clsZK.lngKikiType = 5 Then
                        strStrings(3) = "排気ｸﾞﾘﾙ ﾗｲﾝ形" '排気グリル ライン型
                    Else
                        strStrings(3) = "排気ｸﾞﾘﾙ 長方形"
                    End If

                Case "AirOut"
                    clsZK.intType = 36
                    clsZK.strKigou = "A"
                    strStrings(4) = "AirOut"
                    strStrings(1) = "A"
                    strStrings(3) = "給気ｸﾞﾘﾙ 丸"

                Case "AirOut2"
                    clsZK.intType = 38
                    clsZK.strKigou = "A"
                    strStrings(4) = "AirOut2"
                    If clsZK.lngKikiType = 4 Then
                        strStrings(1) = "A"
                        strStrings(3) = "換気BOX"
                    Else
                        strStrings(1) = "A"
                        strStrings(3) = "給気ｸﾞﾘﾙ 角"
                    End If
                Case "AirOut3"
                    ' An AirOut3 figure whose symbol is already lowercase a keeps the lowercase a
                    ' (the branch comment calls it an exhaust unit shown again). Any other AirOut3
                    ' figure gets uppercase A. Both branches use type 40 and the same
                    ' line/rectangle description rule.
                    If clsZK.strKigou = "a" Then '排気の機器を再表示
                        clsZK.intType = 40
                        clsZK.strKigou = "a"
                        strStrings(4) = "AirOut3"
                        strStrings(1) = "a"
                        If clsZK.lngKikiType = 5 Then
                            strStrings(3) = "給気ｸﾞﾘﾙ ﾗｲﾝ形" '給気グリル ライン型
                        Else
                            strStrings(3) = "給気ｸﾞﾘﾙ 長方形"
                        End If
                    Else '新規作成
                        clsZK.intType = 40
                        clsZK.strKigou = "A"
                        strStrings(4) = "AirOut3"
                        strStrings(1) = "A"
                        If clsZK.lngKikiType = 5 Then
                            strStrings(3) = "給気ｸﾞﾘﾙ ﾗｲﾝ形" '給気グリル ライン型
                        Else
                            strStrings(3) = "給気ｸﾞﾘﾙ 長方形"
                        End If
                    End If

                Case "VentBox"
                    clsZK.intType = 31
                    clsZK.strKigou = "G"
                    strStrings(4) = "VentBox"
                    strStrings(1) = "G"
                    strStrings(3) = "換気BOX"

                Case "HoodEx"
                    clsZK.intType = 30
                    clsZK.strKigou = "F"
                    strStrings(4) = "HoodEx"
                    'フード
                    strStrings(1) = "F"
                    strStrings(3) = "排気ﾌｰﾄﾞ"

                Case "HoodSp"
                    clsZK.intType = 29
                    clsZK.strKigou = "E"
                    strStrings(4) = "HoodSp"
                    strStrings(1) = "E"
                    strStrings(3) = "給気ﾌｰﾄﾞ"
            End Select

            'グリルオプション
            Select Case strStrings(1)
                Case "A", "H", "G", "a"
                    strStrings(10) = mstrGrillOpt

            End Select

            ' A value from GetKikiFlg_N in 131000 to 131099 (total heat exchange, 全熱交換) writes ZEN
            ' into field 11, and any other value blanks it. Example: 131005 gives ZEN and 131100
            ' gives an empty string. Field 11 exists because of the padding step above.
            lngKokoti = GetKikiFlg_N(mstrHinban)

            Select Case lngKokoti
                Case 131000 To 131099 '全熱交換(Z）の場合
                    strStrings(11) = "ZEN"

                Case Else
                    strStrings(11) = ""

            End Select

            'アドレスを更新した文字列を再設定する
            clsZK.strStrings = ""
            ' Rebuilds the record from the first intSplit fields, with commas between them and
            ' none after the last. Example: fields 1, A and 12 give "1,A,12". Every later rejoin
            ' in this method uses the same pattern, and it always joins with the count from the
            ' latest split of that record.
            For i = 0 To intSplit - 1
                clsZK.strStrings = clsZK.strStrings & strStrings(i)
                If i = intSplit - 1 Then
                Else
                    clsZK.strStrings = clsZK.strStrings & ","
                End If
            Next

            ' The member ID in field 6 is the key for all three grids. NewFaceID 1 is the face
            ' number that peer rows must point at to have their copy of the symbol updated.
            lngStrBuzaiID = CIntSafty(strStrings(6))
            NewFaceID = 1
            '部材を更新する
            For i = 1 To frmMain.flexBuzai.Rows.Count - 1
                If frmMain.flexBuzai.Item(i, 2) = lngStrBuzaiID Then
                    frmMain.flexBuzai.Item(i, 4) = strStrings(1)
                    frmMain.flexBuzai.Item(i, 3) = mstrHinban
                    frmMain.flexBuzai.Item(i, 8) = MintDsize
                    frmMain.flexBuzai.Item(i, 32) = MintDsize_W
                    frmMain.flexBuzai.Item(i, 33) = MintDsize_H
                End If
            Next
            '/////////////////////////////////////////////////////////////////////////////////////////////////////////////

            For i = 1 To frmMain.flexPoint.Rows.Count - 1
                If frmMain.flexPoint.Item(i, 0) = lngStrBuzaiID Then
                    frmMain.flexPoint.Item(i, 2) = strStrings(1)

                    frmMain.flexPoint.Item(i, 6) = MintDsize
                    frmMain.flexPoint.Item(i, 11) = MintDsize_W
                    frmMain.flexPoint.Item(i, 12) = MintDsize_H

                    Select Case clsZK.intType
                        Case 31, 37, 39, 41
                            frmMain.flexPoint.Item(i, 5) = "RA"
                        Case 36, 38, 40
                            frmMain.flexPoint.Item(i, 5) = "SA"
                        Case 29
                            frmMain.flexPoint.Item(i, 5) = "OA"
                        Case 30
                            frmMain.flexPoint.Item(i, 5) = "EA"
                    End Select

                End If
            Next
            '/////////////////////////////////////////////////////////////////////////////////////////////////////////

            For i = 1 To frmMain.flexPoint.Rows.Count - 1
                If frmMain.flexPoint.Item(i, 7) = lngStrBuzaiID Then
                    If frmMain.flexPoint.Item(i, 8) = NewFaceID Then
                        frmMain.flexPoint.Item(i, 9) = strStrings(1)
                    End If
                End If
            Next
            '/////////////////////////////////////////////////////////////////////////////////////////////////////////
        End If

        ' Runs when the supply/exhaust combo differs from the value saved in its Tag. It comes
        ' after the model block, so it acts on field 4 as that block may have rewritten it.
        If cboInOut.Text <> cboInOut.Tag Then
            Select Case cboInOut.Text
                Case "給気"
                    j = 1
                Case "排気"
                    j = 0
            End Select

            '吹出しの変わり
            Select Case strStrings(4)
                Case "AirOut"
                    clsZK.intType = 37
                    clsZK.strKigou = "H"
                    strStrings(4) = "AirIn"
                    strStrings(1) = "H"
                    strStrings(3) = "排気ｸﾞﾘﾙ"
                    clsZK.ConPointWork(0).Syu = "RA"
                Case "AirOut2"
                    clsZK.intType = 39
                    clsZK.strKigou = "H"
                    strStrings(4) = "AirIn2"
                    strStrings(1) = "H"
                    strStrings(3) = "排気ｸﾞﾘﾙ 角"
                    clsZK.ConPointWork(0).Syu = "RA"
                Case "AirOut3"
                    clsZK.intType = 41
                    clsZK.strKigou = "H"
                    strStrings(4) = "AirIn3"
                    strStrings(1) = "H"
                    strStrings(3) = "排気ｸﾞﾘﾙ 壁"
                    clsZK.ConPointWork(0).Syu = "RA"
                Case "AirIn"
                    clsZK.intType = 36
                    clsZK.strKigou = "A"
                    strStrings(4) = "AirOut"
                    strStrings(1) = "A"
                    strStrings(3) = "給気ｸﾞﾘﾙ"
                    clsZK.ConPointWork(0).Syu = "SA"
                Case "AirIn2"
                    clsZK.intType = 38
                    clsZK.strKigou = "A"
                    strStrings(4) = "AirOut2"
                    strStrings(1) = "A"
                    strStrings(3) = "給気ｸﾞﾘﾙ 角"
                    clsZK.ConPointWork(0).Syu = "SA"
                Case "AirIn3"
                    clsZK.intType = 40
                    clsZK.strKigou = "A"
                    strStrings(4) = "AirOut3"
                    strStrings(1) = "A"
                    strStrings(3) = "給気ｸﾞﾘﾙ 壁"
                    clsZK.ConPointWork(0).Syu = "SA"
                Case "VentBox"
                    clsZK.intType = 31
                    clsZK.strKigou = "G"
                    strStrings(4) = "VentBox"
                    strStrings(1) = "G"
                    strStrings(3) = "換気BOX"
                    clsZK.ConPointWork(0).Syu = "RA"
                Case "HoodSp"
                    clsZK.intType = 30
                    clsZK.strKigou = "F"
                    strStrings(4) = "HoodEx"
                    strStrings(1) = "F"
                    strStrings(3) = "排気ﾌｰﾄﾞ"
                    clsZK.ConPointWork(0).Syu = "EA"
                Case "HoodEx"
                    clsZK.intType = 29
                    clsZK.strKigou = "E"
                    strStrings(4) = "HoodSp"
                    strStrings(1) = "E"
                    strStrings(3) = "給気ﾌｰﾄﾞ"
                    clsZK.ConPointWork(0).Syu = "OA"
            End Select

            'アドレスを更新した文字列を再設定する
            clsZK.strStrings = ""
            For i = 0 To intSplit - 1
                clsZK.strStrings = clsZK.strStrings & strStrings(i)
                If i = intSplit - 1 Then
                Else
                    clsZK.strStrings = clsZK.strStrings & ","
                End If
            Next
            lngStrBuzaiID = CIntSafty(strStrings(6))
            NewFaceID = 1
            '部材を更新する
            For i = 1 To frmMain.flexBuzai.Rows.Count - 1
                If frmMain.flexBuzai.Item(i, 2) = lngStrBuzaiID Then
                    frmMain.flexBuzai.Item(i, 4) = strStrings(1)
                    '吹出しの変わり
                    Select Case clsZK.intType
                        Case 31, 37, 39, 41
                            frmMain.flexBuzai.Item(i, 5) = "RA"
                        Case 36, 38, 40
                            frmMain.flexBuzai.Item(i, 5) = "SA"
                        Case 29
                            frmMain.flexBuzai.Item(i, 5) = "OA"
                        Case 30
                            frmMain.flexBuzai.Item(i, 5) = "EA"
                    End Select
                End If
            Next
            '/////////////////////////////////////////////////////////////////////////////////////////////////////////////

            For i = 1 To frmMain.flexPoint.Rows.Count - 1
                ' Keeps this member's connection point rows in step with the swap: the new symbol
                ' goes in column 2 and the matching air code in column 5.
                If frmMain.flexPoint.Item(i, 0) = lngStrBuzaiID Then
                    frmMain.flexPoint.Item(i, 2) = strStrings(1)
                    '吹出しの変わり
                    Select Case clsZK.intType
                        Case 31, 37, 39, 41
                            frmMain.flexPoint.Item(i, 5) = "RA"
                        Case 36, 38, 40
                            frmMain.flexPoint.Item(i, 5) = "SA"
                        Case 29
                            frmMain.flexPoint.Item(i, 5) = "OA"
                        Case 30
                            frmMain.flexPoint.Item(i, 5) = "EA"
                    End Select
                End If
            Next
            '/////////////////////////////////////////////////////////////////////////////////////////////////////////////

            For i = 1 To frmMain.flexPoint.Rows.Count - 1
                ' Refreshes column 9 of the peer rows linked to face 1, as in the model block, so
                ' linked members see the swapped symbol.
                If frmMain.flexPoint.Item(i, 7) = lngStrBuzaiID Then
                    If frmMain.flexPoint.Item(i, 8) = NewFaceID Then
                        frmMain.flexPoint.Item(i, 9) = strStrings(1)
                    End If
                End If
            Next

        End If

        '------------------------------------------------------------------
        '接続の設定クリア（接続機器分ループ）
        '------------------------------------------------------------------
        For intAiteNo = 1 To 1
            If chkSetuzoku(intAiteNo).Checked = True Then
                MyID = mAiteID(intAiteNo)
                MyFaceID = mAiteSubNo(intAiteNo)
                For i = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(i, 0) = MyID _
                        And frmMain.flexPoint.Item(i, 1) = MyFaceID Then
                        frmMain.flexPoint.Item(i, 7) = 0 '設定CLear
                        frmMain.flexPoint.Item(i, 8) = 0 '設定CLear
                        frmMain.flexPoint.Item(i, 9) = "" '設定CLear
                    End If
                    If (frmMain.flexPoint.Item(i, 7) = MyID _
                        And frmMain.flexPoint.Item(i, 8) = MyFaceID) Then
                        frmMain.flexPoint.Item(i, 7) = 0 '設定ｸﾘｱ
                        frmMain.flexPoint.Item(i, 8) = 0 '設定ｸﾘｱ
                        frmMain.flexPoint.Item(i, 9) = "" '設定CLear
                    End If
                Next
            End If
        Next
        '-------------------------------------------------------
        '単体使用の設定
        '-------------------------------------------------------
        lngStrBuzaiID = CIntSafty(strStrings(6))
        If chkNonUse.Visible = True And chkNonUse.Checked = True Then
            For i = 1 To frmMain.flexPoint.Rows.Count - 1
                If frmMain.flexPoint.Item(i, 0) = lngStrBuzaiID Then
                    frmMain.flexPoint.Item(i, 7) = 9999
                    frmMain.flexPoint.Item(i, 8) = 0
                    frmMain.flexPoint.Item(i, 9) = ""
                    Exit For
                End If
            Next
        Else
            For i = 1 To frmMain.flexPoint.Rows.Count - 1
                If frmMain.flexPoint.Item(i, 0) = lngStrBuzaiID Then
                    If frmMain.flexPoint.Item(i, 7) = 9999 Then
                        frmMain.flexPoint.Item(i, 7) = 0 '設定ｸﾘｱ
                        frmMain.flexPoint.Item(i, 8) = 0 '設定ｸﾘｱ
                        frmMain.flexPoint.Item(i, 9) = "" '設定CLear
                    End If
                    Exit For
                End If
            Next
        End If

        ' C1FlexGrid.FindRow searches column 2 from row 1 for a full, case-insensitive match
        ' without wrapping, and returns the row index or -1. The floor name goes in column 12. The
        ' 1-based floor number goes in column 20 only when a floor is selected. The area number
        ' and the apply category go in columns 24 and 25.
        lngStrNewBuzaiID = frmMain.flexBuzai.FindRow(CStr(lngStrBuzaiID), 1, 2, False, True, False)
        frmMain.flexBuzai.Item(lngStrNewBuzaiID, 12) = (cboFloor.Text) 'Field(str階)
        If cboFloor.SelectedIndex >= 0 Then
            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 20) = (cboFloor.SelectedIndex + 1) 'Field階no
        End If
        frmMain.flexBuzai.Item(lngStrNewBuzaiID, 24) = mintAreaNo
        frmMain.flexBuzai.Item(lngStrNewBuzaiID, 25) = mintApplyKbn 'Field適用区分

        ' The room is written back when the text changed or when the room ID stored in the grid
        ' differs from lbl6.Tag. The direct-input placeholder is stored as an empty name. A
        ' lbl6.Tag that converts to 0 stores room ID 0.
        lngStrRoomID = CIntSafty(frmMain.flexBuzai.Item(lngStrNewBuzaiID, BuzaiIndex.RoomID))

        If txtRoom.Text <> txtRoom.Tag Or lngStrRoomID <> CIntSafty(lbl6.Tag) Then
            If txtRoom.Text = " （直接入力）" Then
                txtRoom.Text = ""
            End If
            lngStrBuzaiID = CIntSafty(strStrings(6))
            For i = 1 To frmMain.flexBuzai.Rows.Count - 1
                If frmMain.flexBuzai.Item(i, 2) = lngStrBuzaiID Then
                    frmMain.flexBuzai.Item(i, 13) = (txtRoom.Text) 'Field(str室名）
                    If CIntSafty(lbl6.Tag) <> 0 Then
                        frmMain.flexBuzai.Item(i, 14) = CIntSafty(lbl6.Tag)
                    Else
                        frmMain.flexBuzai.Item(i, 14) = 0
                    End If
                    Exit For
                End If
            Next
        End If

        '-------------------------------------------------------
        '記号位置と接続点の移設
        '-------------------------------------------------------
        If mintSyuruiMode = 0 Then
            If cboSetti.SelectedIndex = 1 Then
                clsZK.lngKigouPos = 1 '右配置
            Else
                clsZK.lngKigouPos = 0 '左配置
            End If
            frmMain.leadMain(intZumenNo).ForceRepaint()

            ' Moves only the member's first flexPoint row (columns 3 and 4) to the figure's
            ' connection point. The Debug.Print calls write the old coordinates to the debug
            ' output.
            For i = 1 To frmMain.flexPoint.Rows.Count - 1
                If frmMain.flexPoint.Item(i, 0) = lngStrBuzaiID Then
                    Debug.Print("X=" & frmMain.flexPoint.Item(i, 3))
                    Debug.Print("Y=" & frmMain.flexPoint.Item(i, 4))
                    frmMain.flexPoint.Item(i, 3) = clsZK.RAPointWork(0).X
                    frmMain.flexPoint.Item(i, 4) = clsZK.RAPointWork(0).Y
                    Exit For
                End If
            Next
            '-------------------------------------------------------
            '始点、終点が一致する場合はどちらも移設
            '-------------------------------------------------------
            I_X = 0
            I_Y = 0
            NewFaceID = 1

            For i = 1 To frmMain.flexPoint.Rows.Count - 1
                If frmMain.flexPoint.Item(i, 7) = lngStrBuzaiID Then
                    If frmMain.flexPoint.Item(i, 8) = NewFaceID Then
                        Debug.Print("X=" & frmMain.flexPoint.Item(i, 3))
                        Debug.Print("Y=" & frmMain.flexPoint.Item(i, 4))
                        I_X = CShort(frmMain.flexPoint.Item(i, 3))
                        I_Y = CShort(frmMain.flexPoint.Item(i, 4))
                        frmMain.flexPoint.Item(i, 3) = clsZK.RAPointWork(0).X
                        frmMain.flexPoint.Item(i, 4) = clsZK.RAPointWork(0).Y
                    End If
                End If
            Next

            MyID = mAiteID(1)
            MyFaceID = mAiteSubNo(1)
            ' Searches for a figure whose member ID equals the connected peer's ID and whose start
            ' (Value1, Value2) or end (Value3, Value4) lies on the old point. That end is moved to
            ' the new point. The search stops at the first match, because one line is allowed per
            ' unit, and records with 1 field or fewer are skipped.
            For Each clsZK_B In mcolZukeis
                intSplit_B = SplitStringByDelimiter(clsZK_B.strStrings, strStrings_B, ",")
                If intSplit_B > 1 Then
                    If CDbl(strStrings_B(6)) = MyID Then
                        If I_X = clsZK_B.lngValue1 And I_Y = clsZK_B.lngValue2 Then
                            clsZK_B.lngValue1 = clsZK.RAPointWork(0).X
                            clsZK_B.lngValue2 = clsZK.RAPointWork(0).Y
                            Exit For '1個の機器には1本とする
                        ElseIf I_X = clsZK_B.lngValue3 And I_Y = clsZK_B.lngValue4 Then
                            clsZK_B.lngValue3 = clsZK.RAPointWork(0).X
                            clsZK_B.lngValue4 = clsZK.RAPointWork(0).Y
                            Exit For '1個の機器には1本とする
                        End If
                    End If
                End If

            Next
            clsZK_B = Nothing
        End If
        '-------------------------------------------------------
        '自動分離の設定
        '-------------------------------------------------------
        If mintSyuruiMode = 0 Then

            '変数初期化
            MyBunriRow = 0
            OldBunriRow = 0
            RailRow_L = 0
            MyBunri = 0
            NewID = 0
            MyzumenID = 0

            lngStrBuzaiID = CIntSafty(strStrings(6))
            lngStrOldBuzaiID = lngStrBuzaiID

            lngStrNewBuzaiID = frmMain.flexBuzai.FindRow(CStr(lngStrBuzaiID), 1, 2, False, True, False)
            MyzumenID = cboZumen.SelectedIndex + 1
            If MyzumenID = 0 Then
                MyzumenID = 1
            End If
            WKsingP9 = 1

            ' Ticked separation with state 0 sets code 1 in flexBuzai column 16 and in lngValue7,
            ' and appends a flexConn row keyed by this member. Its column 6 is blanked, column 3
            ' gets the narrow length and column 4 gets 0. MyBunri = 1 asks the create step below
            ' to build the partner figure.
            If chkBunri.Checked Then
                Select Case mintBunri
                    Case 0
                        If lngStrNewBuzaiID <> -1 Then
                            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 1
                        End If
                        clsZK.lngValue7 = 1
                        MyBunri = 1
                        frmMain.flexConn.Rows.Count = frmMain.flexConn.Rows.Count + 1
                        RailRow_L = frmMain.flexConn.Rows.Count - 1
                        frmMain.flexConn.Item(RailRow_L, 0) = lngStrBuzaiID '新分離元設定
                        frmMain.flexConn.Item(RailRow_L, 6) = "" '始点設定
                        frmMain.flexConn.Item(RailRow_L, 3) = CSngSafty(txtBunriLen.Text) '狭隘長さを設定
                        frmMain.flexConn.Item(RailRow_L, 4) = 0

                    Case 1
                        ' State 1 already has a partner. The length is updated on the existing
                        ' flexConn row, and the partner's member ID is read from column 1 of that
                        ' row. The partner's flexBuzai row then receives this member's system (4),
                        ' model (3) and D size (8), and its drawing number goes in column 0.
                        MyBunriRow = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表
                        If MyBunriRow <> -1 Then
                            frmMain.flexConn.Item(MyBunriRow, 3) = CSngSafty(txtBunriLen.Text) '狭隘長さを設定

                            NewID = (frmMain.flexConn.Item(MyBunriRow, 1)) '分離先設定
                            OldBunriRow = MyBunriRow
                        End If
                        MyBunriRow = frmMain.flexBuzai.FindRow(CStr(NewID), 1, 2, False, True, False)
                        frmMain.flexBuzai.Item(MyBunriRow, 4) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 4)      '系統
                        frmMain.flexBuzai.Item(MyBunriRow, 3) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 3)      '機器記号
                        frmMain.flexBuzai.Item(MyBunriRow, 8) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 8)      'Dサイズ

                        frmMain.flexBuzai.Item(MyBunriRow, 0) = MyzumenID 'Field図面番号
                        ' clsZK_Bunri snapshots the selected figure's properties, because clsZK is
                        ' reassigned to the partner figure below. From that point to the end of
                        ' the separation stages, clsZK refers to the partner, not the selected
                        ' figure.
                        clsZK_Bunri = New Zukei
                        With clsZK_Bunri
                            .blnSelect = False

                            .intType = clsZK.intType
                            ' On Error Resume Next is limited to the leadLoad assignment, so an
                            ' error in that copy is skipped while the other properties still copy.
                            ' GoTo 0 turns normal error handling back on straight after.
                            On Error Resume Next
                            .leadLoad = clsZK.leadLoad
                            On Error GoTo 0
                            .lngValue1 = clsZK.lngValue1
                            .lngValue2 = clsZK.lngValue2
                            .lngValue3 = clsZK.lngValue3
                            .lngValue4 = clsZK.lngValue4
                            .lngValue5 = clsZK.lngValue5
                            .lngValue6 = clsZK.lngValue6
                            .lngValue7 = clsZK.lngValue7
                            .lngValue8 = clsZK.lngValue8
                            .sngValue9 = clsZK.sngValue9

                            .strStrings = clsZK.strStrings
                            .lngGroopNo = clsZK.lngGroopNo

                            .lngKikiType = clsZK.lngKikiType
                            .lngDsize = clsZK.lngDsize
                            .lngDsizePos = clsZK.lngDsizePos

                            .strKigou = clsZK.strKigou
                            .lngKigouPos = clsZK.lngKigouPos
                            .strHinban = clsZK.strHinban

                            .lngRoomID = clsZK.lngRoomID
                            .lngRoomIDSub = clsZK.lngRoomIDSub

                            .intFaceCnt_R = clsZK.intFaceCnt_R
                            .intFaceCnt_L = clsZK.intFaceCnt_L
                            .intFaceCnt_U = clsZK.intFaceCnt_U
                            .intFaceCnt_D = clsZK.intFaceCnt_D

                            .intZumenID = clsZK.intZumenID
                        End With

                        '分離先の図形を検索する
                        clsZK = Nothing
                        ' mcolZukeis is indexed from 1. The loop finds the figure whose field 6
                        ' equals the partner ID and leaves strStrings and intSplit holding that
                        ' figure's fields for the rewrite below.
                        For i = 1 To mcolZukeis.Count
                            clsZK = mcolZukeis(i)
                            intSplit = SplitStringByDelimiter(clsZK.strStrings, strStrings, ",")
                            If CDbl(strStrings(6)) = NewID Then
                                Exit For
                            End If
                        Next

                        With clsZK
                            .intType = clsZK_Bunri.intType
                            .lngKikiType = clsZK_Bunri.lngKikiType
                            .lngDsize = clsZK_Bunri.lngDsize
                            .strKigou = clsZK_Bunri.strKigou
                            .lngKigouPos = clsZK_Bunri.lngKigouPos
                            .strHinban = clsZK_Bunri.strHinban
                            .sngValue9 = 1 '引込線を設定
                        End With

                        'パトラン（縮小率）
                        lngNewVol = 0
                        lngNewToeiScale = 60
                        ' Scale for the partner on the target drawing: 60 * 6 = 360 divided by
                        ' that drawing's FlexZumen row 2 value. Example: a value of 30 gives 12
                        ' for lngValue5.
                        sngNewToeiScale = frmMain.FlexZumen(2, MyzumenID - 1).Value
                        lngNewVol = lngNewToeiScale * 6
                        clsZK.lngValue5 = lngNewVol / sngNewToeiScale

                        Dim strTmpPates(-1) As String 'パトランからの型番取得
                        Dim lngLenPates_N As Short

                        ' Copies the kind, description, system tag, model and grill option from
                        ' the snapshot into the partner's own fields. Field 11 is copied only when
                        ' the snapshot has more than 11 fields. The partner keeps its own member
                        ' ID in field 6 and takes the target drawing number in field 0.
                        lngLenPates_N = SplitStringByDelimiter(clsZK_Bunri.strStrings, strTmpPates, ",")
                        strStrings(1) = strTmpPates(1)            '種類
                        strStrings(3) = strTmpPates(3)            '器具記号
                        strStrings(4) = strTmpPates(4)            'system
                        strStrings(7) = strTmpPates(7)            '型番
                        strStrings(10) = strTmpPates(10)          'グリルオプション
                        If lngLenPates_N > 11 Then
                            strStrings(11) = strTmpPates(11)
                        End If

                        clsZK.intZumenID = MyzumenID
                        strStrings(0) = CStr(MyzumenID)
                        clsZK.strStrings = ""
                        For i = 0 To intSplit - 1
                            clsZK.strStrings = clsZK.strStrings & strStrings(i)
                            If i = intSplit - 1 Then
                            Else
                                clsZK.strStrings = clsZK.strStrings & ","
                            End If
                        Next

                    ' States 3 and 4 with a ticked separation switch to code 1. The existing
                    ' flexConn row is reused when one is found, otherwise a row is appended.
                    ' MyBunri = 1 means a new partner figure is created below.
                    Case 3
                        If lngStrNewBuzaiID <> -1 Then
                            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 1
                        End If
                        clsZK.lngValue7 = 1
                        MyBunri = 1
                        MyBunriRow = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表
                        If MyBunriRow <> -1 Then
                            RailRow_L = MyBunriRow
                        Else
                            frmMain.flexConn.Rows.Count = frmMain.flexConn.Rows.Count + 1
                            RailRow_L = frmMain.flexConn.Rows.Count - 1
                        End If
                        frmMain.flexConn.Item(RailRow_L, 0) = lngStrBuzaiID '新分離元設定
                        frmMain.flexConn.Item(RailRow_L, 6) = "" '始点設定
                        frmMain.flexConn.Item(RailRow_L, 3) = CSngSafty(txtBunriLen.Text) '狭隘長さを設定
                        frmMain.flexConn.Item(RailRow_L, 4) = 0

                    Case 4
                        If lngStrNewBuzaiID <> -1 Then
                            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 1
                        End If
                        clsZK.lngValue7 = 1
                        MyBunri = 1
                        MyBunriRow = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表
                        If MyBunriRow <> -1 Then
                            RailRow_L = MyBunriRow
                        Else
                            frmMain.flexConn.Rows.Count = frmMain.flexConn.Rows.Count + 1
                            RailRow_L = frmMain.flexConn.Rows.Count - 1
                        End If
                        frmMain.flexConn.Item(RailRow_L, 0) = lngStrBuzaiID '新分離元設定
                        frmMain.flexConn.Item(RailRow_L, 6) = "" '始点設定
                        frmMain.flexConn.Item(RailRow_L, 3) = CSngSafty(txtBunriLen.Text) '狭隘長さを設定
                        frmMain.flexConn.Item(RailRow_L, 4) = 0

                End Select
            Else
                ' When separation is unticked and the state was 1, codes return to 0 and MyBunri =
                ' -1 marks the partner for removal. The other states take no action in this
                ' branch.
                Select Case mintBunri
                    Case 0
                    Case 1
                        '自動分離不要の時の処理
                        If lngStrNewBuzaiID <> -1 Then
                            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 0 '自動分離Off
                        End If
                        clsZK.lngValue7 = 0 '自動分離Off
                        MyBunri = -1
                        MyBunriRow = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表
                        If MyBunriRow <> -1 Then
                            OldBunriRow = MyBunriRow
                        End If
                    Case 3
                    Case 4
                End Select
            End If

            ' Separation downward uses code 3 and points flexConn column 1 back at the member
            ' itself, so no partner figure is created (MyBunri 0). From state 1, the existing
            ' partner gets this member's system, model and D size, and MyBunri = -1 then removes
            ' it.
            If chkBunriDown.Checked = True Then
                '自動分離下がりを行った時の処理
                '=============================================================================================

                Select Case mintBunri
                    Case 0
                        If lngStrNewBuzaiID <> -1 Then
                            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 3
                        End If
                        clsZK.lngValue7 = 3

                        MyBunri = 0
                        frmMain.flexConn.Rows.Count = frmMain.flexConn.Rows.Count + 1
                        RailRow_L = frmMain.flexConn.Rows.Count - 1
                        frmMain.flexConn.Item(RailRow_L, 0) = lngStrBuzaiID '新分離元設定
                        frmMain.flexConn.Item(RailRow_L, 6) = "" '始点設定
                        frmMain.flexConn.Item(RailRow_L, 3) = CSngSafty(txtBunriLen.Text) '狭隘長さを設定
                        frmMain.flexConn.Item(RailRow_L, 4) = 0
                        frmMain.flexConn.Item(RailRow_L, 1) = lngStrBuzaiID
                    Case 1
                        If lngStrNewBuzaiID <> -1 Then
                            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 3
                        End If
                        clsZK.lngValue7 = 3

                        MyBunri = -1
                        MyBunriRow = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表
                        If MyBunriRow <> -1 Then
                            frmMain.flexConn.Item(MyBunriRow, 3) = CSngSafty(txtBunriLen.Text) '狭隘長さを設定
                            NewID = (frmMain.flexConn.Item(MyBunriRow, 1)) '分離先設定
                            OldBunriRow = MyBunriRow
                        End If
                        MyBunriRow = frmMain.flexBuzai.FindRow(CStr(NewID), 1, 2, False, True, False)
                        frmMain.flexBuzai.Item(MyBunriRow, 4) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 4)      '系統
                        frmMain.flexBuzai.Item(MyBunriRow, 3) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 3)      '機器記号
                        frmMain.flexBuzai.Item(MyBunriRow, 8) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 8)      'Dサイズ

                    Case 3
                        If lngStrNewBuzaiID <> -1 Then
                            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 3
                        End If
                        clsZK.lngValue7 = 3

                        MyBunri = 0
                        MyBunriRow = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表
                        If MyBunriRow <> -1 Then
                            frmMain.flexConn.Item(MyBunriRow, 3) = CSngSafty(txtBunriLen.Text) '狭隘長さを設定
                            NewID = (frmMain.flexConn.Item(MyBunriRow, 1)) '分離先設定
                        End If
                        ' In state 3, the junction's destination is forced to the member's own ID,
                        ' so the flexBuzai row refreshed next is the member's own row.
                        If NewID <> lngStrBuzaiID Then
                            NewID = lngStrBuzaiID
                            frmMain.flexConn.Item(MyBunriRow, 1) = NewID
                        End If
                        MyBunriRow = frmMain.flexBuzai.FindRow(CStr(NewID), 1, 2, False, True, False)
                        If MyBunriRow <> -1 Then
                            frmMain.flexBuzai.Item(MyBunriRow, 4) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 4)      '系統
                            frmMain.flexBuzai.Item(MyBunriRow, 3) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 3)      '機器記号
                            frmMain.flexBuzai.Item(MyBunriRow, 8) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 8)      'Dサイズ
                        End If

                    Case 4
                        If lngStrNewBuzaiID <> -1 Then
                            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 3
                        End If
                        clsZK.lngValue7 = 3

                        MyBunri = 0
                        MyBunriRow = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表
                        If MyBunriRow <> -1 Then
                            frmMain.flexConn.Item(MyBunriRow, 3) = CSngSafty(txtBunriLen.Text) '狭隘長さを設定
                            NewID = (frmMain.flexConn.Item(MyBunriRow, 1)) '分離先設定
                        End If
                        MyBunriRow = frmMain.flexBuzai.FindRow(CStr(NewID), 1, 2, False, True, False)
                        If MyBunriRow <> -1 Then
                            frmMain.flexBuzai.Item(MyBunriRow, 4) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 4)      '系統
                            frmMain.flexBuzai.Item(MyBunriRow, 3) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 3)      '機器記号
                            frmMain.flexBuzai.Item(MyBunriRow, 8) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 8)      'Dサイズ
                        End If

                End Select
            Else
                Select Case mintBunri
                    Case 0
                    Case 1
                    Case 3
                    Case 4
                End Select
            End If

            ' Individual (wall) separation has the same shape as separation downward, with code 4
            ' in column 16 and lngValue7. The junction's column 1 points at the member itself, and
            ' a state 1 partner is marked for removal.
            If chkBunriKabe.Checked Then
                '自動分離で個別の処理
                '=============================================================================================

                Select Case mintBunri
                    Case 0
                        If lngStrNewBuzaiID <> -1 Then
                            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 4 '個別
                        End If
                        clsZK.lngValue7 = 4

                        MyBunri = 0
                        frmMain.flexConn.Rows.Count = frmMain.flexConn.Rows.Count + 1
                        RailRow_L = frmMain.flexConn.Rows.Count - 1
                        frmMain.flexConn.Item(RailRow_L, 0) = lngStrBuzaiID '新分離元設定
                        frmMain.flexConn.Item(RailRow_L, 6) = "" '始点設定
                        frmMain.flexConn.Item(RailRow_L, 3) = CSngSafty(txtBunriLen.Text) '狭隘長さを設定
                        frmMain.flexConn.Item(RailRow_L, 4) = 0
                        frmMain.flexConn.Item(RailRow_L, 1) = lngStrBuzaiID

                    Case 1
                        If lngStrNewBuzaiID <> -1 Then
                            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 4
                        End If
                        clsZK.lngValue7 = 4
                        MyBunri = -1
                        MyBunriRow = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表
                        If MyBunriRow <> -1 Then
                            frmMain.flexConn.Item(MyBunriRow, 3) = CSngSafty(txtBunriLen.Text) '狭隘長さを設定
                            NewID = (frmMain.flexConn.Item(MyBunriRow, 1)) '分離先設定
                            OldBunriRow = MyBunriRow
                        End If
                        MyBunriRow = frmMain.flexBuzai.FindRow(CStr(NewID), 1, 2, False, True, False)
                        frmMain.flexBuzai.Item(MyBunriRow, 4) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 4)      '系統
                        frmMain.flexBuzai.Item(MyBunriRow, 3) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 3)      '機器記号
                        frmMain.flexBuzai.Item(MyBunriRow, 8) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 8)      'Dサイズ

                    Case 3
                        If lngStrNewBuzaiID <> -1 Then
                            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 4
                        End If
                        clsZK.lngValue7 = 4
                        MyBunri = 0
                        MyBunriRow = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表
                        If MyBunriRow <> -1 Then
                            frmMain.flexConn.Item(MyBunriRow, 3) = CSngSafty(txtBunriLen.Text) '狭隘長さを設定
                            NewID = (frmMain.flexConn.Item(MyBunriRow, 1)) '分離先設定
                        End If
                        MyBunriRow = frmMain.flexBuzai.FindRow(CStr(NewID), 1, 2, False, True, False) '部材を検索
                        If MyBunriRow <> -1 Then
                            frmMain.flexBuzai.Item(MyBunriRow, 4) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 4)      '系統
                            frmMain.flexBuzai.Item(MyBunriRow, 3) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 3)      '機器記号
                            frmMain.flexBuzai.Item(MyBunriRow, 8) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 8)      'Dサイズ
                        End If

                    Case 4
                        If lngStrNewBuzaiID <> -1 Then
                            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 4
                        End If
                        clsZK.lngValue7 = 4
                        MyBunri = 0
                        MyBunriRow = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表
                        If MyBunriRow <> -1 Then
                            frmMain.flexConn.Item(MyBunriRow, 3) = CSngSafty(txtBunriLen.Text) '狭隘長さを設定
                            NewID = (frmMain.flexConn.Item(MyBunriRow, 1)) '分離先設定
                        End If
                        MyBunriRow = frmMain.flexBuzai.FindRow(CStr(NewID), 1, 2, False, True, False) '部材を検索
                        If MyBunriRow <> -1 Then
                            frmMain.flexBuzai.Item(MyBunriRow, 4) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 4)      '系統
                            frmMain.flexBuzai.Item(MyBunriRow, 3) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 3)      '機器記号
                            frmMain.flexBuzai.Item(MyBunriRow, 8) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 8)      'Dサイズ
                        End If

                End Select

            Else
                Select Case mintBunri
                    Case 0
                    Case 1
                    Case 3
                    Case 4
                End Select

            End If

            '自動分離の指示がない場合は解除する
            If Not chkBunri.Checked And Not chkBunriDown.Checked And Not chkBunriKabe.Checked Then
                If mintBunri <> 0 Then
                    If lngStrNewBuzaiID <> -1 Then
                        frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 0
                    End If
                    clsZK.lngValue7 = 0
                    MyBunri = -1
                End If
            End If

            NewBunriRow = 0
            PointRow_L = 0
            NewPointRow = 0

            '-------------------------------------------------------
            '分離先の図形と部材を作成する
            '-------------------------------------------------------
            If MyBunri = 1 Then
                ' mintBuzaiID is incremented to get a fresh member ID for the split-off figure.
                ' clsZK_Work copies the current figure's properties, and a second new Zukei is
                ' filled from it, so the added figure is a separate object and not a reference to
                ' the original.
                mintBuzaiID = mintBuzaiID + 1
                clsZK_Work = New Zukei
                With clsZK_Work
                    .blnSelect = False

                    .intType = clsZK.intType
                    On Error Resume Next
                    .leadLoad = clsZK.leadLoad
                    On Error GoTo 0
                    .lngValue1 = clsZK.lngValue1
                    .lngValue2 = clsZK.lngValue2
                    .lngValue3 = clsZK.lngValue3
                    .lngValue4 = clsZK.lngValue4
                    .lngValue5 = clsZK.lngValue5
                    .lngValue6 = clsZK.lngValue6
                    .lngValue7 = clsZK.lngValue7
                    .lngValue8 = clsZK.lngValue8
                    .sngValue9 = clsZK.sngValue9

                    .strStrings = clsZK.strStrings
                    .lngGroopNo = clsZK.lngGroopNo

                    .lngKikiType = clsZK.lngKikiType
                    .lngDsize = clsZK.lngDsize
                    .lngDsizePos = clsZK.lngDsizePos

                    .strKigou = clsZK.strKigou
                    .lngKigouPos = clsZK.lngKigouPos
                    .strHinban = clsZK.strHinban

                    .lngRoomID = clsZK.lngRoomID
                    .lngRoomIDSub = clsZK.lngRoomIDSub

                    .intFaceCnt_R = clsZK.intFaceCnt_R
                    .intFaceCnt_L = clsZK.intFaceCnt_L
                    .intFaceCnt_U = clsZK.intFaceCnt_U
                    .intFaceCnt_D = clsZK.intFaceCnt_D

                    .intZumenID = clsZK.intZumenID
                End With

                clsZK = New Zukei
                With clsZK
                    .blnSelect = False

                    .intType = clsZK_Work.intType
                    On Error Resume Next
                    .leadLoad = clsZK_Work.leadLoad
                    On Error GoTo 0
                    .lngValue1 = clsZK_Work.lngValue1
                    .lngValue2 = clsZK_Work.lngValue2
                    .lngValue3 = clsZK_Work.lngValue3
                    .lngValue4 = clsZK_Work.lngValue4
                    .lngValue5 = clsZK_Work.lngValue5
                    .lngValue6 = clsZK_Work.lngValue6
                    .lngValue7 = clsZK_Work.lngValue7
                    .lngValue8 = clsZK_Work.lngValue8
                    .sngValue9 = clsZK_Work.sngValue9

                    .strStrings = clsZK_Work.strStrings
                    .lngGroopNo = clsZK_Work.lngGroopNo

                    .lngKikiType = clsZK_Work.lngKikiType
                    .lngDsize = clsZK_Work.lngDsize
                    .lngDsizePos = clsZK_Work.lngDsizePos

                    .strKigou = clsZK_Work.strKigou
                    .lngKigouPos = clsZK_Work.lngKigouPos
                    .strHinban = clsZK_Work.strHinban

                    .lngRoomID = clsZK_Work.lngRoomID
                    .lngRoomIDSub = clsZK_Work.lngRoomIDSub

                    .intFaceCnt_R = clsZK_Work.intFaceCnt_R
                    .intFaceCnt_L = clsZK_Work.intFaceCnt_L
                    .intFaceCnt_U = clsZK_Work.intFaceCnt_U
                    .intFaceCnt_D = clsZK_Work.intFaceCnt_D

                    .intZumenID = clsZK_Work.intZumenID
                End With
                ' The new figure is marked with code 2 (branch, 分岐) and shifted by m2b(5) in both
                ' lngValue1 and lngValue2. Its lead-in flag sngValue9 is set to 1, and its scale
                ' is computed as 360 divided by the target drawing's FlexZumen value.
                clsZK.lngValue7 = 2 '分岐を設定

                clsZK.lngValue1 += m2b(5)
                clsZK.lngValue2 += m2b(5)

                clsZK.sngValue9 = 1 '引込線を設定

                'パトラン（縮小率）
                lngVol_B = 0
                lngToeiScale_B = 60
                sngToeiScale_B = frmMain.FlexZumen(2, MyzumenID - 1).Value
                lngVol_B = lngToeiScale_B * 6
                clsZK.lngValue5 = lngVol_B / sngToeiScale_B

                clsZK.intZumenID = MyzumenID
                ' The copied record gets the target drawing in field 0, the new member ID in field
                ' 6 and a freshly computed ZEN mark in field 11. It is then rejoined with the
                ' copy's own field count.
                intSplit = SplitStringByDelimiter(clsZK.strStrings, strStrings, ",")
                strStrings(0) = CStr(MyzumenID)
                strStrings(6) = CStr(mintBuzaiID)

                lngKokoti_B = GetKikiFlg_N(mstrHinban)

                Select Case lngKokoti_B
                    Case 131000 To 131099 '全熱交換(Z）の場合
                        strStrings(11) = "ZEN"

                    Case Else
                        strStrings(11) = ""

                End Select

                clsZK.strStrings = ""
                For i = 0 To intSplit - 1
                    clsZK.strStrings = clsZK.strStrings & strStrings(i)
                    If i = intSplit - 1 Then
                    Else
                        clsZK.strStrings = clsZK.strStrings & ","
                    End If
                Next

                ' The new figure's first connection point is cleared and its left face count is
                ' set to 0. It is selected and added to mcolZukeis between ChangeMode(0) and
                ' ChangeMode(2); keep that order when changing this step.
                clsZK.ConPointWork(0).Face = ""
                clsZK.ConPointWork(0).Syu = ""
                clsZK.ConPointWork(0).Dsize = 0
                clsZK.intFaceCnt_L = 0

                ChangeMode(0)
                clsZK.blnSelect = True
                mcolZukeis.Add(clsZK)

                ChangeMode(2)
                ' A new flexBuzai row copies every column of the original member row, then takes
                ' code 2, the target drawing and the new ID. If the original row is not found, the
                ' appended row stays empty.
                frmMain.flexBuzai.Rows.Count = frmMain.flexBuzai.Rows.Count + 1
                NewBunriRow = frmMain.flexBuzai.Rows.Count - 1
                If lngStrNewBuzaiID <> -1 Then
                    '部材詳細をコピーする
                    For i = 0 To frmMain.flexBuzai.Cols.Count - 1
                        frmMain.flexBuzai.Item(NewBunriRow, i) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, i)
                    Next

                    frmMain.flexBuzai.Item(NewBunriRow, 16) = 2
                    frmMain.flexBuzai.Item(NewBunriRow, 0) = MyzumenID
                    frmMain.flexBuzai.Item(NewBunriRow, 2) = mintBuzaiID
                End If
                ' The junction row of the original member now names the new ID in column 1, which
                ' links the pair. The delete step and state 1 later follow this link.
                MyBunriRow = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表
                If MyBunriRow <> -1 Then
                    frmMain.flexConn.Item(MyBunriRow, 1) = mintBuzaiID
                End If
                ' The new member gets one flexPoint row copied from the original's first row, with
                ' the new ID and the shifted position. The row is appended even when the original
                ' has no flexPoint row, and in that case it stays empty.
                PointRow_L = frmMain.flexPoint.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '接続点
                frmMain.flexPoint.Rows.Count = frmMain.flexPoint.Rows.Count + 1
                NewPointRow = frmMain.flexPoint.Rows.Count - 1
                If PointRow_L <> -1 Then
                    For i = 0 To frmMain.flexPoint.Cols.Count - 1
                        frmMain.flexPoint.Item(NewPointRow, i) = frmMain.flexPoint.Item(PointRow_L, i)
                    Next

                    frmMain.flexPoint.Item(NewPointRow, 0) = mintBuzaiID
                    frmMain.flexPoint.Item(NewPointRow, 3) = clsZK.lngValue1
                    frmMain.flexPoint.Item(NewPointRow, 4) = clsZK.lngValue2
                End If
            End If

            '-------------------------------------------------------
            '分離先の図形と部材を削除する
            '-------------------------------------------------------
            If MyBunri = -1 Then
                ' Removal reads the partner ID from the junction. If separation downward or wall
                ' is ticked, the junction is kept and pointed back at the member; otherwise the
                ' junction row is deleted. The partner's flexBuzai row, its first flexPoint row
                ' and its figure are removed only when the partner ID differs from the member's
                ' own ID. Example: member 12 with partner 13 removes 13's rows; partner 12 removes
                ' nothing.
                MyBunriRow = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表
                If MyBunriRow <> -1 Then
                    NewID = (frmMain.flexConn.Item(MyBunriRow, 1))
                    If chkBunriDown.Checked Or chkBunriKabe.Checked Then
                        frmMain.flexConn.Item(MyBunriRow, 1) = lngStrBuzaiID
                    Else
                        frmMain.flexConn.Rows.Remove(MyBunriRow)
                    End If
                End If
                If lngStrBuzaiID = NewID Then
                Else
                    lngStrNewBuzaiID = frmMain.flexBuzai.FindRow(CStr(NewID), 1, 2, False, True, False)
                    If lngStrNewBuzaiID <> -1 Then
                        frmMain.flexBuzai.Rows.Remove(lngStrNewBuzaiID)
                    End If
                    lngStrNewBuzaiID = frmMain.flexPoint.FindRow(CStr(NewID), 1, 0, False, True, False)
                    If lngStrNewBuzaiID <> -1 Then
                        frmMain.flexPoint.Rows.Remove(lngStrNewBuzaiID)
                    End If
                    clsZK = Nothing
                    For i = 1 To mcolZukeis.Count
                        clsZK = mcolZukeis(i)
                        intSplit = SplitStringByDelimiter(clsZK.strStrings, strStrings, ",")
                        If CDbl(strStrings(6)) = NewID Then
                            mcolZukeis.Remove(i)
                            Exit For
                        End If
                    Next
                End If
            End If
        End If

        '-------------------------------------------------------
        'フードの自動分離の設定
        '-------------------------------------------------------
        If mintSyuruiMode = 1 Then
            ' Hood mode (mintSyuruiMode 1) has its own separation handling, with destination codes
            ' 41 or 42 instead of 1, 3 and 4.
            MyBunriRow_H = 0
            NewBunriRow_H = 0
            RailRow_H = 0
            MyBunri_H = 0
            NewID_H = 0
            MyzumenID_H = 0

            lngStrBuzaiID = CIntSafty(strStrings(6))
            lngStrOldBuzaiID = lngStrBuzaiID
            lngStrNewBuzaiID = frmMain.flexBuzai.FindRow(CStr(lngStrBuzaiID), 1, 2, False, True, False)
            MyzumenID_H = cboZumen.SelectedIndex + 1
            If MyzumenID_H = 0 Then
                MyzumenID_H = 1
            End If
            WKsingP9_H = 1
            intDestination_H = 0

            If chkBunriKabe.Checked Then
                ' lstDestinationHood holds the values that match the combo's entries by index. The
                ' chosen value plus one, added to 40, becomes the code. Example: a list value of 1
                ' gives 2, so column 16 and lngValue7 become 42.
                intDestination_H = CIntSafty(lstDestinationHood.Items(cboDestinationHood.SelectedIndex))
                intDestination_H = intDestination_H + 1

                Select Case mintBunri
                    ' From state 0, the hood's junction row is reused or appended and pointed at
                    ' the hood itself. It receives the narrow length (column 3) and the position
                    ' (column 4), and frmMain.mintDuctCalc is cleared.
                    Case 0
                        If lngStrNewBuzaiID <> -1 Then
                            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 40 + intDestination_H
                        End If
                        clsZK.lngValue7 = 40 + intDestination_H
                        MyBunri_H = 0
                        MyBunriRow_H = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表
                        If MyBunriRow_H <> -1 Then
                            RailRow_H = MyBunriRow_H
                        Else
                            frmMain.flexConn.Rows.Count = frmMain.flexConn.Rows.Count + 1
                            RailRow_H = frmMain.flexConn.Rows.Count - 1
                        End If
                        frmMain.flexConn.Item(RailRow_H, 0) = lngStrBuzaiID
                        frmMain.flexConn.Item(RailRow_H, 6) = ""
                        frmMain.flexConn.Item(RailRow_H, 3) = CSngSafty(txtBunriLen.Text) '狭隘長さを設定
                        frmMain.flexConn.Item(RailRow_H, 4) = CSngSafty(txtBunriPos.Text) '配置設定
                        frmMain.flexConn.Item(RailRow_H, 1) = lngStrBuzaiID
                        frmMain.mintDuctCalc = 0

                    ' A hood already at code 41 or 42 clears frmMain.mintDuctCalc only when the
                    ' narrow length actually changed, then updates length, position and the
                    ' partner's system, model and D size.
                    Case 41, 42
                        If lngStrNewBuzaiID <> -1 Then
                            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 40 + intDestination_H
                        End If
                        clsZK.lngValue7 = 40 + intDestination_H
                        MyBunri_H = 0
                        MyBunriRow_H = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表
                        If MyBunriRow_H <> -1 Then
                            If frmMain.flexConn.Item(MyBunriRow_H, 3) <> CSngSafty(txtBunriLen.Text) Then
                                frmMain.mintDuctCalc = 0
                            End If
                            frmMain.flexConn.Item(MyBunriRow_H, 3) = CSngSafty(txtBunriLen.Text) '狭隘長さを設定
                            frmMain.flexConn.Item(MyBunriRow_H, 4) = CSngSafty(txtBunriPos.Text) '配置設定
                            NewID_H = (frmMain.flexConn.Item(MyBunriRow_H, 1)) '分離先設定
                        End If
                        MyBunriRow_H = frmMain.flexBuzai.FindRow(CStr(NewID_H), 1, 2, False, True, False) '部材を検索
                        If MyBunriRow_H <> -1 Then
                            frmMain.flexBuzai.Item(MyBunriRow_H, 4) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 4)      '系統
                            frmMain.flexBuzai.Item(MyBunriRow_H, 3) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 3)      '機器記号
                            frmMain.flexBuzai.Item(MyBunriRow_H, 8) = frmMain.flexBuzai.Item(lngStrNewBuzaiID, 8)      'Dサイズ
                        End If

                End Select
            Else
                Select Case mintBunri
                    Case 0
                    Case 41, 42
                End Select
            End If

            ' Unticking the wall option on a hood in any separation state resets column 16 and
            ' lngValue7 to 0 and clears mintDuctCalc, but only when the member row exists.
            If Not chkBunriKabe.Checked Then
                If mintBunri <> 0 Then
                    If lngStrNewBuzaiID <> -1 Then
                        frmMain.mintDuctCalc = 0
                        frmMain.flexBuzai.Item(lngStrNewBuzaiID, 16) = 0
                    End If
                    clsZK.lngValue7 = 0
                    MyBunri_H = -1
                End If
            End If
        End If

        '-------------------------------------------------------
        'エルボの設定
        '-------------------------------------------------------
        If mintSyuruiMode = 0 Then
            RowNo = 0
            ElbowRow_L = 0
            ' Elbow settings live in a separate flexConn row keyed by the member ID times 1000,
            ' with 9999 in column 1 and the elbow text in column 6. Example: member 12 uses key
            ' 12000. The value なし ("none") deletes that row if it exists.
            RowNo = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID * 1000), 1, 0, False, True, False)    '取合表

            If cboElbow.Text <> "なし" Then
                If RowNo <> -1 Then
                    frmMain.flexConn.Item(RowNo, 6) = cboElbow.Text '条件（Elbow)
                Else
                    frmMain.flexConn.Rows.Count = frmMain.flexConn.Rows.Count + 1
                    ElbowRow_L = frmMain.flexConn.Rows.Count - 1
                    frmMain.flexConn.Item(ElbowRow_L, 0) = lngStrBuzaiID * 1000 'FieldID
                    frmMain.flexConn.Item(ElbowRow_L, 1) = 9999
                    frmMain.flexConn.Item(ElbowRow_L, 6) = cboElbow.Text '条件（Elbow)
                End If
            Else
                If RowNo = -1 Then
                Else
                    frmMain.flexConn.RemoveItem(RowNo)
                End If
            End If

        End If

        'リングプレートの設定
        If mintSyuruiMode = 0 Then
            ' lngStrOldBuzaiID replaces the ID read from strStrings, because after the separation
            ' stages strStrings may hold a partner's or the new figure's record. Column 19 stores
            ' the same 1, 2 and 9 codes as the ring plate check.
            lngStrBuzaiID = CIntSafty(strStrings(6))
            lngStrBuzaiID = lngStrOldBuzaiID
            lngStrNewBuzaiID = frmMain.flexBuzai.FindRow(CStr(lngStrBuzaiID), 1, 2, False, True, False)

            If lngStrNewBuzaiID > -1 Then
                If chkRingPlate.Enabled = True Then
                    If chkRingPlate.Checked = True Then
                        frmMain.flexBuzai.Item(lngStrNewBuzaiID, 19) = CInt(1)
                    Else
                        frmMain.flexBuzai.Item(lngStrNewBuzaiID, 19) = CInt(2)
                    End If
                Else
                    frmMain.flexBuzai.Item(lngStrNewBuzaiID, 19) = 9
                End If
            End If
        End If

        '---------------------------------------------------------------------------------
        '変更する図面に移動する
        '---------------------------------------------------------------------------------
        If mintSyuruiMode = 0 Then
            ' The move target is 1-based, and no selection falls back to drawing 1. Nothing
            ' happens when the member is already on the current drawing (L_W.ZumenID).
            MoveZumenID = cboZumenMove.SelectedIndex + 1
            If MoveZumenID = 0 Then
                MoveZumenID = 1
            End If
            If L_W.ZumenID <> MoveZumenID Then
                ' The member's first flexBuzai row takes the new drawing number in column 0.
                For i = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(i, 2) = lngStrBuzaiID Then
                        frmMain.flexBuzai.Item(i, 0) = MoveZumenID
                        Exit For
                    End If
                Next

                intAiteNo = 1
                MyID = mAiteID(intAiteNo)
                MyFaceID = mAiteSubNo(intAiteNo)
                ' The link to slot 1 is cleared in both directions. This is skipped when there is
                ' no peer (ID and face both 0), in standalone use, or when the peer is the 9999
                ' marker.
                If MyID = 0 And MyFaceID = 0 Then
                ElseIf chkNonUse.Visible = True And chkNonUse.Checked = True Then
                ElseIf MyID = 9999 Then
                Else
                    For i = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(i, 0) = MyID _
                            And frmMain.flexPoint.Item(i, 1) = MyFaceID Then
                            frmMain.flexPoint.Item(i, 7) = 0 '設定CLear
                            frmMain.flexPoint.Item(i, 8) = 0 '設定CLear
                            frmMain.flexPoint.Item(i, 9) = "" '設定CLear
                        End If
                        If (frmMain.flexPoint.Item(i, 7) = MyID _
                            And frmMain.flexPoint.Item(i, 8) = MyFaceID) Then
                            frmMain.flexPoint.Item(i, 7) = 0 '設定ｸﾘｱ
                            frmMain.flexPoint.Item(i, 8) = 0 '設定ｸﾘｱ
                            frmMain.flexPoint.Item(i, 9) = "" '設定CLear
                        End If
                    Next
                End If

                clsZK = Nothing
                ' Finds the member's figure by ID. It gets the lead-in flag and a scale computed
                ' from the destination drawing's FlexZumen value (360 divided by that value).
                ' Field 0 takes the new drawing number, and the record is rejoined with intSplit
                ' from this search.
                For i = 1 To mcolZukeis.Count
                    clsZK = mcolZukeis(i)
                    intSplit = SplitStringByDelimiter(clsZK.strStrings, strStrings, ",")
                    If CDbl(strStrings(6)) = lngStrBuzaiID Then
                        Exit For
                    End If
                Next

                With clsZK
                    .sngValue9 = 1
                End With

                'パトラン（縮小率）
                lngVol_M = 0
                lngToeiScale_M = 60
                sngToeiScale_M = frmMain.FlexZumen(2, MoveZumenID - 1).Value
                lngVol_M = lngToeiScale_M * 6
                clsZK.lngValue5 = lngVol_M / sngToeiScale_M

                Dim strTmpMove(-1) As String
                lngPatesCnt_M = SplitStringByDelimiter(clsZK.strStrings, strTmpMove, ",")
                clsZK.intZumenID = MoveZumenID
                strStrings(0) = CStr(MoveZumenID)
                clsZK.strStrings = ""
                For i = 0 To intSplit - 1
                    clsZK.strStrings = clsZK.strStrings & strStrings(i)
                    If i = intSplit - 1 Then
                    Else
                        clsZK.strStrings = clsZK.strStrings & ","
                    End If
                Next
            End If
        End If

        '-------------------------------------------------------------------------------
        '自動分離の行き先を設定する
        '-------------------------------------------------------------------------------
        If mintSyuruiMode = 0 Then
            ' The original figure is found again by lngStrOldBuzaiID, because clsZK may refer to
            ' another figure by now. Field 9 takes the separation destination. Downward takes
            ' precedence over wall, and with neither ticked the destination is 0.
            clsZK = Nothing
            For i = 1 To mcolZukeis.Count
                clsZK = mcolZukeis(i)
                intSplit = SplitStringByDelimiter(clsZK.strStrings, strStrings, ",")
                If CDbl(strStrings(6)) = lngStrOldBuzaiID Then
                    Exit For
                End If
            Next
            intSplit = SplitStringByDelimiter(clsZK.strStrings, strStrings, ",")

            intDestination = 0
            If chkBunriDown.Checked = True Then
                ' lstDestination and lstDestination_K hold the values for the downward and wall
                ' combos, matched by the combo's SelectedIndex. The value comes from the list, not
                ' from the combo text.
                intDestination = CIntSafty(lstDestination.Items(cboDestination.SelectedIndex))
                strStrings(9) = CStr(intDestination)
            Else
                If chkBunriKabe.Checked = True Then
                    intDestination = CIntSafty(lstDestination_K.Items(cboDestination_K.SelectedIndex))
                    strStrings(9) = CStr(intDestination)
                Else
                    intDestination = 0
                    strStrings(9) = CStr(intDestination)
                End If
            End If

            'アドレスを変換した文字列を再設定する
            clsZK.strStrings = ""
            For i = 0 To intSplit - 1
                clsZK.strStrings = clsZK.strStrings & strStrings(i)
                If i = intSplit - 1 Then
                Else
                    clsZK.strStrings = clsZK.strStrings & ","
                End If
            Next
        End If

        If mintSyuruiMode = 1 Then
            ' Hood mode writes the hood destination list value into field 9 when the wall option
            ' is ticked, and 0 otherwise. It finds the figure by the ID captured at the start of
            ' the hood stage.
            clsZK = Nothing
            For i = 1 To mcolZukeis.Count
                clsZK = mcolZukeis(i)
                intSplit = SplitStringByDelimiter(clsZK.strStrings, strStrings, ",")
                If CDbl(strStrings(6)) = lngStrOldBuzaiID Then
                    Exit For
                End If
            Next
            intSplit = SplitStringByDelimiter(clsZK.strStrings, strStrings, ",")

            intDestinationHood = 0
            If chkBunriKabe.Checked = True Then
                intDestinationHood = CIntSafty(lstDestinationHood.Items(cboDestinationHood.SelectedIndex))
                strStrings(9) = CStr(intDestinationHood)
            Else
                intDestinationHood = 0
                strStrings(9) = CStr(intDestinationHood)
            End If

            'アドレスを変換した文字列を再設定する
            clsZK.strStrings = ""
            For i = 0 To intSplit - 1
                clsZK.strStrings = clsZK.strStrings & strStrings(i)
                If i = intSplit - 1 Then
                Else
                    clsZK.strStrings = clsZK.strStrings & ","
                End If
            Next

        End If

        '-------------------------------------------------------------------------------
        'リングプレート内輪の型番
        '-------------------------------------------------------------------------------
        lngStrNewBuzaiID = frmMain.flexBuzai.FindRow(CStr(lngStrBuzaiID), 1, 2, False, True, False)
        frmMain.flexBuzai.Item(lngStrNewBuzaiID, 27) = mstrLVHinban '内輪の型番
        '-------------------------------------------------------------------------------

        'ζ値の設定
        If mintZetaHand = 1 Then

            ' A hand-entered zeta goes to column 31 for supply and column 30 for exhaust, and the
            ' other column keeps its value. Without hand entry, both columns are set to 0.
            Select Case cboInOut.Text
                Case "給気"
                    frmMain.flexBuzai.Item(lngStrNewBuzaiID, 31) = CSngSafty(txtZeta.Text)
                Case "排気"
                    frmMain.flexBuzai.Item(lngStrNewBuzaiID, 30) = CSngSafty(txtZeta.Text)
            End Select
        Else
            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 30) = 0
            frmMain.flexBuzai.Item(lngStrNewBuzaiID, 31) = 0
        End If

        '分離位置の設定
        If mintSyuruiMode = 0 Then
            ' The separation position is stored on the member's own junction row, and only when
            ' that row exists. A position that converts to 0 is stored as -1; any other value is
            ' stored as entered. Example: "0" gives -1 and "150" gives 150.
            BunriPosRow = 0
            BunriPosRow = frmMain.flexConn.FindRow(CStr(lngStrBuzaiID), 1, 0, False, True, False)  '取合表

            If BunriPosRow <> -1 Then
                If CIntSafty(txtBunriPos.Text) = 0 Then
                    frmMain.flexConn.Item(BunriPosRow, 4) = -1
                Else
                    frmMain.flexConn.Item(BunriPosRow, 4) = CIntSafty(txtBunriPos.Text) '配置設定
                End If
            End If
        End If
        '-----------------------------------------------------------------------
        clsZK = Nothing
        Me.Close()

    End Sub
End Class
