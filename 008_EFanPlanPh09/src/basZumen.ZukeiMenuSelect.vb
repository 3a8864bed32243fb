' Handles a toolbar button click on the drawing screen by choosing an action from the button's
' Name and applying it to the image control of the selected tab. When the range mode flag is 1, a
' first pass stops most editing and drawing buttons before anything runs. Buttons that change
' existing figures take an undo snapshot with UndoFileSet before editing, and the Undo button
' restores it with UndoFileGet. Buttons that start drawing only switch the mode through
' ChangeMode. Select and zoom keep two toolbar items, found by index, checked in turn.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Partial Module basZumen



    Public Sub ZukeiMenuSelect(ByVal Button As System.Windows.Forms.ToolStripButton)

        Dim AxLEAD1 As AxTalsaZa.AxLEAD
        Dim intNowView As Short
        ' The control is looked up by the selected tab index, so every repaint below affects only
        ' the tab currently shown.
        AxLEAD1 = frmMain.leadMain(CShort(frmMain.TabControl.SelectedIndex))

        ' In range mode, names with an empty case, and names not listed here such as Undo,
        ' Ventilation0U, Bezier3 and AreaBox, fall through to the second Select. Cases ending in
        ' Exit Sub do nothing at all.
        If mcintRangeMode = 1 Then
            '図形選択ｸﾘｯｸ時
            Select Case Button.Name

                Case "AlignSource"

                Case "AlignAll"

                Case "AlignWidth"

                Case "ToolStripButton0"

                Case "SelectNow"

                Case "Zoom"

                Case "SelectNext"
                    Exit Sub
                Case "Copy"
                    Exit Sub
                Case "Paste"
                    Exit Sub
                Case "Delete"
                    ' lngCount starts at 0. Delete is refused only when the first selected figure
                    ' found has group number 500; with no selection, or another group, deletion
                    ' goes ahead.
                    Dim lngCount As Short
                    Dim objZukei As Zukei
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect = True Then
                            If objZukei.lngGroopNo = 500 Then
                                lngCount = 1
                            End If
                            ' The loop stops at the first selected figure, so later selected
                            ' figures are never checked for group 500.
                            Exit For
                        End If
                    Next
                    If lngCount = 1 Then
                        Exit Sub
                    Else
                    End If
                Case "RotateL"
                    Exit Sub
                Case "RotateL45"
                    Exit Sub
                Case "RotateR"
                    Exit Sub
                Case "RotateR45"
                    Exit Sub
                Case "TextEdit"
                    Exit Sub
                Case "SymbolFan"
                    Exit Sub
                Case "SymbolFan2"
                    Exit Sub
                Case "SymbolFan3"
                    Exit Sub
                Case "SymbolFan4"
                    Exit Sub
                Case "SymbolFan5"
                    Exit Sub
                Case "SymbolFan6"
                    Exit Sub
                Case "SymbolFan7"
                    Exit Sub
                Case "SymbolFan8"
                    Exit Sub
                Case "Ventilation0"
                    Exit Sub
                Case "Ventilation1"
                    Exit Sub
                Case "Ventilation2"
                    Exit Sub
                Case "Box"
                    Exit Sub
                Case "Box2"
                    Exit Sub
                Case "Box3"
                    Exit Sub
                Case "Line"
                    Exit Sub
                Case "Arrow"
                    Exit Sub
                Case "FatLine"
                    Exit Sub
                Case "FatLine2"
                    Exit Sub
                Case "Bezier"
                    Exit Sub
                Case "Bezier2"
                    Exit Sub
                Case "EditText"
                    Exit Sub
            End Select

        End If
        ' Toolbar items 4 and 3 work as a pair: SelectNow unchecks 4 and checks 3, and Zoom does
        ' the reverse.
        intNowView = 4
        Select Case Button.Name
            Case "AlignSource"
                ' ZoomAlign receives the button itself and decides the alignment from it. The
                ' control is repainted afterwards to show the result.
                ZoomAlign(Button)
                AxLEAD1.ForceRepaint()
            Case "AlignAll"
                ZoomAlign(Button)
                AxLEAD1.ForceRepaint()
            Case "AlignWidth"
                ZoomAlign(Button)
                AxLEAD1.ForceRepaint()
            Case "ToolStripButton0"
                ZoomAlign(Button)
                AxLEAD1.ForceRepaint()

            Case "SelectNow"
                CType(frmMain.tlbMain.Items(intNowView), System.Windows.Forms.ToolStripButton).Checked = False
                Dim intView As Short
                'マニピュレート処理に移るのであれば・・・
                If L_W.PhaseNo = 5 Or L_W.PhaseNo = 4 Then
                    intView = 3
                    ChangeMode(intView)
                Else
                    intView = 0
                    ChangeMode(intView)
                    AxLEAD1.ForceRepaint()
                End If
                CType(frmMain.tlbMain.Items(intNowView - 1), System.Windows.Forms.ToolStripButton).Checked = True
            Case "Zoom"
                CType(frmMain.tlbMain.Items(intNowView - 1), System.Windows.Forms.ToolStripButton).Checked = False
                Dim intView As Short
                intView = 1
                ChangeMode(intView)
                CType(frmMain.tlbMain.Items(intNowView), System.Windows.Forms.ToolStripButton).Checked = True
            Case "SelectNext"
                SelectNextZukei()
            Case "Copy"
                CopyClipboard()
            Case "Paste"
                ' The snapshot is taken before pasting, so Undo returns to the state before the
                ' paste.
                UndoFileSet()
                PasteClipboard()
            Case "Undo"
                UndoFileGet()
                AxLEAD1.ForceRepaint()
            Case "Delete"
                UndoFileSet()
                ' After deleting, MintLabelON is set again from the figures that remain.
                DeleteZukei()
                Dim zukeis As Zukei
                MintLabelON = 0
                Dim i As Short
                For i = 1 To mcolZukeis.Count
                    zukeis = mcolZukeis.Item(i)
                    ' And binds tighter than Or, so the test is (1 to 399) or 800 and up. Group
                    ' 8888 is skipped. Groups {500, 8888} leave the flag at 0, while {500, 120}
                    ' set it to 1 and stop the loop.
                    If zukeis.lngGroopNo > 0 And zukeis.lngGroopNo < 400 Or zukeis.lngGroopNo >= 800 Then
                        If zukeis.lngGroopNo = 8888 Then
                        Else
                            MintLabelON = 1
                            Exit For
                        End If
                        zukeis = Nothing
                    End If
                Next i
                AxLEAD1.ForceRepaint()
            Case "RotateL"
                UndoFileSet()
                ' A left turn is 90 degrees unless the 45-degree flag is set, and then it is 45.
                ' The flag is cleared afterwards either way, so it never lasts past one rotation.
                If gblnLotateSw = True Then
                    RotateZukei(45)
                Else
                    RotateZukei(90)
                End If
                gblnLotateSw = False
            Case "RotateL45"
                UndoFileSet()
                ' The flag is set only for the duration of this call and cleared right after.
                ' Positive angles turn left and negative angles turn right.
                gblnLotateSw = True
                RotateZukei(45)
                gblnLotateSw = False
            Case "RotateR45"
                UndoFileSet()
                gblnLotateSw = True
                RotateZukei(-45)
                gblnLotateSw = False
            Case "RotateR"
                UndoFileSet()
                If gblnLotateSw = True Then
                    RotateZukei(-45)
                Else
                    RotateZukei(-90)
                End If
                gblnLotateSw = False
            Case "TextEdit"
                UndoFileSet()
                EditText()
            ' Each symbol button passes a fixed code to PasteSymbol. SymbolFan8 passes 95, not 8,
            ' and the directional ventilation buttons use longer codes. None of these take an undo
            ' snapshot.
            Case "SymbolFan"
                PasteSymbol(1)
            Case "SymbolFan2"
                PasteSymbol(2)
            Case "SymbolFan3"
                PasteSymbol(3)
            Case "SymbolFan4"
                PasteSymbol(4)
            Case "SymbolFan5"
                PasteSymbol(5)
            Case "SymbolFan6"
                PasteSymbol(6)
            Case "SymbolFan7"
                PasteSymbol(7)
            Case "SymbolFan8"
                PasteSymbol(95)
            Case "Ventilation0"
                PasteSymbol(94)
            Case "Ventilation0U"
                PasteSymbol(9401)
            Case "Ventilation0R"
                PasteSymbol(9402)
            Case "Ventilation0D"
                PasteSymbol(9403)
            Case "Ventilation1"
                PasteSymbol(8)
            Case "Ventilation1D"
                PasteSymbol(801)
            Case "Ventilation2"
                PasteSymbol(9)
            Case "Ventilation2D"
                PasteSymbol(901)
            ' Shape buttons only switch the drawing mode and take no undo snapshot.
            Case "Box"
                ChangeMode(8)
            Case "Box2"
                ChangeMode(10)
            Case "Box3"
                ChangeMode(11)
            Case "Line"
                ChangeMode(14)
            Case "Arrow"
                ChangeMode(20)
            Case "FatLine"
                ChangeMode(16)
            Case "FatLine2"
                ChangeMode(18)
            Case "Bezier"
                ChangeMode(26)
            Case "Bezier2"
                ChangeMode(28)
            Case "Bezier3"
                ' Bezier3 and AreaBox also restart their sequence counter at 1 and add one to
                ' their own group counter on each click.
                ChangeMode(64)
                mlngBezierSeqNumber3 = 1
                mlngGroopNo3 = mlngGroopNo3 + 1
            Case "AreaBox"
                ChangeMode(69)
                mlngAreaBoxSeqNumber = 1
                mlngAreaGroopNo = mlngAreaGroopNo + 1
            Case "EditText"
                ' Unlike TextEdit, EditText pastes text without taking an undo snapshot first.
                PasteText()
        End Select

    End Sub
End Module
