' Implements the switch-only change dialog and its combo and option handlers. cmdSwRev_Click
' re-runs the item calculation and needed-quantity pass, then rebuilds the title spec label. Next,
' for every row of frmMain's flexSelect and flexOther grids, it looks up a switch type from the
' row's main part number and writes the chosen switch part number and name back into the grid. The
' other handlers share Me.Tag as a guard: they act only while it reads "START" and set it to "RUN"
' while they change controls, so the events their own changes raise return at once. The hood panel
' enabled states set in cboQhiFD_IndexChanged also decide which spec branch the title uses.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Partial Public Class diaKiki
    Inherits System.Windows.Forms.Form

    Private Sub cmdSwRev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSwRev.Click
        Dim strMsg As String

        Dim i As Short
        Dim strHinban As String

        Dim strSelHinban As String
        Dim strDTCheck As String
        Dim strWork As String
        Dim PCflexSelectSelRow As Short
        Dim PCflexSelectSelCol As Short
        Dim PCflexSelectOtherRow As Short
        Dim PCflexSelectOtherCol As Short
        Dim strMainPN As String

        strMsg = "設定した内容で「スイッチ品番のみ」変更します。" & vbCrLf & _
                 "　よろしいですか？"
        ' Answering No leaves the grids and the title label exactly as they were.
        If MsgBox(strMsg, MsgBoxStyle.YesNo, "スイッチのみ変更") = MsgBoxResult.No Then
            Exit Sub
        End If

        '再計算
        mintRevSw = 1
        ' mintRevSw is 1 only for the duration of this call and is reset to 0 right after it.
        UpdateBukkenData()
        mintRevSw = 0

        'ＳＷ品番が変更されたら要領を求める必要あり。
        Dim stri As Short

        '要領の計算
        For stri = 3 To frmMain.flexSelect.Rows.Count - 1
            ' Rows start at 3 here, the same first data row the switch update loop below uses for
            ' flexSelect.
            Call CalcNeedQforflexSelect(CShort(stri))
        Next

        'タイトル用機器基本仕様情報抽出

        strWork = ""
        '外調機
        If pan_HoodOA_0.Enabled = True Then
            ' Only element 0 of KikiBaseFlgNew feeds the title, for both hood and Qhi specs.
            Select Case basKikiBaseSet.KikiBaseFlgNew(0).Zai_OA
                Case 0
                    strWork = "標準(ｱﾙﾐ・鋼板)"
                Case 1
                    strWork = "ｽﾃﾝﾚｽ"
            End Select
            Select Case basKikiBaseSet.KikiBaseFlgNew(0).Shape_OA
                Case 0
                    strWork = strWork & " 深形"
                Case 1
                    strWork = strWork & " 丸形"
                Case 2
                    strWork = strWork & " ﾋﾟﾀﾝｺ(ｽﾘｯﾄ有)"
                Case 3
                    strWork = strWork & " ﾌﾗｯﾄ(防風板)"
                Case 4
                    strWork = strWork & " 角形"
                Case 5
                    strWork = strWork & " ﾍﾞﾝﾄｷｬｯﾌﾟ"
                Case 7
                    strWork = strWork & " ﾋﾟﾀﾝｺ(ｽﾘｯﾄ無)"
                Case 71
                    strWork = strWork & " ｶｸﾋﾟﾀ"
                Case 8
                    strWork = strWork & " 防風板ﾌﾗｯﾄ(覆い付)"
                ' Shape 6 appends nothing, the same result as an unlisted shape code.
                Case 6
            End Select
            Select Case basKikiBaseSet.KikiBaseFlgNew(0).Use_OA
                Case 0
                    strWork = strWork & " 標準"
                Case 1
                    strWork = strWork & " 防音用"
                Case 2
                    strWork = strWork & " 薄壁用"
                Case 6
                    strWork = strWork & " 平形"
                Case 7
                    strWork = strWork & " 寒冷地"
            End Select
            Select Case basKikiBaseSet.KikiBaseFlgNew(0).FD_OA
                Case 0
                Case 1
                    strWork = strWork & " (FD付)"
            End Select
        ElseIf pan_Qhi_0.Enabled = True Then
            Select Case basKikiBaseSet.KikiBaseFlgNew(0).QhiZai
                Case 0
                    strWork = "標準(樹脂)"
                Case 1
                    strWork = "ｽﾃﾝﾚｽ"
            End Select
            Select Case basKikiBaseSet.KikiBaseFlgNew(0).QhiShape
                Case 0
                    strWork = strWork & " 丸形"
                Case 1
                    strWork = strWork & " 角形"
            End Select
            Select Case basKikiBaseSet.KikiBaseFlgNew(0).QhiFD
                Case 0
                Case 1
                    strWork = strWork & " (FD付)"
            End Select
        End If
        frmMain.lblStatic6_11.Text = strWork

        'ＳＷ品番更新

        PCflexSelectSelRow = 0
        PCflexSelectSelCol = 0
        PCflexSelectOtherRow = 0
        PCflexSelectOtherCol = 0
        strHinban = ""
        strMainPN = ""
        strDTCheck = ""
        strSelHinban = ""
        ' The current cell of each grid is saved here and written back after both loops, so the
        ' selection ends where it started.
        PCflexSelectSelRow = frmMain.flexSelect.Row
        PCflexSelectSelCol = frmMain.flexSelect.Col

        For i = 3 To frmMain.flexSelect.Rows.Count - 1
            ' Column 23 holds the item part number. GetMainPN reduces it to the key used in
            ' MstHinS0New.
            strHinban = Trim(frmMain.flexSelect.Item(i, 23))
            strMainPN = GetMainPN(strHinban)
            '機器SW品番の検索条件の設定
            gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(strMainPN, "'", "''") & "'"
            gdbRDMst = gcmdMst.ExecuteReader()

            If gdbRDMst.HasRows = False Then
                strDTCheck = ""
            Else
                ' Only the first returned row's SWType is used; any further rows are ignored.
                Do While gdbRDMst.Read() = True

                    strDTCheck = gdbRDMst.Item("SWType").ToString()
                    Exit Do
                Loop
            End If
            ' The reader must be closed before the same command runs again, because a
            ' SqlConnection allows only one open reader by default.
            gdbRDMst.Close()

            ' With no switch type, the row is skipped and columns 29 and 30 keep their old values.
            If strDTCheck = "" Then Continue For

            ' Sorting by SWHinban makes the lowest matching switch part number win in the loop
            ' below.
            gcmdMst.CommandText = "select * from MstHinS3L WHERE SWType='" & Replace(strDTCheck, "'", "''") & "' ORDER BY SWHinban"
            gdbRDMst = gcmdMst.ExecuteReader()
            If gdbRDMst.HasRows = False Then
            Else
                ' The first row whose cover_flg fits is taken: SwType 1 in element 0 wants
                ' cover_flg 1, any other SwType wants 0. Example: rows A (cover 0) and B (cover 1)
                ' with SwType 1 select B. If nothing fits, the grid row is left unchanged.
                strSelHinban = ""
                Do While gdbRDMst.Read() = True
                    If basKikiBaseSet.KikiBaseFlgNew(0).SwType = 1 Then
                        If CIntSafty(gdbRDMst.Item("cover_flg").ToString()) = 1 Then
                            strSelHinban = gdbRDMst.Item("SWHinban").ToString()
                        End If
                    Else
                        If CIntSafty(gdbRDMst.Item("cover_flg").ToString()) = 0 Then
                            strSelHinban = gdbRDMst.Item("SWHinban").ToString()
                        End If
                    End If
                    If strSelHinban <> "" Then
                        ' strDTCheck is reused here to hold the part name. Column 30 receives the
                        ' switch part number and column 29 its name.
                        strDTCheck = SetHinmei(strSelHinban)
                        frmMain.flexSelect.Item(i, 30) = strSelHinban
                        frmMain.flexSelect.Item(i, 29) = strDTCheck
                        Exit Do
                    End If

                Loop
            End If
            gdbRDMst.Close()
        Next

        PCflexSelectOtherRow = frmMain.flexOther.Row
        PCflexSelectOtherCol = frmMain.flexOther.Col

        ' Same lookup as for flexSelect, but flexOther data starts at row 1 and reads its part
        ' number from column 6. It writes columns 13 and 12 and takes the cover rule from element
        ' 1 of KikiBaseFlgNew.
        For i = 1 To frmMain.flexOther.Rows.Count - 1
            strHinban = Trim(frmMain.flexOther.Item(i, 6))
            strMainPN = GetMainPN(strHinban)
            '機器SW品番の検索条件の設定
            gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(strMainPN, "'", "''") & "'"
            gdbRDMst = gcmdMst.ExecuteReader()

            If gdbRDMst.HasRows = False Then
                strDTCheck = ""
            Else
                Do While gdbRDMst.Read() = True

                    strDTCheck = gdbRDMst.Item("SWType").ToString()
                    Exit Do
                Loop
            End If
            gdbRDMst.Close()

            If strDTCheck = "" Then Continue For

            gcmdMst.CommandText = "select * from MstHinS3L WHERE SWType='" & Replace(strDTCheck, "'", "''") & "' ORDER BY SWHinban"
            gdbRDMst = gcmdMst.ExecuteReader()
            If gdbRDMst.HasRows = False Then
            Else
                strSelHinban = ""
                Do While gdbRDMst.Read() = True
                    If basKikiBaseSet.KikiBaseFlgNew(1).SwType = 1 Then
                        If CIntSafty(gdbRDMst.Item("cover_flg").ToString()) = 1 Then
                            strSelHinban = gdbRDMst.Item("SWHinban").ToString()
                        End If
                    Else
                        If CIntSafty(gdbRDMst.Item("cover_flg").ToString()) = 0 Then
                            strSelHinban = gdbRDMst.Item("SWHinban").ToString()
                        End If
                    End If
                    If strSelHinban <> "" Then
                        strDTCheck = SetHinmei(strSelHinban)
                        frmMain.flexOther.Item(i, 13) = strSelHinban
                        frmMain.flexOther.Item(i, 12) = strDTCheck
                        Exit Do
                    End If

                Loop
            End If
            gdbRDMst.Close()
        Next
        frmMain.flexSelect.Row = PCflexSelectSelRow
        frmMain.flexSelect.Col = PCflexSelectSelCol
        frmMain.flexOther.Row = PCflexSelectOtherRow
        frmMain.flexOther.Col = PCflexSelectOtherCol


        ' DialogResult OK tells the caller that the switch update ran. The No answer at the start
        ' closes nothing and returns without a result.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub cboFD_OA_0_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboVB_EA_1.GotFocus, cboAmi_EA_1.GotFocus, cboZai_EA_1.GotFocus, cboFD_EA_1.GotFocus, cboGarari_EA_1.GotFocus, cboShape_EA_1.GotFocus, cboUse_EA_1.GotFocus, cboIro_OA_1.GotFocus, cboVB_OA_1.GotFocus, cboAmi_OA_1.GotFocus, cboZai_OA_1.GotFocus, cboFD_OA_1.GotFocus, cboGarari_OA_1.GotFocus, cboShape_OA_1.GotFocus, cboUse_OA_1.GotFocus, cboIro_EA_0.GotFocus, cboVB_EA_0.GotFocus, cboAmi_EA_0.GotFocus, cboZai_EA_0.GotFocus, cboFD_EA_0.GotFocus, cboGarari_EA_0.GotFocus, cboShape_EA_0.GotFocus, cboUse_EA_0.GotFocus, cboIro_OA_0.GotFocus, cboVB_OA_0.GotFocus, cboAmi_OA_0.GotFocus, cboZai_OA_0.GotFocus, cboFD_OA_0.GotFocus, cboGarari_OA_0.GotFocus, cboShape_OA_0.GotFocus, cboUse_OA_0.GotFocus, cboQhiIro_1.GotFocus, cboQhiVB_1.GotFocus, cboQhiShape_1.GotFocus, cboQhiZai_1.GotFocus, cboQhiFD_1.GotFocus, cboQhiHilo_1.GotFocus, cboQhiType_1.GotFocus, cboQhiIro_0.GotFocus, cboQhiVB_0.GotFocus, cboQhiShape_0.GotFocus, cboQhiZai_0.GotFocus, cboQhiFD_0.GotFocus, cboQhiHilo_0.GotFocus
        Dim cboCtl As ComboBox

    End Sub

    ''' <summary>
    ''' Space opens a closed drop-down. Up and Down are matched only so they do nothing here. Return
    ''' with the list closed calls cboFD_OA_0_SelectionChangeCommitted as if a choice had been
    ''' committed. With Option Strict Off, DroppedDown is resolved on the sender at run time.
    ''' </summary>
    Private Sub cboQhiFD_0_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cboVB_EA_1.KeyDown, cboAmi_EA_1.KeyDown, cboZai_EA_1.KeyDown, cboFD_EA_1.KeyDown, cboGarari_EA_1.KeyDown, cboShape_EA_1.KeyDown, cboUse_EA_1.KeyDown, cboIro_OA_1.KeyDown, cboVB_OA_1.KeyDown, cboAmi_OA_1.KeyDown, cboZai_OA_1.KeyDown, cboFD_OA_1.KeyDown, cboGarari_OA_1.KeyDown, cboShape_OA_1.KeyDown, cboUse_OA_1.KeyDown, cboIro_EA_0.KeyDown, cboVB_EA_0.KeyDown, cboAmi_EA_0.KeyDown, cboZai_EA_0.KeyDown, cboFD_EA_0.KeyDown, cboGarari_EA_0.KeyDown, cboShape_EA_0.KeyDown, cboUse_EA_0.KeyDown, cboIro_OA_0.KeyDown, cboVB_OA_0.KeyDown, cboAmi_OA_0.KeyDown, cboZai_OA_0.KeyDown, cboFD_OA_0.KeyDown, cboGarari_OA_0.KeyDown, cboShape_OA_0.KeyDown, cboUse_OA_0.KeyDown, cboQhiIro_1.KeyDown, cboQhiVB_1.KeyDown, cboQhiShape_1.KeyDown, cboQhiZai_1.KeyDown, cboQhiFD_1.KeyDown, cboQhiHilo_1.KeyDown, cboQhiType_1.KeyDown, cboQhiIro_0.KeyDown, cboQhiVB_0.KeyDown, cboQhiShape_0.KeyDown, cboQhiZai_0.KeyDown, cboQhiFD_0.KeyDown, cboQhiHilo_0.KeyDown, cboQhiType_0.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode

        Select Case KeyCode

            Case System.Windows.Forms.Keys.Space
                If Not eventSender.DroppedDown Then
                    eventSender.DroppedDown = True
                End If
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Down
            Case System.Windows.Forms.Keys.Return
                If Not eventSender.DroppedDown Then
                    cboFD_OA_0_SelectionChangeCommitted(eventSender, New System.EventArgs())
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Selects the combo entry whose position matches the list box item equal to the code, so the
    ''' combo's items must be in the same order as the list box's codes. strCode is compared when it
    ''' is non-empty, otherwise intCode. Example: list items {0, 1, 7} with intCode 7 give index 2,
    ''' and intCode 5 falls back to index 0.
    ''' </summary>
    Private Sub setComboDiso(ByRef targetComboBox As System.Windows.Forms.ComboBox, ByRef targetListBox As System.Windows.Forms.ListBox, _
    ByVal intCode As Short, Optional ByVal strCode As String = "")

        Dim i As Short
        Dim index As Short
        Dim intCount As Short

        index = -1
        i = 0

        If strCode = "" Then

            intCount = targetListBox.Items.Count - 1
            For i = 0 To intCount
                If targetListBox.Items(i) = intCode Then
                    index = i
                    Exit For
                End If
            Next
            If index = -1 Then
                index = 0
            End If
        Else
            intCount = targetListBox.Items.Count - 1
            For i = 0 To intCount
                If targetListBox.Items(i) = strCode Then
                    index = i
                    Exit For
                End If
            Next
            If index = -1 Then
                index = 0
            End If
        End If

        targetComboBox.SelectedIndex = index
    End Sub

    ''' <summary>
    ''' mintLinkSw becomes 1 when optAuto_1 is checked and 0 otherwise; optKW_D_0_CheckedChanged
    ''' mirrors options only while it is 0.
    ''' </summary>
    Private Sub optAuto_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If Me.Tag <> "START" Then Exit Sub
        If optAuto_1.Checked Then
            mintLinkSw = 1
        Else
            mintLinkSw = 0
        End If
    End Sub

    ''' <summary>
    ''' Copies both KikiBaseFlgNew entries into a local array and sets their SWFlg and SwType from
    ''' the list boxes, at the combos' selected indices. mTarKikiBaseFlg instead stores the raw
    ''' selected indices, not the list values.
    ''' </summary>
    Private Sub cboSW_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As String = eventSender.name
        Dim i As Short
        Dim KikiBase(1) As KikiBase

        If Me.Tag <> "START" Then Exit Sub
        ' "RUN" makes any handler fired by the changes below see a Tag other than "START" and
        ' return.
        Me.Tag = "RUN"
        '全ての機器共通仕様を反映
        For i = 0 To 1
            KikiBase(i) = KikiBaseFlgNew(i)
        Next

        For i = 0 To 1
            With KikiBase(i)
                .SWFlg = lstSW.Items(cboSW.SelectedIndex)
                .SwType = lstSWC.Items(cboSWC.SelectedIndex)
            End With
        Next
        mTarKikiBaseFlg.SWFlg = cboSW.SelectedIndex
        mTarKikiBaseFlg.SwType = cboSWC.SelectedIndex
        Me.Tag = "START"
    End Sub


    ''' <summary>
    ''' While mintLinkSw is 0, checking a D option sets the V option with the same suffix to the
    ''' same state, and the reverse. Example: checking optKW_D_1 checks optKW_V_1. The "RUN" tag
    ''' stops the mirrored change from mirroring back.
    ''' </summary>
    Private Sub optKW_D_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As String = eventSender.name
        Dim selVal As Short


        If Me.Tag <> "START" Then Exit Sub
        Me.Tag = "RUN"
        selVal = 0
        If mintLinkSw = 0 Then
            ' A Boolean stored in a Short becomes -1 for True, which converts back to True when
            ' assigned to Checked.
            selVal = eventSender.Checked
            Select Case Index

                Case "optKW_D_0"
                    optKW_V_0.Checked = selVal
                Case "optKW_D_1"
                    optKW_V_1.Checked = selVal
                Case "optKW_V_0"
                    optKW_D_0.Checked = selVal
                Case "optKW_V_1"
                    optKW_D_1.Checked = selVal
            End Select

        End If
        Me.Tag = "START"
    End Sub


    ''' <summary>
    ''' PlanGroupNo 1 queries the PES database and any other group the SP database, reading the
    ''' tblHinHoodControl row for the current group and plan number. Index 0 disables each hood
    ''' panel pair whose flag is not "1": HoodDisp covers the _0 pair and HoodDisp_V the _1 pair.
    ''' Any other index enables the pairs whose flag is "1".
    ''' </summary>
    Private Sub cboQhiFD_IndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboQhiFD_0.SelectedIndexChanged


        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        gcmdMstHinAuto.CommandText = "select * from tblHinHoodControl WHERE GroupNo=" & L_W.PlanGroupNo & " and ButtonNo = " & L_W.PlanNo
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader

        If gdbRDMstHinAuto.HasRows = True Then
            ' Only the first matching control row is read.
            gdbRDMstHinAuto.Read()
            If cboQhiFD_0.SelectedIndex = 0 Then
                If gdbRDMstHinAuto("HoodDisp").ToString <> "1" Then
                    pan_HoodOA_0.Enabled = False
                    pan_HoodEA_0.Enabled = False
                End If
                If gdbRDMstHinAuto("HoodDisp_V").ToString <> "1" Then
                    pan_HoodOA_1.Enabled = False
                    pan_HoodEA_1.Enabled = False
                End If
            Else
                If gdbRDMstHinAuto("HoodDisp").ToString = "1" Then
                    pan_HoodOA_0.Enabled = True
                    pan_HoodEA_0.Enabled = True
                End If
                If gdbRDMstHinAuto("HoodDisp_V").ToString = "1" Then
                    pan_HoodOA_1.Enabled = True
                    pan_HoodEA_1.Enabled = True
                End If
            End If
        Else
            ' With no control row, both flags count as empty.
            If cboQhiFD_0.SelectedIndex = 0 Then
                If String.Empty <> "1" Then
                    pan_HoodOA_0.Enabled = False
                    pan_HoodEA_0.Enabled = False
                End If
                If String.Empty <> "1" Then
                    pan_HoodOA_1.Enabled = False
                    pan_HoodEA_1.Enabled = False
                End If
            Else
                If String.Empty = "1" Then
                    pan_HoodOA_0.Enabled = True
                    pan_HoodEA_0.Enabled = True
                End If
                If String.Empty = "1" Then
                    pan_HoodOA_1.Enabled = True
                    pan_HoodEA_1.Enabled = True
                End If
            End If
        End If

        ' The reader is closed on both paths before the handler returns.
        gdbRDMstHinAuto.Close()
    End Sub

End Class
