' Works out how duct parts connect and what size they are, using the main form's point grid, its
' connection grid and the master database. GetAite finds the row in frmMain.flexPoint for a part
' ID and SubNo, then reads the partner ID, SubNo and symbol from columns 7 to 9. It chooses which
' SubNo of that partner applies, and when intSw is 1 it can follow the chain through P, p and L
' parts. GetBungiCnt lists a part's SubNos above 1 that lead to a real partner. GetBuzaiDsize
' picks a master table by symbol and queries it by part number. All its queries share gcmdMst and
' gdbRDMst, so each reader is closed and its parameters cleared before the next query;
' SetHinbanParam binds the single "?" parameter.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Module basSetDuctSheet

    ''' <summary>
    ''' The result comes back only through the ByRef arguments, which stay as passed in when nothing
    ''' matches. For most symbols a single row is read and its SubNo is adjusted. When intSw is 1,
    ''' P, p and L parts are walked through and the loop repeats on whatever symbol is reached next.
    ''' </summary>
    Public Sub GetAite(ByVal intMotoBuzaiID As Short, ByVal intMotoSubNo As Short, ByRef intSakiAiteID As Short, ByRef intSakiAiteSubNo As Short, _
                       ByRef strSakiAiteKigou As String, ByVal intSw As Short)

        '相手先情報を取得する
        '    (Sub)
        '            引数     intMotoBuzaiID      元部材ID
        '                     intMotoSubNo        元SubNo
        '                     intSakiAiteID       相手先ID
        '                     intSakiAiteSubNo    相手先SubNo
        '                     strSakiAiteKigou    相手記号
        '                     intSw               スイッチ（1：分岐チェック済 0:未チェック)

        Dim i As Short
        ' Set to 1 only when the flexConn row that links a P/p part is labelled "床貫通"; that ends
        ' the walk with symbol "PS".
        Dim intSakiKyoutuu As Short
        ' Row returned by FindRow for the current partner ID; the SubNo scan starts there.
        Dim intMainMax As Short
        Dim j As Short
        ' Last row index of flexConn; row 0 is skipped by the scan.
        Dim intConnMax As Short
        Dim k As Short
        Dim ii As Short
        Dim jj As Short
        Dim kk As Short

        ' A SubNo of 0 returns at once, so the ByRef outputs keep their incoming values.
        If intMotoSubNo = 0 Then
            Exit Sub
        End If

        ' Only the first row matching both ID (column 0) and SubNo (column 1) is used; rows start
        ' at 1, skipping row 0.
        For i = 1 To frmMain.flexPoint.Rows.Count - 1

            If intMotoBuzaiID = frmMain.flexPoint.Item(i, 0) And intMotoSubNo = frmMain.flexPoint.Item(i, 1) Then

                intSakiAiteID = frmMain.flexPoint.Item(i, 7)
                intSakiAiteSubNo = frmMain.flexPoint.Item(i, 8)
                strSakiAiteKigou = frmMain.flexPoint.Item(i, 9)

                ' The loop repeats only through the P/p/L branch with intSw = 1; every other
                ' branch leaves the Sub, and that branch with any other intSw leaves by Exit Do.
                Do

                    ' Flip rule used below as well: SubNo 1 becomes 2 and any other value becomes
                    ' 1, e.g. 3 becomes 1.
                    If (strSakiAiteKigou = "R" Or strSakiAiteKigou = "J") Then
                        If intSakiAiteSubNo = 1 Then
                            intSakiAiteSubNo = 2
                        Else
                            intSakiAiteSubNo = 1
                        End If
                        Exit Sub

                    ElseIf strSakiAiteKigou = "S" Then
                        If intSakiAiteSubNo = 1 Then
                            intSakiAiteSubNo = 2
                        Else
                            intSakiAiteSubNo = 1
                        End If
                        Exit Sub
                    ElseIf strSakiAiteKigou = "U" Then
                        If intSakiAiteSubNo = 1 Then
                            intSakiAiteSubNo = 2
                        Else
                            intSakiAiteSubNo = 1
                        End If
                        Exit Sub
                    ElseIf strSakiAiteKigou = "K" Then
                        If intSakiAiteSubNo = 1 Then
                            intSakiAiteSubNo = 2
                        Else
                            intSakiAiteSubNo = 1
                        End If
                        Exit Sub
                    ElseIf strSakiAiteKigou = "M" Then
                        If intSakiAiteSubNo = 1 Then
                            intSakiAiteSubNo = 2
                        Else
                            intSakiAiteSubNo = 1
                        End If
                        Exit Sub
                    ElseIf strSakiAiteKigou = "B" Or strSakiAiteKigou = "C" Or strSakiAiteKigou = "c" Or strSakiAiteKigou = "T" Then
                        If intSakiAiteSubNo <> 1 Then
                            intSakiAiteSubNo = 1
                        Else
                            intSakiAiteSubNo = 2
                        End If
                        Exit Sub
                    ElseIf strSakiAiteKigou = "P" Or strSakiAiteKigou = "p" Or strSakiAiteKigou = "L" Then
                        ' With intSw = 1 the walk carries on through the part; otherwise control
                        ' goes to the adjustment after the loop.
                        If intSw = 1 Then
                            intSakiKyoutuu = 0
                            ' For L the SubNo is flipped, and then two lookups hop through the
                            ' part to whatever lies beyond it.
                            If strSakiAiteKigou = "L" Then
                                If intSakiAiteSubNo = 1 Then
                                    intSakiAiteSubNo = 2
                                Else
                                    intSakiAiteSubNo = 1
                                End If
                                ' FindRow looks for the first row with the partner ID in column 0,
                                ' starting at row 1, ignoring case, full match, no wrap. The scan
                                ' then takes the first row from there whose column 1 equals the
                                ' SubNo.
                                intMainMax = frmMain.flexPoint.FindRow(intSakiAiteID, 1, 0, False, True, False)
                                For j = intMainMax To frmMain.flexPoint.Rows.Count - 1
                                    If intSakiAiteSubNo = frmMain.flexPoint.Item(j, 1) Then
                                        intSakiAiteID = frmMain.flexPoint.Item(j, 7)
                                        intSakiAiteSubNo = frmMain.flexPoint.Item(j, 8)
                                        strSakiAiteKigou = frmMain.flexPoint.Item(j, 9)
                                        Exit For
                                    End If
                                Next
                                ' Second hop, e.g. entering L part 5 at SubNo 1: flip to 2, row
                                ' (5,2) gives partner (8,1); flip to 2, row (8,2) gives the next
                                ' partner, whose symbol the loop tests again.
                                If intSakiAiteSubNo = 1 Then
                                    intSakiAiteSubNo = 2
                                Else
                                    intSakiAiteSubNo = 1
                                End If
                                intMainMax = frmMain.flexPoint.FindRow(intSakiAiteID, 1, 0, False, True, False)
                                ' If the ID is not found, the start is set past the last row, so
                                ' the scan is skipped and the values from the first hop remain.
                                If intMainMax < 0 Then intMainMax = frmMain.flexPoint.Rows.Count
                                For j = intMainMax To frmMain.flexPoint.Rows.Count - 1
                                    If intSakiAiteSubNo = frmMain.flexPoint.Item(j, 1) Then
                                        intSakiAiteID = frmMain.flexPoint.Item(j, 7)
                                        intSakiAiteSubNo = frmMain.flexPoint.Item(j, 8)
                                        strSakiAiteKigou = frmMain.flexPoint.Item(j, 9)
                                        Exit For
                                    End If
                                Next

                            Else
                                ' For P/p the partner comes from flexConn, where columns 0 and 1
                                ' hold the two connected IDs and column 5 holds a label.
                                intConnMax = frmMain.flexConn.Rows.Count - 1

                                For j = 1 To intConnMax
                                    ' The ID can match either side; the first matching row wins,
                                    ' and the partner becomes the ID in the other column.
                                    If frmMain.flexConn.Item(j, 0) = intSakiAiteID Then
                                        If Trim(frmMain.flexConn.Item(j, 5)) = "床貫通" Then
                                            intSakiAiteID = frmMain.flexConn.Item(j, 1)
                                            intSakiKyoutuu = 1
                                        Else
                                            intSakiAiteID = frmMain.flexConn.Item(j, 1)
                                            intSakiKyoutuu = 0
                                        End If
                                        Exit For
                                    End If

                                    If frmMain.flexConn.Item(j, 1) = intSakiAiteID Then
                                        intSakiAiteID = frmMain.flexConn.Item(j, 0)
                                        If Trim(frmMain.flexConn.Item(j, 5)) = "床貫通" Then
                                            intSakiAiteID = frmMain.flexConn.Item(j, 0)
                                            intSakiKyoutuu = 1
                                        Else
                                            intSakiAiteID = frmMain.flexConn.Item(j, 0)
                                            intSakiKyoutuu = 0
                                        End If
                                        Exit For
                                    End If
                                Next
                                ' The connected part is always entered at SubNo 1 before the
                                ' lookup.
                                intSakiAiteSubNo = 1

                                ' A "床貫通" connection stops the walk here and returns symbol "PS"
                                ' with SubNo 1.
                                If intSakiKyoutuu = 1 Then
                                    strSakiAiteKigou = "PS"
                                    intSakiAiteSubNo = 1
                                    Exit Sub


                                Else
                                    ' Same two-hop lookup as the L branch: read row (ID,1), flip,
                                    ' then read again.
                                    intMainMax = frmMain.flexPoint.FindRow(intSakiAiteID, 1, 0, False, True, False)
                                    For j = intMainMax To frmMain.flexPoint.Rows.Count - 1
                                        If intSakiAiteSubNo = frmMain.flexPoint.Item(j, 1) Then
                                            intSakiAiteID = frmMain.flexPoint.Item(j, 7)
                                            intSakiAiteSubNo = frmMain.flexPoint.Item(j, 8)
                                            strSakiAiteKigou = frmMain.flexPoint.Item(j, 9)
                                            Exit For
                                        End If
                                    Next
                                    If intSakiAiteSubNo = 1 Then
                                        intSakiAiteSubNo = 2
                                    Else
                                        intSakiAiteSubNo = 1
                                    End If
                                    intMainMax = frmMain.flexPoint.FindRow(intSakiAiteID, 1, 0, False, True, False)
                                    If intMainMax < 0 Then intMainMax = frmMain.flexPoint.Rows.Count
                                    For j = intMainMax To frmMain.flexPoint.Rows.Count - 1
                                        If intSakiAiteSubNo = frmMain.flexPoint.Item(j, 1) Then
                                            intSakiAiteID = frmMain.flexPoint.Item(j, 7)
                                            intSakiAiteSubNo = frmMain.flexPoint.Item(j, 8)
                                            strSakiAiteKigou = frmMain.flexPoint.Item(j, 9)
                                            Exit For
                                        End If
                                    Next


                                End If


                            End If

                        Else
                            ' With intSw other than 1, the partner first read is kept and only the
                            ' adjustment after the loop is applied.
                            Exit Do
                        End If


                    Else
                        'グリルの場合2010/04/09追加
                        If strSakiAiteKigou = "H" Or strSakiAiteKigou = "A" Or strSakiAiteKigou = "a" Or strSakiAiteKigou = "E" Or strSakiAiteKigou = "F" Or strSakiAiteKigou = "X" Or strSakiAiteKigou = "Y" Or strSakiAiteKigou = "h" Or strSakiAiteKigou = "G" Then
                            ' Grille-type symbols always get SubNo 1.
                            intSakiAiteSubNo = 1
                        ElseIf strSakiAiteKigou = "D" Or strSakiAiteKigou = "V" Then
                        ElseIf intSakiAiteID = "9999" Then
                            intSakiAiteSubNo = 1
                        ElseIf strSakiAiteKigou = "t" Then
                            '根太位置対応
                            If intSakiAiteSubNo <> 1 Then
                                intSakiAiteSubNo = 1
                            Else
                                intSakiAiteSubNo = 2
                            End If
                        ElseIf intSakiAiteSubNo = 1 Then
                            intSakiAiteSubNo = 2
                        End If
                        Exit Sub
                    End If

                Loop

                'ダクトファンの場合は分岐無しなのでスルー
                '２０１０－２－４２追加
                If strSakiAiteKigou = "L" Then
                    ' L gets the full flip.
                    If intSakiAiteSubNo = 1 Then
                        intSakiAiteSubNo = 2
                    Else
                        intSakiAiteSubNo = 1
                    End If
                Else
                    ' P and p change only SubNo 1 to 2.
                    If intSakiAiteSubNo = 1 Then
                        intSakiAiteSubNo = 2
                    End If
                End If
                '追加ここまで

                Exit Sub
            End If

        Next

    End Sub

    ''' <summary>
    ''' Stores the qualifying SubNos into intBungiAiteSubNo from index 0 and returns how many were
    ''' stored. The caller must size the array to hold them all. E.g. part 4 with rows SubNo 1, 2, 3
    ''' and partner IDs 7, 9999, 12 stores only 3 at index 0 and returns 1.
    ''' </summary>
    Public Function GetBungiCnt(ByVal intMotoBuzaiID As Short, ByRef intBungiAiteSubNo() As Short) As Short
        Dim intBungiCnt As Short
        Dim i As Short

        intBungiCnt = 0

        For i = 1 To frmMain.flexPoint.Rows.Count - 1

            If frmMain.flexPoint.Item(i, 0) = intMotoBuzaiID Then
                ' SubNo 1 is never counted.
                If frmMain.flexPoint.Item(i, 1) > 1 Then
                    ' Rows whose partner ID is 9999 or 0 are skipped.
                    If frmMain.flexPoint.Item(i, 7) = 9999 Or frmMain.flexPoint.Item(i, 7) = 0 Then
                        Continue For
                    End If
                    intBungiAiteSubNo(intBungiCnt) = frmMain.flexPoint.Item(i, 1)
                    intBungiCnt = intBungiCnt + 1
                End If
            End If

        Next

        Return intBungiCnt

    End Function

    ''' <summary>
    ''' OleDb uses positional "?" markers, so each query here takes exactly one parameter, the part
    ''' number.
    ''' </summary>
    Private Sub SetHinbanParam(ByVal strValue As String)

        Dim prm As IDbDataParameter

        ' Nothing is bound as an empty string.
        If strValue Is Nothing Then
            strValue = ""
        End If
        prm = gcmdMst.CreateParameter()
        prm.Value = strValue
        ' Clearing first makes sure the command carries only this one parameter.
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.Add(prm)

    End Sub

    ''' <summary>
    ''' Returns 0 when the symbol has no branch below or no record is found. Only the first matching
    ''' record is read in every branch.
    ''' </summary>
    Public Function GetBuzaiDsize(ByVal strHinban As String, ByVal strKigou As String) As Single

        Dim strTmpKikaku As String

        GetBuzaiDsize = 0

        'グリル処理
        If strKigou = "H" Or strKigou = "A" Or strKigou = "G" Or strKigou = "a" Then
            ' Grille symbols H, A, G and a read the "duct" column divided by 1000, e.g. 150 gives
            ' 0.15.
            gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=? Order by Hinban_GR"
            SetHinbanParam(strHinban)
            gdbRDMst = gcmdMst.ExecuteReader
