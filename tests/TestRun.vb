Imports System.IO
Imports System.Threading

''' <summary>
''' What the tests share: a run folder laid out as start.sh lays it out (the folders, the databases built
''' from data/, the workbook templates, the pictures, Doc\EULA.VDE3), the settings of a part pointed at it,
''' and a UI thread to run a form on.
''' </summary>
Friend Module TestRun

    Friend ReadOnly Property RepoRoot As String
        Get
            Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ".."))
        End Get
    End Property

    ''' <summary>A new run folder under the temp folder, with the databases built from data/ and the shipped templates, remarks master and pictures.</summary>
    Friend Function MakeRunFolder() As String
        Dim strRoot As String = Path.Combine(Path.GetTempPath(), "efp-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        For Each strDir As String In {"Msta", "User", "Data", "Work", "Doc", "Tmp", "Pict", "PictWeb", "JpgPQ"}
            Directory.CreateDirectory(Path.Combine(strRoot, strDir))
        Next
        Dim psi As New ProcessStartInfo("bash", """" & Path.Combine(RepoRoot, "data", "build-dbs.sh") & """ """ & strRoot & """")
        psi.UseShellExecute = False
        Using p As Process = Process.Start(psi)
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException("build-dbs.sh failed")
        End Using
        For Each strFile As String In Directory.GetFiles(Path.Combine(RepoRoot, "data", "Msta"))
            If Path.GetExtension(strFile).ToLowerInvariant().StartsWith(".xls") OrElse Path.GetExtension(strFile) = ".DAT" Then File.Copy(strFile, Path.Combine(strRoot, "Msta", Path.GetFileName(strFile)))
        Next
        For Each strFile As String In Directory.GetFiles(Path.Combine(RepoRoot, "data", "Pict"))
            File.Copy(strFile, Path.Combine(strRoot, "Pict", Path.GetFileName(strFile)))
        Next
        Using z As New IO.Compression.ZipArchive(File.Create(Path.Combine(strRoot, "Doc", "EULA.VDE3")), IO.Compression.ZipArchiveMode.Create)
            Using w As New StreamWriter(z.CreateEntry("EULA.rtf").Open())
                w.Write(File.ReadAllText(Path.Combine(RepoRoot, "data", "Doc", "EULA.rtf")))
            End Using
        End Using
        Return strRoot
    End Function

    ''' <summary>
    ''' A run folder with the product's exes and dlls in it and an EFanPlan_10.ini pointing the folders inside
    ''' it, as start.sh makes it: a program started there runs as the user starts it.
    ''' </summary>
    Friend Function MakeRunFolderWithExes() As String
        Dim strRoot As String = MakeRunFolder()
        Dim strBin As String = AppDomain.CurrentDomain.BaseDirectory
        For Each strFile As String In Directory.GetFiles(strBin)
            If strFile.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) OrElse strFile.EndsWith(".dll", StringComparison.OrdinalIgnoreCase) Then
                File.Copy(strFile, Path.Combine(strRoot, Path.GetFileName(strFile)))
            End If
        Next
        File.WriteAllText(Path.Combine(strRoot, "EFanPlan_10.ini"),
            File.ReadAllText(Path.Combine(RepoRoot, "data", "EFanPlan_10.ini")).Replace("@RUN@", strRoot))
        Return strRoot
    End Function

    ''' <summary>Starts a program of the run folder with mono, as LinkExe and start.sh do.</summary>
    Friend Function StartExe(ByVal strRoot As String, ByVal strExe As String, Optional ByVal strArgs As String = "") As Process
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(strRoot, strExe) & """ " & strArgs)
        psi.UseShellExecute = False
        psi.WorkingDirectory = strRoot
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("MONO_WINFORMS_XIM_STYLE") = "disabled"
        Return Process.Start(psi)
    End Function

    ''' <summary>Waits for a shown window of the process whose title holds the text (read with xdotool), as a user sees it open.</summary>
    Friend Function WaitWindow(ByVal p As Process, ByVal strTitle As String, Optional ByVal intSeconds As Integer = 60) As Boolean
        Dim dtEnd As Date = Now.AddSeconds(intSeconds)
        Do
            For Each strId As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
                If strId.Trim() <> "" AndAlso Xdotool("getwindowname " & strId.Trim()).Contains(strTitle) Then Return True
            Next
            Thread.Sleep(500)
        Loop While Now < dtEnd
        Return False
    End Function

    ''' <summary>
    ''' Types strPath into Mono's file dialog (strWindow: the dialog or one of its controls, shown) and presses Return;
    ''' while strWindow stays up (keys lost under load) the name box is cleared and the name typed again.
    ''' </summary>
    Friend Function EnterFileName(ByVal strWindow As String, ByVal strPath As String) As Boolean
        For intTry As Integer = 1 To 3
            Xdotool("windowactivate " & strWindow)
            Threading.Thread.Sleep(1000)
            Xdotool("key --clearmodifiers End shift+Home BackSpace")
            Xdotool("type --delay 20 """ & strPath & """")
            Xdotool("key Return")
            If PumpUntil(Function() Not Xdotool("search --onlyvisible --name .").Split(ChrW(10)).Any(Function(s) s.Trim() = strWindow), 10) Then Return True
        Next
        Return False
    End Function

    Friend Function Xdotool(ByVal strArgs As String) As String
        Dim psi As New ProcessStartInfo("xdotool", strArgs)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        psi.StandardOutputEncoding = System.Text.Encoding.UTF8
        Using p As Process = Process.Start(psi)
            Dim strOut As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return strOut
        End Using
    End Function

    ''' <summary>
    ''' Hands a project over as LinkExe does: EFanLink_10.ini beside the exes with the [Link] keys given
    ''' ("KanriNo=T1"...), and the project's work database Work\KanriNo\EFanPlan.mdb made from the template.
    ''' </summary>
    Friend Sub HandOver(ByVal strRoot As String, ByVal strKanriNo As String, ByVal ParamArray strKeys() As String)
        File.WriteAllLines(Path.Combine(strRoot, "EFanLink_10.ini"), {"[Link]", "KanriNo=" & strKanriNo}.Concat(strKeys).ToArray())
        Directory.CreateDirectory(Path.Combine(strRoot, "Work", strKanriNo))
        File.Copy(Path.Combine(strRoot, "Msta", "EFanPlanOriginal.mdb"), Path.Combine(strRoot, "Work", strKanriNo, "EFanPlan.mdb"), True)
    End Sub

    ''' <summary>Runs a query on a database of the run folder with the sqlite3 command and returns its output.</summary>
    Friend Function Sqlite(ByVal strDb As String, ByVal strSql As String) As String
        Dim psi As New ProcessStartInfo("sqlite3", """" & strDb & """ """ & strSql & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.StandardOutputEncoding = System.Text.Encoding.UTF8
        Using p As Process = Process.Start(psi)
            Dim strOut As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return strOut.Trim()
        End Using
    End Function

    ''' <summary>Closes the process's shown window as a user does, with Alt+F4 through the window manager.</summary>
    Friend Sub CloseWindow(ByVal p As Process)
        For Each strId As String In Xdotool("search --onlyvisible --pid " & p.Id & " --name .").Split(ChrW(10))
            If strId.Trim() <> "" Then
                Xdotool("windowactivate --sync " & strId.Trim())
                Xdotool("key --clearmodifiers alt+F4")
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Points the folder variables of a part's gIni at the run folder, as the start script's ini does.</summary>
    Friend Sub PointIni(ByVal objIni As Object, ByVal strRoot As String)
        objIni.strMstaFolder = Path.Combine(strRoot, "Msta")
        objIni.strUserFolder = Path.Combine(strRoot, "User")
        objIni.strDataFolder = Path.Combine(strRoot, "Data")
        objIni.strWorkFolder = Path.Combine(strRoot, "Work")
        objIni.strDocFolder = Path.Combine(strRoot, "Doc")
        objIni.strTmpFolderV3 = Path.Combine(strRoot, "Tmp")
        objIni.strPictFolder = Path.Combine(strRoot, "Pict")
        objIni.strPicPQFolder = Path.Combine(strRoot, "JpgPQ")
        objIni.strPictWebFolder = Path.Combine(strRoot, "PictWeb")
    End Sub

    ''' <summary>Runs the body on an STA thread (forms and their events live there) and rethrows its failure.</summary>
    Friend Sub OnUi(ByVal body As Action)
        Dim exFail As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    body()
                                Catch ex As Exception
                                    exFail = ex
                                End Try
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("the UI thread did not finish")
        If exFail IsNot Nothing Then Throw New Exception(exFail.Message, exFail)
    End Sub

    ''' <summary>Lets the form's queued events run until the condition holds or the time is up.</summary>
    Friend Function PumpUntil(ByVal cond As Func(Of Boolean), Optional ByVal intSeconds As Integer = 20) As Boolean
        Dim dtEnd As Date = Now.AddSeconds(intSeconds)
        Do
            Application.DoEvents()
            If cond() Then Return True
            Thread.Sleep(20)
        Loop While Now < dtEnd
        Return False
    End Function
End Module
