' Looks up one zeta value for a duct part, chosen by part number, symbol letter, branch count and
' part ID, and returns it as a Single. For some intKk codes a value stored in the
' frmMain.flexBuzai grid is tried first. Otherwise the symbol letter picks a master table such as
' tbl_grille_V, tbl_hood, tbl_branchY_V or tbl_chamber, and shape details come from
' comma-separated rows of tblZukeiD. SelectRASA and gintInOutFlg decide between the RA and SA (or
' similar) columns. The global commands gcmd and gcmdMst and their readers are shared, so each
' reader is opened, read, and closed before its command is reused.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Module basSetDuctSheet

    ''' <summary>
    ''' Returns 0 when nothing matches, because sinBuzaiRAID starts at 0, unknown strKigou values
    ''' fall through the Select Case, and a stored 999 becomes 0 at the end. intBungi and strHinban
    ''' are ByVal, so clamping the branch count or substituting the part number below does not reach
    ''' the caller.
    ''' </summary>
    Public Function GetBuzaiMas(ByVal strHinban As String, ByVal strKigou As String, ByVal intBungi As Short, ByVal intBuzaiID As Short) As Single
        Dim strSyurui As String  '種類
        Dim lRet As Short

        Dim intKk As Integer  '機器フラグ

        ' shtCon1 to shtCon3 feed Filter_Flg, Volume_Flg and Elbow_Flg in the tbl_grille_V query,
        ' and -1 in shtCon1 means those flag columns are not applied.
        Dim shtCon1 As Short  '0:フィルタユニット
        Dim shtCon2 As Short  '0:風量可変装置
        Dim shtCon3 As Short  '0:エルボチャンバー局所
        Dim vntArr() As String
        Dim shtRECon As Short

        '諸配管条件
        Dim strHIN As String
        Dim shtDuct As Short


        Dim shtSA As Short

        Dim strHINB As String
        ' sinBuzaiRAID collects the zeta chosen by whichever branch runs and becomes the return
        ' value.
        Dim sinBuzaiRAID As Single
        Dim rowpos As Short

        Dim sinSA As Single
        Dim sinRA As Single

        shtSA = 0
        GetBuzaiMas = 0.0#
        ' intKk is the integer code GetKikiFlg_N gives for this part number. Only the codes listed
        ' in the next Select Case use the grid shortcut.
        intKk = GetKikiFlg_N(strHinban)
        rowpos = 0
        sinRA = 0
        sinSA = 0

        Select Case intKk
            Case 143400, 130900, 151000, 140390 To 140399
                ' C1FlexGrid FindRow searches column 2 from row 1 for the exact text of
                ' intBuzaiID, case-insensitive and without wrapping. It yields -1 when no row
                ' matches, which leaves sinRA and sinSA at 0.
                rowpos = frmMain.flexBuzai.FindRow(CStr(intBuzaiID), 1, 2, False, True, False)
                If rowpos <> -1 Then
                    sinRA = CSngSafty(frmMain.flexBuzai.Item(rowpos, BuzaiIndex.zetaRA))
                    sinSA = CSngSafty(frmMain.flexBuzai.Item(rowpos, BuzaiIndex.zetaSA))
                End If

                ' With SelectRASA = 0 the RA value is used, otherwise the SA value, and for codes
                ' 130900 and 151000 a nonzero gintInOutFlg swaps that choice. Example: intKk
                ' 151000 with SelectRASA 0 and gintInOutFlg 1 gives sinSA, while intKk 143400 with
                ' the same flags gives sinRA.
                shtSA = SelectRASA
                If shtSA = 0 Then
                    sinBuzaiRAID = sinRA
                    Select Case intKk
                        Case 130900, 151000
                            If gintInOutFlg = 0 Then
                                sinBuzaiRAID = sinRA
                            Else
                                sinBuzaiRAID = sinSA
                            End If
                    End Select
                Else
                    sinBuzaiRAID = sinSA
                    Select Case intKk
                        Case 130900, 151000
                            If gintInOutFlg = 0 Then
                                sinBuzaiRAID = sinSA
                            Else
                                sinBuzaiRAID = sinRA
                            End If
                    End Select
                End If

                ' A nonzero grid value is returned at once, so it skips the master tables and the
                ' final 999-to-0 step. A zero falls through to the symbol lookup below.
                If sinBuzaiRAID <> 0 Then
                    GetBuzaiMas = sinBuzaiRAID
                    Exit Function
                End If
        End Select


        ' Each branch maps the symbol letter to one master table. Letters are matched exactly, so
        ' T and t go to different branches.
        Select Case strKigou
            Case "H", "A", "G", "a"

                ' If no tblZukeiD row matches this part ID, the three flags stay 0, and the grille
                ' query below then filters on all three flags being 0.
                shtCon1 = 0
                shtCon2 = 0
                shtCon3 = 0
                ReDim vntArr(-1)
                shtDuct = 0

                shtSA = SelectRASA

                ' Scans drawing rows of ZumenType 0 for the one whose field 6 equals intBuzaiID.
                ' With Option Strict Off, the text field is compared to the Short by implicit
                ' conversion.
                gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0"
                gdbRD = gcmd.ExecuteReader
                Do While gdbRD.Read
                    strSyurui = gdbRD("Strings")
                    lRet = SplitStringByDelimiter(strSyurui, vntArr, ",")
                    ' Entries with six fields or fewer are skipped.
                    If lRet > 6 Then
                        If vntArr(6) = intBuzaiID Then
                            ' When lRet is 10 there is no field 10 to read, so all three flags
                            ' become True, which is -1 as a Short. That -1 later tells the grille
                            ' query to ignore the flag columns.
                            If lRet = 10 Then
                                shtCon1 = True
                                shtCon2 = True
                                shtCon3 = True
                            Else
                                'JIS配管ロスのみの判定
                                strHIN = AnsiLeftB(vntArr(10), 1)
                                ' Otherwise the three flags come from field 10: CIntSafty converts
                                ' the pieces that AnsiLeftB, AnsiMidB and AnsiRightB cut from it.
                                shtCon1 = CIntSafty(strHIN)
                                strHIN = AnsiMidB(vntArr(10), 2, 1)
                                shtCon2 = CIntSafty(strHIN)
                                strHIN = AnsiRightB(vntArr(10), 1)
                                shtCon3 = CIntSafty(strHIN)
                            End If
                            If InStr(vntArr(3), "給気") > 0 Then
                                shtSA = 1
                            ElseIf InStr(vntArr(3), "排気") > 0 Then
                                shtSA = 0
                            End If

                            ' Only the first matching drawing row is used.
                            Exit Do

                        End If
                    End If
                Loop
                gdbRD.Close()

                ' The grille and elbow reads below take their RA/SA choice from SelectRASA as read
                ' here, not from the field 3 text checked in the loop above.
                shtSA = SelectRASA

                'LKダクト
                If shtCon1 = -1 Then
                    ' First attempt: part number plus the three flags, or part number alone when
                    ' shtCon1 is -1. Only the first row in duct, Hinban_GR, zetaRA, zetaSA order
                    ' is read.
                    gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=" & "'" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_GR,zetaRA,zetaSA"
                Else
                    gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=" & "'" & Replace(strHinban, "'", "''") & "' AND Filter_Flg=" & shtCon1 & " AND Volume_Flg=" & shtCon2 & " AND Elbow_Flg=" & shtCon3 & " Order by duct,Hinban_GR,zetaRA,zetaSA"
                End If
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    ' In these grille reads the first assignment is always overwritten. The result
                    ' is zetaRA when shtSA and gintInOutFlg are both 0 or both nonzero, and zetaSA
                    ' when exactly one of them is nonzero. Example: shtSA 1 with gintInOutFlg 1
                    ' gives zetaRA.
                    If shtSA = 0 Then
                        sinBuzaiRAID = gdbRDMst("zetaRA")
                        If gintInOutFlg = 0 Then
                            sinBuzaiRAID = gdbRDMst("zetaRA")
                        Else
                            sinBuzaiRAID = gdbRDMst("zetaSA")
                        End If
                    Else
                        sinBuzaiRAID = gdbRDMst("zetaSA")
                        If gintInOutFlg = 0 Then
                            sinBuzaiRAID = gdbRDMst("zetaSA")
                        Else
                            sinBuzaiRAID = gdbRDMst("zetaRA")
                        End If

                    End If

                    shtDuct = gdbRDMst("duct")
                    Exit Do

                Loop
                gdbRDMst.Close()

                'KPダクト
                If UBound(vntArr) >= 10 AndAlso Trim(vntArr(10)) <> "" AndAlso sinBuzaiRAID = 0 Then
                    gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=" & "'" & Replace(strHinban, "'", "''") & "' AND Volume_Flg=" & shtCon2 & " Order by duct,Hinban_GR,zetaRA,zetaSA"

                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        If shtSA = 0 Then
                            sinBuzaiRAID = gdbRDMst("zetaRA")
                            If gintInOutFlg = 0 Then
                                sinBuzaiRAID = gdbRDMst("zetaRA")
                            Else
                                sinBuzaiRAID = gdbRDMst("zetaSA")
                            End If
                        Else
                            sinBuzaiRAID = gdbRDMst("zetaSA")
                            If gintInOutFlg = 0 Then
                                sinBuzaiRAID = gdbRDMst("zetaSA")
                            Else
                                sinBuzaiRAID = gdbRDMst("zetaRA")
                            End If

                        End If

                        shtDuct = gdbRDMst("duct")
                        Exit Do

                    Loop
                    gdbRDMst.Close()

                End If


                ' Third attempt under the same condition. strHinban is replaced by the Hinban of
                ' the first MstHin0New row whose MainPN is the original part number, and the
                ' Volume_Flg query is repeated. With no MainPN row, strHinban is unchanged and the
                ' same query runs again.
                If UBound(vntArr) >= 10 AndAlso Trim(vntArr(10)) <> "" AndAlso sinBuzaiRAID = 0 Then
                    strHINB = strHinban
                    gcmdMst.CommandText = "select * from MstHin0New WHERE MainPN=" & "'" & Replace(strHINB, "'", "''") & "' Order by MainPN"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        strHinban = gdbRDMst("Hinban").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()

                    gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=" & "'" & Replace(strHinban, "'", "''") & "' AND Volume_Flg=" & shtCon2 & " Order by duct,Hinban_GR,zetaRA,zetaSA"

                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        If shtSA = 0 Then
                            sinBuzaiRAID = gdbRDMst("zetaRA")
                            If gintInOutFlg = 0 Then
                                sinBuzaiRAID = gdbRDMst("zetaRA")
                            Else
                                sinBuzaiRAID = gdbRDMst("zetaSA")
                            End If
                        Else
                            sinBuzaiRAID = gdbRDMst("zetaSA")
                            If gintInOutFlg = 0 Then
                                sinBuzaiRAID = gdbRDMst("zetaSA")
                            Else
                                sinBuzaiRAID = gdbRDMst("zetaRA")
                            End If

                        End If

                        shtDuct = gdbRDMst("duct")
                        Exit Do

                    Loop
                    gdbRDMst.Close()

                End If

                ' Last attempt whenever the value is still 0: part number only, with no flags. It
                ' uses strHinban as possibly replaced above, and unlike the earlier reads it
                ' leaves shtDuct unchanged.
                If sinBuzaiRAID = 0 Then
                    gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=" & "'" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_GR,zetaRA,zetaSA"

                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        If shtSA = 0 Then
                            sinBuzaiRAID = gdbRDMst("zetaRA")
                            If gintInOutFlg = 0 Then
                                sinBuzaiRAID = gdbRDMst("zetaRA")
                            Else
                                sinBuzaiRAID = gdbRDMst("zetaSA")
                            End If
                        Else
                            sinBuzaiRAID = gdbRDMst("zetaSA")
                            If gintInOutFlg = 0 Then
                                sinBuzaiRAID = gdbRDMst("zetaSA")
                            Else
                                sinBuzaiRAID = gdbRDMst("zetaRA")
                            End If

                        End If


                        Exit Do

                    Loop
                    gdbRDMst.Close()

                End If


                '小ダクト
                strHINB = ""
                ' Looks up a connection row keyed by the part ID times 1000, so part ID 25 gives
                ' BuzaiID_1 = 25000. The product is an Integer, so even 32767 gives 32767000
                ' without overflowing a Short. The first row's RoomName is used as an elbow part
                ' number.
                gcmd.CommandText = "select * from tblConnD WHERE BuzaiID_1 = " & intBuzaiID * 1000 & " ORDER BY BuzaiID_1"
                gdbRD = gcmd.ExecuteReader
                Do While gdbRD.Read
                    strHINB = gdbRD("RoomName").ToString
                    Exit Do
                Loop
                gdbRD.Close()

                ' When an elbow part number was found, its zeta is added to the grille value.
                ' sinSA is cleared first, so a missing tbl_Elbow row adds 0. The RA/SA choice
                ' follows the same shtSA and gintInOutFlg rule as the grille reads.
                If Trim(strHINB) <> "" Then
                    sinSA = 0
                    gcmdMst.CommandText = "select * from tbl_Elbow WHERE Hinban_Elbow=" & "'" & Replace(strHINB, "'", "''") & "' Order by Hinban_Elbow"

                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        If shtSA = 0 Then
                            sinSA = gdbRDMst("zetaRA")
                            If gintInOutFlg = 0 Then
                                sinSA = gdbRDMst("zetaRA")
                            Else
                                sinSA = gdbRDMst("zetaSA")
                            End If
                        Else
                            sinSA = gdbRDMst("zetaSA")
                            If gintInOutFlg = 0 Then
                                sinSA = gdbRDMst("zetaSA")
                            Else
                                sinSA = gdbRDMst("zetaRA")
                            End If

                        End If

                        Exit Do

                    Loop
                    gdbRDMst.Close()

                    sinBuzaiRAID = sinBuzaiRAID + sinSA


                End If


            Case "F", "E"

                ' Hoods use zetaEA when SelectRASA is 0 and zetaOA otherwise, and gintInOutFlg
                ' plays no part here.
                gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H=" & "'" & Replace(strHinban, "'", "''") & "' Order by Hinban_H"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    If SelectRASA = 0 Then
                        sinBuzaiRAID = gdbRDMst("zetaEA")
                    Else
                        sinBuzaiRAID = gdbRDMst("zetaOA")
                    End If

                    Exit Do

                Loop
                gdbRDMst.Close()

            Case "B"

                ' The branch count is raised to at least 2 before it goes into the query, so 0 or
                ' 1 reads the connect = 2 row.
                If intBungi < 2 Then intBungi = 2

                gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY=" & "'" & Replace(strHinban, "'", "''") & "' AND connect=" & intBungi & " Order by PN_branchY"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    ' zetaRA is used when SelectRASA and gintInOutFlg are both 0 or both nonzero,
                    ' and zetaSA otherwise. Only the first row is read.
                    If SelectRASA = 0 Then
                        If gintInOutFlg = 0 Then
                            sinBuzaiRAID = gdbRDMst("zetaRA")
                        Else
                            sinBuzaiRAID = gdbRDMst("zetaSA")
                        End If
                    Else
                        If gintInOutFlg = 0 Then
                            sinBuzaiRAID = gdbRDMst("zetaSA")
                        Else
                            sinBuzaiRAID = gdbRDMst("zetaRA")
                        End If

                    End If

                    Exit Do

                Loop
                gdbRDMst.Close()


            Case "T"

                If intBungi < 2 Then intBungi = 2

                ' Same query and direction rule as B, except that the columns pass through
                ' ToString and CSngSafty instead of implicit conversion.
                gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY=" & "'" & Replace(strHinban, "'", "''") & "' AND connect=" & intBungi & " Order by PN_branchY"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    If SelectRASA = 0 Then
                        If gintInOutFlg = 0 Then
                            sinBuzaiRAID = CSngSafty(gdbRDMst("zetaRA").ToString)
                        Else
                            sinBuzaiRAID = CSngSafty(gdbRDMst("zetaSA").ToString)
                        End If
                    Else
                        If gintInOutFlg = 0 Then
                            sinBuzaiRAID = CSngSafty(gdbRDMst("zetaSA").ToString)
                        Else
                            sinBuzaiRAID = CSngSafty(gdbRDMst("zetaRA").ToString)
                        End If

                    End If

                    Exit Do
                Loop
                gdbRDMst.Close()

            Case "t"

                If intBungi < 2 Then intBungi = 2
                ' This overrides the clamp above, so t always reads the connect = 2 row, whatever
                ' intBungi was passed.
                intBungi = 2

                gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY=" & "'" & Replace(strHinban, "'", "''") & "' AND connect=" & intBungi & " Order by PN_branchY"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    ' For t only the RA column is used, and a nonzero SelectRASA gives 0.
                    If SelectRASA = 0 Then
                        sinBuzaiRAID = CSngSafty(gdbRDMst("zetaRA").ToString)
                    Else
                        sinBuzaiRAID = 0.0#
                    End If

                    Exit Do
                Loop
                gdbRDMst.Close()

            Case "C", "c"

                ' intBungi is clamped to 2..7 to pick one column from zetaRA2..zetaRA7 or
                ' zetaSA2..zetaSA7. For example, 9 becomes 7 and reads zetaRA7 when both direction
                ' flags are 0.
                If intBungi < 2 Then
                    intBungi = 2
                ElseIf intBungi > 7 Then
                    intBungi = 7
                End If

                gcmdMst.CommandText = "select * from tbl_chamber WHERE PN_chamber=" & "'" & Replace(strHinban, "'", "''") & "' Order by PN_chamber"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    ' The RA set is used when SelectRASA and gintInOutFlg are both 0 or both
                    ' nonzero, and the SA set otherwise. Only the column for 2 goes through
                    ' CSngSafty, while columns 3 to 7 use implicit conversion.
                    If SelectRASA = 0 Then
                        If gintInOutFlg = 0 Then
                            Select Case intBungi
                                Case 2
                                    sinBuzaiRAID = CSngSafty(gdbRDMst("zetaRA2").ToString)
                                Case 3
                                    sinBuzaiRAID = gdbRDMst("zetaRA3")
                                Case 4
                                    sinBuzaiRAID = gdbRDMst("zetaRA4")
                                Case 5
                                    sinBuzaiRAID = gdbRDMst("zetaRA5")
                                Case 6
                                    sinBuzaiRAID = gdbRDMst("zetaRA6")
                                Case 7
                                    sinBuzaiRAID = gdbRDMst("zetaRA7")
                            End Select
                        Else
                            Select Case intBungi
                                Case 2
                                    sinBuzaiRAID = CSngSafty(gdbRDMst("zetaSA2").ToString)
                                Case 3
                                    sinBuzaiRAID = gdbRDMst("zetaSA3")
                                Case 4
                                    sinBuzaiRAID = gdbRDMst("zetaSA4")
                                Case 5
                                    sinBuzaiRAID = gdbRDMst("zetaSA5")
                                Case 6
                                    sinBuzaiRAID = gdbRDMst("zetaSA6")
                                Case 7
                                    sinBuzaiRAID = gdbRDMst("zetaSA7")
                            End Select
                        End If
                    Else
                        If gintInOutFlg = 0 Then
                            Select Case intBungi
                                Case 2
                                    sinBuzaiRAID = CSngSafty(gdbRDMst("zetaSA2").ToString)
                                Case 3
                                    sinBuzaiRAID = gdbRDMst("zetaSA3")
                                Case 4
                                    sinBuzaiRAID = gdbRDMst("zetaSA4")
                                Case 5
                                    sinBuzaiRAID = gdbRDMst("zetaSA5")
                                Case 6
                                    sinBuzaiRAID = gdbRDMst("zetaSA6")
                                Case 7
                                    sinBuzaiRAID = gdbRDMst("zetaSA7")
                            End Select
                        Else
                            Select Case intBungi
                                Case 2
                                    sinBuzaiRAID = CSngSafty(gdbRDMst("zetaRA2").ToString)
                                Case 3
                                    sinBuzaiRAID = gdbRDMst("zetaRA3")
                                Case 4
                                    sinBuzaiRAID = gdbRDMst("zetaRA4")
                                Case 5
                                    sinBuzaiRAID = gdbRDMst("zetaRA5")
                                Case 6
                                    sinBuzaiRAID = gdbRDMst("zetaRA6")
                                Case 7
                                    sinBuzaiRAID = gdbRDMst("zetaRA7")
                            End Select
                        End If

                    End If
                    Exit Do

                Loop
                gdbRDMst.Close()

                'サイレンサー
                Dim zetaSL As Single
                zetaSL = 0.0#
                ' When GetBuzaiMasChamber80 returns True, sinBuzaiRAID is replaced by zetaSL as it
                ' stands after the call. Otherwise the chamber value stays.
                If GetBuzaiMasChamber80(strHinban, intBuzaiID, zetaSL) = True Then sinBuzaiRAID = zetaSL

            Case "K"
                gcmdMst.CommandText = "select * from tbl_reducer WHERE PN_reducer=" & "'" & Replace(strHinban, "'", "''") & "' Order by PN_reducer"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    ' Reducers use zeta_Up when SelectRASA is 0 and zeta_Down otherwise, with
                    ' gintInOutFlg ignored.
                    If SelectRASA = 0 Then
                        sinBuzaiRAID = gdbRDMst("zeta_Up")
                    Else
                        sinBuzaiRAID = gdbRDMst("zeta_Down")
                    End If

                    Exit Do

                Loop
                gdbRDMst.Close()

            Case "J"
                Dim vntArr2() As String

                Dim strFILTER As String
                Dim strNox As String

                ReDim vntArr2(-1)

                strFILTER = ""
                strNox = ""

                ' Finds the zktSymbolJUnit row whose field 6 equals intBuzaiID. If none matches,
                ' both codes keep their initial values.
                gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0 AND ZukeiType='zktSymbolJUnit'"
                gdbRD = gcmd.ExecuteReader
                Do While gdbRD.Read
                    strSyurui = gdbRD("Strings")
                    lRet = SplitStringByDelimiter(strSyurui, vntArr2, ",")
                    If vntArr2(6) = intBuzaiID Then
                        ' The defaults F2 and N0 apply when lRet is 10 or field 10 is shorter than
                        ' 4. Otherwise the pieces AnsiLeftB and AnsiRightB cut from field 10, two
                        ' each, become the filter and Nox codes.
                        If lRet = 10 Then
                            strFILTER = "F2"
                            strNox = "N0"

                        Else
                            If Len(vntArr2(10)) < 4 Then
                                strFILTER = "F2"
                                strNox = "N0"
                            Else
                                strFILTER = AnsiLeftB(vntArr2(10), 2)
                                strNox = AnsiRightB(vntArr2(10), 2)
                            End If
                        End If
                        Exit Do
                    End If
                Loop
                gdbRD.Close()


                ' The unit row is matched on part number plus both codes, and only its first row
                ' is read.
                gcmdMst.CommandText = "select * from tbl_filterunit WHERE PN_filterunit=" & "'" & Replace(strHinban, "'", "''") & "' AND flg_filter=" & "'" & Replace(strFILTER, "'", "''") & "' AND flg_Nox=" & "'" & Replace(strNox, "'", "''") & "' Order by PN_filterunit"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    If SelectRASA = 0 Then
                        sinBuzaiRAID = gdbRDMst("zeta")
                    Else
                        sinBuzaiRAID = gdbRDMst("zeta")
                    End If

                    Exit Do

                Loop
                gdbRDMst.Close()

            Case "S"
                ' Joints read zeta from the first tbl_Tugite row, and a stored 999 becomes 0 here
                ' as well as at the end.
                sinBuzaiRAID = 0

                gcmdMst.CommandText = "select * from tbl_Tugite WHERE PN_Tugite=" & "'" & Replace(strHinban, "'", "''") & "' Order by PN_Tugite"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    sinBuzaiRAID = gdbRDMst("zeta")

                    Exit Do

                Loop
                gdbRDMst.Close()

                If sinBuzaiRAID = 999 Then sinBuzaiRAID = 0

            Case "U"
                Dim shtBuzaiID As Short

                shtRECon = 0
                shtBuzaiID = intBuzaiID
                ' Is_KukeiBuzai receives the GetKikiFlg_N code for this part number. A positive
                ' result sends the part to GetBuzaiMasU with that result and the part ID;
                ' otherwise the damper table's zeta is used.
                shtRECon = Is_KukeiBuzai(GetKikiFlg_N(strHinban))

                If shtRECon > 0 Then
                    sinBuzaiRAID = GetBuzaiMasU(strHinban, shtRECon, shtBuzaiID)
                Else
                    gcmdMst.CommandText = "select * from tbl_damper WHERE PN_damper=" & "'" & Replace(strHinban, "'", "''") & "' Order by PN_damper"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        sinBuzaiRAID = gdbRDMst("zeta")

                        Exit Do

                    Loop
                    gdbRDMst.Close()

                End If

            Case "X", "Y"
                ' X and Y read tbl_grille_VHS, taking zetaRA when SelectRASA is 0 and zetaSA
                ' otherwise, the same as Box below.
                gcmdMst.CommandText = "select * from tbl_grille_VHS WHERE Hinban=" & "'" & Replace(strHinban, "'", "''") & "' Order by Hinban"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    If SelectRASA = 0 Then
                        sinBuzaiRAID = gdbRDMst("zetaRA")
                    Else
                        sinBuzaiRAID = gdbRDMst("zetaSA")
                    End If

                    Exit Do

                Loop
                gdbRDMst.Close()

            Case "h"
                ' Kitchen grilles always use zetaRA, whatever the direction flags are.
                gcmdMst.CommandText = "select * from tbl_grille_KITCHEN WHERE Hinban=" & "'" & Replace(strHinban, "'", "''") & "' Order by Hinban"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    sinBuzaiRAID = gdbRDMst("zetaRA")

                    Exit Do

                Loop
                gdbRDMst.Close()

            Case "D"
                Dim strFILTERNox As String

                ' The filter/Nox code comes from column 25 of the current row of
                ' frmMain.flexSystem2, so the result depends on which row is selected there.
                strFILTERNox = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 25)

                strHINB = ""

                ' When SelectRASA is 0, or the code is anything other than N1, nothing is read and
                ' the result stays 0.
                If SelectRASA = 0 Then


                Else

                    If strFILTERNox = "N1" Then 'フィルター機内併設Nox減設用

                        ' Every matching tbl_filterCombHin row is read and the last FilterHinban
                        ' wins. With no rows, strHINB is blanked before the next query.
                        gcmdMst.CommandText = "select * from tbl_filterCombHin WHERE PN_filterunit=" & "'" & Replace(strHinban, "'", "''") & "' AND FilterCode=" & "'" & Replace(strFILTERNox, "'", "''") & " ' ORDER BY PN_filterunit"
                        gdbRDMst = gcmdMst.ExecuteReader
                        If gdbRDMst.HasRows = False Then
                            strHINB = ""
                        Else
                            Do While gdbRDMst.Read
                                strHINB = gdbRDMst("FilterHinban").ToString
                            Loop
                        End If
                        gdbRDMst.Close()

                        ' The zeta of the first tbl_filterNOx row for that filter part number
                        ' becomes the result.
                        gcmdMst.CommandText = "select * from tbl_filterNOx WHERE Hinban_filter=" & "'" & Replace(strHINB, "'", "''") & "' Order by Hinban_filter"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do While gdbRDMst.Read
                            sinBuzaiRAID = gdbRDMst("zeta")

                            Exit Do

                        Loop
                        gdbRDMst.Close()

                    End If

                End If


            Case "Box"
                ' Same table and direction rule as X and Y.
                gcmdMst.CommandText = "select * from tbl_grille_VHS WHERE Hinban=" & "'" & Replace(strHinban, "'", "''") & "' Order by Hinban"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    If SelectRASA = 0 Then
                        sinBuzaiRAID = gdbRDMst("zetaRA")
                    Else
                        sinBuzaiRAID = gdbRDMst("zetaSA")
                    End If

                    Exit Do

                Loop
                gdbRDMst.Close()

            Case "M"
                Dim shtTypeSBOX As Short
                Dim vntArr3() As String
                Dim shtSillBOX As Short

                ' The silence box type defaults to 1. lRet 11 keeps that default; otherwise field
                ' 11 is converted by CIntSafty, and a 0 is treated as 1.
                shtTypeSBOX = 1
                shtSillBOX = 0
                ReDim vntArr3(-1)

                gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0 AND ZukeiType='zktSymbolSBox'"
                gdbRD = gcmd.ExecuteReader
                Do While gdbRD.Read
                    strSyurui = gdbRD("Strings")
                    lRet = SplitStringByDelimiter(strSyurui, vntArr3, ",")
                    If vntArr3(6) = intBuzaiID Then
                        If lRet = 11 Then
                            shtTypeSBOX = 1
                        Else
                            shtTypeSBOX = CIntSafty(vntArr3(11))
                            If shtTypeSBOX = 0 Then shtTypeSBOX = 1
                        End If
                        Exit Do
                    End If
                Loop
                gdbRD.Close()

                gcmdMst.CommandText = "select * from tbl_SilenceBOX WHERE MainPN_SBOX=" & "'" & Replace(strHinban, "'", "''") & "' Order by MainPN_SBOX"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    ' Types 1, 2 and 3 read zetaS, zetaL and zetaI, and any other type leaves the
                    ' value at 0.
                    Select Case shtTypeSBOX
                        Case 1
                            sinBuzaiRAID = CSngSafty(gdbRDMst("zetaS").ToString)
                        Case 2
                            sinBuzaiRAID = CSngSafty(gdbRDMst("zetaL").ToString)
                        Case 3
                            sinBuzaiRAID = CSngSafty(gdbRDMst("zetaI").ToString)
                    End Select


                    Exit Do

                Loop
                gdbRDMst.Close()

        End Select

        ' A 999 stored in any of the tables above is treated as no value and returned as 0.
        If sinBuzaiRAID = 999 Then
            sinBuzaiRAID = 0
        End If


        GetBuzaiMas = sinBuzaiRAID


    End Function


End Module
