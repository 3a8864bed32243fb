' Sets up the property form's controls before use: turns on form-level key preview, gathers
' separately named setting controls into indexed arrays, fills the fixed drop-down lists, and
' clears the size and box fields.
Partial Public Class frmPropX
    Inherits System.Windows.Forms.Form

    Private Sub InitiailizeControl()

        'オブジェクトの初期化
        Dim iLoop As Short = 0

        With Me
            .KeyPreview = True
        End With
        ' Indexed slots let other code reach these controls by number; only slot 1 of chkSetuzoku
        ' is set here.
        lblSetuzoku(0) = lblSetuzoku_0
        lblSetuzoku(1) = lblSetuzoku_1
        chkSetuzoku(1) = chkSetuzoku_1

        With cboInOut
            ' DropDownList blocks typed text, so only listed items can be chosen.
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Items.Add("給気")
            .Items.Add("排気")
        End With

        With cboKobetu
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Items.Add("個別")
            .Items.Add("共用1")
            ' With gintMaxAreaNo at 3 the list becomes 個別, 共用1, 共用2, 共用3; at 1 or less the loop
            ' adds nothing.
            For iLoop = 2 To gintMaxAreaNo
                .Items.Add("共用" & iLoop)
            Next iLoop
            ' Only this list gets a default selection here.
            .SelectedIndex = 0
        End With

        With cboSetti
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Items.Add("天井(床)")
            .Items.Add("壁")
        End With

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

        With cmdHinban
            .Width = 80
        End With


        With txtSizeW
            .Text = ""
        End With
        With txtSizeL
            .Text = ""
        End With
        With txtSizeBoxH
            .Text = ""
        End With
        With txtSizeBoxW
            .Text = ""
        End With
        With txtSizeBoxL
            .Text = ""
        End With
        With optAuto_0
            .Checked = True
        End With

        With lblBoxP
            .Text = ""
        End With
    End Sub
End Class
