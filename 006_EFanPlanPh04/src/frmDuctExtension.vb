' A dialog that turns a duct extension on or off for the selected row of the main form's grid, and
' sets the duct type and length for it. The grid is flexSelect or flexOther, chosen by
' gintHinbanSw. Load fills the type combo and sets Tag to "Initialize", so the first Activated
' reads the saved tblDuctPipe row and selects its type. On OK the input is checked,
' frmHinban.cmdDuctExten.Tag is set, and UpdateDuctPipeData9K rewrites the row. mstrDuctSyu,
' mintSyu and mdecDuctLen carry the type code, combo index and length between these handlers.
Option Strict Off
Option Explicit On 
Public Class frmDuctExtension

    ''' <summary>
    ''' Duct type code taken from lstSyurui; "999" marks that no type is chosen, and Activated puts
    ''' it in place of an empty code.
    ''' </summary>
    Dim mstrDuctSyu As String
    ''' <summary>
    ''' Index shared by cboSyu and lstSyurui; if no entry matches mstrDuctSyu it keeps its previous
    ''' value.
    ''' </summary>
    Dim mintSyu As Short
    Dim mdecDuctLen As Decimal
    Public mintKikiFlg_N As Integer
    ''' <summary>
    ''' Filled in InitilizeControls from the two designer radio buttons: index 0 is no extension,
    ''' index 1 is extension.
    ''' </summary>
    Dim optExtension(1) As System.Windows.Forms.RadioButton

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Length is checked only when an extension is chosen and the duct type allows a length.
        If txtDuctLen.Enabled = True AndAlso optExtension(1).Checked = True Then
            mdecDuctLen = basCommon.CDecSafty(txtDuctLen.Text)
            ' Mod binds looser than *, so this rejects more than one decimal place: 12.34 gives
            ' 123.4 Mod 1 = 0.4 and is refused, while 12.3 gives 123 Mod 1 = 0 and passes.
            If mdecDuctLen * 10 Mod 1 <> 0 Then
                MsgBox("ダクト長さは 小数点以下1桁までにしてください。", MsgBoxStyle.Information, "ダクト長さ確認")
                txtDuctLen.Focus()
                Exit Sub
            ElseIf mdecDuctLen = 0 Then
                MsgBox("ダクト長さを入力してください。", MsgBoxStyle.Information, "ダクト長さ確認")
                txtDuctLen.Focus()
                Exit Sub
            End If
        Else
            ' When the length box is disabled or no extension is chosen, the length is always 0.
            txtDuctLen.Text = ""
            mdecDuctLen = 0
        End If

        ' "999" here means the user chose an extension but left the type on the placeholder.
        If optExtension(1).Checked = True Then
            If mstrDuctSyu = "999" Then
                MsgBox("ダクト種類が選択されていません。" & vbCrLf & "ダクト種類を選択してください。", MsgBoxStyle.Exclamation, "ダクト計算")
                cboSyu.Focus()
                Exit Sub
            End If
            ' Tag 1 or 0 tells frmHinban whether an extension is now set.
            frmHinban.cmdDuctExten.Tag = 1
        Else
            frmHinban.cmdDuctExten.Tag = 0
        End If

        ' Runs in both cases, so choosing no extension also removes any saved row.
        UpdateDuctPipeData9K()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without calling UpdateDuctPipeData9K, so the database and grid stay as they were.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Must run before Activated, because ReadDuctPipeData9K indexes optExtension. setDuctSyurui
    ''' fills cboSyu and lstSyurui in parallel, so index i of one matches index i of the other.
    ''' </summary>
    Public Sub InitilizeControls()
        Dim intIndex As Short
        Dim strSyuruiCode As String
        Dim strMaxGaiCode As String
        Dim strDuctCode As String

        basCommon.OpenMstDB()

        optExtension(0) = optExtension_0
        optExtension(1) = optExtension_1

        With txtDuctLen
            .ImeMode = Windows.Forms.ImeMode.Disable
            .TextAlign = HorizontalAlignment.Right
        End With


        Call basFigure.setDuctSyurui(L_W.PlanGroupNo, cboSyu, lstSyurui)
        For intIndex = cboSyu.Items.Count - 1 To 0 Step -1
            strSyuruiCode = lstSyurui.Items(intIndex)
            Select Case strSyuruiCode.Substring(0, 1)
                Case "D", "N", "H", "F", "S"
                Case Else
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Activated fires whenever the form gains focus; the Tag check limits loading to the first
    ''' activation after Load.
    ''' </summary>
    Private Sub diaDuctExtension_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Dim strBuf(3) As String
        Dim strHBPN As String

        Dim i As Short
        Dim intKikiFlg_N As Integer
        Dim strMainPN As String
        Dim strDuctCode As String
        Dim intIndex As Short

        If Me.Tag = "Initialize" Then

            strHBPN = frmHinban.lblHinban(0).Text
            strMainPN = GetMainPN(strHBPN)
            mintKikiFlg_N = GetKikiFlg_N(strMainPN)

            gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & mintKikiFlg_N & " Order by KikiFlg_N"

            gdbRDMst = gcmdMst.ExecuteReader

            While gdbRDMst.Read
                strDuctCode = gdbRDMst.Item("DuctCode").ToString
                Exit While
            End While
            gdbRDMst.Close()

            ' Clearing Tag first keeps later activations from reloading over the user's edits.
            Me.Tag = ""
            mstrDuctSyu = ""

            ' Sets mstrDuctSyu and mdecDuctLen and sets the radio buttons and combo to match the
            ' saved row.
            ReadDuctPipeData9K()

            If mstrDuctSyu = "" Then
                mstrDuctSyu = "999"
            End If

            ' Finds the combo position of the saved code by searching the parallel lstSyurui list.
            For intIndex = 0 To cboSyu.Items.Count - 1
                If lstSyurui.Items(intIndex) = mstrDuctSyu Then
                    mintSyu = intIndex
                    Exit For
                End If
            Next intIndex

            ' Changing SelectedIndex raises cboSyu_SelectedIndexChanged, which sets mstrDuctSyu
            ' again from the list.
            cboSyu.SelectedIndex = mintSyu

            ' Substring(0, 1) needs a non-empty code, which the "999" default above ensures. Only
            ' types starting D, N, H, F or S take a length.
            Select Case mstrDuctSyu.Substring(0, 1)
                Case "D", "N", "H", "F", "S"
                    txtDuctLen.Enabled = True
                    txtDuctLen.Text = mdecDuctLen
                Case Else
                    txtDuctLen.Enabled = False
                    txtDuctLen.Text = ""
            End Select
        End If
    End Sub

    Private Sub diaDuctExtension_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call InitilizeControls()
        ' Set after InitilizeControls so that the Activated event following Load does the one-time
        ' read.
        Me.Tag = "Initialize"
    End Sub

    ''' <summary>
    ''' The row key is RoomID, RoomIDSub and KikiType. These come from columns 10 and 41 of
    ''' flexSelect (type 0) or 15 and 24 of flexOther (type 1), always from the grid's current row.
    ''' </summary>
    Private Sub ReadDuctPipeData9K()

        Dim intRoomId As Short, intSub As Short, intType As Short
        Dim intAux As Short
        Dim strHinban As String

        intType = 0

        Select Case gintHinbanSw
            Case 0
                intRoomId = basCommon.CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 10))
                intSub = basCommon.CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 41))
                intAux = basCommon.CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 42))
                intType = 0
            Case 1
                intRoomId = basCommon.CIntSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, 15))
                intSub = basCommon.CIntSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, 24))
                intAux = basCommon.CIntSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, 23))
                intType = 1
        End Select

        mstrDuctSyu = ""
        gcmd.CommandText = "SELECT * FROM tblDuctPipe" & _
                " WHERE RoomID=" & intRoomId & " AND RoomIDSub = " & intSub
        gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intType

        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = True Then
            ' Only the first matching row is read (Exit Do). If its Hinban differs from the
            ' product shown in frmHinban, the row is ignored and mstrDuctSyu stays empty.
            Do While gdbRD.Read
                ' A missing column or failed conversion skips that statement instead of raising.
                On Error Resume Next
                If Trim(gdbRD.Item("Hinban").ToString) <> Trim(frmHinban.lblHinban(0).Text) Then
                    mdecDuctLen = 0
                Else
                    mstrDuctSyu = gdbRD.Item("DuctCode").ToString
                    mdecDuctLen = basCommon.CDecSafty(gdbRD.Item("Dlen").ToString)
                End If
                On Error GoTo 0
                Exit Do
            Loop
        End If
        gdbRD.Close()

        ' No saved type selects "no extension" and disables the combo; a saved type selects
        ' "extension" and enables it.
        If mstrDuctSyu = "" Then
            mdecDuctLen = 0
            optExtension(0).Checked = True
            cboSyu.Enabled = False
            optExtension(0).Focus()
        Else
            optExtension(1).Checked = True
            cboSyu.Enabled = True
            cboSyu.Focus()
        End If

    End Sub

    Private Sub UpdateDuctPipeData9K()

        Dim intRoomId As Short, intSub As Short, intType As Short
        Dim intRecCount As Integer
        Dim strBuf As String
        Dim intVal As Short
        Dim intKikiType As Short


        Dim i As Short

        ' intKikiType is the user's on/off choice. It is separate from intType, the grid kind
        ' stored in the KikiType column.
        If optExtension(0).Checked = True Then
            intKikiType = 0
        Else
            intKikiType = 1
        End If

        'DuctPipe(gintMWSCol) == tblRoom . RoomID
        gcmd.CommandText = "SELECT * FROM tblRoom ORDER BY RoomID ASC;"

        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            intRecCount = 0
        Else
            Do While gdbRD.Read
                intRecCount = gdbRD.Item("RoomID")
            Loop
        End If
        gdbRD.Close()

        ' Raises intRecCount to the largest RoomID already in the grid (flexSelect from row 3,
        ' flexOther from row 1). Example: tblRoom max 5 and grid max 7 give 7.
        Select Case gintHinbanSw
            Case 0
                For i = 3 To frmMain.flexSelect.Rows.Count - 1
                    intVal = basCommon.CIntSafty(frmMain.flexSelect.Item(i, 10))
                    If intVal >= intRecCount Then
                        intRecCount = intVal + 0
                    End If
                Next
            Case 1
                For i = 1 To frmMain.flexOther.Rows.Count - 1
                    intVal = basCommon.CIntSafty(frmMain.flexOther.Item(i, 15))
                    If intVal >= intRecCount Then
                        intRecCount = intVal + 0
                    End If
                Next
        End Select

        Select Case gintHinbanSw
            Case 0
                intRoomId = basCommon.CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 10))
                intSub = basCommon.CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 41))
                intType = 0
            Case 1
                intRoomId = basCommon.CIntSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, 15))
                intSub = basCommon.CIntSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, 24))
                intType = 1
        End Select

        ' RoomID 0 means the row has no room yet. It gets max + 1 (8 in the example above),
        ' written back to the grid, with sub 0.
        If intRoomId = 0 Then
            intRecCount = intRecCount + 1
            Select Case gintHinbanSw
                Case 0
                    frmMain.flexSelect.SetData(frmMain.flexSelect.Row, 10, CStr(intRecCount))
                    intSub = 0
                Case 1
                    frmMain.flexOther.SetData(frmMain.flexOther.Row, 15, CStr(intRecCount))
                    intSub = 0
            End Select
            strBuf = intRecCount
            intRoomId = basCommon.CIntSafty(strBuf)
        End If

        ' Delete-then-insert means at most one row per key remains. With no extension, the delete
        ' alone is the whole update.
        gcmd.CommandText = "DELETE FROM tblDuctPipe" & _
                " WHERE RoomID=" & intRoomId & " AND RoomIDSub = " & intSub
        gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intType
        i = gcmd.ExecuteNonQuery()

        If intKikiType = 0 Then   'ダクト延長なし
            GoTo DP9K_FIN
        End If
        ' Errors in the insert and update are suppressed up to the On Error GoTo 0 below.
        On Error Resume Next
        gcmd.CommandText = "INSERT INTO tblDuctPipe (RoomID,RoomIDSub,KikiType)" & _
                " VALUES (" & intRoomId & "," & intSub & "," & intType & ")"
        i = gcmd.ExecuteNonQuery()

        gcmd.Parameters.Clear()
        ' The ? placeholders are bound by position, so the AddWithValue calls must stay in the
        ' same order as Hinban, Syu, DuctCode in the text.
        gcmd.CommandText = "UPDATE tblDuctPipe SET Hinban = ?,"
        gcmd.Parameters.AddWithValue("Hinban", Trim(frmHinban.lblHinban(0).Text))
        gcmd.CommandText = gcmd.CommandText & " KikiFlg =" & 9 & ","
        gcmd.CommandText = gcmd.CommandText & " Syu = ?,"
        gcmd.Parameters.AddWithValue("Syu", Trim(cboSyu.Text))
        gcmd.CommandText = gcmd.CommandText & " DuctCode = ?"
        gcmd.Parameters.AddWithValue("DuctCode", Trim(mstrDuctSyu))

        ' A disabled length box saves 0, matching what OK_Button_Click already forces.
        If txtDuctLen.Enabled = True Then
            mdecDuctLen = basCommon.CDecSafty(txtDuctLen.Text)
        Else
            mdecDuctLen = 0
        End If

        gcmd.CommandText = gcmd.CommandText & " ,Dlen =" & mdecDuctLen
        gcmd.CommandText = gcmd.CommandText & " WHERE RoomID=" & intRoomId & " AND RoomIDSub = " & intSub
        gcmd.CommandText = gcmd.CommandText & " AND KikiType = " & intType

        i = gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()
        On Error GoTo 0