' Both branches jump to the next label, so control always reaches the Close whether a row was read
' or not.
STR:
            If gdbRDMst.Read Then 'レコードを読込む
                GetBuzaiDsize = gdbRDMst("duct") / 1000
                GoTo STR1
            Else
                GoTo STR1
            End If
STR1:
            ' The shared reader must be closed before gcmdMst runs its next query.
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()

            ' Fallback when the result is still 0: treat the number as a MainPN in MstHin0New,
            ' take that row's Hinban, and query the grille table again. With no MstHin0New row,
            ' the same number is queried again.
            If GetBuzaiDsize = 0 Then
                strTmpKikaku = strHinban
                gcmdMst.CommandText = "select * from MstHin0New WHERE MainPN=? Order by MainPN"
                SetHinbanParam(strHinban)
                gdbRDMst = gcmdMst.ExecuteReader
STR2:
                If gdbRDMst.Read Then 'レコードを読込む
                    ' strHinban is ByVal, so replacing it does not affect the caller.
                    strHinban = gdbRDMst("Hinban").ToString
                    GoTo STR4
                Else
                    GoTo STR4
                End If
STR4:
                gdbRDMst.Close()
                gcmdMst.Parameters.Clear()

                gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=? Order by Hinban_GR"
                SetHinbanParam(strHinban)
                gdbRDMst = gcmdMst.ExecuteReader
