' Stores window handles one per call into the shared hWnds array, counting them in m_WinNum.
' RefreshWinList resets that state before a new run, and GethWnd then reads handles back by index.
Option Strict Off
Option Explicit On
Module modEnumWin
	
	'========================================================================
	Public Function EnumWinProc(ByVal hWndX As Integer, ByRef lParam As Integer) As Boolean
		m_WinNum = m_WinNum + 1
		' Grows the array by one slot per call while keeping earlier handles.
		ReDim Preserve hWnds(m_WinNum)
		hWnds(m_WinNum) = hWndX
		EnumWinProc = True ' True to continue enumeration
	End Function
	
	
	
	'========================================================================
	Public Function GetWinText(ByRef hWndTarget As Integer) As String
		Dim lRetVal As Boolean
		Dim lLength As Integer
		Dim strWinText As String
		
		' The extra character leaves room for the terminating null, so a five-character caption
		' gets a six-character buffer.
		lLength = GetWindowTextLength(hWndTarget) + 1
		strWinText = New String(Chr(0), lLength)
		lRetVal = GetWindowText(hWndTarget, strWinText, lLength)
		GetWinText = strWinText
	End Function
	
	'========================================================================
	Public Sub RefreshWinList()
		ReDim hWnds(0)
		' Starting at -1 makes the first stored handle land at index 0.
		m_WinNum = -1
	End Sub
	
	
	'========================================================================
	Public Function GetWinNum() As Short
		GetWinNum = m_WinNum
	End Function
	
	'========================================================================
	Public Function GethWnd(ByRef Num As Short) As Integer
		' Out-of-range indexes yield -1; with nothing stored, m_WinNum is -1, so every index
		' fails.
		If Num < 0 Or m_WinNum < Num Then
			GethWnd = -1
		Else
			GethWnd = hWnds(Num)
		End If
	End Function
	
End Module
