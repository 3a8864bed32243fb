' Loads the saved multi-branch duct and pipe settings for the selected room into this form.
' ReadDuctPipeData takes the room keys from the selection grid or the other-equipment grid on
' frmMain. It then queries tblDuctPipeMulti through the shared gcmd command and gdbRD reader, and
' fills the text boxes, the grille combos and the three per-segment duct codes. The module flags
' mintNoti_On and mintRevSw record the outcome: 0 when no matching record is applied, 1 once one
' is.
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic

Partial Public Class frmHinPQDuctMulti
    Inherits System.Windows.Forms.Form

    Public Sub ReadDuctPipeData()
        Const cstFuncName As String = "ReadDuctPipeData"

        Dim intCnt As Short
        Dim intCnt1 As Short
        Dim strHin As String
        Dim strSyu As String = ""
        Dim intKiki As Short
        Dim strMas As String

        ' mintRevSw starts at -1 and is set to 0 when no usable record is found or to 1 when one
        ' is applied.
        mintNoti_On = 0
        mintRevSw = -1

        ' With gintHinbanSw 0, RoomID and RoomIDSub come from columns 10 and 41 of the flexSelect
        ' row and KikiType is 0. With 1, RoomID comes from column 15 of flexOther, with sub-ID 0
        ' and KikiType 1. Any other value leaves all three keys at 0.
        Select Case gintHinbanSw
            Case 0
                intCnt = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 10))
                intCnt1 = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 41))
                intKiki = 0
            Case 1
                intCnt = CIntSafty(frmMain.flexOther(frmMain.flexOther.Row, 15))
                intCnt1 = 0
                intKiki = 1
        End Select
        ' The zeta boxes are emptied first, so values from a previous room do not survive when the
        ' hand-entry flags below are off.
        txtZeta.Text = ""
        txtZeta.Tag = ""
        txtZetaA1.Text = ""
        txtZetaA1.Tag = ""
        txtZetaA2.Text = ""
        txtZetaA2.Tag = ""

        ' The numeric Short keys are concatenated straight into the SQL text, e.g. RoomID=12 AND
        ' RoomIDSub = 3 AND KikiType=0.
        gcmd.CommandText = "SELECT * FROM tblDuctPipeMulti " & _
         "WHERE RoomID=" & intCnt & " AND RoomIDSub = " & intCnt1
        gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intKiki
        gdbRD = gcmd.ExecuteReader
        ' With no row, only the length, position and effective-Q fields are blanked; txtInput 0,
        ' 1, 4, 5, 8 and 9 keep their text.
        If gdbRD.HasRows = False Then
            txtInput(2).Text = ""
            txtInput(3).Text = ""
            txtInput(6).Text = ""
            txtInput(7).Text = ""
            txtInput(10).Text = ""
            txtInput(11).Text = ""
            txtInput(12).Text = ""
            lblQ1.Text = ""
            cmdQhi(mintMode).Tag = ""
            mintNoti_On = 0
            mintRevSw = 0
        Else
            ' Only the first row is applied, because the Exit While after the loading leaves the
            ' loop.
            While gdbRD.Read

                On Error GoTo ReadDuctPipeData_Err

                strHin = ""
                ' The stored Hinban must equal the product number shown on this form or on
                ' frmHinban, depending on L_W.Hz_chg. A mismatch is handled the same way as no
                ' record.
                If L_W.Hz_chg = 1 Then
                    strHin = lblHinban.Text
                Else
                    strHin = frmHinban.lblHinban(0).Text
                End If

                If Trim$(gdbRD("Hinban").ToString) <> Trim$(strHin) Then
                    txtInput(2).Text = ""
                    txtInput(3).Text = ""
                    txtInput(6).Text = ""
                    txtInput(7).Text = ""
                    txtInput(10).Text = ""
                    txtInput(11).Text = ""
                    txtInput(12).Text = ""
                    lblQ1.Text = ""
                    cmdQhi(mintMode).Tag = ""
                    mintNoti_On = 0
                    mintRevSw = 0
                Else
                    ' Zeta values are loaded only when the matching hand-entry flag is 1.
                    ' chkZetaHandMulti is called with each grille code just read, before
                    ' mintZetaHandA1 or A2 is tested.
                    If mintZetaHandB1 = 1 Then
                        txtZeta.Text = CSngSafty(gdbRD("zetaB1").ToString)
                        txtZeta.Tag = CSngSafty(gdbRD("zetaB1").ToString)
                    End If
                    cboGril_0.Text = gdbRD("HinbanA1").ToString
                    txtInput(0).Text = gdbRD("Mas_0").ToString
                    txtInput(1).Text = gdbRD("P1_0").ToString
                    txtInput(2).Text = gdbRD("Dlen_0").ToString
                    txtInput(3).Text = gdbRD("Dpos_0").ToString
                    chkZetaHandMulti(Trim$(cboGril_0.Text), 1)
                    If mintZetaHandA1 = 1 Then
                        txtZetaA1.Text = CSngSafty(gdbRD("zetaA1").ToString)
                        txtZetaA1.Tag = CSngSafty(gdbRD("zetaA1").ToString)
                    End If

                    mstrDuctSyu_0 = ""
                    ' Resume Next lets an unreadable DuctCode column leave the code empty. An
                    ' empty code then falls back to the Syu column converted by GetDuctCodeNon.
                    On Error Resume Next
                    mstrDuctSyu_0 = gdbRD("DuctCode_0").ToString
                    On Error GoTo ReadDuctPipeData_Err

                    If mstrDuctSyu_0 = "" Then
                        strSyu = gdbRD("Syu_0").ToString
                        mstrDuctSyu_0 = GetDuctCodeNon(strSyu)
                    End If

                    ' Y codes are remapped, e.g. a stored Y2 becomes X3 and Y1 becomes W0. Any
                    ' other code passes through unchanged.
                    Select Case mstrDuctSyu_0
                        Case "Y1"
                            mstrDuctSyu_0 = "W0"    '一般製品
                        Case "Y0"    '400mm以下
                            mstrDuctSyu_0 = "X2"
                        Case "Y2"    '400～700mm
                            mstrDuctSyu_0 = "X3"
                        Case "Y3"    '700mm超
                            mstrDuctSyu_0 = "X4"
                    End Select

                    cboGril_1.Text = gdbRD("HinbanA2").ToString
                    txtInput(4).Text = gdbRD("Mas_1").ToString
                    txtInput(5).Text = gdbRD("P1_1").ToString
                    txtInput(6).Text = gdbRD("Dlen_1").ToString
                    txtInput(7).Text = gdbRD("Dpos_1").ToString
                    chkZetaHandMulti(Trim$(cboGril_1.Text), 2)
                    If mintZetaHandA2 = 1 Then
                        txtZetaA2.Text = CSngSafty(gdbRD("zetaA2").ToString)
                        txtZetaA2.Tag = CSngSafty(gdbRD("zetaA2").ToString)
                    End If

                    mstrDuctSyu_1 = ""
                    On Error Resume Next
                    mstrDuctSyu_1 = gdbRD("DuctCode_1").ToString
                    On Error GoTo ReadDuctPipeData_Err

                    If mstrDuctSyu_1 = "" Then
                        strSyu = gdbRD("Syu_1").ToString
                        mstrDuctSyu_1 = GetDuctCodeNon(strSyu)
                    End If

                    Select Case mstrDuctSyu_1
                        Case "Y1"
                            mstrDuctSyu_1 = "W0"    '一般製品
                        Case "Y0"    '400mm以下
                            mstrDuctSyu_1 = "X2"
                        Case "Y2"    '400～700mm
                            mstrDuctSyu_1 = "X3"
                        Case "Y3"    '700mm超
                            mstrDuctSyu_1 = "X4"
                    End Select

                    ' Segment 2 has no grille combo or zeta, only mass, P1, length and position.
                    txtInput(8).Text = gdbRD("Mas_2").ToString
                    txtInput(9).Text = gdbRD("P1_2").ToString
                    txtInput(10).Text = gdbRD("Dlen_2").ToString
                    txtInput(11).Text = gdbRD("Dpos_2").ToString

                    mstrDuctSyu_2 = ""
                    On Error Resume Next
                    mstrDuctSyu_2 = gdbRD("DuctCode_2").ToString
                    On Error GoTo ReadDuctPipeData_Err

                    If mstrDuctSyu_2 = "" Then
                        strSyu = gdbRD("Syu_2").ToString
                        mstrDuctSyu_2 = GetDuctCodeNon(strSyu)
                    End If

                    Select Case mstrDuctSyu_2
                        Case "Y1"
                            mstrDuctSyu_2 = "W0"    '一般製品
                        Case "Y0"    '400mm以下
                            mstrDuctSyu_2 = "X2"
                        Case "Y2"    '400～700mm
                            mstrDuctSyu_2 = "X3"
                        Case "Y3"    '700mm超
                            mstrDuctSyu_2 = "X4"
                    End Select

                    ' EffectQ is shown with two decimals in both controls, e.g. 12.5 becomes
                    ' 12.50.
                    txtInput(12).Text = Format$(CSngSafty(gdbRD("EffectQ").ToString), "0.00")
                    lblQ1.Text = Format$(CSngSafty(gdbRD("EffectQ").ToString), "0.00")
                    ' A null LH stores -1 for the current mode; otherwise the stored value is
                    ' converted to Short.
                    If IsDBNull(gdbRD("LH")) = False Then
                        mintLH(mintMode) = CShort(gdbRD("LH").ToString)    '0:H 1:L
                    Else
                        mintLH(mintMode) = -1
                    End If

                    ' The count is read as text and converted implicitly on assignment.
                    mintGrilleCnt = gdbRD("GrilleCnt").ToString()    'グリル用途数
                    If chkNonUse.Visible = True Then
                        If mintGrilleCnt = 1 Then
                            ' Me.Tag holds "ChkNon" only while Checked is being set, and is
                            ' cleared straight after.
                            Me.Tag = "ChkNon"
                            chkNonUse.Checked = True
                            Me.Tag = ""
                        End If
                    End If

                    mintNoti_On = 1
                    mintRevSw = 1

                    txtRoom_0.Text = gdbRD("RoomName_0").ToString
                    txtRoom_1.Text = gdbRD("RoomName_1").ToString
                End If

                On Error GoTo 0
                Exit While
' This point is reached only through On Error. Error 5 and the other listed number resume at the
' next statement. Any other error goes to ErrMsg, and a True result also resumes.
ReadDuctPipeData_Err:
                If Err.Number = -2147417851 Then Resume Next
                If Err.Number = 5 Then Resume Next

                If ErrMsg(Err.Number, cstFuncName) = True Then Resume Next

                ' Without a resume, error trapping is switched off and control falls to End While,
                ' where Read is tried again for a further row.
                On Error GoTo 0
            End While
        End If

        ' The shared reader is closed whether or not a row was found.
        gdbRD.Close()
    End Sub

End Class
