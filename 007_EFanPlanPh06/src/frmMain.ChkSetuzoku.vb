' Checks the two connection ends of one part in the flexPoint grid and returns the next part for
' the caller to visit. ChkSetuzoku first reads the row for the end being entered, then the part's
' other end. It compares the row codes, duct sizes and system labels, copies sizes between linked
' rows, and stamps each reached row with intCnt and Set_HontaiID. The next part, sub number and
' size come back through the three ByRef arguments; several code checks instead return True with
' intSakiAiteID set to 9999. Most failed checks show a message, select the part's shapes in
' mcolZukeis, write -1 into the row's check column, bring that drawing's tab forward, call
' ChangeMode(2), repaint and return False; the form fields mintConFlg and mintSetuzokuSw are
' shared with other code.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' flexPoint の列（ChkSetuzoku 用）。値はどのファイルにもなく、basSetDuctA.PointIndex の列と、各列に入れる値
    ' （START/END/P は記号、R/P/D/V/A… は相手の記号、系統 RA/SA/OA を入れて比べる列は SR、相手の ID・SubNo、intCnt はチェック欄）
    ' から当てたもの。対応BZ の2列は PointIndex の後ろ。
    Private Const clngBuzaiNo As Integer = PointIndex.BuzaiID
    ''' <summary>
    ''' A part ID plus a sub number identifies one connection end. Every partner lookup below
    ''' matches both of these columns against a row's clngSakima and clngSakimaSubNo values.
    ''' </summary>
    Private Const clngSubNo As Integer = PointIndex.SubNo
    ''' <summary>
    ''' clngSyu holds the row's own code and clngKaiten the partner's code. The tests below compare
    ''' exact strings, so upper and lower case forms such as "P" and "p" are listed separately.
    ''' </summary>
    Private Const clngSyu As Integer = PointIndex.Kigou
    Private Const clngKaiten As Integer = PointIndex.AiteKigou
    ''' <summary>
    ''' A row holding 999 in this column takes its size, and both correspondence columns, from its
    ''' partner row when it is processed as the entry end.
    ''' </summary>
    Private Const clngDsize As Integer = PointIndex.Dsize
    Private Const clngSakima As Integer = PointIndex.AiteID
    Private Const clngSakimaSubNo As Integer = PointIndex.AiteSubNo
    ''' <summary>
    ''' The SR column is compared with "OA", "SA", "WC" and strMotoAiteSR, and is overwritten with
    ''' strSyu or strMotoAiteSR on several paths, so its content depends on the order in which rows
    ''' are reached.
    ''' </summary>
    Private Const clngSakiZumenID As Integer = PointIndex.SR
    ''' <summary>
    ''' The check column takes intCnt when a row is reached and -1 after a failed check. Later tests
    ''' read it as = 0 (not yet reached) and &gt; 0 (connected), so a -1 row counts as neither.
    ''' </summary>
    Private Const clngBuzaiNo2 As Integer = PointIndex.Chk
    ''' <summary>
    ''' The two correspondence columns sit directly after DsizeH. Wherever a size is copied between
    ''' linked rows, both columns are copied along with it.
    ''' </summary>
    Private Const clngTaiouBZ_BID As Integer = PointIndex.DsizeH + 1
    Private Const clngTaiouBZ_CID As Integer = PointIndex.DsizeH + 2

    ''' <summary>
    ''' The three ByRef outputs are reset first, and intBuzaiID is ByVal, so reassigning it to pick
    ''' which shapes to highlight does not reach the caller.
    ''' </summary>
    Function ChkSetuzoku(ByVal intBuzaiID As Short, ByVal intSubNo As Short, ByVal intDsize As Short, _
                         ByVal strSyu As String, ByRef intSakiAiteID As Short, ByRef intSakiAiteSubNo As Short, _
                         ByRef intSakiAiteDsize As Short, ByVal intCnt As Short, ByVal intHontaiID As Short, ByVal strMotoAiteSR As String) As Boolean

        Dim WHOUSEID As Short
        Dim strMsg As String

        Dim strData() As String = New String() {}

        Dim cntTag As Short
        Dim cnt As Short

        Dim buzaiNo As Short

        Dim i As Short

        Dim intBefBuzaiBZID As Short

        Dim kikiflg As Short
        Dim SetuzokuTaiID As Short
        Dim setuzokumens As Short
        Dim taiouCnt As Short
        Dim taiouCnt2 As Short
        Dim objZ As Zukei

        ' Drawings are numbered from 1, while leadMain and TabControl are indexed from 0. So
        ' drawing 3 is index 2, and a shape's intZumenID is compared with this value after
        ' subtracting 1.
        WHOUSEID = basFanPlanning.L_W.ZumenID - 1
        SetuzokuTaiID = 0
        kikiflg = 0
        intBefBuzaiBZID = 0
        ' These are the defaults for any exit before the outputs are set. Failures that happen
        ' after the other end's partner columns have been copied out return False but keep those
        ' partner values in the outputs.
        ChkSetuzoku = False
        intSakiAiteID = 0 '接続相手の部材ID
        intSakiAiteSubNo = 0
        intSakiAiteDsize = 0

        ' Row 0 is never examined. The row whose sub number equals intSubNo (the end the run comes
        ' in at) is taken first, wherever it lies in the grid, and goes through the first branch.
        ' That branch leaves the function only on an error, on a code that ends the run, or on "P"
        ' or "p" in clngSyu; otherwise the scan goes on through the other rows in grid order. The
        ' first row of the same part with another sub number takes the Else branch, and every path
        ' there leaves the function, so that row decides the result.
        Dim lstRows As New List(Of Short)
        For cnt = 1 To flexPoint.Rows.Count - 1
            ' Insert(0) puts each match in front of the earlier ones. If rows 4 and 9 both carry
            ' this part and sub number, the list starts 9, 4, so row 9 is handled first.
            If flexPoint.Item(cnt, clngBuzaiNo) = intBuzaiID AndAlso flexPoint.Item(cnt, clngSubNo) = intSubNo Then lstRows.Insert(0, cnt) Else lstRows.Add(cnt)
        Next cnt
        ' If the scan ends without an exit, the function returns False with all three outputs
        ' still 0. This happens when the part has no row in the grid, or when the entry row passes
        ' its checks and no row of the part has another sub number.
        For Each cnt In lstRows

            If flexPoint.Item(cnt, clngBuzaiNo) = intBuzaiID Then

                If flexPoint.Item(cnt, clngSubNo) = intSubNo Then

                    ' The entry row is stamped before any test, and START/END rows also take
                    ' strSyu in SR. A failure further down replaces the stamp with -1, so the row
                    ' never keeps intCnt after an error.
                    If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                        flexPoint.Item(cnt, clngSakiZumenID) = strSyu

                        flexPoint.Item(cnt, clngBuzaiNo2) = intCnt

                        Call Set_HontaiID(intHontaiID, cnt)

                        SetuzokuTaiID = 1 '接続回数

                        ' On a START or END row, partner code "R" means two ducts are joined
                        ' directly, as the message states, and the check fails at once.
                        If flexPoint.Item(cnt, clngKaiten) = "R" Then

                            strMsg = "ﾀﾞｸﾄ同士が接続されています。" & vbCrLf & _
                                     "  　接続部材が必要です。"
                            MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")
                            '流れ方向が無い場合の処理

                            For i = 1 To mcolZukeis.Count
                                ' Failure handling that every error exit repeats: each shape whose
                                ' strStrings has a seventh comma-separated field equal to
                                ' intBuzaiID is selected. intBefBuzaiBZID keeps the drawing ID of
                                ' the last such shape in collection order, and 0 if no shape
                                ' matches.
                                objZ = mcolZukeis.Item(i)

                                Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                                If CIntSafty(strData(6)) = intBuzaiID Then 'IBuzai
                                    objZ.blnSelect = True
                                    intBefBuzaiBZID = objZ.intZumenID
                                End If
                                objZ = Nothing
                            Next i

                            ' -1 marks the failed row. Because later tests look for = 0 or > 0,
                            ' this row is treated neither as new nor as connected.
                            flexPoint.Item(cnt, clngBuzaiNo2) = -1

                            ' Example: the shape lies on drawing 3 while index 1 is current. 3 - 1
                            ' = 2 differs from 1, so the tab switches to index 2. When no shape
                            ' matched, intBefBuzaiBZID is 0 and the > 0 test leaves the tab
                            ' unchanged.
                            If intBefBuzaiBZID - 1 <> WHOUSEID Then
                                If intBefBuzaiBZID > 0 Then
                                    TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                    ' WHOUSEID is read again after the tab switch, so the repaint
                                    ' below indexes leadMain with whatever
                                    ' basFanPlanning.L_W.ZumenID holds at that point.
                                    WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                                End If
                            End If
                            ' The mode change and repaint run before the return. The function
                            ' result is still the False set at the start.
                            ChangeMode((2))
                            Call leadMain(WHOUSEID).ForceRepaint()
                            Exit Function
                        End If
                    Else
                        ' Every entry row that is not START/END is stamped here as well, so the
                        ' entry row always carries intCnt or -1 when this branch finishes.
                        flexPoint.Item(cnt, clngBuzaiNo2) = intCnt
                        Call Set_HontaiID(intHontaiID, cnt) 'IHontaiID

                        SetuzokuTaiID = 0 '接続回数
                    End If

                    ' The free-size check runs only for START/END rows or for partner code "R".
                    ' The argument order differs: START/END rows pass their own part first,
                    ' followed by the partner's ID and sub number; other rows pass the partner ID
                    ' first, followed by their own ID and sub number.
                    If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Or flexPoint.Item(cnt, clngKaiten) = "R" Then

                        'START及びENDで流れが流れ＝＞流れの時

                        If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                            kikiflg = chkFree_DsizeNew(flexPoint.Item(cnt, clngBuzaiNo), flexPoint.Item(cnt, clngSakima), flexPoint.Item(cnt, clngSakimaSubNo), strMsg)
                        Else
                            kikiflg = chkFree_DsizeNew(flexPoint.Item(cnt, clngSakima), flexPoint.Item(cnt, clngBuzaiNo), flexPoint.Item(cnt, clngSubNo), strMsg)
                        End If

                        ' Only 90 and 91 fail; 0, 1 and any other value pass. The value stays in
                        ' kikiflg for the rest of the call, where 1 lets later size mismatches
                        ' through, including the one tested on the other end.
                        Select Case kikiflg
                            Case 0
                            Case 1

                            Case 90, 91

                                MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")
                                If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                                    ' The shapes to highlight belong to this part for START/END
                                    ' rows and to the partner otherwise, matching the order in
                                    ' which the IDs were passed to chkFree_DsizeNew.
                                    intBuzaiID = flexPoint.Item(cnt, clngBuzaiNo)
                                Else
                                    intBuzaiID = flexPoint.Item(cnt, clngSakima)
                                End If

                                For i = 1 To mcolZukeis.Count
                                    objZ = mcolZukeis.Item(i)

                                    Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                                    If CIntSafty(strData(6)) = intBuzaiID Then
                                        objZ.blnSelect = True
                                        intBefBuzaiBZID = objZ.intZumenID
                                    End If
                                    objZ = Nothing
                                Next i

                                flexPoint.Item(cnt, clngBuzaiNo2) = -1

                                If intBefBuzaiBZID - 1 <> WHOUSEID Then
                                    If intBefBuzaiBZID > 0 Then
                                        TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                        WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                                    End If
                                End If
                                ChangeMode((2))
                                Call leadMain(WHOUSEID).ForceRepaint()
                                Exit Function
                            Case Else
                        End Select
                    End If

                    ' The size test is skipped when either code is "P" or "p". Example: intDsize
                    ' 150, row size 100, codes "S"/"K". If chkHood_Dsize is not True and kikiflg
                    ' is not 1, the message shows 150φ for the duct and 100φ for the part.
                    If flexPoint.Item(cnt, clngDsize) <> intDsize And flexPoint.Item(cnt, clngSyu) <> "P" And flexPoint.Item(cnt, clngKaiten) <> "P" And flexPoint.Item(cnt, clngDsize) <> intDsize And flexPoint.Item(cnt, clngSyu) <> "p" And flexPoint.Item(cnt, clngKaiten) <> "p" Then

                        ' A True result from chkHood_Dsize accepts the mismatch. Otherwise kikiflg
                        ' = 1 from the free-size check accepts it, and only when neither holds
                        ' does the failure path run.
                        If chkHood_Dsize(flexPoint.Item(cnt, clngBuzaiNo), intDsize, flexPoint.Item(cnt, clngDsize)) = True Then
                        ElseIf kikiflg = 1 Then 'フリーサイズ
                        Else

                            ' The message places intDsize on the duct side and the row's size on
                            ' the part side. The part-number field is always an empty string here.
                            strMsg = "ﾀﾞｸﾄｻｲｽﾞが違います。" & vbCrLf & _
                            "  " & "ﾀﾞｸﾄ側： " & intDsize & "φ" & vbCrLf & _
                            "  " & "部材側： " & flexPoint.Item(cnt, clngDsize) & "φ" & vbCrLf & _
                            "  " & "部材品番：" & ""

                            MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")

                            For i = 1 To mcolZukeis.Count
                                objZ = mcolZukeis.Item(i)

                                Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                                If CIntSafty(strData(6)) = intBuzaiID Then
                                    objZ.blnSelect = True
                                    intBefBuzaiBZID = objZ.intZumenID
                                End If
                                objZ = Nothing
                            Next i

                            flexPoint.Item(cnt, clngBuzaiNo2) = -1

                            If intBefBuzaiBZID - 1 <> WHOUSEID Then
                                If intBefBuzaiBZID > 0 Then
                                    TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                    WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                                End If
                            End If
                            ChangeMode((2))
                            Call leadMain(WHOUSEID).ForceRepaint()
                            Exit Function
                        End If
                    End If

                    ' The first row matching the partner ID and sub number supplies the size and
                    ' both correspondence columns. If no row matches, 999 stays in place.
                    If flexPoint.Item(cnt, clngDsize) = 999 Then
                        For i = 1 To flexPoint.Rows.Count - 1
                            If flexPoint.Item(i, clngBuzaiNo) = flexPoint.Item(cnt, clngSakima) AndAlso flexPoint.Item(i, clngSubNo) = flexPoint.Item(cnt, clngSakimaSubNo) Then
                                flexPoint.Item(cnt, clngDsize) = flexPoint.Item(i, clngDsize)
                                flexPoint.Item(cnt, clngTaiouBZ_BID) = flexPoint.Item(i, clngTaiouBZ_BID)
                                flexPoint.Item(cnt, clngTaiouBZ_CID) = flexPoint.Item(i, clngTaiouBZ_CID)
                                Exit For
                            End If
                        Next i
                    End If

                    ' This runs after the 999 fill, so a filled size is what gets pushed on to a
                    ' "P"/"p" partner row. Only the first matching partner row is written.
                    If flexPoint.Item(cnt, clngKaiten) = "P" Or flexPoint.Item(cnt, clngKaiten) = "p" Then
                        For i = 1 To flexPoint.Rows.Count - 1
                            If flexPoint.Item(i, clngBuzaiNo) = flexPoint.Item(cnt, clngSakima) AndAlso flexPoint.Item(i, clngSubNo) = flexPoint.Item(cnt, clngSakimaSubNo) Then
                                flexPoint.Item(i, clngDsize) = flexPoint.Item(cnt, clngDsize)
                                flexPoint.Item(i, clngTaiouBZ_BID) = flexPoint.Item(cnt, clngTaiouBZ_BID)
                                flexPoint.Item(i, clngTaiouBZ_CID) = flexPoint.Item(cnt, clngTaiouBZ_CID)
                                Exit For
                            End If
                        Next i
                    End If


                    ' Own code "D" or "V" on the entry end fails with the message that the part is
                    ' joined to another main unit. The Debug.Print output only reaches the
                    ' debugger.
                    If flexPoint.Item(cnt, clngSyu) = "D" Or flexPoint.Item(cnt, clngSyu) = "V" Then

                        Debug.Print(flexPoint.Item(cnt, clngSyu))

                        strMsg = "別の本体に接続されています。" & vbCrLf & _
                                 "  確認してください。"


                        MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")

                        For i = 1 To mcolZukeis.Count
                            objZ = mcolZukeis.Item(i)

                            Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                            If CIntSafty(strData(6)) = intBuzaiID Then
                                objZ.blnSelect = True
                                intBefBuzaiBZID = objZ.intZumenID
                            End If
                            objZ = Nothing
                        Next i

                        flexPoint.Item(cnt, clngBuzaiNo2) = -1

                        If intBefBuzaiBZID - 1 <> WHOUSEID Then
                            If intBefBuzaiBZID > 0 Then
                                TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                            End If
                        End If
                        ChangeMode((2))
                        Call leadMain(WHOUSEID).ForceRepaint()
                        Exit Function
                    End If

                    '流れ方向がアスペクトやスキル管ならば終了　分岐でのRコードは
                    '例外処理
                    If flexPoint.Item(cnt, clngSyu) = "H" Or _
                        flexPoint.Item(cnt, clngSyu) = "A" Or _
                        flexPoint.Item(cnt, clngSyu) = "a" Or _
                        flexPoint.Item(cnt, clngSyu) = "h" Or _
                        flexPoint.Item(cnt, clngSyu) = "E" Or _
                        flexPoint.Item(cnt, clngSyu) = "F" Or _
                        flexPoint.Item(cnt, clngSyu) = "X" Or _
                        flexPoint.Item(cnt, clngSyu) = "Y" Or _
                        flexPoint.Item(cnt, clngSyu) = "G" Then
                        ' These own codes end the call on the entry end, returning True with 9999
                        ' without looking at the other end. SR becomes "WC" only when
                        ' strMotoAiteSR is "WC"; any other label leaves SR unchanged.
                        If strMotoAiteSR = "WC" Then
                            flexPoint.Item(cnt, clngSakiZumenID) = "WC"
                        End If
                        intSakiAiteID = 9999
                        ChkSetuzoku = True
                        Exit Function
                        '伝播方向
                    ElseIf flexPoint.Item(cnt, clngKaiten) = "v" And flexPoint.Item(cnt, clngSakiZumenID) = "OA" Then
                        ' For a START/END row, SR was overwritten with strSyu above, so strSyu
                        ' decides this test. Example: strSyu "OA" with partner code "v" returns
                        ' True and 9999.
                        intSakiAiteID = 9999
                        ChkSetuzoku = True
                        Exit Function
                    ElseIf flexPoint.Item(cnt, clngSyu) = "K" _
                        Or flexPoint.Item(cnt, clngSyu) = "B" _
                        Or AnsiLeftB(flexPoint.Item(cnt, clngSyu), 1) = "C" _
                        Or flexPoint.Item(cnt, clngSyu) = "c" _
                        Or flexPoint.Item(cnt, clngSyu) = "U" _
                        Or flexPoint.Item(cnt, clngSyu) = "S" _
                        Or flexPoint.Item(cnt, clngSyu) = "T" _
                        Or flexPoint.Item(cnt, clngSyu) = "M" _
                        Or flexPoint.Item(cnt, clngSyu) = "L" Then

                        '処理なし
                    End If

                    '＠追加
                    If flexPoint.Item(cnt, clngSyu) = "P" _
                        Or flexPoint.Item(cnt, clngSyu) = "p" _
                        Or flexPoint.Item(cnt, clngSyu) = "START" _
                        Or flexPoint.Item(cnt, clngSyu) = "END" Then

                    End If

                    ' An own code of "P"/"p" settles the call on the entry end. mintConFlg is
                    ' cleared here and is set to 1 only by the "P"-partner path on the other end.
                    If flexPoint.Item(cnt, clngSyu) = "P" Or flexPoint.Item(cnt, clngSyu) = "p" Then

                        mintConFlg = 0 '接続フラグ初期化

                        ' The row's size is overwritten before the outputs are read, so
                        ' intSakiAiteDsize always equals intDsize on this path. Example: intDsize
                        ' 125 with a row size of 100 returns 125 and leaves 125 in the row.
                        flexPoint.Item(cnt, clngDsize) = intDsize
                        intSakiAiteID = flexPoint.Item(cnt, clngSakima)
                        intSakiAiteSubNo = flexPoint.Item(cnt, clngSakimaSubNo)
                        intSakiAiteDsize = flexPoint.Item(cnt, clngDsize)

                        flexPoint.Item(cnt, clngBuzaiNo2) = intCnt
                        Call Set_HontaiID(intHontaiID, cnt) 'intHontaiID

                        ' A partner ID of 0 is the only failure on this path, and it sets False
                        ' explicitly. Any other ID returns True with the partner as the next part,
                        ' and the other end is not examined.
                        If intSakiAiteID = 0 Then
                            strMsg = "接続が完了していません。" & vbCrLf & _
                                     "  立上がりの相手接続なし "

                            MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")

                            For i = 1 To mcolZukeis.Count
                                objZ = mcolZukeis.Item(i)

                                Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                                If CIntSafty(strData(6)) = intBuzaiID Then
                                    objZ.blnSelect = True
                                    intBefBuzaiBZID = objZ.intZumenID
                                End If
                                objZ = Nothing
                            Next i

                            flexPoint.Item(cnt, clngBuzaiNo2) = -1

                            If intBefBuzaiBZID - 1 <> WHOUSEID Then
                                If intBefBuzaiBZID > 0 Then
                                    TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                    WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                                End If
                            End If
                            ChangeMode((2))
                            Call leadMain(WHOUSEID).ForceRepaint()
                            ChkSetuzoku = False
                        Else
                            ChkSetuzoku = True

                        End If
                        Exit Function
                    End If


                Else
                    '"R"以外の表示
                    If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                        If flexPoint.Item(cnt, clngKaiten) = "R" Then
                            strMsg = "ﾀﾞｸﾄ同士が接続されています。" & vbCrLf & _
                                     "  　接続部材が必要です。"

                            MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")

                            For i = 1 To mcolZukeis.Count
                                objZ = mcolZukeis.Item(i)

                                Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                                If CIntSafty(strData(6)) = intBuzaiID Then  'Ibuzai
                                    objZ.blnSelect = True
                                    intBefBuzaiBZID = objZ.intZumenID
                                End If
                                objZ = Nothing
                            Next i
                            flexPoint.Item(cnt, clngBuzaiNo2) = -1

                            If intBefBuzaiBZID - 1 <> WHOUSEID Then
                                If intBefBuzaiBZID > 0 Then
                                    TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                    WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                                End If
                            End If
                            ChangeMode((2))
                            Call leadMain(WHOUSEID).ForceRepaint()
                            Exit Function
                        End If
                    End If

                    '"U"で始まるコードの処理
                    If flexPoint.Item(cnt, clngSyu) = "U" Then
                        If flexPoint.Item(cnt, clngKaiten) = "R" Then
                            If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                                kikiflg = chkFree_DsizeNew(flexPoint.Item(cnt, clngBuzaiNo), flexPoint.Item(cnt, clngSakima), flexPoint.Item(cnt, clngSakimaSubNo), strMsg)
                            Else
                                kikiflg = chkFree_DsizeNew(flexPoint.Item(cnt, clngSakima), flexPoint.Item(cnt, clngBuzaiNo), flexPoint.Item(cnt, clngSubNo), strMsg)
                            End If

                            Select Case kikiflg
                                Case 0
                                Case 1
                                Case 90, 91

                                    MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")
                                    If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                                        intBuzaiID = flexPoint.Item(cnt, clngBuzaiNo)
                                    Else
                                        intBuzaiID = flexPoint.Item(cnt, clngSakima)
                                    End If

                                    For i = 1 To mcolZukeis.Count
                                        objZ = mcolZukeis.Item(i)

                                        Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                                        If CIntSafty(strData(6)) = intBuzaiID Then
                                            objZ.blnSelect = True
                                            intBefBuzaiBZID = objZ.intZumenID
                                        End If
                                        objZ = Nothing
                                    Next i
                                    flexPoint.Item(cnt, clngBuzaiNo2) = -1

                                    If intBefBuzaiBZID - 1 <> WHOUSEID Then
                                        If intBefBuzaiBZID > 0 Then
                                            TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                            WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                                        End If
                                    End If
                                    ChangeMode((2))
                                    Call leadMain(WHOUSEID).ForceRepaint()
                                    Exit Function
                                Case Else
                            End Select
                        End If


                        If kikiflg = 1 Then
                            '        処理なし
                        Else

                            ' Example: intDsize 150 and a "U" row sized 100 give the size message
                            ' with 150φ and 100φ, and the call fails.
                            If flexPoint.Item(cnt, clngDsize) <> intDsize Then

                                strMsg = "ﾀﾞｸﾄｻｲｽﾞが違います。" & vbCrLf & _
                                                "  " & "ﾀﾞｸﾄ側： " & intDsize & "φ" & vbCrLf & _
                                                "  " & "部材側： " & flexPoint.Item(cnt, clngDsize) & "φ" & vbCrLf & _
                                                "  " & "部材品番：" & ""

                                MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")

                                For i = 1 To mcolZukeis.Count
                                    objZ = mcolZukeis.Item(i)

                                    Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                                    If CIntSafty(strData(6)) = intBuzaiID Then
                                        objZ.blnSelect = True
                                        intBefBuzaiBZID = objZ.intZumenID
                                    End If
                                    objZ = Nothing
                                Next i

                                flexPoint.Item(cnt, clngBuzaiNo2) = -1

                                If intBefBuzaiBZID - 1 <> WHOUSEID Then
                                    If intBefBuzaiBZID > 0 Then
                                        TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                        WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                                    End If
                                End If
                                ChangeMode((2))
                                Call leadMain(WHOUSEID).ForceRepaint()
                                Exit Function

                            End If
                        End If
                    End If

                    ' The outputs take this row's partner columns here, and later failures in this
                    ' branch return False without clearing them.
                    intSakiAiteID = flexPoint.Item(cnt, clngSakima)
                    intSakiAiteSubNo = flexPoint.Item(cnt, clngSakimaSubNo)
                    intSakiAiteDsize = flexPoint.Item(cnt, clngDsize)

                    If flexPoint.Item(cnt, clngSyu) = "K" _
                        Or flexPoint.Item(cnt, clngSyu) = "B" _
                        Or AnsiLeftB(flexPoint.Item(cnt, clngSyu), 1) = "C" _
                        Or flexPoint.Item(cnt, clngSyu) = "c" _
                        Or flexPoint.Item(cnt, clngSyu) = "U" _
                        Or flexPoint.Item(cnt, clngSyu) = "S" _
                        Or flexPoint.Item(cnt, clngSyu) = "T" _
                        Or flexPoint.Item(cnt, clngSyu) = "M" _
                        Or flexPoint.Item(cnt, clngSyu) = "L" Then
                    End If

                    '合流部材の反転＆配置間違い
                    If flexPoint.Item(cnt, clngSyu) = "B" Or AnsiLeftB(flexPoint.Item(cnt, clngSyu), 1) = "C" Or AnsiLeftB(flexPoint.Item(cnt, clngSyu), 1) = "c" Then
                        ' For own code "B", or a code starting with "C"/"c", on sub number 2 or
                        ' higher, SR takes a non-empty strMotoAiteSR. An empty label leaves SR as
                        ' it is.
                        If flexPoint.Item(cnt, clngSubNo) >= 2 Then
                            If strMotoAiteSR <> "" Then
                                If flexPoint.Item(cnt, clngSakiZumenID) <> strMotoAiteSR Then
                                    flexPoint.Item(cnt, clngSakiZumenID) = strMotoAiteSR
                                End If
                            End If
                        End If
                    End If

                    '＠追加
                    'clngTaiouBZ_BID コードの組合せとなる部材ID
                    'clngTaiouBZ_CID コードの組合せとなる部材群中サブ番号

                    If flexPoint.Item(cnt, clngSyu) = "P" _
                        Or flexPoint.Item(cnt, clngSyu) = "p" _
                        Or flexPoint.Item(cnt, clngSyu) = "START" _
                        Or flexPoint.Item(cnt, clngSyu) = "END" Then

                    End If

                    ' Own code "t" is accepted only when strMotoAiteSR is "EA", as its message
                    ' states. Any other label fails.
                    If flexPoint.Item(cnt, clngSyu) = "t" Then

                        If strMotoAiteSR <> "EA" Then 'EA系統以外はNG
                            strMsg = "合流部材はEA系統のみ接続可能です。" & vbCrLf & _
                                     "  確認してください。"

                            MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")

                            For i = 1 To mcolZukeis.Count
                                objZ = mcolZukeis.Item(i)

                                Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                                If CIntSafty(strData(6)) = intBuzaiID Then
                                    objZ.blnSelect = True
                                    intBefBuzaiBZID = objZ.intZumenID
                                End If
                                objZ = Nothing
                            Next i

                            flexPoint.Item(cnt, clngBuzaiNo2) = -1

                            If intBefBuzaiBZID - 1 <> WHOUSEID Then
                                If intBefBuzaiBZID > 0 Then
                                    TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                    WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                                End If
                            End If
                            ChangeMode((2))
                            Call leadMain(WHOUSEID).ForceRepaint()
                            Exit Function
                        Else

                            ' With label "EA", sub number 2 still fails, with the message about
                            ' the terminal side. Any other sub number takes strMotoAiteSR into SR
                            ' when it is not empty.
                            If flexPoint.Item(cnt, clngSubNo) = 2 Then

                                strMsg = "合流部材の端末側に接続されています。" & vbCrLf & _
                                         "  確認してください。"

                                MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")
                                For i = 1 To mcolZukeis.Count
                                    objZ = mcolZukeis.Item(i)

                                    Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                                    If CIntSafty(strData(6)) = intBuzaiID Then
                                        objZ.blnSelect = True
                                        intBefBuzaiBZID = objZ.intZumenID
                                    End If
                                    objZ = Nothing
                                Next i
                                flexPoint.Item(cnt, clngBuzaiNo2) = -1

                                If intBefBuzaiBZID - 1 <> WHOUSEID Then
                                    If intBefBuzaiBZID > 0 Then
                                        TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                        WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                                    End If
                                End If
                                ChangeMode((2))
                                Call leadMain(WHOUSEID).ForceRepaint()
                                Exit Function
                            Else

                                If strMotoAiteSR <> "" Then
                                    If flexPoint.Item(cnt, clngSakiZumenID) <> strMotoAiteSR Then
                                        flexPoint.Item(cnt, clngSakiZumenID) = strMotoAiteSR
                                    End If
                                End If

                            End If


                        End If
                    End If

                    'キー分岐
                    If flexPoint.Item(cnt, clngKaiten) = "K" Or flexPoint.Item(cnt, clngKaiten) = "M" Then
                        ' taiouCnt is not a count; it holds the partner row's size when that size
                        ' differs from this row's, and 0 otherwise.
                        taiouCnt = 0

                        '流れ先径で分岐径を設定する
                        For i = 1 To flexPoint.Rows.Count - 1
                            ' Partner rows with an equal size are passed over, and the first
                            ' matching row with a different size ends the search. Example: row
                            ' size 150 with partner row size 125 sets taiouCnt to 125.
                            If flexPoint.Item(i, clngBuzaiNo) = flexPoint.Item(cnt, clngSakima) And flexPoint.Item(i, clngSubNo) = flexPoint.Item(cnt, clngSakimaSubNo) Then
                                If flexPoint.Item(i, clngDsize) <> flexPoint.Item(cnt, clngDsize) Then
                                    taiouCnt = flexPoint.Item(i, clngDsize)
                                    Exit For
                                End If
                            End If
                        Next i

                        '分岐ならば径比較等のチェックをする
                        If flexPoint.Item(cnt, clngKaiten) = "R" Then
                            If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                                kikiflg = chkFree_DsizeNew(flexPoint.Item(cnt, clngBuzaiNo), flexPoint.Item(cnt, clngSakima), flexPoint.Item(cnt, clngSakimaSubNo), strMsg)
                            Else
                                kikiflg = chkFree_DsizeNew(flexPoint.Item(cnt, clngSakima), flexPoint.Item(cnt, clngBuzaiNo), flexPoint.Item(cnt, clngSubNo), strMsg)
                            End If

                            Select Case kikiflg
                                Case 0
                                Case 1
                                Case 90, 91

                                    MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")
                                    If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                                        intBuzaiID = flexPoint.Item(cnt, clngBuzaiNo)
                                    Else
                                        intBuzaiID = flexPoint.Item(cnt, clngSakima)
                                    End If

                                    For i = 1 To mcolZukeis.Count
                                        objZ = mcolZukeis.Item(i)
                                        Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                                        If CIntSafty(strData(6)) = intBuzaiID Then
                                            objZ.blnSelect = True
                                            intBefBuzaiBZID = objZ.intZumenID
                                        End If
                                        objZ = Nothing
                                    Next i
                                    flexPoint.Item(cnt, clngBuzaiNo2) = -1

                                    If intBefBuzaiBZID - 1 <> WHOUSEID Then
                                        If intBefBuzaiBZID > 0 Then
                                            TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                            WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                                        End If
                                    End If
                                    ChangeMode((2))
                                    Call leadMain(WHOUSEID).ForceRepaint()
                                    Exit Function
                                Case Else
                            End Select
                        End If
                        If kikiflg <> 1 Then


                            ' A non-zero taiouCnt fails unless kikiflg is 1. The message shows
                            ' intDsize, not this row's size, against the partner's size.
                            If taiouCnt <> 0 Then
                                strMsg = "ﾀﾞｸﾄｻｲｽﾞが違います。" & vbCrLf & _
                                         "  " & "ﾀﾞｸﾄ側： " & intDsize & "φ" & vbCrLf & _
                                         "  " & "部材側： " & taiouCnt & "φ"

                                MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")

                                For i = 1 To mcolZukeis.Count
                                    objZ = mcolZukeis.Item(i)

                                    Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                                    If CIntSafty(strData(6)) = intBuzaiID Then
                                        objZ.blnSelect = True
                                        intBefBuzaiBZID = objZ.intZumenID
                                    End If
                                    objZ = Nothing
                                Next i

                                flexPoint.Item(cnt, clngBuzaiNo2) = -1

                                If intBefBuzaiBZID - 1 <> WHOUSEID Then
                                    If intBefBuzaiBZID > 0 Then
                                        TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                        WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                                    End If
                                End If
                                ChangeMode((2))
                                Call leadMain(WHOUSEID).ForceRepaint()
                                Exit Function

                            End If
                        End If
                    End If

                    ' Own code "K" repeats the partner-size lookup into taiouCnt2. The message
                    ' reverses the sides: taiouCnt2 is shown for the duct and intSakiAiteDsize,
                    ' this row's own size copied out above, for the part.
                    If flexPoint.Item(cnt, clngSyu) = "K" Then
                        taiouCnt2 = 0

                        For i = 1 To flexPoint.Rows.Count - 1
                            If flexPoint.Item(i, clngBuzaiNo) = flexPoint.Item(cnt, clngSakima) And flexPoint.Item(i, clngSubNo) = flexPoint.Item(cnt, clngSakimaSubNo) Then
                                If flexPoint.Item(i, clngDsize) <> flexPoint.Item(cnt, clngDsize) Then
                                    taiouCnt2 = flexPoint.Item(i, clngDsize)
                                    Exit For
                                End If
                            End If
                        Next i

                        If flexPoint.Item(cnt, clngKaiten) = "R" Then
                            If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                                kikiflg = chkFree_DsizeNew(flexPoint.Item(cnt, clngBuzaiNo), flexPoint.Item(cnt, clngSakima), flexPoint.Item(cnt, clngSakimaSubNo), strMsg)
                            Else
                                kikiflg = chkFree_DsizeNew(flexPoint.Item(cnt, clngSakima), flexPoint.Item(cnt, clngBuzaiNo), flexPoint.Item(cnt, clngSubNo), strMsg)
                            End If

                            Select Case kikiflg
                                Case 0
                                Case 1
                                Case 90, 91

                                    MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")
                                    If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                                        intBuzaiID = flexPoint.Item(cnt, clngBuzaiNo)
                                    Else
                                        intBuzaiID = flexPoint.Item(cnt, clngSakima)
                                    End If

                                    For i = 1 To mcolZukeis.Count
                                        objZ = mcolZukeis.Item(i)
                                        Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                                        If CIntSafty(strData(6)) = intBuzaiID Then
                                            objZ.blnSelect = True
                                            intBefBuzaiBZID = objZ.intZumenID
                                        End If
                                        objZ = Nothing
                                    Next i
                                    flexPoint.Item(cnt, clngBuzaiNo2) = -1

                                    If intBefBuzaiBZID - 1 <> WHOUSEID Then
                                        If intBefBuzaiBZID > 0 Then
                                            TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                            WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                                        End If
                                    End If
                                    ChangeMode((2))
                                    Call leadMain(WHOUSEID).ForceRepaint()
                                    Exit Function
                                Case Else
                            End Select
                        End If
                        If kikiflg <> 1 Then

                            If taiouCnt2 <> 0 Then
                                strMsg = "ﾀﾞｸﾄｻｲｽﾞが違います。" & vbCrLf & _
                                         "  " & "ﾀﾞｸﾄ側： " & taiouCnt2 & "φ" & vbCrLf & _
                                         "  " & "部材側： " & intSakiAiteDsize & "φ"

                                MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")

                                For i = 1 To mcolZukeis.Count
                                    objZ = mcolZukeis.Item(i)

                                    Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                                    If CIntSafty(strData(6)) = intBuzaiID Then
                                        objZ.blnSelect = True
                                        intBefBuzaiBZID = objZ.intZumenID
                                    End If
                                    objZ = Nothing
                                Next i

                                flexPoint.Item(cnt, clngBuzaiNo2) = -1

                                If intBefBuzaiBZID - 1 <> WHOUSEID Then
                                    If intBefBuzaiBZID > 0 Then
                                        TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                        WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                                    End If
                                End If
                                ChangeMode((2))
                                Call leadMain(WHOUSEID).ForceRepaint()
                                Exit Function

                            End If
                        End If
                    End If

                    '合流部材の反転＆配置間違い
                    If flexPoint.Item(cnt, clngKaiten) = "B" Or AnsiLeftB(flexPoint.Item(cnt, clngKaiten), 1) = "C" Or AnsiLeftB(flexPoint.Item(cnt, clngKaiten), 1) = "c" Or AnsiLeftB(flexPoint.Item(cnt, clngKaiten), 1) = "T" Then
                        ' Only partner sub numbers above 1 are tested. The partner counts as
                        ' connected if its own row has a check value above 0, or failing that, if
                        ' the row flexPoint.FindRow returns for the partner ID does; a result of
                        ' -1 leaves it unconnected.
                        If intSakiAiteSubNo > 1 Then

                            setuzokumens = 0
                            For cntTag = 1 To flexPoint.Rows.Count - 1

                                If flexPoint.Item(cntTag, clngBuzaiNo) = flexPoint.Item(cnt, clngSakima) And flexPoint.Item(cntTag, clngSubNo) = flexPoint.Item(cnt, clngSakimaSubNo) Then
                                    If flexPoint.Item(cntTag, clngBuzaiNo2) > 0 Then
                                        setuzokumens = 1
                                        Exit For
                                    End If
                                End If

                            Next cntTag

                            If setuzokumens = 0 Then
                                SetuzokuTaiID = 0

                                ' SetuzokuTaiID is reused here as a grid row index. The connection
                                ' count written to it earlier is not read anywhere in this
                                ' function.
                                SetuzokuTaiID = flexPoint.FindRow(flexPoint.Item(cnt, clngSakima) _
                                             , 1, 0, False, True, False)
                                If SetuzokuTaiID <> -1 Then

                                    If CIntSafty(flexPoint(SetuzokuTaiID, basSetDuctA.PointIndex.Chk)) > 0 Then
                                        setuzokumens = 1
                                    End If

                                End If
                            End If


                            If setuzokumens = 1 Then
                                '        処理なし
                            Else

                                ' The message label depends on the partner code: "B" and an exact
                                ' "T" get their own labels, and every other accepted code gets the
                                ' chamber label.
                                If flexPoint.Item(cnt, clngKaiten) = "B" Then
                                    strMsg = "Ｙ管 "
                                ElseIf flexPoint.Item(cnt, clngKaiten) = "T" Then
                                    strMsg = "Ｔ管Ｙ管 "
                                Else
                                    strMsg = "チャンバー "
                                End If
                                strMsg = strMsg & "の配置が逆になっている箇所があり" & _
                                                  " 計算できません。" & vbCrLf & _
                                                  "本体側から見て" & _
                                                  " 接続が収束している箇所があります。"

                                ' The message, highlighting and repaint run only while
                                ' mintSetuzokuSw is 0. The switch is then set to 1 and the call
                                ' returns False in both cases, so later hits fail without a
                                ' message until other code resets it.
                                If mintSetuzokuSw = 0 Then
                                    MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")
                                    For i = 1 To mcolZukeis.Count
                                        objZ = mcolZukeis.Item(i)

                                        Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                                        ' Unlike the other failures, this one highlights the
                                        ' partner's shapes using intSakiAiteID, because the fault
                                        ' is reported at the partner rather than at this part.
                                        If CIntSafty(strData(6)) = intSakiAiteID Then
                                            objZ.blnSelect = True
                                            intBefBuzaiBZID = objZ.intZumenID
                                        End If
                                        objZ = Nothing
                                    Next i

                                    flexPoint.Item(cnt, clngBuzaiNo2) = -1

                                    If intBefBuzaiBZID - 1 <> WHOUSEID Then
                                        If intBefBuzaiBZID > 0 Then
                                            TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                            WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                                        End If
                                    End If
                                    ChangeMode((2))
                                    Call leadMain(WHOUSEID).ForceRepaint()
                                End If
                                mintSetuzokuSw = 1
                                Exit Function
                            End If
                        End If
                    End If

                    ' A "P"/"p" partner is passed through. The partner row is filled and stamped,
                    ' then flexConn gives the part on the far side, and that part's first row
                    ' becomes the output.
                    If flexPoint.Item(cnt, clngKaiten) = "P" _
                        Or flexPoint.Item(cnt, clngKaiten) = "p" Then

                        buzaiNo = 0

                        If flexPoint.Item(cnt, clngKaiten) = "P" _
                            Or flexPoint.Item(cnt, clngKaiten) = "p" Then

                            For buzaiNo = 1 To flexPoint.Rows.Count - 1
                                If flexPoint.Item(buzaiNo, clngBuzaiNo) = flexPoint.Item(cnt, clngSakima) AndAlso flexPoint.Item(buzaiNo, clngSubNo) = flexPoint.Item(cnt, clngSakimaSubNo) Then
                                    ' This copy runs before this row's size is replaced with
                                    ' intDsize below, so the partner row receives the row's
                                    ' previous size, not intDsize.
                                    flexPoint.Item(buzaiNo, clngDsize) = flexPoint.Item(cnt, clngDsize)
                                    flexPoint.Item(buzaiNo, clngTaiouBZ_BID) = flexPoint.Item(cnt, clngTaiouBZ_BID)
                                    flexPoint.Item(buzaiNo, clngTaiouBZ_CID) = flexPoint.Item(cnt, clngTaiouBZ_CID)
                                    flexPoint.Item(buzaiNo, clngBuzaiNo2) = intCnt
                                    Call Set_HontaiID(intHontaiID, buzaiNo) 'intHontaiID
                                    Exit For
                                End If

                            Next buzaiNo
                        End If

                        flexPoint.Item(cnt, clngDsize) = intDsize

                        buzaiNo = 0
                        ' Each flexConn row pairs two part IDs in columns 0 and 1. Example: a row
                        ' (12, 30) with partner 12 gives buzaiNo 30. The first row that matches in
                        ' either column decides, and with no match buzaiNo stays 0.
                        For i = 1 To flexConn.Rows.Count - 1
                            If flexConn.Item(i, 0) = intSakiAiteID Then
                                buzaiNo = flexConn.Item(i, 1)
                                Exit For
                            ElseIf flexConn.Item(i, 1) = intSakiAiteID Then
                                buzaiNo = flexConn.Item(i, 0)
                                Exit For
                            End If

                        Next i

                        For i = 1 To flexPoint.Rows.Count - 1

                            ' Only the first grid row of that part is used, whatever its sub
                            ' number. It takes intDsize, both rows are stamped, and True ends the
                            ' call with that row as the next part.
                            If flexPoint.Item(i, clngBuzaiNo) = buzaiNo Then
                                flexPoint.Item(i, clngDsize) = intDsize
                                intSakiAiteID = flexPoint.Item(i, clngBuzaiNo)
                                intSakiAiteSubNo = flexPoint.Item(i, clngSubNo)
                                intSakiAiteDsize = flexPoint.Item(i, clngDsize)
                                flexPoint.Item(i, clngBuzaiNo2) = intCnt
                                Call Set_HontaiID(intHontaiID, i) 'intHontaiID
                                flexPoint.Item(cnt, clngBuzaiNo2) = intCnt
                                Call Set_HontaiID(intHontaiID, cnt) 'intHontaiID

                                mintConFlg = 1 '接続フラグ
                                ChkSetuzoku = True
                                Exit Function
                            End If
                        Next i

                    End If

                    ' If the partner ID is still 0 at this point, the end is left unconnected. The
                    ' message lists intDsize, the SR column and the row's size.
                    If intSakiAiteID = 0 Then

                        strMsg = "接続が完了していません。" & vbCrLf & _
                                 "  本体情報： " & intDsize & "φ" & vbCrLf & _
                                 "  　　　品  番 " & "" & vbCrLf & _
                                 "  　　　接続口 " & flexPoint.Item(cnt, clngSakiZumenID) & vbCrLf & _
                                 "  　　ﾀﾞｸﾄｻｲｽﾞ " & flexPoint.Item(cnt, clngDsize)

                        MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")

                        For i = 1 To mcolZukeis.Count
                            objZ = mcolZukeis.Item(i)

                            Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                            If CIntSafty(strData(6)) = intBuzaiID Then
                                objZ.blnSelect = True
                                intBefBuzaiBZID = objZ.intZumenID
                            End If
                            objZ = Nothing
                        Next i

                        flexPoint.Item(cnt, clngBuzaiNo2) = -1

                        If intBefBuzaiBZID - 1 <> WHOUSEID Then
                            If intBefBuzaiBZID > 0 Then
                                TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                            End If
                        End If
                        ChangeMode((2))
                        Call leadMain(WHOUSEID).ForceRepaint()
                        Exit Function
                    End If

                    ' Own code "D"/"V" on the other end fails with the same message as on the
                    ' entry end.
                    If flexPoint.Item(cnt, clngSyu) = "D" Or flexPoint.Item(cnt, clngSyu) = "V" Then

                        Debug.Print(flexPoint.Item(cnt, clngSyu))

                        strMsg = "別の本体に接続されています。" & vbCrLf & _
                                 "  確認してください。"


                        MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")

                        For i = 1 To mcolZukeis.Count
                            objZ = mcolZukeis.Item(i)

                            Call SplitStringByDelimiter(objZ.strStrings, strData, ",")

                            If CIntSafty(strData(6)) = intBuzaiID Then
                                objZ.blnSelect = True
                                intBefBuzaiBZID = objZ.intZumenID
                            End If
                            objZ = Nothing
                        Next i

                        flexPoint.Item(cnt, clngBuzaiNo2) = -1

                        If intBefBuzaiBZID - 1 <> WHOUSEID Then
                            If intBefBuzaiBZID > 0 Then
                                TabControl.SelectedIndex = intBefBuzaiBZID - 1
                                WHOUSEID = basFanPlanning.L_W.ZumenID - 1
                            End If
                        End If
                        ChangeMode((2))
                        Call leadMain(WHOUSEID).ForceRepaint()
                        Exit Function
                        '以下アスペクト
                    End If

                    ' Partner codes H, A, a, h, E, F and G, and own codes X and Y, end the call
                    ' with True. Unlike the entry end, the outputs keep the partner's ID instead
                    ' of 9999.
                    If flexPoint.Item(cnt, clngKaiten) = "H" Or _
                        flexPoint.Item(cnt, clngKaiten) = "A" Or _
                        flexPoint.Item(cnt, clngKaiten) = "a" Or _
                        flexPoint.Item(cnt, clngKaiten) = "h" Or _
                        flexPoint.Item(cnt, clngKaiten) = "E" Or _
                        flexPoint.Item(cnt, clngKaiten) = "F" Or _
                        flexPoint.Item(cnt, clngSyu) = "X" Or _
                        flexPoint.Item(cnt, clngSyu) = "Y" Or _
                        flexPoint.Item(cnt, clngKaiten) = "G" Then

                        If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                            flexPoint.Item(cnt, clngSakiZumenID) = strSyu

                            ' When the entry sub number is 2, the grid row directly below, cnt +
                            ' 1, is also labelled and stamped.
                            If intSubNo = 2 Then
                                flexPoint.Item(cnt + 1, clngSakiZumenID) = strSyu
                                flexPoint.Item(cnt + 1, clngBuzaiNo2) = intCnt
                                Call Set_HontaiID(intHontaiID, cnt + 1)
                            End If
                        End If

                        flexPoint.Item(cnt, clngBuzaiNo2) = intCnt
                        Call Set_HontaiID(intHontaiID, cnt)

                        ChkSetuzoku = True
                        Exit Function
                    End If

                    ' Partner "v" with SR "OA", and the same case with "SA" below, returns True
                    ' with the partner outputs. For START/END rows the SR test happens before SR
                    ' is overwritten with strSyu.
                    If flexPoint.Item(cnt, clngKaiten) = "v" And flexPoint.Item(cnt, clngSakiZumenID) = "OA" Then

                        If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                            flexPoint.Item(cnt, clngSakiZumenID) = strSyu

                            If intSubNo = 2 Then
                                flexPoint.Item(cnt + 1, clngSakiZumenID) = strSyu
                                flexPoint.Item(cnt + 1, clngBuzaiNo2) = intCnt
                                Call Set_HontaiID(intHontaiID, cnt + 1)
                            End If
                        End If

                        flexPoint.Item(cnt, clngBuzaiNo2) = intCnt
                        ChkSetuzoku = True
                        Exit Function
                    End If

                    If flexPoint.Item(cnt, clngKaiten) = "v" And flexPoint.Item(cnt, clngSakiZumenID) = "SA" Then

                        If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                            flexPoint.Item(cnt, clngSakiZumenID) = strSyu

                            If intSubNo = 2 Then
                                flexPoint.Item(cnt + 1, clngSakiZumenID) = strSyu
                                flexPoint.Item(cnt + 1, clngBuzaiNo2) = intCnt
                                Call Set_HontaiID(intHontaiID, cnt + 1)
                            End If
                        End If

                        flexPoint.Item(cnt, clngBuzaiNo2) = intCnt
                        ChkSetuzoku = True
                        Exit Function
                    End If

                    ' A check value of 0 means the other end had not been reached yet. START/END
                    ' rows are labelled and stamped, codes S, U, K, M and L only get Set_HontaiID,
                    ' and the call returns True with the partner outputs.
                    If flexPoint.Item(cnt, clngBuzaiNo2) = 0 Then

                        If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                            flexPoint.Item(cnt, clngSakiZumenID) = strSyu
                            flexPoint.Item(cnt, clngBuzaiNo2) = intCnt
                            Call Set_HontaiID(intHontaiID, cnt)

                            If intSubNo = 2 Then
                                flexPoint.Item(cnt + 1, clngSakiZumenID) = strSyu
                                flexPoint.Item(cnt + 1, clngBuzaiNo2) = intCnt
                                Call Set_HontaiID(intHontaiID, cnt + 1)
                            End If
                        ElseIf flexPoint.Item(cnt, clngSyu) = "S" Then
                            Call Set_HontaiID(intHontaiID, cnt)
                        ElseIf flexPoint.Item(cnt, clngSyu) = "U" Then
                            Call Set_HontaiID(intHontaiID, cnt)
                        ElseIf flexPoint.Item(cnt, clngSyu) = "K" Then
                            Call Set_HontaiID(intHontaiID, cnt)
                        ElseIf flexPoint.Item(cnt, clngSyu) = "M" Then
                            Call Set_HontaiID(intHontaiID, cnt)
                        ElseIf flexPoint.Item(cnt, clngSyu) = "L" Then
                            Call Set_HontaiID(intHontaiID, cnt)
                        End If

                        ChkSetuzoku = True
                        Exit Function
                    End If

                    ' The check column is non-zero here, holding an earlier intCnt or -1.
                    ' START/END rows are labelled and stamped again, and the listed codes get
                    ' Set_HontaiID.
                    If flexPoint.Item(cnt, clngSyu) = "START" Or flexPoint.Item(cnt, clngSyu) = "END" Then
                        flexPoint.Item(cnt, clngSakiZumenID) = strSyu
                        flexPoint.Item(cnt, clngBuzaiNo2) = intCnt
                        Call Set_HontaiID(intHontaiID, cnt)

                        If intSubNo = 2 Then
                            flexPoint.Item(cnt + 1, clngSakiZumenID) = strSyu
                            flexPoint.Item(cnt + 1, clngBuzaiNo2) = intCnt
                            Call Set_HontaiID(intHontaiID, cnt + 1)
                        End If

                        ' For a START/END row, partner codes "D", "V" and "v" replace the partner
                        ' ID with 9999 before returning True.
                        If flexPoint.Item(cnt, clngKaiten) = "D" Or flexPoint.Item(cnt, clngKaiten) = "V" Or flexPoint.Item(cnt, clngKaiten) = "v" Then
                            intSakiAiteID = 9999
                            ChkSetuzoku = True
                            Exit Function
                        End If

                    ElseIf flexPoint.Item(cnt, clngSyu) = "S" Then
                        Call Set_HontaiID(intHontaiID, cnt)
                    ElseIf flexPoint.Item(cnt, clngSyu) = "U" Then
                        Call Set_HontaiID(intHontaiID, cnt)
                    ElseIf flexPoint.Item(cnt, clngSyu) = "K" Then
                        Call Set_HontaiID(intHontaiID, cnt)
                    ElseIf flexPoint.Item(cnt, clngSyu) = "M" Then
                        Call Set_HontaiID(intHontaiID, cnt)
                    ElseIf flexPoint.Item(cnt, clngSyu) = "L" Then
                        Call Set_HontaiID(intHontaiID, cnt)
                    End If

                    ' Every other row returns True with the partner ID, sub number and size copied
                    ' out earlier, so the caller continues with that partner.
                    ChkSetuzoku = True
                    Exit Function

                End If
            End If

        Next cnt

    End Function

End Class
