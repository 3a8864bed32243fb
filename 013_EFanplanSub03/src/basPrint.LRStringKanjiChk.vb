' Pads text to a fixed width and splits long text into fixed-byte-width lines. LRString fills one
' side of trimmed text with a fill character. KanjiChk and KanjiChk_half measure text in bytes
' with AnsiLenB, cut it into segments of at most intLen bytes, pad each segment through LRString
' and store it in the module-level tblKanjiString table. Both clear the table first, so callers
' read the results from it after the call.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module basPrint
	
	Function LRString(ByVal intRLSw As Short, ByVal intKeta As Short, ByVal strChr As String, ByVal strData As String) As String
		'===================================================================================================
		'   機能      : ’l‚ğ‰E‘µ‚¦/¶‘µ‚¦‚µA•¶š—ñ‚ğŠÔ•‚ğ‹l‚ßˆ—‚³‚ê‚½’l‚ğ•Ô‚·
		'
		'   ˆø”( In)  : intRLSw	   ‰E/¶‹l‚ßØ‚è‘Ö‚¦@0~‰E@1~¶
		'             : intKeta    ‹l‚ßŒ…” ic‚è‚Ì—]”’‚ğstrChr‚Å–„‚ß‚é¬”“_‚Í‚Ù‚ñ‚Æ‚Ì©“®”Ô
		'             : strChr     ‹l‚ß•¶š
		'             : strData    ”Í•¶š—ñ
		'   ˆø”(Out)  : ‚È‚µ
		'   ¯•Ê(Ret)  : intBufSize•Ô‚µƒoƒbƒtƒ@							   ˆ—‚µ‚½•¶š—ñ
		'
		'   ©“®¶¬      : 2003/6/25
		' -------------------------------------------------------------------------------------------------
		'===================================================================================================
		'ƒGƒ‰[ˆ—’è‹`
		On Error GoTo ErrorHandler
		
		Dim intRetKeta As Short 'ŒŸõ«–{ˆø”‚Ì•tFromTo‚ÌKeyˆê——‚É‚·‚é“üê‚ğ¶¬
		Dim strTxtData As String '.‰EØ‚è•Ô·Min–°·Max–‚·
        
		LRString = ""
		' The pad count is the width minus the trimmed length, e.g. width 5 and "AB  " give 3.
		intRetKeta = intKeta - Len(RTrim(strData))
		
		' Text longer than the width is returned trimmed but not cut.
		If intRetKeta < 0 Then
			strTxtData = RTrim(strData)
			
		Else
			' CChar keeps only the first character of strChr. With intRLSw 0 the fill goes after
			' the text ("AB***"); with any other value it goes before ("***AB").
			strTxtData = IIf(intRLSw = 0, RTrim(strData) & New String(CChar(strChr), intRetKeta), New String(CChar(strChr), intRetKeta) & RTrim(strData))
		End If
		
		LRString = strTxtData
		Exit Function
		
