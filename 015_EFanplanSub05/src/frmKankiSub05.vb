''' <summary>
''' A dialog for entering a room's floor, name and two numeric inputs. It computes a required
''' ventilation quantity from the inputs and writes everything into one row of frmMain.flexRoomK.
''' Mode comes from mintCalcMode: new mode appends a row, and edit mode preloads from and overwrites
''' the grid's current row. Setup happens in two stages. Load marks Tag as "Initialize" and builds
''' the controls, then the first Activated fills fields for the mode and clears Tag so later
''' activations leave user edits alone. The frmRoom picker can fill the inputs from an existing
''' room.
''' </summary>
Public Class frmKankiSub05

#Region "        定　数　定　義　"

#End Region

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim intIndex As Short = 0

        ' txtCalcQ is read-only and is filled only by Calc_Q or by the edit-mode preload, so zero
        ' here means the inputs are blank or zero and nothing has been computed.
        If CSngSafty(Me.txtCalcQ.Text) = 0 Then
            '計算されていない場合
            MsgBox("換気計算が未処理です。", MsgBoxStyle.Information, Me.Text)
            Me.txtIn_0.Focus()
            Exit Sub
        End If

        Me.lblRoomNo_Disp.Text = "R" & mlngNowID

        Select Case mintCalcMode
            Case CalcModeEnum.NewMode
                '新規
                With frmMain.flexRoomK
                    ' New mode grows the grid by one row and targets that last row. mlngID is
                    ' advanced here, while the ID written to the row and label comes from
                    ' mlngNowID.
                    .Rows.Count += 1
                    'インデックスの取得
                    intIndex = CShort(frmMain.flexRoomK.Rows.Count - 1)
                    mlngID += 1
                End With

            Case CalcModeEnum.EditMode
                '編集
                intIndex = CShort(frmMain.flexRoomK.Row)

        End Select

        With frmMain.flexRoomK
            .Item(intIndex, 0) = "R" & CStr(mlngNowID)
            .Item(intIndex, 1) = mlngNowID
            .Item(intIndex, 2) = 0
            .Item(intIndex, 3) = Me.cboFloor.Text
            .Item(intIndex, 4) = Me.txtRoomName.Text
            .Item(intIndex, 6) = ""
            .Item(intIndex, 7) = mKankiCalcCode
            .Item(intIndex, 8) = 0
            .Item(intIndex, 9) = SetCodeFiguretoName("KankiMethod_S", mKankiCalcCode)
            ' The two inputs and the quantity are written twice, to columns 10, 11 and 13 and
            ' again to 27, 28 and 29. Column 15 takes the room ID that cmdRoom_Click stored in
            ' cmdRoom.Tag.
            .Item(intIndex, 10) = CSngSafty(Me.txtIn_0.Text)
            .Item(intIndex, 11) = CSngSafty(Me.txtIn_1.Text)
            .Item(intIndex, 13) = CDecSafty(Me.txtCalcQ.Text)
            .Item(intIndex, 15) = CIntSafty(Me.cmdRoom.Tag)
            ' The floor is stored 1-based (index 0 becomes 1), and Activated subtracts 1 when
            ' reading it back.
            .Item(intIndex, 16) = Me.cboFloor.SelectedIndex + 1

            ' These columns are reset only for a new row, so edit mode keeps their existing
            ' values. The columns that follow are zeroed on every save, even in edit mode.
            If mintCalcMode = CalcModeEnum.NewMode Then
                .Item(intIndex, 17) = 0
                .Item(intIndex, 18) = 0
                .Item(intIndex, 47) = 0
                .Item(intIndex, 48) = 0
                .Item(intIndex, 49) = 0
            Else
            End If
            .Item(intIndex, 19) = 0
            .Item(intIndex, 21) = 0
            .Item(intIndex, 22) = 0
            .Item(intIndex, 23) = 0
            .Item(intIndex, 24) = 0
            .Item(intIndex, 25) = ""
            '第2
            .Item(intIndex, 26) = 0
            .Item(intIndex, 27) = CSngSafty(Me.txtIn_0.Text)
            .Item(intIndex, 28) = CSngSafty(Me.txtIn_1.Text)
            .Item(intIndex, 29) = CDecSafty(Me.txtCalcQ.Text)
            '第3
            .Item(intIndex, 30) = 0
            .Item(intIndex, 31) = 0
            .Item(intIndex, 32) = 0
            .Item(intIndex, 33) = 0
            .Item(intIndex, 34) = 0
            .Item(intIndex, 35) = 0
            .Item(intIndex, 36) = 0
            .Item(intIndex, 37) = 0
            .Item(intIndex, 38) = 0
            .Item(intIndex, 39) = 0
            .Item(intIndex, 40) = 0
            .Item(intIndex, 41) = 0
            .Item(intIndex, 42) = 0
            .Item(intIndex, 43) = 0
            .Item(intIndex, 44) = 0
            .Item(intIndex, 45) = 0
            .Item(intIndex, 46) = 0

        End With

        ' Setting DialogResult lets the caller's ShowDialog see OK; Cancel_Button sets Cancel the
        ' same way.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmKankiSub05_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Dim intIndex As Short = 0

        ' Activated fires every time the form regains focus, so the Tag flag set in Load limits
        ' this preload to the first activation.
        If Me.Tag = "Initialize" Then

            ' When frmMain.flexRoom holds a single row, the room picker button is disabled.
            If frmMain.flexRoom.Rows.Count = 1 Then
                Me.cmdRoom.Enabled = False
            Else
            End If

            Me.lblRoomNo_Disp.Text = "R" & mlngNowID

            Select Case mintCalcMode
                Case CalcModeEnum.NewMode
                    '新規
                    Me.cboFloor.SelectedIndex = 0
                    Me.txtRoomName.Focus()

                Case CalcModeEnum.EditMode
                    '編集
                    intIndex = CShort(frmMain.flexRoomK.Row)
                    ' The stored floor is 1-based, so 1 maps back to list index 0. A stored 0
                    ' gives -1, which leaves no floor selected.
                    Me.cboFloor.SelectedIndex = CIntSafty(frmMain.flexRoomK.Item(intIndex, flexRoomKIndex.FloorID)) - 1
                    Me.txtRoomName.Text = Trim(CStr(frmMain.flexRoomK.Item(intIndex, 4)))
                    Me.txtIn_0.Text = CStr(CSngSafty(frmMain.flexRoomK.Item(intIndex, flexRoomKIndex.In_0)))
                    Me.txtIn_1.Text = CStr(CSngSafty(frmMain.flexRoomK.Item(intIndex, flexRoomKIndex.In_1)))
                    Me.txtCalcQ.Text = CStr(CDecSafty(frmMain.flexRoomK.Item(intIndex, flexRoomKIndex.NeedQ)))
                    Me.cmdRoom.Tag = frmMain.flexRoomK.Item(intIndex, 15)

                    Me.txtIn_0.Focus()

            End Select

            Me.Tag = ""
        End If

    End Sub

    Private Sub frmKankiSub05_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Enter moves focus to the next control and Shift+Enter to the previous one. This is skipped
    ''' while a C1FlexGrid has focus, so the grid keeps its own Enter handling. It relies on
    ''' KeyPreview being set in InitiailizeControl.
    ''' </summary>
    Private Sub frmKankiSub05_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim blnFlexGrid As Boolean
        Dim blnForward As Boolean

        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Enter
                '入力を確定した場合

                blnFlexGrid = False
                If TypeOf Me.ActiveControl Is C1.Win.C1FlexGrid.C1FlexGrid Then
                    blnFlexGrid = True
                End If
                If Not blnFlexGrid Then
                    '前・後カーソルの設定
                    blnForward = Not (e.Modifiers = System.Windows.Forms.Keys.Shift)
                    '次コントロールへフォーカス設定
                    Me.SelectNextControl(Me.ActiveControl, blnForward, True, True, True)
                End If

        End Select

    End Sub

    Private Sub frmKankiSub05_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Tag = "Initialize"

        '各コントロールの初期化
        InitiailizeControl()

    End Sub

    Private Sub InitiailizeControl()
        '各コントロールの初期化処理
        Me.KeyPreview = True

        ' The nine floor entries map list indices 0 to 8 to the stored floor values 1 to 9.
        With Me.cboFloor
            '階数リスト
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

        With Me.txtRoomName
            '部屋名
            .Text = ""
            .ImeMode = System.Windows.Forms.ImeMode.[On]
            .TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        End With

        With Me.txtIn_0
            '入力データ０
            .Text = ""
            .ImeMode = System.Windows.Forms.ImeMode.Disable
            .TextAlign = HorizontalAlignment.Right
        End With

        With Me.txtIn_1
            '入力データ１
            .Text = ""
            .ImeMode = System.Windows.Forms.ImeMode.Disable
            .TextAlign = HorizontalAlignment.Right
        End With

        With Me.txtCalcQ
            '必要換気量
            .Text = ""
            .TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            .TabIndex = 0
            ' Read-only because the quantity is only ever derived from the inputs.
            .ReadOnly = True
        End With

    End Sub

