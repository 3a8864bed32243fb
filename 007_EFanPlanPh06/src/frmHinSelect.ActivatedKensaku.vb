' Runs the part-number selection dialog from its first activation through search and cancel. Load
' tags the form "Initialize", and the next Activated does one-time setup from frmMain's current
' symbol row. That setup either fills the device list or opens the search panel for kinds with too
' many part numbers, and in symbol-paste mode it may prefill txtHinban from PrePN.mdb. Cancel
' restores frmMain's checkbox and grid row saved during setup, and the search button opens
' frmKensaku, then saves the two production checkboxes to L_W.
Imports C1.Win.C1FlexGrid
Imports EFanPlanPh06.Common


Imports System.Data.OleDb

Partial Public Class frmHinSelect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' mintKikiListPesMain was captured at setup: 1 if frmMain's checkbox was checked and allowed,
    ''' else 0. Cancel forces frmMain's checkbox back to that state and returns its grid to
    ''' mintSymbolRow_Main. In paste mode neither value was captured, so both are skipped.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        If MintSymbolPasteMode = 1 Then
            '記号貼付け時 
        Else
            If mintKikiListPesMain = 0 Then
                If frmMain.chkKikiListPes.Checked = True Then
                    frmMain.chkKikiListPes.Checked = False
                End If
            Else
                If frmMain.chkKikiListPes.Checked = False Then
                    frmMain.chkKikiListPes.Checked = True
                End If
            End If
            frmMain.flexSymbol.Row = mintSymbolRow_Main
        End If
        ' Paste mode is cleared on every cancel, so the next opening starts in normal mode unless
        ' a caller sets it again.
        MintSymbolPasteMode = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmHinSelect_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim sglRowOld As Short
        Dim intKind As Short = 0
        If Me.Tag = "Initialize" Then

            With Me.txtHinban
                .Text = ""
                .CharacterCasing = CharacterCasing.Upper
            End With
            With Me.panKensaku
                .Visible = False
            End With

            ' Only 1 means checked. cmdKensaku_Click writes these same L_W values back, so the
            ' choice carries into the next opening.
            If L_W.SelectSeisan = 1 Then
                chkSeisanFlg.Checked = True
            Else
                chkSeisanFlg.Checked = False
            End If

            If L_W.SelectSeisan2 = 1 Then
                chkSeisanFlg2.Checked = True
            Else
                chkSeisanFlg2.Checked = False
            End If

            With Me.chkKikiListPes
                .Checked = False
                .Visible = False
                .TabStop = False
            End With
            Me.mintKikiListPes = 0
            Me.mintKikiListPesMain = 0

            If MintSymbolPasteMode = 1 Then
                '記号貼付け時 
            Else
                With Me.chkKikiListPes
                    .Checked = False
                    If frmMain.chkKikiListPes.Checked = True Then
                        .Checked = True
                        mintKikiListPes = 1
                        mintKikiListPesMain = 1
                    Else
                        mintKikiListPesMain = 0
                    End If

                    mintSymbolRow_Main = frmMain.flexSymbol.Row
                    ' In eco mode the checkbox is shown. With PlanGroupNo 1 it is disabled and
                    ' both flags are zeroed, so Cancel would uncheck frmMain's box even if it was
                    ' checked before; outside eco mode the same zeroing applies.
                    If gIni.intEcoMode = 1 Then
                        .Visible = True
                        If L_W.PlanGroupNo = 1 Then
                            .Enabled = False
                            mintKikiListPes = 0
                            mintKikiListPesMain = 0
                        Else
                            .Enabled = True
                        End If
                    Else
                        .Visible = False
                        mintKikiListPes = 0
                        mintKikiListPesMain = 0
                    End If
                End With
            End If

            Me.Tag = ""

            ' Row 0's displayed height is saved before the list is filled.
            Me.mintHinbanRowHeight = Me.flexHinban.Rows(0).HeightDisplay
            Dim intI As Integer
            ' CIntSafty reads KikiFlg of frmMain's current row. For the five listed values (the
            ' PAC/RAC set kinds named in the message) KikiList_Set is skipped. Instead the count
            ' controls are hidden, panKensaku is placed at left 0, top 258, and OK stays disabled
            ' until the user narrows the list.
            intI = CIntSafty(frmMain.flexSymbol(frmMain.flexSymbol.Row, SymbolIdx.KikiFlg))

            Select Case intI

                Case 400, 450, 432, 470, 472
                    Me.lblDaisu.Visible = False
                    Me.NumDai.Visible = False
                    Me.panMes_PAC.Visible = True
                    Me.lblMess_PAC.Text = "先に「品番検索欄」に何らかの文字を" & ControlChars.CrLf _
                                        & "入力して品番を絞り込んでください！！" & ControlChars.CrLf _
                                        & "　（PAC、RACのセット品番は品番数が多いため）"
                    Me.panMes.BringToFront()
                    ' DoEvents lets the message panel repaint before the search panel is shown.
                    Application.DoEvents()
                    With Me.panKensaku
                        .Visible = True
                        .Left = 0
                        .Top = 258
                    End With
                    Me.OK_Button.Enabled = False
                Case Else
                    KikiList_Set()
            End Select

            ' Runs only in paste mode and only when the search panel is showing, that is, for the
            ' five kinds above. TypeFlg is inlined as an integer and the column-4 code is passed
            ' as a parameter, with Nothing sent as "".
            If MintSymbolPasteMode = 1 Then
                With Me.panKensaku
                    If .Visible = True Then
                        Dim strConnection As String
                        Dim FileName As String
                        FileName = gIni.strUserFolder + "\PrePN.mdb"
                        Dim strSQL As String

                        Dim con As New OleDbConnection()
                        Dim cmd As New OleDbCommand()
                        Dim dr As OleDbDataReader
                        Dim intTypeFlg As Integer
                        Dim strKubunKigou As String = ""
                        Dim strSearchString As String = ""


                        strKubunKigou = frmMain.flexSymbol(frmMain.flexSymbol.Row, 4)
                        intTypeFlg = CIntSafty(frmMain.flexSymbol(frmMain.flexSymbol.Row, SymbolIdx.KikiFlg))

                        strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + FileName
                        With con
                            .ConnectionString = strConnection
                            .Open()
                        End With
                        cmd.Connection = con

                        strSearchString = ""
                        cmd.CommandText = "select * from tblPreString WHERE TypeFlg=" & intTypeFlg _
                            & " AND KubunKigou=? Order by TypeFlg,KubunKigou"
                        cmd.Parameters.AddWithValue("?", If(strKubunKigou, ""))

                        dr = cmd.ExecuteReader
                        If dr.HasRows = False Then
                        Else
                            Do While dr.Read()
                                strSearchString = Trim(dr("SearchString").ToString)
                                Exit Do
                            Loop
                        End If
                        dr.Close()

                        con.Close()


                        If Trim(strSearchString) <> "" Then
                            Me.txtHinban.Text = Trim(strSearchString)
                        End If
                    End If
                End With
            End If

        End If

    End Sub

    Private Sub frmHinSelect_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated

    End Sub

    Private Sub frmHinSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Marks the form so the next Activated runs its one-time setup.
        Me.Tag = "Initialize"
    End Sub

    Private Sub cmdKensaku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKensaku.Click
        Dim strKigou As String
        ' Column 4 of frmMain's current row holds the category code. Outside paste mode a
        ' non-empty mstrGFKigou takes its place. For example, "A" gives grille labels with fields
        ' 5 and 6 hidden, "F" shows all seven hood fields, and any other code leaves frmKensaku's
        ' labels as they were last set.
        strKigou = frmMain.flexSymbol(frmMain.flexSymbol.Row, 4)
        If MintSymbolPasteMode = 0 Then
            If mstrGFKigou <> "" Then
                strKigou = mstrGFKigou
            End If
        End If
        Select Case strKigou
            Case "F", "E"
                frmKensaku.Text = "フード品番絞込み"
                frmKensaku.lblHood_0.Text = "ダクト径:"
                frmKensaku.lblHood_1.Text = "材　質："
                frmKensaku.lblHood_2.Text = "形　状："
                frmKensaku.lblHood_3.Text = "用　途："
                frmKensaku.lblHood_4.Text = "ＦＤ："
                frmKensaku.lblHood_5.Text = "ガラリ："
                frmKensaku.lblHood_6.Text = "防虫網："
                frmKensaku.lblHood_5.Visible = True
                frmKensaku.cboHood_5.Visible = True
                frmKensaku.lblHood_6.Visible = True
                frmKensaku.cboHood_6.Visible = True
            Case "H", "A", "G", "a"
                frmKensaku.Text = "グリル品番絞込み"
                frmKensaku.lblHood_0.Text = "ダクト径:"
                frmKensaku.lblHood_1.Text = "形　状："
                frmKensaku.lblHood_2.Text = "フィルタ："
                frmKensaku.lblHood_3.Text = "風量調整："
                frmKensaku.lblHood_4.Text = "エルボ："
                frmKensaku.lblHood_5.Visible = False
                frmKensaku.cboHood_5.Visible = False
                frmKensaku.lblHood_6.Visible = False
                frmKensaku.cboHood_6.Visible = False
        End Select

        ' After the modal search closes, both checkbox states are stored in L_W as 1 or 0 for the
        ' next Initialize, then DisplaySeisan refreshes the display.
        frmKensaku.ShowDialog()
        If chkSeisanFlg.Checked = True Then
            L_W.SelectSeisan = 1
        Else
            L_W.SelectSeisan = 0
        End If
        If chkSeisanFlg2.Checked = True Then
            L_W.SelectSeisan2 = 1
        Else
            L_W.SelectSeisan2 = 0
        End If

        DisplaySeisan()

    End Sub

    Private Sub NumDai_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumDai.ValueChanged
        ' Keeps MintSetDai in step with every change of NumDai.
        MintSetDai = NumDai.Value
    End Sub

End Class
