Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid

Partial Module basExcel

    '-------------------------------------------------------------------------------
    '　機能：局所設備帳仕様書に書き込む行数数取得（サイクロン無ver)
    '
    '　返値：局所設備帳仕様書に書き込む行数
    '
    '　履歴：V1.00　2005/01/17
    '-------------------------------------------------------------------------------
    Private Function GetG_NoLocalPrint_S2() As Short
        Dim i, N As Short           'ループカウンタ
        Dim lCntFTn, lCntPage, lCntRow, lCntFan2, lCntY As Short
        Dim lBreakPage As Short
        Dim lListColCnt As Short
        Dim LcntColCnt As Short
        Dim j As Short
        Dim lKumi, lID As Short
        Dim strHontID As String
        Dim lKubun As String
        Dim lKaisu As Short
        Dim strKubun As String
        Dim m As Short
        Dim lNext As Short
        Dim lFan As Short
        Dim lModeT As Short

        j = 8
        LcntColCnt = 0
        lCntPage = 0
        lCntFTn = 0
        strKubun = ""
        lKaisu = 0
        lKubun = ""
        lKumi = 0
        lNext = 0
        lFan = 0
        lModeT = 1

        ' Row 0 is the grid's header, so a grid with only that row returns 0.
        For i = 1 To frmMain.flexLocalKiki.Rows.Count - 1
            lKumi = CIntSafty(frmMain.flexLocalKiki(i, LocalKikiIndex.TanNo))


            lKubun = Trim(frmMain.flexLocalKiki(i, LocalKikiIndex.Kubun))
            lID = CIntSafty(frmMain.flexLocalKiki(i, LocalKikiIndex.ID))

            If lKubun = "SA" Then
                If lKumi = 0 Then               '単
                    ' A single supply unit with both supply and return airflow above zero gets no
                    ' entry of its own and is left out of the count.
                    If CSngSafty(frmMain.flexLocalKiki(i, LocalKikiIndex.CalcQ_SA)) > 0 And CSngSafty(frmMain.flexLocalKiki(i, LocalKikiIndex.CalcQ_RA)) > 0 Then
                        Continue For
                    End If

                End If
            End If

            If lKumi = 0 Then
                lCntFTn = 0

                ' Only later rows are scanned. The flag is set when a later row has the same
                ' HontID and is anything other than a single SA unit.
                For m = i + 1 To frmMain.flexLocalKiki.Rows.Count - 1          '元に戻り 05/01/17
                    If CIntSafty(frmMain.flexLocalKiki(m, LocalKikiIndex.HontID)) = CIntSafty(frmMain.flexLocalKiki(i, LocalKikiIndex.HontID)) Then
                        If Trim(frmMain.flexLocalKiki(m, LocalKikiIndex.Kubun)) = "SA" And CIntSafty(frmMain.flexLocalKiki(m, LocalKikiIndex.TanNo)) = 0 Then
                        Else
                            lCntFTn = 1

                            Exit For
                        End If
                    End If
                Next m
            Else
                lCntFTn = 0

            End If
            ' Each row that was not skipped adds exactly one entry.
            lCntPage = lCntPage + 1
        Next i
        GetG_NoLocalPrint_S2 = lCntPage
    End Function


End Module
