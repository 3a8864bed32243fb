' Loads the saved duct and pipe record for the room picked on the main form and fills this form's
' grille, duct and airflow fields from it. gintHinbanSw decides which main-form grid supplies the
' room keys and which KikiType is queried. Only the first matching row is read, and if its Hinban
' differs from lblHinban the fields are cleared instead. mintNoti_On and mintRevSw end at 0 when
' nothing is loaded and 1 when a row is applied. Errors from inside the read loop go to
' ErrorHandler.
Option Strict Off
Option Explicit On

Partial Public Class frmHinPQDuctMulti
	Inherits System.Windows.Forms.Form
	
	Public Sub ReadDuctPipeData()
		
		Dim Syu1_Computed As String
		Dim Room_Id As Short
		Dim Room_Id_Sub As Short
		Dim KikiType As Short
		Syu1_Computed = ""
		KikiType = 0
		mintNoti_On = 0
		mintRevSw = - 1
		
		'フランジ種類に該当無しでも全てのデータを表示できるように「Rev38で変更」
		Select Case basFanPlanning.gintHinbanSw
			Case 0
				' Case 0 takes both room keys from the current row of flexSelect with KikiType 0.
				' Case 1 takes only RoomID from flexOther, fixing RoomIDSub at 0 and KikiType at
				' 1. Any other switch value leaves all three at 0 for the query.
				Room_Id = basCommon.CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, basFanPlanning.SelectTextMatrixIndex.gcintSelectIdx_RoomID))
				Room_Id_Sub = basCommon.CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, basFanPlanning.SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub))
				KikiType = 0
			Case 1
				Room_Id = basCommon.CIntSafty(frmMain.flexOther(frmMain.flexOther.Row, basFanPlanning.OtherTextMatrixIndex.gcintOtherIdx_RoomID))
				Room_Id_Sub = 0
				KikiType = 1
		End Select
		
		'Zeta表示クリア
		txtZeta.Text = ""
		txtZeta.Tag = ""
		txtZetaA1.Text = ""
		txtZetaA1.Tag = ""
		txtZetaA2.Text = ""
		txtZetaA2.Tag = ""
		
		gcmd.CommandText = "SELECT * FROM tblDuctPipeMulti WHERE RoomID=" & Room_Id & " AND RoomIDSub = " & Room_Id_Sub
		gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & KikiType
		gdbRD = gcmd.ExecuteReader
		' With no rows only the length, position and airflow fields are cleared. The mass and
		' pressure inputs 0, 1, 4, 5, 8 and 9 and the grille combos keep their current text.
		If gdbRD.HasRows = False Then
			txtInput(2).Text = ""
			txtInput(3).Text = ""
			txtInput(6).Text = ""
			txtInput(7).Text = ""
			txtInput(10).Text = ""
			txtInput(11).Text = ""
			txtInput(12).Text = ""
			lblQ1.Text = ""
			cmdQhi(mintMode).Tag = ""
			mintNoti_On = 0
			mintRevSw = 0
		Else
			Do While gdbRD.Read
				' The handler is enabled only here, so a failure in the query or ExecuteReader
				' above is not routed to ErrorHandler.
				On Error GoTo ErrorHandler
				'取得現場の品番と住宅
				If Trim(gdbRD.Item("Hinban").ToString) <> Trim(lblHinban.Text) Then
					txtInput(2).Text = ""
					txtInput(3).Text = ""
					txtInput(6).Text = ""
					txtInput(7).Text = ""
					txtInput(10).Text = ""
					txtInput(11).Text = ""
					txtInput(12).Text = ""
					lblQ1.Text = ""
					cmdQhi(mintMode).Tag = ""
					mintNoti_On = 0
					mintRevSw = 0
				Else
					If mintZetaHandB1 = 1 Then
						txtZeta.Text = CSngSafty(gdbRD.Item("zetaB1").ToString)
						txtZeta.Tag = CSngSafty(gdbRD.Item("zetaB1").ToString)
					End If
					cboGril_0.Text = gdbRD.Item("HinbanA1").ToString
					txtInput(0).Text = gdbRD.Item("Mas_0").ToString
					txtInput(1).Text = gdbRD.Item("P1_0").ToString
					txtInput(2).Text = gdbRD.Item("Dlen_0").ToString
					txtInput(3).Text = gdbRD.Item("Dpos_0").ToString
					' It is called before mintZetaHandA1 is tested, so the test follows the check
					' for the grille just loaded. Outlet 2 repeats this pattern with index 2.
					Call chkZetaHandMulti(Trim(cboGril_0.Text), 1)
					If mintZetaHandA1 = 1 Then
						txtZetaA1.Text = CSngSafty(gdbRD.Item("zetaA1").ToString)
						txtZetaA1.Tag = CSngSafty(gdbRD.Item("zetaA1").ToString)
					End If
					mstrDuctSyu_0 = ""
					' A failure reading DuctCode_0 is ignored and leaves the code empty. The code
					' is then derived from Syu_0 through GetDuctCodeNon, and outlets 1 and 2 work
					' the same way.
					On Error Resume Next
					mstrDuctSyu_0 = gdbRD.Item("DuctCode_0").ToString
					On Error GoTo ErrorHandler
					'ダクトサイズ未登録時NoneにセットするSgl
					If mstrDuctSyu_0 = "" Then
						Syu1_Computed = gdbRD.Item("Syu_0").ToString
						mstrDuctSyu_0 = GetDuctCodeNon(Syu1_Computed)
					End If
					' Only the four Y codes are remapped, for example "Y0" becomes "X2". Every
					' other code passes through unchanged.
					Select Case mstrDuctSyu_0
						Case "Y1" : mstrDuctSyu_0 = "W0"
						Case "Y0" : mstrDuctSyu_0 = "X2"
						Case "Y2" : mstrDuctSyu_0 = "X3"
						Case "Y3" : mstrDuctSyu_0 = "X4"
					End Select
					cboGril_1.Text = gdbRD.Item("HinbanA2").ToString
					txtInput(4).Text = gdbRD.Item("Mas_1").ToString
					txtInput(5).Text = gdbRD.Item("P1_1").ToString
					txtInput(6).Text = gdbRD.Item("Dlen_1").ToString
					txtInput(7).Text = gdbRD.Item("Dpos_1").ToString
					Call chkZetaHandMulti(Trim(cboGril_1.Text), 2)
					If mintZetaHandA2 = 1 Then
						txtZetaA2.Text = CSngSafty(gdbRD.Item("zetaA2").ToString)
						txtZetaA2.Tag = CSngSafty(gdbRD.Item("zetaA2").ToString)
					End If
					mstrDuctSyu_1 = ""
					On Error Resume Next
					mstrDuctSyu_1 = gdbRD.Item("DuctCode_1").ToString
					On Error GoTo ErrorHandler
					'ダクトサイズ未登録時NoneにセットするSgl
					If mstrDuctSyu_1 = "" Then
						Syu1_Computed = gdbRD.Item("Syu_1").ToString
						mstrDuctSyu_1 = GetDuctCodeNon(Syu1_Computed)
					End If
					Select Case mstrDuctSyu_1
						Case "Y1" : mstrDuctSyu_1 = "W0"
						Case "Y0" : mstrDuctSyu_1 = "X2"
						Case "Y2" : mstrDuctSyu_1 = "X3"
						Case "Y3" : mstrDuctSyu_1 = "X4"
					End Select
					txtInput(8).Text = gdbRD.Item("Mas_2").ToString
					txtInput(9).Text = gdbRD.Item("P1_2").ToString
					txtInput(10).Text = gdbRD.Item("Dlen_2").ToString
					txtInput(11).Text = gdbRD.Item("Dpos_2").ToString
					mstrDuctSyu_2 = ""
					On Error Resume Next
					mstrDuctSyu_2 = gdbRD.Item("DuctCode_2").ToString
					On Error GoTo ErrorHandler
					'ダクトサイズ未登録時NoneにセットするSgl
					If mstrDuctSyu_2 = "" Then
						Syu1_Computed = gdbRD.Item("Syu_2").ToString
						mstrDuctSyu_2 = GetDuctCodeNon(Syu1_Computed)
					End If
					Select Case mstrDuctSyu_2
						Case "Y1" : mstrDuctSyu_2 = "W0"
						Case "Y0" : mstrDuctSyu_2 = "X2"
						Case "Y2" : mstrDuctSyu_2 = "X3"
						Case "Y3" : mstrDuctSyu_2 = "X4"
					End Select
					' EffectQ is shown with two decimals, so 1.5 becomes "1.50", in both the input
					' box and lblQ1.
					txtInput(12).Text = Format(CSngSafty(gdbRD.Item("EffectQ").ToString), "0.00")
					lblQ1.Text = Format(CSngSafty(gdbRD.Item("EffectQ").ToString), "0.00")
					' A null LH stores -1 for the current mode rather than failing in CShort.
					If Not IsDBNull(gdbRD.Item("LH")) Then
						mintLH(mintMode) = CShort(gdbRD.Item("LH").ToString)
					Else
						mintLH(mintMode) = -1
					End If
					'IHのグリル台数をセット
					basPqPrint.mintGrilleCnt = CShort(gdbRD.Item("GrilleCnt").ToString)
					If chkNonUse.Visible Then
						If basPqPrint.mintGrilleCnt = 1 Then
							' Me.Tag holds "ChkNon" only while the box is checked here and is
							' cleared right after. The box is set only when the stored grille
							' count is 1.
							Me.Tag = "ChkNon"
							chkNonUse.Checked = True
							Me.Tag = ""
						End If
					End If
					mintNoti_On = 1
					mintRevSw = 1
					txtRoom_0.Text = gdbRD.Item("RoomName_0").ToString
					txtRoom_1.Text = gdbRD.Item("RoomName_1").ToString
				End If
				On Error GoTo 0
				' Exit Do stops after the first row, so any further matching rows are ignored.
				Exit Do
			Loop 
		End If
		gdbRD.Close()
		Exit Sub
		
ErrorHandler: 
		' For this error code and for error 5, execution resumes at the next statement. After the
		' first case handling is turned off, so a later error goes to the caller.
		If Err.Number = - 2147417851 Then
			On Error GoTo 0
			Resume Next
		End If
		If Err.Number = 5 Then
			Resume Next
		End If
		' If ErrMsg returns True the procedure resumes without a handler. Otherwise the reader is
		' closed and the Sub ends.
		If ErrMsg(Err.Number, "ReadDuctPipeData") Then
			On Error GoTo 0
			Resume Next
		End If
		On Error GoTo 0
		gdbRD.Close()
		
	End Sub
End Class
