' Holds shared constants and globals for PQ curve output, and reads the air-volume (Q) and
' static-pressure (P) points for one notch from the flexPQPoint grid on frmMain. GetPqPointSpline
' clears the caller's arrays and scans the grid for rows whose column 5 equals intNoti and whose
' trimmed columns 2 and 3 equal gstrFilter1 and gstrFilter2. Column 8 of each matching row decides
' whether its points go into the Q or the P array. If no air volume above zero was found, the grid
' is scanned again matching on the notch alone. The maxima are copied into gsngMaxFuryo and
' gsngMaxSeiatu, and mintPQ_CNT keeps the point count of the last matching row.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft
Imports System.Math

Partial Module basPqPrintSpline
    '--- グローバル変数宣言 ---'

    Public Const NS As Short = 6    '節数(スプライン法)
    '表示項目
    Public gintCalcTei As Short
    Public gsngMaxFuryoH As Single
    Public gintNoch As Short

    '/★ダクト形状図追加　1996/03/08
    Public gintQs_Out As Short = 0


    ''' <summary>
    ''' GetPqPointSpline clears indices 0 to this value, so the arrays passed to it need at least 51
    ''' elements.
    ''' </summary>
    Public Const mciPQ_CNT As Short = 50
    Public mintPQ_CNT As Short
    Public mintDC As Short
    Public gsngMaxFuryo As Double
    Public gsngMaxSeiatu As Double
    Public gsngDC_MIN As Double

    ''' <summary>
    ''' The Bu and Du positions share indices 0 to 2 and then differ; BuLineCnt (13) and DuLineCnt
    ''' (15) are each one more than the highest posBu index (12) and posDu index (14).
    ''' </summary>
    Public Const posTop As Short = 2
    Public Const posLeft As Short = 3
    Public Const posBuPos As Short = 1
    Public Const BuLineCnt As Short = 13
    Public Const DuLineCnt As Short = 15
    Public Const posHinban As Short = 0
    Public Const posID As Short = 1
    Public Const posKigou As Short = 2
    Public Const posBuQ As Short = 3
    Public Const posBuSizeB As Short = 4
    Public Const posBuSize As Short = 5
    Public Const posBuSizeW As Short = 6
    Public Const posBuSizeL As Short = 7
    Public Const posBuQs As Short = 8
    Public Const posBuDs As Short = 9
    Public Const posBuPv As Short = 10
    Public Const posBuPs As Short = 11
    Public Const posBuP1 As Short = 12
    Public Const posDuQ As Short = 3
    Public Const posDuQs As Short = 4
    Public Const posDuSize As Short = 5
    Public Const posDuSizeW As Short = 6
    Public Const posDuSizeL As Short = 7
    Public Const posDuDs As Short = 8
    Public Const posDuPv As Short = 9
    Public Const posDuLen As Short = 10
    Public Const posDuMas As Short = 11
    Public Const posDuPs As Short = 12
    Public Const posDuCnt As Short = 13
    Public Const posDuP1 As Short = 14
    Public gintDuctCalc_UpSw As Short
    Public gintDuctCalc_ColPos As Short
    Public mdevDEV51 As DEV_51

    ''' <summary>
    ''' The first scan in GetPqPointSpline accepts a row only when these equal the trimmed text in
    ''' its columns 2 and 3.
    ''' </summary>
    Public gstrFilter1 As String = ""
    Public gstrFilter2 As String = ""


    Public SelectRASA As Short = 0
    Public SelectNoti As Short = 0
    Public gintDuctPQ_S2030 As Short = 0
    Public gintDuctLen_S As Short = 0

    Public mintBR1Col As Short = 0
    Public mintBR2Col As Short = 0


    Public Function GetPqPointSpline(ByRef intNoti As Short, ByRef intHz As Short, ByRef intRA As Short, ByRef sngMstQ() As Single, ByRef sngMstP() As Single, ByRef strHinban As String, ByRef sngMaxFuryo As Single, ByRef sngMaxSeiatu As Single, ByRef intPipeSw As Short) As Boolean

        Dim bolFURYO_DATA As Boolean

        Dim i As Short




        ' Entries beyond a row's point count therefore stay 0.
        For i = 0 To mciPQ_CNT
            sngMstQ(i) = 0
            sngMstP(i) = 0
        Next i


        intHz = L_W.Hz

        'データカウント初期化
        mintPQ_CNT = 0

        sngMaxFuryo = 0
        sngMaxSeiatu = 0


        Dim intR As Short
        Dim j As Short
        Dim intNofR As Short

        GetPqPointSpline = False

        'PQPointのグリッドの検索
        For intR = 0 To frmMain.flexPQPoint.Rows.Count - 2

            intNofR = frmMain.flexPQPoint.Item(7, intR).Value
            j = frmMain.flexPQPoint.Item(5, intR).Value

            If intNoti = j Then

                'FLOファイルから開く/保存で読み込んだのが変数の代入してる
                '中身が代わってた重複してたのを判別方法を変更
                If gstrFilter1 = Trim(frmMain.flexPQPoint.Item(2, intR).Value) And gstrFilter2 = Trim(frmMain.flexPQPoint.Item(3, intR).Value) Then


                    ' Column 9 is the point count, and the values sit in columns 10 onward; for
                    ' example, a count of 8 reads columns 10 to 17 into indices 0 to 7.
                    mintPQ_CNT = frmMain.flexPQPoint.Item(9, intR).Value

                    ' A "Q" row and a "P" row for the same notch together fill both arrays.
                    If frmMain.flexPQPoint.Item(8, intR).Value = "Q" Then

                        '風量取得
                        For i = 0 To mintPQ_CNT - 1

                            sngMstQ(i) = CSngSafty(frmMain.flexPQPoint.Item(10 + i, intR).Value)

                            ' The maximum starts at 0, so a negative value never becomes the
                            ' maximum.
                            If sngMaxFuryo < sngMstQ(i) Then

                                sngMaxFuryo = sngMstQ(i)
                            End If

                        Next i

                        GetPqPointSpline = True
                    End If


                    If frmMain.flexPQPoint.Item(8, intR).Value = "P" Then
                        '静圧取得
                        For i = 0 To mintPQ_CNT - 1
                            sngMstP(i) = CSngSafty(frmMain.flexPQPoint.Item(10 + i, intR).Value)

                            If sngMaxSeiatu < sngMstP(i) Then

                                sngMaxSeiatu = sngMstP(i)
                            End If

                        Next i

                        'Ｖシール用のダンパー
                        gsngDC_MIN = 0
                        ' Column 60 of the P row sets gsngDC_MIN, and only the filtered scan sets
                        ' it.
                        gsngDC_MIN = CSngSafty(frmMain.flexPQPoint.Item(60, intR).Value)

                    End If
                End If
            End If
        Next intR

        '''''''''''' カーブ定義点が流用元と全く異なるとき 13/02/20
        If sngMaxFuryo = 0 Then

            'PQPointのグリッドの検索
            For intR = 0 To frmMain.flexPQPoint.Rows.Count - 2
                intNofR = frmMain.flexPQPoint.Item(7, intR).Value
                j = frmMain.flexPQPoint.Item(5, intR).Value

                ' This fallback runs only when the filtered scan gave no positive air volume; it
                ' ignores the filters, so a later matching row overwrites an earlier one at the
                ' same indices.
                If intNoti = j Then

                    mintPQ_CNT = frmMain.flexPQPoint.Item(9, intR).Value

                    If frmMain.flexPQPoint.Item(8, intR).Value = "Q" Then

                        '風量取得
                        For i = 0 To mintPQ_CNT - 1

                            sngMstQ(i) = CSngSafty(frmMain.flexPQPoint.Item(10 + i, intR).Value)

                            If sngMaxFuryo < sngMstQ(i) Then

                                sngMaxFuryo = sngMstQ(i)
                            End If

                        Next i

                        GetPqPointSpline = True
                    End If


                    If frmMain.flexPQPoint.Item(8, intR).Value = "P" Then
                        '静圧取得
                        For i = 0 To mintPQ_CNT - 1
                            sngMstP(i) = CSngSafty(frmMain.flexPQPoint.Item(10 + i, intR).Value)

                            If sngMaxSeiatu < sngMstP(i) Then

                                sngMaxSeiatu = sngMstP(i)
                            End If

                        Next i

                    End If
                End If
            Next intR

        End If

        gsngMaxFuryo = sngMaxFuryo
        gsngMaxSeiatu = sngMaxSeiatu

        ' The function returns True on every path, so a missing curve shows only as both maxima
        ' staying 0.
        GetPqPointSpline = True

        Return GetPqPointSpline
    End Function

End Module
