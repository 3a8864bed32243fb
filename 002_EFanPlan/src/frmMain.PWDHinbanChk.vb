' Reads a short key string from a text file, writes a byte-inverted copy of a file, and checks a
' project database's part numbers and price revision against master tables. chkHinbanRegist and
' chkRevision_id each open the project database with OpenKenDB and read its first plan or quote
' row through the shared gcmd and gdbRD. Both then close gcnDatabase and, for the target project,
' restore its folder's last-write time. chkHinbanRegist calls chkHinban_Mst once per part number.
' cmdSP_Init_Click deletes the special-mode database and control file and zeroes three gIni
' settings.
Imports VB = Microsoft.VisualBasic
Imports System.Linq
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes one character from each line: the character at byte position n of trimmed line n, read
    ''' by AnsiMidB, for at most ten lines. Mode 0 reads the user folder, and any other mode reads
    ''' the data folder. A missing file returns an empty string.
    ''' </summary>
    Private Function GetPWD(ByRef intMode As Short) As String
        Dim FileFullName As String
        Dim fin As Short
        Dim Fline As Short
        Dim strBuf As String
        Dim SaveBuf As String
        Dim TempLine(10) As String

        GetPWD = ""
        If intMode = 0 Then
            FileFullName = gIni.strUserFolder & "\vpdt.a"
        Else
            FileFullName = gIni.strDataFolder & "\vpdt.a"
        End If
        If Not My.Computer.FileSystem.FileExists(FileFullName) Then
            GetPWD = ""
            Exit Function
        Else
            SaveBuf = ""
            fin = FreeFile()
            ' LockReadWrite keeps other openers out while the file is read.
            FileOpen(fin, FileFullName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
            Fline = 0
            Do While Not EOF(fin)
                TempLine(Fline) = LineInput(fin)
                strBuf = AnsiMidB(Trim(TempLine(Fline)), CShort(CStr(Fline + 1)), 1)
                SaveBuf = SaveBuf & strBuf
                Fline = Fline + 1
                ' Stopping at ten keeps Fline inside TempLine and limits the result to ten
                ' characters.
                If Fline >= 10 Then Exit Do
            Loop
            FileClose(fin)
            GetPWD = SaveBuf
            ' Only mode 1 deletes the file after reading it, so a data-folder key is consumed
            ' once.
            If intMode = 1 Then
                My.Computer.FileSystem.DeleteFile(FileFullName)
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes strOutName as strFileName with each byte replaced by 255 minus itself, reading 2048
    ''' bytes at a time. For example, 65 becomes 190, and applying the transform again gives 65
    ''' back. Any existing output file is deleted first, and errors from that delete are ignored.
    ''' </summary>
    Private Sub PWDLock(ByRef strFileName As String, ByRef strOutName As String, ByRef intMode As Short)

        Dim Length As Integer = 2048
        Dim n As Integer
        Dim readBytes(Length) As Byte
        Dim encBytes(Length) As Byte
        Dim bytesRead As Integer


        Try
            My.Computer.FileSystem.DeleteFile(strOutName)
        Catch
        End Try
        'ɤ怮٣ܺ٣׃֠Ԗܹ􄹘֭ۢقҠՠ٤ݢؼݡհԹɘȡհӤݭ܅ڭ̸ݡ鐙ȵ鑹͔ȥʔȥȡѤլ񁔈
        '    UDۈ5䐅р̤ܤՔ̡%͐
        Using inFile As New FileStream(strFileName, FileMode.Open, FileAccess.Read)
            Using outFile As New FileStream(strOutName, FileMode.Create, FileAccess.Write)
                While True
                    Try                     ' Read some bytes.

                        bytesRead = inFile.Read(readBytes, 0, Length)

                    Catch          ' Probably, we met the end of file.
                        If (inFile.Length - inFile.Position) < Length Then
                            bytesRead = inFile.Length - inFile.Position
                        Else
                            bytesRead = Length
                        End If
                        inFile.Seek(bytesRead, System.IO.SeekOrigin.Current)

                        outFile.Write(encBytes, 0, bytesRead)

                        Continue While
                    End Try
                    ' A zero-byte read marks end of file.
                    If bytesRead = 0 Then Exit While ' End of file, exit While.

                    ' Encrypt what has been read.

                    For n = LBound(readBytes) To UBound(readBytes)
                        ' The whole buffer is inverted, but only bytesRead bytes are written, so a
                        ' short last block writes just its own bytes.
                        readBytes(n) = 255 - readBytes(n)
                    Next n
                    ' Write the encrypted bytes to the output file.

                    outFile.Write(readBytes, 0, bytesRead)

                End While
            End Using
        End Using
    End Sub

    Private Sub cmdEULA_Click(sender As Object, e As System.EventArgs) Handles cmdEULA.Click
        ' Mode 0 here differs from mode 1 at startup, where Cancel rejects the licence.
        frmEULA.mintMode = 0

        frmEULA.ShowDialog()
        ' A form shown with ShowDialog is only hidden when it closes, so it is disposed here.
        frmEULA.Dispose()

        txtSyoki_0.Focus()

    End Sub

    ''' <summary>
    ''' Returns 1 as soon as a project part number is missing from the master. It returns 0 when
    ''' every number is found or the project database cannot be opened. The plan number comes from
    ''' the first tblPlan row.
    ''' </summary>
    Private Function chkHinbanRegist(ByVal KanriNo As String) As Short
        Dim intRtn As Short
        Dim strWK As String

        Dim intBuzaiSyu As Short
        Dim intCPUPlanGroupNo As Short
        Dim intCPUPlanNo As Short

        chkHinbanRegist = 0
        strWK = ""
        intBuzaiSyu = 0
        intRtn = 0
        intCPUPlanGroupNo = 1
        intCPUPlanNo = 0

        'Ҁ\̡ՅԱ
        On Error Resume Next
        ' With Resume Next in force, a failing OpenKenDB leaves Err set, and the function returns
        ' 0 without querying.
        OpenKenDB(Trim(KanriNo), gIni.strDataFolder)
        If Err.Number = 0 Then
            '--------------------------
            'CPUǑ߂vlǂݍ
            gcmd.CommandText = "select * from tblPlan"
            gdbRD = gcmd.ExecuteReader()

            ' An empty tblPlan leaves the plan number at 0, so the tblHinban path is taken.
            If Not gdbRD.HasRows Then
                intCPUPlanGroupNo = 0
                intCPUPlanNo = 0
            Else

                gdbRD.Read()
                intCPUPlanGroupNo = CIntSafty(gdbRD("PlanGroupNo").ToString)
                intCPUPlanNo = CIntSafty(gdbRD("PlanNo").ToString)

            End If
            gdbRD.Close()
        Else
            On Error GoTo 0
            Exit Function
        End If
        On Error GoTo 0

        intRtn = 0

        ' Plan 80 reads tblBuzaiK, leaving out rooms 300 to 399. Other plans read tblHinban and
        ' then tblBuzai.
        If intCPUPlanNo = 80 Then
            '== ܷܸ`߂ɔԔɂ鷯 ==
            gcmd.CommandText = "select * from tblBuzaiK WHERE RoomID<300 OR RoomID>=400 ORDER BY RoomID,syu"
            gdbRD = gcmd.ExecuteReader()
            '== i莞ɂɔɂ鷯 ==
        Else
            gcmd.CommandText = "select * from tblHinban ORDER BY RoomID"
            gdbRD = gcmd.ExecuteReader()

        End If
        '--------------------------
        'fBgǂݍ
        Do While gdbRD.Read()

            If intCPUPlanNo = 80 Then
                strWK = Trim(gdbRD("HinbanB").ToString)
                '== ܷܸ`߂ɔԔɂ鷯 ==
                intBuzaiSyu = CIntSafty(gdbRD("Syu").ToString) '' i101,102̂ݏ| Mj 2015/04/13
                ' Skips rows whose Syu is 101, 102 or 1, rows with a blank HinbanB, and "（同梱）"
                ' rows with Syu 4.
                If intBuzaiSyu = 101 Or intBuzaiSyu = 102 Then Continue Do
                If intBuzaiSyu = 1 Then Continue Do
                '2017/10/26: ,4i̓jO
                If strWK = "（同梱）" And intBuzaiSyu = 4 Then Continue Do
                If strWK = "" Then Continue Do
            Else
                strWK = Trim(gdbRD("Hinban").ToString)
                ' "#" rows in tblHinban are not checked.
                If strWK = "#" Then Continue Do
            End If

            ' The loop stops at the first unknown part, so later rows are not looked up.
            If chkHinban_Mst(strWK) = 0 Then
                intRtn = 1
                Exit Do
            End If


        Loop
        '\̡Ń[vƂ2015/04/13
        gdbRD.Close()

        ' This second pass skips Syu 101, 102 and 99, but it does not skip blank HinbanB values.
        If intCPUPlanNo <> 80 Then
            'ʾق擾

            gcmd.CommandText = "select * from tblBuzai ORDER BY RoomID,syu"
            gdbRD = gcmd.ExecuteReader()

            Do While gdbRD.Read()
                strWK = Trim(gdbRD("HinbanB").ToString)
                '== ܷܸ`߂ɔԔɂ鷯 ==
                intBuzaiSyu = CIntSafty(gdbRD("Syu").ToString) '' i101,102̂ݏ| Mj 2015/04/13
                If intBuzaiSyu = 101 Or intBuzaiSyu = 102 Then Continue Do
                '' CUSTOM̏ꍇAi-CLEANvł͑iK\Ɂuiۋvv2012upgrade NOroomid=99
                If intBuzaiSyu = 99 Then Continue Do

                If chkHinban_Mst(strWK) = 0 Then
                    intRtn = 1
                    Exit Do
                End If

            Loop
            '\̡Ń[vƂ2015/04/13
            gdbRD.Close()
            '==========================
            'uیqv\Ă
            '==========================
        End If

        'Ҁi߂j\Ă
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
            ' Only the target project's folder has its recorded last-write time restored, and
            ' errors from that are ignored.
            If gstrTargetKenDataSource = gcnDatabase.DataSource Then

                On Error Resume Next
                ' 2016/04/27: t@C㏑ohɂό̌oߎԂ߂Ă܂瓯200Ԉ
                Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                On Error GoTo 0

            End If
        End If

        chkHinbanRegist = intRtn

    End Function

    ''' <summary>
    ''' Returns 1 when MstHin0New has a row whose Hinban or MainPN equals the trimmed value. The two
    ''' ? markers are bound by position to the same value. OpenMstDB is called on every lookup.
    ''' </summary>
    Private Function chkHinban_Mst(ByRef strHinban As String) As Short
        Dim gcmdMstH As OleDbCommand
        Dim gdbRDMstH As OleDbDataReader

        chkHinban_Mst = 0
        OpenMstDB()

        gcmdMstH = New OleDbCommand
        gcmdMstH.Connection = gcnMstDatabase
        With gcmdMstH
            .CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) order by Hinban"
            .Parameters.AddWithValue("@Hinban", Trim(strHinban))
            .Parameters.AddWithValue("@MainPN", Trim(strHinban))
        End With
        gdbRDMstH = gcmdMstH.ExecuteReader()

        If Not gdbRDMstH.HasRows Then
            chkHinban_Mst = 0
        Else
            gdbRDMstH.Read()
            chkHinban_Mst = 1
        End If
        gdbRDMstH.Close()

    End Function

    Private Sub cmdSP_Init_Click(sender As Object, e As System.EventArgs) Handles cmdSP_Init.Click
        Dim strAppName As String
        Dim strPath As String
        Dim strFolder As String


        ' DefaultButton2 makes No the default answer.
        If MsgBox("一般モードに戻します。" & vbCrLf & vbCrLf & "よろしいですか？", vbYesNo Or vbQuestion Or vbDefaultButton2, "一般モードに戻す") = vbNo Then Exit Sub

        ' The connection is closed first, so the database file is not held open when it is
        ' deleted.
        If gcnMstHinAutoSPDatabase.State = ConnectionState.Open Then gcnMstHinAutoSPDatabase.Close()

        If My.Computer.FileSystem.FileExists(gIni.strMstaFolder & "\MstHinAutoSP.mdb") = True Then
            ' AllDialogs shows the Windows delete dialogs. With DoNothing, a cancelled delete does
            ' not raise, and the reset continues.
            My.Computer.FileSystem.DeleteFile(gIni.strMstaFolder & "\MstHinAutoSP.mdb", FileIO.UIOption.AllDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
        End If

        strAppName = My.Application.Info.DirectoryPath
        ' Under "\Program Files" the control file sits in LocalApplicationData\EfanPlan. Otherwise
        ' the bare name resolves against the current directory.
        If strAppName.IndexOf("\Program Files") > 0 Then
            strPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            strFolder = ""
            If strPath <> "" Then strFolder = strPath & "\EfanPlan"
            If My.Computer.FileSystem.FileExists(strFolder & "\MESC.ctl") = True Then
                My.Computer.FileSystem.DeleteFile(strFolder & "\MESC.ctl")
            End If
        Else
            If My.Computer.FileSystem.FileExists("MESC.ctl") = True Then
                My.Computer.FileSystem.DeleteFile("MESC.ctl")
            End If
        End If

        'cmdDaG[Path
        cmdSP_Init.Visible = False


        ' Zeroing these three settings returns the program to the ordinary mode.
        gIni.intEcoMode = 0
        gIni.intCustomer = 0
        gIni.intEigyou = 0

    End Sub

    ''' <summary>
    ''' Returns 1 when the project's Revision_id is nonzero and has no row in
    ''' tbl_Price_Revision_Date, otherwise 0. For example, Revision_id 3 with no matching row gives
    ''' 1. If the project database fails to open, intRev stays 0 and the result is 0.
    ''' </summary>
    Private Function chkRevision_id(ByVal KanriNo As String) As Short
        Dim intRev As Short
        Dim intRtn As Short
        Dim intCnt As Short

        chkRevision_id = 0
        intRtn = 0
        intCnt = 0
        '\̡ՅԱ
        On Error Resume Next
        OpenKenDB(Trim(KanriNo), gIni.strDataFolder)
        If Err.Number = 0 Then
            '-------------------------
            'u\vpdtքǂݍ
            gcmd.CommandText = "select * from tblMituSitei"
            gdbRD = gcmd.ExecuteReader()

            If Not gdbRD.HasRows Then
                intRev = 0
            Else
                gdbRD.Read()
                intRev = CIntSafty(gdbRD("Revision_id").ToString)
            End If

            gdbRD.Close()
            '--------------------------
        End If
        On Error GoTo 0
        intCnt = 0
        If intRev = 0 Then
            intCnt = 0
        Else
            ' intRev is a Short, so only digits are concatenated into the query.
            gcmdMst.CommandText = "select * from tbl_Price_Revision_Date WHERE Revision_id=" & intRev & " ORDER BY Revision_id"
            gdbRDMst = gcmdMst.ExecuteReader()

            If gdbRDMst.HasRows Then
                intCnt = 0
            Else
                intCnt = 1
            End If
            gdbRDMst.Close()
        End If

        'Ҁi߂j\Ă
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
            If gstrTargetKenDataSource = gcnDatabase.DataSource Then

                On Error Resume Next
                ' 2016/04/27: t@C㏑ohɂό̌oߎԂ߂Ă܂瓯200Ԉ
                Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                On Error GoTo 0

            End If
        End If
        chkRevision_id = intCnt

    End Function
End Class
