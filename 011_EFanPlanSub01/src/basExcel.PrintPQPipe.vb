' Builds Excel ventilation calculation sheets for the rows of a selection grid, one or more sheets
' per row, and handles ducted units, equivalent-length pipe runs and pipe fans separately. For
' each row, PrintPQPipe reads room, unit and air-volume values and then takes one of three routes.
' Duct rows are looked up in tblDuctPipe or handed to PrintPQPipeMulti. Rows flagged by isDuctPQ_S
' get a fixed equivalent-length pipe calculation. Type 4 and 41 units get a pipe PQ sheet. Each
' single-sheet route loads inputs into frmHinPQDuct, calls CalcDuctPipe, copies results from
' frmHinPQDuct.flexDuctCalc into xlsSheet, and embeds a PQ graph picture; the routes share module
' and form globals, and a running counter numbers the sheets.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basExcel

    ''' <summary>
    ''' Writes calculation sheets for every grid row from shtCalcMode to the last row, numbering the
    ''' sheets with shtExSheetCount across all rows. intHinbanSw selects the first row and whether
    ''' row fields are read. Processing stops early, and the form is closed, as soon as ExSheetOpen2
    ''' fails for any sheet.
    ''' </summary>
    Public Sub PrintPQPipe(ByRef objTarget As Object, ByRef flexSelect As C1.Win.C1FlexGrid.C1FlexGrid, ByRef intHz As Short, ByRef intHinbanSw As Short)

        Dim SelRow As Short
        Dim shtAreaNo As Short
        Dim shtExSheetCount As Short
        Dim shtCol As Short
        Dim shtDaisu As Short
        Dim shtDpos As Short
        ' The clipboard branch of the error handler only runs while this is 1.
        Dim clipbordMode As Short = 0
        Dim shtHeight As Short
        Dim KikiFlg_N As Integer = 0
        Dim intKikiType As Short = 0
        Dim shtLH As Short
        Dim shtRasa As Short
        Dim shtRasaNo As Short
        Dim shtSelectRoomID As Short
        Dim shtSelectRoomIDSub As Short
        Dim saveX As Short
        Dim shtCalcMode As Short
        Dim shtWidth As Short
        Dim shtDuctSw As Integer
        Dim flexDuctCalc As C1.Win.C1FlexGrid.C1FlexGrid

        Dim curDlen As Single
        Dim curEffect As Single
        Dim curMas As Single
        Dim curComp_1 As Single
        Dim curP1 As Single
        Dim curTargetEffectQ As Single
        Dim curEffectQ As Single
        Dim curZeta As Single = 0

        Dim strRange As String
        Dim strDbHinban As String = ""
        Dim strQNoti As String
        Dim strFDHinban As String = ""
        Dim strRoomName As String = ""
        Dim strHinban As String = ""
        Dim strImagePath As String
        Dim strSyohiName As String = ""

        Dim strNotiPipe As String
        Dim strSheetName As String
        Dim strAreaNo As String
        Dim strNotch As String
        Dim intLineWeightMid As Integer
        Dim intLineWeightThick As Integer
        Dim intLineWeightThin As Integer
        Dim shtTuikaRasaMode As Short
        Dim shtPrintRow As Short
        Dim strMainPN As String
        Dim strMainPNSub As String
        Dim strExPath1 As String
        Dim strPosition As String
        Dim strBefore As String
        Dim shtRows As Short
        Dim DisplayULine As Short
        Dim shtRow As Short
        Dim shtColumn As Short
        Dim HinbanX As String
        Dim shtChar As Short
        Dim shtLen As Short
        Dim s1 As String
        Dim shtKikiFlg_Sub As Short
        Dim shtHeikin As Short

        Dim PipeP1 As Single
        Dim PipeP As Single
        Dim PipeQ1 As Single
        Dim PipeQ As Single

        Dim strSelectCaption As String
        Dim shtPQKaiFlg As Short
        Dim strPipeNoti As String
        Dim strPqPath As String
        Dim strFiPath As String
        Dim strPQImagePath As String
        Dim strKHinban As String

        On Error GoTo ERR_PrintPQPipe

        ' The picture box size is saved here so it can be restored after each sheet, because
        ' drawing a graph for one sheet may resize it.
        shtWidth = CShort(My.Forms.frmMain.picPQ_1.Width)
        shtHeight = CShort(My.Forms.frmMain.picPQ_1.Height)
        ' Running count of sheets made so far. It feeds the "(n)" prefix of each sheet name, so it
        ' is never reset between rows.
        shtExSheetCount = 0
        ' Rows before shtCalcMode are not processed. With intHinbanSw = 0 the loop starts at grid
        ' row 3; otherwise it starts at row 1.
        If (intHinbanSw = 0) Then
            shtCalcMode = 3
        Else
            shtCalcMode = 1
        End If
        shtAreaNo = 0
        shtRasa = 0

        For SelRow = shtCalcMode To flexSelect.Rows.Count - 1

            ' shtRasa is reset for each row because the type 13 second pass and the Ten/Pipe-9
            ' checks below set it to 1.
            shtRasa = 0

            strAreaNo = ""

            ' Only intHinbanSw = 0 reads the row's fields here. Case 1 reads nothing, so room IDs,
            ' names and flags keep the values they held before.
            Select Case intHinbanSw
                Case 0

                    shtSelectRoomID = CIntSafty(flexSelect.Item(SelRow, SelectTextMatrixIndex.gcintSelectIdx_RoomID))
                    shtSelectRoomIDSub = CIntSafty(flexSelect.Item(SelRow, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub))
                    shtDuctSw = CLngSafty(flexSelect.Item(SelRow, SelectTextMatrixIndex.gcintSelectIdx_DuctSw))

                    ' EffectQ1 is preferred when it is nonzero, and EffectQ is the fallback. For
                    ' example, EffectQ1 = 0 and EffectQ = 45 gives 45.
                    If CSngSafty(flexSelect.Item(SelRow, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1)) <> 0 Then
                        curEffectQ = CSngSafty(flexSelect.Item(SelRow, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1))
                    Else
                        curEffectQ = CSngSafty(flexSelect.Item(SelRow, SelectTextMatrixIndex.gcintSelectIdx_EffectQ))
                    End If

                    shtDaisu = CIntSafty(flexSelect.Item(SelRow, SelectTextMatrixIndex.gcintSelectIdx_Daisu))
                    ' The air volume is split evenly across units. For example, 90 with Daisu 3
                    ' gives 30 per unit, while a Daisu of 0 or 1 leaves the value unchanged.
                    If shtDaisu > 1 Then
                        curEffectQ /= shtDaisu
                    End If

                    intKikiType = CIntSafty(flexSelect.Item(SelRow, SelectTextMatrixIndex.gcintSelectIdx_KikiFlg))

                    ' Columns 22, 25, 1 and 2 hold the unit hinban, the FD hinban, the room name
                    ' and the syohi name that are later written to the sheet and used in the sheet
                    ' name.
                    strHinban = flexSelect.Item(SelRow, 22)
                    strFDHinban = flexSelect.Item(SelRow, 25)
                    strRoomName = flexSelect.Item(SelRow, 1)
                    strSyohiName = flexSelect.Item(SelRow, 2)

                    KikiFlg_N = GetKikiFlg_N(strHinban)

                    shtAreaNo = CIntSafty(flexSelect.Item(SelRow, 43))

                    ' An area number of 0 is treated as 1. The label joins 共用 with the full-width
                    ' digit, so 2 becomes 共用２, and a column 0 value of 個別 replaces the label
                    ' entirely.
                    If shtAreaNo = 0 Then shtAreaNo = 1

                    strAreaNo = "共用" & StrConv(CType(shtAreaNo, String), VbStrConv.Wide)

                    If flexSelect.Item(SelRow, 0) = "個別" Then
                        strAreaNo = "個別"
                    End If

                    ' Both globals are cleared for every row. gintDuctPQ_S2030 is only recomputed
                    ' when DuctSw is 0, and a value of 1 later selects the equivalent-length
                    ' route.
                    gintDuctPQ_S2030 = 0
                    gintDuctLen_S = 0

                    If shtDuctSw = 0 Then
                        gintDuctPQ_S2030 = CShort(isDuctPQ_S(KikiFlg_N, gintDuctLen_S))
                    End If

                Case 1

            End Select

            ' Runs for every row before any route is chosen. The routes below read
            ' frmHinPQDuct.mintZetaHand to decide whether a zeta value is shown.
            Call frmHinPQDuct.chkZetaHand(strFDHinban)


            ' There are three routes. DuctSw 1 or 101 goes to the duct table lookup. Otherwise
            ' gintDuctPQ_S2030 = 1 goes to the equivalent-length calculation, and any other row
            ' goes to the pipe PQ sheet for unit types 4 and 41.
            If shtDuctSw = 1 Or shtDuctSw = 101 Then

                shtTuikaRasaMode = 0

                ' Checks only whether any tblDuctPipeMulti row exists for this room and sub-room.
                ' Reading even one row switches the whole row to PrintPQPipeMulti.
                gcmd.CommandText = "SELECT * FROM tblDuctPipeMulti WHERE RoomID=" & shtSelectRoomID & " AND RoomIDSub = " & shtSelectRoomIDSub & " AND KikiType = 0"
                gdbRD = gcmd.ExecuteReader
                If gdbRD.HasRows = False Then
                    gdbRD.Close()
                Else
                    Do While gdbRD.Read
                        shtTuikaRasaMode = 1
                    Loop
                End If
                gdbRD.Close()

                If (shtTuikaRasaMode = 1) Then

                    ' PrintPQPipeMulti writes the sheets for this row, and shtExSheetCount is not
                    ' advanced here.
                    shtRows = SelRow
                    PrintPQPipeMulti(objTarget, flexSelect, shtRows)

                Else

                    ' Either check sets shtRasa to 1. That makes the record loop below read the _1
                    ' column set for IsTen_In units, or for type 13 units.
                    If IsTen_In(KikiFlg_N) = 1 Then
                        shtRasa = 1
                    End If

                    If IsPaipe_9_In(KikiFlg_N) = 1 Then
                        shtRasa = 1
                    End If

