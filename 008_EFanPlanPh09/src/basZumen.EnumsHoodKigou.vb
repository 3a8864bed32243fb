' Declares the record structures and enumerations the drawing module uses, plus two lookup
' functions that trace a part number through database tables and return a colour name or a symbol
' code for it. Both functions branch on basFanPlanning.L_W.PlanNo and read through the
' module-level command and reader pairs gcmd/gdbRD and gcmdMst/gdbRDMst. Each reader is closed
' before its command runs again. getHoodKigou then resolves its symbol either from tblZukeiKigou
' or from checked rows of a grid on an open form, depending on intMode.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basZumen

	'Drabcd "Li[Ec_\`amb
	Public Structure BaseLINE_DATA
		Dim SW As Short
		Dim ZumenID As Integer
		Dim BuzaiID As Short
		Dim Base_X As Integer
		Dim Base_Y As Integer
		Dim HozyoSW As Short
		Dim HozyoPit As Short
	End Structure

	Public Structure PAC_Set_DATA
		Dim SW As Short
		Dim HontID As Short
		Dim HontBuzaiID As Short
		Dim SetHinban As String
		Dim BuzaiID As Short
		Dim K_No As Short
		Dim Hinban As String
	End Structure

	Private Enum AdjustIndex
		RecNo = 0
		Pos_X = 1
		Pos_Y = 2
		Height = 3
		FontHeight = 4
		Comment = 5
		GroopNo = 6
	End Enum

	'}EbsZumen
	Public Structure ZumenAreaRatio
		Dim BmpW As Integer
		Dim BmpH As Integer
		Dim BmpSizeW As Integer
		Dim BmpSizeH As Integer
		Dim SizeW As Integer
		Dim SizeH As Integer
		Dim Zoom As Single
		Dim Ratio As Single
		Dim NowSizeW As Integer
		Dim NowSizeH As Integer
	End Structure

	''' <summary>
	''' Values run without gaps from 0 to 73, and most tools use a Start/Drag or Start/Plot pair
	''' whose second value is one above the first, such as LineStart 14 and LineDrag 15. FillBox
	''' breaks this pattern: FillBoxStart is 10 and FillBoxDrag is 13, with the NonArea pair placed
	''' between them.
	''' </summary>
	Public Enum ModeCode

		'}EbsGmbZumen
		mcintModeNone = 0
		mcintModeZoom = 1
		mcintModeSelect = 2
		mcintModeScaleBox = 3
		mcintModeRoomArea = 4
		mcintModeExceptionArea = 5

		mcintModeLabelBoxStart = 6
		mcintModeLabelBoxDrag = 7

		mcintModeBoxStart = 8
		mcintModeBoxDrag = 9

		mcintModeFillBoxStart = 10
		mcintModeBoxStartNonArea = 11
		mcintModeBoxDragNonArea = 12
		mcintModeFillBoxDrag = 13

		mcintModeLineStart = 14
		mcintModeLineDrag = 15

		mcintModeFatLineStart = 16
		mcintModeFatLineDrag = 17
		mcintModeFatLine2Start = 18
		mcintModeFatLine2Drag = 19

		mcintModeArrowStart = 20
		mcintModeArrowDrag = 21

		mcintModeBezierStart = 22
		mcintModeBezierPlot = 23
		mcintModeBezier2Start = 24
		mcintModeBezier2Plot = 25
		mcintModeBezier21Start = 26
		mcintModeBezier21Plot = 27
		mcintModeBezier22Start = 28
		mcintModeBezier22Plot = 29


		'Ubt@
		mcintModeBoxMove = 30
		mcintModeBoxMove3 = 31
		mcintModeBoxChangeLT = 32
		mcintModeBoxChangeT = 33
		mcintModeBoxChangeRT = 34
		mcintModeBoxChangeR = 35
		mcintModeBoxChangeRB = 36
		mcintModeBoxChangeB = 37
		mcintModeBoxChangeLB = 38
		mcintModeBoxChangeL = 39

		mcintModeSymbolFanMove = 40
		mcintModeLabelBoxMove = 41
		mcintModeLabelBoxChangeStart = 42
		mcintModeLabelBoxChangeEnd = 43
		mcintModeLabelBoxChangeWidth = 44
		mcintModeLabelBoxChangeWidthHeight = 45
		mcintModeLabelBoxChangeHeight = 46


		'\
		mcintModeLineMove = 47
		mcintModeLineChangeStart = 48
		mcintModeLineChangeEnd = 49
		mcintModePictureRectangleMove = 50
		mcintModePictureRectangleChangeLT = 51
		mcintModePictureRectangleChangeRT = 52
		mcintModePictureRectangleChangeRB = 53
		mcintModePictureRectangleChangeLB = 54
		mcintModeTextRectangleMove = 55

		mcintModeBezierChangeControl = 56
		mcintModeBezierChangeStart = 57
		mcintModeBezierChangeEnd = 58

		'U`K
		mcintModeBoxChangeLTY = 59
		mcintModeBoxChangeRTY = 60
		mcintModeBoxChangeRBY = 61
		mcintModeBoxChangeLBY = 62

		'͈͎w
		mcintModeRangeBox = 63

		mcintModeBezier3Start = 64
		mcintModeBezier3Plot = 65
		mcintModeBezierChangeControl3 = 66
		mcintModeBezierChangeStart3 = 67
		mcintModeBezierChangeEnd3 = 68

		'G[WڍׂR}h ǉ
		mcintModeAreaBoxStart = 69
		mcintModeAreaBoxPlot = 70
		mcintModeAreaBoxChangeControl = 71
		mcintModeAreaBoxChangeStart = 72
		mcintModeAreaBoxChangeEnd = 73
	End Enum

	''' <summary>
	''' Consecutive values 0 through 15, with the three Pow entries added at 13 to 15.
	''' </summary>
	Public Enum LabelCode
		' gpZumenLabel.Caption
		mcintLabelCost0 = 0
		mcintLabelCost1 = 1
		mcintLabelHz = 2
		mcintLabelPower = 3
		mcintLabelPowerPrice = 4
		mcintLabelKankiType = 5
		mcintLabelSystem = 6
		mcintLabelKanriNo = 7
		mcintLabelArea = 8
		mcintLabelHeight = 9
		mcintLabelKiseki = 10
		mcintLabelVentCnt = 11
		mcintLabelNeedQ = 12

		mcintLabelCostPow = 13
		mcintLabelCostPowCal = 14
		mcintLabelCostPowQ = 15
	End Enum

	Public Enum SymbolIdx
		Groop = 0   'Iׂ{VOԍ
		Symbol = 1  '@Ёׂ|W{
		Symbol2 = 2   '@Ѭ{-----V
		Name = 3    '@iĿׂID)
		Code = 4    '@iނR[h)
		KikiFlg = 5 '@«t
		HinName = 6 '@i
		SymbolName = 7  '@{VOi
	End Enum

	Public Enum DuctBuzaiIndex
		mcintDuctBuzaiIdx_RecNo = 0     '}ʃsV
		mcintDuctBuzaiIdx_GroupNo = 1   '}ʃVOԍ
		mcintDuctBuzaiIdx_Name = 2      'ޖ
		mcintDuctBuzaiIdx_BuHinban = 3  'iԍ1
		Hanrei = 4
	End Enum

	'\\l -> TNԍ
	Public Structure POINTPROP
		Dim Face As String
		Dim Syu As String
		Dim Dsize As Short
		Dim DsizeW As Short
		Dim DsizeH As Short
	End Structure

	'^\[h -> @
	Public Structure POINTAPI
		Dim X As Integer
		Dim Y As Integer
	End Structure

	''' <summary>
	''' Returns the Iro_Name of the tbl_hood row for a part number found from the given IDs, or an
	''' empty string when no part number is found. Plan 80 matches intHontID against
	''' tblBuzaiD.HontID. Every other plan matches intHontID, intBuzaiID and intKikiType against
	''' tblBuzai's RoomID, RoomIDSub and KikiType.
	''' </summary>
	Public Function getHoodCLR(ByVal strHinban As String, ByVal intHontID As Short, ByVal intBuzaiID As Short, ByVal intKikiType As Short) As String

		Dim strGetHoodCLR As String
		Dim strHood_H As String

		strGetHoodCLR = ""
		strHood_H = ""

		' Only the exact value 80 takes the tblBuzaiD path here, whereas getHoodKigou sends every
		' PlanNo of 80 or more down its tblBuzaiD path.
		Select Case basFanPlanning.L_W.PlanNo
			Case 80
				'tinBZqɋף邩𔻒肷
				basFanPlanning.gcmd.CommandText = "select * from tblBuzaiD WHERE HontID=" & intHontID & " ORDER BY ZumenID,HontID,Kigou"
				basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader

				' Rows are ordered by ZumenID, HontID and Kigou, so the first row in that order
				' whose Kigou is E or F supplies Hinban, and rows with any other Kigou are
				' skipped.
				Do While basFanPlanning.gdbRD.Read()
					Select Case basFanPlanning.gdbRD.Item("Kigou").ToString()
						Case "E", "F"	'foh ED
							strHood_H = Trim(basFanPlanning.gdbRD.Item("Hinban").ToString())
							Exit Do
					End Select
				Loop
				' The shared reader is closed here so that gcmd can execute another reader later.
				basFanPlanning.gdbRD.Close()

			Case Else
				' This branch builds its own command on gcnDatabase instead of using the shared
				' gcmd, and reads only the first Syu=1 row.
				Dim cmd As New OleDb.OleDbCommand
				cmd.Connection = gcnDatabase

				cmd.CommandText = "select * from tblBuzai WHERE RoomID=" & intHontID & " AND RoomIDSub=" & intBuzaiID & " AND KikiType=" & intKikiType & " AND Syu=1 ORDER BY RoomID,Syu"

				Dim rs As OleDb.OleDbDataReader = cmd.ExecuteReader()

				Do While rs.Read()
					strHood_H = Trim(rs.Item("HinbanB").ToString())
					Exit Do
				Loop
				rs.Close()

		End Select

		' An empty part number, whether no row matched or the field was blank, gives an empty
		' result without querying tbl_hood.
		If strHood_H = "" Then				'tinԍ0̂Ƃ

			getHoodCLR = ""

		Else
			' Single quotes are doubled so a part number that contains one still forms a valid SQL
			' string literal. If tbl_hood has no matching row, the return value is never assigned
			' and stays Nothing.
			basFanPlanning.gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H='" & Replace(strHood_H, "'", "''") & "' Order by Hinban_H"
			basFanPlanning.gdbRDMst = basFanPlanning.gcmdMst.ExecuteReader
			Do While basFanPlanning.gdbRDMst.Read
				getHoodCLR = Trim(basFanPlanning.gdbRDMst.Item("Iro_Name").ToString())
				Exit Do
			Loop
			basFanPlanning.gdbRDMst.Close()
			getHoodCLR = getHoodCLR
		End If

	End Function

	'---------------------------------------------------------------------------------------
	' Function  : getHoodKigou
	' Purpose   : tinBZqɋף邩𔻒肷
	' Arguments : intType = 1 Ë¸Þ  2 D«  3 V«ظ°»Þ
	'           : intMode = 0 »ڰ  ASideBH
	'---------------------------------------------------------------------------------------
	Public Function getHoodKigou(ByVal zukeiWork As Zukei, ByVal intType As Short, ByVal intMode As Short) As String

		' Returns the symbol code for the part tied to zukeiWork, or an empty string as soon as
		' any check fails. Below plan 80, the element's own part number, equipment type and room
		' IDs drive lookups in tblHinban and tblBuzai. From 80 up, the comma-separated strStrings
		' is split and followed through tblPointD and tblBuzaiD. Both paths convert the found part
		' through GetHinban_P and derive a KikiType of 3 or 4 before the final match.
		Dim strHoodKigou As String
		Dim strHinban As String
		Dim strHood_H As String
		Dim intEviKiki As Short
		Dim intKikiType As Short
		Dim intGridKiki As Short
		Dim strKigou As String
		Dim intRoomID As Short
		Dim intRoomIDSub As Short
		Dim intInout As Short
		Dim intKikiFlg As Integer
		Dim intRecNo As Short

		strHoodKigou = ""
		strHinban = ""
		strHood_H = ""
		intEviKiki = 0
		intKikiType = 0
		intGridKiki = 0
		strKigou = ""
		intRoomID = 0
		intRoomIDSub = 0
		intInout = 0
		intRecNo = 0

		' Assigned first so that every Exit Function below returns an empty string rather than
		' Nothing.
		getHoodKigou = ""

		Dim objFrame As C1FlexGrid
		Dim strHinbanP As String

		If basFanPlanning.L_W.PlanNo < 80 Then
			With zukeiWork
				strHinban = Trim(.strHinban)
				intEviKiki = CIntSafty(.lngKikiType)
				intRoomID = CIntSafty(.lngRoomID)
				intRoomIDSub = CIntSafty(.lngRoomIDSub)
			End With

			' Only equipment types 1 and 2 continue. The queries below use intEviKiki - 1, so
			' these two types become KikiType 0 and 1 in tblHinban and tblBuzai.
			If intEviKiki <> 1 And intEviKiki <> 2 Then
				Exit Function
			End If

			' intKikiFlg is kept for GetInOut further down, and elements for which IsKabeFan
			' returns 0 stop here.
			intKikiFlg = GetKikiFlg_N(strHinban)
			If IsKabeFan(GetKikiFlg_N(strHinban)) = 0 Then Exit Function

			Dim intDuctSW2 As Integer

			'0:¸ Q:Ĉ­
			intDuctSW2 = 0

			' A positive DuctSW2 on the first matching row ends the lookup with an empty result.
			' When no row matches, the value stays 0 and the lookup continues. CInt raises an
			' exception if the field is blank or not numeric.
			basFanPlanning.gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & intRoomID & " AND RoomIDSub=" & intRoomIDSub & " AND KikiType=" & intEviKiki - 1 & " order by RoomID,RoomIDSub"

			basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader
			Do While basFanPlanning.gdbRD.Read()
				intDuctSW2 = CInt(Trim(basFanPlanning.gdbRD.Item("DuctSW2").ToString()))
				Exit Do
			Loop
			basFanPlanning.gdbRD.Close()

			If intDuctSW2 > 0 Then
				Exit Function
			End If

			basFanPlanning.gcmd.CommandText = "select * from tblBuzai  WHERE RoomID=" & intRoomID & " AND RoomIDSub=" & intRoomIDSub & " AND KikiType=" & intEviKiki - 1 & " AND Syu=1 order by RoomID,RoomIDSub"

			basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader
			Do While basFanPlanning.gdbRD.Read()
				strHood_H = Trim(basFanPlanning.gdbRD.Item("HinbanB").ToString())
				Exit Do
			Loop
			basFanPlanning.gdbRD.Close()

			If strHood_H = "" Then 'tinԍ0È
				Exit Function
			End If

			'̍Count̑
			intInout = GetInOut(intKikiFlg)
			' GetInOut 1 maps to KikiType 4, and 2 or 3 map to 3. Any other value leaves
			' intKikiType at 0, which then matches only table or grid rows whose KikiType is 0.
			Select Case intInout
				Case 1
					intKikiType = 4
				Case 2, 3
					intKikiType = 3
			End Select

			'Vlݒ
			strHinbanP = GetHinban_P(strHood_H)

			Select Case intMode
				Case 0 '»ڰ
					' Filters by the current drawing's ZumenID, the caller's intType as ZumenType,
					' the derived KikiType and the converted part number, and takes Kigou from the
					' first match.
					basFanPlanning.gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & basFanPlanning.L_W.ZumenID & " AND ZumenType=" & intType & " AND KikiType=" & intKikiType & " AND Hinban='" & Replace(strHinbanP, "'", "''") & "'"

					basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader

					Do While basFanPlanning.gdbRD.Read()
						strHoodKigou = Trim(basFanPlanning.gdbRD.Item("Kigou").ToString())
						Exit Do
					Loop
					basFanPlanning.gdbRD.Close()

				Case 1 '݊itoN
					objFrame = My.Forms.frmSymbolLabel.flexKikiList

					With objFrame
						' The scan begins at row 1, skipping row 0. A row qualifies only when
						' column 7 is checked, column 11 equals strHinbanP and column 18 equals
						' intKikiType. Column 8 of the first qualifying row becomes the result. An
						' intMode other than 0 or 1 leaves the result empty.
						For intRecNo = 1 To .Rows.Count - 1
							If .GetCellCheck(intRecNo, 7) = CheckEnum.Checked Then
								strKigou = .Item(intRecNo, 11)
								intGridKiki = .Item(intRecNo, 18)
								If strKigou = strHinbanP Then      's
									If intGridKiki = intKikiType Then
										strHoodKigou = Trim(.Item(intRecNo, 8))
										Exit For
									End If
								End If
							End If
						Next
					End With
			End Select
		Else
			Dim intBuhinMaxCnt As Short     '  zq̐ő吔
			Dim strBuhin(-1) As String
			Dim intBuzaiID_Duct As Short        '_Ă鎟zmܓ}ʏɗp
			Dim intBuzaiID_Duct2 As Short       'ʐ^Sm΍ﻂ̂߁A̐Vo
			Dim intEviKiki_D As Integer
			Dim strKigou_BuHin As String
			Dim intBuHinType As Short

			If zukeiWork.strStrings = "" Then
				Exit Function
			End If

			' Fields 1, 6 and 7 of the split result are read, so strStrings must produce at least
			' eight entries in strBuhin or the indexing fails. Field 1 must be D or V, field 6
			' gives the BuzaiID to follow and field 7 the part number.
			intBuhinMaxCnt = SplitStringByDelimiter(zukeiWork.strStrings, strBuhin, ",")
			If strBuhin(1) <> "D" And strBuhin(1) <> "V" Then
				Exit Function
			End If

			intBuzaiID_Duct = CIntSafty(strBuhin(6))

			strHinban = Trim(strBuhin(7))

			' D maps to type 1 and V to type 2, the same two lngKikiType values the other branch
			' accepts.
			Select Case strBuhin(1)
				Case "D"
					intEviKiki = 1
				Case "V"
					intEviKiki = 2
			End Select

			'*** ffB tblBuzai ͏oȂ
			intKikiFlg = GetKikiFlg_N(strHinban)
			If IsKabeFan(GetKikiFlg_N(strHinban)) = 0 Then Exit Function

			'_Ă鎟zmܓ}ʏɗp
			intEviKiki_D = 0
			strKigou_BuHin = ""

			' Takes the first SubNo=1 row of this BuzaiID whose Kigou is D or V. Unless its
			' AiteKigou is Z, the lookup ends with an empty result; this also happens when no row
			' exists.
			basFanPlanning.gcmd.CommandText = "select * from tblPointD  WHERE BuzaiID=" & intBuzaiID_Duct & " AND (Kigou='D' OR Kigou='V') AND SubNo=1 order by BuzaiID,SubNo"

			basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader
			Do While basFanPlanning.gdbRD.Read()
				intEviKiki_D = CIntSafty(basFanPlanning.gdbRD.Item("AiteBuzaiID").ToString())
				strKigou_BuHin = Trim(basFanPlanning.gdbRD.Item("AiteKigou").ToString())
				Exit Do
			Loop
			basFanPlanning.gdbRD.Close()
			'u͂̋LZbgȂȂA̕ʂɂȂ(qƂ̎)
			If strKigou_BuHin <> "Z" Then
				Exit Function
			End If

			' A two-step lookup: the element's tblBuzaiD row gives HontID, and the first row
			' sharing that HontID with Kigou E or F gives Hinban, the same E/F rule getHoodCLR
			' uses for plan 80. If the first query finds nothing, intBuzaiID_Duct2 keeps its
			' default of 0 and the second query searches HontID 0.
			basFanPlanning.gcmd.CommandText = "select * from tblBuzaiD  WHERE BuzaiID=" & intBuzaiID_Duct & " order by BuzaiID"

			basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader
			Do While basFanPlanning.gdbRD.Read()
				intBuzaiID_Duct2 = CIntSafty(basFanPlanning.gdbRD.Item("HontID").ToString())
				Exit Do
			Loop
			basFanPlanning.gdbRD.Close()

			basFanPlanning.gcmd.CommandText = "select * from tblBuzaiD  WHERE HontID=" & intBuzaiID_Duct2 & " AND (Kigou='E' OR Kigou='F') order by HontID"

			basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader
			Do While basFanPlanning.gdbRD.Read()
				strHood_H = Trim(basFanPlanning.gdbRD.Item("Hinban").ToString())
				Exit Do
			Loop
			basFanPlanning.gdbRD.Close()

			If strHood_H = "" Then      'tinԍ0È
				Exit Function
			End If

			'̍Count̑
			intInout = GetInOut(intKikiFlg)
			Select Case intInout
				Case 1
					intKikiType = 4
				Case 2, 3
					intKikiType = 3
			End Select

			'Vlݒ
			strHinbanP = GetHinban_P(strHood_H)
			intBuHinType = 0

			If basFanPlanning.L_W.PlanNo < 80 Then
				intBuHinType = intType
			Else
				'80ȍ~̏ꍇ
				intBuHinType = intType + 1
				intBuHinType = 1
			End If


			Select Case intMode
				Case 0 '»ڰ
					' intBuHinType is 1 on this path, so ZumenType=1 is queried whatever intType
					' the caller passed.
					basFanPlanning.gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & basFanPlanning.L_W.ZumenID & " AND ZumenType=" & intBuHinType & " AND KikiType=" & intKikiType & " AND Hinban='" & Replace(strHinbanP, "'", "''") & "'"

					basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader

					Do While basFanPlanning.gdbRD.Read()
						strHoodKigou = Trim(basFanPlanning.gdbRD.Item("Kigou").ToString())
						Exit Do
					Loop
					basFanPlanning.gdbRD.Close()

				Case 1 '݊itoN

					If basFanPlanning.L_W.PlanNo < 80 Then
						objFrame = My.Forms.frmSymbolLabel.flexKikiList
					Else
						objFrame = My.Forms.frmSymbolLabelDuct.flexKikiList
					End If

					' Applies the same row rule as the other branch, reading columns 7, 11, 18 and
					' 8 of the chosen form's grid.
					With objFrame
						For intRecNo = 1 To .Rows.Count - 1
							If .GetCellCheck(intRecNo, 7) = CheckEnum.Checked Then
								strKigou = .Item(intRecNo, 11)
								intGridKiki = .Item(intRecNo, 18)
								If strKigou = strHinbanP Then      's
									If intGridKiki = intKikiType Then
										strHoodKigou = Trim(.Item(intRecNo, 8))
										Exit For
									End If
								End If
							End If
						Next
					End With
			End Select

		End If

		' Stays empty unless one of the symbol lookups matched.
		getHoodKigou = strHoodKigou

	End Function

End Module
