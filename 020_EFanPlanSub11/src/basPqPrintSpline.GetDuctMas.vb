' Looks up a duct record by type code and size, and returns two of its values through ByRef
' arguments. GetDuctMas first settles which code to query: listed codes pass straight through, and
' any other code is translated with SetCodeFiguretoCode2. It then queries tbl_duct with the shared
' command gcmdMst and reads the first matching row through the shared reader gdbRDMst. It closes
' that reader before returning.
Imports System.Math

Module basPqPrintSpline
    ''' <summary>
    ''' sngP and sngMas are outputs. sngDsize is passed ByVal, so changing it below does not reach
    ''' the caller.
    ''' </summary>
    Public Sub GetDuctMas(ByVal strSyu As String, ByVal sngDsize As Single, ByRef sngP As Single, ByRef sngMas As Single)

        Dim strMat, strZai As String

        strMat = ""
        strZai = ""
        ' Both outputs start at zero, which is what the caller gets when no row matches or the
        ' columns are null.
        sngP = 0
        sngMas = 0

        Dim strSyu2 As String = ""


        ''特殊ダクト（ダクト選定で登録したものをそのまま読み込む)
        Select Case strSyu
            ' Every code listed in these cases is used unchanged as the query key. How the cases
            ' are grouped has no effect on the result.
            Case "D0", "D1", "D2"
                strSyu2 = strSyu
            Case "D3"
                strSyu2 = strSyu
            Case "D4"
                strSyu2 = strSyu
            Case "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15"
                strSyu2 = strSyu
            Case "N0"
                strSyu2 = strSyu
            Case "N1"
                strSyu2 = strSyu
            Case "N2"
                strSyu2 = strSyu
            Case "N3"
                strSyu2 = strSyu
            Case "N4"
                strSyu2 = strSyu
            Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                strSyu2 = strSyu
            Case "H1"
                strSyu2 = strSyu
            Case "F0", "F1"
                strSyu2 = strSyu
            Case "F2"
                strSyu2 = strSyu
            Case "F3"
                strSyu2 = strSyu
            Case "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
                strSyu2 = strSyu
            Case "S0", "S1"
                strSyu2 = strSyu
            Case "X0"
                strSyu2 = strSyu
            Case "Y0"
                strSyu2 = strSyu
            Case "Z0"
                strSyu2 = strSyu
            Case "X1"
                strSyu2 = strSyu
            Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9", "H10", "H11", "H12", "H13", "H14", "H15"
                strSyu2 = strSyu
            Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
                strSyu2 = strSyu
            Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15"
                strSyu2 = strSyu
            Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15"
                strSyu2 = strSyu
            Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                strSyu2 = strSyu


                '基本ダクト
            Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                strSyu2 = strSyu
            Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                strSyu2 = strSyu
            Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                strSyu2 = strSyu
            Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                strSyu2 = strSyu
            Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                strSyu2 = strSyu
            Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                strSyu2 = strSyu
            Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                strSyu2 = strSyu
            Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                strSyu2 = strSyu
            Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                strSyu2 = strSyu
            Case "A0", "A1"
                strSyu2 = strSyu

            ' Any other code is translated, trying "DuctSyu_S" first and falling back to "DuctSyu"
            ' only when that returns an empty string. If both return empty, the query runs with
            ' Syu=''.
            Case Else
                strSyu2 = SetCodeFiguretoCode2("DuctSyu_S", strSyu)
                If strSyu2 = "" Then
                    strSyu2 = SetCodeFiguretoCode2("DuctSyu", strSyu)
                End If
        End Select

        ' A0 and A1 ignore the passed size and are always looked up at 0.9, which is then scaled
        ' by 1000 like any other size.
        If strSyu2 = "A0" Or strSyu2 = "A1" Then
            sngDsize = 0.9
        End If

        ' The size is multiplied by 1000 and concatenated as text, so 0.25 becomes duct=250.
        ' Quotes in the code are doubled so the code string stays inside the SQL literal.
        gcmdMst.CommandText = "select * from tbl_duct WHERE Syu='" & Replace(strSyu2, "'", "''") & "' AND duct=" & sngDsize * 1000 & " Order by Syu,duct"
        gdbRDMst = gcmdMst.ExecuteReader
        ' With no rows, both outputs keep their zero values.
        If gdbRDMst.HasRows = False Then
        Else
            With gdbRDMst
                Do While .Read
                    ' Only a non-null value is copied, so a null lambda leaves sngMas at 0.
                    If IsDBNull(gdbRDMst.Item("lambda")) = False Then
                        sngMas = gdbRDMst.Item("lambda")
                    End If
                    ' 999 marks an unusable zeta value. zeta3 is preferred, then zeta1, then
                    ' zeta2, and each is taken only if it is non-null and not 999. This fallback
                    ' is reached only when zeta3 itself is non-null. If all three are 999, sngP
                    ' stays 0.
                    If IsDBNull(gdbRDMst.Item("zeta3")) = False Then
                        If gdbRDMst.Item("zeta3") <> 999 Then
                            sngP = gdbRDMst.Item("zeta3")
                        ElseIf IsDBNull(gdbRDMst.Item("zeta1")) = False AndAlso gdbRDMst.Item("zeta1") <> 999 Then
                            sngP = gdbRDMst.Item("zeta1")
                        ElseIf IsDBNull(gdbRDMst.Item("zeta2")) = False AndAlso gdbRDMst.Item("zeta2") <> 999 Then
                            sngP = gdbRDMst.Item("zeta2")
                        End If
                    End If
                    ' Only the first row is used, so any further rows with the same Syu and duct
                    ' are ignored.
                    Exit Do
                Loop
            End With
        End If
        ' Closing the shared reader frees gcmdMst to run its next query. This runs on both the
        ' empty and the non-empty path.
        gdbRDMst.Close()

    End Sub
End Module
