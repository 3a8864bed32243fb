' Chooses which tbl_fan_pq curve applies to a product and loads its points into
' frmMain.flexPQPoint. SetPQPoint works from the current row of frmMain.flexSystem2 (its buzai ID
' and filter columns) and from SelectRASA. tblPointD point counts and tbl_Hontai give the grille
' number, and tbl_fan_pq and tblPointD settle the SAEA kind for exhaust. The filters then narrow
' the final query. The SQL and kind it used stay in gstrPQ_SQL and gstrRASA after the call, and
' the filters stay in gstrFilter1 and gstrFilter2.
Option Strict Off
Option Explicit On

' Part of basDuctCalc kept in its own file: the P-Q point set-up and the values basPqPrint* and basSplineYuatu read, which other parts link
' without the rest of basDuctCalc (named basPqPrint.* so the parts that link basPqPrint*.vb get it).
Partial Module basDuctCalc
    ''' <summary>
    ''' SetPQPoint sets both just before the final query runs: the full tbl_fan_pq SQL and the SAEA
    ''' kind it asked for.
    ''' </summary>
    Public gstrPQ_SQL As String ''最後に処理したSQL文
    Public gstrRASA As String  ''最後に処理したRA/SA
    Public gsngPr1Max_52New As Single = 0 ''52面加圧用のPr1最大値
    Public sngAirDensity As Single = 1.2 ''2013/01/15 変更

    Public Sub SetPQPoint(ByVal strHinban As String)

        Dim strSAEA As String
        Dim j As Integer
        Dim objRow As System.Windows.Forms.DataGridViewRow
        Dim l As Short
        Dim k As Short
        Dim intGrille As Short
        Dim intJYOUHOU_D As Short
        Dim intKIND As Short
        Dim intPoint_N As Short
        Dim intJYOUHOU_V As Short
        Dim wintKikiFlg_N As Integer = 0
        Dim wstrHinBan As String
        Dim intEAEAT_P As Short
        Dim intEADS_P As Short ' 2013/8/9
        Dim strPQ_SQL As String
        intGrille = 0
        intJYOUHOU_D = 0
        intKIND = 0
        intPoint_N = 0

        '丸印の条件
        If SelectRASA = 0 Then
            ' The kind is EA when SelectRASA is 0 and SA otherwise. Only the EA case is refined
            ' below.
            strSAEA = "EA"
        Else
            strSAEA = "SA"
        End If

        '機種の品番を求める
        strHinban = GetMainPN(strHinban)

        '機器フラグ＿Ｎを求める
        wintKikiFlg_N = GetKikiFlg_N(strHinban) '2013/12/19 変更

        '82128 1本目Rooferフラグ
        intPoint_N = 0
        '材料コードの抽出
        intJYOUHOU_V = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 8)

        '吐き用の機種のノッチ数に応じたパラメータがあるかどうか調査  2本の機種にも対応
        gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intJYOUHOU_V & " AND SR='WC'" & _
                                                                      " AND AiteBuzaiID<>9999 Order by SubNo"
        ' intPoint_N counts this buzai's WC points, leaving out AiteBuzaiID 9999. The buzai ID
        ' comes from column 8 of the current flexSystem2 row, and the count later picks EA, EAT or
        ' EAT2.
        gdbRD = gcmd.ExecuteReader
        Do Until gdbRD.Read = False
            intPoint_N = intPoint_N + 1
        Loop
        gdbRD.Close()

        '機種の有無を求める
        '2本あらわいの機種はグリルサイズの被りなし
        '同一品番でのスペックが連続しているため、自身のグリルサイズを定数で取得
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strHinban, "'", "''") & "'"
        ' When several tbl_Hontai rows match, the last grille read wins; no row leaves 0.
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read
            strPQ_SQL = gdbRDMst("grille").ToString
            intGrille = CIntSafty(strPQ_SQL)
        Loop
        gdbRDMst.Close()

        ' A grille of 999 means the grille number is counted instead. It becomes the number of the
        ' buzai's SA points, or, for exhaust with no SA point, the number of its RA points. For
        ' example, three SA rows give grille = 3.
        If intGrille = 999 Then
            intGrille = 0
            ''１本目Exaust
            gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intJYOUHOU_V & " AND SR='SA'" & _
                                                                         " AND AiteBuzaiID<>9999 Order by SubNo"
            gdbRD = gcmd.ExecuteReader
            Do Until gdbRD.Read = False
                intGrille = intGrille + 1
            Loop
            gdbRD.Close()

            '排＿EAと排＿吐きの被り&材料表が空の時
            If SelectRASA = 0 And intGrille = 0 Then
                ''1本目Exaust
                gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intJYOUHOU_V & " AND SR='RA'" & _
                                                                             " AND AiteBuzaiID<>9999 Order by SubNo"
                gdbRD = gcmd.ExecuteReader
                Do Until gdbRD.Read = False
                    intGrille = intGrille + 1
                Loop
                gdbRD.Close()
            End If
        End If

        intEAEAT_P = 0
        intEADS_P = 0 '2013/8/9

        '２本あらわシワケ
        If SelectRASA = 0 Then

            wstrHinBan = strHinban   '英字を除いて抽出する
            wstrHinBan = GetMainPN_D(strHinban)

            ' Only whether any EAT or EAA curve exists at the current Hz matters here.
            gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(wstrHinBan, "'", "''") & "' AND SAEA='EAT'" & _
                                                              " AND Hz=" & L_W.Hz
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows Then
                intEAEAT_P = 1
            End If
            gdbRDMst.Close()


            gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(wstrHinBan, "'", "''") & "' AND SAEA='EAA'" & _
                                                              " AND Hz=" & L_W.Hz
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows Then
                intEADS_P = 1
            End If
            gdbRDMst.Close()

            '２本の場合
            If intEAEAT_P = 1 Then
                ' With an EAT curve, the WC count picks the kind: 0 gives EA, 1 gives EAT, and 2
                ' or more give EAT2.
                Select Case intPoint_N
                    Case 0
                        strSAEA = "EA"
                    Case 1
                        strSAEA = "EAT"
                    Case Else
                        ''2015/09/07 変更↓
                        strSAEA = "EAT2"
                        ''2015/09/07 変更↑
                End Select
            End If

            ' '2014/01/09 追加↓

            If intEADS_P = 1 Then
                'ＤＳ追加 2013/8/9
                Dim EADS_P_count As Short = 0

                ' The SubNo of the first EA point picks the kind: 1 gives EAA, 2 gives EAB, and
                ' any other value or no row gives EA. This overrides the EAT choice when both
                ' curves exist. For example, two WC points give EAT2, which then becomes EAA if
                ' the first EA SubNo is 1.
                gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intJYOUHOU_V & " AND SR='EA'" & _
                                             " AND AiteBuzaiID<>9999 Order by SubNo"
                gdbRD = gcmd.ExecuteReader
                Do Until gdbRD.Read = False
                    EADS_P_count = gdbRD("SubNo")
                    Exit Do
                Loop

                gdbRD.Close()

                If EADS_P_count = 1 Then '2013/8/9
                    strSAEA = "EAA"
                ElseIf EADS_P_count = 2 Then '2013/8/9
                    strSAEA = "EAB"
                Else
                    strSAEA = "EA"
                End If

            End If

        End If
        ' '2014/01/09 追加↑

        strHinban = GetMainPN_D(strHinban)

        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(strHinban, "'", "''") & "' AND SAEA='" & _
                                                              strSAEA & "' AND Hz=" & L_W.Hz & _
                                                              " AND grille=" & intGrille


        Dim Filter1, Filter2 As String

        Filter1 = ""
        Filter2 = ""

        Debug.Print(CStr(frmMain.flexSystem2.Row))

        ' The filter codes come from columns 24 and 25 of the current row. gstrFilter2 keeps only
        ' N1 and is blanked for anything else. A non-empty Filter1 narrows the query, while
        ' Filter2 narrows it only when it is N1.
        Filter1 = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 24)
        Filter2 = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 25)

        gstrFilter1 = Filter1
        gstrFilter2 = Filter2

        If gstrFilter2 <> "N1" Then '2016/05/31 TEST'2016/05/26 修正戻らない'2016/08/20
            gstrFilter2 = ""
        End If

        If Filter1 <> "" Then
            gcmdMst.CommandText = gcmdMst.CommandText & " AND Filter1='" & Replace(Filter1, "'", "''") & "'"
        End If

        If Filter2 = "N1" Then
            gcmdMst.CommandText = gcmdMst.CommandText & " AND Filter2='N1'"
        End If

        gcmdMst.CommandText = gcmdMst.CommandText & " Order by PN,notch" '2014/01/03 ノッチ順

        gstrPQ_SQL = gcmdMst.CommandText

        gstrRASA = strSAEA

        ' The grid is emptied first, so a query with no rows leaves it empty.
        frmMain.flexPQPoint.ColumnCount = 0
        frmMain.flexPQPoint.Rows.Clear()

        gdbRDMst = gcmdMst.ExecuteReader

        If gdbRDMst.HasRows = False Then

            If L_W.Hz = 60 Then
                '60Hzは存在しない
            End If

        Else

            ' Columns are rebuilt from the reader's field names, and each record is copied as
            ' strings into row k, in notch order.
            For j = 0 To gdbRDMst.FieldCount - 1
                frmMain.flexPQPoint.Columns.Add("Column" & CStr(j + 1), gdbRDMst.GetName(j)) '1発目のrowにカラムの数だけカラム名を作成
            Next j
            objRow = frmMain.flexPQPoint.Rows.Item(0)
            l = 1
            k = 0
            Do While gdbRDMst.Read
                frmMain.flexPQPoint.Rows.Add() 'Rowを追加
                l = 0
                For j = 0 To gdbRDMst.FieldCount - 1
                    frmMain.flexPQPoint.Item(j, k).Value = gdbRDMst.Item(j).ToString
                Next j
                k = k + 1
            Loop
        End If

        gdbRDMst.Close()

        ''2014/02/03 追加↓

        If IsYuuatuSangyou(GetKikiFlg_N(strHinban)) >= 1 Then

        End If

        ''2014/02/03 追加↑

    End Sub
End Module
