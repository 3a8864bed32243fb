' Lets the user pick a notch from cboNotch, which is filled from the notch type of the row
' selected in frmHinSelect's grid. Load sets Tag to "Initialize" so that the Activated handler
' builds the list only once. That handler then narrows the list to the notches in the product's
' on/off list and applies the ten-notch case. In eco mode it may preselect the last entry, and it
' closes with OK if only one notch remains.
Imports C1.Win.C1FlexGrid

Public Class frmNotch
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmNotch_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Activated fires each time the form regains focus; the Tag check set in Load limits the
        ' setup to the first activation.
        If Me.Tag <> "Initialize" Then Exit Sub
        Me.Tag = ""

        Dim Hinban As String
        Dim NotchType As Short
        Dim KikiFlg_N As Integer

        'ノッチリスト作成
        With cboNotch
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With
        'ノッチ種類
        NotchType = CIntSafty(My.Forms.frmHinSelect.flexHinban.Item(My.Forms.frmHinSelect.flexHinban.Row, frmMain.HinbanSelectIndex.Notchtype))
        SetNotch(NotchType, cboNotch)
        SetNotch(NotchType, cboNotchAll)

        'ノッチON,OFF
        Dim AxisType As Short = 0
        ' Entries 0 to 16 start as on, so with an empty on/off list every notch stays in the
        ' combo.
        Dim NotchOnOff(16) As Short
        For i As Short = 0 To cboNotch.Items.Count - 1
            NotchOnOff(i) = INTRUE
        Next
        Dim Index As Short
        Dim Index1 As Short

        frmMain.lstNotchOnOff.Items.Clear()

        ' Axis type becomes 1 when column 4 of the selected symbol row is "V" or "v", else 0; it
        ' feeds SetNotchOnOff and SetNotch10.
        If frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 4) = "V" Then
            AxisType = 1
        End If

        If frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 4) = "v" Then
            AxisType = 1
        End If

        Hinban = frmHinSelect.flexHinban.Item(frmHinSelect.flexHinban.Row, 1)
        SetNotchOnOff(Hinban, AxisType, frmMain.lstNotchOnOff)

        If frmMain.lstNotchOnOff.Items.Count > 0 Then
            For i As Short = 0 To cboNotch.Items.Count - 1
                NotchOnOff(i) = INFALSE
            Next

            For i As Short = 0 To frmMain.lstNotchOnOff.Items.Count - 1
                ' List entries are 1-based notch numbers, so "3" marks index 2 as on.
                Index = CIntSafty(frmMain.lstNotchOnOff.Items(i).ToString()) - 1
                NotchOnOff(Index) = INTRUE
            Next

            ' Removing from the end backwards keeps the indices of items not yet checked valid.
            For Index1 = (cboNotch.Items.Count - 1) To 0 Step -1
                If NotchOnOff(Index1) = INFALSE Then
                    cboNotch.Items.RemoveAt(Index1)
                End If
            Next Index1
        End If

        'ノッチリスト帰還
        On Error Resume Next
        cboNotch.SelectedIndex = 0

        KikiFlg_N = GetKikiFlg_N(Hinban)
        'NG9は10台ノッチ
        If IsGyoumu10(KikiFlg_N) = INTRUE Then
            SetNotch10(cboNotch, cboNotchAll, lstNotch10, frmMain.lstNotchOnOff, KikiFlg_N, AxisType)
            cboNotch.SelectedIndex = 0
        End If

        If gIni.intEcoMode = 1 And L_W.PlanGroupNo = 1 Then
            If gIni.intQ_MaxMin = INTRUE Then


                Dim TempKikiFlg_N As Integer
                Dim TempKikiType As Short

                TempKikiFlg_N = basSetData.GetKikiFlg_N(Hinban)
                TempKikiType = basSetData.GetKikiType(TempKikiFlg_N)

                ' Kiki types 1 and 23 and all-pipe-in units keep the first notch; others select
                ' the last one.
                If TempKikiType = 1 Or TempKikiType = 23 Then
                    '330型 ３３０ＶＢ
                Else
                    If basKikiFlg_N.IsPaipe_All_In(TempKikiFlg_N) = INTRUE Then
                    Else
                        cboNotch.SelectedIndex = cboNotch.Items.Count - 1
                    End If
                End If
            End If
        End If
        On Error GoTo 0

        'ノッチが一つしかない場合はダイアログ表示をパスする
        If (cboNotch.Items.Count) = 1 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub frmNotch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Marks the form so the Activated handler runs its one-time setup.
        Me.Tag = "Initialize"
    End Sub
End Class
