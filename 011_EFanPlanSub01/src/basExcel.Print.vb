' Writes the ventilation calculation cover sheet and the per-system duct sheets into the open
' Excel workbook through the shared xlsSheet object. KankiCalcPrintNew and KankiCalcPrintDuct1New
' both call KankiCalcPrintHead first and stop if it returns False, because that call copies the
' template and writes the header. After the header, KankiCalcPrintNew writes room rows from
' frmMain.flexSelect, while KankiCalcPrintDuct1New hands the body to KankiCalcDuctQhiNew. Both
' finish with KankiCalcRoof(0). KankiCalcPrintDuct3 copies a template sheet per system and fills
' it from frmMain.flexRA, or passes the work to KankiCalcPrintDuct4.
Option Strict Off
Option Explicit On

Partial Module basExcel

    ' Gril_Set のグリル種別 (PrintPQPipeMulti で 0 = 排気側)
    Private mintMode As Short

    '****************************************
    '* 換気計算書 表紙 (プラン 50 未満)
    '*   「B換気計算書」を「換気計算書」として写し、見出しと室ごとの行を書く
    '****************************************
    Public Sub KankiCalcPrintNew(ByRef intSw As Short, ByRef crtNo As Short)
        Dim i As Short

        If KankiCalcPrintHead() = False Then Exit Sub

        ' 室の行は 30 行目から (flexSelect のデータは 3 行目から、室名の無い行は空き行)
        gintXls_P = 30
        With frmMain.flexSelect
            For i = 3 To .Rows.Count - 1
                ' Rows with a blank or all-space room name are skipped without advancing
                ' gintXls_P, so the printed rows stay contiguous. For example, grid rows 3, 4 and
                ' 5 with row 4 blank print on sheet rows 30 and 31.
                If Trim(CStr(.Item(i, SelectTextMatrixIndex.gcintSelectIdx_RoomName))) <> "" Then
                    xlsSheet.cells(gintXls_P, 2) = .Item(i, SelectTextMatrixIndex.gcintSelectIdx_Floor)
                    xlsSheet.cells(gintXls_P, 3) = .Item(i, SelectTextMatrixIndex.gcintSelectIdx_RoomName)
                    xlsSheet.cells(gintXls_P, 5) = CDecSafty(.Item(i, SelectTextMatrixIndex.gcintSelectIdx_RoomArea))
                    xlsSheet.cells(gintXls_P, 6) = CDecSafty(.Item(i, SelectTextMatrixIndex.gcintSelectIdx_RoomHeight))
                    ' Format returns a two-decimal string, so a capacity of 12.5 is written as
                    ' "12.50".
                    xlsSheet.cells(gintXls_P, 7) = Format(CDecSafty(.Item(i, SelectTextMatrixIndex.gcintSelectIdx_RoomCapacity)), "0.00")
                    xlsSheet.cells(gintXls_P, 9) = Format(CDecSafty(.Item(i, SelectTextMatrixIndex.gcintSelectIdx_NeedQ)), "0.00")
                    xlsSheet.cells(gintXls_P, 10) = .Item(i, SelectTextMatrixIndex.gcintSelectIdx_Hinban)
                    xlsSheet.cells(gintXls_P, 11) = .Item(i, SelectTextMatrixIndex.gcintSelectIdx_Daisu)
                    xlsSheet.cells(gintXls_P, 12) = Format(CDecSafty(.Item(i, SelectTextMatrixIndex.gcintSelectIdx_EffectQ)), "0.00")
                    xlsSheet.cells(gintXls_P, 14) = .Item(i, SelectTextMatrixIndex.gcintSelectIdx_Hantei)
                    gintXls_P = gintXls_P + 1
                End If
            Next
        End With

        ' Runs only after the loop, when gintXls_P has moved past the last room row.
        Call KankiCalcRoof(0)

    End Sub

    '****************************************
    '* 換気計算書 表紙と判定 (プラン 50 以上, ダクト式)
    '****************************************
    Public Sub KankiCalcPrintDuct1New(ByRef intSw As Short, ByRef crtNo As Short)
        Dim intXlsRow As Short

        If KankiCalcPrintHead() = False Then Exit Sub

        ' intXlsRow is still 0 when it is passed.
        Call KankiCalcDuctQhiNew(intXlsRow)

        Call KankiCalcRoof(0)

    End Sub

    '****************************************
    '* 経路別ダクト計算書 1 系統分 (KankiCalcPrintDuct2 から)
    '****************************************
    '*   油圧・産業用 (IsYuuatuSangyou) は KankiCalcPrintDuct4 の「BP排気Y」様式、それ以外は「B排気1」を
    '*   写して、系統の P-Q 計算表 (flexRA) と運転点 (lblQ1/lblP1) を書く
    Public Sub KankiCalcPrintDuct3(ByVal strHinban As String, ByVal intH As Short, ByVal intHcnt As Short)
        Dim strSheet As String
        Dim strB As String
        Dim r As Short
        Dim c As Short

        If IsYuuatuSangyou(GetKikiFlg_N(strHinban)) >= 1 Then
            Call KankiCalcPrintDuct4(strHinban, intH, intHcnt)
            Exit Sub
        End If

        strB = "B排気1"
        If CkExSheetName(strB) = True Then Exit Sub
        ' The sheet name is the product code, then 給気 when SelectRASA = 1 or 排気 otherwise, then
        ' the system count. For example, "X" with SelectRASA 0 and intHcnt 2 gives "X排気2".
        strSheet = strHinban & IIf(SelectRASA = 1, "給気", "排気") & intHcnt
        If ExSheetOpen2(strB, strSheet, strB) = False Then Exit Sub

        xlsSheet.cells(2, 2) = IIf(SelectRASA = 1, "■給気用計算シート  ", "■排気用計算シート  ") & strHinban
        xlsSheet.cells(3, 2) = frmMain.lblQ1.Text
        xlsSheet.cells(3, 4) = frmMain.lblP1.Text
        With frmMain.flexRA
            ' Grid cell (r, c) goes to sheet row 5 + r and column 2 + c. Cell (0, 0) lands in B5,
            ' and every grid row is copied, including the header rows.
            For r = 0 To .Rows.Count - 1
                For c = 0 To .Cols.Count - 1
                    xlsSheet.cells(5 + r, 2 + c) = .Item(r, c)
                Next
            Next
        End With
    End Sub

    ' 表紙シートを開き、管理No・件名・会社名・プラン名を書く。シートが無ければ False
    Private Function KankiCalcPrintHead() As Boolean
        Dim strKaisya(9) As String
        Dim strBikou(9) As String
        Dim strKanriNo As String = ""
        Dim strKenmei As String = ""
        Dim intHz As Short
        Dim intKenzai As Short
        Dim sngVentCount As Single
        Dim decAreaAll(4) As Decimal
        Dim strPlanName As String = ""
        Dim i As Short

        ' The result is set to False first, so every early exit reports failure and the callers
        ' stop.
        KankiCalcPrintHead = False
        If CkExSheetName("B換気計算書") = True Then Exit Function
        If ExSheetOpen("B換気計算書", "換気計算書") = False Then Exit Function

        Call SetExcelBase(strKaisya, strBikou, strKanriNo, strKenmei, intHz, intKenzai, sngVentCount, decAreaAll, strPlanName)

        ' The copied sheet is selected again by name, so the writes below go to "換気計算書" and not to
        ' the template.
        xlsSheet = xlsBook.WorkSheets("換気計算書")
        xlsSheet.cells(2, 13) = L_W.KanriNo
        xlsSheet.cells(4, 3) = strKenmei
        xlsSheet.cells(5, 3) = strPlanName
        xlsSheet.cells(6, 3) = Format(sngVentCount, "0.0")
        ' Only elements 0 to 2 of the ten company lines are printed, to C7:C9. Elements 0 to 4 of
        ' the remarks go to C10:C14.
        For i = 0 To 2
            xlsSheet.cells(7 + i, 3) = strKaisya(i)
        Next
        For i = 0 To 4
            xlsSheet.cells(10 + i, 3) = strBikou(i)
        Next

        KankiCalcPrintHead = True
    End Function

End Module
