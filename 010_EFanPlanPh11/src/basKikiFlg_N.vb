' Classifies integer equipment codes (intKikiFlg_N) by testing which numeric band they fall in, so
' callers can branch on equipment category without repeating the ranges. Nearly every function is
' a Select Case over fixed ranges that returns a Short, and an unmatched code falls back to 0
' because Nothing assigned to a Short is 0. A few functions read the database instead.
' GetInOutHood queries tbl_hood through the shared gcmdMst command, while getSizenYhood,
' getSizenYhood_Hon and getDuctFanRotation open their own commands on gcnDatabase and keep only
' the first qualifying row. IsPAC and IsPAC_Set also write the module-level gintKisyuNo, so its
' value reflects whichever of them ran last, and IsKabeFan combines several range tests into a
' single wall-mount result.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Module basKikiFlg_N

    ''' <summary>
    ''' Shared result written by IsPAC and IsPAC_Set. Each call first resets it to 1 and then sets
    ''' 41 or 51 for the 260000–419999 bands. It stays 0 until one of them runs. Whoever reads it
    ''' must call one of them for the relevant code first, because the next call to either function
    ''' overwrites it.
    ''' </summary>
    Public gintKisyuNo As Short = 0

    ''' <summary>
    ''' 給排気ファン
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetInOut(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 0–3 per band. A code outside every listed range gets the default 0, and this
        ' includes gap codes between ranges such as 30100 or 110200. Most bands are 100 codes wide
        ' and aligned to the hundred. Example: 20350 lands in 20300–20399 and returns 2.
        GetInOut = Nothing
        Select Case intKikiFlg_N
            Case 10100 To 10199 '給気ファン
                GetInOut = 1
            Case 10200 To 10299 '給気ファン
                GetInOut = 2
            Case 20100 To 20199 '排気ファン
                GetInOut = 2
            Case 20200 To 20299 '排気ファン
                GetInOut = 2
            Case 20300 To 20399 '排気ファン
                GetInOut = 2
            Case 20400 To 20499 '排気ファン
                GetInOut = 2
            ' These bands start at 30001, 30102 and 30201, and the next at 30301. Codes 30000,
            ' 30100, 30101, 30200 and 30300 therefore match nothing and return 0, the same gaps
            ' IsQhi_All has.
            Case 30001 To 30099 '給気チャンバー
                GetInOut = 3
            Case 30102 To 30199 '給気チャンバー
                GetInOut = 3
            Case 30201 To 30299 '給気チャンバー
                GetInOut = 3
            Case 30301 To 30399 '給気チャンバー
                GetInOut = 3
            Case 30400 To 30499 '給気チャンバー
                GetInOut = 3
            Case 40100 To 40199 '排気ファン 温度差換気ファン
                GetInOut = 1
            Case 40200 To 40299 '排気ファン 冷房(冷房用排熱)換気ファン
                GetInOut = 2
            Case 40300 To 40399 '空調 冷房(図面制作) 換気ファン
                GetInOut = 1
            Case 40400 To 40499 '排気ファン
                GetInOut = 2
            ' One wide band covers 50101 through 50602 and crosses several 50x00 hundreds. Codes
            ' just above it, such as 50650, are unmatched and also end up 0 by default.
            Case 50101 To 50602 'FFC
                GetInOut = 0
            Case 60100 To 60199 '給排気パッケージ空調機(壁掛形)
                GetInOut = 3
            Case 60200 To 60299 '給排気パッケージ空調機(天吊形)
                GetInOut = 3
            Case 60300 To 60399 ' 外調機　壁掛形　
                GetInOut = 3
            Case 60400 To 60499 '外調機　天吊り形
                GetInOut = 3
            Case 70100 To 70199, 70200 To 70299, 70300 To 70399, 70400 To 70499 '業務(図面制作)厨房(ｹｰｽ)
                GetInOut = 0
            Case 70400 To 70499 '業務(図面制作)厨房 排気フード
                GetInOut = 0
            Case 80100 To 80199 '連自　給気ファン
                GetInOut = 2
            Case 80200 To 80299 '連自　給気ファン
                GetInOut = 2
            Case 80300 To 80399 '連自　給気ファン
                GetInOut = 2
            Case 80400 To 80499 '連自　給気ファン
                GetInOut = 3
            Case 90000 To 90099 '換気扇　給気ファン
                GetInOut = 2
            Case 90100 To 90199 '換気扇　給気ファン
                GetInOut = 2
            Case 90200 To 90299 '換気扇　給気ファン
                GetInOut = 1
            Case 100100 To 100199 '有圧換気扇天井カセット形（長ダクト自動）
                GetInOut = 1
            Case 100200 To 100299 '有圧換気扇天井カセット形（定風量）
                GetInOut = 2
            Case 100300 To 100399 '有圧換気扇天井カセット形（長ダクト自動：産業用）
                GetInOut = 1
            Case 100400 To 100499 '有圧換気扇天井カセット形（定風量：産業用）
                GetInOut = 2
            Case 110100 To 110199 'ダクト用送風機
                GetInOut = 2
            Case 110500 To 110599 'ダクト用送風機
                GetInOut = 1
            ' 110201 is split from its hundred: it returns 1, while 110202–110299 return 2. 110200
            ' matches nothing and returns 0, whereas 110100 is inside 110100–110199 and returns 2.
            Case 110201 'ダクト用送風機
                GetInOut = 1
            Case 110202 To 110299 'ダクト用送風機
                GetInOut = 2
            Case 110300 To 110399 'ダクト用送風機
                GetInOut = 2
            Case 110400 To 110499 'ダクト用送風機
                GetInOut = 2
            Case 120100 To 120199 '全熱交換器　給気ファン
                GetInOut = 1
            Case 120200 To 120299 '全熱交換器　給気ファン
                GetInOut = 1
            Case 120300 To 120399 '全熱交換器　給気ファン
                GetInOut = 1
            Case 120400 To 120499 '全熱交換器　給気ファン
                GetInOut = 1
            Case 120500 To 120599 '全熱交換器　給気ファン
                GetInOut = 1
            Case 125100 To 125199 '全熱交換器　EAユニット
                GetInOut = 2
            Case 125200 To 125299 '全熱交換器　EAユニット
                GetInOut = 2
            Case 125300 To 125399 '全熱交換器　EAユニット
                GetInOut = 2
            Case 125400 To 125499 '全熱交換器　EAユニット
                GetInOut = 2
            Case 125500 To 125599 '全熱交換器　EAユニット
                GetInOut = 2
            Case 181200 To 181249 '天井点検口
                GetInOut = 1
            Case 181250 To 181299 '天井点検口
                GetInOut = 1
            Case 181300 To 181399 '天井点検口
                GetInOut = 1
            Case 190000 To 190099 'ルーフユニット
                GetInOut = 2
            Case 190100 To 190199 'ルーフユニット
                GetInOut = 1
            Case 190200 To 190299 'ルーフユニット
                GetInOut = 1
            Case 190300 To 190399 'ルーフユニット　パイロットダンパー
                GetInOut = 2
            Case 190400 To 190499 'ルーフユニット　パイロットダンパー
                GetInOut = 1
            ' 130100–130199 is the only band in the 130000 series that returns 3. The other 130000
            ' bands return 1 or 2.
            Case 130100 To 130199 'グリル１ 給気ファン （HP換気扇付21Vﾌｨﾙﾀｰ付）
                GetInOut = 3
            Case 130200 To 130299 'グリル１ 給気ファン （HP排気ファン付21V床設置）
                GetInOut = 1
            Case 130300 To 130399 'グリル１ 給気ファン （防火ダンパー付200角21V）
                GetInOut = 1
            Case 130400 To 130499 'グリル１ 給気ファン （Baグリル（200角））
                GetInOut = 2
            Case 130500 To 130599 'グリル１ 給気ファン （ステンダクト換気扇（50Φ））
                GetInOut = 1
            Case 130600 To 130699 'グリル１ 給気ファン （上目皿 換気部EGF160V（50Φ）)
                GetInOut = 2
            Case 130700 To 130799 'グリル１ 給気ファン （上目皿 換気部 VERHA-EGF80(都市)(50Φ)）
                GetInOut = 2
            Case 250000 To 250099 'AIR　GP付き ガス厨房用
                GetInOut = 1
            Case 250100 To 250199 'AIR　GP付き ガス厨房用
                GetInOut = 1
            ' From here the bands are 10000 codes wide, for example 260000–269999, matching the
            ' ranges used by IsPAC and IsPAC_Set. 400000–419999 return 0 here even though
            ' IsPAC_Buzai flags them.
            Case 260000 To 269999 'PAC 外調コントローラーユニット (ゾーニング形)
                GetInOut = 1
            Case 270000 To 279999 'PAC 外調コントローラーユニット (ゾーニング形)
                GetInOut = 1
            Case 280000 To 289999 'PAC パッケージユニット (ゾーニング形)
                GetInOut = 1
            Case 290000 To 299999 'PAC パッケージユニット (ゾーニング形)
                GetInOut = 1
            Case 300000 To 309999 'PAC 室内機ユニット (ゾーニング形)
                GetInOut = 1
            Case 310000 To 319999 'PAC 室内機ユニット (ゾーニング形)
                GetInOut = 1
            Case 320000 To 329999 'PAC 室外機ユニット (ゾーニング形)
                GetInOut = 1
            Case 330000 To 339999 'PAC 室外機ユニット (ゾーニング形)
                GetInOut = 1
            Case 400000 To 409999 'PAC ФWPU
                GetInOut = 0
            Case 410000 To 419999 'PAC ФWPU
                GetInOut = 0
        End Select

    End Function

    ''' <summary>
    ''' 有圧換気扇
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsYuatu(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 90000–90299 and 100100–100499, otherwise 0. This is exactly the union of
        ' the bands accepted by IsIppan and IsYuuatuFan.
        IsYuatu = Nothing
        Select Case intKikiFlg_N
            Case 90000 To 90099
                IsYuatu = 1
            Case 90100 To 90199
                IsYuatu = 1
            Case 90200 To 90299
                IsYuatu = 1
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

    ''' <summary>
    ''' テンバックレット
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsTen_In(ByVal intKikiFlg_N As Integer) As Short
        ' Only 10100–10199 gives 1. This is a subset of IsTen, which also accepts 10200–10299.
        IsTen_In = Nothing
        Select Case intKikiFlg_N
            '給排気吹出口セット（吸込口付）
            Case 10100 To 10199
                IsTen_In = 1
        End Select
    End Function

    ''' <summary>
    ''' テンバックレット
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsTen(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 10100–10299, listed as two adjacent bands, and 0 otherwise. In GetInOut
        ' the first of these bands returns 1 and the second returns 2.
        IsTen = Nothing
        Select Case intKikiFlg_N
            '給排気吹出口セット（吸込口付）
            Case 10100 To 10199
                IsTen = 1
            '給排気吹出口セット（吸込口なし）
            Case 10200 To 10299
                IsTen = 1
        End Select
    End Function

    ''' <summary>
    ''' バスバックレット
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsBath_All(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for the four bands 20100–20499, the same 20000-series codes GetInOut maps.
        ' 20000–20099 is not included and returns 0.
        IsBath_All = Nothing
        Select Case intKikiFlg_N
            '排気ファン（遅れダンパー付天井）
            Case 20100 To 20199
                IsBath_All = 1
            '排気ファン（遅れダンパー付壁）
            Case 20200 To 20299
                IsBath_All = 1
            '排気ファン（防火ダンパー付天井）
            Case 20300 To 20399
                IsBath_All = 1
            '排気ファン（防火ダンパー付壁）
            Case 20400 To 20499
                IsBath_All = 1
        End Select
    End Function

    ''' <summary>
    ''' バスバックレット　パイプ側
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsBath_Kabe(ByVal intKikiFlg_N As Integer) As Short
        ' Only 20300–20399 returns 1. IsKabeFan relies on this to keep prefix 2, so 20350 gives 2
        ' there and 20450 gives 0.
        IsBath_Kabe = Nothing
        Select Case intKikiFlg_N
            '排気ファン（防火ダンパー付壁）
            Case 20300 To 20399
                IsBath_Kabe = 1
        End Select
    End Function

    ''' <summary>
    ''' チャンバー吹出口（HP用）
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsQhi_Ten(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 only for 30001–30099, the first of the five bands IsQhi_All accepts.
        IsQhi_Ten = Nothing
        Select Case intKikiFlg_N
            '給気チャンバー（天井吹出口付）
            Case 30001 To 30099
                IsQhi_Ten = 1
        End Select

    End Function

    ''' <summary>
    ''' 給気チャンバー
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsQhi_All(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for the same five bands for which GetInOut returns 3. The gap codes 30000,
        ' 30100, 30101, 30200 and 30300 give 0 in both functions.
        IsQhi_All = Nothing
        Select Case intKikiFlg_N
            '給気チャンバー（天井吹出口付）
            Case 30001 To 30099
                IsQhi_All = 1
            '給気チャンバー（口径100標準・丸ダク付）
            Case 30102 To 30199
                IsQhi_All = 1
            '給気チャンバー（防火ダンパー付口径100標準・丸ダク付）
            Case 30201 To 30299
                IsQhi_All = 1
            '給気チャンバー（防火ダンパー付）
            Case 30301 To 30399
                IsQhi_All = 1
            '給気チャンバー（角ダクト用）
            Case 30400 To 30499
                IsQhi_All = 1
        End Select
    End Function

    ''' <summary>
    ''' ダクトのグラフィックオプジェクト
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsQhi_Duct(ByVal intKikiFlg_N As Integer) As Short
        ' Only the last of the five 30000 bands, 30400–30499, returns 1.
        IsQhi_Duct = Nothing
        Select Case intKikiFlg_N
            '給気チャンバー（角ダクト用）
            Case 30400 To 30499
                IsQhi_Duct = 1
        End Select

    End Function

    ''' <summary>
    ''' パイプブロア　本体　排気ファン 温度差換気ファン
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsPaipe_All(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 40100–40499. The _In, _8, _8_In, _9, _9_In and _9_Out variants below each
        ' select a subset of these four bands.
        IsPaipe_All = Nothing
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

    ''' <summary>
    ''' 排気ファン 温度差換気ファン　50.51.52.53
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsPaipe_All_In(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 40100–40199 and 40300–40399, the two 40000 bands for which GetInOut also
        ' returns 1. The 40200 and 40400 bands give 0.
        IsPaipe_All_In = Nothing
        Select Case intKikiFlg_N
            Case 40100 To 40199
                IsPaipe_All_In = 1
            Case 40300 To 40399
                IsPaipe_All_In = 1
        End Select
    End Function


    ''' <summary>
    ''' パネル Φ80＋ダンパー
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsPaipe_8(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 40100–40299. IsPaipe_9 covers 40300–40499, so each code in 40100–40499
        ' answers 1 to exactly one of the two functions.
        IsPaipe_8 = Nothing
        Select Case intKikiFlg_N
            '排気ファン 冷房(冷房用排熱)換気ファン
            Case 40100 To 40199
                IsPaipe_8 = 1
            Case 40200 To 40299
                IsPaipe_8 = 1
        End Select

    End Function

    ''' <summary>
    ''' エアゾールパネル 図面参照
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsPaipe_8_In(ByVal intKikiFlg_N As Integer) As Short
        ' Narrows IsPaipe_8 to its first band, 40100–40199. Example: 40150 gives 1 and 40250 gives
        ' 0.
        IsPaipe_8_In = Nothing
        Select Case intKikiFlg_N
            Case 40100 To 40199
                IsPaipe_8_In = 1
        End Select
    End Function

    ''' <summary>
    ''' 排気ファン 冷房(冷房用排熱)換気ファン エアゾールファン　パネルあり
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsPaipe_9(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 40300–40499, the complement of IsPaipe_8 within 40100–40499.
        IsPaipe_9 = Nothing
        Select Case intKikiFlg_N
            '空調 冷房(図面制作) 換気ファン
            Case 40300 To 40399
                IsPaipe_9 = 1
            '排気ファン 冷房(冷房用排熱)換気ファン
            Case 40400 To 40499
                IsPaipe_9 = 1
        End Select

    End Function

    ''' <summary>
    ''' エアゾールファン　パネル図面あり
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsPaipe_9_In(ByVal intKikiFlg_N As Integer) As Short
        ' Subset of IsPaipe_9 covering only 40300–40399.
        IsPaipe_9_In = Nothing
        Select Case intKikiFlg_N
            Case 40300 To 40399
                IsPaipe_9_In = 1
        End Select
    End Function

    ''' <summary>
    ''' エアゾールファン　フードあり
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsPaipe_9_Out(ByVal intKikiFlg_N As Integer) As Short
        ' The other subset of IsPaipe_9, covering only 40400–40499. For any code accepted by
        ' IsPaipe_9, exactly one of IsPaipe_9_In and IsPaipe_9_Out returns 1.
        IsPaipe_9_Out = Nothing
        Select Case intKikiFlg_N
            '排気ファン 冷房(冷房用排熱)換気ファン
            Case 40400 To 40499
                IsPaipe_9_Out = 1
        End Select
    End Function

    ''' <summary>
    ''' キャビネットHSH　給気　排気
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsKityou_51(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 50101–50199. Code 50100 itself is excluded and returns 0.
        IsKityou_51 = Nothing
        Select Case intKikiFlg_N
            'FFC給気
            Case 50101 To 50199
                IsKityou_51 = 1
        End Select
    End Function

    Function IsKityou_51New(ByVal intKikiFlg_N As Integer) As Short
        ' Starts at 50105, so 50101–50104 pass IsKityou_51 but return 0 here. It also adds
        ' 50600–50699, which IsKityou_51 does not accept. Examples: 50103 gives 0, 50150 gives 1,
        ' 50620 gives 1.
        IsKityou_51New = Nothing
        Select Case intKikiFlg_N
            'FFC給気
            Case 50105 To 50199
                IsKityou_51New = 1
            Case 50600 To 50699
                IsKityou_51New = 1
        End Select
    End Function

    Function IsKityou_51NewT(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 only for 50600–50699, the part of IsKityou_51New that lies outside
        ' IsKityou_51.
        IsKityou_51NewT = Nothing
        Select Case intKikiFlg_N
            'FFC給気
            Case 50600 To 50699
                IsKityou_51NewT = 1
        End Select
    End Function

    ''' <summary>
    ''' キャビネットHSK　排気
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsKityou_52(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 50201–50299. 50200 is outside the range and returns 0.
        IsKityou_52 = Nothing
        Select Case intKikiFlg_N
            'FFC排気
            Case 50201 To 50299
                IsKityou_52 = 1
        End Select
    End Function

    ''' <summary>
    ''' キャビネットHSK　排気
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsKityou_53(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 50300–50399, a band that also lies inside the single range GetInOut maps
        ' to 0.
        IsKityou_53 = Nothing
        Select Case intKikiFlg_N
            'IAQ
            Case 50300 To 50399
                IsKityou_53 = 1
        End Select
    End Function
    ''' <summary>
    ''' IAQ
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsIAQ(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 50500–50599, which also sits inside GetInOut's 50101–50602 band.
        IsIAQ = Nothing
        Select Case intKikiFlg_N
            'IAQ
            Case 50500 To 50599
                IsIAQ = 1
        End Select
    End Function
    ''' <summary>
    ''' IAQフィルター
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsIAQ_Filter(ByVal intKikiFlg_N As Integer) As Short
        ' Tests the 150000-series band 150300–150399, not the 50000 series checked by IsIAQ.
        IsIAQ_Filter = Nothing
        Select Case intKikiFlg_N
            'IAQ
            Case 150300 To 150399
                IsIAQ_Filter = 1
        End Select
    End Function
    ''' <summary>
    ''' キティロー 壁付  加湿以外
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsKityou_Kabe(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 60100–60199 and 60300–60399. IsKabeFan uses it to decide whether prefix 6
        ' is kept. Example: 60150 gives 1 and 60250 gives 0.
        IsKityou_Kabe = Nothing
        Select Case intKikiFlg_N
            'パッケージ  壁付
            Case 60100 To 60199
                IsKityou_Kabe = 1
            'AHU 壁付
            Case 60300 To 60399
                IsKityou_Kabe = 1
        End Select
    End Function

    ''' <summary>
    ''' キティロー New 壁付 加湿以外
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsKityou_Kabe_New(ByVal intKikiFlg_N As Integer) As Short
        ' Narrows IsKityou_Kabe to 60300–60399 only. Example: 60150 passes IsKityou_Kabe but
        ' returns 0 here.
        IsKityou_Kabe_New = Nothing
        Select Case intKikiFlg_N
            'AHU 壁付
            Case 60300 To 60399
                IsKityou_Kabe_New = 1
        End Select
    End Function
    ''' <summary>
    ''' キティロー 天吊り 加湿以外
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsKityou_Ten(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 60200–60299 and 60400–60499. Together with IsKityou_Kabe it covers
        ' 60100–60499 with no code accepted by both.
        IsKityou_Ten = Nothing
        Select Case intKikiFlg_N
            'パッケージ  天吊り
            Case 60200 To 60299
                IsKityou_Ten = 1
            'AHU 天吊り
            Case 60400 To 60499
                IsKityou_Ten = 1
        End Select
    End Function

    ''' <summary>
    ''' キティロー New 天吊り 加湿以外
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsKityou_Ten_New(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 only for 60400–60499, the second band of IsKityou_Ten.
        IsKityou_Ten_New = Nothing
        Select Case intKikiFlg_N
            'AHU 天吊り
            Case 60400 To 60499
                IsKityou_Ten_New = 1
        End Select
    End Function
    ''' <summary>
    ''' 壁掛ユニット １４シリーズ　ＺＴＢ
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks>Ｔ工事　Ｔ区分</remarks>
    Function IsKityou_14ZTB(ByVal intKikiFlg_N As Integer) As Short
        ' Tests the single code 60101 rather than a band. Its neighbours 60100 and 60102 return 0.
        IsKityou_14ZTB = Nothing
        Select Case intKikiFlg_N
            'パッケージ  ZTB
            Case 60101
                IsKityou_14ZTB = 1
        End Select
    End Function

    ''' <summary>
    ''' 業務厨房（ケース）
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsGyoumu_Case(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 70200–70299 and 70400–70499. The 70100 and 70300 bands give 0.
        IsGyoumu_Case = Nothing
        Select Case intKikiFlg_N
            Case 70200 To 70299
                IsGyoumu_Case = 1
            Case 70400 To 70499
                IsGyoumu_Case = 1
        End Select
    End Function
    ''' <summary>
    ''' 輻射冷房
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsRenji(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 80100–80499, written as four separate 100-code bands.
        IsRenji = Nothing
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
    ''' <summary>
    ''' 換気扇
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsIppan(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 90000–90299. These are the lower three bands of IsYuatu.
        IsIppan = Nothing
        Select Case intKikiFlg_N
            Case 90000 To 90099
                IsIppan = 1
            Case 90100 To 90199
                IsIppan = 1
            Case 90200 To 90299
                IsIppan = 1
        End Select
    End Function


    ''' <summary>
    ''' 有圧換気扇　本体　長ダクト自動(ステンレスファン)（天井カセット形）（消音チャンバー付）
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsYuuatuFan(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 100100–100499, the upper four bands of IsYuatu.
        IsYuuatuFan = Nothing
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

    ''' <summary>
    ''' 有圧換気扇　本体　長ダクト自動(ステンレスファン)（天井カセット形）（消音チャンバー付）
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsYuuatuSangyou(ByVal intKikiFlg_N As Integer) As Short
        ' Returns a graded value instead of a yes/no flag. It gives 1 for 100300–100499; 2 for
        ' 90000–90299 and 100100–100299; 3 for 190000–190199; and 0 for 190200–190499 and every
        ' unmatched code.
        IsYuuatuSangyou = Nothing
        Select Case intKikiFlg_N
            Case 100300 To 100399
                IsYuuatuSangyou = 1
            Case 100400 To 100499
                IsYuuatuSangyou = 1
            Case 90000 To 90099
                IsYuuatuSangyou = 2
            Case 90100 To 90199
                IsYuuatuSangyou = 2
                ' The outer Case has already set 2, and this inner Select overrides it for four
                ' listed codes. Examples: 90101 gives 0, 90103 gives 2 because it is not listed,
                ' and 90150 gives 2.
                Select Case intKikiFlg_N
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
            Case 190200 To 190299
                IsYuuatuSangyou = 0
            Case 190300 To 190399
                IsYuuatuSangyou = 0
            Case 190400 To 190499
                IsYuuatuSangyou = 0

        End Select
    End Function

    ''' <summary>
    ''' 中間フード　ファン　ダクト用(図面参照)  
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsTyuukan(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 110101–110199 and 110500–110599. 110100 is excluded here, unlike in
        ' GetInOut, where 110100 returns 2.
        IsTyuukan = Nothing
        Select Case intKikiFlg_N
            'HSR
            Case 110101 To 110199
                IsTyuukan = 1
                'BJ
                'ｶﾞｽ
            Case 110500 To 110599
                IsTyuukan = 1
        End Select
    End Function

    Function IsTyuukan_BJ(ByVal intKikiFlg_N As Integer) As Short
        ' Tests only code 110104, which also lies inside IsTyuukan's first band.
        IsTyuukan_BJ = Nothing
        Select Case intKikiFlg_N
            Case 110104
                IsTyuukan_BJ = 1
        End Select
    End Function

    ''' <summary>
    ''' 全熱交換器 給気ファン
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsSizen_All(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 120100–120599 and 125100–125599, and also for 130200–130299, which
        ' IsGril_12 flags as well. No two bands in this list overlap, so their order does not
        ' change the result.
        IsSizen_All = Nothing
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
    ''' <summary>
    ''' 全熱交換器　天井
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsSizen_Ten(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 120200–120299, 125200–125299 and 130200–130299. IsKabeFan applies this
        ' test last and forces its result to 0 for these codes.
        IsSizen_Ten = Nothing
        Select Case intKikiFlg_N
            Case 120200 To 120299
                IsSizen_Ten = 1
            Case 130200 To 130299
                IsSizen_Ten = 1
            Case 125200 To 125299
                IsSizen_Ten = 1
        End Select
    End Function

    ''' <summary>
    ''' 全熱交換器　壁掛け
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsSizen_Kamati(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 120400–120499 and 125400–125499, the fourth band of each of the two
        ' 120000/125000 groups.
        IsSizen_Kamati = Nothing
        Select Case intKikiFlg_N
            Case 120400 To 120499
                IsSizen_Kamati = 1
            Case 125400 To 125499
                IsSizen_Kamati = 1
        End Select
    End Function
    ''' <summary>
    ''' 全熱交換器　給気フード
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsSizen_YHood(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 120500–120599 and 125500–125599. getSizenYhood_Hon applies it to the code
        ' looked up from a part number.
        IsSizen_YHood = Nothing
        Select Case intKikiFlg_N
            Case 120500 To 120599
                IsSizen_YHood = 1
            Case 125500 To 125599
                IsSizen_YHood = 1
        End Select
    End Function

    ''' <summary>
    ''' 全熱交換器　EAユニット
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsSizen_EA(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 125100–125599 and also for 190300–190399. That last band is the only one
        ' outside the 125000 series.
        IsSizen_EA = Nothing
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
            Case 190300 To 190399 'RU　EAユニットP
                IsSizen_EA = 1
        End Select
    End Function
    ''' <summary>
    ''' グリル１　給気ファン
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsGril_12(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 only for 130200–130299, a band that IsSizen_All and IsSizen_Ten accept too. In
        ' IsKabeFan, a prefix-13 code that passes this test becomes 12.
        IsGril_12 = Nothing
        '全熱と共通
        Select Case intKikiFlg_N
            Case 130200 To 130299
                IsGril_12 = 1
        End Select
    End Function

    ''' <summary>
    ''' フード付  プレート付　床 
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsQhi_Hood(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 140100–140199, and 0 for any other code.
        IsQhi_Hood = Nothing
        Select Case intKikiFlg_N
            '１４シリーズ用ＳＳルーフ
            Case 140100 To 140199
                IsQhi_Hood = 1
        End Select

    End Function

    ''' <summary>
    ''' その他　ダンパー,消音チャンバー，D,V
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsSonota(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 180000–180699, 180800–180999 and 181200–181399. Codes in 180700–180799 and
        ' 181000–181199 fall outside these bands and give 0.
        IsSonota = Nothing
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
    ''' <summary>
    ''' 空調機系室内機のＨＥＹＡ削減の計算にのみ使用
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsHeyaKan(ByVal intKikiFlg_N As Integer) As Short
        ' Only 180100–180199 returns 1. Every other code, including the rest of the 180000 series,
        ' returns 0.
        IsHeyaKan = Nothing
        Select Case intKikiFlg_N
            '空調サイレンサー
            Case 180100 To 180199
                IsHeyaKan = 1
            '消音チャンバー
        End Select
    End Function

    ''' <summary>
    ''' ＳＷ 
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsSW(ByVal intKikiFlg_N As Integer) As Short
        ' Three-way result: 210200–210299 returns 2; 210000–210099 and 210300–219999 return 1;
        ' 210100–210199 returns 0. Examples: 215000 gives 1, 210250 gives 2, 210150 gives 0.
        IsSW = Nothing
        Select Case intKikiFlg_N
            Case 210000 To 210099
                IsSW = 1
            Case 210200 To 210299 'PACTU
                IsSW = 2
            Case 210300 To 219999
                IsSW = 1
        End Select
    End Function

    ''' <summary>
    ''' 業務用フード厨房向（11F)
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsGyoumu10(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 70300–70499, written as two 100-code bands.
        IsGyoumu10 = Nothing
        Select Case intKikiFlg_N
            Case 70300 To 70399
                IsGyoumu10 = 1
            Case 70400 To 70499
                IsGyoumu10 = 1
        End Select
    End Function
    ''' <summary>
    ''' 業務用フード厨房向(6.11F)
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsGyoumu12(ByVal intKikiFlg_N As Integer) As Short
        ' Tests two single codes, 70301 and 70401. Case Is = 70401 is an equality test, the same
        ' as Case 70401. Both codes also lie inside IsGyoumu10's range.
        IsGyoumu12 = Nothing
        Select Case intKikiFlg_N
            Case 70301
                IsGyoumu12 = 1
            Case Is = 70401
                IsGyoumu12 = 1
        End Select
    End Function


    ''' <summary>
    ''' エアー　ガスあり
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsAir(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 only for 250000–250099. IsAirRAC handles the next band, 250100–250199.
        IsAir = Nothing
        Select Case intKikiFlg_N
            Case 250000 To 250099
                IsAir = 1
        End Select
    End Function

    ''' <summary>
    ''' エアー　ガスあり
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsAirRAC(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 only for 250100–250199. The two bands of IsAir and IsAirRAC are the ones
        ' GetInOut maps to 1.
        IsAirRAC = Nothing
        Select Case intKikiFlg_N
            Case 250100 To 250199
                IsAirRAC = 1
        End Select
    End Function

    ''' <summary>
    ''' VAV
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsVAV(ByVal intKikiFlg_N As Integer) As Short
        ' Tests the single code 150603. Any other code, including its 150600 neighbours, returns
        ' 0.
        IsVAV = Nothing
        Select Case intKikiFlg_N
            Case 150603
                IsVAV = 1
        End Select
    End Function

    Function IsTY(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 150900–150999.
        IsTY = Nothing
        Select Case intKikiFlg_N
            Case 150900 To 150999
                IsTY = 1
        End Select
    End Function
    ''' <summary>
    ''' フード　ゼンタＥＡ　ゼンタＯＡ
    ''' </summary>
    ''' <param name="strHinban"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetInOutHood(ByVal strHinban As String) As Short
        ' -1 is a marker for "no row read". Both values keep it only when the query returns no
        ' rows, and that case returns 0.
        Dim zetaEA As Single = -1
        Dim zetaOA As Single = -1
        GetInOutHood = 0
        ' OleDb binds the ? placeholder by position, not by name, so the name given to
        ' AddWithValue does not match it to the column. The single parameter added below fills the
        ' single placeholder.
        gcmdMst.CommandText = "select * from tbl_hood " & _
                              "WHERE Hinban_H=? " & _
                              "Order by duct,Hinban_H"
        ' Parameters are cleared before use and again afterwards because gcmdMst is shared. A
        ' parameter left over from another query would otherwise bind to this placeholder first.
        gcmdMst.Parameters.Clear()
        ' If() turns a Nothing part number into an empty string. The bound value is therefore
        ' always a String.
        gcmdMst.Parameters.AddWithValue("Hinban_H", If(strHinban, ""))
        gdbRDMst = gcmdMst.ExecuteReader
        ' Only the first row, in duct then Hinban_H order, is used; Exit While stops after reading
        ' it.
        While gdbRDMst.Read
            zetaEA = basCommon.CSngSafty(gdbRDMst.Item("zetaEA").ToString)
            zetaOA = basCommon.CSngSafty(gdbRDMst.Item("zetaOA").ToString)
            Exit While
        End While
        ' The shared reader is closed here before the decision below runs, so gcmdMst can be
        ' executed again by later calls.
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        '入り、出り、両方
        If zetaEA = -1 And zetaOA = -1 Then
            ' A column value of 999 decides the result. EA at 999 with OA not at 999 gives 1. OA
            ' at 999 with EA not at 999 gives 2. Neither at 999 gives 3. Examples: zetaEA 999 and
            ' zetaOA 0.5 give 1; zetaEA 1.2 and zetaOA 0.8 give 3.
            GetInOutHood = 0
        ElseIf zetaEA = 999 And (zetaOA <> 999) Then
            '入り
            GetInOutHood = 1
        ElseIf (zetaEA <> 999) And zetaOA = 999 Then
            '出り
            GetInOutHood = 2
        ElseIf zetaEA <> 999 And zetaOA <> 999 Then
            '両方
            GetInOutHood = 3
        Else
            ' Reached when both columns are 999, so that case returns 0, the same as having no
            ' row.
            GetInOutHood = 0
        End If
    End Function


    ''' <summary>
    ''' 全熱交換器　給気フード　BuzaiID
    ''' </summary>
    ''' <param name="intHontID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function getSizenYhood(ByVal intHontID As Short) As String
        ' Returns the trimmed Hinban of the first tblBuzaiD row for this HontID, in BuzaiID order,
        ' whose Kigou is E or F. If no row qualifies, the result stays an empty string.
        getSizenYhood = ""
        Dim intBuzaiID As Short = 0
        Dim strHinban As String = ""
        Dim cmd As New System.Data.OleDb.OleDbCommand
        ' A new command is created on gcnDatabase for each call, so this query does not touch the
        ' parameters or reader of the shared gcmdMst.
        cmd.Connection = gcnDatabase
        cmd.CommandText = "select * from tblBuzaiD " & _
                          "WHERE HontID=" & intHontID & " " & _
                          "ORDER BY HontID,BuzaiID"
        Dim dbRead As OleDb.OleDbDataReader = cmd.ExecuteReader
        Dim strKigou As String
        Dim str As String
        If dbRead.HasRows = True Then
            While dbRead.Read
                strKigou = dbRead.Item("Kigou").ToString
                ' The = comparison on strings is case-sensitive under the default binary Option
                ' Compare, so only uppercase E and F qualify. getSizenYhood_Hon, by contrast,
                ' lists V and v separately.
                If strKigou = "E" Or strKigou = "F" Then
                    strHinban = Trim(dbRead.Item("Hinban").ToString)
                    str = dbRead.Item("BuzaiID").ToString
                    intBuzaiID = CIntSafty(str)
                    Exit While
                End If
            End While
        End If
        ' Closed once the loop ends, either by Exit While on the first match or by running out of
        ' rows.
        dbRead.Close()
        getSizenYhood = strHinban
    End Function

    ''' <summary>
    '''  '全熱交換器　EA OA BuzaiID
    ''' </summary>
    ''' <param name="intHontID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function getSizenYhood_Hon(ByVal intHontID As Short) As Short
        ' Finds the first row for HontID whose Kigou is D, V or v, and takes its Hinban. It maps
        ' that part number through GetKikiFlg_N and returns 1 if IsSizen_YHood accepts the
        ' resulting code, otherwise 0.
        Dim intBuzaiID As Short = 0
        Dim strHinban As String = ""
        getSizenYhood_Hon = 0
        Dim intEA_OA As Short = 0
        Dim cmd As New System.Data.OleDb.OleDbCommand
        cmd.Connection = gcnDatabase
        cmd.CommandText = "select * from tblBuzaiD " & _
                          "WHERE HontID=" & intHontID & " " & _
                          "ORDER BY HontID,BuzaiID"
        Dim dbRead As OleDb.OleDbDataReader = cmd.ExecuteReader
        Dim strKigou As String
        Dim str As String
        If dbRead.HasRows = True Then
            While dbRead.Read
                strKigou = dbRead.Item("Kigou").ToString
                ' Lowercase v is accepted here alongside V, but lowercase d is not accepted
                ' alongside D.
                If strKigou = "D" Or strKigou = "V" Or strKigou = "v" Then
                    strHinban = Trim(dbRead.Item("Hinban").ToString)
                    str = dbRead.Item("BuzaiID").ToString
                    intBuzaiID = CIntSafty(str)
                    Exit While
                End If
            End While
        End If
        dbRead.Close()
        ' Example: a qualifying row whose part number maps to 125520 gives 1, and one that maps to
        ' 125420 gives 0.
        If IsSizen_YHood(GetKikiFlg_N(strHinban)) = 1 Then
            intEA_OA = 1
        Else
            intEA_OA = 0
        End If
        getSizenYhood_Hon = intEA_OA
    End Function

    ''' <summary>
    ''' パネルヒーター
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Is_YHood(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 140300–140399 and for codes 144302 and 144303. 144300 and 144301 are set
        ' to 0 explicitly, the same value every unmatched code gets.
        Is_YHood = Nothing
        Select Case intKikiFlg_N
            Case 140300 To 140399
                Is_YHood = 1
            Case 144300, 144301
                Is_YHood = 0
            Case 144302, 144303
                Is_YHood = 1
        End Select
    End Function

    ''' <summary>
    ''' 空気清浄機用クッキングメタルフィルター
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Is_KukeiBuzai(ByVal intKikiFlg_N As Integer) As Short
        ' Returns a numeric class rather than a flag: 10, 11, 20, 21, 30, 31, 40 or 41 for
        ' 100-code bands between 151100 and 151999. 151600–151699 and 151700–151799 both give 31,
        ' and unmatched codes give 0. Example: 151450 gives 30.
        Is_KukeiBuzai = Nothing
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
    ''' <summary>
    ''' 天吊機 壁掛け機 全熱交換機のDuctレート計算対応
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsDuctFan(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 110101–110199 and for 110201–110599, which is written as five cases.
        ' 110100 and 110200 fall outside and return 0. getDuctFanRotation uses this test as its
        ' gate.
        IsDuctFan = Nothing
        Select Case intKikiFlg_N
            '給排気吹出口セット（吸込口付）
            Case 110101 To 110199
                IsDuctFan = 1
                'BJ
                'ｶﾞｽ
            Case 110500 To 110599
                IsDuctFan = 1
            Case 110201 'HSRV付き
                IsDuctFan = 1
            Case 110202 To 110299
                IsDuctFan = 1
            Case 110300 To 110399
                IsDuctFan = 1
            Case 110400 To 110499
                IsDuctFan = 1
        End Select
    End Function

    ''' <summary>
    ''' Returns the Rotation of the first tblHinbanD row with the given BuzaiID, but only for part
    ''' numbers whose code passes IsDuctFan. Any other part, or a BuzaiID with no rows, gives 0.
    ''' </summary>
    Function getDuctFanRotation(ByVal strHinban As String, ByVal intBuzaiID As Short) As Short
        Dim intRotate As Short = 0
        getDuctFanRotation = 0

        ' The part type is checked before any database work, so for a non-duct part no command or
        ' reader is created.
        If IsDuctFan(GetKikiFlg_N(strHinban)) = 0 Then
            '対象外
            Exit Function
        End If
        'Rotation
        Dim cmd As New System.Data.OleDb.OleDbCommand
        cmd.Connection = gcnDatabase
        cmd.CommandText = "select * from tblHinbanD " & _
                          "WHERE BuzaiID=" & intBuzaiID & " " & _
                          "ORDER BY HontID,BuzaiID"

        Dim dbRead As OleDb.OleDbDataReader = cmd.ExecuteReader
        Dim str As String
        If dbRead.HasRows = True Then
            While dbRead.Read
                ' Only the first row is read. Given ORDER BY HontID,BuzaiID, that is the row with
                ' the lowest HontID among rows sharing this BuzaiID.
                str = dbRead.Item("Rotation").ToString
                intRotate = CIntSafty(str)
                Exit While
            End While
        End If
        dbRead.Close()
        getDuctFanRotation = intRotate
    End Function

    ''' <summary>
    ''' Returns 1 for every band from 190000 to 190499, written as five 100-code cases.
    ''' </summary>
    Function IsRoofUnit(ByVal intKikiFlg_N As Integer) As Short
        IsRoofUnit = Nothing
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

    ''' <summary>
    ''' Returns 1 only for 190200–190399. The other three 190000 bands return an explicit 0, the
    ''' same value as codes outside the series.
    ''' </summary>
    Function IsRoofUnitSizen(ByVal intKikiFlg_N As Integer) As Short
        IsRoofUnitSizen = Nothing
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

    ''' <summary>
    ''' Only codes 70500 and 70501 return 1. 70300–70499 are listed with 0, which gives the same
    ''' result as leaving them unmatched.
    ''' </summary>
    Function IsGyoumuYuka(ByVal intKikiFlg_N As Integer) As Short
        IsGyoumuYuka = Nothing
        Select Case intKikiFlg_N
            Case 70300 To 70399
                IsGyoumuYuka = 0
            Case 70400 To 70499
                IsGyoumuYuka = 0
            Case 70500 To 70501
                IsGyoumuYuka = 1
        End Select
    End Function

    ''' <summary>
    ''' フードなし
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsHoodNon(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for the contiguous block 144300–144399, written as two code pairs and a range.
        ' Is_YHood, by contrast, gives 0 for 144300 and 144301 but 1 for 144302 and 144303.
        IsHoodNon = Nothing
        Select Case intKikiFlg_N
            Case 144300, 144301
                IsHoodNon = 1
            Case 144302, 144303
                IsHoodNon = 1
            Case 144304 To 144399
                IsHoodNon = 1
        End Select
    End Function

    ''' <summary>
    ''' 併設空調機 
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsZiaTen(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 only for 181200–181399. The 180000–180999 bands are listed with an explicit 0,
        ' although IsSonota gives 1 for all of them.
        IsZiaTen = Nothing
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
    ''' <summary>
    ''' ＡＰ点検口スクエア
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsZiaTenCasse(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 only for 181250–181299, the middle of the three bands IsZiaTen accepts.
        IsZiaTenCasse = Nothing
        Select Case intKikiFlg_N
            Case 181250 To 181299
                IsZiaTenCasse = 1
        End Select
    End Function
    ''' <summary>
    ''' PAC用
    ''' </summary>
    ''' <param name="intKikiFlg_N"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsPAC(ByVal intKikiFlg_N As Integer) As Short
        ' gintKisyuNo is reset to 1 first, so a code outside every band leaves it at 1 and the
        ' function returns its default 0. Returns 1 for 260000–339999 and 0 for 400000–419999.
        ' gintKisyuNo becomes 41 for 260000–289999 and 400000–409999, and 51 for 290000–339999 and
        ' 410000–419999. Example: 295000 returns 1 with gintKisyuNo 51.
        gintKisyuNo = 1
        Select Case intKikiFlg_N
            Case 260000 To 269999 'PACUC-P2020
                IsPAC = 1
                gintKisyuNo = 41
            Case 270000 To 279999 'PACUC-J2020
                IsPAC = 1
                gintKisyuNo = 41
            Case 280000 To 289999 'PACUP
                IsPAC = 1
                gintKisyuNo = 41
            Case 290000 To 299999 'PACTN-P2023
                IsPAC = 1
                gintKisyuNo = 51
            Case 300000 To 309999 'PACTU
                IsPAC = 1
                gintKisyuNo = 51
            Case 310000 To 319999 'PACTU
                IsPAC = 1
                gintKisyuNo = 51
            Case 320000 To 329999 'PACTW　
                IsPAC = 1
                gintKisyuNo = 51
            Case 330000 To 339999 'PACTW　　（RUご採用に変更）
                IsPAC = 1
                gintKisyuNo = 51
            Case 400000 To 409999 'フレキシブル　　PUH
                IsPAC = 0
                gintKisyuNo = 41
            Case 410000 To 419999 'フレキシブル　　PUH
                IsPAC = 0
                gintKisyuNo = 51
        End Select
    End Function

    ''' <summary>
    ''' Sets gintKisyuNo exactly as IsPAC does for every band, but returns 1 only for 280000–299999;
    ''' all other listed bands return 0. Examples: 265000 returns 0 with gintKisyuNo 41; 285000
    ''' returns 1 with gintKisyuNo 41.
    ''' </summary>
    Function IsPAC_Set(ByVal intKikiFlg_N As Integer) As Short
        IsPAC_Set = Nothing
        gintKisyuNo = 1
        Select Case intKikiFlg_N
            Case 260000 To 269999 'PACUC-P2020
                IsPAC_Set = 0
                gintKisyuNo = 41
            Case 270000 To 279999 'PACUC-J2020
                IsPAC_Set = 0
                gintKisyuNo = 41
            Case 280000 To 289999 'PACUP
                IsPAC_Set = 1
                gintKisyuNo = 41
            Case 290000 To 299999 'PACTN-P2023
                IsPAC_Set = 1
                gintKisyuNo = 51
            Case 300000 To 309999 'PACTU
                IsPAC_Set = 0
                gintKisyuNo = 51
            Case 310000 To 319999 'PACTU
                IsPAC_Set = 0
                gintKisyuNo = 51
            Case 320000 To 329999 'PACTW　
                IsPAC_Set = 0
                gintKisyuNo = 51
            Case 330000 To 339999 'PACTW　　（RUご採用に変更）
                IsPAC_Set = 0
                gintKisyuNo = 51
            Case 400000 To 409999 'フレキシブル　　PUH
                IsPAC_Set = 0
                gintKisyuNo = 41
            Case 410000 To 419999 'フレキシブル　　PUH
                IsPAC_Set = 0
                gintKisyuNo = 51

        End Select
    End Function

    ''' <summary>
    ''' Returns 1 for 400000–419999, the two bands for which IsPAC and IsPAC_Set return 0. It does
    ''' not touch gintKisyuNo.
    ''' </summary>
    Function IsPAC_Buzai(ByVal intKikiFlg_N As Integer) As Short
        IsPAC_Buzai = Nothing
        Select Case intKikiFlg_N
            Case 400000 To 409999 'フレキシブル　　PUH
                IsPAC_Buzai = 1
            Case 410000 To 419999 'フレキシブル　　PUH
                IsPAC_Buzai = 1
        End Select
    End Function

    ''' <summary>
    ''' Returns the code's leading series number (the code divided by 10000) when the code counts as
    ''' wall-mounted, and 0 otherwise. A caller gets both a yes/no answer and the series from one
    ''' value.
    ''' </summary>
    Function IsKabeFan(ByVal intKikiFlg_N As Integer) As Short
        Dim intKikiDai_N As Integer = 0
        Dim intKikiCyu_N As Integer = 0
        IsKabeFan = 0
        ' / is floating-point division and Int rounds down, leaving the leading digits. Examples:
        ' 130250 / 10000 = 13.025 gives 13; 60150 gives 6; 120450 gives 12.
        intKikiDai_N = Int(intKikiFlg_N / 10000)
        intKikiCyu_N = intKikiDai_N

        ' Cases 3, 4, 12, 9 and 10 have empty bodies, so those prefixes are kept unchanged.
        ' Prefixes 13, 6 and 2 survive or are remapped only when their range test passes. Prefix
        ' 18 and all others become 0.
        Select Case intKikiCyu_N
            Case 3
            Case 4
            Case 12
            Case 13
                ' A prefix-13 code that passes IsGril_12 is reported as 12, not 13.
                If IsGril_12(intKikiFlg_N) = 1 Then
                    intKikiCyu_N = 12
                Else
                    intKikiCyu_N = 0
                End If
            Case 9, 10
            Case 6
                ' Example: 60150 passes IsKityou_Kabe and keeps 6; 60250 fails and becomes 0.
                If IsKityou_Kabe(intKikiFlg_N) = 1 Then
                    intKikiCyu_N = 6
                Else
                    intKikiCyu_N = 0
                End If
            Case 2
                ' Example: 20350 passes IsBath_Kabe and keeps 2; 20150 fails and becomes 0.
                If IsBath_Kabe(intKikiFlg_N) = 1 Then
                    intKikiCyu_N = 2
                Else
                    intKikiCyu_N = 0
                End If
            Case 18
                intKikiCyu_N = 0
            Case Else
                intKikiCyu_N = 0
        End Select

        ' This check runs after the Select, so it overrides any kept or remapped prefix. Example:
        ' 120250 keeps 12 above and then becomes 0 here, while 120450 stays 12.
        If IsSizen_Ten(intKikiFlg_N) = 1 Then
            intKikiCyu_N = 0
        End If
        IsKabeFan = intKikiCyu_N
    End Function

End Module
