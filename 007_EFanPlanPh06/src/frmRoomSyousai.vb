Option Strict Off
Option Explicit On
''' <summary>
''' 部屋詳細 (詳細表示 of the system list): every unit of the plan with the details the narrow list has no room
''' for (frmMain.flexSystem: drawing, part number, name, kind, room, 系統番号). A double-click on a row, or
''' 情報表示, selects the unit on its drawing and closes with mintZyouhou 1: the caller then opens the unit's
''' information window (frmPropD), as frmUnitSet's grids do.
''' </summary>
Public Class frmRoomSyousai

    Public mintZyouhou As Short

    Private Sub frmRoomSyousai_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        mintZyouhou = 0
        With frmMain.flexSystem
            flexSyousai.Rows.Count = .Rows.Count
            For i = 1 To .Rows.Count - 1
                flexSyousai.Item(i, 0) = i
                flexSyousai.Item(i, 1) = .Item(i, HontaiIndex.Floor)
                flexSyousai.Item(i, 2) = .Item(i, HontaiIndex.ProductNo)
                flexSyousai.Item(i, 3) = .Item(i, HontaiIndex.TypeName)
                flexSyousai.Item(i, 4) = .Item(i, HontaiIndex.Syu)
                flexSyousai.Item(i, 5) = .Item(i, HontaiIndex.RoomName)
                flexSyousai.Item(i, 6) = .Item(i, HontaiIndex.KeitouNo)
                flexSyousai.Item(i, 7) = .Item(i, HontaiIndex.BuzaiID)
            Next i
        End With
    End Sub

    Private Sub cmdZyouhou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZyouhou.Click, flexSyousai.DoubleClick
        Dim intZumen As Short
        If flexSyousai.Row < 1 Then Exit Sub
        ' The unit's drawing is shown first (drawings count from 1, tabs from 0).
        intZumen = CIntSafty(CStr(flexSyousai.Item(flexSyousai.Row, 1) & "")) - 1
        If intZumen >= 0 And frmMain.TabControl.SelectedIndex <> intZumen Then frmMain.TabControl.SelectedIndex = intZumen
        ZukeiSelectMode(CLngSafty(CStr(flexSyousai.Item(flexSyousai.Row, 7) & "")))
        mintZyouhou = 1
        Me.Close()
    End Sub

End Class