' Jump target for the second pass of a type 13 unit. The table is queried again with shtRasa = 1
' so that the _1 columns produce the second sheet.
Get12345HakidasiSimple8_9_Recalc:

                    gcmd.CommandText = "SELECT * FROM tblDuctPipe WHERE RoomID=" & shtSelectRoomID & " AND RoomIDSub = " & shtSelectRoomIDSub & " AND KikiType = 0"
                    gdbRD = gcmd.ExecuteReader

                    If gdbRD.HasRows = False Then
                        gdbRD.Close()
                        ' A room with no tblDuctPipe row produces no sheet and moves on to the
                        ' next grid row.
                        GoTo get12345HakidasiSimple8_9_getnext2
                    End If

                    Do While gdbRD.Read

                        ' A missing, null or unconvertible column is passed to ERR_PrintPQPipe.
                        ' If several rows match, the last row read wins.
                        On Error GoTo ERR_PrintPQPipe

                        ' The base columns are read first. The branches below overwrite them with
                        ' the _1 columns when shtRasa is 1 for a type 13 unit or an IsTen_In unit.
                        curMas = CType(gdbRD.Item("Mas"), Single)
                        curP1 = CType(gdbRD.Item("P1"), Single)
                        curDlen = CType(gdbRD.Item("Dlen"), Single)
                        shtDpos = CType(gdbRD.Item("Dpos"), Short)

                        strQNoti = Trim(gdbRD.Item("Syu").ToString)
                        strDbHinban = Trim(gdbRD.Item("Hinban").ToString)

                        ' Type 13 always takes both EffectQ and Effect from the record: EffectQ1
                        ' with Effect_1 when shtRasa is 1, and EffectQ0 with Effect otherwise. The
                        ' grid's air volume is replaced in both cases.
                        If intKikiType = 13 Then

                            If shtRasa = 1 Then

                                curMas = CType(gdbRD.Item("Mas_1"), Single)
                                curP1 = CType(gdbRD.Item("P1_1"), Single)
                                curDlen = CType(gdbRD.Item("Dlen_1"), Single)
                                shtDpos = CType(gdbRD.Item("Dpos_1"), Short)

                                curEffectQ = CType(gdbRD.Item("EffectQ1"), Single)

                                curEffect = CType(gdbRD.Item("Effect_1"), Single)

                                ' The target is the air volume times the effect. For example,
                                ' EffectQ1 = 40 and Effect_1 = 0.5 gives a target of 20.
                                curTargetEffectQ = curEffectQ * curEffect

                                ' A blank LH_1 is stored as -1, which is later read as "no notch
                                ' selected" instead of being used as an index into cboNotch.
                                If (Trim(gdbRD.Item("LH_1").ToString) <> "") Then
                                    shtLH = CType(gdbRD.Item("LH_1"), Short)
                                Else
                                    shtLH = -1
                                End If

                                ' The duct code is remapped: Y1 becomes W0, Y0 becomes X2, Y2
                                ' becomes X3 and Y3 becomes X4. Any other code passes through
                                ' unchanged to frmHinPQDuct.mstrDuctSyu.
                                frmHinPQDuct.mstrDuctSyu = gdbRD.Item("DuctCode_1").ToString
                                Select Case frmHinPQDuct.mstrDuctSyu
                                    Case "Y1"
                                        frmHinPQDuct.mstrDuctSyu = "W0"
                                    Case "Y0"
                                        frmHinPQDuct.mstrDuctSyu = "X2"
                                    Case "Y2"
                                        frmHinPQDuct.mstrDuctSyu = "X3"
                                    Case "Y3"
                                        frmHinPQDuct.mstrDuctSyu = "X4"
                                End Select

                                ' The stored zeta is used only in hand-entry mode. Otherwise it is
                                ' 0, and the zeta box is cleared before the calculation.
                                If frmHinPQDuct.mintZetaHand = 1 Then
                                    curZeta = CSngSafty(gdbRD.Item("zetaB1_1").ToString)
                                Else
                                    curZeta = 0
                                End If
                            Else

                                ' With shtRasa 0, a type 13 unit reads the EffectQ0 and Effect
                                ' columns but keeps the base Mas, P1, Dlen and Dpos values read
                                ' above.
                                curEffectQ = CType(gdbRD.Item("EffectQ0"), Single)
                                curEffect = CType(gdbRD.Item("Effect"), Single)

                                curTargetEffectQ = curEffectQ * curEffect

                                If (Trim(gdbRD.Item("LH").ToString) <> "") Then
                                    shtLH = CType(gdbRD.Item("LH"), Short)
                                Else
                                    shtLH = -1
                                End If

                                frmHinPQDuct.mstrDuctSyu = gdbRD.Item("DuctCode").ToString
                                Select Case frmHinPQDuct.mstrDuctSyu
                                    Case "Y1"
                                        frmHinPQDuct.mstrDuctSyu = "W0"
                                    Case "Y0"
                                        frmHinPQDuct.mstrDuctSyu = "X2"
                                    Case "Y2"
                                        frmHinPQDuct.mstrDuctSyu = "X3"
                                    Case "Y3"
                                        frmHinPQDuct.mstrDuctSyu = "X4"
                                End Select

                                If frmHinPQDuct.mintZetaHand = 1 Then
                                    curZeta = CSngSafty(gdbRD.Item("zetaB1").ToString)
                                Else
                                    curZeta = 0
                                End If

                            End If
                        Else

                            ' For non-type-13 units, only IsTen_In units with shtRasa 1 read the
                            ' _1 column set and the record's own air volume and effect.
                            If IsTen_In(KikiFlg_N) = 1 Then

                                If shtRasa = 1 Then

                                    curMas = CType(gdbRD.Item("Mas_1"), Single)
                                    curP1 = CType(gdbRD.Item("P1_1"), Single)
                                    curDlen = CType(gdbRD.Item("Dlen_1"), Single)
                                    shtDpos = CType(gdbRD.Item("Dpos_1"), Short)

                                    curEffectQ = CType(gdbRD.Item("EffectQ1"), Single)
                                    curEffect = CType(gdbRD.Item("Effect_1"), Single)
                                    curTargetEffectQ = curEffectQ * curEffect

                                    If (Trim(gdbRD.Item("LH_1").ToString) <> "") Then
                                        shtLH = CType(gdbRD.Item("LH_1"), Short)
                                    Else
                                        shtLH = -1
                                    End If

                                    frmHinPQDuct.mstrDuctSyu = gdbRD.Item("DuctCode_1").ToString
                                    Select Case frmHinPQDuct.mstrDuctSyu
                                        Case "Y1"
                                            frmHinPQDuct.mstrDuctSyu = "W0"
                                        Case "Y0"
                                            frmHinPQDuct.mstrDuctSyu = "X2"
                                        Case "Y2"
                                            frmHinPQDuct.mstrDuctSyu = "X3"
                                        Case "Y3"
                                            frmHinPQDuct.mstrDuctSyu = "X4"
                                    End Select

                                    If frmHinPQDuct.mintZetaHand = 1 Then
                                        curZeta = CSngSafty(gdbRD.Item("zetaB1_1").ToString)
                                    Else
                                        curZeta = 0
                                    End If
                                Else

                                    ' The effect is forced to 1, so the target equals the grid's
                                    ' air volume. For example, 35 gives a target of 35.00, and the
                                    ' record's EffectQ columns are ignored.
                                    curEffect = 1

                                    curTargetEffectQ = curEffectQ * curEffect

                                    If (Trim(gdbRD.Item("LH").ToString) <> "") Then
                                        shtLH = CType(gdbRD.Item("LH"), Short)
                                    Else
                                        shtLH = -1
                                    End If

                                    frmHinPQDuct.mstrDuctSyu = gdbRD.Item("DuctCode").ToString
                                    Select Case frmHinPQDuct.mstrDuctSyu
                                        Case "Y1"
                                            frmHinPQDuct.mstrDuctSyu = "W0"
                                        Case "Y0"
                                            frmHinPQDuct.mstrDuctSyu = "X2"
                                        Case "Y2"
                                            frmHinPQDuct.mstrDuctSyu = "X3"
                                        Case "Y3"
                                            frmHinPQDuct.mstrDuctSyu = "X4"
                                    End Select

                                    If frmHinPQDuct.mintZetaHand = 1 Then
                                        curZeta = CSngSafty(gdbRD.Item("zetaB1").ToString)
                                    Else
                                        curZeta = 0
                                    End If

                                End If
                            Else

                                ' This is the plain case for units that are neither type 13 nor
                                ' IsTen_In. The grid's per-unit air volume is kept and the effect
                                ' is 1.
                                curEffect = 1

                                curTargetEffectQ = curEffectQ * curEffect

                                If (Trim(gdbRD.Item("LH").ToString) <> "") Then
                                    shtLH = CType(gdbRD.Item("LH"), Short)
                                Else
                                    shtLH = -1
                                End If

                                frmHinPQDuct.mstrDuctSyu = gdbRD.Item("DuctCode").ToString
                                Select Case frmHinPQDuct.mstrDuctSyu
                                    Case "Y1"
                                        frmHinPQDuct.mstrDuctSyu = "W0"
                                    Case "Y0"
                                        frmHinPQDuct.mstrDuctSyu = "X2"
                                    Case "Y2"
                                        frmHinPQDuct.mstrDuctSyu = "X3"
                                    Case "Y3"
                                        frmHinPQDuct.mstrDuctSyu = "X4"
                                End Select

                                If frmHinPQDuct.mintZetaHand = 1 Then
                                    curZeta = CSngSafty(gdbRD.Item("zetaB1").ToString)
                                Else
                                    curZeta = 0
                                End If

                            End If

                        End If

                        On Error GoTo ERR_PrintPQPipe

                    Loop

                    gdbRD.Close()

                    ' The grid hinban and the last table hinban are compared by their main part.
                    ' If they differ, no sheet is made for this row.
                    strMainPN = GetMainPN(strHinban)
                    strMainPNSub = GetMainPN(strDbHinban)

                    If strMainPN <> strMainPNSub Then
                        GoTo get12345HakidasiSimple8_9_getnext2
                    End If

                    ' Type 4 units produce no sheet on the duct route.
                    If intKikiType = 4 Then
                        GoTo get12345HakidasiSimple8_9_getnext2
                    End If

                    ' shtRasaNo is 1 for IsTen_In units. For type 13 it follows shtRasa, so it is
                    ' 0 on the first pass and 1 on the second; for other units it is 1 only when
                    ' IsPaipe_9_In applies.
                    If IsTen_In(KikiFlg_N) = 1 Then
                        shtRasaNo = 1
                    Else
                        If intKikiType = 13 Then
                            If shtRasa = 0 Then
                                shtRasaNo = 0
                            Else
                                shtRasaNo = 1
                            End If
                        Else
                            If IsTen_In(KikiFlg_N) = 1 Then
                                If shtRasa = 0 Then
                                    shtRasaNo = 0
                                Else
                                    shtRasaNo = 1
                                End If
                            Else
                                If IsPaipe_9_In(KikiFlg_N) = 1 Then
                                    shtRasaNo = 1
                                Else
                                    shtRasaNo = 0
                                End If
                            End If
                        End If
                    End If

                    If intKikiType = 41 Then
                        frmHinPQDuct.mintKikiFlg_N = KikiFlg_N
                    End If

                    ' Every input is pushed into frmHinPQDuct and the global SelectRASA before
                    ' CalcDuctPipe runs, and its results are then taken from
                    ' frmHinPQDuct.flexDuctCalc. Changing the order would leave the calculation
                    ' with the previous row's values.
                    SelectRASA = shtRasa
                    frmHinPQDuct.lblHinban.Text = strHinban
                    frmHinPQDuct.lblFDHinban.Text = strFDHinban

                    frmHinPQDuct.txtInput(0).Text = CType(curMas, String)
                    frmHinPQDuct.txtInput(1).Text = CType(curP1, String)
                    frmHinPQDuct.txtInput(2).Text = CType(curDlen, String)
                    frmHinPQDuct.txtInput(3).Text = CType(shtDpos, String)
                    frmHinPQDuct.mintKikiType = intKikiType
                    ' mintLH holds one notch index per mode, with index 0 or 1 taken from shtRasa.
                    frmHinPQDuct.mintLH(shtRasa) = shtLH
                    frmHinPQDuct.mintKikiFlg_N = KikiFlg_N
                    frmHinPQDuct.mintMode = shtRasa
                    If frmHinPQDuct.mintZetaHand = 1 Then

                        frmHinPQDuct.txtZeta.Text = CType(curZeta, String)

                    Else

                        frmHinPQDuct.txtZeta.Text = ""

                    End If

                    ' curComp_1 is not assigned anywhere in this route before CalcDuctPipe, and
                    ' its value after the call is what is written to the sheet.
                    Call CalcDuctPipe(CShort(1), shtRasaNo, curEffectQ, curComp_1)

                    flexDuctCalc = frmHinPQDuct.flexDuctCalc

                    ' Picks the sheet layout. Because And binds tighter than Or, this is true when
                    ' shtRasa is 0, or when shtRasa is 1 for an IsTen_In unit or for a type 13 or
                    ' type 41 unit. The same test later picks the graph anchor.
                    If shtRasa = 0 Or IsTen_In(KikiFlg_N) = 1 And shtRasa = 1 Or intKikiType = 13 And shtRasa = 1 Or intKikiType = 41 And shtRasa = 1 Then

                        If intKikiType = 13 Then
                            strNotiPipe = "BP排気"
                        Else
                            strNotiPipe = "BP排気"
                        End If

                        ' Unless chkKanriNo accepts it, each character from \ / : . ; * ? " < > |
                        ' is replaced with _, so A/B.1 becomes A_B_1. The cleaned name is also
                        ' what gets written into the cells.
                        If chkKanriNo(strSyohiName) = False Then

                            shtLen = CShort(strSyohiName.Length)

                            For shtChar = 1 To shtLen

                                s1 = Mid(strSyohiName, shtChar, 1)
                                Select Case s1
                                    Case "\", "/", ":", ".", ";", "*", "?", """", "<", ">", "|"
                                        Mid(strSyohiName, shtChar, 1) = "_"
                                End Select

                            Next

                        End If

                        ' Builds "(n)room-name", cut to 31 characters, and increases the counter
                        ' until CkExSheetName accepts the name. For example, count 0 with room LDK
                        ' and name WC tries "(1)LDK-WC" first, then "(2)LDK-WC". Str puts a
                        ' leading space before a positive number, which Trim removes.
                        Do While (True)

                            strSheetName = "(" & Trim(Str(shtExSheetCount + 1)) & ")" & strRoomName & "-" & strSyohiName

                            If strSheetName.Length > 31 Then
                                strSheetName = strSheetName.Substring(0, 31)
                            End If
                            If CkExSheetName(strSheetName) = False Then
                                shtExSheetCount = shtExSheetCount + 1
                            Else
                                Exit Do
                            End If

                        Loop

                        ' On failure the form is closed and the sub returns; the remaining rows are not
                        ' processed.
                        If Not ExSheetOpen2(strNotiPipe, strSheetName, "BP排気") Then
                            GoTo PrintPQPipe_Close
                        End If

                        ' Supply units, and second-pass type 13 or IsTen_In units, get the
                        ' supply-air caption. Every other unit gets the exhaust-air caption.
                        DisplayULine = 0

                        If IsPaipe_All_In(KikiFlg_N) = 1 Then
                            DisplayULine = 1
                        End If

                        If intKikiType = 13 And shtRasa = 1 Then
                            DisplayULine = 1
                        End If

                        If IsTen_In(KikiFlg_N) = 1 And shtRasa = 1 Then
                            DisplayULine = 1
                        End If

                        If DisplayULine = 1 Then
                            xlsSheet.cells(1, 2) = "■給気用計算シート"
                        Else
                            xlsSheet.cells(1, 2) = "■排気用計算シート"
                        End If

                        HinbanX = GetHinban_P(strHinban)

                        If Trim(strFDHinban) <> "" Then
                            ' Appends the display hinban, plus " + FD hinban" when an FD hinban
                            ' exists, to the caption already in the cell.
                            xlsSheet.cells(1, 2) = xlsSheet.cells(1, 2).value & "  " & HinbanX & " + " & strFDHinban
                        Else
                            xlsSheet.cells(1, 2) = xlsSheet.cells(1, 2).value & "  " & HinbanX
                        End If

                        xlsSheet.cells(2, 9) = strAreaNo
                        xlsSheet.cells(3, 9) = Trim(strRoomName)
                        xlsSheet.cells(4, 9) = Trim(L_W.KanriNo)
                        ' Merges G5:H5 for the label and I5:J5 for the name, then centres G5:J5.
                        ' The value -4108 is Excel's centre alignment constant.
                        xlsSheet.Range("G5:H5").MergeCells = True
                        xlsSheet.cells(5, 7) = "部屋名"
                        xlsSheet.Range("I5:J5").MergeCells = True
                        xlsSheet.cells(5, 9) = strSyohiName
                        With xlsSheet.Range("G5:J5")
                            .HorizontalAlignment = -4108 'xlCenter
                        End With

                        xlsSheet.cells(8, 7) = strSyohiName

                        xlsSheet.cells(10, 3) = HinbanX

                        xlsSheet.cells(2, 5) = Format(curTargetEffectQ, "0.00")
                        xlsSheet.cells(3, 4) = Format(curEffect, "0.00")
                        xlsSheet.cells(4, 5) = Format(curEffectQ, "0.00")

                        xlsSheet.cells(1, 10) = L_W.VerNo

                        ' gintXls_P is a shared row cursor. Column 2 of each flexDuctCalc row goes
                        ' down column G from row 11, so a 6-row grid fills G11 to G16.
                        gintXls_P = 11
                        shtCol = 2

                        For saveX = 0 To flexDuctCalc.Rows.Count - 1

                            xlsSheet.cells(gintXls_P, 7) = flexDuctCalc.Item(saveX, shtCol)

                            gintXls_P = gintXls_P + 1

                        Next saveX

                        ' D17 is always cleared, and the FD hinban goes to B21 only when it is not
                        ' blank.
                        xlsSheet.cells(17, 4) = ""
                        If Trim(strFDHinban) <> "" Then
                            xlsSheet.cells(21, 2) = strFDHinban
                        End If

                        xlsSheet.cells(12, 2) = flexDuctCalc.Item(1, 0)

                        ' Types 1 and 4 get four note lines in rows 61 to 64, and row 65 is
                        ' cleared. Every other type gets six lines in rows 61 to 66.
                        Select Case intKikiType
                            Case 1, 4

                                xlsSheet.cells(61, 2) = "※ﾊﾟｲﾌﾟﾌｧﾝの静圧-風量特性曲線には、塩ビ管0.3mの抵抗を含んでいます。（社）日本電機工業会規格（JEM　I386より）"
                                xlsSheet.cells(62, 2) = "※本計算は建築基準法及び施行令等(シックハウス対策)に基づいた計算値です。"
                                xlsSheet.cells(63, 2) = "　　実際の風量は住宅性能、設置条件により異なる場合があります。"
                                xlsSheet.cells(64, 2) = "※本資料は貴社情報による参考資料です。施工時には建築士と十分な最終確認を行ってください。"

                                xlsSheet.cells(65, 2) = ""

                            Case Else

                                xlsSheet.cells(61, 2) = "※システム風量とは部材等一式を装着した時の値です。"
                                xlsSheet.cells(62, 2) = "※計算表の品名の下に記載されている品番は、""▼最大""と表示されている経路で使用されている品番を記載しています。"
                                xlsSheet.cells(63, 2) = "※施工時はそれぞれのダクト長さ及び曲がりの数以内で行ってください、変更の場合再計算が必要です。"
                                xlsSheet.cells(64, 2) = "※本計算は建築基準法及び施行令等(シックハウス対策)に基づいた計算値です。"
                                xlsSheet.cells(65, 2) = "　　実際の風量は住宅性能、設置条件により異なる場合があります。"
                                xlsSheet.cells(66, 2) = "※本資料は貴社情報による参考資料です。施工時には建築士と十分な最終確認を行ってください。"
                        End Select

                        shtRow = 68
                        shtColumn = 2
                        ' mstrPQKaisyaName goes to B68 in this layout. The pipe PQ layout puts it
                        ' in B61 instead.
                        xlsSheet.cells(shtRow, shtColumn) = mstrPQKaisyaName

                        ' D29 holds the air volume and D30 holds curComp_1 from CalcDuctPipe.
                        xlsSheet.cells(29, 4) = Format(curEffectQ, "0.00")
                        xlsSheet.cells(30, 4) = Format(curComp_1, "0.00")

                    Else

                        ' The alternate layout puts the same three values in column I, rows 8 to
                        ' 10. The grid column starts at I13, and the results go to J59 and J60.
                        xlsSheet.cells(8, 9) = Format(curTargetEffectQ, "0.00")
                        xlsSheet.cells(9, 9) = Format(curEffect, "0.00")
                        xlsSheet.cells(10, 9) = Format(curEffectQ, "0.00")

                        gintXls_P = 13
                        shtCol = 2

                        For saveX = 0 To flexDuctCalc.Rows.Count - 1

                            xlsSheet.cells(gintXls_P, 9) = flexDuctCalc.Item(saveX, shtCol)

                            gintXls_P = gintXls_P + 1

                        Next saveX

                        xlsSheet.cells(59, 10) = Format(curEffectQ, "0.00")
                        xlsSheet.cells(60, 10) = Format(curComp_1, "0.00")

                    End If

                    strBefore = strHinban

                    ' mintPQDuctMode is set before DisplayPrePQ_NonDuct and DisplayPQPipeNew. The
                    ' picture saved afterwards is taken from frmMain.picPQ_1.
                    mintPQDuctMode = 1

                    DisplayPrePQ_NonDuct(strBefore, 0)

                    ' A blank LH column gives -1: no notch is chosen, so no notch name is written.
                    strNotch = ""
                    ' shtLH is used as a list index into cboNotch, so it must be within the notch
                    ' list's range whenever it is zero or more.
                    If shtLH >= 0 Then
                        strNotch = frmHinPQDuct.cboNotch.Items(shtLH).ToString
                    End If

                    xlsSheet.cells(59, 3) = strNotch

                    Call DisplayPQPipeNew(strBefore)

                    strExPath1 = gIni.strWorkFolder & "\PQImage.jpg"

                    ' The image is saved with forward slashes, and AddPicture reads the same file
                    ' through the backslash path.
                    My.Forms.frmMain.picPQ_1.Image.Save(strExPath1.Replace("\", "/"), System.Drawing.Imaging.ImageFormat.Jpeg)

                    If (shtRasa = 0 Or IsTen_In(KikiFlg_N) = 1 And shtRasa = 1 Or intKikiType = 13 And shtRasa = 1 Or intKikiType = 41 And shtRasa = 1) Then
                        strImagePath = "B32"
                    Else
                        strImagePath = "G34"
                    End If

                    ' The picture is inserted at zero size and then scaled to 1 relative to its
                    ' original size, so it appears at its natural size with its top-left corner at
                    ' B32, or at G34 in the alternate layout.
                    With xlsSheet.Shapes.AddPicture(FileName:=strExPath1, LinkToFile:=False, SaveWithDocument:=True, Left:=CSng(xlsSheet.Range(strImagePath).Left), Top:=CSng(xlsSheet.Range(strImagePath).top), Width:=0, Height:=0)
                        .ScaleHeight(1, -1)
                        .ScaleWidth(1, -1)
                    End With

                    ' The picture is embedded, not linked, so the work file can be deleted
                    ' straight away and the next sheet reuses the same file name.
                    If My.Computer.FileSystem.FileExists(strExPath1) Then
                        My.Computer.FileSystem.DeleteFile(strExPath1)
                    End If

                    shtPrintRow = 59
                    strPosition = ""

                    ' B59 gets the frequency, for example 60Hz. C59 is written again with the same
                    ' notch name, which stays empty when shtLH is -1.
                    xlsSheet.cells(shtPrintRow, 2) = CType(L_W.Hz, String) & "Hz"
                    If shtLH >= 0 Then
                        strPosition = frmHinPQDuct.cboNotch.Items(shtLH).ToString
                    End If

                    xlsSheet.cells(shtPrintRow, 3) = strPosition

                    ' Only the thin weight is applied, to the border of the G5:J5 name block.
                    intLineWeightThick = 4
                    intLineWeightMid = 3
                    intLineWeightThin = 2

                    strRange = "G5:J5"
                    With xlsSheet.Range(strRange).Borders
                        .ColorIndex = 1
                        .LineStyle = CShort(1)
                        .Weight = intLineWeightThin
                    End With

                    strRange = "A7:L7"
                    ' A row is inserted at A7:L7 after every cell has been written. All the row
                    ' numbers above therefore refer to the template before the insertion, and
                    ' moving this line earlier would shift them.
                    xlsSheet.range(strRange).insert()

                    ' A type 13 unit makes two sheets per row. After the first pass, shtRasa
                    ' becomes 1, the counter advances and the table is read again. On the second
                    ' pass the test fails and control falls through.
                    If intKikiType = 13 Then
                        If shtRasa = 0 Then
                            shtRasa = 1
                            shtExSheetCount = shtExSheetCount + 1
                            GoTo Get12345HakidasiSimple8_9_Recalc
                        End If
                    End If

                    ' Advances the counter for the sheet just made, resets the mode, and restores
                    ' the picture box size saved at the start.
                    shtExSheetCount = shtExSheetCount + 1
                    shtRasa = 0
                    My.Forms.frmMain.picPQ_1.Width = shtWidth
                    My.Forms.frmMain.picPQ_1.Height = shtHeight

                End If

            Else

                If gintDuctPQ_S2030 = 1 Then

                    PipeQ1 = 0
                    PipeP1 = 0
                    PipeQ = 0
                    PipeP = 0

                    ' GetInOut gives the mode. A result of 2 is treated as 0, so only 1 selects
                    ' the other mode.
                    shtRasa = GetInOut(KikiFlg_N)

                    If (shtRasa = 2) Then
                        shtRasa = 0
                    End If

                    shtRasaNo = shtRasa

                    ' This route uses fixed pipe values instead of a table record: Mas 0.02, P1
                    ' 0.22, a duct length equal to gintDuctLen_S, and Dpos 0.
                    curMas = 0.02
                    curP1 = 0.22
                    curDlen = gintDuctLen_S
                    shtDpos = 0

                    strQNoti = "塩化ﾋﾞﾆｰﾙ管(現地手配品)"
                    strDbHinban = strHinban
                    frmHinPQDuct.mstrDuctSyu = "Z0"
                    frmHinPQDuct.mintKikiFlg_N = KikiFlg_N

                    ' The grid stores the notch as one-based. A stored 2 becomes index 1, and a
                    ' stored 0 becomes -1, which means no notch name.
                    shtLH = CShort(CIntSafty(flexSelect.Item(SelRow, SelectTextMatrixIndex.gcintSelectIdx_SelectNotch)) - 1)

                    curZeta = 0

                    shtRasaNo = shtRasa

                    SelectRASA = shtRasa

                    frmHinPQDuct.lblHinban.Text = strHinban
                    frmHinPQDuct.lblFDHinban.Text = strFDHinban

                    frmHinPQDuct.txtInput(0).Text = CType(curMas, String)
                    frmHinPQDuct.txtInput(1).Text = CType(curP1, String)
                    frmHinPQDuct.txtInput(2).Text = CType(curDlen, String)
                    frmHinPQDuct.txtInput(3).Text = CType(shtDpos, String)

                    frmHinPQDuct.mintKikiType = intKikiType
                    frmHinPQDuct.mintLH(shtRasa) = shtLH
                    frmHinPQDuct.mintKikiFlg_N = KikiFlg_N
                    frmHinPQDuct.mintMode = shtRasa

                    If frmHinPQDuct.mintZetaHand = 1 Then

                        frmHinPQDuct.txtZeta.Text = CType(curZeta, String)

                    Else

                        frmHinPQDuct.txtZeta.Text = ""

                    End If

                    Call CalcDuctPipe(CShort(1), shtRasaNo, curEffectQ, curComp_1)

                    ' The flow and pressure shown after CalcDuctPipe are kept here and compared
                    ' with the values shown after DisplayPQPipeNew further down.
                    PipeQ1 = CSngSafty(frmHinPQDuct.lblQ1.Text)
                    PipeP1 = CSngSafty(frmHinPQDuct.lblP1.Text)

                    flexDuctCalc = frmHinPQDuct.flexDuctCalc

                    ' Template name passed to ExSheetOpen2 for the equivalent-length sheet. The
                    ' duct route uses BP排気 and the pipe route uses BP排気P or BP排気P9.
                    strNotiPipe = "BP排気S"

                    If chkKanriNo(strSyohiName) = False Then

                        shtLen = CShort(strSyohiName.Length)

                        For shtChar = 1 To shtLen

                            s1 = Mid(strSyohiName, shtChar, 1)
                            Select Case s1
                                Case "\", "/", ":", ".", ";", "*", "?", """", "<", ">", "|"
                                    Mid(strSyohiName, shtChar, 1) = "_"
                            End Select

                        Next

                    End If


