' Builds a settings dialog for equipment selection conditions the first time it is activated after
' loading, and moves focus between controls when Enter is pressed. Load sets the form's Tag to
' "Initialize". The first Activated event sees that marker and clears it. It then loads the plan's
' base flags through SetKikiBaseFlg_mdb and DispKikiControl_mdb, and copies every flag not equal
' to 9 into the matching combo or option button for both sides, 0 and 1. Finally it sets Tag to
' "START". The shared TextChanged handler checks for "START", so combo changes made during setup
' pass through before that marker is set.
Partial Public Class diaKiki
    Inherits System.Windows.Forms.Form

    Public WithEvents optAuto_1 As System.Windows.Forms.RadioButton

    Private Sub diaKiki_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated


        Dim i As Short

        ' Tag works as a one-shot guard: clearing it on the next line means later activations,
        ' such as returning from another window, skip the whole rebuild.
        If Me.Tag <> "Initialize" Then Exit Sub

        Me.Tag = ""

        Cursor = Cursors.WaitCursor

        Me.Text = "機器の選定条件設定"

        lblStatic6_21.Text = L_W.PlanName

        ' Int(PlanNo / 10) takes the tens digit, so PlanNo 23 gives 2 and picks the second label;
        ' any tens digit outside 1 to 3 leaves the label blank.
        If Int(L_W.PlanNo / 10) = 1 Then
            lblStatic6_10.Text = "第一種"
        ElseIf Int(L_W.PlanNo / 10) = 2 Then
            lblStatic6_10.Text = "第三種"
        ElseIf Int(L_W.PlanNo / 10) = 3 Then
            lblStatic6_10.Text = "第一種 + 第三種"
        Else
            lblStatic6_10.Text = ""
        End If

        optAuto_1.Checked = True
        mintLinkSw = 1


        cmdSwRev.Visible = False

        ' When mintOtherFD_Disp is 0, the item at index 2 is removed from the VB combos on both
        ' sides. Because this sits behind the Initialize guard, it happens only once per load.
        If frmMain.mintOtherFD_Disp = 0 Then
            For i = 0 To 1
                cboVB_OA(i).Items.RemoveAt(2)
                cboVB_EA(i).Items.RemoveAt(2)
                cboQhiVB(i).Items.RemoveAt(2)
            Next i
        End If

        '============================================================
        '機器タイプの設定
        '============================================================
        mstrTa_Form = "diaKiki"
        ' mstrTa_Form is assigned before these two calls; they fill KikiBaseFlgNew, which the loop
        ' below reads.
        SetKikiBaseFlg_mdb(L_W.PlanGroupNo, L_W.PlanNo)
        DispKikiControl_mdb(L_W.PlanGroupNo, L_W.PlanNo)

        Dim old_sw As Short = -1
        Dim f As Short

        ' A numeric flag of 9 means no value, so its control is left as InitiailizeControl
        ' prepared it. The colour fields use an empty string for this and pass their text instead
        ' of an index.
        For f = 0 To 1
            With KikiBaseFlgNew(f)

                If .QhiType <> 9 Then setComboDiso(cboQhiType(f), lstQhiType(f), .QhiType, "")

                If .QhiHiLo <> 9 Then setComboDiso(cboQhiHilo(f), lstQhiHilo, .QhiHiLo, "")

                If .QhiFD <> 9 Then setComboDiso(cboQhiFD(f), lstQhiFD, .QhiFD, "")

                If .QhiZai <> 9 Then setComboDiso(cboQhiZai(f), lstQhiZai, .QhiZai, "")

                If .QhiShape <> 9 Then setComboDiso(cboQhiShape(f), lstQhiShape, .QhiShape, "")

                If .QhiVB <> 9 Then setComboDiso(cboQhiVB(f), lstQhiVB, .QhiVB, "")

                If Not .QhiIro = "" Then setComboDiso(cboQhiIro(f), lstQhiIro, 0, .QhiIro) '_devno

                'ver3 add
                If .FD_OA <> 9 Then setComboDiso(cboFD_OA(f), lstFD, .FD_OA, "")

                If .Zai_OA <> 9 Then setComboDiso(cboZai_OA(f), lstZai, .Zai_OA, "")

                If .Shape_OA <> 9 Then setComboDiso(cboShape_OA(f), lstShape, .Shape_OA, "")

                If .Use_OA <> 9 Then setComboDiso(cboUse_OA(f), lstUse, .Use_OA, "")

                If .Garari_OA <> 9 Then setComboDiso(cboGarari_OA(f), lstGarari, .Garari_OA, "")

                If .Ami_OA <> 9 Then setComboDiso(cboAmi_OA(f), lstAmi, .Ami_OA, "")

                If .VB_OA <> 9 Then setComboDiso(cboVB_OA(f), lstVB, .VB_OA, "")

                If .Iro_OA <> "" Then setComboDiso(cboIro_OA(f), lstIro, 0, .Iro_OA) '_devno

                If .FD_EA <> 9 Then setComboDiso(cboFD_EA(f), lstFD, .FD_EA, "")

                If .Zai_EA <> 9 Then setComboDiso(cboZai_EA(f), lstZai, .Zai_EA, "")

                If .Shape_EA <> 9 Then setComboDiso(cboShape_EA(f), lstShape, .Shape_EA, "")

                If .Use_EA <> 9 Then setComboDiso(cboUse_EA(f), lstUse, .Use_EA, "")

                If .Garari_EA <> 9 Then setComboDiso(cboGarari_EA(f), lstGarari, .Garari_EA, "")

                If .Ami_EA <> 9 Then setComboDiso(cboAmi_EA(f), lstAmi, .Ami_EA, "")

                If .VB_EA <> 9 Then setComboDiso(cboVB_EA(f), lstVB, .VB_EA, "")

                If .Iro_EA <> "" Then setComboDiso(cboIro_EA(f), lstIro, 0, .Iro_EA) '_devno

                ' The HiLo, air-inlet and switch controls exist only once, so only side 0's flags
                ' set them.
                If f = 0 Then
                    'HiLo専用網の設定
                    If .HiLo <> 9 Then
                        optHiLo(.HiLo).Checked = True

                        'リンク設計の場合初期設定HiLoを適用させる
                        'int Eが1先頭機 または 全機の場合のみ初期設定Hilo有効
                        If (gIni.intEcoMode = 1 And L_W.PlanGroupNo = 1) Then
                            optHiLo(gIni.intQ_MaxMin).Checked = True 'マジックリンクは初期値HiLook
                        End If
                    End If

                    If .AirInType <> 9 Then optAirInType(.AirInType).Checked = True
                    If .AirInHiLo <> 9 Then optAirInHiLo(.AirInHiLo).Checked = True
                    If .SwType <> 9 Then cboSWC.SelectedIndex = .SwType
                    If .SWFlg <> 9 Then cboSW.SelectedIndex = .SWFlg

                    ' The inlet HiLo group is enabled only when AirInType is exactly 1; a 9 or any
                    ' other value disables it.
                    If .AirInType = 1 Then gpIn_HiLo.Enabled = True Else gpIn_HiLo.Enabled = False
                End If

            End With
        Next f
        ' These checks run after every combo is filled and receive the same flag array.
        chkHoodPtn(L_W.PlanGroupNo, KikiBaseFlgNew)
        chkHoodPtnQhi(L_W.PlanGroupNo, KikiBaseFlgNew)

        ' From here on the shared TextChanged handler no longer exits early.
        Me.Tag = "START"


        ' Focus goes to the first Qhi combo when its panel is enabled, otherwise to the first
        ' outdoor-side combo.
        If Me.pan_Qhi_0.Enabled Then
            Me.cboQhiType_0.Focus()

        Else
            Me.cboFD_OA_0.Focus()
        End If

        Cursor = Cursors.Default

    End Sub

    Private Sub diaKiki_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.Return

                Dim blnRen As Boolean

                ' Enter advances focus only from a combo box; on other controls it is left alone.
                If TypeOf ActiveControl Is ComboBox Then
                    blnRen = False
                Else
                    blnRen = True
                End If

                If blnRen = False Then
                    Dim blnTabLR As Boolean
                    ' Only a bare Shift modifier moves backward; Shift combined with another
                    ' modifier moves forward. SelectNextControl stops only at tab stops, enters
                    ' nested containers and wraps around.
                    blnTabLR = Not (e.Modifiers = Keys.Shift)
                    Me.SelectNextControl(Me.ActiveControl, blnTabLR, True, True, True)
                End If

        End Select

    End Sub

    Private Sub diaKiki_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The marker is set before InitiailizeControl so that the Activated event that follows the
        ' first showing runs setup.
        Me.Tag = "Initialize"
        InitiailizeControl()
    End Sub

    Private Sub cboFD_OA_0_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFD_OA_0.SelectedIndexChanged

    End Sub

    Private Sub cboFD_OA_0_TextChanged(sender As Object, e As EventArgs) Handles cboVB_EA_1.TextChanged, cboAmi_EA_1.TextChanged, _
        cboZai_EA_1.TextChanged, cboFD_EA_1.TextChanged, cboGarari_EA_1.TextChanged, cboShape_EA_1.TextChanged, cboUse_EA_1.TextChanged, _
        cboIro_OA_1.TextChanged, cboVB_OA_1.TextChanged, cboAmi_OA_1.TextChanged, cboZai_OA_1.TextChanged, cboFD_OA_1.TextChanged, _
        cboGarari_OA_1.TextChanged, cboShape_OA_1.TextChanged, cboUse_OA_1.TextChanged, cboIro_EA_0.TextChanged, cboVB_EA_0.TextChanged, _
        cboAmi_EA_0.TextChanged, cboZai_EA_0.TextChanged, cboFD_EA_0.TextChanged, cboGarari_EA_0.TextChanged, cboShape_EA_0.TextChanged, _
        cboUse_EA_0.TextChanged, cboIro_OA_0.TextChanged, cboVB_OA_0.TextChanged, cboAmi_OA_0.TextChanged, cboZai_OA_0.TextChanged, _
        cboFD_OA_0.TextChanged, cboGarari_OA_0.TextChanged, cboShape_OA_0.TextChanged, cboUse_OA_0.TextChanged, cboQhiIro_1.TextChanged, _
        cboQhiVB_1.TextChanged, cboQhiShape_1.TextChanged, cboQhiZai_1.TextChanged, cboQhiFD_1.TextChanged, cboQhiHilo_1.TextChanged, _
        cboQhiType_1.TextChanged, cboQhiIro_0.TextChanged, cboQhiVB_0.TextChanged, cboQhiShape_0.TextChanged, cboQhiZai_0.TextChanged, _
        cboQhiFD_0.TextChanged, cboQhiHilo_0.TextChanged


        ' Before "START", text changes caused by setup filling the combos leave the handler here.
        If Me.Tag <> "START" Then Exit Sub

    End Sub

End Class
