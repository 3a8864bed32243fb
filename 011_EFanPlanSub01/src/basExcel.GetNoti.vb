' Works out the display text of a notch (strength) setting, either for an equipment group from its
' row in frmMain.flexSystem2 or for a room from the tblHinban, tblDuctPipe, tblDuctPipeMulti and
' tblBuzai tables. In both cases the result is an item picked out of a combo box that SetNotch and
' the code-figure helpers fill. GetNotiNew fills frmMain.cboNotch before it picks an item from it.
' GetNotiPipe fills frmHinPQDuct.cboNotch when DuctSw2 is 1; on its other path it reads
' frmMain.cboNotch without filling it, so that combo must already hold items, for example from an
' earlier GetNotiNew call. Both functions return an empty string when no row or item is found.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Partial Module basExcel

    Public Function GetNotiNew(ByRef intGroop As Short, ByRef strHinban As String) As String
        Dim I As Short
        Dim iRowSet As Short
        Dim iKikiFlg As Integer
        Dim intNoti2 As Short
        Dim intNoti1 As Short
        Dim strNoti As String
        Dim intNotch10 As Short
        Dim strNotch10 As String
        strNoti = ""
        GetNotiNew = ""

        iRowSet = 0
        ' The scan starts at row 1, and the first row whose column 7 equals intGroop is used;
        ' iRowSet staying 0 means no row was found.
        For I = 1 To frmMain.flexSystem2.Rows.Count - 1
            If intGroop = frmMain.flexSystem2.Item(I, 7) Then
                iRowSet = I
                Exit For
            End If
        Next I
        If iRowSet = 0 Then Exit Function

        intNoti1 = frmMain.flexSystem2.Item(iRowSet, 19)
        intNoti2 = frmMain.flexSystem2.Item(iRowSet, 18)
        ' Column 20 holds a 1-based position, which is turned into a zero-based combo index (3
        ' becomes 2, while 0 stays 0).
        intNotch10 = CShort(frmMain.flexSystem2.Item(iRowSet, 20))
        If intNotch10 > 0 Then
            intNotch10 = intNotch10 - 1
        End If

        '強弱なし
        If intNoti1 = 0 Or intNoti2 = 0 Then
            Exit Function
        End If

        '黄色の強弱を取得
        Call frmMain.cboNotch.Items.Clear()
        ' The combo is cleared first so items from earlier calls do not shift the indexes;
        ' SetNotch then fills it according to intNoti1.
        Call SetNotch(intNoti1, frmMain.cboNotch)

        iKikiFlg = GetKikiFlg_N(strHinban)

        ' Names go into cboNotch and codes into lstNotch10 from the same code table, and the index
        ' found in the list is used to index the combo, so the two must line up.
        If IsGyoumu10(iKikiFlg) = 1 Then
            If IsGyoumu12(iKikiFlg) = 1 Then
                Call SetCodeFigureforCombo("Gyoumu12", "Name", frmMain.cboNotch)
                Call SetCodeFigureforList("Gyoumu12", "Code2", frmMain.lstNotch10)
            Else
                Call SetCodeFigureforCombo("Gyoumu10", "Name", frmMain.cboNotch)
                Call SetCodeFigureforList("Gyoumu10", "Code2", frmMain.lstNotch10)
            End If
            'ラインNO取得
            Dim intNotch10S As Short = 0
            Dim intNotch10R As Short = 0


            strNotch10 = ""
            intNotch10S = CIntSafty(frmMain.flexSystem2.Item(iRowSet, HontaiIndex.SASelectNotch))
            intNotch10R = CIntSafty(frmMain.flexSystem2.Item(iRowSet, HontaiIndex.RASelectNotch))
            ' The SA and RA selections become a four-digit key, e.g. 3 and 12 give "0312"; if no
            ' list entry matches, intNotch10 keeps the value from column 20.
            strNotch10 = Format(intNotch10S, "00") & Format(intNotch10R, "00")
            For I = 0 To frmMain.lstNotch10.Items.Count - 1
                If frmMain.lstNotch10.Items(I) = strNotch10 Then
                    intNotch10 = I
                    Exit For
                End If
            Next I
        End If


        If frmMain.cboNotch.Items.Count = 0 Then
            strNoti = ""
        Else
            ' intNotch10 is used as it stands, so it must lie within the combo's item count.
            strNoti = frmMain.cboNotch.Items(intNotch10).ToString
            ' An empty item becomes 強弱なし only when intNoti2 is 1; otherwise the empty text is
            ' returned.
            If intNoti2 = 1 And strNoti = "" Then
                strNoti = "強弱なし"
            End If
        End If
        GetNotiNew = strNoti

    End Function

    Public Function GetNotiPipe(ByRef lngRoomID As Integer, ByRef lngRoomIDSub As Integer) As String
        Dim strNotiPipe As String = ""
        Dim lngRow As Short
        Dim i_Daisu As Short = 0
        Dim cmd As OleDb.OleDbCommand
        GetNotiPipe = ""
        Dim iKikiFlg As Short = 0
        Dim strHinban As String
        Dim i As Short
        Dim iNotiAir As Short
        Dim intNoti1 As Short
        Dim intNoti2 As Short
        Dim iDuctSw2 As Integer
        Dim iDaisu As Short
        Dim fEffectQ0 As Single
        Dim fEffectQ1 As Single

        cmd = New OleDb.OleDbCommand
        cmd.Connection = gcnDatabase

        strHinban = ""

        ' This query uses the shared gcmd, and each row overwrites the variables, so the last
        ' matching row's values are the ones used after the loop.
        gcmd.CommandText = "select * from tblHinban" & _
                            " WHERE RoomID=" & lngRoomID & _
                            " AND RoomIDSub=" & lngRoomIDSub & _
                            " AND KikiType=0"
        gdbRD = gcmd.ExecuteReader
        If Not gdbRD.HasRows Then
            strNotiPipe = ""
        Else
            Do While gdbRD.Read
                iDuctSw2 = gdbRD("DuctSw2")
                strHinban = gdbRD("Hinban").ToString
                iDaisu = gdbRD("Daisu")
                fEffectQ0 = gdbRD("EffectQ0")
                fEffectQ1 = gdbRD("EffectQ1")
                strNotiPipe = gdbRD("NotchType").ToString
                Dim strKikiFlg As String = gdbRD("KikiFlg").ToString
                iKikiFlg = CIntSafty(strKikiFlg)

                ' When DuctSw2 is 1, the result comes from the duct pipe count instead of
                ' NotchType, as long as a combo item exists at the computed index.
                If gdbRD("DuctSw2") = 1 Then
                    Dim iRowCount As Short
                    Dim intPipeHon As Short
                    intPipeHon = 0
                    iRowCount = 0
                    cmd.CommandText = "select * from tblDuctPipe" & _
                                        " WHERE RoomID=" & lngRoomID & _
                                        " AND RoomIDSub=" & lngRoomIDSub & _
                                        " AND KikiType=0"
                    gdbRDMst = cmd.ExecuteReader
                    If Not gdbRDMst.HasRows Then
                    Else
                        Do While gdbRDMst.Read
                            ' A null LH gives an empty ToString, so the second test then takes
                            ' LH_1 instead; a later row overwrites an earlier one.
                            If IsDBNull(gdbRDMst("LH")) Then
                            Else
                                intPipeHon = gdbRDMst("LH")
                                iRowCount = 1
                            End If
                            If Trim(gdbRDMst("LH").ToString) = "" Then
                                intPipeHon = gdbRDMst("LH_1")
                                iRowCount = 1
                            End If
                        Loop
                    End If
                    gdbRDMst.Close()

                    ' tblDuctPipeMulti is read only when tblDuctPipe gave no usable value.
                    If iRowCount = 0 Then
                        cmd.CommandText = "select * from tblDuctPipeMulti" & _
                                            " WHERE RoomID=" & lngRoomID & _
                                            " AND RoomIDSub=" & lngRoomIDSub & _
                                            " AND KikiType=0"
                        gdbRDMst = cmd.ExecuteReader
                        If Not gdbRDMst.HasRows Then
                        Else
                            Do While gdbRDMst.Read
                                strKikiFlg = gdbRDMst("LH").ToString
                                intPipeHon = CIntSafty(strKikiFlg)
                            Loop
                        End If
                        gdbRDMst.Close()
                    End If

                    iNotiAir = GetNotch_Calc_Setting(strHinban, intNoti1, intNoti2)

                    Call frmHinPQDuct.cboNotch.Items.Clear()
                    ' frmHinPQDuct.cboNotch is rebuilt from intNoti2 after GetNotch_Calc_Setting
                    ' has been called with it.
                    Call SetNotch(intNoti2, frmHinPQDuct.cboNotch)

                    ' With intPipeHon = 3, KikiFlg 4 selects index 2 and other flags select index
                    ' 3; if no index matches, strNotiPipe keeps the NotchType text.
                    For i = 0 To frmHinPQDuct.cboNotch.Items.Count - 1
                        '風向２
                        If iKikiFlg = 4 Then
                            If i = intPipeHon - 1 Then
                                strNotiPipe = frmHinPQDuct.cboNotch.Items(i).ToString
                                Exit For
                            End If
                        Else
                            If i = intPipeHon Then
                                strNotiPipe = frmHinPQDuct.cboNotch.Items(i).ToString
                                Exit For
                            End If
                        End If
                    Next i
                End If
            Loop
        End If
        gdbRD.Close()

        ' A blank or "#" part number leaves the result empty.
        If Trim(strHinban) = "" Or Trim(strHinban) = "#" Then
        Else
            ' When DuctSw2 is 0, a non-empty NotchType is returned directly without any
            ' calculation.
            If iDuctSw2 = 0 Then
                If Not strNotiPipe = "" Then
                    GetNotiPipe = strNotiPipe
                    Exit Function
                End If
            End If
            ' This path runs when DuctSw2 is not 1, including DuctSw2 = 0 with an empty NotchType.
            If iDuctSw2 <> 1 Then
                Dim strBuzai2 As String = ""
                If i_Daisu = 1 Then
                    strBuzai2 = Trim(frmMain.flexSelect.Item(lngRow, 25))
                Else
                    ' The HinbanB value from the last Syu=1 row is used; it stays empty when there
                    ' are no such rows.
                    gcmd.CommandText = "select * from tblBuzai" & _
                                   " WHERE RoomID=" & lngRoomID & _
                                   " AND RoomIDSub=" & lngRoomIDSub & _
                                   " AND Syu=1 AND KikiType=0"
                    gdbRD = gcmd.ExecuteReader
                    If Not gdbRD.HasRows Then
                        strBuzai2 = ""
                    Else
                        Do While gdbRD.Read
                            strBuzai2 = gdbRD("HinbanB").ToString
                        Loop
                    End If
                    gdbRD.Close()
                End If

                ' The total effect values are turned into per-unit values, e.g. EffectQ0 = 20 with
                ' Daisu = 2 gives 10.
                fEffectQ0 = fEffectQ0 / iDaisu
                fEffectQ1 = fEffectQ1 / iDaisu
                Dim fHokanQ(15) As Single
                Dim fHokanPs1(15) As Single
                Dim fHokanPd1(15) As Single
                Dim strHin As String = ""
                Dim strBuz As String = ""
                Dim iSW As Short = 0
                Dim iNoti As Short = 0
                Dim iPstep(15) As Short

                strHin = strHinban
                strBuz = strBuzai2
                Call Get_Q_HinS1New(strHin, strBuz, fHokanQ, fHokanPs1, fHokanPd1, iPstep, iNoti)

                ' Only the first ten interpolation entries are checked, with exact equality on Q
                ' and Pd1; iSW stays 0 when none match.
                For i = 0 To 9
                    If fHokanQ(i) = fEffectQ0 And fHokanPd1(i) = fEffectQ1 Then
                        iSW = i
                        Exit For
                    End If
                Next

                ' This reads frmMain.cboNotch as left by earlier calls; this function does not
                ' fill it.
                If frmMain.cboNotch.Items.Count > 0 Then
                    strNotiPipe = frmMain.cboNotch.Items(iSW)
                Else
                    strNotiPipe = ""
                End If
            End If
            GetNotiPipe = strNotiPipe
        End If

    End Function
End Module
