' Looks up product numbers in the mstHin0New master table through the shared command gcmdMst and
' reader gdbRDMst, and defines the column layout of the estimate list grid. ChkMstHin decides
' whether a product can be estimated and fills in its name and unit price, then lets getMescNew
' veto it. getOEM_Kbn reads one field from the same table. Both functions reuse the one shared
' reader, so each closes it before returning, which lets the next query open it again.
Option Strict Off
Option Explicit On

Imports System
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Imports EFanPlanPh10.frmSalesList
Imports EFanPlanPh10.basCommon
Imports EFanPlanPh10.basDraw
Imports EFanPlanPh10.basFanPlanning
Imports EFanPlanPh10.basLogFile
Imports EFanPlanPh10.basSetData
Imports EFanPlanPh10.basFigure
Imports EFanPlanPh10.basDrawFigure
Imports EFanPlanPh10.basDrawData
Imports EFanPlanPh10.basOlSheets
Imports EFanPlanPh10.basOlSpread
Imports EFanPlanPh10.basCADCommon

Module basSub03

    ''' <summary>
    ''' Input Method Manager entry points in imm32.dll for taking and releasing a window's input
    ''' context and for opening or closing the IME on it.
    ''' </summary>
    Private Declare Ansi Function ImmGetContext Lib "imm32.dll" (ByVal hwnd As Integer) As Integer
    Private Declare Ansi Function ImmReleaseContext Lib "imm32.dll" (ByVal hwnd As Integer, ByVal hIMC As Integer) As Integer
    Private Declare Ansi Function ImmSetOpenStatus Lib "imm32.dll" (ByVal hIMC As Integer, ByVal fOpen As Integer) As Integer

    '-------------------------------------------------------------------------------
    ' 機能      : 機種品番に対応する見積用マスタ情報を返す
    '
    ' 返り値    : True  -  成功
    '             False -  失敗
    '
    ' 機能説明  : 
    '
    ' 備考      : 
    '--------------------------------------------------------------------------------
    Public Function ChkMstHin(ByRef strHinban As String, _
                              ByRef strHinmei As String, _
                              ByRef lngTanka As Integer) As Short

        Dim intCode As Short

        ' The result is the number 0 or 1, not a Boolean. It is 1 only when a matching row exists,
        ' that row is not flagged NoEstimate = 1, and getMescNew does not return 1. Name and price
        ' are left unchanged when no row qualifies.
        ChkMstHin = 0
        OpenMstDB()
        ' Single quotes in the product number are doubled so the value stays inside the SQL
        ' literal, e.g. A'B becomes A''B.
        gcmdMst.CommandText = "select * from mstHin0New WHERE Hinban ='" & Replace(strHinban, "'", "''") & "' Order By hinban"
        gdbRDMst = gcmdMst.ExecuteReader()

        If gdbRDMst.HasRows = False Then
        Else
            ' Every matching row is visited, and the last one read decides the result and the
            ' outputs.
            Do While gdbRDMst.Read()

                ChkMstHin = 1
                'ADD START 2018/01/10
                If CIntSafty(gdbRDMst.Item("NoEstimate").ToString) = 1 Then
                    ChkMstHin = 0
                End If
                'ADD END 2018/01/10
                If ChkMstHin = 1 Then
                    strHinmei = Trim(CType(gdbRDMst.Item("Hinmei").ToString, String))
                    ' The Tanka1 price is overwritten at once by GetTanka for the row's Hinban, so
                    ' the price returned is whatever GetTanka gives.
                    lngTanka = CLngSafty(gdbRDMst.Item("Tanka1").ToString)
                    'tanka1tanka2wari2015-12
                    lngTanka = GetTanka(gdbRDMst.Item("Hinban").ToString)
                End If
            Loop

        End If

        gdbRDMst.Close()

        OpenAutoPESDB()
        OpenAutoSPDB()
        intCode = 0
        ' This check runs after the master lookup and needs the AutoPES and AutoSP databases
        ' opened just before it. A return of 1 forces the result to 0 even when the master row is
        ' valid.
        intCode = getMescNew(strHinban, L_W.PlanGroupNo)
        If intCode = 1 Then
            ChkMstHin = 0
        End If

    End Function


    Public Function getOEM_Kbn(ByVal strHinban As String) As String

        Dim strOEMKbn As String
        strOEMKbn = ""
        ' Unlike ChkMstHin, this does not call OpenMstDB, so the shared command must already have
        ' a usable connection when it is called.
        basFanPlanning.gcmdMst.CommandText = "select * from mstHin0New WHERE Hinban ='" & Replace(strHinban, "'", "''") & "' Order By hinban"
        basFanPlanning.gdbRDMst = gcmdMst.ExecuteReader()

        If Not basFanPlanning.gdbRDMst.HasRows Then

        Else

            Do While basFanPlanning.gdbRDMst.Read()

                ' Only the first row's OEM_Kbn is taken, trimmed. With no rows the result stays an
                ' empty string.
                strOEMKbn = Trim(CType(basFanPlanning.gdbRDMst("OEM_Kbn").ToString, String))
                Exit Do

            Loop

        End If

        Call basFanPlanning.gdbRDMst.Close()

        getOEM_Kbn = strOEMKbn

    End Function

#Region "見積リストFlexGrid カラム定義"
    ''' <summary>
    ''' Column indexes of the estimate list grid; dummy sits one past the last real column.
    ''' </summary>
    Public Enum MituTextMatrixIndex
        mcintMituIdx_No = 0     'No.
        mcintMituIdx_BaseName = 1     'ベース記号
        mcintMituIdx_Keitou = 2     '系統
        mcintMituIdx_Hinban = 3     '品番
        mcintMituIdx_HinName = 4     '品名
        mcintMituIdx_DaisuFlg = 5     '台数
        mcintMituIdx_Daisu = 6     '台数
        mcintMituIdx_Tanka = 7     '単価
        mcintMituIdx_Kingaku = 8     '金額
        mcintMituIdx_Bikou = 9     '仕事内容
        mcintMituIdx_RoomID = 10    '部屋ID
        mcintMituIdx_RoomIDSub = 11    '部屋IDサブ
        mcintMituIdx_Floor = 12    'フロア
        mcintMituIdx_FloorCode = 13    'フロアコード
        mcintMituIdx_RecSyu = 14    '機器種別情報登録画面又は凡例より選択した相対機種をセット
        mcintMituIdx_SeqNumber = 15    '部屋内出力順
        mcintMituIdx_Syu = 16    '機種
        mcintMituIdx_DaisuBak = 17    '台数保管用
        mcintMituIdx_Mst = 18    'マスタ検索
        mcintMituIdx_KikiType = 19    '機器タイプ区分
        mcintMituIdx_Out_Flg = 20    '出力対象外フラグ
        mcintMituIdx_PAC_Flg = 21    '棒グラフ対象フラグ
        dummy = 22
    End Enum
#End Region

End Module
