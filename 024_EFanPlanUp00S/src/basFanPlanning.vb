Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module basFanPlanning
	'Á¥ÛÙ¼ÌªÞÝ
	Public Const gstrSEP_DIR As String = "\" 'Sub¨°ÄØØÝ
	Public Const gstrSEP_URLDIR As String = "/" 'Sub¨°ÄØØÝ
	Public Const mclngButtonMargin As Short = 150 'ÎÝÝÀÝÛÊßÝ(ÛÌßÙDefault³°ÀÝ)
	
	''' <summary>
	''' Field order must match the Win32 RECT, because GetClientRect fills it ByRef. The _Renamed
	''' suffix avoids a clash with VB's Left and Right.
	''' </summary>
	Public Structure RECT
		'Á¥ÛÙ¼ÌªÞÝ
		Dim Left_Renamed As Integer 'Sub¨°ÄØØÝ
		Dim Top As Integer 'Sub¨°ÄØØÝ
		Dim Right_Renamed As Integer 'Sub¨°ÄØØÝ
		Dim Bottom As Integer 'Sub¨°ÄØØÝ
	End Structure
	
	''' <summary>
	''' Handles are declared as 32-bit Integer, so these declarations fit a 32-bit process.
	''' </summary>
	Public Declare Function GetClientRect Lib "user32" (ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer 'Á¥ÛÙ¼ÌªÞÝ
	
    Public mintUploadStart As Short

    ''' <summary>
    ''' This is the provider schema GUID for the Jet user roster. Pass it to GetOleDbSchemaTable to
    ''' list the users who have an .mdb open.
    ''' </summary>
    Public Const JET_SCHEMA_USERROSTER As String = "{947bb102-5d43-11d1-bdbf-00c04fb92675}"

    Public Const gcsngCalcTask As Double = 1.05
	
	Public gintSwFlg As Short
    Public gintHinbanSw As Short


	''' <summary>
	''' Values are explicit. Renumbering changes any value already saved or compared as a number.
	''' </summary>
	Public Enum PhaseCode
		mcintPhaseSyoki = 0
		mcintPhaseStart = 1
		mcintPhaseTop = 2
		mcintPhaseBukken = 3
		mcintPhaseImport = 4
		mcintPhaseScale = 5
		mcintPhaseDivide = 6
		mcintPhaseSelect = 7
		mcintPhaseCalcDuctPre = 8
		mcintPhasePlanning = 9
		mcintPhaseCalcDuctSpec = 10
		mcintPhaseCalcDuct = 11
		mcintPhaseEdit1 = 12
		mcintPhaseEdit2 = 13
		mcintPhasePrint = 14
		mcintPhaseUtil = 15
        mcintPhaseQPrint = 16
	End Enum
	

	'«ÄIÀÊžÈÄ¹ÝÃÞ¸
	Public Enum SelectTextMatrixIndex
		gcintSelectIdx_ApplyKbn = 0 ' Ì×¸Þ¸ÊÞ^ÀÝ
		gcintSelectIdx_Floor = 1 ' ÌÞ±Ûž°¦ 
		gcintSelectIdx_RoomName = 2 ' Ëß°ÑÊß°Ù
		gcintSelectIdx_RoomType = 3 ' Ëß°Ñí§ÊÞ
		gcintSelectIdx_CalcType = 4
		gcintSelectIdx_RoomAreaInputM2 = 5
		gcintSelectIdx_RoomAreaInputJou = 6
		gcintSelectIdx_RoomArea = 7 ' Ëß°Ñ“Ä
		gcintSelectIdx_RoomHeight = 8 ' Ëß°Ñž°²Ä
		gcintSelectIdx_RoomCapacity = 9 ' Ëß°ÑÓ°Ñ¼Þ
		gcintSelectIdx_RoomID = 10 ' Ëß°ÑID
		gcintSelectIdx_VentCnt = 11 ' Å¶Ý¾²ÃÞ¸
		gcintSelectIdx_Color = 12 ' ÌÙ×ºÞ
		gcintSelectIdx_MatArea = 13 ' “Ä­×ÀÝ
		gcintSelectIdx_NeedQ = 14 ' ÕÜÙ°Ñð‚·‚é‹ï‘Ì‚ÌŒø‰Ê
		gcintSelectIdx_NeedP = 15 ' ÕÜÙ°Ñ‚·‚é‹ï‘Ì‚Ì“à•”Ë½Þ²Ý‚Ì‚X’i“STARŒø‰Ê
		gcintSelectIdx_EffectQ0 = 16 ' ^ÀÝÄÞ×Êð‚·‚é‹ï‘Ì‚ÌŒø‰Ê
		gcintSelectIdx_EffectQ = 17 ' ^ÀÝÄÞ×Êð‚·‚é‹ï‘Ì‚ÌŒø‰Ê
		gcintSelectIdx_EffectQ1 = 18 ' ^ÀÝÄÞ×Êð‚·‚é‹ï‘Ì‚ÌŒø‰Ê
		gcintSelectIdx_Hantei = 19
		gcintSelectIdx_Syu = 20 ' »²‹@Àß
		gcintSelectIdx_Hinname = 21
		gcintSelectIdx_Hinban = 22
		gcintSelectIdx_Daisu = 23
		gcintSelectIdx_HinnameB1 = 24
		gcintSelectIdx_HinbanB1 = 25
		gcintSelectIdx_DaisuB1 = 26
		gcintSelectIdx_HinnameB2 = 27
		gcintSelectIdx_HinbanB2 = 28
		gcintSelectIdx_DaisuB2 = 29
		gcintSelectIdx_CalcQ = 30 ' “à•”µÀ²µÕÜÙ°Ñ”Ä
		gcintSelectIdx_CalcP = 31 ' “à•” Ë½Þ²Ý”Ä
		gcintSelectIdx_Power = 32 ' Ó°Ñ¼ÞÄÞ×Ê
		gcintSelectIdx_Powerprice = 33 ' Ó°Ñ¼ÞÅÞ°
		gcintSelectIdx_ZumenID = 34 ' ‚º‚ñ‚º‚ÈĞİÄŞ
		gcintSelectIdx_Tanka = 35 ' ’P‰¿
		gcintSelectIdx_TankaB1 = 36 ' ‚a‚P’P‰¿
		gcintSelectIdx_TankaB2 = 37 ' ‚a‚QŒU×‘ÖÕÜ
		gcintSelectIdx_KikiFlg = 38 ' ‹@Àß¶³ÅÃ¸ÞÌÙ¸Þ
		gcintSelectIdx_RoomIDSub = 39 ' Ëß°ÑID(•â‘«Õ»²Ä)
		gcintSelectIdx_DuctSw = 40 ' ÀĞÌŞŒó•âÌ×¸ÞÊÞ
		gcintSelectIdx_Bikou = 41 ' ”õl(ËÞÛº¯Äµ“¹Æ”²ÜÜ²Ò“ñ)
		gcintSelectIdx_VentCntAfter = 42 'VentCnt Afterˆ—ŒãŒÂŒ
		gcintSelectIdx_SelectNotch = 44 ' µÀ²µÀ²Ä
		gcintSelectIdx_NotchType = 45
		gcintSelectIdx_HinbanPN = 45
		gcintSelectIdx_CRName = 46
		gcintSelectIdx_LVMainPN = 47
		gcintSelectIdx_KikiFlg_N = 48
		gcintSelectIdx_AreaNo = 46 ' the area (共用n) column that 010's room reader fills and its judgement (CalcEffect) reads
	End Enum
	
	'*³ÀÝÃÞ¸IÀÊžÈÄ¹ÝÃÞ¸
	Public Enum ZukeiListViewIndex
		gcintZukeiIdx_Status = 1 ' ˆ—Ï°À
		gcintZukeiIdx_Key = 2 ' ñÌÂÞÊÞ°
		gcintZukeiIdx_Kei = 3 ' ‹@í
		gcintZukeiIdx_RoomName = 4 ' Ëß°ÑÊß°Ù
		gcintZukeiIdx_RoomID = 5 ' Ëß°ÑÊÞ°
	End Enum
	
	'**ÂÀIÄ¹ÝÃÞ¸
	Public Enum ZumenTextMatrixIndex
		gcintZumenIdx_SeqNumber = 0
		gcintZumenIdx_FileName = 1 ' ̧ÙÌ§²Ù–¼
		gcintZumenIdx_ScaleFactor = 2 ' ×ØÀÝÀ½Þ
		gcintZumenIdx_SelectLeft = 3
		gcintZumenIdx_SelectTop = 4
		gcintZumenIdx_SelectWidth = 5
		gcintZumenIdx_Selectheight = 6
		gcintZumenIdx_RealWidth = 7 ' “Ä×Ì§²Ù•
		gcintZumenIdx_RealHeight = 8 ' “Ä×Ì§²Ù‚‚³
		gcintZumenIdx_ZumenName = 9 ' ÂÀ—ªÌß°»³ÝÊß°Ù
		gcintZumenIdx_Scale_S = 10 ' A3»²½
	End Enum
	
	'***Ä¹ÝÃÞ¸Ì§²ÊÞ­¯¸ß°ÑÀÝÃÞØ¸ÓÝ×ÜÝ(flexRoom Ç‘Î€« ²ÃÝÃÞ¸)
	Public Enum flexRoomTextMatrixIndex
        Area = 0
        ID = 1 ' ID
        ApplyKbnCode = 2
        ApplyKbn = 3
        Floor = 4 ' ÌÞ±Ûž°¦
        RoomName = 5 ' Ëß°ÑÊß°Ù
        KikiTypeDisp = 6 ' «Ä‰æ–Ê‹@íŒÀß“ú–{ŒêPNo.
        RoomAreaInputJou = 7 ' «Ä‰æ–Ê“ü—Í“Ä•û
        RoomArea = 8 ' Ëß°Ñ“Ä
        RoomHeight = 9 ' Ëß°Ñž°²Ä
        KikiType_0 = 10 'equip_Inner.index = 0(‹@íŒÀß
        KikiType_1 = 11 'equip_Inner.index = 1(‹@íŒÀß
        RoomType = 12 ' Ëß°Ñí§ÊÞ
        Ventilation = 13 ' ¶Ý¾²ÃÞ¸
        Venti_After = 14 'VentCntŒãŒÂŒ
        RoomCapacity = 15 ' Ëß°ÑÓ°Ñ¼Þ
        NeedQ = 16 ' “à•”Ò°¼ÞÛ°Ìß
        RoomBlockID = 17 ' Ëß°ÑÌÛ¯¸ID
        ZumenID = 18 ' ‚º‚ñ‚º‚ÈĞİÄŞ
        ZumenName = 19 ' ÂÀ–¼
        ColorCode = 20 ' ÌÙ×ºÞ
        CalcType = 21 ' Ù´ÀÚ²®Š®—¹ÌÙ¸Þ
        RoomID = 22 ' Ëß°ÑÎÝÄÞ
        RoomIDSub = 23 ' Ëß°ÑÎÝÄÞ-Ž©‘R‰»
        MatArea = 24 ' “Ä­×ÀÝ
        X1 = 25 ' ¿ÇÍŞ½X1À°À²Ä
        Y1 = 26 ' ¿ÇÍŞ½Y1À°À²Ä
        X2 = 27 ' ¿ÇÍŞ½X1À°À²Ä
        Y2 = 28 ' ¿ÇÍŞ½Y1À°À²Ä
        Hinban = 29 ' µÀ²µÀ°ÑID
        Syousai = 30 ' the detail-row flag column read by 010/011's room loaders: the next free column
	End Enum
	
	'*Å¶Ý¾²ÃÞ¸Ì§²ÊÞ­¯¸À²Ò“ñ°ÑÀÝÃÞØ¸ÓÝ×ÜÝ
	Public Enum DuctSA1TextMatrixIndex
		gcintDuctSA1_B = 0 ' B
		gcintDuctSA1_dA = 1 ' ¼Þ¬Ë²Ä“Àø
		gcintDuctSA1_Dlen = 2 ' ³¯Ë°Ëß°Ñƒm<D>
		gcintDuctSA1_Dpos = 3 ' ³¯Ë°À°ÑœmS2–Ú
		gcintDuctSA1_A = 4 ' A
		gcintDuctSA1_Room = 5 ' Ëß°ÑÊß°Ù
		gcintDuctSA1_RoomID = 6 ' Ëß°ÑID
		gcintDuctSA1_dA1 = 7 ' ”¼’aŒŸ’¢kA1
        gcintDuctSA1_dP1 = 8 ' ”¼’aŒŸ’¢kP1

	End Enum
	
	'*Å¶Ý¾²ÃÞ¸Ì§²ÊÞ­¯¸À²¼Þ­°ÀÝÃÞØ¸ÓÝ×ÜÝ
	Public Enum DuctSA2TextMatrixIndex
		gcintDuctSA2_E = 0 ' E
		gcintDuctSA2_dJ = 1 ' ¼Þ¬Ë²Ä“Àø
		gcintDuctSA2_J = 2 ' J
		gcintDuctSA2_dE = 3 ' ¼Þ¬Ë²Ä“Àø
		gcintDuctSA2_D = 4 ' D
		gcintDuctSA2_dD = 5 ' ¼Þ¬Ë²Ä“Àø
		gcintDuctSA2_C = 6 ' C
		gcintDuctSA2_dC = 7 ' ¼Þ¬Ë²Ä“Àø
	End Enum
	
	'*Å¶Ý¾²ÃÞ¸Ì§²×¯ÀÞ²ÑÀÝÃÞØ¸ÓÝ×ÜÝ
	Public Enum DuctRA1TextMatrixIndex
		gcintDuctRA1_F = 0 ' F
		gcintDuctRA1_dF = 1 ' ¼Þ¬Ë²Ä“Àø
		gcintDuctRA1_D = 2 ' D
		gcintDuctRA1_dG = 3 ' ¼Þ¬Ë²Ä“Àø
		gcintDuctRA1_G = 4 ' G
	End Enum
	
	'*Å¶Ý¾²ÃÞ¸Ì§²×¯ÀÞ²Ò“ñ °ÑÀÝÃÞØ¸ÓÝ×ÜÝ
	Public Enum DuctRA2TextMatrixIndex
		gcintDuctRA2_dH = 0 ' ”¼’aŒŸ’¢kH
		gcintDuctRA2_H = 1 ' A
	End Enum

	''' <summary>
	''' These are file names only, without a folder.
	''' </summary>
	Public Const gcstrSpec As String = "SpecDB.mdb" 'f—Êî•ñDB  
	
	'*Ì¨ï°¼Þ »²½ÊÞ­¯¸ÀÝÃÞØ¸³ÝÃŞ¸Þ
	Public Enum OtherTextMatrixIndex
		gcintOtherIdx_Floor = 0 ' ÌÞ±Ûž°¦
		gcintOtherIdx_RoomName = 1 ' Ëß°ÑÊß°Ù
		gcintOtherIdx_RoomType = 2 ' Ëß°Ñí§ÊÞ
		gcintOtherIdx_Syu = 3 ' »²½¼ÞÝÀß
		gcintOtherIdx_Hinname = 4 ' Ì¨ï°¼ÞßÊß°Ù
		gcintOtherIdx_Hinban = 5 ' Ì¨ï°¼ÞÊÞ°
		gcintOtherIdx_Daisu = 6 ' ã…¸ÄÞİ”
		gcintOtherIdx_HinNameB1 = 7 ' ‰º’i‚`P·«Ä‚¢¯ÜŒŒş‚ê‚éîñŒv‰æ((KŒ[)ÊÞ°
		gcintOtherIdx_HinbanB1 = 8 ' “à’i‚`PÊÞ°(KŒ[)ŠÒÁ“ÊŒQ
		gcintOtherIdx_DaisuB1 = 9 ' “à’i‚`Pã…¸ÄÞİ”(KŒ[)ŠÒÁ“ÊŒQ
		gcintOtherIdx_HinnameB2 = 10 ' “à’i‚`2(¼Þ²½)Ì¨ï°¼ÞÊß°Ù
		gcintOtherIdx_HinbanB2 = 11 ' “à’i‚`2(¼Þ²½)Ì¨ï°¼ÞÊÞ°
		gcintOtherIdx_DaisuB2 = 12 ' “à’i‚`2(¼Þ²½)ã…¸ÄÞİ”
		gcintOtherIdx_RoomID = 13 ' Ëß°ÑÊÞ°
		gcintOtherIdx_Tanka = 14 ' ’P‰¿
		gcintOtherIdx_TankaB1 = 15 ' ‚a‚P’P‰¿
		gcintOtherIdx_TankaB2 = 16 ' ‚a‚QŒU×‘ÖÕÜ
		gcintOtherIdx_KikiFlg = 17 ' «Ä‹@íŒÀß
		gcintOtherIdx_EffectQ0 = 18 ' ¶Ý¾²ÃÞ¸
		gcintOtherIdx_EffectQ = 19 ' ¶Ý¾²ÃÞ¸Œã
		gcintOtherIdx_EffectQ1 = 20 ' ÀÕÓ°Ñ¼ÞÄÞ×Ê
		gcintOtherIdx_DuctSw = 21 ' À²ÀÞ»²½ÊÞ­¯¸
		gcintOtherIdx_RoomIDSub = 22 ' ID(•â‘«Õ»²Ä)
		gcintOtherIdx_HinbanPN = 23 ' µÀ²µÀ°ÑÊÞ°
		gcintOtherIdx_CRName = 24 ' CRñ‘Ì–¼
		gcintOtherIdx_LVMainPN = 25 ' ‘å‹@á”L
		gcintOtherIdx_KikiFlg_N = 26 ' «Ä‹@íŒÀß
	End Enum
	
	'*¶Ý¾²ÃÞ¸ŒãÌ§²ÊÞ­¯¸ÀÝÃÞØ¸³ÝÃŞ¸Þ
	Public Enum HinbanTextMatrixIndex
		gcintHinbanIdx_NotchSyu = 0 'µÀ²µÀ°Ñ×²Ìß
		gcintHinbanIdx_EffectQ0 = 1 ' ¶Ý¾²ÃÞ¸
		gcintHinbanIdx_EffectQ = 2 ' ¶Ý¾²ÃÞ¸Œã
		gcintHinbanIdx_EffectQ1 = 3 ' ÀÕÓ°Ñ¼ÞÄÞ×Ê
		gcintHinbanIdx_Hinname = 4 ' Ì¨ï°¼ÞßÊß°Ù
		gcintHinbanIdx_Hinban = 5 ' Ì¨ï°¼ÞÊÞ°
		gcintHinbanIdx_Daisu = 6 ' ã…¸ÄÞİ”
		gcintHinbanIdx_HinnameB1 = 7 ' ‰º’i‚`P·«Ä‚¢¯ÜŒŒş‚ê‚éîñŒv‰æ((KŒ[)ÊÞ°
		gcintHinbanIdx_HinbanB1 = 8 ' “à’i‚`PÊÞ°(KŒ[)ŠÒÁ“ÊŒQ
		gcintHinbanIdx_DaisuB1 = 9 ' “à’i‚`Pã…¸ÄÞİ”(KŒ[)ŠÒÁ“ÊŒQ
		gcintHinbanIdx_HinnameB2 = 10 ' “à’i‚`2(¼Þ²½)Ì¨ï°¼ÞÊß°Ù
		gcintHinbanIdx_HinbanB2 = 11 ' “à’i‚`2(¼Þ²½)Ì¨ï°¼ÞÊÞ°
		gcintHinbanIdx_DaisuB2 = 12 ' “à’i‚`2(¼Þ²½)ã…¸ÄÞİ”
		gcintHinbanIdx_Tanka = 13 ' ’P‰¿
		gcintHinbanIdx_TankaB1 = 14 ' ‚a‚P’P‰¿
		gcintHinbanIdx_TankaB2 = 15 ' ‚a‚QŒU×‘ÖÕÜ
		gcintHinbanIdx_Power = 16 ' Ó°Ñ¼ÞÄÞ×Ê
		gcintHinbanIdx_Powerprice = 17 ' Ó°Ñ¼ÞÅÞ°
		gcintHinbanIdx_KikiFlg = 18 ' «Ä‹@íŒÀß
		gcintHinbanIdx_NotchType = 19 ' µÀ²µÀ  µÀ²Ì§²!~
		gcintHinbanIdx_NotchNo = 20 ' µÀ²µÀúj½Þڽt
		gcintHinbanIdx_HinbanPN = 21 ' µÀ²µÀ°ÑÊÞ°
		gcintHinbanIdx_CRName = 22 ' CRñ‘Ì–¼
		gcintHinbanIdx_LVMainPN = 23 ' ‘å‹@á”L
		gcintHinbanIdx_KikiFlg_N = 24 ' «Ä‹@íŒÀß
	End Enum

    Public Const gcstrDataBaseOriginal As String = "EFanPlanOriginal.mdb" 'ÃÞÀÍžÞ³DB
    Public Const gcstrDataBase As String = "EFanPlan.mdb" 'ÃÞÀÍžÞ³DB	
	Public Const gcstrMstHin As String = "MstHinE.mdb" ' Ì¨ï°¼ÞÏ½À°¿ÞÍDB  
	Public Const gcstrMstRoom As String = "RoomDB.mdb" ' Ëß°ÑÏ½À°¿ÞÍDB    
	Public Const gcstrMstKaisya As String = "KaisyaDB.mdb" ' •ê“XÏ½À°¿ÞÍDB    

	Public Const gcstrKenmei As String = "EKenmeiDB.mdb" '••–¼DB    
	Public Const gcstrVAData As String = "VAData_E.mdb" ' »²½ÃÞ°À³DB   

	'#++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++#
	'#  ÍÞ²°ÀÜÀÝÀÛÝÊÞ‹K’è (ÓÛÝ,µ¯Á½ÃÞ°ÀÆ¯ÊÞ^ÀÝ,ì³×Ô,²ÀÞÌ§²ÊÞ­¯¸,M³ÍØÊß°ÙÎÝÄÞ)
	'#'' *¼°Ô-¯Ã¸ÞÊß°Ù*       : ‹ï‘Ì‹K–â
	'#'' *ÀÞÊÞÙÐ°Ù*
	'#++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++#
    Public gcnDataCnStr As String ' ÃÞÀÍžÞ³ÃÞÀÍÀ×¸ÓÊ¸ÊØ
	''' <summary>
	''' This reader is shared. While it is open, its connection cannot run another command, so close
	''' it before the next query.
	''' </summary>
	Public gdbRD As System.Data.OleDb.OleDbDataReader ' ÃÞÀÍÍÍÞÞ»ÚÝÌ×°


	Public gcnMstCnStr As String ' Ï½À°¿ÞÍÃÞÀÍÀ×¸ÓÊ¸ÊØ
	Public gdbRDMst As System.Data.OleDb.OleDbDataReader ' Ï½À°¿ÞÍÃÞÀÍÍÍÞÞ»ÚÝÌ×°

	
	Public gcnKenmeiCnStr As String ' Ï½À°¿ÞÍÃÞÀÍÀ×¸ÓÊ¸ÊØ


	Public gcnVACnStr As String ' ÃÞÀÍÀ×¸ÓÊ¸ÊØ
    Public gstrObjTarget As String '(ˆÚs) “¯‚¶•ãi‹@iŒ¹”d’yŠ×—X(RCB)‚ÌÀW‘Î‰ž—p
	Public gstrNewKanriNo As String

	Public Structure Eco_Work
		Dim Dyy As Short ' Eco–{‘Ì¨‚³“Ê‹@‹C””N“ú
		Dim Dmm As Short
		Dim Ddd As Short
	End Structure
	''' <summary>
	''' A single shared instance for the whole program.
	''' </summary>
	Public Eco_W As Eco_Work '' û‘–h”Ž§’u‚o`‚c@•\‚ð–v‚·‚é‚Ì‚ÉƒoƒZƒ“‚ÌŽåÀ‚ÉIOóv‘‚ÉŒˆ‚Ü‚Á‚Ä‚¢‚éà–¾‚ð‹Lq
	'*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*_*
	Public gcnMstSpec As New System.Data.OleDb.OleDbConnection ' ÜÝ×¼ÞÝÀÙ·Þ
	
	' ³ÃÞÍ–{‘Ì•ÛŽ‘Ø°À
    Public gcnDatabase As New System.Data.OleDb.OleDbConnection ' ³ÃÞÍ°½Þ¼Þ
	''' <summary>
	''' One command is shared across the whole program, so set Connection and CommandText before
	''' every use.
	''' </summary>
	Public gcmd As New System.Data.OleDb.OleDbCommand ' ³ÃÞÍ°½ÞÑØ

	' Ï½À°¿ÞÍ–{‘Ì•ÛŽ‘Ø°À
	Public gcnMstDatabase As New System.Data.OleDb.OleDbConnection ' Ï½À°¿ÞÍÃÞÀÍ °½Þ¼Þ
	Public gcmdMst As New System.Data.OleDb.OleDbCommand ' Ï½À°¿ÞÍÃÞÀÍÑØ
	' Ï½À°¿ÞÍ•ÛŽ‘Ø°À–k
	Public gcnMstRoomDatabase As New System.Data.OleDb.OleDbConnection ' Ï½À°¿ÞÍ****µÀ°¿ÞÍÃÞÀÍ îñ°½Þ¼Þ 
	Public gcnMstKaisyaDatabase As New System.Data.OleDb.OleDbConnection ' Ï½À°¿ÞÍ****µÀ°¿ÞÍÃÞÀÍ îñ°½Þ¼Þ 
	' Ì¨ï°¼ÞÏ½À°¿ÞÍ
    Public gcnKenmeiDatabase As New System.Data.OleDb.OleDbConnection ' Ï½À°¿ÞÍÃÞÀÍ •ÛŽ‘Ø°À(••Œ» °½Þ¼Þ) 
	Public gcmdKen As New System.Data.OleDb.OleDbCommand ' Ï½À°¿ÞÍÃÞÀÍ •ÛŽ‘Ø°À(••Œ» ÑØ)

    ' Ã·²°½Þ¼Þµ½Ø°À
    Public gcnVADatabase As New System.Data.OleDb.OleDbConnection ' »²½ÃÞ°À _E.mdb °½Þ¼Þ	
    Public gcmdVA As New System.Data.OleDb.OleDbCommand ' »²½ÃÞ°À _E.mdb








	''' <summary>
	''' nSize goes in and comes back. Pass the buffer length in characters and get back the name
	''' length. The string must already hold that many characters.
	''' </summary>
	Declare Function GetComputerName Lib "kernel32"  Alias "GetComputerNameA"(ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    '(ÌßÜ¸ÀÞ) ´¶»Ð•÷Lot¶³-

    '¬ŒûˆøŽ¯ש‚Ç‚©
    Public Const CCHDEVICENAME As Short = 32
    Public Const CCHFORMNAME As Short = 32
    Public Const GMEM_MOVEABLE As Short = &H2s
    Public Const GMEM_ZEROINIT As Short = &H40s
    Public Const GHND As Short = (GMEM_MOVEABLE Or GMEM_ZEROINIT)
    ''' <summary>
    ''' These are bits for dmFields. A DEVMODE member is read only when its bit is set.
    ''' </summary>
    Public Const DM_PAPERSIZE As Integer = &H2
    Public Const DM_PAPERLENGTH As Integer = &H4
    Public Const DM_PAPERWIDTH As Integer = &H8
    Public Const DM_DEFAULTSOURCE As Integer = &H200
    Public Const DM_PRINTQUALITY As Integer = &H400
    Public Const DM_COLOR As Integer = &H800
    Public Const DM_DUPLEX As Integer = &H1000
    Public Const DM_ORIENTATION As Integer = &H1 '- Orientation

    Public Const DM_SCALE As Integer = &H10 '-  Copies

    Public Const PD_PRINTSETUP As Short = &H40s

    Public Const gintMAX_SIZE As Short = 255

    ''' <summary>
    ''' The buffer must be filled to its size first; gintMAX_SIZE gives 255. The return is the
    ''' copied length, or the needed size when the buffer is too small, and 0 on failure.
    ''' </summary>
    Public Declare Function GetSystemDirectory Lib "kernel32.dll"  Alias "GetSystemDirectoryA"(ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    ''' <summary>
    ''' A GMEM_MOVEABLE block has no fixed address. GlobalLock returns the pointer, each lock needs
    ''' a matching GlobalUnlock, and GlobalFree releases the block.
    ''' </summary>
    Public Declare Function GlobalAlloc Lib "kernel32" (ByVal wFlags As Integer, ByVal dwBytes As Integer) As Integer
    Public Declare Function GlobalLock Lib "kernel32" (ByVal hMem As Integer) As Integer

    ''' <summary>
    ''' The four offsets count characters from the start of the structure to each name stored in
    ''' extData.
    ''' </summary>
    Public Structure DEVNAMES
        Dim wDriverOffset As Short
        Dim wDeviceOffset As Short
        Dim wOutputOffset As Short
        Dim wDefault As Short

        '@UPGRADE_WARNING: VBFixedString ‚Í‘‚«–ß‚·ˆ—Šm”F‚ÉŽg—p‚³‚ê‚é‚±‚Æ‚ª‚ ‚è‚Ü‚·B
        <VBFixedString(256), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=256)> Public extData() As Char
    End Structure

    ''' <summary>
    ''' Length is in bytes. RtlMoveMemory copes with overlapping source and destination.
    ''' </summary>
    Public Declare Sub CopyMemory Lib "kernel32" Alias "RtlMoveMemory" (ByRef Destination As String, ByRef Source As String, ByVal Length As Integer)
    Public Declare Function GlobalUnlock Lib "kernel32" (ByVal hMem As Integer) As Integer
    Public Declare Function GlobalFree Lib "kernel32" (ByVal hMem As Integer) As Integer
    Public Declare Function GetWindowsDirectory Lib "kernel32"  Alias "GetWindowsDirectoryA"(ByVal lpBuffer As String, ByVal nSize As Integer) As Integer

    ''' <summary>
    ''' Field order and sizes must follow the Win32 ANSI DEVMODE layout. Moving or resizing one
    ''' field shifts every later field when the structure is marshalled.
    ''' </summary>
    Public Structure DEVMODE
        ''' <summary>
        ''' Holds 32 characters, matching CCHDEVICENAME.
        ''' </summary>
        <VBFixedString(32), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=32)> Dim dmDeviceName() As Char
        Dim dmSpecVersion As Short
        Dim dmDriverVersion As Short
        Dim dmSize As Short
        Dim dmDriverExtra As Short
        Dim dmFields As Integer
        '¸¼Ş½×ÝÄÞÜ°ÍÞ½Þ
        Dim dmOrientation As Short
        Dim dmPaperSize As Short
        Dim dmPaperLength As Short
        Dim dmPaperWidth As Short
        Dim dmScale As Short

        Dim dmCopies As Short 'Number of copies
        Dim dmDefaultSource As Short 'Where to get the paper
        Dim dmPrintQuality As Short 'Resolution
        Dim dmColor As Short 'Color
        Dim dmDuplex As Short 'Deplex(•¡”¬)
        Dim dmYResolution As Short 'Vertical resolution in dots per inch
        Dim dmTTOption As Short 'TrueType option
        Dim dmCollate As Short 'Collate
        ' FIXED length strings (up to 32 chars)
        <VBFixedString(32), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=32)> Dim dmFormName() As Char
        Dim dmUnusedPadding As Short
        Dim dmBitsPerPel As Integer ' Bits per pixel.
        Dim dmPelsWidth As Integer 'Width in pixels of the visible device surface.
        Dim dmPelsHeight As Integer 'Height in pixels of the visible device surface.
        Dim dmDisplayFlags As Integer
        Dim dmDisplayFrequency As Integer
    End Structure

    ''' <summary>
    ''' Passing -1 for both sizes asks Windows to trim the working set.
    ''' </summary>
    Public Declare Function SetProcessWorkingSetSize Lib "kernel32" (ByVal hProcess As Integer, ByVal dwMinimumWorkingSetSize As Integer, ByVal dwMaximumWorkingSetSize As Integer) As Integer

    ''' <summary>
    ''' GetExitCodeProcess reports STILL_ACTIVE (259) while the process runs. A process that exits
    ''' with code 259 therefore looks as if it is still running.
    ''' </summary>
    Public Const PROCESS_QUERY_INFORMATION As Integer = &H400
    Public Const STILL_ACTIVE As Integer = &H103
    ''' <summary>
    ''' This access right is needed on the OpenProcess handle before WaitForSingleObject can wait on
    ''' it.
    ''' </summary>
    Private Const SYNCHRONIZE As Integer = &H100000
    Private Const INFINITE As Integer = &HFFFF

    '¬ŒûˆøŽ¯ש‚Ç‚©
    '(ÌßÜ¸ÀÞ)’ÇŒ  ·Žg—p¸×»¸Ý Áª²Ä³à“Åµ¾°Ù‚Ö‘¦×Ú°½Þ
    ' WINDOWS ÌßÛ¸Þ¨×ÐØØÎÝÌß
    Public Declare Function GetExitCodeProcess Lib "kernel32" (ByVal hProcess As Integer, ByRef lpExitCode As Integer) As Integer
    Private Declare Function OpenProcess Lib "KERNEL32.DLL" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer
    ''' <summary>
    ''' Every handle from OpenProcess needs a CloseHandle.
    ''' </summary>
    Private Declare Function CloseHandle Lib "KERNEL32.DLL" (ByVal hObject As Integer) As Integer
    Private Declare Function WaitForSingleObject Lib "KERNEL32.DLL" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer

    ''' <summary>
    ''' One shared instance each, created when the module is first used.
    ''' </summary>
    Public gIni As New Ini
    Public L_W As New Link
    Public gMesc As New Mesc

End Module
