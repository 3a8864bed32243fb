''' <summary>
''' Edits the nine remark lines of one numbered pattern, each with its own text colour and font
''' style, and saves them to table tbl_Bikou. Load lays out the boxes and fills the pattern list.
''' The first activation copies the lines, colours and styles from frmSyoki's boxes 7–15, then
''' clears the Tag flag so later changes in cboPtn reload the rows from the database. A style label
''' opens frmFontStyle for its line, and cmdInit reloads the pattern from tbl_Bikou_Org. The OK
''' buttons check the lengths, insert or update all nine rows and, when the edited pattern is the
''' one frmSyoki shows, copy the result back to it.
''' </summary>
Public Class frmEdit
    ''' <summary>
    ''' Holds D_In_0 to D_In_8 in slots 0–8, filled by InitilizeControls. Slot i is stored as RecNo
    ''' i+1 and mirrors frmSyoki.D_In(i+7).
    ''' </summary>
    Dim D_In(9) As TextBox
    Dim lblStyle(8) As Label
    ''' <summary>
    ''' Pattern number being edited, 1–9. It is set from frmSyoki.mintPtnNo on first activation and
    ''' from cboPtn's index plus one afterwards. It is used as Pat_No in every query and in the
    ''' non-MITU file name of RegistBikou.
    ''' </summary>
    Private mintPtnNoEdit As Short

    ''' <summary>
    ''' Both OK buttons share this handler. The sender's name tells them apart: OK_Button2 closes
    ''' the dialog with OK, while OK_Button saves and keeps the form open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click, OK_Button2.Click
        Dim blnUpdate As Boolean
        Dim cmdTemp As New OleDb.OleDbCommand
        Dim i As Short
        Dim intCode As Short
        Dim strCode As String
        Dim strChar As String

        Dim sndTag As String
        sndTag = sender.name

        intCode = 0
        For i = 0 To 8
            ' Trailing blanks are trimmed back into the box first, so the length checks and the
            ' saved text see the same value.
            D_In(i).Text = RTrim(D_In(i).Text)
            ' A line is rejected if AnsiLenB of its text exceeds the length of frmSyoki's matching
            ' format string strInFormatS(i+7), or if it has more than 50 characters. The first
            ' failing box gets focus and nothing is written.
            If Len(frmSyoki.strInFormatS(i + 7)) < AnsiLenB(D_In(i).Text) Then
                strChar = "入力した文字数が長すぎます。"
                MsgBox(strChar, 48, "登録ﾁｪｯｸ")
                D_In(i).Focus()
                On Error GoTo 0
                Exit Sub
            ElseIf Len(D_In(i).Text) > 50 Then
                strChar = "入力した文字数が長すぎます。"
                MsgBox(strChar, 48, "登録ﾁｪｯｸ")
                D_In(i).Focus()
                On Error GoTo 0
                Exit Sub
            End If
        Next i

        strChar = "表示中の備考を登録してよろしいですか？" & vbCrLf & "  【 " & cboPtn.Text & " 】"
        If MsgBox(strChar, vbQuestion + vbYesNo, "備考パターン登録") = vbNo Then
            D_In(0).Focus()
            On Error GoTo 0
            Exit Sub
        End If

        cmdTemp = New OleDb.OleDbCommand

        strCode = ""
        Dim strFontStyle As String
        strFontStyle = ""
        Dim shtFontStyle As Short
        shtFontStyle = 0
        ' In MITU mode the rows go through gcnDatabase. Otherwise MstHead_Open is called first and
        ' gcnMstHeadDatabase is used, then closed after the loop.
        If frmSyoki.mstrType = "MITU" Then
            cmdTemp.Connection = gcnDatabase
        Else
            MstHead_Open()
            cmdTemp.Connection = gcnMstHeadDatabase
        End If

        ' Each line is saved as row (Pat_No, RecNo = i+1). A missing row is first inserted with
        ' only its keys, so the UPDATE below always finds a row to change.
        For i = 0 To 8
            cmdTemp.CommandText = "SELECT * FROM tbl_Bikou"
            cmdTemp.CommandText = cmdTemp.CommandText & " WHERE Pat_No=" & CStr(mintPtnNoEdit)
            cmdTemp.CommandText = cmdTemp.CommandText & " AND RecNo=" & CStr(i + 1)
            gdbRDHead = cmdTemp.ExecuteReader
            blnUpdate = gdbRDHead.HasRows
            ' The shared reader is closed before the INSERT or UPDATE runs on the same connection.
            gdbRDHead.Close()

            If blnUpdate = False Then
                cmdTemp.CommandText = "INSERT INTO tbl_Bikou (Pat_No,RecNo) values(" & CStr(mintPtnNoEdit) & "," & CStr(i + 1) & ")"
                cmdTemp.ExecuteNonQuery()
            End If

            cmdTemp.CommandText = "UPDATE tbl_Bikou SET Pat_No=" & CStr(mintPtnNoEdit)  '行ＩＤ
            cmdTemp.CommandText = cmdTemp.CommandText & " ,RecNo=" & CStr(i + 1)  '行ＩＤ
            ' The text goes in through the positional ? placeholder. The colour name and style
            ' code are written into the SQL and come only from the fixed sets chosen below.
            cmdTemp.CommandText = cmdTemp.CommandText & " ,Bikou=?"
            strCode = D_In(i).ForeColor.Name
            ' ForeColor.Name is Red, Blue or Magenta only for those known colours. Any other
            ' colour, such as a custom ARGB value, is stored as Black.
            Select Case strCode
                Case "Red"
                Case "Blue"
                Case "Magenta"
                Case Else
                    strCode = "Black"
            End Select
            cmdTemp.CommandText = cmdTemp.CommandText & " ,ColorCodeName='" & strCode & "'"
            ' Assigning the FontStyle enum to a String gives its number, so Bold gives "1", Italic
            ' "2" and Bold|Italic "3". These become the stored codes Italic=1, Bold=2 and both=3.
            ' Any style that includes Underline or Strikeout falls to 0.
            strFontStyle = D_In(i).Font.Style
            Select Case strFontStyle
                Case "0"
                    shtFontStyle = 0
                Case CStr(FontStyle.Italic)
                    shtFontStyle = 1
                Case CStr(FontStyle.Bold)
                    shtFontStyle = 2
                Case "3"
                    shtFontStyle = 3
                Case Else
                    shtFontStyle = 0
            End Select
            cmdTemp.CommandText = cmdTemp.CommandText & " ,Font_Style=" & CStr(shtFontStyle)
            cmdTemp.CommandText = cmdTemp.CommandText & " WHERE Pat_No=" & CStr(mintPtnNoEdit)
            cmdTemp.CommandText = cmdTemp.CommandText & " AND RecNo=" & CStr(i + 1)
            ' Clearing on each pass keeps exactly one value for the single placeholder.
            cmdTemp.Parameters.Clear()
            cmdTemp.Parameters.AddWithValue("@Bikou", RTrim(D_In(i).Text))
            ' A runtime error from here to the end of the method is reported and the method stops.
            ' A failed UPDATE does not go on to the next line.
            On Error GoTo OK_Button_Click_ERR
            cmdTemp.ExecuteNonQuery()
            cmdTemp.Parameters.Clear()
        Next i
        ' Only the MstHead connection is closed. gcnDatabase, used in MITU mode, stays open.
        If frmSyoki.mstrType = "MITU" Then
        Else
            gcnMstHeadDatabase.Close()
        End If

        Dim strFontColorName As String
        Dim strTemp As String
        Dim shtFont_style As Short
        ' When the edited pattern is the one frmSyoki shows, frmSyoki's boxes 7–15 receive the new
        ' text and the same colour and style codes, so that form matches without a reload.
        If frmSyoki.mintPtnNo = mintPtnNoEdit Then
            strFontColorName = ""
            strTemp = ""
            shtFont_style = 0
            intCode = 0
            For i = 0 To 8
                frmSyoki.D_In(i + 7).Text = D_In(i).Text
                strCode = D_In(i).ForeColor.Name
                strFontColorName = strCode
                Select Case strCode
                    Case "Red"
                    Case "Blue"
                    Case "Magenta"
                    Case Else
                        strFontColorName = "Black"
                End Select
                strTemp = D_In(i).Font.Style
                Select Case strTemp
                    Case "0"
                        shtFont_style = 0
                    Case CStr(FontStyle.Italic)
                        shtFont_style = 1
                    Case CStr(FontStyle.Bold)
                        shtFont_style = 2
                    Case "3"
                        shtFont_style = 3
                    Case Else
                        shtFont_style = 0
                End Select
                frmSyoki.FontColor_Chg(frmSyoki.D_In(i + 7), strFontColorName, shtFont_style)
            Next i
        End If

        ' OK_Button2 ends the dialog with OK. The other button leaves the form open on the first
        ' line for more edits.
        If sndTag = "OK_Button2" Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            D_In(0).Focus()
        End If
        Exit Sub

' The error is reported, then the parameters are cleared and the MstHead connection closed with
' any further errors ignored. The dialog stays open.
OK_Button_Click_ERR:
        strChar = "OK_Button_Click ERR=" & Format(Err.Number, "") & vbCrLf & Err.Description
        MsgBox(strChar, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error Resume Next
        cmdTemp.Parameters.Clear()
        If frmSyoki.mstrType <> "MITU" Then gcnMstHeadDatabase.Close()
        On Error GoTo 0
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub InitilizeControls()
        D_In(0) = D_In_0
        D_In(1) = D_In_1
        D_In(2) = D_In_2
        D_In(3) = D_In_3
        D_In(4) = D_In_4
        D_In(5) = D_In_5
        D_In(6) = D_In_6
        D_In(7) = D_In_7
        D_In(8) = D_In_8
        Dim i As Short
        For i = 0 To 8
            With D_In(i)
                .Text = ""
                .Left = 16
                If i = 0 Then
                    .Top = 90
                Else
                    ' Boxes stack 20 pixels apart from top 90, so D_In(8) sits at 250.
                    .Top = D_In(i - 1).Top + 20
                End If
                .ImeMode = Windows.Forms.ImeMode.On
            End With
        Next
        lblStatic_0.Text = "編集するパターン："

        ' Item k stands for pattern k+1, matching mintPtnNoEdit = SelectedIndex + 1 in
        ' cboPtn_SelectedIndexChanged; for example index 2 means Pat_No 3.
        With cboPtn
            cboPtn.Items.Add("パターン１")
            cboPtn.Items.Add("パターン２")
            cboPtn.Items.Add("パターン３")
            cboPtn.Items.Add("パターン４")
            cboPtn.Items.Add("パターン５")
            cboPtn.Items.Add("パターン６")
            cboPtn.Items.Add("パターン７")
            cboPtn.Items.Add("パターン８")
            cboPtn.Items.Add("パターン９")
        End With

    End Sub

    ''' <summary>
    ''' Writes the nine lines as plain text, one per line, to a .DAT file. In MITU mode the file
    ''' goes to the work folder's mstrKanriNo subfolder; otherwise it goes to the user folder and is
    ''' named by the pattern, e.g. MSTHEAD_3.DAT for pattern 3. Unlike OK_Button_Click it trims both
    ''' ends, stores no colour or style, and fails the length check silently.
    ''' </summary>
    Private Sub RegistBikou()
        On Error GoTo RegistBikou_ERR
        Dim i As Short
        For i = 0 To 8
            D_In(i).Text = Trim(D_In(i).Text)
            If Len(frmSyoki.strInFormatS(i + 7)) < AnsiLenB(D_In(i).Text) Then
                D_In(i).Focus()
                On Error GoTo 0
                Exit Sub
            End If
        Next i

        Dim strPath As String
        Dim strChar As String
        Dim imgMsg As Short
        Dim intFn As Short

        imgMsg = MsgBoxResult.No
        strChar = "表示中の備考を登録してよろしいですか？"
        imgMsg = MsgBox(strChar, vbQuestion + vbYesNo, "備考パターン登録")
        If imgMsg = MsgBoxResult.No Then
            D_In(0).Focus()
            On Error GoTo 0
            Exit Sub
        End If

        If frmSyoki.mstrType = "MITU" Then
            strPath = gIni.strWorkFolder & "\" & frmSyoki.mstrKanriNo & "\MSTHEAD_BIKOU_E.DAT"
        Else
            strPath = gIni.strUserFolder & "\" & "MSTHEAD_" & Trim(Str(Me.mintPtnNoEdit)) & ".DAT"
        End If

        intFn = FreeFile()
        ' Output mode replaces any existing file, and LockReadWrite keeps other opens out until
        ' FileClose.
        FileOpen(intFn, strPath, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)

        For i = 0 To 8
            PrintLine(intFn, D_In(i).Text)
        Next i
        FileClose(intFn)
        On Error GoTo 0
        Exit Sub

RegistBikou_ERR:
        strChar = "RegistBikou ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strChar, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error Resume Next
        ' FileClose runs under Resume Next, so it is harmless if the failure came before the file
        ' was opened.
        FileClose(intFn)
        On Error GoTo 0
    End Sub

    Private Sub frmEdit_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim i As Short

        ' The Tag flag makes this copy run only on the first activation after Load. Later
        ' activations keep the user's edits.
        If Me.Tag = "Prease Initialize" Then
            lblPtn.Text = frmSyoki.cboPtn.Text

            Dim strFontColorName As String
            Dim strTemp As String
            Dim shtFont_style As Short
            strFontColorName = ""
            strTemp = ""
            shtFont_style = 0
            i = 0

            For i = 0 To 8
                ' Box i takes line i+7 of frmSyoki, with its colour and style reduced to the same
                ' four colour names and style codes used when saving.
                D_In(i).Text = frmSyoki.D_In(i + 7).Text
                strFontColorName = frmSyoki.D_In(i + 7).ForeColor.Name
                Select Case strFontColorName
                    Case "Red"
                    Case "Blue"
                    Case "Magenta"
                    Case Else
                        strFontColorName = "Black"
                End Select
                strTemp = frmSyoki.D_In(i + 7).Font.Style
                Select Case strTemp
                    Case "0"
                        shtFont_style = 0
                    Case CStr(FontStyle.Italic)
                        shtFont_style = 1
                    Case CStr(FontStyle.Bold)
                        shtFont_style = 2
                    Case "3"
                        shtFont_style = 3
                    Case Else
                        shtFont_style = 0
                End Select
                frmSyoki.FontColor_Chg(D_In(i), strFontColorName, shtFont_style)
            Next
            ' Setting the index raises cboPtn_SelectedIndexChanged, but Tag is still non-empty, so
            ' the handler returns without reloading and the values just copied survive. Tag must
            ' be cleared only after this line.
            cboPtn.SelectedIndex = frmSyoki.cboPtn.SelectedIndex

            mintPtnNoEdit = frmSyoki.mintPtnNo

            D_In(0).Focus()
            Me.Tag = ""
        End If
    End Sub

    Private Sub frmEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Tag is set before the combo is filled so that no SelectedIndexChanged reload runs before
        ' frmEdit_Activated has copied the current lines.
        Me.Tag = "Prease Initialize"
        InitilizeControls()
    End Sub

    ''' <summary>
    ''' Restores the pattern from tbl_Bikou_Org through the MstHead connection, whatever mstrType
    ''' is. The result reaches tbl_Bikou only when OK is pressed.
    ''' </summary>
    Private Sub cmdInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInit.Click
        Dim cmdTemp As New OleDb.OleDbCommand
        Dim i As Short
        Dim intCode As Short
        Dim strCode As String

        Dim strTemp(15) As String
        cmdTemp = New OleDb.OleDbCommand
        MstHead_Open()
        cmdTemp.Connection = gcnMstHeadDatabase

        intCode = 0
        strCode = ""
        Dim shtFont_style As Short
        shtFont_style = 0
        i = 0

        cmdTemp.CommandText = "SELECT * FROM tbl_Bikou_Org WHERE Pat_No=" & CStr(mintPtnNoEdit) & " Order By Pat_No,RecNo"
        gdbRDHead = cmdTemp.ExecuteReader()
        ' Boxes whose RecNo has no row keep their current text rather than being blanked.
        If gdbRDHead.HasRows = False Then
        Else
            While gdbRDHead.Read
                ' RecNo is 1-based, so RecNo 1 fills D_In(0) and RecNo 9 fills D_In(8).
                intCode = CIntSafty(gdbRDHead("RecNo").ToString) - 1
                D_In(intCode).Text = RTrim(gdbRDHead("Bikou").ToString)
                strCode = gdbRDHead("ColorCodeName").ToString
                shtFont_style = CIntSafty(gdbRDHead("Font_Style").ToString)
                frmSyoki.FontColor_Chg(D_In(intCode), strCode, shtFont_style)
            End While
        End If
        gdbRDHead.Close()
        gcnMstHeadDatabase.Close()

        ' A failure to focus is ignored, so a reload never ends in an error message.
        On Error Resume Next
        D_In(0).Focus()
        On Error GoTo 0
    End Sub

    Private Sub lblStyle_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
             Handles lblStyle_8.Click, lblStyle_7.Click, lblStyle_6.Click, lblStyle_5.Click, _
            lblStyle_4.Click, lblStyle_3.Click, lblStyle_2.Click, _
     lblStyle_1.Click, lblStyle_0.Click
        Dim i As Short
        Dim sndTag As String
        sndTag = sender.name

        ' The label's name picks the line it styles: lblStyle_4 edits D_In(4).
        Select Case sndTag
            Case "lblStyle_0"
                i = 0
            Case "lblStyle_1"
                i = 1
            Case "lblStyle_2"
                i = 2
            Case "lblStyle_3"
                i = 3
            Case "lblStyle_4"
                i = 4
            Case "lblStyle_5"
                i = 5
            Case "lblStyle_6"
                i = 6
            Case "lblStyle_7"
                i = 7
            Case "lblStyle_8"
                i = 8
        End Select

        Dim strFontColorName As String
        strFontColorName = D_In(i).ForeColor.Name
        Select Case strFontColorName
            Case "Red"
            Case "Blue"
            Case "Magenta"
            Case Else
                strFontColorName = "Black"
        End Select
        ' frmFontStyle is seeded with the line's current colour and style code, using the same
        ' mapping as saving.
        frmFontStyle.strFontColorName = strFontColorName
        Dim strTemp As String
        strTemp = D_In(i).Font.Style
        Dim shtFont_style As Short
        shtFont_style = 0
        Select Case strTemp
            Case "0"
                shtFont_style = 0
            Case CStr(FontStyle.Italic)
                shtFont_style = 1
            Case CStr(FontStyle.Bold)
                shtFont_style = 2
            Case "3"
                shtFont_style = 3
            Case Else
                shtFont_style = 0
        End Select
        frmFontStyle.intFontStyle = shtFont_style
        ' Only the four known colour names change ForeColor; any other returned name leaves it as
        ' it was.
        If frmFontStyle.ShowDialog() = DialogResult.OK Then
            strFontColorName = frmFontStyle.strFontColorName
            Select Case strFontColorName
                Case "Black"
                    D_In(i).ForeColor = Color.Black
                Case "Red"
                    D_In(i).ForeColor = Color.Red
                Case "Blue"
                    D_In(i).ForeColor = Color.Blue
                Case "Magenta"
                    D_In(i).ForeColor = Color.Magenta
            End Select

            ' Code 0 takes txtDummy's style. Code 3 first sets Italic, then ORs in Bold, giving
            ' Italic|Bold, which saves back as code 3.
            Select Case frmFontStyle.intFontStyle
                Case 0
                    D_In(i).Font = New Font(D_In(i).Font.Name, D_In(i).Font.Size, txtDummy.Font.Style)
                Case 1 'FontStyle.Italic
                    D_In(i).Font = New Font(D_In(i).Font.Name, D_In(i).Font.Size, FontStyle.Italic)
                Case 2 'FontStyle.Bold
                    D_In(i).Font = New Font(D_In(i).Font.Name, D_In(i).Font.Size, FontStyle.Bold)
                Case 3 'FontStyle.Italic+FontStyle.Bold
                    D_In(i).Font = New Font(D_In(i).Font.Name, D_In(i).Font.Size, FontStyle.Italic)
                    D_In(i).Font = New Font(D_In(i).Font.Name, D_In(i).Font.Size, D_In(i).Font.Style Or FontStyle.Bold)
            End Select
        End If

        ' The dialog is disposed after each use, so the next label click works with a fresh
        ' default instance.
        frmFontStyle.Dispose()

    End Sub

    Private Sub cboPtn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPtn.SelectedIndexChanged

        ' While Tag is non-empty, during Load and before the first activation has copied
        ' frmSyoki's lines, index changes do not reload.
        If Me.Tag <> "" Then Exit Sub

        Dim cmdTemp As New OleDb.OleDbCommand
        Dim i As Short
        Dim intCode As Short
        Dim strCode As String

        Dim strTemp(15) As String
        mintPtnNoEdit = cboPtn.SelectedIndex + 1

        cmdTemp = New OleDb.OleDbCommand
        MstHead_Open()
        cmdTemp.Connection = gcnMstHeadDatabase

        intCode = 0
        strCode = ""
        Dim shtFont_style As Short
        shtFont_style = 0
        i = 0

        ' The pattern's rows are read through the MstHead connection whatever mstrType is. As in
        ' cmdInit_Click, boxes without a row keep their current text.
        cmdTemp.CommandText = "SELECT * FROM tbl_Bikou WHERE Pat_No=" & CStr(mintPtnNoEdit) & " Order By Pat_No,RecNo"
        gdbRDHead = cmdTemp.ExecuteReader()
        If gdbRDHead.HasRows = False Then
        Else
            While gdbRDHead.Read
                intCode = CIntSafty(gdbRDHead("RecNo").ToString) - 1
                D_In(intCode).Text = RTrim(gdbRDHead("Bikou").ToString)
                strCode = gdbRDHead("ColorCodeName").ToString
                shtFont_style = CIntSafty(gdbRDHead("Font_Style").ToString)
                frmSyoki.FontColor_Chg(D_In(intCode), strCode, shtFont_style)
            End While
        End If
        gdbRDHead.Close()
        gcnMstHeadDatabase.Close()

        On Error Resume Next
        D_In(0).Focus()
        On Error GoTo 0
    End Sub

End Class
