Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic

Partial Module basPrint
    'UPGRADE_NOTE: gintOPTCnt をパッケージ モジュール basPrint.vb で宣言されたプライベート変数から 公開変数にアップグレードしました。 ご不明な点がある場合は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm' をクリックしてください。

    ' D_C1 の RoomID / 系統に基づき見積基準表示の EstimateFlg を返す
    Private Function Sub06_EstimateFlgForD_C1Line(ByVal intCnt As Short, ByVal strHin As String) As Short
        ' RoomID ranges decide the flag: 310 and 311 pass through, 400–499 return the RoomID
        ' itself, 500–599 split on the Keitou text, 600–699 collapse to one value, and anything
        ' else is looked up from the hinban.
        If basMituTotal.D_C1(intCnt).RoomID = 310 Then  'FD部
            Return 310
        ElseIf basMituTotal.D_C1(intCnt).RoomID = 311 Then   'SD部
            Return 311
        ElseIf (basMituTotal.D_C1(intCnt).RoomID >= 400 And basMituTotal.D_C1(intCnt).RoomID < 500) Then  '中間ダクト部
            Return basMituTotal.D_C1(intCnt).RoomID
        ElseIf (basMituTotal.D_C1(intCnt).RoomID >= 500 And basMituTotal.D_C1(intCnt).RoomID < 600) Then
            If Trim(basMituTotal.D_C1(intCnt).Keitou) = "追加部材" Then  ' 追加部材項目の場合
                Return 650
            Else    '客気部材項目の場合
                ' Keeps the offset within the 500 range, so RoomID 537 becomes 637.
                Return 600 + (basMituTotal.D_C1(intCnt).RoomID - 500)  ' 　客気部材は基本部材にリセット 600+1=601  600+99=699
            End If
        ElseIf (basMituTotal.D_C1(intCnt).RoomID >= 600 And basMituTotal.D_C1(intCnt).RoomID < 700) Then  '部材項目
            ' All rows already in the 600 range share the single flag 750, so they never merge
            ' with the 601–699 flags produced from the 500 range.
            Return 750
        Else
            Return getEstimateFlg(strHin)   '通常項目の場合、見積種別に該当する品番からEstimateFlgを取得。
        End If

    End Function

    ' NormalizeP_D 済みの D_C1 から tblH_D.goukei を上書き計算する（P_D2 は参照しない）。
    Private Sub Sub06_SetH_DGoukei_FromNormalizedD_C1Total()
        ' When mintFormPtn is 1, H_D.goukei is left untouched.
        If mintFormPtn = 1 Then Exit Sub

        ' Errors are suppressed, so a failing statement inside the loop is skipped and the total
        ' may be partial instead of raising.
        On Error Resume Next
        Dim lngGoukei As Long
        Dim strHin As String
        Dim i As Short
        Dim bEstimate As Boolean

        lngGoukei = 0
        ' The loop stops one short of UBound, so the last D_C1 element is never counted.
        For i = 0 To UBound(D_C1) - 1
            strHin = Trim(D_C1(i).Hinban)
            bEstimate = Sub06_IsTblEstimateNewD_C1Row(i)

            '見積品番がない場合は非表示（追加項目除く）
            If strHin = "" And D_C1(i).RoomID <> 200 And Not bEstimate Then GoTo NEXT_I

            ' The row is loaded and its prices are normalized before the fallback hinban and the
            ' line amount are read below, because both come after this state is set.
            Call Kiki_Wk_Set(i)

            NormalizeP_D_Price(i)
            NormalizeP_D2_Prices(gintOPTCnt)

            '見積品番がない場合、一覧行に部材品番がある場合
            If strHin = "" Then
                ' A row without its own hinban borrows the first material hinban; if that is also
                ' empty and the row is not estimate-flagged, it is skipped.
                strHin = Sub06_FirstMaterialHinbanFromP_D2()
            End If

            '== 2008.04.03 == 見積品番がない場合は非表示（追加項目除く）
            If strHin = "" And False = bEstimate Then
                GoTo NEXT_I
            End If
            '==================================================================

            If GetNoEstimate(strHin) = 1 Then   'No見積対象チェック
                ' Rows marked as not estimated are still counted when the hinban is "Duct" in
                ' rooms 310, 311 or 400–499, or when the row is estimate-flagged.
                If Trim(strHin) = "Duct" And (D_C1(i).RoomID = 310 Or D_C1(i).RoomID = 311 Or (D_C1(i).RoomID >= 400 And D_C1(i).RoomID < 500)) Then  '中間ダクトの場合は除く
                Else
                    If bEstimate Then
                    Else
                        GoTo NEXT_I
                    End If
                End If
            End If

            lngGoukei = lngGoukei + Sub06_DetailLineKingakuAfterNormalize(i)
