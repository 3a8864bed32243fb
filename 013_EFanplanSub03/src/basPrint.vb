' Holds the module's shared printing state and has no methods: public counters, totals, fonts,
' paper sizes, an output writer and the current page-event arguments, plus fixed row indexes for
' two page layouts and consecutive column indexes for print data. Any code in the module can read
' or change these fields, so their values carry over between calls until reassigned.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports System.IO

Partial Module basPrint

    Public mintHz As Short
    Private mstrKenmei As String
    Private mstrSesyu As String

    ''' <summary>
    ''' Starts at -1, so it cannot match any key of zero or above until it is assigned.
    ''' </summary>
    Private m_lngEstHC_CacheKey As Long = -1
    ''' <summary>
    ''' Created at declaration, so lookups need no prior New; the default string comparer is ordinal
    ''' and case-sensitive.
    ''' </summary>
    Private m_dicFDEstAbIx As New Dictionary(Of String, Integer)
    Private m_intEstHC_QhiDisp As Short
    Private m_intEstHC_HoodDisp As Short

    ''' <summary>
    ''' P_D2 is declared without bounds, so it stays Nothing until a ReDim sizes it.
    ''' </summary>
    Public P_D As KI_Print_DATA, P_D2() As KI_Print_DATA2


    Public gintData_Back As Short
    Public gintClose_Sw As Short
    Public gcurS_kei_T As Decimal
    Public gcurG_kei_T As Decimal
    Public gcurG_Maxkei As Decimal
    Public glngS_num As Integer
    Public glngG_num As Integer
    Public gintPage_Cnt As Short
    Public gintAllP_Cnt As Short
    Public gintTop_Line As Short
    Public gintOPTCnt As Short
    Public gintCurPict As Short
    ''' <summary>
    ''' Being public and module-level, an opened writer stays open across calls until it is closed
    ''' explicitly.
    ''' </summary>
    Public mFnOut As StreamWriter
    Public mintOutCnt As Short
    ''' <summary>
    ''' The Graphics inside a PrintPageEventArgs belongs to one PrintPage event, so a stored value
    ''' is only meaningful while that page is being drawn.
    ''' </summary>
    Public gobjTarget As PrintPageEventArgs
    Public mintEcoOut As Short
    Public mintEcoOutVA As Short
    Public myFont As System.Drawing.Font

    '重量パレット,段ボール,プチプチなど取得するための変数
    Public gintRoomLineCnt As Short

    Public msngFont_MEISAI As Single
    Public msngFont_HYOUSI As Single
    Public msngP_WIDTH_H As Single  'MH10.4 A3 293.1:A4 206.3
    Public msngP_WIDTH_W As Single  '        A3 423:A4 291

    '------------------------------------------------------------------------------
    '   印字位置（行）のＩＮＤＥＸ
    '------------------------------------------------------------------------------
    '##################################################################################################
    '件数明細（請求書印刷）
    '##################################################################################################
    '##################################################################################################
    ' 共通　合計行を四桁にする　ST -->
    '##################################################################################################
    Private Const L_PAGE As Short = 1
    ''' <summary>
    ''' Row indexes rise from L_PAGE 1 to L_KOMIDASI 40 with gaps between items; for example L_BIKOU
    ''' at 29 and L_TYUUI at 36 leave rows 29 to 35 for that block.
    ''' </summary>
    Private Const L_NO As Short = 2
    Private Const L_YMD As Short = 4
    Private Const L_TITLE As Short = 5
    Private Const L_NAIBU As Short = 7
    Private Const L_TEISYU As Short = 9
    Private Const L_TADA As Short = 12
    Private Const L_GOKEI As Short = 15
    Private Const L_KENMEI As Short = 18
    Private Const L_KENMEI2 As Short = 19
    Private Const L_NOU_HI As Short = 20
    Private Const L_NOU_BA As Short = 21
    Private Const L_UNTIN As Short = 23
    Private Const L_YUKO As Short = 25
    Private Const L_JOUKEN As Short = 26
    Private Const L_BIKOU As Short = 29
    Private Const L_TYUUI As Short = 36
    Private Const L_KOMIDASI As Short = 40

    ''' <summary>
    ''' At 42, this lies two rows below L_KOMIDASI at 40.
    ''' </summary>
    Private Const intW_line_top As Short = 42

    '######################################################################
    '会社名の位置
    '######################################################################
    Private Const L_KAISYA As Short = 11


    '##################################################################################################
    ' 共通　合計行を四桁にする　ED <--
    '##################################################################################################
    '########################################################
    '取扱店印字情報追加
    '########################################################
    Public Const P_Kei As Short = 0
    ''' <summary>
    ''' The values run 0 to 14 without gaps, giving 15 distinct indexes; P_End is itself index 14,
    ''' not a count.
    ''' </summary>
    Public Const P_Frm As Short = 1
    Public Const P_Suu As Short = 2
    Public Const P_Tan As Short = 3
    Public Const P_Kin As Short = 4
    Public Const P_Bik As Short = 5
    Public Const P_Hin As Short = 6
    Public Const P_Hnm As Short = 7

    Public Const P_OP1 As Short = 8
    Public Const P_OP2 As Short = 9
    Public Const P_OP3 As Short = 10
    Public Const P_OPD As Short = 11

    '取扱店印字
    Public Const P_Bhi As Short = 12
    Public Const P_Bnm As Short = 13
    Public Const P_End As Short = 14


    ''' <summary>
    ''' This second layout is independent of the L_ set: L2_TITLE matches L_TITLE at 5, but L2_NO is
    ''' 7 where L_NO is 2.
    ''' </summary>
    Private Const L2_TITLE As Short = 5
    Private Const L2_NO As Short = 7
    Private Const L2_YMD As Short = 9

    Private Const L2_TEISYU As Short = 13
    Private Const L2_KENMEI As Short = 15
    Private Const L2_KENMEI2 As Short = 16
    Private Const L2_KOMIDASI As Short = 19


    Public mintNext_Cnt As Short
    Public mlngPatotal As Integer

    'グループデータ
    Public mintKikiGroup_10 As Short = 0    '地上機器グループデータ
    Public mintKikiGroup_20 As Short = 0    '地上機器グループデータ
    Public mintNowGroup As Short = 0    '今回のグループ処理
    Public mintKei_20 As Short = 0
    ''' <summary>
    ''' In VB the bound is the upper index, so this holds five strings, 0 to 4, and tblKanjiString
    ''' holds seven, 0 to 6.
    ''' </summary>
    Private mstrBuf(4) As String
    Public tblKanjiString(6) As String

    Public mstrWebHouse_N1 As String = "" 'メーカー info.
    Public mstrWebHouse_N2 As String = "" 'メーカー info.

End Module
