Option Strict Off
Option Explicit On

''' <summary>
''' The routines and constants every program shares: hand-over between the programs (LinkExe,
''' ExeStart, L_WInit), the start checks, the database openers and small string/number helpers.
''' Compiled into each program in its own root namespace; callers write the bare names or
''' basCommon.Name. The safe conversions and OpenKenDB are in basCommon.Safty.vb.
''' </summary>
Partial Module basCommon

    '対象物件DB（OpenKenDBで開いたDB）とそのフォルダの更新日時（閉じた時に戻す）
    Public gstrTargetKenDataSource As String = ""
    Public gstrTargetKenFolder As String = ""
    Public gdtKenFolderUpdate As Date

    'メイン画面のウインドウ状態（Resizeで記録し、終了時に gIni.WinState_xx へ保存する）
    Public gintWindowState As Short
    '凡例ラベルのチェック（1 = する）。設定する処理はなく 0 のまま
    Public gintHanreiLabel_Chk As Short

    Public Const INTRUE As Short = 1
    Public Const INFALSE As Short = 0

    '初期画面のページ（L_W.PhaseNo）
    Public Const P_Init As Short = 0 '初期設定
    Public Const P_Syori As Short = 1 '処理メニュー

    '処理メニューの処理（L_W.JobNo、cmdSyori_0..4 が 1,2,3,4,9 を設定する）
    Public Const SetKenmei As Short = 1 'プラン作成（新規物件）
    Public Const So_ModBukken As Short = 2 'プラン修正
    Public Const So_DelBukken As Short = 3 'プラン削除（frmBukken は JobNo=3 で削除する）
    Public Const So_PrintOut As Short = 4 '印刷
    Public Const So_Utility As Short = 9 '補助機能
    ' Tested before So_ModBukken in the same Select Case, so it must differ from 1, 2, 3, 4 and 9;
    ' no menu button sets it.
    Public Const So_NewBukken As Short = 8

    '見積マスタのグループ（PlanGroupNo 1 = PES、2以上 = SP）
    Public Enum EdPESType
        ePES = 1
    End Enum

    '顧客区分（gIni.intCustomer: 1 = 顧客価格表示 有）
    Public Enum EdCustomer
        Est = 1
    End Enum

    '印刷先（gintPrnSw）
    Public Enum ePrnSW
        pCtv = 0
        pPrinter = 1
    End Enum

    ''' <summary>
    ''' CDbl that gives 0 for text that is not a number.
    ''' </summary>
    Public Function CDblSafty(ByRef vntValue As String) As Double

        If Not IsNumeric(vntValue) Then
            CDblSafty = 0
            Exit Function
        End If
        If Trim(vntValue) = "" Then
            CDblSafty = 0
            Exit Function
        End If
        CDblSafty = CDbl(vntValue)

    End Function

    ''' <summary>
    ''' CDec that gives 0 for text that is not a number, like CDblSafty.
    ''' </summary>
    Public Function CDecSafty(ByRef vntValue As String) As Decimal

        If Not IsNumeric(vntValue) Then
            CDecSafty = 0
            Exit Function
        End If
        If Trim(vntValue) = "" Then
            CDecSafty = 0
            Exit Function
        End If
        CDecSafty = CDec(vntValue)

    End Function

    ''' <summary>
    ''' Rounds half away from zero to two decimals (丸め２桁): 1.005 gives 1.01.
    ''' </summary>
    Public Function CdecMar2(ByVal decValue As Decimal) As Decimal
        Return Math.Round(decValue, 2, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>
    ''' CdecMar2 for Single values.
    ''' </summary>
    Public Function CsngMar2(ByVal sngValue As Single) As Single
        Return CSng(Math.Round(CDec(sngValue), 2, MidpointRounding.AwayFromZero))
    End Function

    ''' <summary>
    ''' Rounds up (away from zero) to three decimals, as Excel's ROUNDUP(x, 3): 0.1231 gives 0.124.
    ''' </summary>
    Public Function CdecROUNDUP3(ByVal decValue As Decimal) As Decimal
        Return Math.Sign(decValue) * Math.Ceiling(Math.Abs(decValue) * 1000D) / 1000D
    End Function

    ''' <summary>
    ''' Rounds MyVal to Position decimals by the method mySel, the codes fRound_Cap maps from
    ''' tblMathMethod: 0 四捨五入 (half away from zero), 1 切上 (up), 2 切捨 (down), 9 実数 (as is).
    ''' A decStep above 0 first rounds half away from zero to that step: fRound(2.004, 0, 1, 0.01)
    ''' gives 2 and fRound(2.005, 0, 1, 0.01) gives 3.
    ''' </summary>
    Public Function fRound(ByVal MyVal As Decimal, ByVal Position As Short, ByVal mySel As Short, Optional ByVal decStep As Decimal = 0) As Decimal
        Dim decScale As Decimal = CDec(10 ^ Position)

        If decStep > 0 Then MyVal = Math.Round(MyVal / decStep, MidpointRounding.AwayFromZero) * decStep
        Select Case mySel
            Case 1 '切上
                Return Math.Sign(MyVal) * Math.Ceiling(Math.Abs(MyVal) * decScale) / decScale
            Case 2 '切捨
                Return Math.Truncate(MyVal * decScale) / decScale
            Case 9 '実数
                Return MyVal
            Case Else '四捨五入
                Return Math.Round(MyVal, Position, MidpointRounding.AwayFromZero)
        End Select
    End Function

    Public Function MaxLong(ByVal lngValue1 As Integer, ByVal lngValue2 As Integer) As Integer
        If lngValue1 > lngValue2 Then Return lngValue1
        Return lngValue2
    End Function

    Public Function MinLong(ByVal lngValue1 As Integer, ByVal lngValue2 As Integer) As Integer
        If lngValue1 < lngValue2 Then Return lngValue1
        Return lngValue2
    End Function

    ''' <summary>
    ''' The last intLength bytes of strVB in Shift_JIS (the whole string when it is shorter), as
    ''' AnsiLeftB takes the first ones.
    ''' </summary>
    Public Function AnsiRightB(ByVal strVB As String, ByVal intLength As Short) As String
        Dim bt() As Byte

        If strVB = "" Or intLength <= 0 Then Return ""
        bt = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strVB)
        If intLength >= bt.Length Then Return strVB
        Return System.Text.Encoding.GetEncoding("Shift_JIS").GetString(bt, bt.Length - intLength, intLength)
    End Function

    ''' <summary>
    ''' The length of strVB in bytes as Shift_JIS text (a full-width character counts 2).
    ''' </summary>
    Public Function LenMbcs(ByVal strVB As String) As Integer
        If strVB Is Nothing Then Return 0
        Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strVB)
    End Function

    ''' <summary>
    ''' Returns the folder part. "C:\a\b.jpg" gives "C:\a". "C:\b.jpg" gives "C:\", keeping the root
    ''' backslash. "D:" gives "D:\". A string without a backslash or slash gives "".
    ''' </summary>
    Public Function GetFilePath(ByVal strFullPath As String) As String
        Dim intPos As Short
        GetFilePath = ""

        If Len(strFullPath) = 2 And Microsoft.VisualBasic.Right(strFullPath, 1) = ":" Then
            '"D:" の形
            strFullPath = strFullPath & "\"
        End If


        intPos = Math.Max(InStrRev(strFullPath, "\"), InStrRev(strFullPath, "/"))
        If intPos = 0 Then Exit Function

        If intPos > 1 AndAlso Mid(strFullPath, intPos - 1, 1) = ":" Then
            GetFilePath = Microsoft.VisualBasic.Left(strFullPath, intPos)
        Else
            GetFilePath = Microsoft.VisualBasic.Left(strFullPath, intPos - 1)
        End If

    End Function

    ''' <summary>
    ''' Returns the part after GetFilePath, allowing for a root folder that already ends in a
    ''' backslash: "C:\a\b.jpg" and "C:\b.jpg" both give "b.jpg".
    ''' </summary>
    Public Function GetFileName(ByVal strFullPath As String) As String
        Dim strDir As String
        GetFileName = ""
        strDir = GetFilePath(strFullPath)
        If Microsoft.VisualBasic.Right(strDir, 1) = "\" Then
            GetFileName = Microsoft.VisualBasic.Right(strFullPath, Len(strFullPath) - Len(strDir))
        Else
            GetFileName = Microsoft.VisualBasic.Right(strFullPath, Len(strFullPath) - Len(strDir) - 1)
        End If
    End Function

    ''' <summary>
    ''' Splits strSource at strDelimiter into strArray (0-based) and returns the number of pieces.
    ''' An empty string gives 0 and an empty array; "a,b," gives 3 pieces, the last one "".
    ''' </summary>
    Public Function SplitStringByDelimiter(ByVal strSource As String, ByRef strArray() As String, ByVal strDelimiter As String) As Integer
        If strSource Is Nothing OrElse strSource = "" Then
            strArray = New String() {}
            Return 0
        End If
        strArray = Split(strSource, strDelimiter)
        Return strArray.Length
    End Function

    ''' <summary>
    ''' The intField-th piece (1-based) of strSource split at strDelimiter, or "" past the last one.
    ''' GetField("""abc""", 2, """") gives abc.
    ''' </summary>
    Public Function GetField(ByVal strSource As String, ByVal intField As Integer, ByVal strDelimiter As String) As String
        Dim strArray() As String = Nothing

        If SplitStringByDelimiter(strSource, strArray, strDelimiter) < intField Or intField < 1 Then Return ""
        Return strArray(intField - 1)
    End Function

    ''' <summary>
    ''' False when strKanriNo holds a character that a folder or sheet name cannot take:
    ''' \ / : . ; * ? " &lt; &gt; |
    ''' </summary>
    Public Function chkKanriNo(ByVal strKanriNo As String) As Boolean
        Dim i As Integer

        For i = 1 To Len(strKanriNo)
            Select Case Mid(strKanriNo, i, 1)
                Case "\", "/", ":", ".", ";", "*", "?", """", "<", ">", "|"
                    Return False
            End Select
        Next
        Return True
    End Function

    ''' <summary>
    ''' Selects the whole text of a text or combo box, as on entering it.
    ''' </summary>
    Public Sub SelectText(ByVal ctlText As System.Windows.Forms.Control)
        If TypeOf ctlText Is System.Windows.Forms.TextBoxBase Then
            CType(ctlText, System.Windows.Forms.TextBoxBase).SelectAll()
        ElseIf TypeOf ctlText Is System.Windows.Forms.ComboBox Then
            CType(ctlText, System.Windows.Forms.ComboBox).SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' The control named strName on ctlParent or inside its containers, or Nothing.
    ''' </summary>
    Public Function FindControl(ByVal ctlParent As System.Windows.Forms.Control, ByVal strName As String) As System.Windows.Forms.Control
        Dim ctlFound() As System.Windows.Forms.Control

        ctlFound = ctlParent.Controls.Find(strName, True)
        If ctlFound.Length = 0 Then Return Nothing
        Return ctlFound(0)
    End Function

    ''' <summary>
    ''' Sets L_W.VerNo from the version in tblDispVer of MstHinAutoPES.mdb, as frmEULA does. Without
    ''' that database L_W.VerNo stays as it is.
    ''' </summary>
    Public Sub SetVerNo()
        OpenAutoPESDB()
        If gcnMstHinAutoPESDatabase.State <> ConnectionState.Open Then Exit Sub

        On Error GoTo SetVerNoErr
        gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        gcmdMstHinAuto.CommandText = "select * from tblDispVer"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        Do While gdbRDMstHinAuto.Read
            L_W.VerNo = "V-upⅢ " & Trim$(gdbRDMstHinAuto("Ver").ToString)
        Loop
        gdbRDMstHinAuto.Close()
        On Error GoTo 0
        Exit Sub

SetVerNoErr:
        On Error GoTo 0
        If Not gdbRDMstHinAuto Is Nothing Then
            If Not gdbRDMstHinAuto.IsClosed Then gdbRDMstHinAuto.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens the master database (Msta\MstHinE.mdb) on gcnMstDatabase for gcmdMst. When it is
    ''' already open, nothing happens.
    ''' </summary>
    Public Sub OpenMstDB()
        If gcnMstDatabase.State = ConnectionState.Open Then
            gcmdMst.Connection = gcnMstDatabase
            Exit Sub
        End If

        gcnMstCnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strMstaFolder & "\" & gcstrMstHin
        With gcnMstDatabase
            .ConnectionString = gcnMstCnStr
            .Open()
        End With
        gcmdMst.Connection = gcnMstDatabase
    End Sub

    ''' <summary>
    ''' Opens the project index (Data\EKenmeiDB.mdb) on gcnKenmeiDatabase for gcmdKen. When it is
    ''' already open, nothing happens.
    ''' </summary>
    Public Sub OpenBukkenDB()
        If gcnKenmeiDatabase.State = ConnectionState.Open Then
            gcmdKen.Connection = gcnKenmeiDatabase
            Exit Sub
        End If

        gcnKenmeiCnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strDataFolder & "\" & gcstrKenmei
        With gcnKenmeiDatabase
            .ConnectionString = gcnKenmeiCnStr
            .Open()
        End With
        gcmdKen.Connection = gcnKenmeiDatabase
    End Sub

    ''' <summary>
    ''' True when the project database (gcnDatabase, opened by OpenKenDB) is open; otherwise says
    ''' so and returns False.
    ''' </summary>
    Public Function Open_Check() As Boolean
        If gcnDatabase.State = ConnectionState.Open Then Return True

        MsgBox("物件データを開けませんでした。" & vbCrLf & "　管理No=" & Trim(L_W.KanriNo), _
               MsgBoxStyle.Exclamation, My.Application.Info.Title)
        Return False
    End Function

    ''' <summary>
    ''' True when the project database (gcnDatabase) has a user table named strTableName.
    ''' </summary>
    Public Function TblCheck_Comment(ByVal strTableName As String) As Boolean
        Dim Tbls As DataTable
        Dim Row As DataRow

        TblCheck_Comment = False
        If gcnDatabase.State <> ConnectionState.Open Then Exit Function

        Tbls = gcnDatabase.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, _
                        New Object() {Nothing, Nothing, Nothing, "TABLE"})
        For Each Row In Tbls.Rows
            If String.Compare(strTableName, Row(2).ToString, True) = 0 Then
                TblCheck_Comment = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Copies the folder strSourceDir with all its files and subfolders to strTargetDir, replacing
    ''' files there when intFlg is 1. Returns 0 when done, else -1 after a message.
    ''' </summary>
    Public Function IsCopyDir(ByVal strSourceDir As String, ByVal strTargetDir As String, ByVal intFlg As Short) As Integer
        Try
            My.Computer.FileSystem.CopyDirectory(strSourceDir, strTargetDir, (intFlg = 1))
        Catch ex As Exception
            MsgBox("フォルダをコピーできませんでした。" & vbCrLf & strSourceDir & " → " & strTargetDir & vbCrLf & ex.Message, _
                   MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Return -1
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Clears the hand-over state of the project in hand (L_W), as when a program ends normally or
    ''' the menu is shown again: the project, plan, drawing and print settings. PhaseNo, the planner
    ''' (Parson) and the display settings stay. With KanriNo cleared, the next start of EFanPlan.exe
    ''' does not offer to restore the project.
    ''' </summary>
    Public Sub L_WInit()
        With L_W
            .JobNo = 0
            .MenuSw = 0
            .KanriNo = ""
            .Kenmei = ""
            .BookName = ""
            .PlanNo = 0
            .PlanName = ""
            .PlanGroupNo = EdPESType.ePES
            .PlanGroupNoPre = 0
            .PlanEditDate = ""
            .PlanFlg = ""
            .Hz_chg = 0
            .RoomAreaChg = 0
            .Floor_1 = "" : .Floor_2 = "" : .Floor_3 = "" : .Floor_4 = "" : .Floor_5 = ""
            .Floor_6 = "" : .Floor_7 = "" : .Floor_8 = "" : .Floor_9 = ""
            .ZumenID = 1
            .ZumenCnt = 0
            .ZumenMode = 0
            .UndoMDBCnt = 1
            .AllPrintSw = 0
            .AllPrint_BuCntNow = 0
            .PriceSw = 0
            .PrnPlanSw = 0
            .VA_OutSW = 0
            .Kyoku_PQ = 0
            .SankouOutLocal = 0
            .SelectSeisan = 0
            .SelectSeisan2 = 0
            .SelectSeisan_K = 0
            .SelectSeisan2_K = 0
        End With
    End Sub

    ''' <summary>
    ''' Hands over to the program of L_W.PhaseNo: writes gIni and L_W, closes the open databases
    ''' (putting the project folder's time back) and starts the program from the exe folder.
    ''' EFanPlan.exe gets "JobNo PhaseNo KanriNo" on its command line; the others read EFanLink_10.ini.
    ''' Returns True when the program was started; the caller then closes its form.
    ''' </summary>
    Public Function LinkExe() As Boolean
        Dim strExe As String
        Dim strArgs As String = ""

        LinkExe = False
        Select Case L_W.PhaseNo
            Case PhaseCode.mcintPhaseSyoki, PhaseCode.mcintPhaseStart
                strExe = "EFanPlan.exe"
                strArgs = CStr(L_W.JobNo) & " " & CStr(L_W.PhaseNo) & " " & Trim(L_W.KanriNo)
            Case PhaseCode.mcintPhaseBukken
                strExe = "EFanPlanPh00.exe"
            Case PhaseCode.mcintPhaseImport, PhaseCode.mcintPhaseScale
                strExe = "EFanPlanPh01.exe"
            Case PhaseCode.mcintPhaseDivide
                strExe = "EFanPlanPh03.exe"
            Case PhaseCode.mcintPhaseSelect
                strExe = "EFanPlanPh04.exe"
            Case PhaseCode.mcintPhasePlanning, PhaseCode.mcintPhaseCalcDuctSpec, PhaseCode.mcintPhaseCalcDuct
                strExe = "EFanPlanPh06.exe"
            Case PhaseCode.mcintPhaseEdit1
                strExe = "EFanPlanPh09.exe"
            Case PhaseCode.mcintPhaseEdit2
                strExe = "EFanPlanPh10.exe"
            Case PhaseCode.mcintPhasePrint
                strExe = "EFanPlanPh11.exe"
            Case PhaseCode.mcintPhaseUtil
                strExe = "VallaFen.exe"
            Case Else
                MsgBox("フェーズ " & CStr(L_W.PhaseNo) & " のプログラムはありません。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                Exit Function
        End Select

        Call gIni.WriteSettings()
        Call L_W.WriteSettings()

        If gcnDatabase.State = ConnectionState.Open Then
            Call gcnDatabase.Close()
            If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                On Error Resume Next
                System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                On Error GoTo 0
            End If
        End If
        If gcnMstDatabase.State = ConnectionState.Open Then Call gcnMstDatabase.Close()
        If gcnMstKaisyaDatabase.State = ConnectionState.Open Then Call gcnMstKaisyaDatabase.Close()
        If gcnMstRoomDatabase.State = ConnectionState.Open Then Call gcnMstRoomDatabase.Close()
        If gcnKenmeiDatabase.State = ConnectionState.Open Then Call gcnKenmeiDatabase.Close()
        If gcnVADatabase.State = ConnectionState.Open Then Call gcnVADatabase.Close()
        If gcnMstSpec.State = ConnectionState.Open Then Call gcnMstSpec.Close()
        If gcnMstHinAutoPESDatabase.State = ConnectionState.Open Then Call gcnMstHinAutoPESDatabase.Close()
        If gcnMstHinAutoSPDatabase.State = ConnectionState.Open Then Call gcnMstHinAutoSPDatabase.Close()

        LinkExe = StartProgram(strExe, strArgs, False)
        ' The caller closes its form next: its FormClosing must then neither ask nor clear L_W.
        If LinkExe Then mintUploadStart = 1
    End Function

    ''' <summary>
    ''' Starts a helper program ("EFanPlanSub03.exe KanriNo": the exe name from the exe folder, then
    ''' its arguments) and waits until it has ended, so that its reply file (SUBnn.DAT) can be read
    ''' when this returns. The databases the caller needs are closed and reopened by the caller.
    ''' </summary>
    Public Sub ExeStart(ByVal strProgName As String)
        Dim strExe As String
        Dim strArgs As String = ""
        Dim intPos As Integer

        strExe = Trim(strProgName)
        intPos = InStr(strExe, " ")
        If intPos > 0 Then
            strArgs = Trim(Mid(strExe, intPos + 1))
            strExe = Microsoft.VisualBasic.Left(strExe, intPos - 1)
        End If
        Call StartProgram(strExe, strArgs, True)
    End Sub

    ''' <summary>
    ''' Starts strExe (a name in the exe folder, or a full path) with strArgs in the exe folder and,
    ''' when blnWait is True, waits for it to end. Under Mono an .exe is run by the runtime.
    ''' Returns False, after a message, when the program cannot be started.
    ''' </summary>
    Private Function StartProgram(ByVal strExe As String, ByVal strArgs As String, ByVal blnWait As Boolean) As Boolean
        Dim strFolder As String = System.Windows.Forms.Application.StartupPath
        Dim strPath As String = strExe
        Dim prc As System.Diagnostics.Process

        If Not System.IO.Path.IsPathRooted(strPath) Then strPath = System.IO.Path.Combine(strFolder, strExe)
        If Not System.IO.File.Exists(strPath) Then
            MsgBox(strExe & " が見つかりません。" & vbCrLf & "(" & strPath & ")", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Return False
        End If

        Try
            Dim psi As New System.Diagnostics.ProcessStartInfo(strPath, strArgs)
            psi.WorkingDirectory = strFolder
            psi.UseShellExecute = False
            prc = System.Diagnostics.Process.Start(psi)
        Catch ex As Exception
            MsgBox(strExe & " を起動できません。" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Return False
        End Try
        If prc Is Nothing Then Return False

        If blnWait Then
            prc.WaitForExit()
        End If
        prc.Dispose()
        Return True
    End Function

    ''' <summary>
    ''' The start check of each program: the master folder it works from (gIni.strMstaFolder) must
    ''' exist. Otherwise it says so and returns False, and the caller ends the program.
    ''' </summary>
    Public Function CheckExecute() As Boolean
        If System.IO.Directory.Exists(gIni.strMstaFolder) Then Return True

        MsgBox("マスタフォルダが見つかりません。" & vbCrLf & gIni.strMstaFolder, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        Return False
    End Function

    ''' <summary>
    ''' False when this program is already running in another process (the same exe file),
    ''' True otherwise.
    ''' </summary>
    Public Function chkVup2Proc() As Boolean
        Dim prcMe As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess()
        Dim strExe As String = System.IO.Path.GetFileName(System.Windows.Forms.Application.ExecutablePath)

        For Each prc As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses()
            If prc.Id <> prcMe.Id Then
                If RunsExe(prc, strExe) Then Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' True when the process prc runs the exe named strExe: by its process name on Windows, or by its
    ''' command line (/proc) where the exe is run by the Mono runtime ("mono [options] X.exe ..."; a
    ''' shell or script that only has the name among its arguments does not count).
    ''' </summary>
    Private Function RunsExe(ByVal prc As System.Diagnostics.Process, ByVal strExe As String) As Boolean
        Dim strCmdLine As String = "/proc/" & CStr(prc.Id) & "/cmdline"
        Dim strArgs() As String
        Dim i As Integer

        Try
            If System.IO.File.Exists(strCmdLine) Then
                strArgs = System.IO.File.ReadAllText(strCmdLine).Split(ChrW(0))
                If strArgs.Length = 0 Then Return False
                If String.Compare(System.IO.Path.GetFileName(strArgs(0)), strExe, True) = 0 Then Return True
                If Not System.IO.Path.GetFileName(strArgs(0)).StartsWith("mono") Then Return False
                For i = 1 To strArgs.Length - 1
                    If Not strArgs(i).StartsWith("-") Then
                        Return String.Compare(System.IO.Path.GetFileName(strArgs(i)), strExe, True) = 0
                    End If
                Next
                Return False
            End If
            Return String.Compare(prc.ProcessName, System.IO.Path.GetFileNameWithoutExtension(strExe), True) = 0
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module

''' <summary>
''' The job numbers of the menu and the function keys of 002's pages.
''' </summary>
Friend NotInheritable Class _M_Strings

    ''' <summary>
    ''' L_W.JobNo as the menu sets it (cmdSyori_0..4: 1, 2, 3, 4, 9). The names pair with the menu
    ''' jobs so that 002's routing reaches a program for each: 1 new plan, 2 plan edit (also the
    ''' automatic estimate of an existing plan, checked like job 4 where 002 tests "JobNo = 2 Or 4"),
    ''' 3 delete (stay on the menu), 4 print, 9 utility. 10 is the plan edit without drawings that
    ''' 003 turns into job 1 with ZumenMode 1, and 5 the one-page estimate print 010 tests for. The
    ''' two load-calculation jobs are set by no program here.
    ''' </summary>
    Public Enum EdJobNo
        j平面図入力 = 1
        j系統図入力 = 2
        j自動見積書作成 = 2
        j物件情報 = 3
        j見積再出力 = 4
        j見積作成_印刷 = 5
        j高集熱負荷計算弁別選定 = 6
        j簡易負荷計算弁別選定 = 7
        jDXF読込 = 9
        j内訳明細入力確認 = 10
    End Enum

    ''' <summary>
    ''' cmdSyori passes 0 for cmdExit, 1 for cmdNext and 2 for cmdExit1 ("終了" on the menu page).
    ''' </summary>
    Public Enum FunctionKey
        PF5Key = 2
    End Enum
End Class
