' Writes the rows of the flexMitu grid back to the tblBuzai and tblBuzaiK tables through the
' shared command gcmd. For each row, UseTblBuzaiForMituSave on the row's RoomID picks the table.
' Each grid routine walks rows 1 to the last and reads cells by column index: 3 HinbanB, 4
' HinName, 5 the non-print test, 6 or 17 Daisu, 7 Tanka, 10 RoomID, 11 RoomIDSub, 16 Syu, 19
' KikiType and 20 intFreeDsn. It skips rows that fail its filters and upserts by running an UPDATE
' first, then an INSERT when no row was affected. SyncEstimateDaisuToTblBuzai copies
' tblEstimateNEW values into tblBuzai, and two helpers fill price cells and spread a Daisu total
' over several Syu values.
Option Explicit On
Imports System.Data.OleDb
Partial Friend Class frmMitu
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region


	''' <summary>
	''' Sets Out_Flg=1 for rows with Syu &gt; 0 where column 5 is judged non-print or column 20
	''' equals 1; all other rows are left alone here.
	''' </summary>
	Private Sub PersistMituOutFlgRows()
		Dim DBUpdate As Integer
		Dim i As Short
		Dim intSyu As Short
		Dim intFreeDsn As Short
		Dim intDaisu As Short
		Dim strHinbanB As String
		Dim strHinname As String
		Dim intRoomID As Short
		Dim lngTanka As Long
		Dim intRoomIDSub As Short
		Dim intKikiType As Short
		Dim wRoomIDDb As Short
		Dim blnUseBuzaiK As Boolean

		For i = 1 To flexMitu.Rows.Count - 1
            intSyu = basCommon.CIntSafty(GetMituCellTrim(i, 16))
			If intSyu <= 0 Then
				GoTo NextMituOutFlg
			End If

            intFreeDsn = basCommon.CIntSafty(GetMituCellTrim(i, 20))
			' A row goes on only if it is non-print or has intFreeDsn = 1; this is the exact
			' reverse of the filter in PersistMituFlexDaisuToDB.
			If IsMituDaisuFlgNonPrint(GetMituCellTrim(i, 5)) = False And intFreeDsn <> 1 Then
				GoTo NextMituOutFlg
			End If

            ' Daisu falls back from column 17 to column 6 and then to 1. For example, col17 0 and
            ' col6 3 gives 3, and both non-positive gives 1, so a flagged row is never written
            ' with Daisu 0.
            intDaisu = basCommon.CIntSafty(GetMituCellTrim(i, 17))
			If intDaisu <= 0 Then
                intDaisu = basCommon.CIntSafty(GetMituCellTrim(i, 6))
			End If
			If intDaisu <= 0 Then
				intDaisu = 1
			End If

			' The empty check runs on the quoted text, so a blank part number skips the row before
			' any room lookup.
			strHinbanB = SqlQuoteMitu(GetMituCellTrim(i, 3))
			If strHinbanB = "" Then
				GoTo NextMituOutFlg
			End If

			strHinname = SqlQuoteMitu(GetMituCellTrim(i, 4))
            lngTanka = basCommon.CLngSafty(GetMituCellTrim(i, 7))

            ' A row without its own RoomID takes the RoomID of its body row from
            ' GetMituBodyRoomIDForRow.
            intRoomID = basCommon.CIntSafty(GetMituCellTrim(i, 10))
			If intRoomID <= 0 Then
				intRoomID = GetMituBodyRoomIDForRow(i)
			End If

            intRoomIDSub = basCommon.CIntSafty(GetMituCellTrim(i, 11))
            intKikiType = basCommon.CIntSafty(GetMituCellTrim(i, 19))
			wRoomIDDb = ResolveTblBuzaiKRoomIDForMituSave(i, intRoomID)
			' blnUseBuzaiK is True for the tblBuzaiK path. The two checks below require a positive
			' room key for whichever table will be written.
			blnUseBuzaiK = Not UseTblBuzaiForMituSave(intRoomID)

			If blnUseBuzaiK And wRoomIDDb <= 0 Then
				GoTo NextMituOutFlg
			End If
			If Not blnUseBuzaiK And intRoomID <= 0 Then
				GoTo NextMituOutFlg
			End If

            ' The stored HinbanB is resolved with the chosen table and the room keys, so WHERE
            ' clauses match the value that the save routines store rather than the raw cell text.
            strHinbanB = SqlQuoteMitu(ResolveMituSaveHinbanB(strHinbanB, blnUseBuzaiK, intRoomID, intRoomIDSub, intKikiType, intSyu, wRoomIDDb))

            ' The tblBuzai path keys rows by GetTblBuzaiRoomIDForSave, not by wRoomIDDb, and also
            ' matches on RoomIDSub.
            If UseTblBuzaiForMituSave(intRoomID) Then
                Dim waRoomIDDb As Short
                waRoomIDDb = GetTblBuzaiRoomIDForSave(intRoomID)

                ' tblBuzai UPDATE
                gcmd.CommandText = "UPDATE tblBuzai SET " & _
                    " Daisu=" & intDaisu & _
                    " ,Out_Flg=1" & _
                    " WHERE HinbanB='" & strHinbanB & "' AND RoomID=" & _
                    waRoomIDDb & " AND RoomIDSub=" & intRoomIDSub & " AND Syu=" & intSyu
				' The affected-row count decides whether an insert is needed.
				DBUpdate = gcmd.ExecuteNonQuery

                ' tblBuzai に存在しない場合は INSERT
                If DBUpdate = 0 Then
                    ' A zero UPDATE count is rechecked with COUNT(*) on the same four-column key,
                    ' and the INSERT runs only when that count is also zero.
                    gcmd.CommandText = "SELECT COUNT(*) FROM tblBuzai WHERE HinbanB='" & strHinbanB & _
                        "' AND RoomID=" & waRoomIDDb & " AND RoomIDSub=" & intRoomIDSub & " AND Syu=" & intSyu
                    Dim expTotalCouB As Integer = CInt(gcmd.ExecuteScalar())
                    If expTotalCouB = 0 Then
                        gcmd.CommandText = "INSERT INTO tblBuzai (RoomID,Syu,HinbanB,HinName,Daisu,Tanka,RoomIDSub,KikiType,Out_Flg) " & _
                            "VALUES(" & waRoomIDDb & "," & intSyu & ",'" & strHinbanB & "','" & strHinname & "'," & _
                            intDaisu & "," & lngTanka & "," & intRoomIDSub & "," & intKikiType & ",1)"
                        gcmd.ExecuteNonQuery()
                    End If
                End If

                ' 自由設計品: tblBuzaiK の行も同期
                If IsMituFreeDesignBuzaiSave() Then
                    Dim waKRoomIDDb As Short
                    ' For the free-design save, the matching tblBuzaiK row also gets Out_Flg and
                    ' Daisu. Nothing is inserted there, and the step is skipped when the tblBuzaiK
                    ' room key is not positive.
                    waKRoomIDDb = GetTblBuzaiKRoomIDForSave(intRoomID)
                    If waKRoomIDDb > 0 Then
                        gcmd.CommandText = "UPDATE tblBuzaiK SET Out_Flg=1 ,Daisu=" & intDaisu & _
                            " WHERE HinbanB='" & strHinbanB & "' AND RoomID=" & waKRoomIDDb & " AND Syu=" & intSyu
                        gcmd.ExecuteNonQuery()
                    End If
                End If
            Else
                ' ====== Update (tblBuzaiK) ======
                gcmd.CommandText = "UPDATE tblBuzaiK SET " & _
                    " Daisu=" & intDaisu & _
                    " ,Out_Flg=1" & _
                    " WHERE HinbanB='" & strHinbanB & "'" & _
                    " AND RoomID=" & wRoomIDDb & _
                    " AND Syu=" & intSyu
				' On the tblBuzaiK path the key is RoomID, HinbanB and Syu, with no RoomIDSub.
				DBUpdate = gcmd.ExecuteNonQuery

				If DBUpdate = 0 Then
					' 無かったらインサート
                    gcmd.CommandText = _
                        "INSERT INTO tblBuzaiK (RoomID,HinbanB,Syu)" & _
                        " VALUES(" & _
                        wRoomIDDb & ",'" & strHinbanB & "'," & intSyu & ")"
					' The insert sets only the key columns; the UPDATE that follows fills Daisu,
					' HinName, Tanka and Out_Flg on the new row.
					gcmd.ExecuteNonQuery()

					' 品名、単価 更新
					gcmd.CommandText = "UPDATE tblBuzaiK SET " & _
						" Daisu=" & intDaisu & _
						" ,HinName='" & strHinname & "'" & _
						" ,Tanka=" & lngTanka & _
						" ,Out_Flg=1" & _
						" WHERE HinbanB='" & strHinbanB & "'" & _
						" AND RoomID=" & wRoomIDDb & _
						" AND Syu=" & intSyu
					gcmd.ExecuteNonQuery()       '一度更新かけて品名、単価 ないときは 更新、あるときは更新されないのでエラーにはならない
				End If
			End If

