' Fills Windows Forms combo and list boxes from lookup tables in the master database, and reads or
' writes a few per-part settings such as notch data, ring plate and floor assignment. Most methods
' share the global command gcmdMst and reader gdbRDMst: each one sets the command text, binds its
' parameters, opens the reader, clears the parameters right after executing, and closes the reader
' before returning, so the next caller starts with an empty parameter list and no open reader.
' SetCodeFiguretoName and SetCodeFiguretoCode2 build their own command and reader instead, so they
' leave the shared reader untouched. setDuctSyurui fills a combo and a list through the two
' SetCodeFigurefor methods, which share one query, filter and order, and then trims both controls
' at matching indexes. SetFloorID_80 works on the project database through gcmd and gcnDatabase
' rather than the master connection.
Option Strict Off
Option Explicit On
Module basFigure
    Public Const gcintDisplayListMax As Short = 100

    ''' <summary>
    ''' Reads only the first tbl_notch row whose id equals intNotchType and appends its a1 to a16
    ''' texts to cboNotch in column order. Existing items are not cleared, and the trailing Exit Do
    ''' ends the loop after that one row.
    ''' </summary>
    Public Sub SetNotch(ByVal intNotchType As Short, ByVal cboNotch As System.Windows.Forms.ComboBox)
        ' intNotchType is a Short, so the concatenated id is always a plain number. No parameters
        ' are added here, so gcmdMst.Parameters must already be empty, which the other methods
        ' here ensure by clearing it right after executing.
        gcmdMst.CommandText = "select * from tbl_notch WHERE id=" & intNotchType

        gdbRDMst = gcmdMst.ExecuteReader

        Dim strNotch As String
        Dim i As Short = 0

        Do While gdbRDMst.Read

            ' A null column ends the whole scan, so later columns are never read even if they hold
            ' text. The a2 to a16 blocks below repeat these same steps.
            If Not IsDBNull(gdbRDMst("a1")) Then
                strNotch = gdbRDMst("a1")
                ' The '50Hz' prefix is removed through the byte-based helpers, then any '(50Hz)'
                ' marker and everything after it is cut. For example, in '3000(50Hz)' the marker
                ' starts at position 5, so Left keeps '3000'.
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                ' i counts the items added, which decides below whether a selection is made.
                i += 1
            Else
                Exit Do
            End If

            If Not IsDBNull(gdbRDMst("a2")) Then
                strNotch = gdbRDMst("a2")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If

            If Not IsDBNull(gdbRDMst("a3")) Then
                strNotch = gdbRDMst("a3")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If
            If Not IsDBNull(gdbRDMst("a4")) Then
                strNotch = gdbRDMst("a4")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If

            If Not IsDBNull(gdbRDMst("a5")) Then
                strNotch = gdbRDMst("a5")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If

            If Not IsDBNull(gdbRDMst("a6")) Then
                strNotch = gdbRDMst("a6")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If
            If Not IsDBNull(gdbRDMst("a7")) Then
                strNotch = gdbRDMst("a7")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If

            If Not IsDBNull(gdbRDMst("a8")) Then
                strNotch = gdbRDMst("a8")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If

            If Not IsDBNull(gdbRDMst("a9")) Then
                strNotch = gdbRDMst("a9")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If

            If Not IsDBNull(gdbRDMst("a10")) Then
                strNotch = gdbRDMst("a10")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If

            If Not IsDBNull(gdbRDMst("a11")) Then
                strNotch = gdbRDMst("a11")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If

            If Not IsDBNull(gdbRDMst("a12")) Then
                strNotch = gdbRDMst("a12")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If


            If Not IsDBNull(gdbRDMst("a13")) Then
                strNotch = gdbRDMst("a13")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If

            If Not IsDBNull(gdbRDMst("a14")) Then
                strNotch = gdbRDMst("a14")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If

            If Not IsDBNull(gdbRDMst("a15")) Then
                strNotch = gdbRDMst("a15")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If

            If Not IsDBNull(gdbRDMst("a16")) Then
                strNotch = gdbRDMst("a16")
                If AnsiLeftB(strNotch, 4) = "50Hz" Then
                    strNotch = AnsiRightB(strNotch, AnsiLenB(strNotch) - 4)
                End If
                If InStr(strNotch, "(50Hz)") > 0 Then
                    strNotch = Left(strNotch, InStr(strNotch, "(50Hz)") - 1)
                End If
                cboNotch.Items.Add(strNotch)
                i += 1
            Else
                Exit Do
            End If

            ' Only the first row is used.
            Exit Do
        Loop
        gdbRDMst.Close()

        ' Selects the first entry when any was added. With no row, or a null a1, the current
        ' selection is left as it was.
        If i > 0 Then cboNotch.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Appends to lstNotchOnOff the notch values stored in one row of tbl_NotchJoji (intMode 0) or
    ''' tbl_NotchKyokusho (any other intMode). It reads the columns named strTitle followed by 1, 2,
    ''' 3 and so on; the list is not cleared first.
    ''' </summary>
    Public Sub SetNotchOnOff(ByVal strHinban As String, ByVal intMode As Short, ByVal lstNotchOnOff As System.Windows.Forms.ListBox)
        Dim i As Short
        Dim strTemp As String
        Dim strKey As String
        Dim strTitle As String
        Dim strJojiNotch(-1) As String

        Dim strMainPN As String

        Dim strAddPN As String

        strMainPN = GetMainPN_D(strHinban)

        ' Tries at most two part numbers: the GetMainPN_D result, then the trimmed strHinban. The
        ' retry happens only when the first query finds no rows, Get_addPN returns a non-empty
        ' value, and the trimmed strHinban differs from the key already tried. The second pass
        ' always ends the loop, either because rows were found or because strMainPN now equals the
        ' trimmed input.
        Do
            If intMode = 0 Then
                gcmdMst.CommandText = "select * from tbl_NotchJoji WHERE PN=?"
                strTitle = "Joji_"
            Else
                gcmdMst.CommandText = "select * from tbl_NotchKyokusho WHERE PN=?"
                strTitle = "Kyokusyo"
            End If
            gcmdMst.Parameters.Clear()
            ' If replaces Nothing with an empty string. OleDb binds '?' placeholders by position,
            ' so the parameter name is only a label.
            gcmdMst.Parameters.AddWithValue("@PN", If(strMainPN, ""))

            ' The column counter restarts at 1 on each pass, so the key read first is always
            ' strTitle & 1.
            i = 1

            gdbRDMst = gcmdMst.ExecuteReader
            gcmdMst.Parameters.Clear()

            ' On every exit from this loop the reader is still open, even when it has no rows. The
            ' While below then reads nothing, and the Close at the end releases the reader.
            If gdbRDMst.HasRows Then
                Exit Do

            Else
                strAddPN = Get_addPN(strHinban)

                If strAddPN = "" Then Exit Do

                If strMainPN = Trim(strHinban) Then Exit Do
                ' The shared reader has to be closed before gcmdMst is executed again with the
                ' second key.
                gdbRDMst.Close()
                strMainPN = Trim(strHinban)
            End If

        Loop

        ' Reads the first row only, with keys Joji_1, Joji_2 and so on (or Kyokusyo1 onward) up to
        ' the sixteenth. A null column or the text '0' ends the scan, so a row holding 'A', 'B',
        ' '0', 'C' adds only A and B.
        While gdbRDMst.Read
            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If
            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If

            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If

            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If
            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If
            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If
            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If
            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If
            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If

            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If

            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If

            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If

            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If

            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If

            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If

            strKey = strTitle & i

            If Not IsDBNull(gdbRDMst(strKey)) Then
                strTemp = gdbRDMst(strKey)
                If strTemp = "0" Then Exit While
                lstNotchOnOff.Items.Add(strTemp)
                i = i + 1
            Else
                Exit While
            End If
            ' Ends the loop after the first row.
            Exit While

        End While
        gdbRDMst.Close()

    End Sub

    ''' <summary>
    ''' Rebuilds cboColor with the part numbers that share the colour type of strHinban, then
    ''' selects the one named by the part's own row.
    ''' </summary>
    Public Sub SetColor(ByVal strHinban As String, ByVal cboColor As System.Windows.Forms.ComboBox)
        Dim strCRType As String = ""
        Dim intType As Short = 0
        Dim strMsg As String = ""

        cboColor.Items.Clear()

        gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN=? Order by MainPN"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        ' Takes the first row with a non-null CRType (type 1, default text from CRName). Failing
        ' that, it takes a non-null LVType (type 2, default text from LVMainPN). Rows with both
        ' null are passed over.
        While gdbRDMst.Read
            If Not IsDBNull(gdbRDMst("CRType")) Then
                strCRType = gdbRDMst("CRType")
                strMsg = gdbRDMst("CRName").ToString
                intType = 1
                Exit While
            ElseIf Not IsDBNull(gdbRDMst("LVType")) Then
                strCRType = gdbRDMst("LVType")
                strMsg = gdbRDMst("LVMainPN").ToString
                intType = 2
                Exit While
            End If
        End While
        gdbRDMst.Close()
        ' When no row qualifies, or the type is blank, the combo stays empty and the method ends
        ' here.
        If Trim(strCRType) = "" Then Exit Sub

        Dim i As Short = 0

        ' Type 1 lists CRMainPN for every MstHinS7 row of the same CRType.
        If intType = 1 Then
            gcmdMst.CommandText = "select * from MstHinS7 WHERE CRType=? Order by CRType"
            gcmdMst.Parameters.Clear()
            gcmdMst.Parameters.AddWithValue("@CRType", strCRType)

            gdbRDMst = gcmdMst.ExecuteReader
            gcmdMst.Parameters.Clear()
            While gdbRDMst.Read

                cboColor.Items.Add(gdbRDMst("CRMainPN").ToString)
                i = i + 1
            End While
            gdbRDMst.Close()
        End If

        ' Type 2 first lists the non-null Hinban values of the LVType, then replaces them in a
        ' second pass.
        If intType = 2 Then
            Dim strSQL As String = ""

            gcmdMst.CommandText = "select * from MstHinS4LNew WHERE LVType=? Order by LVType"
            gcmdMst.Parameters.Clear()
            gcmdMst.Parameters.AddWithValue("@LVType", strCRType)

            gdbRDMst = gcmdMst.ExecuteReader
            gcmdMst.Parameters.Clear()
            While gdbRDMst.Read
                If Not IsDBNull(gdbRDMst("Hinban")) Then

                    cboColor.Items.Add(gdbRDMst("Hinban"))
                    i = i + 1

                End If
            End While
            gdbRDMst.Close()

            ' Swaps each Hinban for the LVMainPN of the first MstHinS4 row whose LVHinban matches.
            ' Items with no match or a null LVMainPN keep their Hinban. The reader is opened and
            ' closed per item because gdbRDMst is shared. After this loop i equals the item count,
            ' so the test below still tells whether anything was added.
            For i = 0 To cboColor.Items.Count - 1
                gcmdMst.CommandText = "select * from MstHinS4 WHERE LVHinban=?" & _
                    " Order by LVHinban"
                gcmdMst.Parameters.Clear()
                gcmdMst.Parameters.AddWithValue("@LVHinban", CStr(cboColor.Items(i)))

                gdbRDMst = gcmdMst.ExecuteReader
                gcmdMst.Parameters.Clear()
                While gdbRDMst.Read
                    If Not IsDBNull(gdbRDMst("LVMainPN")) Then
                        cboColor.Items(i) = gdbRDMst("LVMainPN")
                    End If
                    Exit While
                End While
                gdbRDMst.Close()

            Next
        End If

        ' Selects the first item, then moves to the item equal to the default text from the first
        ' query. If none matches, the first item stays selected.
        If i > 0 Then cboColor.SelectedIndex = 0

        For i = 0 To cboColor.Items.Count - 1
            If cboColor.Items(i) = strMsg Then
                cboColor.SelectedIndex = i
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds objTarget from the CodeIndexD rows whose Code1 equals strSyu, in RecNo order,
    ''' adding the column named strField as text. When gIni.intEcoMode is 0, rows whose MESC
    ''' converts to 1 are left out. SetCodeFigureforCombo applies the same query, filter and order,
    ''' so a list and a combo filled for the same Code1 line up index by index.
    ''' </summary>
    Public Sub SetCodeFigureforList(ByRef strSyu As String, _
                                    ByRef strField As String, _
                                    ByRef objTarget As System.Windows.Forms.ListBox)

        Dim intEcoFlg As Short


        Call OpenMstDB()

        objTarget.Items.Clear()

        gcmdMst.CommandText = "select * from CodeIndexD WHERE Code1=? ORDER BY RecNo"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Code1", If(strSyu, ""))
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        While gdbRDMst.Read
            If gIni.intEcoMode = 0 Then
                intEcoFlg = CIntSafty(gdbRDMst("MESC"))
                If intEcoFlg = 1 Then
                    Continue While
                End If
            End If
            objTarget.Items.Add(gdbRDMst(strField).ToString)
        End While

        gdbRDMst.Close()

    End Sub

    ''' <summary>
    ''' Same query, MESC filter and RecNo order as SetCodeFigureforList, but for a combo box. The
    ''' ByRef arguments are read but not changed.
    ''' </summary>
    Public Sub SetCodeFigureforCombo(ByRef strSyu As String, _
                                     ByRef strField As String, _
                                     ByRef objTarget As System.Windows.Forms.ComboBox)
        Dim intEcoFlg As Short

        Call OpenMstDB()

        objTarget.Items.Clear()

        gcmdMst.CommandText = "select * from CodeIndexD WHERE Code1=? ORDER BY RecNo"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Code1", If(strSyu, ""))
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        While gdbRDMst.Read
            If gIni.intEcoMode = 0 Then
                intEcoFlg = CIntSafty(gdbRDMst("MESC"))
                If intEcoFlg = 1 Then
                    Continue While
                End If
            End If
            objTarget.Items.Add(gdbRDMst(strField).ToString)
        End While

        gdbRDMst.Close()
    End Sub

    ''' <summary>
    ''' Looks up the Name for a Code1 and Code2 pair through its own command and reader, so it can
    ''' run while gdbRDMst is open. Rows are read to the end and each kept row overwrites the
    ''' result, so the last one in RecNo order wins. With no kept row the result is an empty string.
    ''' </summary>
    Public Function SetCodeFiguretoName(ByRef strSyu As String, _
                                        ByRef strCode As String) As String

        Dim strItem As String = ""
        Dim intEcoFlg As Short

        Call OpenMstDB()

        Dim cmdMst As New OleDb.OleDbCommand
        cmdMst.Connection = gcnMstDatabase

        ' The '?' placeholders are bound in the order the parameters are added, so Code1 must be
        ' added before Code2.
        cmdMst.CommandText = "select * from CodeIndexD WHERE Code1=? AND Code2=? ORDER BY RecNo"
        cmdMst.Parameters.AddWithValue("@Code1", If(strSyu, ""))
        cmdMst.Parameters.AddWithValue("@Code2", If(strCode, ""))
        Dim RecordsetMst As OleDb.OleDbDataReader = cmdMst.ExecuteReader

        While RecordsetMst.Read
            If gIni.intEcoMode = 0 Then
                intEcoFlg = CIntSafty(RecordsetMst("MESC"))
                If intEcoFlg = 1 Then
                    Continue While
                End If
            End If
            strItem = Trim(RecordsetMst("Name"))
        End While

        RecordsetMst.Close()

        Return strItem

    End Function

    ''' <summary>
    ''' Reverse of SetCodeFiguretoName: returns the trimmed Code2 of the last kept row with the
    ''' given Code1 and Name, or an empty string. It applies the same MESC filter and uses its own
    ''' command.
    ''' </summary>
    Public Function SetCodeFiguretoCode2(ByRef strSyu As String, ByRef strName As String) As String
        Dim strItem As String = ""
        Dim intEcoFlg As Short

        Call OpenMstDB()

        Dim cmdMst As New OleDb.OleDbCommand
        cmdMst.Connection = gcnMstDatabase

        cmdMst.CommandText = "select * from CodeIndexD WHERE Code1=?" _
            & " AND Name=? ORDER BY RecNo"
        cmdMst.Parameters.AddWithValue("@Code1", If(strSyu, ""))
        cmdMst.Parameters.AddWithValue("@Name", If(strName, ""))

        Dim RecordsetMst As OleDb.OleDbDataReader = cmdMst.ExecuteReader

        While RecordsetMst.Read
            If gIni.intEcoMode = 0 Then
                intEcoFlg = CIntSafty(RecordsetMst("MESC"))
                If intEcoFlg = 1 Then
                    Continue While
                End If
            End If
            strItem = Trim(RecordsetMst("Code2"))
        End While

        RecordsetMst.Close()

        Return strItem

    End Function


    ''' <summary>
    ''' Reads notch, notchtype and grille from the first tbl_Hontai row for GetMainPN(strHinban).
    ''' Notch and notch type come back through the ByRef arguments and grille is the return value.
    ''' All three start at 0, so a missing row or a null column leaves 0. For example, a row with
    ''' notch 2, notchtype null and grille 1 gives intNotch 2 and intNotchType 0, and returns 1.
    ''' </summary>
    Public Function GetNotch_Calc_Setting(ByVal strHinban As String, _
                                          ByRef intNotch As Short, _
                                          ByRef intNotchType As Short) As Short

        Dim strHinban_D As String

        Dim strMainPN As String
        Dim strTemp(-1) As String
        Dim intGrille As Short

        strMainPN = GetMainPN(strHinban)

        GetNotch_Calc_Setting = 0
        intNotch = 0
        intNotchType = 0
        intGrille = 0

        strHinban_D = GetMainPN_D(strHinban)

        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN =? Order by MainPN"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN", If(strMainPN, ""))

        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        ' With no matching row, the reader is closed and the zeros set above are what the caller
        ' gets.
        If gdbRDMst.HasRows = False Then
            gdbRDMst.Close()
            Exit Function
        End If

        While gdbRDMst.Read

            If Not IsDBNull(gdbRDMst("notch")) Then intNotch = gdbRDMst("notch")
            If Not IsDBNull(gdbRDMst("notchtype")) Then intNotchType = gdbRDMst("notchtype")
            If Not IsDBNull(gdbRDMst("grille")) Then intGrille = gdbRDMst("grille")
            Exit While
        End While
        gdbRDMst.Close()
        GetNotch_Calc_Setting = intGrille
    End Function

    ''' <summary>
    ''' Fills cboSyurui with duct names and lstSyurui with the matching codes, then removes the
    ''' entries the plan group does not allow, keeping both controls in step. Finally it selects the
    ''' entry saved in gIni.strDuctSyurui.
    ''' </summary>
    Public Sub setDuctSyurui(ByVal intSelectPlanGroupNo As Short, _
                             ByRef cboSyurui As System.Windows.Forms.ComboBox, _
                             ByRef lstSyurui As System.Windows.Forms.ListBox)

        Dim strDuctSyurui As String = ""

        Dim ductCode2(-1) As String

        Dim intCntCode2 As Short = 0
        Dim strecoUmu As String = ""

        Dim ecoUmu(-1) As String

        Dim intCntList, intCntDB As Short

        Dim strTarget As String
        Dim strdatafield As String

        ' The combo gets the Name column and the list gets the Code2 column of the same DuctSyu
        ' rows, so index k of both refers to one code row. The two variables are reused with
        ' swapped roles for the second call.
        strTarget = "DuctSyu"
        strdatafield = "Name"
        SetCodeFigureforCombo(strTarget, strdatafield, cboSyurui)

        strdatafield = "DuctSyu"
        strTarget = "Code2"
        SetCodeFigureforList(strdatafield, strTarget, lstSyurui)

        ' Group 1 reads from the PES connection; every other group number reads from the SP
        ' connection.
        If intSelectPlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If
        gcmdMstHinAuto.CommandText = "select * from tblHinDuctList WHERE GroupNo=" & intSelectPlanGroupNo & " Order by GroupNo,Code2"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader


        ' Builds two comma-joined strings in step: the Code2 values and their flags. Flags come
        ' from mesc_ND when L_W.PlanNo is below 80 and from mesc otherwise. Splitting gives
        ' parallel arrays; for example, rows (10, 0) and (20, 2) give ductCode2 {"10","20"} and
        ' ecoUmu {"0","2"}. With no rows, both strings are empty and each splits into one empty
        ' element.
        While gdbRDMstHinAuto.Read
            If strDuctSyurui <> "" Then
                strDuctSyurui = strDuctSyurui & ","
                strecoUmu = strecoUmu & ","
            End If
            strDuctSyurui = strDuctSyurui & Trim(gdbRDMstHinAuto("Code2").ToString)

            If L_W.PlanNo < 80 Then
                strecoUmu = strecoUmu & CIntSafty(gdbRDMstHinAuto("mesc_ND").ToString)
            Else
                strecoUmu = strecoUmu & CIntSafty(gdbRDMstHinAuto("mesc").ToString)
            End If

        End While

        gdbRDMstHinAuto.Close()
        ductCode2 = strDuctSyurui.Split(",")
        ecoUmu = strecoUmu.Split(",")

        intCntCode2 = 0
        intCntDB = 0
        ' Walks the list from the end so RemoveAt does not shift the indexes still to be visited.
        ' Every removal is applied to the list and the combo at the same index to keep them
        ' aligned.
        For intCntList = lstSyurui.Items.Count - 1 To 0 Step -1

            ' IndexOf is a substring test on the joined string, so it only screens. The loop below
            ' requires an exact match and leaves intCntDB at -1 when there is none.
            If strDuctSyurui.IndexOf(lstSyurui.Items(intCntList)) > -1 Then
                intCntDB = -1
                For intCntCode2 = 0 To ductCode2.GetUpperBound(0)
                    If ductCode2(intCntCode2) = lstSyurui.Items(intCntList) Then
                        intCntDB = intCntCode2
                        Exit For
                    End If
                Next
                If intCntDB <> -1 Then
                    ' Flag '0' keeps the entry. Flag '1' keeps it only when eco mode is 1 and
                    ' customer is 0. Flag '2' always removes it, and any other value keeps it.
                    ' With the arrays above and list entries 10, 20, 30, 999: 999 stays, 30 goes,
                    ' 20 goes by flag 2, and 10 stays.
                    Select Case ecoUmu(intCntDB)
                        Case "0"

                        Case "1"
                            If gIni.intEcoMode = 1 And gIni.intCustomer = 0 Then

                            Else
                                lstSyurui.Items.RemoveAt(intCntList)
                                cboSyurui.Items.RemoveAt(intCntList)
                            End If

                        Case "2"
                            lstSyurui.Items.RemoveAt(intCntList)
                            cboSyurui.Items.RemoveAt(intCntList)

                    End Select

                End If
                If intCntDB = -1 Then
                    lstSyurui.Items.RemoveAt(intCntList)
                    cboSyurui.Items.RemoveAt(intCntList)
                End If
            Else
                ' An entry missing from the group's codes is removed, except the code '999', which
                ' is always kept.
                If lstSyurui.Items(intCntList) = "999" Then
                    Continue For
                End If
                lstSyurui.Items.RemoveAt(intCntList)
                cboSyurui.Items.RemoveAt(intCntList)
            End If

        Next

        ' With no saved choice, the first entry is selected.
        If Trim(gIni.strDuctSyurui) = "" Then
            cboSyurui.SelectedIndex = 0
        Else
            ' The saved value is copied and restored around SelectedIndex = 0, so any change to
            ' gIni.strDuctSyurui while the selection moves cannot alter the code searched for
            ' next. The saved code is then matched against the list and the same index is selected
            ' in the combo; when nothing matches, the first entry stays selected.
            Dim sINIDuctSyurui As String
            sINIDuctSyurui = gIni.strDuctSyurui
            cboSyurui.SelectedIndex = 0
            gIni.strDuctSyurui = sINIDuctSyurui

            For intCntList = 0 To lstSyurui.Items.Count - 1

                If gIni.strDuctSyurui = lstSyurui.Items(intCntList) Then
                    cboSyurui.SelectedIndex = intCntList
                    Exit For
                End If
            Next

        End If


    End Sub

    ''' <summary>
    ''' Returns the RingPlate text of the first tbl_grille_V row for the grille Hinban, or an empty
    ''' string when there is no such row.
    ''' </summary>
    Public Function GetRingPlate(ByRef strGrileHinban As String) As String

        GetRingPlate = ""

        gcmdMst.CommandText = "select * from tbl_grille_V " & _
            "WHERE Hinban_GR =? Order by Hinban_GR"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban_GR", If(strGrileHinban, ""))

        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()
        While gdbRDMst.Read

            GetRingPlate = gdbRDMst("RingPlate").ToString
            Exit While
        End While
        gdbRDMst.Close()

    End Function

    ''' <summary>
    ''' Sets the floor ID and floor name of every D or V part in tblBuzaiD. It writes them to the
    ''' part and to the tblHinbanK rows of its group.
    ''' </summary>
    Public Sub SetFloorID_80()
        Dim intFloorID As Short = 0
        Dim intBuzaiID, intHontID, intZumenID As Short

        Dim intFloor As Short
        Dim strFloorHon As String = ""

        ' Slots 0 to 8 take the nine floor names from L_W and are the only slots searched below.
        Dim strFloor(9) As String

        strFloor(0) = L_W.Floor_1
        strFloor(1) = L_W.Floor_2
        strFloor(2) = L_W.Floor_3
        strFloor(3) = L_W.Floor_4
        strFloor(4) = L_W.Floor_5
        strFloor(5) = L_W.Floor_6
        strFloor(6) = L_W.Floor_7
        strFloor(7) = L_W.Floor_8
        strFloor(8) = L_W.Floor_9

        Dim strFloorHinban As String = ""

        ' Runs on the project command gcmd. 'On Error GoTo 0' leaves no error handler active, so a
        ' failing query or update raises an error to the caller.
        gcmd.CommandText = "select * from tblBuzaiD WHERE Kigou='D' OR Kigou='V'"

        On Error GoTo 0
        Dim dbRd As OleDb.OleDbDataReader = gcmd.ExecuteReader

        If dbRd.HasRows Then
            While dbRd.Read

                strFloorHinban = Trim(dbRd("FloorName").ToString)
                intBuzaiID = CIntSafty(dbRd("BuzaiID").ToString)
                intHontID = CIntSafty(dbRd("HontID").ToString)
                intZumenID = CIntSafty(dbRd("ZumenID").ToString)
                ' Rows whose FloorID converts to 0 get an ID assigned. Rows that already have one
                ' only have their name refreshed, in the Else branch.
                If CIntSafty(dbRd("FloorID").ToString) = 0 Then
                    intFloorID = 0
                    intFloor = 0
                    ' Matching FloorName against the nine names gives FloorID = slot + 1; for
                    ' example, a name equal to L_W.Floor_3 (slot 2) gives FloorID 3. Both sides
                    ' are trimmed, so a blank FloorName matches the first blank floor name.
                    Do
                        If Trim(strFloorHinban) = Trim(strFloor(intFloor)) Then
                            intFloorID = intFloor + 1
                            strFloorHon = Trim(strFloor(intFloor))
                            Exit Do
                        End If
                        intFloor = intFloor + 1
                    Loop While intFloor <= 8

                    Dim cmdRoom As New OleDb.OleDbCommand
                    cmdRoom.Connection = gcnDatabase

                    ' Without a name match, the first tblRoom row for the part's ZumenID, in
                    ' SeqNumber order, supplies both the FloorID and the floor name.
                    If intFloorID = 0 Then
                        cmdRoom.CommandText = "select * from tblRoom " & _
                            "WHERE ZumenID=" & intZumenID & _
                            " ORDER BY ZumenID,SeqNumber"
                        On Error GoTo 0
                        Dim dbRdRoom As OleDb.OleDbDataReader = cmdRoom.ExecuteReader
                        If dbRdRoom.HasRows Then
                            While dbRdRoom.Read

                                intFloorID = CIntSafty(dbRdRoom("FloorID").ToString)
                                strFloorHon = Trim(dbRdRoom("FloorNew").ToString)
                                Exit While
                            End While
                        End If
                        dbRdRoom.Close()
                    End If

                    ' When neither source yields an ID, the row is left unchanged. Otherwise the
                    ' part row and every tblHinbanK row whose GroopNo equals the part's HontID get
                    ' the same ID and name. The numbers are concatenated into the SQL and only the
                    ' name is passed as a parameter.
                    If intFloorID <> 0 Then


                        cmdRoom.CommandText = "UPDATE tblBuzaiD SET" & _
                            " FloorID=" & intFloorID & " , " & _
                            "FloorName=?" & _
                            " WHERE BuzaiID=" & intBuzaiID
                        cmdRoom.Parameters.Clear()
                        cmdRoom.Parameters.AddWithValue("@FloorName", strFloorHon)
                        cmdRoom.ExecuteNonQuery()

                        cmdRoom.CommandText = "UPDATE tblHinbanK SET" & _
                            " FloorID=" & intFloorID & " , " & _
                            "FloorNew=?" & _
                            " WHERE GroopNo=" & intHontID
                        cmdRoom.Parameters.Clear()
                        cmdRoom.Parameters.AddWithValue("@FloorNew", strFloorHon)
                        cmdRoom.ExecuteNonQuery()
                    End If
                Else

                    ' Starts from the stored name so that, when no tblRoom row has this FloorID,
                    ' the comparison below finds no change and nothing is written.
                    strFloorHon = strFloorHinban
                    intFloorID = CIntSafty(dbRd("FloorID").ToString)

                    Dim cmdRoom As New OleDb.OleDbCommand
                    cmdRoom.Connection = gcnDatabase
                    cmdRoom.CommandText = "select * from tblRoom " & _
                        "WHERE FloorID=" & intFloorID & _
                        " ORDER BY FloorID"
                    On Error GoTo 0

                    Dim dbRdRoom As OleDb.OleDbDataReader = cmdRoom.ExecuteReader
                    If dbRdRoom.HasRows Then
                        While dbRdRoom.Read

                            strFloorHon = Trim(dbRdRoom("FloorNew").ToString)
                            Exit While
                        End While
                    End If
                    dbRdRoom.Close()
                    ' Writes only when the tblRoom name differs from the stored one. It updates
                    ' the part and its tblHinbanK group rows as above but leaves FloorID
                    ' unchanged.
                    If strFloorHinban <> strFloorHon Then
                        cmdRoom.CommandText = "UPDATE tblBuzaiD SET" & _
                            " FloorName=?" & _
                            " WHERE BuzaiID=" & intBuzaiID
                        cmdRoom.Parameters.Clear()
                        cmdRoom.Parameters.AddWithValue("@FloorName", strFloorHon)
                        cmdRoom.ExecuteNonQuery()
                        cmdRoom.CommandText = "UPDATE tblHinbanK SET" & _
                            " FloorNew=?" & _
                            " WHERE GroopNo=" & intHontID
                        cmdRoom.Parameters.Clear()
                        cmdRoom.Parameters.AddWithValue("@FloorNew", strFloorHon)
                        cmdRoom.ExecuteNonQuery()
                    End If
                End If

            End While
        End If

        dbRd.Close()
        On Error GoTo 0
    End Sub

End Module
