' Handles leaving the planning page. ProcessPageOutPlanning records a plan-group change, reruns
' the duct length and data updates, copies a group note into tblBukken when the group changed,
' rebuilds flexSystem2 from flexSystem when it is empty, and stores the RA/SA option.
' ProcessPageOutPlanningAll gathers the fit checks of flexDuctC, the area data and the local
' rooms, letting the user stop at each failure. It then prunes tblBuzaiK against flexSystem2, runs
' the estimate dialog and resets tblPhase flags from which tables hold rows. Both work on L_W, the
' gcmd command and the flexSystem2 grid, and both return False whenever they stop early.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when the phase-10 notch check reports a count above zero; otherwise it
    ''' runs to the end and returns True.
    ''' </summary>
    Public Function ProcessPageOutPlanning() As Boolean
        ProcessPageOutPlanning = False

        '2010/01/23
        If L_W.PhaseNo = 10 Then
            Dim G03 As Short
            G03 = 0
            G03 = chkGyoumu10_NotchHL()

            'G03=1の時は振分処理に進まず抜ける。
            If G03 > 0 Then
                Exit Function
            End If
        End If

        Dim I_CHK As Short, L_CHK As Short
        ' L_CHK marks a plan group whose note must be reloaded. With no previous group (0), only a
        ' group other than 1 counts; otherwise any change counts. Example: previous 0 and group 1
        ' gives 0; previous 0 and group 3 gives 1; previous 2 and group 1 gives 1 and sets PlanFlg
        ' to "chg".
        L_CHK = 0
        If L_W.PlanGroupNoPre = 0 Then
            If L_W.PlanGroupNo = 1 Then
                L_CHK = 0
            Else
                I_CHK = 1
                L_CHK = 1
            End If

        Else
            If L_W.PlanGroupNoPre <> L_W.PlanGroupNo Then
                L_W.PlanFlg = "chg"
                I_CHK = 1
                L_CHK = 1
            End If
        End If
        '2015/09/07 ﾀﾞｸﾄ範囲の一括設定】で 吸　排＆供排に設定したのに、    
        '      ｢ｼｽﾃﾑ定義」で 供排設定にすると、再計算されない  MOD START
        If L_W.PlanGroupNo > 1 Or (L_W.PlanGroupNo = 1 And L_W.PlanGroupNoPre > 1) Then
            '2015/09/07 ﾀﾞｸﾄ範囲の一括設定】で 吸　排＆供排に設定したのに、    
            '      ｢ｼｽﾃﾑ定義」で 供排設定にすると、再計算されない MOD End

            Call SetSankouOutLocal()
        End If

        ' The previous group is stored only after both checks above have read it; storing it
        ' earlier would make every comparison see no change.
        L_W.PlanGroupNoPre = L_W.PlanGroupNo
        ' The ducts' lengths and bends as the drawing gives them (kept where entered by hand), as the detail's entry takes them.
        DuctLen_2()
        UpdateData()

        '-----------------------------------------------------------------------------
        '   流用するため、室と機器構成情報更新時に機器構成部分を再作成しているが、システムのみ除去されてため、更新する。
        '-----------------------------------------------------------------------------
        If L_CHK = 1 Then
            Dim strFileName As String
            strFileName = ""
            ' The group-1 note comes from the PES master and any other group's from the SP master.
            ' Only the first row by RecNo is read, and a blank or missing note leaves tblBukken as
            ' it is.
            If L_W.PlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If
            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
            Do Until gdbRDMstHinAuto.Read = False
                strFileName = Trim(gdbRDMstHinAuto("KenzaiNote").ToString)
                Exit Do
            Loop
            gdbRDMstHinAuto.Close()
            If Trim(strFileName) <> "" Then
                ' Errors in this update are ignored, so a failed write does not stop the page from
                ' being left.
                On Error Resume Next
                gcmd.CommandText = "UPDATE tblBukken set KenzaiNote=?"
                gcmd.Parameters.Clear()
                gcmd.Parameters.AddWithValue("@KenzaiNote", strFileName)
                gcmd.ExecuteNonQuery()
                gcmd.Parameters.Clear()
                On Error GoTo 0
            End If
        End If

        ' The grid is filled only when it holds just its header row. Otherwise its existing rows
        ' are kept.
        ' From the plan (phase 9) a detail's copy (換気計算詳細) is given up, as at a phase-9 start: the list is taken again
        ' from the units then on the plan.
        If L_W.PhaseNo = 9 Then flexSystem2.Rows.Count = 1
        If flexSystem2.Rows.Count = 1 Then

            Dim M As Short
            Dim N As Short
            M = 0
            N = 0

            Call SetBunpai(flexDev)

            ' The column count follows flexSystem so the copy below covers every column; row 0,
            ' the header, is not copied.
            flexSystem2.Cols.Count = flexSystem.Cols.Count '2015/03/09 ﾀﾞｸﾄ範囲一括設定追加のため、列数の設定方法変更

            flexSystem2.Rows.Count = flexSystem.Rows.Count
            For M = 1 To flexSystem.Rows.Count - 1
                For N = 0 To flexSystem.Cols.Count - 1
                    flexSystem2(M, N) = flexSystem(M, N)
                Next N

                '局所
                If flexSystem2(M, 2) = "*局所" Then
                    ' Every row whose column 2 reads "*局所" has its whole span drawn in magenta
                    ' through a style named Magenta.
                    Dim s As CellStyle = flexSystem2.Styles.Add("Magenta")
                    s.ForeColor = Color.Magenta
                    Dim r As CellRange = flexSystem2.GetCellRange(M, 0, M, flexSystem2.Cols.Count - 1)
                    r.Style = s
                End If

            Next
        End If

        ' This runs whether or not the grid was rebuilt, so kept rows are passed too.
        UpdateHinbanK(flexSystem2)

        Dim iRASA As Short
        ' DuctRASA stores 0 when optRASA_0 is checked and 1 otherwise; the same option picks
        ' MAX_a_SA or MAX_a_RA in ProcessPageOutPlanningAll.
        If optRASA_0.Checked = True Then
            iRASA = 0
        Else
            iRASA = 1
        End If
        On Error Resume Next
        gcmd.CommandText = "UPDATE tblBukken set DuctRASA=" & iRASA
        gcmd.ExecuteNonQuery()
        On Error GoTo 0

        ProcessPageOutPlanning = True

    End Function
    ''' <summary>
    ''' Returns True only after every check is accepted and the phase flags are written. Cancel at a
    ''' prompt or a declined max-count dialog returns False before the judge flags reach tblBukken;
    ''' the redisplay path outside phase 11 returns False after writing them.
    ''' </summary>
    Public Function ProcessPageOutPlanningAll() As Boolean

        ' Boolean.Parse receives False in its string form, so the result starts as False.
        ProcessPageOutPlanningAll = Boolean.Parse(False)

        ' In phase 11, the current column of flexDuctB is moved off 10 and that of flexDuctC off 6
        ' before the grids are read.
        If L_W.PhaseNo = 11 Then
            If flexDuctB.Col = 10 Then
                flexDuctB.Col = 4
            End If
            If flexDuctC.Col = 6 Then
                flexDuctC.Col = 3
            End If
        End If

        Dim L_Chk As Short '2009/12/04 
        Dim K_Chk As Short, J_Sw As Short, J_SwFan As Short, I_Chk As Short, G_Chk As Short
        ' J_Sw collects per-unit and air-change failures, G_Chk per-unit and airflow failures, and
        ' J_SwFan the local-ventilation failure; these become the three judge flags in tblBukken.
        J_Sw = 0
        ' Rows start at 2, so flexDuctC's first two rows are headers. Each failing row shows its
        ' own prompt, and Cancel on any of them returns False.
        For I_Chk = 2 To flexDuctC.Rows.Count - 1
            If flexDuctC(I_Chk, 7) = "不適合" Then
                J_Sw = 1
                G_Chk = 1
                If MsgBox("個別の判定が不適合です。" & vbCrLf & "　ご確認下さい。(個別)", MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, "ﾃﾞｰﾀ登録") = MsgBoxResult.Cancel Then
                    Exit Function
                End If
            End If
        Next

        ' Areas are numbered from 1 in the messages and stored from 0 in Area_Data, so area K is
        ' Area_Data(K - 1).
        For K_Chk = 1 To gintMaxAreaNo
            If Area_Data(K_Chk - 1).Kekka_Kaisu = 1 Then
                J_Sw = 1
                If MsgBox("換気回数が不適合です。" & vbCrLf & "　ご確認下さい。(共用" & K_Chk & ")", MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, "ﾃﾞｰﾀ登録") = MsgBoxResult.Cancel Then
                    Exit Function
                End If
            End If
        Next

        For K_Chk = 1 To gintMaxAreaNo
            If Area_Data(K_Chk - 1).Kekka_Kanki = 1 Then
                G_Chk = 1
                If MsgBox("風量が不適合です。" & vbCrLf & "　ご確認下さい。(共用" & K_Chk & ")", MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, "ﾃﾞｰﾀ登録") = MsgBoxResult.Cancel Then
                    Exit Function
                End If
            End If
        Next

        J_SwFan = 0

        ' With only a header row in flexRoomK, the local check is skipped and J_SwFan stays 0.
        ' Otherwise the judge column is recalculated first, and a single prompt covers all failing
        ' rooms.
        If flexRoomK.Rows.Count = 1 Then
        Else
            Call Local_LocalLkiki(flexLocalKiki)
            Call CalcLocalHantei(flexLocalKiki, flexRoomK)

            Dim iRow As Short
            Dim iSW As Short
            Dim dblSW As Double

            iRow = 0
            iSW = 0

            For iRow = 1 To flexRoomK.Rows.Count - 1
                dblSW = CIntSafty(flexRoomK(iRow, flexRoomKIndex.Judge_Sw))

                If dblSW = 1 Then
                    iSW = 1
                    Exit For
                End If
            Next

            If iSW = 1 Then
                J_SwFan = 1
                If MsgBox("局所換気判定で不適合の部屋があります。" & vbCrLf & "　ご確認下さい。", MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, "ﾃﾞｰﾀ登録") = MsgBoxResult.Cancel Then
                    Exit Function
                End If
            End If
        End If

        Dim L As Short, I As Short
        Dim N As Decimal
        ' K_Area holds one flag per area, at indexes 0 to 5.
        Dim K_Area(5) As Short
        Dim P As Short
        Dim R As String
        Dim iMaxKiki_Sw As Short
        Dim F As Short

        iMaxKiki_Sw = 1
        N = 0
        Dim F_MITU_SW As Boolean

        If optRASA_0.Checked = True Then
            iMaxKiki_Sw = 0
        Else
            iMaxKiki_Sw = 1
        End If

        For I = 0 To 5
            K_Area(I) = 0
        Next

        '参照は過去のAutoを禁止とする。
        gcmdMst.CommandText = "select * from MstHinS20"
        ' Only the first row of MstHinS20 is used; if the table has no rows, N stays 0.
        gdbRDMst = gcmdMst.ExecuteReader()

        Do Until gdbRDMst.Read = False

            Select Case iMaxKiki_Sw
                Case 0
                    N = CDecSafty(gdbRDMst("MAX_a_SA"))
                Case 1
                    N = CDecSafty(gdbRDMst("MAX_a_RA"))
            End Select
            Exit Do
        Loop
        gdbRDMst.Close()

        ' An area is flagged when its KankiCnt is not below the limit N. Example: N = 4 and counts
        ' 3, 5 and 4 give flags 0, 1 and 1, and R = "共用2、共用3".
        For L = 1 To gintMaxAreaNo
            If Area_Data(L - 1).KankiCnt < N Then
                K_Area(L - 1) = 0
            Else
                K_Area(L - 1) = 1
            End If
        Next

        P = 0
        R = ""
        For L = 1 To gintMaxAreaNo
            If K_Area(L - 1) = 1 Then
                P = 1
                If R <> "" Then
                    R = R & "、"
                End If
                R = R & "共用" & L

            End If
        Next

        If P = 1 Then
            F = 0
            diaMaxCntSkip.msngMAX_a = N
            ' With a single area, no area list is passed to the dialog.
            If gintMaxAreaNo = 1 Then
                diaMaxCntSkip.mstrNGArea = "" '2011/08/03 showdialogの値を使用するように変更
            Else
                diaMaxCntSkip.mstrNGArea = R
            End If
            If diaMaxCntSkip.ShowDialog() = Windows.Forms.DialogResult.Cancel Then

                F = 1
            Else

                ' Leaving the dialog by anything but Cancel still stops here unless it set
                ' mintCntSkip_OK to 2.
                If diaMaxCntSkip.mintCntSkip_OK <> 2 Then
                    F = 1
                Else
                    F = 0
                End If
            End If
            diaMaxCntSkip.Dispose()
            If F = 1 Then
                Exit Function
            End If
        End If

        ' The three flags are written only after the user has accepted every prompt; errors here
        ' are ignored.
        On Error Resume Next
        gcmd.CommandText = "UPDATE tblBukken set Judge_Sw=" & J_Sw & " , Judge_SwQ=" & G_Chk & " , Judge_SwLocal=" & J_SwFan
        gcmd.ExecuteNonQuery()
        On Error GoTo 0

        '2009/12/04 見積再表示の場合だけ表示するように変更
        L_Chk = 0
        Dim msg As String
        msg = ""
        ' With mintMituDispSw = 1, phase 11 asks whether to redo the estimate, with No as the
        ' default, and No skips it. Any other phase shows a notice, clicks tlsMenuBtn53 and
        ' returns False, so nothing after this runs.
        If mintMituDispSw = 1 Then

            If L_W.PhaseNo = 11 Then
                msg = "プランの内容が変更されている可能性があります。" & vbCrLf & _
             "　見積書の内容を更新するため" & vbCrLf & _
             "　［品番取得＆ダクト品番設定］の処理を行ないますか？"
                If MsgBox(msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "見積内容更新") = MsgBoxResult.No Then
                    L_Chk = 1
                End If
            Else
                msg = "プランの内容が変更されている可能性があります。" & vbCrLf & _
             "　" & vbCrLf & _
                "　換気判定画面に移動します。"
                MsgBox(msg, MsgBoxStyle.Information, "内容更新")
                Call tlsMenuBtn53.PerformClick()
                Return False
            End If
        End If


        If L_Chk = 1 Then

        Else
            ' This starts with room for 201 room IDs and grows in the read loop as needed.
            Dim M_Cnt() As Short
            ReDim M_Cnt(200)

            Dim HH_Cnt As Short
            Dim I_Cnt As Short
            Dim J_Cnt As Short

            J_Cnt = 0
            HH_Cnt = 0

            For I_Cnt = 0 To 199
                M_Cnt(I_Cnt) = 0
            Next
            ' Room IDs of 300 and above are never collected, so their Syu 101/102 rows are never
            ' deleted here.
            gcmd.CommandText = "SELECT * FROM tblBuzaiK WHERE Syu=101 or Syu=102 ORDER BY RoomID"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = 0 Then
            Else
                Do Until gdbRD.Read = False
                    If CIntSafty(gdbRD("RoomID").ToString) < 300 Then
                        ' When the array is full it grows to twice the count: at J_Cnt = 201 the
                        ' upper bound of 200 is passed, and the array is resized to an upper bound
                        ' of 402.
                        If J_Cnt > UBound(M_Cnt) Then
                            ReDim Preserve M_Cnt(J_Cnt * 2)
                        End If
                        M_Cnt(J_Cnt) = CIntSafty(gdbRD("RoomID").ToString)
                        J_Cnt = J_Cnt + 1
                    End If
                Loop
            End If
            gdbRD.Close()

            For I_Cnt = 0 To J_Cnt - 1
                If M_Cnt(I_Cnt) > 0 Then
                    ' Searches column 8 of flexSystem2 from row 1 for a whole, case-insensitive
                    ' match without wrapping. A room no longer in the grid has its Syu 101/102
                    ' parts deleted; a room ID read twice is deleted again with no further rows
                    ' affected.
                    HH_Cnt = flexSystem2.FindRow(CStr(M_Cnt(I_Cnt)), 1, 8, False, True, False)
                    If HH_Cnt = -1 Then
                        gcmd.CommandText = "DELETE * from tblBuzaiK WHERE (Syu=101 OR Syu=102) AND RoomID=" & M_Cnt(I_Cnt)
                        gcmd.ExecuteNonQuery()
                    End If
                End If
            Next

            Dim C_Cnt As Short
            C_Cnt = 0
            ' The hand-entered counts are taken before the estimate dialog so they can be compared
            ' after it.
            C_Cnt = IsHandInData() 'ADD 2007.11.16

            Dim N_Cnt As Short
            Dim O_Cnt As Short
            Dim P_Cnt As Short

            O_Cnt = 0
            P_Cnt = 0

            O_Cnt = IsHandInDataNon() 'ADD 2011/08/03 手入力見積不要部材対応

            Call SetReadRevision(0) '2016/01/15 リビジョン

            Call OpenAutoPESDB() '2007/02/14追加
            Call OpenAutoSPDB() 'ADD 2007/02/14追加  MERGE 2007/05/28

            ' After a revision update, the user sets the revision and both Auto databases are
            ' opened again.
            If gintRevision_flg = 1 Then    '2016/01/15 アップデートされた場合のみ
                frmRevisionSet.ShowDialog(Me)
                frmRevisionSet.Dispose()
                Call OpenAutoPESDB()
                Call OpenAutoSPDB()
            End If

            mintDuctCalcSw = 1 'ADD 2011/08/03 ダクト集計の時に、ダクト集計視現時系列表作成をスキップするために追加
            Call Get_HyousiData(0)
            mintDuctCalcSw = 0 'ADD 2011/08/03
            frmDuctMitu.mintHandIndata = C_Cnt 'ADD 2007.11.16
            F_MITU_SW = frmDuctMitu.ShowDialog(Me)
            frmDuctMitu = Nothing
            N_Cnt = 0
            N_Cnt = IsHandInData() 'ADD 2007.11.16
            P_Cnt = IsHandInDataNon() 'ADD 2011/08/03 手入力見積不要部材対応
            ' If hand-entered parts set not to print existed before the dialog and none exist
            ' after it, the user is asked to set them again.
            If O_Cnt = 1 And P_Cnt = 0 Then
                Call MsgBox("「見積明細編集」で 印字「無」に設定した" & vbCrLf _
                            & " 部材を、再度設定しなおしてください。", MsgBoxStyle.Information, "見積明細確認")
            End If
        End If

        If L_W.PhaseNo = 11 Then
            SetPQCalcData()
        End If

        ' tblPhase is then adjusted by which of three tables hold rows; each table is checked only
        ' for having any row at all.
        gcmd.CommandText = "Update tblPhase SET mcintPhasePlanning = 1"
        gcmd.ExecuteNonQuery()

        Dim oZukeiD As Short
        Dim oDevD As Short
        Dim oHinbanK As Short

        oZukeiD = 0
        oDevD = 0
        oHinbanK = 0

        gcmd.CommandText = "select * from tblZukeiD"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = 0 Then
        Else
            oZukeiD = 1
        End If
        gdbRD.Close()

        gcmd.CommandText = "select * from tblDevD"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = 0 Then
        Else
            oDevD = 1
        End If
        gdbRD.Close()

        gcmd.CommandText = "select * from tblHinbanK"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = 0 Then
        Else
            oHinbanK = 1
        End If
        gdbRD.Close()

        ' Without tblZukeiD rows, each later phase whose flag is 1 is marked 8. A tblHinbanK row
        ' later sets the print phase back to 1, so with no tblZukeiD rows and some tblHinbanK
        ' rows, mcintPhasePrint ends as 1 even when flag 14 is set.
        If oZukeiD = 1 Then
            gcmd.CommandText = "Update tblPhase SET mcintPhasePlanning = 1"
            gcmd.ExecuteNonQuery()
        Else
            If gtblPhaseFlg(9) = 1 Then
                gcmd.CommandText = "Update tblPhase SET mcintPhasePlanning = 8"
                gcmd.ExecuteNonQuery()
            End If
            If gtblPhaseFlg(12) = 1 Then
                gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit1 = 8"
                gcmd.ExecuteNonQuery()
            End If
            If gtblPhaseFlg(13) = 1 Then
                gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = 8"
                gcmd.ExecuteNonQuery()
            End If
            If gtblPhaseFlg(14) = 1 Then
                gcmd.CommandText = "Update tblPhase SET mcintPhasePrint = 8"
                gcmd.ExecuteNonQuery()
            End If
        End If
        If oDevD = 1 Then
            gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuctSpec = 1"
            gcmd.ExecuteNonQuery()
        End If
        If oHinbanK = 1 Then
            gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuctSpec = 1"
            gcmd.ExecuteNonQuery()
            gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuct = 1"
            gcmd.ExecuteNonQuery()
            gcmd.CommandText = "Update tblPhase SET mcintPhasePrint = 1"
            gcmd.ExecuteNonQuery()
        Else
            If gtblPhaseFlg(12) = 1 Then
                gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit1 = 8"
                gcmd.ExecuteNonQuery()
            End If
            If gtblPhaseFlg(13) = 1 Then
                gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = 8"
                gcmd.ExecuteNonQuery()
            End If
        End If

        'RevF START
        If gintHanreiLabel_Chk = 1 Then
            Dim iyyy As Integer
            Dim yyy As Integer
            Dim HontID As Integer
            Dim SelNotch As Integer
            Dim FLen As Integer
            Dim SyohinName As String
            Dim HontID_OK As Integer
            Dim SelNotch_OK As Integer
            Dim zF As Integer
            Dim msg1 As String

            iyyy = 0
            yyy = 0
            HontID = 0
            SelNotch = 0
            zF = 0
            HontID_OK = 0
            SelNotch_OK = 0

            SyohinName = ""
            FLen = 0
            FLen = 0
            msg1 = ""

            ' Each flexSystem2 unit is matched to the first flexSystemOrg row with the same
            ' HontID. A missing match, a different name in column 1 or a different SelectNotch
            ' marks a change.
            For yyy = 1 To flexSystem2.Rows.Count - 1
                HontID = CIntSafty(flexSystem2(yyy, basSetDuctA.HontaiIndex.HontID))
                HontID_OK = HontID
                SyohinName = Trim(flexSystem2(yyy, 1))
                SelNotch = CIntSafty(flexSystem2(yyy, basSetDuctA.HontaiIndex.SelectNotch))
                SelNotch_OK = SelNotch
                zF = 0

                For iyyy = 1 To flexSystemOrg.Rows.Count - 1
                    HontID = CIntSafty(flexSystemOrg(iyyy, basSetDuctA.HontaiIndex.HontID))
                    If HontID = HontID_OK Then
                        If Trim(flexSystemOrg(iyyy, 1)) <> SyohinName Then
                            FLen = 1
                        End If
                        SelNotch = CIntSafty(flexSystemOrg(iyyy, basSetDuctA.HontaiIndex.SelectNotch))
                        If SelNotch <> SelNotch_OK Then
                            FLen = 1
                        End If
                        zF = 1
                        Exit For
                    End If
                Next
                If zF = 0 Then
                    FLen = 1
                End If
                If FLen = 1 Then
                    Exit For
                End If
            Next

            ' The reverse pass catches units removed from flexSystem2. Example: HontIDs 3 and 5 in
            ' flexSystem2 against 3, 5 and 7 in flexSystemOrg pass the first loop if names and
            ' notches match, but 7 is not found here, so FLen becomes 1.
            For iyyy = 1 To flexSystemOrg.Rows.Count - 1
                HontID = CIntSafty(flexSystemOrg(iyyy, basSetDuctA.HontaiIndex.HontID))
                HontID_OK = HontID
                zF = 0
                For yyy = 1 To flexSystem2.Rows.Count - 1
                    HontID = CIntSafty(flexSystem2(yyy, basSetDuctA.HontaiIndex.HontID))
                    If HontID = HontID_OK Then
                        zF = 1
                        Exit For
                    End If
                Next
                If zF = 0 Then
                    FLen = 1
                End If
                If FLen = 1 Then
                    Exit For
                End If
            Next
            If FLen = 1 Then
                msg1 = ""
                msg1 = "機器の情報が変更されています。" & vbCrLf & _
                "　（品番の追加、変更、削除 または 風量設定の変更あり）" & vbCrLf & vbCrLf & _
                "申請用/客先用プラン図の凡例ラベルを削除します。"
                MsgBox(msg1, MsgBoxStyle.Information, "凡例ラベル削除の確認")
                ' Only legend rows of drawing types 1 and 2 with GroopNo from 1 to 399 are
                ' deleted; other tblZukei rows stay.
                gcmd.CommandText = "DELETE * from tblZukei WHERE (ZumenType=1 OR ZumenType=2) AND (GroopNo>0 and GroopNo<400)"
                gcmd.ExecuteNonQuery()
                MsgBox("凡例ラベルが削除されました。" & vbCrLf & _
                       "申請用/客先用プラン図画面で 凡例ラベルを作成してください。", MsgBoxStyle.Information, "凡例ラベル削除の確認")
            End If
        End If
        'RevF END

        Return True

    End Function
End Class
