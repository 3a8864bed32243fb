' Looks up a part's row in the main form's part grid by part ID, returns the part number to print
' on the sheet, and passes that row back as the output position; for "R" or "RT" rows a blank
' number becomes "（未定）" and any other number is converted.
Option Strict Off
Option Explicit On

Imports EFanCADCommon
Imports EFanCADFigure
Partial Module basSetDuctSheet

    ''' <summary>
    ''' 入力された部材からシート出力するときの部材品番を取得する
    ''' </summary>
    ''' <param name="intBuzaiID">既定部材の部材ID</param>
    ''' <param name="intBPos">(Out)部材入力フレックスのの行位置(既定部材出力位置)</param>
    ''' <returns>部材品番</returns>
    ''' <remarks>出力先行位置のみ取得する</remarks>
    Public Function GetBuzaiHinban(ByVal intBuzaiID As Short, ByRef intBPos As Short) As String
        Dim strHinban As String
        Dim i As Short
        Dim strHin() As String
        Dim s As String


        strHinban = ""
        ' Stays -1 when no row matches, so callers know nothing is output.
        intBPos = -1    '初期状態では未出力とする

        '部材品番取得
        i = frmMain.flexBuzai.FindRow(CStr(intBuzaiID), 1, BUZAI_Col.BuzaiID, False, True, False)

        If i = -1 Then
            Return strHinban
        End If

        strHinban = frmMain.flexBuzai.Item(i, BUZAI_Col.Hinban)
        If frmMain.flexBuzai.Item(i, BUZAI_Col.SyukeiID) = "R" Or frmMain.flexBuzai.Item(i, BUZAI_Col.SyukeiID) = "RT" Then
            '収計合算の場合
            If strHinban = "" Then
                strHinban = "（未定）"
            Else

                s = "DuctSyu_S"
                strHinban = SetCodeFiguretoName(s, strHinban)
                ReDim strHin(-1)
                ' Only the text before "(現地手配品)" is kept.
                Call SplitStringByDelimiter(strHinban, strHin, "(現地手配品)")
                strHinban = strHin(0)

            End If

        End If
        ' Set for every matched row, including rows returned unchanged.
        intBPos = i

        Return strHinban

    End Function

End Module
