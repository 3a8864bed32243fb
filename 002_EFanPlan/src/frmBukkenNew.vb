' Creates a new project number, either typed in or picked from export files found in the import
' folder, and checks that no project with that number already holds data. cmdNots_Click fills the
' grid from the file names, moving through the grid shows two fields of the chosen file in labels,
' and cmdOK_Click validates the number and returns it with the file path and encoding flag. The
' "Initialize" tag set at load lets the first activation build the layout and grid once, and keeps
' the row-change handler from reading files during that setup.
Imports C1.Win.C1FlexGrid
Friend Class frmBukkenNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Results read by the caller after the dialog closes with OK; cmdItiran_Click sets only
    ''' strKanriNo.
    ''' </summary>
    Public strKanriNo As String
    Public strFileName As String
    ''' <summary>
    ''' 1 when the chosen grid row came from a "kenki2_" file, meaning it is read as UTF-8;
    ''' otherwise 0.
    ''' </summary>
    Public intUTF8 As Int16

    ''' <summary>
    ''' Grid column indexes; cmdNots_Click writes the same columns with literals 0 to 3.
    ''' </summary>
    Private Enum ItiranCol
        KanriNo = 0
        Syubetu = 1
        FileName = 2
        FileFlg = 3
    End Enum
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cmdData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdData.Click
        Dim strWorkData As String
        ' ErrMsg decides whether the handler resumes at the next line or leaves the sub.
        On Error GoTo ERR_cmdData_Click

        strWorkData = gIni.strDataFolder

        Dim selDlg As New FolderBrowserDialog()

        selDlg.SelectedPath = gIni.strDataFolder
        selDlg.ShowNewFolderButton = False         '新しいフォルダーを作成するボタンを表示しない

        '説明文を設定するとFolderBrowserDialogの外観が多少かわいくなる
        '（ただし、SHBrowseForFolderのドキュメントによれば、
        '　ルート直下のフォルダを選択できない）
        selDlg.Description = "物件データ保存先フォルダを選択して下さい。"

        If selDlg.ShowDialog() = DialogResult.OK Then
            'OKボタンがクリックされたとき、選択されたフォルダを表示するようにする
            gIni.strDataFolder = selDlg.SelectedPath
        End If

        ' The label is rewritten only when the dialog actually changed the folder; a cancel leaves
        ' both unchanged.
        If strWorkData <> gIni.strDataFolder Then
            Me.lblDataFolder.Text = "件名ﾃﾞｰﾀ保存先：" & gIni.strDataFolder
        End If
        Me.txtKanriNo.Focus()
        Exit Sub

ERR_cmdData_Click:

        If ErrMsg(Err.Number, "cmdData_Click") Then
            Resume Next
        End If

    End Sub

    Private Sub cmdNots_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNots.Click
        Dim strFileName As String
        Dim strLowName As String
        Dim strUpName As String
        Dim i As Short
        Dim intNotsLines As Short

        ' Drops every data row and keeps only the header, so each search starts from an empty
        ' list.
        flexNotes.Rows.Count = 1
        intNotsLines = flexNotes.Rows.Count - 1

        lblNots_0.Text = ""
        lblNots_1.Text = ""

        If Trim(txtKanriNo.Text) = "" Then
            MsgBox("管理Noが入力されていません。", _
                   MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Me.txtKanriNo.Focus()
            Exit Sub
        End If
        If Trim(gMesc.strEcoIn) = "" Then
            MsgBox("Notes物件情報読込先が設定されていません。" & vbCrLf & _
                   "補助機能－環境設定で「Notes物件情報読込先」を設定して下さい。", _
                   MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Exit Sub
        End If
        ' A missing import folder is created, so the Dir$ scan below finds nothing rather than
        ' failing.
        With My.Computer.FileSystem
            If Not .DirectoryExists(gMesc.strEcoIn) Then
                .CreateDirectory(gMesc.strEcoIn)
            End If
        End With
        i = 0

        strFileName = Dir$(gMesc.strEcoIn & "\*", FileAttribute.Normal)
        Do While strFileName <> ""
            strLowName = strFileName.ToLower
            strUpName = strFileName.ToUpper

            ' The length guard keeps the search start index inside the string. The first 10 bytes
            ' of the typed number must appear at character 6 or later, so for example "ab12"
            ' matches "kenki_ab12.csv".
            If strLowName.Length >= 6 AndAlso strLowName.IndexOf(Trim(AnsiLeftB(txtKanriNo.Text, 10)).ToLower, 6) > 0 Then
                If AnsiLeftB(strLowName, 7) = "kenki2_" Then
                    'Salesforce
                    flexNotes.Rows.Count = flexNotes.Rows.Count + 1
                    intNotsLines = flexNotes.Rows.Count - 1

                    ' Drops the 7-character prefix and the last 4 characters: "KENKI2_AB12.CSV"
                    ' (length 15) gives Substring(7, 4) = "AB12".
                    flexNotes(intNotsLines, 0) = strUpName.Substring(7, strUpName.Length - 11)
                    flexNotes(intNotsLines, 1) = "Salesforce"
                    flexNotes(intNotsLines, 2) = strFileName
                    flexNotes(intNotsLines, 3) = 1

                ElseIf AnsiLeftB(strLowName, 6) = "kenki_" Then
                    flexNotes.Rows.Count = flexNotes.Rows.Count + 1
                    intNotsLines = flexNotes.Rows.Count - 1

                    ' Same as above with the 6-character prefix: "KENKI_AB12.CSV" (length 14)
                    ' gives Substring(6, 4) = "AB12".
                    flexNotes(intNotsLines, 0) = strUpName.Substring(6, strUpName.Length - 10)
                    flexNotes(intNotsLines, 1) = "Notes"
                    flexNotes(intNotsLines, 2) = strFileName
                    flexNotes(intNotsLines, 3) = 0
                End If

            End If

            strFileName = Dir()
        Loop

        ' Only the header row left means no file matched, so OK stays disabled until a successful
        ' search.
        If flexNotes.Rows.Count = 1 Then
            lblNotsMes.ForeColor = System.Drawing.Color.Red
            lblNotsMes.Text = "読込に失敗しました。"
            Me.cmdOK.Enabled = False
        Else
            lblNotsMes.ForeColor = System.Drawing.Color.Blue
            lblNotsMes.Text = "情報は無事読みこめました。"
            ' Going to row 0 and then to 1 makes the row change even if row 1 was already current,
            ' so RowColChange fires and fills the preview labels for the first match.
            flexNotes.Row = 0
            flexNotes.Row = 1
            Me.cmdOK.Enabled = True
            flexNotes.Focus()
        End If

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim strWorkKanri As String
        Dim strWorkPath As String

        ' In this mode the selected grid row supplies the number. A typed value longer than the
        ' grid value is kept, so "AB12X" typed stays as it is when row 1 holds "AB12".
        If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
            strWorkKanri = Me.txtKanriNo.Text

            If Me.flexNotes.Row > 0 Then
                txtKanriNo.Text = CStr(Me.flexNotes.Item(flexNotes.Row, ItiranCol.KanriNo))
            End If
            If Len(strWorkKanri) > Len(txtKanriNo.Text) Then
                txtKanriNo.Text = strWorkKanri
            End If
        End If

        If Len(Trim(txtKanriNo.Text)) = 0 Then
            MsgBox("必須項目です。", MsgBoxStyle.Exclamation, _
                         My.Application.Info.Title)
            txtKanriNo.Focus()
            Exit Sub
        End If
        If chkKanriNo(txtKanriNo.Text) = False Then
            strWorkKanri = "新管理No「 " & Trim(Me.txtKanriNo.Text) & " 」に使用できない文字が含まれています。" & vbCrLf & _
                "　　（「\」「/」「:」「.」「;」「*」「?」「""」「<」「>」「|」は使用できません）"
            MsgBox(strWorkKanri, MsgBoxStyle.Information, My.Application.Info.Title)
            txtKanriNo.Focus()
            Exit Sub
        End If
        ' An existing folder with an EFanPlan.mdb is checked. If tblBukken has no rows, the
        ' leftover database is deleted and the number may be reused. If it has rows, the number is
        ' refused.
        If Dir$(gIni.strDataFolder & "\" & Trim(txtKanriNo.Text), FileAttribute.Directory) <> "" Then
            strWorkPath = gIni.strDataFolder & "\" & Trim(txtKanriNo.Text) & "\EFanPlan.mdb"

            If Dir$(strWorkPath) <> "" Then
                Call OpenKenDB(Trim(txtKanriNo.Text), gIni.strDataFolder)
                gcmd.CommandText = "select * from tblBukken"
                gdbRD = gcmd.ExecuteReader
                If Not gdbRD.HasRows Then
                    gdbRD.Close()
                    gcmd.Dispose()
                    gcnDatabase.Close()

                    ' When the database just closed is the one held in gstrTargetKenDataSource,
                    ' the folder's last-write time is set back to gdtKenFolderUpdate. Errors there
                    ' are ignored.
                    If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                        On Error Resume Next
                        System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                        On Error GoTo 0
                    End If

                    On Error Resume Next
                    ' Failure to delete is ignored; the dialog still goes on.
                    Kill(strWorkPath)
                    On Error GoTo 0
                Else
                    gdbRD.Close()
                    gcmd.Dispose()
                    gcnDatabase.Close()

                    If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                        On Error Resume Next
                        System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                        On Error GoTo 0
                    End If

                    MsgBox("[" & Trim(txtKanriNo.Text) & "] は 既に存在します。", MsgBoxStyle.Exclamation, Me.Text)
                    txtKanriNo.Focus()
                    Exit Sub
                End If
            End If

        End If

        ' The limit is counted in ANSI bytes, not characters, so full-width characters use it up
        ' faster.
        If AnsiLenB(txtKanriNo.Text) > 20 Then
            MsgBox("管理Noが長すぎます。", MsgBoxStyle.Exclamation, Me.Text)
            txtKanriNo.Focus()
            Exit Sub
        End If

        strKanriNo = Trim(txtKanriNo.Text)
        strFileName = Trim(txtFileName.Text)
        If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
            ' The flag comes from the hidden column of the current row. Outside this mode no file
            ' is involved, so it is 0.
            Me.intUTF8 = CIntSafty(Me.flexNotes.Item(flexNotes.Row, ItiranCol.FileFlg))
        Else
            Me.intUTF8 = 0
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub frmBukkenNew_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Runs once: Load sets the tag, and clearing it at the end stops later activations from
        ' resetting the form.
        If Me.Tag = "Initialize" Then
            Me.cmdItiran.Visible = False
            If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
                lblNotsMes.Text = ""
                cmdOK.Enabled = False
            Else
                ' Outside the import mode the import panel and its buttons are hidden, and the
                ' form shrinks to the number box plus buttons.
                fraNots.Visible = False
                cmdNots.Visible = False
                cmdData.Visible = False
                Me.Width = 307
                Me.Height = 118

                cmdOK.Top = 56
                cmdOK.Left = 120
                cmdCancel.Top = 56
                cmdCancel.Left = 213

                lblStatic_0.Top = 21
                txtKanriNo.Top = 20
                cmdOK.Enabled = True

                cmdItiran.Top = 56
                cmdItiran.Left = lblStatic_0.Left
            End If
            With flexNotes
                .Rows.Count = 1
                .Cols.Count = 4
                .Rows.Fixed = 1
                .Cols.Fixed = 0
                flexNotes.Item(0, ItiranCol.KanriNo) = "　管理No"
                flexNotes.Item(0, ItiranCol.Syubetu) = "　種別"
                flexNotes.Item(0, ItiranCol.FileName) = "ﾌｧｲﾙ名"
                flexNotes.Item(0, ItiranCol.FileFlg) = "Flg"

                .SelectionMode = SelectionModeEnum.RowRange
                .FocusRect = FocusRectEnum.None
                .AllowResizing = AllowResizingEnum.Columns
                .AllowSorting = AllowSortingEnum.SingleColumn

                .Cols(ItiranCol.KanriNo).WidthDisplay = 100
                .Cols(ItiranCol.Syubetu).WidthDisplay = 70
                ' File name and flag columns get zero width: hidden from the user but still read
                ' by RowColChange and cmdOK_Click.
                .Cols(ItiranCol.FileName).WidthDisplay = 0
                .Cols(ItiranCol.FileFlg).WidthDisplay = 0
            End With

            txtKanriNo.Text = ""
            lblDataFolder.Text = "件名ﾃﾞｰﾀ保存先：" & gIni.strDataFolder
            Me.Tag = ""
        End If

    End Sub

    '// Title : フォームロード時に初期設定

    Private Sub frmBukkenNew_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Tag = "Initialize"
    End Sub

    Private Sub txtKanriNo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtKanriNo.Enter
        Call SelectText(Me.txtKanriNo)
    End Sub

    Private Sub txtKanriNo_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtKanriNo.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        Select Case KeyCode
            ' Enter runs the file search in import mode and confirms the dialog otherwise.
            Case 13
                If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
                    Call Me.cmdNots_Click(cmdNots, New System.EventArgs())
                Else
                    Call Me.cmdOK_Click(cmdOK, New System.EventArgs())
                End If
        End Select
    End Sub

    Private Sub _lblStatic_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStatic_2.Click

    End Sub
    Private Sub cmdItiran_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdItiran.Click
        Dim intAns As Integer

        ' strKanriNo is copied before the list form is disposed. A cancel there returns focus here
        ' instead of closing this dialog.
        frmBukken.strMode = "修正"
        intAns = frmBukken.ShowDialog(Me)
        strKanriNo = frmBukken.strKanriNo
        frmBukken.Dispose()
        If intAns = Windows.Forms.DialogResult.Cancel Then
            Me.txtKanriNo.Focus()
            Exit Sub
        End If
        L_W.JobNo = 2
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub flexNotes_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexNotes.RowColChange
        Dim intRow As Short
        Dim recFanFile As Short

        Dim strLine As String
        Dim strAll As String
        Dim strField As String

        Dim objStream As Object
        Dim loopcount As Int16
        Dim strPath As String

        Dim BasePath As String

        ' Skips while the grid is being built on first activation, when rows change but hold no
        ' file data yet.
        If Me.Tag = "Initialize" Then Exit Sub

        intRow = 0

        If flexNotes.Row < 1 Then Exit Sub
        intRow = CShort(flexNotes.Row)

        '件名がないと参照して何度もこけるので
        If Trim(Trim(CStr(flexNotes.Item(intRow, ItiranCol.FileName)))) = "" Then Exit Sub

        BasePath = gMesc.strEcoIn & "\" & (Trim(CStr(flexNotes.Item(intRow, ItiranCol.FileName))))

        ' The flag chosen from the file-name prefix picks the reader: 0 reads the file with the
        ' system's default text encoding, 1 reads it as UTF-8 through an ADODB.Stream.
        Select Case CShort(flexNotes.Item(intRow, ItiranCol.FileFlg))
            Case 0
                recFanFile = CShort(FreeFile())

                FileOpen(recFanFile, BasePath,
            OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite)

                strLine = ""
                strAll = ""
                ' Lines are joined with nothing between them, so comma counting runs across line
                ' ends as if the file were one line.
                Do Until EOF(recFanFile)

                    strLine = LineInput(recFanFile)
                    strAll = strAll & strLine
                Loop

                FileClose(recFanFile)

                ' The loop asks GetField for comma positions 1, 2, 3 and so on, and uses only
                ' position 2 and position 29. Position 29 ends the loop, so each pass makes 29
                ' calls.
                loopcount = 1
                While (True)

                    strField = GetField(strAll, loopcount, ",")

                    Select Case loopcount

                        Case 29

                            ' Takes piece 2 of the field split on the double-quote character, so a
                            ' quoted value such as "ABC" gives ABC.
                            strField = GetField(strField, 2, ChrW(&H22))
                            lblNots_0.Text = strField
                            Exit While

                        Case 2

                            strField = GetField(strField, 2, ChrW(&H22))
                            lblNots_1.Text = strField

                    End Select

                    loopcount = loopcount + 1

                End While

            Case 1
                strPath = ""
                strLine = ""
                strAll = ""

                objStream = CreateObject("ADODB.Stream")
                'テキストで読み込む
                objStream.Charset = "UTF-8"
                objStream.Open
                objStream.LoadFromFile(BasePath)
                Do Until objStream.EOS
                    ' ReadText(-1) asks the stream for all remaining text at once, so the loop
                    ' normally runs a single time.
                    strLine = objStream.ReadText(-1)
                    strAll = strAll & strLine
                Loop
                objStream.Close
                objStream = Nothing

                loopcount = 1
                While (True)

                    strField = GetField(strAll, loopcount, ",")

                    Select Case loopcount

                        Case 29

                            strField = GetField(strField, 2, ChrW(&H22))
                            lblNots_0.Text = strField
                            Exit While

                        Case 2

                            strField = GetField(strField, 2, ChrW(&H22))
                            lblNots_1.Text = strField

                    End Select

                    loopcount = loopcount + 1

                End While


        End Select
        ' The full path shown here is what cmdOK_Click returns in strFileName.
        txtFileName.Text = BasePath

    End Sub

End Class
