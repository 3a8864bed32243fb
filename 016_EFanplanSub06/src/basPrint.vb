' Holds the module-wide state shared by the print routines: row positions for two page layouts,
' slot indices for item data rows, running totals, page counters, fonts and the current
' PrintPageEventArgs. As module fields, these values persist across print calls until they are
' assigned again. Option Strict Off allows late binding and implicit narrowing conversions
' throughout the file.
Option Strict Off
Option Explicit On

' VBのバージョン指定 
#Const VBVER = 9

Imports System.Drawing.Printing
Imports System.Drawing.Printing.PrinterSettings
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic


Partial Module basPrint


    ' 基幹テーブルのキー
    Private m_lngEstHC_CacheKey As Long = -1

    ' 基幹テーブルのフィールド名とインデックスの対応キャッシュ（少し改良して辞書）
    Private m_dicFDEstAbIx As New Dictionary(Of String, Integer)

    ' 文字列を区切り（,）を外して、複数行の文字列に編集する変数

    Private mstrBuf(4) As String

    ' frmListIkkatuFile （一括ファイル出力）からセットされる変数

    Public mintHz As Short

    '入力情報

    Private mstrKenmei As String

    '仕様

    Private mstrSesyu As String

    ' 束線印字用の漢字表示テーブル

    Public tblKanjiString(6) As String

    ''' <summary>
    ''' Both strings start as "" rather than Nothing, so callers can concatenate or compare them
    ''' before any assignment.
    ''' </summary>
    Public mstrWebHouse_N1 As String = ""
    Public mstrWebHouse_N2 As String = ""

    ''' <summary>
    ''' These group and count fields begin at zero and keep their values between print calls until
    ''' reassigned.
    ''' </summary>
    Public mintKikiGroup_10 As Short = 0
    Public mintKikiGroup_20 As Short = 0
    Public mintNowGroup As Short = 0
    Public mintKei_20 As Short = 0

    '配列の行数は下記に従う。

    Public Const P_Kei As Short = 0 '品名
    ''' <summary>
    ''' The P_ indices run consecutively from 0 to 14, so each item field has a fixed slot number.
    ''' </summary>
    Public Const P_Frm As Short = 1 '形式
    Public Const P_Suu As Short = 2 '数量
    Public Const P_Tan As Short = 3 '単価
    Public Const P_Kin As Short = 4 '金額
    Public Const P_Bik As Short = 5 '備考
    Public Const P_Hin As Short = 6 '品番
    Public Const P_Hnm As Short = 7 '品名コード
    Public Const P_OP1 As Short = 8 '変換キー１
    Public Const P_OP2 As Short = 9 '変換キー２
    Public Const P_OP3 As Short = 10 '変換キー３
    Public Const P_OPD As Short = 11 'オプション情報
    Public Const P_Bhi As Short = 12 '分岐品番
    Public Const P_Bnm As Short = 13 '分岐品名コード
    ''' <summary>
    ''' At 14, this is one above the last data slot P_Bnm (13), so an array declared with upper
    ''' bound P_End holds 15 elements, 0 through 14.
    ''' </summary>
    Public Const P_End As Short = 14 '終了マーク（= 必ず必要）

    'DBエラー発生ストップ用マーク
    ' 0:前ページスキップ(B_Back)の時   <>0:印字中にEOFが来てしまった時
    Public gintData_Back As Short

    ' DB使用時にエラーが発生した時に、一覧表に強制的にジャンプさせない

    ' ため（クローズするとfrmJyutyuに制御が移り、印刷が中断されてしまう）

    Public gintClose_Sw As Short
    ' 納品小計・合計

    Public gcurS_kei_T As Decimal
    ''' <summary>
    ''' Decimal keeps these currency totals free of binary floating-point rounding.
    ''' </summary>
    Public gcurG_kei_T As Decimal
    Public gcurG_Maxkei As Decimal
    'ヘルプ「２０」等でLoopする時に欠品一行を削除しなければならない
    Public glngS_num As Integer
    Public glngG_num As Integer
    ' 改ページカウンタとページカウンタ

    Public gintPage_Cnt As Short
    ''' <summary>
    ''' As Short values, these counters are limited to 32767.
    ''' </summary>
    Public gintAllP_Cnt As Short
    ' 上のグリッド枠線印刷時の各行の高さ

    Public gintTop_Line As Short
    Public gintCurPict As Short
    '
    ' gobjTarget.MarginBounds.Width、 gobjTarget.MarginBounds.Height が
    ' 格納されています。
    '
    Public gobjTarget As PrintPageEventArgs
    ''' <summary>
    ''' Single matches the type System.Drawing uses for font em sizes.
    ''' </summary>
    Public msngFont_MEISAI As Single
    Public msngFont_HYOUSI As Single
    '棟業務（A3横幅)
    Public msngP_WIDTH_H As Single
    '棟業務（A4横幅)
    Public msngP_WIDTH_W As Single
    '1:２０が一枚で終了の時、次頁へ行くタイミングを遅らせるためのカウンタ
    'カウントが0になった時に実際に改ページを行う
    'なにかの物体を書いた後で 0カウントになったら Cnt_Page>1 と表示されてしまうから
    Public mintNext_Cnt As Short

    '拾い上げ小計

    Public mlngPatotal As Integer
    ''' <summary>
    ''' The L_ row numbers rise from 1 to 40, with L_KAISYA at 11 falling between L_TEISYU (9) and
    ''' L_TADA (12).
    ''' </summary>
    Private Const L_PAGE As Short = 1 '1: ﾍﾟｰｼﾞ
    Private Const L_NO As Short = 2 '2: NO
    Private Const L_YMD As Short = 4 '4: 発行日
    Private Const L_TITLE As Short = 5 '5: 御見積書
    Private Const L_NAIBU As Short = 7 '7: （内訳書など）
    Private Const L_TEISYU As Short = 9 '9: 提出先
    Private Const L_TADA As Short = 12 '12: ただし
    Private Const L_GOKEI As Short = 15

    Private Const L_KENMEI As Short = 18 '17-->18
    Private Const L_KENMEI2 As Short = 19 '18-->19

    Private Const L_NOU_HI As Short = 20 '19-->20
    Private Const L_NOU_BA As Short = 21 '20 -->21

    Private Const L_UNTIN As Short = 23
    Private Const L_YUKO As Short = 25 '発注日、支払期日
    Private Const L_JOUKEN As Short = 26
    Private Const L_BIKOU As Short = 29
    Private Const L_TYUUI As Short = 36
    '詳細

    Private Const L_KOMIDASI As Short = 40
    ' Start Position vertical
    Const intW_line_top As Short = 42

    Private Const L_KAISYA As Short = 11

    ''' <summary>
    ''' The L2_ set is a separate, shorter layout running from 5 to 19. Only L2_TITLE shares its
    ''' value with the L_ set; for example, L2_NO is 7 while L_NO is 2.
    ''' </summary>
    Private Const L2_TITLE As Short = 5 '歩掛かり
    Private Const L2_NO As Short = 7
    Private Const L2_YMD As Short = 9
    Private Const L2_TEISYU As Short = 13
    Private Const L2_KENMEI As Short = 15 '14-->15
    Private Const L2_KENMEI2 As Short = 16 '15-->16
    Private Const L2_KOMIDASI As Short = 19

    Private m_intEstHC_QhiDisp As Short
    Private m_intEstHC_HoodDisp As Short

    Public P_D As KI_Print_DATA
    ''' <summary>
    ''' Declared without bounds, P_D2 is Nothing until a ReDim sizes it.
    ''' </summary>
    Public P_D2() As KI_Print_DATA2

    ''' <summary>
    ''' As a Short field, this reads 0, not -1, until it is assigned.
    ''' </summary>
    Public gintOPTCnt As Short '付属品オプションの切り分けた数。通常はマイナス１

    '納品書プリンタアクセス
    Public mFnOut As IO.StreamWriter

    '
    Public mintOutCnt As Short '複数の物件を編集する時のカウンタ

    Public mintEcoOut As Short
    Public mintEcoOutVA As Short

    ' Font
    Public myFont As Font

    Public gintRoomLineCnt As Short

End Module
