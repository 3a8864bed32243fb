' Handles the two select buttons of the part-number picker. Button 0 applies the row picked in
' flexKiki to the slot named by mintSenSw: 0 is the main model, 1 the hood, 2 the Sw part, 3 the
' louver and 4 the colour. Button 1 only closes the picker. For button 0 the handler reads the
' master tables through the shared gcmdMst/gdbRDMst pair and refreshes labels, option controls and
' duct-calculation visibility. It then either sets mintFoodChg and hands off to cmdHontai_0_Click
' to re-choose the hood, or rebuilds flexHinban with one row per airflow notch and fires
' flexHinban_ClickEvent on a chosen row. Each reader must be closed before the next ExecuteReader.
' Both paths that reach the end re-enable the editing controls and hide fraKiki.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports EFanPlanPh04.basFanKiki
Partial Friend Class frmHinban
    Inherits System.Windows.Forms.Form
#Region "品番の選択"
    ''' <summary>
    ''' Shared Click handler for cmdSelect_0 and cmdSelect_1. Only button 0 does the lookup and grid
    ''' rebuild. Button 1 skips that work, apart from clearing the hood when mintSenSw is 1, and
    ''' goes straight to re-enabling controls.
    ''' </summary>
    Private Sub cmdSelect_0_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect_0.Click, cmdSelect_1.Click
        Dim buf As Short
        Dim i As Short
        Dim ii As Short
        Dim Tag As Short
        Dim Flg As Short

        Dim strGKiki As String = ""
        Dim strKeiFlg As String = ""
        Dim strSizen As String = ""
        Dim strSua As String = ""
        Dim strSua_PN As String = ""
        Dim strHinbanMain As String
        Dim strHinbanMain_PN As String
        Dim strMainPN As String
        Dim strKousei As Short
        Dim strLVHinban As String
        Dim iRet As Short
        Dim intDaisuu As Short
        Dim lngKikiFlg_N As Integer
        Dim sngNeedQ As Single
        Dim intYouMu_Sw As Short
        Dim sngMax_Q As Single

        Dim blnDuct As Short

        Dim strName As String = ""
        Dim strType As String = ""

        Dim blnSKF_FD_Waru As Short = 0
        Dim blnKEKKAN_FD_Waru As Short = 0

        Dim blnHD_Sel_Flg As Short = 0  'H17/1/19

        Dim blnNoData As Short      'H17/3/24

        Dim intHyouji As Short
        Dim cnt As Short
        Dim cntSelectHinban As Short    'H19/11/28

        Dim strTemp As String 'H29/03/31

        Dim intSetFlg As Short
        Dim intSw As Short
        Dim intRow As Short
        Dim blnHDType As Short
        Dim lngKakaku As Long
        Dim intInOut As Short = 0
        Dim intHoodCtrl As Short
        Dim intLength_flg As Short
        Dim intKikiType As Short
        Dim intWind As Short
        Dim strHinmei As String
        Dim sngQ1() As Single
        Dim sngQ2() As Single
        Dim sngQ3() As Single
        Dim intNotch As Short
        Dim intCnt As Short
        Dim intNotchCnt As Short
        Dim intQCnt As Short
        Dim intQFlg() As Short
        Dim strPicFile As String

        ' Sender.name is resolved late-bound under Option Strict Off. Because only the two buttons
        ' are wired here, i ends up as 0 or 1; any other name would leave i at its default of 0.
        Select Case Sender.name
            Case "cmdSelect_0"
                i = 0
            Case "cmdSelect_1"
                i = 1
        End Select

        ' Rows in flexKiki are hidden by giving them zero height (the end-of-production filters).
        ' The loop starts at 1 to skip the header and looks for any visible row. The click is
        ' refused only when no row is visible and the current row is itself hidden, so nothing
        ' hidden can be applied.
        If i = 0 Then
            buf = 0
            ii = flexKiki.Row
            If flexKiki.Rows.Count > 1 Then
                For ii = 1 To flexKiki.Rows.Count - 1
                    If flexKiki.Rows(ii).HeightDisplay > 0 Then
                        buf = 1
                        Exit For
                    End If
                Next ii
            End If
            If buf = 0 Then
                ii = flexKiki.Row
                If flexKiki.Rows(ii).HeightDisplay = 0 Then
                    MsgBox("「生産終了品を除外する」「生産終了予定を除外する」" & vbCrLf & " のチェックによって品番一覧に表示される品番がありません。" & vbCrLf & "チェックをはずしてください。", MsgBoxStyle.Information, "生産終了チェック確認")
                    Exit Sub
                End If
            End If
        End If

        ' Pressing button 1 in the hood slot while the current flexKiki row has a blank column 2
        ' clears the hood label and its picture. GetItiran_Rev then runs only while lblDuct is
        ' hidden.
        If mintSenSw = 1 Then
            If i = 1 Then
                '2018/11/13
                If Trim(Trim(flexKiki(flexKiki.Row, 2))) = "" Then
                    lblHinban(1).Text = ""
                    leadHinban(1).Bitmap = 0
                    If lblDuct.Visible = True Then

                    Else
                        GetItiran_Rev() 'H23/06/2
                    End If

                End If
            End If


        End If

        strMainPN = lblQ.Text

        sngMax_Q = CSngSafty(strMainPN) '   2017/06/12

        intYouMu_Sw = L_W.Hz

        ' Reset on every click. It is set to 1 only immediately before each hand-off to
        ' cmdHontai_0_Click further down.
        mintFoodChg = 0

        Select Case i
            Case 0
                'H19/9/4 低騒音対応　現在の台数を求める()-------------------------------start
                intDaisuu = CIntSafty(lblDaisu.Text) '   20170320     2017/06/12

                ' A blank or zero unit count falls back to 1, so grid column 6 never receives 0
                ' from an empty label.
                If intDaisuu = 0 Then intDaisuu = 1 '   2017/06/12
                'H19/9/4 低騒音対応　現在の台数を求める()-------------------------------end
                '取得データの初期化

                If mintSenSw = 0 Then
                    ' The slot being chosen takes its value from column 2 of the picked flexKiki
                    ' row, and the other slots keep their current labels. For example, mintSenSw 2
                    ' takes strSizen from the grid and keeps the model and hood. Slot 0 also takes
                    ' the display number from column 4. Slots 3 and 4 read only labels here; their
                    ' grid value is used in the branches near the end.
                    strGKiki = Trim(flexKiki(flexKiki.Row, 4))
                    strKeiFlg = Trim(flexKiki(flexKiki.Row, 2))
                    strSua_PN = Trim(lblHinban(1).Text)
                    ' strSua is the hood's main number derived from the full hood number. It is
                    ' used below as the MainPN_HD filter in MstHinS1New.
                    strSua = GetMainPN(strSua_PN)
                    strSizen = Trim(lblHinban(2).Text)
                ElseIf mintSenSw = 1 Then
                    strGKiki = Trim(lblHinban(0).Text)
                    strKeiFlg = Trim(lblHinbanPN.Text)
                    strSua_PN = Trim(flexKiki(flexKiki.Row, 2))
                    strSua = GetMainPN(strSua_PN)
                    strSizen = Trim(lblHinban(2).Text)
                ElseIf mintSenSw = 2 Then
                    strGKiki = Trim(lblHinban(0).Text)
                    strKeiFlg = Trim(lblHinbanPN.Text)
                    strSua_PN = Trim(lblHinban(1).Text)
                    strSua = GetMainPN(strSua_PN)
                    strSizen = Trim(flexKiki(flexKiki.Row, 2))
                ElseIf mintSenSw = 3 Then   '2018/09/18
                    strGKiki = Trim(lblHinban(0).Text)
                    strKeiFlg = Trim(lblHinbanPN.Text)
                    strSua_PN = Trim(lblHinban(1).Text)
                    strSua = GetMainPN(strSua_PN)
                    strSizen = Trim(lblHinban(2).Text)
                ElseIf mintSenSw = 4 Then   '2018/09/18
                    strGKiki = Trim(lblHinban(0).Text)
                    strKeiFlg = Trim(lblHinbanPN.Text)
                    strSua_PN = Trim(lblHinban(1).Text)
                    strSua = GetMainPN(strSua_PN)
                    strSizen = Trim(lblHinban(2).Text)
                End If


                ' Single quotes are doubled so that the model number can sit inside the SQL
                ' literal. When no master row exists, Tag stays 1, meaning the model is treated as
                ' hood-capable rather than hood-less.
                gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN='" & Replace(strKeiFlg, "'", "''") & "'"
                gdbRDMst = gcmdMst.ExecuteReader()

                ' Only the first row is examined, because the unconditional Exit Do at the end of
                ' the loop leaves after one pass. strKousei carries the row's Kokei value, which
                ' is compared with the hood's duct flag further down.
                If gdbRDMst.HasRows = False Then
                    strKousei = 0
                    Tag = 1
                Else
                    Do While gdbRDMst.Read
                        strKousei = CIntSafty(gdbRDMst("Kokei").ToString())
                        ' A non-null HDType marks a model that takes a hood (Tag = 1). A null
                        ' HDType clears both the hood variable and the hood label, so a hood-less
                        ' model never keeps a stale hood.
                        If IsDBNull(gdbRDMst("HDType")) = False Then
                            Tag = 1
                        Else
                            Tag = 0
                            strSua_PN = "" '2013.10.30
                            lblHinban(1).Text = ""
                        End If
                        ' The label refresh runs only in the main-model slot, and only when the
                        ' picked model differs from lblHinbanPN. Re-picking the same model
                        ' therefore keeps the current colour, Sw and hood settings.
                        If mintSenSw = 0 Then
                            If lblHinbanPN.Text <> gdbRDMst("MainPN").ToString() Then
                                If gdbRDMst("CRType").ToString() <> "" Then
                                    strName = gdbRDMst("CRName").ToString()
                                    ' strType is what lblColor shows. In the Else branch strType
                                    ' is still its initial empty value, so the colour label is
                                    ' cleared.
                                    GetColorName(gdbRDMst("CRType").ToString(), strName, strType)
                                    lblColor.Text = strType
                                Else
                                    strName = ""
                                    lblColor.Text = strType
                                End If

                                ' The display number is built as main number + colour name +
                                ' louver suffix; the parts are also kept separately in
                                ' lblHinbanPN, lblCRName and lblLVMainPN.
                                lblHinban(0).Text = gdbRDMst("MainPN").ToString() & strName & gdbRDMst("LVMainPN").ToString()
                                strGKiki = Trim(lblHinban(0).Text)
                                lblHinbanPN.Text = gdbRDMst("MainPN").ToString()
                                lblCRType.Text = gdbRDMst("CRType").ToString()
                                lblCRName.Text = strName
                                lblLVMainPN.Text = gdbRDMst("LVMainPN").ToString()
                                If gdbRDMst("CRType").ToString() <> "" Then
                                    cmdColor.Visible = True

                                Else
                                    cmdColor.Visible = False
                                End If
                                If gdbRDMst("LVType").ToString() <> "" Then
                                    cmdLouver.Visible = True
                                Else
                                    cmdLouver.Visible = False
                                End If

                                If IsDBNull(gdbRDMst("SWType")) = False Then
                                    'H24/3/1 厚木一部型式追加による現地調査（SW記号選択関連）対応
                                    '        品番の文字を判定し半導体、機械式に分ける
                                    If mTarKikiBaseFlg.SwType = 1 Then
                                        strSizen = gdbRDMst("SWCHinban").ToString()
                                    Else            '20174409 追加
                                        strSizen = gdbRDMst("SWHinban").ToString()
                                    End If

                                    lblHinban(2).Text = strSizen
                                    chkSw.Checked = False
                                    '----2016/12/14 Sw 制御指定フラグの反映----
                                    If gintHinbanSw = 1 Then
                                        Select Case KikiBaseFlgNew(0).SWFlg
                                            Case 1, 2
                                                chkSw.Checked = True
                                            Case 0, 3
                                                chkSw.Checked = False
                                        End Select
                                    Else
                                        Select Case KikiBaseFlgNew(0).SWFlg
                                            Case 1, 3
                                                chkSw.Checked = True
                                            Case 0, 2
                                                chkSw.Checked = False
                                        End Select
                                    End If

                                    ' lstSW_ONOFF is indexed in parallel with cboKikiSyu. A value
                                    ' of 1 for the selected kind forces the box on, whatever SWFlg
                                    ' gave.
                                    Flg = CIntSafty(lstSW_ONOFF.Items(cboKikiSyu.SelectedIndex))
                                    If Flg = 1 Then
                                        chkSw.Checked = True
                                    End If
                                Else
                                    ' With no Sw column value the Sw part is cleared and the
                                    ' checkbox is left checked.
                                    strSizen = ""
                                    lblHinban(2).Text = ""
                                    chkSw.Checked = True
                                End If

                                mintKikiFlg = GetKikiType(CInt(gdbRDMst("KikiFlg_N").ToString()))

                                ' lblHinban(1).Tag holds the current hood type. The hood label is
                                ' replaced by the record's default HDHinban only when the type
                                ' changes. blnHD_Sel_Flg then starts the hood hand-off below for
                                ' any non-empty type.
                                If lblHinban(1).Tag <> gdbRDMst("HDType").ToString() Then
                                    lblHinban(1).Tag = gdbRDMst("HDType").ToString()
                                    lblHinban(1).Text = gdbRDMst("HDHinban").ToString()

                                    If lblHinban(1).Tag <> "" Then
                                        blnHD_Sel_Flg = 1
                                    End If

                                    If Trim(lblHinban(1).Text) <> "" Then
                                        ' getVBFlg on the new hood picks cboFYVB. Results 1 and 2
                                        ' also set flags that later force cboFYVB back to the same
                                        ' index and optFD_0 on, so the hood's own VB choice wins
                                        ' over the kind defaults.
                                        Select Case getVBFlg(Trim(lblHinban(1).Text))
                                            Case 0
                                                cboFYVB.SelectedIndex = 0
                                            Case 1

                                                cboFYVB.SelectedIndex = 1
                                                blnSKF_FD_Waru = 1
                                            Case 2

                                                cboFYVB.SelectedIndex = 2
                                                blnKEKKAN_FD_Waru = 1
                                        End Select
                                    End If
                                End If
                                ' lstKikiFlg_N runs parallel to cboKikiSyu and lstKikiType. When
                                ' the selected kind holds 99999, the combo is moved to the first
                                ' entry whose KikiFlg_N equals the record's; if none matches, the
                                ' selection stays where it was.
                                If lstKikiFlg_N.Items(cboKikiSyu.SelectedIndex) = 99999 Then
                                    '機種選択
                                    For cnt = 0 To lstKikiType.Items.Count - 1
                                        If lstKikiFlg_N.Items(cnt) = gdbRDMst("KikiFlg_N").ToString() Then
                                            cboKikiSyu.SelectedIndex = cnt
                                            Exit For
                                        End If
                                    Next cnt
                                End If

                                ' Re-tested after the reselection above. The button and duct
                                ' settings below therefore apply only when no matching kind entry
                                ' was found.
                                If lstKikiFlg_N.Items(cboKikiSyu.SelectedIndex) = 99999 Then
                                    If IsQhi_Ten(CLngSafty(gdbRDMst("KikiFlg_N").ToString())) = 1 Then
                                        cmdQhiBu.Visible = True
                                    Else
                                        cmdQhiBu.Visible = False
                                    End If


                                    If IsSonota(CLngSafty(gdbRDMst("KikiFlg_N").ToString())) = 1 Then
                                        cboShape.Text = "(未指定)"

                                    End If

                                    '#****************************************************************************************
                                    '#   機種毎のダクト無し（Return Value）の設定（利用区分のダクト計算の表示・非表示の設定）
                                    '#****************************************************************************************
                                    iRet = 0
                                    ' The table gives iRet per kind. A value of 0 hides the duct
                                    ' button and lblDuct, and 1 shows the button. A value of 2
                                    ' shows the button only when eco mode is on and intCustomer is
                                    ' not 1. Kinds 1, 9 and 91 and unlisted kinds stay 0. Kind 13
                                    ' gets 1 only when IsKityou_Ten returns 1. Example: kind 4
                                    ' with intEcoMode 1 and intCustomer 0 shows the button and
                                    ' leaves lblDuct as it was.
                                    Select Case mintKikiFlg
                                        Case 1
                                        Case 4
                                            iRet = 2
                                        Case 5, 51
                                            iRet = 1
                                        Case 6, 62, 63
                                            iRet = 1
                                        Case 8, 81
                                            iRet = 1
                                        Case 9, 91
                                        Case 10
                                            iRet = 1
                                        Case 13
                                            If IsKityou_Ten(CLngSafty(gdbRDMst("KikiFlg_N").ToString())) = 1 Then
                                                iRet = 1
                                            End If
                                        Case 41
                                            iRet = 1
                                    End Select

                                    ' In the gintHinbanSw = 1 mode the duct controls are always
                                    ' hidden here, whatever the kind table gave.
                                    If gintHinbanSw = 1 Then    '2016/12/14
                                        iRet = 0
                                    End If

                                    If iRet = 0 Then

                                        cmdDuctCalc.Visible = False
                                        lblDuct.Visible = False
                                    ElseIf iRet = 2 Then


                                        If gIni.intEcoMode = 1 Then
                                            If gIni.intCustomer = 1 Then
                                                cmdDuctCalc.Visible = False
                                                lblDuct.Visible = False
                                            Else
                                                cmdDuctCalc.Visible = True
                                            End If
                                        Else
                                            cmdDuctCalc.Visible = False
                                            lblDuct.Visible = False
                                        End If


                                    Else
                                        cmdDuctCalc.Visible = True
                                    End If


                                End If
                            End If
                        End If
                        Exit Do
                    Loop
                End If
                ' Closed on every path, because gdbRDMst is reused by the next ExecuteReader on
                ' the same command.
                gdbRDMst.Close()

                If mintSenSw = 0 Then

                    ' In the main-model slot, louver display is refreshed for kinds flagged by
                    ' IsSizen_Ten. cmdLouver visibility is then re-derived from lblLVMainPN,
                    ' overriding what the LVType column set above.
                    If IsSizen_Ten(GetKikiFlg_N(lblHinban_0.Text)) = 1 Then
                        Call SetLouverDisp()    '2018/02/28
                    End If
                    If lblLVMainPN.Text <> "" Then
                        cmdLouver.Visible = True
                    Else
                        cmdLouver.Visible = False
                    End If
                End If

                ' This block runs only when a new, non-empty hood type was loaded. It sets the
                ' FD/VB defaults, hands off to cmdHontai_0_Click and exits, so none of the grid
                ' rebuild below runs on that click.
                intHoodCtrl = 0
                If blnHD_Sel_Flg = 1 Then
                    ' The default intHoodCtrl comes from lstHoodCtrl for the selected kind. For
                    ' IsKityou_Kabe kinds it is replaced by HoodCtrl from the first
                    ' tblHinDisplayList_ND row (ordered by Node, RecNo) for the plan group and
                    ' model; if there is no row, the list value stays.
                    intHoodCtrl = CIntSafty(lstHoodCtrl.Items(cboKikiSyu.SelectedIndex))
                    If IsKityou_Kabe(CLngSafty(lstKikiFlg_N.Items(cboKikiSyu.SelectedIndex))) = 1 Then
                        lngKikiFlg_N = GetKikiFlg_N(lblHinban(0).Text)
                        ' The mesc<>1 filter applies when eco mode is off, or when intCustomer is
                        ' 1 in plan group 1. In every other case all rows are read.
                        If gIni.intEcoMode = 0 Then
                            gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND WHERE GroupNo=" & L_W.PlanGroupNo & " AND KikiFlg_N='" & lngKikiFlg_N & "' AND mesc<>1 Order by Node,RecNo"
                        ElseIf gIni.intCustomer = 1 And L_W.PlanGroupNo = 1 Then
                            gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND WHERE GroupNo=" & L_W.PlanGroupNo & " AND KikiFlg_N='" & lngKikiFlg_N & "' AND mesc<>1 Order by Node,RecNo"
                        Else
                            gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND WHERE GroupNo=" & L_W.PlanGroupNo & " AND KikiFlg_N='" & lngKikiFlg_N & "' Order by Node,RecNo"
                        End If
                        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
                        Do While gdbRDMstHinAuto.Read
                            intHoodCtrl = CShort(gdbRDMstHinAuto("HoodCtrl").ToString())
                            Exit Do
                        Loop
                        gdbRDMstHinAuto.Close()
                    End If

                    ' The in/out code is folded into an index for mtargetKikiBaseInout. A code of
                    ' 2 becomes 0, and 3 becomes 1 unless intHoodCtrl is 1. Example: code 3 with
                    ' intHoodCtrl 0 uses index 1, while with intHoodCtrl 1 it stays 3.
                    intInOut = GetInOut(GetKikiFlg_N(lblHinban(0).Text))
                    If intInOut = 2 Then intInOut = 0
                    If intHoodCtrl <> 1 Then
                        If intInOut = 3 Then intInOut = 1
                    End If

                    ' FD default: intHoodCtrl 1 reads mTarKikiBaseFlg.QhiFD, and every other value
                    ' reads the FD of the indexed in/out entry. For values other than 0 and 1, a
                    ' hood VB flag from getVBFlg forces optFD_0 and the matching cboFYVB index.
                    If intHoodCtrl = 0 Then
                        If mtargetKikiBaseInout(intInOut).FD = 0 Then
                            optFD_0.Checked = True
                        Else
                            optFD_1.Checked = True
                        End If
                    ElseIf intHoodCtrl = 1 Then
                        If mTarKikiBaseFlg.QhiFD = 0 Then
                            optFD_0.Checked = True
                        Else
                            optFD_1.Checked = True
                        End If
                    ElseIf intHoodCtrl = 2 Then
                        If mtargetKikiBaseInout(intInOut).FD = 0 Then
                            optFD_0.Checked = True
                        Else
                            optFD_1.Checked = True
                        End If
                        If blnSKF_FD_Waru = 1 Then
                            cboFYVB.SelectedIndex = 1
                            optFD_0.Checked = True
                        End If
                        If blnKEKKAN_FD_Waru = 1 Then
                            cboFYVB.SelectedIndex = 2
                            optFD_0.Checked = True
                        End If
                    Else
                        If mtargetKikiBaseInout(intInOut).FD = 0 Then
                            optFD_0.Checked = True
                        Else
                            optFD_1.Checked = True
                        End If
                        If blnSKF_FD_Waru = 1 Then
                            cboFYVB.SelectedIndex = 1
                            optFD_0.Checked = True
                        End If
                        If blnKEKKAN_FD_Waru = 1 Then
                            cboFYVB.SelectedIndex = 2
                            optFD_0.Checked = True
                        End If
                    End If

                    ' VB default: intHoodCtrl 1 reads QhiVB, 0 and 2 read the in/out entry, and
                    ' any other value gives index 0. VB values outside 0 to 2 leave the combo
                    ' unchanged. The two lines after this block reapply the hood VB flags so they
                    ' override all of these defaults.
                    If intHoodCtrl = 0 Then
                        Select Case mtargetKikiBaseInout(intInOut).VB
                            Case 0
                                cboFYVB.SelectedIndex = 0
                            Case 1
                                cboFYVB.SelectedIndex = 1
                            Case 2
                                cboFYVB.SelectedIndex = 2
                        End Select
                    ElseIf intHoodCtrl = 1 Then
                        Select Case mTarKikiBaseFlg.QhiVB
                            Case 0
                                cboFYVB.SelectedIndex = 0
                            Case 1
                                cboFYVB.SelectedIndex = 1
                            Case 2
                                cboFYVB.SelectedIndex = 2
                        End Select
                    ElseIf intHoodCtrl = 2 Then
                        Select Case mtargetKikiBaseInout(intInOut).VB
                            Case 0
                                cboFYVB.SelectedIndex = 0
                            Case 1
                                cboFYVB.SelectedIndex = 1
                            Case 2
                                cboFYVB.SelectedIndex = 2
                        End Select
                    Else
                        cboFYVB.SelectedIndex = 0
                    End If
                    If blnSKF_FD_Waru = 1 Then cboFYVB.SelectedIndex = 1
                    If blnKEKKAN_FD_Waru = 1 Then cboFYVB.SelectedIndex = 2

                    ' The hood combo list is rebuilt for the control mode. For IsKityou_Kabe_New
                    ' models in mode 1, cboShape is set to the first entry whose shape code is 4;
                    ' entry 0 is skipped.
                    SetHoodComboList(intHoodCtrl)
                    If intHoodCtrl = 1 Then
                        If IsKityou_Kabe_New(GetKikiFlg_N(lblHinban(0).Text)) = 1 Then
                            For cnt = 1 To lstShapeCode.Items.Count - 1
                                If CIntSafty(lstShapeCode.Items(cnt)) = 4 Then
                                    cboShape.SelectedIndex = cnt
                                    Exit For
                                End If
                            Next cnt
                        End If
                    End If
                    ' mintFoodChg = 1 accompanies the hand-off. cmdHontai_0_Click is invoked as if
                    ' cmdHontai_1 had been clicked, and this handler stops, leaving its control
                    ' re-enabling undone.
                    mintFoodChg = 1
                    cmdHontai_0_Click(cmdHontai_1, New System.EventArgs())
                    Exit Sub
                End If

                ' The same shape preset is applied on the normal path, using the list's
                ' intHoodCtrl without the tblHinDisplayList_ND override.
                intHoodCtrl = CIntSafty(lstHoodCtrl.Items(cboKikiSyu.SelectedIndex))
                If intHoodCtrl = 1 Then
                    If IsKityou_Kabe_New(GetKikiFlg_N(lblHinban(0).Text)) = 1 Then
                        For cnt = 1 To lstShapeCode.Items.Count - 1
                            If CIntSafty(lstShapeCode.Items(cnt)) = 4 Then
                                cboShape.SelectedIndex = cnt
                                Exit For
                            End If
                        Next cnt
                    End If
                End If

                ' The hood's duct flag is read from tbl_Hood. With several matching rows the last
                ' one wins, because the loop has no Exit Do; with none the flag is 0.
                gcmdMst.CommandText = "select * from tbl_Hood WHERE Hinban_H='" & Replace(strSua_PN, "'", "''") & "'"
                gdbRDMst = gcmdMst.ExecuteReader()
                If gdbRDMst.HasRows = False Then
                    blnDuct = 0
                Else
                    Do While gdbRDMst.Read
                        blnDuct = CShort(gdbRDMst("duct"))
                    Loop
                End If
                gdbRDMst.Close()

                ' The first MstHinS1New row for the model's main number supplies Length_flg.
                ' blnNoData records whether any airflow row exists at all for the model.
                intLength_flg = 0
                blnNoData = 0
                strHinbanMain = GetMainPN_D(strKeiFlg)
                gcmdMst.CommandText = "select * from MstHinS1New WHERE MainPN ='" & Replace(strHinbanMain, "'", "''") & "'"
                gdbRDMst = gcmdMst.ExecuteReader()
                If gdbRDMst.HasRows = False Then
                    blnNoData = 1
                Else
                    Do While gdbRDMst.Read
                        If IsDBNull(gdbRDMst("Length_flg")) = False Then intLength_flg = CShort(gdbRDMst("Length_flg"))
                        Exit Do
                    Loop
                End If
                gdbRDMst.Close()

                ' For kinds 9 and 91, a model with no airflow rows is treated as Length_flg 1, so
                ' the query below is not narrowed by hood.
                If mintKikiFlg = 9 Or mintKikiFlg = 91 Then
                    If blnNoData = 1 Then intLength_flg = 1
                End If

                ' The hood filter is added only when Length_flg is 0 and a hood is set. Models
                ' with Length_flg 1 therefore match their airflow rows whatever hood is chosen.
                gcmdMst.CommandText = "select * from MstHinS1New WHERE MainPN = '" & Replace(strHinbanMain, "'", "''") & "'"
                If intLength_flg = 0 And strSua_PN <> "" Then
                    gcmdMst.CommandText &= " AND MainPN_HD='" & Replace(strSua, "'", "''") & "'"
                End If
                gdbRDMst = gcmdMst.ExecuteReader()
                ' With no matching airflow row, intSetFlg is chosen in order. Tag 0 gives 3 and
                ' drops the hood. Length_flg 0 with no model data at all gives 3 plus a message.
                ' For kinds 9/91, or when gintHinbanSw is 1, the value is 1 only when Kokei
                ' differs from the duct flag and the duct flag is non-zero, otherwise 3. Every
                ' other case gives 1, except in the hood slot with Length_flg 0, which aborts with
                ' a message. Example: kind 9 with Kokei 0 and duct 1 gives 1.
                If gdbRDMst.HasRows = False Then
                    If Tag = 0 Then
                        intSetFlg = 3
                        strSua_PN = ""
                    ElseIf intLength_flg = 0 And blnNoData = 1 Then
                        intSetFlg = 3
                        MsgBox("該当の品番の風量データがありません。" & vbCrLf & "（本体-ﾌｰﾄﾞ組合せ）", MsgBoxStyle.Exclamation, "風量取得")
                    ElseIf mintKikiFlg = 9 Or mintKikiFlg = 91 Then
                        If strKousei <> blnDuct Then
                            If blnDuct = 0 Then
                                intSetFlg = 3
                            Else
                                intSetFlg = 1
                            End If
                        Else
                            intSetFlg = 3
                        End If
                    ElseIf gintHinbanSw = 1 Then
                        If strKousei <> blnDuct Then
                            If blnDuct = 0 Then
                                intSetFlg = 3
                            Else
                                intSetFlg = 1
                            End If
                        Else
                            intSetFlg = 3
                        End If
                    Else
                        intSetFlg = 1
                        If mintSenSw = 1 Then
                            If intLength_flg = 0 Then
                                intSetFlg = 3
                                MsgBox("該当の品番の風量データがありません。" & vbCrLf & "　（本体-ﾌｰﾄﾞ組合せ）" & vbCrLf & "フード品番を選択しなおしてください。", MsgBoxStyle.Exclamation, "ﾌｰﾄﾞ変更")
                                gdbRDMst.Close()
                                Exit Sub
                            End If
                        End If
                    End If
                    ' intSetFlg 1 with a hood set hands off to re-choose the hood. With no hood
                    ' set, it falls through to the grid rebuild.
                    If intSetFlg = 1 Then
                        gdbRDMst.Close()
                        If strSua_PN <> "" Then
                            gdbRDMst.Close()
                            mintFoodChg = 1
                            cmdHontai_0_Click(cmdHontai_1, New System.EventArgs())
                            Exit Sub
                        End If
                    End If
                Else
                    ' With rows found, a Kokei/duct mismatch still hands off in three cases.
                    ' First, Length_flg 1 with a hood, when both values are non-zero. Second and
                    ' third, either Length_flg with no hood on a hood-taking model, when Kokei is
                    ' non-zero. Example: Kokei 2 against duct flag 0 with no hood set hands off.
                    If intLength_flg = 1 And strSua_PN <> "" Then
                        If strKousei <> blnDuct Then
                            If strKousei = 0 Or blnDuct = 0 Then
                            Else
                                gdbRDMst.Close()
                                mintFoodChg = 1
                                cmdHontai_0_Click(cmdHontai_1, New System.EventArgs())
                                Exit Sub
                            End If
                        End If
                    End If
                    If intLength_flg = 1 And strSua_PN = "" And Tag = 1 Then
                        If strKousei <> blnDuct Then
                            If strKousei = 0 Then
                            Else
                                gdbRDMst.Close()
                                mintFoodChg = 1
                                cmdHontai_0_Click(cmdHontai_1, New System.EventArgs())
                                Exit Sub
                            End If
                        End If
                    End If
                    If intLength_flg = 0 And strSua_PN = "" And Tag = 1 Then
                        If strKousei <> blnDuct Then
                            If strKousei = 0 Then
                            Else
                                gdbRDMst.Close()
                                mintFoodChg = 1
                                cmdHontai_0_Click(cmdHontai_1, New System.EventArgs())
                                Exit Sub
                            End If
                        End If
                    End If
                    ' Reaching here with rows means the combination is accepted; intSetFlg 0 later
                    ' selects the best-fitting airflow row automatically.
                    intSetFlg = 0
                End If
                gdbRDMst.Close()

                ' The needed airflow drives the row choice below. Kinds 9 and 91 use 0, so the
                ' first row with any airflow value qualifies.
                strTemp = lblNeedQ.Text
                sngNeedQ = CSngSafty(strTemp)
                If mintKikiFlg = 9 Or mintKikiFlg = 91 Then sngNeedQ = 0

                Select Case cboSw.Text
                    Case "有"
                        intSw = 1
                    Case "無"
                        intSw = 0
                    Case Else
                        intSw = 1
                End Select

                ' Held at 1 while the grid is rebuilt and row clicks are fired, and returned to 0
                ' at the end of the handler.
                gintPictSw = 1

                ' When the duct panel is shown and the model and hood equal
                ' txtHinban_0/txtHinban_1, the existing grid is kept. Only the Sw label is
                ' updated, and only in slot 2.
                If lblDuct.Visible AndAlso strKeiFlg = txtHinban_0.Text AndAlso strSua_PN = txtHinban_1.Text Then
                    If mintSenSw = 2 Then lblHinban(2).Text = strSizen
                Else
                    ' The grid is reset to the header plus one empty row. Each master row then
                    ' appends another row but fills the previous one, so one blank row always
                    ' trails the filled rows; the trims further down remove it.
                    flexHinban.Rows.Count = 1
                    flexHinban.Rows.Count = 2
                    cntSelectHinban = 0
                    cntSelectHinban = 0
                    intRow = 0
                    ' In gintHinbanSw mode 0 only rows with Flg_Jouji = 1 are listed; mode 1 lists
                    ' every row for the model.
                    Select Case gintHinbanSw
                        Case 0
                            gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN = '" & Replace(strKeiFlg, "'", "''") & "' AND Flg_Jouji=1 order by MainPN"
                        Case 1
                            gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN = '" & Replace(strKeiFlg, "'", "''") & "' order by MainPN"
                    End Select
                    gdbRDMst = gcmdMst.ExecuteReader()
                    If gdbRDMst.HasRows = False Then
                    Else
                        Do While gdbRDMst.Read
                            flexHinban.Rows.Count += 1
                            intRow = intRow + 1
                            ' Fixed columns per row: 4 name, 5 display number, 6 unit count, 9 HD
                            ' count, 11 Sw part, 12 SW count, 13 price, 18 kind and 24 KikiFlg_N.
                            ' mintKikiFlg ends up holding the kind of the last row read.
                            flexHinban(intRow, 5) = strGKiki
                            flexHinban(intRow, 6) = intDaisuu
                            flexHinban(intRow, 24) = gdbRDMst("KikiFlg_N")
                            flexHinban(intRow, 9) = CIntSafty(gdbRDMst("HDNum").ToString())
                            flexHinban(intRow, 11) = strSizen
                            flexHinban(intRow, 12) = CIntSafty(gdbRDMst("SWNum").ToString())
                            lngKikiFlg_N = CInt(gdbRDMst("KikiFlg_N"))
                            If IsDBNull(gdbRDMst("HDType")) = False Then
                                blnHDType = 1
                            Else
                                blnHDType = 0
                            End If
                            If gdbRDMst("wind").ToString() = "SA" Then
                                intWind = 1
                            ElseIf gdbRDMst("wind").ToString() = "EA" Then
                                intWind = 0
                            End If
                            intKikiType = GetKikiType(lngKikiFlg_N)
                            mintKikiFlg = intKikiType
                            flexHinban(intRow, 18) = intKikiType
                            strHinmei = ""
                            SetHinmeiTanka(strGKiki, lngKakaku, strHinmei)
                            flexHinban(intRow, 4) = strHinmei
                            flexHinban(intRow, 13) = lngKakaku
                        Loop
                    End If
                    gdbRDMst.Close()

                    ' The airflow arrays are sized 16 and filled for the model and hood, but only
                    ' notches 0 to 9 are examined. A notch gets a row when its second value is
                    ' non-zero and its flag is 1. The first such notch fills the existing row;
                    ' each later one copies the previous row's cells before overwriting the
                    ' airflow columns.
                    ReDim sngQ1(15)
                    ReDim sngQ2(15)
                    ReDim sngQ3(15)
                    intNotch = 0
                    intCnt = 0
                    intNotchCnt = 0
                    intQCnt = 0
                    ReDim intQFlg(15)
                    Get_Q_HinS1New(strKeiFlg, strSua_PN, sngQ1, sngQ2, sngQ3, intQFlg, intNotchCnt)
                    For intNotch = 0 To 9
                        If sngQ2(intNotch) <> 0 And intQFlg(intNotch) = 1 Then
                            If intCnt > 0 Then
                                flexHinban.Rows.Count += 1
                                intRow = intRow + 1
                                For cnt = 0 To flexHinban.Cols.Count - 1
                                    flexHinban(intRow, cnt) = flexHinban(intRow - 1, cnt)
                                Next cnt
                            End If
                            ' The notch caption from frmMain.cboNotch is written only when the
                            ' model has notches; column 20 keeps the 1-based notch number and
                            ' column 19 the notch count.
                            If intNotchCnt > 0 Then flexHinban(intRow, 0) = My.Forms.frmMain.cboNotch.Items(intNotch)
                            flexHinban(intRow, 1) = sngQ1(intNotch)
                            ' Column 2, the airflow compared with the need, is Q2 when both Q1 and
                            ' Q3 are non-zero. Otherwise it is Q3 if frmMain.optRASA_0 is checked
                            ' and Q1 if not. Example: Q1 = 0 and Q3 = 120 with optRASA_0 checked
                            ' gives 120.
                            If sngQ1(intNotch) <> 0 And sngQ3(intNotch) <> 0 Then
                                flexHinban(intRow, 2) = sngQ2(intNotch)
                            Else
                                If My.Forms.frmMain.optRASA_0.Checked Then
                                    flexHinban(intRow, 2) = sngQ3(intNotch)
                                Else
                                    flexHinban(intRow, 2) = sngQ1(intNotch)
                                End If
                            End If
                            flexHinban(intRow, 3) = sngQ3(intNotch)
                            flexHinban(intRow, 19) = intNotchCnt
                            flexHinban(intRow, 20) = intNotch + 1
                            intCnt = intCnt + 1
                        End If
                    Next intNotch

                    ' The hood number is written into every row when a hood is set. In slot 2 the
                    ' picked Sw part overwrites column 11 on every row; other slots write back
                    ' each row's own value, leaving it unchanged.
                    For cnt = 1 To flexHinban.Rows.Count - 1
                        If Trim(strSua_PN) <> "" Then flexHinban(cnt, 8) = strSua_PN
                        If mintSenSw = 2 Then
                        Else
                            strSizen = flexHinban(cnt, 11)
                        End If
                        If Trim(strSizen) <> "" Then flexHinban(cnt, 11) = strSizen
                    Next cnt

                    ' The display row is the first row whose column 2 meets the needed airflow.
                    ' Example: a need of 150 against rows holding 100, 180 and 250 picks row 2.
                    ' The result falls back to row 1 when nothing meets the need, when the match
                    ' is the last grid row, or when the model takes no hood.
                    intHyouji = -1
                    For cnt = 1 To flexHinban.Rows.Count - 1
                        If IsDBNull(flexHinban(cnt, 2)) = False Then
                            If sngNeedQ <= CSngSafty(flexHinban(cnt, 2)) Then
                                intHyouji = cnt
                                Exit For
                            End If
                        End If
                    Next cnt
                    If intHyouji = -1 Then intHyouji = 1
                    If intHyouji >= flexHinban.Rows.Count - 1 Then intHyouji = 1
                    If blnHDType = 0 Then intHyouji = 1

                    ' Empty airflow cells become 0, so later numeric reads of these columns get a
                    ' number.
                    For cnt = 1 To flexHinban.Rows.Count - 1
                        If IsDBNull(flexHinban(cnt, 1)) Then flexHinban(cnt, 1) = 0
                        If IsDBNull(flexHinban(cnt, 2)) Then flexHinban(cnt, 2) = 0
                        If IsDBNull(flexHinban(cnt, 3)) Then flexHinban(cnt, 3) = 0
                    Next cnt
                End If

                ' Louver slot. For IsSizen_Ten models the picked value is the louver suffix
                ' itself. Other models look it up in MstHinS4, where the last matching row wins,
                ' and rebuild the display number as main number + LVMainPN.
                If mintSenSw = 3 Then
                    strGKiki = Trim(lblHinban(0).Text)
                    strSua_PN = Trim(lblHinban(1).Text)
                    strHinbanMain_PN = Trim(lblHinbanPN.Text)
                    strLVHinban = flexKiki(flexKiki.Row, 2)
                    If IsSizen_Ten(GetKikiFlg_N(strGKiki)) = 1 Then
                        lblLVMainPN.Text = strLVHinban
                        SetLouverDisp()
                    Else
                        gcmdMst.CommandText = "select * from MstHinS4 WHERE LVHinban='" & Replace(strLVHinban, "'", "''") & "'"
                        gdbRDMst = gcmdMst.ExecuteReader()
                        If gdbRDMst.HasRows = False Then
                        Else
                            Do While gdbRDMst.Read
                                strGKiki = strHinbanMain_PN & gdbRDMst("LVMainPN").ToString()
                                lblLVMainPN.Text = gdbRDMst("LVMainPN").ToString()
                            Loop
                        End If
                        gdbRDMst.Close()
                    End If
                    lblHinban(0).Text = strGKiki

                    ' The new display number and louver suffix go into every row with a non-blank
                    ' column 5, then the trailing blank row is removed when more than one data row
                    ' exists.
                    For cnt = 1 To flexHinban.Rows.Count - 1
                        If Trim(flexHinban(cnt, 5)) <> "" Then
                            flexHinban.SetData(cnt, 5, strGKiki)
                            flexHinban.SetData(cnt, 23, lblLVMainPN.Text)
                        End If
                    Next cnt
                    If flexHinban.Rows.Count > 2 Then
                        If Trim(flexHinban(flexHinban.Rows.Count - 1, 5)) = "" Then flexHinban.Rows.Count = flexHinban.Rows.Count - 1
                    End If

                    strPicFile = ""
                    ' The model picture is reloaded from the new display number; an empty path
                    ' clears the picture instead of loading.
                    strPicFile = SetPicFile(lblHinban(0).Text)
                    If strPicFile = "" Then
                        leadHinban(0).Bitmap = 0
                    Else
                        leadHinban(0).Load(strPicFile, 24, 1, 1)
                    End If
                ElseIf mintSenSw = 4 Then
                    ' Colour slot. The picked value is matched as CRName within the current CRType
                    ' in MstHinS7, and only the first row is used. The display number becomes main
                    ' number + CRMainPN, and the colour labels follow the row.
                    strGKiki = Trim(lblHinban(0).Text)
                    strHinbanMain_PN = Trim(lblHinbanPN.Text)
                    strLVHinban = flexKiki(flexKiki.Row, 2)
                    gcmdMst.CommandText = "select * from MstHinS7 WHERE CRType='" & Replace(lblCRType.Text, "'", "''") & "' AND CRName='" & Replace(strLVHinban, "'", "''") & "'"
                    gdbRDMst = gcmdMst.ExecuteReader()
                    If gdbRDMst.HasRows = False Then
                    Else
                        Do While gdbRDMst.Read
                            strGKiki = strHinbanMain_PN & gdbRDMst("CRMainPN").ToString()
                            lblCRName.Text = gdbRDMst("CRMainPN").ToString()
                            lblColor.Text = gdbRDMst("CRName").ToString()
                            Exit Do
                        Loop
                    End If
                    gdbRDMst.Close()
                    lblHinban(0).Text = strGKiki

                    For cnt = 1 To flexHinban.Rows.Count - 1
                        If Trim(flexHinban(cnt, 5)) <> "" Then
                            flexHinban.SetData(cnt, 5, strGKiki)
                            flexHinban.SetData(cnt, 23, lblLVMainPN.Text)
                        End If
                    Next cnt
                    If flexHinban.Rows.Count > 2 Then
                        If Trim(flexHinban(flexHinban.Rows.Count - 1, 5)) = "" Then flexHinban.Rows.Count = flexHinban.Rows.Count - 1
                    End If

                    strPicFile = ""
                    strPicFile = SetPicFile(lblHinban(0).Text)
                    If strPicFile = "" Then
                        leadHinban(0).Bitmap = 0
                    Else
                        leadHinban(0).Load(strPicFile, 24, 1, 1)
                    End If
                Else
                    ' Slots 0 to 2. The trailing blank row is trimmed first, so Rows.Count - 1 is
                    ' the last filled row.
                    If flexHinban.Rows.Count > 2 Then
                        If Trim(flexHinban(flexHinban.Rows.Count - 1, 5)) = "" Then flexHinban.Rows.Count = flexHinban.Rows.Count - 1
                    End If

                    ' intSetFlg 0, one of the listed display-number prefixes, or a hood-less model
                    ' selects the computed display row and fires its click. intSetFlg 1 reaches
                    ' here only with no hood set, and then selects a row only through those other
                    ' conditions.
                    If intSetFlg = 0 Or VB.Left(strGKiki, 10) = "FY-GKF32-W" Or VB.Left(strGKiki, 10) = "FY-GKF32-C" Or VB.Left(strGKiki, 10) = "FY-GKF35-W" Or VB.Left(strGKiki, 10) = "FY-GKF35-C" Or blnHDType = 0 Then
                        If intHyouji <> -1 Then
                            flexHinban.Row = intHyouji
                        Else
                            flexHinban.Row = 1
                        End If
                        flexHinban.RowSel = 1
                        flexHinban.Col = 0
                        flexHinban.ColSel = flexHinban.Cols.Count - 1
                        flexHinban.Focus()
                        flexHinban_ClickEvent(flexHinban, New System.EventArgs())
                    ElseIf intSetFlg = 2 Or intSetFlg = 3 Then
                        If mintSenSw = 0 Then
                            flexHinban.SetData(flexHinban.Row, 5, strGKiki)
                        ElseIf mintSenSw = 1 Then
                            flexHinban.SetData(flexHinban.Row, 8, flexKiki(flexKiki.Row, 2))
                        ElseIf mintSenSw = 2 Then
                            flexHinban.SetData(flexHinban.Row, 11, flexKiki(flexKiki.Row, 2))
                        End If
                        flexHinban.Row = 1
                        flexHinban.RowSel = 1
                        flexHinban.Col = 0
                        flexHinban.ColSel = flexHinban.Cols.Count - 1
                        flexHinban.Focus()
                        flexHinban_ClickEvent(flexHinban, New System.EventArgs())
                    End If

                    ' In eco mode for plan group 1 with the Q_MaxMin setting on, the last row is
                    ' selected and clicked again when it lies beyond row 1. Kinds 1 and 23 and
                    ' IsPaipe_All_In kinds are skipped. This overrides the need-based choice
                    ' above.
                    If gIni.intEcoMode = 1 And L_W.PlanGroupNo = 1 Then
                        If gIni.intQ_MaxMin = 1 Then
                            If mintKikiFlg = 1 Or mintKikiFlg = 23 Then
                            Else
                                If IsPaipe_All_In(CLngSafty(lstKikiFlg_N.Items(cboKikiSyu.SelectedIndex))) = 1 Then
                                Else
                                    flexHinban.Row = flexHinban.Rows.Count - 1
                                    If flexHinban.Row > 1 Then flexHinban_ClickEvent(flexHinban, New System.EventArgs())
                                End If
                            End If
                        End If
                    End If
                End If

        End Select

        ' Both buttons end here unless an earlier Exit Sub was taken: editing controls are
        ' re-enabled and the picker panel fraKiki is hidden.
        cboColor.Enabled = True
        cboShape.Enabled = True
        cboUse.Enabled = True
        gboxFD.Enabled = True
        cboZaisitu.Enabled = True
        gboxGarari.Enabled = True
        gboxAmi.Enabled = True
        cboKikiSyu.Enabled = True
        cboLH.Enabled = True
        cboSw.Enabled = True
        cboFYVB.Enabled = True
        cmdApply.Enabled = True
        ' Each part button is enabled when its label has text. The hood button is also enabled
        ' when a hood type is stored in the Tag, and the main button is always enabled.
        For cnt = 0 To 2
            If Trim(lblHinban(cnt).Text) <> "" Then cmdHontai(cnt).Enabled = True
        Next cnt
        If Trim(lblHinban(1).Tag) <> "" Then cmdHontai(1).Enabled = True
        cmdHontai(0).Enabled = True
        cmdLouver.Enabled = True
        cmdSentei.Enabled = True
        ' In gintHinbanSw mode 1 the duct calculation button is not re-enabled here.
        If gintHinbanSw = 1 Then
        Else
            cmdDuctCalc.Enabled = True
        End If
        txtMax.Enabled = True
        fraKiki.Visible = False
        ' Returns the flag raised before the grid rebuild, so it is 0 again once the handler
        ' finishes.
        gintPictSw = 0

    End Sub
#End Region
End Class