DP9K_FIN:

        ' Only flexOther rows (type 1) get a mark in column 4: "○" for an extension with a real
        ' type, blank for no extension, "999" or an empty code.
        If intType = 1 Then
            If intKikiType = 0 Then
                frmMain.flexOther.Item(frmMain.flexOther.Row, 4) = ""
            ElseIf Trim(mstrDuctSyu) = "999" Then
                frmMain.flexOther.Item(frmMain.flexOther.Row, 4) = ""
            ElseIf Trim(mstrDuctSyu) <> "" Then
                frmMain.flexOther.Item(frmMain.flexOther.Row, 4) = "○"
            Else
                frmMain.flexOther.Item(frmMain.flexOther.Row, 4) = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Keeps mstrDuctSyu in step with the combo and enables the length box only for types starting
    ''' D, N, H, F or S.
    ''' </summary>
    Private Sub cboSyu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSyu.SelectedIndexChanged
        mintSyu = cboSyu.SelectedIndex
        mstrDuctSyu = lstSyurui.Items(mintSyu)

        Select Case mstrDuctSyu.Substring(0, 1)
            Case "D", "N", "H", "F", "S"
                txtDuctLen.Enabled = True
            Case Else
                txtDuctLen.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Shared by both radio buttons; only the extension button enables the type combo.
    ''' txtDuctLen.Enabled is left alone, since OK also checks optExtension(1).
    ''' </summary>
    Private Sub optExtension_0_Click(sender As Object, e As EventArgs) Handles optExtension_0.Click, optExtension_1.Click
        Dim intIndex As Short = 0
        If sender.name = "optExtension_0" Then
            cboSyu.Enabled = False
        Else
            cboSyu.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter and Down move focus to OK, and Up moves it back to the type combo.
    ''' </summary>
    Private Sub txtDuctLen_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDuctLen.KeyDown
        Dim KeyCode As Short = e.KeyCode

        Select Case KeyCode
            Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Down
                OK_Button.Focus()
            Case System.Windows.Forms.Keys.Up
                cboSyu.Focus()
        End Select
    End Sub

    Private Sub txtDuctLen_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDuctLen.KeyPress
        ' Allows only digits, backspace (ChrW(8)) and '.'. Several dots are not blocked here, so
        ' OK_Button_Click still checks the value.
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ChrW(8) AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub
End Class
