' Edits one estimate block of the grid flexMitu on frmMitu. The block is one main equipment row,
' kept in this form's own flexMitu, plus up to 50 accessory part rows in flexBuzai. A product-code
' search fills flexHinban, and picking a result loads it into the main row. Edits in either grid
' keep the amount equal to unit price times quantity. The "無" print setting stores the quantity in
' column 17 and zeroes it. Load sets Tag to "Initialize" so the first Activated event can read the
' filled grids once. cmdApply then replaces the target rows of frmMitu.flexMitu with every
' non-empty row and assigns the block number.
Option Strict Off
Option Explicit On

Friend Class frmEditAdd
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Part code in flexBuzai column 3 as it was before the current edit. BeforeEdit and pasted
    ''' tab-separated input set it. AfterEdit compares against it, so name, price and amount are
    ''' cleared only when the code really changed.
    ''' </summary>
    Private mstrPreHinban As String = ""


	''' <summary>
	''' Builds the floor list, the room list and the layouts of the three grids. Column meanings
	''' shared by cmdApply and frmMitu are: 0 block number, 1 cover-summary name, 2 room, 3 code, 4
	''' name, 5 print flag, 6 quantity, 7 unit price, 8 amount, 9 remarks. Hidden columns include 12
	''' floor, 14/15/16 block flags, 17 saved quantity, 18 found-in-master flag, 20 print-off flag
	''' and 21 detail kind.
	''' </summary>
	Private Sub InitilizeControls()
		
		' Tag "On" marks the combo as filled, so a second call adds no duplicate items and skips
		' the grid setup entirely.
		if cboFloor.Tag = "On" then exit sub
		
		cboFloor.Items.Add(L_W.Floor_1)
		cboFloor.Items.Add(L_W.Floor_2)
		cboFloor.Items.Add(L_W.Floor_3)
		cboFloor.Items.Add(L_W.Floor_4)
		cboFloor.Items.Add(L_W.Floor_5)
		cboFloor.Items.Add(L_W.Floor_6)
		cboFloor.Items.Add(L_W.Floor_7)
		cboFloor.Items.Add(L_W.Floor_8)
		cboFloor.Items.Add(L_W.Floor_9)
		
		' Selecting index 0 here raises cboFloor_SelectedIndexChanged, which seeds txtBaseName
		' from the first floor name.
		cboFloor.SelectedIndex = 0
		cboFloor.Tag = "On"
		cboFloor.DropDownStyle = ComboBoxStyle.DropDownList

        ' The extra "追加部材" entry is appended after the floors only in eco mode. Choosing it
        ' switches the base name and forces the room to "全体".
        If EFanplanSub03.gIni.intEcoMode = 1 Then
            cboFloor.Items.Add("追加部材")
        End If
		'部屋集合コンボボックス

        cboRoom.Items.Add("")

		' The blank item added just before this gives the user a way to leave the room unset.
		SetRoomName(cboRoom)
		
		' The main grid has one header row and ten data rows, but cmdHontai and the Activated
		' checks only ever fill or inspect row 1.
		With flexMitu
			.Rows.Count = 11
			.Cols.Count = 23
			.Rows.Fixed = 1
			.Cols.Fixed = 0
			
			.SetData(0,0, "No")
			.SetData(0,1, "表紙明細")
			.SetData(0,2, "部屋名")
			.SetData(0,3, "   　　 品  　番")
			.SetData(0,4, "            品    名")
			.SetData(0,5, "印字")
			.SetData(0,6, "数量")
			.SetData(0,7, "　単　　価　")
			.SetData(0,8, "　金　　額　")
			.SetData(0,9, "          備　　考")
			
			.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
			.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
			.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
			.Cols(0).AllowMerging = True
			.Cols(1).AllowMerging = True
			.Cols(2).AllowMerging = True
			
			
			' Widths are multiples of lblDummy's width, used as a character-width unit. Zero-width
			' columns hold values the user never sees but that cmdApply copies into frmMitu.
			.Cols(0).WidthDisplay = lblDummy.Width * 2
			.Cols(1).WidthDisplay = 0
			.Cols(2).WidthDisplay = lblDummy.Width * 7
			.Cols(3).WidthDisplay = lblDummy.Width * 7
			.Cols(4).WidthDisplay = lblDummy.Width * 15
			.Cols(5).WidthDisplay = 0
			.Cols(6).WidthDisplay = lblDummy.Width * 2.5
			.Cols(7).WidthDisplay = lblDummy.Width * 4
			.Cols(8).WidthDisplay = lblDummy.Width * 5
			.Cols(9).WidthDisplay = lblDummy.Width * 11.5
			For intLoop As Short = 10 To 18
				.Cols(intLoop).WidthDisplay = 0
			Next
            .Cols(19).WidthDisplay = 0
            .Cols(20).WidthDisplay = 0
            .Cols(21).WidthDisplay = 0
            .Cols(22).WidthDisplay = 0
			
			.Cols(0).DataType = GetType(String)
			
		End With
		
		' The parts grid shares the same 23-column layout so cmdApply can copy its columns
		' straight across. Here No, cover name and the 系統 column are hidden, and there are 50 data
		' rows.
		With flexBuzai
			.Rows.Count = 51
			.Cols.Count = 23
			.Rows.Fixed = 1
			.Cols.Fixed = 0
			
			.SetData(0,0, "No")
			.SetData(0,1, "表紙明細")
			.SetData(0,2, "系統")
			.SetData(0,3, "   　　 品  　番")
			.SetData(0,4, "            品    名")
			.SetData(0,5, "印字")
			.SetData(0,6, "数量")
			.SetData(0,7, "　単　　価　")
			.SetData(0,8, "　金　　額　")
			.SetData(0,9, "          備　　考")
			
			.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
			.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
			.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
			.Cols(0).AllowMerging = True
			.Cols(1).AllowMerging = True
			.Cols(2).AllowMerging = True
			
			.Cols(0).WidthDisplay = 0
			.Cols(1).WidthDisplay = 0
			.Cols(2).WidthDisplay = 0
			.Cols(3).WidthDisplay = lblDummy.Width * 7
			.Cols(4).WidthDisplay = lblDummy.Width * 15
			.Cols(5).WidthDisplay = 0
			.Cols(6).WidthDisplay = lblDummy.Width * 2.5
			.Cols(7).WidthDisplay = lblDummy.Width * 4
			.Cols(8).WidthDisplay = lblDummy.Width * 5
			.Cols(9).WidthDisplay = lblDummy.Width * 11.5
			For intLoop As Short = 10 To 18
				.Cols(intLoop).WidthDisplay = 0
			Next
            .Cols(19).WidthDisplay = 0
            .Cols(20).WidthDisplay = 0
            .Cols(21).WidthDisplay = 0
            .Cols(22).WidthDisplay = 0

			' Sorting is turned off because row order is the part order that cmdApply numbers into
			' column 15. It can only be changed through the move up/down buttons.
			.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		End With
		
		' Search results have only a header row until cmdKensaku adds one row per match. A row
		' count of 1 therefore means no results.
		With flexHinban
			.Rows.Count = 1
			.Cols.Count = 4
			.Cols.Fixed = 0
			
			.SetData(0,0,"   　　 品  　番")
			.SetData(0,1,"            品    名")
			.SetData(0,2,"　単　　価")
			.SetData(0,3,"          備　　考")
			
			.AllowEditing = False
			
		End With
        With lblMeisaiKbn
            .Visible = False
        End With
        ' Index 0 is ventilation detail and 1 is air-conditioning detail. cmdApply writes the
        ' index into column 21 of every applied row. The combo stays hidden unless Activated finds
        ' PlanNo of 50 or more.
        With cboMeisaiKbn
            .Visible = False
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Items.Add("換気機器明細")
            .Items.Add("空調機器明細")
            .SelectedIndex = 0
        End With
	End Sub
	
    ''' <summary>
    ''' Derives the default cover-summary name from the floor. For example, floor "1F" gives "1F
    ''' 換気設備機器".
    ''' </summary>
    Private Sub cboFloor_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFloor.SelectedIndexChanged
        If Trim(Me.cboFloor.Text) <> "" Then

            If Trim(Me.cboFloor.Text) = "追加部材" Then
                Me.txtBaseName.Text = Trim(Me.cboFloor.Text)
                Me.cboRoom.Text = "全体"
            Else
                Me.txtBaseName.Text = Trim(Me.cboFloor.Text) & " " & "換気設備機器"
            End If
		End If
	End Sub
	
    ''' <summary>
    ''' Replaces rows k through r of frmMitu.flexMitu with the non-empty rows of both grids: main
    ''' rows first, then parts in grid order. It then sets the block number and removes empty rows.
    ''' For example, with k=5, r=7, one filled main row and two filled parts, rows 5–7 are removed
    ''' and 3 rows are inserted at 5. The main row goes to 5 and the parts to 6 and 7, so lngdata
    ''' ends at 8.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
        Dim j As Short
        Dim k As Short
        Dim r As Short

        Dim blnBlockNoExists As Boolean
        Dim i As Short
        Dim intdata As Short
        Dim lngdata As Short
        Dim lngMak As Short
        Dim intBuzaiNo As Short

        Dim strBlockNo As String
        Dim intTargetRoomID As Short
        Dim intTargetSystem As Short
        Dim intTargetHeader As Short

        ' A cover-summary name is required because it is written into column 1 of every applied
        ' row.
        If Trim(Me.txtBaseName.Text) = "" Then
            MsgBox("表紙明細項目名が設定されていません。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Me.txtBaseName.Focus()
            On Error GoTo 0
            Exit Sub
        End If

        ' txtPos_0 and txtPos_1 carry the first and last row of the target range in
        ' frmMitu.flexMitu, set by the code that opens this form.
        k = CIntSafty(Me.txtPos_0.Text)
        r = CIntSafty(Me.txtPos_1.Text)

        ' The block number is read before any rows are removed, while the range still holds the
        ' original block.
        strBlockNo = frmMitu.GetMituBlockNoFromRows(k, r)
        ' This flag is true only when the range has a non-blank block number whose parsed estimate
        ' group is not positive. It selects the branch that keeps that number and stamps it on
        ' every new row.
        blnBlockNoExists = (Trim(strBlockNo) <> "" And _
            frmMitu.ParseMituEstimateGroopFromNo(strBlockNo) <= 0)

        ' Room ID, header and system come from row k now, because row k is deleted below. They are
        ' only written back in the flag-true branch and only when positive.
        intTargetRoomID = _
            frmMitu.GetMituFlexRoomIDForRow(k)
        intTargetHeader = CIntSafty(frmMitu.flexMitu.Item(k, 11))
        intTargetSystem = CIntSafty(frmMitu.flexMitu.Item(k, 19))

        ' A row counts as filled when it has a code or a name, or a non-zero quantity, price or
        ' amount. The same test picks the rows copied below, so the count of inserted rows matches
        ' the count of rows written.
        lngMak = 0
        For j = 1 To flexMitu.Rows.Count - 1
            intdata = 0
            If Trim(flexMitu.Item(j, 3)) <> "" Or Trim(flexMitu.Item(j, 4)) <> "" _
                Or CIntSafty(flexMitu.Item(j, 6)) <> 0 _
                Or CLngSafty(flexMitu.Item(j, 7)) <> 0 _
                Or CLngSafty(flexMitu.Item(j, 8)) <> 0 Then
                intdata = 1
            End If
            If intdata = 1 Then lngMak = lngMak + 1
        Next j

        For j = 1 To flexBuzai.Rows.Count - 1
            intdata = 0
            If Trim(flexBuzai.Item(j, 3)) <> "" Or Trim(flexBuzai.Item(j, 4)) <> "" _
                Or CIntSafty(flexBuzai.Item(j, 6)) <> 0 _
                Or CLngSafty(flexBuzai.Item(j, 7)) <> 0 _
                Or CLngSafty(flexBuzai.Item(j, 8)) <> 0 Then
                intdata = 1
            End If
            If intdata = 1 Then lngMak = lngMak + 1
        Next j

        ' Errors are ignored during removal, so a range running past the grid's end does not stop
        ' the apply.
        On Error Resume Next

        ' Removing from r down to k keeps the indexes of the rows not yet removed from shifting.
        For j = r To k Step -1
            frmMitu.flexMitu.RemoveItem(j)
        Next

        On Error GoTo 0

        ' Inserting repeatedly at k pushes the following rows down, leaving lngMak blank rows
        ' starting at k.
        For j = 0 To lngMak - 1
            frmMitu.flexMitu.Rows.Insert(k)
        Next

        lngdata = k

        ' Main rows are copied first, columns 0 through 20. Room, floor and cover name from the
        ' form then override what the grid row held.
        For j = 1 To flexMitu.Rows.Count - 1
            intdata = 0
            If Trim(flexMitu.Item(j, 3)) <> "" Or Trim(flexMitu.Item(j, 4)) <> "" _
                Or CIntSafty(flexMitu.Item(j, 6)) <> 0 _
                Or CLngSafty(flexMitu.Item(j, 7)) <> 0 _
                Or CLngSafty(flexMitu.Item(j, 8)) <> 0 Then
                intdata = 1
            End If
            If intdata = 1 Then
                ' Column 21 is not in this copy range; it is set from cboMeisaiKbn a few lines
                ' below.
                For i = 0 To 20
                    frmMitu.flexMitu.SetData(lngdata, i, flexMitu.Item(j, i))
                Next
                frmMitu.flexMitu.SetData(lngdata, 2, cboRoom.Text)
                frmMitu.flexMitu.SetData(lngdata, 12, cboFloor.Text)
                frmMitu.flexMitu.SetData(lngdata, 1, txtBaseName.Text)

                ' Column 14 becomes 0 in the flag-true branch, and the column 16 kind defaults to
                ' 100 when not yet set. In the other branch the test reads row 1 of this form's
                ' grid. When that row's column 14 is not 1, the copied row gets flag 1, quantity 1
                ' and kind 100.
                If blnBlockNoExists Then
                    frmMitu.flexMitu.SetData(lngdata, 14, 0)
                    If CIntSafty(frmMitu.flexMitu.Item(lngdata, 16)) <= 0 Then
                        frmMitu.flexMitu.SetData(lngdata, 16, 100)
                    End If
                Else
                    If CIntSafty(flexMitu.Item(1, 14)) <> 1 Then
                        frmMitu.flexMitu.SetData(lngdata, 14, 1)
                        frmMitu.flexMitu.SetData(lngdata, 6, 1)
                        frmMitu.flexMitu.SetData(lngdata, 16, 100)
                    End If
                End If

                If Trim(frmMitu.flexMitu.Item(lngdata, 1)) = "" Then
                    frmMitu.flexMitu.SetData(lngdata, 1, flexMitu.Item(j, 4))
                End If
                ' Records the selected detail kind: 0 ventilation, 1 air conditioning.
                frmMitu.flexMitu.Item(lngdata, 21) = Me.cboMeisaiKbn.SelectedIndex()
                lngdata = lngdata + 1
            End If
        Next

        ' intBuzaiNo numbers the applied parts 1, 2, 3… into column 15 in the order they appear in
        ' flexBuzai. Skipped empty rows do not use up a number.
        intBuzaiNo = 0
        For j = 1 To flexBuzai.Rows.Count - 1
            intdata = 0
            If Trim(flexBuzai.Item(j, 3)) <> "" Or Trim(flexBuzai.Item(j, 4)) <> "" _
                Or CIntSafty(flexBuzai.Item(j, 6)) <> 0 _
                Or CLngSafty(flexBuzai.Item(j, 7)) <> 0 _
                Or CLngSafty(flexBuzai.Item(j, 8)) <> 0 Then
                intdata = 1
            End If

            If intdata = 1 Then
                ' Header columns come from the first main row first. Only the part's own columns
                ' 3–8 and 17–20 are then laid over them.
                ApplyMituBlockHeaderToRow(lngdata, strBlockNo)
                For i = 3 To 8
                    frmMitu.flexMitu.SetData(lngdata, i, flexBuzai.Item(j, i))
                Next i

                For i = 17 To 20
                    frmMitu.flexMitu.SetData(lngdata, i, flexBuzai.Item(j, i))
                Next i

                If blnBlockNoExists Then
                    frmMitu.flexMitu.SetData(lngdata, 14, 0)
                Else
                    frmMitu.flexMitu.SetData(lngdata, 14, 1)
                    frmMitu.flexMitu.SetData(lngdata, 15, intBuzaiNo + 1)
                End If

                ' Kind 101 marks a part found in the product master (column 18 = 1); 102 marks a
                ' part entered by hand.
                If CIntSafty(flexBuzai.Item(j, 18)) = 1 Then
                    frmMitu.flexMitu.SetData(lngdata, 16, 101)
                Else
                    frmMitu.flexMitu.SetData(lngdata, 16, 102)
                End If

                frmMitu.flexMitu.Item(lngdata, 21) = Me.cboMeisaiKbn.SelectedIndex()
                lngdata = lngdata + 1
                intBuzaiNo = intBuzaiNo + 1
            End If
        Next

        Dim strBlockNo_2 As String
        strBlockNo_2 = strBlockNo
        ' Every new row from k to lngdata-1 gets the kept block number and the room, header and
        ' system captured before removal.
        If blnBlockNoExists Then
            For i = k To lngdata - 1
                frmMitu.flexMitu.SetData(i, 0, strBlockNo_2)
                If intTargetRoomID > 0 Then
                    frmMitu.flexMitu.SetData(i, 10, intTargetRoomID)
                End If
                If intTargetHeader > 0 Then
                    frmMitu.flexMitu.SetData(i, 11, intTargetHeader)
                End If
                If intTargetSystem > 0 Then
                    frmMitu.flexMitu.SetData(i, 19, intTargetSystem)
                End If
            Next
        Else
            ' When the existing number does not parse to a positive group, a fresh group number is
            ' allocated and formatted. Only rows that frmMitu treats as block rows are stamped,
            ' and frmMitu then propagates the number from row k.
            If frmMitu.ParseMituEstimateGroopFromNo(strBlockNo_2) <= 0 Then
                strBlockNo_2 = frmMitu.FormatMituEstimateBlockNo(frmMitu.AllocateNextMituEstimateGroopNo())
            End If

            For i = k To lngdata - 1
                If frmMitu.IsMituEstimateBlockRow(i) Then
                    frmMitu.flexMitu.SetData(i, 0, strBlockNo_2)
                End If
            Next
            frmMitu.PropagateMituEstimateBlockNo(k)
        End If

        ' Clears any blank rows left in frmMitu, for example when fewer rows were inserted than
        ' removed.
        frmMitu.RemoveMituEmptyFlexRows()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the block-header columns of one frmMitu row that receives a part. It copies columns 1,
    ''' 2, 10, 11 and 19 from the first main row with a code or name, then writes the block number
    ''' when its group parses positive. Room, floor and cover name from the form are written last,
    ''' so they take precedence over the copied values.
    ''' </summary>
    Private Sub ApplyMituBlockHeaderToRow(ByVal intTargetRow As Short, ByVal strBlockNo As String)
        Dim intSourceRow As Short
        Dim intColLoop As Short
        Dim intRowLoop As Short

        ' When no main row has a code or name, intSourceRow stays 0 and only the block number and
        ' the form values are written.
        intSourceRow = 0
        For intRowLoop = 1 To flexMitu.Rows.Count - 1
            If Trim(CStrSafty(flexMitu.Item(intRowLoop, 3))) <> "" _
                Or Trim(CStrSafty(flexMitu.Item(intRowLoop, 4))) <> "" Then
                intSourceRow = intRowLoop
                Exit For
            End If
        Next intRowLoop

        If intSourceRow > 0 Then
            For intColLoop = 1 To 2
                frmMitu.flexMitu.SetData(intTargetRow, intColLoop, flexMitu.Item(intSourceRow, intColLoop))
            Next intColLoop

            For intColLoop = 10 To 11
                frmMitu.flexMitu.SetData(intTargetRow, intColLoop, flexMitu.Item(intSourceRow, intColLoop))
            Next intColLoop

            frmMitu.flexMitu.SetData(intTargetRow, 19, flexMitu.Item(intSourceRow, 19))
        End If
		
        If frmMitu.ParseMituEstimateGroopFromNo(strBlockNo) > 0 Then
            frmMitu.flexMitu.SetData(intTargetRow, 0, strBlockNo)
        End If
		
        frmMitu.flexMitu.SetData(intTargetRow, 2, cboRoom.Text)
        frmMitu.flexMitu.SetData(intTargetRow, 12, cboFloor.Text)
        frmMitu.flexMitu.SetData(intTargetRow, 1, txtBaseName.Text)

    End Sub

    ''' <summary>
    ''' Turns Nothing into an empty string and trims every other value after CStr.
    ''' </summary>
    Private Function CStrSafty(ByVal v As Object) As String
        If v Is Nothing Then Return ""

        Return Trim(CStr(v))
    End Function
	
    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the selected search result into main row 1 and moves the cursor to the quantity cell.
    ''' The selected result's code is used, or the uppercased search text when that cell is blank.
    ''' When the product master has no match, row 1 still gets the code, quantity 1 and kind 100,
    ''' with column 18 set to 0.
    ''' </summary>
    Private Sub cmdHontai_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHontai.Click
        Dim intMesc As Short
        Dim strHinban As String
        Dim curTanka As Integer
        Dim blnNoData As Short
        ' A row count of 1 means only the header row exists, so there is nothing to pick.
        If Me.flexHinban.Rows.Count = 1 Then Exit Sub

        If Me.flexHinban.Row = -1 Then Me.flexHinban.Row = 1
        If Trim(Me.flexHinban.Item(Me.flexHinban.Row, 0)) <> "" Then
            strHinban = Trim(Me.flexHinban.Item(Me.flexHinban.Row, 0))
        Else
            strHinban = UCase(Trim(Me.txtHinban.Text))
        End If

        ' This is an exact code match; single quotes are doubled so a code containing one stays
        ' inside the SQL string literal.
        gcmdMst.CommandText = "select * from mstHin0New WHERE Hinban ='" & Replace(strHinban, "'", "''") & "' Order By hinban"

        gdbRDMst = gcmdMst.ExecuteReader

        If gdbRDMst.HasRows = False Then
            GoTo cmdHontai_Click_Exit
        End If

        blnNoData = 0

        ' Amount equals unit price because quantity is set to 1. The price from GetTanka then
        ' replaces the Tanka1 value in both cells. When several records match, the last one read
        ' wins.
        Do While gdbRDMst.Read
            Me.flexMitu.SetData(1, 3, gdbRDMst.Item("Hinban").ToString)
            Me.flexMitu.SetData(1, 4, gdbRDMst.Item("Hinmei").ToString)
            Me.flexMitu.SetData(1, 7, CLngSafty(gdbRDMst.Item("Tanka1")).ToString)
            Me.flexMitu.SetData(1, 6, 1)
            Me.flexMitu.SetData(1, 8, CLngSafty(gdbRDMst.Item("Tanka1")).ToString)

            curTanka = GetTanka(gdbRDMst.Item("Hinban").ToString)
            Me.flexMitu.Item(1, 7) = curTanka
            Me.flexMitu.Item(1, 8) = curTanka
            Me.flexMitu.Item(1, 9) = Trim(gdbRDMst.Item("OEM_Kbn").ToString)

            Me.flexMitu.SetData(1, 14, 1)
            Me.flexMitu.SetData(1, 16, 100)
            Me.flexMitu.SetData(1, 18, 1)

            blnNoData = 1

        Loop

cmdHontai_Click_Exit:

        gdbRDMst.Close()

        ' blnNoData is still 0 both when the reader had no rows and when the jump skipped the
        ' loop.
        If blnNoData = 0 Then
            Me.flexMitu.SetData(1, 3, strHinban)
            Me.flexMitu.SetData(1, 14, 1)
            Me.flexMitu.SetData(1, 6, 1)
            Me.flexMitu.SetData(1, 16, 100)
            Me.flexMitu.SetData(1, 18, 0)
        End If

        If Trim(Me.cboFloor.Text) <> "" Then Me.flexMitu.SetData(1, 12, Trim(Me.cboFloor.Text))
        If Trim(Me.cboRoom.Text) <> "" Then Me.flexMitu.SetData(1, 2, Trim(Me.cboRoom.Text))

        ' Quantity is the only column the main grid lets the user edit (see flexMitu_BeforeEdit),
        ' so the cursor is placed there.
        Me.flexMitu.Col = 6
        Me.flexMitu.Row = 1

        Me.flexMitu.Focus()

    End Sub

    ''' <summary>
    ''' Searches the product master by code and lists the matches in flexHinban. The select button
    ''' is disabled until at least one match is listed.
    ''' </summary>
    Private Sub cmdKensaku_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKensaku.Click

        Dim ag As String
        Dim k As Short
        Dim xx, zz() As String
        Dim mescNG As Short
        Dim strHinban As String
        Dim r As Short
        Dim Row As Short
        Dim intMesc As Short
        Dim ic As Short
        Dim curTanka As Integer

        ag = ""
        mescNG = 0


        flexHinban.Rows.Count = 1
        Me.cmdHontai.Enabled = False

        strHinban = Trim(Me.txtHinban.Text)
        If strHinban = "" Then Exit Sub


        ' '?' becomes '_', the single-character wildcard of SQL LIKE.
        r = Len(strHinban)
        For k = 1 To r
            If Mid(strHinban, k, 1) = "?" Then
                Mid(strHinban, k, 1) = "_"
            End If
        Next

        ' When the first '*' is after the first character, every '*' becomes '%'. The pattern is
        ' then anchored at the end and not padded with a trailing '%'. For example, "ABC" searches
        ' LIKE '%ABC%', while "AB*1" searches LIKE '%AB%1'.
        intMesc = 0
        If strHinban.IndexOf("*") > 0 Then
            strHinban = strHinban.Replace("*", "%")
            intMesc = 1
        End If


        If intMesc = 0 Then
            gcmdMst.CommandText = "select * from mstHin0New WHERE Hinban LIKE '%" & Replace(strHinban, "'", "''") & "%' Order By hinban"
        Else
            gcmdMst.CommandText = "select * from mstHin0New WHERE Hinban LIKE '%" & Replace(strHinban, "'", "''") & "' Order By hinban"
        End If

        gdbRDMst = gcmdMst.ExecuteReader

        If gdbRDMst.HasRows = False Then
            GoTo cmdKensaku_Click_Exit
        End If

        Row = 1

        ' Each record starts out as shown. It is dropped when getMescNew returns 1 for its code
        ' and L_W.PlanGroupNo, or when its NoEstimate field is 1.
        Do While gdbRDMst.Read
            mescNG = 1
            intMesc = 0
            intMesc = getMescNew(Trim(gdbRDMst.Item("Hinban").ToString), L_W.PlanGroupNo)
            If intMesc = 1 Then
                mescNG = 0
            End If

            If CIntSafty(gdbRDMst.Item("NoEstimate").ToString) = 1 Then
                mescNG = 0
            End If

            If mescNG = 1 Then
                flexHinban.Rows.Count = flexHinban.Rows.Count + 1
                Row = flexHinban.Rows.Count - 1
                flexHinban.SetData(Row, 0, Trim(gdbRDMst.Item("Hinban").ToString))
                flexHinban.SetData(Row, 1, Trim(gdbRDMst.Item("Hinmei").ToString))
                ' The formatted Tanka1 is overwritten by the GetTanka price on the next lines, so
                ' the list shows the GetTanka value.
                flexHinban.SetData(Row, 2, Format(CLngSafty(gdbRDMst.Item("Tanka1").ToString), "###0"))
                
                curTanka = GetTanka(gdbRDMst.Item("Hinban").ToString)
                flexHinban.Item(Row, 2) = Format(curTanka, "###0")
                flexHinban.Item(Row, 3) = Trim(gdbRDMst.Item("OEM_Kbn").ToString)
                Row = Row + 1
            End If

        Loop

cmdKensaku_Click_Exit:

        gdbRDMst.Close()
        
        ' Shrinks the grid by one row for each listed row whose code cell is blank.
        For ic = flexHinban.Rows.Count - 1 To 1 Step -1
            If Trim(flexHinban.Item(ic, 0)) = "" Then
                flexHinban.Rows.Count = flexHinban.Rows.Count - 1
            End If
        Next

        If flexHinban.Rows.Count = 1 Then
            Me.cmdHontai.Enabled = False
        Else
            Me.cmdHontai.Enabled = True
            flexHinban.Row = 1
            flexHinban.Focus()
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Shared handler for the row buttons; the button's Name decides the action. 0 clears the main
    ''' row back to one blank data row, 2 deletes the current part row, and 4 and 5 move the current
    ''' part up or down.
    ''' </summary>
    Private Sub cmdSyori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSyori_2.Click, cmdSyori_4.Click, cmdSyori_5.Click, cmdSyori_0.Click
        Dim i As Short
        Dim Index As Short = 0
        Dim pocd As String
        Dim ag As String

        ag = eventSender.name

        Select Case ag
            Case "cmdSyori_0"
                Index = 0
            Case "cmdSyori_2"
                Index = 2
            Case "cmdSyori_4"
                Index = 4
            Case "cmdSyori_5"
                Index = 5
        End Select
		
		
        Select Case Index
            Case 0
                ' Setting the count to 2 after the removal leaves the header plus exactly one data
                ' row, so row 1 always exists for later code.
                flexMitu.RemoveItem(flexMitu.Row)
                flexMitu.Rows.Count = 2
            Case 2
                flexBuzai.RemoveItem(flexBuzai.Row)
            Case 4
                ' Moving up is refused on row 1 and on the last row, so the last row never takes
                ' part in a move.
                If flexBuzai.Row = flexBuzai.Rows.Count - 1 Then Beep() : Exit Sub
                If flexBuzai.Row = 1 Then Beep() : Exit Sub
                flexBuzai.Rows.Move(flexBuzai.Row, flexBuzai.Row - 1)
            Case 5
                ' Moving down is refused from the last two rows, which keeps a part from being
                ' moved into the last row.
                If flexBuzai.Row = flexBuzai.Rows.Count - 1 Then Beep() : Exit Sub
                If flexBuzai.Row = flexBuzai.Rows.Count - 2 Then Beep() : Exit Sub
                flexBuzai.Rows.Move(flexBuzai.Row, flexBuzai.Row + 1)
        End Select
    End Sub

    ''' <summary>
    ''' Recomputes a part row after an edit. On a code edit it fills name and price from a pasted
    ''' tab-separated line or from the product master, and sets column 18 to whether the master knew
    ''' the code. On a 印字 edit it toggles the "無" state. On a quantity or price edit it recomputes
    ''' amount as price times quantity.
    ''' </summary>
    Private Sub flexBuzai_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexBuzai.AfterEdit
        Dim d As String = ""
        Dim tanka As Integer
        Dim suryo As Short
        Dim strHENKAN As String() = New String() {}
        Dim kingaku As Integer
        Dim intRowCountRW As Short
        Dim Row As Short
        Dim intdata As Short

        Dim strHinban As String
        Dim strHinmei As String

        strHinmei = ""
        strHinban = ""

        Select Case e.Col
            Case 3

                If flexBuzai.Item(e.Row, 3) <> "" Then
                    Me.flexBuzai.SetData(e.[Row], 3, UCase(flexBuzai.Item(e.Row, 3)))
                    Dim tmp As String = flexBuzai.Item(e.Row, 3)
                    ' Handles text pasted as "code<TAB>name[<TAB>price]". mstrPreHinban is set to
                    ' the pasted code so the "code changed" check below keeps the pasted name and
                    ' price.
                    intRowCountRW = SplitStringByDelimiter(tmp, strHENKAN, vbTab)
                    If intRowCountRW > 1 Then
                        strHinban = strHENKAN(0)
                        strHinmei = strHENKAN(1)
                        If intRowCountRW > 2 Then tanka = CLngSafty(strHENKAN(2))
                        mstrPreHinban = Trim(strHinban)
                        Me.flexBuzai.SetData(e.Row, 3, strHinban)
                        Me.flexBuzai.SetData(e.Row, 4, strHinmei)
                        Me.flexBuzai.SetData(e.Row, 7, Format(tanka, "###,##0"))
                    End If
                    d = ""
                    ' On a master hit, name and price come from the master. An empty quantity
                    ' takes main row 1's quantity, and the amount is recomputed. For example,
                    ' price 12000 with quantity 3 gives "36,000".
                    If ChkMstHin(Trim(flexBuzai.Item(e.Row, 3)), d, tanka) = 1 Then
                        Me.flexBuzai.SetData(e.Row, 18, 1)
                        Me.flexBuzai.SetData(e.Row, 7, tanka)
                        Me.flexBuzai.SetData(e.Row, 4, d)
                        If CLngSafty(flexBuzai.Item(e.Row, 6)) = 0 Then Me.flexBuzai.SetData(e.Row, 6, flexMitu.Item(1, 6))
                        suryo = CLngSafty(flexBuzai.Item(e.Row, 6))
                        tanka = CLngSafty(flexBuzai.Item(e.Row, 7))
                        kingaku = tanka * suryo
                        Me.flexBuzai.SetData(e.Row, 8, Format(kingaku, "###,##0"))

                        flexBuzai.Col = 3
                    Else
                        Me.flexBuzai.SetData(e.Row, 18, 0)
                    End If
                Else
                    Me.flexBuzai.SetData(e.Row, 18, 0)
                End If
                Me.flexBuzai.Item(e.Row, 9) = getOEM_Kbn(flexBuzai.Item(e.Row, 3))
                intdata = CIntSafty(flexBuzai.Item(e.Row, 18))
                ' For a code not in the master, name, price and amount are cleared only when the
                ' code differs from the one before the edit. The cursor goes to the name column
                ' for manual entry; a master hit sends it to quantity.
                Select Case intdata
                    Case 0
                        strHinban = Trim(flexBuzai.Item(e.Row, 3))
                        If strHinban <> mstrPreHinban Then
                            flexBuzai.Item(e.Row, 7) = 0
                            flexBuzai.Item(e.Row, 4) = ""
                            flexBuzai.Item(e.Row, 8) = 0
                        End If
                        flexBuzai.Col = 4
                        flexBuzai.Row = e.Row - 1
                    Case 1
                        flexBuzai.Col = 6
                        flexBuzai.Row = e.Row - 1
                End Select
            Case 5
                ' "無" stores the current quantity in column 17, only if nothing is stored yet. It
                ' then zeroes quantity and amount and sets column 20 to 1. Any other value
                ' restores the stored quantity and clears column 20.
                If flexBuzai.Item(e.Row, 5) = "無" Then
                    intdata = CIntSafty(flexBuzai.Item(e.Row, 17))
                    If intdata = 0 Then
                        Me.flexBuzai.SetData(e.Row, 17, flexBuzai.Item(e.Row, 6))
                    End If
                    Me.flexBuzai.SetData(e.Row, 6, 0)
                    Me.flexBuzai.SetData(e.Row, 8, Format(0, "##,###,##0"))
                    Me.flexBuzai.Item(e.Row, 20) = 1
                Else
                    Me.flexBuzai.SetData(e.Row, 6, flexBuzai.Item(e.Row, 17))
                    Me.flexBuzai.Item(e.Row, 20) = 0
                End If
            Case 4
                Me.flexBuzai.ImeMode = System.Windows.Forms.ImeMode.Off
            ' A quantity of 0 with a stored quantity in column 17 marks the row "無". Otherwise the
            ' amount is price times quantity, formatted with thousands separators.
            Case 6, 7
                suryo = CLngSafty(flexBuzai.Item(e.Row, 6))
                If suryo = 0 And CIntSafty(flexBuzai.Item(e.Row, 17)) > 0 Then
                    Me.flexBuzai.SetData(e.Row, 5, "無")
                    Me.flexBuzai.Item(e.Row, 20) = 1
                    Me.flexBuzai.SetData(e.Row, 8, Format(0, "##,###,##0"))
                Else
                    tanka = CLngSafty(flexBuzai.Item(e.Row, 7))
                    kingaku = tanka * suryo
                    If kingaku <> 0 Then
                        Me.flexBuzai.SetData(e.Row, 8, Format(kingaku, "###,##0"))
                    Else
                        Me.flexBuzai.SetData(e.Row, 8, Format(kingaku, "###,##0"))
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Decides which part cells may be edited. Code and quantity always can. Name and price can
    ''' only when column 18 shows the code was not found in the master, so master values stay as
    ''' loaded. All other columns are locked.
    ''' </summary>
    Private Sub flexBuzai_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexBuzai.BeforeEdit
        Dim intdata As Short
        Select Case e.Row
            Case 0
                e.Cancel = True
                Exit Sub
            Case Else
        End Select
        ' Clearing ComboList makes the cell open as a plain text editor, not a drop-down list.
        Me.flexBuzai.ComboList = ""
        Me.flexBuzai.ImeMode = System.Windows.Forms.ImeMode.Off

        Select Case e.Col


            ' Records the code before the edit for the comparison in flexBuzai_AfterEdit.
            Case 3
                mstrPreHinban = Trim(flexBuzai.Item(e.Row, e.Col))
                e.Cancel = False
            Case 4
                intdata = CIntSafty(flexBuzai.Item(e.Row, 18))
                If intdata = 1 Then
                    e.Cancel = True
                    Exit Sub
                Else
                    Me.flexBuzai.ImeMode = System.Windows.Forms.ImeMode.On
                    e.Cancel = False
                End If

            Case 7
                intdata = CIntSafty(flexBuzai.Item(e.Row, 18))
                If intdata = 1 Then
                    e.Cancel = True
                    Exit Sub
                Else
                    e.Cancel = False
                End If
            Case 6
                e.Cancel = False
            Case Else
                e.Cancel = True
        End Select
    End Sub

    Private Sub flexBuzai_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexBuzai.Click

    End Sub

    ''' <summary>
    ''' Closing a drop-down on the code column moves the cursor to quantity.
    ''' </summary>
    Private Sub flexBuzai_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexBuzai.ComboCloseUp

        Select Case e.Col
            Case 3
                Me.flexBuzai.Col = 6
        End Select

    End Sub

    Private Sub flexBuzai_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexBuzai.DoubleClick

    End Sub

    ''' <summary>
    ''' Double-clicking a result, or pressing Enter in the grid, does the same as the select button.
    ''' </summary>
    Private Sub flexHinban_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles flexHinban.DoubleClick

        Me.cmdHontai_Click(Me.cmdHontai, New System.EventArgs())

    End Sub

    Private Sub flexHinban_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flexHinban.KeyDown

        If e.KeyCode = Keys.Enter Then
            Me.cmdHontai_Click(Me.cmdHontai, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Keeps the main row consistent after an edit. The "無" handling matches the parts grid, using
    ''' column 17 for the stored quantity and column 20 for the flag, and quantity or price edits
    ''' recompute amount = price × quantity.
    ''' </summary>
    Private Sub flexMitu_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexMitu.AfterEdit
        Dim tanka As Integer
        Dim suryo As Short
        Dim kingaku As Integer
        Select Case e.Col
            Case 4
                Me.flexBuzai.ImeMode = System.Windows.Forms.ImeMode.Off
            Case 5
                If Me.flexMitu.Item(e.Row, 5) = "無" Then
                    Dim intTemp As Short
                    intTemp = CIntSafty(Me.flexMitu.Item(e.Row, 17))
                    If intTemp = 0 Then
                        Me.flexMitu.SetData(e.Row, 17, Me.flexMitu.Item(e.Row, 6))
                    End If
                    Me.flexMitu.SetData(e.Row, 6, 0)
                    Me.flexMitu.SetData(e.Row, 8, Format(0, "##,###,##0"))
                    Me.flexMitu.Item(e.Row, 20) = 1
                Else
                    Me.flexMitu.SetData(e.Row, 6, Me.flexMitu.Item(e.Row, 17))
                    Me.flexMitu.Item(e.Row, 20) = 0
                End If
            Case 6, 7
                suryo = CLngSafty(Me.flexMitu.Item(e.Row, 6))
                tanka = CLngSafty(Me.flexMitu.Item(e.Row, 7))
                kingaku = tanka * suryo
                Me.flexMitu.SetData(e.Row, 8, Format(kingaku, "###,##0"))
        End Select
    End Sub

    Private Sub flexMitu_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexMitu.BeforeEdit
        Select Case e.Row
            Case 0
                e.Cancel = True
            Case Else
        End Select
        Me.flexMitu.ComboList = ""
        ' Only the quantity column is opened for editing; every other column is canceled, which
        ' matches the yellow shading set in Activated.
        Select Case e.Col
            Case 6
                e.Cancel = False
            Case 4
                e.Cancel = True
            Case 7
                e.Cancel = True
            Case Else
                e.Cancel = True
        End Select
    End Sub

    Private Sub flexMitu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexMitu.Click

    End Sub

    ''' <summary>
    ''' After a drop-down closes the cursor moves down a row, or one column right when already on
    ''' the last row.
    ''' </summary>
    Private Sub flexMitu_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexMitu.ComboCloseUp
        If e.Row < Me.flexMitu.Rows.Count - 1 Then
            Me.flexMitu.Row = e.Row + 1
        Else
            Me.flexMitu.Col = e.Col + 1
        End If
    End Sub
	
    Private Sub flexMitu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexMitu.DoubleClick

    End Sub
	
    ''' <summary>
    ''' Runs once per load, on the first activation after Load set Tag to "Initialize". It reads the
    ''' grids' contents to choose the detail kind and re-check the main code against the master. It
    ''' also shades the locked cells and restores each row's "無" state and stored quantity.
    ''' </summary>
    Private Sub frmEditAdd_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Dim intColLoop As Short
        Dim intRowLoop As Short
        Dim intKenchikuRow As Short
        Dim strHinban As String = ""
        Dim curTanka As Integer
        ' Tag stays non-empty while the detail kind is chosen, so
        ' cboMeisaiKbn_SelectedIndexChanged ignores those changes and keeps the loaded cover name.
        If Me.Tag = "Initialize" Then
            Me.Tag = "Start"

            If L_W.PlanNo < 50 Then
                Me.cboMeisaiKbn.SelectedIndex = 0
            Else
                ' With PlanNo of 50 or more, column 21 of main row 1 decides the kind; when the
                ' main row has no code, parts row 1 decides. Any value other than 1 means
                ' ventilation.
                If Trim(Me.flexMitu.Item(1, 3)) = "" Then
                    Me.cboMeisaiKbn.SelectedIndex = 0
                    If Trim(Me.flexBuzai.Item(1, 3)) <> "" Then
                        If CIntSafty(Me.flexBuzai.Item(1, 21)) = 1 Then
                            Me.cboMeisaiKbn.SelectedIndex = 1
                        Else
                            Me.cboMeisaiKbn.SelectedIndex = 0
                        End If
                    End If
                Else
                    If CIntSafty(Me.flexMitu.Item(1, 21)) = 1 Then
                        Me.cboMeisaiKbn.SelectedIndex = 1
                    Else
                        Me.cboMeisaiKbn.SelectedIndex = 0
                    End If
                End If
            End If
            Me.Tag = ""
            ' Every cell except quantity (column 6) is shaded light yellow to show it cannot be
            ' edited. The master check inside this loop always tests row 1's code, whatever the
            ' loop row.
            For intRowLoop = 1 To Me.flexMitu.Rows.Count - 1
                If ChkMstHin(Trim(Me.flexMitu.Item(1, 3)), strHinban, curTanka) = 1 Then
                    flexMitu.SetData(1, 18, 1)
                Else
                    flexMitu.SetData(1, 18, 0)
                End If

                For intColLoop = 0 To Me.flexMitu.Cols.Count - 1
                    If intColLoop <> 6 Then
                        With Me.flexMitu
                            .Row = intRowLoop
                            .Col = intColLoop

                            Dim styleYellow As C1.Win.C1FlexGrid.CellStyle
                            styleYellow = .Styles.Add("Yellow")
                            styleYellow.BackColor = Color.FromArgb(255, 255, 192)
                            Dim crYellow As C1.Win.C1FlexGrid.CellRange
                            crYellow = .GetCellRange(intRowLoop, intColLoop, intRowLoop, intColLoop)
                            crYellow.Style = styleYellow
                        End With
                    End If

                Next

            Next

            ' A row with column 14 = 0, a kind of 1 or more and zero quantity is shown as "無".
            ' Column 17 then takes each row's current quantity, giving the print toggle a value to
            ' restore.
            For intRowLoop = 1 To Me.flexMitu.Rows.Count - 1
                With Me.flexMitu
                    intKenchikuRow = CIntSafty(.Item(intRowLoop, 14))
                    If intKenchikuRow = 0 Then
                        intKenchikuRow = CIntSafty(.Item(intRowLoop, 16))
                        If intKenchikuRow >= 1 Then
                            intKenchikuRow = CIntSafty(.Item(intRowLoop, 6))
                            If intKenchikuRow = 0 Then
                                Me.flexMitu.SetData(intRowLoop, 5, "無")
                            End If
                        End If
                    End If
                    Me.flexMitu.SetData(intRowLoop, 17, Me.flexMitu.Item(intRowLoop, 6))
                End With
            Next
            If ChkMstHin(Trim(Me.flexMitu.Item(1, 3)), strHinban, curTanka) = 1 Then
                flexMitu.SetData(1, 18, 1)
            Else
                flexMitu.SetData(1, 18, 0)
            End If


            Me.cmdHontai.Enabled = False

            ' The detail-kind selector appears only for PlanNo 50 and above; below that every
            ' applied row gets kind 0.
            If L_W.PlanNo < 50 Then
                Me.lblMeisaiKbn.Visible = False
                Me.cboMeisaiKbn.Visible = False
            Else
                Me.lblMeisaiKbn.Visible = True
                Me.cboMeisaiKbn.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets Tag to "Initialize" after control setup; frmEditAdd_Activated waits for that value
    ''' before running its one-time work.
    ''' </summary>
    Public Sub frmEditAdd_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        InitilizeControls()
        Me.Tag = "Initialize"

    End Sub

    Private Sub txtHinban_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtHinban.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

		' &HD is the Enter key code. The code is uppercased before searching, as leaving the box
		' also does.
		If KeyCode=&HD Then
            Me.txtHinban.Text = UCase(Me.txtHinban.Text)
            Me.cmdKensaku_Click(Me.cmdKensaku, New System.EventArgs())

        End If
	End Sub
	
    Private Sub txtHinban_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHinban.Leave
        txtHinban.Text = UCase(txtHinban.Text)
    End Sub

    Private Sub flexMitu_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexMitu.GotFocus
        flexMitu.Col = 6
    End Sub

    ''' <summary>
    ''' Rebuilds the cover-summary name when the user switches between ventilation and
    ''' air-conditioning detail. For example, "1F" with index 1 gives "1F 空調設備機器", and "追加部材" with
    ''' index 1 gives "追加部材(空調)".
    ''' </summary>
    Private Sub cboMeisaiKbn_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMeisaiKbn.SelectedIndexChanged
        ' Tag is non-empty during load and the first activation, so programmatic index changes
        ' there leave txtBaseName untouched.
        If Me.Tag <> "" Then Exit Sub

        If Trim(Me.cboFloor.Text) <> "" Then

            If Trim(Me.cboFloor.Text) = "追加部材" Then
                Select Case Me.cboMeisaiKbn.SelectedIndex
                    Case 0
                        Me.txtBaseName.Text = "追加部材"
                    Case 1
                        Me.txtBaseName.Text = "追加部材(空調)"
                End Select
            Else
                Select Case Me.cboMeisaiKbn.SelectedIndex
                    Case 0
                        Me.txtBaseName.Text = Trim(Me.cboFloor.Text) & " " & "換気設備機器"
                    Case 1
                        Me.txtBaseName.Text = Trim(Me.cboFloor.Text) & " " & "空調設備機器"
                End Select
            End If
        End If
    End Sub

   
End Class
