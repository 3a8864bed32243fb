' This dialog shows and edits the rounding settings (method and decimal place) for four
' calculation items stored in tblMath_Method of the per-user MethodDB.mdb. Load marks the form
' with Tag "Initialize", and the first Activated then copies the master database if needed and
' fills the grid. cmdRev, or a double click, opens frmAreaMathRev for the selected row and writes
' the result only into the "new" columns. OK writes those columns back to the table by row number.
' Cancel compares the original and new hidden columns and asks for confirmation if any row
' differs.
Imports C1.Win.C1FlexGrid

Partial Public Class frmAreaMath
    ''' <summary>
    ''' Each value is a grid column index, so the order must match the seven columns set up in
    ''' InitiailizeControl. The last four columns are hidden and hold the raw numbers behind the two
    ''' display columns.
    ''' </summary>
    Private Enum MathList
        SyoriKbn
        OrgSet
        NewSet
        Org_Method
        Org_Position
        New_Method
        New_Position
    End Enum

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim objDBCon As New OleDb.OleDbConnection
        Dim strDBCon As String
        Dim objDBCmd As New OleDb.OleDbCommand
        Dim bolExist As Boolean = False
        Dim strDBName As String
        Dim strTableName As String
        Dim sint_id As Short = 0
        Dim strName As String = ""
        Dim strMeth As String = ""
        Dim sintMeth As Short = 0
        Dim sintid As Short = 0

        strDBName = "MethodDB.mdb"

        strDBCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + gIni.strUserFolder & "\" & strDBName
        With objDBCon
            .ConnectionString = strDBCon
            .Open()
        End With

        With objDBCmd
            .Connection = objDBCon
        End With

        strTableName = "tblMath_Method"
        ' The grid row number is used as the record ID (row 2 updates ID=2). This holds because
        ' Activated places each record on the row equal to its ID.
        For sintid = 1 To flexMathList.Rows.Count - 1
            ' Every row is written, changed or not, using the numeric values from the hidden New_
            ' columns.
            objDBCmd.CommandText = "Update " + strTableName + " Set " _
                    + "Method=" + CStr(CIntSafty(flexMathList(sintid, MathList.New_Method))) + " , " _
                    + "PositionS=" + CStr(CIntSafty(flexMathList(sintid, MathList.New_Position))) _
                    + " WHERE ID=" + CStr(sintid)
            objDBCmd.ExecuteNonQuery()
        Next

        objDBCon.Close()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Dim sintchg As Short = 0, sintRow As Short

        For sintRow = 1 To flexMathList.Rows.Count - 1
            ' The first row whose method or position differs from its loaded value sets the flag,
            ' and the loop stops.
            If (flexMathList(sintRow, MathList.Org_Method) <> flexMathList(sintRow, MathList.New_Method)) Then
                sintchg = 1
                Exit For
            End If
            If (flexMathList(sintRow, MathList.Org_Position) <> flexMathList(sintRow, MathList.New_Position)) Then
                sintchg = 1
                Exit For
            End If
        Next
        If sintchg = 1 Then
            ' DefaultButton2 makes "No" the default, so pressing Enter keeps the dialog open with
            ' its edits.
            If MsgBox("変更箇所があります。" & vbCrLf _
                      & "登録しないで終了してよろしいですか？", _
                      MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, Me.Text) _
                      = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmAreaMath_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim strDBName As String
        Dim strDBCon As String
        Dim objDBCon As New OleDb.OleDbConnection
        Dim objDBCmd As New OleDb.OleDbCommand
        Dim rdWaterLoss As OleDb.OleDbDataReader
        Dim bolExist As Boolean = False
        Dim strTableName As String
        Dim sint_id As Short = 0
        Dim strName As String = ""
        Dim strMeth As String = ""
        Dim sintMeth As Short = 0

        ' Activated fires each time the form regains focus. The Tag check lets the grid load only
        ' once after Load, and the Tag is cleared at the end.
        If Me.Tag <> "Initialize" Then
            Exit Sub
        End If

        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If


        strDBName = "MethodDB.mdb"

        ' The master copy is copied only when the user folder lacks one, so edits go to the user
        ' copy and an existing user file is never overwritten here.
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strDBName) = False Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strDBName, _
                                            gIni.strUserFolder & "\" & strDBName, True)
        End If

        strDBName = gIni.strUserFolder & "\" & strDBName

        strDBCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + gIni.strUserFolder & "\" & "MethodDB.mdb"
        With objDBCon
            .ConnectionString = strDBCon
            .Open()
        End With

        With objDBCmd
            .Connection = objDBCon
        End With
        strTableName = "tblMath_Method"

        objDBCmd.CommandText = "select * from " + strTableName + " ORDER BY ID"
        rdWaterLoss = objDBCmd.ExecuteReader()
        If rdWaterLoss.HasRows = True Then
            Do While rdWaterLoss.Read()
                ' The ID selects the grid row directly, so IDs must be 1 to 4 to land on the four
                ' data rows that InitiailizeControl creates.
                sint_id = rdWaterLoss.Item("ID")

                Select Case sint_id
                    Case 1
                        strName = "気積"
                    Case 2
                        strName = "必要有効換気量"
                    Case 3
                        strName = "合計床面積"
                    Case 4
                        strName = "平均天井高"
                    Case Else
                        strName = ""
                End Select
                With flexMathList
                    .Item(sint_id, MathList.SyoriKbn) = strName

                    sintMeth = rdWaterLoss.Item("Method")
                    Select Case sintMeth
                        Case 1
                            strMeth = "  「実数」  "
                        Case 2
                            strMeth = "「四捨五入」"
                        Case 3
                            strMeth = " 「切捨て」 "
                        Case 4
                            strMeth = "「切り上げ」"
                        Case Else
                            strMeth = ""
                    End Select
                    ' For example, Method 2 with PositionS 3 gives "「四捨五入」：小数点第「3」位".
                    strMeth += "：小数点第「" & rdWaterLoss.Item("PositionS") & "」位"
                    .Item(sint_id, MathList.OrgSet) = strMeth

                    ' The original and new columns start out equal, so Cancel sees no change until
                    ' cmdRev alters the new columns.
                    .Item(sint_id, MathList.Org_Method) = rdWaterLoss.Item("Method")
                    .Item(sint_id, MathList.Org_Position) = rdWaterLoss.Item("PositionS")

                    .Item(sint_id, MathList.NewSet) = strMeth
                    .Item(sint_id, MathList.New_Method) = rdWaterLoss.Item("Method")
                    .Item(sint_id, MathList.New_Position) = rdWaterLoss.Item("PositionS")
                End With
            Loop
        End If

        rdWaterLoss.Close()
        objDBCon.Close()

        Me.Tag = ""
    End Sub

    Private Sub frmAreaMath_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' ダイアログの初期値を設定する
        Me.Tag = "Initialize"

        InitiailizeControl()
    End Sub

    Private Sub InitiailizeControl()
        ' 一覧グリッド
        With flexMathList
            ' Five rows means one fixed header row plus four setting rows. The two fixed columns
            ' keep the item name and the current setting always visible.
            .Rows.Count = 5
            .Cols.Count = 7
            .Rows.Fixed = 1
            .Cols.Fixed = 2
            .SelectionMode = SelectionModeEnum.Cell
            .Styles.Focus.BackColor = Color.Lavender
            .Styles.Editor.BackColor = Color.Lavender
            .ShowSortPosition = ShowSortPositionEnum.None

            .Cols(MathList.SyoriKbn).Caption = "設定箇所"
            .Cols(MathList.OrgSet).Caption = " 現在の設定"
            .Cols(MathList.NewSet).Caption = " 変更後の設定"
            .Cols(MathList.SyoriKbn).WidthDisplay = 100
            .Cols(MathList.OrgSet).WidthDisplay = 180
            .Cols(MathList.NewSet).WidthDisplay = 180
            .Cols(MathList.Org_Method).WidthDisplay = 0
            .Cols(MathList.Org_Position).WidthDisplay = 0
            .Cols(MathList.New_Method).WidthDisplay = 0
            .Cols(MathList.New_Position).WidthDisplay = 0
            .AllowMerging = AllowMergingEnum.None
            .AllowEditing = False
            .AllowSorting = AllowSortingEnum.None
        End With

        With Cancel_Button
            ' Setting None stops the button from closing the form by itself, so
            ' Cancel_Button_Click can ask for confirmation first and keep the form open on "No".
            .DialogResult = DialogResult.None
        End With
    End Sub

    Private Sub cmdRev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRev.Click
        ' The selected grid row is the setting being edited; it is also the row in the
        ' tblMath_Method ID numbering.
        Dim sintSyoriKbn As Short = CInt(flexMathList.Row)
        Dim strMeth As String = ""
        Dim sintMeth As Short = 0

        frmAreaMathRev.mintSyori = sintSyoriKbn
        frmAreaMathRev.mintOrg_Method = CShort(flexMathList(sintSyoriKbn, MathList.Org_Method))
        frmAreaMathRev.mintOrg_Position = CShort(flexMathList(sintSyoriKbn, MathList.Org_Position))
        ' If the dialog returns anything but OK, the grid is left unchanged.
        If frmAreaMathRev.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            frmAreaMathRev.Dispose()
            GoTo exit_cmdRev
        End If

        ' Only the new columns are updated. The original columns keep the loaded values for
        ' Cancel's comparison, and OK saves the new ones.
        flexMathList(sintSyoriKbn, MathList.New_Method) = frmAreaMathRev.mintNew_Method
        flexMathList(sintSyoriKbn, MathList.New_Position) = frmAreaMathRev.mintNew_Position
        sintMeth = frmAreaMathRev.mintNew_Method
        Select Case sintMeth
            Case 1
                strMeth = "  「実数」  "
            Case 2
                strMeth = "「四捨五入」"
            Case 3
                strMeth = " 「切捨て」 "
            Case 4
                strMeth = "「切り上げ」"
            Case Else
                strMeth = ""
        End Select
        strMeth += "：小数点第「" & frmAreaMathRev.mintNew_Position & "」位"
        ' The display text is rebuilt with the same wording Activated uses, so both columns read
        ' alike.
        flexMathList(sintSyoriKbn, MathList.NewSet) = strMeth

        frmAreaMathRev.Dispose()

exit_cmdRev:

    End Sub

    Private Sub flexMathList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexMathList.DoubleClick
        ' A double click on a row behaves exactly like pressing cmdRev for the current row.
        cmdRev_Click(cmdRev, New System.EventArgs())
    End Sub

End Class
