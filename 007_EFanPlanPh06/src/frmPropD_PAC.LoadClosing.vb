' Records this window's position when it closes and, on load, either passes placement to
' SetSubWindowPos or docks the window beside frmMain's Panel_0; the two handlers share the
' position only through L_W.InfoLeft and L_W.InfoTop.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Public Class frmPropD_PAC
	Inherits System.Windows.Forms.Form
	'
	' *** 補助情報ウィンドウ処理スイッチ
	' NO_1=補助情報ウィンドウは前面にしか現れない *******
	'
    Private Sub frmPropD_PAC_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '
        ' *** 補助情報ウィンドウの位置を記録
        '
        With Me

            ' The position is saved only when mintInfoWindowSw is 1; with any other value, earlier
            ' saved values stay.
            If mintInfoWindowSw = 1 Then
                L_W.InfoLeft = .Location.X
                L_W.InfoTop = .Location.Y
            End If
        End With
    End Sub
    ''' <summary>
    ''' Zero or negative values on both axes count as unsaved, so a window closed at (0,0) is docked
    ''' again.
    ''' </summary>
    Private Sub frmPropD_PAC_Load(sender As System.Object,
                              e As System.EventArgs) _
                              Handles MyBase.Load
        '
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then
            '
            ' *** ウィンドウ表示位置を保存値としまう
            '
            SetSubWindowPos(Me, 0)
        Else
            '
            ' *** メインウィンドウに対して、幅ぴったり上下合わせる
            '
            With Me
                ' Right edge meets Panel_0's left edge and bottoms align: Panel_0 at (300,50),
                ' height 600, and a 250x400 form gives (50,250).
                .Location = New Point(frmMain.Panel_0.Location.X - .Width,
                                           frmMain.Panel_0.Location.Y + frmMain.Panel_0.Height - .Height)
            End With
        End If
        '
        Me.Tag = "Initialize"
    End Sub
End Class
