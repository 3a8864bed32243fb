' Dialog for renaming the nine floor (系統) names. Load puts each current name into both the
' read-only original column and the editable new column, and a click on the new column opens the
' editor. OK trims and checks every new name, rejecting blanks and duplicates, and only then
' copies the names into L_W.Floor_1 to 9 and updates tblFloorName rows 1 to 9 through the shared
' gcmd. Cancel closes without touching L_W or the database.
Imports System.Data.OleDb

''' <summary>
''' 系統（階数）名称変更：この物件の系統（階数）名称 L_W.Floor_1～9 を変える。
''' 物件DBの tblFloorName も同じ名称に更新する。
''' </summary>
Public Class frmFloorName

    Private Sub frmFloorName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intRow As Short
        Dim astrFloor() As String

        With flexFloorName
            ' Row 0 is the header and rows 1 to 9 are floors 1 to 9, with the fixed column 0
            ' showing the floor number.
            .Rows.Count = 10
            .Cols.Count = 3
            .Rows.Fixed = 1
            .Cols.Fixed = 1
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
            .Styles.Focus.BackColor = Color.Lavender
            .Styles.Editor.BackColor = Color.Lavender
            .Cols(flexFloorCol.ID).Caption = ""
            .Cols(flexFloorCol.Floor_Org).Caption = " 現在の名称"
            .Cols(flexFloorCol.Floor_New).Caption = " 変更後の名称"
            .Cols(flexFloorCol.ID).WidthDisplay = 30
            .Cols(flexFloorCol.Floor_Org).WidthDisplay = 150
            .Cols(flexFloorCol.Floor_New).WidthDisplay = 150
            .Cols(flexFloorCol.Floor_Org).AllowEditing = False
        End With

        ' The array is 0-based, so row n shows astrFloor(n - 1).
        astrFloor = New String() {L_W.Floor_1, L_W.Floor_2, L_W.Floor_3, L_W.Floor_4, L_W.Floor_5, _
                                  L_W.Floor_6, L_W.Floor_7, L_W.Floor_8, L_W.Floor_9}
        For intRow = 1 To 9
            flexFloorName(intRow, flexFloorCol.ID) = CStr(intRow)
            flexFloorName(intRow, flexFloorCol.Floor_Org) = astrFloor(intRow - 1)
            flexFloorName(intRow, flexFloorCol.Floor_New) = astrFloor(intRow - 1)
        Next
        flexFloorName.Row = 1
        flexFloorName.Col = flexFloorCol.Floor_New

    End Sub

    Private Sub flexFloorName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexFloorName.Click
        ' The header row is excluded, and a click in the new-name column opens the editor without
        ' needing a key press.
        If flexFloorName.Row >= 1 And flexFloorName.Col = flexFloorCol.Floor_New Then
            flexFloorName.StartEditing()
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim intI As Short
        Dim intJ As Short
        ' Declared 0 to 9 with index 0 unused, so each index equals the grid row and the floor
        ' number.
        Dim astrFloor(9) As String

        ' 系統（階数）名称に ブランク、重複は設定不可
        For intI = 1 To 9
            ' Appending "" turns an empty or Nothing cell into a string before Trim.
            astrFloor(intI) = Trim(flexFloorName(intI, flexFloorCol.Floor_New) & "")
            If astrFloor(intI) = "" Then
                MsgBox("系統（階数）名称に ブランクは設定できません。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "系統（階数）名称変更")
                flexFloorName.Row = intI
                flexFloorName.Col = flexFloorCol.Floor_New
                flexFloorName.Focus()
                Exit Sub
            End If
        Next
        ' Each pair is compared once. On a match the cursor goes to the later row, so if rows 2
        ' and 5 are equal, row 5 is focused.
        For intI = 1 To 8
            For intJ = intI + 1 To 9
                If astrFloor(intI) = astrFloor(intJ) Then
                    MsgBox("系統（階数）名称が重複しています。修正してください。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "系統（階数）名称変更")
                    flexFloorName.Row = intJ
                    flexFloorName.Col = flexFloorCol.Floor_New
                    flexFloorName.Focus()
                    Exit Sub
                End If
            Next
        Next

        ' L_W is changed only after every check passes, so a rejected OK leaves the names as they
        ' were.
        L_W.Floor_1 = astrFloor(1)
        L_W.Floor_2 = astrFloor(2)
        L_W.Floor_3 = astrFloor(3)
        L_W.Floor_4 = astrFloor(4)
        L_W.Floor_5 = astrFloor(5)
        L_W.Floor_6 = astrFloor(6)
        L_W.Floor_7 = astrFloor(7)
        L_W.Floor_8 = astrFloor(8)
        L_W.Floor_9 = astrFloor(9)

        ' 物件の系統（階数）名称（物件情報画面が読む）
        On Error Resume Next
        ' Row n updates the record with ID n. Any error in this loop is skipped, so the dialog
        ' still closes with OK.
        For intI = 1 To 9
            gcmd.Parameters.Clear()
            gcmd.CommandText = "UPDATE tblFloorName SET FloorName=? WHERE ID=?"
            gcmd.Parameters.AddWithValue("@FloorName", astrFloor(intI))
            gcmd.Parameters.AddWithValue("@ID", intI)
            gcmd.ExecuteNonQuery()
        Next
        ' Parameters are cleared so later string-built queries on the shared gcmd run without
        ' leftovers.
        gcmd.Parameters.Clear()
        On Error GoTo 0

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
