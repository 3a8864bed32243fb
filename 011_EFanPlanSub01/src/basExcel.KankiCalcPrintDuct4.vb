' Builds one printed calculation sheet in Excel for the fan at grid row intH. It gathers the part
' number, device name and pressure-loss parts from frmMain's grids, globals and two database
' tables, then opens a sheet from the "BP排気Y" template through ExSheetOpen2. It fills the header,
' pressure-loss rows 14–18, velocity and pressure, a picture and the page footer. The shared
' reader pair gcmd/gdbRD is opened and closed in sequence. The globals gstrYuatuBuzai0–3,
' gsngCalcP1, gintYuatuBuzaiGF, L_W and KankiSitei_D must already hold values for this fan. Each
' call adds one to the shared page counter mintPQPageNo.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System
Imports System.Drawing.Printing

Partial Module basExcel
    ''' <summary>
    ''' The strHinban argument is overwritten from the grid before use, so only intH and intHcnt
    ''' affect the result.
    ''' </summary>
    Public Sub KankiCalcPrintDuct4(ByVal strHinban As String, ByVal intH As Short, ByVal intHcnt As Short)


        Dim strHAnex As String
        Dim tmpCol As Short
        Dim tmpCol2 As Short
        Dim tmpCnt As Short
        Dim strYuatu0 As String
        Dim strYuatu1 As String
        Dim strYuatu2 As String
        Dim strYuatu3 As String
        Dim intKankiPrintOutRow As Short
        Dim intInOut As Short
        Dim strHz As String
        Dim sngVSA As Single
        Dim sngP0 As Single
        Dim sngVSPD As Single
        Dim strVSPD As String
        Dim intKikiFlg_N As Short
        Dim strACSi As String
        Dim strACSo As String
        Dim strACSiSanko As String
        Dim strACSoSanko As String
        Dim strHinbanTmp As String
        Dim intKikiMaxFrom As Integer
        Dim strBuff As String
        Dim strKikiName As String
        Dim tmpCol3 As Short
        Dim lngFanFrom As Integer
        Dim strQ As String
        Dim TmpQ As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim strTypeAddition As String
        Dim strTypeAddition2 As String
        Dim strKouki As String

        strYuatu0 = ""
        strYuatu1 = ""
        strYuatu2 = ""
        strYuatu3 = ""
        intKikiFlg_N = 0

        'エラー時スキップ
        On Error GoTo ERR_KankiCalcPrintDuct4
        ' The part number is the trimmed grid value, with any AddHinban text appended directly
        ' with no separator.
        strHinban = VB.Trim(frmMain.flexSystem2.Item(intH, HontaiIndex.SiyouBuzai))
        '合計品番をセット
        If VB.Trim(frmMain.flexSystem2.Item(intH, HontaiIndex.AddHinban)) <> "" Then
            strHinban = strHinban & VB.Trim(frmMain.flexSystem2.Item(intH, HontaiIndex.AddHinban))
        End If

        Dim GyomuHinban As String = "" '業務品番初期化
        GyomuHinban = VB.Trim(frmMain.flexSystem2.Item(intH, HontaiIndex.GyomuHinban)) '業務品番取得
        ' An unset selection of -1 is treated as 0, so the exhaust branches below apply.
        If SelectRASA = -1 Then SelectRASA = 0

        ' A result of 1 marks a roof unit; this switches the title format and the layout of rows
        ' 14–18.
        intKikiFlg_N = IsRoofUnit(GetKikiFlg_N(strHinban))
        tmpCol = 0
        lngFanFrom = 0

        '2010/08/14 窓下対応　ここから↓
        lngFanFrom = CIntSafty(frmMain.flexSystem2.Item(intH, HontaiIndex.BuzaiID))
        ' Only the first matching tblHinbanD row is read; its A3Out_SA or A3Out_RA value, chosen
        ' by SelectRASA, ends up in tmpCol. If no row matches, tmpCol stays 0. That value is used
        ' only at the end, to decide whether page setup is changed.
        gcmd.CommandText = "SELECT * FROM tblHinbanD WHERE BuzaiID=" & lngFanFrom & " ORDER BY BuzaiID"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            '無し
        Else
            Do While gdbRD.Read()
                If SelectRASA = 1 Then
                    tmpCol = CIntSafty(gdbRD("A3Out_SA").ToString)
                Else
                    tmpCol = CIntSafty(gdbRD("A3Out_RA").ToString)
                End If

                Exit Do
            Loop
        End If
        gdbRD.Close()
        '2010/08/14 窓下対応　ここまで↑


        strKikiName = ""
        strKouki = ""
        strTypeAddition2 = ""
        tmpCol3 = 0
        ' Scans flexBuzai from row 1, skipping the header, for the first row whose part ID matches
        ' this fan. Name, height and area text come from that row. If none matches, they stay
        ' empty.
        For tmpCnt = 1 To frmMain.flexBuzai.Rows.Count - 1
            If frmMain.flexBuzai.Item(tmpCnt, BuzaiIndex.D_BuzaiID) = frmMain.flexSystem2.Item(intH, HontaiIndex.SiyouBuzaiID) Then
                strKikiName = VB.Trim(frmMain.flexBuzai.Item(tmpCnt, BuzaiIndex.L_W))
                strKouki = VB.Trim(frmMain.flexBuzai.Item(tmpCnt, BuzaiIndex.AppHight))
                ' A height of "0" is printed as blank rather than as a zero.
                If strKouki = "0" Then
                    strKouki = ""
                End If
                ' An area number of 0, or one that is not numeric, is printed as area 1. For
                ' example, area 3 becomes "共用" followed by a full-width "３". ApplyKbn 2 replaces
                ' this with "個別".
                tmpCol3 = CIntSafty(frmMain.flexBuzai.Item(tmpCnt, BuzaiIndex.AreaNo))
                If tmpCol3 = 0 Then
                    tmpCol3 = 1
                End If
                strTypeAddition2 = "共用" & StrConv(tmpCol3, vbWide)
                If CIntSafty(frmMain.flexBuzai.Item(tmpCnt, BuzaiIndex.ApplyKbn)) = 2 Then
                    strTypeAddition2 = "個別"
                End If
                Exit For
            End If
        Next tmpCnt
        ' Each of the four global pressure-part strings is reduced through GetHinban_P before use.
        ' An empty result means that part is absent; this hides its row and omits it from the
        ' title.
        strYuatu0 = GetHinban_P(gstrYuatuBuzai0)
        strYuatu1 = GetHinban_P(gstrYuatuBuzai1)
        strYuatu2 = GetHinban_P(gstrYuatuBuzai2)
        strYuatu3 = GetHinban_P(gstrYuatuBuzai3)

        strBuff = ""
        ' mintPQLocalSw selects normal (0) or local (1) output. It sets the label used in the book
        ' name and the annex argument passed to ExSheetOpen2.
        If mintPQLocalSw = 0 Then
            If SelectRASA = 0 Then
                strBuff = "排気"
            ElseIf SelectRASA = 1 Then
                strBuff = "給気"
            End If
            strHAnex = "B排気1"
        Else
            If SelectRASA = 0 Then
                strBuff = "(局所)排気"
            ElseIf SelectRASA = 1 Then
                strBuff = "(局所)給気"
            End If
            strHAnex = "Bプラン図"
        End If

        ' For example, part "X", label "排気", count 2 and name "N" give the book name "X排気2-N".
        Dim BookName As String = strHinban & strBuff & intHcnt & "-" & strKikiName
        Dim strFormName As String = "BP排気Y"
        ' Every later write targets xlsSheet. If ExSheetOpen2 returns False, the method exits
        ' before anything is written.
        If Not ExSheetOpen2(strFormName, BookName, strHAnex) Then 'Bフォーマット
            Exit Sub
        End If

        intKankiPrintOutRow = 1

        Dim pqhinban As String = "" '又はBシステム図
        Dim BuzaiName As String = "" '機器・部材名称
        Dim pqKiki2 As String = "" '関連機器
        strHinbanTmp = ""
        Dim kizokuCol As Short = 0
        intKikiMaxFrom = frmMain.flexSystem2.Item(intH, HontaiIndex.D_KikiMaxFrom)
        '機器・部材名称取得

        strHinbanTmp = ""
        intKikiMaxFrom = frmMain.flexSystem2.Item(intH, HontaiIndex.D_KikiMaxFrom)
        '機器・部材名称取得

        intInOut = GetInOut(intKikiMaxFrom)
        ' GetInOut on the KikiMaxFrom value decides supply (1) versus exhaust. That choice picks
        ' the title prefix here and, below, the voltage and pressure columns.
        If mintPQLocalSw = 0 Then
            If intInOut = 1 Then
                pqhinban = "■給気用計算シート  "
            Else
                pqhinban = "■排気用計算シート  "
            End If
        Else
            If intInOut = 1 Then
                pqhinban = "■(局所)給気用計算シート  "
            Else
                pqhinban = "■(局所)排気用計算シート  "
            End If
        End If

        strBuff = ""
        strBuff = strHinban '機器名称(品番)文字列
        strBuff = GetHinban_P(strBuff) 'P品番以降カット
        tmpCol3 = 0

        If VB.Trim(strYuatu1) <> "" Then '油圧冷却器
            tmpCol3 = tmpCol3 + 1
        End If
        If VB.Trim(strYuatu2) <> "" Then '風圧シャッター
            tmpCol3 = tmpCol3 + 1
        End If
        If VB.Trim(strYuatu3) <> "" Then '扉(モジュール)
            tmpCol3 = tmpCol3 + 1
        End If
        ' For a roof unit, only the shutter part is appended. Otherwise the title gets part 0,
        ' plus a parenthesised list when any of parts 1–3 exist. Example: base "X", part 0 "A",
        ' part 1 "B" and no others gives "X + (A, B)". If parts 1–3 are all empty, it gives "X +
        ' A".
        If intKikiFlg_N = 1 Then
            If VB.Trim(strYuatu2) = "" Then
                pqhinban = pqhinban & "  " & strBuff
            Else
                pqhinban = pqhinban & "  " & strBuff & " + " & VB.Trim(strYuatu2)
            End If
        Else
            If tmpCol3 = 0 Then
                pqhinban = pqhinban & "  " & strBuff & " + " & VB.Trim(strYuatu0)
            Else
                pqhinban = pqhinban & "  " & strBuff & " + (" & VB.Trim(strYuatu0)
            End If
            If VB.Trim(strYuatu1) <> "" Then
                pqhinban = pqhinban & ", " & VB.Trim(strYuatu1)
            End If
            If VB.Trim(strYuatu2) <> "" Then
                pqhinban = pqhinban & ", " & VB.Trim(strYuatu2)
            End If
            If VB.Trim(strYuatu3) <> "" Then
                pqhinban = pqhinban & ", " & VB.Trim(strYuatu3)
            End If
            If tmpCol3 = 0 Then
                'OK
            Else
                pqhinban = pqhinban & ")"
            End If
        End If
        '機器名称取得(品番)
        xlsSheet.cells(2, 2) = pqhinban

        ' These values are read from the grid's current row, frmMain.flexSystem2.Row, not from
        ' intH.
        If intInOut = 1 Then
            sngVSA = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.N_INVoltage)
            sngP0 = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.N_INAPD)
        Else
            sngVSA = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.OutVoltage)
            sngP0 = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.OutAPD)
        End If


        '-------------------------------------------------------------------------------------------------------------
        '整流板処理
        Dim sngSeiryu As Single = 1
        ' With sngSeiryu fixed at 1, the printed velocity is simply CsngMar2 of sngVSA.
        sngVSPD = CsngMar2(sngVSA * sngSeiryu) '風速 / 整流　-3桁表示処理
        strVSPD = sngVSPD

        '-------------------------------------------------------------------------------------------------------------

        xlsSheet.cells(3, 5) = strVSPD
        ' The area or individual text in I3 is printed only for normal output and left blank for
        ' local output.
        If mintPQLocalSw = 1 Then
            xlsSheet.cells(3, 9) = ""
        Else
            xlsSheet.cells(3, 9) = strTypeAddition2
        End If

        Dim BumpF As Short = 0
        Dim BumpF1 As Short = 0
        strACSi = ""
        strACSo = ""
        Dim macName As String


        '=================================================================================
        '同一風量【計算】枝番がある場合
        Select Case mintPQLocalSw
            ' Aggregation applies when the flag matching the output mode is 1: PQ_24hAgg for
            ' normal output, PQ_LocalAgg for local output.
            Case 0
                If KankiSitei_D.PQ_24hAgg = 1 Then
                    BumpF1 = 1
                End If
            Case 1
                If KankiSitei_D.PQ_LocalAgg = 1 Then
                    BumpF1 = 1
                End If
        End Select
        ' Only the first tblPQDuct row for this part and mode is read. The combined part, name and
        ' airflow strings are fetched only when its SameBuzaiID equals this fan's own BuzaiID.
        If BumpF1 = 1 Then
            lngFanFrom = CIntSafty(frmMain.flexSystem2.Item(intH, HontaiIndex.BuzaiID))
            gcmd.CommandText = "SELECT * FROM tblPQDuct WHERE BuzaiID=" & lngFanFrom & " AND LocalSW=" & mintPQLocalSw & " ORDER BY RecNo"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
                '無し
            Else
                Do While gdbRD.Read()
                    BumpF = CIntSafty(gdbRD("SameBuzaiID").ToString)
                    Exit Do
                Loop
            End If
            gdbRD.Close()
            If lngFanFrom = BumpF Then
                '品番・機器名・風量を取得する
                Call getSameOutString(mintPQLocalSw, BumpF, strACSi, strACSo)
            End If
        End If
        ' I4 and I5 default to the business part number and the device name. Non-blank combined
        ' strings replace them and are shrunk to fit the cell.
        xlsSheet.cells(4, 9) = GyomuHinban

        If VB.Trim(strACSi) <> "" Then
            xlsSheet.cells(4, 9) = strACSi
            xlsSheet.Range("I4").ShrinkToFit = True
        End If

        xlsSheet.cells(5, 9) = strKikiName
        If VB.Trim(strACSo) <> "" Then
            xlsSheet.cells(5, 9) = strACSo
            xlsSheet.Range("I5").ShrinkToFit = True
        End If

        xlsSheet.cells(6, 9) = L_W.KanriNo
        xlsSheet.cells(7, 9) = strKouki

        ' Repeats the same aggregation test, this time to mark I7 when this fan heads a group.
        BumpF = 0 : BumpF1 = 0
        Select Case mintPQLocalSw
            Case 0
                If KankiSitei_D.PQ_24hAgg = 1 Then
                    BumpF1 = 1
                End If
            Case 1
                If KankiSitei_D.PQ_LocalAgg = 1 Then
                    BumpF1 = 1
                End If
        End Select
        If BumpF1 = 1 Then
            lngFanFrom = CIntSafty(frmMain.flexSystem2.Item(intH, HontaiIndex.BuzaiID))
            gcmd.CommandText = "SELECT * FROM tblPQDuct WHERE BuzaiID=" & lngFanFrom & " AND LocalSW=" & mintPQLocalSw & " ORDER BY RecNo"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
                '無し
            Else
                Do While gdbRD.Read()
                    BumpF = CIntSafty(gdbRD("SameBuzaiID").ToString)
                    Exit Do
                Loop
            End If
            gdbRD.Close()
            If lngFanFrom = BumpF Then
                ' Reads back the height just written to I7. The group marker "、他" is appended
                ' unless that cell is blank or holds "本体吸込み".
                Select Case Trim(xlsSheet.cells(7, 9).value)
                    Case ""
                    Case "本体吸込み"
                    Case Else
                        '2012/07/27更新[変数を追加]
                        xlsSheet.cells(7, 9) = (Trim(xlsSheet.cells(7, 9).value) & "、他")
                End Select
            End If
        End If

        xlsSheet.cells(1, 10) = L_W.VerNo
        '振動防止架台の個数により性能曲線・ＮＣ曲線が隠れる為に以下の処理を追加 ここから↓
        If intKikiFlg_N = 1 Then
            '振動防止架台が有る場合
            tmpCol3 = 14
            ' A row height of 0 hides the template row. Here rows 14, 15, 17 and 18 are hidden,
            ' leaving only row 16 visible.
            xlsSheet.Cells(tmpCol3, 1).RowHeight = 0
            tmpCol3 = 15
            xlsSheet.Cells(tmpCol3, 1).RowHeight = 0
            tmpCol3 = 16

            ' Without a shutter part, row 16 shows a door-closing pressure of 50. With one, it
            ' shows the shutter and gsngCalcP1(2).
            If VB.Trim(strYuatu2) = "" Then
                xlsSheet.cells(tmpCol3, 2) = "扉等締切圧"
                xlsSheet.cells(tmpCol3, 3) = ""
                xlsSheet.cells(tmpCol3, 4) = Format(50, "0.00")
                strBuff = "D" & tmpCol3
                xlsSheet.Range(strBuff).NumberFormatLocal = "0.00"
            Else
                '風圧シャッター
                xlsSheet.cells(tmpCol3, 2) = "風圧シャッター"
                xlsSheet.cells(tmpCol3, 3) = VB.Trim(strYuatu2)
                xlsSheet.cells(tmpCol3, 4) = Format(gsngCalcP1(2), "0.00")
                strBuff = "D" & tmpCol3
                xlsSheet.Range(strBuff).NumberFormatLocal = "0.00"
            End If

            tmpCol3 = 17
            xlsSheet.Cells(tmpCol3, 1).RowHeight = 0
            tmpCol3 = 18
            xlsSheet.Cells(tmpCol3, 1).RowHeight = 0
        Else  '通常
            '2010/08/31 窓下対応
            tmpCol3 = 14
            ' Row 14 always shows part 0 with gsngCalcP1(0). Rows 15–17 show parts 1–3 with
            ' gsngCalcP1(1)–(3), or are hidden when the part is empty.
            xlsSheet.cells(tmpCol3, 3) = strYuatu0
            xlsSheet.cells(tmpCol3, 4) = Format(gsngCalcP1(0), "0.00")
            strBuff = "D" & tmpCol3
            xlsSheet.Range(strBuff).NumberFormatLocal = "0.00"

            tmpCol3 = 15
            If VB.Trim(strYuatu1) <> "" Then
                xlsSheet.cells(tmpCol3, 3) = VB.Trim(strYuatu1)
                xlsSheet.cells(tmpCol3, 4) = Format(gsngCalcP1(1), "0.00")
                strBuff = "D" & tmpCol3
                xlsSheet.Range(strBuff).NumberFormatLocal = "0.00"
            Else
                xlsSheet.Cells(tmpCol3, 1).RowHeight = 0
            End If

            tmpCol3 = 16
            If VB.Trim(strYuatu2) <> "" Then
                xlsSheet.cells(tmpCol3, 3) = VB.Trim(strYuatu2)
                xlsSheet.cells(tmpCol3, 4) = Format(gsngCalcP1(2), "0.00")
                strBuff = "D" & tmpCol3
                xlsSheet.Range(strBuff).NumberFormatLocal = "0.00"
            Else
                xlsSheet.Cells(tmpCol3, 1).RowHeight = 0
            End If

            '2010/08/31 窓下対応
            tmpCol3 = 17
            If VB.Trim(strYuatu3) <> "" Then
                xlsSheet.cells(tmpCol3, 3) = VB.Trim(strYuatu3)
                xlsSheet.cells(tmpCol3, 4) = Format(gsngCalcP1(3), "0.00")
                strBuff = "D" & tmpCol3
                xlsSheet.Range(strBuff).NumberFormatLocal = "0.00"
            Else
                xlsSheet.Cells(tmpCol3, 1).RowHeight = 0
            End If

            tmpCol3 = 18
            ' Row 18 shows a fixed 60 only when gintYuatuBuzaiGF is 1; otherwise it is hidden.
            If gintYuatuBuzaiGF = 1 Then
                xlsSheet.cells(tmpCol3, 3) = "－"
                xlsSheet.cells(tmpCol3, 4) = Format(60, "0.00")
                strBuff = "D" & tmpCol3
                xlsSheet.Range(strBuff).NumberFormatLocal = "0.00"
            Else
                xlsSheet.Cells(tmpCol3, 1).RowHeight = 0
            End If
        End If

        '-------------------------------------------------------------------------------------------------------------
        '整流板処理
        xlsSheet.cells(27, 4) = CsngMar2(sngVSA)
        '-------------------------------------------------------------------------------------------------------------
        xlsSheet.cells(28, 4) = Format(sngP0, "0.00")


        '外観図ファイル名
        strBuff = gIni.strWorkFolder & "\" & "PQImage.jpg"
        ' The picture in picPQ_1 is written to a temporary JPEG in the work folder so that Excel
        ' can insert it from a file.
        frmMain.picPQ_1.Image.Save(strBuff.Replace("\", "/"), System.Drawing.Imaging.ImageFormat.Jpeg)

        macName = "B30"
        ' The picture is placed at the top-left of B30 and embedded, not linked. Because it is
        ' added with zero size, the two Scale calls restore its original size; the -1 argument
        ' means relative to the original.
        With xlsSheet.Shapes.AddPicture(FileName:=strBuff, _
        LinkToFile:=False, SaveWithDocument:=True, Left:=CSng(xlsSheet.Range(macName).Left), _
        Top:=CSng(xlsSheet.Range(macName).top), Width:=0, Height:=0)
            .ScaleHeight(1, -1)
            .ScaleWidth(1, -1)
        End With

        ' The temporary JPEG is removed once it is embedded, since LinkToFile is False.
        If My.Computer.FileSystem.FileExists(strBuff) Then
            My.Computer.FileSystem.DeleteFile(strBuff)
        End If

        strACSo = ""
        '電源
        xlsSheet.cells(53, 2) = L_W.Hz & "Hz" '電源
        ' gintNoch must be at least 1 for this index into cmdNoti. The button's caption is printed
        ' as the special-specification text.
        strACSo = frmMain.cmdNoti(gintNoch - 1).Text
        '特殊仕様
        xlsSheet.cells(53, 3) = strACSo '特殊仕様
        tmpCol3 = 61
        tmpCnt = 2

        ' The company name goes in B61. Page text goes in L61, which is formatted as text and
        ' right-aligned so that "ﾍﾟｰｼﾞNo. n" is kept as written.
        xlsSheet.cells(tmpCol3, tmpCnt) = mstrPQKaisyaName

        'eFanｼｰｹﾝｽのページNo.挿入
        tmpCol2 = 61
        tmpCol3 = 12
        strQ = "L" & tmpCol2 & ":" & "L" & tmpCol2
        xlsSheet.Range(strQ).NumberFormatLocal = "@"

        xlsSheet.Range(strQ).HorizontalAlignment = xlRight

        ' The page counter is shared across calls, so each sheet printed in a run gets the next
        ' number.
        mintPQPageNo = mintPQPageNo + 1
        strQ = "ﾍﾟｰｼﾞNo. " & mintPQPageNo
        xlsSheet.cells(tmpCol2, tmpCol3) = strQ

        ' Only when the first tblHinbanD row had a value of 1 is the sheet switched to paper size
        ' 8, with orientation 1 (portrait).
        If tmpCol = 1 Then
            With xlsSheet.PageSetup
                .PaperSize = 8S 'XLPaper.xlPaperSizeA3
                .Orientation = 1S
            End With
        End If

        '正常終了
        On Error GoTo 0
        Exit Sub

        '異常処理
ERR_KankiCalcPrintDuct4:
        Dim strTrc As String
        strTrc = ""
        ' Any runtime error after the On Error statement lands here. A message is shown with the
        ' error number and its text.
        strTrc = "KankiCalcPrintDuct4 ERR=" & Format(Err.Number) & vbCrLf & _
                    ErrorToString(Err.Number)

        MsgBox(strTrc, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0
        Resume Next
    End Sub
End Module
