' Load fills the before-combo with distinct entries from one grid's part-number and part-name
' columns, and fills the after-combo from the master table, both as "part : name". OK checks both
' choices and cuts each back to the text before the colon into mstrOrgHinban and mstrNewHinban. It
' then shows frmChgHinban modally and closes with OK only if that dialog does. The shared gcmdMst
' command and gdbRDMst reader are reused, so the reader is closed before Load ends.
Option Strict Off
Option Explicit On
''' <summary>
''' 一括変更: pick a part number in use (cboOrgHinban, from the grid shown) and the part to put in its
''' place (cboNewHinban, from MstHin0New), then confirm in frmChgHinban. Items read "品番 : 品名".
''' mintQhiMode goes on to frmChgHinban (1 from 一括変更(Q-hi)).
''' </summary>
Public Class frmAllRev
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' These stay empty until OK gets past both checks, and they are not reset if the confirmation
    ''' is then refused.
    ''' </summary>
    Public mstrOrgHinban As String = ""
    Public mstrNewHinban As String = ""
    Public mintQhiMode As Short = 0
    Friend WithEvents lblOrg As New System.Windows.Forms.Label
    Friend WithEvents lblNew As New System.Windows.Forms.Label
    Friend WithEvents cboOrgHinban As New System.Windows.Forms.ComboBox
    Friend WithEvents cboNewHinban As New System.Windows.Forms.ComboBox
    Friend WithEvents OK_Button As New System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As New System.Windows.Forms.Button

    Public Sub New()
        Me.Text = "一括変更"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MaximizeBox = False : Me.MinimizeBox = False
        Me.ClientSize = New System.Drawing.Size(460, 130)
        lblOrg.SetBounds(12, 15, 90, 20) : lblOrg.Text = "変更前品番"
        lblNew.SetBounds(12, 50, 90, 20) : lblNew.Text = "変更後品番"
        cboOrgHinban.SetBounds(110, 12, 336, 20) : cboOrgHinban.DropDownStyle = ComboBoxStyle.DropDownList
        cboNewHinban.SetBounds(110, 47, 336, 20) : cboNewHinban.DropDownStyle = ComboBoxStyle.DropDownList
        OK_Button.SetBounds(236, 90, 100, 28) : OK_Button.Text = "OK"
        Cancel_Button.SetBounds(346, 90, 100, 28) : Cancel_Button.Text = "キャンセル"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lblOrg, lblNew, cboOrgHinban, cboNewHinban, OK_Button, Cancel_Button})
        Me.CancelButton = Cancel_Button
    End Sub

    Private Sub frmAllRev_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        ' Cleared on every load, so a form shown again does not list its entries twice.
        cboOrgHinban.Items.Clear()
        ' The parts of the grid frmChgHinban will scan (gintHinbanSw 0 flexSelect, 1 flexOther).
        If gintHinbanSw = 0 Then
            For i = 3 To frmMain.flexSelect.Rows.Count - 1
                AddOrg(frmMain.flexSelect.Item(i, HinbanIndex.Fdhinban), frmMain.flexSelect.Item(i, HinbanIndex.Fdhinmei))
            Next
        Else
            For i = 1 To frmMain.flexOther.Rows.Count - 1
                AddOrg(frmMain.flexOther.Item(i, OtherIndex.Fdhinban), frmMain.flexOther.Item(i, OtherIndex.Fdhinmei))
            Next
        End If
        cboNewHinban.Items.Clear()
        ' This query has no parameters, so any left on the shared command from an earlier use are
        ' removed first.
        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select Hinban, Hinmei from MstHin0New Order By Hinban"
        gdbRDMst = gcmdMst.ExecuteReader()
        Do While gdbRDMst.Read()
            cboNewHinban.Items.Add(Trim(gdbRDMst("Hinban").ToString) & " : " & Trim(gdbRDMst("Hinmei").ToString))
        Loop
        gdbRDMst.Close()
        ' With no items the combo stays unselected, its Text is empty, and OK rejects it.
        If cboOrgHinban.Items.Count > 0 Then cboOrgHinban.SelectedIndex = 0
        If cboNewHinban.Items.Count > 0 Then cboNewHinban.SelectedIndex = 0
    End Sub

    Private Sub AddOrg(ByVal objHinban As Object, ByVal objHinmei As Object)
        Dim strItem As String
        ' Appending "" turns an empty (Nothing) cell into a string. Rows whose part number is
        ' empty or "#" are skipped.
        If Trim(CStr(objHinban & "")) = "" Or Trim(CStr(objHinban & "")) = "#" Then Exit Sub
        strItem = Trim(CStr(objHinban)) & " : " & Trim(CStr(objHinmei & ""))
        ' Only identical "part : name" strings are merged. The same part on many rows shows once,
        ' but a part listed with two different names shows twice.
        If Not cboOrgHinban.Items.Contains(strItem) Then cboOrgHinban.Items.Add(strItem)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If cboOrgHinban.Text = "" Or cboNewHinban.Text = "" Then
            MsgBox("変更前と変更後の品番を選択してください。", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' For "AB-12 : Fan", splitting at ':' gives "AB-12 " and Trim leaves "AB-12".
        mstrOrgHinban = Trim(cboOrgHinban.Text.Split(":")(0))
        mstrNewHinban = Trim(cboNewHinban.Text.Split(":")(0))
        If mstrOrgHinban = mstrNewHinban Then
            MsgBox("変更前と変更後の品番が同じです。", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        frmChgHinban.mintQhiMode = mintQhiMode
        If frmChgHinban.ShowDialog() = DialogResult.OK Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
        ' Disposing the default instance makes the next reference create a new one, which is why
        ' the mode is set again before every ShowDialog. If the confirmation is refused, this form
        ' stays open for another choice.
        frmChgHinban.Dispose()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