' The name gets the 相当長 suffix before it is cut to 31 characters, so a long room or item name can
' lose part or all of the suffix. The GoTo loop repeats until CkExSheetName accepts the name.
Get12345HakidasiSimple8_SPECIAL_Recalc:

                    strSheetName = "(" & Trim(Str(shtExSheetCount + 1)) & ")" & strRoomName & "-" & strSyohiName
                    strSheetName = strSheetName & "(相当長)"

                    If strSheetName.Length > 31 Then
                        strSheetName = strSheetName.Substring(0, 31)
                    End If

                    If CkExSheetName(strSheetName) = False Then
                        shtExSheetCount = shtExSheetCount + 1
                    Else
                        GoTo SheetNameOK_SPECIAL

                    End If
                    GoTo Get12345HakidasiSimple8_SPECIAL_Recalc

SheetNameOK_SPECIAL:

                    ' On failure the form is closed and the sub returns; the remaining rows are not
                    ' processed.
                    If Not ExSheetOpen2(strNotiPipe, strSheetName, "BP排気") Then
                        GoTo PrintPQPipe_Close
                    End If

                    ' GetInOut is called again here without the 2-to-0 mapping. Only 1 gives the
                    ' supply-air caption, so 2 is printed as exhaust.
                    shtHeikin = basKikiFlg_N.GetInOut(KikiFlg_N)

                    If shtHeikin = 1 Then
                        strSelectCaption = "■給気用計算シート　"
                    Else
                        strSelectCaption = "■排気用計算シート　"
                    End If

                    HinbanX = GetHinban_P(strHinban)

                    ' The B2 caption ends with the equivalent length. For example, 4 becomes
                    ' 4m相当長.
                    xlsSheet.cells(2, 2) = strSelectCaption & "  " & HinbanX & "　　" & gintDuctLen_S & "m相当長"

                    xlsSheet.cells(3, 9) = strAreaNo
                    xlsSheet.cells(4, 9) = Trim(CStr(flexSelect.Item(SelRow, 1)))
                    xlsSheet.cells(5, 9) = Trim(L_W.KanriNo)
                    xlsSheet.cells(6, 9) = strSyohiName
                    xlsSheet.cells(12, 7) = strSyohiName

                    curEffect = 1
                    shtKikiFlg_Sub = 0

                    ' GetEffect replaces the default of 1 before the values are written. E3 gets
                    ' the rounded product, for example 40 × 0.8 = 32.
                    curEffect = GetEffect(strHinban, shtKikiFlg_Sub)

                    xlsSheet.cells(3, 5) = CsngMar2(curEffectQ * curEffect)
                    xlsSheet.cells(4, 4) = Format(curEffect, "0.00")
                    xlsSheet.cells(5, 5) = Format(curEffectQ, "0.00")

                    xlsSheet.cells(1, 10) = L_W.VerNo

                    If shtHeikin = 1 Then
                        shtRasaNo = 1
                    Else
                        shtRasaNo = 0
                    End If

                    flexDuctCalc = frmHinPQDuct.flexDuctCalc

                    gintXls_P = 7
                    shtCol = 2

                    ' Rows 0 to 6 of flexDuctCalc go to G14 to G20, so the grid needs at least 7
                    ' rows here.
                    xlsSheet.cells(14, gintXls_P) = flexDuctCalc.Item(0, shtCol)
                    xlsSheet.cells(15, gintXls_P) = flexDuctCalc.Item(1, shtCol)
                    xlsSheet.cells(16, gintXls_P) = flexDuctCalc.Item(2, shtCol)
                    xlsSheet.cells(17, gintXls_P) = flexDuctCalc.Item(3, shtCol)
                    xlsSheet.cells(18, gintXls_P) = flexDuctCalc.Item(4, shtCol)
                    xlsSheet.cells(19, gintXls_P) = flexDuctCalc.Item(5, shtCol)
                    xlsSheet.cells(20, gintXls_P) = flexDuctCalc.Item(6, shtCol)

                    ' D28 holds curComp_1 and D27 holds the per-unit air volume.
                    xlsSheet.cells(28, 4) = Format(curComp_1, "0.00")
                    xlsSheet.cells(27, 4) = Format(curEffectQ, "0.00")

                    strBefore = strHinban

                    mintPQDuctMode = 1

                    DisplayPrePQ_NonDuct(strBefore, 0)

                    strNotch = ""
                    If shtLH >= 0 Then
                        strNotch = frmHinPQDuct.cboNotch.Items(shtLH).ToString
                    End If

                    xlsSheet.cells(59, 3) = strNotch

                    Call DisplayPQPipeNew(strBefore)

                    PipeQ = CSngSafty(frmHinPQDuct.lblQ1.Text)
                    PipeP = CSngSafty(frmHinPQDuct.lblP1.Text)

                    ' If the calculated operating point differs from the one the graph drawing
                    ' left in the labels, F20 shows a dash. The leading apostrophe makes Excel
                    ' store it as text.
                    If (PipeQ1 <> PipeQ) Or (PipeP1 <> PipeP) Then
                        xlsSheet.cells(20, 6) = "'-"
                    End If

                    strExPath1 = gIni.strWorkFolder & "\PQImage.jpg"

                    My.Forms.frmMain.picPQ_1.Image.Save(strExPath1.Replace("\", "/"), System.Drawing.Imaging.ImageFormat.Jpeg)

                    strImagePath = "B32"
                    With xlsSheet.Shapes.AddPicture(FileName:=strExPath1, LinkToFile:=False, SaveWithDocument:=True, Left:=CSng(xlsSheet.Range(strImagePath).Left), Top:=CSng(xlsSheet.Range(strImagePath).top), Width:=0, Height:=0)
                        .ScaleHeight(1, -1)
                        .ScaleWidth(1, -1)
                    End With

                    If My.Computer.FileSystem.FileExists(strExPath1) Then
                        My.Computer.FileSystem.DeleteFile(strExPath1)
                    End If

                    shtPrintRow = 59
                    strPosition = ""

                    xlsSheet.cells(shtPrintRow, 2) = CType(L_W.Hz, String) & "Hz"
                    If shtLH >= 0 Then
                        strPosition = frmHinPQDuct.cboNotch.Items(shtLH).ToString
                    End If

                    xlsSheet.cells(shtPrintRow, 3) = strPosition

                    shtRow = 68
                    shtColumn = 2
                    xlsSheet.cells(shtRow, shtColumn) = mstrPQKaisyaName

                    ' Advances the sheet counter and restores the picture box size, the same as
                    ' the duct route does.
                    shtExSheetCount = shtExSheetCount + 1
                    My.Forms.frmMain.picPQ_1.Width = shtWidth
                    My.Forms.frmMain.picPQ_1.Height = shtHeight

                Else

                    'Excel変換処理

                    shtPQKaiFlg = 0
                    ' A stored graph path or type 41 is needed to make a sheet. Every other unit
                    ' type skips to the next row.
                    strPqPath = ""
                    shtPQKaiFlg = 0

                    Select Case intKikiType
                        Case 4
                            If shtDuctSw = 1 Then
                                GoTo get12345HakidasiSimple8_9_getnext2
                            End If

                            ' For type 4, GetNotiPipe gives the notch text for the room, and
                            ' GetPipePQ gives a path to a stored PQ graph for the hinban, FD
                            ' hinban and notch. An empty path means no sheet.
                            strPipeNoti = GetNotiPipe(shtSelectRoomID, shtSelectRoomIDSub)
                            strPqPath = GetPipePQ(strHinban, strFDHinban, strPipeNoti)

                        Case 41

                            If shtDuctSw = 1 Then
                                GoTo get12345HakidasiSimple8_9_getnext2
                            End If

                            strPipeNoti = GetNotiPipe(shtSelectRoomID, shtSelectRoomIDSub)
                            strPqPath = GetPipePQ(strHinban, strFDHinban, strPipeNoti)
                            ' For type 41 the graph is drawn from the calculation instead of
                            ' copied, so a sheet is made even when no stored graph path exists.
                            shtPQKaiFlg = 1

                            If IsPaipe_9_In(KikiFlg_N) = 1 Then
                                SelectRASA = 1
                            Else
                                SelectRASA = 0
                            End If

                            frmHinPQDuct.mintKikiFlg_N = KikiFlg_N
                        Case Else
                            GoTo get12345HakidasiSimple8_9_getnext2

                    End Select

                    ' Type 41 uses the BP排気P9 template and type 4 uses BP排気P. The sheet name is
                    ' cleaned and numbered the same way as on the other routes.
                    If strPqPath <> "" Or shtPQKaiFlg = 1 Then

                        If shtPQKaiFlg = 1 Then
                            strNotiPipe = "BP排気P9"
                        Else
                            strNotiPipe = "BP排気P"
                        End If

                        If chkKanriNo(strSyohiName) = False Then
                            shtLen = CShort(strSyohiName.Length)
                            For shtChar = 1 To shtLen
                                s1 = Mid(strSyohiName, shtChar, 1)
                                Select Case s1
                                    Case "\", "/", ":", ".", ";", "*", "?", """", "<", ">", "|"
                                        Mid(strSyohiName, shtChar, 1) = "_"
                                End Select
                            Next
                        End If
get12345HakidasiSimple8_9_recalc_Recalc1:
                        strSheetName = "(" & Trim(Str(shtExSheetCount + 1)) & ")" & strRoomName & "-" & strSyohiName

                        If strSheetName.Length > 31 Then
                            strSheetName = strSheetName.Substring(0, 31)
                        End If
                        If CkExSheetName(strSheetName) = False Then
                            shtExSheetCount = shtExSheetCount + 1
                        Else
                            GoTo SheetNameOK1
                        End If
                        GoTo get12345HakidasiSimple8_9_recalc_Recalc1
SheetNameOK1:
                        If Not ExSheetOpen2(strNotiPipe, strSheetName, "BP排気") Then
                            GoTo PrintPQPipe_Close
                        End If

                        ' Only units accepted by IsPaipe_All_In get the supply-air caption.
                        shtHeikin = 0

                        If IsPaipe_All_In(KikiFlg_N) = 1 Then
                            shtHeikin = 1
                        End If

                        If shtHeikin = 1 Then
                            strSelectCaption = "■給気用計算シート　"
                        Else
                            strSelectCaption = "■排気用計算シート　"
                        End If

                        HinbanX = GetHinban_P(strHinban)

                        If Trim(strFDHinban) <> "" Then
                            xlsSheet.cells(2, 2) = strSelectCaption & "  " & HinbanX & " + " & strFDHinban
                        Else
                            xlsSheet.cells(2, 2) = strSelectCaption & "  " & HinbanX
                        End If

                        xlsSheet.cells(3, 9) = strAreaNo
                        xlsSheet.cells(4, 9) = Trim(CStr(flexSelect.Item(SelRow, 1)))
                        xlsSheet.cells(5, 9) = Trim(L_W.KanriNo)
                        xlsSheet.cells(6, 9) = strSyohiName
                        xlsSheet.cells(12, 7) = strSyohiName

                        xlsSheet.cells(3, 5) = Format(curEffectQ, "0.00")
                        xlsSheet.cells(1, 10) = L_W.VerNo

                        If shtHeikin = 1 Then
                            shtRasaNo = 1
                        Else
                            shtRasaNo = 0
                        End If

                        ' Fixed pipe values with a zero duct length: Mas 0.02, P1 0.22, Dlen 0 and
                        ' Dpos 0.
                        curMas = 0.02

                        curP1 = 0.22

                        curDlen = 0

                        shtDpos = 0

                        frmHinPQDuct.lblHinban.Text = strHinban
                        frmHinPQDuct.lblFDHinban.Text = strFDHinban

                        frmHinPQDuct.txtInput(0).Text = CType(curMas, String)
                        frmHinPQDuct.txtInput(1).Text = CType(curP1, String)
                        frmHinPQDuct.txtInput(2).Text = CType(curDlen, String)
                        frmHinPQDuct.txtInput(3).Text = CType(shtDpos, String)

                        frmHinPQDuct.mintKikiType = intKikiType
                        frmHinPQDuct.mintKikiFlg_N = KikiFlg_N
                        frmHinPQDuct.mintMode = shtRasaNo

                        Call CalcDuctPipe(CShort(1), shtRasaNo, curEffectQ, curComp_1)

                        flexDuctCalc = frmHinPQDuct.flexDuctCalc

                        gintXls_P = 7
                        shtCol = 2

                        ' This template takes rows 9 to 15 of flexDuctCalc into G14 to G20, so the
                        ' grid needs at least 16 rows here.
                        xlsSheet.cells(14, gintXls_P) = flexDuctCalc.Item(9, shtCol)
                        xlsSheet.cells(15, gintXls_P) = flexDuctCalc.Item(10, shtCol)
                        xlsSheet.cells(16, gintXls_P) = flexDuctCalc.Item(11, shtCol)

                        xlsSheet.cells(17, gintXls_P) = flexDuctCalc.Item(12, shtCol)
                        xlsSheet.cells(18, gintXls_P) = flexDuctCalc.Item(13, shtCol)
                        xlsSheet.cells(19, gintXls_P) = flexDuctCalc.Item(14, shtCol)
                        xlsSheet.cells(20, gintXls_P) = flexDuctCalc.Item(15, shtCol)

                        xlsSheet.cells(13, 3) = strHinban
                        If Trim(strFDHinban) <> "" Then
                            xlsSheet.cells(15, 2) = strFDHinban
                        End If

                        xlsSheet.cells(28, 4) = Format(curComp_1, "0.00")
                        xlsSheet.cells(27, 4) = Format(curEffectQ, "0.00")

                        ' Row 53 of this template holds the frequency and the notch text from
                        ' GetNotiPipe.
                        xlsSheet.cells(53, 2) = CType(L_W.Hz, String) & "Hz"
                        xlsSheet.cells(53, 3) = strPipeNoti

                        ' A type 4 unit copies the stored graph into the work folder, embeds it at
                        ' B30 and deletes the copy, leaving the stored file untouched. A type 41
                        ' unit draws the graph.
                        Select Case shtPQKaiFlg
                            Case 0

                                strFiPath = gIni.strWorkFolder & "\PQImage.jpg"
                                My.Computer.FileSystem.CopyFile(strPqPath, strFiPath, True)

                                strImagePath = "B30"
                                With xlsSheet.Shapes.AddPicture(FileName:=strFiPath, LinkToFile:=False, SaveWithDocument:=True, Left:=CSng(xlsSheet.Range(strImagePath).Left), Top:=CSng(xlsSheet.Range(strImagePath).top), Width:=0, Height:=0)
                                    .ScaleHeight(1, -1)
                                    .ScaleWidth(1, -1)
                                End With

                                If My.Computer.FileSystem.FileExists(strFiPath) Then
                                    My.Computer.FileSystem.DeleteFile(strFiPath)
                                End If

                            Case 1

                                strKHinban = strHinban

                                mintPQDuctMode = 1

                                DisplayPrePQ_NonDuct(strKHinban, 0)

                                ' A notch text of 弱 selects list index 1 and SelectNoti 2. Any
                                ' other text selects index 1's neighbour, index 0, with SelectNoti
                                ' 1.
                                If strPipeNoti = "弱" Then
                                    shtLH = 1
                                    SelectNoti = 2
                                Else
                                    shtLH = 0
                                    SelectNoti = 1
                                End If

                                strNotch = frmHinPQDuct.cboNotch.Items(shtLH).ToString

                                DisplayPQPipeNew(strKHinban)

                                ' G14 to G20 are written again from the same grid reference after
                                ' the graph is drawn, so the sheet holds whatever flexDuctCalc
                                ' contains at this point.
                                xlsSheet.cells(14, gintXls_P) = flexDuctCalc.Item(9, shtCol)
                                xlsSheet.cells(15, gintXls_P) = flexDuctCalc.Item(10, shtCol)
                                xlsSheet.cells(16, gintXls_P) = flexDuctCalc.Item(11, shtCol)
                                xlsSheet.cells(17, gintXls_P) = flexDuctCalc.Item(12, shtCol)
                                xlsSheet.cells(18, gintXls_P) = flexDuctCalc.Item(13, shtCol)
                                xlsSheet.cells(19, gintXls_P) = flexDuctCalc.Item(14, shtCol)
                                xlsSheet.cells(20, gintXls_P) = flexDuctCalc.Item(15, shtCol)

                                ' After drawing, the pressure and flow shown on the form replace
                                ' the CalcDuctPipe results in D28, D27 and E3.
                                curComp_1 = CSngSafty(frmHinPQDuct.lblP1.Text)
                                curEffectQ = CSngSafty(frmHinPQDuct.lblQ1.Text)

                                xlsSheet.cells(28, 4) = Format(curComp_1, "0.00")

                                xlsSheet.cells(27, 4) = Format(curEffectQ, "0.00")

                                xlsSheet.cells(3, 5) = Format(curEffectQ, "0.00")

                                strPQImagePath = gIni.strWorkFolder & "\PQImage.jpg"

                                My.Forms.frmMain.picPQ_1.Image.Save(strPQImagePath.Replace("\", "/"), System.Drawing.Imaging.ImageFormat.Jpeg)

                                strImagePath = "B30"
                                With xlsSheet.Shapes.AddPicture(FileName:=strPQImagePath, LinkToFile:=False, SaveWithDocument:=True, Left:=CSng(xlsSheet.Range(strImagePath).Left), Top:=CSng(xlsSheet.Range(strImagePath).top), Width:=0, Height:=0)
                                    .ScaleHeight(1, -1)
                                    .ScaleWidth(1, -1)
                                End With

                                If My.Computer.FileSystem.FileExists(strPQImagePath) Then
                                    My.Computer.FileSystem.DeleteFile(strPQImagePath)
                                End If

                        End Select

                        shtRow = 61
                        shtColumn = 2
                        ' mstrPQKaisyaName goes to B61 in the pipe PQ template.
                        xlsSheet.cells(shtRow, shtColumn) = mstrPQKaisyaName

                        Debug.Print(strNotiPipe)

                        shtExSheetCount = shtExSheetCount + 1

                    End If

                End If
            End If
' Every skip on the three routes jumps here, so Next SelRow moves to the following grid row
' without making a sheet.
get12345HakidasiSimple8_9_getnext2:
        Next SelRow

        ' The form is closed and disposed once, after all rows or when a sheet cannot be opened.
        ' Any error from this is ignored.
PrintPQPipe_Close:
        ' Runs once after the last row, or as soon as a sheet cannot be opened. Errors from
        ' closing the form are not reported.
        On Error Resume Next
        frmHinPQDuct.Close()
        frmHinPQDuct.Dispose()

        On Error GoTo 0

        Exit Sub

' Each branch that handles an error turns the handler off before resuming with the next statement.
' Later errors are then trapped again only if execution passes back through the re-arming inside
' the tblDuctPipe read loop.
ERR_PrintPQPipe:

        If Err.Number = -2147417851 Then '←キーボードから入力できないようにすると発生

            On Error GoTo 0

            Resume Next

        End If

        ' This branch applies only while clipbordMode is 1 and the error number is 5. It shows the
        ' message and then continues with the next statement.
        If clipbordMode = 1 And Err.Number = 5 Then

            MsgBox("換気計算ｼｰﾄにPQｸﾞﾗﾌを描画できませんでした。" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "　ｸﾘｯﾌﾟﾎﾞｰﾄﾞが使用可能の状態にありません。" & Chr(13) & Chr(10) & "　ｸﾘｯﾌﾟﾎﾞｰﾄﾞを使用できる環境にしてから、再度実行して下さい。", MsgBoxStyle.Exclamation, My.Application.Info.Title)

            clipbordMode = 0

            On Error GoTo 0

            Resume Next

        End If

        ' If ErrMsg returns True, execution continues after the failing statement. If it returns
        ' False, the sub ends here without reaching PrintPQPipe_Close.
        If ErrMsg(Err.Number, "PrintPQPipe") Then

            On Error GoTo 0

            Resume Next

        End If

        On Error GoTo 0

    End Sub

End Module
