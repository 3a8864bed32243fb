' Fills the duct list worksheets in Excel from the rows of the flexDuctConnect grid, taking part
' names from the flexBuzai grid and prices from GetDuctMas and GetBuzaiMas. Grid rows are grouped
' by the type in column 0 (1 or 2) and by the number in column 1, which picks the page, and each
' page gets its own sheet opened through ExSheetOpen2 into xlsSheet. Writing goes through the
' shared gXls_Row and gXls_Col positions. Type 2 sheets are laid out one row lower and one column
' to the right of type 1. Only a failed sheet open makes Duct_Print return False.
Imports C1.Win.C1FlexGrid

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    '''<summary>
    '''ダクト一覧表印刷
    '''</summary>
    Public Function Duct_Print(ByRef intSw As Short) As Boolean

        Dim r As Short
        Dim j As Short
        Dim MaxRow As Short
        Dim MaxRow2 As Short
        Dim IntHoushiki As Short
        Dim intCol As Short

        Dim strSheetGroup As String = ""
        Dim strEXCEL_NO As String = ""
        Dim strSheetName As String = ""

        Const ColDuctSt As Integer = 4
        Const ColDuctAD As Integer = 3
        Const ColDuctBS As Integer = 2

        On Error GoTo Err_Renamed
        ' The result starts as True and stays so unless a sheet fails to open; runtime errors go
        ' to Err_Renamed, which resumes at the next statement rather than ending the call.
        Duct_Print = True

        MaxRow = flexDuctConnect.Rows.Count - 1     '最大行数
        For r = 1 To MaxRow
            If intCol < CIntSafty(flexDuctConnect.Item(r, 1)) Then '排気_外気No.
                intCol = CIntSafty(flexDuctConnect.Item(r, 1))
            End If
        Next r

        ' For each type, the highest column 1 value among that type's rows gives the page count,
        ' e.g. rows numbered 1, 3 and 2 give three pages; a type with no rows gives zero pages and
        ' opens no sheet.
        For IntHoushiki = 1 To 2
            intCol = 0
            MaxRow = flexDuctConnect.Rows.Count - 1     '最大行数
            For r = 1 To MaxRow
                If IntHoushiki = CIntSafty(flexDuctConnect.Item(r, 0)) Then '方式
                    If intCol < CIntSafty(flexDuctConnect.Item(r, 1)) Then '排気_外気No.
                        intCol = CIntSafty(flexDuctConnect.Item(r, 1))
                    End If
                End If
            Next r

            MaxRow2 = intCol                                'ページ数

            For j = 1 To MaxRow2
                Select Case IntHoushiki
                    Case 1          'Ｂ送風機
                        strSheetGroup = "B空調機ダクト一覧表"
                        strSheetName = "B空調機ダクト一覧表"
                        ' With more than one page the sheet name carries the page number, so page
                        ' 2 of 3 opens as 空調機ダクト一覧表(p_2); a single page uses the bare name.
                        If MaxRow2 > 1 Then
                            strEXCEL_NO = "空調機ダクト一覧表(p_" & j & ")"
                            If ExSheetOpen2(strSheetGroup, strEXCEL_NO, strSheetName) = False Then
                                ' A failed open stops every remaining page and both types. The
                                ' result is then set to False.
                                GoTo End_Duct_Print
                            End If
                        Else
                            strEXCEL_NO = "空調機ダクト一覧表"
                            If ExSheetOpen2(strSheetGroup, strEXCEL_NO, strSheetName) = False Then
                                GoTo End_Duct_Print
                            End If
                        End If
                    Case 2          'Ｂ換気送風機
                        strSheetGroup = "B空調機ダクト一覧表2020"
                        strSheetName = "B空調機ダクト一覧表2020"
                        ' Same naming rule for type 2, e.g. page 1 of 2 opens as
                        ' 空調機ダクト一覧表2020(p_1).
                        If MaxRow2 > 1 Then
                            strEXCEL_NO = "空調機ダクト一覧表2020(p_" & j & ")"
                            If ExSheetOpen2(strSheetGroup, strEXCEL_NO, strSheetName) = False Then
                                GoTo End_Duct_Print
                            End If
                        Else
                            strEXCEL_NO = "空調機ダクト一覧表2020"
                            If ExSheetOpen2(strSheetGroup, strEXCEL_NO, strSheetName) = False Then
                                GoTo End_Duct_Print
                            End If
                        End If
                End Select

                ' The header cells are written on every opened page: row 1 column 21 gets the
                ' version number and row 2 column 21 the management number with its label.
                gXls_Row = 1
                xlsSheet.Cells(gXls_Row, 21) = L_W.VerNo '議案Noの更新
                gXls_Row = 2
                xlsSheet.Cells(gXls_Row, 21) = "管理No: " & L_W.KanriNo '管理Noの更新

                'グループ №
                If IntHoushiki = 2 Then         'Ｂ換気送風機
                    ' Only type 2 sheets receive the plan group number, in row 2 column 7.
                    gXls_Row = 2
                    xlsSheet.Cells(gXls_Row, 7) = L_W.PlanGroupNo
                End If

                ' Each written row takes its position from the duct sequence mapping below, which
                ' overrides this starting value.
                gXls_Row = 14                               '書込行位置

                Dim strDat As String = ""                   '書込データ
                Dim strBuzaiW As String = ""                '部材寸法W
                Dim DuctSeq As Short = 0                    'ダクトSeq
                Dim strKikiSyu As String = ""               '機種
                Dim intBuzaiID As Short = 0                 '工研設置部材ID
                Dim KokenName As String = ""                '機器名
                Dim KokenName2 As String = ""               '管径
                Dim DeviceDimension As Single = 0           'ダクト寸法
                Dim intKanDia As Short = 0                  'ダクト管φ
                Dim strTextName As String = ""              'フィルター品番
                Dim DeviceID As Short = 0                   'フィルター部材ID
                Dim m_AWG As Single = 0                     '中央差込短辺・単価
                Dim IntDeviceID As Short = 0                '部材リスト行
                Dim strKanDia As String = ""                '管径リスト
                Dim mass As Short = 0                       '管径数
                Dim pram As String() = {}                   '管径
                Dim m_Air As Single                         '中央差込長辺
                Dim DuctHeight As Single                    'ダクト円相当

                '部材を確定
                Dim intQty As Short                         '機器枚数合計
                Dim intTK As Short
                Dim intCnt As Short
                Dim IntDeviceQty As Short
                Dim IntKaryuKi As Short

                MaxRow = flexDuctConnect.Rows.Count - 1     '最大行数
                ' Only grid rows whose type matches the current type and whose column 1 number
                ' equals the current page are written to this sheet.
                For r = 1 To MaxRow
                    If IntHoushiki = CIntSafty(flexDuctConnect.Item(r, 0)) Then '方式
                        If j = CIntSafty(flexDuctConnect.Item(r, 1)) Then '排気外気No.
                            DuctSeq = CIntSafty(flexDuctConnect.Item(r, 3))
                            'ダクトSeqから書込行位置
                            Select Case DuctSeq
                                ' The duct sequence in column 3 fixes the sheet row: 11-17 go to
                                ' rows 14-20, 20 to 21, 21-27 to 22-28, 30 to 35, 31-37 to 36-42,
                                ' 40 to 43 and 41-47 to 44-50; e.g. sequence 33 lands on row 38.
                                Case 11 To 17
                                    gXls_Row = DuctSeq + 3
                                Case 20
                                    gXls_Row = 21
                                Case 21 To 27
                                    gXls_Row = DuctSeq + 1
                                Case 30
                                    gXls_Row = 35
                                Case 31 To 37
                                    gXls_Row = DuctSeq + 5
                                Case 40
                                    gXls_Row = 43
                                Case 41 To 47
                                    gXls_Row = DuctSeq + 3
                                ' Any other sequence value, such as 18 or 29, skips the grid row
                                ' without writing anything.
                                Case Else
                                    Continue For
                            End Select
                            ' Type 2 rows shift down by one, so sequence 33 goes to row 39 there.
                            If IntHoushiki = 2 Then '換気送風機
                                gXls_Row = gXls_Row + 1
                            End If

                            ' The type code from column 11 becomes its display name through the
                            ' DuctSyu code list, while the raw code stays in strKikiSyu for the
                            ' GetDuctMas lookup further down.
                            strKikiSyu = Trim(flexDuctConnect.Item(r, 11))  '機種―コード値を変換する
                            strDat = SetCodeFiguretoName("DuctSyu", strKikiSyu)
                            gXls_Col = 5
                            If IntHoushiki = 2 Then     '換気送風機
                                gXls_Col = 6
                            End If
                            xlsSheet.Cells(gXls_Row, gXls_Col) = strDat    'ダクト種別→シート

                            ' Column 15 goes to sheet column 6 and column 13 to column 7 (7 and 8
                            ' for type 2), both with two decimals, e.g. 0.3 is written as 0.30.
                            DeviceDimension = CSngSafty(flexDuctConnect.Item(r, 15)) 'ダクト底辺
                            strDat = Format(DeviceDimension, "0.00")
                            gXls_Col = 6
                            If IntHoushiki = 2 Then     '換気送風機
                                gXls_Col = 7
                            End If
                            xlsSheet.Cells(gXls_Row, gXls_Col) = strDat

                            DeviceDimension = CSngSafty(flexDuctConnect.Item(r, 13)) 'ダクト長辺
                            strDat = Format(DeviceDimension, "0.00")
                            gXls_Col = 7
                            If IntHoushiki = 2 Then     '換気送風機
                                gXls_Col = 8
                            End If
                            xlsSheet.Cells(gXls_Row, gXls_Col) = strDat

                            'ダクト径
                            intKanDia = CIntSafty(flexDuctConnect.Item(r, 14)) 'ダクト管φ
                            ' The diameter is written as a whole number, without the two-decimal
                            ' format used for the other sizes.
                            strDat = CStr(intKanDia)
                            gXls_Col = 8
                            If IntHoushiki = 2 Then     '換気送風機
                                gXls_Col = 9
                            End If
                            xlsSheet.Cells(gXls_Row, gXls_Col) = strDat

                            'ダクト 長辺 短辺 円相当
                            DuctHeight = CIntSafty(flexDuctConnect.Item(r, 12)) / 1000 'ダクト円相当
                            ' Column 12 is read as a whole number and divided by 1000 before the
                            ' lookup, so 250 is passed as 0.25; the m_Air and m_AWG written next
                            ' are the values they hold after GetDuctMas returns.
                            Call GetDuctMas(strKikiSyu, DuctHeight, m_AWG, m_Air)
                            strDat = Format(m_Air, "0.00") '中央差込長辺
                            gXls_Col = 14
                            If IntHoushiki = 2 Then     '換気送風機
                                gXls_Col = 15
                            End If
                            xlsSheet.Cells(gXls_Row, gXls_Col) = strDat

                            strDat = Format(m_AWG, "0.00") '中央差込短辺
                            gXls_Col = 15
                            If IntHoushiki = 2 Then     '換気送風機
                                gXls_Col = 16
                            End If
                            xlsSheet.Cells(gXls_Row, gXls_Col) = strDat


                            ' Sequences 20, 30 and 40 are filter rows: they get a filter name and
                            ' price only on type 2 sheets and nothing further on type 1, while
                            ' every other sequence takes its installed part from column 9.
                            If DuctSeq = 20 Or DuctSeq = 30 Or DuctSeq = 40 Then     'ダクトSeqによってフィルター選択
                                If IntHoushiki = 2 Then     '換気送風機
                                    DeviceID = CIntSafty(flexDuctConnect.Item(r, 8)) 'フィルター部材ID

                                    If DeviceID <> 0 Then
                                        ' FindRow searches flexBuzai column 2 from row 1 for an
                                        ' exact, case-insensitive match of the ID and returns -1
                                        ' when absent; the name then stays blank but the price
                                        ' lookup still runs.
                                        IntDeviceID = flexBuzai.FindRow(CStr(DeviceID), 1, 2, False, True, False)
                                        strTextName = ""
                                        If IntDeviceID <> -1 Then
                                            strTextName = Trim(flexBuzai.Item(IntDeviceID, 3))
                                        End If
                                        strDat = strTextName
                                        ' Inside this branch the type is always 2, so the filter
                                        ' name lands in column 13 and its price in column 14.
                                        gXls_Col = 12
                                        If IntHoushiki = 2 Then     '換気送風機
                                            gXls_Col = 13
                                        End If
                                        xlsSheet.Cells(gXls_Row, gXls_Col) = strDat     'フィルター品番→シート

                                        '機器配置から枚数を取得する
                                        intCnt = 0
                                        IntDeviceQty = 0
                                        intTK = 0
                                        IntKaryuKi = 0
                                        intQty = 0
                                        ' Single quotes in the part name are doubled so the name
                                        ' fits inside the SQL string literal; rows with AiteID
                                        ' 9999 are left out.
                                        gcmd.CommandText = "select * from tblDevD WHERE BuzaiID=" & DeviceID & " AND AiteID<>9999 AND Hinban='" & Replace(strTextName, "'", "''") & "'" & " order by BuzaiID"
                                        gdbRD = gcmd.ExecuteReader

                                        ' Only the number of matching rows is used as the
                                        ' quantity, e.g. three matching rows give 3; with no rows
                                        ' intQty stays 0.
                                        Do While gdbRD.Read
                                            intCnt = gdbRD.Item("DevMax")
                                            intTK = gdbRD.Item("DevCal")
                                            IntDeviceQty = gdbRD.Item("Dev")
                                            IntKaryuKi = IntKaryuKi + 1
                                        Loop
                                        gdbRD.Close()
                                        If IntKaryuKi > 0 Then
                                            intQty = IntKaryuKi 'TK用の枚数
                                        End If

                                        '部材コード,名称から単価データを取得する
                                        SelectRASA = 1
                                        ' SelectRASA is set to 1 just before each GetBuzaiMas call
                                        ' in both branches; here the part name, the fixed argument
                                        ' C, the counted quantity and the filter ID produce the
                                        ' unit price.
                                        m_AWG = GetBuzaiMas(strTextName, "C", intQty, DeviceID)
                                        strDat = Format(m_AWG, "0.00")
                                        gXls_Col = 13
                                        If IntHoushiki = 2 Then     '換気送風機
                                            gXls_Col = 14
                                        End If
                                        xlsSheet.Cells(gXls_Row, gXls_Col) = strDat     'フィルター単価→シート
                                    End If
                                End If
                            Else
                                intBuzaiID = CIntSafty(flexDuctConnect.Item(r, 9)) '工研設置
                                ' A part ID of 0 leaves the model, name and price cells of this
                                ' row empty.
                                If intBuzaiID <> 0 Then
                                    '機器種別
                                    IntDeviceID = flexBuzai.FindRow(CStr(intBuzaiID), 1, 2, False, True, False)
                                    KokenName = ""
                                    strBuzaiW = ""
                                    If IntDeviceID <> -1 Then
                                        KokenName = Trim(flexBuzai.Item(IntDeviceID, 3))
                                        strBuzaiW = Trim(flexBuzai.Item(IntDeviceID, 13)) '部材寸法W(通常W300)
                                    End If
                                    ' A width of 0 in the parts grid is written as a blank cell
                                    ' instead of 0.
                                    If strBuzaiW = "0" Then
                                        strBuzaiW = ""
                                    End If

                                    '型式
                                    strDat = strBuzaiW
                                    gXls_Col = 3
                                    If IntHoushiki = 2 Then
                                        gXls_Col = 4
                                    End If
                                    xlsSheet.Cells(gXls_Row, gXls_Col) = strDat

                                    '機器名
                                    strDat = KokenName
                                    gXls_Col = 12
                                    If IntHoushiki = 2 Then     '換気送風機
                                        gXls_Col = 13
                                    End If
                                    xlsSheet.Cells(gXls_Row, gXls_Col) = strDat

                                    ' 管径の取得
                                    strKanDia = Trim(flexDuctConnect.Item(r, 16))
                                    ' mass receives the count of comma-separated diameters, and
                                    ' pram(mass - 1) takes the last one, e.g. 100,150 yields 150,
                                    ' which is passed to GetBuzaiMas together with the part name.
                                    mass = SplitStringByDelimiter(strKanDia, pram, ",")
                                    KokenName2 = pram(mass - 1) '管径の末尾をKokenName2に取得

                                    'ダクト部材
                                    SelectRASA = 1
                                    ' Ordinary parts pass a quantity of 0, unlike the counted
                                    ' quantity used for filters.
                                    m_AWG = GetBuzaiMas(KokenName, KokenName2, 0, intBuzaiID) '部材単価→シート
                                    strDat = Format(m_AWG, "0.00")
                                    gXls_Col = 13
                                    If IntHoushiki = 2 Then     '換気送風機
                                        gXls_Col = 14
                                    End If
                                    xlsSheet.Cells(gXls_Row, gXls_Col) = strDat
                                End If

                            End If

                        End If
                    End If

                Next r
            Next j
        Next IntHoushiki

        ' Normal completion ends here with the result still True, so End_Duct_Print is reached
        ' only through a failed sheet open.
        On Error GoTo 0
        Exit Function

Err_Renamed:
        ' This one error code resumes at the next statement without calling ErrMsg.
        If Err.Number = -2147417851 Then
            On Error GoTo Err_Renamed
            Resume Next
        End If
        ' Every other error is passed to ErrMsg; whatever it returns, execution resumes after the
        ' failing statement, so errors never change the result.
        If ErrMsg(Err.Number, "Duct_Print") = True Then
            On Error GoTo Err_Renamed
            Resume Next
        End If
        On Error GoTo Err_Renamed
        Resume Next

End_Duct_Print:     'EXCELシートオープン失敗
        Duct_Print = False
    End Function

End Class
