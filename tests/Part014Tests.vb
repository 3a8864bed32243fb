Imports System.IO
Imports Xunit

''' <summary>014 EFanplanSub04, the FAX cover sheets.</summary>
Public Class Part014Tests

    Private Const mcstrKanriNo As String = "T014"

    ''' <summary>A run folder with project T014 handed over (施主 鈴木工務店, plan "Aプラン", 0.5 回/h) and the given recipient rows.</summary>
    Private Shared Function MakeRun(ByVal ParamArray strRecipients() As String) As String
        Dim strRoot As String = MakeRunFolder()
        HandOver(strRoot, mcstrKanriNo)
        Dim strSql As String = "INSERT INTO tblBukken (Kenmei,Sesyu,VentilationCountCode) VALUES ('FAX邸','鈴木工務店',1); INSERT INTO tblPlan (PlanNo,PlanNameEdit) VALUES (1,'Aプラン');"
        For i As Integer = 0 To strRecipients.Length - 1
            strSql &= "INSERT INTO tblNots03 (RecNo,Aite,Tan,Fax) VALUES (" & (i + 2) & "," & strRecipients(i) & ");"
        Next
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), strSql)
        Return strRoot
    End Function

    ''' <summary>Opens frmFax in-process as its start opens it (settings pointed at the run folder, KanriNo handed over) and waits for the list.</summary>
    Private Shared Function OpenFax(ByVal strRoot As String) As Global.EFanplanSub04.frmFax
        PointIni(Global.EFanplanSub04.basFanPlanning.gIni, strRoot)
        Global.EFanplanSub04.basFanPlanning.L_W.KanriNo = mcstrKanriNo
        Dim f As Global.EFanplanSub04.frmFax = Global.EFanplanSub04.My.MyProject.Forms.frmFax
        f.Show()
        f.Activate()
        Assert.True(PumpUntil(Function() f.lsvAite.Items.Count > 0), "no recipients listed")
        Return f
    End Function

    ''' <summary>Clicks a button as the user does: its handler with the button as sender.</summary>
    Friend Shared Sub Press(ByVal f As Form, ByVal strHandler As String, ByVal ctl As Object)
        f.GetType().GetMethod(strHandler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).Invoke(f, {ctl, EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Private Shared Sub Focus(ByVal f As Global.EFanplanSub04.frmFax, ByVal intRow As Integer)
        f.lsvAite.SelectedItems.Clear()
        f.lsvAite.Items(intRow).Selected = True
        f.lsvAite.FocusedItem = f.lsvAite.Items(intRow)
    End Sub

    Private Shared Sub CloseFax(ByVal f As Global.EFanplanSub04.frmFax)
        If Not f.IsDisposed Then f.Close()
        Global.EFanplanSub04.My.MyProject.Forms.frmFax = Nothing
        Global.EFanplanSub04.basFanPlanning.gcnDatabase.Close()
    End Sub

    ''' <summary>
    ''' 014-2, 014-4: two recipients added through the panel, the second edited, the first deleted; 保存して閉じる
    ''' rewrites tblNots03 as RecNo 1..n in list order (row 1 the project's 施主) and answers Cancel.
    ''' </summary>
    <Fact>
    Public Sub Recipients_AddEditDelete_SavedOnClose()
        Dim strRoot As String = MakeRun()
        Dim strResult As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanplanSub04.frmFax = OpenFax(strRoot)
                 For Each strRow() As String In {New String() {"A設備", "田中", "03-1111"}, New String() {"B商事", "佐藤", "03-2222"}}
                     Press(f, "cmdAite_Click", f.cmdAite_0)
                     f.txtAite_0.Text = strRow(0) : f.txtAite_1.Text = strRow(1) : f.txtAite_2.Text = strRow(2)
                     Press(f, "cmdAdd_Click", f.cmdAdd_0)
                 Next
                 Focus(f, 2)
                 Press(f, "cmdAite_Click", f.cmdAite_1)
                 strResult = f.txtAite_0.Text & "|"
                 f.txtAite_1.Text = "山本"
                 Press(f, "cmdAdd_Click", f.cmdAdd_0)
                 Focus(f, 1)
                 Press(f, "cmdAite_Click", f.cmdAite_2)
                 Press(f, "cmdCancel_Click", f.cmdCancel)
                 strResult &= f.DialogResult.ToString()
                 CloseFax(f)
             End Sub)
        Assert.Equal("B商事|Cancel", strResult)
        Assert.Equal("1|鈴木工務店|鈴木工務店||" & vbLf & "2|B商事|B商事|山本|03-2222",
                     Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), "SELECT RecNo,Aite,Aite_New,Tan,Fax FROM tblNots03 ORDER BY RecNo").Replace(vbCr, ""))
    End Sub

    ''' <summary>
    ''' 014-2 mistakes: adding with all three fields blank, editing with no row chosen and deleting row 0 (the
    ''' project's own 施主) are each refused with a message and leave the list as it was.
    ''' </summary>
    <Fact>
    Public Sub Recipients_Mistakes_RefusedWithMessage()
        Dim strRoot As String = MakeRun("'C電気','伊藤','06-3333'")
        Dim strSeen As String = ""
        Dim intRows As Integer
        OnUi(Sub()
                 Dim f As Global.EFanplanSub04.frmFax = OpenFax(strRoot)
                 Using dlg As New DialogAnswers()
                     Press(f, "cmdAite_Click", f.cmdAite_0)
                     Press(f, "cmdAdd_Click", f.cmdAdd_0)
                     f.lsvAite.SelectedItems.Clear()
                     Press(f, "cmdAite_Click", f.cmdAite_1)
                     Focus(f, 0)
                     Press(f, "cmdAite_Click", f.cmdAite_2)
                     strSeen = String.Join("|", dlg.Seen.Select(Function(s) s.Split(":"c)(0)))
                 End Using
                 intRows = f.lsvAite.Items.Count
                 CloseFax(f)
             End Sub)
        Assert.Equal("EFanplanSub04|送信先編集|送信先削除", strSeen)
        Assert.Equal(2, intRows)
    End Sub

    ''' <summary>
    ''' 014-3: 詳細追加・編集 with lines 1 and 3 written and 右寄せ chosen stores six tblNots04 rows (blank lines as
    ''' ' ', one alignment for all); opening the panel again reads them back.
    ''' </summary>
    <Fact>
    Public Sub Notes_SavedWithAlignment_ReadBack()
        Dim strRoot As String = MakeRun()
        Dim strResult As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanplanSub04.frmFax = OpenFax(strRoot)
                 Press(f, "cmdEdit_Click", f.cmdEdit)
                 f.txtBikou_0.Text = "図面在中"
                 f.txtBikou_2.Text = "至急ご確認下さい"
                 f.optAlign_2.Checked = True
                 Press(f, "cmdAddB_Click", f.cmdAddB_0)
                 f.txtBikou_2.Text = ""
                 f.optAlign_0.Checked = True
                 Press(f, "cmdEdit_Click", f.cmdEdit)
                 strResult = f.txtBikou_2.Text & "|" & f.optAlign_2.Checked
                 CloseFax(f)
             End Sub)
        Assert.Equal("至急ご確認下さい|True", strResult)
        Assert.Equal("1|図面在中|2,2| |2,3|至急ご確認下さい|2,4| |2,5| |2,6| |2",
                     Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), "SELECT group_concat(RecNo||'|'||Bikou||'|'||Align) FROM (SELECT * FROM tblNots04 ORDER BY RecNo)"))
    End Sub

    ''' <summary>
    ''' 014-5: 印刷ﾌﾟﾚﾋﾞｭｰ with two of three recipients checked, centred notes and 送信枚数 3 copies FAX送信表.XLS (the shipped
    ''' template, B送信案内-C marked) to the project's Work.XLS, fills one sheet per checked recipient from B送信案内-C (date,
    ''' number, count fitting its column K so that it prints whole, company,
    ''' person, FAX, project, 0.5回/h, plan, notes), drops the B sheets, previews each sheet and deletes the work book.
    ''' </summary>
    <Fact>
    Public Sub Preview_OneSheetPerCheckedRecipient()
        Dim strRoot As String = MakeRun("'A設備','田中','03-1111'", "'B商事','佐藤','03-2222'")
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"), "INSERT INTO tblNots04 (RecNo,Bikou,Align) VALUES (1,'図面在中',1),(2,' ',1);")
        Dim book As ExcelStandIn.XlWorkbook = New ExcelStandIn.XlApplication().Workbooks.Open(Path.Combine(strRoot, "Msta", "FAX送信表.XLS"))
        book.WorkSheets("B送信案内-C").Cells(1, 1).Value = "中央"
        book.Save()
        book.Close()
        Dim strSheets As New List(Of String)
        Dim intPreviews As Integer
        OnUi(Sub()
                 Dim f As Global.EFanplanSub04.frmFax = OpenFax(strRoot)
                 f.lsvAite.Items(1).Checked = False
                 f.txtCnt.Text = "3"
                 Using dlg As New DialogAnswers()
                     dlg.OnDialog = Sub(frm)
                                        If frm.Text <> "印刷プレビュー" OrElse strSheets.Count > 0 Then Return
                                        Dim b As Object = Global.EFanplanSub04.basExcel.xlsBook
                                        For i As Integer = 1 To b.WorkSheets.Count
                                            Dim s As Object = b.WorkSheets(i)
                                            strSheets.Add(s.Name & ":" & s.Cells(1, 1).Value & "," & s.Cells(1, 11).Value & "," & s.Cells(2, 11).Value & "," & s.Cells(23, 11).Value & "," & Part019Tests.FitsItsColumn(s, 23, 11) & "," & s.Cells(4, 1).Value & "," &
                                                          s.Cells(6, 2).Value & "," & s.Cells(8, 1).Value & "," & s.Cells(33, 1).Value & "," & s.Cells(42, 1).Value & "," & s.Cells(43, 1).Value & "," & s.Cells(54, 2).Value)
                                        Next
                                    End Sub
                     Press(f, "cmdPrint_Click", f.cmdPrint_0)
                     intPreviews = dlg.Seen.Where(Function(s) s = "印刷プレビュー").Count()
                 End Using
                 CloseFax(f)
             End Sub)
        Dim s0 As String = "中央," & Format(Now, "yyyy/MM/dd") & "," & mcstrKanriNo & ",送信枚数（本紙含む） 3 枚,True,"
        Dim sTail As String = ",　お客様ＦＡＸ：{0},件名　FAX邸　換気見積プラン資料送付の件,  換気システム:0.5回/h,    Aプランによる全体計画換気プラン,図面在中"
        Assert.Equal("送信案内0:" & s0 & "鈴木工務店,　様" & String.Format(sTail, "") & "|" &
                     "送信案内2:" & s0 & "B商事,佐藤　様" & String.Format(sTail, "03-2222"), String.Join("|", strSheets))
        Assert.Equal(2, intPreviews)
        Assert.False(File.Exists(Path.Combine(strRoot, "Work", mcstrKanriNo, mcstrKanriNo & "Work.XLS")), "the work book was not deleted")
    End Sub

    ''' <summary>014-1: a saved recipient with no company name (only 担当 and FAX) is listed with an empty name, not the previous row's.</summary>
    <Fact>
    Public Sub Recipients_RowWithoutCompany_ListedBlank()
        Dim strRoot As String = MakeRun("'A設備','田中','03-1111'", "'','佐藤','06-2222'")
        Dim strNames As String = ""
        OnUi(Sub()
                 Dim f As Global.EFanplanSub04.frmFax = OpenFax(strRoot)
                 strNames = String.Join("|", f.lsvAite.Items.Cast(Of ListViewItem).Select(Function(it) it.SubItems(1).Text))
                 CloseFax(f)
             End Sub)
        Assert.Equal("鈴木工務店|A設備|", strNames)
    End Sub

    ''' <summary>014-1: started by 010 with the project handed over, it opens and seeds the first recipient row.</summary>
    <Fact>
    Public Sub Start_LoadsTheRecipientsOfTheProject()
        Dim strRoot As String = MakeRunFolderWithExes()
        HandOver(strRoot, "T014")
        Dim strDb As String = Path.Combine(strRoot, "Work", "T014", "EFanPlan.mdb")
        Using p As Process = StartExe(strRoot, "EFanPlanSub04.exe", "T014")
            Try
                Assert.True(WaitWindow(p, "送信"), "the FAX cover window did not open")
                Assert.True(PumpUntil(Function() Sqlite(strDb, "select count(*) from tblNots03 where RecNo=1") = "1"), "no first recipient row")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>014-1: without the project's database it closes at once.</summary>
    <Fact>
    Public Sub Start_WithoutTheProjectCloses()
        Dim strRoot As String = MakeRunFolderWithExes()
        File.WriteAllLines(Path.Combine(strRoot, "EFanLink_10.ini"), {"[Link]", "KanriNo=NONE"})
        Using p As Process = StartExe(strRoot, "EFanPlanSub04.exe", "NONE")
            Try
                Assert.True(p.WaitForExit(60000), "it did not close")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
End Class
