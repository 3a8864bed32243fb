' Looks up two values for a duct type code and duct size from the tbl_duct master table and
' returns them through the ByRef arguments. Each listed code is passed through unchanged, while
' any other code is first mapped through SetCodeFiguretoCode2. The size is multiplied by 1000 to
' form the table's duct key. The shared gcmdMst command and gdbRDMst reader are used, so the
' reader must be closed before another caller reuses that command.
Option Strict Off
Option Explicit On

Partial Module basPqPrintSpline
    Public Sub GetDuctMas(ByVal strSyu As String, ByVal sngDsize As Single, ByRef sngP As Single, ByRef sngMas As Single)
        Dim strDuct As String = ""

        ' Outputs are reset first, so the caller gets 0 for any value not found: no matching row,
        ' or null or 999-only columns.
        strDuct = ""
        sngP = 0
        sngMas = 0

        Dim strTmpSyu As String = ""

        ' Every code listed in these cases is copied unchanged. Only an unlisted code falls to
        ' Case Else and is translated.
        Select Case strSyu
            Case "D0", "D1", "D2"
                strTmpSyu = strSyu
            Case "D3", "D4", "D5", "D6", "D7", "D8", _
                    "D9", "D10", "D11", "D12", "D13", "D14", "D15"
                strTmpSyu = strSyu
            Case "N0", "N1", "N2"
                strTmpSyu = strSyu
            Case "N3", "N4", "N5", "N6", "N7", "N8", _
                 "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                strTmpSyu = strSyu
            Case "H1"
                strTmpSyu = strSyu
            Case "F0", "F1", "F2", "F3", "F4", "F5", "F6", "F7", _
                 "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
                strTmpSyu = strSyu
            Case "S0", "S1"
                strTmpSyu = strSyu

            Case "X0" 'x( 5)  '給気ダクト
                strTmpSyu = strSyu
            Case "Y0" 'y( 6)  '排気ダクト
                strTmpSyu = strSyu
            Case "Z0" 'z( 7)
                strTmpSyu = strSyu
            Case "X1" 'x( 8)  '室内給気ダクト(自) 
                strTmpSyu = strSyu
            Case "H0", _
                 "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9", _
                 "H10", "H11", "H12", "H13", "H14", "H15"
                strTmpSyu = strSyu
            Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", _
                 "S10", "S11", "S12", "S13", "S14", "S15"
                strTmpSyu = strSyu

            Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", _
                 "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15"
                strTmpSyu = strSyu
            Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", _
                 "X10", "X11", "X12", "X13", "X14", "X15"
                strTmpSyu = strSyu
            Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", _
                 "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                strTmpSyu = strSyu
            Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", _
                 "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                strTmpSyu = strSyu

            Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", _
                 "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                strTmpSyu = strSyu

            Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", _
                 "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", _
                 "N47", "N48", "N49", "N50"
                strTmpSyu = strSyu

            Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", _
                 "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                strTmpSyu = strSyu
            Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", _
                 "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                strTmpSyu = strSyu
            Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", _
                 "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                strTmpSyu = strSyu
            Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", _
                 "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                strTmpSyu = strSyu
            Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", _
                 "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                strTmpSyu = strSyu
            Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", _
                 "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                strTmpSyu = strSyu
            Case "A0", "A1"
                strTmpSyu = strSyu
            Case Else
                Dim strSql As String = "DuctSyu_S"
                ' The "DuctSyu_S" mapping is tried first. An empty result triggers a second try
                ' against "DuctSyu", and the query then uses whatever that second call returns.
                strTmpSyu = SetCodeFiguretoCode2(strSql, strSyu)
                If strTmpSyu = "" Then
                    strSql = "DuctSyu"
                    strTmpSyu = SetCodeFiguretoCode2(strSql, strSyu)
                End If

        End Select
        ' A0 and A1 always use size 0.9, giving key 900, whatever size was passed in. Because
        ' sngDsize is ByVal, the caller's variable is unchanged.
        If strTmpSyu = "A0" Or strTmpSyu = "A1" Then
            sngDsize = 0.9!
        End If

        'デフォルトダクトサイズ選択
        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select * from tbl_duct WHERE Syu=? AND duct=? Order by Syu,duct"
        gcmdMst.Parameters.AddWithValue("@Syu", strTmpSyu)
        ' Worked example: a size of 0.25 gives a duct key of 250 for the WHERE clause.
        gcmdMst.Parameters.AddWithValue("@duct", sngDsize * 1000)
        gdbRDMst = gcmdMst.ExecuteReader
        Try
        ' With no rows, both outputs keep the 0 set above.
        If gdbRDMst.HasRows = False Then
        Else
            ' If several rows match, each pass overwrites the outputs, so the last row read
            ' supplies the values.
            Do While gdbRDMst.Read
                If IsDBNull(gdbRDMst("lambda")) = False Then
                    sngMas = gdbRDMst("lambda")
                End If
                ' A value of 999 counts as unusable, and the order of preference is zeta3, then
                ' zeta1, then zeta2. zeta1 and zeta2 are checked only when zeta3 is non-null and
                ' equals 999. A null zeta3 leaves sngP at 0.
                If IsDBNull(gdbRDMst("zeta3")) = False Then
                    '上限値と下限値のある場合、上限値を採用
                    If gdbRDMst("zeta3") <> 999 Then
                        sngP = gdbRDMst("zeta3")
                    ElseIf IsDBNull(gdbRDMst("zeta1")) = False AndAlso gdbRDMst("zeta1") <> 999 Then
                        sngP = gdbRDMst("zeta1")
                    ElseIf IsDBNull(gdbRDMst("zeta2")) = False AndAlso gdbRDMst("zeta2") <> 999 Then
                        sngP = gdbRDMst("zeta2")
                    End If
                End If
            Loop
        End If
        Finally
            ' The Finally block closes the shared reader even if a read throws, so gcmdMst can
            ' open a new reader later. ExecuteReader itself sits outside the Try.
            gdbRDMst.Close()
        End Try
        ' Parameters are cleared again so the next user of the shared command does not inherit
        ' @Syu and @duct.
        gcmdMst.Parameters.Clear()

    End Sub

End Module
