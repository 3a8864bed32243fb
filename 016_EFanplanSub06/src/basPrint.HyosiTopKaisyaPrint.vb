' Builds the header block and the total rows of a quotation. Each text goes to a page position (an
' x value and a Pz.Y or Pz.X entry) through PrintData, and to an Excel cell chosen by gXls_Row and
' gXls_Col. Hyosi_Top_Print writes the version, page number, management number, creation date and
' centred title. Kaisya_Print reads nine text lines for the company code from a local Access
' database and prints them in one column. Kei_Print relies on the shared counters gintLineCnt,
' gintXls_P and gintXls_S and on gcurS_kei_T and glngS_num, which must already hold the current
' subtotal. It writes the total line, draws sheet borders and resets the counters.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Module basPrint

    '20130710 番号付をする
    '--------------------------------------------------------------------------------
    '   機能     : 合計金額、見積書の上部を印字する
    '   返り値   : なし
    '   機能説明 : intPcnt   ： ページ数
    '
    '   備考     :
    '--------------------------------------------------------------------------------
    Public Sub Hyosi_Top_Print(ByRef intPcnt As Short)

        Dim strVer As String
        Dim strPageNo As String
        Dim intCol As Single
        Dim strDate As String
        Dim strOut As String
        Dim sngWisize As Single
        Dim intHakoFlg As Short
        Dim intHakoYY As Short
        Dim intHakoMM As Short
        Dim intHakoDD As Short
        Const conPmax As Single = 209.021      '行寄せ用用紙サイズ

        On Error GoTo ErrorHandler

        sngWisize = 9
        Chg_Font(sngWisize)
        intCol = 1.5!

        ' With eco mode 1 and a plan group above 1, the group number follows three spaces, so
        ' VerNo "A" with group 2 becomes "A   2 ".
        If gIni.intEcoMode = 1 And L_W.PlanGroupNo > 1 Then
            strVer = L_W.VerNo & "   " & L_W.PlanGroupNo & " "
        Else
            strVer = L_W.VerNo
        End If

        gXls_Col = 1
        gXls_Row = 1

        ' Right-aligns the text: x = 209.021 - 12 - 1.5 × byte length from AnsiLenB, so a 6-byte
        ' string starts at 200.021 - 12 - 9 = 179.021.
        Call PrintData(conPmax - 12 - intCol * AnsiLenB(strVer), Pz.Y(0), strVer)

        sngWisize = 11
        Chg_Font(sngWisize)
        intCol = 2.1!

        ' The revision comment is written only to sheet cell (6, 1), not through PrintData. A
        ' gintRevision_Ini_R value other than 0 or 1 leaves it empty unless getAddComment supplies
        ' non-blank text, which goes in front.
        If gintRevision_CommentSW = 1 Then
            '改定コメント印字
            Dim RPrintComment As String = ""
            Select Case gintRevision_Ini_R
                Case 0
                    RPrintComment = "改定 (" & Format(gdtRevision_Date_R, "yyyy/M/d") & ") 後"
                Case 1
                    RPrintComment = "改定 (" & Format(gdtRevision_Date_R, "yyyy/M/d") & ") 前"
            End Select

            '追加コメント印字
            Dim strAddComment As String = ""
            Dim scID As Short = 1
            strAddComment = getAddComment(scID)
            If Trim(strAddComment) <> "" Then RPrintComment = strAddComment & RPrintComment

            xlsSheet.cells(6, 1) = RPrintComment
        End If


        ' intPcnt counts from zero here: 0 prints as page 1.
        strPageNo = "ページ" & LRString(1, 4, " ", CStr(intPcnt + 1))

        gXls_Col = 99

        Call PrintData(conPmax - 12 - intCol * AnsiLenB(strPageNo), Pz.Y(1), strPageNo)

        strPageNo = "管理No. " & frmMain.txtKanriNo.Text
        strPageNo = LRString(0, 18, " ", strPageNo)

        ' myFont is replaced directly, not through Chg_Font, so that only the management number
        ' line is underlined. Chg_Font is called again at size 11 afterwards.
        myFont = New Font("ＭＳ 明朝", 11, FontStyle.Underline)
        intCol = 2.1!
        gXls_Col = 1
        gXls_Row = 2

        Call PrintData(conPmax - 10 - intCol * AnsiLenB(strPageNo), Pz.Y(2), strPageNo)

        sngWisize = 11
        Chg_Font(sngWisize)
        intCol = 2.1
        ' The Web line goes only to sheet row 3, and only when at least one of the two values is
        ' non-blank.
        If Trim(mstrWebHouse_N1) = "" And Trim(mstrWebHouse_N2) = "" Then
        Else
            strPageNo = "Webハウズ(物件No)：" & mstrWebHouse_N1 & "　(提案No)：" & mstrWebHouse_N2
            gXls_Col = 1
            gXls_Row = 3
            xlsSheet.cells(gXls_Row, gXls_Col) = strPageNo
        End If

        intHakoFlg = 0
        intHakoYY = 0
        intHakoMM = 0
        intHakoDD = 0

        ' Every row of tblMituSitei is read. intHakoFlg ends up holding the last row's flag, and
        ' the stored date is taken only from rows whose flag is 2. An empty table leaves the flag
        ' at 0, which means today's date.
        gcmd.CommandText = "select * from tblMituSitei"

        gdbRD = gcmd.ExecuteReader
        If Not gdbRD.HasRows Then
        Else
            Do Until gdbRD.Read = False
                intHakoFlg = gdbRD("HakoFlg")
                If gdbRD("HakoFlg") = 2 Then
                    intHakoYY = gdbRD("HakoYY")
                    intHakoMM = gdbRD("HakoMM")
                    intHakoDD = gdbRD("HakoDD")
                End If
            Loop
        End If

        gdbRD.Close()

        ' Flag 0 cuts today's "yyyy/MM/dd" text at byte positions 1–4, 6–7 and 9–10. The "#0"
        ' format drops a leading zero, so month 03 prints as 3. Flag 1 prints blanks for writing a
        ' date by hand. Flag 2 uses the stored year, month and day.
        Select Case intHakoFlg
            Case 0
                strDate = Format(Now, "yyyy/MM/dd")
                strOut = "作成日 " & LRString(1, 4, " ", Format(CIntSafty(AnsiLeftB(strDate, 4)), "###0")) & _
                               "年" & LRString(1, 2, " ", Format(CIntSafty(AnsiMidB(strDate, 6, 2)), "#0")) & _
                               "月" & LRString(1, 2, " ", Format(CIntSafty(AnsiMidB(strDate, 9, 2)), "#0")) & "日"
            Case 1
                strOut = "作成日     " & "年" & "  " & "月" & "  " & "日"
            Case 2
                strOut = "作成日 " & LRString(1, 4, " ", Format(intHakoYY, "###0")) & _
                               "年" & LRString(1, 2, " ", Format(intHakoMM, "#0")) & _
                               "月" & LRString(1, 2, " ", Format(intHakoDD, "#0")) & "日"
        End Select


        gXls_Col = 1
        gXls_Row = 4
        Call PrintData(conPmax - 10 - intCol * AnsiLenB(strOut), Pz.Y(4), strOut)

        myFont = New Font("ＭＳ 明朝", 18, FontStyle.Underline)
        intCol = 3.17
        strOut = "　御 　 見 　 積 　 書　"
        gXls_Col = 99

        ' Centres the title: x = (209.021 - 3.17 × byte length) / 2.
        Call PrintData((conPmax - intCol * AnsiLenB(strOut)) / 2, Pz.Y(5), strOut)

        sngWisize = 18
        Chg_Font(sngWisize)

        Exit Sub

