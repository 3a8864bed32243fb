' Classifies equipment by its integer flag (KikiFlg_N) and looks up a few product details in
' master database tables. Most functions are Select Case range tests that return 0 for flags
' outside their listed bands and 1 (or another small code) inside them, so callers can run several
' tests on the same flag and combine the results. The database functions read only the first
' matching row. They either reuse the shared gcmdMst/gdbRDMst and gcmdMstHinAuto/gdbRDMstHinAuto
' pairs or build their own command on gcnDatabase, and they close each reader before the next
' query or return. IsPAC and IsPAC_Set also write the shared gintKisyuNo, so that value reflects
' whichever of the two ran last. Option Strict is Off, which is what lets Boolean and text values
' be assigned to the Short results below.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Module basKikiFlg_N
    ''' <summary>
    ''' Written as a side effect by IsPAC and IsPAC_Set. Both reset it to 1 on every call, then
    ''' store 41 for the 260000-289999 and 400000-409999 bands or 51 for the 290000-339999 and
    ''' 410000-419999 bands. Read it right after the call that set it, because the next call to
    ''' either function overwrites it.
    ''' </summary>
    Public gintKisyuNo As Short   'ｴｯｸｽﾐｸｽ形式

    '引用：basHontai.bas
    '機器フラグから 入力向きのパス名を返す
    '2002.09 09.26 改良差替
    '2002.12.16 R0.99k MESS対応
    '   1 入力  2 出力  3 中間

    Public Function GetInOut(ByVal intKikiFlg_N As Integer) As Short
        ' Any flag that no Case lists keeps this 0. For example, 50000, 140150 and 250250 all
        ' return 0.
        GetInOut = 0

        ' The result is the number assigned, not the trailing remark. For example, 40250 falls in
        ' 40200-40299 and returns 2, 40350 returns 1, and 30150 returns 3.
        Select Case intKikiFlg_N
            Case 10100 To 10199  '天井系
                GetInOut = 1  '入力

            Case 10200 To 10299  '天井系
                GetInOut = 2  '入力

            Case 20100 To 20199  '浴室系
                GetInOut = 2  '入力

            Case 20200 To 20299   '浴室系
                GetInOut = 2  '入力

            Case 20300 To 20399 '浴室系
                GetInOut = 2  '入力

            Case 20400 To 20499 '浴室系
                GetInOut = 2  '入力

            Case 30001 To 30099 'その他空調、給気系
                GetInOut = 3  '入力


            Case 30102 To 30199 'その他空調、給気系
                '1.5.27 R0.90g
                GetInOut = 3  '中間

            Case 30201 To 30299
                GetInOut = 3  '中間

            Case 30301 To 30399 'その他空調、給気系
                GetInOut = 3  '中間

            Case 30400 To 30499 'その他空調、給気系
                GetInOut = 3  '中間

            Case 40100 To 40199 'パイプフアン系
                GetInOut = 1  '入力


            Case 40200 To 40299 'パイプフアン系
                'A41S
                GetInOut = 2  '出力

            Case 40300 To 40399 'パイプフアン系
                GetInOut = 1  '入力

            Case 40400 To 40499 'パイプフアン系
                GetInOut = 2  '出力


            ' This Case has no statement, so flags 50101-50602 leave the result at 0. The
            ' 70100-70499 Cases below also have no statement and likewise give 0.
            Case 50101 To 50602 '給気系二段緩
            Case 60100 To 60199 '壁系
                GetInOut = 3  '入力

            Case 60200 To 60299 '天井系
                GetInOut = 3  '入力

            Case 60300 To 60399 '壁系
                GetInOut = 3  '入力

            Case 60400 To 60499 '天井系
                GetInOut = 3  '入力

            Case 70100 To 70199 '給気系一段緩

            Case 70200 To 70299 '給気系一段緩

            Case 70300 To 70399 '給気系一段緩

            '1.4.23
            Case 70400 To 70499 '給気系一段緩

            Case 70400 To 70499 '給気系一段緩

            Case 80100 To 80199 '連時型系
                GetInOut = 2  '出力

            Case 80200 To 80299 '連時型系
                GetInOut = 2  '出力

            Case 80300 To 80399 '連時型系
                GetInOut = 2  '出力

            Case 80400 To 80499 '連時型系
                GetInOut = 3  '中間

            Case 90000 To 90099 '一般換気扇系
                GetInOut = 2  '出力


            Case 90100 To 90199 '一般換気扇系
                GetInOut = 2  '出力


            Case 90200 To 90299 '一般換気扇系
                GetInOut = 1  '入力

            Case 100100 To 100199 '有圧扇系
                GetInOut = 1  '入力

            Case 100200 To 100299 '有圧扇系
                GetInOut = 2  '出力

            Case 100300 To 100399 '有圧扇系
                GetInOut = 1  '入力

            Case 100400 To 100499 '有圧扇系
                GetInOut = 2  '出力

            Case 110100 To 110199 '中間給排系
                GetInOut = 2  '出力


            Case 110500 To 110599 '中間給排系
                GetInOut = 1  '入力


            ' The single flag 110201 returns 1, while 110202-110299 returns 2. Flag 110200 matches
            ' no band and gives 0.
            Case 110201 '中間給排系
                GetInOut = 1  '入力

            Case 110202 To 110299 '中間給排系
                GetInOut = 2  '出力

            Case 110300 To 110399 '中間給排系
                GetInOut = 2  '出力

            Case 110400 To 110499 '中間給排系
                GetInOut = 2  '出力

            Case 120100 To 120199 '自然換気系
                GetInOut = 1  '入力


            Case 120200 To 120299 '自然換気系
                GetInOut = 1  '入力

            Case 120300 To 120399 '自然換気系
                GetInOut = 1  '入力

            Case 120400 To 120499 '自然換気系
                GetInOut = 1  '入力

            Case 120500 To 120599 '自然換気系
                GetInOut = 1  '入力

            Case 125100 To 125199 '自然換気系
                GetInOut = 2  '入力

            Case 125200 To 125299 '自然換気系
                GetInOut = 2  '出力

            Case 125300 To 125399 '自然換気系
                GetInOut = 2  '出力

            Case 125400 To 125499 '自然換気系
                GetInOut = 2  '出力

            Case 125500 To 125599 '自然換気系
                GetInOut = 2  '出力


            Case 181200 To 181249 '雨水トツプ
                GetInOut = 1  '入力

            Case 181250 To 181299 '雨水トツプ
                GetInOut = 1  '入力

            Case 181300 To 181399 '雨水トツプ
                GetInOut = 1  '入力

            ' The 190000 and 190300 blocks return 2, and the 190100, 190200 and 190400 blocks
            ' return 1.
            Case 190000 To 190099 'ヤケ
                GetInOut = 2

            Case 190100 To 190199 'ヤケ
                GetInOut = 1

            Case 190200 To 190299 'ヤケ
                GetInOut = 1

            Case 190300 To 190399 'ヤケ
                GetInOut = 2

            Case 190400 To 190499 'ヤケ
                GetInOut = 1

            Case 130100 To 130199 '換気グリル系
                GetInOut = 3  '中間

            Case 130200 To 130299 '換気グリル系
                GetInOut = 1  '入力

            Case 130300 To 130399 '換気グリル系
                GetInOut = 1  '入力

            Case 130400 To 130499 '換気グリル系
                GetInOut = 2  '出力

            Case 130500 To 130599 '換気グリル系
                GetInOut = 1  '入力

            Case 130600 To 130699 '換気グリル系
                GetInOut = 2  '出力

            Case 130700 To 130799 '換気グリル系
                GetInOut = 2  '出力


            ' From here on, every listed band returns 1 except 400000-419999, which set 0
            ' explicitly. That 0 is the same as the default, so gaps such as 250200-259999 also
            ' give 0.
            Case 250000 To 250099 'ＡＩＲ
                GetInOut = 1

            Case 250100 To 250199 'ＡＩＲ1
                GetInOut = 1

            Case 260000 To 269999 'PAC
                GetInOut = 1

            Case 270000 To 279999 'PAC
                GetInOut = 1

            Case 280000 To 289999 'PAC
                GetInOut = 1

            Case 290000 To 299999
                GetInOut = 1

            Case 300000 To 309999
                GetInOut = 1

            Case 310000 To 319999
                GetInOut = 1

            Case 320000 To 329999
                GetInOut = 1

            Case 330000 To 339999
                GetInOut = 1

            '2014.07
            Case 400000 To 409999 'PAC部材
                GetInOut = 0

            Case 410000 To 419999 'PAC部材
                GetInOut = 0

        End Select

    End Function

    '引用：basHontai.bas ,
    '機器フラグから 有圧扇系かを返す
    '2003.03.05 R1.04b 
    Public Function IsYuatu(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 90000-90299 and 100100-100499, which is the union of the IsIppan and
        ' IsYuuatuFan bands. For example, 90150 and 100350 both give 1, while 100050 gives 0.
        IsYuatu = 0

        Select Case intKikiFlg_N
            '0a064
            Case 90000 To 90099
                IsYuatu = 1

                '0a064
            Case 90100 To 90199 '一般換気扇系
                'A08S
                IsYuatu = 1  '出力
                '0a064
            Case 90200 To 90299 '一般換気扇系
                'A08S
                IsYuatu = 1  '出力

            Case 100100 To 100199
                IsYuatu = 1

            Case 100200 To 100299
                IsYuatu = 1

            Case 100300 To 100399
                IsYuatu = 1

            Case 100400 To 100499
                IsYuatu = 1

        End Select
    End Function

    '引用：basHontai.bas ,
    '機器フラグから 入力側の天井かを返す
    '2003.03.05 R1.04b 
    Public Function IsTen_In(ByVal intKikiFlg_N As Integer) As Short
        IsTen_In = 0

        Select Case intKikiFlg_N
            Case 10100 To 10199  '天井系
                IsTen_In = 1  '入力

        End Select
    End Function

    '引用：basHontai.bas ,
    '機器フラグから 天井タイプかを返す
    '2003.03.05 R1.04b 
    Public Function IsTen(ByVal intKikiFlg_N As Integer) As Short
        ' Widens IsTen_In by the 10200-10299 block. 10150 is 1 in both functions, but 10250 is 1
        ' only here.
        IsTen = 0

        Select Case intKikiFlg_N
            Case 10100 To 10199  '天井系
                IsTen = 1  '入力

            Case 10200 To 10299  '天井系
                IsTen = 1

        End Select
    End Function

    '引用：basHontai.bas ,
    '機器フラグから 浴室全部かを返す
    '2003.03.05 R1.04b 
    Public Function IsBath_All(ByVal intKikiFlg_N As Integer) As Short
        ' Covers the whole 20100-20499 span. IsBath_Kabe is the 20300-20399 part of it, and
        ' IsKabeFan uses that part to keep kind 2.
        IsBath_All = 0

        Select Case intKikiFlg_N
            Case 20100 To 20199
                IsBath_All = 1

            Case 20200 To 20299
                IsBath_All = 1

            Case 20300 To 20399
                IsBath_All = 1

            Case 20400 To 20499
                IsBath_All = 1
        End Select
    End Function

    '引用：basHontai.bas , 
    '機器フラグから 浴室壁面かを返す
    '2003.03.05 R1.04b 
    Public Function IsBath_Kabe(ByVal intKikiFlg_N As Integer) As Short
        IsBath_Kabe = 0

        Select Case intKikiFlg_N
            Case 20300 To 20399
                IsBath_Kabe = 1
        End Select
    End Function

    '引用：basHontai.bas 
    '機器フラグからその他空調1段かを返す
    '2003.03.05 R1.04b 
    Public Function IsQhi_Ten(ByVal intKikiFlg_N As Integer) As Short
        IsQhi_Ten = 0

        Select Case intKikiFlg_N
            Case 30001 To 30099
                IsQhi_Ten = 1
        End Select
    End Function

    '引用：basHontai.bas ,
    '機器フラグからその他空調1段か2段かを返す
    '2003.03.05 R1.04b 
    Public Function IsQhi_All(ByVal intKikiFlg_N As Integer) As Short
        ' Uses exactly the bands that GetInOut maps to 3. Flags 30000, 30100, 30101, 30200 and
        ' 30300 fall in the gaps and give 0.
        IsQhi_All = 0

        Select Case intKikiFlg_N
            Case 30001 To 30099
                IsQhi_All = 1


            Case 30102 To 30199
                IsQhi_All = 1

            Case 30201 To 30299
                IsQhi_All = 1

            Case 30301 To 30399
                IsQhi_All = 1

            Case 30400 To 30499
                IsQhi_All = 1

        End Select
    End Function

    '引用：basHontai.bas ,
    '機器フラグからその他ダクトかを返す
    '2003.03.05 R1.04b 
    Public Function IsQhi_Duct(ByVal intKikiFlg_N As Integer) As Short
        ' This is the last of the five IsQhi_All bands. 30450 is 1 here and in IsQhi_All, but 0 in
        ' IsQhi_Ten.
        IsQhi_Duct = 0

        Select Case intKikiFlg_N
            Case 30400 To 30499
                IsQhi_Duct = 1
        End Select
    End Function

    '機器フラグからＰｉｐｅ４の全機器出力を返す
    '2009.08.08
    Public Function IsPaipe_All(ByVal intKikiFlg_N As Integer) As Short
        ' Covers all of 40100-40499. The functions below split it: IsPaipe_8 is 40100-40299 and
        ' IsPaipe_9 is 40300-40499. The _In and _Out variants each pick the 40100, 40300 or 40400
        ' block.
        IsPaipe_All = 0
        Select Case intKikiFlg_N
            Case 40100 To 40199
                IsPaipe_All = 1

            Case 40200 To 40299
                IsPaipe_All = 1

            Case 40300 To 40399
                IsPaipe_All = 1

            Case 40400 To 40499
                IsPaipe_All = 1
        End Select
    End Function

    '機器フラグからＰｉｐｅ4系かを返す
    '2003.03.05 R1.04b 
    Public Function IsPaipe_All_In(ByVal intKikiFlg_N As Integer) As Short
        ' These are the two 40000 blocks that GetInOut maps to 1. 40150 and 40350 give 1 here;
        ' 40250 gives 0.
        IsPaipe_All_In = 0
        Select Case intKikiFlg_N
            Case 40100 To 40199  'パイプフアン系
                IsPaipe_All_In = 1

            Case 40300 To 40399  'パイプフアン系
                IsPaipe_All_In = 1

        End Select
    End Function

    '機器フラグからＰｉｐｅ４系かを返す
    '引用：basHontai.bas , 
    '2003.03.05 R1.04b 
    Public Function IsPaipe_8(ByVal intKikiFlg_N As Integer) As Short
        IsPaipe_8 = 0

        Select Case intKikiFlg_N
            Case 40100 To 40199  'パイプフアン系
                IsPaipe_8 = 1

            Case 40200 To 40299  'パイプフアン系
                IsPaipe_8 = 1
        End Select
    End Function

    '機器フラグからＰｉｐｅ4系入力かを返す
    Public Function IsPaipe_8_In(ByVal intKikiFlg_N As Integer) As Short
        ' Matches only the 40100 block, so 40250 is 1 in IsPaipe_8 but 0 here.
        IsPaipe_8_In = 0
        Select Case intKikiFlg_N
            Case 40100 To 40199
                IsPaipe_8_In = 1
        End Select
    End Function
    '機器フラグからＰｉｐｅ９系かを返す
    '2003.03.05 R1.04b 
    Public Function IsPaipe_9(ByVal intKikiFlg_N As Integer) As Short
        IsPaipe_9 = 0

        Select Case intKikiFlg_N
            Case 40300 To 40399 'パイプフアン系
                IsPaipe_9 = 1

            Case 40400 To 40499 'パイプフアン系
                IsPaipe_9 = 1
        End Select
    End Function

    '機器フラグからＰｉｐｅ9系入力かを返す
    '引用：basHontai.bas , 
    '2004.06.12 改良差替え
    Public Function IsPaipe_9_In(ByVal intKikiFlg_N As Integer) As Short
        IsPaipe_9_In = 0
        Select Case intKikiFlg_N
            Case 40300 To 40399
                IsPaipe_9_In = 1
        End Select
    End Function

    '機器フラグからＰｉｐｅ9系出力かを返す
    '2004.06.12 改良差替え
    Public Function IsPaipe_9_Out(ByVal intKikiFlg_N As Integer) As Short
        ' Matches only the 40400 block, the half of IsPaipe_9 that GetInOut maps to 2.
        IsPaipe_9_Out = 0
        Select Case intKikiFlg_N
            Case 40400 To 40499
                IsPaipe_9_Out = 1
        End Select
    End Function

    '引用：basHontai.bas 
    '強制２５０供給用給気系かを返す
    '2003.03.05 R1.04b 
    Public Function IsKityou_51(ByVal intKikiFlg_N As Integer) As Short
        ' Matches 50101-50199. IsKityou_51New below starts at 50105, so 50101-50104 are 1 here but
        ' 0 there.
        IsKityou_51 = 0
        Select Case intKikiFlg_N
            Case 50101 To 50199
                IsKityou_51 = 1  '入力 
        End Select
    End Function

    '強制250供給用給気系かを返す
    Public Function IsKityou_51New(ByVal intKikiFlg_N As Integer) As Short
        ' Adds 50600-50699 to the 50105-50199 range. IsKityou_51NewT returns 1 for that added
        ' block alone, so 50650 is 1 in both, while 50150 is 1 only here.
        IsKityou_51New = 0
        Select Case intKikiFlg_N
            Case 50105 To 50199
                IsKityou_51New = 1  '入力
            Case 50600 To 50699
                IsKityou_51New = 1  '入力
        End Select
    End Function

    '強制250供給用給気系(東京)かを返す
    Public Function IsKityou_51NewT(ByVal intKikiFlg_N As Integer) As Short
        IsKityou_51NewT = 0
        Select Case intKikiFlg_N
            Case 50600 To 50699
                IsKityou_51NewT = 1
        End Select
    End Function

    '引用：basHontai.bas 
    '強制２５０排気系かを返す
    '2003.03.05 R1.04b 
    Public Function IsKityou_52(ByVal intKikiFlg_N As Integer) As Short
        IsKityou_52 = 0
        Select Case intKikiFlg_N
            Case 50201 To 50299
                IsKityou_52 = 1  '入力 
        End Select
    End Function

    '引用：basHontai.bas 
    '強制２５０排気系かを返す
    '2008.08.13
    Public Function IsKityou_53(ByVal intKikiFlg_N As Integer) As Short
        ' The 50300 block lies between the IsKityou_52 block and the IsIAQ block, so the three
        ' functions never return 1 for the same flag.
        IsKityou_53 = 0
        Select Case intKikiFlg_N
            Case 50300 To 50399
                IsKityou_53 = 1  '入力 
        End Select
    End Function

    'エアークルーン
    '2010.04.08
    Public Function IsIAQ(ByVal intKikiFlg_N As Integer) As Short
        IsIAQ = 0
        Select Case intKikiFlg_N
            Case 50500 To 50599
                IsIAQ = 1
        End Select
    End Function

    'エアークルーンフィルター付
    '2010.09.14
    Public Function IsIAQ_Filter(ByVal intKikiFlg_N As Integer) As Short
        ' 150300-150399 lies outside IsIAQ's 50500-50599, so a flag is never 1 in both functions.
        IsIAQ_Filter = 0
        Select Case intKikiFlg_N
            Case 150300 To 150399
                IsIAQ_Filter = 1
        End Select
    End Function


    '引用：basHontai.bas ,
    '機器フラグから 居室壁面強制2段かを返す
    '2003.03.05 R1.04b 
    Public Function IsKityou_Kabe(ByVal intKikiFlg_N As Integer) As Short
        ' Covers both the 60100 and 60300 blocks. IsKityou_Kabe_New returns the 60300 block alone,
        ' and IsKabeFan relies on this function to keep kind 6.
        IsKityou_Kabe = 0
        Select Case intKikiFlg_N
            Case 60100 To 60199
                IsKityou_Kabe = 1
                'R0.99n1
            Case 60300 To 60399
                IsKityou_Kabe = 1
        End Select
    End Function

    '引用：basHontai.bas ,
    '機器フラグから 新居室壁面強制2段かを返す
    '2006.03.08
    Public Function IsKityou_Kabe_New(ByVal intKikiFlg_N As Integer) As Short
        IsKityou_Kabe_New = 0
        Select Case intKikiFlg_N
            Case 60300 To 60399
                IsKityou_Kabe_New = 1
        End Select
    End Function

    '引用：basHontai.bas ,
    '機器フラグから 居室天井強制2段かを返す
    '2003.03.05 R1.04b 
    Public Function IsKityou_Ten(ByVal intKikiFlg_N As Integer) As Short
        ' Covers the 60200 and 60400 blocks. IsKityou_Ten_New below returns only the 60400 block.
        IsKityou_Ten = 0
        Select Case intKikiFlg_N
            Case 60200 To 60299
                IsKityou_Ten = 1

                'R0.99n1
            Case 60400 To 60499
                IsKityou_Ten = 1

        End Select
    End Function

    '引用：basHontai.bas ,
    '機器フラグから 新居室天井強制2段かを返す
    '2006.03.08
    Public Function IsKityou_Ten_New(ByVal intKikiFlg_N As Integer) As Short
        IsKityou_Ten_New = 0
        Select Case intKikiFlg_N
            Case 60400 To 60499
                IsKityou_Ten_New = 1
        End Select
    End Function

    '引用：basHontai.bas ,
    '機器フラグから 強制1段かを返す
    '2003.03.05 R1.04b 
    Public Function IsKityou_14ZTB(ByVal intKikiFlg_N As Integer) As Short
        ' Matches only the single flag 60101, which also lies inside the IsKityou_Kabe band.
        IsKityou_14ZTB = 0

        Select Case intKikiFlg_N
            Case 60101
                IsKityou_14ZTB = 1
        End Select
    End Function

    '引用：basHontai.bas ,
    '機器フラグから 給気系　ケースかを返す
    '2003.03.05 R1.04b 
    Public Function IsGyoumu_Case(ByVal intKikiFlg_N As Integer) As Short
        ' Matches the 70200 and 70400 blocks. 70250 gives 1, and 70150 and 70350 give 0.
        IsGyoumu_Case = 0

        Select Case intKikiFlg_N
            Case 70200 To 70299
                IsGyoumu_Case = 1
            Case 70400 To 70499
                IsGyoumu_Case = 1
        End Select
    End Function


    '機器フラグから 連時型かを返す
    '引用：basHontai.bas ,
    '2003.03.05 R1.04b
    Public Function IsRenji(ByVal intKikiFlg_N As Integer) As Short
        IsRenji = 0
        Select Case intKikiFlg_N
            Case 80100 To 80199
                IsRenji = 1
            Case 80200 To 80299
                IsRenji = 1
            Case 80300 To 80399
                IsRenji = 1
            Case 80400 To 80499
                IsRenji = 1
        End Select
    End Function

    '機器フラグ から 一般換気扇系を返す
    '引用：basHontai.bas ,
    '2003.03.06 R1.05a
    Public Function IsIppan(ByVal intKikiFlg_N As Integer) As Short
        IsIppan = 0

        Select Case intKikiFlg_N
            Case 90000 To 90099
                IsIppan = 1
                '0a064'1.1.26
            Case 90100 To 90199
                IsIppan = 1
            Case 90200 To 90299
                IsIppan = 1
        End Select
    End Function

    '引用：basYuatuFan.bas ,
    '機器フラグ から 有圧扇系を返す
    '2007.05.02
    Public Function IsYuuatuFan(ByVal intKikiFlg_N As Integer) As Short
        ' Same 100100-100499 span as part of IsYuatu, but without the 90000-90299 flags. For
        ' example, 90150 is 0 here and 1 in IsYuatu.
        IsYuuatuFan = 0

        Select Case intKikiFlg_N
            Case 100100 To 100199
                IsYuuatuFan = 1
            Case 100200 To 100299
                IsYuuatuFan = 1
            Case 100300 To 100399
                IsYuuatuFan = 1
            Case 100400 To 100499
                IsYuuatuFan = 1
        End Select
    End Function


    '機器フラグ から 有圧扇系を返す
    '引用：basKikiFlg_N
    '2006.02.21 0a062
    ' 近畿ｴﾘｱからの要望で追加するも正式対応にせず
    ' (MODEL1参照)
    Public Function IsYuuatuSangyou(ByVal intKikiFlg_N As Integer) As Short
        ' Returns a grade rather than yes/no. It gives 1 for 100300-100499; 2 for 90000-90299 and
        ' 100100-100299; 3 for 190000-190199; and 0 for everything else.
        IsYuuatuSangyou = 0
        '0a064
        Select Case intKikiFlg_N
            Case 100300 To 100399
                IsYuuatuSangyou = 1
            Case 100400 To 100499
                IsYuuatuSangyou = 1
            Case 90000 To 90099
                IsYuuatuSangyou = 2
            Case 90100 To 90199
                IsYuuatuSangyou = 2
                ' This inner Select overrides the 2 just set. 90100, 90101, 90102 and 90104 return
                ' 0, while 90103 or 90150 stay at 2.
                Select Case intKikiFlg_N
                    '0a065
                    Case 90100, 90101, 90102, 90104
                        IsYuuatuSangyou = 0
                    Case Else
                        IsYuuatuSangyou = 2
                End Select
            Case 90200 To 90299
                IsYuuatuSangyou = 2
            Case 100100 To 100199
                IsYuuatuSangyou = 2
            Case 100200 To 100299
                IsYuuatuSangyou = 2
            Case 190000 To 190099
                IsYuuatuSangyou = 3
            Case 190100 To 190199
                IsYuuatuSangyou = 3
            '2008.07.14
            Case 190200 To 190299
                ' The explicit 0 for 190200-190499 equals the default, so these flags behave like
                ' unlisted ones.
                IsYuuatuSangyou = 0
            Case 190300 To 190399
                IsYuuatuSangyou = 0
            Case 190400 To 190499
                IsYuuatuSangyou = 0
        End Select

    End Function

    '機器フラグ から 中間を返す
    Public Function IsTyuukan(ByVal intKikiFlg_N As Integer) As Short
        ' Flag 110100 is outside both bands and gives 0, although GetInOut maps it to 2. 110150
        ' and 110550 give 1.
        IsTyuukan = 0

        Select Case intKikiFlg_N
            '1a001
            Case 110101 To 110199
                IsTyuukan = 1
            Case 110500 To 110599
                IsTyuukan = 1
        End Select
    End Function

    '机器フラグ 中間給排系 小田原用バックドラフト
    '1.7.04
    Public Function IsTyuukan_BJ(ByVal intKikiFlg_N As Integer) As Short
        ' Matches only the single flag 110104, which also lies inside the IsTyuukan band.
        IsTyuukan_BJ = 0
        Select Case intKikiFlg_N
            Case 110104
                IsTyuukan_BJ = 1
        End Select
    End Function

    Public Function IsSizen_All(ByVal intKikiFlg_N As Integer) As Short
        ' Includes every 120000 and 125000 block, plus the 130200-130299 grille block. This means
        ' every flag IsGril_12 accepts is also 1 here.
        IsSizen_All = 0

        Select Case intKikiFlg_N
            Case 120100 To 120199
                IsSizen_All = 1
            Case 120200 To 120299
                IsSizen_All = 1
            Case 120300 To 120399
                IsSizen_All = 1
            Case 120400 To 120499
                IsSizen_All = 1
            Case 120500 To 120599
                IsSizen_All = 1
            Case 130200 To 130299
                IsSizen_All = 1
            '2008.05.26
            Case 125100 To 125199
                IsSizen_All = 1
            Case 125200 To 125299
                IsSizen_All = 1
            Case 125300 To 125399
                IsSizen_All = 1
            Case 125400 To 125499
                IsSizen_All = 1
            Case 125500 To 125599
                IsSizen_All = 1
        End Select
    End Function

    Public Function IsSizen_Ten(ByVal intKikiFlg_N As Integer) As Short
        ' A subset of IsSizen_All: the 120200, 125200 and 130200 blocks. IsKabeFan uses it to
        ' force its result to 0.
        IsSizen_Ten = 0

        Select Case intKikiFlg_N
            Case 120200 To 120299
                IsSizen_Ten = 1
            Case 130200 To 130299
                IsSizen_Ten = 1
            '2008.05.26
            Case 125200 To 125299
                IsSizen_Ten = 1
        End Select
    End Function

    '2010.07.09
    Public Function GetPaipe9_Ceiling(ByVal strHinban As String) As Boolean
        ' Starts False, so an empty or blank part number, or one found in neither lookup, reports
        ' False.
        GetPaipe9_Ceiling = False
        ' Input is trimmed first. "  X1 " and "X1" therefore query the same MainPN, and whitespace
        ' alone exits at the next line.
        strHinban = Trim$(strHinban)
        If strHinban = "" Then Exit Function

        OpenMstDB()
        'メインプレース付用品品番取得
        'GetIniDataZBとは違うので注意　2010.02.12
        Dim strMainPN As String
        ' Fetched before the first query even though only the fallback lookup below uses it.
        strMainPN = GetMainPN(strHinban)

        'tbl_hontaiにある品番はtbl_hontaiによって判定する
        Dim bolHontai As Boolean = False
        ' Doubling single quotes keeps the part number inside the SQL literal; for example, AB'C
        ' is sent as AB''C. The column compared is MainPN, using the input as given.
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strHinban, "'", "''") & "'"
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows Then
            Do While gdbRDMst.Read
                ' Only the first row is examined, because of Exit Do. If its ceiling column is
                ' null, the result stays False and bolHontai stays False, which sends control into
                ' the fallback below.
                If IsDBNull(gdbRDMst("ceiling")) = False Then
                    GetPaipe9_Ceiling = CBool(gdbRDMst("ceiling"))
                    bolHontai = True  'tbl_hontaiで判定された
                End If
                Exit Do
            Loop
        End If
        ' The shared reader is closed here because gcmdMst runs again in the fallback, and any
        ' later user of gdbRDMst also expects it closed.
        gdbRDMst.Close()

        'メインプレース付きで調べる
        If bolHontai = False Then
            ' The fallback runs only when a main part number exists and differs from the input, so
            ' the identical query is never repeated.
            If strMainPN <> "" AndAlso strMainPN <> strHinban Then
                gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strMainPN, "'", "''") & "'"
                gdbRDMst = gcmdMst.ExecuteReader
                If gdbRDMst.HasRows Then
                    Do While gdbRDMst.Read
                        If IsDBNull(gdbRDMst("ceiling")) = False Then
                            GetPaipe9_Ceiling = CBool(gdbRDMst("ceiling"))
                            bolHontai = True  'tbl_hontaiで判定された
                        End If
                        Exit Do
                    Loop
                End If
                gdbRDMst.Close()
            End If
        End If
    End Function

    'tbl_hontaiにあるなら
    Public Function HasCeilingOptionInTblHontai(ByVal strHinban As String) As Boolean
        ' Unlike GetPaipe9_Ceiling, any matching row counts, even if its ceiling column is null. A
        ' row with a null ceiling yields True here but False there.
        HasCeilingOptionInTblHontai = False
        strHinban = Trim$(strHinban)
        If strHinban = "" Then Exit Function

        OpenMstDB()
        'メインプレース付用品品番取得
        'GetIniDataZBとは違うので注意　2010.02.12
        Dim strMainPN As String
        strMainPN = GetMainPN(strHinban)

        'tbl_hontaiにある品番はtbl_hontaiによって判定する
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strHinban, "'", "''") & "'"
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows Then
            HasCeilingOptionInTblHontai = True
        End If
        gdbRDMst.Close()

        'メインプレース付きで調べる
        If HasCeilingOptionInTblHontai = False Then
            ' Same two-step lookup as GetPaipe9_Ceiling: the input part number first, then the
            ' main part number when it is non-empty and different.
            If strMainPN <> "" AndAlso strMainPN <> strHinban Then
                gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strMainPN, "'", "''") & "'"
                gdbRDMst = gcmdMst.ExecuteReader
                If gdbRDMst.HasRows Then
                    HasCeilingOptionInTblHontai = True
                End If
                gdbRDMst.Close()
            End If
        End If
    End Function

    '引用：basHontai.bas ,
    '機器フラグ から 自然換気系を返す
    '2003.03.20
    Public Function IsSizen_Kamati(ByVal intKikiFlg_N As Integer) As Short
        ' Matches the 120400 and 125400 blocks. For example, 125450 is 1 here and also in
        ' IsSizen_All and IsSizen_EA.
        IsSizen_Kamati = 0

        Select Case intKikiFlg_N
            '2006.09.15
            Case 120400 To 120499
                IsSizen_Kamati = 1
            Case 125400 To 125499
                IsSizen_Kamati = 1
        End Select
    End Function


    ''' <summary>
    ''' Assigning False to a Short stores 0. getSizenYhood_Hon relies on this function returning 1
    ''' for the 120500 and 125500 blocks.
    ''' </summary>
    Public Function IsSizen_YHood(ByVal intKikiFlg_N As Integer) As Short
        'デフォルトはFalse (2010.04.23)
        IsSizen_YHood = False

        Select Case intKikiFlg_N
            Case 120500 To 120599
                IsSizen_YHood = 1
            Case 125500 To 125599
                IsSizen_YHood = 1
        End Select
    End Function

    '2009.08.25
    Public Function IsSizen_EA(ByVal intKikiFlg_N As Integer) As Short
        'デフォルトはFalse (2010.04.23)
        IsSizen_EA = False

        ' Matches every 125000 block plus the 190300 roof-unit block, but no 120000 block. For
        ' example, 120350 gives 0 and 125350 gives 1.
        Select Case intKikiFlg_N
            Case 125100 To 125199
                IsSizen_EA = 1
            Case 125200 To 125299
                IsSizen_EA = 1
            Case 125300 To 125399
                IsSizen_EA = 1
            Case 125400 To 125499
                IsSizen_EA = 1
            Case 125500 To 125599
                IsSizen_EA = 1
            '換気扇
            Case 190300 To 190399
                IsSizen_EA = 1
        End Select
    End Function

    '機器フラグ から 内装グリラーを返す
    '引用：basKiki.bas ,
    '2003.03.20
    Public Function IsGril_12(ByVal intKikiFlg_N As Integer) As Short
        ' The same block appears in IsSizen_All and IsSizen_Ten. Through IsSizen_Ten it ends
        ' IsKabeFan at 0.
        IsGril_12 = 0

        Select Case intKikiFlg_N
            Case 130200 To 130299
                IsGril_12 = 1
        End Select
    End Function

    '機器フラグ から QHOODを返す
    Public Function IsQhi_Hood(ByVal intKikiFlg_N As Integer) As Short
        IsQhi_Hood = 0

        Select Case intKikiFlg_N
            Case 140100 To 140199
                IsQhi_Hood = 1
        End Select
    End Function

    '機器フラグ から 一般部材を返す
    '引用：basKiki.bas ,
    '2003.03.04 R1.04
    Public Function IsSonota(ByVal intKikiFlg_N As Integer) As Short
        ' Matches each hundred-block from 180000 to 180999 except 180700-180799, plus
        ' 181200-181399. For example, 180750 and 181100 give 0.
        IsSonota = 0

        Select Case intKikiFlg_N
            Case 180000 To 180099
                IsSonota = 1
            Case 180100 To 180199
                IsSonota = 1
            Case 180200 To 180299
                IsSonota = 1
            Case 180300 To 180399
                IsSonota = 1
            Case 180400 To 180499
                IsSonota = 1
            Case 180500 To 180599
                IsSonota = 1
                '2006.02.09 0a061
            Case 180600 To 180699
                IsSonota = 1
            Case 180800 To 180899
                IsSonota = 1
            Case 180900 To 180999
                IsSonota = 1
            Case 181200 To 181249
                IsSonota = 1
            Case 181250 To 181299
                IsSonota = 1
            Case 181300 To 181399
                IsSonota = 1

        End Select

    End Function
    '引用：basHontai.bas ,
    '機器フラグ から 部屋換気扇を返す
    '2003.03.05 R1.04b 
    Public Function IsHeyaKan(ByVal intKikiFlg_N As Integer) As Short
        IsHeyaKan = 0

        Select Case intKikiFlg_N
            Case 180100 To 180199
                IsHeyaKan = 1
        End Select
    End Function

    '機器フラグ から SW制御を返す
    '引用：basKiki.bas ,
    '2003.03.05 R1.04b
    Public Function IsSW(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 2 only for 210200-210299 and 1 for 210000-210099 and 210300-219999. Flag 210150
        ' falls in the gap and gives 0.
        IsSW = 0

        Select Case intKikiFlg_N
            Case 210000 To 210099
                IsSW = 1
            Case 210200 To 210299
                IsSW = 2
            Case 210300 To 219999
                IsSW = 1
        End Select
    End Function

    '機器フラグ 給気系一段緩 10㎥
    '引用：basKiki.bas ,
    '2003.03.05 R1.04b
    '1.4.23
    Public Function IsGyoumu10(ByVal intKikiFlg_N As Integer) As Short

        ' Covers 70300-70499, which includes the two single flags that IsGyoumu12 accepts.
        IsGyoumu10 = 0

        Select Case intKikiFlg_N
            Case 70300 To 70399
                IsGyoumu10 = 1

            Case 70400 To 70499
                IsGyoumu10 = 1
        End Select
    End Function

    '機器フラグ 給気系一段緩 12㎥
    '引用：basKiki.bas
    '2002.11 R0.99J
    '1.4.23
    Public Function IsGyoumu12(ByVal intKikiFlg_N As Integer) As Short
        ' Matches exactly 70301 and 70401. For example, 70302 is 1 in IsGyoumu10 but 0 here.
        IsGyoumu12 = 0

        Select Case intKikiFlg_N
            Case 70301
                IsGyoumu12 = 1
            Case 70401
                IsGyoumu12 = 1
        End Select
    End Function

    Public Function IsAir(ByVal intKikiFlg_N As Integer) As Short
        IsAir = 0

        Select Case intKikiFlg_N
            Case 250000 To 250099
                IsAir = 1
        End Select
    End Function

    ''' <summary>
    ''' 250100-250199 is the block next to IsAir's 250000-250099. GetInOut maps both blocks to 1.
    ''' </summary>
    Public Function IsAirRAC(ByVal intKikiFlg_N As Integer) As Short
        IsAirRAC = 0

        Select Case intKikiFlg_N
            Case 250100 To 250199
                IsAirRAC = 1
        End Select
    End Function

    '2011.02.23
    Public Function IsVAV(ByVal intKikiFlg_N As Integer) As Short
        IsVAV = 0

        Select Case intKikiFlg_N
            ' Matches only the single flag 150603.
            Case 150603
                IsVAV = 1
        End Select

    End Function

    '2011.10.18
    Public Function IsTY(ByVal intKikiFlg_N As Integer) As Short
        IsTY = 0

        Select Case intKikiFlg_N
            Case 150900 To 150999
                IsTY = 1
        End Select

    End Function

    ''' <summary>
    ''' Reads the first tbl_hood row for the part number and turns its two zeta values into 0-3. The
    ''' mapping is 1 when only zetaEA is 999, 2 when only zetaOA is 999, 3 when neither is, and 0
    ''' when no row exists or both are 999.
    ''' </summary>
    Public Function GetInOutHood(ByVal strHinban As String) As Short

        'SutanGetInPlanDataHモジュールの関数から呼び出される

        Dim zetaEA As Single '24 Cell(irow, 18)  '有圧扇自然換気時ζ値（Ｅ・Ａ・ Ｍd＝居室用）:左
        Dim zetaOA As Single '24 Cell(irow, 19)  '有圧扇自然換気時ζ値（Ｏ・Ａ・ '25 Ｍd＝居室用）:右

        ' -1 marks "no row read". If the query returns nothing, both values stay -1 and the first
        ' If below returns 0.
        zetaEA = -1
        zetaOA = -1

        GetInOutHood = 0

        ' Ordering by duct, then Hinban_H, decides which row is first when several rows share the
        ' part number. Only that first row is used.
        gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H='" & Replace(strHinban, "'", "''") & "'" & _
                              " Order by duct,Hinban_H"
        gdbRDMst = gcmdMst.ExecuteReader

        Do While gdbRDMst.Read
            'zetaEAはintにしてはいけない’
            zetaEA = CSngSafty(gdbRDMst("zetaEA").ToString)
            zetaOA = CSngSafty(gdbRDMst("zetaOA").ToString)
            Exit Do
        Loop

        gdbRDMst.Close()

        ' Worked cases: EA 999 with OA 2.5 gives 1; EA 2.5 with OA 999 gives 2; EA 2.5 with OA 3
        ' gives 3; both 999 fall to Else and give 0. A row holding EA -1 and OA 2.5 also gives 3.
        If zetaEA = -1 And zetaOA = -1 Then
            GetInOutHood = 0
        ElseIf zetaEA = 999 And zetaOA <> 999 Then
            GetInOutHood = 1
        ElseIf zetaEA <> 999 And zetaOA = 999 Then
            GetInOutHood = 2
        ElseIf zetaEA <> 999 And zetaOA <> 999 Then
            GetInOutHood = 3
        Else
            'nop
            GetInOutHood = 0
        End If

    End Function

    '機器フラグ から 有圧扇自然換気系を返す
    '2008.07.14
    Public Function getSizenYhood(ByVal intHontID As Short) As String

        Dim KakiPN As String = ""
        Dim intBuzaiId As Short = 0
        getSizenYhood = ""

        ' A separate command on gcnDatabase keeps this query from touching the shared gcmdMst and
        ' gdbRDMst.
        Dim cmdMstBuzai As New OleDbCommand
        cmdMstBuzai.Connection = gcnDatabase

        ' HontID is a number, so it is concatenated without quotes. Ordering by BuzaiID makes the
        ' first qualifying part the one with the lowest BuzaiID.
        cmdMstBuzai.CommandText = "select * from tblBuzaiD" & _
                                  " WHERE HontID=" & intHontID & _
                                  " ORDER BY HontID,BuzaiID"
        Dim gdbRDMstBuzai As OleDbDataReader = cmdMstBuzai.ExecuteReader

        If gdbRDMstBuzai.HasRows Then
            Do While gdbRDMstBuzai.Read
                ' Rows are scanned in BuzaiID order. The first one whose Kigou is exactly "E" or
                ' "F" supplies the trimmed Hinban and stops the loop; other symbols are skipped.
                Select Case gdbRDMstBuzai("Kigou").ToString
                    Case "E", "F"
                        KakiPN = Trim(gdbRDMstBuzai("Hinban").ToString)
                        intBuzaiId = CIntSafty(gdbRDMstBuzai("BuzaiID").ToString)
                        'オリジナルと同じでいくか、共通の処理にするか
                        Exit Do
                    Case Else
                        'nop
                End Select
            Loop
        End If
        gdbRDMstBuzai.Close()

        ' Returns "" when the HontID has no rows or none with symbol E or F.
        getSizenYhood = KakiPN

    End Function

    '機器フラグ から 有圧扇自然換気系を返す
    '本体（フードも可）
    '2008.07.14
    Public Function getSizenYhood_Hon(ByVal intHontID As Short) As Short

        Dim KakiPN As String = ""
        Dim intBuzaiId As Short = 0
        Dim ret As Short = 0

        getSizenYhood_Hon = 0

        Dim cmdMstBuzai As New OleDbCommand
        cmdMstBuzai.Connection = gcnDatabase

        cmdMstBuzai.CommandText = "select * from tblBuzaiD" & _
                                  " WHERE HontID=" & intHontID & _
                                  " ORDER BY HontID,BuzaiID"
        Dim gdbRDMstBuzai As OleDbDataReader = cmdMstBuzai.ExecuteReader

        If gdbRDMstBuzai.HasRows Then
            Do While gdbRDMstBuzai.Read
                Select Case gdbRDMstBuzai("Kigou").ToString
                    ' The string comparison is case-sensitive, so both "V" and "v" are listed,
                    ' while only uppercase "D" qualifies.
                    Case "D", "V", "v"
                        KakiPN = Trim(gdbRDMstBuzai("Hinban").ToString)
                        intBuzaiId = CIntSafty(gdbRDMstBuzai("BuzaiID").ToString)
                        'オリジナルと同じでいくか、共通の処理にするか
                        Exit Do
                    Case Else
                        'nop
                End Select
            Loop
        End If
        gdbRDMstBuzai.Close()

        ' The part number found is mapped to its flag by GetKikiFlg_N. The result is then 1 only
        ' when that flag is in the IsSizen_YHood bands, 120500-120599 or 125500-125599.
        If IsSizen_YHood(GetKikiFlg_N(KakiPN)) = 1 Then
            ret = 1
        Else
            ret = 0
        End If

        getSizenYhood_Hon = ret

    End Function


    'IsSizen_YHoodはＹフードを含まない
    '2009.04.14
    Public Function Is_YHood(ByVal intKikiFlg_N As Integer) As Short
        ' Starts at 0, since False is stored as 0. 140300-140399 and 144302-144303 give 1; 144300
        ' and 144301 are set to 0 explicitly.
        Is_YHood = False

        Select Case intKikiFlg_N
            Case 140300 To 140399
                Is_YHood = 1
            Case 144300, 144301    '磯モードノン形ルーフファン用フード
                Is_YHood = 0
            Case 144302, 144303
                Is_YHood = 1


        End Select
    End Function

    Public Function Is_KukeiBuzai(ByVal intKikiFlg_N As Integer) As Short
        ' Returns a code rather than yes/no: 10 or 11 for 151800 and 151900, 20 or 21 for 151300
        ' and 151500, 30 for 151400, 31 for both 151600 and 151700, and 40 or 41 for 151100 and
        ' 151200. Any other flag gives 0.
        Is_KukeiBuzai = False

        Select Case intKikiFlg_N
            Case 151800 To 151899
                Is_KukeiBuzai = 10
            Case 151900 To 151999
                Is_KukeiBuzai = 11

            Case 151300 To 151399
                Is_KukeiBuzai = 20
            Case 151400 To 151499
                Is_KukeiBuzai = 30
            Case 151500 To 151599
                Is_KukeiBuzai = 21
            Case 151600 To 151699
                Is_KukeiBuzai = 31
            Case 151700 To 151799
                Is_KukeiBuzai = 31

            Case 151100 To 151199
                Is_KukeiBuzai = 40
            Case 151200 To 151299
                Is_KukeiBuzai = 41

        End Select
    End Function

    '引用：basHontai.bas
    '機器フラグ から 天井埋込ダクトファンを返す
    '2003.03.05 R1.04b 
    'DRに186386追加１．４．１０
    '1.4.23
    Public Function IsDuctFan(ByVal intKikiFlg_N As Integer) As Short
        ' Matches 110101-110199, 110201-110499 and 110500-110599. The exact flags 110100 and
        ' 110200 give 0. getDuctFanRotation uses this as its gate.
        IsDuctFan = 0

        Select Case intKikiFlg_N
            Case 110101 To 110199
                IsDuctFan = 1
            Case 110500 To 110599
                IsDuctFan = 1
            Case 110201
                IsDuctFan = 1
            Case 110202 To 110299
                IsDuctFan = 1
            Case 110300 To 110399
                IsDuctFan = 1

            Case 110400 To 110499
                IsDuctFan = 1
        End Select
    End Function

    '   ダクトンファンの標準方向を返す
    '2002.06.04
    '品番から 回転方向を返す
    ' 1.4.23
    Public Function getDuctFanRotation(ByVal strHinban As String, _
                                       ByVal intBuzaiID As Short) As Short

        ' Default 0 is returned both for non-duct-fan parts and when tblHinbanD has no row for the
        ' BuzaiID.
        Dim ret As Short = 0

        getDuctFanRotation = 0

        '機器フラグがダクトファンでなければ即，抜ける
        If IsDuctFan(GetKikiFlg_N(strHinban)) = 0 Then Exit Function


        Dim cmdMstBuzai As New OleDbCommand
        cmdMstBuzai.Connection = gcnDatabase
        ' The part number only decides the flag check above. The row itself is chosen by BuzaiID
        ' alone, and only the first one in HontID, BuzaiID order is read.
        cmdMstBuzai.CommandText = "select * from tblHinbanD" & _
                                  " WHERE BuzaiID=" & intBuzaiID & _
                                  " ORDER BY HontID,BuzaiID"
        Dim gdbRDMstBuzai As OleDbDataReader = cmdMstBuzai.ExecuteReader

        If gdbRDMstBuzai.HasRows Then
            Do While gdbRDMstBuzai.Read
                ' The Rotation column is converted with CIntSafty and narrowed to Short.
                ret = CIntSafty(gdbRDMstBuzai("Rotation").ToString)
                Exit Do
            Loop
        End If
        gdbRDMstBuzai.Close()

        getDuctFanRotation = ret

    End Function

    '機器フラグ から SUNEQ屋上ユニットを返す
    '2004.02.04
    Public Function IsRoofUnit(ByVal intKikiFlg_N As Integer) As Short
        ' Matches every block of 190000-190499. IsRoofUnitSizen below returns 1 for two of these
        ' blocks.
        IsRoofUnit = 0

        Select Case intKikiFlg_N
            Case 190000 To 190099
                IsRoofUnit = 1
            Case 190100 To 190199
                IsRoofUnit = 1
            Case 190200 To 190299
                IsRoofUnit = 1
            Case 190300 To 190399
                IsRoofUnit = 1
            Case 190400 To 190499
                IsRoofUnit = 1
        End Select
    End Function

    '機器フラグ から SUNEQ屋上ユニットを返す
    '2008.07.14
    Public Function IsRoofUnitSizen(ByVal intKikiFlg_N As Integer) As Short
        ' Only the 190200 and 190300 blocks give 1. The explicit zeros for the other three blocks
        ' match the default.
        IsRoofUnitSizen = 0

        Select Case intKikiFlg_N
            Case 190000 To 190099
                IsRoofUnitSizen = 0
            Case 190100 To 190199
                IsRoofUnitSizen = 0
            Case 190200 To 190299
                IsRoofUnitSizen = 1
            Case 190300 To 190399
                IsRoofUnitSizen = 1
            Case 190400 To 190499
                IsRoofUnitSizen = 0
        End Select

    End Function

    '機器フラグ 給気系一段緩 10㎥
    '引用：basKiki.bas ,
    '2006.03.08
    '1.4.23
    Public Function IsGyoumuYuka(ByVal intKikiFlg_N As Integer) As Short

        ' Only flags 70500 and 70501 give 1. The 70300-70499 blocks are set to 0 explicitly, the
        ' same as the default.
        IsGyoumuYuka = 0

        Select Case intKikiFlg_N
            Case 70300 To 70399
                IsGyoumuYuka = 0

            Case 70400 To 70499
                IsGyoumuYuka = 0

            Case 70500 To 70501
                IsGyoumuYuka = 1

        End Select
    End Function

    '2009.08.08
    Public Function IsYukakanki(ByVal intKikiflg_N As Integer) As Short
        'パイプフアン　URのみ
        IsYukakanki = 0
        ' Matches the 40200 and 40400 blocks, which GetInOut maps to 2.
        Select Case intKikiflg_N
            Case 40200 To 40299
                IsYukakanki = 1
            Case 40400 To 40499
                IsYukakanki = 1
        End Select
    End Function

    '2009.10.23
    Public Function IsHoodNon(ByVal intKikiFlg_N As Integer) As Short

        ' Taken together, the Cases give 1 for every flag from 144300 to 144399 and 0 for anything
        ' else. Case Else supplies the 0, since the result is not preset.
        Select Case intKikiFlg_N
            'SUS
            Case 144300, 144301 'ラシモードノン形ルーフファン用フード
                IsHoodNon = 1
            Case 144302, 144303 'ラシモードノン形ルーフファン用フード下排気,高屈曲低圧損フード 2011.02.18
                IsHoodNon = 1
            Case 144304 To 144399
                IsHoodNon = 1
            Case Else
                IsHoodNon = 0
        End Select
    End Function

    Public Function IsZiaTen(ByVal intKikiFlg_N As Integer) As Short
        ' Only 181200-181399 give 1. Each 180000 block is set to 0 explicitly, the same as the
        ' default, so IsSonota flags below 181200 give 0 here.
        IsZiaTen = 0

        Select Case intKikiFlg_N
            Case 180000 To 180099
                IsZiaTen = 0

            Case 180100 To 180199
                IsZiaTen = 0

            Case 180200 To 180299
                IsZiaTen = 0

            Case 180300 To 180399
                IsZiaTen = 0

            Case 180400 To 180499
                IsZiaTen = 0

            Case 180500 To 180599
                IsZiaTen = 0

            Case 180600 To 180699
                IsZiaTen = 0

            Case 180800 To 180899
                IsZiaTen = 0

            Case 180900 To 180999
                IsZiaTen = 0

            Case 181200 To 181249
                IsZiaTen = 1

            Case 181250 To 181299
                IsZiaTen = 1

            Case 181300 To 181399
                IsZiaTen = 1

        End Select
    End Function

    'カサレ 2010.06.01
    Public Function IsZiaTenCasse(ByVal intKikiFlg_N As Integer) As Short
        ' Matches only the middle 181250-181299 range, which also gives 1 in IsZiaTen.
        IsZiaTenCasse = 0

        Select Case intKikiFlg_N
            Case 181250 To 181299
                IsZiaTenCasse = 1
        End Select
    End Function

    Public Function IsPAC(ByVal intKikiFlg_N As Integer) As Short
        ' gintKisyuNo is reset to 1 before the Select. A flag outside every band therefore leaves
        ' it at 1, and returns 0, rather than keeping the value from the previous call.
        IsPAC = 0
        gintKisyuNo = 1

        Select Case intKikiFlg_N
            Case 260000 To 269999 'PAC
                IsPAC = 1
                gintKisyuNo = 41
            Case 270000 To 279999 'PAC
                IsPAC = 1
                gintKisyuNo = 41
            Case 280000 To 289999 'PAC
                IsPAC = 1
                gintKisyuNo = 41

            ' This range starts at 290000, the same as in GetInOut and IsPAC_Set.
            Case 290000 To 299999
                IsPAC = 1
                gintKisyuNo = 51

            Case 300000 To 309999
                IsPAC = 1
                gintKisyuNo = 51

            Case 310000 To 319999
                IsPAC = 1
                gintKisyuNo = 51

            Case 320000 To 329999
                IsPAC = 1
                gintKisyuNo = 51

            Case 330000 To 339999
                IsPAC = 1
                gintKisyuNo = 51

            ' The 400000 and 410000 blocks return 0 but still set gintKisyuNo to 41 or 51.
            ' IsPAC_Buzai is the test that returns 1 for these blocks.
            Case 400000 To 409999
                IsPAC = 0
                gintKisyuNo = 41

            Case 410000 To 419999
                IsPAC = 0
                gintKisyuNo = 51
        End Select
    End Function

    '2013.12.12
    Public Function IsPAC_Set(ByVal intKikiFlg_N As Integer) As Short
        ' Same gintKisyuNo mapping as IsPAC, but only 280000-299999 return 1. For example, 285000
        ' and 295000 give 1, while 265000 and 305000 give 0.
        IsPAC_Set = 0
        gintKisyuNo = 1

        Select Case intKikiFlg_N
            Case 260000 To 269999 'PACサポートセット 3相
                IsPAC_Set = 0    'PACオンリー
                gintKisyuNo = 41
            Case 270000 To 279999 'PACサポートセット 単相 2013.03.05
                IsPAC_Set = 0    'PACオンリー
                gintKisyuNo = 41
            Case 280000 To 289999 'PACサポートセット 単相 2013.03.08
                IsPAC_Set = 1    'PACオンリー
                gintKisyuNo = 41

            Case 290000 To 299999
                IsPAC_Set = 1
                gintKisyuNo = 51

            Case 300000 To 309999
                IsPAC_Set = 0
                gintKisyuNo = 51

            Case 310000 To 319999
                IsPAC_Set = 0
                gintKisyuNo = 51

            Case 320000 To 329999
                IsPAC_Set = 0
                gintKisyuNo = 51

            Case 330000 To 339999
                IsPAC_Set = 0
                gintKisyuNo = 51


            Case 400000 To 409999
                IsPAC_Set = 0
                gintKisyuNo = 41

            Case 410000 To 419999
                IsPAC_Set = 0
                gintKisyuNo = 51
        End Select
    End Function


    '2014.08.08
    Public Function IsPAC_Buzai(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for the 400000 and 410000 blocks, the two bands that IsPAC and IsPAC_Set set
        ' to 0.
        IsPAC_Buzai = 0

        Select Case intKikiFlg_N
            Case 400000 To 409999
                IsPAC_Buzai = 1
            Case 410000 To 419999
                IsPAC_Buzai = 1
        End Select
    End Function


    'Cネット 機器フラグ による フード制御欄
    '2008.10.16
    Public Function IsHoodCtrl(ByVal intKikiFlg_N As Integer) As Short
        ' Starts at 1, so a flag with no tblHinDisplayList_ND row reports 1.
        Dim ret As Short = 0
        ret = 1

        '2015.05.14
        If L_W.PlanGroupNo = 1 Then
            ' The shared command is pointed at one of two hint databases depending on whether
            ' L_W.PlanGroupNo is 1. Any later user of gcmdMstHinAuto inherits this connection.
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        ' The mesc<>1 filter is added when gIni.intEcoMode is 0, or when gIni.intCustomer is 1 and
        ' the group number is 1. In every other case all rows for the flag qualify.
        If gIni.intEcoMode = 0 Then
            gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND" & _
                                         " WHERE GroupNo=" & L_W.PlanGroupNo & _
                                         " AND KikiFlg_N='" & intKikiFlg_N & "' AND mesc<>1 Order by Node,RecNo"
        ElseIf gIni.intCustomer = 1 And L_W.PlanGroupNo = 1 Then '小田原calc1以外  2007.05.16
            gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND" & _
                                         " WHERE GroupNo=" & L_W.PlanGroupNo & _
                                         " AND KikiFlg_N='" & intKikiFlg_N & "' AND mesc<>1 Order by Node,RecNo"
        Else
            gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND" & _
                                         " WHERE GroupNo=" & L_W.PlanGroupNo & _
                                         " AND KikiFlg_N='" & intKikiFlg_N & "' Order by Node,RecNo"
        End If

        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader

        Do While gdbRDMstHinAuto.Read
            ' Only the first row in Node, RecNo order is read. Its HoodCtrl text is converted
            ' implicitly to Short, which Option Strict Off allows.
            ret = gdbRDMstHinAuto("HoodCtrl").ToString
            Exit Do
        Loop

        gdbRDMstHinAuto.Close()
        IsHoodCtrl = ret
    End Function

    '壁付換気扇系，ドレン管接続機器を返す
    Public Function IsKabeFan(ByVal intKikiFlg_N As Integer) As Short
        ' Returns a kind number rather than 1: 2, 3, 4, 6, 9, 10, 12 or 0, taken from the flag's
        ' ten-thousands part and then narrowed by the checks below.
        IsKabeFan = 0

        Dim intKiki10k As Integer = 0
        Dim Kind As Integer = 0

        ' Int truncates the quotient. For example, 60150 / 10000 = 6.015 gives 6, and 125250 gives
        ' 12.
        intKiki10k = Int(intKikiFlg_N / 10000)
        Kind = intKiki10k

        ' Kinds 3, 4, 9, 10 and 12 are kept as computed. Kinds 2, 6 and 13 survive only when
        ' IsBath_Kabe, IsKityou_Kabe or IsGril_12 accepts the flag, and kind 13 becomes 12. Every
        ' other value becomes 0.
        Select Case Kind
            Case 3 'その他空調
            Case 4 'その他空調
            Case 12 '12 グリラー

            Case 13 '12 グリラー
                If IsGril_12(intKikiFlg_N) = 1 Then
                    Kind = 12
                Else
                    Kind = 0
                End If

            Case 9, 10

            Case 6 '強制2段
                If IsKityou_Kabe(intKikiFlg_N) = 1 Then
                    Kind = 6
                Else
                    Kind = 0
                End If
            Case 2 '浴室  ドレン管引き出し 2005.04.05
                If IsBath_Kabe(intKikiFlg_N) = 1 Then
                    Kind = 2
                Else
                    Kind = 0
                End If
            Case 18 '自然換気
                Kind = 0
            Case Else
                Kind = 0
        End Select

        ' This check runs last and can zero an accepted kind. For example, 120150 stays 12, but
        ' 120250 and 125250 end at 0 because IsSizen_Ten covers their blocks; the same holds for
        ' 130250.
        If IsSizen_Ten(intKikiFlg_N) = 1 Then
            Kind = 0
        End If

        IsKabeFan = Kind
    End Function


End Module
