' Checks whether a duct type code (strSyu) at a given diameter (sngDsize) has a product number for
' the current plan group, to drive a pull-down choice. It first reads the main form's two parallel
' lists to get the flag column name for L_W.PlanGroupNo, then classifies the code as checked or
' unchecked. For checked codes it queries tblDuctHin through the shared command and reader and, if
' no Hinban comes back, builds a Japanese message naming the duct type. The return value and
' strMsg move together: True with an empty message, or False with the message set.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.IO.Directory
Imports System.IO.File
Partial Module basPqPrintSpline
    '''<summary>
    '''ダクト工程がその号機で使えるかどうかのチェック（プルダウン用）
    '''</summary>
    Public Function chkDuctHin(ByVal strSyu As String, ByVal sngDsize As Single, ByRef strMsg As String) As Boolean
        ' Set from strMsg at the end, so the message alone decides the result.
        Dim rtn As Boolean

        Dim strHin As String
        Dim sHinKanri As Short
        Dim strCol As String
        Dim i As Short
        Dim strHinCol As String
        Dim strDuctSyu As String

        strHin = ""
        sHinKanri = 0
        strHinCol = ""
        i = 0
        strCol = ""
        rtn = False

        Dim sCnt As Short
        Dim sQuot As String
        Dim sSplit() As String

        With frmMain
            ' lstSiyou and lstDuctFlg are read in parallel by index: the entry whose integer value
            ' equals L_W.PlanGroupNo picks the lstDuctFlg item at the same position. That item is
            ' used as a column name in the query below.
            For i = 0 To .lstSiyou.Items.Count - 1
                If CIntSafty(.lstSiyou.Items.Item(i)) = L_W.PlanGroupNo Then
                    strCol = CStr(.lstDuctFlg.Items(i))
                    Exit For
                End If
            Next
        End With

        ' Cleared here so a previous caller's message never leaks into this call's True/False
        ' decision.
        strMsg = ""
        sHinKanri = 0
        ' Only this flag decides whether the database is consulted. Codes in the D, N, F, S and H
        ' families set 1. W, X and Z codes set 0, as does any code not listed, which skips the
        ' check and returns True. For example, "D3" is checked while "W5" is not.
        Select Case strSyu
            'D系
            Case "D0", "D1", "D2"
                sHinKanri = 1
            Case "D3"
                sHinKanri = 1
            Case "D4"
                sHinKanri = 1
            Case "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15"
                sHinKanri = 1
                'N系
            Case "N0", "N1", "N2"
                sHinKanri = 1
            Case "N3"
                sHinKanri = 1
            Case "N4"
                sHinKanri = 1
            Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                sHinKanri = 1
            Case "H1"
                sHinKanri = 1
                'F系
            Case "F0", "F1"
                sHinKanri = 1
            Case "F2"
                sHinKanri = 1
            Case "F3"
                sHinKanri = 1
            Case "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
                sHinKanri = 1
            Case "S0", "S1"
                sHinKanri = 1
            Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9", "H10", "H11", "H12", "H13", "H14", "H15"
                sHinKanri = 1
            Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
                sHinKanri = 1
            Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15"
                sHinKanri = 0
            Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15"
                sHinKanri = 0
            Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                sHinKanri = 0
            Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                sHinKanri = 1
            Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                sHinKanri = 1
            Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                sHinKanri = 1
            Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                sHinKanri = 1
            Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                sHinKanri = 1
            Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                sHinKanri = 1
                ' 2012/02/06 仕様No.93 半明区分追加 -- START --
            Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                sHinKanri = 0
            Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                sHinKanri = 0
            Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                sHinKanri = 0
                ' 2012/02/06 仕様No.93 半明区分追加 --  END  --
        End Select

        ' Unchecked codes skip this block entirely, leaving strMsg empty.
        If sHinKanri = 1 Then
            strHin = ""

            With gcmdMst
                ' Filters tblDuctHin by type code, by Code equal to the diameter, and by the plan
                ' group's flag column being 1. The Single is concatenated into the SQL text as its
                ' string form, so for example 100 becomes "Code=100".
                .CommandText = "select * from tblDuctHin WHERE Syu='" & strSyu & "' AND Code=" & sngDsize & " AND " & strCol & "=1 Order by Syu,Code"
            End With

            ' gcmdMst and gdbRDMst are module-wide shared objects, so this call reuses whatever
            ' connection gcmdMst already holds.
            gdbRDMst = gcmdMst.ExecuteReader

            ' Only the first matching row's Hinban is taken, and Exit Do stops after it.
            ' Additional rows for the same type and size are ignored.
            Do Until Not (gdbRDMst.Read)
                strHin = gdbRDMst("Hinban").ToString
                Exit Do
            Loop
            ' The shared reader is closed before any further work so that the next user of gcmdMst
            ' does not find it still open.
            gdbRDMst.Close()


            ' An empty strHin means either no row matched or the first row's Hinban was empty;
            ' both cases are treated as "not available".
            If strHin = "" Then
                ' Picks a display name for the code: fixed labels for the low codes and a
                ' SetCodeFiguretoName lookup under the "DuctSyu" key for the numbered ranges.
                Select Case strSyu
                    'D系
                    Case "D0"
                        strHinCol = "断熱ﾁｭｰﾌﾞ(FY)"
                    Case "D1"
                        strHinCol = "断熱ﾁｭｰﾌﾞ(VB)"
                    Case "D2"
                        strHinCol = "抗菌・消臭断熱チューブ(VB)"
                    Case "D3"
                        strHinCol = "換気保湿(AD)"
                    Case "D4"
                        strHinCol = "気調QQ(AD)"
                    Case "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "N0"
                        strHinCol = "不燃ﾁｭｰﾌﾞ(FY)"
                    Case "N1"
                        strHinCol = "不燃ﾁｭｰﾌﾞ(VB)"
                    Case "N2"
                        strHinCol = "不燃チューブ・径小タイプ(VB)"
                    Case "N3"
                        strHinCol = "消音断熱(AD)"
                    Case "N4"
                        strHinCol = "高断熱耐湿(AD)"
                    Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "H1"
                        strHinCol = "高断熱ﾁｭｰﾌﾞ(VB)"
                    Case "F0"
                        strHinCol = "ﾌﾚｷﾁｭｰﾌﾞ(FY)"
                    Case "F1"
                        strHinCol = "ﾌﾚｷﾁｭｰﾌﾞ(VB)"
                    Case "F2"
                        strHinCol = "非断熱換気(AD)"
                    Case "F3"
                        strHinCol = "アルミラミネート(AD)"
                    Case "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "S0"
                        strHinCol = "消音ﾀﾞｸﾄ(FY)"
                    Case "S1"
                        strHinCol = "消音ﾀﾞｸﾄ(VB)"
                    Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9", "H10", "H11", "H12", "H13", "H14", "H15"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                    Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                        strDuctSyu = "DuctSyu"
                        strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                End Select

                ' The name placed in the message is taken from this lookup under the "DuctSyu"
                ' key, whatever the code's family.
                strDuctSyu = "DuctSyu"
                strHinCol = SetCodeFiguretoName(strDuctSyu, strSyu)
                ' Starts sSplit as an empty array before SplitStringByDelimiter fills it.
                ReDim sSplit(-1)
                sQuot = "(現地手配品)"
                ' Splits the looked-up name on the marker text "(現地手配品)". Element 0 keeps the text
                ' before the marker, or the whole name if the marker is absent.
                sCnt = SplitStringByDelimiter(strHinCol, sSplit, sQuot)
                strHinCol = sSplit(0)

                ' Example: for diameter 100 and a name of "断熱ﾁｭｰﾌﾞ(FY)", the message reads "φ100 の
                ' 断熱ﾁｭｰﾌﾞ(FY) はありません。" followed by a line asking the user to change the duct type.
                strMsg = "φ" & sngDsize & " の " & strHinCol & " はありません。" & vbCrLf & _
                "ダクトの種類を変更してください。"
            End If
        End If

        ' Any non-empty message means the type and size combination is rejected. Unchecked codes
        ' and found product numbers both reach this point with an empty message.
        If strMsg <> "" Then
            rtn = False
        Else
            rtn = True
        End If

        ' Classic function-name assignment returns rtn; strMsg has already been passed back
        ' through ByRef.
        chkDuctHin = rtn
    End Function

End Module
