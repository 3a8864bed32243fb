' Turns key presses on the main form into editor commands: toolbar and menu actions, keyboard
' moves of the selected shapes, and toggles for the base line and copy modes. One handler runs
' several Select blocks in a fixed order: mode-2 commands, then undo, then the Shift flag, then
' the phase-specific keys. A block that handles a key sets myKeyCode to 0 so that later blocks
' ignore it. Moves change the shapes in mcolZukeis directly, check them against the bitmap size of
' the current leadMain drawing, then copy the lead shape's work points into the flexPoint grid and
' on to linked type-43 shapes.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Public Class frmMain
#Region "キーダウンイベント"
    ''' <summary>
    ''' Runs on the form's KeyDown event. It depends on the form state in mintCurrentMode,
    ''' mcintRangeMode, L_W.PhaseNo and the selection flags in mcolZukeis to decide what each key
    ''' does.
    ''' </summary>
    Private Sub frmMain_KeyDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim myKeyCode As Short = e.KeyCode
        ' Shift, Control and Alt come out as 1, 2 and 4 and add together, so Shift+Control gives 3
        ' and matches neither the Shift nor the Control test below.
        Dim myShift As Short = CShort(e.KeyData \ &H10000) 'Shift も返すから 0x10000 で割る
        ' ZumenID counts from 1 while the leadMain array index counts from 0.
        Dim myZumenIdx As Short = L_W.ZumenID - 1
        Dim ii As Short
        Dim kk As Short
        Dim MyZuken As Zukei
        Dim myStep As Single
        ' These are Short, so CShort raises OverflowException if a computed coordinate falls
        ' outside -32768 to 32767.
        Dim myX1, myY1, myX2, myY2 As Short
        Dim myDx, myDy As Integer
        Dim idx, idx3, LenPos As Short
        Dim myFromNo As Short
        Dim ss() As String
        Dim ZK As Zukei
        Dim ZKssU2 As Short
        Dim ssSet() As String
        Dim idxSet As Short
        Dim a, b, c, d, Basekeisou As Short

        ' In mode 2, Delete, N, L and R go to the matching toolbar buttons, but only while that
        ' button is enabled.
        If mintCurrentMode = 2 Then
            Select Case (myKeyCode)

                Case System.Windows.Forms.Keys.Delete 'Delキー
                    'エリア範囲選択の時の（EDI用）
                    If mcintRangeMode = 1 Then
                        ' During area range selection the key is swallowed and nothing is deleted.
                        myKeyCode = 0
                    Else
                        If tlbMain.Items("Delete").Enabled Then
                            tlbMain_ButtonClick(tlbMain.Items("Delete"), New System.EventArgs())
                            myKeyCode = 0
                        End If
                    End If

                Case System.Windows.Forms.Keys.N
                    If tlbMain.Items("SelectNext").Enabled Then
                        tlbMain_ButtonClick(tlbMain.Items("SelectNext"), New System.EventArgs())
                        myKeyCode = 0
                    End If

                Case System.Windows.Forms.Keys.L
                    If tlbMain.Items("RotateL").Enabled Then
                        ' The flag is set before the click so the rotate handler can read it:
                        ' Shift alone or Control alone sets it, and any other combination clears
                        ' it.
                        If myShift = 1 Or myShift = 2 Then
                            gblnLotateSw = True
                        Else
                            gblnLotateSw = False
                        End If
                        tlbMain_ButtonClick(tlbMain.Items("RotateL"), New System.EventArgs())
                        myKeyCode = 0
                    End If

                Case System.Windows.Forms.Keys.R
                    ' Unlike L, R updates gblnLotateSw even when the RotateR button is disabled.
                    If myShift = 1 Or myShift = 2 Then
                        gblnLotateSw = True
                    Else
                        gblnLotateSw = False
                    End If
                    If tlbMain.Items("RotateR").Enabled Then
                        tlbMain_ButtonClick(tlbMain.Items("RotateR"), New System.EventArgs())
                        myKeyCode = 0
                    End If

                ' F2 is listed here but does nothing.
                Case System.Windows.Forms.Keys.F2
            End Select
        End If

        ' Undo on B works in every mode, provided the toolbar button is enabled.
        Select Case (myKeyCode)
            Case System.Windows.Forms.Keys.B
                If tlbMain.Items("Undo").Enabled Then
                    tlbMain_ButtonClick(tlbMain.Items("Undo"), New System.EventArgs())
                    myKeyCode = 0
                End If
        End Select

        ' Pressing the Shift key itself raises gblnLineSw. In mode 2 the next block clears it at
        ' once, so the flag stays set only in other modes.
        Select Case (myKeyCode)
            Case System.Windows.Forms.Keys.ShiftKey
                gblnLineSw = True

            Case Else
        End Select
        If mintCurrentMode = 2 Then
            If gblnLineSw = True Then
                gblnLineSw = False
            End If
        End If

        MyZuken = Nothing
        ' Everything from here on runs only in phases 6, 9, 12 and 13.
        If L_W.PhaseNo = 6 Or L_W.PhaseNo = 9 Or L_W.PhaseNo = 12 Or L_W.PhaseNo = 13 Then
            ' Keys.Z is 90 and myShift 2 means Control alone, so Ctrl+Z is dropped here instead of
            ' being taken as a downward move.
            If myShift = 2 And myKeyCode = 90 Then
                myKeyCode = 0
            End If

            Select Case (myKeyCode)
                ' W and NumPad8 move up, Z and NumPad2 down, A and NumPad4 left, S and NumPad6
                ' right. Up lowers lngValue2, so Y grows downward.
                Case System.Windows.Forms.Keys.A, System.Windows.Forms.Keys.S, System.Windows.Forms.Keys.W, System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.NumPad2, System.Windows.Forms.Keys.NumPad4, System.Windows.Forms.Keys.NumPad6, System.Windows.Forms.Keys.NumPad8
                    'エリア範囲選択の時の（EDI用）
                    '移動
                    If mintCurrentMode = 2 Or (mcintRangeMode = 1 And mintCurrentMode = 30) Then
                        '選択された図形（先頭）を特定
                        For Each MyZuken In mcolZukeis
                            ' The lead shape is the first selected one in collection order, and it
                            ' decides which branch below handles the move.
                            If MyZuken.blnSelect = True Then
                                Exit For
                            End If
                        Next
                        ' Any modifier picks the coarse step. The distance moved is m2b(1) *
                        ' myStep, so if m2b(1) were 2, a plain key would move 1 unit and Shift+key
                        ' 20.
                        If myShift > 0 Then
                            myStep = 10.0!
                        Else
                            myStep = 0.5!
                        End If
                        'エリア範囲選択の時の（EDI用）
                        If MyZuken.lngGroopNo = 8888 Then
                            '選択された図形（先頭）を特定
                            For Each MyZuken In mcolZukeis
                                ' For group 8888 the lead is searched again, and only a selected
                                ' shape of type 44 or 0 ends the search.
                                If MyZuken.blnSelect = True Then
                                    If MyZuken.intType = 44 Or MyZuken.intType = 0 Then
                                        Exit For
                                    End If
                                End If
                            Next
                            ' Only the axis being moved gets a value. The other axis stays at 0,
                            ' which passes the range test, so only the moving axis is checked.
                            myX1 = 0
                            myY1 = 0
                            myX2 = 0
                            myY2 = 0
                            Select Case (myKeyCode)
                                Case System.Windows.Forms.Keys.W, System.Windows.Forms.Keys.NumPad8
                                    ' For example, with lngValue2 = 100 and a step of 5, the new
                                    ' box runs from 95 down to 95 + lngValue6.
                                    myY1 = CShort(MyZuken.lngValue2 - m2b(1) * myStep)
                                    myY2 = CShort(myY1 + MyZuken.lngValue6)
                                Case System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.NumPad2
                                    myY1 = CShort(MyZuken.lngValue2 + m2b(1) * myStep)
                                    myY2 = CShort(myY1 + MyZuken.lngValue6)
                                Case System.Windows.Forms.Keys.A, System.Windows.Forms.Keys.NumPad4
                                    myX1 = CShort(MyZuken.lngValue1 - m2b(1) * myStep)
                                    myX2 = CShort(myX1 + MyZuken.lngValue5)
                                Case System.Windows.Forms.Keys.S, System.Windows.Forms.Keys.NumPad6
                                    myX1 = CShort(MyZuken.lngValue1 + m2b(1) * myStep)
                                    myX2 = CShort(myX1 + MyZuken.lngValue5)
                            End Select
                            '範囲外に達しているか
                            If (myX1 < 0 Or myY1 < 0 Or myX2 > leadMain(myZumenIdx).BitmapWidth Or myY2 > leadMain(myZumenIdx).BitmapHeight) Then
                                leadMain(myZumenIdx).ForceRepaint()
                                Exit Select
                            End If
                            ' myDx and myDy carry the same signed distance as the box test above,
                            ' for example -5 for one step up at a step of 5.
                            myDx = 0
                            myDy = 0
                            Select Case (myKeyCode)
                                Case System.Windows.Forms.Keys.W, System.Windows.Forms.Keys.NumPad8
                                    myDx = CInt(0)
                                    myDy = CInt((0 - m2b(1)) * myStep)
                                Case System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.NumPad2
                                    myDx = CInt(0)
                                    myDy = CInt(m2b(1) * myStep)
                                Case System.Windows.Forms.Keys.A, System.Windows.Forms.Keys.NumPad4
                                    myDx = CInt((0 - m2b(1)) * myStep)
                                    myDy = CInt(0)
                                Case System.Windows.Forms.Keys.S, System.Windows.Forms.Keys.NumPad6
                                    myDx = CInt(m2b(1) * myStep)
                                    myDy = CInt(0)
                            End Select
                            ' The group move is left to Move_8888. The previous-position fields
                            ' are then reset to -99999 before the repaint and before the key is
                            ' consumed.
                            Call Move_8888(myDx, myDy)
                            mlngBeforeX = -99999
                            mlngBeforeY = -99999
                            leadMain(myZumenIdx).ForceRepaint()
                            myKeyCode = 0
                            Exit Select
                        End If

                        ' The listed types are moved by their anchor in lngValue1 and lngValue2.
                        ' Types 17 and 25 move two points together. Any other type consumes the
                        ' key without moving.
                        Select Case MyZuken.intType
                            Case 0, 2 To 12, 14 To 16, 18 To 22, 26 To 42, 47 To 51, 54 To 63
                                Select Case (myKeyCode)
                                    Case System.Windows.Forms.Keys.W, System.Windows.Forms.Keys.NumPad8
                                        MyZuken.lngValue2 = MyZuken.lngValue2 - m2b(1) * myStep
                                    Case System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.NumPad2
                                        MyZuken.lngValue2 = MyZuken.lngValue2 + m2b(1) * myStep
                                    Case System.Windows.Forms.Keys.A, System.Windows.Forms.Keys.NumPad4
                                        MyZuken.lngValue1 = MyZuken.lngValue1 - m2b(1) * myStep
                                    Case System.Windows.Forms.Keys.S, System.Windows.Forms.Keys.NumPad6
                                        MyZuken.lngValue1 = MyZuken.lngValue1 + m2b(1) * myStep
                                End Select
                                ' A move past an edge is undone by stepping back, not by clamping
                                ' to the edge. For example, lngValue1 = 3 with a step of 5 gives
                                ' -2, which goes back to 3, so the shape stays where it was.
                                If MyZuken.lngValue1 < 0 Then    '枠の範囲内か？
                                    MyZuken.lngValue1 = MyZuken.lngValue1 + m2b(1) * myStep
                                End If
                                If MyZuken.lngValue2 < 0 Then    '枠の範囲内か？
                                    MyZuken.lngValue2 = MyZuken.lngValue2 + m2b(1) * myStep
                                    If MyZuken.intType = 43 Then
                                        MyZuken.lngValue4 = MyZuken.lngValue4 + m2b(1) * myStep
                                        MyZuken.lngValue6 = MyZuken.lngValue6 + m2b(1) * myStep
                                    End If
                                End If
                                If MyZuken.lngValue1 > leadMain(L_W.ZumenID - 1).BitmapWidth Then
                                    MyZuken.lngValue1 = MyZuken.lngValue1 - m2b(1) * myStep
                                    If MyZuken.intType = 43 Then
                                        MyZuken.lngValue3 = MyZuken.lngValue3 - m2b(1) * myStep
                                        MyZuken.lngValue5 = MyZuken.lngValue5 - m2b(1) * myStep
                                    End If
                                End If
                                If MyZuken.lngValue2 > leadMain(L_W.ZumenID - 1).BitmapHeight Then
                                    MyZuken.lngValue2 = MyZuken.lngValue2 - m2b(1) * myStep
                                    If MyZuken.intType = 43 Then
                                        MyZuken.lngValue4 = MyZuken.lngValue4 - m2b(1) * myStep
                                        MyZuken.lngValue6 = MyZuken.lngValue6 - m2b(1) * myStep
                                    End If
                                End If

                                'base判定
                                If BaseLine.SW = 1 Then  'ベースセット判定
                                    If BaseLine.ZumenID = L_W.ZumenID Then
                                        ReDim ss(-1)
                                        ' strStrings is split on commas and field 6 is compared
                                        ' with BaseLine.BuzaiID, so the string needs at least
                                        ' seven fields or ss(6) fails.
                                        idx = SplitStringByDelimiter(MyZuken.strStrings, ss, ",")
                                        If CIntSafty(ss(6)) = BaseLine.BuzaiID Then
                                            BaseLine.Base_X = MyZuken.lngValue1
                                            BaseLine.Base_Y = MyZuken.lngValue2
                                        Else
                                            ' Each axis snaps on its own. For example, a
                                            ' difference of 4 with L_W.Ratio 2 gives 8, which is
                                            ' under 10, so that coordinate is set to the base
                                            ' value.
                                            If (Math.Abs(MyZuken.lngValue1 - BaseLine.Base_X) * L_W.Ratio) < 10.0 Then
                                                MyZuken.lngValue1 = BaseLine.Base_X
                                            End If
                                            If (Math.Abs(MyZuken.lngValue2 - BaseLine.Base_Y) * L_W.Ratio) < 10.0 Then
                                                MyZuken.lngValue2 = BaseLine.Base_Y
                                            End If
                                        End If
                                    End If
                                End If
                                ' The lead shape is kept so the loop below moves the other
                                ' selected shapes once. Only the lead itself is left out of that
                                ' loop.
                                LenPos = MyZuken.intType
                                ZK = MyZuken
                                MyZuken = Nothing
                                '選択された図形すべてを移動
                                For Each MyZuken In mcolZukeis
                                    If MyZuken.blnSelect = True Then
                                        If Not MyZuken Is ZK Then
                                            Select Case (myKeyCode)
                                                Case System.Windows.Forms.Keys.W, System.Windows.Forms.Keys.NumPad8
                                                    MyZuken.lngValue2 = MyZuken.lngValue2 - m2b(1) * myStep
                                                    If MyZuken.intType = 43 Then
                                                        MyZuken.lngValue4 = MyZuken.lngValue4 - m2b(1) * myStep
                                                        MyZuken.lngValue6 = MyZuken.lngValue6 - m2b(1) * myStep
                                                    End If
                                                Case System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.NumPad2
                                                    MyZuken.lngValue2 = MyZuken.lngValue2 + m2b(1) * myStep
                                                    If MyZuken.intType = 43 Then
                                                        MyZuken.lngValue4 = MyZuken.lngValue4 + m2b(1) * myStep
                                                        MyZuken.lngValue6 = MyZuken.lngValue6 + m2b(1) * myStep
                                                    End If
                                                Case System.Windows.Forms.Keys.A, System.Windows.Forms.Keys.NumPad4
                                                    MyZuken.lngValue1 = MyZuken.lngValue1 - m2b(1) * myStep
                                                    If MyZuken.intType = 43 Then
                                                        MyZuken.lngValue3 = MyZuken.lngValue3 - m2b(1) * myStep
                                                        MyZuken.lngValue5 = MyZuken.lngValue5 - m2b(1) * myStep
                                                    End If
                                                Case System.Windows.Forms.Keys.S, System.Windows.Forms.Keys.NumPad6
                                                    MyZuken.lngValue1 = MyZuken.lngValue1 + m2b(1) * myStep
                                                    If MyZuken.intType = 43 Then
                                                        MyZuken.lngValue3 = MyZuken.lngValue3 + m2b(1) * myStep
                                                        MyZuken.lngValue5 = MyZuken.lngValue5 + m2b(1) * myStep
                                                    End If
                                            End Select
                                            ' Undoing a move for type 43 puts back the matching
                                            ' second-point values as well, so both ends of the
                                            ' shape stay consistent.
                                            If MyZuken.lngValue1 < 0 Then
                                                MyZuken.lngValue1 = MyZuken.lngValue1 + m2b(1) * myStep
                                                If MyZuken.intType = 43 Then
                                                    MyZuken.lngValue3 = MyZuken.lngValue3 + m2b(1) * myStep
                                                    MyZuken.lngValue5 = MyZuken.lngValue5 + m2b(1) * myStep
                                                End If
                                            End If
                                            If MyZuken.lngValue2 < 0 Then
                                                MyZuken.lngValue2 = MyZuken.lngValue2 + m2b(1) * myStep
                                                If MyZuken.intType = 43 Then
                                                    MyZuken.lngValue4 = MyZuken.lngValue4 + m2b(1) * myStep
                                                    MyZuken.lngValue6 = MyZuken.lngValue6 + m2b(1) * myStep
                                                End If
                                            End If
                                            If MyZuken.lngValue1 > leadMain(L_W.ZumenID - 1).BitmapWidth Then
                                                MyZuken.lngValue1 = MyZuken.lngValue1 - m2b(1) * myStep
                                                If MyZuken.intType = 43 Then
                                                    MyZuken.lngValue3 = MyZuken.lngValue3 - m2b(1) * myStep
                                                    MyZuken.lngValue5 = MyZuken.lngValue5 - m2b(1) * myStep
                                                End If
                                            End If
                                            If MyZuken.lngValue2 > leadMain(L_W.ZumenID - 1).BitmapHeight Then
                                                MyZuken.lngValue2 = MyZuken.lngValue2 - m2b(1) * myStep
                                                If MyZuken.intType = 43 Then
                                                    MyZuken.lngValue4 = MyZuken.lngValue4 - m2b(1) * myStep
                                                    MyZuken.lngValue6 = MyZuken.lngValue6 - m2b(1) * myStep
                                                End If
                                            End If
                                            MyZuken = Nothing
                                        End If
                                    End If
                                Next
                                ' The grid sync below works from the lead shape. It is found again
                                ' because the loop above reused MyZuken.
                                ReDim ss(-1)
                                idx3 = -1
                                leadMain(myZumenIdx).ForceRepaint()
                                '選択された図形（先頭）を特定
                                For Each MyZuken In mcolZukeis
                                    If MyZuken.blnSelect = True Then
                                        Exit For
                                    End If
                                Next
                                ' Field 6 of the lead shape is the key looked up in flexPoint.
                                idx = SplitStringByDelimiter(MyZuken.strStrings, ss, ",")
                                myFromNo = CIntSafty(ss(6)) 'Fromのバーコード文字列
                                ' The FindRow arguments are: search from row 1 in column 0, ignore
                                ' case, match the whole cell, and do not wrap. A result of 0 or -1
                                ' skips the sync.
                                idx3 = flexPoint.FindRow(CStr(myFromNo), 1, 0, False, True, False)
                                If idx3 > 0 Then
                                    kk = idx3
                                    ' RAPointWork entries 0 to 20 are written to consecutive rows
                                    ' starting at the found row. An entry whose X is 0 is skipped
                                    ' and does not use up a row.
                                    For ii = 0 To 20
                                        If MyZuken.RAPointWork(ii).X <> 0 Then
                                            flexPoint.Item(kk, 3) = MyZuken.RAPointWork(ii).X
                                            flexPoint.Item(kk, 4) = MyZuken.RAPointWork(ii).Y
                                            ' A row marked "R" names a partner row through columns
                                            ' 7 and 8, which must match that row's columns 0 and
                                            ' 1. The partner gets the same new point, and its old
                                            ' coordinates in c and d are used to find the shape
                                            ' endpoint to move.
                                            If flexPoint.Item(kk, 9) = "R" Then
                                                a = flexPoint.Item(kk, 7)
                                                b = flexPoint.Item(kk, 8)
                                                For idxSet = 1 To flexPoint.Rows.Count - 1
                                                    If flexPoint.Item(idxSet, 0) = a And flexPoint.Item(idxSet, 1) = b Then
                                                        c = flexPoint.Item(idxSet, 3)
                                                        d = flexPoint.Item(idxSet, 4)
                                                        flexPoint.Item(idxSet, 3) = MyZuken.RAPointWork(ii).X
                                                        flexPoint.Item(idxSet, 4) = MyZuken.RAPointWork(ii).Y
                                                        ' ZK is reused here to scan the type-43 shapes whose
                                                        ' field 6 equals a. The first endpoint, in
                                                        ' lngValue1/2 or lngValue3/4, that still holds the
                                                        ' old c and d is moved to the new point.
                                                        For Each ZK In mcolZukeis
                                                            If ZK.intType = 43 Then
                                                                idx = SplitStringByDelimiter(ZK.strStrings, ss, ",")
                                                                myFromNo = CIntSafty(ss(6))
                                                                If CDbl(ss(6)) = a Then
                                                                    If c = ZK.lngValue1 And d = ZK.lngValue2 Then
                                                                        ZK.lngValue1 = MyZuken.RAPointWork(ii).X
                                                                        ZK.lngValue2 = MyZuken.RAPointWork(ii).Y
                                                                        Exit For
                                                                    ElseIf c = ZK.lngValue3 And d = ZK.lngValue4 Then
                                                                        ZK.lngValue3 = MyZuken.RAPointWork(ii).X
                                                                        ZK.lngValue4 = MyZuken.RAPointWork(ii).Y
                                                                        Exit For
                                                                    End If

                                                                End If
                                                            End If
                                                        Next
                                                        ' Only the first partner row that matches is
                                                        ' updated.
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                            kk = kk + 1
                                            ' When the next row would fall past the end, the grid
                                            ' grows by one row so that the next point has a place
                                            ' to go.
                                            If kk = flexPoint.Rows.Count Then
                                                flexPoint.Rows.Count += 1
                                            End If
                                        End If
                                    Next
                                End If
                                myKeyCode = 0
                                Exit Select


                            '角度
                            Case 17, 25
                                ' Both points shift together. If either one would leave the
                                ' bitmap, both are put back, which keeps the segment's length and
                                ' direction.
                                Select Case (myKeyCode)
                                    Case System.Windows.Forms.Keys.W, System.Windows.Forms.Keys.NumPad8
                                        MyZuken.lngValue2 = MyZuken.lngValue2 - m2b(1) * myStep
                                        MyZuken.lngValue4 = MyZuken.lngValue4 - m2b(1) * myStep
                                        If MyZuken.lngValue2 < 0 Or MyZuken.lngValue4 < 0 Then
                                            MyZuken.lngValue2 = MyZuken.lngValue2 + m2b(1) * myStep
                                            MyZuken.lngValue4 = MyZuken.lngValue4 + m2b(1) * myStep
                                        End If
                                    Case System.Windows.Forms.Keys.Z, System.Windows.Forms.Keys.NumPad2
                                        MyZuken.lngValue2 = MyZuken.lngValue2 + m2b(1) * myStep
                                        MyZuken.lngValue4 = MyZuken.lngValue4 + m2b(1) * myStep
                                        If MyZuken.lngValue2 > leadMain(L_W.ZumenID - 1).BitmapHeight Or MyZuken.lngValue4 > leadMain(L_W.ZumenID - 1).BitmapHeight Then
                                            MyZuken.lngValue2 = MyZuken.lngValue2 - m2b(1) * myStep
                                            MyZuken.lngValue4 = MyZuken.lngValue4 - m2b(1) * myStep
                                        End If
                                    Case System.Windows.Forms.Keys.A, System.Windows.Forms.Keys.NumPad4
                                        MyZuken.lngValue1 = MyZuken.lngValue1 - m2b(1) * myStep
                                        MyZuken.lngValue3 = MyZuken.lngValue3 - m2b(1) * myStep
                                        If MyZuken.lngValue1 < 0 Or MyZuken.lngValue3 < 0 Then
                                            MyZuken.lngValue1 = MyZuken.lngValue1 + m2b(1) * myStep
                                            MyZuken.lngValue3 = MyZuken.lngValue3 + m2b(1) * myStep
                                        End If
                                    Case System.Windows.Forms.Keys.S, System.Windows.Forms.Keys.NumPad6
                                        MyZuken.lngValue1 = MyZuken.lngValue1 + m2b(1) * myStep
                                        MyZuken.lngValue3 = MyZuken.lngValue3 + m2b(1) * myStep
                                        If MyZuken.lngValue1 > leadMain(L_W.ZumenID - 1).BitmapWidth Or MyZuken.lngValue3 > leadMain(L_W.ZumenID - 1).BitmapWidth Then
                                            MyZuken.lngValue1 = MyZuken.lngValue1 - m2b(1) * myStep
                                            MyZuken.lngValue3 = MyZuken.lngValue3 - m2b(1) * myStep
                                        End If
                                End Select
                                MyZuken = Nothing
                                myKeyCode = 0
                                Exit Select
                            ' Types not handled above stay where they are, but the key is still
                            ' consumed.
                            Case Else
                                MyZuken = Nothing
                                myKeyCode = 0
                        End Select
                        ' The repaint shows the moved shapes. The group-8888 branch repaints by
                        ' itself because it leaves the Select before this line.
                        leadMain(myZumenIdx).ForceRepaint()
                    End If            'If mintCurrentMode

                Case System.Windows.Forms.Keys.I
                    If mintCurrentMode = 2 Then
                        MenuProperty_Click(MenuProperty, New System.EventArgs())
                        myKeyCode = 0
                    End If
                ' K runs the symbol-position menu action in mode 2.
                Case System.Windows.Forms.Keys.K
                    If mintCurrentMode = 2 Then
                        MenuKigouPos_Click(MenuKigouPos, New System.EventArgs())
                        myKeyCode = 0
                    End If
                ' G toggles the base line, depending on whether one is already set and on which
                ' shape is selected.
                Case System.Windows.Forms.Keys.G
                    ReDim ss(-1)
                    idx = 0
                    If BaseLine.SW = 1 Then
                        If mintCurrentMode = 2 Then
                            '選択された図形（先頭）を特定
                            For Each MyZuken In mcolZukeis
                                If MyZuken.blnSelect = True Then
                                    Exit For
                                End If
                            Next
                            idx = SplitStringByDelimiter(MyZuken.strStrings, ss, ",")
                            ' chkBaseLineEnable returning 1 marks the selected shape as one that
                            ' can carry a base line.
                            Basekeisou = chkBaseLineEnable(MyZuken)
                            MyZuken = Nothing
                            If Basekeisou = 1 Then  'ベース設置可能な図形か
                                ' Pressing G on the shape that is already the base turns the base
                                ' off. On any other eligible shape it calls MenuBaseLine_Click.
                                If BaseLine.BuzaiID = CIntSafty(ss(6)) Then
                                    stbMainCmdBaseOFF_Click(stbMainCmdBaseOFF, New System.EventArgs())
                                    myKeyCode = 0
                                Else
                                    MenuBaseLine_Click(MenuBaseLine, New System.EventArgs())
                                    myKeyCode = 0
                                End If
                            Else
                                ' An ineligible shape while a base is active does nothing, and the
                                ' key is not consumed.
                                If stbMain.Items(3).Visible = True Then
                                End If
                            End If
                        Else
                            ' Outside mode 2, the base is turned off only while status item 3 is
                            ' visible.
                            If stbMain.Items(3).Visible = True Then
                                stbMainCmdBaseOFF_Click(stbMainCmdBaseOFF, New System.EventArgs())
                                myKeyCode = 0
                            End If
                        End If
                    Else
                        If mintCurrentMode = 2 Then
                            '選択された図形（先頭）を特定
                            For Each MyZuken In mcolZukeis
                                If MyZuken.blnSelect = True Then
                                    Exit For
                                End If
                            Next
                            ' With no base set, an eligible selected shape starts one. Field 6 is
                            ' not needed in this case.
                            Basekeisou = chkBaseLineEnable(MyZuken)
                            MyZuken = Nothing
                            If Basekeisou = 1 Then  'ベース設置可能な図形か
                                MenuBaseLine_Click(MenuBaseLine, New System.EventArgs())
                                myKeyCode = 0
                            End If
                        End If
                    End If
                ' T starts copy mode. It follows the same pattern as G, using gintCopyBuzaiID,
                ' chkCopyEnable and status item 8.
                Case System.Windows.Forms.Keys.T
                    'Vキーは貼付キーに使用
                    ReDim ssSet(-1)
                    idxSet = 0
                    If gintCopyBuzaiID > 0 Then
                        If mintCurrentMode = 2 Then
                            '選択された図形（先頭）を特定
                            For Each ZK In mcolZukeis
                                If ZK.blnSelect = True Then
                                    Exit For
                                End If
                            Next
                            idxSet = SplitStringByDelimiter(ZK.strStrings, ssSet, ",")
                            ZKssU2 = chkCopyEnable(ZK)
                            ZK = Nothing
                            ' Selecting the current copy source again does nothing. Another
                            ' eligible shape calls MenuCopy_Click.
                            If gintCopyBuzaiID = CIntSafty(ssSet(6)) Then
                            ElseIf ZKssU2 = 1 Then  'Copy設置可能な図形か
                                MenuCopy_Click(MenuCopy, New System.EventArgs())
                                myKeyCode = 0
                            Else
                                If stbMain.Items(8).Visible = True Then
                                End If
                            End If
                        Else
                            ' Outside mode 2, copy mode is cancelled only while status item 8 is
                            ' visible.
                            If stbMain.Items(8).Visible = True Then
                                stbMainCmdKaizyo_Click(stbMainCmdKaizyo, New System.EventArgs())
                                myKeyCode = 0
                            End If
                        End If
                    Else
                        If mintCurrentMode = 2 Then
                            '選択された図形（先頭）を特定
                            For Each ZK In mcolZukeis
                                If ZK.blnSelect = True Then
                                    Exit For
                                End If
                            Next
                            ZKssU2 = chkCopyEnable(ZK)
                            ZK = Nothing
                            If ZKssU2 = 1 Then  'Copy設置可能な図形か
                                MenuCopy_Click(MenuCopy, New System.EventArgs())
                                myKeyCode = 0
                            End If
                        End If
                    End If

                    'movebase.... 仮登録
                Case System.Windows.Forms.Keys.M
                    ' M runs the move menu action in mode 2.
                    If mintCurrentMode = 2 Then
                        MenuMove_Click(MenuMove, New System.EventArgs())
                        myKeyCode = 0
                    End If


                ' The line flag is cleared before drawing starts. The key code is not zeroed, but
                ' nothing after this reads it.
                Case System.Windows.Forms.Keys.D
                    If gblnLineSw Then
                        gblnLineSw = False
                    End If
                    cmdDraw_Click(cmdDraw, New System.EventArgs())

                Case Else
            End Select
        End If

    End Sub
#End Region

End Class
