Option Strict Off
Option Explicit On

Partial Public Class frmPropA

    ' Control arrays over the designer's numbered controls.
    Private Sub InitiailizeControl()
        Me.KeyPreview = True
        chkSetuzoku(0) = New System.Windows.Forms.CheckBox   ' no numbered box 0 on the form
        chkSetuzoku(1) = chkSetuzoku_1
        ' The lists Activated selects in, filled as the twin dialogs fill them (frmPropX: 給気/排気, 個別/共用n,
        ' 天井(床)/壁, the floors; frmPropConn: the drawings of the project).
        cboInOut.Items.AddRange(New Object() {"給気", "排気"})
        cboKobetu.Items.Add("個別")
        For i As Short = 1 To gintMaxAreaNo
            cboKobetu.Items.Add("共用" & i)
        Next i
        cboSetti.Items.AddRange(New Object() {"天井(床)", "壁"})
        cboFloor.Items.AddRange(New Object() {L_W.Floor_1, L_W.Floor_2, L_W.Floor_3, L_W.Floor_4, L_W.Floor_5, L_W.Floor_6, L_W.Floor_7, L_W.Floor_8, L_W.Floor_9})
        Dim strZumen() As String = {"図面１", "図面２", "図面３", "図面４"}
        For i As Short = 0 To 3
            If i = 0 Or i < L_W.ZumenCnt Then
                cboZumen.Items.Add(strZumen(i))
                cboZumenMove.Items.Add(strZumen(i))
            End If
        Next i
    End Sub

End Class
