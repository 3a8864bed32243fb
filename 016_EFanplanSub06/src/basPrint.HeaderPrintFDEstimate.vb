' Prints the header block of an estimate detail sheet, and rewrites the prices of detail lines and
' their parts from the master item table. Header_Print first opens a sheet through
' basExcel.ExSheetOpen2. It then writes the revision notes, the version and page labels, the
' management number, the equipment group, the frequency and an optional tax note. Last, it sets
' the column X positions in Pz that the heading row and later rows share. The FDEstimate_ helpers
' choose a slave item number from gcmdMstHinAuto rows, and they alternate between A and B variants
' through the m_dicFDEstAbIx counter. NormalizeP_D2_Prices and NormalizeP_D_Price use the
' MstHin0New lookups to rewrite the formatted price strings held in P_D2 and P_D, and the Sub06_
' helpers read those results back.
Option Strict Off
Option Explicit On

Partial Module basPrint
    '20151215 <追加ここから>
    '20151215 <追加ここまで>
    '----- 20051104 -----
    '--------------------

    '20140401 <追加ここから>
    '20140401 <追加ここまで>

    'ヘッダーを印刷する
    Sub Header_Print(ByRef intCnt As Short)

        ' When ErrMsg returns True, execution resumes at the statement after the failing one.
        ' Otherwise the sub ends, so later header parts stay unprinted.
        On Error GoTo ErrorHandle

        Dim strBareName As String, strBaseName As String, strWork As String
        Dim strMsg As String
        Dim intAdComCheck As Short

        Dim lngRight As Single, lngTitleLeft As Single

        Dim lngTitleTop As Single

        ' Right-aligned text is placed at lngRight - 12 - lngTitleTop * byte length, so
        ' lngTitleTop acts here as a width per byte. For example, a 10-byte string starts at
        ' 209.021 - 12 - 15 = 182.021.
        lngRight = 209.021
        lngTitleTop = 1.5
        lngTitleLeft = 10


        ' Both the gintPrnSw = 2 branch and its Else run the same steps, so the sheet chosen
        ' depends only on mintBuCnt and mintNowGroup.
        If gintPrnSw = 2 Then
            ' With more than one unit, the sheet name gets "_" and mintBuCntNow + 1 appended. For
            ' example, mintBuCntNow = 0 gives a name ending in "明細_1".
            If mintBuCnt > 1 Then

                ' Group 20 uses the "B空調明細1" template and other groups use "B明細1". In each call
                ' the template goes first and "B表紙" third. If ExSheetOpen2 returns False, nothing
                ' is printed.
                If mintNowGroup = 20 Then
                    strBaseName = SetSheetName(intCnt) & "明細" & "_" & CStr(mintBuCntNow + 1)
                    strBareName = "B空調明細1"
                    strWork = "B表紙"
                    If basExcel.ExSheetOpen2(strBareName, strBaseName, strWork) = False Then Exit Sub
                Else
                    strBaseName = SetSheetName(intCnt) & "明細" & "_" & CStr(mintBuCntNow + 1)
                    strWork = "B明細1"
                    strBareName = "B表紙"
                    If basExcel.ExSheetOpen2(strWork, strBaseName, strBareName) = False Then Exit Sub
                End If

            Else

                If mintNowGroup = 20 Then
                    strBaseName = SetSheetName(intCnt) & "明細"
                    strBareName = "B空調明細1"
                    strWork = "B表紙"
                    If basExcel.ExSheetOpen2(strBareName, strBaseName, strWork) = False Then Exit Sub
                Else
                    strBaseName = SetSheetName(intCnt) & "明細"
                    strWork = "B明細1"
                    strBareName = "B表紙"
                    If basExcel.ExSheetOpen2(strWork, strBaseName, strBareName) = False Then Exit Sub
                End If

            End If

        Else

            If mintBuCnt > 1 Then

                If mintNowGroup = 20 Then
                    strBaseName = SetSheetName(intCnt) & "明細" & "_" & CStr(mintBuCntNow + 1)
                    strBareName = "B空調明細1"
                    strWork = "B表紙"
                    If basExcel.ExSheetOpen2(strBareName, strBaseName, strWork) = False Then Exit Sub
                Else
                    strBaseName = SetSheetName(intCnt) & "明細" & "_" & CStr(mintBuCntNow + 1)
                    strWork = "B明細1"
                    strBareName = "B表紙"
                    If basExcel.ExSheetOpen2(strWork, strBaseName, strBareName) = False Then Exit Sub
                End If

            Else

                If mintNowGroup = 20 Then
                    strBaseName = SetSheetName(intCnt) & "明細"
                    strBareName = "B空調明細1"
                    strWork = "B表紙"
                    If basExcel.ExSheetOpen2(strBareName, strBaseName, strWork) = False Then Exit Sub
                Else
                    strBaseName = SetSheetName(intCnt) & "明細"
                    strWork = "B明細1"
                    strBareName = "B表紙"
                    If basExcel.ExSheetOpen2(strWork, strBaseName, strBareName) = False Then Exit Sub
                End If

            End If

        End If

        '20160108 <追加ここから>
        If gintRevision_CommentSW = 1 Then
            ' strBareName and strBaseName are reused here as text buffers after the sheet is
            ' opened.
            strBareName = ""
            ' 20160108 <修正ここから>
            Select Case gintRevision_Ini_R   'R:改定フラグ
                Case 0
                    strBareName = "改定(" & Format(gdtRevision_Date_R, "yyyy/M/d") & ")後の価格"
                Case 1
                    strBareName = "改定(" & Format(gdtRevision_Date_R, "yyyy/M/d") & ")前の価格"
            End Select
            ' 20160108 <修正ここまで>

            strBaseName = ""
            ' The star note about revised items is only added when the revision flag is 0.
            If (gintRevision_Ini_R = 0) Then
                strBaseName = "備考欄の☆は価格改定(" & Format(gdtRevision_Date_R, "yyyy/M/d") & ")対象品です。"
            End If

            strMsg = ""
            intAdComCheck = 2
            ' Comment type 2 from getAddComment is put in front of the revision label when it
            ' isn't blank.
            strMsg = getAddComment(intAdComCheck)
            If Trim(strMsg) <> "" Then
                strBareName = strMsg & strBareName
            End If

            ' The two parts are joined with a full-width space, ChrW(12288), and written straight
            ' to cell A1 rather than through PrintData.
            If Trim(strBaseName) = "" Then
                xlsSheet.cells(1, 1) = strBareName
            Else
                xlsSheet.cells(1, 1) = strBareName & ChrW(12288) & strBaseName
            End If
        End If

        ' In eco mode, "chg" and "UD" plans leave a trailing space after the version number. RTrim
        ' removes it before the group number is added. For example, VerNo "3", PlanFlg "chg" and
        ' PlanGroupNo 2 give "3 chg", then "3 chg 2 ".
        If gIni.intEcoMode = 1 Then
            Select Case L_W.PlanFlg
                Case "chg"
                    strBaseName = L_W.VerNo & " chg "
                Case "UD"
                    strBaseName = L_W.VerNo & " UD "
                Case Else
                    strBaseName = L_W.VerNo
            End Select

            If L_W.PlanGroupNo > 1 Then '20180420

                strBaseName = RTrim(strBaseName)
                strBaseName = (strBaseName) & " " & CStr((L_W.PlanGroupNo)) & " "

            End If
        Else
            strBaseName = L_W.VerNo
        End If

        ' gXls_Col and gXls_Row are assigned just before each PrintData call in this routine, so
        ' each call sees the pair set for it.
        gXls_Col = 10 : gXls_Row = 1
        PrintData(lngRight - 12 - lngTitleTop * AnsiLenB(strBaseName), _
                Pz.Y(0), strBaseName)

        ' The page is shown one-based, with gintPage_Cnt + 1 padded by LRString, and it is
        ' right-aligned like the version label.
        strBaseName = "ページ" & LRString(1, 4, " ", CStr(gintPage_Cnt + 1))
        gXls_Col = 99

        PrintData(lngRight - 12 - lngTitleTop * AnsiLenB(strBaseName), _
            Pz.Y(1), strBaseName)


        '***************************************************************
        '***20140401 追加
        '********************************************ここから********
        strMsg = ""

        ' The Web house text is built only when at least one of the two numbers is non-blank. It
        ' is then joined in front of the management number with a full-width space.
        If Trim(mstrWebHouse_N1) = "" And Trim(mstrWebHouse_N2) = "" Then
        Else
            strMsg = "Webハウズ(物件No)：" & mstrWebHouse_N1 & ChrW(12288) & "(提案No)：" & mstrWebHouse_N2
        End If
        strBaseName = "管理No. " & Trim(frmMain.txtKanriNo.Text)
        '20140401 <修正ここから>
        If strMsg <> "" Then
            strBaseName = strMsg & ChrW(12288) & strBaseName
        End If
        '20140401 <修正ここまで>

        gXls_Col = 3 : gXls_Row = 2
        ' This text goes straight into row 2, column 3 of the sheet and is not placed by
        ' coordinates.
        xlsSheet.cells(gXls_Row, gXls_Col) = strBaseName

        '***************************************************************
        '***20140401 追加
        '********************************************ここまで********

        If mintNowGroup = 20 Then
            strWork = "空調機器"
        Else
            strWork = "換気送風設備機器"
        End If

        ' The frequency from mintHz follows the group label after fixed padding, for example
        ' "【空調機器】           60Hz".
        strBaseName = "【" & strWork & "】"
        strBaseName = strBaseName & "           " & mintHz & "Hz"
        gXls_Col = 1 : gXls_Row = 3
        PrintData(lngTitleLeft, Pz.Y(3), strBaseName)

        '税率表示 20181202
        Dim intTaxDisp As Short = 1
        ' gcmd is a shared command, so its CommandText is overwritten here. Every row of
        ' tblMituSitei is read and the last TaxDispFlg wins. With no rows, intTaxDisp stays 1 and
        ' the tax note is skipped.
        gcmd.CommandText = "select * from tblMituSitei"
        gdbRD = gcmd.ExecuteReader

        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read
                intTaxDisp = gdbRD.Item("TaxDispFlg")
            Loop
        End If
        ' The reader is closed before gcmd can be used for any later query.
        gdbRD.Close()

        ' The tax-rate note appears only when TaxDispFlg is 0 and prices include tax (intTaxFlg
        ' 0). It is right-aligned with a margin of 14 instead of 12.
        If intTaxDisp = 0 Then
            If gIni.intTaxFlg = 0 Then
                strBaseName = "　※本見積書は税率 " & L_W.ConsTax & "% を含んでいます。"
                gXls_Col = 8 : gXls_Row = 3
                PrintData(lngRight - 14 - lngTitleTop * AnsiLenB(strBaseName), Pz.Y(3), strBaseName)

            End If
        End If


        ' These X positions stay in Pz after the header, so the detail rows that follow line up
        ' under the headings printed below.
        gintTop_Line = 5
        Pz.X(0) = lngTitleLeft
        Pz.X(1) = 28
        Pz.X(2) = 123
        Pz.X(3) = 131
        Pz.X(4) = 152
        Pz.X(5) = 175
        Pz.X(14) = 198

        ' The derived columns work out to X(6) = 29, X(7) = 58, X(12) = 30 and X(13) = 59.
        ' Changing X(1) shifts all four.
        Pz.X(6) = Pz.X(1) + 1
        Pz.X(7) = Pz.X(6) + 29
        '20131024 <追加ここから>
        Pz.X(12) = Pz.X(6) + 1
        Pz.X(13) = Pz.X(7) + 1
        '20131024 <追加ここまで>
        '***20140401 追加
        '***ここから********************************
        gintLineCnt = 5

        strBaseName = " 系   統    "
        gXls_Col = 99
        PrintData(Pz.X(0), Pz.Y(gintLineCnt), strBaseName)

        strBaseName = "              品    名    及    び    仕    様                  "
        gXls_Col = 99
        PrintData(Pz.X(1), Pz.Y(gintLineCnt), strBaseName)

        strBaseName = " 数量 "
        gXls_Col = 99
        PrintData(Pz.X(2), Pz.Y(gintLineCnt), strBaseName)

        ' The price and amount headings say tax-included when intTaxFlg is 0 and tax-excluded
        ' otherwise, matching the tax note above.
        If gIni.intTaxFlg = 0 Then
            strBaseName = "  単価(税込)  "
        Else
            strBaseName = "  単価(税抜)  "
        End If
        gXls_Col = 8 : gXls_Row = 4
        PrintData(Pz.X(3), Pz.Y(gintLineCnt), strBaseName)

        If gIni.intTaxFlg = 0 Then
            strBaseName = "  金 額(税込)  "
        Else
            strBaseName = "  金 額(税抜)  "
        End If
        gXls_Col = 9 : gXls_Row = 4
        PrintData(Pz.X(4), Pz.Y(gintLineCnt), strBaseName)
        strBaseName = "  備      考  "
        gXls_Col = 99
        PrintData(Pz.X(5), Pz.Y(gintLineCnt), strBaseName)

        '***20140401 追加
        '***ここまで********************************

        On Error GoTo 0

        Exit Sub
