''' <summary>
''' Loads page-layout and output settings from the "Layout" section of an INI file into public
''' fields when an instance is built, and WriteSettings saves the same fields back under the same
''' keys. The file name depends on L_W.PlanNo: below 50 it is FanPlanLayout.ini, otherwise
''' FanPlanLayoutD.ini. The file sits next to the executable, or in LocalApplicationData\EfanPlan
''' when the program runs from under Program Files. Reading and writing each build this path
''' separately in the same way, so a caller constructs an instance, edits the fields, then calls
''' WriteSettings.
''' </summary>
Friend Class LayoutIni
    '    ini関連クラス           2004.11.18      
    Private mcstrIniFileName As String
    ''' <summary>
    ''' Each public field maps to the INI key of the same name, and the fields ending in 0 and 1
    ''' form two parallel groups with matching defaults. The key string literals, not the field
    ''' names, link a field to its stored value, so a key renamed in only one of the two methods
    ''' leaves the saved value unread.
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
    Public CostIni As Short '固定費初期表示　2007.04.04　v11.07
    Public CostRun As Short '　v11.07
    Public Bukken As Short '物件一覧　2007.08.29　v11.10
    Public Mode1 As Short
    Public Pict As Short
    ''' <summary>
    ''' Although declared Integer, this field is filled through CShort below, so a stored value must
    ''' still fit the range -32768 to 32767.
    ''' </summary>
    Public CostPow As Integer 'CSV出力時　電力見積出力選択
    Public Direction1 As Short
    ''' <summary>
    ''' Called only from New. It fills every field one key at a time, using a single shared buffer.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        Dim sB As New System.Text.StringBuilder
        Dim strIniFileName As String

        ' The buffer size passed to each read is 255, so a longer value comes back cut short.
        ' Every call overwrites the same buffer, which is why each value is converted straight
        ' after it is read.
        sB.Capacity = 255
        ' For example, PlanNo 49 selects FanPlanLayout.ini and PlanNo 50 selects
        ' FanPlanLayoutD.ini.
        If L_W.PlanNo < 50 Then '通常版
            mcstrIniFileName = "FanPlanLayout.ini"
        Else
            mcstrIniFileName = "FanPlanLayoutD.ini"
        End If

        strIniFileName = My.Application.Info.DirectoryPath & "\" & mcstrIniFileName
        '2015/06/01-------------------------------------------------------------------------
        'Program Files内実行対応
        Dim strStartupPath As String = My.Application.Info.DirectoryPath
        ' Trace: for "C:\Program Files\App", IndexOf returns 2, which is greater than 0, so the
        ' file moves under LocalApplicationData. The test is case-sensitive, and a "Program Files
        ' (x86)" folder also matches because it starts with the same text.
        If 0 < strStartupPath.IndexOf("\Program Files") Then  'チェック
            Dim strLocalApp As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            Dim strDefIni As String = ""
            ' If the special folder resolves to an empty string, the path next to the executable
            ' is kept.
            If strLocalApp <> "" Then
                strIniFileName = strLocalApp & "\EfanPlan\" & mcstrIniFileName
            End If
        End If
        '--------------------------------------------------------------------------------

        Call Ini.GetPrivateProfileString("Layout", "Mode0", "0", sB, sB.Capacity, strIniFileName)
        ' When the key is absent, the default text "0" is returned. CShort throws on non-numeric
        ' text, such as an empty "Mode0=" entry, and on values above 32767, so a hand-edited file
        ' can make construction fail.
        Mode0 = CShort(sB.ToString)
        ' Both branches pass the same key and the same default of 210, so Wide0 does not depend on
        ' PlanNo. The same holds for Heihgt0, Wide1, Heihgt1, CostIni and CostRun below.
        If L_W.PlanNo < 50 Then  '通常
            Call Ini.GetPrivateProfileString("Layout", "Wide0", "210", sB, sB.Capacity, strIniFileName)
        Else '大型 '改定用紙の縦と横が逆版の対応 2015/10/19
            Call Ini.GetPrivateProfileString("Layout", "Wide0", "210", sB, sB.Capacity, strIniFileName)

        End If
        Wide0 = CShort(sB.ToString)        
        If L_W.PlanNo < 50 Then '通常
            Call Ini.GetPrivateProfileString("Layout", "Heihgt0", "148", sB, sB.Capacity, strIniFileName)
        Else '大型 '改定用紙の縦と横が逆版の対応
            Call Ini.GetPrivateProfileString("Layout", "Heihgt0", "148", sB, sB.Capacity, strIniFileName)
        End If
        Heihgt0 = CShort(sB.ToString)
        Call Ini.GetPrivateProfileString("Layout", "CenterLeft0", "200", sB, sB.Capacity, strIniFileName)
        CenterLeft0 = CShort(sB.ToString)

        Call Ini.GetPrivateProfileString("Layout", "CenterTop0", "180", sB, sB.Capacity, strIniFileName)
        CenterTop0 = CShort(sB.ToString)

        Call Ini.GetPrivateProfileString("Layout", "Hanrei0", "0", sB, sB.Capacity, strIniFileName)
        Hanrei0 = CShort(sB.ToString)

        Call Ini.GetPrivateProfileString("Layout", "Moji0", "5", sB, sB.Capacity, strIniFileName)
        Moji0 = CShort(sB.ToString)

        Call Ini.GetPrivateProfileString("Layout", "Symbol", "1", sB, sB.Capacity, strIniFileName)
        Symbol = CShort(sB.ToString)

        Call Ini.GetPrivateProfileString("Layout", "Kiki", "1", sB, sB.Capacity, strIniFileName)
        Kiki = CShort(sB.ToString)

        Call Ini.GetPrivateProfileString("Layout", "Direction0", "0", sB, sB.Capacity, strIniFileName)
        Direction0 = CShort(sB.ToString)

        ' The second group uses the same defaults as the first, so a missing or empty file gives
        ' identical 0 and 1 settings: Mode 0, Wide 210, Heihgt 148, CenterLeft 200, CenterTop 180,
        ' Hanrei 0 and Moji 5.
        Call Ini.GetPrivateProfileString("Layout", "Mode1", "0", sB, sB.Capacity, strIniFileName)
        Mode1 = CShort(sB.ToString)

        If L_W.PlanNo < 50 Then    '通常
            Call Ini.GetPrivateProfileString("Layout", "Wide1", "210", sB, sB.Capacity, strIniFileName)
        Else  '大型 '改定用紙の縦と横が逆版の対応 2015/10/19
            Call Ini.GetPrivateProfileString("Layout", "Wide1", "210", sB, sB.Capacity, strIniFileName)
        End If
        Wide1 = CShort(sB.ToString)

        If L_W.PlanNo < 50 Then    '通常
            Call Ini.GetPrivateProfileString("Layout", "Heihgt1", "148", sB, sB.Capacity, strIniFileName)
        Else  '大型 '改定用紙の縦と横が逆版の対応 2015/10/19
            Call Ini.GetPrivateProfileString("Layout", "Heihgt1", "148", sB, sB.Capacity, strIniFileName)
        End If
        Heihgt1 = CShort(sB.ToString)

        Call Ini.GetPrivateProfileString("Layout", "CenterLeft1", "200", sB, sB.Capacity, strIniFileName)
        CenterLeft1 = CShort(sB.ToString)

        Call Ini.GetPrivateProfileString("Layout", "CenterTop1", "180", sB, sB.Capacity, strIniFileName)
        CenterTop1 = CShort(sB.ToString)

        Call Ini.GetPrivateProfileString("Layout", "Hanrei1", "0", sB, sB.Capacity, strIniFileName)
        Hanrei1 = CShort(sB.ToString)

        Call Ini.GetPrivateProfileString("Layout", "Moji1", "5", sB, sB.Capacity, strIniFileName)
        Moji1 = CShort(sB.ToString)

        If L_W.PlanNo < 50 Then '通常
            Call Ini.GetPrivateProfileString("Layout", "CostIni", "1", sB, sB.Capacity, strIniFileName)
        Else '大型 ' v11.07　v11.08　'変更2015/10/16
            Call Ini.GetPrivateProfileString("Layout", "CostIni", "1", sB, sB.Capacity, strIniFileName)
        End If
        CostIni = CShort(sB.ToString)

        If L_W.PlanNo < 50 Then '通常
            Call Ini.GetPrivateProfileString("Layout", "CostRun", "1", sB, sB.Capacity, strIniFileName)
        Else '大型  'v11.07　v11.08
            Call Ini.GetPrivateProfileString("Layout", "CostRun", "1", sB, sB.Capacity, strIniFileName)
        End If
        CostRun = CShort(sB.ToString)
        Call Ini.GetPrivateProfileString("Layout", "Bukken", "1", sB, sB.Capacity, strIniFileName)
        Bukken = CShort(sB.ToString)

        Call Ini.GetPrivateProfileString("Layout", "Pict", "30", sB, sB.Capacity, strIniFileName)
        Pict = CShort(sB.ToString)

        Call Ini.GetPrivateProfileString("Layout", "CostPow", "1", sB, sB.Capacity, strIniFileName)
        ' The text is converted to Short first and then widened to Integer. A stored "40000"
        ' therefore overflows here, even though the field itself could hold it.
        CostPow = CShort(sB.ToString)

        Call Ini.GetPrivateProfileString("Layout", "Direction1", "0", sB, sB.Capacity, strIniFileName)
        Direction1 = CShort(sB.ToString)

    End Sub
    ''' <summary>
    ''' The name set here is overwritten inside Class_Initialize_Renamed by the PlanNo choice, so
    ''' reading never uses this value.
    ''' </summary>
    Public Sub New()

        mcstrIniFileName = "FanPlanLayout.ini"

        Call Class_Initialize_Renamed()

    End Sub
    ''' <summary>
    ''' Recomputes the file path from L_W.PlanNo at the moment of the call rather than reusing the
    ''' path from construction. If PlanNo has moved across 50 since the instance was built, the
    ''' values go to the other file.
    ''' </summary>
    Public Sub WriteSettings()

        Dim strIniFileName As String

        If L_W.PlanNo < 50 Then
            mcstrIniFileName = "FanPlanLayout.ini"
        Else
            mcstrIniFileName = "FanPlanLayoutD.ini"
        End If

        strIniFileName = My.Application.Info.DirectoryPath & "\" & mcstrIniFileName

        '2015/06/01-------------------------------------------------------------------------
        'Program Files内実行対応
        Dim strStartupPath As String = My.Application.Info.DirectoryPath
        ' This redirection must stay identical to the one in Class_Initialize_Renamed; otherwise
        ' saved settings land in a file the constructor never reads.
        If 0 < strStartupPath.IndexOf("\Program Files") Then  'チェック
            Dim strLocalApp As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            Dim strDefIni As String = ""
            If strLocalApp <> "" Then
                strIniFileName = strLocalApp & "\EfanPlan\" & mcstrIniFileName
            End If
        End If
        '--------------------------------------------------------------------------------

        Call Ini.WritePrivateProfileString("Layout", "Mode0", CStr(Mode0), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "Wide0", CStr(Wide0), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "Heihgt0", CStr(Heihgt0), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "CenterLeft0", CStr(CenterLeft0), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "CenterTop0", CStr(CenterTop0), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "Hanrei0", CStr(Hanrei0), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "Moji0", CStr(Moji0), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "Symbol", CStr(Symbol), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "Kiki", CStr(Kiki), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "Direction0", CStr(Direction0), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "Mode1", CStr(Mode1), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "Wide1", CStr(Wide1), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "Heihgt1", CStr(Heihgt1), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "CenterLeft1", CStr(CenterLeft1), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "CenterTop1", CStr(CenterTop1), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "Hanrei1", CStr(Hanrei1), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "Moji1", CStr(Moji1), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "CostIni", CStr(CostIni), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "CostRun", CStr(CostRun), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "Bukken", CStr(Bukken), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "Pict", CStr(Pict), strIniFileName)
        Call Ini.WritePrivateProfileString("Layout", "CostPow", CStr(CostPow), strIniFileName)
        ' Every field read by the constructor is written back. Each key is written independently,
        ' so the order of these calls does not affect the file's content.
        Call Ini.WritePrivateProfileString("Layout", "Direction1", CStr(Direction1), strIniFileName)
    End Sub
End Class
