' Starts Excel through late-bound COM, records its major version in mintExcelVer for basExcel, and
' shuts it down again. Excel_App_Open and GetExcelVer share the same start-up and version logic;
' GetExcelVer only probes and then closes Excel, leaving mintExcelVer at 0 if Excel cannot be
' started.
Option Strict Off
Option Explicit On

Imports System.Threading

Module basExcel_IO

	Public mintExcelVer As Short = 0

	Public Function Excel_App_Open(ByVal FRM As System.Windows.Forms.Form, ByVal strTitle As String) As Boolean
		Dim strErrMsg As String = ""
		Dim intExFlg As Short = 0

		'エクセル操作開始
		Try
			basExcel.xlsApp = CreateObject("excel.application")

		Catch ex As Exception
			intExFlg = 1
		End Try

		' The version-specific ProgID is tried only after the generic one fails.
		If intExFlg = 1 Then
			Try
				basExcel.xlsApp = CreateObject("excel.application.15")

			Catch ex As Exception
				strErrMsg = "Excelがｲﾝｽﾄｰﾙされていません。" & vbCrLf & "(" & ex.Message & ")" & vbCrLf & "  （Excel97以上が必要）" & vbCrLf & "  処理を終了します。"
				MsgBox(strErrMsg, MsgBoxStyle.Critical, strTitle)
				FRM.Cursor = System.Windows.Forms.Cursors.Default
				Return False
			End Try
		End If

		Excel_App_Open = True

		mintExcelVer = CInt(basExcel.xlsApp.version)

		'Excelバージョン１２以降を１１扱い
		If basFanPlanning.gIni.intExcelVerCheck = 1 Then
			' With intExcelVerCheck set to 1, any version above 11 is stored as 11.
			If mintExcelVer > 11 Then
				mintExcelVer = 11
			End If
		End If
	End Function

	Public Sub Excel_App_Close()
		'エクセルアプリケーション終了
		basExcel.xlsApp.Quit()
		basExcel.xlsApp = Nothing
		ProcessCheck()
	End Sub
	Public Sub GetExcelVer()
		Dim intExFlg As Short = 0
		'エクセル操作開始
		Try
			basExcel.xlsApp = CreateObject("excel.application")

		Catch ex As Exception
			intExFlg = 1
		End Try

		If intExFlg = 1 Then
			Try
				basExcel.xlsApp = CreateObject("excel.application.15")
			Catch ex As Exception
				mintExcelVer = 0
				Exit Sub
			End Try
		End If

		mintExcelVer = CInt(basExcel.xlsApp.version)

		'Excelバージョン１２以降を１１扱い
		If basFanPlanning.gIni.intExcelVerCheck = 1 Then
			If mintExcelVer > 11 Then
				mintExcelVer = 11
			End If
		End If

		Call Excel_App_Close()
	End Sub

	''' <summary>
	''' After a 500 ms pause and a message pump, kills every Excel process whose main window title
	''' is empty, which includes any hidden Excel instance, not only the one just quit.
	''' </summary>
	Public Sub ProcessCheck()

		Dim intTickCount As Integer = Environment.TickCount
		Thread.Sleep(500)
		Windows.Forms.Application.DoEvents()

		If Process.GetProcessesByName("Excel").Length = 0 Then
			Exit Sub
		Else

			If Process.GetProcessesByName("Excel").Length >= 1 Then

				Dim intMsgReturn As DialogResult = DialogResult.Yes
				If intMsgReturn = DialogResult.Yes Then
					For Each Excels As Process In Process.GetProcessesByName("Excel")
						If String.Compare(Excels.MainWindowTitle, "", True) = 0 Then
							Excels.Kill()
						End If
					Next Excels
				End If
			End If
		End If

	End Sub
End Module
