Imports System.IO
Imports Xunit

''' <summary>017 EFanplanSub07, the estimate cover settings.</summary>
Public Class Part017Tests

    Private Const mcstrKanriNo As String = "T017"

    ''' <summary>
    ''' A run folder with project T017 handed over, the user's KaisyaDB as 002 leaves it (tblKaisyaNew with the
    ''' name columns), remark patterns 1 and 2 in the master MstHeadDB, and SUB07.DAT as the caller writes it.
    ''' </summary>
    Private Shared Function MakeRun(ByVal strType As String) As String
        Dim strRoot As String = MakeRunFolder()
        HandOver(strRoot, mcstrKanriNo, "PlanNo=1")
        Sqlite(Path.Combine(strRoot, "User", "KaisyaDB.mdb"), "CREATE TABLE tblKaisyaNew (Code TEXT(10), NAME_0 TEXT(64), NAME_1 TEXT(64), NAME_2 TEXT(64), NAME_3 TEXT(64), NAME_4 TEXT(64), NAME_5 TEXT(64), NAME_6 TEXT(64), NAME_7 TEXT(64), NAME_8 TEXT(64), KankiName_0 TEXT(64), KankiName_1 TEXT(64), KankiName_2 TEXT(64), PlanName_0 TEXT(64), PQName_0 TEXT(64));" &
               "INSERT INTO tblKaisyaNew (Code,NAME_0,NAME_1) SELECT Code,Name_0,Name_1 FROM tblKaisya;")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHeadDB.mdb"), "INSERT INTO tbl_Bikou (Pat_No,RecNo,Bikou,ColorCodeName,Font_Style) VALUES (1,1,'標準の備考','Black',0),(2,1,'工事費別途','Blue',1),(2,2,'消費税別途','Black',0);")
        File.WriteAllLines(Path.Combine(strRoot, "User", "SUB07.DAT"), {strType, If(strType = "MITU", mcstrKanriNo, ""), "1"})
        Return strRoot
    End Function

    ''' <summary>Opens frmSyoki in-process as the program starts it (settings pointed at the run folder) and waits for its first load.</summary>
    Private Shared Function OpenSyoki(ByVal strRoot As String) As Global.EFanplanSub07.frmSyoki
        PointIni(Global.EFanplanSub07.basFanPlanning.gIni, strRoot)
        Global.EFanplanSub07.basFanPlanning.L_W.KanriNo = mcstrKanriNo
        Dim f As Global.EFanplanSub07.frmSyoki = Global.EFanplanSub07.My.MyProject.Forms.frmSyoki
        f.Show()
        f.Activate()
        Assert.True(PumpUntil(Function() f.Enabled AndAlso CStr(f.Tag) = ""), "the cover did not load")
        Return f
    End Function

    Private Shared Sub CloseSyoki(ByVal f As Global.EFanplanSub07.frmSyoki)
        If Not f.IsDisposed Then f.Close()
        Global.EFanplanSub07.My.MyProject.Forms.frmSyoki = Nothing
        Global.EFanplanSub07.basFanPlanning.gcnDatabase.Close()
    End Sub

    ''' <summary>
    ''' 017-2..017-5, 017-7 (MITU, from 010): the fields typed, delivery date あり→なし, company 101 looked up and its
    ''' branch changed, remark line 1 made red bold through 変更 (frmFontStyle); 登録 (Yes) writes the project's
    ''' tbl_FORM, tbl_Head and tbl_Bikou and the company row, then closes answering -9.
    ''' </summary>
    <Fact>
    Public Sub Register_Mitu_WritesCoverCompanyAndRemarkStyle()
        Dim strRoot As String = MakeRun("MITU")
        Dim strSeen As String = ""
        Dim strCompany As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanplanSub07.frmSyoki = OpenSyoki(strRoot)
                 f.D_In_0.Text = "東京都港区芝1-1"
                 f.D_In_2.Text = "別途"
                 f.D_In_4.Text = "30"
                 f.D_In_7.Text = "図面承認後の手配となります"
                 f.optHyoshi_1.Checked = True
                 f.txtCode.Text = "101"
                 Part014Tests.Press(f, "txtCode_Leave", f.txtCode)
                 strCompany = f.D_InK_1.Text
                 f.D_InK_2.Text = "新宿支店"
                 Using dlg As New DialogAnswers("文字色・スタイル", "OK", "見積表紙登録", "Yes")
                     dlg.OnDialog = Sub(frm)
                                        If frm.Text <> "文字色・スタイル" Then Return
                                        For Each opt As RadioButton In frm.Controls.OfType(Of GroupBox)().SelectMany(Function(g) g.Controls.OfType(Of RadioButton)())
                                            If opt.Text = "赤" OrElse opt.Text = "太字" Then opt.Checked = True
                                        Next
                                    End Sub
                     Part014Tests.Press(f, "lblStyle_0_Click", f.lblStyle_0)
                     Part014Tests.Press(f, "cmdRegist_Click", f.cmdRegist)
                     PumpUntil(Function() f.IsDisposed, 10)
                     strSeen = String.Join("|", dlg.Seen.Select(Function(s) s.Split(":"c)(0)))
                 End Using
                 CloseSyoki(f)
             End Sub)
        Assert.Equal("見本商事株式会社", strCompany)
        Assert.Equal("文字色・スタイル|見積表紙登録", strSeen)
        Dim strDb As String = Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb")
        Assert.Equal("1|101|1", Sqlite(strDb, "SELECT Nouki_Sw,Kaisya_Code,Select_Pat_No FROM tbl_FORM"))
        Assert.Equal("東京都港区芝1-1|別途|30", Sqlite(strDb, "SELECT BASHO_0,UNCHIN_0,KIGEN FROM tbl_Head"))
        Assert.Equal("図面承認後の手配となります|Red|2", Sqlite(strDb, "SELECT Bikou,ColorCodeName,Font_Style FROM tbl_Bikou WHERE Pat_No=1 AND RecNo=1"))
        Assert.Equal("見本商事株式会社|新宿支店", Sqlite(Path.Combine(strRoot, "User", "KaisyaDB.mdb"), "SELECT NAME_0,NAME_1 FROM tblKaisyaNew WHERE Code='101'"))
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB07.DAT")).Trim())
    End Sub

    ''' <summary>
    ''' 017-2, 017-5 rules: entering a field takes its length from the field format (有効期限: 3 digits, IME off);
    ''' 登録 refuses a remark line over its length (登録ﾁｪｯｸ) and a blank company code, and writes nothing.
    ''' </summary>
    <Fact>
    Public Sub Register_Mistakes_RefusedAndNothingWritten()
        Dim strRoot As String = MakeRun("MITU")
        Dim strSeen As String = ""
        Dim strEnter As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanplanSub07.frmSyoki = OpenSyoki(strRoot)
                 f.D_In_4.Focus()
                 Application.DoEvents()
                 strEnter = f.D_In_4.MaxLength & "," & f.D_In_4.ImeMode.ToString()
                 f.D_In_7.Focus()
                 Application.DoEvents()
                 strEnter &= "|" & f.D_In_7.MaxLength & "," & f.D_In_7.ImeMode.ToString()
                 Using dlg As New DialogAnswers()
                     f.D_In_8.Text = New String("あ"c, 46)
                     Part014Tests.Press(f, "cmdRegist_Click", f.cmdRegist)
                     f.D_In_8.Text = "短い備考"
                     f.txtCode.Text = ""
                     Part014Tests.Press(f, "cmdRegist_Click", f.cmdRegist)
                     strSeen = String.Join("|", dlg.Seen)
                 End Using
                 CloseSyoki(f)
             End Sub)
        Assert.Equal("3,Off|90,On", strEnter)
        Assert.Equal("登録ﾁｪｯｸ: 入力した文字数が長すぎます。|EFanPlanSub07: 会社コードは必須です。必ず入力して下さい。", strSeen)
        Assert.Equal("0", Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), "SELECT COUNT(*) FROM tbl_Bikou WHERE Bikou='短い備考' OR Bikou LIKE 'あ%'"))
    End Sub

    ''' <summary>
    ''' 017-9, 017-6: 見積パターン読込 copies the master's remark patterns into the project (colour and style kept)
    ''' and shows pattern 1; choosing パターン２ loads its lines, the first one blue italic.
    ''' </summary>
    <Fact>
    Public Sub Patterns_LoadFromMaster_ThenChoosePattern2()
        Dim strRoot As String = MakeRun("MITU")
        Dim strResult As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanplanSub07.frmSyoki = OpenSyoki(strRoot)
                 Part014Tests.Press(f, "cmdPatRead_Click", f.cmdPatRead)
                 strResult = f.D_In_7.Text & "|"
                 f.cboPtn.SelectedIndex = 1
                 Application.DoEvents()
                 strResult &= f.D_In_7.Text & "," & f.D_In_8.Text & "," & f.D_In_7.ForeColor.Name & "," & f.D_In_7.Font.Italic
                 CloseSyoki(f)
             End Sub)
        Assert.Equal("標準の備考|工事費別途,消費税別途,Blue,True", strResult)
        Assert.Equal("1|1|標準の備考|Black|0" & vbLf & "2|1|工事費別途|Blue|1" & vbLf & "2|2|消費税別途|Black|0",
                     Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), "SELECT Pat_No,CAST(RecNo AS INT),Bikou,ColorCodeName,Font_Style FROM tbl_Bikou ORDER BY Pat_No,RecNo").Replace(vbCr, ""))
    End Sub

    ''' <summary>
    ''' 017-8 (UTIL, from 021): 内容編集 opens 見積表紙備考パターン登録 with the pattern's lines; a changed second line and
    ''' 登録して閉じる (Yes) store pattern 1 in the user's MstHeadDB tbl_Bikou and show it on the cover.
    ''' </summary>
    <Fact>
    Public Sub EditPatterns_Util_SavesMasterRemarks()
        Dim strRoot As String = MakeRun("UTIL")
        Dim strShown As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanplanSub07.frmSyoki = OpenSyoki(strRoot)
                 Using dlg As New DialogAnswers("備考パターン登録", "Yes", "見積表紙備考パターン登録", "-")
                     dlg.OnDialog = Sub(frm)
                                        If frm.Text <> "見積表紙備考パターン登録" Then Return
                                        Dim e As Global.EFanplanSub07.frmEdit = CType(frm, Global.EFanplanSub07.frmEdit)
                                        PumpUntil(Function() CStr(e.Tag) = "", 20)
                                        e.D_In_1.Text = "運賃別途"
                                        Dim btn As Button = e.OK_Button2
                                        frm.BeginInvoke(New Action(Sub() btn.PerformClick()))
                                    End Sub
                     Part014Tests.Press(f, "cmdRegistBikou_Click", f.cmdEdit)
                 End Using
                 strShown = f.D_In_7.Text & "," & f.D_In_8.Text
                 CloseSyoki(f)
             End Sub)
        Assert.Equal("標準の備考,運賃別途", strShown)
        Assert.Equal("1|標準の備考" & vbLf & "2|運賃別途", Sqlite(Path.Combine(strRoot, "User", "MstHeadDB.mdb"), "SELECT CAST(RecNo AS INT),Bikou FROM tbl_Bikou WHERE Pat_No=1 AND Bikou<>'' ORDER BY RecNo").Replace(vbCr, ""))
    End Sub

    ''' <summary>017-1/017-10: started by 021 with "UTIL" in SUB07.DAT it opens the master cover; closing answers -9.</summary>
    <Fact>
    Public Sub StartFromUtility_OpensAndAnswersMinus9OnClose()
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strSub As String = Path.Combine(strRoot, "User", "SUB07.DAT")
        File.WriteAllLines(strSub, {"UTIL", "", "1"})
        Using p As Process = StartExe(strRoot, "EFanPlanSub07.exe")
            Try
                Assert.True(WaitWindow(p, "見積表紙登録"), "the cover window did not open")
                ' Closed once loaded, as a user sees it (UTIL help text): an Alt+F4 taken in Activated's DoEvents leaves Mono's loop running.
                Assert.True(WaitWindow(p, "備考パターンを編集する場合"), "the cover did not load")
                For intTry As Integer = 1 To 3
                    CloseWindow(p)
                    If p.WaitForExit(10000) Then Exit For
                Next
                Assert.True(p.HasExited, "it did not close")
                Assert.Equal("-9", File.ReadAllText(strSub).Trim())
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
End Class
