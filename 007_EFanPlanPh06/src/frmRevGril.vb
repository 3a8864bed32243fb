Option Strict Off
Option Explicit On
''' <summary>
''' 室内端末 一括変更 of 天井設置機器の一括設定 (frmUnitSet.cmdGrilAll): one grille part number (the parts the
''' grille grid offers, its column 3 list) for every grille row of the shown unit whose duct size is the part's
''' (tbl_grille_V.duct). A row is changed as its own cell edit changes it: part number in column 3, column 11
''' marked for 適用 (UpdateUnitData), frmUnitSet.mintRevSw set.
''' </summary>
Public Class frmRevGril

    Private Sub frmRevGril_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strHinban As String
        For Each strHinban In Split(frmUnitSet.flexGril.Cols(3).ComboList, "|")
            If Trim(strHinban) <> "" Then cboGril.Items.Add(strHinban)
        Next
        If cboGril.Items.Count > 0 Then cboGril.SelectedIndex = 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Integer
        Dim intDuct As Integer = 0
        Dim intCnt As Integer = 0
        If cboGril.SelectedIndex < 0 Then Exit Sub
        gcmdMst.CommandText = "select duct from tbl_grille_V WHERE Hinban_GR=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("Hinban_GR", cboGril.Text)
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.Read() Then intDuct = CIntSafty(gdbRDMst("duct").ToString)
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        With frmUnitSet.flexGril
            For i = .Rows.Fixed To .Rows.Count - 1
                If intDuct <> 0 And CIntSafty(CStr(.Item(i, 2) & "")) <> intDuct Then Continue For
                .Item(i, 3) = cboGril.Text
                .Item(i, 11) = 1
                intCnt = intCnt + 1
            Next i
        End With
        If intCnt = 0 Then
            MsgBox(cboGril.Text & " に合うダクト径の室内端末がありません。", MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        frmUnitSet.mintRevSw = 1
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
