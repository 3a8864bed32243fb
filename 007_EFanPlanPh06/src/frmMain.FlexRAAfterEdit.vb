' Handles the end of a cell edit in the flexRA grid, where column 1 of each row holds a row-type
' code and each column from 3 onward describes one part whose ID sits in a row below the edited
' one. Depending on the row's code, or on its distance from an R/RT row, the edit is written back
' to the flexBuzai row found by that ID in its column 2, as a name, length, position or chosen
' part. Length and position edits in RT columns also update the first matching flexConn row. Part
' choices also rewrite the comma-separated record of the matching shape in mcolZukeis. After a
' length, position or part change, the handler may refresh DisplayPQ for the selected flexSystem2
' row, replays the click of the selected cmdNoti button and resets mintDuctCalc to 0.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "メンバ0"


#End Region

    ''' <summary>
    ''' Column 1 decides the kind of edit. A non-empty code leads to the part-selection branch. An
    ''' empty code is classified as LEN or POS by its distance from an R/RT row, or as ROOM by a
    ''' fixed row. Some disallowed rows are cancelled through e.Cancel, and others simply return.
    ''' </summary>
    Private Sub flexRA_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexRA.AfterEdit
        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim m As Short
        Dim n As Short
        Dim strData As String
        Dim v1 As Single
        Dim v2 As Single
        Dim strRASAType As String
        Dim strStringsSplit() As String
        Dim objZukei As Zukei
        Dim cntC As Short

        strRASAType = ""
        ReDim strStringsSplit(-1)

        ' Edits in columns 0 to 2 get no write-back.
        If e.Col < 3 Then
            Exit Sub
        End If
        ' Centring runs before any check, so it also applies to rows that are cancelled just
        ' below.
        flexRA.Cols(e.Col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        If flexRA.Item(e.Row, 1) = "D" Or flexRA.Item(e.Row, 1) = "V" _
                Or flexRA.Item(e.Row, 1) = "v" Then
            e.Cancel = True
            Exit Sub
        End If
        If flexRA.Item(e.Row, 1) = "Yt" Then
            'フラップダンパー、Yガイドの斜線幅、深さは入力できない
            '20120921 フラップダンパーの斜線幅を入力とする
            e.Cancel = True
            Exit Sub
        End If
        If flexRA.Item(e.Row, 1) = "" Then
            If e.Row > 12 Then
                ' Example: if row 5 holds R or RT, editing row 15 gives LEN and editing row 18
                ' gives POS, and both take the part ID from row 6. LEN is tested first, so a row
                ' that matches both offsets is treated as LEN.
                If flexRA.Item(e.Row - 10, 1) = "R" Or flexRA.Item(e.Row - 10, 1) = "RT" Then
                    'パラメータ上段
                    strRASAType = "LEN"
                ElseIf flexRA.Item(e.Row - 13, 1) = "R" Or flexRA.Item(e.Row - 13, 1) = "RT" Then
                    strRASAType = "POS"
                ElseIf e.Row = flexRA.Rows.Count - 6 Then
                    strRASAType = "ROOM"
                Else
                    e.Cancel = True
                    Exit Sub
                End If
            ElseIf e.Row = 1 Then
                strRASAType = "ROOM"
            ElseIf e.Row = flexRA.Rows.Count - 6 Then
                strRASAType = "ROOM"
            Else
                Exit Sub
            End If
        End If
        Select Case strRASAType
            Case "ROOM"
                ' In row 1 the ID is in row 3. FindRow searches flexBuzai column 2 from row 1 for
                ' a full, case-insensitive match. An ID of 0 ends the handler before the name is
                ' stored in column 13.
                If e.Row = 1 Then
                    k = CIntSafty(flexRA.Item(e.Row + 2, e.Col))
                    m = flexBuzai.FindRow(k, 1, 2, False, True, False)
                    If k = 0 Then
                        Exit Sub
                    End If
                    flexBuzai.Item(m, 13) = Trim$(flexRA.Item(e.Row, e.Col))
                    Exit Sub
                End If
                '１行上から順に検索する
                m = e.Row - 1
                Do While m >= 2
                    If flexRA.Item(m, 1) = "E" Or flexRA.Item(m, 1) = "F" Then	'WNDW
                        Exit Do
                    End If
                    m = m - 1
                Loop
                If m = 2 Then
                    Exit Sub
                End If
                k = CIntSafty(flexRA.Item(m + 1, e.Col))
                m = flexBuzai.FindRow(k, 1, 2, False, True, False)
                If k = 0 Then
                    Exit Sub
                End If
                flexBuzai.Item(m, 13) = Trim$(flexRA.Item(e.Row, e.Col))
            Case "LEN"
                ' The ID is in the row after the R/RT row (e.Row - 9). The length is stored in
                ' flexBuzai column 9 as a Single, and the follow-up steps run only when the stored
                ' value actually changes.
                k = flexRA.Item(e.Row - 10 + 1, e.Col)
                m = flexBuzai.FindRow(k, 1, 2, False, True, False)
                If k = 0 Then
                    Exit Sub
                End If
                If flexBuzai.Item(m, 9) <> CSngSafty(flexRA.Item(e.Row, e.Col)) Then
                    flexBuzai.Item(m, 9) = CSngSafty(flexRA.Item(e.Row, e.Col))
                    ' DisplayPQ is refreshed with column 1 of the selected flexSystem2 row only
                    ' when SelectRASA is 0 and that row's column 11 is 52 or 58.
                    If SelectRASA = 0 Then
                        If flexSystem2.Item(flexSystem2.Row, 11) = 52 Or flexSystem2.Item(flexSystem2.Row, 11) = 58 Then
                            strData = flexSystem2.Item(flexSystem2.Row, 1)
                            DisplayPQ(strData)
                        End If
                    End If
                    ' Replays the click of the selected cmdNoti button. SelectNoti is 1-based,
                    ' hence index SelectNoti - 1.
                    cmdNoti_Click(cmdNoti(SelectNoti - 1), New System.EventArgs())
                    mintDuctCalc = 0
                    ' For RT columns, only the first flexConn row whose column 0 or 1 equals the
                    ' ID gets the new length in column 3.
                    If flexRA.Item(e.Row - 10, 1) = "RT" Then
                        '系統のブランチ補正を行う
                        For i = 1 To flexConn.Rows.Count - 1
                            If flexConn.Item(i, 0) = k Or flexConn.Item(i, 1) = k Then
                                flexConn.Item(i, 3) = CSngSafty(flexRA.Item(e.Row, e.Col))
                                Exit For
                            End If
                        Next i
                    End If
                End If
            Case "POS"
                ' Same flow as LEN with the R/RT row 13 rows up: the ID is at e.Row - 12, and the
                ' position is compared and stored in flexBuzai column 10 as an integer.
                k = flexRA.Item(e.Row - 13 + 1, e.Col)
                m = flexBuzai.FindRow(k, 1, 2, False, True, False)
                If k = 0 Then
                    Exit Sub
                End If
                If flexBuzai.Item(m, 10) <> CIntSafty(flexRA.Item(e.Row, e.Col)) Then
                    flexBuzai.Item(m, 10) = CIntSafty(flexRA.Item(e.Row, e.Col))
                    If SelectRASA = 0 Then
                        If flexSystem2.Item(flexSystem2.Row, 11) = 52 Or flexSystem2.Item(flexSystem2.Row, 11) = 58 Then
                            strData = flexSystem2.Item(flexSystem2.Row, 1)
                            DisplayPQ(strData)
                        End If
                    End If
                    cmdNoti_Click(cmdNoti(SelectNoti - 1), New System.EventArgs())
                    mintDuctCalc = 0
                    ' For RT columns the position goes to column 4 of the first matching flexConn
                    ' row, converted with CSngSafty rather than CIntSafty.
                    If flexRA.Item(e.Row - 13, 1) = "RT" Then
                        '系統のブランチ補正を行う
                        For n = 1 To flexConn.Rows.Count - 1
                            If flexConn.Item(n, 0) = k Or flexConn.Item(n, 1) = k Then
                                flexConn.Item(n, 4) = CSngSafty(flexRA.Item(e.Row, e.Col))
                                Exit For
                            End If
                        Next n
                    End If
                End If
            ' Reached only when column 1 holds a code. The edited cell holds a part name, the ID
            ' is one row below and the looked-up value is shown eleven rows below.
            Case Else
                '線種を取得して部材を検索する
                If flexRA.Item(e.Row, e.Col) <> "" Then
                    ' When the text equals mstrBeforeSelect, only the row move and re-centring at
                    ' the end run.
                    If mstrBeforeSelect <> flexRA.Item(e.Row, e.Col) Then
                        strdata = flexRA.Item(e.Row, 1)
                        k = flexRA.Item(e.Row + 1, e.Col)
                        m = flexBuzai.FindRow(k, 1, 2, False, True, False)
                        If k = 0 Then
                            Exit Sub
                        End If
                        v1 = flexBuzai.Item(m, 8) / 1000
                        strRASAType = flexRA.Item(e.Row, e.Col)
                        ' Rows coded R, RT, M, B, K, P or p, or starting with C, c or T, stop here
                        ' after the ID lookup, and nothing is written for them.
                        If strData = "R" Or strData = "RT" Then
                            Exit Sub
                        End If
                        If strData = "" Then
                            Exit Sub
                        End If
                        If strData = "B" Or AnsiLeftB(strData, 1) = "C" Or AnsiLeftB(strData, 1) = "c" _
                                    Or strData = "K" Or strData = "P" Or strData = "p" _
                                    Or AnsiLeftB(strData, 1) = "T" Then
                            Exit Sub
                        End If
                        If strData = "M" Then
                            Exit Sub
                        End If
                        ' SelectRASA is not local: set here from flexBuzai column 5, it also gates
                        ' the DisplayPQ refresh in later LEN and POS edits.
                        If flexBuzai.Item(m, 5) = "OA" Or flexBuzai.Item(m, 5) = "SA" Then
                            SelectRASA = 1
                        Else
                            SelectRASA = 0
                        End If
                        ' GetBuzaiMas takes the part name, the row code, 0 and the ID. Its result
                        ' is shown eleven rows below and stored in flexBuzai column 7, and the
                        ' name goes to column 3.
                        v2 = GetBuzaiMas(strRASAType, strData, 0, k)
                        flexRA.Item(e.Row + 11, e.Col) = v2
                        flexBuzai.Item(m, 7) = v2
                        '部材選定時に名称を入れるようにする
                        flexBuzai.Item(m, 3) = strRASAType
                        ' Each shape's strStrings is a comma-separated record whose field 6 is
                        ' compared with the ID. For the first match, field 7 is replaced by the
                        ' part name, e.g. "a,b,c,d,e,f,12,OLD" with ID 12 becomes
                        ' "a,b,c,d,e,f,12,NEW".
                        For Each objZukei In mcolZukeis
                            cntC = SplitStringByDelimiter(objZukei.strStrings, strStringsSplit, ",")
                            If strStringsSplit(6) = k Then
                                strStringsSplit(7) = strRASAType
                                objZukei.strStrings = ""
                                ' Rejoins the cntC fields with a comma only between fields, so no
                                ' trailing comma appears.
                                For j = 0 To cntC - 1
                                    objZukei.strStrings = objZukei.strStrings & strStringsSplit(j)
                                    If j = cntC - 1 Then
                                    Else
                                        objZukei.strStrings = objZukei.strStrings & ","
                                    End If
                                Next j
                                Exit For
                            End If
                        Next objZukei
                        objZukei = Nothing

                        ' strRASAType is reused here to hold the flexSystem2 name passed to
                        ' DisplayPQ.
                        If SelectRASA = 0 Then
                            If flexSystem2.Item(flexSystem2.Row, 11) = 52 Or flexSystem2.Item(flexSystem2.Row, 11) = 58 Then
                                strRASAType = flexSystem2.Item(flexSystem2.Row, 1)
                                DisplayPQ(strRASAType)
                            End If
                        End If
                        cmdNoti_Click(cmdNoti(SelectNoti - 1), New System.EventArgs())
                        mintDuctCalc = 0
                    End If
                    ' Moves the current row to the ID row just below the edited cell and
                    ' re-centres the column.
                    flexRA.Row = e.Row + 1
                    flexRA.Cols(e.Col).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                End If
        End Select
    End Sub
End Class
