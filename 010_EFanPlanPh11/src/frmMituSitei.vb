' Fills the dialog from tblMituSitei on Load and writes the dialog's values back on OK. OK updates
' the existing rows, or inserts a row when the table is empty. Both steps use the shared gcmd and
' gdbRD, so each reader is closed before the next command runs on gcmd. The date picker is enabled
' only while the specified-date option is selected.
Option Strict Off
Option Explicit On

''' <summary>
''' 見積書印刷指定: the estimate print settings that 016 (見積書発行) and 010 read from tblMituSitei —
''' 作成日 (HakoFlg 0 印刷日, 1 空欄, 2 指定日 HakoYY/HakoMM/HakoDD), 提出先名 (TeisyutuFlg 1: not printed, one copy),
''' 件名 (KenmeiFlg 1: not printed) and the tax note (TaxDispFlg 0: printed). 了解 keeps them in the project.
''' </summary>
Public Class frmMituSitei

    Private Sub frmMituSitei_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim intHako As Short = 0

        ' These defaults apply when tblMituSitei has no row: today's date, the tax note checked,
        ' and intHako 0, which selects optHako_0.
        dtpHako.Value = Today
        chkTaxDisp.Checked = True
        gcmd.CommandText = "SELECT * FROM tblMituSitei"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.Read() Then
            intHako = CIntSafty(gdbRD.Item("HakoFlg").ToString)
            ' The date is built as "YY/MM/DD" and used only if IsDate accepts it, so zeros stored
            ' for a non-specified date leave today in the picker.
            If intHako = 2 AndAlso IsDate(gdbRD.Item("HakoYY").ToString & "/" & gdbRD.Item("HakoMM").ToString & "/" & gdbRD.Item("HakoDD").ToString) Then
                dtpHako.Value = CDate(gdbRD.Item("HakoYY").ToString & "/" & gdbRD.Item("HakoMM").ToString & "/" & gdbRD.Item("HakoDD").ToString)
            End If
            chkTeisyutu.Checked = (CIntSafty(gdbRD.Item("TeisyutuFlg").ToString) = 1)
            ' Any nonzero KenmeiFlg checks the box, while TeisyutuFlg checks it only when it
            ' equals 1.
            chkKenmei.Checked = (CIntSafty(gdbRD.Item("KenmeiFlg").ToString) <> 0)
            chkTaxDisp.Checked = (CIntSafty(gdbRD.Item("TaxDispFlg").ToString) = 0)
        End If
        gdbRD.Close()
        ' Any HakoFlg other than 1 or 2 selects option 0.
        optHako_0.Checked = (intHako <> 1 And intHako <> 2)
        optHako_1.Checked = (intHako = 1)
        optHako_2.Checked = (intHako = 2)
        dtpHako.Enabled = optHako_2.Checked
    End Sub

    Private Sub optHako_2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHako_2.CheckedChanged
        dtpHako.Enabled = optHako_2.Checked
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim blnRow As Boolean

        ' This reader only tests whether a row exists. It is closed before the write reuses gcmd.
        gcmd.CommandText = "SELECT * FROM tblMituSitei"
        gdbRD = gcmd.ExecuteReader
        blnRow = gdbRD.HasRows
        gdbRD.Close()
        If blnRow Then
            ' With no WHERE clause, every row in the table receives these values.
            gcmd.CommandText = "UPDATE tblMituSitei SET HakoFlg = ?, HakoYY = ?, HakoMM = ?, HakoDD = ?, TeisyutuFlg = ?, KenmeiFlg = ?, TaxDispFlg = ?"
        Else
            gcmd.CommandText = "INSERT INTO tblMituSitei (HakoFlg, HakoYY, HakoMM, HakoDD, TeisyutuFlg, KenmeiFlg, TaxDispFlg) VALUES (?, ?, ?, ?, ?, ?, ?)"
        End If
        ' The ? placeholders are positional, so the AddWithValue order below must match the column
        ' order in both statements.
        gcmd.Parameters.Clear()
        gcmd.Parameters.AddWithValue("HakoFlg", IIf(optHako_2.Checked, 2, IIf(optHako_1.Checked, 1, 0)))
        gcmd.Parameters.AddWithValue("HakoYY", IIf(optHako_2.Checked, dtpHako.Value.Year, 0))
        gcmd.Parameters.AddWithValue("HakoMM", IIf(optHako_2.Checked, dtpHako.Value.Month, 0))
        gcmd.Parameters.AddWithValue("HakoDD", IIf(optHako_2.Checked, dtpHako.Value.Day, 0))
        gcmd.Parameters.AddWithValue("TeisyutuFlg", IIf(chkTeisyutu.Checked, 1, 0))
        gcmd.Parameters.AddWithValue("KenmeiFlg", IIf(chkKenmei.Checked, 1, 0))
        ' The flag is inverted to match Load: checked is stored as 0.
        gcmd.Parameters.AddWithValue("TaxDispFlg", IIf(chkTaxDisp.Checked, 0, 1))
        gcmd.ExecuteNonQuery()
        ' The parameters are cleared so that later commands on the shared gcmd don't carry them.
        gcmd.Parameters.Clear()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
