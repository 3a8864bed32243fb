' Shows per-floor area figures and a copy of the main form's room grid in a floating window. Load
' positions the window and sets Tag to "Initialize". The next Activated event builds both grids
' once through InitiailizeControl, fills the area grid through DispChg_AreaCalc and copies
' frmMain.flexRoomK cell by cell. The optApplyKbn radio buttons choose which of
' frmMain.flexAreaCalcArea's grids is displayed, and each change reruns DispChg_AreaCalc after
' initialization. On closing, the window position is written to L_W, and Load reads it back the
' next time the window opens.
Option Strict Off
Option Explicit On

Public Class frmPropArea
    ''' <summary>
    ''' Stays 0 until InitiailizeControl has finished. While it is 0, the option handler ignores
    ''' events, so setting optApplyKbn(0).Checked during setup cannot start DispChg_AreaCalc early.
    ''' FormClosing saves the position only when this is 1.
    ''' </summary>
    Private mintInfoWindowSw As Short = 0
    ''' <summary>
    ''' Seven slots, indexes 0 to 6, filled from the designer buttons in InitiailizeControl.
    ''' DispChg_AreaCalc loops over all seven, so it must not run before they are assigned.
    ''' </summary>
    Public optApplyKbn(6) As System.Windows.Forms.RadioButton

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds the 11 by 11 area grid, with row 0 and column 0 as fixed headers, columns 1 to 9 for
    ''' floors and column 10 for the total. It then wires up the option buttons, places the two
    ''' panels and lays out the 52-column room grid.
    ''' </summary>
    Private Sub InitiailizeControl()
        Dim intNo As Short = 0

        With Me

            .KeyPreview = True

        End With

        With flexAreaCalc

            .Rows.Count = 11
            .Cols.Count = 11

            .Rows.Fixed = 1
            .Cols.Fixed = 1

            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row

            .Styles.Focus.BackColor = System.Drawing.Color.Lavender

            .Styles.Editor.BackColor = System.Drawing.Color.Lavender

            .Cols(0).Caption = ""
            .Cols(1).Caption = "  " & L_W.Floor_1
            .Cols(2).Caption = "  " & L_W.Floor_2
            .Cols(3).Caption = "  " & L_W.Floor_3
            .Cols(4).Caption = "  " & L_W.Floor_4
            .Cols(5).Caption = L_W.Floor_5
            .Cols(6).Caption = L_W.Floor_6
            .Cols(7).Caption = L_W.Floor_7
            .Cols(8).Caption = L_W.Floor_8
            .Cols(9).Caption = L_W.Floor_9
            .Cols(10).Caption = "  合計"

            .Rows(0).Caption = ""

            .Rows(1).Caption = "換気検討部分"
            .Rows(2).Caption = "　内 対象外"
            .Rows(3).Caption = "　内 個別"
            .Rows(4).Caption = "　内 共用"
            .Rows(5).Caption = "共用記載あり"
            .Rows(6).Caption = "共用記載なし"
            .Rows(7).Caption = "換気対象面積"

            ' Row 1's caption is replaced here and again by DispChg_AreaCalc. Rows 2 to 9 are
            ' hidden, and DispChg_AreaCalc later shows either row 3 or row 4 again.
            .Rows(1).Caption = "床面積(共用/個別/対象外)"
            .Rows(2).HeightDisplay = 0
            .Rows(3).HeightDisplay = 0
            .Rows(4).HeightDisplay = 0
            .Rows(5).HeightDisplay = 0
            .Rows(6).HeightDisplay = 0
            .Rows(7).HeightDisplay = 0
            .Rows(8).HeightDisplay = 0
            .Rows(9).HeightDisplay = 0
            .Rows(10).Caption = "必要有効換気量(共用)"


            .Cols(0).WidthDisplay = 170
            .Cols(1).WidthDisplay = 50
            .Cols(2).WidthDisplay = 50
            .Cols(3).WidthDisplay = 50
            .Cols(4).WidthDisplay = 50
            .Cols(5).WidthDisplay = 50
            .Cols(6).WidthDisplay = 50
            .Cols(7).WidthDisplay = 50
            .Cols(8).WidthDisplay = 50
            .Cols(9).WidthDisplay = 50
            .Cols(10).WidthDisplay = 60

            For intNo = 1 To .Cols.Count - 1
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            Next intNo

        End With
        optApplyKbn(0) = optApplyKbn_0
        optApplyKbn(1) = optApplyKbn_1
        optApplyKbn(2) = optApplyKbn_2
        optApplyKbn(3) = optApplyKbn_3
        optApplyKbn(4) = optApplyKbn_4
        optApplyKbn(5) = optApplyKbn_5
        optApplyKbn(6) = optApplyKbn_6

        ' Only options 0 and 1 stay enabled by default.
        For intNo = 2 To 6
            optApplyKbn(intNo).Enabled = False
        Next intNo
        optApplyKbn(0).Checked = True

        ' Enables options 2 up to gintMaxAreaNo. A value above 6 would index past the end of the
        ' seven-slot array.
        If gintMultiAreaSw = 1 Then
            'マルチ共用対応
            For intNo = 2 To gintMaxAreaNo
                optApplyKbn(intNo).Enabled = True
            Next intNo
        End If

        ' Set after optApplyKbn(0).Checked, so the CheckedChanged event raised by that assignment
        ' is ignored.
        mintInfoWindowSw = 1

        ' Both panels sit at the same position (0, 40), and only one is visible at a time.
        ' optKanki_0_CheckedChanged swaps them.
        With panKanki_0
            .Top = 40
            .Left = 0
            .Visible = True
        End With

        With panKanki_1
            .Top = 40
            .Left = 0
            .Visible = False
        End With
        With optKanki_0
            .Checked = True
        End With
        With optKanki_1
            .Checked = False
        End With
        With flexRoomK

            '行数，列数 '
            .Rows.Count = 10
            .Cols.Count = 50


            ' Adds two columns, giving indexes 0 to 51. The width settings below address columns
            ' 50 and 51, so these extra columns must exist.
            .Cols.Count = .Cols.Count + 2

            .Rows.Fixed = 1
            .Cols.Fixed = 1

            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row

            .Styles.Focus.BackColor = System.Drawing.Color.Lavender

            .Styles.Editor.BackColor = System.Drawing.Color.Lavender

            .Cols(0).Caption = "部屋" & vbCrLf & "番号"
            .Cols(1).Caption = "ID"
            .Cols(2).Caption = "IDSub"
            .Cols(3).Caption = "　　階数"
            .Cols(4).Caption = "　　部屋名"
            .Cols(5).Caption = ""
            .Cols(6).Caption = "(フード)"
            .Cols(7).Caption = "CalcCode"
            .Cols(8).Caption = "CalcNoSub"
            .Cols(9).Caption = "　　計算方法"
            .Cols(10).Caption = "RoomArea"
            .Cols(11).Caption = "RoomHeight"
            .Cols(12).Caption = "RoomCapacity"
            .Cols(13).Caption = "必要有効換気量" & vbCrLf & "　　　(m3/h)"
            .Cols(14).Caption = "　備　考"
            .Cols(15).Caption = "RoomID"
            .Cols(16).Caption = "FloorID"
            .Cols(17).Caption = "HontID"
            .Cols(18).Caption = "BuzaiID"

            .Cols(19).Caption = "HoodID"
            .Cols(20).Caption = "HoodIDSub"
            .Cols(21).Caption = "HoodCode"
            .Cols(22).Caption = "HoodArea"
            .Cols(23).Caption = "HoodV"

            .Cols(24).Caption = "ToolID"
            .Cols(25).Caption = "ToolName"
            .Cols(26).Caption = "CalcSelect"

            .Cols(27).Caption = "In_0"
            .Cols(28).Caption = "In_1"
            .Cols(29).Caption = "In_2"
            .Cols(30).Caption = "In_3"
            .Cols(31).Caption = "In_4"
            .Cols(32).Caption = "In_5"
            .Cols(33).Caption = "In_6"
            .Cols(34).Caption = "In_7"
            .Cols(35).Caption = "In_8"
            .Cols(36).Caption = "In_9"

            .Cols(37).Caption = "In_10"
            .Cols(38).Caption = "In_11"
            .Cols(39).Caption = "In_12"
            .Cols(40).Caption = "In_13"
            .Cols(41).Caption = "In_14"
            .Cols(42).Caption = "In_15"
            .Cols(43).Caption = "In_16"
            .Cols(44).Caption = "In_17"
            .Cols(45).Caption = "In_18"
            .Cols(46).Caption = "In_19"

            .Cols(47).Caption = "RASA_Sw"
            .Cols(48).Caption = "KikiQ_Effect"
            .Cols(49).Caption = "Judge_Sw"

            ' A width of 0 hides the ID and calculation columns. Only columns 0, 3, 4, 6, 9, 13
            ' and 14 remain visible.
            .Cols(0).WidthDisplay = 40
            .Cols(1).WidthDisplay = 0
            .Cols(2).WidthDisplay = 0
            .Cols(3).WidthDisplay = 60
            .Cols(4).WidthDisplay = 100
            .Cols(5).WidthDisplay = 0
            .Cols(6).WidthDisplay = 60
            .Cols(7).WidthDisplay = 0
            .Cols(8).WidthDisplay = 0
            .Cols(9).WidthDisplay = 80
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = 0
            .Cols(12).WidthDisplay = 0
            .Cols(13).WidthDisplay = 120
            .Cols(14).WidthDisplay = 60
            .Cols(15).WidthDisplay = 0
            .Cols(16).WidthDisplay = 0
            .Cols(17).WidthDisplay = 0
            .Cols(18).WidthDisplay = 0
            .Cols(19).WidthDisplay = 0
            .Cols(20).WidthDisplay = 0
            .Cols(21).WidthDisplay = 0
            .Cols(22).WidthDisplay = 0
            .Cols(23).WidthDisplay = 0
            .Cols(24).WidthDisplay = 0
            .Cols(25).WidthDisplay = 0
            .Cols(26).WidthDisplay = 0
            .Cols(27).WidthDisplay = 0
            .Cols(28).WidthDisplay = 0
            .Cols(29).WidthDisplay = 0
            .Cols(30).WidthDisplay = 0
            .Cols(31).WidthDisplay = 0
            .Cols(32).WidthDisplay = 0
            .Cols(33).WidthDisplay = 0
            .Cols(34).WidthDisplay = 0
            .Cols(35).WidthDisplay = 0
            .Cols(36).WidthDisplay = 0
            .Cols(37).WidthDisplay = 0
            .Cols(38).WidthDisplay = 0
            .Cols(39).WidthDisplay = 0
            .Cols(40).WidthDisplay = 0
            .Cols(41).WidthDisplay = 0
            .Cols(42).WidthDisplay = 0
            .Cols(43).WidthDisplay = 0
            .Cols(44).WidthDisplay = 0
            .Cols(45).WidthDisplay = 0
            .Cols(46).WidthDisplay = 0
            .Cols(47).WidthDisplay = 0
            .Cols(48).WidthDisplay = 0
            .Cols(49).WidthDisplay = 0
            .Cols(50).WidthDisplay = 0
            .Cols(51).WidthDisplay = 0

            ' Column 13 holds the required airflow as Single, shown with the format "#.#0".
            .Cols(13).DataType = GetType(System.Single)
            .Cols(13).Format = "#.#0"

            For intNo = 0 To .Cols.Count - 1
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            Next intNo
            For intNo = 0 To .Cols.Count - 1
                .AllowEditing = False
            Next intNo

            ' Twice the main form's row height minus 6, so the two-line captions built with vbCrLf
            ' in columns 0 and 13 fit.
            .Rows(0).HeightDisplay = (frmMain.mintHeightDisplay * 2) - 6

        End With


    End Sub
    ''' <summary>
    ''' Activated fires every time the window gains focus. The Tag check runs the build only on the
    ''' first activation after Load, and Tag is changed before the work starts so later activations
    ''' skip it.
    ''' </summary>
    Private Sub frmPropArea_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Dim sStatus As Short
        Dim intNo As Short

        sStatus = 0

        If Me.Tag = "Initialize" Then
            Me.Tag = "InitStart"        'Start初期化

            Call InitiailizeControl()
            Call DispChg_AreaCalc()
            ' A main grid with only its header row has no rooms, so the second view is disabled
            ' and panKanki_1 can never be shown.
            If frmMain.flexRoomK.Rows.Count = 1 Then
                optKanki_1.Enabled = False
            Else
                Dim intRow As Short
                Dim intCol As Short
                Dim intMaxRow As Short
                Dim intMaxCol As Short
                intCol = 0

                ' Replaces the 10-row by 52-column layout with the main grid's size. Copying
                ' starts at row 1, so this form's own header captions in row 0 are kept.
                Me.flexRoomK.Rows.Count = frmMain.flexRoomK.Rows.Count
                Me.flexRoomK.Cols.Count = frmMain.flexRoomK.Cols.Count

                For intRow = 1 To frmMain.flexRoomK.Rows.Count - 1
                    For intCol = 0 To frmMain.flexRoomK.Cols.Count - 1
                        Me.flexRoomK.Item(intRow, intCol) = frmMain.flexRoomK.Item(intRow, intCol)
                    Next intCol
                Next intRow
                flexRoomK.Visible = True
                Call SetDataSheetMergeRoomK(Me.flexRoomK)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Saves the window position only if initialization ran. Load uses these coordinates the next
    ''' time the window opens.
    ''' </summary>
    Private Sub frmPropArea_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mintInfoWindowSw = 1 Then
            With L_W
                .InfoAreaLeft = Me.Location.X
                .InfoAreaTop = Me.Location.Y
            End With
        End If
    End Sub

    Private Sub frmPropArea_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Either saved coordinate being positive counts as a saved position. Otherwise the
        ' window's right edge is aligned with the main form's right edge. For example, a main form
        ' at X=100 with width 1000 and this window 400 wide gives X=700. The top is set level with
        ' Panel_0.
        If L_W.InfoAreaLeft > 0 Or L_W.InfoAreaTop > 0 Then
            Call SetSubWindowPos(Me, 1)
        Else
            Me.Location = New Point(frmMain.Location.X + (frmMain.Width - Me.Width), frmMain.Location.Y + frmMain.Panel_0.Location.Y)
        End If
        ' Set last so that the first Activated event performs the one-time build.
        Me.Tag = "Initialize"        'Start初期化
    End Sub
    ''' <summary>
    ''' One handler serves all seven buttons. It fires for the button being cleared as well as the
    ''' one being checked, so a single click can recalculate twice.
    ''' </summary>
    Private Sub optApplyKbn_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optApplyKbn_6.CheckedChanged, optApplyKbn_5.CheckedChanged, _
        optApplyKbn_4.CheckedChanged, optApplyKbn_3.CheckedChanged, _
        optApplyKbn_2.CheckedChanged, optApplyKbn_1.CheckedChanged, _
        optApplyKbn_0.CheckedChanged
        If mintInfoWindowSw = 0 Then Exit Sub
        ' With no areas configured there is nothing to sum, so the grid is left unchanged.
        If gintMaxAreaNo = 0 Then Exit Sub
        Call DispChg_AreaCalc()
    End Sub
    ''' <summary>
    ''' Copies the grid chosen by the checked option into flexAreaCalc. In multi-area mode it then
    ''' overwrites row 1 with floor sums across all area grids. Finally it hides floor columns that
    ''' have no area and no airflow.
    ''' </summary>
    Public Sub DispChg_AreaCalc()
        Dim intNo As Short = 0
        Dim intI As Short
        Dim intJ As Short
        Dim intI_col As Short = 0
        Dim intI_Area As Short = 0
        Dim strAreaKbnName As String
        ' Indexes 1 to 9 hold floor sums and index 10 holds the total.
        Dim decSumArea(10) As Decimal
        Dim intArea_K As Short
        Dim intArea_K_ApplyKbn As Short = 1
        Dim intArea_K_YouboNasi As Short = 0
        Dim intY As Short
        Dim intX As Short

        ' Options 0 and 1 both read grid 1. Option 0 additionally sets intArea_K_YouboNasi, which
        ' shows the individual-part row instead of the shared row. If no option is checked, the
        ' default of 1 is kept.
        For intArea_K = 0 To 6
            If optApplyKbn(intArea_K).Checked Then
                intArea_K_ApplyKbn = intArea_K
                Exit For
            End If
        Next intArea_K
        If intArea_K_ApplyKbn = 0 Then
            intArea_K_ApplyKbn = 1
            intArea_K_YouboNasi = 1
        End If

        ' Copies rows 1 to 10 and columns 0 to 10, including the row captions in column 0. The
        ' chosen source grid therefore needs at least this size.
        For intY = 1 To flexAreaCalc.Rows.Count - 1
            For intI_col = 0 To flexAreaCalc.Cols.Count - 1
                Me.flexAreaCalc.Item(intY, intI_col) = frmMain.flexAreaCalcArea(intArea_K_ApplyKbn).Item(intY, intI_col)
            Next intI_col
        Next intY

        ' For example, option 3 gives "共用3", and option 0 gives "共用1".
        strAreaKbnName = "共用" & intArea_K_ApplyKbn

        ' Rows 3 and 4 are exclusive. The one shown takes the header row's height, and the other
        ' is collapsed to 0.
        If intArea_K_YouboNasi = 1 Or gintMultiAreaSw = 0 Then
            Me.flexAreaCalc.Rows(3).HeightDisplay = Me.flexAreaCalc.Rows(0).HeightDisplay
            Me.flexAreaCalc.Rows(3).Caption = "　（内、個別部分）"
            Me.flexAreaCalc.Rows(4).HeightDisplay = 0
        Else
            Me.flexAreaCalc.Rows(3).HeightDisplay = 0
            Me.flexAreaCalc.Rows(4).HeightDisplay = Me.flexAreaCalc.Rows(0).HeightDisplay
            Me.flexAreaCalc.Rows(4).Caption = "　（内、" & strAreaKbnName & "）"
        End If

        Me.flexAreaCalc.Rows(10).Caption = "必要有効換気量(" & strAreaKbnName & ")"

        '床面積の計算
        If gintMultiAreaSw = 0 Then
        Else
            'マルチ共用面積対応
            '合計行の合計列を一旦クリア
            For intI = 1 To Me.flexAreaCalc.Cols.Count - 1
                decSumArea(intI) = 0
            Next intI
            For intI_Area = 1 To gintMaxAreaNo
                For intI_col = 1 To Me.flexAreaCalc.Cols.Count - 1
                    ' Sums the Area_Kentou row over grids 1 to gintMaxAreaNo. For grid 1 only, in
                    ' column 1 and only when Area_Kyouyou is nonzero, Area_Kobetu is added as
                    ' well. Example: Kentou values of 50 and 30 with grid 1's Kobetu at 20 give
                    ' 100 for column 1.
                    decSumArea(intI_col) = decSumArea(intI_col) + CDecSafty(frmMain.flexAreaCalcArea(intI_Area).Item(flexAreaCalcRow.Area_Kentou, intI_col))
                    If intI_Area = 1 Then
                        If CDecSafty(frmMain.flexAreaCalcArea(intI_Area).Item(flexAreaCalcRow.Area_Kyouyou, intI_col)) = 0 Then
                            'マルチ共用面積あり
                        Else
                            If intI_col <> 1 Then
                                '階数が1F以外の場合(マルチ共用面積あり)
                            Else
                                '1Fの場合(マルチ共用面積あり)
                                decSumArea(intI_col) = decSumArea(intI_col) + CDecSafty(frmMain.flexAreaCalcArea(intI_Area).Item(flexAreaCalcRow.Area_Kobetu, intI_col))
                            End If
                        End If
                    End If
                Next intI_col
            Next intI_Area
            ' The total is rebuilt from floors 1 to 9. This discards the column-10 values summed
            ' in the loop above.
            decSumArea(10) = 0
            For intI = 1 To 9
                decSumArea(10) = decSumArea(10) + decSumArea(intI)
            Next intI
            For intJ = 1 To Me.flexAreaCalc.Cols.Count - 1
                Me.flexAreaCalc.Item(1, intJ) = 0
            Next intJ

            '小数点以下第2位切り捨て
            For intJ = 1 To Me.flexAreaCalc.Cols.Count - 1
                Me.flexAreaCalc.Item(1, intJ) = fRound_Cap(2, decSumArea(intJ))
            Next intJ
        End If

        '床面積合計行行のキャプションを設定
        Me.flexAreaCalc.Rows(1).Caption = "床面積合計(対象外含む)"

        ' Reads row values after the copy and the summing, so in multi-area mode the column
        ' decision uses the new row 1 values. A shown column takes the total column's width of 60.
        intNo = 0
        For intX = 1 To 9
            If CDecSafty(flexAreaCalc.Item(flexAreaCalcRow.Area_Kentou, intX)) = 0 Then
                '換気検討部分が0の場合
                If CDecSafty(flexAreaCalc.Item(flexAreaCalcRow.Area_Need, intX)) = 0 Then
                    '必要有効換気量も0の場合，その階の列を表示しない
                    flexAreaCalc.Cols(intX).WidthDisplay = 0 '表示しない
                Else
                    '必要有効換気量がある場合
                    flexAreaCalc.Cols(intX).WidthDisplay = flexAreaCalc.Cols(10).WidthDisplay '表示
                End If
            Else
                flexAreaCalc.Cols(intX).WidthDisplay = flexAreaCalc.Cols(10).WidthDisplay '表示
            End If
        Next intX
    End Sub
    ''' <summary>
    ''' Both buttons share this handler, and whichever is checked decides which panel is visible.
    ''' </summary>
    Private Sub optKanki_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optKanki_0.CheckedChanged, optKanki_1.CheckedChanged
        If optKanki_0.Checked = True Then
            panKanki_0.Visible = True
            panKanki_1.Visible = False
        Else
            panKanki_0.Visible = False
            panKanki_1.Visible = True
        End If
    End Sub

End Class