STR5:
                If gdbRDMst.Read Then 'レコードを読込む
                    GetBuzaiDsize = gdbRDMst("duct") / 1000
                    GoTo STR6
                Else
                    GoTo STR6
                End If
STR6:
                gdbRDMst.Close()
                gcmdMst.Parameters.Clear()

            End If

            'フード
        ElseIf strKigou = "F" Or strKigou = "E" Then
            ' Hoods (F, E) also divide "duct" by 1000.
            gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H=? Order by Hinban_H"
            SetHinbanParam(strHinban)
            gdbRDMst = gcmdMst.ExecuteReader
STR7:
            If gdbRDMst.Read Then 'レコードを読込む
                GetBuzaiDsize = gdbRDMst("duct") / 1000
                GoTo STR8
            Else
                GoTo STR8
            End If
STR8:
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()

        ElseIf strKigou = "B" Then
            ' B and T run the same query on tbl_branchY_V, scaled by 1/1000.
            gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY=? Order by PN_branchY"
            SetHinbanParam(strHinban)
            gdbRDMst = gcmdMst.ExecuteReader
STR9:
            If gdbRDMst.Read Then 'レコードを読込む
                GetBuzaiDsize = gdbRDMst("duct") / 1000
                GoTo STR10
            Else
                GoTo STR10
            End If
