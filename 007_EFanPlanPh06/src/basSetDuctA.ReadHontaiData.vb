' Fills the body-unit list grid from tblHinbanD, one row per record in HontID order, plus a
' magenta copy row for each record whose Local_Sw is 1. For each record it keeps the main reader
' gdbRD open while it opens the master database and reads tbl_Hontai through gcmdMst and gdbRDMst
' to fetch KikiFlg_N. That flag then decides the category text, the rotation scaling and the notch
' split. Module-level mintStartHontaiID is raised to the largest HontID seen and copied to
' mintHontaiID at the end. Every column position comes from HontaiIndex, so the grid must already
' have those columns.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basSetDuctA
    ' tblBuzaiK 等の Syu（局所換気の種別）。値はどのファイルにもなく、個別=1、局所=2 と当てたもの
    Public Enum enumShubetu As Short
        ''' <summary>
        ''' Compared against the Syu column in ReadHontaiData, where a null value and any value
        ''' other than these two both show as 共用.
        ''' </summary>
        Kobetu = 1
        Kyokusyo = 2
    End Enum
    '**********************************************************************
    '*  機能1:本体リストデータ読込み
    '**********************************************************************
    Public Function ReadHontaiData(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        Dim i As Short
        Dim intK As Short
        Dim lngRc As Integer
        Dim aColor As CellStyle
        Dim aRng As CellRange
        ' The result stays False until the whole read finishes. There is no error handler, so a
        ' failing query raises an exception rather than returning False.
        ReadHontaiData = False

        With objTarget

            ' Keeps only row 0 as the header, so data rows start at index 1, which is where intK
            ' starts.
            .Rows.Count = 1                     'flg00　行１クリア

            intK = 1
            gcmd.CommandText = "select * from tblHinbanD order by HontID"
            gdbRD = gcmd.ExecuteReader()
            Do Until gdbRD.Read = False
                ' Rows.Add appends at the end. intK always addresses the row just added because it
                ' advances by one after each record and once more for each extra local row.
                .Rows.Add()                     'flg18　ソート用に行追加
                .Item(intK, HontaiIndex.ZumenID) = gdbRD("ZumenID")      'flg00　図面ID
                .Item(intK, HontaiIndex.Hinban) = gdbRD("Hinban")      'flg00　品番
                ' Category text from Syu: null gives 共用, 1 gives 個別, 2 gives 局所, and anything else
                ' gives 共用. For example, Syu 2 with a hinban whose flag passes IsPAC ends up as
                ' 空調.
                If IsDBNull(gdbRD("Syu")) = True Then                           'flg03
                    .Item(intK, HontaiIndex.Syu) = "共用"                      'flg03　種別（共用）
                Else
                    If gdbRD("Syu") = enumShubetu.Kobetu Then
                        .Item(intK, HontaiIndex.Syu) = "個別"                  'flg03　種別（個別）
                    ElseIf gdbRD("Syu") = enumShubetu.Kyokusyo Then
                        .Item(intK, HontaiIndex.Syu) = "局所"                  'flg03　種別（局所）
                        ' Each of the three checks can only set 空調, so their order does not change
                        ' the result. GetKikiFlg_N is called again for every check with the same
                        ' hinban.
                        If basKikiFlg_N.IsAir(GetKikiFlg_N(gdbRD("Hinban"))) = 1 Then
                            .Item(intK, HontaiIndex.Syu) = "空調"              'flg05　種別（空調）
                        End If
                        If basKikiFlg_N.IsPAC(GetKikiFlg_N(gdbRD("Hinban"))) = 1 Then
                            .Item(intK, HontaiIndex.Syu) = "空調"              'flg03　種別（空調）
                        End If
                        If basKikiFlg_N.IsAirRAC(GetKikiFlg_N(gdbRD("Hinban"))) = 1 Then
                            .Item(intK, HontaiIndex.Syu) = "空調"              'flg05　種別（空調）
                        End If
                    Else
                        .Item(intK, HontaiIndex.Syu) = "共用"                  'flg03　種別（共用）
                    End If
                End If
                ' Scaled by 1000, so a stored 0.15 shows as 150.
                .Item(intK, HontaiIndex.Dsize) = gdbRD("Dsize") * 1000 'flg00　D 'INS 修正
                .Item(intK, HontaiIndex.HontID) = gdbRD("HontID")      'flg00　本体ID
                .Item(intK, HontaiIndex.BuzaiID) = gdbRD("BuzaiID")      'flg00　部材ID
                .Item(intK, HontaiIndex.Kobetu) = gdbRD("Kobetu")      'flg00　個別
                .Item(intK, HontaiIndex.KikiType) = gdbRD("KikiType")      'flg00　機器種別
                If IsDBNull(gdbRD("TypeName")) = False Then             'flg02
                    .Item(intK, HontaiIndex.TypeName) = gdbRD("TypeName")      'flg00　機器種別名
                End If
                .Item(intK, HontaiIndex.RAQ1) = gdbRD("RAQ1")      'flg00　Q
                .Item(intK, HontaiIndex.RAP1) = gdbRD("RAP1")      'flg00　Ps
                .Item(intK, HontaiIndex.RASelectNotch) = gdbRD("RASelectNotch") 'INS 修正
                .Item(intK, HontaiIndex.SAQ1) = gdbRD("SAQ1")      'flg00　Q
                .Item(intK, HontaiIndex.SAP1) = gdbRD("SAP1")      'flg00　Ps 'INS 修正
                .Item(intK, HontaiIndex.SASelectNotch) = gdbRD("SASelectNotch") 'INS 修正
                .Item(intK, HontaiIndex.NotchCnt) = gdbRD("NotchCnt")   'flg13　Notch数
                .Item(intK, HontaiIndex.NotchType) = gdbRD("NotchType")   'flg13　Notchタイプ
                .Item(intK, HontaiIndex.SelectNotch) = gdbRD("SelectNotch") 'INS 修正 20131018
                ' Null text columns become empty strings and null deviations become 0, so later
                ' readers of these cells get a value instead of DBNull. A null TypeName simply
                ' leaves its cell unset.
                If IsDBNull(gdbRD("Opt")) = True Then
                    .Item(intK, HontaiIndex.Opt) = ""
                Else
                    .Item(intK, HontaiIndex.Opt) = gdbRD("Opt")
                End If
                If IsDBNull(gdbRD("RAQDev")) = True Then
                    .Item(intK, HontaiIndex.RAQDev) = 0
                Else
                    .Item(intK, HontaiIndex.RAQDev) = gdbRD("RAQdev")
                End If
                If IsDBNull(gdbRD("SAQDev")) = True Then                                                 'flg02
                    .Item(intK, HontaiIndex.SAQDev) = 0                                                 'flg02
                Else                                                                                    'flg02
                    .Item(intK, HontaiIndex.SAQDev) = gdbRD("SAQdev")                                   'flg02
                End If
                If IsDBNull(gdbRD("Filter1")) = True Then        'flg02
                    .Item(intK, HontaiIndex.Filter1) = ""    'flg02
                Else                                                    'flg02
                    .Item(intK, HontaiIndex.Filter1) = gdbRD("Filter1")     'flg02
                End If                                                  'flg02
                If IsDBNull(gdbRD("Filter2")) = True Then        'flg02
                    .Item(intK, HontaiIndex.Filter2) = ""    'flg02
                Else                                                    'flg02
                    .Item(intK, HontaiIndex.Filter2) = gdbRD("Filter2")     'flg02
                End If                                                  'flg02
                If IsDBNull(gdbRD("BR1")) = True Then                                                    'flg02
                    .Item(intK, HontaiIndex.BR1) = ""                                                   'flg02
                Else                                                                                    'flg02
                    .Item(intK, HontaiIndex.BR1) = gdbRD("BR1")                                         'flg02
                End If                                                                                  'flg02
                If IsDBNull(gdbRD("BR2")) = True Then                                                    'flg02
                    .Item(intK, HontaiIndex.BR2) = ""                                                   'flg02
                Else                                                                                    'flg02
                    .Item(intK, HontaiIndex.BR2) = gdbRD("BR2")                                         'flg02
                End If                                                                                  'flg02

                ' Tracks the largest HontID seen. mintStartHontaiID is module state and is not
                ' reset here, so it can keep a larger value from an earlier call.
                If mintStartHontaiID < gdbRD("HontID") Then                                             'flg02
                    mintStartHontaiID = gdbRD("HontID")                                                 'flg02
                End If                                                                                  'flg02

                ' This is still 0 only when every HontID so far is 0 or less. It then takes the
                ' grid row index, for example 1 on the first record.
                If mintStartHontaiID = 0 Then
                    mintStartHontaiID = intK
                End If
                ' A TypeFlg of 0 means derive it from KikiType: 5, 16 and 17 map to 5; 6 and 18
                ' map to 6; 3 and 4 map to 4; 10 and 19 map to 10. Any other KikiType is copied
                ' unchanged, and a nonzero TypeFlg is copied directly.
                If gdbRD("TypeFlg").ToString() = 0 Then
                    Dim lngKikiFlg_N1 As System.Object = gdbRD("KikiType")
                    If lngKikiFlg_N1 = 5 OrElse lngKikiFlg_N1 = 16 OrElse lngKikiFlg_N1 = 17 Then
                        .Item(intK, HontaiIndex.TypeFlg) = 5
                    ElseIf lngKikiFlg_N1 = 6 OrElse lngKikiFlg_N1 = 18 Then
                        .Item(intK, HontaiIndex.TypeFlg) = 6
                    ElseIf lngKikiFlg_N1 = 3 OrElse lngKikiFlg_N1 = 4 Then
                        .Item(intK, HontaiIndex.TypeFlg) = 4
                    ElseIf lngKikiFlg_N1 = 10 OrElse lngKikiFlg_N1 = 19 Then
                        .Item(intK, HontaiIndex.TypeFlg) = 10
                    Else
                        .Item(intK, HontaiIndex.TypeFlg) = gdbRD("KikiType")
                    End If
                    'UPD END 20120601
                Else
                    .Item(intK, HontaiIndex.TypeFlg) = gdbRD("TypeFlg")
                End If

                ' The master connection is opened for every record while gdbRD is still open.
                ' Single quotes in the hinban are doubled, so AB'1 becomes 'AB''1' in the SQL.
                Call OpenMstDB()                                                                        'flg02
                gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(gdbRD("Hinban").ToString, "'", "''") & "'"
                gdbRDMst = gcmdMst.ExecuteReader()                        'flg02　
                ' Only the first matching tbl_Hontai row is used. With no match, the KikiFlg_N
                ' cell of this new row stays empty.
                If gdbRDMst.HasRows = False Then

                Else
                    Do Until gdbRDMst.Read = False                                                  'flg02
                        .Item(intK, HontaiIndex.KikiFlg_N) = gdbRDMst("KikiFlg_N")               'flg13　機器フラグ
                        Exit Do
                    Loop
                End If
                ' Must be closed before the next record runs another reader on gcmdMst.
                gdbRDMst.Close()

                'INS START
                '空調設備の時のｴｸｾﾙ吐き出しのため
                If .Item(intK, HontaiIndex.Syu) = "空調" Then
                    ' For 空調 rows of a PAC unit, the flag from GetKikiFlg_N replaces the one read
                    ' from tbl_Hontai.
                    If basKikiFlg_N.IsPAC(GetKikiFlg_N(gdbRD("Hinban"))) = 1 Then
                        .Item(intK, HontaiIndex.KikiFlg_N) = GetKikiFlg_N(gdbRD("Hinban"))
                    End If
                End If
                'INS END
                .Item(intK, HontaiIndex.Roration) = gdbRD("Rotation")      'Rotation
                .Item(intK, HontaiIndex.BCFD) = CIntSafty(gdbRD("BCFD").ToString)      'ins 20110418
                ' lngRc is the flag now in the grid cell, so it reflects either tbl_Hontai or the
                ' PAC override above. It drives the checks that follow and the Gyoumu10 split in
                ' the local row.
                lngRc = CLngSafty(.Item(intK, HontaiIndex.KikiFlg_N))                                                    'flg05　Nが設定されていれば
                ' IsSonota overrides any category set above, including 空調, with 循環.
                If basKikiFlg_N.IsSonota(lngRc) = 1 Then
                    .Item(intK, HontaiIndex.Syu) = "循環"
                End If
                If basKikiFlg_N.IsQhi_Ten(lngRc) = 1 Then
                    ' AnsiLenB counts the rotation text in bytes. Only a 7-byte value is
                    ' multiplied by 10, for example 1234.56 becomes 12345.6.
                    If AnsiLenB(gdbRD("Rotation").ToString) = 7 Then
                        .Item(intK, HontaiIndex.Roration) = gdbRD("Rotation") * 10        'INS 20120217
                    End If
                End If

                ' The _L columns read from here hold a second set of airflow, pressure, notch and
                ' check values that the local row below swaps in.
                .Item(intK, HontaiIndex.Keitou) = Trim(gdbRD("KeitouNo").ToString)                     'INS 20120326
                .Item(intK, HontaiIndex.Local_Sw) = CIntSafty(gdbRD("Local_Sw").ToString)              'INS 20120326
                .Item(intK, HontaiIndex.RAQ1_L) = CSngSafty(gdbRD("RAQ1_L").ToString)                  'INS 20120409
                .Item(intK, HontaiIndex.RAP1_L) = CSngSafty(gdbRD("RAP1_L").ToString)                  'INS 20120409
                .Item(intK, HontaiIndex.SAQ1_L) = CSngSafty(gdbRD("SAQ1_L").ToString)                  'INS 20120409
                .Item(intK, HontaiIndex.SAP1_L) = CSngSafty(gdbRD("SAP1_L").ToString)                  'INS 20120409
                .Item(intK, HontaiIndex.SelectNotch_L) = CIntSafty(gdbRD("SelectNotch_L").ToString)    'INS 20120411
                .Item(intK, HontaiIndex.DC_chkRA) = CIntSafty(gdbRD("DC_chkRA").ToString)              'INS 20120411
                .Item(intK, HontaiIndex.DC_chkSA) = CIntSafty(gdbRD("DC_chkSA").ToString)              'INS 20120411
                .Item(intK, HontaiIndex.SP_chkRA) = CIntSafty(gdbRD("SP_chkRA").ToString)              'INS 20120411
                .Item(intK, HontaiIndex.SP_chkSA) = CIntSafty(gdbRD("SP_chkSA").ToString)              'INS 20120411

                .Item(intK, HontaiIndex.DC_chkRA_L) = CIntSafty(gdbRD("DC_chkRA_L").ToString)          'INS 20120411
                .Item(intK, HontaiIndex.DC_chkSA_L) = CIntSafty(gdbRD("DC_chkSA_L").ToString)          'INS 20120411
                .Item(intK, HontaiIndex.SP_chkRA_L) = CIntSafty(gdbRD("SP_chkRA_L").ToString)          'INS 20120411
                .Item(intK, HontaiIndex.SP_chkSA_L) = CIntSafty(gdbRD("SP_chkSA_L").ToString)          'INS 20120411

                'UPD 20120504↓
                If CIntSafty(gdbRD("Local_Sw").ToString) = 1 Then
                    ' When Local_Sw is 1, a second row is appended directly after the record and
                    ' intK moves to it. Every column is copied from the row above before the local
                    ' values replace the main ones.
                    .Rows.Add()
                    intK = intK + 1
                    For i = 0 To .Cols.Count - 1
                        .Item(intK, i) = .Item(intK - 1, i)
                    Next
                    .Item(intK, HontaiIndex.Syu) = "*局所"
                    .Item(intK, HontaiIndex.RAQ1) = CSngSafty(.Item(intK - 1, HontaiIndex.RAQ1_L))
                    .Item(intK, HontaiIndex.RAP1) = CSngSafty(.Item(intK - 1, HontaiIndex.RAP1_L))
                    .Item(intK, HontaiIndex.SAQ1) = CSngSafty(.Item(intK - 1, HontaiIndex.SAQ1_L))
                    .Item(intK, HontaiIndex.SAP1) = CSngSafty(.Item(intK - 1, HontaiIndex.SAP1_L))
                    ' SelectNotch_L fills all three notch columns. For Gyoumu10 units, the RA and
                    ' SA columns are overwritten by the split below.
                    .Item(intK, HontaiIndex.SelectNotch) = CLngSafty(.Item(intK - 1, HontaiIndex.SelectNotch_L))
                    .Item(intK, HontaiIndex.RASelectNotch) = CLngSafty(.Item(intK - 1, HontaiIndex.SelectNotch_L))
                    .Item(intK, HontaiIndex.SASelectNotch) = CLngSafty(.Item(intK - 1, HontaiIndex.SelectNotch_L))
                    .Item(intK, HontaiIndex.DC_chkRA) = CSngSafty(.Item(intK - 1, HontaiIndex.DC_chkRA_L))
                    .Item(intK, HontaiIndex.DC_chkSA) = CSngSafty(.Item(intK - 1, HontaiIndex.DC_chkSA_L))
                    .Item(intK, HontaiIndex.SP_chkRA) = CSngSafty(.Item(intK - 1, HontaiIndex.SP_chkRA_L))
                    .Item(intK, HontaiIndex.SP_chkSA) = CSngSafty(.Item(intK - 1, HontaiIndex.SP_chkSA_L))

                    'ADD START 20121022
                    '局所空調換気の時は、Noは２ケタ（１)４桁（２）
                    If basKikiFlg_N.IsGyoumu10(lngRc) = 1 Then
                        Dim strS As String
                        Dim strK1, strK2 As String
                        strS = ""
                        strK1 = ""
                        strK2 = ""
                        ' SelectNotch_L is padded to four digits. The first two digits go to SA
                        ' and the last two go to RA, so 305 becomes 0305, giving SA 3 and RA 5.
                        strS = Format(CLngSafty(.Item(intK - 1, HontaiIndex.SelectNotch_L)), "0000")
                        strK1 = strS.Substring(0, 2)
                        strK2 = strS.Substring(2, 2)
                        .Item(intK, HontaiIndex.RASelectNotch) = CLngSafty(strK2)
                        .Item(intK, HontaiIndex.SASelectNotch) = CLngSafty(strK1)
                    End If
                    ' ADD END

                    aColor = .Styles.Add("Magenta")
                    ' The whole copied row gets a style named Magenta, so it stands apart from the
                    ' record row it came from.
                    aColor.ForeColor = Drawing.Color.Magenta
                    aRng = .GetCellRange(intK, 0, intK, .Cols.Count - 1)
                    aRng.Style = aColor
                End If
                'UPD 20120504↑

                intK = intK + 1
            Loop
            ' The main reader stays open through every per-record master query and is closed only
            ' here.
            gdbRD.Close()                           'flg02
            ' mintHontaiID changes only when a positive start ID exists. With no records and a
            ' zero start, it keeps its previous value.
            If mintStartHontaiID > 0 Then
                mintHontaiID = mintStartHontaiID
            End If
        End With

        ' Reached only after the main reader has been closed, so True means every record was
        ' loaded into the grid.
        ReadHontaiData = True
        On Error GoTo 0
    End Function
End Module
