' Opens the project's data, keeps the highest tblKanki ID in mlngID and hands each dialog its work
' through module-level variables. mintCalcMode, mlngNowID and mKankiCalcCode are set before
' ShowDialog. C04 entries go to frmKankiSub05 and every other code to frmKankiSub04. Each dialog
' is disposed after it closes, so the next click opens a fresh default instance whose Load reads
' the new values.
Option Strict Off
Option Explicit On

' 局所換気計算: host of frmKankiSub04/05 and frmKankiHelp. Loads tblKanki of the project named by
' L_W.KanriNo into flexRoomK (ReadKankiData) and the plan's rooms into flexRoom; 保存 writes tblKanki back.
Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents flexRoomK As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexRoom As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdKitchen As System.Windows.Forms.Button
    Friend WithEvents cmdParking As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    Public Sub New()
        flexRoomK = New C1.Win.C1FlexGrid.C1FlexGrid
        flexRoom = New C1.Win.C1FlexGrid.C1FlexGrid
        cmdKitchen = New System.Windows.Forms.Button
        cmdParking = New System.Windows.Forms.Button
        cmdHelp = New System.Windows.Forms.Button
        cmdSave = New System.Windows.Forms.Button
        cmdClose = New System.Windows.Forms.Button
        ' Row 0 is the only fixed row and serves as the header, so the ID loop and the
        ' double-click handler treat rows from 1 on as data.
        flexRoomK.Cols.Count = 50
        flexRoomK.Cols.Fixed = 0
        flexRoomK.Rows.Count = 1
        flexRoomK.Rows.Fixed = 1
        flexRoomK.SetBounds(8, 8, 880, 420)
        flexRoom.Cols.Count = 31
        flexRoom.Cols.Fixed = 0
        flexRoom.Rows.Count = 1
        flexRoom.Rows.Fixed = 1
        ' flexRoom is never shown. It only holds the plan's rooms read in Load.
        flexRoom.Visible = False
        cmdKitchen.SetBounds(8, 436, 160, 28) : cmdKitchen.Text = "火を使用する部屋"
        cmdParking.SetBounds(176, 436, 160, 28) : cmdParking.Text = "駐車場"
        cmdHelp.SetBounds(344, 436, 160, 28) : cmdHelp.Text = "換気回数のめやす"
        cmdSave.SetBounds(640, 436, 120, 28) : cmdSave.Text = "保存"
        cmdClose.SetBounds(768, 436, 120, 28) : cmdClose.Text = "終了"
        Me.Controls.Add(flexRoomK)
        Me.Controls.Add(flexRoom)
        Me.Controls.Add(cmdKitchen)
        Me.Controls.Add(cmdParking)
        Me.Controls.Add(cmdHelp)
        Me.Controls.Add(cmdSave)
        Me.Controls.Add(cmdClose)
        Me.ClientSize = New System.Drawing.Size(896, 472)
        Me.Text = "局所換気計算"
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer

        mstrKanriNo = L_W.KanriNo
        ' A missing EFanPlan.mdb for the project closes the form before any database is opened.
        If My.Computer.FileSystem.FileExists(gIni.strWorkFolder & "\" & mstrKanriNo & "\EFanPlan.mdb") = False Then
            MsgBox("物件データがありません。", MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
            Exit Sub
        End If
        Call OpenKenDB(mstrKanriNo, gIni.strWorkFolder)
        ' The guide (frmKankiHelp) reads the master through gcmdMst.
        Call OpenMstDB()
        ' The check runs after both databases are open. If it fails, the form closes before either
        ' grid is filled.
        If Open_Check() = False Then
            Me.Close()
            Exit Sub
        End If
        Call ReadRoomData(flexRoom, 0)
        Call ReadKankiData(flexRoomK)
        ' mlngID becomes the highest ID listed, and a new entry takes mlngID + 1. For example, IDs
        ' 2 and 5 give 5, and the next new entry is 6.
        mlngID = 0
        For i = 1 To flexRoomK.Rows.Count - 1
            If CLngSafty(flexRoomK(i, flexRoomKIndex.ID)) > mlngID Then mlngID = CLngSafty(flexRoomK(i, flexRoomKIndex.ID))
        Next
    End Sub

    Private Sub cmdKitchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKitchen.Click, cmdParking.Click
        mintCalcMode = CalcModeEnum.NewMode
        mlngNowID = mlngID + 1
        ' One handler serves both buttons, and the sender picks the calculation code and the
        ' dialog that opens.
        If sender Is cmdParking Then
            mKankiCalcCode = "C04"
            frmKankiSub05.ShowDialog()
            frmKankiSub05.Dispose()
        Else
            mKankiCalcCode = "C03"
            frmKankiSub04.ShowDialog()
            frmKankiSub04.Dispose()
        End If
    End Sub

    Private Sub flexRoomK_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexRoomK.DoubleClick
        ' The header row is ignored. The row's own ID and code are passed on, and any code but C04
        ' opens frmKankiSub04.
        If flexRoomK.Row < 1 Then Exit Sub
        mintCalcMode = CalcModeEnum.EditMode
        mlngNowID = CLngSafty(flexRoomK(flexRoomK.Row, flexRoomKIndex.ID))
        mKankiCalcCode = Trim(CStr(flexRoomK(flexRoomK.Row, flexRoomKIndex.CalcCode)))
        If mKankiCalcCode = "C04" Then
            frmKankiSub05.ShowDialog()
            frmKankiSub05.Dispose()
        Else
            frmKankiSub04.ShowDialog()
            frmKankiSub04.Dispose()
        End If
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' The guide of the chosen row's kind (tblKankiHelp.KankiCode); with none chosen, the rooms that use fire.
        mKankiCalcCode = "C03"
        If flexRoomK.Row >= 1 Then
            If Trim(CStr(flexRoomK(flexRoomK.Row, flexRoomKIndex.CalcCode))) = "C04" Then mKankiCalcCode = "C04"
        End If
        frmKankiHelp.ShowDialog()
        frmKankiHelp.Dispose()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' UpdateKankiData is given the whole grid, and the message follows once the call returns.
        Call UpdateKankiData(flexRoomK)
        MsgBox("保存しました。", MsgBoxStyle.Information, Me.Text)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Closing does not save; only 保存 writes tblKanki.
        Me.Close()
    End Sub
End Class
