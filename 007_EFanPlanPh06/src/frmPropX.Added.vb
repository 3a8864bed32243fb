Option Strict Off
Option Explicit On

Partial Public Class frmPropX

    ' Outline of the box (length × width) in the preview.
    Private Sub DispImage(ByVal intSW As Short)
        DrawBoxPreview(picZukei, mintLength, mintWidth)
    End Sub

    Private Sub Room_Set()
        SetRoomCombo(cboRoom, lstRoomIDNew, MintKobetu, mintAreaNo, cboFloor.Text)
    End Sub

    ' Where the box may go (tbl_grille_VHS youto_Tenjo / youto_Kabe); 3 = placement to choose, 0 = unknown part.
    Private Function getShape(ByVal strHinban As String, ByRef intTenjo As Short, ByRef intYuka As Short, ByRef intKabe As Short) As Short
        getShape = 0
        intTenjo = 0
        intYuka = 0
        intKabe = 0
        gcmdMst.CommandText = "select * from tbl_grille_VHS WHERE Hinban=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", strHinban)
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.Read() Then
            intTenjo = CIntSafty(gdbRDMst("youto_Tenjo").ToString)
            intKabe = CIntSafty(gdbRDMst("youto_Kabe").ToString)
            getShape = 3
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function

    ' ζ of the box for the side (0 exhaust, else supply) from tbl_grille_VHS.
    Private Function GetZeta(ByVal strHinban As String, ByVal intSA As Short) As Single
        GetZeta = 0
        gcmdMst.CommandText = "select * from tbl_grille_VHS WHERE Hinban=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", strHinban)
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.Read() Then GetZeta = CSngSafty(gdbRDMst(IIf(intSA = 0, "zetaRA", "zetaSA")).ToString)
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function

End Class
