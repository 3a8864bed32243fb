' Edits one row of frmKankiSub04.flexHood in a small dialog. Load fills the hood-shape list from
' the master and lifts the shared hood and appliance counters above every ID already in the grid.
' It then picks the row to overwrite and prefills the fields from the grid. OK computes the hood
' and appliance airflows and writes them into that row, into an appended row or into a row
' inserted below the target. The module-level modes, IDs and target row must be set before
' ShowDialog, since Load reads them, and mintRow carries Load's choice of row on to OK.
Option Strict Off
Option Explicit On

' フード・器具入力 (frmKankiSub04 cmdHoodAdd/cmdKiguAdd/cmdEdit, flexHood double-click). Its callers
' set mintHoodCalcMode (1 new hood, 2 a hood of the list), mintToolCalcMode (1 new appliance, 2 the row's
' appliance), mlngNowHoodID/mlngNowHoodIDSub/mlngNowToolID and mintTargetRow, and read frmKankiSub04.flexHood back
' after OK (Calc_Q numbers and merges the rows). The row written holds what frmKankiSub04's Activated reads from
' flexRoomK: hood columns 1-7 and 15 (B = 断面積 × 面風速 × 3600), appliance columns 8-14, 16 and 18, and the
' inputs In_4-In_7 (ガス: N, K 0.93, kW, C = N·K·Q), In_8-In_11 (灯油: N, K 12.1, kg/h, C) or In_12-In_14
' (電気: 30, kW, C), N being the hood shape's KankiHood_D factor.
Friend Class frmKankiSub041
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtHoodName As System.Windows.Forms.TextBox
    Friend WithEvents cboHoodType As System.Windows.Forms.ComboBox
    Friend WithEvents txtHoodArea As System.Windows.Forms.TextBox
    Friend WithEvents txtHoodV As System.Windows.Forms.TextBox
    Friend WithEvents txtToolName As System.Windows.Forms.TextBox
    Friend WithEvents cboFuel As System.Windows.Forms.ComboBox
    Friend WithEvents txtToolIn As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

    ' フード形状のコード（cboHoodType と同じ並び）
    Private mstrHoodCode As New List(Of String)
    ' 書き込む行（既存の行を直すときはその行、0 は行を追加）
    Private mintRow As Integer

    Public Sub New()
        Dim astrLabel() As String = {"フード名称", "フード形状", "断面積 ㎡", "面風速 m/s", "器具名", "燃料種別", "発熱量 kW / 燃料消費量 kg/h / 定格消費電力 kW"}
        Dim i As Integer

        txtHoodName = New System.Windows.Forms.TextBox
        cboHoodType = New System.Windows.Forms.ComboBox
        txtHoodArea = New System.Windows.Forms.TextBox
        txtHoodV = New System.Windows.Forms.TextBox
        txtToolName = New System.Windows.Forms.TextBox
        cboFuel = New System.Windows.Forms.ComboBox
        txtToolIn = New System.Windows.Forms.TextBox
        OK_Button = New System.Windows.Forms.Button
        Cancel_Button = New System.Windows.Forms.Button
        cboHoodType.DropDownStyle = ComboBoxStyle.DropDownList
        cboFuel.DropDownStyle = ComboBoxStyle.DropDownList
        ' The fuel order matters: index 0 gas, 1 kerosene, 2 electric is the value OK branches on,
        ' stores as CalcSelect and adds to Q1 to pick an input column.
        cboFuel.Items.AddRange(New Object() {"ガス(0.93)", "灯油(12.1)", "電気(30)"})
        ' Each control is paired with the label of the same index and placed 30 pixels below the
        ' one before, so astrLabel and ctls must keep the same length and order.
        Dim ctls() As Control = {txtHoodName, cboHoodType, txtHoodArea, txtHoodV, txtToolName, cboFuel, txtToolIn}
        For i = 0 To ctls.Length - 1
            Dim lbl As New System.Windows.Forms.Label
            lbl.Text = astrLabel(i)
            lbl.SetBounds(8, 12 + i * 30, 280, 20)
            ctls(i).SetBounds(292, 8 + i * 30, 140, 24)
            Me.Controls.Add(lbl)
            Me.Controls.Add(ctls(i))
        Next
        OK_Button.SetBounds(256, 224, 80, 26)
        OK_Button.Text = "OK"
        Cancel_Button.SetBounds(352, 224, 80, 26)
        Cancel_Button.Text = "ｷｬﾝｾﾙ"
        Me.Controls.Add(OK_Button)
        Me.Controls.Add(Cancel_Button)
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
        Me.ClientSize = New System.Drawing.Size(444, 260)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "フード・器具"
    End Sub

    Private Sub frmKankiSub041_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer
        Dim intHoodRow As Integer

        ' フード形状（CodeIndexD の KankiHood_S）
        Call OpenMstDB()
        ' Name goes to the combo and Code2 to mstrHoodCode in the same loop, so a combo index and
        ' a list index always name the same shape.
        gcmdMst.CommandText = "select * from CodeIndexD WHERE Code1=? ORDER BY RecNo"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Code1", "KankiHood_S")
        gdbRDMst = gcmdMst.ExecuteReader
        While gdbRDMst.Read
            cboHoodType.Items.Add(Trim(gdbRDMst("Name").ToString))
            mstrHoodCode.Add(Trim(gdbRDMst("Code2").ToString))
        End While
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        ' With no master rows the combo stays empty, and OK then writes an empty hood code.
        If cboHoodType.Items.Count > 0 Then cboHoodType.SelectedIndex = 0
        cboFuel.SelectedIndex = 0

        With frmKankiSub04.flexHood
            ' The counters follow the IDs already listed (a room read back from tblKanki), so new ones do not repeat them.
            For i = 1 To .Rows.Count - 1
                If CLngSafty(.Item(i, flexHoodIndex.HoodID)) > mlngHoodID Then mlngHoodID = CLngSafty(.Item(i, flexHoodIndex.HoodID))
                If CLngSafty(.Item(i, flexHoodIndex.ToolID)) > mlngToolID Then mlngToolID = CLngSafty(.Item(i, flexHoodIndex.ToolID))
            Next
            ' For example, with HoodIDs 1 and 3 listed and mlngHoodID at 2, the loop raises
            ' mlngHoodID to 3 and a new hood gets 4.
            If mintHoodCalcMode = 1 Then mlngNowHoodID = mlngHoodID + 1
            If mintToolCalcMode = 1 Then mlngNowToolID = mlngToolID + 1

            mintRow = 0
            ' A row is reused only when the target row is in range and still holds the hood and
            ' sub number the caller named. Otherwise mintRow stays 0 and OK adds a row instead of
            ' overwriting one.
            If mintHoodCalcMode = 2 And mintTargetRow >= 1 And mintTargetRow <= .Rows.Count - 1 Then
                If CLngSafty(.Item(mintTargetRow, flexHoodIndex.HoodID)) = mlngNowHoodID And _
                   CLngSafty(.Item(mintTargetRow, flexHoodIndex.HoodIDSub)) = mlngNowHoodIDSub Then
                    mintRow = mintTargetRow
                End If
            End If

            If mintHoodCalcMode = 2 Then
                ' フードの値はフードの行（サブ番号 0）から。器具の行では変えられない
                intHoodRow = .FindRow(CStr(mlngNowHoodID), 1, flexHoodIndex.HoodID, False, True, False)
                If intHoodRow > 0 Then
                    txtHoodName.Text = Trim(.Item(intHoodRow, flexHoodIndex.HoodName) & "")
                    i = mstrHoodCode.IndexOf(Trim(.Item(intHoodRow, flexHoodIndex.HoodCode) & ""))
                    If i >= 0 Then cboHoodType.SelectedIndex = i
                    txtHoodArea.Text = CStr(CDecSafty(.Item(intHoodRow, flexHoodIndex.HoodArea)))
                    txtHoodV.Text = CStr(CDecSafty(.Item(intHoodRow, flexHoodIndex.HoodV)))
                End If
                ' The hood fields are locked for an appliance row (sub number above 0) and for a
                ' row to be added under an existing hood. OK still writes their prefilled values,
                ' so the rows of a hood carry the same hood data.
                If mlngNowHoodIDSub > 0 Or mintRow = 0 Then
                    txtHoodName.Enabled = False
                    cboHoodType.Enabled = False
                    txtHoodArea.Enabled = False
                    txtHoodV.Enabled = False
                End If
            End If

            If mintRow > 0 And mintToolCalcMode = 2 Then
                txtToolName.Text = Trim(.Item(mintRow, flexHoodIndex.ToolName) & "")
                cboFuel.SelectedIndex = CIntSafty(.Item(mintRow, flexHoodIndex.CalcSelect))
                ' Q1 plus the stored fuel index picks the input column, so Q1, Q2 and P3 must stay
                ' consecutive in flexHoodIndex.
                txtToolIn.Text = CStr(CDecSafty(.Item(mintRow, flexHoodIndex.Q1 + cboFuel.SelectedIndex)))
            End If
        End With
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim intRow As Integer
        Dim intSel As Short
        Dim intN As Integer
        Dim decArea As Decimal
        Dim decV As Decimal
        Dim decIn As Decimal
        Dim decK As Decimal
        Dim decC As Decimal
        Dim lngToolID As Integer
        Dim strCode As String = ""

        decArea = CDecSafty(txtHoodArea.Text)
        decV = CDecSafty(txtHoodV.Text)
        decIn = CDecSafty(txtToolIn.Text)
        intSel = CShort(cboFuel.SelectedIndex)
        If cboHoodType.SelectedIndex >= 0 Then strCode = mstrHoodCode(cboHoodType.SelectedIndex)

        With frmKankiSub04.flexHood
            ' There are three cases: overwrite the row Load chose; append at the end for a new
            ' hood or when no target was given; or insert below the target. For example, target 3
            ' puts the new row at 4 and moves the old row 4 down.
            If mintRow > 0 Then
                intRow = mintRow
            ElseIf mintHoodCalcMode = 1 Or mintTargetRow < 1 Then
                .Rows.Count = .Rows.Count + 1
                intRow = .Rows.Count - 1
            Else
                ' 器具は同じフードの最後の行の後ろに入れる
                intRow = mintTargetRow + 1
                .Rows.Insert(intRow)
            End If

            .Item(intRow, flexHoodIndex.No) = "H" & CStr(mlngNowHoodID)
            .Item(intRow, flexHoodIndex.HoodID) = mlngNowHoodID
            .Item(intRow, flexHoodIndex.HoodIDSub) = mlngNowHoodIDSub
            .Item(intRow, flexHoodIndex.HoodName) = Trim(txtHoodName.Text)
            .Item(intRow, flexHoodIndex.HoodName_S) = SetCodeFiguretoName("KankiHood_S", strCode)
            .Item(intRow, flexHoodIndex.HoodCode) = strCode
            .Item(intRow, flexHoodIndex.HoodArea) = decArea
            .Item(intRow, flexHoodIndex.HoodV) = decV
            ' B is written only when area times velocity is positive. For example, 0.5 ㎡ at 0.3
            ' m/s gives 0.5 × 0.3 × 3600 = 540. A zero or blank input leaves the cell empty.
            If decArea * decV > 0 Then
                .Item(intRow, flexHoodIndex.NeedQ_B) = fRound(decArea * decV * 3600, 2, 1, 0)
            Else
                .Item(intRow, flexHoodIndex.NeedQ_B) = ""
            End If

            ' 器具（名称も消費量もないときは器具なし：ToolID 0）
            If Trim(txtToolName.Text) = "" And decIn = 0 Then
                .Item(intRow, flexHoodIndex.ToolNo) = ""
                .Item(intRow, flexHoodIndex.ToolID) = 0
                .Item(intRow, flexHoodIndex.ToolName) = ""
                .Item(intRow, flexHoodIndex.GasName) = ""
                .Item(intRow, flexHoodIndex.NeedQ_C) = ""
            Else
                ' An edited appliance keeps its own ToolID. A new appliance, or a row without a
                ' positive ToolID, takes mlngNowToolID, and mlngToolID is raised to match so the
                ' next new appliance numbers above it.
                If mintToolCalcMode = 2 And CLngSafty(.Item(intRow, flexHoodIndex.ToolID)) > 0 Then
                    lngToolID = CLngSafty(.Item(intRow, flexHoodIndex.ToolID))
                Else
                    lngToolID = mlngNowToolID
                    If lngToolID > mlngToolID Then mlngToolID = lngToolID
                End If
                ' N is the KankiHood_D entry for the selected hood code. The electric case below
                ' does not use it.
                intN = CIntSafty(SetCodeFiguretoName("KankiHood_D", strCode))
                Select Case intSel
                    Case 0
                        decK = 0.93D
                    Case 1
                        decK = 12.1D
                    Case Else
                        decK = 30
                End Select
                .Item(intRow, flexHoodIndex.ToolNo) = "M" & CStr(lngToolID)
                .Item(intRow, flexHoodIndex.ToolID) = lngToolID
                .Item(intRow, flexHoodIndex.ToolName) = Trim(txtToolName.Text)
                .Item(intRow, flexHoodIndex.GasName) = cboFuel.Text
                .Item(intRow, flexHoodIndex.CalcSelect) = intSel
                ' All three input columns are cleared before the selected one is written, so a row
                ' whose fuel changed keeps only the new input.
                .Item(intRow, flexHoodIndex.Q1) = ""
                .Item(intRow, flexHoodIndex.Q2) = ""
                .Item(intRow, flexHoodIndex.P3) = ""
                .Item(intRow, flexHoodIndex.Q1 + intSel) = decIn
                Select Case intSel
                    Case 0
                        ' ガス：V = N·K·Q（Q は発熱量 kW）
                        decC = fRound(intN * decK * decIn, 2, 1, 0)
                        .Item(intRow, flexHoodIndex.In_4) = intN
                        .Item(intRow, flexHoodIndex.In_5) = decK
                        .Item(intRow, flexHoodIndex.In_6) = decIn
                        .Item(intRow, flexHoodIndex.In_7) = decC
                    Case 1
                        ' 灯油：V = N·K·Q（Q は燃料消費量 kg/h）
                        decC = fRound(intN * decK * decIn, 2, 1, 0)
                        .Item(intRow, flexHoodIndex.In_8) = intN
                        .Item(intRow, flexHoodIndex.In_9) = decK
                        .Item(intRow, flexHoodIndex.In_10) = decIn
                        .Item(intRow, flexHoodIndex.In_11) = decC
                    Case Else
                        ' 電気：定格消費電力 kW × 30
                        decC = fRound(decK * decIn, 2, 1, 0)
                        .Item(intRow, flexHoodIndex.In_12) = decK
                        .Item(intRow, flexHoodIndex.In_13) = decIn
                        .Item(intRow, flexHoodIndex.In_14) = decC
                End Select
                .Item(intRow, flexHoodIndex.NeedQ_C) = decC
            End If
        End With
        ' Raising mlngHoodID after the write makes the next new hood number above this one.
        If mlngNowHoodID > mlngHoodID Then mlngHoodID = mlngNowHoodID

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The grid is written only in OK, so cancelling leaves flexHood unchanged, though the counters
    ''' Load raised stay raised.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
