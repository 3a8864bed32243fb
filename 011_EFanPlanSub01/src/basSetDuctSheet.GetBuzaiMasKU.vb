' Looks up zeta values for duct parts from master tables, using the shared gcmdMst command and
' gdbRDMst reader; each query keeps only its first row and closes the reader afterwards.
' GetBuzaiMasK handles connecting pieces in two ways: by part number (kind 0), or by the area
' ratio of two sizes read from frmMain.flexPoint (kinds 40 and 41). The flow direction picks its
' columns, and it also passes a size back. GetBuzaiMasU handles kinds 20, 21, 30 and 31, picking a
' value by size threshold or size band from the row for the part's GetKikiFlg_N group. Any other
' kind code returns 0.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Module basSetDuctSheet

    ''' <summary>
    ''' intUpDown 0 selects the up-side columns and any other value the down side. In case 0, a part
    ''' number with no table row returns 0 and leaves sngDsize unchanged.
    ''' </summary>
    Public Function GetBuzaiMasK(ByVal strHinban As String, ByVal intUpDown As Short, ByRef sngDsize As Single, ByVal intKukeibuzai As Short, ByVal intTargetID As Short) As Single

        Dim sngVal As Single = 0

        GetBuzaiMasK = 0

        Select Case intKukeibuzai
            Case 0
                'ダクト連結
                gcmdMst.CommandText = "select * from tbl_reducer WHERE PN_reducer=? Order by PN_reducer"
                ' Parameters are cleared before and after, so the shared command carries no stale
                ' parameter into the concatenated queries that also use it. A null part number is
                ' sent as an empty string.
                gcmdMst.Parameters.Clear()
                gcmdMst.Parameters.AddWithValue("@PN_reducer", If(strHinban, ""))
                gdbRDMst = gcmdMst.ExecuteReader

                ' Only the first row is read, so duplicate part numbers are ignored.
                Do While gdbRDMst.Read


                    If intUpDown = 0 Then

                        sngVal = gdbRDMst("zeta_Up")

                        sngDsize = gdbRDMst("Duct1")

                    Else

                        sngVal = gdbRDMst("zeta_Down")

                        sngDsize = gdbRDMst("Duct2")

                    End If

                    Exit Do
                Loop
                gdbRDMst.Close()
                gcmdMst.Parameters.Clear()

            Case 40, 41
                Dim i As Short, j As Short
                Dim d1 As Single, wt As Single, ht As Single
                Dim d1ast As Single, wtast As Single, htast As Single


                d1 = 0
                wt = 0
                ht = 0
                d1ast = 0
                wtast = 0
                htast = 0

                i = 0
                j = 0

                'インデックス取得
                i = frmMain.flexPoint.FindRow(CStr(intTargetID), 1, 0, False, True, False)
                For j = i To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint(j, 0) = intTargetID Then

                        ' Column 1 tells which size the row holds: 1 for D1, 2 for path B. Columns
                        ' 6, 11 and 12 hold the diameter, width and height in mm, which are
                        ' converted to metres here.
                        If frmMain.flexPoint(j, 1) = 1 Then    'D1

                            'm->ダクトセットシートの単位はmmのため
                            d1 = frmMain.flexPoint(j, 6) / 1000
                            wt = frmMain.flexPoint(j, 11) / 1000
                            ht = frmMain.flexPoint(j, 12) / 1000

                        End If

                        If frmMain.flexPoint(j, 1) = 2 Then    'パスBのD1

                            'm->ダクトセットシートの単位はmmのため
                            d1ast = frmMain.flexPoint(j, 6) / 1000
                            wtast = frmMain.flexPoint(j, 11) / 1000
                            htast = frmMain.flexPoint(j, 12) / 1000

                        End If

                        ' The scan stops only once both diameters are positive, so rectangular
                        ' parts with a zero column 6 keep scanning to the grid's last row.
                        If d1 > 0 And d1ast > 0 Then
                            Exit For
                        End If

                    End If
                Next j

                ' The size handed back is in metres: D1 for direction 0, otherwise path B.
                If intUpDown = 0 Then

                    sngDsize = d1

                Else

                    sngDsize = d1ast

                End If

                Dim dSect As Single, dSectAst As Single, StraightDarea As Single
                Dim Darea() As Single, Zeta() As Single, Cnt As Short
                Dim KikiFlg As Integer

                dSect = 0
                dSectAst = 0
                StraightDarea = 0
                'Zetaの配列工
                ReDim Darea(9)
                ReDim Zeta(9)
                'KikiFlg取得(0:単 1:複)
                KikiFlg = GetKikiFlg_N(strHinban)
                Cnt = 0

                ' Darea holds the lower bounds of the area-ratio bands. Table columns "6" to
                ' "1000" are these bounds times 100, and they are read into Zeta in the same
                ' order.
                Darea(0) = 0.06
                Darea(1) = 0.1
                Darea(2) = 0.25
                Darea(3) = 0.5
                Darea(4) = 1
                Darea(5) = 2
                Darea(6) = 4
                Darea(7) = 6
                Darea(8) = 10

                ' Kind 41 uses width times height, and kind 40 uses a circle area with pi taken as
                ' 3.14. The direction swaps which size is the numerator. For example, D1 of 200 mm
                ' and path B of 400 mm with direction 0 give 0.0314 / 0.1256 = 0.25.
                If intKukeibuzai = 41 Then


                    If intUpDown = 0 Then
                        dSect = wt * ht
                        dSectAst = wtast * htast
                    Else
                        dSect = wtast * htast
                        dSectAst = wt * ht
                    End If

                Else


                    If intUpDown = 0 Then
                        dSect = ((d1 / 2 * d1 / 2 * 3.14))
                        dSectAst = ((d1ast / 2 * d1ast / 2 * 3.14))
                    Else
                        dSect = ((d1ast / 2 * d1ast / 2 * 3.14))
                        dSectAst = ((d1 / 2 * d1 / 2 * 3.14))
                    End If

                End If

                ' A zero numerator area gives ratio 0, which falls in the first band.
                If dSect = 0 Then
                    StraightDarea = 0
                Else
                    StraightDarea = dSect / dSectAst

                End If

                ' KikiFlg and direction are concatenated into the SQL as numbers. If no row
                ' matches, Zeta stays all zero and the result is 0.
                gcmdMst.CommandText = "select * from tbl_reducer_AnySize WHERE KikiFlg_N=" & KikiFlg _
                & " AND wind=" & intUpDown & " Order by KikiFlg_N,wind"
                gdbRDMst = gcmdMst.ExecuteReader

                Do While gdbRDMst.Read()

                    Zeta(0) = CSng(gdbRDMst("6"))
                    Zeta(1) = CSng(gdbRDMst("10"))
                    Zeta(2) = CSng(gdbRDMst("25"))
                    Zeta(3) = CSng(gdbRDMst("50"))
                    Zeta(4) = CSng(gdbRDMst("100"))
                    Zeta(5) = CSng(gdbRDMst("200"))
                    Zeta(6) = CSng(gdbRDMst("400"))
                    Zeta(7) = CSng(gdbRDMst("600"))
                    Zeta(8) = CSng(gdbRDMst("1000"))

                    Exit Do
                Loop
                gdbRDMst.Close()

                ' A band is picked without interpolation: Zeta(Cnt) is kept at the first Cnt whose
                ' next bound exceeds the ratio, and Cnt 8 catches anything at or above 10. A ratio
                ' of 0.25 passes 0.1 and 0.25, then stops at Cnt 2 because 0.25 < 0.5, giving
                ' column "25". A ratio below 0.1 takes column "6".
                sngVal = 1

                For Cnt = 0 To 8
                    sngVal = Zeta(Cnt)

                    If Cnt = 8 Then
                    ElseIf StraightDarea < Darea(Cnt + 1) Then
                        Exit For
                    End If
                Next

        End Select


        GetBuzaiMasK = sngVal

    End Function

    ''' <summary>
    ''' Sizes here stay in the grid's mm as Short values. The result is 0 for other kind codes or
    ''' when no master row matches.
    ''' </summary>
    Public Function GetBuzaiMasU(ByVal strHinban As String, ByVal intKukeibuzai As Short, ByVal intTargetID As Short) As Single

        Dim sngVal As Single = 0

        GetBuzaiMasU = 0

        Dim strValue As String

        Select Case intKukeibuzai
            Case 20, 21
                Dim i As Short, j As Short
                Dim Dsize As Short
                Dim d1 As Short, d1ast As Short, htast As Short   'heightは２つある
                Dim dkei As Integer
                Dim dimDisDarea As Short

                d1 = 0
                d1ast = 0
                htast = 0

                i = 0
                j = 0

                'インデックス取得
                i = frmMain.flexPoint.FindRow(CStr(intTargetID), 1, 0, False, True, False)
                For j = i To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint(j, 0) = intTargetID Then

                        d1 = frmMain.flexPoint(j, 6)
                        d1ast = frmMain.flexPoint(j, 11)
                        htast = frmMain.flexPoint(j, 12)

                        Exit For

                    End If
                Next j

                Dsize = 0
                dkei = GetKikiFlg_N(strHinban)
                dimDisDarea = 0

                Dim Darea As Single, DareaB As Single
                DareaB = 0
                Darea = 0

                ' Kinds 20 and 30 use the diameter, while 21 and 31 use the smaller of height and
                ' width, so 300 by 200 gives 200.
                If intKukeibuzai = 20 Then
                    Dsize = d1
                Else
                    If htast < d1ast Then
                        Dsize = htast
                    Else
                        Dsize = d1ast
                    End If
                End If

                gcmdMst.CommandText = "select * from tbl_damper_CD WHERE KikiFlg_N=" &
                dkei & " Order by KikiFlg_N"
                gdbRDMst = gcmdMst.ExecuteReader

                Do While gdbRDMst.Read()

                    ' Threshold, Low and High are converted from the row's text through CIntSafty
                    ' and CSngSafty.
                    strValue = gdbRDMst("Threshold").ToString()
                    dimDisDarea = CIntSafty(strValue)
                    strValue = gdbRDMst("Low").ToString()
                    DareaB = CSngSafty(strValue)
                    strValue = gdbRDMst("High").ToString()
                    Darea = CSngSafty(strValue)

                    Exit Do
                Loop
                gdbRDMst.Close()

                ' A size equal to the threshold still takes Low.
                If Dsize <= dimDisDarea Then
                    sngVal = DareaB
                Else
                    sngVal = Darea
                End If

            Case 30, 31
                Dim i As Short, j As Short
                Dim Dsize As Short
                Dim d1 As Short, d1ast As Short, htast As Short   'heightは２つある
                Dim dkei As Integer

                d1 = 0
                d1ast = 0
                htast = 0

                i = 0
                j = 0

                'インデックス取得
                i = frmMain.flexPoint.FindRow(CStr(intTargetID), 1, 0, False, True, False)
                For j = i To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint(j, 0) = intTargetID Then

                        d1 = frmMain.flexPoint(j, 6)
                        d1ast = frmMain.flexPoint(j, 11)
                        htast = frmMain.flexPoint(j, 12)

                        Exit For

                    End If
                Next j

                Dsize = 0
                dkei = GetKikiFlg_N(strHinban)

                Dim dimZd As Single

                dimZd = 0
                Dim ZetaArea(5) As Single, ZdArea(5) As Single, Cnt As Short

                Cnt = 0
                ' ZetaArea holds size bands in mm that match table columns "200" to "700", which
                ' are read into ZdArea in the same order.
                ZetaArea(0) = 200
                ZetaArea(1) = 350
                ZetaArea(2) = 400
                ZetaArea(3) = 500
                ZetaArea(4) = 700

                If intKukeibuzai = 30 Then
                    Dsize = d1
                Else
                    If htast < d1ast Then
                        Dsize = htast
                    Else
                        Dsize = d1ast
                    End If
                End If

                gcmdMst.CommandText = "select * from tbl_damper_VDFD WHERE KikiFlg_N=" &
                dkei & " Order by KikiFlg_N"
                gdbRDMst = gcmdMst.ExecuteReader

                Do While gdbRDMst.Read()

                    strValue = gdbRDMst("round_zeta").ToString()
                    dimZd = CSngSafty(strValue)
                    ZdArea(0) = CSng(gdbRDMst("200"))
                    ZdArea(1) = CSng(gdbRDMst("350"))
                    ZdArea(2) = CSng(gdbRDMst("400"))
                    ZdArea(3) = CSng(gdbRDMst("500"))
                    ZdArea(4) = CSng(gdbRDMst("700"))

                    Exit Do
                Loop
                gdbRDMst.Close()


                ' Kind 30 takes round_zeta unchanged. Kind 31 walks from the largest band down and
                ' keeps ZdArea(Cnt) once Dsize exceeds the band below, so the result comes from
                ' the first column at or above Dsize, and anything above 500 uses column "700".
                ' Dsize 450 fails 450 > 500 at Cnt 4, passes 450 > 400 at Cnt 3 and gives column
                ' "500". A Dsize of 200 or less falls through to column "200".
                If intKukeibuzai = 30 Then
                    'ST-Vは定数
                    sngVal = dimZd
                Else
                    sngVal = 1
                    For Cnt = 4 To 0 Step -1
                        sngVal = ZdArea(Cnt)

                        If Cnt = 0 Then
                        ElseIf Dsize > ZetaArea(Cnt - 1) Then
                            Exit For
                        End If
                    Next

                End If

        End Select

        GetBuzaiMasU = sngVal

    End Function

End Module
