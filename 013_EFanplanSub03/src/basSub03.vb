' Looks up part numbers in the master table mstHin0New and converts room IDs from the estimate
' list to the parts-table form. ChkMstHin calls OpenMstDB first and decides whether a number can
' be estimated, handing back its name and price through ByRef arguments. It then calls
' OpenAutoPESDB and OpenAutoSPDB and lets getMescNew override the result. getOEM_Kbn reads the
' same table but opens nothing itself. The enum fixes the column positions of the estimate detail
' list.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Module basSub03

    '*******************************************************************************
    '* 名称： Private Declare Function ImmGetContext Lib "imm32.dll"
    '******************************************************************************
    Private Declare Function ImmGetContext Lib "imm32.dll" (ByVal hwnd As Integer) As Integer
    '*******************************************************************************
    '* 名称： Private Declare Function ImmReleaseContext Lib "imm32.dll"
    '******************************************************************************
    Private Declare Function ImmReleaseContext Lib "imm32.dll" (ByVal hwnd As Integer, ByVal hIMC As Integer) As Integer
    '*******************************************************************************
    '* 名称： Private Declare Function ImmSetOpenStatus Lib "imm32.dll"
    '******************************************************************************
    Private Declare Function ImmSetOpenStatus Lib "imm32.dll" (ByVal hIMC As Integer, ByVal fOpen As Integer) As Integer


    ' 見積明細リストの行タイトルインデックス
    Public Enum MituTextMatrixIndex
        ''' <summary>
        ''' Members take implicit values from 0 upward, No = 0 through PAC_Flg = 21 and dummy = 22,
        ''' so inserting a member shifts the index of every member after it.
        ''' </summary>
        mcintMituIdx_No
        mcintMituIdx_BaseName    ' 親品番名称
        mcintMituIdx_Keitou   ' 系統
        mcintMituIdx_Hinban   ' 品番
        mcintMituIdx_HinName  ' 品名(備考)
        mcintMituIdx_DaisuFlg      ' 台数レベルフラグ
        mcintMituIdx_Daisu       ' 台数
        mcintMituIdx_Tanka
        mcintMituIdx_Kingaku
        mcintMituIdx_Bikou
        mcintMituIdx_RoomID
        mcintMituIdx_RoomIDSub    ' ルームNo.
        mcintMituIdx_Floor
        mcintMituIdx_FloorCode
        mcintMituIdx_RecSyu
        mcintMituIdx_SeqNumber
        mcintMituIdx_Syu
        mcintMituIdx_DaisuBak
        mcintMituIdx_Mst
        mcintMituIdx_KikiType       '機器区分
        mcintMituIdx_Out_Flg       '出力有無
        mcintMituIdx_PAC_Flg      'PAC 管材明細
        dummy
    End Enum

    '********************************************************************************
    '*　機能：
    '*　　　品番チェック
    '*　返送値：0:品番無効、1:個数の入った品番
    '********************************************************************************
    Public Function ChkMstHin(ByRef strHinban As String, ByRef strHinmei As String, ByRef lngTanka As Integer) As Short

        ' The result becomes 1 only when a row matches and its NoEstimate is not 1, and a
        ' getMescNew return of 1 forces it back to 0.
        ChkMstHin = 0   '品番なし
        OpenMstDB()

        '品番が一致するデータを検索
        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select * from mstHin0New WHERE Hinban = ? Order By hinban"
        gcmdMst.Parameters.AddWithValue("?", If(strHinban, ""))

        gdbRDMst = gcmdMst.ExecuteReader()

        If Not gdbRDMst.HasRows Then
        Else
            ' Every matching row is visited, so with several rows the last one decides the result,
            ' the name and the price; strHinmei and lngTanka keep their incoming values when no
            ' row qualifies.
            Do While gdbRDMst.Read()
                ChkMstHin = 1

                '非見積フラグ
                If CIntSafty(gdbRDMst.Item("NoEstimate").ToString) = 1 Then ChkMstHin = 0
                If ChkMstHin = 1 Then
                    strHinmei = Trim(gdbRDMst.Item("Hinmei").ToString)
                    lngTanka = CLngSafty(gdbRDMst.Item("Tanka1").ToString)
                    ' The price handed back to the caller is GetTanka's value for this row's part
                    ' number.
                    lngTanka = GetTanka(gdbRDMst.Item("Hinban").ToString)
                End If
            Loop
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()

        ' These two opens run whether or not a row matched, before the maintenance check.
        OpenAutoPESDB()
        OpenAutoSPDB()

        '///// ﾒｲﾝﾃﾅﾝｽ情報の有無 /////

        Dim intWK As Short
        intWK = 0

        ' The caller's strHinban and L_W.PlanGroupNo are passed on, and a return of 1 counts as an
        ' error.
        intWK = getMescNew(strHinban, L_W.PlanGroupNo) ' ﾒｲﾝﾃﾅﾝｽ品番情報(mscNew)をﾁｪｯｸ
        If intWK = 1 Then
            '品番設定エラー
            ChkMstHin = 0
        End If
    End Function

    Public Function getOEM_Kbn(ByVal strHinban As String) As String
        getOEM_Kbn = ""

        '品番が一致するデータを検索
        gcmdMst.Parameters.Clear()
        ' No open call precedes this, so gcmdMst must already have a usable connection; the result
        ' is the trimmed OEM_Kbn of the first matching row, or the empty string when none match.
        gcmdMst.CommandText = "select * from mstHin0New WHERE Hinban = ? Order By hinban"
        gcmdMst.Parameters.AddWithValue("?", If(strHinban, ""))

        gdbRDMst = gcmdMst.ExecuteReader()
        If Not gdbRDMst.HasRows Then
        Else
            Do While gdbRDMst.Read()
                getOEM_Kbn = Trim(gdbRDMst.Item("OEM_Kbn").ToString)
                Exit Do
            Loop
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function

    Public Function MituConvertRoomIDToTblBuzaiK(ByVal intFlexRoomID As Short) As Short
        ' Maps a list room ID to the parts-table ID. Zero or less gives 0, IDs of 1000 and over and 300
        ' to 999 pass through, 50 to 299 lose 50 (60 becomes 10), and below 50 stays as is.
        If intFlexRoomID <= 0 Then Return 0

        If intFlexRoomID >= 1000 Then Return intFlexRoomID

        If intFlexRoomID >= 300 And intFlexRoomID < 1000 Then Return intFlexRoomID

        ' Only 1 to 299 get here: 50 maps to 0, the same result as a non-positive ID, and 299 maps
        ' to 249.
        If intFlexRoomID >= 50 Then
            Return intFlexRoomID - 50
        Else
            Return intFlexRoomID
        End If
    End Function

End Module
