' Loads design data from database tables into C1FlexGrid grids and writes point data back. Each
' Read function resets its grid to the header row, runs a SELECT through the shared command gcmd
' and shared reader gdbRD, and copies each record into a new grid row using column index
' constants. ReadPointData and UpdatePointData are a pair: reading multiplies the three size
' columns by 1000 and writing divides them by 1000, so a round trip restores the stored values.
' ChkChamber_SubNo only inspects a grid and may show a warning. Every routine that opens gdbRD
' closes it on normal completion, so the next command on gcmd starts with no open reader.
Partial Module basSetDuctA
    '---------------------------------------------------------------------
    '   機能      : 部材データ取得（PAC)
    '   返り値    : True/False
    '   機能説明  : 部材データを取得する。
    '   引数　　  : objTarget()  - （I/O) 取得先FlexGrid
    '   備考      : 
    '---------------------------------------------------------------------
    Public Function ReadBuzaiDataPAC(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        ' bRtn becomes True only after the loop ends; any exception from the query or a cell
        ' assignment goes to the caller instead of producing False.
        Dim bRtn As Boolean = False

        ' Setting Rows.Count to 1 drops every data row but keeps row 0, so a repeated call
        ' replaces the grid contents instead of appending to them.
        objTarget.Rows.Count = 1
        ' Row 0 is the header, so iCnt always equals the index of the row just created by
        ' Rows.Add.
        Dim iCnt As Short = 1

        ' Sorting by BuzaiID and then RecNo groups the grid rows by BuzaiID, with each group in
        ' RecNo order.
        gcmd.CommandText = "select * from tblBuzaiPAC order by BuzaiID,RecNo"

        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read

            objTarget.Rows.Add()
            ' HontID and BuzaiID keep the value the reader returns, while text columns go through
            ' ToString, so a DBNull becomes an empty string before CIntSafty sees it.
            objTarget(iCnt, giGIDX_BuzaiPAC_HontID) = gdbRD.Item("HontID")
            objTarget(iCnt, giGIDX_BuzaiPAC_BuzaiID) = gdbRD.Item("BuzaiID")
            objTarget(iCnt, giGIDX_BuzaiPAC_BuHinban) = gdbRD.Item("BuHinban").ToString
            objTarget(iCnt, giGIDx_BuzaiPAC_daisu) = CIntSafty(gdbRD.Item("Daisu").ToString)
            objTarget(iCnt, giGIDX_BuzaiPAC_RecNo) = CIntSafty(gdbRD.Item("RecNo").ToString)
            objTarget(iCnt, giGIDX_BuzaiPAC_Kubun) = CIntSafty(gdbRD.Item("Kubun").ToString)

            iCnt += 1
        Loop
        ' Closing the shared reader lets the next command issued on gcmd run without this reader
        ' still open.
        gdbRD.Close()

        bRtn = True
        'On Error GoTo 0

        Return bRtn
    End Function

    '---------------------------------------------------------------------
    '   機能      : 構成データ取得（PAC)
    '   返り値    : True/False
    '   機能説明  : 構成データを取得する。
    '   引数　　  : objTarget()  - （I/O) 取得先FlexGrid
    '   備考      : 
    '---------------------------------------------------------------------
    Public Function ReadKouseiDataPAC(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim bRtn As Boolean = False

        objTarget.Rows.Count = 1
        Dim iCnt As Short = 1

        ' Rows come grouped by HontID and ordered by K_No within each group; K_No is copied as the
        ' raw database value.
        gcmd.CommandText = "select * from tblKouseiPAC order by HontID,K_No"

        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read

            objTarget.Rows.Add()
            objTarget(iCnt, giGIDX_KouseiPAC_HontID) = gdbRD.Item("HontID")
            objTarget(iCnt, giGIDX_KouseiPAC_BuzaiID) = gdbRD.Item("BuzaiID")
            objTarget(iCnt, giGIDX_KouseiPAC_K_No) = gdbRD.Item("K_No")
            objTarget(iCnt, giGIDX_KouseiPAC_Hinban) = gdbRD.Item("Hinban").ToString
            objTarget(iCnt, giGIDX_KouseiPAC_Kubun) = CIntSafty(gdbRD.Item("Kubun").ToString)

            iCnt += 1
        Loop
        gdbRD.Close()

        bRtn = True
        'On Error GoTo 0

        Return bRtn
    End Function

    '---------------------------------------------------------------------
    '   機能      : 部材データ取得（ﾁｬﾝﾊﾞｰ)
    '   返り値    : True/False
    '   機能説明  : 部材データを取得する。
    '   引数　　  : objTarget()  - （I/O) 取得先FlexGrid
    '   備考      : 
    '---------------------------------------------------------------------
    Public Function ReadBuzaiDataVHS(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim bRtn As Boolean = False

        objTarget.Rows.Count = 1
        Dim iCnt As Short = 1

        ' Only Syu is turned into text; all other columns keep the database type, and rows with
        ' equal BuzaiID come in whatever order the database returns.
        gcmd.CommandText = "select * from tblBuzaiVHS order by BuzaiID"

        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read

            objTarget.Rows.Add()
            objTarget(iCnt, giGIDX_BuzaiVHS_HontID) = gdbRD.Item("HontID")
            objTarget(iCnt, giGIDX_BuzaiVHS_BuzaiID) = gdbRD.Item("BuzaiID")
            objTarget(iCnt, giGIDX_BuzaiVHS_Width) = gdbRD.Item("Width")
            objTarget(iCnt, giGIDX_BuzaiVHS_Length) = gdbRD.Item("Length")
            objTarget(iCnt, giGIDX_BuzaiVHS_f) = gdbRD.Item("f")
            objTarget(iCnt, giGIDX_BuzaiVHS_Syu) = gdbRD.Item("Syu").ToString
            objTarget(iCnt, giGIDX_BuzaiVHS_zeta) = gdbRD.Item("zeta")
            objTarget(iCnt, giGIDX_BuzaiVHS_Box_SizeFlg) = gdbRD.Item("Box_SizeFlg")
            objTarget(iCnt, giGIDX_BuzaiVHS_Box_W) = gdbRD.Item("Box_W")
            objTarget(iCnt, giGIDX_BuzaiVHS_Box_L) = gdbRD.Item("Box_L")
            objTarget(iCnt, giGIDX_BuzaiVHS_Box_H) = gdbRD.Item("Box_H")
            objTarget(iCnt, giGIDX_BuzaiVHS_Box_zeta) = gdbRD.Item("Box_zeta")

            iCnt += 1
        Loop
        gdbRD.Close()

        bRtn = True
        'On Error GoTo 0

        Return bRtn
    End Function

    '---------------------------------------------------------------------
    '   機能      : 部材データ取得（厨房)
    '   返り値    : True/False
    '   機能説明  : 部材データを取得する。
    '   引数　　  : objTarget()  - （I/O) 取得先FlexGrid
    '   備考      : 
    '---------------------------------------------------------------------
    Public Function ReadBuzaiDataKitchen(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim bRtn As Boolean = False

        objTarget.Rows.Count = 1
        Dim iCnt As Short = 1

        ' Sorted by BuzaiID alone, so the order among rows sharing a BuzaiID is left to the
        ' database.
        gcmd.CommandText = "select * from tblBuzaiKitchen order by BuzaiID"

        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read

            objTarget.Rows.Add()
            objTarget(iCnt, giGIDX_BuzaiKitchen_HontID) = gdbRD.Item("HontID")
            objTarget(iCnt, giGIDX_BuzaiKitchen_BuzaiID) = gdbRD.Item("BuzaiID")
            objTarget(iCnt, giGIDX_BuzaiKitchen_Width) = gdbRD.Item("Width")
            objTarget(iCnt, giGIDX_BuzaiKitchen_Length) = gdbRD.Item("Length")
            objTarget(iCnt, giGIDX_BuzaiKitchen_Width_A) = gdbRD.Item("Width_A")
            objTarget(iCnt, giGIDX_BuzaiKitchen_Length_A) = gdbRD.Item("Length_A")
            objTarget(iCnt, giGIDX_BuzaiKitchen_Width_B) = gdbRD.Item("Width_B")
            objTarget(iCnt, giGIDX_BuzaiKitchen_Length_B) = gdbRD.Item("Length_B")
            objTarget(iCnt, giGIDX_BuzaiKitchen_Distance_B) = gdbRD.Item("Distance_B")
            objTarget(iCnt, giGIDX_BuzaiKitchen_Width_C) = gdbRD.Item("Width_C")
            objTarget(iCnt, giGIDX_BuzaiKitchen_Length_C) = gdbRD.Item("Length_C")
            objTarget(iCnt, giGIDX_BuzaiKitchen_Distance_C) = gdbRD.Item("Distance_C")
            ' Syu is the only column converted with ToString; the dimension, flag and GF_Pa values
            ' are stored in the grid as returned.
            objTarget(iCnt, giGIDX_BuzaiKitchen_Syu) = gdbRD.Item("Syu").ToString
            objTarget(iCnt, giGIDX_BuzaiKitchen_zeta) = gdbRD.Item("zeta")
            objTarget(iCnt, giGIDX_BuzaiKitchen_GF_Pa) = gdbRD.Item("GF_Pa")
            objTarget(iCnt, giGIDX_BuzaiKitchen_GF_Flg) = gdbRD.Item("GF_Flg")
            objTarget(iCnt, giGIDX_BuzaiKitchen_Box_Flg) = gdbRD.Item("Box_Flg")

            iCnt += 1
        Loop
        gdbRD.Close()

        bRtn = True
        'On Error GoTo 0

        Return bRtn
    End Function

    '---------------------------------------------------------------------
    '   機能      : 座標データ取得
    '   返り値    : True/False
    '   機能説明  : 座標データを取得する。
    '   引数　　  : objTarget()  - （I/O) 取得先FlexGrid
    '   備考      : 
    '---------------------------------------------------------------------
    Public Function ReadPointData(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim bRtn As Boolean = False

        objTarget.Rows.Count = 1
        Dim iCnt As Short = 1

        gcmd.CommandText = "select * from tblPointD order by BuzaiID,SubNo"

        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read
            ' Records with BuzaiID 0 produce no grid row and do not advance iCnt. Because
            ' UpdatePointData empties the table and rewrites only grid rows, such records do not
            ' survive a read followed by an update.
            If gdbRD.Item("BuzaiID") = 0 Then
            Else
                objTarget.Rows.Add()
                objTarget(iCnt, giGIDX_PointD_BuzaiID) = gdbRD.Item("BuzaiID")
                objTarget(iCnt, giGIDX_PointD_SubNo) = gdbRD.Item("SubNo")
                objTarget(iCnt, giGIDX_PointD_Kigou) = gdbRD.Item("Kigou")
                objTarget(iCnt, giGIDX_PointD_X) = gdbRD.Item("X")
                objTarget(iCnt, giGIDX_PointD_Y) = gdbRD.Item("Y")
                objTarget(iCnt, giGIDX_PointD_SR) = gdbRD.Item("SR")
                ' The stored value is scaled by 1000 for the grid, so 0.2 in the table shows as
                ' 200; UpdatePointData divides by 1000 to store it again.
                objTarget(iCnt, giGIDX_PointD_Dsize) = gdbRD.Item("Dsize") * 1000
                objTarget(iCnt, giGIDX_PointD_Aite_BuzaiID) = gdbRD.Item("AiteBuzaiID")
                objTarget(iCnt, giGIDX_PointD_Aite_SubNo) = gdbRD.Item("AiteSubNo")
                objTarget(iCnt, giGIDX_PointD_Aite_Kigou) = gdbRD.Item("AiteKigou")
                objTarget(iCnt, giGIDX_PointD_ChkFlg) = gdbRD.Item("ChkFlg")
                ' DsizeW and DsizeH go through their text form and CSngSafty before scaling,
                ' unlike Dsize, which multiplies the raw value directly.
                objTarget(iCnt, giGIDX_PointD_DsizeW) = CSngSafty(gdbRD.Item("DsizeW").ToString) * 1000
                objTarget(iCnt, giGIDX_PointD_DsizeH) = CSngSafty(gdbRD.Item("DsizeH").ToString) * 1000

                iCnt += 1
            End If
        Loop
        gdbRD.Close()

        bRtn = True
        'On Error GoTo 0

        Return bRtn
    End Function

    '---------------------------------------------------------------------
    '   機能      : チャンバー接続口情報チェック
    '   返り値    : 
    '   機能説明  : チャンバー接続口情報がない場合、メッセージを表示する。
    '   引数　　  : objTarget()  - （I/O) 取得先FlexGrid
    '   備考      : 
    '---------------------------------------------------------------------
    Public Sub ChkChamber_SubNo(ByRef objTarget_B As C1.Win.C1FlexGrid.C1FlexGrid, ByRef objTarget_P As C1.Win.C1FlexGrid.C1FlexGrid)

        Dim iRow As Short = 0
        Dim iRowB As Short = 0
        Dim iCnt_B As Short = 0
        Dim iCnt_P As Short = 0
        Dim iCnt As Short = 0

        ' iSubNo has slots 0 to 100, and iCnt_B is the next free slot as matching rows are
        ' recorded.
        Dim iSubNo(100) As Integer
        Dim iW(10) As Integer
        Dim iL(10) As Integer
        Dim iW2(10) As Integer
        Dim iL2(10) As Integer

        Dim strKigou As String = ""
        Dim iBuzaiID As Short = 0
        Dim strBuzaiID() As String = {}

        Dim iSubNoMax As Integer = 0
        Dim iFrom As Short = 0
        Dim iTo As Short = 0

        For iRow = 0 To 100
            iSubNo(iRow) = 0
        Next iRow

        'チャンバー
        For iRowB = 1 To objTarget_B.Rows.Count - 1
            ' A row counts when column 4 holds "C" or "c" and column 16 gives 0 through CIntSafty;
            ' its column 2 value is stored in iSubNo.
            If objTarget_B(iRowB, 4) = "C" _
            Or objTarget_B(iRowB, 4) = "c" Then
                If CIntSafty(objTarget_B(iRowB, 16)) = 0 Then
                    iSubNo(iCnt_B) = CInt(objTarget_B(iRowB, 2))
                    iCnt_B += 1
                End If
            End If
        Next iRowB
        ' The message appears at most once per call: with three matching rows iCnt_B is 3 and a
        ' single warning is shown; with none the sub ends silently.
        If iCnt_B = 0 Then Exit Sub
        MsgBox("チャンバーの接続口情報が旧データのものです。" & vbNewLine _
            & "一旦、プランニング画面に戻ると接続口情報が更新されます。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
    End Sub

    '---------------------------------------------------------------------
    '   機能      : 座標データ更新
    '   返り値    : True/False
    '   機能説明  : 座標データを更新する。
    '   引数　　  : objTarget()  - （I/O) 取得先FlexGrid
    '   備考      : 
    '---------------------------------------------------------------------
    Public Function UpdatePointData(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim bRtn As Boolean = False
        Dim iCnt As Short
        Dim BuzaiID As Short
        Dim SubNo As Short
        Dim strTBLName As String = "tblPointD"
        Dim bErr As Boolean = False

        bRtn = False

        ' Any parameters left on the shared command are cleared, so only the concatenated SQL text
        ' is used by the statements below.
        gcmd.Parameters.Clear()

        ' The whole table is emptied first, so afterwards it holds one record for each distinct
        ' BuzaiID and SubNo pair in the grid; a failing DELETE ends the function with an
        ' exception.
        gcmd.CommandText = "DELETE from " & strTBLName
        gcmd.ExecuteNonQuery()

        For iCnt = 1 To objTarget.Rows.Count - 1
            ' The grid cells are converted implicitly to Short here, outside the Try, so a cell
            ' that cannot convert ends the function with an exception.
            BuzaiID = objTarget(iCnt, giGIDX_PointD_BuzaiID)
            SubNo = objTarget(iCnt, giGIDX_PointD_SubNo)
            ' The table was just emptied, so a record can exist only if an earlier grid row had
            ' the same BuzaiID and SubNo. Example: two rows with BuzaiID 5 and SubNo 1 give one
            ' INSERT, and the second UPDATE overwrites the first, so the later row's values
            ' remain.
            gcmd.CommandText = "select * from " & strTBLName & " WHERE BuzaiID=" & BuzaiID & " AND SubNo=" & SubNo & " order by BuzaiID,SubNo"
            gdbRD = gcmd.ExecuteReader
            Dim bFlg As Boolean = gdbRD.HasRows
            gdbRD.Close()

            If bFlg = False Then
                ' Only the key columns are inserted; the UPDATE below fills in the remaining
                ' columns for that key.
                gcmd.CommandText = "INSERT INTO " & strTBLName & " (BuzaiID,SubNo) values(" & BuzaiID & "," & SubNo & ")"
                gcmd.ExecuteNonQuery()
            End If

            ' BuzaiID and SubNo are rewritten from the same cells that supplied the WHERE keys, so
            ' the record keeps its key.
            gcmd.CommandText = "UPDATE " & strTBLName & " SET BuzaiID=" & objTarget(iCnt, giGIDX_PointD_BuzaiID)
            gcmd.CommandText = gcmd.CommandText & " ,SubNo=" & objTarget(iCnt, giGIDX_PointD_SubNo)
            ' Text columns are quoted with each single quote doubled, so A'1 is written as 'A''1';
            ' appending "" turns an empty cell into an empty string.
            gcmd.CommandText = gcmd.CommandText & " ,Kigou='" & Replace(objTarget(iCnt, giGIDX_PointD_Kigou) & "", "'", "''") & "'"
            gcmd.CommandText = gcmd.CommandText & " ,X=" & CIntSafty(objTarget(iCnt, giGIDX_PointD_X))
            gcmd.CommandText = gcmd.CommandText & " ,Y=" & CIntSafty(objTarget(iCnt, giGIDX_PointD_Y))
            gcmd.CommandText = gcmd.CommandText & " ,SR='" & Replace(objTarget(iCnt, giGIDX_PointD_SR) & "", "'", "''") & "'"
            ' Dividing by 1000 reverses the scaling applied in ReadPointData, so 200 in the grid
            ' is stored as 0.2; DsizeW and DsizeH below do the same.
            gcmd.CommandText = gcmd.CommandText & " ,Dsize=" & CSngSafty(objTarget(iCnt, giGIDX_PointD_Dsize)) / 1000
            gcmd.CommandText = gcmd.CommandText & " ,AiteBuzaiID=" & CIntSafty(objTarget(iCnt, giGIDX_PointD_Aite_BuzaiID))
            gcmd.CommandText = gcmd.CommandText & " ,AiteSubNo=" & CIntSafty(objTarget(iCnt, giGIDX_PointD_Aite_SubNo))
            gcmd.CommandText = gcmd.CommandText & " ,AiteKigou='" & Replace(objTarget(iCnt, giGIDX_PointD_Aite_Kigou) & "", "'", "''") & "'"
            gcmd.CommandText = gcmd.CommandText & " ,ChkFlg=" & CIntSafty(objTarget(iCnt, giGIDX_PointD_ChkFlg))
            gcmd.CommandText = gcmd.CommandText & " ,DsizeW=" & CSngSafty(objTarget(iCnt, giGIDX_PointD_DsizeW)) / 1000
            gcmd.CommandText = gcmd.CommandText & " ,DsizeH=" & CSngSafty(objTarget(iCnt, giGIDX_PointD_DsizeH)) / 1000

            ' The WHERE clause uses the Short keys read at the start of the iteration, matching
            ' the record found or inserted above.
            gcmd.CommandText = gcmd.CommandText & " WHERE BuzaiID=" & BuzaiID & " AND SubNo=" & SubNo

            ' A failing UPDATE does not stop the loop, but the function then returns False. That
            ' record keeps only the values it had after the INSERT, or after an earlier duplicate
            ' row.
            Try
                gcmd.ExecuteNonQuery()
            Catch ex As Exception
                bErr = True
            End Try

        Next iCnt

        ' True only when the loop finishes with every UPDATE done.
        bRtn = Not bErr
        Return bRtn
    End Function


End Module
