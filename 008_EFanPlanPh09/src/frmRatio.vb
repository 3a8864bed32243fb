' Shows a dialog that collects a symbol scale ratio and a scaling basis, and returns them in the
' public fields sngRatio and intHyouzyun for the caller to read after an OK result. On load, the
' ratio box is filled from frmMain's ratio box and the two option buttons are put into an array
' that the other handlers use. Checking the standard box forces a ratio of 1 with basis 1.
Option Strict Off
Option Explicit On

Friend Class frmRatio
    Inherits System.Windows.Forms.Form
	
	'シンボルリサイズ後の拡大縮小率
	Public sngRatio As Single
	'拡大縮小の基準(1：標準、0：現在)
	Public intHyouzyun As Short
	'オプションボタンのコントロール配列
	Private optHyouzyun(2) As System.Windows.Forms.RadioButton


    ''' <summary>
    ''' When checked, the ratio box and both basis options are disabled, because OK ignores them in
    ''' that case.
    ''' </summary>
    Private Sub chkHyouzyun_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHyouzyun.CheckStateChanged
        Dim intCnt As Short

        If chkHyouzyun.CheckState = System.Windows.Forms.CheckState.Checked Then
            txtRatio.Enabled = False
            fraHyouzyun.Enabled = False
            For intCnt = 0 To 1
                optHyouzyun(intCnt).Enabled = False
            Next intCnt
        Else
            txtRatio.Enabled = True
            fraHyouzyun.Enabled = True
            For intCnt = 0 To 1
                optHyouzyun(intCnt).Enabled = True
            Next intCnt
        End If
    End Sub

    
    Private Sub cmdCansel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCansel.Click
        ' Cancel leaves sngRatio and intHyouzyun as they were, so the caller must check
        ' DialogResult before reading them.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        If chkHyouzyun.CheckState = System.Windows.Forms.CheckState.Checked Then
            '標準の大きさに戻す
            '拡大縮小率／拡縮の基準設定
            sngRatio = 1
            intHyouzyun = 1
        Else
            '指定された大きさに設定する
            txtRatio.Text = Format(CSngSafty(txtRatio.Text), "0.000")
            '拡大縮小率設定
            sngRatio = CSngSafty(txtRatio.Text)
            ' The box is reformatted to three decimals and parsed again, so sngRatio matches the
            ' shown text (for example, 1.23456 becomes 1.235). A value of zero or less leaves the
            ' dialog open without a result.
            If sngRatio <= 0 Then
                MsgBox("拡大・縮小率を 0より大きい値にして下さい。", MsgBoxStyle.Exclamation, "拡大・縮小率")
                Exit Sub
            End If
            '拡縮の基準設定
            If optHyouzyun(0).Checked = True Then
                intHyouzyun = 1
            Else
                intHyouzyun = 0
            End If
        End If

        'フォームを閉じる
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
	
	Private Sub frmRatio_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		'デフォルト値のセット
		txtRatio.Text = frmMain.txtRatio.Text
		
		'コントロールの配列化
		optHyouzyun(0) = optHyouzyun_0
		' Both entries must be set here before the check box or OK handler indexes the array.
		optHyouzyun(1) = optHyouzyun_1
		
	End Sub
	
	
	Private Sub txtRatio_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRatio.Enter
        SelectText(txtRatio)
    End Sub
End Class
