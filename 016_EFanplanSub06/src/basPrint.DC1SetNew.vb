' Builds the equipment list for the estimate printout from the product tables. D_C1_SetNew first
' loads each tblHinbanK record into the frmDuctMitu.flexHontaiOut grid as a row of sort keys. It
' then adds values from tblHinbanD, tbl_PAC_Order_Subtotal and tblPAC_Order, sorts the grid, and
' walks the sorted rows to fill consecutive D_C1 entries. The small lookup functions return the
' first matching row of a master table chosen by gintKisyuNo (41 or 51). They reuse the global
' gcmdMst command and the gdbRDMst or gdbRD readers, so each call replaces whatever reader those
' globals held.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Module basPrint

    ''' <summary>
    ''' Every field except the two room ids is held as text.
    ''' </summary>
    Structure KI_Print_DATA
        Dim Keitou As String
        Dim Hinban As String
        Dim keisiki As String
        Dim dai As String
        Dim tanka As String
        Dim tankaDef As String
        Dim Kingaku As String
        Dim furyo As String
        Dim BetuSw As String
        Dim KyokusyoPrn As String
        Dim BetuSwID As String
        Dim KeitouNo As String
        Dim RoomID As Short
        Dim RoomIDSub As Short
    End Structure
    ''' <summary>
    ''' Bu_suuBak and the flag and id fields are numeric; the quantity, price and amount fields are
    ''' text.
    ''' </summary>
    Structure KI_Print_DATA2
        Dim bu_hin As String
        Dim Bu_kei As String
        Dim Bu_suu As String
        Dim Bu_tan As String
        Dim Bu_tanDef As String
        Dim Bu_kin As String
        Dim Bu_suuBak As Short
        Dim Out_Flg As Short
        Dim Syu_Hand As Short
        Dim Bu_RoomID As Short
        Dim Bu_RoomIDSub As Short
        Dim Bu_Syu As Short
    End Structure


    ''' <summary>
    ''' Under On Error Resume Next, a missing or unopenable ESTCalc.mdb leaves gcnEstDatabase closed
    ''' with no message, and gcmdEst is bound to it anyway.
    ''' </summary>
    Public Sub OpenEstDB()

        On Error Resume Next

        '99/01/05 Provider変更
        gcnEstCnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
                            & gIni.strWorkFolder & "\ESTCalc.mdb"

        With gcnEstDatabase
            .ConnectionString = gcnEstCnStr
            .Open()
        End With

        With gcmdEst
            .Connection = gcnEstDatabase
        End With

        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Returns the number of D_C1 entries filled from index 0, or 0 when an error is not resumed.
    ''' Grid columns: 0 Hinban, 1 KikiFlg_N, 2 HontID (GroopNo), 3 BuzaiID, 4 PAC flag, 5 FloorID;
    ''' columns 6 to 12 are sort keys whose unused slots hold 999 or "ZZZZZ".
    ''' </summary>
    Private Function D_C1_SetNew() As Short

        On Error GoTo ErrorHandler

        Dim intWork As Short
        Dim intI As Short
        Dim intKitype As Short
        Dim strHinban As String
        Dim intHontID As Short
        Dim intBuzaiID As Short
        Dim lngKikiFlg_N As Integer
        Dim strBuf As String
        Dim intPAC_Cnt As Short
        Dim intCrtKeitouNo As Short

        Dim aryKeitou() As String

        With frmDuctMitu.flexHontaiOut

            ' Resetting to the header row alone drops the rows left by an earlier call.
            .Rows.Count = 1
            .Cols.Count = 13

            '-----------------
            'tblHinbanK読込み
            '-----------------

            gcmd.CommandText = "select * from tblHinbanK order by FloorID,KikiType,Hinban,GroopNo"

            ' This ORDER BY only sets the load order; the grid sort after both passes decides the
            ' final order.
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read

                    .Rows.Count += 1
                    intI = .Rows.Count - 1

                    strHinban = Trim(gdbRD("Hinban").ToString)
                    .Item(intI, 0) = strHinban

                    lngKikiFlg_N = GetKikiFlg_N(strHinban)
                    .Item(intI, 1) = lngKikiFlg_N

                    ' GroopNo becomes the HontID used in every later query for this row.
                    strBuf = gdbRD("GroopNo")
                    intHontID = CIntSafty(strBuf)
                    .Item(intI, 2) = intHontID

                    ' The IsPAC result decides which key columns are filled; a value other than 0
                    ' or 1 leaves columns 6 to 12 empty.
                    intPAC_Cnt = IsPAC(lngKikiFlg_N)
                    .Item(intI, 4) = intPAC_Cnt

                    'FloorID取込み
                    .Item(intI, 5) = CIntSafty(gdbRD("FloorID").ToString)

                    Select Case intPAC_Cnt

                        '通常品
                        Case 0
                            strBuf = gdbRD("KikiType").ToString
                            intKitype = CIntSafty(strBuf)
                            ' KikiType 1 is folded into 0 so both sort together; the same folding
                            ' is repeated when D_C1 is filled.
                            If intKitype = 1 Then intKitype = 0

                            .Item(intI, 6) = intKitype
                            .Item(intI, 7) = GetHinban_P(strHinban)
                            .Item(intI, 8) = intHontID
                            ' These sentinels are identical on every normal row, so columns 9 to
                            ' 12 never separate two normal rows. Their order rests on FloorID,
                            ' KikiType, product number and HontID.
                            .Item(intI, 9) = 999
                            .Item(intI, 10) = "ZZZZZ"
                            .Item(intI, 11) = 999
                            .Item(intI, 12) = "ZZZZZ"

                            'PAC-AC
                        Case 1
                            ' For PAC rows columns 6 to 8 are constant. They therefore sort by
                            ' FloorID, then the floor-matched order number (9), KeitouNo (10),
                            ' subtotal order (11) and product number (12). Columns 9 to 11 keep
                            ' their sentinels when the lookups below find nothing.
                            .Item(intI, 6) = 999
                            .Item(intI, 7) = "ZZZZZ"
                            .Item(intI, 8) = 999
                            .Item(intI, 9) = 999
                            .Item(intI, 10) = "ZZZZZ"
                            .Item(intI, 11) = 999
                            .Item(intI, 12) = GetHinban_P(strHinban)

                    End Select
                Loop
            End If
            gdbRD.Close()


            '-----------------------------------------
            'tblHinbanD読込み
            '-----------------------------------------
            For intI = 1 To .Rows.Count - 1
                ' Second pass: HontID and the PAC flag are read back from the cells written in the
                ' first pass.
                intHontID = CIntSafty(.Item(intI, 2))

                intPAC_Cnt = CIntSafty(.Item(intI, 4))

                intBuzaiID = 0

                gcmd.CommandText = "select * from tblHinbanD " _
                                        & " WHERE HontID=" & intHontID _
                                        & " ORDER BY HontID,BuzaiID"
                gdbRD = gcmd.ExecuteReader
                If gdbRD.HasRows = False Then
                Else
                    Do While gdbRD.Read

                        ' Only the first tblHinbanD row, the one with the lowest BuzaiID, is used.
                        ' With no row, column 3 stays empty.
                        .Item(intI, 3) = CIntSafty(gdbRD("BuzaiID").ToString)

                        'PAC-AC
                        If intPAC_Cnt = 1 Then
                            .Item(intI, 10) = Trim(gdbRD("KeitouNo").ToString)
                        End If
                        Exit Do
                    Loop
                End If
                gdbRD.Close()

                'PAC-AC
                If intPAC_Cnt = 1 Then
                    lngKikiFlg_N = CLngSafty(.Item(intI, 1))

                    gcmdMst.CommandText = "select * from tbl_PAC_Order_Subtotal " & _
                                    " WHERE KikiFlg_N=" & lngKikiFlg_N & _
                                    " ORDER BY KikiFlg_N"
                    ' The first subtotal row for this KikiFlg_N supplies column 11; with no row,
                    ' 999 stays.
                    gdbRDMst = gcmdMst.ExecuteReader
                    If gdbRDMst.HasRows = False Then
                    Else
                        Do While gdbRDMst.Read

                            .Item(intI, 11) = CIntSafty(gdbRDMst("Order_No").ToString)
                            Exit Do
                        Loop
                    End If
                    gdbRDMst.Close()


                    intHontID = CIntSafty(.Item(intI, 2))

                    ' BuzaiID comes from column 3 set just above, so this lookup depends on the
                    ' tblHinbanD step.
                    intBuzaiID = CIntSafty(.Item(intI, 3))

                    ' Only the first tblPAC_Order row for the HontID and BuzaiID is examined. Column 9 takes
                    ' its Order_No only when that row's FloorID equals this grid row's FloorID;
                    ' otherwise 999 stays.
                    gcmd.CommandText = "select * from tblPAC_Order " & _
                                    " WHERE HontID=" & intHontID & " AND BuzaiID=" & intBuzaiID & _
                                    " ORDER BY HontID,BuzaiID"
                    gdbRD = gcmd.ExecuteReader
                    If gdbRD.HasRows = False Then
                    Else
                        Do While gdbRD.Read

                            ' 追加なし!  order_noが0じゃない＋floorID同じ用の基本を採用する
                            intWork = CIntSafty(gdbRD("FloorID").ToString)

                            If CIntSafty(.Item(intI, 5)) = intWork Then
                                .Item(intI, 9) = CIntSafty(gdbRD("Order_No").ToString)
                            End If
                            Exit Do
                        Loop
                    End If
                    gdbRD.Close()
                End If
            Next
        End With

        '-----------------------------------------
        'D_C1にセット

        frmDuctMitu.flexHontaiOut.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending Or C1.Win.C1FlexGrid.SortFlags.IgnoreCase, 4, 12)


        ' The grid is now sorted ascending on columns 4 through 12, with text compared ignoring
        ' case, so normal items (flag 0) come before PAC items. aryKeitou maps FloorID 1 to 9 onto
        ' indexes 0 to 8; index 9 is never set.
        ReDim aryKeitou(9)

        aryKeitou(0) = L_W.Floor_1
        aryKeitou(1) = L_W.Floor_2
        aryKeitou(2) = L_W.Floor_3
        aryKeitou(3) = L_W.Floor_4
        aryKeitou(4) = L_W.Floor_5
        aryKeitou(5) = L_W.Floor_6
        aryKeitou(6) = L_W.Floor_7
        aryKeitou(7) = L_W.Floor_8
        aryKeitou(8) = L_W.Floor_9

        ' intCrtKeitouNo is both the next D_C1 index and the count returned.
        intCrtKeitouNo = 0

        With frmDuctMitu.flexHontaiOut

            For intI = 1 To .Rows.Count - 1

                intHontID = CIntSafty(.Item(intI, 2))

                intPAC_Cnt = CIntSafty(.Item(intI, 4))

                ' Each grid row re-reads every tblHinbanK record with its GroopNo, and each record
                ' appends one entry. The count is therefore the sum of matches over all grid rows.
                gcmd.CommandText = "select * from tblHinbanK" _
                                            & " WHERE GroopNo=" & intHontID _
                                            & " ORDER BY GroopNo"
                gdbRD = gcmd.ExecuteReader
                If gdbRD.HasRows = False Then
                Else
                    Do While gdbRD.Read

                        With D_C1(intCrtKeitouNo)

                            .rec_no = gdbRD("GroopNo")

                            ' FloorNew is the default label; it is replaced below whenever FloorID
                            ' is non-zero.
                            .Keitou = gdbRD("FloorNew")

                            '商品名追加
                            .RoomName = ""

                            .RoomID = 0

                            .kisyu_no = 50

                            .Hinban = GetHinban_P(gdbRD("Hinban").ToString)
                            .daisu = 1
                            ' KikiName is overwritten on the next step by the SetHinmei result, so
                            ' only that name reaches D_C1.
                            .keisiki = gdbRD("KikiName")
                            '品名コード追加
                            .keisiki = SetHinmei(gdbRD("Hinban").ToString)

                            ' tanka holds the price after CalcTaskPrice; tankaDef keeps the
                            ' unadjusted Tanka value.
                            .tanka = CalcTaskPrice(gdbRD("Tanka"))

                            .tankaDef = gdbRD("Tanka")

                            .furyo = 0


                            .FloorID = CIntSafty(gdbRD("FloorID").ToString)

                            strBuf = gdbRD("KikiType").ToString
                            intKitype = CIntSafty(strBuf)
                            If intKitype = 1 Then intKitype = 0
                            .KikiType = intKitype


                            .strHontID = gdbRD("GroopNo")


                            strBuf = gdbRD("FloorID").ToString
                            If CIntSafty(strBuf) <> 0 Then
                                strBuf = gdbRD("FloorID").ToString
                                intWork = CIntSafty(strBuf)
                                ' For example, FloorID 3 gives aryKeitou(2), which is L_W.Floor_3.
                                .Keitou = aryKeitou(intWork - 1)
                            End If


                            'PAC
                            .PACFlg = intPAC_Cnt


                            intCrtKeitouNo += 1
                        End With
                    Loop
                End If
                gdbRD.Close()

            Next

        End With

        D_C1_SetNew = intCrtKeitouNo

        On Error GoTo 0
        Exit Function

