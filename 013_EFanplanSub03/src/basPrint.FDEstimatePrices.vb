' Builds and prices the rows of the provisional estimate printout. Get_TourokuDATA_EST fills D_C1
' with one row for each category found in tblEstCalc. D_init blanks the fixed-width buffers H_D,
' D_Opt, P_D and P_D2, and lrm_string pads text to a width. The two normalizers rewrite the unit
' price and amount text of P_D for one D_C1 row and of the P_D2 parts, using the MstHin0New
' reference list price when Separately contains 参考価格 and otherwise passing the default price
' through CalcTaskPrice. FDEstimate_SelectTargetHinban chooses a slave part number and keeps A/B
' alternation state in m_dicFDEstAbIx, while the FD-type lookup caches tblHinHoodControl flags per
' plan.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Partial Module basPrint

    ''' <summary>
    ''' Scans tblEstCalc in the fixed order FY-0, FY-1, VB, ZZ and packs each category that has at
    ''' least one row into Syu2, so D_C1 indexes follow that order. For example, if only FY-1 and ZZ
    ''' have rows, Syu2 becomes {"FY-1","ZZ"}, intCheck is 2, D_C1(0) is the FY-1 row and D_C1(1) is
    ''' the ZZ row.
    ''' </summary>
    Public Function Get_TourokuDATA_EST() As Boolean
        '************************************************************************************************
        '   機　能：tblEstCalc に存在する種別ごとに D_C1 を作成する
        '   返り値：False   データーベースエラー
        '           True    完了
        '   作　成：00/03/01
        '************************************************************************************************
        Dim intCheck As Short, intCnt As Short '11/18
        Dim Syu(4) As String
        Dim Syu2(4) As String
        Dim bolPhase As Boolean
        Dim Keitou As String = ""
        Dim bolMode As Short = 0

        On Error GoTo DB_PROC_Err
        ReDim D_C1(0)

        '（tblEstCalc）のFY-0とFY-1とVBとその他をVB、FY-0,FY-1、その他
        Syu(0) = "FY-0" : Syu(1) = "FY-1" : Syu(2) = "VB" : Syu(3) = "ZZ"
        For intCnt = 0 To 3
            Syu2(intCnt) = ""
        Next
        '書き込んだ品番を検索する（システム(H)の部材の部での検索でない場合)
        intCheck = 0
        bolMode = 0
        For intCnt = 0 To 3
            ' The query only tests whether the category exists. The reader is read once and closed
            ' before the next pass because gcmdEst is reused for every category.
            gcmdEst.CommandText = "select * from tblEstCalc WHERE Syu='" & Syu(intCnt) & "' ORDER BY Syu,Hinban"   ' tblZHWKから'tblEstCalcに変更したので'12/03/21
            gdbRDEst = gcmdEst.ExecuteReader() ' データリーダーオブジェクト
            bolPhase = gdbRDEst.HasRows
            If bolPhase = True Then
                Call gdbRDEst.Read()
                Syu2(intCheck) = Syu(intCnt)
                intCheck = intCheck + 1
            End If
            gdbRDEst.Close()
        Next
        ' ReDim without Preserve discards the D_C1(0) created at the start and sizes the array
        ' from the number of categories found.
        ReDim D_C1(intCheck)    '11/18
        For intCnt = 0 To intCheck - 1
            Keitou = ""
            Select Case Syu2(intCnt)
                Case "FY-0" : Keitou = "FY品番" : bolMode = 0
                Case "FY-1" : Keitou = "FY品番" : bolMode = 1
                Case "VB" : Keitou = "VB品番" : bolMode = 0
                Case "ZZ" : Keitou = "その他" : bolMode = 0
            End Select

            ' FY-1 is the only category that sets bolMode to 1. It gets rec_no and RoomID 460 and
            ' kisyu_no 50, and every other category gets 450 and kisyu_no 1.
            ' GetEffectiveMintFDTypeForEstimateLine later reads kisyu_no to choose between FD_OA
            ' and QhiFD.
            If bolMode = 1 Then     '部材の場合
                D_C1(intCnt).rec_no = 460          '12/08/29
                D_C1(intCnt).RoomID = 460          '12/08/29
                D_C1(intCnt).Hinban = Syu2(intCnt) '12/08/29
                D_C1(intCnt).kisyu_no = 50
                D_C1(intCnt).keisiki = "ダクト用部材"
            Else '機種部材の場合
                D_C1(intCnt).rec_no = 450          '12/08/29
                D_C1(intCnt).RoomID = 450          '12/08/29
                D_C1(intCnt).Hinban = Syu2(intCnt) '12/08/29
                D_C1(intCnt).kisyu_no = 1
                D_C1(intCnt).keisiki = "部材"
            End If
            D_C1(intCnt).Keitou = Keitou

            D_C1(intCnt).RoomName = ""
            D_C1(intCnt).daisu = 1          '台数
            D_C1(intCnt).tanka = 0      '単価
            D_C1(intCnt).RoomIDSub = 0  '9/21追加
        Next
        Get_TourokuDATA_EST = True
        On Error GoTo 0
        Exit Function

