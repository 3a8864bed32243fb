' Builds the room-settings list (部屋設定一覧表) in Excel from the room grid and the area-calculation
' grids, then saves it, previews it or prints it. PrintRoomList picks the workbook path. In batch
' mode (L_W.AllPrintSw 1 or 2) it is an existing book; otherwise it copies the KankiMituE
' template. It then opens Excel and calls RoomList_Print to fill the sheet. Both routines share
' the globals xlsApp, xlsBook, xlsSheet, gstrBookName and gstrBookNameSave, so RoomList_Print must
' run only after PrintRoomList has opened the book. Afterwards PrintRoomList removes sheets,
' outputs the result and deletes or keeps the file according to strTarget.
Option Strict Off
Option Explicit On

' PrintRoomList and RoomList_Print, kept apart from the rest of 005's basRoomList so that 010 (which links
' 020's basRoomList) can build them too. Cut unchanged from basRoomList.vb.
Partial Module basRoomList

    ''' <summary>
    ''' strTarget is compared with "Excel" (save the book in the Doc folder) and "PREVIEW" (print
    ''' preview); any other value prints to the printer and uses a Work book under the work folder.
    ''' The argument is only read here.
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
        ' In batch mode the path built here is kept only in gstrBookNameSave, because the next
        ' statements replace gstrBookName with L_W.BookName. No template is copied, so the book
        ' must already exist.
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
            gstrBookName = L_W.BookName
        Else
            strFolder = gIni.strMstaFolder
            If strTarget = "Excel" Then
                strMsg = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                ' The Doc folder is created before the copy because CopyFile does not create
                ' missing folders.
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

            ' The template must be in the master folder. If it is missing, the routine stops
            ' before Excel is started.
            If My.Computer.FileSystem.FileExists(strFolder & "\" & strBook) = False Then
                strMsg = "ファイルが見つかりません。" & vbCrLf
                strMsg = strMsg & "  フォルダ：" & strFolder & vbCrLf
                strMsg = strMsg & "  ファイル：" & strBook
                MsgBox(strMsg, MsgBoxStyle.OkOnly, "部屋設定一覧表")
                frmMain.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            ' Errors from deleting an existing output are ignored because the copy below
            ' overwrites with True anyway.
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

' If the book cannot be opened, the template (in batch mode L_W.BookName) is copied once into
' tmp_up2 and opened there. intStatus 1 stops a second retry and later sends the saved copy
' back to gstrBookNameSave (in batch mode to L_W.BookName).
ReTry:
        On Error Resume Next
        ' If the open fails once, the source book is copied into tmp_up2 and opened from there.
        ' For example, a book with KanriNo "A1" becomes tmp_up2\A1部屋設定一覧.XLSX on Excel 12 or
        ' later. intStatus is set to 1 before the jump, so a second failure ends the routine with
        ' a message and closes Excel.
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
                If L_W.AllPrintSw = 2 Or L_W.AllPrintSw = 1 Then
                    My.Computer.FileSystem.CopyFile(L_W.BookName, gstrBookName, True)
                Else
                    My.Computer.FileSystem.CopyFile((strFolder & "\" & strBook), gstrBookName, True)
                End If
                ' Err.Number is cleared so that the check after the retried Open sees only that
                ' attempt's error.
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

        ' A False result means the sheet could not be prepared or filled. Excel is then closed
        ' without saving, and the cursor is reset.
        If RoomList_Print() = False Then
            xlsSheet = Nothing
            xlsBook.Close()
            xlsBook = Nothing
            xlsApp.Quit()
            xlsApp = Nothing
            frmMain.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' In batch mode the book is saved in place. When the tmp_up2 copy was used, the saved copy
        ' is written back over L_W.BookName.
        If L_W.AllPrintSw = 2 Or L_W.AllPrintSw = 1 Then
            xlsBook.Save()

            On Error Resume Next

            xlsBook.Close()                         ' EXCEL出力ファイルClose()
            xlsBook = Nothing
            If intStatus = 1 Then
                My.Computer.FileSystem.CopyFile(gstrBookName, L_W.BookName, True)
            End If
            xlsApp.Quit()                           ' EXCELオブジェクト Quit()
            xlsApp = Nothing

            On Error GoTo 0

            frmMain.Cursor = System.Windows.Forms.Cursors.Default

        Else

            ' Alerts are turned off so that the sheet deletions below do not stop for Excel's
            ' confirmation prompt.
            xlsApp.DisplayAlerts = False

            intFloor_Calc = xlsBook.WorkSheets.Count
            ' The upper bound is fixed before any deletion. After a sheet is deleted, intArea is
            ' stepped back so the sheet that moved into that index is checked next. Once the index
            ' passes the remaining sheet count, the WorkSheets lookup raises an error and Exit For
            ' ends the loop.
            For intArea = 1 To intFloor_Calc
                On Error Resume Next
                xlsSheet = xlsBook.WorkSheets(intArea)
                If Err.Number Then
                    On Error GoTo ErrorHandler_PrintRoomList
                    Exit For
                End If

                On Error GoTo ErrorHandler_PrintRoomList

                xlsSheet.Activate()
                ' Sheets for which AnsiLeftB of the name with length 1 gives "B" are deleted
                ' before output, so they are not printed, previewed or saved.
                If AnsiLeftB(CStr(xlsSheet.Name), 1) = "B" Then
                    xlsSheet.Delete()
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

            ' For preview or printing, Excel is made visible, and all worksheets of the first open
            ' workbook are sent at once. Errors from the preview or print call are ignored.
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
            ' Only the Excel target saves the book. Preview and printer output are followed by
            ' deleting the working file further down.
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
                ' The offer to open the saved file appears only when intEcoMode is 0 or 1.
                If gIni.intEcoMode = 1 Or gIni.intEcoMode = 0 Then
                    If MsgBoxResult.Yes = MsgBox("Excelを起動して、出力ﾌｧｲﾙを開きますか？" & vbCrLf, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "部屋設定一覧表") Then
                        instr = gstrBookName
                        instr = """" & instr & """"
                        intTeisei = SplitStringByDelimiter(instr, strPrint, "\")
                        strBook = StrConv(strPrint(intTeisei - 1), VbStrConv.Uppercase)
                        intTeisei = SplitStringByDelimiter(strBook, strPrint, ".")
                        strFolder = StrConv(strPrint(intTeisei - 1), VbStrConv.Uppercase)

                        Dim str As New System.Text.StringBuilder(255)
                        ' FindExecutable returns a value above 32 when it finds the program
                        ' registered for the quoted book path. That program is then started with
                        ' the quoted path in a normal, focused window.
                        If FindExecutable(instr, vbNullString, str) > 32 Then
                            strClip = str.ToString
                            instr = gstrBookName
                            instr = """" & instr & """"
                            Shell(strClip & " " & instr, 1)
                        End If
                    End If
                End If
                ' When the book had been opened from tmp_up2, the finished file is copied to
                ' gstrBookNameSave, the Doc path built before the retry.
                If intStatus = 1 Then
                    On Error Resume Next
                    My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                    On Error GoTo 0
                End If
            Else
                ' Both branches delete the working book, so nothing from a preview or printer run
                ' is left on disk. Failures to delete are ignored.
                If gIni.intEcoMode = 1 And strTarget = "PRINTER" Then
                    If L_W.AllPrintSw = 1 Then
                    Else
                    End If
                    On Error Resume Next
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

' Shows the error number and its text, then quits Excel. The procedure ends here without saving
' the book.
ErrorHandler_PrintRoomList:
        strMsg = "PrintRoomList ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        xlsApp.Quit()
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Fills the list sheet and returns True when it finishes. The top block is built from rows 7
    ''' to 18: floor names, summed areas per column, per-area rows and totals. The room list starts
    ''' at row 22. Unused rows are then cut from the template. The return value stays False if the
    ''' sheet cannot be opened.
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

        ' DataCol(0) is the first summary row (8) and DataCol(1) the first room row (22). RowNext
        ' starts as a copy, so entries 2 to 5 hold 0. Only RowNext(1) is later moved to the row
        ' after the last room.
        DataCol(0) = 8
        DataCol(1) = 22
        StartCol = 3

        For intRoom = 0 To 5
            RowNext(intRoom) = DataCol(intRoom)
        Next intRoom

        HikaribePrint = 0

        ' HikaribePrint decides whether the Venti_After column (15) is printed next to
        ' Ventilation.
        If frmMain.optVentChk_1.Checked Then HikaribePrint = 1

        strProcess = "B部屋設定"
        ' If ExSheetOpen2 returns False, the function leaves with the False set above.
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

        For Area = 1 To frmMain.flexAreaCalc.Cols.Count - 1
            dblItem(Area) = 0
        Next

        ' Each column of the floor grid gets the sum of its Area_Kentou cell over all
        ' gintMaxAreaNo area grids. The same pattern is used below for Area_Taisyou and
        ' Area_Kiseki. dblItem is cleared before each sum.
        For AreaCnt = 1 To gintMaxAreaNo
            For Area = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)
                dblItem(Area) += CDecSafty(frmMain.flexAreaCalcArea(AreaCnt).Item(flexAreaCalcRow.Area_Kentou, Area))
            Next Area
        Next AreaCnt

        CalcRow = DataCol(0)

        For Area = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)
            ' Nothing for a Decimal is 0, so columns whose sum is zero are left blank rather than
            ' printed as .00.
            If dblItem(Area) <> Nothing Then
                xlsSheet.cells(CalcRow, StartCol + Area) = Format(fRound_Cap(2, dblItem(Area)), ".00")
            End If
        Next

        CalcRow = DataCol(0) + 1

        For intRoom = 1 To 9
            ' Row 9 first receives grid row 2 for columns whose Area_Taisyougai is non-zero. The
            ' KentouArea loop near the end may overwrite these cells.
            If CIntSafty(frmMain.flexAreaCalc.Item(flexAreaCalcRow.Area_Taisyougai, intRoom)) <> 0 Then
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
            ' Area n goes to row 10 + n, so with 6 areas rows 11 to 16 are used. The cell is
            ' filled only where that area's Area_Kyouyou flag is non-zero.
            CalcRow = DataCol(0) + 3 + (AreaCnt - 1)
            For Area = 1 To (frmMain.flexAreaCalc.Cols.Count - 1)
                If CIntSafty(frmMain.flexAreaCalcArea(AreaCnt).Item(flexAreaCalcRow.Area_Kyouyou, Area)) <> 0 Then
                    xlsSheet.cells(CalcRow, StartCol + Area) = frmMain.flexAreaCalcArea(AreaCnt).Item(4, Area)
                End If
            Next
        Next

        ' Row 17 reads only area grid 1, from row 3, where its Area_Kobetu flag is set.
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

        ' dblItem(10) holds the total of columns 1 to 9. It reaches the sheet only if the floor
        ' grid has a tenth data column.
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

        ' A room row is skipped only when its RoomArea (column 9) is zero and one more condition
        ' holds. The condition is ApplyKbn "全体", ApplyKbnCode 3, neither KikiType flag set when
        ' PlanNo is below 50, or an empty room name when PlanNo is 50 or more. A row with non-zero
        ' area is always listed.
        For intRoom = 1 To flxGrid.Rows.Count - 1

            intApply = 1
            If CDecSafty(flxGrid.Item(intRoom, 9)) = 0 Then
                If flxGrid.Item(intRoom, 4) = "全体" Then
                    intApply = 0
                Else
                    If CIntSafty(flxGrid.Item(intRoom, 3)) = 3 Then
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
                ' Line breaks are removed so that a multi-line room name fits in one cell.
                strTemp = strTemp.Replace(vbCr, "").Replace(vbLf, "")
                xlsSheet.cells(k, 3) = strTemp
                wkValue = CDec(flxGrid.Item(intRoom, 9))
                ' For "対象外" rooms the area and capacity are written negative. The positive area is
                ' added to the KentouArea slot chosen by column 2 of the row.
                If flxGrid.Item(intRoom, 4) = "対象外" Then
                    xlsSheet.cells(k, 4) = -1 * wkValue
                Else
                    xlsSheet.cells(k, 4) = wkValue
                End If
                If flxGrid.Item(intRoom, 4) = "対象外" Then
                    Col = CShort(flxGrid.Item(intRoom, 2))
                    KentouArea(Col) += wkValue
                End If
                wkValue = CDec(flxGrid.Item(intRoom, 10))
                xlsSheet.cells(k, 5) = wkValue
                ' With PlanNo 80 the ○ marks for the two KikiType flags are not printed.
                If L_W.PlanNo = 80 Then
                Else
                    If flxGrid.Item(intRoom, 11) = True Then
                        xlsSheet.cells(k, 6) = "○"
                    End If
                    If flxGrid.Item(intRoom, 12) = True Then
                        xlsSheet.cells(k, 7) = "○"
                    End If
                End If
                ' Rows whose Syousai column (31) is 1 leave the ventilation cells (columns 8 and
                ' 9) empty.
                If flxGrid.Item(intRoom, 31) = 1 Then
                Else
                    wkValue = CDec(flxGrid.Item(intRoom, 14))
                    xlsSheet.cells(k, 8) = wkValue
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

        ' RowNext(1) becomes the first row after the listed rooms. For example, three listed rooms
        ' fill rows 22 to 24, giving 25.
        RowNext(1) = k

        CalcRow = DataCol(0) + 1
        For intRoom = 1 To 9
            ' Row 9 receives the negated sum of excluded areas per floor column, overwriting what
            ' was written there from the floor grid.
            If CIntSafty(CStr(KentouArea(intRoom))) <> 0 Then
                xlsSheet.cells(CalcRow, StartCol + intRoom) = Format(fRound_Cap(2, -1 * KentouArea(intRoom)), ".00")
            End If
        Next

        strMethod = ""
        Kind = 0
        CalcRow = 20
        ' Each of the four rounding entries becomes a label. For example, Method 2 with PositionS
        ' 1 gives "[四捨：1]". ID 1 goes to cell J20 and ID 2 to K20; IDs 3 and 4 are not written.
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

        ' Template rows from the first unused room row down to 321 are deleted. With rooms up to
        ' row 24 that is A25:M321. With no rooms, RowNext(1) is still 22, and deletion starts at
        ' 23, so one empty row remains.
        If Not DataCol(1) = RowNext(1) Then
            intStartRow = RowNext(1)
        Else
            intStartRow = RowNext(1) + 1
        End If
        intEndRow = 321
        strRange = "A" & Trim(Str(intStartRow)) & ":M" & Trim(Str(intEndRow))
        xlsSheet.range(strRange).Delete()

        ' With fewer than 6 areas, the unused area rows are deleted from row 16 upward to row 11 +
        ' gintMaxAreaNo. For example, 4 areas remove rows 16 and 15. Deleting bottom-up keeps the
        ' remaining row numbers valid.
        If gintMaxAreaNo = 6 Then
        Else
            intEndRow = 16
            intStartRow = 11 + gintMaxAreaNo
            For intRoom = intEndRow To intStartRow Step -1
                xlsSheet.cells(intRoom, 1).EntireRow.Delete()
            Next
        End If

        RoomList_Print = True
        xlsSheet = Nothing
        On Error GoTo 0
        Exit Function

ErrorHandler_RoomList_Print:
        ' When ErrMsg returns True, execution resumes at the statement after the failing one.
        ' Otherwise the function ends, returning False unless True was already set.
        If ErrMsg(Err.Number, "RoomList_Print") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Function
End Module
