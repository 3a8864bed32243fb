Option Strict Off
Option Explicit On
''' <summary>
''' 仕様 (eco mode's spec group): the groups the plan screen loaded into cboSiyou, their numbers in lstSiyou
''' (tblHinGroupName_ACHRate), the one in use chosen. OK (or a double-click) hands the chosen group's number
''' in mintGroupNo; the caller selects it in cboSiyou.
''' </summary>
Public Class frmSiyou

    Public mintGroupNo As Short

    Private Sub frmSiyou_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        lstGroup.Items.Clear()
        For i = 0 To frmMain.cboSiyou.Items.Count - 1
            lstGroup.Items.Add(frmMain.cboSiyou.Items(i))
        Next i
        If frmMain.cboSiyou.SelectedIndex < lstGroup.Items.Count Then lstGroup.SelectedIndex = frmMain.cboSiyou.SelectedIndex
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click, lstGroup.DoubleClick
        If lstGroup.SelectedIndex < 0 Then Exit Sub
        mintGroupNo = CIntSafty(frmMain.lstSiyou.Items(lstGroup.SelectedIndex))
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
