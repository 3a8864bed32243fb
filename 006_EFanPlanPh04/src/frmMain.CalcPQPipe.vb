' Computes the operating airflow of a duct-type row in the flexSelect grid and writes it back into
' that row. It reads the room, equipment, airflow, type and part-number cells of the row and
' checks tblDuctPipeMulti for the room. If a multi-duct record exists, the work goes to
' CalcPQPipeMulti; otherwise the single record in tblDuctPipe is loaded into the frmHinPQDuct
' form's controls and fields. GetPqPointSpline, mSpline and mPQ_Plot then produce the airflow that
' is written to grid columns 16, 17 or 18. For KikiType 13 the pass runs twice, once per mode, and
' the helper form is closed and disposed at the end in every case.
Option Strict Off
Option Explicit On
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' intRow is the grid row read and written. Only intHinbanSw 0 reads the row; with any other
	''' value the IDs stay zero, KikiID 0 fails the duct test, and control goes straight to closing
	''' the form.
	''' </summary>
	Public Sub CalcPQPipe(ByVal intRow As Short, ByRef intHinbanSw As Short)
		'''''''''''''''''''''''''''''''''''''''''''''''''''''
		'機種の構成部品のダクトの静圧と風量を計算
		''               (旧 ＣａｌｃＰＱＤｕｃｔ )
		'''''''''''''''''''''''''''''''''''''''''''''''''
		Dim intRoomID As Short
		Dim intRoomIDSub As Short
		Dim KikiID As Integer
		Dim intKindID As Short
		Dim PQFlg As Single
		Dim Q As Single
		Dim p As Single
		Dim fq As Short
		Dim P0 As Single
		Dim P0L As Single
		Dim Dlen0 As Single
		Dim Dpos0 As Short
		Dim intEffect As Single
		Dim hin As String
		Dim fdhinban As String
		Dim MainHin As String
		Dim tmpHin As String
		Dim KikiType As Short
		Dim LH As Short
		Dim PowerKind As Short
		Dim RangeL As Single
		Dim RangeW As Single
		Dim StrDuctSyu As String
		Dim tmpHinban As String
		Dim LHBK As Short
		Dim tmpMode As Short
		Dim strTo As Short
        Dim tmpStr As String
        Dim KikiFlg_N As Integer
        Dim DanPnPrint As Short
        Dim strRangeL As String
        Dim strRangeW As String
        Dim MultiFlg As Short
        Dim CatalogW As Single
        Dim CatalogL As Single

        hin = ""
        KikiType = 0
        KikiFlg_N = 0
        fdhinban = ""
        strRangeL = ""
        strRangeW = ""
        tmpHinban = ""
        LHBK = 0

        ' Until the loop below switches error handling off, errors go to NextErr, which decides
        ' whether to resume at the next statement.
        On Error GoTo NextErr

        intKindID = 0

        If intHinbanSw = 0 Then
            strTo = 3
        Else
            strTo = 1
        End If

        DanPnPrint = 0
        tmpMode = 0
        tmpStr = ""

        Select Case intHinbanSw
            Case 0
                intRoomID = CIntSafty(flexSelect.Item(intRow, 10))
                intRoomIDSub = CIntSafty(flexSelect.Item(intRow, 41))
                KikiID = CLngSafty(flexSelect.Item(intRow, 42))
                ' A nonzero column 18 takes precedence over column 17 as the airflow source.
                If CSngSafty(flexSelect.Item(intRow, 18)) <> 0 Then
                    Q = CSngSafty(flexSelect.Item(intRow, 18))
                Else
                    Q = CSngSafty(flexSelect.Item(intRow, 17))
                End If
                fq = CIntSafty(flexSelect.Item(intRow, 24))
                ' Airflow is split across fq units, e.g. Q 12 with fq 3 gives 4; the results are
                ' multiplied by fq again when written back, and fq of 0 or 1 leaves Q unchanged.
                If fq > 1 Then Q = Q / fq
                KikiType = CIntSafty(flexSelect.Item(intRow, 40))
                hin = flexSelect.Item(intRow, 23)
                fdhinban = flexSelect.Item(intRow, 26)
                strRangeL = flexSelect.Item(intRow, 1)
                strRangeW = flexSelect.Item(intRow, 2)
                KikiFlg_N = GetKikiFlg_N(hin)
                DanPnPrint = CIntSafty(flexSelect.Item(intRow, 49))
                If DanPnPrint = 0 Then DanPnPrint = 1
            Case 1
        End Select

        '''''''''''''''''''''''''''''''''''''''''''''''
        'ダクトであれば！
        '''''''''''''''''''''''''''''''''''''''''''''''
        If KikiID = 1 Or KikiID = 101 Then
            MultiFlg = 0
            ' The query only tests whether a record exists: any returned row sets MultiFlg to 1.
            gcmd.CommandText = "SELECT * FROM tblDuctPipeMulti WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub & " AND KikiType = 0"

            gdbRD = gcmd.ExecuteReader

            If gdbRD.HasRows = False Then
                gdbRD.Close()
            Else
                Do While gdbRD.Read()
                    MultiFlg = 1
                Loop
            End If

            gdbRD.Close()

            If MultiFlg = 1 Then
                CalcPQPipeMulti(intRow)
            Else
                ' tmpMode becomes 1 when either flag test returns 1, and it selects the _1 columns
                ' below.
                If IsTen_In(KikiFlg_N) = 1 Then
                    tmpMode = 1
                End If
                If IsPaipe_9_In(KikiFlg_N) = 1 Then
                    tmpMode = 1
                End If

                mintPQDuctMode = 1

                ' Tag holds "Initialize" only while InitilizeControls runs and is cleared right
                ' after.
                frmHinPQDuct.Tag = "Initialize"
                frmHinPQDuct.InitilizeControls()
                frmHinPQDuct.Tag = ""

                '2009/10/15ROOPキットのみの場合の静圧、風量を計算する
