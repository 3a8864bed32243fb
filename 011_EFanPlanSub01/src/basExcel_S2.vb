' Writes the local-equipment airflow list into Excel, one sheet line for each data row of
' frmMain.flexLocalKiki, and copies the template sheet once for every 24 lines. Each grid row is
' either skipped or written with its equipment columns, its SA/RA airflow, a supply or exhaust
' label taken from the matching flexRoomK row, and up to five room references stacked in one cell.
' An SA row with TanNo 0 and both calculated airflows above zero gets no line of its own. Instead,
' an RA row with TanNo 0 and both airflows above zero pulls column 18 of the first later matching
' SA row into its own SA column. Option Strict Off is what lets the late-bound calls on xlsSheet
' and uObj compile.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Module basExcel

    ''' <summary>
    ''' 局所機器風量一覧
    ''' </summary>
    Private Sub KankiLocalPrint_S2(ByRef intPageNo As Short)

        ' intPageNo is ByRef. The first sheet uses the caller's value unchanged, each later sheet
        ' increments it, and the caller gets back the number of the last sheet. For example,
        ' entering with 3 and printing 30 lines leaves 4.
        Dim k As Short
        Dim j As Short
        Dim intPqNo As Short
        Dim intNyuryokuPage As Short
        Dim intBuzaiID As Short
        Dim strSheetName As String          '再利用するシート名称
        Dim strNewSheetName As String       '新しいシート名称
        Const Row_Lcl As Short = 8
        Dim Row_Index As Short
        Dim Col_Index As Short
        Dim strLK As String = ""
        Dim Kosu As Short
        Dim intID As Short
        Dim intID2 As Short
        Dim intID3 As Short
        Dim intID4 As Short
        Dim intID5 As Short
        Dim intKosu2 As Short
        Dim sngLineSpace As Single
        ' uObj is a late-bound Range, used only to bold a single airflow cell.
        Dim uObj As Object


        Row_Index = 0
        Col_Index = 0
        intNyuryokuPage = 0
        intKosu2 = 0
        strLK = ""
        intID = 0
        intPqNo = 0
        j = 0
        intID2 = 0
        intID3 = 0
        intID4 = 0
        intID5 = 0
        Kosu = 0
        sngLineSpace = 0

        ' Row 0 is skipped. The inner j loops look only at rows after k, so pairing and the P-Q
        ' check depend on the grid's row order.
        For k = 1 To frmMain.flexLocalKiki.Rows.Count - 1
            '機器番号のセット
            intKosu2 = CIntSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.TanNo))

            '室No.のセット
            strLK = Trim(frmMain.flexLocalKiki.Item(k, LocalKikiIndex.室系統))
            intID = CIntSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.ID))         '機器に登録されている部屋ID
            intID2 = CIntSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.ID2))
            intID3 = CIntSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.ID3))
            intID4 = CIntSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.ID4))
            intID5 = CIntSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.ID5))

            ' Kosu counts how many of the five room IDs are set. For example, ID=12, ID2=15 and
            ' the rest 0 gives 2, and any count above 1 later enlarges the line and stacks the
            ' room entries.
            Kosu = 0
            If intID > 0 Then Kosu = Kosu + 1
            If intID2 > 0 Then Kosu = Kosu + 1
            If intID3 > 0 Then Kosu = Kosu + 1
            If intID4 > 0 Then Kosu = Kosu + 1
            If intID5 > 0 Then Kosu = Kosu + 1

            ' This skip is the counterpart of the RA merge further down. Such an SA row is not
            ' printed on its own, and its column 18 value can appear on an RA line instead.
            If strLK = "SA" Then
                If intKosu2 = 0 Then
                    If CDecSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.CalcQ_SA)) > 0 And CDecSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.CalcQ_RA)) > 0 Then
                        GoTo NextRec
                    End If
                End If
            End If

            ' intPqNo becomes 1 when any later row with the same HontID is something other than an
            ' SA row with TanNo 0. That value bolds this row's SA or RA airflow cell. Nonzero
            ' TanNo rows always get 0.
            If intKosu2 = 0 Then
                intPqNo = 0
                For j = k + 1 To frmMain.flexLocalKiki.Rows.Count - 1
                    If CIntSafty(frmMain.flexLocalKiki.Item(j, LocalKikiIndex.HontID)) = CIntSafty(frmMain.flexLocalKiki.Item(k, LocalKikiIndex.HontID)) Then
                        If Trim(frmMain.flexLocalKiki.Item(j, LocalKikiIndex.室系統)) = "SA" And CIntSafty(frmMain.flexLocalKiki.Item(j, LocalKikiIndex.TanNo)) = 0 Then
                        Else
                            intPqNo = 1
                            Exit For
                        End If
                    End If
                Next j
            Else
                intPqNo = 0
            End If
            intNyuryokuPage = intNyuryokuPage + 1
            If Row_Index = 31 Then
                intPageNo = intPageNo + 1
                Row_Index = 0
            End If

            If Row_Index = 0 Then
                strSheetName = "B（局所）機器風量一覧"
                strNewSheetName = "（局所）機器風量一覧(p_" & intPageNo & ")"
                ' The template sheet is copied under a name carrying the page number, and every
                ' cell write after this goes to xlsSheet. If the sheet cannot be opened, the whole
                ' list stops here, leaving earlier sheets as written and intPageNo at its current
                ' value.
                If ExSheetOpen2(strSheetName, strNewSheetName, "B（局所）機器風量一覧") = False Then Exit Sub
                frmMain.lblProcess.Text = "局所判定書 機器風量一覧 出力中 "
                frmMain.fraMess.BringToFront()
                ' DoEvents lets the progress label repaint before the long run of cell writes. The
                ' wait cursor is not restored in this routine.
                System.Windows.Forms.Application.DoEvents()

                frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor

                Row_Index = 1
                Col_Index = 17
                xlsSheet.cells(Row_Index, Col_Index) = L_W.VerNo
                Row_Index = 2
                Col_Index = 17
                xlsSheet.cells(Row_Index, Col_Index) = "管理No." & Trim(L_W.KanriNo)
                Row_Index = 3
                Col_Index = 17
                xlsSheet.cells(Row_Index, Col_Index) = intPageNo

                ' The header overwrites Row_Index, so it has to be set back to the first data line
                ' here rather than incremented.
                Row_Index = Row_Lcl
            Else
                Row_Index = Row_Index + 1
            End If


            ' 15.75 is the height of one text line. It is multiplied by Kosu when several rooms
            ' share the line.
            sngLineSpace = 15.75

            If intKosu2 = 0 Then
                ' Grid columns 0–4 map to sheet columns 2–6, and Pa and column 6 are trimmed
                ' first.
                Col_Index = 2                                                   '器具№の印字
                xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexLocalKiki(k, 0)
                Col_Index = 3                                                   '名称
                xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexLocalKiki(k, 1)
                Col_Index = 4                                                   '台数
                xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexLocalKiki(k, 2)
                Col_Index = 5                                                   'Pa値の印字
                xlsSheet.cells(Row_Index, Col_Index) = Trim(frmMain.flexLocalKiki(k, 3))
                Col_Index = 6
                xlsSheet.cells(Row_Index, Col_Index) = Trim(frmMain.flexLocalKiki(k, 4))
                ' P-Q page references are written only when PQ_Local is 1. getPQPageNo is called
                ' twice for the same BuzaiID: Page2=1 fills column 7 and Page2=0 fills column 8. A
                ' result of 0 or less leaves that cell blank, and any printed value is shifted by
                ' mintLocalPQPageNo.
                If KankiSitei_D.PQ_Local = 1 Then
                    Dim StartPageNo As Short
                    Dim OnePageArea As Short
                    Dim Page2 As Short
                    StartPageNo = 0
                    OnePageArea = 1
                    intBuzaiID = CIntSafty(frmMain.flexLocalKiki.Item(k, LocalKikiIndex.BuzaiID))
                    Page2 = 0
                    Page2 = 1
                    StartPageNo = getPQPageNo(OnePageArea, intBuzaiID, Page2)
                    If StartPageNo > 0 Then
                        Col_Index = 7
                        xlsSheet.cells(Row_Index, Col_Index) = StartPageNo + mintLocalPQPageNo                   '必要P-Qに対するページNo　ここからはじめる
                    End If

                    Page2 = 0
                    StartPageNo = getPQPageNo(OnePageArea, intBuzaiID, Page2)
                    If StartPageNo > 0 Then
                        Col_Index = 8
                        xlsSheet.cells(Row_Index, Col_Index) = StartPageNo + mintLocalPQPageNo                   '必要P-Qに対するページNo　ここからはじめる
                    End If
                End If
            End If

            'SA、RA
            Col_Index = 9
            ' Grid columns 5 and 6 go to sheet columns 9 and 10 on every printed line, main or
            ' not.
            xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexLocalKiki(k, 5)
            Col_Index = 10
            xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexLocalKiki(k, 6)
            If intKosu2 = 0 Then
                ' On a main row, grid column 18 goes to column 11 (K) for SA or column 12 (L) for
                ' RA. That same cell is bolded when intPqNo is 1.
                If frmMain.flexLocalKiki.Item(k, LocalKikiIndex.室系統) = "SA" Then
                    Col_Index = 11
                    xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexLocalKiki.Item(k, 18)
                    If intPqNo = 1 Then
                        uObj = xlsSheet.Range("K" & CStr(Row_Index))
                        uObj.Font.bold = True
                        uObj = Nothing
                    End If
                End If
                If frmMain.flexLocalKiki.Item(k, LocalKikiIndex.室系統) = "RA" Then
                    Col_Index = 12
                    xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexLocalKiki.Item(k, 18)
                    If intPqNo = 1 Then
                        uObj = xlsSheet.Range("L" & CStr(Row_Index))
                        uObj.Font.bold = True
                        uObj = Nothing
                    End If
                    ' This is the pairing step. The first later SA row with TanNo 0 and the same
                    ' BuzaiID supplies its column 18 value for column K of this RA line, and the
                    ' search stops there. If none is found, K stays empty.
                    If CDecSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.CalcQ_SA)) > 0 And CDecSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.CalcQ_RA)) > 0 Then
                        '次のレコードのセット
                        For j = k + 1 To frmMain.flexLocalKiki.Rows.Count - 1
                            If CIntSafty(frmMain.flexLocalKiki(j, LocalKikiIndex.BuzaiID)) = CIntSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.BuzaiID)) Then

                                ' 室系統が SAで、ポンチダンでない場合
                                If Trim(frmMain.flexLocalKiki.Item(j, LocalKikiIndex.室系統)) = "SA" And CIntSafty(frmMain.flexLocalKiki.Item(j, LocalKikiIndex.TanNo)) = 0 Then
                                    Col_Index = 11
                                    xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexLocalKiki(j, 18)
                                    If intPqNo = 1 Then
                                        uObj = xlsSheet.Range("K" & CStr(Row_Index))
                                        uObj.Font.bold = True
                                        uObj = Nothing
                                    End If
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
            Else
                ' Non-main rows print their SA or RA airflow only when CalcQ1 is above zero, and
                ' they are never bolded.
                If CDecSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.CalcQ1)) > 0 Then
                    If frmMain.flexLocalKiki.Item(k, LocalKikiIndex.室系統) = "SA" Then
                        Col_Index = 11
                        xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexLocalKiki(k, 18)
                    End If
                    If frmMain.flexLocalKiki.Item(k, LocalKikiIndex.室系統) = "RA" Then
                        Col_Index = 12
                        xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexLocalKiki(k, 18)
                    End If
                End If

            End If

            If intID > 0 Then

                Dim intFoundIndex As Short
                Dim intSupply As Short
                intFoundIndex = 0
                intSupply = 0
                ' FindRow searches flexRoomK column 1 for the room ID from row 1 on,
                ' case-insensitive, whole-cell match, without wrapping, and returns -1 when not
                ' found. In that case, columns 13 and 16 stay blank.
                intFoundIndex = frmMain.flexRoomK.FindRow(intID, 1, 1, False, True, False)
                If intFoundIndex <> -1 Then
                    Col_Index = 13
                    intSupply = CIntSafty(frmMain.flexRoomK(intFoundIndex, flexRoomKIndex.RASA_Sw))
                    ' An RASA_Sw value of 1 prints supply (給気), and any other value prints exhaust
                    ' (排気).
                    If CIntSafty(frmMain.flexRoomK(intFoundIndex, flexRoomKIndex.RASA_Sw)) = 1 Then
                        xlsSheet.cells(Row_Index, Col_Index) = "給気"
                    Else
                        xlsSheet.cells(Row_Index, Col_Index) = "排気"
                    End If
                End If

                ' Column 14 follows the same rule for main and non-main rows. intSupply stays 0
                ' when the room is not found, so such rows fall through to the RA branch: grid
                ' column 8, but only when CalcQ_RA is above zero.
                If intKosu2 = 0 Then
                    Col_Index = 14

                    If intSupply = 1 Then
                        If CDecSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.CalcQ_SA)) > 0 Then
                            xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexLocalKiki(k, 7)
                        End If
                    Else
                        If CDecSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.CalcQ_RA)) > 0 Then
                            xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexLocalKiki(k, 8)
                        End If
                    End If
                Else
                    Col_Index = 14
                    If intSupply = 1 Then
                        If CDecSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.CalcQ_SA)) > 0 Then
                            xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexLocalKiki(k, 7)
                        End If
                    Else
                        If CDecSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.CalcQ_RA)) > 0 Then
                            xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexLocalKiki(k, 8)
                        End If
                    End If
                End If

            End If

            '品番機器番号
            If CIntSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.ID)) > 0 Then
                Col_Index = 15
                ' The first room is printed as "R" plus its ID, and column 16 gets flexRoomK
                ' column 4 of the matching room row.
                xlsSheet.cells(Row_Index, Col_Index) = "R" & CIntSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.ID))
                Dim c As Short
                c = 0
                c = frmMain.flexRoomK.FindRow(intID, 1, 1, False, True, False)
                If c <> -1 Then
                    Col_Index = 16
                    xlsSheet.cells(Row_Index, Col_Index) = frmMain.flexRoomK(c, 4)
                End If
            End If

            ' When several rooms are linked, the line grows to Kosu text lines and columns 15 and
            ' 16 are rebuilt as CRLF-separated lists, one entry per set ID in ID2..ID5 order.
            If Kosu > 1 Then
                Dim strTitle As String
                strTitle = xlsSheet.Cells(4, 2).value
                ' The suffix is added only while the title still reads exactly 機器風量一覧表, so each
                ' sheet gets it at most once.
                If Trim(strTitle) = "機器風量一覧表" Then
                    xlsSheet.Cells(4, 2) = strTitle & "（同室複数判定あり）"
                End If
                ' For example, Kosu=3 sets the line height to 15.75 × 3 = 47.25.
                xlsSheet.Cells(Row_Index, 1).RowHeight = sngLineSpace * Kosu                                 '行高さの設定　LocalKikiCountの行数分

                Col_Index = 15

                Dim j2 As String
                ' The cell is read back so the first room written above stays as the first entry
                ' of the list.
                j2 = xlsSheet.Cells(Row_Index, Col_Index).value

                If intID2 > 0 Then
                    j2 = j2 & vbCrLf & "R" & CIntSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.ID2))
                End If

                If intID3 > 0 Then
                    j2 = j2 & vbCrLf & "R" & CIntSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.ID3))
                End If

                If intID4 > 0 Then
                    j2 = j2 & vbCrLf & "R" & CIntSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.ID4))
                End If

                If intID5 > 0 Then
                    j2 = j2 & vbCrLf & "R" & CIntSafty(frmMain.flexLocalKiki(k, LocalKikiIndex.ID5))
                End If

                xlsSheet.cells(Row_Index, Col_Index) = j2               'LocalKikiCount行目に機器番号などのセット
                Dim j3 As String
                Dim strFoundIndex As Short
                strFoundIndex = 0
                Col_Index = 16
                j3 = xlsSheet.Cells(Row_Index, Col_Index).value

                If intID2 > 0 Then
                    strFoundIndex = frmMain.flexRoomK.FindRow(intID2, 1, 1, False, True, False)
                    If strFoundIndex <> -1 Then
                        j3 = j3 & vbCrLf & frmMain.flexRoomK(strFoundIndex, 4)
                    Else
                        ' An unmatched room still adds an empty line, which keeps each column 16
                        ' entry level with its R entry in column 15.
                        j3 = j3 & vbCrLf
                    End If
                End If

                If intID3 > 0 Then
                    strFoundIndex = frmMain.flexRoomK.FindRow(intID3, 1, 1, False, True, False)
                    If strFoundIndex <> -1 Then
                        j3 = j3 & vbCrLf & frmMain.flexRoomK(strFoundIndex, 4)
                    Else
                        j3 = j3 & vbCrLf
                    End If
                End If

                If intID4 > 0 Then
                    strFoundIndex = frmMain.flexRoomK.FindRow(intID4, 1, 1, False, True, False)
                    If strFoundIndex <> -1 Then
                        j3 = j3 & vbCrLf & frmMain.flexRoomK(strFoundIndex, 4)
                    Else
                        j3 = j3 & vbCrLf
                    End If
                End If

                If intID5 > 0 Then
                    strFoundIndex = frmMain.flexRoomK.FindRow(intID5, 1, 1, False, True, False)
                    If strFoundIndex <> -1 Then
                        j3 = j3 & vbCrLf & frmMain.flexRoomK(strFoundIndex, 4)
                    Else
                        j3 = j3 & vbCrLf
                    End If
                End If

                xlsSheet.cells(Row_Index, Col_Index) = j3               'LocalKikiCount行目に機器番号などのセット
            End If

            Col_Index = 17          '備考欄
            ' Every printed line ends with the trimmed remarks in column 17.
            xlsSheet.cells(Row_Index, Col_Index) = Trim(frmMain.flexLocalKiki.Item(k, LocalKikiIndex.備考))

' Skipped SA rows jump straight here, so they use no sheet line and do not advance Row_Index.
NextRec:
        Next
    End Sub

End Module
