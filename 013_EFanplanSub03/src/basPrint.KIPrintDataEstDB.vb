' Holds two record layouts for print lines and a set of helpers that read the estimate and master
' databases through shared module-level connections, commands and readers. OpenEstDB points the
' shared estimate command at a Jet connection on ESTCalc.mdb in the work folder. Most lookups pick
' a table by gintKisyuNo (41 or 51), run a query on gcmdMst or on a command over gcnMstSpec, and
' use only the first row read. Each lookup then closes its reader before returning. Because
' gcmdMst and gdbRDMst are shared, the query text, parameters and reader left by one call are what
' the next call starts from, so most of the lookups clear the parameter list before and after use.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Module basPrint

    ''' <summary>
    ''' One print line for a piece of equipment: amounts and counts are kept as text ready for
    ''' output, while the room ID and its sub number stay numeric so lines can be grouped or matched
    ''' by room.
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
        Dim RoomID As Short                                         'ルームID
        Dim RoomIDSub As Short                                      'ルームID（サブNo）
    End Structure

    ''' <summary>
    ''' One print line for a part, with the Bu_ fields other than the room pair kept as text for
    ''' output, and the room pair, Bu_Syu, Bu_suuBak, Out_Flg and Syu_Hand held as Short numbers.
    ''' </summary>
    Structure KI_Print_DATA2
        Dim bu_hin As String
        Dim Bu_kei As String
        Dim Bu_suu As String
        Dim Bu_tan As String
        Dim Bu_tanDef As String
        Dim Bu_kin As String
        Dim Bu_RoomID As Short                                      'ルームID
        Dim Bu_RoomIDSub As Short                                   'ルームID（サブNo）
        Dim Bu_Syu As Short
        Dim Bu_suuBak As Short
        Dim Out_Flg As Short                                        '出力有無
        Dim Syu_Hand As Short
    End Structure


    '********************************************************************************
    '*　機能：見積書Dbに接続する
    '*
    '*　返送値：なし
    '********************************************************************************
    Public Sub OpenEstDB()
        '見積書ﾃﾞｰﾀﾍﾞｰｽに接続する
        On Error Resume Next
        ' Because of On Error Resume Next, a failure here or in Open, such as a missing file or
        ' calling this while the connection is already open, which OleDbConnection rejects, is not
        ' raised and execution simply continues.
        gcnEstCnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strWorkFolder & "\ESTCalc.mdb"
        With gcnEstDatabase
            .ConnectionString = gcnEstCnStr
            .Open()
        End With
        ' The estimate command is bound to the shared connection even when Open failed, so such a
        ' failure shows up only when a command on gcmdEst executes.
        gcmdEst.Connection = gcnEstDatabase
        On Error GoTo 0
    End Sub

