' Fills the notch combos and the notch-code list for a device, then narrows them to the notches
' whose on and off codes both appear in frmMain.lstNotchOnOff. The device flag and intSyu pick the
' code table. lstNotch10 holds the code for each cboNotch entry at the same index, and the
' filtering step relies on that when it removes entries by index from both.
Option Strict Off
Option Explicit On

' SetNotch10, kept apart from the rest of 020's basFigure (which repeats 004's) so that programs that build
' 004's basFigure can build it too (018, 011, 010).
Partial Module basFigure
    Sub SetNotch10(ByVal cboNotch As System.Windows.Forms.ComboBox, _
               ByVal cboNotchAll As System.Windows.Forms.ComboBox, _
                ByVal lstNotch10 As System.Windows.Forms.ListBox, _
                ByVal lstNotchOnOff As System.Windows.Forms.ListBox, _
                ByVal intKikiFlg_N As Integer, _
                ByVal intSyu As Short)

        Dim str As String, cd As String
        Dim p As Short = 0
        Dim q As Short = 0
        Dim tblOn(16) As Short

        ' Gyoumu12 devices take the Gyoumu12 table for intSyu 0 and Gyoumu12K for intSyu 1; any
        ' other intSyu fills nothing. All other devices take Gyoumu10. Each call passes the table
        ' code first and the column second, so the swapped variable names in the cboNotchAll calls
        ' pass the same values.
        If IsGyoumu12(intKikiFlg_N) = 1 Then
            Select Case intSyu
                Case 0 '---- 普通
                    cd = "Gyoumu12"
                    str = "Name"
                    SetCodeFigureforCombo(cd, str, cboNotch)
                    str = "Gyoumu12"
                    cd = "Name"
                    SetCodeFigureforCombo(str, cd, cboNotchAll)

                    cd = "Gyoumu12"
                    str = "Code2"
                    SetCodeFigureforList(cd, str, lstNotch10)

                Case 1 '---- 教室
                    cd = "Gyoumu12K"
                    str = "Name"
                    SetCodeFigureforCombo(cd, str, cboNotch)
                    cd = "Gyoumu12K"
                    str = "Name"
                    SetCodeFigureforCombo(cd, str, cboNotchAll)

                    cd = "Gyoumu12K"
                    str = "Code2"
                    SetCodeFigureforList(cd, str, lstNotch10)
            End Select
        Else
            cd = "Gyoumu10"
            str = "Name"
            SetCodeFigureforCombo(cd, str, cboNotch)
            str = "Gyoumu10"
            cd = "Name"
            SetCodeFigureforCombo(str, cd, cboNotchAll)

            cd = "Gyoumu10"
            str = "Code2"
            SetCodeFigureforList(cd, str, lstNotch10)
        End If

        ' Filtering runs only when frmMain.lstNotchOnOff has entries. Each lstNotch10 code is
        ' padded to four digits and split into an on code and an off code. For example, 305
        ' becomes 0305, with on 3 and off 5. The entry is kept only when both numbers appear in
        ' that list.
        If frmMain.lstNotchOnOff.Items.Count > 0 Then
            Dim cd_on As String = ""
            Dim cd_off As String = ""
            Dim cdcode As String = ""
            Dim intWork1 As Short = 0
            Dim intWork2 As Short = 0

            ReDim tblOn(lstNotch10.Items.Count)
            For p = 0 To lstNotch10.Items.Count - 1
                tblOn(p) = 0
            Next
            For p = 0 To lstNotch10.Items.Count - 1
                cdcode = lstNotch10.Items(p)
                cdcode = Format(CLngSafty(cdcode), "0000")
                cd_on = cdcode.Substring(0, 2)
                cd_off = cdcode.Substring(2, 2)

                intWork1 = 0
                intWork2 = 0
                For q = 0 To frmMain.lstNotchOnOff.Items.Count - 1
                    If CIntSafty(cd_on) = CIntSafty(frmMain.lstNotchOnOff.Items(q).ToString) Then
                        intWork1 = 1
                        Exit For
                    End If
                Next
                For q = 0 To frmMain.lstNotchOnOff.Items.Count - 1
                    If CIntSafty(cd_off) = CIntSafty(frmMain.lstNotchOnOff.Items(q).ToString) Then
                        intWork2 = 1
                        Exit For
                    End If
                Next

                If intWork1 = 1 And intWork2 = 1 Then
                    tblOn(p) = 1
                End If
            Next
            ' Walks backwards so that each RemoveAt leaves the lower indexes valid. It removes the
            ' same index from cboNotch and lstNotch10 so the two stay aligned; cboNotchAll keeps
            ' the full list.
            For q = cboNotch.Items.Count - 1 To 0 Step -1
                If tblOn(q) = 0 Then
                    cboNotch.Items.RemoveAt(q)
                    lstNotch10.Items.RemoveAt(q)
                End If
            Next

        End If
    End Sub
End Module
