' Shared state for late-bound Excel automation (application, workbook and current-sheet objects,
' sheet count, layout constants) plus routines that duplicate a template worksheet under a new tab
' name and leave it active. ExSheetOpen copies within the open book, ExSheetOpen2 copies a sheet
' before a chosen sheet, and ExSheetOpen3 pulls the sheet from a separate work workbook. All of
' them read and rewrite gintSheetCnt and leave xlsSheet on the sheet where their last scan
' stopped. CkExSheetName checks whether a tab name is still free before one of them is called.
Option Strict Off
Option Explicit On

Module basExcel
	'Excel操作関連
	
	'2000/07/17
	'Excel用
    Public gXls_Row As Short
    Public gXls_Col As Short
    Public xlsApp As Object
    Public xlsBook As Object
    Public xlsSheet As Object
	
	'エクセル用　実行モード
	'1:通常　2:他の処理でエクセル終了後再起動
    Public gintExcelMode As Short
	'エクセル用（シート初期化のためパス保存）
    Public gstrExcelFile As String
	'XLS行列位置
	'物件リスト
    Public gintXls_S As Short 'データ開始行?
    Public gintXls_P As Short '印刷データ位置
    Public gstrXls_END As String '最大列
	
	
	Public gintSheetCnt As Short 'シート数
	Public gstrBookName As String
    Public gstrBookNameSave As String 'Save名　

    '2000/07/04
	'物件記号一覧
    Public Const X_Kei As Short = 1
    ''' <summary>
    ''' Several names share a column number (2 for X_Hin and X_Bhi, 3 for X_Frm, X_Hnm, X_Bnm and
    ''' X_OP1), so they address the same column.
    ''' </summary>
    Public Const X_Hin As Short = 2
    Public Const X_Bhi As Short = 2
    Public Const X_Frm As Short = 3
    Public Const X_Hnm As Short = 3
    Public Const X_Bnm As Short = 3
    Public Const X_OP1 As Short = 3
    Public Const X_OP2 As Short = 4
    Public Const X_OPD As Short = 6
    Public Const X_Suu As Short = 7
    Public Const X_Tan As Short = 8
    Public Const X_Kin As Short = 9
    Public Const X_End As Short = 10
    ''' <summary>
    ''' 99 lies outside the 1 to 10 column range above, so it cannot collide with a real column.
    ''' </summary>
    Public Const X_NOTPRINT As Short = 99
    Public Const xlEdgeTop As Short = 3 '  最上部
    Public Const xlEdgeBottom As Short = 4 '  最下部
    Public Const xlEdgeLeft As Short = 1 '  セル範囲の左側。
    Public Const xlEdgeRight As Short = 2 '  セル範囲の右側。
    Public Const xlContinuous As Short = 1
    Public Const xlDash As Short = 2
    Public Const xlHairline As Short = 1
    Public Const xlThin0 As Short = 2
    Public Const xlThin As Short = 3
    Public Const xlThick As Short = 4
    Public Const xlPaperA3 As Short = 8 ' A3 (297 x 420 mm)
    Public Const xlPaperA4 As Short = 9 ' A4 (210 x 297 mm)
    Public Const xlPortrait As Short = 1 '縦向き。
    Public Const xlLandscape As Short = 2 '横向き。

    Private strFormat_0 As String = ""
    Private strFormat_1 As String = ""
	
	Private mintAreaNo As Short = 0
	
	'2017/07/08　add St
	Private mintPQLocalSw As Short = 0
	Private mintLocalPQPageNo As Short = 0
	Private mintPQPageNo As Short = 0
	Private mintPQPageAll_0 As Short = 0
    Private mintPQPageAll_1 As Short = 0
    Private mstrPQKaisyaName As String = ""
	'2017/07/08　add Ed
	
	'2000/11/06
	Private mintKankiSyu_No As Short = 0
	
	Private mintEcoOut As Short = 0
	'2000/11/21-----------
    Public gintPQ_NG As Short = 0
    Public gintQ9 As Short = 0
    Public gintQ90 As Short = 0
	'2000/11/21-----------
	
	'指定したタブ名のシートをColAfから読み込む
    Public Function ExSheetOpen(ByRef strName As String, ByRef strTaName As String) As Boolean
		Dim ii As Short
		Dim jj As Short
		
		' This first scan uses gintSheetCnt as the caller left it, so that count must already be
		' current.
		For ii = 1 To gintSheetCnt Step 1
			xlsSheet = xlsBook.WorkSheets(ii)
			If xlsSheet.Name = strName Then
				' Excel names the copy "strName (2)" while xlsSheet still refers to the original,
				' which is renamed next; the original thus takes the new tab name.
				xlsSheet.Copy(After:=xlsSheet)
				xlsSheet.Name = strTaName
				Exit For
			End If
		Next ii
		
		gintSheetCnt = xlsBook.WorkSheets.Count
		' The copy is given back the template name, so the template remains available for the next
		' call.
		For ii = 1 To gintSheetCnt Step 1
			xlsSheet = xlsBook.WorkSheets(ii)
			If xlsSheet.Name = strName & " (2)" Then
				xlsSheet.Name = strName
				Exit For
			End If
		Next ii
		
		gintSheetCnt = xlsBook.WorkSheets.Count
		' Each sheet is activated in turn until the target is reached; if it is not found, ii ends
		' at count+1 and the result is False.
		For ii = 1 To gintSheetCnt Step 1
			xlsSheet = xlsBook.WorkSheets(ii)
			xlsSheet.Activate()
			If xlsSheet.Name = strTaName Then
				Exit For
			End If
		Next ii
		If ii > gintSheetCnt Then
			ExSheetOpen = False
		Else
			ExSheetOpen = True
		End If
		
	End Function
	
    Public Function ExSheetOpen2(ByRef strName As String, ByRef strTaName As String, ByRef strPreName As String) As Boolean
        Dim ii As Short
        Dim jj As Short

        ' The copy is placed before strPreName and receives the "strName (2)" name that the loop
        ' below looks for.
        Call xlsBook.WorkSheets(strName).Copy(Before:=xlsBook.WorkSheets(strPreName))
        ' Only the first "/" is replaced, and because strTaName is ByRef the caller sees the new
        ' name; for example "A/B" gives InStr 2, Left "A", Right "B", and so "A_B".
        ii = InStr(strTaName, "/")
        If ii > 0 Then
            strTaName = Left(strTaName, ii - 1) & "_" & Right(strTaName, Len(strTaName) - ii)
        End If

        ' The bound is gintSheetCnt as it stood before the copy; it is refreshed only afterward.
        For jj = 1 To gintSheetCnt
            xlsSheet = xlsBook.WorkSheets(jj)
            If xlsSheet.Name = strName & " (2)" Then
                xlsSheet.Name = strTaName
                Exit For
            End If
        Next jj

        gintSheetCnt = xlsBook.WorkSheets.Count
        For jj = 1 To gintSheetCnt
            xlsSheet = xlsBook.WorkSheets(jj)
            xlsSheet.Activate()
            If xlsSheet.Name = strTaName Then
                Exit For
            End If
        Next jj
        If jj > gintSheetCnt Then
            ExSheetOpen2 = False
        Else
            ExSheetOpen2 = True
        End If

    End Function

    ''' <summary>
    ''' Returns True when no sheet has this name, meaning the name is free, and False when it is
    ''' already taken; it also refreshes gintSheetCnt.
    ''' </summary>
    Public Function CkExSheetName(ByRef strTaName As String) As Boolean
		Dim ii As Short
		Dim CkSw As Short
		
		CkSw = 0
		
		gintSheetCnt = xlsBook.WorkSheets.Count
		For ii = 1 To gintSheetCnt Step 1
			xlsSheet = xlsBook.WorkSheets(ii)
			If xlsSheet.Name = strTaName Then
				CkSw = 1
				Exit For
			End If
		Next ii
		If CkSw = 1 Then
			CkExSheetName = False
		Else
			CkExSheetName = True
		End If
		
	End Function
	
	
	'指定したタブ名のシートをColAfから読み込む(Overseas避け)'2015/08/25 add
    Public Function ExSheetOpen3(ByRef strName As String, ByRef strTaName As String, ByRef strPreName As String) As Boolean
        Dim ii As Short
        Dim jj As Short
        Dim strComFile As String
        Dim fComFile As Object

        ' Version 12 is Excel 2007, the first version with the .xlsx format, so older versions
        ' open the .xls work file.
        If mintExcelVer < 12 Then
            strComFile = gIni.strWorkFolder & "\UndoRA01.xls"
        Else
            strComFile = gIni.strWorkFolder & "\UndoRA01.xlsx"
        End If
        On Error Resume Next

        '読込先の作業ブックを開く
        fComFile = xlsApp.Workbooks.Open(FileName:=strComFile)
        ' If the work book cannot be opened, the cursor is reset and the function exits with its
        ' default result of False.
        If Err.Number <> 0 Then
            frmMain.Cursor = System.Windows.Forms.Cursors.Default
            On Error GoTo 0
            Exit Function
        End If
        On Error GoTo 0

        jj = fComFile.WorkSheets.Count
        ' The sheet is copied across workbooks before strPreName, and the work book is closed at
        ' once because only the copy is needed.
        Call fComFile.WorkSheets(strName).Copy(Before:=xlsBook.WorkSheets(strPreName))

        'Close
        fComFile.Close()
        fComFile = Nothing

        ii = InStr(strTaName, "/")
        If ii > 0 Then
            strTaName = Left(strTaName, ii - 1) & "_" & Right(strTaName, Len(strTaName) - ii)
        End If

        ' The copied sheet is found by the template name and renamed; the last loop then activates
        ' it and reports whether it exists.
        For ii = 1 To gintSheetCnt
            xlsSheet = xlsBook.WorkSheets(ii)
            If xlsSheet.Name = strName Then
                xlsSheet.Name = strTaName
                Exit For
            End If
        Next ii

        gintSheetCnt = xlsBook.WorkSheets.Count
        For ii = 1 To gintSheetCnt
            xlsSheet = xlsBook.WorkSheets(ii)
            xlsSheet.Activate()
            If xlsSheet.Name = strTaName Then
                Exit For
            End If
        Next ii
        If ii > gintSheetCnt Then
            ExSheetOpen3 = False
        Else
            ExSheetOpen3 = True
        End If

    End Function
	'2015/08/25 add 

	
End Module
