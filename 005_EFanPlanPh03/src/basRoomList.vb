Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Imports VB = Microsoft.VisualBasic


Module basRoomList

    ''' <summary>
    ''' Highest area number in use, 1 to 6. CalcFloor sets it, and sets it to 0 for PlanNo 80 with
    ''' no rooms.
    ''' </summary>
    Public gintMaxAreaNo As Short
    ''' <summary>
    ''' 1 when more than one area is in use, otherwise 0.
    ''' </summary>
    Public gintMultiAreaSw As Short
    Public Area_Data(5) As AreaHantei

    ''' <summary>
    ''' Columns 1 to 9 of the area grid, with column 10 holding the totals of 1 to 9.
    ''' </summary>
    Public Enum flexAreaCalcCol
        ID = 0
        Area_1 = 1
        Area_2 = 2
        Area_3 = 3
        Area_4 = 4
        Area_tikai = 5
        Area_U2 = 6
        Area_U3 = 7
        Area_U4 = 8
        Area_NON = 9
        Area_Calc = 10
    End Enum

    Public Structure AreaHantei
        Dim NeedQ As Decimal
        Dim EffectQ As Decimal
        Dim Kekka_Kanki As Decimal
        Dim KankiCnt0 As Decimal
        Dim KankiCnt As Decimal
        Dim Kekka_Kaisu As Decimal
        Dim EffectQ0 As Decimal
        Dim EffectQ1 As Decimal
        Dim Kekka_InOut As Decimal
        Dim Capacity As Decimal
    End Structure

    ''' <summary>
    ''' With strTarget "Excel" the list is saved into the Doc folder, with "PREVIEW" a print preview
    ''' is shown, and any other value prints. With AllPrintSw 1 or 2 it writes into an existing book
    ''' and saves it without preview or print.
    ''' </summary>
    Public Sub PrintRoomList(ByRef strTarget As String)

        Dim intStatus As Integer
        Dim intArea As Short
        Dim intFloor_Calc As Short
        Dim intTeisei As Short
        Dim strMsg As String
        Dim strFolder As String = ""
        Dim strBook As String = ""
        Dim instr As String
        Dim strPrint(-1) As String
        Dim strClip As String

        On Error GoTo ErrorHandler_PrintRoomList

        frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor

        '選択肢に居室がない場合(見出し行のみ)、メッセージを出して、処理を終了
        If frmMain.flexRoom.Rows.Count = 1 Then
            strMsg = "部屋データがありません。"
            MsgBox(strMsg, MsgBoxStyle.OkOnly, "部屋設定一覧表")
            frmMain.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If


        'ワーク名
        Call GetExcelVer()
        If L_W.AllPrintSw = 2 Or L_W.AllPrintSw = 1 Then
            Dim NOTS08 As String = basSetData.getNots08()
            strMsg = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
            If mintExcelVer >= 12 Then
                gstrBookName = strMsg & "\Doc\" & Trim(L_W.KanriNo) & "(" & NOTS08 & ").XLSX"
                gstrBookNameSave = strMsg & "\Doc\" & Trim(L_W.KanriNo) & "(" & NOTS08 & ").XLSX"
            Else
                gstrBookName = strMsg & "\Doc\" & Trim(L_W.KanriNo) & "(" & NOTS08 & ").XLS"
                gstrBookNameSave = strMsg & "\Doc\" & Trim(L_W.KanriNo) & "(" & NOTS08 & ").XLS"
            End If
            ' In batch mode the book to open is L_W.BookName, and the name built above stays only
            ' in gstrBookNameSave. No template is copied.
            gstrBookName = L_W.BookName
        Else
            strFolder = gIni.strMstaFolder
            If strTarget = "Excel" Then
                strMsg = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                If My.Computer.FileSystem.DirectoryExists(strMsg & "\Doc") = False Then
                    My.Computer.FileSystem.CreateDirectory(strMsg & "\Doc")
                End If
                If mintExcelVer >= 12 Then
                    gstrBookName = strMsg & "\Doc\" & Trim(L_W.KanriNo) & "部屋設定一覧.XLSX"
                    gstrBookNameSave = strMsg & "\Doc\" & Trim(L_W.KanriNo) & "部屋設定一覧.XLSX"
                Else
                    gstrBookName = strMsg & "\Doc\" & Trim(L_W.KanriNo) & "部屋設定一覧.XLS"
                    gstrBookNameSave = strMsg & "\Doc\" & Trim(L_W.KanriNo) & "部屋設定一覧.XLS"
                End If
            Else
                If mintExcelVer >= 12 Then
                    strMsg = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                    gstrBookName = strMsg & "\" & Trim(L_W.KanriNo) & "Work.XLSX"
                    gstrBookNameSave = strMsg & "\" & Trim(L_W.KanriNo) & "Work.XLSX"
                Else
                    strMsg = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                    gstrBookName = strMsg & "\" & Trim(L_W.KanriNo) & "Work.XLS"
                    gstrBookNameSave = strMsg & "\" & Trim(L_W.KanriNo) & "Work.XLS"
                End If
            End If
            If mintExcelVer >= 12 Then
                strBook = "KankiMituE.xlsx"
            Else
                strBook = "KankiMituE.xls"
            End If

            If My.Computer.FileSystem.FileExists(strFolder & "\" & strBook) = False Then
                strMsg = "ファイルが見つかりません。" & vbCrLf
                strMsg = strMsg & "  フォルダ：" & strFolder & vbCrLf
                strMsg = strMsg & "  ファイル：" & strBook
                MsgBox(strMsg, MsgBoxStyle.OkOnly, "部屋設定一覧表")
                frmMain.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            If My.Computer.FileSystem.FileExists(gstrBookName) = True Then
                On Error Resume Next
                My.Computer.FileSystem.DeleteFile(gstrBookName)
                On Error GoTo 0
            End If

            On Error Resume Next
            My.Computer.FileSystem.CopyFile((strFolder & "\" & strBook), gstrBookName, True)
            If Err.Number Then
                strMsg = "ファイルが作成できません。" & vbCrLf
                strMsg = strMsg & "  ファイル：" & gstrBookName
                MsgBox(strMsg, MsgBoxStyle.Critical, "部屋設定一覧表")
                frmMain.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            On Error GoTo 0
        End If

        '-------------------------------------------------------------------------
        ' EXCELオブジェクトの起動
        '-------------------------------------------------------------------------
        On Error Resume Next

        '-------------------------------------------------------------------------
        ' EXCELを開く
        '-------------------------------------------------------------------------
        If Excel_App_Open(frmMain, "部屋設定一覧表") = False Then Exit Sub

' If the book cannot be opened, the template is copied once into tmp_up2 and opened there.
' intStatus 1 stops a second retry and later sends the saved copy back to gstrBookNameSave.
ReTry:
        On Error Resume Next
        xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
        If Err.Number Then
            If intStatus = 0 Then
                intStatus = 1
                strClip = gIni.strTmpFolderV3 & "\tmp_up2"
                On Error Resume Next
                If My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) = False Then
                    My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                End If
                If My.Computer.FileSystem.DirectoryExists(strClip) = False Then
                    My.Computer.FileSystem.CreateDirectory(strClip)
                End If
                On Error GoTo 0
                If mintExcelVer >= 12 Then
                    gstrBookName = strClip & "\" & Trim(L_W.KanriNo) & "部屋設定一覧.XLSX"
                Else
                    gstrBookName = strClip & "\" & Trim(L_W.KanriNo) & "部屋設定一覧.XLS"
                End If
                My.Computer.FileSystem.CopyFile((strFolder & "\" & strBook), gstrBookName, True)
                ' Clears the error so the retry starts clean.
                Err.Number = 0
                GoTo ReTry
            End If
            strMsg = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf
            strMsg = strMsg & "  （" & gstrBookName & "）" & vbCrLf
            strMsg = strMsg & "  処理を終了します。"
            MsgBox(strMsg, MsgBoxStyle.Critical, "部屋設定一覧表")
            frmMain.Cursor = System.Windows.Forms.Cursors.Default
            On Error GoTo 0
            xlsApp.Quit()
            xlsApp = Nothing
            Exit Sub
        End If
        On Error GoTo 0

        '開かれたブック（ファイル）のシート数を求める。
        gintSheetCnt = xlsBook.WorkSheets.Count
        frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor

        If RoomList_Print() = False Then
            xlsSheet = Nothing
            xlsBook.Close()
            xlsBook = Nothing
            xlsApp.Quit()
            xlsApp = Nothing
            frmMain.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        If L_W.AllPrintSw = 2 Or L_W.AllPrintSw = 1 Then
            xlsBook.Save()

            On Error Resume Next

            xlsBook.Close()                         ' EXCEL出力ファイルClose()
            xlsBook = Nothing
            xlsApp.Quit()                           ' EXCELオブジェクト Quit()
            xlsApp = Nothing

            On Error GoTo 0

            frmMain.Cursor = System.Windows.Forms.Cursors.Default

        Else

            ' Suppresses Excel's confirmations for sheet deletion and saving.
            xlsApp.DisplayAlerts = False

            intFloor_Calc = xlsBook.WorkSheets.Count
            ' The count is taken once. After deletions the index passes the real count, WorkSheets
            ' raises an error, and that ends the loop.
            For intArea = 1 To intFloor_Calc
                On Error Resume Next
                xlsSheet = xlsBook.WorkSheets(intArea)
                If Err.Number Then
                    On Error GoTo ErrorHandler_PrintRoomList
                    Exit For
                End If

                On Error GoTo ErrorHandler_PrintRoomList

                xlsSheet.Activate()
                If AnsiLeftB(CStr(xlsSheet.Name), 1) = "B" Then
                    xlsSheet.Delete()
                    ' Deleting shifts the next sheet into this index, so the index is stepped back
                    ' to check it.
                    intArea = intArea - 1
                End If
            Next

            On Error Resume Next
            intFloor_Calc = xlsBook.WorkSheets.Count
            If intFloor_Calc > 0 Then
                xlsSheet = xlsBook.WorkSheets(1)
                xlsSheet.Activate()
            End If
            On Error GoTo 0

            If strTarget <> "Excel" Then
                xlsBook = xlsApp.Workbooks(1)
                xlsBook.WorkSheets(1).Select()

                xlsBook.Application.Visible = True

                On Error Resume Next
                '-------------------------------------------------------------------------
                ' EXCELへ出力する(指定されたファイル名で自動的に保存される）
                '-------------------------------------------------------------------------
                If strTarget = "PREVIEW" Then
                    xlsApp.Workbooks(1).WorkSheets.PrintPreview()
                Else
                    xlsApp.Workbooks(1).WorkSheets.printout(Preview:=False)
                End If

                On Error GoTo 0
            End If
            If strTarget = "Excel" Then
                xlsBook.Save()
            End If
            xlsBook.Close()
            xlsBook = Nothing
            xlsApp.Quit()
            xlsApp = Nothing

            Call ProcessCheck()

            frmMain.Cursor = System.Windows.Forms.Cursors.Default

            If strTarget = "Excel" Then
                MsgBox("Excel出力が終了しました", MsgBoxStyle.OkOnly, "部屋設定一覧表")
                If gIni.intEcoMode = 1 Or gIni.intEcoMode = 0 Then
                    If MsgBoxResult.Yes = MsgBox("Excelを起動して、出力ﾌｧｲﾙを開きますか？" & vbCrLf, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "部屋設定一覧表") Then
                        instr = gstrBookName
                        instr = """" & instr & """"
                        intTeisei = SplitStringByDelimiter(instr, strPrint, "\")
                        strBook = StrConv(strPrint(intTeisei - 1), VbStrConv.Uppercase)
                        intTeisei = SplitStringByDelimiter(strBook, strPrint, ".")
                        strFolder = StrConv(strPrint(intTeisei - 1), VbStrConv.Uppercase)

                        Dim str As New System.Text.StringBuilder(255)
                        ' A value above 32 means the lookup succeeded; the program found is
                        ' started with the quoted path.
                        If FindExecutable(instr, vbNullString, str) > 32 Then
                            strClip = str.ToString
                            instr = gstrBookName
                            instr = """" & instr & """"
                            Shell(strClip & " " & instr, 1)
                        End If
                    End If
                End If
                ' After a retry the book was written in tmp_up2, so it is copied to the intended
                ' Doc path. Errors are ignored.
                If intStatus = 1 Then
                    On Error Resume Next
                    My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                    On Error GoTo 0
                End If
            Else
                If gIni.intEcoMode = 1 And strTarget = "PRINTER" Then
                    If L_W.AllPrintSw = 1 Then
                    Else
                    End If
                    On Error Resume Next
                    ' The work file is only needed for preview or print and is removed after Excel
                    ' closes.
                    My.Computer.FileSystem.DeleteFile(gstrBookName)
                    On Error GoTo 0
                Else
                    On Error Resume Next
                    My.Computer.FileSystem.DeleteFile(gstrBookName)
                    On Error GoTo 0
                End If
            End If
        End If
        Exit Sub

ErrorHandler_PrintRoomList:
        ' Excel is quit on any unhandled error, and the book is not saved.
        strMsg = "PrintRoomList ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        xlsApp.Quit()
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Writes the summary rows and the room list into the "部屋設定一覧" sheet. Returns False when the
    ''' sheet cannot be opened or an error ends the function, and True otherwise; the caller closes
    ''' Excel on False.
    ''' </summary>
    Public Function RoomList_Print() As Object
        Dim flxGrid As C1.Win.C1FlexGrid.C1FlexGrid = frmMain.flexRoom
        Dim DataCol(5) As Short
        Dim RowNext(5) As Short
        Dim dblItem(10) As Decimal
        Dim Area As Short = 0
        Dim AreaCnt As Short = 0
        Dim StartCol As Short = 0
        Dim KentouArea() As Decimal
        Dim wkValue As Decimal
        Dim intRoom As Short
        Dim Kind As Short
        Dim Col As Short
        Dim CalcRow As Short
        Dim k As Short
        Dim intApply As Short
        Dim HikaribePrint As Short
        Dim intStartRow As Short
        Dim intEndRow As Short
        Dim strRange As String
        Dim strMethod As String
        Dim strProcess As String
        Dim strTemp As String

        On Error GoTo ErrorHandler_RoomList_Print

        RoomList_Print = False

        ' Row 8 starts the per-column summary block and row 22 the room list; the other entries
        ' stay 0.
        DataCol(0) = 8
        DataCol(1) = 22
        StartCol = 3

        For intRoom = 0 To 5
            RowNext(intRoom) = DataCol(intRoom)
        Next intRoom

        HikaribePrint = 0

        If frmMain.optVentChk_1.Checked Then HikaribePrint = 1

        strProcess = "B部屋設定"
        If ExSheetOpen2(strProcess, "部屋設定一覧", strProcess) = False Then
            Exit Function
        End If

        xlsSheet.cells(1, 1) = Trim(L_W.VerNo)
        xlsSheet.cells(2, 1) = "部　　屋　　設　　定　　一　　覧　　表"

        xlsSheet.cells(3, 11) = Format(Now, "yyyy年MM月dd日")

        xlsSheet.cells(3, 1) = "管理No：" & Trim(L_W.KanriNo)
        xlsSheet.cells(4, 1) = "件　名：" & RTrim(L_W.Kenmei)
        xlsSheet.cells(4, 11) = "周波数：" & CStr(L_W.Hz) & "Hz"

        CalcRow = 7
        xlsSheet.cells(CalcRow, StartCol + 1) = L_W.Floor_1
        xlsSheet.cells(CalcRow, StartCol + 2) = L_W.Floor_2
        xlsSheet.cells(CalcRow, StartCol + 3) = L_W.Floor_3
        xlsSheet.cells(CalcRow, StartCol + 4) = L_W.Floor_4
        xlsSheet.cells(CalcRow, StartCol + 5) = L_W.Floor_5
        xlsSheet.cells(CalcRow, StartCol + 6) = L_W.Floor_6
        xlsSheet.cells(CalcRow, StartCol + 7) = L_W.Floor_7
        xlsSheet.cells(CalcRow, StartCol + 8) = L_W.Floor_8
        xlsSheet.cells(CalcRow, StartCol + 9) = L_W.Floor_9

        ' dblItem has slots 0 to 10, so flexAreaCalc must have at most 11 columns.
        For Area = 1 To frmMain.flexAreaCalc.Cols.Count - 1
            dblItem(Area) = 0
        Next

        For AreaCnt = 1 To gintMaxAreaNo
            For Area = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)
                ' Summed over every area in use, unlike the 対象外 row (9) and the individual row
                ' (17), which come from a single grid.
                dblItem(Area) += CDecSafty(frmMain.flexAreaCalcArea(AreaCnt).Item(flexAreaCalcRow.Area_Kentou, Area))
            Next Area
        Next AreaCnt

        CalcRow = DataCol(0)

        For Area = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)
            ' A Decimal compared with Nothing compares with 0, so a zero sum leaves the cell
            ' blank.
            If dblItem(Area) <> Nothing Then
                xlsSheet.cells(CalcRow, StartCol + Area) = Format(fRound_Cap(2, dblItem(Area)), ".00")
            End If
        Next

        CalcRow = DataCol(0) + 1

        For intRoom = 1 To 9
            If CIntSafty(frmMain.flexAreaCalc.Item(flexAreaCalcRow.Area_Taisyougai, intRoom)) <> 0 Then
                ' Takes the 対象外 row of the displayed grid. Columns with listed 対象外 rooms are
                ' overwritten further down.
                xlsSheet.cells(CalcRow, StartCol + intRoom) = frmMain.flexAreaCalc.Item(2, intRoom)
            End If
        Next

        For Area = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)
            dblItem(Area) = 0
        Next

        For AreaCnt = 1 To gintMaxAreaNo
            For Area = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)
                dblItem(Area) += CDecSafty(frmMain.flexAreaCalcArea(AreaCnt).Item(flexAreaCalcRow.Area_Taisyou, Area))
            Next Area
        Next AreaCnt

        CalcRow = DataCol(0) + 2
        For Area = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)
            If dblItem(Area) <> Nothing Then
                xlsSheet.cells(CalcRow, StartCol + Area) = Format(fRound_Cap(2, dblItem(Area)), ".00")
            End If
        Next


        '------------------------------------------------------------------------
        ' 処理区画面積
        '------------------------------------------------------------------------
        For AreaCnt = 1 To gintMaxAreaNo
            ' One row per area, rows 11 to 16; the rows of unused areas are deleted at the end.
            CalcRow = DataCol(0) + 3 + (AreaCnt - 1)
            For Area = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)
                If CIntSafty(frmMain.flexAreaCalcArea(AreaCnt).Item(flexAreaCalcRow.Area_Kyouyou, Area)) <> 0 Then
                    xlsSheet.cells(CalcRow, StartCol + Area) = frmMain.flexAreaCalcArea(AreaCnt).Item(4, Area)
                End If
            Next
        Next

        CalcRow = DataCol(0) + 9
        AreaCnt = 1

        For Area = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)
            If CIntSafty(frmMain.flexAreaCalcArea(AreaCnt).Item(flexAreaCalcRow.Area_Kobetu, Area)) <> 0 Then
                xlsSheet.cells(CalcRow, StartCol + Area) = frmMain.flexAreaCalcArea(AreaCnt).Item(3, Area)
            End If
        Next

        For Area = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)
            dblItem(Area) = 0
        Next

        For AreaCnt = 1 To gintMaxAreaNo
            For Area = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)
                dblItem(Area) += CDecSafty(frmMain.flexAreaCalcArea(AreaCnt).Item(flexAreaCalcRow.Area_Kiseki, Area))
            Next Area
        Next AreaCnt

        ' The total column is rebuilt as the sum of columns 1 to 9 rather than from each area's
        ' total.
        dblItem(10) = 0

        For Area = 1 To 9
            dblItem(10) += dblItem(Area)
        Next

        CalcRow = DataCol(0) + 10

        For Area = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)

            If dblItem(Area) <> Nothing Then
                xlsSheet.cells(CalcRow, StartCol + Area) = Format(fRound_Cap(2, dblItem(Area)), ".00")
            End If
        Next

        '---------------------------------------------------------------------------------------------------
        '対象外
        '---------------------------------------------------------------------------------------------------
        ReDim KentouArea(10)

        Col = 0
        For intRoom = 1 To 10
            KentouArea(intRoom) = 0
        Next

        k = DataCol(1)

        ' Rooms with zero area are skipped when the kind is 全体 or ApplyKbnCode is 3. With PlanNo
        ' under 50 they are also skipped when neither column 11 nor 12 is checked, and with PlanNo
        ' 50 or more when the room name is blank.
        For intRoom = 1 To flxGrid.Rows.Count - 1

            intApply = 1
            If CDecSafty(flxGrid.Item(intRoom, flexRoomTextMatrixIndex.RoomArea)) = 0 Then
                If flxGrid.Item(intRoom, 4) = "全体" Then
                    intApply = 0
                Else
                    If CIntSafty(flxGrid.Item(intRoom, flexRoomTextMatrixIndex.ApplyKbnCode)) = 3 Then
                        intApply = 0
                    Else
                        If L_W.PlanNo < 50 Then
                            If flxGrid.Item(intRoom, 11) = False And flxGrid.Item(intRoom, 12) = False Then
                                intApply = 0
                            End If
                        Else
                            ' 部屋名が 入力されていない場合
                            If Trim(CStr(flxGrid.Item(intRoom, 6))) = "" Then
                                intApply = 0
                            End If
                        End If
                    End If
                End If
            End If

            If intApply = 1 Then
                xlsSheet.cells(k, 1) = flxGrid.Item(intRoom, 4)
                xlsSheet.cells(k, 2) = flxGrid.Item(intRoom, 5)
                strTemp = Trim(CStr(flxGrid.Item(intRoom, 6)))
                ' Line breaks are removed so the name stays on one line in the cell.
                strTemp = strTemp.Replace(vbCr, "").Replace(vbLf, "")
                xlsSheet.cells(k, 3) = strTemp
                wkValue = CDec(flxGrid.Item(intRoom, 9))
                ' 対象外 rooms are printed with negative area and volume.
                If flxGrid.Item(intRoom, 4) = "対象外" Then
                    xlsSheet.cells(k, 4) = -1 * wkValue
                Else
                    xlsSheet.cells(k, 4) = wkValue
                End If
                If flxGrid.Item(intRoom, 4) = "対象外" Then
                    ' Column 2 of the grid picks the summary column, and it must be 1 to 10 to
                    ' index KentouArea.
                    Col = CShort(flxGrid.Item(intRoom, 2))
                    KentouArea(Col) += wkValue
                End If
                wkValue = CDec(flxGrid.Item(intRoom, 10))
                xlsSheet.cells(k, 5) = wkValue
                If L_W.PlanNo = 80 Then
                Else
                    If flxGrid.Item(intRoom, 11) = True Then
                        xlsSheet.cells(k, 6) = "○"
                    End If
                    If flxGrid.Item(intRoom, 12) = True Then
                        xlsSheet.cells(k, 7) = "○"
                    End If
                End If
                ' A 1 in column 31 leaves cells 8 and 9 blank.
                If flxGrid.Item(intRoom, 31) = 1 Then
                Else
                    wkValue = CDec(flxGrid.Item(intRoom, 14))
                    xlsSheet.cells(k, 8) = wkValue
                    ' Column 9 shows the stepped rate from CalcNeedQ only when optVentChk_1 is
                    ' checked.
                    If HikaribePrint = 1 Then
                        wkValue = CDec(flxGrid.Item(intRoom, 15))
                        xlsSheet.cells(k, 9) = wkValue
                    End If
                End If
                wkValue = CDec(flxGrid.Item(intRoom, 16))
                If flxGrid.Item(intRoom, 4) = "対象外" Then
                    xlsSheet.cells(k, 10) = -1 * wkValue
                Else
                    xlsSheet.cells(k, 10) = wkValue
                End If
                wkValue = CDec(flxGrid.Item(intRoom, 17))
                xlsSheet.cells(k, 11) = wkValue
                k = k + 1
            End If
        Next intRoom

        RowNext(1) = k

        CalcRow = DataCol(0) + 1
        For intRoom = 1 To 9
            ' Overwrites row 9 with the negated sum of the listed 対象外 rooms. Example: rooms of 5
            ' and 7.5 in one column print -12.50 before rounding by method 2.
            If CIntSafty(CStr(KentouArea(intRoom))) <> 0 Then
                xlsSheet.cells(CalcRow, StartCol + intRoom) = Format(fRound_Cap(2, -1 * KentouArea(intRoom)), ".00")
            End If
        Next

        strMethod = ""
        Kind = 0
        CalcRow = 20
        ' Prints the rounding rule of entries 0 to 3 at row 20, for example "[四捨：2]"; only IDs 1
        ' and 2 have a cell.
        For intRoom = 0 To 3
            Kind = tblMathMethod(intRoom).Method
            Select Case Kind
                Case 1
                    strMethod = "実数"
                Case 2
                    strMethod = "四捨"
                Case 3
                    strMethod = "切捨"
                Case 4
                    strMethod = "切上"
                Case Else
                    strMethod = ""
            End Select
            strMethod = "[" & strMethod & "：" & CStr(tblMathMethod(intRoom).PositionS) & "]"
            Kind = tblMathMethod(intRoom).ID
            Select Case Kind
                Case 1
                    xlsSheet.cells(CalcRow, 10) = strMethod
                Case 2
                    xlsSheet.cells(CalcRow, 11) = strMethod
                Case 3
                Case 4
            End Select
        Next

        ' Deletes the unused template rows from just after the last room down to row 321; when no
        ' room was written, row 22 is kept. This must run before the area-row deletion below,
        ' because those deletions shift the rows up.
        If Not DataCol(1) = RowNext(1) Then
            intStartRow = RowNext(1)
        Else
            intStartRow = RowNext(1) + 1
        End If
        intEndRow = 321
        strRange = "A" & Trim(Str(intStartRow)) & ":M" & Trim(Str(intEndRow))
        xlsSheet.range(strRange).Delete()

        If gintMaxAreaNo = 6 Then
        Else
            intEndRow = 16
            intStartRow = 11 + gintMaxAreaNo
            ' Works bottom-up so each deletion leaves the rows still to be deleted in place.
            ' Example: with two areas, rows 16 down to 13 are deleted.
            For intRoom = intEndRow To intStartRow Step -1
                xlsSheet.cells(intRoom, 1).EntireRow.Delete()
            Next
        End If

        RoomList_Print = True
        xlsSheet = Nothing
        On Error GoTo 0
        Exit Function

