' Decides, before each edit in the flexRA grid, whether the cell may be edited. It reads the kind
' code in column 1 of the edited row, and of the rows 10 and 13 above it when that code is empty.
' For part rows reached this way, the part code is looked up in flexBuzai, its neighbours are
' fetched through GetAite and checked against flexConn, and the part's duct length and bend are
' shown in lblDuct. Setting e.Cancel blocks the edit, and leaving it False lets the grid open its
' editor. A second handler labels scroll tips with a row number.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports EFanPlanPh06.basCommon

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cancel is only ever set to True here and is never reset. Once any test locks the cell, it
    ''' stays locked even if later code runs, and returning without setting it allows the edit.
    ''' </summary>
    Private Sub flexRA_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexRA.BeforeEdit

        Dim row As Short
        Dim lenQuery As String = ""
        Dim Kubun As String
        Dim BuzaiCode As Short
        Dim Duct As Single
        Dim Mage As Short

        Dim Msg As String

        Dim errMsg1 As String = ""

        Dim aite1 As Short
        Dim aite2 As Short

        Dim kubun1 As Short

        Dim flg1 As Short


        ' The reference text is cleared first, so it only shows for a part cell that passes every
        ' check below.
        lblDuct.Text = ""

        Select Case e.Row
            Case 0 'ヘッダー
                ' The header row is cancelled but the checks carry on. Since nothing sets Cancel
                ' back to False, it stays locked.
                e.Cancel = True
        End Select

        ' Columns 0 to 2 are never editable.
        If e.Col < 3 Then
            e.Cancel = True
            Exit Sub
        End If

        ' Rows of kind D, V or v are locked, while Yt rows return at once and are editable from
        ' column 3 on.
        If flexRA(e.Row, 1) = "D" Or flexRA(e.Row, 1) = "V" Or flexRA(e.Row, 1) = "v" Then
            e.Cancel = True
            Exit Sub
        End If

        If flexRA(e.Row, 1) = "Yt" Then Exit Sub

        ' Rows with an empty kind take their meaning from the kind 10 or 13 rows above. At or
        ' below row 12, only rows 1 and Count-6 are treated specially.
        If flexRA(e.Row, 1) = "" Then
            If e.Row > 12 Then
                ' For example, editing row 25 reads the kind in row 15. If it is R, the part code
                ' comes from row 16 in the same column.
                If flexRA(e.Row - 10, 1) = "R" Or flexRA(e.Row - 10, 1) = "RT" Then
                    lenQuery = "LEN"
                    If flexRA(e.Row - 10, 1) = "R" Then
                        If e.Col > 2 Then
                            BuzaiCode = CIntSafty(flexRA(e.Row - 10 + 1, e.Col))
                            ' When CIntSafty gives 0 the handler returns at once, allowing the
                            ' edit and skipping the POS check below.
                            If BuzaiCode = 0 Then
                                Exit Sub
                            End If

                            ' FindRow searches column 2 from row 1 with a full, case-insensitive
                            ' match and no wrap. It returns -1 when nothing is found, so row > 0
                            ' also excludes the header.
                            row = flexBuzai.FindRow(CStr(BuzaiCode), 1, 2, False, True, False)
                            If row > 0 Then
                                Kubun = "R"
                                Dim aite As String = ""

                                Dim Code As Short

                                kubun1 = 0

                                aite1 = 1
                                ' GetAite is called with 1, and again with 2 only for kinds not
                                ' tested here. The tests read aite and Code as they stand after
                                ' each call.
                                Call GetAite(BuzaiCode, aite1, Code, Mage, aite, 0)
                                ' P, p or L as the neighbour locks the cell. A, a, G, H, E or F
                                ' lock it only when Code is found in flexConn.
                                If aite = "P" Or aite = "p" Or aite = "L" Then ' 間のポール
                                    kubun1 = 1
                                ElseIf aite = "A" Or aite = "a" Or aite = "G" Or aite = "H" Then
                                    flg1 = 0
                                    ' flexConn is searched in column 0 and, failing that, in
                                    ' column 1. Any hit (an index above -1) locks the cell.
                                    flg1 = flexConn.FindRow(CStr(Code), 1, 0, False, True, False)
                                    If flg1 = -1 Then
                                        flg1 = flexConn.FindRow(CStr(Code), 1, 1, False, True, False)
                                    End If
                                    If flg1 > -1 Then
                                        kubun1 = 1
                                    End If
                                ElseIf aite = "E" Or aite = "F" Then
                                    flg1 = 0
                                    flg1 = flexConn.FindRow(CStr(Code), 1, 0, False, True, False)
                                    If flg1 = -1 Then
                                        flg1 = flexConn.FindRow(CStr(Code), 1, 1, False, True, False)
                                    End If
                                    If flg1 > -1 Then
                                        kubun1 = 1
                                    End If
                                Else
                                    'その先
                                    aite2 = 2
                                    Call GetAite(BuzaiCode, aite2, Code, Mage, aite, 0)
                                    If aite = "P" Or aite = "p" Or aite = "L" Then
                                        kubun1 = 1
                                    End If
                                End If

                                If kubun1 = 1 Then
                                    e.Cancel = True
                                    Exit Sub
                                End If


                                'ここ　2013/3/1追加分

                                If aite = "A" Or aite = "a" Or aite = "G" Or aite = "H" Then
                                    ' After the second GetAite call, aite may hold a new kind, so
                                    ' the connector check runs on it. For first-call kinds it
                                    ' repeats the result above.
                                    flg1 = 0
                                    flg1 = flexConn.FindRow(CStr(Code), 1, 0, False, True, False)
                                    If flg1 = -1 Then
                                        flg1 = flexConn.FindRow(CStr(Code), 1, 1, False, True, False)
                                    End If
                                    If flg1 > -1 Then
                                        e.Cancel = True
                                        Exit Sub
                                    End If
                                ElseIf aite = "E" Or aite = "F" Then
                                    flg1 = 0
                                    flg1 = flexConn.FindRow(CStr(Code), 1, 0, False, True, False)
                                    If flg1 = -1 Then
                                        flg1 = flexConn.FindRow(CStr(Code), 1, 1, False, True, False)
                                    End If
                                    If flg1 > -1 Then
                                        e.Cancel = True
                                        Exit Sub
                                    End If
                                End If


                                ' Columns 17 and 18 are converted implicitly under Option Strict
                                ' Off. Mage replaces whatever value GetAite left in it.
                                Duct = flexBuzai(row, 17)
                                Mage = flexBuzai(row, 18)


                                ' The text is only a reference for the user, and the edit stays
                                ' allowed.
                                Msg = String.Format("（参考）図面からの取得値 ﾀﾞｸﾄ長：[ {0} ]　曲がり：[ {1} ] ", Duct, Mage)
                                lblDuct.Text = Msg

                            End If
                        End If
                    End If
                End If
                    ' The row 13 below an R or RT row is a position row. It is checked whatever
                    ' the row 10 above is, and POS replaces LEN when both apply. For example,
                    ' row 23 is tested when row 13 is R or RT.
                    If e.Row > 15 Then
                        ' When both offsets match, this block runs after the LEN block has passed,
                        ' so both sets of checks must clear.
                        If flexRA(e.Row - 13, 1) = "R" Or flexRA(e.Row - 13, 1) = "RT" Then
                            lenQuery = "POS"
                            If flexRA(e.Row - 13, 1) = "R" Then
                                If e.Col > 2 Then
                                    BuzaiCode = CIntSafty(flexRA(e.Row - 13 + 1, e.Col))
                                    If BuzaiCode = 0 Then
                                        Exit Sub
                                    End If

                                    row = flexBuzai.FindRow(CStr(BuzaiCode), 1, 2, False, True, False)
                                    If row > 0 Then
                                        Kubun = "R"
                                        Dim aite As String = ""

                                        Dim Code As Short
                                        kubun1 = 0

                                        aite1 = 1
                                        ' Unlike the LEN path, only P, p or L at either neighbour,
                                        ' or A, a, G or H found in flexConn, lock the cell here. E
                                        ' and F are not checked.
                                        Call GetAite(BuzaiCode, aite1, Code, Mage, aite, 0)
                                        If aite = "P" Or aite = "p" Or aite = "L" Then
                                            kubun1 = 1
                                        Else
                                            aite2 = 2
                                            Call GetAite(BuzaiCode, aite2, Code, Mage, aite, 0)
                                            If aite = "P" Or aite = "p" Or aite = "L" Then
                                                kubun1 = 1
                                            End If
                                        End If

                                        If kubun1 = 1 Then
                                            e.Cancel = True
                                            Exit Sub
                                        End If

                                        If aite = "A" Or aite = "a" Or aite = "G" Or aite = "H" Then
                                            flg1 = 0
                                            flg1 = flexConn.FindRow(CStr(Code), 1, 0, False, True, False)
                                            If flg1 = -1 Then
                                                flg1 = flexConn.FindRow(CStr(Code), 1, 1, False, True, False)
                                            End If
                                            If flg1 > -1 Then
                                                e.Cancel = True
                                                Exit Sub
                                            End If
                                        End If


                                        Duct = flexBuzai(row, 17)
                                        Mage = flexBuzai(row, 18)


                                        Msg = String.Format("（参考）図面からの取得値 ﾀﾞｸﾄ長：[ {0} ]　曲がり：[ {1} ] ", Duct, Mage)
                                        lblDuct.Text = Msg

                                    End If
                                End If
                            End If
                        End If
                    End If
                ' With no LEN or POS match, row Count-6 is marked ROOM and locked, and every other
                ' empty-kind row above row 12 is locked too.
                If lenQuery = "" Then
                    If e.Row = flexRA.Rows.Count - 6 Then
                        lenQuery = "ROOM"
                    Else
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Else
                ' At or below row 12, rows 1 and Count-6 become ROOM and are locked below. The
                ' remaining rows return with the edit allowed.
                If e.Row = 1 Then
                    lenQuery = "ROOM"
                ElseIf e.Row = flexRA.Rows.Count - 6 Then
                    lenQuery = "ROOM"
                Else
                    Exit Sub
                End If
            End If
        End If

        ' LEN and POS rows return with the edit allowed. Only rows whose kind is non-empty and not
        ' D, V, v or Yt reach the code below.
        Select Case lenQuery
            Case "ROOM"
                e.Cancel = True
                Exit Sub
            Case "LEN"
                Exit Sub
            Case "POS"
                Exit Sub
        End Select

        ' Whatever the kind, each path below sets Cancel, so a cell that already holds a value
        ' stays locked.
        If flexRA(e.Row, e.Col) <> "" Then
            Kubun = flexRA(e.Row, 1)
            If Kubun = "R" Or Kubun = "RT" Then
                e.Cancel = True
                Exit Sub
            ElseIf Kubun = "" Then
                e.Cancel = True
                Exit Sub
            ElseIf Kubun = "B" Or AnsiLeftB(Kubun, 1) = "C" Or AnsiLeftB(Kubun, 1) = "c" Or Kubun = "K" Or Kubun = "P" Or Kubun = "p" Or Kubun = "L" Or AnsiLeftB(Kubun, 1) = "T" Then
                e.Cancel = True
                Exit Sub
            ElseIf Kubun = "M" Then
                e.Cancel = True
                Exit Sub
            End If

            e.Cancel = True

            Exit Sub
        End If
        ' An empty cell in a kinded row is editable. Clearing the row's ComboList makes the grid
        ' open a plain text editor instead of a list.
        flexRA.Rows(e.Row).ComboList = ""
    End Sub

    ''' <summary>
    ''' Runs while flexRA is scrolled with scroll tips enabled, and labels the tip with the row the
    ''' event reports, for example "row 25". This helps find rows addressed by the 10 and 13 row
    ''' offsets above.
    ''' </summary>
    Private Sub flex_ShowScrollTip(ByVal sender As Object, ByVal e As ToolTipEventArgs) Handles flexRA.ShowScrollTip
        e.ToolTipText = String.Format("row {0}", e.Row)
    End Sub
End Class