NextRoop:
                ' NextRoop is also the re-entry point for the second KikiType 13 pass, which reads
                ' the same record again with tmpMode 1.
                gcmd.CommandText = "SELECT * FROM tblDuctPipe WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub & " AND KikiType = 0"

                gdbRD = gcmd.ExecuteReader

                If gdbRD.HasRows = False Then
                    gdbRD.Close()
                    GoTo Render
                End If

                ' Each row overwrites the same variables, so when several rows match, the last one
                ' read wins.
                Do While gdbRD.Read()

                    ' A failed column read leaves that variable with its previous value. After the
                    ' handler is reset at the end of the loop body, NextErr is no longer in effect
                    ' for the rest of the procedure.
                    On Error Resume Next

                    '静圧：p0
                    P0 = gdbRD.Item("Mas")
                    '静圧：p0
                    P0L = gdbRD.Item("P1")
                    '静圧時ダクト長さ:Dlen
                    Dlen0 = gdbRD.Item("Dlen")
                    Dpos0 = gdbRD.Item("Dpos")
                    StrDuctSyu = Trim(gdbRD.Item("Syu").ToString())
                    tmpHinban = Trim(gdbRD.Item("Hinban").ToString())

                    ' KikiType 13 takes Q from the record (EffectQ1 in mode 1, EffectQ0
                    ' otherwise), so the grid's airflow is replaced, unlike the other branches.
                    If KikiType = 13 Then
                        If tmpMode = 1 Then '予備
                            P0 = gdbRD.Item("Mas_1")
                            P0L = gdbRD.Item("P1_1")
                            Dlen0 = gdbRD.Item("Dlen_1")
                            Dpos0 = gdbRD.Item("Dpos_1")
                            Q = gdbRD.Item("EffectQ1")
                            intEffect = gdbRD.Item("Effect_1")
                            ' PQFlg is the product of airflow and effect, e.g. Q 5 and Effect 1.2
                            ' give 6.
                            PQFlg = Q * intEffect

                            If Trim(gdbRD.Item("LH_1").ToString()) <> "" Then
                                LH = gdbRD.Item("LH_1")
                            Else
                                ' LH is -1 when the column is blank.
                                LH = -1
                            End If

                            frmHinPQDuct.mstrDuctSyu = gdbRD.Item("DuctCode_1").ToString()
                        Else
                            Q = gdbRD.Item("EffectQ0")
                            intEffect = gdbRD.Item("Effect")
                            PQFlg = Q * intEffect

                            If Trim(gdbRD.Item("LH").ToString()) <> "" Then
                                LH = gdbRD.Item("LH")
                            Else
                                LH = -1
                            End If

                            frmHinPQDuct.mstrDuctSyu = gdbRD.Item("DuctCode").ToString
                        End If
                    Else
                        ' IsTen_In types use the _1 columns in mode 1; otherwise the effect is
                        ' fixed at 1, so PQFlg equals the grid airflow.
                        If IsTen_In(KikiFlg_N) = 1 Then
                            If tmpMode = 1 Then '予備
                                P0 = gdbRD.Item("Mas_1")
                                P0L = gdbRD.Item("P1_1")
                                Dlen0 = gdbRD.Item("Dlen_1")
                                Dpos0 = gdbRD.Item("Dpos_1")
                                Q = gdbRD.Item("EffectQ1")
                                intEffect = gdbRD.Item("Effect_1")
                                PQFlg = Q * intEffect

                                If Trim(gdbRD.Item("LH_1").ToString()) <> "" Then
                                    LH = gdbRD.Item("LH_1")
                                Else
                                    LH = -1
                                End If

                                frmHinPQDuct.mstrDuctSyu = gdbRD.Item("DuctCode_1").ToString
                            Else
                                intEffect = 1 '2009/07/01追加
                                PQFlg = Q * intEffect

                                If Trim(gdbRD.Item("LH").ToString()) <> "" Then
                                    LH = gdbRD.Item("LH")
                                Else
                                    LH = -1
                                End If

                                frmHinPQDuct.mstrDuctSyu = gdbRD.Item("DuctCode").ToString
                            End If
                        Else
                            intEffect = 1 '2009/07/01追加
                            PQFlg = Q * intEffect

                            If Trim(gdbRD.Item("LH").ToString()) <> "" Then
                                LH = gdbRD.Item("LH")
                            Else
                                LH = -1
                            End If

                            frmHinPQDuct.mstrDuctSyu = gdbRD.Item("DuctCode").ToString

                        End If
                    End If
                    On Error GoTo 0
                Loop

                gdbRD.Close()

                MainHin = GetMainPN(hin)
                tmpHin = GetMainPN(tmpHinban)
                ' The calculation runs only when the grid part number and the record's Hinban
                ' reduce to the same main number.
                If (MainHin <> tmpHin) Then GoTo Render

                If KikiType = 4 Then GoTo Render

                ' In effect, PowerKind is 1 when IsTen_In returns 1; otherwise KikiType 13 uses
                ' tmpMode, and the other types use the IsPaipe_9_In result.
                If (IsTen_In(KikiFlg_N) = 1) Then
                    PowerKind = 1
                Else
                    If KikiType = 13 Then
                        If tmpMode = 0 Then
                            PowerKind = 0
                        Else
                            PowerKind = 1
                        End If
                    Else
                        If (IsTen_In(KikiFlg_N) = 1) Then
                            If tmpMode = 0 Then
                                PowerKind = 0
                            Else
                                PowerKind = 1
                            End If
                        Else
                            If IsPaipe_9_In(KikiFlg_N) = 1 Then
                                PowerKind = 1
                            Else
                                PowerKind = 0
                            End If
                        End If
                    End If
                End If

                '2009/08/25追加
                If KikiType = 41 Then
                    frmHinPQDuct.mintKikiFlg_N = KikiFlg_N
                End If

                '静圧効率の計算関数選定用フラグ(有圧換気扇)
                SelectRASA = tmpMode

                frmHinPQDuct.lblHinban.Text = hin
                frmHinPQDuct.lblFDHinban.Text = fdhinban

                ' The four record values are loaded into the input boxes before GetData is called.
                frmHinPQDuct.txtInput(0).Text = CStr(P0)
                frmHinPQDuct.txtInput(1).Text = CStr(P0L)
                frmHinPQDuct.txtInput(2).Text = CStr(Dlen0)
                frmHinPQDuct.txtInput(3).Text = CStr(Dpos0)

                frmHinPQDuct.mintKikiType = KikiType


                ' mintLH is indexed by mode, so each KikiType 13 pass fills its own slot.
                frmHinPQDuct.mintLH(tmpMode) = LH

                frmHinPQDuct.mintKikiFlg_N = KikiFlg_N

                frmHinPQDuct.mintMode = tmpMode

                ' L and Q1 have 51 elements each (0 to 50) and receive the curve points from
                ' GetPqPointSpline.
                Dim L(50) As Single
                Dim Q1(50) As Single
                Dim ReQ(6) As Single
                Dim intHz As Short

                intHz = L_W.Hz

                frmHinPQDuct.GetData()

                ' RangeL and RangeW are never assigned in this procedure, so they are passed as 0.
                GetPqPointSpline(SelectNoti, intHz, PowerKind, L, Q1, frmHinPQDuct.lblHinban.Text, RangeL, RangeW, 1) '2011.04.15 追加
                Dim Q2 As Single
                Q2 = CSngSafty((frmHinPQDuct.txtCalQ.Text))
                mSpline(L, Q1)

                mPQ_Plot(L, Q1, CatalogW, CatalogL)
                ' The airflow written to the grid is CatalogW as filled by mPQ_Plot, not the value
                ' read from txtCalQ.
                Q2 = CatalogW

                ' p is obtained here for the same Q2 and is passed on to DisplayPQPipeSpline.
                CalcDuctPipe(1, PowerKind, Q2, p)

                DisplayPQPipeSpline(1, Trim(frmHinPQDuct.lblHinban.Text), PowerKind, Q2, p)

                ' Mode 0 writes column 16 and mode 1 writes column 18, while column 17 is always
                ' written, e.g. Q2 4 with fq 3 gives "12.00".
                If SelectRASA = 0 Then
                    flexSelect.Item(intRow, 16) = Format(Q2 * fq, "0.00")
                Else
                    flexSelect.Item(intRow, 18) = Format(Q2 * fq, "0.00")
                End If
                flexSelect.Item(intRow, 17) = Format(Q2 * fq, "0.00")

                '以下の処理は部品詳細の備考のコメントを参照
                If KikiType = 13 Then
                    If tmpMode = 0 Then
                        tmpMode = 1
                        intKindID = intKindID + 1
                        GoTo NextRoop
                    Else
                        '効率の補正（15％ＵＰ）
                        intEffect = GetEffect(hin, 0)
                        '2009/07/01追加

                        PQFlg = Format(CSngSafty(flexSelect.Item(intRow, 16)) * intEffect, "0.00")
                        flexSelect.Item(intRow, 17) = Format(PQFlg, "0.00")
                    End If
                End If
            End If
        End If

Render:
        On Error Resume Next
        ' The helper form is closed and disposed on every exit through Render, including the
        ' multi-duct and non-duct paths. Failures here are ignored.
        frmHinPQDuct.Close()
        frmHinPQDuct.Dispose()
        On Error GoTo 0

        Exit Sub  'CalcPQPipeを抜ける
NextErr:
        ' This one error number is resumed at the next statement without a message.
        If Err.Number = -2147417851 Then '2019/02/06 Dx 追加
            On Error GoTo 0
            Resume Next
        End If

        ' Other errors go to ErrMsg, and execution resumes only when it returns True.
        If ErrMsg(Err.Number, "CalcPQPipe") = True Then
            'エラー処理
            On Error GoTo 0
            Resume Next
        End If
        ' When ErrMsg returns False, the procedure ends without resuming.
        On Error GoTo 0
    End Sub

End Class
