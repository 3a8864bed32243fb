''' <summary>
''' Fills notch, notch on/off, colour and code-table controls on the main form from the master
''' database, and reads air-volume and notch settings for a part number. Most routines share one
''' command and reader, gcmdMst and gdbRDMst, so each closes its reader before the next query reuses
''' them. Get_Q_HinS1New ties the pieces together: GetNotch_Calc_Setting gives the notch type,
''' SetNotch and SetNotchOnOff fill and mask the notch list, and the MstHinS1New rows give sixteen
''' volumes per duct path. setDuctSyurui relies on two code-table fills giving matching row orders.
''' SetFloorID_80 rewrites floor IDs and names in the plan database from the room table.
''' </summary>
Module basFigure
    'DBサイズ
    Public Const gcintDisplayListMax As Short = 100

    ''' <summary>
    ''' Adds up to sixteen labels for one notch type to cboNotch, cleaned of 50Hz markings, and
    ''' selects the first one when any were added. Items already in the combo are not cleared here;
    ''' callers clear it first.
    ''' </summary>
    Sub SetNotch(ByVal intNotchType As Short, ByVal cboNotch As System.Windows.Forms.ComboBox)

        Dim strWork As String
        Dim intCount As Short

        ' The type is joined straight into the SQL text, so intNotchType must be a number.
        gcmdMst.CommandText = "select * from tbl_notch WHERE id=" & intNotchType

        gdbRDMst = gcmdMst.ExecuteReader

        ' This loop reads only the first matching row, because every path through its body ends in
        ' Exit Do. Columns a1 to a16 are read in order, and the first null column ends the list,
        ' so later non-null columns are ignored.
        Do Until gdbRDMst.Read = False
            '   rtn1
            If IsDBNull(gdbRDMst("a1")) = False Then
                strWork = CStr(gdbRDMst("a1"))
                ' A label that begins with the "50Hz" tag keeps only what AnsiRightB returns for
                ' AnsiLenB minus 4, the part after that four-unit prefix as counted by those
                ' helpers.
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                ' InStr is 1-based, so Left with position minus 1 keeps the text before the
                ' marker. For example "High(50Hz)" has the marker at 5, and Left(…, 4) gives
                ' "High".
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                ' intCount is used only to decide whether to select the first entry at the end.
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn2
            If IsDBNull(gdbRDMst("a2")) = False Then
                strWork = CStr(gdbRDMst("a2"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn3
            If IsDBNull(gdbRDMst("a3")) = False Then
                strWork = CStr(gdbRDMst("a3"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn4
            If IsDBNull(gdbRDMst("a4")) = False Then
                strWork = CStr(gdbRDMst("a4"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn5
            If IsDBNull(gdbRDMst("a5")) = False Then
                strWork = CStr(gdbRDMst("a5"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn6
            If IsDBNull(gdbRDMst("a6")) = False Then
                strWork = CStr(gdbRDMst("a6"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn7
            If IsDBNull(gdbRDMst("a7")) = False Then
                strWork = CStr(gdbRDMst("a7"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn8
            If IsDBNull(gdbRDMst("a8")) = False Then
                strWork = CStr(gdbRDMst("a8"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn9
            If IsDBNull(gdbRDMst("a9")) = False Then
                strWork = CStr(gdbRDMst("a9"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn10
            If IsDBNull(gdbRDMst("a10")) = False Then
                strWork = CStr(gdbRDMst("a10"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn11
            If IsDBNull(gdbRDMst("a11")) = False Then
                strWork = CStr(gdbRDMst("a11"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn12
            If IsDBNull(gdbRDMst("a12")) = False Then
                strWork = CStr(gdbRDMst("a12"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn13
            If IsDBNull(gdbRDMst("a13")) = False Then
                strWork = CStr(gdbRDMst("a13"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn14
            If IsDBNull(gdbRDMst("a14")) = False Then
                strWork = CStr(gdbRDMst("a14"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn15
            If IsDBNull(gdbRDMst("a15")) = False Then
                strWork = CStr(gdbRDMst("a15"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   rtn16
            If IsDBNull(gdbRDMst("a16")) = False Then
                strWork = CStr(gdbRDMst("a16"))
                If AnsiLeftB(strWork, 4) = "50Hz" Then
                    strWork = AnsiRightB(strWork, AnsiLenB(strWork) - 4)
                End If
                If InStr(strWork, "(50Hz)") > 0 Then
                    strWork = Strings.Left(strWork, InStr(strWork, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strWork)
                intCount += 1
            Else
                Exit Do
            End If
            '   ループ抜け
            Exit Do
        Loop
        ' The shared reader must be closed before gdbRDMst is reused by the next query on gcmdMst.
        gdbRDMst.Close()
        ' SelectedIndex is set only when at least one label was added; setting it on an empty
        ' combo would fail.
        If intCount > 0 Then
            cboNotch.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Adds the notch numbers allowed for a part to lstNotchOnOff, from tbl_NotchJoji when intMode
    ''' is 0 and from tbl_NotchKyokusho otherwise. The entries are text numbers; Get_Q_HinS1New
    ''' treats them as 1-based notch positions.
    ''' </summary>
    Sub SetNotchOnOff(ByVal strHinban As String, ByVal intMode As Short, ByVal lstNotchOnOff As System.Windows.Forms.ListBox)

        Dim strWork As String
        Dim intCount As Short
        Dim str1 As String
        Dim tblNotchSyousai(-1) As String
        Dim Joji_ As String
        Dim strPNMain As String
        Dim stradd As String

        ' The lookup first uses the part number from GetMainPN_D. It falls back once to the
        ' trimmed raw part number, as set up below.
        strPNMain = GetMainPN_D(strHinban)
' The retry jumps back here with strPNMain replaced. The mode branch below runs again, so the
' command text and column prefix are rebuilt.
LblRetry:

        If intMode = 0 Then '    通常
            gcmdMst.CommandText = "select * from tbl_NotchJoji WHERE PN=?"

            ' The column prefix is joined with a counter, so the first column is "Joji_1" in
            ' normal mode and "Kyokusyo1" otherwise.
            Joji_ = "Joji_"
        Else
            gcmdMst.CommandText = "select * from tbl_NotchKyokusho WHERE PN=?"

            Joji_ = "Kyokusyo"
        End If
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("?", strPNMain & "")

        ' The counter starts at 1 because the column numbers are 1-based.
        intCount = 1

        gdbRDMst = gcmdMst.ExecuteReader
        ' The parameters are cleared right after the reader opens so the next user of the shared
        ' gcmdMst starts with none.
        gcmdMst.Parameters.Clear()

        ' When no row matches, the retry happens only if Get_addPN returns something for the part
        ' and the lookup did not already use the trimmed raw part number. The second pass always
        ' has strPNMain equal to Trim(strHinban), so it cannot loop a third time.
        If gdbRDMst.HasRows = False Then
            stradd = Get_addPN(strHinban)
            If stradd = "" Then
                ' The jump skips the read loop but still reaches the Close at NextNotch, so the
                ' reader is never left open.
                GoTo NextNotch
            Else
                If (strPNMain = Trim(strHinban)) Then
                    GoTo NextNotch
                Else
                    ' The old reader is closed here because LblRetry opens a new one on the same
                    ' shared command.
                    gdbRDMst.Close()
                    strPNMain = Trim(strHinban)
                    GoTo LblRetry
                End If
            End If

        End If

        ' Only the first row is used, and at most sixteen values are read. A null column or the
        ' value "0" ends the list, so a row of "2","3","0" adds "2" and "3".
        Do Until gdbRDMst.Read = False

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                ' intCount moves to the next column name only after a value was taken.
                intCount += 1
            Else
                Exit Do
            End If

            ' The remaining fifteen blocks are identical. Each rebuilds the column name from the
            ' advanced counter, such as Joji_2, Joji_3 and so on up to Joji_16.
            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If

            str1 = Joji_ & intCount

            If IsDBNull(gdbRDMst(str1)) = False Then
                strWork = CStr(gdbRDMst(str1))
                If strWork = "0" Then
                    Exit Do
                Else
                    lstNotchOnOff.Items.Add(strWork)
                End If
                intCount += 1
            Else
                Exit Do
            End If
            ' The unconditional exit keeps the loop to one row even when all sixteen columns held
            ' values.
            Exit Do
        Loop
' Both the normal path and the no-row path end here, so the single Close covers every exit.
NextNotch:
        gdbRDMst.Close()
    End Sub

    ''' <summary>
    ''' Fills cboColor with the alternatives that share a type with strHinban and selects the part's
    ''' own entry when it appears. A type column in MstHinS0New decides which master table lists the
    ''' alternatives.
    ''' </summary>
    Sub SetColor(ByVal strHinban As String, ByVal cboColor As System.Windows.Forms.ComboBox)

        Dim strCRType As String = ""
        Dim intModeSW As Short = 0
        Dim strCRMainPN As String = ""
        Dim i As Short

        cboColor.Items.Clear()

        ' The first row with a non-null CRType picks mode 1. Otherwise the first row with a
        ' non-null LVType picks mode 2. Rows with neither are skipped, and the loop goes on to the
        ' next row.
        gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN=? Order by MainPN"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("?", strHinban & "")
        gdbRDMst = gcmdMst.ExecuteReader()
        gcmdMst.Parameters.Clear()

        Do While gdbRDMst.Read = True
            If IsDBNull(gdbRDMst!CRType) = False Then
                strCRType = CStr(gdbRDMst!CRType)
                ' strCRMainPN is the name later searched for in the combo to preselect the part's
                ' current choice.
                strCRMainPN = gdbRDMst!CRName.ToString
                intModeSW = 1
                Exit Do
            End If
            If IsDBNull(gdbRDMst!LVType) = False Then
                strCRType = CStr(gdbRDMst!LVType)
                strCRMainPN = gdbRDMst!LVMainPN.ToString
                intModeSW = 2
                Exit Do
            End If
        Loop
        gdbRDMst.Close()

        ' With no type found, the combo stays empty after the Clear above, and nothing is
        ' selected.
        If Trim(strCRType) = "" Then Return

        ' i serves as an item counter in both modes so the selection step below can tell whether
        ' anything was added.
        i = 0
        If intModeSW = 1 Then
            gcmdMst.CommandText = "select * from MstHinS7 WHERE CRType=? Order by CRType"
            gcmdMst.Parameters.Clear()
            gcmdMst.Parameters.AddWithValue("?", strCRType)
            gdbRDMst = gcmdMst.ExecuteReader()
            gcmdMst.Parameters.Clear()

            Do While gdbRDMst.Read = True
                ' In mode 1, every MstHinS7 row of the same CRType adds its CRMainPN, in CRType
                ' order.
                cboColor.Items.Add(gdbRDMst!CRMainPN.ToString)
                i = i + 1
            Loop
            gdbRDMst.Close()
        End If
        If intModeSW = 2 Then
            Dim strDummy As String

            strDummy = ""


            gcmdMst.CommandText = "select * from MstHinS4LNew WHERE LVType=? Order by LVType"
            gcmdMst.Parameters.Clear()
            gcmdMst.Parameters.AddWithValue("?", strCRType)
            gdbRDMst = gcmdMst.ExecuteReader()
            gcmdMst.Parameters.Clear()

            ' In mode 2, the list first holds raw Hinban values. Null Hinban rows are skipped so
            ' the indices used below match the combo items.
            Do While gdbRDMst.Read = True
                If IsDBNull(gdbRDMst!Hinban) = False Then
                    cboColor.Items.Add(gdbRDMst!Hinban)
                    i = i + 1
                End If
            Loop
            gdbRDMst.Close()

            ' Each item is replaced in place by LVMainPN from the first MstHinS4 row for that
            ' LVHinban. Items with no row or a null LVMainPN keep their Hinban. After this For
            ' loop, i equals the item count, so the check below still works.
            For i = 0 To cboColor.Items.Count - 1
                gcmdMst.CommandText = "select * from MstHinS4 WHERE LVHinban=?" & " Order by LVHinban"
                gcmdMst.Parameters.Clear()
                gcmdMst.Parameters.AddWithValue("?", cboColor.Items(i).ToString)
                gdbRDMst = gcmdMst.ExecuteReader()
                gcmdMst.Parameters.Clear()
                ' The loop body always exits after one row, so only the first match is used.
                Do While gdbRDMst.Read
                    If IsDBNull(gdbRDMst!LVMainPN) = False Then
                        cboColor.Items(i) = gdbRDMst!LVMainPN
                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()

            Next
        End If
        ' The first entry is selected by default whenever anything was added. The search below
        ' moves the selection only if strCRMainPN matches an item exactly.
        If i > 0 Then
            cboColor.SelectedIndex = 0
        End If


        For i = 0 To cboColor.Items.Count - 1

            ' In mode 2 this compares against the replaced LVMainPN text, the same kind of value
            ' stored in strCRMainPN.
            If cboColor.Items(i) = strCRMainPN Then
                cboColor.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lists one field of the CodeIndexD rows for code group strSyu in RecNo order. When
    ''' gIni.intEcoMode is 0, rows whose MESC value gives 1 through CIntSafty are left out.
    ''' setDuctSyurui needs this routine and the combo version to filter the same way so that their
    ''' indices line up.
    ''' </summary>
    Sub SetCodeFigureforList(ByRef strSyu As String, ByRef strField As String, ByRef objTarget As System.Windows.Forms.ListBox)

        OpenMstDB()

        objTarget.Items.Clear()

        gcmdMst.CommandText = "select * from CodeIndexD WHERE Code1=? ORDER BY RecNo"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("?", strSyu & "")

        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        Do While gdbRDMst.Read

            If gIni.intEcoMode = 0 Then
                If CIntSafty(CStr(gdbRDMst("MESC"))) = 1 Then
                    Continue Do
                End If
            End If

            ' strField selects which column is shown, for example "Name" or "Code2".
            objTarget.Items.Add(gdbRDMst(strField).ToString)

        Loop

        gdbRDMst.Close()
    End Sub

    ''' <summary>
    ''' Same query and MESC filter as SetCodeFigureforList, but fills a ComboBox. The two must stay
    ''' in step because callers pair list and combo items by index.
    ''' </summary>
    Sub SetCodeFigureforCombo(ByRef strSyu As String, ByRef strField As String, ByRef objTarget As System.Windows.Forms.ComboBox)

        OpenMstDB()

        objTarget.Items.Clear()

        gcmdMst.CommandText = "select * from CodeIndexD WHERE Code1=? ORDER BY RecNo"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("?", strSyu & "")

        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        Do While gdbRDMst.Read

            If gIni.intEcoMode = 0 Then
                If CIntSafty(CStr(gdbRDMst("MESC"))) = 1 Then
                    Continue Do
                End If
            End If

            objTarget.Items.Add(gdbRDMst(strField).ToString)

        Loop

        gdbRDMst.Close()

    End Sub
    ''' <summary>
    ''' Returns the trimmed Name for a Code1 and Code2 pair in CodeIndexD, or "" when no usable row
    ''' exists. The loop does not exit early, so with several matches the row with the highest RecNo
    ''' wins. It uses its own command and reader, leaving the shared gcmdMst and gdbRDMst untouched.
    ''' </summary>
    Function SetCodeFiguretoName(ByRef strSyu As String, ByRef strCode As String) As String
        Dim strValue As String

        Dim cmdMst As System.Data.OleDb.OleDbCommand
        Dim dbRDMst As System.Data.OleDb.OleDbDataReader

        strValue = ""
        OpenMstDB()
        cmdMst = New OleDb.OleDbCommand
        cmdMst.Connection = gcnMstDatabase
        cmdMst.CommandText = "select * from CodeIndexD WHERE Code1=? AND Code2=? ORDER BY RecNo"
        cmdMst.Parameters.AddWithValue("?", strSyu & "")
        cmdMst.Parameters.AddWithValue("?", strCode & "")

        dbRDMst = cmdMst.ExecuteReader

        Do While dbRDMst.Read

            ' In eco mode 0, rows flagged with MESC 1 are ignored, as in the list and combo fills.
            If gIni.intEcoMode = 0 Then
                If CIntSafty(CStr(dbRDMst("MESC"))) = 1 Then
                    Continue Do
                End If
            End If

            strValue = Trim(dbRDMst("Name"))

        Loop

        dbRDMst.Close()

        SetCodeFiguretoName = strValue
    End Function

    ''' <summary>
    ''' The reverse of SetCodeFiguretoName: returns the trimmed Code2 for a Code1 and Name pair. The
    ''' last usable row in RecNo order wins, and "" is returned when none match. It also uses a
    ''' private command and reader.
    ''' </summary>
    Function SetCodeFiguretoCode2(ByRef strSyu As String, ByRef strName As String) As String
        Dim strValue As String

        Dim cmdMst As System.Data.OleDb.OleDbCommand
        Dim dbRDMst As System.Data.OleDb.OleDbDataReader

        strValue = ""
        OpenMstDB()
        cmdMst = New OleDb.OleDbCommand
        cmdMst.Connection = gcnMstDatabase
        cmdMst.CommandText = "select * from CodeIndexD WHERE Code1=? AND Name=? ORDER BY RecNo"
        cmdMst.Parameters.AddWithValue("?", strSyu & "")
        cmdMst.Parameters.AddWithValue("?", strName & "")

        dbRDMst = cmdMst.ExecuteReader

        Do While dbRDMst.Read

            If gIni.intEcoMode = 0 Then
                If CIntSafty(CStr(dbRDMst("MESC"))) = 1 Then
                    Continue Do
                End If
            End If

            strValue = Trim(dbRDMst("Code2"))

        Loop

        dbRDMst.Close()

        SetCodeFiguretoCode2 = strValue
    End Function

    ''' <summary>
    ''' Reads notch count, notch type and the grille value for the main part number from tbl_Hontai.
    ''' It returns the grille value and sets the two ByRef outputs. All three are reset to 0 first,
    ''' so a missing row or null column leaves 0.
    ''' </summary>
    Function GetNotch_Calc_Setting(ByVal strHinban As String, ByRef intNotch As Short, ByRef intNotchType As Short) As Short
        ' --説明-- 本体検索

        Dim strGyoumuWork As String = ""
        Dim strWork(-1) As String
        Dim lngGyoumuMode As Short = 0
        Dim PN As String

        ' This lookup uses GetMainPN, not the GetMainPN_D used by the other lookups in this
        ' module.
        PN = GetMainPN(strHinban)

        GetNotch_Calc_Setting = 0
        intNotch = 0
        intNotchType = 0
        lngGyoumuMode = 0

        strGyoumuWork = GetMainPN_D(strHinban)
        '　MainPN検索
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN =? Order by MainPN"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("?", PN & "")
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()
        '  該当データがある場合のみ読込
        If gdbRDMst.HasRows = True Then
            ' Only the first row is read, because the loop exits after one pass.
            Do While gdbRDMst.Read
                If IsDBNull(gdbRDMst("notch")) = False Then
                    intNotch = gdbRDMst("notch")
                End If
                If IsDBNull(gdbRDMst("notchtype")) = False Then
                    intNotchType = gdbRDMst("notchtype")
                End If
                If IsDBNull(gdbRDMst("grille")) = False Then
                    lngGyoumuMode = gdbRDMst("grille")
                End If
                Exit Do
            Loop
        End If
        gdbRDMst.Close()
        GetNotch_Calc_Setting = lngGyoumuMode

    End Function

    ''' <summary>
    ''' Fills sixteen return-air, exhaust and supply volumes for the part from MstHinS1New at the
    ''' current frequency. It also refreshes frmMain's notch combo and on/off list and marks allowed
    ''' notches in tblOnOff. The arrays must hold at least sixteen elements. It returns True
    ''' whenever it reaches the end, even if no volume row was found.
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

        ' Sets intNotchTypeMst and fills the combo before tblOnOff is built, because tblOnOff's
        ' default depends on both.
        GetNotch_Calc_Setting(strHinban, intNotch, intNotchTypeMst)

        frmMain.cboNotch.Items.Clear()

        SetNotch(intNotchTypeMst, frmMain.cboNotch)

        Dim openflg As Short = 0
        Dim intOnOff As Short = 0          ''----＊＊＊ 2013/4/22　追加

        ' With no notch type, all sixteen flags are off. Otherwise every notch the combo shows
        ' starts as allowed.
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
        ' gintHinbanSw 1 switches SetNotchOnOff to the tbl_NotchKyokusho table.
        If gintHinbanSw = 1 Then    ''----＊＊＊ 2013/4/22　追加
            openflg = 1
        End If
        Call SetNotchOnOff(strHinban, openflg, frmMain.lstNotchOnOff)
        ' A non-empty allow list replaces the default. All combo positions are turned off, and
        ' then only the listed 1-based notch numbers are turned on. For example, entries "1" and
        ' "3" set tblOnOff(0) and tblOnOff(2).
        If frmMain.lstNotchOnOff.Items.Count > 0 Then
            For j = 0 To frmMain.cboNotch.Items.Count - 1
                tblOnOff(j) = 0
            Next
            ''----＊＊＊   2013/4/22　 変更

            For j = 0 To frmMain.lstNotchOnOff.Items.Count - 1
                intOnOff = CIntSafty(frmMain.lstNotchOnOff.Items(j).ToString) - 1
                tblOnOff(intOnOff) = 1
            Next j

            ' Disallowed notches are blanked, not removed, so combo positions still match tblOnOff
            ' and volume indices.
            For j = frmMain.cboNotch.Items.Count - 1 To 0 Step -1
                If tblOnOff(j) = 0 Then
                    frmMain.cboNotch.Items(j) = ""
                End If
            Next
        End If

        ' The volumes are zeroed so that positions with no row or a null column read as 0.
        For i = 0 To 15
            sngRA_Q(i) = 0
            sngEV_Q(i) = 0
            sngSA_Q(i) = 0
        Next
        strPN = GetMainPN_D(strHinban)
        '　MainPN検索
        gcmdMst.CommandText = "select * from MstHinS1New WHERE MainPN = ? order by MainPN"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("?", strPN & "")
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        ' The first row supplies Length_flg, which decides whether the second query must also
        ' match the HD part. A null Length_flg leaves it 0 and keeps strPN as computed.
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
        ' The extra MainPN_HD condition is added only when Length_flg is 0 and an HD part number
        ' was given. Its parameter is added second to match the order of the placeholders.
        If intLengthFlg = 0 And strHinbanHD <> "" Then
            gcmdMst.CommandText &= " AND MainPN_HD=?"
            gcmdMst.Parameters.AddWithValue("?", strPNHD & "")
        End If
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()
        '  該当データがある場合のみ読込
        If gdbRDMst.HasRows = True Then
            ' Every matching row is read, so with several rows the last non-null value for each
            ' column wins.
            Do While gdbRDMst.Read
                ' Column names are built from the 1-based notch and the frequency. For example, i
                ' = 0 at 50 Hz reads Q1_RA50, Q1_EV50 and Q1_SA50, and any other Hz value uses the
                ' 60 columns.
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


        ' With no notch type in tbl_Hontai, the type is taken from the highest of the first three
        ' notches with non-zero exhaust volume. For example, EV_Q(1) non-zero and EV_Q(2) zero
        ' gives type 2. The default on-flags are set only when no allow list was loaded.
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
            ' The combo is rebuilt for the derived type so it lists the notches just inferred.
            frmMain.cboNotch.Items.Clear()

            SetNotch(intNotchTypeMst, frmMain.cboNotch)

        End If

        Get_Q_HinS1New = True

    End Function

    ''' <summary>
    ''' Fills cboSyurui with duct-type names and lstSyurui with the matching codes. It then removes
    ''' types that the group's tblHinDuctList marks unusable and selects the saved type from gIni.
    ''' Removal always touches both controls at the same index, so they stay paired.
    ''' </summary>
    Sub setDuctSyurui(ByVal intSelectPlanGroupNo As Short, ByRef cboSyurui As System.Windows.Forms.ComboBox, ByRef lstSyurui As System.Windows.Forms.ListBox)
        Dim strSyuruiAll As String = ""
        Dim strSyurui() As String = {}
        Dim j As Short = 0
        Dim strMesc As String = ""
        Dim strMesc1() As String = {}
        Dim i As Short
        Dim m As Short

        ' Both fills run the same CodeIndexD query with the same MESC filter, so item j of the
        ' combo names code j of the list.
        SetCodeFigureforCombo("DuctSyu", "Name", cboSyurui)
        SetCodeFigureforList("DuctSyu", "Code2", lstSyurui)

        ' Group 1 reads from the PES connection, and any other group reads from the SP connection.
        If intSelectPlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        gcmdMstHinAuto.CommandText = _
            "select * from tblHinDuctList WHERE GroupNo=" & intSelectPlanGroupNo & _
            " Order by GroupNo,Code2"

        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader

        ' Two parallel comma-joined strings are built, one of codes and one of flags, so position
        ' k in each refers to the same row.
        Do While gdbRDMstHinAuto.Read
            If strSyuruiAll <> "" Then
                strSyuruiAll = strSyuruiAll & ","
                strMesc = strMesc & ","
            End If
            strSyuruiAll = strSyuruiAll & Trim(gdbRDMstHinAuto("Code2").ToString)

            ' Plans numbered below 80 take the flag from mesc_ND, and others take it from mesc.
            If L_W.PlanNo < 80 Then
                strMesc = strMesc & CIntSafty(gdbRDMstHinAuto("mesc_ND").ToString)
            Else
                strMesc = strMesc & CIntSafty(gdbRDMstHinAuto("mesc").ToString)
            End If

        Loop
        gdbRDMstHinAuto.Close()

        ' Split gives arrays where strSyurui(p) and strMesc1(p) belong to the same tblHinDuctList
        ' row.
        strSyurui = strSyuruiAll.Split(",")

        strMesc1 = strMesc.Split(",")
        Dim n As Short
        Dim p As Short


        n = 0
        p = 0
        '   Listboxの中で使用出来ない物を削る

        For j = lstSyurui.Items.Count - 1 To 0 Step -1

            ' Walking backwards keeps the indices still to be visited valid after RemoveAt. The
            ' IndexOf test is only a substring pre-check; the loop below confirms an exact code
            ' match.
            If strSyuruiAll.IndexOf(lstSyurui.Items(j)) > -1 Then

                '   使用出来る物はstrSyurui.Indexにその番号が入る
                p = -1
                For m = 0 To strSyurui.GetUpperBound(0)
                    If strSyurui(m) = lstSyurui.Items(j) Then
                        p = m
                        Exit For
                    End If
                Next

                If p <> -1 Then

                    ' Flag 0 keeps the type. Flag 1 keeps it only in eco mode 1 with customer 0.
                    ' Flag 2 always removes it. Any other value keeps it.
                    Select Case strMesc1(p)
                        Case "0"
                        Case "1"
                            If gIni.intEcoMode = 1 And gIni.intCustomer = 0 Then
                            Else
                                lstSyurui.Items.RemoveAt(j)
                                cboSyurui.Items.RemoveAt(j)
                            End If
                        Case "2"
                            lstSyurui.Items.RemoveAt(j)
                            cboSyurui.Items.RemoveAt(j)
                    End Select
                End If

                If p = -1 Then
                    lstSyurui.Items.RemoveAt(j)
                    cboSyurui.Items.RemoveAt(j)
                End If
            Else
                ' A code absent from the group's table is removed unless it is "999", which is
                ' always kept.
                If lstSyurui.Items(j) = "999" Then
                Else
                    lstSyurui.Items.RemoveAt(j)
                    cboSyurui.Items.RemoveAt(j)
                End If
            End If
        Next
        ' With no saved type, the first remaining entry is selected.
        If Trim(gIni.strDuctSyurui) = "" Then
            cboSyurui.SelectedIndex = 0
        Else
            Dim strSyuruiW As String
            ' The saved value is restored after setting SelectedIndex, so the search below
            ' compares against it even if a selection-change handler altered it.
            strSyuruiW = gIni.strDuctSyurui
            cboSyurui.SelectedIndex = 0
            gIni.strDuctSyurui = strSyuruiW

            For i = 0 To lstSyurui.Items.Count - 1
                ' Codes are matched in the list, and the same index is selected in the combo,
                ' relying on the paired removal above.
                If gIni.strDuctSyurui = lstSyurui.Items(i) Then
                    cboSyurui.SelectedIndex = i
                    Exit For
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Returns RingPlate from the first tbl_grille_V row for the grille part number, or "" when
    ''' none exists.
    ''' </summary>
    Function GetRingPlate(ByRef strGrileHinban As String) As String

        Dim strRet As String = ""

        gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR =? Order by Hinban_GR"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("?", strGrileHinban & "")

        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        '　該当データは1個
        Do While gdbRDMst.Read
            strRet = CStr(gdbRDMst!RingPlate.ToString)
            Exit Do
        Loop

        gdbRDMst.Close()

        GetRingPlate = strRet


        Exit Function

    End Function

    ''' <summary>
    ''' Brings floor IDs and names of D and V parts in tblBuzaiD up to date, and copies each change
    ''' to tblHinbanK rows whose GroopNo equals the part's HontID. Parts without a floor ID get one
    ''' by name match or from their drawing's room. Parts with an ID get the room's current floor
    ''' name.
    ''' </summary>
    Public Sub SetFloorID_80()
        Dim i As Short
        Dim intBuzaiFloorID As Short
        Dim intBuzaiID As Short
        Dim intHontID As Short
        Dim intZumenID As Short
        ' Only indices 0 to 8 are filled and searched, so floor IDs from the plan run 1 to 9.
        Dim strFloor(9) As String
        Dim strFloorMst As String = ""
        Dim strFloorNew As String = ""

        strFloor(0) = L_W.Floor_1
        strFloor(1) = L_W.Floor_2
        strFloor(2) = L_W.Floor_3
        strFloor(3) = L_W.Floor_4
        strFloor(4) = L_W.Floor_5
        strFloor(5) = L_W.Floor_6
        strFloor(6) = L_W.Floor_7
        strFloor(7) = L_W.Floor_8
        strFloor(8) = L_W.Floor_9

        gcmd.CommandText = "select * from tblBuzaiD WHERE Kigou='D' OR Kigou='V'"
        ' On Error GoTo 0 turns off any active handler, so database errors here go straight to the
        ' caller.
        On Error GoTo 0
        gdbRD = gcmd.ExecuteReader()

        If gdbRD.HasRows = True Then

            Do While gdbRD.Read
                strFloorMst = Trim(gdbRD("FloorName").ToString)
                intBuzaiID = CIntSafty(gdbRD("BuzaiID").ToString)
                intHontID = CIntSafty(gdbRD("HontID").ToString)
                intZumenID = CIntSafty(gdbRD("ZumenID").ToString)

                ' A stored FloorID of 0 means the part has no floor yet.
                If CIntSafty(gdbRD("FloorID").ToString) = CInt(0) Then

                    intBuzaiFloorID = 0

                    ' The floor ID is the 1-based position of the matching plan floor name. For
                    ' example, a FloorName equal to Floor_3 gives ID 3.
                    For i = 0 To 8
                        If Trim(strFloorMst) = Trim(strFloor(i)) Then
                            intBuzaiFloorID = CShort(i + 1)
                            strFloorNew = Trim(strFloor(i))
                            Exit For
                        End If
                    Next
                    Dim cmdMst As System.Data.OleDb.OleDbCommand
                    Dim dbRDMst As System.Data.OleDb.OleDbDataReader

                    cmdMst = New OleDb.OleDbCommand
                    cmdMst.Connection = gcnDatabase
                    '   MSTでの床名が見つからなかった場合
                    If intBuzaiFloorID = 0 Then
                        cmdMst.CommandText = "select * from tblRoom WHERE ZumenID=" & intZumenID & " ORDER BY ZumenID,SeqNumber"
                        On Error GoTo 0
                        dbRDMst = cmdMst.ExecuteReader

                        If dbRDMst.HasRows = True Then
                            Do While dbRDMst.Read

                                intBuzaiFloorID = CIntSafty(dbRDMst("FloorID").ToString)
                                strFloorNew = Trim(dbRDMst("FloorNew").ToString)
                                Exit Do
                            Loop

                        End If
                        dbRDMst.Close()
                    End If

                    ' Nothing is written when neither source gave an ID.
                    If intBuzaiFloorID <> 0 Then
                        cmdMst.CommandText = "UPDATE tblBuzaiD SET FloorID=" & intBuzaiFloorID & " , FloorName=?" & " WHERE BuzaiID=" & intBuzaiID
                        cmdMst.Parameters.Clear()
                        cmdMst.Parameters.AddWithValue("?", strFloorNew & "")
                        cmdMst.ExecuteNonQuery()


                        '   Groop Master更新
                        cmdMst.CommandText = "UPDATE tblHinbanK SET FloorID=" & intBuzaiFloorID & " , FloorNew=?" & " WHERE GroopNo=" & intHontID
                        cmdMst.Parameters.Clear()
                        cmdMst.Parameters.AddWithValue("?", strFloorNew & "")
                        cmdMst.ExecuteNonQuery()

                    End If
                Else
                    ' The stored name is the default, so a missing room row for this FloorID leads
                    ' to no update.
                    strFloorNew = strFloorMst
                    intBuzaiFloorID = CIntSafty(gdbRD("FloorID").ToString)

                    Dim cmdMst As System.Data.OleDb.OleDbCommand
                    Dim dbRDMst As System.Data.OleDb.OleDbDataReader

                    cmdMst = New OleDb.OleDbCommand
                    cmdMst.Connection = gcnDatabase
                    cmdMst.CommandText = "select * from tblRoom WHERE FloorID=" & intBuzaiFloorID & " ORDER BY FloorID"
                    On Error GoTo 0
                    dbRDMst = cmdMst.ExecuteReader

                    If dbRDMst.HasRows = True Then
                        Do While dbRDMst.Read
                            strFloorNew = Trim(dbRDMst("FloorNew").ToString)
                            Exit Do
                        Loop

                    End If
                    dbRDMst.Close()

                    ' Rows are rewritten only when the room's name differs from the stored one.
                    ' The FloorID itself is left as it is.
                    If strFloorMst <> strFloorNew Then
                        cmdMst.CommandText = "UPDATE tblBuzaiD SET FloorName=?" & " WHERE BuzaiID=" & intBuzaiID
                        cmdMst.Parameters.Clear()
                        cmdMst.Parameters.AddWithValue("?", strFloorNew & "")
                        cmdMst.ExecuteNonQuery()


                        '   Groop Master更新
                        cmdMst.CommandText = "UPDATE tblHinbanK SET FloorNew=?" & " WHERE GroopNo=" & intHontID
                        cmdMst.Parameters.Clear()
                        cmdMst.Parameters.AddWithValue("?", strFloorNew & "")
                        cmdMst.ExecuteNonQuery()
                    End If
                End If

            Loop
        End If
        ' gdbRD is closed only after every row has been handled, because the updates above run
        ' while it is still open.
        gdbRD.Close()
        On Error GoTo 0

    End Sub


End Module
