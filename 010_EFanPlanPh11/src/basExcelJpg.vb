' Copies an existing worksheet of the open workbook in front of another sheet, renames the copy
' and makes it the active sheet. The Excel application, book and sheet objects declared here are
' module-level and shared, so the book must already be open in xlsBook before the call.
' ExSheetOpen2 also leaves xlsSheet pointing at the last sheet it examined. It reads and rewrites
' gintSheetCnt. The constants give numeric codes, and several of them share a value: for example
' X_Hin and X_Bhi are both 2.
Imports VB = Microsoft.VisualBasic
Module basExcelJpg
    '---------------------------------------------------------------------
    '   EXCEL操作用関数定義
    '---------------------------------------------------------------------
    Public Const X_Kei As Short = 1                                     '系列         　　'***0.02 Ver1.1 Add Start
    Public Const X_Hin As Short = 2                                     '品種
    Public Const X_Bhi As Short = 2                                     '分離度
    Public Const X_Frm As Short = 3
    Public Const X_Hnm As Short = 3                                     '羽根名
    Public Const X_Bnm As Short = 3                                     '分離度面名
    Public Const X_OP1 As Short = 3                                     'Option1
    Public Const X_OP2 As Short = 4                                     'Option2      　　'***0.02 End
    Public Const X_OPD As Short = 6                                     'Option        　　'*** 0.03
    Public Const X_Suu As Short = 7
    Public Const X_Tan As Short = 8
    Public Const X_Kin As Short = 9
    Public Const X_End As Short = 10
    Public Const X_NOTPRINT As Short = 99                               ' 印刷しないデータ
    Public Const xlEdgeTop As Short = 3
    Public Const xlEdgeBottom As Short = 4
    Public Const xlEdgeLeft As Short = 1
    Public Const xlEdgeRight As Short = 2
    Public Const xlContinuous As Short = 1
    Public Const xlDash As Short = 2
    Public Const xlHairline As Short = 1
    Public Const xlThin As Short = 3
    Public Const xlThick As Short = 4
    Public gXls_Row As Short					'RANGEビルド用
    Public gXls_Col As Short					'RANGEビルド用
    ''' <summary>
    ''' ExSheetOpen2 reassigns the sheet object while it scans the workbook, so callers should not
    ''' expect xlsSheet to keep an earlier sheet across that call.
    ''' </summary>
    Public xlsApp As Object					'EXCELアプリケーションオブジェクト
    Public xlsBook As Object					'EXCELブックオブジェクト
    Public xlsSheet As Object					'EXCELシートオブジェクト
    Public gintExcelMode As Short             'EXCEL:0)通常版/1)ペアレントシート作成
    Public gstrExcelFile As String            'Add '99.04.06.

    Public gintXls_S, gintXls_P As Short               'EXCEL_SROWS/PROWSワーク
    Public gstrXls_END As String               'END-SHEET名
    ''' <summary>
    ''' ExSheetOpen2 relies on this holding the sheet count before it runs, and it stores the new
    ''' count afterwards.
    ''' </summary>
    Public gintSheetCnt As Short               ''' 98.10.14.
    Public gstrBookName As String              'Add 98/9/30
    ' ↓保存名前用。保存時に'！'or'*'が消える。
    Public gstrBookNameSave As String          'Add 99/5/27


    Public Function ExSheetOpen2(ByRef strName As String, ByRef strTaName As String, ByRef strPreName As String) As Boolean
        'EXCELファイルソートする時のシートタイトル名変更

        'シートの選択を行う

        '98.10.14. '
        Dim intSheetCnt As Short
        ' Excel names a copied sheet with " (2)" appended to the source name, for example "A"
        ' becomes "A (2)". The next loop finds the copy by that suffix.
        xlsBook.WorkSheets(strName).Copy(Before:=xlsBook.WorkSheets(strPreName))

        '-------- Add start 2002/12/13 ----------
        '- シート数が255枚以上あるとシート名の変更に失敗する
        ' シート移動後ででも基のシートは”x(2)”となっているのでこれをキー
        '  にしてタイトル名設定を行う。
        For intSheetCnt = 1 To gintSheetCnt
            ' The renaming search only goes up to the count held on entry. A copy placed beyond
            ' that index is not renamed.
            xlsSheet = xlsBook.WorkSheets(intSheetCnt)
            If xlsSheet.Name = (strName & " (2)") Then
                xlsSheet.Name = strTaName
                Exit For
            End If
        Next
        ' The count is refreshed here so the activation loop covers the sheet that was just added.
        gintSheetCnt = xlsBook.WorkSheets.Count
        For intSheetCnt = 1 To gintSheetCnt
            xlsSheet = xlsBook.WorkSheets(intSheetCnt)
            ' Each sheet is activated in turn until the renamed one is found, so the target is
            ' left active.
            xlsSheet.Activate()
            If xlsSheet.Name = strTaName Then
                Exit For
            End If
        Next
        '-------- Add end   2002/12/13 ----------
        If intSheetCnt > gintSheetCnt Then
            ' When no sheet carries the new name, the loop runs past the count, for example to 6
            ' with 5 sheets, and False is returned.
            ExSheetOpen2 = False
            Exit Function
        End If
        ExSheetOpen2 = True

    End Function

End Module
