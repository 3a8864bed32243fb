' Reads the Q and P point rows for one key from frmMain.flexPQPoint into caller arrays and shared
' module fields. GetPqPointSpline first matches rows on column 5 plus the gstrFilter1 and
' gstrFilter2 text in columns 2 and 3. If that yields no positive Q value, it matches on column 5
' alone. The results go back through ByRef arguments and are mirrored in gsngMaxFuryo,
' gsngMaxSeiatu and mintPQ_CNT. gsngDC_MIN is refreshed from column 60 only when a filtered P row
' matches.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basPqPrintSpline
    Public Const posTop As Short = 2
    Public Const posLeft As Short = 3

    Public Const posBuPos As Short = 1

    ''' <summary>
    ''' Each count is the highest index plus one: posBuP1 is 12, giving 13, and posDuP1 is 14,
    ''' giving 15.
    ''' </summary>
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

    ''' <summary>
    ''' The Du indices share positions 0 to 2 with the Bu set (posHinban, posID, posKigou) and
    ''' diverge from 3 onward.
    ''' </summary>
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

    Public gintCalcTei As Short
    Public gintNoch As Short
    Public gintQs_Out As Short = 0
    Public gstrFilter1 As String = ""
    Public gstrFilter2 As String = ""
    Public SelectRASA As Short = 0
    Public SelectNoti As Short = 0
    Public gintDuctPQ_S2030 As Short = 0
    Public gintDuctLen_S As Short = 0
    Public mintBR1Col As Short = 0
    Public mintBR2Col As Short = 0

    Public gintDuctCalc_UpSw As Short
    Public gintDuctCalc_ColPos As Short

    ''' <summary>
    ''' Holds the point count read from the last matched row, so later code sees the count of
    ''' whichever row matched last.
    ''' </summary>
    Public mintPQ_CNT As Short
    Public mintDC As Short

    Public gsngMaxFuryo As Double
    Public gsngMaxSeiatu As Double
    Public gsngDC_MIN As Double

    Public mdevDEV51 As DEV_51
    Public Function GetPqPointSpline(ByRef intNoti As Short, ByRef intHz As Short, ByRef intRA As Short, ByRef sngMstQ() As Single, ByRef sngMstP() As Single, ByRef strHinban As String, ByRef sngMaxFuryo As Single, ByRef sngMaxSeiatu As Single, ByRef intPipeSw As Short) As Boolean
        Dim intKigou As Short
        Dim i As Short
        Dim intNotiWk As Short
        Dim r As Short
        '---- PURPOSE: Žw’èNo‚Ì‚µ‚à‚Ì‚ðŽæ“¾‚·‚é
        '     INPUT Item1 -> intNoti
        '   OUTPUT Item1 <- sngMstQ(0 to 5)
        '          Item2 <- sngMstP(0 to 5)
        '          Item3 <- sngMaxFuryo
        '          Item4 <- sngMaxSeiatu

        GetPqPointSpline = False

        ' Clears all six slots so that entries past a row's point count read as zero.
        For i = 0 To 5
            sngMstQ(i) = 0.0#
            sngMstP(i) = 0.0#
        Next

        intHz = L_W.Hz

        mintPQ_CNT = 0
        sngMaxFuryo = 0.0#
        sngMaxSeiatu = 0.0#

        ' The upper bound Rows.Count - 2 means the grid's last row is never read.
        For r = 0 To frmMain.flexPQPoint.Rows.Count - 2
            intNotiWk = frmMain.flexPQPoint(7, r).Value
            intKigou = frmMain.flexPQPoint(5, r).Value
            If intNoti = intKigou Then
                If gstrFilter1 = Trim(frmMain.flexPQPoint(2, r).Value) And _
                    gstrFilter2 = Trim(frmMain.flexPQPoint(3, r).Value) Then
                    ' Column 9 gives the number of points, which are stored in consecutive columns
                    ' starting at 10; column 8 marks the row as "Q" or "P".
                    mintPQ_CNT = frmMain.flexPQPoint(9, r).Value
                    If frmMain.flexPQPoint(8, r).Value = "Q" Then
                        For i = 0 To mintPQ_CNT - 1
                            sngMstQ(i) = CSngSafty(frmMain.flexPQPoint(10 + i, r).Value)
                            ' The maxima are not reset between rows, so with several matching rows
                            ' they span all of them, while the array keeps only the last row's
                            ' values; for Q values 10, 20, 30, 0 the max is 30.
                            If sngMaxFuryo < sngMstQ(i) Then sngMaxFuryo = sngMstQ(i)
                        Next i
                        GetPqPointSpline = True
                    End If
                    If frmMain.flexPQPoint(8, r).Value = "P" Then
                        For i = 0 To mintPQ_CNT - 1
                            sngMstP(i) = CSngSafty(frmMain.flexPQPoint(10 + i, r).Value)
                            If sngMaxSeiatu < sngMstP(i) Then sngMaxSeiatu = sngMstP(i)
                        Next i

                        ' Only a filtered P match updates gsngDC_MIN; otherwise it keeps its
                        ' earlier value.
                        gsngDC_MIN = 0
                        gsngDC_MIN = CSngSafty(frmMain.flexPQPoint(60, r).Value)

                    End If
                End If
            End If
        Next

        ' Runs when no positive Q value was found, including a filtered match whose Q values were
        ' all zero, and repeats the match without the text filters.
        If sngMaxFuryo = 0 Then
            For r = 0 To frmMain.flexPQPoint.Rows.Count - 2
                intNotiWk = frmMain.flexPQPoint(7, r).Value
                intKigou = frmMain.flexPQPoint(5, r).Value
                If intNoti = intKigou Then
                    mintPQ_CNT = frmMain.flexPQPoint(9, r).Value
                    If frmMain.flexPQPoint(8, r).Value = "Q" Then
                        For i = 0 To mintPQ_CNT - 1
                            sngMstQ(i) = CSngSafty(frmMain.flexPQPoint(10 + i, r).Value)
                            If sngMaxFuryo < sngMstQ(i) Then sngMaxFuryo = sngMstQ(i)
                        Next i
                        GetPqPointSpline = True
                    End If
                    If frmMain.flexPQPoint(8, r).Value = "P" Then
                        For i = 0 To mintPQ_CNT - 1
                            sngMstP(i) = CSngSafty(frmMain.flexPQPoint(10 + i, r).Value)
                            If sngMaxSeiatu < sngMstP(i) Then sngMaxSeiatu = sngMstP(i)
                        Next i
                    End If
                End If
            Next
        End If

        gsngMaxFuryo = sngMaxFuryo
        gsngMaxSeiatu = sngMaxSeiatu

        ' A match on a P row alone with a nonzero count also returns True here, even without a Q
        ' row.
        If mintPQ_CNT > 0 Then GetPqPointSpline = True


    End Function

End Module