ErrorHandler:
        ' When ErrMsg returns True, execution continues after the failing statement; otherwise the
        ' routine leaves without printing the rest.
        If ErrMsg(Err.Number, "Hyosi_Top_Print") Then Resume Next
        Exit Sub

    End Sub

    '--------------------------------------------------------------------------------
    '   機能     : 会社名、住所などを印字する
    '   返り値   : なし
    '   機能説明 : intStart_Line ： 明細の先頭行
    '
    '   備考     :
    '--------------------------------------------------------------------------------
    Public Sub Kaisya_Print(ByRef intStart_Line As Short)

        Dim strName(8) As String
        Dim intCnt As Short
        Dim strOut As String
        Dim intSta_Col As Single

        On Error GoTo ErrorHandler

        ' Without a company code, no company lines are printed and the database is not opened.
        If Trim(H_D.kaisya_cd) = "" Then
            Exit Sub
        End If

        '----- ↓↓ 20170811 ↓↓ -----
        ''KAISYADBが存在しない場合、MSTAからコピーする
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & "KaisyaDB.mdb") <> True Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & "KaisyaDB.mdb", gIni.strUserFolder & "\" & "KaisyaDB.mdb", True)
        End If
        '----- ↑↑ 20170811 ↑↑ -----

        With gcnMstKaisyaDatabase
            ' The shared connection is pointed at the user copy and opened on each call, then
            ' closed once the reader is done.
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\" & "KaisyaDB.mdb"
            .Open()
        End With

        Dim CodeN As String = Trim(H_D.kaisya_cd)

        strName(0) = ""
        strName(1) = ""
        strName(2) = ""
        strName(3) = ""
        strName(4) = ""
        strName(5) = ""
        strName(6) = ""
        strName(7) = ""
        strName(8) = ""

        Dim cmdKAI = New OleDbCommand
        cmdKAI.Connection = gcnMstKaisyaDatabase
        cmdKAI.CommandText = "SELECT * FROM tblKaisyaNew" _
              & " WHERE Code = ?" _
              & " ORDER BY Code ASC; "
        ' OLE DB matches "?" placeholders by position, so the "@Code" name is not used for
        ' binding.
        cmdKAI.Parameters.AddWithValue("@Code", CodeN)
        gdbRD = cmdKAI.ExecuteReader()
        If Not gdbRD.HasRows Then
        Else
            ' If several rows share the code, the last row read wins. With no row, all nine lines
            ' stay empty strings.
            Do Until gdbRD.Read = False
                strName(0) = gdbRD("name_0").ToString
                strName(1) = gdbRD("name_1").ToString
                strName(2) = gdbRD("name_2").ToString
                strName(3) = gdbRD("name_3").ToString
                strName(4) = gdbRD("name_4").ToString
                strName(5) = gdbRD("name_5").ToString
                strName(6) = gdbRD("name_6").ToString
                strName(7) = gdbRD("name_7").ToString
                strName(8) = gdbRD("name_8").ToString
            Loop
        End If

        gdbRD.Close()
        cmdKAI.Dispose()

        If gcnMstKaisyaDatabase.State = ConnectionState.Open Then
            gcnMstKaisyaDatabase.Close()
        End If

        intSta_Col = 128

        ' All nine lines are printed even when blank. They go to x 128, page rows intStart_Line to
        ' intStart_Line + 8, and sheet column 5, rows 8 to 16.
        For intCnt = 0 To 8
            strOut = RTrim(strName(intCnt))

            gXls_Col = 5
            gXls_Row = 8 + intCnt

            Call PrintData(intSta_Col, Pz.Y(intStart_Line + intCnt), strOut)

        Next

        Exit Sub

