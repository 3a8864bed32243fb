' Checks that every system-grid row whose equipment code classifies as an IAQ sensor has an IAQ
' filter in the parts grid under the same SD number from column 8. At the first sensor without
' one, it shows a message, highlights the matching drawing shape and returns False. Otherwise it
' returns True.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports EFanPlanPh06.basTenkenHyoNew
Imports C1.Win.C1FlexGrid
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	
	Public Function chkIAQConect() As Boolean
		'機器編集タブシートのコントロール

		Dim wkKiKISuu_i As Short
		Dim i As Short
		Dim j As Short

		Dim wkKikiCode As String
		Dim wkKikiFlg As Integer
		Dim wkKouseihinKikiFlg As Short
		Dim wkSD_No As Short
		Dim wkSekisetuKbn As Short
		Dim istrKikiCode As String

		Dim sKanrenKikiSet As String
		Dim wkEach() As String
		Dim wkOdrKanrenKiki As Short
		Dim wkKbn As Short

		Dim sMsg As String
		Dim wkZukei As Zukei = Nothing
		Dim strKouseihin() As String = {}

		' Defaults to failure so the early Exit Function below returns False.
		chkIAQConect = False
        'ＩＡＱセンサー
        'ＩＡＱセンサーがあると、全換気量で給気清浄HFが必要

        For i = 1 To Me.flexSystem.Rows.Count - 1

            wkKikiCode = Me.flexSystem(i, 1)
            wkKikiFlg = GetKikiFlg_N(wkKikiCode)
            Select Case IsIAQ(wkKikiFlg)
                Case 1
                    wkSD_No = CShort(Me.flexSystem(i, 8))
                    wkKouseihinKikiFlg = CShort(Me.flexSystem(i, 9))

                    Dim blnflg As Short = 0
                    ' Only parts rows whose column 1 equals the sensor's SD number count; the
                    ' first IAQ filter found ends the scan.
                    For j = 1 To Me.flexBuzai.Rows.Count - 1
                        If Me.flexBuzai(j, 1) = wkSD_No Then
                            istrKikiCode = Me.flexBuzai(j, 3)
                            wkKikiFlg = GetKikiFlg_N(istrKikiCode)
                            If IsIAQ_Filter(wkKikiFlg) = 1 Then
                                blnflg = 1
                                Exit For
                            Else
                                blnflg = 0
                            End If
                        End If
                    Next
                    If blnflg = 0 Then
                        'ＩＡＱセンサーはあるがその給気側に給気清浄ＨＦがない
                        sMsg = wkKikiCode & " は給気清浄ﾌｨﾙﾀｰの接続が必要です。" & vbCrLf & "給気清浄ﾌｨﾙﾀｰを接続してください。"
						MsgBox(sMsg, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "IAQ交換器接続ﾁｪｯｸ")
						' Selects the first shape whose seventh comma-separated field equals the
						' sensor's column-9 value.
						For j = 1 To mcolZukeis.Count
							wkZukei = mcolZukeis.Item(j)
							wkKiKISuu_i = SplitStringByDelimiter(wkZukei.strStrings, strKouseihin, ",")
							'図面に反映	
							If CIntSafty(strKouseihin(6)) = wkKouseihinKikiFlg Then
								wkZukei.blnSelect = True
								Exit For
							Else
								wkZukei = Nothing
							End If
						Next 
						' Later sensors are not checked once one fails.
						Exit Function
					End If
			End Select
		Next 
		' Reached only when every IAQ sensor row found a filter.
		chkIAQConect = True
	End Function
	
	
End Class