' Reached only through On Error. The normal path leaves at the Exit Sub above.
ErrorHandle:
        If ErrMsg(Err.Number, "Header_Print") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0

    End Sub

    '
    '検討見積書の　改修（単価）対応（削除されたのに追加）
    '
    Private Sub FDEstimate_ReadPairIPflg(ByRef rd As OleDb.OleDbDataReader, _
                                         ByRef intOut As Integer, ByRef blnKnown As Boolean)
        ' The outputs are reset first, so any early exit or suppressed error leaves 0 and False.
        ' blnKnown becomes True only for a non-zero IPflg, so a stored 0 reads the same as no
        ' value.
        intOut = 0
        blnKnown = False
        On Error Resume Next

        If rd Is Nothing Then GoTo errout
        If IsDBNull(rd("IPflg")) = True Then GoTo errout
        intOut = CIntSafty(rd("IPflg").ToString())
        If intOut <> 0 Then blnKnown = True
errout:

        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' The base number is the trimmed, uppercased input with one trailing A or B removed. For
    ''' example, " abc12a " gives "ABC12". Inputs of one character or less come back unchanged, so
    ''' "A" stays "A".
    ''' </summary>
    Private Function FDEstimate_GetHinbanBase(ByVal strHinban As String) As String
        Dim strWork As String, strWork1 As String
        strWork = UCase(Trim(strHinban))
        If Len(strWork) <= 1 Then Return strWork
        strWork1 = Right(strWork, 1)
        If strWork1 = "A" Or strWork1 = "B" Then
            strWork = Left(strWork, Len(strWork) - 1)
        End If
        Return strWork
    End Function

    ''' <summary>
    ''' The result is the first match found in this order: an exact match, a variant with the same
    ''' suffix, alternating A and B, any base match, then the only candidate. An empty string means
    ''' nothing matched.
    ''' </summary>
    Private Function FDEstimate_SelectTargetHinban(ByVal strSourceHinban As String, Optional ByVal intIPflgForAbKey As Integer = 0) As String
        Dim strRet As String
        Dim strHinban() As String
        Dim intCntHinban As Integer
        Dim rd As OleDb.OleDbDataReader
        Dim i As Integer
        Dim strBaseHinban As String
        Dim strSourceUc As String

        strRet = ""
        ' gcmdMstHinAuto is executed as already prepared, so its query and parameters must be set
        ' before this call.
        rd = gcmdMstHinAuto.ExecuteReader()
        strBaseHinban = FDEstimate_GetHinbanBase(strSourceHinban)
        strSourceUc = UCase(Trim(strSourceHinban))
        ' Only the first 32 non-blank slave numbers are kept, and any further rows are read but
        ' ignored.
        ReDim strHinban(31)
        intCntHinban = 0
        If rd.HasRows = True Then
            Do While rd.Read
                If IsDBNull(rd("Hinban_Slave")) = False Then
                    Dim strThis As String
                    strThis = Trim(rd("Hinban_Slave").ToString())
                    If strThis <> "" And intCntHinban <= UBound(strHinban) Then
                        strHinban(intCntHinban) = strThis
                        intCntHinban = intCntHinban + 1
                    End If
                End If
            Loop
        End If
        rd.Close()
        If intCntHinban = 0 Then Return strRet

        ' An exact match ignores case and surrounding spaces, but the slave number is returned as
        ' stored.
        For i = 0 To intCntHinban - 1
            If UCase(Trim(strHinban(i))) = strSourceUc Then
                strRet = strHinban(i)
                GoTo hell
            End If
        Next

        Dim strWork As String
        ' A source ending in A or B prefers a candidate with the same suffix and base. For
        ' example, "ABC12A" picks "ABC12A" over "ABC12B".
        If Len(strSourceUc) >= 1 Then
            strWork = Right(strSourceUc, 1)
            If strWork = "A" Or strWork = "B" Then
                For i = 0 To intCntHinban - 1
                    Dim strFd As String
                    strFd = UCase(Trim(strHinban(i)))
                    If Len(strFd) >= 1 Then
                        If Right(strFd, 1) = strWork Then
                            If FDEstimate_GetHinbanBase(strHinban(i)) = strBaseHinban Then
                                strRet = strHinban(i)
                                GoTo hell
                            End If
                        End If
                    End If
                Next
            End If
        End If

        ' For a source without a suffix, the last A variant and the last B variant sharing its
        ' base are recorded.
        If Len(strSourceUc) >= 1 Then
            strWork = Right(strSourceUc, 1)
            If strWork <> "A" And strWork <> "B" Then
                Dim intIdxAri As Integer
                Dim intIdxAro As Integer
                intIdxAri = -1
                intIdxAro = -1
                For i = 0 To intCntHinban - 1
                    Dim strFd As String
                    strFd = UCase(Trim(strHinban(i)))
                    If FDEstimate_GetHinbanBase(strHinban(i)) = strBaseHinban Then
                        If Len(strFd) >= 1 Then
                            If Right(strFd, 1) = "A" Then intIdxAri = i
                            If Right(strFd, 1) = "B" Then intIdxAro = i
                        End If
                    End If
                Next
                ' When both variants exist, calls alternate by a count stored under the key
                ' "IPflg|base", for example "0|ABC12". Even counts return A and odd counts return
                ' B, so the first call gets A, the second B, the third A.
                If intIdxAri >= 0 And intIdxAro >= 0 Then
                    Dim strWkKey As String
                    Dim intSelAB As Integer
                    strWkKey = intIPflgForAbKey & "|" & strBaseHinban
                    intSelAB = 0
                    If m_dicFDEstAbIx.ContainsKey(strWkKey) = True Then
                        intSelAB = m_dicFDEstAbIx(strWkKey)
                    End If
                    m_dicFDEstAbIx(strWkKey) = intSelAB + 1
                    If (intSelAB Mod 2) = 0 Then
                        strRet = strHinban(intIdxAri)
                    Else
                        strRet = strHinban(intIdxAro)
                    End If
                    GoTo hell
                End If
            End If
        End If

        ' With no better match, this returns the first candidate sharing the base. For example,
        ' source "ABC12A" returns "ABC12B" when that is the only variant.
        For i = 0 To intCntHinban - 1
            If FDEstimate_GetHinbanBase(strHinban(i)) = strBaseHinban Then
                strRet = strHinban(i)
                GoTo hell
            End If
        Next

        ' A single candidate is returned even when its base differs. With several unmatched
        ' candidates the result stays "".
        If intCntHinban = 1 Then
            strRet = strHinban(0)
            GoTo hell
        End If

