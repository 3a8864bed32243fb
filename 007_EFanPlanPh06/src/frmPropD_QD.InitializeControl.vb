' Prepares the form's controls in one pass. It hides the trailing columns of flexSetuzoku and
' writes the fixed captions of flexInQ and flexQhiDBuzai. It also loads the floor and
' individual/shared lists, makes the combo boxes pick-only and hides cmdRoom.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Public Class frmPropD_QD
    Inherits System.Windows.Forms.Form

    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Private Sub InitiailizeControl()
        Dim i As Short


        '   旧フォームではピクチャーボックスでKeyPreview機能が働かない.
        '   意味が分からない...症状: Pic1.sefocus→keypress→効かない?
        '   値を代入することでAccess違反のメッセージは消えた(Ph04のラインフローはこれ!)

        Me.KeyPreview = True

        ' Only the header row exists at first, and columns 5 through 11 get zero display width, so
        ' just columns 0 to 4 are visible while the hidden ones stay in the grid.
        With Me.flexSetuzoku
            .Rows.Count = 1
            .Cols.Count = 12
            .Cols(6).WidthDisplay = 0
            .Cols(7).WidthDisplay = 0
            .Cols(8).WidthDisplay = 0
            .Cols(9).WidthDisplay = 0
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = 0
            .Cols(5).WidthDisplay = 0
        End With

        ' Four rows with one fixed leaves three data rows, one per airflow caption written in
        ' column 0, and column 1 is the only non-fixed column for values.
        With Me.flexInQ
            .Rows.Count = 4
            .Cols.Count = 2
            .Rows.Fixed = 1
            .Cols.Fixed = 1
            .SetData(1, 0, "排気風量")
            .SetData(2, 0, "有効換気量")
            .SetData(3, 0, "給気風量")
            .SelectionMode = SelectionModeEnum.Cell
            .Styles.Focus.BackColor = Color.Lavender
            .Styles.Editor.BackColor = Color.Lavender
            .AllowSorting = AllowSortingEnum.SingleColumn
        End With

        ' Three fixed columns hold category, part name and part code, so only column 3 takes
        ' input; categories are written only on rows 1, 3 and 5, leaving rows 2 and 4 blank in
        ' column 0.
        With Me.flexQhiDBuzai
            .Rows.Count = 6
            .Cols.Count = 4
            .Rows.Fixed = 1
            .Cols.Fixed = 3

            .SetData(1, 0, "曲り")
            .SetData(3, 0, "ダクト")
            .SetData(5, 0, "継手")
            .SetData(1, 1, "水平エルボ")
            .SetData(2, 1, "垂直エルボ")
            .SetData(3, 1, "2層管1m(継手付)")
            .SetData(4, 1, "2層管2m(継手なし)")
            .SetData(5, 1, "2層管継手")
            .SetData(1, 2, "FY-ETH04")
            .SetData(2, 2, "FY-ETV04")
            .SetData(3, 2, "FY-PW041")
            .SetData(4, 2, "FY-PW042")
            .SetData(5, 2, "FY-PIW04")
            .SelectionMode = SelectionModeEnum.Cell
            .Styles.Focus.BackColor = Color.Lavender
            .Styles.Editor.BackColor = Color.Lavender
            .AllowSorting = AllowSortingEnum.SingleColumn
        End With

        ' DropDownList lets the user choose one of the nine floor entries but not type free text.
        With Me.cboFloor
            '追加 1998/09/02()
            .DropDownStyle = ComboBoxStyle.DropDownList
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

        With Me.cboRoom
            '追加 1998/09/02()
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Height = 76
        End With

        With Me.cboNotch
            '追加 1998/09/02()
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With

        ' The item index equals the shared number, so index 0 is 個別 and index n is 共用n; with
        ' gintMaxAreaNo = 3 the list is 個別, 共用1, 共用2, 共用3, and a value below 2 adds nothing after
        ' 共用1.
        With Me.cboKobetu
            '追加 1998/09/02()
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Items.Add("個別")
            .Items.Add("共用1")
            For i = 2 To gintMaxAreaNo
                .Items.Add("共用" & i)
            Next
            .SelectedIndex = 0
        End With

        Me.cmdRoom.Visible = False

        With Me.txtKeitou
            .Text = ""
        End With

    End Sub


End Class
