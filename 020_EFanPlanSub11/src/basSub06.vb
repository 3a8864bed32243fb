' Module-level state shared across the program: part counters, three six-slot string arrays, and
' plan, mode and print settings.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module basSub06
    Public mintBuCnt As Int16 = 0           '部材の数
    Public mintBuCntNow As Int16 = 0


    '-START-  設計No.378 JIS対応No.379
    Public mstrAite() As String = {"", "", "", "", "", ""}
    Public mstrSiten() As String = {"", "", "", "", "", ""}
    Public mstrTan() As String = {"", "", "", "", "", ""}
    Public mstrKanriNo As String
    Public mintMode As Int16
    Public mintPlanNo As Int16
    Public mintSeisan As Int16 = 0
    Public mstrDeviceName As String
    Public mintColorMode As Int16
    Public mintPaperBin As Int16
    '-END-

End Module
