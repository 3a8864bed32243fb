' Restores a selected figure's control-point data when the form closes in certain modes, records
' the form's position on close, and reopens the form at that recorded position or beside the main
' panel.
Option Strict Off
Option Explicit On

Imports EFanPlanPh06.basZumen

Partial Public Class frmPropK
    Inherits System.Windows.Forms.Form

    ''モードレス画面かモーダルレス画面かを示すメンバー
    ''コントロールポイントMAXワーク配列

    ''原図形現在データ


    Private Sub frmPropK_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Close modes 2 and 3 undo control-point edits by copying the saved values back onto the
        ' figure.
        Select Case mintCloseMode
            Case 2, 3
                Dim objZukei As Zukei = Nothing
                ' The loop stops at the first figure whose selection flag is set.
                For Each objZukei In mcolZukeis
                    If objZukei.blnSelect Then Exit For
                Next

                Dim i As Short = 0
                ' Indices 0 through 19 cover twenty control-point entries; only Face, Syu and
                ' Dsize are restored.
                For i = 0 To 19
                    objZukei.ConPointWork(i).Face = zukeiWorkOrg.ConPointWork(i).Face
                    objZukei.ConPointWork(i).Syu = zukeiWorkOrg.ConPointWork(i).Syu
                    objZukei.ConPointWork(i).Dsize = zukeiWorkOrg.ConPointWork(i).Dsize
                Next i
        End Select

        basZumen.gintKitchenImageSw = 0

        'ウィンドウ位置記録 2013/05/14
        If mintInfoWindowSw = 1 Then
            L_W.InfoLeft = Location.X
            L_W.InfoTop = Location.Y
        End If

    End Sub

    Private Sub frmPropK_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        'ウィンドウ位置復元 2013/05/14
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then
            SetSubWindowPos(Me, 0)
        Else
            ' With no saved position, the form sits flush left of Panel_0 with matching bottoms;
            ' e.g. panel at (300,100), height 500, form 200×150 gives (100,450).
            Me.Location = New Point(frmMain.Panel_0.Location.X - Me.Width, frmMain.Panel_0.Location.Y + frmMain.Panel_0.Height - Me.Height)
        End If

        Me.Tag = "Initialize"
    End Sub

End Class