DB_PROC_Err:
        ' When ErrMsg returns True, execution resumes after the failing statement and can still
        ' reach the True result. Otherwise the function returns False.
        If ErrMsg(Err.Number, "Get_TourokuDATA") Then
            On Error GoTo 0
            Resume Next
        End If
        Get_TourokuDATA_EST = False
        On Error GoTo 0
    End Function


    '文字列の左詰め、右詰め、中央寄せ
    Public Function lrm_string(ByRef intSw As Short, ByRef intKeta As Short, ByRef strMoji As String, ByRef strMojiretu As String) As String
        Dim intSpc As Short
        Dim strString As String '11/05
        On Error GoTo lrm_string_Err

        ' intSpc is the fill needed, measured with AnsiLenB on the trimmed text. With intKeta 10
        ' and "ABC", intSpc is 7. Right-justifying then gives seven fill characters followed by
        ' ABC. Only the first character of strMoji is used as the fill, and any intSw other than 0
        ' or 1 centres the text.
        intSpc = intKeta - AnsiLenB(Trim(strMojiretu))
        If intSpc > 0 Then
            If intSw = 0 Then           '左詰め
                strString = Trim(strMojiretu) & New String(CChar(strMoji), intSpc)
            Else
                If intSw = 1 Then           '右詰め
                    strString = New String(CChar(strMoji), intSpc) & Trim(strMojiretu)
                Else                        '中央寄せ
                    ' The left side gets intSpc \ 2 and the right side gets the rest. An intSpc of
                    ' 3 gives 1 and 2, and 5 gives 2 and 3.
                    strString = New String(CChar(strMoji), intSpc \ 2) & Trim(strMojiretu) & New String(CChar(strMoji), intSpc - intSpc \ 2)
                End If
            End If
        Else
            ' When the text already fills the width, the trimmed text is cut to intKeta bytes.
            strString = AnsiLeftB(Trim(strMojiretu), intKeta)
        End If
        lrm_string = strString
        On Error GoTo 0
        Exit Function

