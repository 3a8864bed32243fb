' Holds shared state for an image tool (mode flags, drag start and floater position, zoom factors,
' window handles) and looks up windows by class name and caption. GetOS reads the platform ID once
' through the version API and caches it in OSVer and bHaveVersion. FindWindow calls GetOS before
' passing its arguments on to FindWindowA.
Option Explicit On
Option Strict On

Imports System.Data
Imports System.Data.OleDb
Imports System.Text
Imports System.Text.StringBuilder
Imports System.Runtime.InteropServices      '2020/01/16 外観検査

Friend Module basImageTool
    ' グローバル変数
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

    ''' <summary>
    ''' These are the dwPlatformId values GetOS compares against, and GetOS also falls back to 1
    ''' when a version query returns 0.
    ''' </summary>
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
        <VBFixedString(128), MarshalAs(UnmanagedType.ByValArray, SizeConst:=128)> Dim szCSDVersion() As Char
    End Structure


#Region "API"
    Public Declare Function FindWindowW Lib "USER32" (ByVal cnm As String, ByVal cap As String) As Integer
    Public Declare Function EnumWindows Lib "user32.dll" (ByVal lpEnumFunc As Integer, ByVal lParam As Integer) As Integer
    Public Declare Function IsWindowVisible Lib "USER32" (ByVal hWnd As Integer) As Integer
#End Region

    ' ウィンドウ列挙関数で使用
    Public Function EnumWindowsProc(ByVal hwnd As Integer, ByVal lParam As Integer) As Integer
    End Function

    ''' <summary>
    ''' Both branches pass cnm and cap unchanged to FindWindowA, so the handle returned is the same
    ''' whichever platform GetOS reports.
    ''' </summary>
    Public Function FindWindow(ByRef cnm As String, ByRef cap As String) As Integer
        If GetOS() = VER_PLATFORM_WIN32_NT Then
            Return FindWindowA(cnm, cap)
        Else
            Return FindWindowA(cnm, cap)
        End If
    End Function


    Public Function GetOS() As Integer
        Dim iRet As Integer
        Dim intErr As Integer

        ' Only the first call queries the version, and later calls return the cached dwPlatformId.
        If bHaveVersion = False Then
            ' The size is 148 because the structure has five 4-byte integers plus a 128-byte CSD
            ' string, so 20 + 128 = 148.
            OSVer.dwOSVersionInfoSize = 148
            On Error Resume Next
            '関数呼び出し URU版の日本版の名称の場合にエラーとなる
            iRet = GetVersionExA(OSVer)
            ' If GetVersionExA raises an error, iRet keeps its initial 0, so the platform is set
            ' to 1 before the wide version is tried.
            If iRet = 0 Then
                OSVer.dwPlatformId = VER_PLATFORM_WIN32_WINDOWS
            End If
            intErr = Err.Number
            On Error GoTo 0
            If intErr <> 0 Then
                ' The wide call runs under On Error GoTo 0, so an exception here propagates and
                ' bHaveVersion stays False.
                iRet = GetVersionExW(OSVer)
                If iRet = 0 Then
                    OSVer.dwPlatformId = VER_PLATFORM_WIN32_WINDOWS
                End If
            End If
            ' The flag is also set after a failed query, so the fallback platform value stays
            ' cached.
            bHaveVersion = True                 'バージョン情報取得済み
        End If
        Return OSVer.dwPlatformId
    End Function



End Module
