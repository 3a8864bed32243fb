' Places a new symbol shape on the drawing of the currently selected tab. PasteSymbol translates a
' caller's symbol code into a Zukei shape type and starts the shape at five-sixths of the lead
' control's width and a quarter of its height. In equipment-symbol mode (MintKikiSymbol = 1) it
' staggers that start point using the module's count fields, so that repeated pastes spread out.
' It then sets the shape's size, rotation and text from its type, the bitmap size and the grid
' selections. Finally it appends the shape to mcolZukeis, rebuilds mcolSizeHandles from it, calls
' ChangeMode(2) and repaints.
Option Strict Off
Option Explicit On

Partial Module basZumen

    ''' <summary>
    ''' intType is the caller's symbol code, not a Zukei type. Codes 8/801, 9/901 and
    ''' 94/9401/9402/9403 share a shape type and differ only in the rotation chosen further down.
    ''' Code 921 shares type 5 with code 1 but gets its own strStrings in equipment mode.
    ''' </summary>
    Sub PasteSymbol(ByRef intType As Short)
        Dim ActiveDoc As Short
        Dim intIdx As Short
        ' The selected tab index chooses which leadMain control receives the shape, and every
        ' width, height and bitmap figure below is read from that control.
        ActiveDoc = frmMain.TabControl.SelectedIndex
        With frmMain.leadMain(ActiveDoc)
            ' When mcintRangeMode is 1 the call does nothing at all: no undo call, no shape, no
            ' mode change.
            If mcintRangeMode <> 1 Then
                Call ChangeMode(0)

                Dim cls As Zukei = New Zukei
                ' Codes not listed here leave cls.intType at whatever value a new Zukei starts
                ' with.
                Select Case intType
                    Case 1, 921
                        cls.intType = 5
                    Case 2
                        cls.intType = 6
                    Case 3
                        cls.intType = 7
                    Case 4
                        cls.intType = 8
                    Case 5
                        cls.intType = 9
                    Case 6
                        cls.intType = 10
                    Case 7
                        cls.intType = 11
                    Case 8, 801
                        cls.intType = 15
                    Case 9, 901
                        cls.intType = 16
                    Case 10
                        cls.intType = 27
                    Case 11
                        cls.intType = 29
                    Case 12
                        cls.intType = 30
                    Case 13
                        cls.intType = 31
                    Case 14
                        cls.intType = 32
                    Case 15
                        cls.intType = 34
                    Case 16
                        cls.intType = 35
                    Case 17
                        cls.intType = 33
                    Case 18
                        cls.intType = 36
                    Case 19
                        cls.intType = 37
                    Case 20
                        cls.intType = 38
                    Case 21
                        cls.intType = 39
                    Case 22
                        cls.intType = 40
                    Case 23
                        cls.intType = 41
                    Case 99
                        cls.intType = 19
                    Case 98
                        cls.intType = 20
                    Case 92
                        cls.intType = 47
                    Case 97
                        cls.intType = 21
                    Case 96
                        cls.intType = 22
                    Case 91
                        cls.intType = 23
                    Case 912
                        cls.intType = 51
                    Case 95
                        cls.intType = 12
                    Case 94, 9401, 9402, 9403
                        cls.intType = 14
                    Case 93
                        cls.intType = 13
                    Case 30
                        cls.intType = 42
                End Select

                ' This runs before the new shape is added to mcolZukeis, so it is called while the
                ' drawing still lacks the new shape.
                UndoFileSet()
                ' Example: for a control 600 wide and 400 high, the start point is c2bX(500),
                ' c2bY(100).
                cls.lngValue1 = c2bX((.Width / 6) * 5)
                cls.lngValue2 = c2bY(.Height / 4)

                If MintKikiSymbol = 1 Then
                    If MintKikiSymbolHonCnt > 1 Then
                        ' Each symbol past the first moves the point m2b(15) right and down. For
                        ' example, MintKikiSymbolHonCnt = 3 adds 2 * m2b(15) to both coordinates.
                        ' When MintKikiSymbolHonMax exceeds 7, this step is skipped.
                        If MintKikiSymbolHonMax <= 7 Then
                            With cls
                                .lngValue1 = .lngValue1 + m2b(15) * (MintKikiSymbolHonCnt - 1)
                                .lngValue2 = .lngValue2 + m2b(15) * (MintKikiSymbolHonCnt - 1)
                            End With
                        Else

                        End If
                    End If
                    ' This second offset is chosen by the mapped shape type, not by the caller's
                    ' code.
                    If MintKikiSymbolCnt > 0 Then
                        Select Case cls.intType
                            ' Types 10 to 12 add m2b(8) per extra HonCnt, then move up by m2b(8).
                            ' A count of 2 also moves them m2b(8) right. With HonCnt = 1 the
                            ' per-HonCnt term is zero.
                            Case 10, 11, 12
                                If MintKikiSymbolHonMax <= 7 Then
                                    With cls
                                        .lngValue1 = .lngValue1 + m2b(8) * (MintKikiSymbolHonCnt - 1)
                                        .lngValue2 = .lngValue2 + m2b(8) * (MintKikiSymbolHonCnt - 1)
                                        .lngValue2 = .lngValue2 - m2b(8)
                                    End With
                                    If MintKikiSymbolCnt = 2 Then
                                        With cls
                                            .lngValue1 = .lngValue1 + m2b(8)
                                        End With
                                    End If
                                Else
                                    With cls
                                        .lngValue2 = .lngValue2 - m2b(8)
                                    End With
                                    If MintKikiSymbolCnt = 2 Then
                                        With cls
                                            .lngValue1 = .lngValue1 + m2b(8)
                                        End With
                                    End If
                                End If
                            Case 38, 39
                                If MintKikiSymbolHonMax <= 7 Then
                                    With cls
                                        .lngValue1 = .lngValue1 + m2b(8) * (MintKikiSymbolHonCnt - 1)
                                        .lngValue2 = .lngValue2 + m2b(8) * (MintKikiSymbolHonCnt - 1)
                                        ' For types 38 and 39 the count moves the point only
                                        ' horizontally. For example, MintKikiSymbolCnt = 2 gives 2
                                        ' * m2b(8).
                                        .lngValue1 = .lngValue1 + m2b(8) * MintKikiSymbolCnt
                                    End With
                                Else
                                    With cls
                                        .lngValue1 = .lngValue1 + m2b(8) * MintKikiSymbolCnt
                                    End With
                                End If
                            Case Else

                                If MintKikiSymbolHonMax <= 7 Then
                                    With cls
                                        ' Example: MintKikiSymbolCnt = 2 moves the point 2 *
                                        ' m2b(8) right and down.
                                        .lngValue1 = .lngValue1 + m2b(8) * MintKikiSymbolCnt
                                        .lngValue2 = .lngValue2 + m2b(8) * MintKikiSymbolCnt
                                    End With
                                Else
                                End If
                        End Select

                        ' The clamp keeps the anchor at least m2b(8) inside the control's right
                        ' and bottom edges. It applies only in this count branch, so offsets from
                        ' the HonCnt step alone are not clamped.
                        If cls.lngValue1 > c2bX(.Width) - m2b(8) Then
                            cls.lngValue1 = c2bX(.Width) - m2b(8)
                        End If
                        If cls.lngValue2 > c2bY(.Height) - m2b(8) Then
                            cls.lngValue2 = c2bY(.Height) - m2b(8)
                        End If
                    End If
                End If
                If cls.intType = 27 _
                    Or cls.intType = 42 _
                    Or cls.intType = 29 _
                    Or cls.intType = 30 _
                    Or cls.intType = 31 _
                    Or cls.intType = 32 _
                    Or cls.intType = 54 _
                    Or cls.intType = 34 _
                    Or cls.intType = 35 _
                    Or cls.intType = 36 _
                    Or cls.intType = 37 _
                    Or cls.intType = 38 _
                    Or cls.intType = 39 _
                    Or cls.intType = 40 _
                    Or cls.intType = 41 _
                    Or cls.intType = 55 _
                    Or cls.intType = 56 _
                    Or cls.intType = 57 _
                    Or cls.intType = 33 _
                    Or cls.intType = 59 Then
                    ' The size scales with the bitmap, using height when the width-to-height ratio
                    ' is under the threshold and width otherwise. Example: a 1000 x 1000 bitmap
                    ' gives m2b(6 * 253.97 / 189), about m2b(8.06). A 2000 x 1000 bitmap gives
                    ' m2b(6 * 507.94 / 267.3), about m2b(11.40).
                    If .BitmapWidth / .BitmapHeight < 1.4142857142857144 Then
                        cls.lngValue5 = m2b(6 * (.BitmapHeight / 3.9375) / 189)
                    Else
                        cls.lngValue5 = m2b(6 * (.BitmapWidth / 3.9375) / 267.3)
                    End If
                    ' A result below m2b(5) is raised to m2b(5), which keeps small bitmaps from
                    ' producing tiny symbols.
                    If cls.lngValue5 < m2b(5) Then
                        cls.lngValue5 = m2b(5)
                    End If
                Else
                    If cls.intType = 14 _
                        Or cls.intType = 15 _
                        Or cls.intType = 16 Then
                        ' Types 14 to 16, and every type outside the scaled group, get a fixed
                        ' size instead.
                        cls.lngValue5 = m2b(4)
                    Else
                        cls.lngValue5 = m2b(6)
                    End If
                End If

                If cls.intType = 14 _
                    Or cls.intType = 15 _
                    Or cls.intType = 16 Or cls.intType = 27 _
                    Or cls.intType = 42 Or cls.intType = 29 Or cls.intType = 30 _
                    Or cls.intType = 31 Or cls.intType = 32 Or cls.intType = 54 Or cls.intType = 34 Or cls.intType = 35 _
                    Or cls.intType = 36 Or cls.intType = 37 Or cls.intType = 38 _
                    Or cls.intType = 39 Or cls.intType = 40 Or cls.intType = 41 _
                    Or cls.intType = 55 Or cls.intType = 56 Or cls.intType = 57 _
                    Or cls.intType = 33 Or cls.intType = 59 Then
                    ' The default is 0, which stays in place for any code not matched below.
                    cls.lngValue6 = 0

                    ' The rotation is chosen by the caller's original code, because the mapped
                    ' type cannot tell 94 from 9401 or 8 from 801.
                    Select Case intType
                        Case 94
                            cls.lngValue6 = 0
                        Case 9401
                            cls.lngValue6 = 270
                        Case 9402
                            cls.lngValue6 = 180
                        Case 9403
                            cls.lngValue6 = 90
                        Case 8
                            cls.lngValue6 = 0
                        Case 801
                            cls.lngValue6 = 90
                        Case 9
                            cls.lngValue6 = 0
                        Case 901
                            cls.lngValue6 = 90
                    End Select
                Else
                    If cls.intType = 19 Then
                        ' Type 19 doubles the base size, for example m2b(6) becomes 2 * m2b(6).
                        ' Types 19, 20 and 47 also copy the size into lngValue7, so both
                        ' dimensions match.
                        cls.lngValue5 = cls.lngValue5 * 2
                        cls.lngValue7 = cls.lngValue5
                        cls.lngValue6 = 0
                    ElseIf cls.intType = 20 Then
                        cls.lngValue5 = cls.lngValue5 * 1.5
                        cls.lngValue7 = cls.lngValue5
                        cls.lngValue6 = 0
                    ElseIf cls.intType = 47 Then
                        cls.lngValue5 = cls.lngValue5
                        cls.lngValue7 = cls.lngValue5
                        cls.lngValue6 = 0
                    ElseIf cls.intType = 21 Then
                        cls.lngValue5 = cls.lngValue5 * 2
                        cls.lngValue6 = 0
                    ElseIf cls.intType = 22 Then
                        ' Types 22 and 51 ignore the size computed above and use a fixed m2b
                        ' value.
                        cls.lngValue5 = m2b(4)
                        cls.lngValue6 = 270
                    ElseIf cls.intType = 23 Then
                        cls.lngValue5 = cls.lngValue5 * 2
                        cls.lngValue6 = 0
                    ElseIf cls.intType = 51 Then
                        cls.lngValue5 = m2b(6)
                        cls.lngValue6 = 0
                    ElseIf cls.intType = 10 Or cls.intType = 11 Or cls.intType = 12 Then
                        cls.lngValue6 = 270
                    Else
                        ' Every remaining type not handled above is rotated 90.
                        cls.lngValue6 = 90
                    End If
                End If

                If cls.intType = 27 _
                    Or cls.intType = 42 _
                    Or cls.intType = 29 _
                    Or cls.intType = 30 _
                    Or cls.intType = 31 _
                    Or cls.intType = 32 _
                    Or cls.intType = 34 _
                    Or cls.intType = 35 _
                    Or cls.intType = 36 _
                    Or cls.intType = 37 _
                    Or cls.intType = 38 _
                    Or cls.intType = 39 _
                    Or cls.intType = 40 _
                    Or cls.intType = 41 _
                    Or cls.intType = 33 Then
                    ' The text holds the current flexSystem row index and the trimmed column-4
                    ' cell of the current flexSymbol row, joined by a comma.
                    cls.strStrings = CStr(frmMain.flexSystem.Row) & "," & Trim(CStr(frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 4)))
                End If

                cls.blnSelect = True
                ' A ratio that converts to 0 is replaced by 1, so the shape never gets a zero
                ' scale.
                cls.sngValue9 = CSngSafty((frmMain.txtRatio.Text))
                If cls.sngValue9 = 0 Then
                    cls.sngValue9 = 1
                End If

                If MintKikiSymbol = 1 Then
                    ' In equipment mode the shape takes its equipment attributes from the
                    ' module-level fields set before this call.
                    cls.lngKikiType = MintKikiType
                    cls.lngDsize = MintDsize
                    cls.strKigou = MstrKigou
                    cls.strHinban = MstrHinban
                    cls.lngRoomID = MintRoomID
                    cls.lngRoomIDSub = MintRoomIDSub
                    If intType = 921 Then
                        ' Code 921 maps to type 5, which is outside the text group above. This
                        ' fixed string is therefore the only strStrings it receives, and only in
                        ' equipment mode.
                        cls.strStrings = ",,,,,,,,,,3"
                    End If
                End If


                mcolZukeis.Add(cls)

                ' The loop bound is read once, and each pass removes item 1 of the 1-based
                ' collection, so together the passes empty it.
                For intIdx = 1 To mcolSizeHandles.Count
                    mcolSizeHandles.Remove(1)
                Next intIdx

                ' The handles are rebuilt from the new shape only, which matches blnSelect = True:
                ' the pasted shape becomes the sole selection.
                cls.GetSizeHandles(mcolSizeHandles)
                ' This clears only the local variable, and the shape stays referenced by
                ' mcolZukeis.
                cls = Nothing
                ' ChangeMode(2) runs after the shape and its handles are in place, ending the
                ' mode-0 state entered at the start.
                Call ChangeMode(2)
                .ForceRepaint()
            End If
        End With
    End Sub

End Module
