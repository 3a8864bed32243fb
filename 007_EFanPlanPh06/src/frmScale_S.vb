Option Strict Off
Option Explicit On
''' <summary>
''' シンボルサイズ変更: the size (times the standard) of the symbols drawn from now on on the shown drawing.
''' The caller (cmdScale_S_Click) takes minScale_S into gintScale_S of the drawing after OK; 1.5 is the one
''' fractional size (the caller shows every other size full-width).
''' </summary>
Public Class frmScale_S

    Public minScale_S As Single

    Private Sub frmScale_S_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The drawing's current size is shown chosen (ZumenID counts from 1, gintScale_S from 0).
        cboScale.SelectedIndex = cboScale.Items.IndexOf(CStr(gintScale_S(L_W.ZumenID - 1)))
        If cboScale.SelectedIndex < 0 Then cboScale.SelectedIndex = 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        minScale_S = CSngSafty(cboScale.Text)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
