Option Strict Off
Option Explicit On

Partial Module basZumen
#Region "LEADMouseDown"
    ''' <summary>
    ''' X and Y are in control coordinates and are converted to bitmap units with c2bX/c2bY. Because
    ''' they are ByRef, the one branch that assigns them (the lngFLG2 = 2 case further down) hands
    ''' the changed values back to the caller.
    ''' </summary>
    Public Sub LEAD_MouseDown(ByRef Button As Short, ByRef Shift As Short, ByRef X As Integer, ByRef Y As Integer)
        Dim bX, bY As Integer
        Dim blnFind As Boolean
        Dim objSizeHandle As SizeHandle = Nothing
        Dim objZukei As Zukei = Nothing
        Dim lngcnt As Short
        Dim lngX1, lngY1, lngX2, lngY2 As Integer
        Dim CurrentMode As Short
        Dim lngSaveX1, lngSaveY1, lngSaveX2, lngSaveY2 As Integer
        ' The tab index also indexes frmMain.leadMain, so every geometry read and repaint below
        ' acts on the control shown in the selected tab.
        Dim mintSelectIndex As Short = frmMain.TabControl.SelectedIndex
        Dim CurrentLEAD As AxTalsaZa.AxLEAD = frmMain.leadMain(mintSelectIndex)
        Dim I As Short

        ' Each Case is one mode. Modes not listed and the empty Cases at the end ignore the press.
        Select Case mintCurrentMode
            Case 0
                ' Selection in mode 0 does nothing while L_W.PhaseNo is below 4, and a
                ' right-button press does nothing here.
                If basFanPlanning.L_W.PhaseNo < 4 Then Exit Sub
                If Button = 2 Then Exit Sub

                '掴むべき図形があるか？
                If mcolZukeis.Count = 0 Then Exit Sub
                ' The extra parentheses make VB pass a copy, so c2bX/c2bY cannot change the
                ' caller's ByRef X and Y through these calls.
                bX = c2bX((X))
                bY = c2bY((Y))
                blnFind = False
                ' Up to four passes run from last to first, so the most recently added shape wins
                ' where shapes overlap. The order is type 18, then 17 or 26, then every type
                ' except 4, 17, 18 and 26, and type 4 last. For example, a click over both a type
                ' 4 shape and a type 0 shape picks the type 0 shape, even if the type 4 shape was
                ' added later.
                For I = mcolZukeis.Count To 1 Step -1
                    objZukei = CType(mcolZukeis.Item(I), Zukei)
                    If objZukei.intType = 18 Then
                        If objZukei.HitTest(bX, bY) Then
                            blnFind = True
                            Exit For
                        End If
                    End If
                    ' Clearing objZukei after each miss means that at the end of a pass it holds
                    ' either the hit shape or Nothing, which the later passes and the selection
                    ' code depend on.
                    objZukei = Nothing
                Next
                If blnFind = False Then
                    For I = mcolZukeis.Count To 1 Step -1
                        objZukei = CType(mcolZukeis.Item(I), Zukei)
                        If objZukei.intType = 17 Or objZukei.intType = 26 Then
                            If objZukei.HitTest(bX, bY) Then
                                blnFind = True
                                Exit For
                            End If
                        End If
                        objZukei = Nothing
                    Next
                End If
                If blnFind = False Then
                    lngcnt = 0
                    For I = mcolZukeis.Count To 1 Step -1
                        objZukei = CType(mcolZukeis.Item(I), Zukei)
                        If objZukei.intType <> 4 And objZukei.intType <> 18 And _
                           objZukei.intType <> 17 And objZukei.intType <> 26 Then
                            If objZukei.HitTest(bX, bY) Then
                                blnFind = True
                                Exit For
                            End If
                        End If
                        objZukei = Nothing
                    Next
                End If
                If blnFind = False Then
                    For I = mcolZukeis.Count To 1 Step -1
                        objZukei = CType(mcolZukeis.Item(I), Zukei)
                        If objZukei.intType = 4 Then
                            If objZukei.HitTest(bX, bY) Then
                                blnFind = True
                                Exit For
                            End If
                        End If
                        objZukei = Nothing
                    Next
                End If

                '掴むべき図形が見つかった？
                If blnFind = False Then Exit Sub
                ' Only the shape that was found is marked here. The rest of its group is marked
                ' below when the group number falls in the grouped ranges.
                objZukei.blnSelect = True
                ' A group number of zero or less is stored as 0, so the group test below fails for
                ' ungrouped shapes.
                If objZukei.lngGroopNo > 0 Then
                    mlngGroopNo = objZukei.lngGroopNo
                Else
                    mlngGroopNo = 0
                End If
                ' The upper bound of a VB For loop is evaluated once, so removing item 1 Count
                ' times empties the collection. With 3 handles, Remove(1) runs three times.
                ' GetSizeHandles then fills the emptied collection for the chosen shape.
                For I = 1 To mcolSizeHandles.Count
                    mcolSizeHandles.Remove(1)
                Next I
                objZukei.GetSizeHandles(mcolSizeHandles)
                objZukei = Nothing

                ' And binds tighter than Or, so this reads (1..399) or (800 and above). Group 8888
                ' qualifies and group 500 does not.
                If mlngGroopNo > 0 And mlngGroopNo < 400 Or mlngGroopNo >= 800 Then
                    ' Every member of the group is selected. The coordinates kept are those of the
                    ' last type 0 member in collection order, taken from values 1, 2, 5 and 6. If
                    ' the group has no type 0 member they stay at 0.
                    For I = 1 To mcolZukeis.Count
                        objZukei = CType(mcolZukeis.Item(I), Zukei)
                        If objZukei.lngGroopNo = mlngGroopNo Then
                            objZukei.blnSelect = True
                            If objZukei.intType = 0 Then
                                lngX1 = objZukei.lngValue1
                                lngY1 = objZukei.lngValue2
                                lngX2 = objZukei.lngValue5
                                lngY2 = objZukei.lngValue6
                            End If
                        End If
                        objZukei = Nothing
                    Next
                    ' mcintRangeMode = 1 marks that a range box exists. Mode 2 checks it to decide
                    ' whether to grab the type 44 box and to remove it again on cancel.
                    DuctLINE_Reset = 1
                    mcintRangeMode = 1
                    mcintRangeSW = 0
                    ' The type 44 box takes the type 0 member's coordinates and stores Lime as an
                    ' OLE colour in lngValue3. For group 8888 it also carries the current ZumenID
                    ' and that group number. The size handles are rebuilt from this box, so a
                    ' later handle grab resizes the box and not the shape clicked.
                    objZukei = New Zukei
                    objZukei.intType = 44
                    objZukei.lngValue1 = lngX1
                    objZukei.lngValue2 = lngY1
                    objZukei.lngValue5 = lngX2
                    objZukei.lngValue6 = lngY2
                    objZukei.lngValue3 = ColorTranslator.ToOle(System.Drawing.Color.Lime)
                    If mlngGroopNo = 8888 Then
                        objZukei.intZumenID = L_W.ZumenID
                        objZukei.lngGroopNo = 8888
                    End If
                    objZukei.blnSelect = True
                    mcolZukeis.Add(objZukei)
                    lngSaveX1 = objZukei.lngValue1
                    lngSaveY1 = objZukei.lngValue2
                    lngSaveX2 = objZukei.lngValue5
                    lngSaveY2 = objZukei.lngValue6
                    For I = 1 To mcolSizeHandles.Count
                        mcolSizeHandles.Remove(1)
                    Next I
                    objZukei.GetSizeHandles(mcolSizeHandles)
                    objZukei = Nothing
                End If
                ' Mode 2 is the state in which the next press grabs a handle or a selected shape.
                Call ChangeMode(2)
                CurrentLEAD.ForceRepaint()

            Case 2  'MOVE開始ならば
                ' A right-button press in mode 2 cancels. If a range box exists, the box and any
                ' type 0 shape in group 8888 are deleted, and every other shape is deselected
                ' before returning to mode 0.
                If Button = 2 Then
                    '範囲だった場合はここに来る

                    If mcintRangeMode = 1 Then
                        ' Removing by index shifts the items that follow, so the loop walks
                        ' backwards to keep the indexes it has not visited yet valid.
                        For I = mcolZukeis.Count To 1 Step -1
                            objZukei = CType(mcolZukeis.Item(I), Zukei)
                            If objZukei.intType = 44 Then
                                mcolZukeis.Remove(I)
                                objZukei = Nothing
                            ElseIf objZukei.intType = 0 And objZukei.lngGroopNo = 8888 Then
                                mcolZukeis.Remove(I)
                                objZukei = Nothing
                            Else
                                '選択されていれば
                                If objZukei.blnSelect = True Then
                                    '選択モードを解除する
                                    objZukei.blnSelect = False
                                End If
                            End If
                            objZukei = Nothing
                        Next I
                        mcintRangeMode = 0
                        ' Both cmdMoveZukeiAll buttons are reset to the same fixed OLE colour
                        ' value used in the range-clear path further down.
                        frmMain.cmdMoveZukeiAll_0.BackColor = ColorTranslator.FromOle(14737632)
                        frmMain.cmdMoveZukeiAll_1.BackColor = ColorTranslator.FromOle(14737632)
                    End If

                    Call ChangeMode(0)
                    CurrentLEAD.ForceRepaint()
                    Exit Sub
                End If
                ' Ratio is destination width over source width, and the offsets are the
                ' destination origin expressed in source units, both scaled by the width ratio.
                ' For example, SrcWidth 2000, DstWidth 1000 and DstLeft -50 give Ratio 0.5 and
                ' OffsetX 100. These values are refreshed before m2tX/m2tY convert handle
                ' positions below.
                L_W.Ratio = CurrentLEAD.DstWidth / CurrentLEAD.SrcWidth
                L_W.OffsetX = -CurrentLEAD.DstLeft * CurrentLEAD.SrcWidth / CurrentLEAD.DstWidth
                L_W.OffsetY = -CurrentLEAD.DstTop * CurrentLEAD.SrcWidth / CurrentLEAD.DstWidth

                '移動ポイントをつかんだか調べる
                blnFind = False
                ' A handle is grabbed when the click lies within 3 control units of it, measured
                ' as a straight-line distance after m2tX/m2tY convert the handle. For a handle at
                ' (100,100), a click at (102,102) gives about 2.83 and hits, while (103,103) gives
                ' about 4.24 and misses. After Exit For, objSizeHandle still holds the grabbed
                ' handle, whose strType is read below.
                For Each objSizeHandle In mcolSizeHandles
                    With objSizeHandle
                        If System.Math.Sqrt(Math.Pow(m2tX(.lngX) - X, 2) + Math.Pow(m2tY(.lngY) - Y, 2)) <= 3 Then
                            blnFind = True
                            Exit For
                        End If
                    End With
                Next

                If blnFind = True Then
                    ' The shape type that decides the resize mode comes from the type 44 box when
                    ' a range exists. Otherwise it comes from the first selected shape in
                    ' collection order. If neither is found, CurrentMode keeps its initial 0.
                    For Each objZukei In mcolZukeis
                        If mcintRangeMode = 1 Then
                            If objZukei.intType = 44 Then
                                CurrentMode = objZukei.intType
                                Exit For
                            End If
                        Else
                            If objZukei.blnSelect = True Then
                                CurrentMode = objZukei.intType
                                Exit For
                            End If
                        End If
                    Next

                    '追加
                    mlngStartX = c2bX(X)
                    mlngStartY = c2bY(Y)
                    mlngBeforeX = -99999
                    mlngBeforeY = -99999

                    ' Each shape type maps its handle names to a resize mode. Eight-handle types
                    ' use 32 to 39, corner-only types use 59 to 62 or 51 to 54, type 17 uses 42 to
                    ' 46, and types 25, 43, 53 and 46 use their Start/End/Control modes. For types
                    ' 1, 45, 48, 49, 50 and 52, or for a handle name not listed, the mode stays 2,
                    ' but the method still exits.
                    Select Case CurrentMode
                        Case 0, 2, 3, 19, 20, 24, 44, 47
                            '1点直線ならば
                            Select Case objSizeHandle.strType
                                Case "LeftTop"
                                    Call ChangeMode(32)
                                Case "Top"
                                    Call ChangeMode(33)
                                Case "RightTop"
                                    Call ChangeMode(34)
                                Case "Right"
                                    Call ChangeMode(35)
                                Case "RightBottom"
                                    Call ChangeMode(36)
                                Case "Bottom"
                                    Call ChangeMode(37)
                                Case "LeftBottom"
                                    Call ChangeMode(38)
                                Case "Left"
                                    Call ChangeMode(39)
                            End Select
                            '2点直線ならば
                        Case 21, 22
                            Select Case objSizeHandle.strType
                                Case "LeftTop"
                                    Call ChangeMode(59)
                                Case "RightTop"
                                    Call ChangeMode(60)
                                Case "RightBottom"
                                    Call ChangeMode(61)
                                Case "LeftBottom"
                                    Call ChangeMode(62)
                            End Select
                        Case 23
                            Select Case objSizeHandle.strType
                                Case "LeftTop"
                                    Call ChangeMode(59)
                                Case "RightTop"
                                    Call ChangeMode(60)
                                Case "RightBottom"
                                    Call ChangeMode(61)
                                Case "LeftBottom"
                                    Call ChangeMode(62)
                            End Select
                        Case 51
                            Select Case objSizeHandle.strType
                                Case "LeftTop"
                                    Call ChangeMode(59)
                                Case "RightTop"
                                    Call ChangeMode(60)
                                Case "RightBottom"
                                    Call ChangeMode(61)
                                Case "LeftBottom"
                                    Call ChangeMode(62)
                            End Select

                            '文字ならば
                        Case 17
                            Select Case objSizeHandle.strType
                                Case "Start"
                                    Call ChangeMode(42)
                                Case "End"
                                    Call ChangeMode(43)
                                Case "Width"
                                    Call ChangeMode(44)
                                Case "WidthHeight"
                                    Call ChangeMode(45)
                                Case "Height"
                                    Call ChangeMode(46)
                            End Select

                        Case 25
                            Select Case objSizeHandle.strType
                                Case "Start"
                                    Call ChangeMode(48)
                                Case "End"
                                    Call ChangeMode(49)
                            End Select
                        Case 4, 18
                            Select Case objSizeHandle.strType
                                Case "LeftTop"
                                    Call ChangeMode(51)
                                Case "RightTop"
                                    Call ChangeMode(52)
                                Case "RightBottom"
                                    Call ChangeMode(53)
                                Case "LeftBottom"
                                    Call ChangeMode(54)
                            End Select
                        Case 43
                            Select Case objSizeHandle.strType
                                Case "Start"
                                    Call ChangeMode(57)
                                Case "End"
                                    Call ChangeMode(58)
                                Case "Control"
                                    Call ChangeMode(56)
                            End Select

                        Case 53
                            Select Case objSizeHandle.strType
                                Case "Start"
                                    Call ChangeMode(72)
                                Case "End"
                                    Call ChangeMode(73)
                                Case "Control"
                                    Call ChangeMode(71)
                            End Select

                        Case 46
                            Select Case objSizeHandle.strType
                                Case "Start"
                                    Call ChangeMode(67)
                                Case "End"
                                    Call ChangeMode(68)
                                Case "Control"
                                    Call ChangeMode(66)
                            End Select
                        Case 1
                        Case 45
                        Case 48
                        Case 49
                        Case 50
                        Case 52

                    End Select
                    ' Leaving here keeps a handle grab from also being treated as a shape grab by
                    ' the code below.
                    Exit Sub
                End If

                '連続Moveモードであれば選択モードをやめる
                'すでに選択されているか、掴むべき図形があるか？
                '例えば①連続Move中にDuct開始点を掴みます　→そのまま「範囲」が表示されます
                bX = c2bX((X))
                bY = c2bY((Y))
                lngcnt = 0
                blnFind = False
                For Each objZukei In mcolZukeis
                    If objZukei.blnSelect = True Then
                        If objZukei.HitTest(bX, bY) Then
                            '該当するか調べる
                            If objZukei.intType = 26 Or objZukei.intType = 18 Then
                                If objZukei.lngGroopNo = 500 Then
                                    blnFind = True
                                    CurrentMode = objZukei.intType
                                    Exit For
                                ElseIf objZukei.lngGroopNo > 400 And objZukei.lngGroopNo < 500 Then
                                    blnFind = True
                                    CurrentMode = objZukei.intType
                                    Exit For
                                ElseIf objZukei.lngGroopNo > 0 Then
                                Else
                                    blnFind = True
                                    CurrentMode = objZukei.intType
                                    Exit For
                                End If
                            Else
                                blnFind = True
                                CurrentMode = objZukei.intType
                                Exit For
                            End If
                        End If
                    End If
                Next

                ' In range mode 2, a hit deselects every selected shape not under the cursor and
                ' drops the range mode to 0. A miss deselects everything. objHit holds the grabbed
                ' shape because the For Each loop reuses objZukei as its loop variable.
                If mcintRangeMode = 2 Then
                    If blnFind = True Then
                        Dim objHit As Zukei = objZukei
                        For Each objZukei In mcolZukeis
                            If objZukei.blnSelect = True Then
                                If objZukei.HitTest(bX, bY) Then
                                    If objZukei.intType = 26 Or objZukei.intType = 18 Then
                                    Else
                                    End If
                                Else
                                    objZukei.blnSelect = False
                                    mcintRangeMode = 0
                                End If
                            End If
                        Next
                        objZukei = objHit
                    Else
                        For Each objZukei In mcolZukeis
                            If objZukei.blnSelect = True Then
                                objZukei.blnSelect = False
                                mcintRangeMode = 0
                            End If
                        Next
                    End If
                End If


                ' Grabbing a shape starts a move. Groups 1 to 399 and 8888 go to mode 30.
                ' Otherwise the shape type picks mode 30, 31, 40, 41, 47, 50 or 55, and type 26
                ' gets 55 only in the same group ranges the search above accepts.
                If blnFind = True Then
                    L_W.Ratio = CurrentLEAD.DstWidth / CurrentLEAD.SrcWidth
                    L_W.OffsetX = -CurrentLEAD.DstLeft * CurrentLEAD.SrcWidth / CurrentLEAD.DstWidth
                    L_W.OffsetY = -CurrentLEAD.DstTop * CurrentLEAD.SrcWidth / CurrentLEAD.DstWidth

                    mlngStartX = c2bX(X)
                    mlngStartY = c2bY(Y)
                    mlngBeforeX = -99999
                    mlngBeforeY = -99999
                    If objZukei.lngGroopNo > 0 And objZukei.lngGroopNo < 400 Then
                        Call ChangeMode(30)
                    ElseIf objZukei.lngGroopNo = 8888 Then
                        Call ChangeMode(30)
                    Else
                        Select Case CurrentMode
                            Case 0, 2, 3, 24, 44
                                Call ChangeMode(30)
                            Case 19, 20, 47
                                Call ChangeMode(31)
                            Case 21, 22
                                Call ChangeMode(40)
                            Case 27, 28, 42
                                Call ChangeMode(31)
                            Case 23
                                Call ChangeMode(40)
                            Case 51
                                Call ChangeMode(40)
                            Case 55, 56
                                Call ChangeMode(40)
                            Case 57
                                Call ChangeMode(40)
                            Case 58
                                Call ChangeMode(40)
                            Case 60
                                Call ChangeMode(31)

                            Case 59
                                Call ChangeMode(31)

                            Case 61
                                Call ChangeMode(40)
                            Case 63
                                Call ChangeMode(31)

                            Case 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, _
                                29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 41, 48, 49, 50, 54, 62
                                Call ChangeMode(40)

                            Case 17
                                Call ChangeMode(41)
                            Case 25
                                Call ChangeMode(47)
                            Case 4, 18
                                Call ChangeMode(50)
                            Case 26
                                If objZukei.lngGroopNo = 500 Then
                                    Call ChangeMode(55)
                                ElseIf objZukei.lngGroopNo > 400 And objZukei.lngGroopNo < 500 Then
                                    Call ChangeMode(55)
                                ElseIf objZukei.lngGroopNo > 0 Then
                                Else
                                    Call ChangeMode(55)
                                End If
                        End Select
                    End If
                    Exit Sub
                End If
                '追加
                If mcintRangeMode = 1 Then
                    For I = mcolZukeis.Count To 1 Step -1
                        objZukei = CType(mcolZukeis.Item(I), Zukei)
                        If objZukei.intType = 44 Then
                            mcolZukeis.Remove(I)
                            objZukei = Nothing
                        ElseIf objZukei.intType = 0 And objZukei.lngGroopNo = 8888 Then
                            mcolZukeis.Remove(I)
                            objZukei = Nothing
                        Else
                            '選択されていれば
                            If objZukei.blnSelect = True Then
                                '選択モードを解除する
                                objZukei.blnSelect = False
                                If objZukei.lngGroopNo = 8888 Then
                                    objZukei.lngGroopNo = 0
                                End If
                            End If
                        End If
                        objZukei = Nothing
                    Next I

                    mcintRangeMode = 0
                    frmMain.cmdMoveZukeiAll_0.BackColor = ColorTranslator.FromOle(14737632)
                    frmMain.cmdMoveZukeiAll_1.BackColor = ColorTranslator.FromOle(14737632)
                End If

                ' Every press in mode 2 that grabs nothing ends here, back in mode 0.
                Call ChangeMode(0)
                CurrentLEAD.ForceRepaint()

            ' These modes wait for the first point of a new shape. The point must lie inside the
            ' bitmap, and the bounds are inclusive: with BitmapWidth 1200, x = 1200 is accepted
            ' and 1201 is rejected.
            Case 6, 8, 10, 11, 14, 16, 18, 20, 22, 24, 26, 28, 64, 69
                L_W.Ratio = CurrentLEAD.DstWidth / CurrentLEAD.SrcWidth
                L_W.OffsetX = -CurrentLEAD.DstLeft * CurrentLEAD.SrcWidth / CurrentLEAD.DstWidth
                L_W.OffsetY = -CurrentLEAD.DstTop * CurrentLEAD.SrcWidth / CurrentLEAD.DstWidth
                If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > CurrentLEAD.BitmapWidth Or c2bY(Y) > CurrentLEAD.BitmapHeight Then Exit Sub
                mlngStartX = c2bX(X)
                mlngStartY = c2bY(Y)
                mlngBeforeX = -99999
                mlngBeforeY = -99999

                ' Each waiting mode moves to its drawing mode, mostly the next number. Mode 10
                ' goes to 13 and mode 11 goes to 12.
                Select Case mintCurrentMode
                    Case 6
                        Call ChangeMode(7)
                    Case 8
                        Call ChangeMode(9)
                    Case 10
                        Call ChangeMode(13)
                    Case 11
                        Call ChangeMode(12)
                    Case 14
                        Call ChangeMode(15)
                    Case 16
                        Call ChangeMode(17)
                    Case 18
                        Call ChangeMode(19)
                    Case 20
                        Call ChangeMode(21)
                    Case 22
                        Call ChangeMode(23)
                    Case 24
                        Call ChangeMode(25)
                    Case 26
                        Call ChangeMode(27)
                    Case 28
                        Call ChangeMode(29)
                    Case 64
                        Call ChangeMode(65)
                    Case 69
                        Call ChangeMode(70)
                    Case 7
                    Case 9
                    Case 12
                    Case 13
                    Case 15
                    Case 17
                    Case 19
                    Case 21
                    Case 23
                    Case 25
                    Case 27
                End Select

            ' In these modes each left press adds a type 43 segment from the stored start point to
            ' the click. A click on the start point itself, or outside the bitmap, adds nothing.
            ' UndoFileSet is called before the collection changes.
            Case 25, 27, 29
                If Button = 1 Then
                    If mlngStartX = c2bX(X) And mlngStartY = c2bY(Y) Then Exit Sub
                    If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > CurrentLEAD.BitmapWidth Or c2bY(Y) > CurrentLEAD.BitmapHeight Then Exit Sub
                    Call UndoFileSet()
                    objZukei = New Zukei
                    objZukei.intType = 43
                    objZukei.lngValue1 = mlngStartX
                    objZukei.lngValue2 = mlngStartY
                    objZukei.lngValue3 = c2bX(X)
                    objZukei.lngValue4 = c2bY(Y)
                    lngSaveX1 = objZukei.lngValue3
                    lngSaveY1 = objZukei.lngValue4
                    ' The midpoint goes into values 5 and 6. CInt rounds halves to even, so
                    ' (3+6)/2 = 4.5 gives 4 and (5+6)/2 = 5.5 gives 6.
                    objZukei.lngValue5 = CInt((objZukei.lngValue1 + objZukei.lngValue3) / 2)
                    objZukei.lngValue6 = CInt((objZukei.lngValue2 + objZukei.lngValue4) / 2)

                    '寸法線引き直線角度補正
                    Dim lngFLG1 As Short = 0
                    Dim lngFLG2 As Short = 0
                    ' When gblnLineSw is set, SetLinePos_Hosei receives the four coordinates and
                    ' the two flags ByRef. The midpoint and the saved end point are then
                    ' recomputed from whatever it leaves in them. The switch is cleared on every
                    ' press either way.
                    If gblnLineSw = True Then
                        Call SetLinePos_Hosei(objZukei.lngValue1, objZukei.lngValue2, objZukei.lngValue3, objZukei.lngValue4, lngFLG1, lngFLG2)
                        objZukei.lngValue5 = CInt((objZukei.lngValue1 + objZukei.lngValue3) / 2)
                        objZukei.lngValue6 = CInt((objZukei.lngValue2 + objZukei.lngValue4) / 2)
                        lngSaveX1 = objZukei.lngValue3
                        lngSaveY1 = objZukei.lngValue4
                        gblnLineSw = False
                    End If

                    gblnLineSw = False
                    ' The drawing mode decides lngValue7: 25 gives 4, 27 gives 5 and 29 gives 7.
                    Select Case mintCurrentMode
                        Case 25
                            objZukei.lngValue7 = 4
                        Case 27
                            objZukei.lngValue7 = 5
                        Case 29
                            objZukei.lngValue7 = 7
                        Case 70
                            objZukei.lngValue7 = 24
                        Case 26

                        Case 28

                    End Select

                    mcolZukeis.Add(objZukei)
                    objZukei = Nothing
                    L_W.Ratio = CurrentLEAD.DstWidth / CurrentLEAD.SrcWidth
                    L_W.OffsetX = -CurrentLEAD.DstLeft * CurrentLEAD.SrcWidth / CurrentLEAD.DstWidth
                    L_W.OffsetY = -CurrentLEAD.DstTop * CurrentLEAD.SrcWidth / CurrentLEAD.DstWidth
                    ' The next segment normally starts at the end of this one. lngFLG1 = 1 keeps
                    ' the old start X, and lngFLG2 = 1 keeps the old start Y.
                    If lngFLG1 = 1 Then

                    Else
                        mlngStartX = lngSaveX1
                    End If
                    If lngFLG2 = 1 Then

                    ElseIf lngFLG2 = 2 Then
                        ' For lngFLG2 = 2 the saved bitmap end point is mapped back to control
                        ' units and written into the ByRef X and Y, and then Y is converted again
                        ' with c2bY. For example, SrcHeight 2000, DstHeight 1000, lngSaveY1 400
                        ' and DstTop 10 give Y = 210.
                        Dim dblHeightRatio, dblWidthRatio As Double

                        dblHeightRatio = CurrentLEAD.SrcHeight / CurrentLEAD.DstHeight
                        dblWidthRatio = CurrentLEAD.SrcWidth / CurrentLEAD.DstWidth
                        Y = (lngSaveY1 / dblHeightRatio) + CurrentLEAD.DstTop
                        X = (lngSaveX1 / dblWidthRatio) + CurrentLEAD.DstLeft
                        mlngStartY = c2bY(Y)
                    Else
                        mlngStartY = lngSaveY1
                    End If
                    mlngBeforeX = -99999
                    mlngBeforeY = -99999
                Else
                    If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > CurrentLEAD.BitmapWidth Or c2bY(Y) > CurrentLEAD.BitmapHeight Then
                        Call ChangeMode(0)
                        CurrentLEAD.ForceRepaint()
                        Exit Sub
                    End If
                    If gblnLineSw = True Then
                        gblnLineSw = False
                    End If
                    Call ChangeMode(0)
                    CurrentLEAD.ForceRepaint()
                End If

                '追加 2016/08/11
            Case 70
                ' Each left press adds a type 53 segment. lngValue8 packs the sequence and group
                ' as seq + group * 100, so group 3, sequence 5 gives 305. The sequence counter
                ' then advances, and the next segment always starts at this one's end.
                If Button = 1 Then
                    If mlngStartX = c2bX(X) And mlngStartY = c2bY(Y) Then Exit Sub
                    If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > CurrentLEAD.BitmapWidth Or c2bY(Y) > CurrentLEAD.BitmapHeight Then Exit Sub
                    Call UndoFileSet()
                    objZukei = New Zukei
                    objZukei.intType = 53
                    objZukei.lngValue1 = mlngStartX
                    objZukei.lngValue2 = mlngStartY
                    objZukei.lngValue3 = c2bX(X)
                    objZukei.lngValue4 = c2bY(Y)
                    lngSaveX1 = objZukei.lngValue3
                    lngSaveY1 = objZukei.lngValue4
                    objZukei.lngValue5 = CInt((objZukei.lngValue1 + objZukei.lngValue3) / 2)
                    objZukei.lngValue6 = CInt((objZukei.lngValue2 + objZukei.lngValue4) / 2)
                    objZukei.lngValue7 = 24
                    objZukei.lngValue8 = mlngAreaBoxSeqNumber + mlngAreaGroopNo * 100
                    mlngAreaBoxSeqNumber = mlngAreaBoxSeqNumber + 1
                    mcolZukeis.Add(objZukei)
                    objZukei = Nothing
                    L_W.Ratio = CurrentLEAD.DstWidth / CurrentLEAD.SrcWidth
                    L_W.OffsetX = -CurrentLEAD.DstLeft * CurrentLEAD.SrcWidth / CurrentLEAD.DstWidth
                    L_W.OffsetY = -CurrentLEAD.DstTop * CurrentLEAD.SrcWidth / CurrentLEAD.DstWidth
                    mlngStartX = lngSaveX1
                    mlngStartY = lngSaveY1
                    mlngBeforeX = -99999
                    mlngBeforeY = -99999
                Else
                    If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > CurrentLEAD.BitmapWidth Or c2bY(Y) > CurrentLEAD.BitmapHeight Then
                        Call ChangeMode(0)
                        CurrentLEAD.ForceRepaint()
                        Exit Sub
                    End If

                    Dim objAreaZukei As Zukei = Nothing
                    Dim dblMotoX As Integer = 0, dblMotoY As Integer = 0
                    For Each objAreaZukei In mcolZukeis
                        If objAreaZukei.intType = 53 Then
                            If objAreaZukei.lngValue8 = 1 + mlngAreaGroopNo * 100 Then
                                dblMotoX = objAreaZukei.lngValue1
                                dblMotoY = objAreaZukei.lngValue2
                                Exit For
                            End If
                        End If
                    Next
                    If dblMotoX <> 0 And dblMotoY <> 0 Then
                        For Each objZukei In mcolZukeis
                            If objZukei.intType = 53 Then
                                If objZukei.lngValue8 = mlngAreaBoxSeqNumber - 1 + mlngAreaGroopNo * 100 Then
                                    objZukei.lngValue3 = dblMotoX
                                    objZukei.lngValue4 = dblMotoY
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                    Call ChangeMode(0)
                    CurrentLEAD.ForceRepaint()
                End If

                ' 追加　2016/08/25
            Case 65
                ' Each left press adds a type 46 segment with lngValue7 4. It is packed into
                ' lngValue8 from mlngBezierSeqNumber3 and mlngGroopNo3 the same way, seq + group *
                ' 100, and chained from its own end point.
                If Button = 1 Then
                    If mlngStartX = c2bX(X) And mlngStartY = c2bY(Y) Then Exit Sub
                    If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > CurrentLEAD.BitmapWidth Or c2bY(Y) > CurrentLEAD.BitmapHeight Then Exit Sub
                    Call UndoFileSet()
                    objZukei = New Zukei
                    objZukei.intType = 46
                    objZukei.lngValue1 = mlngStartX
                    objZukei.lngValue2 = mlngStartY
                    objZukei.lngValue3 = c2bX(X)
                    objZukei.lngValue4 = c2bY(Y)
                    lngSaveX1 = objZukei.lngValue3
                    lngSaveY1 = objZukei.lngValue4
                    objZukei.lngValue5 = CInt((objZukei.lngValue1 + objZukei.lngValue3) / 2)
                    objZukei.lngValue6 = CInt((objZukei.lngValue2 + objZukei.lngValue4) / 2)
                    objZukei.lngValue7 = 4
                    objZukei.lngValue8 = mlngBezierSeqNumber3 + mlngGroopNo3 * 100
                    mlngBezierSeqNumber3 = mlngBezierSeqNumber3 + 1
                    mcolZukeis.Add(objZukei)
                    objZukei = Nothing
                    L_W.Ratio = CurrentLEAD.DstWidth / CurrentLEAD.SrcWidth
                    L_W.OffsetX = -CurrentLEAD.DstLeft * CurrentLEAD.SrcWidth / CurrentLEAD.DstWidth
                    L_W.OffsetY = -CurrentLEAD.DstTop * CurrentLEAD.SrcWidth / CurrentLEAD.DstWidth
                    mlngStartX = lngSaveX1
                    mlngStartY = lngSaveY1
                    mlngBeforeX = -99999
                    mlngBeforeY = -99999
                Else
                    If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > CurrentLEAD.BitmapWidth Or c2bY(Y) > CurrentLEAD.BitmapHeight Then
                        Call ChangeMode(0)
                        CurrentLEAD.ForceRepaint()
                        Exit Sub
                    End If


                    Call ChangeMode(0)
                    CurrentLEAD.ForceRepaint()
                End If

            ' A press in modes 1 to 5, 7, 9, 12, 13, 15, 17, 19, 21, 23 and 66 to 68 is ignored.
            Case 1


            Case 3


            Case 4


            Case 5


            Case 7


            Case 9


            Case 12


            Case 13


            Case 15


            Case 17


            Case 19


            Case 21


            Case 23

            Case 66
            Case 67
            Case 68


        End Select
    End Sub

#End Region

End Module
