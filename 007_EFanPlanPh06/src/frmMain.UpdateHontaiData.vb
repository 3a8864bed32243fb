' Rewrites the unit table tblHinbanD from the unit grid passed in, in one pass over the rows after
' the caption row. The table is emptied first. Each ordinary unit row then gets a record inserted
' by HontID, followed by one UPDATE that writes its columns, partly as positional ? parameters and
' partly as literals built into the text. A "*局所" row gets no record of its own; its values go
' into the _L columns of the record with the same HontID, which an earlier row must already have
' written. Along the way the filter cells are matched to the tbl_Hontai master row of the product
' number, read through gcmdMst while gcmd holds the half-built UPDATE.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' UpdateHontaiData は 007 の列（HontaiIndex）で読む。UpdateData が使う他の書き込みは 004 の frmMain.Writers.vb（linked）。

    ''' <summary>
    ''' Empties tblHinbanD and rebuilds it from the grid rows after row 0: one row per unit. A "*局所"
    ''' row (the local use below its unit) is written back into its unit's _L columns, as
    ''' ReadHontaiData reads them. It returns True only if no exception escapes. The filter cells in
    ''' columns 25 and 26 are rewritten in the grid itself.
    ''' </summary>
    Private Function UpdateHontaiData(ByRef objTarget As C1FlexGrid) As Boolean

        Dim xRow As Short
        Dim xHontID As Short
        Dim TableName As String
        ' Despite its name, RecCount holds only whether the lookup found a row, not how many.
        Dim RecCount As Boolean

        TableName = "tblHinbanD"

        UpdateHontaiData = False

        ' gcmd is shared, so parameters left over from earlier work are cleared before the DELETE
        ' runs.
        gcmd.Parameters.Clear()
        gcmd.CommandText = "DELETE from " & TableName
        ' Every earlier row is deleted first, so each unit row is inserted below.
        gcmd.ExecuteNonQuery()

        '------------------------------------------------------------------------------
        'データセット
        '------------------------------------------------------------------------------
        For xRow = 1 To objTarget.Rows.Count - 1

            'Rowの格納
            xHontID = objTarget.Item(xRow, HontaiIndex.HontID)

            '局所の行：本体の行（直前の行で書いた）の _L 列へ戻す（ReadHontaiData の逆）
            If objTarget.Item(xRow, HontaiIndex.Syu) = "*局所" Then
                gcmd.Parameters.Clear()
                ' The ? markers are bound by position, so the AddWithValue calls below must stay
                ' in the same order as the columns in this text. If no earlier row wrote this
                ' HontID, the UPDATE matches no record and the local values are dropped.
                gcmd.CommandText = "UPDATE " & TableName & " SET RAQ1_L=?,RAP1_L=?,SAQ1_L=?,SAP1_L=?,SelectNotch_L=?" _
                                   & ",DC_chkRA_L=?,DC_chkSA_L=?,SP_chkRA_L=?,SP_chkSA_L=? WHERE HontID=?"
                gcmd.Parameters.AddWithValue("@RAQ1_L", CSngSafty(objTarget.Item(xRow, HontaiIndex.RAQ1)))
                gcmd.Parameters.AddWithValue("@RAP1_L", CSngSafty(objTarget.Item(xRow, HontaiIndex.RAP1)))
                gcmd.Parameters.AddWithValue("@SAQ1_L", CSngSafty(objTarget.Item(xRow, HontaiIndex.SAQ1)))
                gcmd.Parameters.AddWithValue("@SAP1_L", CSngSafty(objTarget.Item(xRow, HontaiIndex.SAP1)))
                gcmd.Parameters.AddWithValue("@SelectNotch_L", CIntSafty(objTarget.Item(xRow, HontaiIndex.SelectNotch)))
                gcmd.Parameters.AddWithValue("@DC_chkRA_L", CIntSafty(objTarget.Item(xRow, HontaiIndex.DC_chkRA)))
                gcmd.Parameters.AddWithValue("@DC_chkSA_L", CIntSafty(objTarget.Item(xRow, HontaiIndex.DC_chkSA)))
                gcmd.Parameters.AddWithValue("@SP_chkRA_L", CIntSafty(objTarget.Item(xRow, HontaiIndex.SP_chkRA)))
                gcmd.Parameters.AddWithValue("@SP_chkSA_L", CIntSafty(objTarget.Item(xRow, HontaiIndex.SP_chkSA)))
                gcmd.Parameters.AddWithValue("@HontID", objTarget.Item(xRow, HontaiIndex.HontID))
                gcmd.ExecuteNonQuery()
                gcmd.Parameters.Clear()
                Continue For
            End If

            'レコードがあるかチェック
            gcmd.CommandText = "select * from " & TableName & " WHERE HontID=" & xHontID _
                               & " order by HontID"

            ' The table was emptied at the start, so a record is found here only when an earlier
            ' grid row carried the same HontID. In that case no second record is inserted, and
            ' this row's UPDATE overwrites the first row's values.
            gdbRD = gcmd.ExecuteReader

            RecCount = gdbRD.HasRows

            ' The reader is closed before gcmd runs its next statement.
            gdbRD.Close()

            'レコードがなければ
            If RecCount = False Then
                'INSERT文格納
                gcmd.CommandText = "INSERT INTO " & TableName _
                    & " (HontID) values(" & xHontID & ")"
                ' The new record holds only HontID; every other column is filled by the UPDATE
                ' below.
                gcmd.ExecuteNonQuery()
            End If

            'UPDATE文格納
            gcmd.Parameters.Clear()
            ' The UPDATE text and the parameter list grow together from here to the WHERE clause.
            ' Each ? added to the text must be followed by its AddWithValue in the same order.
            gcmd.CommandText = "UPDATE " & TableName & " SET ZumenID=?"
            gcmd.Parameters.AddWithValue("@ZumenID", objTarget.Item(xRow, HontaiIndex.Floor))
            gcmd.CommandText += " ,Hinban=?"
            ' Appending "" turns an empty (Nothing) cell into an empty string before CStr.
            gcmd.Parameters.AddWithValue("@Hinban", CStr(objTarget.Item(xRow, HontaiIndex.ProductNo) & ""))

            '機種
            Select Case objTarget.Item(xRow, HontaiIndex.Syu)
                ' Syu code: 個別 gives 1; 局所, その他, 空調, 循環 and PAC give 2; any other text, blank
                ' included, gives 0.
                Case "個別"
                    gcmd.CommandText += " ,Syu=1"
                Case "局所"
                    gcmd.CommandText += " ,Syu=2"
                Case "その他"
                    gcmd.CommandText += " ,Syu=2"
                Case "空調"
                    gcmd.CommandText += " ,Syu=2"
                Case "循環"
                    gcmd.CommandText += " ,Syu=2"
                Case "PAC"
                    gcmd.CommandText += " ,Syu=2"
                Case Else
                    gcmd.CommandText += " ,Syu=0"
            End Select

            ' Dsize is divided by 1000 and placed in the text as a literal, so a cell of 150
            ' writes 0.15.
            gcmd.CommandText += " ,Dsize=" & objTarget.Item(xRow, HontaiIndex.Dsize) / 1000

            '<<<<2019/10/16 "修正の依頼">>>>----------------------------------------------------
            '74行目 "in numeric operation, Overflow" の対応
            '--------------------------------------------------------------------------------------
            gcmd.CommandText += " ,BuzaiID=?"
            gcmd.Parameters.AddWithValue("@BuzaiID", objTarget.Item(xRow, HontaiIndex.BuzaiID))
            gcmd.CommandText += " ,Kobetu=?"
            gcmd.Parameters.AddWithValue("@Kobetu", objTarget.Item(xRow, HontaiIndex.Kobetu))
            gcmd.CommandText += " ,KikiType=?"
            gcmd.Parameters.AddWithValue("@KikiType", objTarget.Item(xRow, HontaiIndex.KikiType))
            gcmd.CommandText += " ,TypeName=?"
            gcmd.Parameters.AddWithValue("@TypeName", CStr(objTarget.Item(xRow, HontaiIndex.TypeName) & ""))
            ' These numeric values are written as literals, so they take no ? and do not shift the
            ' parameter order.
            gcmd.CommandText += " ,RAQ1=" & CSngSafty(objTarget.Item(xRow, HontaiIndex.RAQ1))
            gcmd.CommandText += " ,RAP1=" & CSngSafty(objTarget.Item(xRow, HontaiIndex.RAP1))
            gcmd.CommandText += " ,RASelectNotch=" & CIntSafty(objTarget.Item(xRow, HontaiIndex.RASelectNotch))
            gcmd.CommandText += " ,SAQ1=" & CSngSafty(objTarget.Item(xRow, HontaiIndex.SAQ1))
            gcmd.CommandText += " ,SAP1=" & CSngSafty(objTarget.Item(xRow, HontaiIndex.SAP1))
            gcmd.CommandText += " ,SASelectNotch=" & CIntSafty(objTarget.Item(xRow, HontaiIndex.SASelectNotch))
            gcmd.CommandText += " ,NotchCnt=" & CIntSafty(objTarget.Item(xRow, HontaiIndex.NotchCnt))
            gcmd.CommandText += " ,NotchType=" & CIntSafty(objTarget.Item(xRow, HontaiIndex.NotchType))
            gcmd.CommandText += " ,SelectNotch=" & CIntSafty(objTarget.Item(xRow, HontaiIndex.SelectNotch))
            ' A blank Opt is written as an empty string literal with no parameter, while a
            ' non-blank one adds a ?. The number of parameters therefore varies from row to row.
            If Trim(objTarget.Item(xRow, HontaiIndex.Opt)) = "" Then
                gcmd.CommandText += " ,Opt=''"
            Else
                gcmd.CommandText += " ,Opt=?"
                gcmd.Parameters.AddWithValue("@Opt", Trim(objTarget.Item(xRow, HontaiIndex.Opt)))
            End If
            gcmd.CommandText += " ,RAQdev=" & CIntSafty(objTarget.Item(xRow, HontaiIndex.RAQdev))
            gcmd.CommandText += " ,SAQdev=" & CIntSafty(objTarget.Item(xRow, HontaiIndex.SAQdev))

            ' The master lookup runs on gcmdMst, so gcmd keeps its half-built UPDATE and its
            ' parameters.
            gcmdMst.Parameters.Clear()
            gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN=?" _
                                  & " Order by MainPN"
            gcmdMst.Parameters.AddWithValue("@MainPN", CStr(objTarget.Item(xRow, HontaiIndex.ProductNo) & ""))

            gdbRDMst = gcmdMst.ExecuteReader()

            Dim Fil1 As Integer
            Dim Fil2 As Integer
            Fil1 = 0
            Fil2 = 0
            ' Only the first master row is read. If the product number has no row, both codes stay
            ' 0.
            While gdbRDMst.Read
                Fil1 = CIntSafty(gdbRDMst.Item("Filter1").ToString)
                Fil2 = CIntSafty(gdbRDMst.Item("Filter2").ToString)
                Exit While
            End While
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()

            ' A Filter1 code of 1, 2 or 3 fills a blank cell with F1, F2 or F4, and a typed cell
            ' is kept. Other positive codes leave the cell as it is, and code 0 or a missing
            ' master row clears it. For example, code 3 with an empty cell writes F4 to the grid
            ' and then to the table.
            If Fil1 > 0 Then
                If Trim(objTarget.Item(xRow, HontaiIndex.Filter1)) = "" Then
                    Select Case Fil1
                        Case 1
                            objTarget.Item(xRow, HontaiIndex.Filter1) = "F1"
                        Case 2
                            objTarget.Item(xRow, HontaiIndex.Filter1) = "F2"
                        Case 3
                            objTarget.Item(xRow, HontaiIndex.Filter1) = "F4"
                        Case Else
                            ' Nothing
                    End Select
                End If
            Else
                objTarget.Item(xRow, HontaiIndex.Filter1) = ""
            End If

            ' Filter2 is cleared only when its code is 0; any other code keeps the cell as typed.
            If Fil2 = 0 Then
                objTarget.Item(xRow, HontaiIndex.Filter2) = ""
            End If

            ' The grid cells, possibly just rewritten above, are the values that get saved.
            gcmd.CommandText += " ,Filter1=?"
            gcmd.Parameters.AddWithValue("@Filter1", Trim(objTarget.Item(xRow, HontaiIndex.Filter1)))
            gcmd.CommandText += " ,Filter2=?"
            gcmd.Parameters.AddWithValue("@Filter2", Trim(objTarget.Item(xRow, HontaiIndex.Filter2)))
            gcmd.CommandText += " ,BR1=?"
            gcmd.Parameters.AddWithValue("@BR1", Trim(objTarget.Item(xRow, HontaiIndex.BR1)))
            gcmd.CommandText += " ,BR2=?"
            gcmd.Parameters.AddWithValue("@BR2", Trim(objTarget.Item(xRow, HontaiIndex.BR2)))
            gcmd.CommandText += " ,TypeFlg=" & CIntSafty(objTarget.Item(xRow, HontaiIndex.TypeFlg))
            gcmd.CommandText += " ,KikiFlg_N=" & CLngSafty(objTarget.Item(xRow, HontaiIndex.KikiFlg_N))
            gcmd.CommandText += " ,Rotation=" & CLngSafty(objTarget.Item(xRow, HontaiIndex.Rotation))
            '系統・局所兼用・チェック（ReadHontaiData が読む列）
            gcmd.CommandText += " ,KeitouNo=?,BCFD=?,Local_Sw=?,DC_chkRA=?,DC_chkSA=?,SP_chkRA=?,SP_chkSA=?"
            gcmd.Parameters.AddWithValue("@KeitouNo", Trim(objTarget.Item(xRow, HontaiIndex.KeitouNo) & ""))
            gcmd.Parameters.AddWithValue("@BCFD", CIntSafty(objTarget.Item(xRow, HontaiIndex.BCFD)))
            gcmd.Parameters.AddWithValue("@Local_Sw", CIntSafty(objTarget.Item(xRow, HontaiIndex.Local_Sw)))
            gcmd.Parameters.AddWithValue("@DC_chkRA", CIntSafty(objTarget.Item(xRow, HontaiIndex.DC_chkRA)))
            gcmd.Parameters.AddWithValue("@DC_chkSA", CIntSafty(objTarget.Item(xRow, HontaiIndex.DC_chkSA)))
            gcmd.Parameters.AddWithValue("@SP_chkRA", CIntSafty(objTarget.Item(xRow, HontaiIndex.SP_chkRA)))
            gcmd.Parameters.AddWithValue("@SP_chkSA", CIntSafty(objTarget.Item(xRow, HontaiIndex.SP_chkSA)))
            ' HontID is the last ?, so its parameter must be added last.
            gcmd.CommandText += " WHERE HontID=?"
            gcmd.Parameters.AddWithValue("@HontID", objTarget.Item(xRow, HontaiIndex.HontID))

            ' A failure of this UPDATE is swallowed and the loop goes on. That record then keeps
            ' only its HontID from the INSERT, or an earlier row's values when the HontID is a
            ' duplicate.
            Try
                gcmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' Cleared so that the next row's SELECT and UPDATE start with no parameters.
            gcmd.Parameters.Clear()
        Next

        ' This line is reached only when every statement outside the guarded UPDATE completed. An
        ' exception from the DELETE, a lookup, the INSERT or a _L update propagates to the caller
        ' instead of returning a value.
        UpdateHontaiData = True

    End Function

End Class
