' Rotates the selected figures, moves the selection to the next figure, and rescales the bitmap in
' the drawing control of the active tab. All three routines get that control from frmMain.leadMain
' at the selected tab's index. Rotation and selection both work on the shared mcolZukeis figure
' collection, then rebuild the mcolSizeHandles collection for the chosen figure before repainting.
' Rotation also writes the selected figure's work points into the frmMain.flexPoint grid and moves
' the linked ends of type-43 lines to match. Zooming keeps the toolbar check mark in step with
' gIni.intScaleType.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module basZumen

	''' <summary>
	''' Adds lngQ to the angle held in lngValue6 of every selected figure, then writes the first
	''' selected figure's new work points back to the point grid.
	''' </summary>
	Public Sub RotateZukei(ByRef lngQ As Integer)

		Dim intSelectedIndex As Short

		intSelectedIndex = frmMain.TabControl.SelectedIndex
		Dim objLead As AxTalsaZa.AxLEAD = frmMain.leadMain(intSelectedIndex)

        Dim i As Short
        Dim objZukei As Zukei = Nothing
        For Each objZukei In mcolZukeis
            If (objZukei.blnSelect) Then
                objZukei.lngValue6 = objZukei.lngValue6 + lngQ

                '̈ʒu𐳋K
                If (objZukei.lngValue6 > 180) Then
                    ' One wrap keeps the angle near the -180..180 range; for example, 170 + 30 =
                    ' 200 becomes -160.
                    objZukei.lngValue6 = objZukei.lngValue6 - 360
                ElseIf (objZukei.lngValue6 < -180) Then
                    objZukei.lngValue6 = objZukei.lngValue6 + 360
                End If

                ' Count is read once when the loop starts, so removing item 1 that many times
                ' empties the 1-based collection. With several figures selected, the handles end
                ' up belonging to the last one processed.
                For i = 1 To mcolSizeHandles.Count
                    mcolSizeHandles.Remove(1)
                Next i
                objZukei.GetSizeHandles(mcolSizeHandles)
            End If
        Next objZukei

        Dim SplitString() As String
        Dim SplitLng As Short

		ReDim SplitString(-1)

		Dim lngRow As Short = -1
		Dim lngZukeiID As Short
		Dim objLineZukei As Zukei

		objLineZukei = Nothing
		With objLead
            objLead.ForceRepaint()

            ' This loop stops on the first selected figure, and the grid update below applies to
            ' that figure only.
            For Each objZukei In mcolZukeis
                If (objZukei.blnSelect) Then
                    Exit For
                End If
            Next objZukei

            ' Field 6 of the comma-separated strStrings is the figure ID. It is searched as a full
            ' match in column 0 from row 1, and a result below 1 skips the grid update.
            SplitLng = SplitStringByDelimiter(objZukei.strStrings, SplitString, ",")
            lngZukeiID = CIntSafty(SplitString(6))
            lngRow = frmMain.flexPoint.FindRow(CStr(lngZukeiID), 1, 0, False, True, False)

            Dim FlexRow As Short
            Dim R_point As Short
            Dim TotalRowCnt As Short

            If lngRow > 0 Then
                With frmMain.flexPoint

                    FlexRow = CShort(lngRow)
                    ' Up to 21 work points are checked. A point whose X is 0 writes no row and
                    ' does not advance FlexRow, so the used points fill consecutive rows starting
                    ' at the figure's row.
                    For R_point = 0 To 20
                        If objZukei.RAPointWork(R_point).X <> 0 Then

                            'eNgÌÀÌXVÆbÀÉqë·é¶W¸_ðÊXd¬_ð¼µCXV·é
                            .Item(FlexRow, 3) = objZukei.RAPointWork(R_point).X
                            .Item(FlexRow, 4) = objZukei.RAPointWork(R_point).Y
                            ' A row marked "R" in column 9 is tied to another point. Columns 7 and
                            ' 8 give the IDs to match against columns 0 and 1 of the other rows.
                            If .Item(FlexRow, 9) = "R" Then
                                Dim lngZukeiID1 As Short
                                Dim lngZukeiID2 As Short
                                lngZukeiID1 = .Item(FlexRow, 7)
                                lngZukeiID2 = .Item(FlexRow, 8)

                                'ó¼_ðæ¾B
                                For TotalRowCnt = 1 To .Rows.Count - 1
                                    '̈Ê¾
                                    If (.Item(TotalRowCnt, 0) = lngZukeiID1 And _
                                        .Item(TotalRowCnt, 1) = lngZukeiID2) Then
                                        Dim MotoX1 As Short
                                        Dim MotoY1 As Short

                                        ' The old coordinates are kept so the type-43 line that
                                        ' ended there can be found and its matching end moved to
                                        ' the new point.
                                        MotoX1 = .Item(TotalRowCnt, 3)
                                        MotoY1 = .Item(TotalRowCnt, 4)

                                        .Item(TotalRowCnt, 3) = objZukei.RAPointWork(R_point).X
                                        .Item(TotalRowCnt, 4) = objZukei.RAPointWork(R_point).Y
                                        For Each objLineZukei In mcolZukeis
                                            If objLineZukei.intType = 43 Then
                                                SplitLng = SplitStringByDelimiter(objLineZukei.strStrings, SplitString, ",")
                                                lngZukeiID = CIntSafty(SplitString(6))

                                                ' Only lines whose field 6 equals the first ID are
                                                ' checked. The end in values 1 and 2 is tested
                                                ' before the end in values 3 and 4, and only the
                                                ' first match is moved.
                                                If SplitString(6) = lngZukeiID1 Then
                                                    If (MotoX1 = objLineZukei.lngValue1 And MotoY1 = objLineZukei.lngValue2) Then
                                                        objLineZukei.lngValue1 = objZukei.RAPointWork(R_point).X
                                                        objLineZukei.lngValue2 = objZukei.RAPointWork(R_point).Y
                                                        Exit For
                                                    ElseIf (MotoX1 = objLineZukei.lngValue3 And MotoY1 = objLineZukei.lngValue4) Then
                                                        objLineZukei.lngValue3 = objZukei.RAPointWork(R_point).X
                                                        objLineZukei.lngValue4 = objZukei.RAPointWork(R_point).Y
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next objLineZukei
                                        Exit For
                                    End If
                                Next TotalRowCnt
                            End If

                            ' Adds a row whenever the next write would fall past the last row of
                            ' the grid.
                            FlexRow = FlexRow + 1
                            If FlexRow = .Rows.Count Then
                                .Rows.Count = .Rows.Count + 1
                            End If

                        End If
                    Next R_point
                End With
            End If

            frmMain.mintDuctCalc = 0

            objLead.ForceRepaint()
        End With

	End Sub

	''' <summary>
	''' Moves the selection to the next figure in collection order whose field 0 of strStrings
	''' equals L_W.ZumenID.
	''' </summary>
	Public Sub SelectNextZukei()

		'ʑÊzñÅÌÒÊ}`ª1Âµ©Iðµ¢È¢

		Dim intSelectedIndex As Short

		intSelectedIndex = frmMain.TabControl.SelectedIndex
		Dim objLead As AxTalsaZa.AxLEAD = frmMain.leadMain(intSelectedIndex)

		Dim i As Short
		Dim lngSelectedIndex As Short
		Dim objZukei As Zukei = Nothing
		' Only the first selected figure is cleared, and its 1-based index is kept. If nothing is
		' selected, the index stays 0, so the search begins at item 1.
		For i = 1 To mcolZukeis.Count
			objZukei = mcolZukeis.Item(i)
			If (objZukei.blnSelect) Then
				objZukei.blnSelect = False
				lngSelectedIndex = i
				Exit For
			Else
				objZukei = Nothing
			End If
		Next

        '3.‹’Ê}`Ì‚Ñ•ûŽd—l
		Call ChangeMode(0)

        Dim SplitString() As String

		ReDim SplitString(-1)

		Do While True
			' Wraps from the last item back to the first; for example, with 5 figures and item 5
			' selected, the next candidate is item 1.
			If lngSelectedIndex = mcolZukeis.Count Then '½‚Ô”Ôß°Ì¬à¿²ÝÄª¯ÄóüÜÞB
				lngSelectedIndex = 1
			Else
				lngSelectedIndex = lngSelectedIndex + 1
			End If
			objZukei = mcolZukeis.Item(lngSelectedIndex)
			' A type 4 figure is passed over by taking the next one, with Mod wrapping 5 to 1 when
			' Count is 5. That next figure is then tested only on its drawing ID.
			If (objZukei.intType = 4) Then
				lngSelectedIndex = lngSelectedIndex Mod mcolZukeis.Count + 1
				objZukei = mcolZukeis.Item(lngSelectedIndex)
            End If
            Call SplitStringByDelimiter(objZukei.strStrings, SplitString, ",")
            If SplitString(0) = L_W.ZumenID Then
                Exit Do
            End If
        Loop

		objZukei.blnSelect = True
		For i = 1 To mcolSizeHandles.Count
			mcolSizeHandles.Remove(1)
		Next i
        objZukei.GetSizeHandles(mcolSizeHandles)

		objZukei = Nothing

        ' Mode 0 is set before the search, and mode 2 is set once the new figure is selected and
        ' its handles are rebuilt.
        Call ChangeMode(2)

        objLead.ForceRepaint()

    End Sub

