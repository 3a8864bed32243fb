' Switches the drawing editor to a new mode and updates the active tab's image control and the
' main toolbar to match. mintCurrentMode still holds the previous mode until the last step, so the
' early blocks can undo state left by that mode: the label-paste button highlight from mode 6, and
' the selection and temporary range grouping from mode 2. Rubber-band dragging and the mouse
' pointer follow the new mode. The toolbar edit buttons are all disabled, then enabled again from
' the selected shape's intType when the new mode is 2.
Option Strict Off
Option Explicit On
Imports EFanPlanPh09.clsFanDB

Imports C1.Win.C1FlexGrid
Imports AxTalsaZa
Partial Module basZumen
    '2.07追加

    Public Sub ChangeMode(ByRef intMode As Short)
        Dim clsZukei As Zukei = Nothing
        Dim c As Zukei
        Dim i As Short
        Dim leadMain As AxLEAD
        Dim tlbMain As ToolStrip

        i = frmMain.TabControl.SelectedIndex

        ' With no tab selected there is no image control to configure, so nothing changes, not
        ' even the stored mode.
        If i = -1 Then Exit Sub

        leadMain = frmMain.leadMain(i)

        ' mintCurrentMode is still the mode being left, so the lime highlight set for mode 6
        ' further down is cleared here.
        If mintCurrentMode = 6 Then

            frmMain.cmdLabelPaste_0.BackColor = System.Drawing.Color.Gainsboro

        End If

        If mintCurrentMode = 2 Then
            ' Only a change to a mode below 30 drops the selection, so going from mode 2 to mode
            ' 63 keeps it while going to mode 3 clears it.
            If intMode < 30 Then
                ' Only the first selected shape found is cleared; the loop stops there.
                For Each c In mcolZukeis

                    If c.blnSelect Then
                        c.blnSelect = False
                        Exit For

                    End If

                Next

                clsZukei = Nothing

                ' Range mode 1 leaves temporary shapes and a temporary group number 8888 in the
                ' collection, and they must be cleaned up before another mode starts.
                If mcintRangeMode = 1 Then
                    Dim j As Short

                    j = 0
                    Dim intMAX As Short
                    intMAX = mcolZukeis.Count

                    ' The loop runs from Count down to 1 so that removing an item does not shift
                    ' the indexes still to be visited. With three shapes and item 2 removed, items
                    ' 3 and 1 are still both checked.
                    For j = intMAX To 1 Step -1

                        clsZukei = mcolZukeis.Item(j)

                        ' Shapes of type 44, and type 0 shapes tagged with group 8888, are removed
                        ' outright. All other shapes are kept, deselected and released from group
                        ' 8888.
                        If clsZukei.intType = 44 Then
                            mcolZukeis.Remove(j)
                            clsZukei = Nothing

                        ElseIf clsZukei.intType = 0 And clsZukei.lngGroopNo = 8888 Then
                            mcolZukeis.Remove(j)
                            clsZukei = Nothing

                        Else
                            If clsZukei.blnSelect = True Then
                                clsZukei.blnSelect = False
                            End If

                            If clsZukei.lngGroopNo = 8888 Then
                                'グルーピングのための一時的なグルーピングフラグ
                                'はずしておく
                                clsZukei.lngGroopNo = 0
                            End If
                        End If

                        clsZukei = Nothing
                    Next

                    ' The range state is reset so that the next exit from mode 2 does not repeat
                    ' the cleanup.
                    mcintRangeMode = 0

                End If


            End If

        End If

        ' The control draws its own rubber band only in modes 3, 4, 5 and 63.
        If intMode = 3 Or intMode = 4 Or intMode = 5 Or intMode = 63 Then
            leadMain.AutoRubberBand = True
        Else
            leadMain.AutoRubberBand = False
        End If

        'マウスポインタの形状処理
        Select Case intMode
            ' Mode 1 gets pointer 99, and the listed ranges get pointers 2 or 15.
            Case 1
                leadMain.MousePointer = 99

            Case 3 To 29, 63, 65, 69, 70
                leadMain.MousePointer = 2

            Case 30, 31, 40, 41, 47, 50, 55
                leadMain.MousePointer = 15

            ' For these modes the pointer is left as it was, because this case sets nothing. Any
            ' mode not listed falls to pointer 0.
            Case 32 To 39, 42 To 46, 48, 49, 51 To 54, 56 To 58, 67, 68, 71 To 73

            Case Else
                leadMain.MousePointer = 0
        End Select

        ' Entering mode 6 lights the label-paste button; the check near the top turns it back to
        ' gray when mode 6 is left.
        If intMode = 6 Then

            frmMain.cmdLabelPaste_0.BackColor = System.Drawing.Color.Lime

        End If

        'ツールバーボタン、メニューの活性非活性状態
        tlbMain = frmMain.tlbMain
        ' Every edit button starts disabled, so that only the rules below, which apply in mode 2,
        ' can turn them back on.
        tlbMain.Items("SelectNext").Enabled = False
        tlbMain.Items("Copy").Enabled = False
        tlbMain.Items("Paste").Enabled = False
        tlbMain.Items("Delete").Enabled = False
        tlbMain.Items("RotateL").Enabled = False
        tlbMain.Items("RotateL45").Enabled = False
        tlbMain.Items("RotateR45").Enabled = False
        tlbMain.Items("RotateR").Enabled = False
        tlbMain.Items("TextEdit").Enabled = False


        '選択されている間数char判定300リメーク
        If intMode = 2 Then

            tlbMain.Items("SelectNext").Enabled = True

            ' The checks below read clsZukei, so this loop is expected to stop on a selected shape
            ' when mode 2 is entered.
            For Each clsZukei In mcolZukeis

                If clsZukei.blnSelect = True Then
                    Exit For
                End If

            Next

            '参考図形でなければ
            If clsZukei.intType <> 4 Then
                ' Every intType except 4 can be deleted.
                tlbMain.Items("Delete").Enabled = True
            End If

            ' These types get all four rotate buttons. The separate checks that follow add more
            ' types to the same rule.
            If clsZukei.intType = 5 _
            Or clsZukei.intType = 6 _
            Or clsZukei.intType = 7 _
            Or clsZukei.intType = 8 _
            Or clsZukei.intType = 9 _
            Or clsZukei.intType = 10 _
            Or clsZukei.intType = 11 _
            Or clsZukei.intType = 12 _
            Or clsZukei.intType = 13 _
            Or clsZukei.intType = 14 _
            Or clsZukei.intType = 15 _
            Or clsZukei.intType = 16 _
            Or clsZukei.intType = 27 _
            Or clsZukei.intType = 28 _
            Or clsZukei.intType = 42 _
            Or clsZukei.intType = 29 _
            Or clsZukei.intType = 30 _
            Or clsZukei.intType = 31 _
            Or clsZukei.intType = 32 _
            Or clsZukei.intType = 54 _
            Or clsZukei.intType = 48 _
            Or clsZukei.intType = 36 _
            Or clsZukei.intType = 37 _
            Or clsZukei.intType = 33 _
            Or clsZukei.intType = 21 _
            Or clsZukei.intType = 22 Then

                tlbMain.Items("RotateL").Enabled = True
                tlbMain.Items("RotateL45").Enabled = True
                tlbMain.Items("RotateR45").Enabled = True
                tlbMain.Items("RotateR").Enabled = True
            End If

            If clsZukei.intType = 23 Then
                tlbMain.Items("RotateL").Enabled = True
                tlbMain.Items("RotateL45").Enabled = True
                tlbMain.Items("RotateR45").Enabled = True
                tlbMain.Items("RotateR").Enabled = True
            End If

            If clsZukei.intType = 51 Then
                tlbMain.Items("RotateL").Enabled = True
                tlbMain.Items("RotateL45").Enabled = True
                tlbMain.Items("RotateR45").Enabled = True
                tlbMain.Items("RotateR").Enabled = True
            End If

            ' Types 49 and 62 allow only the 45-degree rotations; their 90-degree buttons stay
            ' off.
            If clsZukei.intType = 49 Then
                tlbMain.Items("RotateL").Enabled = False

                tlbMain.Items("RotateL45").Enabled = True
                tlbMain.Items("RotateR45").Enabled = True
                tlbMain.Items("RotateR").Enabled = False

            End If
            If clsZukei.intType = 50 Then
                tlbMain.Items("RotateL").Enabled = True
                tlbMain.Items("RotateL45").Enabled = True
                tlbMain.Items("RotateR45").Enabled = True
                tlbMain.Items("RotateR").Enabled = True
            End If
            If clsZukei.intType = 38 Or clsZukei.intType = 39 Or clsZukei.intType = 40 Or clsZukei.intType = 41 Then
                tlbMain.Items("RotateL").Enabled = True
                tlbMain.Items("RotateL45").Enabled = True
                tlbMain.Items("RotateR45").Enabled = True
                tlbMain.Items("RotateR").Enabled = True
            End If
            If clsZukei.intType = 55 Or clsZukei.intType = 56 Then
                tlbMain.Items("RotateL").Enabled = True
                tlbMain.Items("RotateL45").Enabled = True
                tlbMain.Items("RotateR45").Enabled = True
                tlbMain.Items("RotateR").Enabled = True
            End If
            If clsZukei.intType = 57 Then
                tlbMain.Items("RotateL").Enabled = True
                tlbMain.Items("RotateL45").Enabled = True
                tlbMain.Items("RotateR45").Enabled = True
                tlbMain.Items("RotateR").Enabled = True
            End If
            If clsZukei.intType = 58 Then
                tlbMain.Items("RotateL").Enabled = True
                tlbMain.Items("RotateL45").Enabled = True
                tlbMain.Items("RotateR45").Enabled = True
                tlbMain.Items("RotateR").Enabled = True
            End If
            If clsZukei.intType = 59 Then
                tlbMain.Items("RotateL").Enabled = True
                tlbMain.Items("RotateL45").Enabled = True
                tlbMain.Items("RotateR45").Enabled = True
                tlbMain.Items("RotateR").Enabled = True
            End If
            If clsZukei.intType = 60 Then
                tlbMain.Items("RotateL").Enabled = True
                tlbMain.Items("RotateL45").Enabled = True
                tlbMain.Items("RotateR45").Enabled = True
                tlbMain.Items("RotateR").Enabled = True
            End If
            If clsZukei.intType = 61 Then
                tlbMain.Items("RotateL").Enabled = True
                tlbMain.Items("RotateL45").Enabled = True
                tlbMain.Items("RotateR45").Enabled = True
                tlbMain.Items("RotateR").Enabled = True
            End If
            If clsZukei.intType = 63 Then
                tlbMain.Items("RotateL").Enabled = True
                tlbMain.Items("RotateL45").Enabled = True
                tlbMain.Items("RotateR45").Enabled = True
                tlbMain.Items("RotateR").Enabled = True
            End If
            If clsZukei.intType = 62 Then
                tlbMain.Items("RotateL").Enabled = False
                tlbMain.Items("RotateL45").Enabled = True
                tlbMain.Items("RotateR45").Enabled = True
                tlbMain.Items("RotateR").Enabled = False
            End If
            ' Types 17 and 26 are the only ones that enable TextEdit.
            If clsZukei.intType = 17 Or clsZukei.intType = 26 Then
                tlbMain.Items("TextEdit").Enabled = True
            End If
            ' Copy depends on the phase as well as the shape: only phase 12 or 13, and never for
            ' type 4.
            If (L_W.PhaseNo = 12 Or L_W.PhaseNo = 13) And clsZukei.intType <> 4 Then
                tlbMain.Items("Copy").Enabled = True
            End If

            '241のメニューの判定をかく
            If clsZukei.lngRoomID = 0 Then
            Else
                ' A shape tied to a room, for which chkZumenArea_ON returns 1 or 2, gets all
                ' rotations and loses Copy. Because this runs last, it overrides the earlier
                ' rules, for example turning the 90-degree buttons back on for type 49.
                If chkZumenArea_ON(clsZukei.intType) = 1 Or chkZumenArea_ON(clsZukei.intType) = 2 Then
                    tlbMain.Items("RotateL").Enabled = True
                    tlbMain.Items("RotateL45").Enabled = True
                    tlbMain.Items("RotateR45").Enabled = True
                    tlbMain.Items("RotateR").Enabled = True
                    tlbMain.Items("Copy").Enabled = False
                End If

            End If


        End If

        ' Paste depends only on whether something is held in mzukeiClipboard, so it can be enabled
        ' in any mode.
        If Not (mzukeiClipboard Is Nothing) Then
            tlbMain.Items("Paste").Enabled = True

        End If


        ' The new mode is stored only at the end, because every earlier check on mintCurrentMode
        ' needs the previous mode.
        mintCurrentMode = intMode
    End Sub
End Module
