' Constructing an Ini reads every kept field once: ReadString and ReadNumber pass each key to
' GetPrivateProfileString, which rereads the whole file through ReadLines and finds the line with
' FindSection and FindKey. WriteSettings sends all kept fields as key/value pairs to WriteValues,
' which edits the lines in memory and rewrites the file as UTF-8 without a byte-order mark, the
' encoding ReadLines reads. Section and key names match without regard to case. A file that cannot
' be read acts as empty, so every field takes its default. A failed write returns 0, which
' WriteSettings does not check.
Option Strict Off
Option Explicit On

''' <summary>
''' The settings every program shares (gIni), kept in EFanPlan_10.ini under the section [EFanPlan],
''' one key per field under the field's own name. The file lies in LocalApplicationData\EfanPlan
''' when the exe runs from under "\Program Files", else beside the exe. A key the file lacks takes
''' the default below; the folders default to subfolders of the exe folder.
''' The mode flags intEcoMode, intCustomer and intEigyou are not kept: each program sets them from
''' MESC.ctl (gMesc.MescMode) when it starts.
''' Also holds the managed GetPrivateProfileString/WritePrivateProfileString that LayoutIni and
''' Link/Mesc use for their own files.
''' </summary>
Friend Class Ini
    Private Const mcstrIniFileName As String = "EFanPlan_10.ini"
    Private Const mcstrSection As String = "EFanPlan"

    'フォルダ
    Public strMstaFolder As String
    Public strUserFolder As String
    Public strDataFolder As String
    Public strWorkFolder As String
    Public strDocFolder As String
    Public strTmpFolderV3 As String
    Public strPictFolder As String
    Public strPicPQFolder As String
    Public strPictWebFolder As String
    Public strImageFolder As String
    Public strDataCopyFolder As String

    'ウインドウ
    Public intWindowState As Short
    Public lngLeft As Integer
    Public lngTop As Integer
    Public lngWidth As Integer
    Public lngHeight As Integer
    Public WinState_01 As Short
    Public WinState_04 As Short
    Public WinState_06 As Short
    Public WinState_09 As Short
    Public WinState_10 As Short
    Public intSplitterDistance As Short

    'モード (MESC.ctl から各プログラムが設定する。保存しない)
    Public intEcoMode As Short
    Public intCustomer As Short
    Public intEigyou As Short

    '設定
    Public strEULA As String
    Public strDuctSyurui As String
    Public intScaleType As Short
    Public intAutoSaveInterval As Short
    Public intPlanTitle As Short
    Public intSymbolKigou As Short
    Public intKigouTest As Short
    Public intTASKMode As Short
    Public intDuctCheckSkip As Short
    Public intDuctColorMode1 As Short
    Public intDuctColorMode2 As Short
    Public intDuctLineCurv As Short
    Public intExcelVerCheck As Short
    Public intKankiCalc As Short
    Public intAreaCalcType As Short
    Public intKenList As Short
    Public intMitu_Set As Short
    Public intQ_MaxMin As Short
    Public intSankouOut As Short
    Public intTax As Short
    Public intTaxFlg As Short
    Public intTaxDispFlg As Short
    Public sngRunCost As Single
    Public DocDelete As Short
    Public ExcelSheetProtects As Short

    Public Sub New()
        Dim strFile As String = IniFolder() & "\" & mcstrIniFileName
        Dim strExe As String = System.Windows.Forms.Application.StartupPath

        strMstaFolder = ReadString(strFile, "strMstaFolder", System.IO.Path.Combine(strExe, "Msta"))
        strUserFolder = ReadString(strFile, "strUserFolder", System.IO.Path.Combine(strExe, "User"))
        strDataFolder = ReadString(strFile, "strDataFolder", System.IO.Path.Combine(strExe, "Data"))
        strWorkFolder = ReadString(strFile, "strWorkFolder", System.IO.Path.Combine(strExe, "Work"))
        strDocFolder = ReadString(strFile, "strDocFolder", System.IO.Path.Combine(strExe, "Doc"))
        strTmpFolderV3 = ReadString(strFile, "strTmpFolderV3", System.IO.Path.Combine(strExe, "Tmp"))
        strPictFolder = ReadString(strFile, "strPictFolder", System.IO.Path.Combine(strExe, "Pict"))
        ' Read after strUserFolder because its default is built from the value just read, so a
        ' file that sets only strUserFolder moves this folder with it.
        strPicPQFolder = ReadString(strFile, "strPicPQFolder", System.IO.Path.Combine(strUserFolder, "PQ"))
        strPictWebFolder = ReadString(strFile, "strPictWebFolder", System.IO.Path.Combine(strExe, "PictWeb"))
        ' These two default to an empty string rather than a folder under the exe.
        strImageFolder = ReadString(strFile, "strImageFolder", "")
        strDataCopyFolder = ReadString(strFile, "strDataCopyFolder", "")

        ' ReadNumber returns a Double that is converted implicitly to the field's type, rounding
        ' half to even, so 2.5 read into a Short gives 2. A number outside the field's range makes
        ' the conversion throw and the constructor fail.
        intWindowState = ReadNumber(strFile, "intWindowState", 0)
        lngLeft = ReadNumber(strFile, "lngLeft", 0)
        lngTop = ReadNumber(strFile, "lngTop", 0)
        lngWidth = ReadNumber(strFile, "lngWidth", 1024)
        lngHeight = ReadNumber(strFile, "lngHeight", 768)
        WinState_01 = ReadNumber(strFile, "WinState_01", 0)
        WinState_04 = ReadNumber(strFile, "WinState_04", 0)
        WinState_06 = ReadNumber(strFile, "WinState_06", 0)
        WinState_09 = ReadNumber(strFile, "WinState_09", 0)
        WinState_10 = ReadNumber(strFile, "WinState_10", 0)
        intSplitterDistance = ReadNumber(strFile, "intSplitterDistance", 0)

        strEULA = ReadString(strFile, "strEULA", "")
        strDuctSyurui = ReadString(strFile, "strDuctSyurui", "")
        intScaleType = ReadNumber(strFile, "intScaleType", 1)
        intAutoSaveInterval = ReadNumber(strFile, "intAutoSaveInterval", 5)
        intPlanTitle = ReadNumber(strFile, "intPlanTitle", 1)
        intSymbolKigou = ReadNumber(strFile, "intSymbolKigou", 0)
        intKigouTest = ReadNumber(strFile, "intKigouTest", 0)
        intTASKMode = ReadNumber(strFile, "intTASKMode", 0)
        intDuctCheckSkip = ReadNumber(strFile, "intDuctCheckSkip", 0)
        intDuctColorMode1 = ReadNumber(strFile, "intDuctColorMode1", 0)
        intDuctColorMode2 = ReadNumber(strFile, "intDuctColorMode2", 0)
        intDuctLineCurv = ReadNumber(strFile, "intDuctLineCurv", 0)
        intExcelVerCheck = ReadNumber(strFile, "intExcelVerCheck", 0)
        intKankiCalc = ReadNumber(strFile, "intKankiCalc", 0)
        intAreaCalcType = ReadNumber(strFile, "intAreaCalcType", 0)
        intKenList = ReadNumber(strFile, "intKenList", 0)
        intMitu_Set = ReadNumber(strFile, "intMitu_Set", 0)
        intQ_MaxMin = ReadNumber(strFile, "intQ_MaxMin", 0)
        intSankouOut = ReadNumber(strFile, "intSankouOut", 0)
        intTax = ReadNumber(strFile, "intTax", 10)
        intTaxFlg = ReadNumber(strFile, "intTaxFlg", 0)
        intTaxDispFlg = ReadNumber(strFile, "intTaxDispFlg", 0)
        ' The Single goes through the same Double parse, and WriteSettings writes it with the
        ' invariant culture, so its decimal point survives a round trip under any regional
        ' setting.
        sngRunCost = ReadNumber(strFile, "sngRunCost", 31)
        DocDelete = ReadNumber(strFile, "DocDelete", 0)
        ExcelSheetProtects = ReadNumber(strFile, "ExcelSheetProtects", 0)
    End Sub

    Public Sub WriteSettings()
        Dim strFile As String = IniFolder() & "\" & mcstrIniFileName

        ' One call writes all kept fields as pairs in key, value order. The whole-number fields go
        ' through CStr, which gives plain digits, and only the Single needs an explicit culture.
        WriteValues(strFile, mcstrSection, New String() { _
            "strMstaFolder", strMstaFolder, "strUserFolder", strUserFolder, "strDataFolder", strDataFolder, _
            "strWorkFolder", strWorkFolder, "strDocFolder", strDocFolder, "strTmpFolderV3", strTmpFolderV3, _
            "strPictFolder", strPictFolder, "strPicPQFolder", strPicPQFolder, "strPictWebFolder", strPictWebFolder, _
            "strImageFolder", strImageFolder, "strDataCopyFolder", strDataCopyFolder, _
            "intWindowState", CStr(intWindowState), "lngLeft", CStr(lngLeft), "lngTop", CStr(lngTop), _
            "lngWidth", CStr(lngWidth), "lngHeight", CStr(lngHeight), _
            "WinState_01", CStr(WinState_01), "WinState_04", CStr(WinState_04), "WinState_06", CStr(WinState_06), _
            "WinState_09", CStr(WinState_09), "WinState_10", CStr(WinState_10), _
            "intSplitterDistance", CStr(intSplitterDistance), _
            "strEULA", strEULA, "strDuctSyurui", strDuctSyurui, "intScaleType", CStr(intScaleType), _
            "intAutoSaveInterval", CStr(intAutoSaveInterval), "intPlanTitle", CStr(intPlanTitle), _
            "intSymbolKigou", CStr(intSymbolKigou), "intKigouTest", CStr(intKigouTest), "intTASKMode", CStr(intTASKMode), _
            "intDuctCheckSkip", CStr(intDuctCheckSkip), "intDuctColorMode1", CStr(intDuctColorMode1), _
            "intDuctColorMode2", CStr(intDuctColorMode2), "intDuctLineCurv", CStr(intDuctLineCurv), _
            "intExcelVerCheck", CStr(intExcelVerCheck), "intKankiCalc", CStr(intKankiCalc), _
            "intAreaCalcType", CStr(intAreaCalcType), "intKenList", CStr(intKenList), "intMitu_Set", CStr(intMitu_Set), _
            "intQ_MaxMin", CStr(intQ_MaxMin), "intSankouOut", CStr(intSankouOut), "intTax", CStr(intTax), _
            "intTaxFlg", CStr(intTaxFlg), "intTaxDispFlg", CStr(intTaxDispFlg), _
            "sngRunCost", sngRunCost.ToString(System.Globalization.CultureInfo.InvariantCulture), _
            "DocDelete", CStr(DocDelete), "ExcelSheetProtects", CStr(ExcelSheetProtects)})
    End Sub

    Private Function ReadString(ByVal strFile As String, ByVal strKey As String, ByVal strDefault As String) As String
        ' The 1024-character buffer caps any value read this way at 1023 characters, and longer
        ' values are cut.
        Dim strBuf As New System.Text.StringBuilder(1024)
        GetPrivateProfileString(mcstrSection, strKey, strDefault, strBuf, strBuf.Capacity, strFile)
        Return strBuf.ToString()
    End Function

    Private Function ReadNumber(ByVal strFile As String, ByVal strKey As String, ByVal dblDefault As Double) As Double
        Dim dblValue As Double
        ' Parsing uses the invariant culture and Float style, which allow a sign, decimal point,
        ' exponent and surrounding blanks but no thousands separator. So "0.5" and "1e2" parse,
        ' while "1,5" and an empty or missing value fall back to dblDefault.
        If Double.TryParse(ReadString(strFile, strKey, ""), System.Globalization.NumberStyles.Float, _
                           System.Globalization.CultureInfo.InvariantCulture, dblValue) Then
            Return dblValue
        End If
        Return dblDefault
    End Function

    ''' <summary>
    ''' The folder of the settings files: LocalApplicationData\EfanPlan (created when missing) when
    ''' the exe folder lies under "\Program Files", else the exe folder.
    ''' </summary>
    Friend Shared Function IniFolder() As String
        Dim strExe As String = System.Windows.Forms.Application.StartupPath
        ' Only a match after the first character counts, and the match is case-sensitive, so a
        ' lower-case "\program files" keeps the settings beside the exe.
        If strExe.IndexOf("\Program Files") > 0 Then
            Dim strAppData As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            ' If the system reports no LocalApplicationData path, the exe folder is used after
            ' all.
            If strAppData <> "" Then
                If Not System.IO.Directory.Exists(strAppData & "\EfanPlan") Then
                    System.IO.Directory.CreateDirectory(strAppData & "\EfanPlan")
                End If
                Return strAppData & "\EfanPlan"
            End If
        End If
        Return strExe
    End Function

    ''' <summary>
    ''' Managed stand-in for kernel32's GetPrivateProfileString: copies the value of lpKeyName in
    ''' section lpAppName of the ini file lpFileName (or lpDefault when there is none) into
    ''' lpReturnedString, at most nSize - 1 characters, and returns the number copied.
    ''' </summary>
    Public Shared Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        ' A Nothing default is treated as empty, so the buffer always receives a string.
        Dim strValue As String = lpDefault
        If strValue Is Nothing Then strValue = ""

        Dim lstLines As List(Of String) = ReadLines(lpFileName)
        ' Passing -1 makes FindKey locate the section itself, and only the first matching section
        ' and the first matching key in it are used.
        Dim intKey As Integer = FindKey(lstLines, lpAppName, lpKeyName, -1)
        If intKey >= 0 Then
            ' The value is everything after the first '=', trimmed: the line "key = a=b" yields
            ' "a=b".
            strValue = lstLines(intKey).Substring(lstLines(intKey).IndexOf("="c) + 1).Trim()
            ' One pair of surrounding double quotes is removed, so key="abc" reads abc, while a
            ' lone quote character is kept as it is.
            If strValue.Length >= 2 AndAlso strValue.StartsWith("""") AndAlso strValue.EndsWith("""") Then
                strValue = strValue.Substring(1, strValue.Length - 2)
            End If
        End If
        ' With nSize below 1, nothing is copied and the buffer is left as it was.
        If nSize < 1 Then Return 0
        ' Example: the value "abcdef" with nSize 4 comes back as "abc", and the function returns
        ' 3.
        If strValue.Length > nSize - 1 Then strValue = strValue.Substring(0, nSize - 1)
        ' The buffer is cleared first, so earlier contents never remain in front of the value.
        lpReturnedString.Length = 0
        lpReturnedString.Append(strValue)
        Return strValue.Length
    End Function

    ''' <summary>
    ''' Managed stand-in for kernel32's WritePrivateProfileString: sets lpKeyName=lpString in
    ''' section lpAppName of lpFileName, creating the file, folder and section when missing.
    ''' Returns 1 on success, 0 on failure.
    ''' </summary>
    Public Shared Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        ' Returns whatever WriteValues returns for the single pair.
        Return WriteValues(lpFileName, lpAppName, New String() {lpKeyName, lpString})
    End Function

    ''' <summary>
    ''' Writes the key/value pairs (key, value, key, value...) into one section of an ini file,
    ''' reading and saving the file once.
    ''' </summary>
    Friend Shared Function WriteValues(ByVal strFile As String, ByVal strSection As String, ByVal strPairs() As String) As Integer
        ' Any exception, whether from reading the lines, creating the folder or writing the file,
        ' returns 0 without being rethrown.
        Try
            Dim lstLines As List(Of String) = ReadLines(strFile)
            Dim i As Integer
            ' Pairs are taken two at a time: a trailing key without a value is skipped because the
            ' loop stops at Length - 2, and a Nothing value is written as empty.
            For i = 0 To strPairs.Length - 2 Step 2
                Dim strLine As String = strPairs(i) & "=" & If(strPairs(i + 1), "")
                ' The section is searched again for each pair, so a section appended for the first
                ' pair is found and filled by the later ones.
                Dim intSection As Integer = FindSection(lstLines, strSection)
                If intSection < 0 Then
                    ' A new section is set off from earlier text by one blank line, unless the
                    ' file already ends with one.
                    If lstLines.Count > 0 AndAlso lstLines(lstLines.Count - 1).Trim() <> "" Then lstLines.Add("")
                    lstLines.Add("[" & strSection & "]")
                    lstLines.Add(strLine)
                Else
                    ' An existing key keeps its place and its whole line is replaced, whatever its
                    ' old spacing or case.
                    Dim intKey As Integer = FindKey(lstLines, strSection, strPairs(i), intSection)
                    If intKey >= 0 Then
                        lstLines(intKey) = strLine
                    Else
                        '節の最後の値の行の後に追加する
                        Dim intEnd As Integer = intSection
                        Dim j As Integer
                        For j = intSection + 1 To lstLines.Count - 1
                            If lstLines(j).Trim().StartsWith("[") Then Exit For
                            If lstLines(j).Trim() <> "" Then intEnd = j
                        Next
                        lstLines.Insert(intEnd + 1, strLine)
                    End If
                End If
            Next
            Dim strDir As String = System.IO.Path.GetDirectoryName(strFile)
            ' The folder is created when missing, so a file in a path that does not exist yet can
            ' still be written.
            If strDir <> "" AndAlso Not System.IO.Directory.Exists(strDir) Then System.IO.Directory.CreateDirectory(strDir)
            ' The whole file is rewritten each time as UTF-8 without a byte-order mark, with a
            ' line break after every line, the last included.
            System.IO.File.WriteAllLines(strFile, lstLines.ToArray(), New System.Text.UTF8Encoding(False))
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Shared Function ReadLines(ByVal strFile As String) As List(Of String)
        Dim lstLines As New List(Of String)
        Try
            ' A missing or unreadable file yields an empty list rather than an error, which makes
            ' every read return its default.
            If System.IO.File.Exists(strFile) Then lstLines.AddRange(System.IO.File.ReadAllLines(strFile, System.Text.Encoding.UTF8))
        Catch ex As Exception
        End Try
        Return lstLines
    End Function

    Private Shared Function FindSection(ByVal lstLines As List(Of String), ByVal strSection As String) As Integer
        Dim i As Integer
        For i = 0 To lstLines.Count - 1
            ' Header lines are compared after trimming and without regard to case, so "
            ' [efanplan] " matches section EFanPlan, while a header with more text on its line
            ' does not.
            If String.Compare(lstLines(i).Trim(), "[" & strSection & "]", True) = 0 Then Return i
        Next
        Return -1
    End Function

    Private Shared Function FindKey(ByVal lstLines As List(Of String), ByVal strSection As String, ByVal strKey As String, ByVal intSection As Integer) As Integer
        If intSection < 0 Then intSection = FindSection(lstLines, strSection)
        If intSection < 0 Then Return -1
        Dim i As Integer
        ' The search runs only from the line after the header up to the next line starting with
        ' "[", so a key of the same name in another section is never matched.
        For i = intSection + 1 To lstLines.Count - 1
            Dim strLine As String = lstLines(i).Trim()
            If strLine.StartsWith("[") Then Exit For
            Dim intEq As Integer = strLine.IndexOf("="c)
            ' A line needs an '=' after at least one character and must not start with ';', so
            ' "=x" and ";key=x" are not keys. The part before '=' is trimmed and compared without
            ' regard to case.
            If intEq > 0 AndAlso Not strLine.StartsWith(";") Then
                If String.Compare(strLine.Substring(0, intEq).Trim(), strKey, True) = 0 Then Return i
            End If
        Next
        Return -1
    End Function
End Class
