''' <summary>
''' Lets the user pick a drawing color for three symbol kinds keyed "B", "C" and "P", shows a
''' preview of each, and saves the picks to tblColorName in RunCostDB.mdb under the user folder.
''' Load sets Tag to "Initialize". The first Activated then fills the radio-button arrays, reads the
''' stored names, checks the matching buttons, draws all three previews and clears Tag, so later
''' CheckedChanged events redraw only the affected preview. DispImage builds a temporary Zukei and
''' changes the shared L_W scaling only while drawing. OK writes back only the kinds whose selection
''' differs from what was read.
''' </summary>
Public Class frmColorName

    ''' <summary>
    ''' Each radio-button array pairs with the name array below it by index, so button i stands for
    ''' name i. A bound of 4 gives five slots and the P arrays' bound of 5 gives six.
    ''' </summary>
    Private optColorCode_B(4) As System.Windows.Forms.RadioButton
    Private strColorName_B(4) As String

    Private optColorCode_C(4) As System.Windows.Forms.RadioButton
    Private strColorName_C(4) As String

    Private optColorCode_P(5) As System.Windows.Forms.RadioButton
    Private strColorName_P(5) As String

    ''' <summary>
    ''' Holds the names read from the database in Activated. DispImage falls back to them when no
    ''' button is checked, and OK compares against them to decide whether to update.
    ''' </summary>
    Private mstrColorCodeName_B As String
    Private mstrColorCodeName_C As String
    Private mstrColorCodeName_P As String

    Private Sub InitiailizeControl()
        Me.KeyPreview = True
        
        optColorCode_B(0) = optColorCodeB_0
        optColorCode_B(1) = optColorCodeB_1
        optColorCode_B(2) = optColorCodeB_2
        optColorCode_B(3) = optColorCodeB_3
        optColorCode_B(4) = optColorCodeB_4
        strColorName_B(0) = "Yellow"
        strColorName_B(1) = "Blue"
        strColorName_B(2) = "Cyan"
        strColorName_B(3) = "SandyBrown"
        strColorName_B(4) = "Pink"

        optColorCode_C(0) = optColorCodeC_0
        optColorCode_C(1) = optColorCodeC_1
        optColorCode_C(2) = optColorCodeC_2
        optColorCode_C(3) = optColorCodeC_3
        optColorCode_C(4) = optColorCodeC_4
        ' Holds the same names as the B list, but "Cyan" is spelled "CyanNew" in the database for
        ' C (see Activated and OK).
        strColorName_C(0) = "Yellow"
        strColorName_C(1) = "Blue"
        strColorName_C(2) = "Cyan"
        strColorName_C(3) = "SandyBrown"
        strColorName_C(4) = "Pink"

        optColorCode_P(0) = optColorCodeP_0
        optColorCode_P(1) = optColorCodeP_1
        optColorCode_P(2) = optColorCodeP_2
        optColorCode_P(3) = optColorCodeP_3
        optColorCode_P(4) = optColorCodeP_4
        optColorCode_P(5) = optColorCodeP_5
        strColorName_P(0) = "Purple"
        strColorName_P(1) = "Plum"
        strColorName_P(2) = "DarkOrange"
        strColorName_P(3) = "Pink"
        strColorName_P(4) = "Gold"
        strColorName_P(5) = "YellowGreen"
    End Sub

    Private Sub DispImage(ByVal strSyu As String)
        Dim usrField As New Zukei
        Dim usrZukei As Zukei
        Dim i As Short
        Dim hdc As Integer
        Dim sngWk As Single
        Dim lngWk As Integer
        Dim intWk As Integer
        Dim muchiWidthBOL As Integer
        Dim search_result() As String = {}
        Dim gr As System.Drawing.Graphics = Nothing
        Dim imgOld As System.Drawing.Image = Nothing

        'グラフィックス作成
        Select Case strSyu
            Case "B"
                ' The old bitmap is kept so it can be disposed only after the picture box has been
                ' given the new one. strSyu must be "B", "C" or "P", because gr is assigned only
                ' in those cases.
                imgOld = picZukei_B.Image
                picZukei_B.Image = New Bitmap(picZukei_B.Width, picZukei_B.Height)
                gr = Graphics.FromImage(picZukei_B.Image)
            Case "C"
                imgOld = picZukei_C.Image
                picZukei_C.Image = New Bitmap(picZukei_C.Width, picZukei_C.Height)
                gr = Graphics.FromImage(picZukei_C.Image)
            Case "P"
                imgOld = picZukei_P.Image
                picZukei_P.Image = New Bitmap(picZukei_P.Width, picZukei_P.Height)
                gr = Graphics.FromImage(picZukei_P.Image)
        End Select
        If imgOld IsNot Nothing Then imgOld.Dispose()
        ' Zukei.Draw works on a device-context handle, so the GDI+ Graphics lends its HDC. The
        ' handle must be released before the Graphics is disposed.
        hdc = gr.GetHdc

        'セッティング
        With L_W
            ' Saves the shared L_W ratio and offsets so the preview settings below can be undone
            ' once drawing finishes.
            sngWk = .Ratio
            lngWk = .OffsetX
            intWk = .OffsetY
            .OffsetX = 0
            .OffsetY = 0
        End With

        '図形を抽出
        For Each usrZukei In basZumen.mcolZukeis
            If usrZukei.blnSelect = True Then Exit For
        Next

        '範囲
        usrField = New Zukei
        Select Case strSyu
            Case "B"
                With usrField
                    .intType = 32
                    .lngValue1 = 20
                    .lngValue2 = 20
                    .lngValue5 = 23
                    .lngValue6 = 270
                    .sngValue9 = 1
                    .strStrings = "1,B,999,Ｙ管,YKan,14,172,FY-YHH02,0,0,0,,"
                    ' Sizes the symbol to the picture width; for example, lngValue5 23 gives
                    ' muchiWidthBOL 46, and a width of 92 gives sngValue9 2 and lngValue1 46. For
                    ' P, lngValue5 15 gives 30.
                    muchiWidthBOL = usrField.lngValue5 * 2
                    .sngValue9 = picZukei_B.Width / muchiWidthBOL
                    .lngValue1 = (usrField.lngValue5 * 2 / 2) * .sngValue9
                End With
                ' Starts from the stored name, and the first checked button overrides it. If the
                ' stored name matched no button, none is checked and the stored name is drawn.
                usrField.strColorCodeName = mstrColorCodeName_B
                For i = 0 To 4
                    If optColorCode_B(i).Checked = True Then
                        usrField.strColorCodeName = strColorName_B(i)
                        Exit For
                    End If
                Next

                ' The 0.8 scale and the -5 offsets apply to the global L_W only until the restore
                ' at the end of this method.
                L_W.Ratio = 0.8
                L_W.OffsetX = -5
                L_W.OffsetY = -5
                ' Centres the symbol by setting both coordinates from the width. The Double result
                ' is rounded into an Integer, so a width of 93 gives 46.
                usrField.lngValue1 = picZukei_B.Width / 2
                usrField.lngValue2 = picZukei_B.Width / 2
            Case "C"
                With usrField
                    .intType = 33
                    .lngValue1 = 20
                    .lngValue2 = 20
                    .lngValue5 = 23
                    .lngValue6 = 270
                    .sngValue9 = 1
                    .strStrings = "1,C,999,チャンバー,Chamber,14,80,FY-BBH042,0,0,5,,"
                    muchiWidthBOL = usrField.lngValue5 * 2
                    .sngValue9 = picZukei_B.Width / muchiWidthBOL
                    .lngValue1 = (usrField.lngValue5 * 2 / 2) * .sngValue9
                End With
                usrField.strColorCodeName = mstrColorCodeName_C
                For i = 0 To 4
                    If optColorCode_C(i).Checked = True Then
                        usrField.strColorCodeName = strColorName_C(i)
                        Exit For
                    End If
                Next

                L_W.Ratio = 0.8
                L_W.OffsetX = -5
                L_W.OffsetY = -5
                usrField.lngValue1 = picZukei_C.Width / 2
                usrField.lngValue2 = picZukei_C.Width / 2
            Case "P"
                With usrField
                    .intType = 34
                    .lngValue1 = 20
                    .lngValue2 = 20
                    .lngValue5 = 15
                    .lngValue6 = 0
                    .sngValue9 = 1
                    ' P uses type 34, a smaller lngValue5 and lngValue6 0, where B and C use 270.
                    .strStrings = "1,P,999,立上り／立下り,FloorConnOut,14,81,,0,0,0,,"
                    muchiWidthBOL = usrField.lngValue5 * 2
                    .sngValue9 = picZukei_B.Width / muchiWidthBOL
                    .lngValue1 = (usrField.lngValue5 * 2 / 2) * .sngValue9
                End With
                usrField.strColorCodeName = mstrColorCodeName_P
                For i = 0 To 5
                    If optColorCode_P(i).Checked = True Then
                        usrField.strColorCodeName = strColorName_P(i)
                        Exit For
                    End If
                Next

                L_W.Ratio = 0.8
                L_W.OffsetX = -5
                L_W.OffsetY = -5
                usrField.lngValue1 = picZukei_P.Width / 2
                usrField.lngValue2 = picZukei_P.Width / 2
        End Select

        usrField.Draw(hdc)

        gr.ReleaseHdc()
        gr.Dispose()
        picZukei_B.Invalidate()

        usrField = Nothing

        'リストア
        With L_W
            ' Puts back the L_W values saved before drawing so other drawing that uses L_W is
            ' unaffected.
            .Ratio = sngWk
            .OffsetX = lngWk
            .OffsetY = intWk
        End With
    End Sub

    Private Sub frmColorName_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim i As System.Int16
        Dim strKigou As String
        Dim drColorname As OleDb.OleDbDataReader = Nothing

        ' Activated fires every time the form regains focus; the Tag check lets the set-up run
        ' only once, right after Load.
        If Me.Tag <> "Initialize" Then Exit Sub

        ' Any non-empty Tag makes the CheckedChanged handlers return, so checking buttons in code
        ' below does not trigger a redraw before all three names are loaded.
        Me.Tag = "InitStart"
        InitiailizeControl()

        Dim cnAccess As New OleDb.OleDbConnection
        Dim cnAdoAccess As String
        Dim cmAccess As New OleDb.OleDbCommand
        Dim bolColumnFlug As Boolean = False
        Dim tableName As String = ""

        cnAdoAccess = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RunCostDB.mdb"
        Try
        With cnAccess
            .ConnectionString = cnAdoAccess
            .Open()
        End With
        tableName = "tblColorName"
        cmAccess.Connection = cnAccess
        cmAccess.CommandText = "select * from " & tableName
        drColorname = cmAccess.ExecuteReader()
        ' An empty table gives B and C "Yellow" and P "Purple". If rows exist but one Kigou is
        ' missing, that field stays Nothing, no button is checked for it, and its preview uses
        ' Nothing.
        If drColorname.HasRows = False Then
            mstrColorCodeName_B = "Yellow"
            mstrColorCodeName_C = "Yellow"
            mstrColorCodeName_P = "Purple"
        Else
            Do While drColorname.Read()
                strKigou = drColorname.Item("Kigou").ToString
                Select Case strKigou
                    Case "B"
                        mstrColorCodeName_B = drColorname.Item("ColorName").ToString
                    Case "C"
                        mstrColorCodeName_C = drColorname.Item("ColorName").ToString
                        ' Translates the stored spelling for C. Stored "Cyan" shows as Yellow and
                        ' stored "CyanNew" shows as Cyan, matching the "CyanNew" that OK writes.
                        If mstrColorCodeName_C = "Cyan" Then
                            mstrColorCodeName_C = "Yellow"
                        ElseIf mstrColorCodeName_C = "CyanNew" Then
                            mstrColorCodeName_C = "Cyan"
                        End If
                    Case "P"
                        mstrColorCodeName_P = drColorname.Item("ColorName").ToString
                End Select
            Loop
        End If
        Finally
            ' Closes the reader and the connection even if the query throws. The exception still
            ' propagates, so the buttons and previews below are skipped.
            If drColorname IsNot Nothing Then drColorname.Close()
            cnAccess.Close()
        End Try

        ' Checks the first button whose name equals the stored one. With no match, no button in
        ' the group is checked.
        For i = 0 To 4
            If mstrColorCodeName_B = strColorName_B(i) Then
                optColorCode_B(i).Checked = True
                Exit For
            End If
        Next
        DispImage("B")

        For i = 0 To 4
            If mstrColorCodeName_C = strColorName_C(i) Then
                optColorCode_C(i).Checked = True
                Exit For
            End If
        Next
        DispImage("C")

        For i = 0 To 5
            If mstrColorCodeName_P = strColorName_P(i) Then
                optColorCode_P(i).Checked = True
                Exit For
            End If
        Next
        DispImage("P")

        ' An empty Tag is the signal that lets the CheckedChanged handlers redraw from now on.
        Me.Tag = ""

        OK_Button.Focus()
    End Sub

    Private Sub frmColorName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Tag = "Initialize"
    End Sub
    ''' <summary>
    ''' One handler serves all five B buttons. It runs both for the button being unchecked and for
    ''' the one being checked, so a single click can redraw twice.
    ''' </summary>
    Private Sub optColorCodeB_0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optColorCodeB_0.CheckedChanged, optColorCodeB_1.CheckedChanged, optColorCodeB_2.CheckedChanged, optColorCodeB_3.CheckedChanged, optColorCodeB_4.CheckedChanged
        'Y管
        If Me.Tag <> "" Then Exit Sub
        DispImage("B")
    End Sub

    Private Sub optColorCodeC_0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optColorCodeC_0.CheckedChanged, optColorCodeC_1.CheckedChanged, optColorCodeC_2.CheckedChanged, optColorCodeC_3.CheckedChanged, optColorCodeC_4.CheckedChanged
        'チャンバー
        If Me.Tag <> "" Then Exit Sub
        DispImage("C")
    End Sub

    Private Sub optColorCodeP_0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optColorCodeP_0.CheckedChanged, optColorCodeP_1.CheckedChanged, optColorCodeP_2.CheckedChanged, optColorCodeP_3.CheckedChanged, optColorCodeP_4.CheckedChanged, optColorCodeP_5.CheckedChanged
        '立上り／立下り
        If Me.Tag <> "" Then Exit Sub
        DispImage("P")
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As System.Int16
        Dim strColorName As String
        Dim cnAccess As New OleDb.OleDbConnection
        Dim cnAdoAccess As String
        Dim cmAccess As New OleDb.OleDbCommand
        Dim bolColumnFlug As Boolean = False
        Dim tableName As String = ""

        cnAdoAccess = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RunCostDB.mdb"
        Try
        With cnAccess
            .ConnectionString = cnAdoAccess
            .Open()
        End With
        tableName = "tblColorName"
        cmAccess.Connection = cnAccess

        ' If no button is checked, the empty string is compared, and it is written whenever it
        ' differs from the stored name.
        strColorName = ""
        For i = 0 To 4
            If optColorCode_B(i).Checked = True Then
                strColorName = strColorName_B(i)
                Exit For
            End If
        Next
        ' Only an UPDATE is issued. If the table has no row for this Kigou, no rows are affected
        ' and nothing is saved.
        If mstrColorCodeName_B <> strColorName Then
            cmAccess.CommandText = "Update " & tableName & " Set ColorName=? WHERE Kigou='B'"
            cmAccess.Parameters.Clear()
            ' OleDb binds "?" by position, so the parameter name is not used. The command is
            ' reused for each kind, which is why Parameters is cleared first.
            cmAccess.Parameters.AddWithValue("@ColorName", strColorName)
            cmAccess.ExecuteNonQuery()
        End If

        strColorName = ""
        For i = 0 To 4
            If optColorCode_C(i).Checked = True Then
                strColorName = strColorName_C(i)
                ' C is saved as "CyanNew". Because mstrColorCodeName_C holds the translated
                ' "Cyan", keeping Cyan selected still differs ("CyanNew" vs "Cyan") and rewrites
                ' the row. A legacy "Cyan" row read as Yellow is left unchanged when Yellow stays
                ' selected.
                If strColorName = "Cyan" Then
                    strColorName = "CyanNew"
                End If
                Exit For
            End If
        Next
        If mstrColorCodeName_C <> strColorName Then
            cmAccess.CommandText = "Update " & tableName & " Set ColorName=? WHERE Kigou='C'"
            cmAccess.Parameters.Clear()
            cmAccess.Parameters.AddWithValue("@ColorName", strColorName)
            cmAccess.ExecuteNonQuery()
        End If

        strColorName = ""
        For i = 0 To 5
            If optColorCode_P(i).Checked = True Then
                strColorName = strColorName_P(i)
                Exit For
            End If
        Next
        If mstrColorCodeName_P <> strColorName Then
            cmAccess.CommandText = "Update " & tableName & " Set ColorName=? WHERE Kigou='P'"
            cmAccess.Parameters.Clear()
            cmAccess.Parameters.AddWithValue("@ColorName", strColorName)
            cmAccess.ExecuteNonQuery()
        End If
        Finally
            ' Always closes the connection. If an update throws, the lines below never run, so the
            ' form stays open without a DialogResult.
            cnAccess.Close()
        End Try
        ' The result is set only after all updates succeed, so a caller seeing OK can reread the
        ' table.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Closes without touching the database; the names read in Activated are discarded with the
        ' form.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