STR10:
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()
        ElseIf strKigou = "T" Then

            gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY=? Order by PN_branchY"
            SetHinbanParam(strHinban)
            gdbRDMst = gcmdMst.ExecuteReader
STR11:
            If gdbRDMst.Read Then 'レコードを読込む
                GetBuzaiDsize = gdbRDMst("duct") / 1000
                GoTo STR12
            Else
                GoTo STR12
            End If
STR12:
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()

        ElseIf strKigou = "C" Or strKigou = "c" Then

            ' Chamber values are returned as stored, without the division by 1000 used for
            ' grilles, hoods and branches.
            gcmdMst.CommandText = "select * from tbl_chamber WHERE PN_chamber=? Order by PN_chamber"
            SetHinbanParam(strHinban)
            gdbRDMst = gcmdMst.ExecuteReader
STR13:
            If gdbRDMst.Read Then 'レコードを読込む
                GetBuzaiDsize = gdbRDMst("duct")
                GoTo STR14
            Else
                GoTo STR14
            End If
STR14:
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()

        ElseIf strKigou = "K" Then
            ' Reducers return "duct1" as stored.
            gcmdMst.CommandText = "select * from tbl_reducer WHERE PN_reducer=? Order by PN_reducer"
            SetHinbanParam(strHinban)
            gdbRDMst = gcmdMst.ExecuteReader
