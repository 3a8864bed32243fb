' Master-data helpers for estimates. The module also declares IME functions from imm32.dll and an
' enum that names the column indexes of the estimate grid. ChkMstHin checks whether a part number
' can be estimated and returns its name and price. getOEM_Kbn reads one field for a part number.
' Both share the gcmdMst command and gdbRDMst reader, clearing parameters and closing the reader
' around each query.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.Data.OleDb

Module basSub03
    Private Declare Function ImmGetContext Lib "imm32.dll" (ByVal hwnd As Integer) As Integer
    Private Declare Function ImmReleaseContext Lib "imm32.dll" (ByVal hwnd As Integer, _
        ByVal hIMC As Integer) As Integer
    Private Declare Function ImmSetOpenStatus Lib "imm32.dll" (ByVal hIMC As Integer, _
        ByVal fOpen As Integer) As Integer
    '設計No.114 最終見積作成

    Public Enum MituTextMatrixIndex
        mcintMituIdx_No = 0
        mcintMituIdx_BaseName = 1
        mcintMituIdx_Keitou = 2
        mcintMituIdx_Hinban = 3
        mcintMituIdx_HinName = 4 ' 現在品番表記
        mcintMituIdx_DaisuFlg = 5
        mcintMituIdx_Daisu = 6
        mcintMituIdx_Tanka = 7
        mcintMituIdx_Kingaku = 8
        mcintMituIdx_Bikou = 9
        mcintMituIdx_RoomID = 10
        mcintMituIdx_RoomIDSub = 11
        mcintMituIdx_Floor = 12
        mcintMituIdx_FloorCode = 13
        mcintMituIdx_RecSyu = 14
        mcintMituIdx_SeqNumber = 15
        mcintMituIdx_Syu = 16
        mcintMituIdx_DaisuBak = 17
        mcintMituIdx_Mst = 18
        mcintMituIdx_KikiType = 19
        mcintMituIdx_Out_Flg = 20 '未設定⇔出荷
        mcintMituIdx_PAC_Flg = 21
        dummy = 22
    End Enum

    ''' <summary>
    ''' Returns 1 only when a mstHin0New row exists, the last row read does not have NoEstimate
    ''' equal to 1, and getMescNew does not return 1. strHinmei and lngTanka change only for
    ''' qualifying rows, so when several rows match, the last qualifying row sets them.
    ''' </summary>
    Public Function ChkMstHin(ByRef strHinban As String, ByRef strHinmei As String, _
                                ByRef lngTanka As Integer) As Int16
        Dim blnHit As Int16
        Dim intSts As Int16
        blnHit = 0

        Call OpenMstDB()

        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select * from mstHin0New WHERE Hinban = ? Order By hinban"
        gcmdMst.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader

        If gdbRDMst.HasRows = False Then
        Else
            Do While gdbRDMst.Read()
                blnHit = 1
                If gIni.intEcoMode = 0 Then
                End If
                If CIntSafty(gdbRDMst!NoEstimate.ToString()) = 1 Then
                    blnHit = 0
                End If

                If blnHit = 1 Then
                    strHinmei = Trim(gdbRDMst!Hinmei.ToString())
                    lngTanka = CLngSafty(gdbRDMst!Tanka1.ToString())
                    ' lngTanka ends up holding the GetTanka result for this row's part number.
                    lngTanka = GetTanka(gdbRDMst!Hinban.ToString())
                End If
            Loop
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        ' These calls run only after the master reader is closed, since they come after the shared
        ' command is released.
        Call OpenAutoPESDB()
        Call OpenAutoSPDB()

        '標準品番の場合、情報を取得する
        intSts = 0
        ' A getMescNew result of 1 for the current plan group clears the hit, even when the master
        ' row qualified.
        intSts = getMescNew(strHinban, L_W.PlanGroupNo)
        If intSts = 1 Then
            blnHit = 0
        End If

        ChkMstHin = blnHit
    End Function

    ''' <summary>
    ''' Returns the trimmed OEM_Kbn of the first matching row, or an empty string if there is none.
    ''' Unlike ChkMstHin, it does not call OpenMstDB first.
    ''' </summary>
    Public Function getOEM_Kbn(ByVal strHinban As String) As String
        getOEM_Kbn = ""
        gcmdMst.Parameters.Clear()
        gcmdMst.CommandText = "select * from mstHin0New WHERE Hinban = ? Order By hinban"
        gcmdMst.Parameters.AddWithValue("@Hinban", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader

        If gdbRDMst.HasRows = False Then
        Else
            Do While gdbRDMst.Read()
                getOEM_Kbn = Trim(gdbRDMst!OEM_Kbn.ToString())
                Exit Do
            Loop
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function
End Module
