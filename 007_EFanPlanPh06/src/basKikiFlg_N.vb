''' <summary>
''' Classifies equipment by an integer code (KikiFlg_N) through fixed numeric ranges, most of them
''' blocks of 100 codes, and adds a few database lookups and duct-size checks that build on those
''' classes. Most functions return a Short flag of 1 or 0. GetInOut, IsYuuatuSangyou, IsSW,
''' Is_KukeiBuzai, IsKabeFan and GetInOutHood return small category numbers instead, and the
''' functions here test results against 1 or 0 rather than Boolean. Functions that start from a part
''' number first turn it into a code with GetKikiFlg_N, then apply a range test. The lookups read
''' tbl_hood, tblBuzaiD or tblHinbanD, and the size checks read frmMain's part and point grids;
''' chkFree_DsizeNew also writes to them. IsPAC and IsPAC_Set also set gintKisyuNo.
''' </summary>
Module basKikiFlg_N
    ''' <summary>
    ''' Machine-selection number shared with the rest of the program. In this module only IsPAC and
    ''' IsPAC_Set write it, and each resets it to 1 before choosing 41 or 51, so a reader sees the
    ''' result of whichever of those two ran last.
    ''' </summary>
    Public gintKisyuNo As Short = 0

    Public Function GetInOut(ByVal intKikiFlg_N As Integer) As Short

        ' Tests disjoint ranges from top to bottom. The first range that holds the code sets the
        ' result, and a code in no range keeps 0. Codes 50101–50602 and 70100–70499 fall into
        ' branches that assign nothing, so they also return 0. Example: 40250 misses every earlier
        ' range, lands in 40200–40299 and returns 2, while 40350 lands in 40300–40399 and returns
        ' 1.
        GetInOut = 0 '1=INNER 2=TEN 3=CASING
        If intKikiFlg_N >= 10100 And intKikiFlg_N <= 10199 Then
            GetInOut = 1 '天井埋込形換気扇
        ElseIf intKikiFlg_N >= 10200 And intKikiFlg_N <= 10299 Then
            GetInOut = 2 '天井埋込形換気扇
        ElseIf intKikiFlg_N >= 20100 And intKikiFlg_N <= 20199 Then
            GetInOut = 2 '浴室換気扇
        ElseIf intKikiFlg_N >= 20200 And intKikiFlg_N <= 20299 Then
            GetInOut = 2 '浴室換気扇
        ElseIf intKikiFlg_N >= 20300 And intKikiFlg_N <= 20399 Then
            GetInOut = 2 '浴室換気扇
        ElseIf intKikiFlg_N >= 20400 And intKikiFlg_N <= 20499 Then
            GetInOut = 2 '浴室換気扇
        ElseIf intKikiFlg_N >= 30001 And intKikiFlg_N <= 30099 Then
            ' The large-fan ranges skip 30000, 30100, 30101, 30200 and 30300, so those exact codes
            ' return 0 here, matching the gaps in IsQhi_All.
            GetInOut = 3 '大風量換気扇
        ElseIf intKikiFlg_N >= 30102 And intKikiFlg_N <= 30199 Then
            GetInOut = 3 '大風量換気扇
        ElseIf intKikiFlg_N >= 30201 And intKikiFlg_N <= 30299 Then
            GetInOut = 3 '大風量換気扇
        ElseIf intKikiFlg_N >= 30301 And intKikiFlg_N <= 30399 Then
            GetInOut = 3 '大風量換気扇
        ElseIf intKikiFlg_N >= 30400 And intKikiFlg_N <= 30499 Then
            GetInOut = 3 '大風量換気扇
        ElseIf intKikiFlg_N >= 40100 And intKikiFlg_N <= 40199 Then
            GetInOut = 1 'パイプファン
        ElseIf intKikiFlg_N >= 40200 And intKikiFlg_N <= 40299 Then
            GetInOut = 2 'パイプファン
        ElseIf intKikiFlg_N >= 40300 And intKikiFlg_N <= 40399 Then
            GetInOut = 1 'パイプファン
        ElseIf intKikiFlg_N >= 40400 And intKikiFlg_N <= 40499 Then
            GetInOut = 2 'パイプファン
        ElseIf intKikiFlg_N >= 50101 And intKikiFlg_N <= 50602 Then
        ElseIf intKikiFlg_N >= 60100 And intKikiFlg_N <= 60199 Then
            GetInOut = 3 '14ZT,14ZTB 壁付
        ElseIf intKikiFlg_N >= 60200 And intKikiFlg_N <= 60299 Then
            GetInOut = 3 '14ZT,14ZTB 天井付
        ElseIf intKikiFlg_N >= 60300 And intKikiFlg_N <= 60399 Then
            GetInOut = 3 '張り出し形
        ElseIf intKikiFlg_N >= 60400 And intKikiFlg_N <= 60499 Then
            GetInOut = 3 '張り出し形
        ElseIf intKikiFlg_N >= 70100 And intKikiFlg_N <= 70199 Then
        ElseIf intKikiFlg_N >= 70200 And intKikiFlg_N <= 70299 Then
        ElseIf intKikiFlg_N >= 70300 And intKikiFlg_N <= 70399 Then
        ElseIf intKikiFlg_N >= 70400 And intKikiFlg_N <= 70499 Then
        ElseIf intKikiFlg_N >= 70400 And intKikiFlg_N <= 70499 Then
        ElseIf intKikiFlg_N >= 80100 And intKikiFlg_N <= 80199 Then
            GetInOut = 2 '連動ダクト用換気扇
        ElseIf intKikiFlg_N >= 80200 And intKikiFlg_N <= 80299 Then
            GetInOut = 2 '連動ダクト用換気扇
        ElseIf intKikiFlg_N >= 80300 And intKikiFlg_N <= 80399 Then
            GetInOut = 2 '連動ダクト用換気扇
        ElseIf intKikiFlg_N >= 80400 And intKikiFlg_N <= 80499 Then
            GetInOut = 3 '連動ダクト用換気扇
        ElseIf intKikiFlg_N >= 90000 And intKikiFlg_N <= 90099 Then
            GetInOut = 2 '一般換気扇
        ElseIf intKikiFlg_N >= 90100 And intKikiFlg_N <= 90199 Then
            GetInOut = 2 '一般換気扇
        ElseIf intKikiFlg_N >= 90200 And intKikiFlg_N <= 90299 Then
            GetInOut = 1 '一般換気扇
        ElseIf intKikiFlg_N >= 100100 And intKikiFlg_N <= 100199 Then
            GetInOut = 1 '有圧換気扇 軸流
        ElseIf intKikiFlg_N >= 100200 And intKikiFlg_N <= 100299 Then
            GetInOut = 2 '有圧換気扇 斜流
        ElseIf intKikiFlg_N >= 100300 And intKikiFlg_N <= 100399 Then
            GetInOut = 1 '有圧換気扇 多翼
        ElseIf intKikiFlg_N >= 100400 And intKikiFlg_N <= 100499 Then
            GetInOut = 2 '有圧換気扇 斜流
        ElseIf intKikiFlg_N >= 110100 And intKikiFlg_N <= 110199 Then
            GetInOut = 2 '中間ダクト用送風機
        ElseIf intKikiFlg_N >= 110500 And intKikiFlg_N <= 110599 Then
            GetInOut = 1 'ダクト用送風機
        ElseIf intKikiFlg_N = 110201 Then
            GetInOut = 1 'T-BOX
        ElseIf intKikiFlg_N >= 110202 And intKikiFlg_N <= 110299 Then
            GetInOut = 2 'T-BOX
        ElseIf intKikiFlg_N >= 110300 And intKikiFlg_N <= 110399 Then
            GetInOut = 2 'T-BOX(圧力固定型)
        ElseIf intKikiFlg_N >= 110400 And intKikiFlg_N <= 110499 Then
            GetInOut = 2 '風速固定型可変式
        ElseIf intKikiFlg_N >= 120100 And intKikiFlg_N <= 120199 Then
            GetInOut = 1 '自然換気
        ElseIf intKikiFlg_N >= 120200 And intKikiFlg_N <= 120299 Then
            GetInOut = 1 '自然換気
        ElseIf intKikiFlg_N >= 120300 And intKikiFlg_N <= 120399 Then
            GetInOut = 1 '自然換気
        ElseIf intKikiFlg_N >= 120400 And intKikiFlg_N <= 120499 Then
            GetInOut = 1 '自然換気
        ElseIf intKikiFlg_N >= 120500 And intKikiFlg_N <= 120599 Then
            GetInOut = 1 '自然換気
        ElseIf intKikiFlg_N >= 125100 And intKikiFlg_N <= 125199 Then
            GetInOut = 2 '自然換気
        ElseIf intKikiFlg_N >= 125200 And intKikiFlg_N <= 125299 Then
            GetInOut = 2 '自然換気
        ElseIf intKikiFlg_N >= 125300 And intKikiFlg_N <= 125399 Then
            GetInOut = 2 '自然換気
        ElseIf intKikiFlg_N >= 125400 And intKikiFlg_N <= 125499 Then
            GetInOut = 2 '自然換気
        ElseIf intKikiFlg_N >= 125500 And intKikiFlg_N <= 125599 Then
            GetInOut = 2 '自然換気
        ElseIf intKikiFlg_N >= 181200 And intKikiFlg_N <= 181249 Then
            GetInOut = 1 'ダクトリード
        ElseIf intKikiFlg_N >= 181250 And intKikiFlg_N <= 181299 Then
            GetInOut = 1 'ユニットファン
        ElseIf intKikiFlg_N >= 181300 And intKikiFlg_N <= 181399 Then
            GetInOut = 1 'ダクトファン
        ElseIf intKikiFlg_N >= 190000 And intKikiFlg_N <= 190099 Then
            GetInOut = 2 'フード形換沸気扇
        ElseIf intKikiFlg_N >= 190100 And intKikiFlg_N <= 190199 Then
            GetInOut = 1 'フード形換沸気扇
        ElseIf intKikiFlg_N >= 190200 And intKikiFlg_N <= 190299 Then
            GetInOut = 1 'フード形換沸気扇
        ElseIf intKikiFlg_N >= 190300 And intKikiFlg_N <= 190399 Then
            GetInOut = 2 'フード形換沸気扇
        ElseIf intKikiFlg_N >= 190400 And intKikiFlg_N <= 190499 Then
            GetInOut = 1 'フード形換沸気扇
        ElseIf intKikiFlg_N >= 130100 And intKikiFlg_N <= 130199 Then
            GetInOut = 3 ' Q型ダンパー
        ElseIf intKikiFlg_N >= 130200 And intKikiFlg_N <= 130299 Then
            GetInOut = 1 'Q型ダンパー
        ElseIf intKikiFlg_N >= 130300 And intKikiFlg_N <= 130399 Then
            GetInOut = 1 'Q型ダンパー
        ElseIf intKikiFlg_N >= 130400 And intKikiFlg_N <= 130499 Then
            GetInOut = 2 'Q型ダンパー
        ElseIf intKikiFlg_N >= 130500 And intKikiFlg_N <= 130599 Then
            GetInOut = 1 '換気装置
        ElseIf intKikiFlg_N >= 130600 And intKikiFlg_N <= 130699 Then
            GetInOut = 2 'フレッシュエア 壁組込形
        ElseIf intKikiFlg_N >= 130700 And intKikiFlg_N <= 130799 Then
            GetInOut = 2 'フレッシュエア インテリア形
        ElseIf intKikiFlg_N >= 250000 And intKikiFlg_N <= 250099 Then
            GetInOut = 1 '空冷ヒートポンプルームエアコンディショナー(RAC)
        ElseIf intKikiFlg_N >= 250100 And intKikiFlg_N <= 250199 Then
            GetInOut = 1 '空冷ヒートポンプMRAC
        ElseIf intKikiFlg_N >= 260000 And intKikiFlg_N <= 269999 Then
            GetInOut = 1 '簡易ビル用マルチエアコン
        ElseIf intKikiFlg_N >= 270000 And intKikiFlg_N <= 279999 Then
            GetInOut = 1 '簡易ビル用マルチエアコン
        ElseIf intKikiFlg_N >= 280000 And intKikiFlg_N <= 289999 Then
            GetInOut = 1 'タクトアイマルチ
        ElseIf intKikiFlg_N >= 290000 And intKikiFlg_N <= 299999 Then
            GetInOut = 1 '天埋防湿パッケージエアコンディショナー
        ElseIf intKikiFlg_N >= 300000 And intKikiFlg_N <= 309999 Then
            GetInOut = 1 'マ・エアセパレートダクト
        ElseIf intKikiFlg_N >= 310000 And intKikiFlg_N <= 319999 Then
            GetInOut = 1 '軽量天井カセットマルチ
        ElseIf intKikiFlg_N >= 320000 And intKikiFlg_N <= 329999 Then
            GetInOut = 1 'ユニットエアコン
        ElseIf intKikiFlg_N >= 330000 And intKikiFlg_N <= 339999 Then
            GetInOut = 1 'ノヅル
        ElseIf intKikiFlg_N >= 400000 And intKikiFlg_N <= 409999 Then
            ' These two blocks assign 0 explicitly, the same as the default, so here they cannot
            ' be told apart from unknown codes; IsPAC_Buzai is the test that picks them out.
            GetInOut = 0 'マルチ エアコン
        ElseIf intKikiFlg_N >= 410000 And intKikiFlg_N <= 419999 Then
            GetInOut = 0 'マルチ エアコン
        End If

    End Function

    Public Function IsYuatu(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 90000–90299 and 100100–100499, which is exactly the union of what IsIppan
        ' and IsYuuatuFan accept; 100000–100099 is not included.
        IsYuatu = 0
        If intKikiFlg_N >= 90000 And intKikiFlg_N <= 90099 Then
            IsYuatu = 1
        ElseIf intKikiFlg_N >= 90100 And intKikiFlg_N <= 90199 Then
            IsYuatu = 1
        ElseIf intKikiFlg_N >= 90200 And intKikiFlg_N <= 90299 Then
            IsYuatu = 1
        ElseIf intKikiFlg_N >= 100100 And intKikiFlg_N <= 100199 Then
            IsYuatu = 1
        ElseIf intKikiFlg_N >= 100200 And intKikiFlg_N <= 100299 Then
            IsYuatu = 1
        ElseIf intKikiFlg_N >= 100300 And intKikiFlg_N <= 100399 Then
            IsYuatu = 1
        ElseIf intKikiFlg_N >= 100400 And intKikiFlg_N <= 100499 Then
            IsYuatu = 1
        End If
    End Function

    Public Function IsTen_In(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 only for 10100–10199, the part of the ceiling range that GetInOut puts in
        ' class 1.
        IsTen_In = 0
        If intKikiFlg_N >= 10100 And intKikiFlg_N <= 10199 Then
            IsTen_In = 1
        End If
    End Function

    Public Function IsTen(ByVal intKikiFlg_N As Integer) As Short
        ' Covers the whole 10100–10299 block, so every code IsTen_In accepts is accepted here too.
        IsTen = 0
        If intKikiFlg_N >= 10100 And intKikiFlg_N <= 10199 Then
            IsTen = 1
        ElseIf intKikiFlg_N >= 10200 And intKikiFlg_N <= 10299 Then
            IsTen = 1
        End If

    End Function

    Public Function IsBath_All(ByVal intKikiFlg_N As Integer) As Short
        ' The four branches together accept 20100–20499 as one continuous range.
        IsBath_All = 0
        If intKikiFlg_N >= 20100 And intKikiFlg_N <= 20199 Then
            IsBath_All = 1
        ElseIf intKikiFlg_N >= 20200 And intKikiFlg_N <= 20299 Then
            IsBath_All = 1
        ElseIf intKikiFlg_N >= 20300 And intKikiFlg_N <= 20399 Then
            IsBath_All = 1
        ElseIf intKikiFlg_N >= 20400 And intKikiFlg_N <= 20499 Then
            IsBath_All = 1
        End If
    End Function

    Public Function IsBath_Kabe(ByVal intKikiFlg_N As Integer) As Short
        ' Only 20300–20399. IsKabeFan relies on this to keep class 2 for bathroom codes in that
        ' block and drop the rest of group 2.
        IsBath_Kabe = 0
        If intKikiFlg_N >= 20300 And intKikiFlg_N <= 20399 Then
            IsBath_Kabe = 1
        End If
    End Function

    Public Function IsQhi_Ten(ByVal intKikiFlg_N As Integer) As Short

        ' Only 30001–30099; 30000 itself returns 0.
        IsQhi_Ten = 0
        If intKikiFlg_N >= 30001 And intKikiFlg_N <= 30099 Then
            IsQhi_Ten = 1
        End If
    End Function

    Public Function IsQhi_All(ByVal intKikiFlg_N As Integer) As Short

        ' Accepts the same five large-fan ranges that GetInOut puts in class 3 within the 30000s,
        ' with the same gaps at 30000, 30100, 30101, 30200 and 30300.
        IsQhi_All = 0
        If intKikiFlg_N >= 30001 And intKikiFlg_N <= 30099 Then
            IsQhi_All = 1
        ElseIf intKikiFlg_N >= 30102 And intKikiFlg_N <= 30199 Then
            IsQhi_All = 1
        ElseIf intKikiFlg_N >= 30201 And intKikiFlg_N <= 30299 Then
            IsQhi_All = 1
        ElseIf intKikiFlg_N >= 30301 And intKikiFlg_N <= 30399 Then
            IsQhi_All = 1
        ElseIf intKikiFlg_N >= 30400 And intKikiFlg_N <= 30499 Then
            IsQhi_All = 1
        End If
    End Function

    Public Function IsQhi_Duct(ByVal intKikiFlg_N As Integer) As Short
        ' Only the 30400–30499 block, the last of the ranges IsQhi_All accepts.
        IsQhi_Duct = 0
        If intKikiFlg_N >= 30400 And intKikiFlg_N <= 30499 Then
            IsQhi_Duct = 1
        End If
    End Function

    Public Function IsPaipe_All(ByVal intKikiFlg_N As Integer) As Short
        ' Four 100-code branches that together accept 40100–40499.
        IsPaipe_All = 0
        If intKikiFlg_N >= 40100 And intKikiFlg_N <= 40199 Then
            IsPaipe_All = 1
        ElseIf intKikiFlg_N >= 40200 And intKikiFlg_N <= 40299 Then
            IsPaipe_All = 1
        ElseIf intKikiFlg_N >= 40300 And intKikiFlg_N <= 40399 Then
            IsPaipe_All = 1
        ElseIf intKikiFlg_N >= 40400 And intKikiFlg_N <= 40499 Then
            IsPaipe_All = 1
        End If
    End Function

    Public Function IsPaipe_All_In(ByVal intKikiFlg_N As Integer) As Short
        ' Picks the 40100s and 40300s, the pipe-fan blocks that GetInOut puts in class 1.
        IsPaipe_All_In = 0
        If intKikiFlg_N >= 40100 And intKikiFlg_N <= 40199 Then
            IsPaipe_All_In = 1
        ElseIf intKikiFlg_N >= 40300 And intKikiFlg_N <= 40399 Then
            IsPaipe_All_In = 1
        End If
    End Function

    Public Function IsPaipe_8(ByVal intKikiFlg_N As Integer) As Short
        ' Lower half of the pipe-fan codes, 40100–40299; IsPaipe_9 covers the upper half.
        IsPaipe_8 = 0
        If intKikiFlg_N >= 40100 And intKikiFlg_N <= 40199 Then
            IsPaipe_8 = 1
        ElseIf intKikiFlg_N >= 40200 And intKikiFlg_N <= 40299 Then
            IsPaipe_8 = 1
        End If
    End Function

    Public Function IsPaipe_8_In(ByVal intKikiFlg_N As Integer) As Short
        ' Only the 40100s, the class 1 part of IsPaipe_8's range.
        IsPaipe_8_In = 0
        If intKikiFlg_N >= 40100 And intKikiFlg_N <= 40199 Then
            IsPaipe_8_In = 1
        End If
    End Function

    Public Function IsPaipe_9(ByVal intKikiFlg_N As Integer) As Short
        ' Upper half of the pipe-fan codes, 40300–40499.
        IsPaipe_9 = 0
        If intKikiFlg_N >= 40300 And intKikiFlg_N <= 40399 Then
            IsPaipe_9 = 1
        ElseIf intKikiFlg_N >= 40400 And intKikiFlg_N <= 40499 Then
            IsPaipe_9 = 1
        End If
    End Function

    Public Function IsPaipe_9_In(ByVal intKikiFlg_N As Integer) As Short
        ' Only the 40300s, the class 1 part of IsPaipe_9's range; IsPaipe_9_Out takes the other
        ' block.
        IsPaipe_9_In = 0
        If intKikiFlg_N >= 40300 And intKikiFlg_N <= 40399 Then
            IsPaipe_9_In = 1
        End If
    End Function

    Public Function IsPaipe_9_Out(ByVal intKikiFlg_N As Integer) As Short
        ' Only the 40400s, the class 2 part of IsPaipe_9's range.
        IsPaipe_9_Out = 0
        If intKikiFlg_N >= 40400 And intKikiFlg_N <= 40499 Then
            IsPaipe_9_Out = 1
        End If
    End Function

    Public Function IsKityou_51(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts 50101–50199; 50100 returns 0.
        IsKityou_51 = 0
        If intKikiFlg_N >= 50101 And intKikiFlg_N <= 50199 Then
            IsKityou_51 = 1
        End If
    End Function

    Public Function IsKityou_51New(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts 50105–50199 and 50600–50699, so 50101–50104 pass IsKityou_51 but not this test.
        ' Example: 50103 returns 0 here and 1 from IsKityou_51.
        IsKityou_51New = 0
        If intKikiFlg_N >= 50105 And intKikiFlg_N <= 50199 Then
            IsKityou_51New = 1
        ElseIf intKikiFlg_N >= 50600 And intKikiFlg_N <= 50699 Then
            IsKityou_51New = 1
        End If
    End Function

    Public Function IsKityou_51NewT(ByVal intKikiFlg_N As Integer) As Short
        ' Only the 50600–50699 block, which IsKityou_51New also accepts.
        IsKityou_51NewT = 0
        If intKikiFlg_N >= 50600 And intKikiFlg_N <= 50699 Then
            IsKityou_51NewT = 1
        End If
    End Function

    Public Function IsKityou_52(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts 50201–50299; 50200 returns 0.
        IsKityou_52 = 0
        If intKikiFlg_N >= 50201 And intKikiFlg_N <= 50299 Then
            IsKityou_52 = 1
        End If
    End Function

    Public Function IsKityou_53(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts 50300–50399 and, unlike IsKityou_51 and IsKityou_52, includes the first code of
        ' its block.
        IsKityou_53 = 0
        If intKikiFlg_N >= 50300 And intKikiFlg_N <= 50399 Then
            IsKityou_53 = 1
        End If
    End Function

    Public Function IsIAQ(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts 50500–50599, a block inside the range GetInOut leaves at 0.
        IsIAQ = 0
        If intKikiFlg_N >= 50500 And intKikiFlg_N <= 50599 Then
            IsIAQ = 1
        End If
    End Function

    Public Function IsIAQ_Filter(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts 150300–150399, a block far from IsIAQ's 50500s.
        IsIAQ_Filter = 0
        If intKikiFlg_N >= 150300 And intKikiFlg_N <= 150399 Then
            IsIAQ_Filter = 1
        End If
    End Function

    Public Function IsKityou_Kabe(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts the 60100s and 60300s. IsKabeFan uses this test to keep class 6 for group 6
        ' codes.
        IsKityou_Kabe = 0
        If intKikiFlg_N >= 60100 And intKikiFlg_N <= 60199 Then
            IsKityou_Kabe = 1
        ElseIf intKikiFlg_N >= 60300 And intKikiFlg_N <= 60399 Then
            IsKityou_Kabe = 1
        End If
    End Function

    Public Function IsKityou_Kabe_New(ByVal intKikiFlg_N As Integer) As Short
        ' Only the 60300s half of IsKityou_Kabe.
        IsKityou_Kabe_New = 0
        If intKikiFlg_N >= 60300 And intKikiFlg_N <= 60399 Then
            IsKityou_Kabe_New = 1
        End If
    End Function

    Public Function IsKityou_Ten(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts the 60200s and 60400s, the complement of IsKityou_Kabe within 60100–60499.
        IsKityou_Ten = 0
        If intKikiFlg_N >= 60200 And intKikiFlg_N <= 60299 Then
            IsKityou_Ten = 1
        ElseIf intKikiFlg_N >= 60400 And intKikiFlg_N <= 60499 Then
            IsKityou_Ten = 1
        End If
    End Function

    Public Function IsKityou_Ten_New(ByVal intKikiFlg_N As Integer) As Short
        ' Only the 60400s half of IsKityou_Ten.
        IsKityou_Ten_New = 0
        If intKikiFlg_N >= 60400 And intKikiFlg_N <= 60499 Then
            IsKityou_Ten_New = 1
        End If
    End Function

    Public Function IsKityou_14ZTB(ByVal intKikiFlg_N As Integer) As Short
        ' Only the single code 60101, which also lies inside IsKityou_Kabe's range.
        IsKityou_14ZTB = 0
        If intKikiFlg_N = 60101 Then
            IsKityou_14ZTB = 1
        End If
    End Function

    Public Function IsGyoumu_Case(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts the 70200s and 70400s.
        IsGyoumu_Case = 0
        If intKikiFlg_N >= 70200 And intKikiFlg_N <= 70299 Then
            IsGyoumu_Case = 1
        ElseIf intKikiFlg_N >= 70400 And intKikiFlg_N <= 70499 Then
            IsGyoumu_Case = 1
        End If
    End Function

    Public Function IsRenji(ByVal intKikiFlg_N As Integer) As Short
        ' Four branches that together accept 80100–80499.
        IsRenji = 0
        If intKikiFlg_N >= 80100 And intKikiFlg_N <= 80199 Then
            IsRenji = 1
        ElseIf intKikiFlg_N >= 80200 And intKikiFlg_N <= 80299 Then
            IsRenji = 1
        ElseIf intKikiFlg_N >= 80300 And intKikiFlg_N <= 80399 Then
            IsRenji = 1
        ElseIf intKikiFlg_N >= 80400 And intKikiFlg_N <= 80499 Then
            IsRenji = 1
        End If
    End Function

    Public Function IsIppan(ByVal intKikiFlg_N As Integer) As Short
        ' Three branches that together accept 90000–90299.
        IsIppan = 0
        If intKikiFlg_N >= 90000 And intKikiFlg_N <= 90099 Then
            IsIppan = 1
        ElseIf intKikiFlg_N >= 90100 And intKikiFlg_N <= 90199 Then
            IsIppan = 1
        ElseIf intKikiFlg_N >= 90200 And intKikiFlg_N <= 90299 Then
            IsIppan = 1
        End If
    End Function

    Public Function IsYuuatuFan(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts 100100–100499; 100000–100099 returns 0.
        IsYuuatuFan = 0
        If intKikiFlg_N >= 100100 And intKikiFlg_N <= 100199 Then
            IsYuuatuFan = 1
        ElseIf intKikiFlg_N >= 100200 And intKikiFlg_N <= 100299 Then
            IsYuuatuFan = 1
        ElseIf intKikiFlg_N >= 100300 And intKikiFlg_N <= 100399 Then
            IsYuuatuFan = 1
        ElseIf intKikiFlg_N >= 100400 And intKikiFlg_N <= 100499 Then
            IsYuuatuFan = 1
        End If
    End Function

    Public Function IsYuuatuSangyou(ByVal intKikiFlg_N As Integer) As Short

        ' Returns a category instead of a flag. It gives 1 for 100300–100499, 2 for 90000–90299
        ' and 100100–100299, and 3 for 190000–190199. It gives 0 for 190200–190499, which are
        ' listed with an explicit 0, and for any code in no range.
        IsYuuatuSangyou = 0
        If intKikiFlg_N >= 100300 And intKikiFlg_N <= 100399 Then
            IsYuuatuSangyou = 1
        ElseIf intKikiFlg_N >= 100400 And intKikiFlg_N <= 100499 Then
            IsYuuatuSangyou = 1
        ElseIf intKikiFlg_N >= 90000 And intKikiFlg_N <= 90099 Then
            IsYuuatuSangyou = 2
        ElseIf intKikiFlg_N >= 90100 And intKikiFlg_N <= 90199 Then
            IsYuuatuSangyou = 2
            ' Inside 90100–90199 the offset from 90100 overrides the 2 just set. Offsets 0, 1, 2
            ' and 4 give 0; offset 3 and every offset from 5 to 99 give 2. Example: 90104 has
            ' offset 4 and returns 0, while 90103 and 90150 return 2.
            Select Case intKikiFlg_N - 90100
                Case 0, 1, 2
                    IsYuuatuSangyou = 0
                Case 3
                    IsYuuatuSangyou = 2
                Case 4
                    IsYuuatuSangyou = 0
                Case Else
                    IsYuuatuSangyou = 2
            End Select
        ElseIf intKikiFlg_N >= 90200 And intKikiFlg_N <= 90299 Then
            IsYuuatuSangyou = 2
        ElseIf intKikiFlg_N >= 100100 And intKikiFlg_N <= 100199 Then
            IsYuuatuSangyou = 2
        ElseIf intKikiFlg_N >= 100200 And intKikiFlg_N <= 100299 Then
            IsYuuatuSangyou = 2
        ElseIf intKikiFlg_N >= 190000 And intKikiFlg_N <= 190099 Then
            IsYuuatuSangyou = 3
        ElseIf intKikiFlg_N >= 190100 And intKikiFlg_N <= 190199 Then
            IsYuuatuSangyou = 3
        ElseIf intKikiFlg_N >= 190200 And intKikiFlg_N <= 190299 Then
            IsYuuatuSangyou = 0
        ElseIf intKikiFlg_N >= 190300 And intKikiFlg_N <= 190399 Then
            IsYuuatuSangyou = 0
        ElseIf intKikiFlg_N >= 190400 And intKikiFlg_N <= 190499 Then
            IsYuuatuSangyou = 0
        End If

    End Function

    Public Function IsTyuukan(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 110101–110199 and 110500–110599; 110100 returns 0. IsDuctFan accepts all
        ' these codes and more.
        IsTyuukan = 0


        If intKikiFlg_N >= 110101 And intKikiFlg_N <= 110199 Then
            IsTyuukan = 1

        ElseIf intKikiFlg_N >= 110500 And intKikiFlg_N <= 110599 Then  ' Dcクロス追加
            IsTyuukan = 1
        End If
    End Function

    Public Function IsTyuukan_BJ(ByVal intKikiFlg_N As Integer) As Short

        ' Only the single code 110104, which also passes IsTyuukan.
        IsTyuukan_BJ = 0


        If intKikiFlg_N = 110104 Then  ' BJボックス異径
            IsTyuukan_BJ = 1
        End If

    End Function

    Public Function IsSizen_All(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts 120100–120599, 125100–125599 and 130200–130299. The last block is also
        ' IsGril_12's range, so those codes pass both tests.
        IsSizen_All = 0


        If intKikiFlg_N >= 120100 And intKikiFlg_N <= 120199 Then
            IsSizen_All = 1
        ElseIf intKikiFlg_N >= 120200 And intKikiFlg_N <= 120299 Then
            IsSizen_All = 1
        ElseIf intKikiFlg_N >= 120300 And intKikiFlg_N <= 120399 Then
            IsSizen_All = 1
        ElseIf intKikiFlg_N >= 120400 And intKikiFlg_N <= 120499 Then
            IsSizen_All = 1
        ElseIf intKikiFlg_N >= 120500 And intKikiFlg_N <= 120599 Then
            IsSizen_All = 1
        ElseIf intKikiFlg_N >= 130200 And intKikiFlg_N <= 130299 Then
            IsSizen_All = 1
        ElseIf intKikiFlg_N >= 125100 And intKikiFlg_N <= 125199 Then
            IsSizen_All = 1
        ElseIf intKikiFlg_N >= 125200 And intKikiFlg_N <= 125299 Then
            IsSizen_All = 1
        ElseIf intKikiFlg_N >= 125300 And intKikiFlg_N <= 125399 Then
            IsSizen_All = 1
        ElseIf intKikiFlg_N >= 125400 And intKikiFlg_N <= 125499 Then
            IsSizen_All = 1
        ElseIf intKikiFlg_N >= 125500 And intKikiFlg_N <= 125599 Then
            IsSizen_All = 1
        End If
    End Function

    Public Function IsSizen_Ten(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts the 200s sub-block of each series: the 120200s, 125200s and 130200s. IsKabeFan
        ' applies this test last and forces its result to 0 for these codes.
        IsSizen_Ten = 0


        If intKikiFlg_N >= 120200 And intKikiFlg_N <= 120299 Then
            IsSizen_Ten = 1
        ElseIf intKikiFlg_N >= 130200 And intKikiFlg_N <= 130299 Then
            IsSizen_Ten = 1
        ElseIf intKikiFlg_N >= 125200 And intKikiFlg_N <= 125299 Then
            IsSizen_Ten = 1
        End If
    End Function

    Public Function IsSizen_Kamati(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts the 400s sub-block of the 120000 and 125000 series.
        IsSizen_Kamati = 0


        If intKikiFlg_N >= 120400 And intKikiFlg_N <= 120499 Then
            IsSizen_Kamati = 1
        ElseIf intKikiFlg_N >= 125400 And intKikiFlg_N <= 125499 Then
            IsSizen_Kamati = 1
        End If
    End Function

    Public Function IsSizen_YHood(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts the 500s sub-block of the 120000 and 125000 series. getSizenYhood_Hon applies
        ' this test to the body part it finds.
        IsSizen_YHood = 0


        If intKikiFlg_N >= 120500 And intKikiFlg_N <= 120599 Then
            IsSizen_YHood = 1
        ElseIf intKikiFlg_N >= 125500 And intKikiFlg_N <= 125599 Then
            IsSizen_YHood = 1
        End If
    End Function

    Public Function IsSizen_EA(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts all of 125100–125599 plus 190300–190399. None of the 120000 series is included.
        IsSizen_EA = 0


        If intKikiFlg_N >= 125100 And intKikiFlg_N <= 125199 Then
            IsSizen_EA = 1
        ElseIf intKikiFlg_N >= 125200 And intKikiFlg_N <= 125299 Then
            IsSizen_EA = 1
        ElseIf intKikiFlg_N >= 125300 And intKikiFlg_N <= 125399 Then
            IsSizen_EA = 1
        ElseIf intKikiFlg_N >= 125400 And intKikiFlg_N <= 125499 Then
            IsSizen_EA = 1
        ElseIf intKikiFlg_N >= 125500 And intKikiFlg_N <= 125599 Then
            IsSizen_EA = 1
        ElseIf intKikiFlg_N >= 190300 And intKikiFlg_N <= 190399 Then
            IsSizen_EA = 1
        End If

    End Function

    Public Function IsGril_12(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts 130200–130299, the block IsKabeFan turns into class 12.
        IsGril_12 = 0
        If intKikiFlg_N >= 130200 And intKikiFlg_N <= 130299 Then
            IsGril_12 = 1
        End If
    End Function

    Public Function IsQhi_Hood(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts 140100–140199.
        IsQhi_Hood = 0
        If intKikiFlg_N >= 140100 And intKikiFlg_N <= 140199 Then
            IsQhi_Hood = 1
        End If
    End Function

    Public Function IsSonota(ByVal intKikiFlg_N As Integer) As Short

        ' Accepts 180000–180699, 180800–180999 and 181200–181399. The 180700s and 181000–181199
        ' return 0.
        IsSonota = 0

        If intKikiFlg_N >= 180000 And intKikiFlg_N <= 180099 Then
            IsSonota = 1
        ElseIf intKikiFlg_N >= 180100 And intKikiFlg_N <= 180199 Then
            IsSonota = 1
        ElseIf intKikiFlg_N >= 180200 And intKikiFlg_N <= 180299 Then
            IsSonota = 1
        ElseIf intKikiFlg_N >= 180300 And intKikiFlg_N <= 180399 Then
            IsSonota = 1
        ElseIf intKikiFlg_N >= 180400 And intKikiFlg_N <= 180499 Then
            IsSonota = 1
        ElseIf intKikiFlg_N >= 180500 And intKikiFlg_N <= 180599 Then
            IsSonota = 1
        ElseIf intKikiFlg_N >= 180600 And intKikiFlg_N <= 180699 Then
            IsSonota = 1
        ElseIf intKikiFlg_N >= 180800 And intKikiFlg_N <= 180899 Then
            IsSonota = 1
        ElseIf intKikiFlg_N >= 180900 And intKikiFlg_N <= 180999 Then
            IsSonota = 1
        ElseIf intKikiFlg_N >= 181200 And intKikiFlg_N <= 181249 Then
            IsSonota = 1
        ElseIf intKikiFlg_N >= 181250 And intKikiFlg_N <= 181299 Then
            IsSonota = 1
        ElseIf intKikiFlg_N >= 181300 And intKikiFlg_N <= 181399 Then
            IsSonota = 1
        End If

    End Function
    Public Function IsHeyaKan(ByVal intKikiFlg_N As Integer) As Short

        ' Only 180100–180199, one of IsSonota's blocks.
        IsHeyaKan = 0

        If intKikiFlg_N >= 180100 And intKikiFlg_N <= 180199 Then
            IsHeyaKan = 1
        End If

    End Function

    Public Function IsSW(ByVal intKikiFlg_N As Integer) As Short

        ' Returns 1 for 210000–210099, 2 for 210200–210299 and 1 again for 210300–219999. The
        ' 210100s return 0. Example: 210250 returns 2 and 210150 returns 0.
        IsSW = 0


        If intKikiFlg_N >= 210000 And intKikiFlg_N <= 210099 Then       ' SW
            IsSW = 1
        ElseIf intKikiFlg_N >= 210200 And intKikiFlg_N <= 210299 Then       ' VSW
            IsSW = 2
        ElseIf intKikiFlg_N >= 210300 And intKikiFlg_N <= 219999 Then   ' 配線器具
            IsSW = 1
        End If

    End Function

    Public Function IsGyoumu10(ByVal intKikiFlg_N As Integer) As Short
        ' Two branches that together accept 70300–70499.
        IsGyoumu10 = 0
        If intKikiFlg_N >= 70300 And intKikiFlg_N <= 70399 Then
            IsGyoumu10 = 1
        ElseIf intKikiFlg_N >= 70400 And intKikiFlg_N <= 70499 Then
            IsGyoumu10 = 1
        End If

    End Function

    Public Function IsGyoumu12(ByVal intKikiFlg_N As Integer) As Short
        ' Only two exact codes, 70301 and 70401, one from each of IsGyoumu10's blocks.
        IsGyoumu12 = 0
        If intKikiFlg_N = 70301 Then
            IsGyoumu12 = 1
        ElseIf intKikiFlg_N = 70401 Then
            IsGyoumu12 = 1
        End If

    End Function

    '//エアコン
    Public Function IsAir(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts 250000–250099.
        IsAir = 0

        If intKikiFlg_N >= 250000 And intKikiFlg_N <= 250099 Then
            IsAir = 1
        End If

    End Function
    '// ﾀﾞｸﾄ用エアコン
    Public Function IsAirRAC(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts 250100–250199, the block right after IsAir's.
        IsAirRAC = 0

        If intKikiFlg_N >= 250100 And intKikiFlg_N <= 250199 Then
            IsAirRAC = 1
        End If

    End Function
    '//ＶＡＶ
    Public Function IsVAV(ByVal intKikiFlg_N As Integer) As Short
        ' Only the single code 150603.
        IsVAV = 0

        If intKikiFlg_N = 150603 Then
            IsVAV = 1
        End If
    End Function
    Public Function IsTY(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts 150900–150999.
        IsTY = 0

        If intKikiFlg_N >= 150900 And intKikiFlg_N <= 150999 Then
            IsTY = 1
        End If
    End Function

    '////////////////////////////////////////////////////////////////////////////////////////////////////////
    '//  機能:   ﾌｰﾄﾞの風速の有無
    '//  戻値:   int 0=該当なし
    '//          int 1=天井付
    '//          int 2=壁付
    '//          int 3=両方
    '////////////////////////////////////////////////////////////////////////////////////////////////////////
    Public Function GetInOutHood(ByVal strHinban As String) As Short

        ' -1 marks a zeta value that was never read. Both variables keep it when no tbl_hood row
        ' matches the part number, which the test below turns into 0.
        Dim sngZetaEA As Single = -1.0
        Dim sngZetaOA As Single = -1.0

        GetInOutHood = 0


        'フード一覧
        gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H='" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_H"
        ' The part number has each apostrophe doubled, so it stays inside the SQL string literal.
        ' The query runs on the shared gcmdMst command and gdbRDMst reader, and only the first row
        ' is used because Exit While leaves after one read.
        gdbRDMst = gcmdMst.ExecuteReader
        While gdbRDMst.Read
            sngZetaEA = CSngSafty(gdbRDMst("zetaEA").ToString)
            sngZetaOA = CSngSafty(gdbRDMst("zetaOA").ToString)
            Exit While
        End While

        ' The shared reader is closed before the zeta values are judged, so it is released on the
        ' single path out of the query, whatever branch follows.
        gdbRDMst.Close()

        ' 999 in a zeta column marks that side as absent for this test. EA alone at 999 gives 1
        ' and OA alone at 999 gives 2. Neither at 999 gives 3, while both at 999, or no row, gives
        ' 0. Example: zetaEA 999 with zetaOA 1.5 returns 1.
        If sngZetaEA = -1.0 And sngZetaOA = -1.0 Then
            GetInOutHood = 0
        ElseIf sngZetaEA = 999.0 And sngZetaOA <> 999.0 Then
            GetInOutHood = 1 '天井付
        ElseIf sngZetaEA <> 999.0 And sngZetaOA = 999.0 Then
            GetInOutHood = 2 '壁付
        ElseIf sngZetaEA <> 999.0 And sngZetaOA <> 999.0 Then
            GetInOutHood = 3  '両方
        Else
            GetInOutHood = 0
        End If

    End Function

    '// 自然換気用のYフードがあるか調べる
    Public Function getSizenYhood(ByVal intHontID As Short) As String

        Dim cmdSelect As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim strHinban As String = ""
        Dim intBuzaiID As Short = 0
        Dim strBuzaiID As String

        ' Returns the trimmed part number of the unit's first row whose Kigou is E or F, with rows
        ' taken in BuzaiID order. The result stays empty when the unit has no rows or no such row.
        getSizenYhood = ""

        cmdSelect = New OleDb.OleDbCommand

        cmdSelect.Connection = gcnDatabase
        cmdSelect.CommandText = "select * from tblBuzaiD WHERE HontID=" & intHontID & " ORDER BY HontID,BuzaiID"

        ' intHontID is written into the SQL as a number. The command borrows gcnDatabase, which
        ' must be open when ExecuteReader runs.
        rs = cmdSelect.ExecuteReader
        If Not rs.HasRows Then
            GoTo getSizenYhood_Exit
        End If

        Do While rs.Read
            ' The first match jumps straight to the exit label, so later E or F rows are never
            ' read and the reader is still closed there.
            If rs("Kigou").ToString = "E" Or rs("Kigou").ToString = "F" Then 'EF品番
                strHinban = Trim(rs("Hinban").ToString)
                strBuzaiID = rs("BuzaiID").ToString
                intBuzaiID = CIntSafty(strBuzaiID)
                GoTo getSizenYhood_Exit
            End If
        Loop

' The no-rows path, the match path and the end of the loop all reach this label, so the reader is
' closed on every normal exit.
getSizenYhood_Exit:
        rs.Close()

        getSizenYhood = strHinban
    End Function

    '// 自然換気用のYフードがあるか調べる
    Public Function getSizenYhood_Hon(ByVal intHontID As Short) As Short

        Dim cmdSelect As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim strHinban As String = ""
        Dim intBuzaiID As Short = 0
        Dim intTempA As Short = 0
        Dim strBuzaiID As String

        ' Returns 1 when the unit's body part has a code in IsSizen_YHood's ranges, else 0. The
        ' body part is the first row, in BuzaiID order, whose Kigou is D, V or v.
        getSizenYhood_Hon = 0

        cmdSelect = New OleDb.OleDbCommand

        cmdSelect.Connection = gcnDatabase
        cmdSelect.CommandText = "select * from tblBuzaiD WHERE HontID=" & intHontID & " ORDER BY HontID,BuzaiID"

        rs = cmdSelect.ExecuteReader
        If Not rs.HasRows Then
            GoTo getSizenYhood_Exit
        End If

        ' Lower-case v is tested alongside V, so both spellings count as a body row, and the first
        ' such row ends the scan.
        Do While rs.Read
            '// D  ダクト換気扇
            '// V  VOX換気扇本体
            If rs("Kigou").ToString = "D" Or rs("Kigou").ToString = "V" Or rs("Kigou").ToString = "v" Then '本体
                strHinban = Trim(rs("Hinban").ToString)
                strBuzaiID = rs("BuzaiID").ToString
                intBuzaiID = CIntSafty(strBuzaiID)
                GoTo getSizenYhood_Exit
            End If
        Loop

getSizenYhood_Exit:
        rs.Close()

        ' The part number is converted and tested only after the reader is closed, on the no-rows
        ' path and the match path alike.
        If IsSizen_YHood(GetKikiFlg_N(strHinban)) = 1 Then
            intTempA = 1
        Else
            intTempA = 0
        End If


        getSizenYhood_Hon = intTempA


        Exit Function

    End Function

    Public Function Is_YHood(ByVal intKikiFlg_N As Integer) As Short

        ' Returns 1 for 140300–140399 and 144302–144303. 144300–144301 sets 0 explicitly;
        ' IsHoodNon accepts those two codes. Example: 144302 returns 1 here and from IsHoodNon,
        ' while 144300 returns 0 here and 1 there.
        Is_YHood = 0

        If intKikiFlg_N >= 140300 And intKikiFlg_N <= 140399 Then
            Is_YHood = 1

        ElseIf intKikiFlg_N >= 144300 And intKikiFlg_N <= 144301 Then
            Is_YHood = 0

        ElseIf intKikiFlg_N >= 144302 And intKikiFlg_N <= 144303 Then
            Is_YHood = 1

        End If

    End Function

    'ダクトサイズ同じか？
    Public Function chkHood_Dsize(ByVal intBuzaiID As Integer, ByVal intDsize_D As Short, ByVal intDsize_EF As Short) As Boolean

        Dim strKigou As String = ""
        Dim intRowC As Short = 0
        Dim intKikiFlg_N As Integer = 0

        ' Returns True only when three things hold: the part is on the part grid, its code passes
        ' Is_YHood, and the duct size is at most the EF size. Every other path leaves False.
        ' chkFree_DsizeNew uses True to skip its diameter mismatch error.
        chkHood_Dsize = False

        ' The ID is looked up as text in the part grid with the same FindRow arguments used by
        ' every part lookup in this module. -1 means not found, and the function then returns
        ' False through the exit label.
        intRowC = frmMain.flexBuzai.FindRow(CStr(intBuzaiID), 1, 2, False, True, False)
        If intRowC = -1 Then
            GoTo chkHood_Dsize_Exit
        End If

        ' Column 3 is passed to GetKikiFlg_N here, the same column that chkFree_DsizeNew reads as
        ' the part number.
        strKigou = frmMain.flexBuzai.Item(intRowC, 3)
        intKikiFlg_N = GetKikiFlg_N(strKigou)
        If Is_YHood(intKikiFlg_N) = 0 Then
            Exit Function
        End If


        ' Equal sizes count as a fit. Example: duct 100 against EF 100 or 150 gives True; duct 150
        ' against EF 100 gives False.
        If intDsize_D <= intDsize_EF Then
            chkHood_Dsize = True
        End If

chkHood_Dsize_Exit:
    End Function

    '// 自由形部材タイプ相手フリーのダクトサイズは適切な値ですか?
    Public Function chkFree_Dsize(ByVal intBuzaiID As Integer) As Short

        Dim strKigou As String = ""
        Dim intRowC As Short = 0
        Dim intDsize_D As Short = 0
        Dim intDsize_H As Short = 0
        Dim intDsize_W As Short = 0
        Dim strTempAry() As String = {}
        Dim intTemp1 As Short = 0
        Dim bytTemp1 As Short
        Dim bytTemp2 As Short

        ' Returns 1 when the free part's sizes are set. It returns 90 when an A0 part lacks a
        ' valid diameter and 91 when an A1 part lacks a valid height or width. It returns 0 when
        ' the part is not on the grid or its column 15 value is neither A0 nor A1.
        chkFree_Dsize = 0


        intRowC = frmMain.flexBuzai.FindRow(CStr(intBuzaiID), 1, 2, False, True, False)
        If intRowC = -1 Then
            GoTo chkFree_Dsize_Exit
        End If

        ' Column 15 holds the free part type that the Select below branches on.
        strKigou = frmMain.flexBuzai.Item(intRowC, 15)

        ' Sizes come from the drawn shapes, walked over the collection's 1-based range. Each
        ' shape's strStrings is split on commas, and field 6 is compared with the part ID. Fields
        ' 8, 9 and 10 give diameter, height and width. If no shape matches, all three stay 0 and
        ' the checks below fail.
        For intTemp1 = 1 To mcolZukeis.Count()

            With CType(mcolZukeis.Item(intTemp1), Zukei)
                SplitStringByDelimiter(.strStrings, strTempAry, ",")
            End With

            If CIntSafty(strTempAry(6)) = intBuzaiID Then
                intDsize_D = CIntSafty(strTempAry(8))
                intDsize_H = CIntSafty(strTempAry(9))
                intDsize_W = CIntSafty(strTempAry(10))
                Exit For
            End If

        Next

        Select Case strKigou
            ' A valid size is strictly between 0 and 999, so an A0 diameter of 100 returns 1,
            ' while 0 or 999 returns 90.
            Case "A0"
                chkFree_Dsize = 90
                If intDsize_D > 0 And intDsize_D < 999 Then
                    chkFree_Dsize = 1
                End If
                Exit Function
            ' A1 needs both height and width in range. Example: height 150 with width 0 sets only
            ' bytTemp1 and returns 91; height 150 with width 200 returns 1.
            Case "A1"
                chkFree_Dsize = 91
                bytTemp1 = 0
                bytTemp2 = 0
                If intDsize_H > 0 And intDsize_H < 999 Then
                    bytTemp1 = 1
                End If
                If intDsize_W > 0 And intDsize_W < 999 Then
                    bytTemp2 = 1
                End If
                If bytTemp1 = 1 And bytTemp2 = 1 Then
                    chkFree_Dsize = 1
                End If
                Exit Function
            ' Any other type returns 0 without looking at sizes.
            Case Else
                chkFree_Dsize = 0
                Exit Function
        End Select

chkFree_Dsize_Exit:
    End Function

    Public Function chkFree_DsizeNew(ByVal intBuzaiID As Integer, ByVal intMotoBuzaiID As Integer, ByVal intMotoBuzaiSubNo As Integer, ByRef strErrMes As String) As Short

        Dim strKigou As String = ""
        Dim intRowC As Short = 0
        Dim intRowM As Short = 0
        Dim intDsize_D As Short = 0
        Dim intDsize_H As Short = 0
        Dim intDsize_W As Short = 0
        Dim intMsizeW As Short = 0
        Dim intMsizeH As Short = 0
        Dim strMotoKigou As String = ""
        Dim intMDsize_D As Short = 0
        Dim intMDsize_H As Short = 0
        Dim intMDsize_W As Short = 0
        Dim strHinban As String = ""
        Dim intRowP As Short = 0
        Dim i As Short

        ' Result codes follow chkFree_Dsize. 1 means the free duct's size is set and agrees with
        ' the part it joins. 90 (A0) or 91 (A1) means a size is missing or differs, and strErrMes
        ' then holds the message. 0 means a grid lookup failed or the type is neither A0 nor A1.
        ' strErrMes is reset so no message outlives the call.
        chkFree_DsizeNew = 0
        strErrMes = ""

        intRowC = frmMain.flexBuzai.FindRow(CStr(intBuzaiID), 1, 2, False, True, False)
        If intRowC = -1 Then
            GoTo chkFree_DsizeNew_Exit
        End If

        ' The free part's own type comes from column 15, and its diameter, width and height from
        ' the BuzaiIndex size columns of its part row.
        strKigou = frmMain.flexBuzai.Item(intRowC, 15)
        intDsize_D = CIntSafty(frmMain.flexBuzai.Item(intRowC, basSetDuctA.BuzaiIndex.Dsize))
        intDsize_W = CIntSafty(frmMain.flexBuzai.Item(intRowC, basSetDuctA.BuzaiIndex.DsizeW))
        intDsize_H = CIntSafty(frmMain.flexBuzai.Item(intRowC, basSetDuctA.BuzaiIndex.DsizeH))

        ' The joined (moto) part is read the same way. Column 4 gives its starting type letter and
        ' column 3 its part number, which is used only in the error messages.
        intRowM = frmMain.flexBuzai.FindRow(CStr(intMotoBuzaiID), 1, 2, False, True, False)
        If intRowM = -1 Then
            GoTo chkFree_DsizeNew_Exit
        End If

        strMotoKigou = frmMain.flexBuzai.Item(intRowM, 4)
        intMDsize_D = CIntSafty(frmMain.flexBuzai.Item(intRowM, basSetDuctA.BuzaiIndex.Dsize))
        intMDsize_W = CIntSafty(frmMain.flexBuzai.Item(intRowM, basSetDuctA.BuzaiIndex.DsizeW))
        intMDsize_H = CIntSafty(frmMain.flexBuzai.Item(intRowM, basSetDuctA.BuzaiIndex.DsizeH))

        strHinban = Trim(frmMain.flexBuzai.Item(intRowM, 3))

        ' A point row for the moto part is required: without one the function exits with 0 before
        ' any check. The scan then runs from that row to the grid's last row and stops at the
        ' first row whose column 1 equals intMotoBuzaiSubNo. That row's type and sizes replace the
        ' ones taken from the part row.
        intRowP = frmMain.flexPoint.FindRow(CStr(intMotoBuzaiID), 1, 0, False, True, False)
        If intRowP = -1 Then
            GoTo chkFree_DsizeNew_Exit
        End If

        For i = intRowP To frmMain.flexPoint.Rows.Count - 1
            If frmMain.flexPoint.Item(i, 1) = intMotoBuzaiSubNo Then
                strMotoKigou = frmMain.flexPoint.Item(i, 2)
                intMDsize_D = CIntSafty(frmMain.flexPoint.Item(i, basSetDuctA.PointIndex.Dsize))
                intMDsize_W = CIntSafty(frmMain.flexPoint.Item(i, basSetDuctA.PointIndex.DsizeW))
                intMDsize_H = CIntSafty(frmMain.flexPoint.Item(i, basSetDuctA.PointIndex.DsizeH))

                ' An eaves fan point (P/p) and a kitchen hood's port (h, placed without a size: frmPropK's
                ' OK gives it the joined duct's) take the connecting duct's sizes, which are also
                ' written into flexPoint columns 6, 11 and 12 (and, for the hood, into its part row's
                ' size, as frmPropK's OK writes it). This call therefore changes the grids, and the
                ' comparisons below see D, W and H equal to the duct's own.
                If strMotoKigou = "P" Or strMotoKigou = "p" Or strMotoKigou = "h" Then '軒先換気扇
                    intMDsize_D = intDsize_D
                    intMDsize_W = intDsize_W
                    intMDsize_H = intDsize_H
                    frmMain.flexPoint.Item(i, 6) = intMDsize_D
                    frmMain.flexPoint.Item(i, 11) = intMDsize_W
                    frmMain.flexPoint.Item(i, 12) = intMDsize_H
                    If strMotoKigou = "h" And intMDsize_D > 0 Then frmMain.flexBuzai.Item(intRowM, basSetDuctA.BuzaiIndex.Dsize) = intMDsize_D
                End If

                Exit For
            End If
        Next

        ' First the free duct's own size must be valid, with the same exclusive 0-to-999 bounds as
        ' chkFree_Dsize; a duct that passes moves on to the comparison below. Any other type exits
        ' with 0 and no message.
        Select Case strKigou
            Case "A0"
                chkFree_DsizeNew = 90
                If intDsize_D > 0 And intDsize_D < 999 Then
                    chkFree_DsizeNew = 1
                End If
            Case "A1"
                chkFree_DsizeNew = 91
                intMsizeW = 0
                intMsizeH = 0
                If intDsize_W > 0 And intDsize_W < 999 Then
                    intMsizeW = 1
                End If
                If intDsize_H > 0 And intDsize_H < 999 Then
                    intMsizeH = 1
                End If
                If intMsizeW = 1 And intMsizeH = 1 Then
                    chkFree_DsizeNew = 1
                End If
            Case Else
                chkFree_DsizeNew = 0
                Exit Function
        End Select

        ' 90 or 91 here means the duct has no usable size and is reported as not set. Only a
        ' result of 1 goes on to the comparison with the joined point, which may still lower it to
        ' 90 or 91.
        Select Case chkFree_DsizeNew
            Case 90, 91
                strErrMes = "ダクトサイズが設定されていません。"

            Case 1

                Select Case strKigou
                    Case "A0"
                        ' A round A0 duct needs a joined port with the same diameter and no width;
                        ' a width other than 0 means a rectangular port. Example: duct 100 against
                        ' port D 100, W 0 keeps 1. Against D 150 it becomes 90, and against D 100
                        ' with W 200, H 100 it also becomes 90.
                        Select Case strMotoKigou
                            Case "E", "F"
                                Debug.Print(intMDsize_D & vbTab & intMDsize_W & vbTab & intDsize_D & vbTab & intDsize_W)

                                ' Hood ends (E/F) get one extra pass. When chkHood_Dsize finds a
                                ' Y-hood whose port is at least the duct's size, the empty Then
                                ' branch keeps 1 even if the diameters differ. Example: duct 100
                                ' into a Y-hood port of 150 keeps 1.
                                If chkHood_Dsize(intMotoBuzaiID, intDsize_D, intMDsize_D) Then
                                Else
                                    If intDsize_D <> intMDsize_D Then        'Eﾀﾞｸﾄが途中にあるとき
                                        chkFree_DsizeNew = 90
                                        strErrMes = "ダクトサイズが違います。" & vbCrLf & _
                                                    "　品  番： " & strHinban & vbCrLf & _
                                                    "  　(ﾀﾞｸﾄ径 " & intMDsize_D & "φ)" & vbCrLf & _
                                                    "　接続ﾀﾞｸﾄ： " & intDsize_D & "φ"

                                    Else
                                        If intMDsize_W <> 0 Then
                                            chkFree_DsizeNew = 90
                                            strErrMes = "ダクトサイズが違います。" & vbCrLf & _
                                                        "　品  番： " & strHinban & vbCrLf & _
                                                        "  　(ﾀﾞｸﾄｻｲｽﾞ 横 " & intMDsize_W & "mm" & " X 縦 " & intMDsize_H & "mm)" & vbCrLf & _
                                                        "　接続ﾀﾞｸﾄ： " & intDsize_D & "φ"
                                        End If
                                    End If


                                End If
                            ' Every other point type gets the same diameter-then-width check as
                            ' the E/F case, without the Y-hood exception.
                            Case Else
                                If intDsize_D <> intMDsize_D Then
                                    chkFree_DsizeNew = 90
                                    strErrMes = "ダクトサイズが違います。" & vbCrLf & _
                                                "　品  番： " & strHinban & vbCrLf & _
                                                "  　(ﾀﾞｸﾄ径 " & intMDsize_D & "φ)" & vbCrLf & _
                                                "　接続ﾀﾞｸﾄ： " & intDsize_D & "φ"
                                Else
                                    If intMDsize_W <> 0 Then
                                        chkFree_DsizeNew = 90
                                        strErrMes = "ダクトサイズが違います。" & vbCrLf & _
                                                    "　品  番： " & strHinban & vbCrLf & _
                                                    "  　(ﾀﾞｸﾄｻｲｽﾞ 横 " & intMDsize_W & "mm" & " X 縦 " & intMDsize_H & "mm)" & vbCrLf & _
                                                    "　接続ﾀﾞｸﾄ： " & intDsize_D & "φ"
                                    End If
                                End If

                        End Select

                    ' A rectangular A1 duct needs a rectangular port (width not 0) with the same
                    ' width and height. A round port (width 0) is reported with its diameter.
                    ' Example: duct 200 x 100 keeps 1 against port 200 x 100, and becomes 91
                    ' against 200 x 150 or against a round port.
                    Case "A1"
                        Select Case strMotoKigou
                            Case "D", "V", "v"
                                If intMDsize_W = 0 Then
                                    chkFree_DsizeNew = 91
                                    strErrMes = "ダクトサイズが違います。" & vbCrLf & _
                                                "　品  番： " & strHinban & vbCrLf & _
                                                "  　(ﾀﾞｸﾄ径 " & intMDsize_D & "φ)" & vbCrLf & _
                                                "  接続ﾀﾞｸﾄ： 横 " & intDsize_W & "mm" & " X 縦 " & intDsize_H & "mm"
                                Else
                                    If intDsize_W = intMDsize_W And intDsize_H = intMDsize_H Then
                                    Else
                                        chkFree_DsizeNew = 91
                                        strErrMes = "ダクトサイズが違います。" & vbCrLf & _
                                                    "　品  番： " & strHinban & vbCrLf & _
                                                    "  　(ﾀﾞｸﾄｻｲｽﾞ 横 " & intMDsize_W & "mm" & " X 縦 " & intMDsize_H & "mm)" & vbCrLf & _
                                                    "  接続ﾀﾞｸﾄ： 横 " & intDsize_W & "mm" & " X 縦 " & intDsize_H & "mm"
                                    End If
                                End If
                            ' X, Y and h ends are not compared at all, so an A1 duct whose own
                            ' sizes are valid keeps 1 against them.
                            Case "X", "Y", "h"
                            Case "E", "F"
                                Debug.Print(intMDsize_D & vbTab & intMDsize_W & vbTab & intDsize_D & vbTab & intDsize_W)
                                ' As in the A0 case, a Y-hood end that chkHood_Dsize accepts skips
                                ' the rectangle comparison; the value passed is the duct's
                                ' diameter column.
                                If chkHood_Dsize(intMotoBuzaiID, intDsize_D, intMDsize_D) Then

                                Else
                                    If intMDsize_W = 0 Then
                                        chkFree_DsizeNew = 91
                                        strErrMes = "ダクトサイズが違います。" & vbCrLf & _
                                                    "　品  番： " & strHinban & vbCrLf & _
                                                    "  　(ﾀﾞｸﾄ径 " & intMDsize_D & "φ)" & vbCrLf & _
                                                    "  接続ﾀﾞｸﾄ： 横 " & intDsize_W & "mm" & " X 縦 " & intDsize_H & "mm"
                                    Else
                                        If intDsize_W = intMDsize_W And intDsize_H = intMDsize_H Then
                                        Else
                                            chkFree_DsizeNew = 91
                                            strErrMes = "ダクトサイズが違います。" & vbCrLf & _
                                                        "　品  番： " & strHinban & vbCrLf & _
                                                        "  　(ﾀﾞｸﾄｻｲｽﾞ 横 " & intMDsize_W & "mm" & " X 縦 " & intMDsize_H & "mm)" & vbCrLf & _
                                                        "  接続ﾀﾞｸﾄ： 横 " & intDsize_W & "mm" & " X 縦 " & intDsize_H & "mm"
                                        End If
                                    End If
                                End If

                            ' Any other end type gets the same rectangle check as D, V and v.
                            Case Else
                                If intMDsize_W = 0 Then
                                    chkFree_DsizeNew = 91
                                    strErrMes = "ダクトサイズが違います。" & vbCrLf & _
                                                "　品  番： " & strHinban & vbCrLf & _
                                                "  　(ﾀﾞｸﾄ径 " & intMDsize_D & "φ)" & vbCrLf & _
                                                "  接続ﾀﾞｸﾄ： 横 " & intDsize_W & "mm" & " X 縦 " & intDsize_H & "mm"
                                Else
                                    If intDsize_W = intMDsize_W And intDsize_H = intMDsize_H Then
                                    Else
                                        chkFree_DsizeNew = 91
                                        strErrMes = "ダクトサイズが違います。" & vbCrLf & _
                                                    "　品  番： " & strHinban & vbCrLf & _
                                                    "  　(ﾀﾞｸﾄｻｲｽﾞ 横 " & intMDsize_W & "mm" & " X 縦 " & intMDsize_H & "mm)" & vbCrLf & _
                                                    "  接続ﾀﾞｸﾄ： 横 " & intDsize_W & "mm" & " X 縦 " & intDsize_H & "mm"
                                    End If
                                End If
                        End Select
                    Case Else
                End Select

        End Select

' The early exits for missing grid rows land here with the result still 0 and strErrMes still
' reset.
chkFree_DsizeNew_Exit:

    End Function

    Public Function Is_KukeiBuzai(ByVal intKikiFlg_N As Integer) As Short
        ' Returns a category for each 100-code block in 151100–151999: 10 and 11 for the 151800s
        ' and 151900s, and 20, 30, 21 and 31 for the 151300s through 151600s. The 151100s and
        ' 151200s give 40 and 41. Everything else gives 0. Example: 151550 returns 21.
        Is_KukeiBuzai = 0

        'フード
        If intKikiFlg_N >= 151800 And intKikiFlg_N <= 151899 Then '軒先換気扇(副資材のみ)
            Is_KukeiBuzai = 10
        ElseIf intKikiFlg_N >= 151900 And intKikiFlg_N <= 151999 Then '軒先フード
            Is_KukeiBuzai = 11
        ElseIf intKikiFlg_N >= 151300 And intKikiFlg_N <= 151399 Then
            Is_KukeiBuzai = 20 '角押え無し
        ElseIf intKikiFlg_N >= 151400 And intKikiFlg_N <= 151499 Then
            Is_KukeiBuzai = 30 '角押え無し
        ElseIf intKikiFlg_N >= 151500 And intKikiFlg_N <= 151599 Then
            Is_KukeiBuzai = 21 '角押え付き
        ElseIf intKikiFlg_N >= 151600 And intKikiFlg_N <= 151699 Then
            Is_KukeiBuzai = 31 '角押え付き
        ElseIf intKikiFlg_N >= 151700 And intKikiFlg_N <= 151799 Then
            ' The 151700s share 31 with the 151600s, so the result alone cannot tell these two
            ' blocks apart.
            Is_KukeiBuzai = 31 'フラット
        ElseIf intKikiFlg_N >= 151100 And intKikiFlg_N <= 151199 Then
            Is_KukeiBuzai = 40 '屋内用
        ElseIf intKikiFlg_N >= 151200 And intKikiFlg_N <= 151299 Then
            Is_KukeiBuzai = 41 '屋外用

        End If

    End Function

    Public Function IsDuctFan(ByVal intKikiFlg_N As Integer) As Short
        ' Returns 1 for 110101–110199 and 110201–110599: IsTyuukan's codes plus the 110201–110499
        ' blocks. 110100 and 110200 return 0.
        IsDuctFan = 0

        If intKikiFlg_N >= 110101 And intKikiFlg_N <= 110199 Then
            IsDuctFan = 1

        ElseIf intKikiFlg_N >= 110500 And intKikiFlg_N <= 110599 Then ' Dcクロス追加
            IsDuctFan = 1

        ElseIf intKikiFlg_N = 110201 Then
            IsDuctFan = 1

        ElseIf intKikiFlg_N >= 110202 And intKikiFlg_N <= 110299 Then
            IsDuctFan = 1

        ElseIf intKikiFlg_N >= 110300 And intKikiFlg_N <= 110399 Then
            IsDuctFan = 1

        ElseIf intKikiFlg_N >= 110400 And intKikiFlg_N <= 110499 Then
            IsDuctFan = 1
        End If

    End Function

    'Dポイントからひっぱってくる
    Public Function getDuctFanRotation(ByVal strHinban As String, ByVal intBuzaiID As Short) As Short
        Dim cmdSelect As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader
        Dim intRet As Short = 0
        Dim strWkD As String

        ' Returns 0 without querying the database when the part number is not a duct fan code. It
        ' also returns 0 when the part has no tblHinbanD row.
        getDuctFanRotation = 0
        If IsDuctFan(GetKikiFlg_N(strHinban)) = 0 Then Exit Function

        cmdSelect = New OleDb.OleDbCommand
        cmdSelect.Connection = gcnDatabase
        ' Only the first row's Rotation is used. With ORDER BY HontID, that row comes from the
        ' lowest HontID that has this BuzaiID.
        cmdSelect.CommandText = "select * from tblHinbanD WHERE BuzaiID=" & intBuzaiID & " ORDER BY HontID,BuzaiID"
        rs = cmdSelect.ExecuteReader
        If Not rs.HasRows Then GoTo getDuctFanRotation_Exit

        Do While rs.Read
            strWkD = rs("Rotation").ToString
            intRet = CIntSafty(strWkD)
            Exit Do
        Loop
getDuctFanRotation_Exit:
        ' Both the no-rows jump and the loop's exit reach this point, so the reader is closed
        ' either way.
        rs.Close()

        getDuctFanRotation = intRet
    End Function


    Public Function IsRoofUnit(ByVal intKikiFlg_N As Integer) As Short
        ' Five branches that together accept 190000–190499.
        IsRoofUnit = 0

        If intKikiFlg_N >= 190000 And intKikiFlg_N <= 190099 Then
            IsRoofUnit = 1
        ElseIf intKikiFlg_N >= 190100 And intKikiFlg_N <= 190199 Then
            IsRoofUnit = 1
        ElseIf intKikiFlg_N >= 190200 And intKikiFlg_N <= 190299 Then
            IsRoofUnit = 1
        ElseIf intKikiFlg_N >= 190300 And intKikiFlg_N <= 190399 Then
            IsRoofUnit = 1
        ElseIf intKikiFlg_N >= 190400 And intKikiFlg_N <= 190499 Then
            IsRoofUnit = 1
        End If

    End Function

    Public Function IsRoofUnitSizen(ByVal intKikiFlg_N As Integer) As Short
        ' Only 190200–190399 return 1; the other roof-unit blocks set 0 explicitly. The 190300s
        ' also pass IsSizen_EA.
        IsRoofUnitSizen = 0

        If intKikiFlg_N >= 190000 And intKikiFlg_N <= 190099 Then
            IsRoofUnitSizen = 0
        ElseIf intKikiFlg_N >= 190100 And intKikiFlg_N <= 190199 Then
            IsRoofUnitSizen = 0
        ElseIf intKikiFlg_N >= 190200 And intKikiFlg_N <= 190299 Then
            IsRoofUnitSizen = 1
        ElseIf intKikiFlg_N >= 190300 And intKikiFlg_N <= 190399 Then
            IsRoofUnitSizen = 1
        ElseIf intKikiFlg_N >= 190400 And intKikiFlg_N <= 190499 Then
            IsRoofUnitSizen = 0
        End If

    End Function

    Public Function IsGyoumuYuka(ByVal intKikiFlg_N As Integer) As Short

        ' Only 70500 and 70501 return 1. The 70300s and 70400s are listed but give 0, like any
        ' unlisted code.
        IsGyoumuYuka = 0
        If intKikiFlg_N >= 70300 And intKikiFlg_N <= 70399 Then
            IsGyoumuYuka = 0

        ElseIf intKikiFlg_N >= 70400 And intKikiFlg_N <= 70499 Then
            IsGyoumuYuka = 0

        ElseIf intKikiFlg_N >= 70500 And intKikiFlg_N <= 70501 Then
            IsGyoumuYuka = 1

        End If

    End Function

    Public Function IsHoodNon(ByVal intKikiFlg_N As Integer) As Short
        ' The three branches together accept 144300–144399 as one continuous range.
        IsHoodNon = 0

        If intKikiFlg_N >= 144300 And intKikiFlg_N <= 144301 Then
            IsHoodNon = 1

        ElseIf intKikiFlg_N >= 144302 And intKikiFlg_N <= 144303 Then
            IsHoodNon = 1

        ElseIf intKikiFlg_N >= 144304 And intKikiFlg_N <= 144399 Then
            IsHoodNon = 1


        End If

    End Function

    Public Function IsZiaTen(ByVal intKikiFlg_N As Integer) As Short
        ' Only 181200–181399 returns 1. The branches from the 180000s to the 180900s set the
        ' default 0 again. These three blocks are the last of IsSonota's ranges.
        IsZiaTen = 0

        If intKikiFlg_N >= 180000 And intKikiFlg_N <= 180099 Then
            IsZiaTen = 0
        ElseIf intKikiFlg_N >= 180100 And intKikiFlg_N <= 180199 Then
            IsZiaTen = 0
        ElseIf intKikiFlg_N >= 180200 And intKikiFlg_N <= 180299 Then
            IsZiaTen = 0
        ElseIf intKikiFlg_N >= 180300 And intKikiFlg_N <= 180399 Then
            IsZiaTen = 0
        ElseIf intKikiFlg_N >= 180400 And intKikiFlg_N <= 180499 Then
            IsZiaTen = 0
        ElseIf intKikiFlg_N >= 180500 And intKikiFlg_N <= 180599 Then
            IsZiaTen = 0
        ElseIf intKikiFlg_N >= 180600 And intKikiFlg_N <= 180699 Then
            IsZiaTen = 0
        ElseIf intKikiFlg_N >= 180800 And intKikiFlg_N <= 180899 Then
            IsZiaTen = 0
        ElseIf intKikiFlg_N >= 180900 And intKikiFlg_N <= 180999 Then
            IsZiaTen = 0
        ElseIf intKikiFlg_N >= 181200 And intKikiFlg_N <= 181249 Then
            IsZiaTen = 1
        ElseIf intKikiFlg_N >= 181250 And intKikiFlg_N <= 181299 Then
            IsZiaTen = 1
        ElseIf intKikiFlg_N >= 181300 And intKikiFlg_N <= 181399 Then
            IsZiaTen = 1

        End If
    End Function

    Public Function IsZiaTenCasse(ByVal intKikiFlg_N As Integer) As Short
        ' Accepts 181250–181299, the middle block of IsZiaTen's range.
        IsZiaTenCasse = 0

        If intKikiFlg_N >= 181250 And intKikiFlg_N <= 181299 Then
            IsZiaTenCasse = 1

        End If
    End Function
    ''' <summary>
    ''' Returns 1 for 260000-339999. 400000-419999 returns 0 but still sets gintKisyuNo.
    ''' </summary>
    Public Function IsPAC(ByVal intKikiFlg_N As Integer) As Short

        ' gintKisyuNo is set to 41 for 260000–289999 and 400000–409999, and to 51 for
        ' 290000–339999 and 410000–419999.
        IsPAC = 0
        ' Reset to 1 on every call, so a code outside all ranges leaves 1 rather than a previous
        ' call's 41 or 51. Example: IsPAC(295000) returns 1 and sets 51; a following IsPAC(10150)
        ' returns 0 and sets 1.
        gintKisyuNo = 1
        '
        If intKikiFlg_N >= 260000 And intKikiFlg_N <= 269999 Then
            IsPAC = 1 'パッケージ
            gintKisyuNo = 41 '機種選定時のwichi_iという操作
        ElseIf intKikiFlg_N >= 270000 And intKikiFlg_N <= 279999 Then
            IsPAC = 1 'パッケージ
            gintKisyuNo = 41 '機種選定時のwichi_iという操作
        ElseIf intKikiFlg_N >= 280000 And intKikiFlg_N <= 289999 Then
            IsPAC = 1 'パッケージ
            gintKisyuNo = 41 '機種選定時のwichi_iという操作

        ElseIf intKikiFlg_N >= 290000 And intKikiFlg_N <= 299999 Then
            IsPAC = 1 'パッケージ
            gintKisyuNo = 51 '機種選定時のwichi_iという操作
        ElseIf intKikiFlg_N >= 300000 And intKikiFlg_N <= 309999 Then
            IsPAC = 1 'パッケージ
            gintKisyuNo = 51 '機種選定時の
        ElseIf intKikiFlg_N >= 310000 And intKikiFlg_N <= 319999 Then
            IsPAC = 1 'パッケージ
            gintKisyuNo = 51 '機種選定時の
        ElseIf intKikiFlg_N >= 320000 And intKikiFlg_N <= 329999 Then
            IsPAC = 1 'パッケージ
            gintKisyuNo = 51 '機種選定時の
        ElseIf intKikiFlg_N >= 330000 And intKikiFlg_N <= 339999 Then
            IsPAC = 1 'パッケージ
            gintKisyuNo = 51 '機種選定時の
        ElseIf intKikiFlg_N >= 400000 And intKikiFlg_N <= 409999 Then
            IsPAC = 0 'パッケージ
            gintKisyuNo = 41 '機種選定時のwichi_iという操作
        ElseIf intKikiFlg_N >= 410000 And intKikiFlg_N <= 419999 Then
            IsPAC = 0 'パッケージ
            gintKisyuNo = 51 '機種選定時のwichi_iという操作

        End If

    End Function
    Public Function IsPAC_Set(ByVal intKikiFlg_N As Integer) As Short
        ' Follows the same gintKisyuNo rules as IsPAC, including the reset to 1. The result
        ' differs: it is 1 only for 280000–299999, and every other range, even those IsPAC
        ' accepts, returns 0.
        IsPAC_Set = 0
        gintKisyuNo = 1
        If intKikiFlg_N >= 260000 And intKikiFlg_N <= 269999 Then
            IsPAC_Set = 0 'パッケージ
            gintKisyuNo = 41 '機種選定時のwichi_iという操作
        ElseIf intKikiFlg_N >= 270000 And intKikiFlg_N <= 279999 Then
            IsPAC_Set = 0 'パッケージ
            gintKisyuNo = 41 '機種選定時のwichi_iという操作

        ElseIf intKikiFlg_N >= 280000 And intKikiFlg_N <= 289999 Then
            ' The 280000s and 290000s are the only blocks that return 1, and they fall on either
            ' side of the 41/51 split at 290000.
            IsPAC_Set = 1 'パッケージ
            gintKisyuNo = 41 '機種選定時のwichi_iという操作

        ElseIf intKikiFlg_N >= 290000 And intKikiFlg_N <= 299999 Then
            IsPAC_Set = 1 'パッケージ
            gintKisyuNo = 51 '機種選定時のwichi_iという操作
        ElseIf intKikiFlg_N >= 300000 And intKikiFlg_N <= 309999 Then
            IsPAC_Set = 0 'パッケージ
            gintKisyuNo = 51 '機種選定時のwichi_iという操作
        ElseIf intKikiFlg_N >= 310000 And intKikiFlg_N <= 319999 Then
            IsPAC_Set = 0 'パッケージ
            gintKisyuNo = 51 '機種選定時の
        ElseIf intKikiFlg_N >= 320000 And intKikiFlg_N <= 329999 Then
            IsPAC_Set = 0 'パッケージ
            gintKisyuNo = 51 '機種選定時の
        ElseIf intKikiFlg_N >= 330000 And intKikiFlg_N <= 339999 Then
            IsPAC_Set = 0 'パッケージ
            gintKisyuNo = 51 '機種選定時の


        ElseIf intKikiFlg_N >= 400000 And intKikiFlg_N <= 409999 Then
            IsPAC_Set = 0 'パッケージ
            gintKisyuNo = 41 '機種選定時のwichi_iという操作
        ElseIf intKikiFlg_N >= 410000 And intKikiFlg_N <= 419999 Then
            IsPAC_Set = 0 'パッケージ
            gintKisyuNo = 51 '機種選定時のwichi_iという操作

        End If

    End Function
    Public Function IsPAC_Buzai(ByVal intKikiFlg_N As Integer) As Short


        ' Two branches that together accept 400000–419999, the codes IsPAC and IsPAC_Set map to a
        ' gintKisyuNo while still returning 0.
        IsPAC_Buzai = 0
        If intKikiFlg_N >= 400000 And intKikiFlg_N <= 409999 Then
            IsPAC_Buzai = 1
        ElseIf intKikiFlg_N >= 410000 And intKikiFlg_N <= 419999 Then
            IsPAC_Buzai = 1
        End If

    End Function
    '//壁付ファン相当
    Public Function IsKabeFan(ByVal intKikiFlg_N As Integer) As Short
        Dim intTemp As Integer
        Dim intKindID As Integer

        ' Returns a class taken from the code's 10000s group, kept only for selected groups and
        ' narrowed by range tests; every other code gives 0.
        IsKabeFan = 0


        intKindID = 0

        ' Int(intKikiFlg_N / 10000) divides in floating point and rounds down, giving the code's
        ' group. Example: 20350 gives 2, 40100 gives 4 and 130250 gives 13. A negative code gives
        ' a negative group and ends as 0.
        intTemp = Int(intKikiFlg_N / 10000)


        intKindID = intTemp
        ' Groups 3, 4, 12, 9 and 10 have empty cases, so they keep the group number. Visual Basic
        ' cases do not fall through, so an empty case never runs the code of the case below it.
        ' Group 18 and every unlisted group give 0.
        Select Case intKindID
            Case 3
            Case 4
            Case 12
            Case 13
                ' Group 13 becomes 12 only for IsGril_12's 130200–130299 codes; every other 13xxxx
                ' code gives 0.
                If IsGril_12(intKikiFlg_N) = 1 Then
                    intKindID = 12 '12型グリル
                Else
                    intKindID = 0 '該当なし
                End If
            Case 9
            Case 10
            Case 6
                ' Group 6 keeps 6 only for IsKityou_Kabe codes. Example: 60150 gives 6 and 60250
                ' gives 0.
                If IsKityou_Kabe(intKikiFlg_N) = 1 Then
                    intKindID = 6 '壁付ダンパー（天井カセット抜）
                Else
                    intKindID = 0
                End If
            Case 2
                ' Group 2 keeps 2 only for IsBath_Kabe's 20300s. Example: 20350 gives 2 and 20150
                ' gives 0.
                If IsBath_Kabe(intKikiFlg_N) = 1 Then
                    intKindID = 2 '浴室換気扇(壁用ガラリ)
                Else
                    intKindID = 0
                End If
            Case 18
                intKindID = 0

            Case Else
                intKindID = 0
        End Select

        '自然換気扇;壁付品番かどうか関わらず壁付ファン相当
        If IsSizen_Ten(intKikiFlg_N) = 1 Then
            intKindID = 0

        End If

        ' intKindID can only be 0, 2, 3, 4, 6, 9, 10 or 12 at this point, so the conversion to
        ' Short cannot overflow.
        IsKabeFan = CShort(intKindID)

    End Function

End Module
