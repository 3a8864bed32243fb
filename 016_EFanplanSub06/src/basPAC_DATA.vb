''' <summary>
''' Loads equipment configuration, component and specification data from the master database into
''' C1FlexGrid controls, then builds display text and price totals from that data. gintKisyuNo
''' selects the table family: 41 uses the _20 tables and flexSpecOnOffPAC, 51 uses the _30 tables
''' and flexSpecOnOffRAC, and with any other value several routines return early with an empty grid.
''' GetSpecOut_OnOff first fills the two on/off grids with one row per displayable spec field.
''' ReadSpecData then writes one product's values into column 13 of those rows, and SetSpecData
''' turns the non-zero values into text lines, adding per-unit size and mass lines from
''' Kousei_SpecSet when the product is a set. Get_PacTanka_Set and Get_PacTanka_Gaiki price a set by
''' listing its parts with Get_Kousei and summing value times quantity. Most queries share the
''' gcmdMst command and gdbRDMst reader, so each routine clears parameters around every execution
''' and closes the reader before the next query opens it.
''' </summary>
Module basPAC_DATA
    '●PAC標準＆オプションデータテーブル
    Public PAC_Kousei As PAC_Set_DATA

    ''' <summary>
    ''' PAC標準＆オプションテーブル定義
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure PAC_Set_DATA
        '構成フラグ（0:標準 1:オプション)
        Public SW As Short

        '規格本体ID
        Public HontID As Short

        '規格本体部材ID
        Public HontBuzaiID As Short

        'セットの品番
        Public SetHinban As String

        '部材ID
        Public BuzaiID As Short

        '機器区分
        Public K_No As Short

        '品番
        Public Hinban As String
    End Structure

    ''' <summary>
    ''' 規格項目
    ''' </summary>
    Public Enum Spec_20 As Integer
        ''' <summary>
        ''' Several member names, such as Size_H, Size_W, Size_D, Zyuryo, Comp_p, Comp2_p, H_power,
        ''' Send_pi, Send_po, Blow and Heat_L_P, are the same strings that SetSpecData and
        ''' GetSpecOut_OnOff compare against column 1 of the on/off grids, where they also serve as
        ''' spec table column names.
        ''' </summary>
        Den_s = 0
        Den_v = 1
        Condit = 2
        Heat = 3
        Send_pi = 4
        Send_ci = 5
        Send_po = 6
        Send_co = 7
        H_power = 8
        H_count = 9
        Comp_p = 10
        Comp_c = 11
        Comp2_p = 12
        Comp2_c = 13
        Temp = 14
        Cool = 15
        Zyuryo = 16
        Size_H = 17
        Size_W = 18
        Size_D = 19
        Blow = 20
        Silent = 21
        Reibai_e = 22
        Reibai_g = 23
        Heat_L = 24
        Condit_P = 25
        Heat_P = 26
        Heat_L_P = 27
    End Enum

    ''' <summary>
    ''' 部材フレックスグリッドの列インデックス
    ''' </summary>
    Public Enum flexBuzai_Index As Integer
        ''' <summary>
        ''' Members are column positions running from No at 0 to Seisan_Sw at 13, so a grid
        ''' addressed with them needs at least 14 columns.
        ''' </summary>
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
    ''' 構成品のデータをフレックスグリッドに読込
    ''' </summary>
    ''' <param name="strHinban"></param>
    ''' <param name="objTarget"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getPACBuzai_Ini(ByVal strHinban As String, ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Short
        'DBデータ変数
        Dim strNum As String
        Dim intNum_Chk As Short
        'その他変数
        Dim intRowCnt As Short
        Dim intNum As Short

        ' The return value is the number of component rows added, and it is 0 both when
        ' gintKisyuNo is neither 41 nor 51 and when no record matches.
        getPACBuzai_Ini = 0
        intNum = 0
        intRowCnt = 0
        intNum_Chk = 0

        'フレックスグリッドのカラム数と行数を設定
        With objTarget
            ' Resetting to one header row and three columns (running number, component code,
            ' quantity) discards earlier contents, so the grid only ever holds this product's
            ' components; this happens even on the early exits below.
            .Rows.Count = 1
            .Cols.Count = 3
        End With

        ' Only records with Bu_Flg=1 are read, and they arrive ordered by SyuCode, then SyuCode2,
        ' then Bu_Hinban, which is the order rows appear in the grid.
        Select Case gintKisyuNo
            Case 41
                gcmdMst.CommandText = "select * from tbl_Buzai_20 WHERE Hinban = ? AND Bu_Flg=1 ORDER BY Hinban,SyuCode,SyuCode2,Bu_Hinban"
            Case 51
                gcmdMst.CommandText = "select * from tbl_Buzai_30 WHERE Hinban = ? AND Bu_Flg=1 ORDER BY Hinban,SyuCode,SyuCode2,Bu_Hinban"
            Case Else
                getPACBuzai_Ini = 0
                Exit Function
        End Select

        ' gcmdMst is shared, so old parameters are cleared first; OleDb fills the single ?
        ' placeholder by position, so the @Hinban name is only a label.
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", Trim$(strHinban))
        gdbRDMst = gcmdMst.ExecuteReader
        ' Clearing again after ExecuteReader leaves the shared command without stale parameters
        ' for whichever routine uses it next.
        gcmdMst.Parameters.Clear()

        ' The shared reader is closed on this early exit as well, so no routine finds gdbRDMst
        ' still open.
        If gdbRDMst.HasRows = False Then
            gdbRDMst.Close()
            getPACBuzai_Ini = 0
            Exit Function
        End If

        Do While gdbRDMst.Read
            ' For the _30 table, records with a non-blank SyuCode2 are skipped and not counted;
            ' for example, three matching records with SyuCode2 filled in on one of them add two
            ' rows and return 2.
            If gintKisyuNo = 51 Then
                If Trim$(gdbRDMst("SyuCode2").ToString) <> "" Then
                    GoTo NextRec
                End If
            End If

            'グリッドに表示
            With objTarget
                ' Each kept record appends one row; intNum supplies the 1-based running number in
                ' column 0 and always equals the new row index because row 0 is the header.
                .Rows.Count += 1
                intRowCnt = .Rows.Count - 1
                intNum = intNum + 1
                .Item(intRowCnt, 0) = intNum
                .Item(intRowCnt, 1) = gdbRDMst("Bu_Hinban").ToString
                strNum = gdbRDMst("Bu_Num").ToString
                ' A Bu_Num that converts to 0 is shown as quantity 1; for example Bu_Num "3" stays
                ' 3, while an entry converting to 0 becomes 1.
                intNum_Chk = CIntSafty(strNum)
                If intNum_Chk = 0 Then
                    intNum_Chk = 1
                End If
                .Item(intRowCnt, 2) = intNum_Chk
            End With

' Target of the skip above; falling through to Loop reads the next record.
NextRec:
        Loop

        gdbRDMst.Close()

        ' The count of rows added is returned so callers can tell an empty component list from a
        ' filled one.
        getPACBuzai_Ini = intNum

    End Function

    '機器区分,式種名,記号体系名
    ''' <summary>
    ''' コードに対応した名称取得
    ''' </summary>
    ''' <param name="strTableName"></param>
    ''' <param name="strSyu"></param>
    ''' <param name="strCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetBuzaiCode_Name(ByRef strTableName As String, _
                                      ByRef strSyu As String, _
                                      ByRef strCode As String) As String
        Dim cmdMst As OleDb.OleDbCommand
        Dim dbRDMst As OleDb.OleDbDataReader
        Dim strName As String

        strName = ""

        ' This routine uses its own command and reader on gcnMstDatabase after calling OpenMstDB,
        ' so it leaves the shared gcmdMst and gdbRDMst untouched.
        Call OpenMstDB()

        cmdMst = New OleDb.OleDbCommand
        cmdMst.Connection = gcnMstDatabase
        ' The table name is placed directly into the SQL text, while the two code values go in as
        ' positional ? parameters; matching rows come back in RecNo order.
        cmdMst.CommandText = "select * from " & strTableName & " WHERE Code1=? AND Code3=? ORDER BY RecNo"
        ' If() turns a Nothing argument into an empty string so each parameter always has a value.
        cmdMst.Parameters.AddWithValue("@Code1", If(strSyu, ""))
        cmdMst.Parameters.AddWithValue("@Code3", If(strCode, ""))

        dbRDMst = cmdMst.ExecuteReader

        ' Each row read overwrites strName, and the loop stops at the first row whose trimmed
        ' Code3 equals strCode exactly; if no row matches after trimming, the last row's Name is
        ' returned, and with no rows at all the result stays an empty string.
        Do While dbRDMst.Read
            strName = Trim(dbRDMst("Name"))
            If Trim(dbRDMst("Code3")) = strCode Then
                Exit Do
            End If
        Loop

        dbRDMst.Close()

        GetBuzaiCode_Name = strName

    End Function


    ''' <summary>
    ''' mdbから機器構成図を取得する関数
    ''' </summary>
    ''' <param name="objTarget">Flexgrid操作対象オブジェクト</param>
    ''' <param name="strHinban">検索品番</param>
    ''' <param name="intGaikiFlg">構成条件フラグ</param>
    ''' <param name="intMode"></param>
    ''' <remarks></remarks>
    Public Sub Get_Kousei(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid, ByRef strHinban As String, ByRef intGaikiFlg As Short, ByVal intMode As Short)
        Dim intLCnt As Short                'レコード数カウンタ
        Dim strTableName As String          'テーブル名
        Dim strBuf As String                'バッファー
        Dim strHinbanCode As String         '品名コード
        Dim intRCnt As Short                'レッコードカウンタ
        Dim intKouseiFlg As Short           '値取得時は右出力対象を無くすフラグ
        Dim intDaisu As Short               '台数
        Dim intSyouiFlg As Short            '台数ループカウンタ
        Dim intRowCnt As Short              'ロウカウンタ
        Dim intDaisuCnt As Short            '台数カウンタ
        Dim strChk As String                'ＤＢより取得した値のチェック

        intLCnt = 0
        strTableName = ""
        strBuf = ""
        strHinbanCode = Trim$(strHinban)
        intRCnt = 0
        intSyouiFlg = 0
        intRowCnt = intGaikiFlg
        intKouseiFlg = 0
        intDaisu = 0
        intDaisuCnt = 0

        'フレックスグリッドのカラム数と行数を設定
        With objTarget
            ' The grid is reset to a header row and five columns (0 unit label, 1 component code,
            ' 2 and 3 filled by SetHinmeiTanka, 4 quantity) before the blank-code check, so a
            ' blank product code leaves an empty grid.
            .Rows.Count = 1
            .Cols.Count = 5
        End With

        If Trim$(strHinban) = "" Then
            Exit Sub
        End If

        '検索テーブルを設定
        Select Case gintKisyuNo
            ' Only the table name differs between the two families; the WHERE and ORDER BY clauses
            ' are appended afterwards, so any other gintKisyuNo leaves the grid empty and the
            ' command unchanged.
            Case 41
                gcmdMst.CommandText = "select * from tbl_Kousei_20"
                strTableName = "tbl_Kousei_20"
            Case 51
                gcmdMst.CommandText = "select * from tbl_Kousei_30"
                strTableName = "tbl_Kousei_30"
            Case Else
                Exit Sub
        End Select

        'SQL文を作成
        gcmdMst.CommandText = gcmdMst.CommandText + " WHERE Hinban = ?"

        'ソート順を指定
        gcmdMst.CommandText = gcmdMst.CommandText + " ORDER BY Hinban,kousei"

        '部材データのSQL文実行
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", strHinbanCode)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        '部材データが存在しない場合
        If gdbRDMst.HasRows = False Then

        Else
            '部材データの繰り返し
            While gdbRDMst.Read
                ' The skip flag is reset for every record, so one mismatch never hides the records
                ' after it.
                intKouseiFlg = 0
                '資料集条件フラックPAC方式
                strBuf = gdbRDMst("Flg").ToString

                ' A record whose Flg is 0 or less applies under every condition. A positive Flg
                ' must equal intGaikiFlg, with intGaikiFlg 0 treated like 1; for example, with
                ' intGaikiFlg 2 a record with Flg 3 is dropped, while records with Flg 2 or 0 are
                ' kept. For intGaikiFlg values outside 0 to 3 no case matches, so every record is
                ' kept.
                If CIntSafty(strBuf) > 0 Then
                    Select Case intGaikiFlg
                        Case 0, 1
                            If CIntSafty(gdbRDMst("Flg").ToString) <> 1 Then
                                'システム設定と資料集条件不一致
                                intKouseiFlg = 1
                            End If
                        Case 2
                            If CIntSafty(gdbRDMst("Flg").ToString) <> 2 Then
                                'システム設定と資料集条件不一致
                                intKouseiFlg = 1
                            End If
                        Case 3
                            If CIntSafty(gdbRDMst("Flg").ToString) <> 3 Then
                                'システム設定と資料集条件不一致
                                intKouseiFlg = 1
                            End If
                    End Select
                End If

                'システム設定と資料集条件一致している場合のみ下記メイン処理
                If intKouseiFlg = 0 Then
                    ' By default each kept record yields a single grid row that carries its full
                    ' Daisu as the quantity.
                    strBuf = gdbRDMst("Daisu").ToString
                    intDaisu = CIntSafty(strBuf)
                    intDaisuCnt = 1

                    '詳細集計時は室内機,室外機を台数分の行に展開する
                    If intMode = 1 Then
                        If AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "CS" Or _
                            AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "CU" Then
                            intDaisuCnt = intDaisu
                        End If
                    End If

                    '台数の繰り返し
                    For intSyouiFlg = 1 To intDaisuCnt
                        '行数を設定
                        With objTarget
                            .Rows.Count += 1
                            intLCnt = intLCnt + 1
                            'データをセット
                            If AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "CS" Then
                                .Item(intLCnt, 0) = "室内機"
                            ElseIf AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "CU" Then
                                .Item(intLCnt, 0) = "室外機"
                            ElseIf AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "FY" Then
                                .Item(intLCnt, 0) = "本体"
                            Else
                                .Item(intLCnt, 0) = "部材"
                            End If

                            .Item(intLCnt, 1) = gdbRDMst("Kousei").ToString
                            ' Expanded rows get quantity 1 each, so the total over them equals
                            ' Daisu; an unexpanded record has intDaisuCnt 1 and stores Daisu
                            ' itself.
                            If intDaisuCnt > 1 Then
                                .Item(intLCnt, 4) = 1
                            Else
                                .Item(intLCnt, 4) = CIntSafty(gdbRDMst("Daisu").ToString)
                            End If
                        End With
                    Next
                End If
            End While
        End If

        ' The reader is closed before the second pass, which works only on the rows already in the
        ' grid.
        gdbRDMst.Close()

        '半角+全角品名コード毎にカウント
        Dim intHinmei_Tanka As Integer
        Dim strHinbanCode_Buf As String

        intHinmei_Tanka = 0
        strHinbanCode_Buf = ""
        ' Second pass over the finished rows: SetHinmeiTanka receives each trimmed code plus
        ' intHinmei_Tanka and strHinbanCode_Buf by reference, and whatever it leaves in them goes
        ' to columns 2 and 3. Column 3 is the value Get_PacTanka_Gaiki multiplies by the quantity
        ' in column 4. The two variables are not reset between rows, so a row keeps the previous
        ' row's values unless SetHinmeiTanka overwrites them.
        For intLCnt = 1 To objTarget.Rows.Count - 1
            strChk = Trim$(objTarget.Item(intLCnt, 1))
            Call SetHinmeiTanka(strChk, intHinmei_Tanka, strHinbanCode_Buf)
            '単数量の累計をセット
            objTarget.Item(intLCnt, 2) = strHinbanCode_Buf
            objTarget.Item(intLCnt, 3) = intHinmei_Tanka
        Next
    End Sub

    ''' <summary>
    ''' PAC規格本体の標準オプション品番単価累計を返す関数
    ''' </summary>
    ''' <param name="strHinban">検索品番</param>
    ''' <param name="intHontID">規格本体ID</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Get_PacTanka_Set(ByRef strHinban As String, ByVal intHontID As Short) As Integer
        Dim intKikiKbn As Short             '機器区分
        Dim intTanka As Integer

        intTanka = 0

        ' Nothing is computed unless IsPAC_Set of the GetKikiFlg_N result is 1; otherwise the
        ' return value is never assigned and the function returns 0, the Integer default.
        intKikiKbn = IsPAC_Set(GetKikiFlg_N(strHinban))
        '規格対象の場合処理続行
        If intKikiKbn = 1 Then
            Dim intRotation As Short            '回転数
            Dim intL_mode As Short
            Dim intGaikiFlg As Short
            Dim cmdDB As OleDb.OleDbCommand
            Dim dbRDData As OleDb.OleDbDataReader
            Dim strBuf As String

            intRotation = 0
            intL_mode = 0
            intGaikiFlg = 0

            '機器構成テーブルから構成品の品番一覧を取得（フレックスグリッド/splKousei）
            cmdDB = New OleDb.OleDbCommand
            cmdDB.Connection = gcnDatabase
            ' HontID is concatenated into the SQL text as a number, and rows are read in BuzaiID
            ' order on the gcnDatabase connection, not the master one.
            cmdDB.CommandText = "select * from tblHinbanD WHERE HontID=" & intHontID & " ORDER BY BuzaiID"
            '部材データのSQL文実行
            dbRDData = cmdDB.ExecuteReader

            If dbRDData.HasRows = False Then
                '構成部材無し
                GoTo NextDataGet
            End If

            ' Exit While after one Read keeps only the first record's Rotation; with no records
            ' Rotation stays 0.
            While dbRDData.Read
                strBuf = dbRDData("Rotation")
                intRotation = CIntSafty(strBuf)
                Exit While
            End While

            '構成部材クローズ
