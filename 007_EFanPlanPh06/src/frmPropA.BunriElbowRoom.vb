' Manages the separation-grille options, elbow choice and room and floor pickers on this property
' form, with lookups against the master database. Three checkboxes (chkBunri, chkBunriDown,
' chkBunriKabe) share the length and position inputs; in DOWN_FLOR_MODE, checking one unchecks the
' others, and each unchecking runs that box's own handler. Me.Tag works as a gate: "InitStart"
' skips defaulting of values, a non-empty Tag makes several handlers return early, and an empty
' Tag lets handlers call SetGrilleDposINI after a change. Every database lookup reuses gcmdMst and
' gdbRDMst, so each one sets its command text, opens the reader and closes it before the next
' lookup can run.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmPropA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only in DOWN_FLOR_MODE; up_flor_MODE and HOOD_MODE fall to an empty case. This option
    ''' uses the drawing combo cboZumen, unlike the other two options, which use destination combos.
    ''' </summary>
    Private Sub chkBunri_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBunri.CheckedChanged

        Select Case mintSyuruiMode
            Case E_SyuruiMode.DOWN_FLOR_MODE
                If chkBunri.Checked = True Then
                    cboZumen.Enabled = True
                    lblBunri_1.Enabled = True
                    lblBunri_2.Enabled = True
                    txtBunriLen.Enabled = True
                    'UPGRADE_WARNING: オブジェクト Me.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
                    If Me.Tag = "InitStart" Then
                    Else
                        ' A blank or zero length becomes 0.5. Switching from either other option
                        ' also forces 0.5 over that option's length. Unchecking that box runs its
                        ' handler, which sees chkBunri checked and only disables the destination
                        ' combos.
                        If CSngSafty(txtBunriLen.Text) = 0 Then txtBunriLen.Text = "0.5"
                        If chkBunriDown.Checked = True Then
                            txtBunriLen.Text = "0.5"
                            chkBunriDown.Checked = False
                        End If
                        If chkBunriKabe.Checked = True Then
                            txtBunriLen.Text = "0.5"
                            chkBunriKabe.Checked = False
                        End If
                        lblBunri_Pos.Enabled = True
                        txtBunriPos.Enabled = True
                    End If

                    ' The label shows drawing number 1 to 4 from L_W.ZumenID. Any other ID leaves
                    ' the previous label text in place.
                    Select Case L_W.ZumenID
                        Case 1
                            lblBunri_1.Text = "分離ｸﾞﾘﾙ：図面１ ⇒"
                        Case 2
                            lblBunri_1.Text = "分離ｸﾞﾘﾙ：図面２ ⇒"
                        Case 3
                            lblBunri_1.Text = "分離ｸﾞﾘﾙ：図面３ ⇒"
                        Case 4
                            lblBunri_1.Text = "分離ｸﾞﾘﾙ：図面４ ⇒"
                    End Select
                    ' Both destination combos are disabled because this option targets a drawing,
                    ' not a destination.
                    lblBunri_0.Enabled = False
                    cboDestination.Enabled = False
                    lblBunri_0_k.Enabled = False
                    cboDestination_K.Enabled = False
                Else
                    ' On uncheck, the shared length controls stay enabled while another option is
                    ' still checked; only the destination combos are adjusted. Everything is
                    ' disabled and the length cleared only when no option remains checked.
                    If chkBunriDown.Checked = True Then
                        lblBunri_0_k.Enabled = False
                        cboDestination_K.Enabled = False
                    Else
                        If chkBunriKabe.Checked = True Then
                            lblBunri_0.Enabled = False
                            cboDestination.Enabled = False
                            lblBunri_0_k.Enabled = True
                            cboDestination_K.Enabled = True
                        Else
                            ' No separation option is checked, so every related control is turned
                            ' off and the length text is emptied.
                            cboZumen.Enabled = False
                            lblBunri_1.Enabled = False
                            lblBunri_2.Enabled = False
                            txtBunriLen.Enabled = False
                            txtBunriLen.Text = ""
                            lblBunri_0.Enabled = False
                            cboDestination.Enabled = False
                            lblBunri_Pos.Enabled = False
                            txtBunriPos.Enabled = False
                            lblBunri_0_k.Enabled = False
                            cboDestination_K.Enabled = False
                        End If
                    End If
                End If
                'UPGRADE_WARNING: オブジェクト Me.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
                If Me.Tag = "" Then SetGrilleDposINI()


            ' These modes leave the floor-grille controls as they are.
            Case E_SyuruiMode.up_flor_MODE, E_SyuruiMode.HOOD_MODE
                '生かし
        End Select

    End Sub

    ''' <summary>
    ''' Same pattern as chkBunri_CheckedChanged. This option enables cboDestination instead of the
    ''' drawing combo and defaults the length to MsngDuctFloorLen.
    ''' </summary>
    Private Sub chkBunriDown_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBunriDown.CheckedChanged

        Select Case mintSyuruiMode
            Case E_SyuruiMode.DOWN_FLOR_MODE
                If chkBunriDown.Checked = True Then
                    cboZumen.Enabled = False
                    lblBunri_1.Enabled = True
                    lblBunri_2.Enabled = True
                    txtBunriLen.Enabled = True
                    lblBunri_0.Enabled = True
                    cboDestination.Enabled = True
                    'UPGRADE_WARNING: オブジェクト Me.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
                    If Me.Tag = "InitStart" Then
                    Else
                        ' For example, if MsngDuctFloorLen is 1.5 and the length is blank, it
                        ' becomes "1.5". Coming from chkBunri, the 0.5 that option set is replaced
                        ' by 1.5.
                        If CSngSafty(txtBunriLen.Text) = 0 Then txtBunriLen.Text = CStr(MsngDuctFloorLen)
                        If chkBunri.Checked = True Then
                            txtBunriLen.Text = CStr(MsngDuctFloorLen)
                            chkBunri.Checked = False
                        End If
                        If chkBunriKabe.Checked = True Then
                            txtBunriLen.Text = CStr(MsngDuctFloorLen)
                            chkBunriKabe.Checked = False
                        End If
                        lblBunri_Pos.Enabled = True
                        txtBunriPos.Enabled = True

                    End If

                    ' The wall destination combo belongs only to chkBunriKabe, so it is turned off
                    ' here.
                    lblBunri_0_k.Enabled = False
                    cboDestination_K.Enabled = False
                Else
                    ' chkBunri is still checked; it uses cboZumen, so both destination combos go
                    ' off.
                    If chkBunri.Checked = True Then
                        lblBunri_0.Enabled = False
                        cboDestination.Enabled = False
                        lblBunri_0_k.Enabled = False
                        cboDestination_K.Enabled = False
                    Else
                        ' The wall option is still checked, so only its own destination combo
                        ' stays usable.
                        If chkBunriKabe.Checked = True Then
                            lblBunri_0.Enabled = False
                            cboDestination.Enabled = False
                            lblBunri_0_k.Enabled = True
                            cboDestination_K.Enabled = True
                        Else
                            ' Nothing remains checked; all separation controls are cleared and
                            ' disabled.
                            cboZumen.Enabled = False
                            lblBunri_1.Enabled = False
                            lblBunri_2.Enabled = False
                            txtBunriLen.Enabled = False
                            txtBunriLen.Text = ""
                            lblBunri_0.Enabled = False
                            cboDestination.Enabled = False
                            lblBunri_Pos.Enabled = False
                            txtBunriPos.Enabled = False
                            lblBunri_0_k.Enabled = False
                            cboDestination_K.Enabled = False
                        End If
                    End If
                End If
                'UPGRADE_WARNING: オブジェクト Me.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
                If Me.Tag = "" Then SetGrilleDposINI()


            ' These modes have no floor separation handling here.
            Case E_SyuruiMode.up_flor_MODE, E_SyuruiMode.HOOD_MODE
                '生かし
        End Select

    End Sub

    ''' <summary>
    ''' In DOWN_FLOR_MODE this follows the same interlock as the other two handlers, using
    ''' cboDestination_K. In HOOD_MODE it drives a separate set of controls without any interlock.
    ''' </summary>
    Private Sub chkBunriKabe_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBunriKabe.CheckedChanged

        Select Case mintSyuruiMode
            Case E_SyuruiMode.DOWN_FLOR_MODE
                If chkBunriKabe.Checked = True Then
                    cboZumen.Enabled = False
                    lblBunri_1.Enabled = True
                    lblBunri_2.Enabled = True
                    txtBunriLen.Enabled = True
                    'UPGRADE_WARNING: オブジェクト Me.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
                    If Me.Tag = "InitStart" Then
                    Else
                        ' Defaults and the interlock match chkBunriDown: a blank length takes
                        ' MsngDuctFloorLen, and the other two options are unchecked.
                        If CSngSafty(txtBunriLen.Text) = 0 Then txtBunriLen.Text = CStr(MsngDuctFloorLen)
                        If chkBunri.Checked = True Then
                            txtBunriLen.Text = CStr(MsngDuctFloorLen)
                            chkBunri.Checked = False
                        End If
                        If chkBunriDown.Checked = True Then
                            txtBunriLen.Text = CStr(MsngDuctFloorLen)
                            chkBunriDown.Checked = False
                        End If
                        lblBunri_Pos.Enabled = True
                        txtBunriPos.Enabled = True
                    End If
                    ' The wall destination combo is enabled even during "InitStart", so a loaded
                    ' setting shows it usable.
                    lblBunri_0_k.Enabled = True
                    cboDestination_K.Enabled = True
                Else
                    ' chkBunri is still checked, so both destination combos are disabled.
                    If chkBunri.Checked = True Then
                        lblBunri_0.Enabled = False
                        cboDestination.Enabled = False
                        lblBunri_0_k.Enabled = False
                        cboDestination_K.Enabled = False
                    Else
                        ' Only the wall combo is disabled; cboDestination is left in whatever
                        ' state chkBunriDown set.
                        If chkBunriDown.Checked = True Then
                            lblBunri_0_k.Enabled = False
                            cboDestination_K.Enabled = False

                        Else
                            ' No option remains checked; all separation controls are reset.
                            cboZumen.Enabled = False
                            lblBunri_1.Enabled = False
                            lblBunri_2.Enabled = False
                            txtBunriLen.Enabled = False
                            txtBunriLen.Text = ""
                            lblBunri_0.Enabled = False
                            cboDestination.Enabled = False
                            lblBunri_Pos.Enabled = False
                            txtBunriPos.Enabled = False
                            lblBunri_0_k.Enabled = False
                            cboDestination_K.Enabled = False

                        End If
                    End If
                End If
                'UPGRADE_WARNING: オブジェクト Me.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
                If Me.Tag = "" Then SetGrilleDposINI()


            ' The hood case uses cboDestinationHood and never calls SetGrilleDposINI. Outside
            ' "InitStart", blank or zero values default to length 2 and position 1.
            Case E_SyuruiMode.HOOD_MODE
                '2010.04.14 分離ｸﾞﾘﾙ -----
                If chkBunriKabe.Checked = True Then
                    cboZumen.Enabled = False
                    lblBunri_1.Enabled = False
                    lblBunri_2.Enabled = True
                    txtBunriLen.Enabled = True
                    lblBunri_Pos.Enabled = True
                    txtBunriPos.Enabled = True
                    lblBunri_0.Enabled = True
                    cboDestinationHood.Enabled = True
                    'UPGRADE_WARNING: オブジェクト Me.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
                    If Me.Tag = "InitStart" Then
                    Else
                        If CSngSafty(txtBunriLen.Text) = 0 Then txtBunriLen.Text = CStr(2)
                        If CSngSafty(txtBunriPos.Text) = 0 Then txtBunriPos.Text = CStr(1)
                    End If
                Else
                    ' On uncheck, both the length and position texts are cleared. The hood
                    ' destination returns to its first item, so that combo must hold at least one
                    ' item or setting SelectedIndex to 0 throws.
                    cboZumen.Enabled = False
                    lblBunri_1.Enabled = False
                    lblBunri_2.Enabled = False
                    txtBunriLen.Enabled = False
                    txtBunriLen.Text = ""
                    lblBunri_Pos.Enabled = False
                    txtBunriPos.Enabled = False
                    txtBunriPos.Text = ""
                    lblBunri_0.Enabled = False
                    cboDestinationHood.Enabled = False
                    cboDestinationHood.SelectedIndex = 0

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Fills cboElbow in two lookups. The first reads the grille's ElbowList number from
    ''' tbl_grille_V; the second lists the elbows in that list that match intDuctSize. "なし" always
    ''' stays at index 0.
    ''' </summary>
    Private Sub setElbowList(ByVal strHinban As String, ByVal intDuctSize As Short)

        Dim intBuf As Short

        'エルボリスト番号から、エルボリストの取得
        intBuf = 0

        ' The value is passed as a parameter; a Nothing hinban is sent as an empty string.
        gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=? Order by duct,Hinban_GR,zetaRA,zetaSA"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban_GR", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader

        ' Only the first row is read, so with several duct rows the smallest duct sorts first and
        ' supplies ElbowList.
        Do While gdbRDMst.Read() = True

            ' CIntSafty turns a missing or non-numeric ElbowList into 0, which later disables the
            ' combo.
            intBuf = CIntSafty(gdbRDMst("ElbowList").ToString) 'formによって形状が変る
            Exit Do

        Loop

        ' The shared reader must be closed before gcmdMst runs again. Clearing the parameters here
        ' also stops the unparameterised second query from carrying a stale value.
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()


        ' "なし" is the no-elbow entry, and cboElbow_SelectedIndexChanged tests for that exact text.
        cboElbow.Items.Clear()
        cboElbow.Items.Add("なし")
        cboElbow.Text = "なし"


        ' An ElbowList of 0 means no elbows apply, so only "なし" is left and the combo is locked.
        If intBuf = 0 Then
            cboElbow.Enabled = False
        Else

            ' Both values are numeric and concatenated into the text. For example, list 3 and duct
            ' 100 give "...ElbowList=3 AND duct=100...".
            gcmdMst.CommandText = "select * from tbl_Elbow WHERE ElbowList=" & intBuf & " AND duct=" & intDuctSize & " Order by ElbowList,Hinban_Elbow"
            gdbRDMst = gcmdMst.ExecuteReader

            Do While gdbRDMst.Read() = True

                ' Each matching elbow hinban is appended after "なし" in list and hinban order.
                cboElbow.Items.Add(gdbRDMst("Hinban_Elbow").ToString)  'formによって形状が変る
            Loop

            gdbRDMst.Close()
            cboElbow.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Returns the zeta of the first tbl_Elbow row for the hinban. It reads zetaRA when intSA is 0
    ''' and zetaSA for any other value, and returns 0 when no row matches.
    ''' </summary>
    Public Function getElbowZeta(ByVal strHinban As String, ByVal intSA As Short) As Single
        Dim Zeta As Single

        'エルボリスト番号から、エルボリストの取得
        getElbowZeta = 0
        Zeta = 0

        gcmdMst.CommandText = "select * from tbl_Elbow WHERE Hinban_Elbow=? Order by Hinban_Elbow"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban_Elbow", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader

        Do While gdbRDMst.Read() = True
            If intSA = 0 Then
                ' With Option Strict Off, the column value is converted implicitly to Single.
                Zeta = gdbRDMst("zetaRA")  'formによって形状が変る
            Else
                Zeta = gdbRDMst("zetaSA") 'formによって形状が変る
            End If
            Exit Do

        Loop

        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()

        ' Zeta keeps its initial 0 when the reader produced no rows.
        getElbowZeta = Zeta

    End Function

    ''' <summary>
    ''' Reads the first tbl_grille_V row for the hinban. It returns its shape value and hands back
    ''' the three youto flags through the ByRef arguments.
    ''' </summary>
    Public Function getShape(ByVal strHinban As String, ByRef intTenjo As Short, ByRef intYuka As Short, ByRef intKabe As Short) As Short
        Dim intBuf As Short

        'エルボリスト番号から、エルボリストの取得
        intBuf = 0

        ' The outputs are zeroed first, so a hinban with no row yields 0 for the result and all
        ' three flags.
        getShape = 0
        intTenjo = 0
        intYuka = 0
        intKabe = 0

        gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=? Order by duct,Hinban_GR,zetaRA,zetaSA"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban_GR", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader

        Do While gdbRDMst.Read() = True

            ' Each column goes through CIntSafty, so a missing or non-numeric value comes back as
            ' 0.
            intBuf = CIntSafty(gdbRDMst("shape").ToString) 'formによって形状が変る
            intTenjo = CIntSafty(gdbRDMst("youto_Tenjo").ToString) 'formによって形状が変る
            intYuka = CIntSafty(gdbRDMst("youto_Yuka").ToString) 'formによって形状が変る
            intKabe = CIntSafty(gdbRDMst("youto_Kabe").ToString) 'formによって形状が変る

            Exit Do

        Loop

        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()

        getShape = intBuf

    End Function

    ''' <summary>
    ''' Recomputes the displayed zeta as the base zeta from GetZeta plus the selected elbow's zeta.
    ''' The result goes to txtZeta when mintZetaHand is 1 and to lblP otherwise.
    ''' </summary>
    Private Sub cboElbow_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboElbow.SelectedIndexChanged

        Dim intBuf As Single
        Dim intElbow As Single
        Dim intHand As Short

        'ダンパR時 
        ' 基本ゼータ＋ｴﾙﾎﾞｾﾞｰﾀR+ダンR+風量調+FP

        intBuf = 0
        intElbow = 0
        intHand = 0

        ' "排気" gives intHand 0, so getElbowZeta reads zetaRA. Any other text gives 1 and reads
        ' zetaSA.
        If cboInOut.Text = "排気" Then
            intHand = 0
        Else
            intHand = 1
        End If

        ' The base value is written first, so choosing "なし" restores the plain base zeta. A
        ' GetZeta result of 999 leaves both displays unchanged.
        intBuf = GetZeta(mstrHinban, intHand)
        If intBuf <> 999 Then
            If mintZetaHand = 1 Then
                txtZeta.Text = CStr(intBuf)
            Else
                lblP.Text = CStr(intBuf)
            End If
        End If

        ' For example, a base of 1.2 and an elbow zeta of 0.3 show 1.5. The sum is skipped when
        ' the base came back as 999.
        If cboElbow.Text <> "なし" AndAlso intBuf <> 999 Then

            intElbow = getElbowZeta(cboElbow.Text, intHand)
            If mintZetaHand = 1 Then
                txtZeta.Text = CStr(intBuf + intElbow)
            Else
                lblP.Text = CStr(intBuf + intElbow)
            End If

        End If

        'UPGRADE_WARNING: オブジェクト Me.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
        If Me.Tag = "" Then SetGrilleDposINI()

    End Sub

    ''' <summary>
    ''' Ignored while Me.Tag is non-empty, so loading the form does not raise the message.
    ''' </summary>
    Private Sub chkNonUse_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNonUse.CheckedChanged
        'UPGRADE_WARNING: オブジェクト Me.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
        If Me.Tag <> "" Then
            Exit Sub
        End If

        If chkNonUse.Checked = True Then

            ' chkSetuzoku_1 counts as connected only while it is visible. After the message, it is
            ' set checked.
            If chkSetuzoku_1.Visible = True Then
                MsgBox("既にダクトが接続されているため、ダクト接続も解除します。", MsgBoxStyle.Information, "ダクト接続未使用")
                chkSetuzoku_1.Checked = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' The wall separation option is available only when cboSetti index 1 is chosen. Any other
    ''' index disables and unchecks it; that fires chkBunriKabe_CheckedChanged only if the box was
    ''' checked.
    ''' </summary>
    Private Sub cboSetti_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSetti.SelectedIndexChanged

        If cboSetti.SelectedIndex = 1 Then
            chkBunriKabe.Enabled = True
            lblBunri_0_k.Enabled = True
            cboDestination_K.Enabled = True
        Else
            chkBunriKabe.Enabled = False
            chkBunriKabe.Checked = False
            lblBunri_0_k.Enabled = False
            cboDestination_K.Enabled = False
        End If
        'UPGRADE_WARNING: オブジェクト Me.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
        If Me.Tag = "" Then SetGrilleDposINI()

    End Sub

    ''' <summary>
    ''' In KOBETU_CHI mode with an empty list, opening the dropdown shows a message and moves focus
    ''' to OK_Button.
    ''' </summary>
    Private Sub cboRoom_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRoom.DropDown
        If MintKobetu = E_KOBETU.KOBETU_CHI Then
            If cboRoom.Items.Count = 0 Then
                MsgBox("個別換気の部屋がありません。" & vbCrLf & "部屋設定画面で個別換気の部屋を設定してください。", MsgBoxStyle.OkOnly, "部屋一覧")
                OK_Button.Focus()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Each room item is "floor word, space, room words". The first word is the floor and the rest
    ''' form the room name. lstRoomIDNew holds the room IDs at the same indexes.
    ''' </summary>
    Private Sub cboRoom_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRoom.SelectedIndexChanged
        Dim strBuf As String
        Dim intCnt As Short
        Dim strRUWord() As String

        strBuf = ""
        intCnt = 0
        ReDim strRUWord(0)

        ' With no selection, the empty text splits to one element (upper bound 0), so the
        ' single-word branch runs.
        If cboRoom.SelectedIndex = -1 Then
            strBuf = ""
        Else
            strBuf = cboRoom.Items(cboRoom.SelectedIndex)
        End If
        intCnt = cboRoom.SelectedIndex
        'UPGRADE_WARNING: オブジェクト strRUWord の下限を設定する必要があります。 ’ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E950-476B-B5A2-F4A99F149BD1"’ をクリックしてください。
        strRUWord = Split(strBuf, " ")
        'UPGRADE_WARNING: オブジェクト strRUWord.Upper の既定プロパティを解決するには、 ’"’でヒットしてください。
        If strRUWord.GetUpperBound(0) <> 0 Then

            ' Index 0 in KOBETU_NAI mode is the direct-input entry. Its text " （直接入力）" splits into
            ' "" and "（直接入力）", so it arrives here. Room ID "0" is stored and typing is allowed.
            If MintKobetu = E_KOBETU.KOBETU_NAI And intCnt = 0 Then
                lbl6.Tag = "" & 0
                cboFloor.Enabled = True
                txtRoom.Enabled = True
                cboRoom.DropDownStyle = ComboBoxStyle.DropDown
            Else
                Dim intCnt2 As Short
                Dim strInput As String
                strInput = ""

                ' The words after the floor are rejoined with single spaces. For example, "2F
                ' Living Room" gives the room "Living Room".
                For intCnt2 = 1 To strRUWord.Length - 1
                    If intCnt2 > 1 Then strInput = strInput & " "
                    strInput = strInput & strRUWord(intCnt2)

                Next

                txtRoom.Text = strInput
                'UPGRADE_WARNING: オブジェクト Me.cmdRoom.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
                cmdRoom.Tag = strInput

                ' If intCnt has no matching entry in lstRoomIDNew, the error is swallowed and the
                ' room ID falls back to "0". Both branches read the same list.
                On Error Resume Next
                If MintKobetu = E_KOBETU.KOBETU_NAI Then

                    'UPGRADE_WARNING: オブジェクト lbl6.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
                    lbl6.Tag = lstRoomIDNew.Items(intCnt)
                Else
                    'UPGRADE_WARNING: オブジェクト lbl6.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
                    lbl6.Tag = lstRoomIDNew.Items(intCnt)
                End If

                If Err.Number <> 0 Then
                    'UPGRADE_WARNING: オブジェクト lbl6.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
                    lbl6.Tag = "" & 0
                End If
                On Error GoTo 0

                ' A chosen existing room cannot be edited as text.
                cboRoom.DropDownStyle = ComboBoxStyle.DropDownList
                ' While Room_Set runs from a floor or mode change, the floor combo is not
                ' rewritten from the room item.
                If mintFloorChg = 1 Then
                Else
                    ' Otherwise the floor combo follows the chosen room's floor word.
                    cboFloor.Text = strRUWord(0)
                End If

                txtRoom.Enabled = False

            End If

        Else
            ' Single-word text at index 0 in KOBETU_NAI mode is also treated as direct input.
            If MintKobetu = E_KOBETU.KOBETU_NAI And intCnt = 0 Then
                lbl6.Tag = "" & 0

                cboFloor.Enabled = True
                txtRoom.Enabled = True
                cboRoom.DropDownStyle = ComboBoxStyle.DropDown

            End If
        End If


    End Sub


    ''' <summary>
    ''' Outside KOBETU_CHI mode, text typed with no selection or at index 0 is written back into
    ''' item 0 and into txtRoom. The direct-input entry therefore shows the last typed name.
    ''' </summary>
    Private Sub cboRoom_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRoom.Validated
        Dim intCnt As Short
        Dim strRUWord() As String

        intCnt = 0
        intCnt = cboRoom.SelectedIndex
        If cboRoom.Items.Count = 0 Then Exit Sub
        If MintKobetu = E_KOBETU.KOBETU_CHI Then Exit Sub

        If intCnt <= 0 Then
            'UPGRADE_WARNING: オブジェクト sender.text の既定プロパティを解決するには、 ’"’でヒットしてください。
            cboRoom.Items(0) = eventSender.text

            'UPGRADE_WARNING: オブジェクト sender.text の既定プロパティを解決するには、 ’"’でヒットしてください。
            txtRoom.Text = eventSender.text
        End If

    End Sub


    ''' <summary>
    ''' Focus moves to OK_Button first. The handler then returns while Me.Tag is non-empty and
    ''' otherwise rebuilds the room list for the new floor.
    ''' </summary>
    Private Sub cboFloor_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFloor.SelectedIndexChanged

        Dim intCnt As Short
        Dim strhuh As String
        Dim intHohou As Short
        Dim i As Short
        Dim strRUWord() As String

        OK_Button.Focus()

        'UPGRADE_WARNING: オブジェクト Me.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
        If Me.Tag <> "" Then
            Exit Sub
        End If

        intCnt = 0
        strhuh = ""
        intHohou = 0
        ReDim strRUWord(-1)

        'UPGRADE_WARNING: オブジェクト lbl6.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
        If CIntSafty(lbl6.Tag) <> 0 Then
            ' A room ID other than 0 belongs to the previous floor, so the room text, selection
            ' and ID are cleared.
            txtRoom.Text = ""
            cboRoom.Text = ""
            cboRoom.SelectedIndex = -1
            'UPGRADE_WARNING: オブジェクト lbl6.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
            lbl6.Tag = ""
        End If

        ' The flag is set only for the rebuild, so cboRoom_SelectedIndexChanged leaves cboFloor
        ' alone during it.
        mintFloorChg = 1

        Room_Set()
        mintFloorChg = 0

    End Sub

    ''' <summary>
    ''' Rebuilds cboRoom and the parallel lstRoomIDNew so the same index names a room and its ID.
    ''' Mode 0 copies the area's lists on frmMain and mode 1 copies frmMain.lstRoom1; entries on
    ''' other floors are then dropped.
    ''' </summary>
    Private Sub Room_Set()
        Dim intAreaNo As Short
        Dim i As Short
        Dim j As Short
        Dim intCnt As Short
        Dim strRUWord() As String
        Dim strBuf As String

        strBuf = ""
        intCnt = 0
        ReDim strRUWord(-1)

        intAreaNo = 0
        ' mintAreaNo is used 1-based against frmMain's list arrays, so mode 0 needs an area of at
        ' least 1. cboKobetu_SelectedIndexChanged sets it from a combo index of 1 or more.
        intAreaNo = mintAreaNo


        ' Both lists are cleared together to keep their indexes paired.
        lstRoomIDNew.Items.Clear()

        'UPGRADE_WARNING: オブジェクト cboRoom.Text を変更することはできません。 詳細に ’ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AAE04E-FF25-475D-9771-970A23EAE5A9"’ をクリックしてください。

        cboRoom.Items.Clear()

        If MintKobetu = 0 Then

            ' The direct-input entry is put at index 0, with ID 0, only when the form's own
            ' lstRoom0 is empty.
            If lstRoom0.Items.Count = 0 Then
                lstRoom0.Items.Add(" （直接入力）")
                lstRoomID0.Items.Add(0)
                lstRoomIDNew.Items.Add(0)
                cboRoom.Items.Add(" （直接入力）")

            End If

            For i = 0 To My.Forms.frmMain.lstRoom0(intAreaNo - 1).Items.Count - 1
                'UPGRADE_WARNING: オブジェクト lstRoom0().Items() の既定プロパティを解決するには、 ’"’でヒットしてください。
                cboRoom.Items.Add(My.Forms.frmMain.lstRoom0(intAreaNo - 1).Items.Item(i).ToString)
                lstRoomIDNew.Items.Add(My.Forms.frmMain.lstRoomID0(intAreaNo - 1).Items.Item(i).ToString)

            Next

            ' If nothing was copied, a direct-input entry with ID 0 is added so index 0 exists.
            If lstRoomIDNew.Items.Count = 0 Then
                lstRoom0.Items.Add(" （直接入力）")
                lstRoomID0.Items.Add(0)
                lstRoomIDNew.Items.Add(0)

                cboRoom.Items.Add(" （直接入力）")

            End If
            txtRoom.Enabled = True
        End If


        If MintKobetu = 1 Then

            For i = 0 To My.Forms.frmMain.lstRoom1.Items.Count - 1

                cboRoom.Items.Add(My.Forms.frmMain.lstRoom1.Items.Item(i).ToString)
                lstRoomIDNew.Items.Add(My.Forms.frmMain.lstRoomID1.Items.Item(i).ToString)

            Next
            'UPGRADE_WARNING: オブジェクト txtRoom.Enabled を変更することはできません。 詳細に ’ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AAE04E-FF25-475D-9771-970A23EAE5A9"’ をクリックしてください。
            txtRoom.Enabled = False

            ' The form's own lstRoom1 decides whether the first room is preselected.
            If lstRoom1.Items.Count > 0 Then
                cboRoom.SelectedIndex = 0
            End If
        End If

        ' The walk runs backward so each RemoveAt leaves the indexes still to visit unchanged. For
        ' example, with floor "1F", "1F Living" stays and "2F Bed" is removed from both lists.
        For i = cboRoom.Items.Count - 1 To 0 Step -1
            'UPGRADE_WARNING: オブジェクト cboRoom().Items() の既定プロパティを解決するには、 ’"’でヒットしてください。
            strBuf = cboRoom.Items.Item(i)
            strRUWord = strBuf.Split(" "c)

            If strRUWord(0) <> cboFloor.Text Then
                ' Item 0 is kept in KOBETU_NAI mode whatever its first word, so direct input stays
                ' available.
                If i = 0 And MintKobetu = E_KOBETU.KOBETU_NAI Then
                Else
                    cboRoom.Items.RemoveAt(i)
                    lstRoomIDNew.Items.RemoveAt(i)
                End If
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Index 0 selects mode 1 with area 0. Any other index selects mode 0 with that index as the
    ''' area and mintApplyKbn set to index plus 50; for example, index 2 gives area 2 and 52.
    ''' </summary>
    Private Sub cboKobetu_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboKobetu.SelectedIndexChanged

        Dim intCnt As Short

        intCnt = 0
        'UPGRADE_WARNING: オブジェクト Me.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
        If Me.Tag <> "" Then
            Exit Sub
        End If

        ' With no rooms for mode 1, the combo is set back to mintAreaNo, which re-enters this
        ' handler. mintKobetu_Cancel makes that inner call skip the rebuild and reset the flag
        ' before this call exits.
        If cboKobetu.SelectedIndex = 0 Then
            If My.Forms.frmMain.lstRoom1.Items.Count = 0 Then
                MsgBox("個別換気の部屋がありません。" & vbCrLf & "部屋設定画面で個別換気の部屋を設定してください。", MsgBoxStyle.OkOnly, "部屋一覧")
                OK_Button.Focus()
                MintKobetu = 0
                mintKobetu_Cancel = 1
                cboKobetu.SelectedIndex = mintAreaNo
                Exit Sub
            End If
        End If

        If cboKobetu.SelectedIndex = 0 Then
            MintKobetu = 1
            mintAreaNo = 0
            mintApplyKbn = 2
        Else
            MintKobetu = 0
            mintApplyKbn = cboKobetu.SelectedIndex + 50
            mintAreaNo = cboKobetu.SelectedIndex
        End If

        ' Skipped when this call is the re-entered revert.
        If mintKobetu_Cancel = 1 Then
        Else

            'UPGRADE_WARNING: オブジェクト cboRoom.Text を変更することはできません。 詳細に ’ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AAE04E-FF25-475D-9771-970A23EAE5A9"’ をクリックしてください。

            cboRoom.Items.Clear()

            If MintKobetu = 0 Then
                For intCnt = 0 To lstRoom0.Items.Count - 1

                    cboRoom.Items.Add(lstRoom0.Items.Item(intCnt).ToString)

                Next

                txtRoom.Enabled = True

            End If

            If MintKobetu = 1 Then
                For intCnt = 0 To lstRoom1.Items.Count - 1

                    cboRoom.Items.Add(lstRoom1.Items.Item(intCnt).ToString)

                Next

                'UPGRADE_WARNING: オブジェクト txtRoom.Enabled を変更することはできません。 詳細に ’ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AAE04E-FF25-475D-9771-970A23EAE5A9"’ をクリックしてください。
                txtRoom.Enabled = False

                If lstRoom1.Items.Count > 0 Then
                    cboRoom.SelectedIndex = 0
                End If

            End If


            ' Room_Set clears and refills cboRoom for the new mode and area, filtered by the
            ' current floor.
            mintFloorChg = 1
            Room_Set()
            mintFloorChg = 0

            'UPGRADE_WARNING: オブジェクト lbl6.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
            lbl6.Tag = 0

            ' Room_Set may preselect the first mode-1 room; that selection, the texts and the room
            ' ID are cleared so no room starts chosen.
            If MintKobetu = 1 Then
                cboRoom.SelectedIndex = -1
            End If
            cboRoom.Text = ""

            txtRoom.Text = ""
            'UPGRADE_WARNING: オブジェクト lbl6.Tag の既定プロパティを解決するには、 ’"’でヒットしてください。
            lbl6.Tag = ""

        End If

        ' The cancel flag is cleared at the end, including on the re-entered call.
        mintKobetu_Cancel = 0
        OK_Button.Focus()

    End Sub

    ''' <summary>
    ''' Allows digits, backspace and one decimal point, and never a point as the first character.
    ''' For example, "." into "" is rejected, "." after "1" is accepted, and "." after "1.5" is
    ''' rejected.
    ''' </summary>
    Private Sub txtBunriLen_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBunriLen.KeyPress

        If eventArgs.KeyChar = "."c Then '.
            'UPGRADE_WARNING: オブジェクト eventSender.Text の既定プロパティを解決するには、 ’"’でヒットしてください。
            If eventSender.Text.IndexOf(".") >= 0 Or eventSender.Text.Length = 0 Then
                eventArgs.Handled = True
            End If
        ElseIf Not ((eventArgs.KeyChar >= "0"c AndAlso eventArgs.KeyChar <= "9"c) OrElse eventArgs.KeyChar = ChrW(8)) Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The position accepts only digits and backspace, so no decimal point or sign can be typed.
    ''' </summary>
    Private Sub txtBunriPos_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBunriPos.KeyPress

        If Not ((eventArgs.KeyChar >= "0"c AndAlso eventArgs.KeyChar <= "9"c) OrElse eventArgs.KeyChar = ChrW(8)) Then
            eventArgs.Handled = True
        End If

    End Sub
End Class
