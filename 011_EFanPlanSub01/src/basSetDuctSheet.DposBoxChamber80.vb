' Computes placement counts and coefficients for duct sheet parts from the master tables and the
' main form's grids: a point count for grilles and for elbows, a box coefficient, a grille
' pressure, a branch duct size, and a chamber loss that depends on which connections are in use.
' The two Dpos functions follow the same path. In mode 0 they may override intSetti from the
' drawing table, then read the grille's flags and shape from tbl_grille_V, decide whether an elbow
' counts as attached, and pick a value from a fixed decision table. Queries go through the shared
' module objects gcmd/gdbRD and gcmdMst/gdbRDMst, so every routine that queries closes its reader
' and clears parameters before returning, and one reader must be closed before the next query on
' the same command. Option Strict Off lets the code compare strings and grid cell objects directly
' with numbers.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid

Partial Module basSetDuctSheet

    ''' <summary>
    ''' Returns 0, 1 or 2. For shape 4 or 5, point 4 gives 2 only with an elbow and intSetti 1, and
    ''' point 3 gives 2 except without an elbow and with intSetti 1, which gives 1. For other
    ''' shapes, points 1 and 4 give 2 only without an elbow and with intSetti 1, and point 3 gives 1
    ''' for (no elbow, 0) and (elbow, 1), else 2. Every other point, an empty strHinban, or an
    ''' intSetti other than 0 or 1 gives 0.
    ''' </summary>
    Public Function GetGrille_Dpos(ByVal strHinban As String, ByVal intBuzaiID_G As Integer, ByVal intDp1 As Short, ByVal intMode As Short, _
        ByVal strElbowHinban As String, ByVal intSetti As Short) As Short
        '2015.08.18 "Returnは使わず、関数名で返す"

        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim m As Short
        Dim n() As String = New String() {}
        Dim strName1 As String = ""
        Dim strName2 As String = ""
        Dim intPoint As Short
        Dim sngCp As Single
        Dim sngCq As Single
        Dim strNameL As String = ""
        Dim strName As String
        Dim strName3 As String = ""
        Dim intMyMode As Short

        Dim intConNum As Short
        Dim intNishiNum As Short
        Dim strNishi() As String = New String() {}

        Dim shrZetaSA As Short
        Dim shrZetaRA As Short

        Dim sngZetaSA As Single
        Dim sngZetaRA As Single

        Dim intBuhin As Short

        Dim shrGDpos As Short

        shrGDpos = 0
        intBuhin = 0
        shrZetaSA = 0
        shrZetaRA = 0
        ' i keeps the part ID for the flexConn search below; m is reset to 0 and later holds that
        ' search's row.
        m = intBuzaiID_G
        i = intBuzaiID_G

        k = 0
        strName = strHinban
        If strName <> "" Then
            shrZetaSA = 0
            shrZetaRA = 0
            intBuhin = 0
            m = 0

            intPoint = 0
            ' In mode 0 the caller's intSetti can be raised to 1. The first ZumenType 0 row with
            ' more than six comma fields whose seventh field equals the part ID decides this, and
            ' the scan stops at that row even when KigouPos is not 1.
            If intMode = 0 Then
                gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0"
                gdbRD = gcmd.ExecuteReader

                While gdbRD.Read = True
                    intConNum = SplitStringByDelimiter(gdbRD("Strings"), strNishi, ",")
                    If intConNum > 6 Then
                        ' Under Option Strict Off the string field is converted and compared
                        ' numerically with the integer ID.
                        If strNishi(6) = intBuzaiID_G Then
                            If CIntSafty(gdbRD("KigouPos").ToString) = 1 Then
                                intSetti = 1
                            End If
                            Exit While
                        End If

                    End If
                End While
                gdbRD.Close()
            Else
            End If


            intPoint = intDp1

            gcmdMst.Parameters.Clear()
            ' Only the first row in this order is read. With no matching grille, all three values
            ' stay 0, which means no elbow and the Case Else shape branch.
            gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=? Order by duct,Hinban_GR,zetaRA,zetaSA"
            gcmdMst.Parameters.AddWithValue("@Hinban_GR", strName)
            gdbRDMst = gcmdMst.ExecuteReader

            While gdbRDMst.Read = True
                ' Elbow_Flg feeds shrZetaSA and ElbowList feeds shrZetaRA, so follow the column
                ' names rather than the variable names when changing this.
                strName = gdbRDMst("Elbow_Flg").ToString
                shrZetaSA = CIntSafty(strName)

                strName = gdbRDMst("ElbowList").ToString
                shrZetaRA = CIntSafty(strName)

                strName = gdbRDMst("Shape").ToString
                intBuhin = CIntSafty(strName)

                Exit While
            End While
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()

            intNishiNum = 0
            ' An elbow counts only when ElbowList is positive and, in mode 0, flexConn column 0
            ' (searched from row 1) holds the part ID times 1000, or, in other modes,
            ' strElbowHinban is neither empty nor なし.
            If shrZetaRA > 0 Then
                If intMode = 0 Then
                    ' For part ID 12 the search looks for 12000; FindRow returns -1 when nothing
                    ' matches.
                    m = frmMain.flexConn.FindRow(i * 1000, 1, 0, False, True, False)
                    If m <> -1 Then intNishiNum = 1
                Else
                    If strElbowHinban <> "" And strElbowHinban <> "なし" Then intNishiNum = 1
                End If
            End If

            ' An Elbow_Flg of 1 marks an elbow whatever the ElbowList and grid checks found.
            If shrZetaSA = 1 Then intNishiNum = 1

            Select Case intBuhin

                Case 4, 5
                    Select Case intPoint
                        Case 1

                        Case 4
                            Select Case intNishiNum
                                Case 1
                                    If intSetti = 1 Then
                                        k = k + 2
                                    End If
                            End Select

                        Case 3
                            Select Case intNishiNum
                                Case 0
                                    If intSetti = 0 Then
                                        k = k + 2
                                    End If
                                    If intSetti = 1 Then
                                        k = k + 1
                                    End If
                                Case 1
                                    If intSetti = 0 Then
                                        k = k + 2
                                    End If
                                    If intSetti = 1 Then
                                        k = k + 2
                                    End If
                            End Select
                    End Select

                Case Else
                    Select Case intPoint
                        Case 1
                            Select Case intNishiNum
                                Case 0
                                    If intSetti = 1 Then
                                        k = k + 2
                                    End If
                            End Select


                        Case 4
                            Select Case intNishiNum
                                Case 0
                                    If intSetti = 1 Then
                                        k = k + 2
                                    End If
                            End Select

                        Case 3
                            Select Case intNishiNum
                                Case 0
                                    If intSetti = 0 Then
                                        k = k + 1
                                    End If
                                    If intSetti = 1 Then
                                        k = k + 2
                                    End If
                                Case 1
                                    If intSetti = 0 Then
                                        k = k + 2
                                    End If
                                    If intSetti = 1 Then
                                        k = k + 1
                                    End If
                            End Select
                    End Select
            End Select
        End If

        ' k starts at 0 and is raised once at most, so the result is the single value chosen by
        ' the table.
        GetGrille_Dpos = k

    End Function

    ''' <summary>
    ''' Uses the same intSetti override, grille lookup and elbow test as GetGrille_Dpos, but returns
    ''' 0 or 1. For shape 4 or 5 it gives 1 only without an elbow and with intSetti 1. For other
    ''' shapes it gives 1 without an elbow when intSetti is not 1, and with an elbow when intSetti
    ''' is 1. An empty strHinban gives 0.
    ''' </summary>
    Public Function GetElbow_Dpos(ByVal strHinban As String, ByVal intBuzaiID_G As Integer, ByVal intDp1 As Short, ByVal intMode As Short, _
       ByVal strElbowHinban As String, ByVal intSetti As Short) As Short
        '2015.08.18 "Returnは使わず、関数名で返す"
        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim m As Short
        Dim n() As String = New String() {}
        Dim strName1 As String
        Dim strName2 As String
        Dim intPoint As Short
        Dim sngCp As Single
        Dim sngCq As Single
        Dim strNameL As String = ""
        Dim strName As String
        Dim strName3 As String = ""
        Dim intMyMode As Short
        Dim intConNum As Short
        Dim intNishiNum As Short
        Dim strNishi() As String = New String() {}

        Dim shrZetaSA As Short
        Dim shrZetaRA As Short

        Dim sngZetaSA As Single
        Dim sngZetaRA As Single

        Dim intBuhin As Short

        Dim shrEDpos As Short

        shrEDpos = 0
        intBuhin = 0

        shrZetaSA = 0
        shrZetaRA = 0

        m = intBuzaiID_G
        i = intBuzaiID_G

        k = 0
        strName = strHinban
        If strName <> "" Then

            shrZetaSA = 0
            shrZetaRA = 0
            intBuhin = 0

            m = 0

            intPoint = 0
            ' Same drawing-table scan as in GetGrille_Dpos: the first row whose seventh field
            ' matches ends the loop, and KigouPos 1 sets intSetti to 1.
            If intMode = 0 Then
                gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0"
                gdbRD = gcmd.ExecuteReader

                While gdbRD.Read = True
                    intConNum = SplitStringByDelimiter(gdbRD("Strings"), strNishi, ",")
                    If intConNum > 1 Then
                        If strNishi(6) = intBuzaiID_G Then
                            If CIntSafty(gdbRD("KigouPos").ToString) = 1 Then
                                intSetti = 1
                            End If
                            Exit While
                        End If

                    End If
                End While
                gdbRD.Close()
            Else
            End If

            intPoint = intDp1

            gcmdMst.Parameters.Clear()
            gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=? Order by duct,Hinban_GR,zetaRA,zetaSA"
            gcmdMst.Parameters.AddWithValue("@Hinban_GR", strName)
            gdbRDMst = gcmdMst.ExecuteReader

            While gdbRDMst.Read = True
                strName = gdbRDMst("Elbow_Flg").ToString
                shrZetaSA = CIntSafty(strName)

                strName = gdbRDMst("ElbowList").ToString
                shrZetaRA = CIntSafty(strName)

                strName = gdbRDMst("Shape").ToString
                intBuhin = CIntSafty(strName)

                Exit While
            End While
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()

            intNishiNum = 0

            If shrZetaRA > 0 Then
                If intMode = 0 Then
                    m = frmMain.flexConn.FindRow(i * 1000, 1, 0, False, True, False)
                    If m <> -1 Then intNishiNum = 1
                Else
                    If strElbowHinban <> "" And strElbowHinban <> "なし" Then intNishiNum = 1
                End If
            End If

            ' As in GetGrille_Dpos, Elbow_Flg 1 forces the elbow case before the table is applied.
            If shrZetaSA = 1 Then intNishiNum = 1


            Select Case intBuhin
                Case 4, 5
                    Select Case intNishiNum
                        Case 0
                            If intSetti = 1 Then
                                k = k + 1
                            End If
                        Case 1

                    End Select
                Case Else
                    Select Case intNishiNum
                        Case 0
                            If intSetti = 1 Then

                            Else
                                k = k + 1
                            End If
                        Case 1
                            If intSetti = 1 Then
                                k = k + 1
                            Else

                            End If
                    End Select

            End Select
        End If

        GetElbow_Dpos = k

    End Function

    'ＣＶＨサイズ（Ｈの代用）を取得
    Private Sub getVHSSize(ByVal intVHSBuzaiID As Short, ByRef intSizeW As Short, ByRef intSizeL As Short)
        ' Searches flexBuzaiVHS column 1 from row 1 for the ID; when no row matches, both sizes
        ' are set to 0.
        Dim shrRow As Short = 0
        shrRow = frmMain.flexBuzaiVHS.FindRow(intVHSBuzaiID, 1, 1, False, True, False)
        If shrRow = -1 Then
            intSizeW = 0
            intSizeL = 0
        Else
            intSizeW = CIntSafty(frmMain.flexBuzaiVHS.Item(shrRow, BuzaiVHSIndex.Width))
            intSizeL = CIntSafty(frmMain.flexBuzaiVHS.Item(shrRow, BuzaiVHSIndex.Length))
        End If
    End Sub

    'ＣＶＨのサイズを取得
    Private Sub getDuctA1Size(ByVal intDuctA1BuzaiID As Short, ByRef intSizeW As Short, ByRef intSizeL As Short)
        Dim lngCount As Short
        Dim strHensu() As String = New String() {}
        ' Only Bezier shapes of ZumenType 0 are scanned, and rows with fewer than 12 fields are
        ' skipped. The first row whose seventh field equals the ID supplies the width from the
        ' tenth field and the length from the eleventh. When nothing matches, the ByRef sizes keep
        ' the caller's values.
        gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0 AND ZukeiType='zktBezier'"
        gdbRD = gcmd.ExecuteReader

        While gdbRD.Read = True
            Dim strName As String = gdbRD("Strings")
            lngCount = SplitStringByDelimiter(strName, strHensu, ",")
            If lngCount < 12 Then
            Else
                If CIntSafty(strHensu(6)) = intDuctA1BuzaiID Then
                    intSizeW = CIntSafty(strHensu(9))
                    intSizeL = CIntSafty(strHensu(10))
                    Exit While
                End If
            End If
        End While

        '■■■ Access Close ■■■
        gdbRD.Close()
    End Sub

    ''' <summary>
    ''' Returns a coefficient from the part's VHS box sizes, or 0 when the ID is missing from
    ''' flexBuzai (column 2) or flexBuzaiVHS (column 1). Both rows are required before any size is
    ''' read.
    ''' </summary>
    Public Function GetBuzaiMasBox(ByVal intVHSBuzaiID As Short, ByVal strKigou As String, ByVal intSW As Short) As Single

        Dim shrRow As Short
        Dim shrRow2 As Short

        Dim shrFlg As Short

        Dim sngW As Single
        Dim sngL As Single
        Dim sngH As Single
        Dim sngBoxW As Single

        Dim intW As Single
        Dim intL As Single
        Dim intH As Single

        Dim sngD As Single
        Dim sngS As Single
        Dim sngMas As Single
        Dim sngRtn As Single = 0

        shrRow = 0
        shrRow2 = 0
        shrFlg = 0

        sngW = 0
        sngL = 0
        sngH = 0
        sngBoxW = 0

        intW = 0
        intL = 0
        intH = 0

        sngD = 0
        sngS = 0
        sngMas = 0

        shrRow = frmMain.flexBuzai.FindRow(intVHSBuzaiID, 1, 2, False, True, False)
        If shrRow = -1 Then
            GetBuzaiMasBox = 0
            Exit Function
        End If

        shrRow2 = frmMain.flexBuzaiVHS.FindRow(intVHSBuzaiID, 1, 1, False, True, False)
        If shrRow2 = -1 Then
            GetBuzaiMasBox = 0
            Exit Function
        End If

        ' Only "X" selects the round branch; "Y" and any other symbol use the rectangular branch.
        Select Case strKigou
            Case "X"
                shrFlg = 1
            Case "Y"
                shrFlg = 0
            Case Else
                shrFlg = 0
        End Select

        sngW = CIntSafty(frmMain.flexBuzaiVHS.Item(shrRow2, BuzaiVHSIndex.Width))
        sngL = CIntSafty(frmMain.flexBuzaiVHS.Item(shrRow2, BuzaiVHSIndex.Length))

        intW = CIntSafty(frmMain.flexBuzaiVHS.Item(shrRow2, BuzaiVHSIndex.Box_W))
        intL = CIntSafty(frmMain.flexBuzaiVHS.Item(shrRow2, BuzaiVHSIndex.Box_L))
        intH = CIntSafty(frmMain.flexBuzaiVHS.Item(shrRow2, BuzaiVHSIndex.Box_H))

        sngD = CIntSafty(frmMain.flexBuzai.Item(shrRow, BuzaiIndex.Dsize))

        sngS = intW

        ' In the X branch the equivalent size is the square root of the circle area from diameter
        ' Dsize, Box_L is the width term and Box_H is the divisor. For example, D 100 gives
        ' sqrt(50 × 50 × 3.141592) ≈ 88.6. In the other branch the size is sqrt(Length × Width),
        ' and Box_H and Box_L swap roles.
        If shrFlg = 1 Then
            sngBoxW = intL
            sngH = intH
            sngMas = CSng(Math.Sqrt((sngD / 2) * (sngD / 2) * 3.141592))
        Else
            sngBoxW = intH
            sngH = intL
            sngMas = CSng(Math.Sqrt(sngL * sngW))
        End If

        ' Result is 1.4 × (mas/H)^0.83 × (boxW/H)^−0.53. Non-X example: Width 100, Length 100,
        ' Box_L 200 and Box_H 100 give mas 100, H 200 and boxW 100, so 1.4 × 0.563 × 1.444 ≈ 1.137
        ' before rounding.
        sngRtn = CSng(1.4 * ((sngMas / sngH) ^ 0.83) * (sngBoxW / sngH) ^ (-0.53))
        ' fRound works on Decimal, so the value is converted to Decimal and the rounded result
        ' back to Single.
        sngRtn = CSng(fRound(CDec(sngRtn), 2, 1, 0))
        GetBuzaiMasBox = sngRtn
        Exit Function

    End Function

    ''' <summary>
    ''' Returns GF_Pa from the first tbl_grille_KITCHEN row for the part number, or 0 when there is
    ''' no row, because Nothing assigned to a Single is 0. A Nothing part number is queried as an
    ''' empty string.
    ''' </summary>
    Public Function getGFPa(ByVal strHinban As String) As Single
        getGFPa = Nothing
        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select * from tbl_grille_KITCHEN WHERE Hinban=? Order by Hinban"
        gcmdMst.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader
        While gdbRDMst.Read = True
            getGFPa = CSngSafty(gdbRDMst("GF_Pa").ToString)
            Exit While
        End While
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function

    ''' <summary>
    ''' Reads duct from the first tbl_branchY_V row for the part with connect fixed at 2 and divides
    ''' it by 1000, so 150 becomes 0.15. With no row the result is 0.
    ''' </summary>
    Public Function GetBuzaiDsize_t(ByVal strHinban As String) As Single
        GetBuzaiDsize_t = Nothing
        Dim i As Short = 2
        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY=? AND connect=" & i & " Order by PN_branchY"
        gcmdMst.Parameters.AddWithValue("@PN_branchY", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader
        While gdbRDMst.Read = True
            GetBuzaiDsize_t = CSngSafty(gdbRDMst("duct").ToString) / 1000
            Exit While
        End While
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function

    ''' <summary>
    ''' Returns True without touching sngMas when the part has no MstHinS19 rows at all. Otherwise
    ''' sngMas is reset to 0, and a row must exist whose C1 to C7 equal intOnOff(1) to intOnOff(7).
    ''' The first such row's SA_zeta goes to sngMas and True is returned; otherwise the result is
    ''' False.
    ''' </summary>
    Public Function chkChamber80ConectPat(ByVal strHinban As String, ByVal intOnOff() As Short, ByRef sngMas As Single) As Boolean
        chkChamber80ConectPat = False
        Dim lngSecCount As Short = 0
        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select * from MstHinS19 WHERE Hinban=? Order by Hinban,conect"
        gcmdMst.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader
        Dim blnFlg = gdbRDMst.HasRows

        ' The existence reader is closed and the parameters cleared here because the same command
        ' is reused for the pattern query below.
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        If Not blnFlg Then
            chkChamber80ConectPat = True
            Exit Function
        End If
        sngMas = 0
        gcmdMst.CommandText = "select * from MstHinS19 WHERE Hinban=?"
        ' The flags are written into the SQL text as literals while the part number stays a
        ' parameter. intOnOff needs indices up to 7, and index 0 is never read. Flags
        ' {_,1,0,1,0,0,0,0} add " AND C1=1 AND C2=0 AND C3=1 AND C4=0 AND C5=0 AND C6=0 AND C7=0".
        For lngSecCount = 1 To 7 Step 1
            gcmdMst.CommandText = gcmdMst.CommandText & " AND C" & lngSecCount & "=" & intOnOff(lngSecCount)
        Next
        gcmdMst.CommandText = gcmdMst.CommandText & " Order by Hinban,conect"
        gcmdMst.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader
        If Not gdbRDMst.HasRows Then
            chkChamber80ConectPat = False
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()
            Exit Function
        End If

        While gdbRDMst.Read = True
            sngMas = CSngSafty(gdbRDMst("SA_zeta").ToString)
            chkChamber80ConectPat = True
            Exit While
        End While
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function

    ''' <summary>
    ''' Returns True and sets sngMas only when the part has MstHinS19 rows, GetKikiFlg_N returns
    ''' 150204, the ID appears in flexPoint column 0, and the built connection pattern matches a
    ''' row. In every other case it returns False and leaves sngMas unchanged.
    ''' </summary>
    Public Function GetBuzaiMasChamber80(ByVal strHinban As String, ByVal intBuzaiID As Short, ByRef sngMas As Single) As Boolean
        'sngMas=風量連結表の名称1の接続ｘの制圧損または、点１の風量連結表の名称2の接続ｘの静圧損
        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim l As Short
        Dim lngConnect As Integer

        Dim shrConnect(7) As Short
        Dim lngRow As Short
        Dim lngRowMax As Short

        GetBuzaiMasChamber80 = False

        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select * from MstHinS19 WHERE Hinban=? Order by Hinban,conect"
        gcmdMst.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader

        Dim blnFlg = gdbRDMst.HasRows

        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        If Not blnFlg Then
            GetBuzaiMasChamber80 = False
            Exit Function
        End If
        '________________________________________________________________________
        'チャンバー制圧損を取得する
        '________________________________________________________________________

        GetBuzaiMasChamber80 = False
        lngConnect = GetKikiFlg_N(strHinban)
        If lngConnect = 150204 Then
            ' Index 0 is never set; indices 1 to 7 line up with columns C1 to C7 in
            ' chkChamber80ConectPat.
            For i = 0 To 7 Step 1
                shrConnect(i) = 0
            Next i

            lngRow = frmMain.flexPoint.FindRow(intBuzaiID, 1, 0, False, True, False)
            If lngRow <> -1 Then
                lngRowMax = frmMain.flexPoint.Rows.Count - 1
                ' The loop runs from the first matching row to the last grid row and checks the ID
                ' on each row, so rows for this part need not be contiguous.
                For lngRow = lngRow To lngRowMax Step 1
                    If frmMain.flexPoint.Item(lngRow, 0) = intBuzaiID Then
                        ' SubNo 1 is ignored. SubNo 2 to 8 set flag SubNo − 1 when column 7 is
                        ' positive, unless AiteID is 9999. For example, SubNo 2 and 5 in use give
                        ' C1=1 and C4=1.
                        Select Case CIntSafty(frmMain.flexPoint.Item(lngRow, PointIndex.SubNo))
                            Case 1

                            Case 2 To 8
                                If CIntSafty(frmMain.flexPoint.Item(lngRow, PointIndex.AiteID)) = 9999 Then GoTo NextLine

                                If frmMain.flexPoint.Item(lngRow, 7) > 0 Then

                                    shrConnect(CIntSafty(frmMain.flexPoint.Item(lngRow, PointIndex.SubNo)) - 1) = 1

                                End If
                        End Select
NextLine:
                    End If
                Next lngRow

                'フラグが建っている室と制圧損を出力する
                Dim sngtmp As Single = 0
                ' The loss goes through sngtmp, so a failed pattern check leaves the caller's
                ' sngMas as it was.
                If Not chkChamber80ConectPat(strHinban, shrConnect, sngtmp) Then
                    GetBuzaiMasChamber80 = False
                    Exit Function
                End If
                GetBuzaiMasChamber80 = True
                sngMas = sngtmp
            End If
        End If

    End Function

End Module