NEXT_I:
        Next
        ' Overwrites any previous total, including with 0 when no row qualifies.
        H_D.goukei = lngGoukei
        On Error GoTo 0
    End Sub ' 非表示行を除いた NormalizeP_D 済み D_C1 から tblH_D.goukei を計算する

    ' 系統テキストから所属フロア(1～9)を判定する。該当なしは 0 を返す。
    Private Function Sub06_FloorIdFromKeitou(ByVal keitou As String) As Short
        Dim intFloorId As Short
        Dim strKeitou As String
        Dim strSep As String
        Dim strFloor As String
        Dim i As Short
        Dim intSep As Integer

        intFloorId = 0
        strKeitou = Trim(keitou)
        If strKeitou = "" Then
            Return intFloorId
        End If

        strSep = strKeitou
        ' Also tries the text before the first space, so "2F North" matches a floor named "2F" and
        ' yields 2.
        intSep = InStr(strKeitou, " ")
        If intSep > 1 Then
            strSep = Trim(Mid(strKeitou, 1, intSep - 1))
        End If

        For i = 1 To 9
            Select Case i
                Case 1
                    strFloor = Trim(L_W.Floor_1)
                Case 2
                    strFloor = Trim(L_W.Floor_2)
                Case 3
                    strFloor = Trim(L_W.Floor_3)
                Case 4
                    strFloor = Trim(L_W.Floor_4)
                Case 5
                    strFloor = Trim(L_W.Floor_5)
                Case 6
                    strFloor = Trim(L_W.Floor_6)
                Case 7
                    strFloor = Trim(L_W.Floor_7)
                Case 8
                    strFloor = Trim(L_W.Floor_8)
                Case 9
                    strFloor = Trim(L_W.Floor_9)
                Case Else
                    strFloor = ""
            End Select

            ' Blank floor names are skipped so empty text never matches, and the first matching
            ' floor wins.
            If strFloor <> "" Then
                If strKeitou = strFloor Or strSep = strFloor Then
                    intFloorId = i
                    Exit For
                End If
            End If
        Next

        ' Returns 0 when no floor name matches.
        Return intFloorId
    End Function

    ' 非表示行を除いた NormalizeP_D 済み D_C1 から、フロア／見積種別単位で tblHyousiCalc を作成する
    Private Sub Sub06_PopulateTblHyousiCalcFromD_C1()
        ' Uses the same early exit, error suppression and row filter as the H_D total, so both
        ' results cover the same rows.
        If mintFormPtn = 1 Then Exit Sub

        On Error Resume Next
        Dim intFloorId As Short
        Dim lngKingaku As Long
        Dim lngEstFlg As Long
        Dim strHin As String
        Dim bEstimate As Boolean           'true:見積もり対象品番
        Dim i As Short
        Dim intEstFlg As Short
        Dim bInsert As Boolean
        Dim strKeitou As String

        lngEstFlg = 0
        For i = 0 To UBound(D_C1) - 1
            strHin = Trim(D_C1(i).Hinban)
            bEstimate = Sub06_IsTblEstimateNewD_C1Row(i)

            '見積品番がない場合は非表示（追加項目除く）
            If strHin = "" And D_C1(i).RoomID <> 200 And Not bEstimate Then GoTo NEXT_I

            Call Kiki_Wk_Set(i)

            NormalizeP_D_Price(i)
            NormalizeP_D2_Prices(gintOPTCnt)

            '見積品番がない場合、一覧行に部材品番がある場合
            If strHin = "" Then
                strHin = Sub06_FirstMaterialHinbanFromP_D2()
            End If

            '== 2008.04.03 == 見積品番がない場合は非表示（追加項目除く）
            If strHin = "" And False = bEstimate Then
                GoTo NEXT_I
            End If

            If GetNoEstimate(strHin) = 1 Then   'No見積対象チェック
                If Trim(strHin) = "Duct" And (D_C1(i).RoomID = 310 Or D_C1(i).RoomID = 311 Or (D_C1(i).RoomID >= 400 And D_C1(i).RoomID < 500)) Then
                Else
                    If bEstimate Then
                    Else
                        GoTo NEXT_I
                    End If
                End If
            End If

            ' tblHyousiCalc 更新時の金額も、D_C1(i) 表示行単位を集計する
            lngKingaku = Sub06_DetailLineKingakuAfterNormalize(i)

            ' FloorID 10 is kept as it is; ids outside 1–9 are replaced only when the Keitou text
            ' resolves to a floor, otherwise the original id stays.
            intFloorId = D_C1(i).FloorID
            If intFloorId <> 10 Then
                If intFloorId < 1 Or intFloorId > 9 Then
                    Dim intFloorFromKeitou As Short
                    intFloorFromKeitou = Sub06_FloorIdFromKeitou(D_C1(i).Keitou)
                    If intFloorFromKeitou >= 1 And intFloorFromKeitou <= 9 Then
                        intFloorId = intFloorFromKeitou
                    End If
                End If
            End If
            intEstFlg = Sub06_EstimateFlgForD_C1Line(i, strHin)
            ' A row with no floor and no flag gets no table row.
            If intFloorId = 0 And intEstFlg = 0 Then GoTo NEXT_I
            ' Floor-10 FD and SD lines with a zero amount do not create summary rows.
            If intFloorId = 10 And intEstFlg = 310 And lngKingaku = 0 Then GoTo NEXT_I
            If intFloorId = 10 And intEstFlg = 311 And lngKingaku = 0 Then GoTo NEXT_I

            lngEstFlg = 0       '見積もり金額＝０　初期化
            ' Reads the stored amount for this key; despite its name, lngEstFlg holds money here.
            gcmdEst.CommandText = "select * from " & "tblHyousiCalc" & " WHERE FloorID=" & CStr(intFloorId) & " AND EstimateFlg=" & CStr(intEstFlg) & " ORDER BY FloorID,EstimateFlg"
            gdbRDEst = gcmdEst.ExecuteReader()
            bInsert = gdbRDEst.HasRows
            If bInsert Then
                gdbRDEst.Read()
                lngEstFlg = CLngSafty(gdbRDEst("Kingaku").ToString())    '見積もり金額  
            End If
            ' The shared reader must be closed before gcmdEst runs the INSERT or UPDATE below.
            gdbRDEst.Close()

            ' ==== add 2010.06.11 =============
            If Not bInsert Then
                ' A new key is inserted with only its two key columns, and its running amount
                ' starts from 0.
                gcmdEst.CommandText = "INSERT INTO tblHyousiCalc " & _
                                      "(FloorID,EstimateFlg) " & _
                                      "values(" & _
                                      "'" & CStr(intFloorId) & "'," & _
                                      "'" & CStr(intEstFlg) & "')"
                gcmdEst.ExecuteNonQuery()

                lngEstFlg = 0       '見積もり金額＝０　初期化
            End If
            ' =================================
            lngEstFlg = lngEstFlg + lngKingaku
            ' Writes the stored amount plus this line's amount, so rows with the same key
            ' accumulate. The table is not cleared here, so repeated runs add to earlier amounts.
            gcmdEst.CommandText = "UPDATE " & "tblHyousiCalc" & " SET FloorID=" & CStr(intFloorId)
            gcmdEst.CommandText = gcmdEst.CommandText & " ,EstimateFlg=" & CStr(intEstFlg)
            gcmdEst.CommandText = gcmdEst.CommandText & " ,Kingaku=" & CStr(lngEstFlg)
            ' Floor-10 rows also store Hinmei from Keitou, falling back to the hinban, with quotes
            ' doubled. The last row processed for that key sets the value.
            If intFloorId = 10 Then
                strKeitou = Replace(Trim(D_C1(i).Keitou), "'", "''")
                If strKeitou = "" Then strKeitou = Replace(strHin, "'", "''")
                gcmdEst.CommandText = gcmdEst.CommandText & " ,Hinmei='" & strKeitou & "'"
            End If
            gcmdEst.CommandText = gcmdEst.CommandText & " WHERE FloorID=" & CStr(intFloorId) & " AND EstimateFlg=" & CStr(intEstFlg)
            gcmdEst.ExecuteNonQuery()
