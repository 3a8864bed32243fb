Option Strict Off
Option Explicit On
''' <summary>
''' ダクト 一括変更 of 天井設置機器の一括設定 (frmUnitSet.cmdDuctAll): one duct kind (the plan's list, frmMain's
''' cboSyurui names / lstSyurui codes) for every duct row of the shown unit. A row is changed as its own cell
''' edit changes it: kind name in column 2, its code in column 8, column 5 marked for 適用 (UpdateUnitData),
''' and frmUnitSet.mintRevSw set; rows of a locked kind (A0/A1, as flexDuct_BeforeEdit refuses them) stay.
''' </summary>
Public Class frmRevDuctAll

    Private Sub frmRevDuctAll_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        For i = 0 To frmMain.lstSyurui.Items.Count - 1
            cboSyurui.Items.Add(frmMain.cboSyurui.Items(i))
            lstSyurui.Items.Add(frmMain.lstSyurui.Items(i))
        Next i
        If cboSyurui.Items.Count > 0 Then cboSyurui.SelectedIndex = 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Integer
        If cboSyurui.SelectedIndex < 0 Then Exit Sub
        With frmUnitSet.flexDuct
            For i = .Rows.Fixed To .Rows.Count - 1
                If .Item(i, 8) = "A0" Or .Item(i, 8) = "A1" Then Continue For
                .Item(i, 2) = cboSyurui.Text
                .Item(i, 8) = lstSyurui.Items(cboSyurui.SelectedIndex)
                .Item(i, 5) = 1
                frmUnitSet.mintRevSw = 1
            Next i
        End With
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
