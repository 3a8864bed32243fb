' Dialog whose OK button copies two radio-button choices into the shared globals gintColorMode and
' gblnMojiFlg, then closes with DialogResult.OK; Cancel closes with DialogResult.Cancel and leaves
' both globals untouched.
Imports VB = Microsoft.VisualBasic
#Region "frmDXF"

Friend Partial Class frmDXF
#Region " Windows フォーム デザイナで生成されたコード "

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub

#End Region 
	
	''' <summary>キャンセルボタン</summary>
	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	''' <summary>OKボタン</summary>
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		' Only optColor_0 gives 2; any other selection gives 24.
		If optColor_0.Checked = True Then
			gintColorMode = 2
		Else
			gintColorMode = 24
		End If
		' With optMoji_0 checked, the flag is False; otherwise it is True.
		If optMoji_0.Checked = True Then
			gblnMojiFlg = False
		Else
			gblnMojiFlg = True
		End If

		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
End Class
#End Region
