' Print helpers for report printing: setting repeated rule positions, resetting page counters,
' padding text to a width, testing for a double-byte Shift-JIS character, and splitting text into
' lines. KanjiChk and KanjiChk_half first clear the six slots of the shared tblKanjiString table,
' then fill it one line at a time, padding each line with LRString, so callers read the table
' after the call. The first four routines send errors to ErrMsg, whose result decides whether
' execution resumes at the next statement.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal

Partial Module basPrint
	
	'共通個別（ｲﾝｽｸ個別とｺﾏﾝｻｲｽﾞから使用）
	
	'*************************************************************************
	'*　機能　：ｲﾝｽｸの繰返し罫線を設定する（INK:ITI）　　　　　　　　　　　　*
	'*************************************************************************
	Public Sub Set_Spec_ITI(ByRef intCnt As Short)
		On Error GoTo Set_Spec_ITI_err
		
		Dim intIdx As Short
		
		'線消し
		For intIdx = 8 To 11
			' Slots 8 to 11 are zeroed first, then each is rebuilt from slot 7.
			basPrinter.Pz.X(intIdx) = 0
		Next 
		
		'設定
		basPrinter.Pz.X(8) = basPrinter.Pz.X(7) 'ITI1W,I
		' For example, X(7)=100 gives 100, 128, 128 and 152; slots 9 and 10 get the same offset.
		basPrinter.Pz.X(9) = basPrinter.Pz.X(7) + 28 'ITI2W,I1
		basPrinter.Pz.X(10) = basPrinter.Pz.X(7) + 28 'ITI2W,I2
		basPrinter.Pz.X(11) = basPrinter.Pz.X(7) + 52 'ITI2W,I3
		
		Exit Sub
		
Set_Spec_ITI_err: 
		' If ErrMsg returns False, the routine simply ends.
		If ErrMsg(Err.Number, "Set_Spec_ITI") Then Resume Next
	End Sub
	
	'*************************************************************************
	'*　機能　：帳票印刷中断処理                                              *
	'*************************************************************************
	Public Sub End_Print()
		On Error GoTo End_Print_Err

		'線をクリア
		basPrinter.gintLineCnt = 0

		'帳票個別用印刷用変数初期化
		gintPage_Cnt = 0
		' Resetting these counters lets the next report start counting pages from zero.
		basExcel.gintXls_P = 0
		gintAllP_Cnt = 0
		
		On Error Resume Next
		If gintPrnSw = 0 Then
			'プレビューなのでなにもしない
		Else
		End If
		
		Exit Sub
		
End_Print_Err: 
		If ErrMsg(Err.Number, "End_Print") Then Resume Next
	End Sub
	
	
	'文字列のそろえ位置
	Public Function LRString(ByVal intRLSw As Short, ByVal intKeta As Short, ByVal strChr As String, ByVal strData As String) As String
		On Error GoTo LRString_Err

		Dim strPrnData As String
		Dim intCnt As Short

		LRString = ""

		' The width is counted in characters of the right-trimmed data. With intKeta=5 and "AB ",
		' the padding count is 3.
		intCnt = intKeta - VB.Len(VB.RTrim(strData))

		' Data longer than the width is returned trimmed but is not cut.
		If intCnt < 0 Then
			strPrnData = VB.RTrim(strData)
		Else
			' intRLSw=0 pads on the right, so the text is left-aligned; any other value pads on
			' the left. With strChr "*", "AB" becomes "AB***" or "***AB".
			strPrnData = VB.IIf(intRLSw = 0, VB.RTrim(strData) & New String(CChar(strChr), intCnt), New String(CChar(strChr), intCnt) & VB.RTrim(strData))
		End If

		LRString = strPrnData

		Exit Function

LRString_Err:
		If ErrMsg(Err.Number, "LRString") Then Resume Next

	End Function

	'*************************************************************************
	'*　機能　：指定位置の文字が漢字（半角バイトずれ付き）か否か？           *
	'*　名前　：IsKanji2                                                    *
	'*　引数  ：In  strMoji ： チェック対象文字列
	'　　　　　In  intPos  : チェック位置
	'　　　　　Out True    : 漢字
	'　　　　　　　False   : 漢字以外
	'*************************************************************************
	Public Function IsKanji2(ByRef strMoji As String, ByRef intPos As Short) As Boolean
		On Error GoTo IsKanji2_Err
		
		Dim intCode1 As Short
		Dim strHexCode As String
		Dim strFrstByte As String
		Dim strScndByte As String
		
		' From here on, errors skip to the next statement instead of reaching IsKanji2_Err.
		On Error Resume Next 
		'指定位置文字のｼﾌﾄJIS2バイトコードを求める
		intCode1 = Asc(AnsiMidB(strMoji, intPos - 1, 2))
		strHexCode = Hex(intCode1)
		
		'1bite目が81～9FかE0～FC？
		strFrstByte = VB.Left(strHexCode, 2)
		strScndByte = VB.Right(strHexCode, 2)
		' If those two bytes form a lead+trail pair, intPos sits on the second half of a
		' character, so the result is False.
		If (("81" <= strFrstByte And strFrstByte <= "9F") Or ("E0" <= strFrstByte And strFrstByte <= "FC")) Then
			'2bite目が40～7Eか80～FC？
			If (("40" <= strScndByte And strScndByte <= "7E") Or ("80" <= strScndByte And strScndByte <= "FC")) Then
				'漢字ではない
				IsKanji2 = False
			Else 
				IsKanji2 = True
			End If
		Else
			'第一バイトから判別できない→第2バイトから判別を行う。
			'指定位置文字のｼﾌﾄJIS2バイトコードを求める
			intCode1 = Asc(AnsiMidB(strMoji, (intPos), 2))
			strHexCode = Hex(intCode1)
			
			'1bite目が81～9FかE0～FC？
			strFrstByte = VB.Left(strHexCode, 2)
			strScndByte = VB.Right(strHexCode, 2)
			' This tests the two bytes that start at intPos. If the first is not a lead byte, the
			' result keeps its default of False.
			If (("81" <= strFrstByte And strFrstByte <= "9F") Or ("E0" <= strFrstByte And strFrstByte <= "FC")) Then
				'2bite目が40～7Eか80～FC？
				If (("40" <= strScndByte And strScndByte <= "7E") Or ("80" <= strScndByte And strScndByte <= "FC")) Then
					'漢字ある
					IsKanji2 = True
				Else 
					'漢字ではない
					IsKanji2 = False
				End If
			End If
		End If
		Exit Function
		
