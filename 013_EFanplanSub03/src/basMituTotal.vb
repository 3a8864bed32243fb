' Holds module-wide state for estimate calculations and loads connection records from tblConnD
' into a C1FlexGrid. ReadConnData runs its query through the shared gcmd command and gdbRD reader.
' It rebuilds the grid one row per kept record and, as it goes, raises mintConnID to the largest
' RoomID seen.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb

Partial Module basMituTotal
	
	Public Const gcstrEst As String = "ESTCalc.mdb" '積算用Access DB
	Public gcnEstDatabase As New OleDbConnection
    Public gcnEstCnStr As String
    Public gcmdEst As New OleDbCommand
    Public gdbRDEst As OleDbDataReader
	
	'出力元フォーム パターン区別用
	Public mintFormPtn As Short = 0 '1:前板 2:外装・制振目審査図面
	
	'特殊計算フラグ
	Public mintSpecFlg As Short = 0
	
	'SSファン時の扉開指定用 含形状区別用
	Public mintFDType As Short
	
    Public D_Opt() As D_OPT_DATA
    Public H_D As Hyousi_DATA
	
	Public intLEnd As Short
	
    Public D_C1() As D_C1_DATA
	'50の場合
	Public intT50(9) As Short
	'100の場合
	Public intT100(9) As Short
	'125の場合
	Public intT125(9) As Short
	'150の場合
	Public intT150(9) As Short
	'75の場合
    Public intT75(9) As Short
	'200の場合
	Public intT200(9) As Short
	'250の場合
	Public intT250(9) As Short
	'300の場合
	Public intT300(9) As Short
	
	Public mintDuctCalcSw As Short
	Public mintOldData As Short

	Public mintPtnNo As Short

	'AC扉開口H 内寸高さデフォルト値
	Public tblCon_S(7) As Short 'S
	Public tblCon_N(7) As Short 'N
	Public tblCon_N2(7) As Short 'N2

	''' <summary>
	''' Highest RoomID read so far; ReadConnData only raises it and never resets it, so it keeps the
	''' maximum across repeated loads.
	''' </summary>
	Public mintConnID As Short

    Public Function ReadConnData(ByRef objTarget As C1FlexGrid) As Boolean

        Dim intRow As Short
        Dim strSQL As String
        Dim strField As String
        Dim rtn As Boolean

        rtn = False

        ' Keeping one row leaves only the header row, so data starts at row 1 and old rows are
        ' dropped before reloading.
        objTarget.Rows.Count = 1
        intRow = 1
        strSQL = "select * from tblConnD " & "order by BuzaiID_1,BuzaiID_2"

        gcmd.CommandText = strSQL
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read
            strField = gdbRD("BuzaiID_2").ToString
            ' A record is skipped only when BuzaiID_2 converts to 0, RoomID is null, and Dsize,
            ' Dlen and Dpos all convert to 0; a record with BuzaiID_2 = 0 but a RoomID is still
            ' kept.
            If CLngSafty(strField) = 0 Then

                '部材ID無しレコードの場合
                If IsDBNull(gdbRD("RoomID")) Then

                    '-- ダクトサイズ (Single)、長さ (Single)、位置 (Long) がすべて0なら読み飛ばす
                    If CSngSafty(gdbRD("Dsize").ToString) = 0 And CSngSafty(gdbRD("Dlen").ToString) = 0 And CLngSafty(gdbRD("Dpos").ToString) = 0 Then
                        Continue Do
                    End If
                End If

            End If

            ' intRow advances only for added rows, so skipped records leave no gaps; after three
            ' kept records intRow is 4.
            objTarget.Rows.Add()

            objTarget.Item(intRow, 0) = CLngSafty(gdbRD("BuzaiID_1").ToString)
            objTarget.Item(intRow, 1) = CLngSafty(gdbRD("BuzaiID_2").ToString)
            objTarget.Item(intRow, 2) = CSngSafty(gdbRD("Dsize").ToString)
            '-- 径
            objTarget.Item(intRow, 3) = CSngSafty(gdbRD("Dlen").ToString)
            '-- 長さ
            objTarget.Item(intRow, 4) = CLngSafty(gdbRD("Dpos").ToString)
            '-- 位置
            objTarget.Item(intRow, 5) = CStr(gdbRD("FloorName").ToString)
            objTarget.Item(intRow, 6) = CStr(gdbRD("RoomName").ToString)
            objTarget.Item(intRow, 7) = CLngSafty(gdbRD("RoomID").ToString)
            objTarget.Item(intRow, 8) = CStr(gdbRD("Dsyu").ToString)
            '-- 種類
            If mintConnID < CIntSafty(gdbRD("RoomID").ToString) Then
                mintConnID = CIntSafty(gdbRD("RoomID").ToString)
            End If
            intRow = intRow + 1
        Loop
        ' Closing the reader frees the shared command's connection for the next query.
        gdbRD.Close()

        rtn = True

        On Error GoTo 0
        Return (rtn)

    End Function

End Module
