' Builds a per-part duct total-length list in the flexDuctSyuList grid from tblBuzaiK records,
' enriches each row from CodeIndexD master lookups, and writes the sorted result into an Excel
' sheet. The same file also decides whether a zenzu sheet is added, turns two energy checkboxes
' into flags, and shows the plan-title dialog. Data moves from gcmd/gdbRD into the grid, then
' through gcmdMst/gdbRDMst lookups, and finally into the shared xlsSheet. Each shared reader is
' closed before its command is executed again.
Imports VB = Microsoft.VisualBasic

Imports system.Text ' VB6.0 ChrW()

Imports System.IO
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " 印刷処理 "

#Region " ダクト総長一覧表 "
    ''' <summary>
    ''' Column positions in flexDuctSyuList, numbered from 0 (RecNo) to 8 (Bikou). The grid is given
    ''' 11 columns, so the last two have no name here.
    ''' </summary>
    Private Enum DuctSyuIndex
        RecNo
        SizeD
        Size2
        DuctCode
        DuctHinban
        Hinname
        Size_Out
        TotalLen
        Bikou
    End Enum

    Function DuctSyuItiran_Print() As Object
        Dim j, k, r, i As Short
        Dim iCnt, jCnt As Short
        Dim iRow As Short = 0 'Excel行カウンター
        Dim jj As Short = 0
        Dim ii As Short = 0
        Dim strWork As String
        Dim strSheetName As String
        Dim dbl1, dblTotal As Decimal
        Dim RowMax As Short
        Dim saveFilename As String
        Dim strDuctSyu As String = ""
        Dim strDuctSyuCode As String = ""
        Dim strBikou As String = ""
        Dim dblSizeD As Decimal = 0
        Dim dblSize2 As Decimal = 0
        Dim strKind As String = ""
        Dim lngRecNo As Short = 0
        Dim strDammy() As String = {}

        On Error GoTo STM_ERR
        DuctSyuItiran_Print = True

        ' ダクト総長一覧表のClear
        With flexDuctSyuList
            ' Cuts the grid back to its header row. FindRow below searches the existing rows, so
            ' rows left from an earlier run would otherwise have new lengths added to them.
            .Rows.Count = 1
            .Cols.Count = 11
        End With
        ' Only records with RoomID below 300 and Syu=1 count toward the totals.
        gcmd.CommandText = "SELECT * FROM tblBuzaiK WHERE RoomID<300 AND Syu=1"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else

            Do While gdbRD.Read

                strDuctSyuCode = Trim(gdbRD("HinbanB").ToString)
                dbl1 = CDecSafty(gdbRD("DlenNeed").ToString)
                ' Records whose needed length converts to 0 are skipped, so a part number with
                ' only such records never gets a row.
                If dbl1 = 0 Then Continue Do

                ' Looks for an existing row for this part number in the DuctHinban column, from
                ' row 1 on. A result of -1 adds a new row starting at 0. Otherwise the new length
                ' is added to that row's total. Example: records "A1-200-100" with 3.5 and 2.0
                ' give one row with TotalLen 5.5.
                ii = flexDuctSyuList.FindRow(strDuctSyuCode, 1, DuctSyuIndex.DuctHinban, False, True, False)

                If ii = -1 Then
                    Me.flexDuctSyuList.Rows.Count = Me.flexDuctSyuList.Rows.Count + 1
                    RowMax = Me.flexDuctSyuList.Rows.Count - 1
                    dblTotal = 0
                Else
                    RowMax = ii
                    dblTotal = CDecSafty(flexDuctSyuList.Item(RowMax, DuctSyuIndex.TotalLen))
                End If

                flexDuctSyuList.Item(RowMax, DuctSyuIndex.DuctHinban) = strDuctSyuCode
                flexDuctSyuList.Item(RowMax, DuctSyuIndex.TotalLen) = dblTotal + dbl1

            Loop
        End If
        gdbRD.Close()

        If flexDuctSyuList.Rows.Count = 1 Then GoTo Exit_Label

        ' Splits each part number on "-": piece 0 is the duct code, piece 1 is SizeD, and piece 2
        ' is Size2 only when there are three pieces. Example: "A1-200-100" gives "A1", 200 and
        ' 100.
        For RowMax = 1 To flexDuctSyuList.Rows.Count - 1
            strDuctSyuCode = flexDuctSyuList.Item(RowMax, DuctSyuIndex.DuctHinban)
            k = SplitStringByDelimiter(strDuctSyuCode, strDammy, "-")

            flexDuctSyuList.Item(RowMax, DuctSyuIndex.DuctCode) = strDammy(0)
            flexDuctSyuList.Item(RowMax, DuctSyuIndex.SizeD) = CIntSafty(strDammy(1))
            If k = 3 Then
                flexDuctSyuList.Item(RowMax, DuctSyuIndex.Size2) = CIntSafty(strDammy(2))
            End If
        Next RowMax

        For RowMax = 1 To flexDuctSyuList.Rows.Count - 1

            strDuctSyu = flexDuctSyuList.Item(RowMax, DuctSyuIndex.DuctCode)
            ' RecNo is reset for each row, so a code with no DuctSyu_PN entry sorts with key 0.
            lngRecNo = 0
            gcmdMst.CommandText = "select * from CodeIndexD WHERE Code1='DuctSyu_PN' AND Code2='" & Replace(strDuctSyu, "'", "''") & "'" & " ORDER BY RecNo"
            gdbRDMst = gcmdMst.ExecuteReader
            ' Only the first row in RecNo order is used; Exit Do ends the loop right after it.
            Do While gdbRDMst.Read

                strBikou = Trim(gdbRDMst("Name").ToString)
                lngRecNo = CIntSafty(gdbRDMst("RecNo").ToString)
                Exit Do
            Loop
            gdbRDMst.Close()

            gcmdMst.CommandText = "select * from CodeIndexD WHERE Code1='DuctSyu_RC' AND Code2='" & Replace(strDuctSyu, "'", "''") & "'" & " ORDER BY RecNo"
            gdbRDMst = gcmdMst.ExecuteReader
            Do While gdbRDMst.Read

                strKind = Trim(gdbRDMst("Name").ToString)
                Exit Do
            Loop
            gdbRDMst.Close()

            flexDuctSyuList.Item(RowMax, DuctSyuIndex.RecNo) = lngRecNo
            flexDuctSyuList.Item(RowMax, DuctSyuIndex.Hinname) = strBikou
            flexDuctSyuList.Item(RowMax, DuctSyuIndex.Bikou) = strKind

            strWork = ""
            strWork = flexDuctSyuList.Item(RowMax, DuctSyuIndex.SizeD)
            ' Only code "A1" prints both sizes. For example, 200 and 100 print as "200x100", while
            ' other codes print only "200".
            If strDuctSyu = "A1" Then
                strWork = strWork & "x" & flexDuctSyuList.Item(RowMax, DuctSyuIndex.Size2)
            End If
            flexDuctSyuList.Item(RowMax, DuctSyuIndex.Size_Out) = strWork
        Next RowMax

        saveFilename = ""
        ' Saves the unsorted grid as UndoDuctSyu_0.xls in the work folder, deleting any old file
        ' first. Errors from the save are ignored, so the print goes on even when the file cannot
        ' be written.
        saveFilename = gIni.strWorkFolder & "\" & "UndoDuctSyu_0.xls"
        If File.Exists(saveFilename) = True Then
            File.Delete(saveFilename)
        End If

        On Error Resume Next
        Call flexDuctSyuList.SaveExcel(saveFilename, "DuctSyuList", 1 + 2)
        On Error GoTo STM_ERR

        '----------------------------------------
        With flexDuctSyuList.Cols
            ' Marks the RecNo, SizeD and Size2 columns for the sort below. The sort covers the
            ' range from RecNo to Size2, so rows are ordered by master RecNo, then by sizes.
            .Item(DuctSyuIndex.RecNo).Sort = 1
            .Item(DuctSyuIndex.SizeD).Sort = 1
            .Item(DuctSyuIndex.Size2).Sort = 1
        End With

        flexDuctSyuList.Sort(16, DuctSyuIndex.RecNo, DuctSyuIndex.Size2)
        '----------------------------------------------------

        saveFilename = gIni.strWorkFolder & "\" & "UndoDuctSyu_1.xls"
        ' A second snapshot, UndoDuctSyu_1.xls, keeps the grid after sorting.
        If File.Exists(saveFilename) = True Then
            File.Delete(saveFilename)
        End If

        On Error Resume Next
        Call flexDuctSyuList.SaveExcel(saveFilename, "DuctSyuList", 1 + 2)
        On Error GoTo STM_ERR

        strSheetName = "B種類別ダクト総長一覧表"

        ' ExSheetOpen2 prepares xlsSheet from the named template sheet. When it returns False,
        ' nothing is written.
        If ExSheetOpen2(strSheetName, "種類別ダクト総長一覧表", strSheetName) = False Then
            Exit Function
        End If

        xlsSheet.cells(1, 4) = Trim(L_W.VerNo)
        xlsSheet.cells(2, 4) = "管理No：" & Trim(L_W.KanriNo)
        xlsSheet.cells(6, 1) = "物件名：" & RTrim(L_W.Kenmei)

        ' Data rows start at Excel row 10. iRow moves on only for rows with a positive total, so
        ' skipped rows leave no gaps.
        jCnt = 10
        iCnt = 0 ' Excel行カウンター
        iRow = jCnt
        For j = 1 To flexDuctSyuList.Rows.Count - 1
            dblSizeD = CDecSafty(flexDuctSyuList.Item(j, DuctSyuIndex.TotalLen))
            If dblSizeD > 0 Then
                xlsSheet.cells(iRow, 1) = Trim(flexDuctSyuList.Item(j, DuctSyuIndex.Hinname))
                xlsSheet.cells(iRow, 2) = flexDuctSyuList.Item(j, DuctSyuIndex.Size_Out)
                xlsSheet.cells(iRow, 3) = dblSizeD
                If Trim(flexDuctSyuList.Item(j, DuctSyuIndex.Bikou)) <> "" Then
                    xlsSheet.cells(iRow, 4) = Trim(flexDuctSyuList.Item(j, DuctSyuIndex.Bikou))
                End If
                iCnt = iCnt + 1
                iRow = iRow + 1

            End If
        Next j

        Dim xstart As Short = 45
        Dim xend As Short = 90
        Dim jcount As Short = 100
        strWork = ""
        ' Deletes the unused template rows, from the first empty row through row 110. Example: 5
        ' printed rows make iRow 15, so range "A15:D110" is removed.
        strWork = "A" & CStr(iRow) & ":" & "D" & CStr(jcount + jCnt)
        xlsSheet.range(strWork).Delete()
        xlsSheet = Nothing

        On Error GoTo 0
        Exit Function

