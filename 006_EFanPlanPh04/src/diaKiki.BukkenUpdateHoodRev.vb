' Fills the hood and heat-exchanger condition combos with their items and hidden code lists,
' writes the user's choices back into the two unit records KikiBaseFlgNew(0) and
' KikiBaseFlgNew(1), and redoes the hood part of each grid row when only hoods change.
' InitiailizeControl gathers the numbered controls into arrays indexed by unit and loads each
' combo together with a parallel list box, so a combo's index picks its code; UpdateBukkenData
' turns that index back into the code. OK reads back and closes. The hood-only button reads back
' without flagging a re-selection, then HoodRev looks up each row's unit in MstHinS0New and
' refills the hood name, part and price on flexSelect and flexOther.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Public Class diaKiki

    ''' <summary>Fills the control arrays from the designer's numbered controls.</summary>
    Private Sub InitiailizeControl()
        ' Element 0 of every array is unit 0 and element 1 is unit 1; the read-back here and the
        ' linking handler both index these arrays by unit, so each slot must hold the control with
        ' the matching suffix.
        pan_HoodOA = New Panel() {pan_HoodOA_0, pan_HoodOA_1}
        pan_HoodEA = New Panel() {pan_HoodEA_0, pan_HoodEA_1}
        pan_Qhi = New Panel() {pan_Qhi_0, pan_Qhi_1}
        cboFD_OA = New ComboBox() {cboFD_OA_0, cboFD_OA_1}
        cboZai_OA = New ComboBox() {cboZai_OA_0, cboZai_OA_1}
        cboShape_OA = New ComboBox() {cboShape_OA_0, cboShape_OA_1}
        cboUse_OA = New ComboBox() {cboUse_OA_0, cboUse_OA_1}
        cboGarari_OA = New ComboBox() {cboGarari_OA_0, cboGarari_OA_1}
        cboAmi_OA = New ComboBox() {cboAmi_OA_0, cboAmi_OA_1}
        cboVB_OA = New ComboBox() {cboVB_OA_0, cboVB_OA_1}
        cboIro_OA = New ComboBox() {cboIro_OA_0, cboIro_OA_1}
        cboFD_EA = New ComboBox() {cboFD_EA_0, cboFD_EA_1}
        cboZai_EA = New ComboBox() {cboZai_EA_0, cboZai_EA_1}
        cboShape_EA = New ComboBox() {cboShape_EA_0, cboShape_EA_1}
        cboUse_EA = New ComboBox() {cboUse_EA_0, cboUse_EA_1}
        cboGarari_EA = New ComboBox() {cboGarari_EA_0, cboGarari_EA_1}
        cboAmi_EA = New ComboBox() {cboAmi_EA_0, cboAmi_EA_1}
        cboVB_EA = New ComboBox() {cboVB_EA_0, cboVB_EA_1}
        cboIro_EA = New ComboBox() {cboIro_EA_0, cboIro_EA_1}
        cboQhiType = New ComboBox() {cboQhiType_0, cboQhiType_1}
        cboQhiHilo = New ComboBox() {cboQhiHilo_0, cboQhiHilo_1}
        cboQhiFD = New ComboBox() {cboQhiFD_0, cboQhiFD_1}
        cboQhiZai = New ComboBox() {cboQhiZai_0, cboQhiZai_1}
        cboQhiShape = New ComboBox() {cboQhiShape_0, cboQhiShape_1}
        cboQhiVB = New ComboBox() {cboQhiVB_0, cboQhiVB_1}
        cboQhiIro = New ComboBox() {cboQhiIro_0, cboQhiIro_1}
        lstQhiType = New ListBox() {lstQhiType_0, lstQhiType_1}
        optKW_D = New RadioButton() {optKW_D_0, optKW_D_1}
        optKW_V = New RadioButton() {optKW_V_0, optKW_V_1}
        lblMsgHood_OA = New Label() {lblMsgHood_OA_0, lblMsgHood_OA_1}
        lblMsgHood_EA = New Label() {lblMsgHood_EA_0, lblMsgHood_EA_1}
        lblMsgHoodQhi = New Label() {lblMsgHoodQhi_0, lblMsgHoodQhi_1}
        ' The third slot is Nothing, so any loop over all three elements must test for Nothing, as
        ' UpdateBukkenData does.
        optHiLo = New RadioButton() {optHiLo_0, optHiLo_1, Nothing}
        optAirInHiLo = New RadioButton() {optAirInHiLo_0, optAirInHiLo_1}
        optAirInType = New RadioButton() {optAirInType_0, optAirInType_1, optAirInType_2}
        ' Items and codes of the condition combos (each combo index picks the code in its list box).
        ' The designer holds none; they are taken from the code that reads the codes back
        ' (cmdSwRev's spec text: 材質, 形状, 用途, FD) and from frmPlanSet's option captions (VB).
        Dim i As Short
        For i = 0 To 1
            ' The supply and exhaust combos of both units share one code list, and the linking
            ' handler copies only the index, so every combo using a list must keep the same item
            ' order.
            SetCodeItems(cboFD_OA(i), lstFD, {"なし", "あり"}, {"0", "1"})
            SetCodeItems(cboFD_EA(i), lstFD, {"なし", "あり"}, {"0", "1"})
            SetCodeItems(cboZai_OA(i), lstZai, {"標準(ｱﾙﾐ・鋼板)", "ｽﾃﾝﾚｽ"}, {"0", "1"})
            SetCodeItems(cboZai_EA(i), lstZai, {"標準(ｱﾙﾐ・鋼板)", "ｽﾃﾝﾚｽ"}, {"0", "1"})
            ' Index and code differ here: index 6 gives code "7", index 7 gives "71" and index 8
            ' gives "8", so the code must always be looked up in lstShape and never taken from the
            ' index.
            SetCodeItems(cboShape_OA(i), lstShape, {"深形", "丸形", "ﾋﾟﾀﾝｺ(ｽﾘｯﾄ有)", "ﾌﾗｯﾄ(防風板)", "角形", "ﾍﾞﾝﾄｷｬｯﾌﾟ", "ﾋﾟﾀﾝｺ(ｽﾘｯﾄ無)", "ｶｸﾋﾟﾀ", "防風板ﾌﾗｯﾄ(覆い付)"}, {"0", "1", "2", "3", "4", "5", "7", "71", "8"})
            SetCodeItems(cboShape_EA(i), lstShape, {"深形", "丸形", "ﾋﾟﾀﾝｺ(ｽﾘｯﾄ有)", "ﾌﾗｯﾄ(防風板)", "角形", "ﾍﾞﾝﾄｷｬｯﾌﾟ", "ﾋﾟﾀﾝｺ(ｽﾘｯﾄ無)", "ｶｸﾋﾟﾀ", "防風板ﾌﾗｯﾄ(覆い付)"}, {"0", "1", "2", "3", "4", "5", "7", "71", "8"})
            ' Index 3 maps to code "6" and index 4 to "7", so the index is not the code.
            SetCodeItems(cboUse_OA(i), lstUse, {"標準", "防音用", "薄壁用", "平形", "寒冷地"}, {"0", "1", "2", "6", "7"})
            SetCodeItems(cboUse_EA(i), lstUse, {"標準", "防音用", "薄壁用", "平形", "寒冷地"}, {"0", "1", "2", "6", "7"})
            SetCodeItems(cboGarari_OA(i), lstGarari, {"なし", "あり"}, {"0", "1"})
            SetCodeItems(cboGarari_EA(i), lstGarari, {"なし", "あり"}, {"0", "1"})
            SetCodeItems(cboAmi_OA(i), lstAmi, {"なし", "あり"}, {"0", "1"})
            SetCodeItems(cboAmi_EA(i), lstAmi, {"なし", "あり"}, {"0", "1"})
            SetCodeItems(cboVB_OA(i), lstVB, {"FY品番", "VB品番", "他社"}, {"0", "1", "2"})
            SetCodeItems(cboVB_EA(i), lstVB, {"FY品番", "VB品番", "他社"}, {"0", "1", "2"})
            ' Colour codes are the item texts themselves and are stored as strings, not converted
            ' to numbers.
            SetCodeItems(cboIro_OA(i), lstIro, {"ﾎﾜｲﾄ系", "ﾍﾞｰｼﾞｭ系", "黒"}, {"ﾎﾜｲﾄ系", "ﾍﾞｰｼﾞｭ系", "黒"})
            SetCodeItems(cboIro_EA(i), lstIro, {"ﾎﾜｲﾄ系", "ﾍﾞｰｼﾞｭ系", "黒"}, {"ﾎﾜｲﾄ系", "ﾍﾞｰｼﾞｭ系", "黒"})
            SetCodeItems(cboQhiHilo(i), lstQhiHilo, {"強", "弱"}, {"0", "1"})
            SetCodeItems(cboQhiFD(i), lstQhiFD, {"なし", "あり"}, {"0", "1"})
            SetCodeItems(cboQhiZai(i), lstQhiZai, {"標準(樹脂)", "ｽﾃﾝﾚｽ"}, {"0", "1"})
            SetCodeItems(cboQhiShape(i), lstQhiShape, {"丸形", "角形"}, {"0", "1"})
            SetCodeItems(cboQhiVB(i), lstQhiVB, {"FY品番", "VB品番", "他社"}, {"0", "1", "2"})
            SetCodeItems(cboQhiIro(i), lstQhiIro, {"ﾎﾜｲﾄ系", "ﾍﾞｰｼﾞｭ系", "黒"}, {"ﾎﾜｲﾄ系", "ﾍﾞｰｼﾞｭ系", "黒"})
        Next i
        ' UpdateBukkenData stores this combo's index as SwType directly, without reading its list.
        SetCodeItems(cboSWC, lstSWC, {"なし", "あり"}, {"0", "1"})
        lstSW.Items.Clear()
        ' These codes equal their indexes, which matches UpdateBukkenData storing cboSW's index as
        ' SWFlg.
        lstSW.Items.AddRange(New Object() {"0", "1", "2", "3"})
        ' The combo handler runs only while Tag is "START", so this value keeps it idle until Tag
        ' is set to "START".
        Me.Tag = "Initialize"
    End Sub

    ''' <summary>
    ''' Both collections are cleared before loading, so calling this again rebuilds them without
    ''' duplicates. A list shared by several combos is simply rebuilt with the same codes on each
    ''' call.
    ''' </summary>
    Private Sub SetCodeItems(ByVal cbo As ComboBox, ByVal lst As ListBox, ByVal strItems() As String, ByVal strCodes() As String)
        cbo.Items.Clear()
        cbo.Items.AddRange(strItems)
        lst.Items.Clear()
        lst.Items.AddRange(strCodes)
        ' Index 0 until Activated selects the project's code (it skips a blank colour code).
        cbo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Reads the combos and options back into KikiBaseFlgNew(0/1) (the inverse of what Activated
    ''' shows: each combo's index picks the code in its list box; only panels in use are read).
    ''' When any code changed (not for a parts-only change, mintRevSw 1), frmMain.mstrKikiChg becomes 1
    ''' so the caller re-selects.
    ''' </summary>
    Private Sub UpdateBukkenData()
        ' f is the unit, 0 or 1. i indexes the option-button arrays.
        Dim f As Short
        Dim i As Short
        Dim objOld As basKikiBaseSet.KikiBase
        For f = 0 To 1
            ' objOld holds the record as it was before the reads below, and the Equals check after
            ' them compares against it.
            objOld = KikiBaseFlgNew(f)
            With KikiBaseFlgNew(f)
                ' QhiType uses the list for its own unit. Every other field uses a list shared by
                ' both units. A field is left unchanged when its panel is disabled or its combo
                ' has no selection.
                If pan_Qhi(f).Enabled And cboQhiType(f).SelectedIndex >= 0 Then .QhiType = CIntSafty(lstQhiType(f).Items(cboQhiType(f).SelectedIndex))
                If pan_Qhi(f).Enabled And cboQhiHilo(f).SelectedIndex >= 0 Then .QhiHiLo = CIntSafty(lstQhiHilo.Items(cboQhiHilo(f).SelectedIndex))
                If pan_Qhi(f).Enabled And cboQhiFD(f).SelectedIndex >= 0 Then .QhiFD = CIntSafty(lstQhiFD.Items(cboQhiFD(f).SelectedIndex))
                If pan_Qhi(f).Enabled And cboQhiZai(f).SelectedIndex >= 0 Then .QhiZai = CIntSafty(lstQhiZai.Items(cboQhiZai(f).SelectedIndex))
                If pan_Qhi(f).Enabled And cboQhiShape(f).SelectedIndex >= 0 Then .QhiShape = CIntSafty(lstQhiShape.Items(cboQhiShape(f).SelectedIndex))
                If pan_Qhi(f).Enabled And cboQhiVB(f).SelectedIndex >= 0 Then .QhiVB = CIntSafty(lstQhiVB.Items(cboQhiVB(f).SelectedIndex))
                If pan_HoodOA(f).Enabled And cboFD_OA(f).SelectedIndex >= 0 Then .FD_OA = CIntSafty(lstFD.Items(cboFD_OA(f).SelectedIndex))
                If pan_HoodOA(f).Enabled And cboZai_OA(f).SelectedIndex >= 0 Then .Zai_OA = CIntSafty(lstZai.Items(cboZai_OA(f).SelectedIndex))
                If pan_HoodOA(f).Enabled And cboShape_OA(f).SelectedIndex >= 0 Then .Shape_OA = CIntSafty(lstShape.Items(cboShape_OA(f).SelectedIndex))
                If pan_HoodOA(f).Enabled And cboUse_OA(f).SelectedIndex >= 0 Then .Use_OA = CIntSafty(lstUse.Items(cboUse_OA(f).SelectedIndex))
                If pan_HoodOA(f).Enabled And cboGarari_OA(f).SelectedIndex >= 0 Then .Garari_OA = CIntSafty(lstGarari.Items(cboGarari_OA(f).SelectedIndex))
                If pan_HoodOA(f).Enabled And cboAmi_OA(f).SelectedIndex >= 0 Then .Ami_OA = CIntSafty(lstAmi.Items(cboAmi_OA(f).SelectedIndex))
                If pan_HoodOA(f).Enabled And cboVB_OA(f).SelectedIndex >= 0 Then .VB_OA = CIntSafty(lstVB.Items(cboVB_OA(f).SelectedIndex))
                If pan_HoodEA(f).Enabled And cboFD_EA(f).SelectedIndex >= 0 Then .FD_EA = CIntSafty(lstFD.Items(cboFD_EA(f).SelectedIndex))
                If pan_HoodEA(f).Enabled And cboZai_EA(f).SelectedIndex >= 0 Then .Zai_EA = CIntSafty(lstZai.Items(cboZai_EA(f).SelectedIndex))
                If pan_HoodEA(f).Enabled And cboShape_EA(f).SelectedIndex >= 0 Then .Shape_EA = CIntSafty(lstShape.Items(cboShape_EA(f).SelectedIndex))
                If pan_HoodEA(f).Enabled And cboUse_EA(f).SelectedIndex >= 0 Then .Use_EA = CIntSafty(lstUse.Items(cboUse_EA(f).SelectedIndex))
                If pan_HoodEA(f).Enabled And cboGarari_EA(f).SelectedIndex >= 0 Then .Garari_EA = CIntSafty(lstGarari.Items(cboGarari_EA(f).SelectedIndex))
                If pan_HoodEA(f).Enabled And cboAmi_EA(f).SelectedIndex >= 0 Then .Ami_EA = CIntSafty(lstAmi.Items(cboAmi_EA(f).SelectedIndex))
                If pan_HoodEA(f).Enabled And cboVB_EA(f).SelectedIndex >= 0 Then .VB_EA = CIntSafty(lstVB.Items(cboVB_EA(f).SelectedIndex))
                ' Colour fields take the code as a string, not through CIntSafty.
                If pan_Qhi(f).Enabled And cboQhiIro(f).SelectedIndex >= 0 Then .QhiIro = CStr(lstQhiIro.Items(cboQhiIro(f).SelectedIndex))
                If pan_HoodOA(f).Enabled And cboIro_OA(f).SelectedIndex >= 0 Then .Iro_OA = CStr(lstIro.Items(cboIro_OA(f).SelectedIndex))
                If pan_HoodEA(f).Enabled And cboIro_EA(f).SelectedIndex >= 0 Then .Iro_EA = CStr(lstIro.Items(cboIro_EA(f).SelectedIndex))
                ' Air inlet, HiLo and switch settings belong to the whole plan and are read only
                ' into unit 0's record.
                If f = 0 Then
                    For i = 0 To 2
                        ' If no button is checked, HiLo keeps its value. When more than one reads
                        ' as checked, the highest index wins.
                        If optHiLo(i) IsNot Nothing AndAlso optHiLo(i).Checked Then .HiLo = i
                        If optAirInType(i).Checked Then .AirInType = i
                    Next i
                    For i = 0 To 1
                        If optAirInHiLo(i).Checked Then .AirInHiLo = i
                    Next i
                    If cboSWC.SelectedIndex >= 0 Then .SwType = cboSWC.SelectedIndex
                    If cboSW.SelectedIndex >= 0 Then .SWFlg = cboSW.SelectedIndex
                End If
                ' Unit 0 takes QhiKW_KWC from optKW_D and unit 1 from optKW_V. When neither button
                ' is checked, the field keeps its value.
                For i = 0 To 1
                    If f = 0 And optKW_D(i).Checked Then .QhiKW_KWC = i
                    If f = 1 And optKW_V(i).Checked Then .QhiKW_KWC = i
                Next i
            End With
            ' mintRevSw 1 marks a hood-only change. That path reads the conditions without asking
            ' the caller to re-select.
            If Not KikiBaseFlgNew(f).Equals(objOld) And mintRevSw = 0 Then frmMain.mstrKikiChg = 1
        Next f
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The read-back must run before Close, so the caller sees the updated records once it gets
        ' OK.
        UpdateBukkenData()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ' 屋外ﾌｰﾄﾞのみ変更: diaHoodChg picks all (1), supply-side (2) or exhaust-side (3) hoods; the conditions are taken
    ' as スイッチのみ変更 takes them (no re-selection), then only the hoods of the rows are looked up again.
    Private Sub cmdHoodRev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHoodRev.Click
        Dim intHoodChg As Short
        ' On cancel the dialog is disposed and nothing is read or changed.
        If diaHoodChg.ShowDialog() <> DialogResult.OK Then
            diaHoodChg.Dispose()
            Exit Sub
        End If
        intHoodChg = diaHoodChg.mintHoodChg
        diaHoodChg.Dispose()
        ' mintRevSw is 1 only during this read-back, so mstrKikiChg is not set. It goes back to 0
        ' at once so later OK clicks flag changes again.
        mintRevSw = 1
        UpdateBukkenData()
        mintRevSw = 0
        ' HoodRev reads its conditions from mTarKikiBaseFlg and mtargetKikiBaseInout, not from
        ' parameters. Each grid is therefore preceded by setNowBaseFlg with its unit: 0 for
        ' flexSelect (rows from 3, part column 23, hood 26, price 38) and 1 for flexOther (rows
        ' from 1, columns 6, 9, 17).
        setNowBaseFlg(0)
        HoodRev(frmMain.flexSelect, 3, 23, 26, 38, intHoodChg)
        setNowBaseFlg(1)
        HoodRev(frmMain.flexOther, 1, 6, 9, 17, intHoodChg)
        ' After both grids, setNowBaseFlg is called with gintHinbanSw.
        setNowBaseFlg(gintHinbanSw)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The hood (name intColHood - 1, part intColHood, price intColTanka) of each row whose unit (intColPN) has hoods
    ''' (MstHinS0New.HDNum), on the chosen side, and on flexSelect no duct calculation (column 42 = 1), chosen from the
    ''' current conditions as SenHinbanAutoNew chooses it: getHoodHinban_Color, else tblHinHood.
    ''' </summary>
    Private Sub HoodRev(ByVal flex As C1FlexGrid, ByVal intTop As Short, ByVal intColPN As Short, ByVal intColHood As Short, ByVal intColTanka As Short, ByVal intHoodChg As Short)
        Dim i As Short
        Dim intKikiFlg_N As Integer
        Dim intKokei, intHDNum, intInOut, intKikiType, intHoodWind As Short
        Dim intZai, intShape, intUse, intWind, intGarari, intAmi, intFD, intVB As Short
        Dim strIro, strHood, strName As String
        Dim lngTanka As Integer
        For i = intTop To flex.Rows.Count - 1
            ' Only flexSelect, recognised by top row 3, is checked for column 42. Its rows with 1
            ' there are left as they are.
            If intTop = 3 AndAlso CIntSafty(flex(i, 42)) = 1 Then Continue For
            intHDNum = 0
            gcmdMst.Parameters.Clear()
            gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN=?"
            ' Appending "" keeps a blank cell from failing the string conversion before Trim.
            gcmdMst.Parameters.AddWithValue("@MainPN", GetMainPN(Trim(CStr(flex(i, intColPN) & ""))))
            gdbRDMst = gcmdMst.ExecuteReader()
            If gdbRDMst.Read() Then
                intKikiFlg_N = CLngSafty(gdbRDMst("KikiFlg_N").ToString)
                intKokei = CIntSafty(gdbRDMst("Kokei").ToString)
                intHDNum = CIntSafty(gdbRDMst("HDNum").ToString)
            End If
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()
            ' A unit without hoods, or one not found in MstHinS0New, keeps its row as is.
            If intHDNum = 0 Then Continue For
            ' 0 exhaust (EA), 1 supply (OA); output (2) counts as exhaust, intermediate (3) as supply.
            intInOut = GetInOut(intKikiFlg_N)
            If intInOut = 2 Then intInOut = 0
            If intInOut = 3 Then intInOut = 1
            ' Example: an output unit (2) counts as exhaust (0), so with intHoodChg 2 (supply
            ' only) it is skipped. With 1, all hoods are done.
            If (intHoodChg = 2 And intInOut <> 1) Or (intHoodChg = 3 And intInOut <> 0) Then Continue For
            intKikiType = GetKikiType(intKikiFlg_N)
            ' These unit types take their conditions from the heat-exchanger fields. Material 0
            ' maps to 93 and any other value to 91. Shape 0 maps to 91 and any other value to 94.
            If intKikiType = 1 Or intKikiType = 2 Or intKikiType = 21 Or intKikiType = 22 Or intKikiType = 25 Or intKikiType = 120 Then
                intZai = IIf(mTarKikiBaseFlg.QhiZai = 0, 93, 91)
                intShape = IIf(mTarKikiBaseFlg.QhiShape = 0, 91, 94)
                intUse = 0 : intGarari = 0 : intAmi = 0 : intWind = 2 : intHoodWind = 2
                intFD = mTarKikiBaseFlg.QhiFD : intVB = mTarKikiBaseFlg.QhiVB : strIro = mTarKikiBaseFlg.QhiIro
            Else
                With mtargetKikiBaseInout(intInOut)
                    intZai = .Zai : intShape = .Shape : intUse = .Use : intGarari = .Garari : intAmi = .Ami
                    intFD = .FD : intVB = .VB : strIro = .Iro
                End With
                ' intWind goes only to getHoodHinban_Color. intHoodWind is the value matched
                ' against tblHinHood's Wind column.
                intWind = IIf(intKikiType = 9, 0, 1)
                intHoodWind = IIf(intInOut = 0, 1, 0)
            End If
            If IsPaipe_All_In(intKikiFlg_N) = 1 Then intWind = 0
            ' On flexOther, 3 is added: an exhaust hood goes from 1 to 4, a supply hood from 0 to
            ' 3, and a heat-exchanger hood from 2 to 5.
            If intTop = 1 Then intHoodWind = intHoodWind + 3
            strHood = getHoodHinban_Color(intKokei, intZai, intShape, intUse, intWind, intGarari, intAmi, intFD, intVB, strIro, intKikiType)
            If strHood = "" Then
                ' Group 1 queries the PES database. Every other group queries the SP database.
                gcmdMstHinAuto.Connection = IIf(L_W.PlanGroupNo = 1, gcnMstHinAutoPESDatabase, gcnMstHinAutoSPDatabase)
                gcmdMstHinAuto.CommandText = "select * from tblHinHood WHERE duct=? AND Zaisitu=? AND Keijyou=? AND Youto=? AND Wind=? AND Fuzoku_Garari=? AND Fuzoku_Musiami=? AND GroupNo=? order by FY_Hinban"
                gcmdMstHinAuto.Parameters.Clear()
                ' The parameters are positional "?" markers, so this array's order must match the
                ' order of the WHERE clause.
                For Each objValue As Object In New Object() {intKokei, intZai, intShape, intUse, intHoodWind, intGarari, intAmi, L_W.PlanGroupNo}
                    gcmdMstHinAuto.Parameters.AddWithValue("?", objValue)
                Next
                gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                ' FY/VB/other part by VB, the FD variant by FD (kiki type 8: FD120).
                If gdbRDMstHinAuto.Read And intVB >= 0 And intVB <= 2 And intFD >= 0 And intFD <= 1 Then
                    ' Choose is 1-based, hence intVB + 1. Example: intVB 1, intFD 1 and type 8
                    ' read "VB_Hinban_FD120"; intVB 0 and intFD 0 read "FY_Hinban". Only the first
                    ' row, in FY_Hinban order, is used.
                    strHood = gdbRDMstHinAuto(Choose(intVB + 1, "FY_Hinban", "VB_Hinban", "Other_Hinban") & IIf(intFD = 0, "", IIf(intKikiType = 8, "_FD120", "_FD"))).ToString
                End If
                gdbRDMstHinAuto.Close()
                gcmdMstHinAuto.Parameters.Clear()
            End If
            ' With no part found, the name and part cells are cleared and the price becomes 0, so
            ' a row never keeps an earlier hood.
            strName = ""
            lngTanka = 0
            If strHood <> "" Then Call SetHinmeiTanka(strHood, lngTanka, strName)
            flex(i, intColHood - 1) = strName
            flex(i, intColHood) = strHood
            flex(i, intColTanka) = lngTanka
        Next i
    End Sub
End Class
