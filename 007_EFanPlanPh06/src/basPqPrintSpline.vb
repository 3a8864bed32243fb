' Holds the table positions for two lookup sheets, shared globals, and a routine that loads one
' fan PQ curve from the flexPQPoint grid on frmMain. GetPqPointSpline scans the grid rows and
' keeps each row whose position-5 value equals intNoti and whose positions 2 and 3 match
' gstrFilter1 and gstrFilter2. It copies the Q and P values of those rows into the caller's
' arrays. If that pass yields no positive airflow, it scans again without the string filters.
' Results go both to ByRef outputs and to the globals mintPQ_CNT, gsngMaxFuryo, gsngMaxSeiatu and
' gsngDC_MIN, so those globals reflect the latest call.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Module basPqPrintSpline
	''定数
    Public Const NS As Short = 6 '曲線の分割数

    '刃番用テーブルの参照位置
    Public Const posTop As Short = 2
    Public Const posLeft As Short = 3
    Public Const posBuPos As Short = 1
    ''' <summary>
    ''' One more than the highest position in the sheet list below: posBuP1 is 12, so positions 0 to
    ''' 12 make 13.
    ''' </summary>
    Public Const BuLineCnt As Short = 13

    '風量帯用テーブルの参照位置
    Public Const DuLineCnt As Short = 15


    ''' <summary>
    ''' Positions 0 to 2 are common to both sheets, and each sheet's own positions start at 3.
    ''' </summary>
    Public Const posHinban As Short = 0
    Public Const posID As Short = 1
    Public Const posKigou As Short = 2

    '刃番シート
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

    '風量帯シート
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
    ''' <summary>
    ''' posDuP1 = 14 is the last position, giving the 15 counted by DuLineCnt.
    ''' </summary>
    Public Const posDuP1 As Short = 14


    Public gintCalcTei As Short
    Public gsngMaxFuryoH As Single
    Public gintNoch As Short

    ''' <summary>
    ''' As an upper bound this gives PQ arrays of 51 values, indexes 0 to 50.
    ''' </summary>
    Public Const mciPQ_CNT As Short = 50 'ＰＱ配列の大きさ
    Public gintQs_Out As Short = 0 'Ｑ（圧損）出力有無
    Public mintPQ_CNT As Short
    Public mintDC As Short
    Public gsngMaxFuryo As Double 'ＰＱの最大風量
    Public gsngMaxSeiatu As Double 'ＰＱの最大静圧
    Public gsngDC_MIN As Double
    Public Const PI As Double = 3.141592

    'フィルタ条件
    Public gstrFilter1 As String = "" '形式
    Public gstrFilter2 As String = "" 'タイプ

    Public SelectRASA As Short = 0
    Public SelectNoti As Short = 0

    Public gintDuctPQ_S2030 As Short = 0
    Public gintDuctLen_S As Short = 0

    '通路計算：Ｕ字流れの時の単独計算の火を拭くフラグ
    Public gintDuctCalc_UpSw As Short
    Public gintDuctCalc_ColPos As Short

    Public mdevDEV51 As DEV_51

    Public mintBR1Col As Short = 0
    Public mintBR2Col As Short = 0


    Public Function GetPqPointSpline(ByRef intNoti As Short, ByRef intHz As Short, ByRef intRA As Short, _
    ByRef sngMstQ() As Single, ByRef sngMstP() As Single, ByRef strHinban As String, _
    ByRef sngMaxFuryo As Single, ByRef sngMaxSeiatu As Single, ByRef intPipeSw As Short) As Boolean
        'ＰＱテーブルから検索条件に合うＰ、Ｑを取得する
        '入力：intNoti 番手（フィルタ用）
        '      intHz 周波数（フィルタ用）
        '      intRA 排気、吸気軸流ファンの判定（フィルタ用）
        '出力：sngMstQ()
        '      sngMstP()

        Dim intFound As Short
        Dim intNoti2 As Short
        Dim intHzRow As Short
        Dim intCol As Short

        'ＰＱデータの初期化
        For intFound = 0 To mciPQ_CNT
            ' Every entry from 0 to 50 is cleared, so the arrays must reach index 50, and entries
            ' past a row's count stay 0.
            sngMstQ(intFound) = 0.0#
            sngMstP(intFound) = 0.0#
        Next intFound
        ' intHz is ByRef, so the caller's variable receives L_W.Hz, and the incoming value plays
        ' no part in the matching.
        intHz = L_W.Hz

        ' Reset before the scan, so a call that matches nothing leaves the count and both maxima
        ' at 0.
        mintPQ_CNT = 0 'ＰＱ個数
        sngMaxFuryo = 0.0# 'ＰＱの最大風量
        sngMaxSeiatu = 0.0# 'ＰＱの最大静圧

        For intCol = 0 To frmMain.flexPQPoint.Rows.Count - 2
            'データのマッチングをとる
            intNoti2 = frmMain.flexPQPoint(7, intCol).Value
            intHzRow = frmMain.flexPQPoint(5, intCol).Value

            ' Rows are selected by comparing intNoti with the value at position 5.
            If intNoti = intHzRow Then
                If gstrFilter1 = VB.Trim(frmMain.flexPQPoint(2, intCol).Value) And gstrFilter2 = VB.Trim(frmMain.flexPQPoint(3, intCol).Value) Then
                    ' The count is overwritten by every matching row, so after the loop it holds
                    ' the count of the last one.
                    mintPQ_CNT = frmMain.flexPQPoint(9, intCol).Value 'ＰＱ個数
                    ' Position 8 marks a row as Q or P, so a curve's airflow and pressure come
                    ' from separate rows. For example, a Q row with 5 at position 9 fills
                    ' sngMstQ(0) to sngMstQ(4) from positions 10 to 14.
                    If frmMain.flexPQPoint(8, intCol).Value = "Q" Then
                        For intFound = 0 To mintPQ_CNT - 1
                            sngMstQ(intFound) = CSngSafty(frmMain.flexPQPoint(10 + intFound, intCol).Value)
                            If sngMaxFuryo < sngMstQ(intFound) Then
                                sngMaxFuryo = sngMstQ(intFound)
                            End If
                        Next intFound
                        GetPqPointSpline = True
                    End If

                    If frmMain.flexPQPoint(8, intCol).Value = "P" Then
                        For intFound = 0 To mintPQ_CNT - 1
                            sngMstP(intFound) = CSngSafty(frmMain.flexPQPoint(10 + intFound, intCol).Value)
                            If sngMaxSeiatu < sngMstP(intFound) Then
                                sngMaxSeiatu = sngMstP(intFound)
                            End If
                        Next intFound
                        ' Both passes set gsngDC_MIN from the P row.
                        gsngDC_MIN = 0#
                        ' Position 60 lies beyond the value range that starts at position 10.
                        gsngDC_MIN = CSngSafty(frmMain.flexPQPoint(60, intCol).Value)
                    End If
                End If
            End If
        Next intCol

        'フィルタをかけないで取得する
        If sngMaxFuryo = 0 Then
            For intCol = 0 To frmMain.flexPQPoint.Rows.Count - 2
                'データのマッチングをとる
                intNoti2 = frmMain.flexPQPoint(7, intCol).Value
                intHzRow = frmMain.flexPQPoint(5, intCol).Value
                ' The arrays are not cleared again, so values found here overwrite earlier entries
                ' index by index.
                If intNoti = intHzRow Then
                    mintPQ_CNT = CShort(frmMain.flexPQPoint(9, intCol).Value) 'ＰＱ個数
                    If frmMain.flexPQPoint(8, intCol).Value = "Q" Then
                        For intFound = 0 To mintPQ_CNT - 1
                            sngMstQ(intFound) = CSngSafty(frmMain.flexPQPoint(10 + intFound, intCol).Value)
                            If sngMaxFuryo < sngMstQ(intFound) Then
                                sngMaxFuryo = sngMstQ(intFound)
                            End If
                        Next intFound
                        GetPqPointSpline = True
                    End If

                    If frmMain.flexPQPoint(8, intCol).Value = "P" Then
                        For intFound = 0 To mintPQ_CNT - 1
                            sngMstP(intFound) = CSngSafty(frmMain.flexPQPoint(10 + intFound, intCol).Value)
                            If sngMaxSeiatu < sngMstP(intFound) Then
                                sngMaxSeiatu = sngMstP(intFound)
                            End If
                        Next intFound
                        gsngDC_MIN = CSngSafty(frmMain.flexPQPoint(60, intCol).Value)
                    End If
                End If
            Next intCol
        End If

        ' Copied to the module globals so they hold the same maxima as the ByRef outputs.
        gsngMaxFuryo = sngMaxFuryo
        gsngMaxSeiatu = sngMaxSeiatu
        ' True is returned on every path that reaches here, matched or not. An empty result shows
        ' only as sngMaxFuryo being 0.
        GetPqPointSpline = True
    End Function
    
End Module
