Option Strict Off
Option Explicit On
''' <summary>
''' ルーバー選択（呼び出し側が使うメンバーだけの最も簡単なフォーム）: the louvres of the part's type, one chosen
''' </summary>
Friend Class frmLouver
    Inherits System.Windows.Forms.Form

    Public MintMode As Short
    Public MstrHinbanD As String
    Public MstrLVHinban As String
    Public lblHinban As New Label
    Public lstLouver As New ListBox
    Public WithEvents OK_Button As New Button
    Public WithEvents Cancel_Button As New Button

    Public Sub New()
        MyBase.New()
        Me.Text = "ルーバー選択"
        OK_Button.Text = "OK" : OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK : OK_Button.SetBounds(100, 200, 75, 23)
        Cancel_Button.Text = "ｷｬﾝｾﾙ" : Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel : Cancel_Button.SetBounds(190, 200, 75, 23)
        Me.AcceptButton = OK_Button : Me.CancelButton = Cancel_Button
        lblHinban.SetBounds(12, 12, 250, 18) : lstLouver.SetBounds(12, 36, 250, 150)
        Me.Controls.AddRange(New Control() {lblHinban, lstLouver, OK_Button, Cancel_Button})
    End Sub

    ' The louvres of the part's louvre type (its grille row's LVType in tbl_grille_V, the louvres in MstHinS4LNew);
    ' the one it has is chosen.
    Private Sub frmLouver_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strLVType As String = ""
        gcmdMst.CommandText = "select LVType from tbl_grille_V WHERE MainPN_GR=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN_GR", GetMainPN(MstrHinbanD))
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.Read() Then strLVType = Trim(gdbRDMst("LVType").ToString)
        gdbRDMst.Close()
        gcmdMst.CommandText = "select Hinban from MstHinS4LNew WHERE LVType=? ORDER BY Hinban"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@LVType", strLVType)
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read()
            lstLouver.Items.Add(Trim(gdbRDMst("Hinban").ToString))
        Loop
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        lstLouver.SelectedIndex = lstLouver.Items.IndexOf(MstrLVHinban)
    End Sub

    ' OK: the louvre chosen (none chosen keeps the one it had).
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If lstLouver.SelectedIndex >= 0 Then MstrLVHinban = lstLouver.Text
    End Sub

End Class
