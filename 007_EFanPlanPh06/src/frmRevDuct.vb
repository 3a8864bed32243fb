Option Strict Off
Option Explicit On
''' <summary>
''' ダクト 径別変更 of 天井設置機器の一括設定 (frmUnitSet.cmdDuctKei): one row per duct size of the shown unit's
''' ducts, a duct kind chosen for a size (the plan's list, frmMain's cboSyurui names / lstSyurui codes) changes
''' every duct row of that size as frmRevDuctAll does (column 2 name, 8 code, 5 marked; frmUnitSet.mintRevSw);
''' a size left blank, and rows of a locked kind (A0/A1), stay.
''' </summary>
Public Class frmRevDuct

    Private Sub frmRevDuct_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim strList As String = ""
        For i = 0 To frmMain.lstSyurui.Items.Count - 1
            strList = strList & IIf(i = 0, "", "|") & frmMain.cboSyurui.Items(i)
            lstSyurui.Items.Add(frmMain.lstSyurui.Items(i))
        Next i
        flexKei.Cols(1).ComboList = strList
        With frmUnitSet.flexDuct
            For i = .Rows.Fixed To .Rows.Count - 1
                If .Item(i, 8) = "A0" Or .Item(i, 8) = "A1" Then Continue For
                If flexKei.FindRow(CStr(.Item(i, 1)), flexKei.Rows.Fixed, 0, False, True, False) >= 0 Then Continue For
                flexKei.Rows.Count = flexKei.Rows.Count + 1
                flexKei.Item(flexKei.Rows.Count - 1, 0) = CStr(.Item(i, 1))
                flexKei.Item(flexKei.Rows.Count - 1, 1) = ""   ' blank: the size stays as it is
            Next i
        End With
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Integer
        Dim intKei As Integer
        Dim intSyurui As Integer
        With frmUnitSet.flexDuct
            For i = .Rows.Fixed To .Rows.Count - 1
                If .Item(i, 8) = "A0" Or .Item(i, 8) = "A1" Then Continue For
                intKei = flexKei.FindRow(CStr(.Item(i, 1)), flexKei.Rows.Fixed, 0, False, True, False)
                If intKei < 0 Then Continue For
                intSyurui = frmMain.cboSyurui.Items.IndexOf(CStr(flexKei.Item(intKei, 1) & ""))
                If intSyurui < 0 Or intSyurui >= lstSyurui.Items.Count Then Continue For
                .Item(i, 2) = flexKei.Item(intKei, 1)
                .Item(i, 8) = lstSyurui.Items(intSyurui)
                .Item(i, 5) = 1
                frmUnitSet.mintRevSw = 1
            Next i
        End With
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
