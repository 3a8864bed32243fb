' This form lets the user edit an electricity rate, a consumption tax rate and a tax display flag,
' all kept in table tblCost of RunCostDB.mdb in the user folder. Load marks the form with the Tag
' "Initialize". The first Activated event after that makes sure the database exists, then fills
' the fields from the stored row or from defaults. OK validates the input, writes it to the table
' and copies it into gIni before WriteSettings. The key handlers filter typed characters and move
' focus from field to field.
Imports System.Windows.Forms

Public Class frmCostSet

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim strDB As String

        Dim cn As New OleDb.OleDbConnection
        Dim strCn As String

        Dim cm As New OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim YN As Boolean = False
        Dim strTable As String

        Dim intTax As Short = 0

        Dim rtn As Boolean
        Dim RunCost As Single = 0
        Dim Tax As Single = 0
        Dim TaxDispFlg As Short = 0

        ' TryParse leaves RunCost at 0 when the text is not a number, so non-numeric input fails
        ' the same check as zero or a negative value.
        Single.TryParse(txtRunCost.Text, RunCost)
        If RunCost <= 0 Then
            MsgBox("電気代の設定が「0」です。", MsgBoxStyle.Exclamation, "電気代")
            txtRunCost.Focus()
            Exit Sub
        End If

        Single.TryParse(txtTax.Text, Tax)
        ' The accepted tax range is above 0 up to 100 inclusive. For example, 100 passes and 100.5
        ' is rejected.
        If Tax > 100 Then
            MsgBox("消費税率が 100％ 以上の設定になっています。", MsgBoxStyle.Exclamation, "消費税率")
            txtTax.Focus()
            Exit Sub
        End If
        If Tax <= 0 Then
            MsgBox("消費税率の設定が「0」です。", MsgBoxStyle.Exclamation, "消費税率")
            txtTax.Focus()
            Exit Sub
        End If

        ' Only optDisp_0 maps to flag 0. Any other state maps to 1.
        If optDisp_0.Checked = True Then
            TaxDispFlg = 0
        Else
            TaxDispFlg = 1
        End If

        strDB = "RunCostDB.mdb"
        strCn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\" & strDB

        With cn
            .ConnectionString = strCn
            .Open()
        End With

        With cm
            .Connection = cn

            strTable = "tblCost"
            .CommandText = "select * from " & strTable

            ' The reader is only used to test for rows. It must be closed before the same
            ' connection runs the next command.
            rs = .ExecuteReader()
            YN = rs.HasRows
            rs.Close()

            ' Inserting a row into an empty table gives the following Update a row to change. That
            ' Update has no WHERE clause, so it writes every row in tblCost.
            If YN = False Then
                .CommandText = "INSERT INTO " & strTable & " (TaxDispFlg) VALUES (?)"
                .Parameters.AddWithValue("@TaxDispFlg", TaxDispFlg)
                .ExecuteNonQuery()
                ' The markers are positional, so the old TaxDispFlg parameter must be cleared or
                ' it would bind to RunCost's marker.
                .Parameters.Clear()
            End If

            .CommandText = "Update " & strTable & " Set RunCost=? , ConsTax=? , TaxDispFlg=?"
            .Parameters.AddWithValue("@RunCost", RunCost)
            .Parameters.AddWithValue("@ConsTax", Tax)
            .Parameters.AddWithValue("@TaxDispFlg", TaxDispFlg)
            .ExecuteNonQuery()
        End With

        cn.Close()

        gIni.sngRunCost = RunCost
        gIni.intTax = Tax
        gIni.intTaxDispFlg = TaxDispFlg
        ' The table and gIni are both updated before the dialog closes with OK.
        gIni.WriteSettings()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmCostSet_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated

        ' Tag acts as a one-shot flag. Load sets it and this block clears it at the end, so later
        ' activations, such as switching back to the window, do not overwrite the user's edits.
        If Me.Tag = "Initialize" Then

            Dim strDB As String

            Dim cn As New OleDb.OleDbConnection
            Dim strCn As String

            Dim cm As New OleDb.OleDbCommand
            Dim rs As OleDb.OleDbDataReader
            Dim YN As Boolean = False
            Dim strTable As String

            Dim intTax As Short = 0

            Dim FilePath As String = ""
            Dim filePath2 As String = ""
            Dim flg As Short = 0
            Dim flg2 As Short = 0

            If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
                My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
            End If

            strDB = "RunCostDB.mdb"

            ' The master copy is used only when no user copy exists, so existing user data is
            ' kept.
            If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strDB) = False Then
                My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strDB, gIni.strUserFolder & "\" & strDB, True)
            End If

            strDB = gIni.strUserFolder & "\" & strDB

            strCn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RunCostDB.mdb"

            With cn
                .ConnectionString = strCn
                .Open()
            End With

            With cm
                .Connection = cn

                strTable = "tblCost"
                .CommandText = "select * from " & strTable

                rs = .ExecuteReader()

                ' An empty table shows the defaults 31 and 10, with the second display option
                ' selected.
                If rs.HasRows = False Then
                    txtRunCost.Text = "31"
                    txtTax.Text = "10"
                    optDisp_1.Checked = True
                Else
                    ' Only the first row is read, because the loop exits after one pass.
                    Do Until rs.Read = False

                        txtRunCost.Text = rs.Item("RunCost").ToString
                        txtTax.Text = rs.Item("ConsTax").ToString

                        ' A stored flag other than 0 or 1 leaves the option buttons in their
                        ' designer state.
                        If CIntSafty(rs.Item("TaxDispFlg").ToString()) = 0 Then
                            optDisp_0.Checked = True
                        End If
                        If CIntSafty(rs.Item("TaxDispFlg").ToString()) = 1 Then
                            optDisp_1.Checked = True
                        End If
                        Exit Do
                    Loop

                End If

                rs.Close()

            End With

            cn.Close()

            Me.Tag = ""

        End If

    End Sub

    Private Sub frmCostSetDialog1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Me.Tag = "Initialize"

        '   各コントロールの初期化
        InitiailizeControl()

    End Sub

    Private Sub InitiailizeControl()

        '   各コントロールの初期化

        With Cancel_Button
            ' With DialogResult set to None, the Cancel button does not close the form by itself.
            ' Its click handler sets Cancel and closes the form.
            .DialogResult = Windows.Forms.DialogResult.None
        End With

    End Sub


    Private Sub txtRunCost_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRunCost.KeyDown

        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                txtTax.Focus()
        End Select

    End Sub

    Private Sub txtRunCost_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtRunCost.KeyPress

        ' This blocks space through ',' as well as '/' and anything above '9'. That leaves '-',
        ' '.', digits and control keys below space, such as Backspace. For example, 'a' is
        ' rejected because it is above '9'.
        If (e.KeyChar >= CChar(" ") And e.KeyChar < CChar("-")) Or e.KeyChar > CChar("9") Or e.KeyChar = CChar("/") Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtTax_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTax.KeyDown

        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                ' When the option buttons cannot take focus, for example when they are disabled,
                ' focus goes to OK. Otherwise it goes to the checked option.
                If Not optDisp_0.CanFocus Then
                    OK_Button.Focus()
                ElseIf optDisp_0.Checked = True Then
                    optDisp_0.Focus()
                Else
                    optDisp_1.Focus()
                End If
            Case Keys.Up
                txtRunCost.Focus()
        End Select

    End Sub

    Private Sub txtTax_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTax.KeyPress

        If (e.KeyChar >= CChar(" ") And e.KeyChar < CChar("-")) Or e.KeyChar > CChar("9") Or e.KeyChar = CChar("/") Then
            e.Handled = True
        End If

        ' The tax field also rejects '.', so it accepts only whole numbers, '-' and control keys.
        If e.KeyChar = CChar(".") Then e.Handled = True

    End Sub

    ''' <summary>
    ''' This handler is shared by both option buttons, so Enter or Down from either one goes to OK.
    ''' </summary>
    Private Sub optDisp_0_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles optDisp_0.KeyDown, optDisp_1.KeyDown

        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                OK_Button.Focus()
        End Select

    End Sub
End Class
