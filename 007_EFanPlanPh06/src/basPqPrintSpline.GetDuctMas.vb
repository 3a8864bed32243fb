' Looks up a duct's friction loss value and equivalent roughness in the tbl_duct master table from
' a shape code and a size. The shape code is used unchanged when it is one of the listed codes.
' Any other code is first translated through SetCodeFiguretoCode2. The size is scaled by 1000, and
' the query runs on the shared gcmdMst command and gdbRDMst reader. Results return through the
' ByRef parameters. The reader is closed on both the match and no-match paths so the shared
' command can run again later.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Module basPqPrintSpline

    '------------------------------------------------------------------------------------
    'ダクト摩擦損失圧力及び相当粗さの取得　2018/03/02
    '------------------------------------------------------------------------------------
    '   　<    入力    >  strSyu     :形状種類
    '                    sngDsize   :直径或いは幅
    '   　<    出力    >  sngP       :局部摩擦損失圧力
    '                   :sngMas      :相当粗さ
    '   ***定数宣言****************************************************************************
    Public Sub GetDuctMas(ByVal strSyu As String, ByVal sngDsize As Single, _
                             ByRef sngP As Single, ByRef sngMas As Single)
        Dim sSyu As String
        Dim strSyunow As String             'カレントレコード
        Dim strWhere As String
        Dim strSyuBefore As String = ""

        strSyunow = ""
        ' Outputs are reset first so the caller gets 0 for both when no row matches or the columns
        ' are null.
        sngP = 0
        sngMas = 0
        sSyu = ""

        ' Each explicitly listed code is taken as the table key unchanged. All these Case branches
        ' do the same assignment.
        Select Case strSyu
            Case "D0", "D1", "D2"
                sSyu = strSyu
            Case "D3"
                sSyu = strSyu
            Case "D4"
                sSyu = strSyu
            Case "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15"
                sSyu = strSyu
            Case "N0"
                sSyu = strSyu
            Case "N1"
                sSyu = strSyu
            Case "N2"
                sSyu = strSyu
            Case "N3"
                sSyu = strSyu
            Case "N4"
                sSyu = strSyu
            Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                sSyu = strSyu
            Case "H1"
                sSyu = strSyu
            Case "F0", "F1"
                sSyu = strSyu
            Case "F2"
                sSyu = strSyu
            Case "F3"
                sSyu = strSyu
            Case "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
                sSyu = strSyu
            Case "S0", "S1"
                sSyu = strSyu
            Case "X0"
                sSyu = strSyu
            Case "Y0"
                sSyu = strSyu
            Case "Z0"
                sSyu = strSyu
            Case "X1"
                sSyu = strSyu
            Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9", "H10", "H11", "H12", "H13", "H14", "H15"
                sSyu = strSyu
            Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
                sSyu = strSyu
            Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15"
                sSyu = strSyu
            Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15"
                sSyu = strSyu
            Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                sSyu = strSyu
            Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                sSyu = strSyu
            Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                sSyu = strSyu
            Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                sSyu = strSyu
            Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                sSyu = strSyu
            Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                sSyu = strSyu
            Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                sSyu = strSyu
            Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                sSyu = strSyu
            Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                sSyu = strSyu
            Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                sSyu = strSyu
            Case "A0", "A1"
                sSyu = strSyu
            ' Any other value is translated to a code. The DuctSyu_S lookup is tried first, and
            ' DuctSyu is tried only when the first returns an empty string. Whatever the second
            ' lookup returns becomes the key.
            Case Else
                strWhere = "DuctSyu_S"
                sSyu = SetCodeFiguretoCode2(strWhere, strSyu)     '形状のコードを取得
                If sSyu = "" Then
                    strWhere = "DuctSyu"
                    sSyu = SetCodeFiguretoCode2(strWhere, strSyu)     '形状のコードを取得
                End If
        End Select

        ' A0 and A1 ignore the passed size and always look up 0.9. Because sngDsize is ByVal, the
        ' caller's variable is not changed.
        If sSyu = "A0" Or sSyu = "A1" Then
            sngDsize = 0.9
        End If

        ' The size is multiplied by 1000 to match the duct column, so 0.25 queries duct=250.
        ' Single quotes in the code are doubled so they cannot end the SQL literal. The product is
        ' concatenated as text, so it must equal the stored duct value exactly to match.
        gcmdMst.CommandText = "select * from tbl_duct WHERE Syu='" & Replace(sSyu, "'", "''") & "' AND duct=" & sngDsize * 1000 & " Order by Syu,duct"
        gdbRDMst = gcmdMst.ExecuteReader
        ' With no rows, control jumps straight to closing the reader, and both outputs stay 0.
        If gdbRDMst.HasRows = False Then GoTo sonota
        ' Every matching row overwrites the outputs, so with several rows the last row read
        ' supplies the values.
        Do While gdbRDMst.Read
            If IsDBNull(gdbRDMst("lambda")) = False Then sngMas = gdbRDMst("lambda")
            ' A zeta value of 999 is skipped, and the fallback order is zeta3, then zeta1, then
            ' zeta2. For example, zeta3=999, zeta1=999 and zeta2=0.02 give sngP=0.02. If zeta3 is
            ' null, neither fallback is read and sngP keeps its earlier value.
            If IsDBNull(gdbRDMst("zeta3")) = False Then
                If gdbRDMst("zeta3") <> 999 Then
                    sngP = gdbRDMst("zeta3")
                Else
                    If IsDBNull(gdbRDMst("zeta1")) = False AndAlso gdbRDMst("zeta1") <> 999 Then
                        sngP = gdbRDMst("zeta1")
                    Else
                        If IsDBNull(gdbRDMst("zeta2")) = False AndAlso gdbRDMst("zeta2") <> 999 Then
                            sngP = gdbRDMst("zeta2")
                        End If
                    End If
                End If
            End If
        Loop
sonota:
        ' The shared reader must be closed before gcmdMst can execute another reader.
        gdbRDMst.Close()
    End Sub


End Module
