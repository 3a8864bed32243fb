Option Strict Off
Option Explicit On

' Handlers and helpers of 品番情報 that the form's other files call or its designer lists.
Partial Class frmHinban

    '生産終了品 (sort key 1 in flexKiki column 11) and 生産終了予定 (2) rows are hidden when ticked.
    Private Sub DisplaySeisan()
        Dim I As Short
        If mintHinbanRowHeight <= 0 Then mintHinbanRowHeight = flexKiki.Rows(0).HeightDisplay
        For I = 1 To flexKiki.Rows.Count - 1
            If (chkSeisanFlg.Checked And CIntSafty(flexKiki(I, 11)) = 1) Or (chkSeisanFlg2.Checked And CIntSafty(flexKiki(I, 11)) = 2) Then
                flexKiki.Rows(I).HeightDisplay = 0
            Else
                flexKiki.Rows(I).HeightDisplay = mintHinbanRowHeight
            End If
        Next I
    End Sub

    Private Sub chkSeisanFlg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSeisanFlg.Click, chkSeisanFlg2.Click
        L_W.SelectSeisan_K = IIf(chkSeisanFlg.Checked, 1, 0)
        L_W.SelectSeisan2_K = IIf(chkSeisanFlg2.Checked, 1, 0)
        DisplaySeisan()
    End Sub

    'PES標準リストに戻す: the type list (and the unit list) of plan group 1 instead of the plan's group.
    Private Sub chkKikiListPes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKikiListPes.CheckedChanged
        If Me.Tag <> "START" Then Exit Sub
        KikiSyu_Set(IIf(chkKikiListPes.Checked, 1, L_W.PlanGroupNo), mintNowKikiFlg_N)
    End Sub

    Private Sub chkKikiListPesHood_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKikiListPesHood.CheckedChanged
        If Me.Tag <> "START" Then Exit Sub
        mintHoodPes_Chg = 1
        cmdHontai_0_Click(cmdHontai_1, e)
        mintHoodPes_Chg = 0
    End Sub

    ''' <summary>Refills the five parallel type lists from tblHinDisplayList_ND of the group and selects the type.</summary>
    Private Sub KikiSyu_Set(ByVal intGroupNo As Short, ByVal intKikiFlg As Integer)
        Dim strOld As String = ""
        Dim I As Short
        gcmdMstHinAuto.Connection = IIf(intGroupNo = 1, gcnMstHinAutoPESDatabase, gcnMstHinAutoSPDatabase)
        gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND WHERE GroupNo=" & intGroupNo & " AND Node=" & IIf(gintHinbanSw = 0, 1, 2) & " Order by Node,RecNo"
        cboKikiSyu.Items.Clear() : lstKikiType.Items.Clear() : lstKikiFlg_N.Items.Clear() : lstHoodCtrl.Items.Clear() : lstSW_ONOFF.Items.Clear()
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        Do While gdbRDMstHinAuto.Read
            If gdbRDMstHinAuto("NodeName").ToString <> strOld Then
                cboKikiSyu.Items.Add(gdbRDMstHinAuto("NodeName").ToString)
                lstKikiType.Items.Add(GetKikiType(gdbRDMstHinAuto("KikiFlg_N").ToString))
                lstKikiFlg_N.Items.Add(gdbRDMstHinAuto("KikiFlg_N").ToString)
                lstHoodCtrl.Items.Add(gdbRDMstHinAuto("HoodCtrl").ToString)
                lstSW_ONOFF.Items.Add(CIntSafty(gdbRDMstHinAuto("SW_ONOFF").ToString))
            End If
            strOld = gdbRDMstHinAuto("NodeName").ToString
        Loop
        gdbRDMstHinAuto.Close()
        cboKikiSyu.SelectedIndex = -1
        For I = 0 To lstKikiFlg_N.Items.Count - 1
            If CLngSafty(lstKikiFlg_N.Items(I)) = intKikiFlg Then
                cboKikiSyu.SelectedIndex = I
                Exit For
            End If
        Next I
    End Sub

    ''' <summary>VB flag of a hood (tbl_hood.VB): 0 none, 1/2 forced FD variants, 3 the last VB item.</summary>
    Private Function getVBFlg(ByVal strHinban As String) As Short
        getVBFlg = 0
        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select VB from tbl_hood WHERE Hinban_H=?"
        gcmdMst.Parameters.AddWithValue("@Hinban_H", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.Read() Then getVBFlg = CIntSafty(gdbRDMst("VB").ToString)
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function

    ''' <summary>Colour name of a colour type (MstHinS7) whose part-number suffix CRMainPN is strName (as lblCRName); none without a suffix.</summary>
    Private Sub GetColorName(ByVal strCRType As String, ByRef strName As String, ByRef strType As String)
        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader
        strType = ""
        cmd.Connection = gcnMstDatabase
        cmd.CommandText = "select CRMainPN, CRName from MstHinS7 WHERE CRType=? ORDER BY CRMainPN"
        cmd.Parameters.AddWithValue("@CRType", If(strCRType, ""))
        RD = cmd.ExecuteReader()
        Do While RD.Read()
            If RD("CRMainPN").ToString = strName Then strType = RD("CRName").ToString
        Loop
        RD.Close()
    End Sub

    ''' <summary>Louver button shown when the unit's main part has a louver type (MstHinS0New.LVType).</summary>
    Private Sub SetLouverDisp()
        Dim strLVType As String = ""
        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select LVType from MstHinS0New WHERE MainPN=?"
        gcmdMst.Parameters.AddWithValue("@MainPN", If(Trim(lblHinbanPN.Text), ""))
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.Read() Then strLVType = Trim(gdbRDMst("LVType").ToString)
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        cmdLouver.Visible = (strLVType <> "" Or Trim(lblLVMainPN.Text) <> "")
    End Sub

    ''' <summary>Hood condition combos (材質/形状/用途) with their code lists from CodeIndexD; cboFYVB keeps the fixed list the form loads.</summary>
    Private Sub SetHoodComboList(ByVal intHoodCtrl As Short)
        FillCode("HoodZai", cboZaisitu, lstZaiCode)
        FillCode("HoodShape", cboShape, lstShapeCode)
        FillCode("HoodUse", cboUse, lstUseCode)
    End Sub

    Private Sub FillCode(ByVal strCode As String, ByVal cbo As ComboBox, ByVal lst As ListBox)
        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader
        cbo.Items.Clear() : lst.Items.Clear()
        cmd.Connection = gcnMstDatabase
        cmd.CommandText = "select Code2, Name from CodeIndexD WHERE Code1=? ORDER BY RecNo"
        cmd.Parameters.AddWithValue("@Code1", strCode)
        RD = cmd.ExecuteReader()
        Do While RD.Read()
            cbo.Items.Add(RD("Name").ToString)
            lst.Items.Add(RD("Code2").ToString)
        Loop
        RD.Close()
    End Sub

    ''' <summary>
    ''' The notch list (一覧) of flexHinban for the shown body, hood and switch, as 選択 builds it (frmHinban.HinbanSelect): one row per
    ''' notch in use with a flow (name, exhaust/effective/supply, part name, part, count, hood, switch, price, kind, notch).
    ''' </summary>
    Private Sub GetItiran_Rev()
        Dim sngRA(15) As Single, sngEV(15) As Single, sngSA(15) As Single
        Dim tblOnOff(15) As Short
        Dim intNotch As Short
        Dim I As Short
        Dim intRow As Short
        Dim lngTanka As Integer
        Dim strHinmei As String = ""
        Dim intHDNum As Short = 0
        Dim intSWNum As Short = 0
        Dim intPictSw As Short = gintPictSw
        Dim lngKikiFlg_N As Integer = GetKikiFlg_N(Trim(lblHinban(0).Text))
        If Trim(lblHinbanPN.Text) = "" Then Exit Sub
        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select HDNum, SWNum from MstHinS0New WHERE MainPN=?"
        gcmdMst.Parameters.AddWithValue("@MainPN", Trim(lblHinbanPN.Text))
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.Read() Then
            intHDNum = CIntSafty(gdbRDMst("HDNum").ToString)
            intSWNum = CIntSafty(gdbRDMst("SWNum").ToString)
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        Get_Q_HinS1New(Trim(lblHinbanPN.Text), Trim(lblHinban(1).Text), sngRA, sngEV, sngSA, tblOnOff, intNotch)
        SetHinmeiTanka(Trim(lblHinban(0).Text), lngTanka, strHinmei)
        gintPictSw = 1
        flexHinban.Rows.Count = 1
        For I = 0 To 9
            If sngEV(I) <> 0 And tblOnOff(I) = 1 Then
                intRow = flexHinban.Rows.Count
                flexHinban.Rows.Count = intRow + 1
                If intNotch > 0 Then flexHinban(intRow, 0) = My.Forms.frmMain.cboNotch.Items(I)
                flexHinban(intRow, 1) = sngRA(I)
                If sngRA(I) <> 0 And sngSA(I) <> 0 Then
                    flexHinban(intRow, 2) = sngEV(I)
                Else
                    flexHinban(intRow, 2) = IIf(My.Forms.frmMain.optRASA_0.Checked, sngSA(I), sngRA(I))
                End If
                flexHinban(intRow, 3) = sngSA(I)
                flexHinban(intRow, 4) = strHinmei
                flexHinban(intRow, 5) = Trim(lblHinban(0).Text)
                flexHinban(intRow, 6) = IIf(CIntSafty(lblDaisu.Text) = 0, 1, CIntSafty(lblDaisu.Text))
                flexHinban(intRow, 8) = Trim(lblHinban(1).Text)
                flexHinban(intRow, 9) = intHDNum
                flexHinban(intRow, 11) = Trim(lblHinban(2).Text)
                flexHinban(intRow, 12) = intSWNum
                flexHinban(intRow, 13) = lngTanka
                flexHinban(intRow, 18) = GetKikiType(lngKikiFlg_N)
                flexHinban(intRow, 19) = intNotch
                flexHinban(intRow, 20) = I + 1
                flexHinban(intRow, 24) = lngKikiFlg_N
            End If
        Next I
        If flexHinban.Rows.Count = 1 Then flexHinban.Rows.Count = 2
        flexHinban.Row = 1
        gintPictSw = intPictSw
    End Sub

    '本体色変更: colours of the unit's colour type shown in flexKiki (column 2), chosen with 選択 (mode 4).
    Private Sub cmdColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdColor.Click
        ListKiki("select CRName from MstHinS7 WHERE CRType=? ORDER BY CRMainPN", lblCRType.Text)
        mintSenSw = 4
        fraKiki.Visible = True
    End Sub

    'ﾙｰﾊﾞｰ品番変更: louvers of the unit's louver type in flexKiki (column 2), chosen with 選択 (mode 3).
    Private Sub cmdLouver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLouver.Click
        Dim strLVType As String = ""
        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select LVType from MstHinS0New WHERE MainPN=?"
        gcmdMst.Parameters.AddWithValue("@MainPN", If(Trim(lblHinbanPN.Text), ""))
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.Read() Then strLVType = Trim(gdbRDMst("LVType").ToString)
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        ListKiki("select Hinban from MstHinS4LNew WHERE LVType=? ORDER BY Hinban", strLVType)
        mintSenSw = 3
        fraKiki.Visible = True
    End Sub

    Private Sub ListKiki(ByVal strSql As String, ByVal strKey As String)
        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader
        flexKiki.Rows.Count = 1
        cmd.Connection = gcnMstDatabase
        cmd.CommandText = strSql
        cmd.Parameters.AddWithValue("@Key", If(strKey, ""))
        RD = cmd.ExecuteReader()
        Do While RD.Read()
            flexKiki.Rows.Count = flexKiki.Rows.Count + 1
            flexKiki(flexKiki.Rows.Count - 1, 2) = RD(0).ToString
        Loop
        RD.Close()
        If flexKiki.Rows.Count > 1 Then flexKiki.Row = 1
    End Sub

    'ダクト延長設定
    Private Sub cmdDuctExten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDuctExten.Click
        If cboKikiSyu.SelectedIndex >= 0 Then frmDuctExtension.mintKikiFlg_N = CLngSafty(lstKikiFlg_N.Items(cboKikiSyu.SelectedIndex))
        frmDuctExtension.ShowDialog()
        frmDuctExtension.Dispose()
    End Sub

    'ダクト種類変更 (自然給気天井): frmDuctSyu keeps the row's duct type in tblDuctPipe.
    Private Sub cmdDuctSyu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDuctSyu.Click
        frmDuctSyu.ShowDialog()
        frmDuctSyu.Dispose()
    End Sub

    '部材選定(ｴﾙﾎﾞ、延長ﾊﾟｲﾌﾟ): the fittings chosen in frmQhiBuzai go as its code into cmdQhiBu.Tag (applied to flexSelect col 42 / flexOther col 23).
    Private Sub cmdQhiBu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQhiBu.Click
        frmQhiBuzai.ShowDialog()
        frmQhiBuzai.Dispose()
    End Sub
End Class