STM_ERR:

        ' When ErrMsg returns True, execution resumes at the statement after the one that failed.
        ' Otherwise the function exits.
        If ErrMsg(Err.Number, "DuctSyuItiran_Print") Then On Error GoTo 0 : Resume Next
        On Error GoTo 0
        Exit Function

Exit_Label:
        Exit Function

    End Function
    ''' <summary>
    ''' Column positions for an equipment grid, numbered from 0 (S_FLG) to 23 (Tani).
    ''' </summary>
    Private Enum KikiIndex
        S_FLG
        Chk
        Hinban
        Hinname
        Floor
        RoomName
        Daisu
        KikiType_0
        KikiType_1
        RoomID
        RoomIDSub
        KikiFlg
        Tanka
        EffectQ0
        EffectQ
        EffectQ1
        Power
        Ventec
        VIKbn
        Honsuu
        MaxSyo
        KikiSymbol
        KikiName
        Tani
    End Enum
#End Region

#End Region

#Region " 図面無しzenzu Sheet付け加え "
    ''' <summary>
    ''' Returns 1 only when tbl_ZEN1 has rows for the group and at least one output check applies.
    ''' chkSyu(2) and chkSyu(3) count only when intZumenNonSw is nonzero, and disabled chkSyu(3) or
    ''' chkSyu(4) are ignored. Example: rows exist, only chkSyu(2) is checked and intZumenNonSw is
    ''' 0, so the result is 0.
    ''' </summary>
    Function isZENSheet_Out(ByVal intPlanGroupNo As Short, ByVal intZumenNonSw As Short) As Short
        Dim BikouFlg As Boolean
        Dim dirFlag As Short : isZENSheet_Out = 0
        gcmdMst.CommandText = "select * from tbl_ZEN1 WHERE GroupNo=" & intPlanGroupNo & " ORDER BY GroupNo"
        gdbRDMst = gcmdMst.ExecuteReader
        BikouFlg = gdbRDMst.HasRows
        ' Only whether rows exist matters, so the shared reader is closed at once, before gcmdMst
        ' is used again.
        gdbRDMst.Close()

        If BikouFlg = False Then
            isZENSheet_Out = 0
        Else
            isZENSheet_Out = 1
            dirFlag = 0
            If chkSyu(0).CheckState = CheckState.Checked Then dirFlag = 1   '㎡数算定書'
            If chkSyu(1).CheckState = CheckState.Checked Then dirFlag = 1   '風量バランス計算書'
            If chkSyu(2).CheckState = CheckState.Checked Then                   '図面抜け確認表'
                If intZumenNonSw = 0 Then
                Else
                    dirFlag = 1
                End If
            End If
            If chkSyu(3).Enabled = False Then
            Else
                If chkSyu(3).CheckState = CheckState.Checked Then                       '図面抜け抽出表'
                    If intZumenNonSw = 0 Then
                    Else
                        dirFlag = 1
                    End If
                End If
            End If
            If chkSyu(4).Enabled = False Then
            Else
                If chkSyu(4).CheckState = CheckState.Checked Then dirFlag = 1               '機器表'
            End If
            If dirFlag = 0 Then
                isZENSheet_Out = 0
            Else
                isZENSheet_Out = 1
            End If
        End If

    End Function

#End Region

#Region " 一次エネルギー消費量入力値一覧表 "


    ''' <summary>
    ''' Needs at least one of the two checkboxes. On failure it shows a message, moves focus to
    ''' chkENE_0, returns False and leaves mOutENEONE_Tbl unchanged. On success it writes 1 or 0 for
    ''' each box into entries 0 and 1.
    ''' </summary>
    Private Function chkENE_Flg() As Boolean
        chkENE_Flg = True

        Dim strWork As String = ""
        If chkENE_0.Checked = False And chkENE_1.Checked = False Then

            strWork = "「一次エネルギー消費量入力値一覧表」" & vbCrLf & "　出力内容選択を確認してください。" & vbCrLf & _
                        "　　「性能基準」「仕様基準」の選択がされていません。"
            MsgBox(strWork, MsgBoxStyle.Information, "出力内容選択")
            chkENE_Flg = False
            chkENE_0.Focus()
            Exit Function
        End If

        If chkENE_0.Checked = True Then
            mOutENEONE_Tbl(0) = 1
        Else
            mOutENEONE_Tbl(0) = 0
        End If

        If chkENE_1.Checked = True Then
            mOutENEONE_Tbl(1) = 1
        Else
            mOutENEONE_Tbl(1) = 0
        End If

        chkENE_Flg = True

    End Function
#End Region

    Private Sub cmdPlanTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlanTitle.Click

        ' The dialog result triggers no action here, and the form is disposed once the dialog
        ' closes.
        If frmPlanTitle.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        End If

        frmPlanTitle.Dispose()

    End Sub
End Class
