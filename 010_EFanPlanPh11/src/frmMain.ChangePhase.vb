' ChangePhase picks the next phase number from the pressed command index, the plan number, the
' count of confirmed drawings and which menu buttons are enabled, then calls LinkExe and reports
' through the ByRef blnUnload whether the form should close. When LinkExe returns False, PhaseNo
' is set to 14 and blnUnload keeps its incoming value. UpdateOutChkTbl runs first on every call,
' before any branching. A separate handler turns the print-size check box into a 0/1 switch.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	'************************************************************************************************
	'*　機能　：　フェーズ変更
	'*　 引数             内容
	'*　(I)  Index        ・ｺﾏﾝﾄﾞﾎﾞﾀﾝｲﾝﾃﾞｯｸｽ番号
	'*　(I)  blnUnload    ・初期化ｻﾌﾞﾙｰﾁﾝ使用の有無
	'*　処理概要: 初期化ｻﾌﾞﾙｰﾁﾝを計画番号で走らせる
	'************************************************************************************************
    Private Sub ChangePhase(ByRef Index As Short, ByRef blnUnload As Boolean)
        Dim i As Short

        ' This runs for every Index value, even ones no Case matches, so it happens before any
        ' phase is chosen.
        Call UpdateOutChkTbl()

        ' 計画№による分岐
        Select Case Index
            ' An Index other than 0, 1 or 2 matches no Case, so only the table update above takes
            ' effect.
            Case 0 'メニュー
                ' Index 0 sets only the flag; PhaseNo is not changed and LinkExe is not called.
                blnUnload = True

            Case 1 'アウトプット選択

                ' Plan numbers below 50 take this branch; 50 and above take the Else branch, which
                ' also checks tlsMenuBtn53 and tlsMenuBtn52.
                If L_W.PlanNo < 50 Then
                    ' 戸建計画
                    If L_W.ZumenCnt > 0 Then
                        ' 図面確定があるならば
                        L_W.ZumenID = 1
                        ' 先「確定図面」へ
                        If tlsMenuBtn7.Enabled = True Then
                            ' Buttons are tested from 7 downward, so the highest enabled one wins;
                            ' with button 7 disabled and 6 enabled, PhaseNo becomes 12.
                            L_W.PhaseNo = 13
                        ElseIf tlsMenuBtn6.Enabled = True Then
                            L_W.PhaseNo = 12
                        Else
                            L_W.PhaseNo = 7
                        End If

                        ' 仮図面登録より、先「確定図面」へ
                        If LinkExe() = True Then
                            ' Exit Select skips the rest of the Select, which here also ends the
                            ' Sub.
                            blnUnload = True
                            Exit Select
                        Else
                            ' On a False result PhaseNo ends as 14 while blnUnload is left as the
                            ' caller passed it.
                            L_W.PhaseNo = 14
                        End If
                    Else
                        ' 図面確定がないならば
                        L_W.PhaseNo = 7
                        ' Without confirmed drawings this path goes straight to phase 7, and
                        ' ZumenID is left unchanged.
                        If LinkExe() = True Then
                            blnUnload = True
                            Exit Select
                        Else
                            L_W.PhaseNo = 14
                        End If
                    End If
                Else
                    ' 集合計画
                    If L_W.ZumenCnt > 0 Then
                        ' 図面確定があるならば
                        L_W.ZumenID = 1
                        ' 先「確定図面」へ
                        If tlsMenuBtn7.Enabled = True Then
                            L_W.PhaseNo = 13
                        ElseIf tlsMenuBtn6.Enabled = True Then
                            L_W.PhaseNo = 12
                        ElseIf tlsMenuBtn53.Enabled = True Then
                            L_W.PhaseNo = 11
                        ElseIf tlsMenuBtn52.Enabled = True Then
                            L_W.PhaseNo = 10
                        Else
                            L_W.PhaseNo = 9
                        End If

                        ' 仮図面登録より、先「確定図面」へ
                        If LinkExe() = True Then
                            blnUnload = True
                            Exit Select
                        Else
                            L_W.PhaseNo = 14
                        End If
                    Else
                        ' 図面確定がないならば
                        If tlsMenuBtn53.Enabled = True Then
                            ' This uses the same top-down order as above but without buttons 7 and
                            ' 6, so 11 beats 10, and 9 is the fallback.
                            L_W.PhaseNo = 11
                        ElseIf tlsMenuBtn52.Enabled = True Then
                            L_W.PhaseNo = 10
                        Else
                            L_W.PhaseNo = 9
                        End If
                        If LinkExe() = True Then
                            blnUnload = True
                            Exit Select
                        Else
                            L_W.PhaseNo = 14
                        End If
                    End If
                End If

            Case 2 'ファイナンス情報

                ' The finance case ignores PlanNo and drawing state and always tries phase 1
                ' first.
                L_W.PhaseNo = 1
                If LinkExe() = True Then
                    blnUnload = True
                    Exit Select
                Else
                    L_W.PhaseNo = 14
                End If

        End Select
    End Sub
    Private Sub chkPrnSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPrnSize.CheckStateChanged
        ' Only Unchecked gives 0; both Checked and Indeterminate give 1.
        If chkPrnSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            L_W.PrnPlanSw = 0
        Else
            L_W.PrnPlanSw = 1
        End If
    End Sub
End Class
