' Looks up a duct's price-check flag in the master database and defines column positions for duct
' data and its two grids. GetPriceCheckFlg queries tbl_duct over the shared connection
' gcnMstDatabase using the duct type, then scans the returned rows for the requested size. It
' returns 0 when nothing matches.
Partial Module basDuctSheet_09

    Private Function GetPriceCheckFlg(ByVal strDuctSyu As String, ByVal intDsize As Short) As Short
        Dim cmdDB As OleDb.OleDbCommand
        Dim drDB As OleDb.OleDbDataReader
        Dim lngRet As Short = 0
        Dim strSplit() As String = New String() {}
        Dim strDuctSyuEx As String
        strDuctSyuEx = ""

        strDuctSyuEx = strDuctSyu
        ' Only the text before the first hyphen is used for the lookup, so "AB-2" queries Syu
        ' "AB"; a value with no hyphen is used whole.
        strSplit = strDuctSyuEx.Split("-"c)

        cmdDB = New OleDb.OleDbCommand
        cmdDB.Connection = gcnMstDatabase

        GetPriceCheckFlg = 0
        cmdDB.CommandText = "select * from tbl_duct WHERE Syu = ? " & "order by Syu"
        ' OleDb binds "?" markers by position, not by the "@Syu" name.
        cmdDB.Parameters.AddWithValue("@Syu", strSplit(0))
        drDB = cmdDB.ExecuteReader
        If drDB.HasRows = False Then
        Else
            While drDB.Read
                ' The first row whose duct value equals intDsize supplies the flag; with no match
                ' lngRet stays 0.
                If intDsize = CIntSafty(drDB.Item("duct").ToString) Then
                    lngRet = CIntSafty(drDB.Item("PriceCheck").ToString)
                    Exit While
                End If
            End While
        End If
        drDB.Close()

        GetPriceCheckFlg = lngRet
    End Function

    Public Enum DuctSNIndex As Integer
        HontID = 0

        Hinban = 1

        RASA = 2

        DuctKeiName = 3

        BuzaiID = 4

        BuzaiID_1 = 5

        BuzaiID_2 = 6

        Kigou1 = 7

        Kigou2 = 8

        BuzaiName1 = 9

        BuzaiNAme2 = 10

        Syu = 11

        Dsize = 12

        Dlen = 13

        FloorID = 14

        RoomName = 15
    End Enum
    Public Enum DuctListTextMatrixIndex As Integer
        mcintList_Code = 0
        mcintList_hinban = 1
        mcintList_Hinmei = 2
        mcintList_Tanka = 3
        mcintList_Len = 4
        mcintList_Dpos = 5
        mcintList_Dai = 6
        mcintList_Kingaku = 7
        mcintList_Dai2 = 8
        mcintList_Kingaku2 = 9
        mcintList_Dai3 = 10
        mcintList_Kingaku3 = 11
    End Enum

    ''' <summary>
    ''' The eight sizes run 300 down to 50 at columns 2–9, then repeat with an S prefix at 11–18
    ''' after the dummy column.
    ''' </summary>
    Public Enum DuctLenTextMatrixIndex As Integer
        mcintLen_Code = 0
        mcintLen_Name = 1
        mcintlen_300 = 2
        mcintlen_250 = 3
        mcintlen_200 = 4
        mcintlen_150 = 5
        mcintLen_125 = 6
        mcintLen_100 = 7
        mcintLen_75 = 8
        mcintLen_50 = 9
        mcintLen_Dummy = 10
        mcintLen_S300 = 11
        mcintLen_S250 = 12
        mcintLen_S200 = 13
        mcintLen_S150 = 14
        mcintLen_S125 = 15
        mcintLen_S100 = 16
        mcintLen_S75 = 17
        mcintLen_S50 = 18

    End Enum

End Module