STR15:
            If gdbRDMst.Read Then 'レコードを読込む
                GetBuzaiDsize = gdbRDMst("duct1")
                GoTo STR16
            Else
                GoTo STR16
            End If
STR16:
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()

        ElseIf strKigou = "J" Then
            ' Filter units return "duct" as stored.
            gcmdMst.CommandText = "select * from tbl_filterunit WHERE PN_filterunit=? Order by PN_filterunit"
            SetHinbanParam(strHinban)
            gdbRDMst = gcmdMst.ExecuteReader
STR17:
            If gdbRDMst.Read Then 'レコードを読込む
                GetBuzaiDsize = gdbRDMst("duct")
                GoTo STR18
            Else
                GoTo STR18
            End If
STR18:
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()

        ElseIf strKigou = "M" Then
            ' Silence boxes are matched on MainPN_SBOX and return "duct_SizeP" as stored.
            gcmdMst.CommandText = "select * from tbl_SilenceBOX WHERE MainPN_SBOX=? Order by MainPN_SBOX"
            SetHinbanParam(strHinban)
            gdbRDMst = gcmdMst.ExecuteReader
STR19:
            If gdbRDMst.Read Then 'レコードを読込む
                GetBuzaiDsize = gdbRDMst("duct_SizeP")
                GoTo STR20
            Else
                GoTo STR20
            End If
STR20:
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()
        End If


        ' Every branch ends here, and the function returns the last value assigned to
        ' GetBuzaiDsize.
        GoTo STR3
STR3:

    End Function

End Module