ErrorHandler: 
		' Resume Next continues after the failing line only when ErrMsg returns True.
		If ErrMsg(Err.Number, "LRString") Then
			Resume Next
		End If
	End Function
	
	Public Function KanjiChk(ByVal strMoji As String, ByVal intLen As Integer, ByVal intStep As Integer) As Boolean
		'***************************************************************************
		'  ŠÖ”–¼  : KanjiChk()
		'  ‹@”\  : Šp\•¶š—ñED
		'  Ø‚è½  : Long  ...ˆ——p•ªŠ„”
		'          Long  ...XtepœZ
		'***************************************************************************
		Dim intChk As Integer
		Dim intLenW As Integer
		Dim intmojisu As Integer
		Dim inti As Integer
		Dim intj As Integer
		Dim intwari As Integer
		Dim strWork As String
		
		strWork = ""
		KanjiChk = False
		
		'tblKanjiString‚ğƒNƒŠƒA
		For inti = 0 To 5
			tblKanjiString(inti) = ""
		Next 
		
		'•ªŠ„”‚ğ‹‚ß‚é
		intwari = Int(AnsiLenB(RTrim(strMoji)) / intLen)
		'•ªŠ„”‚Æ‚µ‚Ä1•ªÑäšñ
		If AnsiLenB(RTrim(strMoji)) Mod intLen > 0 Then
			' Rounds up, e.g. 25 bytes with intLen 10 gives 2 remainder 5, so 3 segments.
			intwari = intwari + 1
		End If
		
		'•ªŠ„”‚8‚æ‚è‘½‚¯‚ê‚Î8‚ÅŒÀ’è -> 2018.06.28 6‚ÅŒÀ’è‚Éİ’è” potentia
		If intwari > 6 Then
			' The cap of 6 matches the table slots 0 to 5 that were cleared above.
			intwari = 6
		End If
		
		'InStrB‚ÅLenƒoƒCƒg—ß‚è’l‚ğ‘ª’è ‚Q‚Ra
		intLenW = intLen / 2
		
		intmojisu = 0
		
		For inti = 0 To intwari - 1
			' The candidate grows one character at a time from intLenW, since a double-byte
			' character takes 2 bytes. It stops once the segment reaches intLen bytes.
			For intj = 0 To intLenW
				'Š”‚ê•¶š‚ğw’è‚³‚ê‚½•ª‚¾‚¯Œ©‚É‚¢‚­
				strWork = Mid(RTrim(strMoji) & Space(intLen), intmojisu + 1, intLenW + intj)
				'ƒoƒCƒg‚Å‘ª‚è‚ÜD
				intChk = AnsiLenB(RTrim(strWork))
				If intChk > intLen - 1 Then
					If intChk > intLen Then
						' If the last character pushed the byte count past intLen, drop it so a
						' double-byte character is not split.
						strWork = Mid(RTrim(strMoji) & Space(intLen), intmojisu + 1, intLenW + intj - 1)
					End If
					Exit For
				End If
			Next 
			'‚±‚ÌŠ”‚ê•¶š‚Ì•ªŠ„—pˆ·‚Æ‚µ‚ÄŒ‹‰Ê‚ğŠi”[
			tblKanjiString(inti) = LRString(0, intLen, " ", RTrim(strWork))
			'–¢‚¾Š”‚ê“ü‚é—p‚ÌŒ©ãŒÀ‚ğ‚¢‚­‚Â€”¸‚¦‚Ä­
			intmojisu = intmojisu + Len(RTrim(tblKanjiString(inti)))
			
			' Stop once the character offset has consumed the whole trimmed text.
			If intmojisu >= Len(RTrim(strMoji)) Then
				'ˆê“ìM‚é‚ÅI—¹!!ƒ²“ü‚é‚Æ‚±‚È‚¢
				Exit For
			End If
		Next inti
		
		KanjiChk = True
	End Function
	
	Public Function KanjiChk_half(ByVal strMoji As String, ByVal intLen As Integer, ByVal intStep As Integer) As Boolean
		Dim intChk As Integer
		Dim intLenW As Integer
		Dim intmojisu As Integer
		Dim inti As Integer
		Dim intj As Integer
		Dim intwari As Integer
		Dim strWork As String
		Dim intstrmojisu As Integer
		
		strWork = ""
		KanjiChk_half = False
		
		'tblKanjiString‚ğƒNƒŠƒA
		For inti = 0 To 5
			tblKanjiString(inti) = ""
		Next 
		
		intstrmojisu = AnsiLenB(RTrim(strMoji))
		
		' Text that fits is stored untrimmed in slot 0. Otherwise it is split into two segments.
		If intstrmojisu > intLen Then
			intwari = 2
		Else
			intwari = 1
			tblKanjiString(0) = strMoji
			KanjiChk_half = True
			Exit Function
		End If
		
		' The target becomes half the byte length, e.g. 40 bytes gives intLen 20 and intLenW 10.
		intLen = intstrmojisu / 2
		
		'InStrB‚ÅLenƒoƒCƒg—ß‚è’l‚ğ‘ª’è
		intLenW = intLen / 2
		
		intmojisu = 0
		
		For inti = 0 To intwari - 1
			For intj = 0 To intLenW
				'Š”‚ê•¶š‚ğw’è‚³‚ê‚½•ª‚¾‚¯Œ©‚É‚¢‚­
				strWork = Mid(RTrim(strMoji) & Space(intLen), intmojisu + 1, intLenW + intj)
				'ƒoƒCƒg‚Å‘ª‚è‚ÜD
				intChk = AnsiLenB(RTrim(strWork))
				If intChk > intLen - 1 Then
					If intChk > intLen Then
						strWork = Mid(RTrim(strMoji) & Space(intLen), intmojisu + 1, intLenW + intj - 1)
					End If
					Exit For
				End If
			Next 
			'‚±‚ÌŠ”‚ê•¶š‚Ì•ªŠ„—pˆ·‚Æ‚µ‚ÄŒ‹‰Ê‚ğŠi”[
			tblKanjiString(inti) = LRString(0, intLen, " ", RTrim(strWork))
			'–¢‚¾Š”‚ê“ü‚é—p‚ÌŒ©ãŒÀ‚ğ‚¢‚­‚Â€”¸‚¦‚Ä­
			intmojisu = intmojisu + Len(RTrim(tblKanjiString(inti)))
			
			If intmojisu >= Len(RTrim(strMoji)) Then
				'ˆê“ìM‚é‚ÅI—¹!!ƒ²“ü‚é‚Æ‚±‚È‚¢
				Exit For
			End If
		Next inti
		
		KanjiChk_half = True
	End Function
End Module
