' Sets up a ventilation-volume form and works out a fan's required airflow from three numeric text
' boxes and a grid of hood and appliance rows. On load the form turns on key preview, fills the
' floor list, styles the input and result text boxes and lays out a 39-column grid, hiding ID and
' raw-input columns by giving them zero width. The KeyDown handler then makes Enter move focus
' like Tab everywhere except inside a flex grid. Calc_Q reads the text boxes and writes a
' hood-based volume. It then renumbers grid rows within runs of equal HoodID and calls
' SetDataSheetMerge. Next it condenses each run to a single D value on its first row, totals those
' values, and shows the larger of the two volumes with a comparison sign.
Partial Public Class frmKankiSub04
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only because KeyPreview is set during initialisation, so the form sees Enter before
    ''' the focused control does; SelectNextControl is asked to stop only at tab-stop controls, to
    ''' include nested controls and to wrap around at the end.
    ''' </summary>
    Private Sub frmKankiSub04_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            Case Keys.Enter
                Dim blnMode As Boolean
                Dim blnShift As Boolean
                blnMode = False
                ' When a C1FlexGrid has focus nothing is done here, so Enter is left to the grid's
                ' own handling.
                If TypeOf Me.ActiveControl Is C1.Win.C1FlexGrid.C1FlexGrid Then
                    blnMode = True
                End If
                If blnMode = False Then
                    ' Forward unless the modifiers are exactly Shift, so Shift+Enter steps
                    ' backward, while Ctrl+Shift+Enter does not equal Keys.Shift and still moves
                    ' forward.
                    blnShift = (e.Modifiers <> Keys.Shift)
                    Me.SelectNextControl(Me.ActiveControl, blnShift, True, True, True)
                End If

        End Select

    End Sub

    Private Sub frmKankiSub04_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Tag is set before the controls are configured, so any handler raised while
        ' InitiailizeControl runs sees the form marked as "Initialize".
        Me.Tag = "Initialize"

        Call InitiailizeControl()

    End Sub

    Private Sub InitiailizeControl()

        Dim i As Short

        '-----------------------------------------------------
        ' フォームのプロパティを設定
        '-----------------------------------------------------
        With Me
            ' Without KeyPreview the form's KeyDown handler would not see keys pressed in child
            ' controls, and Enter navigation would stop working.
            .KeyPreview = True
        End With

        '-----------------------------------------------------
        ' コンボボックスのプロパティを設定
        '-----------------------------------------------------
        With Me.cboFloor
            ' DropDownList limits the floor box to the nine items added below; typed free text is
            ' not possible.
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Items.Add(L_W.Floor_1)
            .Items.Add(L_W.Floor_2)
            .Items.Add(L_W.Floor_3)
            .Items.Add(L_W.Floor_4)
            .Items.Add(L_W.Floor_5)
            .Items.Add(L_W.Floor_6)
            .Items.Add(L_W.Floor_7)
            .Items.Add(L_W.Floor_8)
            .Items.Add(L_W.Floor_9)
        End With


        '-----------------------------------------------------
        ' テキストボックスのプロパティを設定
        '-----------------------------------------------------
        With Me.txtRoomName
            .Text = ""
            ' IME stays on for the room name so it can take Japanese text, while the numeric boxes
            ' below disable it.
            .ImeMode = ImeMode.On
            .TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        End With
        With Me.txtIn_0
            .Text = ""
            .ImeMode = ImeMode.Disable
            .TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        End With
        With Me.txtIn_1
            .Text = ""
            .ImeMode = ImeMode.Disable
            .TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        End With
        With Me.txtIn_2
            .Text = ""
            .ImeMode = ImeMode.Disable
            .TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        End With
        With Me.txtIn_3
            .Text = ""
            .ImeMode = ImeMode.Disable
            .TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            ' txtIn_3 is output only: Calc_Q writes the hood volume here. Like the other
            ' pale-yellow result boxes, it is read-only and skipped by Tab and Enter navigation.
            .TabStop = False
            .ReadOnly = True
            .BackColor = System.Drawing.Color.LemonChiffon
        End With
        ' txtCalcQ receives the final fan volume from Calc_Q; unlike the other result boxes it
        ' keeps its tab stop and is first in tab order, although it is read-only.
        With Me.txtCalcQ
            .Text = ""
            .TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            .TabIndex = 0
            .ReadOnly = True
        End With
        With Me.txtCalcV1
            .Text = ""
            .ImeMode = ImeMode.Disable
            .TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            .TabStop = False
            .ReadOnly = True
            .BackColor = System.Drawing.Color.LemonChiffon
        End With
        ' txtHantei holds only the one-character sign that Calc_Q writes, so it is centred rather
        ' than right-aligned.
        With Me.txtHantei
            .Text = ""
            .ImeMode = ImeMode.Disable
            .TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            .TabStop = False
            .ReadOnly = True
            .BackColor = System.Drawing.Color.LemonChiffon
        End With
        With Me.txtCalcV2
            .Text = ""
            .ImeMode = ImeMode.Disable
            .TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            .TabStop = False
            .ReadOnly = True
            .BackColor = System.Drawing.Color.LemonChiffon
        End With

        '-----------------------------------------------------
        ' フレックスシートのプロパティを設定
        '-----------------------------------------------------
        With Me.flexHood
            ' 行数の初期化
            .Rows.Count = 1
            ' 列数の初期化
            .Cols.Count = 39
            ' 行固定
            .Rows.Fixed = 1
            ' 列固定
            .Cols.Fixed = 1
            ' 選択モード
            .SelectionMode = 1
            ' フォーカスがある時の背景色
            .Styles.Focus.BackColor = System.Drawing.Color.Lavender
            ' 編集時の背景色
            .Styles.Editor.BackColor = System.Drawing.Color.Lavender
            ' 見出し
            .Cols(0).Caption = "ﾌｰﾄﾞ" & vbCrLf & "番号"
            .Cols(1).Caption = "HoodID"
            .Cols(2).Caption = "HoodIDSub"
            .Cols(3).Caption = "フード名称"
            .Cols(4).Caption = "フード" & vbCrLf & "形状" & vbCrLf & "(定数)"
            .Cols(5).Caption = "HoodCode"
            .Cols(6).Caption = vbCrLf & "断面積" & vbCrLf & "　㎡"
            .Cols(7).Caption = vbCrLf & "面風速" & vbCrLf & "　m/s"
            .Cols(8).Caption = "器具" & vbCrLf & "番号"
            .Cols(9).Caption = "ToolID"
            .Cols(10).Caption = "器具名"
            .Cols(11).Caption = "燃料種別" & vbCrLf & "理論排ガス量" & vbCrLf & "　　K"
            .Cols(12).Caption = vbCrLf & "発熱量" & vbCrLf & "　kW"
            .Cols(13).Caption = "燃料" & vbCrLf & "消費量" & vbCrLf & "　kg/h"
            .Cols(14).Caption = "定格" & vbCrLf & "消費電力" & vbCrLf & "　kW"
            ' 換気風量
            .Cols(15).Caption = "換気量(B)" & vbCrLf & "(面風速)" & vbCrLf & "　m3/h"
            .Cols(16).Caption = "換気量(C)" & vbCrLf & " (熱量)" & vbCrLf & "　m3/h"
            .Cols(17).Caption = "換気量(D)" & vbCrLf & " (採用)" & vbCrLf & "　m3/h"
            .Cols(18).Caption = "CalcSelect"
            .Cols(19).Caption = "In_0"
            .Cols(20).Caption = "In_1"
            .Cols(21).Caption = "In_2"
            .Cols(22).Caption = "In_3"
            .Cols(23).Caption = "In_4"
            .Cols(24).Caption = "In_5"
            .Cols(25).Caption = "In_6"
            .Cols(26).Caption = "In_7"
            .Cols(27).Caption = "In_8"
            .Cols(28).Caption = "In_9"
            .Cols(29).Caption = "In_10"
            .Cols(30).Caption = "In_11"
            .Cols(31).Caption = "In_12"
            .Cols(32).Caption = "In_13"
            .Cols(33).Caption = "In_14"
            .Cols(34).Caption = "In_15"
            .Cols(35).Caption = "In_16"
            .Cols(36).Caption = "In_17"
            .Cols(37).Caption = "In_18"
            .Cols(38).Caption = "In_19"
            ' 列幅設定
            Me.flexHood.Cols(0).WidthDisplay = 45                  ' "ﾌｰﾄﾞ" & vbCrLf & "番号"
            ' Zero display width hides a column while keeping its values, so Calc_Q can still read
            ' and write IDs such as HoodID and HoodIDSub.
            Me.flexHood.Cols(1).WidthDisplay = 0                  ' HoodID
            Me.flexHood.Cols(2).WidthDisplay = 0                  ' HoodIDSub
            Me.flexHood.Cols(3).WidthDisplay = 80                 ' フード名称
            Me.flexHood.Cols(4).WidthDisplay = 55                  ' "フード" & vbCrLf & "形状" & vbCrLf & "(定数)"
            Me.flexHood.Cols(5).WidthDisplay = 0                  ' HoodCode
            Me.flexHood.Cols(6).WidthDisplay = 45                  ' vbCrLf & "断面積" & vbCrLf & "　㎡"
            Me.flexHood.Cols(7).WidthDisplay = 45                  ' vbCrLf & "面風速" & vbCrLf & "　m/s"
            Me.flexHood.Cols(8).WidthDisplay = 45                  ' "器具" & vbCrLf & "番号"
            Me.flexHood.Cols(9).WidthDisplay = 0                  ' ToolID
            Me.flexHood.Cols(10).WidthDisplay = 80                 ' 器具名
            Me.flexHood.Cols(11).WidthDisplay = 90                  ' "燃料種別" & vbCrLf & "理論排ガス量" & vbCrLf & "　　K"
            Me.flexHood.Cols(12).WidthDisplay = 60                  ' vbCrLf & "発熱量" & vbCrLf & "　kW"
            Me.flexHood.Cols(13).WidthDisplay = 60                  ' "燃料" & vbCrLf & "消費量" & vbCrLf & "　kg/h"
            Me.flexHood.Cols(14).WidthDisplay = 60                  ' "定格" & vbCrLf & "消費電力" & vbCrLf & "　kW"
            Me.flexHood.Cols(15).WidthDisplay = 70                  ' 換気量(B)(面風速)m3/h
            Me.flexHood.Cols(16).WidthDisplay = 70                  ' 換気量(C)(熱量)m3/h
            Me.flexHood.Cols(17).WidthDisplay = 70                  ' 換気量(D)(採用)m3/h
            ' Hidden
            Me.flexHood.Cols(18).WidthDisplay = 0       ' CalcSelect
            Me.flexHood.Cols(19).WidthDisplay = 0       ' In_0
            Me.flexHood.Cols(20).WidthDisplay = 0       ' In_1
            Me.flexHood.Cols(21).WidthDisplay = 0       ' In_2
            Me.flexHood.Cols(22).WidthDisplay = 0       ' In_3
            Me.flexHood.Cols(23).WidthDisplay = 0       ' In_4
            Me.flexHood.Cols(24).WidthDisplay = 0       ' In_5
            Me.flexHood.Cols(25).WidthDisplay = 0       ' In_6
            Me.flexHood.Cols(26).WidthDisplay = 0       ' In_7
            Me.flexHood.Cols(27).WidthDisplay = 0       ' In_8
            Me.flexHood.Cols(28).WidthDisplay = 0       ' In_9
            Me.flexHood.Cols(29).WidthDisplay = 0       ' In_10
            Me.flexHood.Cols(30).WidthDisplay = 0       ' In_11
            Me.flexHood.Cols(31).WidthDisplay = 0       ' In_12
            Me.flexHood.Cols(32).WidthDisplay = 0       ' In_13
            Me.flexHood.Cols(33).WidthDisplay = 0       ' In_14
            Me.flexHood.Cols(34).WidthDisplay = 0       ' In_15
            Me.flexHood.Cols(35).WidthDisplay = 0       ' In_16
            Me.flexHood.Cols(36).WidthDisplay = 0       ' In_17
            Me.flexHood.Cols(37).WidthDisplay = 0       ' In_18
            Me.flexHood.Cols(38).WidthDisplay = 0       ' In_19

            ' データのタイプ
            .Cols(15).DataType = GetType(System.Single)
            ' フォーマット
            .Cols(15).Format = "#.#0"

            ' データのタイプ
            .Cols(16).DataType = GetType(System.Single)
            ' フォーマット
            .Cols(16).Format = "#.#0"


            ' データのタイプ
            .Cols(17).DataType = GetType(System.Single)
            ' フォーマット
            .Cols(17).Format = "#.#0"

            '全ての行がソートされないようにする
            For i = 0 To .Cols.Count - 1
                ' Sorting is turned off so the row order stays as loaded; Calc_Q's grouping
                ' depends on rows with the same HoodID being adjacent.
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            Next
            '全てのセルを編集できなくする
            For i = 0 To .Cols.Count - 1
                ' Editing is off for the whole grid, so cell values change only through code such
                ' as Calc_Q.
                .AllowEditing = False
            Next

            '行の高さの記録
            mintHeightDisplay = .Rows(0).HeightDisplay
            '行の高さ設定
            .Rows(0).HeightDisplay = 50
        End With


    End Sub

    ''' <summary>
    ''' The order of steps matters: renumbering and the merge call run before grouping, D values are
    ''' written before they are totalled, and the total is compared with the hood volume last.
    ''' </summary>
    Private Sub Calc_Q()

        Dim decVmin As Decimal
        Dim decKmin As Decimal
        Dim decV As Decimal
        Dim decQ As Decimal
        Dim decCalcV1 As Decimal
        Dim decCalcV2 As Decimal
        Dim decCalcV3 As Decimal
        Dim decNeedQ As Decimal
        Dim decCalcV As Decimal
        Dim decQhood As Decimal
        Dim decQfan As Decimal

        Dim i As Short
        Dim j As Short

        Dim shtSubID As Short
        Dim shtFanID As Short
        Dim shtBefRow As Short
        Dim shtLastRow As Short
        Dim shtCount As Short

        ' CDecSafty converts each text box to Decimal, so the inputs are taken as numbers even
        ' though they are entered as text.
        decVmin = CDecSafty(Me.txtIn_0.Text)        ' 0.5m/s
        decKmin = CDecSafty(Me.txtIn_1.Text)        ' 理論排出空気量の最低
        decV = 0
        decQ = CDecSafty(Me.txtIn_2.Text)
        decNeedQ = 0
        decCalcV1 = 0
        decCalcV2 = 0
        decCalcV3 = 0
        decCalcV = 0

        '-----------------------------------------------------
        ' 換気扇の必要換気量 [A]
        '-----------------------------------------------------
        decV = fRound((decVmin * decKmin), 2, 1, 0)
        ' 換気扇の必要換気量 [B]
        decQhood = decV * decQ
        ' Worked example: Vmin 0.5 and Kmin 30 give V 15, and with Q 2 the hood volume is 30,
        ' shown as "30.00" in both txtIn_3 and txtCalcV1.
        decQhood = fRound(decQhood, 2, 1, 0)
        txtIn_3.Text = Format(decQhood, "0.00")
        txtCalcV1.Text = Format(decQhood, "0.00")

        ' シーケンスNo振り直し
        shtSubID = 0
        shtFanID = 0
        ' shtCount starts at -1 so that a first row whose HoodID equals the initial shtFanID of 0
        ' still gets sequence 0 rather than 1.
        shtCount = -1
        ' A row count of 1 means only the header row exists, so there is nothing to renumber.
        If Me.flexHood.Rows.Count = 1 Then
            decCalcV3 = 0
        Else
            For i = 1 To Me.flexHood.Rows.Count - 1
                ' Column 2 becomes the position within a run of equal column-1 values; HoodIDs 3,
                ' 3, 5 get 0, 1, 0.
                If Me.flexHood(i, 1) = shtFanID Then
                    shtCount = shtCount + 1
                    Me.flexHood(i, 2) = shtCount
                Else
                    shtCount = 0
                    Me.flexHood(i, 2) = shtCount
                End If
                shtFanID = Me.flexHood(i, 1)
            Next
        End If
        ' 換気量の処理をまとめる
        Call SetDataSheetMerge(Me.flexHood)

        ' In this second pass shtFanID holds the previous row's HoodID and shtBefRow holds the
        ' first row of the group that is still open.
        shtBefRow = 0
        shtLastRow = 0
        shtSubID = 0
        shtFanID = 0
        j = 0

        For i = 1 To Me.flexHood.Rows.Count - 1

            shtSubID = CIntSafty(Me.flexHood(i, flexHoodIndex.HoodID))

            ' A change of HoodID closes the group from shtBefRow to i - 1. On row 1 with a
            ' non-zero HoodID, i - 1 is 0, so the range falls back to row 1 alone; that row is
            ' computed again when its own group closes.
            If shtSubID <> shtFanID Then
                If shtBefRow = 0 Then
                    shtBefRow = 1
                End If

                shtLastRow = i - 1

                If (shtLastRow = 0) Then
                    shtLastRow = shtBefRow
                End If
                ' Bの初期化
                decCalcV1 = CDecSafty(Me.flexHood(shtBefRow, flexHoodIndex.NeedQ_B))
                decCalcV2 = 0

                For j = shtBefRow To shtLastRow

                    decCalcV2 = decCalcV2 + CDecSafty(Me.flexHood(j, flexHoodIndex.NeedQ_C))
                    ' 換気量Cを積算後、空白に戻す
                    Me.flexHood(j, 17) = ""

                Next

                decCalcV2 = fRound(decCalcV2, 2, 1, 0)

                If decCalcV1 >= decCalcV2 Then
                    decCalcV3 = decCalcV1
                Else
                    decCalcV3 = decCalcV2
                End If

                ' Cの最低風量をDにセット
                Me.flexHood(shtBefRow, 17) = decCalcV3
                ' The current row, whose HoodID differs from the one before, starts the next
                ' group.
                shtBefRow = i
            End If
            shtFanID = shtSubID

        Next

        ' 換気量で風量が一致する場合
        If Me.flexHood.Rows.Count > 1 Then
            ' When the For loop above completes, i equals Rows.Count, so i - 1 is the last data
            ' row. The loop closes a group only when the next HoodID differs, so the final group
            ' is finished here. This needs at least one data row. A single row with a non-zero
            ' HoodID has already had its D set in the loop.
            shtLastRow = i - 1

            ' shtBefRow is still 0 only if no HoodID change was ever seen, for example when every
            ' HoodID is 0; the whole sheet is then one group starting at row 1.
            If shtBefRow = 0 Then
                shtBefRow = 1
            End If
            ' A final group of one row is recomputed only when its HoodIDSub is 0; a single
            ' trailing row with a non-zero sub number keeps whatever column 17 holds.
            If shtBefRow <> shtLastRow Or CIntSafty(Me.flexHood(shtBefRow, flexHoodIndex.HoodIDSub)) = 0 Then
                decCalcV1 = CDecSafty(Me.flexHood(shtBefRow, flexHoodIndex.NeedQ_B))
                decCalcV2 = 0

                For j = shtBefRow To shtLastRow
                    decCalcV2 = decCalcV2 + CDecSafty(Me.flexHood(j, flexHoodIndex.NeedQ_C))
                    ' 換気量Cを積算後、空白に戻す
                    Me.flexHood(j, 17) = ""

                Next

                decCalcV2 = fRound(decCalcV2, 2, 1, 0)

                If decCalcV1 >= decCalcV2 Then
                    decCalcV3 = decCalcV1
                Else
                    decCalcV3 = decCalcV2
                End If

                Me.flexHood(shtBefRow, 17) = decCalcV3
            End If
        End If

        decCalcV = 0
        ' Only rows with HoodIDSub 0 are added, which after renumbering means the first row of
        ' each HoodID run, so each group's D is counted once: D values 500 and 300 give "800.00".
        For i = 1 To Me.flexHood.Rows.Count - 1
            shtSubID = CIntSafty(Me.flexHood(i, flexHoodIndex.HoodIDSub))
            If shtSubID = 0 Then
                decNeedQ = CDecSafty(Me.flexHood(i, flexHoodIndex.NeedQ_D))
                decCalcV = decCalcV + decNeedQ
            End If
        Next
        decCalcV = fRound(decCalcV, 2, 1, 0)
        Me.txtCalcV2.Text = Format(decCalcV, "0.00")

        ' The fan volume is the larger of the hood-based volume and the grid total, and the sign
        ' compares them in that order: 30 against 800 shows "＜" and sets txtCalcQ to "800.00".
        If decQhood > decCalcV Then
            decQfan = decQhood      ' 比較
            Me.txtHantei.Text = "＞"
        ElseIf decQhood = decCalcV Then
            decQfan = decQhood      ' 一致
            Me.txtHantei.Text = "＝"
        Else
            decQfan = decCalcV      ' 比較
            Me.txtHantei.Text = "＜"
        End If
        Me.txtCalcQ.Text = Format(decQfan, "0.00")


    End Sub

End Class
