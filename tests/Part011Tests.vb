Imports System.IO
Imports Xunit

''' <summary>011 EFanPlanSub01, 換気計算書: a hidden worker that 010's PrintKankiSub01 starts with SUB01.DAT.</summary>
Public Class Part011Tests

    Private Const mcstrKanriNo As String = "K0011"

    ''' <summary>
    ''' A run folder with a project of two rooms with one fan each (plan 1), the user's remarks file, the Msta
    ''' template KankiMituE.xls(x) holding the cover, route, local judgement and plan sheets (or the shipped one from
    ''' data/Msta), and SUB01.DAT as given.
    ''' </summary>
    Private Shared Function MakeRun(ByVal strSub01 As String, Optional ByVal blnShippedTemplate As Boolean = False) As String
        Dim strRoot As String = MakeRunFolderWithExes()
        Dim strDb As String = StandInRulesTests.MakeProject(strRoot, "Work", mcstrKanriNo, "換気テスト邸")
        Sqlite(strDb, "ATTACH '" & Path.Combine(strRoot, "Msta", "MethodDB.mdb") & "' AS m; CREATE TABLE tblMath_Method AS SELECT * FROM m.tblMath_Method;" &
               "INSERT INTO tblPlan (PlanNo) VALUES (1); UPDATE tblBukken SET Floor='2', Kenzai4='0', RoofMin='0', RoofMax='0';" &
               "INSERT INTO tblRoom (ZumenID,SeqNumber,FloorNew,RoomName,RoomType,CalcType,RoomArea,RoomHeight,RoomCapacity,RoomID,Ventilation,KikiType_0,ApplyKbn) VALUES (1,1,'1F','居間','居室','0',20,2.4,48,1,0.5,1,3),(1,2,'2F','寝室','居室','0',12,2.4,28.8,2,0.5,1,3);" &
               "INSERT INTO tblHinban (ZumenID,RoomID,RoomIDSub,KikiType,Hinban,Daisu,NeedQ,EffectQ0,EffectQ1,EffectQ,KikiFlg) VALUES (1,1,1,0,'VF-100A',1,24,50,0,50,1),(1,2,1,0,'VF-150B',1,14.4,80,0,80,1);")
        If Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "SELECT name FROM sqlite_master WHERE name='tbl_NotchJoji'") = "" Then
            Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "CREATE TABLE tbl_NotchJoji (PN TEXT(255), Joji_1 TEXT(50));")
        End If
        Sqlite(Path.Combine(strRoot, "User", "KaisyaDB.mdb"), "ATTACH '" & Path.Combine(strRoot, "Msta", "KaisyaDB.mdb") & "' AS m; CREATE TABLE IF NOT EXISTS tblKaisyaNew AS SELECT * FROM m.tblKaisyaNew;")
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"), "[Link]" & vbCrLf & "KanriNo=" & mcstrKanriNo & vbCrLf)
        ' The user's remarks as 021's 換気計算書印刷設定 registers them: "0000" + the pattern, then "<pattern><line><text>" lines.
        File.WriteAllText(Path.Combine(strRoot, "User", "MstKanki_E.DAT"), "000001" & vbCrLf & "0101Remark-1" & vbCrLf)
        For Each strExt As String In {".xls", ".xlsx"}
            If blnShippedTemplate Then Continue For
            Dim app As New ExcelStandIn.XlApplication()
            Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Add()
            book.WorkSheets(1).Name = "B換気計算書"
            For Each strName As String In {"B排気1", "B（局所）計算判定一覧", "Bプラン図"}
                book.WorkSheets(1).Copy(After:=book.WorkSheets(book.WorkSheets.Count))
                book.WorkSheets(book.WorkSheets.Count).Name = strName
            Next
            book.SaveAs(Path.Combine(strRoot, "Msta", "KankiMituE" & strExt))
            book.Close()
        Next
        File.WriteAllText(Path.Combine(strRoot, "User", "SUB01.DAT"), strSub01, System.Text.Encoding.GetEncoding(932))
        Return strRoot
    End Function

    ''' <summary>SUB01.DAT as 010's PrintKankiSub01 writes it: KanriNo, mode, PlanNo, three blank lines.</summary>
    Private Shared Function Sub01(ByVal strMode As String, ByVal strPlanNo As String) As String
        Return String.Join(vbCrLf, {mcstrKanriNo, strMode, strPlanNo, " ", " ", " "}) & vbCrLf
    End Function

    ''' <summary>Answers each message box titled 換気計算書 with its default button until the program ends.</summary>
    Private Shared Function EnterUntilExit(ByVal p As Process) As Boolean
        Dim dtEnd As Date = Now.AddSeconds(90)
        Do Until p.HasExited OrElse Now > dtEnd
            For Each strId As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
                If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).Trim() = "換気計算書" Then
                    Xdotool("windowactivate --sync " & strId.Trim())
                    Xdotool("key --clearmodifiers Return")
                    Exit For
                End If
            Next
            p.WaitForExit(1000)
        Loop
        Return p.HasExited
    End Function

    ''' <summary>011-1 error path: a SUB01.DAT without mode and plan lines gets the single reply -9, no book, and the program ends.</summary>
    <Fact>
    Public Sub Start_BadHandOver_RepliesMinus9()
        Dim strRoot As String = MakeRun(mcstrKanriNo & vbCrLf)
        Using p As Process = StartExe(strRoot, "EFanPlanSub01.exe")
            Try
                Assert.True(p.WaitForExit(60000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB01.DAT")).Trim())
        Assert.False(Directory.Exists(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc")))
    End Sub

    ''' <summary>
    ''' 011-1..011-3, 011-9, 011-11: mode 0 builds Doc\KanriNo換気計算.XLS(X): the cover 換気計算書 with KanriNo (M2), the
    ''' project name (C4), the remark from the user's MstKanki_E.DAT (C10) and one row per room
    ''' from row 30 (name, area, needed airflow, fan, fan airflow); the B sheets deleted; reply -9.
    ''' </summary>
    <Fact>
    Public Sub Mode0_WritesCalculationWorkbook()
        Dim strRoot As String = MakeRun(Sub01("0", "1"))
        Using p As Process = StartExe(strRoot, "EFanPlanSub01.exe")
            Try
                Assert.True(EnterUntilExit(p), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB01.DAT")).Trim())
        Dim strBooks() As String = Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc"), mcstrKanriNo & "換気計算.*")
        Assert.Single(strBooks)
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(strBooks(0))
        Dim strNames As New List(Of String)
        For i As Integer = 1 To book.WorkSheets.Count
            strNames.Add(CStr(book.WorkSheets(i).Name))
        Next
        Dim sh As Object = book.WorkSheets("換気計算書")
        Dim strRead As String = String.Join(",", strNames) & "|" & CStr(sh.Cells(2, 13).Value) & "|" & CStr(sh.Cells(4, 3).Value) & "|" & CStr(sh.Cells(10, 3).Value) &
            "|" & CStr(sh.Cells(30, 3).Value) & "," & CStr(sh.Cells(30, 5).Value) & "," & CStr(sh.Cells(30, 9).Value) & "," & CStr(sh.Cells(30, 10).Value) & "," & CStr(sh.Cells(30, 12).Value) &
            "|" & CStr(sh.Cells(31, 3).Value) & "," & CStr(sh.Cells(31, 12).Value)
        book.Close()
        Assert.Equal("換気計算書|" & mcstrKanriNo & "|換気テスト邸|Remark-1|居間,20,24.00,VF-100A,50.00|寝室,80.00", strRead)
    End Sub

    ''' <summary>
    ''' 011-1/011-4/011-9 PQ mismatch: plan 80 with a duct fan whose exhaust airflow is set (tblHinbanD RAQ1) but which has
    ''' no exhaust P-Q curve in the master: the route pass flags プレ排出, the book is closed unsaved and deleted, and 010
    ''' gets the reply -999 (its jump to 換気計算判定).
    ''' </summary>
    <Fact>
    Public Sub PqMismatch_RepliesMinus999_WithoutBook()
        Dim strRoot As String = MakeRun(Sub01("0", "80"))
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"),
               "UPDATE tblPlan SET PlanNo=80; INSERT INTO tblHinbanK (GroopNo,Hinban,KikiType,PlanNo) VALUES (1,'ZZ-999',2,80);" &
               "INSERT INTO tblHinbanD (BuzaiID,HontID,Hinban,KikiType,ZumenID,RAQ1,SAQ1) VALUES (1,1,'ZZ-999',2,1,100,0);" &
               "INSERT INTO tblKankiSitei (Prt_2_1st,Prt_2_2nd,Prt_2_3rd,Prt_2_PQ24h) VALUES (1,1,1,1);")
        Using p As Process = StartExe(strRoot, "EFanPlanSub01.exe")
            Try
                Assert.True(EnterUntilExit(p), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("-999", File.ReadAllText(Path.Combine(strRoot, "User", "SUB01.DAT")).Trim())
        Assert.Empty(Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc")))
    End Sub

    ''' <summary>
    ''' 011-9 preview: mode 1 builds the work book Work\KanriNo\KanriNoWork.XLS(X) and previews it; once the preview is
    ''' closed the work book is deleted, nothing goes to Doc, and the reply is -9.
    ''' </summary>
    <Fact>
    Public Sub Mode1_PreviewsThenDeletesWorkBook()
        Dim strRoot As String = MakeRun(Sub01("1", "1"))
        Dim strWork As String = Path.Combine(strRoot, "Work", mcstrKanriNo)
        Dim intBooks As Integer
        Using p As Process = StartExe(strRoot, "EFanPlanSub01.exe")
            Try
                Assert.True(WaitWindow(p, "印刷プレビュー"), "no preview")
                intBooks = Directory.GetFiles(strWork, mcstrKanriNo & "Work.*").Length
                Dim dtEnd As Date = Now.AddSeconds(60)
                Do While Not p.HasExited AndAlso Now < dtEnd
                    If WaitWindow(p, "印刷プレビュー", 2) Then CloseWindow(p)
                    p.WaitForExit(2000)
                Loop
                Assert.True(p.HasExited, "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal(1, intBooks)
        Assert.Empty(Directory.GetFiles(strWork, mcstrKanriNo & "Work.*"))
        Assert.False(Directory.Exists(Path.Combine(strWork, "Doc")))
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB01.DAT")).Trim())
    End Sub

    ''' <summary>
    ''' 011-2 plan 80: a 個別 unit (tblHinbanD Kobetu 1) whose part row lies in room 居間 (個別, ApplyKbn 2): the cover's
    ''' unit rows from row 638 come from the duct table that ProcessPageInCalcDuct fills: the room, the unit's part number
    ''' and its exhaust airflow.
    ''' </summary>
    <Fact>
    Public Sub Plan80_CoverListsTheRoomsUnit()
        Dim strRoot As String = MakeRun(Sub01("0", "80"))
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"),
               "UPDATE tblPlan SET PlanNo=80; UPDATE tblRoom SET ApplyKbn=2; INSERT INTO tblHinbanK (GroopNo,Hinban,KikiType,PlanNo) VALUES (1,'PF100',2,80);" &
               "INSERT INTO tblHinbanD (BuzaiID,HontID,Hinban,KikiType,ZumenID,RAQ1,SAQ1,Kobetu) VALUES (1,1,'PF100',2,1,100,0,1);" &
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,ZumenID,FloorID,RoomID,RoomName,FloorName) VALUES ('D',1,1,'PF100',1,1,1,'居間','1F');" &
               "INSERT INTO tblKankiSitei (Prt_2_1st,Prt_2_2nd,Prt_2_3rd,Prt_2_PQ24h) VALUES (1,1,1,0);")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"), "INSERT INTO MstHin0New (Hinban,Hinban_P,MainPN,MainPN_D,KikiFlg_N,Hinmei) VALUES ('PF100','PF100','PF100','PF100',5,'パイプファン');")
        Using p As Process = StartExe(strRoot, "EFanPlanSub01.exe")
            Try
                Assert.True(EnterUntilExit(p), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc"), mcstrKanriNo & "換気計算.*")(0))
        Dim sh As Object = book.WorkSheets("換気計算書")
        Dim strRows As New List(Of String)
        For r As Integer = 638 To 639
            strRows.Add(CStr(sh.Cells(r, 3).Value) & "," & CStr(sh.Cells(r, 6).Value) & "," & CStr(sh.Cells(r, 9).Value))
        Next
        book.Close()
        Assert.Contains("  居間,PF100,100.00", strRows)
    End Sub

    ''' <summary>
    ''' 011-4: plan 80 with a shared (共用) duct fan that has an exhaust P-Q curve in the master and the 24h P-Q print chosen
    ''' (tblKankiSitei Prt_2_PQ24h 1): the route pass computes its exhaust side (cmdRA) and writes one route sheet "PF100排気1"
    ''' from B排気1 headed ■排気用計算シート; the airflows agree, so the book is kept in Doc and the reply is -9. With the 24h
    ''' P-Q print off, the fan's 区分 column (PQ_DanDo, filled by ReadHontaiData) skips it: no route sheet.
    ''' </summary>
    <Theory>
    <InlineData(1, "換気計算書,PF100排気1|■排気用計算シート  PF100")>
    <InlineData(0, "換気計算書|")>
    Public Sub Plan80_WritesRouteSheetPerFan(ByVal intPQ24h As Integer, ByVal strExpected As String)
        Dim strRoot As String = MakeRun(Sub01("0", "80"))
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"),
               "UPDATE tblPlan SET PlanNo=80; INSERT INTO tblHinbanK (GroopNo,Hinban,KikiType,PlanNo) VALUES (1,'PF100',2,80);" &
               "INSERT INTO tblHinbanD (BuzaiID,HontID,Hinban,KikiType,ZumenID,RAQ1,SAQ1,RASelectNotch) VALUES (1,1,'PF100',2,1,100,0,1);" &
               "INSERT INTO tblKankiSitei (Prt_2_1st,Prt_2_2nd,Prt_2_3rd,Prt_2_PQ24h) VALUES (1,1,1," & intPQ24h & ");")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"),
               "INSERT INTO MstHin0New (Hinban,MainPN,MainPN_D,KikiFlg_N,Hinmei) VALUES ('PF100','PF100','PF100',5,'パイプファン');" &
               "INSERT INTO tbl_fan_pq (PN,SAEA,Hz,notch,grille,QPa,data,d1,d2) VALUES ('PF100','EA',0,1,0,'Q',2,0,200),('PF100','EA',0,1,0,'P',2,150,0);")
        Using p As Process = StartExe(strRoot, "EFanPlanSub01.exe")
            Try
                Assert.True(EnterUntilExit(p), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB01.DAT")).Trim())
        Dim strBooks() As String = Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc"), mcstrKanriNo & "換気計算.*")
        Assert.Single(strBooks)
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(strBooks(0))
        Dim strNames As New List(Of String)
        For i As Integer = 1 To book.WorkSheets.Count
            strNames.Add(CStr(book.WorkSheets(i).Name))
        Next
        Dim strRead As String = String.Join(",", strNames) & "|" & If(strNames.Contains("PF100排気1"), CStr(book.WorkSheets("PF100排気1").Cells(2, 2).Value), "")
        book.Close()
        Assert.Equal(strExpected, strRead)
    End Sub

    ''' <summary>
    ''' 011-4 route rows: plan 80 (PlanNo in the Link settings, as 010 hands it over), a 共用 VF-100A (shipped masters, 50 Hz)
    ''' joined by a 4 m 100φ duct (A0) to a grille in 居間: its route sheet holds the duct sheet built from the joined parts
    ''' (the room and the grille on top) and the operating point, where the fan's curve meets the route's loss.
    ''' </summary>
    <Fact>
    Public Sub Plan80_RouteSheet_HoldsTheRouteAndItsOperatingPoint()
        Dim strRoot As String = MakeRun(Sub01("0", "80"))
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"), "[Link]" & vbCrLf & "KanriNo=" & mcstrKanriNo & vbCrLf & "PlanNo=80" & vbCrLf)
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"),
               "UPDATE tblPlan SET PlanNo=80; INSERT INTO tblHinbanK (GroopNo,Hinban,KikiType,PlanNo) VALUES (1,'VF-100A',2,80);" &
               "INSERT INTO tblHinbanD (BuzaiID,HontID,Hinban,KikiType,ZumenID,RAQ1,SAQ1,RASelectNotch) VALUES (1,1,'VF-100A',2,1,100,0,1);" &
               "INSERT INTO tblBuzaiD (Kigou,BuzaiID,HontID,Hinban,Dsyu,Dsize,Dlen,Dpos,ZumenID,FloorID,RoomID,RoomName) VALUES ('D',1,1,'VF-100A','',0,0,0,1,1,0,''),('R',2,1,'A0','A0',0.1,4,1,1,1,0,''),('A',3,1,'GR-100W','',0.1,0,0,1,1,1,'居間');" &
               "INSERT INTO tblPointD (BuzaiID,SubNo,SR,AiteBuzaiID,Kigou,AiteKigou,AiteSubNo) VALUES (1,1,'RA',2,'D','R',1),(2,1,'RA',1,'START','D',1),(2,2,'RA',3,'END','A',1),(3,1,'RA',2,'A','R',2);" &
               "INSERT INTO tblZukeiD (ZumenType,Strings) VALUES (0,'1,A,1,丸形グリル,,0,3,GR-100W,,0,0,1,3');" &
               "INSERT INTO tblKankiSitei (Prt_2_1st,Prt_2_2nd,Prt_2_3rd,Prt_2_PQ24h) VALUES (1,1,1,1);")
        Using p As Process = StartExe(strRoot, "EFanPlanSub01.exe")
            Try
                Assert.True(EnterUntilExit(p), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc"), mcstrKanriNo & "換気計算.*")(0))
        Dim sh As Object = book.WorkSheets("VF-100A排気1")
        Dim strRead As String = CStr(sh.Cells(3, 2).Value) & "," & CStr(sh.Cells(3, 4).Value) & "|" & CStr(sh.Cells(6, 5).Value) & "," & CStr(sh.Cells(7, 5).Value)
        book.Close()
        Assert.Equal("123.00,12.49|居間,GR-100W", strRead)
    End Sub

    ''' <summary>
    ''' 011-5: plan 1 with the 24h P-Q print chosen and a room fan without duct whose kind has an equivalent length in the
    ''' shipped MstHinS18 (10 m) and an exhaust P-Q curve (tbl_fan_pq), its notch names from the seeded master (tbl_notch, notchtype):
    ''' PrintPQPipe writes the sheet "(1)1F-居間(相当長)" from the shipped template's BP排気S: title with the length, the
    ''' fan's airflow 50, velocity 1.88 m/s in the 100φ pipe, 10 m and its loss 3.75 Pa; the curve is saved as
    ''' PQImage.jpg, placed and deleted; the second room (its notch read from the column the room reader writes) gets its
    ''' sheet too. The rooms lie in areas 1 and 2 (tblRoom AreaNo): each sheet is labelled with its own area (I3).
    ''' </summary>
    <Fact>
    Public Sub Plan1_EquivalentLengthPqSheet()
        Dim strRoot As String = MakeRun(Sub01("0", "1"), True)
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"),
               "UPDATE tblHinban SET KikiFlg=0, SelectNotch=1; UPDATE tblRoom SET AreaNo=RoomID; INSERT INTO tblKankiSitei (Prt_2_1st,Prt_2_2nd,Prt_2_3rd,Prt_2_PQ24h) VALUES (1,1,1,1);")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"),
               "INSERT INTO tbl_fan_pq (PN,SAEA,Hz,notch,grille,QPa,data,d1,d2) VALUES ('VF-100A','EA',0,1,0,'Q',2,0,200),('VF-100A','EA',0,1,0,'P',2,150,0),('VF-150B','EA',0,1,0,'Q',2,0,250),('VF-150B','EA',0,1,0,'P',2,180,0);")
        Using p As Process = StartExe(strRoot, "EFanPlanSub01.exe")
            Try
                Assert.True(EnterUntilExit(p), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB01.DAT")).Trim())
        Assert.False(File.Exists(Path.Combine(strRoot, "Work", "PQImage.jpg")), "the curve picture was left")
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc"), mcstrKanriNo & "換気計算.*")(0))
        Dim sh As Object = book.WorkSheets("(1)1F-居間(相当長)")
        Dim strRead As String = CStr(sh.Cells(2, 2).Value) & "|" & CStr(sh.Cells(14, 7).Value) & "," & CStr(sh.Cells(16, 7).Value) & "," & CStr(sh.Cells(17, 7).Value) & "," & CStr(sh.Cells(19, 7).Value) &
            "|" & CStr(book.WorkSheets("(2)2F-寝室(相当長)").Cells(14, 7).Value) & "|" & CStr(sh.Cells(3, 9).Value) & "," & CStr(book.WorkSheets("(2)2F-寝室(相当長)").Cells(3, 9).Value)
        book.Close()
        Assert.Equal("■排気用計算シート　  VF-100A　　10m相当長|50.00,1.88,10.0,3.75|80.00|共用１,共用２", strRead)
    End Sub

    ''' <summary>
    ''' 011-5 with no notch chosen for the second room (SelectNotch blank): its P-Q sheet is still written whole, the
    ''' frequency in B59 and no notch name in C59, and the first room keeps its notch.
    ''' </summary>
    <Fact>
    Public Sub Plan1_EquivalentLengthPqSheet_NoNotch()
        Dim strRoot As String = MakeRun(Sub01("0", "1"), True)
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"),
               "UPDATE tblHinban SET KikiFlg=0, SelectNotch=1; UPDATE tblHinban SET SelectNotch=NULL WHERE RoomID=2; INSERT INTO tblKankiSitei (Prt_2_1st,Prt_2_2nd,Prt_2_3rd,Prt_2_PQ24h) VALUES (1,1,1,1);")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"),
               "INSERT INTO tbl_fan_pq (PN,SAEA,Hz,notch,grille,QPa,data,d1,d2) VALUES ('VF-100A','EA',0,1,0,'Q',2,0,200),('VF-100A','EA',0,1,0,'P',2,150,0),('VF-150B','EA',0,1,0,'Q',2,0,250),('VF-150B','EA',0,1,0,'P',2,180,0);")
        Using p As Process = StartExe(strRoot, "EFanPlanSub01.exe")
            Try
                Assert.True(EnterUntilExit(p), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc"), mcstrKanriNo & "換気計算.*")(0))
        Dim sh1 As Object = book.WorkSheets("(1)1F-居間(相当長)")
        Dim sh2 As Object = book.WorkSheets("(2)2F-寝室(相当長)")
        Dim strRead As String = CStr(sh1.Cells(59, 2).Value) & "," & CStr(sh1.Cells(59, 3).Value) & "|" & CStr(sh2.Cells(59, 2).Value) & "," & CStr(sh2.Cells(59, 3).Value) & "," & CStr(sh2.Cells(14, 7).Value) & "," & CStr(sh2.Cells(68, 2).Value)
        book.Close()
        Assert.Equal("50Hz,強|50Hz,,80.00,", strRead)
    End Sub

    ''' <summary>
    ''' 011-5/011-6 branch ducts: plan 1 with the 24h P-Q print chosen and the living-room fan on ducts (DuctSw2 1) with its
    ''' branch-duct row in tblDuctPipeMulti (one grille, A0 3 m to 居間), the shipped template and the seeded notch master:
    ''' PrintPQPipeMulti fills the hidden frmHinPQDuctMulti from that row and writes the sheet "(1)1F-居間" headed with the fan (exhaust: its P-Q rows, by MainPN_D, are EA): one room terminal, the room
    ''' 居間 and the 100φ duct.
    ''' </summary>
    <Fact>
    Public Sub Plan1_BranchDuctPqSheet()
        Dim strRoot As String = MakeRun(Sub01("0", "1"), True)
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"),
               "UPDATE tblHinban SET KikiFlg=0, SelectNotch=1, DuctSw2=1 WHERE RoomID=1; DELETE FROM tblHinban WHERE RoomID=2;" &
               "INSERT INTO tblKankiSitei (Prt_2_1st,Prt_2_2nd,Prt_2_3rd,Prt_2_PQ24h) VALUES (1,1,1,1);" &
               "INSERT INTO tblDuctPipeMulti (RoomID,RoomIDSub,KikiType,LH,Hinban,EffectQ,GrilleCnt,Syu_0,Dlen_0,Mas_0,P1_0,Dpos_0,RoomName_0,HinbanA1,DuctCode_0,Effect,Q0) VALUES (1,1,0,'1','VF-100A',50,1,'A0',3,0.02,0.22,2,'居間','GR-100W','A0',50,50);")
        Sqlite(Path.Combine(strRoot, "Msta", "MstHinE.mdb"),
               "UPDATE tbl_Hontai SET RA_Max=1, RA1_SizeP=100 WHERE MainPN='VF-100A';" &
               "INSERT INTO tbl_fan_pq (PN,SAEA,Hz,notch,grille,QPa,data,d1,d2) VALUES ('VF-100A','EA',0,1,0,'Q',2,0,200),('VF-100A','EA',0,1,0,'P',2,150,0);")
        Using p As Process = StartExe(strRoot, "EFanPlanSub01.exe")
            Try
                Assert.True(EnterUntilExit(p), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB01.DAT")).Trim())
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc"), mcstrKanriNo & "換気計算.*")(0))
        Dim sh As Object = book.WorkSheets("(1)1F-居間")
        Dim strRead As String = CStr(sh.Cells(1, 2).Value) & "|" & CStr(sh.Cells(5, 5).Value) & "," & CStr(sh.Cells(10, 6).Value) & "," & CStr(sh.Cells(12, 6).Value)
        book.Close()
        Assert.Equal("■排気用計算シート  VF-100A + |1,居間,0.10", strRead)
    End Sub

    ''' <summary>
    ''' 011-8: plan 80 with the local-ventilation print chosen (tblKankiSitei: 4th part on, S1 on) and one local room in
    ''' tblKanki: the book gets the sheet （局所）計算判定一覧(p_1) with KanriNo (P2) and the room's row from row 8 (floor,
    ''' room, method, needed airflow).
    ''' </summary>
    <Fact>
    Public Sub Local_WritesJudgementSheet()
        Dim strRoot As String = MakeRun(Sub01("0", "80"))
        Sqlite(Path.Combine(strRoot, "Work", mcstrKanriNo, "EFanPlan.mdb"),
               "UPDATE tblPlan SET PlanNo=80; INSERT INTO tblHinbanK (GroopNo,Hinban,KikiType,PlanNo) VALUES (1,'VF-100A',2,80);" &
               "INSERT INTO tblKankiSitei (Prt_2_4th,Prt_2_1st,Prt_2_2nd,Prt_2_3rd,LocalOut_S1,LocalOut_S2,LocalOut_S3,LocalOut_S4,LocalOut_S5) VALUES (1,1,1,1,0,1,1,1,1);" &
               "INSERT INTO tblKanki (ID,IDSub,HoodID,RecNo,Floor,RoomName,HoodName,CalcName,RoomArea,RoomHeight,RoomCapacity,NeedQ,RoomID,FloorID,HoodIDSub) VALUES (1,0,0,1,'1F','台所','','換気回数',8,2.4,19.2,9.6,1,1,0);")
        Using p As Process = StartExe(strRoot, "EFanPlanSub01.exe")
            Try
                Assert.True(EnterUntilExit(p), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB01.DAT")).Trim())
        Dim strBooks() As String = Directory.GetFiles(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc"), mcstrKanriNo & "換気計算.*")
        Assert.Single(strBooks)
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(strBooks(0))
        Dim sh As Object = book.WorkSheets("（局所）計算判定一覧(p_1)")
        Dim strRead As String = CStr(sh.Cells(2, 16).Value) & "|" & CStr(sh.Cells(8, 3).Value) & "," & CStr(sh.Cells(8, 4).Value) & "," & CStr(sh.Cells(8, 5).Value) & "," & CStr(sh.Cells(8, 8).Value)
        book.Close()
        Assert.Equal("管理No." & mcstrKanriNo & "|1F,台所,換気回数,9.6", strRead)
    End Sub

    ''' <summary>
    ''' 011-2 batch: with the Link settings AllPrintSw=1 and BookName (010's batch print), the sheets go into that book:
    ''' no template copy, no message, the B sheets stay for the next writer, nothing in Doc, reply -9.
    ''' </summary>
    <Fact>
    Public Sub Batch_WritesIntoLinkBook()
        Dim strRoot As String = MakeRun(Sub01("2", "1"))
        Dim strBook As String = Path.Combine(strRoot, "Work", mcstrKanriNo, mcstrKanriNo & "WorkAll.XLSX")
        File.Copy(Path.Combine(strRoot, "Msta", "KankiMituE.xlsx"), strBook)
        File.WriteAllText(Path.Combine(strRoot, "EFanLink_10.ini"), "[Link]" & vbCrLf & "KanriNo=" & mcstrKanriNo & vbCrLf & "AllPrintSw=1" & vbCrLf & "BookName=" & strBook & vbCrLf)
        Using p As Process = StartExe(strRoot, "EFanPlanSub01.exe")
            Try
                Assert.True(p.WaitForExit(90000), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal("-9", File.ReadAllText(Path.Combine(strRoot, "User", "SUB01.DAT")).Trim())
        Assert.False(Directory.Exists(Path.Combine(strRoot, "Work", mcstrKanriNo, "Doc")))
        Dim app As New ExcelStandIn.XlApplication()
        Dim book As ExcelStandIn.XlWorkbook = app.Workbooks.Open(strBook)
        Dim strNames As New List(Of String)
        For i As Integer = 1 To book.WorkSheets.Count
            strNames.Add(CStr(book.WorkSheets(i).Name))
        Next
        Dim strRead As String = String.Join(",", strNames) & "|" & CStr(book.WorkSheets("換気計算書").Cells(30, 3).Value)
        book.Close()
        Assert.Equal("換気計算書,B換気計算書,B排気1,B（局所）計算判定一覧,Bプラン図|居間", strRead)
    End Sub

    ''' <summary>
    ''' 011-11 for a user folder without remarks: the workbook takes the shipped remarks master (Msta\MstKanki_E.DAT) into
    ''' User\MstKanki_E.DAT, the copy that 021's 換気計算書印刷設定 edits afterwards.
    ''' </summary>
    <Fact>
    Public Sub Mode0_NewUser_TakesTheShippedRemarksMaster()
        Dim strRoot As String = MakeRun(Sub01("0", "1"))
        File.Delete(Path.Combine(strRoot, "User", "MstKanki_E.DAT"))
        Using p As Process = StartExe(strRoot, "EFanPlanSub01.exe")
            Try
                Assert.True(EnterUntilExit(p), "the program did not end")
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
        Assert.Equal(File.ReadAllText(Path.Combine(strRoot, "Msta", "MstKanki_E.DAT")), File.ReadAllText(Path.Combine(strRoot, "User", "MstKanki_E.DAT")))
    End Sub

    ''' <summary>
    ''' 011's spline of a part's P-Q points (basSplineYuatu): y = x³ sampled at Q 0 to 3 gets the natural cubic spline's
    ''' second derivatives 4.8 and 16.8 at the two inner points, the curve the losses are read from.
    ''' </summary>
    <Fact>
    Public Sub PartSpline_HasTheNaturalSplineCurvature()
        Dim dblU(1) As Double
        OnUi(Sub()
                 Global.EFanPlanSub01.basSplineYuatu.gintPQ_CNTB(0) = 4
                 Global.EFanPlanSub01.basSplineYuatu.mSplineforYuatu(New Single() {0, 1, 2, 3}, New Single() {0, 1, 8, 27}, 0)
                 dblU(0) = Global.EFanPlanSub01.basSplineYuatu.gdblCalcUB0(1)
                 dblU(1) = Global.EFanPlanSub01.basSplineYuatu.gdblCalcUB0(2)
             End Sub)
        Assert.Equal(4.8, dblU(0), 6)
        Assert.Equal(16.8, dblU(1), 6)
    End Sub
End Class
