' Handles the louver choice, hand-typed zeta entry and the default position of a separated grille
' on the property form. Clicking the louver button opens frmLouver with the current part numbers
' and takes back its louver part only on OK. SetLouverDisp then checks that part against the
' master tables through the shared command gcmdMst and reader gdbRDMst, falls back to the default
' louver part, and shows or hides the louver button and label. SetGrilleDposINI reads the size ID
' from the selected drawing figure and the separation, elbow and installation controls, then fills
' the grille position and the elbow count.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports EFanPlanPh06.basFanPlanning
Imports EFanPlanPh06.basSetData
Imports EFanPlanPh06.basCommon
Imports EFanPlanPh06.basSetDuctSheet
Imports EFanPlanPh06.basSetFanSheet
Imports EFanPlanPh06.basSetPropSheet
Imports EFanPlanPh06.basZumen

Partial Public Class frmPropA
    Inherits System.Windows.Forms.Form

    Private Sub txtZeta_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZeta.KeyPress

        ' A decimal point is refused if the text already has one or is still empty, so "." can
        ' neither repeat nor come first.
        If e.KeyChar = "."c Then
            If sender.Text.IndexOf(".") >= 0 Or sender.Text.Length = 0 Then e.Handled = True
        Else
            ' Only digits and backspace (ChrW(8)) get through; every other key is swallowed.
            If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(8) Then e.Handled = True
        End If
    End Sub

    Private Sub cmdLouver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLouver.Click

        frmLouver.lblHinban.Text = "品番：" & mstrHinban

        frmLouver.MstrHinbanD = mstrHinban
        frmLouver.MstrLVHinban = mstrLVHinban
        frmLouver.MintMode = 1

        ' On Cancel, mstrLVHinban keeps its earlier value, and the dialog is disposed in both
        ' branches.
        If frmLouver.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            mstrLVHinban = frmLouver.MstrLVHinban
            frmLouver.Dispose()
        Else
            frmLouver.Dispose()
        End If

        ' This runs even after Cancel, so a kept part that no longer fits the grille is still
        ' replaced or cleared.
        Call SetLouverDisp()

    End Sub

    Private Sub SetLouverDisp()

        Dim strMainPN, strLVType, strLVMainPN As String
        Dim intRecCnt As Integer

        strMainPN = ""
        intRecCnt = 0

        strLVType = ""
        strLVMainPN = ""

        strMainPN = GetMainPN(mstrHinban)

        gcmdMst.CommandText = "select * from tbl_grille_V WHERE MainPN_GR=? Order by MainPN_GR"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN_GR", If(strMainPN, ""))
        gdbRDMst = gcmdMst.ExecuteReader
        ' Only the first matching row is used; with no row, strLVMainPN stays empty and the louver
        ' is cleared further down.
        Do While gdbRDMst.Read()
            strLVType = Trim(gdbRDMst.Item("LVType").ToString)
            strLVMainPN = Trim(gdbRDMst.Item("LVMainPN").ToString)
            Exit Do
        Loop

        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()

        ' If the grille has a default louver, a chosen part missing from MstHinS4LNew for that
        ' LVType falls back to the default. With no choice made, the default is used. If the
        ' grille has no default louver, the part is cleared.
        If strLVMainPN <> "" Then
            If mstrLVHinban <> "" Then
                Dim intLVZaiCnt As Short
                intLVZaiCnt = 0
                gcmdMst.CommandText = "select * from MstHinS4LNew WHERE LVType=? AND Hinban=? Order by LVType,Hinban"
                gcmdMst.Parameters.Clear()
                gcmdMst.Parameters.AddWithValue("@LVType", If(strLVType, ""))
                gcmdMst.Parameters.AddWithValue("@Hinban", If(mstrLVHinban, ""))
                gdbRDMst = gcmdMst.ExecuteReader
                ' HasRows is only a yes/no existence check; no row data is read.
                If gdbRDMst.HasRows = False Then
                    intLVZaiCnt = 0
                Else
                    intLVZaiCnt = 1
                End If

                gdbRDMst.Close()
                gcmdMst.Parameters.Clear()

                If intLVZaiCnt = 0 Then
                    mstrLVHinban = strLVMainPN
                End If
            Else
                mstrLVHinban = strLVMainPN
            End If
        Else
            mstrLVHinban = ""
        End If

        If mstrLVHinban <> "" Then
            cmdLouver.Visible = True
            lblHinbanL.Text = " [ " & mstrLVHinban & " ]"
            lblHinbanL.Visible = True
        Else
            cmdLouver.Visible = False
            lblHinbanL.Text = ""
            lblHinbanL.Visible = False
        End If
    End Sub

    '分離グリルの設定模様図のデフォルト位置を設定
    Private Sub SetGrilleDposINI()
        Dim lngSizeID As Integer = 0
        Dim lngSKISize As Integer = 0
        Dim lngKikiKb As Integer = 0

        Dim intAirFlowTyp As Short = 0
        Dim i As Short
        Dim strCheck As String = ""
        Dim strMainPnKb As String = ""

        Dim bytBunriTyp As Short = 0
        Dim bytBunriKb As Short = 0
        Dim bytElbowMod As Short = 0
        Dim intGrille_Dpos As Short = 0

        Dim oZukei As Zukei = Nothing

        Dim strSplitStr() As String = New String() {}
        Dim lngCalcMode As Short = 0
        Dim strElbow_Mode As String = ""
        Dim bytSettiSt As Short = 0

        strMainPnKb = mstrHinban
        ' The loop stops on the first selected figure, and its comma-separated strings are split
        ' below.
        For Each oZukei In basZumen.mcolZukeis
            If oZukei.blnSelect Then Exit For
        Next

        i = SplitStringByDelimiter(oZukei.strStrings, strSplitStr, ",")
        ' The seventh field (index 6) of the figure's string is taken as the size ID.
        lngSizeID = CIntSafty(strSplitStr(6))

        ' The checkboxes are tested in this order, so chkBunri wins over the others: codes 1, 3
        ' and 4, or 0 when none is checked.
        If chkBunri.Checked Then
            bytBunriTyp = 1
        ElseIf chkBunriDown.Checked Then
            bytBunriTyp = 3
        ElseIf chkBunriKabe.Checked Then
            bytBunriTyp = 4
        Else
            bytBunriTyp = 0
        End If

        lngCalcMode = 1
        strElbow_Mode = cboElbow.Text
        ' The second installation entry (index 1) gives 1; every other choice gives 0.
        If cboSetti.SelectedIndex = 1 Then bytSettiSt = 1 Else bytSettiSt = 0

        intGrille_Dpos = GetGrille_Dpos(strMainPnKb, lngSizeID, bytBunriTyp, lngCalcMode, strElbow_Mode, bytSettiSt)
        ' The computed position is shown only while the box is enabled; otherwise the box is
        ' blanked.
        If txtBunriPos.Enabled = True Then
            txtBunriPos.Text = CType(intGrille_Dpos, String)
        Else
            txtBunriPos.Text = ""
        End If

        ' The same inputs are reused to get the extra bend count added to the connected duct.
        intGrille_Dpos = GetElbow_Dpos(strMainPnKb, lngSizeID, bytBunriTyp, lngCalcMode, strElbow_Mode, bytSettiSt)
        lblDuctPos.Text = "接続ﾀﾞｸﾄへの加算曲り数： " & intGrille_Dpos
    End Sub

    Private Sub chkZetaHand(ByVal strHinban As String)
        Dim lngKikiKb As Integer

        lngKikiKb = GetKikiFlg_N(strHinban)

        ' For example, a flag of 140395 falls in 140390 To 140399, so zeta is typed into txtZeta
        ' and lblP is hidden. Any other flag does the reverse.
        Select Case lngKikiKb
            Case 130900, 140390 To 140399, 143400, 151000
                mintZetaHand = 1
                lblP.Visible = False
                txtZeta.Visible = True
            Case Else
                mintZetaHand = 0
                lblP.Visible = True
                txtZeta.Visible = False
        End Select
    End Sub

End Class
