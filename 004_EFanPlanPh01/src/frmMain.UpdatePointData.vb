' Rewrites table tblPointD from the grid: it empties the table, then for each grid row inserts the
' BuzaiID/SubNo key if absent and updates the remaining columns from grid columns 2 to 12. Every
' statement runs on the shared command gcmd, with values built into the SQL text.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Function UpdatePointData(ByRef objTarget As C1FlexGrid) As Boolean

        Dim intRow As Short, intBuzaiID As Short, intSubNo As Short

        Dim strTblName As String = "tblPointD"
        Dim blnChk As Boolean

        UpdatePointData = False

        ' Statements carry values inline, so no parameters may be left over on the shared command.
        gcmd.Parameters.Clear()

        '----- DBの初期化 -----
        gcmd.CommandText = "DELETE from " & strTblName
        gcmd.ExecuteNonQuery()

        ' Starts at row 1, so grid row 0 is never stored.
        For intRow = 1 To objTarget.Rows.Count - 1
            intBuzaiID = CShort(objTarget.Item(intRow, 0))
            intSubNo = CShort(objTarget.Item(intRow, 1))

            gcmd.CommandText = "select * from " & strTblName & " WHERE BuzaiID=" & CStr(intBuzaiID) & " AND SubNo=" & CStr(intSubNo) & " order by BuzaiID,SubNo"
            gdbRD = gcmd.ExecuteReader
            ' HasRows is read before Close because the reader must be closed before gcmd runs
            ' again.
            blnChk = gdbRD.HasRows
            gdbRD.Close()

            ' After the delete, a row is found only when an earlier grid row had the same key; the
            ' UPDATE then overwrites it.
            If blnChk = False Then
                gcmd.CommandText = "INSERT INTO " & strTblName & " (BuzaiID,SubNo) values(" & CStr(intBuzaiID) & "," & CStr(intSubNo) & ")"
                gcmd.ExecuteNonQuery()
            End If

            With gcmd
                .CommandText = "UPDATE " & strTblName & " SET BuzaiID=" & objTarget.Item(intRow, 0)
                .CommandText += " ,SubNo=" & objTarget.Item(intRow, 1)

                ' Doubling single quotes keeps the text inside its SQL string literal.
                .CommandText += " ,Kigou='" & Replace(Convert.ToString(objTarget.Item(intRow, 2)), "'", "''") & "'"

                .CommandText += " ,X=" & CIntSafty(objTarget.Item(intRow, 3))
                .CommandText += " ,Y=" & CIntSafty(objTarget.Item(intRow, 4))
                .CommandText += " ,SR='" & Replace(Convert.ToString(objTarget.Item(intRow, 5)), "'", "''") & "'"
                ' Grid sizes are divided by 1000, e.g. 1500 is stored as 1.5.
                .CommandText += " ,Dsize=" & CSngSafty(objTarget.Item(intRow, 6)) / 1000
                .CommandText += " ,AiteBuzaiID=" & CIntSafty(objTarget.Item(intRow, 7))
                .CommandText += " ,AiteSubNo=" & CIntSafty(objTarget.Item(intRow, 8))
                .CommandText += " ,AiteKigou='" & Replace(Convert.ToString(objTarget.Item(intRow, 9)), "'", "''") & "'"
                .CommandText += " ,ChkFlg=" & CIntSafty(objTarget.Item(intRow, 10))
                .CommandText += " ,DsizeW=" & CSngSafty(objTarget.Item(intRow, 11)) / 1000
                .CommandText += " ,DsizeH=" & CSngSafty(objTarget.Item(intRow, 12)) / 1000

                .CommandText += " WHERE BuzaiID=" & CStr(intBuzaiID) & " AND SubNo=" & CStr(intSubNo)
                Try
                    ' A failing UPDATE is ignored, leaving only the inserted keys for that row.
                    .ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End With
        Next intRow

        ' Reached only after all rows; earlier exceptions propagate instead.
        UpdatePointData = True

    End Function

End Class
