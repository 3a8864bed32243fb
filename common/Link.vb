' Constructing a Link reads every field from the link file through Ini.GetPrivateProfileString
' under section Link, each key rereading the file. A missing or unparsable value takes the default
' given in the constructor. WriteSettings hands all fields as key/value pairs to Ini.WriteValues,
' so the file is rewritten once, as UTF-8 without a byte-order mark. Changes made to the fields in
' memory reach the file only through WriteSettings, and a Link built earlier does not see later
' writes. Single fields are written through Num so they read back unchanged.
Option Strict Off
Option Explicit On

''' <summary>
''' The state handed from one program to the next (L_W), kept in EFanLink_10.ini under the section
''' [Link], one key per field under the field's own name, in the same folder as EFanPlan_10.ini.
''' Each program reads it when it first touches L_W; LinkExe writes it before starting the next one.
''' </summary>
Friend Class Link
    Private Const mcstrIniFileName As String = "EFanLink_10.ini"
    Private Const mcstrSection As String = "Link"

    '処理
    Public JobNo As Short
    Public PhaseNo As Short
    Public MenuSw As Short

    '物件
    Public KanriNo As String
    Public Kenmei As String
    Public Parson As String
    Public BookName As String
    Public VerNo As String
    Public PlanNo As Short
    Public PlanName As String
    Public PlanGroupNo As Short
    Public PlanGroupNoPre As Short
    Public PlanEditDate As String
    Public PlanFlg As String
    Public Hz As Short
    Public Hz_chg As Short
    Public Kenzai As Short
    Public Location As Short
    Public FireArea As Short
    Public ConsTax As Short
    Public Vent As Single
    Public VentChk As Short
    Public RoomHeight As Single
    Public RoomMat As Short
    Public RoomAreaChg As Short
    Public FloorName As String
    Public Floor_1 As String
    Public Floor_2 As String
    Public Floor_3 As String
    Public Floor_4 As String
    Public Floor_5 As String
    Public Floor_6 As String
    Public Floor_7 As String
    Public Floor_8 As String
    Public Floor_9 As String

    '図面
    Public ZumenID As Short
    Public ZumenCnt As Short
    Public ZumenMode As Short
    Public Ratio As Single
    Public OffsetX As Integer
    Public OffsetY As Integer
    Public InfoLeft As Integer
    Public InfoTop As Integer
    Public InfoAreaLeft As Integer
    Public InfoAreaTop As Integer
    Public UndoMDBCnt As Short

    '印刷・出力
    Public AllPrintSw As Short
    Public AllPrint_BuCntNow As Short
    Public PriceSw As Short
    Public PrnPlanSw As Short
    Public VA_OutSW As Short
    Public Kyoku_PQ As Short
    Public SankouOutLocal As Short
    Public SelectSeisan As Short
    Public SelectSeisan2 As Short
    Public SelectSeisan_K As Short
    Public SelectSeisan2_K As Short

    Public Sub New()
        Dim strFile As String = Ini.IniFolder() & "\" & mcstrIniFileName

        ' Numbers go through ReadNumber and are converted implicitly to each field's type, so a
        ' stored 2.5 becomes 2 in a Short, and an out-of-range value throws while the Link is
        ' built.
        JobNo = ReadNumber(strFile, "JobNo", 0)
        PhaseNo = ReadNumber(strFile, "PhaseNo", 0)
        MenuSw = ReadNumber(strFile, "MenuSw", 0)
        KanriNo = ReadString(strFile, "KanriNo", "")
        Kenmei = ReadString(strFile, "Kenmei", "")
        Parson = ReadString(strFile, "Parson", "")
        BookName = ReadString(strFile, "BookName", "")
        VerNo = ReadString(strFile, "VerNo", "")
        PlanNo = ReadNumber(strFile, "PlanNo", 0)
        PlanName = ReadString(strFile, "PlanName", "")
        ' Unlike most numeric fields, PlanGroupNo, ZumenID and UndoMDBCnt default to 1, Hz to 50,
        ' ConsTax to 10 and Vent to 0.5 when their key is missing.
        PlanGroupNo = ReadNumber(strFile, "PlanGroupNo", 1)
        PlanGroupNoPre = ReadNumber(strFile, "PlanGroupNoPre", 0)
        PlanEditDate = ReadString(strFile, "PlanEditDate", "")
        PlanFlg = ReadString(strFile, "PlanFlg", "")
        Hz = ReadNumber(strFile, "Hz", 50)
        Hz_chg = ReadNumber(strFile, "Hz_chg", 0)
        Kenzai = ReadNumber(strFile, "Kenzai", 0)
        Location = ReadNumber(strFile, "Location", 0)
        FireArea = ReadNumber(strFile, "FireArea", 0)
        ConsTax = ReadNumber(strFile, "ConsTax", 10)
        ' Vent, RoomHeight and Ratio are Singles, so the Double read is narrowed, which can change
        ' the last digits of a value that Num did not write.
        Vent = ReadNumber(strFile, "Vent", 0.5)
        VentChk = ReadNumber(strFile, "VentChk", 0)
        RoomHeight = ReadNumber(strFile, "RoomHeight", 0)
        RoomMat = ReadNumber(strFile, "RoomMat", 0)
        RoomAreaChg = ReadNumber(strFile, "RoomAreaChg", 0)
        FloorName = ReadString(strFile, "FloorName", "")
        Floor_1 = ReadString(strFile, "Floor_1", "")
        Floor_2 = ReadString(strFile, "Floor_2", "")
        Floor_3 = ReadString(strFile, "Floor_3", "")
        Floor_4 = ReadString(strFile, "Floor_4", "")
        Floor_5 = ReadString(strFile, "Floor_5", "")
        Floor_6 = ReadString(strFile, "Floor_6", "")
        Floor_7 = ReadString(strFile, "Floor_7", "")
        Floor_8 = ReadString(strFile, "Floor_8", "")
        Floor_9 = ReadString(strFile, "Floor_9", "")
        ZumenID = ReadNumber(strFile, "ZumenID", 1)
        ZumenCnt = ReadNumber(strFile, "ZumenCnt", 0)
        ZumenMode = ReadNumber(strFile, "ZumenMode", 0)
        Ratio = ReadNumber(strFile, "Ratio", 0)
        OffsetX = ReadNumber(strFile, "OffsetX", 0)
        OffsetY = ReadNumber(strFile, "OffsetY", 0)
        InfoLeft = ReadNumber(strFile, "InfoLeft", 0)
        InfoTop = ReadNumber(strFile, "InfoTop", 0)
        InfoAreaLeft = ReadNumber(strFile, "InfoAreaLeft", 0)
        InfoAreaTop = ReadNumber(strFile, "InfoAreaTop", 0)
        UndoMDBCnt = ReadNumber(strFile, "UndoMDBCnt", 1)
        AllPrintSw = ReadNumber(strFile, "AllPrintSw", 0)
        AllPrint_BuCntNow = ReadNumber(strFile, "AllPrint_BuCntNow", 0)
        PriceSw = ReadNumber(strFile, "PriceSw", 0)
        PrnPlanSw = ReadNumber(strFile, "PrnPlanSw", 0)
        VA_OutSW = ReadNumber(strFile, "VA_OutSW", 0)
        Kyoku_PQ = ReadNumber(strFile, "Kyoku_PQ", 0)
        SankouOutLocal = ReadNumber(strFile, "SankouOutLocal", 0)
        SelectSeisan = ReadNumber(strFile, "SelectSeisan", 0)
        SelectSeisan2 = ReadNumber(strFile, "SelectSeisan2", 0)
        SelectSeisan_K = ReadNumber(strFile, "SelectSeisan_K", 0)
        SelectSeisan2_K = ReadNumber(strFile, "SelectSeisan2_K", 0)
    End Sub

    ''' <summary>
    ''' Every field is written, including ones left unchanged, so after a successful write the file
    ''' holds a value for each field.
    ''' </summary>
    Public Sub WriteSettings()
        Dim strFile As String = Ini.IniFolder() & "\" & mcstrIniFileName

        ' Text fields are written as they are, and on the next read they lose surrounding blanks
        ' and one pair of surrounding double quotes. Values longer than 1023 characters come back
        ' cut.
        Ini.WriteValues(strFile, mcstrSection, New String() { _
            "JobNo", CStr(JobNo), "PhaseNo", CStr(PhaseNo), "MenuSw", CStr(MenuSw), _
            "KanriNo", KanriNo, "Kenmei", Kenmei, "Parson", Parson, "BookName", BookName, "VerNo", VerNo, _
            "PlanNo", CStr(PlanNo), "PlanName", PlanName, "PlanGroupNo", CStr(PlanGroupNo), _
            "PlanGroupNoPre", CStr(PlanGroupNoPre), "PlanEditDate", PlanEditDate, "PlanFlg", PlanFlg, _
            "Hz", CStr(Hz), "Hz_chg", CStr(Hz_chg), "Kenzai", CStr(Kenzai), "Location", CStr(Location), _
            "FireArea", CStr(FireArea), "ConsTax", CStr(ConsTax), "Vent", Num(Vent), "VentChk", CStr(VentChk), _
            "RoomHeight", Num(RoomHeight), "RoomMat", CStr(RoomMat), "RoomAreaChg", CStr(RoomAreaChg), _
            "FloorName", FloorName, "Floor_1", Floor_1, "Floor_2", Floor_2, "Floor_3", Floor_3, _
            "Floor_4", Floor_4, "Floor_5", Floor_5, "Floor_6", Floor_6, "Floor_7", Floor_7, _
            "Floor_8", Floor_8, "Floor_9", Floor_9, _
            "ZumenID", CStr(ZumenID), "ZumenCnt", CStr(ZumenCnt), "ZumenMode", CStr(ZumenMode), _
            "Ratio", Num(Ratio), "OffsetX", CStr(OffsetX), "OffsetY", CStr(OffsetY), _
            "InfoLeft", CStr(InfoLeft), "InfoTop", CStr(InfoTop), _
            "InfoAreaLeft", CStr(InfoAreaLeft), "InfoAreaTop", CStr(InfoAreaTop), "UndoMDBCnt", CStr(UndoMDBCnt), _
            "AllPrintSw", CStr(AllPrintSw), "AllPrint_BuCntNow", CStr(AllPrint_BuCntNow), _
            "PriceSw", CStr(PriceSw), "PrnPlanSw", CStr(PrnPlanSw), "VA_OutSW", CStr(VA_OutSW), _
            "Kyoku_PQ", CStr(Kyoku_PQ), "SankouOutLocal", CStr(SankouOutLocal), _
            "SelectSeisan", CStr(SelectSeisan), "SelectSeisan2", CStr(SelectSeisan2), _
            "SelectSeisan_K", CStr(SelectSeisan_K), "SelectSeisan2_K", CStr(SelectSeisan2_K)})
    End Sub

    ''' <summary>
    ''' Writes a Single in round-trip form with a decimal point, e.g. 0.1 as "0.1", so ReadNumber
    ''' parses it back to the same Single. CStr would follow the regional setting and could write
    ''' "0,1", which ReadNumber rejects, leaving the field at its default.
    ''' </summary>
    Private Shared Function Num(ByVal sngValue As Single) As String
        Return sngValue.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Works like Ini's reader but under section Link, and its 1024-character buffer caps values at
    ''' 1023 characters.
    ''' </summary>
    Private Function ReadString(ByVal strFile As String, ByVal strKey As String, ByVal strDefault As String) As String
        Dim strBuf As New System.Text.StringBuilder(1024)
        Ini.GetPrivateProfileString(mcstrSection, strKey, strDefault, strBuf, strBuf.Capacity, strFile)
        Return strBuf.ToString()
    End Function

    ''' <summary>
    ''' Parsing uses the invariant culture, and an empty, missing or unparsable value returns
    ''' dblDefault.
    ''' </summary>
    Private Function ReadNumber(ByVal strFile As String, ByVal strKey As String, ByVal dblDefault As Double) As Double
        Dim dblValue As Double
        If Double.TryParse(ReadString(strFile, strKey, ""), System.Globalization.NumberStyles.Float, _
                           System.Globalization.CultureInfo.InvariantCulture, dblValue) Then
            Return dblValue
        End If
        Return dblDefault
    End Function
End Class
