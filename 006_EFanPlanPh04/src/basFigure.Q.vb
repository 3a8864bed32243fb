' Get_Q_HinS1New as 020_EFanPlanSub11/src/basFigure.vb holds it (that module repeats 004's basFigure,
' which this program links, so it can't be linked whole).
Partial Module basFigure
    ''' <summary>
    ''' Fills the caller's 16-slot airflow arrays and the tblOnOff notch flags for a part number,
    ''' and rebuilds frmMain.cboNotch. The notch type taken from GetNotch_Calc_Setting may be
    ''' replaced from the airflow data. All three Q arrays and tblOnOff must hold at least 16
    ''' elements.
    ''' </summary>
    Function Get_Q_HinS1New(ByVal strHinban As String, _
                            ByVal strHinbanHD As String, _
                            ByRef sngRA_Q() As Single, _
                            ByRef sngEV_Q() As Single, _
                            ByRef sngSA_Q() As Single, _
                            ByRef tblOnOff() As Short, _
                            ByRef intNotchTypeMst As Short _
                            ) As Boolean
        ' ■説明
        '　風量パターンから風量を取得します。
        '   true : データ取得成功
        '   false: データ取得失敗
        '
        '  2013/09/11 品番単位での制御に変更

        Dim strWork(-1) As String
        Dim i As Short
        Dim strRA As String
        Dim strEV As String
        Dim strSA As String
        Dim intLengthFlg As Short = 0
        Dim intNotch As Short = 0
        Dim j As Short = 0
        Dim strPN As String = ""
        Dim strPNHD As String = ""

        Get_Q_HinS1New = False

        GetNotch_Calc_Setting(strHinban, intNotch, intNotchTypeMst)

        frmMain.cboNotch.Items.Clear()

        SetNotch(intNotchTypeMst, frmMain.cboNotch)

        Dim openflg As Short = 0
        Dim intOnOff As Short = 0          ''----＊＊＊ 2013/4/22　追加

        ' Notch type 0 starts with all 16 notches off. Otherwise one notch is turned on per combo
        ' item that SetNotch added.
        If intNotchTypeMst = 0 Then
            For j = 0 To 15
                tblOnOff(j) = 0
            Next j
        Else
            For j = 0 To frmMain.cboNotch.Items.Count - 1
                tblOnOff(j) = 1
            Next j
        End If

        frmMain.lstNotchOnOff.Items.Clear()
        If gintHinbanSw = 1 Then    ''----＊＊＊ 2013/4/22　追加
            openflg = 1
        End If
        Call SetNotchOnOff(strHinban, openflg, frmMain.lstNotchOnOff)
        ' A non-empty on/off list replaces those defaults. Each entry is a 1-based notch number,
        ' so "1" and "3" turn on tblOnOff(0) and tblOnOff(2). Combo items for notches that are off
        ' are blanked rather than removed, so item index still equals notch index.
        If frmMain.lstNotchOnOff.Items.Count > 0 Then
            For j = 0 To frmMain.cboNotch.Items.Count - 1
                tblOnOff(j) = 0
            Next
            ''----＊＊＊   2013/4/22　 変更

            For j = 0 To frmMain.lstNotchOnOff.Items.Count - 1
                intOnOff = CIntSafty(frmMain.lstNotchOnOff.Items(j).ToString) - 1
                tblOnOff(intOnOff) = 1
            Next j

            For j = frmMain.cboNotch.Items.Count - 1 To 0 Step -1
                If tblOnOff(j) = 0 Then
                    frmMain.cboNotch.Items(j) = ""
                End If
            Next
        End If

        For i = 0 To 15
            sngRA_Q(i) = 0
            sngEV_Q(i) = 0
            sngSA_Q(i) = 0
        Next
        ' The first query only reads Length_flg and the stored MainPN from the first matching row.
        ' If nothing matches, Length_flg stays 0.
        strPN = GetMainPN_D(strHinban)
        '　MainPN検索
        gcmdMst.CommandText = "select * from MstHinS1New WHERE MainPN = ? order by MainPN"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("?", strPN & "")
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        If gdbRDMst.HasRows = True Then
            Do While gdbRDMst.Read
                If IsDBNull(gdbRDMst("Length_flg")) = False Then
                    intLengthFlg = gdbRDMst("Length_flg")
                    strPN = gdbRDMst("MainPN")
                End If
                Exit Do
            Loop
        End If
        gdbRDMst.Close()
        strPNHD = GetMainPN_D(strHinbanHD)

        '　MainPN検索
        gcmdMst.CommandText = "select * from MstHinS1New WHERE MainPN =?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("?", strPN & "")
        ' The HD part number narrows the match only when Length_flg is 0 and an HD part is given.
        ' The ? placeholders are filled in the order the parameters are added, so MainPN must come
        ' before MainPN_HD.
        If intLengthFlg = 0 And strHinbanHD <> "" Then
            gcmdMst.CommandText &= " AND MainPN_HD=?"
            gcmdMst.Parameters.AddWithValue("?", strPNHD & "")
        End If
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()
        '  該当データがある場合のみ読込
        If gdbRDMst.HasRows = True Then
            ' Column names are built per notch. For example, slot 0 at 50 Hz reads Q1_RA50,
            ' Q1_EV50 and Q1_SA50; any frequency other than 50 reads the 60 columns. If several
            ' rows match, later non-null values overwrite earlier ones.
            Do While gdbRDMst.Read
                For i = 0 To 15
                    strRA = "Q" & i + 1 & "_RA"
                    strEV = "Q" & i + 1 & "_EV"
                    strSA = "Q" & i + 1 & "_SA"
                    If L_W.Hz = 50 Then
                        strRA &= "50"
                        strEV &= "50"
                        strSA &= "50"
                    Else
                        strRA &= "60"
                        strEV &= "60"
                        strSA &= "60"
                    End If

                    If IsDBNull(gdbRDMst.Item(strRA)) = False Then
                        sngRA_Q(i) = gdbRDMst(strRA)
                    End If
                    If IsDBNull(gdbRDMst.Item(strEV)) = False Then
                        sngEV_Q(i) = gdbRDMst(strEV)
                    End If
                    If IsDBNull(gdbRDMst.Item(strSA)) = False Then
                        sngSA_Q(i) = gdbRDMst(strSA)
                    End If
                Next
            Loop
        End If
        gdbRDMst.Close()


        ' When no notch type was set, it is taken from the highest non-zero EV airflow among slots
        ' 0 to 2. For example, EV_Q(2) = 0 and EV_Q(1) = 120 give 2 notches. The combo is then
        ' rebuilt, which discards any items blanked above. If all three are zero, the type stays
        ' 0.
        If intNotchTypeMst = 0 Then

            If Not sngEV_Q(2) = 0 Then
                intNotch = 3
                intNotchTypeMst = 3

                If frmMain.lstNotchOnOff.Items.Count > 0 Then
                Else
                    tblOnOff(0) = 1
                    tblOnOff(1) = 1
                    tblOnOff(2) = 1
                End If

            ElseIf Not sngEV_Q(1) = 0 Then
                intNotch = 2
                intNotchTypeMst = 2
                If frmMain.lstNotchOnOff.Items.Count > 0 Then
                Else
                    tblOnOff(0) = 1
                    tblOnOff(1) = 1

                End If

            ElseIf Not sngEV_Q(0) = 0 Then
                intNotch = 1
                intNotchTypeMst = 1
                If frmMain.lstNotchOnOff.Items.Count > 0 Then
                Else
                    tblOnOff(0) = 1
                End If
            End If
            frmMain.cboNotch.Items.Clear()

            SetNotch(intNotchTypeMst, frmMain.cboNotch)

        End If

        ' Returns True on every path that completes, including when no master row matched and the
        ' arrays stay zero.
        Get_Q_HinS1New = True

    End Function
End Module