NextDataGet:
            ' The GoTo for an empty result lands here, so the reader is closed on both paths.
            dbRDData.Close()

            ' Only gintKisyuNo 41 produces a price, and only when Rotation is 2 or more; for 51,
            ' or for a lower Rotation, the result stays 0.
            Select Case gintKisyuNo
                Case 41
                    '構成品を調べ外器の有無をチェック
                    If intRotation >= 2 Then
                        ' Rotation is passed as the intGaikiFlg condition for Get_Kousei, and
                        ' intL_mode 0 keeps CS and CU records unexpanded. frmMain.flexKousei
                        ' serves as the work grid, so its earlier contents are replaced by this
                        ' product's configuration.
                        intTanka = Get_PacTanka_Gaiki(frmMain.flexKousei, strHinban, intRotation, intL_mode)
                    End If

                Case 51

            End Select

            Get_PacTanka_Set = intTanka
        End If
    End Function

    ''' <summary>
    ''' PAC規格本体の標準オプション品番単価累計を返す関数
    ''' </summary>
    ''' <param name="objTarget">規格に対応した機器構成で構成設定されたフレックスグリッド</param>
    ''' <param name="strHinban">検索品番</param>
    ''' <param name="intGaikiFlg">構成条件フラグ</param>
    ''' <param name="intMode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Get_PacTanka_Gaiki(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid, _
                                       ByRef strHinban As String, _
                                       ByRef intGaikiFlg As Short, _
                                       ByVal intMode As Short) As Integer
        Dim lngRow As Short                 'Rowカウンタ
        Dim lngTanka As Integer             '単価
        Dim lngTanka_Goukei As Integer      '単価累計
        Dim uintDaisu As Short              '台数

        '初期値
        lngRow = 0
        lngTanka = 0
        uintDaisu = 0
        lngTanka_Goukei = 0

        '規格に対応する機器構成の表示
        Call Get_Kousei(objTarget, strHinban, intGaikiFlg, intMode)

        '機器名盤単価×台数を累計
        For lngRow = 1 To objTarget.Rows.Count - 1
            ' Rows start at 1 to skip the header, and each adds column 3 times column 4; for
            ' example, rows (1200, 2) and (300, 1) give 1200×2 + 300×1 = 2700.
            lngTanka = CLngSafty(objTarget.Item(lngRow, 3))
            ' The quantity is narrowed with CShort, so it must fit in a Short; the product and the
            ' running total use Integer arithmetic, which raises an overflow exception past the
            ' Integer range when overflow checks are on.
            uintDaisu = CShort(CLngSafty(objTarget.Item(lngRow, 4)))
            lngTanka_Goukei = lngTanka_Goukei + (lngTanka * uintDaisu)
        Next

        Get_PacTanka_Gaiki = lngTanka_Goukei

    End Function


    'DBデータセット
    Public Sub SetSpecData(ByVal strHinban As String, ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid, ByVal intCnt As Short)
        Dim intHontID As Short              '規格本体ID
        Dim intL_CNT As Short               'ループカウンタ
        Dim intWL_CNT As Short              'ループカウンタ
        Dim intRowCNT As Short              'Rowカウンタ
        Dim intRecCnt As Short              'レコードカウンタ
        Dim strHinmei As String             '品名
        Dim strHinmei_Disp As String        '品名(表示用)
        Dim strSpecName As String
        Dim strKoumokuName As String        '項目名
        Dim strDispForm As String           '数値書式
        Dim strDispVal As String            '表示数値
        Dim sngDispNum As Single            '数値
        Dim sngSize_H As Single             '数値
        Dim sngSize_W As Single             '数値
        Dim sngSize_D As Single             '数値
        Dim sngZyuryo As Single             '数値
        Dim intSpec_Hnum As Short           '外形寸法(H)の行
        Dim intSpec_Wnum As Short           '外形寸法(W)の行
        Dim intSpec_Dnum As Short           '外形寸法(D)の行
        Dim intSpec_Znum As Short           '質量の行
        Dim intRotation As Short            '回転数
        Dim strDengen As String
        Dim strChk As String

        intRotation = 0
        ' The HontID used for the Rotation lookup comes from the rec_no of entry intCnt in D_C1.
        intHontID = D_C1(intCnt).rec_no
        intWL_CNT = 0
        intRecCnt = 0
        strSpecName = ""
        strKoumokuName = ""
        strHinmei_Disp = ""
        strDispForm = ""
        strDispVal = ""
        sngDispNum = 0
        sngSize_H = 0
        sngSize_W = 0
        sngSize_D = 0
        sngZyuryo = 0
        intSpec_Hnum = 0
        intSpec_Wnum = 0
        intSpec_Dnum = 0
        intSpec_Znum = 0
        strDengen = ""

        'セット品番ならばオンオフチェック
        Dim intKikiKbn As Short                     '機器区分
        ' A result of 1 treats the product as a set: it triggers the Rotation lookup in the 41
        ' branch, hides the overall size and mass rows in the 51 branch, and adds per-unit size
        ' and mass lines at the end.
        intKikiKbn = IsPAC_Set(GetKikiFlg_N(strHinban))

        Select Case gintKisyuNo
            Case 41
                If intKikiKbn = 1 Then
                    Dim cmdDB As OleDb.OleDbCommand
                    Dim dbRDData As OleDb.OleDbDataReader

                    '機器構成テーブルから構成品の品番一覧を取得（フレックスグリッド/splKousei）
                    cmdDB = New OleDb.OleDbCommand
                    cmdDB.Connection = gcnDatabase
                    ' This is the same lookup as in Get_PacTanka_Set: only the first row's
                    ' Rotation is kept, and it stays 0 when tblHinbanD has no rows for this
                    ' HontID.
                    cmdDB.CommandText = "select * from tblHinbanD WHERE HontID=" & intHontID & " ORDER BY BuzaiID"
                    '部材データのSQL文実行
                    dbRDData = cmdDB.ExecuteReader

                    If dbRDData.HasRows = False Then
                        '構成部材無し
                        GoTo NextDataGet
                    End If

                    While dbRDData.Read
                        strChk = dbRDData("Rotation")
                        intRotation = CIntSafty(strChk)
                        Exit While
                    End While

                    '構成部材クローズ
NextDataGet:
                    dbRDData.Close()
                End If

                ' Column 13 holds each field's value for the current product. It is zeroed first
                ' because ReadSpecData writes only positive values, so a field missing for this
                ' product would otherwise show the previous product's number.
                For intWL_CNT = 1 To frmMain.flexSpecOnOffPAC.Rows.Count - 1
                    frmMain.flexSpecOnOffPAC.Item(intWL_CNT, 13) = 0
                Next

                ' ReadSpecData fills column 13 and returns the power text in strDengen, which
                ' stays empty when neither phase nor voltage is positive.
                Call ReadSpecData(strHinban, strDengen)
                'グリッドのデータを設定
                For intWL_CNT = 1 To frmMain.flexSpecOnOffPAC.Rows.Count - 1
                    If Trim$(frmMain.flexSpecOnOffPAC.Item(intWL_CNT, 1)) = "Size_H" Then
                        intSpec_Hnum = intWL_CNT
                    ElseIf Trim$(frmMain.flexSpecOnOffPAC.Item(intWL_CNT, 1)) = "Size_W" Then
                        intSpec_Wnum = intWL_CNT
                    ElseIf Trim$(frmMain.flexSpecOnOffPAC.Item(intWL_CNT, 1)) = "Size_D" Then
                        intSpec_Dnum = intWL_CNT
                    ElseIf Trim$(frmMain.flexSpecOnOffPAC.Item(intWL_CNT, 1)) = "Zyuryo" Then
                        intSpec_Znum = intWL_CNT
                    End If
                Next

                With objTarget
                    ' The output is reset to its header row; every on/off row from 3 onward with a
                    ' non-zero value becomes one text line in column 0.
                    .Rows.Count = 1
                    For intRowCNT = 1 To frmMain.flexSpecOnOffPAC.Rows.Count - 1
                        ' Rows 1 and 2 of the on/off grid are never listed as lines here.
                        If intRowCNT = 1 Or intRowCNT = 2 Then
                            Continue For
                        End If
                        If CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT, 13)) <> 0 Then
                            .Rows.Count += 1
                            intRecCnt = .Rows.Count - 1
                            strSpecName = Trim$(frmMain.flexSpecOnOffPAC.Item(intRowCNT, 1))
                            strKoumokuName = Trim$(frmMain.flexSpecOnOffPAC.Item(intRowCNT, 3))
                            '単位の書式
                            sngDispNum = CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT, 13))
                            strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intRowCNT, 12))
                            strDispVal = Format(sngDispNum, strDispForm)
                            ' A line reads item name, formatted value and unit, with column 12 as
                            ' the Format pattern; for example, name "Cooling", value 5.6, pattern
                            ' "0.0" and unit "kW" give "Cooling 5.6 kW".
                            strHinmei_Disp = strKoumokuName & " " & strDispVal
                            strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffPAC.Item(intRowCNT, 4)
                            .Item(intRecCnt, 0) = strHinmei_Disp

                            Select Case strSpecName
                                ' For Comp_p, Comp2_p, H_power, Send_pi and Send_po the next grid
                                ' row, when positive, is appended as "× value" and then skipped by
                                ' advancing intRowCNT, so the pair takes one line; for example 2.2
                                ' kW followed by 2 gives "... 2.2 kW × 2". This relies on the
                                ' partner field sitting in the very next row.
                                Case "Comp_p"
                                    '能力
                                    If CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 13)) > 0 Then
                                        sngDispNum = CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 13))
                                        strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 12))
                                        strDispVal = Format(sngDispNum, strDispForm)
                                        strHinmei_Disp = strHinmei_Disp & " × " & strDispVal
                                        .Item(intRecCnt, 0) = strHinmei_Disp
                                        intRowCNT = intRowCNT + 1
                                    End If
                                Case "Comp2_p"
                                    '能力
                                    If CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 13)) > 0 Then
                                        sngDispNum = CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 13))
                                        strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 12))
                                        strDispVal = Format(sngDispNum, strDispForm)
                                        strHinmei_Disp = strHinmei_Disp & " × " & strDispVal
                                        .Item(intRecCnt, 0) = strHinmei_Disp
                                        intRowCNT = intRowCNT + 1
                                    End If

                                Case "H_power"
                                    '消費電力
                                    If CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 13)) > 0 Then
                                        sngDispNum = CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 13))
                                        strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 12))
                                        strDispVal = Format(sngDispNum, strDispForm)
                                        strHinmei_Disp = strHinmei_Disp & " × " & strDispVal
                                        .Item(intRecCnt, 0) = strHinmei_Disp
                                        intRowCNT = intRowCNT + 1
                                    End If

                                Case "Send_pi"
                                    '風量
                                    If CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 13)) > 0 Then
                                        sngDispNum = CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 13))
                                        strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 12))
                                        strDispVal = Format(sngDispNum, strDispForm)
                                        strHinmei_Disp = strHinmei_Disp & " × " & strDispVal
                                        .Item(intRecCnt, 0) = strHinmei_Disp
                                        intRowCNT = intRowCNT + 1
                                    End If

                                Case "Send_po"
                                    '風量
                                    If CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 13)) > 0 Then
                                        sngDispNum = CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 13))
                                        strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intRowCNT + 1, 12))
                                        strDispVal = Format(sngDispNum, strDispForm)
                                        strHinmei_Disp = strHinmei_Disp & " × " & strDispVal
                                        .Item(intRecCnt, 0) = strHinmei_Disp
                                        intRowCNT = intRowCNT + 1
                                    End If

                                ' Blow lines get a note that the figure is per unit.
                                Case "Blow"
                                    '風量
                                    strHinmei_Disp = strHinmei_Disp & "(数値は1台当たり)"
                                    .Item(intRecCnt, 0) = strHinmei_Disp

                                ' Size_H collects W and D from their own rows and builds one
                                ' "H…×W…×D…" line with the H row's format and unit. It then jumps
                                ' intRowCNT to the D row, or to the W row when D is absent, so
                                ' those rows are not listed again; for example H 1800, W 600 and D
                                ' 350 give one line. The jump assumes W and D come after H in the
                                ' grid.
                                Case "Size_H"
                                    strChk = "外形寸法"
                                    sngSize_H = CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT, 13))

                                    If intSpec_Wnum > 0 Then
                                        If CSngSafty(frmMain.flexSpecOnOffPAC.Item(intSpec_Wnum, 13)) > 0 Then
                                            sngSize_W = CSngSafty(frmMain.flexSpecOnOffPAC.Item(intSpec_Wnum, 13))
                                        End If
                                    End If

                                    If intSpec_Dnum > 0 Then
                                        If CSngSafty(frmMain.flexSpecOnOffPAC.Item(intSpec_Dnum, 13)) > 0 Then
                                            sngSize_D = CSngSafty(frmMain.flexSpecOnOffPAC.Item(intSpec_Dnum, 13))
                                        End If
                                    End If

                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intRowCNT, 12))
                                    strDispVal = Format(sngSize_H, strDispForm)
                                    strHinmei_Disp = strChk & " H" & strDispVal
                                    If sngSize_W > 0 Then
                                        '単位の書式
                                        strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intRowCNT, 12))
                                        strDispVal = Format(sngSize_W, strDispForm)
                                        strHinmei_Disp = strHinmei_Disp & "×W" & strDispVal
                                    End If
                                    If sngSize_D > 0 Then
                                        '単位の書式
                                        strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intRowCNT, 12))
                                        strDispVal = Format(sngSize_D, strDispForm)
                                        strHinmei_Disp = strHinmei_Disp & "×D" & strDispVal
                                    End If

                                    strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffPAC.Item(intRowCNT, 4)
                                    .Item(intRecCnt, 0) = strHinmei_Disp
                                    If intSpec_Dnum > 0 Then
                                        intRowCNT = intSpec_Dnum
                                    ElseIf intSpec_Wnum > 0 Then
                                        intRowCNT = intSpec_Wnum
                                    End If

                                ' Reached when the H row is zero or absent: W and D are merged the
                                ' same way and the D row is skipped.
                                Case "Size_W"
                                    strChk = "外形寸法"
                                    sngSize_W = CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT, 13))

                                    If intSpec_Dnum > 0 Then
                                        If CSngSafty(frmMain.flexSpecOnOffPAC.Item(intSpec_Dnum, 13)) > 0 Then
                                            sngSize_D = CSngSafty(frmMain.flexSpecOnOffPAC.Item(intSpec_Dnum, 13))
                                        End If
                                    End If
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intRowCNT, 12))
                                    strDispVal = Format(sngSize_W, strDispForm)
                                    strHinmei_Disp = strChk & " W" & strDispVal
                                    If sngSize_D > 0 Then
                                        '単位の書式
                                        strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intRowCNT, 12))
                                        strDispVal = Format(sngSize_D, strDispForm)
                                        strHinmei_Disp = strHinmei_Disp & "×D" & strDispVal
                                    End If
                                    strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffPAC.Item(intRowCNT, 4)
                                    .Item(intRecCnt, 0) = strHinmei_Disp
                                    If intSpec_Dnum > 0 Then
                                        intRowCNT = intSpec_Dnum
                                    End If

                                ' Reached only when H and W are both zero or absent, because the H
                                ' and W cases jump past the D row.
                                Case "Size_D"
                                    strChk = "外形寸法"
                                    sngSize_D = CSngSafty(frmMain.flexSpecOnOffPAC.Item(intRowCNT, 13))
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intRowCNT, 12))
                                    strDispVal = Format(sngSize_D, strDispForm)
                                    strHinmei_Disp = strChk & " D" & strDispVal
                                    strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffPAC.Item(intRowCNT, 4)
                                    .Item(intRecCnt, 0) = strHinmei_Disp
                            End Select
                        End If
                    Next
                End With
            ' The 51 branch repeats the steps against flexSpecOnOffRAC with Rotation fixed at 0;
            ' only Size_H, Size_W and Size_D get special handling, so paired fields such as Comp_p
            ' stay on separate lines.
            Case 51
                intRotation = 0
                For intWL_CNT = 1 To frmMain.flexSpecOnOffRAC.Rows.Count - 1
                    frmMain.flexSpecOnOffRAC.Item(intWL_CNT, 13) = 0
                Next

                Call ReadSpecData(strHinban, strDengen)
                'グリッドのデータを設定
                For intWL_CNT = 1 To frmMain.flexSpecOnOffRAC.Rows.Count - 1
                    If Trim$(frmMain.flexSpecOnOffRAC.Item(intWL_CNT, 1)) = "Size_H" Then
                        intSpec_Hnum = intWL_CNT
                    ElseIf Trim$(frmMain.flexSpecOnOffRAC.Item(intWL_CNT, 1)) = "Size_W" Then
                        intSpec_Wnum = intWL_CNT
                    ElseIf Trim$(frmMain.flexSpecOnOffRAC.Item(intWL_CNT, 1)) = "Size_D" Then
                        intSpec_Dnum = intWL_CNT
                    ElseIf Trim$(frmMain.flexSpecOnOffRAC.Item(intWL_CNT, 1)) = "Zyuryo" Then
                        intSpec_Znum = intWL_CNT
                    End If
                Next

                With objTarget
                    .Rows.Count = 1
                    For intRowCNT = 1 To frmMain.flexSpecOnOffRAC.Rows.Count - 1
                        ' As in the 41 branch, rows 1 and 2 are never listed as lines.
                        If intRowCNT = 1 Or intRowCNT = 2 Then
                            Continue For
                        End If
                        If CSngSafty(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 13)) <> 0 Then
                            'セット品番の場合(外形寸法、質量は非表示)
                            If intKikiKbn = 1 Then
                                strChk = Trim$(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 1))
                                ' The empty Then lets other fields through, while Size_H, Size_W,
                                ' Size_D and Zyuryo reach Continue For, so a set product shows no
                                ' overall size or mass because per-unit lines are added after this
                                ' Select.
                                If strChk <> "Size_H" AndAlso _
                                    strChk <> "Size_W" AndAlso _
                                    strChk <> "Size_D" AndAlso _
                                    strChk <> "Zyuryo" Then
                                Else
                                    Continue For
                                End If

                            End If

                            .Rows.Count += 1
                            intRecCnt = .Rows.Count - 1
                            'フレックスグリッドの品目にないフィールド
                            strSpecName = Trim$(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 1))
                            strKoumokuName = Trim$(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 3))
                            sngDispNum = CSngSafty(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 13))
                            '単位の書式
                            strDispForm = CStr(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 12))
                            strDispVal = Format(sngDispNum, strDispForm)
                            strHinmei_Disp = strKoumokuName & " " & strDispVal
                            strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffRAC.Item(intRowCNT, 4)
                            .Item(intRecCnt, 0) = strHinmei_Disp

                            ' Same merging as in the 41 branch: H absorbs W and D into one line
                            ' and skips past their rows.
                            If strSpecName = "Size_H" Then
                                strChk = "外形寸法"
                                sngSize_H = CSngSafty(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 13))

                                If intSpec_Wnum > 0 Then
                                    If CSngSafty(frmMain.flexSpecOnOffRAC.Item(intSpec_Wnum, 13)) > 0 Then
                                        sngSize_W = CSngSafty(frmMain.flexSpecOnOffRAC.Item(intSpec_Wnum, 13))
                                    End If
                                End If

                                If intSpec_Dnum > 0 Then
                                    If CSngSafty(frmMain.flexSpecOnOffRAC.Item(intSpec_Dnum, 13)) > 0 Then
                                        sngSize_D = CSngSafty(frmMain.flexSpecOnOffRAC.Item(intSpec_Dnum, 13))
                                    End If
                                End If

                                '単位の書式
                                strDispForm = CStr(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 12))
                                strDispVal = Format(sngSize_H, strDispForm)
                                strHinmei_Disp = strChk & " H" & strDispVal
                                If sngSize_W > 0 Then
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 12))
                                    strDispVal = Format(sngSize_W, strDispForm)
                                    strHinmei_Disp = strHinmei_Disp & "×W" & strDispVal
                                End If
                                If sngSize_D > 0 Then
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 12))
                                    strDispVal = Format(sngSize_D, strDispForm)
                                    strHinmei_Disp = strHinmei_Disp & "×D" & strDispVal
                                End If

                                strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffRAC.Item(intRowCNT, 4)
                                .Item(intRecCnt, 0) = strHinmei_Disp
                                If intSpec_Dnum > 0 Then
                                    intRowCNT = intSpec_Dnum
                                ElseIf intSpec_Wnum > 0 Then
                                    intRowCNT = intSpec_Wnum
                                End If
                            ElseIf strSpecName = "Size_W" Then
                                strChk = "外形寸法"
                                sngSize_W = CSngSafty(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 13))
                                If intSpec_Dnum > 0 Then
                                    If CSngSafty(frmMain.flexSpecOnOffRAC.Item(intSpec_Dnum, 13)) > 0 Then
                                        sngSize_D = CSngSafty(frmMain.flexSpecOnOffRAC.Item(intSpec_Dnum, 13))
                                    End If
                                End If
                                '単位の書式
                                strDispForm = CStr(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 12))
                                strDispVal = Format(sngSize_W, strDispForm)
                                strHinmei_Disp = strChk & " W" & strDispVal
                                If sngSize_D > 0 Then
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 12))
                                    strDispVal = Format(sngSize_D, strDispForm)
                                    strHinmei_Disp = strHinmei_Disp & "×D" & strDispVal
                                End If
                                strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffRAC.Item(intRowCNT, 4)
                                .Item(intRecCnt, 0) = strHinmei_Disp
                                If intSpec_Dnum > 0 Then
                                    intRowCNT = intSpec_Dnum
                                End If
                            ElseIf strSpecName = "Size_D" Then
                                strChk = "外形寸法"
                                sngSize_D = CSngSafty(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 13))
                                '単位の書式
                                strDispForm = CStr(frmMain.flexSpecOnOffRAC.Item(intRowCNT, 12))
                                strDispVal = Format(sngSize_D, strDispForm)
                                strHinmei_Disp = strChk & " D" & strDispVal
                                strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffRAC.Item(intRowCNT, 4)
                                .Item(intRecCnt, 0) = strHinmei_Disp
                            End If
                        End If
                    Next
                End With
        End Select

        '電源出力(PACB,PACW,RACW)
        If strDengen <> "" Then
            ' With at least one line written, the power text goes onto the first output line,
            ' which is padded with spaces and cut to 26 characters so the text starts at a fixed
            ' column; a longer line loses everything after character 26. For example, phase 3 and
            ' voltage 200 append "3φ200V" at position 27.
            If intRecCnt > 0 Then
                intRecCnt = 1
                strChk = objTarget.Item(intRecCnt, 0) & Space(50)
                strChk = strChk.Substring(0, 26)
                strChk = strChk & strDengen
                objTarget.Item(intRecCnt, 0) = strChk
            Else
                ' With no spec lines, a new line is added holding 36 spaces followed by the power
                ' text.
                objTarget.Rows.Count += 1
                intRecCnt = objTarget.Rows.Count - 1
                strChk = Space(50)
                strChk = strChk.Substring(0, 36)
                strChk = strChk & strDengen
                objTarget.Item(intRecCnt, 0) = strChk
            End If
        End If

        If intKikiKbn = 1 Then
            Dim intFlg As Short                         '台数
            Dim intSitugai_Num As Short                 '室内機番号
            Dim intGaiki_Num As Short                   '室外機番号
            Dim intGaikiDispFlg As Short                '外器表示をするフラグ

            intL_CNT = 0
            ' Kousei_SpecSet fills frmMain.flexKouseiSpec with one row per CS or CU record (label,
            ' code, Daisu, mass, H, W, D) and receives Rotation as its condition flag; Rotation is
            ' 0 in the 51 branch.
            Call Kousei_SpecSet(strHinban, intRotation, frmMain.flexKouseiSpec)

            '機器構成が選択されていない場合などもあるので、台数チェックを行う。
            If frmMain.flexKouseiSpec.Rows.Count <= 1 Then

            Else
                Dim intSitugai_This As Short                '室内機数(台確定済)
                Dim intGaiki_This As Short                  '外器数(台確定済)

                '台数のチェック
                intSitugai_This = 0
                intGaiki_This = 0
                sngSize_H = 0
                sngSize_W = 0
                sngSize_D = 0
                sngZyuryo = 0
                ' First pass: counts indoor and outdoor rows so a number is added to a label only
                ' when more than one unit of that kind exists.
                For intL_CNT = 1 To frmMain.flexKouseiSpec.Rows.Count - 1
                    Select Case frmMain.flexKouseiSpec.Item(intL_CNT, 0)
                        Case "室内機"
                            intSitugai_This = intSitugai_This + 1
                        Case "室外機"
                            intGaiki_This = intGaiki_This + 1
                    End Select
                Next

                intSitugai_Num = 0
                intGaiki_Num = 0
                intGaikiDispFlg = 0

                ' Second pass: numbers each unit within its own kind and builds its lines; for
                ' example two indoor rows and one outdoor row give indoor labels ending 1 and 2
                ' and an unnumbered outdoor label.
                For intL_CNT = 1 To frmMain.flexKouseiSpec.Rows.Count - 1
                    Select Case frmMain.flexKouseiSpec.Item(intL_CNT, 0)
                        Case "室内機"
                            intSitugai_Num = intSitugai_Num + 1
                            intGaikiDispFlg = 0
                        Case "室外機"
                            intGaiki_Num = intGaiki_Num + 1
                            intGaikiDispFlg = 1
                    End Select

                    ' Sizes and mass are reset for every unit, so one unit's values never carry
                    ' into the next.
                    sngSize_H = 0
                    sngSize_W = 0
                    sngSize_D = 0
                    sngZyuryo = 0
                    strHinmei = frmMain.flexKouseiSpec.Item(intL_CNT, 0)
                    '品名(表示用) = 機器名 台数番号
                    Select Case intGaikiDispFlg
                        Case 0
                            '台数が複数あるとき機器番号の表示を行う
                            If intSitugai_This > 1 Then
                                strHinmei = frmMain.flexKouseiSpec.Item(intL_CNT, 0) & CStr(intSitugai_Num)
                            End If

                        Case 1
                            '台数が複数あるとき機器番号の表示を行う
                            If intGaiki_This > 1 Then
                                strHinmei = frmMain.flexKouseiSpec.Item(intL_CNT, 0) & CStr(intGaiki_Num)
                            End If
                    End Select

                    '外形寸法を表示
                    If intSpec_Hnum > 0 Then
                        ' A size line is built only when the on/off grid has an H, W or D row, and
                        ' the first of these that exists decides which dimension leads. A
                        ' dimension is shown only if its row exists and the unit's value is
                        ' positive, using that row's format and the H row's unit.
                        strChk = strHinmei & "外形寸法 "
                        If CSngSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 4)) > 0 Then
                            sngSize_H = CSngSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 4))
                        End If

                        If intSpec_Wnum > 0 Then
                            If CSngSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 5)) > 0 Then
                                sngSize_W = CSngSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 5))
                            End If
                        End If

                        If intSpec_Dnum > 0 Then
                            If CSngSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 6)) > 0 Then
                                sngSize_D = CSngSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 6))
                            End If
                        End If

                        If sngSize_H > 0 Then
                            Select Case gintKisyuNo
                                Case 41
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intSpec_Hnum, 12))
                                Case 51
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffRAC.Item(intSpec_Hnum, 12))
                            End Select
                            strDispVal = Format(sngSize_H, strDispForm)
                            strHinmei_Disp = strChk & " H" & strDispVal
                        Else
                            strHinmei_Disp = strChk
                        End If

                        If sngSize_W > 0 Then
                            Select Case gintKisyuNo
                                Case 41
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intSpec_Wnum, 12))
                                Case 51
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffRAC.Item(intSpec_Wnum, 12))
                            End Select
                            strDispVal = Format(sngSize_W, strDispForm)
                            strHinmei_Disp = strHinmei_Disp & "×W" & strDispVal
                        End If

                        If sngSize_D > 0 Then
                            Select Case gintKisyuNo
                                Case 41
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intSpec_Dnum, 12))
                                Case 51
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffRAC.Item(intSpec_Dnum, 12))
                            End Select
                            strDispVal = Format(sngSize_D, strDispForm)
                            strHinmei_Disp = strHinmei_Disp & "×D" & strDispVal
                        End If

                        Select Case gintKisyuNo
                            Case 41
                                strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffPAC.Item(intSpec_Hnum, 4)
                            Case 51
                                strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffRAC.Item(intSpec_Hnum, 4)
                        End Select

                        '台数が2台以上の場合 品番右に台数表示を加える
                        intFlg = CIntSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 2))
                        ' A Daisu above 1 is appended as "×n"; for example, a unit with Daisu 2
                        ' ends with "×2".
                        If intFlg > 1 Then
                            strHinmei_Disp = strHinmei_Disp & "×" & CIntSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 2))
                        End If

                        'グリッドを一行追加
                        With objTarget
                            ' Unit lines are appended after the spec lines and any power line, so
                            ' they always come last.
                            .Rows.Count += 1
                            intRecCnt = .Rows.Count - 1

                            .Item(intRecCnt, 0) = strHinmei_Disp
                        End With
                    ElseIf intSpec_Wnum > 0 Then
                        ' With no H row, the line starts with W and H is forced to 0; as in the H
                        ' case, a line holding just the label is still added when W and D are both
                        ' 0.
                        strChk = strHinmei & "外形寸法 "
                        sngSize_H = 0
                        If CSngSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 5)) > 0 Then
                            sngSize_W = CSngSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 5))
                        End If

                        If intSpec_Dnum > 0 Then
                            If CSngSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 6)) > 0 Then
                                sngSize_D = CSngSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 6))
                            End If
                        End If

                        If sngSize_W > 0 Then
                            Select Case gintKisyuNo
                                Case 41
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intSpec_Wnum, 12))
                                Case 51
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffRAC.Item(intSpec_Wnum, 12))
                            End Select
                            strDispVal = Format(sngSize_W, strDispForm)
                            strHinmei_Disp = strChk & " W" & strDispVal
                        Else
                            strHinmei_Disp = strChk
                        End If

                        If sngSize_D > 0 Then
                            Select Case gintKisyuNo
                                Case 41
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intSpec_Dnum, 12))
                                Case 51
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffRAC.Item(intSpec_Dnum, 12))
                            End Select
                            strDispVal = Format(sngSize_D, strDispForm)
                            strHinmei_Disp = strHinmei_Disp & "×D" & strDispVal
                        End If

                        Select Case gintKisyuNo
                            Case 41
                                strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffPAC.Item(intSpec_Wnum, 4)
                            Case 51
                                strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffRAC.Item(intSpec_Wnum, 4)
                        End Select

                        '台数が2台以上の場合 品番右に台数表示を加える
                        intFlg = CIntSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 2))
                        If intFlg > 1 Then
                            strHinmei_Disp = strHinmei_Disp & "×" & CIntSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 2))
                        End If

                        'グリッドを一行追加
                        With objTarget
                            .Rows.Count += 1
                            intRecCnt = .Rows.Count - 1

                            .Item(intRecCnt, 0) = strHinmei_Disp
                        End With

                    ElseIf intSpec_Dnum > 0 Then
                        ' When only the D row exists, a line is added only for a positive D,
                        ' unlike the H and W cases, which add a label-only line.
                        strChk = strHinmei & "外形寸法 "
                        sngSize_H = 0
                        sngSize_W = 0
                        If CSngSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 6)) > 0 Then
                            sngSize_D = CSngSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 6))
                        End If

                        If sngSize_D > 0 Then
                            Select Case gintKisyuNo
                                Case 41
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intSpec_Dnum, 12))
                                Case 51
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffRAC.Item(intSpec_Dnum, 12))
                            End Select
                            strDispVal = Format(sngSize_D, strDispForm)
                            strHinmei_Disp = strChk & " D" & strDispVal

                            Select Case gintKisyuNo
                                Case 41
                                    strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffPAC.Item(intSpec_Dnum, 4)
                                Case 51
                                    strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffRAC.Item(intSpec_Dnum, 4)
                            End Select

                            '台数が2台以上の場合 品番右に台数表示を加える
                            intFlg = CIntSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 2))
                            If intFlg > 1 Then
                                strHinmei_Disp = strHinmei_Disp & "×" & CIntSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 2))
                            End If

                            'グリッドを一行追加
                            With objTarget
                                .Rows.Count += 1
                                intRecCnt = .Rows.Count - 1

                                .Item(intRecCnt, 0) = strHinmei_Disp
                            End With
                        End If
                    End If
                    '質量を表示
                    If intSpec_Znum > 0 Then
                        ' A mass line follows each unit's size line, but only when the on/off grid
                        ' has a Zyuryo row and the unit's mass is positive.
                        strChk = strHinmei & "質量 "
                        If CSngSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 3)) > 0 Then
                            sngZyuryo = CSngSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 3))
                        End If
                        If sngZyuryo > 0 Then
                            Select Case gintKisyuNo
                                Case 41
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffPAC.Item(intSpec_Znum, 12))
                                Case 51
                                    '単位の書式
                                    strDispForm = CStr(frmMain.flexSpecOnOffRAC.Item(intSpec_Znum, 12))
                            End Select
                            strDispVal = Format(sngZyuryo, strDispForm)
                            strHinmei_Disp = strChk & strDispVal

                            Select Case gintKisyuNo
                                Case 41
                                    strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffPAC.Item(intSpec_Znum, 4)
                                Case 51
                                    strHinmei_Disp = strHinmei_Disp & " " & frmMain.flexSpecOnOffRAC.Item(intSpec_Znum, 4)
                            End Select

                            '台数が2台以上の場合 品番右に台数表示を加える
                            intFlg = CIntSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 2))
                            If intFlg > 1 Then
                                strHinmei_Disp = strHinmei_Disp & "×" & CIntSafty(frmMain.flexKouseiSpec.Item(intL_CNT, 2))
                            End If

                            'グリッドを一行追加
                            With objTarget
                                .Rows.Count += 1
                                intRecCnt = .Rows.Count - 1

                                .Item(intRecCnt, 0) = strHinmei_Disp
                            End With
                        End If
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' 品番の規格データを規格On/Offグリッドに読込
    ''' </summary>
    ''' <param name="strHinban">検索品番</param>
    ''' <param name="strDengen">電源(出力)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadSpecData(ByRef strHinban As String, ByRef strDengen As String) As Boolean
        Dim strTableName As String          'テーブル名
        Dim strHinbanCode As String         '検索品番
        Dim intPos As Short                 '"/S"の位置
        Dim strField As String              'フィールド名
        Dim intRow As Short                 'Rowカウンタ
        Dim intHzFlg As Short               '周波数選択フラグ
        Dim intDenS As Short                '電源(相)
        Dim intDenV As Short                '電源(電圧)
        Dim objSpec As C1.Win.C1FlexGrid.C1FlexGrid

        strTableName = ""
        strHinbanCode = strHinban
        intPos = 0
        strField = ""
        intRow = 0
        intHzFlg = 0
        intDenS = 0
        intDenV = 0
        ' The function always returns True; strDengen is overwritten when a positive phase is
        ' found and appended to otherwise.
        ReadSpecData = True
        objSpec = Nothing

        If Trim$(strHinban) <> "" Then
            '検索テーブルを設定
            Select Case gintKisyuNo
                Case 41
                    gcmdMst.CommandText = "select * from tbl_Spec_20"
                    strTableName = "tbl_Spec_20"
                    ' objSpec points at the on/off grid of the active family, and the spec values
                    ' are written into that grid.
                    objSpec = frmMain.flexSpecOnOffPAC
                Case 51
                    gcmdMst.CommandText = "select * from tbl_Spec_30"
                    strTableName = "tbl_Spec_30"
                    objSpec = frmMain.flexSpecOnOffRAC
                    ' For the _30 family, a code containing "/S" is looked up without its last two
                    ' characters; for example "ABC/S" is queried as "ABC".
                    intPos = CShort(InStr(strHinbanCode, "/S"))
                    If intPos > 0 Then
                        strHinbanCode = strHinbanCode.Substring(0, Len(strHinbanCode) - 2)
                    End If
            End Select

            'SQL文を作成
            gcmdMst.CommandText = gcmdMst.CommandText + " WHERE Hinban = ?"

            'ソート順を指定
            gcmdMst.CommandText = gcmdMst.CommandText + " ORDER BY Hinban"

            '規格データのSQL文実行
            gcmdMst.Parameters.Clear()
            gcmdMst.Parameters.AddWithValue("@Hinban", strHinbanCode)
            gdbRDMst = gcmdMst.ExecuteReader
            gcmdMst.Parameters.Clear()

            If gdbRDMst.HasRows = False Then

            Else
                ' Only the first matching record is used. For each on/off row the column named in
                ' column 1 is read, and when column 2 is 1 the name gets "_" and L_W.Hz appended
                ' so the matching frequency-specific column is read.
                While gdbRDMst.Read
                    For intRow = 1 To objSpec.Rows.Count - 1
                        strField = CStr(objSpec.Item(intRow, 1))
                        intHzFlg = CIntSafty(objSpec.Item(intRow, 2))
                        '周波数選択項目はフィールド名に周波数を付加
                        If intHzFlg = 1 Then
                            strField = strField & "_" & L_W.Hz
                        End If

                        If strField = "Den_s" Then
                            ' Den_s and Den_v are also kept for the power text; a stored phase of
                            ' "2" is recorded as 3.
                            If CSngSafty(gdbRDMst(strField).ToString) > 0 Then
                                If gdbRDMst(strField).ToString = "2" Then
                                    objSpec.Item(intRow, 13) = 3
                                ElseIf gdbRDMst(strField).ToString = "" Then
                                    objSpec.Item(intRow, 13) = 1
                                Else
                                    objSpec.Item(intRow, 13) = CSngSafty(gdbRDMst(strField).ToString)
                                End If
                                ' The phase is read back from the cell just written, so it
                                ' reflects the 3 substitution.
                                intDenS = CShort(objSpec.Item(intRow, 13))
                            End If
                        ElseIf strField = "Den_v" Then
                            If CSngSafty(gdbRDMst(strField).ToString) > 0 Then
                                objSpec.Item(intRow, 13) = CSngSafty(gdbRDMst(strField).ToString)
                                intDenV = CShort(objSpec.Item(intRow, 13))
                            End If
                        Else
                            ' Only positive values are written, so zero or negative fields leave
                            ' column 13 as the caller reset it.
                            If CSngSafty(gdbRDMst(strField).ToString) > 0 Then
                                objSpec.Item(intRow, 13) = CSngSafty(gdbRDMst(strField).ToString)
                            End If
                        End If
                    Next
                    Exit While
                End While
            End If

            gdbRDMst.Close()

            '電源
            If intDenS > 0 Then
                ' For example, phase 3 and voltage 200 give "3φ200V"; with no positive phase only
                ' the voltage part is appended.
                strDengen = intDenS & "φ"
            End If
            If intDenV > 0 Then
                strDengen = strDengen & intDenV & "V"
            End If
        End If

    End Function

    ''' <summary>
    ''' 規格電気関連データのOn/Offを取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSpecOut_OnOff() As Boolean
        Dim intCNT As Short                                             'ループカウンタ
        Dim strBuf As String                                            'バェッファー
        Dim intGroupNo As Short

        GetSpecOut_OnOff = False

        ' Resume Next covers the whole body: a failing statement is skipped and execution
        ' continues, so the end is reached and True is returned even if an earlier step raised an
        ' error.
        On Error Resume Next

        intGroupNo = 20

        ' A per-user copy of SpecDB.mdb is made from the master folder on first use and reused
        ' afterwards, so settings are read from the user's copy.
        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If

        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\SpecDB.mdb") = False Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\SpecDB.mdb", gIni.strUserFolder & "\SpecDB.mdb", True)
        End If

        With gcnMstSpec
            ' The Jet 4.0 OLE DB provider opens the .mdb, and the connection is closed again at
            ' the end of the function.
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\SpecDB.mdb"
            .Open()
        End With

        Dim cmdMst As OleDb.OleDbCommand
        Dim dbRDMst As OleDb.OleDbDataReader

        cmdMst = New OleDb.OleDbCommand
        cmdMst.Connection = gcnMstSpec

        With frmMain.flexSpecOnOffPAC
            intGroupNo = 20

            ' Group 20 fills flexSpecOnOffPAC and group 30 fills flexSpecOnOffRAC; each grid is
            ' first cleared to its header, and only records with Mitu_Sw True become rows, in
            ' RecNo order.
            .Rows.Count = 1

            intCNT = 0
            cmdMst.CommandText = "SELECT * FROM tbl_SpecSet WHERE GroupNo=" & intGroupNo & " ORDER BY RecNo"

            dbRDMst = cmdMst.ExecuteReader
            If dbRDMst.HasRows = False Then

            Else
                While dbRDMst.Read
                    If dbRDMst("Mitu_Sw") = True Then
                        .Rows.Count += 1
                        intCNT = intCNT + 1

                        ' Column layout relied on elsewhere: 1 field name, 2 frequency flag, 3
                        ' item name, 4 unit, 12 Format pattern, and 13 the value slot that
                        ' ReadSpecData fills and SetSpecData reads.
                        .Item(intCNT, 0) = CIntSafty(dbRDMst("GroupNo").ToString)                   'グループNo
                        .Item(intCNT, 1) = Trim$(dbRDMst("Field_Name").ToString)            'フィールド項目
                        .Item(intCNT, 2) = CIntSafty(dbRDMst("Hz_Flg").ToString)            '周波数選択フラグ
                        .Item(intCNT, 3) = Trim$(dbRDMst("KoumokuName").ToString)           '項目名
                        .Item(intCNT, 4) = Trim$(dbRDMst("Tan_Name").ToString)              '単位名
                        .Item(intCNT, 5) = dbRDMst("Disp_Sw")                               '出力Sw
                        .Item(intCNT, 6) = dbRDMst("Mitu_Sw")                               '見積画面Sw
                        .Item(intCNT, 7) = dbRDMst("Kiki_Sw")                               '機器画面sw
                        .Item(intCNT, 8) = CIntSafty(dbRDMst("RecNo").ToString)             'レコードNo
                        .Item(intCNT, 9) = CIntSafty(dbRDMst("DispNo").ToString)            '表示順
                        .Item(intCNT, 10) = CIntSafty(dbRDMst("Spec_No").ToString)           '規格項目Id
                        .Item(intCNT, 11) = Trim$(dbRDMst("Spec_Field").ToString)           '規格項目フィールド
                        .Item(intCNT, 12) = Trim$(dbRDMst("DispForm").ToString)             '数値書式
                        strBuf = dbRDMst("DispNo").ToString
                        ' A DispNo of 999 keeps the row but gives it zero display height, so its
                        ' value is still read and SetSpecData can still list it.
                        If CIntSafty(strBuf) = 999 Then
                            .Rows(intCNT).HeightDisplay = 0
                        End If
                        ' Column 13 starts at 0, which SetSpecData treats as a field with nothing
                        ' to show.
                        .Item(intCNT, 13) = 0
                    End If
                End While
            End If

            dbRDMst.Close()
        End With

        With frmMain.flexSpecOnOffRAC
            intGroupNo = 30

            .Rows.Count = 1

            intCNT = 0
            cmdMst.CommandText = "SELECT * FROM tbl_SpecSet WHERE GroupNo=" & intGroupNo & " ORDER BY RecNo"
            dbRDMst = cmdMst.ExecuteReader
            If dbRDMst.HasRows = False Then

            Else
                While dbRDMst.Read
                    If dbRDMst("Mitu_Sw") = True Then
                        .Rows.Count += 1
                        intCNT = intCNT + 1

                        .Item(intCNT, 0) = CIntSafty(dbRDMst("GroupNo").ToString)               'グループNo
                        .Item(intCNT, 1) = Trim$(dbRDMst("Field_Name").ToString)                'フィールド項目
                        ' Powe_h_L is renamed to Heat_L_P in column 1, so ReadSpecData reads the
                        ' Heat_L_P column of tbl_Spec_30 for this row.
                        If Trim$(dbRDMst("Field_Name").ToString) = "Powe_h_L" Then
                            .Item(intCNT, 1) = "Heat_L_P"
                        End If
                        .Item(intCNT, 2) = CIntSafty(dbRDMst("Hz_Flg").ToString)                '周波数選択フラグ
                        .Item(intCNT, 3) = Trim$(dbRDMst("KoumokuName").ToString)               '項目名
                        .Item(intCNT, 4) = Trim$(dbRDMst("Tan_Name").ToString)                  '単位名
                        .Item(intCNT, 5) = dbRDMst("Disp_Sw")                                   '出力Sw
                        .Item(intCNT, 6) = dbRDMst("Mitu_Sw")                                   '見積画面Sw
                        .Item(intCNT, 7) = dbRDMst("Kiki_Sw")                                   '機器画面sw
                        .Item(intCNT, 8) = CIntSafty(dbRDMst("RecNo").ToString)                 'レコードNo
                        .Item(intCNT, 9) = CIntSafty(dbRDMst("DispNo").ToString)                '表示順
                        .Item(intCNT, 10) = CIntSafty(dbRDMst("Spec_No").ToString)               '規格項目Id
                        .Item(intCNT, 11) = Trim$(dbRDMst("Spec_Field").ToString)               '規格項目フィールド
                        .Item(intCNT, 12) = Trim$(dbRDMst("DispForm").ToString)                 '数値書式
                        strBuf = dbRDMst("DispNo").ToString
                        If CIntSafty(strBuf) = 999 Then
                            .Rows(intCNT).HeightDisplay = 0
                        End If
                        .Item(intCNT, 13) = 0
                    End If
                End While
            End If

            dbRDMst.Close()
        End With

        ' The connection is closed so the next call can set its connection string and open it
        ' again.
        gcnMstSpec.Close()
        GetSpecOut_OnOff = True

        On Error GoTo 0

    End Function

    ''' <summary>
    ''' 構成フレックスグリッドに規格外形寸法、質量をセット
    ''' </summary>
    ''' <param name="strHinban"></param>
    ''' <param name="intSitugai">構成条件</param>
    ''' <param name="objTarget">規格に対応した機器構成で構成設定されたフレックスグリッド</param>
    ''' <remarks></remarks>
    Public Sub Kousei_SpecSet(ByVal strHinban As String, ByVal intSitugai As Short, ByVal objTarget As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim intRow As Short                 'Rowカウンタ
        Dim strTableName As String          'テーブル名
        Dim strBuf As String                'バッファー
        Dim strHinbanCode As String         '品名コード
        Dim intRCnt As Short                'レッコードカウンタ
        Dim intKouseiFlg As Short           '値取得時は右出力対象を無くすフラグ
        Dim strChk As String                'ＤＢより取得した値のチェック

        'デフォルト値
        intRow = 0
        strTableName = ""
        strBuf = ""
        strHinbanCode = Trim$(strHinban)
        intRCnt = 0
        intKouseiFlg = 0
        strChk = ""

        ' A blank code returns before the grid is touched, leaving it as it was.
        If Trim$(strHinban) = "" Then
            Exit Sub
        End If

        'フレックスグリッドのカラム数と行数を設定
        With objTarget
            ' Seven columns: 0 unit label, 1 component code, 2 Daisu, 3 mass, 4 H, 5 W, 6 D.
            .Rows.Count = 1
            .Cols.Count = 7
        End With

        '検索テーブルを設定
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

        'SQL文を作成
        gcmdMst.CommandText = gcmdMst.CommandText + " WHERE Hinban = ?"

        'ソート順を指定
        gcmdMst.CommandText = gcmdMst.CommandText + " ORDER BY Hinban,kousei"

        '部材データのSQL文実行
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", strHinbanCode)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        '部材データが存在しない場合
        If gdbRDMst.HasRows = False Then

        Else
            '部材データの繰り返し
            While gdbRDMst.Read
                intKouseiFlg = 0
                '資料集条件フラックPAC方式
                strBuf = gdbRDMst("Flg").ToString

                ' Same filter as Get_Kousei: a positive Flg must match intSitugai, with 0 treated
                ' as 1, while Flg 0 records always pass and values outside 0 to 3 pass everything.
                If CIntSafty(strBuf) > 0 Then
                    Select Case intSitugai
                        Case 0, 1
                            If CIntSafty(gdbRDMst("Flg").ToString) <> 1 Then
                                'システム設定と資料集条件不一致
                                intKouseiFlg = 1
                            End If
                        Case 2
                            If CIntSafty(gdbRDMst("Flg").ToString) <> 2 Then
                                'システム設定と資料集条件不一致
                                intKouseiFlg = 1
                            End If
                        Case 3
                            If CIntSafty(gdbRDMst("Flg").ToString) <> 3 Then
                                'システム設定と資料集条件不一致
                                intKouseiFlg = 1
                            End If
                    End Select
                End If

                'システム設定と資料集条件一致している場合のみ下記メイン処理
                If intKouseiFlg = 0 Then
                    If AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "CS" Then
                        strChk = "室内機"
                    ElseIf AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "CU" Then
                        strChk = "室外機"
                    ElseIf AnsiLeftB(gdbRDMst("Kousei").ToString, 2) = "FY" Then
                        strChk = "本体"
                    Else
                        strChk = "部材"
                    End If
                    '本体,部材の場合スキップ
                    If strChk = "室内機" Or strChk = "室外機" Then
                        With objTarget
                            .Rows.Count += 1
                            intRow = intRow + 1

                            '機器名/品名/台数をセット
                            .Item(intRow, 0) = strChk
                            .Item(intRow, 1) = gdbRDMst("Kousei").ToString
                            .Item(intRow, 2) = CIntSafty(gdbRDMst("Daisu").ToString)
                        End With
                    End If
                End If
            End While
        End If

        gdbRDMst.Close()

        'Specより、外形寸法,質量をフレックスグリッドにセット
        For intRow = 1 To objTarget.Rows.Count - 1
            ' For each unit row a separate query looks up that row's own code in the spec table;
            ' the table choice is repeated per row, but its result is the same each time.
            Select Case gintKisyuNo
                Case 41
                    gcmdMst.CommandText = "select * from tbl_Spec_20"
                    strTableName = "tbl_Spec_20"
                Case 51
                    gcmdMst.CommandText = "select * from tbl_Spec_30"
                    strTableName = "tbl_Spec_30"
            End Select

            'SQL文を作成
            gcmdMst.CommandText = gcmdMst.CommandText + " WHERE Hinban = ?"

            'ソート順を指定
            gcmdMst.CommandText = gcmdMst.CommandText + " ORDER BY Hinban"

            '部材データのSQL文実行
            gcmdMst.Parameters.Clear()
            ' The code is looked up as stored after trimming, with no "/S" stripping as in
            ' ReadSpecData.
            gcmdMst.Parameters.AddWithValue("@Hinban", Trim$(objTarget.Item(intRow, 1)))
            gdbRDMst = gcmdMst.ExecuteReader
            gcmdMst.Parameters.Clear()

            '部材データが存在しない場合
            If gdbRDMst.HasRows = False Then

            Else
                '部材データの繰り返し
                While gdbRDMst.Read

                    '質量,外形寸法
                    With objTarget
                        ' Only the first matching record fills mass as a Single and the three
                        ' dimensions through CIntSafty; a code with no spec record leaves columns
                        ' 3 to 6 empty, which SetSpecData treats as not positive.
                        .Item(intRow, 3) = CSngSafty(gdbRDMst("Zyuryo").ToString)
                        .Item(intRow, 4) = CIntSafty(gdbRDMst("Size_H").ToString)
                        .Item(intRow, 5) = CIntSafty(gdbRDMst("Size_W").ToString)
                        .Item(intRow, 6) = CIntSafty(gdbRDMst("Size_D").ToString)
                    End With

                    Exit While
                End While
            End If

            ' The shared reader is closed inside the loop so it can be opened again for the next
            ' row.
            gdbRDMst.Close()
        Next

    End Sub
End Module
