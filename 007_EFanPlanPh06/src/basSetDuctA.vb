Option Strict Off
Option Explicit On
Partial Module basSetDuctA
	
	'**********************************************************************************
	'モジュール：modSetDuctA.bas
	'**********************************************************************************
	
	Public mintStartHontaiID As Short '本体IＤ 2006/07/21
	''' <summary>
	''' Public module fields are one shared copy for the whole project; any writer changes what
	''' every reader sees.
	''' </summary>
	Public mintHontaiID As Short '本体IＤ
	Public mintBuzaiID As Short '部材ID 2003/12/17
	' mintConnID: one copy, in 013 basMituTotal.vb (linked).
	
	'共通変数
	Public gintSecondCalc As Short = 0 '温度補正計算が２度目であることを示すフラグ
	
	Public mintSizeRev As Short = 0 '寸法指定解像度 2004/03/10
	
End Module
