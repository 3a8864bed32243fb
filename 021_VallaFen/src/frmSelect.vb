' Collects a report date range from the user and hands it to frmKanri: year, month and day combo
' boxes for a start and an end date, each headed by an unspecified entry, plus an order option.
' Load tags the form and calls InitializeForm to fill the combos, leaving the start unspecified
' and presetting the end to today. The first Activated event clears frmKanri's two range strings.
' F1 or the confirm button writes the range and order to frmKanri and closes with OK. F12 or the
' exit button asks for confirmation before closing.
Option Strict Off
Option Explicit On
Friend Class frmSelect
	Inherits System.Windows.Forms.Form
	'********************************************************************************
	'*  [機能]     一覧表出力期間指定入力フォーム(frmSelect.frm)
	'********************************************************************************
	
	Private Enum enumOptIndex
		intOptNew = 0
		intOptAgain = 1
	End Enum 
	Public Enum frmFilterStatusCode
		intfrmSelect_OK = 0
		intfrmSelect_Canecl = 1
	End Enum 
	
	
	
	Private Sub InitializeForm() 
		On Error GoTo GL_HEND
		
		Dim strToday As String
		
		Dim strYYYY As String
		Dim strMM As String
		Dim strDD As String
		Dim intCode As Short
		Dim intFlgCode As Short
		Dim intCnt As Short
		
		strToday = Format(Today, "yyyyMMdd")
		strYYYY = Mid(strToday, 1, 4)
		strMM = Mid(strToday, 5, 2)
		strDD = Mid(strToday, 7, 2)
		intCnt = 0
		intFlgCode = 0
		cboYYYY_0.Items.Add("未指定")
		cboYYYY_1.Items.Add("未指定")
		' Lists years from 2008 through the current year. intFlgCode counts items after the
		' leading unspecified entry, so intCnt + 1 is the list index of the current year: in 2010
		' the items are 未指定, 2008, 2009, 2010, so today matches at intFlgCode 2 and index 3 is
		' selected.
		For intCode = 2008 To CShort(strYYYY)
			cboYYYY_0.Items.Add(CStr(intCode))
			cboYYYY_1.Items.Add(CStr(intCode))
			If strYYYY = CStr(intCode) Then intCnt = intFlgCode
			intFlgCode = intFlgCode + 1
		Next intCode 
		cboYYYY_0.SelectedIndex = 0
		cboYYYY_1.SelectedIndex = intCnt + 1
		intCnt = 0 : intFlgCode = 0
		cboMM_0.Items.Add("未指定")
		cboMM_1.Items.Add("未指定")
		For intCode = 1 To 12 Step 1
			cboMM_0.Items.Add(Format(intCode, "00"))
			cboMM_1.Items.Add(Format(intCode, "00"))
			' The same counting presets the end month and, below, the end day to today's values.
			If strMM = Format(intCode, "00") Then intCnt = intFlgCode
			intFlgCode = intFlgCode + 1
		Next intCode 
		cboMM_0.SelectedIndex = 0
		cboMM_1.SelectedIndex = intCnt + 1
		intCnt = 0 : intFlgCode = 0
		cboDD_0.Items.Add("未指定")
		cboDD_1.Items.Add("未指定")
		For intCode = 1 To 31 Step 1
			cboDD_0.Items.Add(Format(intCode, "00"))
			cboDD_1.Items.Add(Format(intCode, "00"))
			If strDD = Format(intCode, "00") Then intCnt = intFlgCode
			intFlgCode = intFlgCode + 1
		Next intCode 
		cboDD_0.SelectedIndex = 0
		cboDD_1.SelectedIndex = intCnt + 1
		cmdF01.Enabled = True
		cmdF12.Enabled = True
		
		On Error GoTo 0
		Exit Sub
		
		GL_HEND: 
		' Passes the error up to frmSelect_Load, whose handler shows it and closes the form.
		Err.Raise(Err.Number)
	End Sub
	
	
	Private Sub cmdF01_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdF01.Click
		On Error GoTo GL_HEND
		
		Dim strMessage As String
		Dim intCode As Integer
		Dim strToday As String
		Dim strYYYY As String
		Dim strMM As String
		Dim strDD As String
		Dim strYYYY1 As String
		Dim strYYYY2 As String
		Dim strMM1 As String
		Dim strMM2 As String
		Dim strDD1 As String
		Dim strDD2 As String
		Dim intOptOrder As Short
		
		strToday = Format(Today, "yyyyMMdd")
		strYYYY = Mid(strToday, 1, 4)
		strMM = Mid(strToday, 5, 2)
		strDD = Mid(strToday, 7, 2)
		' CShort(True) is -1, so multiplying by -1 gives 1 when optOrder_1 is checked and 0
		' otherwise.
		intOptOrder = CShort(optOrder_1.Checked) * -1 * 1
		strYYYY1 = CStr(cboYYYY_0.Items.Item(cboYYYY_0.SelectedIndex))
		strYYYY2 = CStr(cboYYYY_1.Items.Item(cboYYYY_1.SelectedIndex))
		strMM1 = CStr(cboMM_0.Items.Item(cboMM_0.SelectedIndex))
		strMM2 = CStr(cboMM_1.Items.Item(cboMM_1.SelectedIndex))
		strDD1 = CStr(cboDD_0.Items.Item(cboDD_0.SelectedIndex))
		strDD2 = CStr(cboDD_1.Items.Item(cboDD_1.SelectedIndex))
		
		' Each unspecified part becomes blanks of the same width, so the joined value is always
		' eight characters: year 2009 with no month or day gives "2009" followed by four spaces.
		If Not (strDD1 = "未指定") Then
		Else
			strDD1 = "  "
		End If
		If Not (strDD2 = "未指定") Then
		Else
			strDD2 = "  "
		End If
		If Not (strMM1 = "未指定") Then
		Else
			strMM1 = "  "
		End If
		If Not (strMM2 = "未指定") Then
		Else
			strMM2 = "  "
		End If
		If Not (strYYYY1 = "未指定") Then
		Else
			strYYYY1 = Space(4)
		End If
		If Not (strYYYY2 = "未指定") Then
		Else
			strYYYY2 = Space(4)
		End If
		' If the end year item reads 本日, the whole end date is replaced by today's year, month and
		' day.
		If Not (strYYYY2 = "本日") Then
		Else
			strYYYY2 = strYYYY
			strMM2 = strMM
			strDD2 = strDD
		End If
		' These shared fields on frmKanri are how the caller receives the result, alongside
		' DialogResult OK.
		frmKanri.gstrYYYYMMDD1 = strYYYY1 & strMM1 & strDD1
		frmKanri.gstrYYYYMMDD2 = strYYYY2 & strMM2 & strDD2
		frmKanri.gintOptOrder = intOptOrder
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
		On Error GoTo 0
		Exit Sub
		
		GL_HEND: 
		strMessage = "cmdF01_Click ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
		intCode = 16
		MsgBox(strMessage, intCode)
		On Error GoTo 0
	End Sub
	
	Private Sub cmdF12_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdF12.Click
		Dim strMessage As String
		Dim intCode As Integer
		
		
		strMessage = "終了します。" & vbCrLf & "よろしいですか？"
		' 36 is the MsgBox question icon (32) plus Yes/No buttons (4); answering No keeps the form
		' open.
		intCode = 36
		
		If MsgBox(strMessage, intCode) = MsgBoxResult.No Then
			Exit Sub
		End If
		Me.Close()
	End Sub
	
	Private Sub frmSelect_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		' Activated fires on every activation, so clearing Tag limits the reset of frmKanri's
		' range strings to the first activation after Load.
		If Me.Tag = "Prease Initialize" Then
			frmKanri.gstrYYYYMMDD1 = ""
			frmKanri.gstrYYYYMMDD2 = ""
			Me.Tag = ""
		End If
	End Sub
	
	Private Sub frmSelect_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		
		If Me.Enabled = True Then
		Else
			Exit Sub
		End If
		
		Select Case KeyCode
			Case System.Windows.Forms.Keys.F1 'F1キー
				' F1 acts only while the confirm button is enabled, while F12 always goes through
				' the exit confirmation.
				If cmdF01.Enabled = True Then cmdF01_Click(cmdF01, New System.EventArgs())
			Case System.Windows.Forms.Keys.F12 '終了 F12キー
				cmdF12_Click(cmdF12, New System.EventArgs())
		End Select
	End Sub
	
	Private Sub frmSelect_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo GL_HEND
		
		' Marks the form so the following Activated event performs the one-time reset.
		Me.Tag = "Prease Initialize"
		
		InitializeForm()
		
		On Error GoTo 0
		Exit Sub
		
		GL_HEND: 
		Dim strMessage As String
		Dim intCode As Integer
		
		strMessage = "Form_Load ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
		intCode = 16
		MsgBox(strMessage, intCode)
		' An initialization failure closes the dialog after the critical-icon (16) message.
		Me.Close()
		On Error GoTo 0
	End Sub
End Class
