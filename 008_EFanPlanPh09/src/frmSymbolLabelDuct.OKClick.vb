' For every checked row of flexKikiList, this handler builds one legend entry on the current
' drawing and records the row so matching duct plan figures get its symbol text. An entry is a
' framed group of text labels plus a symbol figure. Before building, it removes earlier legend
' figures (group numbers 1 to 399) from mcolZukeis, and all figures of one entry share a new
' lngGroopNo. Entries are laid out from (m2b(25), m2b(20)) in the direction set by optDirection_0
' and wrap at the main drawing's edges. Rows go to tblZukeiKigou as ZumenType 1 and, if the user
' agrees, are copied to ZumenType 2. frmMain is un-maximized and hidden during the work and
' restored at the end.
Imports EFanPlanPh09.basFanPlanning
Imports EFanPlanPh09.basCommon
Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form

    'UPGRADE_NOTE: cmdOK.Click イベントは cmdOK_Click メソッドと関連付けられました。 ヘルプ 'ｸﾘｯｸ発生によるｼﾝﾎﾞﾙ及び関連するラベルの作成 'をクリックしてください。
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim hinbanPN As String
        Dim addPN As String
        Dim c As Short
        Dim d As Integer
        Dim e As Integer
        Dim colX As Integer
        Dim colY As Integer
        Dim f As Zukei
        Dim blnerror As Boolean
        Dim W_sub As Integer

        Dim shtZumenIndex As Short
        Dim wG As String
        Dim i, j, k, l As Integer
        Dim ii As Integer
        Dim Dh As Integer
        Dim shtGazouIndex As Short
        Dim shtLoop As Short
        Dim shtLineCol As Short


        Dim x1 As Integer
        Dim y1 As Integer
        Dim x2 As Integer
        Dim y2 As Integer
        Dim flgHanrei As Short
        Dim flgAtukaiNet As Short
        Dim refG As Short
        Dim strSQLSave As String
        Dim intZumenCode As Short
        Dim RtnRD As Integer

        ' Zero-based index of the current drawing in frmMain.leadMain. That control's bitmap size
        ' scales several symbols, and its Width and Height bound the layout of the frames.
        shtZumenIndex = L_W.ZumenID - 1
        ' refG starts at 1 and is raised by one each time the layout step wraps to a new line or
        ' column.
        refG = 1
        Dim colKigou As Short
        Dim rowLast As Short = 0
        ' ii has two jobs. It first collects the highest legend group number already in
        ' mcolZukeis. It is then reset to 1 and becomes the group number of each new legend entry.
        ii = 0
        Dim SQL, sMsg As String
        Dim d2b As Integer
        Dim shtKikiRows As Short
        ' The count is taken once before the scan. mcolZukeis is indexed from 1, so items 1 to
        ' shtKikiRows are visited.
        shtKikiRows = mcolZukeis.Count
        '「ｼﾝﾎﾞﾙﾗﾍﾞﾙ作成」時の必須工程のチェック
        For c = 1 To shtKikiRows
            'UPGRADE_WARNING: オブジェクト mcolZukeis.Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
            f = CType(mcolZukeis.Item(c), Zukei)
            ' Only group numbers 1 to 399 count as legend groups. Group 0 and numbers of 400 and
            ' above are ignored here and are never removed by the loop below.
            If f.lngGroopNo > 0 And f.lngGroopNo < 400 Then
                '制約「確認...」は既に作成済み
                If f.lngGroopNo > ii Then
                    ' Keeps the largest group number seen. For example, groups 2, 5 and 3 leave ii
                    ' at 5.
                    ii = f.lngGroopNo
                End If
            End If
            'UPGRADE_NOTE: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
            f = Nothing
        Next
        ' After this increment ii is 1 when no legend group exists and 2 or more otherwise. Only
        ' the second case triggers the removal block.
        ii += 1
        If ii > 1 Then
            ' Tells the user that the existing symbol labels are discarded and rebuilt from the
            ' current settings. The box has only an OK button, so the removal always goes ahead.
            MsgBox("既にある「ｼﾝﾎﾞﾙﾗﾍﾞﾙ」を破棄し、設定内容で作成します。", MsgBoxStyle.OkOnly, "ｼﾝﾎﾞﾙﾗﾍﾞﾙ作成")

            ' From here until On Error GoTo 0, errors raised by UndoFileSet or by the removal loop
            ' are skipped and execution continues with the next statement.
            On Error Resume Next
            Call UndoFileSet()

' Each pass removes at most one legend figure and then rescans from item 1. Remove shifts the
' later items down, and the loop bound was fixed before the removal, so continuing the same For
' would skip items.
errDel:
            ' The count is read again on every pass because each removal shrinks the collection by
            ' one.
            shtKikiRows = mcolZukeis.Count
            For c = 1 To shtKikiRows
                'UPGRADE_WARNING: オブジェクト mcolZukeis.Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                f = CType(mcolZukeis.Item(c), Zukei)

                If f.lngGroopNo > 0 And f.lngGroopNo < 400 Then
                    ' Removes the matching figure by its position. The GoTo leaves the For with c
                    ' still holding that position, and the exit test below uses it.
                    mcolZukeis.Remove((c))
                    GoTo NextDelKey
                End If
                'UPGRADE_NOTE: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
                f = Nothing
            Next


NextDelKey:
            ' Exit test. A pass that finds nothing ends the For with c = Count + 1. Removing the
            ' last item also leaves c = Count + 1, because the count just fell by one and every
            ' earlier item was already checked. Example with 3 items: removing item 3 leaves Count
            ' 2 and c 3, so the loop ends; removing item 2 leaves c 2, so the scan restarts.
            If c = mcolZukeis.Count + 1 Then GoTo NextDelKey2
            GoTo errDel

