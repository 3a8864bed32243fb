' Keeps the dialog's combo boxes in step and rebuilds two working equipment records, one for each
' group suffix _0 and _1, whenever the user commits a selection. One handler serves every OA, EA
' and Qhi combo. It is gated by the form's Tag so that only one pass runs at a time. When
' mintLinkSw is 0 it copies the committed index to every combo of the same kind, then enables
' gpKW_KWC_0/1 from the QhiType value. It then fills a buffer seeded from KikiBaseFlgNew with the
' list values behind each combo index and hands the buffer to chkHoodPtn and chkHoodPtnQhi. Two
' smaller handlers enable gpIn_HiLo only for optAirInType_1 and close the dialog with a Cancel
' result.
Partial Public Class diaKiki
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SelectionChangeCommitted is raised only by a user commit, not by code setting SelectedIndex.
    ''' The mirroring assignments below therefore do not call this handler again for the combos they
    ''' change.
    ''' </summary>
    Private Sub cboFD_OA_0_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIro_EA_1.SelectionChangeCommitted, _
                                                                cboVB_EA_1.SelectionChangeCommitted, _
                                                                cboAmi_EA_1.SelectionChangeCommitted, _
                                                                cboZai_EA_1.SelectionChangeCommitted, _
                                                                cboFD_EA_1.SelectionChangeCommitted, _
                                                                cboGarari_EA_1.SelectionChangeCommitted, _
                                                                cboShape_EA_1.SelectionChangeCommitted, _
                                                                cboUse_EA_1.SelectionChangeCommitted, _
                                                                cboIro_OA_1.SelectionChangeCommitted, _
                                                                cboVB_OA_1.SelectionChangeCommitted, _
                                                                cboAmi_OA_1.SelectionChangeCommitted, _
                                                                cboZai_OA_1.SelectionChangeCommitted, _
                                                                cboFD_OA_1.SelectionChangeCommitted, _
                                                                cboGarari_OA_1.SelectionChangeCommitted, _
                                                                cboShape_OA_1.SelectionChangeCommitted, _
                                                                cboUse_OA_1.SelectionChangeCommitted, _
                                                                cboIro_EA_0.SelectionChangeCommitted, _
                                                                cboVB_EA_0.SelectionChangeCommitted, _
                                                                cboAmi_EA_0.SelectionChangeCommitted, _
                                                                cboZai_EA_0.SelectionChangeCommitted, _
                                                                cboFD_EA_0.SelectionChangeCommitted, _
                                                                cboGarari_EA_0.SelectionChangeCommitted, _
                                                                cboShape_EA_0.SelectionChangeCommitted, _
                                                                cboUse_EA_0.SelectionChangeCommitted, _
                                                                cboIro_OA_0.SelectionChangeCommitted, _
                                                                cboVB_OA_0.SelectionChangeCommitted, _
                                                                cboAmi_OA_0.SelectionChangeCommitted, _
                                                                cboZai_OA_0.SelectionChangeCommitted, _
                                                                cboFD_OA_0.SelectionChangeCommitted, _
                                                                cboGarari_OA_0.SelectionChangeCommitted, _
                                                                cboShape_OA_0.SelectionChangeCommitted, _
                                                                cboUse_OA_0.SelectionChangeCommitted, _
                                                                cboQhiIro_1.SelectionChangeCommitted, _
                                                                cboQhiVB_1.SelectionChangeCommitted, _
                                                                cboQhiShape_1.SelectionChangeCommitted, _
                                                                cboQhiZai_1.SelectionChangeCommitted, _
                                                                cboQhiFD_1.SelectionChangeCommitted, _
                                                                cboQhiHilo_1.SelectionChangeCommitted, _
                                                                cboQhiType_1.SelectionChangeCommitted, _
                                                                cboQhiIro_0.SelectionChangeCommitted, _
                                                                cboQhiVB_0.SelectionChangeCommitted, _
                                                                cboQhiShape_0.SelectionChangeCommitted, _
                                                                cboQhiZai_0.SelectionChangeCommitted, _
                                                                cboQhiFD_0.SelectionChangeCommitted, _
                                                                cboQhiHilo_0.SelectionChangeCommitted, _
                                                                cboQhiType_0.SelectionChangeCommitted

        Dim intSetState_ As Short
        Dim sName As String
        Dim intLstIndex As Short
        intSetState_ = 0     '0:初期化 1:末設定 2：現在設定中
        Dim intKw_Kwc_State_ As Short

        ' The name is read late-bound from the sender and picks the link family below. It is also
        ' compared with the QhiType combo names to decide which gpKW_KWC group to re-evaluate.
        sName = DirectCast(sender, Object).name

        ' Tag works as a run gate. A value other than "START", including an unset Tag, makes the
        ' handler return at once, so the form has to put "START" in Tag before any commit is
        ' processed. "RUN" marks a pass in progress until Tag is set back to "START" at the end.
        If Me.Tag <> "START" Then Exit Sub
        Me.Tag = "RUN"

        ' Two elements, indices 0 and 1, one per group suffix.
        Dim KikiBaseBufNew(1) As KikiBase
        Dim i_ As Short

        Dim g As Short
        Dim j As Short

        ' In linked mode a commit on any member of a family sets every member to the same index.
        ' For example, picking index 3 in cboZai_EA_1 sets all six Zai combos, cboQhiZai_0/1
        ' included, to 3. The FD, Zai, VB and Iro families have six members each. Shape, Use,
        ' Garari and Ami have four, with no Qhi member. QhiType, QhiHilo and QhiShape link only
        ' across their own two groups, so cboQhiShape is kept apart from cboShape. Every combo in
        ' a family needs at least intLstIndex + 1 items, or setting SelectedIndex throws.
        If mintLinkSw = 0 Then
            intLstIndex = DirectCast(sender, Object).Selectedindex

            Select Case sName
                Case "cboFD_OA_0", "cboFD_OA_1", "cboFD_EA_0", "cboFD_EA_1", "cboQhiFD_0", "cboQhiFD_1"
                    cboFD_OA_0.SelectedIndex = intLstIndex
                    cboFD_OA_1.SelectedIndex = intLstIndex
                    cboFD_EA_0.SelectedIndex = intLstIndex
                    cboFD_EA_1.SelectedIndex = intLstIndex
                    cboQhiFD_0.SelectedIndex = intLstIndex
                    cboQhiFD_1.SelectedIndex = intLstIndex
                Case "cboZai_OA_0", "cboZai_OA_1", "cboZai_EA_0", "cboZai_EA_1", "cboQhiZai_0", "cboQhiZai_1"
                    cboZai_OA_0.SelectedIndex = intLstIndex
                    cboZai_OA_1.SelectedIndex = intLstIndex
                    cboZai_EA_0.SelectedIndex = intLstIndex
                    cboZai_EA_1.SelectedIndex = intLstIndex
                    cboQhiZai_0.SelectedIndex = intLstIndex
                    cboQhiZai_1.SelectedIndex = intLstIndex
                Case "cboShape_OA_0", "cboShape_OA_1", "cboShape_EA_0", "cboShape_EA_1"
                    cboShape_OA_0.SelectedIndex = intLstIndex
                    cboShape_OA_1.SelectedIndex = intLstIndex
                    cboShape_EA_0.SelectedIndex = intLstIndex
                    cboShape_EA_1.SelectedIndex = intLstIndex
                Case "cboUse_OA_0", "cboUse_OA_1", "cboUse_EA_0", "cboUse_EA_1"
                    cboUse_OA_0.SelectedIndex = intLstIndex
                    cboUse_OA_1.SelectedIndex = intLstIndex
                    cboUse_EA_0.SelectedIndex = intLstIndex
                    cboUse_EA_1.SelectedIndex = intLstIndex
                Case "cboGarari_OA_0", "cboGarari_OA_1", "cboGarari_EA_0", "cboGarari_EA_1"
                    cboGarari_OA_0.SelectedIndex = intLstIndex
                    cboGarari_OA_1.SelectedIndex = intLstIndex
                    cboGarari_EA_0.SelectedIndex = intLstIndex
                    cboGarari_EA_1.SelectedIndex = intLstIndex
                Case "cboAmi_OA_0", "cboAmi_OA_1", "cboAmi_EA_0", "cboAmi_EA_1"
                    cboAmi_OA_0.SelectedIndex = intLstIndex
                    cboAmi_OA_1.SelectedIndex = intLstIndex
                    cboAmi_EA_0.SelectedIndex = intLstIndex
                    cboAmi_EA_1.SelectedIndex = intLstIndex
                Case "cboVB_OA_0", "cboVB_OA_1", "cboVB_EA_0", "cboVB_EA_1", "cboQhiVB_0", "cboQhiVB_1"
                    cboVB_OA_0.SelectedIndex = intLstIndex
                    cboVB_OA_1.SelectedIndex = intLstIndex
                    cboVB_EA_0.SelectedIndex = intLstIndex
                    cboVB_EA_1.SelectedIndex = intLstIndex
                    cboQhiVB_0.SelectedIndex = intLstIndex
                    cboQhiVB_1.SelectedIndex = intLstIndex
                Case "cboIro_OA_0", "cboIro_OA_1", "cboIro_EA_0", "cboIro_EA_1", "cboQhiIro_0", "cboQhiIro_1"
                    cboIro_OA_0.SelectedIndex = intLstIndex
                    cboIro_OA_1.SelectedIndex = intLstIndex
                    cboIro_EA_0.SelectedIndex = intLstIndex
                    cboIro_EA_1.SelectedIndex = intLstIndex
                    cboQhiIro_0.SelectedIndex = intLstIndex
                    cboQhiIro_1.SelectedIndex = intLstIndex
                Case "cboQhiType_0", "cboQhiType_1"
                    cboQhiType_0.SelectedIndex = intLstIndex
                    cboQhiType_1.SelectedIndex = intLstIndex
                Case "cboQhiHilo_0", "cboQhiHilo_1"
                    cboQhiHilo_0.SelectedIndex = intLstIndex
                    cboQhiHilo_1.SelectedIndex = intLstIndex
                Case "cboQhiShape_0", "cboQhiShape_1"
                    cboQhiShape_0.SelectedIndex = intLstIndex
                    cboQhiShape_1.SelectedIndex = intLstIndex
            End Select
        End If

        ' A group's gpKW_KWC panel is enabled only when the value behind its QhiType index equals
        ' 4. lstQhiType is looked up per group, so in linked mode both groups are checked even
        ' though both combos now share one index: the same index can map to a different value in
        ' each group's list. In independent mode only the group whose combo was committed is
        ' re-evaluated.
        intKw_Kwc_State_ = 0
        If mintLinkSw = 0 Then
            If sName = "cboQhiType_0" OrElse sName = "cboQhiType_1" Then
                g = 0
                ' Items returns an Object that is converted implicitly to Short. A SelectedIndex
                ' of -1 would make this lookup throw.
                intKw_Kwc_State_ = lstQhiType(g).Items(cboQhiType(g).SelectedIndex)
                If intKw_Kwc_State_ = 4 Then
                    gpKW_KWC_0.Enabled = True
                Else
                    gpKW_KWC_0.Enabled = False
                End If
                g = 1
                intKw_Kwc_State_ = lstQhiType(g).Items(cboQhiType(g).SelectedIndex)
                If intKw_Kwc_State_ = 4 Then
                    gpKW_KWC_1.Enabled = True
                Else
                    gpKW_KWC_1.Enabled = False
                End If
            End If
        Else
            Select Case sName
                Case "cboQhiType_0"
                    g = 0
                    intKw_Kwc_State_ = lstQhiType(g).Items(cboQhiType(g).SelectedIndex)
                    If intKw_Kwc_State_ = 4 Then
                        gpKW_KWC_0.Enabled = True
                    Else
                        gpKW_KWC_0.Enabled = False
                    End If

                Case "cboQhiType_1"
                    g = 1
                    intKw_Kwc_State_ = lstQhiType(g).Items(cboQhiType(g).SelectedIndex)
                    If intKw_Kwc_State_ = 4 Then
                        gpKW_KWC_1.Enabled = True
                    Else
                        gpKW_KWC_1.Enabled = False
                    End If
            End Select
        End If

        ' Each buffer element starts from KikiBaseFlgNew(g), so any KikiBase field not assigned in
        ' the next loop keeps the value it had there.
        For g = 0 To 1
            KikiBaseBufNew(g) = KikiBaseFlgNew(g)
        Next

        ' Each combo index is turned into a stored value by reading the item at the same position
        ' in its matching lst list. The lists and combos must therefore be filled in the same
        ' order. The completed buffer is passed, with L_W.PlanGroupNo, first to chkHoodPtn and
        ' then to chkHoodPtnQhi.
        For g = 0 To 1
            With KikiBaseBufNew(g)
                j = 1
                ' Example: if cboFD_OA(1).SelectedIndex is 2, group 1's FD_OA becomes
                ' lstFD.Items(2).
                .FD_OA = lstFD.Items(cboFD_OA(g).SelectedIndex)         'FD
                .Zai_OA = lstZai.Items(cboZai_OA(g).SelectedIndex)     '材質
                .Shape_OA = lstShape.Items(cboShape_OA(g).SelectedIndex)   '形状
                .Use_OA = lstUse.Items(cboUse_OA(g).SelectedIndex)      '使用用途
                .Garari_OA = lstGarari.Items(cboGarari_OA(g).SelectedIndex)       'ガラリ
                .Ami_OA = lstAmi.Items(cboAmi_OA(g).SelectedIndex)          '網
                .VB_OA = lstVB.Items(cboVB_OA(g).SelectedIndex)          '風向板
                .Iro_OA = lstIro.Items(cboIro_OA(g).SelectedIndex)      '色

                j = 0
                ' The EA fields read the same shared lists as the OA fields. OA and EA combos of
                ' one kind therefore have to list their items in one order, or the same index
                ' would stand for different values.
                .FD_EA = lstFD.Items(cboFD_EA(g).SelectedIndex)         'FD
                .Zai_EA = lstZai.Items(cboZai_EA(g).SelectedIndex)      '材質
                .Shape_EA = lstShape.Items(cboShape_EA(g).SelectedIndex)    '形状
                .Use_EA = lstUse.Items(cboUse_EA(g).SelectedIndex)      '使用用途
                .Garari_EA = lstGarari.Items(cboGarari_EA(g).SelectedIndex)       'ガラリ
                .Ami_EA = lstAmi.Items(cboAmi_EA(g).SelectedIndex)          '網
                .VB_EA = lstVB.Items(cboVB_EA(g).SelectedIndex)          '風向板
                .Iro_EA = lstIro.Items(cboIro_EA(g).SelectedIndex)      '色


                ' QhiType alone reads a per-group list, lstQhiType(g), matching the per-group
                ' check above. The other Qhi fields use shared lists just as the OA and EA fields
                ' do.
                .QhiType = lstQhiType(g).Items(cboQhiType(g).SelectedIndex)       '顕熱交換器
                .QhiHiLo = lstQhiHilo.Items(cboQhiHilo(g).SelectedIndex)
                .QhiFD = lstQhiFD.Items(cboQhiFD(g).SelectedIndex)
                .QhiZai = lstQhiZai.Items(cboQhiZai(g).SelectedIndex)
                .QhiShape = lstQhiShape.Items(cboQhiShape(g).SelectedIndex)
                .QhiVB = lstQhiVB.Items(cboQhiVB(g).SelectedIndex)
                .QhiIro = lstQhiIro.Items(cboQhiIro(g).SelectedIndex)
            End With
        Next

        '2015/02/09 タイトル変更依頼（No.52）対応 -------------------------- START
        chkHoodPtn(L_W.PlanGroupNo, KikiBaseBufNew)
        '2015/02/09 タイトル変更依頼（No.52）対応 -------------------------- END

        '計算書問合せNo.8006（2010/12/21）顕熱交換器対応（計算書同時改訂分も） ---------------------------- START
        chkHoodPtnQhi(L_W.PlanGroupNo, KikiBaseBufNew)
        '計算書問合せNo.8006（2010/12/21）顕熱交換器対応（計算書同時改訂分も） ---------------------------- E N D


        Me.Tag = "START"

    End Sub

    ''' <summary>
    ''' Shared Click handler for the three option buttons. Only optAirInType_1 enables gpIn_HiLo,
    ''' and clicking _0 or _2 disables it again. Click fires even when the button is already
    ''' checked, so the panel state is reapplied on every click.
    ''' </summary>
    Private Sub optAirInType_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAirInType_1.Click, optAirInType_0.Click, optAirInType_2.Click
        If DirectCast(sender, Object).name = "optAirInType_1" Then
            gpIn_HiLo.Enabled = True
        Else
            gpIn_HiLo.Enabled = False
        End If
    End Sub

    Private Sub optSw_0_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Setting DialogResult before Close makes a ShowDialog caller receive Cancel rather than the
    ''' default result.
    ''' </summary>
    Private Sub Cancel_Button_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
