' Handles the hood and fixture buttons of the flexHood grid: adding a hood, adding a fixture,
' editing, and deleting a hood or a fixture all run through one click handler that branches on the
' clicked button's name. Each hood has a parent row whose HoodIDSub is 0, and its fixture rows
' follow with the same hood ID and a positive sub number. The add and edit branches fill the
' form's shared fields (target row, hood and tool calc modes, current hood, sub and tool IDs)
' before opening frmKankiSub041. The delete branches change the grid directly after a Yes/No
' confirmation. Each branch that completes then calls Calc_Q and enables or disables the edit and
' delete buttons by how many grid rows remain.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmKankiSub04
    Inherits System.Windows.Forms.Form

#Region "フード追加"
    ''' <summary>
    ''' Dispatch goes by sender.name, so the Case strings must match the control names exactly; a
    ''' renamed button matches no Case and only reaches the Calc_Q call and the button refresh at
    ''' the end.
    ''' </summary>
    Private Sub cmdHoodAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHoodAdd.Click, cmdKiguAdd.Click, cmdHoodDelete.Click, cmdKiguDelete.Click, cmdEdit.Click

        Dim intResult As Boolean
        Dim intCnt2 As Short
        Dim strFigureName As String
        Dim strWork As String
        Dim intCnt As Short
        Dim strButtonName As String = sender.name


        strFigureName = ""
        intCnt = 0
        ' Reset here so the delete branches, which never set it, leave the hood mode at 0; the add
        ' branches use 1 for a new hood and edit or fixture-add on an existing hood use 2.
        mintHoodCalcMode = 0

        Select Case strButtonName
            Case Is = "cmdHoodAdd"
                mintTargetRow = 0
                mintHoodCalcMode = 1
                mintToolCalcMode = 1

                ' A new hood takes the next ID after mlngHoodID with sub 0, and the new tool
                ' likewise takes mlngToolID + 1, all set before the dialog opens.
                mlngNowHoodID = mlngHoodID + 1
                mlngNowHoodIDSub = 0

                mlngNowToolID = mlngToolID + 1
                intResult = frmKankiSub041.ShowDialog()
                If intResult = 1 Then

                End If
                frmKankiSub041.Dispose()

            Case Is = "cmdKiguAdd"

                ' With only the first grid row present there is no hood to attach to, so the
                ' fixture is added under a brand-new hood, as in cmdHoodAdd.
                If Me.flexHood.Rows.Count = 1 Then
                    mintTargetRow = 0
                    '20160208
                    mintHoodCalcMode = 1

                    mlngNowHoodID = mlngHoodID + 1
                    mlngNowHoodIDSub = 0


                Else
                    mintTargetRow = Me.flexHood.Row
                    mintHoodCalcMode = 2

                    mlngNowHoodID = Me.flexHood.Item(Me.flexHood.Row, 1)

                    Dim intLastRow As Short

                    intCnt2 = 0
                    intLastRow = 0
                    ' Scans from the selected row to the grid's end, without stopping at other
                    ' hoods, keeping the sub number and row of the last row with this hood ID.
                    ' Example: hood 3 on rows 4–6 with subs 0, 1, 2 and row 4 selected gives sub 3
                    ' and target row 6.
                    For intCnt = Me.flexHood.Row To Me.flexHood.Rows.Count - 1
                        If mlngNowHoodID = Me.flexHood.Item(intCnt, 1) Then
                            mlngNowHoodIDSub = CInt(Me.flexHood.Item(intCnt, 2))
                            intCnt2 = 1
                            intLastRow = intCnt
                        End If
                    Next intCnt
                    If intCnt2 = 1 Then
                        mlngNowHoodIDSub = mlngNowHoodIDSub + 1
                        mintTargetRow = intLastRow
                    End If


                    ' If the selected row has no fixture yet (ToolID 0), the fixture goes onto
                    ' that row itself, overriding the scan result with the row's own hood ID, sub
                    ' and index.
                    If CIntSafty(Me.flexHood.Item(Me.flexHood.Row, flexHoodIndex.ToolID)) = 0 Then
                        mlngNowHoodID = Me.flexHood.Item(Me.flexHood.Row, 1)
                        mlngNowHoodIDSub = Me.flexHood.Item(Me.flexHood.Row, 2)
                        mintTargetRow = Me.flexHood.Row
                    End If
                End If

                ' Within this branch a fixture is always created with the next ID after
                ' mlngToolID, whichever row was chosen.
                mintToolCalcMode = 1
                mlngNowToolID = mlngToolID + 1
                intResult = frmKankiSub041.ShowDialog()
                If intResult = 1 Then

                End If
                frmKankiSub041.Dispose()


            Case Is = "cmdEdit"
                '計算根拠
                mintTargetRow = Me.flexHood.Row
                ' Clicking a column below 8, or 15 or 17, on a fixture row edits its hood, so the
                ' search climbs to the nearest row above with sub 0 and moves the grid selection
                ' there too; any other column edits the fixture row itself.
                If Me.flexHood.Col < 8 Or Me.flexHood.Col = 15 Or Me.flexHood.Col = 17 Then

                    If CIntSafty(Me.flexHood.Item(mintTargetRow, flexHoodIndex.HoodIDSub)) > 0 Then
                        '20160208
                        intCnt = mintTargetRow - 1
                        While intCnt >= 1
                            If CIntSafty(Me.flexHood.Item(intCnt, flexHoodIndex.HoodIDSub)) = 0 Then
                                mintTargetRow = intCnt
                                Me.flexHood.Row = intCnt
                                Exit While
                            End If
                            intCnt = intCnt - 1
                        End While
                    End If


                End If
                mintHoodCalcMode = 2


                ' Hood and sub IDs are read after the possible move above, so after a climb they
                ' come from the hood row.
                mlngNowHoodID = Me.flexHood.Item(Me.flexHood.Row, 1)
                mlngNowHoodIDSub = CLngSafty(Me.flexHood.Item(Me.flexHood.Row, flexHoodIndex.HoodIDSub))

                ' A row without a fixture opens the dialog to create one (mode 1, next tool ID);
                ' otherwise mode 2 edits the fixture whose ID is read from column 9.
                If CLngSafty(Me.flexHood.Item(Me.flexHood.Row, flexHoodIndex.ToolID)) = 0 Then
                    mintToolCalcMode = 1
                    mlngNowToolID = mlngToolID + 1
                Else
                    mintToolCalcMode = 2
                    mlngNowToolID = CInt(Me.flexHood.Item(Me.flexHood.Row, 9))
                End If


                If frmKankiSub041.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                    ' Only after OK on a hood row (sub 0) are the hood's columns 3–7 and 15 copied
                    ' to every later row with the same hood ID, down to the grid's end; strModel
                    ' is read from column 5 of the hood row after the dialog closes.
                    If mlngNowHoodIDSub = 0 Then
                        Dim strModel As String
                        Dim intCC As Short
                        Dim intCnt3 As Short
                        strModel = CStr(Me.flexHood.Item(mintTargetRow, 5))
                        intCC = 0
                        intCnt3 = 0
                        Dim decW As Decimal
                        Dim decH As Decimal
                        Dim decD As Decimal
                        Dim decHikiq As Decimal
                        decW = 0
                        decH = 0
                        decD = 0
                        decHikiq = 0
                        For intCnt = mintTargetRow + 1 To Me.flexHood.Rows.Count - 1
                            If Me.flexHood.Item(intCnt, 1) = mlngNowHoodID Then
                                Me.flexHood.Item(intCnt, 3) = Me.flexHood.Item(mintTargetRow, 3)
                                Me.flexHood.Item(intCnt, 4) = Me.flexHood.Item(mintTargetRow, 4)
                                Me.flexHood.Item(intCnt, 5) = Me.flexHood.Item(mintTargetRow, 5)
                                Me.flexHood.Item(intCnt, 6) = Me.flexHood.Item(mintTargetRow, 6)
                                Me.flexHood.Item(intCnt, 7) = Me.flexHood.Item(mintTargetRow, 7)
                                Me.flexHood.Item(intCnt, 15) = Me.flexHood.Item(mintTargetRow, 15)
                                intCnt3 = CIntSafty(Me.flexHood.Item(intCnt, flexHoodIndex.ToolID))
                                ' Fixture rows are recomputed by CalcSelect: 0 multiplies In_4,
                                ' In_5 and In_6 into columns 26 and 16, 1 multiplies In_8–In_10
                                ' into columns 30 and 16, and 2 changes nothing. Example: 1.2 ×
                                ' 0.8 × 0.75 = 0.72 before fRound. Column 23 or 27 takes the code
                                ' SetCodeFiguretoName returns for the model.
                                If intCnt3 > 0 Then
                                    '実験台の場合の計算機能
                                    intCC = CIntSafty(Me.flexHood.Item(intCnt, flexHoodIndex.CalcSelect))

                                    Select Case intCC
                                        Case 0
                                            Me.flexHood.Item(intCnt, 23) = CIntSafty(SetCodeFiguretoName("KankiHood_D", strModel))
                                            decW = CDecSafty(Me.flexHood.Item(intCnt, flexHoodIndex.In_4))
                                            decH = CDecSafty(Me.flexHood.Item(intCnt, flexHoodIndex.In_5))
                                            decD = CDecSafty(Me.flexHood.Item(intCnt, flexHoodIndex.In_6))
                                            decHikiq = decW * decH * decD
                                            decHikiq = fRound(decHikiq, 2, 1, 0)
                                            Me.flexHood.Item(intCnt, 26) = decHikiq
                                            Me.flexHood.Item(intCnt, 16) = decHikiq
                                        Case 1
                                            Me.flexHood.Item(intCnt, 27) = CIntSafty(SetCodeFiguretoName("KankiHood_D", strModel))
                                            decW = CDecSafty(Me.flexHood.Item(intCnt, flexHoodIndex.In_8))
                                            decH = CDecSafty(Me.flexHood.Item(intCnt, flexHoodIndex.In_9))
                                            decD = CDecSafty(Me.flexHood.Item(intCnt, flexHoodIndex.In_10))
                                            decHikiq = decW * decH * decD
                                            decHikiq = fRound(decHikiq, 2, 1, 0)
                                            Me.flexHood.Item(intCnt, 30) = decHikiq
                                            Me.flexHood.Item(intCnt, 16) = decHikiq
                                        Case 2

                                    End Select

                                End If
                            End If

                        Next intCnt

                    End If

                End If
                frmKankiSub041.Dispose()


            Case Is = "cmdHoodDelete"


                Dim intSelectedRow As Short
                Dim intStartRow As Short
                Dim intHoodID As Short

                intSelectedRow = 0
                intStartRow = 0
                intHoodID = 0

                intSelectedRow = Me.flexHood.Row

                intStartRow = intSelectedRow

                ' Deleting from a fixture row deletes its whole hood: the walk goes up to the
                ' nearest row with sub 0, whatever column is selected.
                If CIntSafty(Me.flexHood.Item(intSelectedRow, flexHoodIndex.HoodIDSub)) > 0 Then
                    For intCnt = intSelectedRow - 1 To 1 Step -1
                        If CIntSafty(Me.flexHood.Item(intCnt, flexHoodIndex.HoodIDSub)) = 0 Then
                            intSelectedRow = intCnt
                            intStartRow = intSelectedRow
                            Exit For
                        End If
                    Next intCnt
                End If

                intHoodID = CIntSafty(Me.flexHood.Item(intSelectedRow, flexHoodIndex.HoodID))

                ' Extends downward over contiguous rows with the same hood ID, stopping at the
                ' first different one; intStartRow ends as the block's last row, where deletion
                ' begins.
                For intCnt = intSelectedRow + 1 To Me.flexHood.Rows.Count - 1
                    If CIntSafty(Me.flexHood.Item(intCnt, flexHoodIndex.HoodID)) = intHoodID Then
                        intStartRow = intCnt
                    Else
                        Exit For
                    End If
                Next intCnt

                strWork = ""
                ' The prompt names the hood as H plus its ID, followed by column 3 in parentheses
                ' when that cell is not blank.
                strWork = "H" & intHoodID

                If Not Trim(CStr(Me.flexHood.Item(intSelectedRow, 3))) = "" Then
                    strWork = strWork & "(" & Trim(CStr(Me.flexHood.Item(intSelectedRow, 3))) & ")"
                End If

                strWork = strWork & " に関連する行を削除します。" & Chr(13) & Chr(10) & "よろしいですか？"


                If MsgBox(strWork, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "フード削除確認") = MsgBoxResult.No Then
                    Exit Sub
                End If

                ' Rows are removed from the bottom of the block upward so the indices still to be
                ' removed do not shift. Example: a hood on row 4 with fixtures on rows 5 and 6
                ' removes 6, 5, then 4.
                For intCnt = intStartRow To intSelectedRow Step -1
                    Me.flexHood.Rows.Remove(intCnt)
                Next intCnt

            Case Is = "cmdKiguDelete"

                Dim intSelectedRow As Short
                Dim intCalcSelect As Short

                intSelectedRow = 0
                intCalcSelect = 0

                intSelectedRow = Me.flexHood.Row

                ' Same climb rule as edit: a hood column on a fixture row targets that row's hood.
                If Me.flexHood.Col < 8 Or Me.flexHood.Col = 15 Or Me.flexHood.Col = 17 Then
                    If CIntSafty(Me.flexHood.Item(intSelectedRow, flexHoodIndex.HoodIDSub)) > 0 Then

                        For intCnt = intSelectedRow - 1 To 1 Step -1
                            If CIntSafty(Me.flexHood.Item(intCnt, flexHoodIndex.HoodIDSub)) = 0 Then
                                intSelectedRow = intCnt
                                Exit For
                            End If
                        Next intCnt

                    End If
                End If

                ' The selection moves to the resolved row and column 8 before any prompt, so it
                ' stays there even if the user declines.
                Me.flexHood.Row = intSelectedRow
                Me.flexHood.Col = 8

                intCalcSelect = CIntSafty(Me.flexHood.Item(intSelectedRow, flexHoodIndex.ToolID))

                ' A ToolID of 0 means the row has no fixture to delete; this and a No answer below
                ' both exit without running Calc_Q or the button refresh.
                If intCalcSelect = 0 Then
                    MsgBox("選択行には 器具が設定されていません。", MsgBoxStyle.Information, "器具削除")
                    Exit Sub
                End If

                Dim strWork2 As String

                strWork2 = ""

                strWork2 = "M" & intCalcSelect

                If Not Trim(CStr(Me.flexHood.Item(intSelectedRow, 10))) = "" Then
                    strWork2 = strWork2 & "(" & Trim(CStr(Me.flexHood.Item(intSelectedRow, 10))) & ")"
                End If

                strWork2 = strWork2 & " の器具を削除します。" & Chr(13) & Chr(10) & "よろしいですか？"


                If MsgBox(strWork2, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "器具削除確認") = MsgBoxResult.No Then
                    Exit Sub
                End If

                If CIntSafty(Me.flexHood.Item(intSelectedRow, flexHoodIndex.HoodIDSub)) = 0 Then

                    ' The hood's own row stays; only its fixture is cleared, as the dialog leaves a hood with no fixture.
                    intCnt = intSelectedRow
                    Me.flexHood.Item(intCnt, flexHoodIndex.ToolNo) = ""
                    Me.flexHood.Item(intCnt, flexHoodIndex.ToolID) = 0
                    Me.flexHood.Item(intCnt, flexHoodIndex.ToolName) = ""
                    Me.flexHood.Item(intCnt, flexHoodIndex.GasName) = ""
                    Me.flexHood.Item(intCnt, flexHoodIndex.Q1) = ""
                    Me.flexHood.Item(intCnt, flexHoodIndex.Q2) = ""
                    Me.flexHood.Item(intCnt, flexHoodIndex.P3) = ""
                    Me.flexHood.Item(intCnt, flexHoodIndex.NeedQ_C) = ""
                Else
                    ' A fixture row is removed outright; the remaining rows' sub numbers are not
                    ' renumbered.
                    intCnt = intSelectedRow
                    Me.flexHood.Rows.Remove(intCnt)

                End If

        End Select

        ' Runs after every branch that completes, including the add branches whatever the dialog
        ' returned.
        Calc_Q()
        '最後の行を削除して、全行を削除した場合の対処　タイミングとして、別枠で追加
        If Me.flexHood.Rows.Count = 1 Then
            '編集ボタン使用不可
            cmdEdit.Enabled = False

            '行削除ボタン使用不可
            cmdHoodDelete.Enabled = False
            cmdKiguDelete.Enabled = False
        Else
            '編集ボタン使用可能
            cmdEdit.Enabled = True

            '行削除ボタン使用可能
            cmdHoodDelete.Enabled = True
            cmdKiguDelete.Enabled = True
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Reuses the edit branch through PerformClick, so the grid's current row and column decide
    ''' what is edited; PerformClick does nothing while cmdEdit is disabled, as it is when only one
    ''' grid row remains.
    ''' </summary>
    Private Sub flexHood_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flexHood.DoubleClick
        Call cmdEdit.PerformClick()
    End Sub
End Class