#Region "未使用関数-Obsolete"
    '部材品番から種別コードを取得する
    Private Function getBuzaiSyuCode(ByVal strHinban_Bu As String) As String
        Dim strBuSyuCode As String = ""

        getBuzaiSyuCode = ""
        ' gintKisyuNo picks the table: 41 reads tbl_Buzai_20, 51 reads tbl_Buzai_30, and any other
        ' value returns the empty string without touching the database.
        Select Case gintKisyuNo
            Case 41
                gcmdMst.CommandText = "select * from tbl_Buzai_20 WHERE " & _
                                    "Bu_Hinban = ? " & _
                                    "ORDER BY Bu_Hinban,SyuCode,SyuCode2,Bu_Hinban"
            Case 51
                gcmdMst.CommandText = "select * from tbl_Buzai_30 WHERE " & _
                                    "Bu_Hinban = ? " & _
                                    "ORDER BY Bu_Hinban,SyuCode,SyuCode2,Bu_Hinban"

            Case Else
                Exit Function
        End Select
        gcmdMst.Parameters.Clear()
        ' The part number is trimmed before binding, so a value padded with spaces matches the
        ' same rows as the bare one.
        gcmdMst.Parameters.AddWithValue("?", Trim(strHinban_Bu))

        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.HasRows = False Then
            strBuSyuCode = ""
        Else
            ' Only the first row is used; with the sort on Bu_Hinban then SyuCode, that is the row
            ' with the lowest SyuCode for this part number, so codes B2 and A1 yield A1.
            While gdbRDMst.Read()
                strBuSyuCode = Trim(CStr(gdbRDMst.Item("SyuCode").ToString))
                Exit While
            End While
        End If
        gdbRDMst.Close()                                           'クローズ
        ' Cleared again so the next query on the shared gcmdMst starts with an empty positional
        ' list.
        gcmdMst.Parameters.Clear()

        getBuzaiSyuCode = strBuSyuCode
    End Function

    '部材種別コードから並び順を取得する
    Private Function getBu_OrderNo(ByVal strBuSyuCode As String) As Integer
        Dim strTBLCodeName As String = ""
        Dim intOrderNo As Short = 0

        getBu_OrderNo = 0
        Dim cmdSpec As OleDbCommand
        ' gcnMstSpec is opened on SpecDB.mdb in gIni.strUserFolder for this call only; it must be
        ' closed on entry, since OleDbConnection rejects a new ConnectionString or Open on an open
        ' connection, and both normal exit paths below close it.
        With gcnMstSpec
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\SpecDB.mdb"
            .Open()
        End With

        cmdSpec = New OleDbCommand
        cmdSpec.Connection = gcnMstSpec

        ' 41 uses tbl_PAC_Order_BuzaiCode_20 and 51 uses tbl_PAC_Order_BuzaiCode_30; other values
        ' close the spec connection and return 0.
        Select Case gintKisyuNo
            Case 41
                strTBLCodeName = "tbl_PAC_Order_BuzaiCode_20"
            Case 51
                strTBLCodeName = "tbl_PAC_Order_BuzaiCode_30"
            Case Else
                gcnMstSpec.Close()
                Exit Function
        End Select

        cmdSpec.CommandText = "select * from " & strTBLCodeName & " WHERE " & _
                                "SyuCode = ? " & _
                                "ORDER BY SyuCode,Order_No"
        ' A Nothing code is bound as the empty string, so the query then matches only rows whose
        ' SyuCode is an empty string.
        cmdSpec.Parameters.AddWithValue("?", If(strBuSyuCode, ""))
        gdbRD = cmdSpec.ExecuteReader()
        If gdbRD.HasRows = False Then
            intOrderNo = 0
        Else
            ' With SyuCode fixed, the ORDER BY makes the first row the one with the lowest
            ' Order_No, converted through CIntSafty into the Short result; no match gives 0.
            While gdbRD.Read()
                intOrderNo = CIntSafty(gdbRD.Item("Order_No").ToString)
                Exit While
            End While
        End If
        gdbRD.Close()                                           'クローズ

        gcnMstSpec.Close()

        getBu_OrderNo = intOrderNo
    End Function

    '部材種別コードからレコード番号を取得する
    Private Function getBu_RecNo(ByVal strBuSyuCode As String) As Short
        Dim Bu_RecNo As Short = 0
        Dim strTBLCodeName As String = ""

        getBu_RecNo = 0

        ' 41 reads tbl_Code_20, 51 reads tbl_Code_30, and anything else returns 0 before any query
        ' runs.
        Select Case gintKisyuNo
            Case 41
                strTBLCodeName = "tbl_Code_20"
            Case 51
                strTBLCodeName = "tbl_Code_30"

            Case Else
                Exit Function
        End Select

        gcmdMst.Parameters.Clear()
        ' Code1 is fixed to the text BuzaiCode and only Code3 is bound, and ordering by RecNo
        ' makes the result the smallest RecNo among matches, or 0 when none match.
        gcmdMst.CommandText = "select * from " & strTBLCodeName & " WHERE " & _
                                "Code1='" & "BuzaiCode" & "' AND " & _
                                "Code3 = ? " & _
                                "ORDER BY RecNo"
        gcmdMst.Parameters.AddWithValue("?", If(strBuSyuCode, ""))

        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.HasRows = False Then
            Bu_RecNo = 0
        Else
            While gdbRDMst.Read()
                Bu_RecNo = CIntSafty(gdbRDMst.Item("RecNo").ToString)
                Exit While
            End While
        End If
        gdbRDMst.Close()                                           'クローズ
        gcmdMst.Parameters.Clear()

        getBu_RecNo = Bu_RecNo
    End Function

    '部材種別コードと品番から並び順を取得する
    Private Function getOrder_Hinban(ByVal strBuSyuCode As String, ByVal strHinban_Bu As String) As Short
        Dim strTBLCodeName As String = ""
        Dim intOder As Short = 0

        getOrder_Hinban = 0

        Select Case gintKisyuNo
            Case 41
                ' For 41 the order comes from tbl_PAC_Order_Hinban, matched on both SyuCode and
                ' Hinban; no match leaves the result at 0.
                strTBLCodeName = "tbl_PAC_Order_Hinban"
                gcmdMst.Parameters.Clear()
                gcmdMst.CommandText = "select * from " & strTBLCodeName & " WHERE " & _
                                        "SyuCode = ? AND " & _
                                        "Hinban = ? " & _
                                        "ORDER BY SyuCode,Hinban"
                ' OleDb parameters are positional, so the SyuCode value must be added before the
                ' part number to line up with the order of the ? marks.
                gcmdMst.Parameters.AddWithValue("?", If(strBuSyuCode, ""))
                gcmdMst.Parameters.AddWithValue("?", If(strHinban_Bu, ""))
                gdbRDMst = gcmdMst.ExecuteReader()
                If gdbRDMst.HasRows = False Then
                    intOder = 0
                Else
                    While gdbRDMst.Read()
                        intOder = CIntSafty(gdbRDMst.Item("Order_No").ToString)
                        Exit While
                    End While
                End If
                gdbRDMst.Close()                                        'クローズ
                gcmdMst.Parameters.Clear()
                getOrder_Hinban = intOder

            Case 51

            Case Else
                Exit Function
        End Select

    End Function

    '見積書・返送状にコメントの出力
    Private Function getAddComment(ByVal intMode As Short) As String
        Dim strComment As String = ""
        ' The revision is taken from gintRevision_id and written straight into the SQL text, so
        ' this query adds no parameters of its own.
        gcmdMst.CommandText = "select * from tbl_Price_Revision_Date WHERE " & _
                        "Revision_id=" & gintRevision_id & " ORDER BY Revision_id"

        gdbRDMst = gcmdMst.ExecuteReader()
        While gdbRDMst.Read()
            ' intMode picks the column: 1 reads Comment_1, 2 reads Comment_2, and any other mode
            ' gives the empty string; only the first row is read, and with no matching revision
            ' the result stays empty.
            Select Case intMode
                Case 1
                    strComment = Trim(gdbRDMst.Item("Comment_1").ToString)
                Case 2
                    strComment = Trim(gdbRDMst.Item("Comment_2").ToString)
                Case Else
                    strComment = ""
            End Select
            Exit While
        End While
        gdbRDMst.Close()                                        'クローズ

        Return strComment
    End Function
#End Region
End Module