IsKanji2_Err: 
		If ErrMsg(Err.Number, "IsKanji2") Then Resume Next
	End Function
	
	'文字数で指定して、文字型で定義した変数へ代入する
	Public Function KanjiChk(ByVal strMoji As String, ByVal intLen As Integer, ByVal intStep As Integer) As Boolean
		Dim strTMP0 As String
		Dim intIDX, strIDX As Integer
		Dim intTMPIdx As Integer
		
		Dim lngCnt As Integer
		Dim intCnt As Integer
		
		Dim stTmp(5) As String
		Dim linLen As Integer
		
		strTMP0 = ""
		KanjiChk = False
		
		'最大6行をクリア
		For intIDX = 0 To 5
			tblKanjiString(intIDX) = ""
		Next 
		
		'Windows用
		'行数を算出
		lngCnt = Int(basCommon.AnsiLenB(VB.RTrim(strMoji)) / intLen)
		
		'※行をまたぐ場合の確認
		If basCommon.AnsiLenB(VB.RTrim(strMoji)) Mod intLen > 0 Then
			lngCnt = lngCnt + 1
		End If
		
		'改行は最大6行まで
		If lngCnt > 6 Then
			lngCnt = 6
		End If
		
		Dim intTmp As Integer
		' Each line starts with half the width in characters, for example 5 for width 10. Those
		' characters fill the line if every one is two bytes wide.
		intCnt = intLen / 2
		
		strIDX = 0
		For intIDX = 0 To lngCnt - 1
			' The candidate grows by one character until it reaches at least intLen bytes. If it
			' passes intLen, it drops back one character.
			For intTMPIdx = 0 To intCnt
				strTMP0 = Mid(VB.RTrim(strMoji) & Space(intLen), strIDX + 1, intCnt + intTMPIdx)
				
				intTmp = basCommon.AnsiLenB(VB.RTrim(strTMP0))
				If intTmp > (intLen - 1) Then
					If intTmp > intLen Then
						strTMP0 = Mid(VB.RTrim(strMoji) & Space(intLen), strIDX + 1, intCnt + intTMPIdx - 1)
					End If
					Exit For
				End If
			Next 
			
			'空白クリア、変数に格納
			tblKanjiString(intIDX) = LRString(0, CShort(intLen), " ", VB.RTrim(strTMP0))
			' The start position advances by the characters placed on this line. The loop ends
			' early once the trimmed text is used up.
			strIDX = strIDX + VB.Len(VB.RTrim(tblKanjiString(intIDX)))
			If strIDX >= VB.Len(VB.RTrim(strMoji)) Then
				Exit For
			End If
		Next 
		
		KanjiChk = True
	End Function
	
	'文字数で指定して、文字型で定義した変数へ代入する
	Public Function KanjiChk_half(ByVal strMoji As String, ByVal intLen As Integer, ByVal intStep As Integer) As Boolean
		Dim strTMP0 As String
		Dim intIDX, strIDX As Integer
		Dim intTMPIdx As Integer
		
		Dim lngCnt As Integer
		Dim intCnt As Integer
		
		Dim stTmp(5) As String
		Dim linLen As Integer
		
		strTMP0 = ""
		KanjiChk_half = False
		
		'最大6行をクリア
		For intIDX = 0 To 5
			tblKanjiString(intIDX) = ""
		Next 
		
		'Windows用
		linLen = basCommon.AnsiLenB(VB.RTrim(strMoji))
		' Text that fits in intLen bytes goes into slot 0 untrimmed. Otherwise it is always split
		' into two lines.
		If linLen > intLen Then
			lngCnt = 2
		Else
			lngCnt = 1
			tblKanjiString(0) = strMoji
			KanjiChk_half = True
			Exit Function
		End If
		
		'全角文字では無く、半角文字数で処理する。
		intLen = linLen / 2
		intCnt = intLen / 2
		
		strIDX = 0
		For intIDX = 0 To lngCnt - 1
			For intTMPIdx = 0 To intCnt
				strTMP0 = Mid(VB.RTrim(strMoji) & Space(intLen), strIDX + 1, intCnt + intTMPIdx)
				
				Dim intTmp As Integer
				intTmp = basCommon.AnsiLenB(VB.RTrim(strTMP0))
				If intTmp > (intLen - 1) Then
					If intTmp > intLen Then
						strTMP0 = Mid(VB.RTrim(strMoji) & Space(intLen), strIDX + 1, intCnt + intTMPIdx - 1)
					End If
					Exit For
				End If
			Next 
			
			'空白クリア、変数に格納
			tblKanjiString(intIDX) = LRString(0, CShort(intLen), " ", VB.RTrim(strTMP0))
			strIDX = strIDX + VB.Len(VB.RTrim(tblKanjiString(intIDX)))
			If strIDX >= VB.Len(VB.RTrim(strMoji)) Then
				Exit For
			End If
		Next 
		
		KanjiChk_half = True
	End Function
	
End Module
