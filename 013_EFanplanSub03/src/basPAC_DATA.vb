' Reads PAC composition and component rows from master tables, writes them into C1FlexGrid grids
' and totals their prices. gintKisyuNo picks the tables: 41 uses the _20 tables and 51 the _30
' tables, while any other value leaves the grid reset and empty. Get_PacTanka_Set reads a Rotation
' value and hands it to Get_PacTanka_Gaiki. That function fills the grid through Get_Kousei and
' then multiplies price by count. getPACBuzai_Ini and Get_Kousei share the global gcmdMst command
' and gdbRDMst reader, clearing parameters around each query and closing the reader on every path
' that opened it.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Module basPAC_DATA
    Public Structure PAC_Set_DATA
        Dim SW As Short
        Dim HontID As Short ' 本体番号
        Dim HontBuzaiID As Short ' 本体部材識別番号
        Dim SetHinban As String ' 組合せ品番
        Dim BuzaiID As Short
        Dim K_No As Short ' 行番号
        Dim Hinban As String
    End Structure

    Public Enum flexBuzai_Index

        No = 0 ' No
        SyuCode
        SyuName
        SelectSw

        Bu_Hinban
        Keisiki
        Bu_Num
        Tanka
        Bu_Flg
        SyuCode2 ' 98.11.5 add
        TosouChk ' 98.12.8 add 塗装選択
        TosouCode ' 98.12.8 add
        BuzaiLog_Flg       ' 部材割付データログ処理用 2000/06/13 Add
        Seisan_Sw ' 生産可能チェックＳＷ
    End Enum

    Public PAC_Kousei As PAC_Set_DATA
    ''' <summary>
    ''' Returns the number of rows added. The result stays 0 when gintKisyuNo is not 41 or 51 or no
    ''' row matches, because those paths exit before it is assigned. The grid is first cut to a
    ''' header row and three columns, so earlier content is lost even on those paths. Column 0 gets
    ''' a running number, column 1 Bu_Hinban and column 2 Bu_Num.
    ''' </summary>
    Public Function getPACBuzai_Ini(ByVal strHinban As String, ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Short

        Dim mintCounter As Short
        Dim i As Short
        Dim mintSu As Short

        Dim intBuzai As Short

        i = 0
        mintCounter = 0
        mintSu = 0
        intBuzai = 0

        With objTarget
            .Rows.Count = 1
            .Cols.Count = 3
        End With

        Select Case gintKisyuNo
            Case 41

                gcmdMst.CommandText = "select * from " & "tbl_Buzai_20" & " WHERE Hinban = ? AND Bu_Flg=1 ORDER BY Hinban,SyuCode,SyuCode2,Bu_Hinban"

            Case 51
                gcmdMst.CommandText = "select * from " & "tbl_Buzai_30" & " WHERE Hinban = ? AND Bu_Flg=1 ORDER BY Hinban,SyuCode,SyuCode2,Bu_Hinban"

            Case Else
                intBuzai = 0
                Exit Function
        End Select

        gcmdMst.Parameters.Clear()
        ' OleDb binds ? placeholders by position, so the parameter name is not matched against the
        ' SQL.
        gcmdMst.Parameters.AddWithValue("Hinban", Trim(strHinban))
        gdbRDMst = gcmdMst.ExecuteReader
        ' Clearing again right after execution leaves the shared command free of stale parameters
        ' for its next user.
        gcmdMst.Parameters.Clear()
        If gdbRDMst.HasRows() = False Then
            gdbRDMst.Close()
            intBuzai = 0
            Exit Function
        End If

        While gdbRDMst.Read

            ' For 51, rows with a non-blank SyuCode2 are skipped before a grid row is added. Such
            ' rows use neither a grid row nor a running number.
            If gintKisyuNo = 51 Then '機種しCSP-EWの時
                If Trim(gdbRDMst("SyuCode2").ToString) <> "" Then
                    Continue While '次のレコードへ
                End If
            End If

            With objTarget
                .Rows.Count = .Rows.Count + 1
            End With

            mintSu = objTarget.Rows.Count - 1

            mintCounter = mintCounter + 1

            objTarget.Item(mintSu, PACKeitouIndex.No) = mintCounter

            objTarget.Item(mintSu, 1) = gdbRDMst("Bu_Hinban").ToString

            i = CIntSafty(gdbRDMst("Bu_Num").ToString)

            ' A Bu_Num of 0 is shown as 1.
            If i = 0 Then
                i = 1
            End If
            objTarget.Item(mintSu, 2) = i

        End While

        gdbRDMst.Close()
        ' For example, three matching rows with one skipped for SyuCode2 return 2, and the grid
        ' ends at three rows.
        intBuzai = mintCounter

        getPACBuzai_Ini = intBuzai

    End Function
    ''' <summary>
    ''' Returns the trimmed Name of a row whose Code1 equals strSyu and Code3 equals strCode, or an
    ''' empty string when no row matches. Rows are read in RecNo order, and the loop stops at the
    ''' first row whose trimmed Code3 equals strCode. If no row passes that test, the Name of the
    ''' last row read is kept. Appending an empty string turns a Nothing argument into an empty one.
    ''' </summary>
    Public Function GetBuzaiCode_Name(ByRef strTableName As String, ByRef strSyu As String, ByRef strCode As String) As String

        Dim mstrBuzai_Name As String
        Dim mclsOleDbCommand As New OleDbCommand

        mstrBuzai_Name = ""

        Call OpenMstDB() ' マスターを開く

        ' <<<<<<<<<<<< 初期化 >>>>>>>>>>>>>>

        mclsOleDbCommand.Connection = gcnMstDatabase

        ' The table name is joined into the SQL text, while the two codes go in as positional
        ' parameters.
        mclsOleDbCommand.CommandText = "select * from " & strTableName & _
            " WHERE Code1=? AND Code3=? ORDER BY RecNo"
        mclsOleDbCommand.Parameters.AddWithValue("Code1", strSyu & "")
        mclsOleDbCommand.Parameters.AddWithValue("Code3", strCode & "")

        With mclsOleDbCommand.ExecuteReader
            Do While .Read
                mstrBuzai_Name = Trim(.Item("Name"))
                If Trim(.Item("Code3")) = strCode Then Exit Do
            Loop
            .Close()
        End With

        ' 部材名を返します

        GetBuzaiCode_Name = mstrBuzai_Name

    End Function
    ''' <summary>
    ''' Rebuilds the grid as a header row with five columns. Column 0 holds a label chosen from
    ''' AnsiLeftB(Kousei, 2), column 1 Kousei, columns 2 and 3 the values from SetHinmeiTanka, and
    ''' column 4 the count. A blank strHinban, or a gintKisyuNo other than 41 or 51, leaves only the
    ''' header row.
    ''' </summary>
    Public Sub Get_Kousei(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid, ByRef strHinban As String, ByRef intGaikiFlg As Short, ByVal intMode As Short)

        Dim intCounter As Short
        Dim strHinmei As String
        Dim strTable As String ' 98.2.21 add
        Dim intGroopNo As Short
        Dim intCurrentNo As Short

        Dim intGaiki As Short

        Dim intHinmeiFlg As Short

        Dim intDaisu As Short
        Dim intMaxCounter As Short
        Dim tmpHinban As String
        Dim i, intCounter2 As Short

        tmpHinban = Trim(strHinban)
        Dim intTanka As Integer
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++

        intCounter = 0
        strTable = ""
        intHinmeiFlg = 0
        intCurrentNo = 0
        intGaiki = intGaikiFlg
        intGroopNo = 0
        intTanka = 0

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++

        With objTarget
            .Rows.Count = 1
            .Cols.Count = 5
        End With

        If Trim(strHinban) = "" Then
            Exit Sub
        End If

        Select Case gintKisyuNo
            Case 41
                gcmdMst.CommandText = "select * from " & "tbl_Kousei_20"
                strTable = "tbl_Kousei_20"
            Case 51
                gcmdMst.CommandText = "select * from " & "tbl_Kousei_30"
                strTable = "tbl_Kousei_30"
            Case Else
                Exit Sub
        End Select

        '品名を取得
        gcmdMst.CommandText = gcmdMst.CommandText & " WHERE Hinban = ?"

        gcmdMst.CommandText = gcmdMst.CommandText & " ORDER BY Hinban,kousei"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("Hinban", tmpHinban)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()
        If gdbRDMst.HasRows() = False Then
            gdbRDMst.Close()
            Exit Sub
        End If
        While gdbRDMst.Read
            intHinmeiFlg = 0
            ' Rows with Flg of 0 or less are always kept. A positive Flg is kept only when it
            ' matches intGaikiFlg, with 0 and 1 both matching Flg 1. For example, intGaikiFlg 2
            ' keeps Flg 0 and Flg 2 but drops Flg 1 and Flg 3. An intGaikiFlg outside 0 to 3
            ' matches no case, so every row is kept.
            If CIntSafty(gdbRDMst("Flg").ToString) > 0 Then ' 流用時にFLg=0は取り出し
                ' intHinmeiFlg=1 --->共通部材
                Select Case intGaikiFlg
                    Case 0, 1
                        If CIntSafty(gdbRDMst("Flg").ToString) <> 1 Then
                            intHinmeiFlg = 1
                        End If
                    Case 2
                        If CIntSafty(gdbRDMst("Flg").ToString) <> 2 Then
                            intHinmeiFlg = 1
                        End If
                    Case 3
                        If CIntSafty(gdbRDMst("Flg").ToString) <> 3 Then
                            intHinmeiFlg = 1
                        End If
                End Select
            End If
            If intHinmeiFlg = 0 Then

                intDaisu = CIntSafty(gdbRDMst("Daisu").ToString)
                intMaxCounter = 1 ' 台数１づつで追加

                ' In mode 1, CS and CU rows are split into one grid row per unit, each with count
                ' 1. Daisu 3 gives three rows, and Daisu 0 gives none.
                If intMode = 1 Then ' 在庫本体一覧書き込み
                    If AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "CS" Or AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "CU" Then
                        intMaxCounter = intDaisu
                    End If
                End If

                For intCounter2 = 1 To intMaxCounter
                    With objTarget
                        .Rows.Count = .Rows.Count + 1
                    End With

                    ' The grid starts with one header row, so this counter always equals the index
                    ' of the row just added.
                    intCurrentNo = intCurrentNo + 1

                    If AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "CS" Then
                        objTarget.Item(intCurrentNo, PACKeitouIndex.No) = "室内機"
                    ElseIf AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "CU" Then
                        objTarget.Item(intCurrentNo, PACKeitouIndex.No) = "室外機"
                    ElseIf AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "FY" Then
                        objTarget.Item(intCurrentNo, PACKeitouIndex.No) = "本体"
                    Else
                        objTarget.Item(intCurrentNo, PACKeitouIndex.No) = "部材"
                    End If

                    objTarget.Item(intCurrentNo, 1) = gdbRDMst("Kousei").ToString

                    If intMaxCounter > 1 Then
                        objTarget.Item(intCurrentNo, 4) = 1
                    Else
                        objTarget.Item(intCurrentNo, 4) = CIntSafty(gdbRDMst("Daisu").ToString)
                    End If
                Next intCounter2
            End If

        End While

        gdbRDMst.Close()

        Dim intPriceFrom As Integer
        Dim strHinban_S As String

        intPriceFrom = 0
        strHinban_S = ""

        ' Prices are looked up only after the reader is closed, with one call per grid row. The
        ' values SetHinmeiTanka leaves in strHinban_S and intPriceFrom are written to columns 2
        ' and 3.
        For i = 1 To objTarget.Rows.Count - 1
            strHinmei = Trim(CStr(objTarget.Item(i, 1)))

            SetHinmeiTanka(strHinmei, intPriceFrom, strHinban_S)

            objTarget.Item(i, 2) = strHinban_S
            objTarget.Item(i, 3) = intPriceFrom

        Next i

    End Sub
    ''' <summary>
    ''' Returns 0 unless IsPAC_Set(GetKikiFlg_N(strHinban)) is 1. Otherwise it reads Rotation from
    ''' the first tblHinbanD row for intHontID (lowest BuzaiID) in gcnDatabase. For gintKisyuNo 41
    ''' with Rotation 2 or more, the total comes from Get_PacTanka_Gaiki. Kisyu 51 and lower
    ''' Rotation values give 0.
    ''' </summary>
    Public Function Get_PacTanka_Set(ByRef strHinban As String, ByVal intHontID As Short) As Integer

        Dim intKikiFlg_N As Short
        Dim dblTanka_PAC As Integer

        dblTanka_PAC = 0

        ' AIR INTAKE(FAN)の空送単価を持ってくる
        intKikiFlg_N = IsPAC_Set(GetKikiFlg_N(strHinban))

        If intKikiFlg_N = 1 Then '１：ＰＡＣ　セット単価

            ' まず部材テーブルから空送風量を取得する

            'soutout 0=>低 1=>超低 2=>標準 3=>超高(未実装)
            Dim msngSoutout As Short
            Dim nGaiki As Short
            Dim intBuzaiID As Short
            Dim mintHontID As Short '本体ＩＤ

            msngSoutout = 0
            nGaiki = 0
            intBuzaiID = 0
            mintHontID = 0

            Dim gcmdTmpCnt As New System.Data.OleDb.OleDbCommand
            gcmdTmpCnt.Connection = gcnDatabase
            gcmdTmpCnt.CommandText = "select * from " & "tblHinbanD" & " WHERE HontID=" & intHontID & _
            " ORDER BY BuzaiID"

            Dim gdbTmpCnt As System.Data.OleDb.OleDbDataReader
            gdbTmpCnt = gcmdTmpCnt.ExecuteReader

            If gdbTmpCnt.HasRows = False Then
            Else
                While gdbTmpCnt.Read

                    msngSoutout = CIntSafty(gdbTmpCnt("Rotation"))
                    Exit While

                End While

            End If

            gdbTmpCnt.Close()

            ' 紐賜に見に行く Add 99.10.13
            Select Case gintKisyuNo
                Case 41
                    If msngSoutout >= 2 Then
                        ' Rotation is passed as intGaikiFlg, so 2 keeps Flg 2 rows and 3 keeps Flg
                        ' 3 rows. mintHontID, still 0, is passed as the mode, so CS and CU rows
                        ' are not split. frmMain.flexKousei serves as the work grid, and its
                        ' content is replaced.
                        dblTanka_PAC = Get_PacTanka_Gaiki(frmMain.flexKousei, strHinban, msngSoutout, mintHontID)
                    End If
                Case 51
            End Select

        End If

        Get_PacTanka_Set = dblTanka_PAC

    End Function
    ''' <summary>
    ''' Fills objTarget through Get_Kousei using the same flag and mode, then sums column 3 times
    ''' column 4 over every data row. For example, prices 10000 and 2000 with counts 1 and 2 give
    ''' 14000. A grid with only the header row gives 0.
    ''' </summary>
    Public Function Get_PacTanka_Gaiki(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid, ByRef strHinban As String, ByRef intGaikiFlg As Short, ByVal intMode As Short) As Integer

        Dim mdblTanka_Gaiki_PAC As Integer
        Dim mintList As Short
        Dim intTanka As Integer

        Dim intKaisu As Short
        Dim intTanka_Syu As Integer

        intTanka = 0

        Get_Kousei(objTarget, strHinban, intGaikiFlg, intMode)

        With objTarget

            For mintList = 1 To .Rows.Count - 1

                intTanka = CLngSafty(objTarget.Item(mintList, 3)) ' 進行トータル

                intTanka_Syu = intTanka

                intKaisu = CLngSafty(objTarget.Item(mintList, 4)) ' 進行トータル

                mdblTanka_Gaiki_PAC = mdblTanka_Gaiki_PAC + intTanka_Syu * intKaisu

            Next

        End With


        Get_PacTanka_Gaiki = mdblTanka_Gaiki_PAC

    End Function

End Module
