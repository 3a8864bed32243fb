' Builds in code a fixed-size confirmation dialog: a label plus OK and Cancel buttons, whose
' clicks set DialogResult, with Enter and Esc mapped to them. diaKankiOK picks the label text from
' mintDispQ on Load, so mintDispQ must be set before the dialog is shown. Its OK override sets
' mintKanki_OK to 1 and then lets the base close with OK. Cancel leaves mintKanki_OK unchanged.
Option Strict Off
Option Explicit On

''' <summary>
''' 帳票印刷の確認ダイアログ (diaKankiOK 換気計算判定の確認): a message with 了解/キャンセル; the callers read
''' DialogResult (and the fields below).
''' </summary>
Public Class frmSitei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These controls are Protected so that subclasses can set the message and override the OK
    ''' handling.
    ''' </summary>
    Protected lblMsg As New System.Windows.Forms.Label
    Protected WithEvents cmdOK As New System.Windows.Forms.Button
    Protected WithEvents cmdCancel As New System.Windows.Forms.Button

    Public Sub New()
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New System.Drawing.Size(360, 130)
        lblMsg.SetBounds(12, 12, 336, 60)
        cmdOK.SetBounds(170, 88, 85, 28)
        cmdOK.Text = "了解"
        cmdCancel.SetBounds(263, 88, 85, 28)
        cmdCancel.Text = "キャンセル"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lblMsg, cmdOK, cmdCancel})
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
    End Sub

    Protected Overridable Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class

Public Class diaKankiOK
    Inherits frmSitei
    ''' <summary>0 判定の確認, 1 機器表【諸元】, 2 局所換気</summary>
    Public mintDispQ As Short
    ''' <summary>1: 判定OKとして出力 (tblBukken.Judge_Sw)</summary>
    Public mintKanki_OK As Short
    Private Sub diaKankiOK_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "換気計算書"
        ' Any mintDispQ value other than 0 or 1 shows the local ventilation message.
        Select Case mintDispQ
            Case 0 : lblMsg.Text = "換気計算の判定を確認しました。出力しますか？"
            Case 1 : lblMsg.Text = "機器表【諸元】の区分を確認しました。出力しますか？"
            Case Else : lblMsg.Text = "局所換気の判定を確認しました。出力しますか？"
        End Select
    End Sub
    ''' <summary>
    ''' There is no Handles clause because the base's Handles already reaches this override through
    ''' virtual dispatch. Adding one would run it twice per click.
    ''' </summary>
    Protected Overrides Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        mintKanki_OK = 1
        MyBase.cmdOK_Click(sender, e)
    End Sub
End Class
