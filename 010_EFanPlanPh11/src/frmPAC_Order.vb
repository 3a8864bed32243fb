' A dialog for ordering the air-conditioner system subtotal rows. It shows those rows in a grid
' and lets the user move a selected block of rows up or down, but only within its own floor. The
' user can also reset the order to a sort on the hidden key columns. On confirmation it rewrites
' tblPAC_Order, using each row's grid position as its order number. Load only lays out the grid
' and sets Me.Tag to "Initialize"; the first Activated sees that tag and fills the grid through
' GetPACKeitou, so the rows appear only after the form is first shown.
Option Strict Off
Option Explicit On

Public Class frmPAC_Order

    ''' <summary>
    ''' Asks for confirmation before saving. The prompt warns that symbols added later, or rows
    ''' whose floor is changed, fall to the end of their floor block.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim strMsg As String = ""
        strMsg = "系統小計枠の並び順の設定を保存します。" & vbCrLf & _
                 "空調機の見積明細は 設定した並び順で出力されます。" & vbCrLf & vbCrLf & _
                 "並び順設定後 以下の場合は該当の階数ブロックの最後になります。" & vbCrLf & _
                 "　① 空調機シンボルを追加した場合" & vbCrLf & _
                 "　②「階数」を変更した場合" & vbCrLf & vbCrLf & _
                 "よろしいですか？"

        ' Answering No leaves the dialog open and the table untouched.
        If MsgBox(strMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "系統小計枠の並び順設定") = MsgBoxResult.No Then
            Exit Sub
        End If

        '保存SUB
        SetPAC_OrderSet()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without writing anything, so tblPAC_Order keeps its previous order.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Activated fires every time the form regains focus, so the Tag gate limits the load to once.
    ''' "InitStart" is set during GetPACKeitou so that any activation raised while loading finds
    ''' neither tag value and skips the reload.
    ''' </summary>
    Private Sub frmPAC_Order_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim intCnt As Int16
        Dim intRtn As Int16
        Dim intSpecBR As Int16
        Dim intCol As Int16 '*** 2014/12/05 仮
        intCnt = 0
        intRtn = 0
        intSpecBR = 0
        intCol = 0

        If Me.Tag = "Initialize" Then
            Me.Tag = "InitStart"
            Call GetPACKeitou(Me.flexPACKeitou)
            Me.Tag = ""
        End If
    End Sub

    ''' <summary>
    ''' Only builds the empty grid layout here; the data itself arrives in the first Activated
    ''' event.
    ''' </summary>
    Private Sub frmPAC_Order_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Tag = "Initialize"
        Call InitiailizeControl()
    End Sub

    '-------------------------------------------------------------
    '機能 : フォーム項目の初期化処理
    '
    '引数 :
    '戻値 :
    '-------------------------------------------------------------
    Private Sub InitiailizeControl()
        Dim intRtn As Int16
        intRtn = 0

        With Me
            .KeyPreview = True

        End With

        '明細表の初期設定
        With Me.flexPACKeitou
            ' Only the header row is kept, so data rows start at index 1, which is why every loop
            ' in the form runs from 1.
            .Rows.Count = 1                                             '行数
            ' Column 0 is the row number and columns 1 to 5 are visible. Columns 6 to 13 hold keys
            ' that are used for sorting and saving.
            .Cols.Count = 14                                            '列数
            .Cols.Fixed = 1                                         '固定列数
            .Cols(0).Caption = "No"
            .Cols(1).Caption = " 階数"
            .Cols(2).Caption = "　　部屋名"
            .Cols(3).Caption = "　　系統番号"
            .Cols(4).Caption = "　　　品　番"
            .Cols(5).Caption = "　　　　品　　名"
            .Cols(6).Caption = "KikiFlg_N"
            .Cols(7).Caption = "HontID"
            .Cols(8).Caption = "BuzaiID"
            .Cols(9).Caption = "FloorID"
            .Cols(10).Caption = "Order_No"
            .Cols(11).Caption = "KeitouNo"
            .Cols(12).Caption = "Kiki_GP"
            .Cols(13).Caption = "Hinban_S"
            ' Widths are multiples of the dummy label's width, so they scale with that label's
            ' font.
            .Cols(0).WidthDisplay = lblDummy.Width * 2
            .Cols(1).WidthDisplay = lblDummy.Width * 4
            .Cols(2).WidthDisplay = lblDummy.Width * 8
            .Cols(3).WidthDisplay = lblDummy.Width * 6
            .Cols(4).WidthDisplay = lblDummy.Width * 8
            .Cols(5).WidthDisplay = lblDummy.Width * 20
            ' A zero width hides these columns while their cell values stay readable through Item.
            .Cols(6).WidthDisplay = 0
            .Cols(7).WidthDisplay = 0
            .Cols(8).WidthDisplay = 0
            .Cols(9).WidthDisplay = 0
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = 0
            .Cols(12).WidthDisplay = 0
            .Cols(13).WidthDisplay = 0
            ' Header sorting is off, so the order can only change through the Up, Down and Init
            ' buttons.
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .AllowEditing = False                                      ' 修正不可
            ' Row selection lets Row..RowSel span several rows, which are then moved together as
            ' one block.
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row   ' 行選択
        End With

        ' Adds the nine floor labels from L_W in floor order.
        With Me.lstFloor
            .Items.Add(L_W.Floor_1)
            .Items.Add(L_W.Floor_2)
            .Items.Add(L_W.Floor_3)
            .Items.Add(L_W.Floor_4)
            .Items.Add(L_W.Floor_5)
            .Items.Add(L_W.Floor_6)
            .Items.Add(L_W.Floor_7)
            .Items.Add(L_W.Floor_8)
            .Items.Add(L_W.Floor_9)
        End With

    End Sub

    ''' <summary>
    ''' Serves both buttons, with the sender's name choosing the direction. The block itself is
    ''' never moved; instead the single neighbouring row is carried to the other side of it.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click, cmdDown.Click
        Dim intCnt As Short
        Dim intTopR As Short, intBottomR As Short, intR As Short
        Dim intTopC As Short, intBottomC As Short, intC As Short
        Dim intUpDwnFlg As Short 'Up:0 Down:1
        intCnt = 0
        intTopR = 0 : intBottomR = 0 : intR = 0
        intTopC = 0 : intBottomC = 0 : intC = 0
        Dim strTarget As String
        strTarget = sender.name

        intUpDwnFlg = 0
        Select Case sender.name
            Case "cmdUp" : intUpDwnFlg = 0
            Case "cmdDown" : intUpDwnFlg = 1
        End Select
        With Me.flexPACKeitou
            If .Rows.Count = 1 Then
                '移動できない
                MsgBox("移動できるデータがありません。", MsgBoxStyle.Information, "データ入れ替え")
                Exit Sub
            End If


            '選択されているのが先頭なら上へは移動しない
            Select Case intUpDwnFlg
                Case 0
                    ' Upward is refused if either end of the selection is already on the first
                    ' data row.
                    If .Row = 1 OrElse .RowSel = 1 Then
                        '移動できない
                        MsgBox("これ以上 上に移動できません。", MsgBoxStyle.Information, "データ入れ替え")
                        Exit Sub
                    End If
                Case 1
                    ' Only the cursor row is checked here; the lower end of the block is checked
                    ' again after the selection is normalised.
                    If .Row = .Rows.Count - 1 Then
                        MsgBox("これ以上 下に移動できません。", MsgBoxStyle.Information, "データ入れ替え")
                        Exit Sub
                    End If
            End Select

            intTopR = .Row
            intBottomR = .RowSel
            ' A selection dragged upward leaves Row below RowSel, so the two are swapped to make
            ' Row the top.
            If intTopR > intBottomR Then
                .Row = intBottomR
                .RowSel = intTopR
            End If

            intTopR = .Row
            intBottomR = .RowSel

            ' intR is the neighbour row and intC is where it goes. For block 4–6 moving up, row 3
            ' goes to 6 and the block becomes 3–5. Moving down, row 7 goes to 4 and the block
            ' becomes 5–7.
            Select Case intUpDwnFlg
                Case 0
                    intR = intTopR - 1
                    intC = intBottomR
                Case 1
                    intR = intBottomR + 1
                    If intR > .Rows.Count - 1 Then
                        MsgBox("これ以上 下に移動できません。", MsgBoxStyle.Information, "データ入れ替え")
                        Exit Sub
                    Else
                        intC = intTopR
                    End If
            End Select

            Dim intFloorTop As Short
            Dim intFloorBottom As Short
            ' The neighbour's floor is compared with the block's far-end row, so rows never cross
            ' a floor boundary and each floor stays contiguous.
            intFloorTop = CIntSafty(.Item(intR, PACKeitouIndex.FloorID))
            intFloorBottom = CIntSafty(.Item(intC, PACKeitouIndex.FloorID))
            If intFloorTop <> intFloorBottom Then
                '移動できない
                MsgBox("階数がまたがる移動はできません。", MsgBoxStyle.Information, "データ入れ替え")
                Exit Sub
            End If

            ' C1FlexGrid's Rows.Move takes row intR out and reinserts it at index intC, shifting
            ' the rows in between by one.
            .Rows.Move(intR, intC)

            ' Scrolls so the moved area keeps some rows of context above it; for example, intR 10
            ' gives TopRow 6. Near the top the scroll position is left unchanged.
            Select Case intUpDwnFlg
                Case 0
                    If intR - 3 > 1 Then
                        .TopRow = intR - 4
                    End If
                Case 1
                    If intC - 3 > 1 Then
                        .TopRow = intC - 4
                    End If
            End Select


            ' Reselects the block at its new place while keeping its height, for example 3–5 after
            ' moving up or 5–7 after moving down.
            Select Case intUpDwnFlg
                Case 0
                    .Row = intR
                    .RowSel = intR + intBottomR - intTopR
                Case 1
                    .Row = intC + 1
                    .RowSel = intC + 1 + intBottomR - intTopR
            End Select

            ' Renumbers the No column so it matches the new positions.
            For intCnt = 1 To .Rows.Count - 1
                .Item(intCnt, 0) = intCnt
            Next
        End With
    End Sub

    ''' <summary>
    ''' Resets the order by setting Order_No (column 10) to 999 on every row and then sorting on
    ''' columns 9 through 13. Because every Order_No is equal, the order then comes from the floor
    ''' and the columns after it.
    ''' </summary>
    Private Sub cmdInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInit.Click
        Dim intCnt As Short
        Dim enoSort As C1.Win.C1FlexGrid.SortFlags


        intCnt = 0


        With Me.flexPACKeitou

            '↓全部いったん999にし
            For intCnt = 1 To .Rows.Count - 1
                .Item(intCnt, 10) = 999 '仮
            Next

            enoSort = C1.Win.C1FlexGrid.SortFlags.Ascending Or C1.Win.C1FlexGrid.SortFlags.IgnoreCase
            '↓大本DBのorder順にもどし
            .Sort(enoSort, 9, 13)

            For intCnt = 1 To .Rows.Count - 1
                .Item(intCnt, 0) = intCnt
            Next

            ' With no data rows there is no row 1 to put the cursor on.
            If .Rows.Count = 1 Then
                Exit Sub
            End If

            .Row = 1
        End With
    End Sub

    '-------------------------------------------------------------
    '機能 : 保存処理
    '
    '引数 :
    '戻値 :
    '-------------------------------------------------------------
    Public Function SetPAC_OrderSet() As Boolean
        ' Replaces the whole table with one record per grid row, numbered by grid position. It
        ' returns True only once every statement in the loop has run.
        Dim intR As Short
        Dim intRtn As Short
        With Me.flexPACKeitou

            intR = 0 : intRtn = 0

            Dim intHontID As Short, intBuzaiID As Short, intFloorID As Short
            Dim intNewOrder As Short
            intHontID = 0 : intBuzaiID = 0 : intFloorID = 0 : intNewOrder = 0
            SetPAC_OrderSet = False
            '(1)
            'DELETE ALL
            gcmd.CommandText = "DELETE FROM tblPAC_Order"
            gcmd.ExecuteNonQuery()

            '(2)有効データのみINSERTする
            Dim i As Short
            ' The grid position becomes the new order, so the third data row is saved as Order_No
            ' 3.
            For i = 1 To .Rows.Count - 1                '行数分繰り返し
                intHontID = CIntSafty(.Item(i, PACKeitouIndex.HontID))
                intBuzaiID = CIntSafty(.Item(i, PACKeitouIndex.BuzaiID))
                intFloorID = CIntSafty(.Item(i, PACKeitouIndex.FloorID))
                intNewOrder = i

                'INSERT KEY
                gcmd.CommandText = "INSERT INTO tblPAC_Order (" & _
                                    "Order_No" & _
                                    ") VALUES (" & _
                                     intNewOrder & _
                                    ")"
                gcmd.ExecuteNonQuery()
                'UPDATE VALUE
                gcmd.CommandText = "UPDATE tblPAC_Order SET HontID=" & intHontID & _
                                         " , BuzaiID=" & intBuzaiID & _
                                         " , FloorID=" & intFloorID & _
                                         " , Order_No=" & intNewOrder & _
                                         " WHERE Order_No=" & intNewOrder
                gcmd.ExecuteNonQuery()


            Next
        End With
        SetPAC_OrderSet = True
        On Error GoTo 0
    End Function


End Class
