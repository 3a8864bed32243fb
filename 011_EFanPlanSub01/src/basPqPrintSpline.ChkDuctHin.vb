' Checks whether a duct type code has a part number at a given diameter for the current plan
' group, and builds a two-line message for the user when it does not. The group's DuctFlg column
' name is read first from tblHinGroupName_ACHRate, through the PES connection for plan group 1 or
' the SP connection for any other group. That name then goes into the tblDuctHin query, together
' with the type code and the diameter. When the query yields no part number, the display name
' comes from SetCodeFiguretoName, is cut before "(現地手配品)", and is placed in strMsg, which alone
' decides the Boolean result. The shared command and reader objects are used one after the other,
' and the first reader is closed before the second is opened.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basPqPrintSpline

''' <summary>
''' Returns False and fills strMsg when the duct type has no part number at the given diameter for
''' the current plan group. Otherwise it returns True, and that includes codes it never looks up.
''' </summary>
Public Function chkDuctHin(ByVal strSyu As String, ByVal sngDsize As Single, ByRef strMsg As String) As Boolean
    Dim strHinban As String
    Dim buf() As String
    Dim ArrHin As String
    Dim SplitCount As Short
    Dim strDuctHinName As String
    Dim NFlg As Short
    Dim ReadFlg As Boolean
    Dim DimCount As Short
    Dim DuctFlg As String
    Dim ColName As String

    strHinban = ""
    NFlg = 0
    ArrHin = ""
    DimCount = 0
    DuctFlg = ""
    ReadFlg = False

    'ダクトフラグ 取得
    If L_W.PlanGroupNo = 1 Then
        ' Plan group 1 is served by the PES database. Every other group number, including 0 or
        ' negative values, goes to the SP database.
        gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
    Else
        gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
    End If

    ' Only the first row by RecNo is used. If the group has no rows, DuctFlg stays empty.
    gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate  WHERE GroupNo=" & CStr(L_W.PlanGroupNo) & " ORDER BY RecNo"
    ' The group number is written into the SQL with CStr, so the query filters on a single group.
    gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
    If gdbRDMstHinAuto.HasRows = False Then
    Else
        Do While gdbRDMstHinAuto.Read
            ' DuctFlg holds a column name in tblDuctHin. A part counts only where that column
            ' equals 1.
            DuctFlg = gdbRDMstHinAuto.Item("DuctFlg").ToString
            Exit Do
        Loop
    End If
    ' The reader is closed here, before the part lookup opens its own reader.
    gdbRDMstHinAuto.Close()

    ' strMsg is cleared on entry, so a message left by an earlier call never carries over into
    ' this call's result.
    strMsg = ""
    NFlg = 0

    '対象ファンか?
    Select Case strSyu
        ' NFlg = 1 marks codes that get a part lookup. The W, X and Z families set 0. Codes not
        ' listed at all, such as "X0", "X1", "Z0" or "D31", also leave NFlg at 0. Both kinds skip
        ' the query and return True with an empty strMsg.
        Case "D0", "D1", "D2"
            NFlg = 1
        Case "D3"
            NFlg = 1
        Case "D4"
            NFlg = 1
        Case "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15"
            NFlg = 1
        Case "N0", "N1", "N2"
            NFlg = 1
        Case "N3"
            NFlg = 1
        Case "N4"
            NFlg = 1
        Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
            NFlg = 1
        Case "H1"
            NFlg = 1
        Case "F0", "F1"
            NFlg = 1
        Case "F2"
            NFlg = 1
        Case "F3"
            NFlg = 1
        Case "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
            NFlg = 1
        Case "S0", "S1"
            NFlg = 1
        Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9", "H10", "H11", "H12", "H13", "H14", "H15"
            NFlg = 1
        Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
            NFlg = 1
        Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15"
            NFlg = 0
        Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15"
            NFlg = 0
        Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
            NFlg = 0
        Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
            NFlg = 1
        Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30"
            NFlg = 1
        Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
            NFlg = 1
        Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29", "H30"
            NFlg = 1
        Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
            NFlg = 1
        Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
            NFlg = 1
        Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
            NFlg = 0
        Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
            NFlg = 0
        Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
            NFlg = 0
    End Select

    ' Only codes marked above reach tblDuctHin. strHinban is reset here so that a query with no
    ' rows leaves it empty, and that empty value is what triggers the message.
    If NFlg = 1 Then
        strHinban = ""

        'Mstファイル 検索
        gcmdMst.CommandText = "select * from tblDuctHin WHERE Syu='" & strSyu & "' AND Code=" & CStr(sngDsize) & " AND " & DuctFlg & "=1 Order by Syu,Code"
        gdbRDMst = gcmdMst.ExecuteReader
        ' Only the first matching row's Hinban is read. A row with an empty Hinban is treated the
        ' same as no row.
        Do While gdbRDMst.Read
            ' ToString turns a DBNull Hinban into an empty string, so a row with a null part
            ' number also counts as missing.
            strHinban = gdbRDMst.Item("Hinban").ToString
            Exit Do
        Loop
        ' The reader is closed whether or not a row was read, before any name lookup below.
        gdbRDMst.Close()

        If strHinban = "" Then
            Select Case strSyu
                Case "D0"
                    strDuctHinName = "断熱ﾁｭｰﾌﾞ(FY)"
                Case "D1"
                    strDuctHinName = "断熱ﾁｭｰﾌﾞ(VB)"
                Case "D2"
                    strDuctHinName = "抗菌・消臭断熱チューブ(VB)"
                Case "D3"
                    strDuctHinName = "換気保湿(AD)"
                Case "D4"
                    strDuctHinName = "気調QQ(AD)"
                Case "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "N0"
                    strDuctHinName = "不燃ﾁｭｰﾌﾞ(FY)"
                Case "N1"
                    strDuctHinName = "不燃ﾁｭｰﾌﾞ(VB)"
                Case "N2"
                    strDuctHinName = "不燃チューブ・径小タイプ(VB)"
                Case "N3"
                    strDuctHinName = "消音断熱(AD)"
                Case "N4"
                    strDuctHinName = "高断熱耐湿(AD)"
                Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "H1"
                    strDuctHinName = "高断熱ﾁｭｰﾌﾞ(VB)"
                Case "F0"
                    strDuctHinName = "ﾌﾚｷﾁｭｰﾌﾞ(FY)"
                Case "F1"
                    strDuctHinName = "ﾌﾚｷﾁｭｰﾌﾞ(VB)"
                Case "F2"
                    strDuctHinName = "非断熱換気(AD)"
                Case "F3"
                    strDuctHinName = "アルミラミネート(AD)"
                Case "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "S0"
                    strDuctHinName = "消音ﾀﾞｸﾄ(FY)"
                Case "S1"
                    strDuctHinName = "消音ﾀﾞｸﾄ(VB)"
                Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9", "H10", "H11", "H12", "H13", "H14", "H15"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
                Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                    ColName = "DuctSyu"
                    strDuctHinName = SetCodeFiguretoName(ColName, strSyu)
            End Select

            'チューブ品番なし（VBタイプ製作不可）
            ColName = "DuctSyu"
            ' The name shown in the message comes from this call, which passes the column name
            ' "DuctSyu" and the raw type code.
            strDuctHinName = SetCodeFiguretoName(ColName, strSyu)

            '"(現地手配品)"を除去
            buf = {}
            ' Keeps only the text before "(現地手配品)" so that marker does not show in the message.
            ' For example, "name(現地手配品)" becomes "name".
            SplitCount = SplitStringByDelimiter(strDuctHinName, buf, "(現地手配品)")
            strDuctHinName = buf(0)

            ' For sngDsize = 100 the first line reads "φ100 の <name> はありません。". A second line asks
            ' the user to change the duct type.
            strMsg = "φ" & CStr(sngDsize) & " の " & strDuctHinName & " はありません。" & vbCrLf & "ダクトの種類を変更してください。"
        End If
    End If

    ' The result depends only on whether a message was built. The lookup for a checked type that
    ' finds a part leaves strMsg empty, so it returns True.
    If strMsg <> "" Then
        ' False can only come from the path where the code was checked and the lookup returned no
        ' part number, because that is the only place strMsg is filled.
        chkDuctHin = False
    Else
        chkDuctHin = True
    End If
End Function

End Module
