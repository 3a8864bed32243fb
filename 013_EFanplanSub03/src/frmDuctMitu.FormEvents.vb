' Runs the event handling for a duct estimate form that works on two linked grids. flexDuctList
' lists duct rows, and its column 10 (length) is the only cell a user can edit. flexNeedLen holds
' amounts per key in columns 2–9 and needed values in columns 11–18. Load marks the form "Init",
' and the first Activated then hides empty rows and columns of flexNeedLen and switches the Tag to
' "START". Editing a length runs BeforeEdit, which saves the old length in mintDai, then
' AfterEdit, which reprices the row, calls CalcDuctKin and SetTugite, and shifts the matching
' needed value in flexNeedLen by the length difference.
Option Strict Off
Option Explicit On

Partial Friend Class frmDuctMitu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 10 length of the row being edited, as it was before the edit; AfterEdit subtracts
    ''' this old contribution, and only column 10 edits set it.
    ''' </summary>
    Private mintDai As Short
    ''' <summary>
    ''' When 1, Activated shows lblHandIn; any other value hides it.
    ''' </summary>
    Public mintHandIndata As Short

    ''' <summary>
    ''' Each click flips flexWork between shown and hidden.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click

        If flexWork.Visible = True Then
            flexWork.Visible = False
        Else
            flexWork.Visible = True
        End If
    End Sub

    '自動計算値を適用／前回設定値を適用ボタンクリック
    ' cmdCopy_0 copies the auto-calculated quantities and amounts (columns 6 and 7), cmdCopy_1 the
    ' previous ones (8 and 9), into the 修正入力値 columns 10 and 11 of the duct rows; the joints
    ' and totals are then recalculated from column 10 as after an edit.
    Public Sub cmdCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopy_0.Click, cmdCopy_1.Click
        Dim intRow As Short
        Dim intCol As Short

        ' Both copy buttons share this handler, so the sender decides which source column pair is
        ' used.
        If eventSender Is cmdCopy_1 Then
            intCol = 8
        Else
            intCol = 6
        End If
        ' Rows 0 and 1 are headers, and intLEnd is the same last-row bound that BeforeEdit uses
        ' for editable rows.
        For intRow = 2 To intLEnd
            flexDuctList.Item(intRow, 10) = flexDuctList.Item(intRow, intCol)
            ' The amount is copied as it stands; it is not recomputed from column 3 times the
            ' length as AfterEdit does.
            flexDuctList.Item(intRow, 11) = flexDuctList.Item(intRow, intCol + 1)
        Next intRow

        SetTugite(1)
    End Sub

    Private Sub flexNeedLen_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub frmDuctMitu_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim l As Short
        ' Load sets Tag to "Init", and this block ends by setting "START", so the trimming runs on
        ' the first activation only.
        If Me.Tag = "Init" Then
            ' Nineteen columns means indexes 0–18, the range the AfterEdit mapping writes into.
            If flexNeedLen.Cols.Count <> 19 Then
                Call InitiailizeControl()
            End If


            '連番
            If mintHandIndata = 1 Then
                lblHandIn.Visible = True
            Else
                lblHandIn.Visible = False
            End If
            ' For plans numbered below 50, the FYVB label and Panel3 are hidden.
            If basFanPlanning.L_W.PlanNo < 50 Then
                lbletcFYVB.Visible = False
                Panel3.Visible = False
            End If

            'データがない列は消す
            Dim intRow, intCol As Short
            Dim intTemp As Short
            Dim intEnd As Short
            intRow = 0
            intCol = 0
            intTemp = 0
            intEnd = 0
            'D列
            For intRow = 1 To flexNeedLen.Rows.Count - 1
                intTemp = 0
                intCol = 2
                For intCol = 2 To 9
                    If CSngSafty(flexNeedLen.Item(intRow, intCol)) > 0 Then
                        intTemp = 1
                        GoTo nxtRow_D
                    End If
                Next intCol
nxtRow_D:
                If intTemp = 0 Then
                    flexNeedLen.Rows(intRow).HeightDisplay = 0
                End If
            Next intRow

            ' Columns 2, 3 and 4 are checked one at a time; any of them without a positive value
            ' in any row is hidden together with its needed-value partner nine columns to the
            ' right (2→11, 3→12, 4→13), the pairing AfterEdit also uses.
            intTemp = 0
            intTemp = 0
            intCol = 2
            intEnd = 11
            For intRow = 1 To flexNeedLen.Rows.Count - 1
                If CSngSafty(flexNeedLen.Item(intRow, intCol)) > 0 Then
                    intTemp = 1
                    GoTo nxtCol_D
                End If
            Next intRow
nxtCol_D:
            If intTemp = 0 Then
                flexNeedLen.Cols(intCol).WidthDisplay = 0
                flexNeedLen.Cols(intEnd).WidthDisplay = 0
            End If

            intTemp = 0
            intCol = 3
            intEnd = 12
            For intRow = 1 To flexNeedLen.Rows.Count - 1
                If CSngSafty(flexNeedLen.Item(intRow, intCol)) > 0 Then
                    intTemp = 1
                    GoTo nxtCol_E
                End If
            Next intRow
nxtCol_E:
            If intTemp = 0 Then
                flexNeedLen.Cols(intCol).WidthDisplay = 0
                flexNeedLen.Cols(intEnd).WidthDisplay = 0
            End If

            intTemp = 0
            intCol = 4
            intEnd = 13
            For intRow = 1 To flexNeedLen.Rows.Count - 1
                If CSngSafty(flexNeedLen.Item(intRow, intCol)) > 0 Then
                    intTemp = 1
                    GoTo nxtCol_F
                End If
            Next intRow
nxtCol_F:
            If intTemp = 0 Then
                flexNeedLen.Cols(intCol).WidthDisplay = 0
                flexNeedLen.Cols(intEnd).WidthDisplay = 0
            End If


            'ダクト計算結果テーブル
            flexNeedLen.Col = 10
            flexNeedLen.Row = 0
            flexNeedLen.RowSel = flexNeedLen.Rows.Count - 1
            Call flexNeedLen_ClickEvent(flexNeedLen, New System.EventArgs())

            ' From now on, option button changes trigger SetTugite.
            Me.Tag = "START"
        End If
    End Sub

    Private Sub frmDuctMitu_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Tag = "Init"
    End Sub

    Private Sub flexDuctList_AfterEdit1(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexDuctList.AfterEdit

        'ダクト選定表フォームのAfterEditです
        Dim i As Short
        Dim lngkin As Integer
        Dim intL As Short
        Dim strBaht As String
        Dim intBaht As Short
        Dim sngW As Single
        Dim sngCol As Single
        Dim intCol As Short
        Dim intRow As Short


        intRow = 0
        sngCol = 0
        intCol = 0


        ' Only edits to column 10 are handled; BeforeEdit refuses every other column.
        Select Case e.Col
            Case 10 '　長さの列

                intL = CIntSafty(flexDuctList.Item(e.Row, 10))       '選定したダクトの長さです
                sngW = CIntSafty(flexDuctList.Item(e.Row, 4))        '選定したダクトのWです
                ' The amount is column 3 times the new length, e.g. 1200 × 5 = 6000, shown as
                ' "6,000".
                lngkin = CLngSafty(flexDuctList.Item(e.Row, 3)) * intL

                flexDuctList.Item(e.Row, 11) = Format(lngkin, "###,##0")


                '------------------------状態--------------
                '小計　　　
                CalcDuctKin()


                ' Joints are recalculated only when the length really differs from the value
                ' BeforeEdit saved.
                If intL <> mintDai Then
                    SetTugite(1)

                End If

                '----------------------場所の判別----------------------

                strBaht = Trim(flexDuctList.Item(e.Row, 0))
                intBaht = CIntSafty(flexDuctList.Item(e.Row, 5))
                ' Column 5 holds a size that picks a column pair; despite its name, intRow holds
                ' the amount column, and the needed column is always nine to its right, e.g. 150 →
                ' amount column 5, needed column 14.
                Select Case CStr(intBaht)
                    Case CStr(50)
                        intCol = 18
                        intRow = 9
                    Case CStr(100)
                        intCol = 16
                        intRow = 7
                    Case CStr(125)
                        intCol = 15
                        intRow = 6
                    Case CStr(150)
                        intCol = 14
                        intRow = 5
                    Case CStr(75)
                        intCol = 17
                        intRow = 8
                    Case CStr(200)
                        intCol = 13
                        intRow = 4
                    Case CStr(250)
                        intCol = 12
                        intRow = 3
                    Case CStr(300)
                        intCol = 11
                        intRow = 2

                End Select

                ' flexNeedLen rows are matched to the edited duct by their trimmed column 0 text.
                For i = 1 To flexNeedLen.Rows.Count - 1

                    If Trim(flexNeedLen.Item(i, 0)) = strBaht Then

                        ' Replaces the old length's share with the new one, e.g. 500 − 20×10 +
                        ' 20×12 = 540 when W is 20 and the length goes from 10 to 12.
                        sngW = CIntSafty(flexNeedLen.Item(i, intCol)) - sngW * mintDai + sngW * intL
                        flexNeedLen.Item(i, intCol) = sngW   '必要W

                        sngCol = CSngSafty(flexNeedLen.Item(i, intRow))

                        ' White when both are zero, pink when the amount exceeds the need, cyan
                        ' otherwise (equality included).
                        If sngCol = 0 And sngW = 0 Then
                            flexNeedLen.SetCellStyle(i, intCol, "WhiteStyle")

                        ElseIf sngCol > sngW Then
                            flexNeedLen.SetCellStyle(i, intCol, "PinkStyle")

                        Else
                            flexNeedLen.SetCellStyle(i, intCol, "CyanStyle")
                        End If
                    End If
                Next


        End Select
    End Sub

    Private Sub flexDuctList_BeforeEdit1(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexDuctList.BeforeEdit

        Dim Col As Integer
        Dim Row As Integer


        ' The two header rows can never be edited.
        Select Case e.Row
            Case 0, 1
                e.Cancel = True
                Exit Sub
            Case Else

        End Select

        If e.Row > intLEnd Then
            e.Cancel = True
            Exit Sub
        End If


        flexDuctList.AllowEditing = False

        '編集をキャンセル(e.Cancel=true)する場合には，
        'e.Cancel=trueをセットしてください．
        Select Case e.Col


            Case 10

                ' Saves the length before the edit so AfterEdit can work out the difference.
                mintDai = CIntSafty(flexDuctList.Item(e.Row, 10))

                e.Cancel = False

            Case Else
                e.Cancel = True


        End Select

        flexDuctList.AllowEditing = True
    End Sub

    Private Sub flexDuctList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexDuctList.Click

        Dim Row As Integer
        Dim Col As Integer

        Row = flexDuctList.Row
        Col = flexDuctList.Col

        ' Editing is enabled only for column 10 below the headers; other cells leave AllowEditing
        ' unchanged.
        Select Case Row
            Case 0, 1: Exit Sub
        End Select

        Select Case Col
            Case 10 'ダクトの長さは編集可
            Case Else
                Exit Sub
        End Select


        flexDuctList.AllowEditing = True
    End Sub

    Private Sub flexDuctList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexDuctList.DoubleClick

        ' A double click enables editing on any cell, but BeforeEdit still cancels everything
        ' except column 10 in rows 2 to intLEnd.
        flexDuctList.AllowEditing = True
    End Sub

    Private Sub optFYVB_0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFYVB_1.CheckedChanged, optFYVB_0.CheckedChanged, optZai_2.CheckedChanged, optZai_1.CheckedChanged, optZai_0.CheckedChanged, optFYVB_2.CheckedChanged


        ' CheckedChanged fires for the button losing its check as well as the one gaining it;
        ' testing Checked means each switch recalculates once, and the Tag test skips
        ' recalculation until the first Activated finishes.
        If sender.Checked = True Then
            If Me.Tag = "START" Then
                SetTugite(1)
            End If


        End If
    End Sub
End Class