lrm_string_Err:
        If ErrMsg(Err.Number, "lrm_string") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Function

    ''' <summary>
    ''' Resets the buffer selected by intSw: strings become spaces at their print widths and numbers
    ''' become 0. Codes 2, 3 and 4 and any unlisted code change nothing. Code 9 clears every D_Opt
    ''' element up to UBound, while code 11 clears only the first gintOPTCnt entries of P_D2, so
    ''' P_D2 must hold at least that many.
    ''' </summary>
    Public Sub D_init(ByRef intSw As Short)
        Dim x As Short

        On Error GoTo D_init_Err


        Select Case intSw
            Case 0      '仮見積ヘッダー
                '項目名
                H_D.jouken1 = New String(" ", 40)            '条件書１行目
                H_D.jouken2 = New String(" ", 40)            '条件書2行目
                H_D.nouyy = 0                '納期-年
                H_D.noumm = 0                '納期-月
                H_D.noudd = 0                '納期-日
                H_D.nou_place1 = New String(" ", 40) '納入場所1行目
                H_D.nou_place2 = New String(" ", 40) '納入場所2行目
                H_D.untin1 = New String(" ", 40)     '運賃１行目
                H_D.untin2 = New String(" ", 40)     '運賃2行目
                H_D.yuko_days = 0            '有効期限日数
                For x = 0 To 8
                    H_D.bikou(x) = New String(" ", 40) '備考
                Next
            Case 2      '仮見積品番の位置入力
                '項目名
            Case 3      '仮見積本体１(Y-R)
                '項目名
            Case 4      '仮見積本体２(T-)
                '項目名
            Case 9       '仮見積オプション
                For x = 0 To UBound(D_Opt)
                    D_Opt(x).Bu_hinban = New String(" ", 16)                   '部品品番
                    D_Opt(x).keisiki = New String(" ", 40)                      '計算書、形式
                    D_Opt(x).tanka = 0                                          '単価
                    D_Opt(x).daisu = 0                                          '台数
                    D_Opt(x).Syu_Hand = 0                                       '機種か品種かです
                Next
            Case 10     '仮見積本体１(D_C1)
                P_D.Keitou = New String(" ", 16)     ''系統
                P_D.Hinban = New String(" ", 16)     '品番
                P_D.keisiki = New String(" ", 41)    '計算書
                P_D.dai = New String(" ", 5)         '台数
                P_D.tanka = New String(" ", 11)      '単価
                P_D.Kingaku = New String(" ", 13)    '金額
                P_D.furyo = New String(" ", 6)       '不良
            Case 11     'オトス部品表	D_C[上下左右-1不足数]
                For x = 0 To gintOPTCnt - 1  '12/09/07
                    P_D2(x).bu_hin = New String(" ", 16)        '部品品番
                    P_D2(x).Bu_kei = New String(" ", 40)        '計算書、形式
                    P_D2(x).Bu_suu = New String(" ", 10)        '台数
                    P_D2(x).Bu_tan = New String(" ", 11)          '単価
                    P_D2(x).Bu_kin = New String(" ", 13)        '金額
                    P_D2(x).Syu_Hand = 0
                Next
        End Select
        On Error GoTo 0
        Exit Sub

