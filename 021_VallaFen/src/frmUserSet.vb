' Settings menu form: thirteen buttons are collected into an array at load time, and each one
' opens its own modal settings dialog through a single shared click handler. Load marks the form
' through its Tag and fills the array before any click or activation uses it. The Activated
' handler then reads that Tag to set the caption of button 11 and enable buttons 0 to 4. Button 6
' is disabled when gIni.intEcoMode is 0.
Option Explicit On

Public Class frmUserSet
    ''' <summary>
    ''' Upper bound 12 gives 13 entries, indices 0 to 12, one for each of cmdSyori_0 to cmdSyori_12;
    ''' the click handler picks its case by this index.
    ''' </summary>
    Dim cmdSyori(12) As Button

    Private Sub InitiailizeControl()
        ' The wait cursor covers the setup and is put back to default at the end.
        Me.Cursor = Cursors.WaitCursor
        Me.KeyPreview = True
        cmdSyori(0) = cmdSyori_0
        cmdSyori(1) = cmdSyori_1
        cmdSyori(2) = cmdSyori_2
        cmdSyori(3) = cmdSyori_3
        cmdSyori(4) = cmdSyori_4
        cmdSyori(5) = cmdSyori_5
        cmdSyori(6) = cmdSyori_6
        cmdSyori(7) = cmdSyori_7
        cmdSyori(8) = cmdSyori_8
        cmdSyori(9) = cmdSyori_9
        cmdSyori(10) = cmdSyori_10
        cmdSyori(11) = cmdSyori_11
        cmdSyori(12) = cmdSyori_12
        ' With eco mode 0, the case 6 button stays disabled; Activated only enables buttons 0 to
        ' 4, so it never turns this one back on.
        If gIni.intEcoMode = 0 Then
            cmdSyori(6).Enabled = False
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' キャンセルボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdCansel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCansel.Click
        Me.Close()
    End Sub

    ''' <summary>
    '''  処理ボタン押下（全部）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdSyori_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSyori_0.Click, cmdSyori_1.Click, cmdSyori_2.Click, cmdSyori_3.Click, cmdSyori_4.Click, cmdSyori_5.Click, cmdSyori_6.Click, cmdSyori_7.Click, cmdSyori_8.Click, cmdSyori_9.Click, cmdSyori_10.Click, cmdSyori_11.Click, cmdSyori_12.Click
        ' -1 marks "no match": if sender is not in the array, no Case applies and nothing opens.
        ' Example: clicking cmdSyori_3 stops the loop at I = 3 and opens frmCostSet.
        Dim Q As Integer = -1
        Dim I As Integer
        For I = 0 To UBound(Me.cmdSyori)
            If sender.Equals(Me.cmdSyori(I)) Then
                Q = I
                Exit For
            End If
        Next I
        Select Case Q
            Case 0
                '階数
                If frmFloorName.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
                ' The dialog result is ignored in every case. Disposing the default form instance
                ' means the next click on the same button gets a newly created form.
                frmFloorName.Dispose()
            Case 1
                '面積管理表用
                If frmAreaMath.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
                frmAreaMath.Dispose()
            Case 2
                'ダクト長取得時の余裕率
                If frmDuctLenSet.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
                frmDuctLenSet.Dispose()
            Case 3
                '電気代、消費税の設定
                If frmCostSet.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
                frmCostSet.Dispose()
            Case 4
                '物件の階高設定
                If frmFloorLenSet.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
                frmFloorLenSet.Dispose()
            Case 5
                'シンボル表示色設定
                If frmColorName.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
                frmColorName.Dispose()
            Case 6
                '初期選択風量ノッチ図
                If frmQ_MaxMin.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
                frmQ_MaxMin.Dispose()
            Case 7
                '回復用データの保存間隔設定
                If frmAutoSaveTime.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
                frmAutoSaveTime.Dispose()
            Case 8
                '平面図に表示されるダクト色の変更
                If frmDuctColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
                frmDuctColor.Dispose()
            Case 9
                'サンコウのカットオプション
                If frmSankouOut.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
                frmSankouOut.Dispose()
            Case 10
                'プラン図見出し
                If frmPlanTitle.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
                frmPlanTitle.Dispose()
            Case 11
                'Pacの基本設定
                If frmSpecSet.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
                frmSpecSet.Dispose()
            Case 12
                'ソート設定
                If frmBuzaiOrderSet.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
                frmBuzaiOrderSet.Dispose()

        End Select
    End Sub

    Private Sub frmUserSet_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Tag is set once in Load and is not changed afterwards, so this block runs on every
        ' activation, including when focus returns after a child dialog closes.
        If Me.Tag = "Prease Initialize" Then
            '全部を表示とする
            cmdSyori(11).Text = "出力スペックの設定(空調機用)"
            cmdSyori(0).Enabled = True
            cmdSyori(1).Enabled = True
            cmdSyori(2).Enabled = True
            cmdSyori(3).Enabled = True
            cmdSyori(4).Enabled = True

        End If
    End Sub

    Private Sub frmUserSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This must be set before the form is first activated, because Activated checks it.
        Me.Tag = "Prease Initialize"
        ' Fills the button array; the click and Activated handlers both index into it, so it has
        ' to be filled at load time.
        Call InitiailizeControl()
    End Sub
End Class