' Every skip jumps here so the loop moves to the next grid row.
NextMituOutFlg:
		Next
	End Sub

    ''' <summary>
    ''' Turns Out_Flg back from 1 to 0 and rewrites Daisu for rows that
    ''' ShouldSaveMituRowToBuzaiTables accepts and whose column 20 is 0. The AND Out_Flg=1 condition
    ''' leaves rows already at 0 untouched.
    ''' </summary>
    Private Sub RepairMituOutFlgContamination()
        Dim i As Short
        Dim intSyu As Short
        Dim intFreeDsn As Short
        Dim strHinbanB As String
        Dim wRoomIDDb As Short
        Dim intRoomID As Short
        Dim intRoomIDSub As Short
        Dim intDaisu As Short

        For i = 1 To flexMitu.Rows.Count - 1
            If ShouldSaveMituRowToBuzaiTables(i) = False Then
                GoTo NextMituOutFlgRepair
            End If
            intSyu = basCommon.CIntSafty(GetMituCellTrim(i, 16))
            If intSyu <= 0 Then
                GoTo NextMituOutFlgRepair
            End If
            intFreeDsn = basCommon.CIntSafty(GetMituCellTrim(i, 20))
            strHinbanB = SqlQuoteMitu(GetMituCellTrim(i, 3))
            If strHinbanB = "" Then
                GoTo NextMituOutFlgRepair
            End If
            intRoomID = basCommon.CIntSafty(GetMituCellTrim(i, 10))
            If intRoomID <= 0 Then
                intRoomID = GetMituBodyRoomIDForRow(i)
            End If
            If intRoomID <= 0 Then
                GoTo NextMituOutFlgRepair
            End If
            intRoomIDSub = basCommon.CIntSafty(GetMituCellTrim(i, 11))
            If UseTblBuzaiForMituSave(intRoomID) Then
                ' Only intFreeDsn = 0 rows are reset; rows with 1 or any other value keep their
                ' flag.
                If intFreeDsn = 0 Then
                    wRoomIDDb = GetTblBuzaiRoomIDForSave(intRoomID)
                    intDaisu = GetMituRowDaisuForSave(i)
                    gcmd.CommandText = "UPDATE tblBuzai SET Out_Flg=0 ,Daisu=" & intDaisu & " WHERE HinbanB='" & strHinbanB & _
                        "' AND RoomID=" & wRoomIDDb & " AND RoomIDSub=" & intRoomIDSub & " AND Syu=" & intSyu & " AND Out_Flg=1"
                    gcmd.ExecuteNonQuery()
                    If IsMituFreeDesignBuzaiSave() Then
                        ' wRoomIDDb is reused here for the tblBuzaiK key, which can differ from
                        ' the tblBuzai key used just above.
                        wRoomIDDb = GetTblBuzaiKRoomIDForSave(intRoomID)
                        If wRoomIDDb > 0 Then
                            gcmd.CommandText = "UPDATE tblBuzaiK SET Out_Flg=0 ,Daisu=" & intDaisu & _
                                " WHERE HinbanB='" & strHinbanB & "' AND RoomID=" & wRoomIDDb & " AND Syu=" & intSyu & " AND Out_Flg=1"
                            gcmd.ExecuteNonQuery()
                        End If
                    End If
                End If
            Else
                ' Rows on the tblBuzaiK path need a positive key from
                ' ResolveTblBuzaiKRoomIDForMituSave as well as intFreeDsn = 0.
                wRoomIDDb = ResolveTblBuzaiKRoomIDForMituSave(i, intRoomID)
                If wRoomIDDb > 0 And intFreeDsn = 0 Then
                    intDaisu = GetMituRowDaisuForSave(i)
                    gcmd.CommandText = "UPDATE tblBuzaiK SET Out_Flg=0 ,Daisu=" & intDaisu & _
                        " WHERE HinbanB='" & strHinbanB & "' AND RoomID=" & wRoomIDDb & " AND Syu=" & intSyu & " AND Out_Flg=1"
                    gcmd.ExecuteNonQuery()
                End If
            End If
NextMituOutFlgRepair:
        Next
    End Sub

    ''' <summary>
    ''' Upserts material rows into tblBuzaiK, only for a free-design save and only for rows on the
    ''' tblBuzaiK path. Out_Flg is written as the row's column 20 value.
    ''' </summary>
    Private Sub UpsertMituMaterialRowsToTblBuzaiK()
        Dim i As Short
        Dim intSyu As Short
        Dim intFreeDsn As Short
        Dim intDaisu As Short
        Dim lngTanka As Long
        Dim strHinbanB As String
        Dim strHinname As String
        Dim intRoomID As Short
        Dim wRoomIDDb As Short

        If IsMituFreeDesignBuzaiSave() = False Then
            Exit Sub
        End If

        For i = 1 To flexMitu.Rows.Count - 1
            If ShouldSaveMituRowToBuzaiTables(i) = False Then
                GoTo NextMituBuzaiK
            End If
            intSyu = basCommon.CIntSafty(GetMituCellTrim(i, 16))
            ' Syu values 51 through 99 are left out (see IsMituAttachAutoBuzaiSyu).
            If IsMituAttachAutoBuzaiSyu(intSyu) Then
                GoTo NextMituBuzaiK
            End If
            intFreeDsn = basCommon.CIntSafty(GetMituCellTrim(i, 20))
            ' A Syu 50 row that is printed and has intFreeDsn other than 1 is skipped when it also
            ' has a nonzero Tanka and a positive Daisu. For example, Tanka 1200 with Daisu 2 is
            ' skipped, while the same row with Tanka 0 is saved.
            Dim blnShiMituKoukanFree As Boolean = (intSyu = 50) And (intFreeDsn <> 1) And _
                Not IsMituDaisuFlgNonPrint(GetMituCellTrim(i, 5))
            If blnShiMituKoukanFree And basCommon.CLngSafty(GetMituCellTrim(i, 7)) <> 0 And GetMituRowDaisuForSave(i) > 0 Then
                GoTo NextMituBuzaiK
            End If
            intDaisu = GetMituRowDaisuForSave(i)
            ' Rows with intFreeDsn = 1 take Daisu from column 17, with a floor of 1, instead of
            ' from GetMituRowDaisuForSave.
            If intFreeDsn = 1 Then
                intDaisu = basCommon.CIntSafty(GetMituCellTrim(i, 17))
                If intDaisu <= 0 Then
                    intDaisu = 1
                End If
            End If
            strHinbanB = Trim(GetMituCellTrim(i, 3))
            strHinname = Trim(GetMituCellTrim(i, 4))
            ' A row needs at least a part number or a name to have a key for the upsert below.
            If strHinbanB = "" And strHinname = "" Then
                GoTo NextMituBuzaiK
            End If
            ' A non-positive Daisu is kept only for non-print rows, because intFreeDsn = 1 rows
            ' were already raised to at least 1.
            If intDaisu <= 0 And intFreeDsn <> 1 And IsMituDaisuFlgNonPrint(GetMituCellTrim(i, 5)) = False Then
                GoTo NextMituBuzaiK
            End If
            intRoomID = basCommon.CIntSafty(GetMituCellTrim(i, 10))
            If intRoomID <= 0 Then
                intRoomID = GetMituBodyRoomIDForRow(i)
            End If
            If UseTblBuzaiForMituSave(intRoomID) Then
                GoTo NextMituBuzaiK
            End If

            wRoomIDDb = ResolveTblBuzaiKRoomIDForMituSave(i, intRoomID)
            If wRoomIDDb <= 0 Then
                GoTo NextMituBuzaiK
            End If

            Dim wSyu As Short = intSyu
            lngTanka = basCommon.CLngSafty(GetMituCellTrim(i, 7))
            ' RoomIDSub and KikiType are passed as 0 because tblBuzaiK rows are not keyed by them.
            Dim strHinbanBWork As String = SqlQuoteMitu(ResolveMituSaveHinbanB(strHinbanB, True, intRoomID, 0, 0, intSyu, wRoomIDDb))
            Dim strHinnameWork As String = SqlQuoteMitu(strHinname)

            ' Rows are keyed by HinbanB when one resolves, and by HinName otherwise.
            If strHinbanBWork <> "" Then
                gcmd.CommandText = "UPDATE tblBuzaiK SET " & _
                    " Daisu=" & intDaisu & _
                    " ,Tanka=" & lngTanka & _
                    " ,HinName='" & strHinnameWork & "'" & _
                    " ,Out_Flg=" & intFreeDsn & _
                    " WHERE HinbanB='" & strHinbanBWork & "'" & _
                    " AND RoomID=" & wRoomIDDb & _
                    " AND Syu=" & wSyu
                Dim expTotalCouF As Integer = gcmd.ExecuteNonQuery
                If expTotalCouF = 0 Then
                    gcmd.CommandText = _
                        "INSERT INTO tblBuzaiK (RoomID,HinbanB,Syu,HinName,Daisu,Tanka,Out_Flg)" & _
                        " VALUES(" & _
                        wRoomIDDb & ",'" & strHinbanBWork & "'," & wSyu & ",'" & strHinnameWork & "'," & _
                        intDaisu & "," & lngTanka & "," & intFreeDsn & ")"
                    gcmd.ExecuteNonQuery
                End If
            ElseIf strHinnameWork <> "" Then
                ' In the name-keyed branch HinName is the key, so the UPDATE changes only Daisu,
                ' Tanka and Out_Flg.
                gcmd.CommandText = "UPDATE tblBuzaiK SET " & _
                    " Daisu=" & intDaisu & _
                    " ,Tanka=" & lngTanka & _
                    " ,Out_Flg=" & intFreeDsn & _
                    " WHERE HinName='" & strHinnameWork & "'" & _
                    " AND RoomID=" & wRoomIDDb & _
                    " AND Syu=" & wSyu
                Dim expTotalCouH As Integer = gcmd.ExecuteNonQuery
                If expTotalCouH = 0 Then
                    gcmd.CommandText = _
                        "INSERT INTO tblBuzaiK (RoomID,HinName,Syu,Daisu,Tanka,Out_Flg)" & _
                        " VALUES(" & _
                        wRoomIDDb & ",'" & strHinnameWork & "'," & wSyu & "," & _
                        intDaisu & "," & lngTanka & "," & intFreeDsn & ")"
                    gcmd.ExecuteNonQuery
                End If
            End If
NextMituBuzaiK:
        Next
    End Sub

	''' <summary>
	''' Writes Daisu from column 6 and Tanka from column 7 into the table rows. It skips the
	''' non-print and intFreeDsn = 1 rows, which PersistMituOutFlgRows handles.
	''' </summary>
	Private Sub PersistMituFlexDaisuToDB()
		Dim DBUpdate As Integer

		Dim i As Short
		Dim intSyu As Short
		Dim intRoomID As Short
		Dim intRoomIDSub As Short
		Dim intDaisu As Short
		Dim strHinbanB As String
		Dim strHinname As String
		Dim wHinbanB As String
		Dim lngTanka As Long
		Dim intKikiType As Short
        Dim wRoomIDDb As Short

		For i = 1 To flexMitu.Rows.Count - 1
			If ShouldSaveMituRowToBuzaiTables(i) = False Then
				GoTo NextMituFlexDaisu
			End If
            intSyu = basCommon.CIntSafty(GetMituCellTrim(i, 16))
			If intSyu <= 0 Then
				GoTo NextMituFlexDaisu
			End If
			' Syu 51 through 99 rows are skipped only during a free-design save.
			If IsMituFreeDesignBuzaiSave() And IsMituAttachAutoBuzaiSyu(intSyu) Then
				GoTo NextMituFlexDaisu
			End If
			If basCommon.CIntSafty(GetMituCellTrim(i, 20)) = 1 Or _
                IsMituDaisuFlgNonPrint(GetMituCellTrim(i, 5)) Then
				GoTo NextMituFlexDaisu
			End If
            intDaisu = basCommon.CIntSafty(GetMituCellTrim(i, 6))
			If intDaisu <= 0 Then
				' A row with no positive Daisu in column 6 is not written at all, so the stored
				' value stays as it was.
				GoTo NextMituFlexDaisu
			End If
            intRoomIDSub = basCommon.CIntSafty(GetMituCellTrim(i, 11))
            intKikiType = basCommon.CIntSafty(GetMituCellTrim(i, 19))
			' The part number is kept unquoted here, because quoting is applied after
			' ResolveMituSaveHinbanB.
			strHinbanB = Trim(GetMituCellTrim(i, 3))
			strHinname = SqlQuoteMitu(GetMituCellTrim(i, 4))
            lngTanka = basCommon.CLngSafty(GetMituCellTrim(i, 7))

            intRoomID = basCommon.CIntSafty(GetMituCellTrim(i, 10))
			If intRoomID <= 0 Then
				intRoomID = GetMituBodyRoomIDForRow(i)
			End If
            wRoomIDDb = ResolveTblBuzaiKRoomIDForMituSave(i, intRoomID)

			' Each path needs its own positive room key: wRoomIDDb for tblBuzaiK, or RoomID for
			' tblBuzai.
			If UseTblBuzaiForMituSave(intRoomID) = False And wRoomIDDb <= 0 Then
				GoTo NextMituFlexDaisu
			End If
			If UseTblBuzaiForMituSave(intRoomID) And intRoomID <= 0 Then
				GoTo NextMituFlexDaisu
			End If

			If UseTblBuzaiForMituSave(intRoomID) Then
                Dim waRoomIDDb As Short
				waRoomIDDb = GetTblBuzaiRoomIDForSave(intRoomID)
                ' For tblBuzai the resolver gets False and the tblBuzai room key, and 0 in the
                ' last argument.
                Dim wHinbanB2 As String = ResolveMituSaveHinbanB(strHinbanB, False, waRoomIDDb, intRoomIDSub, intKikiType, intSyu, 0)
                strHinbanB = SqlQuoteMitu(wHinbanB2)

                ' Both the HinbanB update and the HinName update can run for one row. Neither
                ' inserts, so rows missing from tblBuzai are not created here.
                If strHinbanB <> "" Then
                    gcmd.CommandText = "UPDATE tblBuzai SET " & _
                        "Daisu=" & intDaisu & _
                        " ,Tanka=" & lngTanka & _
                        " WHERE RoomID=" & waRoomIDDb & _
                        " AND RoomIDSub=" & intRoomIDSub & _
                        " AND Syu=" & intSyu & _
                        " AND HinbanB='" & strHinbanB & "'"
                    gcmd.ExecuteNonQuery()
                End If

                If strHinname <> "" Then
                    gcmd.CommandText = "UPDATE tblBuzai SET " & _
                        "Daisu=" & intDaisu & _
                        " ,Tanka=" & lngTanka & _
                        " WHERE RoomID=" & waRoomIDDb & _
                        " AND RoomIDSub=" & intRoomIDSub & _
                        " AND Syu=" & intSyu & _
                        " AND HinName='" & strHinname & "'"
                    gcmd.ExecuteNonQuery()
                End If

                ' The mirror call gets the raw cell text for part number and name rather than the
                ' quoted values.
                MirrorMituDaisuTankaToTblBuzaiK(intRoomID, intRoomIDSub, intKikiType, intSyu, _
                    GetMituCellTrim(i, 3), GetMituCellTrim(i, 4), _
                    intDaisu, lngTanka, -1)
            Else
                Dim wRoomID As Short
                wRoomID = wRoomIDDb
                ' The tblBuzaiK path resolves the part number with RoomIDSub and KikiType set to
                ' 0, matching UpsertMituMaterialRowsToTblBuzaiK.
                Dim wHinbanBK As String = ResolveMituSaveHinbanB(strHinbanB, True, intRoomID, 0, 0, intSyu, wRoomID)
                strHinbanB = SqlQuoteMitu(wHinbanBK)

                ' 品番があればそれで検索&更新
                If strHinbanB <> "" Then
                    gcmd.CommandText = "UPDATE tblBuzaiK SET " & _
                        "Daisu=" & intDaisu & _
                        " ,Tanka=" & lngTanka & _
                        " WHERE RoomID=" & wRoomID & _
                        " AND Syu=" & intSyu & _
                        " AND HinbanB='" & strHinbanB & "'"
					DBUpdate = gcmd.ExecuteNonQuery
					If DBUpdate = 0 Then     ' 無かったらインサート
                        gcmd.CommandText = _
                            "INSERT INTO tblBuzaiK (RoomID,HinbanB,Syu,HinName,Daisu,Tanka)" & _
                            " VALUES(" & _
                            wRoomID & ",'" & strHinbanB & "'," & intSyu & ",'" & strHinname & "'," & _
                            intDaisu & "," & lngTanka & ")"
						gcmd.ExecuteNonQuery
					End If
				Else     ' なかったら品名で検索 ※PAは品番が無いため比較は品名で行う
					' With no resolved part number the name becomes the key; strHinname was
					' already quoted above.
					wHinbanB = strHinname
                    If wHinbanB <> "" Then
                        gcmd.CommandText = "UPDATE tblBuzaiK SET " & _
                            "Daisu=" & intDaisu & _
                            " ,Tanka=" & lngTanka & _
                            " WHERE RoomID=" & wRoomID & _
                            " AND Syu=" & intSyu & _
                            " AND HinName='" & wHinbanB & "'"
                        DBUpdate = gcmd.ExecuteNonQuery
                        If DBUpdate = 0 Then     ' 無かったらインサート
                            gcmd.CommandText = _
                                "INSERT INTO tblBuzaiK (RoomID,HinName,Syu,Daisu,Tanka)" & _
                                " VALUES(" & _
                                wRoomID & ",'" & wHinbanB & "'," & intSyu & "," & _
                                intDaisu & "," & lngTanka & ")"
                            gcmd.ExecuteNonQuery
                        End If
                    End If
                End If
            End If

NextMituFlexDaisu:
        Next
    End Sub

	''' <summary>
	''' Copies Daisu and Tanka from tblEstimateNEW rows with Syu 100 through 102 into tblBuzai; rows
	''' with Daisu of 0 or less are skipped.
	''' </summary>
	Private Sub SyncEstimateDaisuToTblBuzai()
		Dim strHinban As String
		Dim strHinName As String
		Dim intSyu As Short
		Dim intDaisu As Short
		Dim lngTanka As Long

		gcmd.CommandText = "SELECT Hinban,HinName,Syu,Daisu,Tanka FROM tblEstimateNEW WHERE Syu>=" & 100 & " AND Syu<=" & 102
		' The reader's command is given gcmd.Transaction, so it reads inside the same transaction
		' that the updates use.
		gdbRD = New OleDb.OleDbCommand(gcmd.CommandText, gcnDatabase, gcmd.Transaction).ExecuteReader
		' The reader is closed before leaving, because it is shared through gdbRD. It runs on its
		' own command, so gcmd stays free for the updates below while it is open.
		If gdbRD.HasRows = False Then
			gdbRD.Close()
			Exit Sub
		End If
		Do Until gdbRD.Read() = False
            strHinban = Trim(gdbRD("Hinban").ToString)
            strHinName = Trim(gdbRD("HinName").ToString)
            intSyu = basCommon.CIntSafty(gdbRD("Syu").ToString)
            intDaisu = basCommon.CIntSafty(gdbRD("Daisu").ToString)
            lngTanka = basCommon.CLngSafty(gdbRD("Tanka").ToString)

			If intDaisu <= 0 Then
				GoTo NextEstimate
			End If

			' The first UPDATE matches HinbanB and Syu. The second matches HinbanB alone, so it
			' also covers tblBuzai rows with the same part number under any Syu.
			If strHinban <> "" Then
				gcmd.CommandText = _
					"UPDATE tblBuzai SET Daisu=" & intDaisu & _
					" ,Tanka=" & lngTanka & _
					" WHERE HinbanB='" & Replace(strHinban, "'", "''") & "' AND Syu=" & intSyu
				gcmd.ExecuteNonQuery()

				gcmd.CommandText = _
					"UPDATE tblBuzai SET Daisu=" & intDaisu & _
					" ,Tanka=" & lngTanka & _
					" WHERE HinbanB='" & Replace(strHinban, "'", "''") & "'"
				gcmd.ExecuteNonQuery()
			End If

			' The name-based update always keeps the Syu condition.
			If strHinName <> "" Then
				gcmd.CommandText = _
					"UPDATE tblBuzai SET Daisu=" & intDaisu & _
					" ,Tanka=" & lngTanka & _
					" WHERE HinName='" & Replace(strHinName, "'", "''") & "' AND Syu=" & intSyu
				gcmd.ExecuteNonQuery()
			End If

NextEstimate:
		Loop
		' The reader is also closed in the early exit above; both closes release gdbRD.
		gdbRD.Close()
	End Sub

	''' <summary>
	''' Fills the unit price and the line total of grid row intRow. The database price is used when
	''' positive, otherwise the master price from basSetData.GetTanka when there is a part number.
	''' For example, Tanka 12000 with Daisu 3 shows "12,000" in column 7 and "36,000" in column 8; a
	''' non-positive result leaves both cells unchanged.
	''' </summary>
	Private Sub ApplyMituTankaFromDbOrMaster(ByVal intRow As Short, ByVal strHinban As String, ByVal lngTankaDb As Long, ByVal intDaisu As Short)
        Dim lngTanka As Long

		lngTanka = lngTankaDb
		If lngTanka <= 0 And Trim(strHinban) <> "" Then
            lngTanka = basCommon.CLngSafty(CStr(basSetData.GetTanka(strHinban)))
		End If

		If lngTanka > 0 Then
            flexMitu.SetData(intRow, 7, Format(lngTanka, "##,###,##0"))
            flexMitu.SetData(intRow, 8, Format(lngTanka * intDaisu, "##,###,##0"))
		End If
	End Sub

	''' <summary>
	''' Returns True for Syu 51 through 99 only. For example, 50 gives False, 51 gives True and 100
	''' gives False.
	''' </summary>
	Private Function IsMituAttachAutoBuzaiSyu(ByVal intSyu As Short) As Boolean
		IsMituAttachAutoBuzaiSyu = (intSyu > 50) And (intSyu < 100)
	End Function

	''' <summary>
	''' Spreads intDaiTotal over the first intSyuCnt Syu values in intSyuBak and runs one tblBuzaiK
	''' UPDATE per value. Each UPDATE also rewrites HinbanB, HinName, Tanka, RoomID and Out_Flg.
	''' </summary>
	Private Sub UpdateTblBuzaiKAttachPartsTotal(ByVal intRoomIDDb As Short, ByVal strHinban As String, ByVal strHinName As String, ByRef intSyuBak() As Short, ByVal intSyuCnt As Short, ByVal intDaiTotal As Short, ByVal lngTanka As Long, ByVal intOutFlg As Short)
		Dim i As Short
		Dim intDaisu As Short
		Dim intWaru As Short
		Dim intAmari As Short

		If intSyuCnt <= 0 Then
			Exit Sub
		End If

		' intWaru and intAmari are set only when the total exceeds the count. For example, total 7
		' over 3 gives 2 remainder 1, so Daisu is 3, 2, 2; total 2 over 3 gives 1, 1, 0; and total
		' 0 gives all zeros.
		If intDaiTotal > intSyuCnt Then
			intWaru = intDaiTotal \ intSyuCnt
		End If
		If intDaiTotal > intSyuCnt Then
			intAmari = intDaiTotal Mod intSyuCnt
		End If

		For i = 0 To intSyuCnt - 1
			If intDaiTotal <= 0 Then
				intDaisu = 0
			ElseIf intDaiTotal <= intSyuCnt Then
				If i < intDaiTotal Then
					intDaisu = 1
				Else
					intDaisu = 0
				End If
			Else
				intDaisu = intWaru
				If i < intAmari Then
					intDaisu = intDaisu + 1
				End If
			End If

			' OleDb binds "?" placeholders by position, so the parameters are added in the order
			' the placeholders appear: SET HinbanB, SET HinName, then the WHERE value.
			gcmd.Parameters.Clear()
			gcmd.CommandText = "UPDATE tblBuzaiK SET" & _
					" Syu=" & intSyuBak(i) & _
					" ,HinbanB=?" & _
					" ,HinName=?" & _
					" ,Daisu=" & intDaisu & _
					" ,Tanka=" & lngTanka
			gcmd.Parameters.AddWithValue("@HinbanB", Trim(strHinban))
			gcmd.Parameters.AddWithValue("@HinName", Trim(strHinName))
			gcmd.CommandText = gcmd.CommandText & ",RoomID=" & intRoomIDDb
			gcmd.CommandText = gcmd.CommandText & " ,Out_Flg=" & intOutFlg
			' An empty part number switches the key to HinName; the Syu and RoomID conditions are
			' the same in both branches.
			If strHinban = "" Then
				gcmd.CommandText = gcmd.CommandText & " WHERE HinName=?" & _
				" AND RoomID=" & intRoomIDDb & _
				" AND Syu=" & intSyuBak(i)
				gcmd.Parameters.AddWithValue("@WhereHinName", Trim(strHinName))
			Else
				gcmd.CommandText = gcmd.CommandText & " WHERE HinbanB=?" & _
				" AND RoomID=" & intRoomIDDb & _
				" AND Syu=" & intSyuBak(i)
				gcmd.Parameters.AddWithValue("@WhereHinbanB", strHinban)
			End If

			Try
				gcmd.ExecuteNonQuery
			Finally
				gcmd.Parameters.Clear()
			End Try
		Next
	End Sub

End Class
