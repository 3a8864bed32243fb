' Declares the enums and structures shared by the estimate code. Each enum gives zero-based column
' or item positions, and every member without an explicit value is one more than the member before
' it. Each structure groups the fields of one record, used for a grid row, an option entry or a
' printed report. Code indexes grids and arrays with these members rather than bare numbers, so
' inserting or reordering a member shifts every later position.
Option Strict Off
Option Explicit On
Partial Module basMituTotal

    ''' <summary>
    ''' Positions run from BuzaiID_1 = 0 through Dsyu = 8.
    ''' </summary>
    Public Enum ConnIndex ' 接続を示すインデックス
        BuzaiID_1 = 0
        BuzaiID_2
        Dsize
        Dlen
        Dpos
        FloorName
        RoomName
        RoomID
        Dsyu
    End Enum

    Public Enum Duct_NSIndex ' ダクト入力シートのキーのインデックス
        DuctCode = 0
        Size
        BuzaiID
        Len
    End Enum

    ''' <summary>
    ''' Fields declared with Dim inside a Structure are Public, so every field here can be reached
    ''' from outside.
    ''' </summary>
    Public Structure D_OPT_DATA ' オプション入力項目

        Dim Bu_hinban As String
        Dim keisiki As String
        Dim tanka As Integer ' 登録時単価
        Dim tankaDef As Integer ' 初期単価
        Dim daisu As Short
        Dim Syu As Short
        Dim RoomID As Short
        Dim RoomIDSub As Short
        Dim daisuBak As Short
        Dim Out_Flg As Short
        Dim Syu_Hand As Short ' No 形状(手入力) 00.09.27

    End Structure
    ''' <summary>
    ''' Bu_hinbanSort takes position 0, so each following member is one higher than its zero-based
    ''' place in D_OPT_DATA. For example, Bu_hinban = 1 and Syu_Hand = 11.
    ''' </summary>
    Public Enum BuzaiOutIndex ' 部材リスト取得インデックス
        Bu_hinbanSort = 0
        Bu_hinban
        keisiki
        tanka
        tankaDef
        daisu
        Syu
        RoomID
        RoomIDSub
        daisuBak

        Out_Flg
        Syu_Hand
    End Enum
    ''' <summary>
    ''' No member has an explicit value, so hinban is 0 and Hinban_S1 is 12.
    ''' </summary>
    Public Enum HontaiOutIndex ' 本体リスト取得インデックス
        hinban
        KikiFlg_N
        HontID
        BuzaiID
        KisyuGP
        FloorID
        KikiType
        Hinban_S0
        GroopNo
        Order_No
        Keitou_No
        Kiki_GP
        Hinban_S1

    End Enum

    Public Structure D_C1_DATA  ' C1 FLEX GRID 表示用
        Public rec_no As String ' コメント入力処理2000/6/19 Add
        Public Keitou As String ' 系統名
        Public kisyu_no As Short
        Public Hinban As String ' 品番
        Public daisu As Short ' 台数
        Public tanka As Integer ' 登録時単価
        Public tankaDef As Integer ' 初期単価
        Public keisiki As String ' 形式
        Public Buzai As Short ' 部材
        Public furyo As Single ' 不良見切り
        Public RoomName As String
        Public RoomID As Short
        Public RoomIDSub As Short
        Public FloorID As Short
        Public KikiType As Short ' 機器の種類
        Public strHontID As String ' 本体ＩＤ

    End Structure

    ''' <summary>
    ''' basPAC_DATA uses only No (0), as the first grid column. The other members continue up to
    ''' Hinban_S = 13.
    ''' </summary>
    Public Enum PACKeitouIndex
        No = 0 ' No
        FloorName
        RoomName
        KeitouName
        Hinban
        Hinmei
        KikiFlg_N
        HontID
        BuzaiID
        FloorID

        Order_No
        KeitouNo
        Kiki_GP

        Hinban_S
    End Enum
    ''' <summary>
    ''' The arrays are declared without bounds, so each is Nothing in a new instance. Each must be
    ''' sized, for example with ReDim, before an element is assigned.
    ''' </summary>
    Public Structure Hyousi_DATA ' 帳票データ -- '99.8.25
        Public jouken1 As String
        Public jouken2 As String
        Public nouyy As Short
        Public noumm As Short
        Public noudd As Short
        Public nou_place1 As String
        Public nou_place2 As String
        Public untin1 As String
        Public untin2 As String
        Public yuko_days As Short
        Public bikou() As String ' 備考 -- '99.8.25
        Public goukei As Decimal ' 99.8.25追加
        Public kisyusu As Short ' 99.8.25追加
        Public tuikasu As Short ' 99.8.25追加

        ' 帳票データ -- '99.7.8　追加（ｆanplanningから移動）
        ' ユニットテーブル内連番
        Public bangou() As Short
        ' 品名
        Public hinmei() As String
        ' 数量
        Public suryou() As Short
        ' 金額
        Public Kingaku() As Integer
        ' 品番
        Public Hinban() As String
        ' フロアID
        Public FloorID() As Short

        ' PB区分
        Public EstimateFlg() As Short
        ' プランID
        Public Plan() As String
        ' 系統区分
        Public RoomIDSub() As String
        ' 機種番号
        Public kisyu_no() As Short
        ' 会社コード(frmRepo内で決める)
        Public kaisya_cd As String
        ' 納期フラグ
        Public nouki_flg As Short

        ' ---- add start -- '99.8.7 
        Public ColorCodeName() As String
        ' ---- add end   -- '99.8.7 

        Public Font_Style() As Short ' 00.09.04 Add

    End Structure

    ''' <summary>
    ''' Columns 2 to 9 hold the plain sizes and columns 11 to 18 the S sizes. An S column is its
    ''' plain column plus 9: mcintlen_300 = 2 and mcintLen_S300 = 11, with mcintLen_Dummy = 10
    ''' between the two groups.
    ''' </summary>
    Public Enum DuctLenTextMatrixIndex
        mcintLen_Code = 0
        mcintLen_Name
        mcintlen_300
        mcintlen_250
        mcintlen_200
        mcintlen_150
        mcintLen_125
        mcintLen_100
        mcintLen_75
        mcintLen_50
        mcintLen_Dummy
        '-- ADD 2008/05/01
        mcintLen_S300
        mcintLen_S250
        mcintLen_S200
        mcintLen_S150
        mcintLen_S125
        mcintLen_S100
        mcintLen_S75
        mcintLen_S50
        '-- ADD 2008/05/01
    End Enum

    ''' <summary>
    ''' The Dai/Kingaku pairs occupy positions 6–7, 8–9 and 10–11, which leaves mcintList_Flg at 12.
    ''' </summary>
    Public Enum DuctListTextMatrixIndex
        mcintList_Code = 0
        mcintList_hinban
        mcintList_Hinmei
        mcintList_Tanka
        mcintList_Len
        mcintList_Dpos
        mcintList_Dai
        mcintList_Kingaku
        mcintList_Dai2
        mcintList_Kingaku2
        mcintList_Dai3
        mcintList_Kingaku3
        mcintList_Flg
    End Enum

End Module
