Imports System.IO
Imports Xunit

''' <summary>
''' The stand-in rules the jobs rest on, each reached through a part's own code as the part sends it:
''' the Jet stand-in (SELECT INTO from another file, the missing-table error, ALTER TABLE ... ADD, the
''' Tables schema) and the grid stand-in (fixed-row indexing, sort, BeforeEdit and its Cancel).
''' The Excel stand-in's path (022's sheet written and read back) is in Part022Tests.
''' </summary>
Public Class StandInRulesTests

    ''' <summary>Runs one statement with the sqlite3 command on a run folder's database and returns its output.</summary>
    Friend Shared Function Sql(ByVal strDb As String, ByVal strSql As String) As String
        Dim psi As New ProcessStartInfo("sqlite3", """" & strDb & """")
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        psi.RedirectStandardOutput = True
        psi.StandardOutputEncoding = System.Text.Encoding.UTF8
        Using p As Process = Process.Start(psi)
            Using w As New StreamWriter(p.StandardInput.BaseStream, New System.Text.UTF8Encoding(False))
                w.WriteLine(strSql)
            End Using
            Dim strOut As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return strOut.Trim()
        End Using
    End Function

    ''' <summary>A project database as 002 makes it (a copy of Msta\EFanPlanOriginal.mdb) with its tblBukken row.</summary>
    Friend Shared Function MakeProject(ByVal strRoot As String, ByVal strFolder As String, ByVal strKanriNo As String,
                                       ByVal strKenmei As String, Optional ByVal strEditDate As String = "2025/01/01") As String
        Dim strDir As String = Path.Combine(strRoot, strFolder, strKanriNo)
        Directory.CreateDirectory(strDir)
        Dim strDb As String = Path.Combine(strDir, "EFanPlan.mdb")
        File.Copy(Path.Combine(strRoot, "Msta", "EFanPlanOriginal.mdb"), strDb)
        Sql(strDb, "INSERT INTO tblBukken (Kenmei, EditDate) VALUES ('" & strKenmei & "', '" & strEditDate & "');")
        Return strDb
    End Function

    ''' <summary>
    ''' Jet: reading a missing table raises error 5 (002 takes that to mean "import it"), and
    ''' `select * into t from [;database=path].t` copies the master table into the user file.
    ''' </summary>
    <Fact>
    Public Sub Jet_MissingTableThenSelectIntoFromOtherFile_002KaisyaUpgrade()
        Dim strRoot As String = MakeRunFolder()
        Dim strUserDb As String = Path.Combine(strRoot, "User", "KaisyaDB.mdb")
        Dim intMaster As Integer = CInt(Sql(Path.Combine(strRoot, "Msta", "KaisyaDB.mdb"), "SELECT COUNT(*) FROM tblKaisyaNew;"))
        OnUi(Sub()
                 PointIni(Global.EFanPlan.basFanPlanning.gIni, strRoot)
                 Using f As New Global.EFanPlan.frmMain()
                     f.ChkDBTableKaisya()
                 End Using
             End Sub)
        ' The master's rows came over through SELECT INTO, then the two tblKaisya rows were appended.
        Assert.Equal(CStr(intMaster + 2), Sql(strUserDb, "SELECT COUNT(*) FROM tblKaisyaNew;"))
        Assert.Equal("試験設備有限会社", Sql(strUserDb, "SELECT Name_0 FROM tblKaisyaNew WHERE Code='102';"))
    End Sub

    ''' <summary>Jet: `ALTER TABLE t ADD c String` (the type 002 sends) adds columns that the following UPDATE fills.</summary>
    <Fact>
    Public Sub Jet_AlterTableAdd_002KankiColumns()
        Dim strRoot As String = MakeRunFolder()
        Dim strUserDb As String = Path.Combine(strRoot, "User", "KaisyaDB.mdb")
        File.WriteAllText(Path.Combine(strRoot, "User", "MstKanki_E.DAT"), "0001第一換気" & vbCrLf & "0002第二換気" & vbCrLf)
        File.WriteAllText(Path.Combine(strRoot, "User", "SYOKI.DAT"), "標準プラン" & vbCrLf)
        OnUi(Sub()
                 PointIni(Global.EFanPlan.basFanPlanning.gIni, strRoot)
                 Using f As New Global.EFanPlan.frmMain()
                     f.ChkDBTableKaisya()
                     f.ChkDBTableKaisya_kanki()
                 End Using
             End Sub)
        Assert.Equal("第一換気|第二換気|標準プラン", Sql(strUserDb, "SELECT KankiName_0, KankiName_1, PlanName_0 FROM tblKaisyaNew WHERE Code='101';"))
    End Sub

    ''' <summary>
    ''' Jet: GetOleDbSchemaTable(Tables) answers TABLE_NAME at column 2; 002's start-up finds tblColorName
    ''' missing from the user RunCostDB and copies it from the master one.
    ''' </summary>
    <Fact>
    Public Sub Jet_SchemaTables_002StartCopiesColorNames()
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strUserDb As String = Path.Combine(strRoot, "User", "RunCostDB.mdb")
        Assert.Equal("0", Sql(strUserDb, "SELECT COUNT(*) FROM sqlite_master WHERE name='tblColorName';"))
        Using p As Process = StartExe(strRoot, "EFanPlan.exe")
            Try
                Assert.True(WaitWindow(p, "初期設定"), "the 初期設定 page did not open")
                Dim strMaster As String = Sql(Path.Combine(strRoot, "Msta", "RunCostDB.mdb"), "SELECT COUNT(*) FROM tblColorName;")
                Dim dtEnd As Date = Now.AddSeconds(60)
                ' 002 creates the table, then fills it: wait for the rows, not for the name.
                Do While Now < dtEnd AndAlso (Sql(strUserDb, "SELECT COUNT(*) FROM sqlite_master WHERE name='tblColorName';") = "0" OrElse
                                              Sql(strUserDb, "SELECT COUNT(*) FROM tblColorName;") <> strMaster)
                    Threading.Thread.Sleep(500)
                Loop
                Assert.Equal(strMaster, Sql(strUserDb, "SELECT COUNT(*) FROM tblColorName;"))
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>IIf in ORDER BY (013 GetMainPN): the row whose Hinban is the part itself comes first.</summary>
    <Fact>
    Public Sub Jet_IIfOrder_013MainPartNumber()
        Dim strRoot As String = MakeRunFolder()
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"),
               "INSERT INTO MstHin0New (Hinban, MainPN) VALUES ('ZZ-9','MM-1'),('AA-0','ZZ-9');")
        OnUi(Sub()
                 PointIni(EFanplanSub03.basFanPlanning.gIni, strRoot)
                 Assert.Equal("MM-1", EFanplanSub03.basSetData.GetMainPN("ZZ-9"))
                 EFanplanSub03.basFanPlanning.gcnMstDatabase.Close()
             End Sub)
    End Sub

    ''' <summary>SELECT TOP n (013's test of whether a project table has rows): an empty table and a filled one.</summary>
    <Fact>
    Public Sub Jet_Top_013TableHasRows()
        Dim strRoot As String = MakeRunFolder()
        HandOver(strRoot, "T1")
        Sqlite(Path.Combine(strRoot, "Work", "T1", "EFanPlan.mdb"), "INSERT INTO tblBuzai (RoomID, HinbanB) VALUES (1, 'DU-100');")
        OnUi(Sub()
                 PointIni(EFanplanSub03.basFanPlanning.gIni, strRoot)
                 EFanplanSub03.basCommon.OpenKenDB("T1", Path.Combine(strRoot, "Work"))
                 Dim mi = GetType(EFanplanSub03.frmMitu).GetMethod("MituDbTableHasRows", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                 Dim f As New EFanplanSub03.frmMitu
                 Assert.True(CBool(mi.Invoke(f, {"tblBuzai", "HinbanB"})))
                 Assert.False(CBool(mi.Invoke(f, {"tblHinban", "Hinban"})))
                 EFanplanSub03.basFanPlanning.gcnDatabase.Close()
             End Sub)
    End Sub

    ''' <summary>
    ''' Grid: 002's project list (frmBukken) counts its header as fixed row 0 of Rows, fills rows 1.. from the
    ''' projects and sorts them newest first with Cols(EditDate).Sort + Sort(UseColSort).
    ''' </summary>
    <Fact>
    Public Sub Grid_FixedRowAndSort_002ProjectList()
        Dim strRoot As String = MakeRunFolder()
        MakeProject(strRoot, "Data", "P0001", "古い件名", "2024/01/05")
        MakeProject(strRoot, "Data", "P0002", "新しい件名", "2025/03/01")
        Dim strRows As String = ""
        OnUi(Sub()
                 PointIni(Global.EFanPlan.basFanPlanning.gIni, strRoot)
                 Dim f As New Global.EFanPlan.frmBukken()
                 Try
                     f.strMode = "修正"
                     f.Show()
                     PumpUntil(Function() f.Tag IsNot Nothing AndAlso CStr(f.Tag) = "" AndAlso f.flexBukken.Rows.Count = 3)
                     With f.flexBukken
                         strRows = .Rows.Count & "|" & .Rows.Fixed & "|" & CStr(.Item(0, 0)) & "|" &
                                   Trim(CStr(.Item(1, 0))) & "|" & Trim(CStr(.Item(2, 0)))
                     End With
                 Finally
                     f.Dispose()
                 End Try
             End Sub)
        Assert.Equal("3|1|管理No|P0002|P0001", strRows)
    End Sub

    ''' <summary>
    ''' Grid: an edit starts with BeforeEdit, whose Cancel (005's room calculation locks row 1's name) keeps
    ''' the editor shut; on another row the editor opens and its text lands in the cell with AfterEdit.
    ''' </summary>
    <Fact>
    Public Sub Grid_BeforeEditCancel_005CalcRoom()
        Dim strResult As String = ""
        OnUi(Sub()
                 Dim f As New Global.EFanPlanPh03.diaSyousaiCalc()
                 Try
                     Dim g As C1.Win.C1FlexGrid.C1FlexGrid = f.flexCalcRoom
                     Dim h As IntPtr = g.Handle
                     g.Rows.Count = 3
                     g.Row = 1 : g.Col = 1
                     g.StartEditing()
                     strResult = If(g.Editor Is Nothing, "shut", "open")
                     g.Row = 2 : g.Col = 1
                     g.StartEditing()
                     strResult &= "|" & If(g.Editor Is Nothing, "shut", "open")
                     If g.Editor IsNot Nothing Then
                         g.Editor.Text = "寝室"
                         g.GetType().GetMethod("FinishEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(g, New Object() {True})
                     End If
                     strResult &= "|" & CStr(g.GetData(2, 1))
                 Finally
                     f.Dispose()
                 End Try
             End Sub)
        Assert.Equal("shut|open|寝室", strResult)
    End Sub
End Class
