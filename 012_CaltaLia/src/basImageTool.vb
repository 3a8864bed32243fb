Option Explicit On
Option Strict On

Imports System.Data
Imports System.Data.OleDb
Imports System.Text
Imports System.Text.StringBuilder
Imports System.Runtime.InteropServices      '2020/01/16 外観検査

Friend Module basImageTool
    ' DB
    Public gcnDataCnStr As String
    Public gdbRD As OleDbDataReader
    Public Const gcstrDataBase As String = "EFanPlan.mdb"

    ' グローバル変数
    Public gIni As New Ini
    Public L_W As New Link
    Public gcnDatabase As New OleDbConnection
    Public gcmd As New OleDbCommand
    Public gintMode As Short
    Public gintColorMode As Short            'カラーモード = True ＝カラー(青),False=画像(黒)
    Public gblnMojiFlg As Boolean
    Public gintScaleType As Short

    Public StartX As Short
    Public StartY As Short
    Public ReadyToDrag As Boolean
    Public Dragging As Boolean
    Public FloaterX As Single
    Public FloaterY As Single
    Public ZoomFactorX As Single
    Public ZoomFactorY As Single

    Public Const VER_PLATFORM_WIN32_WINDOWS As Short = 1
    Public Const VER_PLATFORM_WIN32_NT As Short = 2
    Public m_WinNum As Short

    Public hWnds() As Integer                         '外観検査
    Private OSVer As OSVERSIONINFO
    Private bHaveVersion As Boolean

    Public Const LeadMouse_Left As Short = 1
    Public Const LeadMouse_Right As Short = 2


    Public Delegate Function SubClassProcDelegate(ByVal hwnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Structure OSVERSIONINFO
        Dim dwOSVersionInfoSize As Integer
        Dim dwMajorVersion As Integer
        Dim dwMinorVersion As Integer
        Dim dwBuildNumber As Integer
        Dim dwPlatformId As Integer
        ''' <summary>
        ''' Declare calls marshal as ANSI, so these 128 chars take 128 bytes and keep the structure
        ''' at 148 bytes.
        ''' </summary>
        <VBFixedString(128), MarshalAs(UnmanagedType.ByValArray, SizeConst:=128)> Dim szCSDVersion() As Char
    End Structure

    ''' <summary>
    ''' Field order must stay left, top, right, bottom to match the Win32 RECT layout.
    ''' </summary>
    Public Structure RECT
        Dim Left_Renamed As Integer
        Dim Top As Integer
        Dim Right_Renamed As Integer
        Dim Bottom As Integer
    End Structure

#Region "API"
    Declare Function FillRect Lib "USER32" (ByVal hdc As Integer, ByRef lpRect As RECT, ByVal hBrush As Integer) As Integer
    Declare Function CreateSolidBrush Lib "gdi32" (ByVal crColor As Integer) As Integer
    Declare Function DxfPreView32 Lib "DXF2Vup.dll" (ByVal hWnd As Integer, ByVal hdcm As Integer, ByVal pszFileName As String, ByVal TextFlg As Short, ByVal lngWidth As Integer, ByVal lngHeight As Integer, ByVal intColorDepthSwitch As Short) As Boolean
    Public Declare Function GetWindowRect Lib "USER32" (ByVal hWnd As Integer, ByRef lpRect As RECT) As Integer
    Public Declare Function GetWindowText Lib "USER32" Alias "GetWindowTextA" (ByVal hWnd As Integer, ByVal lpString As String, ByVal cch As Integer) As Integer
    Public Declare Function FindWindowA Lib "USER32" (ByVal cnm As String, ByVal cap As String) As Integer
    Public Declare Function FindWindowW Lib "USER32" (ByVal cnm As String, ByVal cap As String) As Integer
    Public Declare Function GetVersionExA Lib "KERNEL32" (ByRef verinfo As OSVERSIONINFO) As Integer
    Public Declare Function GetVersionExW Lib "KERNEL32" (ByRef verinfo As OSVERSIONINFO) As Integer
    Public Declare Function GetWindowDC Lib "USER32" (ByVal hWnd As Integer) As Integer
    Public Declare Function IsIconic Lib "USER32" (ByVal hWnd As Integer) As Integer
    Public Declare Function EnumWindows Lib "user32.dll" (ByVal lpEnumFunc As Integer, ByVal lParam As Integer) As Integer
    Public Declare Function GetWindowTextLength Lib "USER32" Alias "GetWindowTextLengthA" (ByVal hWnd As Integer) As Integer
    Public Declare Function IsWindowVisible Lib "USER32" (ByVal hWnd As Integer) As Integer
    Public Declare Sub Sleep Lib "KERNEL32" (ByVal dwMilliseconds As Integer)
#End Region

    ' ウィンドウ列挙関数で使用
    Public Function EnumWindowsProc(ByVal hwnd As Integer, ByVal lParam As Integer) As Integer
    End Function

    Public Function FindWindow(ByRef cnm As String, ByRef cap As String) As Integer
        ' Calling GetOS here also fills the cached version info on first use.
        If GetOS() = VER_PLATFORM_WIN32_NT Then
            Return FindWindowA(cnm, cap)
        Else
            Return FindWindowA(cnm, cap)
        End If
    End Function


    Public Function GetOS() As Integer
        Dim iRet As Integer
        Dim intErr As Integer

        If bHaveVersion = False Then
            ' 148 is the byte size of the ANSI structure: five 4-byte fields (20) plus the
            ' 128-byte service-pack text.
            OSVer.dwOSVersionInfoSize = 148
            ' If the ANSI entry point raises an error, it is trapped here and the wide-character
            ' call is tried next.
            On Error Resume Next
            '関数呼び出し URU版の日本版の名称の場合にエラーとなる
            iRet = GetVersionExA(OSVer)
            ' A zero return means the call failed, so the platform falls back to the Win9x value.
            If iRet = 0 Then
                OSVer.dwPlatformId = VER_PLATFORM_WIN32_WINDOWS
            End If
            intErr = Err.Number
            On Error GoTo 0
            If intErr <> 0 Then
                iRet = GetVersionExW(OSVer)
                If iRet = 0 Then
                    OSVer.dwPlatformId = VER_PLATFORM_WIN32_WINDOWS
                End If
            End If
            ' Set even when both calls fail, so later calls return the cached fallback without
            ' retrying.
            bHaveVersion = True                 'バージョン情報取得済み
        End If
        Return OSVer.dwPlatformId
    End Function

    Public Function AnsiMidB(ByVal strVB As String, ByVal intStart As Short, ByVal intLength As Short) As String
        '文字列の途中帳表示(バイトで取得) ANSI版に...

        'UNICODEで取得されるのでバイトで取得
        Dim strTmpValue As String
        Dim bt() As Byte

#If vers = Y Then
    On Error Resume Next
#Else
        On Error GoTo AnsiMidBErr
#End If
        strTmpValue = ""

        ' intStart is a 1-based byte position. Example: "AB" (2 bytes), start 5, length 2 gets 7
        ' spaces appended, giving "  ".
        If AnsiLenB(strVB) < intStart Then
            strVB = strVB & Space(intStart + intLength)
        End If

        ' Bytes come from Shift_JIS but are decoded with the default ANSI code page, so the result
        ' is only correct where that code page is Shift_JIS.
        bt = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strVB)
        ' A cut can fall inside a double-byte character. If start+length runs past the bytes, this
        ' raises and the handler returns Nothing.
        strTmpValue = System.Text.Encoding.Default.GetString(bt, intStart - 1, intLength)

        On Error GoTo 0
        Return strTmpValue

AnsiMidBErr:
        Call ErrMsg(Err.Number, "AnsiMidB")
        On Error GoTo 0
        Exit Function
    End Function

    Public Function AnsiLeftB(ByVal strVB As String, ByVal intLength As Short) As String
        Dim bt() As Byte
        Dim strTmpValue As String

        On Error GoTo AnsiLeftBErr

        strTmpValue = ""

        '文字列なし場合
        If strVB = "" Then
            Return strTmpValue
        End If

        ' Padding guarantees intLength bytes exist. Example: "ab" with length 4 gives "ab  ".
        strVB = strVB & Space(intLength)

        bt = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strVB)
        ' On any error the handler shows a message and the function returns Nothing.
        Return System.Text.Encoding.Default.GetString(bt, 0, intLength)

AnsiLeftBErr:
        Dim strMsg As String

        strMsg = "AnsiLeftB ERR=" & CStr(Err.Number) + vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0
        Exit Function
    End Function

    Public Function AnsiLenB(ByVal strVB As String) As Short
        Dim intTmpValue As Short = -1
        Dim bt() As Byte
        'バイト長を求める

        If Trim(strVB) = "" Then
            Return 0
        End If

        On Error GoTo AnsiLenBErr

        bt = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strVB)
        ' Over 32767 bytes, CShort overflows and the function returns 0.
        intTmpValue = CShort(bt.Length)

        On Error GoTo 0
        Return intTmpValue

AnsiLenBErr:
        On Error GoTo 0
        Exit Function

    End Function

    Public Function ErrMsg(ByRef err_Number As Integer, ByRef Ta_obj As String) As Boolean
        ' These codes return True with no message.
        Select Case err_Number
            Case 5               '不正なプロシージャコールまたは引数です。
                Return True
            Case 6               'オーバーフローです。
                Return True
            Case 11              '0で除算
                Return True
            Case 91              'オブジェクト変数またはWithブロック変数が定義されていません。
                Return True
            Case 94              '変数値が定義されていません
                Return True
            Case Else
                Beep()
                Dim strMsg As String

                ' The shown number and the return test use the current Err object, not err_Number.
                strMsg = Ta_obj & " ERR=" & CStr(Err.Number) & vbCrLf & ErrorToString(err_Number)
                MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)


                If Err.Number < 20 Then
                    Return True
                Else
                    Return False
                End If
        End Select
    End Function

    Public Function CIntSafty(ByRef vntSource As String) As Short
        Dim intValue As Short
        'Intへの変換時にエラーとなる判定を行う

        On Error GoTo CIntSaftyErr

        intValue = 0
        ' IsNumeric is checked first so that CDbl below does not raise on text.
        If Not IsNumeric(vntSource) Then
            intValue = 0
        Else
            If Trim(vntSource) = "" Then
                intValue = 0
            Else
                If Double.IsNaN(CDbl(vntSource)) Then
                    intValue = 0
                Else
                    ' CShort rounds half to even ("2.5" gives 2). Outside -32768..32767 the
                    ' handler shows a message and returns 0.
                    intValue = CShort(vntSource)
                End If
            End If
        End If

        On Error GoTo 0
        Return intValue

CIntSaftyErr:
        Dim strMsg As String

        strMsg = "CIntSafty ERR=" & CStr(Err.Number) + vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0
        Exit Function
    End Function

    Public Function CLngSafty(ByRef vntValue As String) As Integer
        'Longへの変換時にエラーとなる判定を行う

        If Not IsNumeric(vntValue) Then
            Return 0
        Else
            If Trim(vntValue) = "" Then
                Return 0
            Else
                If Double.IsNaN(CDbl(vntValue)) Then
                    Return 0
                Else
                    ' There is no handler here, so values outside the Integer range, such as
                    ' "3000000000", raise to the caller.
                    Return CInt(vntValue)
                End If
            End If
        End If
    End Function

    Public Function CSngSafty(ByRef vntValue As String) As Single
        'Singleへの変換時にエラーとなる判定を行う

        If Not IsNumeric(vntValue) Then
            Return 0
        Else
            If Trim(vntValue) = "" Then
                Return 0
            Else
                If Double.IsNaN(CDbl(vntValue)) Then
                    Return 0
                Else
                    Return CSng(vntValue)
                End If
            End If
        End If
    End Function

    Public Sub OpenKenDB(ByRef strKanriNo As String, ByRef strFilePath As String)
        Dim strMsg As String

        '管理NoからパスとファイルNoを作成後
        'EFanPlan.mdb存在チェック(該当物件があるか調べる)
        If My.Computer.FileSystem.FileExists(strFilePath + "\" + Trim(strKanriNo) + "\EFanPlan.mdb") = False Then
            '開かれていたら 'UPdtKanriによって閉じているかもしれない
            If (gcnDatabase.State = ConnectionState.Open) Then
                Call gcnDatabase.Close()                'DB-CLOSE(1)
            End If

            '正常NGに限らず該当がないとUpdtKanri
            If strFilePath = gIni.strWorkFolder Then     '2020/12/14 作業フォルダにない場合(完了として処理)
                strMsg = ""
                strMsg = "該当の物件データが存在しません。" & vbCrLf & "　管理No=" & Trim(strKanriNo) & vbCrLf & "　(" & strFilePath & "\" & Trim(strKanriNo) & "\EFanPlan.mdb)"
                MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
                End
            End If
        End If

        ' The connection string cannot be changed while open, so any open connection is closed
        ' first.
        If (gcnDatabase.State = ConnectionState.Open) Then
            Call gcnDatabase.Close()          'DB-CLOSE(2)
        End If

        'DBオープン(予約で全てをOPEN)
        gcnDataCnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFilePath + "\" + Trim(strKanriNo) + "\EFanPlan.mdb"
        With gcnDatabase
            .ConnectionString = gcnDataCnStr
            .Open()                             'DB-OPEN
        End With

        ' The shared command always runs against the most recently opened record database.
        gcmd.Connection = gcnDatabase

    End Sub


End Module