NextDelKey2:

            ' Normal error handling is back in force for the rest of the routine, including the
            ' database work.
            On Error GoTo 0
            ii += 1
        End If

        ' Group numbers of the new legend entries start at 1 and grow by one for each handled row
        ' at the end of the row loop.
        ii = 1
        ' LayIni.Direction0 becomes 0 when optDirection_0 is checked and 1 otherwise. The Select
        ' Case after each frame reads it to choose how to step to the next entry position.
        If optDirection_0.Checked = True Then
            LayIni.Direction0 = 0 '北 上
        Else
            LayIni.Direction0 = 1 '西 左
        End If

        Dim DuctPlanOutputKeys As String = ""
        Dim Flag_DuctPlanOutput As Short = 0
        ' The question asks whether the settings should also be applied to the customer plan
        ' drawing. It lists what would be carried over: the symbol codes and the states of three
        ' check boxes.
        DuctPlanOutputKeys = "客先用プラン図にも設定内容を反映しますか？" & vbCrLf &
                            "※「はい」にした場合 以下の内容が客先用プラン図に反映されます。" & vbCrLf &
                            "　・ シンボル記号" & vbCrLf &
                            "　・「□凡例ラベルを 別紙一覧表として作成する」のﾁｪｯｸ状態" & vbCrLf &
                            "　・「□凡例に風量設定を表示する」のﾁｪｯｸ状態" & vbCrLf &
                            "　・「□壁設置シンボルの屋外フード色情報を表示する」のﾁｪｯｸ状態"
        ' Answering Yes sets Flag_DuctPlanOutput. Every tblZukeiKigou delete and insert below then
        ' runs a second time with ZumenType 2.
        If MsgBox(DuctPlanOutputKeys, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "シンボル記号設定の流用") = MsgBoxResult.Yes Then
            Flag_DuctPlanOutput = 1
        End If
        ' shtLineCol holds the ZumenType written to tblZukeiKigou. It is 1 except briefly inside
        ' the Flag_DuctPlanOutput blocks, which set it to 2 and straight back. The inserts in the
        ' row loop rely on it being 1 again.
        shtLineCol = 1
        ' Deletes all earlier rows of this drawing for ZumenType 1, including the settings rows
        ' with code 9999. The loop and the tail then insert a fresh set, so entries for rows that
        ' are no longer checked do not remain.
        gcmd.CommandText = "DELETE from tblZukeiKigou  WHERE ZumenID=" & L_W.ZumenID & _
                            " AND ZumenType=" & shtLineCol
        gcmd.ExecuteNonQuery()

        '客先用プラン図を同時更新する場合
        If Flag_DuctPlanOutput = 1 Then
            ' Same delete for ZumenType 2, done only when the user chose to update the customer
            ' plan drawing too.
            shtLineCol = 2
            gcmd.CommandText = "DELETE from tblZukeiKigou  WHERE ZumenID=" & L_W.ZumenID & _
                                " AND ZumenType=" & shtLineCol
            gcmd.ExecuteNonQuery()
            shtLineCol = 1
        End If

        Dim blnWMax As Boolean
        blnWMax = False
        ' A maximized frmMain is set to Normal and hidden while the entries are built. blnWMax
        ' remembers this, so the end of the routine maximizes and shows it again. A form that was
        ' not maximized is left as it is.
        If frmMain.WindowState = FormWindowState.Maximized Then
            frmMain.WindowState = FormWindowState.Normal
            frmMain.Hide()
            blnWMax = True
        End If
        ' d and e are the x and y of the next legend frame's corner, starting at m2b(25) and
        ' m2b(20). The layout step after each frame moves them, and every label and symbol of an
        ' entry is positioned relative to them.
        d = m2b(25)
        If LayIni.Hanrei1 = 0 Then
            e = m2b(20)
        Else
            e = m2b(20)
        End If

        Dim shtTenkeiRows As Short
        shtLoop = 0

        ' Before symbols are reassigned, every ungrouped (group 0) duct plan figure has strKigou
        ' emptied, except types 34 and 35. A figure that matches no checked row therefore loses
        ' its old symbol text.
        shtTenkeiRows = mcolZukeisDuctPlan.Count
        For shtLoop = 1 To shtTenkeiRows
            'UPGRADE_WARNING: オブジェクト mcolZukeisDuctPlan.Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
            f = CType(mcolZukeisDuctPlan.Item(shtLoop), Zukei)
            If f.lngGroopNo = 0 Then
                If f.intType = 34 Or f.intType = 35 Then
                Else
                    f.strKigou = ""
                End If
            End If
            'UPGRADE_NOTE: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
            f = Nothing
        Next

        ' The picture control is only hidden. Its Bitmap, BitmapWidth and BitmapHeight are still
        ' read for each row below.
        leadPicturePaste.Visible = False

        ' Row 0 is selected first. Each handled row then becomes flexKikiList.Row, so every
        ' Item(flexKikiList.Row, ...) read in that iteration refers to it.
        flexKikiList.Row = 0
        For c = 1 To flexKikiList.Rows.Count - 1
            ' A row is handled only when column 7 is checked and column 13 is not -1. Checked rows
            ' with -1 and all unchecked rows add nothing and do not advance the group number.
            If flexKikiList.GetCellCheck(CInt(c), 7) = C1.Win.C1FlexGrid.CheckEnum.Checked And flexKikiList.Item(c, 13) <> -1 Then
                flexKikiList.Row = c
                flexKikiList.Focus()
                ' k and l are the picture's height and width fitted to LayIni.Pict on the longer
                ' side. The scaled side is rounded by CInt before m2b. With no bitmap (Bitmap = 0)
                ' k is 0 and l keeps its previous value.
                If (leadPicturePaste.Bitmap = 0) Then
                    k = 0
                Else
                    ' Taller than wide: the height gets the full Pict. For example, a 100 by 200
                    ' bitmap with Pict 10 gives l = m2b(CInt(10 × 100 / 200)) = m2b(5) and k =
                    ' m2b(10). A wider bitmap swaps the roles.
                    If (leadPicturePaste.BitmapWidth() < leadPicturePaste.BitmapHeight()) Then
                        l = m2b(CInt(LayIni.Pict * leadPicturePaste.BitmapWidth() / leadPicturePaste.BitmapHeight())) '幅優先
                        k = m2b(LayIni.Pict)
                    Else
                        l = m2b(LayIni.Pict)
                        k = m2b(CInt(LayIni.Pict * leadPicturePaste.BitmapHeight() / leadPicturePaste.BitmapWidth())) '幅優先
                    End If
                End If
                ' The first label is lblLabel with trailing spaces removed. Leading spaces are
                ' kept, unlike the Trim used for the other labels.
                wG = RTrim(lblLabel.Text)


                strSQLSave = ""
                Dim LabelFontSizeW As Integer
                'UPGRADE_WARNING: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
                f = New Zukei
                f.intType = 26
                ' LabelFontSizeW is the font size given to GetTextWidth and GetTextHeight. It is
                ' also the gap in the frame height and in the layout step. The value it holds
                ' after the last label of an entry is the gap used when stepping to the next
                ' frame.
                LabelFontSizeW = 3 '++2014.07.30 CUT
                f.intType = 26
                ' The first label sits c2bX(5) right of the frame corner. Its y is e + k + 3 -
                ' c2bY(5), so it lies below the picture height k.
                f.lngValue1 = d + c2bX(5)
                f.lngValue2 = e + k + LabelFontSizeW - c2bY(5)
                '※ Order を考慮したWidth計算
                f.lngValue5 = GetTextWidth(wG, LabelFontSizeW)
                Dh = f.lngValue5
                If f.lngValue5 < l Then
                    j = l + (LabelFontSizeW * 2)
                Else
                    j = f.lngValue5 + (LabelFontSizeW * 4)
                End If
                ' The frame width j is 210 for every entry. It is used for the box added after the
                ' labels and for the wrap tests of the layout step.
                j = 210
                f.lngValue6 = GetTextHeight(wG, LabelFontSizeW)
                ' Frame height: label y + label height - e + 2 gaps. This equals k + 3 - c2bY(5) +
                ' text height + 6, so it does not depend on where the frame is. With k = 40 and a
                ' text height of 12, i = 61 - c2bY(5).
                i = f.lngValue2 + f.lngValue6 - e + (LabelFontSizeW * 2)
                ' For text labels, lngValue7 carries the same value as LabelFontSizeW: 3 here, and
                ' 4 for the name label further down.
                f.lngValue7 = 3
                f.sngValue9 = 1 '+++2014.05.07
                f.strStrings = wG
                ' Every figure of this entry gets group ii. On a later run, the removal at the top
                ' finds the whole entry by this number.
                f.lngGroopNo = ii
                'UPGRADE_WARNING: オブジェクト f の既定プロパティを解決できませんでした。 ヘルプ 'をクリックしてください。
                mcolZukeis.Add(f)
                'UPGRADE_NOTE: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
                f = Nothing
                strSQLSave = ""

                ' Second label: lblKokei trimmed, placed c2bX(48) right and c2bY(5) down from the
                ' frame corner. Its size does not enter the frame height i.
                wG = Trim(lblKokei.Text)
                f = New Zukei
                f.intType = 26
                LabelFontSizeW = 3 '++2014.07.30 CUT
                f.intType = 26
                ' The x offset of 48 places this label well right of the first one, which starts
                ' at offset 5.
                f.lngValue1 = d + c2bX(48)
                f.lngValue2 = e + c2bY(5)
                f.lngValue5 = GetTextWidth(wG, LabelFontSizeW)
                f.lngValue6 = GetTextHeight(wG, LabelFontSizeW)
                f.lngValue7 = 3
                f.sngValue9 = 1 '+++2014.05.07
                f.strStrings = wG
                f.lngGroopNo = ii
                'UPGRADE_WARNING: オブジェクト f の既定プロパティを解決できませんでした。 ヘルプ 'をクリックしてください。
                mcolZukeis.Add(f)
                'UPGRADE_NOTE: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
                f = Nothing

                Dim sizeMsize, SizeMsize2 As String
                Dim shtFan As Short
                Dim wStr() As String

                Dim hinbanEleFanPriceName, hinbanEleFanPriceName2 As String
                Dim hinbanEleFanPrice As Double
                Dim PriceName, SizeName, FanHinban, Hantei As String
                Dim shtLoop2 As Short
                Dim ElecWKey2 As String
                Dim NoteC As String
                Dim ShuUmu, dpn, MainSW As String
                Dim selfShomei As Boolean
                Dim Made As Double
                Dim Nenzou As Integer
                Dim InStrKoushiki As String
                Dim wholeCapa As Integer

                Dim shtLineCol2, TenkaiType As Short
                Dim wStrKaku As Double
                Dim w_wStrKaku As String
                Dim shtLoop3, NowKaku As Short
                Dim wStrKaku_Order() As String
                Dim aryName() As String
                Dim aryName2 As String
                Dim Outer_W, Outer_W2, Outer_D, Outer_D2, Bunkatu_Mark As Short
                Dim StrByline, addName As String
                Dim addSize As String
                Dim addName1 As String
                Dim intPower As Double
                Dim getDirection As Boolean
                Dim Ret As String
                Dim PriceCount As Short
                Dim intSYUBYOU01, intSKOJI01, intMODELNO01, intJYUTENSO01, wstr4 As String
                Dim strZOKUSEI1 As String
                Dim PropCount, C_Count As Short
                Dim Find_Senkei As Short
                'UPGRADE_WARNING: Dispose は、すべての参照がクリアされている場合にガベージ コレクションの余裕期間内に Visual Basic によって必ずしも呼び出されません。 ヘルプ 'をクリックしてください。
                Dim sFondt As Font
                Dim linHeightBefore As Integer
                Dim TopPoint As POINT
                Dim OrgSize As Integer
                Dim SelDrawSize As Short
                Dim shtSymbolType As Short
                ' Without a pasted bitmap, the symbol and the name labels are skipped. The entry
                ' then holds only the two labels above and the frame.
                If (leadPicturePaste.Bitmap = 0) Then
                Else
                    ' colKigou = 2 sets the base symbol sizes below: m2b(2.5 × colKigou) = m2b(5)
                    ' and m2b(5 × colKigou) = m2b(10). The grille name code later reuses colKigou,
                    ' but only after all size uses, and it is reset here for the next row.
                    colKigou = 2
                    'UPGRADE_NOTE: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
                    f = New Zukei
                    'UPGRADE_WARNING: オブジェクト flexKikiList().Item(flexKikiList.Row, 19) のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                    shtSymbolType = CShort(flexKikiList.Item(flexKikiList.Row, 19))

                    ' Select Case True takes the first case whose test is true, so the order
                    ' matters. Column 23 = "SW" is tested first, and its case is empty. Such a row
                    ' adds a figure with only its group and leadLoad set, even when column 24
                    ' names a duct.
                    Select Case True
                        'UPGRADE_WARNING: オブジェクト flexKikiList().Item(flexKikiList.Row, 23) のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                        Case flexKikiList.Item(flexKikiList.Row, 23) = "SW"
                        'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                        Case flexKikiList.Item(flexKikiList.Row, 24) = "ﾀﾞｸﾄ"
                            ' Duct row: a type 43 figure drawn as a level segment from d +
                            ' c2bX(15) to d + c2bX(40) at y = e + c2bY(15). Both end pairs
                            ' (lngValue3/4 and lngValue5/6) hold the same end point.
                            f.intType = 43
                            f.lngValue1 = d + c2bX(15)
                            f.lngValue2 = e + c2bY(15)
                            f.lngValue5 = d + c2bX(40) '作成後にサイズを変更するのと同等の処理
                            f.lngValue6 = f.lngValue2 '作成後にサイズを変更するのと同等の処理
                            f.lngValue3 = f.lngValue5
                            f.lngValue4 = f.lngValue6
                            ' Template for the duct figure's field string. Fields 2, 3, 4 and 7
                            ' are replaced from column 23 below; the other fields stay as written
                            ' here.
                            wG = "1,R,50,50φ,Duct50,5,36,D0"
                            Dim SizeAryName() As String = New String() {}
                            Dim aSizeA As String
                            Dim aSizeB As String
                            Dim aSizeBDim As Short
                            Dim intDuctCount As Short
                            Dim intSizeD As Short
                            aSizeA = flexKikiList.Item(flexKikiList.Row, 23)
                            aSizeB = ""
                            aSizeBDim = 0
                            intDuctCount = 0
                            ' Column 23 must hold a prefix and a diameter joined by "-", such as
                            ' "G-100". Without a "-" there is no element 1 for the next lines. The
                            ' prefix goes to aSizeB and the number to aSizeBDim.
                            SizeAryName = aSizeA.Split("-")
                            aSizeB = SizeAryName(0)
                            aSizeBDim = CIntSafty(SizeAryName(1))
                            ' SizeAryName is refilled from the template, and RtnRD gets its field
                            ' count, which bounds the rebuild loop. For example, column 23 "G-100"
                            ' gives "1,R,100,100φ,Duct100,5,36,G".
                            RtnRD = SplitStringByDelimiter(wG, SizeAryName, ",")
                            ' Field 2 gets the bare diameter, field 3 the diameter with φ, field 4
                            ' "Duct" plus the diameter, and field 7 the prefix from column 23.
                            SizeAryName(2) = aSizeBDim
                            SizeAryName(3) = CStr(aSizeBDim) + "φ"
                            SizeAryName(4) = "Duct" & CStr(aSizeBDim)
                            SizeAryName(7) = aSizeB
                            'FlexGridへの表示．
                            f.strStrings = ""
                            ' The fields are joined back with commas, with none after the last
                            ' field.
                            For intDuctCount = 0 To RtnRD - 1
                                f.strStrings = f.strStrings & SizeAryName(intDuctCount)
                                If Not intDuctCount = RtnRD - 1 Then
                                    f.strStrings = f.strStrings & ","
                                End If
                            Next

                            ' lngValue7 follows the diameter: 50 gives 4, 75 gives 22, 100 gives
                            ' 5, 125 gives 6, 150 gives 7, 200 gives 8, 250 gives 9, 300 gives 10,
                            ' 350 gives 11 and 999 gives 12. Any other diameter leaves lngValue7
                            ' unchanged.
                            Select Case True
                                Case aSizeBDim <= 150
                                    Select Case aSizeBDim
                                        Case 50
                                            f.lngValue7 = 4
                                        Case 75
                                            f.lngValue7 = 22
                                        Case 100
                                            f.lngValue7 = 5
                                        Case 125
                                            f.lngValue7 = 6
                                        Case 150
                                            f.lngValue7 = 7
                                    End Select
                                Case aSizeBDim <= 250
                                    Select Case aSizeBDim
                                        Case 200
                                            f.lngValue7 = 8
                                        Case 250
                                            f.lngValue7 = 9
                                    End Select
                                Case Else
                                    Select Case aSizeBDim
                                        Case 300
                                            f.lngValue7 = 10
                                        Case 350
                                            f.lngValue7 = 11
                                        Case 999
                                            f.lngValue7 = 12
                                    End Select

                            End Select
                        'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                        Case flexKikiList.Item(flexKikiList.Row, 24) = "排気ﾀﾞｸﾄ" Or flexKikiList.Item(flexKikiList.Row, 24) = "給気ﾀﾞｸﾄ" Or flexKikiList.Item(flexKikiList.Row, 24) = "ﾀﾞｸﾄ(その他)"
                            ' Exhaust, supply and other duct rows build the same segment and the
                            ' same diameter codes as the plain duct case. Only the template string
                            ' differs.
                            f.intType = 43
                            f.lngValue1 = d + c2bX(15)
                            f.lngValue2 = e + c2bY(15)
                            f.lngValue5 = d + c2bX(40) '作成後にサイズを変更するのと同等の処理
                            f.lngValue6 = f.lngValue2 '作成後にサイズを変更するのと同等の処理
                            f.lngValue3 = f.lngValue5
                            f.lngValue4 = f.lngValue6
                            wG = "1,R,50,50φ,Duct50,5,36,C0"
                            Dim SizeAryName() As String = New String() {}
                            Dim aSizeA As String
                            Dim aSizeB As String
                            Dim aSizeBDim As Short
                            Dim intDuctCount As Short
                            Dim intSizeD As Short
                            aSizeA = flexKikiList.Item(flexKikiList.Row, 23)
                            aSizeB = ""
                            aSizeBDim = 0
                            intDuctCount = 0
                            SizeAryName = aSizeA.Split("-")
                            aSizeB = SizeAryName(0)
                            aSizeBDim = CIntSafty(SizeAryName(1))
                            RtnRD = SplitStringByDelimiter(wG, SizeAryName, ",")
                            SizeAryName(2) = aSizeBDim
                            SizeAryName(3) = CStr(aSizeBDim) + "φ"
                            SizeAryName(4) = "Duct" & CStr(aSizeBDim)
                            SizeAryName(7) = aSizeB
                            'FlexGridへの表示．
                            f.strStrings = ""
                            For intDuctCount = 0 To RtnRD - 1
                                f.strStrings = f.strStrings & SizeAryName(intDuctCount)
                                If Not intDuctCount = RtnRD - 1 Then
                                    f.strStrings = f.strStrings & ","
                                End If
                            Next

                            Select Case True
                                Case aSizeBDim <= 150
                                    Select Case aSizeBDim
                                        Case 50
                                            f.lngValue7 = 4
                                        Case 75 ''++2014.08.19
                                            f.lngValue7 = 22
                                        Case 100
                                            f.lngValue7 = 5
                                        Case 125
                                            f.lngValue7 = 6
                                        Case 150
                                            f.lngValue7 = 7
                                    End Select
                                Case aSizeBDim <= 250
                                    Select Case aSizeBDim
                                        Case 200
                                            f.lngValue7 = 8
                                        Case 250
                                            f.lngValue7 = 9
                                    End Select
                                Case Else
                                    Select Case aSizeBDim
                                        Case 300
                                            f.lngValue7 = 10
                                        Case 350
                                            f.lngValue7 = 11
                                        Case 999   '++2014.11.18
                                            f.lngValue7 = 12
                                    End Select

                            End Select
                        Case Else
                            'UPGRADE_WARNING: オブジェクト flexKikiList().Item(flexKikiList.Row, 19) のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                            f.intType = shtSymbolType
                            ' Other symbols start at d + c2bX(35), e + c2bY(15). Two If chains
                            ' then set lngValue5 and lngValue6, and single Ifs after them override
                            ' values for particular types. The last assignment in this order
                            ' decides the final value.
                            f.lngValue1 = d + c2bX(35)
                            f.lngValue2 = e + c2bY(15)
                            ' For the listed unit, hood, fitting and outlet types, the size
                            ' follows the main drawing's bitmap. Its width-to-height ratio is
                            ' compared with 1.4142857, and the size is scaled from the height or
                            ' from the width accordingly.
                            If f.intType = 27 Or f.intType = 42 Or f.intType = 29 Or f.intType = 30 Or f.intType = 31 Or f.intType = 32 _
                                Or f.intType = 54 Or f.intType = 34 Or f.intType = 35 _
                            Or f.intType = 36 Or f.intType = 37 Or f.intType = 38 Or f.intType = 39 Or f.intType = 40 Or f.intType = 41 Or f.intType = 33 _
                            Or f.intType = 59 Or f.intType = 61 Or f.intType = 63 Then
                                ' Example: a bitmap 2000 wide and 1000 high has ratio 2, which is
                                ' not below the threshold, so the width-based formula is used.
                                If ((frmMain.leadMain(shtZumenIndex).BitmapWidth / frmMain.leadMain(shtZumenIndex).BitmapHeight) < 1.4142857142857144) Then
                                    f.lngValue5 = m2b((6 * (frmMain.leadMain(shtZumenIndex).BitmapHeight / 3.9375) / 189))
                                Else
                                    f.lngValue5 = m2b((6 * (frmMain.leadMain(shtZumenIndex).BitmapWidth / 3.9375) / 267.3))
                                End If
                                ' The size from the drawing is never allowed below m2b(5), however
                                ' small the bitmap is.
                                If f.lngValue5 < m2b(5) Then
                                    f.lngValue5 = m2b(5)
                                End If
                            ElseIf f.intType = 55 Or f.intType = 56 Then
                                f.lngValue5 = m2b(4)
                                f.lngValue7 = f.lngValue5
                                f.lngValue3 = f.lngValue5
                                f.lngValue2 = f.lngValue2 + m2b(3)
                            ElseIf f.intType = 57 Then
                                ' Type 57 has lngValue5 three times lngValue7 (3 × m2b(4) against
                                ' m2b(4)) and moves m2b(3) right.
                                f.lngValue5 = m2b(4) * 3
                                f.lngValue7 = m2b(4)
                                f.lngValue1 = f.lngValue1 + m2b(3)
                            ElseIf f.intType = 14 Or f.intType = 15 Or f.intType = 16 Then
                                f.lngValue5 = m2b(4)
                            Else
                                f.lngValue5 = m2b(6)
                            End If
                            ' The second chain sets lngValue6: 0 for the listed types and 90 for
                            ' any type not named in it. Types 19, 20 and 47 get lngValue6 equal to
                            ' lngValue5 and move m2b(3) up and left. Types 22 and 23 have their
                            ' own adjustments.
                            If f.intType = 14 Or f.intType = 15 Or f.intType = 16 _
                                Or f.intType = 27 Or f.intType = 42 Or f.intType = 29 Or f.intType = 30 Or f.intType = 31 Or f.intType = 32 _
                                Or f.intType = 54 Or f.intType = 34 Or f.intType = 35 _
                                Or f.intType = 36 Or f.intType = 37 Or f.intType = 38 Or f.intType = 39 Or f.intType = 40 Or f.intType = 41 Or f.intType = 33 _
                                Or f.intType = 59 Or f.intType = 61 Or f.intType = 63 Then
                                f.lngValue6 = 0
                            ElseIf f.intType = 19 Then
                                ' Types 19, 20 and 21 are enlarged by 1.2, so a size of m2b(6)
                                ' becomes m2b(6) × 1.2. Type 47 keeps its size.
                                f.lngValue5 = f.lngValue5 * 1.2
                                f.lngValue6 = f.lngValue5
                                f.lngValue1 = f.lngValue1 - m2b(3)
                                f.lngValue2 = f.lngValue2 - m2b(3)
                            ElseIf f.intType = 20 Then
                                f.lngValue5 = f.lngValue5 * 1.2
                                f.lngValue6 = f.lngValue5
                                f.lngValue1 = f.lngValue1 - m2b(3)
                                f.lngValue2 = f.lngValue2 - m2b(3)
                            ElseIf f.intType = 47 Then 'Grille画像をそのまま入れる
                                f.lngValue5 = f.lngValue5
                                f.lngValue6 = f.lngValue5
                                f.lngValue1 = f.lngValue1 - m2b(3)
                                f.lngValue2 = f.lngValue2 - m2b(3)
                            ElseIf f.intType = 21 Then
                                f.lngValue5 = f.lngValue5 * 1.2
                                f.lngValue6 = 0
                            ElseIf f.intType = 22 Then
                                f.lngValue5 = m2b(4)
                                f.lngValue6 = 0
                            ElseIf f.intType = 23 Then
                                f.lngValue2 = f.lngValue2 - m2b(2)
                                f.lngValue6 = 0
                            Else
                                f.lngValue6 = 90
                            End If
                            ' These Ifs run after both chains and override them. For example, type
                            ' 29 leaves the chains with a drawing-based size and lngValue6 = 0 and
                            ' ends here with m2b(5) and 90.
                            If f.intType = 29 Or f.intType = 30 Then
                                f.lngValue5 = m2b(2.5 * colKigou)
                                f.lngValue6 = 90
                            End If
                            ' Types 32 and 54 take the color MstrColorName_B, type 33 takes
                            ' MstrColorName_C, and type 48 none. All four get m2b(6) and 270.
                            If f.intType = 32 Then
                                f.lngValue5 = m2b(6)
                                f.lngValue6 = 270
                                f.strColorCodeName = MstrColorName_B
                            End If
                            If f.intType = 33 Then
                                f.lngValue5 = m2b(6)
                                f.lngValue6 = 270
                                f.strColorCodeName = MstrColorName_C
                            End If
                            If f.intType = 54 Then
                                f.lngValue5 = m2b(6)
                                f.lngValue6 = 270
                                f.strColorCodeName = MstrColorName_B
                            End If
                            If f.intType = 48 Then
                                f.lngValue5 = m2b(6)
                                f.lngValue6 = 270
                            End If
                            If f.intType = 55 Or f.intType = 56 Then
                                f.lngValue6 = 0
                            End If
                            If f.intType = 57 Then
                                f.lngValue6 = 0
                            End If
                            ' Main unit (type 27): its size comes from tbl_Hontai rows for the
                            ' main part number of column 25. Single quotes are doubled for the SQL
                            ' literal. Each returned row applies the rules again, so with several
                            ' rows the last one decides.
                            If f.intType = 27 Then
                                Dim productialSizeD As Short = 0
                                Dim productialSizeW As Short = 0
                                Dim productialBathSizeW As Short = 0
                                Dim productialBathSizeD As Short = 0
                                Dim productialSizeWSum As Short = 0
                                Dim productialSizeDSum As Short = 0
                                Dim shtRet As Short = 0
                                'UPGRADE_WARNING: オブジェクト flexKikiList().Item(flexKikiList.Row, 25) のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                                SizeMsize = Trim(flexKikiList.Item(flexKikiList.Row, 25))
                                hinbanPN = GetMainPN(SizeMsize)
                                gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(hinbanPN, "'", "''") & "' Order by MainPN"
                                gdbRDMst = gcmdMst.ExecuteReader
                                Do While gdbRDMst.Read
                                    If f.intType = 6 Or f.intType = 9 Or f.intType = 5 Then
                                        '有孔換気口の場合は「SizeD」＆「SizeW」はセットされない。
                                    Else
                                        ' A NULL SizeD or SizeW keeps the variable's earlier
                                        ' value, which is 0 from its declaration on the first row.
                                        If Not IsDBNull(gdbRDMst.Item("SizeD")) Then    'Oracle NULLはTrue
                                            productialSizeD = CInt(gdbRDMst.Item("SizeD"))
                                        End If
                                        If Not IsDBNull(gdbRDMst.Item("SizeW")) Then    'Oracle NULLはTrue
                                            productialSizeW = CInt(gdbRDMst.Item("SizeW"))
                                        End If
                                    End If
                                    ' With no depth the symbol is m2b(5), or m2b(10) when
                                    ' IsRoofUnit returns 1 for the row's KikiFlg_N.
                                    If productialSizeD = 0 Then
                                        f.lngValue5 = m2b(2.5 * colKigou)
                                        'UPGRADE_WARNING: オブジェクト gdbRDMst().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                                        shtRet = IsRoofUnit(CLngSafty(gdbRDMst.Item("KikiFlg_N")))
                                        If shtRet = 1 Then
                                            f.lngValue5 = m2b(5 * colKigou)
                                        End If
                                    Else
                                        ' Otherwise the longer side gets m2b(10) and the other
                                        ' side keeps the product's ratio. For example, SizeW 600
                                        ' and SizeD 300 give lngValue5 = m2b(10) and lngValue7 =
                                        ' m2b(10) × 0.5.
                                        If productialSizeD > productialSizeW Then
                                            '--- LWにあわない場合 90°回転をセットする（回転軸は LenW の半分の点（LWの原点x1,y1点から）
                                            f.lngValue7 = m2b(5 * colKigou)
                                            f.lngValue5 = f.lngValue7 * (productialSizeW / productialSizeD)
                                        Else
                                            f.lngValue5 = m2b(5 * colKigou)
                                            f.lngValue7 = f.lngValue5 * (productialSizeD / productialSizeW)
                                        End If
                                        'UPGRADE_WARNING: オブジェクト gdbRDMst.Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                                        If IsDBNull(gdbRDMst.Item("Bath_SizeW")) = False Then    'Oracle NULLはTrue
                                            'UPGRADE_WARNING: オブジェクト gdbRDMst().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                                            productialBathSizeW = CInt(gdbRDMst.Item("Bath_SizeW"))
                                        End If
                                        'UPGRADE_WARNING: オブジェクト gdbRDMst().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                                        If IsDBNull(gdbRDMst.Item("Bath_SizeD")) = False Then    'Oracle NULLはTrue
                                            'UPGRADE_WARNING: オブジェクト gdbRDMst().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                                            productialBathSizeD = CInt(gdbRDMst.Item("Bath_SizeD"))
                                        End If
                                        ' With a bath depth, the m2b(10) length is split by depth
                                        ' between the main part (lngValue5) and the bath part
                                        ' (lngValue3). SizeD 300 and Bath_SizeD 100 give a sum of
                                        ' 400, so lngValue5 = 0.75 × m2b(10) and lngValue3 = 0.25
                                        ' × m2b(10). Each part's other side then follows its own
                                        ' depth-to-width ratio, and x moves 10 left.
                                        If productialBathSizeD <> 0 Then
                                            productialSizeDSum = CInt(productialSizeD + productialBathSizeD)
                                            f.lngValue5 = CInt(m2b(5 * colKigou) * (CInt(productialSizeD) / CInt(productialSizeDSum)))
                                            f.lngValue7 = CInt(f.lngValue5 * (CInt(productialSizeD) / CInt(productialSizeW)))
                                            f.lngValue3 = CInt(m2b(5 * colKigou) * (CInt(productialBathSizeD) / CInt(productialSizeDSum)))
                                            f.lngValue4 = CInt(f.lngValue3 * (CInt(productialBathSizeD) / CInt(productialBathSizeW)))
                                            'Bath側の座標変換
                                            f.lngValue1 = f.lngValue1 - 10
                                        End If
                                    End If
                                    ' When IsKityou_Ten_New returns 1, the back size is 1.5 ×
                                    ' SizeD. lngValue5 then becomes two thirds of m2b(10): SizeD
                                    ' 300 gives 450 and a ratio of 300/450. lngValue7 follows the
                                    ' depth-to-width ratio, and y moves 5 down.
                                    If IsKityou_Ten_New(GetKikiFlg_N(hinbanPN)) = 1 Then
                                        Dim productialBackSizeW As Integer = 0
                                        'UPGRADE_WARNING: キャスト をチェックしてください。: 端数処理の問題の可能性があります。 ヘルプ 'をクリックしてください。
                                        productialBackSizeW = CInt(productialSizeD + productialSizeD / 2)
                                        'UPGRADE_WARNING: キャスト をチェックしてください。: 端数処理の問題の可能性があります。 ヘルプ 'をクリックしてください。
                                        f.lngValue5 = CInt(m2b(5 * colKigou) * (CInt(productialSizeD) / CInt(productialBackSizeW)))
                                        f.lngValue7 = CInt(f.lngValue5 * (CInt(productialSizeD) / CInt(productialSizeW)))
                                        f.lngValue2 = f.lngValue2 + 5         '架台のある表示の高さ分
                                    End If
                                    ' For IsAirRAC units, lngValue3 and lngValue4 end as 1 and 8.
                                    ' The width-based values computed first are replaced.
                                    If IsAirRAC(GetKikiFlg_N(hinbanPN)) = 1 Then
                                        f.lngValue3 = CInt(f.lngValue5 * (50 / productialSizeW))
                                        f.lngValue4 = CInt(f.lngValue5 * (200 / productialSizeW))
                                        f.lngValue3 = 1
                                        f.lngValue4 = 8
                                    End If

                                Loop
                                ' The reader is closed before the PAC query reuses gdbRDMst and
                                ' gcmdMst.
                                gdbRDMst.Close()
                                ' PAC units then take their size from the first tbl_Hontai_PAC row
                                ' for the part number. The same longer-side rule applies, scaled
                                ' by 0.8, and this replaces the sizes from tbl_Hontai.
                                If IsPAC(GetKikiFlg_N(hinbanPN)) = 1 Then
                                    Dim PAC_WIND As Short = 0
                                    gcmdMst.CommandText = "select * from tbl_Hontai_PAC WHERE Hinban='" & Replace(hinbanPN, "'", "''") & "' Order by Hinban"
                                    gdbRDMst = gcmdMst.ExecuteReader
                                    Do While gdbRDMst.Read
                                        'UPGRADE_WARNING: オブジェクト gdbRDMst().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                        SizeMsize = gdbRDMst.Item("SizeW").ToString
                                        productialSizeW = CIntSafty(SizeMsize)
                                        'UPGRADE_WARNING: オブジェクト gdbRDMst().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                        SizeMsize = gdbRDMst.Item("SizeD").ToString
                                        productialSizeD = CIntSafty(SizeMsize)
                                        ' With no depth both sides are m2b(5) before scaling.
                                        ' SizeW 400 and SizeD 200 give lngValue5 = 0.8 × m2b(10)
                                        ' and lngValue7 = 0.4 × m2b(10) after the 0.8 scale.
                                        If productialSizeD = 0 Then
                                            f.lngValue5 = m2b(2.5 * colKigou)
                                            f.lngValue7 = m2b(2.5 * colKigou)
                                        ElseIf productialSizeD > productialSizeW Then
                                            '--- LWにあわない場合 90°回転をセットする（回転軸は LenW の半分の点（LWの原点x1,y1点から）
                                            f.lngValue7 = m2b(5 * colKigou)
                                            f.lngValue5 = f.lngValue7 * (productialSizeW / productialSizeD)
                                        Else
                                            f.lngValue5 = m2b(5 * colKigou)
                                            f.lngValue7 = f.lngValue5 * (productialSizeD / productialSizeW)
                                        End If
                                        ' CInt rounds the scaled sizes to whole units. lngValue3
                                        ' and lngValue4 then end as 1 and 8, as for IsAirRAC
                                        ' units.
                                        f.lngValue5 = CInt(f.lngValue5 * 0.8)
                                        f.lngValue7 = CInt(f.lngValue7 * 0.8)
                                        'UPGRADE_WARNING: オブジェクト gdbRDMst().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                        SizeMsize = gdbRDMst.Item("PAC_WIND").ToString
                                        PAC_WIND = CIntSafty(SizeMsize)
                                        f.lngValue3 = CInt(f.lngValue5 * (50 / productialSizeW))
                                        f.lngValue4 = CInt(f.lngValue5 * (200 / productialSizeW))
                                        f.lngValue3 = 1
                                        f.lngValue4 = 8
                                        Exit Do
                                    Loop
                                    gdbRDMst.Close()
                                End If
                            End If
                            ' Silence box (type 59): only the first tbl_SilenceBOX row for column
                            ' 25's main part number is read. The longer-side rule is scaled by
                            ' 0.7, and x moves c2bX(4) right. With no depth, only lngValue5 =
                            ' m2b(5) is set.
                            If f.intType = 59 Then 'Silence Box
                                Dim productialSizeD As Short = 0
                                Dim productialSizeW As Short = 0
                                SizeMsize = Trim(flexKikiList.Item(flexKikiList.Row, 25))
                                addPN = GetMainPN(SizeMsize)

                                gcmdMst.CommandText = "select * from tbl_SilenceBOX WHERE MainPN_SBOX='" & Replace(addPN, "'", "''") & "' Order by MainPN_SBOX"
                                gdbRDMst = gcmdMst.ExecuteReader
                                Do While gdbRDMst.Read
                                    'UPGRADE_WARNING: オブジェクト gdbRDMst().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                    SizeMsize = gdbRDMst.Item("SizeW").ToString
                                    productialSizeW = CIntSafty(SizeMsize)
                                    'UPGRADE_WARNING: オブジェクト gdbRDMst().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                    SizeMsize = gdbRDMst.Item("SizeD").ToString
                                    productialSizeD = CIntSafty(SizeMsize)
                                    If productialSizeD = 0 Then
                                        f.lngValue5 = m2b(2.5 * colKigou)
                                    Else
                                        If productialSizeD > productialSizeW Then
                                            '--- LWにあわない場合 90°回転をセットする（回転軸は LenW の半分の点（LWの原点x1,y1点から）
                                            f.lngValue7 = m2b(5 * colKigou)
                                            f.lngValue5 = f.lngValue7 * (productialSizeW / productialSizeD)
                                        Else
                                            f.lngValue5 = m2b(5 * colKigou)
                                            f.lngValue7 = f.lngValue5 * (productialSizeD / productialSizeW)
                                        End If
                                        ' Example: SizeW 500 and SizeD 250 give m2b(10) and
                                        ' m2b(5), which become 0.7 × m2b(10) and 0.7 × m2b(5)
                                        ' after rounding.
                                        f.lngValue5 = CInt(f.lngValue5 * 0.7)
                                        f.lngValue7 = CInt(f.lngValue7 * 0.7)
                                        'UPGRADE_WARNING: オブジェクト f().lngValue5 の既定プロパティを解決できませんでした。 ヘルプ 'をクリックしてください。
                                        'UPGRADE_WARNING: オブジェクト f().lngValue7 の既定プロパティを解決できませんでした。 ヘルプ 'をクリックしてください。
                                        f.lngValue1 = f.lngValue1 + c2bX(4)
                                    End If
                                    Exit Do
                                Loop
                                gdbRDMst.Close()
                            End If
                            ' Type 42 gets lngValue7 equal to lngValue5, whatever the first chain
                            ' chose.
                            If f.intType = 42 Then
                                f.lngValue7 = f.lngValue5
                            End If
                            ' Type 22 moves 5 down and takes 90 in lngValue6 in place of the 0 set
                            ' by the second chain.
                            If f.intType = 22 Then
                                f.lngValue2 = f.lngValue2 + 5 '取付部分を広げる
                                f.lngValue6 = 90
                            End If

                            ' Column 18 codes 1 and 2 are copied to lngKikiType. When column 28 is
                            ' also 3, strHinban gets the marker "Zyunkan".
                            If flexKikiList.Item(flexKikiList.Row, 18) = 1 Or flexKikiList.Item(flexKikiList.Row, 18) = 2 Then
                                f.lngKikiType = flexKikiList.Item(flexKikiList.Row, 18)  '排気＝１　給気＝２をセット
                                If flexKikiList.Item(flexKikiList.Row, 28) = 3 Then
                                    f.strHinban = "Zyunkan" '循環の場合の認識子をセット
                                End If
                            End If

                            ' Column 18 codes set lngValue7 after all the size rules and replace
                            ' any value from them. Codes 33, 43, 330 to 339 and 430 to 439 give 3.
                            ' For type 27 this replaces the computed height.
                            If flexKikiList.Item(flexKikiList.Row, 18) = 33 Or flexKikiList.Item(flexKikiList.Row, 18) = 43 _
                            Or (flexKikiList.Item(flexKikiList.Row, 18) >= 330 And flexKikiList.Item(flexKikiList.Row, 18) <= 339) _
                            Or (flexKikiList.Item(flexKikiList.Row, 18) >= 430 And flexKikiList.Item(flexKikiList.Row, 18) <= 439) Then
                                '整流格子----------------20110119
                                f.lngValue7 = 3     '縦線挿入
                            End If
                            '分岐----------------20110119
                            If flexKikiList.Item(flexKikiList.Row, 18) = 34 Or flexKikiList.Item(flexKikiList.Row, 18) = 44 Then
                                ' Branch codes 34, 44, 3401 and 4401 give 4 and set lngKigouPos to
                                ' 1. Codes 31 and 41 give 1.
                                f.lngValue7 = 4     '縦線挿入
                                f.lngKigouPos = 1
                            End If
                            If flexKikiList.Item(flexKikiList.Row, 18) = 3401 Or flexKikiList.Item(flexKikiList.Row, 18) = 4401 Then
                                f.lngValue7 = 4     '縦線挿入
                                f.lngKigouPos = 1
                            End If
                            If flexKikiList.Item(flexKikiList.Row, 18) = 31 Or flexKikiList.Item(flexKikiList.Row, 18) = 41 Then
                                f.lngValue7 = 1     '縦線挿入なし
                            End If
                            ' Codes 341 and 441 give 41, and codes 342 and 442 give 42. Both pairs
                            ' also move the symbol c2bY(4) up.
                            If flexKikiList.Item(flexKikiList.Row, 18) = 341 Or flexKikiList.Item(flexKikiList.Row, 18) = 441 Then
                                f.lngValue7 = 41     '縦線挿入20110401
                                f.lngValue2 = f.lngValue2 - c2bY(4)
                            End If
                            If flexKikiList.Item(flexKikiList.Row, 18) = 342 Or flexKikiList.Item(flexKikiList.Row, 18) = 442 Then
                                f.lngValue7 = 42     '縦線挿入20110401
                                f.lngValue2 = f.lngValue2 - c2bY(4)
                            End If

                            '機器型式が排気・給気を示すコードであれば
                            'UPGRADE_WARNING: オブジェクト flexKikiList().Item(flexKikiList.Row, 22) のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                            Dim shtWInlet, shtdirect, shtFind As Short
                            Dim shtFromSort As Short
                            Dim strType As String
                            Dim MaxAryRow As Short
                            Dim shtSearchType As Short
                            Dim vntSearchRef As String
                            Dim Rel_Ret As Boolean
                            Dim shtHin1 As Short
                            Dim shtHin2 As Short
                            Dim wLenA, wLenB As Single
                            Dim lngKubun, lngType As Integer
                            Dim DamperkClass As Short
                            Dim shtHojoString As String

                            ' Column 22 is matched against field 6 of this drawing's tblZukeiD
                            ' records. The first record with more than six fields and an equal
                            ' field 6 supplies strStrings and, through its ZukeiType name,
                            ' intType.
                            shtWInlet = CShort(flexKikiList.Item(flexKikiList.Row, 22))
                            shtFind = 0
                            Dim aryArray() As String = New String() {}
                            Dim strKCode As String
                            Dim Ductkanhinban, ductFullHinban As String
                            Dim BLANKHinban, BLANKHinban2 As String

                            BLANKHinban = ""
                            BLANKHinban2 = ""

                            Dim Hrontai_ASSY, SIZED As Integer

                            ' Records are read in the database's order for this ZumenID, so when
                            ' several records match, the first one read wins.
                            gcmd.CommandText = "select * from tblZukeiD WHERE ZumenID=" & L_W.ZumenID & " ORDER BY ZumenID"
                            gdbRD = gcmd.ExecuteReader

                            Do While gdbRD.Read
                                'UPGRADE_WARNING: オブジェクト gdbRD().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                wstr4 = gdbRD.Item("Strings").ToString
                                ' SplitStringByDelimiter fills aryArray with the comma fields of
                                ' Strings and returns their count. A count above 6 guarantees that
                                ' field 6 exists.
                                shtFromSort = SplitStringByDelimiter(wstr4, aryArray, ",")
                                If shtFromSort > 6 Then

                                    ' Field 6 is compared as a number, so text such as "05"
                                    ' matches a column 22 value of 5.
                                    If CDbl(aryArray(6)) = shtWInlet Then
                                        f.strStrings = wstr4
                                        ' Maps the stored type name to intType. A name not listed
                                        ' keeps the type from column 19. Type 6 also sets
                                        ' lngValue6 to 90, and a picture gets frmMain.leadSub in
                                        ' leadLoad.
                                        Select Case gdbRD.Item("ZukeiType").ToString


                                            Case "zktSymbolFan"
                                                f.intType = 5
                                            Case "zktSymbolFan2"
                                                f.intType = 6
                                                f.lngValue6 = 90
                                            Case "zktSymbolFan3"
                                                f.intType = 7
                                            Case "zktSymbolFan4"
                                                f.intType = 8
                                            Case "zktSymbolFan5"
                                                f.intType = 9
                                            Case "zktSymbolFan6"
                                                f.intType = 10
                                            Case "zktSymbolFan7"
                                                f.intType = 11
                                            Case "zktSymbolFan8"
                                                f.intType = 12
                                            Case "zktSymbolFan9"
                                                f.intType = 13
                                            Case "zktSymbolVent0"
                                                f.intType = 14
                                            Case "zktSymbolVent1"
                                                f.intType = 15
                                            Case "zktSymbolVent2"
                                                f.intType = 16
                                            Case "zktLabel"
                                                f.intType = 17
                                            Case "zktBox"
                                                f.intType = 0
                                            Case "zktFillBox"
                                                f.intType = 19
                                            Case "zktBoxNonArea"
                                                f.intType = 24
                                            Case "zktFillBoxRange"
                                                f.intType = 20
                                            Case "zktFillBoxGril"
                                                f.intType = 47
                                            Case "zktFillBoxNetu"
                                                f.intType = 21
                                            Case "zktFillBoxQhi"
                                                f.intType = 22
                                            Case "zktFillBox30"
                                                f.intType = 23
                                            Case "zktSymbolNano"
                                                f.intType = 51
                                            Case "zktLine"
                                                f.intType = 25
                                            Case "zktPicture"
                                                f.intType = 18
                                                f.leadLoad = frmMain.leadSub '必ずセットする
                                            Case "zktText"
                                                f.intType = 26

                                            Case "zktSymbolMainUnit"
                                                f.intType = 27
                                            Case "zktSymbolMainUnit2"
                                                f.intType = 28
                                            Case "zktSymbolJUnit"
                                                f.intType = 42
                                            Case "zktSymbolHoodSp"
                                                f.intType = 29
                                            Case "zktSymbolHoodEx"
                                                f.intType = 30
                                            Case "zktSymbolVentBox"
                                                f.intType = 31
                                            Case "zktSymbolYKan"
                                                f.intType = 32
                                            Case "zktSymbolTYKan"
                                                f.intType = 54
                                            Case "zktSymbolKKan"
                                                f.intType = 48
                                            Case "zktSymbolFloorConnO"
                                                f.intType = 34
                                            Case "zktSymbolFloorConnI"
                                                f.intType = 35
                                            Case "zktSymbolAirOut"
                                                f.intType = 36
                                            Case "zktSymbolAirIn"
                                                f.intType = 37
                                            Case "zktSymbolAirOut2"
                                                f.intType = 38
                                            Case "zktSymbolAirIn2"
                                                f.intType = 39
                                            Case "zktSymbolAirOut3"
                                                f.intType = 40
                                            Case "zktSymbolAirIn3"
                                                f.intType = 41
                                            Case "zktSymbolAirOutVHS"
                                                f.intType = 55
                                            Case "zktSymbolAirInVHS"
                                                f.intType = 56
                                            Case "zktSymbolAirInKitchen"
                                                f.intType = 57
                                            Case "zktSymbolAirInKitch" '----------2011.09.14
                                                f.intType = 57
                                            Case "zktSymbolChanber"
                                                f.intType = 33
                                                Dim AryForm() As String = New String() {}
                                                Dim LenChan As Short
                                                LenChan = SplitStringByDelimiter(f.strStrings _
                                                            , AryForm, ",")
                                                Dim intChanbersize As Short
                                                intChanbersize = 0
                                                ' Chamber: field 10 of its string is the chamber
                                                ' size, or 5 when the string has exactly 10 fields.
                                                ' Size 41 gives lngValue7 = lngValue5 × 700 / 530,
                                                ' so 53 becomes 70. Sizes 42 to 47 make lngValue7
                                                ' equal lngValue5. Sizes 71 to 76 and all others
                                                ' leave lngValue7 as it is.
                                                If LenChan = 10 Then '旧データ型（2012.11.15）
                                                    intChanbersize = 5
                                                Else
                                                    intChanbersize = AryForm(10)
                                                End If
                                                Dim chanberRound As Short
                                                Dim chanberLenLocal As Short
                                                chanberRound = 0
                                                chanberLenLocal = 0
                                                Select Case intChanbersize
                                                    Case 41
                                                        chanberRound = 530
                                                        chanberLenLocal = 700
                                                        f.lngValue7 = f.lngValue5 * (chanberLenLocal / chanberRound)
                                                    Case 42 To 47
                                                        chanberRound = 750
                                                        chanberLenLocal = 750
                                                        f.lngValue7 = f.lngValue5 * (chanberLenLocal / chanberRound)
                                                    Case 71 To 76
                                                        chanberRound = 600
                                                End Select
                                            Case "zktBezier"
                                                f.intType = 43
                                            Case "zktRangeArea"
                                                f.intType = 44
                                            Case "zktRatio"
                                                f.intType = 45
                                            Case "zktBezier3"
                                                f.intType = 46

                                            Case "zktSymbolDuctConn"
                                                f.intType = 49
                                            Case "zktSymbolDamper"
                                                f.intType = 50
                                            Case "zktSymbolSBox"
                                                f.intType = 59
                                            Case "zktSymbolRoofUnit"
                                                f.intType = 61
                                            Case "zktSymbolPACUnit"
                                                f.intType = 63
                                        End Select
                                        ' Types 40 and 41 also copy KigouPos from the matched
                                        ' record into lngKigouPos.
                                        If f.intType = 40 Or f.intType = 41 Then
                                            'UPGRADE_WARNING: オブジェクト gdbRD().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                            f.lngKigouPos = CIntSafty(gdbRD.Item("KigouPos").ToString)
                                        End If
                                        ' Stops at the first match. With no match, f keeps the
                                        ' type from column 19 and no strStrings from the table.
                                        Exit Do
                                    End If
                                End If
                            Loop
                            ' The reader must be closed here, because gcmd runs further queries
                            ' and inserts later in the same row.
                            gdbRD.Close()

                            ' For types 38 and 39, unless lngValue7 is 1, field 11 = "ZEN" moves
                            ' the symbol to e + c2bY(16). This replaces the y set earlier. It
                            ' needs more than 11 fields.
                            If f.intType = 38 Or f.intType = 39 Then
                                Dim ary() As String = New String() {}

                                If f.lngValue7 = 1 Then
                                Else
                                    shtFromSort = SplitStringByDelimiter(f.strStrings, ary, ",")
                                    If shtFromSort > 11 Then
                                        If ary(11) = "ZEN" Then
                                            f.lngValue2 = e + c2bY(16)
                                        End If
                                    Else
                                    End If
                                End If
                            End If
                    End Select

                    ' Every branch of the Select ends here. The symbol gets group ii and
                    ' frmMain.leadSub in leadLoad before it is added to mcolZukeis.
                    f.lngGroopNo = ii
                    'UPGRADE_WARNING: オブジェクト f の既定プロパティを解決できませんでした。 ヘルプ 'をクリックしてください。
                    f.leadLoad = frmMain.leadSub    '必ずセットする
                    mcolZukeis.Add(f)
                    'UPGRADE_NOTE: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
                    f = Nothing

                    ' The name label text comes from lblKikiType. When that is blank, it is built
                    ' from column 8 in full-width characters plus a category line.
                    wG = Trim(lblKikiType.Text)

                    If Trim(lblKikiType.Text) = "" Then
                        Dim colName, sKikiName, wK As String
                        Dim shtKigou As Short
                        Dim shtStructure As Integer
                        colName = ""
                        sKikiName = ""
                        wK = ""

                        ' StrConv with vbWide turns half-width characters of the name in column 8
                        ' into full-width ones before the line break is added.
                        colName = flexKikiList.Item(flexKikiList.Row, 8)
                        colName = StrConv(colName, vbWide)
                        sKikiName = ""
                        sKikiName = sKikiName & colName & vbNewLine
                        'UPGRADE_WARNING: オブジェクト flexKikiList().Item(flexKikiList.Row, 25) のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                        shtStructure = GetKikiFlg_N(flexKikiList.Item(flexKikiList.Row, 25))
                        ' The KikiFlg_N tests of column 25 come first, so a circulation or
                        ' air-conditioning unit is labelled that way whatever column 18 holds.
                        ' Only after them do the column 18 codes decide.
                        Select Case True
                            Case IsSonota(shtStructure) = 1
                                sKikiName = sKikiName & "循環"
                            Case IsAir(shtStructure) = 1
                                sKikiName = sKikiName & "空調"
                            Case IsAirRAC(shtStructure) = 1
                                sKikiName = sKikiName & "空調"
                            Case IsPAC(shtStructure) = 1
                                sKikiName = sKikiName & "空調"
                                'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                            Case flexKikiList.Item(flexKikiList.Row, 18) = 2
                                sKikiName = sKikiName & "局所"
                                'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                            Case flexKikiList.Item(flexKikiList.Row, 18) = 1
                                sKikiName = sKikiName & "常時"
                                'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                            Case flexKikiList.Item(flexKikiList.Row, 18) = 3
                                sKikiName = sKikiName & "排気"
                            ' And binds tighter than Or, so this reads as 33, or 330 to 339. For
                            ' the range, the remainder picks the destination name: 333 Mod 330 =
                            ' 3. For 33 itself, 33 Mod 330 = 33.
                            Case flexKikiList.Item(flexKikiList.Row, 18) = 33 Or flexKikiList.Item(flexKikiList.Row, 18) >= 330 And flexKikiList.Item(flexKikiList.Row, 18) <= 339
                                sKikiName = sKikiName & "排気"
                                ' colKigou is reused here to hold the code. This happens after
                                ' every size use for the row, and the next row sets it back to 2.
                                colKigou = CIntSafty(flexKikiList.Item(flexKikiList.Row, 18))
                                shtGazouIndex = colKigou Mod 330
                                wK = SetCodeFiguretoName("Grille_Destination", shtGazouIndex)
                                sKikiName = sKikiName & vbNewLine & "(" & wK & ")"
                            ' Codes 34 and 44 add a falling line; 3401 and 4401 add a rising line.
                            ' Column 18 = 43 and 430 to 439 are handled like 33 with 430 as the
                            ' base.
                            Case flexKikiList.Item(flexKikiList.Row, 18) = 34 Or flexKikiList.Item(flexKikiList.Row, 18) = 3401
                                sKikiName = sKikiName & "排気"
                                'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                                If flexKikiList.Item(flexKikiList.Row, 18) = 34 Then
                                    sKikiName = sKikiName & vbNewLine & "(立下り)"
                                Else
                                    sKikiName = sKikiName & vbNewLine & "(立上り)"
                                End If
                                'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                            Case flexKikiList.Item(flexKikiList.Row, 18) = 4
                                sKikiName = sKikiName & "給気"
                                'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                            Case flexKikiList.Item(flexKikiList.Row, 18) = 43 Or flexKikiList.Item(flexKikiList.Row, 18) >= 430 And flexKikiList.Item(flexKikiList.Row, 18) <= 439
                                sKikiName = sKikiName & "給気"
                                colKigou = CIntSafty(flexKikiList.Item(flexKikiList.Row, 18))
                                shtGazouIndex = colKigou Mod 430
                                wK = SetCodeFiguretoName("Grille_Destination", shtGazouIndex)
                                sKikiName = sKikiName & vbNewLine & "(" & wK & ")"
                            Case flexKikiList.Item(flexKikiList.Row, 18) = 44 Or flexKikiList.Item(flexKikiList.Row, 18) = 4401
                                sKikiName = sKikiName & "給気"
                                'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                                If flexKikiList.Item(flexKikiList.Row, 18) = 44 Then
                                    sKikiName = sKikiName & vbNewLine & "(立下り)"
                                Else
                                    sKikiName = sKikiName & vbNewLine & "(立上り)"
                                End If
                                'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                            Case flexKikiList.Item(flexKikiList.Row, 18) = 6
                                sKikiName = sKikiName & "ﾁｬﾝﾊﾞｰ"
                                'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                            Case flexKikiList.Item(flexKikiList.Row, 18) = 7
                                sKikiName = sKikiName & "Ｙ管"
                                'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                            Case flexKikiList.Item(flexKikiList.Row, 18) = 8
                                sKikiName = sKikiName & "片落管"
                                'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                            Case flexKikiList.Item(flexKikiList.Row, 18) = 9
                                sKikiName = sKikiName & "TY管"
                                'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                            Case flexKikiList.Item(flexKikiList.Row, 18) = 10
                                sKikiName = sKikiName & "消音Box"
                            ' Codes 70 to 74 share one label. A code matching no case leaves only
                            ' the name line.
                            Case flexKikiList.Item(flexKikiList.Row, 18) = 70 Or flexKikiList.Item(flexKikiList.Row, 18) = 71 Or flexKikiList.Item(flexKikiList.Row, 18) = 72 Or flexKikiList.Item(flexKikiList.Row, 18) = 73 Or flexKikiList.Item(flexKikiList.Row, 18) = 74
                                sKikiName = sKikiName & "合流管"

                        End Select

                        ' The built text is written back into lblKikiType with a trailing line
                        ' break, and its trimmed form becomes the label text.
                        lblKikiType.Text = sKikiName & vbNewLine
                        wG = Trim(lblKikiType.Text)
                    End If

                    addName = ""
                    addName1 = ""
                    addSize = ""
                    ' Codes 341, 342, 441 and 442 rebuild the label as column 8 in full-width
                    ' characters plus an exhaust or supply line. This replaces text from
                    ' lblKikiType or from the block above.
                    If flexKikiList.Item(flexKikiList.Row, 18) = 341 Or flexKikiList.Item(flexKikiList.Row, 18) = 342 Then
                        addName = flexKikiList.Item(flexKikiList.Row, 8)
                        addName = StrConv(addName, vbWide)
                        addName1 = ""
                        addName1 = addName1 & addName & vbNewLine

                        addName1 = addName1 & "排気"
                        lblKikiType.Text = addName1 & vbNewLine
                        wG = Trim(lblKikiType.Text)

                    ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 441 Or flexKikiList.Item(flexKikiList.Row, 18) = 442 Then
                        addName = flexKikiList.Item(flexKikiList.Row, 8)
                        addName = StrConv(addName, vbWide)
                        addName1 = ""
                        addName1 = addName1 & addName & vbNewLine

                        addName1 = addName1 & "給気"
                        lblKikiType.Text = addName1 & vbNewLine
                        wG = Trim(lblKikiType.Text)

                    End If
                    ' A second chain does the same for grille and branch codes. Exhaust wording
                    ' goes to 33, 330 to 339, 34, 3401 and 32; supply wording goes to 43, 430 to
                    ' 439, 44, 4401 and 42. The destination line added above for 330 to 339 and
                    ' 430 to 439 is replaced here.
                    If flexKikiList.Item(flexKikiList.Row, 18) = 33 Or flexKikiList.Item(flexKikiList.Row, 18) >= 330 And flexKikiList.Item(flexKikiList.Row, 18) <= 339 Then
                        addName = flexKikiList.Item(flexKikiList.Row, 8)
                        addName = StrConv(addName, vbWide)
                        addName1 = ""
                        addName1 = addName1 & addName & vbNewLine
                        addName1 = addName1 & "排気"
                        lblKikiType.Text = addName1 & vbNewLine
                        wG = Trim(lblKikiType.Text)
                    ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 34 Or flexKikiList.Item(flexKikiList.Row, 18) = 3401 Then
                        addName = flexKikiList.Item(flexKikiList.Row, 8)
                        addName = StrConv(addName, vbWide)
                        addName1 = ""
                        addName1 = addName1 & addName & vbNewLine
                        addName1 = addName1 & "排気"
                        lblKikiType.Text = addName1 & vbNewLine
                        wG = Trim(lblKikiType.Text)
                    ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 32 Then '2011.11.14 配管の口径 50φ 65減 四角
                        addName = flexKikiList.Item(flexKikiList.Row, 8)
                        addName = StrConv(addName, vbWide)
                        addName1 = ""
                        addName1 = addName1 & addName & vbNewLine
                        addName1 = addName1 & "排気"
                        lblKikiType.Text = addName1 & vbNewLine
                        wG = Trim(lblKikiType.Text)
                    ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 43 Or flexKikiList.Item(flexKikiList.Row, 18) >= 430 And flexKikiList.Item(flexKikiList.Row, 18) <= 439 Then
                        addName = flexKikiList.Item(flexKikiList.Row, 8)
                        addName = StrConv(addName, vbWide)
                        addName1 = ""
                        addName1 = addName1 & addName & vbNewLine
                        addName1 = addName1 & "給気"
                        lblKikiType.Text = addName1 & vbNewLine
                        wG = Trim(lblKikiType.Text)
                    ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 44 Or flexKikiList.Item(flexKikiList.Row, 18) = 4401 Then
                        addName = flexKikiList.Item(flexKikiList.Row, 8)
                        addName = StrConv(addName, vbWide)
                        addName1 = ""
                        addName1 = addName1 & addName & vbNewLine
                        addName1 = addName1 & "給気"
                        lblKikiType.Text = addName1 & vbNewLine
                        wG = Trim(lblKikiType.Text)
                    ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 42 Then '2011.11.14 配管の口径 50φ 65減 四角
                        addName = flexKikiList.Item(flexKikiList.Row, 8)
                        addName = StrConv(addName, vbWide)
                        addName1 = ""
                        addName1 = addName1 & addName & vbNewLine
                        addName1 = addName1 & "給気"
                        lblKikiType.Text = addName1 & vbNewLine
                        wG = Trim(lblKikiType.Text)
                    End If

                    ' PriceCount holds the height of the name label. It is used below as the
                    ' vertical offset of the second kind label.
                    PriceCount = 0
                    '品名
                    'UPGRADE_NOTE: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
                    f = New Zukei
                    ' Name label: font size 4, placed c2bX(6) right and c2bY(6) down from the
                    ' frame corner. Its size does not change the frame height i.
                    f.intType = 26
                    LabelFontSizeW = 4
                    f.intType = 26
                    f.lngValue1 = d + c2bX(6)
                    f.lngValue2 = e + c2bY(6)

                    f.lngValue5 = GetTextWidth(wG, LabelFontSizeW)
                    PriceCount = GetTextHeight(wG, LabelFontSizeW)
                    Dh = f.lngValue5
                    f.lngValue6 = GetTextHeight(wG, LabelFontSizeW)
                    f.lngValue7 = LabelFontSizeW
                    f.sngValue9 = 1 '+++2014.05.07
                    f.strStrings = wG
                    f.lngGroopNo = ii
                    'UPGRADE_WARNING: オブジェクト f の既定プロパティを解決できませんでした。 ヘルプ 'をクリックしてください。
                    mcolZukeis.Add(f)
                    'UPGRADE_NOTE: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
                    f = Nothing

                    ' Optional label from lblKikiType2 with font size 3. This also sets
                    ' LabelFontSizeW back to 3, which becomes the gap at the frame step.
                    If Trim(lblKikiType2.Text) <> "" Then
                        wG = Trim(lblKikiType2.Text)
                        'UPGRADE_NOTE: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
                        f = New Zukei
                        f.intType = 26
                        LabelFontSizeW = 3 '++2014.07.30 CUT
                        f.intType = 26
                        ' Its x is c2bX(2), left of the name label at c2bX(6).
                        f.lngValue1 = d + c2bX(2)
                        ' y = e + c2bY(6) + the height of the name label - c2bY(3).
                        f.lngValue2 = e + c2bY(6) + PriceCount - c2bY(3)
                        f.lngValue5 = GetTextWidth(wG, LabelFontSizeW)
                        Dh = f.lngValue5
                        f.lngValue6 = GetTextHeight(wG, LabelFontSizeW)
                        f.lngValue7 = LabelFontSizeW
                        f.sngValue9 = 1 '+++2014.05.07
                        f.strStrings = wG
                        f.lngGroopNo = ii
                        'UPGRADE_WARNING: オブジェクト f の既定プロパティを解決できませんでした。 ヘルプ 'をクリックしてください。
                        mcolZukeis.Add(f)
                        'UPGRADE_NOTE: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
                        f = Nothing
                    End If
                End If

                '四角い枠の作成（座標を求める）
                'UPGRADE_NOTE: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
                f = New Zukei
                ' Frame: a type 0 box at the entry's corner (d, e), j wide and i high, in the same
                ' group. It is added before the layout step, which reads its fields to find the
                ' next position.
                f.intType = 0
                f.lngValue1 = d
                f.lngValue2 = e
                f.lngValue5 = j
                f.lngValue6 = i
                f.sngValue9 = 1 '+++2014.05.07
                f.lngGroopNo = ii
                'UPGRADE_WARNING: オブジェクト f の既定プロパティを解決できませんでした。 ヘルプ 'をクリックしてください。
                mcolZukeis.Add(f)

                ' Direction 0 steps right by the frame width plus LabelFontSizeW. The gap is 4
                ' after the name label, and 3 when lblKikiType2 was shown or there was no bitmap.
                Select Case LayIni.Direction0
                    Case 0 '上から下
                        ' Example: a frame at x = m2b(25) with width 210 and gap 4 puts the next
                        ' corner at m2b(25) + 214.
                        d = f.lngValue1 + f.lngValue5 + LabelFontSizeW
                        colX = d + j
                        ' When the next frame would end past c2bX of the main drawing's width, x
                        ' returns to m2b(25) and y steps down by the frame height plus the gap.
                        If colX > c2bX(frmMain.leadMain(shtZumenIndex).Width) Then
                            d = m2b(25)
                            e = e + f.lngValue6 + LabelFontSizeW
                            colY = e + i
                            ' Once the rows also run past the height, y restarts at m2b(30) when
                            ' LayIni.Hanrei1 is 0 and at m2b(20) otherwise. Frames are then placed
                            ' over the first ones.
                            If colY > c2bX(frmMain.leadMain(shtZumenIndex).Height) Then
                                If LayIni.Hanrei1 = 0 Then
                                    e = m2b(20 + 10) 'LWの空白部分とする
                                Else
                                    e = m2b(20)
                                End If
                            End If
                            ' Counted once for each wrap in direction 0.
                            refG = refG + 1
                        Else
                        End If
                    ' Direction 1 steps downward. The wrap test adds the frame height i, and
                    ' keeps m2b(20) free at the bottom. On wrap, y returns to
                    ' m2b(20) and x moves right by the frame width plus the gap.
                    Case 1 '左から右
                        e = f.lngValue2 + f.lngValue6 + LabelFontSizeW
                        colY = e + i
                        If colY > c2bX(frmMain.leadMain(shtZumenIndex).Height) - m2b(20) Then
                            e = m2b(20)
                            d = d + f.lngValue5 + LabelFontSizeW
                            colX = d + j
                            ' If the new column would pass the drawing width, x returns to m2b(25)
                            ' while y stays at m2b(20).
                            If colX > c2bX(frmMain.leadMain(shtZumenIndex).Width) Then
                                d = m2b(25)
                            End If
                            refG = refG + 1
                        Else
                        End If
                End Select
                'UPGRADE_NOTE: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
                f = Nothing

                'ここから設定値の作成

                '＝＝＝Zukei Field ....

                Select Case flexKikiList.Item(flexKikiList.Row, 23)
                    ' When column 23 holds one of these letter codes, nothing is written to
                    ' tblZukeiKigou and no symbols are assigned. Every other value is handled as
                    ' equipment in Case Else.
                    Case "D", "V", "J", "E", "F", "A", "G", "H", "B", "C", "K", "T", "X", "Y", "v", "h", "M", "t", "a", "c"

                    Case Else
                        '機器
                        Dim shtSeq, theNumber As Short
                        Dim strVal1, Dated As String
                        Dim valDated As Single
                        Dim shtKubun As Short
                        Dim Stritem, StrType As String
                        shtSeq = 0
                        strVal1 = ""
                        valDated = 0
                        Dated = ""
                        ' Equipment row fields come from these columns: part number 25, code 18,
                        ' item name 8, sequence 34, value 35, text 37 and number 36. The last two
                        ' are compared below with a hood color and a duct length.
                        hinbanPN = flexKikiList.Item(flexKikiList.Row, 25)
                        shtKubun = CShort(flexKikiList.Item(flexKikiList.Row, 18))
                        Stritem = CStr(flexKikiList.Item(flexKikiList.Row, 8))
                        'UPGRADE_WARNING: オブジェクト flexKikiList().Item(flexKikiList.Row, 34) のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                        shtSeq = CIntSafty(flexKikiList.Item(flexKikiList.Row, 34))
                        'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                        strVal1 = Trim(CStr(flexKikiList.Item(flexKikiList.Row, 35)))
                        'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                        Dated = Trim(CStr(flexKikiList.Item(flexKikiList.Row, 37)))
                        'UPGRADE_WARNING: オブジェクト flexKikiList().Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                        valDated = CSngSafty(flexKikiList.Item(flexKikiList.Row, 36))
                        ' A blank item name is stored as a single space.
                        If Trim(Stritem) = "" Then
                            Stritem = " "
                        End If
                        ' One tblZukeiKigou row is written per equipment row: drawing, ZumenType,
                        ' code, part number, item name, sequence, value and column 37. Single
                        ' quotes in the text fields are doubled for the SQL literal.
                        gcmd.CommandText = "INSERT INTO tblZukeiKigou values(" & _
                                            L_W.ZumenID & "," & shtLineCol & "," & shtKubun & _
                                            ",'" & Replace(hinbanPN, "'", "''") & "','" & Replace(Stritem, "'", "''") & "'," & _
                                            shtSeq & ",'" & Replace(strVal1, "'", "''") & "','" & Replace(Dated, "'", "''") & "')"
                        gcmd.ExecuteNonQuery()

                        ' The same row is written for ZumenType 2, and shtLineCol goes straight
                        ' back to 1.
                        If Flag_DuctPlanOutput = 1 Then
                            shtLineCol = 2
                            gcmd.CommandText = "INSERT INTO tblZukeiKigou values(" & _
                                                L_W.ZumenID & "," & shtLineCol & "," & shtKubun & _
                                                ",'" & Replace(hinbanPN, "'", "''") & "','" & Replace(Stritem, "'", "''") & "'," & _
                                                shtSeq & ",'" & Replace(strVal1, "'", "''") & "','" & Replace(Dated, "'", "''") & "')"
                            gcmd.ExecuteNonQuery()
                            shtLineCol = 1
                        End If
                        addName = ""
                        ' addName, the main part number, is a second accepted match for fullHinban
                        ' at the end of symbol assignment.
                        addName = GetMainPN(hinbanPN)   'CheckedBoxListを参照する

                        ' Each ungrouped duct plan figure is tested against this row. A match
                        ' writes the item name into strKigou, replacing a value that an earlier
                        ' row may have written.
                        shtTenkeiRows = mcolZukeisDuctPlan.Count
                        For shtLoop = 1 To shtTenkeiRows
                            'UPGRADE_WARNING: オブジェクト mcolZukeisDuctPlan.Item() のデフォルト プロパティを解決するには、GoSub ステートメントが必要である可能性があります。 ヘルプ 'をクリックしてください。
                            f = CType(mcolZukeisDuctPlan.Item(shtLoop), Zukei)
                            If f.lngGroopNo = 0 Then
                                ' Column 23 of the row selects the matching rule applied to each
                                ' figure.
                                Select Case flexKikiList.Item(flexKikiList.Row, 23)
                                    Case "E", "F", "A", "G", "H", "a"
                                        Dim DuctStr() As String = New String() {}
                                        Dim StrVal As String = ""
                                        Dim shtVal As Short = 0
                                        Dim shtSize As Short = 0
                                        Dim shtSrc As Short = 0
                                        ' DuctStr splits the figure's field string. Field 1 is
                                        ' compared with letter codes, field 6 is the BuzaiID, and
                                        ' field 9 is compared with the remainder of the code.
                                        DuctStr = f.strStrings.Split(",")
                                        shtVal = CShort(DuctStr(6))
                                        shtSrc = CIntSafty(DuctStr(9))
                                        ' Dp1 of tblBuzaiD gives a size code in shtSize. For codes
                                        ' 41, 42, 2, 3 and 4, Dlen of tblConnD gives valD, which
                                        ' is compared with column 36.
                                        gcmd.CommandText = "select * from tblBuzaiD WHERE BuzaiID=" & shtVal & " ORDER BY BuzaiID"
                                        gdbRD = gcmd.ExecuteReader
                                        Do While gdbRD.Read
                                            'UPGRADE_WARNING: オブジェクト gdbRD().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                            StrVal = gdbRD.Item("Dp1").ToString
                                            shtSize = CIntSafty(StrVal)
                                            Exit Do
                                        Loop
                                        gdbRD.Close()
                                        Dim valD As Single = 0
                                        ' Size code 2 looks up tblConnD by BuzaiID_2, and the
                                        ' other codes by BuzaiID_1. Only the first record read is
                                        ' used.
                                        If shtSize = 41 Or shtSize = 42 Or shtSize = 2 Or shtSize = 3 Or shtSize = 4 Then
                                            If shtSize = 2 Then
                                                gcmd.CommandText = "select * from tblConnD WHERE BuzaiID_2=" & shtVal & " ORDER BY BuzaiID_2"
                                            Else
                                                gcmd.CommandText = "select * from tblConnD WHERE BuzaiID_1=" & shtVal & " ORDER BY BuzaiID_1"
                                            End If
                                            gdbRD = gcmd.ExecuteReader
                                            Do While gdbRD.Read
                                                'UPGRADE_WARNING: オブジェクト gdbRD().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                                StrVal = gdbRD.Item("Dlen").ToString
                                                valD = CSngSafty(StrVal)
                                                Exit Do
                                            Loop
                                            gdbRD.Close()
                                        End If
                                        ' A figure matches first by lngKikiType equal to column 18
                                        ' and by part number. Code-specific tests on field 1,
                                        ' shtSize, field 9 and the length then decide.
                                        If f.lngKikiType = shtKubun Then
                                            If f.strHinban = hinbanPN Then
                                                ' Grille codes require shtSize 3. Codes 330 to 339
                                                ' and 430 to 439 also need field 9 to equal the
                                                ' code's remainder; for example, 332 needs field 9 =
                                                ' 2.
                                                If shtKubun = 33 Or shtKubun = 43 _
                                                    Or (shtKubun >= 330 And shtKubun <= 339) Or (shtKubun >= 430 And shtKubun <= 439) Then
                                                    '整流格子の場合
                                                    If shtSize = 3 Then '直線ダクト
                                                        '商品の大きさはそのままに正方形に近い方を向き選択
                                                        Select Case shtKubun
                                                            Case 33
                                                                If DuctStr(1) = "G" Or DuctStr(1) = "H" Then
                                                                    If valDated = valD Then
                                                                        f.strKigou = Stritem
                                                                    End If
                                                                End If
                                                            Case 43
                                                                If DuctStr(1) = "A" Or DuctStr(1) = "a" Then
                                                                    If valDated = valD Then
                                                                        f.strKigou = Stritem
                                                                    End If
                                                                End If
                                                            Case 330 To 339
                                                                If DuctStr(1) = "G" Or DuctStr(1) = "H" Then
                                                                    If (shtKubun Mod 330) = shtSrc Then  'SRC値　整流格子位置(上下左右)を判定する
                                                                        If valDated = valD Then
                                                                            f.strKigou = Stritem
                                                                        End If
                                                                    End If
                                                                End If
                                                            Case 430 To 439
                                                                If DuctStr(1) = "A" Or DuctStr(1) = "a" Then
                                                                    If (shtKubun Mod 430) = shtSrc Then  'SRC値　整流格子位置(上下左右)を判定する
                                                                        If valDated = valD Then
                                                                            f.strKigou = Stritem
                                                                        End If
                                                                    End If
                                                                End If
                                                        End Select
                                                    End If
                                                ElseIf shtKubun = 34 Then
                                                    ' Branch codes 34 and 44 require shtSize 4. Codes
                                                    ' 3401 and 4401 also need field 9 = 1. Equal lengths
                                                    ' are required throughout.
                                                    If DuctStr(1) = "G" Or DuctStr(1) = "H" Then
                                                        If shtSize = 4 Then
                                                            If valDated = valD Then
                                                                f.strKigou = Stritem
                                                            End If
                                                        End If

                                                    End If
                                                ElseIf shtKubun = 3401 Then
                                                    If DuctStr(1) = "G" Or DuctStr(1) = "H" Then
                                                        If shtSize = 4 Then
                                                            If shtSrc = 1 Then  '立上り
                                                                If valDated = valD Then
                                                                    f.strKigou = Stritem
                                                                End If
                                                            End If
                                                        End If

                                                    End If
                                                ElseIf shtKubun = 44 Then
                                                    If DuctStr(1) = "A" Or DuctStr(1) = "a" Then
                                                        If shtSize = 4 Then
                                                            If valDated = valD Then
                                                                f.strKigou = Stritem
                                                            End If
                                                        End If
                                                    End If
                                                ElseIf shtKubun = 4401 Then
                                                    If DuctStr(1) = "A" Or DuctStr(1) = "a" Then
                                                        If shtSize = 4 Then
                                                            If shtSrc = 1 Then  '立上り
                                                                If valDated = valD Then
                                                                    f.strKigou = Stritem
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                ElseIf shtKubun = 31 Then
                                                    ' Codes 31 and 41 need only the letter code and
                                                    ' shtSize 1, with no length comparison.
                                                    If DuctStr(1) = "G" Or DuctStr(1) = "H" Then
                                                        If shtSize = 1 Then
                                                            f.strKigou = Stritem
                                                        End If
                                                    End If
                                                ElseIf shtKubun = 41 Then
                                                    If DuctStr(1) = "A" Or DuctStr(1) = "a" Then
                                                        If shtSize = 1 Then
                                                            f.strKigou = Stritem
                                                        End If
                                                    End If
                                                ElseIf shtKubun = 32 Then '2011.11.14 配管の口径 50φ 65減 四角
                                                    If DuctStr(1) = "G" Or DuctStr(1) = "H" Then
                                                        If shtSize = 2 Then
                                                            If valDated = valD Then
                                                                f.strKigou = Stritem
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf shtKubun = 42 Then '2011.11.14 配管の口径 50φ 65減 四角
                                                    If DuctStr(1) = "A" Or DuctStr(1) = "a" Then
                                                        If shtSize = 2 Then
                                                            If valDated = valD Then
                                                                f.strKigou = Stritem
                                                            End If
                                                        End If
                                                    End If
                                                ElseIf shtKubun = 341 Or shtKubun = 342 Or shtKubun = 441 Or shtKubun = 442 Then '2011.11.14 配管の口径 50φ 65減 四角
                                                    ' Codes 341 and 342 need field 1 = "F", and codes
                                                    ' 441 and 442 need "E". Both need shtSize 41 or 42
                                                    ' and equal lengths.
                                                    If f.strHinban = hinbanPN Then
                                                        If shtKubun = 341 Or shtKubun = 342 Then
                                                            If DuctStr(1) = "F" Then
                                                                If shtSize = 41 Or shtSize = 42 Then
                                                                    If valDated = valD Then
                                                                        f.strKigou = Stritem
                                                                    End If
                                                                End If
                                                            End If
                                                        Else
                                                            If DuctStr(1) = "E" Then
                                                                If shtSize = 41 Or shtSize = 42 Then
                                                                    If valDated = valD Then
                                                                        f.strKigou = Stritem
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                Else
                                                    ' Other codes take the item name unless shtSize is
                                                    ' 1, 2, 3 or 4.
                                                    If Not (shtSize = 3) And Not (shtSize = 4) And Not (shtSize = 1) And Not (shtSize = 2) Then '排気制気を除く　20100916
                                                        f.strKigou = Stritem
                                                    End If
                                                End If
                                            End If
                                        Else
                                            ' When lngKikiType differs, the same code tests apply,
                                            ' but each needs the figure's part number to equal the
                                            ' row's.
                                            If shtKubun = 33 Or shtKubun = 43 _
                                                                Or (shtKubun >= 330 And shtKubun <= 339) Or (shtKubun >= 430 And shtKubun <= 439) Then
                                                If f.strHinban = hinbanPN Then

                                                    If shtSize = 3 Then '直線ダクト
                                                        Select Case shtKubun
                                                            Case 33
                                                                If DuctStr(1) = "G" Or DuctStr(1) = "H" Then
                                                                    If valDated = valD Then
                                                                        f.strKigou = Stritem
                                                                    End If
                                                                End If
                                                            Case 43
                                                                If DuctStr(1) = "A" Or DuctStr(1) = "a" Then
                                                                    If valDated = valD Then
                                                                        f.strKigou = Stritem
                                                                    End If
                                                                End If
                                                            Case 330 To 339
                                                                If DuctStr(1) = "G" Or DuctStr(1) = "H" Then
                                                                    If (shtKubun Mod 330) = shtSrc Then 'SRC値　整流格子位置(上下左右)を判定する
                                                                        If valDated = valD Then
                                                                            f.strKigou = Stritem
                                                                        End If
                                                                    End If
                                                                End If
                                                            Case 430 To 439
                                                                If DuctStr(1) = "A" Or DuctStr(1) = "a" Then
                                                                    If (shtKubun Mod 430) = shtSrc Then 'SRC値　整流格子位置(上下左右)を判定する
                                                                        If valDated = valD Then
                                                                            f.strKigou = Stritem
                                                                        End If
                                                                    End If
                                                                End If

                                                        End Select
                                                    End If
                                                End If '計画製本名
                                            ElseIf shtKubun = 34 Then
                                                If DuctStr(1) = "G" Or DuctStr(1) = "H" Then
                                                    If f.strHinban = hinbanPN Then
                                                        If shtSize = 4 Then
                                                            If valDated = valD Then
                                                                f.strKigou = Stritem
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            ElseIf shtKubun = 3401 Then
                                                If DuctStr(1) = "G" Or DuctStr(1) = "H" Then
                                                    If f.strHinban = hinbanPN Then
                                                        If shtSize = 4 Then
                                                            If shtSrc = 1 Then  '立上り
                                                                If valDated = valD Then
                                                                    f.strKigou = Stritem
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            ElseIf shtKubun = 44 Then
                                                If DuctStr(1) = "A" Or DuctStr(1) = "a" Then
                                                    If f.strHinban = hinbanPN Then
                                                        If shtSize = 4 Then
                                                            If valDated = valD Then
                                                                f.strKigou = Stritem
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            ElseIf shtKubun = 4401 Then
                                                If DuctStr(1) = "A" Or DuctStr(1) = "a" Then
                                                    If f.strHinban = hinbanPN Then
                                                        If shtSize = 4 Then
                                                            If shtSrc = 1 Then  '立上り
                                                                f.strKigou = Stritem
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            ElseIf shtKubun = 31 Then
                                                If DuctStr(1) = "G" Or DuctStr(1) = "H" Then
                                                    If f.strHinban = hinbanPN Then
                                                        If shtSize = 1 Then
                                                            f.strKigou = Stritem
                                                        End If
                                                    End If
                                                End If
                                            ElseIf shtKubun = 41 Then
                                                If DuctStr(1) = "A" Or DuctStr(1) = "a" Then
                                                    If f.strHinban = hinbanPN Then
                                                        If shtSize = 1 Then
                                                            f.strKigou = Stritem
                                                        End If
                                                    End If
                                                End If
                                            ElseIf shtKubun = 32 Then '2011.11.14 配管の口径 50φ 65減 四角
                                                If DuctStr(1) = "G" Or DuctStr(1) = "H" Then
                                                    If f.strHinban = hinbanPN Then
                                                        If shtSize = 2 Then
                                                            If valDated = valD Then
                                                                f.strKigou = Stritem
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            ElseIf shtKubun = 42 Then '2011.11.14 配管の口径 50φ 65減 四角
                                                If DuctStr(1) = "A" Or DuctStr(1) = "a" Then
                                                    If f.strHinban = hinbanPN Then
                                                        If shtSize = 2 Then
                                                            If valDated = valD Then
                                                                f.strKigou = Stritem
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            ElseIf shtKubun = 341 Or shtKubun = 342 Or shtKubun = 441 Or shtKubun = 442 Then '2011.11.14 配管の口径 50φ 65減 四角
                                                If f.strHinban = hinbanPN Then
                                                    If shtKubun = 341 Or shtKubun = 342 Then
                                                        If DuctStr(1) = "F" Then
                                                            If shtSize = 41 Or shtSize = 42 Then
                                                                If valDated = valD Then
                                                                    f.strKigou = Stritem
                                                                End If
                                                            End If
                                                        End If
                                                    Else
                                                        If DuctStr(1) = "E" Then
                                                            If shtSize = 41 Or shtSize = 42 Then
                                                                If valDated = valD Then
                                                                    f.strKigou = Stritem
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    ' Field 1 must be "T", and field 10 must equal the code minus
                                    ' 90. For example, code 93 needs field 10 = 3.
                                    Case "T"
                                        Dim ary() As String = New String() {}
                                        Dim shtFromSort As Short = 0
                                        Dim shtLine As Short = 0
                                        Dim shtSame As Short = 0
                                        Dim shtSyouhin1 As Short = 1
                                        ary = f.strStrings.Split(",")
                                        If ary(1) = "T" Then
                                            shtSyouhin1 = CShort(ary(10))
                                            If shtSyouhin1 = (shtKubun - 90) Then
                                                f.strKigou = Stritem
                                            End If
                                        End If

                                    ' Field 1 must be "t", and field 10 must equal the code minus
                                    ' 70.
                                    Case "t"
                                        Dim ary() As String = New String() {}
                                        Dim shtFromSort As Short = 0
                                        Dim shtLine As Short = 0
                                        Dim shtSame As Short = 0
                                        Dim shtSyouhin1 As Short = 1
                                        ary = f.strStrings.Split(",")
                                        If ary(1) = "t" Then
                                            shtSyouhin1 = CShort(ary(10))
                                            If shtSyouhin1 = (shtKubun - 70) Then
                                                f.strKigou = Stritem
                                            End If
                                        End If

                                    ' For "X", "Y" and "h", a matching field 1 alone is enough to
                                    ' take the item name.
                                    Case "X"
                                        Dim ary() As String = New String() {}
                                        Dim shtFromSort As Short = 0
                                        Dim shtDirection As Short = 0
                                        Dim shtSize As Short = 0
                                        ary = f.strStrings.Split(",")
                                        If ary(1) = "X" Then
                                            f.strKigou = Stritem
                                        End If
                                    Case "Y"
                                        Dim ary() As String = New String() {}
                                        Dim shtFromSort As Short = 0
                                        Dim shtDirection As Short = 0
                                        Dim shtSize As Short = 0
                                        ary = f.strStrings.Split(",")
                                        If ary(1) = "Y" Then
                                            f.strKigou = Stritem
                                        End If
                                    Case "h"
                                        Dim ary() As String = New String() {}
                                        Dim shtFromSort As Short = 0
                                        Dim shtDirection As Short = 0
                                        Dim shtSize As Short = 0
                                        ary = f.strStrings.Split(",")
                                        If ary(1) = "h" Then
                                            f.strKigou = Stritem
                                        End If

                                    Case Else
                                        ' Equipment figures match by lngKikiType equal to column
                                        ' 18. fullHinban starts as the figure's part number and is
                                        ' replaced by tblHinbanD's Hinban and Opt when a record
                                        ' exists.
                                        If f.lngKikiType = shtKubun Then
                                            '製本名の場合追加抽出
                                            Dim fullHinban As String
                                            fullHinban = f.strHinban
                                            addPN = Get_addPN(hinbanPN)
                                            Hantei = ""
                                            Dim ary() As String = New String() {}
                                            Dim shtBuzai, shtNotchSel, HontKikiFlg As Short
                                            Dim intRotation As Integer
                                            Dim HoodkCLR As String
                                            shtBuzai = 0
                                            shtNotchSel = 0
                                            HoodkCLR = ""
                                            HontKikiFlg = 0
                                            intRotation = 0

                                            ' Field 6 of the figure string is its BuzaiID. The
                                            ' first tblHinbanD record for it gives the notch,
                                            ' rotation and HontID too.
                                            ary = f.strStrings.Split(",")
                                            shtBuzai = CShort(ary(6))
                                            gcmd.CommandText = "select * from tblHinbanD WHERE BuzaiID=" & shtBuzai & " ORDER BY BuzaiID"

                                            gdbRD = gcmd.ExecuteReader
                                            Do While gdbRD.Read
                                                'UPGRADE_WARNING: オブジェクト gdbRD().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                                fullHinban = gdbRD.Item("Hinban").ToString & gdbRD.Item("Opt").ToString

                                                'UPGRADE_WARNING: オブジェクト gdbRD().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                                strType = gdbRD.Item("SelectNotch").ToString
                                                shtNotchSel = CIntSafty(strType)
                                                'UPGRADE_WARNING: オブジェクト gdbRD().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                                strType = gdbRD.Item("Rotation").ToString
                                                intRotation = CLngSafty(strType)
                                                'UPGRADE_WARNING: オブジェクト gdbRD().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                                strType = gdbRD.Item("HontID").ToString
                                                HontKikiFlg = CIntSafty(strType)
                                                Exit Do
                                            Loop
                                            gdbRD.Close()

                                            Dim DoHoodClr As Short
                                            ' The hood color is looked up only when
                                            ' IsKityou_Kabe_New returns 1 for the row's part
                                            ' number. Otherwise it is empty, which matches only an
                                            ' empty column 37.
                                            If IsKityou_Kabe_New(GetKikiFlg_N(hinbanPN)) = 1 Then
                                                'LegendのHoodClrが必要
                                                HoodkCLR = getHoodCLR(fullHinban, HontKikiFlg, shtBuzai, 1)
                                            Else
                                                HoodkCLR = ""
                                            End If
                                            ' DoHoodClr is 1 when each enabled legend option
                                            ' agrees. With gintLegend_Notch_D = 1, the figure's
                                            ' notch must equal column 34. With
                                            ' gintLegend_HoodCLR_D = 1, its hood color must equal
                                            ' column 37. Example with notch checking on and color
                                            ' checking off: notch 2 and column 34 = 2 give 1,
                                            ' while column 34 = 1 gives 0.
                                            DoHoodClr = 0
                                            If gintLegend_Notch_D = 1 Then
                                                'Legend説明が必要
                                                If shtNotchSel = shtSeq Then 'Hinbanのノッチと一致すれば
                                                    If gintLegend_HoodCLR_D = 1 Then 'フード色指定が必要なら
                                                        If HoodkCLR = Dated Then 'フード色が一致すれば
                                                            DoHoodClr = 1
                                                        End If
                                                    Else
                                                        DoHoodClr = 1
                                                    End If
                                                End If
                                            Else
                                                If gintLegend_HoodCLR_D = 1 Then 'フード色指定が必要なら
                                                    If HoodkCLR = Dated Then 'フード色が一致すれば
                                                        DoHoodClr = 1
                                                    End If
                                                Else
                                                    DoHoodClr = 1
                                                End If
                                            End If

                                            ' Duct fans override that result. For column 18 = 11
                                            ' or 21, DoHoodClr is 1 only with Rotation 1. For
                                            ' other codes, Rotation 1 forces 0 and other rotations
                                            ' keep the result above.
                                            If IsDuctFan(GetKikiFlg_N(fullHinban)) = 1 Then 'シロッコｼｰｸｴｱｰ　排気がSW+ノッチ
                                                If flexKikiList.Item(flexKikiList.Row, 18) = 11 Or flexKikiList.Item(flexKikiList.Row, 18) = 21 Then '壁付給気　荷重
                                                    'SW + ノッチ
                                                    If intRotation = 1 Then
                                                        DoHoodClr = 1
                                                    Else
                                                        DoHoodClr = 0
                                                    End If
                                                Else
                                                    If intRotation = 1 Then
                                                        DoHoodClr = 0
                                                    Else
                                                        '何もしない;
                                                    End If
                                                End If
                                            End If


                                            ' For column 17 = 92 or 920, the tblHinbanD record is
                                            ' read again for its HontID and KikiType.
                                            If flexKikiList.Item(flexKikiList.Row, 17) = 92 Or flexKikiList.Item(flexKikiList.Row, 17) = 920 Then

                                                Dim HoodkCLR2 As String = ""
                                                Dim HontKikiFlg_Last As Short = 0
                                                Dim Type_Last As Short = 0

                                                gcmd.CommandText = "select * from tblHinbanD WHERE BuzaiID=" & shtBuzai & " ORDER BY BuzaiID"

                                                gdbRD = gcmd.ExecuteReader
                                                Do While gdbRD.Read
                                                    'UPGRADE_WARNING: オブジェクト gdbRD().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                                    strType = gdbRD.Item("HontID").ToString
                                                    HontKikiFlg_Last = CIntSafty(strType)

                                                    'UPGRADE_WARNING: オブジェクト gdbRD().Item をもつ結果型をブールに変換するにはデータ型を呼び出してください。 ヘルプ 'をクリックしてください。
                                                    strType = gdbRD.Item("KikiType").ToString
                                                    Type_Last = CIntSafty(strType)  '排気・給気フラグ
                                                    Exit Do
                                                Loop
                                                gdbRD.Close()
                                                ' When that KikiType is 92 or 920 and getSizenYhood
                                                ' returns text, the text becomes fullHinban and
                                                ' DoHoodClr is forced to 1, whatever the checks
                                                ' above decided.
                                                If Type_Last = 92 Or Type_Last = 920 Then 'SnackBox:給気BOX付 外側Hoodの色と一致させる
                                                    HoodkCLR2 = getSizenYhood(HontKikiFlg_Last) '20101118
                                                    'UPGRADE_WARNING: オブジェクト HoodkCLR2 の両方の評価が行われる場合があります ヘルプ 'をクリックしてください。
                                                    If HoodkCLR2 <> "" Then
                                                        fullHinban = HoodkCLR2
                                                        DoHoodClr = 1
                                                    End If
                                                End If
                                            End If

                                            ' The item name is written only when DoHoodClr is 1
                                            ' and fullHinban equals either the row's part number
                                            ' or its main part number.
                                            If DoHoodClr = 1 Then
                                                If fullHinban = hinbanPN Or fullHinban = addName Then
                                                    f.strKigou = Stritem
                                                    Dim SingleFullHanban, SingleKigou As String
                                                    Dim b As String
                                                    SingleFullHanban = f.strHinban
                                                    SingleKigou = f.strKigou

                                                    b = ""
                                                    ' When the figure has a part number, a non-empty
                                                    ' getHoodKigou result is appended after a hyphen.
                                                    ' Item A1 with result W gives A1-W.
                                                    If SingleFullHanban <> "" Then
                                                        b = getHoodKigou(f, 1, 1)
                                                        If b <> "" Then
                                                            f.strKigou = SingleKigou & "-" & b
                                                        End If
                                                    End If

                                                End If
                                            End If
                                        End If
                                End Select
                            End If
                            'UPGRADE_NOTE: オブジェクト f をガベージ コレクションが実行可能とする前に nothing に設定します。 ヘルプ 'をクリックしてください。
                            f = Nothing

                        Next
                End Select
                ' ii grows only for handled rows, so one run numbers its groups 1, 2, 3 and so on
                ' with no gaps. This keeps them inside the 1 to 399 range the removal looks for.
                ii = ii + 1
            ElseIf flexKikiList.GetCellCheck(CInt(c), 7) = C1.Win.C1FlexGrid.CheckEnum.Unchecked Then
                'チェックなしのものは何も書かない
            End If

        Next

        ' After the loop, settings rows with code 9999 store the legend options by name:
        ' legend_notch, legend_HoodCLR and HanreiBunri. Each has sequence 0 and empty text fields,
        ' and the option value is written as text in the item name field.
        gcmd.CommandText = "INSERT INTO tblZukeiKigou values(" & _
                            L_W.ZumenID & "," & shtLineCol & "," & 9999 & _
                            ",'" & "legend_notch" & _
                            "','" & gintLegend_Notch_D & _
                            "'," & 0 & ",'" & "','" & "')"

        gcmd.ExecuteNonQuery()
        ' Written for ZumenType 2 only when the user chose to update the customer plan drawing.
        If Flag_DuctPlanOutput = 1 Then
            shtLineCol = 2
            gcmd.CommandText = "INSERT INTO tblZukeiKigou values(" & _
                                L_W.ZumenID & "," & shtLineCol & "," & 9999 & _
                                ",'" & "legend_notch" & _
                                "','" & gintLegend_Notch_D & _
                                "'," & 0 & ",'" & "','" & "')"
            gcmd.ExecuteNonQuery()
            shtLineCol = 1
        End If
        ' The hood color option is stored the same way as the notch option, under the name
        ' legend_HoodCLR.
        gcmd.CommandText = "INSERT INTO tblZukeiKigou values(" & _
                            L_W.ZumenID & "," & shtLineCol & "," & 9999 & _
                            ",'" & "legend_HoodCLR" & _
                            "','" & gintLegend_HoodCLR_D & _
                            "'," & 0 & ",'" & "','" & "')"

        gcmd.ExecuteNonQuery()
        If Flag_DuctPlanOutput = 1 Then
            shtLineCol = 2
            gcmd.CommandText = "INSERT INTO tblZukeiKigou values(" & _
                                L_W.ZumenID & "," & shtLineCol & "," & 9999 & _
                                ",'" & "legend_HoodCLR" & _
                                "','" & gintLegend_HoodCLR_D & _
                                "'," & 0 & ",'" & "','" & "')"
            gcmd.ExecuteNonQuery()
            shtLineCol = 1
        End If
        ' The separate-legend setting is stored under HanreiBunri, again for ZumenType 1 and
        ' optionally 2.
        gcmd.CommandText = "INSERT INTO tblZukeiKigou values(" & _
                            L_W.ZumenID & "," & shtLineCol & "," & 9999 & _
                            ",'" & "HanreiBunri" & _
                            "','" & gintHanreiBunri & _
                            "'," & 0 & ",'" & "','" & "')"

        gcmd.ExecuteNonQuery()

        If Flag_DuctPlanOutput = 1 Then
            shtLineCol = 2
            gcmd.CommandText = "INSERT INTO tblZukeiKigou values(" & _
                                L_W.ZumenID & "," & shtLineCol & "," & 9999 & _
                                ",'" & "HanreiBunri" & _
                                "','" & gintHanreiBunri & _
                                "'," & 0 & ",'" & "','" & "')"
            gcmd.ExecuteNonQuery()
            shtLineCol = 1
        End If
        ' When gintHanreiBunri differs from HanreiBunri_Bak, gintHanreiDisp is reset to 0 and the
        ' first legend display option on frmMain is checked.
        If gintHanreiBunri = HanreiBunri_Bak Then
        Else
            gintHanreiDisp = 0
            frmMain.optHanreiDisp(0).Checked = True
        End If

        ' The legend display panel on frmMain is enabled only when gintHanreiBunri is 1.
        If gintHanreiBunri = 1 Then
            frmMain.panHanreiDisp.Enabled = True
        Else
            frmMain.panHanreiDisp.Enabled = False
        End If

        ' Undoes the earlier un-maximize and hide, so frmMain returns to the state it had before.
        If blnWMax = True Then
            frmMain.WindowState = FormWindowState.Maximized
            frmMain.Show()
        End If

        ' The dialog closes with DialogResult.Cancel on this path too, after the legend has been
        ' built and saved.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

End Class
