' Loads PAC component and configuration records from the master database into C1FlexGrid grids,
' then derives set prices and the PAC configuration of a selected part. The machine type in
' gintKisyuNo picks the table: 41 uses the _20 tables, 51 the _30 tables, and any other value
' leaves the result empty. Queries share the global gcmdMst command and gdbRDMst reader, so each
' routine closes the reader and clears parameters before another can reuse them. Get_PacTanka_Set
' calls Get_PacTanka_Gaiki, which fills a grid through Get_Kousei and then totals price times
' quantity. Get_KouseiPAC_Data reads frmMain grids and writes only to the shared PAC_Kousei
' structure.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Math

Module basPAC_DATA

    ''' <summary>
    ''' Column positions for the component grid. getPACBuzai_Ini sets only three columns, and by its
    ''' code SyuCode holds the component part number and SyuName the quantity.
    ''' </summary>
    Public Enum flexBuzai_Index
        No = 0
        SyuCode = 1
        SyuName = 2
        SelectSw = 3
        Bu_Hinban = 4
        Keisiki = 5
        Bu_Num = 6
        Tanka = 7
        Bu_Flg = 8
        SyuCode2 = 9
        TosouChk = 10
        TosouCode = 11
        BuzaiLog_Flg = 12
        Seisan_Sw = 13
    End Enum

    ''' <summary>
    ''' Fills objTarget with the flagged components of one part number, one row per record after the
    ''' header row, and returns how many rows it added. Returns 0 for an unknown machine type or
    ''' when nothing matches.
    ''' </summary>
    Public Function getPACBuzai_Ini(ByVal strHinban As String, ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Int16

        Dim i As Int16 = 0
        Dim k As Int16 = 0
        Dim intWk2 As Int16 = 0
        Dim intGrRow As Int16 = 0

        getPACBuzai_Ini = 0
        With objTarget
            ' The grid is cleared before the machine type is checked, so an unknown type or an
            ' empty result still leaves only the header row.
            .Rows.Count = 1
            .Cols.Count = 3
        End With

        Select Case gintKisyuNo
            Case 41
                gcmdMst.CommandText = "select * from tbl_Buzai_20 WHERE Hinban = ? AND Bu_Flg=1 ORDER BY Hinban,SyuCode,SyuCode2,Bu_Hinban"

            Case 51
                gcmdMst.CommandText = "select * from tbl_Buzai_30 WHERE Hinban = ? AND Bu_Flg=1 ORDER BY Hinban,SyuCode,SyuCode2,Bu_Hinban"

            Case Else
                getPACBuzai_Ini = 0
                Exit Function
        End Select
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        gdbRDMst = gcmdMst.ExecuteReader()

        '該当データなし
        If gdbRDMst.HasRows = False Then
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()
            getPACBuzai_Ini = 0
            Exit Function
        End If

        Do While gdbRDMst.Read
            If gintKisyuNo = 51 Then '３１は２００以外の個別型式は表示対象外
                ' Skipped rows add no grid row and do not advance i, so the numbering in column 0
                ' and the returned count cover only the rows that are shown.
                If Trim(gdbRDMst("SyuCode2").ToString) <> "" Then
                    Continue Do
                End If
            End If

            With objTarget
                .Rows.Count += 1
                intWk2 = objTarget.Rows.Count - 1
                i = i + 1
                objTarget.Item(intWk2, flexBuzai_Index.No) = i
                objTarget.Item(intWk2, flexBuzai_Index.SyuCode) = gdbRDMst("Bu_Hinban").ToString
                ' A missing or zero quantity is shown as 1, so for example Bu_Num 0 gives 1 and
                ' Bu_Num 4 stays 4.
                intGrRow = CIntSafty(gdbRDMst("Bu_Num").ToString)
                If intGrRow = 0 Then intGrRow = 1
                objTarget.Item(intWk2, flexBuzai_Index.SyuName) = intGrRow
            End With
        Loop
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()

        getPACBuzai_Ini = i
    End Function

    ''' <summary>
    '''  部材品番名称取得
    ''' </summary>
    ''' <param name="strTableName">    テーブル名</param>
    ''' <param name="strSyu">    種類</param>
    ''' <param name="strCode">    規格・品番</param>
    ''' <returns>部材品番・名称</returns>
    Public Function GetBuzaiCode_Name(ByRef strTableName As String, ByRef strSyu As String, ByRef strCode As String) As String

        ' Stays empty when no record matches, so the caller then gets an empty name.
        Dim strBuzaiName As String = ""

        '部材マスターオープン
        Call OpenMstDB()

        Dim objMdCmd As New OleDbCommand
        Dim objMdRd As OleDbDataReader

        objMdCmd.Connection = gcnMstDatabase
        ' The table name is joined into the SQL text, while the two codes go in as parameters, and
        ' appending "" turns a Nothing argument into an empty string.
        objMdCmd.CommandText = "select * from " & strTableName & " WHERE Code1=? AND Code3=? ORDER BY RecNo"
        objMdCmd.Parameters.AddWithValue("@Code1", strSyu & "")
        objMdCmd.Parameters.AddWithValue("@Code3", strCode & "")
        objMdRd = objMdCmd.ExecuteReader()

        Do While objMdRd.Read

            ' Each row overwrites the name, and the loop stops at the first row whose trimmed
            ' Code3 equals strCode exactly. If no row compares equal, the name of the last row
            ' read by RecNo order is returned.
            strBuzaiName = Trim(objMdRd("Name"))

            '***1類似品等の時にも大事
            If Trim(objMdRd("Code3")) = strCode Then
                Exit Do
            End If

        Loop

        objMdRd.Close()


        GetBuzaiCode_Name = strBuzaiName

    End Function
    ''' <summary>
    ''' Rebuilds objTarget with the configuration of a part number: column 0 category, 1
    ''' configuration code, 2 name, 3 unit price, 4 quantity. intGaikiFlg filters the variant rows,
    ''' and intMode 1 splits indoor and outdoor units into one row per unit.
    ''' </summary>
    Public Sub Get_Kousei(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid, ByRef strHinban As String, ByRef intGaikiFlg As Int16, ByVal intMode As Int16)

        Dim i As Int16 = 0
        Dim Tablename As String = ""
        Dim strHairetu1 As String = ""
        Dim strrHin As String = Trim(strHinban)
        Dim GrRow As Int16 = 0
        Dim intGrRow As Int16 = 0
        Dim intGaiki As Int16 = intGaikiFlg
        Dim intTmp As Int16 = 0
        Dim Daisu As Int16 = 0
        Dim DaisuTotal As Int16 = 0
        Dim intTanka As Integer

        With objTarget

            .Rows.Count = 1
            .Cols.Count = 5

            ' This runs after the reset, so a blank part number leaves a header-only grid with
            ' five columns.
            If Trim(strHinban) = "" Then Exit Sub

            Select Case gintKisyuNo
                Case 41
                    '*** 冷ケースの場合 ***
                    gcmdMst.CommandText = "select * from tbl_Kousei_20"
                    Tablename = "tbl_Kousei_20"
                Case 51
                    '*** 空調ケースの場合 ***
                    gcmdMst.CommandText = "select * from tbl_Kousei_30"
                    Tablename = "tbl_Kousei_30"
                Case Else
                    Exit Sub
            End Select
            '検索条件（品番）
            gcmdMst.CommandText = gcmdMst.CommandText & " WHERE Hinban = ?"
            gcmdMst.CommandText = gcmdMst.CommandText & " ORDER BY Hinban,kousei"
            gcmdMst.Parameters.Clear()
            gcmdMst.Parameters.AddWithValue("@Hinban", strrHin)

            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then
            Else

                Do While gdbRDMst.Read

                    '***** 25.06.12 追加 ***** 選択機構品誤り修正

                    intTmp = 0
                    ' Rows with Flg 0 or less are always kept. A positive Flg must match the
                    ' variant: intGaikiFlg 0 or 1 keeps Flg 1, 2 keeps Flg 2, 3 keeps Flg 3, and
                    ' any other intGaikiFlg keeps every flagged row.
                    If CIntSafty(gdbRDMst("Flg").ToString) > 0 Then

                        Select Case intGaikiFlg

                            Case 0, 1

                                If Not (CIntSafty(gdbRDMst("Flg").ToString) = 1) Then
                                    intTmp = 1
                                End If

                            Case 2

                                If Not (CIntSafty(gdbRDMst("Flg").ToString) = 2) Then
                                    intTmp = 1
                                End If

                            Case 3
                                If Not (CIntSafty(gdbRDMst("Flg").ToString) = 3) Then
                                    intTmp = 1
                                End If

                        End Select
                    End If
                    If intTmp = 0 Then
                        ' ***** 25.06.12 追加 *****

                        '***25.02.09 追加 ***
                        '台数取得
                        Daisu = CIntSafty(gdbRDMst("Daisu").ToString)
                        ' Most rows add one grid row. In mode 1 a CS or CU row adds one row per
                        ' unit, so Daisu 3 gives three rows of quantity 1, and Daisu 0 adds no row
                        ' at all.
                        DaisuTotal = 1  '***25.02.09 追加
                        '冷却・加温器（CS,CU）なら台数をそのまま使用
                        If intMode = 1 Then
                            If AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "CS" Or AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "CU" Then
                                DaisuTotal = Daisu '***25.02.09 追加
                            End If

                        End If
                        For GrRow = 1 To DaisuTotal
                            ' Flexグリッドに行追加
                            With objTarget
                                .Rows.Count += 1
                                i = i + 1
                                If AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "CS" Then
                                    .Item(i, 0) = "室内機"
                                ElseIf AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "CU" Then
                                    .Item(i, 0) = "室外機"
                                ElseIf AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "FY" Then
                                    .Item(i, 0) = "本体"
                                Else
                                    .Item(i, 0) = "部材"
                                End If
                                .Item(i, 1) = gdbRDMst("Kousei").ToString
                                ' A split row always carries quantity 1, while an unsplit row
                                ' carries the full Daisu, so the quantity sums to the same total
                                ' either way.
                                If DaisuTotal > 1 Then
                                    .Item(i, 4) = 1
                                Else
                                    .Item(i, 4) = CIntSafty(gdbRDMst("Daisu").ToString)
                                End If
                            End With

                        Next GrRow
                    End If

                Loop
            End If

            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()
            ' 品名を再セット
            intTanka = 0
            strHairetu1 = ""
            ' Names and prices are filled in a second pass after the reader is closed, one
            ' SetHinmeiTanka call per row, keyed by the configuration code in column 1.
            For i = 1 To .Rows.Count - 1
                ' 品番から品名・単価を検索
                Call SetHinmeiTanka(Trim(.Item(i, 1)), intTanka, strHairetu1)
                .Item(i, 2) = strHairetu1
                .Item(i, 3) = intTanka
            Next i

        End With

    End Sub
    ''' <summary>
    ''' Returns a set price only when the part number is a PAC set and machine type is 41; otherwise
    ''' it returns 0. The rotation value of the first tblHinbanD row, by BuzaiID, for the body ID
    ''' becomes the variant flag.
    ''' </summary>
    Public Function Get_PacTanka_Set(ByRef strHinban As String, ByVal intHontID As Int16) As Integer

        Dim intKISYUFLG As Integer
        Dim intRotDeg As Int16
        Dim intHontKisyuNo As Int16

        Dim intCntLop As Int16

        Get_PacTanka_Set = 0
        '機種フラグ（機種の内容は本体から）
        intKISYUFLG = IsPAC_Set(GetKikiFlg_N(strHinban))
        If intKISYUFLG = 1 Then

            intRotDeg = 0                               '回転角度初期化
            intHontKisyuNo = 0

            Dim cmdAdd As New OleDbCommand
            Dim drAdd As OleDbDataReader
            cmdAdd.Connection = gcnDatabase
            ' The body ID is numeric and joined straight into the SQL text.
            cmdAdd.CommandText = "select * from tblHinbanD WHERE HontID=" & intHontID & " ORDER BY BuzaiID"

            drAdd = cmdAdd.ExecuteReader()

            If drAdd.HasRows = False Then
            Else
                Do While drAdd.Read
                    ' Only the first row is read, and when there are no rows the rotation stays 0,
                    ' so no price is computed.
                    intRotDeg = CIntSafty(drAdd("Rotation"))
                    Exit Do
                Loop
            End If
            drAdd.Close()

            Select Case gintKisyuNo
                Case 41

                    ' With rotation 2 or 3 the matching Flg rows are priced. intCntLop is still 0,
                    ' so mode 0 applies and CS and CU rows are not split. Pricing fills
                    ' frmMain.flexKousei as a side effect.
                    If intRotDeg >= 2 Then
                        Get_PacTanka_Set = Get_PacTanka_Gaiki(frmMain.flexKousei, strHinban, intRotDeg, intCntLop)
                    End If

                Case 51
                    ' 空調
            End Select

        End If

    End Function

    ''' <summary>
    ''' Fills objTarget through Get_Kousei, then returns the sum of unit price times quantity over
    ''' every data row.
    ''' </summary>
    Public Function Get_PacTanka_Gaiki(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid, ByRef strHinban As String, ByRef intGaikiFlg As Int16, ByVal intMode As Int16) As Integer

        Dim intRowLop As Int16 = 0
        Dim lngTanka As Integer = 0
        Dim intDaisuPac As Int16 = 0
        Dim lngGokei As Integer = 0 '合計単価

        Call Get_Kousei(objTarget, strHinban, intGaikiFlg, intMode)

        With objTarget
            For intRowLop = 1 To .Rows.Count - 1

                lngTanka = CLngSafty(.Item(intRowLop, 3))
                intDaisuPac = CLngSafty(.Item(intRowLop, 4))
                ' For example, rows of 12000 × 2 and 3000 × 1 give 27000.
                lngGokei = lngGokei + (lngTanka * intDaisuPac)

            Next intRowLop
        End With

        Get_PacTanka_Gaiki = lngGokei
    End Function

    ''' <summary>
    ''' Sets PAC_Kousei for one part ID from the frmMain grids. SW is 1 only when the part's row is
    ''' found and its part number is a PAC, and then the body's base part is recorded as well.
    ''' </summary>
    Public Sub Get_KouseiPAC_Data(ByVal intTargetBuzaiID As Int16)

        'PAC構成を取得

        '20130829
        '対象品番の部材から該当行を調べる
        '該当行のHONTID・設定品番よりPAC構成を取得

        Dim intTgtRrow As Int16 = 0
        Dim intHontID As Int16 = 0
        Dim strHnbCD As String

        Dim intRowLop As Int16 = 0
        Dim intBuzaiRowLop As Int16

        '（品番設定時）
        '部材IDより行を割り出し
        '該当行の品番がPACであれば構成を取得

        '毎回クリア
        With PAC_Kousei
            ' Clearing first means every early exit below leaves SW 0 and the other fields empty.
            .SW = 0

            .HontID = 0
            .HontBuzaiID = 0
            .SetHinban = ""

            .BuzaiID = 0
            .K_No = 0
            .Hinban = ""

        End With

        ' Searches column 1 from row 1 for an exact, case-insensitive match without wrapping, so
        ' -1 means the part ID is not in flexKouseiPAC.
        intTgtRrow = frmMain.flexKouseiPAC.FindRow(CStr(intTargetBuzaiID), 1, 1, False, True, False)
        'みつからなかった
        If intTgtRrow = -1 Then
            Exit Sub
        End If
        '品番からPAC品番か判断
        strHnbCD = Trim(frmMain.flexKouseiPAC(intTgtRrow, 3))

        If Not (IsPAC(GetKikiFlg_N(strHnbCD)) = 1) Then

            Exit Sub

        End If
        '部材の該当行を調べ　対象品番を確認
        intBuzaiRowLop = 0

        intBuzaiRowLop = frmMain.flexBuzai.FindRow(CStr(intTargetBuzaiID), 1, 2, False, True, False)

        ' 部材側の品番もPAC構成である場合のみ続行
        If Not (intBuzaiRowLop = -1) Then
            ' A part ID missing from flexBuzai does not stop the process; only a row that is found
            ' with a part number that is not a PAC does.
            strHnbCD = Trim(frmMain.flexBuzai(intBuzaiRowLop, 3))
            If Not (IsPAC(GetKikiFlg_N(strHnbCD)) = 1) Then
                Exit Sub
            End If
        End If

        '本体KEY取得
        intHontID = CIntSafty(frmMain.flexKouseiPAC(intTgtRrow, 0))

        PAC_Kousei.SW = 1

        PAC_Kousei.HontID = intHontID
        PAC_Kousei.BuzaiID = intTargetBuzaiID
        PAC_Kousei.K_No = CIntSafty(frmMain.flexKouseiPAC(intTgtRrow, 2))
        PAC_Kousei.Hinban = frmMain.flexKouseiPAC(intTgtRrow, 3)

        '本体の先頭行から検索
        intTgtRrow = frmMain.flexKouseiPAC.FindRow(CStr(intHontID), 1, 0, False, True, False)

        ' Starts at the first row of this body and scans to the end of the grid, skipping rows of
        ' other bodies.
        For intRowLop = intTgtRrow To frmMain.flexKouseiPAC.Rows.Count - 1

            ' 先ず本体から探す
            If CIntSafty(frmMain.flexKouseiPAC(intRowLop, 0)) = intHontID Then
                ' A row with column 2 or column 4 equal to 0 is taken as the body's base row. The
                ' loop does not stop, so when several rows qualify, the last one sets HontBuzaiID
                ' and SetHinban.
                If CIntSafty(frmMain.flexKouseiPAC(intRowLop, 2)) = 0 Or _
                   CIntSafty(frmMain.flexKouseiPAC(intRowLop, 4)) = 0 Then

                    PAC_Kousei.HontBuzaiID = CShort(frmMain.flexKouseiPAC(intRowLop, 1))
                    PAC_Kousei.SetHinban = frmMain.flexKouseiPAC(intRowLop, 3)

                End If

            End If
        Next intRowLop


    End Sub
End Module
