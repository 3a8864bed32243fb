' Builds a read-only help table for the conversion code in mKankiCalcCode from tblKankiHelp rows,
' selected by record kind. Load places the form next to frmMain and sets Tag to "Initialize".
' Activated builds the grid only while Tag holds that value, then clears it, so later activations
' leave the grid as it is. The title, column count, fixed columns, headers, data rows and remarks
' are read in that order through the shared gcmdMst command and gdbRDMst reader. Each reader is
' closed before the next query.
Option Explicit On

Public Class frmKankiHelp

    ''' <summary>
    ''' Setting the Cancel result lets a caller that used ShowDialog see that the help was
    ''' dismissed.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmKankiHelp_01_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim wdataGrid, wTitleLine, wCols As Short, wRow As Short
        Dim wMsg As String
        Dim wLine As String
        Dim wCnt As Short
        Dim wCode As String

        wdataGrid = 0
        wTitleLine = 0
        wCnt = 0

        If Me.Tag = "Initialize" Then

            flexHelp.Visible = True

            With flexHelp

                ' Keeping only the header row means that data rows appended later start at row 1.
                .Rows.Count = 1
                .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ByRow
                .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                .AllowEditing = False

                .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

            End With

            ' Single quotes are doubled because the code is concatenated inside a quoted SQL
            ' literal in every query below.
            wCode = Replace(mKankiCalcCode, "'", "''")

            gcmdMst.CommandText = "select * from tblKankiHelp WHERE KankiCode='" & wCode & "' AND RecSyu='Title' ORDER BY RecNo"
            gdbRDMst = gcmdMst.ExecuteReader
            ' Exit Do takes only the first matching row, which is the lowest RecNo.
            Do While gdbRDMst.Read = True
                Me.Text = Trim(gdbRDMst.Item("Syu_Name").ToString)
                Exit Do
            Loop
            gdbRDMst.Close()

            gcmdMst.CommandText = "select * from tblKankiHelp WHERE KankiCode='" & wCode & "' AND RecSyu='Cols_Cnt' ORDER BY RecNo"
            gdbRDMst = gcmdMst.ExecuteReader
            Do While gdbRDMst.Read = True
                ' The count comes from the table, but data rows write to columns 0 to 2, so it
                ' must be at least three.
                flexHelp.Cols.Count = CIntSafty(gdbRDMst.Item("Val_Inp").ToString)
                Exit Do
            Loop
            gdbRDMst.Close()

            gcmdMst.CommandText = "select * from tblKankiHelp WHERE KankiCode='" & wCode & "' AND RecSyu='Cols_Fixed' ORDER BY RecNo"
            gdbRDMst = gcmdMst.ExecuteReader
            Do While gdbRDMst.Read = True
                flexHelp.Cols.Fixed = CIntSafty(gdbRDMst.Item("Val_Inp").ToString)
                Exit Do
            Loop
            gdbRDMst.Close()

            wdataGrid = 0
            gcmdMst.CommandText = "select * from tblKankiHelp WHERE KankiCode='" & wCode & "' AND RecSyu='Cols_Title' ORDER BY RecNo"
            gdbRDMst = gcmdMst.ExecuteReader
            Do While gdbRDMst.Read = True
                ' Each title fills the next column of row 0, so wTitleLine ends as the number of
                ' titles.
                flexHelp(wdataGrid, wTitleLine) = Trim(gdbRDMst.Item("Syu_Name").ToString)
                wTitleLine = CShort(wTitleLine + 1)
            Loop
            gdbRDMst.Close()

            wLine = ""
            wCols = 0

            wCols = 0
            wLine = CStr(flexHelp(0, wCols))
            lblDummy.Text = "A"
            ' Column 0 is as wide as one "A" times the byte length of its header; a 4-byte header
            ' gives four times that width.
            flexHelp.Cols(wCols).WidthDisplay = lblDummy.Width * AnsiLenB(wLine)
            wCols = 1
            wLine = CStr(flexHelp(0, wCols))
            lblDummy.Text = wLine
            ' Column 1 takes the label's width after the label holds the header text.
            flexHelp.Cols(wCols).WidthDisplay = lblDummy.Width

            ' This hides the first column that has no title. For example, with 3 columns and 2
            ' titles, wCnt is 1 and column 2 gets width 0.
            wCnt = CShort(flexHelp.Cols.Count - wTitleLine)

            If wCnt > 0 Then
                flexHelp.Cols(wTitleLine).WidthDisplay = 0
            End If

            gcmdMst.CommandText = "select * from tblKankiHelp WHERE KankiCode='" & wCode & "' AND RecSyu='Data' ORDER BY RecNo"
            gdbRDMst = gcmdMst.ExecuteReader
            Do While gdbRDMst.Read = True

                ' Each record adds a row at the end, and wdataGrid becomes that row's index.
                flexHelp.Rows.Count += 1
                wdataGrid = CShort(flexHelp.Rows.Count - 1)

                flexHelp(wdataGrid, 0) = Trim(gdbRDMst.Item("Syu_Name").ToString)
                flexHelp(wdataGrid, 1) = Trim(gdbRDMst.Item("DispKoumoku").ToString)
                ' The value is converted with CSngSafty, so the grid holds a number rather than
                ' text.
                flexHelp(wdataGrid, 2) = CSngSafty(gdbRDMst.Item("Val_Inp").ToString)

            Loop
            gdbRDMst.Close()

            ' Column 0 is resized to the text in row 5, so this code needs at least five data
            ' rows.
            If mKankiCalcCode = "C03" Then
                wCols = 0
                wLine = CStr(flexHelp(5, wCols))
                lblDummy.Text = wLine
                flexHelp.Cols(wCols).WidthDisplay = lblDummy.Width

                ' The grid fits columns 0 and 1 plus 10, and the form adds a further 38 around it.
                flexHelp.Width = flexHelp.Cols(0).WidthDisplay + flexHelp.Cols(1).WidthDisplay + 10
                Me.Width = flexHelp.Width + 28 + 10
            End If

            ' Like C03, this reads row 5, but it keeps the grid and form widths unchanged.
            If mKankiCalcCode = "C04" Then
                wCols = 0
                wLine = CStr(flexHelp(5, wCols))
                lblDummy.Text = wLine
                flexHelp.Cols(wCols).WidthDisplay = lblDummy.Width
            End If

            wMsg = ""
            wRow = 0
            lblBikou.Text = ""
            gcmdMst.CommandText = "select * from tblKankiHelp WHERE KankiCode='" & wCode & "' AND RecSyu='Bikou' ORDER BY RecNo"
            gdbRDMst = gcmdMst.ExecuteReader
            Do While gdbRDMst.Read = True

                ' wRow counts remark lines, and every line after the first is joined with a line
                ' break.
                wRow = CShort(wRow + 1)
                If wRow > 1 Then
                    wMsg = wMsg & vbCrLf
                End If
                wMsg = wMsg & Trim(gdbRDMst.Item("Syu_Name").ToString)

            Loop
            gdbRDMst.Close()

            lblBikou.Text = wMsg
            ' Each remark line gets 12 units of label height.
            lblBikou.Height = wRow * 12
            lblBikou.Width = flexHelp.Width

            ' The design height fits six remark lines: with 4 lines the form shrinks by 24, and
            ' with 8 it grows by 24.
            If wRow < 6 Then
                Me.Height = Me.Height - (6 - wRow) * 12
            End If

            If wRow > 6 Then
                Me.Height = Me.Height + (wRow - 6) * 12
            End If

            ' Selects row 1, the first data row, and focuses the grid for keyboard use.
            flexHelp.Row = 1
            flexHelp.Focus()

            Me.Tag = ""
        End If

    End Sub

    Private Sub frmKankiHelp_01_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Tag = "Initialize"

        ' All four codes place the form 10 below frmMain's top and 20 left of its left edge; any
        ' other code keeps the default position.
        Select Case mKankiCalcCode
            Case "C01"

                Me.Top = frmMain.Top + 10
                Me.Left = frmMain.Left - 20

            Case "C02"

                Me.Top = frmMain.Top + 10
                Me.Left = frmMain.Left - 20

            Case "C03"

                Me.Top = frmMain.Top + 10
                Me.Left = frmMain.Left - 20

            Case "C04"

                Me.Top = frmMain.Top + 10
                Me.Left = frmMain.Left - 20

        End Select
    End Sub
End Class
