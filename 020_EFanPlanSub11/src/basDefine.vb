' Holds shared numeric constants: the two switch values, the part-category codes, the exhaust and
' supply index into mintLH, and the column positions of the point grid and of the PAC, VHS and
' Kitchen part tables. Code that reads these grids by column number depends on these positions
' matching the way the grids are filled. Inserting or reordering a column therefore means changing
' the constant here and the code that fills the grid together.
Option Strict Off
Option Explicit On

'---------------------------------------------------------------------
'   定数・列挙 (callers: frmHinPQDuct, basPqPrint, basSetDuctSheet.GetBuzaiMasKU, basSetDuctA.ReadBuzaiPointData)
'   No other file declares these.
'---------------------------------------------------------------------
Module basDefine

    'ノッチ選択・反転スイッチ (mintNoti_On, mintRevSw)
    Public Const MODE_ZERO As Short = 0
    Public Const MODE_ONE As Short = 1

    '空気抵抗の部材区分 (GetBuzaiMasK/GetBuzaiMasU; 011's copy tests the same cases as 0, 20/21, 30/31, 40/41)
    Public Enum E_KBN As Short
        ''' <summary>
        ''' The values are not contiguous, so they cannot serve as array indexes. Apart from beki
        ''' they come in pairs that share a tens digit.
        ''' </summary>
        beki = 0
        b_PU = 20
        b_SF = 21
        b_EF = 30
        b_FU = 31
        b_PR = 40
        b_LR = 41
    End Enum

    'mintLH の添字 (SelectRASA = 0 の排気側が 0、給気側が 1)
    Public Enum VentSizeCol As Short
        ''' <summary>
        ''' These values equal SelectRASA's, so the current side can index mintLH directly.
        ''' </summary>
        inEAKikiDx = 0
        inSAKikiDx = 1
    End Enum

    'flexPoint の列 (ReadPointData/UpdatePointData; 007's ReadPointData fills the same fields in columns 0..12)
    Public Const giGIDX_PointD_BuzaiID As Short = 0
    Public Const giGIDX_PointD_SubNo As Short = 1
    Public Const giGIDX_PointD_Kigou As Short = 2
    Public Const giGIDX_PointD_X As Short = 3
    Public Const giGIDX_PointD_Y As Short = 4
    Public Const giGIDX_PointD_SR As Short = 5
    Public Const giGIDX_PointD_Dsize As Short = 6
    Public Const giGIDX_PointD_Aite_BuzaiID As Short = 7
    Public Const giGIDX_PointD_Aite_SubNo As Short = 8
    Public Const giGIDX_PointD_Aite_Kigou As Short = 9
    Public Const giGIDX_PointD_ChkFlg As Short = 10
    Public Const giGIDX_PointD_DsizeW As Short = 11
    Public Const giGIDX_PointD_DsizeH As Short = 12

    'tblBuzaiPAC の列
    Public Const giGIDX_BuzaiPAC_HontID As Short = 0
    Public Const giGIDX_BuzaiPAC_BuzaiID As Short = 1
    Public Const giGIDX_BuzaiPAC_BuHinban As Short = 2
    ''' <summary>
    ''' The lower-case x does not matter, because Visual Basic names are not case-sensitive.
    ''' </summary>
    Public Const giGIDx_BuzaiPAC_daisu As Short = 3
    Public Const giGIDX_BuzaiPAC_RecNo As Short = 4
    Public Const giGIDX_BuzaiPAC_Kubun As Short = 5

    'tblKouseiPAC の列
    Public Const giGIDX_KouseiPAC_HontID As Short = 0
    Public Const giGIDX_KouseiPAC_BuzaiID As Short = 1
    Public Const giGIDX_KouseiPAC_K_No As Short = 2
    Public Const giGIDX_KouseiPAC_Hinban As Short = 3
    Public Const giGIDX_KouseiPAC_Kubun As Short = 4

    'tblBuzaiVHS の列
    Public Const giGIDX_BuzaiVHS_HontID As Short = 0
    Public Const giGIDX_BuzaiVHS_BuzaiID As Short = 1
    Public Const giGIDX_BuzaiVHS_Width As Short = 2
    Public Const giGIDX_BuzaiVHS_Length As Short = 3
    Public Const giGIDX_BuzaiVHS_f As Short = 4
    Public Const giGIDX_BuzaiVHS_Syu As Short = 5
    Public Const giGIDX_BuzaiVHS_zeta As Short = 6
    Public Const giGIDX_BuzaiVHS_Box_SizeFlg As Short = 7
    Public Const giGIDX_BuzaiVHS_Box_W As Short = 8
    Public Const giGIDX_BuzaiVHS_Box_L As Short = 9
    Public Const giGIDX_BuzaiVHS_Box_H As Short = 10
    Public Const giGIDX_BuzaiVHS_Box_zeta As Short = 11

    'tblBuzaiKitchen の列
    Public Const giGIDX_BuzaiKitchen_HontID As Short = 0
    Public Const giGIDX_BuzaiKitchen_BuzaiID As Short = 1
    Public Const giGIDX_BuzaiKitchen_Width As Short = 2
    Public Const giGIDX_BuzaiKitchen_Length As Short = 3
    Public Const giGIDX_BuzaiKitchen_Width_A As Short = 4
    Public Const giGIDX_BuzaiKitchen_Length_A As Short = 5
    Public Const giGIDX_BuzaiKitchen_Width_B As Short = 6
    Public Const giGIDX_BuzaiKitchen_Length_B As Short = 7
    Public Const giGIDX_BuzaiKitchen_Distance_B As Short = 8
    Public Const giGIDX_BuzaiKitchen_Width_C As Short = 9
    Public Const giGIDX_BuzaiKitchen_Length_C As Short = 10
    Public Const giGIDX_BuzaiKitchen_Distance_C As Short = 11
    Public Const giGIDX_BuzaiKitchen_Syu As Short = 12
    Public Const giGIDX_BuzaiKitchen_zeta As Short = 13
    Public Const giGIDX_BuzaiKitchen_GF_Pa As Short = 14
    Public Const giGIDX_BuzaiKitchen_GF_Flg As Short = 15
    Public Const giGIDX_BuzaiKitchen_Box_Flg As Short = 16

End Module
