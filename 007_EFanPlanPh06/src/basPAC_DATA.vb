' Loads part and composition records for a product number into C1FlexGrid grids and totals their
' prices. The table set follows gintKisyuNo: 41 reads the _20 tables, 51 the _30 tables, and any
' other value returns early. The shared command gcmdMst and reader gdbRDMst are reused, so each
' routine clears the parameters around ExecuteReader and closes the reader before the next query
' can run. Pricing runs in a chain: Get_PacTanka_Set calls Get_PacTanka_Gaiki, which calls
' Get_Kousei to refill a grid and then sums price × count over its rows. The name lookups open the
' master database with OpenMstDB and use their own command.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module basPAC_DATA
    '部材リスト欄構造体の添え字定数

    '表題欄の添え字
    Public Enum flexBuzai_Index
        ''' <summary>
        ''' Members count up from 0, so SyuCode is column 1, SyuName 2, SelectSw 3, Bu_Num 6 and
        ''' Seisan_Sw 13; the routines below address grid cells by these values.
        ''' </summary>
        No = 0
        SyuCode
        SyuName
        SelectSw
        Bu_Hinban
        Keisiki
        Bu_Num
        Tanka
        Bu_Flg
        SyuCode2
        TosouChk
        TosouCode
        BuzaiLog_Flg
        Seisan_Sw
    End Enum

    '******************************************
    '*  名称 : getPACBuzai_Ini
    '* 機能 : PACの部材データをグリッドへセット
    '* 引数 : strHinban  品番
    '*      : objTarget  フレックスグリッドのオブジェクト
    '* 戻値 : セットした件数
    '*
    '* 機能説明 :
    '*
    '* 備考 :
    '******************************************
    Public Function getPACBuzai_Ini(ByVal strHinban As String, ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Short

        Dim strcmdMst As String
        Dim intRow As Short
        Dim intBuzaiCode As Short
        Dim strBuzaiCode As String
        Dim strBuzaiName As String
        Dim intBuzaiNum As Short
        Dim intRec As Short

        Dim strKouseiName As String

        intBuzaiCode = 0
        intBuzaiNum = 0

        intRec = 0
        intRow = 0
        getPACBuzai_Ini = 0

        'セットするグリッドの初期化
        With objTarget
            ' Keeps only the header row and columns 0 to 2, so only the No, SyuCode and SyuName
            ' indexes are valid in this grid. The grid is cleared even when the function exits
            ' without data.
            .Rows.Count = 1
            .Cols.Count = 3
        End With

        ' Any machine number other than 41 or 51 returns 0 and leaves the grid empty.
        Select Case gintKisyuNo

            Case 41
                gcmdMst.CommandText = "select * from tbl_Buzai_20 WHERE Hinban = ? AND Bu_Flg=1 ORDER BY Hinban,SyuCode,SyuCode2,Bu_Hinban"

            Case 51
                gcmdMst.CommandText = "select * from tbl_Buzai_30 WHERE Hinban = ? AND Bu_Flg=1 ORDER BY Hinban,SyuCode,SyuCode2,Bu_Hinban"

            Case Else
                Exit Function
        End Select

        ' gcmdMst is shared, so stale parameters are removed before binding and the new one is
        ' removed again right after the reader opens.
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        'レコードは0件か？
        If (gdbRDMst.HasRows = False) Then
            ' With no matching rows the reader is closed here; an open gdbRDMst would block the
            ' next use of the shared command.
            gdbRDMst.Close()
            getPACBuzai_Ini = 0
            Exit Function
        End If

        'レコードは1件目を読み取り
        Do While gdbRDMst.Read()

            With objTarget
                '手動追加の部材は除外
                If gintKisyuNo = 51 Then
                    ' For machine 51, rows with a non-blank SyuCode2 are skipped before a grid row
                    ' is added, so they take neither a row nor a running number.
                    If Trim(gdbRDMst.Item("SyuCode2").ToString) <> "" Then
                        GoTo NextLoop
                    End If
                End If

                ' The grid starts with one header row, so the first kept record raises Rows.Count
                ' to 2, lands in row 1 and gets No = 1.
                .Rows.Count = .Rows.Count + 1
                intRow = CShort(.Rows.Count - 1)

                'データ追加
                intRec = intRec + 1

                'フレックスに書き込み
                objTarget.Item(intRow, flexBuzai_Index.No) = intRec
                ' Column 1 holds the part number (Bu_Hinban) and column 2 holds the quantity,
                ' despite the SyuCode and SyuName index names.
                objTarget.Item(intRow, flexBuzai_Index.SyuCode) = gdbRDMst.Item("Bu_Hinban").ToString
                intBuzaiNum = CIntSafty(gdbRDMst.Item("Bu_Num").ToString)
                ' A Bu_Num that converts to 0 is shown as 1. For example, a blank quantity appears
                ' as 1.
                If intBuzaiNum = 0 Then intBuzaiNum = 1
                objTarget.Item(intRow, flexBuzai_Index.SyuName) = intBuzaiNum

            End With
NextLoop:
        Loop

        gdbRDMst.Close()

        ' Returns the number of rows written, which matches the last No value.
        getPACBuzai_Ini = intRec
    End Function

    '******************************************
    '*  名称 : getRACBuzai_Hitu
    '* 機能 : RACの部材データをグリッドへセット
    '* 引数 : strHinban  品番
    '* 戻値 : セットした件数
    '*
    '* 機能説明 :
    '*
    '* 備考 :
    '******************************************
    Public Function getRACBuzai_Hitu(ByVal strHinban As String) As Short
        Dim strcmdMst As String
        Dim intRow As Short
        Dim intSBuzaiCode As Short
        Dim intBuzaiCode As Short
        Dim strBuzaiCode As String
        Dim strBuzaiName As String
        Dim strBuzaiNameF As String
        Dim intBuzaiNum As Short
        Dim strMstTable As String
        Dim strSyu As String
        Dim strSyuF As String

        Dim intRec As Short
        ' Rows are appended to frmMain.flexBuzai_Hitu2 without clearing it first, so existing rows
        ' stay and numbering restarts at 1 for this call.
        Dim objGrid3 As C1.Win.C1FlexGrid.C1FlexGrid = frmMain.flexBuzai_Hitu2

        '手動追加部材のグリッドに登録

        strMstTable = ""
        strSyu = ""
        strSyuF = ""
        strBuzaiName = ""

        intBuzaiNum = 0
        intBuzaiCode = 0
        intSBuzaiCode = 0

        intRec = 0
        intRow = 0
        getRACBuzai_Hitu = 0

        Dim strKouseiName As String

        ' Runs only for machine 51; for any other machine it returns 0 without touching the grid.
        If gintKisyuNo <> 51 Then Exit Function
        gcmdMst.CommandText = "select * from tbl_Buzai_30"
        ' Part-type names are looked up in tbl_Code_30, with Code1 fixed to "BuzaiCode" and Code3
        ' set to the row's SyuCode.
        strMstTable = "tbl_Code_30"
        gcmdMst.CommandText = gcmdMst.CommandText & " WHERE Hinban = ?"
        gcmdMst.CommandText = gcmdMst.CommandText & " AND Bu_Flg = 1"
        gcmdMst.CommandText = gcmdMst.CommandText & " ORDER BY Hinban,SyuCode,SyuCode2,Bu_Hinban"

        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        'レコードは0件か？
        If (gdbRDMst.HasRows = False) Then
            gdbRDMst.Close()
            ' With no records, the jump skips the read loop and returns 0.
            GoTo Sufix
        End If

        'レコードは1件目を読み取り
        Do While gdbRDMst.Read()
            strSyu = gdbRDMst.Item("SyuCode").ToString

            ' strBuzaiName is refreshed only when SyuCode changes between consecutive sorted rows.
            ' The SyuName cell below makes its own lookup for each row.
            If strSyu <> strSyuF Then
                strSyuF = strSyu
                strBuzaiName = GetBuzaiCode_Name(strMstTable, "BuzaiCode", gdbRDMst.Item("SyuCode").ToString)
            End If
            With objGrid3
                .Rows.Count = .Rows.Count + 1
                intRow = CShort(.Rows.Count - 1)
                'データ追加
                intRec = intRec + 1
                'フレックスに書き込み
                objGrid3.Item(intRow, flexBuzai_Index.No) = intRec
                objGrid3.Item(intRow, flexBuzai_Index.SyuCode) = gdbRDMst.Item("SyuCode").ToString
                objGrid3.Item(intRow, flexBuzai_Index.SyuName) = GetBuzaiCode_Name(strMstTable, "BuzaiCode", gdbRDMst.Item("SyuCode").ToString)
                objGrid3.Item(intRow, flexBuzai_Index.SelectSw) = False
                objGrid3.Item(intRow, flexBuzai_Index.Bu_Hinban) = gdbRDMst.Item("Bu_Hinban").ToString
                objGrid3.Item(intRow, flexBuzai_Index.Keisiki) = ""
                intBuzaiNum = CIntSafty(gdbRDMst.Item("Bu_Num").ToString)
                If intBuzaiNum = 0 Then intBuzaiNum = 1
                objGrid3.Item(intRow, flexBuzai_Index.Bu_Num) = intBuzaiNum
                objGrid3.Item(intRow, flexBuzai_Index.Tanka) = ""
                objGrid3.Item(intRow, flexBuzai_Index.Bu_Flg) = gdbRDMst.Item("Bu_Flg").ToString
                objGrid3.Item(intRow, flexBuzai_Index.SyuCode2) = gdbRDMst.Item("SyuCode2").ToString
                ' The query keeps only Bu_Flg = 1 rows, so this value is 1. SelectSw therefore
                ' ends up True exactly when SyuCode2 is blank and stays False otherwise.
                intSBuzaiCode = CIntSafty(objGrid3.Item(intRow, flexBuzai_Index.Bu_Flg))
                If intSBuzaiCode > 0 Then
                    If Trim(gdbRDMst.Item("SyuCode2").ToString) = "" Then
                        objGrid3.Item(intRow, flexBuzai_Index.SelectSw) = True
                    End If
                End If
            End With
NextLoop:
        Loop

        gdbRDMst.Close()
Sufix:
        ' Both paths return the count of appended rows; the empty case reaches this line through
        ' Sufix with 0.
        getRACBuzai_Hitu = intRec

    End Function

    Public Function GetBuzaiCode_Name(ByRef strTableName As String, ByRef strSyu As String, ByRef strCode As String) As String

        Dim cmdMst As OleDb.OleDbCommand
        Dim rdoMst As OleDb.OleDbDataReader

        ' With no matching rows the result stays an empty string.
        GetBuzaiCode_Name = ""

        OpenMstDB()

        cmdMst = New OleDb.OleDbCommand
        cmdMst.Connection = gcnMstDatabase

        cmdMst.CommandText = "select * from " & strTableName & " WHERE Code1=? AND Code3=? ORDER BY RecNo"
        cmdMst.Parameters.AddWithValue("@Code1", If(strSyu, ""))
        cmdMst.Parameters.AddWithValue("@Code3", If(strCode, ""))
        rdoMst = cmdMst.ExecuteReader
        ' Each row read overwrites the result. The loop stops at the first row, in RecNo order,
        ' whose trimmed Code3 equals strCode exactly; if none does, the Name of the last row read
        ' is returned.
        Do While rdoMst.Read
            GetBuzaiCode_Name = Trim(rdoMst.Item("Name"))
            If Trim(rdoMst.Item("Code3")) = strCode Then
                Exit Do
            End If
        Loop

        rdoMst.Close()

    End Function

    '******************************************
    '*  名称 : Get_Kousei
    '* 機能 : DBから対象品番(raccnt)の構成レコードをデータベースより取得
    '* 引数 : objTarget   フレックスグリッドのオブジェクト
    '*      : strHinban   品番
    '*      : intGaikiFlg 外機フラグ
    '*      : intMode     台数展開モード
    '* 戻値 : なし
    '* 機能説明 :
    '*
    '* 備考 :
    '******************************************
    Sub Get_Kousei(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid, ByRef strHinban As String, ByRef intGaikiFlg As Short, ByVal intMode As Short)

        Dim strField As String
        Dim intRow As Short
        Dim strHinbanName As String

        Dim intRecCount As Short
        Dim strcmdMst As String
        Dim intRec As Integer
        Dim intCnt As Short
        Dim intJigyoKind As Short
        Dim strJigyoKind As String
        Dim blnOK As Short

        Dim strDaisu As String
        Dim intDaisu As Short
        Dim intDefDaisu As Short

        Dim strTableName As String
        Dim strHinban2 As String
        Dim strErrorMsg As String

        strTableName = ""

        strHinbanName = "" : strHinban2 = "" : strErrorMsg = ""

        strHinban2 = Trim(strHinban)

        intRecCount = 0
        intRow = 0

        intJigyoKind = intGaikiFlg
        blnOK = 0
        intDaisu = 0
        intDefDaisu = 0

        'セットするグリッドの初期化
        With objTarget
            .Rows.Count = 1
            ' Resets to one header row and five columns. Column 0 holds the category label, 1 the
            ' composition code, 2 the name, 3 the unit price and 4 the count.
            .Cols.Count = 5

        End With

        ' A blank product number leaves the grid with only its header row.
        If Trim(strHinban) = "" Then Exit Sub

        Select Case gintKisyuNo

            Case 41
                gcmdMst.CommandText = "select * from tbl_Kousei_20"
                strTableName = "tbl_Kousei_20"

            Case 51
                gcmdMst.CommandText = "select * from tbl_Kousei_30"
                strTableName = "tbl_Kousei_30"

            Case Else
                Exit Sub
        End Select

        gcmdMst.CommandText = gcmdMst.CommandText & " WHERE Hinban = ?"
        gcmdMst.CommandText = gcmdMst.CommandText & " ORDER BY Hinban,kousei"

        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", strHinban2)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        'レコードは1件目を読み取り
        Do While gdbRDMst.Read()

            blnOK = 0
            'フラグチェック
            strJigyoKind = gdbRDMst.Item("Flg").ToString
            ' Rows whose Flg converts to 0 are always kept. A positive Flg is kept only when it
            ' matches intGaikiFlg, with 0 and 1 both matching Flg 1. For example, with intGaikiFlg
            ' = 2 rows with Flg 0 or 2 are kept and Flg 1 is dropped. An intGaikiFlg outside 0 to
            ' 3 keeps every row.
            If CIntSafty(strJigyoKind) > 0 Then

                Select Case intGaikiFlg
                    Case 0, 1
                        If CIntSafty(gdbRDMst.Item("Flg").ToString) <> 1 Then
                            blnOK = 1
                        End If
                    Case 2
                        If CIntSafty(gdbRDMst.Item("Flg").ToString) <> 2 Then
                            blnOK = 1
                        End If
                    Case 3
                        If CIntSafty(gdbRDMst.Item("Flg").ToString) <> 3 Then
                            blnOK = 1
                        End If
                End Select
            End If

            If blnOK = 0 Then

                strDaisu = gdbRDMst.Item("Daisu").ToString
                intDaisu = CIntSafty(strDaisu)    '台数

                ' Each kept record normally makes one grid row.
                intDefDaisu = 1

                ' In mode 1, CS and CU records are expanded into one row per unit. A Daisu of 3
                ' gives three rows with count 1 each. A Daisu of 0 gives no row at all, because
                ' the For loop runs from 1 to 0.
                If intMode = 1 Then
                    If AnsiLeftB(gdbRDMst.Item("Kousei").ToString, 2) = "CS" Or _
                        AnsiLeftB(gdbRDMst.Item("Kousei").ToString, 2) = "CU" Then
                        intDefDaisu = intDaisu
                    End If
                End If

                For intCnt = 1 To intDefDaisu

                    With objTarget
                        '改行
                        .Rows.Count = .Rows.Count + 1

                        ' intRec starts at 0 and rises with each added row, so it always equals
                        ' the index of the row just added below the header.
                        intRec += 1

                        If AnsiLeftB(gdbRDMst.Item("Kousei").ToString, 2) = "CS" Then
                            .Item(intRec, 0) = "室内機"
                        ElseIf AnsiLeftB(gdbRDMst.Item("Kousei").ToString, 2) = "CU" Then
                            .Item(intRec, 0) = "室外機"
                        ElseIf AnsiLeftB(gdbRDMst.Item("Kousei").ToString, 2) = "FY" Then
                            .Item(intRec, 0) = "本体"
                        Else
                            .Item(intRec, 0) = "部材"
                        End If
                        .Item(intRec, 1) = gdbRDMst.Item("Kousei").ToString

                        ' Expanded rows carry a count of 1 each. An unexpanded row carries the
                        ' full Daisu, so the total in column 4 is the same either way.
                        If intDefDaisu > 1 Then
                            .Item(intRec, 4) = 1
                        Else
                            .Item(intRec, 4) = CIntSafty(gdbRDMst.Item("Daisu").ToString)
                        End If

                    End With

                Next

            End If
        Loop

        gdbRDMst.Close()
        Dim intCnt2 As Integer = 0
        Dim strHinmei As String = ""

        ' The second pass fills the name and unit price for every data row from its composition
        ' code, after the reader is closed. intCnt2 and strHinmei are declared once, outside the
        ' loop.
        For intRecCount = 1 To objTarget.Rows.Count - 1

            SetHinmeiTanka(Trim(objTarget.Item(intRecCount, 1)), intCnt2, strHinmei)


            objTarget.Item(intRecCount, 2) = strHinmei
            objTarget.Item(intRecCount, 3) = intCnt2
        Next

        strErrorMsg = ""   'ここでエラーが起きた時にメニューに戻れば、かなり条件によってはシャレにならなくなる

    End Sub
    '機能         PAC本体の単価取得
    '戻り         なし
    '機能説明     なし
    Public Function Get_PacTanka_Set(ByRef strHinban As String, ByVal intHontID As Short) As Integer
        Dim intSetFlg As Short
        Get_PacTanka_Set = 0
        ' Only product numbers that IsPAC_Set classes as 1 are priced; every other product returns
        ' 0.
        intSetFlg = IsPAC_Set(GetKikiFlg_N(strHinban))

        If intSetFlg = 1 Then
            'まず大数量を取得する
            Dim cmdMst As OleDb.OleDbCommand
            Dim rdoMst As OleDb.OleDbDataReader
            Dim intHontSu As Short
            Dim intCentSu As Integer
            Dim intBuzaiID As Short
            Dim strCentSu As String
            Dim intMode As Short
            intHontSu = 0 : intCentSu = 0 : intBuzaiID = 0
            cmdMst = New OleDb.OleDbCommand
            cmdMst.Connection = gcnDatabase
            ' HontID is concatenated into the SQL as a number. The query is ordered by BuzaiID, so
            ' the Rotation of the first row becomes the unit count.
            cmdMst.CommandText = "select * from tblHinbanD WHERE HontID=" & intHontID & " ORDER BY BuzaiID"
            rdoMst = cmdMst.ExecuteReader

            If rdoMst.HasRows Then
                Do While rdoMst.Read
                    strCentSu = rdoMst.Item("Rotation")
                    intHontSu = CIntSafty(strCentSu)
                    ' Only the first row is read.
                    Exit Do
                Loop
            End If
            rdoMst.Close()
            Select Case gintKisyuNo
                Case 41
                    ' For machine 41 with a unit count of 2 or more, the count is passed on as the
                    ' outdoor-unit flag. For example, Rotation 2 keeps Flg 0 and 2 rows, and
                    ' Rotation 4 or more keeps all rows. frmMain.flexKousei is refilled as a side
                    ' effect.
                    If intHontSu >= 2 Then
                        ' intMode is never assigned, so it is passed as 0 and no per-unit
                        ' expansion happens.
                        intCentSu = Get_PacTanka_Gaiki(frmMain.flexKousei, strHinban, intHontSu, intMode)
                    End If
                ' Machine 51 returns 0, because intCentSu stays 0.
                Case 51

            End Select
            Get_PacTanka_Set = intCentSu
        End If
    End Function

    '******************************************
    '*  名称 : Get_PacTanka_Gaiki
    '* 機能 : DBから対象品番(raccnt)の構成レコードを取得し、単価×台数の合計を求める。PAC専用
    '* 引数 : objTarget   フレックスグリッドのオブジェクト
    '*      : strHinban   品番
    '*      : intGaikiFlg 外機フラグ
    '*      : intMode     台数展開モード
    '* 戻値 : 合計金額
    '* 機能説明 :
    '*
    '* 備考 :
    '******************************************
    Public Function Get_PacTanka_Gaiki(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid, ByRef strHinban As String, _
   ByRef intGaikiFlg As Short, ByVal intMode As Short) As Integer
        Dim intRecCount As Short
        Dim intTanka As Integer
        Dim intCount As Short

        intRecCount = 0 : intTanka = 0 : intCount = 0 : Get_PacTanka_Gaiki = 0

        ' Rebuilds objTarget from scratch, so the sum below reflects only this product number.
        Call Get_Kousei(objTarget, strHinban, intGaikiFlg, intMode)

        For intRecCount = 1 To objTarget.Rows.Count - 1
            intTanka = CLngSafty(objTarget.Item(intRecCount, 3))
            intCount = CLngSafty(objTarget.Item(intRecCount, 4))
            ' Sums column 3 × column 4 over every data row. For example, rows priced 5000 × 2 and
            ' 1200 × 1 give 11200.
            Get_PacTanka_Gaiki = Get_PacTanka_Gaiki + (intTanka * intCount)
        Next
    End Function
    '機能     PAC構成グリッドから対象部材の属するセットの構成情報を取得
    '引数     intTargetBuzaiID 対象部材ID
    '戻り     なし
    Public Sub Get_KouseiPAC_Data(ByVal intTargetBuzaiID As Short)
        Dim strhinban As String
        Dim intRow1 As Short
        Dim intRow2 As Short
        Dim intBuzairow As Short
        Dim intHontID As Short

        ' PAC_Kousei is reset first, so every early exit leaves SW = 0 and empty fields.
        PAC_Kousei.SW = 0 : PAC_Kousei.HontID = 0 : PAC_Kousei.HontBuzaiID = 0
        PAC_Kousei.SetHinban = "" : PAC_Kousei.BuzaiID = 0 : PAC_Kousei.K_No = 0
        PAC_Kousei.Hinban = ""
        intRow1 = 0 : intRow2 = 0 : intHontID = 0
        ' Searches column 1 of flexKouseiPAC from row 1 for an exact match with the part ID; -1
        ' means the part is not in any set.
        intRow1 = frmMain.flexKouseiPAC.FindRow(intTargetBuzaiID, 1, 1, False, True, False)
        If intRow1 = -1 Then Exit Sub
        strhinban = Trim(frmMain.flexKouseiPAC.Item(intRow1, 3))
        If IsPAC(GetKikiFlg_N(strhinban)) <> 1 Then Exit Sub

        intBuzairow = 0
        ' The part ID is searched in column 2 of flexBuzai and the product number is read from
        ' column 3. If the part is not found there, this second PAC check is skipped.
        intBuzairow = frmMain.flexBuzai.FindRow(intTargetBuzaiID, 1, flexBuzai_Index.SyuName, False, True, False)
        If intBuzairow <> -1 Then
            strhinban = Trim(frmMain.flexBuzai.Item(intBuzairow, flexBuzai_Index.SelectSw))
            If IsPAC(GetKikiFlg_N(strhinban)) <> 1 Then Exit Sub
        End If

        intHontID = CIntSafty(frmMain.flexKouseiPAC.Item(intRow1, KouseiPACIndex.HontID))
        ' SW = 1 marks that the set data is valid for the target part.
        PAC_Kousei.SW = 1 : PAC_Kousei.HontID = intHontID : PAC_Kousei.BuzaiID = intTargetBuzaiID
        PAC_Kousei.K_No = CIntSafty(frmMain.flexKouseiPAC.Item(intRow1, KouseiPACIndex.K_No))
        PAC_Kousei.Hinban = frmMain.flexKouseiPAC.Item(intRow1, 3)

        ' The scan starts at the first row whose column 0 equals the set's HontID.
        intRow1 = frmMain.flexKouseiPAC.FindRow(intHontID, 1, 0, False, True, False)
        For intRow2 = intRow1 To frmMain.flexKouseiPAC.Rows.Count - 1
            If CIntSafty(frmMain.flexKouseiPAC.Item(intRow2, KouseiPACIndex.HontID)) = intHontID Then
                ' Every row of the same HontID with K_No 0 or Kubun 0 counts as the set body. When
                ' several rows match, the last one wins.
                If CIntSafty(frmMain.flexKouseiPAC.Item(intRow2, KouseiPACIndex.K_No)) = 0 Or _
                      CIntSafty(frmMain.flexKouseiPAC.Item(intRow2, KouseiPACIndex.Kubun)) = 0 Then
                    PAC_Kousei.HontBuzaiID = frmMain.flexKouseiPAC.Item(intRow2, 1)
                    PAC_Kousei.SetHinban = frmMain.flexKouseiPAC.Item(intRow2, 3)
                End If
            End If
        Next
    End Sub

    '項目名    : GetCode_NameList
    '機能      : Code1に応じた名称リスト取得
    'リスト for文でなくて、while で行う。
    Function GetCode_NameList(ByRef strTableName As String, ByRef strCode1 As String, ByRef strField As String, ByRef objTarget As ListBox)
        Dim cmdMst As OleDb.OleDbCommand
        Dim rdoMst As OleDb.OleDbDataReader

        Dim strcmdMst As String

        strcmdMst = ""

        OpenMstDB()

        ' The list is cleared first, so an unmatched Code1 leaves it empty.
        objTarget.Items.Clear()

        cmdMst = New OleDb.OleDbCommand
        cmdMst.Connection = gcnMstDatabase

        cmdMst.CommandText = "select * from " & strTableName & " WHERE Code1=?" & " ORDER BY RecNo"
        cmdMst.Parameters.AddWithValue("@Code1", If(strCode1, ""))

        rdoMst = cmdMst.ExecuteReader

        ' Items are added in RecNo order from the column named by strField.
        Do While (rdoMst.Read())
            objTarget.Items.Add(rdoMst.Item(strField).ToString)
        Loop

        rdoMst.Close()
    End Function

    '項目名     : GetEstimateCode_Name
    '機能       : 指定テーブルより部品名称取得
    Public Function GetEstimateCode_Name(ByRef strTableName As String, ByRef strSyu As String, _
         ByRef intKisyuNo As Short, ByRef strEstimateCode As String) As String
        Dim cmdMst As OleDb.OleDbCommand
        Dim rdoMst As OleDb.OleDbDataReader

        GetEstimateCode_Name = ""

        OpenMstDB()

        cmdMst = New OleDb.OleDbCommand
        cmdMst.Connection = gcnMstDatabase

        cmdMst.CommandText = "select * from " & strTableName & " WHERE Code1=? AND Code3=?" & _
            " ORDER BY RecNo"
        cmdMst.Parameters.AddWithValue("@Code1", If(strSyu, ""))
        cmdMst.Parameters.AddWithValue("@Code3", If(strEstimateCode, ""))
        rdoMst = cmdMst.ExecuteReader

        ' Uses the same selection rule as GetBuzaiCode_Name: the first row with an exactly equal
        ' trimmed Code3 wins, otherwise the last row read, otherwise an empty string.
        Do While rdoMst.Read

            GetEstimateCode_Name = Trim(rdoMst.Item("Name"))
            If Trim(rdoMst.Item("Code3")) = strEstimateCode Then
                Exit Do
            End If
        Loop

        rdoMst.Close()
    End Function

End Module
