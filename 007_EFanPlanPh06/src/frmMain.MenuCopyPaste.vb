' Handles the menu commands that copy and paste an equipment symbol on the drawing. MenuCopy_Click
' takes the first selected figure and splits its comma-separated record. It asks GetSetuzokuInfo
' for the parts connected to it, then either refuses with a message or stores the part ID in
' gintCopyBuzaiID and shows that part's number in the status bar. The paste handlers turn the
' clicked menu item into a rotation angle, save an undo state and call ProcPasete at gintPaste_X
' and gintPaste_Y. MenuPaste_Kaizyo_Click clears the held part, and chkCopyEnable returns 1 or 0
' by checking only the figure's equipment flag.
Imports System
Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '2008/11/18追加(S)
    '2008/11/18追加(E)
    '↓↓Ver1.5.0 15/04/28 追加(S)
    Private Sub cmdLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocal.Click
        'CSV読込フォームを表示
        If frmLocal.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Both outcomes of the dialog clear the frmLocal reference, so the dialog result does
            ' not change what happens next.
            frmLocal = Nothing
            Exit Sub
        End If
        frmLocal = Nothing

    End Sub

    Private Sub MenuCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuCopy.Click
        ' L_W.ZumenID is converted to a zero-based index into leadMain, which every exit path
        ' below uses to repaint the drawing.
        Dim intZumemID As Short = L_W.ZumenID - 1
        Dim intCnt As Short
        Dim intCnt2 As Short
        Dim intCnt3 As Short
        Dim intCnt4 As Short
        Dim intRet As Short
        Dim intRet3 As Short
        Dim intBuzaiID As Short
        Dim intBuzaiID_W As Short
        Dim intBuzaiMode As Short
        Dim strKikiFlg_N_W As String
        Dim strYID As String
        Dim strDP As String
        Dim strDT As String
        Dim strFID As String
        Dim strBID As String
        Dim strUID As String
        Dim strYID2 As String
        Dim strDP2 As String
        Dim strDT2 As String
        Dim strFID2 As String
        Dim strBID2 As String
        Dim strUID2 As String
        Dim strBuzaiID As String
        Dim strType As String

        Dim strArray() As String = {}
        Dim strArray2() As String
        Dim strArray3() As String

        Dim zukeiWork As Zukei = Nothing
        Dim intCnt5 As Short
        Dim vntSep As Short
        Dim intChkBuzaiMode As Short
        Dim strBuzaiType As String

        '2017/12/06 カレントでない図面もコピーできるように繋ぎ込むコード追記↓↓↓↓↓
        For Each zukeiWork In mcolZukeis
            ' The loop stops at the first selected figure. When nothing is selected, zukeiWork is
            ' left on the last item with blnSelect False, so the check below tests both
            ' conditions.
            If zukeiWork.blnSelect = True Then
                Exit For
            End If
        Next
        If zukeiWork Is Nothing OrElse zukeiWork.blnSelect = False Then Exit Sub
        '↑↑↑↑↑↑2017/12/06

        'コピースタート位置の入っているCrectGridの項目を調べる
        intRet = SplitStringByDelimiter(zukeiWork.strStrings, strArray, ",")
        ' Only records with at least two fields have their type checked, and only type D or V
        ' continues to the copy checks.
        If intRet > 1 Then
            strType = strArray(1)
            If strType = "D" Or strType = "V" Then
            Else
                zukeiWork = Nothing
                Exit Sub
            End If
        End If

        '(2008/06/03)---------------------------------------
        '機器フラグを変数に保持 
        strKikiFlg_N_W = Trim(strArray(7))
        intBuzaiMode = 0
        ' Field 6 of the record is the part ID. intBuzaiID is reused later for parts found in the
        ' connection lists, while intBuzaiID_W keeps the original ID for the copy.
        intBuzaiID_W = CShort(strArray(6))
        intBuzaiID = CShort(strArray(6))
        strYID = ""
        strYID2 = ""
        strDT = ""
        strDT2 = ""
        strDP = ""
        strDP2 = ""
        strFID = ""
        strFID2 = ""
        strBID = ""
        strBID2 = ""
        strUID = ""
        strUID2 = ""
        intCnt2 = 0
        intCnt3 = 0
        strBuzaiID = ""
        intCnt4 = 0

        ' The code below reads intCnt3, intCnt2, intBuzaiMode and the paired comma-separated lists
        ' after this call, so the call is relied on to fill them for this part and its equipment
        ' flag.
        Call GetSetuzokuInfo(intBuzaiID, _
                              strKikiFlg_N_W, _
                              intCnt3, _
                              strBuzaiID, _
                              intCnt2, _
                              intBuzaiMode, _
                              strYID, _
                              strYID2, _
                              strDP, _
                              strDP2, _
                              strDT, _
                              strDT2, _
                              strFID, _
                              strFID2, _
                              strBID, _
                              strBID2, _
                              strUID, _
                              strUID2, _
                              intCnt4 _
                                           )

        '2008/12/09 (S)
        'パレットにダクトが取り付く場合。4方向タイプと接続数が同じになる。よって全体のフラグを"1"にセット
        If intCnt3 > 0 Then
            intBuzaiMode = 1 '2008/12/09 (E)
        End If

        ' Roof units, business floor units, packaged units and AirRAC types set the mode to 1
        ' whatever the connection counts are.
        If IsRoofUnit(GetKikiFlg_N(strKikiFlg_N_W)) = 1 Then
            intBuzaiMode = 1
        End If

        If IsGyoumuYuka(GetKikiFlg_N(strKikiFlg_N_W)) = 1 Then
            intBuzaiMode = 1
        End If

        '↓↓Ver1.4.0 12/30/2014 (S)   # パッケージエアコン対応
        If IsPAC(GetKikiFlg_N(strKikiFlg_N_W)) = 1 Then
            intBuzaiMode = 1
        End If

        If IsAirRAC(GetKikiFlg_N(strKikiFlg_N_W)) = 1 Then
            intBuzaiMode = 1
        End If
        '↑↑Ver1.4.0 12/30/2014 (E)   # パッケージエアコン対応

        If intBuzaiMode = 0 Then
            ' A mode still at 0 here ends the copy without any message.
            zukeiWork = Nothing
            Exit Sub
        End If
        '-----------------------------------------------------------

        strBuzaiType = ""
        ' ReDim to -1 leaves both work arrays empty before the scan below.
        ReDim strArray2(-1)
        ReDim strArray3(-1)
        strType = ""
        intChkBuzaiMode = 0
        intCnt5 = 0
        intRet = 0

        ' When intCnt3 is above zero, an empty strDP is treated as an unfinished duct connection
        ' and the copy is refused. The IsBath_Kabe branch never sets mode 4, so those types pass
        ' even when strDP is empty.
        If intCnt3 > 0 Then

            '↓↓Ver1.5.0 18/12/14 チャッキダンパー(電動、空調チャンパー)追加
            If IsQhi_Ten(GetKikiFlg_N(strKikiFlg_N_W)) = 1 Then
                If strDP = "" Then
                    intChkBuzaiMode = 4
                End If
            ElseIf IsQhi_Duct(GetKikiFlg_N(strKikiFlg_N_W)) = 1 Then
                '↑↑Ver1.5.0 18/12/14
                If strDP = "" Then
                    intChkBuzaiMode = 4
                End If
                '2012/07/24 輸出改造 (S)
            ElseIf IsBath_Kabe(GetKikiFlg_N(strKikiFlg_N_W)) = 1 Then
                '2012/07/24 (E)
            ElseIf strDP = "" Then
                intChkBuzaiMode = 4
            End If
            If intChkBuzaiMode = 4 Then
                strBuzaiType = strBuzaiType & " ダクト接続が完了していません。" & vbCrLf & "この本体は「シンボル一括コピー」できません。"
                MsgBox(strBuzaiType, MsgBoxStyle.Exclamation, "シンボル一括コピー")
                Call ChangeMode(0)
                Me.leadMain(intZumemID).ForceRepaint()
                Exit Sub
            End If
        End If

        ' Each pass checks one connection slot. Slot 0 reads strDP, slot 1 strDT2, slot 2 strBID
        ' and slot 3 strUID2, so intCnt2 of 0 skips the scan entirely.
        For intCnt5 = 0 To CShort(intCnt2 - 1)

            Select Case intCnt5
                Case 0
                    vntSep = SplitStringByDelimiter(strDP, strArray2, ",")
                Case 1
                    vntSep = SplitStringByDelimiter(strDT2, strArray2, ",")
                Case 2
                    vntSep = SplitStringByDelimiter(strBID, strArray2, ",")
                Case 3
                    vntSep = SplitStringByDelimiter(strUID2, strArray2, ",")
            End Select

            strType = ""
            For intCnt = 0 To CShort(vntSep - 1)
                ' The first recognised code in the list decides the slot. Branch codes B, C, T, c
                ' and t set mode 1, and riser codes P and p set mode 2.
                If strArray2(intCnt) = "B" Or strArray2(intCnt) = "C" Or strArray2(intCnt) = "T" Or strArray2(intCnt) = "c" Then
                    strType = strArray2(intCnt)
                    intChkBuzaiMode = 1
                    Exit For
                ElseIf strArray2(intCnt) = "t" Then
                    strType = strArray2(intCnt)
                    intChkBuzaiMode = 1
                    Exit For
                ElseIf strArray2(intCnt) = "P" Or strArray2(intCnt) = "p" Then
                    strType = strArray2(intCnt)
                    intChkBuzaiMode = 2
                    Exit For
                ElseIf strArray2(intCnt) = "E" Or strArray2(intCnt) = "F" Or strArray2(intCnt) = "A" Or strArray2(intCnt) = "H" Or strArray2(intCnt) = "h" Or strArray2(intCnt) = "G" Or strArray2(intCnt) = "X" Or strArray2(intCnt) = "Y" Or strArray2(intCnt) = "a" Then
                    Select Case intCnt5
                        Case 0
                            vntSep = SplitStringByDelimiter(strYID, strArray3, ",")
                        Case 1
                            vntSep = SplitStringByDelimiter(strDP2, strArray3, ",")
                        Case 2
                            vntSep = SplitStringByDelimiter(strFID, strArray3, ",")
                        Case 3
                            vntSep = SplitStringByDelimiter(strBID2, strArray3, ",")
                    End Select

                    intBuzaiID = CShort(strArray3(intCnt))
                    ' The part is looked up in flexBuzai. It blocks the copy only if its row
                    ' exists and Dp1 is above zero. For example, code A at index 1 with
                    ' strArray3(1) of 25 and Dp1 of 1 gives type A with mode 3.
                    intRet = CShort(flexBuzai.FindRow(CStr(intBuzaiID), 1, 2, False, True, False))
                    If intRet <> -1 Then
                        If CIntSafty(flexBuzai.Item(intRet, BuzaiIndex.Dp1)) > 0 Then
                            strType = strArray2(intCnt)
                            If strType = "E" Or strType = "F" Then
                                intChkBuzaiMode = 2
                            Else
                                intChkBuzaiMode = 3
                            End If
                        End If
                    End If

                    ' The scan stops at the first hood or grille code even when that part does not
                    ' block the copy, so later codes in the same list are not examined.
                    Exit For
                End If
            Next

            ' Any type left in strType refuses the copy. The label comes from the code, and the
            ' mode chooses between the separated-terminal wording and the connected-part wording.
            If strType <> "" Then
                If strType = "B" Then '2008/11/18
                    strBuzaiType = "分岐部材（Y管）" '2008/11/18
                ElseIf strType = "C" Or strType = "c" Then '2008/11/18
                    strBuzaiType = "分岐部材（ﾁｬﾝﾊﾞｰ）" '2008/11/18
                ElseIf strType = "T" Then
                    strBuzaiType = "分岐部材（TY管）" 'Ver1.5.0 18/12/14
                ElseIf strType = "t" Then
                    strBuzaiType = "分岐部材（合流管）" 'Ver1.5.0 18/12/14
                ElseIf strType = "P" Or strType = "p" Then 'Ver1.5.0 18/12/14
                    strBuzaiType = "立上り/立下り" '2014/04/30
                ElseIf strType = "E" Or strType = "F" Then
                    strBuzaiType = "フード"
                ElseIf strType = "A" Or strType = "H" Or strType = "h" Or strType = "G" Or strType = "X" Or strType = "Y" Or strType = "a" Then
                    strBuzaiType = "グリル"
                End If

                If intChkBuzaiMode = 2 Or intChkBuzaiMode = 3 Then
                    strBuzaiType = strBuzaiType & " 端末が「分離」設定されています。" & vbCrLf & "この本体は「シンボル一括コピー」できません。"
                Else
                    strBuzaiType = "接続部材に " & strBuzaiType & " が含まれています。" & vbCrLf & "この本体は「シンボル一括コピー」できません。"
                End If

                MsgBox(strBuzaiType, MsgBoxStyle.Exclamation, "シンボル一括コピー")
                Call ChangeMode(0)
                Me.leadMain(intZumemID).ForceRepaint()
                Exit Sub
            End If

        Next

        '機器選択メニュー"MenuCopy"用のフラグをオン
        gintCopyBuzaiID = intBuzaiID_W
        ' The held ID is kept only while flexBuzai still has a row for it, otherwise it is reset
        ' to 0.
        If gintCopyBuzaiID > 0 Then
            If flexBuzai.FindRow(gintCopyBuzaiID, 1, 2, False, True, False) = -1 Then
                gintCopyBuzaiID = 0
            End If
        End If

        If gintCopyBuzaiID > 0 Then
            intRet3 = CShort(flexBuzai.FindRow(gintCopyBuzaiID, 1, 2, False, True, False))
            ' Column 3 of the found row supplies the number shown in status panel 7. Panel 8 is
            ' visible only while a part is held for pasting.
            strBuzaiID = flexBuzai.Item(intRet3, 3)
            stbMain.Items(7).Text = "コピー品番：" & strBuzaiID & "　"
            stbMain.Items(8).Visible = True
        Else
            stbMain.Items(7).Text = "コピー品番：（なし）　"
            stbMain.Items(8).Visible = False
        End If

        '2008/09/29(S)
        strBuzaiType = "選択した 本体(" & strKikiFlg_N_W & ")をコピーしました。" & vbCrLf & "貼り付ける場合は、貼付け位置で右クリックしてください。"
        ' The success path ends with ChangeMode(0) and a repaint, the same as the refusal paths.
        MsgBox(strBuzaiType, MsgBoxStyle.Information, "シンボル一括コピー")
        '2008/09/29(E)
        Call ChangeMode(0)
        Me.leadMain(intZumemID).ForceRepaint()

    End Sub
    ''' <summary>
    ''' Returns 1 when the record is type D or V and its equipment flag allows copying, otherwise 0.
    ''' It sets intBuzaiMode through a series of category tests, and later tests can override
    ''' earlier ones.
    ''' </summary>
    Private Function chkCopyEnable(ByVal zukeiWork As Zukei) As Short
        Dim intBuzaiMode As Short
        Dim intRet As Short
        Dim intRet2 As Integer
        Dim intRet3 As Short
        Dim strArray() As String = {}
        Dim strKikiFlg_N_W As String
        Dim strType As String

        chkCopyEnable = 0


        'コピースタート位置の入っているCrectGridの項目を調べる
        If zukeiWork.strStrings = "" Then
            chkCopyEnable = 0
            Exit Function
        End If

        intRet = SplitStringByDelimiter(zukeiWork.strStrings, strArray, ",")

        strType = strArray(1)
        If strType = "D" Or strType = "V" Then
        Else
            chkCopyEnable = 0
            Exit Function
        End If

        strKikiFlg_N_W = Trim(strArray(7))
        intRet2 = GetKikiFlg_N(strKikiFlg_N_W)

        '機器フラグを変数に保持 
        intBuzaiMode = 0
        ' Pipe, Ten, Renji, all bath and AirRAC types each set the mode to 1. None of these tests
        ' clear it.
        If IsPaipe_All(intRet2) = 1 Then
            intBuzaiMode = 1
        End If
        If IsTen(intRet2) = 1 Then
            intBuzaiMode = 1
        End If
        If IsRenji(intRet2) = 1 Then
            intBuzaiMode = 1
        End If
        If IsBath_All(intRet2) = 1 Then
            intBuzaiMode = 1
        End If
        If IsAirRAC(intRet2) = 1 Then
            intBuzaiMode = 1
        End If

        Dim P1 As Integer = 0
        Dim P2 As Integer = 0

        ' P1 is the flag divided by 10000 with the fraction dropped. For example, a flag of 131205
        ' gives P1 = 13.
        P1 = Int(intRet2 / 10000)
        P2 = Int((intRet2 - (P1 * 10000)) / 100)

        intRet3 = CShort(P1)

        ' Cases with empty bodies (3, 4, 12, 9 and 10) keep P1 unchanged, so they count as
        ' copyable at the test below. Cases 13, 6 and 2 keep a value only when their extra check
        ' passes, and every other value becomes 0.
        Select Case intRet3
            Case 3 '給気チャンバー
            Case 4 '排気チャンバー
            Case 12
            Case 13
                If IsGril_12(intRet2) = 1 Then
                    intRet3 = 12
                Else
                    intRet3 = 0
                End If

            Case 9, 10 '有圧換気扇
            Case 6 '化粧パネル付
                If IsKityou_Kabe(intRet2) = 1 Then
                    intRet3 = 6
                Else
                    intRet3 = 0
                End If

            Case 2 '本体のみ角度変更、給排換気扇  (Y方向の本体の取扱い)
                If IsBath_Kabe(intRet2) = 1 Then
                    intRet3 = 2
                Else
                    intRet3 = 0
                End If

            Case 18
                intRet3 = 0

            Case Else
                intRet3 = 0

        End Select

        ' Sizen_Ten types are made copyable directly while their category value is zeroed.
        If IsSizen_Ten(intRet2) = 1 Then
            intRet3 = 0
            intBuzaiMode = 1
        End If

        If intRet3 > 0 Then
            intBuzaiMode = 1
        End If

        If IsKityou_Ten(intRet2) = 1 Then
            intBuzaiMode = 1
        End If

        '2018/02/06 ケースの判断追加 (S)
        If IsGyoumu_Case(intRet2) = 1 Then
            intBuzaiMode = 1
        End If
        '2018/02/06 (E)

        If IsRoofUnit(intRet2) = 1 Then
            intBuzaiMode = 1
        End If

        If IsGyoumuYuka(intRet2) = 1 Then
            intBuzaiMode = 1
        End If


        ' IsZiaTen runs after the earlier enabling tests, so it overrides them. Only the packaged
        ' unit check below can turn the mode back on.
        If IsZiaTen(intRet2) = 1 Then
            intBuzaiMode = 0 '電気ｿｹｯﾄ(自在接続)はパイプではない 
        End If

        '↓↓Ver1.4.0 12/30/2014 (S)   # パッケージエアコン対応
        Call Get_KouseiPAC_Data(CIntSafty(strArray(6)))

        ' Get_KouseiPAC_Data is called first with the part ID from field 6, so PAC_Kousei.SW
        ' reflects this part. A packaged unit whose SW is 1 is not copyable.
        If IsPAC(intRet2) = 1 Then
            intBuzaiMode = 1


            If PAC_Kousei.SW = 1 Then
                intBuzaiMode = 0
            End If
        End If
        '↑↑Ver1.4.0 12/30/2014 (E)   # パッケージエアコン対応

        If intBuzaiMode = 0 Then
            chkCopyEnable = 0
            Exit Function
        End If

        chkCopyEnable = 1
    End Function

    Private Sub MenuPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        MenuPaste_0.Click _
    , MenuPaste_90.Click _
    , MenuPaste_180.Click _
    , MenuPaste_270.Click
        Dim intMuki As Short
        Dim strCtlName As String

        ' The rotation comes from the clicked control's name. A name outside the four cases leaves
        ' the angle at 0.
        strCtlName = sender.Name
        intMuki = 0
        Select Case strCtlName
            Case "MenuPaste_0"
                intMuki = 0
            Case "MenuPaste_90"
                intMuki = 90
            Case "MenuPaste_180"
                intMuki = 180
            Case "MenuPaste_270"
                intMuki = 270
        End Select

        ' The undo state is saved before the paste changes the drawing. The paste position comes
        ' from gintPaste_X and gintPaste_Y.
        Call UndoFileSet()
        Call ProcPasete(CShort(gintPaste_X), CShort(gintPaste_Y), intMuki)

        ' mintDuctCalc is reset to 0 after each paste, before the units in flexSystem are
        ' re-sorted by type.
        mintDuctCalc = 0 '2008/12/28

        '組み合わせる(本体を種別順にソート)    'ver1.5.0 15/4/28
        Call Hontai_Sort(Me.flexSystem)

    End Sub
    Private Sub MenuPaste_Kaizyo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuPaste_Kaizyo.Click
        ' Clearing the held ID and restoring the status text to none puts the status bar back in
        ' the same state as a copy that found no part.
        gintCopyBuzaiID = 0
        stbMain.Items(7).Text = "コピー品番：（なし）　"
        stbMain.Items(8).Visible = False
    End Sub
End Class
