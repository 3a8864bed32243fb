' Prepares and refreshes the planning page of the main form in three steps.
' ProcessPageInPlanningStart reads the job and phase flags through the shared gcmd/gdbRD command
' and reader, loads data, decides whether duct calculation stays on, and snapshots FlexSystem into
' flexSystemOrg. ProcessPageInPlanning loads the drawing image for the selected tab into its
' leadMain control and updates the view controls. ProcessPageInPlanningAfter pushes moved shape
' points into the flexPoint grid and the line ends attached to them, and adds flexPoint rows for
' type-63 shapes that have none yet. All three share mcolZukeis, the grids and leadMain, indexed
' by the zero-based drawing index L_W.ZumenID - 1.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Returns True only after every step has run; it returns False after closing the form when
	''' there are no drawings.
	''' </summary>
	Function ProcessPageInPlanningStart() As Boolean
		Dim colTarget As Collection
		Dim colZukei As Zukei
		Dim RowIndex As Short
		Dim i As Short
        Dim j As Short
        Dim ZumenIndex As Short
		
		' Set to False first so that the early exit below reports failure.
		ProcessPageInPlanningStart = False
		
		colTarget = New Collection
		' Zero-based drawing index; the variable is reused later as a row counter, so this value
		' is not kept.
		RowIndex = L_W.ZumenID - 1
			
		mintDuctPosLen = 0
        msngDuctLenB = 1
        mintFDType = 0

        ' Because of the Exit While, only the first row of tblBukken2 is examined; an FDType of 1
        ' selects index 1 and anything else leaves 0.
        gcmd.CommandText = "select * from tblBukken2"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            While gdbRD.Read()
                If CDbl(gdbRD("FDType").ToString) = 1 Then
                    mintFDType = 1
                End If
                Exit While
            End While
        End If
        gdbRD.Close()
        ' The combo index mirrors mintFDType, so the combo needs at least two items when FDType is
        ' 1.
        cboFD.SelectedIndex = mintFDType


		' With no drawings the form moves to phase 4, marks the upload start only when not running
		' as LinkExe, and closes without loading anything.
		If L_W.ZumenCnt = 0 Then
			L_W.PhaseNo = 4
			If LinkExe = False Then
				mintUploadStart = 1
			End If
            Me.Close()
			Exit Function
		End If
		
		System.Windows.Forms.Application.DoEvents()
		
        SetSymbolList()
        mintStartHontaiID = 0
        mintBuzaiID = 0

        mintDuctCalc = 0
        mintConnID = 0

        ' Unlike tblBukken2, every row of tblPhase is scanned; any row with mcintPhaseCalcDuct = 1
        ' turns duct calculation on, and nothing here turns it back off.
        gcmd.CommandText = "select * from tblPhase"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            While gdbRD.Read()
                If gdbRD("mcintPhaseCalcDuct") = 1 Then
                    mintDuctCalc = 1
                End If
            End While
        End If
        gdbRD.Close()

        ' The ratio is forced to 1 while ReadData and SetSystemRoomName run, then replaced by the
        ' stored ratio for this drawing.
        gsngKigouRatio = 1
        ReadData()
        SetSystemRoomName()

        gsngKigouRatio = gsngKigouRatio06(L_W.ZumenID - 1)
        ' The up-down shows the ratio as a percentage, e.g. 0.8 becomes 80.
        KigouRatioUpDown.Value = CDec(gsngKigouRatio * 100)

        ' Duct calculation stays on only if every FlexSystem row with both RAQ1 and SAQ1 at zero
        ' maps to an accepted category; row 0 is the header and is skipped.
        If mintDuctCalc = 1 Then
            Dim ZumenCnt As Short
            Dim LineIndex As Short
            ZumenCnt = 0
            ZumenIndex = 0
            For j = 1 To FlexSystem.Rows.Count - 1
                If (CSngSafty(FlexSystem(j, HontaiIndex.RAQ1)) = 0) And (CSngSafty(FlexSystem(j, HontaiIndex.SAQ1)) = 0) Then
                    ZumenIndex = 0

                    Dim i1 As Integer
                    Dim i2 As Integer
                    Dim i3 As Integer
                    i1 = GetKikiFlg_N(FlexSystem(j, HontaiIndex.ProductNo))
                    ' The code is split by place value, e.g. i1 = 130512 gives i2 = Int(13.0512) =
                    ' 13 and i3 = Int(512 / 100) = 5.
                    i2 = Int(i1 / 10000)
                    i3 = Int((i1 - i2 * 10000) / 100)
                    ZumenIndex = i2
                    ' Cases 3, 4, 12, 9 and 10 keep their value because their bodies are empty; 13
                    ' becomes 12, and 6 and 2 keep their value, only when the matching check
                    ' returns 1; 18 and every other value become 0.
                    Select Case ZumenIndex
                        Case 3 ''第２種機械換気
                        Case 4 ''第３種機械換気
                        Case 12 ''暖房
                        Case 13 ''床暖
                            If IsGril_12(i1) = 1 Then
                                ZumenIndex = 12
                            Else
                                ZumenIndex = 0
                            End If
                        Case 9 ''無壁
                        Case 10 ''無壁
                        Case 6 ''冷房
                            If IsKityou_Kabe(i1) = 1 Then
                                ZumenIndex = 6
                            Else
                                ZumenIndex = 0
                            End If
                        Case 2 ''第１種
                            If IsBath_Kabe(i1) = 1 Then
                                ZumenIndex = 2
                            Else
                                ZumenIndex = 0
                            End If
                        Case 18 '' 自然換気口
                            ZumenIndex = 0
                        Case Else
                            ZumenIndex = 0
                    End Select
                    ' This check overrides whatever category the Select chose.
                    If IsSizen_Ten(i1) = 1 Then
                        ZumenIndex = 0
                    End If
                    ' A zero result turns duct calculation off and ends the scan, except when
                    ' flexRoomK holds only its header row and the row's Syu is 2.
                    If ZumenIndex = 0 Then
                        If (flexRoomK.Rows.Count = 1) And (CIntSafty(FlexSystem(j, HontaiIndex.Syu)) = 2) Then
                        Else
                            mintDuctCalc = 0
                            Exit For
                        End If
                    End If
                End If
            Next
        End If

        ' Remaps lngValue7 of type-43 shapes: 4 to 13, 5 through 12 to 14 through 21 (adding 9),
        ' and 22 to 23. None of the results is a case label, so a second pass leaves them
        ' unchanged.
        For Each colZukei In mcolZukeis
            If colZukei.intType = 43 Then
                Select Case colZukei.lngValue7
                    Case 4
                        colZukei.lngValue7 = 13
                    Case 22
                        colZukei.lngValue7 = 23
                    Case 5
                        colZukei.lngValue7 = 14
                    Case 6
                        colZukei.lngValue7 = 15
                    Case 7
                        colZukei.lngValue7 = 16
                    Case 8
                        colZukei.lngValue7 = 17
                    Case 9
                        colZukei.lngValue7 = 18
                    Case 10
                        colZukei.lngValue7 = 19
                    Case 11
                        colZukei.lngValue7 = 20
                    Case 12
                        colZukei.lngValue7 = 21
                End Select
            End If
        Next

        Call chkHanreiLabel()

        ' Sizes are matched before copying; only data rows from 1 on are copied, so row 0 of
        ' flexSystemOrg keeps its own content.
        flexSystemOrg.Cols.Count = FlexSystem.Cols.Count
        flexSystemOrg.Rows.Count = FlexSystem.Rows.Count
        For RowIndex = 1 To FlexSystem.Rows.Count - 1
            For i = 0 To FlexSystem.Cols.Count - 1
                flexSystemOrg(RowIndex, i) = FlexSystem(RowIndex, i)
            Next
        Next

        ' Clears the base-line state so that no base point carries over from an earlier visit.
        BaseLine.SW = 0
        BaseLine.BuzaiID = 0
        BaseLine.Base_X = 0
        BaseLine.Base_Y = 0

        Dim DuctRASA As Short
        DuctRASA = 0
        ' Errors from the tblBukken read are suppressed rather than raised. The last row read
        ' wins, and a NULL DuctRASA counts as 1.
        On Error Resume Next

        gcmd.CommandText = "select * from tblBukken"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            While gdbRD.Read()
                If IsDBNull(gdbRD("DuctRASA")) = True Then
                    DuctRASA = 1
                Else
                    DuctRASA = gdbRD("DuctRASA")
                End If
            End While
        End If
        gdbRD.Close()
        On Error GoTo 0
        ' A value of 0 selects optRASA_0; any other value, including the NULL case, selects
        ' optRASA_1.
        If DuctRASA = 0 Then
            optRASA_0.Checked = True
        Else
            optRASA_1.Checked = True
        End If

        ProcessPageInPlanningStart = True
    End Function
	
	''' <summary>
	''' Uses the selected tab index as the drawing index. The file name comes from FlexZumen row 1
	''' in that column and is resolved with Dir inside the work folder for L_W.KanriNo.
	''' </summary>
	Function ProcessPageInPlanning() As Boolean
		Dim tmpStr As String
        Dim intPageNo As Integer
		Dim DSPIndex As Short
		
		ProcessPageInPlanning = False
		
		DSPIndex = TabControl.SelectedIndex
		
		Dim StrFolder As String
		Dim strFNAME As String
		StrFolder = gIni.strWorkFolder & "\" & L_W.KanriNo & "\"
		' Dir returns an empty string when no file matches, which leaves gstrFileName as the
		' folder path alone.
		strFNAME = Dir(StrFolder & Trim(CStr(FlexZumen(1, DSPIndex).Value)), FileAttribute.Normal) 'DBから抽出されたパスを連結
		gstrFileName = StrFolder & Trim(strFNAME)
		
		leadMain(DSPIndex).Load(gstrFileName, 24, 1, 1) ''１ページを読込む
		leadMain(DSPIndex).DstTop = 0 ''表示のTOP位置を設定（これで好きな場所に移動可能）
		leadMain(DSPIndex).DstLeft = 0  '表示のLEFT位置を設定（これで好きな場所に移動可能）
        ' After the reset, the clip rectangle equals the whole destination rectangle, so the full
        ' image area is drawn.
        leadMain(DSPIndex).SetDstClipRect(leadMain(DSPIndex).DstLeft, leadMain(DSPIndex).DstTop, leadMain(DSPIndex).DstWidth, leadMain(DSPIndex).DstHeight)

        ' The up-down value is scaled by ten into the intensity, e.g. 3 gives 30.
        intPageNo = CIntSafty(CStr(DispBackgroundUpDown.Value)) * 10
        leadMain(DSPIndex).Intensity(intPageNo)
		
        ' The scale is shown in full-width characters, e.g. 2 becomes "２"; 1.5 is shown in its
        ' plain form instead.
        tmpStr = VB.StrConv(CStr(gintScale_S(DSPIndex)), VbStrConv.Wide, 0)
        If gintScale_S(DSPIndex) = 1.5 Then
            tmpStr = CStr(gintScale_S(DSPIndex))
        End If
        cmdScale_S.Text = "シンボルサイズ変更（現在：" & tmpStr & " 倍）"

        ProcessPageInPlanning = True
    End Function
	
	''' <summary>
	''' Runs after the page is shown. It refreshes the selection and labels, resets the background
	''' controls, then synchronises shapes of the current drawing with flexPoint.
	''' </summary>
	Sub ProcessPageInPlanningAfter()
		Dim colTarget As Zukei
		Dim colLine As Zukei
        Dim Point As Short
        Dim PointZumenID As Short
        Dim ZumenID As Short
        Dim DSPIndex As Short
        Dim RowIndex As Short

        DSPIndex = L_W.ZumenID - 1

        flexSystem.Col = 0
        flexSystem.ColSel = flexSystem.Cols.Count - 1
        ' The row-change handler is called directly so that everything depending on the flexSystem
        ' selection refreshes, with the whole column range selected.
        flexSystem_RowColChange(flexSystem, New System.EventArgs())

        lblScalePlanning.Text = FlexZumen(2, DSPIndex).Value
        lblScalePlanning2.Text = FlexZumen(2, DSPIndex).Value
        cboDispBackground.SelectedIndex = 0
        DispBackgroundUpDown.Value = 0

        ZumenID = L_W.ZumenID - 1

        '図面再設定
        For Each colTarget In mcolZukeis
            ' Only the listed shape types on the current drawing are handled. Those flagged by
            ' lngValue8 = 1 have their points copied into flexPoint.
            If colTarget.intType = 42 Or
                colTarget.intType = 29 Or
                colTarget.intType = 30 Or
                colTarget.intType = 31 Or
                colTarget.intType = 32 Or
                colTarget.intType = 54 Or
                colTarget.intType = 34 Or
                colTarget.intType = 35 Or
                colTarget.intType = 36 Or
                colTarget.intType = 37 Or
                colTarget.intType = 38 Or
                colTarget.intType = 39 Or
                colTarget.intType = 40 Or
                colTarget.intType = 41 Or
                colTarget.intType = 33 Or
                colTarget.intType = 48 Then
                If colTarget.intZumenID = L_W.ZumenID Then
                    If colTarget.lngValue8 = 1 Then
                        leadMain(ZumenID).ForceRepaint()
                        Dim tempStr() As String
                        Dim iCnt, j, Index, strValue, A As Short
                        ReDim tempStr(-1)
                        ' Field 6 of the comma-separated strStrings is the shape's index, matched
                        ' against flexPoint column 0, so the string needs at least seven fields.
                        iCnt = SplitStringByDelimiter(colTarget.strStrings, tempStr, ",")
                        strValue = CIntSafty(tempStr(6)) ''// strIndex
                        j = -1
                        ' Takes the first matching data row; if none matches, j stays -1 and the
                        ' shape's points are not written.
                        For Index = 1 To flexPoint.Rows.Count - 1
                            If (flexPoint(Index, 0) = strValue) Then
                                j = Index
                                Exit For
                            End If
                        Next
                        If (j > 0) Then
                            Index = j
                            ' Scans up to 21 point slots; a slot with X = 0 is treated as unused.
                            ' Each used slot fills the next consecutive row, and the grid grows by
                            ' one row when the end is reached.
                            For A = 0 To 20
                                If colTarget.RAPointWork(A).X <> 0 Then
                                    flexPoint(Index, 3) = colTarget.RAPointWork(A).X
                                    flexPoint(Index, 4) = colTarget.RAPointWork(A).Y
                                    ' Rows marked "R" refer through columns 7 and 8 to another
                                    ' flexPoint row. That row gets the same new coordinates.
                                    If flexPoint(Index, 9) = "R" Then
                                        Point = flexPoint(Index, 7)
                                        PointZumenID = flexPoint(Index, 8)
                                        For RowIndex = 1 To flexPoint.Rows.Count - 1
                                            If (flexPoint(RowIndex, 0) = Point) And (flexPoint(RowIndex, 1) = PointZumenID) Then
                                                ' The old coordinates are captured before the
                                                ' overwrite because they are the key for finding
                                                ' which line end to move.
                                                Dim orgX, orgY As Short
                                                orgX = flexPoint(RowIndex, 3)
                                                orgY = flexPoint(RowIndex, 4)
                                                flexPoint(RowIndex, 3) = colTarget.RAPointWork(A).X
                                                flexPoint(RowIndex, 4) = colTarget.RAPointWork(A).Y
                                                ' Moves the end of the first type-43 line whose
                                                ' field 6 equals Point and whose start (lngValue1/2)
                                                ' or end (lngValue3/4) lies on the old coordinates.
                                                ' Only one end of one line moves.
                                                For Each colLine In mcolZukeis
                                                    If colLine.intType = 43 Then ''line
                                                        iCnt = SplitStringByDelimiter(colLine.strStrings, tempStr, ",")
                                                        strValue = CIntSafty(tempStr(6)) ''// strIndex
                                                        If CDbl(tempStr(6)) = Point Then ''strIndex
                                                            If orgX = colLine.lngValue1 And orgY = colLine.lngValue2 Then
                                                                colLine.lngValue1 = colTarget.RAPointWork(A).X
                                                                colLine.lngValue2 = colTarget.RAPointWork(A).Y
                                                                Exit For
                                                            ElseIf orgX = colLine.lngValue3 And orgY = colLine.lngValue4 Then
                                                                colLine.lngValue3 = colTarget.RAPointWork(A).X
                                                                colLine.lngValue4 = colTarget.RAPointWork(A).Y
                                                                Exit For
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    Index = Index + 1
                                    If Index = flexPoint.Rows.Count Then
                                        flexPoint.Rows.Count += 1
                                    End If
                                End If
                            Next
                        End If
                    End If
                    ' The flag is cleared for every listed shape on this drawing, whether or not a
                    ' matching flexPoint row was found.
                    colTarget.lngValue8 = 0
                End If
            End If
        Next

        For Each colTarget In mcolZukeis
            ' Type-63 shapes on the current drawing that have no flexPoint row yet get their
            ' connection points computed and added. Every one of them also has its page-number
            ' field checked.
            If colTarget.intType = 63 Then
                If colTarget.intZumenID = L_W.ZumenID Then
                    Debug.Print("L_Cnt=" & CStr(colTarget.intFaceCnt_L) & " U_Cnt=" & CStr(colTarget.intFaceCnt_U) & " R_Cnt=" & CStr(colTarget.intFaceCnt_R) & " D_Cnt=" & CStr(colTarget.intFaceCnt_D))
                    Debug.Print(colTarget.strStrings)
                    Dim strPageNo As String
                    Dim strTmp() As String
                    Dim strIndex As Short
                    Dim Index, i, iCnt As Short
                    Index = 0
                    strIndex = 0
                    ReDim strTmp(-1)
                    iCnt = SplitStringByDelimiter(colTarget.strStrings, strTmp, ",")
                    strIndex = strTmp(6)
                    ' A result of -1 means no row holds this shape's index, so its points have not
                    ' been registered yet.
                    Index = flexPoint.FindRow(CStr(strIndex), 1, 0, False, True, False)
                    If Index = -1 Then
                        Debug.Print(colTarget.strHinban)
                        Dim LinY, LinX, LinR, LinL As Integer
                        Dim LinU, LinD, Index2 As Short
                        LinU = 0
                        LinD = 0
                        Index2 = 0
                        i = 0
                        ' lngValue7, 5, 4 and 3 are saved before ConPointSet and restored in both
                        ' branches below, so whatever ConPointSet leaves in them is discarded.
                        LinY = colTarget.lngValue7
                        LinX = colTarget.lngValue5
                        LinR = colTarget.lngValue4
                        LinL = colTarget.lngValue3
                        ConPointSet(2, colTarget.strHinban,
                                    colTarget.lngValue7,
                                    colTarget.lngValue5,
                                    colTarget.lngValue4,
                                    colTarget.lngValue3,
                                    colTarget.lngValue8,
                                    LinU, LinD, colTarget.intFaceCnt_R, colTarget.intFaceCnt_L, colTarget.intFaceCnt_D, colTarget.intFaceCnt_U, colTarget.intFaceCnt_C, colTarget.ConPointWork, colTarget)
                        ' Points are added only when ConPointSet produced a first connection point
                        ' with a face.
                        If colTarget.ConPointWork(0).Face <> "" Then
                            colTarget.lngValue7 = LinY
                            colTarget.lngValue5 = LinX
                            colTarget.lngValue4 = LinR
                            colTarget.lngValue3 = LinL
                            ' Sets the mapping used by Draw. For example, DstWidth 500 and
                            ' SrcWidth 1000 give Ratio 0.5, and DstLeft -100 gives OffsetX 200
                            ' source pixels.
                            L_W.Ratio = leadMain(DSPIndex).DstWidth / leadMain(DSPIndex).SrcWidth
                            L_W.OffsetX = -leadMain(DSPIndex).DstLeft * leadMain(DSPIndex).SrcWidth / leadMain(DSPIndex).DstWidth
                            L_W.OffsetY = -leadMain(DSPIndex).DstTop * leadMain(DSPIndex).SrcWidth / leadMain(DSPIndex).DstWidth
                            ' The device context is held only for the Draw call; blnSelect is set
                            ' while drawing and reset once the rows are added.
                            Dim DC As Integer
                            DC = leadMain(DSPIndex).GetClientDC
                            colTarget.blnSelect = True
                            colTarget.Draw(DC)
                            leadMain(DSPIndex).ReleaseClientDC()
                            For i = 0 To 20
                                If colTarget.RAPointWork(i).X <> 0 Then
                                    ' One new row per used slot, numbered from 1 in column 1. The
                                    ' rows are marked "Z", with 9999 and 0 in the link columns.
                                    flexPoint.Rows.Count += 1
                                    Index2 = flexPoint.Rows.Count - 1
                                    flexPoint(Index2, 0) = strIndex
                                    flexPoint(Index2, 1) = i + 1
                                    flexPoint(Index2, 2) = colTarget.strKigou
                                    flexPoint(Index2, 3) = colTarget.RAPointWork(i).X
                                    flexPoint(Index2, 4) = colTarget.RAPointWork(i).Y
                                    flexPoint(Index2, 5) = colTarget.ConPointWork(i).Syu
                                    flexPoint(Index2, 6) = colTarget.ConPointWork(i).Dsize
                                    flexPoint(Index2, 11) = CLngSafty(colTarget.ConPointWork(i).DsizeW)
                                    flexPoint(Index2, 12) = CLngSafty(colTarget.ConPointWork(i).DsizeH)
                                    flexPoint(Index2, 7) = 9999
                                    flexPoint(Index2, 8) = 0
                                    flexPoint(Index2, 9) = "Z"
                                End If
                            Next
                            colTarget.blnSelect = False
                        Else
                            colTarget.lngValue7 = LinY
                            colTarget.lngValue5 = LinX
                            colTarget.lngValue4 = LinR
                            colTarget.lngValue3 = LinL
                        End If
                    End If
                    ' Page field 13 defaults to "0000" when the string has 14 fields or fewer.
                    ' Since that default never starts with "1", strTmp(13) is only written when it
                    ' exists.
                    strPageNo = "0000"
                    Dim jj As Short
                    jj = 0
                    If iCnt > 13 Then
                        strPageNo = strTmp(13)
                    End If
                    ' When field 10 is 2 and the page starts with "1", the first character becomes
                    ' "0", e.g. "1012" becomes "0012". The fields are then rejoined with commas,
                    ' without a trailing comma.
                    If strTmp(10) = 2 Then
                        If AnsiMidB(strPageNo, 1, 1) = "1" Then
                            strTmp(13) = "0" & AnsiMidB(strPageNo, 2, 3)

                            colTarget.strStrings = ""
                            For jj = 0 To iCnt - 1
                                colTarget.strStrings = colTarget.strStrings & strTmp(jj)
                                If jj = iCnt - 1 Then
                                Else
                                    colTarget.strStrings = colTarget.strStrings & ","
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        Next
    End Sub
End Class
