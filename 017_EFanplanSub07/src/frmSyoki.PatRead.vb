' Copies the tbl_Bikou rows from the master-head database into the dgView grid, then writes each
' grid row into tbl_Bikou of the working database. A missing (Pat_No, RecNo) key is inserted
' before the row's Bikou, ColorCodeName and Font_Style are updated. Finally it reloads the current
' pattern's rows into the D_In controls with their colour and font. The shared reader gdbRDHead is
' reused for every query, so each reader is closed before the next command runs.
Imports System.Data.OleDb

Partial Friend Class frmSyoki
    Inherits System.Windows.Forms.Form

    Private Sub cmdPatRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPatRead.Click
        Dim Rcd As Boolean
        Dim Cmd As OleDbCommand = New OleDbCommand
        Dim strColorCodeName As String = ""
        Dim intColCnt, intRecCnt, intFontCnt As Short
        Dim strPatNo, strRecNo As Short

        intFontCnt = 0
        intRecCnt = 0
        intColCnt = 0

        MstHead_Open()
        Cmd.Connection = gcnMstHeadDatabase

        Cmd.CommandText = "SELECT * FROM tbl_Bikou Order By Pat_No,RecNo"

        gdbRDHead = Cmd.ExecuteReader

        ' The later loop reads grid columns 0 to 4 by position as Pat_No, RecNo, Bikou,
        ' ColorCodeName and Font_Style, so it relies on this source field order.
        For intColCnt = 0 To gdbRDHead.FieldCount - 1
            dgView.Columns.Add("Column" & intColCnt + 1, gdbRDHead.GetName(intColCnt))
        Next

        intRecCnt = 0
        While gdbRDHead.Read
            dgView.Rows.Add()
            For intColCnt = 0 To gdbRDHead.FieldCount - 1
                dgView.Item(intColCnt, intRecCnt).Value = gdbRDHead(intColCnt).ToString
            Next

            intRecCnt = intRecCnt + 1
        End While

        gdbRDHead.Close()

        gcnMstHeadDatabase.Close()

        ' With no source rows, nothing is written and the D_In controls keep their contents.
        If intRecCnt = 0 Then Exit Sub

        strPatNo = 0
        strRecNo = 0
        Cmd.Connection = gcnDatabase

        For intRecCnt = 0 To dgView.RowCount - 1
            strPatNo = dgView.Item(0, intRecCnt).Value
            strRecNo = dgView.Item(1, intRecCnt).Value

            If strPatNo = 0 Or strRecNo = 0 Then Continue For

            Cmd.CommandText = "SELECT * FROM tbl_Bikou WHERE Pat_No=" & strPatNo & " AND RecNo=" & strRecNo & " Order By Pat_No,RecNo"

            gdbRDHead = Cmd.ExecuteReader

            Rcd = gdbRDHead.HasRows
            gdbRDHead.Close()

            ' Inserting only the key lets the single UPDATE below serve both new and existing
            ' rows.
            If Rcd = False Then
                Cmd.CommandText = "INSERT INTO tbl_Bikou (Pat_No,RecNo) VALUES (" & strPatNo & "," & strRecNo & ")"
                Cmd.ExecuteNonQuery()
            End If


            ' OleDb parameters bind by position, so the two AddWithValue calls must stay in the
            ' order of the ? markers.
            Cmd.CommandText = "UPDATE tbl_Bikou SET Bikou =? , ColorCodeName=? , Font_Style=" & CLngSafty(dgView.Item(4, intRecCnt).Value) & " WHERE Pat_No=" & strPatNo & " AND RecNo=" & strRecNo
            Cmd.Parameters.Clear()
            Cmd.Parameters.AddWithValue("Bikou", RTrim(dgView.Item(2, intRecCnt).Value))
            Cmd.Parameters.AddWithValue("ColorCodeName", Trim(dgView.Item(3, intRecCnt).Value))

            Cmd.ExecuteNonQuery()
            Cmd.Parameters.Clear()
        Next

        Cmd.CommandText = "SELECT * FROM tbl_Bikou WHERE Pat_No=" & mintPtnNo & " Order By Pat_No,RecNo"

        gdbRDHead = Cmd.ExecuteReader

        If gdbRDHead.HasRows = False Then
        Else
            While gdbRDHead.Read
                ' RecNo is offset by 6 to pick the control, e.g. RecNo 1 fills D_In(7), the
                ' control focused below.
                strRecNo = CIntSafty(gdbRDHead("RecNo").ToString) + 6
                D_In(strRecNo).Text = RTrim(gdbRDHead("Bikou").ToString)
                strColorCodeName = gdbRDHead("ColorCodeName").ToString
                intFontCnt = CIntSafty(gdbRDHead("Font_Style").ToString)
                Call FontColor_Chg(D_In(strRecNo), strColorCodeName, intFontCnt)
            End While
        End If

        gdbRDHead.Close()

        ' An error while setting focus is ignored.
        On Error Resume Next
        D_In(7).Focus()
        On Error GoTo 0

    End Sub
End Class
