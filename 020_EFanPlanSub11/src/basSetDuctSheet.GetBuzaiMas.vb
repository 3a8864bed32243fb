' Returns one resistance coefficient for a duct part, chosen by its kind code and read mostly from
' master tables through the shared gcmdMst/gdbRDMst command and reader. Drawing records are read
' through gcmd/gdbRD, and grid values come from frmMain. For a few equipment flags, per-part RA/SA
' values from the flexBuzai grid are tried first, and a nonzero one returns at once. Otherwise a
' Select Case on strKigou runs table-specific lookups; most read only the first row their ORDER BY
' yields and pick a column by SelectRASA and gintInOutFlg. Each reader is closed before the same
' global command and reader variables are reused, and 999 is mapped to 0 at the end.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basSetDuctSheet
    ''' <summary>
    ''' strHinban is the part number used in every master query, strKigou picks the branch, and
    ''' intBungi is the connection count for the B, T, t and C kinds. intBuzaiID links to drawing
    ''' records in tblZukeiD and tblConnD and to rows of flexBuzai. Unknown kinds and missing rows
    ''' give 0. Because strHinban and intBungi are ByVal, the clamping and part-number remapping
    ''' below never reach the caller.
    ''' </summary>
    Function GetBuzaiMas(ByVal strHinban As String, ByVal strKigou As String, ByVal intBungi As Short, ByVal intBuzaiID As Short) As Single
        ' Result of the grid shortcut; only a nonzero value here ends the function early.
        Dim sngZetaRASA As Single
        Dim strBuff As String
        Dim sngZeta As Single
        Dim intRASA As Short

        ' Filter, volume and elbow flags parsed from field 10 of the drawing record. A value of -1
        ' marks a 10-field record and selects the unfiltered grille query.
        Dim intFilter As Short
        Dim intVolume As Short
        Dim intElbow As Short
        Dim strHin As String
        Dim intGenteiFlg As Integer

        ' Set only for the equipment flags listed below; when False the grid shortcut is skipped
        ' entirely.
        Dim blnRASA As Boolean
        Dim intRow As Short

        ' Every kind starts from 0, so a lookup that finds no row, or a kind with no branch,
        ' returns 0.
        sngZeta = 0
        intRASA = 0
        GetBuzaiMas = 0

        ' The equipment flag is read once for the shortcut test. The damper branch asks for it
        ' again.
        intGenteiFlg = GetKikiFlg_N(strHinban)

        sngZetaRASA = 0

        Dim sngZeta_RA As Single
        Dim sngZeta_SA As Single

        ' Only these flags enable the grid shortcut, and the range covers every value from 140390
        ' to 140399. All other flags leave blnRASA False.
        Select Case intGenteiFlg
            Case 143400, 130900, 151000, 140390 To 140399
                blnRASA = True
            Case Else
        End Select

        If blnRASA Then
            'Single軸流20120323
            intRow = frmMain.flexBuzai.FindRow(CStr(intBuzaiID), 1, 2, False, True, False)

            If intRow <> -1 Then
                ' Columns 30 and 31 of the found row supply the RA and SA values.
                sngZeta_RA = CSngSafty(frmMain.flexBuzai.Item(intRow, 30))
                sngZeta_SA = CSngSafty(frmMain.flexBuzai.Item(intRow, 31))
            End If

            intRASA = SelectRASA

            ' For flags 130900 and 151000 a nonzero gintInOutFlg swaps the column: with RA
            ' selected the SA value is returned, and with SA selected the RA value. The other
            ' listed flags always keep the direct column.
            If intRASA = 0 Then 'RA
                sngZetaRASA = sngZeta_RA '20120430変更

                Select Case intGenteiFlg
                    Case 130900, 151000
                        If gintInOutFlg = 0 Then
                            sngZetaRASA = sngZeta_RA
                        Else
                            sngZetaRASA = sngZeta_SA
                        End If
                    Case Else
                End Select
            Else    'SA
                sngZetaRASA = sngZeta_SA '20120430変更

                Select Case intGenteiFlg
                    Case 130900, 151000
                        If gintInOutFlg = 0 Then
                            sngZetaRASA = sngZeta_SA
                        Else
                            sngZetaRASA = sngZeta_RA
                        End If
                    Case Else
                End Select
            End If

            ' A zero grid value does not stop the function; control falls through to the
            ' kind-specific lookup. This early return also bypasses the final 999 check.
            If sngZetaRASA <> 0 Then
                GetBuzaiMas = sngZetaRASA
                Exit Function
            End If
        End If

        Select Case strKigou
            ' Grille kinds. The drawing record supplies the filter, volume and elbow flags.
            ' tbl_grille_V is then queried with progressively looser conditions until a nonzero
            ' value appears, and an elbow value linked through tblConnD may be added at the end.
            Case "H", "A", "G", "a"
                Dim strDelimeter As String
                Dim lngCutCnt As Short
                Dim lngCut(-1) As String
                Dim lngBuzaiID As Short
                Dim strSize As String
                Dim strStr As String
                '20120517 追加
                Dim strBuzaiID As String


                intRASA = SelectRASA

                ' Scans every type-0 drawing record and stops at the first whose field 6 equals
                ' the part ID. If none matches, the three flags keep their initial 0 and lngCut
                ' keeps the split of the last row read, or stays empty when there were no rows.
                gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0"
                gdbRD = gcmd.ExecuteReader
                Do Until gdbRD.Read = False
                    strStr = CStr(gdbRD.Item("Strings"))
                    strDelimeter = ","
                    lngCutCnt = SplitStringByDelimiter(strStr, lngCut, strDelimeter)
                    ' Rows that split into one field or fewer are skipped before field 6 is read.
                    If lngCutCnt > 1 Then
                        If (CDbl(lngCut(6)) = intBuzaiID) Then

                            ' A 10-field record gets -1 for all three flags. Otherwise field 10 is
                            ' read one character per flag, so a value of "101" gives filter 1,
                            ' volume 0 and elbow 1.
                            If lngCutCnt = 10 Then
                                intFilter = -1
                                intVolume = -1
                                intElbow = -1
                            Else
                                strSize = AnsiLeftB(lngCut(10), 1)
                                intFilter = CIntSafty(strSize)

                                strSize = AnsiMidB(lngCut(10), 2, 1)
                                intVolume = CIntSafty(strSize)

                                strSize = AnsiRightB(lngCut(10), 1)
                                intElbow = CIntSafty(strSize)
                            End If

                            If InStr(lngCut(3), "給気") > 0 Then
                                intRASA = 1
                            ElseIf InStr(lngCut(3), "排気") > 0 Then
                                intRASA = 0
                            End If

                            Exit Do

                        End If
                    End If
                Loop
                gdbRD.Close()

                ' Reassigning from SelectRASA here means the column choice in every grille and
                ' elbow lookup below follows SelectRASA. The direction text found in field 3 does
                ' not decide it.
                intRASA = SelectRASA
                If intFilter = -1 Then

                    ' With the -1 flags only the part number filters; otherwise all three flags
                    ' must match as well. Ordering by duct first means the row with the lowest
                    ' duct value supplies the result.
                    gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_GR,zetaRA,zetaSA"

                Else

                    gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' AND Filter_Flg=" & CStr(intFilter) & " AND Volume_Flg=" & CStr(intVolume) & " AND Elbow_Flg=" & CStr(intElbow) & " Order by duct,Hinban_GR,zetaRA,zetaSA"

                End If
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    ' The same column rule as the grid shortcut, but applied for every equipment
                    ' flag. gintInOutFlg 0 keeps the column intRASA selects, and any other value
                    ' reads the opposite one. The first assignment in each branch is always
                    ' replaced by the inner If.
                    If intRASA = 0 Then 'RA
                        sngZeta = CSng(gdbRDMst.Item("zetaRA"))

                        If gintInOutFlg = 0 Then
                            sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                        Else
                            sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                        End If
                    Else    'SA
                        sngZeta = CSng(gdbRDMst.Item("zetaSA"))

                        If gintInOutFlg = 0 Then
                            sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                        Else
                            sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                        End If

                    End If
                    lngBuzaiID = CShort(gdbRDMst.Item("duct"))
                    Exit Do

                Loop
                gdbRDMst.Close()


                ' This fallback runs only when the record had a nonblank field 10 and the exact
                ' match gave 0. It drops the filter and elbow conditions and matches on volume
                ' alone. The UBound test guards the index before Trim reads field 10.
                If UBound(lngCut) < 10 OrElse Trim(lngCut(10)) = "" Then

                ElseIf sngZeta = 0 Then

                    ' Uses the same first-row and column rules as the exact query, so a hit here
                    ' simply replaces the zero.
                    gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' AND Volume_Flg=" & CStr(intVolume) & " Order by duct,Hinban_GR,zetaRA,zetaSA"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        If intRASA = 0 Then 'RA
                            sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                            If gintInOutFlg = 0 Then
                                sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                            Else
                                sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                            End If
                        Else    'SA
                            sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                            If gintInOutFlg = 0 Then
                                sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                            Else
                                sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                            End If
                        End If

                        lngBuzaiID = CShort(gdbRDMst.Item("duct"))
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If

                If UBound(lngCut) < 10 OrElse Trim(lngCut(10)) = "" Then

                ElseIf sngZeta = 0 Then

                    ' The second fallback treats the part number as a MainPN in MstHin0New and
                    ' replaces it with the Hinban of the first row. If no row exists, strHinban is
                    ' unchanged and the volume-only query is just repeated.
                    strHin = strHinban
                    gcmdMst.CommandText = "select * from MstHin0New WHERE MainPN='" & Replace(strHin, "'", "''") & "' Order by MainPN"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        strHinban = gdbRDMst.Item("Hinban").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()

                    ' This query and the unfiltered one after it both use the remapped part
                    ' number.
                    gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' AND Volume_Flg=" & CStr(intVolume) & " Order by duct,Hinban_GR,zetaRA,zetaSA"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        If intRASA = 0 Then 'RA
                            sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                            If gintInOutFlg = 0 Then
                                sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                            Else
                                sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                            End If
                        Else    'SA
                            sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                            If gintInOutFlg = 0 Then
                                sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                            Else
                                sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                            End If
                        End If

                        lngBuzaiID = CShort(gdbRDMst.Item("duct"))
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If


                ' The last fallback applies to every grille, whatever field 10 held: it matches on
                ' the part number alone and takes the first row by duct order. With no row at all,
                ' sngZeta stays 0.
                If sngZeta = 0 Then

                    gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_GR,zetaRA,zetaSA"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        If intRASA = 0 Then 'RA
                            sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                            If gintInOutFlg = 0 Then
                                sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                            Else
                                sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                            End If
                        Else    'SA
                            sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                            If gintInOutFlg = 0 Then
                                sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                            Else
                                sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                            End If
                        End If

                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If


                strBuff = ""

                ' Connection rows are keyed by the part ID times 1000. The literal is Integer, so
                ' the product is Integer and an ID of 40 yields "40000" without overflowing Short.
                strBuzaiID = intBuzaiID * 1000
                gcmd.CommandText = "select * from tblConnD WHERE BuzaiID_1 = " & CStr(strBuzaiID) & " ORDER BY BuzaiID_1"
                gdbRD = gcmd.ExecuteReader
                Do Until gdbRD.Read = False
                    ' RoomName of the first connection row is used as the elbow part number for
                    ' the tbl_Elbow lookup.
                    strBuff = gdbRD.Item("RoomName").ToString  '20120512
                    Exit Do
                Loop
                gdbRD.Close()

                ' With no connected elbow, sngZeta stays the grille value. Otherwise the elbow
                ' value, chosen by the same RA/SA rule, is added: grille 1.2 plus elbow 0.5 gives
                ' 1.7. A missing tbl_Elbow row adds 0.
                If Trim(strBuff) = "" Then
                Else
                    Dim sngZeta_Elbow As Single

                    sngZeta_Elbow = 0

                    '物件マスターを読み直す
                    gcmdMst.CommandText = "select * from tbl_Elbow WHERE Hinban_Elbow='" & Replace(strBuff, "'", "''") & "' Order by Hinban_Elbow"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        If intRASA = 0 Then 'RA
                            sngZeta_Elbow = CSng(gdbRDMst.Item("zetaRA"))
                            If gintInOutFlg = 0 Then
                                sngZeta_Elbow = CSng(gdbRDMst.Item("zetaRA"))
                            Else
                                sngZeta_Elbow = CSng(gdbRDMst.Item("zetaSA"))
                            End If
                        Else    'SA
                            sngZeta_Elbow = CSng(gdbRDMst.Item("zetaSA"))
                            If gintInOutFlg = 0 Then
                                sngZeta_Elbow = CSng(gdbRDMst.Item("zetaSA"))
                            Else
                                sngZeta_Elbow = CSng(gdbRDMst.Item("zetaRA"))
                            End If

                        End If
                        Exit Do
                    Loop
                    gdbRDMst.Close()

                    sngZeta = sngZeta + sngZeta_Elbow
                End If

            ' Hood kinds read zetaEA when SelectRASA is 0 and zetaOA otherwise; gintInOutFlg is
            ' not consulted.
            Case "F", "E" 'フード

                gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H='" & Replace(strHinban, "'", "''") & "' Order by Hinban_H"
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    If SelectRASA = 0 Then 'EA
                        sngZeta = CSng(gdbRDMst.Item("zetaEA"))
                    Else    'OA
                        sngZeta = CSng(gdbRDMst.Item("zetaOA"))
                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()

            Case "B" 'メインダクト
                ' Counts below 2 are raised to 2, so the connect condition never uses a smaller
                ' value; a count of 0 queries connect=2.
                If intBungi < 2 Then
                    intBungi = 2
                End If

                gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & Replace(strHinban, "'", "''") & "' AND connect=" & intBungi & " Order by PN_branchY"
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    ' The column comes from both flags at once. With SelectRASA 0, gintInOutFlg 0
                    ' reads zetaRA and a nonzero value reads zetaSA. With SelectRASA nonzero,
                    ' gintInOutFlg 0 reads zetaSA and a nonzero value reads zetaRA.
                    If SelectRASA = 0 Then 'RA
                        If gintInOutFlg = 0 Then
                            sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                        Else
                            sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                        End If
                    Else    'SA
                        If gintInOutFlg = 0 Then
                            sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                        Else
                            sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                        End If
                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()

            ' Same table, clamp and column rule as the B kind, but each cell goes through ToString
            ' and CSngSafty instead of CSng.
            Case "T" 'メインダクト
                If intBungi < 2 Then
                    intBungi = 2
                End If

                gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & Replace(strHinban, "'", "''") & "' AND connect=" & intBungi & " Order by PN_branchY"
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    If SelectRASA = 0 Then 'RA
                        If gintInOutFlg = 0 Then
                            Dim strDummy As String
                            strDummy = gdbRDMst.Item("zetaRA").ToString
                            sngZeta = CSngSafty(strDummy)
                        Else
                            Dim strDummy As String
                            strDummy = gdbRDMst.Item("zetaSA").ToString
                            sngZeta = CSngSafty(strDummy)
                        End If
                    Else    'SA
                        If gintInOutFlg = 0 Then
                            Dim strDummy As String
                            strDummy = gdbRDMst.Item("zetaSA").ToString
                            sngZeta = CSngSafty(strDummy)
                        Else
                            Dim strDummy As String
                            strDummy = gdbRDMst.Item("zetaRA").ToString
                            sngZeta = CSngSafty(strDummy)
                        End If
                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()

            Case "t" 'バイパスダクト
                If intBungi < 2 Then
                    intBungi = 2
                End If

                ' The bypass kind always queries connect=2, regardless of intBungi.
                intBungi = 2
                gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & Replace(strHinban, "'", "''") & "' AND connect=" & intBungi & " Order by PN_branchY"
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    ' Only the RA selection reads a value. With SA selected the result is 0, and
                    ' gintInOutFlg is not consulted.
                    If SelectRASA = 0 Then 'RA
                        Dim strDummy As String
                        strDummy = gdbRDMst.Item("zetaRA").ToString
                        sngZeta = CSngSafty(strDummy)
                    Else    'SA
                        sngZeta = 0
                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()

            Case "C", "c" 'チャンバー

                '20111226 追加
                If intBungi < 2 Then
                    intBungi = 2
                ElseIf intBungi > 7 Then
                    intBungi = 7
                End If

                ' intBungi was clamped into 2..7 to match the numbered columns, so 1 becomes 2 and
                ' 9 becomes 7. With SelectRASA 0 and gintInOutFlg 0, a count of 4 reads zetaRA4,
                ' while a nonzero gintInOutFlg reads zetaSA4. Only the count-2 columns go through
                ' CSngSafty.
                gcmdMst.CommandText = "select * from tbl_chamber WHERE PN_chamber='" & Replace(strHinban, "'", "''") & "' Order by PN_chamber"
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    If SelectRASA = 0 Then 'RA
                        'masterの結合方向の定義間違っていたため訂正 
                        If gintInOutFlg = 0 Then
                            Select Case intBungi
                                Case 2
                                    Dim strDummy As String
                                    strDummy = gdbRDMst.Item("zetaRA2").ToString
                                    sngZeta = CSngSafty(strDummy)
                                Case 3
                                    sngZeta = CSng(gdbRDMst.Item("zetaRA3"))
                                Case 4
                                    sngZeta = CSng(gdbRDMst.Item("zetaRA4"))
                                Case 5
                                    sngZeta = CSng(gdbRDMst.Item("zetaRA5"))
                                Case 6
                                    sngZeta = CSng(gdbRDMst.Item("zetaRA6"))
                                Case 7
                                    sngZeta = CSng(gdbRDMst.Item("zetaRA7"))
                            End Select
                        Else
                            Select Case intBungi
                                Case 2
                                    Dim strDummy As String
                                    strDummy = gdbRDMst.Item("zetaSA2").ToString
                                    sngZeta = CSngSafty(strDummy)
                                Case 3
                                    sngZeta = CSng(gdbRDMst.Item("zetaSA3"))
                                Case 4
                                    sngZeta = CSng(gdbRDMst.Item("zetaSA4"))
                                Case 5
                                    sngZeta = CSng(gdbRDMst.Item("zetaSA5"))
                                Case 6
                                    sngZeta = CSng(gdbRDMst.Item("zetaSA6"))
                                Case 7
                                    sngZeta = CSng(gdbRDMst.Item("zetaSA7"))
                            End Select
                        End If
                    Else    'SA
                        'masterの結合方向の定義間違っていたため訂正 
                        If gintInOutFlg = 0 Then
                            Select Case intBungi
                                Case 2
                                    Dim strDummy As String
                                    strDummy = gdbRDMst.Item("zetaSA2").ToString
                                    sngZeta = CSngSafty(strDummy)
                                Case 3
                                    sngZeta = CSng(gdbRDMst.Item("zetaSA3"))
                                Case 4
                                    sngZeta = CSng(gdbRDMst.Item("zetaSA4"))
                                Case 5
                                    sngZeta = CSng(gdbRDMst.Item("zetaSA5"))
                                Case 6
                                    sngZeta = CSng(gdbRDMst.Item("zetaSA6"))
                                Case 7
                                    sngZeta = CSng(gdbRDMst.Item("zetaSA7"))
                            End Select
                        Else
                            Select Case intBungi
                                Case 2
                                    Dim strDummy As String
                                    strDummy = gdbRDMst.Item("zetaRA2").ToString
                                    sngZeta = CSngSafty(strDummy)
                                Case 3
                                    sngZeta = CSng(gdbRDMst.Item("zetaRA3"))
                                Case 4
                                    sngZeta = CSng(gdbRDMst.Item("zetaRA4"))
                                Case 5
                                    sngZeta = CSng(gdbRDMst.Item("zetaRA5"))
                                Case 6
                                    sngZeta = CSng(gdbRDMst.Item("zetaRA6"))
                                Case 7
                                    sngZeta = CSng(gdbRDMst.Item("zetaRA7"))
                            End Select
                        End If
                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()

                ' Holds the value GetBuzaiMasChamber80 may supply. When that call returns True,
                ' this value replaces the tbl_chamber result, even when the table gave a nonzero
                ' value.
                Dim sngZeta_Chamber80 As Single

                sngZeta_Chamber80 = 0

                'SCGR80-V,HS,HSP対応 相当長の値がマスタに登録されていない字は、ダクト算定表計算用ダクトサイズから得る
                'ダクト算定表計算用ダクトサイズ設定
                If GetBuzaiMasChamber80(strHinban, intBuzaiID, sngZeta_Chamber80) = True Then
                    sngZeta = sngZeta_Chamber80
                End If


            Case "K" 'レジューサー

                ' Reducers read zeta_Up when SelectRASA is 0 and zeta_Down otherwise.
                gcmdMst.CommandText = "select * from tbl_reducer WHERE PN_reducer='" & Replace(strHinban, "'", "''") & "' Order by PN_reducer"
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    If SelectRASA = 0 Then 'RA
                        sngZeta = CSng(gdbRDMst.Item("zeta_Up"))
                    Else    'SA
                        sngZeta = CSng(gdbRDMst.Item("zeta_Down"))
                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()

            Case "J" 'ジャバラ
                Dim strZukei_buff(-1) As String
                Dim intBuffCut As Short
                Dim strGroup As String
                Dim strDiameter As String
                Dim strDelimeter As String

                strGroup = ""
                strDiameter = ""
                ' Only J-unit drawing records are scanned, and the scan stops at the one whose
                ' field 6 equals the part ID.
                gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0 AND ZukeiType='zktSymbolJUnit'"
                gdbRD = gcmd.ExecuteReader
                Do Until gdbRD.Read = False
                    strBuff = CStr(gdbRD.Item("Strings"))
                    strDelimeter = ","
                    intBuffCut = SplitStringByDelimiter(strBuff, strZukei_buff, strDelimeter)
                    If CDbl(strZukei_buff(6)) = intBuzaiID Then
                        ' A 10-field record, or a field 10 shorter than 4 characters, falls back
                        ' to group "F2" and diameter "N0". Otherwise the first two and last two
                        ' characters are used, so "F3N2" gives "F3" and "N2". If no record
                        ' matches, both stay empty and the query compares against empty codes.
                        If intBuffCut = 10 Then 'intcut=10はバージョン違い 旧JunitID
                            strGroup = "F2"
                            strDiameter = "N0"
                        ElseIf Len(strZukei_buff(10)) < 4 Then
                            strGroup = "F2"
                            strDiameter = "N0"
                        Else
                            strGroup = AnsiLeftB(strZukei_buff(10), 2)
                            strDiameter = AnsiRightB(strZukei_buff(10), 2)
                        End If
                        Exit Do
                    End If
                Loop
                gdbRD.Close()

                ' Both direction branches read the same zeta column, so the direction never
                ' changes the result.
                gcmdMst.CommandText = "select * from tbl_filterunit WHERE PN_filterunit='" & Replace(strHinban, "'", "''") & "' AND flg_filter='" & Replace(strGroup, "'", "''") & "' AND flg_Nox='" & Replace(strDiameter, "'", "''") & "' Order by PN_filterunit"
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    If SelectRASA = 0 Then
                        sngZeta = CSng(gdbRDMst.Item("zeta")) 'ZetaEA
                    Else
                        sngZeta = CSng(gdbRDMst.Item("zeta")) 'ZetaOA
                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()

            Case "S" 'ツギテ
                ' A stored 999 is mapped to 0 both here and by the final check.
                sngZeta = 0 '20111007 ソロ品番対応=初期値

                gcmdMst.CommandText = "select * from tbl_Tugite WHERE PN_Tugite='" & Replace(strHinban, "'", "''") & "' Order by PN_Tugite"
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    sngZeta = CSng(gdbRDMst.Item("zeta"))
                    Exit Do
                Loop
                gdbRDMst.Close()

                '20100705 ソロ品番の相当長は999で登録されている
                If sngZeta = 999 Then
                    sngZeta = 0
                End If

            Case "U" 'ダンパー
                Dim intFKikiFlg As Short
                Dim intBuzaiID_H As Short

                intFKikiFlg = 0
                intBuzaiID_H = intBuzaiID

                ' Is_KukeiBuzai is applied to the equipment flag. A positive result is passed to
                ' GetBuzaiMasU with the part number and ID; otherwise the first tbl_damper zeta
                ' for the part number is used.
                intFKikiFlg = Is_KukeiBuzai(GetKikiFlg_N(strHinban))

                If intFKikiFlg > 0 Then
                    sngZeta = GetBuzaiMasU(strHinban, intFKikiFlg, intBuzaiID_H)
                Else
                    gcmdMst.CommandText = "select * from tbl_damper WHERE PN_damper='" & Replace(strHinban, "'", "''") & "' Order by PN_damper"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read = False
                        sngZeta = CSng(gdbRDMst.Item("zeta"))
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If

            Case "X", "Y" 'ヘッドスパグリル
                'masterが変わったため、検索方法を変更
                gcmdMst.CommandText = "select * from tbl_grille_VHS WHERE Hinban='" & Replace(strHinban, "'", "''") & "' Order by Hinban"
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    If SelectRASA = 0 Then 'RA
                        sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                    Else    'SA
                        sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()

            Case "h" 'キッチングリル 20111005
                ' The kitchen grille always reads zetaRA, whatever the direction.
                gcmdMst.CommandText = "select * from tbl_grille_KITCHEN WHERE Hinban='" & Replace(strHinban, "'", "''") & "' Order by Hinban"
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                    Exit Do
                Loop
                gdbRDMst.Close()

            Case "D" 'シルエアー

                Dim strKei As String
                Dim strfilterhin As String

                ' The filter code comes from column 25 of the current row of flexSystem2, so the
                ' result depends on which system row is selected when this runs.
                strKei = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 25)

                strfilterhin = ""

                ' A value is looked up only when SelectRASA is nonzero and the filter code is
                ' "N1"; every other case returns 0.
                If SelectRASA = 0 Then

                Else
                    'シルエアーを追加、フィルター品番を見つける
                    If strKei = "N1" Then
                        gcmdMst.CommandText = "select * from tbl_filterCombHin WHERE PN_filterunit='" & Replace(strHinban, "'", "''") & "' AND FilterCode='" & strKei & " ' " & "ORDER BY PN_filterunit"
                        gdbRDMst = gcmdMst.ExecuteReader
                        If gdbRDMst.HasRows = False Then
                            strfilterhin = ""
                        Else
                            ' Unlike the other lookups, this loop reads every row, so the
                            ' FilterHinban of the last row is kept.
                            Do Until gdbRDMst.Read = False
                                strfilterhin = gdbRDMst.Item("FilterHinban").ToString
                            Loop
                        End If
                        gdbRDMst.Close()


                        ' When no combination row was found, strfilterhin is empty and
                        ' tbl_filterNOx is queried with an empty part number.
                        gcmdMst.CommandText = "select * from tbl_filterNOx WHERE Hinban_filter='" & Replace(strfilterhin, "'", "''") & "' Order by Hinban_filter"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do Until gdbRDMst.Read = False
                            sngZeta = CSng(gdbRDMst.Item("zeta"))
                            Exit Do
                        Loop
                        gdbRDMst.Close()
                    End If
                End If

            Case "Box"

                ' Box shares the tbl_grille_VHS lookup and column rule of the X and Y kinds.
                gcmdMst.CommandText = "select * from tbl_grille_VHS WHERE Hinban='" & Replace(strHinban, "'", "''") & "' Order by Hinban"
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    If SelectRASA = 0 Then 'RA
                        sngZeta = CSng(gdbRDMst.Item("zetaRA"))
                    Else    'SA
                        sngZeta = CSng(gdbRDMst.Item("zetaSA"))
                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()

            Case "M" 'サイレンサ

                Dim intBoxsilen_ZetaType As Short


                ' The value type defaults to 1. An 11-field record keeps 1; a longer record takes
                ' field 11, and a 0 there is mapped back to 1.
                intBoxsilen_ZetaType = 1

                Dim lngCutCnt As Short
                Dim lngCut(-1) As String
                Dim strStrings As String
                Dim strDelimeter As String

                gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0 AND ZukeiType='zktSymbolSBox'"

                gdbRD = gcmd.ExecuteReader

                Do Until gdbRD.Read = False
                    strStrings = CStr(gdbRD.Item("Strings"))

                    strDelimeter = ","
                    lngCutCnt = SplitStringByDelimiter(strStrings, lngCut, strDelimeter)
                    If CDbl(lngCut(6)) = intBuzaiID Then
                        If lngCutCnt = 11 Then
                            intBoxsilen_ZetaType = 1 '20090220 Box、シルエアー追加
                        Else
                            intBoxsilen_ZetaType = CIntSafty(lngCut(11))
                            If intBoxsilen_ZetaType = 0 Then
                                intBoxsilen_ZetaType = 1
                            End If
                        End If
                        Exit Do
                    End If
                Loop

                gdbRD.Close()

                gcmdMst.CommandText = "select * from tbl_SilenceBOX WHERE MainPN_SBOX='" & Replace(strHinban, "'", "''") & "' Order by MainPN_SBOX"
                gdbRDMst = gcmdMst.ExecuteReader
                Do Until gdbRDMst.Read = False
                    ' Types 1, 2 and 3 read zetaS, zetaL and zetaI. Any other type leaves the
                    ' result 0.
                    Select Case intBoxsilen_ZetaType
                        Case 1 'S
                            Dim strDummy As String
                            strDummy = gdbRDMst.Item("zetaS").ToString
                            sngZeta = CSngSafty(strDummy)
                        Case 2 'L
                            Dim strDummy As String
                            strDummy = gdbRDMst.Item("zetaL").ToString
                            sngZeta = CSngSafty(strDummy)
                        Case 3 'I 20101129 追加
                            Dim strDummy As String
                            strDummy = gdbRDMst.Item("zetaI").ToString
                            sngZeta = CSngSafty(strDummy)
                        Case Else

                    End Select
                    Exit Do
                Loop
                gdbRDMst.Close()

            Case Else

        End Select

        ' A 999 read from any table is returned as 0; only the early grid return bypasses this
        ' step.
        If sngZeta = 999 Then
            sngZeta = 0
        End If

        Return sngZeta

    End Function
End Module
