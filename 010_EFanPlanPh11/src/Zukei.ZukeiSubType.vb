Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid

Partial Friend Class Zukei

	Public Enum ZukeiSubType
		'共通
		zktLineNormal = 1 '標準線
		zktFatLine = 2 '太線

		'Select Caseにて下記より大きければ中心点
		zktArrow = 3 '矢印
		'ダクト１〜９はEleToolコントロールにて番号指定必要です。(ZukeiEA.bas参照)
		zktDuct1 = 4 'ダクト（長方形）
		zktDuct2 = 5 'ダクト（円形）
		zktDuct3 = 6 'ダクト（長方形断面積）
		zktDuct4 = 7 'ダクト（円形断面積）
		zktDuct5 = 8 '非ダンパー部
		zktDuct6 = 9 '多翼ダンパー
		zktDuct7 = 10 '風量測定口
		zktDuct8 = 11 'タケノコＢ
		zktDuct9 = 12 'タケノコＴ
		zktDuct1h = 13 'ダクト（長方形）原点以外
		zktDuct2h = 14 'ダクト（円形）原点以外
		zktDuct3h = 15 'ダクト（長方形断面積）原点以外
		zktDuct4h = 16 'ダクト（円形断面積）原点以外
		zktDuct5h = 17 '非ダンパー部 原点以外
		zktDuct6h = 18 '多翼ダンパー 原点以外
		zktDuct7h = 19 '風量測定口 原点以外
		zktDuct8h = 20 'タケノコＢ 原点以外
		zktDuct9h = 21 'タケノコＴ 原点以外
		zktDuct75 = 22 'ダンパーケース
		zktDuct75h = 23 'ダンパーケース 原点以外
		zktAreaBox = 24 'エリア範囲
		zktAreaBoxh = 25 'エリア範囲 原点以外
	End Enum

	'ダクト
	'UPGRADE_WARNING: 配列 zPointWork の下限が 1 から 0 に変更されました。
	Public zPointWork(100) As basZumen.POINTAPI
	'UPGRADE_WARNING: 配列 RAPointWork の下限が 1 から 0 に変更されました。
	Public RAPointWork(20) As basZumen.POINTAPI

	'材質追加
	'配管材質サイズ用データ
	'UPGRADE_WARNING: 配列 ConPointWork の下限が 1 から 0 に変更されました。
	Public ConPointWork(20) As basZumen.POINTPROP

End Class
