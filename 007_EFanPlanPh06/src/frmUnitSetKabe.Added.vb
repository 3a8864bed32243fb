Option Strict Off
Option Explicit On

Partial Public Class frmUnitSetKabe

    ''' <summary>
    ''' The rooms a wall unit of row intRow (grid intGrid: 0 flexKabe, 1 flexKabeY) may be set to:
    ''' 個別 rooms when strKobetu is 個別, else those of its area (mintAreaNo), names in lstRoomNew and
    ''' IDs in step in lstRoomIDNew.
    ''' </summary>
    Private Sub Room_Set(ByVal strKobetu As String, ByVal intRow As Short, ByVal intGrid As Short)
        Dim cboWork As New System.Windows.Forms.ComboBox
        Dim i As Short
        SetRoomCombo(cboWork, lstRoomIDNew, IIf(strKobetu = "個別", 1, 0), mintAreaNo, "")
        lstRoomNew.Items.Clear()
        For i = 0 To cboWork.Items.Count - 1
            lstRoomNew.Items.Add(cboWork.Items.Item(i))
        Next i
        cboWork.Dispose()
    End Sub

    Private Sub frmUnitSetKabe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MintStartFlg = 0
        Call InitiailizeControl()
    End Sub

    ''' <summary>The room names are set once, on the first activation.</summary>
    Private Sub frmUnitSetKabe_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        If MintStartFlg = 1 Then Exit Sub
        MintStartFlg = 1
        Call RoomNameSet()
    End Sub

    ''' <summary>Clears the read modes that the part choice used while the dialog was open.</summary>
    Private Sub frmUnitSetKabe_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmMain.mintHoodReadMode = 0
        frmMain.mintHoodReadModeAll = 0
        frmMain.mintHoodReadDuct = 0
        frmMain.mintHoodReadInOut = 0
    End Sub

    ''' <summary>
    ''' 機器の種類: パイプファン等 (optMode_0) lists the wall units in flexKabe with the hood button 一括変更; 産業有圧扇・一般扇・屋上扇
    ''' (optMode_1) lists them in flexKabeY, which InitiailizeControl put in flexKabe's place, with 部材変更 in the hood button's place.
    ''' </summary>
    Private Sub optMode_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMode_0.CheckedChanged, optMode_1.CheckedChanged
        flexKabe.Visible = optMode_0.Checked
        cmdHoodAll.Visible = optMode_0.Checked
        flexKabeY.Visible = optMode_1.Checked
        cmdBuzai.Visible = optMode_1.Checked
    End Sub

End Class