ErrorHandler_RoomList_Print:
        ' When ErrMsg returns True the next statement runs; otherwise the function ends and
        ' returns False.
        If ErrMsg(Err.Number, "RoomList_Print") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Function

    Public Sub CalcFloor()
        Dim intArea As Short
        Dim decKentou(10) As Decimal
        Dim decTaisyou(10) As Decimal
        Dim decTaisyougai(10) As Decimal
        Dim decKobetu(10) As Decimal
        Dim decKyouyou(10) As Decimal
        Dim decKisaiAri(10) As Decimal
        Dim decKisaiNasi(10) As Decimal
        Dim decKiseki(10) As Decimal
        Dim decTaisyougaiCap(10) As Decimal
        Dim decKobetuCap(10) As Decimal
        Dim decKyouyouCap(10) As Decimal
        Dim decKisaiAriCap(10) As Decimal
        Dim decKisaiNasiCap(10) As Decimal
        Dim decCapSum(10) As Decimal
        Dim decAllVent(10) As Decimal
        Dim decNeed(10) As Decimal
        Dim decNeedQ(10) As Decimal
        Dim decEffectQ(10) As Decimal
        Dim decHeight(10) As Decimal
        Dim strKind As String = ""
        Dim wkValue As Decimal = 0
        Dim decKyouyouFlag(10) As Decimal
        Dim AreaCnt As Short = 0
        Dim intRow As Short = 0
        Dim intCol As Short = 0
        Dim intRoom As Short
        Dim intApply As Short
        Dim intFlag As Short
        Dim intSyousai As Short
        Dim intApplyKbn As Short
        Dim intArea2 As Short
        Dim intArea3 As Short
        Dim strTemp As String
        Dim strKind2 As String
        Dim strKind3 As String
        Dim strFile As String

        ' With no rooms, every value cell is zeroed and the per-area grids and files are left as
        ' they were.
        If frmMain.flexRoom.Rows.Count = 1 Then
            For intRow = 1 To frmMain.flexAreaCalc.Rows.Count - 1
                For intCol = 1 To 10
                    frmMain.flexAreaCalc.Item(intRow, intCol) = 0
                Next
            Next
            If L_W.PlanNo = 80 Then
                gintMaxAreaNo = 0
            End If
            Exit Sub
        End If

        ' Columns 15, 16 and 17 must be filled for every row before the sums below read them.
        For intRoom = 1 To frmMain.flexRoom.Rows.Count - 1
            CalcNeedQ(intRoom)
        Next

        ' Always runs all six areas, whatever gintMaxAreaNo is, so flexAreaCalcArea(1) to (6) and
        ' flexArea_1 to flexArea_6.xls are always rewritten.
        For AreaCnt = 1 To 6
            For intRoom = 0 To 10
                decKentou(intRoom) = 0
                decTaisyou(intRoom) = 0
                decTaisyougai(intRoom) = 0
                decKobetu(intRoom) = 0
                decKyouyou(intRoom) = 0
                decKisaiAri(intRoom) = 0
                decKisaiNasi(intRoom) = 0
                decKiseki(intRoom) = 0
                decTaisyougaiCap(intRoom) = 0
                decKobetuCap(intRoom) = 0
                decKyouyouCap(intRoom) = 0
                decKisaiAriCap(intRoom) = 0
                decKisaiNasiCap(intRoom) = 0
                decCapSum(intRoom) = 0
                decAllVent(intRoom) = 0
                decNeed(intRoom) = 0
                decNeedQ(intRoom) = 0
                decEffectQ(intRoom) = 0
                decHeight(intRoom) = 0
            Next

            gintMaxAreaNo = 1
            intApply = 1
            ' Scans upward from the last row and stops at the first main row whose area number is
            ' below the current maximum. Rows must therefore be sorted by area ascending for
            ' gintMaxAreaNo to be right. A main row with zero floor area counts only when its
            ' ApplyKbnCode is not 3 and column 11 or 12 is checked.
            For intRow = frmMain.flexRoom.Rows.Count - 1 To 1 Step -1
                If CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                    If CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.Area)) < gintMaxAreaNo Then
                        Exit For
                    Else
                        intApply = 1
                        If CDecSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomArea)) = 0 Then
                            If CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.ApplyKbnCode)) = 3 Then
                                intApply = 0
                            Else
                                If frmMain.flexRoom.Item(intRow, 11) = False And frmMain.flexRoom.Item(intRow, 12) = False Then intApply = 0
                            End If
                        End If
                        If intApply = 1 Then gintMaxAreaNo = CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.Area))
                    End If
                End If
            Next intRow

            If gintMaxAreaNo > 1 Then
                gintMultiAreaSw = 1
            Else
                gintMultiAreaSw = 0
            End If

            intSyousai = 0
            intApplyKbn = 0
            For intRoom = 1 To frmMain.flexRoom.Rows.Count - 1
                ' And binds tighter than Or. A row is taken when it belongs to area AreaCnt, or
                ' when AreaCnt is 1 and its ApplyKbnCode is 2, so code-2 rows always feed area 1
                ' as well.
                If AreaCnt = CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.Area)) Or AreaCnt = 1 And CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.ApplyKbnCode)) = 2 Then
                    intSyousai = CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.Syousai))
                    intApplyKbn = CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.ApplyKbnCode))
                    If intSyousai = 0 Then
                        strTemp = Trim(CStr(frmMain.flexRoom.Item(intRoom, 5)))
                        strKind = Trim(CStr(frmMain.flexRoom.Item(intRoom, 4)))
                        intArea = 9
                        intArea = CShort(frmMain.flexRoom.Item(intRoom, 2))
                        Select Case strKind
                            Case "対象外"
                                decTaisyougai(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomArea))
                                decTaisyougaiCap(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomCapacity))
                            Case "個別"
                                decKobetu(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomArea))
                                decKobetuCap(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomCapacity))
                            Case "共用1", "共用2", "共用3", "共用4", "共用5", "共用6", "共用", ""
                                Select Case intApplyKbn
                                    Case 3
                                        decKentou(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomArea))
                                        decKyouyouCap(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomCapacity))
                                        ' This is a plain assignment, so with several code-3 rows
                                        ' in one column the last row's rate wins, while area,
                                        ' capacity, NeedQ and height are added up.
                                        decAllVent(intArea) = CDec(frmMain.flexRoom.Item(intRoom, 15))
                                        decNeedQ(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.NeedQ))
                                        decHeight(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomHeight))
                                        decKyouyouFlag(intArea) = 1
                                    Case 51, 52, 53, 54, 55, 56 '居室
                                        decKisaiAri(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomArea))
                                        decKisaiAriCap(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomCapacity))
                                        wkValue = CDec(frmMain.flexRoom.Item(intRoom, 17))
                                        wkValue = fRound_Cap(1, wkValue)
                                        decEffectQ(intArea) += wkValue
                                End Select
                        End Select
                    Else
                        strTemp = Trim(CStr(frmMain.flexRoom.Item(intRoom, 5)))
                        strKind3 = Trim(CStr(frmMain.flexRoom.Item(intRoom, 4)))
                        intArea3 = 9
                        intArea3 = CShort(frmMain.flexRoom.Item(intRoom, 2))
                        ' Detail rows (Syousai not 0) reuse intArea from the last main row above
                        ' them, so a detail row counts only when it sits under a main row of the
                        ' same column; the grid order matters.
                        If Not (intApplyKbn = 3) And intArea = intArea3 Then
                            Select Case strKind3
                                Case "対象外"
                                    decTaisyougai(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomArea))
                                    decTaisyougaiCap(intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomCapacity))
                            End Select
                        End If
                    End If
                End If
            Next intRoom

            For intRoom = 1 To 9
                If decKentou(intRoom) > 0 Then
                    If AreaCnt = 1 And gintMultiAreaSw = 1 Then
                        ' In area 1 with several areas, individual rooms are not subtracted.
                        ' Example: Kentou 100, Taisyougai 10, Kobetu 20, KisaiAri 30 gives 40
                        ' normally and 60 in area 1 with several areas.
                        decKisaiNasi(intRoom) = decKentou(intRoom) - (decTaisyougai(intRoom) + decKisaiAri(intRoom))
                    Else
                        decKisaiNasi(intRoom) = decKentou(intRoom) - (decTaisyougai(intRoom) + decKobetu(intRoom) + decKisaiAri(intRoom))
                    End If

                    ' Rounded with method 0, the same rule as room volumes in CalcNeedQ.
                    decKisaiNasiCap(intRoom) = decKisaiNasi(intRoom) * decHeight(intRoom)

                    decKisaiNasiCap(intRoom) = fRound_Cap(0, decKisaiNasiCap(intRoom))
                Else
                    decKisaiNasi(intRoom) = 0
                    decKisaiNasiCap(intRoom) = 0
                End If
                decKyouyou(intRoom) = decKisaiAri(intRoom) + decKisaiNasi(intRoom)
                decCapSum(intRoom) = decKisaiAriCap(intRoom) + decKisaiNasiCap(intRoom)
                decTaisyou(intRoom) = decKobetu(intRoom) + decKyouyou(intRoom)
                decKiseki(intRoom) = decKobetuCap(intRoom) + decCapSum(intRoom)
                ' A column with no common row gets its study area as the sum of its parts.
                If decKentou(intRoom) = 0 Then decKentou(intRoom) = decTaisyougai(intRoom) + decKobetu(intRoom) + decKyouyou(intRoom)
                If decNeedQ(intRoom) > 0 Then
                    ' Example: KisaiNasiCap 96, AllVent 0.5 and EffectQ 12 give 96 × 0.5 + 12 = 60
                    ' before rounding with method 1. Without a common row whose NeedQ is above
                    ' zero, only the living-room volumes count.
                    decNeed(intRoom) = decKisaiNasiCap(intRoom) * decAllVent(intRoom) + decEffectQ(intRoom)
                Else
                    decNeed(intRoom) = decEffectQ(intRoom)
                End If
                frmMain.flexAreaCalc.Item(1, intRoom) = decKentou(intRoom)
                frmMain.flexAreaCalc.Item(7, intRoom) = decTaisyou(intRoom)
                frmMain.flexAreaCalc.Item(2, intRoom) = decTaisyougai(intRoom)
                frmMain.flexAreaCalc.Item(3, intRoom) = decKobetu(intRoom)
                frmMain.flexAreaCalc.Item(4, intRoom) = decKyouyou(intRoom)
                frmMain.flexAreaCalc.Item(5, intRoom) = decKisaiAri(intRoom)
                frmMain.flexAreaCalc.Item(6, intRoom) = decKisaiNasi(intRoom)
                frmMain.flexAreaCalc.Item(8, intRoom) = decKiseki(intRoom)
                frmMain.flexAreaCalc.Item(9, intRoom) = decAllVent(intRoom)
                frmMain.flexAreaCalc.Item(10, intRoom) = decNeed(intRoom)
                wkValue = decNeed(intRoom)
                wkValue = fRound_Cap(1, wkValue)
                frmMain.flexAreaCalc.Item(10, intRoom) = wkValue
                decNeed(intRoom) = wkValue

                decKentou(10) += decKentou(intRoom)
                decTaisyou(10) += decTaisyou(intRoom)
                decTaisyougai(10) += decTaisyougai(intRoom)
                decKobetu(10) += decKobetu(intRoom)
                decKyouyou(10) += decKyouyou(intRoom)
                decKisaiAri(10) += decKisaiAri(intRoom)
                decKisaiNasi(10) += decKisaiNasi(intRoom)
                decKiseki(10) += decKiseki(intRoom)
                decNeed(10) += decNeed(intRoom)
                decCapSum(10) += decCapSum(intRoom)
            Next

            frmMain.flexAreaCalc.Item(1, 10) = decKentou(10)
            frmMain.flexAreaCalc.Item(7, 10) = decTaisyou(10)
            frmMain.flexAreaCalc.Item(2, 10) = decTaisyougai(10)
            frmMain.flexAreaCalc.Item(3, 10) = decKobetu(10)
            frmMain.flexAreaCalc.Item(4, 10) = decKyouyou(10)
            frmMain.flexAreaCalc.Item(5, 10) = decKisaiAri(10)
            frmMain.flexAreaCalc.Item(6, 10) = decKisaiNasi(10)
            frmMain.flexAreaCalc.Item(8, 10) = decCapSum(10)
            frmMain.flexAreaCalc.Item(10, 10) = decNeed(10)

            wkValue = decNeed(10)
            wkValue = fRound_Cap(1, wkValue)
            frmMain.flexAreaCalc.Item(10, 10) = wkValue

            strKind2 = ""
            For intRoom = 1 To frmMain.flexRoom.Rows.Count - 1
                If AreaCnt = CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.Area)) Or AreaCnt = 1 And CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.ApplyKbnCode)) = 2 Then
                    intSyousai = CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.Syousai))
                    intApplyKbn = CIntSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.ApplyKbnCode))
                    If intSyousai = 0 Then
                        strKind = Trim(CStr(frmMain.flexRoom.Item(intRoom, 4)))
                        intArea = CShort(frmMain.flexRoom.Item(intRoom, 2))
                    Else
                        strKind2 = Trim(CStr(frmMain.flexRoom.Item(intRoom, 4)))
                        intArea2 = CShort(frmMain.flexRoom.Item(intRoom, 2))
                        Select Case strKind2
                            Case "対象外"
                                If decKyouyouFlag(intArea) = 1 Then
                                    If intApplyKbn = 3 Then
                                        frmMain.flexAreaCalc.Item(flexAreaCalcRow.Area_Kentou, intArea) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomArea))
                                        frmMain.flexAreaCalc.Item(flexAreaCalcRow.Area_Kentou, flexAreaCalcCol.Area_Calc) += CDecSafty(frmMain.flexRoom.Item(intRoom, flexRoomTextMatrixIndex.RoomArea))
                                    End If
                                Else
                                End If
                        End Select
                    End If
                End If
            Next intRoom

            ' Reads back the study area after the detail-row additions above and rounds it with
            ' method 2, the total column included.
            For intRoom = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)
                decKentou(intRoom) = CDecSafty(frmMain.flexAreaCalc.Item(flexAreaCalcRow.Area_Kentou, intRoom))
                frmMain.flexAreaCalc.Item(1, intRoom) = fRound_Cap(2, decKentou(intRoom))
            Next

            If L_W.PlanNo = 80 Then
            Else
                ' 「全体」の場合、「-」を表示
                For intRoom = 1 To 9
                    frmMain.flexAreaCalc.Item(11, intRoom) = "    -  "
                Next

                frmMain.flexAreaCalc.Item(11, 10) = frmMain.flexSelect.GetUserData(2, 17)
            End If

            ' The shared grid serves as scratch for each area and is copied out here. After the
            ' loop, area 1 is copied back so the form shows area 1.
            For intRow = 0 To (frmMain.flexAreaCalc.Rows.Count - 1)
                For intCol = 0 To (frmMain.flexAreaCalc.Cols.Count - 1)
                    frmMain.flexAreaCalcArea(AreaCnt).Item(intRow, intCol) = frmMain.flexAreaCalc.Item(intRow, intCol)
                Next
            Next

            strFile = gIni.strWorkFolder & "\flexArea_" & CStr(AreaCnt) & ".xls"
            If System.IO.File.Exists(strFile) Then
                System.IO.File.Delete(strFile)
            End If
            On Error Resume Next
            ' Save failures are ignored; nothing below reads the file.
            frmMain.flexAreaCalcArea(AreaCnt).SaveExcel(strFile, "AreaCalc", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)
            On Error GoTo 0
        Next AreaCnt

        AreaCnt = 1
        For intRow = 0 To frmMain.flexAreaCalc.Rows.Count - 1
            For intCol = 0 To frmMain.flexAreaCalc.Cols.Count - 1
                frmMain.flexAreaCalc.Item(intRow, intCol) = frmMain.flexAreaCalcArea(AreaCnt).Item(intRow, intCol)
            Next
        Next

        frmMain.flexAreaCalc.Rows(3).HeightDisplay = frmMain.flexAreaCalc.Rows(0).HeightDisplay
        frmMain.flexAreaCalc.Rows(3).Caption = "　（内、個別部分）"

        frmMain.flexAreaCalc.Rows(10).Caption = "必要有効換気量(共用1)"
        frmMain.flexAreaCalc.Rows(11).Caption = "設計換気量(共用1)"

        gintMaxAreaNo = 1
        intFlag = 1
        For intRow = frmMain.flexRoom.Rows.Count - 1 To 1 Step -1
            If CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                If CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.Area)) < gintMaxAreaNo Then
                    Exit For
                Else
                    intFlag = 1

                    If CDecSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomArea)) = 0 Then
                        If CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.ApplyKbnCode)) = 3 Then
                            intFlag = 0
                        Else
                            If frmMain.flexRoom.Item(intRow, 11) = False And frmMain.flexRoom.Item(intRow, 12) = False Then intFlag = 0
                        End If
                    End If
                    If intFlag = 1 Then gintMaxAreaNo = CIntSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.Area))

                End If
            End If
        Next intRow

        If gintMaxAreaNo > 1 Then
            gintMultiAreaSw = 1
        Else
            gintMultiAreaSw = 0
        End If

        ' Only options 2 to gintMaxAreaNo are enabled; option 1 is left as it is.
        For intRoom = 2 To 6
            frmMain.optApplyKbn(intRoom).Enabled = False
        Next

        If gintMultiAreaSw = 1 Then

            For intRoom = 2 To gintMaxAreaNo
                frmMain.optApplyKbn(intRoom).Enabled = True
            Next intRoom

        End If

        frmMain.DispChg_AreaCalc()

    End Sub

    ''' <summary>
    ''' Fills columns 15, 16 and 17 of one room row: the ventilation rate used, the room volume and
    ''' the ventilation volume.
    ''' </summary>
    Public Sub CalcNeedQ(ByVal intRow As Short)
        Dim result As Decimal
        Dim intArea_Temp As Short
        Dim A1 As Decimal
        Dim str As Decimal
        Dim A2, A3 As Decimal
        Dim check As Boolean
        intArea_Temp = 0
        check = frmMain.optVentChk_1.Checked
        If check = True Then intArea_Temp = 1

        A3 = CDec(frmMain.flexRoom.Item(intRow, 14))

        check = (intArea_Temp = 1)
        ' With optVentChk_1 checked, the rate in column 14 is stepped down by the value in column
        ' 10 using fixed bands. Only 0.3, 0.5 and 0.7 have bands, and any other rate leaves 0.
        ' Example: rate 0.5 with 4.2 in column 10 gives 0.3.
        If check Then
            A2 = CDec(frmMain.flexRoom.Item(intRow, 10))
            Select Case A3
                Case 0.3D
                    If A2 < 3.5 Then
                        str = 0.3
                    ElseIf A2 < 6.9 Then
                        str = 0.2
                    ElseIf A2 < 13.8 Then
                        str = 0.1
                    Else
                        str = 0.05
                    End If
                Case 0.5D
                    If A2 < 2.9 Then
                        str = 0.5
                    ElseIf A2 < 3.9 Then
                        str = 0.4
                    ElseIf A2 < 5.8 Then
                        str = 0.3
                    ElseIf A2 < 11.5 Then
                        str = 0.2
                    Else
                        str = 0.1
                    End If
                Case 0.7D
                    If A2 < 2.7 Then
                        str = 0.7
                    ElseIf A2 < 3.3 Then
                        str = 0.6
                    ElseIf A2 < 4.1 Then
                        str = 0.5
                    ElseIf A2 < 5.4 Then
                        str = 0.4
                    ElseIf A2 < 8.1 Then
                        str = 0.3
                    ElseIf A2 < 16.1 Then
                        str = 0.2
                    Else
                        str = 0.1
                    End If
            End Select
        Else
            ' Unchecked, the column-14 rate is used unchanged.
            str = A3
        End If

        frmMain.flexRoom.Item(intRow, 15) = str
        A2 = CDecSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomArea))

        '天井高さ
        A3 = CDecSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomHeight))

        ' Example: 12.5 × 2.4 = 30, then rounded with the rule in tblMathMethod(0).
        A1 = A2 * A3
        A1 = fRound_Cap(0, A1)

        frmMain.flexRoom.Item(intRow, 16) = A1

        A3 = CDecSafty(frmMain.flexRoom.Item(intRow, flexRoomTextMatrixIndex.Venti_After))

        ' Uses the rounded volume. Example: 30 × 0.5 = 15, then rounded with the rule in
        ' tblMathMethod(1).
        result = A1 * A3
        result = fRound_Cap(1, result)

        frmMain.flexRoom.Item(intRow, 17) = result

    End Sub

    ''' <summary>
    ''' Rounds MyVal with the rule stored in tblMathMethod(intID). In this file, 0 is used for room
    ''' volumes, 1 for ventilation volumes and 2 for areas. The position passed on is PositionS
    ''' minus one and never below 0.
    ''' </summary>
    Public Function fRound_Cap(ByVal intID As Short, ByVal MyVal As Decimal) As Decimal
        Dim mySel As Short
        Dim Position As Short

        mySel = 0
        Position = 0

        Position = tblMathMethod(intID).PositionS - 1
        If Position < 0 Then Position = 0

        ' Maps the method codes to fRound selectors. An unknown code keeps selector 0, the same as
        ' 四捨五入.
        Select Case tblMathMethod(intID).Method
            Case 1 '実数
                mySel = 9
            Case 2 '四捨五入
                mySel = 0
            Case 3 '切捨
                mySel = 2
            Case 4 '切上
                mySel = 1
        End Select

        fRound_Cap = fRound(MyVal, Position, mySel)

    End Function

    ''' <summary>
    ''' Row order of flexAreaCalc. CalcFloor and RoomList_Print also use these rows by bare number,
    ''' so the order must not change.
    ''' </summary>
    Public Enum flexAreaCalcRow
        Floor = 0
        Area_Kentou
        Area_Taisyougai
        Area_Kobetu
        Area_Kyouyou
        Area_Kisai_Ari
        Area_Kisai_Nasi
        Area_Taisyou
        Area_Kiseki
        Area_AllVent
        Area_Need
        EffectQ
    End Enum
End Module