ErrorHandler:
        If ErrMsg(Err.Number, "Kaisya_Print") Then Resume Next
        Exit Sub

    End Sub

    '--------------------------------------------------------------------------------
    '   機能     : 小計金額、累計金額を印字する
    '   返り値   : なし
    '   機能説明 : intSw     ： 0 ->累計印字、 1 ->累計印字しない
    '              intCnt    ： 印字行数
    '
    '   備考     :
    '--------------------------------------------------------------------------------
    Public Sub Kei_Print(ByRef intSw As Short, ByRef intCnt As Short)

        Dim strOut As String


        On Error GoTo ErrorHandler

        Dim strRange As String
        Dim oRange As Object

        ' Both branches do the same thing: move to the next line and set LineStyle 1 on border
        ' index 3 across columns A to J of that sheet row (gintLineCnt + gintXls_P).
        If gintPrnSw = 2 Then
            gintLineCnt = gintLineCnt + 1
            gXls_Row = gintLineCnt + gintXls_P

            strRange = "A" & Trim(Str(gXls_Row)) & ":J" & Trim(Str(gXls_Row))
            oRange = xlsSheet.range(strRange)
            oRange.borders(3).LineStyle = 1

        Else
            gintLineCnt = gintLineCnt + 1
            gXls_Row = gintLineCnt + gintXls_P
            strRange = "A" & Trim(Str(gXls_Row)) & ":J" & Trim(Str(gXls_Row))
            oRange = xlsSheet.range(strRange)
            oRange.borders(3).LineStyle = 1
        End If

        '' 小計金額の累計
        gcurG_kei_T = gcurG_kei_T + gcurS_kei_T         '累計　単二階級上位互換 11.05.23 Add
        '' 小計員数の累計
        glngG_num = glngG_num + glngS_num              '小計　員数 11.08.11

        gcurG_Maxkei = gcurG_Maxkei + gcurG_kei_T         'MAX累計　単二階級上位互換 11.05.23 Add

        ' intSw 0 labels the row as a total (合計), any other value as a cumulative total (累計). Each
        ' pair of gintPrnSw branches holds the same text.
        If intSw = 0 Then
            If gintPrnSw = 2 Then
                strOut = "　　　　合　　　　　　　　　　 計"
            Else
                strOut = "　　　　合　　　　　　　　　　 計"
            End If
        Else
            If gintPrnSw = 2 Then
                strOut = "　　　　累　　　　　　　　 　　計"
            Else
                strOut = "　　　　累　　　　　　　　 　　計"
            End If

        End If
        gXls_Col = 3

        gXls_Row = gintLineCnt + gintXls_P
        Call PrintData(Pz.X(1), Pz.Y(gintLineCnt), strOut)

        ' The amount printed is the running total, not the subtotal, formatted with thousands
        ' separators and passed to LRString with width 13.
        strOut = LRString(1, 13, " ", Format(gcurG_kei_T, "#,###,###,##0"))

        gXls_Col = 9

        gXls_Row = gintLineCnt + gintXls_P
        Call PrintData(Pz.X(4), Pz.Y(gintLineCnt), strOut)

        ' Both branches write a blank in column 8 and advance a line, then draw border index 3 on
        ' that new row. gXls_Row then steps back one row, so the vertical borders (index 1 on A:B
        ' and G:J, index 2 on J) run from the block start gintXls_S down to the total row.
        If gintPrnSw = 2 Then
            gXls_Col = 8
            gXls_Row = gintLineCnt + gintXls_P
            Call PrintData(Pz.X(3), Pz.Y(gintLineCnt), " ")

            gintLineCnt = gintLineCnt + 1
            gXls_Row = gintLineCnt + gintXls_P
            strRange = "A" & Trim(Str(gXls_Row)) & ":J" & Trim(Str(gXls_Row))
            oRange = xlsSheet.range(strRange)
            oRange.borders(3).LineStyle = 1
            gXls_Row = gXls_Row - 1
            strRange = "A" & Trim(Str(gintXls_S)) & ":B" & Trim(Str(gXls_Row))
            oRange = xlsSheet.range(strRange)
            oRange.borders(1).LineStyle = 1
            strRange = "G" & Trim(Str(gintXls_S)) & ":J" & Trim(Str(gXls_Row))
            oRange = xlsSheet.range(strRange)
            oRange.borders(1).LineStyle = 1
            strRange = "J" & Trim(Str(gintXls_S)) & ":J" & Trim(Str(gXls_Row))
            oRange = xlsSheet.range(strRange)
            oRange.borders(2).LineStyle = 1
        Else
            gXls_Col = 8
            gXls_Row = gintLineCnt + gintXls_P
            Call PrintData(Pz.X(3), Pz.Y(gintLineCnt), " ")
            gintLineCnt = gintLineCnt + 1
            gXls_Row = gintLineCnt + gintXls_P
            strRange = "A" & Trim(Str(gXls_Row)) & ":J" & Trim(Str(gXls_Row))
            oRange = xlsSheet.range(strRange)
            oRange.borders(3).LineStyle = 1
            gXls_Row = gXls_Row - 1
            strRange = "A" & Trim(Str(gintXls_S)) & ":B" & Trim(Str(gXls_Row))
            oRange = xlsSheet.range(strRange)
            oRange.borders(1).LineStyle = 1
            strRange = "G" & Trim(Str(gintXls_S)) & ":J" & Trim(Str(gXls_Row))
            oRange = xlsSheet.range(strRange)
            oRange.borders(1).LineStyle = 1
            strRange = "J" & Trim(Str(gintXls_S)) & ":J" & Trim(Str(gXls_Row))
            oRange = xlsSheet.range(strRange)
            oRange.borders(2).LineStyle = 1
        End If



        ' intSw 0 clears both the running and the sub counters. Otherwise only the sub counters
        ' are cleared, so the running total carries into the next cumulative line.
        If intSw = 0 Then
            glngG_num = 0       '累計　員数 11.08.11
            gcurG_kei_T = 0      '累計　単二階級上位互換 11.05.23 Add
            glngS_num = 0 '小計　員数 11.08.11
            gcurS_kei_T = 0      '累計　単二階級上位互換 11.05.23 Add
        Else
            glngS_num = 0       '小計　員数 11.08.11
            gcurS_kei_T = 0      '累計　単二階級上位互換 11.05.23 Add
        End If

        ' This extra advance leaves gintLineCnt past the bordered row for the next detail line.
        gintLineCnt = gintLineCnt + 1

        ' mintKei_20 records that a total was printed while group 20 was current.
        If mintNowGroup = 20 Then
            mintKei_20 = 1
        End If

        Exit Sub

ErrorHandler:
        ' Error 9 (subscript out of range) is always skipped with Resume Next, whatever gintPrnSw
        ' is. Other errors go through ErrMsg.
        If gintPrnSw = 2 And Err.Number = 9 Then Resume Next
        If Err.Number = 9 Then Resume Next
        If ErrMsg(Err.Number, "Kei_Print") Then Resume Next
        Exit Sub

    End Sub

End Module
