''' <summary>
''' Classifies equipment by a numeric category code. Nearly every function is a Select Case over
''' inclusive ranges of that code and returns an Int16 flag that stays 0 for any code no branch
''' assigns. GetInOut, IsYuuatuSangyou, IsSW and Is_KukeiBuzai return several distinct values. Most
''' other Is… predicates flag one family, often as a subset or union of another one. For example,
''' IsPaipe_9_In lies within IsPaipe_9, which lies within IsPaipe_All. A few functions take a part
''' number or an ID instead and read tables. The ceiling checks and GetInOutHood use the shared
''' master command. getSizenYhood_Hon and getDuctFanRotation read through local commands on
''' gcnDatabase and turn part numbers into codes with GetKikiFlg_N before applying the predicates
''' here. IsPAC and IsPAC_Set also write gintKisyuNo, and each call overwrites it, so it reflects
''' only the most recent call.
''' </summary>
Module basKikiFlg_N
    ''' <summary>
    ''' Within this module, only IsPAC and IsPAC_Set write this value. Each of them first resets it
    ''' to 1 and then sets it to 41 or 51 when the code falls in a PAC range, so it keeps the result
    ''' of whichever of the two ran last.
    ''' </summary>
    Public gintKisyuNo As Int16 = 0

    ''' <summary>
    ''' Maps a category code to 0, 1, 2 or 3 by which inclusive range it falls in. The function name
    ''' is never assigned for codes outside every range, so those return the Int16 default 0. For
    ''' example, 10150 gives 1, 10250 gives 2 and 30150 gives 3.
    ''' </summary>
    Public Function GetInOut(ByVal intKikiFlg_N As Integer) As Int16 '給排気内外区分取得用関数
        Select Case intKikiFlg_N
            Case 10100 To 10199
                GetInOut = 1 '内 電気集塵機
            Case 10200 To 10299
                GetInOut = 2 '外 電気集塵機

            Case 20100 To 20199
                GetInOut = 2 '外 浴室換気所 
            Case 20200 To 20299
                GetInOut = 2 '外 浴室換気所 FB
            Case 20300 To 20399
                GetInOut = 2 '外 浴室換気所壁
            Case 20400 To 20499
                GetInOut = 2 '外 浴室換気所天井

            ' The lower bounds here skip some values. Codes 30000, 30100, 30101, 30200 and 30300
            ' match no range and return 0.
            Case 30001 To 30099
                GetInOut = 3 '外 ロスナイ 天井(Qhi)
            Case 30102 To 30199
                GetInOut = 3 '外 ロスナイ 天井 HEPA(Qhi)
            Case 30201 To 30299
                GetInOut = 3 '外 ロスナイ 天井(Q)
            Case 30301 To 30399
                GetInOut = 3 '外 ロスナイ パイプ(Q)
            Case 30400 To 30499
                GetInOut = 3 '外 ロスナイ ダクト用(Q)

            Case 40100 To 40199
                GetInOut = 1 '内 24時間換気口 フードタイプ
            Case 40200 To 40299
                GetInOut = 2 '外 24時間換気口 フードタイプ
            Case 40300 To 40399
                GetInOut = 1 '内 24時間換気口 パイプ接続
            Case 40400 To 40499
                GetInOut = 2 '外 24時間換気口 パイプ接続

            ' These Case branches have no body. Codes 50101–50602 and 70100–70499 match here and
            ' return 0. Select Case stops at the first match, so these codes never reach any later
            ' range.
            Case 50101 To 50602
            Case 60100 To 60199
                GetInOut = 3 '外 換気フィルター
            Case 60200 To 60299
                GetInOut = 3 '外 天井パネル
            Case 60300 To 60399
                GetInOut = 3 '外 壁パネルタイプ
            Case 60400 To 60499
                GetInOut = 3 '外 窓パネルタイプ
            Case 70100 To 70199
            Case 70200 To 70299
            Case 70300 To 70399
            Case 70400 To 70499
            Case 70400 To 70499
            Case 80100 To 80199
                GetInOut = 2 '外 熱交換器 ユニット
            Case 80200 To 80299
                GetInOut = 2 '外 熱交換器 有圧
            Case 80300 To 80399
                GetInOut = 2 '外 熱交換器 屋内
            Case 80400 To 80499
                GetInOut = 3 '外 熱交換器 床置
            Case 90000 To 90099
                GetInOut = 2 '外 一般換気ユニット
            Case 90100 To 90199
                GetInOut = 2 '外 キッチンファン(90100~)
            Case 90200 To 90299
                GetInOut = 1 '内 キッチンファン(90200~)

            Case 100100 To 100199
                GetInOut = 1 '内 一般換気ファン(100100~)
            Case 100200 To 100299
                GetInOut = 2 '外 一般換気ファン(100200~)
            Case 100300 To 100399
                GetInOut = 1 '内 一般換気ファン(100300~)
            Case 100400 To 100499
                GetInOut = 2 '外 一般換気ファン(100400~)

            Case 110100 To 110199
                GetInOut = 2 '外 パイプファン
            Case 110500 To 110599
                GetInOut = 1 '内 パイプファン
            ' A single value is listed before the rest of its block. 110201 gives 1, while
            ' 110202–110299 give 2. 110200 itself is not covered and returns 0.
            Case 110201
                GetInOut = 1 '内 パイプダクト用ファン丸
            Case 110202 To 110299
                GetInOut = 2 '外 パイプダクト用ファン丸
            Case 110300 To 110399
                GetInOut = 2 '外 パイプダクト用ファン角
            Case 110400 To 110499
                GetInOut = 2 '外 パイプダクト用ファン有圧

            Case 120100 To 120199
                GetInOut = 1 '内 エルファンⅡ(120100~)
            Case 120200 To 120299
                GetInOut = 1 '内 エルファンⅡ(120200~)
            Case 120300 To 120399
                GetInOut = 1 '内 エルファンⅡ(120300~)
            Case 120400 To 120499
                GetInOut = 1 '内 エルファンⅡ(120400~)
            Case 120500 To 120599
                GetInOut = 1 '内 エルファンⅡ(120500~)
            Case 125100 To 125199
                GetInOut = 2 '外 エルファンⅡ(125100~)
            Case 125200 To 125299
                GetInOut = 2 '外 エルファンⅡ(125200~)
            Case 125300 To 125399
                GetInOut = 2 '外 エルファンⅡ(125300~)
            Case 125400 To 125499
                GetInOut = 2 '外 エルファンⅡ(125400~)
            Case 125500 To 125599
                GetInOut = 2 '外 エルファンⅡ(125500~)
            ' The 181200 block is split at 181249/181250, but both halves give 1. The split only
            ' matters to other functions here, such as IsZiaTenCasse.
            Case 181200 To 181249
                GetInOut = 1 '内 キッチンユニット
            Case 181250 To 181299
                GetInOut = 1 '内 キッチンユニット(Plus)
            Case 181300 To 181399
                GetInOut = 1 '内 レンジフードファン
            Case 190000 To 190099
                GetInOut = 2 '外 屋上換気ユニット
            Case 190100 To 190199
                GetInOut = 1 '内 ラインフロー送り(内)
            Case 190200 To 190299
                GetInOut = 1 '内 ラインフロー受け(内)
            Case 190300 To 190399
                GetInOut = 2 '外 ラインフロー送り(外)
            Case 190400 To 190499
                GetInOut = 1 '内 ラインフロー受け(外)
            ' The 130000 block is listed after the 190000 block. It is still reached, because no
            ' earlier range covers these codes.
            Case 130100 To 130199
                GetInOut = 3 '外 グリル換気口
            Case 130200 To 130299
                GetInOut = 1 '内 レンジフードファン
            Case 130300 To 130399
                GetInOut = 1 '内 グリル換気扇
            Case 130400 To 130499
                GetInOut = 2 '外 グリルファン
            Case 130500 To 130599
                GetInOut = 1 '内 レインジフードファン3ｍ
            Case 130600 To 130699
                GetInOut = 2 '外 窓用換気扇
            Case 130700 To 130799
                GetInOut = 2 '外 床吹き出し型

            Case 250000 To 250099
                GetInOut = 1 'Air セット
            Case 250100 To 250199
                GetInOut = 1 'Air セットオール外⇔まとめへ
            ' Every PAC range from 260000 to 339999 gives 1. The 400000–419999 ranges assign 0
            ' explicitly, which is the same as the default for unmatched codes.
            Case 260000 To 269999
                GetInOut = 1 'PAC
            Case 270000 To 279999
                GetInOut = 1 'PAC
            Case 280000 To 289999
                GetInOut = 1 'PAC
            Case 290000 To 299999
                GetInOut = 1 'PAC
            Case 300000 To 309999
                GetInOut = 1 'PAC
            Case 310000 To 319999
                GetInOut = 1 'PAC
            Case 320000 To 329999
                GetInOut = 1 'PAC
            Case 330000 To 339999
                GetInOut = 1 'PAC
            Case 400000 To 409999
                GetInOut = 0 'PAC部材
            Case 410000 To 419999
                GetInOut = 0 'PAC部材
        End Select
    End Function

    ''' <summary>
    ''' Returns 1 exactly when IsIppan or IsYuuatuFan would return 1, because its ranges are the
    ''' union of theirs: 90000–90299 and 100100–100499.
    ''' </summary>
    Public Function IsYuatu(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 90000 To 90099
                IsYuatu = 1 '外 一般換気ユニット
            Case 90100 To 90199
                IsYuatu = 1 '外 キッチンファン(90100~)
            Case 90200 To 90299
                IsYuatu = 1 '内 キッチンファン(90200~)

            Case 100100 To 100199
                IsYuatu = 1 '内 一般換気ファン(100100~)
            Case 100200 To 100299
                IsYuatu = 1 '外 一般換気ファン(100200~)
            Case 100300 To 100399
                IsYuatu = 1 '内 一般換気ファン(100300~)
            Case 100400 To 100499
                IsYuatu = 1 '外 一般換気ファン(100400~)
        End Select
    End Function

    ''' <summary>
    ''' Flags only 10100–10199, the range that GetInOut maps to 1.
    ''' </summary>
    Public Function IsTen_In(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 10100 To 10199
                'IsTen天井内
                IsTen_In = 1
        End Select
    End Function


    ''' <summary>
    ''' Flags the whole 10100–10299 span, so it also includes the codes that IsTen_In excludes.
    ''' </summary>
    Public Function IsTen(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 10100 To 10199
                'IsTen天井　内ファン
                IsTen = 1
            Case 10200 To 10299
                'IsTen天井　外ファン
                IsTen = 1
        End Select
    End Function

    ''' <summary>
    ''' The four sub-ranges are contiguous, so any code from 20100 to 20499 gives 1.
    ''' </summary>
    Public Function IsBath_All(ByVal intKikiFlg_N As Integer) As Int16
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

    ''' <summary>
    ''' IsKabeFan uses this check to keep prefix 2 only for 20300–20399.
    ''' </summary>
    Public Function IsBath_Kabe(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 20300 To 20399
                'IsBath壁ファン
                IsBath_Kabe = 1
        End Select
    End Function

    ''' <summary>
    ''' Flags only the first Qhi range, 30001–30099. It is a subset of IsQhi_All.
    ''' </summary>
    Public Function IsQhi_Ten(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 30001 To 30099
                'IsQhi天井　
                IsQhi_Ten = 1
        End Select
    End Function

    ''' <summary>
    ''' Same ranges that GetInOut maps to 3 in the 30000 group. Codes 30100, 30101, 30200 and 30300
    ''' are still not matched and give 0.
    ''' </summary>
    Public Function IsQhi_All(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 30001 To 30099
                'IsQhi
                IsQhi_All = 1
            Case 30102 To 30199
                'IsQhi天井　HEPA
                IsQhi_All = 1
            Case 30201 To 30299
                'IsQhi（改）
                IsQhi_All = 1
            Case 30301 To 30399
                'IsQhi_Pipe
                IsQhi_All = 1
            Case 30400 To 30499
                'IsQhi_Duct
                IsQhi_All = 1
        End Select
    End Function

    ''' <summary>
    ''' Flags only 30400–30499, the last range of IsQhi_All.
    ''' </summary>
    Public Function IsQhi_Duct(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 30400 To 30499
                'IsQhi_Ductロスナイ
                IsQhi_Duct = 1
        End Select
    End Function

    ''' <summary>
    ''' Covers 40100–40499 as four contiguous blocks. IsPaipe_8 and IsPaipe_9 each flag half of
    ''' them.
    ''' </summary>
    Public Function IsPaipe_All(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 40100 To 40199
                '内 24時間換気口 フードタイプ
                IsPaipe_All = 1
            Case 40200 To 40299
                '外 24時間換気口 フードタイプ
                IsPaipe_All = 1
            Case 40300 To 40399
                '内 24時間換気口 パイプ接続 ver.2
                IsPaipe_All = 1
            Case 40400 To 40499
                '外 24時間換気口 パイプ接続 ver.2
                IsPaipe_All = 1
        End Select
    End Function

    ''' <summary>
    ''' Flags 40100–40199 and 40300–40399, the two ranges GetInOut maps to 1.
    ''' </summary>
    Public Function IsPaipe_All_In(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 40100 To 40199
                '内 24時間換気口 フードタイプ
                IsPaipe_All_In = 1
            Case 40300 To 40399
                '内 24時間換気口 パイプ接続 ver.2
                IsPaipe_All_In = 1
        End Select
    End Function

    ''' <summary>
    ''' Flags the 40100 and 40200 blocks only. IsPaipe_8_In narrows this to 40100–40199.
    ''' </summary>
    Public Function IsPaipe_8(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 40100 To 40199
                '内 24時間換気口 フードタイプ
                IsPaipe_8 = 1
            Case 40200 To 40299
                '外 24時間換気口 フードタイプ
                IsPaipe_8 = 1
        End Select
    End Function

    Public Function IsPaipe_8_In(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 40100 To 40199
                '内 24時間換気口 フードタイプ
                IsPaipe_8_In = 1
        End Select
    End Function

    ''' <summary>
    ''' Flags the 40300 and 40400 blocks. IsPaipe_9_In and IsPaipe_9_Out split it into the 40300 and
    ''' 40400 halves.
    ''' </summary>
    Public Function IsPaipe_9(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 40300 To 40399
                '内 24時間換気口 パイプ接続 ver.2
                IsPaipe_9 = 1
            Case 40400 To 40499
                '外 24時間換気口 パイプ接続 ver.2
                IsPaipe_9 = 1
        End Select
    End Function

    Public Function IsPaipe_9_In(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 40300 To 40399
                '内 24時間換気口 パイプ接続 ver.2
                IsPaipe_9_In = 1
        End Select
    End Function

    ''' <summary>
    ''' 40400–40499 is the range that GetInOut maps to 2.
    ''' </summary>
    Public Function IsPaipe_9_Out(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 40400 To 40499
                '外 24時間換気口 パイプ接続 ver.2
                IsPaipe_9_Out = 1
        End Select
    End Function

    ''' <summary>
    ''' Starts at 50101, so 50100 gives 0. GetInOut returns 0 for every code flagged here.
    ''' </summary>
    Public Function IsKityou_51(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 50101 To 50199
                '内 給気スタンバイ
                IsKityou_51 = 1
        End Select
    End Function

    ''' <summary>
    ''' Overlaps IsKityou_51 only from 50105 upward. For example, 50103 gives 1 from IsKityou_51 but
    ''' 0 here, and 50650 gives 1 here but 0 from IsKityou_51.
    ''' </summary>
    Public Function IsKityou_51New(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 50105 To 50199
                '内 給気スタンバイ(角)
                IsKityou_51New = 1
            Case 50600 To 50699
                '内 給気スタンバイ(有圧・角)
                IsKityou_51New = 1
        End Select
    End Function

    ''' <summary>
    ''' Flags only the 50600–50699 part of IsKityou_51New.
    ''' </summary>
    Public Function IsKityou_51NewT(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 50600 To 50699
                '内 給気スタンバイ(有圧・角)
                IsKityou_51NewT = 1
        End Select
    End Function

    ''' <summary>
    ''' Starts at 50201, so 50200 is not flagged.
    ''' </summary>
    Public Function IsKityou_52(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 50201 To 50299
                '内 ユニット型給気スタンバイ
                IsKityou_52 = 1
        End Select
    End Function

    Public Function IsKityou_53(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 50300 To 50399
                '内 床給気スタンバイ
                IsKityou_53 = 1
        End Select
    End Function

    Public Function IsIAQ(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 50500 To 50599
                'IsIAQ
                IsIAQ = 1
        End Select
    End Function

    ''' <summary>
    ''' Flags the 150300 block, which GetInOut does not map at all, so it returns 0 there.
    ''' </summary>
    Public Function IsIAQ_Filter(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 150300 To 150399
                'IsIAQ_Filter
                IsIAQ_Filter = 1
        End Select
    End Function

    ''' <summary>
    ''' Flags the 60100 and 60300 blocks. IsKabeFan uses this to keep prefix 6 for these codes and
    ''' drop it for 60200 and 60400.
    ''' </summary>
    Public Function IsKityou_Kabe(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 60100 To 60199
                '外 換気フィルター(ファン付)
                IsKityou_Kabe = 1
            Case 60300 To 60399
                '外 壁パネルタイプ
                IsKityou_Kabe = 1
        End Select
    End Function

    ''' <summary>
    ''' Flags only 60300–60399, the second range of IsKityou_Kabe.
    ''' </summary>
    Public Function IsKityou_Kabe_New(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 60300 To 60399
                '外 壁パネルタイプ
                IsKityou_Kabe_New = 1
        End Select
    End Function

    ''' <summary>
    ''' Flags the 60200 and 60400 blocks, the complement of IsKityou_Kabe within 60100–60499.
    ''' </summary>
    Public Function IsKityou_Ten(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 60200 To 60299
                '外 換気フィルター(ファン付)
                IsKityou_Ten = 1
            Case 60400 To 60499
                '外 窓パネルタイプ
                IsKityou_Ten = 1
        End Select
    End Function

    Public Function IsKityou_Ten_New(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 60400 To 60499
                '外 窓パネルタイプ
                IsKityou_Ten_New = 1
        End Select
    End Function

    ''' <summary>
    ''' Matches the single code 60101, which also falls inside IsKityou_Kabe.
    ''' </summary>
    Public Function IsKityou_14ZTB(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 60101
                '内 換気フィルター(ファン付)
                IsKityou_14ZTB = 1
        End Select
    End Function

    ''' <summary>
    ''' Both ranges are among the empty GetInOut branches, so GetInOut returns 0 for these codes.
    ''' </summary>
    Public Function IsGyoumu_Case(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 70200 To 70299
                IsGyoumu_Case = 1
            Case 70400 To 70499
                IsGyoumu_Case = 1
        End Select
    End Function

    ''' <summary>
    ''' Flags 80100–80499 as four contiguous blocks, the same codes GetInOut splits into 2 and 3.
    ''' </summary>
    Public Function IsRenji(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 80100 To 80199
                '外 熱交換器 ユニット
                IsRenji = 1
            Case 80200 To 80299
                '外 熱交換器 有圧
                IsRenji = 1
            Case 80300 To 80399
                '外 熱交換器 屋内
                IsRenji = 1
            Case 80400 To 80499
                '外 熱交換器 床置
                IsRenji = 1
        End Select
    End Function

    Public Function IsIppan(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 90000 To 90099
                IsIppan = 1
            Case 90100 To 90199
                IsIppan = 1
            Case 90200 To 90299
                IsIppan = 1
        End Select
    End Function

    Public Function IsYuuatuFan(ByVal intKikiFlg_N As Integer) As Int16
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
    ''' Returns 1 for 100300–100499, and 2 for 90000–90299 and 100100–100299, except the four codes
    ''' caught by the nested Select. It returns 3 for 190000–190199 and 0 for 190200–190499 and any
    ''' unmatched code. Because Select Case takes the first match, the 100300 and 100400 blocks get
    ''' 1 even though their neighbours get 2.
    ''' </summary>
    Public Function IsYuuatuSangyou(ByVal intKikiFlg_N As Integer) As Int16

        Select Case intKikiFlg_N
            Case 100300 To 100399
                IsYuuatuSangyou = 1
            Case 100400 To 100499
                IsYuuatuSangyou = 1

                '/* 排気要件専用部材区分(0 = 要件に影響しない、 1 = 片吹き出し口ファンの1つ選んだら片方は0になる、2= ダクト)

            Case 90000 To 90099 '外 一般換気ユニット
                IsYuuatuSangyou = 2
            Case 90100 To 90199 'キッチン
                IsYuuatuSangyou = 2
                ' The outer value 2 is overwritten here. 90100, 90101, 90102 and 90104 give 0,
                ' while 90103 and 90105–90199 keep 2.
                Select Case intKikiFlg_N
                    Case 90100, 90101, 90102, 90104
                        'RRF-408-V, RR-408-V; RRF-40AP-V1, RR-40AP-V1; RRF-40HG, RR-40HG
                        IsYuuatuSangyou = 0
                    Case Else
                        IsYuuatuSangyou = 2
                End Select
            Case 90200 To 90299 '内 キッチンファン(90200~)
                IsYuuatuSangyou = 2
            Case 100100 To 100199 '内 一般換気ファン(100100~)
                IsYuuatuSangyou = 2
            Case 100200 To 100299 '外 一般換気ファン(100200~) EVR-5SKN-CLK, EVRT-5SKN-CLK
                IsYuuatuSangyou = 2

            Case 190000 To 190099 '外 屋上換気ユニット
                IsYuuatuSangyou = 3

            ' 3 is also returned for this block, even though the comment above only lists 0 to 2.
            ' The three blocks after it assign 0, the same as the default.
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
    ''' Starts at 110101, so 110100 is excluded, although GetInOut gives it 2.
    ''' </summary>
    Public Function IsTyuukan(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 110101 To 110199
                '中間パイプ
                IsTyuukan = 1
            Case 110500 To 110599
                '内 パイプファン
                IsTyuukan = 1
        End Select
    End Function

    ''' <summary>
    ''' Matches only 110104, which is inside the first range of IsTyuukan.
    ''' </summary>
    Public Function IsTyuukan_BJ(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 110104
                '中間パイプ
                IsTyuukan_BJ = 1
        End Select
    End Function

    ''' <summary>
    ''' Flags 120100–120599, 125100–125599 and the 130200 block. Every narrower IsSizen_ function
    ''' below picks blocks from this set, except IsSizen_EA, which adds 190300–190399.
    ''' </summary>
    Public Function IsSizen_All(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            '自然給気口　Vタイプ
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
    ''' IsKabeFan consults this last and forces its result to 0 for these blocks. This includes
    ''' 130200–130299, which IsKabeFan otherwise turns into 12.
    ''' </summary>
    Public Function IsSizen_Ten(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            '天井埋込
            Case 120200 To 120299
                IsSizen_Ten = 1
            Case 130200 To 130299
                IsSizen_Ten = 1
            Case 125200 To 125299
                IsSizen_Ten = 1
        End Select
    End Function


    ''' <summary>
    ''' Returns the ceiling column of tbl_Hontai for a part number, or False if none can be found.
    ''' It looks the part up as given first. Only if that lookup yields no non-null ceiling does it
    ''' retry with the main part number from GetMainPN.
    ''' </summary>
    Public Function GetPaipe9_Ceiling(strHinban As String) As Boolean
        GetPaipe9_Ceiling = False
        ' Trimming happens before the empty check, so a string of only spaces also returns False
        ' without touching the database.
        strHinban = Trim(strHinban)
        If strHinban = "" Then Exit Function
        Dim strMainPN As String
        ' OpenMstDB runs before the shared gcmdMst and gdbRDMst are used. GetMainPN is resolved up
        ' front so that the fallback query below can use it.
        OpenMstDB()
        strMainPN = GetMainPN(strHinban)

        Dim boStop As Boolean
        boStop = False
        ' Both queries use one positional placeholder, and the parameter collection is cleared
        ' first, so a parameter left over from another call cannot be bound in its place.
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN", strHinban)
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.HasRows = True Then
            'データあり
            Do While gdbRDMst.Read = True
                If IsDBNull(gdbRDMst("ceiling")) = False Then
                    GetPaipe9_Ceiling = CBool(gdbRDMst("ceiling"))
                    boStop = True
                End If
                Exit Do
            Loop
        End If
        ' The shared reader is closed before the command is reused. Otherwise a second
        ' ExecuteReader on the same command could not run.
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        If boStop = False Then
            ' The retry is skipped when GetMainPN gives an empty string or the same text. In that
            ' case the result stays False.
            If strMainPN <> "" AndAlso strMainPN <> strHinban Then
                gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN=?"
                gcmdMst.Parameters.Clear()
                gcmdMst.Parameters.AddWithValue("@MainPN", strMainPN)
                gdbRDMst = gcmdMst.ExecuteReader()
                If gdbRDMst.HasRows = True Then
                    'データあり
                    Do While gdbRDMst.Read = True
                        If IsDBNull(gdbRDMst("ceiling")) = False Then
                            GetPaipe9_Ceiling = CBool(gdbRDMst("ceiling"))
                            boStop = True
                        End If
                        Exit Do
                    Loop
                End If
                gdbRDMst.Close()
                gcmdMst.Parameters.Clear()
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns True when tbl_Hontai has any row for the part number, or otherwise for its main part
    ''' number from GetMainPN. It looks at row existence only, not at the value of the ceiling
    ''' column.
    ''' </summary>
    Public Function HasCeilingOptionInTblHontai(strHinban As String) As Boolean
        HasCeilingOptionInTblHontai = False
        strHinban = Trim(strHinban)
        If strHinban = "" Then Exit Function

        Dim strMainPN As String
        OpenMstDB()
        strMainPN = GetMainPN(strHinban)

        Dim boStop As Boolean
        boStop = False
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN", strHinban)
        gdbRDMst = gcmdMst.ExecuteReader()
        ' A row found for the part number as given makes the second lookup unnecessary, so boStop
        ' suppresses it.
        If gdbRDMst.HasRows = True Then
            'データあり
            HasCeilingOptionInTblHontai = True
            boStop = True
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        If boStop = False Then
            ' As in GetPaipe9_Ceiling, the fallback runs only when the main part number is
            ' non-empty and differs from the given one.
            If strMainPN <> "" AndAlso strMainPN <> strHinban Then
                gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN=?"
                gcmdMst.Parameters.Clear()
                gcmdMst.Parameters.AddWithValue("@MainPN", strMainPN)
                gdbRDMst = gcmdMst.ExecuteReader()
                If gdbRDMst.HasRows = True Then
                    'データあり
                    HasCeilingOptionInTblHontai = True
                End If
                gdbRDMst.Close()
                gcmdMst.Parameters.Clear()
            End If
        End If
    End Function

    Public Function IsSizen_Kamati(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            '自然給気口　壁用
            Case 120400 To 120499
                IsSizen_Kamati = 1
            Case 125400 To 125499
                IsSizen_Kamati = 1
        End Select
    End Function

    Public Function IsSizen_YHood(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            '自然給気口　両開き化粧カバー付
            Case 120500 To 120599
                IsSizen_YHood = 1
            Case 125500 To 125599
                IsSizen_YHood = 1
        End Select
    End Function

    Public Function IsSizen_EA(ByVal intKikiFlg_N As Integer) As Int16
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
            Case 190300 To 190399

                IsSizen_EA = 1
        End Select
    End Function

    Public Function IsGril_12(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 130200 To 130299
                'キッチン
                IsGril_12 = 1
        End Select
    End Function

    Public Function IsQhi_Hood(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 140100 To 140199
                '内 全熱交 ユニット
                IsQhi_Hood = 1
        End Select
    End Function

    Public Function IsSonota(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            '自然排気口　Vタイプ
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
                'ハウスBD

            Case 181200 To 181249
                IsSonota = 1
            Case 181250 To 181299
                IsSonota = 1
            Case 181300 To 181399
                IsSonota = 1
        End Select
    End Function

    Public Function IsHeyaKan(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 180100 To 180199
                '内 全熱交 ダクト
                IsHeyaKan = 1
        End Select
    End Function

    Public Function IsSW(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 210000 To 210099
                'SW
                IsSW = 1
            Case 210200 To 210299
                'SWII
                IsSW = 2
            Case 210300 To 219999
                'SWIIー3
                IsSW = 1
        End Select
    End Function

    Public Function IsGyoumu10(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 70300 To 70399
                '業務用遠心　内
                IsGyoumu10 = 1
            Case 70400 To 70499
                '業務用遠心　外
                IsGyoumu10 = 1
        End Select
    End Function

    Public Function IsGyoumu12(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 70301
                '業務用遠心　内
                IsGyoumu12 = 1
            Case 70401
                '業務用遠心　外
                IsGyoumu12 = 1
        End Select
    End Function

    Public Function IsAir(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 250000 To 250099
                'Air
                IsAir = 1
        End Select
    End Function

    Public Function IsAirRAC(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 250100 To 250199
                'AirRAC
                IsAirRAC = 1
        End Select
    End Function

    Public Function IsVAV(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 150603
                'VAV
                IsVAV = 1
        End Select
    End Function

    Public Function IsTY(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 150900 To 150999
                'TYレーベル等
                IsTY = 1
        End Select
    End Function


    ''' <summary>
    ''' Reads zetaEA and zetaOA from the first tbl_hood row for the part number, taken in duct then
    ''' Hinban_H order, and turns them into 0 to 3. It does not call OpenMstDB, so the shared
    ''' gcmdMst must already be usable when this is called.
    ''' </summary>
    Public Function GetInOutHood(ByVal strHinban As String) As Int16  '給排気内外区分取得用関数
        'フード類の品番（出来ればMainPNで）をテーブル検索してきて給気量、排気量を取得し、内外区分を返す
        Dim zEA As Single
        Dim zOA As Single
        ' -1 marks that no row was read. Both values keep it when the query returns nothing.
        zEA = -1 '風量の初期ウオッチ値
        zOA = -1 '風量の初期ウオッチ値
        GetInOutHood = 0
        gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H=? Order by duct,Hinban_H"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Hinban_H", strHinban)
        gdbRDMst = gcmdMst.ExecuteReader()
        ' Exit Do makes only the first row in the ORDER BY sequence count.
        Do While gdbRDMst.Read = True
            zEA = CSngSafty(gdbRDMst("zetaEA").ToString())
            zOA = CSngSafty(gdbRDMst("zetaOA").ToString())
            Exit Do
        Loop
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        ' This test must come first. With no row both values are -1, which is not 999, so the
        ' later EA&OA branch would otherwise report 3 for a missing hood.
        If zEA = -1 And zOA = -1 Then '項目がない
            GetInOutHood = 0
        ElseIf zEA = 999 And zOA <> 999 Then 'EA
            GetInOutHood = 1
        ElseIf zEA <> 999 And zOA = 999 Then 'OA
            GetInOutHood = 2
        ElseIf zEA <> 999 And zOA <> 999 Then 'EA&OA
            GetInOutHood = 3
        Else
            GetInOutHood = 0
        End If
    End Function
    ''' <summary>
    ''' Returns the trimmed Hinban of the first tblBuzaiD row for the given HontID whose Kigou is E
    ''' or F, in BuzaiID order. It returns an empty string when no such row exists.
    ''' </summary>
    Public Function getSizenYhood(ByVal intHontID As Short) As String
        Dim strSizenYhood As String = ""
        Dim intBuzaiID As Short = 0
        getSizenYhood = ""
        ' These local declarations hide the shared gcmdMst and gdbRDMst inside this function. The
        ' query runs on gcnDatabase and leaves the shared master reader alone.
        Dim gcmdMst As OleDb.OleDbCommand = New OleDb.OleDbCommand
        gcmdMst.Connection = gcnDatabase
        gcmdMst.CommandText = "select * from tblBuzaiD WHERE HontID=" & CStr(intHontID) & " ORDER BY HontID,BuzaiID"
        Dim gdbRDMst As OleDb.OleDbDataReader = gcmdMst.ExecuteReader()
        If gdbRDMst.HasRows = True Then
            Do While gdbRDMst.Read = True
                'データあり
                Select Case gdbRDMst("Kigou").ToString()
                    ' The first E or F row ends the scan. Rows with any other Kigou are skipped.
                    Case "E", "F"
                        Dim strTemp As String
                        strTemp = Trim(gdbRDMst("Hinban").ToString())
                        strSizenYhood = strTemp
                        strTemp = gdbRDMst("BuzaiID").ToString()
                        intBuzaiID = CIntSafty(strTemp)
                        Exit Do
                    Case Else '何もなし
                End Select
            Loop
        End If
        gdbRDMst.Close()
        getSizenYhood = strSizenYhood
    End Function
    ''' <summary>
    ''' Finds the first tblBuzaiD row for the HontID whose Kigou is D, V or v. It converts that
    ''' row's Hinban to a category code with GetKikiFlg_N and returns 1 when IsSizen_YHood flags
    ''' that code, otherwise 0.
    ''' </summary>
    Public Function getSizenYhood_Hon(ByVal intHontID As Short) As Short
        Dim strSizenYhood As String = ""
        Dim intBuzaiID As Short = 0
        Dim strTemp As String
        Dim intTemp As Int16 = 0
        getSizenYhood_Hon = 0
        Dim gcmdMst As OleDb.OleDbCommand = New OleDb.OleDbCommand
        gcmdMst.Connection = gcnDatabase
        gcmdMst.CommandText = "select * from tblBuzaiD WHERE HontID=" & CStr(intHontID) & " ORDER BY HontID,BuzaiID"
        Dim gdbRDMst As OleDb.OleDbDataReader = gcmdMst.ExecuteReader()
        If gdbRDMst.HasRows = True Then
            Do While gdbRDMst.Read = True
                'データあり
                Select Case gdbRDMst("Kigou").ToString()
                    ' Upper-case V and lower-case v are both listed so either spelling in Kigou is
                    ' accepted.
                    Case "D", "V", "v" '最初に来た天面給気口 VW-180・Vタイプ
                        strTemp = Trim(gdbRDMst("Hinban").ToString())
                        strSizenYhood = strTemp
                        strTemp = gdbRDMst("BuzaiID").ToString()
                        intBuzaiID = CIntSafty(strTemp)
                        Exit Do
                    Case Else '何もなし
                End Select
            Loop
        End If
        gdbRDMst.Close()
        ' The category check runs after the reader is closed, so GetKikiFlg_N is free to run its
        ' own query.
        If IsSizen_YHood(GetKikiFlg_N(strSizenYhood)) = 1 Then
            intTemp = 1
        Else
            intTemp = 0
        End If
        getSizenYhood_Hon = intTemp
    End Function
    ''' <summary>
    ''' Returns 1 for 140300–140399 and for 144302 and 144303. The explicit 0 for 144300 and 144301
    ''' matches the default for unmatched codes.
    ''' </summary>
    Public Function Is_YHood(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 140300 To 140399
                '換気ドア用片引き戸
                Is_YHood = 1
            Case 144300, 144301
                '換気扇用ハンドル
                Is_YHood = 0
            Case 144302, 144303
                'フード用ハンドル
                Is_YHood = 1
        End Select
    End Function

    ''' <summary>
    ''' Maps fixing-part codes to group numbers 10, 11, 20, 21, 30, 31, 40 or 41, and 0 otherwise.
    ''' Two ranges, 151600–151699 and 151700–151799, share 31, so callers cannot tell them apart
    ''' from this result.
    ''' </summary>
    Public Function Is_KukeiBuzai(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 151800 To 151899
                '屋内用ファスナー
                Is_KukeiBuzai = 10
            Case 151900 To 151999
                '屋内用ファスナー
                Is_KukeiBuzai = 11
            Case 151300 To 151399
                '内間隔クランプω-s
                Is_KukeiBuzai = 20
            Case 151400 To 151499
                '外間隔クランプω-e
                Is_KukeiBuzai = 30
            Case 151500 To 151599
                '内１型クランプ
                Is_KukeiBuzai = 21
            Case 151600 To 151699
                '外１型クランプ
                Is_KukeiBuzai = 31
            Case 151700 To 151799
                '外１型クランプ
                Is_KukeiBuzai = 31
            Case 151100 To 151199
                '換気ステー
                Is_KukeiBuzai = 40
            Case 151200 To 151299
                '換気パッキン
                Is_KukeiBuzai = 41
        End Select
    End Function

    ''' <summary>
    ''' Covers 110101–110199, 110201–110499 and 110500–110599. 110100 and 110200 are not flagged.
    ''' getDuctFanRotation relies on this to decide whether a lookup is needed.
    ''' </summary>
    Public Function IsDuctFan(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 110101 To 110199
                'パイプ用ファンBF
                IsDuctFan = 1
            Case 110500 To 110599
                '内 パイプファン
                IsDuctFan = 1
            Case 110201
                '内 パイプダクト用ファン丸
                IsDuctFan = 1
            Case 110202 To 110299
                '内 パイプダクト用ファン丸
                IsDuctFan = 1
            Case 110300 To 110399
                '外 パイプダクト用ファン角
                IsDuctFan = 1
            Case 110400 To 110499
                '外 パイプダクト用ファン有圧
                IsDuctFan = 1
        End Select
    End Function

    ''' <summary>
    ''' Returns the Rotation value of the first tblHinbanD row for the given BuzaiID, or 0 when the
    ''' part is not a duct fan or no row exists.
    ''' </summary>
    Public Function getDuctFanRotation(ByVal strHinban As String, ByVal intBuzaiID As Short) As Short
        Dim intTemp As Int16 = 0
        getDuctFanRotation = 0
        ' Checking the category first avoids the database query entirely for parts that are not
        ' duct fans.
        If IsDuctFan(GetKikiFlg_N(strHinban)) = 0 Then Exit Function
        Dim gcmdMst As OleDb.OleDbCommand = New OleDb.OleDbCommand
        gcmdMst.Connection = gcnDatabase
        ' The filter is on BuzaiID alone, so rows under several HontID values can match. The
        ' lowest HontID comes first and is the one used.
        gcmdMst.CommandText = "select * from tblHinbanD WHERE BuzaiID=" & CStr(intBuzaiID) & " ORDER BY HontID,BuzaiID"
        Dim gdbRDMst As OleDb.OleDbDataReader = gcmdMst.ExecuteReader()
        If gdbRDMst.HasRows = True Then
            Do While gdbRDMst.Read = True
                'データあり
                Dim strTemp As String
                strTemp = gdbRDMst("Rotation").ToString()
                intTemp = CIntSafty(strTemp)
                Exit Do
            Loop
        End If
        gdbRDMst.Close()
        getDuctFanRotation = intTemp
    End Function

    ''' <summary>
    ''' Flags every code from 190000 to 190499. IsRoofUnitSizen narrows this to 190200–190399.
    ''' </summary>
    Public Function IsRoofUnit(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 190000 To 190099
                '屋上換気ユニット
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
    ''' Returns 1 only for 190200–190399. The other three blocks assign 0 explicitly, the same as
    ''' for codes outside 190000–190499.
    ''' </summary>
    Public Function IsRoofUnitSizen(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 190000 To 190099
                '屋上換気ユニット
                IsRoofUnitSizen = 0
            Case 190100 To 190199
                'PAC用化粧カバーライン
                IsRoofUnitSizen = 0
            Case 190200 To 190299
                '全熱用化粧カバーライン
                IsRoofUnitSizen = 1
            Case 190300 To 190399
                '自然給気エルズCL付
                IsRoofUnitSizen = 1
            Case 190400 To 190499
                '化粧カバーA
                IsRoofUnitSizen = 0
        End Select
    End Function

    ''' <summary>
    ''' Returns 1 only for 70500 and 70501. The 70300–70499 branches assign 0, so they behave like
    ''' unmatched codes.
    ''' </summary>
    Public Function IsGyoumuYuka(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 70300 To 70399
                '業務用遠心　内
                IsGyoumuYuka = 0
            Case 70400 To 70499
                '業務用遠心　外
                IsGyoumuYuka = 0
            Case 70500 To 70501
                '外 床立コンセント格納箱
                IsGyoumuYuka = 1
        End Select
    End Function

    ''' <summary>
    ''' Flags the 40200 and 40400 blocks, the two 40000-group ranges GetInOut maps to 2.
    ''' </summary>
    Public Function IsYukakanki(ByVal intKikiflg_N As Integer) As Int16
        Select Case intKikiflg_N
            Case 40200 To 40299
                IsYukakanki = 1
            Case 40400 To 40499
                IsYukakanki = 1
        End Select
    End Function
    ''' <summary>
    ''' The three branches together cover 144300–144399 without gaps, so every code in that range
    ''' gives 1.
    ''' </summary>
    Public Function IsHoodNon(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 144300, 144301
                '換気扇用ハンドル
                IsHoodNon = 1
            Case 144302, 144303
                'フード用ハンドル
                IsHoodNon = 1
            Case 144304 To 144399
                'その他金具部品
                IsHoodNon = 1
        End Select
    End Function
    ''' <summary>
    ''' Returns 1 only for 181200–181399. All 180000-group blocks give 0 explicitly, and
    ''' 180700–180799 and 181000–181199 give 0 by default.
    ''' </summary>
    Public Function IsZiaTen(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            '自然排気口　Vタイプ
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
                'ハウスBD
        End Select
    End Function
    ''' <summary>
    ''' Flags only 181250–181299, the second of the three blocks IsZiaTen flags.
    ''' </summary>
    Public Function IsZiaTenCasse(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 181250 To 181299
                IsZiaTenCasse = 1
        End Select
    End Function
    ''' <summary>
    ''' Returns 1 for PAC units in 260000–339999 and 0 otherwise. It also sets gintKisyuNo as a side
    ''' effect: 41 for 260000–289999 and 400000–409999, 51 for 290000–339999 and 410000–419999, and
    ''' 1 for any other code. For example, 295000 returns 1 and leaves 51.
    ''' </summary>
    Public Function IsPAC(ByVal intKikiFlg_N As Integer) As Int16
        ' The reset makes a non-PAC code leave 1 instead of whatever an earlier call stored.
        gintKisyuNo = 1 'n3か否か判定用、1以外ならn3
        Select Case intKikiFlg_N
            Case 260000 To 269999
                IsPAC = 1
                gintKisyuNo = 41
            Case 270000 To 279999
                IsPAC = 1
                gintKisyuNo = 41
            Case 280000 To 289999
                IsPAC = 1
                gintKisyuNo = 41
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
            Case 400000 To 409999
                IsPAC = 0 'PAC部材
                gintKisyuNo = 41
            Case 410000 To 419999
                IsPAC = 0 'PAC部材
                gintKisyuNo = 51
        End Select
    End Function
    ''' <summary>
    ''' Sets gintKisyuNo exactly as IsPAC does, but returns 1 only for 280000–299999. For example,
    ''' 285000 gives 1 with 41, and 305000 gives 0 with 51.
    ''' </summary>
    Public Function IsPAC_Set(ByVal intKikiFlg_N As Integer) As Int16
        gintKisyuNo = 1 'n3か否か判定用、1以外ならn3
        Select Case intKikiFlg_N
            Case 260000 To 269999
                IsPAC_Set = 0 'PAC本体
                gintKisyuNo = 41
            Case 270000 To 279999
                IsPAC_Set = 0 'PAC本体
                gintKisyuNo = 41
            Case 280000 To 289999
                IsPAC_Set = 1 'PAC本体
                gintKisyuNo = 41
            Case 290000 To 299999
                IsPAC_Set = 1 'PAC本体
                gintKisyuNo = 51
            Case 300000 To 309999
                IsPAC_Set = 0 'PAC本体
                gintKisyuNo = 51
            Case 310000 To 319999
                IsPAC_Set = 0 'PAC本体
                gintKisyuNo = 51
            Case 320000 To 329999
                IsPAC_Set = 0 'PAC本体
                gintKisyuNo = 51
            Case 330000 To 339999
                IsPAC_Set = 0 'PAC本体
                gintKisyuNo = 51
            Case 400000 To 409999
                IsPAC_Set = 0 'PAC部材
                gintKisyuNo = 41
            Case 410000 To 419999
                IsPAC_Set = 0 'PAC部材
                gintKisyuNo = 51
        End Select
    End Function

    ''' <summary>
    ''' Flags the two PAC part ranges, for which both IsPAC and IsPAC_Set return 0.
    ''' </summary>
    Public Function IsPAC_Buzai(ByVal intKikiFlg_N As Integer) As Int16
        Select Case intKikiFlg_N
            Case 400000 To 409999
                IsPAC_Buzai = 1
            Case 410000 To 419999
                IsPAC_Buzai = 1
        End Select
    End Function

    ''' <summary>
    ''' Reduces a code to its ten-thousands prefix and keeps that prefix only for the groups listed
    ''' below. Some groups are narrowed further by another predicate, and IsSizen_Ten codes are
    ''' finally forced to 0. For example, 60150 gives 6, 60250 gives 0, 120450 gives 12 and 120250
    ''' gives 0.
    ''' </summary>
    Public Function IsKabeFan(ByVal intKikiFlg_N As Integer) As Int16
        '壁ファンの品番のグループを返す
        '部材紐づけ用に、Ist_Flg＝12または18の換気口（給気口）を返す（給気口にしないと換気フィルター部材が登録できない。壁付換気口にはつけなものもあるので）
        Dim intResult As Integer
        Dim intIstFlg As Integer = 0
        ' The division yields a Double, and Int floors it. For example, 130250 / 10000 = 13.025
        ' becomes 13, and 40200 becomes 4.
        intResult = Int(intKikiFlg_N / 10000)
        intIstFlg = intResult
        Select Case intIstFlg
            ' Prefixes 3, 4 and 12 have no body, so the prefix itself is returned. For example,
            ' 30250 gives 3.
            Case 3 '外 ロスナイ 天井(Qhi)＝30100～30400番台

            Case 4 '24時間換気口＝40100～40499
                '外 24時間換気口 フードタイプ
            Case 12 'エアホン用＝120100～120500、125100～125500
            Case 13 'グリル＝130100～130800
                ' For 130250, IsGril_12 gives 1 and the value becomes 12, but the IsSizen_Ten
                ' check below then resets it to 0.
                If IsGril_12(intKikiFlg_N) = 1 Then intIstFlg = 12 Else intIstFlg = 0 'キッチンフード付のグリルファンであればGlil_12扱い
            ' Prefixes 9 and 10 are returned unchanged. A 110000-group code has prefix 11, which
            ' is not listed, so it falls to Case Else and gives 0.
            Case 9, 10 '一般換気、パイプファン、力行等＝90000～110500
            Case 6 '換気フィルター・パネル＝60100～60499
                ' Only 60100–60199 and 60300–60399 keep 6. The 60200 and 60400 blocks become 0.
                If IsKityou_Kabe(intKikiFlg_N) = 1 Then intIstFlg = 6 Else intIstFlg = 0 '外壁換気口（フィルター付き）
            Case 2 '浴室＝20100～20499
                If IsBath_Kabe(intKikiFlg_N) = 1 Then intIstFlg = 2 Else intIstFlg = 0 '浴室壁ファン
            Case 18
                intIstFlg = 0 '用途品番
            Case Else '業務用減災等
                intIstFlg = 0 'その他の換気口
        End Select
        ' This runs after the Select, so it overrides every branch. Any code in 120200–120299,
        ' 125200–125299 or 130200–130299 gives 0.
        If IsSizen_Ten(intKikiFlg_N) = 1 Then intIstFlg = 0
        IsKabeFan = intIstFlg
    End Function

End Module
