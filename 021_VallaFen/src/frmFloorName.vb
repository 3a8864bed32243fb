' Lets the user rename the nine system (floor) names stored in tblFloorName of FloorNameDB.mdb in
' the user folder, using a grid with the current name, the new name, a base floor number and an
' editable name part. Load marks the form with Tag "Initialize" and builds the grid. The first
' Activated event copies the database from the master folder if it is missing, fills the grid and
' clears the Tag. Edits to column 4 and changes to numKizyun rebuild column 2. The OK button
' validates column 2, asks for confirmation and writes all nine rows back by ID.
Imports System.Data.OleDb

Public Class frmFloorName

    ''' <summary>
    ''' Holds the column 4 text captured in BeforeEdit, so AfterEdit can put it back when the user
    ''' leaves the cell blank.
    ''' </summary>
    Private mstrBeforeEdit As String = ""

    '************************************************************************************************
    '　機能　：　[ 登 録 ]ボタンクリック
    '　備考　：　
    '************************************************************************************************

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim strMessage As String
        Dim strFloorName As String
        Dim intIndex1 As Short
        Dim intIndex2 As Short

        Dim intStart As Short
        Dim intEnd As Short

        Dim intI As Short
        Dim intN As Short
        Dim intJ As Short
        Dim intK As Short

        Dim strComStop As String

        ' 系統（階数）名称内容に ブランクは設定不可

        For intI = 1 To 9

            intN = intI

            ' Each of rows 1 to 9 must have a non-blank new name after trimming; the first blank
            ' row stops the save.
            strFloorName = Trim$(flexFloorName(intN, 2))

            If strFloorName.Length = 0 Then

                MsgBox("系統（階数）名称に ブランクは設定できません。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "系統（階数）名称設定")

                ' 移動と編集開始
                flexFloorName.Row = intN
                ' Focus goes to column 4, the only column the user can edit, because column 2 is
                ' built from it.
                flexFloorName.Col = 4
                flexFloorName.Focus()

                Exit Sub

            End If

        Next intI

        ' 系統（階数）名称が重複チェック（大文字と小文字の違いも検出）

        For intI = 1 To 9 - 1

            intN = intI

            ' Compares each trimmed row name with every row below it: 8+7+…+1 = 36 comparisons for
            ' 9 rows. The first match moves focus to the upper row of the pair.
            strFloorName = Trim$(flexFloorName(intN, 2))

            For intJ = intI + 1 To 9

                intK = intJ

                strComStop = Trim$(flexFloorName(intK, 2))

                If strFloorName = strComStop Then

                    MsgBox("系統（階数）名称が重複しています。修正してください。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "系統（階数）名称設定")

                    ' 移動と編集開始
                    flexFloorName.Row = intN
                    flexFloorName.Col = 4
                    flexFloorName.Focus()

                    Exit Sub

                End If

            Next intJ

        Next intI
        ' メッセージセット
        strMessage = "登録すると、以降に作成する物件の「系統（階数）名称」が設定した内容になります。" & vbCrLf & vbCrLf & _
                     "　登録しますか？"

        ' DB更新確認メッセージ
        If MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "登録確認") = vbNo Then Exit Sub

        ' The database is opened only after both checks pass and the user answers Yes; the
        ' dialog's default button is No.
        Dim clsOLEDB As New OleDbConnection
        Dim clsOLECom As New OleDbCommand
        Dim blnOleOpen As Boolean = False
        Dim strConect As String

        ' This is the same file the Activated handler copied into the user folder.
        strConect = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & gIni.strUserFolder & "\FloorNameDB.mdb"

        With clsOLEDB
            '接続文字列を設定
            .ConnectionString = strConect
            '接続を開く
            .Open()
        End With

        ' コマンド設定
        clsOLECom.Connection = clsOLEDB

        ' 係数表
        Dim strTable_0 As String
        strTable_0 = "tblFloorName"

        Dim intMaxID As Short    ' 最大ID
        Dim intUpdate As Short   ' 更新カウント

        Try
        For intIndex1 = 1 To 9
            intMaxID = intIndex1
            ' OleDb binds "?" placeholders by position and ignores the parameter names, so
            ' FloorName must be added before ID.
            clsOLECom.CommandText = "UPDATE " & strTable_0 & " SET FloorName=?" & " WHERE ID=?"
            clsOLECom.Parameters.Clear()
            ' The cell text is stored as it is, without the trim used in the checks; grid row i
            ' updates the record whose ID is i.
            clsOLECom.Parameters.AddWithValue("@FloorName", CStr(flexFloorName(intMaxID, 2)))
            clsOLECom.Parameters.AddWithValue("@ID", intMaxID)
            intUpdate = clsOLECom.ExecuteNonQuery
        Next intIndex1
        Finally
        '接続を閉じる
        clsOLEDB.Close()
        End Try

        ' Returns OK only after all nine updates ran, so the caller can tell a save from a cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub


    '************************************************************************************************
    '　機能　：　[ キャンセル]ボタンクリック
    '　備考　：　
    '************************************************************************************************

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' No database work happens on cancel; any grid edits are discarded with the form.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    '************************************************************************************************
    '　機能　：　フォームに表示
    '　備考　：　
    '************************************************************************************************

    Private Sub frmFloorName_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Activated fires every time the form regains focus, so the Tag set in Load limits this
        ' loading to the first activation.
        If Me.Tag = "Initialize" Then

            Dim intRow As Short
            Dim intValue As Short
            Dim strTarget As String
            Dim strLeft As String
            Dim strRight As String
            Dim strNumOrg As String

            '★ ベース側 系統（階数）名称設定DB のコネクション

            Dim clsOLEDBConB As New OleDbConnection
            Dim clsOLECom As New OleDbCommand
            Dim clsDR As OleDbDataReader = Nothing
            Dim blnOleOpen As Boolean = False
            Dim strConect As String

            ' データベースフォルダが存在するか
            If Not My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) Then

                ' 存在していないので ローカルAPPデータ にフォルダを作成
                My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)

            End If

            ' データベースファイルが存在するか

            strTarget = "FloorNameDB.mdb"

            ' On first use the user copy is created from the master folder; the overwrite flag has
            ' no effect here because the file does not exist yet.
            If Not My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strTarget) Then

                ' 存在していないので「公共_ローカルMSTAフォルダ」へコピー
                My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strTarget, gIni.strUserFolder & "\" & strTarget, True)

            End If

            strTarget = gIni.strUserFolder & "\" & strTarget

            strConect = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & gIni.strUserFolder & "\FloorNameDB.mdb"

            With clsOLEDBConB
                '接続文字列を設定
                .ConnectionString = strConect
                '接続を開く
                .Open()
            End With


            ' コマンド設定
            clsOLECom.Connection = clsOLEDBConB

            ' 係数表
            Dim strTable_0 As String
            strTable_0 = "tblFloorName"

            strTarget = "select * from " & strTable_0 & " ORDER BY ID"


            '***** tblFloorName
            ' SQL文、コネクションオブジェクトを設定(データベースへ接続)
            clsOLECom.CommandText = strTarget

            ' レコードセットオブジェクト
            Try
            ' The Finally block closes the reader and the connection even if the query or the grid
            ' writes throw.
            clsDR = clsOLECom.ExecuteReader()

            If clsDR.HasRows = False Then

            End If

            intRow = 0

            While clsDR.Read()

                ' The record's ID picks the grid row. Writing the name into both columns 1 and 2
                ' makes the new name start equal to the current one.
                intRow = clsDR("ID")

                flexFloorName(intRow, 1) = clsDR("FloorName")
                flexFloorName(intRow, 2) = clsDR("FloorName")

            End While

            Finally
            ' データセットを閉じる
            If clsDR IsNot Nothing Then clsDR.Close()

            ' データベースを閉じる
            clsOLEDBConB.Close()
            End Try

            ' Only rows 1 to 4 are split into a base number and a name part. Rows 5 to 9 keep an
            ' empty column 4 until the user edits it.
            For intIndex As Short = 1 To 4

                strNumOrg = flexFloorName(intIndex, 1)
                ' Rows 1 to 4 need a non-empty current name here, because Substring(0, 1) throws
                ' on an empty string. For "3F", strLeft is "3" and strRight is "F".
                strLeft = strNumOrg.Substring(0, 1)
                strRight = strNumOrg.Substring(1, strNumOrg.Length - 1)

                ' Column 3 gets the full-width form of whatever CIntSafty returns for the first
                ' character.
                intValue = CIntSafty(strLeft.ToLower)

                ' 全角化
                flexFloorName(intIndex, 3) = StrConv(CStr(intValue), vbWide)
                flexFloorName(intIndex, 4) = strRight

                ' This runs while the Tag is still "Initialize", so numKizyun_ValueChanged exits
                ' without rewriting the grid.
                If intIndex = 1 Then numKizyun.Value = intValue

            Next intIndex

            ' Clearing the Tag enables numKizyun_ValueChanged and stops later activations from
            ' reloading the grid.
            Me.Tag = ""

        End If

    End Sub

    '************************************************************************************************
    '　機能　：　フォームのロード処理
    '　備考　：　
    '************************************************************************************************

    Private Sub frmFloorName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The Tag must be set before the form is activated; both Activated and
        ' numKizyun_ValueChanged test it.
        Me.Tag = "Initialize"

        ' コントロールの初期化
        InitiailizeControl()

    End Sub

    '************************************************************************************************
    '　機能　：　コントロールの初期化
    '　備考　：　
    '************************************************************************************************

    Private Sub InitiailizeControl()

        With Me.flexFloorName

            ' Ten rows including the header give data rows 1 to 9. With four fixed columns and the
            ' BeforeEdit check, column 4 is the only editable column.
            .Rows.Count = 10
            .Cols.Count = 5

            .Rows.Fixed = 1
            .Cols.Fixed = 4

            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell

            ' 編集モード時の色
            .Styles.Focus.BackColor = Color.Lavender
            .Styles.Editor.BackColor = Color.Lavender

            .ShowSortPosition = False

            .Cols(0).Caption = ""
            .Cols(1).Caption = " 現在の設定"
            .Cols(2).Caption = " 変更後の設定"
            .Cols(3).Caption = " 基準" & vbCrLf & " 階数"
            .Cols(4).Caption = " 変更名称"

            ' 各行に行見出しを自動的に作成
            For intRow As Short = 1 To 9
                .Rows(intRow).Caption = CStr(intRow)
            Next

            .Cols(0).WidthDisplay = 30
            .Cols(1).WidthDisplay = 90
            .Cols(2).WidthDisplay = 90
            .Cols(3).WidthDisplay = 40
            .Cols(4).WidthDisplay = 90

            .Rows(0).HeightDisplay = 30

            ' セルの結合
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
            ' Column 4 of rows 1 to 4 is merged into one cell because these rows share one name
            ' part after their base numbers.
            Dim rg As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 4, 4, 4)
            .MergedRanges.Add(rg)

            .Height = 210

        End With

        ' 数量
        With numKizyun
            ' The range 1 to 9 matches the nine rows. ReadOnly blocks typed text, so the value
            ' changes only through the arrows and buttons.
            .Maximum = 9
            .Minimum = 1
            .InterceptArrowKeys = True
            .ReadOnly = True
        End With

    End Sub

    '************************************************************************************************
    '　機能　：　flexFloorName が編集された後に発生
    '　備考　：　
    '************************************************************************************************

    Private Sub flexFloorName_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexFloorName.AfterEdit

        Dim strFloorName As String
        Dim intI As Short

        strFloorName = ""

        Select Case e.Col
            Case 4

                ' The IME is turned back off after the edit that BeforeEdit started with it on.
                flexFloorName.ImeMode = Windows.Forms.ImeMode.Off

                strFloorName = Trim$(flexFloorName(e.Row, e.Col))

                If strFloorName.Length = 0 Then

                    MsgBox("系統（階数）名称に ブランクは設定できません。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "系統（階数）名称設定")

                    ' Edit Clear
                    flexFloorName(e.Row, e.Col) = mstrBeforeEdit
                    ' A blank entry restores the value saved in BeforeEdit and cancels the edit,
                    ' so column 2 keeps its previous value.
                    e.Cancel = True

                    Exit Sub

                End If

                ' This is only a warning; a name longer than five characters is still accepted and
                ' saved.
                If strFloorName.Length > 5 Then MsgBox("設定文字数が５文字を超えています。" & vbCrLf & "　系統（階数）名称が長すぎると 換気計算書などで枠内に収まらない可能性があります。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "系統（階数）名称設定")

                ' 既存画面の転送コード
                Select Case e.Row
                    ' An edit in the merged cell rebuilds all four rows. With column 3 holding "３"
                    ' to "６" and the entry "F", column 2 becomes "３F", "４F", "５F" and "６F".
                    Case 1 To 4

                        For intI = 1 To 4
                            flexFloorName(intI, 2) = flexFloorName(intI, 3) & strFloorName
                        Next

                    ' Rows 5 to 9 take the trimmed entry directly as their new name.
                    Case Else

                        ' 上プロ行以外
                        flexFloorName(e.Row, 2) = strFloorName

                End Select

            Case Else

                ' Edit Clear
                e.Cancel = True

        End Select

    End Sub


    '************************************************************************************************
    '　機能　：　flexFloorName が編集される前に発生
    '　備考　：　
    '************************************************************************************************

    Private Sub flexFloorName_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexFloorName.BeforeEdit

        Select Case e.Col
            Case 4

                ' Saves the text before editing so AfterEdit can restore it; the IME is switched
                ' on for Japanese input.
                mstrBeforeEdit = CStr(flexFloorName(e.Row, e.Col))
                flexFloorName.ImeMode = Windows.Forms.ImeMode.On

            Case Else

                ' Edits to every other column are refused.
                e.Cancel = True

        End Select

    End Sub

    '************************************************************************************************
    '　機能　：　基準階数が編集された後に発生
    '　備考　：　
    '************************************************************************************************

    Private Sub numKizyun_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numKizyun.ValueChanged

        '　基準階数（ベース）　に ＋ 1 の計算

        If Me.Tag = "Initialize" Then Exit Sub

        Dim intValue As Short
        Dim intRow As Short
        Dim strValue As String

        intValue = Convert.ToInt16(numKizyun.Value)

        ' Rows 1 to 4 get consecutive numbers starting at the base. For a value of 2 they get "２"
        ' to "５"; a value of 9 makes row 4 "１２".
        For intRow = 1 To 4

            ' 計算値
            strValue = CStr(intValue + (intRow - 1))

            ' 全角化
            strValue = StrConv(CStr(strValue), vbWide)

            ' 計算値を最右列にセット
            flexFloorName(intRow, 3) = strValue

            ' Column 2 is rebuilt from the new number and each row's own column 4 text.
            flexFloorName(intRow, 2) = flexFloorName(intRow, 3) & flexFloorName(intRow, 4)

        Next intRow

    End Sub

End Class
