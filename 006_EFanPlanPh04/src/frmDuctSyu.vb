' Load fills the visible combo and a hidden code list through setDuctSyurui, looks up the stored
' DuctCode for the current grid row and selects the matching item. OK replaces that row's
' tblDuctPipe record with the chosen type. Both steps key the record on RoomID, RoomIDSub and
' KikiType, where KikiType is gintHinbanSw. Both read the key from the grid's current Row, so that
' row must not change while the dialog is open. Cancel writes nothing.
Option Strict Off
Option Explicit On
''' <summary>
''' ダクト種類変更 (品番情報's cmdDuctSyu, shown for natural-supply ceiling inlets): the duct type of the row (types as
''' basFigure.setDuctSyurui lists them), kept in tblDuctPipe as frmDuctExtension keeps its duct (KikiFlg 9, which
''' 適用 and 保存 keep while the row's part stays).
''' </summary>
Public Class frmDuctSyu
    Inherits System.Windows.Forms.Form
    Friend WithEvents lblStatic_0 As New System.Windows.Forms.Label
    Friend WithEvents cboSyu As New System.Windows.Forms.ComboBox
    Friend WithEvents lstSyurui As New System.Windows.Forms.ListBox
    Friend WithEvents OK_Button As New System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As New System.Windows.Forms.Button

    Public Sub New()
        Me.Text = "ダクト種類変更"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MaximizeBox = False : Me.MinimizeBox = False
        Me.ClientSize = New System.Drawing.Size(300, 100)
        lblStatic_0.SetBounds(12, 15, 80, 20) : lblStatic_0.Text = "ダクト種類："
        cboSyu.SetBounds(96, 12, 192, 20) : cboSyu.DropDownStyle = ComboBoxStyle.DropDownList
        ' Never shown. Item n holds the duct code for combo item n, so the combo's SelectedIndex
        ' indexes straight into it.
        lstSyurui.Visible = False
        OK_Button.SetBounds(96, 60, 90, 28) : OK_Button.Text = "OK"
        Cancel_Button.SetBounds(198, 60, 90, 28) : Cancel_Button.Text = "キャンセル"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lblStatic_0, cboSyu, lstSyurui, OK_Button, Cancel_Button})
        Me.CancelButton = Cancel_Button
    End Sub

    'The row's key: flexSelect columns 10/41 or flexOther columns 15/24, KikiType 0/1 (as frmDuctExtension).
    Private Sub GetRoomKey(ByRef intRoomId As Integer, ByRef intSub As Integer)
        If gintHinbanSw = 0 Then
            intRoomId = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, HinbanIndex.RoomID))
            intSub = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, HinbanIndex.RoomIDSub))
        Else
            intRoomId = CIntSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, OtherIndex.RoomID))
            intSub = CIntSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, OtherIndex.RoomIDSub))
        End If
    End Sub

    Private Sub frmDuctSyu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intRoomId, intSub As Integer
        Dim strDuctSyu As String = ""
        Dim intIndex As Short
        basCommon.OpenMstDB()
        Call basFigure.setDuctSyurui(L_W.PlanGroupNo, cboSyu, lstSyurui)
        GetRoomKey(intRoomId, intSub)
        ' The ? markers are positional, so the parameters must be added in the order they appear
        ' in the SQL. The names only label them.
        gcmd.Parameters.Clear()
        gcmd.CommandText = "SELECT DuctCode FROM tblDuctPipe WHERE RoomID=? AND RoomIDSub=? AND KikiType=?"
        gcmd.Parameters.AddWithValue("RoomID", intRoomId)
        gcmd.Parameters.AddWithValue("RoomIDSub", intSub)
        gcmd.Parameters.AddWithValue("KikiType", gintHinbanSw)
        gdbRD = gcmd.ExecuteReader
        ' Only the first matching row is read. With none, strDuctSyu stays empty.
        If gdbRD.Read Then strDuctSyu = Trim(gdbRD("DuctCode").ToString)
        gdbRD.Close()
        gcmd.Parameters.Clear()
        For intIndex = 0 To lstSyurui.Items.Count - 1
            ' The loop does not stop at a match, so if two codes are equal the later item is
            ' selected. With no match, the selection is left as setDuctSyurui set it.
            If lstSyurui.Items(intIndex) = strDuctSyu Then cboSyu.SelectedIndex = intIndex
        Next intIndex
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim intRoomId, intSub As Integer
        ' SelectedIndex is -1 when no item is chosen.
        If cboSyu.SelectedIndex < 0 Then
            MsgBox("ダクト種類が選択されていません。" & vbCrLf & "ダクト種類を選択してください。", MsgBoxStyle.Exclamation, "ダクト種類変更")
            Exit Sub
        End If
        GetRoomKey(intRoomId, intSub)
        gcmd.Parameters.Clear()
        ' Deleting first makes the insert replace the row's record instead of adding a second one
        ' for the same key.
        gcmd.CommandText = "DELETE FROM tblDuctPipe WHERE RoomID=? AND RoomIDSub=? AND KikiType=?"
        gcmd.Parameters.AddWithValue("RoomID", intRoomId)
        gcmd.Parameters.AddWithValue("RoomIDSub", intSub)
        gcmd.Parameters.AddWithValue("KikiType", gintHinbanSw)
        gcmd.ExecuteNonQuery()
        ' The delete's three parameters are kept, so they fill the first three markers here.
        ' Hinban, Syu and DuctCode fill the rest, and KikiFlg is the literal 9.
        gcmd.CommandText = "INSERT INTO tblDuctPipe (RoomID,RoomIDSub,KikiType,Hinban,KikiFlg,Syu,DuctCode) VALUES (?,?,?,?,9,?,?)"
        gcmd.Parameters.AddWithValue("Hinban", Trim(frmHinban.lblHinban(0).Text))
        gcmd.Parameters.AddWithValue("Syu", Trim(cboSyu.Text))
        gcmd.Parameters.AddWithValue("DuctCode", Trim(lstSyurui.Items(cboSyu.SelectedIndex)))
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()
        ' Only a flexOther row gets the mark in column 4. A flexSelect row is left unchanged here.
        If gintHinbanSw = 1 Then frmMain.flexOther.Item(frmMain.flexOther.Row, 4) = "○"
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
