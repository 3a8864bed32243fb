' Copies the chosen room and equipment types into the current flexHinbanDummy row, reselects that
' row in flexHinban and reruns its click handler; clicking flexKiki shows the equipment's picture.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmHinban
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdSentei_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSentei.Click
		flexHinbanDummy.SetData(flexHinbanDummy.Row, 3, cboRoomType.Text)
		flexHinbanDummy.SetData(flexHinbanDummy.Row, 22, cboKikiSyu.Text)
		gintPictSw = 1 'フラグON
		
		flexHinban.RowSel = flexHinban.Row
		flexHinban.Col = 0
		flexHinban.ColSel = flexHinban.Cols.Count - 1
		flexHinban.Focus() 'アクティブに
		' Past row 7, the grid scrolls so the selected row sits two below the top; row 10 gives
		' TopRow 8.
		If flexHinban.Row > 7 Then
			flexHinban.TopRow = flexHinban.Row - 2
		End If
		
		gintPictSw = 0 'フラグOFF
		
		flexHinban_ClickEvent(flexHinban, New System.EventArgs())
	End Sub
	
	Private Sub cmdSentei_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmdSentei.KeyPress
		
	End Sub
	
	Private Sub flexKiki_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles flexKiki.Click
		Dim strbuf As String
		' For modes 0 and 4 the name is in column 4, otherwise in column 2.
		If mintSenSw = 0 Or mintSenSw = 4 Then
			strbuf = flexKiki(flexKiki.Row, 4) '器機名称
		Else
			strbuf = flexKiki(flexKiki.Row, 2) '器機名称
		End If
		Dim File As String
		File = SetPicFile(strbuf)
		' Load errors are ignored, so a file that fails to load does not stop the handler.
		On Error Resume Next
		If File = "" Then
			leadKiki.Bitmap = Nothing
		Else
			leadKiki.Load((File), 24, 1, 1)
		End If
		On Error GoTo 0
	End Sub
	
End Class