#Region "     計算処理　"

    Private Sub Calc_Q()

        Dim curV As Decimal = 0
        Dim sngIn_0 As Decimal
        Dim sngIn_1 As Decimal

        sngIn_0 = CDecSafty(Me.txtIn_0.Text)
        sngIn_1 = CDecSafty(Me.txtIn_1.Text)

        ' Up to 2.5 the quantity is 25 × In_0, and above it is 10 × In_0 × In_1. For example, In_0
        ' = 20 with In_1 = 2.4 gives 500, and In_1 = 3 gives 600. At exactly 2.5 both formulas
        ' give 25 × In_0, so the result doesn't jump at the threshold.
        If System.Convert.ToDouble(sngIn_1) <= 2.5 Then
            curV = 25 * sngIn_0
        Else
            curV = 10 * sngIn_0 * sngIn_1
        End If


        ' The value passes through fRound with two decimals requested and is shown in "0.00" form.
        ' A blank input is parsed by CDecSafty before this point.
        curV = fRound(curV, 2, 1, 0)

        Me.txtCalcQ.Text = Format(curV, "0.00")

    End Sub

    Private Sub txtIn_0_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIn_0.KeyPress, txtIn_1.KeyPress

        ' Only the digits 0 to 9, Backspace and the period get through to either input box; every
        ' other keystroke is marked handled and dropped.
        If Not ((e.KeyChar >= ChrW(&H30) AndAlso e.KeyChar < ChrW(&H3A)) OrElse (e.KeyChar = ChrW(Keys.Back)) OrElse (e.KeyChar = ChrW(&H2E))) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Each change in either input recomputes the quantity at once, so txtCalcQ always follows the
    ''' current text.
    ''' </summary>
    Private Sub txtIn_0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIn_0.TextChanged, txtIn_1.TextChanged

        Call Calc_Q()

    End Sub

