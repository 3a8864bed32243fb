' Drives the fan-selection screen for one product number. It reads the air-density setting,
' enables the RA and SA buttons and the notch buttons from master tables and the current row of
' flexSystem2, and builds the airflow/pressure-loss points for the PQ graph. DisplayDuctCalc calls
' DisplayPrePQ and then fires the RA or SA click handler. DisplayPQ runs CalcDuct in a loop that
' can repeat once with gintWCRetry set, fills gdblCalcZX/gdblCalcZY, and then hands off to
' DisplayPQPipeSpline and the notch click handler. State is shared through module globals such as
' SelectRASA, SelectNoti and gsngPr1Max, and through the single gcmdMst/gdbRDMst pair, whose
' reader is closed after every query so the next ExecuteReader can run.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Module basDuctCalc
    '----------------------------------------------------------
    '　ダクト計算（一覧表計算）
    '----------------------------------------------------------

    Public gintWC_Hantei As Short = 0 ''現在のWC計算は2枚必要かどうか
    ''' <summary>
    ''' DisplayPQ resets this to 0 and reads it after each CalcDuct probe. A positive value above
    ''' tbl_Hontai's WC_EA_JYOUGEN causes one more pass of its loop.
    ''' </summary>
    Public gsngPr1Max As Single
    ''' <summary>
    ''' Is 0 on the first pass of DisplayPQ's loop and is set to 1 when the limit is exceeded. The
    ''' recalculation branch only runs while it is 0, so the loop makes at most two passes.
    ''' </summary>
    Public gintWCRetry As Short '' WC計算 RETRY
    Public gintSADisp As Short = 0 ''SA表示を済んだかどうか
    '------------------------------------------------
    '　ダクト計算（一覧表計算）
    '------------------------------------------------
    Public Sub DisplayDuctCalc(ByVal strHinban As String)

        Dim i As Short
        Dim intGrille As Short = 0

        Dim strGrille As String
        i = CIntSafty(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 8))

        Dim bdbRD As OleDbDataReader


        ''2013/01/15 変更↓

        gcmdMst.CommandText = "select * from tbl_AirDensity " & _
                                        "WHERE Code='AirDensity'"

        gdbRDMst = gcmdMst.ExecuteReader

        If gdbRDMst.HasRows = False Then
        Else
            ' All matching rows are read, so with several rows the last Set_Value wins. With no
            ' rows, sngAirDensity keeps whatever value it already had.
            While gdbRDMst.Read
                sngAirDensity = gdbRDMst.Item("Set_Value")
            End While
        End If

        ' The reader must be closed before DisplayPrePQ reuses gcmdMst, because an OleDb
        ' connection allows only one open DataReader at a time.
        gdbRDMst.Close()
        ''2013/01/15 変更↑

        frmMain.lblHinban.Text = strHinban

        ' DisplayPrePQ sets cmdRA/cmdSA Enabled, and the branch below depends on that. intGrille
        ' comes back holding the GetNotch_Calc_Setting result.
        DisplayPrePQ(strHinban, intGrille)


        ' Set only after DisplayPrePQ, so DisplayPrePQ saw the earlier SelectRASA value when
        ' choosing column 14 or 17 for the highlighted notch.
        SelectRASA = -1
        frmMain.picPQ.Visible = True

        ' RA takes priority whenever both buttons are enabled.
        If frmMain.cmdRA.Enabled = True Then
            frmMain.cmdRA_Click(frmMain.cmdRA, New System.EventArgs())
        ElseIf frmMain.cmdSA.Enabled = True Then
            frmMain.cmdSA_Click(frmMain.cmdSA, New System.EventArgs())
        Else
            '' N-SERIES
            frmMain.flexRA.Rows.Count = 1
            ' With neither side available, the table is cut to its header row, the labels are
            ' cleared and the graph is hidden.
            frmMain.lblP1.Text = ""
            frmMain.lblQ1.Text = ""
            ' 2018/05/24 UPD-S
            frmMain.picPQ.Visible = False
            '2018/05/24 UPD-E
        End If

        ' Only the header row remains here, either because neither button was enabled or because
        ' the click handler left the table empty. GetInOut then decides the fallback: 1 forces SA
        ' on, 2 forces RA on, and any other value leaves both as they are.
        If frmMain.flexRA.Rows.Count = 1 Then

            Dim intKikiFlg_N As Integer = GetKikiFlg_N(strHinban) '2013/12/19 変更
            Dim Inout As Short = 0

            Inout = GetInOut(intKikiFlg_N)

            If Inout = 1 Then
                frmMain.cmdSA.Enabled = True
                frmMain.cmdSA_Click(frmMain.cmdRA, New System.EventArgs())

            ElseIf Inout = 2 Then
                frmMain.cmdRA.Enabled = True
                frmMain.cmdRA_Click(frmMain.cmdRA, New System.EventArgs())
            End If

        End If


    End Sub

    ''' <summary>
    ''' Reads tbl_Hontai and tbl_fan_pq for the product and enables or disables the RA/SA buttons.
    ''' It sets up up to 16 notch buttons from the notch counts in columns 18/19, greys out notches
    ''' missing from the on/off list, and for IsKityou_51New machines moves the selection to the
    ''' first notch that has curve data. intGrille is ByRef and returns the GetNotch_Calc_Setting
    ''' result.
    ''' </summary>
    Private Sub DisplayPrePQ(ByVal strHinban As String, ByRef intGrille As Short)
        '----------------------------------------------------------------
        ' FANの結果表示
        '----------------------------------------------------------------
        Dim strMainPN As String
        Dim strPN As String
        Dim i As Short
        Dim j As Short
        Dim intNotch As Short
        Dim strNotch As String
        Dim intRotation As Short
        Dim strNotchName As String
        Dim intMotor As Integer
        Dim intSelectNoti As Short
        Dim intData As Short
        Dim i1 As Short
        Dim intBuzai As Short
        Dim dblHz As Double
        Dim intWork As Short
        Dim intF As Short
        Dim SelectCalcNotch_TeiS As Short
        Dim SelectCalcNotch_Setting As Short

        '機種の品番を求める
        strMainPN = GetMainPN(strHinban)
        '基礎フラグの初期化
        intSelectNoti = CIntSafty(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 8))
        '選択ノッチ数
        intGrille = 0
        ''2014/01/16 変更↓
        intGrille = GetNotch_Calc_Setting(strHinban, SelectCalcNotch_TeiS, SelectCalcNotch_Setting)
        ''2014/01/16 変更↑
        ''2014/01/24 変更↓
        intRotation = 0
        ''2014/01/24 変更↑
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strMainPN, "'", "''") & "' Order by MainPN"
        ' Only the first row is used because of Exit Do. A null Flg_rotation leaves intRotation at
        ' 0.
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read
            If IsDBNull(gdbRDMst("Flg_rotation")) = False Then
                strNotch = gdbRDMst("Flg_rotation")
                intRotation = CIntSafty(strNotch)
            End If
            strNotch = gdbRDMst("KikiFlg_N").ToString
            intMotor = CLngSafty(strNotch)
            Exit Do
        Loop
        gdbRDMst.Close()

        frmMain.flexRA.Tag = intGrille

        '２つ目の丸印表示
        If SelectRASA = 0 Then
            ' Converts the stored 1-based notch in column 14 (SelectRASA 0) or column 17
            ' (otherwise) to a 0-based button index. For example, a stored 3 gives i1 = 2, so the
            ' third button is highlighted.
            i1 = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 14) - 1
        Else
            i1 = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 17) - 1
        End If

        ' From here strHinban holds the GetMainPN_D result, and every later query plus SetPQPoint
        ' uses it.
        strHinban = GetMainPN_D(strHinban)

        'ＥＡ表示
        gcmdMst.CommandText = "select * from tbl_fan_pq " & _
                                        "WHERE PN='" & Replace(strHinban, "'", "''") & "' AND SAEA LIKE 'EA%' Order by PN"
        gdbRDMst = gcmdMst.ExecuteReader
        ' No EA rows: RA is disabled, its colour is restored, and columns 12 and 13 of the current
        ' row are zeroed. The zeroing only happens when Row > 0, so the header row is never
        ' touched.
        If gdbRDMst.HasRows = False Then
            frmMain.cmdRA.Enabled = False '2009/12/03 変更
            '20170228
            If frmMain.cmdRA.BackColor <> System.Windows.Forms.Control.DefaultBackColor Then
                frmMain.cmdRA.BackColor = System.Windows.Forms.Control.DefaultBackColor
            End If
            If frmMain.flexSystem2.Row > 0 Then
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 13) = 0
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 12) = 0
            End If
            '20170228
        Else
            frmMain.cmdRA.Enabled = True
        End If
        gdbRDMst.Close()
        '＜４００５＞--------->START
        If intRotation = 1 Then
            ' With the rotation flag set, column 30 = 1 disables RA here and column 30 = 0
            ' disables SA below. For those two values at most one side can stay enabled, whatever
            ' tbl_fan_pq holds.
            If frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 30) = 1 Then
                frmMain.cmdRA.Enabled = False

                If frmMain.cmdRA.BackColor <> System.Windows.Forms.Control.DefaultBackColor Then
                    frmMain.cmdRA.BackColor = System.Windows.Forms.Control.DefaultBackColor
                End If


                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 13) = 0
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 12) = 0
            End If
        End If
        '＜４００５＞--------->End

        'ＳＡ表示
        gcmdMst.CommandText = "select * from tbl_fan_pq " & _
                                        "WHERE PN='" & Replace(strHinban, "'", "''") & "' AND SAEA='SA' Order by PN"
        gdbRDMst = gcmdMst.ExecuteReader
        ' Same handling as the EA query, but for SA, which clears columns 15 and 16.
        If gdbRDMst.HasRows = False Then
            frmMain.cmdSA.Enabled = False '2009/12/03 変更
            '20170228
            If frmMain.cmdSA.BackColor <> System.Windows.Forms.Control.DefaultBackColor Then
                frmMain.cmdSA.BackColor = System.Windows.Forms.Control.DefaultBackColor
            End If
            If frmMain.flexSystem2.Row > 0 Then
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 16) = 0
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 15) = 0

            End If
            '20170228
        Else
            frmMain.cmdSA.Enabled = True
        End If
        gdbRDMst.Close()

        '＜４００５＞--------->START
        If intRotation = 1 Then
            If frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 30) = 0 Then
                frmMain.cmdSA.Enabled = False

                If frmMain.cmdSA.BackColor <> System.Windows.Forms.Control.DefaultBackColor Then
                    frmMain.cmdSA.BackColor = System.Windows.Forms.Control.DefaultBackColor
                End If

                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 16) = 0
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 15) = 0
            End If
        End If
        '＜４００５＞--------->End

        ''2013/11/26 追加↓
        intData = CType(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 19), Short) ''選定されているファンのノッチ数
        intBuzai = CType(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 18), Short) ''材料のノッチ数

        ' Both counts at 0 means nothing has been chosen yet. The defaults from
        ' GetNotch_Calc_Setting are then written back into the row so later calls find them. For
        ' example, TeiS = 3 and Setting = 5 give column 18 = 3 and column 19 = 5.
        If intData = 0 And intBuzai = 0 Then

            intBuzai = SelectCalcNotch_TeiS
            intData = SelectCalcNotch_Setting

            '材料のノッチ数
            frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 19) = intData
            frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 18) = intBuzai

        End If
        ''2013/11/26 追加↑

        'ノッチのタグにノッチ数を格納
        frmMain.picPQ.Tag = intBuzai

        ' Cleared first so that SetNotch's entries replace the old labels instead of adding to
        ' them.
        frmMain.cboNotch.Items.Clear()

        'ノッチとノッチ用ボタンをセットアップ
        SetNotch(intData, frmMain.cboNotch)

        ' Each button takes its label from the combo. Only the button at i1 is highlighted and
        ' sets SelectNoti (1-based). If i1 is out of range, SelectNoti keeps its previous value.
        For i = 0 To frmMain.cboNotch.Items.Count - 1
            frmMain.cmdNoti(i).Text = frmMain.cboNotch.Items.Item(i).ToString
            frmMain.cmdNoti(i).Visible = True
            frmMain.cmdNoti(i).Enabled = True
            If i = i1 Then
                frmMain.cmdNoti(i).BackColor = System.Drawing.Color.LightSalmon
                SelectNoti = i + 1
            Else
                frmMain.cmdNoti(i).BackColor = System.Windows.Forms.Control.DefaultBackColor
            End If
        Next i

        ' A single notch with an empty label gets a fixed caption instead.
        If intBuzai = 1 And frmMain.cmdNoti(0).Text = "" Then
            frmMain.cmdNoti(0).Text = "強弱なし"
        End If

        '2018/09/19 追加〜
        For i = intBuzai To 15
            frmMain.cmdNoti(i).Visible = False
        Next i
        '2018/09/19 追加

        intNotch = 0
        intF = 0

        '使用可能ノッチ決定
        frmMain.lstNotchOnOff.Items.Clear() '2012/07/05 追加

        ' Column 2 system types in this list set intF to 1 for SetNotchOnOff. Any other value
        ' leaves it at 0.
        If frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "局所" Then intF = 1
        If frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "空調" Then intF = 1
        If frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "循環" Then intF = 1
        If frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "PAC" Then intF = 1
        If frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "*局所" Then intF = 1

        SetNotchOnOff(strMainPN, intF, frmMain.lstNotchOnOff)
        '2012/07/02 追加

        If frmMain.lstNotchOnOff.Items.Count > 0 Then

            ' Each visible button is disabled, then re-enabled only if its 1-based number is in
            ' the list. The inner loop stops at the first entry larger than the button number, so
            ' the list must be ascending. With entries "1","3", buttons 0 and 2 are enabled and
            ' button 1 stays disabled.
            For i = 0 To 15
                If frmMain.cmdNoti(i).Visible = False Then Exit For
                frmMain.cmdNoti(i).Enabled = False
                For j = 0 To frmMain.lstNotchOnOff.Items.Count - 1

                    strNotch = frmMain.lstNotchOnOff.Items.Item(j).ToString
                    intNotch = CIntSafty(strNotch) - 1 'ノッチ番号は１からもらえるので0始まりに直す
                    If intNotch > i Then Exit For ' ＯＫノッチリストにないノッチボタンは押せなくする
                    If intNotch = i Then
                        frmMain.cmdNoti(i).Enabled = True
                        Exit For
                    End If
                Next j
            Next i

            '空調排煙吐き
            If IsKityou_51New(intMotor) = 1 Then
                For i = 0 To 15
                    If frmMain.cmdNoti(i).Enabled = False Then
                        If frmMain.cmdNoti(i).Text = "." Then
                            frmMain.cmdNoti(i).Visible = False
                        End If
                    End If
                Next i
            End If
            '業務用エアコンの場合'2014/02/19 追加
            If IsGyoumu10(intMotor) = 1 Then
                For i = 0 To 15
                    If frmMain.cmdNoti(i).Enabled = False Then
                        If frmMain.cmdNoti(i).Text = "." Then
                            frmMain.cmdNoti(i).Visible = False
                        End If
                    End If
                Next i
            End If

        End If

        Dim sngIDATA() As Single
        Dim sngIDATA_D() As Single
        Dim sngDATA As Single
        Dim sngDATA_D As Single

        Dim AllInputPMaxLimit As Single
        '空調排煙の場合
        If IsKityou_51New(intMotor) = 1 Then

            ' Bounds 0 to 50, sized to match sngDATA in DisplayPQ.
            ReDim sngIDATA(50)
            ReDim sngIDATA_D(50)

            If SelectRASA = 0 Then
                i1 = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 14) - 1
            Else
                i1 = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 17) - 1
            End If

            ' No stored notch (0 in the column) falls back to the first notch.
            If i1 = -1 Then i1 = 0

            SetPQPoint(strHinban)

            intSelectNoti = i1 + 1
            GetPqPointSpline(intSelectNoti, L_W.Hz, SelectRASA, sngIDATA, sngIDATA_D, strHinban, sngDATA, sngDATA_D, 1)
            ' GetPqPointSpline returning two zeros is treated as "no curve data for this notch".
            ' Notches 1 to 16 are then scanned for the first one with data, which becomes the
            ' selection and is written to column 14 or 17 and to column 20.
            If (sngDATA = 0 And sngDATA_D = 0) Then
                Dim FindFlg As Short = 0
                For i = 0 To 15
                    GetPqPointSpline(i + 1, L_W.Hz, SelectRASA, sngIDATA, sngIDATA_D, strHinban, sngDATA, sngDATA_D, 1)
                    If (sngDATA = 0 And sngDATA_D = 0) Then
                    Else
                        i1 = i
                        SelectNoti = i + 1
                        FindFlg = 1
                        Exit For
                    End If
                Next i
                ' If no notch has data, intBuzai is set to 0, which hides the graph below.
                If FindFlg = 0 Then
                    intBuzai = 0
                Else
                    If SelectRASA = 0 Then
                        frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 14) = i1 + 1
                    Else
                        frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 17) = i1 + 1
                    End If
                    frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 20) = i1 + 1
                End If
            End If
        End If

        ' The graph is shown only when a notch count is present.
        If intBuzai = 0 Then
            frmMain.picPQ.Visible = False
        Else
            frmMain.picPQ.Visible = True
        End If

    End Sub

    '=========================================================================================
    '風量と静圧のQ-P点を求める
    '=========================================================================================
    Public Sub DisplayPQ(ByVal strHinban As String)
        ' Computes the PQ graph for the currently selected RA/SA side. It runs a duct-loss probe
        ' that can repeat once against the wall-cap limit, optionally replaces lblQ0/lblP1 with
        ' calcYuatu results, samples up to 21 airflow/loss points into gdblCalcZX/gdblCalcZY, and
        ' draws and re-selects the notch.
        Dim intSelectRASA As Short
        Dim sngDATA(50) As Single
        Dim sngDATA_D(50) As Single
        Dim sngQMax(6) As Single
        Dim intData As Short = 0
        Dim Hz60Flg As Short
        Dim sngPMax As Single
        Dim sngPMaxHikaku As Single
        Dim intMotor As Integer = 0
        Dim i As Short
        Dim sngPOverCount As Single
        Dim sngPOverLimit As Single
        Dim Hz60Ryuusu As Single

        Dim AllInputPMaxLimit As Single
        Dim AllInputPMaxLimit_Q As Single

        Dim strStaticP As String


        'RA/SAの選択
        intSelectRASA = SelectRASA

        ' These globals are reset on every call so values from a previous product cannot steer the
        ' retry test. gstrPQ_SQL is only filled again by SetPQPoint inside the loop.
        gstrPQ_SQL = ""
        gstrRASA = ""
        gsngPr1Max = 0
        gintWCRetry = 0
        gstrFilter1 = ""
        gstrFilter2 = ""

        ''2014/02/03 追加↓

        If SelectRASA = 1 Then
            gstrFilter1 = ""
            gstrFilter2 = ""
        End If
        ''2014/02/03 追加↑

        intMotor = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 29)

        'SelectRASA = 0(EA)の場合の再計算

        '''2014/01/29 追加↓

        Do

            ' The loop repeats only when all of these hold: SelectRASA is 0, gintWCRetry is 0,
            ' gstrPQ_SQL contains 'EAT after position 0, CalcDuct left gsngPr1Max > 0, the machine
            ' is not IsKityou_51New, and gsngPr1Max exceeds WC_EA_JYOUGEN. Every other path
            ' reaches Exit Do.
            SetPQPoint(strHinban)

            ' A zero value in lblQ0 sets gintCalcTei to 0; any other value sets it to 1.
            If (CSngSafty(frmMain.lblQ0.Text) = 0) Then '★ 20160516 戻り圧０の時は圧損は計算しない対応

                gintCalcTei = 0 ' 2016/05/31

            Else

                gintCalcTei = 1 ' 2016/05/31

            End If

            gintWC_Hantei = 0

            gsngPr1Max_52New = 0 '2013/02/18 追加

            If SelectRASA = 0 And gintWCRetry = 0 Then
                If gstrPQ_SQL.IndexOf("'EAT") > 0 Then

                    Dim sngYokou As Single = 0              ''幅
                    Dim sngTakasa As Single = 0             ''高さ

                    '2014/03/20 追加↓
                    Dim CalcData As Short
                    Dim strGrille As String

                    ' gintWC_Hantei is 1 only for the duration of this one CalcDuct probe and is
                    ' returned to 0 right after.
                    gintWC_Hantei = 1 ''現在のWC計算は2枚必要かどうか

                    CalcData = 0

                    ' This probe is run for its effect on gsngPr1Max. The width and height
                    ' variables start at 0.
                    CalcDuct(CalcData, strHinban, intSelectRASA, sngYokou, sngTakasa)

                    '2014/03/20 追加↓

                    If IsKityou_51New(intMotor) = 1 Then

                        ' Only IsKityou_51New machines keep the probe result in gsngPr1Max_52New;
                        ' the others get 0.
                        gsngPr1Max_52New = gsngPr1Max

                    Else

                        gsngPr1Max_52New = 0

                    End If

                    '2014/03/20 追加↑

                    gintWC_Hantei = 0

                    If gsngPr1Max > 0 Then

                        If IsKityou_51New(intMotor) <> 1 Then

                            Dim sngPr1Max As Single = 0

                            gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(GetMainPN(strHinban), "'", "''") & "'"
                            ' The last non-null WC_EA_JYOUGEN wins. With no rows, sngPr1Max stays
                            ' 0, so any positive gsngPr1Max forces the retry.
                            gdbRDMst = gcmdMst.ExecuteReader

                            If gdbRDMst.HasRows = False Then
                            Else
                                While gdbRDMst.Read
                                    If IsDBNull(gdbRDMst("WC_EA_JYOUGEN")) = False Then
                                        strStaticP = gdbRDMst("WC_EA_JYOUGEN")
                                        sngPr1Max = CSngSafty(strStaticP)
                                    End If
                                End While
                            End If

                            gdbRDMst.Close()

                            ' For example, gsngPr1Max = 120 against a limit of 100 sets
                            ' gintWCRetry and loops once more, while a limit of 150 ends the loop.
                            If gsngPr1Max > sngPr1Max Then
                                '最大値を越えている
                                gintWCRetry = 1
                            Else
                                Exit Do
                            End If

                        Else

                            Exit Do

                        End If

                    Else

                        Exit Do

                    End If

                Else

                    Exit Do

                End If

            Else

                Exit Do

            End If

        Loop

        '排煙吐きかどうかのフラグを取得
        If IsYuuatuSangyou(intMotor) >= 1 Then

            Dim intZairyou As Short
            Dim intYuuatu As Short

            Dim i_Zairyou As Short
            Dim i_Yuuatu As Short

            Dim intFindRow As Short
            Dim intRow As Short

            Dim sngStaticP As Single
            Dim sngQ As Single


            ' Column 7 holds the material notch key and column 8 the key for the Yuatu material
            ' table.
            intZairyou = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 7) '材料ノッチ
            intYuuatu = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 8) '排煙吐きノッチ

            i_Yuuatu = 0
            i_Zairyou = 0

            intFindRow = 0
            intRow = 0

            sngStaticP = 0
            sngQ = 0

            intFindRow = -1

            gstrYuatuBuzai0 = ""
            gstrYuatuBuzai1 = ""
            gstrYuatuBuzai2 = ""
            gstrYuatuBuzai3 = ""

            gintSelectNotchY = 0
            gintYuatuBuzaiGF = 0

            ''排煙吐きに対応しているのは
            ''発注書出力時、仕上代の表示時、見積書作成時
            ''排煙吐きの場合インチベントの音、インチベントの風量は別に取得 2013/09/24


            '材料のインデックスを取得
            i_Zairyou = frmMain.flexBuzai.FindRow(CStr(intZairyou), 1, 1, False, True, False)

            If i_Zairyou <> -1 Then

                ''2018/10/23 コメント追加 '材料一覧から該当のノッチ数でEまたはFの行を探す
                For intRow = i_Zairyou To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(intRow, 1) = intZairyou Then
                        If frmMain.flexBuzai.Item(intRow, 4) = "E" Or frmMain.flexBuzai.Item(intRow, 4) = "F" Then
                            intFindRow = intRow
                            Exit For
                        End If
                    End If
                Next intRow

            End If

            If intFindRow <> -1 Then
                gstrYuatuBuzai0 = Trim(frmMain.flexBuzai.Item(intFindRow, 3))
            End If

            '排煙吐きの材料を取得
            i_Yuuatu = frmMain.flexBuzaiYuatu.FindRow(CStr(intYuuatu), 1, 1, False, True, False)

            If i_Yuuatu = -1 Then
            Else

                ' Flags equal to 1 in columns 2, 4 and 6 select the names in columns 3, 5 and 7. A
                ' missing key leaves all three names empty.
                If frmMain.flexBuzaiYuatu.Item(i_Yuuatu, 2) = 1 Then
                    gstrYuatuBuzai1 = Trim(frmMain.flexBuzaiYuatu.Item(i_Yuuatu, 3))
                End If

                If frmMain.flexBuzaiYuatu.Item(i_Yuuatu, 4) = 1 Then
                    gstrYuatuBuzai2 = Trim(frmMain.flexBuzaiYuatu.Item(i_Yuuatu, 5))
                End If

                If frmMain.flexBuzaiYuatu.Item(i_Yuuatu, 6) = 1 Then
                    gstrYuatuBuzai3 = Trim(frmMain.flexBuzaiYuatu.Item(i_Yuuatu, 7))
                End If

                ''2014/02/05 追加↓

                If frmMain.flexBuzaiYuatu.Item(i_Yuuatu, 10) = 1 Then
                    gintYuatuBuzaiGF = 1
                Else
                    gintYuatuBuzaiGF = 0
                End If

                ''2014/02/05 追加↑

            End If

            'ROOFの場合インチベントの音レベルが変わるため' 2013/09/24

            gintRoofUnit = IsRoofUnit(GetKikiFlg_N(strHinban))

            ' Column 20 holds the 1-based selected notch that DisplayPrePQ may have corrected.
            gintSelectNotchY = CIntSafty(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 20)) '20180919

            ''戻り圧、風量の計算
            calcYuatu(strHinban, sngStaticP, sngQ)

            'PQ用の表にsngQとsngStaticPをセット

            frmMain.lblQ0.Text = CStr(sngStaticP)
            frmMain.lblP1.Text = CStr(sngQ)

        Else '排煙吐きでない場合’初期化

            ' Ordinary fans get all material globals cleared, so nothing from an earlier product
            ' carries over.
            gstrYuatuBuzai0 = ""
            gstrYuatuBuzai1 = ""
            gstrYuatuBuzai2 = ""
            gstrYuatuBuzai3 = ""

            gintSelectNotchY = 0
            gintYuatuBuzaiGF = 0

        End If

        Dim sJibanSeisei As String = frmMain.lblQ0.Text
        Dim sAccessory As String = frmMain.lblP1.Text

        Dim dblStartCalcQ As Single = 0
        Dim dblStartCalcT As Single = 0

        Dim intStartNotch As Short = 0
        Dim dblCalcQ As Single = 0
        Dim dblCalcT As Single = 0

        Dim intHz As Short

        intHz = L_W.Hz

        ' Notch 1 supplies the airflow and loss limits. If it has no data, notches 2 through
        ' column 20 are tried until one does. If none has data, both limits stay 0.
        GetPqPointSpline(1, intHz, intSelectRASA, sngDATA, sngDATA_D, strHinban, dblStartCalcQ, dblStartCalcT, 1)

        If dblStartCalcQ = 0 And dblStartCalcT = 0 Then

            Dim intEndNotch As Short = CIntSafty(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 20))
            Dim intNotchNo As Short = 0

            For intNotchNo = 2 To intEndNotch
                GetPqPointSpline(intNotchNo, intHz, intSelectRASA, sngDATA, sngDATA_D, strHinban, dblStartCalcQ, dblStartCalcT, 1)
                If dblStartCalcQ = 0 And dblStartCalcT = 0 Then
                Else
                    Exit For
                End If
            Next intNotchNo

        End If

        '＜配列（０初期化）＞
        For i = 0 To 500

            ' The whole 0..500 range is cleared, although at most indexes 0..20 are filled below.
            ' This leaves no stale points beyond the last one stored.
            gdblCalcZX(i) = 0
            gdblCalcZY(i) = 0

        Next i

        ' The point table is built only for machines outside the IsYuuatuSangyou case.
        If IsYuuatuSangyou(intMotor) < 1 Then

            Dim wdblStartCalcQ As Single
            Dim wdblStartCalcT As Single

            '40刻みから20刻みへ変更20160210
            wdblStartCalcQ = dblStartCalcQ / 20

            ' Despite its name, this variable holds the previous point's airflow, and each new
            ' point adds one step to it.
            wdblStartCalcT = 0

            For i = 0 To 20

                If i = 0 Then

                    '戻り圧０
                    dblCalcQ = sngDATA(i)

                Else

                    dblCalcQ = wdblStartCalcT + wdblStartCalcQ '風量計算

                    ' Capping keeps the last point exactly at the limit. For example, 390 + 20
                    ' becomes 400.
                    If dblCalcQ > dblStartCalcQ Then
                        dblCalcQ = dblStartCalcQ
                    End If

                End If

                ''2014/02/17 追加↓

                Call CalcDuct(0, strHinban, intSelectRASA, dblCalcQ, dblCalcT)

                ''2014/02/17 追加↑

                '中間の戻り圧０を高くしない対応/圧損の大きさで比較するのに戻り圧０の大きさを比較すると誤る対策
                If dblCalcQ = 0 Then

                    ' At zero airflow a positive loss is forced to 0. When gintGFFlg is 1, the
                    ' computed value is kept as is, since it can be negative.
                    If gintGFFlg = 1 Then '震度対応の場合の戻り圧０はマイナスのこともある。

                    ElseIf dblCalcT > 0 Then

                        dblCalcT = 0

                    End If

                End If

                'dblCalcT:計算圧損
                'dblCalcQ:計算風量
                'dblStartCalcQ パラメータ:風量上限
                'dblStartCalcT パラメータ:圧損上限

                ''2013/02/19 追加↓
                If dblCalcT > dblStartCalcT Then
                    Exit For
                End If

                If dblCalcQ > dblStartCalcQ Then
                    Exit For
                End If

                gdblCalcZX(i) = dblCalcQ
                gdblCalcZY(i) = dblCalcT

                ' Stored so the next iteration steps from this airflow.
                wdblStartCalcT = dblCalcQ

            Next i

        End If

        Dim strWork As String
        Dim intWork As Short
        intWork = 1

        strWork = Trim(strHinban)

        ' lblQ0 and lblP1 carry either the SetPQPoint values or, for IsYuuatuSangyou machines, the
        ' calcYuatu results.
        DisplayPQPipeSpline(intWork, strWork, intSelectRASA, CSngSafty(frmMain.lblQ0.Text), CSngSafty(frmMain.lblP1.Text))

        ' SelectNoti must be at least 1 because the handler is given cmdNoti(SelectNoti - 1).
        If SelectNoti = 0 Then SelectNoti = 1
        frmMain.cmdNoti_Click(frmMain.cmdNoti(SelectNoti - 1), New System.EventArgs())

    End Sub


End Module
