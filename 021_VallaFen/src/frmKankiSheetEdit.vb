''' <summary>
''' A dialog for editing the ten text lines of the pattern currently selected on frmKankiSheet. Load
''' sets a marker in Tag and binds the ten designer boxes into the txtBikou array. The first
''' Activated after that copies the pattern's block of ten boxes from frmKankiSheet into the array.
''' OK writes the block back. cmdInit refills the lines from a master file, and the shared KeyDown
''' handler moves focus between rows.
''' </summary>
Public Class frmKankiSheetEdit

    '変数定義
    Dim txtBikou(9) As TextBox  'フレームコントロールの配列定義

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '仮登録
        Dim i As Short = 0
        For i = 0 To 9
            ' Each pattern owns ten consecutive boxes on frmKankiSheet; for example, with
            ' mintPtnNo = 3, i = 0 maps to index 20 and i = 9 to index 29.
            frmKankiSheet.txtBikou(i + (frmKankiSheet.mintPtnNo - 1) * 10).Text = txtBikou(i).Text
        Next
        '復帰値の設定
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' DialogResult is set before Close so the caller's ShowDialog returns OK.
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        '取り消し時処理
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub InitilizeControls()
        'フレームコントロール初期化処理
        Dim i As Short = 0

        fraPtn_0.Visible = True

        ' Binding the designer boxes to the array lets every later loop and handler address rows
        ' by index, so this must run before Activated or KeyDown use txtBikou.
        txtBikou(0) = txtBikou_0
        txtBikou(1) = txtBikou_1
        txtBikou(2) = txtBikou_2
        txtBikou(3) = txtBikou_3
        txtBikou(4) = txtBikou_4
        txtBikou(5) = txtBikou_5
        txtBikou(6) = txtBikou_6
        txtBikou(7) = txtBikou_7
        txtBikou(8) = txtBikou_8
        txtBikou(9) = txtBikou_9

        '初期化処理
        For i = 0 To 9
            With txtBikou(i)
                .Text = ""
                .Left = 3
                If i = 0 Then
                    .Top = 24
                Else
                    ' Each box is stacked directly under the previous one; if heights are 20, the
                    ' tops run 24, 44, 64 and so on.
                    .Top = (txtBikou(i - 1).Top + txtBikou(i - 1).Height)
                End If
                .ImeMode = Windows.Forms.ImeMode.[On]
            End With
        Next

    End Sub

    Private Sub frmKankiSheetEdit_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        '表示処理
        Dim i As Short = 0
        ' Activated fires every time the dialog regains focus, so the Tag marker limits the copy
        ' to the first activation after Load; without it, switching windows would discard unsaved
        ' edits.
        If Me.Tag = "Prease Initialize" Then
            lblPtn.Text = frmKankiSheet.cboPtn.Text
            For i = 0 To 9
                txtBikou(i).Text = frmKankiSheet.txtBikou(i + (frmKankiSheet.mintPtnNo - 1) * 10).Text
            Next
            fraPtn_0.Text = frmKankiSheet.cboPtn.Text
            txtBikou(0).Focus()
            Me.Tag = ""
        End If
    End Sub


    Private Sub frmKankiSheetEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Tag = "Prease Initialize"

        InitilizeControls()
    End Sub

    Private Sub cmdInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInit.Click
        '初期値に戻す

        Dim intFileNo As Short = 0
        Dim strPath As String = ""
        Dim index As Short = 0
        Dim index2 As Short = 0
        Dim strInpText As String = ""
        Dim strWork As String = ""

        strPath = gIni.strMstaFolder & "\MstKanki_E.DAT"

        intFileNo = FreeFile()
        ' The file is opened read-only with a read/write share lock, so no other opener can use it
        ' while these lines are read.
        FileOpen(intFileNo, strPath, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)

        ' At most 35 lines are read, and once EOF is reached the remaining passes do nothing.
        For index = 0 To 34
            If Not EOF(intFileNo) Then

                strInpText = LineInput(intFileNo)
                ' Each line holds the pattern number in columns 1-2, a 1-based row number in 3-4
                ' and the text from column 5; for example "0203abc" gives pattern 2, row 3, so
                ' txtBikou(2) is set to "abc".
                strWork = Mid(strInpText, 1, 2)
                Dim sPtnNo As Short = CIntSafty(strWork)
                strWork = Mid(strInpText, 3, 2)
                Dim sGyouNo As Short = CIntSafty(strWork)
                strWork = Mid(strInpText, 5, Len(strInpText))

                ' Lines for other patterns are skipped, and rows absent from the file keep their
                ' current text.
                If frmKankiSheet.mintPtnNo = sPtnNo Then
                    txtBikou(sGyouNo - 1).Text = strWork
                    txtBikou(sGyouNo - 1).ImeMode = Windows.Forms.ImeMode.[On]
                End If
            End If
        Next
        FileClose(intFileNo)
    End Sub

    Private Sub txtBikou_0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBikou_0.KeyDown, txtBikou_1.KeyDown, txtBikou_2.KeyDown, txtBikou_3.KeyDown, txtBikou_4.KeyDown, txtBikou_5.KeyDown, txtBikou_6.KeyDown, txtBikou_7.KeyDown, txtBikou_8.KeyDown, txtBikou_9.KeyDown

        Dim KeyCode As Short = e.KeyCode
        Dim KeyData As Short = e.KeyData \ &H10000
        Dim ActiveGyou As Short = 0

        Dim strName As String

        Dim strErMSG As String

        ' The row is identified from the sender's control name, so the handler depends on the
        ' designer names matching these cases.
        strName = sender.name

        On Error GoTo txtBikou_KeyDown_Err

        Select Case strName

            Case "txtBikou_0"
                ActiveGyou = 0
            Case "txtBikou_1"
                ActiveGyou = 1
            Case "txtBikou_2"
                ActiveGyou = 2
            Case "txtBikou_3"
                ActiveGyou = 3
            Case "txtBikou_4"
                ActiveGyou = 4
            Case "txtBikou_5"
                ActiveGyou = 5
            Case "txtBikou_6"
                ActiveGyou = 6
            Case "txtBikou_7"
                ActiveGyou = 7
            Case "txtBikou_8"
                ActiveGyou = 8
            Case "txtBikou_9"
                ActiveGyou = 9
        End Select

        Select Case KeyCode

            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Enter

                ' Down or Enter on the last row moves to OK, and Up on the first row moves to
                ' Cancel, so focus leaves the grid at both ends.
                If ActiveGyou = txtBikou.GetUpperBound(0) Then
                    OK_Button.Focus()
                Else
                    txtBikou(ActiveGyou + 1).Focus()
                End If

            Case System.Windows.Forms.Keys.Up

                If ActiveGyou = txtBikou.GetLowerBound(0) Then
                    Cancel_Button.Focus()
                Else
                    txtBikou(ActiveGyou - 1).Focus()
                End If

        End Select
        On Error GoTo 0
        Exit Sub

' Any runtime error in the handler is reported in a message box with its number and text instead
' of propagating.
txtBikou_KeyDown_Err:
        strErMSG = "txtBikou_KeyDown ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strErMSG, vbExclamation, My.Application.Info.Title)
        On Error GoTo 0

    End Sub
End Class
