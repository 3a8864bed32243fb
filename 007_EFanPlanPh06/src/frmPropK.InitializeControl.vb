' Prepares the form's controls: the connection-shape grid with hidden data columns and duct-size
' headers, a label placed over that grid's header, a backup grid of the same shape, the BOX size
' grid, and the two drop-down lists. Every step writes to existing controls, so the controls must
' already be created when this runs.
Partial Class frmPropK
    Inherits System.Windows.Forms.Form

    Private Sub InitiailizeControl()
        Dim i As Int16
        Dim c1 As C1.Win.C1FlexGrid.CellStyle
        Dim objCursor As C1.Win.C1FlexGrid.CellRange

        '  -- 初期化
        Me.KeyPreview = True

        ''  -- 接続形状
        With flexSetuzoku
            ' Only the header row exists at first, and columns 1, 2 and 8 to 13 get zero width so
            ' they hold values without being shown.
            .Rows.Count = 1
            .Cols.Count = 14
            .Cols(1).WidthDisplay = 0    '  -- L_形状
            .Cols(2).WidthDisplay = 0    '  -- 備考ｺｰﾄﾞ
            .Cols(8).WidthDisplay = 0    '  -- 形状ｺｰﾄﾞ
            .Cols(9).WidthDisplay = 0    '  -- 接続長単位長
            .Cols(10).WidthDisplay = 0    '  -- 面積単位長
            .Cols(11).WidthDisplay = 0    '  -- 接続長変更mm
            .Cols(12).WidthDisplay = 0    '  -- 選択管径ﾌﾗｸﾞ
            .Cols(13).WidthDisplay = 0    '  -- Control状態

            ''  -- 特殊管径対応追加
            .SetData(0, 3, " ﾀﾞｸﾄ径")
            .SetData(0, 4, " 横(W)")
            .SetData(0, 5, " 縦(H)")
            .Cols(3).WidthDisplay = 45
            .Cols(4).WidthDisplay = 45
            .Cols(5).WidthDisplay = 45
        End With
        With lblDuctKoumoku
            .Height = flexSetuzoku.Rows(0).HeightDisplay
            ' The label sits on the header row, one pixel into the grid, starting just right of
            ' column 0. Its width of 137 covers the three 45-wide size columns (135) plus 2.
            .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + 1
            .Top = flexSetuzoku.Top - lblDuctKoumoku.Height + 1
            .Width = 137
        End With

        With flexSetuzokuBak
            ' Keeps the same 1-row, 14-column shape as flexSetuzoku.
            .Rows.Count = 1
            .Cols.Count = 14
        End With

        '  -- BOXサイズ
        With flexBoxSize
            ''  -- 行数
            .Rows.Count = 4
            .Cols.Count = 4

            .Cols(0).WidthDisplay = 30

            .SetData(1, 0, " 横")
            .SetData(2, 0, " 縦")
            .SetData(3, 0, "上下")

            c1 = .Styles.Add("Gainsboro")
            c1.BackColor = Color.Gainsboro
            c1.DataType = Type.GetType("System.String")
            c1.TextAlign = Global.C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            ' Only cell (3,1), the 上下 value, gets the grey, centred text style.
            objCursor = .GetCellRange(3, 1, 3, 1)
            objCursor.Style = c1
        End With

        '  -- 個別or共用
        With cboKobetu
            .DropDownStyle = ComboBoxStyle.DropDownList

            .Items.Add("個別")
            .Items.Add("共用1")

            ' With gintMaxAreaNo = 3 the list is 個別, 共用1, 共用2, 共用3. If the value is below 2, no
            ' entries are added after 共用1.
            For i = 2 To gintMaxAreaNo
                .Items.Add("共用" & i)
            Next i

            ' Index 0 selects 個別.
            .SelectedIndex = 0
        End With

        '  -- 階層
        With cboFloor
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

        '  -- ◇品番選択ボタン
        With cmdHinban
            .Width = 80
        End With

        ' -- 取付有無
        With optBox_0
            .Checked = True
        End With
    End Sub
End Class
