Option Strict Off
Option Explicit On

Partial Public Class frmHinSelect

    ''' <summary>
    ''' Lists the grilles (A, G, a: tbl_grille_V) or hoods (other kinds: tbl_hood) in flexHinban. A
    ''' strKubun longer than one letter is a part-number beginning (the narrowed search) and lists the
    ''' hoods and grilles starting with it. Discontinued rows are hidden as chosen.
    ''' </summary>
    Public Sub Gril_Hood_Read(ByVal strKubun As String, ByVal intKikiType As Short)
        Dim strSQL As String
        Dim strLike As String
        Dim strDuct As String = ""
        Dim intRow As Integer

        If Len(strKubun) > 1 Then
            strLike = strKubun & "%"
            strSQL = "select Hinban_H as Hinban, duct, Comment, 0 as Shape, KikiFlg_N from tbl_hood where Hinban_H like ? order by Hinban_H"
        ElseIf strKubun = "A" Or strKubun = "G" Or strKubun = "a" Then
            strLike = "%"
            strSQL = "select Hinban_GR as Hinban, duct, '' as Comment, Shape, 0 as KikiFlg_N from tbl_grille_V where Hinban_GR like ? order by Hinban_GR"
        Else
            strLike = "%"
            strSQL = "select Hinban_H as Hinban, duct, Comment, 0 as Shape, KikiFlg_N from tbl_hood where Hinban_H like ? order by Hinban_H"
        End If

        ' 品番絞込み (frmKensaku): a grille duct size chosen (not "999" 指定なし) lists only that size.
        If (strKubun = "A" Or strKubun = "G" Or strKubun = "a") And frmKensaku.cboHood_0.SelectedIndex >= 0 And frmKensaku.cboHood_0.SelectedIndex < frmKensaku.lstHood_0.Items.Count Then
            strDuct = CStr(frmKensaku.lstHood_0.Items(frmKensaku.cboHood_0.SelectedIndex))
            If strDuct <> "999" Then strSQL = strSQL.Replace(" order by", " and duct = ? order by")
        End If
        flexHinban.Rows.Count = flexHinban.Rows.Fixed
        gcmdMst.CommandText = strSQL
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", strLike)
        If strSQL.Contains("duct = ?") Then gcmdMst.Parameters.AddWithValue("@duct", CSngSafty(strDuct))
        gdbRDMst = gcmdMst.ExecuteReader()
        Do While gdbRDMst.Read()
            flexHinban.Rows.Add()
            intRow = flexHinban.Rows.Count - 1
            flexHinban.Item(intRow, frmMain.HinbanSelectIndex.Kubun) = IIf(Len(strKubun) > 1, MstrKigou, strKubun)
            flexHinban.Item(intRow, frmMain.HinbanSelectIndex.Hinban) = Trim(gdbRDMst("Hinban").ToString)
            flexHinban.Item(intRow, frmMain.HinbanSelectIndex.Hinmei) = Trim(gdbRDMst("Comment").ToString)
            flexHinban.Item(intRow, frmMain.HinbanSelectIndex.Dsize) = CSngSafty(gdbRDMst("duct").ToString)
            flexHinban.Item(intRow, frmMain.HinbanSelectIndex.KikiType) = intKikiType
            flexHinban.Item(intRow, frmMain.HinbanSelectIndex.ShapeType) = CIntSafty(gdbRDMst("Shape").ToString)
            flexHinban.Item(intRow, frmMain.HinbanSelectIndex.KikiFlg_N) = CLngSafty(gdbRDMst("KikiFlg_N").ToString)
            flexHinban.Item(intRow, frmMain.HinbanSelectIndex.SeisanFlg) = 0
        Loop
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        DisplaySeisan()
    End Sub

    ''' <summary>
    ''' The shape/filter/side choice of the grille and hood lists: read (intMode 0) clears the
    ''' remembered choice so the whole list shows; save (1) keeps the chosen part in flexHinban.Tag.
    ''' </summary>
    Private Sub Gril_Hood_File(ByVal strKigou As String, ByVal intMode As Short)
        If intMode = 0 Then
            flexHinban.Tag = ""
        ElseIf flexHinban.Row >= flexHinban.Rows.Fixed Then
            flexHinban.Tag = CStr(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.Hinban) & "")
        End If
    End Sub

    ''' <summary>
    ''' Hides the products that ended (SeisanFlg 1) while L_W.SelectSeisan is 1 and those about to end
    ''' (SeisanFlg 2) while L_W.SelectSeisan2 is 1; the others are shown.
    ''' </summary>
    Public Sub DisplaySeisan()
        Dim i As Integer
        Dim intFlg As Short
        For i = flexHinban.Rows.Fixed To flexHinban.Rows.Count - 1
            intFlg = CIntSafty(CStr(flexHinban.Item(i, frmMain.HinbanSelectIndex.SeisanFlg) & ""))
            flexHinban.Rows(i).Visible = Not ((intFlg = 1 And L_W.SelectSeisan = 1) Or (intFlg = 2 And L_W.SelectSeisan2 = 1))
        Next i
    End Sub

    ' 生産終了品を除外する / 生産終了予定を除外する: kept in L_W for the next choice, the list shown again.
    Private Sub chkSeisanFlg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSeisanFlg.Click, chkSeisanFlg2.Click
        L_W.SelectSeisan = IIf(chkSeisanFlg.Checked, 1, 0)
        L_W.SelectSeisan2 = IIf(chkSeisanFlg2.Checked, 1, 0)
        DisplaySeisan()
    End Sub

    ' 絞込み解除: the list built again without the part-number filter of 品番絞込み.
    Private Sub cmdKaizyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKaizyo.Click
        Call KikiList_Set()
    End Sub

End Class
