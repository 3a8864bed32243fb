Option Strict Off
Option Explicit On

Module basConPointSet

    ''' <summary>
    ''' サブ画面を前回の位置に出す。intMode 0 は情報画面の位置（L_W.InfoLeft/InfoTop）、1 はエリア画面の位置
    ''' （L_W.InfoAreaLeft/InfoAreaTop）。各画面が閉じるときに L_W へ書いた位置。
    ''' </summary>
    Public Sub SetSubWindowPos(ByVal frm As System.Windows.Forms.Form, ByVal intMode As Short)
        If intMode = 1 Then
            frm.Location = New System.Drawing.Point(L_W.InfoAreaLeft, L_W.InfoAreaTop)
        Else
            frm.Location = New System.Drawing.Point(L_W.InfoLeft, L_W.InfoTop)
        End If
    End Sub

    ' Adds one connection point (face L/R/U/D/C, kind, size) after those already set and counts its face.
    Private Sub AddConPoint(ByRef intCnt As Short, ByRef ConPointWork() As basZumen.POINTPROP, ByVal strFace As String, ByVal strSyu As String, ByVal intDsize As Short, _
                            ByRef intFaceCnt_R As Short, ByRef intFaceCnt_L As Short, ByRef intFaceCnt_D As Short, ByRef intFaceCnt_U As Short)
        If intCnt > UBound(ConPointWork) Then Exit Sub
        ConPointWork(intCnt).Face = strFace
        ConPointWork(intCnt).Syu = strSyu
        ConPointWork(intCnt).Dsize = intDsize
        ConPointWork(intCnt).DsizeW = 0
        ConPointWork(intCnt).DsizeH = 0
        Select Case strFace
            Case "R" : intFaceCnt_R = intFaceCnt_R + 1
            Case "L" : intFaceCnt_L = intFaceCnt_L + 1
            Case "D" : intFaceCnt_D = intFaceCnt_D + 1
            Case "U" : intFaceCnt_U = intFaceCnt_U + 1
        End Select
        intCnt = intCnt + 1
    End Sub

    ' Empties the connection points and face counts before they are set again.
    Private Sub ClearConPoints(ByRef ConPointWork() As basZumen.POINTPROP, ByRef intFaceCnt_R As Short, ByRef intFaceCnt_L As Short, ByRef intFaceCnt_D As Short, ByRef intFaceCnt_U As Short)
        Dim i As Short
        For i = 0 To UBound(ConPointWork)
            ConPointWork(i).Face = ""
            ConPointWork(i).Syu = ""
            ConPointWork(i).Dsize = 0
            ConPointWork(i).DsizeW = 0
            ConPointWork(i).DsizeH = 0
        Next i
        intFaceCnt_R = 0
        intFaceCnt_L = 0
        intFaceCnt_D = 0
        intFaceCnt_U = 0
    End Sub

    ''' <summary>
    ''' Connection points of a unit from tbl_Hontai (its main part number): RA ports on the left
    ''' (RA_Max of them, at least one, size RA1_SizeP), SA ports on the right, OA on top and EA at the
    ''' bottom, each only when the master gives it a size. The body sizes (SizeD, SizeW, bath sizes)
    ''' come back in the size arguments. An unknown part number leaves no points.
    ''' </summary>
    Public Sub ConPointSet(ByVal intMode As Short, ByVal strHinban As String, ByRef intSizeD As Integer, ByRef intSizeW As Integer, _
                           ByRef intBathSizeD As Integer, ByRef intBathSizeW As Integer, ByRef intTen_BM As Integer, ByRef intTen_Interval As Integer, ByRef intTen_Size As Integer, _
                           ByRef intFaceCnt_R As Short, ByRef intFaceCnt_L As Short, ByRef intFaceCnt_D As Short, ByRef intFaceCnt_U As Short, ByRef intFaceCnt_C As Short, _
                           ByRef ConPointWork() As basZumen.POINTPROP, ByRef objZukei As Zukei)
        Dim intCnt As Short = 0
        Dim i As Short
        Dim intSize As Short

        Call ClearConPoints(ConPointWork, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
        intFaceCnt_C = 0
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN", IIf(GetMainPN(Trim(strHinban)) = "", Trim(strHinban), GetMainPN(Trim(strHinban))))
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.Read() Then
            intSizeD = CIntSafty(gdbRDMst("SizeD").ToString)
            intSizeW = CIntSafty(gdbRDMst("SizeW").ToString)
            intBathSizeD = CIntSafty(gdbRDMst("Bath_SizeD").ToString)
            intBathSizeW = CIntSafty(gdbRDMst("Bath_SizeW").ToString)
            intSize = CIntSafty(gdbRDMst("RA1_SizeP").ToString)
            If intSize > 0 Then
                For i = 1 To Math.Max(CIntSafty(gdbRDMst("RA_Max").ToString), 1)
                    AddConPoint(intCnt, ConPointWork, "L", "RA", intSize, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
                Next i
            End If
            intSize = CIntSafty(gdbRDMst("SA1_SizeP").ToString)
            If intSize > 0 Then
                For i = 1 To Math.Max(CIntSafty(gdbRDMst("SA_Max").ToString), 1)
                    AddConPoint(intCnt, ConPointWork, "R", "SA", intSize, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
                Next i
            End If
            intSize = CIntSafty(gdbRDMst("OA1_SizeP").ToString)
            If intSize > 0 Then AddConPoint(intCnt, ConPointWork, "U", "OA", intSize, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
            intSize = CIntSafty(gdbRDMst("EA1_SizeP").ToString)
            If intSize > 0 Then AddConPoint(intCnt, ConPointWork, "D", "EA", intSize, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Connection points of an S-box / chamber from tbl_chamber (PN_chamber): the main port on the
    ''' left and the branch ports on the right, all of the chamber's duct size; msngDiamSum gets the
    ''' size of the main port.
    ''' </summary>
    Public Sub ConPointSetSBox(ByVal intMode As Short, ByVal strHinban As String, ByRef intSizeD As Integer, ByRef intSizeW As Integer, _
                               ByRef intSLI As Integer, ByRef intRotation As Integer, ByRef sngDiamSum As Single, _
                               ByRef intFaceCnt_R As Short, ByRef intFaceCnt_L As Short, ByRef intFaceCnt_D As Short, ByRef intFaceCnt_U As Short, _
                               ByRef ConPointWork() As basZumen.POINTPROP, ByRef objZukei As Zukei)
        Dim intCnt As Short = 0
        Dim intSize As Short

        Call ClearConPoints(ConPointWork, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
        gcmdMst.CommandText = "select * from tbl_chamber WHERE PN_chamber=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@PN_chamber", Trim(strHinban))
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.Read() Then
            intSize = CIntSafty(gdbRDMst("duct").ToString)
            AddConPoint(intCnt, ConPointWork, "L", "", intSize, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
            AddConPoint(intCnt, ConPointWork, "R", "", intSize, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
            AddConPoint(intCnt, ConPointWork, "R", "", intSize, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
            sngDiamSum = intSize
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Connection point and sizes of a kitchen hood from tbl_grille_KITCHEN: blocks A, B, C (width,
    ''' length), grease-filter loss and ζ; one exhaust port, on face L (the only face DrawSymbolAirKitchen places points on).
    ''' </summary>
    Public Sub ConPointSetKitchen(ByVal intMode As Short, ByVal strHinban As String, ByRef intLength As Integer, ByRef intWidth As Integer, _
                                  ByRef intSizeD_A As Integer, ByRef intSizeW_A As Integer, ByRef intSizeD_B As Integer, ByRef intSizeW_B As Integer, _
                                  ByRef intSizeD_C As Integer, ByRef intSizeW_C As Integer, ByRef intGFPa As Object, ByRef sngZeta As Object, _
                                  ByRef intFaceCnt_R As Short, ByRef intFaceCnt_L As Short, ByRef intFaceCnt_D As Short, ByRef intFaceCnt_U As Short, _
                                  ByRef ConPointWork() As basZumen.POINTPROP, ByRef objZukei As Zukei)
        Dim intCnt As Short = 0

        Call ClearConPoints(ConPointWork, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
        gcmdMst.CommandText = "select * from tbl_grille_KITCHEN WHERE Hinban=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.Read() Then
            intSizeW_A = CIntSafty(gdbRDMst("width_A").ToString)
            intSizeD_A = CIntSafty(gdbRDMst("length_A").ToString)
            intSizeW_B = CIntSafty(gdbRDMst("width_B").ToString)
            intSizeD_B = CIntSafty(gdbRDMst("length_B").ToString)
            intSizeW_C = CIntSafty(gdbRDMst("width_C").ToString)
            intSizeD_C = CIntSafty(gdbRDMst("length_C").ToString)
            intWidth = intSizeW_A + intSizeW_B + intSizeW_C
            intLength = Math.Max(intSizeD_A, Math.Max(intSizeD_B, intSizeD_C))
            intGFPa = CSngSafty(gdbRDMst("GF_Pa").ToString)
            sngZeta = CSngSafty(gdbRDMst("zetaRA").ToString)
            AddConPoint(intCnt, ConPointWork, "L", "RA", 0, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Sizes and connection points of a VHS/HS box from tbl_grille_VHS: length, width, f and ζ
    ''' (exhaust); one port on the left and one on the right.
    ''' </summary>
    Public Sub ConPointSetVHS(ByVal intMode As Short, ByVal strHinban As String, ByRef intLength As Object, ByRef intWidth As Object, _
                              ByRef intF As Object, ByRef sngZeta As Object, _
                              ByRef intFaceCnt_R As Short, ByRef intFaceCnt_L As Short, ByRef intFaceCnt_D As Short, ByRef intFaceCnt_U As Short, _
                              ByRef ConPointWork() As basZumen.POINTPROP, ByRef objZukei As Zukei)
        Dim intCnt As Short = 0

        Call ClearConPoints(ConPointWork, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
        gcmdMst.CommandText = "select * from tbl_grille_VHS WHERE Hinban=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.Read() Then
            intLength = CIntSafty(gdbRDMst("length").ToString)
            intWidth = CIntSafty(gdbRDMst("width").ToString)
            intF = CIntSafty(gdbRDMst("f").ToString)
            sngZeta = CSngSafty(gdbRDMst("zetaRA").ToString)
            AddConPoint(intCnt, ConPointWork, "L", "", 0, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
            AddConPoint(intCnt, ConPointWork, "R", "", 0, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Kitchen hood drawn with the sizes typed in the dialog: the shape takes width W and depth D (the
    ''' sum of the blocks) and keeps its one exhaust port (face L).
    ''' </summary>
    Public Sub SetKitchenSizeforZukei(ByRef W As Integer, ByRef D As Integer, ByVal intSizeD_A As Integer, ByVal intSizeW_A As Integer, _
                                      ByVal intSizeD_B As Integer, ByVal intSizeW_B As Integer, ByVal intSizeD_C As Integer, ByVal intSizeW_C As Integer, _
                                      ByVal intLength_B As Integer, ByVal intLength_C As Integer, _
                                      ByRef intFaceCnt_R As Short, ByRef intFaceCnt_L As Short, ByRef intFaceCnt_D As Short, ByRef intFaceCnt_U As Short, _
                                      ByRef ConPointWork() As basZumen.POINTPROP, ByRef objZukei As Zukei)
        Dim intCnt As Short = 0
        W = intSizeW_A + intSizeW_B + intSizeW_C
        D = Math.Max(intSizeD_A, Math.Max(intSizeD_B + intLength_B, intSizeD_C + intLength_C))
        Call ClearConPoints(ConPointWork, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
        AddConPoint(intCnt, ConPointWork, "L", "RA", 0, intFaceCnt_R, intFaceCnt_L, intFaceCnt_D, intFaceCnt_U)
    End Sub

End Module
