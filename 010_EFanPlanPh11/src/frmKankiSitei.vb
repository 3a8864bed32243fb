Option Strict Off
Option Explicit On

''' <summary>
''' 換気計算書印刷指定: the sheet switches that 011 (換気計算書) reads from tblKankiSitei through ReadKankiSitei
''' (PQ計算書 常時/局所 Prt_2_PQ24h/Prt_2_PQLocal, their まとめ Prt_2_PQ24hAgg/Prt_2_PQlocalAgg, Prt_2_PQlocalDel)
''' and the 局所判定書 switch 010 reads (Prt_2_4th); 1 is on. Loaded as ReadKankiSitei gives them (the plan group's
''' defaults when the project has no row); 了解 keeps them, the other columns as read.
''' </summary>
Public Class frmKankiSitei

    Private Sub frmKankiSitei_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call ReadKankiSitei()
        chkPQ24h.Checked = (KankiSitei_D.PQ_24h = 1)
        chkPQ24hAgg.Checked = (KankiSitei_D.PQ_24hAgg = 1)
        chkPQLocal.Checked = (KankiSitei_D.PQ_Local = 1)
        chkPQLocalAgg.Checked = (KankiSitei_D.PQ_LocalAgg = 1)
        chkPQLocalDel.Checked = (KankiSitei_D.PQ_LocalDel = 1)
        chk4th.Checked = (KankiSitei_D.Localkanki = 1)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim blnRow As Boolean

        gcmd.CommandText = "SELECT * FROM tblKankiSitei"
        gdbRD = gcmd.ExecuteReader
        blnRow = gdbRD.HasRows
        gdbRD.Close()
        If blnRow Then
            gcmd.CommandText = "UPDATE tblKankiSitei SET Prt_2_PQ24h = ?, Prt_2_PQ24hAgg = ?, Prt_2_PQLocal = ?, Prt_2_PQlocalAgg = ?, Prt_2_PQlocalDel = ?, Prt_2_4th = ?"
        Else
            gcmd.CommandText = "INSERT INTO tblKankiSitei (Prt_2_PQ24h, Prt_2_PQ24hAgg, Prt_2_PQLocal, Prt_2_PQlocalAgg, Prt_2_PQlocalDel, Prt_2_4th, Prt_2_1st, Prt_2_2nd, Prt_2_3rd) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)"
        End If
        gcmd.Parameters.Clear()
        gcmd.Parameters.AddWithValue("Prt_2_PQ24h", IIf(chkPQ24h.Checked, 1, 0))
        gcmd.Parameters.AddWithValue("Prt_2_PQ24hAgg", IIf(chkPQ24hAgg.Checked, 1, 0))
        gcmd.Parameters.AddWithValue("Prt_2_PQLocal", IIf(chkPQLocal.Checked, 1, 0))
        gcmd.Parameters.AddWithValue("Prt_2_PQlocalAgg", IIf(chkPQLocalAgg.Checked, 1, 0))
        gcmd.Parameters.AddWithValue("Prt_2_PQlocalDel", IIf(chkPQLocalDel.Checked, 1, 0))
        gcmd.Parameters.AddWithValue("Prt_2_4th", IIf(chk4th.Checked, 1, 0))
        If Not blnRow Then
            gcmd.Parameters.AddWithValue("Prt_2_1st", KankiSitei_D.Hyousi)
            gcmd.Parameters.AddWithValue("Prt_2_2nd", KankiSitei_D.Sinsei)
            gcmd.Parameters.AddWithValue("Prt_2_3rd", KankiSitei_D.Roof)
        End If
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