ErrorHandler:
        ' When ErrMsg returns True, execution resumes after the failing statement and the loops
        ' carry on. Otherwise the function returns 0 and closes any reader still open.
        If ErrMsg(Err.Number, "D_C1_SetNew") Then
            Resume Next
        End If
        D_C1_SetNew = 0
        If Not gdbRD Is Nothing AndAlso Not gdbRD.IsClosed Then gdbRD.Close()
        If Not gdbRDMst Is Nothing AndAlso Not gdbRDMst.IsClosed Then gdbRDMst.Close()

        On Error GoTo 0

    End Function

    ''' <summary>
    ''' Returns the trimmed SyuCode of the first tbl_Buzai_20 row (gintKisyuNo 41) or tbl_Buzai_30
    ''' row (51) whose Bu_Hinban equals the trimmed argument. It returns an empty string when no row
    ''' matches or gintKisyuNo is another value.
    ''' </summary>
    Private Function getBuzaiSyuCode(ByVal strHinban_Bu As String) As String

        Dim strBuzaiSyu As String
        Dim strTargetFiled As String
        getBuzaiSyuCode = ""
        Select Case gintKisyuNo
            Case 41
                '-P-1/6
                gcmdMst.CommandText = "select * from tbl_Buzai_20 " _
                                    & "WHERE Bu_Hinban = ? " _
                                    & "ORDER BY Bu_Hinban,SyuCode,SyuCode2,Bu_Hinban"

            Case 51
                '-P-1/6
                gcmdMst.CommandText = "select * from tbl_Buzai_30 " _
                                & "WHERE Bu_Hinban = ? " _
                                & "ORDER BY Bu_Hinban,SyuCode,SyuCode2,Bu_Hinban"

            Case Else
                Exit Function
        End Select

        '-P-1/6
        strBuzaiSyu = ""
        ' Parameters are cleared before and after because gcmdMst is shared. OleDb binds the ?
        ' placeholders by position, so the parameter name is not matched against the SQL.
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Bu_Hinban", Trim(strHinban_Bu))
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows = False Then
            strBuzaiSyu = ""
        Else
            Do While gdbRDMst.Read
                strBuzaiSyu = Trim(gdbRDMst("SyuCode").ToString)
                Exit Do
            Loop
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        getBuzaiSyuCode = strBuzaiSyu
    End Function

    ''' <summary>
    ''' Opens SpecDB.mdb from the user folder for this call only; Finally closes it once the open
    ''' has succeeded. Returns the lowest Order_No for the SyuCode in the table for gintKisyuNo 41
    ''' or 51, or 0 when none matches.
    ''' </summary>
    Private Function getBu_OrderNo(ByVal strBuSyuCode As String) As Integer

        Dim cnMstSpec As OleDbCommand
        Dim strTargetFiled As String
        Dim strW As String
        strW = ""
        getBu_OrderNo = 0

        '-P-3/6  'mdbロード対応
        gcnMstSpec.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
                                            & gIni.strUserFolder & "\SpecDB.mdb"
        gcnMstSpec.Open()
        Try

        cnMstSpec = New OleDbCommand
        cnMstSpec.Connection = gcnMstSpec

        Select Case gintKisyuNo
            Case 41

                strTargetFiled = "tbl_PAC_Order_BuzaiCode_" & "20"

            Case 51

                strTargetFiled = "tbl_PAC_Order_BuzaiCode_" & "30"

        End Select

        '-P-4/6
        cnMstSpec.CommandText = "select * from " & strTargetFiled _
                                & " WHERE SyuCode=? " _
                                & "ORDER BY SyuCode,Order_No"
        cnMstSpec.Parameters.AddWithValue("@SyuCode", strBuSyuCode & "")

        ' This reader is the global gdbRD, not gdbRDMst, so a gdbRD reader a caller still has open
        ' would be replaced.
        gdbRD = cnMstSpec.ExecuteReader
        If gdbRD.HasRows = False Then
            getBu_OrderNo = 0
        Else
            Do While gdbRD.Read
                strW = gdbRD("Order_No").ToString
                getBu_OrderNo = CIntSafty(strW)
                Exit Do
            Loop
        End If
        gdbRD.Close()
        Finally
            gcnMstSpec.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the smallest RecNo, as a Short, among rows with Code1 'BuzaiCode' and Code3 equal to
    ''' the code, in tbl_Code_20 or tbl_Code_30. It returns 0 when nothing matches or gintKisyuNo is
    ''' neither 41 nor 51.
    ''' </summary>
    Private Function getBu_RecNo(ByVal strBuSyuCode As String) As Short
        '----------------------------------------------------------------------
        '変換コード(PAC-ohmaki-請求書) From tbl_Code
        '----------------------------------------------------------------------
        Dim strTargetCode As String
        getBu_RecNo = 0
        Select Case gintKisyuNo
            Case 41
                strTargetCode = "tbl_Code_20"
            Case 51
                strTargetCode = "tbl_Code_30"
            Case Else
                Exit Function
        End Select
        gcmdMst.CommandText = "select * from " & strTargetCode & " WHERE Code1='BuzaiCode' " _
                                       & "AND Code3=? " _
                                       & "ORDER BY RecNo"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Code3", strBuSyuCode & "")
        Dim strW As String
        strW = ""
        getBu_RecNo = 0
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows = False Then
            getBu_RecNo = 0
        Else
            Do While gdbRDMst.Read
                strW = gdbRDMst("RecNo").ToString
                getBu_RecNo = CIntSafty(strW)

                Exit Do
            Loop
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function

    ''' <summary>
    ''' Only gintKisyuNo 41 performs a lookup, matching both SyuCode and Hinban in
    ''' tbl_PAC_Order_Hinban; 51 and any other value return 0.
    ''' </summary>
    Private Function getOrder_Hinban(ByVal strBuSyuCode As String, ByVal strHinban_Bu As String) As Short
        '----------------------------------------------------------------------
        '単価テーブル (PAC-ohmaki-請求書) From TBL_Price
        '---------------------------------------------------------------------
        Dim strTargetFiled As String
        Dim strW As String
        strW = ""
        getOrder_Hinban = 0
        Select Case gintKisyuNo
            Case 41
                strTargetFiled = "tbl_PAC_Order_Hinban"

                gcmdMst.CommandText = "select * from " & strTargetFiled _
                                    & " WHERE SyuCode=? " _
                                    & "AND Hinban=? " _
                                    & "ORDER BY SyuCode,Hinban"
                gcmdMst.Parameters.Clear()
                gcmdMst.Parameters.AddWithValue("@SyuCode", strBuSyuCode & "")
                gcmdMst.Parameters.AddWithValue("@Hinban", strHinban_Bu & "")

                gdbRDMst = gcmdMst.ExecuteReader
                If gdbRDMst.HasRows = False Then
                    getOrder_Hinban = 0
                Else
                    Do While gdbRDMst.Read
                        strW = gdbRDMst("Order_No").ToString
                        getOrder_Hinban = CIntSafty(strW)
                        Exit Do
                    Loop
                End If
                gdbRDMst.Close()
                gcmdMst.Parameters.Clear()

            Case 51
        End Select
    End Function

    ''' <summary>
    ''' Reads the first tbl_Price_Revision_Date row for gintRevision_id. intMode 1 returns Comment_1
    ''' and 2 returns Comment_2; any other mode, or no row, returns an empty string.
    ''' </summary>
    Private Function getAddComment(ByVal intMode As Short) As String
        '-----------------------------------------------------------------
        '90/11/30 追加
        '-----------------------------------------------------------------

        getAddComment = ""

        gcmdMst.CommandText = "select * from tbl_Price_Revision_Date WHERE Revision_id=" & gintRevision_id _
                                        & " ORDER BY Revision_id"
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read
            Select Case intMode
                Case 1
                    getAddComment = Trim(gdbRDMst("Comment_1").ToString())
                Case 2
                    getAddComment = Trim(gdbRDMst("Comment_2").ToString())
                Case Else
                    getAddComment = ""
            End Select
            Exit Do
        Loop
        gdbRDMst.Close()
    End Function
End Module