#End Region

    ''' <summary>
    ''' Clicking the list opens the dropdown right away, and the Space key does the same in
    ''' cboFloor_KeyUp.
    ''' </summary>
    Private Sub cboFloor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFloor.Click

        'ドロップダウンの場合
        If Me.cboFloor.DroppedDown = False Then
            Me.cboFloor.DroppedDown = True
        End If
    End Sub

    Private Sub cboFloor_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFloor.KeyUp

        Dim intKeyCode As Short = CShort(e.KeyCode)

        Select Case intKeyCode
            Case System.Windows.Forms.Keys.Space
                '半角スペースの場合
                If Me.cboFloor.DroppedDown = False Then
                    Me.cboFloor.DroppedDown = True
                End If
        End Select

    End Sub

#Region "　　　部屋一覧の作成　"

    Private Sub cmdRoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRoom.Click
        Dim intRoomNo As Short = 0

        ' On OK the current row of frmRoom.flexRoom supplies the floor (1-based, hence the -1),
        ' name, area-like and height-like inputs, and the room ID. Setting the inputs triggers
        ' Calc_Q, and the ID kept in cmdRoom.Tag is later written to column 15.
        If frmRoom.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            intRoomNo = CShort(frmRoom.flexRoom.Row)

            Me.cboFloor.SelectedIndex = CIntSafty(frmRoom.flexRoom.Item(intRoomNo, flexRoomTextMatrixIndex.ID)) - 1

            Me.txtRoomName.Text = Trim(CStr(frmRoom.flexRoom.Item(intRoomNo, 6)))
            Me.txtIn_0.Text = CStr(CSngSafty(frmRoom.flexRoom.Item(intRoomNo, flexRoomTextMatrixIndex.RoomArea)))
            Me.txtIn_1.Text = CStr(CSngSafty(frmRoom.flexRoom.Item(intRoomNo, flexRoomTextMatrixIndex.RoomHeight)))
            Me.cmdRoom.Tag = CIntSafty(frmRoom.flexRoom.Item(intRoomNo, flexRoomTextMatrixIndex.RoomID))
            Me.txtIn_0.Focus()

        End If

        ' The picker is disposed whether or not OK was chosen, so each click works with a fresh
        ' instance.
        frmRoom.Dispose()

    End Sub

#End Region

End Class
