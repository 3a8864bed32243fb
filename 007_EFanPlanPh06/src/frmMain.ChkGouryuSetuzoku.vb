' Checks each duct marked "t" in flexBuzai for a branch part on the merging side, and shows where
' a move of a D or V figure may start. chkGouryuSetuzoku walks connections with GetAite, reading
' flexPoint for the point rows and flexBuzai for part rows. It either stops at a branch part,
' selecting and showing its figure, or copies a value from the other side onto the merging chain.
' MenuMove_Click takes the first selected figure from basZumen.mcolZukeis and, for a D or V
' figure, saves an undo state before starting the move. chkMoveEnable gives 1 for a D or V figure
' and 0 otherwise.
Imports System.Drawing.Printing
Imports EFanPlanPh06.basCommon
Imports EFanPlanPh06.basZumen
Imports EFanPlanPh06.basFumei
Imports EFanPlanPh06.basMain
Imports EFanPlanPh06.basSetDuctSheet
Imports EFanPlanPh06.basFanPlanning
Imports EFanPlanPh06.basMove
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '■■■2012 05 09 新規作成 -- 非共有化からの判定 */
    Private Function chkGouryuSetuzoku(ByVal Index As Int16) As Boolean
        Dim intSyukiCnt As Int16                                    '/*  終了件数               */
        Dim intFlexRow As Int16, intFlexRow2 As Int16, intFlexRow4 As Int16, intCnt As Int16, intCnt2 As Int16            '/*    FLEXカウンタ         */
        Dim intXPos As Int16, intYPos As Int16                      '/*    Ｘ，Ｙ位置           */
        Dim intXPos2 As Int16, intYPos2 As Int16                    '/*    Ｘ，Ｙ位置           */
        Dim strKind As String, strKind2 As String                   '/*    種別                 */
        Dim strGouryu As String                                     '/* 合流管ダクトとFの要素    */
        Dim strMae As String                                        '/* Ｄダクトとフードの間に繋がっている前要素             */
        Dim intMae As Int16, intMaeb As Int16
        Dim strWorkSyuki As String              '作業用の終了間隔文字列
        Dim intDef As Int16
        Dim strDef As String
        Dim strWk As String
        Dim lngZumen As Int16
        Dim intMaex As Int16, intMaey As Int16
        Dim intMaex2 As Int16, intMaey2 As Int16
        Dim vntMaep() As String                                    '点の要素配列
        Dim vntMaeb() As String                      '部材の要素配列
        Dim vntMae() As String
        Dim Zukei1 As Zukei

        ' Returns True once every duct is checked, and keeps the default False when it exits early
        ' at a branch part.
        intDef = 0 : strWorkSyuki = "" : strMae = "" : intSyukiCnt = 0
        vntMaep = New String() {}                                       '点の要素配列
        intFlexRow4 = 0
        strDef = ""                                                 '部材記号
        strKind = "" : strKind2 = ""
        vntMae = New String() {}
        lngZumen = 0
        strGouryu = ""
        vntMaeb = New String() {}

        'ダクトの行数分返します 20141010
        For intCnt4 As Int16 = 1 To flexBuzai.Rows.Count - 1
            ' Column 2 of each part row with "t" in column 4 is joined into a comma list, e.g. two
            ' such rows holding 12 and 30 give "12,30".
            If flexBuzai.Item(intCnt4, 4) = "t" Then
                If strWorkSyuki <> "" Then
                    strWorkSyuki = strWorkSyuki & "," & flexBuzai.Item(intCnt4, 2)
                Else
                    strWorkSyuki = strWorkSyuki & flexBuzai.Item(intCnt4, 2)
                End If
            End If
        Next

        ' With no "t" rows nothing is checked and the result is True.
        If Trim(strWorkSyuki) = "" Then

        Else
            'ダクトに繋がったダクトの要素 20141010
            intSyukiCnt = SplitStringByDelimiter(strWorkSyuki, vntMaep, ",")
            For intCnt = 0 To intSyukiCnt - 1
                intMae = CIntSafty(vntMaep(intCnt))
                'メインから終点の行数を取得 20141010
                intFlexRow = flexPoint.FindRow(intMae, 1, 0, False, True, False)
                ' The chain strings and intDef are cleared for each duct, so nothing carries over
                ' from the one before.
                strGouryu = ""
                strMae = ""
                intDef = 0
                'メインの行数分を返します 20141010
                For intFlexRow2 = intFlexRow To flexPoint.Rows.Count - 1
                    'ダクトに繋がったFを検索 20141010
                    If flexPoint.Item(intFlexRow2, 0) = intMae Then
                        '繋がっているのが線分ならば
                        If flexPoint.Item(intFlexRow2, 1) = 1 Then
                            '繋がっているダクトの要素ID
                            intYPos = flexPoint.Item(intFlexRow2, 0)
                            ' Point 1 of the duct starts the walk on the merging side; strGouryu
                            ' begins with the duct ID itself.
                            intXPos = flexPoint.Item(intFlexRow2, 1)
                            strGouryu = intYPos
                            Do
                                '同一要素で繋がった品番の要素ID
                                Call GetAite(intYPos, intXPos, intMaex, intMaey, strKind, 1)
                                ' 9999 marks the end of the chain, e.g. "12" then 15 and 20 of
                                ' kind F gives "12,15,20" and stops at the F.
                                If intMaex = 9999 Then Exit Do
                                strGouryu = strGouryu & "," & intMaex
                                '同一要素繋がりがF、Eならば
                                If strKind = "E" Or strKind = "F" Then
                                    Exit Do
                                End If
                                ' These kinds end the walk without any finding.
                                If strKind = "A" Or strKind = "a" Or strKind = "H" Or strKind = "h" Or strKind = "X" Or strKind = "Y" Then
                                    Exit Do
                                End If
                                ' Any of these kinds between the duct and the hood is reported,
                                ' and the check stops for the whole function.
                                If strKind = "B" Or strKind = "C" Or strKind = "c" Or strKind = "T" Or strKind = "t" Then
                                    strWk = ""
                                    intFlexRow4 = flexBuzai.FindRow(intMaex, 1, 2, False, True, False)
                                    ' Column 3 of the part row is the part number shown in the
                                    ' message.
                                    strWk = flexBuzai.Item(intFlexRow4, 3)
                                    strDef = "合流管とフードの間に 分岐部材が接続されています。" & vbCrLf & "　品番：" & strWk
                                    MsgBox(strDef, MsgBoxStyle.Information, "判定")
                                    intMae = CIntSafty(vntMaep(intCnt))
                                    intFlexRow2 = flexPoint.FindRow(intMaex, 1, 0, False, True, False)
                                    ' Selects every figure whose sixth field (index 6) is the ID
                                    ' from column 0 of the branch part's point row; lngZumen keeps
                                    ' the drawing ID of the last match, or 0 if none match.
                                    For intFlexRow = 1 To basZumen.mcolZukeis.Count
                                        Zukei1 = DirectCast(basZumen.mcolZukeis.Item(intFlexRow), Zukei)
                                        intMaeb = SplitStringByDelimiter(Zukei1.strStrings, vntMae, ",")
                                        If CIntSafty(vntMae(6)) = flexPoint.Item(intFlexRow2, 0) Then
                                            Zukei1.blnSelect = True
                                            lngZumen = Zukei1.intZumenID
                                        End If
                                        Zukei1 = Nothing
                                    Next

                                    ' Column 10 of that point row is set to -1 as a mark.
                                    flexPoint.Item(intFlexRow2, 10) = -1

                                    ' lngZumen is 1-based, so the tab index is lngZumen - 1. The
                                    ' tab is switched only when a figure was found on a drawing
                                    ' other than Index. Index is then read again from L_W.ZumenID.
                                    If (lngZumen - 1) <> Index Then
                                        If lngZumen > 0 Then
                                            TabControl.SelectedIndex = lngZumen - 1
                                            Index = L_W.ZumenID - 1
                                        End If
                                    End If

                                    Call basZumen.ChangeMode(2)

                                    ' Repaints after the mode change so the selection is shown,
                                    ' then leaves before the copy step below runs.
                                    leadMain(Index).ForceRepaint()

                                    Exit Function
                                End If

                                intYPos = intMaex
                                intXPos = intMaey
                            Loop While True

                            ' Only the first point 1 row of this duct is walked.
                            Exit For
                        End If
                    End If

                Next intFlexRow2

                'メインの行数分返します 20141010
                For intFlexRow2 = intFlexRow To flexPoint.Rows.Count - 1
                    'ダクトに繋がったDを検索する 20141010
                    If flexPoint.Item(intFlexRow2, 0) = intMae Then
                        '繋がっているのが線分ならば
                        If flexPoint.Item(intFlexRow2, 1) = 2 Then
                            '繋がっているダクトの要素ID
                            intYPos2 = flexPoint.Item(intFlexRow2, 0)
                            ' Point 2 of the duct starts the walk on the other side, in the same
                            ' step order as above.
                            intXPos2 = flexPoint.Item(intFlexRow2, 1)
                            strMae = intYPos2
                            Do
                                '同一要素で繋がった品番の要素ID
                                Call GetAite(intYPos2, intXPos2, intMaex2, intMaey2, strKind2, 1)
                                If intMaex2 = 9999 Then Exit Do
                                strMae = strMae & "," & intMaex2
                                ' The first D, V or v reached supplies intDef from column 1 of its
                                ' part row. If it has no row, intDef stays 0.
                                If strKind2 = "D" Or strKind2 = "V" Or strKind2 = "v" Then
                                    intFlexRow4 = flexBuzai.FindRow(intMaex2, 1, 2, False, True, False)
                                    If intFlexRow4 <> -1 Then
                                        intDef = flexBuzai.Item(intFlexRow4, 1)
                                    End If
                                    Exit Do
                                End If
                                If strKind2 = "E" Or strKind2 = "F" Then
                                    Exit Do
                                End If
                                If strKind2 = "A" Or strKind2 = "a" Or strKind2 = "H" Or strKind2 = "h" Or strKind2 = "X" Or strKind2 = "Y" Then
                                    Exit Do
                                End If
                                intYPos2 = intMaex2
                                intXPos2 = intMaey2
                            Loop While True
                            ' Only the first point 2 row is walked, and stopping at E, F or the
                            ' end kinds leaves intDef at 0.
                            Exit For
                        End If
                    End If

                Next intFlexRow2
                ' Every element on the merging side, the duct included, gets column 1 set to the
                ' value read from the first D, V or v on the other side. intDef is set only when
                ' that element has a row, so otherwise 0 is written.
                intMaeb = SplitStringByDelimiter(strGouryu, vntMaeb, ",")
                '行数分返します 20141010
                For intCnt2 = 0 To intMaeb - 1
                    ' IDs from strGouryu that have no part row are skipped.
                    intMae = vntMaeb(intCnt2)
                    intFlexRow4 = flexBuzai.FindRow(intMae, 1, 2, False, True, False)
                    If intFlexRow4 <> -1 Then
                        flexBuzai.Item(intFlexRow4, 1) = intDef
                    End If
                Next

            Next

        End If

        ' Reached only when no branch part was found on any duct.
        chkGouryuSetuzoku = True

    End Function

    ''' <summary>
    ''' Moves the selected figure when its kind is D or V, using its element ID.
    ''' </summary>
    Private Sub MenuMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuMove.Click

        Dim Index As Int16
        Dim vntMaep() As String
        Dim Zukei1 As Zukei
        Dim intMae As Int16, intMae1 As Int16
        Dim strMae2 As String

        Index = L_W.ZumenID - 1
        Zukei1 = Nothing
        vntMaep = New String() {}
        intMae1 = 0

        ' The loop variable keeps its last value, so after the loop Zukei1 is either the first
        ' selected figure, the last unselected one, or Nothing for an empty collection.
        For Each Zukei1 In basZumen.mcolZukeis
            '図形選択されていたならば
            If Zukei1.blnSelect = True Then Exit For
        Next
        ' This test covers both "no figures" and "none selected".
        If Zukei1 Is Nothing OrElse Zukei1.blnSelect = False Then Exit Sub

        intMae = SplitStringByDelimiter(Zukei1.strStrings, vntMaep, ",")


        ' Field 1 is the kind and field 6 the element ID. With one field or fewer, the move goes
        ' on with intMae1 = 0.
        If intMae > 1 Then
            strMae2 = vntMaep(1)

            If strMae2 = "D" OrElse strMae2 = "V" Then
                intMae1 = vntMaep(6)
            Else
                Zukei1 = Nothing
                Exit Sub
            End If
        End If

        ' The undo state is saved before MintKikiSymbol is cleared and the move starts.
        Call basZumen.UndoFileSet()
        basZumen.MintKikiSymbol = 0

        ' MoveSelect gets the element ID before MoveBox is called.
        Call Hontai_Buzai_MoveSelect(intMae1)
        Call Hontai_Buzai_MoveBox()

    End Sub

    ''' <summary>
    ''' Gives 1 when the figure's field 1 kind is D or V, and 0 for any other kind or an empty
    ''' strStrings.
    ''' </summary>
    Private Function chkMoveEnable(ByVal zukeiWork As Zukei) As Int16
        Dim intMae As Int16
        Dim vntMaep() As String
        Dim strMae1 As String

        vntMaep = New String() {}
        chkMoveEnable = 0
        If zukeiWork.strStrings = "" Then
            chkMoveEnable = 0
        Else
            intMae = SplitStringByDelimiter(zukeiWork.strStrings, vntMaep, ",")
            strMae1 = vntMaep(1)
            If strMae1 = "D" OrElse strMae1 = "V" Then
                chkMoveEnable = 1
            Else
                chkMoveEnable = 0
            End If
        End If

    End Function

End Class