hell:
        Return strRet
    End Function

    ''' <summary>
    ''' The result is the highest of Tanka1, Tanka2 and Tanka3 over every row whose Hinban or MainPN
    ''' equals the input. It is 0 for blank input, no rows or no positive price. OleDb binds "?" by
    ''' position, so the two AddWithValue calls must stay in this order.
    ''' </summary>
    Private Function GetReferenceListTanka(ByVal strHinban As String) As Long
        Dim lngRet As Long
        Dim rd As OleDb.OleDbDataReader
        Dim cmdHead As OleDb.OleDbCommand
        Dim strHanbanMod As String
        lngRet = 0
        strHanbanMod = Trim(strHinban)
        If strHanbanMod = "" Then Return lngRet
        ' With errors suppressed, a failed query or read returns whatever maximum was gathered so
        ' far, often 0.
        On Error Resume Next
        Call OpenMstDB()
        cmdHead = New OleDb.OleDbCommand
        cmdHead.Connection = gcnMstDatabase
        cmdHead.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) ORDER BY Hinban"
        cmdHead.Parameters.AddWithValue("@Hinban", strHanbanMod)
        cmdHead.Parameters.AddWithValue("@MainPN", strHanbanMod)
        rd = cmdHead.ExecuteReader()
        If rd Is Nothing = False Then
            If rd.HasRows = True Then
                Dim lngT1 As Long, lngT2 As Long, lngT3 As Long, lngTmax As Long
                While rd.Read
                    lngT1 = CLngSafty(rd("Tanka1").ToString())
                    lngT2 = CLngSafty(rd("Tanka2").ToString())
                    lngT3 = CLngSafty(rd("Tanka3").ToString())
                    lngTmax = Math.Max(lngT1, Math.Max(lngT2, lngT3))
                    If lngTmax > lngRet Then lngRet = lngTmax
                End While
            End If
        End If
        If rd Is Nothing = False Then
            If rd.IsClosed = False Then rd.Close()
        End If
        cmdHead.Dispose()

        On Error GoTo 0

        Return lngRet
    End Function

    ''' <summary>
    ''' Returns True when any matching row has "参考価格" in its separately column. It uses the same
    ''' query and binding order as GetReferenceListTanka.
    ''' </summary>
    Private Function IsReferencePriceHinban(ByVal strHinban As String) As Boolean
        Dim blnRet As Boolean
        Dim rd As OleDb.OleDbDataReader
        Dim cmdHead As OleDb.OleDbCommand
        Dim strHanbanMod As String
        blnRet = False
        strHanbanMod = Trim(strHinban)
        If strHanbanMod = "" Then Return blnRet
        On Error Resume Next
        Call OpenMstDB()
        cmdHead = New OleDb.OleDbCommand
        cmdHead.Connection = gcnMstDatabase
        cmdHead.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) ORDER BY Hinban"
        cmdHead.Parameters.AddWithValue("@Hinban", strHanbanMod)
        cmdHead.Parameters.AddWithValue("@MainPN", strHanbanMod)
        rd = cmdHead.ExecuteReader()
        If rd Is Nothing = False Then
            If rd.HasRows = True Then
                While rd.Read
                    Dim strWork As String
                    strWork = Trim(rd("separately").ToString())
                    If InStr(strWork, "参考価格") > 0 Then
                        blnRet = True
                        Exit While
                    End If
                End While
            End If
        End If
        If rd Is Nothing = False Then
            If rd.IsClosed = False Then rd.Close()
        End If
        cmdHead.Dispose()

        On Error GoTo 0

        Return blnRet
    End Function

    ''' <summary>
    ''' Rows 0 to intCount - 1 are rewritten in place. Rows with a blank part number or Syu_Hand 102
    ''' are left as they are.
    ''' </summary>
    Private Sub NormalizeP_D2_Prices(ByVal intCount As Short)
        Dim intCnt As Short
        For intCnt = 0 To intCount - 1
            Dim strHin As String
            strHin = Trim(P_D2(intCnt).bu_hin)
            If strHin = "" Then Continue For
            If P_D2(intCnt).Syu_Hand = 102 Then Continue For

            Dim intSuu As Integer
            intSuu = CIntSafty(P_D2(intCnt).Bu_suu)
            Dim lngTanka As Long
            lngTanka = 0
            ' A reference-price part takes its list price, then GetTanka, then its stored default,
            ' and the first positive value wins. That price is used unchanged, without
            ' CalcTaskPrice. For example, 12,000 with quantity 3 gives an amount of "36,000".
            If IsReferencePriceHinban(strHin) = True Then
                lngTanka = CLngSafty(GetReferenceListTanka(strHin))
                If lngTanka <= 0 Then
                    lngTanka = CLngSafty(GetTanka(strHin))
                End If
                If lngTanka <= 0 Then
                    lngTanka = CLngSafty(P_D2(intCnt).Bu_tanDef)
                End If
                P_D2(intCnt).Bu_tanDef = LRString(1, 11, " ", Format(lngTanka, "###,###,##0"))
                P_D2(intCnt).Bu_tan = LRString(1, 11, " ", Format(lngTanka, "###,###,##0"))
                P_D2(intCnt).Bu_kin = LRString(1, 11, " ", Format(lngTanka * intSuu, "###,###,##0"))
            Else
                Dim lngT1 As Long
                lngT1 = CLngSafty(P_D2(intCnt).Bu_tanDef)
                lngTanka = lngT1
                P_D2(intCnt).Bu_tanDef = LRString(1, 11, " ", Format(lngTanka, "###,###,##0"))
                ' With gintTanka3_NG set to 1, a zero default price shows the "価格不明" text and a
                ' zero amount instead of a computed price.
                If lngTanka = 0 And gintTanka3_NG = 1 Then
                    P_D2(intCnt).Bu_tan = "   価格不明"
                    P_D2(intCnt).Bu_kin = LRString(1, 11, " ", Format(0, "###,###,##0"))
                Else
                    Dim lngt2 As Long
                    ' The default price is kept as tankaDef, while the shown price and amount use
                    ' the CalcTaskPrice result.
                    lngt2 = CLngSafty(CalcTaskPrice(lngTanka))
                    P_D2(intCnt).Bu_tan = LRString(1, 11, " ", Format(lngt2, "###,###,##0"))
                    P_D2(intCnt).Bu_kin = LRString(1, 11, " ", Format(lngt2 * intSuu, "###,###,##0"))
                End If
            End If
        Next
    End Sub

    Private Sub NormalizeP_D_Price(ByVal intCnt As Short)
        '明細行の価格を単価マスタと同じにする
        Dim strHin As String
        strHin = Trim(D_C1(intCnt).Hinban)
        If strHin = "" Then Exit Sub
        Dim intSuu As Integer
        ' The quantity comes from P_D.dai, or from the D_C1 row's daisu when that is not positive.
        intSuu = CIntSafty(P_D.dai)
        If intSuu <= 0 Then
            intSuu = CIntSafty(D_C1(intCnt).daisu)
        End If

        Dim lngTanka As Long
        lngTanka = 0
        ' The fallback order is list price, then P_D.tankaDef, then D_C1.tankaDef. For the
        ' non-reference case below, the two stored defaults are tried in the reverse order.
        If IsReferencePriceHinban(strHin) = True Then
            lngTanka = CLngSafty(GetReferenceListTanka(strHin))
            If lngTanka <= 0 Then
                lngTanka = CLngSafty(P_D.tankaDef)
            End If
            If lngTanka <= 0 Then
                lngTanka = CLngSafty(D_C1(intCnt).tankaDef)
            End If
            P_D.tankaDef = LRString(1, 11, " ", Format(lngTanka, "###,###,##0"))
            P_D.tanka = LRString(1, 11, " ", Format(lngTanka, "###,###,##0"))
            P_D.Kingaku = LRString(1, 11, " ", Format(lngTanka * intSuu, "###,###,##0"))
        Else
            Dim lngT1 As Long
            Dim lngT3 As Long
            lngT1 = CLngSafty(D_C1(intCnt).tankaDef)
            If lngT1 <= 0 Then
                lngT1 = CLngSafty(P_D.tankaDef)
            End If

            lngTanka = lngT1

            P_D.tankaDef = LRString(1, 11, " ", Format(lngTanka, "###,###,##0"))
            ' Unlike NormalizeP_D2_Prices, this has no "価格不明" branch, so a zero default still goes
            ' through CalcTaskPrice.
            lngT3 = CLngSafty(CalcTaskPrice(lngTanka))
            P_D.tanka = LRString(1, 11, " ", Format(lngT3, "###,###,##0"))
            P_D.Kingaku = LRString(1, 11, " ", Format(lngT3 * intSuu, "###,###,##0"))
        End If

    End Sub

    ''' <summary>
    ''' Returns the Kingaku of the first H_D entry whose bangou equals rid, or 0 when none does.
    ''' Errors are suppressed, so a failed conversion also leaves 0.
    ''' </summary>
    Private Function Sub06_KingakuFromH_D_ByBangou(ByVal rid As Short) As Long
        Dim lngRet As Long
        Dim intCnt As Integer
        '***番号が一致する明細をセット
        On Error Resume Next
        lngRet = 0
        For intCnt = 0 To UBound(H_D.bangou) - 1
            If CIntSafty(H_D.bangou(intCnt)) = rid Then
                lngRet = CLngSafty(H_D.Kingaku(intCnt))
                Return lngRet
            End If
        Next

        On Error GoTo 0
        Return lngRet
    End Function

    ''' <summary>
    ''' The line total is P_D.Kingaku plus the Bu_kin of each of the first gintOPTCnt P_D2 rows
    ''' whose Out_Flg isn't 1. It reads the formatted strings, so the normalize routines must have
    ''' run first.
    ''' </summary>
    Private Function Sub06_DetailLineKingakuAfterNormalize(ByVal intCnt As Short) As Long
        Dim lngKin As Long
        Dim intCntIn As Short
        lngKin = CLngSafty(P_D.Kingaku)
        For intCntIn = 0 To gintOPTCnt - 1
            If P_D2(intCntIn).Out_Flg <> 1 Then
                lngKin = lngKin + CLngSafty(P_D2(intCntIn).Bu_kin)
            End If
        Next
        ' A "Duct" line with a zero total, and RoomID 310, 311 or 400 to 499, takes its amount
        ' from H_D instead. For example, RoomID 420 looks up bangou 420.
        If lngKin = 0 And Trim(D_C1(intCnt).Hinban) = "Duct" Then
            Dim rid As Short
            rid = D_C1(intCnt).RoomID
            If (rid = 310 Or rid = 311 Or (rid >= 400 And rid < 500)) Then
                lngKin = Sub06_KingakuFromH_D_ByBangou(rid)
            End If
        End If
        Return lngKin
    End Function

    ''' <summary>
    ''' Returns the trimmed bu_hin of the first of the gintOPTCnt rows with a part number, or ""
    ''' when all are blank.
    ''' </summary>
    Private Function Sub06_FirstMaterialHinbanFromP_D2() As String
        Dim strHin As String
        Dim intIn As Short
        strHin = ""
        For intIn = 0 To gintOPTCnt - 1
            If Trim(P_D2(intIn).bu_hin) <> "" Then
                strHin = Trim(P_D2(intIn).bu_hin)
                Exit For
            End If
        Next
        Return strHin
    End Function

    ''' <summary>
    ''' True for RoomID 500 to 699, with 500 included and 700 excluded.
    ''' </summary>
    Private Function Sub06_IsTblEstimateNewD_C1Row(ByVal intCnt As Short) As Boolean
        Return (D_C1(intCnt).RoomID >= 500 And D_C1(intCnt).RoomID < 700)
    End Function

End Module
