' Loads a set of layout values from an ini file into public fields when an instance is built, and
' writes those fields back on demand. Both the constructor and WriteSettings pick the file the
' same way. The name depends on whether L_W.PlanNo is below 50. The folder is the install
' directory, unless that path contains \Program Files, in which case the local application data
' folder under EfanPlan is used. Every value lives in the Layout section, one key per field with
' the field's own spelling. Callers read or change the fields between construction and
' WriteSettings, and the path is worked out again at write time rather than kept.
Option Strict Off
Option Explicit On

Friend Class LayoutIni
    ''' <summary>
    ''' Holds the chosen file name; both the initializer and WriteSettings overwrite it from
    ''' L_W.PlanNo before use, so this initial value is replaced before any read or write.
    ''' </summary>
    Private mcstrIniFileName As String = "FanPlanLayout.ini"

    ''' <summary>
    ''' Each public field is loaded from and saved to the Layout key of the same spelling, so
    ''' renaming a field also means renaming its key, or existing files stop matching. Fields ending
    ''' in 0 and 1 form two parallel sets with matching defaults.
    ''' </summary>
    Public Wide0 As Short
    Public Heihgt0 As Short
    Public CenterLeft0 As Short
    Public CenterTop0 As Short
    Public Hanrei0 As Short
    Public Moji0 As Short
    Public Symbol As Short
    Public Kiki As Short
    Public Mode0 As Short
    Public Direction0 As Short
    Public Wide1 As Short
    Public Heihgt1 As Short
    Public CenterLeft1 As Short
    Public CenterTop1 As Short
    Public Hanrei1 As Short
    Public Moji1 As Short
    Public CostIni, CostRun As Short
    Public Bukken As Short
    Public Mode1 As Short
    Public Pict As Short
    Public CostPow As Integer
    Public Direction1 As Short
    ''' <summary>
    ''' Called only from New; builds the file path, then fills every field in turn, passing each
    ''' key's default text as the third argument to the read call.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        Dim strFileDir, strUserDir As String
        Dim strBuf As New System.Text.StringBuilder
        ' The capacity is also passed as the buffer size for every read, so at most that many
        ' characters come back per key. The same builder is reused and refilled by each call.
        strBuf.Capacity = 255

        If (L_W.PlanNo < 50) Then
            mcstrIniFileName = "FanPlanLayout.ini"
        Else
            mcstrIniFileName = "FanPlanLayoutD.ini"
        End If

        strFileDir = My.Application.Info.DirectoryPath & "\" & mcstrIniFileName

        '--- インストールディレクトリ確認 -------------------------------------------------------------------------------------------
        'インストールディレクトリがprogramファイルの場合
        strUserDir = My.Application.Info.DirectoryPath
        ' IndexOf must be greater than 0, so a match at the very start does not count. For
        ' C:\Program Files (x86)\App it returns 2 and the data folder is used, while D:\Tools\App
        ' gives -1 and the file stays beside the executable.
        If strUserDir.IndexOf("\Program Files") > 0 Then
            '"C:\Documents and Settings\All Users\アプリケーションデータ\"
            '"C:\Documents and Settings\"  & username & "アプリケーションデータ\"
            '管理者のアプリケーションデータの場所を求める
            Dim strCmnAppData As String
            strCmnAppData = CStr(System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData))

            Dim username As String = ""        '未使用 2007.06.06
            ' If the folder lookup yields an empty string, the install-directory path built above
            ' is kept. The EfanPlan subfolder is not created here.
            If strCmnAppData <> "" Then
                strFileDir = strCmnAppData & "\EfanPlan\" & mcstrIniFileName
            End If
        End If
        '----------------------------------------------------------------------------------------------------------------------------

        '作成したアプリケーションデータフォルダにiniファイルを
        Ini.GetPrivateProfileString("Layout", "Mode0", "0", strBuf, strBuf.Capacity, strFileDir)
        ' CShort throws on text that is not numeric or lies outside -32768 to 32767, so one bad
        ' value in the file makes construction fail before the later fields are read.
        Mode0 = CShort(strBuf.ToString())

        If (L_W.PlanNo < 50) Then
            Ini.GetPrivateProfileString("Layout", "Wide0", "210", strBuf, strBuf.Capacity, strFileDir)
        Else
            Ini.GetPrivateProfileString("Layout", "Wide0", "210", strBuf, strBuf.Capacity, strFileDir)
        End If
        Wide0 = CShort(strBuf.ToString())

        If (L_W.PlanNo < 50) Then
            Ini.GetPrivateProfileString("Layout", "Heihgt0", "148", strBuf, strBuf.Capacity, strFileDir)
        Else
            Ini.GetPrivateProfileString("Layout", "Heihgt0", "148", strBuf, strBuf.Capacity, strFileDir)
        End If

        Heihgt0 = CShort(strBuf.ToString())
        Ini.GetPrivateProfileString("Layout", "CenterLeft0", "200", strBuf, strBuf.Capacity, strFileDir)
        CenterLeft0 = CShort(strBuf.ToString())
        Ini.GetPrivateProfileString("Layout", "CenterTop0", "180", strBuf, strBuf.Capacity, strFileDir)
        CenterTop0 = CShort(strBuf.ToString())
        Ini.GetPrivateProfileString("Layout", "Hanrei0", "0", strBuf, strBuf.Capacity, strFileDir)
        Hanrei0 = CShort(strBuf.ToString())
        Ini.GetPrivateProfileString("Layout", "Moji0", "5", strBuf, strBuf.Capacity, strFileDir)
        Moji0 = CShort(strBuf.ToString())
        Ini.GetPrivateProfileString("Layout", "Symbol", "1", strBuf, strBuf.Capacity, strFileDir)
        Symbol = CShort(strBuf.ToString())
        Ini.GetPrivateProfileString("Layout", "Kiki", "1", strBuf, strBuf.Capacity, strFileDir)
        Kiki = CShort(strBuf.ToString())
        Ini.GetPrivateProfileString("Layout", "Direction0", "0", strBuf, strBuf.Capacity, strFileDir)
        Direction0 = CShort(strBuf.ToString())

        Ini.GetPrivateProfileString("Layout", "Mode1", "0", strBuf, strBuf.Capacity, strFileDir)
        Mode1 = CShort(strBuf.ToString())
        If (L_W.PlanNo < 50) Then
            Ini.GetPrivateProfileString("Layout", "Wide1", "210", strBuf, strBuf.Capacity, strFileDir)
        Else
            Ini.GetPrivateProfileString("Layout", "Wide1", "210", strBuf, strBuf.Capacity, strFileDir)
        End If
        Wide1 = CShort(strBuf.ToString())
        If (L_W.PlanNo < 50) Then
            Ini.GetPrivateProfileString("Layout", "Heihgt1", "148", strBuf, strBuf.Capacity, strFileDir)
        Else
            Ini.GetPrivateProfileString("Layout", "Heihgt1", "148", strBuf, strBuf.Capacity, strFileDir)
        End If
        Heihgt1 = CShort(strBuf.ToString())
        Ini.GetPrivateProfileString("Layout", "CenterLeft1", "200", strBuf, strBuf.Capacity, strFileDir)
        CenterLeft1 = CShort(strBuf.ToString())
        Ini.GetPrivateProfileString("Layout", "CenterTop1", "180", strBuf, strBuf.Capacity, strFileDir)
        CenterTop1 = CShort(strBuf.ToString())
        Ini.GetPrivateProfileString("Layout", "Hanrei1", "0", strBuf, strBuf.Capacity, strFileDir)
        Hanrei1 = CShort(strBuf.ToString())
        Ini.GetPrivateProfileString("Layout", "Moji1", "5", strBuf, strBuf.Capacity, strFileDir)
        Moji1 = CShort(strBuf.ToString())
        If (L_W.PlanNo < 50) Then
            Ini.GetPrivateProfileString("Layout", "CostIni", "1", strBuf, strBuf.Capacity, strFileDir)
        Else
            Ini.GetPrivateProfileString("Layout", "CostIni", "1", strBuf, strBuf.Capacity, strFileDir)
        End If
        CostIni = CShort(strBuf.ToString())
        If (L_W.PlanNo < 50) Then
            Ini.GetPrivateProfileString("Layout", "CostRun", "1", strBuf, strBuf.Capacity, strFileDir)
        Else
            Ini.GetPrivateProfileString("Layout", "CostRun", "1", strBuf, strBuf.Capacity, strFileDir)
        End If
        CostRun = CShort(strBuf.ToString())

        Ini.GetPrivateProfileString("Layout", "Bukken", "1", strBuf, strBuf.Capacity, strFileDir)
        Bukken = CShort(strBuf.ToString())
        Ini.GetPrivateProfileString("Layout", "Pict", "30", strBuf, strBuf.Capacity, strFileDir)
        Pict = CShort(strBuf.ToString())
        Ini.GetPrivateProfileString("Layout", "CostPow", "1", strBuf, strBuf.Capacity, strFileDir)
        ' CInt reads the full range of this Integer field.
        CostPow = CInt(strBuf.ToString())
        Ini.GetPrivateProfileString("Layout", "Direction1", "0", strBuf, strBuf.Capacity, strFileDir)
        Direction1 = CShort(strBuf.ToString())
    End Sub

    ''' <summary>
    ''' Loads the settings immediately, so a new instance reflects the file as it is at that moment,
    ''' and any failure in the reads surfaces from New.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Recomputes the target path from L_W.PlanNo at call time, so if that value has crossed 50
    ''' since construction, the fields are written to a different file than the one they were read
    ''' from.
    ''' </summary>
    Public Sub WriteSettings()
        Dim mstrUserIniFile, strSysIniPath As String

        If (L_W.PlanNo < 50) Then
            mcstrIniFileName = "FanPlanLayout.ini"
        Else
            mcstrIniFileName = "FanPlanLayoutD.ini"
        End If
        mstrUserIniFile = My.Application.Info.DirectoryPath & "\" & mcstrIniFileName

        '--- インストールディレクトリ確認 -------------------------------------------------------------------------------------------
        'インストールディレクトリがprogramファイルの場合
        strSysIniPath = My.Application.Info.DirectoryPath
        ' Same Program Files test as the loader; the two must stay identical, or settings would be
        ' saved to one location and read from another.
        If strSysIniPath.IndexOf("\Program Files") > 0 Then
            '"C:\Documents and Settings\All Users\アプリケーションデータ\"
            '"C:\Documents and Settings\"  & username & "アプリケーションデータ\"
            Dim strCmnAppData, username As String

            '管理者のアプリケーションデータの場所を求める
            strCmnAppData = CStr(System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData))
            username = ""
            '----------------------------------------------------------------------------------------------------------------------------
            If strCmnAppData <> "" Then
                mstrUserIniFile = strCmnAppData & "\EfanPlan\" & mcstrIniFileName
            End If
        End If

        '書き込むiniファイルのテンプレート
        Ini.WritePrivateProfileString("Layout", "Mode0", CStr(Mode0), mstrUserIniFile)
        ' CStr gives plain decimal text such as -12 or 210, which CShort parses back on the next
        ' load. Every one of the 23 keys read in the initializer is written here under the same
        ' name.
        Ini.WritePrivateProfileString("Layout", "Wide0", CStr(Wide0), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "Heihgt0", CStr(Heihgt0), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "CenterLeft0", CStr(CenterLeft0), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "CenterTop0", CStr(CenterTop0), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "Hanrei0", CStr(Hanrei0), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "Moji0", CStr(Moji0), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "Symbol", CStr(Symbol), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "Kiki", CStr(Kiki), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "Direction0", CStr(Direction0), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "Mode1", CStr(Mode1), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "Wide1", CStr(Wide1), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "Heihgt1", CStr(Heihgt1), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "CenterLeft1", CStr(CenterLeft1), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "CenterTop1", CStr(CenterTop1), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "Hanrei1", CStr(Hanrei1), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "Moji1", CStr(Moji1), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "CostIni", CStr(CostIni), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "CostRun", CStr(CostRun), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "Bukken", CStr(Bukken), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "Pict", CStr(Pict), mstrUserIniFile)
        ' Written from an Integer, so a value above 32767 saved here still loads, because the
        ' reader converts this key with CInt.
        Ini.WritePrivateProfileString("Layout", "CostPow", CStr(CostPow), mstrUserIniFile)
        Ini.WritePrivateProfileString("Layout", "Direction1", CStr(Direction1), mstrUserIniFile)
    End Sub
End Class
