' Takes the part number chosen in the grid and writes it, plus the sizes, color or louver, notch
' and hood symbol derived from it, into fields declared outside this method, then closes the
' dialog with OK. The steps run in a fixed order. First it checks that a row is selected and
' visible. Then it reads the current row of the main symbol grid, whose symbol code (MstrKigou)
' picks every later branch. Then it fills the fields, opening sub-dialogs only for some codes.
' When MintSymbolPasteMode is 1, the choice and the search text are also saved into PrePN.mdb in
' the user folder, keyed by type flag and symbol code.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Partial Public Class frmHinSelect
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Any early Exit Sub leaves the dialog open and DialogResult unset. Fields already written
    ''' before that point keep their new values.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '選択された品番をメイン画面に
        Dim intNotchCnt As Short
        Dim proCnt As Short
        Dim intNotchType As Short

        Dim BikouFlg As Short
        Dim TysFlg As Short
        Dim TmpSelectrow As Short
        Dim intKikiFlgN As Short
        Dim strTyScale As String
        Dim strKigou As String
        Dim strK As String
        Dim strSymbolName As String

        intNotchCnt = 0

        ' Data rows are scanned from index 1 below, so a count of 1 means only the header row
        ' exists.
        If flexHinban.Rows.Count = 1 Then
            MsgBox("品番が選択されていません。" & vbCrLf & "品番を選択するか、「ｷｬﾝｾﾙ」ﾎﾞﾀﾝで画面を閉じて下さい。", MsgBoxStyle.OkOnly, "品番決定")
            Exit Sub
        End If

        '生産終了品による品番決定制御
        proCnt = 0
        TmpSelectrow = flexHinban.Row
        If flexHinban.Rows.Count > 1 Then
            ' The loop reuses TmpSelectrow, so its earlier value is discarded. proCnt becomes 1
            ' once any data row has a nonzero displayed height, that is, once any row is not
            ' hidden by the end-of-production filters.
            For TmpSelectrow = 1 To flexHinban.Rows.Count - 1
                If flexHinban.Rows(TmpSelectrow).HeightDisplay > 0 Then
                    proCnt = 1
                    Exit For
                End If
            Next
        End If

        ' The message is shown only when no data row is visible and the cursor row is also hidden.
        ' The cursor row is checked again here because the loop changed TmpSelectrow.
        If proCnt = 0 Then
            TmpSelectrow = flexHinban.Row
            If flexHinban.Rows(TmpSelectrow).HeightDisplay = 0 Then
                MsgBox("「生産終了品を除外する」「生産終了予定を除外する」" & vbCrLf & " のチェックによって品番一覧に表示される品番がありません。" & vbCrLf & "チェックをはずしてください。", MsgBoxStyle.Information, "生産終了チェック確認")
                Exit Sub
            End If
        End If

        Debug.Print(frmMain.flexSymbol.Row)
        '機器デートを上書き書き込み
        MintKikiType = frmMain.flexSymbol.Item(frmMain.flexSymbol.Row(), 5)
        MstrKigou = frmMain.flexSymbol.Item(frmMain.flexSymbol.Row(), 4)

        ' A "-" in column 6 stores 999. Code "t" skips the conversion because its size comes from
        ' column 2 later. Any other text is converted with CShort.
        If Trim(CStr(flexHinban.Item(flexHinban.Row, 6))) = "-" Then
            MintDsize = 999
        ElseIf MstrKigou = "t" Then
        Else
            MintDsize = CShort(flexHinban.Item(flexHinban.Row(), 6))
        End If


        MstrHinban = CStr(flexHinban.Item(flexHinban.Row(), 1))
        MstrTypeName = CStr(flexHinban.Item(flexHinban.Row(), 2))
        MintKikiFlg_N = CInt(flexHinban.Item(flexHinban.Row, 28))
        MintShapeType = CShort(flexHinban.Item(flexHinban.Row, 12)) '角丸対応

        ' A size of 0 with a positive width is replaced by Cal_De3(width, height). Width and
        ' height are stored only when the width is positive, so a width of 0 leaves MintDsize_W
        ' and MintDsize_H at their earlier values.
        If MintDsize = 0 And CLngSafty(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.DsizeW)) > 0 Then
            MintDsize = Cal_De3(CShort(CLngSafty(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.DsizeW))), CShort(CLngSafty(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.DsizeH))))
        End If
        If CLngSafty(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.DsizeW)) > 0 Then
            MintDsize_W = CLngSafty(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.DsizeW))
            MintDsize_H = CLngSafty(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.DsizeH))
        End If
        ' For codes B, T and t, the size is taken from column 2, the same column as the type name.
        ' This overrides every size set above.
        If MstrKigou = "B" Then
            MintDsize = flexHinban.Item(flexHinban.Row, 2)
        End If
        'ＳＴＤ用  ＭＯＤＥＬTYPEを取得
        If MstrKigou = "T" Then
            MintDsize = flexHinban.Item(flexHinban.Row, 2)
        End If

        If MstrKigou = "t" Then
            MintDsize = flexHinban.Item(flexHinban.Row, 2)
        End If

        '判定用
        strTyScale = MstrHinban

        ' Only the first record that has CRType or LVType decides the result. A record with both
        ' gives 1. When no record matches, BikouFlg keeps its default of 0 and the color is
        ' cleared.
        If MstrKigou = "D" Or MstrKigou = "V" Or MstrKigou = "v" Then
            gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN='" & strTyScale & "' Order by MainPN"

            gdbRDMst = gcmdMst.ExecuteReader
            Do While (gdbRDMst.Read())
                If IsDBNull(gdbRDMst("CRType")) = False Then
                    BikouFlg = 1
                    Exit Do
                ElseIf IsDBNull(gdbRDMst("LVType")) = False Then
                    BikouFlg = 2
                    Exit Do
                End If
            Loop

            ' The shared reader is closed before any sub-dialog opens.
            gdbRDMst.Close()

            ' The color is cleared before the dialog opens, so Cancel leaves it empty.
            If BikouFlg = 1 Then
                'プロペラファンは基本フォームをカラーに
                MstrColor = ""
                frmColor.lblHinban.Text = "品番：" & MstrHinban
                If frmColor.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    MstrColor = frmColor.cboColor.Text
                    frmColor.Dispose()
                Else
                    frmColor.Dispose()
                End If
            ElseIf (BikouFlg = 2) Then
                frmLouver.lblHinban.Text = "品番：" & MstrHinban
                frmLouver.MstrHinbanD = MstrHinban
                frmLouver.MstrLVHinban = MstrColor
                If frmLouver.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    MstrColor = frmLouver.MstrLVHinban
                    frmLouver.Dispose()
                Else
                    frmLouver.Dispose()
                End If
            Else
                MstrColor = ""
            End If
        End If

        If MstrKigou = "D" Or MstrKigou = "V" Or MstrKigou = "v" Then
            'Notch選択
            MintNotch = basCommon.CIntSafty(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.Notch))
            intNotchType = basCommon.CIntSafty(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.Notchtype))
            MintNotchType = intNotchType

            ' When this flag check returns 1, notch 1 is forced without asking the user.
            If basKikiFlg_N.IsKityou_51New(MintKikiFlg_N) = 1 Then
                MintSelectNotch = 1
            ElseIf MintNotch > 1 Then

                frmNotch.lblHinban.Text = "品番：" & MstrHinban
                ' Cancelling the notch dialog stops the whole OK action. The part number, sizes
                ' and color set above stay written.
                If frmNotch.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' The chosen text is copied into cboNotchAll so that its index gives a 1-based
                    ' notch number. For example, the third entry gives 3.
                    frmNotch.cboNotchAll.Text = frmNotch.cboNotch.Text
                    MintSelectNotch = frmNotch.cboNotchAll.SelectedIndex + 1


                    ' For rows flagged by IsGyoumu10, the notch value is read from lstNotch10 at
                    ' the same index as cboNotch. For example, index 2 uses item 2 converted to
                    ' Short, so the two lists must line up item for item.
                    If (basKikiFlg_N.IsGyoumu10(MintKikiFlg_N) = 1) Then
                        Dim i As Integer = 0
                        i = frmNotch.cboNotch.SelectedIndex
                        MintSelectNotch = CShort(frmNotch.lstNotch10.Items(i))
                    End If
                    frmNotch.Dispose()
                Else
                    frmNotch.Dispose()
                    Exit Sub
                End If

            Else
                ' With 0 or 1 notches, the count itself is used as the selection.
                MintSelectNotch = MintNotch
            End If

        End If

        ' Codes C and c take the shape type from the Noti_2 column, replacing the value read from
        ' column 12.
        If MstrKigou = "C" Or MstrKigou = "c" Then
            MintShapeType = basCommon.CIntSafty(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.Noti_2))
        End If

        ' Codes T and t take the shape type from Noti_3 instead.
        If MstrKigou = "T" Then
            MintShapeType = basCommon.CIntSafty(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.Noti_3))
        End If

        If MstrKigou = "t" Then
            MintShapeType = basCommon.CIntSafty(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.Noti_3))
        End If

        strSymbolName = ""


        Select Case MstrKigou
            Case "H", "A", "G", "a"
                ' The outlet shape text in column 13 maps to TysFlg. Round gives 1, square gives
                ' 2, wall, rectangle and line type give 3, and vent box gives 4. Unknown text
                ' gives 1, or 3 for code "a".
                If Trim(CStr(flexHinban.Item(flexHinban.Row, 13))) = "丸" Then
                    TysFlg = 1
                ElseIf Trim(CStr(flexHinban.Item(flexHinban.Row, 13))) = "角" Then
                    TysFlg = 2
                ElseIf Trim(CStr(flexHinban.Item(flexHinban.Row, 13))) = "壁" Or _
                       Trim(CStr(flexHinban.Item(flexHinban.Row, 13))) = "長方形" Then
                    TysFlg = 3
                ElseIf Trim(CStr(flexHinban.Item(flexHinban.Row, 13))) = "換気BOX" Then
                    TysFlg = 4
                ElseIf Trim(CStr(flexHinban.Item(flexHinban.Row, 13))) = "ライン形" Then
                    TysFlg = 3
                Else
                    TysFlg = 1                '丸が標準形状
                    If MstrKigou = "a" Then TysFlg = 3
                End If

                'フード置き換えシンボル記号取得
                strKigou = frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 4)

                'パートコード
                strK = frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 1)

                ' strKigou and intKikiFlgN are re-read from the same main row as MstrKigou and
                ' MintKikiType, so their values match those fields.
                intKikiFlgN = frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 5)

                ' Codes H and G get intake symbols and codes A and a get outlet symbols. A vent
                ' box (4) reuses the square ("2") symbol.
                If strKigou = "H" Or strKigou = "G" Then
                    Select Case TysFlg
                        Case 1
                            strSymbolName = "AirIn"
                        Case 2
                            strSymbolName = "AirIn2"
                        Case 3
                            strSymbolName = "AirIn3"
                        Case 4
                            strSymbolName = "AirIn2"
                    End Select
                Else
                    Select Case TysFlg
                        Case 1
                            strSymbolName = "AirOut"
                        Case 2
                            strSymbolName = "AirOut2"
                        Case 3
                            strSymbolName = "AirOut3"
                        Case 4
                            strSymbolName = "AirOut2"
                    End Select
                End If


                'フード識別子にセット
                Select Case Trim(CStr(flexHinban.Item(flexHinban.Row, 13)))
                    Case "丸"
                        MintKikiType = 1
                        MstrSymbol = strSymbolName
                    Case "角"
                        MintKikiType = 2
                        MstrSymbol = strSymbolName
                    Case "壁", "長方形"
                        MintKikiType = 3
                        MstrSymbol = strSymbolName
                    Case "換気BOX"
                        MintKikiType = 4
                        MstrSymbol = strSymbolName
                    Case "ライン形"
                        MintKikiType = 5
                        MstrSymbol = strSymbolName
                    Case Else
                        MintKikiType = 1
                        MstrSymbol = strSymbolName

                        'ライン形選択にもかかわらず「a」で呼び出し不可となるため
                        If MstrKigou = "a" Then
                            MintKikiType = 5
                            MstrSymbol = strSymbolName
                        End If
                End Select

                ' The chosen symbol name travels to the main form in the Tag of its symbol grid.
                frmMain.flexSymbol.Tag = strSymbolName

        End Select

        'シンボル別にオプションを設定

        Select Case MstrKigou
            Case "H", "A", "G", "a"
                'フードのグリラー装置追加
                MstrGrillOpt = CStr(basCommon.CIntSafty(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.Hood_12)))
                MstrGrillOpt = MstrGrillOpt & CStr(basCommon.CIntSafty(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.Hood_13)))
                MstrGrillOpt = MstrGrillOpt & CStr(basCommon.CIntSafty(flexHinban.Item(flexHinban.Row, frmMain.HinbanSelectIndex.Hood_14)))

        End Select

        ' The hood file is loaded for H, A, G, F and E, but not for "a", even though "a" got grill
        ' options above.
        Select Case MstrKigou
            Case "H", "A", "G", "F", "E"
                Call Gril_Hood_File(MstrKigou, 1)
            Case Else
        End Select

        If MintSymbolPasteMode = 1 Then

            Dim MDBFile As String
            Dim strPreKigou As String
            Dim typeFlg As Short
            Dim bolRes As Boolean
            Dim strConnect As String

            ' Selections are saved per user in PrePN.mdb under the user folder from the ini
            ' settings.
            MDBFile = gIni.strUserFolder & "\PrePN.mdb"

            'コネクトオブジェクトを宣言
            Dim Con As New OleDbConnection
            'コマンドオブジェクトを宣言
            Dim Com As New OleDbCommand
            Dim rc As OleDbDataReader

            Dim F As Short

            strPreKigou = ""
            F = 0

            strPreKigou = frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 4)    'シンボル記号
            ' The key is the type flag column of the main row plus the symbol code. F is numeric
            ' and is inserted into the SQL text, while the code goes in as a parameter.
            F = basCommon.CIntSafty(frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, basZumen.SymbolIdx.KikiFlg))

            ' Code "a" does not save a part number to tblPrePN.
            If strPreKigou = "a" Then
            Else
                strConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MDBFile

                With Con
                    'データーベース プロパイダーメソッドを設定します。
                    .ConnectionString = strConnect
                    '接続します。
                    .Open()
                End With


                'データベースにコネクトする
                Com.Connection = Con
                ' The existence check and insert ensure that the UPDATE below has a row to change.
                ' OleDb matches "?" parameters by position, so the order of the AddWithValue calls
                ' must follow the order of the placeholders.
                Com.CommandText = "select * from tblPrePN WHERE TypeFlg=" & F & " AND KubunKigou=? Order by TypeFlg,KubunKigou"
                Com.Parameters.Clear()
                Com.Parameters.AddWithValue("KubunKigou", If(strPreKigou, ""))
                rc = Com.ExecuteReader
                bolRes = rc.HasRows
                rc.Close()

                If bolRes <> True Then
                    Com.CommandText = "INSERT INTO tblPrePN (TypeFlg,KubunKigou) VALUES (" & F & ",?)"
                    Com.Parameters.Clear()
                    Com.Parameters.AddWithValue("KubunKigou", If(strPreKigou, ""))
                    Com.ExecuteNonQuery()
                End If

                Com.CommandText = "UPDATE tblPrePN SET "
                Com.CommandText = Com.CommandText & "MainPN=?,"
                Com.CommandText = Com.CommandText & " KikiFlg_N=" & MintKikiFlg_N
                Com.CommandText = Com.CommandText & " WHERE TypeFlg=" & F & " AND KubunKigou=?"
                Com.Parameters.Clear()
                ' MainPN is added first and KubunKigou second, matching the two "?" placeholders
                ' in the UPDATE text.
                Com.Parameters.AddWithValue("MainPN", If(MstrHinban, ""))
                Com.Parameters.AddWithValue("KubunKigou", If(strPreKigou, ""))
                Com.ExecuteNonQuery()
            End If

            ' The search text is saved only while the search panel is shown and the text box is
            ' not blank.
            If panKensaku.Visible = True Then


                If Trim(txtHinban.Text) <> "" Then

                    'データーベース テーブルを照会
                    Com.CommandText = "select * from tblPreString WHERE TypeFlg=" & F & " AND KubunKigou=? Order by TypeFlg,KubunKigou"
                    Com.Parameters.Clear()
                    Com.Parameters.AddWithValue("KubunKigou", If(strPreKigou, ""))
                    rc = Com.ExecuteReader
                    bolRes = rc.HasRows
                    rc.Close()

                    If bolRes <> True Then
                        Com.CommandText = "INSERT INTO tblPreString (TypeFlg,KubunKigou) VALUES (" & F & ",?)"
                        Com.Parameters.Clear()
                        Com.Parameters.AddWithValue("KubunKigou", If(strPreKigou, ""))
                        Com.ExecuteNonQuery()
                    End If

                    Com.CommandText = "UPDATE tblPreString SET "
                    Com.CommandText = Com.CommandText & "SearchString=?,"
                    Com.CommandText = Com.CommandText & " KikiFlg_N=" & MintKikiFlg_N
                    Com.CommandText = Com.CommandText & " WHERE TypeFlg=" & F & " AND KubunKigou=?"
                    Com.Parameters.Clear()
                    Com.Parameters.AddWithValue("SearchString", Trim(txtHinban.Text))
                    Com.Parameters.AddWithValue("KubunKigou", If(strPreKigou, ""))
                    Com.ExecuteNonQuery()
                End If

            End If


            Con.Close()

        End If
        ' In normal mode, the main form's copy-from-master checkbox is set from
        ' mintKikiListPesMain (0 unchecks, anything else checks). The symbol grid's row is then
        ' restored to mintSymbolRow_Main.
        If MintSymbolPasteMode = 1 Then
        Else
            If mintKikiListPesMain = 0 Then     '品番マスターからコピー
                If frmMain.chkKikiListPes.Checked = True Then
                    frmMain.chkKikiListPes.Checked = False   '品番マスターからコピー、オフ
                End If
            Else
                If frmMain.chkKikiListPes.Checked = False Then
                    frmMain.chkKikiListPes.Checked = True
                End If
            End If
            frmMain.flexSymbol.Row = mintSymbolRow_Main
        End If

        ' Paste mode is reset on every successful OK, so the next time the dialog opens it starts
        ' in normal mode.
        MintSymbolPasteMode = 0

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