D_init_Err:
        If ErrMsg(Err.Number, "D_init") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Reads IPflg from the row the reader is already positioned on. Both outputs are reset first,
    ''' so a missing reader, a null value or an error skipped by Resume Next leaves 0 and False.
    ''' blnKnown is True only for a nonzero flag.
    ''' </summary>
    Private Sub FDEstimate_ReadPairIPflg(ByRef rd As OleDbDataReader, ByRef intOut As Integer, ByRef blnKnown As Boolean)
        intOut = 0
        blnKnown = False

        On Error Resume Next
        If rd Is Nothing Then Exit Sub
        If IsDBNull(rd("IPflg")) Then Exit Sub
        intOut = CIntSafty(rd("IPflg").ToString())
        If intOut <> 0 Then blnKnown = True
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Upper-cases and trims the text, then drops one trailing A or B only when the text is longer
    ''' than one character. "x12a " becomes "X12", while "A" stays "A".
    ''' </summary>
    Private Function FDEstimate_GetHinbanBase(ByVal strHinban As String) As String
        Dim strOut As String
        Dim strSuf As String

        strOut = UCase(Trim(strHinban))
        If Len(strOut) > 1 Then
            strSuf = Right(strOut, 1)
            If strSuf = "A" Or strSuf = "B" Then
                strOut = Left(strOut, Len(strOut) - 1)
            End If
        End If
        FDEstimate_GetHinbanBase = strOut
    End Function

    ''' <summary>
    ''' Picks one candidate from the rows of gcmdMstHinAuto, whose command text must be set before
    ''' the call. The rules are tried in order: exact match, then same suffix and base, then A/B
    ''' alternation for a source without a suffix, then the first candidate with the same base, then
    ''' a sole candidate. If none applies, the result is "".
    ''' </summary>
    Private Function FDEstimate_SelectTargetHinban(ByVal strSourceHinban As String, Optional ByVal intIPflgForAbKey As Integer = 0) As String
        Dim rd As OleDbDataReader
        Dim strBase As String
        Dim strSourceNorm As String
        Dim strScope As String
        Dim strHB As String
        Dim strHB2 As String
        Dim strCandidate(31) As String
        Dim intCandCnt As Integer
        Dim i As Integer
        Dim strChosen As String

        strChosen = ""
        rd = gcmdMstHinAuto.ExecuteReader
        strBase = FDEstimate_GetHinbanBase(strSourceHinban)
        strSourceNorm = UCase(Trim(strSourceHinban))


        intCandCnt = 0
        If rd.HasRows Then
            Do While rd.Read
                If Not IsDBNull(rd("Hinban_Slave")) Then
                    strHB = Trim(rd("Hinban_Slave").ToString)
                    ' Only the first 32 non-blank Hinban_Slave values are kept (indexes 0 to 31),
                    ' and later rows are read but ignored.
                    If strHB <> "" And intCandCnt <= UBound(strCandidate) Then
                        strCandidate(intCandCnt) = strHB
                        intCandCnt = intCandCnt + 1
                    End If
                End If
            Loop
        End If
        rd.Close()
        ' With no candidates, strChosen stays "", which is also the result when no later rule
        ' matches.
        If intCandCnt = 0 Then
            '中間マスター上に見つからないときは指定品番を使う
        Else
            '用途.csvの品番と同じ文字列があればそれを優先
            For i = 0 To intCandCnt - 1
                ' The comparison is made after trimming and upper-casing on both sides, so "x12 "
                ' matches "X12".
                If UCase(Trim(strCandidate(i))) = strSourceNorm Then
                    strChosen = strCandidate(i)
                    GoTo FDEstimate_SelectTargetHinban_Exit
                End If
            Next i

            '用途.csvの品番がA or Bで終わっているならば、同じベース品番でペアありの場合そちらを優先
            If Len(strSourceNorm) >= 1 Then
                strScope = Right(strSourceNorm, 1)
                If strScope = "A" Or strScope = "B" Then
                    For i = 0 To intCandCnt - 1
                        strHB2 = UCase(Trim(strCandidate(i)))
                        If Len(strHB2) >= 1 Then
                            ' A candidate qualifies only if it ends in the same letter as the
                            ' source and strips to the same base.
                            If Right(strHB2, 1) = strScope AndAlso FDEstimate_GetHinbanBase(strCandidate(i)) = strBase Then
                                strChosen = strCandidate(i)
                                GoTo FDEstimate_SelectTargetHinban_Exit
                            End If
                        End If
                    Next i
                End If
            End If

            '用途.csvの品番がA or Bで終わらない場合、同じベース品番でA / Bの両方があればそれらを交互に返す
            If Len(strSourceNorm) >= 1 Then
                strScope = Right(strSourceNorm, 1)
                ' Example: source "X12" with candidates "X12A" and "X12B" gives intASeq and
                ' intBSeq both set. If several candidates end in the same letter, the last one in
                ' reader order is used.
                If strScope <> "A" And strScope <> "B" Then
                    Dim intASeq As Integer
                    Dim intBSeq As Integer
                    Dim strCand As String
                    Dim strAbKey As String
                    Dim intCurSeq As Integer
                    intASeq = -1
                    intBSeq = -1
                    For i = 0 To intCandCnt - 1
                        strCand = UCase(Trim(strCandidate(i)))
                        If FDEstimate_GetHinbanBase(strCandidate(i)) = strBase AndAlso Len(strCand) >= 1 Then
                            If Right(strCand, 1) = "A" Then intASeq = i
                            If Right(strCand, 1) = "B" Then intBSeq = i
                        End If
                    Next i
                    If intASeq >= 0 AndAlso intBSeq >= 0 Then
                        ' The key includes intIPflgForAbKey, so the same base keeps separate
                        ' alternation counters for different flags.
                        strAbKey = CStr(intIPflgForAbKey) & "|" & strBase
                        intCurSeq = 0
                        ' m_dicFDEstAbIx persists across calls. For key "0|X12", the first call
                        ' sees 0 and returns X12A, the second sees 1 and returns X12B, and the
                        ' third returns X12A again. If the dictionary is emptied, alternation
                        ' restarts at A.
                        If m_dicFDEstAbIx.ContainsKey(strAbKey) Then intCurSeq = m_dicFDEstAbIx(strAbKey)
                        m_dicFDEstAbIx(strAbKey) = intCurSeq + 1
                        If (intCurSeq Mod 2) = 0 Then
                            strChosen = strCandidate(intASeq)
                        Else
                            strChosen = strCandidate(intBSeq)
                        End If
                        GoTo FDEstimate_SelectTargetHinban_Exit
                    End If
                End If
            End If

            '従来通り：同じベース品番を先頭優先
            For i = 0 To intCandCnt - 1
                ' This takes the first same-base candidate in reader order, so the ORDER BY of the
                ' caller's query decides the winner.
                If FDEstimate_GetHinbanBase(strCandidate(i)) = strBase Then
                    strChosen = strCandidate(i)
                    GoTo FDEstimate_SelectTargetHinban_Exit
                End If
            Next i

            '基本ルール：単一であればそれを使う
            If intCandCnt = 1 Then
                strChosen = strCandidate(0)
            End If
        End If

FDEstimate_SelectTargetHinban_Exit:
        FDEstimate_SelectTargetHinban = strChosen
    End Function

    '2026/05/10 tblHinHoodControl から QhiDisp / HoodDisp をキャッシュ読み込み
    '            GroupNo・ButtonNo が同じであれば再読み込みしない

    Private Sub LoadEstHinHoodControlCacheIfNeeded()
        ' The key combines group and plan number. For example, group 2 and plan 15 give 20015, and
        ' keys stay distinct while PlanNo is below 10000.
        Dim lngKey As Long = L_W.PlanGroupNo * 10000L + L_W.PlanNo
        ' A repeat call for the same plan skips the query. The key is stored and both flags are
        ' zeroed before reading, so a failed or empty query leaves both flags at 0 and is not
        ' retried for that key.
        If m_lngEstHC_CacheKey = lngKey Then Exit Sub
        m_lngEstHC_CacheKey = lngKey
        m_intEstHC_QhiDisp = 0
        m_intEstHC_HoodDisp = 0
        On Error Resume Next
        OpenAutoPESDB()
        OpenAutoSPDB()
        Dim cmd As New OleDbCommand
        ' Group 1 reads the PES database and every other group reads the SP database. Both are
        ' opened first, whichever is used.
        If L_W.PlanGroupNo = 1 Then
            cmd.Connection = gcnMstHinAutoPESDatabase
        Else
            cmd.Connection = gcnMstHinAutoSPDatabase
        End If
        cmd.CommandText = "select * from tblHinHoodControl WHERE GroupNo=" & CStr(L_W.PlanGroupNo) & " and ButtonNo=" & CStr(L_W.PlanNo)
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        If Not rd Is Nothing AndAlso rd.HasRows Then
            rd.Read()
            If Not IsDBNull(rd("QhiDisp")) Then
                m_intEstHC_QhiDisp = CIntSafty(rd("QhiDisp").ToString())
            End If
            If Not IsDBNull(rd("HoodDisp")) Then
                m_intEstHC_HoodDisp = CIntSafty(rd("HoodDisp").ToString())
            End If
        End If
        If Not rd Is Nothing AndAlso Not rd.IsClosed Then rd.Close()
        cmd.Dispose()
        On Error GoTo 0
    End Sub

    '2026/05/10 見積行ごとの mintFDType を返す
    'kisyu_no = 1 とそれ以外で区別し、
    'tblHinHoodControl の QhiDisp / HoodDisp フラグを考慮して
    'tblKikiBaseFlgNew_0 の該当列から値を返す
    '
    '  QhiDisp=1 AND HoodDisp=1:
    '    kisyu_no = 1 → tblKikiBaseFlgNew_0.FD_OA
    '    それ以外     → tblKikiBaseFlgNew_0.QhiFD
    '  QhiDisp=1 AND HoodDisp=0:
    '    全行共通  → tblKikiBaseFlgNew_0.QhiFD
    '  QhiDisp=0 AND HoodDisp=1:
    '    全行共通  → tblKikiBaseFlgNew_0.FD_OA
    '  該当なし (全品番ボタン等):
    '    mintFDType をそのまま返す
    Private Function GetEffectiveMintFDTypeForEstimateLine(ByVal intCnt As Short) As Short
        ' Returns mintFDType unchanged when PlanNo is 50 or more, when neither flag is 1, or when
        ' tblKikiBaseFlgNew_0 has no rows. Otherwise it returns 1 if the chosen column of the
        ' first row is above 0, and 0 if not. With both flags set, a kisyu_no 1 row reads FD_OA
        ' and a kisyu_no 50 row (the FY-1 category) reads QhiFD.
        Dim intResult As Short = mintFDType

        '全品番ボタン（PlanNo>=50）はデフォルトの mintFDType のまま
        If L_W.PlanNo >= 50 Then Return intResult

        On Error Resume Next
        Dim intKisyuNo As Short = D_C1(intCnt).kisyu_no
        LoadEstHinHoodControlCacheIfNeeded()
        Dim bQhiDisp As Boolean = (m_intEstHC_QhiDisp = 1)
        Dim bHoodDisp As Boolean = (m_intEstHC_HoodDisp = 1)

        Dim strColumnName As String = ""
        If bQhiDisp And bHoodDisp Then
            'フード共通品番ボタン
            If intKisyuNo = 1 Then
                strColumnName = "FD_OA"
            Else
                strColumnName = "QhiFD"
            End If
        ElseIf bQhiDisp And Not bHoodDisp Then
            strColumnName = "QhiFD"
        ElseIf bHoodDisp And Not bQhiDisp Then
            strColumnName = "FD_OA"
        Else
            On Error GoTo 0
            Return intResult
        End If

        Dim cmdFD As New OleDbCommand
        ' The lookup borrows gcmd's connection and reads only the first row of the table, with no
        ' filter.
        cmdFD.Connection = gcmd.Connection
        cmdFD.CommandText = "select " & strColumnName & " from tblKikiBaseFlgNew_0"
        Dim rdFD As OleDbDataReader = cmdFD.ExecuteReader
        If Not rdFD Is Nothing AndAlso rdFD.HasRows Then
            rdFD.Read()
            intResult = 0
            If CIntSafty(rdFD(0).ToString()) > 0 Then intResult = 1
        End If
        If Not rdFD Is Nothing AndAlso Not rdFD.IsClosed Then rdFD.Close()
        cmdFD.Dispose()
        On Error GoTo 0
        Return intResult
    End Function

    '2026/05/05 参考価格品番判定：Separately に「参考価格」が含まれるか確認
    Private Function IsReferencePriceHinban(ByVal strHinban As String) As Boolean
        ' Matches the text against both Hinban and MainPN, with single quotes doubled in the SQL.
        ' It returns True at the first row whose separately column contains 参考価格, and False for
        ' blank input or no match.
        Dim blnResult As Boolean = False
        Dim strTrimmed As String = Trim(strHinban)
        If strTrimmed = "" Then Return blnResult

        On Error Resume Next
        OpenMstDB()
        Dim cmdMst As New OleDbCommand
        cmdMst.Connection = gcnMstDatabase
        cmdMst.CommandText = "select * from MstHin0New WHERE (Hinban='" & Replace(strTrimmed, "'", "''") & "' OR MainPN='" & Replace(strTrimmed, "'", "''") & "') ORDER BY Hinban"
        Dim rdMst As OleDbDataReader = cmdMst.ExecuteReader

        If Not rdMst Is Nothing AndAlso rdMst.HasRows Then
            While rdMst.Read()
                Dim strSeparately As String
                strSeparately = Trim(rdMst("separately").ToString())
                If InStr(strSeparately, "参考価格") > 0 Then
                    blnResult = True
                    Exit While
                End If
            End While
        End If

        If Not rdMst Is Nothing AndAlso Not rdMst.IsClosed Then rdMst.Close()
        cmdMst.Dispose()
        On Error GoTo 0
        Return blnResult
    End Function

    '2026/05/05 参考価格品番の単価決定：MstHin0New の Tanka1, Tanka2, Tanka3 の最大値を採用
    '           複数レコードがある場合は最大値を採用
    Private Function GetReferenceListTanka(ByVal strHinban As String) As Long
        ' Takes the largest of Tanka1, Tanka2 and Tanka3 over every matching row, starting from 0.
        ' Rows (100, 250, 0) and (300, 0, 0) give 300. No rows, or only non-positive prices, give
        ' 0.
        Dim lngResult As Long = 0
        Dim strTrimmed As String = Trim(strHinban)
        If strTrimmed = "" Then Return lngResult

        On Error Resume Next
        OpenMstDB()
        Dim cmdMst As New OleDbCommand
        cmdMst.Connection = gcnMstDatabase
        cmdMst.CommandText = "select * from MstHin0New WHERE (Hinban='" & Replace(strTrimmed, "'", "''") & "' OR MainPN='" & Replace(strTrimmed, "'", "''") & "') ORDER BY Hinban"
        Dim rdMst As OleDbDataReader = cmdMst.ExecuteReader

        If Not rdMst Is Nothing AndAlso rdMst.HasRows Then
            While rdMst.Read()
                Dim lngTk1 As Long = CLngSafty(rdMst("Tanka1").ToString())
                Dim lngTk2 As Long = CLngSafty(rdMst("Tanka2").ToString())
                Dim lngTk3 As Long = CLngSafty(rdMst("Tanka3").ToString())
                Dim lngMaxForRec As Long = System.Math.Max(lngTk1, System.Math.Max(lngTk2, lngTk3))
                If lngMaxForRec > lngResult Then
                    lngResult = lngMaxForRec
                End If
            End While
        End If

        If Not rdMst Is Nothing AndAlso Not rdMst.IsClosed Then rdMst.Close()
        cmdMst.Dispose()
        On Error GoTo 0
        Return lngResult
    End Function

    '2026/05/05 P_D2（部品表）の単価・金額を正規化する
    Private Sub NormalizeP_D2_Prices(ByVal intCount As Short)
        Dim intCntForD2 As Short
        For intCntForD2 = 0 To intCount - 1
            Dim strBuHin As String = Trim(P_D2(intCntForD2).bu_hin)
            If strBuHin = "" Then Continue For
            If P_D2(intCntForD2).Syu_Hand = 102 Then Continue For

            ' The quantity is parsed back from the printed Bu_suu text, and the amount is unit
            ' price times this quantity.
            Dim intBuSuu4 As Integer = CIntSafty(P_D2(intCntForD2).Bu_suu)
            Dim lngBuTanka4 As Long = 0

            If IsReferencePriceHinban(strBuHin) Then
                Dim strV4 As String
                strV4 = CStr(GetReferenceListTanka(strBuHin))
                ' The fallback chain is reference list maximum, then GetTanka, then the existing
                ' Bu_tanDef. For example, a list maximum of 5000 and a quantity of 2 give a unit
                ' price of 5,000 and an amount of 10,000.
                lngBuTanka4 = CLngSafty(strV4)
                If lngBuTanka4 <= 0 Then
                    strV4 = CStr(GetTanka(strBuHin))
                    lngBuTanka4 = CLngSafty(strV4)
                End If
                If lngBuTanka4 <= 0 Then
                    lngBuTanka4 = CLngSafty(P_D2(intCntForD2).Bu_tanDef)
                End If
                P_D2(intCntForD2).Bu_tanDef = LRString(1, 11, " ", Format(lngBuTanka4, "###,###,##0"))
                P_D2(intCntForD2).Bu_tan = LRString(1, 11, " ", Format(lngBuTanka4, "###,###,##0"))
                P_D2(intCntForD2).Bu_kin = LRString(1, 11, " ", Format(lngBuTanka4 * intBuSuu4, "###,###,##0"))
            Else
                Dim lngBuTanDef4 As Long = CLngSafty(P_D2(intCntForD2).Bu_tanDef)
                lngBuTanka4 = lngBuTanDef4
                P_D2(intCntForD2).Bu_tanDef = LRString(1, 11, " ", Format(lngBuTanka4, "###,###,##0"))

                ' A zero default price shows the 価格不明 label with amount 0 only when gintTanka3_NG
                ' is 1. Otherwise zero still goes through CalcTaskPrice.
                If lngBuTanka4 = 0 And gintTanka3_NG = 1 Then
                    P_D2(intCntForD2).Bu_tan = "   価格不明"
                    P_D2(intCntForD2).Bu_kin = LRString(1, 11, " ", Format(0, "###,###,##0"))
                Else
                    Dim lngUpdatedTanka4 As Long = CalcTaskPrice(lngBuTanka4)
                    Dim lngUpdatedTotalTanka4 As Long = CLngSafty(CStr(lngUpdatedTanka4))
                    P_D2(intCntForD2).Bu_tan = LRString(1, 11, " ", Format(lngUpdatedTotalTanka4, "###,###,##0"))
                    P_D2(intCntForD2).Bu_kin = LRString(1, 11, " ", Format(lngUpdatedTotalTanka4 * intBuSuu4, "###,###,##0"))
                End If
            End If
        Next intCntForD2
    End Sub

    '2026/05/05 D_C1 の行について P_D の単価・金額を正規化する
    Private Sub NormalizeP_D_Price(ByVal intCnt As Short)
        ' Reprices P_D for one D_C1 row and returns at once for a blank Hinban. The quantity comes
        ' from P_D.dai and falls back to D_C1 daisu when it is not positive, as it is after D_init
        ' leaves dai blank.
        Dim strHinban As String = Trim(D_C1(intCnt).Hinban)
        If strHinban = "" Then Return

        Dim intDai As Integer = CIntSafty(P_D.dai)
        If intDai <= 0 Then
            intDai = CIntSafty(D_C1(intCnt).daisu)
        End If

        Dim lngListTanka As Long = 0

        If IsReferencePriceHinban(strHinban) Then
            Dim strV As String
            strV = CStr(GetReferenceListTanka(strHinban))
            lngListTanka = CLngSafty(strV)
            ' For a reference part, P_D.tankaDef is tried before D_C1 tankaDef, while the
            ' non-reference path tries them in the opposite order.
            If lngListTanka <= 0 Then lngListTanka = CLngSafty(P_D.tankaDef)
            If lngListTanka <= 0 Then lngListTanka = CLngSafty(D_C1(intCnt).tankaDef)
            P_D.tankaDef = LRString(1, 11, " ", Format(lngListTanka, "###,###,##0"))
            P_D.tanka = LRString(1, 11, " ", Format(lngListTanka, "###,###,##0"))
            P_D.Kingaku = LRString(1, 11, " ", Format(lngListTanka * intDai, "###,###,##0"))
        Else
            Dim lngTanka As Long
            lngTanka = CLngSafty(D_C1(intCnt).tankaDef)
            If lngTanka <= 0 Then
                lngTanka = CLngSafty(P_D.tankaDef)
            End If
            lngListTanka = lngTanka

            P_D.tankaDef = LRString(1, 11, " ", Format(lngListTanka, "###,###,##0"))

            ' Only the non-reference path applies CalcTaskPrice. tankaDef keeps the list price,
            ' while tanka and Kingaku show the adjusted price and the price times intDai.
            Dim lngUpdatedTanka As Long = CalcTaskPrice(lngListTanka)
            Dim lngUpdatedTotalTanka As Long = CLngSafty(CStr(lngUpdatedTanka))
            P_D.tanka = LRString(1, 11, " ", Format(lngUpdatedTotalTanka, "###,###,##0"))
            P_D.Kingaku = LRString(1, 11, " ", Format(lngUpdatedTotalTanka * intDai, "###,###,##0"))
        End If
    End Sub

End Module