#Region ")·Á½Ý°Ù"

    ''' <summary>
    ''' Chooses how the bitmap is scaled from the name of the pressed toolbar button: natural size,
    ''' whole image, or fit to width.
    ''' </summary>
    Public Sub ZoomAlign(ByVal Button As System.Windows.Forms.ToolStripButton)

        Dim intSelectedIndex As Short = frmMain.TabControl.SelectedIndex
        Dim objLead As AxTalsaZa.AxLEAD = frmMain.leadMain(intSelectedIndex)
        Dim m_tlbMain As System.Windows.Forms.ToolStrip = frmMain.tlbMain

        ' The button for the current scale type is unchecked here. The last statement rechecks the
        ' button for the value after the Select, so AlignWidth, which leaves intScaleType
        ' unchanged, rechecks the same button.
        CType(m_tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton).Checked = False

        Select Case Button.Name
            Case "AlignSource", "ToolStripButton0"
                ' The destination rectangle changes only when a bitmap is loaded, but
                ' PaintSizeMode and the scale type are set either way.
                If (objLead.Bitmap <> 0) Then
                    objLead.SetDstRect(0, 0, objLead.BitmapWidth, objLead.BitmapHeight)
                    objLead.SetDstClipRect(objLead.DstLeft, objLead.DstTop, objLead.DstWidth, objLead.DstHeight)
                End If
                objLead.PaintSizeMode = 0
                gIni.intScaleType = 1

            Case "AlignAll"
                If (objLead.Bitmap <> 0) Then
                    '•ß
                    If (objLead.BitmapWidth / objLead.Width < objLead.BitmapHeight / objLead.Height) Then
                        objLead.SetDstRect(0, 0, objLead.Height * objLead.BitmapWidth / objLead.BitmapHeight, objLead.Height)
                    Else '¸Þ
                        objLead.SetDstRect(0, 0, objLead.Width, objLead.Width * objLead.BitmapHeight / objLead.BitmapWidth)
                    End If
                    objLead.SetDstClipRect(objLead.DstLeft, objLead.DstTop, objLead.DstWidth, objLead.DstHeight)
                End If
                objLead.PaintSizeMode = 3
                gIni.intScaleType = 2

            Case "AlignWidth"
                If (objLead.Bitmap <> 0) Then
                    ' Both branches give the same rectangle: the full control width, with the
                    ' height scaled by the bitmap's aspect ratio. No clip rectangle is set in this
                    ' case.
                    If (objLead.BitmapWidth / objLead.Width < objLead.BitmapHeight / objLead.Height) Then '•ß
                        objLead.SetDstRect(0, 0, objLead.Width, objLead.Width * objLead.BitmapHeight / objLead.BitmapWidth)
                    Else '¸Þ
                        objLead.SetDstRect(0, 0, objLead.Width, objLead.Width * objLead.BitmapHeight / objLead.BitmapWidth)
                    End If
                End If
                objLead.PaintSizeMode = 2
        End Select

        CType(m_tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton).Checked = True

    End Sub

#End Region

End Module
