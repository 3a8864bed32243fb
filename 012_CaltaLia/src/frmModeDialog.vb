Option Strict Off
Option Explicit On
Friend Class frmModeDialog
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Holds the six mode radio buttons, filled by InitiailizeControl during Load; OKButton_Click
	''' reads every slot, so Load must run before OK can be clicked.
	''' </summary>
	Dim optMode(5) As System.Windows.Forms.RadioButton
	'**********************************************************************
	'   機能          : キャンセルボタンクリック
	'   返り値        : --
	'   機能説明      :
	'   備考          :
	'
	'**********************************************************************
	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		' -9 tells the caller that the dialog was cancelled, apart from the 0 to 6 range that OK
		' produces.
		gintMode = -9

        Close()
	End Sub
	'**********************************************************************
	'   機能          : フォーム クローズ時（クローズ前）
	'   返り値        : 
	'   機能説明      :
	'   備考          :
	'
	'**********************************************************************
	Private Sub frmModeDialog_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' The Cancel flag is read here and written back unchanged below, so closing always goes
		' ahead, and the UserClosing case leaves gintMode as last set.
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		
        Select Case UnloadMode
            Case CloseReason.UserClosing
        End Select

		eventArgs.Cancel = Cancel
	End Sub
	'**********************************************************************
	'   機能          : OKボタン
	'   返り値        :
	'   機能説明      :
	'   備考          :
	'
	'**********************************************************************
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        ' With Option Strict Off, True is -1 and a checked box is also -1, so each term is its
        ' index plus one when checked and 0 otherwise; e.g. only optMode(1) checked gives -1 * -1
        ' * 2 = 2, and none checked gives 0.
        gintMode = True * optMode(0).Checked * 1 + True * optMode(1).Checked * 2 + True * optMode(2).Checked * 3 + True * optMode(3).Checked * 4 + True * optMode(4).Checked * 5 + True * optMode(5).Checked * 6
		
		' Mode 2 tells the user to first copy an image from another application to the clipboard.
		If gintMode = 2 Then
            MsgBox("他のｱﾌﾟﾘｹｰｼｮﾝの画像をｸﾘｯﾌﾟﾎﾞｰﾄﾞにｺﾋﾟｰして下さい。" & vbCrLf & vbCrLf & "　JW_CADなどのCADソフトの場合" & vbCrLf & "   　→　PrintScreen で画面をｺﾋﾟｰ" & vbCrLf & vbCrLf & "　ペイント、Paint Shop Pro など画像Toolの場合" & vbCrLf & "     → 範囲を指定して 「編集」「ｺﾋﾟｰ」")
			
		End If
		
        Close()
	End Sub
	
	'**********************************************************************
	'    機能         :  フォーム ロード時の処理
	'    返り値       :  なし
	'    機能説明     :  このフォームに初期値を与える
	'    備考         :
	'**********************************************************************
	Private Sub frmModeDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Me.Tag = "Initialize"
		
		Call InitiailizeControl()
		
	End Sub
	
	
	'**********************************************************************
	'    機能         : フォーム初期化時の処理
	'    返り値       : なし
	'    機能説明     :  
	'    備考         :  
	'**********************************************************************
	Private Sub InitiailizeControl()
		Me.KeyPreview = True
		
		' Index i of the array maps to mode i + 1 in OKButton_Click.
		optMode(0) = optMode_0
		optMode(1) = optMode_1
		optMode(2) = optMode_2
		optMode(3) = optMode_3
		optMode(4) = optMode_4
		optMode(5) = optMode_5
		
	End Sub
End Class
