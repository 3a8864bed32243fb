' Runs the plan dialog: Load maps the 18 plan buttons to plan numbers, fills the spec-group list
' from two databases and copies the current plan and group from L_W. Load sets Tag to
' "Initialize", so the first Activated selects the plan's tab and calls tabSyurui_Click once. A
' button click or focus then sets the selected plan. OK checks that a plan is chosen, writes plan
' and group back to L_W and refreshes the main page.
Option Strict Off
Option Explicit On

' Plan choice: 18 buttons (plans 11-16 第一種, 21-26 第三種, 31-36 第一種+第三種) and the spec group
' (cboSiyou; lstSiyou holds each item's PlanGroupNo from tblHinGroupName_ACHRate).
Partial Public Class frmPlanSet

    Private Sub frmPlanSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim index As Short
        cmdPlan = New Button() {cmdPlan_11, cmdPlan_12, cmdPlan_13, cmdPlan_14, cmdPlan_15, cmdPlan_16,
                                cmdPlan_21, cmdPlan_22, cmdPlan_23, cmdPlan_24, cmdPlan_25, cmdPlan_26,
                                cmdPlan_31, cmdPlan_32, cmdPlan_33, cmdPlan_34, cmdPlan_35, cmdPlan_36}
        For index = 0 To 17
            ' Each group of six indexes is one tab: index 7 gives (1+1)*10 + 1+1 = 22, index 0
            ' gives 11 and index 17 gives 36.
            mtblPlanNo(index) = (index \ 6 + 1) * 10 + index Mod 6 + 1
        Next index
        mintBakPlan = L_W.PlanNo
        mstrPlanName = L_W.PlanName
        mintSelectPlanNo = L_W.PlanNo
        mintSelectPlanGroupNo = L_W.PlanGroupNo

        cboSiyou.Items.Clear() : lstSiyou.Items.Clear()
        ' The PES database is read first, so for a GroupNo found in both databases the PES name is
        ' the one kept.
        AddSiyou(gcnMstHinAutoPESDatabase)
        AddSiyou(gcnMstHinAutoSPDatabase)
        mintSelectPlanGroupNoSelectIndex = lstSiyou.Items.IndexOf(CStr(L_W.PlanGroupNo))
        ' An unknown group falls back to the first item, but with an empty list the index stays -1
        ' and nothing is selected.
        If mintSelectPlanGroupNoSelectIndex < 0 And cboSiyou.Items.Count > 0 Then mintSelectPlanGroupNoSelectIndex = 0
        ' A SelectedIndex set in code does not raise SelectionChangeCommitted, so
        ' mintSelectPlanGroupNo keeps L_W's value even after the fallback to 0.
        If mintSelectPlanGroupNoSelectIndex >= 0 Then cboSiyou.SelectedIndex = mintSelectPlanGroupNoSelectIndex
        Me.Tag = "Initialize"
    End Sub

    Private Sub AddSiyou(ByVal cn As OleDb.OleDbConnection)
        ' Groups of a closed connection are left out of both lists.
        If cn.State <> ConnectionState.Open Then Exit Sub
        gcmdMstHinAuto.Connection = cn
        gcmdMstHinAuto.CommandText = "select GroupNo, GroupName from tblHinGroupName_ACHRate ORDER BY GroupNo, RecNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        Do While gdbRDMstHinAuto.Read
            ' The duplicate check keeps lstSiyou and cboSiyou index-aligned, and each combo index
            ' maps to the GroupNo at the same position.
            If Not lstSiyou.Items.Contains(gdbRDMstHinAuto("GroupNo").ToString) Then
                lstSiyou.Items.Add(gdbRDMstHinAuto("GroupNo").ToString)
                cboSiyou.Items.Add(gdbRDMstHinAuto("GroupName").ToString)
            End If
        Loop
        gdbRDMstHinAuto.Close()
    End Sub

    Private Sub frmPlanSet_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires each time the form regains focus; the Tag check limits the set-up to the
        ' first activation, and Leave also clears it.
        If Me.Tag <> "Initialize" Then Exit Sub
        Me.Tag = ""
        If mintSelectPlanNo >= 11 And mintSelectPlanNo <= 36 Then
            ' Plan 23 gives 2 - 1, which is tab 1; a plan number outside 11-36 leaves the tab
            ' unchanged.
            tabSyurui.SelectedIndex = mintSelectPlanNo \ 10 - 1
        End If
        tabSyurui_Click(tabSyurui, e)
    End Sub

    Private Sub frmPlanSet_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Leave
        Me.Tag = ""
    End Sub

    ' One handler for the 18 plan buttons (tabSyurui_Click calls it with the button as sender).
    Private Sub cmdPlan_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlan_11.Click, cmdPlan_12.Click, cmdPlan_13.Click,
        cmdPlan_14.Click, cmdPlan_15.Click, cmdPlan_16.Click, cmdPlan_21.Click, cmdPlan_22.Click, cmdPlan_23.Click, cmdPlan_24.Click, cmdPlan_25.Click,
        cmdPlan_26.Click, cmdPlan_31.Click, cmdPlan_32.Click, cmdPlan_33.Click, cmdPlan_34.Click, cmdPlan_35.Click, cmdPlan_36.Click,
        cmdPlan_11.GotFocus, cmdPlan_12.GotFocus, cmdPlan_13.GotFocus, cmdPlan_14.GotFocus, cmdPlan_15.GotFocus, cmdPlan_16.GotFocus,
        cmdPlan_21.GotFocus, cmdPlan_22.GotFocus, cmdPlan_23.GotFocus, cmdPlan_24.GotFocus, cmdPlan_25.GotFocus, cmdPlan_26.GotFocus,
        cmdPlan_31.GotFocus, cmdPlan_32.GotFocus, cmdPlan_33.GotFocus, cmdPlan_34.GotFocus, cmdPlan_35.GotFocus, cmdPlan_36.GotFocus
        ' GotFocus is handled too, so tabbing onto a button selects its plan; a sender outside
        ' cmdPlan gives -1 and is ignored.
        Dim index As Short = Array.IndexOf(cmdPlan, sender)
        If index < 0 Then Exit Sub
        mintSelectPlanNo = mtblPlanNo(index)
        lblSelectPlan.Text = cmdPlan(index).Text
    End Sub

    Private Sub cboSiyou_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSiyou.SelectionChangeCommitted
        If cboSiyou.SelectedIndex < 0 Then Exit Sub
        mintSelectPlanGroupNoSelectIndex = cboSiyou.SelectedIndex
        mintSelectPlanGroupNo = CIntSafty(lstSiyou.Items(cboSiyou.SelectedIndex))
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A plan number of 0 from L_W with no button pressed fails this check.
        If mintSelectPlanNo < 11 Or lblSelectPlan.Text = "" Then
            MsgBox("換気プランを選択してください。", MsgBoxStyle.Exclamation, "プラン変更")
            Exit Sub
        End If
        L_W.PlanNo = mintSelectPlanNo
        L_W.PlanName = lblSelectPlan.Text
        ' The group is read from the combo, so a fallback to item 0 is saved even when the user
        ' never changed it.
        If cboSiyou.SelectedIndex >= 0 Then L_W.PlanGroupNo = CIntSafty(lstSiyou.Items(cboSiyou.SelectedIndex))
        ' The page shows the plan chosen (プラン変更 puts the old one back where it is not taken).
        frmMain.DisplayPage()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
