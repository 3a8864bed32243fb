Option Strict Off
Option Explicit On

''' <summary>
''' プラン図出力指定: which drawings (図面1..ZumenCnt) a plan output takes. intZumenMode, set by the caller, picks the
''' plan: 1 申請用, 2 客先用, 3 一括出力; the choice is kept per drawing ("1"/"0") in tblZumenSitei OutPut_A/B/C, as 004
''' keeps it, where the batch outputs read OutPut_C; the print pages and the plan JPGs (one or a batch's) take it from
''' frmMain.chkZumen.
''' </summary>
Public Class frmChkZumen
    Public intZumenMode As Short
    Private chkZumen(3) As System.Windows.Forms.CheckBox

    Private Function OutPutColumn() As String
        Select Case intZumenMode
            Case 1 : Return "OutPut_A"
            Case 2 : Return "OutPut_B"
            Case Else : Return "OutPut_C"
        End Select
    End Function

    Private Sub frmChkZumen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strOut As String = ""
        Dim i As Short

        chkZumen(0) = chkZumen_0 : chkZumen(1) = chkZumen_1 : chkZumen(2) = chkZumen_2 : chkZumen(3) = chkZumen_3
        Select Case intZumenMode
            Case 1 : Me.Text = "申請用プラン図出力指定"
            Case 2 : Me.Text = "客先用プラン図出力指定"
        End Select
        gcmd.CommandText = "SELECT * FROM tblZumenSitei"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.Read() Then strOut = Trim(gdbRD.Item(OutPutColumn()).ToString)
        gdbRD.Close()
        For i = 0 To 3
            chkZumen(i).Enabled = (i < L_W.ZumenCnt)
            chkZumen(i).Checked = chkZumen(i).Enabled AndAlso (Len(strOut) <= i OrElse Mid(strOut, i + 1, 1) <> "0")
        Next i
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim strOut As String = ""
        Dim blnRow As Boolean
        Dim i As Short

        For i = 0 To 3
            strOut = strOut & IIf(chkZumen(i).Checked, "1", "0")
            frmMain.chkZumen(i).Checked = chkZumen(i).Checked
        Next i
        gcmd.CommandText = "SELECT * FROM tblZumenSitei"
        gdbRD = gcmd.ExecuteReader
        blnRow = gdbRD.HasRows
        gdbRD.Close()
        If blnRow Then
            gcmd.CommandText = "UPDATE tblZumenSitei SET " & OutPutColumn() & " = ?"
        Else
            gcmd.CommandText = "INSERT INTO tblZumenSitei (" & OutPutColumn() & ") VALUES (?)"
        End If
        gcmd.Parameters.Clear()
        gcmd.Parameters.AddWithValue(OutPutColumn(), strOut)
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