NEXT_I:
        Next
        On Error GoTo 0
    End Sub ' 非表示行を除いた NormalizeP_D 済み D_C1 から tblHyousiCalc を作成する

    ' GroupNo/ButtonNo をキーに tblHinHoodControl を 1 行だけ読み Qhi/HoodDisp を共有する
    Private Sub LoadEstHinHoodControlCacheIfNeeded()
        Dim lngKey As Long

        ' Builds a single cache key, for example group 2 and plan 15 give 20015; the same key
        ' skips the database read.
        lngKey = CLng(L_W.PlanGroupNo) * 10000 + CLng(L_W.PlanNo)
        If m_lngEstHC_CacheKey = lngKey Then Exit Sub

        ' The key is stored before the read, so if the read fails, zeros stay cached for that plan
        ' until the key changes.
        m_lngEstHC_CacheKey = lngKey
        m_intEstHC_QhiDisp = 0
        m_intEstHC_HoodDisp = 0

        Dim cmd As New OleDb.OleDbCommand
        Dim rd As OleDb.OleDbDataReader
        On Error Resume Next
        Call OpenAutoPESDB()
        Call OpenAutoSPDB()
        ' Group 1 reads from the AutoPES master connection; every other group reads from AutoSP.
        If L_W.PlanGroupNo = 1 Then
            cmd.Connection = gcnMstHinAutoPESDatabase
        Else
            cmd.Connection = gcnMstHinAutoSPDatabase
        End If
        cmd.CommandText = "select * from " & "tblHinHoodControl" & " WHERE GroupNo=" & CStr(L_W.PlanGroupNo) & " and ButtonNo=" & CStr(L_W.PlanNo)
        rd = cmd.ExecuteReader()
        If Not rd Is Nothing AndAlso rd.HasRows Then
            rd.Read()
            ' Null columns leave the switch at 0, which means off.
            If Not IsDBNull(rd("QhiDisp")) Then m_intEstHC_QhiDisp = CIntSafty(rd("QhiDisp").ToString())
            If Not IsDBNull(rd("HoodDisp")) Then m_intEstHC_HoodDisp = CIntSafty(rd("HoodDisp").ToString())
        End If
        If Not rd Is Nothing AndAlso Not rd.IsClosed Then rd.Close()
        cmd.Dispose()
        On Error GoTo 0
    End Sub '見積基準のQhiFD/FD_OA決定用にtblHinHoodControlをキャッシュ読み込み

    '★2022/10/11 客気吸混量考慮のためKikiBaseFlgNewからQhiFDを取得する追加
    ' 行ごとのD_C1.kisyu_noとHoodControl設定から、QhiFD列またはFD_OA列の値を取得する。
    ' Returns: 1=Qhi,0=nonQhi, 未該当時は mintFDType を返す
    Private Function GetEffectiveMintFDTypeForEstimateLine(ByVal intCnt As Short) As Short
        ' Defaults to mintFDType, which is returned for plans 50 and above, when both switches are
        ' off, or when no row is read.
        GetEffectiveMintFDTypeForEstimateLine = mintFDType
        If L_W.PlanNo >= 50 Then
            Exit Function
        End If

        On Error Resume Next
        Dim intKisyu_no As Short
        intKisyu_no = D_C1(intCnt).kisyu_no

        Call LoadEstHinHoodControlCacheIfNeeded()

        Dim bchkQhi As Boolean
        Dim bchkFD As Boolean
        bchkQhi = (m_intEstHC_QhiDisp = 1)
        bchkFD = (m_intEstHC_HoodDisp = 1)

        Dim columnName As String
        columnName = ""
        ' With both switches on, kisyu_no 1 reads FD_OA and every other value reads QhiFD; with
        ' one switch on, its own column is used.
        If bchkQhi And bchkFD Then
            If intKisyu_no = 1 Then
                columnName = "FD_OA"
            Else
                columnName = "QhiFD"
            End If
        ElseIf bchkQhi And Not bchkFD Then
            columnName = "QhiFD"
        ElseIf bchkFD And Not bchkQhi Then
            columnName = "FD_OA"
        Else
            On Error GoTo 0
            Exit Function
        End If

        Dim cmd = New OleDb.OleDbCommand
        Dim rd As OleDb.OleDbDataReader
        ' Borrows gcmd's connection rather than the master connections used for the cache.
        cmd.Connection = gcmd.Connection
        ' Reads only the first row of tblKikiBaseFlgNew_0 without a filter. A positive value gives
        ' 1, and zero or text that does not parse gives 0.
        cmd.CommandText = "select " & columnName & " from " & "tblKikiBaseFlgNew_0"
        rd = cmd.ExecuteReader()
        If Not rd Is Nothing AndAlso rd.HasRows Then
            rd.Read()
            GetEffectiveMintFDTypeForEstimateLine = 0
            If CIntSafty(rd(0).ToString()) > 0 Then GetEffectiveMintFDTypeForEstimateLine = 1
        End If
        If Not rd Is Nothing AndAlso Not rd.IsClosed Then rd.Close()
        cmd.Dispose()

        On Error GoTo 0
    End Function '指定された行に該当するQhiFD/FD_OA列の値を取得
End Module
